Imports C1.Win.C1FlexGrid
Imports VelvaTia.modADO
Imports VelvaTia.modSettings
Imports VelvaTia.modBarcode

Partial Public Class frmSplitSample
    Inherits System.Windows.Forms.Form

#Region " Events "

    'The following variables are used to layout the User field labels in 2 columns

    Private Sub frmSplitSample_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        GetForm(Me)

        'Populate the comboboxes
        GetSampleTypes()
        GetLocations()
        GetMeasurements()

        intOrigHeight = Me.Height

        'Set variables for rearranging the layout of user fields
        intUserFieldsTop = Me.cboUser01.Top     'the top position of the first user field control (on Add/Edit tab)
        intOrigUserFieldsTop = Me.lbloUser1.Top 'the top position of the first user field label (on Sample Details tab)

        intUserFieldsCol1LabelLeft = Me.lblUser1.Left      'the left position of the user field labels (on Add/Edit tab col1)
        intUserFieldsCol2LabelLeft = Me.lblUser11.Left     'the left position of the user field labels (on Add/Edit tab col2)
        intUserFieldsCol1DataLeft = Me.cboUser01.Left      'the left position of the user field controls (on Add/Edit tab col1)
        intUserFieldsCol2DataLeft = Me.txtUser11.Left      'the left position of the user field controls (on Add/Edit tab col2)

        ' The sample's project is looked up only for a saved sample. Otherwise ProjectID stays as
        ' the caller set it, and with 0 every project query below returns no rows, so all user
        ' fields stay hidden.
        If Me.SampleID > 0 Then
            Dim dr As DataRow = GetDataRow("select * from samples where id=" & SampleID & ";", False)
            ' The sample row holds the project by title, so the ID is found by matching
            ' projecttitle.
            Me.strSampleProjectName = dr.Item("Project").ToString
            Me.ProjectID = GetField("SELECT ID FROM projects WHERE projecttitle='" & SqlTxt(Me.strSampleProjectName) & "'", "ID", "int", False)
        End If

        ' Value is set before Checked is cleared, so both pickers start with no date chosen but
        ' show today's date once ticked.
        dpkUser19.Value = Now
        dpkUser20.Value = Now
        dpkUser19.Checked = False
        dpkUser20.Checked = False

        'Configure User fields appropriately for this project. 
        ConfigureUserFields()

        GetDetails()

        ' Index 1 is the second page in the tab control's TabPages order.
        Me.tabSplit.SelectedTab = tabSplit.TabPages.Item(1)

    End Sub

#End Region

