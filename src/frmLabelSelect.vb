''' <summary>
''' Lets the user pick a printer, a label and a quantity, prefilling each from registry values under
''' "Settings" and saving every change straight back. Load fills printers, then labels, then
''' quantity. OK copies the three choices to SelectLabelPrinter, SelectLabelName and LabelQty.
''' Cancel sets all three to empty strings before closing, so an empty value marks a cancel.
''' </summary>
Public Class frmLabelSelect
    Public LabelQty As String
    Public TestPrint As Boolean = False
    Public TestLabelName As String = ""

    Private Sub frmLabelSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call modForms.GetForm(Me)
        Call GetPrinters()
        Call GetLabels()
        Call GetQty()
    End Sub

    Private Sub GetPrinters()
        Dim PrinterName As String

        For Each PrinterName In Printing.PrinterSettings.InstalledPrinters
            cboPrinters.Items.Add(PrinterName)
        Next
        Try
            ' "x" is the default when no printer was saved. If reading or selecting throws, the
            ' first printer is chosen instead. Setting the selection fires
            ' cboPrinters_SelectedIndexChanged, which writes the value back to the registry.
            cboPrinters.SelectedItem = modReg.GetReg("Settings", "LabelPrinter", "x")
        Catch ex As Exception
            cboPrinters.SelectedIndex = 0
        End Try
    End Sub

    Private Sub GetLabels()
        Dim tblLabels As DataTable = GetDataTable("select labelname from labels order by labelname;")

        For Each dtrLabel As DataRow In tblLabels.Rows
            lstLabels.Items.Add(dtrLabel("LabelName"))
        Next
        ' A non-empty TestLabelName overrides the last label remembered in the registry.
        If TestLabelName.Length > 0 Then
            lstLabels.Text = TestLabelName
        Else
            Try
                lstLabels.SelectedItem = modReg.GetReg("Settings", "LastLabel", "x")
            Catch ex As Exception
                lstLabels.SelectedIndex = 0
            End Try
        End If
    End Sub

    Private Sub GetQty()
        Try
            txtQty.Text = modReg.GetReg("Settings", "LabelQty", "x")
            ' "x" is the registry default, meaning no quantity was saved. Each assignment fires
            ' txtQty_TextChanged, so "1" is then stored.
            If txtQty.Text = "x" Then
                txtQty.Text = "1"
            End If
        Catch ex As Exception
            txtQty.Text = "1"
        End Try
    End Sub

    Private Sub cboPrinters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPrinters.SelectedIndexChanged
        modReg.SaveReg("Settings", "LabelPrinter", cboPrinters.Text)
    End Sub

    Private Sub lstLabels_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLabels.SelectedIndexChanged
        modReg.SaveReg("Settings", "LastLabel", lstLabels.Text)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        SelectLabelPrinter = ""
        SelectLabelName = ""
        LabelQty = ""
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        SelectLabelPrinter = cboPrinters.Text
        SelectLabelName = lstLabels.Text
        LabelQty = txtQty.Text
        Me.Close()
    End Sub

    Private Sub txtQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQty.KeyPress
        ' Keystrokes for which KeysIntegerOnly returns True are discarded.
        e.Handled = KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtQty_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.TextChanged
        Call modReg.SaveReg("Settings", "LabelQty", txtQty.Text)
    End Sub

End Class
