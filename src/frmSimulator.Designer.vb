<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSimulator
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAuditLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScanSamplesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlAudits = New System.Windows.Forms.Panel()
        Me.lstLocation = New System.Windows.Forms.ListBox()
        Me.lstAudit = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlSamples = New System.Windows.Forms.Panel()
        Me.lstSamples = New System.Windows.Forms.ListBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.txtSample = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.pnlAudits.SuspendLayout()
        Me.pnlSamples.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem, Me.AuditToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(48, 276)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(154, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAuditLocationToolStripMenuItem, Me.ScanSamplesToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'SelectAuditLocationToolStripMenuItem
        '
        Me.SelectAuditLocationToolStripMenuItem.Name = "SelectAuditLocationToolStripMenuItem"
        Me.SelectAuditLocationToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.SelectAuditLocationToolStripMenuItem.Text = "Select audit / location"
        '
        'ScanSamplesToolStripMenuItem
        '
        Me.ScanSamplesToolStripMenuItem.Name = "ScanSamplesToolStripMenuItem"
        Me.ScanSamplesToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ScanSamplesToolStripMenuItem.Text = "Scan samples"
        '
        'AuditToolStripMenuItem
        '
        Me.AuditToolStripMenuItem.Name = "AuditToolStripMenuItem"
        Me.AuditToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.AuditToolStripMenuItem.Text = "Audit"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'pnlAudits
        '
        Me.pnlAudits.Controls.Add(Me.lstLocation)
        Me.pnlAudits.Controls.Add(Me.lstAudit)
        Me.pnlAudits.Controls.Add(Me.Label2)
        Me.pnlAudits.Controls.Add(Me.Label1)
        Me.pnlAudits.Location = New System.Drawing.Point(4, 4)
        Me.pnlAudits.Name = "pnlAudits"
        Me.pnlAudits.Size = New System.Drawing.Size(240, 280)
        Me.pnlAudits.TabIndex = 10
        '
        'lstLocation
        '
        Me.lstLocation.FormattingEnabled = True
        Me.lstLocation.Location = New System.Drawing.Point(4, 124)
        Me.lstLocation.Name = "lstLocation"
        Me.lstLocation.Size = New System.Drawing.Size(216, 121)
        Me.lstLocation.TabIndex = 5
        '
        'lstAudit
        '
        Me.lstAudit.FormattingEnabled = True
        Me.lstAudit.Location = New System.Drawing.Point(4, 20)
        Me.lstAudit.Name = "lstAudit"
        Me.lstAudit.Size = New System.Drawing.Size(216, 69)
        Me.lstAudit.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Select location"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Select audit"
        '
        'pnlSamples
        '
        Me.pnlSamples.Controls.Add(Me.lstSamples)
        Me.pnlSamples.Controls.Add(Me.cmdAdd)
        Me.pnlSamples.Controls.Add(Me.txtSample)
        Me.pnlSamples.Controls.Add(Me.Label4)
        Me.pnlSamples.Controls.Add(Me.lblLocation)
        Me.pnlSamples.Location = New System.Drawing.Point(248, 4)
        Me.pnlSamples.Name = "pnlSamples"
        Me.pnlSamples.Size = New System.Drawing.Size(240, 280)
        Me.pnlSamples.TabIndex = 11
        '
        'lstSamples
        '
        Me.lstSamples.FormattingEnabled = True
        Me.lstSamples.Location = New System.Drawing.Point(4, 108)
        Me.lstSamples.Name = "lstSamples"
        Me.lstSamples.Size = New System.Drawing.Size(216, 160)
        Me.lstSamples.TabIndex = 13
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(184, 84)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(36, 20)
        Me.cmdAdd.TabIndex = 12
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'txtSample
        '
        Me.txtSample.Location = New System.Drawing.Point(4, 84)
        Me.txtSample.Name = "txtSample"
        Me.txtSample.Size = New System.Drawing.Size(176, 22)
        Me.txtSample.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Scan samples"
        '
        'lblLocation
        '
        Me.lblLocation.Location = New System.Drawing.Point(4, 4)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(216, 56)
        Me.lblLocation.TabIndex = 9
        '
        'frmSimulator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 305)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.pnlSamples)
        Me.Controls.Add(Me.pnlAudits)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmSimulator"
        Me.ShowInTaskbar = False
        Me.Text = "frmSimulator"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.pnlAudits.ResumeLayout(False)
        Me.pnlAudits.PerformLayout()
        Me.pnlSamples.ResumeLayout(False)
        Me.pnlSamples.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAuditLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanSamplesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AuditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlAudits As System.Windows.Forms.Panel
    Friend WithEvents lstLocation As System.Windows.Forms.ListBox
    Friend WithEvents lstAudit As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlSamples As System.Windows.Forms.Panel
    Friend WithEvents lstSamples As System.Windows.Forms.ListBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents txtSample As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
End Class
