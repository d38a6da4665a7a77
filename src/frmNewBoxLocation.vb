''' <summary>
''' A dialog that collects a box layout: one- or two-dimensional, each axis numeric or alphabetic,
''' with the axis sizes typed into txtX and txtY. Every text change and every option change in the
''' axis choice goes through UpdateInfo, which rebuilds lblInfo as a "first - last" position
''' preview. OK copies the choices into the shared Box1Dim, BoxXAlp, BoxYAlp, BoxXDim and BoxYDim
''' values. Load and Cancel set both sizes to zero, and OK with an empty field leaves that zero in
''' place.
''' </summary>
Public Class frmNewBoxLocation

    Private Sub txtY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtY.KeyPress
        ' Setting Handled to True suppresses the key, so only keys that KeysIntegerOnly accepts
        ' reach the text box.
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtX.KeyPress
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

#Region "update box location info"
    Private Sub txtX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtX.TextChanged
        Call UpdateInfo()
    End Sub

    ''' <summary>
    ''' The label prefix is the first position and the suffix is the last. For example, X numeric 3
    ''' and Y numeric 4 give "1 - 12", while X alpha 3 and Y numeric 4 give "A:1 - C:4".
    ''' </summary>
    Private Sub UpdateInfo()
        If opt1D.Checked Then
            If txtX.Text.Trim.Length = 0 Then
                lblInfo.Text = "1 - "
            Else
                lblInfo.Text = "1 - " & txtX.Text
            End If
        ElseIf opt2D.Checked Then
            If optXNumeric.Checked Then
                If optYNumeric.Checked Then lblInfo.Text = "1" Else lblInfo.Text = "1:A"
            Else
                If optYNumeric.Checked Then lblInfo.Text = "A:1" Else lblInfo.Text = "A:A"
            End If

            lblInfo.Text += " - "

            Dim x As Integer
            Dim y As Integer
            Try
                ' Adding 64 maps sizes 1 to 26 onto the character codes of A to Z (65 to 90). An
                ' empty field makes CInt throw, and the empty Catch then leaves x or y at 0; the
                ' length check below skips the suffix in that case.
                x = CInt(txtX.Text) + 64
                y = CInt(txtY.Text) + 64
            Catch ex As Exception
            End Try
            If txtX.Text.Trim.Length > 0 And txtY.Text.Trim.Length > 0 Then
                If optXNumeric.Checked Then
                    If optYNumeric.Checked Then
                        lblInfo.Text += CStr(CInt(txtX.Text) * CInt(txtY.Text))
                    Else
                        ' The value is checked directly here because x and y are not used in this
                        ' branch. Clearing txtY raises TextChanged again, which rebuilds the label
                        ' with no suffix.
                        If CInt(txtY.Text) > 26 Or CInt(txtY.Text) < 1 Then
                            MsgBox("Alpha dimension must be from 1 to 26.", MsgBoxStyle.Exclamation, "New Box")
                            txtY.Text = ""
                        Else
                            lblInfo.Text += txtX.Text & ":" & Chr(CInt(txtY.Text) + 64)
                        End If
                    End If
                Else
                    If optYNumeric.Checked Then
                        ' A value of x above 90 means the size is over 26. Only the upper bound is
                        ' tested on this path.
                        If x > 90 Then
                            MsgBox("Maximum alpha dimension is 26.", MsgBoxStyle.Exclamation, "New Box")
                            txtX.Text = ""
                        Else
                            lblInfo.Text += Chr(x) & ":" & txtY.Text
                        End If
                    Else
                        ' Both axes are tested before a message is shown, so every field that is
                        ' out of range is cleared and the user sees a single message.
                        Dim msg As Boolean = False
                        If x > 90 Then
                            msg = True
                            txtX.Text = ""
                        End If
                        If y > 90 Then
                            msg = True
                            txtY.Text = ""
                        End If

                        If msg Then
                            MsgBox("Maximum alpha dimension is 26.", MsgBoxStyle.Exclamation, "New Box")
                        Else
                            lblInfo.Text += Chr(x) & ":" & Chr(y)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtY.TextChanged
        Call UpdateInfo()
    End Sub

    Private Sub chkX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call UpdateInfo()
    End Sub

    Private Sub chkY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call UpdateInfo()
    End Sub

#End Region

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' The alpha flags are stored as the negation of the numeric options, so each axis is
        ' alphabetic exactly when its numeric option is unchecked.
        Box1Dim = opt1D.Checked
        BoxXAlp = Not optXNumeric.Checked
        BoxYAlp = Not optYNumeric.Checked

        ' An empty field keeps the earlier size, which Load reset to zero.
        If txtX.Text.Trim.Length > 0 Then BoxXDim = CInt(txtX.Text)
        If txtY.Text.Trim.Length > 0 Then BoxYDim = CInt(txtY.Text)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Zeroing both sizes is the only outcome of Cancel; the other Box values keep what they
        ' held.
        BoxXDim = 0
        BoxYDim = 0
        Me.Close()
    End Sub

    Private Sub frmNewBoxLocation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        BoxXDim = 0
        BoxYDim = 0
    End Sub

    Private Sub opt1D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt1D.CheckedChanged
        ' One-dimensional mode clears and disables the Y axis and forces X to numeric, so
        ' UpdateInfo shows "1 - n".
        If opt1D.Checked Then
            txtY.Text = ""
            txtY.Enabled = False
            optYNumeric.Enabled = False
            optYAlpha.Enabled = False
            optXNumeric.Checked = True
            optXAlpha.Enabled = False
        End If
        ' Checking optXNumeric above already raises its own CheckedChanged, which calls
        ' UpdateInfo. This call also covers the case where nothing changed and opt1D is being
        ' unchecked.
        Call UpdateInfo()
    End Sub

    Private Sub opt2D_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt2D.CheckedChanged
        If opt2D.Checked Then
            txtX.Enabled = True
            txtY.Enabled = True
            optXNumeric.Enabled = True
            optXAlpha.Enabled = True
            optYNumeric.Enabled = True
            optYAlpha.Enabled = True
            ' Two-dimensional mode starts with alphabetic X and numeric Y, so the preview begins
            ' as "A:1 - ".
            optXAlpha.Checked = True
            optYNumeric.Checked = True
        End If
        Call UpdateInfo()
    End Sub

#Region "x and y axis choice"
    Private Sub optXNumeric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optXNumeric.CheckedChanged
        Call UpdateInfo()
    End Sub

    Private Sub optXAlpha_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optXAlpha.CheckedChanged
        Call UpdateInfo()
    End Sub

    Private Sub optYNumeric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optYNumeric.CheckedChanged
        Call UpdateInfo()
    End Sub

    Private Sub optYAlpha_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optYAlpha.CheckedChanged
        Call UpdateInfo()
    End Sub
#End Region

End Class
