' Runs SQL against one of three backends chosen by the DbType string: ACCESS through OleDb, MSSQL
' through SqlClient and MYSQL through the MySQL connector. At startup InitDataConnection builds a
' connection string from registry settings, falls back to SaveDataConnection's dialogs when a
' setting is missing, and calls TestConnection, which for the server types checks the dalritro
' catalog and can run BuildDatabases. Each query helper opens its own connection from
' AccessConnString, MsSqlConnString or MySqlConnString, so these shared strings must be set first;
' SQLDatabaseExists and BuildDalritroArchiveDatabase repoint them and then restore them.
' CreateTable, CreateField and CreateIndex leave existing objects as they are, so
' DoDatabaseUpdates can rerun its schema steps.
#Region " Imports "

Imports System.IO
Imports System.Threading
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports ADOX
Imports JRO

#End Region ' Imports

Module modADO

#Region " Declarations "

    Public DatabaseName As String = "Dalritro.mdb"
    ''' <summary>
    ''' Selects the backend by exact, upper-case match: "ACCESS", "MSSQL" or "MYSQL". Any other
    ''' value, including the initial empty string, makes GetConnectionString give "". The query
    ''' functions then skip every branch and return their type's default (False, 0 or Nothing), and
    ''' DoSqlNoT and DoBlindSql do nothing.
    ''' </summary>
    Public DbType As String = ""
    Public DatabasePassword As String
    ''' <summary>
    ''' Ends with "Data Source=" so GetConnectionString can append the .mdb path directly and
    ''' unquoted. AccessPassword follows, and its leading semicolon ends the path value.
    ''' </summary>
    Public Const AccessConnection As String = "Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source="
    Public Const AccessPassword As String = ";Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;"
    ''' <summary>
    ''' Read by the ACCESS branch of every query helper. InitDataConnection copies
    ''' DBConnectionString into it; until that happens Access queries have no connection string to
    ''' open.
    ''' </summary>
    Public AccessConnString As String

    ''' <summary>
    ''' GetSQLServerInfo fills these from the registry, with the password decoded. After
    ''' frmSqlConnection closes without Cancel, SaveDataConnection writes these three back to the
    ''' registry, so they must hold the values entered in that form.
    ''' </summary>
    Public msSqlServer As String
    Public msSqlUser As String
    Public msSqlPassword As String
    ''' <summary>
    ''' Read by the MSSQL branch of every query helper and normally names the dalritro catalog.
    ''' SQLDatabaseExists swaps in the server-only string and BuildDalritroArchiveDatabase the
    ''' archive string. Each then rebuilds the catalog string from GetConnectionString.
    ''' </summary>
    Public MsSqlConnString As String

    ''' <summary>
    ''' GetSQLServerInfo copies these from the msSql values because both server types read the same
    ''' SQLServer* registry keys. The MYSQL block of SaveDataConnection saves them back to those
    ''' keys.
    ''' </summary>
    Public mySqlServer As String
    Public mySqlUser As String
    Public mySqlPassword As String
    ''' <summary>
    ''' Read by the MYSQL branch of every query helper and repointed the same way as
    ''' MsSqlConnString.
    ''' </summary>
    Public MySqlConnString As String

    ''' <summary>
    ''' The catalog-level string last built by InitDataConnection. TestConnection opens this one
    ''' directly, while the query helpers use the per-backend copies.
    ''' </summary>
    Public DBConnectionString As String

    Public LastID As Long

    ''' <summary>
    ''' Progress window shared by the update and build routines. Each routine creates a new one
    ''' before its work starts, and UpdateProgress writes into it.
    ''' </summary>
    Public frmUpdates As frmDBUpdates

#End Region ' Declarations

