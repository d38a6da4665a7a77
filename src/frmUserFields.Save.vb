' Saves captions and mandatory flags for twenty numbered user fields of the current ProjectID.
' cmdOK_Click validates the text boxes: every caption must be non-blank and unique, and when the
' settings row enables DropDownEdit, each ticked field among the first ten must have drop-down
' rows. It then writes the userfields and columns tables, renames matching labelelements and
' alerts rows from the OldCaption values, clears Changed and closes the form. The cmdDD buttons
' open frmDDData modally for one index. The cmdM buttons toggle a red marker and write a mandatory
' flag straight to the database.
Partial Public Class frmUserFields
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of the three validation passes shows its own message box and returns before anything is
    ''' written. Me.Controls holds only the form's direct children, so the txtUser and chkMand
    ''' controls must sit directly on the form for the by-name lookups below to find them.
    ''' </summary>
    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        Dim Ctl As Control
        Dim C As Integer
        Dim Ctl2 As Control
        Dim cnt As Integer
        Dim Temp(10) As String
        Dim dr As DataRow
        Dim DD As Boolean
        Dim Sql As String
        Dim ddtxt As TextBox
        Dim chkM As CheckBox
        Dim i As Integer

        'check for blank descriptions
        Dim Blank As Boolean = False
        ' The loop keeps going after a blank is found and trims every box in place, so all
        ' captions are saved without leading or trailing spaces.
        For Each Ctl In Me.Controls
            If Ctl.GetType.ToString = "System.Windows.Forms.TextBox" Then
                Ctl.Text = Trim(Ctl.Text)
                If Ctl.Text.Length = 0 Then
                    Blank = True
                End If
            End If
        Next
        If Blank Then
            MsgBox("You must supply a caption for each user field!", MsgBoxStyle.Exclamation, "Cannot save changes!")
            Exit Sub
        End If

        Dim Dupe As Boolean = False
        ' For each text box this counts how many controls have the same Text. The box always
        ' matches itself, so C > 1 means another control shares the caption; two boxes both
        ' reading Notes give C = 2 for each. Ctl2 ranges over every control, not just text boxes,
        ' so a caption equal to any other control's Text is also counted.
        For Each Ctl In Me.Controls
            If Ctl.GetType.ToString = "System.Windows.Forms.TextBox" Then
                C = 0
                For Each Ctl2 In Me.Controls
                    Try
                        ' A text box whose own text is exactly .., m or Alert is left out, so its
                        ' C stays 0.
                        If Ctl.Text <> ".." And Ctl.Text <> "m" And Ctl.Text <> "Alert" Then
                            If Ctl.Text = Ctl2.Text Then
                                C = C + 1
                            End If
                        End If
                    Catch
                    End Try
                Next
                If C > 1 Then Dupe = True
            End If
        Next
        If Dupe Then
            MsgBox("Each user field must have a unique caption!", MsgBoxStyle.Exclamation, "Cannot save changes!")
            Exit Sub
        End If

        'check for dropdowns
        dr = GetDataRow("select * from settings;", False)
        ' DD is read from the DropDownEdit column of the row returned for the settings query; when
        ' it is false the whole drop-down check is skipped.
        DD = Convert.ToBoolean(dr.Item("DropDownEdit"))
        If DD Then
            Sql = ""
            ' Only fields 1 to 10 take part, the same indexes the ten cmdDD buttons use. A field
            ' is listed when its chkMand box is ticked and AreThereRecords gives 0 for its ddindex
            ' in this project. For example, chkMand3 ticked with no dropdown row for ddindex=3
            ' adds txtUser3's caption as one line.
            For i = 1 To 10
                chkM = Me.Controls("chkMand" & i)
                If chkM.Checked Then
                    If AreThereRecords("select id from dropdown where ddindex=" & i & " and projectid=" & ProjectID) = 0 Then
                        ddtxt = Me.Controls("txtUser" & i)
                        Sql = Sql & ddtxt.Text & vbNewLine
                    End If
                End If
            Next
            ' Sql serves here as a message buffer, not a query. Any text in it means at least one
            ' field failed, and all failing captions are shown together before the save is
            ' abandoned.
            If Sql.Length > 0 Then
                Sql = "The following fields are mandatory but do not have any drop down items:" & vbNewLine & vbNewLine & Sql
                MsgBox(Sql, MsgBoxStyle.Exclamation, "Data Validation")
                Exit Sub
            End If
        End If

        ' All three checks above must pass before anything is written. From here each statement is
        ' sent on its own, so a failure partway leaves the earlier rows updated. Any exception in
        ' these two loops is reported and ends the save before the label and alert updates and
        ' Close.
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim txt As String = ""
            ' Each index from 1 to 20 needs both a txtUser and a chkMand control; if one is absent
            ' the lookup gives Nothing, the property access throws, and the Catch below reports
            ' it. Rows are keyed by User plus Format(cnt, "00"), so cnt = 7 targets User07 and cnt
            ' = 12 targets User12.
            For cnt = 1 To 20
                txt = "update userfields set "
                Dim txtUser As TextBox = Me.Controls("txtUser" & cnt)
                Dim chkMand As CheckBox = Me.Controls("chkMand" & cnt)
                ' The caption goes through SqlTxt before being placed in quotes, and mandatory is
                ' written as 1 or 0 from the check box state.
                txt = txt & "fieldtext='" & SqlTxt(txtUser.Text) & "', " & _
                    "mandatory=" & IIf(chkMand.Checked, "1", "0")
                txt = txt & " where fieldname='User" & Format(cnt, "00") & "' " & _
                        "AND ProjectID=" & ProjectID
                DoSql(txt, False)
            Next

            'update columns table
            For cnt = 1 To 20
                ' colname uses the same User01 to User20 keys as the userfields loop, and
                ' colcaption gets the same SqlTxt-wrapped caption.
                txt = "update columns set "
                Dim txtUser As TextBox = Me.Controls("txtUser" & cnt)
                txt = txt & "colcaption='" & SqlTxt(txtUser.Text) & "', " & _
                    "colshow="
                ' The test lowercases the caption first, so a box left as User Field 4 writes
                ' colshow=0 and hides its column, while a renamed one such as Serial No writes 1.
                txt = txt & IIf(txtUser.Text.ToLower.StartsWith("user field"), "0", "1")
                txt = txt & " where colname='User" & Format(cnt, "00") & "' " & _
                          "AND ProjectID=" & ProjectID
                DoSql(txt, False)
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Cannot save changes!")
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

        'update labelelements
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser1.Text) & "' where " & _
                 "datafield='" & SqlTxt(OldCaption1) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser2.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption2) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser3.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption3) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser4.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption4) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser5.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption5) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser6.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption6) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser7.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption7) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser8.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption8) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser9.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption9) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser10.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption10) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser11.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption11) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser12.Text) & "' where " & _
                     "datafield='" & SqlTxt(OldCaption12) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser13.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption13) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser14.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption14) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser15.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption15) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser16.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption16) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser17.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption17) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser18.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption18) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser19.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption19) & "';", False)
        DoSql("update labelelements set datafield='" & SqlTxt(txtUser20.Text) & "' where " & _
                    "datafield='" & SqlTxt(OldCaption20) & "';", False)

        'update alert tables
        DoSql("update alerts set userfield='" & SqlTxt(txtUser19.Text) & "' where " & _
                "userfield='" & SqlTxt(OldCaption19) & "' and userfieldindex='19';", False)
        DoSql("update alerts set userfield='" & SqlTxt(txtUser20.Text) & "' where " & _
               "userfield='" & SqlTxt(OldCaption20) & "' and userfieldindex='20';", False)

        ' Changed is reset only after every write has been sent; each early Exit Sub above leaves
        ' it as it was.
        Changed = False

        Me.Close()

    End Sub


    ''' <summary>
    ''' Each of these handlers sets Changed for one of boxes 11 to 20 on any text edit; a successful
    ''' cmdOK_Click clears it again.
    ''' </summary>
    Private Sub txtUser11_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser11.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser14_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser14.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser13_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser13.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser19_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser19.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser18_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser18.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser16_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser16.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser12_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser12.TextChanged
        Changed = True
    End Sub

    ''' <summary>
    ''' Same flag for box 20; all these TextChanged handlers have identical bodies.
    ''' </summary>
    Private Sub txtUser20_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser20.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser15_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser15.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser17_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtUser17.TextChanged
        Changed = True
    End Sub

    ''' <summary>
    ''' ShowDialog blocks this handler until frmDDData closes. DDIndex 1 is the same number the
    ''' save's drop-down check queries as ddindex, and ProjectID is passed through from this form.
    ''' </summary>
    Private Sub cmdDD1_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD1.Click
        Dim frm As New frmDDData
        frm.DDIndex = 1
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same as cmdDD1_Click with index 2; the ten cmdDD handlers differ only in the DDIndex they
    ''' set.
    ''' </summary>
    Private Sub cmdDD2_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD2.Click
        Dim frm As New frmDDData
        frm.DDIndex = 2
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    Private Sub cmdDD3_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD3.Click
        Dim frm As New frmDDData
        frm.DDIndex = 3
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    Private Sub cmdDD4_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD4.Click
        Dim frm As New frmDDData
        frm.DDIndex = 4
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    Private Sub cmdDD5_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD5.Click
        Dim frm As New frmDDData
        frm.DDIndex = 5
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    Private Sub cmdDD6_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD6.Click
        Dim frm As New frmDDData
        frm.DDIndex = 6
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    Private Sub cmdDD7_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD7.Click
        Dim frm As New frmDDData
        frm.DDIndex = 7
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    Private Sub cmdDD8_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD8.Click
        Dim frm As New frmDDData
        frm.DDIndex = 8
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    Private Sub cmdDD9_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD9.Click
        Dim frm As New frmDDData
        frm.DDIndex = 9
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Index 10 is the highest of the cmdDD buttons, matching the 1 to 10 range of the save's
    ''' drop-down check.
    ''' </summary>
    Private Sub cmdDD10_Click(sender As System.Object, e As System.EventArgs) Handles cmdDD10.Click
        Dim frm As New frmDDData
        frm.DDIndex = 10
        frm.ProjectID = Me.ProjectID
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' sender is used late-bound as an Object to read and set ForeColor. Red means mandatory=1 for
    ''' user01 in this project and black means 0. The write happens at once, apart from the OK save,
    ''' and a later OK rewrites mandatory for every field from the chkMand boxes.
    ''' </summary>
    Private Sub cmdM1_Click(sender As System.Object, e As System.EventArgs) Handles cmdM1.Click
        If CType(sender.ForeColor, Color) = Color.Red Then
            sender.ForeColor = Color.Black
        Else
            sender.ForeColor = Color.Red
        End If
        ' The flag is read from the colour just set, so a first click on a black button turns it
        ' red and writes 1.
        Dim Mandatory As Integer = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & Mandatory & " where " & _
                "ProjectID=" & ProjectID & " AND fieldname='user01';", False)
    End Sub

    ''' <summary>
    ''' Same toggle-and-write as cmdM1_Click for fieldname user02; the six cmdM handlers differ only
    ''' in that name.
    ''' </summary>
    Private Sub cmdM2_Click(sender As System.Object, e As System.EventArgs) Handles cmdM2.Click
        If CType(sender.ForeColor, Color) = Color.Red Then
            sender.ForeColor = Color.Black
        Else
            sender.ForeColor = Color.Red
        End If
        Dim Mandatory As Integer = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & Mandatory & " where " & _
                "ProjectID=" & ProjectID & " AND fieldname='user02';", False)
    End Sub

    Private Sub cmdM3_Click(sender As System.Object, e As System.EventArgs) Handles cmdM3.Click
        If CType(sender.ForeColor, Color) = Color.Red Then
            sender.ForeColor = Color.Black
        Else
            sender.ForeColor = Color.Red
        End If
        Dim Mandatory As Integer = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & Mandatory & " where " & _
                "ProjectID=" & ProjectID & " AND fieldname='user03';", False)
    End Sub

    Private Sub cmdM4_Click(sender As System.Object, e As System.EventArgs) Handles cmdM4.Click
        If CType(sender.ForeColor, Color) = Color.Red Then
            sender.ForeColor = Color.Black
        Else
            sender.ForeColor = Color.Red
        End If
        Dim Mandatory As Integer = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & Mandatory & " where " & _
                "ProjectID=" & ProjectID & " AND fieldname='user04';", False)
    End Sub

    Private Sub cmdM5_Click(sender As System.Object, e As System.EventArgs) Handles cmdM5.Click
        If CType(sender.ForeColor, Color) = Color.Red Then
            sender.ForeColor = Color.Black
        Else
            sender.ForeColor = Color.Red
        End If
        Dim Mandatory As Integer = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & Mandatory & " where " & _
                "ProjectID=" & ProjectID & " AND fieldname='user05';", False)
    End Sub

    ''' <summary>
    ''' Same toggle for user06, written immediately like the others.
    ''' </summary>
    Private Sub cmdM6_Click(sender As System.Object, e As System.EventArgs) Handles cmdM6.Click
        If CType(sender.ForeColor, Color) = Color.Red Then
            sender.ForeColor = Color.Black
        Else
            sender.ForeColor = Color.Red
        End If
        Dim Mandatory As Integer = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & Mandatory & " where " & _
                "ProjectID=" & ProjectID & " AND fieldname='user06';", False)
    End Sub

End Class
