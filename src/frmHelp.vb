''' <summary>
''' Help form whose link labels each open a fixed web page in the default browser; each handler acts
''' alone on its own click, and nothing is shared.
''' </summary>
Public Class frmHelp
#Region " General "
    ''' <summary>
    ''' Process.Start hands a URL to the shell, which opens it in the default browser.
    ''' </summary>
    Private Sub llblManual_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblManual.LinkClicked
        System.Diagnostics.Process.Start("http://www.samplecare.example/manual")
    End Sub

    ''' <summary>
    ''' The event arguments are ignored, so any link area inside this label opens the same page.
    ''' </summary>
    Private Sub llblVideos_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblVideos.LinkClicked
        System.Diagnostics.Process.Start("http://www.samplecare.example/videos")
    End Sub

    Private Sub llblSupport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblSupport.LinkClicked
        ' Process.Start returns without waiting for the browser, and the form stays open.
        System.Diagnostics.Process.Start("http://www.samplecare.example/support")
    End Sub
#End Region


End Class
