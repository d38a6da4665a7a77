' SKELETON (to be replaced): stand-ins for the IDAutomation barcode controls.
Namespace Global.IDAutomation.Windows.Forms.LinearBarCode
    Public Class Barcode
        Inherits System.Windows.Forms.Control
    End Class
End Namespace
Namespace Global.IDAutomation.Windows.Forms.DataMatrixBarcode
    Public Class DataMatrixBarcode
        Inherits System.Windows.Forms.Control
    End Class
End Namespace
