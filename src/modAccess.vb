' Brings an existing Access database's schema up to the current layout through ADOX. DoUpdates
' opens a catalog on the file with GetCatalog and keeps it in the module field tCat. It then tests
' that the schema can be changed, copies the file to a timestamped backup, and runs DoUpdates230
' and then DoUpdates300. Both update steps work through CreateTable and CreateField, which read
' tCat, so the catalog must be open before they run; DoUpdates closes and clears it when it
' finishes. Tables and columns that already exist are passed over, so the steps can be repeated on
' a file that already has part of the layout.
Option Explicit On

Imports Microsoft.VisualBasic

Module modAccess
    
    ''' <summary>
    ''' Catalog shared by every helper below. It is set through GetCatalog and cleared in DoUpdates'
    ''' Finally, so CheckPermission, CreateTable and CreateField can only work during a DoUpdates
    ''' call.
    ''' </summary>
    Private tCat As ADOX.Catalog
    ''' <summary>
    ''' Holds the catalog's table names, each followed by a comma, so tables A and B give "A,B,".
    ''' GetCatalog only appends, so a second call adds the names again after the first list.
    ''' </summary>
    Private TableList As String

#Region "New Access Database update"

    ''' <summary>
    ''' Adds ProjectID columns to three existing tables and creates the DefaultColumns and MassUnits
    ''' tables. Unlike DoUpdates230, it stops with False if either new table can't be created, so no
    ''' columns are then added to a missing table. CreateField results are not checked.
    ''' </summary>
    Private Function DoUpdates300() As Boolean
        'Purpose    :   Performs database updates on existing Access database
        'Inputs     :   none
        'Outputs    :   none
        'Date       :   26/1/06
        'Notes      :   
        'Revisions  :   v2.0.0 - added DefaultColumns table
        'Date       :   18/4/06

        Dim bResult As Boolean

        Try

            UpdateProgress("Updating DefaultColumns table...", 500)

            'add new fields to existing tables
            CreateField("ProjectID", "UserFields", 3, 1, True)
            ' DropDown and the other tables given ProjectID here are created by DoUpdates230. A
            ' missing table makes CreateField throw, which the Catch below turns into a message
            ' and False.
            CreateField("ProjectID", "DropDown", 3, 1, True)
            CreateField("ProjectID", "Columns", 3, 1, True)

            'create new tables
            'DefaultColumns
            bResult = CreateTable("DefaultColumns")
            If bResult Then
                CreateField("ColCaption", "DefaultColumns", 202, 50, False)
                CreateField("ColName", "DefaultColumns", 202, 50, False)
                CreateField("ColOrder", "DefaultColumns", 3, 1, False)
                CreateField("ColShow", "DefaultColumns", 11, 1, False)
            Else
                Return False
            End If

            UpdateProgress("Updating MassUnits table...", 500)

            'MassUnits
            bResult = CreateTable("MassUnits")
            If bResult Then
                CreateField("Unit", "MassUnits", 202, 5, False)
            Else
                Return False
            End If

            UpdateProgress("Updating Samples table...", 500)
            'update reference tables with new sample type
            CreateField("MySamples", "Samples", 202, 50, True)

            UpdateProgress("Updating Labels table...", 500)
            CreateField("LabelType", "Labels", 202, 20, True)

            UpdateProgress("Updating SubLocations table...", 500)
            'fix subloc id field
            CreateField("ColumnID", "SubLocations", 202, 2, True)

            UpdateProgress("Updating UploadData table...", 500)
            'UploadData - sublocation
            CreateField("SubLocation", "UploadData", 202, 10, True)

            ' Reached only when both CreateTable calls succeeded. A failing CreateField shows its
            ' own message but does not stop the run.
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "System Error - modAccess.DoUpdates300()")
            Return False
        Finally

        End Try

        '*************************************************
    End Function

    ''' <summary>
    ''' Creates the tables of the earlier layout together with their columns. CreateTable results
    ''' are ignored here: an existing table counts as success, and each column is checked before it
    ''' is added. Repeating this step on a database that already has some of these tables therefore
    ''' only fills in what is absent.
    ''' </summary>
    Private Function DoUpdates230() As Boolean
        'Purpose    :   Performs database updates on existing Access database
        'Inputs     :   none
        'Outputs    :   none
        'Date       :   1/2/05
        'Notes      :   

        Try

            UpdateProgress("Updating DropDown table...", 500)
            CreateTable("DropDown")
            CreateField("DDIndex", "DropDown", 3, 1, True)
            CreateField("DDText", "DropDown", 202, 50, True)

            UpdateProgress("Updating Settings table...", 500)
            CreateTable("Settings")
            CreateField("DropDownEdit", "Settings", 11, 1, True)
            CreateField("Version", "Settings", 202, 50, True)

            UpdateProgress("Updating BatchLinks table...", 500)
            CreateTable("BatchLinks")
            CreateField("BatchNumber", "BatchLinks", 202, 50, True)
            CreateField("Link", "BatchLinks", 203, 1000, True)

            UpdateProgress("Updating Reasons table...", 500)
            CreateTable("Reasons")
            CreateField("Reason", "Reasons", 202, 50, True)
            CreateField("Type", "Reasons", 202, 10, True)

            UpdateProgress("Updating SampleLinks table...", 500)
            CreateTable("SampleLinks")
            CreateField("SampleNumber", "SampleLinks", 202, 50, True)
            CreateField("Link", "SampleLinks", 203, 1000, True)

            UpdateProgress("Updating UserFields table...", 500)
            CreateTable("UserFields")
            CreateField("Mandatory", "UserFields", 11, 1, False)

            UpdateProgress("Updating Alerts table...", 500)
            CreateTable("Alerts")
            CreateField("AlertName", "Alerts", 202, 50, True)
            CreateField("AlertType", "Alerts", 202, 50, True)
            CreateField("Project", "Alerts", 202, 50, True)
            CreateField("BatchNumber", "Alerts", 202, 50, True)
            CreateField("SampleNumber", "Alerts", 202, 50, True)
            CreateField("UserField", "Alerts", 202, 50, True)
            CreateField("UserFieldIndex", "Alerts", 203, 5, True)
            CreateField("AlertDate", "Alerts", 7, 20, True)
            CreateField("Days", "Alerts", 202, 5, True)
            CreateField("Months", "Alerts", 202, 5, True)
            CreateField("Years", "Alerts", 202, 5, True)

            UpdateProgress("Updating LabelElements table...", 500)
            CreateTable("LabelElements")
            CreateField("LabelName", "LabelElements", 202, 50, True)
            CreateField("ElementType", "LabelElements", 202, 50, True)
            CreateField("X", "LabelElements", 3, 1, True)
            CreateField("Y", "LabelElements", 3, 50, True)
            CreateField("Rotation", "LabelElements", 3, 1, True)
            CreateField("PointSize", "LabelElements", 3, 1, True)
            CreateField("Height", "LabelElements", 3, 1, True)
            CreateField("Tag", "LabelElements", 202, 50, True)
            CreateField("Font", "LabelElements", 202, 50, True)
            CreateField("FixedData", "LabelElements", 202, 50, True)
            CreateField("DataField", "LabelElements", 202, 50, True)

            UpdateProgress("Updating Searches table...", 500)
            CreateTable("Searches")
            CreateField("Search", "Searches", 203, 1, True)

            UpdateProgress("Updating Messages table...", 500)
            CreateTable("Messages")
            CreateField("UserName", "Messages", 202, 50, True)
            CreateField("Sender", "Messages", 202, 50, True)
            CreateField("Message", "Messages", 203, 1, True)
            CreateField("DateTime", "Messages", 7, 20, True)
            CreateField("MessageRead", "Messages", 3, 1, True)
            CreateField("Deleted", "Messages", 3, 1, True)


            UpdateProgress("Updating SubsReport table...", 500)
            CreateTable("SubsReport")
            CreateField("Location", "SubsReport", 203, 1, True)
            CreateField("TotalSamples", "SubsReport", 3, 1, True)
            CreateField("EmptySubs", "SubsReport", 3, 1, True)
            CreateField("PercentEmpty", "SubsReport", 3, 1, True)

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "System Error - DoUpdates230()")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the catalog opened and both update steps succeeded. A failed
    ''' permission test leaves through Exit Function, so the default False is returned before any
    ''' backup or change is made.
    ''' </summary>
    Public Function DoUpdates(ByVal strDBFilePath As String) As Boolean

        '*************************************************

        Try
            ' open the database file
            'Get the access database path
            tCat = GetCatalog(strDBFilePath)
            If Not CheckPermission() Then
                Exit Function
            End If
            Dim strDBPath As String = System.IO.Path.GetDirectoryName(strDBFilePath)
            ' The backup sits beside the database and carries the run's time in the form
            ' yyyyMMdd_HHmmss, so each run gets its own copy. File.Copy does not overwrite, so a
            ' second run within the same second throws here and DoUpdates returns False before any
            ' update.
            Dim strNewBackupName As String = strDBPath & "\dalritro.mdb_" _
                                             & Format(Now, "yyyyMMdd_HHmmss") & ".bak"
            System.IO.File.Copy(strDBFilePath, strNewBackupName)

            ' The order matters: DoUpdates300 adds columns to UserFields and DropDown, and those
            ' tables are created by DoUpdates230.
            If Not IsNothing(tCat) Then
                'Update all databases from versions <2.3.0
                If Not DoUpdates230() Then Return False

                'Update all databases from versions <3.0.0
                If Not DoUpdates300() Then Return False

                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString, vbCritical, "System Error = modAccess.DoUpdates()")
            Return False
        Finally
            ' Closing the connection through the catalog releases the database file. The field is
            ' then cleared so the next call starts without the old catalog.
            If Not IsNothing(tCat) Then
                tCat.ActiveConnection.Close()
            End If
            tCat = Nothing
        End Try

        '*************************************************
    End Function

    ''' <summary>
    ''' Opens an ADO connection through the Jet provider with the database password, wraps it in a
    ''' new ADOX catalog and records its table names. Besides returning the catalog, it also assigns
    ''' the module field directly. On any failure it shows the message and returns Nothing.
    ''' </summary>
    Private Function GetCatalog(ByVal strDBFilePath As String) As ADOX.Catalog
        'Purpose    :   Gets reference to the Access database via the ADOX.Catalog object
        'Inputs     :   Path to database file
        'Outputs    :   tCat - ADOX.Catalog object
        'Date       :   17/3/05
        'Notes      :   open ADO connection to database using Jet provider
        '           :   Create new ADOX catalog based on this connection
        'Revisions  :

        Dim cnn As ADODB.Connection
        Dim strConnection As String
        Dim tTable As ADOX.Table

        Try
            ' An empty path shows a message, and End then stops the whole application rather than
            ' returning to the caller.
            If strDBFilePath = "" Then
                MsgBox("The Database Update cannot find a reference to the database path " _
                        & "in the system registry.", vbOKOnly, "System Error - GetCatalog()")
                End
            End If
            ' open the database file
            strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                            "Persist Security Info=False;" & _
                            "Data Source=" & strDBFilePath & ";" & _
                            "Jet OLEDB:Database Password=<DB_PASSWORD>;"
            cnn = New ADODB.Connection
            cnn.ConnectionString = strConnection
            cnn.Open()

            ' create catalog based on ADO connection
            tCat = New ADOX.Catalog
            tCat.ActiveConnection = cnn

            ' Enumerating the Tables collection reads the schema over the connection just opened.
            For Each tTable In tCat.Tables
                TableList &= tTable.Name & ","
            Next

            Return tCat

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical, "System Error")
            tCat = Nothing
            Return tCat
        End Try

    End Function

    ''' <summary>
    ''' Tests write access to the schema by adding a one-character text column to the settings table
    ''' and deleting it again. The column is named with the current time as 14 digits
    ''' (yyyyMMddHHmmss), so it is unlikely to match an existing column. Returns True when both
    ''' steps work, and tCat must already be open.
    ''' </summary>
    Private Function CheckPermission() As Boolean
        Dim col As ADOX.Column
        Dim tTable As ADOX.Table
        Dim buffer As String

        tTable = tCat.Tables("settings")
        col = New ADOX.Column
        buffer = Format(Now, "yyyyMMddHHmmss")
        col.ParentCatalog = tCat
        col.Name = buffer
        col.Type = ADOX.DataTypeEnum.adVarWChar
        col.DefinedSize = 1

        Try
            tTable.Columns.Append(col, ADOX.DataTypeEnum.adVarWChar)
            tTable.Columns.Delete(buffer)
            Return True

        Catch COMExcep As System.Runtime.InteropServices.COMException
            ' Only this error code is reported as a folder permission problem with guidance. Any
            ' other COM error shows nothing, and the function ends with its default result, False.
            If COMExcep.ErrorCode = -2147217911 Then
                MsgBox("Dalritro does not have permission to modify its Access " _
                          & "database." & vbCrLf + vbCrLf _
                          & "Please either:" + vbCrLf + vbCrLf _
                          & "- move the Access database file to a folder that has Modify " _
                          & "permissions" + vbCrLf _
                          & "or" + vbCrLf _
                          & "- use Windows Explorer to grant Modify permissions on the " _
                          & "Access database folder", vbCritical, "Access Denied")
                Return False
            End If

        Catch ex As Exception
            ' Non-COM failures show the full exception text, including the stack, before returning
            ' False.
            MsgBox(ex.ToString)
            Return False
        Finally
            col = Nothing
            tTable = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds a table whose only column is an auto-incrementing integer ID that serves as its
    ''' primary key, then appends it to the catalog. Further columns come from CreateField. An error
    ''' whose text contains "already exists" counts as success, so callers may call this on every
    ''' run.
    ''' </summary>
    Private Function CreateTable(ByVal strTableName As String) As Boolean
        'Purpose    :   Creates the specified table in the Access database
        'Inputs     :   Name of table to be created
        'Outputs    :   True/False
        'Date       :   13/1/05
        'Notes      :   creates table object, then adds to Catalog
        'Revisions  :

        Dim tCatTable As ADOX.Table
        Dim tColumn As ADOX.Column

        tCatTable = New ADOX.Table
        tCatTable.Name = strTableName
        tCatTable.ParentCatalog = tCat

        'addd ID field to every table
        tCatTable.Columns.Append("ID", ADOX.DataTypeEnum.adInteger)
        tColumn = tCatTable.Columns("ID")
        ' AutoIncrement is set while the table is still detached, so the table is created with ID
        ' already numbering itself.
        tColumn.Properties("AutoIncrement").Value = True
        tColumn = Nothing

        'Add index key
        tCatTable.Keys.Append("PrimaryKey", ADOX.KeyTypeEnum.adKeyPrimary, "ID")

        Try
            tCat.Tables.Append(tCatTable)
            Return True

        Catch exTableExists As Exception
            ' InStr returns 0 when the phrase is absent, which sends every other error down the
            ' failure branch.
            If InStr(exTableExists.ToString, "already exists") = 0 Then
                'error is from something else
                'must be an error as the table does not exist
                MsgBox(exTableExists.ToString)
                Return False
            Else
                'Table already exists. Not an error.
                Return True
            End If

        Finally
            'added doevents to allow form to refresh
            System.Windows.Forms.Application.DoEvents()
            ' The DoEvents above runs after both success and failure, so the window is serviced
            ' after every table attempt.
            tCatTable = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Adds one column unless it already exists, returning True in both cases and False only when
    ''' the append fails. fldType is an ADOX.DataTypeEnum value and fldSize the defined size. The
    ''' Nullable and AutoIncrement properties come from the last two arguments, and the autonumber
    ''' flag defaults to False.
    ''' </summary>
    Private Function CreateField(ByVal strFieldName As String, ByVal strTableName As String, _
                                 ByVal fldType As ADOX.DataTypeEnum, ByVal fldSize As Integer, _
                                 ByVal fldAllowNull As Boolean, Optional ByVal bAutoNumber As Boolean = False) As Boolean
        'Purpose    :   Creates the column in the given table
        'Inputs     :   Named params
        'Outputs    :   True/False
        'Date       :   13/1/05
        'Notes      : 
        'Revisions  :

        Dim tCatTable As ADOX.Table
        Dim TCatCol As ADOX.Column

        ' The table is looked up outside the Try, so a missing table raises an exception to the
        ' caller instead of returning False.
        tCatTable = tCat.Tables(strTableName)

        ' Indexing Columns by a name that isn't there throws, so reaching the Catch means the
        ' column is absent and creation goes ahead.
        Try
            'Check column does not already exist
            TCatCol = tCatTable.Columns(strFieldName)
            TCatCol = Nothing

            'If no error, therefore field exists
            Return True
        Catch Ex As Exception
            TCatCol = Nothing
        End Try

        TCatCol = New ADOX.Column
        TCatCol.ParentCatalog = tCat
        TCatCol.Name = strFieldName
        TCatCol.Type = fldType
        TCatCol.DefinedSize = fldSize
        ' Nullable and AutoIncrement are set on the detached column so they take effect when it is
        ' appended.
        TCatCol.Properties("Nullable").Value = fldAllowNull
        TCatCol.Properties("AutoIncrement").Value = bAutoNumber
        Try
            tCatTable.Columns.Append(TCatCol, ADOX.DataTypeEnum.adVarWChar)
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        Finally
            'added doevents to allow form to repaint
            System.Windows.Forms.Application.DoEvents()
            TCatCol = Nothing
            tCatTable = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Replaces the log file with the given text. The old file is removed and the writer opens with
    ''' append False, so only the latest text is kept.
    ''' </summary>
    Private Sub WriteLog(ByVal str As String)
        'Purpose    :   writes to a log file of the IGNORED errors

        DeleteFile(Application.StartupPath & "\ACCESSLOG.txt")
        Dim sw As New System.IO.StreamWriter(Application.StartupPath & "\ACCESSLOG.txt", False)

        sw.Write(str)
        sw.Close()
        sw = Nothing

    End Sub

#End Region

End Module
