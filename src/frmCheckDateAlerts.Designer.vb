<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckDateAlerts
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckDateAlerts))
        Me.lblHdr = New System.Windows.Forms.Label()
        Me.grdAlerts = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdCheck = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdCopy = New System.Windows.Forms.Button()
        Me.txtInfo = New System.Windows.Forms.TextBox()
        CType(Me.grdAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(712, 36)
        Me.lblHdr.TabIndex = 84
        Me.lblHdr.Text = "Check Date Alerts"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdAlerts
        '
        Me.grdAlerts.AllowEditing = False
        Me.grdAlerts.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdAlerts.Location = New System.Drawing.Point(4, 44)
        Me.grdAlerts.Name = "grdAlerts"
        Me.grdAlerts.Rows.DefaultSize = 21
        Me.grdAlerts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
        Me.grdAlerts.Size = New System.Drawing.Size(700, 308)
        Me.grdAlerts.StyleInfo = resources.GetString("grdAlerts.StyleInfo")
        Me.grdAlerts.TabIndex = 85
        '
        'cmdCheck
        '
        Me.cmdCheck.Location = New System.Drawing.Point(380, 420)
        Me.cmdCheck.Name = "cmdCheck"
        Me.cmdCheck.Size = New System.Drawing.Size(104, 28)
        Me.cmdCheck.TabIndex = 86
        Me.cmdCheck.Text = "Check alert"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(600, 420)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 28)
        Me.cmdExit.TabIndex = 88
        Me.cmdExit.Text = "Exit"
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(490, 420)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(104, 28)
        Me.cmdCopy.TabIndex = 89
        Me.cmdCopy.Text = "Copy to search"
        '
        'txtInfo
        '
        Me.txtInfo.Location = New System.Drawing.Point(4, 356)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.Size = New System.Drawing.Size(700, 48)
        Me.txtInfo.TabIndex = 90
        '
        'frmCheckDateAlerts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(709, 457)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.cmdCopy)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdCheck)
        Me.Controls.Add(Me.grdAlerts)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckDateAlerts"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Check Date Alerts"
        CType(Me.grdAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents grdAlerts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdCheck As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdCopy As System.Windows.Forms.Button
    Friend WithEvents txtInfo As System.Windows.Forms.TextBox
End Class
