' Shows one sample record in read-only labels, then copies the same values into editable controls
' so the sample can be split into a new record with changed details. GetDetails uses the class's
' SampleID to query the samples table and fills the labels first; the editable controls are then
' filled from those labels rather than from the row. Key handlers limit what can be typed into the
' split count and mass boxes. The location button opens a modal dialog and then reads the class's
' MoveLocation value to update the location combo.
Partial Public Class frmSplitSample
    Inherits System.Windows.Forms.Form

    Private Sub GetDetails()
        ' The id is joined straight into the SQL text; each field is then read with the ! syntax,
        ' and ToString turns a DBNull into an empty string.
        Dim row As DataRow = modADO.GetDataRow("select * from samples where id=" & SampleID & ";", False)

        'fill the form
        Me.txtSampleNumber.Text = row!SampleNumber.ToString
        Me.lblProject.Text = row!project.ToString
        Me.lblSampleType.Text = row!sampletype.ToString
        Me.lblBatchNumber.Text = row!batchnumber.ToString
        Me.lblExternalRef.Text = row!externalref.ToString
        Me.lblMass.Text = row!mass.ToString
        Me.lblMeasurement.Text = row!measurement.ToString
        Me.lblReagent.Text = row!reagent.ToString
        Me.lblLocation.Text = row!location.ToString
        Me.lblNotes.Text = row!notes.ToString
        Me.lbloUser1.Text = row!User01.ToString
        Me.lbloUser2.Text = row!User02.ToString
        Me.lbloUser3.Text = row!User03.ToString
        Me.lbloUser4.Text = row!User04.ToString
        Me.lbloUser5.Text = row!User05.ToString
        Me.lbloUser6.Text = row!User06.ToString
        Me.lbloUser7.Text = row!User07.ToString
        Me.lbloUser8.Text = row!User08.ToString
        Me.lbloUser9.Text = row!User09.ToString
        Me.lbloUser10.Text = row!User10.ToString
        Me.lbloUser11.Text = row!User11.ToString
        Me.lbloUser12.Text = row!User12.ToString
        Me.lbloUser13.Text = row!User13.ToString
        Me.lbloUser14.Text = row!User14.ToString
        Me.lbloUser15.Text = row!User15.ToString
        Me.lbloUser16.Text = row!User16.ToString
        Me.lbloUser17.Text = row!User17.ToString
        Me.lbloUser18.Text = row!User18.ToString
        ' User19 and User20 pass through GetLeft with 10 for the labels only; the date pickers
        ' below query these columns again instead of using the labels.
        Me.lbloUser19.Text = GetLeft(row!User19.ToString, 10)
        Me.lbloUser20.Text = GetLeft(row!User20.ToString, 10)

        'dispose db value
        row = Nothing

        ' The sponsor comes from the project title just put in lblProject, wrapped by SqlTxt
        ' before it is put inside the quotes.
        Me.lblSponsor.Text = modADO.GetField("select sponsorname from projects where projecttitle='" & modADO.SqlTxt(Me.lblProject.Text) & "';", "SponsorName", "str", False)

        ' now move the values to the new form
        Me.cboUser01.Text = lbloUser1.Text
        Me.cboUser02.Text = lbloUser2.Text
        Me.cboUser03.Text = lbloUser3.Text
        Me.cboUser04.Text = lbloUser4.Text
        Me.cboUser05.Text = lbloUser5.Text
        Me.cboUser06.Text = lbloUser6.Text
        Me.cboUser07.Text = lbloUser7.Text
        Me.cboUser08.Text = lbloUser8.Text
        Me.cboUser09.Text = lbloUser9.Text
        Me.cboUser10.Text = lbloUser10.Text
        Me.txtUser11.Text = lbloUser11.Text
        Me.txtUser12.Text = lbloUser12.Text
        Me.txtUser13.Text = lbloUser13.Text
        Me.txtUser14.Text = lbloUser14.Text
        Me.txtUser15.Text = lbloUser15.Text
        Me.txtUser16.Text = lbloUser16.Text
        Me.txtUser17.Text = lbloUser17.Text
        Me.txtUser18.Text = lbloUser18.Text
        Dim sss As String = modADO.GetField("select user19 from samples where id=" & SampleID & ";", "User19", "str", False)
        ' Only a non-empty value checks the picker and is assigned to it as a date; an empty value
        ' leaves the picker as it was.
        If sss <> "" Then
            Me.dpkUser19.Checked = True
            Me.dpkUser19.Value = sss
        Else

        End If
        sss = modADO.GetField("select user20 from samples where id=" & SampleID & ";", "User20", "str", False)
        If sss <> "" Then
            Me.dpkUser20.Checked = True
            Me.dpkUser20.Value = sss
        Else

        End If

        ' AND not in the dataset text boxes
        Me.txtSampleNumber2.Text = txtSampleNumber.Text
        Me.txtNotes.Text = lblNotes.Text
        Me.txtReAgent.Text = lblReagent.Text

        Me.cboMeasurement.Text = lblMeasurement.Text
        ' Both measurement combos start from the same original measurement.
        Me.cboOMeasurement.Text = lblMeasurement.Text
        Me.cboSampleTypes.Text = lblSampleType.Text
        Me.cboLocation.Text = lblLocation.Text
    End Sub

    Private Sub txtSplit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        '§if not a number then handaled set to true
        e.Handled = modKeys.KeysIntegerOnly(e.KeyChar)
    End Sub

    Private Sub txtMass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        '§if not a number or not a dp then handaled set to true
        e.Handled = modKeys.KeysNumericOnly(e.KeyChar, txtMass.Text)
    End Sub


    Private Sub cmdLocation_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles cmdLocation.Click

        Dim locationEdit As New frmLocations

        '§tell it what the current loaction is
        locationEdit.CurrentLocation = Me.lblLocation.Text

        '§show the forms as a moddal dialog
        locationEdit.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        locationEdit.Dispose()

        ' If MoveLocation is empty, the combo keeps its value; lblLocation is never changed, so
        ' the old location stays on view.
        If MoveLocation = "" Then
            Exit Sub
        Else
            Me.cboLocation.Text = MoveLocation
        End If
    End Sub


End Class