#Region " Updates "

    ''' <summary>
    ''' Puts strInfo on the progress label, lets the message loop repaint with DoEvents, then blocks
    ''' the calling thread for intWait milliseconds. Any failure is swallowed, for example
    ''' frmUpdates being Nothing or disposed, so CreateTable and CreateField can report through it
    ''' with no form open. The waits add up: DoUpdates230 spends 11 × 500 ms = 5.5 s on its step
    ''' messages alone, plus 100 ms per table and 50 ms per field.
    ''' </summary>
    Public Sub UpdateProgress(strInfo As String, intWait As Integer)
        Try
            frmUpdates.lblInfo.Text = strInfo
            Application.DoEvents()
            Thread.Sleep(intWait)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" whenever a needed setting is missing, which InitDataConnection treats as a
    ''' request to ask the user. bServerOnly only affects the server types: it drops the catalog so
    ''' the server can be queried before dalritro exists. The catalog names are fixed as dalritro
    ''' and dalritroarchive. Any other DbType gives "".
    ''' </summary>
    Public Function GetConnectionString(Optional bServerOnly As Boolean = False, Optional bArchive As Boolean = False) As String
        Dim strConnectionString As String = ""

        ' Both server branches build the same three pieces under different keywords. SqlClient
        ' takes Data Source, User Id and Password; the MySQL connector takes Server, Uid and Pwd.
        Select Case DbType
            Case "ACCESS"
                If bArchive Then
                    ' In this module, ArchiveDBPath is written only when SaveDataConnection copies
                    ' the templates into a new folder. After the other Access setup paths it can
                    ' be empty, which gives "" here.
                    strConnectionString = GetRegValue("ArchiveDBPath")
                    If strConnectionString.Length > 0 Then
                        ' Example: a stored path C:\Data\Dalritro.mdb gives AccessConnection, then
                        ' C:\Data\Dalritro.mdb, then AccessPassword, joined into one string with
                        ' no quotes around the path.
                        strConnectionString = AccessConnection & strConnectionString & AccessPassword
                    Else
                        Return ""
                    End If
                Else
                    strConnectionString = GetRegValue("AccessDBPath")
                    If strConnectionString.Length > 0 Then
                        strConnectionString = AccessConnection & strConnectionString & AccessPassword
                    Else
                        Return ""
                    End If
                End If
            Case "MSSQL"
                Dim strSqlServer, strSqlUser, strSqlPassword As String
                strSqlServer = GetRegValue("SQLServerName")
                strSqlUser = GetRegValue("SQLServerUserName")
                strSqlPassword = GetRegValue("SQLServerPassword")
                ' The registry holds the password in the form that Encode produces in
                ' SaveDataConnection with these same two arguments. Decode must stay paired with
                ' it, or the connection string carries the wrong password.
                strSqlPassword = Decode(strSqlPassword, 199, False)
                ' All three values must be non-empty. A password that decodes to "" also counts as
                ' missing, so InitDataConnection goes on to ask for the server settings.
                If strSqlServer.Length = 0 Or strSqlUser.Length = 0 Or strSqlPassword.Length = 0 Then
                    Return ""
                Else
                    If bServerOnly Then
                        strConnectionString = "Data Source=" & strSqlServer & ";User Id=" & strSqlUser & ";Password=" & strSqlPassword & ";"
                    Else
                        If bArchive Then
                            strConnectionString = "Data Source=" & strSqlServer & ";Initial Catalog=dalritroarchive;User Id=" & strSqlUser & ";Password=" & strSqlPassword & ";"
                        Else
                            strConnectionString = "Data Source=" & strSqlServer & ";Initial Catalog=dalritro;User Id=" & strSqlUser & ";Password=" & strSqlPassword & ";"
                        End If
                    End If
                End If
            Case "MYSQL"
                Dim strMySqlServer, strMySqlUser, strMySqlPassword As String
                ' Same registry keys as the MSSQL branch, so switching DbType between the two
                ' server types keeps the saved server, user and password.
                strMySqlServer = GetRegValue("SQLServerName")
                strMySqlUser = GetRegValue("SQLServerUserName")
                strMySqlPassword = GetRegValue("SQLServerPassword")
                strMySqlPassword = Decode(strMySqlPassword, 199, False)
                If strMySqlServer.Length = 0 Or strMySqlUser.Length = 0 Or strMySqlPassword.Length = 0 Then
                    Return ""
                Else
                    If bServerOnly Then
                        strConnectionString = "Server=" & strMySqlServer & ";Uid=" & strMySqlUser & ";Pwd=" & strMySqlPassword
                    Else
                        If bArchive Then
                            strConnectionString = "Server=" & strMySqlServer & ";Database=dalritroarchive;Uid=" & strMySqlUser & ";Pwd=" & strMySqlPassword
                        Else
                            strConnectionString = "Server=" & strMySqlServer & ";Database=dalritro;Uid=" & strMySqlUser & ";Pwd=" & strMySqlPassword
                        End If
                    End If
                End If
        End Select

        ' Reached with a complete string from one of the three branches, or with "" when DbType
        ' matched none of them.
        Return strConnectionString

    End Function

    ''' <summary>
    ''' Returns True once a connection for the configured DbType opens. bSilent hides the failure
    ''' messages and becomes TestConnection's quiet flag. The dialogs that SaveDataConnection and
    ''' TestConnection show for missing settings or an unbuilt catalog appear regardless, and
    ''' several of them end the process.
    ''' </summary>
    Public Function InitDataConnection(bSilent As Boolean) As Boolean

        Try
            Dim strTemp As String
            Dim strCaption As String

            DBConnectionString = GetConnectionString()

            If DBConnectionString.Length = 0 Then
                ' With False, the ACCESS branch of SaveDataConnection treats the database as lost
                ' and offers to relocate it. After saving, it calls InitDataConnection(False)
                ' itself, so on that path the connection is tested once inside that call and again
                ' below.
                SaveDataConnection(False)
                DBConnectionString = GetConnectionString()
            End If

            ' There is no Case Else, so an unknown DbType skips the Select and returns the default
            ' False without a message.
            Select Case DbType
                Case "ACCESS"
                    strTemp = GetRegValue("AccessDBPath")
                    ' An empty AccessDBPath gives False without any message, even when bSilent is
                    ' False.
                    If strTemp.Length = 0 Then
                        InitDataConnection = False
                        Exit Function
                    Else
                        ' Copied so that the query helpers, which read AccessConnString rather
                        ' than DBConnectionString, use the database being tested.
                        AccessConnString = DBConnectionString
                        If TestConnection(bSilent) = True Then Return True
                        If bSilent = False Then
                            strCaption = "Connection to Access database failed." & vbCrLf
                            strCaption = strCaption & "Please check your settings and try again."
                            MsgBox(strCaption, vbExclamation, "Test Connection.")
                        End If
                        Return False
                    End If
                Case "MSSQL"
                    ' Set first because TestConnection may run SQLDatabaseExists and
                    ' BuildDatabases before its own open test, and both use MsSqlConnString.
                    ' SQLDatabaseExists rebuilds it from GetConnectionString when done.
                    MsSqlConnString = DBConnectionString
                    If TestConnection(bSilent) = True Then Return True
                    If bSilent = False Then
                        strCaption = "Connection to SQL Server database failed." & vbCrLf
                        strCaption = strCaption & "Please check your settings and try again."
                        MsgBox(strCaption, vbExclamation, "Test Connection.")
                    End If
                    Return False
                Case "MYSQL"
                    MySqlConnString = DBConnectionString
                    If TestConnection(bSilent) = True Then Return True
                    If bSilent = False Then
                        strCaption = "Connection to MySQL database failed." & vbCrLf
                        strCaption = strCaption & "Please check your settings and try again."
                        MsgBox(strCaption, vbExclamation, "Test Connection.")
                    End If
                    Return False
            End Select

        Catch ex As Exception
            ' Exceptions that reach here are shown whatever bSilent says, then reported as a
            ' failed connection.
            MsgBox(ex.ToString, vbCritical, "System Error - InitDataConnection()")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens DBConnectionString with the provider for DbType and reports whether it reached the
    ''' Open state. For the server types it first makes sure the dalritro catalog exists and holds
    ''' its tables, which can end the whole process. bQuiet only hides the exception text of a
    ''' failed open.
    ''' </summary>
    Private Function TestConnection(bQuiet As Boolean) As Boolean
        ' Any DbType other than ACCESS enters here. One that is neither MSSQL nor MYSQL makes
        ' SQLDatabaseExists return False, so it takes the ending branch below.
        If DbType <> "ACCESS" Then
            ' Checked over a server-only connection, because the dalritro catalog may not exist
            ' yet.
            If SQLDatabaseExists("dalritro") = True Then
                ' SQLDatabaseBuilt is True once the settings table returns a row, and
                ' AddDefaultData inserts that row at the end of a build. A catalog with tables but
                ' no settings row therefore counts as unbuilt. It is offered a build whose
                ' AddDefaultData step first deletes every existing row.
                If SQLDatabaseBuilt(False) = False Then
                    Dim strCaption As String = "The Dalritro databases have not been built." & vbCrLf & vbCrLf
                    strCaption = strCaption & "Do you want to build them now?"
                    If MsgBox(strCaption, vbQuestion + vbYesNo, "Build Dalritro Database") = MsgBoxResult.Yes Then
                        ' BuildDatabases creates tables only inside the catalog that
                        ' MsSqlConnString or MySqlConnString names; the dalritro catalog has just
                        ' been found to exist.
                        Dim bBuilt As Boolean = BuildDatabases()
                        If bBuilt = True Then
                            MsgBox("Dalritro successfully built the databases and is now ready for use.", vbInformation, "Database Connection")
                        Else
                            MsgBox("Dalritro failed to build the databases.", vbCritical, "Database Connection Error")
                            End
                        End If
                    Else
                        MsgBox("Dalritro cannot continue until the databases are built.", vbCritical, "Database Connection Error")
                        End
                    End If
                End If
            Else
                Dim strCaption As String = "The Dalritro cannot connect to its SQL databases." & vbCrLf
                strCaption = strCaption & "They may not have been created yet or they may have been moved." & vbCrLf & vbCrLf
                strCaption = strCaption & "Please contact the System Administrator."
                MsgBox(strCaption, vbCritical, "Database Connection Error")
                ' The server keys are cleared before the process ends. On the next start
                ' GetConnectionString returns "", so SaveDataConnection shows the connection form
                ' again.
                Call SaveRegValue("SQLServerName", "")
                Call SaveRegValue("SQLServerUserName", "")
                Call SaveRegValue("SQLServerPassword", "")
                End
            End If
        End If
        TestConnection = False
        Select Case DbType
            Case "ACCESS"
                ' Each branch opens a fresh connection only to read its state. Finally closes it
                ' whether or not Open succeeded; closing a connection that never opened raises no
                ' error.
                Dim conN As New OleDbConnection(DBConnectionString)
                Try
                    conN.Open()
                    TestConnection = (conN.State = ConnectionState.Open)
                Catch ex As Exception
                    If bQuiet = False Then
                        MsgBox(ex.ToString)
                    End If
                    TestConnection = False
                Finally
                    conN.Close()
                    conN = Nothing
                End Try
            Case "MSSQL"
                Dim conN As New SqlConnection(DBConnectionString)
                Try
                    conN.Open()
                    TestConnection = (conN.State = ConnectionState.Open)
                Catch ex As Exception
                    If bQuiet = False Then
                        MsgBox(ex.ToString)
                    End If
                    TestConnection = False
                Finally
                    conN.Close()
                    conN = Nothing
                End Try
            Case "MYSQL"
                Dim conN As New MySqlConnection(DBConnectionString)
                Try
                    conN.Open()
                    TestConnection = (conN.State = ConnectionState.Open)
                Catch ex As Exception
                    If bQuiet = False Then
                        MsgBox(ex.ToString)
                    End If
                    TestConnection = False
                Finally
                    conN.Close()
                    conN = Nothing
                End Try
            Case Else
                MsgBox("Invalid database type." & vbCrLf & "Please check your settings and try again.", vbExclamation, "Test Connection.")
                Return False
        End Select
    End Function

    ''' <summary>
    ''' bNewRegistration True runs the first-time choice between an existing Dalritro.mdb and a new
    ''' data folder. False treats the configured file as lost and offers to relocate it. Every path
    ''' that cannot produce a usable setting ends the application. Saving one backend empties the
    ''' registry keys of the other.
    ''' </summary>
    Public Sub SaveDataConnection(bNewRegistration As Boolean)

        ' Only one of the three DbType blocks runs. In the ACCESS block, bNewRegistration picks
        ' between the setup dialog and relocation. In the server blocks it plays no part, and the
        ' form appears only when the saved server settings are incomplete.
        If DbType = "ACCESS" Then
            If bNewRegistration = True Then
                Dim frmDBSelect As New frmAccessDBSelect
                frmDBSelect.ShowDialog()
                ' The result is read from the form after ShowDialog returns. Cancel also clears
                ' AccessDBPath before ending.
                If frmDBSelect.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    MsgBox("Dalritro cannot continue until you specify the database location.", MsgBoxStyle.Critical, "Database Selection")
                    SaveRegValue("AccessDBPath", "")
                    End
                End If
                If frmDBSelect.radExisting.Checked = True Then
                    Dim fdlg As New OpenFileDialog
                    fdlg.Title = "Locate and Select Access Database File"
                    ' The filter lists only files named Dalritro.mdb. The EndsWith test below
                    ' repeats the check without regard to case, so D:\Lab\DALRITRO.MDB is
                    ' accepted.
                    fdlg.Filter = "Dalritro.mdb | Dalritro.mdb"
                    fdlg.InitialDirectory = Environment.SpecialFolder.MyComputer
                    If fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim strDBPath As String = fdlg.FileName
                        If strDBPath.ToLower.EndsWith("dalritro.mdb") = True Then
                            SaveRegValue("AccessDBPath", strDBPath)
                            SaveRegValue("SQLServerName", "")
                            SaveRegValue("SQLServerUserName", "")
                            SaveRegValue("SQLServerPassword", "")
                        Else
                            MsgBox("Invalid database specified. Dalritro cannot continue.", MsgBoxStyle.Critical, "Database Selection")
                            End
                        End If
                    Else
                        MsgBox("Dalritro cannot continue until you specify the database location.", MsgBoxStyle.Critical, "Database Selection")
                        End
                    End If
                Else
                    ' New-data path: copies the two template databases from the Templates folder
                    ' under the application's startup folder into the chosen folder, unless a
                    ' Dalritro.mdb is already there.
                    Dim fdlg As New FolderBrowserDialog
                    fdlg.Description = "Select the folder that you want to use for Dalritro data."
                    fdlg.ShowNewFolderButton = True
                    fdlg.RootFolder = Environment.SpecialFolder.MyComputer
                    Dim strDataFolder As String = ""
                    If fdlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                        strDataFolder = fdlg.SelectedPath
                        Dim strTemplate As String = Application.StartupPath & "\Templates\Dalritro.mdb"
                        Dim strArchiveTemplate As String = Application.StartupPath & "\Templates\Archive.mdb"
                        If System.IO.File.Exists(strTemplate) Then
                            Dim strDBPath As String = strDataFolder & "\Dalritro.mdb"
                            ' Choosing to keep an existing file saves only AccessDBPath.
                            ' ArchiveDBPath keeps whatever it held before, which may be empty.
                            If System.IO.File.Exists(strDBPath) Then
                                Dim strMsg As String = "The file '" & strDBPath & "' already exists." & vbCrLf & vbCrLf & "Do you want to do use the existing file?"
                                If MsgBox(strMsg, vbQuestion + vbYesNo, "Select Dalritro Database") = MsgBoxResult.Yes Then
                                    SaveRegValue("AccessDBPath", strDBPath)
                                    SaveRegValue("SQLServerName", "")
                                    SaveRegValue("SQLServerUserName", "")
                                    SaveRegValue("SQLServerPassword", "")
                                Else
                                    MsgBox("Dalritro cannot continue until you specify the database location.", MsgBoxStyle.Critical, "Database Selection")
                                    End
                                End If
                            Else
                                Try
                                    ' Overwrite is True. This branch runs only when Dalritro.mdb
                                    ' is absent, but an existing Archive.mdb in the folder is
                                    ' replaced. A missing Archive.mdb template makes the second
                                    ' Copy throw into the Catch below.
                                    System.IO.File.Copy(strTemplate, strDBPath, True)
                                    System.IO.File.Copy(strArchiveTemplate, strDataFolder & "\Archive.mdb", True)
                                    SaveRegValue("AccessDBPath", strDBPath)
                                    ' The only place in this module that records the archive path,
                                    ' and it is always beside the main file in the same folder.
                                    SaveRegValue("ArchiveDBPath", strDataFolder & "\Archive.mdb")
                                    SaveRegValue("SQLServerName", "")
                                    SaveRegValue("SQLServerUserName", "")
                                    SaveRegValue("SQLServerPassword", "")
                                Catch ex As Exception
                                    MsgBox("Dalritro failed to copy the default Access database files to the selected folder.", MsgBoxStyle.Critical, "System Error - Startup()")
                                    End
                                End Try
                            End If
                        Else
                            MsgBox("Dalritro can't find the default Access database file in the installation folder.", MsgBoxStyle.Critical, "System Error - Startup()")
                            End
                        End If
                    Else
                        MsgBox("New database folder was not selected. Dalritro cannot continue.", MsgBoxStyle.Critical, "Database Selection")
                        End
                    End If
                End If
            Else
                ' Relocation path: the message names the file's last stored location when there is
                ' one, and answering No ends the process.
                Dim strMsg As String = "Dalritro can't find its Access database file"
                If GetRegValue("AccessDBPath").Length > 0 Then
                    strMsg = strMsg & " in:" & vbCrLf & GetRegValue("AccessDBPath") & vbCrLf
                Else
                    strMsg = strMsg & "."
                End If
                strMsg = strMsg & vbCrLf & "Do you want to relocate it now?"
                If MsgBox(strMsg, vbQuestion + vbYesNo, "Database Selection") = MsgBoxResult.Yes Then
                    Dim fdlg As New OpenFileDialog
                    fdlg.Title = "Locate and Select Access Database File"
                    fdlg.Filter = "Dalritro.mdb | Dalritro.mdb"
                    Dim strFolder As String = Environment.SpecialFolder.MyComputer
                    ' The dialog result is not checked. A cancelled dialog leaves FileName empty,
                    ' which the next test turns into an ending message.
                    fdlg.ShowDialog()
                    Dim strDBPath As String = fdlg.FileName
                    If strDBPath.Length = 0 Then
                        MsgBox("Access database was not selected. Dalritro cannot continue.", MsgBoxStyle.Critical, "Database Selection")
                        End
                    Else
                        If strDBPath.ToLower.EndsWith("dalritro.mdb") = False Then
                            MsgBox("Invalid file selected. Dalritro cannot continue.", MsgBoxStyle.Critical, "Database Selection")
                            End
                        Else
                            SaveRegValue("AccessDBPath", strDBPath)
                            SaveRegValue("SQLServerName", "")
                            SaveRegValue("SQLServerUserName", "")
                            SaveRegValue("SQLServerPassword", "")
                            ' Re-enters InitDataConnection to test the new path with messages on.
                            ' When this Sub was itself called from InitDataConnection, that caller
                            ' then rebuilds the string and tests again.
                            InitDataConnection(False)
                        End If
                    End If
                Else
                    End
                End If
            End If
        End If

        If DbType = "MSSQL" Then
            ' GetSQLServerInfo also loads the saved values into the msSql and mySql globals. The
            ' form is shown only when one of the three values is empty.
            If GetSQLServerInfo() = False Then
                Dim frmSql As New frmSqlConnection
                ' The same form serves both server types; the MYSQL block below changes its
                ' captions.
                frmSql.lblDatabaseType.Text = "Microsoft SQL Server 2005 or later"
                frmSql.ShowDialog()
                If frmSql.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    MsgBox("You cannot run Dalritro with SQL Server until you have setup the database server connection." & vbCrLf & "Dalritro cannot continue.", vbOKOnly, "Database Selection")
                    End
                Else
                    SaveRegValue("SQLServerName", msSqlServer)
                    SaveRegValue("SQLServerUserName", msSqlUser)
                    ' Stored encoded. The matching Decode calls in GetConnectionString and
                    ' GetSQLServerInfo pass the same two arguments, so the two sides must change
                    ' together.
                    SaveRegValue("SQLServerPassword", Encode(msSqlPassword, 199, False))
                    SaveRegValue("AccessDBPath", "")
                End If
            End If
        End If

        If DbType = "MYSQL" Then
            If GetSQLServerInfo() = False Then
                Dim frmSql As New frmSqlConnection
                frmSql.Text = "MySQL Connection"
                frmSql.lblDatabaseType.Text = "MySQL 5.0 or later"
                frmSql.lblInfo.Text = "Please enter the MySQL connection information in the boxes provided and click OK to connect to the server and create the Dalritro database:"
                frmSql.lblServerName.Text = "MySQL server name:"
                frmSql.ShowDialog()

                If frmSql.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    MsgBox("You cannot run Dalritro with MySQL until you have setup the database server connection." & vbCrLf & "Dalritro cannot continue.", vbOKOnly, "Database Selection")
                    End
                Else
                    ' Saved under the SQLServer* keys, the same ones the MSSQL block uses.
                    SaveRegValue("SQLServerName", mySqlServer)
                    SaveRegValue("SQLServerUserName", mySqlUser)
                    SaveRegValue("SQLServerPassword", Encode(mySqlPassword, 199, False))
                    SaveRegValue("AccessDBPath", "")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Brings an existing database up to the current schema and data, showing progress on a new
    ''' frmUpdates. Returns True only when every step succeeds; the first False stops the sequence.
    ''' </summary>
    Public Function DoDatabaseUpdates() As Boolean
        frmUpdates = New frmDBUpdates
        frmUpdates.Show()

        Try
            ' ACCESS hands its file path to modAccess.DoUpdates. The server types run their schema
            ' steps oldest first, because DoUpdates230 creates the DropDown and UserFields tables
            ' that DoUpdates300 then adds ProjectID to.
            Select Case DbType
                Case "ACCESS"
                    If modAccess.DoUpdates(GetRegValue("AccessDBPath")) = False Then Return False
                Case "MSSQL", "MYSQL"
                    If DoUpdates230() = False Then Return False
                    If DoUpdates300() = False Then Return False
                    If DoUpdates400() = False Then Return False
                Case Else
                    Return False
            End Select

            ' Run for every backend, after the backend-specific schema steps above.
            If DataUpdates.DoUpdates300() = False Then Return False
            If DataUpdates.DoUpdates400() = False Then Return False

            ' The two-second pause keeps the final message visible before Finally closes the form.
            UpdateProgress("Updates complete.", 2000)

            Return True

        Catch ex As Exception
            ' An exception leaves the Try with no Return and no message, so the function falls
            ' through to its default False.
            Exit Try
        Finally
            ' Finally runs on every exit, including the early Return False lines, so the form is
            ' closed and disposed whichever way the call ends.
            frmUpdates.Close()
            frmUpdates.Dispose()
        End Try

    End Function

    Private Function DoUpdates400() As Boolean

        Try

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "System Error - modADO.DoUpdates400()")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds the columns and tables introduced after DoUpdates230. Only a failed CreateTable stops
    ''' it. CreateField results are ignored, so a field that cannot be added is reported by DoSql's
    ''' message box and the remaining steps still run.
    ''' </summary>
    Private Function DoUpdates300() As Boolean

        Try
            UpdateProgress("Updating DefaultColumns table...", 500)
            ' If a table already has ProjectID, MSSQL skips the ALTER through IF NOT EXISTS. MySQL
            ' rejects it as a duplicate column, which DoSql treats as success. Rerunning this step
            ' therefore leaves the tables unchanged.
            CreateField("UserFields", "ProjectID", "int NULL")
            CreateField("DropDown", "ProjectID", "int NULL")
            CreateField("Columns", "ProjectID", "int NULL")

            ' CreateTable also returns True when the table already exists, because the statement
            ' it sends checks for the table first.
            If CreateTable("DefaultColumns") = True Then
                CreateField("DefaultColumns", "ColCaption", "varchar(50) NULL")
                CreateField("DefaultColumns", "ColName", "varchar(50) NULL")
                CreateField("DefaultColumns", "ColOrder", "int NULL")
                ' On MSSQL, adding a NOT NULL column with a DEFAULT fills every existing row with
                ' 0. Without the DEFAULT, the ALTER would fail on a table that has rows.
                CreateField("DefaultColumns", "ColShow", "bit NOT NULL DEFAULT 0")
            Else
                Return False
            End If

            UpdateProgress("Updating MassUnits table...", 500)
            If CreateTable("MassUnits") = True Then
                CreateField("MassUnits", "Unit", "varchar(5) NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating Samples table...", 500)
            CreateField("Samples", "MySamples", "varchar(50) NULL")

            UpdateProgress("Updating Labels table...", 500)
            CreateField("Labels", "LabelType", "varchar(20) NULL")

            UpdateProgress("Updating sublocations table...", 500)
            CreateField("sublocations", "columnid", "varchar(2) NULL")

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "System Error - modADO.DoUpdates300()")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Brings a server database up to the tables and columns listed here. Each table goes through
    ''' CreateTable first and then gets its fields, and a failed CreateTable returns False at once.
    ''' </summary>
    Private Function DoUpdates230() As Boolean
        Try
            UpdateProgress("Updating DropDown table...", 500)
            If CreateTable("DropDown") = True Then
                CreateField("DropDown", "DDIndex", "int NULL DEFAULT NULL")
                CreateField("DropDown", "DDText", "varchar(50) NULL DEFAULT NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating Settings table...", 500)
            If CreateTable("Settings") = True Then
                CreateField("Settings", "DropDownEdit", "bit NOT NULL DEFAULT 0")
                CreateField("Settings", "Version", "varchar(50) NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating BatchLinks table...", 500)
            If CreateTable("BatchLinks") = True Then
                CreateField("BatchLinks", "BatchNumber", "varchar(50) NULL")
                CreateField("BatchLinks", "Link", "varchar(1000) NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating Reasons table...", 500)
            If CreateTable("Reasons") = True Then
                CreateField("Reasons", "Reason", "varchar(50) NULL")
                CreateField("Reasons", "Type", "varchar(10) NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating SampleLinks table...", 500)
            If CreateTable("SampleLinks") = True Then
                CreateField("SampleLinks", "SampleNumber", "varchar(50) NULL")
                CreateField("SampleLinks", "Link", "varchar(1000) NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating UserFields table...", 500)
            If CreateTable("UserFields") = True Then
                CreateField("UserFields", "Mandatory", "bit NOT NULL DEFAULT 0")
            Else
                Return False
            End If

            UpdateProgress("Updating Alerts table...", 500)
            If CreateTable("Alerts") = True Then
                ' Sizes here apply only to columns that are still missing. On a database built by
                ' BuildDatabases, alerts.AlertType already exists as varchar(10) and keeps that
                ' size, because neither backend's CreateField alters an existing column.
                CreateField("Alerts", "AlertName", "varchar(50) NULL")
                CreateField("Alerts", "AlertType", "varchar(50) NULL")
                CreateField("Alerts", "Project", "varchar(50) NULL")
                CreateField("Alerts", "BatchNumber", "varchar(50) NULL")
                CreateField("Alerts", "SampleNumber", "varchar(50) NULL")
                CreateField("Alerts", "UserField", "varchar(50) NULL")
                CreateField("Alerts", "UserFieldIndex", "varchar(2) NULL")
                CreateField("Alerts", "AlertDate", "datetime NULL")
                CreateField("Alerts", "Days", "varchar(5) NULL")
                CreateField("Alerts", "Months", "varchar(5) NULL")
                CreateField("Alerts", "Years", "varchar(5) NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating LabelElements table...", 500)
            If CreateTable("LabelElements") = True Then
                CreateField("LabelElements", "LabelName", "varchar(50) NULL")
                CreateField("LabelElements", "ElementType", "varchar(50) NULL")
                CreateField("LabelElements", "X", "int NULL")
                CreateField("LabelElements", "Y", "int NULL")
                CreateField("LabelElements", "Rotation", "int NULL")
                CreateField("LabelElements", "PointSize", "int NULL")
                CreateField("LabelElements", "Height", "int NULL")
                CreateField("LabelElements", "Tag", "varchar(50) NULL")
                CreateField("LabelElements", "Font", "varchar(50) NULL")
                CreateField("LabelElements", "FixedData", "varchar(50) NULL")
                CreateField("LabelElements", "DataField", "varchar(50) NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating Searches table...", 500)
            If CreateTable("Searches") = True Then
                CreateField("Searches", "Search", "varchar(MAX) NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating Messages table...", 500)
            If CreateTable("Messages") = True Then
                CreateField("Messages", "UserName", "varchar(50) NULL")
                CreateField("Messages", "Sender", "varchar(50) NULL")
                CreateField("Messages", "Message", "varchar(1000) NULL")
                CreateField("Messages", "DateTime", "datetime NULL")
                CreateField("Messages", "MessageRead", "int NULL")
                CreateField("Messages", "Deleted", "int NULL")
            Else
                Return False
            End If

            UpdateProgress("Updating SubsReport table...", 500)
            If CreateTable("SubsReport") = True Then
                CreateField("SubsReport", "Location", "varchar(MAX) NULL")
                CreateField("SubsReport", "TotalSamples", "int NULL")
                CreateField("SubsReport", "EmptySubs", "int NULL")
                CreateField("SubsReport", "PercentEmpty", "int NULL")
            Else
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "System Error - modADO.DoUpdates230()")
            Return False
        End Try

    End Function

