Partial Public Class frmUserFields
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    '
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    '
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserFields))
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label2399 = New System.Windows.Forms.Label
        Me.txtUser1 = New System.Windows.Forms.TextBox
        Me.txtUser10 = New System.Windows.Forms.TextBox
        Me.txtUser9 = New System.Windows.Forms.TextBox
        Me.txtUser8 = New System.Windows.Forms.TextBox
        Me.txtUser7 = New System.Windows.Forms.TextBox
        Me.txtUser6 = New System.Windows.Forms.TextBox
        Me.txtUser5 = New System.Windows.Forms.TextBox
        Me.txtUser4 = New System.Windows.Forms.TextBox
        Me.txtUser3 = New System.Windows.Forms.TextBox
        Me.txtUser2 = New System.Windows.Forms.TextBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.txtUser12 = New System.Windows.Forms.TextBox
        Me.txtUser13 = New System.Windows.Forms.TextBox
        Me.txtUser14 = New System.Windows.Forms.TextBox
        Me.txtUser15 = New System.Windows.Forms.TextBox
        Me.txtUser16 = New System.Windows.Forms.TextBox
        Me.txtUser17 = New System.Windows.Forms.TextBox
        Me.txtUser18 = New System.Windows.Forms.TextBox
        Me.txtUser19 = New System.Windows.Forms.TextBox
        Me.txtUser20 = New System.Windows.Forms.TextBox
        Me.txtUser11 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblHdr = New System.Windows.Forms.Label
        Me.cmdDD1 = New System.Windows.Forms.Button
        Me.cmdDD10 = New System.Windows.Forms.Button
        Me.cmdDD9 = New System.Windows.Forms.Button
        Me.cmdDD8 = New System.Windows.Forms.Button
        Me.cmdDD7 = New System.Windows.Forms.Button
        Me.cmdDD6 = New System.Windows.Forms.Button
        Me.cmdDD5 = New System.Windows.Forms.Button
        Me.cmdDD4 = New System.Windows.Forms.Button
        Me.cmdDD3 = New System.Windows.Forms.Button
        Me.cmdDD2 = New System.Windows.Forms.Button
        Me.cmdM20 = New System.Windows.Forms.Button
        Me.cmdM19 = New System.Windows.Forms.Button
        Me.cmdM18 = New System.Windows.Forms.Button
        Me.cmdM17 = New System.Windows.Forms.Button
        Me.cmdM16 = New System.Windows.Forms.Button
        Me.cmdM15 = New System.Windows.Forms.Button
        Me.cmdM14 = New System.Windows.Forms.Button
        Me.cmdM13 = New System.Windows.Forms.Button
        Me.cmdM12 = New System.Windows.Forms.Button
        Me.cmdM11 = New System.Windows.Forms.Button
        Me.cmdM10 = New System.Windows.Forms.Button
        Me.cmdM9 = New System.Windows.Forms.Button
        Me.cmdM8 = New System.Windows.Forms.Button
        Me.cmdM7 = New System.Windows.Forms.Button
        Me.cmdM6 = New System.Windows.Forms.Button
        Me.cmdM5 = New System.Windows.Forms.Button
        Me.cmdM4 = New System.Windows.Forms.Button
        Me.cmdM3 = New System.Windows.Forms.Button
        Me.cmdM2 = New System.Windows.Forms.Button
        Me.cmdM1 = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.chkMand1 = New System.Windows.Forms.CheckBox
        Me.chkMand2 = New System.Windows.Forms.CheckBox
        Me.chkMand3 = New System.Windows.Forms.CheckBox
        Me.chkMand4 = New System.Windows.Forms.CheckBox
        Me.chkMand5 = New System.Windows.Forms.CheckBox
        Me.chkMand6 = New System.Windows.Forms.CheckBox
        Me.chkMand7 = New System.Windows.Forms.CheckBox
        Me.chkMand8 = New System.Windows.Forms.CheckBox
        Me.chkMand9 = New System.Windows.Forms.CheckBox
        Me.chkMand10 = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.chkMand20 = New System.Windows.Forms.CheckBox
        Me.chkMand19 = New System.Windows.Forms.CheckBox
        Me.chkMand18 = New System.Windows.Forms.CheckBox
        Me.chkMand17 = New System.Windows.Forms.CheckBox
        Me.chkMand16 = New System.Windows.Forms.CheckBox
        Me.chkMand15 = New System.Windows.Forms.CheckBox
        Me.chkMand14 = New System.Windows.Forms.CheckBox
        Me.chkMand13 = New System.Windows.Forms.CheckBox
        Me.chkMand12 = New System.Windows.Forms.CheckBox
        Me.chkMand11 = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 118)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(61, 18)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "(02)  Text"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 142)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(61, 18)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "(03)  Text"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 166)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(61, 18)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "(04)  Text"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 190)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(61, 18)
        Me.Label17.TabIndex = 19
        Me.Label17.Text = "(05)  Text"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 214)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 18)
        Me.Label18.TabIndex = 18
        Me.Label18.Text = "(06)  Text"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(6, 238)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(61, 18)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "(07)  Text"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 262)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(61, 18)
        Me.Label20.TabIndex = 16
        Me.Label20.Text = "(08)  Text"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(6, 286)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(61, 18)
        Me.Label21.TabIndex = 15
        Me.Label21.Text = "(09)  Text"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(6, 310)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(61, 18)
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "(10)  Text"
        '
        'Label2399
        '
        Me.Label2399.Location = New System.Drawing.Point(6, 94)
        Me.Label2399.Name = "Label2399"
        Me.Label2399.Size = New System.Drawing.Size(61, 18)
        Me.Label2399.TabIndex = 13
        Me.Label2399.Text = "(01)  Text"
        '
        'txtUser1
        '
        Me.txtUser1.Location = New System.Drawing.Point(64, 90)
        Me.txtUser1.MaxLength = 20
        Me.txtUser1.Name = "txtUser1"
        Me.txtUser1.Size = New System.Drawing.Size(132, 22)
        Me.txtUser1.TabIndex = 0
        '
        'txtUser10
        '
        Me.txtUser10.Location = New System.Drawing.Point(64, 306)
        Me.txtUser10.MaxLength = 20
        Me.txtUser10.Name = "txtUser10"
        Me.txtUser10.Size = New System.Drawing.Size(132, 22)
        Me.txtUser10.TabIndex = 9
        '
        'txtUser9
        '
        Me.txtUser9.Location = New System.Drawing.Point(64, 282)
        Me.txtUser9.MaxLength = 20
        Me.txtUser9.Name = "txtUser9"
        Me.txtUser9.Size = New System.Drawing.Size(132, 22)
        Me.txtUser9.TabIndex = 8
        '
        'txtUser8
        '
        Me.txtUser8.Location = New System.Drawing.Point(64, 258)
        Me.txtUser8.MaxLength = 20
        Me.txtUser8.Name = "txtUser8"
        Me.txtUser8.Size = New System.Drawing.Size(132, 22)
        Me.txtUser8.TabIndex = 7
        '
        'txtUser7
        '
        Me.txtUser7.Location = New System.Drawing.Point(64, 234)
        Me.txtUser7.MaxLength = 20
        Me.txtUser7.Name = "txtUser7"
        Me.txtUser7.Size = New System.Drawing.Size(132, 22)
        Me.txtUser7.TabIndex = 6
        '
        'txtUser6
        '
        Me.txtUser6.Location = New System.Drawing.Point(64, 210)
        Me.txtUser6.MaxLength = 20
        Me.txtUser6.Name = "txtUser6"
        Me.txtUser6.Size = New System.Drawing.Size(132, 22)
        Me.txtUser6.TabIndex = 5
        '
        'txtUser5
        '
        Me.txtUser5.Location = New System.Drawing.Point(64, 186)
        Me.txtUser5.MaxLength = 20
        Me.txtUser5.Name = "txtUser5"
        Me.txtUser5.Size = New System.Drawing.Size(132, 22)
        Me.txtUser5.TabIndex = 4
        '
        'txtUser4
        '
        Me.txtUser4.Location = New System.Drawing.Point(64, 162)
        Me.txtUser4.MaxLength = 20
        Me.txtUser4.Name = "txtUser4"
        Me.txtUser4.Size = New System.Drawing.Size(132, 22)
        Me.txtUser4.TabIndex = 3
        '
        'txtUser3
        '
        Me.txtUser3.Location = New System.Drawing.Point(64, 138)
        Me.txtUser3.MaxLength = 20
        Me.txtUser3.Name = "txtUser3"
        Me.txtUser3.Size = New System.Drawing.Size(132, 22)
        Me.txtUser3.TabIndex = 2
        '
        'txtUser2
        '
        Me.txtUser2.Location = New System.Drawing.Point(64, 114)
        Me.txtUser2.MaxLength = 20
        Me.txtUser2.Name = "txtUser2"
        Me.txtUser2.Size = New System.Drawing.Size(132, 22)
        Me.txtUser2.TabIndex = 1
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(528, 342)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 28)
        Me.cmdExit.TabIndex = 21
        Me.cmdExit.Text = "Cancel"
        '
        'txtUser12
        '
        Me.txtUser12.Location = New System.Drawing.Point(424, 112)
        Me.txtUser12.MaxLength = 20
        Me.txtUser12.Name = "txtUser12"
        Me.txtUser12.Size = New System.Drawing.Size(132, 22)
        Me.txtUser12.TabIndex = 11
        '
        'txtUser13
        '
        Me.txtUser13.Location = New System.Drawing.Point(424, 136)
        Me.txtUser13.MaxLength = 20
        Me.txtUser13.Name = "txtUser13"
        Me.txtUser13.Size = New System.Drawing.Size(132, 22)
        Me.txtUser13.TabIndex = 12
        '
        'txtUser14
        '
        Me.txtUser14.Location = New System.Drawing.Point(424, 160)
        Me.txtUser14.MaxLength = 20
        Me.txtUser14.Name = "txtUser14"
        Me.txtUser14.Size = New System.Drawing.Size(132, 22)
        Me.txtUser14.TabIndex = 13
        '
        'txtUser15
        '
        Me.txtUser15.Location = New System.Drawing.Point(424, 184)
        Me.txtUser15.MaxLength = 20
        Me.txtUser15.Name = "txtUser15"
        Me.txtUser15.Size = New System.Drawing.Size(132, 22)
        Me.txtUser15.TabIndex = 14
        '
        'txtUser16
        '
        Me.txtUser16.Location = New System.Drawing.Point(424, 208)
        Me.txtUser16.MaxLength = 20
        Me.txtUser16.Name = "txtUser16"
        Me.txtUser16.Size = New System.Drawing.Size(132, 22)
        Me.txtUser16.TabIndex = 15
        '
        'txtUser17
        '
        Me.txtUser17.Location = New System.Drawing.Point(424, 232)
        Me.txtUser17.MaxLength = 20
        Me.txtUser17.Name = "txtUser17"
        Me.txtUser17.Size = New System.Drawing.Size(132, 22)
        Me.txtUser17.TabIndex = 16
        '
        'txtUser18
        '
        Me.txtUser18.Location = New System.Drawing.Point(424, 256)
        Me.txtUser18.MaxLength = 20
        Me.txtUser18.Name = "txtUser18"
        Me.txtUser18.Size = New System.Drawing.Size(132, 22)
        Me.txtUser18.TabIndex = 17
        '
        'txtUser19
        '
        Me.txtUser19.Location = New System.Drawing.Point(424, 280)
        Me.txtUser19.MaxLength = 20
        Me.txtUser19.Name = "txtUser19"
        Me.txtUser19.Size = New System.Drawing.Size(132, 22)
        Me.txtUser19.TabIndex = 18
        '
        'txtUser20
        '
        Me.txtUser20.Location = New System.Drawing.Point(424, 304)
        Me.txtUser20.MaxLength = 20
        Me.txtUser20.Name = "txtUser20"
        Me.txtUser20.Size = New System.Drawing.Size(132, 22)
        Me.txtUser20.TabIndex = 19
        '
        'txtUser11
        '
        Me.txtUser11.Location = New System.Drawing.Point(424, 88)
        Me.txtUser11.MaxLength = 20
        Me.txtUser11.Name = "txtUser11"
        Me.txtUser11.Size = New System.Drawing.Size(132, 22)
        Me.txtUser11.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(346, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 19)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "(12)  Text"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(346, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 19)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "(13)  Text"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(346, 166)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 19)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "(14)  Text"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(346, 190)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 19)
        Me.Label4.TabIndex = 56
        Me.Label4.Text = "(15)  Text"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(346, 214)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 19)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "(16)  Numeric"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(346, 238)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 19)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "(17)  Numeric"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(346, 262)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 19)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "(18)  Numeric"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(346, 286)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 19)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "(19)  Date"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(346, 310)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 19)
        Me.Label9.TabIndex = 51
        Me.Label9.Text = "(20)  Date"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(346, 94)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(79, 19)
        Me.Label10.TabIndex = 50
        Me.Label10.Text = "(11)  Text"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(418, 342)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(104, 28)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "Save"
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(642, 36)
        Me.lblHdr.TabIndex = 81
        Me.lblHdr.Text = "User Field Setup - (Project Name)"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdDD1
        '
        Me.cmdDD1.Location = New System.Drawing.Point(207, 90)
        Me.cmdDD1.Name = "cmdDD1"
        Me.cmdDD1.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD1.TabIndex = 82
        Me.cmdDD1.Text = "..."
        '
        'cmdDD10
        '
        Me.cmdDD10.Location = New System.Drawing.Point(207, 306)
        Me.cmdDD10.Name = "cmdDD10"
        Me.cmdDD10.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD10.TabIndex = 83
        Me.cmdDD10.Text = "..."
        '
        'cmdDD9
        '
        Me.cmdDD9.Location = New System.Drawing.Point(207, 282)
        Me.cmdDD9.Name = "cmdDD9"
        Me.cmdDD9.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD9.TabIndex = 84
        Me.cmdDD9.Text = "..."
        '
        'cmdDD8
        '
        Me.cmdDD8.Location = New System.Drawing.Point(207, 258)
        Me.cmdDD8.Name = "cmdDD8"
        Me.cmdDD8.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD8.TabIndex = 85
        Me.cmdDD8.Text = "..."
        '
        'cmdDD7
        '
        Me.cmdDD7.Location = New System.Drawing.Point(207, 234)
        Me.cmdDD7.Name = "cmdDD7"
        Me.cmdDD7.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD7.TabIndex = 86
        Me.cmdDD7.Text = "..."
        '
        'cmdDD6
        '
        Me.cmdDD6.Location = New System.Drawing.Point(207, 211)
        Me.cmdDD6.Name = "cmdDD6"
        Me.cmdDD6.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD6.TabIndex = 87
        Me.cmdDD6.Text = "..."
        '
        'cmdDD5
        '
        Me.cmdDD5.Location = New System.Drawing.Point(207, 186)
        Me.cmdDD5.Name = "cmdDD5"
        Me.cmdDD5.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD5.TabIndex = 88
        Me.cmdDD5.Text = "..."
        '
        'cmdDD4
        '
        Me.cmdDD4.Location = New System.Drawing.Point(207, 162)
        Me.cmdDD4.Name = "cmdDD4"
        Me.cmdDD4.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD4.TabIndex = 89
        Me.cmdDD4.Text = "..."
        '
        'cmdDD3
        '
        Me.cmdDD3.Location = New System.Drawing.Point(207, 138)
        Me.cmdDD3.Name = "cmdDD3"
        Me.cmdDD3.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD3.TabIndex = 90
        Me.cmdDD3.Text = "..."
        '
        'cmdDD2
        '
        Me.cmdDD2.Location = New System.Drawing.Point(207, 114)
        Me.cmdDD2.Name = "cmdDD2"
        Me.cmdDD2.Size = New System.Drawing.Size(29, 20)
        Me.cmdDD2.TabIndex = 91
        Me.cmdDD2.Text = "..."
        '
        'cmdM20
        '
        Me.cmdM20.Location = New System.Drawing.Point(73, 606)
        Me.cmdM20.Name = "cmdM20"
        Me.cmdM20.Size = New System.Drawing.Size(20, 20)
        Me.cmdM20.TabIndex = 92
        Me.cmdM20.Text = "m"
        Me.cmdM20.Visible = False
        '
        'cmdM19
        '
        Me.cmdM19.Location = New System.Drawing.Point(73, 582)
        Me.cmdM19.Name = "cmdM19"
        Me.cmdM19.Size = New System.Drawing.Size(20, 20)
        Me.cmdM19.TabIndex = 93
        Me.cmdM19.Text = "m"
        Me.cmdM19.Visible = False
        '
        'cmdM18
        '
        Me.cmdM18.Location = New System.Drawing.Point(73, 558)
        Me.cmdM18.Name = "cmdM18"
        Me.cmdM18.Size = New System.Drawing.Size(20, 20)
        Me.cmdM18.TabIndex = 94
        Me.cmdM18.Text = "m"
        Me.cmdM18.Visible = False
        '
        'cmdM17
        '
        Me.cmdM17.Location = New System.Drawing.Point(73, 534)
        Me.cmdM17.Name = "cmdM17"
        Me.cmdM17.Size = New System.Drawing.Size(20, 20)
        Me.cmdM17.TabIndex = 95
        Me.cmdM17.Text = "m"
        Me.cmdM17.Visible = False
        '
        'cmdM16
        '
        Me.cmdM16.Location = New System.Drawing.Point(73, 510)
        Me.cmdM16.Name = "cmdM16"
        Me.cmdM16.Size = New System.Drawing.Size(20, 20)
        Me.cmdM16.TabIndex = 96
        Me.cmdM16.Text = "m"
        Me.cmdM16.Visible = False
        '
        'cmdM15
        '
        Me.cmdM15.Location = New System.Drawing.Point(73, 486)
        Me.cmdM15.Name = "cmdM15"
        Me.cmdM15.Size = New System.Drawing.Size(20, 20)
        Me.cmdM15.TabIndex = 97
        Me.cmdM15.Text = "m"
        Me.cmdM15.Visible = False
        '
        'cmdM14
        '
        Me.cmdM14.Location = New System.Drawing.Point(73, 462)
        Me.cmdM14.Name = "cmdM14"
        Me.cmdM14.Size = New System.Drawing.Size(20, 20)
        Me.cmdM14.TabIndex = 98
        Me.cmdM14.Text = "m"
        Me.cmdM14.Visible = False
        '
        'cmdM13
        '
        Me.cmdM13.Location = New System.Drawing.Point(73, 438)
        Me.cmdM13.Name = "cmdM13"
        Me.cmdM13.Size = New System.Drawing.Size(20, 20)
        Me.cmdM13.TabIndex = 99
        Me.cmdM13.Text = "m"
        Me.cmdM13.Visible = False
        '
        'cmdM12
        '
        Me.cmdM12.Location = New System.Drawing.Point(73, 414)
        Me.cmdM12.Name = "cmdM12"
        Me.cmdM12.Size = New System.Drawing.Size(20, 20)
        Me.cmdM12.TabIndex = 100
        Me.cmdM12.Text = "m"
        Me.cmdM12.Visible = False
        '
        'cmdM11
        '
        Me.cmdM11.Location = New System.Drawing.Point(73, 390)
        Me.cmdM11.Name = "cmdM11"
        Me.cmdM11.Size = New System.Drawing.Size(20, 20)
        Me.cmdM11.TabIndex = 101
        Me.cmdM11.Text = "m"
        Me.cmdM11.Visible = False
        '
        'cmdM10
        '
        Me.cmdM10.Location = New System.Drawing.Point(37, 606)
        Me.cmdM10.Name = "cmdM10"
        Me.cmdM10.Size = New System.Drawing.Size(20, 20)
        Me.cmdM10.TabIndex = 102
        Me.cmdM10.Text = "m"
        Me.cmdM10.Visible = False
        '
        'cmdM9
        '
        Me.cmdM9.Location = New System.Drawing.Point(37, 582)
        Me.cmdM9.Name = "cmdM9"
        Me.cmdM9.Size = New System.Drawing.Size(20, 20)
        Me.cmdM9.TabIndex = 103
        Me.cmdM9.Text = "m"
        Me.cmdM9.Visible = False
        '
        'cmdM8
        '
        Me.cmdM8.Location = New System.Drawing.Point(37, 558)
        Me.cmdM8.Name = "cmdM8"
        Me.cmdM8.Size = New System.Drawing.Size(20, 20)
        Me.cmdM8.TabIndex = 104
        Me.cmdM8.Text = "m"
        Me.cmdM8.Visible = False
        '
        'cmdM7
        '
        Me.cmdM7.Location = New System.Drawing.Point(37, 534)
        Me.cmdM7.Name = "cmdM7"
        Me.cmdM7.Size = New System.Drawing.Size(20, 20)
        Me.cmdM7.TabIndex = 105
        Me.cmdM7.Text = "m"
        Me.cmdM7.Visible = False
        '
        'cmdM6
        '
        Me.cmdM6.Location = New System.Drawing.Point(37, 510)
        Me.cmdM6.Name = "cmdM6"
        Me.cmdM6.Size = New System.Drawing.Size(20, 20)
        Me.cmdM6.TabIndex = 106
        Me.cmdM6.Text = "m"
        Me.cmdM6.Visible = False
        '
        'cmdM5
        '
        Me.cmdM5.Location = New System.Drawing.Point(37, 486)
        Me.cmdM5.Name = "cmdM5"
        Me.cmdM5.Size = New System.Drawing.Size(20, 20)
        Me.cmdM5.TabIndex = 107
        Me.cmdM5.Text = "m"
        Me.cmdM5.Visible = False
        '
        'cmdM4
        '
        Me.cmdM4.Location = New System.Drawing.Point(37, 462)
        Me.cmdM4.Name = "cmdM4"
        Me.cmdM4.Size = New System.Drawing.Size(20, 20)
        Me.cmdM4.TabIndex = 108
        Me.cmdM4.Text = "m"
        Me.cmdM4.Visible = False
        '
        'cmdM3
        '
        Me.cmdM3.Location = New System.Drawing.Point(37, 438)
        Me.cmdM3.Name = "cmdM3"
        Me.cmdM3.Size = New System.Drawing.Size(20, 20)
        Me.cmdM3.TabIndex = 109
        Me.cmdM3.Text = "m"
        Me.cmdM3.Visible = False
        '
        'cmdM2
        '
        Me.cmdM2.Location = New System.Drawing.Point(37, 414)
        Me.cmdM2.Name = "cmdM2"
        Me.cmdM2.Size = New System.Drawing.Size(20, 20)
        Me.cmdM2.TabIndex = 110
        Me.cmdM2.Text = "m"
        Me.cmdM2.Visible = False
        '
        'cmdM1
        '
        Me.cmdM1.Location = New System.Drawing.Point(37, 390)
        Me.cmdM1.Name = "cmdM1"
        Me.cmdM1.Size = New System.Drawing.Size(20, 20)
        Me.cmdM1.TabIndex = 111
        Me.cmdM1.Text = "m"
        Me.cmdM1.Visible = False
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.DimGray
        Me.Label11.Location = New System.Drawing.Point(61, 69)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 18)
        Me.Label11.TabIndex = 112
        Me.Label11.Text = "Caption"
        '
        'Label12
        '
        Me.Label12.ForeColor = System.Drawing.Color.DimGray
        Me.Label12.Location = New System.Drawing.Point(202, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 41)
        Me.Label12.TabIndex = 113
        Me.Label12.Text = "Drop down items"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.DimGray
        Me.Label13.Location = New System.Drawing.Point(235, 69)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 18)
        Me.Label13.TabIndex = 114
        Me.Label13.Text = "Mandatory"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkMand1
        '
        Me.chkMand1.AutoSize = True
        Me.chkMand1.Location = New System.Drawing.Point(260, 93)
        Me.chkMand1.Name = "chkMand1"
        Me.chkMand1.Size = New System.Drawing.Size(15, 14)
        Me.chkMand1.TabIndex = 115
        Me.chkMand1.UseVisualStyleBackColor = True
        '
        'chkMand2
        '
        Me.chkMand2.AutoSize = True
        Me.chkMand2.Location = New System.Drawing.Point(260, 118)
        Me.chkMand2.Name = "chkMand2"
        Me.chkMand2.Size = New System.Drawing.Size(15, 14)
        Me.chkMand2.TabIndex = 116
        Me.chkMand2.UseVisualStyleBackColor = True
        '
        'chkMand3
        '
        Me.chkMand3.AutoSize = True
        Me.chkMand3.Location = New System.Drawing.Point(260, 142)
        Me.chkMand3.Name = "chkMand3"
        Me.chkMand3.Size = New System.Drawing.Size(15, 14)
        Me.chkMand3.TabIndex = 117
        Me.chkMand3.UseVisualStyleBackColor = True
        '
        'chkMand4
        '
        Me.chkMand4.AutoSize = True
        Me.chkMand4.Location = New System.Drawing.Point(260, 166)
        Me.chkMand4.Name = "chkMand4"
        Me.chkMand4.Size = New System.Drawing.Size(15, 14)
        Me.chkMand4.TabIndex = 118
        Me.chkMand4.UseVisualStyleBackColor = True
        '
        'chkMand5
        '
        Me.chkMand5.AutoSize = True
        Me.chkMand5.Location = New System.Drawing.Point(260, 190)
        Me.chkMand5.Name = "chkMand5"
        Me.chkMand5.Size = New System.Drawing.Size(15, 14)
        Me.chkMand5.TabIndex = 119
        Me.chkMand5.UseVisualStyleBackColor = True
        '
        'chkMand6
        '
        Me.chkMand6.AutoSize = True
        Me.chkMand6.Location = New System.Drawing.Point(260, 214)
        Me.chkMand6.Name = "chkMand6"
        Me.chkMand6.Size = New System.Drawing.Size(15, 14)
        Me.chkMand6.TabIndex = 120
        Me.chkMand6.UseVisualStyleBackColor = True
        '
        'chkMand7
        '
        Me.chkMand7.AutoSize = True
        Me.chkMand7.Location = New System.Drawing.Point(260, 238)
        Me.chkMand7.Name = "chkMand7"
        Me.chkMand7.Size = New System.Drawing.Size(15, 14)
        Me.chkMand7.TabIndex = 121
        Me.chkMand7.UseVisualStyleBackColor = True
        '
        'chkMand8
        '
        Me.chkMand8.AutoSize = True
        Me.chkMand8.Location = New System.Drawing.Point(260, 261)
        Me.chkMand8.Name = "chkMand8"
        Me.chkMand8.Size = New System.Drawing.Size(15, 14)
        Me.chkMand8.TabIndex = 122
        Me.chkMand8.UseVisualStyleBackColor = True
        '
        'chkMand9
        '
        Me.chkMand9.AutoSize = True
        Me.chkMand9.Location = New System.Drawing.Point(260, 286)
        Me.chkMand9.Name = "chkMand9"
        Me.chkMand9.Size = New System.Drawing.Size(15, 14)
        Me.chkMand9.TabIndex = 123
        Me.chkMand9.UseVisualStyleBackColor = True
        '
        'chkMand10
        '
        Me.chkMand10.AutoSize = True
        Me.chkMand10.Location = New System.Drawing.Point(260, 309)
        Me.chkMand10.Name = "chkMand10"
        Me.chkMand10.Size = New System.Drawing.Size(15, 14)
        Me.chkMand10.TabIndex = 124
        Me.chkMand10.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.DimGray
        Me.Label23.Location = New System.Drawing.Point(422, 69)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 18)
        Me.Label23.TabIndex = 125
        Me.Label23.Text = "Caption"
        '
        'Label24
        '
        Me.Label24.ForeColor = System.Drawing.Color.DimGray
        Me.Label24.Location = New System.Drawing.Point(560, 69)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(70, 18)
        Me.Label24.TabIndex = 126
        Me.Label24.Text = "Mandatory"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkMand20
        '
        Me.chkMand20.AutoSize = True
        Me.chkMand20.Location = New System.Drawing.Point(586, 309)
        Me.chkMand20.Name = "chkMand20"
        Me.chkMand20.Size = New System.Drawing.Size(15, 14)
        Me.chkMand20.TabIndex = 136
        Me.chkMand20.UseVisualStyleBackColor = True
        '
        'chkMand19
        '
        Me.chkMand19.AutoSize = True
        Me.chkMand19.Location = New System.Drawing.Point(586, 286)
        Me.chkMand19.Name = "chkMand19"
        Me.chkMand19.Size = New System.Drawing.Size(15, 14)
        Me.chkMand19.TabIndex = 135
        Me.chkMand19.UseVisualStyleBackColor = True
        '
        'chkMand18
        '
        Me.chkMand18.AutoSize = True
        Me.chkMand18.Location = New System.Drawing.Point(586, 261)
        Me.chkMand18.Name = "chkMand18"
        Me.chkMand18.Size = New System.Drawing.Size(15, 14)
        Me.chkMand18.TabIndex = 134
        Me.chkMand18.UseVisualStyleBackColor = True
        '
        'chkMand17
        '
        Me.chkMand17.AutoSize = True
        Me.chkMand17.Location = New System.Drawing.Point(586, 238)
        Me.chkMand17.Name = "chkMand17"
        Me.chkMand17.Size = New System.Drawing.Size(15, 14)
        Me.chkMand17.TabIndex = 133
        Me.chkMand17.UseVisualStyleBackColor = True
        '
        'chkMand16
        '
        Me.chkMand16.AutoSize = True
        Me.chkMand16.Location = New System.Drawing.Point(586, 214)
        Me.chkMand16.Name = "chkMand16"
        Me.chkMand16.Size = New System.Drawing.Size(15, 14)
        Me.chkMand16.TabIndex = 132
        Me.chkMand16.UseVisualStyleBackColor = True
        '
        'chkMand15
        '
        Me.chkMand15.AutoSize = True
        Me.chkMand15.Location = New System.Drawing.Point(586, 190)
        Me.chkMand15.Name = "chkMand15"
        Me.chkMand15.Size = New System.Drawing.Size(15, 14)
        Me.chkMand15.TabIndex = 131
        Me.chkMand15.UseVisualStyleBackColor = True
        '
        'chkMand14
        '
        Me.chkMand14.AutoSize = True
        Me.chkMand14.Location = New System.Drawing.Point(586, 166)
        Me.chkMand14.Name = "chkMand14"
        Me.chkMand14.Size = New System.Drawing.Size(15, 14)
        Me.chkMand14.TabIndex = 130
        Me.chkMand14.UseVisualStyleBackColor = True
        '
        'chkMand13
        '
        Me.chkMand13.AutoSize = True
        Me.chkMand13.Location = New System.Drawing.Point(586, 142)
        Me.chkMand13.Name = "chkMand13"
        Me.chkMand13.Size = New System.Drawing.Size(15, 14)
        Me.chkMand13.TabIndex = 129
        Me.chkMand13.UseVisualStyleBackColor = True
        '
        'chkMand12
        '
        Me.chkMand12.AutoSize = True
        Me.chkMand12.Location = New System.Drawing.Point(586, 118)
        Me.chkMand12.Name = "chkMand12"
        Me.chkMand12.Size = New System.Drawing.Size(15, 14)
        Me.chkMand12.TabIndex = 128
        Me.chkMand12.UseVisualStyleBackColor = True
        '
        'chkMand11
        '
        Me.chkMand11.AutoSize = True
        Me.chkMand11.Location = New System.Drawing.Point(586, 93)
        Me.chkMand11.Name = "chkMand11"
        Me.chkMand11.Size = New System.Drawing.Size(15, 14)
        Me.chkMand11.TabIndex = 127
        Me.chkMand11.UseVisualStyleBackColor = True
        '
        'frmUserFields
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(645, 381)
        Me.Controls.Add(Me.chkMand20)
        Me.Controls.Add(Me.chkMand19)
        Me.Controls.Add(Me.chkMand18)
        Me.Controls.Add(Me.chkMand17)
        Me.Controls.Add(Me.chkMand16)
        Me.Controls.Add(Me.chkMand15)
        Me.Controls.Add(Me.chkMand14)
        Me.Controls.Add(Me.chkMand13)
        Me.Controls.Add(Me.chkMand12)
        Me.Controls.Add(Me.chkMand11)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.chkMand10)
        Me.Controls.Add(Me.chkMand9)
        Me.Controls.Add(Me.chkMand8)
        Me.Controls.Add(Me.chkMand7)
        Me.Controls.Add(Me.chkMand6)
        Me.Controls.Add(Me.chkMand5)
        Me.Controls.Add(Me.chkMand4)
        Me.Controls.Add(Me.chkMand3)
        Me.Controls.Add(Me.chkMand2)
        Me.Controls.Add(Me.chkMand1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cmdM1)
        Me.Controls.Add(Me.cmdM2)
        Me.Controls.Add(Me.cmdM3)
        Me.Controls.Add(Me.cmdM4)
        Me.Controls.Add(Me.cmdM5)
        Me.Controls.Add(Me.cmdM6)
        Me.Controls.Add(Me.cmdM7)
        Me.Controls.Add(Me.cmdM8)
        Me.Controls.Add(Me.cmdM9)
        Me.Controls.Add(Me.cmdM10)
        Me.Controls.Add(Me.cmdM11)
        Me.Controls.Add(Me.cmdM12)
        Me.Controls.Add(Me.cmdM13)
        Me.Controls.Add(Me.cmdM14)
        Me.Controls.Add(Me.cmdM15)
        Me.Controls.Add(Me.cmdM16)
        Me.Controls.Add(Me.cmdM17)
        Me.Controls.Add(Me.cmdM18)
        Me.Controls.Add(Me.cmdM19)
        Me.Controls.Add(Me.cmdM20)
        Me.Controls.Add(Me.cmdDD2)
        Me.Controls.Add(Me.cmdDD3)
        Me.Controls.Add(Me.cmdDD4)
        Me.Controls.Add(Me.cmdDD5)
        Me.Controls.Add(Me.cmdDD6)
        Me.Controls.Add(Me.cmdDD7)
        Me.Controls.Add(Me.cmdDD8)
        Me.Controls.Add(Me.cmdDD9)
        Me.Controls.Add(Me.cmdDD10)
        Me.Controls.Add(Me.cmdDD1)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtUser12)
        Me.Controls.Add(Me.txtUser13)
        Me.Controls.Add(Me.txtUser14)
        Me.Controls.Add(Me.txtUser15)
        Me.Controls.Add(Me.txtUser16)
        Me.Controls.Add(Me.txtUser17)
        Me.Controls.Add(Me.txtUser18)
        Me.Controls.Add(Me.txtUser19)
        Me.Controls.Add(Me.txtUser20)
        Me.Controls.Add(Me.txtUser11)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.txtUser2)
        Me.Controls.Add(Me.txtUser3)
        Me.Controls.Add(Me.txtUser4)
        Me.Controls.Add(Me.txtUser5)
        Me.Controls.Add(Me.txtUser6)
        Me.Controls.Add(Me.txtUser7)
        Me.Controls.Add(Me.txtUser8)
        Me.Controls.Add(Me.txtUser9)
        Me.Controls.Add(Me.txtUser10)
        Me.Controls.Add(Me.txtUser1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label2399)
        Me.Controls.Add(Me.Label13)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserFields"
        Me.ShowInTaskbar = False
        Me.Text = "User Field Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
