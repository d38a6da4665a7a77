' Stand-in for JRO.JetEngine (Jet Replication Objects): CompactDatabase writes a compacted copy of
' the source .mdb (an SQLite file here, see OleDb.vb) to the destination with VACUUM INTO.

Imports Mono.Data.Sqlite

Namespace Global.JRO

    Public Class JetEngine

        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            Dim strDest As String = Global.System.Data.OleDb.JetSql.SqliteConnectionString(Destconnection)
            strDest = strDest.Substring("Data Source=".Length, strDest.IndexOf(";") - "Data Source=".Length)
            Using conn As SqliteConnection = Global.System.Data.OleDb.JetSql.OpenSqlite(SourceConnection)
                Using cmd As New SqliteCommand("VACUUM INTO @dest;", conn)
                    cmd.Parameters.AddWithValue("@dest", strDest)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
