''' <summary>
''' Three-way choice dialog: register, demo and cancel set Yes, No and Cancel as the DialogResult
''' and close, so the caller reads the choice from the value ShowDialog returns.
''' </summary>
Public Class frmRegister

    Private Sub cmdRegister_Click(sender As System.Object, e As System.EventArgs) Handles cmdRegister.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub cmdDemo_Click(sender As System.Object, e As System.EventArgs) Handles cmdDemo.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
