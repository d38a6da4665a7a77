<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectList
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
	Friend WithEvents cmdEdit As System.Windows.Forms.Button
	Friend WithEvents cmdExit As System.Windows.Forms.Button
	Friend WithEvents lstProjects As System.Windows.Forms.ListBox
	Friend WithEvents cmdColumns As System.Windows.Forms.Button
	Friend WithEvents cmdUserFields As System.Windows.Forms.Button
	Friend WithEvents cmdUsers As System.Windows.Forms.Button
	Friend WithEvents cmdAddNew As System.Windows.Forms.Button
    Friend WithEvents lblHdr As System.Windows.Forms.Label

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjectList))
		Me.cmdEdit = New System.Windows.Forms.Button
		Me.cmdExit = New System.Windows.Forms.Button
		Me.lstProjects = New System.Windows.Forms.ListBox
		Me.lblHdr = New System.Windows.Forms.Label
		Me.cmdColumns = New System.Windows.Forms.Button
		Me.cmdUserFields = New System.Windows.Forms.Button
		Me.cmdUsers = New System.Windows.Forms.Button
		Me.cmdAddNew = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'cmdEdit
		'
		Me.cmdEdit.Enabled = False
		Me.cmdEdit.Location = New System.Drawing.Point(130, 314)
		Me.cmdEdit.Name = "cmdEdit"
		Me.cmdEdit.Size = New System.Drawing.Size(112, 28)
		Me.cmdEdit.TabIndex = 1
		Me.cmdEdit.Text = "Edit..."
		'
		'cmdExit
		'
		Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdExit.Location = New System.Drawing.Point(602, 314)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.Size = New System.Drawing.Size(112, 28)
		Me.cmdExit.TabIndex = 5
		Me.cmdExit.Text = "Close"
		'
		'lstProjects
		'
		Me.lstProjects.Location = New System.Drawing.Point(12, 44)
		Me.lstProjects.Name = "lstProjects"
		Me.lstProjects.Size = New System.Drawing.Size(702, 264)
		Me.lstProjects.TabIndex = 0
		'
		'lblHdr
		'
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblHdr.Location = New System.Drawing.Point(0, 0)
		Me.lblHdr.Name = "lblHdr"
		Me.lblHdr.Size = New System.Drawing.Size(727, 36)
		Me.lblHdr.TabIndex = 81
		Me.lblHdr.Text = "Projects"
		Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'cmdColumns
		'
		Me.cmdColumns.Enabled = False
		Me.cmdColumns.Location = New System.Drawing.Point(484, 314)
		Me.cmdColumns.Name = "cmdColumns"
		Me.cmdColumns.Size = New System.Drawing.Size(112, 28)
		Me.cmdColumns.TabIndex = 4
		Me.cmdColumns.Text = "Order Columns..."
		'
		'cmdUserFields
		'
		Me.cmdUserFields.Enabled = False
		Me.cmdUserFields.Location = New System.Drawing.Point(366, 314)
		Me.cmdUserFields.Name = "cmdUserFields"
		Me.cmdUserFields.Size = New System.Drawing.Size(112, 28)
		Me.cmdUserFields.TabIndex = 3
		Me.cmdUserFields.Text = "User Fields..."
		'
		'cmdUsers
		'
		Me.cmdUsers.Enabled = False
		Me.cmdUsers.Location = New System.Drawing.Point(248, 314)
		Me.cmdUsers.Name = "cmdUsers"
		Me.cmdUsers.Size = New System.Drawing.Size(112, 28)
		Me.cmdUsers.TabIndex = 2
		Me.cmdUsers.Text = "Approved Users..."
		'
		'cmdAddNew
		'
		Me.cmdAddNew.Location = New System.Drawing.Point(12, 314)
		Me.cmdAddNew.Name = "cmdAddNew"
		Me.cmdAddNew.Size = New System.Drawing.Size(112, 28)
		Me.cmdAddNew.TabIndex = 82
		Me.cmdAddNew.Text = "Add New..."
		'
		'frmProjectList
		'
		Me.AcceptButton = Me.cmdEdit
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
		Me.CancelButton = Me.cmdExit
		Me.ClientSize = New System.Drawing.Size(726, 348)
		Me.Controls.Add(Me.cmdAddNew)
		Me.Controls.Add(Me.cmdColumns)
		Me.Controls.Add(Me.cmdUserFields)
		Me.Controls.Add(Me.cmdUsers)
		Me.Controls.Add(Me.lblHdr)
		Me.Controls.Add(Me.cmdEdit)
		Me.Controls.Add(Me.cmdExit)
		Me.Controls.Add(Me.lstProjects)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmProjectList"
		Me.ShowInTaskbar = False
		Me.Text = "Projects"
		Me.ResumeLayout(False)

	End Sub
End Class
