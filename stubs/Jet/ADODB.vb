' Stand-in for ADODB.Connection (ADO over the Jet provider): an open SQLite connection to the .mdb
' file (an SQLite file here, see OleDb.vb), used only as the ADOX catalog's ActiveConnection.

Imports Mono.Data.Sqlite

Namespace Global.ADODB

    Public Class Connection

        Friend Sqlite As SqliteConnection

        Public Property ConnectionString As String

        Public Sub Open()
            Sqlite = Global.System.Data.OleDb.JetSql.OpenSqlite(ConnectionString)
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
        End Sub

    End Class

End Namespace
