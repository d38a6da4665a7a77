<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabelElement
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLabelElement))
        Me.chkRotate = New System.Windows.Forms.CheckBox()
        Me.cboSize = New System.Windows.Forms.ComboBox()
        Me.cboFont = New System.Windows.Forms.ComboBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.lbl = New System.Windows.Forms.Label()
        Me.lblHdr = New System.Windows.Forms.Label()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.cboDataField = New System.Windows.Forms.ComboBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cboHeight = New System.Windows.Forms.ComboBox()
        Me.cboXDim = New System.Windows.Forms.ComboBox()
        Me.lblXDim = New System.Windows.Forms.Label()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.radDatabase = New System.Windows.Forms.RadioButton()
        Me.radText = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkRotate
        '
        Me.chkRotate.Location = New System.Drawing.Point(12, 198)
        Me.chkRotate.Name = "chkRotate"
        Me.chkRotate.Size = New System.Drawing.Size(187, 20)
        Me.chkRotate.TabIndex = 4
        Me.chkRotate.Text = "Rotate element by 90 degrees"
        Me.chkRotate.UseVisualStyleBackColor = True
        '
        'cboSize
        '
        Me.cboSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSize.FormattingEnabled = True
        Me.cboSize.Items.AddRange(New Object() {"4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14"})
        Me.cboSize.Location = New System.Drawing.Point(100, 68)
        Me.cboSize.Name = "cboSize"
        Me.cboSize.Size = New System.Drawing.Size(64, 21)
        Me.cboSize.TabIndex = 1
        Me.cboSize.Visible = False
        '
        'cboFont
        '
        Me.cboFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFont.FormattingEnabled = True
        Me.cboFont.Location = New System.Drawing.Point(100, 44)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.Size = New System.Drawing.Size(224, 21)
        Me.cboFont.TabIndex = 0
        '
        'lblSize
        '
        Me.lblSize.Location = New System.Drawing.Point(4, 72)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Size = New System.Drawing.Size(92, 16)
        Me.lblSize.TabIndex = 7
        Me.lblSize.Text = "Font size"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblSize.Visible = False
        '
        'lbl
        '
        Me.lbl.Location = New System.Drawing.Point(4, 48)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(92, 16)
        Me.lbl.TabIndex = 6
        Me.lbl.Text = "Font"
        Me.lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(351, 36)
        Me.lblHdr.TabIndex = 83
        Me.lblHdr.Text = "Label Element Properties"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(113, 18)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(205, 22)
        Me.txtText.TabIndex = 2
        '
        'cboDataField
        '
        Me.cboDataField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataField.Enabled = False
        Me.cboDataField.FormattingEnabled = True
        Me.cboDataField.Location = New System.Drawing.Point(113, 45)
        Me.cboDataField.Name = "cboDataField"
        Me.cboDataField.Size = New System.Drawing.Size(205, 21)
        Me.cboDataField.TabIndex = 3
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(248, 228)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 28)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(154, 228)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 28)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cboHeight
        '
        Me.cboHeight.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHeight.FormattingEnabled = True
        Me.cboHeight.Items.AddRange(New Object() {"3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.cboHeight.Location = New System.Drawing.Point(100, 68)
        Me.cboHeight.Name = "cboHeight"
        Me.cboHeight.Size = New System.Drawing.Size(64, 21)
        Me.cboHeight.TabIndex = 86
        Me.cboHeight.Visible = False
        '
        'cboXDim
        '
        Me.cboXDim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboXDim.FormattingEnabled = True
        Me.cboXDim.Items.AddRange(New Object() {"15", "25", "35", "45"})
        Me.cboXDim.Location = New System.Drawing.Point(100, 68)
        Me.cboXDim.Name = "cboXDim"
        Me.cboXDim.Size = New System.Drawing.Size(64, 21)
        Me.cboXDim.TabIndex = 87
        Me.cboXDim.Visible = False
        '
        'lblXDim
        '
        Me.lblXDim.Location = New System.Drawing.Point(4, 72)
        Me.lblXDim.Name = "lblXDim"
        Me.lblXDim.Size = New System.Drawing.Size(92, 16)
        Me.lblXDim.TabIndex = 88
        Me.lblXDim.Text = "Datamatrix size"
        Me.lblXDim.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblXDim.Visible = False
        '
        'lblHeight
        '
        Me.lblHeight.Location = New System.Drawing.Point(4, 72)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(92, 16)
        Me.lblHeight.TabIndex = 89
        Me.lblHeight.Text = "Bar code height"
        Me.lblHeight.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblHeight.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radDatabase)
        Me.GroupBox1.Controls.Add(Me.cboDataField)
        Me.GroupBox1.Controls.Add(Me.radText)
        Me.GroupBox1.Controls.Add(Me.txtText)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 104)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(326, 79)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Data Source"
        '
        'radDatabase
        '
        Me.radDatabase.AutoSize = True
        Me.radDatabase.Location = New System.Drawing.Point(14, 45)
        Me.radDatabase.Name = "radDatabase"
        Me.radDatabase.Size = New System.Drawing.Size(99, 17)
        Me.radDatabase.TabIndex = 1
        Me.radDatabase.Text = "Database field"
        Me.radDatabase.UseVisualStyleBackColor = True
        '
        'radText
        '
        Me.radText.AutoSize = True
        Me.radText.Checked = True
        Me.radText.Location = New System.Drawing.Point(14, 19)
        Me.radText.Name = "radText"
        Me.radText.Size = New System.Drawing.Size(74, 17)
        Me.radText.TabIndex = 0
        Me.radText.TabStop = True
        Me.radText.Text = "Fixed text"
        Me.radText.UseVisualStyleBackColor = True
        '
        'frmLabelElement
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(350, 269)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.lblXDim)
        Me.Controls.Add(Me.cboXDim)
        Me.Controls.Add(Me.cboHeight)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cboSize)
        Me.Controls.Add(Me.cboFont)
        Me.Controls.Add(Me.lblSize)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.chkRotate)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLabelElement"
        Me.ShowInTaskbar = False
        Me.Text = "Label Element Properties"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkRotate As System.Windows.Forms.CheckBox
    Friend WithEvents cboSize As System.Windows.Forms.ComboBox
    Friend WithEvents cboFont As System.Windows.Forms.ComboBox
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents cboDataField As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cboHeight As System.Windows.Forms.ComboBox
    Friend WithEvents cboXDim As System.Windows.Forms.ComboBox
    Friend WithEvents lblXDim As System.Windows.Forms.Label
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents radDatabase As System.Windows.Forms.RadioButton
    Friend WithEvents radText As System.Windows.Forms.RadioButton
End Class
