<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaintenance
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
        Me.lblHdr = New System.Windows.Forms.Label()
        Me.cmdUnlockAll = New System.Windows.Forms.Button()
        Me.cmdUpdates = New System.Windows.Forms.Button()
        Me.cmdCompact = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(293, 36)
        Me.lblHdr.TabIndex = 82
        Me.lblHdr.Text = "Database Maintenance"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdUnlockAll
        '
        Me.cmdUnlockAll.Location = New System.Drawing.Point(12, 48)
        Me.cmdUnlockAll.Name = "cmdUnlockAll"
        Me.cmdUnlockAll.Size = New System.Drawing.Size(264, 28)
        Me.cmdUnlockAll.TabIndex = 0
        Me.cmdUnlockAll.Text = "Remove all record locks"
        '
        'cmdUpdates
        '
        Me.cmdUpdates.Location = New System.Drawing.Point(12, 84)
        Me.cmdUpdates.Name = "cmdUpdates"
        Me.cmdUpdates.Size = New System.Drawing.Size(264, 28)
        Me.cmdUpdates.TabIndex = 1
        Me.cmdUpdates.Text = "Run database updates"
        '
        'cmdCompact
        '
        Me.cmdCompact.Location = New System.Drawing.Point(12, 120)
        Me.cmdCompact.Name = "cmdCompact"
        Me.cmdCompact.Size = New System.Drawing.Size(264, 28)
        Me.cmdCompact.TabIndex = 2
        Me.cmdCompact.Text = "Compact database"
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(196, 164)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(80, 28)
        Me.cmdExit.TabIndex = 3
        Me.cmdExit.Text = "Close"
        '
        'frmMaintenance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(289, 200)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdCompact)
        Me.Controls.Add(Me.cmdUpdates)
        Me.Controls.Add(Me.cmdUnlockAll)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaintenance"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Database Maintenance"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents cmdUnlockAll As System.Windows.Forms.Button
    Friend WithEvents cmdUpdates As System.Windows.Forms.Button
    Friend WithEvents cmdCompact As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button

End Class
