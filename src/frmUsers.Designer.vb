<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsers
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
        Me.lstUsers = New System.Windows.Forms.ListBox()
        Me.grpRights = New System.Windows.Forms.GroupBox()
        Me.grpSecurity = New System.Windows.Forms.GroupBox()
        Me.chkCanAdmin = New System.Windows.Forms.CheckBox()
        Me.chkCanUsers = New System.Windows.Forms.CheckBox()
        Me.chkCanProjects = New System.Windows.Forms.CheckBox()
        Me.chkCanSampleTypes = New System.Windows.Forms.CheckBox()
        Me.chkCanLocations = New System.Windows.Forms.CheckBox()
        Me.chkCanAddSamples = New System.Windows.Forms.CheckBox()
        Me.chkCanEditSamples = New System.Windows.Forms.CheckBox()
        Me.chkCanSplitSamples = New System.Windows.Forms.CheckBox()
        Me.chkCanRetireSamples = New System.Windows.Forms.CheckBox()
        Me.chkCanBookOut = New System.Windows.Forms.CheckBox()
        Me.chkCanBookIn = New System.Windows.Forms.CheckBox()
        Me.chkCanMove = New System.Windows.Forms.CheckBox()
        Me.chkCanPortable = New System.Windows.Forms.CheckBox()
        Me.chkLockedOut = New System.Windows.Forms.CheckBox()
        Me.chkForceChange = New System.Windows.Forms.CheckBox()
        Me.lblChangeDays = New System.Windows.Forms.Label()
        Me.txtChangeDays = New System.Windows.Forms.TextBox()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdPassword = New System.Windows.Forms.Button()
        Me.cmdRetire = New System.Windows.Forms.Button()
        Me.cmdRetired = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.grpRights.SuspendLayout()
        Me.grpSecurity.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(612, 36)
        Me.lblHdr.TabIndex = 82
        Me.lblHdr.Text = "Users"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstUsers
        '
        Me.lstUsers.FormattingEnabled = True
        Me.lstUsers.Location = New System.Drawing.Point(4, 40)
        Me.lstUsers.Name = "lstUsers"
        Me.lstUsers.Size = New System.Drawing.Size(200, 355)
        Me.lstUsers.TabIndex = 0
        '
        'grpRights
        '
        Me.grpRights.Controls.Add(Me.chkCanAdmin)
        Me.grpRights.Controls.Add(Me.chkCanUsers)
        Me.grpRights.Controls.Add(Me.chkCanProjects)
        Me.grpRights.Controls.Add(Me.chkCanSampleTypes)
        Me.grpRights.Controls.Add(Me.chkCanLocations)
        Me.grpRights.Controls.Add(Me.chkCanAddSamples)
        Me.grpRights.Controls.Add(Me.chkCanEditSamples)
        Me.grpRights.Controls.Add(Me.chkCanSplitSamples)
        Me.grpRights.Controls.Add(Me.chkCanRetireSamples)
        Me.grpRights.Controls.Add(Me.chkCanBookOut)
        Me.grpRights.Controls.Add(Me.chkCanBookIn)
        Me.grpRights.Controls.Add(Me.chkCanMove)
        Me.grpRights.Controls.Add(Me.chkCanPortable)
        Me.grpRights.Location = New System.Drawing.Point(212, 40)
        Me.grpRights.Name = "grpRights"
        Me.grpRights.Size = New System.Drawing.Size(392, 250)
        Me.grpRights.TabIndex = 1
        Me.grpRights.TabStop = False
        Me.grpRights.Text = "Rights"
        '
        'grpSecurity
        '
        Me.grpSecurity.Controls.Add(Me.chkLockedOut)
        Me.grpSecurity.Controls.Add(Me.chkForceChange)
        Me.grpSecurity.Controls.Add(Me.lblChangeDays)
        Me.grpSecurity.Controls.Add(Me.txtChangeDays)
        Me.grpSecurity.Location = New System.Drawing.Point(212, 296)
        Me.grpSecurity.Name = "grpSecurity"
        Me.grpSecurity.Size = New System.Drawing.Size(392, 100)
        Me.grpSecurity.TabIndex = 2
        Me.grpSecurity.TabStop = False
        Me.grpSecurity.Text = "Security"
        '
        'chkCanAdmin
        '
        Me.chkCanAdmin.Location = New System.Drawing.Point(12, 20)
        Me.chkCanAdmin.Name = "chkCanAdmin"
        Me.chkCanAdmin.Size = New System.Drawing.Size(176, 24)
        Me.chkCanAdmin.TabIndex = 0
        Me.chkCanAdmin.Tag = "canadmin"
        Me.chkCanAdmin.Text = "Administrator"
        '
        'chkCanUsers
        '
        Me.chkCanUsers.Location = New System.Drawing.Point(12, 52)
        Me.chkCanUsers.Name = "chkCanUsers"
        Me.chkCanUsers.Size = New System.Drawing.Size(176, 24)
        Me.chkCanUsers.TabIndex = 1
        Me.chkCanUsers.Tag = "canusers"
        Me.chkCanUsers.Text = "Users"
        '
        'chkCanProjects
        '
        Me.chkCanProjects.Location = New System.Drawing.Point(12, 84)
        Me.chkCanProjects.Name = "chkCanProjects"
        Me.chkCanProjects.Size = New System.Drawing.Size(176, 24)
        Me.chkCanProjects.TabIndex = 2
        Me.chkCanProjects.Tag = "canprojects"
        Me.chkCanProjects.Text = "Projects"
        '
        'chkCanSampleTypes
        '
        Me.chkCanSampleTypes.Location = New System.Drawing.Point(12, 116)
        Me.chkCanSampleTypes.Name = "chkCanSampleTypes"
        Me.chkCanSampleTypes.Size = New System.Drawing.Size(176, 24)
        Me.chkCanSampleTypes.TabIndex = 3
        Me.chkCanSampleTypes.Tag = "cansampletypes"
        Me.chkCanSampleTypes.Text = "Sample types"
        '
        'chkCanLocations
        '
        Me.chkCanLocations.Location = New System.Drawing.Point(12, 148)
        Me.chkCanLocations.Name = "chkCanLocations"
        Me.chkCanLocations.Size = New System.Drawing.Size(176, 24)
        Me.chkCanLocations.TabIndex = 4
        Me.chkCanLocations.Tag = "canlocations"
        Me.chkCanLocations.Text = "Locations"
        '
        'chkCanAddSamples
        '
        Me.chkCanAddSamples.Location = New System.Drawing.Point(12, 180)
        Me.chkCanAddSamples.Name = "chkCanAddSamples"
        Me.chkCanAddSamples.Size = New System.Drawing.Size(176, 24)
        Me.chkCanAddSamples.TabIndex = 5
        Me.chkCanAddSamples.Tag = "canaddsamples"
        Me.chkCanAddSamples.Text = "Add samples"
        '
        'chkCanEditSamples
        '
        Me.chkCanEditSamples.Location = New System.Drawing.Point(12, 212)
        Me.chkCanEditSamples.Name = "chkCanEditSamples"
        Me.chkCanEditSamples.Size = New System.Drawing.Size(176, 24)
        Me.chkCanEditSamples.TabIndex = 6
        Me.chkCanEditSamples.Tag = "caneditsamples"
        Me.chkCanEditSamples.Text = "Edit samples"
        '
        'chkCanSplitSamples
        '
        Me.chkCanSplitSamples.Location = New System.Drawing.Point(200, 20)
        Me.chkCanSplitSamples.Name = "chkCanSplitSamples"
        Me.chkCanSplitSamples.Size = New System.Drawing.Size(176, 24)
        Me.chkCanSplitSamples.TabIndex = 7
        Me.chkCanSplitSamples.Tag = "cansplitsamples"
        Me.chkCanSplitSamples.Text = "Split samples"
        '
        'chkCanRetireSamples
        '
        Me.chkCanRetireSamples.Location = New System.Drawing.Point(200, 52)
        Me.chkCanRetireSamples.Name = "chkCanRetireSamples"
        Me.chkCanRetireSamples.Size = New System.Drawing.Size(176, 24)
        Me.chkCanRetireSamples.TabIndex = 8
        Me.chkCanRetireSamples.Tag = "canretiresamples"
        Me.chkCanRetireSamples.Text = "Retire samples"
        '
        'chkCanBookOut
        '
        Me.chkCanBookOut.Location = New System.Drawing.Point(200, 84)
        Me.chkCanBookOut.Name = "chkCanBookOut"
        Me.chkCanBookOut.Size = New System.Drawing.Size(176, 24)
        Me.chkCanBookOut.TabIndex = 9
        Me.chkCanBookOut.Tag = "canbookout"
        Me.chkCanBookOut.Text = "Book out"
        '
        'chkCanBookIn
        '
        Me.chkCanBookIn.Location = New System.Drawing.Point(200, 116)
        Me.chkCanBookIn.Name = "chkCanBookIn"
        Me.chkCanBookIn.Size = New System.Drawing.Size(176, 24)
        Me.chkCanBookIn.TabIndex = 10
        Me.chkCanBookIn.Tag = "canbookin"
        Me.chkCanBookIn.Text = "Book in"
        '
        'chkCanMove
        '
        Me.chkCanMove.Location = New System.Drawing.Point(200, 148)
        Me.chkCanMove.Name = "chkCanMove"
        Me.chkCanMove.Size = New System.Drawing.Size(176, 24)
        Me.chkCanMove.TabIndex = 11
        Me.chkCanMove.Tag = "canmove"
        Me.chkCanMove.Text = "Move samples"
        '
        'chkCanPortable
        '
        Me.chkCanPortable.Location = New System.Drawing.Point(200, 180)
        Me.chkCanPortable.Name = "chkCanPortable"
        Me.chkCanPortable.Size = New System.Drawing.Size(176, 24)
        Me.chkCanPortable.TabIndex = 12
        Me.chkCanPortable.Tag = "canportable"
        Me.chkCanPortable.Text = "Portable"
        '
        'chkLockedOut
        '
        Me.chkLockedOut.Location = New System.Drawing.Point(12, 20)
        Me.chkLockedOut.Name = "chkLockedOut"
        Me.chkLockedOut.Size = New System.Drawing.Size(176, 24)
        Me.chkLockedOut.TabIndex = 0
        Me.chkLockedOut.Text = "Locked out"
        '
        'chkForceChange
        '
        Me.chkForceChange.Location = New System.Drawing.Point(12, 52)
        Me.chkForceChange.Name = "chkForceChange"
        Me.chkForceChange.Size = New System.Drawing.Size(176, 24)
        Me.chkForceChange.TabIndex = 1
        Me.chkForceChange.Text = "Change password at next logon"
        '
        'lblChangeDays
        '
        Me.lblChangeDays.Location = New System.Drawing.Point(200, 24)
        Me.lblChangeDays.Name = "lblChangeDays"
        Me.lblChangeDays.Size = New System.Drawing.Size(120, 20)
        Me.lblChangeDays.TabIndex = 2
        Me.lblChangeDays.Text = "Change days"
        '
        'txtChangeDays
        '
        Me.txtChangeDays.Location = New System.Drawing.Point(320, 20)
        Me.txtChangeDays.MaxLength = 4
        Me.txtChangeDays.Name = "txtChangeDays"
        Me.txtChangeDays.Size = New System.Drawing.Size(56, 22)
        Me.txtChangeDays.TabIndex = 3
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(4, 404)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(96, 28)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "Add New..."
        '
        'cmdPassword
        '
        Me.cmdPassword.Location = New System.Drawing.Point(104, 404)
        Me.cmdPassword.Name = "cmdPassword"
        Me.cmdPassword.Size = New System.Drawing.Size(96, 28)
        Me.cmdPassword.TabIndex = 4
        Me.cmdPassword.Text = "Reset Password..."
        '
        'cmdRetire
        '
        Me.cmdRetire.Location = New System.Drawing.Point(204, 404)
        Me.cmdRetire.Name = "cmdRetire"
        Me.cmdRetire.Size = New System.Drawing.Size(96, 28)
        Me.cmdRetire.TabIndex = 5
        Me.cmdRetire.Text = "Retire"
        '
        'cmdRetired
        '
        Me.cmdRetired.Location = New System.Drawing.Point(304, 404)
        Me.cmdRetired.Name = "cmdRetired"
        Me.cmdRetired.Size = New System.Drawing.Size(96, 28)
        Me.cmdRetired.TabIndex = 6
        Me.cmdRetired.Text = "Retired Users..."
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(404, 404)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(96, 28)
        Me.cmdSave.TabIndex = 7
        Me.cmdSave.Text = "Save"
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(504, 404)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(96, 28)
        Me.cmdExit.TabIndex = 8
        Me.cmdExit.Text = "Close"
        '
        'frmUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(608, 437)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdRetired)
        Me.Controls.Add(Me.cmdRetire)
        Me.Controls.Add(Me.cmdPassword)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.grpSecurity)
        Me.Controls.Add(Me.grpRights)
        Me.Controls.Add(Me.lstUsers)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUsers"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Users"
        Me.grpRights.ResumeLayout(False)
        Me.grpSecurity.ResumeLayout(False)
        Me.grpSecurity.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents lstUsers As System.Windows.Forms.ListBox
    Friend WithEvents grpRights As System.Windows.Forms.GroupBox
    Friend WithEvents grpSecurity As System.Windows.Forms.GroupBox
    Friend WithEvents chkCanAdmin As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanUsers As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanProjects As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanSampleTypes As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanLocations As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanAddSamples As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanEditSamples As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanSplitSamples As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanRetireSamples As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanBookOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanBookIn As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanMove As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanPortable As System.Windows.Forms.CheckBox
    Friend WithEvents chkLockedOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkForceChange As System.Windows.Forms.CheckBox
    Friend WithEvents lblChangeDays As System.Windows.Forms.Label
    Friend WithEvents txtChangeDays As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdPassword As System.Windows.Forms.Button
    Friend WithEvents cmdRetire As System.Windows.Forms.Button
    Friend WithEvents cmdRetired As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button

End Class