#End Region ' Updates

#Region " Database Build "

    ''' <summary>
    ''' Tells whether a database with the given name exists on the configured server; ACCESS and any
    ''' other DbType give False. The name is placed inside a quoted literal as it is. The query runs
    ''' through GetAgregate silently, and GetAgregate's -1 error result fails the &gt; 0 test just
    ''' as a count of 0 does.
    ''' </summary>
    Public Function SQLDatabaseExists(strDatabaseName As String) As Boolean
        If DbType = "MSSQL" Then
            ' Looking up the catalog needs a connection without one. Finally always resets
            ' MsSqlConnString to the dalritro string, not to whatever it held before the call.
            MsSqlConnString = GetConnectionString(True)
            Try
                Return GetAgregate("select count(*) from master.dbo.sysdatabases where [name]='" & strDatabaseName & "';", True) > 0
            Catch ex As Exception
                MsgBox(ex.ToString)
                Return False
            Finally
                MsSqlConnString = GetConnectionString()
            End Try
        End If
        If DbType = "MYSQL" Then
            MySqlConnString = GetConnectionString(True)
            Try
                ' COUNT(*) carries the alias SCHEMA_NAME, but GetAgregate reads only the first
                ' column, so the alias has no effect on the result.
                Return GetAgregate("SELECT COUNT(*) SCHEMA_NAME FROM INFORMATION_SCHEMA.SCHEMATA WHERE SCHEMA_NAME = '" & strDatabaseName & "'", True) > 0
            Catch ex As Exception
                MsgBox(ex.ToString)
                Return False
            Finally
                MySqlConnString = GetConnectionString()
            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Built means SELECT * FROM settings returns a row in the catalog the current server string
    ''' names, which is the row AddDefaultData inserts. All errors give False quietly. GetDataRow's
    ''' own message is switched off, and a connection that fails to open throws out of GetDataRow
    ''' into the Catch here.
    ''' </summary>
    Public Function SQLDatabaseBuilt(bArchive As Boolean) As Boolean
        Try
            Dim dr As DataRow = GetDataRow("SELECT * FROM settings", True)
            If IsNothing(dr) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates every table, column and index in the current catalog, wipes and reseeds the default
    ''' rows, then builds the archive history table. Only that last step decides the result; the
    ''' results of CreateTable, CreateField and CreateIndex here are not checked. An exception shows
    ''' a message and gives False, and Finally closes the progress form either way.
    ''' </summary>
    Public Function BuildDatabases() As Boolean

        ' Create and display the frmDBUpdates form:
        frmUpdates = New frmDBUpdates
        frmUpdates.Text = "Building databases..."
        frmUpdates.lblPlease.Text = "Please wait while Dalritro builds its database..."
        frmUpdates.Show()

        Try

            ' Create tables...
            CreateTable("alerts")
            ' Tables come first because each CreateField is an ALTER TABLE on a table that must
            ' already exist; at this point every table holds only its id key.
            CreateTable("auditdata")
            CreateTable("audits")
            CreateTable("columns")
            CreateTable("company")
            CreateTable("dropdown")
            CreateTable("history")
            CreateTable("labels")
            CreateTable("labelelements")
            CreateTable("locations")
            ' CreateTable lowercases names, so locationTypes and subLocations become the
            ' locationtypes and sublocations tables that the CreateField calls below name.
            CreateTable("locationTypes")
            CreateTable("subLocations")
            CreateTable("locks")
            CreateTable("projects")
            CreateTable("samples")
            CreateTable("sampleTypes")
            CreateTable("settings")
            CreateTable("uploaddata")
            CreateTable("userfields")
            CreateTable("users")
            CreateTable("projectusers")
            CreateTable("subsreport")
            CreateTable("searches")
            CreateTable("samplelinks")
            CreateTable("batchlinks")
            CreateTable("reasons")
            CreateTable("messages")
            CreateTable("defaultcolumns")
            CreateTable("massunits")

            ' Add fields to each table...
            CreateField("alerts", "AlertName", "varchar(50)")
            CreateField("alerts", "AlertType", "varchar(10)")
            CreateField("alerts", "Project", "varchar(50)")
            CreateField("alerts", "BatchNumber", "varchar(50)")
            CreateField("alerts", "SampleNumber", "varchar(50)")
            CreateField("alerts", "UserField", "varchar(50)")
            CreateField("alerts", "UserFieldIndex", "varchar(2)")
            CreateField("alerts", "AlertDate", "datetime")
            CreateField("alerts", "Days", "varchar(5)")
            CreateField("alerts", "Months", "varchar(5)")
            CreateField("alerts", "Years", "varchar(5)")
            ' Index calls run DoSql silently. On MySQL, where CREATE INDEX has no existence check,
            ' building over an existing catalog makes them fail without a message.
            CreateIndex("alerts", "project", "idxProject", False)
            CreateIndex("alerts", "batchnumber", "idxBatchNo", False)
            CreateIndex("alerts", "samplenumber", "idxSampNo", False)

            CreateField("auditdata", "AuditID", "int")
            CreateField("auditdata", "SampleNumber", "varchar(15)")
            CreateField("auditdata", "Location", "varchar(555)")
            CreateField("auditdata", "ScanLocation", "varchar(555)")
            CreateField("auditdata", "DateTime", "datetime")
            CreateField("auditdata", "Technician", "varchar(20)")
            CreateField("auditdata", "Exception", "varchar(255)")
            CreateField("auditdata", "CheckInfo", "varchar(50)")
            CreateIndex("auditdata", "samplenumber", "idxSampNo", False)
            CreateIndex("auditdata", "location", "idxLocation", False)

            CreateField("audits", "Description", "varchar(50)")
            CreateField("audits", "Location", "varchar(555)")
            CreateField("audits", "IncludeSubs", "bit")
            CreateField("audits", "LockSamples", "bit")
            CreateField("audits", "Status", "varchar(10)")

            CreateField("batchlinks", "batchnumber", "varchar(255)")
            CreateField("batchlinks", "link", "varchar(1000)")
            CreateIndex("batchlinks", "batchnumber", "idxBatchNo", False)

            CreateField("defaultcolumns", "ColCaption", "varchar(50)")
            CreateField("defaultcolumns", "ColName", "varchar(50)")
            CreateField("defaultcolumns", "ColOrder", "int")
            CreateField("defaultcolumns", "ColShow", "bit NOT NULL DEFAULT 0")

            CreateField("columns", "ColCaption", "varchar(50)")
            CreateField("columns", "ColName", "varchar(50)")
            CreateField("columns", "ColOrder", "int")
            CreateField("columns", "ColShow", "bit NOT NULL DEFAULT 0")
            CreateField("columns", "ProjectID", "int")
            CreateIndex("columns", "colorder", "idxOrder", False)

            CreateField("company", "Company", "varchar(50)")
            CreateField("company", "Contact", "varchar(50)")
            CreateField("company", "Add1", "varchar(50)")
            CreateField("company", "Add2", "varchar(50)")
            CreateField("company", "Add3", "varchar(50)")
            CreateField("company", "Town", "varchar(50)")
            CreateField("company", "County", "varchar(50)")
            CreateField("company", "PostCode", "varchar(50)")
            CreateField("company", "Tel", "varchar(50)")

            CreateField("dropdown", "DDIndex", "int")
            CreateField("dropdown", "DDText", "varchar(50)")
            CreateField("dropdown", "ProjectID", "int")

            CreateField("history", "Project", "varchar(255)")
            CreateField("history", "BatchNumber", "varchar(50)")
            CreateField("history", "SampleNumber", "varchar(10)")
            CreateField("history", "ActionType", "varchar(25)")
            CreateField("history", "SampleAction", "varchar(MAX)")
            CreateField("history", "Technician", "varchar(20)")
            CreateField("history", "DateTime", "datetime")
            CreateField("history", "CheckSum", "varchar(12)")

            CreateField("labels", "LabelName", "varchar(50)")
            CreateField("labels", "Width", "int")
            CreateField("labels", "Height", "int")
            CreateField("labels", "Across", "int")
            CreateField("labels", "Gap", "int")
            CreateField("labels", "OffsetH", "int")
            CreateField("labels", "OffsetV", "int")
            CreateField("labels", "LabelType", "varchar(20)")
            CreateIndex("labels", "labelname", "idxName", False)

            CreateField("labelelements", "LabelName", "varchar(50)")
            CreateField("labelelements", "ElementType", "varchar(10)")
            CreateField("labelelements", "X", "int")
            CreateField("labelelements", "Y", "int")
            CreateField("labelelements", "Rotation", "int")
            CreateField("labelelements", "PointSize", "int")
            CreateField("labelelements", "Height", "int")
            CreateField("labelelements", "Tag", "varchar(20)")
            CreateField("labelelements", "Font", "varchar(150)")
            CreateField("labelelements", "FixedData", "varchar(50)")
            CreateField("labelelements", "DataField", "varchar(50)")

            CreateField("locations", "LocationID", "varchar(10)")
            CreateField("locations", "Location", "varchar(50)")
            CreateField("locations", "LongLocation", "varchar(555)")
            CreateField("locations", "Base", "bit")
            CreateField("locations", "Parent", "int")
            CreateField("locations", "LocationType", "int")
            CreateIndex("locations", "location", "idxLoc", False)
            CreateIndex("locations", "longlocation", "idxLongLoc", False)

            CreateField("locationtypes", "TypeIndex", "int")
            CreateField("locationtypes", "LocationType", "varchar(50)")

            CreateField("sublocations", "LocationID", "int")
            CreateField("sublocations", "Location", "varchar(555)")
            CreateField("sublocations", "XY", "varchar(10)")
            CreateField("sublocations", "SampleNumber", "varchar(10)")
            ' columnid, mysamples and massunits.Unit also appear in DoUpdates300. A catalog built
            ' here already has them when the updates run, so those update steps leave them
            ' unchanged.
            CreateField("sublocations", "columnid", "varchar(2) NULL")
            CreateIndex("sublocations", "samplenumber", "idxSampNo", False)

            CreateField("locks", "LockInfo", "varchar(50)")
            CreateField("locks", "LockType", "varchar(50)")
            CreateField("locks", "Details", "varchar(255)")
            CreateField("locks", "DateTime", "datetime")
            CreateField("locks", "UserName", "varchar(50)")

            CreateField("messages", "username", "varchar(50)")
            CreateField("messages", "sender", "varchar(50)")
            CreateField("messages", "message", "varchar(1000)")
            CreateField("messages", "datetime", "datetime")
            CreateField("messages", "messageread", "int")
            CreateField("messages", "deleted", "int")

            CreateField("projects", "ProjectTitle", "varchar(50)")
            CreateField("projects", "SponsorName", "varchar(50)")
            CreateField("projects", "Contact", "varchar(50)")
            CreateField("projects", "Add1", "varchar(50)")
            CreateField("projects", "Add2", "varchar(50)")
            CreateField("projects", "Add3", "varchar(50)")
            CreateField("projects", "Town", "varchar(50)")
            CreateField("projects", "County", "varchar(50)")
            CreateField("projects", "Country", "varchar(50)")
            CreateField("projects", "PostCode", "varchar(50)")
            CreateField("projects", "Tel", "varchar(50)")
            CreateField("projects", "Notes", "varchar(1000)")

            CreateField("reasons", "reason", "varchar(50)")
            CreateField("reasons", "type", "varchar(10)")
            CreateIndex("reasons", "reason", "idxReason", False)

            CreateField("samples", "SampleNumber", "varchar(10)")
            CreateField("samples", "Location", "varchar(555)")
            CreateField("samples", "SubLocation", "varchar(10)")
            CreateField("samples", "BatchNumber", "varchar(50)")
            CreateField("samples", "SampleType", "varchar(20)")
            CreateField("samples", "ExternalRef", "varchar(20)")
            CreateField("samples", "Mass", "float")
            CreateField("samples", "Measurement", "varchar(20)")
            CreateField("samples", "Reagent", "float")
            CreateField("samples", "IntroDateTime", "datetime")
            CreateField("samples", "BookInOut", "varchar(3)")
            CreateField("samples", "BookInOut", "varchar(3)")
            CreateField("samples", "LastBookOut", "datetime")
            CreateField("samples", "LastBookIn", "datetime")
            CreateField("samples", "Project", "varchar(50)")
            CreateField("samples", "Notes", "varchar(1000)")
            CreateField("samples", "Parent", "varchar(10)")
            CreateField("samples", "Retired", "bit")
            CreateField("samples", "Disposed", "bit")
            CreateField("samples", "User01", "varchar(50)")
            CreateField("samples", "User02", "varchar(50)")
            CreateField("samples", "User03", "varchar(50)")
            CreateField("samples", "User04", "varchar(50)")
            CreateField("samples", "User05", "varchar(50)")
            CreateField("samples", "User06", "varchar(50)")
            CreateField("samples", "User07", "varchar(50)")
            CreateField("samples", "User08", "varchar(50)")
            CreateField("samples", "User09", "varchar(50)")
            CreateField("samples", "User10", "varchar(50)")
            CreateField("samples", "User11", "varchar(50)")
            CreateField("samples", "User12", "varchar(50)")
            CreateField("samples", "User13", "varchar(50)")
            CreateField("samples", "User14", "varchar(50)")
            CreateField("samples", "User15", "varchar(50)")
            CreateField("samples", "User16", "float")
            CreateField("samples", "User17", "float")
            CreateField("samples", "User18", "float")
            CreateField("samples", "User19", "datetime")
            CreateField("samples", "User20", "datetime")
            CreateField("samples", "mysamples", "varchar(50) NULL")
            ' Index names such as idxSampNo repeat across tables. On both servers an index name
            ' only needs to be unique within its table, and the MSSQL existence check in
            ' CreateIndex filters by table as well as by name.
            CreateIndex("samples", "samplenumber", "idxSampNo", False)
            CreateIndex("samples", "location", "idxLoc", False)
            CreateIndex("samples", "batchnumber", "idxBatchNo", False)
            CreateIndex("samples", "externalref", "idxExtRef", False)
            CreateIndex("samples", "project", "idxProject", False)
            CreateIndex("samples", "introdatetime", "idxIntro", False)
            CreateIndex("samples", "user19", "idxUser19", False)
            CreateIndex("samples", "user20", "idxUser20", False)

            CreateField("samplelinks", "samplenumber", "varchar(10)")
            CreateField("samplelinks", "link", "varchar(1000)")
            CreateIndex("samplelinks", "samplenumber", "idxSampNo", False)

            CreateField("sampletypes", "SampleType", "varchar(20)")

            CreateField("settings", "AdvancedSecurity", "bit")
            CreateField("settings", "NewSampleIn", "bit")
            CreateField("settings", "EditSampleIn", "bit")
            CreateField("settings", "SplitSampleIn", "bit")
            CreateField("settings", "SplitChildIn", "bit")
            CreateField("settings", "SplitOriginalIn", "bit")
            CreateField("settings", "RetireIn", "bit")
            CreateField("settings", "DisposeIn", "bit")
            CreateField("settings", "DropDownEdit", "bit")
            CreateField("settings", "TimeOut", "bit")
            CreateField("settings", "TimeOutInterval", "int")
            CreateField("settings", "MessageChecking", "int")
            CreateField("settings", "Version", "varchar(25)")

            CreateField("uploaddata", "DateTime", "datetime")
            CreateField("uploaddata", "SampleNumber", "varchar(10)")
            CreateField("uploaddata", "Action", "varchar(50)")
            CreateField("uploaddata", "Location", "varchar(555)")
            CreateField("uploaddata", "SubLocation", "varchar(10)")
            CreateField("uploaddata", "Technician", "varchar(20)")
            CreateField("uploaddata", "Exception", "varchar(50)")
            CreateField("uploaddata", "CheckInfo", "varchar(50)")
            CreateIndex("uploaddata", "samplenumber", "idxSampNo", False)

            CreateField("userfields", "FieldName", "varchar(50)")
            CreateField("userfields", "FieldText", "varchar(50)")
            CreateField("userfields", "Mandatory", "bit")
            CreateField("userfields", "ProjectID", "int")

            CreateField("users", "UserName", "varchar(20)")
            CreateField("users", "UserPassword", "varchar(20)")
            CreateField("users", "Old1", "varchar(20)")
            CreateField("users", "Old2", "varchar(20)")
            CreateField("users", "Old3", "varchar(20)")
            CreateField("users", "Old4", "varchar(20)")
            CreateField("users", "Old5", "varchar(20)")
            CreateField("users", "LockedOut", "bit")
            CreateField("users", "ForceChange", "bit")
            CreateField("users", "LastChanged", "datetime")
            CreateField("users", "ChangeDays", "int")
            CreateField("users", "LogonAttempts", "int")
            CreateField("users", "CanAdmin", "bit")
            CreateField("users", "CanUsers", "bit")
            CreateField("users", "CanProjects", "bit")
            CreateField("users", "CanSampleTypes", "bit")
            CreateField("users", "CanLocations", "bit")
            CreateField("users", "CanAddSamples", "bit")
            CreateField("users", "CanEditSamples", "bit")
            CreateField("users", "CanSplitSamples", "bit")
            CreateField("users", "CanRetireSamples", "bit")
            CreateField("users", "CanBookOut", "bit")
            CreateField("users", "CanBookIn", "bit")
            CreateField("users", "CanMove", "bit")
            CreateField("users", "CanPortable", "bit")
            CreateField("users", "Deleted", "bit")
            CreateIndex("users", "username", "idxUserName", False)

            CreateField("projectusers", "UserName", "varchar(20)")
            CreateField("projectusers", "Project", "varchar(50)")

            CreateField("subsreport", "Location", "varchar(1000)")
            CreateField("subsreport", "TotalSamples", "int")
            CreateField("subsreport", "EmptySubs", "int")
            CreateField("subsreport", "PercentEmpty", "int")

            CreateField("searches", "Search", "varchar(1000)")

            CreateField("massunits", "Unit", "varchar(5) NULL")

            ' Add the default data...
            Call AddDefaultData()

            ' Create the dalritroarchive database:
            If BuildDalritroArchiveDatabase() = True Then
                UpdateProgress("Databases were successfully built.", 2000)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            UpdateProgress("Build failed.", 2000)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "System Error - BuildDatabases()")
            Return False
        Finally
            frmUpdates.Close()
        End Try
    End Function

    ''' <summary>
    ''' Both server strings point at dalritroarchive, so CreateTable and CreateField, which read the
    ''' string for the active DbType, work in the archive; both are put back before returning whether
    ''' every table and field was made.
    ''' The archive database itself must already exist, because the connection string names it as
    ''' the catalog.
    ''' </summary>
    Private Function BuildDalritroArchiveDatabase() As Boolean
        Try
            MsSqlConnString = GetConnectionString(False, True)
            MySqlConnString = GetConnectionString(False, True)

            Dim blnBuilt As Boolean = CreateTable("history")
            ' And does not short-circuit, so every CreateField still runs after a failure.
            ' blnBuilt ends True only if the table and all nine fields succeeded.
            blnBuilt = CreateField("history", "pid", "int") And blnBuilt
            blnBuilt = CreateField("history", "samplenumber", "varchar(10)") And blnBuilt
            blnBuilt = CreateField("history", "project", "varchar(255)") And blnBuilt
            blnBuilt = CreateField("history", "batchnumber", "varchar(50)") And blnBuilt
            blnBuilt = CreateField("history", "actiontype", "varchar(25)") And blnBuilt
            blnBuilt = CreateField("history", "sampleaction", "varchar(MAX)") And blnBuilt
            blnBuilt = CreateField("history", "technician", "varchar(20)") And blnBuilt
            blnBuilt = CreateField("history", "datetime", "datetime") And blnBuilt
            blnBuilt = CreateField("history", "checksum", "varchar(12)") And blnBuilt

            MsSqlConnString = GetConnectionString()
            MySqlConnString = GetConnectionString()
            Return blnBuilt
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "System Error - BuildDalritroArchiveDatabase()")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Empties every main table, then inserts the starting rows: two base locations, column
    ''' captions, location types, mass units, one settings row and the admin user. Each statement
    ''' goes through DoSql with messages on, so a failed statement is reported and the rest still
    ''' run. A connection that cannot open throws out to BuildDatabases.
    ''' </summary>
    Private Sub AddDefaultData()

        Dim strCaption As String

        ' First delete everything to be safe...
        UpdateProgress("Deleting any existing data...", 500)

        ' DELETE leaves the identity counters where they were on both servers, so after a rebuild
        ' new ids continue from the old values rather than restarting at 1.
        DoSql("DELETE FROM history", False)
        DoSql("DELETE FROM samplelinks", False)
        DoSql("DELETE FROM batchlinks", False)
        DoSql("DELETE FROM samples", False)
        DoSql("DELETE FROM sampleTypes", False)
        DoSql("DELETE FROM alerts", False)
        DoSql("DELETE FROM auditdata", False)
        DoSql("DELETE FROM audits", False)
        DoSql("DELETE FROM company", False)
        DoSql("DELETE FROM dropdown", False)
        DoSql("DELETE FROM columns", False)
        DoSql("DELETE FROM labelelements", False)
        DoSql("DELETE FROM labels", False)
        DoSql("DELETE FROM subLocations", False)
        DoSql("DELETE FROM locations", False)
        DoSql("DELETE FROM locationTypes", False)
        DoSql("DELETE FROM locks", False)
        DoSql("DELETE FROM settings", False)
        DoSql("DELETE FROM uploaddata", False)
        DoSql("DELETE FROM userfields", False)
        DoSql("DELETE FROM projectusers", False)
        DoSql("DELETE FROM projects", False)
        DoSql("DELETE FROM users", False)
        DoSql("DELETE FROM subsreport", False)
        DoSql("DELETE FROM searches", False)
        DoSql("DELETE FROM reasons", False)
        DoSql("DELETE FROM messages", False)
        DoSql("DELETE FROM defaultcolumns", False)
        DoSql("DELETE FROM massunits", False)

        ' Add the base locations:
        UpdateProgress("Adding base locations...", 500)
        ' Both base rows have parent 0. The second carries locationtype 8, the typeindex that
        ' 'Storage' gets in the location types inserted below.
        DoSql("insert into locations (locationid, location, longlocation, base, parent, locationtype) values ('L00000001', 'Dalritro', 'Dalritro', 1, 0, 0);", False)
        DoSql("insert into locations (locationid, location, longlocation, base, parent, locationtype) values ('L00000002', 'Dalritro / Disposed', 'Dalritro / Disposed',1,0,8);", False)

        ' Add default column information to the default settings table:
        strCaption = "Adding default column data..."
        UpdateProgress(strCaption, 500)

        ' Rows 1 to 18 are the fixed sample columns in display order, all shown.
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Sample number', 'SampleNumber', 1, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Location', 'Location', 2, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('SubLocation', 'SubLocation', 3, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Batch number', 'BatchNumber', 4, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Sample type', 'SampleType', 5, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('External reference', 'ExternalRef', 6, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Mass', 'Mass', 7, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Measurement', 'Measurement', 8, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Reagent', 'Reagent', 9, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Introduction date', 'IntroDateTime',10, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Booked in / out', 'BookInOut', 11, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Last booked out', 'LastBookOut', 12, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Last booked in', 'LastBookIn', 13, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Project', 'Project', 14, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Notes', 'Notes', 15, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Parent', 'Parent', 16, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Retired', 'Retired', 17, 1);", False)
        DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('Disposed', 'Disposed', 18, 1);", False)
        ' Adds the 20 user columns after the fixed 18, with Format$ padding the number to two
        ' digits. For example i = 1 gives ('User field 01', 'User01', 19, 0) and i = 20 gives
        ' ('User field 20', 'User20', 38, 0). colshow 0 starts them hidden.
        For i As Integer = 1 To 20
            Dim strI As String = Format$(i, "00").ToString
            DoSql("insert into defaultcolumns (colcaption, colname, colorder, colshow) values ('User field " & strI & "', 'User" & strI & "', " & (i + 18) & ", 0);", False)
        Next i

        ' Add the default location types:
        UpdateProgress("Adding location types...", 500)
        DoSql("insert into locationtypes (typeindex, locationtype) values (1, 'Building');", False)
        DoSql("insert into locationtypes (typeindex, locationtype) values (2, 'Room');", False)
        DoSql("insert into locationtypes (typeindex, locationtype) values (3, 'Freezer');", False)
        DoSql("insert into locationtypes (typeindex, locationtype) values (4, 'Shelf');", False)
        DoSql("insert into locationtypes (typeindex, locationtype) values (5, 'Rack');", False)
        DoSql("insert into locationtypes (typeindex, locationtype) values (6, 'Drawer');", False)
        DoSql("insert into locationtypes (typeindex, locationtype) values (7, 'Box');", False)
        DoSql("insert into locationtypes (typeindex, locationtype) values (8, 'Storage');", False)

        UpdateProgress("Adding default mass units...", 500)
        DoSql("INSERT INTO massunits (unit) VALUES ('ul')", False)
        DoSql("INSERT INTO massunits (unit) VALUES ('ml')", False)
        DoSql("INSERT INTO massunits (unit) VALUES ('cl')", False)
        DoSql("INSERT INTO massunits (unit) VALUES ('mg')", False)
        DoSql("INSERT INTO massunits (unit) VALUES ('g')", False)

        ' Add the default settings data (including version number):
        UpdateProgress("Adding default system settings...", 500)
        ' SQLDatabaseBuilt looks for this single row, so it marks the catalog as built. version
        ' records Application.ProductVersion, and timeoutinterval is not given a value.
        DoSql("insert into settings (advancedSecurity, newsamplein, editsamplein, splitsamplein, splitchildin, splitoriginalin, retirein, disposein, dropdownedit, timeout, messagechecking, version) values (0, 1, 1, 1, 1, 1, 1, 1, 1, 0, 0, '" & Application.ProductVersion & "');", False)

        ' Add the Admin user account:
        UpdateProgress("Adding Admin user...", 500)
        ' The admin account gets every can* permission set to 1, with lockedout, forcechange,
        ' changedays and logonattempts at 0 and deleted at 0.
        DoSql("insert into users (username, userpassword, lockedout, forcechange, changedays, logonattempts, canadmin, canusers, canprojects, cansampletypes, canlocations, canaddsamples, caneditsamples, cansplitsamples, canretiresamples, canbookout, canbookin, canmove, canportable, deleted) values ('ADMIN', 'IHMWO', 0, 0, 0, 0, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 0);", False)

    End Sub

    ''' <summary>
    ''' Creates a table whose only column is an auto-numbered integer primary key named id, in the
    ''' catalog of the current server string; CreateField adds the other columns. Returns DoSql's
    ''' result, which is also True when the table already exists. Any exception becomes False.
    ''' </summary>
    Private Function CreateTable(strTableName As String) As Boolean
        Try
            UpdateProgress("Creating table: " & strTableName, 100)
            Dim strSql As String = ""
            ' For ACCESS no statement is built, and the empty string still goes to DoSql.
            Select Case DbType
                Case "ACCESS"
                Case "MSSQL"
                    ' Example: CreateTable("DropDown") checks for and creates [dbo].[dropdown]
                    ' with an IDENTITY(1,1) ID column under constraint PK_DropDown. Only the table
                    ' name is lowercased; the constraint keeps the caller's casing.
                    strSql = "IF NOT EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[" & strTableName.ToLower & "]') AND type in (N'U')) BEGIN CREATE TABLE [dbo].[" & strTableName.ToLower & "] ([ID] [int] IDENTITY(1,1) NOT NULL, CONSTRAINT [PK_" & strTableName & "] PRIMARY KEY CLUSTERED ([ID] ASC) WITH (IGNORE_DUP_KEY=OFF) ON [PRIMARY]) ON [PRIMARY] END"
                Case "MYSQL"
                    ' IF NOT EXISTS lets a repeat call succeed without change, matching the MSSQL
                    ' check.
                    strSql = "CREATE TABLE IF NOT EXISTS " & strTableName.ToLower & "  (id int NOT NULL AUTO_INCREMENT primary key);"
                Case Else
                    Return False
            End Select
            Return DoSql(strSql)
        Catch ex As Exception
            Return False
        Finally
            ' DoEvents in Finally keeps the progress form responsive between the many calls a
            ' build makes.
            Application.DoEvents()
        End Try
    End Function

    ''' <summary>
    ''' Adds one column to an existing table and returns DoSql's result, so a message box reports
    ''' any failure other than the MySQL duplicate-column case. strFieldSpec is raw SQL placed after
    ''' the column name, for example "bit NOT NULL DEFAULT 0".
    ''' </summary>
    Public Function CreateField(strTableName As String, strFieldName As String, strFieldSpec As String) As Boolean
        Try
            UpdateProgress("Creating field: " & strTableName & "." & strFieldName, 50)
            Dim strSql As String = ""
            Select Case DbType
                Case "ACCESS"
                Case "MSSQL"
                    ' Example: ("Settings", "DropDownEdit", "bit NOT NULL DEFAULT 0") becomes IF
                    ' NOT EXISTS(... Name = N'dropdownedit' ... [dbo].[settings]) BEGIN ALTER
                    ' TABLE dbo.settings ADD dropdownedit bit not null default 0; END. A column
                    ' that is already there is left as it is.
                    strSql = "IF NOT EXISTS(SELECT * FROM sys.columns WHERE Name = N'" & strFieldName.ToLower & "' AND Object_ID = Object_ID(N'[dbo].[" & strTableName.ToLower & "]')) BEGIN ALTER TABLE dbo." & strTableName.ToLower & " ADD " & strFieldName.ToLower & " " & strFieldSpec.ToLower & "; END"
                Case "MYSQL"
                    ' varchar(MAX) is SQL Server syntax, so on MySQL it becomes text (a
                    ' varchar(20000) is too long for a utf8mb4 column). Examples are
                    ' history.SampleAction in the build and Searches.Search and
                    ' SubsReport.Location in DoUpdates230.
                    If InStr(strFieldSpec, "varchar(MAX)") > 0 Then
                        ' The match is case-sensitive and this branch does not lowercase the spec,
                        ' so callers must write MAX in capitals for the rewrite to happen.
                        strFieldSpec = Replace(strFieldSpec, "varchar(MAX)", "text")
                    End If
                    ' There is no existence check on MySQL. A second ADD of the same column fails
                    ' with a duplicate column error, which DoSql reports as success.
                    strSql = "ALTER TABLE " & strTableName.ToLower & " ADD " & strFieldName.ToLower & " " & strFieldSpec & ";"
                Case Else
                    Return False
            End Select
            Return DoSql(strSql)
        Catch ex As Exception
            Return False
        Finally
            Application.DoEvents()
        End Try
    End Function

    ''' <summary>
    ''' Adds an index on one column, unique when bUnique is True, through a silent DoSql. Unlike
    ''' CreateTable and CreateField it does not lowercase the table name, so callers pass the
    ''' lower-case name that CreateTable produced, as BuildDatabases does.
    ''' </summary>
    Public Function CreateIndex(strTableName As String, strFieldName As String, strIndexName As String, bUnique As Boolean) As Boolean
        Dim strSql As String = ""
        Try
            UpdateProgress("Creating index: " & strTableName & "." & strIndexName, 50)
            Select Case DbType
                Case "ACCESS"
                Case "MSSQL"
                    ' The existence check looks up the lowercased index name in sys.indexes for
                    ' this table only, while the index is created under the name as given.
                    strSql = "IF  NOT EXISTS (SELECT * FROM sys.indexes WHERE object_id = OBJECT_ID(N'[dbo].[" & strTableName & "]') AND name = N'" & strIndexName.ToLower & "') " & _
                             "CREATE " & IIf(bUnique = True, "UNIQUE", "") & " INDEX [" & strIndexName & "] ON [dbo].[" & strTableName & "] ([" & strFieldName.ToLower & "] ASC)" & _
                             "WITH (IGNORE_DUP_KEY = OFF) ON [PRIMARY]"
                Case "MYSQL"
                    ' IIf gives "" when bUnique is False, which leaves a double space in CREATE
                    ' INDEX that SQL accepts. MySQL has no existence check here, so a repeat fails
                    ' quietly.
                    strSql = "CREATE " & IIf(bUnique = True, "UNIQUE", "") & " INDEX " & strIndexName & " ON " & strTableName & " (" & strFieldName & ");"
                Case Else
                    Return False
            End Select
            Return DoSql(strSql, True)
        Catch ex As Exception
            Return False
        Finally
            Application.DoEvents()
        End Try
    End Function

