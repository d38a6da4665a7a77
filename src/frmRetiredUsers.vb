''' <summary>
''' Shows the users flagged as deleted in a list box and lets the operator reinstate one or remove
''' it for good. GetUsers fills the list on load and again after each change. It writes the boolean
''' as true for ACCESS and as 1 for MSSQL and MYSQL. Both buttons act on the selected name and ask
''' for confirmation first. Reinstating clears the flag and then calls ForceChange while the name is
''' still selected, because refreshing the list comes last.
''' </summary>
Public Class frmRetiredUsers

    Private Sub frmRetiredUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetUsers()

    End Sub

    ' Lists all the users who have been retired.
    ' They can be re-instated or deleted.
    Private Sub GetUsers()
        ' Stays Nothing unless one of the DbType branches below assigns it.
        Dim tbl As DataTable = Nothing

        Me.lstRetired.Items.Clear()

        If DbType = "ACCESS" Then tbl = GetDataTable("select username from users where deleted=true order by username;")
        If DbType = "MSSQL" Then tbl = GetDataTable("select username from users where deleted=1 order by username;")
        If DbType = "MYSQL" Then tbl = GetDataTable("select username from users where deleted=1 order by username;")

        ' Names are added in the order the query returns them, which is sorted by username.
        For Each ro As DataRow In tbl.Rows
            Me.lstRetired.Items.Add(ro("username").ToString)
        Next

        tbl = Nothing

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click

        Me.Close()

    End Sub

    Private Sub cmdReinstate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReinstate.Click

        ' A ListBox's Text is empty when nothing is selected, so the click does nothing in that
        ' case.
        If Me.lstRetired.Text = "" Then Exit Sub

        ' ask if they are sure
        If MsgBox("Are you sure you want to re-instate this user?", MsgBoxStyle.YesNo, "Re-instate user?") = MsgBoxResult.No Then Exit Sub

        ' The name passes through SqlTxt before it goes between the quotes; clearing deleted
        ' returns the user to the active set.
        If DbType = "ACCESS" Then DoSql("update users set deleted=false where username='" & SqlTxt(Me.lstRetired.Text) & "';", False)
        If DbType = "MSSQL" Then DoSql("update users set deleted=0 where username='" & SqlTxt(Me.lstRetired.Text) & "';", False)
        If DbType = "MYSQL" Then DoSql("update users set deleted=0 where username='" & SqlTxt(Me.lstRetired.Text) & "';", False)

        ' force user to change their password
        ' set new password to be their username
        ForceChange()

        ' refresh inactive users list.
        GetUsers()

        MsgBox("The user password has been set the same as the users logon name." & vbNewLine & vbNewLine & _
            "The user will be asked to change their password during their first logon attempt.", _
            MsgBoxStyle.OkOnly, "User has been re-instated.")

    End Sub

    ''' <summary>
    ''' This must run before GetUsers, which clears the list and with it the selection that both
    ''' updates here read.
    ''' </summary>
    Private Sub ForceChange()
        ' called when a user is reinstated.
        ' ensures a user has to change their password if
        ' it was reset at any point.

        If DbType = "ACCESS" Then DoSql("update users set forcechange=true where username='" & SqlTxt(Me.lstRetired.SelectedItem) & "';", False)
        If DbType = "MSSQL" Then DoSql("update users set forcechange=1 where username='" & SqlTxt(Me.lstRetired.SelectedItem) & "';", False)
        If DbType = "MYSQL" Then DoSql("update users set forcechange=1 where username='" & SqlTxt(Me.lstRetired.SelectedItem) & "';", False)

        ' The stored password is the selected name run through Encode with 456 and False, then
        ' through DownCode.
        DoSql("update users set userpassword='" & DownCode(Encode(Me.lstRetired.Text, 456, False)) _
                & "' where username='" & SqlTxt(Me.lstRetired.Text) & "';", False)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' delete a user completely from the system...

        If Me.lstRetired.Text = "" Then Exit Sub
        If MsgBox("Are you sure you want to delete this user?", MsgBoxStyle.YesNo, "Delete user?") = MsgBoxResult.No Then Exit Sub
        ' A second prompt is needed because this removes the row itself, not just a flag.
        If MsgBox("This action cannot be undone!" & vbNewLine & vbNewLine & "ARE YOU SURE?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

        ' ACCESS uses the delete * form; MSSQL and MYSQL use plain delete from.
        If DbType = "ACCESS" Then DoSql("delete * from users where username='" & SqlTxt(Me.lstRetired.Text) & "';", False)
        If DbType = "MSSQL" Then DoSql("delete  from users where username='" & SqlTxt(Me.lstRetired.Text) & "';", False)
        If DbType = "MYSQL" Then DoSql("delete  from users where username='" & SqlTxt(Me.lstRetired.Text) & "';", False)
        ' refresh inactive users list.
        GetUsers()
        MsgBox("The user has been deleted from the system.", MsgBoxStyle.OkOnly, "User deleted from system.")

    End Sub

End Class
