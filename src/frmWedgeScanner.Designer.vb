<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWedgeScanner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWedgeScanner))
        Me.cmdAction = New System.Windows.Forms.Button()
        Me.lblHdr = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.txtScan = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdLocation = New System.Windows.Forms.Button()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.pbar = New System.Windows.Forms.ProgressBar()
        Me.grdSamples = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAction
        '
        Me.cmdAction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAction.Location = New System.Drawing.Point(500, 472)
        Me.cmdAction.Name = "cmdAction"
        Me.cmdAction.Size = New System.Drawing.Size(104, 28)
        Me.cmdAction.TabIndex = 4
        Me.cmdAction.Text = "Finalise action"
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(720, 36)
        Me.lblHdr.TabIndex = 88
        Me.lblHdr.Text = "Wedge Scanner"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(608, 472)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 28)
        Me.cmdExit.TabIndex = 5
        Me.cmdExit.Text = "Close"
        '
        'txtScan
        '
        Me.txtScan.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtScan.Location = New System.Drawing.Point(88, 40)
        Me.txtScan.Name = "txtScan"
        Me.txtScan.Size = New System.Drawing.Size(176, 22)
        Me.txtScan.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(2, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Scan sample"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdRemove
        '
        Me.cmdRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRemove.Location = New System.Drawing.Point(390, 472)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(104, 28)
        Me.cmdRemove.TabIndex = 2
        Me.cmdRemove.Text = "Remove sample"
        '
        'cmdLocation
        '
        Me.cmdLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLocation.Location = New System.Drawing.Point(280, 472)
        Me.cmdLocation.Name = "cmdLocation"
        Me.cmdLocation.Size = New System.Drawing.Size(104, 28)
        Me.cmdLocation.TabIndex = 3
        Me.cmdLocation.Text = "Select location"
        '
        'lblLocation
        '
        Me.lblLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLocation.Location = New System.Drawing.Point(4, 452)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(708, 16)
        Me.lblLocation.TabIndex = 94
        Me.lblLocation.Text = "Move to:"
        '
        'pbar
        '
        Me.pbar.Location = New System.Drawing.Point(5, 480)
        Me.pbar.Name = "pbar"
        Me.pbar.Size = New System.Drawing.Size(259, 20)
        Me.pbar.TabIndex = 95
        Me.pbar.Visible = False
        '
        'grdSamples
        '
        Me.grdSamples.AllowEditing = False
        Me.grdSamples.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSamples.ColumnInfo = "8,0,0,0,0,105,Columns:"
        Me.grdSamples.Location = New System.Drawing.Point(4, 64)
        Me.grdSamples.Name = "grdSamples"
        Me.grdSamples.Rows.Count = 1
        Me.grdSamples.Rows.DefaultSize = 21
        Me.grdSamples.Size = New System.Drawing.Size(708, 384)
        Me.grdSamples.StyleInfo = resources.GetString("grdSamples.StyleInfo")
        Me.grdSamples.TabIndex = 1
        '
        'frmWedgeScanner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 505)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.cmdLocation)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtScan)
        Me.Controls.Add(Me.grdSamples)
        Me.Controls.Add(Me.cmdAction)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cmdExit)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWedgeScanner"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Wedge Scanner"
        CType(Me.grdSamples, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdAction As System.Windows.Forms.Button
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents txtScan As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdLocation As System.Windows.Forms.Button
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents grdSamples As C1.Win.C1FlexGrid.C1FlexGrid
End Class
