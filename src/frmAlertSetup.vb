''' <summary>
''' Lets the current user create and delete date alerts, each tied to a project, batch or sample and
''' to one date field, and shows the stored alerts in a grid. On load the project list is filled,
''' and selecting its first entry cascades through the project and batch handlers, each refilling
''' the next combo and selecting its first item. The form-level ProjectID is set by the project
''' handler and read by GetDateHeadings to label the two user-field options. Adding and removing
''' both write to the alerts table and then call GetAlerts, which rebinds the grid and hides rows
''' for projects the user is not listed on.
''' </summary>
Public Class frmAlertSetup

    ''' <summary>
    ''' Id of the project named in cboProject; it stays 0 until a project is selected, so headings
    ''' read before then query projectid 0.
    ''' </summary>
    Private ProjectID As Integer = 0

    ''' <summary>
    ''' Order matters here: filling the combo selects the first project, whose handler sets
    ''' ProjectID, so the later GetDateHeadings call reads that project's headings.
    ''' </summary>
    Private Sub frmAlertSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetHeader(Me)

        'get a list of projects for the user
        FillProjectCombo()

        'get the date alerts fields for the selected project
        GetDateHeadings()

        'get the list of alerts for this user
        GetAlerts()

        'set the current date in the date picker
        dpkDate.Value = Now()
    End Sub

    Private Sub FillProjectCombo()
        Dim dTbl As DataTable
        Dim drRow As DataRow
        Dim stxt As String


        cboProject.Items.Clear()

        ' Only projects the current user is listed on in projectusers are offered.
        stxt = "select project from projectusers where username='" & SqlTxt(CurrentUser) & "' order by project;"
        dTbl = GetDataTable(stxt)
        For Each drRow In dTbl.Rows
            cboProject.Items.Add(drRow.Item("Project").ToString)
        Next
        drRow = Nothing
        dTbl = Nothing

        ' Selecting index 0 raises SelectedIndexChanged, which loads batches and ProjectID; with
        ' no projects the assignment throws and the empty catch leaves nothing selected.
        Try
            cboProject.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub GetDateHeadings()
        ' The two date options take their labels from the userfields rows user19 and user20 of the
        ' current ProjectID, so each project shows its own names for these fields.
        opt19.Text = GetField("select fieldtext from userfields where projectid=" & ProjectID & " AND fieldname='user19';", "fieldtext", "str", False)
        opt20.Text = GetField("select fieldtext from userfields where projectid=" & ProjectID & " AND fieldname='user20';", "fieldtext", "str", False)
    End Sub

    ''' <summary>
    ''' The three scope options enable only the combos their level needs: project alone, project and
    ''' batch, or all three.
    ''' </summary>
    Private Sub optProject_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optProject.CheckedChanged
        cboProject.Enabled = True
        cboBatch.Enabled = False
        cboSample.Enabled = False
    End Sub

    Private Sub optBatch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBatch.CheckedChanged
        cboProject.Enabled = True
        cboBatch.Enabled = True
        cboSample.Enabled = False
    End Sub

    Private Sub optSample_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSample.CheckedChanged
        cboProject.Enabled = True
        cboBatch.Enabled = True
        cboSample.Enabled = True
    End Sub

    Private Sub cboProject_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProject.SelectedIndexChanged
        Dim dTbl As DataTable
        Dim drRow As DataRow
        Dim stxt As String

        cboBatch.Items.Clear()

        ' Batches are the distinct batch numbers found among the samples of the chosen project.
        stxt = "select distinct batchnumber from samples where project='" & SqlTxt(cboProject.Text) & "' order by batchnumber;"
        dTbl = GetDataTable(stxt)
        For Each drRow In dTbl.Rows
            cboBatch.Items.Add(drRow.Item("batchnumber").ToString)
        Next
        dTbl = Nothing

        ' The id is looked up by project title, the same text the combo shows, before the headings
        ' are refreshed.
        ProjectID = GetField("SELECT id FROM projects WHERE projecttitle='" & SqlTxt(cboProject.Text) & "'", "id", "int", False)
        GetDateHeadings()

        Try
            cboBatch.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboBatch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBatch.SelectedIndexChanged
        Dim dTbl As DataTable
        Dim drRow As DataRow
        Dim stxt As String

        cboSample.Items.Clear()

        ' Samples are listed by batch number only, then the first one is selected.
        stxt = "select samplenumber from samples where batchnumber='" & SqlTxt(cboBatch.Text) & "' order by samplenumber;"
        dTbl = GetDataTable(stxt)
        For Each drRow In dTbl.Rows
            cboSample.Items.Add(drRow.Item("samplenumber").ToString)
        Next
        dTbl = Nothing

        Try
            cboSample.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when an option is unchecked, so each handler acts only when its
    ''' own option becomes checked.
    ''' </summary>
    Private Sub optDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDate.CheckedChanged
        If optDate.Checked Then
            dpkDate.Enabled = True
            txtDays.Enabled = False
            txtMonths.Enabled = False
            txtYears.Enabled = False
        End If
    End Sub

    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRange.CheckedChanged
        If optRange.Checked Then
            dpkDate.Enabled = False
            txtDays.Enabled = True
            txtMonths.Enabled = True
            txtYears.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The result of KeysIntegerOnly becomes Handled, so any key it returns True for is discarded.
    ''' </summary>
    Private Sub txtDays_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDays.KeyPress
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtMonths_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMonths.KeyPress
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtYears_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYears.KeyPress
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    ''' <summary>
    ''' At most one of days, months and years holds text: typing in one clears the other two, and
    ''' the empty-text exit stops those clears from clearing back in turn.
    ''' </summary>
    Private Sub txtDays_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDays.TextChanged
        If txtDays.Text = "" Then Exit Sub
        txtMonths.Text = ""
        txtYears.Text = ""
    End Sub

    Private Sub txtMonths_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMonths.TextChanged
        If txtMonths.Text = "" Then Exit Sub
        txtDays.Text = ""
        txtYears.Text = ""
    End Sub

    Private Sub txtYears_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYears.TextChanged
        If txtYears.Text = "" Then Exit Sub
        txtDays.Text = ""
        txtMonths.Text = ""
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim stxt As String = ""
        Dim changeThisOption As Boolean
        Dim atype As String
        Dim aproject As String
        Dim abatch As String
        Dim asample As String
        Dim auserfieldtxt As String
        Dim auserfieldcode As String
        Dim adate As String
        Dim adays As String
        Dim amonths As String
        Dim ayears As String

        ' A project is needed for every alert type, so the save stops early without one.
        If cboProject.Text = "" Then
            MsgBox("You must select a project for the alert!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, "Cannot save alert!")
            Exit Sub
        End If

        changeThisOption = False

        'request for alert name
        Do
            ' The flag starts True on each pass and drops to False when the name already exists,
            ' so the loop repeats until the name is unused or the reply is empty, which is also
            ' what InputBox returns on Cancel.
            changeThisOption = True
            stxt = InputBox("Please enter the name for the new date alert", "New date alert")
            If AreThereRecords("select alertname from alerts where alertname='" & SqlTxt(stxt) & "';") > 0 Then
                changeThisOption = False
                MsgBox("The alert name already exists!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, "Cannot save alert!")
            End If
        Loop Until changeThisOption Or stxt = ""

        ' An empty name means the user gave up, so nothing is written.
        If stxt = "" Then
            MsgBox("The alert was not saved!", MsgBoxStyle.OkOnly + MsgBoxStyle.DefaultButton1, "Save cancelled!")
            Exit Sub
        End If

        Dim indexCode As String = ""
        adays = ""
        amonths = ""
        ayears = ""
        adate = ""
        auserfieldtxt = ""
        atype = ""
        aproject = ""
        abatch = ""
        asample = ""

        ' Scope fields are filled only down to the chosen level; if no scope option is checked,
        ' atype and the project fields stay empty.
        If optProject.Checked Then
            aproject = cboProject.Text
            abatch = ""
            asample = ""
            atype = "Project"
        End If
        If optBatch.Checked Then
            aproject = cboProject.Text
            abatch = cboBatch.Text
            asample = ""
            atype = "Batch"
        End If
        If optSample.Checked Then
            aproject = cboProject.Text
            abatch = cboBatch.Text
            asample = cboSample.Text
            atype = "Sample"
        End If
        ' The index stored with the alert is "19" or "20" for the user fields and "00" for the
        ' introduction date.
        If opt19.Checked Then
            auserfieldtxt = opt19.Text
            indexCode = "19"
        End If
        If opt20.Checked Then
            auserfieldtxt = opt20.Text
            indexCode = "20"
        End If
        If optIntro.Checked Then
            auserfieldtxt = "Introduction date"
            indexCode = "00"
        End If
        If optDate.Checked Then
            ' The date goes through its short-date text, so the time of day from the picker is
            ' dropped.
            adate = SqlDate(dpkDate.Value.ToShortDateString)
        End If
        ' Later checks would override earlier ones, but the TextChanged handlers leave at most one
        ' box filled; for example, months "3" stores days '', months '3', years ''.
        If optRange.Checked Then
            If Not txtDays.Text = "" Then
                adays = txtDays.Text
                amonths = ""
                ayears = ""
            End If
            If Not txtMonths.Text = "" Then
                adays = ""
                amonths = txtMonths.Text
                ayears = ""
            End If
            If Not txtYears.Text = "" Then
                adays = ""
                amonths = ""
                ayears = txtYears.Text
            End If
        End If

        ' A date alert writes alertdate and leaves days, months and years out; a range alert
        ' writes those three and leaves alertdate out.
        If optDate.Checked Then
            DoSql("insert into alerts (alertname, alerttype, project, batchnumber, samplenumber, userfield, alertdate, userfieldindex) values ('" & SqlTxt(stxt) & "', '" & atype & "', '" & SqlTxt(aproject) & "', '" & SqlTxt(abatch) & "', '" & SqlTxt(asample) & "', '" & SqlTxt(auserfieldtxt) & "', '" & adate & "', '" & indexCode & "');", False)
        Else
            DoSql("insert into alerts (alertname, alerttype, project, batchnumber, samplenumber, userfield, days, months, years, userfieldindex) values ('" & SqlTxt(stxt) & "', '" & atype & "', '" & SqlTxt(aproject) & "', '" & SqlTxt(abatch) & "', '" & SqlTxt(asample) & "', '" & SqlTxt(auserfieldtxt) & "', '" & SqlTxt(adays) & "', '" & SqlTxt(amonths) & "', '" & SqlTxt(ayears) & "', '" & indexCode & "');", False)
        End If

        ' Reload so the new alert appears, subject to the same project filter.
        GetAlerts()
    End Sub

    Private Sub GetAlerts()
        Dim dTbl As DataTable
        Dim longueur As Integer
        Dim stxt2 As String

        ' Every alert is loaded; rows the user may not see are hidden afterwards, not left out of
        ' the query.
        dTbl = GetDataTable("select * from alerts order by alertname;")
        grdAlerts.DataSource = dTbl
        dTbl = Nothing

        'hide the id column
        grdAlerts.Cols("id").Visible = False
        ' The stored field index is only for internal use, so it is hidden like the id.
        grdAlerts.Cols("userfieldindex").Visible = False

        'change the caption of the column headings
        grdAlerts.Cols("alertname").Caption = "Alert name"
        grdAlerts.Cols("alerttype").Caption = "Type"
        grdAlerts.Cols("project").Caption = "Project"
        grdAlerts.Cols("batchnumber").Caption = "Batch number"
        grdAlerts.Cols("samplenumber").Caption = "Sample number"
        grdAlerts.Cols("userfield").Caption = "User field"
        grdAlerts.Cols("alertdate").Caption = "Date"
        grdAlerts.Cols("days").Caption = "Days"
        grdAlerts.Cols("months").Caption = "Months"
        grdAlerts.Cols("years").Caption = "Years"

        'autosize the columns to display information better
        grdAlerts.AutoSizeCols()

        'read information from the grid one at a time, and set the ones where the current user has no right on the project...
        'to be invisible
        longueur = grdAlerts.Rows.Count - 1
        ' Row 0 is treated as the heading row, so data rows run from 1; with 4 alerts Rows.Count
        ' is 5 and the loop runs 1 to 4, issuing one projectusers query per row.
        For count As Integer = 1 To longueur
            stxt2 = "select id from projectusers where username='" & SqlTxt(CurrentUser) & "' and project='" & SqlTxt(grdAlerts(count, "project").ToString) & "';"
            If AreThereRecords(stxt2) = 0 Then
                'set it to invisible
                grdAlerts.Rows(count).Visible = False
            End If
        Next
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim aid As String

        ' Nothing is removed when the grid has no data rows or the heading row is current.
        If grdAlerts.Rows.Count <= 1 OrElse grdAlerts.Row < 1 Then Exit Sub

        ' The id comes from the hidden id column of the current row.
        aid = grdAlerts(grdAlerts.Row, "id").ToString

        If MsgBox("Are you sure you want to remove this alert?", MsgBoxStyle.YesNo, "Remove Alert?") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Deletion is by id, then the grid is reloaded to show the change.
        DoSql("delete from alerts where id=" & aid & ";", False)

        GetAlerts()
    End Sub

End Class
