''' <summary>
''' Lists projects by title and opens dialogs to add, edit or configure the selected one. Each list
''' row shows the project title and carries its ID as the value. Both edit paths lock the record by
''' title before opening the editor and unlock it once that modal dialog closes.
''' </summary>
Public Class frmProjectList

    Private Sub frmProjectList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)

        GetProjectList()
    End Sub

    Private Sub GetProjectList()
        Dim dt As DataTable
        ' The ID and projecttitle columns back ValueMember and DisplayMember below, so
        ' SelectedValue yields the ID and Text yields the title.
        dt = GetDataTable("select ID, projecttitle from projects order by projecttitle;")

        With lstProjects
            .DataSource = dt
            .DisplayMember = "ProjectTitle"
            .ValueMember = "ID"
        End With

        dt = Nothing
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        ' With no row selected there is no title to lock or edit.
        If lstProjects.SelectedIndex = -1 Then
            Exit Sub
        End If

        ' The lock is keyed by the displayed title, not the ID; if it is already held, the handler
        ' returns without any message.
        Dim lck As New clsLocks(lstProjects.Text)
        If lck.Locked Then
            lck = Nothing
            Exit Sub
        Else
            lck.LockRecord(lstProjects.Text, "Project", "")
            Dim frmPr As New frmProjects
            frmPr.AddEdit = "Edit"
            frmPr.Project = lstProjects.Text
            frmPr.ShowDialog()
            ' ShowDialog blocks, so the unlock runs only after the editor closes.
            lck.UnLockRecord(lstProjects.Text)
        End If
    End Sub

    Private Sub lstProjects_DoubleClick(sender As Object, e As EventArgs) Handles lstProjects.DoubleClick
        If lstProjects.SelectedIndex = -1 Then
            Exit Sub
        End If

        Dim lck As New clsLocks(lstProjects.Text)
        If lck.Locked Then
            lck = Nothing
            Exit Sub
        Else
            lck.LockRecord(lstProjects.Text, "Project", "")
            Dim frmPr As New frmProjects
            frmPr.AddEdit = "Edit"
            frmPr.Project = lstProjects.Text
            frmPr.ShowDialog()
            lck.UnLockRecord(lstProjects.Text)
            ' Unlike the Edit button, a double-click also closes this list after editing.
            Me.Close()
        End If

    End Sub

    Private Sub lstProjects_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstProjects.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, which disables every button that acts on a
        ' project.
        cmdEdit.Enabled = lstProjects.SelectedIndex >= 0
        cmdUsers.Enabled = lstProjects.SelectedIndex >= 0
        cmdUserFields.Enabled = lstProjects.SelectedIndex >= 0
        cmdColumns.Enabled = lstProjects.SelectedIndex >= 0
    End Sub

    Private Sub cmdUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUsers.Click
        Dim frmUsers As New frmProjectUser
        ' This dialog receives the title, while the user-field and column dialogs below receive
        ' the ID from SelectedValue.
        frmUsers.Pr = lstProjects.Text
        frmUsers.lblProjectName.Text = lstProjects.Text
        frmUsers.ShowDialog()
    End Sub

    Private Sub cmdUserFields_Click(sender As Object, e As EventArgs) Handles cmdUserFields.Click
        Dim frmUF As New frmUserFields
        frmUF.ProjectID = lstProjects.SelectedValue
        frmUF.lblHdr.Text = "User Field Setup - " & lstProjects.Text
        frmUF.ShowDialog()
    End Sub

    Private Sub cmdColumns_Click(sender As Object, e As EventArgs) Handles cmdColumns.Click
        Dim frmCols As New frmColumnSelect
        frmCols.ProjectID = lstProjects.SelectedValue
        frmCols.lblProjectName.Text = lstProjects.Text
        frmCols.ShowDialog()
    End Sub

    Private Sub cmdAddNew_Click(sender As Object, e As EventArgs) Handles cmdAddNew.Click
        Dim frm As New frmProjects
        frm.AddEdit = "Add"
        frm.ShowDialog()

        ' Reloading the list makes a newly added project appear.
        GetProjectList()
    End Sub

End Class
