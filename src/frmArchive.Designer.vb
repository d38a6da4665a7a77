<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArchive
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
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents dpkDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdArchive As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents imgClock As System.Windows.Forms.ImageList
    Friend WithEvents picClock As System.Windows.Forms.PictureBox
    Friend WithEvents tmrClock As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArchive))
        Me.lblHdr = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.dpkDate = New System.Windows.Forms.DateTimePicker
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdArchive = New System.Windows.Forms.Button
        Me.lblInfo = New System.Windows.Forms.Label
        Me.tmrClock = New System.Windows.Forms.Timer(Me.components)
        Me.imgClock = New System.Windows.Forms.ImageList(Me.components)
        Me.picClock = New System.Windows.Forms.PictureBox
        CType(Me.picClock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(314, 36)
        Me.lblHdr.TabIndex = 81
        Me.lblHdr.Text = "Archive system data"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(188, 16)
        Me.Label1.TabIndex = 82
        Me.Label1.Text = "Archive all history actions before"
        '
        'dpkDate
        '
        Me.dpkDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpkDate.Location = New System.Drawing.Point(198, 42)
        Me.dpkDate.Name = "dpkDate"
        Me.dpkDate.Size = New System.Drawing.Size(104, 22)
        Me.dpkDate.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(198, 95)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 28)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdArchive
        '
        Me.cmdArchive.Location = New System.Drawing.Point(88, 95)
        Me.cmdArchive.Name = "cmdArchive"
        Me.cmdArchive.Size = New System.Drawing.Size(104, 28)
        Me.cmdArchive.TabIndex = 1
        Me.cmdArchive.Text = "Archive"
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(24, 76)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(260, 16)
        Me.lblInfo.TabIndex = 87
        '
        'tmrClock
        '
        Me.tmrClock.Interval = 500
        '
        'imgClock
        '
        Me.imgClock.ImageStream = CType(resources.GetObject("imgClock.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgClock.TransparentColor = System.Drawing.Color.Transparent
        Me.imgClock.Images.SetKeyName(0, "")
        Me.imgClock.Images.SetKeyName(1, "")
        Me.imgClock.Images.SetKeyName(2, "")
        Me.imgClock.Images.SetKeyName(3, "")
        Me.imgClock.Images.SetKeyName(4, "")
        Me.imgClock.Images.SetKeyName(5, "")
        Me.imgClock.Images.SetKeyName(6, "")
        Me.imgClock.Images.SetKeyName(7, "")
        '
        'picClock
        '
        Me.picClock.Image = CType(resources.GetObject("picClock.Image"), System.Drawing.Image)
        Me.picClock.Location = New System.Drawing.Point(4, 76)
        Me.picClock.Name = "picClock"
        Me.picClock.Size = New System.Drawing.Size(16, 16)
        Me.picClock.TabIndex = 88
        Me.picClock.TabStop = False
        Me.picClock.Visible = False
        '
        'frmArchive
        '
        Me.AcceptButton = Me.cmdArchive
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(314, 131)
        Me.Controls.Add(Me.picClock)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdArchive)
        Me.Controls.Add(Me.dpkDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArchive"
        Me.ShowInTaskbar = False
        Me.Text = "Archive system data"
        CType(Me.picClock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
