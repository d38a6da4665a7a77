''' <summary>
''' Runs the logon dialog. On load it fills the user list from the users table and clears
''' CurrentUser. On OK or a dev-mode load, Login checks in order: maintenance shortcut, lockout,
''' password match, forced change, then 90-day expiry for non-ADMIN users when advanced security is
''' on. Only when every check passes does it set CurrentUser and close, so callers can test
''' CurrentUser for an empty string. Cancel and the maintenance path end the whole application.
''' </summary>
Public Class frmLogon

    Public LockUser As Boolean

    Private Sub frmLogon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetUsers()
        ' Stays empty unless Login succeeds, because Login sets it only just before closing.
        CurrentUser = ""
        If bDevMode Then
            txtPassword.Text = "admin"
            Call Login()
        End If
    End Sub

    Private Sub GetUsers()
        Dim strSql As String = "", dRow As DataRow, dTable As DataTable
        cboUsers.Items.Clear()
        ' The deleted flag is compared with false for Access but with 0 for SQL Server and MySQL.
        If DbType = "ACCESS" Then strSql = "select username from users where deleted=false order by username;"
        If DbType = "MSSQL" Then strSql = "select username from users where deleted=0 order by username;"
        If DbType = "MYSQL" Then strSql = "select username from users where deleted=0 order by username;"
        dTable = GetDataTable(strSql)
        For Each dRow In dTable.Rows
            cboUsers.Items.Add(dRow.Item("UserName"))
        Next
        dRow = Nothing
        dTable = Nothing
        Try
            ' Leaves no user preselected. Any exception from this is ignored.
            cboUsers.SelectedIndex = -1
        Catch ex As Exception
        End Try
    End Sub


    Private Sub Login()
        ' An empty password returns silently, with no message.
        If txtPassword.Text = "" Then Exit Sub
        ' The maintenance dialog runs instead of a normal logon. End then stops the application,
        ' so no later check is reached.
        If cboUsers.SelectedItem = "ADMIN" And LCase(txtPassword.Text) = "maintenance" Then
            Dim frm As New frmMaintenance
            frm.ShowDialog()
            frm = Nothing
            End
        End If
        ' Lockout is checked before the password, so a locked account gets this message whatever
        ' password is typed.
        If GetField("select lockedout from users where username='" & SqlTxt(cboUsers.SelectedItem) & "';", "lockedout", "bln", False) Then
            MsgBox("You are currently locked ouf of the system!" & vbCrLf & vbCrLf & "Contact the system Administrator.", MsgBoxStyle.OkOnly, "Account locked!")
            Exit Sub
        End If
        ' The typed text is passed through Encode with 456 and then DownCode. The result is
        ' compared as a string with the stored userpassword. On a mismatch the whole entry is
        ' selected for retyping.
        If DownCode(Encode(txtPassword.Text, 456, False)) <> GetField("select userpassword from users where username='" & SqlTxt(cboUsers.SelectedItem) & "';", "userpassword", "str", False) Then
            MsgBox("The password entered is not correct!", MsgBoxStyle.OkOnly, "Cannot log on!")
            txtPassword.SelectionStart = 0
            txtPassword.SelectionLength = Len(txtPassword.Text)
            txtPassword.Focus()
            Exit Sub
        End If

        'check for force password change
        If GetField("select forcechange from users where username='" & SqlTxt(cboUsers.SelectedItem) & "';", "forcechange", "bln", False) Then
            MsgBox("You must change your password before you can log on to the system!", MsgBoxStyle.OkOnly, "Password change required!")
            ' After the dialog Login exits with the form still open and CurrentUser empty, so the
            ' user must log on again.
            Dim changepw As New frmChangePassword
            changepw.UserName = cboUsers.SelectedItem
            changepw.ShowDialog()
            Exit Sub
        End If

        'check for password expiry (if not ADMIN)
        If cboUsers.SelectedItem <> "ADMIN" Then
            ' Expiry compares lastchanged with Now minus 90 days. For example, a change made 91
            ' days ago falls before that cutoff and forces a change; one made 89 days ago passes.
            If GetField("select advancedsecurity from settings;", "advancedsecurity", "bln", False) Then
                'force password change every 90 days
                If GetField("select lastchanged from users where username='" & SqlTxt(cboUsers.SelectedItem) & "';", "lastchanged", "dte", False) < DateAdd(DateInterval.Day, -90, Now) Then
                    MsgBox("Your current password has expired!" & vbCrLf & vbCrLf & "You must change your password before you can log on to the system!", MsgBoxStyle.OkOnly, "Password change required!")
                    Dim changepw As New frmChangePassword
                    changepw.UserName = cboUsers.SelectedItem
                    changepw.ShowDialog()
                    Exit Sub
                End If
            End If

        End If

        'all checks passed
        CurrentUser = cboUsers.SelectedItem
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Call Login()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        End
    End Sub

    ''' <summary>
    ''' Opens the change dialog for the selected user without logging on.
    ''' </summary>
    Private Sub lblChangePassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblChangePassword.Click
        Dim changepw As New frmChangePassword
        changepw.UserName = cboUsers.SelectedItem
        changepw.ShowDialog()
    End Sub

End Class
