<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColumnSelect
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents lstColumns As System.Windows.Forms.CheckedListBox
	Friend WithEvents cmdMoveUp As System.Windows.Forms.Button
	Friend WithEvents cmdMoveDown As System.Windows.Forms.Button
	Friend WithEvents cmdExit As System.Windows.Forms.Button
	Friend WithEvents cmdUnSelect As System.Windows.Forms.Button
	Friend WithEvents cmdSelect As System.Windows.Forms.Button
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents lblProjectName As System.Windows.Forms.Label
	Friend WithEvents lblHdr As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmColumnSelect))
		Me.lstColumns = New System.Windows.Forms.CheckedListBox
		Me.cmdMoveUp = New System.Windows.Forms.Button
		Me.cmdMoveDown = New System.Windows.Forms.Button
		Me.cmdExit = New System.Windows.Forms.Button
		Me.cmdUnSelect = New System.Windows.Forms.Button
		Me.cmdSelect = New System.Windows.Forms.Button
		Me.lblHdr = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblProjectName = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'lstColumns
		'
		Me.lstColumns.Location = New System.Drawing.Point(4, 74)
		Me.lstColumns.Name = "lstColumns"
		Me.lstColumns.Size = New System.Drawing.Size(172, 565)
		Me.lstColumns.TabIndex = 0
		'
		'cmdMoveUp
		'
		Me.cmdMoveUp.Location = New System.Drawing.Point(180, 475)
		Me.cmdMoveUp.Name = "cmdMoveUp"
		Me.cmdMoveUp.Size = New System.Drawing.Size(104, 28)
		Me.cmdMoveUp.TabIndex = 1
		Me.cmdMoveUp.Text = "Move up"
		'
		'cmdMoveDown
		'
		Me.cmdMoveDown.Location = New System.Drawing.Point(180, 509)
		Me.cmdMoveDown.Name = "cmdMoveDown"
		Me.cmdMoveDown.Size = New System.Drawing.Size(104, 28)
		Me.cmdMoveDown.TabIndex = 2
		Me.cmdMoveDown.Text = "Move down"
		'
		'cmdExit
		'
		Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdExit.Location = New System.Drawing.Point(180, 611)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.Size = New System.Drawing.Size(104, 28)
		Me.cmdExit.TabIndex = 5
		Me.cmdExit.Text = "Close"
		'
		'cmdUnSelect
		'
		Me.cmdUnSelect.Location = New System.Drawing.Point(180, 577)
		Me.cmdUnSelect.Name = "cmdUnSelect"
		Me.cmdUnSelect.Size = New System.Drawing.Size(104, 28)
		Me.cmdUnSelect.TabIndex = 4
		Me.cmdUnSelect.Text = "Un-select all"
		'
		'cmdSelect
		'
		Me.cmdSelect.Location = New System.Drawing.Point(180, 543)
		Me.cmdSelect.Name = "cmdSelect"
		Me.cmdSelect.Size = New System.Drawing.Size(104, 28)
		Me.cmdSelect.TabIndex = 3
		Me.cmdSelect.Text = "Select all"
		'
		'lblHdr
		'
		Me.lblHdr.BackColor = System.Drawing.Color.White
		Me.lblHdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHdr.Location = New System.Drawing.Point(0, 0)
		Me.lblHdr.Name = "lblHdr"
		Me.lblHdr.Size = New System.Drawing.Size(288, 36)
		Me.lblHdr.TabIndex = 81
		Me.lblHdr.Text = "Project Column Order"
		Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(1, 49)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(46, 13)
		Me.Label2.TabIndex = 83
		Me.Label2.Text = "Project:"
		'
		'lblProjectName
		'
		Me.lblProjectName.AutoSize = True
		Me.lblProjectName.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProjectName.Location = New System.Drawing.Point(58, 49)
		Me.lblProjectName.Name = "lblProjectName"
		Me.lblProjectName.Size = New System.Drawing.Size(41, 13)
		Me.lblProjectName.TabIndex = 84
		Me.lblProjectName.Text = "Label3"
		'
		'frmColumnSelect
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
		Me.CancelButton = Me.cmdExit
		Me.ClientSize = New System.Drawing.Size(286, 651)
		Me.Controls.Add(Me.lblProjectName)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblHdr)
		Me.Controls.Add(Me.cmdSelect)
		Me.Controls.Add(Me.cmdUnSelect)
		Me.Controls.Add(Me.cmdExit)
		Me.Controls.Add(Me.cmdMoveDown)
		Me.Controls.Add(Me.cmdMoveUp)
		Me.Controls.Add(Me.lstColumns)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmColumnSelect"
		Me.ShowInTaskbar = False
		Me.Text = "Column Ordering"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
