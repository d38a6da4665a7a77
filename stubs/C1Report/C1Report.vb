' SKELETON (to be replaced): stand-in for ComponentOne C1Report.
Namespace Global.C1.C1Report
    Public Class C1Report
        Inherits System.ComponentModel.Component
    End Class
End Namespace
