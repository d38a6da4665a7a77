''' <summary>
''' Creates a new audit of the active samples at one chosen location, optionally including its
''' sublocations and locking those samples. The user picks a location through the frmLocations
''' dialog, which leaves its choice in MoveLocation. The create handler then validates the name and
''' location, counts the matching samples and asks for confirmation. It then inserts the audit
''' header, then writes one auditdata row and one history entry per sample, plus a lock row where
''' requested. The header insert must come first, because its new id is read from LastID and stamped
''' on every auditdata row.
''' </summary>
Public Class frmNewAudit

  Private Sub frmNewAudit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    GetForm(Me)
  End Sub

  Private Sub cmdSelectLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectLocation.Click
    Dim frm As New frmLocations
    frm.ShowDialog()
    frm.Dispose()
    ' The location comes from the shared MoveLocation value set by the dialog; if it is left
    ' empty, Create rejects the audit.
    txtLocation.Text = MoveLocation
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    Me.Close()
  End Sub

  Private Sub cmdCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCreate.Click
    Dim ans As MsgBoxResult
    ' Trimming runs before the checks, so a name made only of spaces counts as empty.
    TrimAllControls(Me)
    If txtDescription.Text = "" Then
      MsgBox("You must provide a name for the audit!", MsgBoxStyle.OkOnly, "Cannot create audit!")
      Exit Sub
    End If
    ' Names must be unique, and the check is an exact match on description.
    If AreThereRecords("select id from audits where description='" & SqlTxt(txtDescription.Text) & "';") > 0 Then
      MsgBox("An audit with this name already exists!", MsgBoxStyle.OkOnly, "Cannot create audit!")
      Exit Sub
    End If
    If txtLocation.Text = "" Then
      MsgBox("You must select a location to audit!", MsgBoxStyle.OkOnly, "Cannot create audit!")
      Exit Sub
    End If
    Dim lID As Long, dt As DataTable, sql As String = ""
    Dim lockID As Integer, subs As Integer
    If chkSubs.Checked = True Then
      ' Matches the location itself or any path starting with the location followed by " /". For
      ' example, "Freezer 1" matches "Freezer 1 / Shelf A" but not "Freezer 10". Retired and
      ' disposed samples are excluded.
      sql = "select id from samples where (location='" & SqlTxt(txtLocation.Text) & "' OR location like '" & CleanLike(txtLocation.Text) & " /%') and retired=0 and disposed=0"
      If AreThereRecords(sql) = 0 Then
        MsgBox("There are no samples in the selected location!", MsgBoxStyle.OkOnly, "Cannot create audit!")
        Exit Sub
      Else
        ' This query is reused twice: AreThereRecords counts it for the confirmation message, and
        ' GetDataTable loads the rows to audit.
        sql = "select samplenumber, location from samples where (location='" & SqlTxt(txtLocation.Text) & "' OR location like '" & CleanLike(txtLocation.Text) & " /%') and retired=0 and disposed=0 order by location, samplenumber;"
      End If
    End If
    If chkSubs.Checked = False Then
      sql = "select id from samples where location = '" & SqlTxt(txtLocation.Text) & "' and retired=0 and disposed=0;"
      If AreThereRecords(sql) = 0 Then
        MsgBox("There are no samples in the selected location!", MsgBoxStyle.OkOnly, "Cannot create audit!")
        Exit Sub
      Else
        sql = "select samplenumber, location from samples where location ='" & SqlTxt(txtLocation.Text) & "' and retired=0 and disposed=0 order by location, samplenumber;"
      End If
    End If
    ans = MsgBox("This will setup a new audit for " & AreThereRecords(sql) & " samples." & vbCrLf & vbCrLf & "Are you sure?", MsgBoxStyle.YesNo, "Create audit?")
    If ans = MsgBoxResult.No Then Exit Sub
    If chkLock.Checked = True Then
      ans = MsgBox("You have chosen to lock the samples in the audit." & vbCrLf & "Locked samples cannot be edited." & vbCrLf & vbCrLf & "Are you sure?", MsgBoxStyle.YesNo, "Lock samples?")
      If ans = MsgBoxResult.No Then Exit Sub
    End If

    ' subs and lockID turn the checkboxes into 1 or 0 for the MSSQL and MYSQL inserts; the ACCESS
    ' insert puts the Boolean values in directly.
    If chkSubs.Checked = True Then subs = 1 Else subs = 0
    If chkLock.Checked = True Then lockID = 1 Else lockID = 0
    If DbType = "ACCESS" Then
      DoSql("insert into audits (description, location, includesubs, locksamples, status) values ('" & SqlTxt(txtDescription.Text) & "', '" & SqlTxt(txtLocation.Text) & "', " & chkSubs.Checked & ", " & chkLock.Checked & ", 'Open');", False)
    End If
    If DbType = "MSSQL" Then
      DoSql("insert into audits (description, location, includesubs, locksamples, status) values ('" & SqlTxt(txtDescription.Text) & "', '" & SqlTxt(txtLocation.Text) & "', " & subs & ", " & lockID & ", 'Open');", False)
    End If
    If DbType = "MYSQL" Then
      DoSql("insert into audits (description, location, includesubs, locksamples, status) values ('" & SqlTxt(txtDescription.Text) & "', '" & SqlTxt(txtLocation.Text) & "', " & subs & ", " & lockID & ", 'Open');", False)
    End If
    ' Read straight after the header insert so each auditdata row links to this audit.
    lID = LastID
    dt = GetDataTable(sql)
    ' One progress step per sample, so the bar fills exactly when the loop ends.
    pBar.Maximum = dt.Rows.Count
    pBar.Visible = True
    For Each rw As DataRow In dt.Rows
      DoSql("insert into auditdata (auditid, samplenumber, location, checkinfo) values (" & lID & ", '" & SqlTxt(rw.Item("samplenumber")) & "', '" & SqlTxt(rw.Item("location")) & "', 'Not scanned');", False)
      AddHistory(rw.Item("samplenumber"), "New audit", "Sample added to audit " & txtDescription.Text, "", "")
      If chkLock.Checked = True Then
        ' A lock is added only when this sample number has none yet, so an existing lock of any
        ' type is left as it is.
        If AreThereRecords("select lockinfo from locks where lockinfo='" & SqlTxt(rw.Item("samplenumber")) & "';") = 0 Then
          If DbType = "MSSQL" Then DoSql("insert into locks (lockinfo, locktype, details, datetime, username) values ('" & SqlTxt(rw.Item("samplenumber")) & "', 'Audit', '" & SqlTxt(txtDescription.Text) & "', '" & SqlDate(Now) & "', '" & SqlTxt(CurrentUser) & "');", False)
          If DbType = "MYSQL" Then DoSql("insert into locks (lockinfo, locktype, details, datetime, username) values ('" & SqlTxt(rw.Item("samplenumber")) & "', 'Audit', '" & SqlTxt(txtDescription.Text) & "', '" & SqlDate(Now) & "', '" & SqlTxt(CurrentUser) & "');", False)
          ' The ACCESS form brackets the column names and wraps the date in # delimiters instead
          ' of quotes.
          If DbType = "ACCESS" Then DoSql("insert into locks ([lockinfo], [locktype], [details], [datetime], [username]) values ('" & SqlTxt(rw.Item("samplenumber")) & "', 'Audit', '" & SqlTxt(txtDescription.Text) & "', #" & SqlDate(Now) & "#, '" & SqlTxt(CurrentUser) & "');", False)
        End If
      End If
      pBar.Value += 1
    Next
    MsgBox("Audit setup complete.", MsgBoxStyle.OkOnly, "Setup complete")
    Me.Close()
  End Sub
End Class
