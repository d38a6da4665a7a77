<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckDatabase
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
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckDatabase))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.lblHdr = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdInfo = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pBar = New System.Windows.Forms.ProgressBar()
        CType(Me.grdInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(718, 520)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 28)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Exit"
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(611, 520)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(104, 28)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "Check database"
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(824, 36)
        Me.lblHdr.TabIndex = 81
        Me.lblHdr.Text = "Check Database"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 512)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(479, 13)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Checking the database may take some time, depending upon the number of records st" & _
    "ored."
        '
        'grdInfo
        '
        Me.grdInfo.AllowEditing = False
        Me.grdInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdInfo.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdInfo.Location = New System.Drawing.Point(4, 44)
        Me.grdInfo.Name = "grdInfo"
        Me.grdInfo.Rows.DefaultSize = 21
        Me.grdInfo.Size = New System.Drawing.Size(821, 465)
        Me.grdInfo.StyleInfo = resources.GetString("grdInfo.StyleInfo")
        Me.grdInfo.TabIndex = 83
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(4, 528)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(600, 20)
        Me.pBar.TabIndex = 84
        Me.pBar.Visible = False
        '
        'frmCheckDatabase
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(829, 560)
        Me.Controls.Add(Me.pBar)
        Me.Controls.Add(Me.grdInfo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCheckDatabase"
        Me.ShowInTaskbar = False
        Me.Text = "Check Database"
        CType(Me.grdInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
