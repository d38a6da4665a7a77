' Shows ErrList, which must be set before the form loads, in a text box.
Option Explicit On 

Public Class frmImportErrorList

    Public ErrList As String = ""

    Private Sub frmImportErrorList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetForm(Me)

        txtErrList.Text = ErrList

    End Sub

End Class
