Partial Class frmSample
    Inherits System.Windows.Forms.Form

End Class
