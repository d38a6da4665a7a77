Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjects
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents txtCountry As System.Windows.Forms.TextBox
    Friend WithEvents txtCounty As System.Windows.Forms.TextBox
    Friend WithEvents txtTown As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAdd1 As System.Windows.Forms.TextBox
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents txtSponsor As System.Windows.Forms.TextBox
    Friend WithEvents txtProject As System.Windows.Forms.TextBox
    Friend WithEvents cmdRetire As System.Windows.Forms.Button
    Friend WithEvents cmdUsers As System.Windows.Forms.Button
    Friend WithEvents cmdUserFields As System.Windows.Forms.Button
    Friend WithEvents lblProjectID As System.Windows.Forms.Label
    Friend WithEvents cmdColumns As System.Windows.Forms.Button
    Friend WithEvents lblHdr As Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjects))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.txtTel = New System.Windows.Forms.TextBox()
        Me.txtPostCode = New System.Windows.Forms.TextBox()
        Me.txtCountry = New System.Windows.Forms.TextBox()
        Me.txtCounty = New System.Windows.Forms.TextBox()
        Me.txtTown = New System.Windows.Forms.TextBox()
        Me.txtAdd3 = New System.Windows.Forms.TextBox()
        Me.txtAdd2 = New System.Windows.Forms.TextBox()
        Me.txtAdd1 = New System.Windows.Forms.TextBox()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.txtSponsor = New System.Windows.Forms.TextBox()
        Me.txtProject = New System.Windows.Forms.TextBox()
        Me.cmdRetire = New System.Windows.Forms.Button()
        Me.lblHdr = New System.Windows.Forms.Label()
        Me.cmdUsers = New System.Windows.Forms.Button()
        Me.cmdUserFields = New System.Windows.Forms.Button()
        Me.lblProjectID = New System.Windows.Forms.Label()
        Me.cmdColumns = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Project title"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 288)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Tel"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 264)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Post code"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 216)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "County"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 192)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Town"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "Address"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Contact"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Project sponsor"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(8, 240)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Country"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 312)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Notes"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(108, 308)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(559, 64)
        Me.txtNotes.TabIndex = 11
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(563, 378)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 28)
        Me.cmdExit.TabIndex = 14
        Me.cmdExit.Text = "Close"
        '
        'cmdSave
        '
        Me.cmdSave.Enabled = False
        Me.cmdSave.Location = New System.Drawing.Point(7, 378)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(104, 28)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "Save"
        '
        'txtTel
        '
        Me.txtTel.Location = New System.Drawing.Point(108, 284)
        Me.txtTel.MaxLength = 50
        Me.txtTel.Name = "txtTel"
        Me.txtTel.Size = New System.Drawing.Size(180, 22)
        Me.txtTel.TabIndex = 10
        '
        'txtPostCode
        '
        Me.txtPostCode.Location = New System.Drawing.Point(108, 260)
        Me.txtPostCode.MaxLength = 50
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(92, 22)
        Me.txtPostCode.TabIndex = 9
        '
        'txtCountry
        '
        Me.txtCountry.Location = New System.Drawing.Point(108, 236)
        Me.txtCountry.MaxLength = 50
        Me.txtCountry.Name = "txtCountry"
        Me.txtCountry.Size = New System.Drawing.Size(180, 22)
        Me.txtCountry.TabIndex = 8
        '
        'txtCounty
        '
        Me.txtCounty.Location = New System.Drawing.Point(108, 212)
        Me.txtCounty.MaxLength = 50
        Me.txtCounty.Name = "txtCounty"
        Me.txtCounty.Size = New System.Drawing.Size(180, 22)
        Me.txtCounty.TabIndex = 7
        '
        'txtTown
        '
        Me.txtTown.Location = New System.Drawing.Point(108, 188)
        Me.txtTown.MaxLength = 50
        Me.txtTown.Name = "txtTown"
        Me.txtTown.Size = New System.Drawing.Size(260, 22)
        Me.txtTown.TabIndex = 6
        '
        'txtAdd3
        '
        Me.txtAdd3.Location = New System.Drawing.Point(108, 164)
        Me.txtAdd3.MaxLength = 50
        Me.txtAdd3.Name = "txtAdd3"
        Me.txtAdd3.Size = New System.Drawing.Size(260, 22)
        Me.txtAdd3.TabIndex = 5
        '
        'txtAdd2
        '
        Me.txtAdd2.Location = New System.Drawing.Point(108, 140)
        Me.txtAdd2.MaxLength = 50
        Me.txtAdd2.Name = "txtAdd2"
        Me.txtAdd2.Size = New System.Drawing.Size(260, 22)
        Me.txtAdd2.TabIndex = 4
        '
        'txtAdd1
        '
        Me.txtAdd1.Location = New System.Drawing.Point(108, 116)
        Me.txtAdd1.MaxLength = 50
        Me.txtAdd1.Name = "txtAdd1"
        Me.txtAdd1.Size = New System.Drawing.Size(260, 22)
        Me.txtAdd1.TabIndex = 3
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(108, 92)
        Me.txtContact.MaxLength = 50
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(260, 22)
        Me.txtContact.TabIndex = 2
        '
        'txtSponsor
        '
        Me.txtSponsor.Location = New System.Drawing.Point(108, 68)
        Me.txtSponsor.MaxLength = 50
        Me.txtSponsor.Name = "txtSponsor"
        Me.txtSponsor.Size = New System.Drawing.Size(260, 22)
        Me.txtSponsor.TabIndex = 1
        '
        'txtProject
        '
        Me.txtProject.Location = New System.Drawing.Point(108, 44)
        Me.txtProject.MaxLength = 50
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Size = New System.Drawing.Size(559, 22)
        Me.txtProject.TabIndex = 0
        '
        'cmdRetire
        '
        Me.cmdRetire.Enabled = False
        Me.cmdRetire.Location = New System.Drawing.Point(117, 378)
        Me.cmdRetire.Name = "cmdRetire"
        Me.cmdRetire.Size = New System.Drawing.Size(104, 28)
        Me.cmdRetire.TabIndex = 13
        Me.cmdRetire.Text = "Remove"
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(681, 36)
        Me.lblHdr.TabIndex = 81
        Me.lblHdr.Text = "Project Information"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdUsers
        '
        Me.cmdUsers.Enabled = False
        Me.cmdUsers.Location = New System.Drawing.Point(227, 378)
        Me.cmdUsers.Name = "cmdUsers"
        Me.cmdUsers.Size = New System.Drawing.Size(110, 28)
        Me.cmdUsers.TabIndex = 82
        Me.cmdUsers.Text = "Approved Users..."
        '
        'cmdUserFields
        '
        Me.cmdUserFields.Enabled = False
        Me.cmdUserFields.Location = New System.Drawing.Point(343, 378)
        Me.cmdUserFields.Name = "cmdUserFields"
        Me.cmdUserFields.Size = New System.Drawing.Size(104, 28)
        Me.cmdUserFields.TabIndex = 83
        Me.cmdUserFields.Text = "User Fields..."
        '
        'lblProjectID
        '
        Me.lblProjectID.Location = New System.Drawing.Point(450, 105)
        Me.lblProjectID.Name = "lblProjectID"
        Me.lblProjectID.Size = New System.Drawing.Size(103, 19)
        Me.lblProjectID.TabIndex = 84
        Me.lblProjectID.Visible = False
        '
        'cmdColumns
        '
        Me.cmdColumns.Enabled = False
        Me.cmdColumns.Location = New System.Drawing.Point(453, 378)
        Me.cmdColumns.Name = "cmdColumns"
        Me.cmdColumns.Size = New System.Drawing.Size(104, 28)
        Me.cmdColumns.TabIndex = 85
        Me.cmdColumns.Text = "Order Columns..."
        '
        'frmProjects
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(677, 411)
        Me.Controls.Add(Me.cmdColumns)
        Me.Controls.Add(Me.lblProjectID)
        Me.Controls.Add(Me.cmdUserFields)
        Me.Controls.Add(Me.cmdUsers)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cmdRetire)
        Me.Controls.Add(Me.txtProject)
        Me.Controls.Add(Me.txtSponsor)
        Me.Controls.Add(Me.txtTel)
        Me.Controls.Add(Me.txtPostCode)
        Me.Controls.Add(Me.txtCountry)
        Me.Controls.Add(Me.txtCounty)
        Me.Controls.Add(Me.txtTown)
        Me.Controls.Add(Me.txtAdd3)
        Me.Controls.Add(Me.txtAdd2)
        Me.Controls.Add(Me.txtAdd1)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjects"
        Me.ShowInTaskbar = False
        Me.Text = "Project Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
