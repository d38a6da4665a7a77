''' <summary>
''' Shows the locks table in a grid, ordered by datetime, and lets the user delete one lock or every
''' lock. Each delete is followed by GetLocks, so the grid reloads from the table. The delete
''' statement depends on DbType. For ACCESS it uses the "delete *" form, and for MSSQL and MYSQL it
''' uses plain "delete". Any other DbType runs no delete, but the grid still reloads.
''' </summary>
Public Class frmLocks


    Private Sub frmLocks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetLocks()
    End Sub

    Private Sub GetLocks()
        Dim Dt As DataTable
        Dt = GetDataTable("select * from locks order by datetime;")
        grdLocks.DataSource = Dt
        Dt = Nothing
        ' The column is typed as DateTime so that the format applies, showing hours:minutes before
        ' year/month/day.
        grdLocks.Cols("DateTime").DataType = GetType(DateTime)
        grdLocks.Cols("DateTime").Format = "HH:mm yyyy/MM/dd"
        grdLocks.AutoSizeCols()

    End Sub

    Private Sub cmdRemoveAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Click
        ' Row is -1 when the grid has no current row, so remove-all does nothing unless some row
        ' is selected, even though it deletes every lock.
        If grdLocks.Row = -1 Then Exit Sub
        If MsgBox("You should ensure all users are logged out of the system before removeing all record locks!" & vbCrLf & vbCrLf & "Do you want to continue?", MsgBoxStyle.YesNo, "Remove all record locks?") = MsgBoxResult.No Then Exit Sub

        If DbType = "ACCESS" Then
            DoSQL("delete * from locks;", False)
        End If

        If DbType = "MSSQL" Then
            DoSQL("delete from locks;", False)
        End If

        If DbType = "MYSQL" Then
            DoSQL("delete from locks;", False)
        End If

        ' Reloads before the confirmation message, so the emptied grid shows behind it.
        GetLocks()
        MsgBox("All record locks have been removed.", , "Record locks removed.")

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim id As Integer = 0
        If grdLocks.Row = -1 Then Exit Sub

        ' Reads the id from the current row before asking, so the lock that is deleted is the one
        ' that was selected when the button was pressed.
        id = grdLocks.Item(grdLocks.Row, "id")
        If MsgBox("Are you sure you want to remove this lock?", MsgBoxStyle.YesNo, "Remove lock?") = MsgBoxResult.No Then Exit Sub

        If DbType = "ACCESS" Then
            DoSQL("delete * from locks where id=" & id & ";", False)
        End If

        If DbType = "MSSQL" Then
            DoSQL("delete from locks where id=" & id & ";", False)
        End If

        If DbType = "MYSQL" Then
            DoSQL("delete from locks where id=" & id & ";", False)
        End If

        ' Reloads so that the deleted lock disappears from the grid.
        GetLocks()

    End Sub

    Private Sub cmdExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        GetLocks()
    End Sub
End Class
