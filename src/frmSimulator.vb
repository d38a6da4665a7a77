''' <summary>
''' Lets a user pick an audit and one of its locations, scan sample numbers into a list, and then
''' write the list into the auditdata table. Two panels in the same spot are swapped by SelectAudits
''' and SelectSamples: picking an audit fills lstLocation, and picking a location opens the scanning
''' panel. AddSample and the Enter key build up lstSamples, where each entry is "samplenumber -
''' location". The Audit menu item later splits each entry back into those two parts and writes one
''' row for each.
''' </summary>
Public Class frmSimulator

    Private Sub frmSimulator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetForm(Me)
        pnlAudits.Visible = True
        pnlSamples.Visible = False
        ' Both panels are placed at the same corner, so only the one made visible shows.
        pnlSamples.Top = 4
        pnlSamples.Left = 4

        GetAudits()

    End Sub

    Private Sub GetAudits()

        Dim tv As DataTable
        Dim rv As DataRow

        lstAudit.Items.Clear()

        tv = GetDataTable("select description from audits order by description;")

        For Each rv In tv.Rows

            lstAudit.Items.Add(rv("description"))

        Next

        tv = Nothing

        ' Setting SelectedIndex fires lstAudit_SelectedIndexChanged, which fills the locations.
        ' When no audits exist, index 0 is out of range and the exception is swallowed, so the
        ' form opens empty.
        Try
            lstAudit.SelectedIndex = 0
        Catch ex As Exception
        End Try

    End Sub

    Private Sub lstLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim tv As DataTable
        Dim rv As DataRow

        Dim LongLoc As String
        Dim AuditID As Long
        Dim IncludeSubs As Boolean

        lstLocation.Items.Clear()
        If lstAudit.Text = "" Then Exit Sub

        rv = GetDataRow("select * from audits where description='" & SqlTxt(lstAudit.Text) & "';")
        AuditID = rv("id")
        IncludeSubs = Convert.ToBoolean(rv("includesubs"))
        LongLoc = rv("location")

        rv = Nothing

        If Not IncludeSubs Then
            lstLocation.Items.Add(LongLoc)
            Exit Sub
        End If

        tv = GetDataTable("select longlocation from locations where longlocation='" & SqlTxt(LongLoc) & "' OR longlocation like '" & CleanLike(LongLoc) & " /%' order by longlocation;")

        For Each rv In tv.Rows

            lstLocation.Items.Add(rv("longlocation"))

        Next

        tv = Nothing

    End Sub

    Private Sub AddSample()

        txtSample.Text = Trim(txtSample.Text)
        If txtSample.Text = "" Then Exit Sub

        ' The input is upper-cased before lookup, so the stored sample numbers and external
        ' references must match in upper case.
        txtSample.Text = UCase(txtSample.Text)

        Dim SampleNumber As String = ""

        ' The scan is first tried as a sample number, then as an external reference. An external
        ' reference is swapped for its sample number, so the list only ever holds sample numbers.
        If AreThereRecords("select id from samples where samplenumber='" & SqlTxt(txtSample.Text) & "';") = 0 Then

            If AreThereRecords("select id from samples where externalref='" & SqlTxt(txtSample.Text) & "';") = 0 Then
                MsgBox("The sample scanned cannot be found!", MsgBoxStyle.OkOnly, "Cannot locate sample!")
                Exit Sub
            Else
                SampleNumber = GetField("select samplenumber from samples where externalref='" & SqlTxt(txtSample.Text) & "';", "samplenumber", "str")
            End If

        Else
            SampleNumber = txtSample.Text
        End If

        'Check if duplicate

        Dim l As String = ""
        Dim i As Integer

        ' Each entry is joined after a line feed, and the search includes a leading line feed and
        ' a trailing " - ". It therefore matches only a whole number at the start of an entry, so
        ' "AB1" does not match "XAB1 - Shelf".
        For i = 0 To lstSamples.Items.Count - 1
            l += vbLf & lstSamples.Items(i).ToString
        Next

        If InStr(l, vbLf & SampleNumber & " - ") > 0 Then
            MsgBox("Sample already in list!", MsgBoxStyle.OkOnly, "Cannot add sample!")
            txtSample.SelectionStart = 0
            txtSample.SelectionLength = Len(txtSample.Text)
            txtSample.Focus()
        Else
            lstSamples.Items.Add(SampleNumber & " - " & lstLocation.Text)
            txtSample.Text = ""
            txtSample.Focus()
        End If

        ' This runs on both the duplicate and the added path and leaves the last entry selected.
        lstSamples.SelectedIndex = lstSamples.Items.Count - 1

    End Sub

    Private Sub AuditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuditToolStripMenuItem.Click

        If lstSamples.Items.Count = 0 Then
            MsgBox("No samples have been scanned!", MsgBoxStyle.OkOnly, "Cannot send audit data!")
            Exit Sub
        End If

        Dim strSample As String
        Dim sl As String = ""
        Dim ScanLoc As String

        ' The audit id is found by description, so descriptions are assumed to be unique.
        Dim AuditID As Long = GetField("select id from audits where description='" & SqlTxt(lstAudit.Text) & "';", "id", "lng")
        Dim i As Integer
        Dim pos As Integer

        For i = 0 To lstSamples.Items.Count - 1

            lstSamples.SelectedIndex = i
            Refresh()

            strSample = lstSamples.Items(i)
            ' The first hyphen splits the entry, so a sample number containing a hyphen would be
            ' cut short. For "AB12 - Shelf", pos is 6: pos-2 keeps 4 characters ("AB12"), and
            ' Len-pos-1 = 12-6-1 keeps 5 ("Shelf").
            pos = InStr(strSample, "-")
            strSample = GetLeft(strSample, pos - 2)
            ' The stored location is recorded alongside the scanned one, so later checks can
            ' compare where the sample should be with where it was found.
            sl = GetField("select location from samples where samplenumber='" & SqlTxt(strSample) & "';", "location", "str") 'Get existing location

            ScanLoc = lstSamples.Items(i)
            ScanLoc = Trim(GetRight(ScanLoc, Len(ScanLoc) - pos - 1)) 'Get scanned location

            ' There is one row per audit and sample. A rescan overwrites the earlier scan and
            ' clears any exception set on it.
            If AreThereRecords("select id from auditdata where auditid=" & AuditID & " and samplenumber='" & SqlTxt(strSample) & "';") = 0 Then
                'Add record
                DoSql("insert into auditdata (auditid, samplenumber, location, scanlocation, datetime, technician, checkinfo) values (" & AuditID & ", '" & SqlTxt(strSample) & "', '" & SqlTxt(sl) & "', '" & SqlTxt(ScanLoc) & "', '" & SqlDate(Now) & "', '" & SqlTxt(CurrentUser) & "', 'Scanned');")
            Else
                'Update
                DoSql("update auditdata set location='" & SqlTxt(sl) & "', scanlocation='" & SqlTxt(ScanLoc) & "', datetime='" & SqlDate(Now) & "', technician='" & SqlTxt(CurrentUser) & "', exception=null, checkinfo='Scanned' where auditid=" & AuditID & " and samplenumber='" & SqlTxt(strSample) & "';")
            End If

            ' Together with the selection and Refresh above, this shows progress entry by entry
            ' while the rows are written.
            lstSamples.Items(i) &= " - Sent"

        Next

        MsgBox("Audit data sent.", MsgBoxStyle.OkOnly, "Records sent.")
        lstSamples.Items.Clear()
        SelectAudits()

    End Sub

    Private Sub SelectAudits()
        pnlSamples.Visible = False
        pnlAudits.Visible = True
    End Sub

    Private Sub SelectSamples()
        pnlAudits.Visible = False
        pnlSamples.Visible = True
        lblLocation.Text = "Selected location: " & lstLocation.Text
        txtSample.Focus()
    End Sub

    Private Sub SelectAuditLocationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAuditLocationToolStripMenuItem.Click
        SelectAudits()
    End Sub

    Private Sub ScanSamplesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScanSamplesToolStripMenuItem.Click
        SelectSamples()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        If lstSamples.Items.Count > 0 Then
            ' Answering Yes only leaves the form open so the list can still be sent from the Audit
            ' menu. Answering No closes the form and discards the scans.
            If MsgBox("You have scanned samples!" & vbCrLf & vbCrLf & "Do you want to save this data?", MsgBoxStyle.YesNo, "Save audit data?") = MsgBoxResult.Yes Then Exit Sub
        End If

        Close()

    End Sub

    Private Sub lstAudit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAudit.SelectedIndexChanged

        Dim tv As DataTable
        Dim rv As DataRow

        Dim LongLoc As String
        Dim AuditID As Long
        Dim IncludeSubs As Boolean

        lstLocation.Items.Clear()
        If lstAudit.Text = "" Then Exit Sub

        rv = GetDataRow("select * from audits where description='" & SqlTxt(lstAudit.Text) & "';")
        AuditID = rv("id")
        ' When subs are excluded, only the audit's own location is offered.
        IncludeSubs = Convert.ToBoolean(rv("includesubs"))
        LongLoc = rv("location")

        rv = Nothing

        If Not IncludeSubs Then
            lstLocation.Items.Add(LongLoc)
            Exit Sub
        End If

        ' The pattern takes the location plus everything under it with " /" as the separator.
        ' "Freezer 1" matches "Freezer 1 / Rack A" but not "Freezer 10".
        tv = GetDataTable("select longlocation from locations where longlocation='" & SqlTxt(LongLoc) & "' OR longlocation like '" & CleanLike(LongLoc) & " /%' order by longlocation;")

        For Each rv In tv.Rows

            lstLocation.Items.Add(rv("longlocation"))

        Next

        tv = Nothing

    End Sub

    Private Sub lstLocation_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLocation.SelectedIndexChanged

        ' Clearing the list also fires this event with empty text, which is ignored here. Only a
        ' real choice switches to the scanning panel.
        If lstLocation.Text = "" Then Exit Sub

        SelectSamples()

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        AddSample()
    End Sub

    Private Sub txtSample_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSample.KeyPress
        ' Enter, as sent by a scanner or the keyboard, adds the sample. The letter s in either
        ' case always passes. Any other key is accepted or suppressed by the result of
        ' KeysIntegerOnly, since Handled set to True drops the key.
        If e.KeyChar = Chr(13) Then
            AddSample()
        Else
            If e.KeyChar = "s" Or e.KeyChar = "S" Then Exit Sub
            e.Handled = KeysIntegerOnly(e.KeyChar)
        End If
    End Sub

End Class
