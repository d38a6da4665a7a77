' Adds a new sample row from the form's controls, under each of the three database dialects
' handled (ACCESS, MSSQL, MYSQL). It first rejects an occupied sub-location (MSSQL and MYSQL only)
' or a repeated external reference. It then inserts the row with samplenumber 'x', rewrites that
' to an "S" number built from LastID, and writes a history entry. If the newsamplein setting is
' on, it also books the sample in and logs that. Finally, on the SQL servers it claims the chosen
' sub-location, and unless Duplicate is set it reports success and offers to print a label.
Partial Public Class frmSample
    Inherits System.Windows.Forms.Form

#Region "Form Variables"

    ''' <summary>
    ''' Duplicate only controls the closing dialogs: when True, the success message and the label
    ''' prompt are skipped and nothing else changes. A failed check sets UpdateCancelled to True and
    ''' returns before any SQL is written.
    ''' </summary>
    Private Sub AddSampleRecord(ByVal Duplicate As Boolean)
        Dim LogRecord As String : Dim Sql = "" : Dim NewSamplenumber As String

        ' Validate the values
        If DbType = "MSSQL" Or DbType = "MYSQL" Then
            ' Check sub location for availability in sql databases
            If AreThereRecords("select id from sublocations where location='" & SqlTxt(lblLocation.Text) & "' and " & _
                               "xy='" & SqlTxt(cboSubLocation.Text) & "' and samplenumber<>'';") > 0 Then
                ' The sub-location counts as taken when its row for this location and xy holds a
                ' non-empty samplenumber. Access inserts carry no sublocation column, so this
                ' check is not run for them.
                MsgBox("There is already a sample in this sub location!", 0, "Cannot add sample to this sub location!")
                UpdateCancelled = True : Exit Sub
            End If
        End If

        ' Check the external number
        If txtExternal.Text <> "" Then
            ' This check runs only when an external reference was typed. Empty references are
            ' never tested, so many samples may share a blank one.
            If AreThereRecords("select id from samples where externalref='" & SqlTxt(txtExternal.Text) & "';") > 0 Then
                MsgBox("A sample with this external reference already exists in the database!", 0, "Cannot add sample!")
                UpdateCancelled = True : Exit Sub
            End If
        End If

        ' Ensure no updates are cancelled
        UpdateCancelled = False

        ' Fix the mass field
        Dim Mass = "NULL"
        ' IsNumeric and CDbl parse the text under the current culture, and the invariant ToString
        ' writes the literal with a dot. For example, "12,5" in a comma-decimal culture becomes
        ' 12.5 and is written as "12.5".
        If txtMass.Text.Length > 0 AndAlso IsNumeric(txtMass.Text) Then
            Mass = CDbl(txtMass.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Else
            ' Empty or non-numeric mass is stored as 0, so the "NULL" starting value is always
            ' replaced before use.
            Mass = "0"
        End If

        ' Add the record to the database
        If DbType = "ACCESS" Then
            ' Each dialect's statement ends after user18 with no closing parenthesis, because the
            ' user19/user20 date values and ");" are appended below. Val takes the leading number
            ' of its text: "3.5kg" gives 3.5, and "" or "abc" gives 0. Access dates are wrapped in
            ' # and the SQL servers' dates in quotes.
            Sql = "insert into samples (project, samplenumber, sampletype, batchnumber, externalref, mass, measurement, " & _
            "introdatetime, location, bookinout, lastbookout, notes, reagent, retired, disposed, " & _
            "user01, user02, user03, user04, user05, " & _
            "user06, user07, user08, user09, user10, " & _
            "user11, user12, user13, user14, user15, " & _
            "user16, user17, user18, user19, user20) values ('" & SqlTxt(cboProjects.Text) & "'" & _
            ", 'x', '" & SqlTxt(cboSampleTypes.Text) & "', '" & _
            SqlTxt(txtBatch.Text) & "', '" & SqlTxt(txtExternal.Text) & "', " & Mass & ", '" & SqlTxt(cboMeasure.Text) & "', " & _
            "#" & SqlDate(Now) & "#, " & _
            "'" & SqlTxt(lblLocation.Text) & "', 'OUT', #" & SqlDate(Now) & "#, " & _
            "'" & SqlTxt(txtNotes.Text) & "', " & Val(txtReAgent.Text) & ", " & _
            "0, 0, '" & SqlTxt(cboUser01.Text) & "', " & _
            "'" & SqlTxt(cboUser02.Text) & "', '" & SqlTxt(cboUser03.Text) & "', '" & SqlTxt(cboUser04.Text) & "', '" & SqlTxt(cboUser05.Text) & "', " & _
            "'" & SqlTxt(cboUser06.Text) & "', '" & SqlTxt(cboUser07.Text) & "', '" & SqlTxt(cboUser08.Text) & "', '" & SqlTxt(cboUser09.Text) & "', " & _
            "'" & SqlTxt(cboUser10.Text) & "', '" & SqlTxt(txtUser11.Text) & "', '" & SqlTxt(txtUser12.Text) & "', '" & SqlTxt(txtUser13.Text) & "', '" & SqlTxt(txtUser14.Text) & "', '" & SqlTxt(txtUser15.Text) & "', " & _
            Val(txtUser16.Text) & ", " & Val(txtUser17.Text) & ", " & Val(txtUser18.Text) & ""
        End If
        ' MSSQL and MYSQL build identical text. Unlike Access, both also store cboSubLocation in
        ' the sublocation column.
        If DbType = "MSSQL" Then
            Sql = "insert into samples (project, samplenumber, sampletype, batchnumber, externalref, mass, measurement, " & _
                "introdatetime, location, sublocation, bookinout, lastbookout, notes, reagent, retired, disposed, " & _
                "user01, user02, user03, user04, user05, " & _
                "user06, user07, user08, user09, user10, " & _
                "user11, user12, user13, user14, user15, " & _
                "user16, user17, user18, user19, user20) values ('" & SqlTxt(cboProjects.Text) & "', " & _
                "'x', '" & SqlTxt(cboSampleTypes.Text) & "', '" & SqlTxt(txtBatch.Text) & "', " & _
                "'" & SqlTxt(txtExternal.Text) & "', " & Mass & ", '" & SqlTxt(cboMeasure.Text) & "', " & _
                "'" & SqlDate(Now) & "', '" & SqlTxt(lblLocation.Text) & "', '" & SqlTxt(cboSubLocation.Text) & "', 'OUT', " & _
                "'" & SqlDate(Now) & "', '" & SqlTxt(txtNotes.Text) & "', " & _
                Val(txtReAgent.Text) & ", 0, 0, '" & SqlTxt(cboUser01.Text) & "', '" & SqlTxt(cboUser02.Text) & "', " & _
                "'" & SqlTxt(cboUser03.Text) & "', '" & SqlTxt(cboUser04.Text) & "', '" & SqlTxt(cboUser05.Text) & "', '" & SqlTxt(cboUser06.Text) & "', " & _
                "'" & SqlTxt(cboUser07.Text) & "', '" & SqlTxt(cboUser08.Text) & "', '" & SqlTxt(cboUser09.Text) & "', '" & SqlTxt(cboUser10.Text) & "', " & _
                "'" & SqlTxt(txtUser11.Text) & "', '" & SqlTxt(txtUser12.Text) & "', '" & SqlTxt(txtUser13.Text) & "', '" & SqlTxt(txtUser14.Text) & "', '" & SqlTxt(txtUser15.Text) & "', " & _
                Val(txtUser16.Text) & ", " & Val(txtUser17.Text) & ", " & Val(txtUser18.Text) & ""
        End If
        If DbType = "MYSQL" Then
            Sql = "insert into samples (project, samplenumber, sampletype, batchnumber, externalref, mass, measurement, " & _
                "introdatetime, location, sublocation, bookinout, lastbookout, notes, reagent, retired, disposed, " & _
                "user01, user02, user03, user04, user05, " & _
                "user06, user07, user08, user09, user10, " & _
                "user11, user12, user13, user14, user15, " & _
                "user16, user17, user18, user19, user20) values ('" & SqlTxt(cboProjects.Text) & "', " & _
                "'x', '" & SqlTxt(cboSampleTypes.Text) & "', '" & SqlTxt(txtBatch.Text) & "', " & _
                "'" & SqlTxt(txtExternal.Text) & "', " & Mass & ", '" & SqlTxt(cboMeasure.Text) & "', " & _
                "'" & SqlDate(Now) & "', '" & SqlTxt(lblLocation.Text) & "', '" & SqlTxt(cboSubLocation.Text) & "', 'OUT', " & _
                "'" & SqlDate(Now) & "', '" & SqlTxt(txtNotes.Text) & "', " & _
                Val(txtReAgent.Text) & ", 0, 0, '" & SqlTxt(cboUser01.Text) & "', '" & SqlTxt(cboUser02.Text) & "', " & _
                "'" & SqlTxt(cboUser03.Text) & "', '" & SqlTxt(cboUser04.Text) & "', '" & SqlTxt(cboUser05.Text) & "', '" & SqlTxt(cboUser06.Text) & "', " & _
                "'" & SqlTxt(cboUser07.Text) & "', '" & SqlTxt(cboUser08.Text) & "', '" & SqlTxt(cboUser09.Text) & "', '" & SqlTxt(cboUser10.Text) & "', " & _
                "'" & SqlTxt(txtUser11.Text) & "', '" & SqlTxt(txtUser12.Text) & "', '" & SqlTxt(txtUser13.Text) & "', '" & SqlTxt(txtUser14.Text) & "', '" & SqlTxt(txtUser15.Text) & "', " & _
                Val(txtUser16.Text) & ", " & Val(txtUser17.Text) & ", " & Val(txtUser18.Text) & ""
        End If

        ' Misc dates
        If dpkUser19.Checked Then
            ' A checked picker appends its short date through SqlDate, using the same delimiter
            ' rule as the insert. An unchecked picker appends null, so the column count always
            ' matches the list.
            If DbType = "ACCESS" Then Sql &= ", #" & SqlDate(dpkUser19.Value.ToShortDateString) & "#"
            If DbType = "MSSQL" Then Sql &= ", '" & SqlDate(dpkUser19.Value.ToShortDateString) & "'"
            If DbType = "MYSQL" Then Sql &= ", '" & SqlDate(dpkUser19.Value.ToShortDateString) & "'"
        Else
            Sql &= ", null"
        End If
        If dpkUser20.Checked Then
            If DbType = "ACCESS" Then Sql &= ", #" & SqlDate(dpkUser20.Value.ToShortDateString) & "#"
            If DbType = "MSSQL" Then Sql &= ", '" & SqlDate(dpkUser20.Value.ToShortDateString) & "'"
            If DbType = "MYSQL" Then Sql &= ", '" & SqlDate(dpkUser20.Value.ToShortDateString) & "'"
        Else
            Sql &= ", null"
        End If

        ' Close the statement
        Sql &= ");"
        ' After the insert, LastID is used as the new row's id. For example, LastID 42 gives
        ' "S00000042", which replaces the 'x' in that row. Every later step finds the sample by
        ' this number, so the rename must come first.
        DoSql(Sql, False)

        ' Get the last sample number
        NewSamplenumber = "S" & Format(LastID, "00000000")

        ' Update the sample number
        DoSql("update samples set samplenumber='" & SqlTxt(NewSamplenumber) & "' where id=" & LastID & ";", False)

        ' Create a history record
        LogRecord = "Sample added to database" & vbNewLine
        ' The log records the raw control text. Mass is shown as typed, not as the 0 stored for
        ' blank or non-numeric input.
        LogRecord &= "Project " & cboProjects.Text & vbNewLine
        LogRecord &= "Sample type " & cboSampleTypes.Text & vbNewLine
        LogRecord &= "Batch number " & txtBatch.Text & vbNewLine
        LogRecord &= "External Ref " & txtExternal.Text & vbNewLine
        LogRecord &= "Mass " & txtMass.Text & vbNewLine
        LogRecord &= "Measurement " & cboMeasure.Text & vbNewLine
        LogRecord &= "Reagent % " & txtReAgent.Text & vbNewLine
        LogRecord &= "Location " & lblLocation.Text & vbNewLine
        LogRecord &= "Sub location " & cboSubLocation.Text
        ' History is keyed by the final sample number, not by the temporary 'x'.
        AddHistory(NewSamplenumber, "New sample", LogRecord, "", "")
        ' The booking update matches on samplenumber, so it depends on the rename above having
        ' run.
        If CBool(GetField("select newsamplein from settings;", "newsamplein", "bln", False)) Then
            If DbType = "ACCESS" Then
                DoSql("update samples set bookinout='IN', lastbookin=#" & SqlDate(Now) & "# where " & _
                     "samplenumber='" & SqlTxt(NewSamplenumber) & "';", False)
            End If
            ' Only lastbookin is set here; lastbookout keeps the insert time written earlier.
            If DbType = "MSSQL" Then
                DoSql("update samples set bookinout='IN', lastbookin='" & SqlDate(Now) & "' where " & _
                         "samplenumber='" & SqlTxt(NewSamplenumber) & "';", False)
            End If
            If DbType = "MYSQL" Then
                DoSql("update samples set bookinout='IN', lastbookin='" & SqlDate(Now) & "' where " & _
                         "samplenumber='" & SqlTxt(NewSamplenumber) & "';", False)
            End If
            ' A second history entry is written only when the automatic book-in happened.
            AddHistory(NewSamplenumber, "Book in", "Sample automatically booked IN", "", "")
        End If

        ' Make adjustments for mssql use of sub locations
        If DbType = "MSSQL" Or DbType = "MYSQL" Then
            ' This marks the sub-location row as holding the new sample, which is the same
            ' condition the availability check at the top tests for. Access has no such step.
            DoSql("update sublocations set samplenumber='" & NewSamplenumber & "' where " & _
                  "location='" & SqlTxt(lblLocation.Text) & "' and xy='" & SqlTxt(cboSubLocation.Text) & "';", False)
        End If

        If Not Duplicate Then
            MsgBox("Sample created successfully.", MsgBoxStyle.OkOnly, "New sample created.")

            ' Print a label for this sample
            If MsgBox("Do you want to print a label for this sample?", MsgBoxStyle.YesNo, "Print label?") = vbYes Then
                ' The dialog is disposed at once; the choice is read afterwards from
                ' SelectLabelName and SelectLabelPrinter.
                Dim SelLabel As New frmLabelSelect : SelLabel.ShowDialog() : SelLabel.Dispose()
                ' An empty label name means no label was chosen, so printing is skipped.
                If SelectLabelName <> "" Then
                    ' The sample number is passed followed by a trailing comma.
                    PrintLabel(SelectLabelName, SelectLabelPrinter, NewSamplenumber & ",", False)
                End If
            End If
        End If

    End Sub

#End Region

End Class
