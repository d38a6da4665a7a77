<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHelp))
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.llblManual = New System.Windows.Forms.LinkLabel()
        Me.llblVideos = New System.Windows.Forms.LinkLabel()
        Me.llblSupport = New System.Windows.Forms.LinkLabel()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(375, 345)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(123, 35)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 102
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(9, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(496, 168)
        Me.PictureBox1.TabIndex = 100
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label1.Location = New System.Drawing.Point(5, 165)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(493, 53)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Looking after you and your samples"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label2.Location = New System.Drawing.Point(5, 218)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(493, 27)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "If you need help with using the software please use the links below:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label3.Location = New System.Drawing.Point(5, 258)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 27)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "User Manual:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label4.Location = New System.Drawing.Point(5, 285)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 27)
        Me.Label4.TabIndex = 105
        Me.Label4.Text = "Training videos:"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label5.Location = New System.Drawing.Point(5, 312)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(160, 27)
        Me.Label5.TabIndex = 106
        Me.Label5.Text = "Technical support:"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label6.Location = New System.Drawing.Point(5, 352)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(351, 27)
        Me.Label6.TabIndex = 107
        Me.Label6.Text = "Or you can use the following social media sites:"
        '
        'llblManual
        '
        Me.llblManual.ActiveLinkColor = System.Drawing.Color.White
        Me.llblManual.AutoSize = True
        Me.llblManual.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.llblManual.ForeColor = System.Drawing.Color.White
        Me.llblManual.LinkColor = System.Drawing.Color.White
        Me.llblManual.Location = New System.Drawing.Point(155, 258)
        Me.llblManual.Name = "llblManual"
        Me.llblManual.Size = New System.Drawing.Size(201, 21)
        Me.llblManual.TabIndex = 108
        Me.llblManual.TabStop = True
        Me.llblManual.Text = "www.samplecare.example/manual"
        Me.llblManual.VisitedLinkColor = System.Drawing.Color.White
        '
        'llblVideos
        '
        Me.llblVideos.ActiveLinkColor = System.Drawing.Color.White
        Me.llblVideos.AutoSize = True
        Me.llblVideos.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.llblVideos.ForeColor = System.Drawing.Color.White
        Me.llblVideos.LinkColor = System.Drawing.Color.White
        Me.llblVideos.Location = New System.Drawing.Point(155, 285)
        Me.llblVideos.Name = "llblVideos"
        Me.llblVideos.Size = New System.Drawing.Size(194, 21)
        Me.llblVideos.TabIndex = 109
        Me.llblVideos.TabStop = True
        Me.llblVideos.Text = "www.samplecare.example/videos"
        Me.llblVideos.VisitedLinkColor = System.Drawing.Color.White
        '
        'llblSupport
        '
        Me.llblSupport.ActiveLinkColor = System.Drawing.Color.White
        Me.llblSupport.AutoSize = True
        Me.llblSupport.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.llblSupport.ForeColor = System.Drawing.Color.White
        Me.llblSupport.LinkColor = System.Drawing.Color.White
        Me.llblSupport.Location = New System.Drawing.Point(155, 312)
        Me.llblSupport.Name = "llblSupport"
        Me.llblSupport.Size = New System.Drawing.Size(203, 21)
        Me.llblSupport.TabIndex = 110
        Me.llblSupport.TabStop = True
        Me.llblSupport.Text = "www.samplecare.example/support"
        Me.llblSupport.VisitedLinkColor = System.Drawing.Color.White
        '
        'frmHelp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.RoyalBlue
        Me.ClientSize = New System.Drawing.Size(510, 388)
        Me.Controls.Add(Me.llblSupport)
        Me.Controls.Add(Me.llblVideos)
        Me.Controls.Add(Me.llblManual)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHelp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Dalritro Help"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents llblManual As System.Windows.Forms.LinkLabel
    Friend WithEvents llblVideos As System.Windows.Forms.LinkLabel
    Friend WithEvents llblSupport As System.Windows.Forms.LinkLabel
End Class
