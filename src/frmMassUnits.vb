' Lets the user view, add and remove rows of the MassUnits table through a list box that FillList
' rebuilds from the database after every change. New units come from the frmInput dialog and pass
' a duplicate check first. A unit cannot be removed while any sample still uses it, and removal
' needs confirmation.
Option Explicit On

Public Class frmMassUnits

    Private Sub frmMassUnits_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        FillList()
    End Sub

    Private Sub FillList()
        Dim tblMeas As DataTable = GetDataTable("SELECT * FROM MassUnits")
        lstUnits.DataSource = tblMeas
        lstUnits.ValueMember = "Unit"
        lstUnits.DisplayMember = "Unit"
        ' Binding selects a row by default, so clearing the selection here keeps nothing chosen
        ' until the user picks a unit.
        lstUnits.SelectedIndex = -1
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub lstUnits_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstUnits.SelectedIndexChanged
        cmdRemove.Enabled = lstUnits.SelectedIndex <> -1
    End Sub

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        Dim dlgForm As New frmInput
        dlgForm.Caption = "New Mass Unit"
        dlgForm.Prompt = "Enter the new mass unit:"
        dlgForm.InputType = frmInput.eInputType.AlphaNumeric
        dlgForm.InputCase = frmInput.eInputCase.Mixed
        dlgForm.txtInput.MaxLength = 5
        dlgForm.ShowDialog()
        ' The dialog's entry is read from FormInput after it closes, and an empty value counts as
        ' a cancel.
        If FormInput = "" Then
            Exit Sub
        End If
        If AreThereRecords("select id from massunits where unit='" & SqlTxt(FormInput) & "';") > 0 Then
            MsgBox("This mass unit already exists!", , "Cannot add mass unit!")
        Else
            DoSql("insert into massunits (unit) values ('" & SqlTxt(FormInput) & "');", False)
            FillList()
        End If
    End Sub

    Private Sub cmdRemove_Click(sender As System.Object, e As System.EventArgs) Handles cmdRemove.Click
        ' Samples hold the unit text in Measurement, so any match blocks the delete.
        If AreThereRecords("select id from samples where Measurement='" & SqlTxt(lstUnits.Text) & "';") > 0 Then
            MsgBox("There are samples in the database of this mass unit!", , "Cannot remove mass unit!")
            Exit Sub
        End If
        If MsgBox("Are you sure you want to remove this mass unit?", MsgBoxStyle.YesNo, "Remove mass unit?") = MsgBoxResult.No Then
            Exit Sub
        End If
        DoSql("delete from massunits where unit='" & SqlTxt(lstUnits.Text) & "';", False)
        FillList()
    End Sub
End Class
