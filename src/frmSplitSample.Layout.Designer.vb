Partial Class frmSplitSample
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplitSample))
        Me.tabSplit = New System.Windows.Forms.TabControl
        Me.tabPage1 = New System.Windows.Forms.TabPage
        Me.txtSampleNumber = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lbloUser12 = New System.Windows.Forms.Label
        Me.lbloUser13 = New System.Windows.Forms.Label
        Me.lbloUser14 = New System.Windows.Forms.Label
        Me.lbloUser15 = New System.Windows.Forms.Label
        Me.lbloUser16 = New System.Windows.Forms.Label
        Me.lbloUser17 = New System.Windows.Forms.Label
        Me.lbloUser18 = New System.Windows.Forms.Label
        Me.lbloUser19 = New System.Windows.Forms.Label
        Me.lbloUser20 = New System.Windows.Forms.Label
        Me.lbloUser11 = New System.Windows.Forms.Label
        Me.lblField12 = New System.Windows.Forms.Label
        Me.lblField13 = New System.Windows.Forms.Label
        Me.lblField14 = New System.Windows.Forms.Label
        Me.lblField15 = New System.Windows.Forms.Label
        Me.lblField16 = New System.Windows.Forms.Label
        Me.lblField17 = New System.Windows.Forms.Label
        Me.lblField18 = New System.Windows.Forms.Label
        Me.lblField19 = New System.Windows.Forms.Label
        Me.lblField20 = New System.Windows.Forms.Label
        Me.lblField11 = New System.Windows.Forms.Label
        Me.lblReagent = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lbloUser2 = New System.Windows.Forms.Label
        Me.lbloUser3 = New System.Windows.Forms.Label
        Me.lbloUser4 = New System.Windows.Forms.Label
        Me.lbloUser5 = New System.Windows.Forms.Label
        Me.lbloUser6 = New System.Windows.Forms.Label
        Me.lbloUser7 = New System.Windows.Forms.Label
        Me.lbloUser8 = New System.Windows.Forms.Label
        Me.lbloUser9 = New System.Windows.Forms.Label
        Me.lbloUser10 = New System.Windows.Forms.Label
        Me.lbloUser1 = New System.Windows.Forms.Label
        Me.lblField2 = New System.Windows.Forms.Label
        Me.lblField3 = New System.Windows.Forms.Label
        Me.lblField4 = New System.Windows.Forms.Label
        Me.lblField5 = New System.Windows.Forms.Label
        Me.lblField6 = New System.Windows.Forms.Label
        Me.lblField7 = New System.Windows.Forms.Label
        Me.lblField8 = New System.Windows.Forms.Label
        Me.lblField9 = New System.Windows.Forms.Label
        Me.lblField10 = New System.Windows.Forms.Label
        Me.lblField1 = New System.Windows.Forms.Label
        Me.lblNotes = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblMeasurement = New System.Windows.Forms.Label
        Me.lblMass = New System.Windows.Forms.Label
        Me.lblSampleType = New System.Windows.Forms.Label
        Me.lblBatchNumber = New System.Windows.Forms.Label
        Me.lblExternalRef = New System.Windows.Forms.Label
        Me.lblProject = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblSponsor = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabPage2 = New System.Windows.Forms.TabPage
        Me.cboUser02 = New System.Windows.Forms.ComboBox
        Me.cboUser03 = New System.Windows.Forms.ComboBox
        Me.cboUser04 = New System.Windows.Forms.ComboBox
        Me.cboUser05 = New System.Windows.Forms.ComboBox
        Me.cboUser06 = New System.Windows.Forms.ComboBox
        Me.cboUser07 = New System.Windows.Forms.ComboBox
        Me.cboUser08 = New System.Windows.Forms.ComboBox
        Me.cboUser09 = New System.Windows.Forms.ComboBox
        Me.cboUser10 = New System.Windows.Forms.ComboBox
        Me.cboUser01 = New System.Windows.Forms.ComboBox
        Me.txtSampleNumber2 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optDisposeSample = New System.Windows.Forms.RadioButton
        Me.optRetireSample = New System.Windows.Forms.RadioButton
        Me.optKeepSample = New System.Windows.Forms.RadioButton
        Me.cboOMeasurement = New System.Windows.Forms.ComboBox
        Me.txtOMass = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtUser17 = New System.Windows.Forms.TextBox
        Me.txtUser18 = New System.Windows.Forms.TextBox
        Me.txtUser12 = New System.Windows.Forms.TextBox
        Me.txtUser13 = New System.Windows.Forms.TextBox
        Me.txtUser14 = New System.Windows.Forms.TextBox
        Me.txtUser15 = New System.Windows.Forms.TextBox
        Me.txtUser16 = New System.Windows.Forms.TextBox
        Me.txtUser11 = New System.Windows.Forms.TextBox
        Me.lblUser12 = New System.Windows.Forms.Label
        Me.lblUser13 = New System.Windows.Forms.Label
        Me.lblUser14 = New System.Windows.Forms.Label
        Me.lblUser15 = New System.Windows.Forms.Label
        Me.lblUser16 = New System.Windows.Forms.Label
        Me.lblUser17 = New System.Windows.Forms.Label
        Me.lblUser18 = New System.Windows.Forms.Label
        Me.lblUser11 = New System.Windows.Forms.Label
        Me.lblUser9 = New System.Windows.Forms.Label
        Me.lblUser10 = New System.Windows.Forms.Label
        Me.txtReAgent = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.dpkUser20 = New System.Windows.Forms.DateTimePicker
        Me.dpkUser19 = New System.Windows.Forms.DateTimePicker
        Me.lblUser2 = New System.Windows.Forms.Label
        Me.lblUser3 = New System.Windows.Forms.Label
        Me.lblUser4 = New System.Windows.Forms.Label
        Me.lblUser5 = New System.Windows.Forms.Label
        Me.lblUser6 = New System.Windows.Forms.Label
        Me.lblUser7 = New System.Windows.Forms.Label
        Me.lblUser8 = New System.Windows.Forms.Label
        Me.lblUser19 = New System.Windows.Forms.Label
        Me.lblUser20 = New System.Windows.Forms.Label
        Me.lblUser1 = New System.Windows.Forms.Label
        Me.cmdSampleType = New System.Windows.Forms.Button
        Me.cboSampleTypes = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdSplit = New System.Windows.Forms.Button
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmdLocation = New System.Windows.Forms.Button
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.cboMeasurement = New System.Windows.Forms.ComboBox
        Me.txtMass = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtSplit = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblHdr = New System.Windows.Forms.Label
        Me.pBar = New System.Windows.Forms.ProgressBar
        Me.tabSplit.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        Me.tabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabSplit
        '
        Me.tabSplit.Controls.Add(Me.tabPage1)
        Me.tabSplit.Controls.Add(Me.tabPage2)
        Me.tabSplit.Location = New System.Drawing.Point(4, 44)
        Me.tabSplit.Name = "tabSplit"
        Me.tabSplit.SelectedIndex = 0
        Me.tabSplit.Size = New System.Drawing.Size(708, 596)
        Me.tabSplit.TabIndex = 123
        '
        'tabPage1
        '
        Me.tabPage1.Controls.Add(Me.txtSampleNumber)
        Me.tabPage1.Controls.Add(Me.Label9)
        Me.tabPage1.Controls.Add(Me.lbloUser12)
        Me.tabPage1.Controls.Add(Me.lbloUser13)
        Me.tabPage1.Controls.Add(Me.lbloUser14)
        Me.tabPage1.Controls.Add(Me.lbloUser15)
        Me.tabPage1.Controls.Add(Me.lbloUser16)
        Me.tabPage1.Controls.Add(Me.lbloUser17)
        Me.tabPage1.Controls.Add(Me.lbloUser18)
        Me.tabPage1.Controls.Add(Me.lbloUser19)
        Me.tabPage1.Controls.Add(Me.lbloUser20)
        Me.tabPage1.Controls.Add(Me.lbloUser11)
        Me.tabPage1.Controls.Add(Me.lblField12)
        Me.tabPage1.Controls.Add(Me.lblField13)
        Me.tabPage1.Controls.Add(Me.lblField14)
        Me.tabPage1.Controls.Add(Me.lblField15)
        Me.tabPage1.Controls.Add(Me.lblField16)
        Me.tabPage1.Controls.Add(Me.lblField17)
        Me.tabPage1.Controls.Add(Me.lblField18)
        Me.tabPage1.Controls.Add(Me.lblField19)
        Me.tabPage1.Controls.Add(Me.lblField20)
        Me.tabPage1.Controls.Add(Me.lblField11)
        Me.tabPage1.Controls.Add(Me.lblReagent)
        Me.tabPage1.Controls.Add(Me.Label11)
        Me.tabPage1.Controls.Add(Me.lbloUser2)
        Me.tabPage1.Controls.Add(Me.lbloUser3)
        Me.tabPage1.Controls.Add(Me.lbloUser4)
        Me.tabPage1.Controls.Add(Me.lbloUser5)
        Me.tabPage1.Controls.Add(Me.lbloUser6)
        Me.tabPage1.Controls.Add(Me.lbloUser7)
        Me.tabPage1.Controls.Add(Me.lbloUser8)
        Me.tabPage1.Controls.Add(Me.lbloUser9)
        Me.tabPage1.Controls.Add(Me.lbloUser10)
        Me.tabPage1.Controls.Add(Me.lbloUser1)
        Me.tabPage1.Controls.Add(Me.lblField2)
        Me.tabPage1.Controls.Add(Me.lblField3)
        Me.tabPage1.Controls.Add(Me.lblField4)
        Me.tabPage1.Controls.Add(Me.lblField5)
        Me.tabPage1.Controls.Add(Me.lblField6)
        Me.tabPage1.Controls.Add(Me.lblField7)
        Me.tabPage1.Controls.Add(Me.lblField8)
        Me.tabPage1.Controls.Add(Me.lblField9)
        Me.tabPage1.Controls.Add(Me.lblField10)
        Me.tabPage1.Controls.Add(Me.lblField1)
        Me.tabPage1.Controls.Add(Me.lblNotes)
        Me.tabPage1.Controls.Add(Me.lblLocation)
        Me.tabPage1.Controls.Add(Me.lblMeasurement)
        Me.tabPage1.Controls.Add(Me.lblMass)
        Me.tabPage1.Controls.Add(Me.lblSampleType)
        Me.tabPage1.Controls.Add(Me.lblBatchNumber)
        Me.tabPage1.Controls.Add(Me.lblExternalRef)
        Me.tabPage1.Controls.Add(Me.lblProject)
        Me.tabPage1.Controls.Add(Me.Label10)
        Me.tabPage1.Controls.Add(Me.Label8)
        Me.tabPage1.Controls.Add(Me.lblSponsor)
        Me.tabPage1.Controls.Add(Me.Label6)
        Me.tabPage1.Controls.Add(Me.Label5)
        Me.tabPage1.Controls.Add(Me.Label4)
        Me.tabPage1.Controls.Add(Me.Label3)
        Me.tabPage1.Controls.Add(Me.Label2)
        Me.tabPage1.Controls.Add(Me.Label1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 22)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(700, 570)
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "Original sample"
        Me.tabPage1.UseVisualStyleBackColor = True
        '
        'txtSampleNumber
        '
        Me.txtSampleNumber.Location = New System.Drawing.Point(584, 12)
        Me.txtSampleNumber.Name = "txtSampleNumber"
        Me.txtSampleNumber.ReadOnly = True
        Me.txtSampleNumber.Size = New System.Drawing.Size(112, 22)
        Me.txtSampleNumber.TabIndex = 206
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(476, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 16)
        Me.Label9.TabIndex = 205
        Me.Label9.Text = "Sample number"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbloUser12
        '
        Me.lbloUser12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser12.Location = New System.Drawing.Point(476, 316)
        Me.lbloUser12.Name = "lbloUser12"
        Me.lbloUser12.Size = New System.Drawing.Size(220, 16)
        Me.lbloUser12.TabIndex = 204
        '
        'lbloUser13
        '
        Me.lbloUser13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser13.Location = New System.Drawing.Point(476, 340)
        Me.lbloUser13.Name = "lbloUser13"
        Me.lbloUser13.Size = New System.Drawing.Size(220, 16)
        Me.lbloUser13.TabIndex = 203
        '
        'lbloUser14
        '
        Me.lbloUser14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser14.Location = New System.Drawing.Point(476, 364)
        Me.lbloUser14.Name = "lbloUser14"
        Me.lbloUser14.Size = New System.Drawing.Size(220, 16)
        Me.lbloUser14.TabIndex = 202
        '
        'lbloUser15
        '
        Me.lbloUser15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser15.Location = New System.Drawing.Point(476, 388)
        Me.lbloUser15.Name = "lbloUser15"
        Me.lbloUser15.Size = New System.Drawing.Size(220, 16)
        Me.lbloUser15.TabIndex = 201
        '
        'lbloUser16
        '
        Me.lbloUser16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser16.Location = New System.Drawing.Point(476, 412)
        Me.lbloUser16.Name = "lbloUser16"
        Me.lbloUser16.Size = New System.Drawing.Size(220, 16)
        Me.lbloUser16.TabIndex = 200
        '
        'lbloUser17
        '
        Me.lbloUser17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser17.Location = New System.Drawing.Point(476, 436)
        Me.lbloUser17.Name = "lbloUser17"
        Me.lbloUser17.Size = New System.Drawing.Size(220, 16)
        Me.lbloUser17.TabIndex = 199
        '
        'lbloUser18
        '
        Me.lbloUser18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser18.Location = New System.Drawing.Point(476, 460)
        Me.lbloUser18.Name = "lbloUser18"
        Me.lbloUser18.Size = New System.Drawing.Size(220, 16)
        Me.lbloUser18.TabIndex = 198
        '
        'lbloUser19
        '
        Me.lbloUser19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser19.Location = New System.Drawing.Point(476, 484)
        Me.lbloUser19.Name = "lbloUser19"
        Me.lbloUser19.Size = New System.Drawing.Size(104, 16)
        Me.lbloUser19.TabIndex = 197
        '
        'lbloUser20
        '
        Me.lbloUser20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser20.Location = New System.Drawing.Point(476, 508)
        Me.lbloUser20.Name = "lbloUser20"
        Me.lbloUser20.Size = New System.Drawing.Size(104, 16)
        Me.lbloUser20.TabIndex = 196
        '
        'lbloUser11
        '
        Me.lbloUser11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser11.Location = New System.Drawing.Point(476, 292)
        Me.lbloUser11.Name = "lbloUser11"
        Me.lbloUser11.Size = New System.Drawing.Size(220, 16)
        Me.lbloUser11.TabIndex = 195
        '
        'lblField12
        '
        Me.lblField12.Location = New System.Drawing.Point(352, 316)
        Me.lblField12.Name = "lblField12"
        Me.lblField12.Size = New System.Drawing.Size(116, 16)
        Me.lblField12.TabIndex = 194
        Me.lblField12.Text = "Notes"
        Me.lblField12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField13
        '
        Me.lblField13.Location = New System.Drawing.Point(352, 340)
        Me.lblField13.Name = "lblField13"
        Me.lblField13.Size = New System.Drawing.Size(116, 16)
        Me.lblField13.TabIndex = 193
        Me.lblField13.Text = "Notes"
        Me.lblField13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField14
        '
        Me.lblField14.Location = New System.Drawing.Point(352, 364)
        Me.lblField14.Name = "lblField14"
        Me.lblField14.Size = New System.Drawing.Size(116, 16)
        Me.lblField14.TabIndex = 192
        Me.lblField14.Text = "Notes"
        Me.lblField14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField15
        '
        Me.lblField15.Location = New System.Drawing.Point(352, 388)
        Me.lblField15.Name = "lblField15"
        Me.lblField15.Size = New System.Drawing.Size(116, 16)
        Me.lblField15.TabIndex = 191
        Me.lblField15.Text = "Notes"
        Me.lblField15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField16
        '
        Me.lblField16.Location = New System.Drawing.Point(352, 412)
        Me.lblField16.Name = "lblField16"
        Me.lblField16.Size = New System.Drawing.Size(116, 16)
        Me.lblField16.TabIndex = 190
        Me.lblField16.Text = "Notes"
        Me.lblField16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField17
        '
        Me.lblField17.Location = New System.Drawing.Point(352, 436)
        Me.lblField17.Name = "lblField17"
        Me.lblField17.Size = New System.Drawing.Size(116, 16)
        Me.lblField17.TabIndex = 189
        Me.lblField17.Text = "Notes"
        Me.lblField17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField18
        '
        Me.lblField18.Location = New System.Drawing.Point(352, 460)
        Me.lblField18.Name = "lblField18"
        Me.lblField18.Size = New System.Drawing.Size(116, 16)
        Me.lblField18.TabIndex = 188
        Me.lblField18.Text = "Notes"
        Me.lblField18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField19
        '
        Me.lblField19.Location = New System.Drawing.Point(352, 484)
        Me.lblField19.Name = "lblField19"
        Me.lblField19.Size = New System.Drawing.Size(116, 16)
        Me.lblField19.TabIndex = 187
        Me.lblField19.Text = "Notes"
        Me.lblField19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField20
        '
        Me.lblField20.Location = New System.Drawing.Point(352, 508)
        Me.lblField20.Name = "lblField20"
        Me.lblField20.Size = New System.Drawing.Size(116, 16)
        Me.lblField20.TabIndex = 186
        Me.lblField20.Text = "Notes"
        Me.lblField20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField11
        '
        Me.lblField11.Location = New System.Drawing.Point(352, 292)
        Me.lblField11.Name = "lblField11"
        Me.lblField11.Size = New System.Drawing.Size(116, 16)
        Me.lblField11.TabIndex = 185
        Me.lblField11.Text = "Notes"
        Me.lblField11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblReagent
        '
        Me.lblReagent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblReagent.Location = New System.Drawing.Point(128, 156)
        Me.lblReagent.Name = "lblReagent"
        Me.lblReagent.Size = New System.Drawing.Size(80, 16)
        Me.lblReagent.TabIndex = 184
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 156)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(116, 16)
        Me.Label11.TabIndex = 183
        Me.Label11.Text = "Re-agent %"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbloUser2
        '
        Me.lbloUser2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser2.Location = New System.Drawing.Point(128, 316)
        Me.lbloUser2.Name = "lbloUser2"
        Me.lbloUser2.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser2.TabIndex = 182
        '
        'lbloUser3
        '
        Me.lbloUser3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser3.Location = New System.Drawing.Point(128, 340)
        Me.lbloUser3.Name = "lbloUser3"
        Me.lbloUser3.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser3.TabIndex = 181
        '
        'lbloUser4
        '
        Me.lbloUser4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser4.Location = New System.Drawing.Point(128, 364)
        Me.lbloUser4.Name = "lbloUser4"
        Me.lbloUser4.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser4.TabIndex = 180
        '
        'lbloUser5
        '
        Me.lbloUser5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser5.Location = New System.Drawing.Point(128, 388)
        Me.lbloUser5.Name = "lbloUser5"
        Me.lbloUser5.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser5.TabIndex = 179
        '
        'lbloUser6
        '
        Me.lbloUser6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser6.Location = New System.Drawing.Point(128, 412)
        Me.lbloUser6.Name = "lbloUser6"
        Me.lbloUser6.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser6.TabIndex = 178
        '
        'lbloUser7
        '
        Me.lbloUser7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser7.Location = New System.Drawing.Point(128, 436)
        Me.lbloUser7.Name = "lbloUser7"
        Me.lbloUser7.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser7.TabIndex = 177
        '
        'lbloUser8
        '
        Me.lbloUser8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser8.Location = New System.Drawing.Point(128, 460)
        Me.lbloUser8.Name = "lbloUser8"
        Me.lbloUser8.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser8.TabIndex = 176
        '
        'lbloUser9
        '
        Me.lbloUser9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser9.Location = New System.Drawing.Point(128, 484)
        Me.lbloUser9.Name = "lbloUser9"
        Me.lbloUser9.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser9.TabIndex = 175
        '
        'lbloUser10
        '
        Me.lbloUser10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser10.Location = New System.Drawing.Point(128, 508)
        Me.lbloUser10.Name = "lbloUser10"
        Me.lbloUser10.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser10.TabIndex = 174
        '
        'lbloUser1
        '
        Me.lbloUser1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbloUser1.Location = New System.Drawing.Point(128, 292)
        Me.lbloUser1.Name = "lbloUser1"
        Me.lbloUser1.Size = New System.Drawing.Size(216, 16)
        Me.lbloUser1.TabIndex = 173
        '
        'lblField2
        '
        Me.lblField2.Location = New System.Drawing.Point(8, 316)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(116, 16)
        Me.lblField2.TabIndex = 172
        Me.lblField2.Text = "Notes"
        Me.lblField2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField3
        '
        Me.lblField3.Location = New System.Drawing.Point(8, 340)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(116, 16)
        Me.lblField3.TabIndex = 171
        Me.lblField3.Text = "Notes"
        Me.lblField3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField4
        '
        Me.lblField4.Location = New System.Drawing.Point(8, 364)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(116, 16)
        Me.lblField4.TabIndex = 170
        Me.lblField4.Text = "Notes"
        Me.lblField4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField5
        '
        Me.lblField5.Location = New System.Drawing.Point(8, 388)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(116, 16)
        Me.lblField5.TabIndex = 169
        Me.lblField5.Text = "Notes"
        Me.lblField5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField6
        '
        Me.lblField6.Location = New System.Drawing.Point(8, 412)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(116, 16)
        Me.lblField6.TabIndex = 168
        Me.lblField6.Text = "Notes"
        Me.lblField6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField7
        '
        Me.lblField7.Location = New System.Drawing.Point(8, 436)
        Me.lblField7.Name = "lblField7"
        Me.lblField7.Size = New System.Drawing.Size(116, 16)
        Me.lblField7.TabIndex = 167
        Me.lblField7.Text = "Notes"
        Me.lblField7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField8
        '
        Me.lblField8.Location = New System.Drawing.Point(8, 460)
        Me.lblField8.Name = "lblField8"
        Me.lblField8.Size = New System.Drawing.Size(116, 16)
        Me.lblField8.TabIndex = 166
        Me.lblField8.Text = "Notes"
        Me.lblField8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField9
        '
        Me.lblField9.Location = New System.Drawing.Point(8, 484)
        Me.lblField9.Name = "lblField9"
        Me.lblField9.Size = New System.Drawing.Size(116, 16)
        Me.lblField9.TabIndex = 165
        Me.lblField9.Text = "Notes"
        Me.lblField9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField10
        '
        Me.lblField10.Location = New System.Drawing.Point(8, 508)
        Me.lblField10.Name = "lblField10"
        Me.lblField10.Size = New System.Drawing.Size(116, 16)
        Me.lblField10.TabIndex = 164
        Me.lblField10.Text = "Notes"
        Me.lblField10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblField1
        '
        Me.lblField1.Location = New System.Drawing.Point(8, 292)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(116, 16)
        Me.lblField1.TabIndex = 163
        Me.lblField1.Text = "Notes"
        Me.lblField1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNotes
        '
        Me.lblNotes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNotes.Location = New System.Drawing.Point(128, 204)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(564, 72)
        Me.lblNotes.TabIndex = 138
        '
        'lblLocation
        '
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLocation.Location = New System.Drawing.Point(128, 180)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(564, 16)
        Me.lblLocation.TabIndex = 137
        '
        'lblMeasurement
        '
        Me.lblMeasurement.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMeasurement.Location = New System.Drawing.Point(216, 132)
        Me.lblMeasurement.Name = "lblMeasurement"
        Me.lblMeasurement.Size = New System.Drawing.Size(76, 16)
        Me.lblMeasurement.TabIndex = 136
        '
        'lblMass
        '
        Me.lblMass.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMass.Location = New System.Drawing.Point(128, 132)
        Me.lblMass.Name = "lblMass"
        Me.lblMass.Size = New System.Drawing.Size(80, 16)
        Me.lblMass.TabIndex = 135
        '
        'lblSampleType
        '
        Me.lblSampleType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSampleType.Location = New System.Drawing.Point(128, 60)
        Me.lblSampleType.Name = "lblSampleType"
        Me.lblSampleType.Size = New System.Drawing.Size(284, 16)
        Me.lblSampleType.TabIndex = 134
        '
        'lblBatchNumber
        '
        Me.lblBatchNumber.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBatchNumber.Location = New System.Drawing.Point(128, 84)
        Me.lblBatchNumber.Name = "lblBatchNumber"
        Me.lblBatchNumber.Size = New System.Drawing.Size(284, 16)
        Me.lblBatchNumber.TabIndex = 133
        '
        'lblExternalRef
        '
        Me.lblExternalRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExternalRef.Location = New System.Drawing.Point(128, 108)
        Me.lblExternalRef.Name = "lblExternalRef"
        Me.lblExternalRef.Size = New System.Drawing.Size(284, 16)
        Me.lblExternalRef.TabIndex = 132
        '
        'lblProject
        '
        Me.lblProject.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProject.Location = New System.Drawing.Point(128, 12)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(284, 16)
        Me.lblProject.TabIndex = 131
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 204)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(116, 16)
        Me.Label10.TabIndex = 129
        Me.Label10.Text = "Notes"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 180)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(116, 16)
        Me.Label8.TabIndex = 128
        Me.Label8.Text = "Location"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSponsor
        '
        Me.lblSponsor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSponsor.Location = New System.Drawing.Point(128, 36)
        Me.lblSponsor.Name = "lblSponsor"
        Me.lblSponsor.Size = New System.Drawing.Size(284, 16)
        Me.lblSponsor.TabIndex = 127
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(116, 16)
        Me.Label6.TabIndex = 126
        Me.Label6.Text = "Mass"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 16)
        Me.Label5.TabIndex = 125
        Me.Label5.Text = "External reference"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 16)
        Me.Label4.TabIndex = 124
        Me.Label4.Text = "Batch number"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 16)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "Sample type"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 16)
        Me.Label2.TabIndex = 122
        Me.Label2.Text = "Sponsor"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(116, 16)
        Me.Label1.TabIndex = 121
        Me.Label1.Text = "Project name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabPage2
        '
        Me.tabPage2.Controls.Add(Me.cboUser02)
        Me.tabPage2.Controls.Add(Me.cboUser03)
        Me.tabPage2.Controls.Add(Me.cboUser04)
        Me.tabPage2.Controls.Add(Me.cboUser05)
        Me.tabPage2.Controls.Add(Me.cboUser06)
        Me.tabPage2.Controls.Add(Me.cboUser07)
        Me.tabPage2.Controls.Add(Me.cboUser08)
        Me.tabPage2.Controls.Add(Me.cboUser09)
        Me.tabPage2.Controls.Add(Me.cboUser10)
        Me.tabPage2.Controls.Add(Me.cboUser01)
        Me.tabPage2.Controls.Add(Me.txtSampleNumber2)
        Me.tabPage2.Controls.Add(Me.Label13)
        Me.tabPage2.Controls.Add(Me.GroupBox1)
        Me.tabPage2.Controls.Add(Me.txtUser17)
        Me.tabPage2.Controls.Add(Me.txtUser18)
        Me.tabPage2.Controls.Add(Me.txtUser12)
        Me.tabPage2.Controls.Add(Me.txtUser13)
        Me.tabPage2.Controls.Add(Me.txtUser14)
        Me.tabPage2.Controls.Add(Me.txtUser15)
        Me.tabPage2.Controls.Add(Me.txtUser16)
        Me.tabPage2.Controls.Add(Me.txtUser11)
        Me.tabPage2.Controls.Add(Me.lblUser12)
        Me.tabPage2.Controls.Add(Me.lblUser13)
        Me.tabPage2.Controls.Add(Me.lblUser14)
        Me.tabPage2.Controls.Add(Me.lblUser15)
        Me.tabPage2.Controls.Add(Me.lblUser16)
        Me.tabPage2.Controls.Add(Me.lblUser17)
        Me.tabPage2.Controls.Add(Me.lblUser18)
        Me.tabPage2.Controls.Add(Me.lblUser11)
        Me.tabPage2.Controls.Add(Me.lblUser9)
        Me.tabPage2.Controls.Add(Me.lblUser10)
        Me.tabPage2.Controls.Add(Me.txtReAgent)
        Me.tabPage2.Controls.Add(Me.Label12)
        Me.tabPage2.Controls.Add(Me.dpkUser20)
        Me.tabPage2.Controls.Add(Me.dpkUser19)
        Me.tabPage2.Controls.Add(Me.lblUser2)
        Me.tabPage2.Controls.Add(Me.lblUser3)
        Me.tabPage2.Controls.Add(Me.lblUser4)
        Me.tabPage2.Controls.Add(Me.lblUser5)
        Me.tabPage2.Controls.Add(Me.lblUser6)
        Me.tabPage2.Controls.Add(Me.lblUser7)
        Me.tabPage2.Controls.Add(Me.lblUser8)
        Me.tabPage2.Controls.Add(Me.lblUser19)
        Me.tabPage2.Controls.Add(Me.lblUser20)
        Me.tabPage2.Controls.Add(Me.lblUser1)
        Me.tabPage2.Controls.Add(Me.cmdSampleType)
        Me.tabPage2.Controls.Add(Me.cboSampleTypes)
        Me.tabPage2.Controls.Add(Me.Label7)
        Me.tabPage2.Controls.Add(Me.cmdSplit)
        Me.tabPage2.Controls.Add(Me.txtNotes)
        Me.tabPage2.Controls.Add(Me.Label34)
        Me.tabPage2.Controls.Add(Me.cmdLocation)
        Me.tabPage2.Controls.Add(Me.cboLocation)
        Me.tabPage2.Controls.Add(Me.Label33)
        Me.tabPage2.Controls.Add(Me.cboMeasurement)
        Me.tabPage2.Controls.Add(Me.txtMass)
        Me.tabPage2.Controls.Add(Me.Label32)
        Me.tabPage2.Controls.Add(Me.Label44)
        Me.tabPage2.Controls.Add(Me.txtSplit)
        Me.tabPage2.Controls.Add(Me.Label43)
        Me.tabPage2.Location = New System.Drawing.Point(4, 22)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(700, 570)
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "Split parameters"
        Me.tabPage2.UseVisualStyleBackColor = True
        '
        'cboUser02
        '
        Me.cboUser02.Location = New System.Drawing.Point(128, 232)
        Me.cboUser02.Name = "cboUser02"
        Me.cboUser02.Size = New System.Drawing.Size(220, 21)
        Me.cboUser02.TabIndex = 218
        '
        'cboUser03
        '
        Me.cboUser03.Location = New System.Drawing.Point(128, 256)
        Me.cboUser03.Name = "cboUser03"
        Me.cboUser03.Size = New System.Drawing.Size(220, 21)
        Me.cboUser03.TabIndex = 217
        '
        'cboUser04
        '
        Me.cboUser04.Location = New System.Drawing.Point(128, 280)
        Me.cboUser04.Name = "cboUser04"
        Me.cboUser04.Size = New System.Drawing.Size(220, 21)
        Me.cboUser04.TabIndex = 216
        '
        'cboUser05
        '
        Me.cboUser05.Location = New System.Drawing.Point(128, 304)
        Me.cboUser05.Name = "cboUser05"
        Me.cboUser05.Size = New System.Drawing.Size(220, 21)
        Me.cboUser05.TabIndex = 215
        '
        'cboUser06
        '
        Me.cboUser06.Location = New System.Drawing.Point(128, 328)
        Me.cboUser06.Name = "cboUser06"
        Me.cboUser06.Size = New System.Drawing.Size(220, 21)
        Me.cboUser06.TabIndex = 214
        '
        'cboUser07
        '
        Me.cboUser07.Location = New System.Drawing.Point(128, 352)
        Me.cboUser07.Name = "cboUser07"
        Me.cboUser07.Size = New System.Drawing.Size(220, 21)
        Me.cboUser07.TabIndex = 213
        '
        'cboUser08
        '
        Me.cboUser08.Location = New System.Drawing.Point(128, 376)
        Me.cboUser08.Name = "cboUser08"
        Me.cboUser08.Size = New System.Drawing.Size(220, 21)
        Me.cboUser08.TabIndex = 212
        '
        'cboUser09
        '
        Me.cboUser09.Location = New System.Drawing.Point(128, 400)
        Me.cboUser09.Name = "cboUser09"
        Me.cboUser09.Size = New System.Drawing.Size(220, 21)
        Me.cboUser09.TabIndex = 211
        '
        'cboUser10
        '
        Me.cboUser10.Location = New System.Drawing.Point(128, 424)
        Me.cboUser10.Name = "cboUser10"
        Me.cboUser10.Size = New System.Drawing.Size(220, 21)
        Me.cboUser10.TabIndex = 210
        '
        'cboUser01
        '
        Me.cboUser01.Location = New System.Drawing.Point(128, 208)
        Me.cboUser01.Name = "cboUser01"
        Me.cboUser01.Size = New System.Drawing.Size(220, 21)
        Me.cboUser01.TabIndex = 209
        '
        'txtSampleNumber2
        '
        Me.txtSampleNumber2.Location = New System.Drawing.Point(584, 12)
        Me.txtSampleNumber2.Name = "txtSampleNumber2"
        Me.txtSampleNumber2.ReadOnly = True
        Me.txtSampleNumber2.Size = New System.Drawing.Size(112, 22)
        Me.txtSampleNumber2.TabIndex = 208
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(476, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(104, 16)
        Me.Label13.TabIndex = 207
        Me.Label13.Text = "Sample number"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDisposeSample)
        Me.GroupBox1.Controls.Add(Me.optRetireSample)
        Me.GroupBox1.Controls.Add(Me.optKeepSample)
        Me.GroupBox1.Controls.Add(Me.cboOMeasurement)
        Me.GroupBox1.Controls.Add(Me.txtOMass)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 456)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(692, 72)
        Me.GroupBox1.TabIndex = 195
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Original sample"
        '
        'optDisposeSample
        '
        Me.optDisposeSample.Location = New System.Drawing.Point(240, 48)
        Me.optDisposeSample.Name = "optDisposeSample"
        Me.optDisposeSample.Size = New System.Drawing.Size(160, 16)
        Me.optDisposeSample.TabIndex = 32
        Me.optDisposeSample.Text = "Dispose of sample"
        '
        'optRetireSample
        '
        Me.optRetireSample.Location = New System.Drawing.Point(240, 32)
        Me.optRetireSample.Name = "optRetireSample"
        Me.optRetireSample.Size = New System.Drawing.Size(160, 16)
        Me.optRetireSample.TabIndex = 31
        Me.optRetireSample.Text = "Retire sample"
        '
        'optKeepSample
        '
        Me.optKeepSample.Location = New System.Drawing.Point(240, 16)
        Me.optKeepSample.Name = "optKeepSample"
        Me.optKeepSample.Size = New System.Drawing.Size(160, 16)
        Me.optKeepSample.TabIndex = 30
        Me.optKeepSample.Text = "Keep sample"
        '
        'cboOMeasurement
        '
        Me.cboOMeasurement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOMeasurement.Location = New System.Drawing.Point(124, 40)
        Me.cboOMeasurement.Name = "cboOMeasurement"
        Me.cboOMeasurement.Size = New System.Drawing.Size(80, 21)
        Me.cboOMeasurement.TabIndex = 29
        '
        'txtOMass
        '
        Me.txtOMass.Location = New System.Drawing.Point(124, 16)
        Me.txtOMass.Name = "txtOMass"
        Me.txtOMass.Size = New System.Drawing.Size(80, 22)
        Me.txtOMass.TabIndex = 28
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(33, 44)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(87, 17)
        Me.Label35.TabIndex = 150
        Me.Label35.Text = "Measurement"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(48, 20)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 16)
        Me.Label36.TabIndex = 149
        Me.Label36.Text = "Mass"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUser17
        '
        Me.txtUser17.Location = New System.Drawing.Point(476, 352)
        Me.txtUser17.MaxLength = 30
        Me.txtUser17.Name = "txtUser17"
        Me.txtUser17.Size = New System.Drawing.Size(220, 22)
        Me.txtUser17.TabIndex = 24
        '
        'txtUser18
        '
        Me.txtUser18.Location = New System.Drawing.Point(476, 376)
        Me.txtUser18.MaxLength = 30
        Me.txtUser18.Name = "txtUser18"
        Me.txtUser18.Size = New System.Drawing.Size(220, 22)
        Me.txtUser18.TabIndex = 25
        '
        'txtUser12
        '
        Me.txtUser12.Location = New System.Drawing.Point(476, 232)
        Me.txtUser12.MaxLength = 30
        Me.txtUser12.Name = "txtUser12"
        Me.txtUser12.Size = New System.Drawing.Size(220, 22)
        Me.txtUser12.TabIndex = 19
        '
        'txtUser13
        '
        Me.txtUser13.Location = New System.Drawing.Point(476, 256)
        Me.txtUser13.MaxLength = 30
        Me.txtUser13.Name = "txtUser13"
        Me.txtUser13.Size = New System.Drawing.Size(220, 22)
        Me.txtUser13.TabIndex = 20
        '
        'txtUser14
        '
        Me.txtUser14.Location = New System.Drawing.Point(476, 280)
        Me.txtUser14.MaxLength = 30
        Me.txtUser14.Name = "txtUser14"
        Me.txtUser14.Size = New System.Drawing.Size(220, 22)
        Me.txtUser14.TabIndex = 21
        '
        'txtUser15
        '
        Me.txtUser15.Location = New System.Drawing.Point(476, 304)
        Me.txtUser15.MaxLength = 30
        Me.txtUser15.Name = "txtUser15"
        Me.txtUser15.Size = New System.Drawing.Size(220, 22)
        Me.txtUser15.TabIndex = 22
        '
        'txtUser16
        '
        Me.txtUser16.Location = New System.Drawing.Point(476, 328)
        Me.txtUser16.MaxLength = 30
        Me.txtUser16.Name = "txtUser16"
        Me.txtUser16.Size = New System.Drawing.Size(220, 22)
        Me.txtUser16.TabIndex = 23
        '
        'txtUser11
        '
        Me.txtUser11.Location = New System.Drawing.Point(476, 208)
        Me.txtUser11.MaxLength = 30
        Me.txtUser11.Name = "txtUser11"
        Me.txtUser11.Size = New System.Drawing.Size(220, 22)
        Me.txtUser11.TabIndex = 18
        '
        'lblUser12
        '
        Me.lblUser12.Location = New System.Drawing.Point(356, 236)
        Me.lblUser12.Name = "lblUser12"
        Me.lblUser12.Size = New System.Drawing.Size(116, 16)
        Me.lblUser12.TabIndex = 186
        Me.lblUser12.Text = "Notes"
        Me.lblUser12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser13
        '
        Me.lblUser13.Location = New System.Drawing.Point(356, 260)
        Me.lblUser13.Name = "lblUser13"
        Me.lblUser13.Size = New System.Drawing.Size(116, 16)
        Me.lblUser13.TabIndex = 185
        Me.lblUser13.Text = "Notes"
        Me.lblUser13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser14
        '
        Me.lblUser14.Location = New System.Drawing.Point(356, 284)
        Me.lblUser14.Name = "lblUser14"
        Me.lblUser14.Size = New System.Drawing.Size(116, 16)
        Me.lblUser14.TabIndex = 184
        Me.lblUser14.Text = "Notes"
        Me.lblUser14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser15
        '
        Me.lblUser15.Location = New System.Drawing.Point(356, 308)
        Me.lblUser15.Name = "lblUser15"
        Me.lblUser15.Size = New System.Drawing.Size(116, 16)
        Me.lblUser15.TabIndex = 183
        Me.lblUser15.Text = "Notes"
        Me.lblUser15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser16
        '
        Me.lblUser16.Location = New System.Drawing.Point(356, 332)
        Me.lblUser16.Name = "lblUser16"
        Me.lblUser16.Size = New System.Drawing.Size(116, 16)
        Me.lblUser16.TabIndex = 182
        Me.lblUser16.Text = "Notes"
        Me.lblUser16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser17
        '
        Me.lblUser17.Location = New System.Drawing.Point(356, 356)
        Me.lblUser17.Name = "lblUser17"
        Me.lblUser17.Size = New System.Drawing.Size(116, 16)
        Me.lblUser17.TabIndex = 181
        Me.lblUser17.Text = "Notes"
        Me.lblUser17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser18
        '
        Me.lblUser18.Location = New System.Drawing.Point(356, 380)
        Me.lblUser18.Name = "lblUser18"
        Me.lblUser18.Size = New System.Drawing.Size(116, 16)
        Me.lblUser18.TabIndex = 180
        Me.lblUser18.Text = "Notes"
        Me.lblUser18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser11
        '
        Me.lblUser11.Location = New System.Drawing.Point(356, 212)
        Me.lblUser11.Name = "lblUser11"
        Me.lblUser11.Size = New System.Drawing.Size(116, 16)
        Me.lblUser11.TabIndex = 179
        Me.lblUser11.Text = "Notes"
        Me.lblUser11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser9
        '
        Me.lblUser9.Location = New System.Drawing.Point(8, 404)
        Me.lblUser9.Name = "lblUser9"
        Me.lblUser9.Size = New System.Drawing.Size(116, 16)
        Me.lblUser9.TabIndex = 176
        Me.lblUser9.Text = "Notes"
        Me.lblUser9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser10
        '
        Me.lblUser10.Location = New System.Drawing.Point(8, 428)
        Me.lblUser10.Name = "lblUser10"
        Me.lblUser10.Size = New System.Drawing.Size(116, 16)
        Me.lblUser10.TabIndex = 175
        Me.lblUser10.Text = "Notes"
        Me.lblUser10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtReAgent
        '
        Me.txtReAgent.Location = New System.Drawing.Point(128, 80)
        Me.txtReAgent.MaxLength = 3
        Me.txtReAgent.Name = "txtReAgent"
        Me.txtReAgent.Size = New System.Drawing.Size(44, 22)
        Me.txtReAgent.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(116, 16)
        Me.Label12.TabIndex = 173
        Me.Label12.Text = "Re-agent %"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dpkUser20
        '
        Me.dpkUser20.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpkUser20.Location = New System.Drawing.Point(476, 424)
        Me.dpkUser20.Name = "dpkUser20"
        Me.dpkUser20.ShowCheckBox = True
        Me.dpkUser20.Size = New System.Drawing.Size(116, 22)
        Me.dpkUser20.TabIndex = 27
        '
        'dpkUser19
        '
        Me.dpkUser19.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpkUser19.Location = New System.Drawing.Point(476, 400)
        Me.dpkUser19.Name = "dpkUser19"
        Me.dpkUser19.ShowCheckBox = True
        Me.dpkUser19.Size = New System.Drawing.Size(116, 22)
        Me.dpkUser19.TabIndex = 26
        '
        'lblUser2
        '
        Me.lblUser2.Location = New System.Drawing.Point(8, 236)
        Me.lblUser2.Name = "lblUser2"
        Me.lblUser2.Size = New System.Drawing.Size(116, 16)
        Me.lblUser2.TabIndex = 162
        Me.lblUser2.Text = "Notes"
        Me.lblUser2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser3
        '
        Me.lblUser3.Location = New System.Drawing.Point(8, 260)
        Me.lblUser3.Name = "lblUser3"
        Me.lblUser3.Size = New System.Drawing.Size(116, 16)
        Me.lblUser3.TabIndex = 161
        Me.lblUser3.Text = "Notes"
        Me.lblUser3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser4
        '
        Me.lblUser4.Location = New System.Drawing.Point(8, 284)
        Me.lblUser4.Name = "lblUser4"
        Me.lblUser4.Size = New System.Drawing.Size(116, 16)
        Me.lblUser4.TabIndex = 160
        Me.lblUser4.Text = "Notes"
        Me.lblUser4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser5
        '
        Me.lblUser5.Location = New System.Drawing.Point(8, 308)
        Me.lblUser5.Name = "lblUser5"
        Me.lblUser5.Size = New System.Drawing.Size(116, 16)
        Me.lblUser5.TabIndex = 159
        Me.lblUser5.Text = "Notes"
        Me.lblUser5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser6
        '
        Me.lblUser6.Location = New System.Drawing.Point(8, 332)
        Me.lblUser6.Name = "lblUser6"
        Me.lblUser6.Size = New System.Drawing.Size(116, 16)
        Me.lblUser6.TabIndex = 158
        Me.lblUser6.Text = "Notes"
        Me.lblUser6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser7
        '
        Me.lblUser7.Location = New System.Drawing.Point(8, 356)
        Me.lblUser7.Name = "lblUser7"
        Me.lblUser7.Size = New System.Drawing.Size(116, 16)
        Me.lblUser7.TabIndex = 157
        Me.lblUser7.Text = "Notes"
        Me.lblUser7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser8
        '
        Me.lblUser8.Location = New System.Drawing.Point(8, 380)
        Me.lblUser8.Name = "lblUser8"
        Me.lblUser8.Size = New System.Drawing.Size(116, 16)
        Me.lblUser8.TabIndex = 156
        Me.lblUser8.Text = "Notes"
        Me.lblUser8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser19
        '
        Me.lblUser19.Location = New System.Drawing.Point(356, 404)
        Me.lblUser19.Name = "lblUser19"
        Me.lblUser19.Size = New System.Drawing.Size(116, 16)
        Me.lblUser19.TabIndex = 155
        Me.lblUser19.Text = "Notes"
        Me.lblUser19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser20
        '
        Me.lblUser20.Location = New System.Drawing.Point(356, 428)
        Me.lblUser20.Name = "lblUser20"
        Me.lblUser20.Size = New System.Drawing.Size(116, 16)
        Me.lblUser20.TabIndex = 154
        Me.lblUser20.Text = "Notes"
        Me.lblUser20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblUser1
        '
        Me.lblUser1.Location = New System.Drawing.Point(8, 212)
        Me.lblUser1.Name = "lblUser1"
        Me.lblUser1.Size = New System.Drawing.Size(116, 16)
        Me.lblUser1.TabIndex = 153
        Me.lblUser1.Text = "Notes"
        Me.lblUser1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSampleType
        '
        Me.cmdSampleType.Location = New System.Drawing.Point(420, 32)
        Me.cmdSampleType.Name = "cmdSampleType"
        Me.cmdSampleType.Size = New System.Drawing.Size(20, 20)
        Me.cmdSampleType.TabIndex = 2
        Me.cmdSampleType.Text = ".."
        '
        'cboSampleTypes
        '
        Me.cboSampleTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSampleTypes.Location = New System.Drawing.Point(128, 32)
        Me.cboSampleTypes.Name = "cboSampleTypes"
        Me.cboSampleTypes.Size = New System.Drawing.Size(288, 21)
        Me.cboSampleTypes.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 36)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 16)
        Me.Label7.TabIndex = 149
        Me.Label7.Text = "New sample type"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdSplit
        '
        Me.cmdSplit.Location = New System.Drawing.Point(590, 534)
        Me.cmdSplit.Name = "cmdSplit"
        Me.cmdSplit.Size = New System.Drawing.Size(104, 28)
        Me.cmdSplit.TabIndex = 33
        Me.cmdSplit.Text = "Generate split"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(128, 140)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(568, 56)
        Me.txtNotes.TabIndex = 7
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(8, 144)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(116, 16)
        Me.Label34.TabIndex = 132
        Me.Label34.Text = "Notes"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdLocation
        '
        Me.cmdLocation.Location = New System.Drawing.Point(676, 104)
        Me.cmdLocation.Name = "cmdLocation"
        Me.cmdLocation.Size = New System.Drawing.Size(20, 20)
        Me.cmdLocation.TabIndex = 131
        Me.cmdLocation.Text = ".."
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Location = New System.Drawing.Point(128, 104)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(544, 21)
        Me.cboLocation.TabIndex = 6
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(8, 108)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(116, 16)
        Me.Label33.TabIndex = 129
        Me.Label33.Text = "Location"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboMeasurement
        '
        Me.cboMeasurement.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMeasurement.Location = New System.Drawing.Point(212, 56)
        Me.cboMeasurement.Name = "cboMeasurement"
        Me.cboMeasurement.Size = New System.Drawing.Size(80, 21)
        Me.cboMeasurement.TabIndex = 4
        '
        'txtMass
        '
        Me.txtMass.Location = New System.Drawing.Point(128, 56)
        Me.txtMass.Name = "txtMass"
        Me.txtMass.Size = New System.Drawing.Size(80, 22)
        Me.txtMass.TabIndex = 3
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 60)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(116, 16)
        Me.Label32.TabIndex = 125
        Me.Label32.Text = "Mass"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(212, 12)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(116, 16)
        Me.Label44.TabIndex = 124
        Me.Label44.Text = "new samples"
        '
        'txtSplit
        '
        Me.txtSplit.Location = New System.Drawing.Point(128, 8)
        Me.txtSplit.Name = "txtSplit"
        Me.txtSplit.Size = New System.Drawing.Size(80, 22)
        Me.txtSplit.TabIndex = 0
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(8, 12)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(116, 16)
        Me.Label43.TabIndex = 122
        Me.Label43.Text = "Split into"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(608, 648)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 28)
        Me.cmdCancel.TabIndex = 34
        Me.cmdCancel.Text = "Cancel"
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(716, 36)
        Me.lblHdr.TabIndex = 137
        Me.lblHdr.Text = "Create Sample Split"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(4, 652)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(600, 20)
        Me.pBar.TabIndex = 220
        Me.pBar.Visible = False
        '
        'frmSplitSample
        '
        Me.AcceptButton = Me.cmdSplit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(714, 679)
        Me.Controls.Add(Me.pBar)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.tabSplit)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplitSample"
        Me.ShowInTaskbar = False
        Me.Text = "Create Sample Split"
        Me.tabSplit.ResumeLayout(False)
        Me.tabPage1.ResumeLayout(False)
        Me.tabPage1.PerformLayout()
        Me.tabPage2.ResumeLayout(False)
        Me.tabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
