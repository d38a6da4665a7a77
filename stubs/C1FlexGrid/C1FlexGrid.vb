' SKELETON (to be replaced): stand-in for ComponentOne C1FlexGrid.
Namespace Global.C1.Win.C1FlexGrid
    Public Class C1FlexGrid
        Inherits System.Windows.Forms.Control
        Public Event AfterSort As SortColEventHandler
        Public Event BeforeMouseDown As BeforeMouseDownEventHandler
        Public Event AfterSelChange As RangeEventHandler
    End Class
    Public Delegate Sub SortColEventHandler(sender As Object, e As SortColEventArgs)
    Public Delegate Sub BeforeMouseDownEventHandler(sender As Object, e As BeforeMouseDownEventArgs)
    Public Delegate Sub RangeEventHandler(sender As Object, e As RangeEventArgs)
    Public Class SortColEventArgs
        Inherits EventArgs
    End Class
    Public Class RangeEventArgs
        Inherits EventArgs
    End Class
    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs
    End Class
End Namespace
