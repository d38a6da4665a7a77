' Lets the user flag numbered user fields as mandatory, with red text as the visible sign of the
' mandatory state. Each of the buttons cmdM7 to cmdM20 flips its own text colour and at once
' writes the matching 0 or 1 into the mandatory column of the userfields row for the current
' ProjectID. The button's colour is the only state read before that write. The checkboxes chkMand1
' to chkMand20 share one handler that never touches the database: it sets Changed and recolours
' the paired txtUser box. Both paths depend on control names following fixed numbered patterns.
#Region " Imports "

Imports MySql.Data.MySqlClient

#End Region

Partial Public Class frmUserFields
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Mandatory Update "

    ''' <summary>
    ''' sender is an Object and is used late bound, so the clicked control must expose a ForeColor
    ''' property. For example, with ProjectID 5, clicking a black cmdM7 turns it red and runs update
    ''' userfields set mandatory=1 where ProjectID=5 AND fieldname='user07';.
    ''' </summary>
    Private Sub cmdM7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM7.Click
        Dim madr As Integer
        ' Any colour other than Red becomes Red, so a button with some third colour counts as not
        ' mandatory before the click.
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        ' This reads back the colour just assigned, so madr is always 0 or 1 and matches the state
        ' after the click, not before it.
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        ' The row is chosen by ProjectID and the fixed name user07. If no row matches, the update
        ' changes nothing, yet the button keeps its new colour.
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user07';", False)
    End Sub

    ''' <summary>
    ''' This has the same toggle-then-store steps as cmdM7_Click. Every handler up to cmdM20 differs
    ''' only in the field name it writes.
    ''' </summary>
    Private Sub cmdM8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM8.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user08';", False)
    End Sub

    ''' <summary>
    ''' Field names are zero-padded to two digits, so button 9 writes user09 and not user9.
    ''' </summary>
    Private Sub cmdM9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM9.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user09';", False)
    End Sub

    ''' <summary>
    ''' From 10 upward the number already has two digits, so the button number and the field suffix
    ''' read the same.
    ''' </summary>
    Private Sub cmdM10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM10.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user10';", False)
    End Sub

    Private Sub cmdM11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM11.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user11';", False)
    End Sub

    Private Sub cmdM12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM12.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user12';", False)
    End Sub

    Private Sub cmdM13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM13.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user13';", False)
    End Sub

    Private Sub cmdM14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM14.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user14';", False)
    End Sub

    Private Sub cmdM15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM15.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user15';", False)
    End Sub

    Private Sub cmdM16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM16.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user16';", False)
    End Sub

    Private Sub cmdM17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM17.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user17';", False)
    End Sub

    Private Sub cmdM18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM18.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user18';", False)
    End Sub

    Private Sub cmdM19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM19.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user19';", False)
    End Sub

    ''' <summary>
    ''' The series ends at field 20, the same upper bound as the chkMand checkboxes.
    ''' </summary>
    Private Sub cmdM20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdM20.Click
        Dim madr As Integer
        sender.ForeColor = If(CType(sender.ForeColor, Color) = Color.Red, Color.Black, Color.Red)
        madr = IIf(CType(sender.ForeColor, Color) = Color.Red, 1, 0)
        DoSql("update userfields set mandatory=" & madr & " where ProjectID=" & ProjectID & " AND fieldname='user20';", False)
    End Sub

    ''' <summary>
    ''' One handler serves all twenty checkboxes, whatever their order in the Handles list. Unlike
    ''' the cmdM buttons, it only records the change in Changed and recolours text; it does not
    ''' store anything.
    ''' </summary>
    Private Sub MandatoryChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMand1.CheckedChanged, chkMand2.CheckedChanged, chkMand3.CheckedChanged, chkMand4.CheckedChanged, chkMand5.CheckedChanged, chkMand6.CheckedChanged, chkMand7.CheckedChanged, chkMand8.CheckedChanged, chkMand9.CheckedChanged, chkMand10.CheckedChanged, chkMand20.CheckedChanged, chkMand19.CheckedChanged, chkMand18.CheckedChanged, chkMand17.CheckedChanged, chkMand16.CheckedChanged, chkMand15.CheckedChanged, chkMand14.CheckedChanged, chkMand13.CheckedChanged, chkMand12.CheckedChanged, chkMand11.CheckedChanged
        Changed = True
        ' The implicit conversion assumes only CheckBox controls are wired to this handler.
        Dim chkMand As CheckBox = sender
        ' The pairing depends on names: Substring(7) drops the seven characters of chkMand, so
        ' chkMand12 gives 12 and looks up txtUser12. Me.Controls searches only the form's direct
        ' children by name. The text box must therefore sit directly on the form, or txtUser is
        ' Nothing and the next line throws.
        Dim txtUser As TextBox = Me.Controls("txtUser" & chkMand.Name.Substring(7))
        ' Red marks a mandatory field, the same colour rule the cmdM buttons apply to their own
        ' text.
        txtUser.ForeColor = IIf(chkMand.Checked = True, Color.Red, Color.Black)
    End Sub

#End Region

End Class
