''' <summary>
''' Edits which users belong to the project held in Pr through a checked list box; Pr must be set
''' before the form loads. GetUsers lists undeleted users and ticks those already linked to the
''' project. While it runs, it raises SettingUp so that its own ticks do not trigger database
''' writes. Each later tick or untick writes to projectusers at once. The select-all and remove-all
''' buttons rewrite the project's rows and then call GetUsers to refresh the list, so closing the
''' form has nothing left to save.
''' </summary>
Public Class frmProjectUser
    Public Pr As String
    Private SettingUp As Boolean

    Private Sub frmProjectUser_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        modForms.GetForm(Me)
        GetUsers()
    End Sub

    Private Sub GetUsers()
        ' SettingUp stays true until the loop below finishes, so lstUsers_ItemCheck ignores every
        ' SetItemChecked call made here.
        SettingUp = True
        Dim dat As DataTable
        Dim sql As String
        lstUsers.Items.Clear()

        sql = ""
        dat = modADO.GetDataTable("select username from users where deleted=0 order by username;")
        For Each dr As DataRow In dat.Rows

            lstUsers.Items.Add(dr("username"))

        Next
        dat = Nothing

        Dim szUser As String

        For i As Integer = 0 To lstUsers.Items.Count - 1
            szUser = lstUsers.Items(i)
            sql = "select id from projectusers where username='" & modADO.SqlTxt(szUser) & "' and project='" & modADO.SqlTxt(Pr) & "';"
            ' A user is ticked only when the lookup returns exactly 1; any other result leaves the
            ' item unticked.
            If modADO.AreThereRecords(sql) = 1 Then
                lstUsers.SetItemChecked(i, True)
            Else
                lstUsers.SetItemChecked(i, False)
            End If
        Next
        SettingUp = False
    End Sub

    Private Sub lstUsers_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles lstUsers.ItemCheck
        If SettingUp = True Then Exit Sub

        ' ItemCheck fires before the box changes, so e.NewValue, not the item's current state,
        ' decides whether the link is inserted or deleted.
        If e.NewValue = CheckState.Checked Then
            modADO.DoSql("insert into projectusers (username, project) values ('" & modADO.SqlTxt(lstUsers.Items(e.Index).ToString) & "', '" & modADO.SqlTxt(Pr) & "');", False)
        Else
            modADO.DoSql("delete from projectusers where username='" & modADO.SqlTxt(lstUsers.Items(e.Index).ToString) & "' and project='" & modADO.SqlTxt(Pr) & "';", False)
        End If
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub

    Private Sub cmdSelect_Click(sender As System.Object, e As System.EventArgs) Handles cmdSelect.Click
        If MsgBox("Select all users, are you sure?", MsgBoxStyle.YesNo, "Select all?") = MsgBoxResult.No Then Exit Sub
        ' Clearing first means each undeleted user ends up with exactly one new link, even if some
        ' were already linked.
        modADO.DoSql("delete from projectusers where project='" & modADO.SqlTxt(Pr) & "';", False)
        Dim dat As DataTable
        dat = modADO.GetDataTable("select username from users where deleted=0;")
        For Each dr As DataRow In dat.Rows
            modADO.DoSql("insert into projectusers (username, project) values ('" & modADO.SqlTxt(dr("username")) & "', '" & modADO.SqlTxt(Pr) & "');", False)
        Next
        dat = Nothing
        GetUsers()
    End Sub

    Private Sub cmdDeSelect_Click(sender As System.Object, e As System.EventArgs) Handles cmdDeSelect.Click
        If MsgBox("Remove all users, are you sure?", MsgBoxStyle.YesNo, "Remove all?") = MsgBoxResult.No Then Exit Sub
        modADO.DoSql("delete from projectusers where project='" & modADO.SqlTxt(Pr) & "';", False)
        ' ADMIN is always re-linked, and so is the current user unless their name is "admin" in
        ' any letter case, so the project keeps these users after a remove-all.
        modADO.DoSql("insert into projectusers (username, project) values ('ADMIN', '" & modADO.SqlTxt(Pr) & "');", False)
        If CurrentUser.ToLower() <> "admin" Then
            modADO.DoSql("insert into projectusers (username, project) values ('" & modADO.SqlTxt(CurrentUser) & "', '" & modADO.SqlTxt(Pr) & "');", False)
        End If
        GetUsers()
    End Sub
End Class
