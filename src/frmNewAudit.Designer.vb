<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewAudit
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

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewAudit))
    Me.lblHdr = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.cmdSelectLocation = New System.Windows.Forms.Button
    Me.chkSubs = New System.Windows.Forms.CheckBox
    Me.chkLock = New System.Windows.Forms.CheckBox
    Me.cmdCreate = New System.Windows.Forms.Button
    Me.cmdCancel = New System.Windows.Forms.Button
    Me.Label1 = New System.Windows.Forms.Label
    Me.txtDescription = New System.Windows.Forms.TextBox
    Me.txtLocation = New System.Windows.Forms.TextBox
    Me.pBar = New System.Windows.Forms.ProgressBar
    Me.SuspendLayout()
    '
    'lblHdr
    '
    Me.lblHdr.BackColor = System.Drawing.Color.White
    Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblHdr.Location = New System.Drawing.Point(0, 0)
    Me.lblHdr.Name = "lblHdr"
    Me.lblHdr.Size = New System.Drawing.Size(418, 36)
    Me.lblHdr.TabIndex = 85
    Me.lblHdr.Text = "Create New Audit"
    Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label2
    '
    Me.Label2.Location = New System.Drawing.Point(8, 72)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(84, 16)
    Me.Label2.TabIndex = 88
    Me.Label2.Text = "Location"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'cmdSelectLocation
    '
    Me.cmdSelectLocation.Location = New System.Drawing.Point(383, 104)
    Me.cmdSelectLocation.Name = "cmdSelectLocation"
    Me.cmdSelectLocation.Size = New System.Drawing.Size(25, 20)
    Me.cmdSelectLocation.TabIndex = 2
    Me.cmdSelectLocation.Text = "..."
    '
    'chkSubs
    '
    Me.chkSubs.Checked = True
    Me.chkSubs.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkSubs.Location = New System.Drawing.Point(96, 128)
    Me.chkSubs.Name = "chkSubs"
    Me.chkSubs.Size = New System.Drawing.Size(312, 20)
    Me.chkSubs.TabIndex = 3
    Me.chkSubs.Text = "Include all locations under this location"
    '
    'chkLock
    '
    Me.chkLock.Checked = True
    Me.chkLock.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkLock.Location = New System.Drawing.Point(96, 152)
    Me.chkLock.Name = "chkLock"
    Me.chkLock.Size = New System.Drawing.Size(312, 20)
    Me.chkLock.TabIndex = 4
    Me.chkLock.Text = "Lock all samples while audit is open"
    '
    'cmdCreate
    '
    Me.cmdCreate.Location = New System.Drawing.Point(194, 180)
    Me.cmdCreate.Name = "cmdCreate"
    Me.cmdCreate.Size = New System.Drawing.Size(104, 28)
    Me.cmdCreate.TabIndex = 5
    Me.cmdCreate.Text = "OK"
    '
    'cmdCancel
    '
    Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.cmdCancel.Location = New System.Drawing.Point(304, 180)
    Me.cmdCancel.Name = "cmdCancel"
    Me.cmdCancel.Size = New System.Drawing.Size(104, 28)
    Me.cmdCancel.TabIndex = 6
    Me.cmdCancel.Text = "Cancel"
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(8, 48)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(84, 16)
    Me.Label1.TabIndex = 95
    Me.Label1.Text = "Description"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtDescription
    '
    Me.txtDescription.Location = New System.Drawing.Point(96, 44)
    Me.txtDescription.MaxLength = 50
    Me.txtDescription.Name = "txtDescription"
    Me.txtDescription.Size = New System.Drawing.Size(312, 22)
    Me.txtDescription.TabIndex = 0
    '
    'txtLocation
    '
    Me.txtLocation.Location = New System.Drawing.Point(96, 68)
    Me.txtLocation.Multiline = True
    Me.txtLocation.Name = "txtLocation"
    Me.txtLocation.ReadOnly = True
    Me.txtLocation.Size = New System.Drawing.Size(312, 56)
    Me.txtLocation.TabIndex = 97
    '
    'pBar
    '
    Me.pBar.Location = New System.Drawing.Point(5, 185)
    Me.pBar.Name = "pBar"
    Me.pBar.Size = New System.Drawing.Size(183, 20)
    Me.pBar.TabIndex = 98
    Me.pBar.Visible = False
    '
    'frmNewAudit
    '
    Me.AcceptButton = Me.cmdCreate
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
    Me.CancelButton = Me.cmdCancel
    Me.ClientSize = New System.Drawing.Size(417, 217)
    Me.Controls.Add(Me.pBar)
    Me.Controls.Add(Me.txtDescription)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.cmdCancel)
    Me.Controls.Add(Me.cmdCreate)
    Me.Controls.Add(Me.chkLock)
    Me.Controls.Add(Me.chkSubs)
    Me.Controls.Add(Me.cmdSelectLocation)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.lblHdr)
    Me.Controls.Add(Me.txtLocation)
    Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmNewAudit"
    Me.ShowInTaskbar = False
    Me.Text = "Create New Audit"
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lblHdr As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents cmdSelectLocation As System.Windows.Forms.Button
  Friend WithEvents chkSubs As System.Windows.Forms.CheckBox
  Friend WithEvents chkLock As System.Windows.Forms.CheckBox
  Friend WithEvents cmdCreate As System.Windows.Forms.Button
  Friend WithEvents cmdCancel As System.Windows.Forms.Button
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents txtLocation As System.Windows.Forms.TextBox
  Friend WithEvents pBar As System.Windows.Forms.ProgressBar
  Friend WithEvents txtDescription As System.Windows.Forms.TextBox
End Class
