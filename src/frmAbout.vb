''' <summary>
''' Dialog showing the product version, with " (Demo)" added when IsDemo is True, and the database
''' type. GetForm(Me) runs first on load, and OK just closes it.
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)

        ' version and database type, as the splash screen shows them
        lblVersion.Text = "Application Version: " & System.Windows.Forms.Application.ProductVersion

        If IsDemo = True Then
            lblVersion.Text = lblVersion.Text & " (Demo)"
        End If

        lblDbType.Text = DbType

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
