' Event handlers for a sample entry form: they check input, save one or several samples, record
' new dropdown values, create duplicates and manage document links. Change events on the controls
' set the shared Changed flag, which the Closing handler reads only when an existing sample is
' being edited. Saving runs through AddSample, which picks AddSampleRecord or UpdateSamples from
' bNewSample and the size of SampleID, then stores any new text typed into the ten user combo
' boxes. cmdDuplicate_Click calls AddSample once per record, with GetSubLocations between calls.
' Link buttons insert or delete rows in samplelinks and batchlinks, then call GetLinks to reload
' the lists.
Partial Public Class frmSample
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Saves the form's contents. Duplicate is passed on to AddSampleRecord only, so it has no
    ''' effect when an existing sample is updated.
    ''' </summary>
    Private Sub AddSample(ByVal Duplicate As Boolean)

        ' Only the form's direct children are visited, so controls held inside containers are not
        ' trimmed by this loop.
        For Each c As Control In Me.Controls
            ' The two dpkUser controls keep their Text untouched, while every other direct child
            ' is trimmed.
            If (c.Name <> "dpkUser19") And (c.Name <> "dpkUser20") Then
                ' Setting Text can throw on some control types. The empty Catch skips that control
                ' and the loop goes on.
                Try
                    c.Text = Trim(c.Text)
                Catch
                End Try
            End If
        Next

        ' When bNewSample is set, a record is added. Otherwise SampleID holds the samples being
        ' edited.
        If bNewSample Then
            AddSampleRecord(Duplicate)
        Else
            'Check how many samples for multiple edit
            If UBound(SampleID) = 0 Then
                'Update single sample
                UpdateSamples()
            Else
                ' UBound of 0 means one element. A larger bound, or -1 for an array with no
                ' elements, reaches this confirmation.
                Dim Warn As String
                Warn = "You are applying changes to multiple samples." & vbCrLf & vbCrLf
                Warn = Warn & "Are you absolutely sure you want to do this?"

                If MsgBox(Warn, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "Editing Multiple Samples") = MsgBoxResult.Yes Then
                    UpdateSamples()
                Else
                    ' Choosing No leaves before anything is written, so the dropdown values below
                    ' are also not stored.
                    Exit Sub
                End If
            End If
        End If

        ' The combo texts are trimmed again here so the stored dropdown text carries no padding
        ' even when these combos sit outside Me.Controls.
        cboUser01.Text = Trim(cboUser01.Text)
        cboUser02.Text = Trim(cboUser02.Text)
        cboUser03.Text = Trim(cboUser03.Text)
        cboUser04.Text = Trim(cboUser04.Text)
        cboUser05.Text = Trim(cboUser05.Text)
        cboUser06.Text = Trim(cboUser06.Text)
        cboUser07.Text = Trim(cboUser07.Text)
        cboUser08.Text = Trim(cboUser08.Text)
        cboUser09.Text = Trim(cboUser09.Text)
        cboUser10.Text = Trim(cboUser10.Text)

        ' Each non-empty combo text is added to the dropdown table under its own ddindex (1 to 10)
        ' and the current ProjectID, unless that exact row exists already. Example: cboUser03
        ' holds "Red" and no row has ddindex 3 and ddtext 'Red' for this project, so
        ' (3,'Red',ProjectID) is inserted. On the next save the lookup finds that row and nothing
        ' is added. And does not short-circuit, so the lookup query runs even when the text is
        ' empty.
        If cboUser01.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=1 and ddtext='" & SqlTxt(cboUser01.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (1,'" & SqlTxt(cboUser01.Text) & "'," & ProjectID & ");", False)
        End If
        If cboUser02.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=2 and ddtext='" & SqlTxt(cboUser02.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (2,'" & SqlTxt(cboUser02.Text) & "'," & ProjectID & ");", False)
        End If
        If cboUser03.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=3 and ddtext='" & SqlTxt(cboUser03.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (3,'" & SqlTxt(cboUser03.Text) & "'," & ProjectID & ");", False)
        End If
        If cboUser04.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=4 and ddtext='" & SqlTxt(cboUser04.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (4,'" & SqlTxt(cboUser04.Text) & "'," & ProjectID & ");", False)
        End If
        If cboUser05.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=5 and ddtext='" & SqlTxt(cboUser05.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (5,'" & SqlTxt(cboUser05.Text) & "'," & ProjectID & ");", False)
        End If
        If cboUser06.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=6 and ddtext='" & SqlTxt(cboUser06.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (6,'" & SqlTxt(cboUser06.Text) & "'," & ProjectID & ");", False)
        End If
        If cboUser07.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=7 and ddtext='" & SqlTxt(cboUser07.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (7,'" & SqlTxt(cboUser07.Text) & "'," & ProjectID & ");", False)
        End If
        If cboUser08.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=8 and ddtext='" & SqlTxt(cboUser08.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (8,'" & SqlTxt(cboUser08.Text) & "'," & ProjectID & ");", False)
        End If
        If cboUser09.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=9 and ddtext='" & SqlTxt(cboUser09.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (9,'" & SqlTxt(cboUser09.Text) & "'," & ProjectID & ");", False)
        End If
        If cboUser10.Text <> "" And AreThereRecords("select id from dropdown where ProjectId=" & ProjectID & " AND ddindex=10 and ddtext='" & SqlTxt(cboUser10.Text) & "';") = 0 Then
            DoSql("insert into dropdown (ddindex, ddtext, ProjectID) values (10,'" & SqlTxt(cboUser10.Text) & "'," & ProjectID & ");", False)
        End If

    End Sub

    ''' <summary>
    ''' Creates copies of the sample shown on the form after the same checks as a normal add.
    ''' </summary>
    Private Sub cmdDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDuplicate.Click
        Dim InputText As String

        If cboProjects.SelectedIndex = -1 Then
            MsgBox("You must select a Project for the samples.", MsgBoxStyle.OkOnly, "Cannot add samples!")
            Exit Sub
        End If
        If cboSampleTypes.SelectedIndex = -1 Then
            MsgBox("You must select a Sample Type for the samples.", MsgBoxStyle.OkOnly, "Cannot add samples!")
            Exit Sub
        End If
        If CheckMandatory() = False Then
            MsgBox("You must complete all mandatory fields.", MsgBoxStyle.OkOnly, "Cannot add samples!")
            Exit Sub
        End If

        ' A non-empty external reference blocks duplication entirely.
        If txtExternal.Text <> "" Then
            MsgBox("You cannot duplicate samples with an external reference field!", MsgBoxStyle.OkOnly, "Cannot duplicate samples!")
            Exit Sub
        End If

        InputText = InputBox("Please enter the number of samples to create as duplicates", "Number of duplicates")

        InputText = Trim(InputText)

        ' A cancelled InputBox returns an empty string, which ends here with no change.
        If InputText = "" Then Exit Sub
        Dim DupCount As Integer
        ' An entry that is not a whole number ends here.
        If Not Integer.TryParse(InputText, DupCount) Then Exit Sub

        ' Zero copies ends here before any sublocation check or progress bar setup.
        If DupCount = 0 Then Exit Sub

        Dim FreeCount As Integer
        ' The free-space check applies only to these two database types, and only when the
        ' location's locationtype field reads 7.
        If DbType = "MSSQL" Or DbType = "MYSQL" Then
            If GetField("select locationtype from locations where longlocation='" & SqlTxt(lblLocation.Text) & "';", "locationtype", "int", False) = "7" Then
                FreeCount = GetFreeSubLocations(lblLocation.Text)
                ' DupCount + 1 records are written in total, so that many free sublocations are
                ' needed. Example: a request for 3 duplicates needs 4 free sublocations, so 3 free
                ' is refused.
                If FreeCount < DupCount + 1 Then
                    MsgBox("There are not enough free sublocations to create this number of duplicate samples!", MsgBoxStyle.OkOnly, "Cannot create duplicates!")
                    Exit Sub
                End If
            End If
        End If

        Me.Refresh()

        ' The bar's maximum matches the loop count so the last pass fills it.
        pBar.Maximum = DupCount + 1
        pBar.Visible = True

        ' The loop runs DupCount + 1 times. Each pass saves a record, then calls
        ' GetSubLocations(False) before the next pass starts.
        For I As Integer = 1 To DupCount + 1
            AddSample(True)
            GetSubLocations(False)
            pBar.Value = I
        Next
        pBar.Visible = False

        MsgBox("Sample duplication complete.", MsgBoxStyle.OkOnly, "Duplicates created")

        ' The form closes after duplication. Changed is never reset here, so the Closing prompt
        ' still appears when an existing sample was being edited.
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cboProjects_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProjects.SelectedIndexChanged
        ' SettingUp suppresses this handler while the form is being filled.
        If SettingUp Then Exit Sub

        ' The sponsor is found by matching the project title, while the project ID comes from the
        ' combo's SelectedValue.
        lblSponsor.Text = GetField("select sponsorname, projecttitle from projects where projecttitle='" & SqlTxt(cboProjects.Text) & "';", "SponsorName", "str", False)
        ' ProjectID is assigned before ConfigureUserFields runs. The dropdown inserts in AddSample
        ' use the same ProjectID.
        ProjectID = cboProjects.SelectedValue

        ConfigureUserFields()

        Changed = True

    End Sub

    Private Sub cboSampleTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSampleTypes.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub txtBatch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBatch.TextChanged
        Changed = True
    End Sub
    Private Sub txtExternal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExternal.TextChanged
        Changed = True
    End Sub
    Private Sub txtMass_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMass.TextChanged
        Changed = True
    End Sub
    Private Sub cboMeasure_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMeasure.SelectedIndexChanged
        Changed = True
    End Sub
    ''' <summary>
    ''' Besides flagging a change, this reloads the sublocations with GetSubLocations(True).
    ''' </summary>
    Private Sub lbllocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Changed = True
        GetSubLocations(True)

    End Sub
    Private Sub txtNotes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
        Changed = True
    End Sub
    ''' <summary>
    ''' The prompt appears only when an existing sample was edited and Changed is set. New samples
    ''' close without asking.
    ''' </summary>
    Private Sub frmSample_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If bNewSample = False And Changed = True Then
            If MsgBox("You have made changes." & vbCrLf & vbCrLf & "Do you want to save the changes?", MsgBoxStyle.YesNo, "Save changes?") = MsgBoxResult.Yes Then
                ' Answering Yes cancels the close and keeps the form open. Answering No lets it
                ' close without saving.
                e.Cancel = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Opens the location picker as a modal dialog, seeded with the current location.
    ''' </summary>
    Private Sub cmdLocations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocations.Click
        Dim f As New frmLocations

        f.CurrentLocation = lblLocation.Text

        f.ShowDialog()
        ' After the dialog closes, a non-empty MoveLocation becomes the new location, while an
        ' empty value leaves the label unchanged.
        If MoveLocation <> "" Then
            lblLocation.Text = MoveLocation
        End If

        f.Dispose()
        f = Nothing
    End Sub

    ''' <summary>
    ''' SampleTypeQuick is true only while the sample type dialog is open and is cleared after it
    ''' closes.
    ''' </summary>
    Private Sub cmdSampleType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSampleType.Click
        SampleTypeQuick = True
        Dim s As New frmSampleTypes
        s.ShowDialog()
        ' The type list is reloaded before NewSampleType is selected, so a type created in the
        ' dialog is among the items.
        GetSampleTypes()

        If NewSampleType <> "" Then
            cboSampleTypes.SelectedItem = NewSampleType
        End If
        SampleTypeQuick = False

        s = Nothing

    End Sub

    Private Sub txtMass_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMass.KeyPress
        ' Setting Handled to true drops the keystroke. KeysCurrency decides this from the key and
        ' the current text.
        e.Handled = KeysCurrency(e.KeyChar, txtMass.Text)
    End Sub

    Private Sub txtReAgent_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReAgent.TextChanged
        Changed = True
    End Sub

    Private Sub txtReAgent_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReAgent.KeyPress
        ' KeysPercent decides from the current text whether the keystroke is dropped.
        e.Handled = KeysPercent(e.KeyChar, txtReAgent.Text)
    End Sub

    Private Sub txtUser16_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = KeysCurrency(e.KeyChar, txtUser16.Text)
    End Sub

    Private Sub txtUser17_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = KeysCurrency(e.KeyChar, txtUser17.Text)
    End Sub

    Private Sub txtUser18_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = KeysCurrency(e.KeyChar, txtUser18.Text)
    End Sub


    Private Sub txtUser11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser11.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser16_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser16.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser15_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser15.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser13_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser13.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser17.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser18_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser18.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser12.TextChanged
        Changed = True
    End Sub

    Private Sub txtUser14_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUser14.TextChanged
        Changed = True
    End Sub

    Private Sub cboUser10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser10.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cboUser09_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser09.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cboUser08_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser08.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cboUser07_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser07.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cboUser06_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser06.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cboUser05_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser05.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cboUser04_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser04.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cboUser03_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser03.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cboUser02_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser02.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cboUser01_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUser01.SelectedIndexChanged
        Changed = True
    End Sub



    Private Sub txtUser16_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser16.KeyPress
        ' The keystroke is dropped whenever KeysNumericOnly returns true for the key and current
        ' text.
        e.Handled = KeysNumericOnly(e.KeyChar, txtUser16.Text)
    End Sub

    Private Sub txtUser17_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser17.KeyPress
        e.Handled = KeysNumericOnly(e.KeyChar, txtUser17.Text)
    End Sub

    Private Sub txtUser18_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUser18.KeyPress
        e.Handled = KeysNumericOnly(e.KeyChar, txtUser18.Text)
    End Sub


    Private Sub cboSubLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubLocation.SelectedIndexChanged
        Changed = True
    End Sub

    Private Sub cmdRemoveSampleLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveSampleLink.Click
        Dim tmp As String

        ' An empty selection ends here before any prompt.
        If lstSampleLinks.Text = "" Then Exit Sub

        If MsgBox("Are you sure you want to remove this document?", MsgBoxStyle.YesNo, "Remove sample link?") = MsgBoxResult.No Then Exit Sub

        ' MySQL string literals treat a backslash as an escape character. SqlTxt doubles it, so a
        ' Windows path in the list matches the stored link.
        If DbType = "MYSQL" Then
            tmp = lstSampleLinks.Text
            ' The row is deleted only when both the sample number and the exact link text match.
            DoSql("delete from samplelinks where samplenumber='" & SqlTxt(txtSampleNumber.Text) & "' and link='" & SqlTxt(tmp) & "';", False)
        Else
            DoSql("delete from samplelinks where samplenumber='" & SqlTxt(txtSampleNumber.Text) & "' and link='" & SqlTxt(lstSampleLinks.Text) & "';", False)
        End If

        ' The list is reloaded so the removed link disappears from view.
        GetLinks()

    End Sub

    Private Sub cmdRemoveBatchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveBatchLink.Click


        ' The delete below keys on txtBatch.Text. When the batch number differs from the loaded
        ' value oBatchNumber, it would target another batch's links, so the change must be saved
        ' first.
        If oBatchNumber <> txtBatch.Text Then
            MsgBox("You cannot remove a batch link when you have changed the batch number!" & vbCrLf & vbCrLf & "Save your changes then edit the sample again.", MsgBoxStyle.OkOnly, "Cannot remove link!")
            Exit Sub
        End If

        If lstBatchLinks.Text = "" Then Exit Sub

        If MsgBox("Are you sure you want to remove this document?", MsgBoxStyle.YesNo, "Remove batch link?") = MsgBoxResult.No Then Exit Sub

        ' Both the batch number and the exact link text must match for the row to be deleted.
        DoSql("delete from batchlinks where batchnumber='" & SqlTxt(txtBatch.Text) & "' and link='" & SqlTxt(lstBatchLinks.Text) & "';", False)

        GetLinks()

    End Sub

    Private Sub cmdAddBatchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddBatchLink.Click
        Dim tmp As String


        ' A blank or whitespace-only batch number has nothing to attach a link to.
        If Trim(txtBatch.Text) = "" Then
            MsgBox("You cannot add a batch link to a sample with no batch number!", MsgBoxStyle.OkOnly, "Cannot add batch link!")
            Exit Sub
        End If

        ' New links are keyed on txtBatch.Text, so an unsaved batch number change is refused for
        ' the same reason as removal.
        If oBatchNumber <> txtBatch.Text Then
            MsgBox("You cannot add a link when you have changed the batch number!" & vbCrLf & vbCrLf & "Save your changes then edit the sample again.", MsgBoxStyle.OkOnly, "Cannot remove link!")
            Exit Sub
        End If

        Dim f As New OpenFileDialog

        f.Multiselect = False
        f.Title = "Select document to link to batch number"
        f.ShowDialog()


        tmp = f.FileName
        ' A cancelled dialog leaves FileName empty, and nothing is inserted.
        If tmp = "" Then Exit Sub


        ' The full path the user picked is stored as the link text.
        DoSql("insert into batchlinks (batchnumber, link) values ('" & SqlTxt(txtBatch.Text) & "', '" & SqlTxt(tmp) & "');", False)

        GetLinks()

    End Sub

    Private Sub cmdAddSampleLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSampleLink.Click
        Dim tmp As String

        Dim f As New OpenFileDialog
        f.Multiselect = False
        f.Title = "Select document to link to sample"
        f.ShowDialog()
        tmp = f.FileName
        If tmp = "" Then Exit Sub

        ' The link is stored under the current sample number. A cancelled dialog already left
        ' above.
        DoSql("insert into samplelinks (samplenumber, link) values ('" & SqlTxt(txtSampleNumber.Text) & "', '" & SqlTxt(tmp) & "');", False)

        GetLinks()
    End Sub

    Private Sub cmdViewBatchLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewBatchLink.Click

        OpenLink(lstBatchLinks.Text)

    End Sub

    Private Sub lstBatchLinks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBatchLinks.DoubleClick
        OpenLink(lstBatchLinks.Text)

    End Sub

    ''' <summary>
    ''' Shared by the view buttons and double-click handlers for both link lists.
    ''' </summary>
    Private Sub OpenLink(ByVal doc As String)


        ' A blank or whitespace-only selection does nothing.
        If Trim(doc) = "" Then Exit Sub

        Try
            ' The stored link is passed straight to Process.Start, which opens it with whatever
            ' handler the system associates with it.
            System.Diagnostics.Process.Start(doc)
        Catch ex As Exception
            ' Any failure, such as a missing file, is shown to the user as the full exception text
            ' and goes no further.
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub cmdViewSampleLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewSampleLink.Click

        OpenLink(lstSampleLinks.Text)

    End Sub

    Private Sub lstSampleLinks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSampleLinks.DoubleClick
        OpenLink(lstSampleLinks.Text)

    End Sub

End Class
