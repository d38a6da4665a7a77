Imports VelvaTia.modMain

Imports System.Data.OleDb

Partial Public Class frmSample
    Inherits System.Windows.Forms.Form


    Private Sub frmSample_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SettingUp = True
        GetForm(Me)
        bNewSample = IsNothing(SampleID) 'TRUE - new sample, FALSE - existing sample passed in (eg edit data)

        'PARAMETER
        'ProjectID (Integer) - not required (0) if adding sample to single location...if adding multiple samples to different locations, IS required...
        'SampleID() (Long) - REQUIRED and passed in if EDIT data, else un-supplied if ADDING new sample

        'track original form height (used to resize when some user fields are invisible)
        intOrigHeight = Me.Height

        'track original positions of user fields and labels (used to for layout if not all fields are visible)
        intUserFieldsTop = cboUser01.Top
        ' These start positions must be read before ConfigureUserFields moves the controls,
        ' because every layout pass is worked out from them.
        intUserFieldsCol1LabelLeft = lblUser1.Left
        intUserFieldsCol2LabelLeft = lblUser11.Left
        intUserFieldsCol1DataLeft = cboUser01.Left
        intUserFieldsCol2DataLeft = txtUser11.Left

        'fill project combos
        'fill location combo (including "No sublocations" blank string but
        'enable location text box only if location=No sublocations
        GetProjects()
        GetSampleTypes() 'sample types (for batches)
        GetMeasurements() 'measurements (for batches)

        'ProjectID 
        'new sample, sample ID unknown...
        '   Project passed in -> use project
        '   Else single project -> use project
        '   Else, no project passed in and multiple projects...project unknown
        'existing sample...select project if not already set (saves extra data pass in)
        If bNewSample Then

            ' With several projects and none passed in, ProjectID stays 0, and ConfigureUserFields
            ' then hides every user field.
            If ProjectID > 0 Then
                'use last selected project
                cboProjects.SelectedValue = ProjectID
            ElseIf cboProjects.Items.Count = 1 Then
                'use only possible option
                cboProjects.SelectedIndex = 0
                ' Read back so the layout below uses the project chosen in the combo.
                ProjectID = cboProjects.SelectedValue
            End If

        Else

            ' The project is taken from the first sample only. With several samples selected and
            ' no ProjectID passed, all are laid out with that sample's project.
            If ProjectID = 0 Then
                'one sample selected, so get the project
                Dim rSample As DataRow
                ' The sample stores the project title, so the ID is found by matching
                ' ProjectTitle.
                rSample = GetDataRow("select * from samples where id=" & SampleID(0) & ";", False)
                Dim strProject As String : strProject = rSample.Item("Project").ToString
                ProjectID = GetField("SELECT ID FROM Projects WHERE ProjectTitle='" & SqlTxt(strProject) & "'", "ID", "int", False)
            End If
        End If

        'set titles of user fields (standard and custom)
        'configure groupings and visibility of user fields
        ConfigureUserFields()

        'set current date and time (necessary for when some or all date fields are invisible)
        dpkUser19.Value = Now
        ' Hidden pickers still get a valid value this way.
        dpkUser20.Value = Now


        'Date picker - include check boxes
        dpkUser19.Checked = False
        ' Unchecked pickers mean no date is taken until the user ticks the box.
        dpkUser20.Checked = False

        'show "multiple batches" label if more than one sample selected for edit
        lblMultipleRecords.Visible = (Not bNewSample AndAlso SampleID.Length > 1)

        ' History is offered only when editing exactly one sample.
        cmdViewHistory.Visible = Not bNewSample AndAlso SampleID.Length = 1
        ' It shares its Top with the other buttons after layout, so it is drawn above any control
        ' it overlaps.
        cmdViewHistory.BringToFront()

        'hide batch links and labels if not used for database

        If DbType = "ACCESS" Then
            lblSubLocations.Visible = False
            cboSubLocation.Visible = False
            tabLinks.Visible = False
        End If

        'populate existing fields if being edited
        ' Else a new sample -> default values
        If Not bNewSample Then
            ' Details load before the retired, disposed and rights checks, so a locked sample is
            ' still shown, read-only.
            GetDetails() 'populate existing samples 

            cmdAdd.Text = "Save"
            cmdDuplicate.Visible = False

            If SampleID.Length > 1 Then
                'see if any are a retired one to warn the user. Loop through them all in case they say OK and do a different time
                Dim msg As String = ""
                ' The retired message is overwritten, not appended, so it appears once. The loop
                ' stops at the first disposed sample, so a retired one after it is not named in
                ' the text. Any hit still locks the form.
                For i As Integer = 0 To SampleID.Length - 1
                    If GetField("select retired from samples where id=" & SampleID(i) & ";", "retired", "bln", False) Then
                        msg = "One or more sample(s) is retired and cannot be edited." & vbCrLf
                    End If
                    If GetField("select disposed from samples where id=" & SampleID(i) & ";", "disposed", "bln", False) Then
                        msg = msg & "One or more sample(s) is disposed and cannot be edited."
                        Exit For
                    End If
                Next
                ' One retired or disposed sample in the selection locks editing for the whole
                ' selection.
                If msg.Length > 0 Then
                    DisableAllControls()
                    MsgBox(msg, , "Cannot edit sample!")
                    Exit Sub
                End If
                'cannot modify Ext ID if more than one sample
                lblExternalRef.Enabled = False
                txtExternal.Enabled = False
            Else
                'only one sample
                'see if retired or disposed - in which case we'll not allow any edits
                If GetField("select retired from samples where id=" & SampleID(0) & ";", "retired", "bln", False) Then
                    DisableAllControls()
                    MsgBox("This sample is retired and cannot be edited.", , "Cannot edit sample!")
                    Exit Sub
                End If
                If GetField("select disposed from samples where id=" & SampleID(0) & ";", "disposed", "bln", False) Then
                    DisableAllControls()
                    MsgBox("This sample is disposed and cannot be edited.", , "Cannot edit sample!")
                    Exit Sub
                End If

            End If
            'visible based on user privileges
            If Not CBool(GetField("select caneditsamples from users where username='" & SqlTxt(CurrentUser) & "';", "caneditsamples", "bln", False)) Then
                ' This check is reached only when editing. Adding a new sample is not gated by
                ' caneditsamples here.
                DisableAllControls()
                MsgBox("You are not authorised to edit sample data." & vbCrLf & "You may only view the sample information.", , "Cannot edit sample!")
                Exit Sub
            End If
        Else
            'new sample
            txtSampleNumber.Text = "(New)"

            'populate location and (if project selected and multiple) sublocations
            lblLocation.Text = CurrentLocation
            ' Sublocations load only where their controls were not hidden above for Access.
            If DbType <> "ACCESS" Then GetSubLocations(True)
        End If

        Me.Visible = True
        ' SettingUp is cleared only on this path. The early exits above leave it set.
        SettingUp = False
    End Sub

    ''' <summary>
    ''' Fields 1–10 are combos, 11–18 are text boxes and 19–20 are date pickers. intDiff is the row
    ''' pitch taken from the first two combos, and all layout uses it.
    ''' </summary>
    Private Sub ConfigureUserFields()

        'sublocation=user09
        'defect class=user12
        'size=user16
        'batch type=user17
        'sample_test_type=user18

        'reduce form height (get rid of the gaps) if some user fields are not visible
        'move buttons down to end

        Dim intDiff As Integer = cboUser02.Top - cboUser01.Top 'distance between dropdown lists
        Dim intVisibilityColumn1 As Integer
        Dim intVisibilityColumn2 As Integer
        Dim intMaxVisibilityMargin As Integer

        ' A new sample with no project chosen shows no user fields. Both column counts stay 0, so
        ' the buttons move up to the top row and the form shrinks by 10*intDiff-10.
        If ProjectID = 0 And bNewSample Then
            'multiple projects, none selected, 
            'so don't show ANY user fields...user may have selected project from project dropdown but then changed their mind

            'reset visibility 
            'reset positions
            'and make buttons tidy
            For i As Integer = 1 To 20
                ' Controls are found by name. Labels are unpadded (lblUser1), combos use two
                ' digits (cboUser01), and text boxes and date pickers use i as is. Renaming a
                ' control breaks this lookup.
                Dim lbl As Label = Me.Controls("lblUser" & i)
                lbl.Visible = False
                If i <= 10 Then
                    Dim cboUser As ComboBox = Me.Controls("cboUser" & Format(i, "00"))
                    cboUser.Visible = False
                ElseIf i <= 18 Then
                    Dim txtUser As TextBox = Me.Controls("txtUser" & i)
                    txtUser.Visible = False
                ElseIf i <= 20 Then
                    'dates
                    Dim dpkUser As DateTimePicker = Me.Controls("dpkUser" & i)
                    dpkUser.Visible = False
                End If
            Next


        Else

            'get all visible user fields for project
            GetUserFieldTitles()
            GetDropDowns()

            'get all visible user fields (i.e. those in the columns table)
            Dim dt As DataTable = GetDataTable("SELECT * FROM Columns WHERE ProjectID=" & ProjectID)
            'move the non visible fields up (same as deleting the blank rows in standard controls)
            'all lists, text and date pickers can be different heights!
            'if any control is not visible, move the next one up
            Dim bVisible(20) As Boolean
            Dim rStockRow As DataRow
            'set all visible to false
            'then set the ones in rows to true
            For i As Integer = 1 To 20
                Dim lbl As Label = Me.Controls("lblUser" & i)
                Dim strUser As String = "User" & Format(i, "00")
                ' A field shows only when exactly one Columns row matches its name. With no row,
                ' or with duplicate rows, it stays hidden.
                Dim drows() As DataRow = dt.Select("ColName='" & strUser & "'") 'all the rows where the column is user_x
                If drows.Length = 1 Then
                    bVisible(i) = drows(0)("ColShow")
                Else
                    bVisible(i) = False
                End If
                lbl.Visible = bVisible(i)

                If i <= 10 Then
                    Dim cboUser As ComboBox = Me.Controls("cboUser" & Format(i, "00"))
                    cboUser.Visible = bVisible(i)
                ElseIf i <= 18 Then
                    Dim txtUser As TextBox = Me.Controls("txtUser" & i)
                    txtUser.Visible = bVisible(i)
                Else
                    Dim dpkUser As DateTimePicker = Me.Controls("dpkUser" & i)
                    dpkUser.Visible = bVisible(i)
                End If
            Next

            'move the non visible fields up (same as deleting the blank rows in standard controls)
            'all lists, text and date pickers can be different heights!
            'if any control is not visible, move the next one up
            Dim intNumberOfVisibleFields As Integer = 0
            ' In order of placement, so cannot do the visible ones in order untill the labels are set up
            'so do the control down below (can combine with moving 1 at a time at the same time)

            For i As Integer = 1 To 20
                ' Visible fields are packed in field order. The first ten go down column 1 and the
                ' rest go down column 2, so hidden fields leave no gaps.
                If bVisible(i) Then
                    intNumberOfVisibleFields += 1
                    Dim lbl As Label = Me.Controls("lblUser" & i)
                    Dim ctrl As Control

                    If i <= 10 Then
                        ctrl = Me.Controls("cboUser" & Format(i, "00"))
                    ElseIf i <= 18 Then
                        ctrl = Me.Controls("txtUser" & i)
                    Else
                        ctrl = Me.Controls("dpkUser" & i)
                    End If

                    'always hand position of 10 fields per column
                    If intNumberOfVisibleFields <= 10 Then
                        'always fill up 1st column
                        lbl.Left = intUserFieldsCol1LabelLeft
                        ctrl.Left = intUserFieldsCol1DataLeft
                        lbl.Top = intUserFieldsTop + (intNumberOfVisibleFields - 1) * (intDiff)
                        ctrl.Top = intUserFieldsTop + (intNumberOfVisibleFields - 1) * (intDiff)
                        intVisibilityColumn1 = intNumberOfVisibleFields
                    Else
                        'move to next column
                        lbl.Left = intUserFieldsCol2LabelLeft
                        ctrl.Left = intUserFieldsCol2DataLeft
                        lbl.Top = intUserFieldsTop + (intNumberOfVisibleFields - 11) * (intDiff)
                        ctrl.Top = intUserFieldsTop + (intNumberOfVisibleFields - 11) * (intDiff)
                        ' Column 2 only fills once column 1 holds ten fields, so when it is used
                        ' the bottom is always ten rows down.
                        intVisibilityColumn2 = 10
                    End If

                End If

            Next

        End If

        'Move buttons up to tidy the form
        intMaxVisibilityMargin = (10 - intVisibilityColumn1) * intDiff - 10

        'after any move up, remaining visible user fields' TOP values may have been reset and are NOT in the 
        'original position some Tops may have also changed but the current Tops the same as for the fields 
        'above are the correct Top vales for the buttons!

        Dim intTopOfButtons As Integer
        Dim intBottomOfUserFields As Integer

        ' The button row sits one row pitch below the lowest used row, plus 10. Example: with 6
        ' visible fields and intDiff 27, that is 6*27+10 = 172 below intUserFieldsTop. With no
        ' visible fields it is only 10.
        intBottomOfUserFields = Math.Max(intVisibilityColumn1, intVisibilityColumn2) * intDiff + 10
        intTopOfButtons = intUserFieldsTop + intBottomOfUserFields


        cmdViewHistory.Top = intTopOfButtons
        cmdAdd.Top = intTopOfButtons
        cmdDuplicate.Top = intTopOfButtons
        cmdCancel.Top = intTopOfButtons
        lblMultipleRecords.Top = intTopOfButtons

        ' The reduction is worked from the height saved at load, not the current one, so calling
        ' this again after a project change does not shrink the form twice. Example: with intDiff
        ' 27 and 6 fields in column 1, the form loses (10-6)*27-10 = 98.
        Me.Height = intOrigHeight - intMaxVisibilityMargin 'change height of form (i.e. remove original gaps)


    End Sub

    ''' <summary>
    ''' DDIndex 1–10 feeds cboUser01–cboUser10, and any other index is ignored. Lists are cleared
    ''' first so a refill after a project change does not duplicate items. Items come in DDText
    ''' order within each list.
    ''' </summary>
    Private Sub GetDropDowns()
        'fill dropdowns
        Dim strSQL As String
        strSQL = "SELECT DropDown.DDIndex, DropDown.DDText " & _
                "FROM Projects INNER JOIN DropDown ON Projects.ID = DropDown.ProjectID " & _
                "WHERE Projects.ID = " & ProjectID & _
                " ORDER BY DropDown.DDIndex, DropDown.DDText;"
        Dim dt As DataTable
        dt = GetDataTable(strSQL)

        cboUser01.Items.Clear()
        cboUser02.Items.Clear()
        cboUser03.Items.Clear()
        cboUser04.Items.Clear()
        cboUser05.Items.Clear()
        cboUser06.Items.Clear()
        cboUser07.Items.Clear()
        cboUser08.Items.Clear()
        cboUser09.Items.Clear()
        cboUser10.Items.Clear()

        Dim dr As DataRow
        For Each dr In dt.Rows
            If dr.Item("ddindex") = 1 Then cboUser01.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 2 Then cboUser02.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 3 Then cboUser03.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 4 Then cboUser04.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 5 Then cboUser05.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 6 Then cboUser06.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 7 Then cboUser07.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 8 Then cboUser08.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 9 Then cboUser09.Items.Add(dr.Item("ddtext")) 'sub location
            If dr.Item("ddindex") = 10 Then cboUser10.Items.Add(dr.Item("ddtext")) 'defect class
        Next
        dr = Nothing
        dt = Nothing

        ' When the setting is on, users may only pick listed items. Nothing here turns free text
        ' back on when the setting is off.
        If GetField("select dropdownedit from settings;", "DropDownEdit", "bln", False) Then
            cboUser01.DropDownStyle = ComboBoxStyle.DropDownList
            cboUser02.DropDownStyle = ComboBoxStyle.DropDownList
            cboUser03.DropDownStyle = ComboBoxStyle.DropDownList
            cboUser04.DropDownStyle = ComboBoxStyle.DropDownList
            cboUser05.DropDownStyle = ComboBoxStyle.DropDownList
            cboUser06.DropDownStyle = ComboBoxStyle.DropDownList
            cboUser07.DropDownStyle = ComboBoxStyle.DropDownList
            cboUser08.DropDownStyle = ComboBoxStyle.DropDownList
            cboUser09.DropDownStyle = ComboBoxStyle.DropDownList
            cboUser10.DropDownStyle = ComboBoxStyle.DropDownList
        End If

    End Sub

    Private Sub DisableAllControls()
        'disable all controls
        For Each ctl As Control In Me.Controls
            Try
                ' A Tag that cannot be compared with a string throws. The error is swallowed and
                ' that control is left enabled.
                If ctl.Tag <> "NoDisable" Then ctl.Enabled = False
            Catch ex As Exception
            End Try
        Next

        ' The loop only walks controls placed directly on the form. These link buttons are
        ' disabled by name so they are off wherever they sit and whatever their Tag.
        cmdAddSampleLink.Enabled = False
        cmdRemoveSampleLink.Enabled = False
        cmdAddBatchLink.Enabled = False
        cmdRemoveBatchLink.Enabled = False
        lblMultipleRecords.Visible = False

        ' Cancel is re-enabled last so the form can always be closed.
        cmdCancel.Enabled = True

    End Sub

End Class
