Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' Shared data-migration routines. Each returns True on success, or shows the error in a message
''' box and returns False, so the caller only ever sees a Boolean.
''' </summary>
Public Class DataUpdates

    ''' <summary>
    ''' Seeds default grid columns and copies every template row (ProjectID IS NULL) from
    ''' UserFields, DropDown and Columns to each project. It then deletes the templates and seeds
    ''' MassUnits. Each seed or copy is skipped when its target already has rows, so a rerun adds no
    ''' duplicates. Statements already run are not undone if a later one throws.
    ''' </summary>
    Public Shared Function DoUpdates300() As Boolean

        Dim tblProjects As DataTable
        Dim tblUserFields As DataTable
        Dim tblDropDown As DataTable
        Dim tblColumns As DataTable
        Dim tblDefCols As DataTable

        Try

            Try

                ' All five tables are read into memory before anything is written, so
                ' tblUserFields, tblDropDown and tblColumns still hold the template rows for
                ' copying after later steps delete them from the database.
                tblProjects = GetDataTable("SELECT * FROM Projects")
                tblUserFields = GetDataTable("SELECT * FROM UserFields WHERE ProjectID IS NULL")
                tblDropDown = GetDataTable("SELECT * FROM DropDown WHERE ProjectID IS NULL")
                tblColumns = GetDataTable("SELECT * FROM Columns WHERE ProjectID IS NULL")
                tblDefCols = GetDataTable("SELECT * FROM DefaultColumns")

                ' Only an empty DefaultColumns table is seeded, so a second run leaves existing
                ' column settings alone.
                If tblDefCols.Rows.Count = 0 Then

                    UpdateProgress("Creating Default Column data...", 200)
                    'Define columns for Collection grid
                    Dim strConcat As String = "INSERT INTO DefaultColumns (ColCaption, ColName, ColOrder, ColShow) VALUES "
                    ' The eighteen fixed columns take ColOrder 1 to 18 and are shown (ColShow 1).
                    DoSql(strConcat & "('Sample Number','SampleNumber',1,1)", False)
                    DoSql(strConcat & "('Location','Location',2,1)", False)
                    DoSql(strConcat & "('SubLocation','SubLocation',3,1)", False)
                    DoSql(strConcat & "('Batch Number','BatchNumber',4,1)", False)
                    DoSql(strConcat & "('Sample Type','SampleType',5,1)", False)
                    DoSql(strConcat & "('External Reference','ExternalRef',6,1)", False)
                    DoSql(strConcat & "('Mass','Mass',7,1)", False)
                    DoSql(strConcat & "('Measurement','Measurement',8,1)", False)
                    DoSql(strConcat & "('Reagent','Reagent',9,1)", False)
                    DoSql(strConcat & "('Introduction Date','IntroDateTime',10,1)", False)
                    DoSql(strConcat & "('Booked in / out','BookInOut',11,1)", False)
                    DoSql(strConcat & "('Last Booked Out','LastBookOut',12,1)", False)
                    DoSql(strConcat & "('Last Booked In','LastBookIn',13,1)", False)
                    DoSql(strConcat & "('Project','Project',14,1)", False)
                    DoSql(strConcat & "('Notes','Notes',15,1)", False)
                    DoSql(strConcat & "('Parent','Parent',16,1)", False)
                    DoSql(strConcat & "('Retired','Retired',17,1)", False)
                    DoSql(strConcat & "('Disposed','Disposed',18,1)", False)

                    'Add columns for user fields 
                    For i As Integer = 1 To 20

                        ' Format pads to two digits. For i = 7 this gives caption 'User Field 07',
                        ' name 'User07', ColOrder 7 + 18 = 25 and ColShow 0. So the twenty user
                        ' columns follow the fixed ones at orders 19 to 38 and start hidden.
                        Dim strIndex As String = Format(i, "00").ToString
                        Dim strFieldN As String = "User Field " & strIndex
                        Dim strUserN As String = "User" & strIndex

                        DoSql(strConcat & "('" & strFieldN & "','" & strUserN & "'," & (i + 18) & ",0)", False)

                    Next i

                End If

            Catch ex As Exception
                ' A failure while loading the tables or seeding defaults ends the update here,
                ' before any project data is copied or any template deleted.
                MsgBox(ex.Message, MsgBoxStyle.Critical, "System Error - DataUpdates.DoUpdates300()")
                Return False

            End Try

            ' Copy default user fields to all existing projects
            If tblProjects.Rows.Count > 0 Then

                Dim rw As DataRow
                Dim prjID As Integer
                Dim prjTitle As String

                For Each rw In tblProjects.Rows

                    prjTitle = rw("projecttitle").ToString
                    prjID = CType(rw("ID"), Integer)

                    ' Each of the three tables is checked per project. A project that already has
                    ' any UserFields row gets none copied, which keeps reruns from duplicating its
                    ' rows.
                    If AreThereRecords("SELECT ID FROM UserFields WHERE ProjectID=" & prjID) = 0 Then

                        UpdateProgress("Creating User Field data for project '" & prjTitle & "'...", 200)

                        Dim rw1 As DataRow
                        Dim intMandatory As Integer

                        For Each rw1 In tblUserFields.Rows

                            ' The Boolean column is written into the SQL text as a 1 or 0 numeric
                            ' literal.
                            intMandatory = CInt(IIf(CType(rw1("Mandatory"), Boolean), 1, 0))
                            DoSql("INSERT INTO UserFields (FieldName, FieldText, Mandatory, ProjectID) VALUES(" & _
                                    "'" & SqlTxt(rw1("FieldName").ToString) & "'," & _
                                    "'" & SqlTxt(rw1("FieldText").ToString) & "'," & _
                                    intMandatory & "," & _
                                    prjID & _
                                    ")", False)

                        Next

                    End If

                    If AreThereRecords("SELECT ID FROM DropDown WHERE ProjectID=" & prjID) = 0 Then

                        UpdateProgress("Creating User Field Drop Down data for project '" & prjTitle & "'...", 200)

                        Dim rw2 As DataRow

                        For Each rw2 In tblDropDown.Rows
                            ' DDIndex is concatenated unquoted, so it goes in as a numeric
                            ' literal; only the text column is quoted.
                            DoSql("INSERT INTO DropDown (DDIndex, DDText, ProjectID) VALUES(" & _
                                    rw2("DDIndex") & "," & _
                                    "'" & SqlTxt(rw2("DDText").ToString) & "'," & _
                                    prjID & _
                                    ")", False)
                        Next

                    End If

                    If AreThereRecords("SELECT ID FROM Columns WHERE ProjectID=" & prjID) = 0 Then

                        UpdateProgress("Creating User Field Column data for project '" & prjTitle & "'...", 200)

                        Dim rw3 As DataRow
                        Dim intColShow As Integer

                        For Each rw3 In tblColumns.Rows
                            intColShow = CInt(IIf(CType(rw3("ColShow"), Boolean), 1, 0))
                            ' ColOrder and ColShow come from the template row, so each project
                            ' starts with the template's column order and visibility.
                            DoSql("INSERT INTO Columns (ColCaption, ColName, ColOrder, ColShow, ProjectID) VALUES('" & SqlTxt(rw3("ColCaption").ToString) & "','" & SqlTxt(rw3("ColName").ToString) & "'," & _
                                    rw3("ColOrder") & "," & intColShow & "," & prjID & _
                                    ")", False)
                        Next

                    End If

                Next

            End If

            UpdateProgress("Deleting old User Field data...", 500)

            ' Template rows are removed even when there are no projects, so afterwards only
            ' project-specific rows remain in these three tables.
            DoSql("DELETE FROM UserFields WHERE ProjectID IS NULL", False)
            DoSql("DELETE FROM DropDown WHERE ProjectID IS NULL", False)
            DoSql("DELETE FROM Columns WHERE ProjectID IS NULL", False)

            ' Update MassUnits table
            If AreThereRecords("SELECT * FROM MassUnits") = 0 Then
                ' Units are added only when MassUnits is empty, so an existing unit list is never
                ' extended or changed.
                UpdateProgress("Updating Mass Units data...", 500)
                DoSql("INSERT INTO MassUnits (Unit) VALUES ('ul')", False)
                DoSql("INSERT INTO MassUnits (Unit) VALUES ('ml')", False)
                DoSql("INSERT INTO MassUnits (Unit) VALUES ('cl')", False)
                DoSql("INSERT INTO MassUnits (Unit) VALUES ('mg')", False)
                DoSql("INSERT INTO MassUnits (Unit) VALUES ('g')", False)
            End If

            ' Clean up
            tblProjects = Nothing
            tblUserFields = Nothing
            tblDropDown = Nothing
            tblColumns = Nothing
            tblDefCols = Nothing

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "System Error - clsDataUpdates.DoUpdates300()")
            Return False

        End Try

    End Function

    Public Shared Function DoUpdates400() As Boolean
        Return True
    End Function

End Class
