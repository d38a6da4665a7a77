Partial Public Class frmSplitSample
    Inherits System.Windows.Forms.Form

    Private Sub cmdSampleType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSampleType.Click
        ' This flag is raised only while the sample type dialog is open, and it is cleared once
        ' the dialog returns.
        SampleTypeQuick = True
        Dim f As New frmSampleTypes
        f.ShowDialog()
        ' The list is reloaded before selecting so that a type just added in the dialog is among
        ' the items. An empty NewSampleType leaves the current selection unchanged.
        GetSampleTypes()
        If NewSampleType <> "" Then
            cboSampleTypes.SelectedItem = NewSampleType
        End If
        SampleTypeQuick = False
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Cancel = True
        Me.Close()
    End Sub

    Private Sub frmSplitSample_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Cancel Then
            ' Answering No sets e.Cancel and keeps the form open. Cancel stays True, so any later
            ' close asks again.
            If MsgBox("Are you sure you want to cancel this split operation?", MsgBoxStyle.YesNo, "Cancel split?") = vbNo Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub txtReAgent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReAgent.KeyPress
        ' Setting Handled to True throws the keystroke away. The current text is passed along with
        ' the key so the check can look at what is already typed.
        e.Handled = KeysPercent(e.KeyChar, txtReAgent.Text)
    End Sub

    Private Sub txtOMass_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOMass.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtOMass.Text)
    End Sub

    Private Sub txtUser16_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser16.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtUser16.Text)
    End Sub

    Private Sub txtUser17_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser17.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtUser17.Text)
    End Sub

    Private Sub txtUser18_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser18.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtUser18.Text)
    End Sub

    Private Sub txtSplit_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSplit.KeyPress
        ' The split count accepts integer keys only, so no current text is needed.
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtMass_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMass.KeyPress
        e.Handled = KeysCurrency(e.KeyChar, txtMass.Text)
    End Sub
    ''' <summary>
    ''' Returns False if any field marked mandatory for this project is left blank. Every row is
    ''' checked, with no early exit. User01-User10 are read from combo boxes, User11-User18 from
    ''' text boxes, and User19-User20 from date pickers. Rows with any other field name are ignored.
    ''' With no rows the result is True.
    ''' </summary>
    Private Function CheckMandatory() As Boolean
        Dim rtn As Boolean = True
        ' The result does not depend on row order, because one blank mandatory field is enough to
        ' fail.
        Dim parent As DataTable = GetDataTable("select * from userfields where ProjectID=" & ProjectID & " order by fieldname;")
        For Each r As DataRow In parent.Rows
            Dim strFieldname As String = r.Item("fieldname").ToString
            Select Case strFieldname
                Case Is = "User01"
                    ' Convert.ToBoolean throws on a DBNull mandatory value, so the column must
                    ' hold a boolean-convertible value. Only an exactly empty Text counts as
                    ' blank, so spaces pass.
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser01.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User02"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser02.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User03"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser03.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User04"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser04.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User05"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser05.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User06"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser06.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User07"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser07.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User08"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser08.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User09"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser09.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User10"
                    If Convert.ToBoolean(r.Item("mandatory")) And cboUser10.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User11"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser11.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User12"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser12.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User13"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser13.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User14"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser14.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User15"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser15.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User16"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser16.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User17"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser17.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User18"
                    If Convert.ToBoolean(r.Item("mandatory")) And txtUser18.Text = "" Then
                        rtn = False
                    End If
                Case Is = "User19"
                    ' For date pickers, an unticked check box counts as empty. The picker's date
                    ' value is never read.
                    If Convert.ToBoolean(r.Item("mandatory")) And dpkUser19.Checked = False Then
                        rtn = False
                    End If
                Case Is = "User20"
                    If Convert.ToBoolean(r.Item("mandatory")) And dpkUser20.Checked = False Then
                        rtn = False
                    End If
            End Select
        Next
        Return rtn
    End Function
End Class
