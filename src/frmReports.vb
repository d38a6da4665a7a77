''' <summary>
''' Collects report criteria and either opens a report preview or exports samples to an Excel file.
''' On load it fills the project lists from projectusers for the current user, fills the user list
''' from users, and sets a date range running from one month ago to now. The Sample button checks
''' that a report printer setting exists, then reads which option is checked: report options pass a
''' report name, a search value and the dates to frmPreview, while the two export options confirm
''' that matching samples exist and hand a query to GenerateGrid. GenerateGrid asks for a target
''' file, binds the query result to the grid, replaces User01 to User20 headers with their
''' configured captions and saves the grid as an Excel file.
''' </summary>
Public Class frmReports

    Private Sub frmReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetProjects()
        Getusers()
        ' DateAdd with a month interval keeps the day of the month, clamping to the last day when
        ' the earlier month is shorter.
        dpkFrom.Value = DateAdd(DateInterval.Month, -1, Now)
        dpkTo.Value = Now

        ' The free-subs report is turned off only when DbType is exactly "ACCESS"; every other
        ' database type leaves it available.
        If DbType = "ACCESS" Then optFreeSubs.Enabled = False
    End Sub

    ''' <summary>
    ''' Fills both project lists, the report list and the export list, with only the projects
    ''' assigned to the current user, in alphabetical order.
    ''' </summary>
    Private Sub GetProjects()
        Dim dtbCombo As Data.DataTable
        Dim drwNew As Data.DataRow

        cboProject.Items.Clear()

        ' AreThereRecords is compared with zero, so a user with no project rows leaves the method
        ' before any query for names runs.
        If AreThereRecords("select id from projectusers where username='" & SqlTxt(CurrentUser) & "';") = 0 Then Exit Sub

        dtbCombo = GetDataTable("select project from projectusers where username='" & SqlTxt(CurrentUser) & "' order by project;")
        For Each drwNew In dtbCombo.Rows
            ' Each row feeds both lists, so the report and export lists show the same projects in
            ' the same order.
            cboProject.Items.Add(drwNew.Item("Project"))
            cboProjects2.Items.Add(drwNew.Item("Project"))
        Next
        drwNew = Nothing
        dtbCombo = Nothing

        ' Setting SelectedIndex to 0 on an empty list raises an exception, and this block swallows
        ' it so the form still opens.
        Try ' may have no projects
            cboProject.SelectedIndex = 0
            cboProjects2.SelectedIndex = 0
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Lists every user name, sorted, for the Tech report, then selects the first entry.
    ''' </summary>
    Private Sub Getusers()
        Dim dtbCombo As Data.DataTable
        Dim drwNew As Data.DataRow

        cboTech.Items.Clear()
        dtbCombo = GetDataTable("select username from users order by username;")
        For Each drwNew In dtbCombo.Rows
            cboTech.Items.Add(drwNew.Item("UserName"))
        Next
        drwNew = Nothing
        dtbCombo = Nothing

        cboTech.SelectedIndex = 0
    End Sub

    Private Sub cmdSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSample.Click
        Dim report As String
        Dim reportPrinter As String
        Dim sTitle As String
        Dim sSearch As String


        reportPrinter = Nothing
        ' A default of "x" marks a setting that was never stored, and an empty string is treated
        ' the same way, so both cases stop here before the cursor changes.
        reportPrinter = GetReg("Settings", "ReportPrinter", "x")
        If reportPrinter = "" Or reportPrinter = "x" Then
            MsgBox("There is no default Report Printer setup." & vbNewLine & vbNewLine & "Please set the Default Report Printer in the system settings.", , "Unable to generate report!")
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Every Exit Sub inside this Try still runs the Finally block, so the wait cursor is
        ' always reset.
        Try

            '***********************************************************************************************
            ' Type of report
            '***********************************************************************************************
            sTitle = ""
            sSearch = ""
            ' The options are tested in order and the first checked one wins; if none is checked,
            ' both the title and the search stay empty and the preview opens with an empty report
            ' name.
            If optSample.Checked = True Then
                txtSample.Text = txtSample.Text.Trim
                ' The trimmed value is written back to the text box, so a blank entry silently
                ' does nothing.
                If txtSample.Text = "" Then Exit Sub
                sSearch = txtSample.Text
                sTitle = "Sample"
            ElseIf optBatch.Checked = True Then
                txtBatch.Text = txtBatch.Text.Trim
                If txtBatch.Text = "" Then Exit Sub
                sSearch = txtBatch.Text
                sTitle = "Batch"
            ElseIf optProject.Checked = True Then
                ' SelectedItem is passed as it stands; when the project list is empty it is
                ' Nothing, and that value goes to the preview.
                sSearch = cboProject.SelectedItem
                sTitle = "Project"
            ElseIf optTech.Checked = True Then
                sSearch = cboTech.Text
                sTitle = "Tech"
            ElseIf optBookedOut.Checked = True Then
                ' BookedOut, Retired and Disposed need no search value and rely only on the date
                ' range.
                sTitle = "BookedOut"
            ElseIf optRetired.Checked = True Then
                sTitle = "Retired"
            ElseIf optDisposed.Checked = True Then
                sTitle = "Disposed"
            ElseIf optExportByBatch.Checked = True Then
                txtBatch2.Text = Trim(txtBatch2.Text)
                If txtBatch2.Text = "" Then Exit Sub
                ' The sample count is checked before GenerateGrid, so the user is never asked for
                ' a file name when the batch has no samples.
                If AreThereRecords("select id from samples where batchnumber='" & SqlTxt(txtBatch2.Text) & "';") = 0 Then
                    MsgBox("There are no samples with this batch number!", , "Cannot generate export!")
                    Exit Sub
                End If
                GenerateGrid("select * from samples where batchnumber='" & SqlTxt(txtBatch2.Text) & "' order by samplenumber;")
                ' Export options return here and never reach the preview below.
                Exit Sub
            ElseIf optExportByProject.Checked = True Then
                ' Uses the text of the second project list, so the export filter is whatever that
                ' list currently shows.
                If AreThereRecords("select id from samples where project='" & SqlTxt(cboProjects2.Text) & "';") = 0 Then
                    MsgBox("There are no samples with this project title!", , "Cannot generate export!")
                    Exit Sub
                End If
                GenerateGrid("select * from samples where project='" & SqlTxt(cboProjects2.Text) & "' order by samplenumber;")
                Exit Sub
            ElseIf optFreeSubs.Checked = True Then
                sTitle = "FreeSubs"
            End If

            '***********************************************************************************************
            ' Show preview
            '***********************************************************************************************
            Dim frm As New frmPreview

            ' The preview receives the report name, search value and both dates, then runs modally
            ' until it is closed.
            frm.ReportName = sTitle
            frm.Search = sSearch
            frm.DateFrom = dpkFrom.Value
            frm.DateTo = dpkTo.Value
            frm.ShowDialog()

        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "System Error")
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Receives a complete select statement; the save dialog comes first, so cancelling it skips
    ''' the query entirely.
    ''' </summary>
    Private Sub GenerateGrid(ByVal sql As String)

        Dim dtbExport As Data.DataTable
        Dim sFileName As String = ""
        Dim i As Integer
        Dim sColName As String

        ' get file to save grid to
        Dim dlgSave As New SaveFileDialog
        dlgSave.Title = "Save grid"
        dlgSave.Filter = "excel files (*.xls)|*.xls|All files (*.*)|*.*"
        dlgSave.ShowDialog()
        ' Cancelling the dialog leaves FileName empty, which ends the export with nothing written.
        If dlgSave.FileName = "" Then Exit Sub

        ' populate grid with data
        dtbExport = GetDataTable(sql)
        ' Binding the table makes the grid's first row show the field names, and the loop below
        ' reads that row to find custom columns.
        grdExport.DataSource = dtbExport
        dtbExport = Nothing
        ' retrieve column captions
        grdExport.Row = 0 ' get first row
        ' Only headers that exactly match User01 to User20 are replaced, each with the colcaption
        ' stored for that name, while every other column keeps its field name.
        For i = 0 To grdExport.Cols.Count - 1 ' all cols
            sColName = grdExport(grdExport.Row, i).ToString
            If sColName = "User01" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User01';", "ColCaption", "str", False)
            ElseIf sColName = "User02" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User02';", "ColCaption", "str", False)
            ElseIf sColName = "User03" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User03';", "ColCaption", "str", False)
            ElseIf sColName = "User04" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User04';", "ColCaption", "str", False)
            ElseIf sColName = "User05" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User05';", "ColCaption", "str", False)
            ElseIf sColName = "User06" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User06';", "ColCaption", "str", False)
            ElseIf sColName = "User07" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User07';", "ColCaption", "str", False)
            ElseIf sColName = "User08" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User08';", "ColCaption", "str", False)
            ElseIf sColName = "User09" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User09';", "ColCaption", "str", False)
            ElseIf sColName = "User10" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User10';", "ColCaption", "str", False)
            ElseIf sColName = "User11" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User11';", "ColCaption", "str", False)
            ElseIf sColName = "User12" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User12';", "ColCaption", "str", False)
            ElseIf sColName = "User13" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User13';", "ColCaption", "str", False)
            ElseIf sColName = "User14" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User14';", "ColCaption", "str", False)
            ElseIf sColName = "User15" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User15';", "ColCaption", "str", False)
            ElseIf sColName = "User16" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User16';", "ColCaption", "str", False)
            ElseIf sColName = "User17" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User17';", "ColCaption", "str", False)
            ElseIf sColName = "User18" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User18';", "ColCaption", "str", False)
            ElseIf sColName = "User19" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User19';", "ColCaption", "str", False)
            ElseIf sColName = "User20" Then
                grdExport(grdExport.Row, i) = GetField("select colcaption from columns where colname='User20';", "ColCaption", "str", False)
            End If
        Next

        ' send grid data to excel
        grdExport.SaveExcel(dlgSave.FileName, "Dalritro Export", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)

    End Sub

    ''' <summary>
    ''' Closes the form without producing a report or an export.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
