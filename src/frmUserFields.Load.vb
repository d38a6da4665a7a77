' Loads the current project's user-field captions from the userfields table into the txtUser1 to
' txtUser20 boxes and shows which fields are mandatory. Mandatory fields get red text, a red cmdM
' button and a ticked chkMand box. Each loaded caption is also kept in a matching OldCaption
' variable. The form-level Changed flag links the methods: the TextChanged handlers set it,
' GetFieldInfo clears it after loading, and the Closing handler reads it to decide whether to ask
' about saving. The Load handler runs GetForm first, then GetFieldInfo, then moves focus to cmdOK.
Imports System.ComponentModel
Partial Public Class frmUserFields
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs GetForm(Me) before the fields are filled, then calls GetFieldInfo. Focus goes to cmdOK
    ''' last, so no caption box has focus when the form opens.
    ''' </summary>
    Private Sub fmrUserFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        Call GetFieldInfo()
        cmdOK.Focus()
    End Sub

    ''' <summary>
    ''' Each TextChanged handler only sets Changed. The handlers also fire when GetFieldInfo assigns
    ''' Text in code, which is why GetFieldInfo clears Changed once loading is done.
    ''' </summary>
    Private Sub txtUser8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser8.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser9_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser9.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser10.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser1.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser2.TextChanged
        Changed = True
    End Sub

    Private Sub txctUser3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser3.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser4.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser5.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser6.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser7.TextChanged
        Changed = True
    End Sub
    ''' <summary>
    ''' Reads every userfields row for ProjectID and matches FieldName exactly against "User01" to
    ''' "User20". The names are zero-padded, so a row named "User1" matches no branch and is
    ''' skipped, as is any other unknown name. If two rows share a FieldName, the later row
    ''' overwrites the earlier one. A box with no row keeps its existing text and colour. Changed is
    ''' forced to False at the end.
    ''' </summary>
    Private Sub GetFieldInfo()
        Dim dr As DataRow

        ' ProjectID is joined straight into the SQL text. For example, a ProjectID of 7 produces
        ' "SELECT * FROM userfields WHERE ProjectID=7". The value must therefore form a valid
        ' literal once it is written into the query.
        Dim dt As DataTable = GetDataTable("SELECT * FROM userfields WHERE ProjectID=" & ProjectID)
        Dim mand As Boolean
        Dim Label As String
        For Each dr In dt.Rows
            ' The mandatory column is converted once per row and reused below. Numeric 0 and 1
            ' give False and True. A DBNull value makes Convert.ToBoolean throw
            ' InvalidCastException, which stops the load part-way through.
            mand = Convert.ToBoolean(dr.Item("mandatory"))
            Label = dr.Item("FieldName").ToString
            ' Worked case: a row with FieldName "User01", FieldText "Region" and mandatory 1 shows
            ' "Region" in red in txtUser1. It also sets OldCaption1 to "Region", turns cmdM1 red
            ' and ticks chkMand1.
            If Label = "User01" Then
                txtUser1.Text = dr.Item("FieldText")
                ' Both branches set a colour, so the text colour always follows the stored flag
                ' rather than whatever the designer set.
                If mand = True Then
                    txtUser1.ForeColor = Color.Red
                Else
                    txtUser1.ForeColor = Color.Black
                End If
                ' Records the caption as loaded, kept apart from any later edits typed into
                ' txtUser1.
                OldCaption1 = txtUser1.Text
                ' This test reads the column again and gives the same result as mand. The button
                ' is only ever turned red here, so for a field that is not mandatory cmdM1 keeps
                ' its current colour.
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM1.ForeColor = Color.Red
                End If
                ' The check box mirrors the mandatory flag read for this row.
                chkMand1.Checked = mand
            ElseIf Label = "User02" Then
                txtUser2.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser2.ForeColor = Color.Red
                Else
                    txtUser2.ForeColor = Color.Black
                End If
                OldCaption2 = txtUser2.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM2.ForeColor = Color.Red
                End If
                chkMand2.Checked = mand
            ElseIf Label = "User03" Then
                txtUser3.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser3.ForeColor = Color.Red
                Else
                    txtUser3.ForeColor = Color.Black
                End If
                OldCaption3 = txtUser3.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM3.ForeColor = Color.Red
                End If
                chkMand3.Checked = mand
            ElseIf Label = "User04" Then
                txtUser4.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser4.ForeColor = Color.Red
                Else
                    txtUser4.ForeColor = Color.Black
                End If
                OldCaption4 = txtUser4.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM4.ForeColor = Color.Red
                End If
                chkMand4.Checked = mand
            ElseIf Label = "User05" Then
                txtUser5.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser5.ForeColor = Color.Red
                Else
                    txtUser5.ForeColor = Color.Black
                End If
                OldCaption5 = txtUser5.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM5.ForeColor = Color.Red
                End If
                chkMand5.Checked = mand
            ElseIf Label = "User06" Then
                txtUser6.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser6.ForeColor = Color.Red
                Else
                    txtUser6.ForeColor = Color.Black
                End If
                OldCaption6 = txtUser6.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM6.ForeColor = Color.Red
                End If
                chkMand6.Checked = mand
            ElseIf Label = "User07" Then
                txtUser7.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser7.ForeColor = Color.Red
                Else
                    txtUser7.ForeColor = Color.Black
                End If
                OldCaption7 = txtUser7.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM7.ForeColor = Color.Red
                End If
                chkMand7.Checked = mand
            ElseIf Label = "User08" Then
                txtUser8.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser8.ForeColor = Color.Red
                Else
                    txtUser8.ForeColor = Color.Black
                End If
                OldCaption8 = txtUser8.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM8.ForeColor = Color.Red
                End If
                chkMand8.Checked = mand
            ElseIf Label = "User09" Then
                txtUser9.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser9.ForeColor = Color.Red
                Else
                    txtUser9.ForeColor = Color.Black
                End If
                OldCaption9 = txtUser9.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM9.ForeColor = Color.Red
                End If
                chkMand9.Checked = mand
            ElseIf Label = "User10" Then
                txtUser10.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser10.ForeColor = Color.Red
                Else
                    txtUser10.ForeColor = Color.Black
                End If
                OldCaption10 = txtUser10.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM10.ForeColor = Color.Red
                End If
                chkMand10.Checked = mand
            ElseIf Label = "User11" Then
                txtUser11.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser11.ForeColor = Color.Red
                Else
                    txtUser11.ForeColor = Color.Black
                End If
                OldCaption11 = txtUser11.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM11.ForeColor = Color.Red
                End If
                chkMand11.Checked = mand
            ElseIf Label = "User12" Then
                txtUser12.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser12.ForeColor = Color.Red
                Else
                    txtUser12.ForeColor = Color.Black
                End If
                OldCaption12 = txtUser12.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM12.ForeColor = Color.Red
                End If
                chkMand12.Checked = mand
            ElseIf Label = "User13" Then
                txtUser13.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser13.ForeColor = Color.Red
                Else
                    txtUser13.ForeColor = Color.Black
                End If
                OldCaption13 = txtUser13.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM13.ForeColor = Color.Red
                End If
                chkMand13.Checked = mand
            ElseIf Label = "User14" Then
                txtUser14.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser14.ForeColor = Color.Red
                Else
                    txtUser14.ForeColor = Color.Black
                End If
                OldCaption14 = txtUser14.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM14.ForeColor = Color.Red
                End If
                chkMand14.Checked = mand
            ElseIf Label = "User15" Then
                txtUser15.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser15.ForeColor = Color.Red
                Else
                    txtUser15.ForeColor = Color.Black
                End If
                OldCaption15 = txtUser15.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM15.ForeColor = Color.Red
                End If
                chkMand15.Checked = mand
            ElseIf Label = "User16" Then
                txtUser16.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser16.ForeColor = Color.Red
                Else
                    txtUser16.ForeColor = Color.Black
                End If
                OldCaption16 = txtUser16.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM16.ForeColor = Color.Red
                End If
                chkMand16.Checked = mand
            ElseIf Label = "User17" Then
                txtUser17.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser17.ForeColor = Color.Red
                Else
                    txtUser17.ForeColor = Color.Black
                End If
                OldCaption17 = txtUser17.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM17.ForeColor = Color.Red
                End If
                chkMand17.Checked = mand
            ElseIf Label = "User18" Then
                txtUser18.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser18.ForeColor = Color.Red
                Else
                    txtUser18.ForeColor = Color.Black
                End If
                OldCaption18 = txtUser18.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM18.ForeColor = Color.Red
                End If
                chkMand18.Checked = mand
            ElseIf Label = "User19" Then
                txtUser19.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser19.ForeColor = Color.Red
                Else
                    txtUser19.ForeColor = Color.Black
                End If
                OldCaption19 = txtUser19.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM19.ForeColor = Color.Red
                End If
                chkMand19.Checked = mand
            ElseIf Label = "User20" Then
                txtUser20.Text = dr.Item("FieldText")
                If mand = True Then
                    txtUser20.ForeColor = Color.Red
                Else
                    txtUser20.ForeColor = Color.Black
                End If
                OldCaption20 = txtUser20.Text
                If Convert.ToBoolean(dr.Item("mandatory")) = True Then
                    cmdM20.ForeColor = Color.Red
                End If
                chkMand20.Checked = mand
            End If
        Next dr
        ' Drops the local references to the last row and the table once the loop ends.
        dr = Nothing

        dt = Nothing
        ' The Text assignments above fired the TextChanged handlers and set Changed. Clearing it
        ' here means a form that has only been loaded does not trigger the save prompt on close.
        Changed = False
    End Sub

    ''' <summary>
    ''' This handler is wired to cmdExit. Me.Close raises the Closing event, so this path also goes
    ''' through the unsaved-changes prompt.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The user is asked only when Changed is True. Answering Yes sets e.Cancel, which keeps the
    ''' form open; this handler saves nothing itself. Answering No, or having no recorded changes,
    ''' lets the close go ahead and any edits are dropped.
    ''' </summary>
    Private Sub frmUserFields_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Changed = True Then
            If MsgBox("You have made changes." & vbCrLf & vbCrLf & "Do you want to save the changes?", MsgBoxStyle.YesNo, "Save changes?") = MsgBoxResult.Yes Then
                ' Setting Cancel to True stops the close that is in progress. Exit Sub then
                ' returns at once, leaving the form on screen with its current values.
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

End Class
