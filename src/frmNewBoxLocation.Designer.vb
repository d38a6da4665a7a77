<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewBoxLocation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewBoxLocation))
        Me.lblHdr = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.opt2D = New System.Windows.Forms.RadioButton()
        Me.opt1D = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optXAlpha = New System.Windows.Forms.RadioButton()
        Me.optXNumeric = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optYAlpha = New System.Windows.Forms.RadioButton()
        Me.optYNumeric = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(267, 36)
        Me.lblHdr.TabIndex = 82
        Me.lblHdr.Text = "New box location"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(172, 260)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(84, 28)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(82, 260)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(84, 28)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "OK"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(246, 13)
        Me.Label1.TabIndex = 85
        Me.Label1.Text = "Enter the dimensions for the new box location"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 86
        Me.Label2.Text = "X dimension"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 87
        Me.Label3.Text = "Y dimension"
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(80, 128)
        Me.txtX.MaxLength = 4
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(36, 22)
        Me.txtX.TabIndex = 0
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(80, 180)
        Me.txtY.MaxLength = 4
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(36, 22)
        Me.txtY.TabIndex = 1
        '
        'lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(151, 236)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(105, 21)
        Me.lblInfo.TabIndex = 92
        Me.lblInfo.Text = "info"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.opt2D)
        Me.Panel1.Controls.Add(Me.opt1D)
        Me.Panel1.Location = New System.Drawing.Point(4, 60)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(252, 52)
        Me.Panel1.TabIndex = 93
        '
        'opt2D
        '
        Me.opt2D.Location = New System.Drawing.Point(4, 24)
        Me.opt2D.Name = "opt2D"
        Me.opt2D.Size = New System.Drawing.Size(143, 20)
        Me.opt2D.TabIndex = 95
        Me.opt2D.Text = "Two dimensional box"
        Me.opt2D.UseVisualStyleBackColor = True
        '
        'opt1D
        '
        Me.opt1D.Checked = True
        Me.opt1D.Location = New System.Drawing.Point(4, 4)
        Me.opt1D.Name = "opt1D"
        Me.opt1D.Size = New System.Drawing.Size(143, 20)
        Me.opt1D.TabIndex = 94
        Me.opt1D.TabStop = True
        Me.opt1D.Text = "Single dimension box"
        Me.opt1D.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optXAlpha)
        Me.Panel2.Controls.Add(Me.optXNumeric)
        Me.Panel2.Location = New System.Drawing.Point(120, 124)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(136, 48)
        Me.Panel2.TabIndex = 94
        '
        'optXAlpha
        '
        Me.optXAlpha.Location = New System.Drawing.Point(4, 24)
        Me.optXAlpha.Name = "optXAlpha"
        Me.optXAlpha.Size = New System.Drawing.Size(128, 20)
        Me.optXAlpha.TabIndex = 97
        Me.optXAlpha.Text = "Axis is alpha"
        Me.optXAlpha.UseVisualStyleBackColor = True
        '
        'optXNumeric
        '
        Me.optXNumeric.Checked = True
        Me.optXNumeric.Location = New System.Drawing.Point(4, 4)
        Me.optXNumeric.Name = "optXNumeric"
        Me.optXNumeric.Size = New System.Drawing.Size(128, 20)
        Me.optXNumeric.TabIndex = 96
        Me.optXNumeric.TabStop = True
        Me.optXNumeric.Text = "Axis is numeric"
        Me.optXNumeric.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optYAlpha)
        Me.Panel3.Controls.Add(Me.optYNumeric)
        Me.Panel3.Location = New System.Drawing.Point(120, 176)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(136, 48)
        Me.Panel3.TabIndex = 95
        '
        'optYAlpha
        '
        Me.optYAlpha.Location = New System.Drawing.Point(4, 24)
        Me.optYAlpha.Name = "optYAlpha"
        Me.optYAlpha.Size = New System.Drawing.Size(128, 20)
        Me.optYAlpha.TabIndex = 97
        Me.optYAlpha.Text = "Axis is alpha"
        Me.optYAlpha.UseVisualStyleBackColor = True
        '
        'optYNumeric
        '
        Me.optYNumeric.Checked = True
        Me.optYNumeric.Location = New System.Drawing.Point(4, 4)
        Me.optYNumeric.Name = "optYNumeric"
        Me.optYNumeric.Size = New System.Drawing.Size(128, 20)
        Me.optYNumeric.TabIndex = 96
        Me.optYNumeric.TabStop = True
        Me.optYNumeric.Text = "Axis is numeric"
        Me.optYNumeric.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 236)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(146, 13)
        Me.Label4.TabIndex = 97
        Me.Label4.Text = "Location structure will be:  "
        '
        'frmNewBoxLocation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(261, 296)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.txtY)
        Me.Controls.Add(Me.txtX)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewBoxLocation"
        Me.ShowInTaskbar = False
        Me.Text = "New Box Location"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents opt2D As System.Windows.Forms.RadioButton
    Friend WithEvents opt1D As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optXAlpha As System.Windows.Forms.RadioButton
    Friend WithEvents optXNumeric As System.Windows.Forms.RadioButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optYAlpha As System.Windows.Forms.RadioButton
    Friend WithEvents optYNumeric As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
