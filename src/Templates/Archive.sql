-- Schema of the Access archive database Archive.mdb, made by the build with sqlite3 like Dalritro.sql.
-- frmArchive copies History rows here keeping their live ID, so ID is a plain INTEGER PRIMARY KEY.

CREATE TABLE History (
  ID INTEGER PRIMARY KEY,
  Project VARCHAR(255) COLLATE NOCASE,
  BatchNumber VARCHAR(50) COLLATE NOCASE,
  SampleNumber VARCHAR(10) COLLATE NOCASE,
  ActionType VARCHAR(25) COLLATE NOCASE,
  SampleAction TEXT COLLATE NOCASE,
  Technician VARCHAR(20) COLLATE NOCASE,
  DateTime DATETIME,
  CheckSum VARCHAR(12) COLLATE NOCASE
);
