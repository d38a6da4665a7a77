' Moves sample records between the database and an Excel workbook with three sheets, each workbook
' tied to one project. Export writes instructions and the project title to Page 1, lookup lists
' for limited-entry fields to Page 2, and a header row of column captions to Page 3. Import reads
' the project title back from Page 1 and the sample rows from Page 3. cmdFile_Click loads the
' workbook and sets ProjectID, cmdLocation_Click picks the location and enables Import, and
' cmdImport_Click runs ImportData twice: a verification pass that only gathers messages into
' ErrList, then, after confirmation, the pass that writes rows. The grid grd is shared scratch
' space for both directions, so export ends by resetting the form.
Imports C1.Win.C1FlexGrid

Public Class frmImportExport
    Private InvList As String = ""
    ''' <summary>
    ''' Collects validation messages from CheckColumns, AddErr and both import passes.
    ''' cmdImport_Click empties it before verification, and it must still be empty after that pass
    ''' for the writing pass to run.
    ''' </summary>
    Private ErrList As String = ""
    ''' <summary>
    ''' Database id of the project named on Page 1 of the loaded workbook. cmdFile_Click sets it,
    ''' and leaves it at 0 when the name is missing or unknown. CheckColumns and ImportData use it
    ''' to match Page 3 headers and dropdown values to that project.
    ''' </summary>
    Private ProjectID As Integer = 0
    ''' <summary>
    ''' Number of Page 3 rows with a value in grid column 1, counted by cmdFile_Click and shown in
    ''' the data group caption.
    ''' </summary>
    Private ImportRecordCount As Integer = 0

#Region "Form Load"

    Private Sub frmImportExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetForm(Me)

        ' Only the export side needs data at load; the import side is filled by cmdFile_Click once
        ' a workbook is chosen.
        GetUserProjectsExport()

    End Sub
    ''' <summary>
    ''' Fills the export project combo with the projects the current user belongs to. Rows in
    ''' projectusers are matched to projects by title, not by id.
    ''' </summary>
    Private Sub GetUserProjectsExport()

        Dim sql As String
        Dim dt As DataTable

        cboProjectExport.Items.Clear()

        sql = "SELECT projects.ID, projects.projecttitle" & _
                " FROM projectusers INNER JOIN projects ON projectusers.project = projects.projecttitle" & _
                " WHERE (projectusers.username = '" & SqlTxt(CurrentUser) & "')" & _
                " ORDER BY projects.projecttitle"

        dt = GetDataTable(sql)

        ' With this binding, SelectedValue returns projects.ID, which cmdExport_Click converts to
        ' the id of the project it exports.
        cboProjectExport.DataSource = dt
        cboProjectExport.ValueMember = "ID"
        cboProjectExport.DisplayMember = "projecttitle"

        ' Only the local reference is dropped; the combo keeps the table as its data source.
        dt = Nothing

        ' Starting with no selection makes the user pick a project, because cmdExport_Click
        ' refuses to run while the index is -1.
        cboProjectExport.SelectedIndex = -1

    End Sub

#End Region