#End Region

#Region " Database Routines "

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal that the caller writes around it. Quotes are
    ''' doubled on every backend. On MySQL backslashes are doubled too, because MySQL reads them as
    ''' escapes in string literals. Example: O'Brien\A becomes O''Brien\\A on MySQL and O''Brien\A
    ''' elsewhere.
    ''' </summary>
    Public Function SqlTxt(strSQL As String) As String
        strSQL = Replace(strSQL, "'", "''")
        If DbType = "MYSQL" Then
            strSQL = Replace(strSQL, "\", "\\")
        End If
        Return strSQL
    End Function

    ''' <summary>
    ''' Escapes user text for the pattern of a LIKE clause: quotes are doubled as in SqlTxt and
    ''' wildcards are made literal for each backend. On ACCESS and MSSQL the bracket is replaced
    ''' first, because the later replacements add brackets of their own that must not be escaped
    ''' again. For example 50%_x becomes 50[%][_]x.
    ''' </summary>
    Public Function CleanLike(strLike As String) As String
        strLike = Replace(strLike, "'", "''")
        Select Case DbType
            Case "ACCESS"
                strLike = Replace(strLike, "[", "[[]")
                strLike = Replace(strLike, "%", "[%]")
                strLike = Replace(strLike, "_", "[_]")
                strLike = Replace(strLike, "^", "[^]")
            Case "MSSQL"
                strLike = Replace(strLike, "[", "[[]")
                strLike = Replace(strLike, "%", "[%]")
                strLike = Replace(strLike, "_", "[_]")
                strLike = Replace(strLike, "^", "[^]")
            Case "MYSQL"
                ' On MySQL one backslash becomes four. String-literal parsing halves them once and
                ' LIKE's own escape halves them again, leaving a literal backslash. % becomes \%,
                ' which the literal keeps as it is, so LIKE sees an escaped %. An underscore is
                ' left unchanged and still matches any one character.
                strLike = Replace(strLike, "\", "\\\\")
                strLike = Replace(strLike, "%", "\%")
        End Select
        Return strLike
    End Function

    ''' <summary>
    ''' Loads the saved server, user and decoded password into both the msSql and mySql globals,
    ''' which hold the same values afterwards. Returns True only when all three are non-empty.
    ''' </summary>
    Public Function GetSQLServerInfo() As Boolean

        ' Get database information from registry:
        msSqlServer = GetRegValue("SQLServerName")
        msSqlUser = GetRegValue("SQLServerUserName")
        msSqlPassword = GetRegValue("SQLServerPassword")
        msSqlPassword = Decode(msSqlPassword, 199, False)

        mySqlServer = msSqlServer
        mySqlUser = msSqlUser
        mySqlPassword = msSqlPassword

        Return msSqlServer.Length > 0 And msSqlUser.Length > 0 And msSqlPassword.Length > 0

    End Function

    ''' <summary>
    ''' Runs one statement on a new connection inside a ReadCommitted transaction that is committed
    ''' straight away, and returns True on success. The connection opens before the Try, so an
    ''' unreachable server throws to the caller instead of giving False. Execution errors show the
    ''' exception and the SQL unless bSilent is True. An unknown DbType returns False.
    ''' </summary>
    Public Function DoSql(sql As String, Optional bSilent As Boolean = False) As Boolean

        If DbType = "ACCESS" Then
            Dim Conn As OleDbConnection = New OleDbConnection(AccessConnString)
            Conn.Open()
            Try
                Dim objTrans As OleDbTransaction = Conn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
                Dim objCmd As OleDbCommand = New OleDbCommand(sql, Conn, objTrans)
                objCmd.ExecuteNonQuery()
                objTrans.Commit()
                ' Inserts are recognised by their first six characters, lowercased, so leading
                ' spaces or a comment before INSERT leave LastID unchanged.
                If Left(LCase(sql), 6) = "insert" Then
                    Dim cmd As OleDbCommand = New OleDbCommand("SELECT @@IDENTITY", Conn)
                    LastID = CLng(cmd.ExecuteScalar)
                    cmd.Dispose()
                End If
                objCmd = Nothing
                objTrans = Nothing
                Return True
            Catch ex As Exception
                If bSilent = False Then
                    MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                End If
                Return False
            Finally
                Conn.Close()
                Conn.Dispose()
            End Try
        End If

        If DbType = "MSSQL" Then
            Dim Conn As SqlConnection = New SqlConnection(MsSqlConnString)
            Conn.Open()
            Try
                Dim objTrans As SqlTransaction = Conn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
                Dim objCmd As SqlCommand = New SqlCommand(sql, Conn, objTrans)
                objCmd.ExecuteNonQuery()
                objTrans.Commit()
                If Left(LCase(sql), 6) = "insert" Then
                    Dim cmd As SqlCommand = New SqlCommand("SELECT @@IDENTITY", Conn)
                    LastID = CLng(cmd.ExecuteScalar)
                    cmd.Dispose()
                End If
                objCmd = Nothing
                objTrans = Nothing
                Return True
            Catch ex As Exception
                If bSilent = False Then
                    MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                End If
                Return False
            Finally
                Conn.Close()
                Conn.Dispose()
            End Try
        End If

        If DbType = "MYSQL" Then
            Dim Conn As MySqlConnection = New MySqlConnection(MySqlConnString)
            Conn.Open()
            Try
                Dim objTrans As MySqlTransaction = Conn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
                Dim objCmd As MySqlCommand = New MySqlCommand(sql, Conn, objTrans)
                objCmd.ExecuteNonQuery()
                objTrans.Commit()
                If Left(LCase(sql), 6) = "insert" Then
                    ' On MySQL, @@IDENTITY gives the same value as LAST_INSERT_ID() for this
                    ' connection.
                    Dim cmd As MySqlCommand = New MySqlCommand("SELECT @@IDENTITY", Conn)
                    LastID = CLng(cmd.ExecuteScalar)
                    cmd.Dispose()
                End If
                objCmd = Nothing
                objTrans = Nothing
                Return True
            Catch ex As Exception
                ' Lets CreateField rerun on MySQL: adding a column that already exists counts as
                ' success with no message, even when bSilent is False.
                If InStr(ex.Message.ToLower, "duplicate column name") > 0 Then Return True
                If bSilent = False Then
                    MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                End If
                Return False
            Finally
                Conn.Close()
                Conn.Dispose()
            End Try
        End If

    End Function

    ''' <summary>
    ''' Runs a statement whose values are passed as parameters @p0, @p1 ... (as frmArchiveView binds
    ''' its search values), numbered in the order they stand in the statement because Jet binds by
    ''' position. A select returns its rows; any other statement returns Nothing and an insert sets
    ''' LastID as DoSql does. Errors are shown and give Nothing.
    ''' </summary>
    Public Function DoParamSql(sql As String, ParamArray values() As Object) As DataTable
        Dim ds As DataSet = New DataSet
        ' The statement kind comes from its first six characters. A select that starts with a
        ' space or a bracket is therefore executed as a non-query and returns Nothing.
        Dim bSelect As Boolean = (LCase(Left(sql, 6)) = "select")
        Dim bInsert As Boolean = (LCase(Left(sql, 6)) = "insert")
        Try
            If DbType = "ACCESS" Then
                Using conN As OleDbConnection = New OleDbConnection(AccessConnString)
                    conN.Open()
                    Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, conN)
                    For i As Integer = 0 To values.Length - 1
                        ' Nothing in values is sent as DBNull, so a null argument becomes SQL
                        ' NULL.
                        da.SelectCommand.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
                    Next
                    ' A non-select statement runs through the adapter's command with
                    ' ExecuteNonQuery. The DataSet stays empty, so the final lookup of tbl returns
                    ' Nothing.
                    If bSelect Then da.Fill(ds, "tbl") Else da.SelectCommand.ExecuteNonQuery()
                    ' Read on the same open connection inside the Using block, so @@IDENTITY
                    ' belongs to this insert.
                    If bInsert Then LastID = CLng(New OleDbCommand("SELECT @@IDENTITY", conN).ExecuteScalar)
                End Using
            ElseIf DbType = "MSSQL" Then
                Using conN As SqlConnection = New SqlConnection(MsSqlConnString)
                    conN.Open()
                    Dim da As SqlDataAdapter = New SqlDataAdapter(sql, conN)
                    For i As Integer = 0 To values.Length - 1
                        da.SelectCommand.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
                    Next
                    If bSelect Then da.Fill(ds, "tbl") Else da.SelectCommand.ExecuteNonQuery()
                    If bInsert Then LastID = CLng(New SqlCommand("SELECT @@IDENTITY", conN).ExecuteScalar)
                End Using
            ElseIf DbType = "MYSQL" Then
                Using conN As MySqlConnection = New MySqlConnection(MySqlConnString)
                    conN.Open()
                    Dim da As MySqlDataAdapter = New MySqlDataAdapter(sql, conN)
                    For i As Integer = 0 To values.Length - 1
                        da.SelectCommand.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
                    Next
                    If bSelect Then da.Fill(ds, "tbl") Else da.SelectCommand.ExecuteNonQuery()
                    If bInsert Then LastID = CLng(New MySqlCommand("SELECT @@IDENTITY", conN).ExecuteScalar)
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
            Return Nothing
        End Try
        Return ds.Tables("tbl")
    End Function

    ''' <summary>
    ''' Runs a statement without a transaction and without a result. Errors are always shown with
    ''' the SQL, including MySQL's duplicate column error, which DoSql would pass as success. An
    ''' insert sets LastID. The connection opens before the Try, so a failed open throws to the
    ''' caller. After an error the connection is closed twice, which raises no error.
    ''' </summary>
    Public Sub DoSqlNoT(sql As String)

        If DbType = "ACCESS" Then
            Dim Conn As OleDbConnection = New OleDbConnection(AccessConnString)
            Conn.Open()
            Try
                Dim objCmd As OleDbCommand = New OleDbCommand(sql, Conn)
                objCmd.ExecuteNonQuery()
                If Left(LCase(sql), 6) = "insert" Then
                    Dim cmd As OleDbCommand = New OleDbCommand("SELECT @@IDENTITY", Conn)
                    LastID = CLng(cmd.ExecuteScalar)
                    cmd.Dispose()
                End If
                objCmd = Nothing
            Catch ex As Exception
                Conn.Close()
                MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
            End Try
            Conn.Close()
            Conn.Dispose()
        End If

        If DbType = "MSSQL" Then
            Dim Conn As SqlConnection = New SqlConnection(MsSqlConnString)
            Conn.Open()
            Try
                Dim objCmd As SqlCommand = New SqlCommand(sql, Conn)
                objCmd.ExecuteNonQuery()
                If Left(LCase(sql), 6) = "insert" Then
                    Dim cmd As SqlCommand = New SqlCommand("SELECT @@IDENTITY", Conn)
                    LastID = CLng(cmd.ExecuteScalar)
                    cmd.Dispose()
                End If
                objCmd = Nothing
            Catch ex As Exception
                Conn.Close()
                MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
            End Try
            Conn.Close()
            Conn.Dispose()
        End If

        If DbType = "MYSQL" Then
            Dim Conn As MySqlConnection = New MySqlConnection(MySqlConnString)
            Conn.Open()
            Try
                Dim objCmd As MySqlCommand = New MySqlCommand(sql, Conn)
                objCmd.ExecuteNonQuery()
                If Left(LCase(sql), 6) = "insert" Then
                    Dim cmd As MySqlCommand = New MySqlCommand("SELECT @@IDENTITY", Conn)
                    LastID = CLng(cmd.ExecuteScalar)
                    cmd.Dispose()
                End If
                objCmd = Nothing
            Catch ex As Exception
                Conn.Close()
                MsgBox("ERROR in MySqlDoSql" & vbCrLf & ex.ToString & vbCrLf & vbCrLf & sql)
            End Try
            Conn.Close()
            Conn.Dispose()
        End If

    End Sub

    Public Sub DoBlindSql(sql As String)

        If DbType = "ACCESS" Then
            Dim Conn As OleDbConnection = New OleDbConnection(AccessConnString)
            Conn.Open()
            Try
                Dim objTrans As OleDbTransaction = Conn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
                Dim objCmd As OleDbCommand = New OleDbCommand(sql, Conn, objTrans)
                objCmd.ExecuteNonQuery()
                objTrans.Commit()
                objCmd = Nothing
                objTrans = Nothing
                Dim cmd As OleDbCommand = New OleDbCommand("SELECT @@IDENTITY", Conn)
                LastID = CLng(cmd.ExecuteScalar)
                cmd.Dispose()
            Catch ex As Exception
                Conn.Close()
            End Try
            Conn.Close()
            Conn.Dispose()
        End If

        If DbType = "MSSQL" Then
            Dim Conn As SqlConnection = New SqlConnection(MsSqlConnString)
            Conn.Open()
            Try
                Dim objTrans As SqlTransaction = Conn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
                Dim objCmd As SqlCommand = New SqlCommand(sql, Conn, objTrans)
                objCmd.ExecuteNonQuery()
                objTrans.Commit()
                objCmd = Nothing
                objTrans = Nothing
                Dim cmd As SqlCommand = New SqlCommand("SELECT @@IDENTITY", Conn)
                LastID = CLng(cmd.ExecuteScalar)
                cmd.Dispose()
            Catch ex As Exception
                Conn.Close()
            End Try
            Conn.Close()
            Conn.Dispose()
        End If

        If DbType = "MYSQL" Then
            Dim Conn As MySqlConnection = New MySqlConnection(MySqlConnString)
            Conn.Open()
            Try
                Dim objTrans As MySqlTransaction = Conn.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
                Dim objCmd As MySqlCommand = New MySqlCommand(sql, Conn, objTrans)
                objCmd.ExecuteNonQuery()
                objTrans.Commit()
                objCmd = Nothing
                objTrans = Nothing
                Dim cmd As MySqlCommand = New MySqlCommand("SELECT @@IDENTITY", Conn)
                LastID = CLng(cmd.ExecuteScalar)
                cmd.Dispose()
            Catch ex As Exception
                Conn.Close()
            End Try
            Conn.Close()
            Conn.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Returns the first column of the first row as a Double, or -1 after an error. The whole
    ''' statement, quoted literals included, is lowercased first. No rows gives 0. A NULL result,
    ''' such as a SUM over no rows, cannot convert to Double, so it also ends in -1, with a message
    ''' unless bSilent. Here the connection opens inside the Try, so a failed open gives -1 too.
    ''' </summary>
    Public Function GetAgregate(sql As String, Optional bSilent As Boolean = False) As Double
        Dim dblReturn As Double
        sql = LCase(sql)
        If DbType = "ACCESS" Then
            Dim conN As OleDbConnection = New OleDbConnection(AccessConnString)
            Try
                conN.Open()
                Dim cmd As OleDbCommand = New OleDbCommand
                cmd.Connection = conN
                cmd.CommandText = sql
                dblReturn = cmd.ExecuteScalar
                cmd = Nothing
                GetAgregate = dblReturn
            Catch ex As Exception
                If bSilent = False Then
                    MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                End If
                GetAgregate = -1
            Finally
                conN.Close()
            End Try
        End If
        If DbType = "MSSQL" Then
            Dim conN As SqlConnection = New SqlConnection(MsSqlConnString)
            Try
                conN.Open()
                Dim cmd As SqlCommand = New SqlCommand(sql, conN)
                dblReturn = cmd.ExecuteScalar
                cmd = Nothing
                GetAgregate = dblReturn
            Catch ex As Exception
                If bSilent = False Then
                    MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                End If
                GetAgregate = -1
            Finally
                conN.Close()
            End Try
        End If
        If DbType = "MYSQL" Then
            Dim conN As MySqlConnection = New MySqlConnection(MySqlConnString)
            Try
                conN.Open()
                Dim cmd As MySqlCommand = New MySqlCommand(sql, conN)
                dblReturn = cmd.ExecuteScalar
                cmd = Nothing
                GetAgregate = dblReturn
            Catch ex As Exception
                If bSilent = False Then
                    MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                End If
                GetAgregate = -1
            Finally
                conN.Close()
            End Try
        End If
    End Function

    ''' <summary>
    ''' exp selects the conversion: "str", "bln", "int", "dbl", "lng" or "dte". The result always
    ''' comes back as a String, for example "True" or "42". No row gives "", and an unrecognised exp
    ''' or an unmatched bln value gives Nothing. An empty date gives the earliest date, as an empty
    ''' number gives 0. Errors are always shown here; bNoErrorMsg only reaches GetDataRow.
    ''' </summary>
    Public Function GetField(sql As String, fld As String, exp As String, Optional bNoErrorMsg As Boolean = False) As String
        ' Query and field name are both lowercased, string literals in the query included.
        sql = LCase(sql)
        fld = LCase(fld)
        If DbType = "ACCESS" Then
            Try
                Dim dRow As DataRow = GetDataRow(sql, bNoErrorMsg)
                If IsNothing(dRow) Then
                    ' No row gives "" whatever exp is, so a caller that converts the text with
                    ' CInt or CDate must handle "" as well as a value.
                    Return ""
                End If
                If exp = "str" Then
                    If IsDBNull(dRow(fld)) Then Return ""
                    Return dRow(fld)
                End If
                If exp = "bln" Then
                    If IsDBNull(dRow(fld)) Then Return False
                    ' The tests run in order and the first match returns. A value that matches
                    ' none of them falls out of this If and, like an unknown exp, ends with
                    ' Nothing.
                    If dRow(fld) = True Then Return True
                    If dRow(fld) = False Then Return False
                    If dRow(fld) = 1 Then Return True
                    If dRow(fld) = 0 Then Return False
                    If dRow(fld) = "1" Then Return True
                    If dRow(fld) = "0" Then Return False
                End If
                If exp = "int" Then
                    If IsDBNull(dRow(fld)) Then Return 0
                    Return CInt(dRow(fld))
                End If
                If exp = "dbl" Then
                    If IsDBNull(dRow(fld)) Then Return 0
                    Return CDbl(dRow(fld))
                End If
                If exp = "lng" Then
                    If IsDBNull(dRow(fld)) Then Return 0
                    Return CLng(dRow(fld))
                End If
                If exp = "dte" Then
                    If IsDBNull(dRow(fld)) Then Return Date.MinValue
                    ' The date comes back converted to text in the current culture, so callers
                    ' convert it back with CDate before comparing it.
                    Return dRow(fld)
                End If
            Catch ex As Exception
                MsgBox("ERROR IN GET FIELD" & vbCrLf & ex.ToString & vbCrLf & vbCrLf & sql)
                GetField = Nothing
                Exit Function
            End Try
            GetField = Nothing
        End If
        ' The MSSQL and MYSQL branches repeat the ACCESS logic; only GetDataRow's choice of
        ' connection differs.
        If DbType = "MSSQL" Then
            Try
                Dim dRow As DataRow = GetDataRow(sql, bNoErrorMsg)
                If IsNothing(dRow) Then
                    Return ""
                End If
                If exp = "str" Then
                    If IsDBNull(dRow(fld)) Then Return ""
                    Return dRow(fld)
                End If
                If exp = "bln" Then
                    If IsDBNull(dRow(fld)) Then Return False
                    If dRow(fld) = True Then Return True
                    If dRow(fld) = False Then Return False
                    If dRow(fld) = 1 Then Return True
                    If dRow(fld) = 0 Then Return False
                    If dRow(fld) = "1" Then Return True
                    If dRow(fld) = "0" Then Return False
                End If
                If exp = "int" Then
                    If IsDBNull(dRow(fld)) Then Return 0
                    Return CInt(dRow(fld))
                End If
                If exp = "dbl" Then
                    If IsDBNull(dRow(fld)) Then Return 0
                    Return CDbl(dRow(fld))
                End If
                If exp = "lng" Then
                    If IsDBNull(dRow(fld)) Then Return 0
                    Return CLng(dRow(fld))
                End If
                If exp = "dte" Then
                    If IsDBNull(dRow(fld)) Then Return Date.MinValue
                    Return dRow(fld)
                End If
            Catch ex As Exception
                MsgBox("ERROR IN GET FIELD" & vbCrLf & ex.ToString & vbCrLf & vbCrLf & sql)
                GetField = Nothing
                Exit Function
            End Try
            GetField = Nothing
        End If
        If DbType = "MYSQL" Then
            Try
                Dim dRow As DataRow = GetDataRow(sql, bNoErrorMsg)
                If IsNothing(dRow) Then
                    Return ""
                End If
                If exp = "str" Then
                    If IsNothing(dRow) Then Return ""
                    If IsDBNull(dRow(fld)) Then Return ""
                    Return dRow(fld)
                End If
                If exp = "bln" Then
                    If IsDBNull(dRow(fld)) Then Return False
                    If dRow(fld) = True Then Return True
                    If dRow(fld) = False Then Return False
                    If dRow(fld) = 1 Then Return True
                    If dRow(fld) = 0 Then Return False
                    If dRow(fld) = "1" Then Return True
                    If dRow(fld) = "0" Then Return False
                End If
                If exp = "int" Then
                    If IsDBNull(dRow(fld)) Then Return 0
                    Return CInt(dRow(fld))
                End If
                If exp = "dbl" Then
                    If IsDBNull(dRow(fld)) Then Return 0
                    Return CDbl(dRow(fld))
                End If
                If exp = "lng" Then
                    If IsDBNull(dRow(fld)) Then Return 0
                    Return CLng(dRow(fld))
                End If
                If exp = "dte" Then
                    If IsDBNull(dRow(fld)) Then Return Date.MinValue
                    Return dRow(fld)
                End If
            Catch ex As Exception
                MsgBox("ERROR IN GET FIELD" & vbCrLf & ex.ToString & vbCrLf & vbCrLf & sql)
                GetField = Nothing
                Exit Function
            End Try
            GetField = Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the first row of the lowercased query. No rows, an error and an unknown DbType all
    ''' give Nothing, so callers cannot tell an empty result from a failure. The row stays readable
    ''' after the connection closes because it belongs to a filled, disconnected DataTable. The
    ''' connection opens before the Try, so a failed open throws to the caller even when bNoErrorMsg
    ''' is True.
    ''' </summary>
    Public Function GetDataRow(sql As String, Optional bNoErrorMsg As Boolean = False) As DataRow
        sql = LCase(sql)
        If DbType = "ACCESS" Then
            Dim cnn As OleDbConnection = New OleDbConnection(AccessConnString)
            cnn.Open()
            Try
                Dim cmd As OleDbCommand = New OleDbCommand(sql, cnn)
                Dim ds As DataSet = New DataSet
                Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, cnn)
                ' The adapter loads every matching row into the DataSet even though only the first
                ' is returned.
                da.Fill(ds, "tbl")
                Dim dt As DataTable = New DataTable
                dt = ds.Tables("tbl")
                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow = dt.Rows(0)
                    da = Nothing
                    dt = Nothing
                    cmd = Nothing
                    cnn.Close()
                    Return dr
                Else
                    da = Nothing
                    dt = Nothing
                    cmd = Nothing
                    cnn.Close()
                    Return Nothing
                End If
            Catch ex As Exception
                If bNoErrorMsg = False Then
                    MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                End If
                cnn.Close()
                Return Nothing
            End Try
        End If
        If DbType = "MSSQL" Then
            Dim cnn As SqlConnection = New SqlConnection(MsSqlConnString)
            cnn.Open()
            Try
                Dim cmd As SqlCommand = New SqlCommand(sql, cnn)
                Dim ds As DataSet = New DataSet
                Dim da As SqlDataAdapter = New SqlDataAdapter(sql, cnn)
                da.Fill(ds, "tbl")
                Dim dt As DataTable = New DataTable
                dt = ds.Tables("tbl")
                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow = dt.Rows(0)
                    da = Nothing
                    dt = Nothing
                    cmd = Nothing
                    cnn.Close()
                    Return dr
                Else
                    da = Nothing
                    dt = Nothing
                    cmd = Nothing
                    cnn.Close()
                    Return Nothing
                End If
            Catch ex As Exception
                If bNoErrorMsg = False Then
                    MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                End If
                cnn.Close()
                Return Nothing
            End Try
        End If
        If DbType = "MYSQL" Then
            Dim cnn As MySqlConnection = New MySqlConnection(MySqlConnString)
            cnn.Open()
            Try
                Dim cmd As MySqlCommand = New MySqlCommand(sql, cnn)
                Dim ds As DataSet = New DataSet
                Dim da As MySqlDataAdapter = New MySqlDataAdapter(sql, cnn)
                da.Fill(ds, "tbl")
                Dim dt As DataTable = New DataTable
                dt = ds.Tables("tbl")
                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow = dt.Rows(0)
                    da = Nothing
                    dt = Nothing
                    cmd = Nothing
                    cnn.Close()
                    Return dr
                Else
                    da = Nothing
                    dt = Nothing
                    cmd = Nothing
                    cnn.Close()
                    Return Nothing
                End If
            Catch ex As Exception
                If bNoErrorMsg = False Then
                    MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                End If
                cnn.Close()
                Return Nothing
            End Try
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns all rows of the lowercased query in a new table named tbl. An error shows the
    ''' exception and the SQL and gives Nothing, as does an unknown DbType. As in GetDataRow, the
    ''' connection opens outside the Try.
    ''' </summary>
    Public Function GetDataTable(sql As String) As DataTable

        sql = LCase(sql)
        If DbType = "ACCESS" Then
            Dim conN As OleDbConnection = New OleDbConnection(AccessConnString)
            conN.Open()
            Try
                Dim cmd As OleDbCommand = New OleDbCommand(sql, conN)
                Dim ds As DataSet = New DataSet
                Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, conN)
                da.Fill(ds, "tbl")
                da = Nothing
                cmd = Nothing
                conN.Close()
                GetDataTable = ds.Tables("tbl")
            Catch ex As Exception
                MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                conN.Close()
                GetDataTable = Nothing
            End Try
        End If

        If DbType = "MSSQL" Then
            Dim conN As SqlConnection = New SqlConnection(MsSqlConnString)
            conN.Open()
            Try
                Dim cmd As SqlCommand = New SqlCommand(sql, conN)
                Dim ds As DataSet = New DataSet
                Dim da As SqlDataAdapter = New SqlDataAdapter(sql, conN)
                da.Fill(ds, "tbl")
                da = Nothing
                cmd = Nothing
                conN.Close()
                GetDataTable = ds.Tables("tbl")
            Catch ex As Exception
                MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                conN.Close()
                GetDataTable = Nothing
            End Try
        End If

        If DbType = "MYSQL" Then
            Dim conN As MySqlConnection = New MySqlConnection(MySqlConnString)
            conN.Open()
            Try
                Dim cmd As MySqlCommand = New MySqlCommand(sql, conN)
                Dim ds As DataSet = New DataSet
                Dim da As MySqlDataAdapter = New MySqlDataAdapter(sql, conN)
                da.Fill(ds, "tbl")
                da = Nothing
                cmd = Nothing
                conN.Close()
                GetDataTable = ds.Tables("tbl")
            Catch ex As Exception
                MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                conN.Close()
                GetDataTable = Nothing
            End Try
        End If

    End Function

    ''' <summary>
    ''' Same as GetDataTable, except that an error shows only a general message, without the
    ''' exception text or the SQL.
    ''' </summary>
    Public Function SimpleGetDataTable(sql As String) As DataTable

        sql = LCase(sql)
        If DbType = "ACCESS" Then
            Dim conN As OleDbConnection = New OleDbConnection(AccessConnString)
            conN.Open()
            Try
                Dim cmd As OleDbCommand = New OleDbCommand(sql, conN)
                Dim ds As DataSet = New DataSet
                Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, conN)
                da.Fill(ds, "tbl")
                da = Nothing
                cmd = Nothing
                conN.Close()
                SimpleGetDataTable = ds.Tables("tbl")
            Catch ex As Exception
                MsgBox("There is an error in your SQL statement.", vbOKOnly, "Cannot sun SQL command.")
                conN.Close()
                SimpleGetDataTable = Nothing
            End Try
        End If

        If DbType = "MSSQL" Then
            Dim conN As SqlConnection = New SqlConnection(MsSqlConnString)
            conN.Open()
            Try
                Dim cmd As SqlCommand = New SqlCommand(sql, conN)
                Dim ds As DataSet = New DataSet
                Dim da As SqlDataAdapter = New SqlDataAdapter(sql, conN)
                da.Fill(ds, "tbl")
                da = Nothing
                cmd = Nothing
                conN.Close()
                SimpleGetDataTable = ds.Tables("tbl")
            Catch ex As Exception
                MsgBox("There is an error in your SQL statement.", vbOKOnly, "Cannot sun SQL command.")
                conN.Close()
                SimpleGetDataTable = Nothing
            End Try
        End If

        If DbType = "MYSQL" Then
            Dim conN As MySqlConnection = New MySqlConnection(MySqlConnString)
            conN.Open()
            Try
                Dim cmd As MySqlCommand = New MySqlCommand(sql, conN)
                Dim ds As DataSet = New DataSet
                Dim da As MySqlDataAdapter = New MySqlDataAdapter(sql, conN)
                da.Fill(ds, "tbl")
                da = Nothing
                cmd = Nothing
                conN.Close()
                SimpleGetDataTable = ds.Tables("tbl")
            Catch ex As Exception
                MsgBox("There is an error in your SQL statement.", vbOKOnly, "Cannot sun SQL command.")
                conN.Close()
                SimpleGetDataTable = Nothing
            End Try
        End If

    End Function

    ''' <summary>
    ''' Counts the rows a query returns by reading each one on the client. For example, "select id
    ''' from samples" over 3 matching rows returns 3, after all three rows have crossed to the
    ''' client. An error shows the message and gives 0, the same as no rows. The reader is never
    ''' closed itself; closing the connection ends it.
    ''' </summary>
    Public Function AreThereRecords(sql As String) As Long
        sql = LCase(sql)
        If DbType = "ACCESS" Then
            Dim cnn As OleDbConnection = New OleDbConnection(AccessConnString)
            cnn.Open()
            Try
                Dim cmd As OleDbCommand = New OleDbCommand(sql, cnn)
                Dim rdr As OleDbDataReader = cmd.ExecuteReader
                Dim lngCount As Long = 0
                While rdr.Read()
                    lngCount = lngCount + 1
                End While
                cmd = Nothing
                cnn.Close()
                AreThereRecords = lngCount
            Catch ex As Exception
                cnn.Close()
                MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                cnn.Close()
                AreThereRecords = 0
            End Try
        End If
        If DbType = "MSSQL" Then
            Dim cnn As SqlConnection = New SqlConnection(MsSqlConnString)
            cnn.Open()
            Try
                Dim cmd As SqlCommand = New SqlCommand(sql, cnn)
                Dim rdr As SqlDataReader = cmd.ExecuteReader
                Dim lngCount As Long = 0
                While rdr.Read()
                    lngCount = lngCount + 1
                End While
                cmd = Nothing
                cnn.Close()
                AreThereRecords = lngCount
            Catch ex As Exception
                cnn.Close()
                MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                cnn.Close()
                AreThereRecords = 0
            End Try
        End If
        If DbType = "MYSQL" Then
            Dim cnn As MySqlConnection = New MySqlConnection(MySqlConnString)
            cnn.Open()
            Try
                Dim cmd As MySqlCommand = New MySqlCommand(sql, cnn)
                Dim rdr As MySqlDataReader = cmd.ExecuteReader
                Dim lngCount As Long = 0
                While rdr.Read()
                    lngCount = lngCount + 1
                End While
                cmd = Nothing
                cnn.Close()
                AreThereRecords = lngCount
            Catch ex As Exception
                cnn.Close()
                MsgBox(ex.ToString & vbCrLf & vbCrLf & sql)
                cnn.Close()
                AreThereRecords = 0
            End Try
        End If
    End Function

    ''' <summary>
    ''' Reads a column that may be NULL: DBNull gives valueIfNull and anything else goes through
    ''' CStr. A missing column name throws inside the Try, shows a message and gives "", not
    ''' valueIfNull.
    ''' </summary>
    Public Function GetDBStringValue(ByVal dr As DataRow, ByVal columnName As String, ByVal valueIfNull As String) As String
        Try
            If Not IsDBNull(dr(columnName)) Then
                GetDBStringValue = CStr(dr(columnName))
            Else
                GetDBStringValue = valueIfNull
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "System Error - GetDBStringValue()")
            GetDBStringValue = ""
        End Try
    End Function

    ''' <summary>
    ''' NULL and errors both give Date.MinValue. ConvertDBDate turns that same marker back into
    ''' valueIfMin when writing.
    ''' </summary>
    Public Function GetDBDateValue(ByVal dr As DataRow, ByVal columnName As String) As Date
        Try
            If Not IsDBNull(dr(columnName)) Then
                GetDBDateValue = CDate(dr(columnName))
            Else
                GetDBDateValue = Date.MinValue
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "System Error - GetDBDateValue()")
            GetDBDateValue = Date.MinValue
        End Try
    End Function

    ''' <summary>
    ''' DBNull gives valueIfNull. An error shows a message and gives 0.0, not valueIfNull.
    ''' </summary>
    Public Function GetDBDoubleValue(ByVal dr As DataRow, ByVal columnName As String, ByVal valueIfNull As Double) As Double
        Try
            If Not IsDBNull(dr(columnName)) Then
                GetDBDoubleValue = CDbl(dr(columnName))
            Else
                GetDBDoubleValue = valueIfNull
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "System Error - GetDBDoubleValue()")
            GetDBDoubleValue = 0.0
        End Try
    End Function

    ''' <summary>
    ''' CBool turns a bit or a number into a Boolean, with any non-zero number giving True. An error
    ''' shows a message and gives False, not valueIfNull.
    ''' </summary>
    Public Function GetDBBooleanValue(ByVal dr As DataRow, ByVal columnName As String, ByVal valueIfNull As Boolean) As Boolean
        Try
            If Not IsDBNull(dr(columnName)) Then
                GetDBBooleanValue = CBool(dr(columnName))
            Else
                GetDBBooleanValue = valueIfNull
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "System Error - GetDBBooleanValue()")
            GetDBBooleanValue = False
        End Try
    End Function

    ''' <summary>
    ''' Prepares text for a SQL statement built by concatenation. Nothing or "" returns valueIfZLS
    ''' unchanged, whatever object the caller passed. Anything else is escaped as SqlTxt does,
    ''' without adding quotes; for example O'Neil becomes O''Neil.
    ''' </summary>
    Public Function ConvertDBString(ByVal strToConvert As String, ByVal valueIfZLS As Object) As Object
        If IsNothing(strToConvert) OrElse strToConvert.Length = 0 Then
            Return valueIfZLS
        Else
            Dim strReturn As String = strToConvert
            strReturn = Replace(strReturn, "'", "''")
            If DbType = "MYSQL" Then
                strReturn = Replace(strReturn, "\", "\\")
            End If
            Return strReturn
        End If
    End Function

    ''' <summary>
    ''' Only exactly 0.0 is replaced by valueIfZero; any other value, however small, is returned as
    ''' the Double.
    ''' </summary>
    Public Function ConvertDBZero(ByVal dblToConvert As Double, ByVal valueIfZero As Object) As Object
        If dblToConvert = 0.0 Then
            Return valueIfZero
        Else
            Return dblToConvert
        End If
    End Function

    ''' <summary>
    ''' Date.MinValue, the no-date marker from GetDBDateValue, returns valueIfMin unchanged. Any
    ''' other date is formatted with strFormat, for example yyyy-MM-dd; with an empty strFormat the
    ''' text stays "", so quoting gives ## or ''. bAddSQLQuotes wraps the text in # for ACCESS, as
    ''' Jet date literals need, and in single quotes for the servers.
    ''' </summary>
    Public Function ConvertDBDate(ByVal dteToConvert As Date, ByVal valueIfMin As String, Optional ByVal strFormat As String = "", Optional ByVal bAddSQLQuotes As Boolean = False) As String
        Dim strDate As String = ""
        If dteToConvert.Equals(Date.MinValue) Then
            Return valueIfMin
        Else
            If strFormat.Length > 0 Then
                strDate = dteToConvert.ToString(strFormat)
            End If
            If bAddSQLQuotes = True Then
                If DbType = "ACCESS" Then
                    strDate = "#" & strDate & "#"
                Else
                    strDate = "'" & strDate & "'"
                End If
            End If
            Return strDate
        End If
    End Function

    ''' <summary>
    ''' Maps True to 1 and False to 0, the numbers the bit columns take when written into SQL text,
    ''' as AddDefaultData writes them.
    ''' </summary>
    Public Function ConvertDBBool(ByVal bToConvert As Boolean) As Integer
        If bToConvert = True Then
            Return 1
        Else
            Return 0
        End If
    End Function

#End Region ' Database Routines

End Module
