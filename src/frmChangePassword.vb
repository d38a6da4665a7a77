''' <summary>
''' Lets a user replace their password: clicking the change button runs a chain of checks on the
''' old, new and confirmation boxes and stops at the first one that fails, with a message. The old
''' password is checked by passing it through Encode and DownCode and comparing the result with the
''' userpassword column for UserName, so UserName must be set before the form is used. When the
''' advancedsecurity setting is on, extra rules apply to length, overlap with the old password, and
''' the five stored history columns. On success the history columns shift down, the new encoded
''' password is written with the change time, forcechange is cleared, and the form closes.
''' </summary>
Public Class frmChangePassword

    ''' <summary>
    ''' Every query on this form filters the users table by this value, passed through SqlTxt before
    ''' it is put into the SQL text.
    ''' </summary>
    Public UserName As String

    Private Sub frmChangePassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
    End Sub
    Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChange.Click

        ' An empty box in any of the three fields stops the change before any database lookup is
        ' made.
        If txtOld.Text = "" Or txtNew.Text = "" Or txtCon.Text = "" Then
            MsgBox("You must supply all password information!", MsgBoxStyle.OkOnly, "Cannot change password!")
            Exit Sub
        End If

        ' A match needs the same Encode key 456 and flag that the save statements below use, since
        ' the stored value is compared as plain text.
        If DownCode(Encode(txtOld.Text, 456, False)) <> GetField("select userpassword from users where username='" & SqlTxt(UserName) & "';", "UserPassword", "str", False) Then
            MsgBox("The original password entered is not correct!", MsgBoxStyle.OkOnly, "Cannot change password!")
            Exit Sub
        End If

        ' This runs before the confirmation check, so identical old and new text is rejected even
        ' when the confirmation differs.
        If txtOld.Text = txtNew.Text Then
            MsgBox("You cannot use the same password!", MsgBoxStyle.OkOnly, "Cannot change password!")
            Exit Sub
        End If

        If txtNew.Text <> txtCon.Text Then
            MsgBox("Your new password and confirmation do not match!", MsgBoxStyle.OkOnly, "Cannot change password!")
            Exit Sub
        End If

        ' The stricter rules below run only when the advancedsecurity value converts to True.
        If CBool(GetField("select advancedsecurity from settings;", "Advancedsecurity", "bln", False)) = True Then
            'this area only applies if the SUPERVISOR has configured the system for 
            'enhanced security
            'first check to make sure their current password is good
            If DownCode(Encode(txtOld.Text, 456, False)) <> GetField("select userpassword from users where username='" & SqlTxt(UserName) & "';", "UserPassword", "str", False) Then
                MsgBox("The old password supplied is not correct!", MsgBoxStyle.OkOnly, "Cannot change password!")
                Exit Sub
            End If
            ' Rejects a new password that contains the old one or is contained in it. For example,
            ' old "secret1" and new "secret" fails because InStr finds "secret" at position 1.
            If InStr(txtOld.Text, txtNew.Text) > 0 Or InStr(txtNew.Text, txtOld.Text) > 0 Then
                MsgBox("You cannot use your user name as your password!", MsgBoxStyle.OkOnly, "Cannot change password!")
                Exit Sub
            End If
            ' Len counts characters, so "abc12" (5) fails and "abc123" (6) passes.
            If Len(txtNew.Text) < 6 Then
                MsgBox("Your password must contain at least 6 characters!", MsgBoxStyle.OkOnly, "Cannot change password!")
                Exit Sub
            End If
            'New password, so now check to make sure the passwords have no matching historical passwords
            Dim noMatch As Boolean = False
            Dim row As DataRow = GetDataRow("select * from users where username='" & SqlTxt(UserName) & "';", False)
            ' noMatch becomes True when any of old1 to old5 equals the encoded new password.
            If DownCode(Encode(txtNew.Text, 456, False)) = row("old1").ToString Then noMatch = True
            If DownCode(Encode(txtNew.Text, 456, False)) = row("old2").ToString Then noMatch = True
            If DownCode(Encode(txtNew.Text, 456, False)) = row("old3").ToString Then noMatch = True
            If DownCode(Encode(txtNew.Text, 456, False)) = row("old4").ToString Then noMatch = True
            If DownCode(Encode(txtNew.Text, 456, False)) = row("old5").ToString Then noMatch = True
            row = Nothing
            If noMatch = True Then
                MsgBox("You cannot use any of your last five passwords!", MsgBoxStyle.OkOnly, "Cannot change password!")
                Exit Sub
            End If
        End If

        'Save those prior passwords! Only saves 5 of them though
        DoSql("update users set old5=old4 where username='" & SqlTxt(UserName) & "';", False)
        ' The shifts run from oldest to newest, so each column copies its neighbour before that
        ' neighbour is overwritten, and the previous old5 value is dropped.
        DoSql("update users set old4=old3 where username='" & SqlTxt(UserName) & "';", False)
        DoSql("update users set old3=old2 where username='" & SqlTxt(UserName) & "';", False)
        DoSql("update users set old2=old1 where username='" & SqlTxt(UserName) & "';", False)
        ' This runs after old2 has taken old1, so old1 receives the current password before it is
        ' replaced below.
        DoSql("update users set old1=userpassword where username='" & SqlTxt(UserName) & "';", False)

        ' The date literal and boolean syntax differ by database: Access uses #...# and false,
        ' while the other two use quoted text and 0.
        If DbType = "ACCESS" Then
            DoSql("update users set userpassword='" & DownCode(Encode(txtNew.Text, 456, False)) & "', lastchanged=#" & SqlDate(CStr(Now)) & "#, forcechange=false where username='" & SqlTxt(UserName) & "';", False)
        End If
        If DbType = "MSSQL" Then
            DoSql("update users set userpassword='" & DownCode(Encode(txtNew.Text, 456, False)) & "', lastchanged='" & SqlDate(CStr(Now)) & "', forcechange=0 where username='" & SqlTxt(UserName) & "';", False)
        End If
        If DbType = "MYSQL" Then
            DoSql("update users set userpassword='" & DownCode(Encode(txtNew.Text, 456, False)) & "', lastchanged='" & SqlDate(CStr(Now)) & "', forcechange=0 where username='" & SqlTxt(UserName) & "';", False)
        End If

        MsgBox("Password updated!", MsgBoxStyle.OkOnly, "Update complete")
        ' Any failed check above exits before this point, which leaves the form open for another
        ' try.
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes the form without changing the database.
        Me.Close()
    End Sub

End Class
