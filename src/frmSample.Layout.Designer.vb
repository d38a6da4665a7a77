Partial Class frmSample
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSample))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblExternalRef = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblSponsor = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cboProjects = New System.Windows.Forms.ComboBox
        Me.cboSampleTypes = New System.Windows.Forms.ComboBox
        Me.txtBatch = New System.Windows.Forms.TextBox
        Me.txtExternal = New System.Windows.Forms.TextBox
        Me.txtMass = New System.Windows.Forms.TextBox
        Me.cboMeasure = New System.Windows.Forms.ComboBox
        Me.cmdLocations = New System.Windows.Forms.Button
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDuplicate = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSampleType = New System.Windows.Forms.Button
        Me.lblUser1 = New System.Windows.Forms.Label
        Me.lblUser20 = New System.Windows.Forms.Label
        Me.lblUser19 = New System.Windows.Forms.Label
        Me.lblUser18 = New System.Windows.Forms.Label
        Me.lblUser17 = New System.Windows.Forms.Label
        Me.lblUser16 = New System.Windows.Forms.Label
        Me.lblUser5 = New System.Windows.Forms.Label
        Me.lblUser4 = New System.Windows.Forms.Label
        Me.lblUser3 = New System.Windows.Forms.Label
        Me.lblUser2 = New System.Windows.Forms.Label
        Me.dpkUser19 = New System.Windows.Forms.DateTimePicker
        Me.dpkUser20 = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtReAgent = New System.Windows.Forms.TextBox
        Me.txtUser12 = New System.Windows.Forms.TextBox
        Me.txtUser13 = New System.Windows.Forms.TextBox
        Me.txtUser14 = New System.Windows.Forms.TextBox
        Me.txtUser15 = New System.Windows.Forms.TextBox
        Me.txtUser11 = New System.Windows.Forms.TextBox
        Me.lblUser7 = New System.Windows.Forms.Label
        Me.lblUser8 = New System.Windows.Forms.Label
        Me.lblUser9 = New System.Windows.Forms.Label
        Me.lblUser10 = New System.Windows.Forms.Label
        Me.lblUser6 = New System.Windows.Forms.Label
        Me.lblUser12 = New System.Windows.Forms.Label
        Me.lblUser13 = New System.Windows.Forms.Label
        Me.lblUser14 = New System.Windows.Forms.Label
        Me.lblUser15 = New System.Windows.Forms.Label
        Me.lblUser11 = New System.Windows.Forms.Label
        Me.lblHdr = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtSampleNumber = New System.Windows.Forms.TextBox
        Me.cboUser01 = New System.Windows.Forms.ComboBox
        Me.cboUser02 = New System.Windows.Forms.ComboBox
        Me.cboUser03 = New System.Windows.Forms.ComboBox
        Me.txtUser16 = New System.Windows.Forms.TextBox
        Me.txtUser17 = New System.Windows.Forms.TextBox
        Me.txtUser18 = New System.Windows.Forms.TextBox
        Me.cboUser04 = New System.Windows.Forms.ComboBox
        Me.cboUser05 = New System.Windows.Forms.ComboBox
        Me.cboUser06 = New System.Windows.Forms.ComboBox
        Me.cboUser07 = New System.Windows.Forms.ComboBox
        Me.cboUser08 = New System.Windows.Forms.ComboBox
        Me.cboUser09 = New System.Windows.Forms.ComboBox
        Me.cboUser10 = New System.Windows.Forms.ComboBox
        Me.cboSubLocation = New System.Windows.Forms.ComboBox
        Me.lblSubLocations = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.pBar = New System.Windows.Forms.ProgressBar
        Me.tabLinks = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cmdViewSampleLink = New System.Windows.Forms.Button
        Me.cmdRemoveSampleLink = New System.Windows.Forms.Button
        Me.cmdAddSampleLink = New System.Windows.Forms.Button
        Me.lstSampleLinks = New System.Windows.Forms.ListBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.cmdViewBatchLink = New System.Windows.Forms.Button
        Me.cmdRemoveBatchLink = New System.Windows.Forms.Button
        Me.cmdAddBatchLink = New System.Windows.Forms.Button
        Me.lstBatchLinks = New System.Windows.Forms.ListBox
        Me.cmdViewHistory = New System.Windows.Forms.Button
        Me.cmdMassUnit = New System.Windows.Forms.Button
        Me.lblMultipleRecords = New System.Windows.Forms.Label
        Me.tabLinks.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Project name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Sponsor"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Sample type"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 150)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Batch number"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblExternalRef
        '
        Me.lblExternalRef.Location = New System.Drawing.Point(6, 174)
        Me.lblExternalRef.Name = "lblExternalRef"
        Me.lblExternalRef.Size = New System.Drawing.Size(116, 16)
        Me.lblExternalRef.TabIndex = 4
        Me.lblExternalRef.Text = "External reference"
        Me.lblExternalRef.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 198)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(116, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Mass"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSponsor
        '
        Me.lblSponsor.Location = New System.Drawing.Point(130, 94)
        Me.lblSponsor.Name = "lblSponsor"
        Me.lblSponsor.Size = New System.Drawing.Size(204, 16)
        Me.lblSponsor.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 246)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Location"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 294)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 16)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Notes"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboProjects
        '
        Me.cboProjects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjects.Location = New System.Drawing.Point(126, 66)
        Me.cboProjects.Name = "cboProjects"
        Me.cboProjects.Size = New System.Drawing.Size(208, 21)
        Me.cboProjects.TabIndex = 0
        '
        'cboSampleTypes
        '
        Me.cboSampleTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSampleTypes.Location = New System.Drawing.Point(126, 122)
        Me.cboSampleTypes.Name = "cboSampleTypes"
        Me.cboSampleTypes.Size = New System.Drawing.Size(208, 21)
        Me.cboSampleTypes.TabIndex = 1
        '
        'txtBatch
        '
        Me.txtBatch.Location = New System.Drawing.Point(126, 146)
        Me.txtBatch.MaxLength = 50
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.Size = New System.Drawing.Size(208, 22)
        Me.txtBatch.TabIndex = 3
        '
        'txtExternal
        '
        Me.txtExternal.Location = New System.Drawing.Point(126, 170)
        Me.txtExternal.MaxLength = 50
        Me.txtExternal.Name = "txtExternal"
        Me.txtExternal.Size = New System.Drawing.Size(208, 22)
        Me.txtExternal.TabIndex = 4
        '
        'txtMass
        '
        Me.txtMass.Location = New System.Drawing.Point(126, 194)
        Me.txtMass.MaxLength = 6
        Me.txtMass.Name = "txtMass"
        Me.txtMass.Size = New System.Drawing.Size(80, 22)
        Me.txtMass.TabIndex = 5
        '
        'cboMeasure
        '
        Me.cboMeasure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeasure.Location = New System.Drawing.Point(210, 194)
        Me.cboMeasure.Name = "cboMeasure"
        Me.cboMeasure.Size = New System.Drawing.Size(80, 21)
        Me.cboMeasure.TabIndex = 6
        '
        'cmdLocations
        '
        Me.cmdLocations.Location = New System.Drawing.Point(126, 242)
        Me.cmdLocations.Name = "cmdLocations"
        Me.cmdLocations.Size = New System.Drawing.Size(20, 20)
        Me.cmdLocations.TabIndex = 9
        Me.cmdLocations.Text = ".."
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(126, 290)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(568, 56)
        Me.txtNotes.TabIndex = 10
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(462, 623)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(113, 28)
        Me.cmdAdd.TabIndex = 31
        Me.cmdAdd.Text = "Add"
        '
        'cmdDuplicate
        '
        Me.cmdDuplicate.Location = New System.Drawing.Point(343, 623)
        Me.cmdDuplicate.Name = "cmdDuplicate"
        Me.cmdDuplicate.Size = New System.Drawing.Size(113, 28)
        Me.cmdDuplicate.TabIndex = 32
        Me.cmdDuplicate.Text = "Add and duplicate"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Location = New System.Drawing.Point(581, 623)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(113, 28)
        Me.cmdCancel.TabIndex = 33
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdSampleType
        '
        Me.cmdSampleType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSampleType.Location = New System.Drawing.Point(338, 122)
        Me.cmdSampleType.Name = "cmdSampleType"
        Me.cmdSampleType.Size = New System.Drawing.Size(20, 20)
        Me.cmdSampleType.TabIndex = 2
        Me.cmdSampleType.Text = "..."
        '
        'lblUser1
        '
        Me.lblUser1.Location = New System.Drawing.Point(6, 363)
        Me.lblUser1.Name = "lblUser1"
        Me.lblUser1.Size = New System.Drawing.Size(116, 16)
        Me.lblUser1.TabIndex = 37
        Me.lblUser1.Text = "User field 01"
        Me.lblUser1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser20
        '
        Me.lblUser20.Location = New System.Drawing.Point(354, 579)
        Me.lblUser20.Name = "lblUser20"
        Me.lblUser20.Size = New System.Drawing.Size(116, 16)
        Me.lblUser20.TabIndex = 38
        Me.lblUser20.Text = "User field 20"
        Me.lblUser20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser19
        '
        Me.lblUser19.Location = New System.Drawing.Point(354, 555)
        Me.lblUser19.Name = "lblUser19"
        Me.lblUser19.Size = New System.Drawing.Size(116, 16)
        Me.lblUser19.TabIndex = 39
        Me.lblUser19.Text = "User field 19"
        Me.lblUser19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser18
        '
        Me.lblUser18.Location = New System.Drawing.Point(354, 531)
        Me.lblUser18.Name = "lblUser18"
        Me.lblUser18.Size = New System.Drawing.Size(116, 16)
        Me.lblUser18.TabIndex = 40
        Me.lblUser18.Text = "User field 18"
        Me.lblUser18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser17
        '
        Me.lblUser17.Location = New System.Drawing.Point(354, 507)
        Me.lblUser17.Name = "lblUser17"
        Me.lblUser17.Size = New System.Drawing.Size(116, 16)
        Me.lblUser17.TabIndex = 41
        Me.lblUser17.Text = "User field 17"
        Me.lblUser17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser16
        '
        Me.lblUser16.Location = New System.Drawing.Point(354, 483)
        Me.lblUser16.Name = "lblUser16"
        Me.lblUser16.Size = New System.Drawing.Size(116, 16)
        Me.lblUser16.TabIndex = 42
        Me.lblUser16.Text = "User field 16"
        Me.lblUser16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser5
        '
        Me.lblUser5.Location = New System.Drawing.Point(6, 459)
        Me.lblUser5.Name = "lblUser5"
        Me.lblUser5.Size = New System.Drawing.Size(116, 16)
        Me.lblUser5.TabIndex = 43
        Me.lblUser5.Text = "User field 05"
        Me.lblUser5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser4
        '
        Me.lblUser4.Location = New System.Drawing.Point(6, 435)
        Me.lblUser4.Name = "lblUser4"
        Me.lblUser4.Size = New System.Drawing.Size(116, 16)
        Me.lblUser4.TabIndex = 44
        Me.lblUser4.Text = "User field 04"
        Me.lblUser4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser3
        '
        Me.lblUser3.Location = New System.Drawing.Point(6, 411)
        Me.lblUser3.Name = "lblUser3"
        Me.lblUser3.Size = New System.Drawing.Size(116, 16)
        Me.lblUser3.TabIndex = 45
        Me.lblUser3.Text = "User field 03"
        Me.lblUser3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser2
        '
        Me.lblUser2.Location = New System.Drawing.Point(6, 387)
        Me.lblUser2.Name = "lblUser2"
        Me.lblUser2.Size = New System.Drawing.Size(116, 16)
        Me.lblUser2.TabIndex = 46
        Me.lblUser2.Text = "User field 02"
        Me.lblUser2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dpkUser19
        '
        Me.dpkUser19.Checked = False
        Me.dpkUser19.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpkUser19.Location = New System.Drawing.Point(474, 551)
        Me.dpkUser19.Name = "dpkUser19"
        Me.dpkUser19.ShowCheckBox = True
        Me.dpkUser19.Size = New System.Drawing.Size(112, 22)
        Me.dpkUser19.TabIndex = 29
        '
        'dpkUser20
        '
        Me.dpkUser20.Checked = False
        Me.dpkUser20.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpkUser20.Location = New System.Drawing.Point(474, 575)
        Me.dpkUser20.Name = "dpkUser20"
        Me.dpkUser20.ShowCheckBox = True
        Me.dpkUser20.Size = New System.Drawing.Size(112, 22)
        Me.dpkUser20.TabIndex = 30
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 222)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 16)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "Re-agent %"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtReAgent
        '
        Me.txtReAgent.Location = New System.Drawing.Point(126, 218)
        Me.txtReAgent.MaxLength = 5
        Me.txtReAgent.Name = "txtReAgent"
        Me.txtReAgent.Size = New System.Drawing.Size(80, 22)
        Me.txtReAgent.TabIndex = 7
        '
        'txtUser12
        '
        Me.txtUser12.Location = New System.Drawing.Point(474, 383)
        Me.txtUser12.MaxLength = 30
        Me.txtUser12.Name = "txtUser12"
        Me.txtUser12.Size = New System.Drawing.Size(220, 22)
        Me.txtUser12.TabIndex = 22
        '
        'txtUser13
        '
        Me.txtUser13.Location = New System.Drawing.Point(474, 407)
        Me.txtUser13.MaxLength = 30
        Me.txtUser13.Name = "txtUser13"
        Me.txtUser13.Size = New System.Drawing.Size(220, 22)
        Me.txtUser13.TabIndex = 23
        '
        'txtUser14
        '
        Me.txtUser14.Location = New System.Drawing.Point(474, 431)
        Me.txtUser14.MaxLength = 30
        Me.txtUser14.Name = "txtUser14"
        Me.txtUser14.Size = New System.Drawing.Size(220, 22)
        Me.txtUser14.TabIndex = 24
        '
        'txtUser15
        '
        Me.txtUser15.Location = New System.Drawing.Point(474, 455)
        Me.txtUser15.MaxLength = 30
        Me.txtUser15.Name = "txtUser15"
        Me.txtUser15.Size = New System.Drawing.Size(220, 22)
        Me.txtUser15.TabIndex = 25
        '
        'txtUser11
        '
        Me.txtUser11.Location = New System.Drawing.Point(474, 359)
        Me.txtUser11.MaxLength = 30
        Me.txtUser11.Name = "txtUser11"
        Me.txtUser11.Size = New System.Drawing.Size(220, 22)
        Me.txtUser11.TabIndex = 21
        '
        'lblUser7
        '
        Me.lblUser7.Location = New System.Drawing.Point(6, 507)
        Me.lblUser7.Name = "lblUser7"
        Me.lblUser7.Size = New System.Drawing.Size(116, 16)
        Me.lblUser7.TabIndex = 74
        Me.lblUser7.Text = "User field 07"
        Me.lblUser7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser8
        '
        Me.lblUser8.Location = New System.Drawing.Point(6, 531)
        Me.lblUser8.Name = "lblUser8"
        Me.lblUser8.Size = New System.Drawing.Size(116, 16)
        Me.lblUser8.TabIndex = 73
        Me.lblUser8.Text = "User field 08"
        Me.lblUser8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser9
        '
        Me.lblUser9.Location = New System.Drawing.Point(6, 555)
        Me.lblUser9.Name = "lblUser9"
        Me.lblUser9.Size = New System.Drawing.Size(116, 16)
        Me.lblUser9.TabIndex = 72
        Me.lblUser9.Text = "User field 09"
        Me.lblUser9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser10
        '
        Me.lblUser10.Location = New System.Drawing.Point(6, 579)
        Me.lblUser10.Name = "lblUser10"
        Me.lblUser10.Size = New System.Drawing.Size(116, 16)
        Me.lblUser10.TabIndex = 71
        Me.lblUser10.Text = "User field 10"
        Me.lblUser10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser6
        '
        Me.lblUser6.Location = New System.Drawing.Point(6, 483)
        Me.lblUser6.Name = "lblUser6"
        Me.lblUser6.Size = New System.Drawing.Size(116, 16)
        Me.lblUser6.TabIndex = 70
        Me.lblUser6.Text = "User field 06"
        Me.lblUser6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser12
        '
        Me.lblUser12.Location = New System.Drawing.Point(354, 387)
        Me.lblUser12.Name = "lblUser12"
        Me.lblUser12.Size = New System.Drawing.Size(116, 16)
        Me.lblUser12.TabIndex = 79
        Me.lblUser12.Text = "User field 12"
        Me.lblUser12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser13
        '
        Me.lblUser13.Location = New System.Drawing.Point(354, 411)
        Me.lblUser13.Name = "lblUser13"
        Me.lblUser13.Size = New System.Drawing.Size(116, 16)
        Me.lblUser13.TabIndex = 78
        Me.lblUser13.Text = "User field 13"
        Me.lblUser13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser14
        '
        Me.lblUser14.Location = New System.Drawing.Point(354, 435)
        Me.lblUser14.Name = "lblUser14"
        Me.lblUser14.Size = New System.Drawing.Size(116, 16)
        Me.lblUser14.TabIndex = 77
        Me.lblUser14.Text = "User field 14"
        Me.lblUser14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser15
        '
        Me.lblUser15.Location = New System.Drawing.Point(354, 459)
        Me.lblUser15.Name = "lblUser15"
        Me.lblUser15.Size = New System.Drawing.Size(116, 16)
        Me.lblUser15.TabIndex = 76
        Me.lblUser15.Text = "User field 15"
        Me.lblUser15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser11
        '
        Me.lblUser11.Location = New System.Drawing.Point(354, 363)
        Me.lblUser11.Name = "lblUser11"
        Me.lblUser11.Size = New System.Drawing.Size(116, 16)
        Me.lblUser11.TabIndex = 75
        Me.lblUser11.Text = "User field 11"
        Me.lblUser11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(708, 36)
        Me.lblHdr.TabIndex = 80
        Me.lblHdr.Text = "Sample Information"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(18, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 16)
        Me.Label9.TabIndex = 81
        Me.Label9.Text = "Sample number(s)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtSampleNumber
        '
        Me.txtSampleNumber.Location = New System.Drawing.Point(126, 39)
        Me.txtSampleNumber.Name = "txtSampleNumber"
        Me.txtSampleNumber.ReadOnly = True
        Me.txtSampleNumber.Size = New System.Drawing.Size(568, 22)
        Me.txtSampleNumber.TabIndex = 82
        '
        'cboUser01
        '
        Me.cboUser01.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUser01.Location = New System.Drawing.Point(126, 359)
        Me.cboUser01.Name = "cboUser01"
        Me.cboUser01.Size = New System.Drawing.Size(220, 21)
        Me.cboUser01.TabIndex = 83
        '
        'cboUser02
        '
        Me.cboUser02.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUser02.Location = New System.Drawing.Point(126, 383)
        Me.cboUser02.Name = "cboUser02"
        Me.cboUser02.Size = New System.Drawing.Size(220, 21)
        Me.cboUser02.TabIndex = 84
        '
        'cboUser03
        '
        Me.cboUser03.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUser03.Location = New System.Drawing.Point(126, 407)
        Me.cboUser03.Name = "cboUser03"
        Me.cboUser03.Size = New System.Drawing.Size(220, 21)
        Me.cboUser03.TabIndex = 85
        '
        'txtUser16
        '
        Me.txtUser16.Location = New System.Drawing.Point(474, 479)
        Me.txtUser16.MaxLength = 30
        Me.txtUser16.Name = "txtUser16"
        Me.txtUser16.Size = New System.Drawing.Size(220, 22)
        Me.txtUser16.TabIndex = 86
        '
        'txtUser17
        '
        Me.txtUser17.Location = New System.Drawing.Point(474, 503)
        Me.txtUser17.MaxLength = 30
        Me.txtUser17.Name = "txtUser17"
        Me.txtUser17.Size = New System.Drawing.Size(220, 22)
        Me.txtUser17.TabIndex = 87
        '
        'txtUser18
        '
        Me.txtUser18.Location = New System.Drawing.Point(474, 527)
        Me.txtUser18.MaxLength = 30
        Me.txtUser18.Name = "txtUser18"
        Me.txtUser18.Size = New System.Drawing.Size(220, 22)
        Me.txtUser18.TabIndex = 88
        '
        'cboUser04
        '
        Me.cboUser04.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUser04.Location = New System.Drawing.Point(126, 431)
        Me.cboUser04.Name = "cboUser04"
        Me.cboUser04.Size = New System.Drawing.Size(220, 21)
        Me.cboUser04.TabIndex = 89
        '
        'cboUser05
        '
        Me.cboUser05.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUser05.Location = New System.Drawing.Point(126, 455)
        Me.cboUser05.Name = "cboUser05"
        Me.cboUser05.Size = New System.Drawing.Size(220, 21)
        Me.cboUser05.TabIndex = 90
        '
        'cboUser06
        '
        Me.cboUser06.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUser06.Location = New System.Drawing.Point(126, 479)
        Me.cboUser06.Name = "cboUser06"
        Me.cboUser06.Size = New System.Drawing.Size(220, 21)
        Me.cboUser06.TabIndex = 91
        '
        'cboUser07
        '
        Me.cboUser07.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUser07.Location = New System.Drawing.Point(126, 503)
        Me.cboUser07.Name = "cboUser07"
        Me.cboUser07.Size = New System.Drawing.Size(220, 21)
        Me.cboUser07.TabIndex = 92
        '
        'cboUser08
        '
        Me.cboUser08.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUser08.Location = New System.Drawing.Point(126, 527)
        Me.cboUser08.Name = "cboUser08"
        Me.cboUser08.Size = New System.Drawing.Size(220, 21)
        Me.cboUser08.TabIndex = 93
        '
        'cboUser09
        '
        Me.cboUser09.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cboUser09.Location = New System.Drawing.Point(126, 551)
        Me.cboUser09.Name = "cboUser09"
        Me.cboUser09.Size = New System.Drawing.Size(220, 21)
        Me.cboUser09.TabIndex = 94
        '
        'cboUser10
        '
        Me.cboUser10.FormattingEnabled = True
        Me.cboUser10.Location = New System.Drawing.Point(126, 575)
        Me.cboUser10.Name = "cboUser10"
        Me.cboUser10.Size = New System.Drawing.Size(220, 21)
        Me.cboUser10.TabIndex = 95
        '
        'cboSubLocation
        '
        Me.cboSubLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubLocation.Location = New System.Drawing.Point(126, 266)
        Me.cboSubLocation.Name = "cboSubLocation"
        Me.cboSubLocation.Size = New System.Drawing.Size(76, 21)
        Me.cboSubLocation.TabIndex = 96
        '
        'lblSubLocations
        '
        Me.lblSubLocations.Location = New System.Drawing.Point(6, 270)
        Me.lblSubLocations.Name = "lblSubLocations"
        Me.lblSubLocations.Size = New System.Drawing.Size(116, 16)
        Me.lblSubLocations.TabIndex = 97
        Me.lblSubLocations.Text = "Sub location"
        Me.lblSubLocations.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(154, 246)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(540, 16)
        Me.lblLocation.TabIndex = 98
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(472, 8)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(216, 20)
        Me.pBar.TabIndex = 99
        Me.pBar.Visible = False
        '
        'tabLinks
        '
        Me.tabLinks.Controls.Add(Me.TabPage1)
        Me.tabLinks.Controls.Add(Me.TabPage2)
        Me.tabLinks.Location = New System.Drawing.Point(366, 67)
        Me.tabLinks.Name = "tabLinks"
        Me.tabLinks.SelectedIndex = 0
        Me.tabLinks.Size = New System.Drawing.Size(328, 148)
        Me.tabLinks.TabIndex = 100
        Me.tabLinks.Tag = "NoDisable"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cmdViewSampleLink)
        Me.TabPage1.Controls.Add(Me.cmdRemoveSampleLink)
        Me.TabPage1.Controls.Add(Me.cmdAddSampleLink)
        Me.TabPage1.Controls.Add(Me.lstSampleLinks)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(320, 122)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Sample document links"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cmdViewSampleLink
        '
        Me.cmdViewSampleLink.Location = New System.Drawing.Point(256, 92)
        Me.cmdViewSampleLink.Name = "cmdViewSampleLink"
        Me.cmdViewSampleLink.Size = New System.Drawing.Size(60, 24)
        Me.cmdViewSampleLink.TabIndex = 12
        Me.cmdViewSampleLink.Tag = "NoDisable"
        Me.cmdViewSampleLink.Text = "View"
        '
        'cmdRemoveSampleLink
        '
        Me.cmdRemoveSampleLink.Location = New System.Drawing.Point(68, 92)
        Me.cmdRemoveSampleLink.Name = "cmdRemoveSampleLink"
        Me.cmdRemoveSampleLink.Size = New System.Drawing.Size(60, 24)
        Me.cmdRemoveSampleLink.TabIndex = 11
        Me.cmdRemoveSampleLink.Text = "Remove"
        '
        'cmdAddSampleLink
        '
        Me.cmdAddSampleLink.Location = New System.Drawing.Point(4, 92)
        Me.cmdAddSampleLink.Name = "cmdAddSampleLink"
        Me.cmdAddSampleLink.Size = New System.Drawing.Size(60, 24)
        Me.cmdAddSampleLink.TabIndex = 10
        Me.cmdAddSampleLink.Text = "Add"
        '
        'lstSampleLinks
        '
        Me.lstSampleLinks.FormattingEnabled = True
        Me.lstSampleLinks.HorizontalScrollbar = True
        Me.lstSampleLinks.IntegralHeight = False
        Me.lstSampleLinks.Location = New System.Drawing.Point(4, 4)
        Me.lstSampleLinks.Name = "lstSampleLinks"
        Me.lstSampleLinks.Size = New System.Drawing.Size(312, 84)
        Me.lstSampleLinks.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cmdViewBatchLink)
        Me.TabPage2.Controls.Add(Me.cmdRemoveBatchLink)
        Me.TabPage2.Controls.Add(Me.cmdAddBatchLink)
        Me.TabPage2.Controls.Add(Me.lstBatchLinks)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(320, 122)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Batch document links"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cmdViewBatchLink
        '
        Me.cmdViewBatchLink.Location = New System.Drawing.Point(256, 92)
        Me.cmdViewBatchLink.Name = "cmdViewBatchLink"
        Me.cmdViewBatchLink.Size = New System.Drawing.Size(60, 24)
        Me.cmdViewBatchLink.TabIndex = 16
        Me.cmdViewBatchLink.Text = "View"
        '
        'cmdRemoveBatchLink
        '
        Me.cmdRemoveBatchLink.Location = New System.Drawing.Point(68, 92)
        Me.cmdRemoveBatchLink.Name = "cmdRemoveBatchLink"
        Me.cmdRemoveBatchLink.Size = New System.Drawing.Size(60, 24)
        Me.cmdRemoveBatchLink.TabIndex = 15
        Me.cmdRemoveBatchLink.Text = "Remove"
        '
        'cmdAddBatchLink
        '
        Me.cmdAddBatchLink.Location = New System.Drawing.Point(4, 92)
        Me.cmdAddBatchLink.Name = "cmdAddBatchLink"
        Me.cmdAddBatchLink.Size = New System.Drawing.Size(60, 24)
        Me.cmdAddBatchLink.TabIndex = 14
        Me.cmdAddBatchLink.Text = "Add"
        '
        'lstBatchLinks
        '
        Me.lstBatchLinks.FormattingEnabled = True
        Me.lstBatchLinks.HorizontalScrollbar = True
        Me.lstBatchLinks.IntegralHeight = False
        Me.lstBatchLinks.Location = New System.Drawing.Point(4, 4)
        Me.lstBatchLinks.Name = "lstBatchLinks"
        Me.lstBatchLinks.Size = New System.Drawing.Size(312, 84)
        Me.lstBatchLinks.TabIndex = 13
        '
        'cmdViewHistory
        '
        Me.cmdViewHistory.Location = New System.Drawing.Point(343, 623)
        Me.cmdViewHistory.Name = "cmdViewHistory"
        Me.cmdViewHistory.Size = New System.Drawing.Size(113, 28)
        Me.cmdViewHistory.TabIndex = 101
        Me.cmdViewHistory.Text = "View History..."
        '
        'cmdMassUnit
        '
        Me.cmdMassUnit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMassUnit.Location = New System.Drawing.Point(296, 194)
        Me.cmdMassUnit.Name = "cmdMassUnit"
        Me.cmdMassUnit.Size = New System.Drawing.Size(20, 20)
        Me.cmdMassUnit.TabIndex = 102
        Me.cmdMassUnit.Text = "..."
        '
        'lblMultipleRecords
        '
        Me.lblMultipleRecords.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMultipleRecords.ForeColor = System.Drawing.Color.Red
        Me.lblMultipleRecords.Location = New System.Drawing.Point(5, 599)
        Me.lblMultipleRecords.Name = "lblMultipleRecords"
        Me.lblMultipleRecords.Size = New System.Drawing.Size(329, 52)
        Me.lblMultipleRecords.TabIndex = 103
        Me.lblMultipleRecords.Text = "Warning: You are editing multiple samples. Any changes you make will be applied t" & _
            "o all the sample numbers listed above."
        Me.lblMultipleRecords.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSample
        '
        Me.AcceptButton = Me.cmdAdd
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(705, 659)
        Me.Controls.Add(Me.cmdViewHistory)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblMultipleRecords)
        Me.Controls.Add(Me.cmdMassUnit)
        Me.Controls.Add(Me.tabLinks)
        Me.Controls.Add(Me.pBar)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblSubLocations)
        Me.Controls.Add(Me.cboSubLocation)
        Me.Controls.Add(Me.cboUser10)
        Me.Controls.Add(Me.cboUser09)
        Me.Controls.Add(Me.cboUser08)
        Me.Controls.Add(Me.cboUser07)
        Me.Controls.Add(Me.cboUser06)
        Me.Controls.Add(Me.cboUser05)
        Me.Controls.Add(Me.cboUser04)
        Me.Controls.Add(Me.txtUser18)
        Me.Controls.Add(Me.txtUser17)
        Me.Controls.Add(Me.txtUser16)
        Me.Controls.Add(Me.cboUser03)
        Me.Controls.Add(Me.cboUser02)
        Me.Controls.Add(Me.cboUser01)
        Me.Controls.Add(Me.txtSampleNumber)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.lblUser12)
        Me.Controls.Add(Me.lblUser13)
        Me.Controls.Add(Me.lblUser14)
        Me.Controls.Add(Me.lblUser15)
        Me.Controls.Add(Me.lblUser11)
        Me.Controls.Add(Me.lblUser7)
        Me.Controls.Add(Me.lblUser8)
        Me.Controls.Add(Me.lblUser9)
        Me.Controls.Add(Me.lblUser10)
        Me.Controls.Add(Me.lblUser6)
        Me.Controls.Add(Me.txtUser12)
        Me.Controls.Add(Me.txtUser13)
        Me.Controls.Add(Me.txtUser14)
        Me.Controls.Add(Me.txtUser15)
        Me.Controls.Add(Me.txtUser11)
        Me.Controls.Add(Me.txtReAgent)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.txtMass)
        Me.Controls.Add(Me.txtExternal)
        Me.Controls.Add(Me.txtBatch)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.dpkUser20)
        Me.Controls.Add(Me.dpkUser19)
        Me.Controls.Add(Me.lblUser2)
        Me.Controls.Add(Me.lblUser3)
        Me.Controls.Add(Me.lblUser4)
        Me.Controls.Add(Me.lblUser5)
        Me.Controls.Add(Me.lblUser16)
        Me.Controls.Add(Me.lblUser17)
        Me.Controls.Add(Me.lblUser18)
        Me.Controls.Add(Me.lblUser19)
        Me.Controls.Add(Me.lblUser20)
        Me.Controls.Add(Me.lblUser1)
        Me.Controls.Add(Me.cmdSampleType)
        Me.Controls.Add(Me.cmdDuplicate)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdLocations)
        Me.Controls.Add(Me.cboMeasure)
        Me.Controls.Add(Me.cboSampleTypes)
        Me.Controls.Add(Me.cboProjects)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblSponsor)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblExternalRef)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSample"
        Me.ShowInTaskbar = False
        Me.Text = "Sample Information"
        Me.tabLinks.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
