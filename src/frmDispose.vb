''' <summary>
''' Lets the user pick one disposal reason from the reasons table rows of type 'Disp'. The chosen
''' text is left in Reason when the form closes.
''' </summary>
Public Class frmDispose
    Public Reason As String
    Private Sub frmDispose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetReasons()
    End Sub
    Private Sub GetReasons()
        lstDispose.Items.Clear()
        Dim tblReasons As DataTable = GetDataTable("select * from reasons where type='Disp' order by reason;")
        For Each row As DataRow In tblReasons.Rows
            lstDispose.Items.Add(row("reason"))
        Next
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' An empty Reason tells the caller that nothing was chosen.
        Reason = ""
        Me.Close()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Reason = lstDispose.Text
        Me.Close()
    End Sub
End Class
