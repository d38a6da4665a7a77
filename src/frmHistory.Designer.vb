Partial Class frmHistory
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdExit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmnGrid As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents grdHistory As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdOpenSample As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistory))
        Me.cmnGrid = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmdExit = New System.Windows.Forms.Button
        Me.lblHdr = New System.Windows.Forms.Label
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.grdHistory = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdOpenSample = New System.Windows.Forms.Button
        CType(Me.grdHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmnGrid
        '
        Me.cmnGrid.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "View Parent"
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(532, 404)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(152, 28)
        Me.cmdExit.TabIndex = 2
        Me.cmdExit.Text = "Close"
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(692, 36)
        Me.lblHdr.TabIndex = 81
        Me.lblHdr.Text = "Sample History"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrint.Location = New System.Drawing.Point(374, 404)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(152, 28)
        Me.cmdPrint.TabIndex = 1
        Me.cmdPrint.Text = "Print"
        '
        'grdHistory
        '
        Me.grdHistory.AllowEditing = False
        Me.grdHistory.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdHistory.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdHistory.ContextMenu = Me.cmnGrid
        Me.grdHistory.Location = New System.Drawing.Point(4, 44)
        Me.grdHistory.Name = "grdHistory"
        Me.grdHistory.Rows.DefaultSize = 21
        Me.grdHistory.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdHistory.Size = New System.Drawing.Size(680, 348)
        Me.grdHistory.StyleInfo = resources.GetString("grdHistory.StyleInfo")
        Me.grdHistory.TabIndex = 82
        '
        'cmdOpenSample
        '
        Me.cmdOpenSample.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOpenSample.Location = New System.Drawing.Point(216, 404)
        Me.cmdOpenSample.Name = "cmdOpenSample"
        Me.cmdOpenSample.Size = New System.Drawing.Size(152, 28)
        Me.cmdOpenSample.TabIndex = 83
        Me.cmdOpenSample.Text = "Open associated sample..."
        '
        'frmHistory
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(689, 437)
        Me.Controls.Add(Me.cmdOpenSample)
        Me.Controls.Add(Me.grdHistory)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cmdExit)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmHistory"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sample History"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grdHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