#Region "Import Data"

    ''' <summary>
    ''' Walks every record row of the Page 3 grid and checks each cell against the project's
    ''' lookups. When Verify is False, it also inserts one samples row per record. It returns True
    ''' when the pass reaches the end, even if messages were added to ErrList. It returns False when
    ''' the column check fails (showing the error list itself) or when an exception is caught.
    ''' cmdImport_Click runs it with True first and repeats it with False only when ErrList stayed
    ''' empty.
    ''' </summary>
    Private Function ImportData(ByVal Verify As Boolean) As Boolean

        Try

            pbar.Value = 0
            pbar.Visible = True

            ' Project title and location come from the text boxes filled by cmdFile_Click and
            ' cmdLocation_Click, so both steps must have run first.
            Dim ProjectName As String = txtProject.Text
            Dim Location As String = txtLocation.Text

            InvList = ""

            ' Every header must match a caption of the project's columns. On failure the function
            ' leaves through Exit Function, so it returns False and the caller does nothing
            ' further.
            If Not CheckColumns() Then
                Dim imp As New frmImportErrorList
                imp.ErrList = ErrList
                imp.ShowDialog()
                imp.Dispose()
                Exit Function
            End If

            ' colArray holds one database column name per grid column, in grid order. The insert
            ' column list and each row's value list are both built from it, so their positions
            ' line up.
            Dim colArray As New ArrayList
            Dim id As Integer
            Dim sql As String
            Dim colName As String

            For id = 0 To grd.Cols.Count - 1

                Try

                    ' A header is accepted as the database column name itself, or as a caption
                    ' that is then translated to that column's colname. For example, a header
                    ' equal to the caption stored for user03 is replaced by user03's colname.
                    colName = grd(0, id).ToString()
                    If AreThereRecords("select id from columns where projectid=" & _
                                           ProjectID & " AND colname='" & SqlTxt(colName) & "';") = 0 Then

                        colArray.Add(GetField("select colname from columns where projectid=" & _
                                        ProjectID & " AND colcaption='" & SqlTxt(colName) & "';", "colname", "str", False))

                    Else

                        colArray.Add(colName)

                    End If

                Catch ex As Exception
                    ' A header that cannot be read or looked up still gets an empty entry. This
                    ' keeps colArray aligned with grid column indexes; empty entries are left out
                    ' of both the column list and the value list.
                    colArray.Add("")
                End Try

            Next

            ' The first eight columns are fixed and filled from form state for every row. Project
            ' is always written from the form, which is why a project header in the sheet is
            ' skipped below.
            sql = "insert into samples (retired, disposed, samplenumber, location, introdatetime, bookinout, lastbookin" & _
                    ", project, "

            Dim valueString As String = ""
            Dim i As Integer

            For i = 0 To colArray.Count - 1

                If LCase(colArray.Item(i)) <> "project" AndAlso colArray.Item(i) <> "" Then
                    sql = sql + colArray.Item(i) & ", "
                End If

            Next

            ' Drops the trailing comma and space. With headers mapping to SampleType and Mass,
            ' this ends as "... lastbookin, project, SampleType, Mass) ".
            sql = GetLeft(sql, Len(sql) - 2) & ") "

            Dim SampleNumber As String = ""

            Dim col As Integer
            ' Only a stored -1 turns on the dropdown checks for User01 to User10; any other value
            ' leaves them off for the whole pass.
            Dim ddedit As Boolean = CBool(GetField("select dropdownedit from settings;", "dropdownedit", "int", False) = -1)
            Dim bookin As Integer
            Dim BookinVal As String
            Dim row As Integer
            ' Every grid row after the header is visited. Rows that cmdFile_Click did not count as
            ' records (column 1 empty) are skipped.
            For row = 1 To grd.Rows.Count - 1

                If IsNothing(grd(row, 1)) Then Continue For

                pbar.Value = row
                pbar.Refresh()

                ' Moving the current row and the top row scrolls the grid, so the row being
                ' processed stays in view during the pass.
                grd.Row = row
                grd.TopRow = row

                ' The setting is read again for each row. Zero leaves the sample booked OUT with a
                ' null last book-in; any other value books it IN, stamped with the current time.
                bookin = CInt(GetField("select newsamplein from settings;", "newsamplein", "int", False))

                ' Choosing the Disposed location writes 1 into the disposed column of every
                ' imported sample; any other location writes 0.
                BookinVal = IIf(Location = "Dalritro / Disposed", "1", "0")

                If bookin = "0" Then
                    ' Values follow the fixed column order: retired 0, the disposed flag,
                    ' placeholder sample number 'x', location, intro time, book state, last
                    ' book-in, then the project title.
                    valueString = "values (0, " & BookinVal & ", 'x', '" & SqlTxt(Location) & _
                                  "', '" & SqlDate(Now) & "', 'OUT', null , '" & _
                                  SqlTxt(ProjectName) & "', "
                Else
                    valueString = "values (0, " & BookinVal & ", 'x', '" & SqlTxt(Location) & _
                                  "', '" & SqlDate(Now) & "', 'IN', '" & _
                                  SqlDate(Now) & "', '" & _
                                  SqlTxt(ProjectName) & "', "
                End If

                For col = 0 To colArray.Count - 1

                    ' Cases match the lowercased column name, but the checks inside compare the
                    ' name in its stored casing, such as SampleType or User01. Text columns are
                    ' written quoted, numeric columns bare, and date columns as a date or null.
                    Select Case LCase(colArray.Item(col))

                        Case "batchnumber", "sampletype", "externalref", "measurement", "notes", _
                            "user01", "user02", "user03", "user04", "user05", _
                            "user06", "user07", "user08", "user09", "user10", _
                            "user11", "user12", "user13", "user14", "user15"

                            ' A sample type is reported when it is longer than 20 characters or
                            ' not found in sampletypes. The lookup uses the text as typed, before
                            ' the uppercase conversion further down.
                            If colArray.Item(col) = "SampleType" Then
                                If grd(row, col).ToString.Length > 20 Then
                                    AddErr("Invalid sample type (Data too long)!  " & grd(row, col).ToString & "  Line " & row.ToString)
                                ElseIf AreThereRecords("select id from sampletypes where sampletype='" & SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                    AddErr("Invalid sample type!  " & grd(row, col).ToString & "  Line " & row.ToString)
                                End If
                            End If

                            ' An external reference is reported if any existing sample, in any
                            ' project, already has it. An empty cell skips the check.
                            If colArray.Item(col) = "ExternalRef" Then
                                If grd(row, col) <> Nothing Then
                                    If AreThereRecords("select id from samples where externalref='" & _
                                                       SqlTxt(grd(row, col).ToString) & "';") > 0 Then
                                        AddErr("External references already exists!  " & grd(row, col).ToString & _
                                                    "  Line " & row.ToString)
                                    End If
                                End If
                            End If

                            ' A non-empty measurement must be one of the units in massunits.
                            If colArray.Item(col) = "Measurement" Then
                                If grd(row, col) <> Nothing Then
                                    If AreThereRecords("select id from massunits where unit='" & _
                                                       SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                        AddErr("Invalid Measurement value  " & grd(row, col) & "  Line " & row.ToString)
                                    End If
                                End If
                            End If

                            ' With dropdown editing on, each of User01 to User10 must match a
                            ' dropdown text of this project whose ddindex is the field number; for
                            ' example, User07 is checked against ddindex 7. Empty cells pass.
                            If ddedit Then

                                If colArray.Item(col) = "User01" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=1 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!  (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                                If colArray.Item(col) = "User02" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=2 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!   (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                                If colArray.Item(col) = "User03" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=3 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!   (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                                If colArray.Item(col) = "User04" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=4 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!   (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                                If colArray.Item(col) = "User05" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=5 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!   (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                                If colArray.Item(col) = "User06" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=6 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!   (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                                If colArray.Item(col) = "User07" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=7 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!   (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                                If colArray.Item(col) = "User08" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=8 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!   (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                                If colArray.Item(col) = "User09" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=9 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!   (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                                If colArray.Item(col) = "User10" Then
                                    If grd(row, col) <> Nothing Then
                                        If AreThereRecords("select ddtext from dropdown where projectid=" & _
                                                           ProjectID & " AND ddindex=10 and ddtext='" & _
                                                           SqlTxt(grd(row, col).ToString) & "';") = 0 Then
                                            AddErr("Invalid user field data!   (" & grd(row, col).ToString & ")  Column " & grd(0, col).ToString & "  Line " & row.ToString & "  Data not in drop down list")
                                        End If
                                    End If
                                End If

                            End If

                            ' SampleType is uppercased in the grid as well as in the SQL, so it is
                            ' stored in capitals. Empty text cells are stored as an empty string,
                            ' not null.
                            If grd(row, col) <> Nothing Then
                                If colArray.Item(col) = "SampleType" Then
                                    grd(row, col) = UCase(grd(row, col).ToString)
                                End If
                                valueString = valueString & "'" & SqlTxt(grd(row, col).ToString) & "', "
                            Else
                                valueString = valueString & "'', "
                            End If

                        ' Non-numeric text is reported. Val writes the leading number it finds, so
                        ' "12.5g" is stored as 12.5 and an empty cell as 0.
                        Case "mass", "reagent", "user16", "user17", "user18"

                            If grd(row, col) <> Nothing Then
                                If Not IsNumeric(grd(row, col).ToString) Then
                                    AddErr("Invalid numeric data!  (" & grd(row, col).ToString & ")  Column " & grd(1, col).ToString & "  Line " & CStr(row))
                                End If
                            End If

                            If grd(row, col) <> Nothing Then
                                valueString = valueString & Val(grd(row, col).ToString) & ", "
                            Else
                                valueString = valueString & "0, "
                            End If

                        ' Text that IsDate rejects is reported; an empty cell becomes null.
                        Case "user19", "user20"

                            If grd(row, col) <> Nothing Then
                                If Not IsDate(grd(row, col).ToString) Then
                                    AddErr("Invalid date!  (" & grd(row, col).ToString & ")  Column " & grd(1, col).ToString & "  Line " & row.ToString)
                                End If
                            End If

                            If grd(row, col) <> Nothing Then
                                valueString = valueString & "'" & SqlDate(grd(row, col).ToString) & "', "
                            Else
                                valueString = valueString & "null, "
                            End If

                    End Select

                Next

                ' Replaces the final ", " with ");" to close the value list.
                valueString = GetLeft(valueString, Len(valueString) - 2) & ");"

                ' The verification pass ends here for each row, so it only runs lookups and
                ' gathers messages.
                If Verify = False Then

                    DoSql(sql + valueString, False)

                    ' The sample number is LastID padded to eight digits after an S, so 42 gives
                    ' S00000042. The update then replaces the 'x' placeholder written by the
                    ' insert.
                    SampleNumber = "S" & Format(LastID, "00000000")
                    DoSql("update samples set samplenumber='" & SampleNumber & "' where samplenumber='x';", False)

                    ' The history text is built from the row as stored, so it shows values after
                    ' conversion, such as the uppercased sample type and the numbers produced by
                    ' Val.
                    Dim sdr As DataRow = GetDataRow("select * from samples where samplenumber='" & SampleNumber & "';", False)
                    AddHistory(SampleNumber, "IMPORT", "Sample imported from Excel spreadsheet." & vbNewLine & _
                                "Project " & sdr("project").ToString & vbNewLine & _
                                "Sample type " & sdr("sampletype").ToString & vbNewLine & _
                                "Batch number " & sdr("batchnumber").ToString & vbNewLine & _
                                "External ref " & sdr("externalref").ToString & vbNewLine & _
                                "Mass " & sdr("mass").ToString & vbNewLine & _
                                "Measurement " & sdr("measurement").ToString & vbNewLine & _
                                "Reagent " & sdr("reagent").ToString & vbNewLine & _
                                "Location " & Location & vbNewLine & _
                                "Sub location ", "", "")

                    ' Every non-zero setting books the sample IN above, so every non-zero setting
                    ' records it (a Yes/No or bit setting reads as -1 on Access and SQL Server).
                    If bookin <> 0 Then
                        AddHistory(SampleNumber, "Book in", "Sample automatically booked IN.", "", "")
                    End If

                End If

            Next

            ' After a writing pass, nulls in the numeric columns are set to 0 across the whole
            ' samples table, not only in the rows just imported.
            If Verify = False Then
                DoSql("update samples set mass=0 where mass is null;", False)
                DoSql("update samples set reagent=0 where reagent is null;", False)
                DoSql("update samples set user16=0 where user16 is null;", False)
                DoSql("update samples set user17=0 where user17 is null;", False)
                DoSql("update samples set user18=0 where user18 is null;", False)
            End If

            ' Fills the bar on completion, since the last record row may sit before the final grid
            ' row.
            pbar.Value = pbar.Maximum

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "System Error - ImportData()")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reports every grid header that is not a colcaption of the current project; this is the form
    ''' of header cmdExport_Click writes to Page 3. A header cell that throws while being read is
    ''' passed over without a message.
    ''' </summary>
    Private Function CheckColumns() As Boolean

        Dim CheckOK As Boolean = True

        Dim w As Integer
        For w = 0 To grd.Cols.Count - 1
            Try
                If AreThereRecords("select id from columns where projectid=" & ProjectID & _
                        " and colcaption='" & SqlTxt(grd(0, w).ToString) & "';") = 0 Then
                    CheckOK = False
                    ErrList = ErrList & "Invalid column name:  " & grd(0, w).ToString() & vbNewLine
                End If
            Catch ex As Exception
            End Try
        Next

        Return CheckOK

    End Function
    ''' <summary>
    ''' Each message is followed by a blank line, so entries stay apart in the error list dialog.
    ''' </summary>
    Private Sub AddErr(ByVal str As String)
        ErrList = ErrList & str & vbNewLine & vbNewLine
    End Sub
    ''' <summary>
    ''' Returns the import side to its starting state: empty grid and text boxes, location group and
    ''' Import and Clear buttons disabled, caption without a count, and the no-records label behind
    ''' the grid. ProjectID is not reset; cmdFile_Click sets it again before Import can be enabled.
    ''' </summary>
    Private Sub ResetForm()

        grd.Clear()
        grd.Rows.Count = 0
        grd.Visible = True
        txtFile.Text = ""
        txtProject.Text = ""
        txtLocation.Text = ""

        gbLocation.Enabled = False
        cmdImport.Enabled = False
        cmdClear.Enabled = False

        gbData.Text = "Import Data"

        lblNoRecs.SendToBack()

        ImportRecordCount = 0

    End Sub

    ''' <summary>
    ''' Loads a workbook, taking the project from Page 1 and the sample rows from Page 3. A missing
    ''' or unknown project stops here with a red message, leaving the location group disabled so
    ''' Import cannot be reached.
    ''' </summary>
    Private Sub cmdFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFile.Click

        Try

            ResetForm()

            Dim ofd As New OpenFileDialog
            ofd.Title = "Select Excel Spreadsheet to Import"
            ofd.Filter = "*.xls | *.xls"

            If ofd.ShowDialog <> Windows.Forms.DialogResult.Cancel Then

                ' Refresh and DoEvents repaint the form after the dialog closes, before the
                ' workbook load keeps the UI thread busy.
                Me.Refresh()
                Application.DoEvents()

                txtFile.Text = ofd.FileName

                grdProject.LoadExcel(ofd.FileName, "Page 1")

                ' The project title is expected in row 12, column 3 of the Page 1 grid and is
                ' trimmed before the lookup.
                If IsNothing(grdProject(12, 3)) Then
                    ProjectID = 0
                    txtProject.Text = "Unable to locate project name in spreadssheet."
                    txtProject.ForeColor = Color.Red
                    Exit Sub
                End If

                Dim Proj As String = grdProject(12, 3).ToString.Trim

                ' An empty result means no project has that title, which the next test turns into
                ' the red message.
                Dim id As String = GetField("SELECT id FROM projects WHERE projecttitle='" & SqlTxt(Proj) & "'", "id", "int", False)
                If id.Length = 0 Then
                    ProjectID = 0
                    txtProject.Text = "The selected import file specifies project '" & Proj & "' which does not currently exist in Dalritro."
                    txtProject.ForeColor = Color.Red
                    Exit Sub
                End If

                ProjectID = CInt(id)

                txtProject.ForeColor = Color.Black
                txtProject.Text = Proj

                grd.LoadExcel(ofd.FileName, "Page 3")

                grd.AutoSizeRows()
                grd.AutoSizeCols()

                ImportRecordCount = 0

                Dim row As Integer
                Dim testv As String
                ' A row counts as a record when grid column 1 has a value. Other rows are hidden,
                ' and ImportData skips them by the same test.
                For row = 1 To grd.Rows.Count - 1

                    testv = grd(row, 1)

                    If Not IsNothing(testv) Then
                        ImportRecordCount += 1
                    Else
                        grd.Rows(row).Visible = False
                    End If

                Next

                ' ImportData sets the bar to the grid row number of each record, so the
                ' maximum needs room for every grid row.
                pbar.Maximum = grd.Rows.Count

                gbData.Text = "Import Data (" & CStr(ImportRecordCount) & " record" & _
                                IIf(ImportRecordCount = 1, ")", "s)")

                ' With no records, the label covering the grid is brought forward and the location
                ' group stays disabled. Clear is enabled either way.
                If ImportRecordCount = 0 Then
                    lblNoRecs.BringToFront()
                Else
                    grd.Visible = True
                    gbLocation.Enabled = True
                End If

                cmdClear.Enabled = True

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "System Error")
        End Try

    End Sub
    ''' <summary>
    ''' Lets the user choose the location for all imported samples. The Disposed location needs
    ''' extra confirmation because ImportData marks every sample disposed there. Answering No keeps
    ''' the previous location and the current state of the Import button.
    ''' </summary>
    Private Sub cmdLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocation.Click

        Dim loc As New frmLocations
        loc.ShowDialog()

        If loc.DialogResult = Windows.Forms.DialogResult.OK Then
            Dim sa As String
            If loc.SelectedLocation = "Dalritro / Disposed" Then
                sa = "You have selected the Disposed location." & vbNewLine & _
                        "All imported samples will be marked as Disposed." & vbNewLine & vbNewLine & _
                        "Are you sure this is what you want to do?"
                If MsgBox(sa, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Import Location") = MsgBoxResult.No Then
                    loc.Dispose()
                    Exit Sub
                End If
            End If
            txtLocation.Text = loc.SelectedLocation
            cmdImport.Enabled = True
        End If
        loc.Dispose()

    End Sub

#End Region

#Region "Export"

    ''' <summary>
    ''' Writes a template workbook for the chosen project in three saves to the same file:
    ''' instructions and field descriptions on Page 1, lookup lists on Page 2, and on Page 3 the
    ''' header row that CheckColumns later checks. The grid is cleared between sheets and ResetForm
    ''' runs at the end, so any loaded import data is discarded.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click

        Try

            If cboProjectExport.SelectedIndex = -1 Then
                MsgBox("Please select a project to export from.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Export")
                Exit Sub
            End If

            ' Import is turned off because the grid is about to be reused and will no longer hold
            ' import rows.
            cmdImport.Enabled = False

            Dim addCol As Boolean = False
            Dim id As Integer = CInt(cboProjectExport.SelectedValue)

            Dim ddedit As Boolean = CBool(GetField("select dropdownedit from settings;", "dropdownedit", "bln", False))

            Dim sfd As New SaveFileDialog
            sfd.Title = "Save excel spread sheet"
            sfd.FileName = "Sample Information " & cboProjectExport.Text
            sfd.Filter = "*.xls | *.xls"

            If sfd.ShowDialog <> Windows.Forms.DialogResult.Cancel Then

                grd.Clear()
                ' Fifty rows cover the fixed instruction lines. Each listed field adds one row, so
                ' the description rows starting at row 15 stay inside the grid.
                grd.Rows.Count = 50

                grd(0, 0) = "Instructions for entering Dalritro Sample Tracking Data."
                grd(1, 0) = "Please read these instructions carefully, each field in the spread sheet requires specific data."
                grd(3, 0) = "Data must be entered into Page 3 of this spread sheet."
                grd(4, 0) = "If a field is marked 'Limited data entry' check the lookup tables on page 2"
                grd(5, 0) = "Where a field requires no data, leave it blank."

                grd(7, 0) = "DO NOT alter any information on this page."
                grd(8, 0) = "DO NOT alter any field header information on page 2."

                grd(10, 0) = "Start entering sample data immediately after the header information on page 3, line 2"

                ' The title goes in row 12, which is the row cmdFile_Click reads on Page 1 when
                ' the workbook comes back.
                grd(12, 0) = "Project:"
                grd(12, 2) = cboProjectExport.Text

                grd(14, 0) = "Field list:"

                Dim row As Integer = 15

                ' Columns are read in display order, with the userfields mandatory flag joined by
                ' field name within the project. A column with no userfields row gets a null flag
                ' and is treated as not mandatory.
                Dim cdt As DataTable = GetDataTable("SELECT columns.*, userfields.mandatory FROM columns LEFT OUTER JOIN userfields ON columns.colname = userfields.fieldname AND columns.projectid = userfields.projectid WHERE columns.projectid=" & id & " ORDER BY columns.colorder")
                For Each row1 As DataRow In cdt.Rows
                    ' A column is listed when all fields are requested, or when only visible
                    ' fields are requested and its colshow flag is set. The system columns that
                    ' the import fills itself are always left out.
                    addCol = (optViewFields.Checked And CBool(row1("colshow"))) Or optAllFields.Checked
                    If row1("colname") = "SampleNumber" Then addCol = False
                    If row1("colname") = "Location" Then addCol = False
                    If row1("colname") = "SubLocation" Then addCol = False
                    If row1("colname") = "IntroDateTime" Then addCol = False
                    If row1("colname") = "BookInOut" Then addCol = False
                    If row1("colname") = "LastBookOut" Then addCol = False
                    If row1("colname") = "LastBookIn" Then addCol = False
                    If row1("colname") = "Project" Then addCol = False
                    If row1("colname") = "Parent" Then addCol = False
                    If row1("colname") = "Retired" Then addCol = False
                    If row1("colname") = "Disposed" Then addCol = False

                    If addCol Then

                        grd.Rows.Add()

                        Dim colCaption As String = row1("colcaption").ToString
                        grd(row, 0) = colCaption

                        Dim Mand As Boolean = False
                        Dim sMand As String = ""
                        If Not IsDBNull(row1("mandatory")) Then
                            Mand = CBool(row1("mandatory"))
                        End If
                        If Mand Then sMand = ", Mandatory"

                        Dim smsg As String = ""
                        ' Each description states the rule ImportData applies to that kind of
                        ' column. The dropdown note on User01 to User10 appears only when dropdown
                        ' editing is on.
                        Select Case LCase(row1("colname").ToString)
                            Case "sampletype"
                                grd(row, 2) = "Alpha Numeric data, Mandatory, Limited data entry  (See page 2)"
                            Case "batchnumber", "user11", "user12", "user13", "user14", "user15"
                                smsg = "Alpha Numeric data" & sMand
                                grd(row, 2) = smsg
                            Case "user01", "user02", "user03", "user04", "user05", "user06", "user07", "user08", "user09", "user10"
                                smsg = "Alpha Numeric data" & sMand
                                If ddedit Then smsg = smsg & ", Limited data entry  (See page 2)"
                                grd(row, 2) = smsg
                            Case "externalref"
                                grd(row, 2) = "Alpha numeric data - MUST BE unique for each sample"
                            Case "mass", "reagent", "user16", "user17", "user18"
                                smsg = "Numeric data only" & sMand
                                grd(row, 2) = smsg
                            Case "measurement"
                                grd(row, 2) = "Alpha Numeric data, Limited data entry  (See page 2)"
                            Case "user19", "user20"
                                smsg = "Date only, must be entered in the international format (YYYY/MM/DD)" & sMand
                                grd(row, 2) = smsg
                        End Select

                        row += 1

                    End If

                Next

                ' Each SaveExcel call names its own sheet and uses the same file name chosen in
                ' the dialog.
                grd.SaveExcel(sfd.FileName, "Page 1")
                grd.Clear()

                ' Page 2 layout: captions in row 2 and values from row 4. Column 0 lists sample
                ' types, column 1 measurement units, and each column from 2 holds the dropdown
                ' list of one included User01 to User10 field.
                grd(0, 0) = "The following lists show the possible data entry for each Limited data entry field"

                ' This pass only adds the columns and their captions. The later pass fills them
                ' using the same order and the same inclusion rule, so each list lands under its
                ' own caption.
                Dim col As Integer = 2
                For Each row2 As DataRow In cdt.Rows

                    Dim colName As String = row2("colname").ToString.ToLower
                    Select Case colName

                        Case "user01", "user02", "user03", "user04", "user05", _
                            "user06", "user07", "user08", "user09", "user10"

                            addCol = (optViewFields.Checked And CBool(row2("colshow"))) Or optAllFields.Checked

                            If addCol Then

                                grd.Cols.Add()
                                grd(2, col) = row2("colcaption").ToString
                                col += 1

                            End If

                    End Select

                Next

                row = 4

                grd(2, 0) = "Sample type"

                Dim dt2 As DataTable = GetDataTable("select sampletype from sampletypes order by sampletype;")
                For Each dr2 As DataRow In dt2.Rows

                    grd.Rows.Add()
                    grd(row, 0) = dr2("sampletype").ToString
                    row += 1

                Next

                row = 4
                grd(2, 1) = "Measurement"

                dt2 = GetDataTable("select unit from massunits order by unit;")
                For Each dr2 As DataRow In dt2.Rows

                    grd(row, 1) = dr2("unit").ToString
                    row += 1

                Next

                col = 2
                For Each row3 As DataRow In cdt.Rows

                    Dim colName As String = row3("colname").ToString.ToLower
                    Select Case colName

                        Case "user01", "user02", "user03", "user04", "user05", _
                            "user06", "user07", "user08", "user09", "user10"

                            addCol = (optViewFields.Checked And CBool(row3("colshow"))) Or optAllFields.Checked

                            If addCol Then

                                row = 4

                                ' The field number is the text after "user", so user07 gives 7,
                                ' the ddindex that ImportData checks against.
                                Dim uid As Integer = CInt(colName.Substring(4))

                                Dim dt3 As DataTable = GetDataTable("select ddtext from dropdown where projectid=" & id & " AND ddindex=" & uid & " order by ddtext;")
                                For Each dr3 As DataRow In dt3.Rows

                                    grd.Rows.Add()

                                    grd(row, col) = dr3("ddtext").ToString
                                    row += 1

                                Next

                                col += 1

                            End If

                    End Select

                Next

                dt2 = Nothing

                grd.SaveExcel(sfd.FileName, "Page 2")

                addCol = False
                ' On Page 3 the variable row counts columns. Each included field becomes the next
                ' column and is captioned in header row 0 with the text CheckColumns expects.
                row = 0

                grd.Clear()

                grd.Rows.Add()

                Dim dt As DataTable = GetDataTable("select * from columns where projectid=" & id & " order by colorder;")
                Dim dtm As DataTable = GetDataTable("select fieldname, mandatory from userfields where projectid=" & id)

                Dim csm As CellStyle = grd.Styles.Add("Mand")
                csm.ForeColor = Color.Red

                For Each row1 As DataRow In dt.Rows
                    addCol = (optViewFields.Checked And CBool(row1("colshow"))) Or optAllFields.Checked
                    If row1("colname") = "SampleNumber" Then addCol = False
                    If row1("colname") = "Location" Then addCol = False
                    If row1("colname") = "SubLocation" Then addCol = False
                    If row1("colname") = "IntroDateTime" Then addCol = False
                    If row1("colname") = "BookInOut" Then addCol = False
                    If row1("colname") = "LastBookOut" Then addCol = False
                    If row1("colname") = "LastBookIn" Then addCol = False
                    If row1("colname") = "Project" Then addCol = False
                    If row1("colname") = "Parent" Then addCol = False
                    If row1("colname") = "Retired" Then addCol = False
                    If row1("colname") = "Disposed" Then addCol = False

                    If addCol Then

                        grd.Cols.Add()

                        grd.Cols(row).Name = row1("colcaption")
                        grd.Cols(row).Caption = row1("colcaption")

                        grd(0, row) = row1("colcaption")

                        Dim drr() As DataRow = dtm.Select("fieldname='" & row1("colname") & "'")
                        ' Sample type is always marked mandatory; other fields are marked when
                        ' exactly one userfields row for that name has its mandatory flag set.
                        ' Marked headers use the red Mand style.
                        If row1("colname").ToString.ToLower = "sampletype" Or (drr.Length = 1 AndAlso CBool(drr(0)(1))) Then
                            Dim crg As CellRange = grd.GetCellRange(0, row)
                            crg.Style = grd.Styles("Mand")
                        End If

                        row += 1

                    End If

                Next

                dt = Nothing
                dtm = Nothing

                grd.SaveExcel(sfd.FileName, "Page 3")

                MsgBox("Project was successfully exported.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Export complete")

            End If

            ' Runs whether or not the save dialog was cancelled, so the grid never keeps export
            ' content.
            ResetForm()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "System Error")
        End Try

    End Sub

    ''' <summary>
    ''' Runs a verification pass, then asks for confirmation before the writing pass. Messages from
    ''' verification open the error list instead. A failed column check has already shown its own
    ''' list inside ImportData, so nothing more is shown then.
    ''' </summary>
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click

        Me.Refresh()
        ' Clearing first means messages from an earlier attempt do not block this one.
        ErrList = ""

        If ImportData(True) = True Then

            If ErrList = "" Then

                If MsgBox("Verification complete." & vbNewLine & vbNewLine & _
                          "Click OK to import the data." & vbNewLine & _
                          "Click Cancel to cancel the import.", _
                                MsgBoxStyle.OkCancel + MsgBoxStyle.Information, _
                                "Verification complete.") = MsgBoxResult.Cancel Then
                    pbar.Value = 0
                    pbar.Visible = False
                    Exit Sub
                End If

                Me.Refresh()

                ' The second pass runs only after an error-free verification and the user's OK.
                If ImportData(False) = True Then
                    MsgBox("Import was successfully completed.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Import Data")
                    Me.Refresh()
                End If

            Else

                Me.Refresh()

                Dim imp As New frmImportErrorList
                imp.ErrList = ErrList
                imp.ShowDialog()
                imp.Dispose()

            End If

        End If

        ' The bar is hidden however the import ended.
        pbar.Value = 0
        pbar.Visible = False

    End Sub

#End Region

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Clearing returns the import side to its start, so a new workbook has to be loaded and a
    ''' location chosen again before Import is enabled.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click

        ResetForm()

    End Sub


End Class
