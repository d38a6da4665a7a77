<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAudit))
        Me.lblHdr = New System.Windows.Forms.Label
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.lstAudits = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grdSamples = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.AuditMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveFromAuditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ChoosePortableLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChooseDatabaseLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdVerify = New System.Windows.Forms.Button
        Me.pbar = New System.Windows.Forms.ProgressBar
        Me.Button1 = New System.Windows.Forms.Button
        Me.pb = New System.Windows.Forms.ProgressBar
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AuditMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(859, 36)
        Me.lblHdr.TabIndex = 85
        Me.lblHdr.Text = "Audit Manager"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.Location = New System.Drawing.Point(205, 508)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(104, 28)
        Me.cmdAdd.TabIndex = 86
        Me.cmdAdd.Text = "Add new..."
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(529, 508)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(104, 28)
        Me.cmdClose.TabIndex = 88
        Me.cmdClose.Text = "Close audit"
        '
        'lstAudits
        '
        Me.lstAudits.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAudits.FormattingEnabled = True
        Me.lstAudits.Location = New System.Drawing.Point(4, 64)
        Me.lstAudits.Name = "lstAudits"
        Me.lstAudits.Size = New System.Drawing.Size(847, 160)
        Me.lstAudits.TabIndex = 89
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "Open audits"
        '
        'grdSamples
        '
        Me.grdSamples.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSamples.AllowEditing = False
        Me.grdSamples.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdSamples.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSamples.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdSamples.ContextMenuStrip = Me.AuditMenu
        Me.grdSamples.Location = New System.Drawing.Point(4, 228)
        Me.grdSamples.Name = "grdSamples"
        Me.grdSamples.Rows.DefaultSize = 21
        Me.grdSamples.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdSamples.Size = New System.Drawing.Size(847, 276)
        Me.grdSamples.StyleInfo = resources.GetString("grdSamples.StyleInfo")
        Me.grdSamples.TabIndex = 91
        '
        'AuditMenu
        '
        Me.AuditMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveFromAuditToolStripMenuItem, Me.ToolStripSeparator1, Me.ChoosePortableLocationToolStripMenuItem, Me.ChooseDatabaseLocationToolStripMenuItem})
        Me.AuditMenu.Name = "AuditMenu"
        Me.AuditMenu.Size = New System.Drawing.Size(202, 76)
        '
        'RemoveFromAuditToolStripMenuItem
        '
        Me.RemoveFromAuditToolStripMenuItem.Name = "RemoveFromAuditToolStripMenuItem"
        Me.RemoveFromAuditToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.RemoveFromAuditToolStripMenuItem.Text = "Remove from audit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(198, 6)
        '
        'ChoosePortableLocationToolStripMenuItem
        '
        Me.ChoosePortableLocationToolStripMenuItem.Name = "ChoosePortableLocationToolStripMenuItem"
        Me.ChoosePortableLocationToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ChoosePortableLocationToolStripMenuItem.Text = "Select scanned location"
        '
        'ChooseDatabaseLocationToolStripMenuItem
        '
        Me.ChooseDatabaseLocationToolStripMenuItem.Name = "ChooseDatabaseLocationToolStripMenuItem"
        Me.ChooseDatabaseLocationToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ChooseDatabaseLocationToolStripMenuItem.Text = "Select database location"
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.Location = New System.Drawing.Point(747, 508)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 28)
        Me.cmdExit.TabIndex = 92
        Me.cmdExit.Text = "Close"
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Location = New System.Drawing.Point(639, 508)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(104, 28)
        Me.cmdPrint.TabIndex = 93
        Me.cmdPrint.Text = "Print audit"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRefresh.Location = New System.Drawing.Point(313, 508)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(104, 28)
        Me.cmdRefresh.TabIndex = 94
        Me.cmdRefresh.Text = "Refresh"
        '
        'cmdVerify
        '
        Me.cmdVerify.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdVerify.Location = New System.Drawing.Point(421, 508)
        Me.cmdVerify.Name = "cmdVerify"
        Me.cmdVerify.Size = New System.Drawing.Size(104, 28)
        Me.cmdVerify.TabIndex = 95
        Me.cmdVerify.Text = "Process"
        '
        'pbar
        '
        Me.pbar.Location = New System.Drawing.Point(584, 40)
        Me.pbar.Name = "pbar"
        Me.pbar.Size = New System.Drawing.Size(260, 20)
        Me.pbar.TabIndex = 96
        Me.pbar.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(699, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(144, 28)
        Me.Button1.TabIndex = 97
        Me.Button1.Text = "Portable simulator"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'pb
        '
        Me.pb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pb.Location = New System.Drawing.Point(4, 510)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(195, 20)
        Me.pb.TabIndex = 98
        Me.pb.Visible = False
        '
        'frmAudit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.ClientSize = New System.Drawing.Size(855, 540)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.cmdVerify)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.grdSamples)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstAudits)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAudit"
        Me.ShowInTaskbar = False
        Me.Text = "Audit Manager"
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AuditMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lstAudits As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdSamples As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents AuditMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveFromAuditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChoosePortableLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChooseDatabaseLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdVerify As System.Windows.Forms.Button
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
    Friend WithEvents lblHdr As System.Windows.Forms.Label
End Class
