' Checks that a project's mandatory user fields are filled in on the sample form, and opens two
' modal dialogs from it. CheckMandatory reads the userfields rows for the project selected in
' cboProjects. It compares each row's mandatory flag with the control on the form that matches the
' row's fieldname. The units dialog is always followed by a call to GetMeasurements. The history
' dialog opens only when history rows exist for the sample number currently typed in.
Partial Public Class frmSample
    Inherits System.Windows.Forms.Form

#Region " Properties & variables "

#End Region

    ''' <summary>
    ''' Returns True only when every field flagged mandatory has a value. bErrors starts True, and
    ''' any empty mandatory field switches it to False. Nothing sets it back, so one gap fails the
    ''' whole check. Rows whose fieldname is not User01 to User20 are ignored. A project with no
    ''' userfields rows returns True.
    ''' </summary>
    Private Function CheckMandatory() As Boolean

        Dim bErrors As Boolean = True

        Dim dt As DataTable = Nothing
        ' The selected project is converted with CLng and joined into the query text. The sort
        ' order does not change the result, because every row is checked.
        dt = GetDataTable("select * from userfields where ProjectID=" & CLng(cboProjects.SelectedValue) & " order by fieldname;")

        For Each dRow As DataRow In dt.Rows

            Dim Fieldname As String = dRow.Item("fieldname").ToString

            ' Example: if the User03 row has mandatory true and cboUser03 is blank, bErrors
            ' becomes False. The function then returns False even if all other fields are filled.
            If Fieldname = "User01" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser01.Text = "" Then bErrors = False
            ElseIf Fieldname = "User02" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser02.Text = "" Then bErrors = False
            ElseIf Fieldname = "User03" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser03.Text = "" Then bErrors = False
            ElseIf Fieldname = "User04" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser04.Text = "" Then bErrors = False
            ElseIf Fieldname = "User05" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser05.Text = "" Then bErrors = False
            ElseIf Fieldname = "User06" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser06.Text = "" Then bErrors = False
            ElseIf Fieldname = "User07" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser07.Text = "" Then bErrors = False
            ElseIf Fieldname = "User08" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser08.Text = "" Then bErrors = False
            ElseIf Fieldname = "User09" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser09.Text = "" Then bErrors = False
            ElseIf Fieldname = "User10" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And cboUser10.Text = "" Then bErrors = False
            ElseIf Fieldname = "User11" Then
                ' User11 to User18 are checked through text boxes instead of combo boxes, still by
                ' empty Text.
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And txtUser11.Text = "" Then bErrors = False
            ElseIf Fieldname = "User12" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And txtUser12.Text = "" Then bErrors = False
            ElseIf Fieldname = "User13" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And txtUser13.Text = "" Then bErrors = False
            ElseIf Fieldname = "User14" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And txtUser14.Text = "" Then bErrors = False
            ElseIf Fieldname = "User15" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And txtUser15.Text = "" Then bErrors = False
            ElseIf Fieldname = "User16" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And txtUser16.Text = "" Then bErrors = False
            ElseIf Fieldname = "User17" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And txtUser17.Text = "" Then bErrors = False
            ElseIf Fieldname = "User18" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And txtUser18.Text = "" Then bErrors = False
            ElseIf Fieldname = "User19" Then
                ' The date fields User19 and User20 count as filled only when the picker's check
                ' box is ticked, since a date picker always holds some date.
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And dpkUser19.Checked = False Then bErrors = False
            ElseIf Fieldname = "User20" Then
                If Convert.ToBoolean(dRow.Item("mandatory")) = True And dpkUser20.Checked = False Then bErrors = False
            End If

        Next

        Return bErrors

    End Function

    Private Sub cmdMassUnit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMassUnit.Click
        'Purpose : Open change of unit options

        Dim f As New frmMassUnits
        f.ShowDialog()
        f.Dispose()
        ' Runs only after the modal dialog has closed and been disposed, so it comes after any
        ' change made in the dialog.
        GetMeasurements()

    End Sub

    Private Sub cmdViewHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewHistory.Click

        Dim SampleNumber As String = txtSampleNumber.Text

        ' SqlTxt escapes the sample number before it goes inside the quoted literal. A count of
        ' zero shows a message instead of an empty history window.
        If AreThereRecords("select id from history where samplenumber='" & SqlTxt(SampleNumber) & "';") = 0 Then
            MsgBox("There are no history records for this sample!", MsgBoxStyle.OkOnly, "Cannot show history!")
        Else
            Dim f As New frmHistory
            ' The history form receives the typed sample number text, not a row id, through its
            ' SampleID property.
            f.SampleID = SampleNumber
            f.ShowDialog()
            f.Dispose()
        End If

    End Sub

End Class
