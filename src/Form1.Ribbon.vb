Imports System.Data.OleDb
Imports IDAutomation.Windows.Forms.LinearBarCode
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Drawing2D
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region "Ribbon and header handlers"

    Private Sub rbcmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdExit.Click, rbcmdExitHome.Click
        ' FormClosed ends the application.
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves both the context-menu item and the ribbon button, and it toggles
    ''' membership: the same click removes samples when My Samples is the location shown, and adds
    ''' them anywhere else.
    ''' </summary>
    Private Sub cmsSamplesAddMy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesAddMy.Click, rbcmdSamplesAddMy.Click
        ' In My Samples the button reads "Remove from My Samples" (treLocations_AfterSelect).
        If LocationSelected = "My Samples" Then
            RemoveFromMySamples()
        Else
            AddToMySamples()
        End If
        ' The fingerprint is taken after the change, so it already includes this user's edit.
        SetLastSampleCheck()
    End Sub

    ''' <summary>
    ''' The button toggles the panel: a click while the search panel is showing closes it, and any
    ''' other click opens it.
    ''' </summary>
    Private Sub rbcmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdSearch.Click
        If pnlSearch.Visible Then
            HideSearch()
        Else
            GetSearch()
        End If
    End Sub

    Private Sub rbcmdDBCompress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdDBCompress.Click
        modCompactDatabase.CompactDatabase()
    End Sub

    ''' <summary>
    ''' Dialogs that may change samples are followed by GetSamples and then SetLastSampleCheck. The
    ''' fingerprint comes after the reload, so it matches what the grid now shows.
    ''' </summary>
    Private Sub rbcmdDBMaintenance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdDBMaintenance.Click
        Dim f As New frmMaintenance
        f.ShowDialog()
        GetSamples()
        SetLastSampleCheck()
    End Sub

    Private Sub rbcmdMassUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdMassUnits.Click
        Dim f As New frmMassUnits
        f.ShowDialog()
    End Sub

    Private Sub rbcmdDisposalReasons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdDisposalReasons.Click
        Dim f As New frmDisposeReasons
        f.ShowDialog()
    End Sub

    Private Sub rbcmdAlertsSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdAlertsSetup.Click
        Dim f As New frmAlertSetup
        f.ShowDialog()
    End Sub

    Private Sub rbcmdAlertsCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdAlertsCheck.Click
        ' Cleared first so that a value left from an earlier run cannot start a search when this
        ' dialog sets nothing.
        AlertSearch = ""
        Dim f As New frmCheckDateAlerts
        f.ShowDialog()
        If AlertSearch = "" Then Exit Sub
        ' The alert's condition is shown through the search panel as a free SQL search, so closing
        ' the panel (HideSearch) returns to the location view.
        If Not pnlSearch.Visible Then GetSearch()
        txtSql.Text = AlertSearch
        StandardSearch()
        ' The count is refreshed after the search has replaced the grid's contents.
        GetSampleCount()
    End Sub

    Private Sub rbcmdMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdMessages.Click
        Dim f As New frmMessages
        f.ShowDialog()
        ' Recounts at once instead of waiting for tmrMessages. When no unread messages remain, the
        ' flashing stops and the button text goes back to "Messages".
        CheckForMessages()
    End Sub

    Private Sub rbcmdPortableAudit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdPortableAudit.Click
        Dim f As New frmAudit
        f.ShowDialog()
        GetSamples()
        SetLastSampleCheck()
    End Sub

    Private Sub rbcmdPortableSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdPortableSend.Click
        ' lblLocations is the "Upload Data to Mobile Device" form.
        Dim f As New lblLocations
        f.ShowDialog()
    End Sub

    Private Sub rbcmdPortableReceive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdPortableReceive.Click
        ' The received data can change samples, so the same reload and fingerprint follow as after
        ' the other dialogs.
        modPortable.ReceiveFromPortable()
        GetSamples()
        SetLastSampleCheck()
    End Sub

    ''' <summary>
    ''' Four scanning buttons share this handler. The sender is compared by reference to pick the
    ''' scanner's mode, and exactly one of the four tests matches, because Handles lists only these
    ''' buttons.
    ''' </summary>
    Private Sub rbcmdScanning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdScanningIn.Click, rbcmdScanningOut.Click, rbcmdScanningMove.Click, rbcmdScanningRetire.Click
        Dim f As New frmWedgeScanner
        If sender Is rbcmdScanningIn Then f.ActionType = "Bookin"
        If sender Is rbcmdScanningOut Then f.ActionType = "Bookout"
        If sender Is rbcmdScanningMove Then f.ActionType = "Move"
        If sender Is rbcmdScanningRetire Then f.ActionType = "Retire"
        f.ShowDialog()
        GetSamples()
        SetLastSampleCheck()
    End Sub

    Private Sub rbcmdReportsImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdReportsImport.Click
        Dim f As New frmImportExport
        f.ShowDialog()
        GetSamples()
        SetLastSampleCheck()
    End Sub

    Private Sub cboProjectMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProjectMain.SelectedIndexChanged
        ' FillProjectCombo clears the list (index -1) and GetSearch resets it while searching.
        If SettingUp Or cboProjectMain.SelectedIndex < 0 Or pnlSearch.Visible Then Exit Sub
        ' The name and ID are both updated before the reload. CurrentProjectID is also what
        ' BuildSelect reads to choose the project's columns or the default ones.
        CurrentProjectName = cboProjectMain.Text
        CurrentProjectID = GetProjectID(CurrentProjectName)
        GetSamples()
        SetLastSampleCheck()
        ' The box picture is redrawn only when grid view is chosen and the box panel is the one
        ' showing.
        If radGrid.Checked And pnlBox.Visible Then FillBoxGraphic()
    End Sub

    Private Sub cboProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProject.SelectedIndexChanged
        ' The search panel's project decides the column layout of the search results (DoGrid).
        If cboProject.SelectedIndex < 0 Then Exit Sub
        ' Only the ID changes here. CurrentProjectName stays as it was, and no reload happens
        ' until a search runs.
        CurrentProjectID = GetProjectID(cboProject.Text)
    End Sub

    ''' <summary>
    ''' "(All)", an empty name and a title with no matching project all give 0, which BuildSelect
    ''' treats as "use defaultcolumns". If several projects share a title, the first row's id is
    ''' returned.
    ''' </summary>
    Private Function GetProjectID(ByVal strProject As String) As Integer
        If strProject = "(All)" Or strProject = "" Then Return 0
        Dim dt As DataTable = DoParamSql("select id from projects where projecttitle=@p0;", strProject)
        If dt.Rows.Count = 0 Then Return 0
        Return CInt(dt.Rows(0)("id"))
    End Function

    Private Sub chkRetired_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRetired.CheckedChanged
        ' Toggling whether retired samples are shown reloads the list and refreshes the
        ' fingerprint.
        GetSamples()
        SetLastSampleCheck()
    End Sub

    Private Sub cmdExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpandAll.Click
        treLocations.ExpandAll()
    End Sub

    Private Sub radList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radList.CheckedChanged
        ' The box view exists for box nodes on the servers only (as treLocations_AfterSelect).
        If SettingUp Or DbType = "ACCESS" Then Exit Sub
        ' Image index 7 is lngLocationTypeEnum.SubLocation, a box. For any other node, or with no
        ' node selected, the view is left as it is.
        If IsNothing(treLocations.SelectedNode) OrElse treLocations.SelectedNode.ImageIndex <> 7 Then Exit Sub
        If radList.Checked Then
            pnlBox.Visible = False
            grdSamples.Visible = True
        Else
            grdSamples.Visible = False
            pnlBox.Visible = True
            FillBoxGraphic()
        End If
    End Sub

    Private Sub cmdSearchLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchLocation.Click
        ' A non-empty SearchLocation opens the picker in search mode; the choice comes back in it.
        Dim frm As New frmLocations
        frm.SearchLocation = txtSearchLocation.Text
        frm.CurrentLocation = txtSearchLocation.Text
        ' The text is replaced only on OK, but the include-subs check below runs even when the
        ' picker is cancelled.
        If frm.ShowDialog() = DialogResult.OK Then txtSearchLocation.Text = frm.SearchLocation
        ' "(All)" has no parent location whose sublocations could be included, so the box is
        ' cleared and disabled, the same rule cboLocation_SelectedIndexChanged keeps.
        If txtSearchLocation.Text = "(All)" Then
            chkIncludeSubs.Enabled = False
            chkIncludeSubs.Checked = False
        Else
            chkIncludeSubs.Enabled = True
        End If
    End Sub

    Private Sub cmdSearches_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearches.Click
        Const SEARCH_PREFIX As String = "select * from samples where "
        Dim frm As New frmSearches
        frm.ShowDialog()
        If String.IsNullOrEmpty(frm.Search) Then Exit Sub
        ' Saved searches hold the whole statement (StandardSearch); the box takes the condition.
        If frm.Search.StartsWith(SEARCH_PREFIX, StringComparison.OrdinalIgnoreCase) Then
            txtSql.Text = frm.Search.Substring(SEARCH_PREFIX.Length)
        Else
            txtSql.Text = frm.Search
        End If
        StandardSearch()
        GetSampleCount()
    End Sub

#End Region

#Region "System reports"

    ' The report kinds frmPreview knows, in the order of cboSystemReports' items.
    Private ReadOnly SystemReportKinds() As String = {"Sample", "Batch", "Project", "Tech", "BookedOut", "Retired", "Disposed", "FreeSubs"}

    ''' <summary>
    ''' Maps the combo's index onto SystemReportKinds. For example, index 4 gives "BookedOut", while
    ''' -1 or an index past the end gives "", which cmdRunReport treats as no report chosen.
    ''' </summary>
    Private Function SystemReportKind() As String
        Dim i As Integer = cboSystemReports.SelectedIndex
        If i < 0 Or i >= SystemReportKinds.Length Then Return ""
        Return SystemReportKinds(i)
    End Function

    Private Sub cboSystemReports_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSystemReports.SelectedIndexChanged
        Dim strKind As String = SystemReportKind()
        ' The free-text box is for sample and batch numbers, and the combo is for projects and
        ' technicians. The other kinds take no filter at all.
        txtRptFilter.Enabled = (strKind = "Sample" Or strKind = "Batch")
        cboRptFilter.Enabled = (strKind = "Project" Or strKind = "Tech")
        ' Only the history reports are limited to a period.
        dtpRptFrom.Enabled = (strKind = "Sample" Or strKind = "Batch" Or strKind = "Project" Or strKind = "Tech")
        dtpRptTo.Enabled = dtpRptFrom.Enabled
        lblRptFilterCriteria.Text = "Filter criteria"
        Select Case strKind
            Case "Sample"
                lblRptFilterCriteria.Text = "Sample number"
            Case "Batch"
                lblRptFilterCriteria.Text = "Batch number"
            Case "Project"
                lblRptFilterCriteria.Text = "Project"
                ' The combo is rebuilt on every change of report kind. The Project list holds only
                ' projects linked to the current user in projectusers, while the Tech list holds
                ' every user.
                cboRptFilter.Items.Clear()
                For Each dr As DataRow In DoParamSql("select project from projectusers where username=@p0 order by project;", CurrentUser).Rows
                    cboRptFilter.Items.Add(dr("project").ToString)
                Next
            Case "Tech"
                lblRptFilterCriteria.Text = "Technician"
                cboRptFilter.Items.Clear()
                For Each dr As DataRow In GetDataTable("select username from users order by username;").Rows
                    cboRptFilter.Items.Add(dr("username").ToString)
                Next
        End Select
    End Sub

    Private Sub cmdRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunReport.Click
        Dim strKind As String = SystemReportKind()
        Dim strSearch As String = ""
        If strKind = "" Then Exit Sub

        ' As frmReports: a report printer and the company details must be set up first.
        Dim reportPrinter As String = GetReg("Settings", "ReportPrinter", "x")
        If reportPrinter = "" Or reportPrinter = "x" Then
            MsgBox("There is no default Report Printer setup." & vbNewLine & vbNewLine & "Please set the Default Report Printer in the system settings.", , "Unable to generate report!")
            Exit Sub
        End If
        If AreThereRecords("select id from company;") = 0 Then
            MsgBox("You must setup your company information before you can print reports.", vbOKOnly, "Cannot view reports!")
            Exit Sub
        End If
        ' This check comes before the filter checks, so on Access the message shows whatever
        ' filter has been entered.
        If strKind = "FreeSubs" And DbType = "ACCESS" Then
            MsgBox("The sub locations report is not available for this database.", vbOKOnly, "Cannot view report!")
            Exit Sub
        End If

        Select Case strKind
            Case "Sample", "Batch"
                ' The trimmed text is written back into the box. A filter that is blank after
                ' trimming ends the run without a message.
                txtRptFilter.Text = Trim(txtRptFilter.Text)
                If txtRptFilter.Text = "" Then Exit Sub
                strSearch = txtRptFilter.Text
            Case "Project", "Tech"
                ' Project and Tech reports need a choice. The remaining kinds go to the preview
                ' with an empty search.
                If cboRptFilter.Text = "" Then Exit Sub
                strSearch = cboRptFilter.Text
        End Select

        Dim frm As New frmPreview
        frm.ReportName = strKind
        frm.Search = strSearch
        ' Both dates are always passed, even for kinds where the date pickers are disabled.
        frm.DateFrom = dtpRptFrom.Value
        frm.DateTo = dtpRptTo.Value
        frm.ShowDialog()
    End Sub

#End Region

End Class
