<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class lblLocations
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(lblLocations))
        Me.lblHdr = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstAudits = New System.Windows.Forms.CheckedListBox
        Me.cboLocations = New System.Windows.Forms.ComboBox
        Me.lbl = New System.Windows.Forms.Label
        Me.chkSubs = New System.Windows.Forms.CheckBox
        Me.cmdCompile = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdSend = New System.Windows.Forms.Button
        Me.pbar = New System.Windows.Forms.ProgressBar
        Me.chkAll = New System.Windows.Forms.CheckBox
        Me.cmdLocationTree = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblLocationNo = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblFileSize = New System.Windows.Forms.Label
        Me.tmrFiles = New System.Windows.Forms.Timer(Me.components)
        Me.lblSamples = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblPortable = New System.Windows.Forms.Label
        Me.lblLocked = New System.Windows.Forms.Label
        Me.tmrMobileStatus = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(618, 36)
        Me.lblHdr.TabIndex = 82
        Me.lblHdr.Text = "Upload Data to Mobile Device"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(58, 114)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Audit data"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lstAudits
        '
        Me.lstAudits.CheckOnClick = True
        Me.lstAudits.FormattingEnabled = True
        Me.lstAudits.Location = New System.Drawing.Point(136, 114)
        Me.lstAudits.Name = "lstAudits"
        Me.lstAudits.Size = New System.Drawing.Size(468, 123)
        Me.lstAudits.TabIndex = 84
        '
        'cboLocations
        '
        Me.cboLocations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocations.FormattingEnabled = True
        Me.cboLocations.Location = New System.Drawing.Point(136, 242)
        Me.cboLocations.Name = "cboLocations"
        Me.cboLocations.Size = New System.Drawing.Size(432, 21)
        Me.cboLocations.TabIndex = 85
        '
        'lbl
        '
        Me.lbl.Location = New System.Drawing.Point(16, 246)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(116, 16)
        Me.lbl.TabIndex = 86
        Me.lbl.Text = "Samples in location"
        Me.lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkSubs
        '
        Me.chkSubs.AutoSize = True
        Me.chkSubs.Location = New System.Drawing.Point(136, 270)
        Me.chkSubs.Name = "chkSubs"
        Me.chkSubs.Size = New System.Drawing.Size(136, 17)
        Me.chkSubs.TabIndex = 87
        Me.chkSubs.Text = "Include sub locations"
        Me.chkSubs.UseVisualStyleBackColor = True
        '
        'cmdCompile
        '
        Me.cmdCompile.Enabled = False
        Me.cmdCompile.Location = New System.Drawing.Point(265, 354)
        Me.cmdCompile.Name = "cmdCompile"
        Me.cmdCompile.Size = New System.Drawing.Size(119, 28)
        Me.cmdCompile.TabIndex = 89
        Me.cmdCompile.Text = "Compile Upload"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(500, 354)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 28)
        Me.cmdExit.TabIndex = 90
        Me.cmdExit.Text = "Close"
        '
        'cmdSend
        '
        Me.cmdSend.Enabled = False
        Me.cmdSend.Location = New System.Drawing.Point(390, 354)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(104, 28)
        Me.cmdSend.TabIndex = 92
        Me.cmdSend.Text = "Upload to device"
        '
        'pbar
        '
        Me.pbar.Location = New System.Drawing.Point(13, 362)
        Me.pbar.Name = "pbar"
        Me.pbar.Size = New System.Drawing.Size(246, 20)
        Me.pbar.TabIndex = 93
        Me.pbar.Visible = False
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(136, 290)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(129, 17)
        Me.chkAll.TabIndex = 94
        Me.chkAll.Text = "Include all locations"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'cmdLocationTree
        '
        Me.cmdLocationTree.Location = New System.Drawing.Point(574, 242)
        Me.cmdLocationTree.Name = "cmdLocationTree"
        Me.cmdLocationTree.Size = New System.Drawing.Size(30, 22)
        Me.cmdLocationTree.TabIndex = 95
        Me.cmdLocationTree.Text = "..."
        Me.cmdLocationTree.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(278, 270)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(214, 17)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "Total number of locations to upload:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblLocationNo
        '
        Me.lblLocationNo.Location = New System.Drawing.Point(500, 270)
        Me.lblLocationNo.Name = "lblLocationNo"
        Me.lblLocationNo.Size = New System.Drawing.Size(104, 16)
        Me.lblLocationNo.TabIndex = 97
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(288, 322)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(204, 16)
        Me.Label4.TabIndex = 98
        Me.Label4.Text = "Size of files to upload:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblFileSize
        '
        Me.lblFileSize.Location = New System.Drawing.Point(500, 322)
        Me.lblFileSize.Name = "lblFileSize"
        Me.lblFileSize.Size = New System.Drawing.Size(104, 16)
        Me.lblFileSize.TabIndex = 99
        '
        'tmrFiles
        '
        Me.tmrFiles.Interval = 1000
        '
        'lblSamples
        '
        Me.lblSamples.Location = New System.Drawing.Point(500, 290)
        Me.lblSamples.Name = "lblSamples"
        Me.lblSamples.Size = New System.Drawing.Size(104, 16)
        Me.lblSamples.TabIndex = 101
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(271, 290)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(221, 17)
        Me.Label5.TabIndex = 100
        Me.Label5.Text = "Total number of samples to upload:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.lblPortable)
        Me.GroupBox1.Controls.Add(Me.lblLocked)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 39)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(599, 64)
        Me.GroupBox1.TabIndex = 102
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Device status"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 16)
        Me.Label3.TabIndex = 98
        Me.Label3.Text = "Device ready:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 16)
        Me.Label8.TabIndex = 95
        Me.Label8.Text = "Connection:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPortable
        '
        Me.lblPortable.Location = New System.Drawing.Point(106, 24)
        Me.lblPortable.Name = "lblPortable"
        Me.lblPortable.Size = New System.Drawing.Size(479, 16)
        Me.lblPortable.TabIndex = 93
        '
        'lblLocked
        '
        Me.lblLocked.Location = New System.Drawing.Point(106, 40)
        Me.lblLocked.Name = "lblLocked"
        Me.lblLocked.Size = New System.Drawing.Size(479, 16)
        Me.lblLocked.TabIndex = 92
        '
        'tmrMobileStatus
        '
        Me.tmrMobileStatus.Interval = 500
        '
        'lblLocations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 395)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblSamples)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblFileSize)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblLocationNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdLocationTree)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdCompile)
        Me.Controls.Add(Me.chkSubs)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.cboLocations)
        Me.Controls.Add(Me.lstAudits)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "lblLocations"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Upload Data to Mobile Device"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstAudits As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboLocations As System.Windows.Forms.ComboBox
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents chkSubs As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCompile As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLocationTree As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblLocationNo As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblFileSize As System.Windows.Forms.Label
    Friend WithEvents tmrFiles As System.Windows.Forms.Timer
    Friend WithEvents lblSamples As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPortable As System.Windows.Forms.Label
    Friend WithEvents lblLocked As System.Windows.Forms.Label
    Friend WithEvents tmrMobileStatus As System.Windows.Forms.Timer
End Class
