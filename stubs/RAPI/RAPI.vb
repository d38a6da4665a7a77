' SKELETON (to be replaced): stand-in for OpenNETCF RAPI.
Namespace Global.OpenNETCF.Desktop.Communication
    Public Class RAPI
    End Class
End Namespace
