Imports System.Data.OleDb

Partial Public Class frmSplitSample
    Inherits System.Windows.Forms.Form

End Class