#Region " Functions "

    ''' <summary>
    ''' Shows or hides the 20 user fields according to this project's Columns rows. It then packs
    ''' the visible ones into two columns on both tabs, so hidden fields leave no gaps.
    ''' </summary>
    Private Sub ConfigureUserFields()

        Dim intUserFieldsOffset As Integer 'the difference in vertical position of user field controls on the Add/Edit tab

        ' The array covers indices 0 to 20 so that field numbers 1 to 20 index it directly. Index
        ' 0 is never used.
        Dim ShowField(20) As Boolean

        Dim udtRows() As DataRow                    'Used to hold the rows found by executing a Select on the collection returned by GetDatatable
        Dim dtbUserFields As DataTable              'Stores the columns table data for the current project
        Dim intLastRowUsed As Integer
        Dim intCol1RowsUsed As Integer
        Dim intFieldCount As Integer
        Dim strUserField As String
        Dim lblLabel As Label
        Dim lblLabelField As Label
        Dim lblLabelo As Label
        Dim cboDropdown As ComboBox
        Dim tbxTextBox As TextBox
        Dim dpkDatePicker As DateTimePicker

        Dim ctlControl As Control

        ' The row spacing is taken from the designer gap between the first two combos and is
        ' assumed to be the same for every row. For example, tops of 40 and 67 give an offset of
        ' 27.
        intUserFieldsOffset = Me.cboUser02.Top - Me.cboUser01.Top 'work out the difference in vertical position
        intCol1RowsUsed = 0

        'Get titles for all user fields with a mandatory indicator
        Call GetUserFieldTitles()

        'Call routine to get dropdown options and populate the comboboxes
        Call GetDropDowns()

        dtbUserFields = GetDataTable("SELECT * FROM Columns WHERE ProjectID=" & Me.ProjectID)

        'Check the columns for this project and work out what fields to show
        For intFieldCount = 1 To 20
            ' Controls are found by name among the direct children of each tab page. A name that
            ' is missing, or a control placed inside another container, gives Nothing here and the
            ' property set below fails. The label names are unpadded ("lblUser7"), while the combo
            ' names are zero-padded ("cboUser07").
            lblLabel = tabPage2.Controls.Item("lblUser" & intFieldCount)
            lblLabelField = tabPage1.Controls.Item("lblField" & intFieldCount)
            lblLabelo = tabPage1.Controls.Item("lbloUser" & intFieldCount)
            strUserField = "User" & Format(intFieldCount, "00")
            ' A field is shown only when exactly one Columns row matches its name. No match or
            ' duplicate rows hide it.
            udtRows = dtbUserFields.Select("ColName='" & strUserField & "'")

            If udtRows.Length = 1 Then
                ' CBool throws on a DBNull ColShow, so every matching row needs a value in that
                ' column.
                ShowField(intFieldCount) = CBool(udtRows(0).Item("ColShow"))
            Else
                ShowField(intFieldCount) = False
            End If

            lblLabel.Visible = ShowField(intFieldCount)         'this label is unused on the Details tab
            lblLabelField.Visible = ShowField(intFieldCount)    'this label is unused on the Add/Edit tab
            lblLabelo.Visible = ShowField(intFieldCount)        'this label is unused on the Add/Edit tab

            'Get corresponding control(s) from Add/Edit/Details tab
            If intFieldCount <= 10 Then
                cboDropdown = tabPage2.Controls.Item("cboUser" & Format(intFieldCount, "00"))
                cboDropdown.Visible = ShowField(intFieldCount)
            ElseIf intFieldCount <= 18 Then     'show the textbox
                tbxTextBox = tabPage2.Controls.Item("txtUser" & intFieldCount)
                tbxTextBox.Visible = ShowField(intFieldCount)
            Else
                dpkDatePicker = tabPage2.Controls.Item("dpkUser" & intFieldCount)
                dpkDatePicker.Visible = ShowField(intFieldCount)
            End If
        Next

        '----------------------------------------------------------------------------------------------------------------------------------
        'Re-position the user field labels and values on the Add/Edit tab to fill the white space - in 2 columns for long project forms
        '----------------------------------------------------------------------------------------------------------------------------------
        intLastRowUsed = 0
        ' The second pass lays out only the visible fields, in field-number order. A field's row
        ' comes from its visible position, not its number. For example, if only fields 2, 5 and 12
        ' are shown, they take rows 1, 2 and 3 of column 1.
        For intFieldCount = 1 To 20

            If ShowField(intFieldCount) Then
                intLastRowUsed = intLastRowUsed + 1

                'Get data entry (combobox/textbox/datepicker) control from Add/Edit tab
                If intFieldCount <= 10 Then
                    ctlControl = Me.tabPage2.Controls.Item("cboUser" & Format(intFieldCount, "00"))
                ElseIf intFieldCount <= 18 Then
                    ctlControl = Me.tabPage2.Controls.Item("txtUser" & intFieldCount)
                Else
                    ctlControl = Me.tabPage2.Controls.Item("dpkUser" & intFieldCount)
                End If

                'Get Details tab labels
                lblLabel = tabPage2.Controls.Item("lblUser" & intFieldCount)      'this label is unused on the Details tab
                lblLabelField = tabPage1.Controls.Item("lblField" & intFieldCount) 'this label is unused on the Add/Edit tab
                lblLabelo = tabPage1.Controls.Item("lbloUser" & intFieldCount)    'this label is unused on the Add/Edit tab

                ' The first 10 visible fields go in column 1 and any further ones go in column 2.
                ' There are at most 20 fields, so column 2 never holds more than 10.
                If intLastRowUsed <= 10 Then
                    'Leave in column 1
                    '-------------------
                    'Set location of (Edit/Add Sample tab) data entry labels 
                    'Column 1 label
                    lblLabel.Left = intUserFieldsCol1LabelLeft                      'Column 1 label left pos
                    ' The first visible field sits at intUserFieldsTop. Each later one is one
                    ' offset lower, so the 4th visible field with an offset of 27 is 81 below the
                    ' first.
                    lblLabel.Top = (intUserFieldsTop) + ((intLastRowUsed - 1) * intUserFieldsOffset)

                    'Column 1 control
                    ctlControl.Left = intUserFieldsCol1DataLeft
                    ctlControl.Top = (intUserFieldsTop) + ((intLastRowUsed - 1) * intUserFieldsOffset)

                    'Set location of (Sample Details tab) data labels 
                    'Column 1 label
                    lblLabelField.Left = intUserFieldsCol1LabelLeft                 'Column 1 label left pos 
                    lblLabelField.Top = (intOrigUserFieldsTop) + ((intLastRowUsed - 1) * intUserFieldsOffset)

                    'Column 1 control
                    lblLabelo.Left = intUserFieldsCol1DataLeft
                    lblLabelo.Top = (intOrigUserFieldsTop) + ((intLastRowUsed - 1) * intUserFieldsOffset)

                    intCol1RowsUsed = intLastRowUsed
                Else
                    'Put in column 2
                    '-----------------
                    'Set location of (Edit/Add Sample tab) data entry labels and control
                    'Column 2 label
                    lblLabel.Left = intUserFieldsCol2LabelLeft                      'Column 2 label left pos
                    ' Subtracting 11 puts the 11th visible field at the top of column 2. With an
                    ' offset of 27, the 13th visible field sits 54 below intUserFieldsTop.
                    lblLabel.Top = (intUserFieldsTop) + ((intLastRowUsed - 11) * intUserFieldsOffset)

                    'Column 2 control
                    ctlControl.Left = intUserFieldsCol2DataLeft
                    ctlControl.Top = (intUserFieldsTop) + ((intLastRowUsed - 11) * intUserFieldsOffset)

                    'Set location of (Sample Details tab) data labels
                    'Column 2 label
                    lblLabelField.Left = intUserFieldsCol2LabelLeft                 'Column 2 label left pos
                    lblLabelField.Top = (intOrigUserFieldsTop) + ((intLastRowUsed - 11) * intUserFieldsOffset)

                    'Column 2 control
                    lblLabelo.Left = intUserFieldsCol2DataLeft
                    lblLabelo.Top = (intOrigUserFieldsTop) + ((intLastRowUsed - 11) * intUserFieldsOffset)

                    intCol1RowsUsed = 10
                End If

            End If
        Next

    End Sub

    Private Sub GetDropDowns()

        Dim dtb As DataTable
        Dim dr As DataRow
        Dim blnDropDownListStyle As Boolean

        Dim strSQL As String                        'Holds the SQL string
        ' Rows are ordered by DDIndex and then DDText, so each combo's options appear in text
        ' order. Rows with a DDIndex outside 1 to 10 are ignored.
        strSQL = ("SELECT DropDown.DDIndex, DropDown.DDText " &
                  "FROM Projects INNER JOIN DropDown ON Projects.ID = DropDown.ProjectID " &
                  "WHERE Projects.ID = " & Me.ProjectID & " ORDER BY DropDown.DDIndex, DropDown.DDText;")
        dtb = GetDataTable(strSQL)

        Me.cboUser01.Items.Clear()
        Me.cboUser02.Items.Clear()
        Me.cboUser03.Items.Clear()
        Me.cboUser04.Items.Clear()
        Me.cboUser05.Items.Clear()
        Me.cboUser06.Items.Clear()
        Me.cboUser07.Items.Clear()
        Me.cboUser08.Items.Clear()
        Me.cboUser09.Items.Clear()
        Me.cboUser10.Items.Clear()

        For Each dr In dtb.Rows
            If dr.Item("ddindex") = 1 Then Me.cboUser01.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 2 Then Me.cboUser02.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 3 Then Me.cboUser03.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 4 Then Me.cboUser04.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 5 Then Me.cboUser05.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 6 Then Me.cboUser06.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 7 Then Me.cboUser07.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 8 Then Me.cboUser08.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 9 Then Me.cboUser09.Items.Add(dr.Item("ddtext"))
            If dr.Item("ddindex") = 10 Then Me.cboUser10.Items.Add(dr.Item("ddtext"))
        Next
        dr = Nothing
        dtb = Nothing

        ' When the DropDownEdit setting is true, the combos are switched to DropDownList, which
        ' allows only listed options. When it is false, they keep their designer style.
        blnDropDownListStyle = GetField("select dropdownedit from settings;", "DropDownEdit", "bln", False)
        If blnDropDownListStyle Then
            Me.cboUser01.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboUser02.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboUser03.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboUser04.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboUser05.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboUser06.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboUser07.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboUser08.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboUser09.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboUser10.DropDownStyle = ComboBoxStyle.DropDownList
        End If
    End Sub

    ''' <summary>
    ''' Copies each user field's title to both the Add/Edit label (lblUser) and the Details label
    ''' (lblField). Only the lblUser label turns red for a mandatory field. A label is never set
    ''' back to its default colour here, and fields with no UserFields row keep their designer text.
    ''' </summary>
    Private Sub GetUserFieldTitles()
        'Show mandatory user field labels in red
        Dim dtbUserText As DataTable
        Dim drUserText As Data.DataRow
        Dim strFieldName As String

        'SQL to get the User Field Names and their Field Text
        Dim strSQL As String = ("SELECT UserFields.FieldName, UserFields.FieldText, UserFields.Mandatory " &
                                "FROM Projects INNER JOIN UserFields ON Projects.ID = UserFields.ProjectID " &
                                "WHERE Projects.ID=" & Me.ProjectID)

        'Stores the UserFields table data for the current project
        dtbUserText = GetDataTable(strSQL)

        'Set the field names and mandatory setting of each user field
        For Each drUserText In dtbUserText.Rows
            With drUserText
                strFieldName = drUserText.Item("FieldName").ToString
                ' FieldName must match "User01" to "User20" exactly, with zero-padding. Any other
                ' name is ignored.
                If strFieldName = "User01" Then
                    Me.lblUser1.Text = .Item("FieldText")
                    Me.lblField1.Text = .Item("FieldText")
                    ' Convert.ToBoolean throws on DBNull, so every UserFields row needs a
                    ' Mandatory value.
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser1.ForeColor = Color.Red
                    End If
                ElseIf strFieldName = "User02" Then
                    Me.lblUser2.Text = .Item("FieldText")
                    Me.lblField2.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser2.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User03" Then
                    Me.lblUser3.Text = .Item("FieldText")
                    Me.lblField3.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser3.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User04" Then
                    Me.lblUser4.Text = .Item("FieldText")
                    Me.lblField4.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser4.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User05" Then
                    Me.lblUser5.Text = .Item("FieldText")
                    Me.lblField5.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser5.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User06" Then
                    Me.lblUser6.Text = .Item("FieldText")
                    Me.lblField6.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser6.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User07" Then
                    Me.lblUser7.Text = .Item("FieldText")
                    Me.lblField7.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser7.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User08" Then
                    Me.lblUser8.Text = .Item("FieldText")
                    Me.lblField8.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser8.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User09" Then
                    Me.lblUser9.Text = .Item("FieldText")
                    Me.lblField9.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser9.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User10" Then
                    Me.lblUser10.Text = .Item("FieldText")
                    Me.lblField10.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser10.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User11" Then
                    Me.lblUser11.Text = .Item("FieldText")
                    Me.lblField11.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser11.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User12" Then
                    Me.lblUser12.Text = .Item("FieldText")
                    Me.lblField12.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser12.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User13" Then
                    Me.lblUser13.Text = .Item("FieldText")
                    Me.lblField13.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser13.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User14" Then
                    Me.lblUser14.Text = .Item("FieldText")
                    Me.lblField14.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser14.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User15" Then
                    Me.lblUser15.Text = .Item("FieldText")
                    Me.lblField15.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser15.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User16" Then
                    Me.lblUser16.Text = .Item("FieldText")
                    Me.lblField16.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser16.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User17" Then
                    Me.lblUser17.Text = .Item("FieldText")
                    Me.lblField17.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser17.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User18" Then
                    Me.lblUser18.Text = .Item("FieldText")
                    Me.lblField18.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser18.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User19" Then
                    Me.lblUser19.Text = .Item("FieldText")
                    Me.lblField19.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser19.ForeColor = Color.Red
                    End If

                ElseIf strFieldName = "User20" Then
                    Me.lblUser20.Text = .Item("FieldText")
                    Me.lblField20.Text = .Item("FieldText")
                    If Convert.ToBoolean(.Item("mandatory")) Then
                        Me.lblUser20.ForeColor = Color.Red
                    End If

                End If
            End With
        Next

        'Clean up
        drUserText = Nothing
        dtbUserText = Nothing

    End Sub

    Private Sub GetLocations()
        Dim strSQL As String
        Dim dtb As DataTable
        Dim dr As DataRow

        ' Items are added without clearing first, so this relies on running only once per form
        ' load.
        strSQL = ("select longlocation from locations order by longlocation;")
        dtb = GetDataTable(strSQL)
        For Each dr In dtb.Rows
            Me.cboLocation.Items.Add(dr.Item("longlocation"))
        Next

        'Clean up
        dr = Nothing
        dtb = Nothing

        ' Load calls this before GetDetails, so lblLocation.Text here is whatever the label holds
        ' at that point. Setting Text selects a list item with matching text if there is one.
        Me.cboLocation.Text = lblLocation.Text
    End Sub

    Private Sub GetSampleTypes()
        Dim strSQL As String                        'Holds the SQL string
        Dim dtb As DataTable
        Dim dr As DataRow                           'Used to step through each row returned

        'Initialise dropdown lists
        Me.cboSampleTypes.Items.Clear()         'Reset combo

        strSQL = ("select sampletype from sampletypes order by sampletype;")
        dtb = GetDataTable(strSQL)
        For Each dr In dtb.Rows
            Me.cboSampleTypes.Items.Add(dr.Item("SampleType"))
        Next
        'Clean up
        dr = Nothing
        dtb = Nothing

        Me.cboSampleTypes.SelectedItem = lblSampleType.Text

    End Sub

    ''' <summary>
    ''' Fills both mass-unit combos from MassUnits, showing and returning the Unit column.
    ''' </summary>
    Private Sub GetMeasurements()
        Dim dtb As DataTable

        dtb = GetDataTable("SELECT * FROM MassUnits")
        ' A second, separate table is loaded for cboOMeasurement. Binding both combos to one
        ' DataTable would give them one shared currency position through the form's
        ' BindingContext, so picking a unit in one would change the other.
        Dim dtb2 As DataTable = GetDataTable("SELECT * FROM MassUnits")

        Me.cboMeasurement.DataSource = dtb
        Me.cboMeasurement.ValueMember = "Unit"          'Column to return when index requested
        Me.cboMeasurement.DisplayMember = "Unit"       'Column to display in list
        ' Binding a DataSource selects the first row. Setting the index to -1 afterwards makes
        ' both combos start with no unit chosen.
        Me.cboMeasurement.SelectedIndex = -1

        Me.cboOMeasurement.DataSource = dtb2
        Me.cboOMeasurement.ValueMember = "Unit"          'Column to return when index requested
        Me.cboOMeasurement.DisplayMember = "Unit"       'Column to display in list
        Me.cboOMeasurement.SelectedIndex = -1

    End Sub

#End Region

End Class
