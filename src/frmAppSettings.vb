' Lets the user edit application settings: nine flags and a timeout interval held in the settings
' database table, plus report and label printer names held through GetReg and SaveReg. Load fills
' the controls and then clears the changed flag. Each control's change handler sets the flag
' again, and SaveSettings writes both stores and clears it. Every Close call, and any other close
' of the window, passes through the Closing handler, which checks that flag before letting the
' form go.
Partial Public Class frmAppSettings
    ''' <summary>
    ''' Dirty flag read by the Closing handler; set by the controls' change events, and cleared
    ''' after loading and after saving.
    ''' </summary>
    Dim changed As Boolean

    Private Sub frmAppSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        GetPrinters()
        GetOptions()
        ' Reset last because filling the combo boxes and check boxes above fires their change
        ' handlers, which would otherwise leave the form marked as edited before the user touches
        ' anything.
        changed = False
    End Sub

    Private Sub GetPrinters()
        ' Both combo boxes receive the same installed-printer list in the same order, so an index
        ' means the same printer in either.
        For n = 0 To Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
            cboReportPrinter.Items.Add(Drawing.Printing.PrinterSettings.InstalledPrinters(n))
            cboLabelPrinter.Items.Add(Drawing.Printing.PrinterSettings.InstalledPrinters(n))
        Next

        Dim RepName As String, LabName As String

        RepName = GetReg("Settings", "ReportPrinter", "")
        LabName = GetReg("Settings", "LabelPrinter", "")

        ' If the stored name matches no installed printer, the first installed printer is selected instead.
        Try
            ' Assigning Text selects the matching item when one exists; with no match,
            ' SelectedIndex stays -1.
            cboReportPrinter.Text = RepName
            If cboReportPrinter.SelectedIndex = -1 AndAlso cboReportPrinter.Items.Count > 0 Then cboReportPrinter.SelectedIndex = 0
        Catch ex As Exception
            cboReportPrinter.SelectedIndex = 0
        End Try

        Try
            cboLabelPrinter.Text = LabName
            If cboLabelPrinter.SelectedIndex = -1 AndAlso cboLabelPrinter.Items.Count > 0 Then cboLabelPrinter.SelectedIndex = 0
        Catch ex As Exception
            cboLabelPrinter.SelectedIndex = 0
        End Try

    End Sub

    Private Sub GetOptions()
        Dim dr As DataRow

        ' Only the flag columns and TimeOutInterval are read from the returned row, and their
        ' names must match the settings table's columns.
        dr = GetDataRow("select * from settings;", False)
        ' Convert.ToBoolean maps a Boolean value or any nonzero number to True, so these lines
        ' accept either 0/1 or True/False column values.
        chkNew.Checked = Convert.ToBoolean(dr.Item("NewSampleIn"))
        chkEdit.Checked = Convert.ToBoolean(dr.Item("EditSampleIn"))
        chkSplitIn.Checked = Convert.ToBoolean(dr.Item("SplitSampleIn"))
        chkSplitChild.Checked = Convert.ToBoolean(dr.Item("SplitChildIn"))
        chkSplitOriginal.Checked = Convert.ToBoolean(dr.Item("SplitOriginalIn"))
        chkRetire.Checked = Convert.ToBoolean(dr.Item("RetireIn"))
        chkDispose.Checked = Convert.ToBoolean(dr.Item("DisposeIn"))
        chkDropDown.Checked = Convert.ToBoolean(dr.Item("DropDownEdit"))

        chkTimeOut.Checked = Convert.ToBoolean(dr.Item("TimeOut"))
        ' Only the interval is null-checked; a null interval shows as an empty box, which Val
        ' later saves as 0.
        If IsDBNull(dr.Item("TimeOutInterval")) Then
            txtTimeOut.Text = ""
        Else
            txtTimeOut.Text = dr.Item("TimeOutInterval")
        End If

        dr = Nothing
    End Sub

    Private Sub SaveSettings()
        Dim newsample As String = ""
        Dim editsample As String = ""
        Dim splitin As String = ""
        Dim splitchildin As String = ""
        Dim splitoriginalin As String = ""
        Dim retirein As String = ""
        Dim disposein As String = ""
        Dim dropdown As String = ""
        Dim timeout As String = ""

        ' Text forms 1 and 0 of each check box, used by the MSSQL and MYSQL statements below.
        If chkNew.Checked Then newsample = "1" Else newsample = "0"
        If chkEdit.Checked Then editsample = "1" Else editsample = "0"
        If chkSplitIn.Checked Then splitin = "1" Else splitin = "0"
        If chkSplitChild.Checked Then splitchildin = "1" Else splitchildin = "0"
        If chkSplitOriginal.Checked Then splitoriginalin = "1" Else splitoriginalin = "0"
        If chkRetire.Checked Then retirein = "1" Else retirein = "0"
        If chkDispose.Checked Then disposein = "1" Else disposein = "0"
        If chkDropDown.Checked Then dropdown = "1" Else dropdown = "0"
        If chkTimeOut.Checked Then timeout = "1" Else timeout = "0"

        ' In the ACCESS branch the Boolean Checked values are concatenated directly, so VB writes
        ' the words True or False into the SQL text. If DbType matches none of the three values,
        ' no update runs, but the printers are still saved and the flag cleared.
        If DbType = "ACCESS" Then
            ' Val reads leading digits, so "15" gives 15 and an empty box gives 0, keeping the
            ' interval numeric in every branch.
            DoSql("update settings set " & _
                  "newsamplein=" & chkNew.Checked & ", " & _
                "editsamplein=" & chkEdit.Checked & ", " & _
                "splitsamplein=" & chkSplitIn.Checked & ", " & _
                "splitchildin=" & chkSplitChild.Checked & ", " & _
                "splitoriginalin=" & chkSplitOriginal.Checked & ", " & _
                "retirein=" & chkRetire.Checked & ", " & _
                "disposein=" & chkDispose.Checked & ", " & _
                "dropdownedit=" & chkDropDown.Checked & ", " & _
                "timeout=" & chkTimeOut.Checked & ", " & _
                "timeoutinterval=" & Val(txtTimeOut.Text) & ";", False)
        End If

        If DbType = "MSSQL" Then
            DoSql("update settings set " & _
                  "newsamplein=" & newsample & ", " & _
                "editsamplein=" & editsample & ", " & _
                "splitsamplein=" & splitin & ", " & _
                "splitchildin=" & splitchildin & ", " & _
                "splitoriginalin=" & splitoriginalin & ", " & _
                "retirein=" & retirein & ", " & _
                "disposein=" & disposein & ", " & _
                "dropdownedit=" & dropdown & ", " & _
                "timeout=" & timeout & ", " & _
                "timeoutinterval=" & Val(txtTimeOut.Text) & ";", False)
        End If

        If DbType = "MYSQL" Then
            DoSql("update settings set " & _
                  "newsamplein=" & newsample & ", " & _
                "editsamplein=" & editsample & ", " & _
                "splitsamplein=" & splitin & ", " & _
                "splitchildin=" & splitchildin & ", " & _
                "splitoriginalin=" & splitoriginalin & ", " & _
                "retirein=" & retirein & ", " & _
                "disposein=" & disposein & ", " & _
                "dropdownedit=" & dropdown & ", " & _
                "timeout=" & timeout & ", " & _
                "timeoutinterval=" & Val(txtTimeOut.Text) & ";", False)
        End If

        ' Printer choices go through SaveReg, not the settings table; the combo box's visible text
        ' is what gets stored.
        SaveReg("Settings", "ReportPrinter", cboReportPrinter.Text)
        SaveReg("Settings", "LabelPrinter", cboLabelPrinter.Text)

        ' Cleared here so the Close that follows a save does not prompt.
        changed = False
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Saving must come before closing, because the Closing handler checks changed, which
        ' SaveSettings resets.
        SaveSettings()
        Me.Close()
    End Sub

    Private Sub cboReportPrinter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReportPrinter.SelectedIndexChanged
        changed = True
    End Sub

    Private Sub cboLabelPrinter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLabelPrinter.SelectedIndexChanged
        changed = True
    End Sub

    Private Sub chkNew_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNew.CheckedChanged
        changed = True
    End Sub

    Private Sub chkEdit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEdit.CheckedChanged
        changed = True
    End Sub

    Private Sub chkSplitIn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSplitIn.CheckedChanged
        changed = True
    End Sub

    Private Sub chkSplitChild_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSplitChild.CheckedChanged
        changed = True
    End Sub

    Private Sub chkSplitOriginal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSplitOriginal.CheckedChanged
        changed = True
    End Sub

    Private Sub chkRetire_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRetire.CheckedChanged
        changed = True
    End Sub

    ''' <summary>
    ''' Shared by the dispose, drop-down and time-out check boxes.
    ''' </summary>
    Private Sub chkDispose_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDispose.CheckedChanged, chkDropDown.CheckedChanged, chkTimeOut.CheckedChanged
        changed = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Close raises Closing, which asks about unsaved edits.
        Me.Close()
    End Sub

    Private Sub frmAppSettings_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If changed Then
            ' Answering Yes sets e.Cancel, keeping the form open with the edits still in place;
            ' answering No lets it close without writing anything.
            If MsgBox("You have made changes!" & vbCrLf & vbCrLf & "Do you want to same the changes?", MsgBoxStyle.YesNo, "Save changes?") = MsgBoxResult.Yes Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub txtLogout_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeOut.KeyPress
        ' Setting Handled to the helper's result discards the keystroke whenever KeysIntegerOnly
        ' returns True.
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtLogout_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimeOut.TextChanged
        ' Typing in the interval box marks the form as edited, as the check boxes do.
        changed = True
    End Sub

End Class
