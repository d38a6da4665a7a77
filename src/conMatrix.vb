''' <summary>Data Matrix element of the label designer.</summary>
Public Class conMatrix
    Inherits conBarcodeElement

    ''' <summary>
    ''' Gives the base a new Data Matrix barcode control, which it docks, hosts and forwards mouse
    ''' events from.
    ''' </summary>
    Public Sub New()
        MyBase.New(New IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode)
    End Sub

    Public ReadOnly Property bc As IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode
        Get
            Return CType(Barcode, IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode)
        End Get
    End Property

    ''' <summary>
    ''' Call after changing bc so the element is resized from the new Picture.
    ''' </summary>
    Public Sub RedrawMatrix()
        Redraw(bc.Picture)
    End Sub

End Class
