''' <summary>Code128 element of the label designer.</summary>
Public Class conBC128
    Inherits conBarcodeElement

    ''' <summary>
    ''' Gives the base a new linear barcode control, which it docks, hosts and forwards mouse events
    ''' from.
    ''' </summary>
    Public Sub New()
        MyBase.New(New IDAutomation.Windows.Forms.LinearBarCode.Barcode)
    End Sub

    Public ReadOnly Property bc As IDAutomation.Windows.Forms.LinearBarCode.Barcode
        Get
            Return CType(Barcode, IDAutomation.Windows.Forms.LinearBarCode.Barcode)
        End Get
    End Property

    ''' <summary>
    ''' Resizes the element from the barcode's current Picture.
    ''' </summary>
    Public Sub Redraw128()
        Redraw(bc.Picture)
    End Sub

End Class
