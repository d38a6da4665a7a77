-- Schema and default rows of the Access databases Dalritro.mdb and DalritroDemo.mdb.
-- The build runs this script with sqlite3 (see the MakeAccessTemplates target in VelvaTia.vbproj):
-- an .mdb file here is an SQLite file, opened through the Jet stand-in in stubs/Jet/.
-- The tables are those of modADO.BuildDatabases plus what modAccess.DoUpdates and DataUpdates add.
-- Text compares without case as in Jet (COLLATE NOCASE); Yes/No columns are BIT NOT NULL DEFAULT 0
-- so they read back as Boolean and are never NULL; dates are DATETIME holding 'yyyy-MM-dd HH:mm:ss'.

CREATE TABLE Alerts (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  AlertName VARCHAR(50) COLLATE NOCASE,
  AlertType VARCHAR(50) COLLATE NOCASE,
  Project VARCHAR(50) COLLATE NOCASE,
  BatchNumber VARCHAR(50) COLLATE NOCASE,
  SampleNumber VARCHAR(50) COLLATE NOCASE,
  UserField VARCHAR(50) COLLATE NOCASE,
  UserFieldIndex TEXT COLLATE NOCASE,
  AlertDate DATETIME,
  Days VARCHAR(5) COLLATE NOCASE,
  Months VARCHAR(5) COLLATE NOCASE,
  Years VARCHAR(5) COLLATE NOCASE
);

