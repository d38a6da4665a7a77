' Lets the user create or edit a label template stored in the labels table. When LabelName is
' non-empty on load, the form fills from that row and locks name and type, so saving updates that
' row. Key handlers filter input in the size boxes. Save fills in defaults for blanks, checks the
' size, then inserts or updates.
Imports VelvaTia.modMain
Imports VelvaTia.modADO
Imports VelvaTia.modForms
Imports VelvaTia.modKeys

Public Class FrmLabelSetup

    Private Sub FrmLabelSetup_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        cboLabelType.SelectedIndex = 0
        ' With an empty LabelName the form stays blank, with the first label type selected, for a
        ' new template.
        If LabelName <> "" Then GetLabelDetails()
    End Sub

    Private Sub GetLabelDetails()
        Dim dr As DataRow
        dr = GetDataRow("select * from labels where labelname='" & SqlTxt(LabelName) & "';", False)
        txtName.Text = dr("labelname")
        cboLabelType.Text = dr("labeltype")
        txtWidth.Text = dr("width")
        txtHeight.Text = dr("height")
        txtAccross.Text = dr("across")
        txtGap.Text = dr("gap")
        txtOffsetH.Text = dr("offseth")
        txtOffsetV.Text = dr("offsetv")
        ' Name and type are locked so the row read here stays the one the update in cmdSave_Click
        ' targets.
        txtName.ReadOnly = True
        cboLabelType.Enabled = False
    End Sub

    Private Sub txtAccross_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtAccross.KeyPress
        ' When KeysIntegerOnly returns True the keystroke is marked handled and never reaches the
        ' box.
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtHeight_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtHeight.KeyPress
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtOffsetV_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtOffsetV.KeyPress
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtOffsetH_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtOffsetH.KeyPress
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtWidth_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtWidth.KeyPress
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtGap_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtGap.KeyPress
        ' Gap is the only box checked with KeysCurrency, which also gets the current text, unlike
        ' the integer-only size boxes.
        e.Handled = KeysCurrency(e.KeyChar, txtGap.Text)
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' Trimming first means a box holding only spaces counts as empty for the defaults below.
        TrimAllControls(Me)
        If txtWidth.Text = "" Then txtWidth.Text = "0"
        If txtHeight.Text = "" Then txtHeight.Text = "0"
        If txtAccross.Text = "" Then txtAccross.Text = "1"
        ' Across is never saved as zero: blank becomes "1" and "0" is raised to "1".
        If txtAccross.Text = "0" Then txtAccross.Text = "1"
        If txtGap.Text = "" Then txtGap.Text = "0"
        If txtOffsetH.Text = "" Then txtOffsetH.Text = "0"
        If txtOffsetV.Text = "" Then txtOffsetV.Text = "0"
        ' This is a text comparison after defaulting, so a blank width becomes "0" here and is
        ' rejected.
        If txtWidth.Text = "0" Or txtHeight.Text = "0" Then
            MsgBox("You must provide the basic dimensions of the label!", MsgBoxStyle.OkOnly, "Cannot save label template!")
            Exit Sub
        End If
        ' Val reads the leading number, so "120" gives 120 and is refused, while exactly 100
        ' passes.
        If Val(txtWidth.Text) > 100 Or Val(txtHeight.Text) > 100 Then
            MsgBox("The maximum size allowed for a label template is 100x100 mm!", MsgBoxStyle.OkOnly, "Cannot save label template!")
            Exit Sub
        End If
        If AreThereRecords("select id from labels where labelname='" & SqlTxt(txtName.Text) & "';") = 0 Then
            ' Runs only when no row has the entered name; the label type comes from the combo.
            DoSql("insert into labels (labelname, width, height, across, gap, offseth, offsetv, labeltype) values ('" & _
            SqlTxt(txtName.Text) & "', " & _
            Val(txtWidth.Text) & ", " & _
            Val(txtHeight.Text) & ", " & _
            Val(txtAccross.Text) & ", " & _
            Val(txtGap.Text) & ", " & _
            Val(txtOffsetH.Text) & ", " & _
            Val(txtOffsetV.Text) & ", '" & _
            cboLabelType.Text & "');", False)
        Else
            ' Keyed on LabelName, the row loaded at startup; label type is left unchanged,
            ' matching the disabled combo.
            DoSql("update labels set width=" & Val(txtWidth.Text) & _
            ", height=" & Val(txtHeight.Text) & _
            ", across=" & Val(txtAccross.Text) & _
            ", gap=" & Val(txtGap.Text) & _
            ", offseth=" & Val(txtOffsetH.Text) & _
            ", offsetv=" & Val(txtOffsetV.Text) & _
            " where labelname='" & SqlTxt(LabelName) & "';", False)
        End If
        ' Reached only after a save; both validation failures exit early and leave the form open.
        Me.Close()
    End Sub
End Class
