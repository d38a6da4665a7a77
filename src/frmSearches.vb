''' <summary>
''' Lists the saved searches from the searches table and lets the user pick one or delete one. The
''' chosen text is left in the public Search field for the caller to read after the form closes, and
''' an empty string means the user cancelled. A delete asks for confirmation, removes the matching
''' row, then reloads the list.
''' </summary>
Public Class frmSearches
    Public Search As String
    Private Sub frmSearches_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetSearches()
    End Sub
    Private Sub GetSearches()
        Dim Tbl As Data.DataTable
        Dim Rw As Data.DataRow
        ' Clearing first stops a reload after a delete from listing every entry twice.
        lstSearches.Items.Clear()

        Tbl = GetDataTable("select search from searches order by search;")
        For Each Rw In Tbl.Rows
            lstSearches.Items.Add(Rw("search"))
        Next

    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Search = lstSearches.Text
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Search = ""
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        If lstSearches.Text = "" Then Exit Sub
        If MsgBox("Are you sure you want to delete the selected search?", MsgBoxStyle.YesNo, "Delete previous search?") = MsgBoxResult.No Then Exit Sub

        DoSql("delete from searches where search='" & SqlTxt(lstSearches.Text) & "';", False)

        GetSearches()

    End Sub
End Class
