''' <summary>
''' Collects a database server name, user and password, putting focus on the server box each time
''' the form is activated. OK requires all three to be non-blank after trimming, then stores the
''' trimmed values in both the MS SQL and MySQL settings and closes with DialogResult.OK; Cancel
''' closes with DialogResult.Cancel and stores nothing.
''' </summary>
Public Class frmSqlConnection

    Private Sub frmSqlConnection_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        txtServer.Focus()
    End Sub

    Private Sub frmSqlConnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtUser.Text.Trim.Length = 0 Or txtServer.Text.Trim.Length = 0 Or txtPassword.Text.Trim.Length = 0 Then
            MsgBox("Please enter values in all fields.", MsgBoxStyle.Exclamation, "Data Validation")
        Else
            msSqlServer = txtServer.Text.Trim
            msSqlUser = txtUser.Text.Trim
            ' The password is trimmed as well, so leading or trailing spaces are dropped.
            msSqlPassword = txtPassword.Text.Trim
            mySqlServer = txtServer.Text.Trim
            mySqlUser = txtUser.Text.Trim
            mySqlPassword = txtPassword.Text.Trim
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
