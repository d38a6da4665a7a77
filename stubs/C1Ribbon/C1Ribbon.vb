' SKELETON (to be replaced): stand-in for ComponentOne C1Ribbon.
Namespace Global.C1.Win.C1Ribbon
    Public Class C1Ribbon
        Inherits System.Windows.Forms.Control
    End Class
    Public Class RibbonItem
        Inherits System.ComponentModel.Component
        Public Event Click As EventHandler
        Public Property Text As String
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
    End Class
    Public Class RibbonButton
        Inherits RibbonItem
    End Class
    Public Class RibbonGroup
        Inherits RibbonItem
    End Class
    Public Class RibbonTab
        Inherits RibbonItem
    End Class
    Public Class RibbonMenu
        Inherits RibbonItem
    End Class
    Public Class RibbonLabel
        Inherits RibbonItem
    End Class
    Public Class RibbonSeparator
        Inherits RibbonItem
    End Class
    Public Class RibbonComboBox
        Inherits RibbonItem
        Public Event SelectedIndexChanged As EventHandler
    End Class
    Public Class RibbonDatePicker
        Inherits RibbonItem
    End Class
    Public Class RibbonTextBox
        Inherits RibbonItem
    End Class
    Public Class RibbonToolBar
        Inherits RibbonItem
    End Class
    Public Class RibbonQat
        Inherits RibbonItem
    End Class
    Public Class RibbonConfigToolBar
        Inherits RibbonItem
    End Class
    Public Class RibbonApplicationMenu
        Inherits RibbonItem
    End Class
End Namespace
