' Shows one stored message, or composes and sends a new one, on top of the messages and users
' tables. The caller sets MessageID, ReplyUser and MailType before showing the form, because Load
' reads them at once. Load fills the recipient list and then either loads the message by ID or
' sets up a blank form for sending. Replying opens a second copy of this form as a modal composer
' addressed to the original sender. Each query has an ACCESS form using true/false and an
' MSSQL/MYSQL form using 1/0.
Imports System.Data
Public Class frmMessage
    Public MessageID As String
    Public ReplyUser As String
    Public MailType As String

    Private Sub frmMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetTo()
        ' A zero ID means a new message. For example, cmdReply sets MessageID = 0, which becomes
        ' "0", so the button turns into Send.
        If CDbl(MessageID) <> 0 Then
            GetMessage()
        Else
            cmdReply.Text = "Send"
            txtFrom.Text = CurrentUser
        End If

        ' A reply goes back to a fixed person, so the recipient is locked.
        If ReplyUser <> "" Then
            cboTo.SelectedItem = ReplyUser
            cboTo.Enabled = False
        End If

        ' This runs after GetMessage, which hid the To combo, so a sent message shows its
        ' recipient again.
        If MailType = "Out" Then
            GetOut()
        End If


        ' Only a new message reaches this with an empty date, because GetMessage fills the date
        ' for stored ones.
        If txtDateTime.Text = "" Then
            txtDateTime.Text = Now.ToShortDateString
        End If
    End Sub
    Private Sub GetOut()
        cmdReply.Enabled = False

        Dim r As DataRow
        r = GetDataRow("select * from messages where id=" & MessageID & ";", False)

        lblTo.Visible = True
        cboTo.Visible = True
        ' Text is set rather than SelectedItem, so a recipient who is missing from the list still
        ' shows.
        cboTo.Text = r.Item("username").ToString
        cboTo.Enabled = False

        txtFrom.Text = CurrentUser
        txtFrom.Enabled = False

        txtMessage.Text = r.Item("message").ToString
        txtMessage.ReadOnly = True

        r = Nothing

    End Sub
    Private Sub GetTo()
        cboTo.Items.Clear()
        Dim dt As DataTable = Nothing

        Dim dr As DataRow

        ' The deleted flag is compared as a boolean in Access and as 0 in the other dialects.
        If DbType = "ACCESS" Then
            dt = GetDataTable("select username from users where deleted=false order by username;")
        End If
        If DbType = "MSSQL" Then
            dt = GetDataTable("select username from users where deleted=0 order by username;")
        End If
        If DbType = "MYSQL" Then
            dt = GetDataTable("select username from users where deleted=0 order by username;")
        End If

        For Each dr In dt.Rows
            ' The current user is left out, so nobody can pick themselves as recipient.
            If dr.Item("username").ToString <> CurrentUser Then
                cboTo.Items.Add(dr.Item("username").ToString)
            End If
        Next
        dt = Nothing

        If ReplyUser <> "" Then
            ' Any exception from the selection is ignored.
            Try
                cboTo.SelectedItem = ReplyUser
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub GetMessage()

        Dim r As DataRow
        r = GetDataRow("select * from messages where id=" & MessageID & ";", False)

        txtFrom.Text = r.Item("sender").ToString
        txtDateTime.Text = r.Item("datetime").ToString
        txtMessage.Text = r.Item("message").ToString

        lblTo.Visible = False
        cboTo.Visible = False

        ' Only incoming mail is marked read. Viewing sent mail leaves the recipient's read flag
        ' alone.
        If MailType = "In" Then
            If DbType = "ACCESS" Then
                DoSql("update messages set messageread=true where id=" & MessageID & ";", False)
            End If

            If DbType = "MSSQL" Then
                DoSql("update messages set messageread=1 where id=" & MessageID & ";", False)
            End If

            If DbType = "MYSQL" Then
                DoSql("update messages set messageread=1 where id=" & MessageID & ";", False)
            End If

        End If

    End Sub

    Private Sub cmdReply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReply.Click
        ' The button caption doubles as the mode flag. Load changes it to Send only for new
        ' messages.
        If cmdReply.Text = "Reply" Then
            If txtFrom.Text = "System" Then
                MsgBox("You cannot send messages to the System!", , "Cannot send message!")
                Exit Sub
            End If
        End If
        If cmdReply.Text = "Reply" Then
            ' The composer is modal, so this form waits and then closes below.
            Dim frm As New frmMessage
            frm.MessageID = 0
            frm.ReplyUser = txtFrom.Text
            frm.ShowDialog()
            frm = Nothing
        Else
            If cboTo.Text = "" Then
                MsgBox("You must select a recipient!", , "Cannot send message!")
                Exit Sub
            End If
            ' The new row stores cboTo as username (the recipient), the current user as sender,
            ' and an unread flag.
            If DbType = "ACCESS" Then
                DoSql("insert into messages (username, sender, message, datetime, messageread) values ('" & SqlTxt(cboTo.Text) & "', '" & SqlTxt(CurrentUser) & "', '" & SqlTxt(txtMessage.Text) & "', '" & SqlDate(Now) & "', false);", False)
            End If
            If DbType = "MSSQL" Then
                DoSql("insert into messages (username, sender, message, datetime, messageread) values ('" & SqlTxt(cboTo.Text) & "', '" & SqlTxt(CurrentUser) & "', '" & SqlTxt(txtMessage.Text) & "', '" & SqlDate(Now) & "', 0);", False)
            End If
            If DbType = "MYSQL" Then
                DoSql("insert into messages (username, sender, message, datetime, messageread) values ('" & SqlTxt(cboTo.Text) & "', '" & SqlTxt(CurrentUser) & "', '" & SqlTxt(txtMessage.Text) & "', '" & SqlDate(Now) & "', 0);", False)
            End If
        End If

        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

End Class
