' Wires the sample and location context-menu and ribbon commands to their routines, exports the
' samples grid, duplicates a location subtree and polls the database for outside changes. Commands
' that change samples or locations refresh the stored fingerprint of what the form last loaded
' (bgwLastSampleCheck, bgwLastLocation), so the polls do not treat the user's own edits as outside
' changes. The two timers start background workers that rebuild the same fingerprints and compare
' them with the stored ones. A changed location fingerprint is passed to the UI thread, and a
' changed sample fingerprint reloads the grid. The shared Working flag stops both polls while an
' export or duplication is running.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub ExportGrid()

        ' Row is -1 when the grid has no current row, for example when it is empty, so the dialog
        ' is never shown then.
        If grdSamples.Row = -1 Then
            Exit Sub
        End If

        Dim o As New System.Windows.Forms.SaveFileDialog
        o.Title = "Save grid"
        o.Filter = "excel files (*.xls)|*.xls|All files (*.*)|*.*"
        o.ShowDialog()
        ' FileName stays empty when the dialog is cancelled, so a cancel writes nothing.
        If o.FileName = "" Then Exit Sub
        ' IncludeFixedCells also writes the fixed header rows and columns, so the sheet keeps the
        ' column captions.
        grdSamples.SaveExcel(o.FileName, "Sheet1", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)

    End Sub

    Private Sub CSVGrid(ByVal D As String, ByVal Q As String)

        Dim CSVLine As String = ""

        ' The three recognised delimiters become two characters long, which matches the two
        ' characters trimmed from each line below. With Q = a double quote and visible cells A and
        ' B, D "," builds "A", "B",  followed by a space, and the trim leaves "A", "B".
        If D = "," Then D &= " "
        If D = "|" Then D &= " "
        If D = "(TAB)" Then D = vbTab & " "

        Dim SaveCSV As New Windows.Forms.SaveFileDialog
        SaveCSV.Title = "Same SCV file"
        SaveCSV.ShowDialog()
        If SaveCSV.FileName = "" Then Exit Sub

        Dim LogFile As New System.IO.StreamWriter(SaveCSV.FileName)
        Try

            ' Working stops both polling timers and their workers while the file is written.
            Working = True
            ' The bar runs to the total row count because it advances once per row, including
            ' hidden rows.
            pBar.Maximum = grdSamples.Rows.Count
            pBar.Value = 0
            pBar.Visible = True

            For R As Integer = 0 To grdSamples.Rows.Count - 1
                CSVLine = ""
                ' Hidden rows contribute no fields, and within a visible row only visible columns
                ' are written, in grid order.
                If grdSamples.Rows(R).Visible Then
                    For i As Integer = 0 To grdSamples.Cols.Count - 1
                        If grdSamples.Cols(i).Visible Then CSVLine = CSVLine & Q & Convert.ToString(grdSamples.Item(R, i)) & Q & D
                    Next
                End If
                CSVLine = modStrings.GetLeft(CSVLine, Len(CSVLine) - 2)
                LogFile.WriteLine(CSVLine)
                pBar.Value += 1
            Next

            pBar.Visible = False

        Finally
            ' The Finally closes the file even if reading a cell or writing a line throws.
            LogFile.Close()
        End Try
        LogFile = Nothing

        MsgBox("Export complete.", , "Export complete")
        Working = False

    End Sub

    ''' <summary>
    ''' Each sample handler serves both a context-menu item and a ribbon button. Handlers that
    ''' change samples call SetLastSampleCheck afterwards, while the print and history handlers
    ''' leave the stored fingerprint as it is.
    ''' </summary>
    Private Sub cmsSamplesEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesEdit.Click, rbcmdSamplesEdit.Click
        EditSample(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub cmsSamplesSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesSplit.Click, rbcmdSamplesSplit.Click
        Try
            ' Only the first selected ID is split. Any exception from the split or the refresh is
            ' discarded silently, and SetLastSampleCheck is then skipped.
            SplitSample(GetSelectedSampleIDs(0))
            SetLastSampleCheck()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmsSamplesMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesMove.Click, rbcmdSamplesMove.Click
        MoveSample(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub PrintLabelToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesPrintLabel.Click, rbcmdSamplesPrintLabel.Click
        PrintSamples(GetSelectedSampleIDs)
    End Sub

    Private Sub cmsSamplesBookOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesBookOut.Click, rbcmdSamplesBookOut.Click
        BookOut(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub cmsSamplesBookIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesBookIn.Click, rbcmdSamplesBookIn.Click
        BookIn(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub cmsSamplesHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesHistory.Click, rbcmdSamplesHistory.Click
        ShowHistory(GetSelectedSampleIDs)
    End Sub

    Private Sub cmsSamplesRetire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesRetire.Click, rbcmdSamplesRetire.Click
        RetireSample(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub cmsSamplesDispose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesDispose.Click, rbcmdSamplesDispose.Click
        DisposeSamples(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub cmsLocationsPrintLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsLocationsPrintLabel.Click, rbcmdLocationsPrintLabel.Click
        PrintLocationLabel()
    End Sub

    Private Sub PrintLocationLabel()
        ' The dialog is expected to fill SelectLabelName and SelectLabelPrinter. An empty name
        ' after it closes means no label was chosen.
        Dim frm As New frmLabelSelect
        frm.ShowDialog()
        If SelectLabelName = "" Then Exit Sub
        ' The selected location path is passed with a trailing comma.
        PrintLabel(SelectLabelName, SelectLabelPrinter, LocationSelected & ",", False)
    End Sub

    Private Sub cmsLocationsNewSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsLocationsNewSample.Click
        NewSample()
    End Sub

    Private Sub cmsLocationsNewLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsLocationsNewLoc.Click, rbcmdLocationsNew.Click
        ' After the tree changes, the location fingerprint is reset before the search fields and
        ' the grid are reloaded.
        AddLocation()
        'Just in case the currently selected location has gone....
        SetLastLocationCheck()
        ' Search fields are re-read after every location command here, because the set of
        ' locations they offer may have changed.
        GetSearchFields()

        GetSamples()
        SetLastSampleCheck()
    End Sub

    Private Sub cmsLocationsMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsLocationsMove.Click, rbcmdLocationsMove.Click
        ' Move, rename and delete all follow the same order: change the tree, reset the location
        ' fingerprint, then reload the search fields.
        MoveWholeLocation()
        SetLastLocationCheck()
        GetSearchFields()
    End Sub

    Private Sub cmsLocationsRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsLocationsRename.Click, rbcmdLocationsRename.Click
        RenameLocation()
        SetLastLocationCheck()
        GetSearchFields()
    End Sub

    Private Sub cmsLocationsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsLocationsDelete.Click, rbcmdLocationsDelete.Click
        DeleteLocation()
        SetLastLocationCheck()
        GetSearchFields()
    End Sub


    Private Sub LogOffToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdLogOut.Click, rbcmdLogoutHome.Click
        LogOff(False)
    End Sub

    ''' <summary>
    ''' CurrentUser is cleared before the logon dialog opens, so the caption built afterwards shows
    ''' whatever user the dialog left set, or none. Timeout, menus, samples and messages are then
    ''' reloaded for that user.
    ''' </summary>
    Private Sub LogOff(ByVal LockUser As Boolean)

        'Close down previous user.
        CurrentUser = ""

        Dim frm As New frmLogon
        frm.LockUser = LockUser
        frm.ShowDialog()
        Me.Text = "Dalritro  Current user " & CurrentUser
        GetTimeOut()
        SetMenus()

        GetSamples()
        SetLastSampleCheck()
        CheckForMessages()

    End Sub

    Private Sub SystemSettings() Handles rbcmdSettings.Click
        Dim frm As New frmAppSettings
        frm.ShowDialog()
        ' Settings may change the timeout, so it is read again after the dialog closes.
        GetTimeOut()
    End Sub

    Private Sub CompanyDetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdCompanyDetails.Click
        CompanyDetails()
    End Sub

    Private Sub CompanyDetails()
        ' If the company record is already locked, the routine exits without a message. Otherwise
        ' it holds the lock for as long as the dialog is open.
        Dim LocalLock As New clsLocks("Company")
        If LocalLock.Locked Then
            LocalLock = Nothing
            Exit Sub
        End If
        LocalLock.LockRecord("Company", "Company", "")

        Dim frm As New frmCompany
        frm.ShowDialog()

        LocalLock.UnLockRecord("Company")

    End Sub

    Private Sub UsersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdUsers.Click
        Users()
        ' Menus are reset after user maintenance because the current user's rights may have
        ' changed.
        SetMenus()
    End Sub

    Private Sub AddProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdProjectsAdd.Click
        AddProject()
    End Sub

    Private Sub EditProjectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdProjectsEdit.Click
        EditProject()
    End Sub

    Private Sub SampleTypesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdSampleTypes.Click
        SampleTypes()
    End Sub

    Private Sub OrderColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdColumnOrder.Click
        OrderColumns()
    End Sub

    Private Sub LabelSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbcmdLabelSetup.Click
        ' AreThereRecords returns a count, and label setup is refused while the samples table is
        ' empty.
        If AreThereRecords("select id from samples;") = 0 Then
            MsgBox("You must add at least one sample before you can edit labels!", , "Cannot edit labels.")
        Else
            LabelSetup()
        End If
    End Sub


    Private Sub PrintLabelToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintSamples(GetSelectedSampleIDs)
    End Sub

    Private Sub BookOutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Booking out changes the samples, so the fingerprint is refreshed, as in the ribbon
        ' handlers above.
        BookOut(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub BookInToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        BookIn(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub ViewHistoryToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowHistory(GetSelectedSampleIDs)
    End Sub

    Private Sub RetireSampleToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RetireSample(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub DisposeOfSampleToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DisposeSamples(GetSelectedSampleIDs)
        SetLastSampleCheck()
    End Sub

    Private Sub PortableDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub PrintLocationLabelToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PrintLocationLabel()
    End Sub

    Private Sub cmsSamplesNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsSamplesNew.Click, rbcmdSamplesNew.Click
        NewSample()
        SetLastSampleCheck()
    End Sub

    Private Sub grdSamples_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles grdSamples.BeforeMouseDown

        ' Switch cell selection when the user clicks on a different cell
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' MouseRow is the row under the pointer, and anything above Rows.Fixed is a header
            ' row, which is ignored.
            Dim r As Integer = grdSamples.MouseRow
            If r < grdSamples.Rows.Fixed Then Exit Sub

            ' Don't clear selection if we have the right row(s) selected.
            If grdSamples.Rows(r).Selected Then
                ' Cancelling the mouse-down keeps a multi-row selection intact, so the context
                ' menu acts on every selected row.
                e.Cancel = True
            Else
                ' Select the current row
                Try
                    ' Any error while clearing the old selection is ignored, so the clicked row is
                    ' still selected.
                    grdSamples.Selection.Clear(C1.Win.C1FlexGrid.ClearFlags.UserData)
                Catch ex As Exception
                End Try
                grdSamples.Row = r
                grdSamples.Rows(r).Selected = True
            End If
        End If

    End Sub

    Private Sub grdSamples_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSamples.GotFocus
        ' The move commands can read MoveType to see that the samples grid last had focus.
        MoveType = "Sample"
    End Sub

    Private Sub cmsLocationsDuplicate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmsLocationsDuplicate.Click, rbcmdLocationsDuplicate.Click
        ' The new subtree is inserted by DuplicateLocation, and the fingerprint reset afterwards
        ' stops the location poll from reporting it as an outside change.
        DuplicateLocation()
        'Just in case the currently selected location has gone....
        SetLastLocationCheck()
        GetSearchFields()
    End Sub

    Private Sub DuplicateLocation()

        'This code is pretty much a complete copy of the Rename Location code.
        'So, if there are any changes there, please update here...


        Dim LocalLoc As String = SqlTxt(LocationSelected)
        ' GetField here reads the selected location's type as an int. Types 0 and 8 are refused
        ' just below.
        Dim LocationType As Integer = GetField("select locationtype from locations where longlocation='" & LocalLoc & "';", "locationtype", "int", False)

        If LocationType = 0 Or LocationType = 8 Then
            MsgBox("You cannot duplicate this location!", MsgBoxStyle.Exclamation, "Cannot duplicate location!")
            Exit Sub
        End If

        Dim frm As New frmInput
        ' The dialog's settings and ShowDialog go through the frmInput default instance, and the
        ' typed name is read back from FormInput.
        frmInput.InputCase = frmInput.eInputCase.Upper
        frmInput.InputType = frmInput.eInputType.AlphaNumeric
        frmInput.Caption = "Duplicate location"
        frmInput.Prompt = "Enter the new location name."
        frmInput.DefaultText = CurrentNode.Text
        frmInput.ShowDialog()

        ' An empty FormInput means no name was entered, so nothing is created.
        If FormInput = "" Then Exit Sub

        ' The copy is placed under the same parent as the original, so its full path is the
        ' parent's path, then " / ", then the new name.
        Dim Parent As Integer = GetField("select parent from locations where longlocation='" & LocalLoc & "';", "parent", "int", False)
        Dim ParentText As String = GetField("select longlocation from locations where id=" & Parent & ";", "longlocation", "str", False)

        ' The duplicate check uses that full path, so the same name may still exist under a
        ' different parent.
        If AreThereRecords("select id from locations where longlocation='" & SqlTxt(ParentText) & " / " & SqlTxt(FormInput) & "';") > 0 Then
            MsgBox("This location name already exists!", MsgBoxStyle.Exclamation, "Cannot duplicate location!")
            Exit Sub
        End If

        'Now get a list of all locations that are related to this one...
        Dim SQL As String = "select * from locations where longlocation='" & SqlTxt(LocationSelected) & "' OR longlocation like '" & CleanLike(LocationSelected) & " /%' order by locationtype, parent;"
        ' The rows are the selected location plus every location whose path starts with its path
        ' followed by " /", which covers the whole subtree.
        Dim dt As DataTable = GetDataTable(SQL)
        Dim BackText As String = lblLocation.Text

        Dim OldLoc As String = Nothing
        Dim NewLoc As String = Nothing
        Working = True
        Dim FirstRecord As Boolean = True

        Dim BaseValue As Integer
        Dim oBaseValue As Integer

        ' The +1 leaves the bar short of its maximum once all rows are done.
        pBar.Maximum = dt.Rows.Count + 1
        pBar.Value = 0
        pBar.Visible = True


        For Each dr As DataRow In dt.Rows
            OldLoc = dr.Item("longlocation").ToString
            NewLoc = ParentText & " / " & FormInput

            ' The row's path is rewritten from the old base to the new one. With LocationSelected
            ' "Dalritro / FREEZER A", ParentText "Dalritro" and FormInput "FREEZER B", the path
            ' "Dalritro / FREEZER A / RACK 1" becomes "Dalritro / FREEZER B / RACK 1".
            dr.Item("longlocation") = Replace(dr.Item("longlocation"), LocationSelected, NewLoc)

            ' Only the first row, the selected location itself, takes the new name as its location
            ' value. The rows below it keep their own names and only their paths change.
            If FirstRecord = True Then
                lblLocation.Text = "Creating location: " & dr.Item("location").ToString & "  (" & dr.Item("longlocation").ToString & ")"
                lblLocation.Refresh()

                If dr.Item("base") = True Then BaseValue = 1 Else BaseValue = 0
                ' The row is inserted with a placeholder locationid of 'x' and its original parent
                ' id. For descendants, that parent id has already been remapped by earlier passes.
                DoSql("insert into locations (locationid, location, longlocation, base, parent, locationtype) values ('x', '" & SqlTxt(FormInput) & "', '" & SqlTxt(dr.Item("longlocation")) & "', " & BaseValue & ", " & dr.Item("Parent") & ", " & dr.Item("locationtype") & ");", False)
                FirstRecord = False
            Else
                'Normal item...
                lblLocation.Text = "Creating location: " & dr.Item("location").ToString & "  (" & dr.Item("longlocation").ToString & ")"
                lblLocation.Refresh()

                If dr.Item("base") = True Then oBaseValue = 1 Else oBaseValue = 0
                DoSql("insert into locations (locationid, location, longlocation, base, parent, locationtype) values ('x', '" & SqlTxt(dr.Item("location")) & "', '" & SqlTxt(dr.Item("longlocation")) & "', " & oBaseValue & ", " & dr.Item("Parent") & ", " & dr.Item("locationtype") & ");", False)
                FirstRecord = False
            End If

            'New record id
            DoSql("update locations set locationid='L" & Format(LastID, "00000000") & "' where locationid='x';", False)
            Dim i As Integer = 0
            'If this is sub location, then create the records in the sub location table...
            If DbType = "MSSQL" Or DbType = "MYSQL" Then
                If dr.Item("locationtype") = 7 Then
                    'Sub location....
                    Dim Subs As DataTable = GetDataTable("select * from sublocations where location='" & SqlTxt(OldLoc) & "' OR location like '" & CleanLike(OldLoc) & " /%' order by id;")
                    lblLocation.Text = "Creating sub locations for: " & dr.Item("location").ToString & "  (" & dr.Item("longlocation").ToString & ")"
                    lblLocation.Refresh()
                    For Each r As DataRow In Subs.Rows
                        ' An xy position that already exists under the new path is skipped, so
                        ' repeated xy values are not inserted twice.
                        If AreThereRecords("select id from sublocations where location='" & SqlTxt(dr.Item("longlocation")) & "' and xy='" & SqlTxt(r.Item("xy").ToString) & "';") = 0 Then
                            Dim s As String
                            ' A NULL columnid is written as SQL NULL rather than as an empty
                            ' quoted string.
                            s = IIf(IsDBNull(r.Item("columnid")), "NULL", "'" & SqlTxt(r.Item("columnid").ToString) & "'")
                            DoSql("insert into sublocations (location, xy, columnid) values ('" & SqlTxt(dr.Item("longlocation")) & "','" & SqlTxt(r.Item("xy").ToString) & "'," & s & ");", False)
                        End If
                    Next
                End If
            End If

            'Now update the parent ID's for any records before that it as the parent.
            For Each dr2 As DataRow In dt.Rows
                ' Every row still to be inserted that pointed at this row's old id now points at
                ' LastID. For example, if the old FREEZER A had id 10 and LastID is 55, RACK 1's
                ' parent becomes 55 before RACK 1 is inserted. This works only if each row is
                ' processed before any row that names it as its parent.
                If dr2.Item("parent") = dr.Item("id") Then dr2.Item("parent") = LastID
            Next

            pBar.Value += 1

        Next

        pBar.Visible = False


        dt = Nothing

        ' The tree is reloaded before Working is cleared, so the polls resume against the new
        ' structure.
        GetLocations()
        Working = False
        lblLocation.Text = BackText


    End Sub

    Private Sub tmrLocations_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLocations.Tick
        ' The tick skips while a long task runs, when no location is selected, or while locations
        ' are loading. It starts the worker only if the previous poll has finished.
        If Working Then Exit Sub
        If LocationSelected = "" Then Exit Sub
        If GettingLocations Then Exit Sub
        If Not bgwLocations.IsBusy Then bgwLocations.RunWorkerAsync()
    End Sub

    Private Sub bgwLocations_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwLocations.DoWork
        'If locked, wait a bit...
        If Working Then Exit Sub
        Dim LocationList As String = ""
        Dim dt As DataTable
        ' The fingerprint is every location name followed by its parent id, in name order, so a
        ' rename, add, delete or re-parent changes it.
        dt = GetDataTable("select location, parent from locations order by location;")
        For Each dr As DataRow In dt.Rows
            LocationList &= dr.Item("location") & dr.Item("parent").ToString
        Next
        dt = Nothing
        ' On the first poll the baseline is still empty, so it is seeded here and no change is
        ' reported.
        If bgwLastLocation = "" Then bgwLastLocation = LocationList

        If LocationList <> bgwLastLocation Then
            ' The message and tree reload must run on the UI thread, so the new fingerprint is
            ' handed over through Invoke.
            Me.Invoke(New Action(Of String)(AddressOf ReloadChangedLocations), LocationList)
        End If

    End Sub

    Private Sub ReloadChangedLocations(ByVal LocationList As String)
        ' Any non-zero return from MsgBox counts as True here, so the tree is reloaded once the
        ' box is closed.
        If MsgBox("The location structure has changed." & vbCrLf & vbCrLf & "Click OK to re-load the location structure.", , "Location structure change!") Then
            GetLocations()
        End If
        ' The new fingerprint is stored whatever the answer, so the same change is not reported
        ' again on the next tick.
        bgwLastLocation = LocationList
        'See if the current location list has gone...
        If AreThereRecords("select id from locations where longlocation='" & SqlTxt(LocationSelected) & "';") = 0 Then
            'Location has gone!
            'Revert to top of tree!
            MsgBox("The location you were viewing has changed.", , "Location structure change!")
            ' When the viewed location no longer exists, the view falls back to the top-level
            ' location and reloads its samples.
            LocationSelected = "Dalritro"
            GetCurrentFullLocation()
            GetSamples()
        End If
    End Sub
    Private Sub SetLastLocationCheck()
        ' This must build the string exactly as bgwLocations_DoWork does, or every user change
        ' would be reported as an outside one.
        Dim LocationList As String = ""
        Dim dt As DataTable
        dt = GetDataTable("select location, parent from locations order by location;")
        For Each dr As DataRow In dt.Rows
            LocationList &= dr.Item("location") & dr.Item("parent").ToString
        Next
        dt = Nothing
        bgwLastLocation = LocationList
    End Sub

    Private Sub tmrSamples_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSamples.Tick
        If Working Then Exit Sub
        If LocationSelected = "" Then Exit Sub
        ' Sample polling also waits while locations load, because the samples query depends on
        ' LocationSelected.
        If GettingSamples Then Exit Sub
        If GettingLocations Then Exit Sub
        If Not bgwSamples.IsBusy Then bgwSamples.RunWorkerAsync()
    End Sub

    Private Sub bgwSamples_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwSamples.DoWork
        'If locked, wait a bit...
        If Working Then Exit Sub
        Dim SamplesList As String = SamplesFingerprint()

        ' Only a changed fingerprint reloads the grid, and the new value becomes the baseline for
        ' the next comparison.
        If SamplesList <> bgwLastSampleCheck Then
            'Need to update the data in the grid, or close down the form...
            GetSamples()
            bgwLastSampleCheck = SamplesList
        End If

    End Sub

    ''' <summary>
    ''' The fingerprint of the current location's samples that the poll compares with the last one
    ''' (SetLastSampleCheck stores it after the user's own changes).
    ''' </summary>
    Private Function SamplesFingerprint() As String
        Dim SamplesList As String = ""
        ' A location with no samples gives an empty fingerprint without running the full select.
        If AreThereRecords("select id from samples where location='" & SqlTxt(LocationSelected) & "';") = 0 Then
            SamplesList = ""
        Else
            Dim dt As DataTable
            ' Ordering by samplenumber keeps the fingerprint stable between polls when nothing has
            ' changed.
            dt = GetDataTable("select * from samples where location='" & SqlTxt(LocationSelected) & "' order by samplenumber;")

            Dim dv As DataView = New DataView(dt)

            For Each dr As DataRow In dt.Rows
                ' The values at column positions 1 through 38 are concatenated with no separator.
                ' Position 0 and any column after position 38 do not affect the fingerprint.
                SamplesList &= dr.Item(1).ToString & dr.Item(2).ToString & dr.Item(3).ToString & dr.Item(4).ToString & dr.Item(5).ToString & dr.Item(6).ToString & dr.Item(7).ToString & dr.Item(8).ToString & dr.Item(9).ToString & dr.Item(10).ToString & dr.Item(11).ToString & dr.Item(12).ToString & dr.Item(13).ToString & dr.Item(14).ToString & dr.Item(15).ToString & dr.Item(16).ToString & dr.Item(17).ToString & dr.Item(18).ToString & dr.Item(19).ToString & dr.Item(20).ToString & dr.Item(21).ToString & dr.Item(22).ToString & dr.Item(23).ToString & dr.Item(24).ToString & dr.Item(25).ToString & dr.Item(26).ToString & dr.Item(27).ToString & dr.Item(28).ToString & dr.Item(29).ToString & dr.Item(30).ToString & dr.Item(31).ToString & dr.Item(32).ToString & dr.Item(33).ToString & dr.Item(34).ToString & dr.Item(35).ToString & dr.Item(36).ToString & dr.Item(37).ToString & dr.Item(38).ToString
            Next
            dt = Nothing
        End If
        Return SamplesList
    End Function

End Class
