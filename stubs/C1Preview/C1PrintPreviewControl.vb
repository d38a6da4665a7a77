' SKELETON (to be replaced): stand-in for ComponentOne C1PrintPreviewControl.
Namespace Global.C1.Win.C1Preview
    Public Class C1PrintPreviewControl
        Inherits System.Windows.Forms.Control
    End Class
End Namespace
