''' <summary>
''' Shows the current user's received and sent messages in two grids, lets the user open, send or
''' delete messages, and reloads both grids after each change. GetMessages fills both grids, then
''' DoGrid sets column types, visibility and captions. Clicks on a grid and tab changes enable the
''' Open and Delete buttons only when the selected row has a numeric id. They also record which grid
''' is active in the Mail field. ReadMessage uses that field to pick the grid and the message id,
''' and it and the send and delete handlers all call GetMessages again afterwards.
''' </summary>
Public Class frmMessages

    ''' <summary>
    ''' Holds "In" or "Out" for the grid last used; ReadMessage reads it to choose the grid and
    ''' passes it on as the dialog's MailType.
    ''' </summary>
    Dim Mail As String = Nothing

    Private Sub frmMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GetMessages()

        SetHeader(Me)
    End Sub

    Private Sub GetMessages()
        Dim dTable As DataTable = Nothing
        ' The inbox holds rows whose username is the current user, oldest first. If DbType matches
        ' none of the three values, dTable stays Nothing and the inbox is bound to Nothing.
        If DbType = "ACCESS" Then
            dTable = GetDataTable("select * from messages where username='" & SqlTxt(CurrentUser) & "' order by datetime;")
        End If
        If DbType = "MSSQL" Then
            dTable = GetDataTable("select * from messages where username='" & SqlTxt(CurrentUser) & "' order by datetime;")
        End If
        If DbType = "MYSQL" Then
            dTable = GetDataTable("select * from messages where username='" & SqlTxt(CurrentUser) & "' order by datetime;")
        End If
        grdInBox.DataSource = dTable

        ' The sent list uses the same table but matches the sender column against the current user
        ' instead.
        If DbType = "ACCESS" Then
            dTable = GetDataTable("select * from messages where sender='" & SqlTxt(CurrentUser) & "' order by datetime;")
        End If
        If DbType = "MSSQL" Then
            dTable = GetDataTable("select * from messages where sender='" & SqlTxt(CurrentUser) & "' order by datetime;")
        End If
        If DbType = "MYSQL" Then
            dTable = GetDataTable("select * from messages where sender='" & SqlTxt(CurrentUser) & "' order by datetime;")
        End If
        grdSent.DataSource = dTable

        ' After every reload the selection returns to row 0 and both buttons are disabled. Open
        ' and Delete stay off until a click or tab change finds a numeric id in the current row.
        Mail = "In"
        grdSent.Row = 0
        grdInBox.Row = 0

        dTable = Nothing

        DoGrid()

        cmdOpenMessage.Enabled = False
        cmdDelete.Enabled = False

    End Sub

    Private Sub ReadMessage()

        Dim Message As String = ""

        ' A row whose id is not numeric leaves without opening anything.
        If Mail = "In" And IsNumeric(grdInBox.Item(grdInBox.Row, "id")) Then
            Message = grdInBox.Item(grdInBox.Row, "id")
        ElseIf Mail = "Out" And IsNumeric(grdSent.Item(Me.grdSent.Row, "id")) Then
            Message = grdSent.Item(Me.grdSent.Row, "id")
        Else
            Exit Sub
        End If

        Dim frm As New frmMessage
        frm.MessageID = Message
        frm.MailType = Mail
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

        ' Reloading after the modal dialog closes refreshes both grids from the database.
        GetMessages()

    End Sub

    ''' <summary>
    ''' Must run after binding, because it refers to columns by name, and those names come from the
    ''' messages table.
    ''' </summary>
    Private Sub DoGrid()
        ' SET UP DATATYPES FOR THE COLUMNS SO THEY SORT
        ' IN THE IN BOX
        grdInBox.Cols("datetime").DataType = GetType(DateTime)
        grdInBox.Cols("messageread").DataType = GetType(Boolean)
        ' The inbox hides username because every row there is the current user. The sent grid
        ' below shows username as "To" and hides sender instead.
        grdInBox.Cols("id").Visible = False
        grdInBox.Cols("deleted").Visible = False
        grdInBox.Cols("username").Visible = False
        grdInBox.Cols("message").Caption = "Message"
        grdInBox.Cols("sender").Caption = "From"
        grdInBox.Cols("datetime").Caption = "Date"
        grdInBox.Cols("messageread").Caption = "Read"
        grdInBox.AutoSizeCols()
        ' The message column is widened after AutoSizeCols, so the auto-size does not override its
        ' fixed width of 300.
        grdInBox.Cols("message").Width = 300

        ' SET UP DATATYPES FOR THE COLUMNS SO THEY SORT
        ' IN THE SENT BOX
        grdSent.Cols("datetime").DataType = GetType(DateTime)
        grdSent.Cols("messageread").DataType = GetType(Boolean)
        grdSent.Cols("id").Visible = False
        grdSent.Cols("deleted").Visible = False
        grdSent.Cols("username").Caption = "To"
        grdSent.Cols("message").Caption = "Message"
        grdSent.Cols("sender").Visible = False
        grdSent.Cols("datetime").Caption = "Date"
        grdSent.Cols("messageread").Caption = "Read"
        grdSent.AutoSizeCols()
        grdSent.Cols("message").Width = 300
    End Sub

    Private Sub cmdOpenMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenMessage.Click
        ReadMessage()
    End Sub

    Private Sub grdInBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInBox.DoubleClick
        ReadMessage()
    End Sub

    Private Sub grdSent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSent.DoubleClick
        ReadMessage()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' A single row in the inbox grid is treated as having no message to delete.
        If grdInBox.Rows.Count = 1 Then
            Exit Sub
        End If
        ' Delete always works on the inbox's current row, whichever tab was last used. It runs
        ' only when the messageread text equals "1"; otherwise the user sees a refusal box.
        Dim read$ = grdInBox.Item(grdInBox.Row, "messageread").ToString
        If read = "1" Then
            DoSql("delete from messages where id=" & grdInBox.Item(grdInBox.Row, "id").ToString & ";", False)
            GetMessages()
        Else
            MsgBox("You cannot delete an unread message!", , "Cannot delete message!")
        End If
    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim frm As New frmMessage
        ' Opens the message dialog with MessageID 0 and an empty ReplyUser and no MailType set,
        ' then reloads both grids after it closes.
        frm.MessageID = 0
        frm.ReplyUser = ""
        frm.ShowDialog()
        frm = Nothing
        GetMessages()
    End Sub

    Private Sub grdInBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdInBox.Click
        If IsNumeric(grdInBox.Item(grdInBox.Row, "id")) Then
            cmdOpenMessage.Enabled = True
            cmdDelete.Enabled = True
        Else
            cmdOpenMessage.Enabled = False
            cmdDelete.Enabled = False
        End If
        ' Sets the inbox as the grid ReadMessage will use.
        Mail = "In"
    End Sub

    Private Sub grdSent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSent.Click
        ' The sent grid can enable Open but never enables Delete.
        If IsNumeric(grdSent.Item(Me.grdSent.Row, "id")) Then
            cmdOpenMessage.Enabled = True
        Else
            cmdOpenMessage.Enabled = False
        End If
        Mail = "Out"
    End Sub

    Private Sub tabMessages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMessages.SelectedIndexChanged
        ' Tab index 0 is treated as the inbox. Any other tab checks the sent grid and turns Delete
        ' off.
        If tabMessages.SelectedIndex = 0 Then
            If IsNumeric(grdInBox.Item(grdInBox.Row, "id")) Then
                cmdOpenMessage.Enabled = True
                cmdDelete.Enabled = True
            Else
                cmdOpenMessage.Enabled = False
                cmdDelete.Enabled = False
            End If

        Else
            If IsNumeric(grdSent.Item(Me.grdSent.Row, "id")) Then
                cmdOpenMessage.Enabled = True
            Else
                cmdOpenMessage.Enabled = False
            End If
            cmdDelete.Enabled = False
        End If
    End Sub
End Class
