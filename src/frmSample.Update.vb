' Saves the sample form's edits, either for one sample or for several samples edited together. The
' cmdAdd click handler checks the required choices for a new or single sample. It then calls
' AddSample under a wait cursor and closes the form unless an error occurs or UpdateCancelled is
' set. UpdateSamples loads every sample for SampleID and refuses a single-sample save when the
' chosen sub location or external reference is already taken. It then copies each changed form
' value onto each sample, writing one history entry per change, and saves that sample. The shared
' UpdateCancelled and Changed fields carry the outcome back to the form.
Imports C1.Win.C1FlexGrid

Partial Public Class frmSample
    Inherits System.Windows.Forms.Form

    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
        ' Validation runs only for a new sample or a single SampleID entry. In a multi-sample edit
        ' the project, type and mandatory fields may stay blank, because UpdateSamples skips blank
        ' inputs in that mode.
        If bNewSample OrElse SampleID.Length = 1 Then
            If cboProjects.SelectedIndex = -1 Then
                MsgBox("You must select a Project for the sample.", MsgBoxStyle.OkOnly, "Cannot add sample!")
                Exit Sub
            End If
            If cboSampleTypes.SelectedIndex = -1 Then
                MsgBox("You must select a Sample Type for the sample.", MsgBoxStyle.OkOnly, "Cannot add sample!")
                Exit Sub
            End If

            If Not CheckMandatory() Then
                MsgBox("You must complete all mandatory fields.", MsgBoxStyle.OkOnly, "Cannot add sample!")
                Exit Sub
            End If

        End If

        ' The wait cursor is restored in Finally whether AddSample succeeds or throws. After an
        ' exception the message is shown and the form stays open.
        Try
            Cursor = Cursors.WaitCursor
            AddSample(False)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "System Error - cmdAdd_Click()")
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try

        ' When UpdateCancelled is True the form stays open so the user can correct the input.
        ' UpdateSamples sets it when a sub-location or external-reference clash stops the save.
        If UpdateCancelled Then Exit Sub

        Close()
    End Sub

    Private Sub UpdateSamples()
        Try
            Dim s As New Sample
            Dim sList As List(Of Sample) = s.GetSamples(SampleID)
            ' MultiSample decides how every field below is applied. With several samples a field
            ' is applied only when the user filled it in or picked an entry. With one sample it is
            ' applied whenever it differs from the stored value.
            Dim MultiSample As Boolean = sList.Count > 1
            If Not MultiSample Then
                ' The sub-location clash check runs only when DbType is MSSQL or MYSQL. It counts
                ' sublocations rows at the chosen location and xy that hold a different sample
                ' number, so a slot held by another sample blocks the save.
                If modADO.DbType = "MSSQL" Or modADO.DbType = "MYSQL" Then
                    If AreThereRecords("select id from sublocations where location='" & modADO.SqlTxt(lblLocation.Text) & "' and xy='" & modADO.SqlTxt(cboSubLocation.Text) & "' and samplenumber<>'" & modADO.SqlTxt(sList(0).Number) & "';") > 0 Then
                        MsgBox("There is already a sample in this sub location!", MsgBoxStyle.OkOnly, "Cannot move to sub location!")
                        UpdateCancelled = True
                        Exit Sub
                    End If
                End If

                For Each oSample As Sample In sList
                    ' The external reference is checked for uniqueness only when the box is
                    ' non-empty and differs from this sample's current value, so re-saving an
                    ' unchanged reference passes.
                    If txtExternal.Text.Length > 0 AndAlso oSample.ExternalRef <> txtExternal.Text Then
                        If AreThereRecords("select id from samples where externalref='" & modADO.SqlTxt(txtExternal.Text) & "';") > 0 Then
                            MsgBox("A sample with external reference '" & txtExternal.Text & "' already exists in the database.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Cannot save sample!")
                            UpdateCancelled = True
                            Exit Sub
                        End If
                    End If

                Next
            End If

            ' The flag is cleared only after both clash checks pass, so cmdAdd_Click can tell a
            ' blocked save from a completed one.
            UpdateCancelled = False
            For Each oSample As Sample In sList
                ' Each field follows the same pattern: write a history entry with the old and new
                ' values, then store the trimmed form value on the sample object. Nothing reaches
                ' the samples table until Save at the end of the loop.
                If (MultiSample And cboProjects.SelectedIndex > -1) Or (Not MultiSample And cboProjects.Text <> oSample.Project) Then
                    AddHistory(oSample.Number, "Edit", "Project name changed from " & oSample.Project & " to " & cboProjects.Text, "", cboProjects.Text)
                    oSample.Project = cboProjects.Text.Trim
                End If
                If (MultiSample And cboSampleTypes.SelectedIndex > -1) Or (Not MultiSample And cboSampleTypes.Text <> oSample.Type) Then
                    AddHistory(oSample.Number, "Edit", "Sample type changed from " & oSample.Type & " to " & cboSampleTypes.Text, "", "")
                    oSample.Type = cboSampleTypes.Text.Trim
                End If
                If (MultiSample And txtBatch.Text.Length > 0) Or (Not MultiSample And txtBatch.Text <> oSample.BatchNumber) Then
                    AddHistory(oSample.Number, "Edit", "Batch number changed from " & oSample.BatchNumber & " to " & txtBatch.Text, txtBatch.Text, "")
                    oSample.BatchNumber = txtBatch.Text.Trim
                End If
                If (MultiSample And txtExternal.Text.Length > 0) Or (Not MultiSample And txtExternal.Text <> oSample.ExternalRef) Then
                    AddHistory(oSample.Number, "Edit", "External reference changed from " & oSample.ExternalRef & " to " & txtExternal.Text, "", "")
                    oSample.ExternalRef = txtExternal.Text.Trim
                End If

                ' Mass and reagent are converted to Double, with 0 passed as the fallback, and
                ' compared as numbers rather than as text.
                Dim m As Double = ConvertDBString(txtMass.Text.Trim, 0)
                If (MultiSample And txtMass.Text.Length > 0) Or (Not MultiSample And m <> oSample.Mass) Then
                    AddHistory(oSample.Number, "Edit", "Mass changed from " & oSample.Mass & " to " & m, "", "")
                    oSample.Mass = m
                End If
                If (MultiSample And cboMeasure.SelectedIndex > -1) Or (Not MultiSample And cboMeasure.Text <> oSample.MassUnit) Then
                    AddHistory(oSample.Number, "Edit", "Measurement changed from " & oSample.MassUnit & " to " & cboMeasure.Text, "", "")
                    oSample.MassUnit = cboMeasure.Text.Trim
                End If
                Dim r As Double = ConvertDBString(txtReAgent.Text.Trim, 0)
                If (MultiSample And txtReAgent.Text.Length > 0) Or (Not MultiSample And r <> oSample.Reagent) Then
                    AddHistory(oSample.Number, "Edit", "Reagent changed from " & oSample.Reagent & " to " & txtReAgent.Text, "", "")
                    oSample.Reagent = r
                End If
                ' The old location is kept because the location is overwritten just below, and the
                ' sub-location step must still detect a move to a new location.
                Dim sOldLocation As String = oSample.Location
                If (MultiSample And lblLocation.Text.Length > 0) Or (Not MultiSample And lblLocation.Text <> oSample.Location) Then
                    AddHistory(oSample.Number, "Edit", "Sample moved to " & lblLocation.Text, "", "")
                    oSample.Location = lblLocation.Text.Trim
                End If
                ' Sub-location changes apply only to a single sample, since several samples cannot
                ' share one slot.
                If Not MultiSample And (cboSubLocation.Text <> oSample.SubLocation Or lblLocation.Text <> sOldLocation) Then
                    AddHistory(oSample.Number, "Edit", "Sample moved to " & lblLocation.Text & " / " & cboSubLocation.Text, "", "")
                    oSample.SubLocation = cboSubLocation.Text
                    ' The sample's number is first cleared from every slot and only then written
                    ' to the chosen slot. This order leaves the sample in at most one slot after a
                    ' move.
                    DoSql("update sublocations set samplenumber=null where samplenumber='" & modADO.SqlTxt(oSample.Number) & "';", False)
                    DoSql("update sublocations set samplenumber='" & modADO.SqlTxt(oSample.Number) & "' where location='" & modADO.SqlTxt(lblLocation.Text) & "' and xy='" & modADO.SqlTxt(cboSubLocation.Text) & "';", False)
                End If
                If (MultiSample And txtNotes.Text.Length > 0) Or (Not MultiSample And txtNotes.Text <> oSample.Notes) Then
                    AddHistory(oSample.Number, "Edit", "Notes changed from " & oSample.Notes & " to " & txtNotes.Text, "", "")
                    oSample.Notes = txtNotes.Text.Trim
                End If

                ' The 20 user fields map to controls by number. Entries 0-9 use cboUser01-10 and
                ' 10-14 use txtUser11-15, both feeding UserFieldText. Entries 15-17 use
                ' txtUser16-18 for UserFieldNumeric, and 18-19 use dpkUser19-20 for UserFieldDate.
                For i As Integer = 0 To 19
                    Dim sFieldNum As String = Format(i + 1, "00")
                    ' The field's label for this project is read for the history text. It is
                    ' queried again for every sample in the list.
                    Dim sDefaultName As String = GetField("select fieldtext from userfields where ProjectId=" & ProjectID & " AND fieldname='User" & sFieldNum & "';", "FieldText", "str", False)
                    If i <= 9 Then
                        ' Looking up a name missing from Me.Controls returns Nothing, so a user
                        ' field without a matching control is skipped rather than causing an
                        ' error.
                        Dim dcbo As ComboBox = Me.Controls("cboUser" & sFieldNum)
                        If Not IsNothing(dcbo) AndAlso ((MultiSample And dcbo.SelectedIndex > -1) Or (Not MultiSample And dcbo.Text <> oSample.UserFieldText(i))) Then
                            Dim sChange As String = IIf(oSample.UserFieldText(i).Length = 0, " changed to ", " changed from " & oSample.UserFieldText(i) & " to ")
                            AddHistory(oSample.Number, "Edit", sDefaultName & sChange & dcbo.Text, "", "")
                            oSample.UserFieldText(i) = dcbo.Text.Trim
                        End If
                    ElseIf i <= 14 Then
                        Dim dtxt As TextBox = Me.Controls("txtUser" & sFieldNum)
                        If Not IsNothing(dtxt) AndAlso ((MultiSample And dtxt.Text.Length > 0) Or (Not MultiSample And dtxt.Text <> oSample.UserFieldText(i))) Then
                            Dim sChange As String = IIf(oSample.UserFieldText(i).Length = 0, " changed to ", " changed from " & oSample.UserFieldText(i) & " to ")
                            AddHistory(oSample.Number, "Edit", sDefaultName & sChange & dtxt.Text, "", "")
                            oSample.UserFieldText(i) = dtxt.Text.Trim
                        End If
                    ElseIf i <= 17 Then
                        ' l rebases the index into the three-entry numeric array. For example, i =
                        ' 16 reads txtUser17 and writes UserFieldNumeric(1).
                        Dim l As Integer = i - 15
                        Dim dtxt As TextBox = Me.Controls("txtUser" & sFieldNum)
                        Dim v As Double = If(IsNothing(dtxt), 0, ConvertDBString(dtxt.Text.Trim, 0))
                        If Not IsNothing(dtxt) AndAlso ((MultiSample And dtxt.Text.Length > 0) Or (Not MultiSample And v <> oSample.UserFieldNumeric(l))) Then
                            Dim sChange As String = IIf(oSample.UserFieldNumeric(l) = 0, " changed to ", " changed from " & oSample.UserFieldNumeric(l) & " to ")
                            AddHistory(oSample.Number, "Edit", sDefaultName & sChange & v, "", "")
                            oSample.UserFieldNumeric(l) = v
                        End If
                    Else
                        ' l rebases the index into the two-entry date array. For example, i = 19
                        ' reads dpkUser20 and writes UserFieldDate(1).
                        Dim l As Integer = i - 18
                        Dim dtp As DateTimePicker = Me.Controls("dpkUser" & sFieldNum)
                        If Not IsNothing(dtp) Then
                            If MultiSample Then
                                'Checked indicates a date has been selected from the control
                                If dtp.Checked Then
                                    ' Equals(Nothing) tests for the default Date value, which
                                    ' stands for no stored date, so the history then says "changed
                                    ' to" without an old value.
                                    Dim sChange As String = IIf(oSample.UserFieldDate(l).Equals(Nothing), " changed to ", " changed from " & oSample.UserFieldDate(l).ToShortDateString & " to ")
                                    AddHistory(oSample.Number, "Edit", sDefaultName & sChange & dtp.Value.ToShortDateString, "", "")
                                    oSample.UserFieldDate(l) = dtp.Value
                                End If
                            Else
                                ' For a single sample there are three cases. A stored date is
                                ' replaced by a different checked date, a stored date is removed
                                ' when the picker is unchecked, and a new date is stored when none
                                ' existed and the picker is checked.
                                If Not oSample.UserFieldDate(l).Equals(Nothing) Then
                                    If dtp.Checked Then
                                        ' Comparing against the short date string drops the
                                        ' picker's time of day, so only a different calendar date
                                        ' counts as a change.
                                        If oSample.UserFieldDate(l) <> dtp.Value.ToShortDateString Then
                                            Dim sChange As String = " changed from " & oSample.UserFieldDate(l).ToShortDateString & " to "
                                            AddHistory(oSample.Number, "Edit", sDefaultName & sChange & dtp.Value.ToShortDateString, "", "")
                                            oSample.UserFieldDate(l) = dtp.Value
                                        End If
                                    Else
                                        AddHistory(oSample.Number, "Edit", sDefaultName & " (" & oSample.UserFieldDate(l).ToShortDateString & ") removed", "", "")
                                        oSample.UserFieldDate(l) = Nothing
                                    End If
                                ElseIf dtp.Checked Then
                                    AddHistory(oSample.Number, "Edit", sDefaultName & " changed to " & dtp.Value.ToShortDateString, "", "")
                                    oSample.UserFieldDate(l) = dtp.Value
                                End If
                            End If
                        End If
                    End If
                Next
                ' Each sample is saved as soon as its fields are applied. If a later sample fails,
                ' the earlier ones stay saved.
                oSample.Save()
            Next
            ' Changed is cleared only after every sample has been saved. An exception skips this,
            ' so the form still counts as changed.
            Changed = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "System Error - UpdateSamples()")
        End Try

    End Sub
End Class
