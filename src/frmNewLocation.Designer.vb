<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewLocation
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
	    'This call is required by the Windows Form Designer.
	    InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents treLocations As System.Windows.Forms.TreeView
    Friend WithEvents imgLocations As System.Windows.Forms.ImageList
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewLocation))
        Me.imgLocations = New System.Windows.Forms.ImageList(Me.components)
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lblHdr = New System.Windows.Forms.Label
        Me.treLocations = New System.Windows.Forms.TreeView
        Me.SuspendLayout()
        '
        'imgLocations
        '
        Me.imgLocations.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgLocations.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgLocations.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(4, 212)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(184, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Enter the new location name"
        '
        'txtLocation
        '
        Me.txtLocation.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLocation.Location = New System.Drawing.Point(4, 228)
        Me.txtLocation.MaxLength = 50
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(268, 22)
        Me.txtLocation.TabIndex = 5
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(168, 256)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 28)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(58, 256)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(104, 28)
        Me.cmdOK.TabIndex = 6
        Me.cmdOK.Text = "OK"
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(282, 36)
        Me.lblHdr.TabIndex = 81
        Me.lblHdr.Text = "Create New Location"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'treLocations
        '
        Me.treLocations.HideSelection = False
        Me.treLocations.HotTracking = True
        Me.treLocations.ImageIndex = 0
        Me.treLocations.ImageList = Me.imgLocations
        Me.treLocations.ItemHeight = 20
        Me.treLocations.Location = New System.Drawing.Point(4, 44)
        Me.treLocations.Name = "treLocations"
        Me.treLocations.SelectedImageIndex = 0
        Me.treLocations.ShowNodeToolTips = True
        Me.treLocations.Size = New System.Drawing.Size(268, 155)
        Me.treLocations.TabIndex = 82
        '
        'frmNewLocation
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(277, 292)
        Me.Controls.Add(Me.treLocations)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.Label7)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewLocation"
        Me.ShowInTaskbar = False
        Me.Text = "Create New Location"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
