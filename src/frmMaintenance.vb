''' <summary>
''' Maintenance form whose buttons remove all record locks or run database updates after a Yes/No
''' prompt, or compact the database, reporting results in message boxes.
''' </summary>
Public Class frmMaintenance

    Private Sub frmMaintenance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)

        ' compacting is for Access databases only
        cmdCompact.Enabled = (DbType = "ACCESS")

    End Sub

    Private Sub cmdUnlockAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnlockAll.Click

        ' Only a No answer stops here; every lock is removed, so the prompt asks that other users
        ' be logged out first.
        If MsgBox("Are you sure you want to remove all record locks?" & vbCrLf & vbCrLf & _
                  "Ensure there are no other users logged into the system!", MsgBoxStyle.YesNo, "Remove all locks?") = MsgBoxResult.No Then Exit Sub

        UnLockAllRecords()
        MsgBox("All record locks have been removed.", MsgBoxStyle.OkOnly, "Locks removed")

    End Sub

    Private Sub cmdUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdates.Click

        If MsgBox("Run the database updates now?", MsgBoxStyle.YesNo, "Database updates?") = MsgBoxResult.No Then Exit Sub

        ' A True result shows the completion message, and False shows the failure message.
        If DoDatabaseUpdates() Then
            MsgBox("The database updates are complete.", MsgBoxStyle.OkOnly, "Database updates")
        Else
            MsgBox("The database updates did not complete!", MsgBoxStyle.OkOnly, "Database updates")
        End If

    End Sub

    Private Sub cmdCompact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCompact.Click
        ' Load enables this button only for Access databases.
        CompactDatabase()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

End Class
