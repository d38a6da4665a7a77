''' <summary>
''' Maintains the list of disposal reasons, stored as rows of type 'Disp' in the reasons table. It
''' loads them when the form opens, adds a typed-in reason after a duplicate check, and deletes the
''' selected reason after the user confirms. Each add or delete reruns GetReasons so the list box
''' matches the table again. The SQL is written once per DbType because the Access form brackets the
''' type column.
''' </summary>
Public Class frmDisposeReasons
    Private Sub frmDisposeReasons_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetReasons()
    End Sub
    Private Sub GetReasons()
        lstDispose.Items.Clear()
        ' Skips the fetch when the count query finds no Disp rows, which leaves the list empty.
        If AreThereRecords("select id from reasons where type='Disp';") = 0 Then
            Exit Sub
        End If
        Dim tblReasons As DataTable = GetDataTable("select * from reasons where type='Disp' order by reason;")
        For Each row As DataRow In tblReasons.Rows
            lstDispose.Items.Add(row("reason").ToString)
        Next

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim sReason As String
        sReason = Trim(InputBox("Enter the new disposal reason:", "New disposal reason", ""))
        If sReason = "" Then Exit Sub
        ' Refuses duplicates so each Disp reason is stored once. The input is trimmed first, so "
        ' Lost " is checked as "Lost".
        If AreThereRecords("select id from reasons where reason='" & SqlTxt(sReason) & "' and type='Disp';") > 0 Then
            MsgBox("This reason already exists in the list!", MsgBoxStyle.Exclamation, "Cannot add reason!")
            Exit Sub
        End If
        If DbType = "ACCESS" Then
            DoSql("insert into reasons (reason, [type]) values ('" & SqlTxt(sReason) & "', 'Disp');", False)
        End If
        If DbType = "MSSQL" Then
            DoSql("insert into reasons (reason, type) values ('" & SqlTxt(sReason) & "', 'Disp');", False)
        End If
        If DbType = "MYSQL" Then
            DoSql("insert into reasons (reason, type) values ('" & SqlTxt(sReason) & "', 'Disp');", False)
        End If
        GetReasons()
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' With nothing selected Text is empty, so there is nothing to delete.
        If lstDispose.Text = "" Then Exit Sub
        If MsgBox("Are you sure you want to delete this disposal reason?", MsgBoxStyle.YesNo, "Delete reason?") = MsgBoxResult.No Then Exit Sub
        If DbType = "ACCESS" Then
            ' Deletes every Disp row whose reason equals the selected text, so duplicate rows
            ' would all be removed together.
            DoSql("delete * from reasons where reason='" & SqlTxt(lstDispose.Text) & "' and [type]='Disp';", False)
        End If
        If DbType = "MSSQL" Then
            DoSql("delete  from reasons where reason='" & SqlTxt(lstDispose.Text) & "' and type='Disp';", False)
        End If
        If DbType = "MYSQL" Then
            DoSql("delete from reasons where reason='" & SqlTxt(lstDispose.Text) & "' and type='Disp';", False)
        End If

        GetReasons()
    End Sub
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
End Class
