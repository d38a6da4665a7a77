''' <summary>
''' Dialog that clears both the radExisting and radNew options on load, turns on cmdOK once either
''' one changes, and closes with DialogResult OK or Cancel.
''' </summary>
Public Class frmAccessDBSelect
    Private Sub frmAccessDBSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        radExisting.Checked = False
        radNew.Checked = False
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Setting DialogResult before Close makes ShowDialog return OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Cancel is returned whichever option is checked.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub radExisting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radExisting.CheckedChanged
        ' CheckedChanged also fires when a button is unchecked, and nothing here disables cmdOK
        ' again.
        cmdOK.Enabled = True
    End Sub

    Private Sub radNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNew.CheckedChanged
        cmdOK.Enabled = True
    End Sub
End Class