CREATE TABLE AuditData (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  AuditID INT,
  SampleNumber VARCHAR(15) COLLATE NOCASE,
  Location VARCHAR(555) COLLATE NOCASE,
  ScanLocation VARCHAR(555) COLLATE NOCASE,
  DateTime DATETIME,
  Technician VARCHAR(20) COLLATE NOCASE,
  Exception VARCHAR(255) COLLATE NOCASE,
  CheckInfo VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE Audits (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Description VARCHAR(50) COLLATE NOCASE,
  Location VARCHAR(555) COLLATE NOCASE,
  IncludeSubs BIT NOT NULL DEFAULT 0,
  LockSamples BIT NOT NULL DEFAULT 0,
  Status VARCHAR(10) COLLATE NOCASE
);

CREATE TABLE BatchLinks (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  BatchNumber VARCHAR(255) COLLATE NOCASE,
  Link TEXT COLLATE NOCASE
);

CREATE TABLE Columns (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  ColCaption VARCHAR(50) COLLATE NOCASE,
  ColName VARCHAR(50) COLLATE NOCASE,
  ColOrder INT,
  ColShow BIT NOT NULL DEFAULT 0,
  ProjectID INT
);

CREATE TABLE Company (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Company VARCHAR(50) COLLATE NOCASE,
  Contact VARCHAR(50) COLLATE NOCASE,
  Add1 VARCHAR(50) COLLATE NOCASE,
  Add2 VARCHAR(50) COLLATE NOCASE,
  Add3 VARCHAR(50) COLLATE NOCASE,
  Town VARCHAR(50) COLLATE NOCASE,
  County VARCHAR(50) COLLATE NOCASE,
  PostCode VARCHAR(50) COLLATE NOCASE,
  Tel VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE DefaultColumns (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  ColCaption VARCHAR(50) COLLATE NOCASE NOT NULL DEFAULT '',
  ColName VARCHAR(50) COLLATE NOCASE NOT NULL DEFAULT '',
  ColOrder INT NOT NULL DEFAULT 0,
  ColShow BIT NOT NULL DEFAULT 0
);

CREATE TABLE DropDown (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  DDIndex INT,
  DDText VARCHAR(50) COLLATE NOCASE,
  ProjectID INT
);

CREATE TABLE History (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Project VARCHAR(255) COLLATE NOCASE,
  BatchNumber VARCHAR(50) COLLATE NOCASE,
  SampleNumber VARCHAR(10) COLLATE NOCASE,
  ActionType VARCHAR(25) COLLATE NOCASE,
  SampleAction TEXT COLLATE NOCASE,
  Technician VARCHAR(20) COLLATE NOCASE,
  DateTime DATETIME,
  CheckSum VARCHAR(12) COLLATE NOCASE
);

CREATE TABLE LabelElements (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  LabelName VARCHAR(50) COLLATE NOCASE,
  ElementType VARCHAR(50) COLLATE NOCASE,
  X INT,
  Y INT,
  Rotation INT,
  PointSize INT,
  Height INT,
  Tag VARCHAR(50) COLLATE NOCASE,
  Font VARCHAR(150) COLLATE NOCASE,
  FixedData VARCHAR(50) COLLATE NOCASE,
  DataField VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE Labels (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  LabelName VARCHAR(50) COLLATE NOCASE,
  Width INT,
  Height INT,
  Across INT,
  Gap INT,
  OffsetH INT,
  OffsetV INT,
  LabelType VARCHAR(20) COLLATE NOCASE
);

CREATE TABLE Locations (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  LocationID VARCHAR(10) COLLATE NOCASE,
  Location VARCHAR(50) COLLATE NOCASE,
  LongLocation VARCHAR(555) COLLATE NOCASE,
  Base BIT NOT NULL DEFAULT 0,
  Parent INT,
  LocationType INT
);

CREATE TABLE LocationTypes (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  TypeIndex INT,
  LocationType VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE Locks (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  LockInfo VARCHAR(50) COLLATE NOCASE,
  LockType VARCHAR(50) COLLATE NOCASE,
  Details VARCHAR(255) COLLATE NOCASE,
  DateTime DATETIME,
  UserName VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE MassUnits (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Unit VARCHAR(5) COLLATE NOCASE NOT NULL DEFAULT ''
);

-- MessageRead and Deleted are integers, not Yes/No.
CREATE TABLE Messages (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  UserName VARCHAR(50) COLLATE NOCASE,
  Sender VARCHAR(50) COLLATE NOCASE,
  Message TEXT COLLATE NOCASE,
  DateTime DATETIME,
  MessageRead INT,
  Deleted INT
);

CREATE TABLE Projects (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  ProjectTitle VARCHAR(50) COLLATE NOCASE,
  SponsorName VARCHAR(50) COLLATE NOCASE,
  Contact VARCHAR(50) COLLATE NOCASE,
  Add1 VARCHAR(50) COLLATE NOCASE,
  Add2 VARCHAR(50) COLLATE NOCASE,
  Add3 VARCHAR(50) COLLATE NOCASE,
  Town VARCHAR(50) COLLATE NOCASE,
  County VARCHAR(50) COLLATE NOCASE,
  Country VARCHAR(50) COLLATE NOCASE,
  PostCode VARCHAR(50) COLLATE NOCASE,
  Tel VARCHAR(50) COLLATE NOCASE,
  Notes VARCHAR(1000) COLLATE NOCASE
);

CREATE TABLE ProjectUsers (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  UserName VARCHAR(20) COLLATE NOCASE,
  Project VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE Reasons (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Reason VARCHAR(50) COLLATE NOCASE,
  Type VARCHAR(10) COLLATE NOCASE
);

CREATE TABLE SampleLinks (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  SampleNumber VARCHAR(50) COLLATE NOCASE,
  Link TEXT COLLATE NOCASE
);

CREATE TABLE Samples (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  SampleNumber VARCHAR(10) COLLATE NOCASE,
  Location VARCHAR(555) COLLATE NOCASE,
  SubLocation VARCHAR(10) COLLATE NOCASE,
  BatchNumber VARCHAR(50) COLLATE NOCASE,
  SampleType VARCHAR(20) COLLATE NOCASE,
  ExternalRef VARCHAR(20) COLLATE NOCASE,
  Mass DOUBLE,
  Measurement VARCHAR(20) COLLATE NOCASE,
  Reagent DOUBLE,
  IntroDateTime DATETIME,
  BookInOut VARCHAR(3) COLLATE NOCASE,
  LastBookOut DATETIME,
  LastBookIn DATETIME,
  Project VARCHAR(50) COLLATE NOCASE,
  Notes VARCHAR(1000) COLLATE NOCASE,
  Parent VARCHAR(10) COLLATE NOCASE,
  Retired BIT NOT NULL DEFAULT 0,
  Disposed BIT NOT NULL DEFAULT 0,
  User01 VARCHAR(50) COLLATE NOCASE,
  User02 VARCHAR(50) COLLATE NOCASE,
  User03 VARCHAR(50) COLLATE NOCASE,
  User04 VARCHAR(50) COLLATE NOCASE,
  User05 VARCHAR(50) COLLATE NOCASE,
  User06 VARCHAR(50) COLLATE NOCASE,
  User07 VARCHAR(50) COLLATE NOCASE,
  User08 VARCHAR(50) COLLATE NOCASE,
  User09 VARCHAR(50) COLLATE NOCASE,
  User10 VARCHAR(50) COLLATE NOCASE,
  User11 VARCHAR(50) COLLATE NOCASE,
  User12 VARCHAR(50) COLLATE NOCASE,
  User13 VARCHAR(50) COLLATE NOCASE,
  User14 VARCHAR(50) COLLATE NOCASE,
  User15 VARCHAR(50) COLLATE NOCASE,
  User16 DOUBLE,
  User17 DOUBLE,
  User18 DOUBLE,
  User19 DATETIME,
  User20 DATETIME,
  MySamples VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE SampleTypes (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  SampleType VARCHAR(20) COLLATE NOCASE
);

CREATE TABLE Searches (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Search TEXT COLLATE NOCASE
);

CREATE TABLE Settings (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  AdvancedSecurity BIT NOT NULL DEFAULT 0,
  NewSampleIn BIT NOT NULL DEFAULT 0,
  EditSampleIn BIT NOT NULL DEFAULT 0,
  SplitSampleIn BIT NOT NULL DEFAULT 0,
  SplitChildIn BIT NOT NULL DEFAULT 0,
  SplitOriginalIn BIT NOT NULL DEFAULT 0,
  RetireIn BIT NOT NULL DEFAULT 0,
  DisposeIn BIT NOT NULL DEFAULT 0,
  DropDownEdit BIT NOT NULL DEFAULT 0,
  TimeOut BIT NOT NULL DEFAULT 0,
  TimeOutInterval INT,
  MessageChecking INT,
  Version VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE SubLocations (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  LocationID INT,
  Location VARCHAR(555) COLLATE NOCASE,
  XY VARCHAR(10) COLLATE NOCASE,
  SampleNumber VARCHAR(10) COLLATE NOCASE,
  ColumnID VARCHAR(2) COLLATE NOCASE
);

CREATE TABLE SubsReport (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Location TEXT COLLATE NOCASE,
  TotalSamples INT,
  EmptySubs INT,
  PercentEmpty INT
);

CREATE TABLE UploadData (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  DateTime DATETIME,
  SampleNumber VARCHAR(10) COLLATE NOCASE,
  Action VARCHAR(50) COLLATE NOCASE,
  Location VARCHAR(555) COLLATE NOCASE,
  SubLocation VARCHAR(10) COLLATE NOCASE,
  Technician VARCHAR(20) COLLATE NOCASE,
  Exception VARCHAR(50) COLLATE NOCASE,
  CheckInfo VARCHAR(50) COLLATE NOCASE
);

CREATE TABLE UserFields (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  FieldName VARCHAR(50) COLLATE NOCASE,
  FieldText VARCHAR(50) COLLATE NOCASE,
  Mandatory BIT NOT NULL DEFAULT 0,
  ProjectID INT
);

CREATE TABLE Users (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  UserName VARCHAR(20) COLLATE NOCASE,
  UserPassword VARCHAR(20) COLLATE NOCASE,
  Old1 VARCHAR(20) COLLATE NOCASE,
  Old2 VARCHAR(20) COLLATE NOCASE,
  Old3 VARCHAR(20) COLLATE NOCASE,
  Old4 VARCHAR(20) COLLATE NOCASE,
  Old5 VARCHAR(20) COLLATE NOCASE,
  LockedOut BIT NOT NULL DEFAULT 0,
  ForceChange BIT NOT NULL DEFAULT 0,
  LastChanged DATETIME,
  ChangeDays INT,
  LogonAttempts INT,
  CanAdmin BIT NOT NULL DEFAULT 0,
  CanUsers BIT NOT NULL DEFAULT 0,
  CanProjects BIT NOT NULL DEFAULT 0,
  CanSampleTypes BIT NOT NULL DEFAULT 0,
  CanLocations BIT NOT NULL DEFAULT 0,
  CanAddSamples BIT NOT NULL DEFAULT 0,
  CanEditSamples BIT NOT NULL DEFAULT 0,
  CanSplitSamples BIT NOT NULL DEFAULT 0,
  CanRetireSamples BIT NOT NULL DEFAULT 0,
  CanBookOut BIT NOT NULL DEFAULT 0,
  CanBookIn BIT NOT NULL DEFAULT 0,
  CanMove BIT NOT NULL DEFAULT 0,
  CanPortable BIT NOT NULL DEFAULT 0,
  Deleted BIT NOT NULL DEFAULT 0
);

-- Default rows, as modADO.AddDefaultData writes them.

-- L00000002 'Dalritro / Disposed' is looked up by this exact text.
INSERT INTO Locations (LocationID, Location, LongLocation, Base, Parent, LocationType) VALUES ('L00000001', 'Dalritro', 'Dalritro', 1, 0, 0);
INSERT INTO Locations (LocationID, Location, LongLocation, Base, Parent, LocationType) VALUES ('L00000002', 'Dalritro / Disposed', 'Dalritro / Disposed', 1, 0, 8);

INSERT INTO DefaultColumns (ColCaption, ColName, ColOrder, ColShow) VALUES
  ('Sample number', 'SampleNumber', 1, 1),
  ('Location', 'Location', 2, 1),
  ('SubLocation', 'SubLocation', 3, 1),
  ('Batch number', 'BatchNumber', 4, 1),
  ('Sample type', 'SampleType', 5, 1),
  ('External reference', 'ExternalRef', 6, 1),
  ('Mass', 'Mass', 7, 1),
  ('Measurement', 'Measurement', 8, 1),
  ('Reagent', 'Reagent', 9, 1),
  ('Introduction date', 'IntroDateTime', 10, 1),
  ('Booked in / out', 'BookInOut', 11, 1),
  ('Last booked out', 'LastBookOut', 12, 1),
  ('Last booked in', 'LastBookIn', 13, 1),
  ('Project', 'Project', 14, 1),
  ('Notes', 'Notes', 15, 1),
  ('Parent', 'Parent', 16, 1),
  ('Retired', 'Retired', 17, 1),
  ('Disposed', 'Disposed', 18, 1),
  ('User field 01', 'User01', 19, 0),
  ('User field 02', 'User02', 20, 0),
  ('User field 03', 'User03', 21, 0),
  ('User field 04', 'User04', 22, 0),
  ('User field 05', 'User05', 23, 0),
  ('User field 06', 'User06', 24, 0),
  ('User field 07', 'User07', 25, 0),
  ('User field 08', 'User08', 26, 0),
  ('User field 09', 'User09', 27, 0),
  ('User field 10', 'User10', 28, 0),
  ('User field 11', 'User11', 29, 0),
  ('User field 12', 'User12', 30, 0),
  ('User field 13', 'User13', 31, 0),
  ('User field 14', 'User14', 32, 0),
  ('User field 15', 'User15', 33, 0),
  ('User field 16', 'User16', 34, 0),
  ('User field 17', 'User17', 35, 0),
  ('User field 18', 'User18', 36, 0),
  ('User field 19', 'User19', 37, 0),
  ('User field 20', 'User20', 38, 0);

INSERT INTO LocationTypes (TypeIndex, LocationType) VALUES
  (1, 'Building'), (2, 'Room'), (3, 'Freezer'), (4, 'Shelf'),
  (5, 'Rack'), (6, 'Drawer'), (7, 'Box'), (8, 'Storage');

INSERT INTO MassUnits (Unit) VALUES ('ul'), ('ml'), ('cl'), ('mg'), ('g');

-- Version is compared as text with the installed version and must not exceed it (modStartup).
INSERT INTO Settings (AdvancedSecurity, NewSampleIn, EditSampleIn, SplitSampleIn, SplitChildIn, SplitOriginalIn, RetireIn, DisposeIn, DropDownEdit, TimeOut, MessageChecking, Version)
  VALUES (0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0, '3.0.0');

-- The password of ADMIN is 'ADMIN', stored encoded as the program stores passwords.
INSERT INTO Users (UserName, UserPassword, LockedOut, ForceChange, ChangeDays, LogonAttempts, CanAdmin, CanUsers, CanProjects, CanSampleTypes, CanLocations, CanAddSamples, CanEditSamples, CanSplitSamples, CanRetireSamples, CanBookOut, CanBookIn, CanMove, CanPortable, Deleted)
  VALUES ('ADMIN', 'IHMWO', 0, 0, 0, 0, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 0);
