''' <summary>
''' Shows a splash window with the product version, a demo marker and the DbType value in bold
''' Tahoma, then closes itself on the first tmrSplash tick.
''' </summary>
Public Class frmSplash


    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)

        ' get the version of the app for the lable
        lblVersion.Text = "Application Version: " & System.Windows.Forms.Application.ProductVersion

        If IsDemo = True Then
            lblVersion.Text = lblVersion.Text & " (Demo)"
        End If

        Dim fnt As New Font("Tahoma", 14, FontStyle.Bold)

        lblDbType.Text = ""
        lblDbType.Font = fnt
        lblDbType.Text = DbType

        ' Made visible and repainted at once so the labels show before Load returns.
        Me.Visible = True
        Me.Refresh()


    End Sub

    Private Sub tmrSplash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSplash.Tick

        ' Stopped first so this handler runs only once.
        tmrSplash.Enabled = False
        Me.Close()

    End Sub

  
End Class
