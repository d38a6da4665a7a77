''' <summary>
''' Shows the free sub-locations of one location, meaning those whose sample number is still null,
''' in id order. The user's choice is written to SubLocation, or an empty string on cancel. The
''' caller must set Loc before showing the form; if Loc is empty, the form reports it and closes
''' without querying.
''' </summary>
Public Class frmSelectSub
    Public Loc As String = ""
    Private Sub frmSelectSub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        If Loc = "" Then
            MsgBox("Unable to load sub locations!", , "No location specified!")
            Me.Close()
            Exit Sub

        End If
        GetSubs()
    End Sub
    Private Sub GetSubs()
        Dim Tbl As Data.DataTable
        Dim Rw As Data.DataRow
        Dim Sql As String = ""
        lstSubs.ClearSelected()
        ' The null test is written for each database type, using IS NULL for MSSQL and the
        ' isnull() function for MySQL.
        If DbType = "MSSQL" Then Sql = "select xy from sublocations where location='" & SqlTxt(Loc) & "' and samplenumber is null order by id;"
        If DbType = "MYSQL" Then Sql = "select xy from sublocations where location='" & SqlTxt(Loc) & "' and isnull(samplenumber) order by id;"
        Tbl = GetDataTable(Sql)
        For Each Rw In Tbl.Rows
            lstSubs.Items.Add(Rw("xy"))
        Next
        Tbl = Nothing
        ' Preselecting the first entry means pressing OK without clicking still returns a
        ' sub-location.
        If lstSubs.Items.Count > 0 Then lstSubs.SelectedIndex = 0

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        SubLocation = ""
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        SubLocation = lstSubs.Text
        Me.Close()

    End Sub
End Class
