<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportType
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
        Me.cmdExport = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.optExcel = New System.Windows.Forms.RadioButton
        Me.optCSV = New System.Windows.Forms.RadioButton
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.cboDelimiter = New System.Windows.Forms.ComboBox
        Me.cboQualifier = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'cmdExport
        '
        Me.cmdExport.Location = New System.Drawing.Point(14, 117)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(96, 28)
        Me.cmdExport.TabIndex = 4
        Me.cmdExport.Text = "Export"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(116, 117)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(96, 28)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        '
        'optExcel
        '
        Me.optExcel.AutoSize = True
        Me.optExcel.Checked = True
        Me.optExcel.Location = New System.Drawing.Point(14, 13)
        Me.optExcel.Name = "optExcel"
        Me.optExcel.Size = New System.Drawing.Size(100, 17)
        Me.optExcel.TabIndex = 6
        Me.optExcel.TabStop = True
        Me.optExcel.Text = "Export to Excel"
        Me.optExcel.UseVisualStyleBackColor = True
        '
        'optCSV
        '
        Me.optCSV.AutoSize = True
        Me.optCSV.Location = New System.Drawing.Point(14, 37)
        Me.optCSV.Name = "optCSV"
        Me.optCSV.Size = New System.Drawing.Size(107, 17)
        Me.optCSV.TabIndex = 7
        Me.optCSV.Text = "Export to txt file"
        Me.optCSV.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(2, 64)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(88, 16)
        Me.lbl1.TabIndex = 8
        Me.lbl1.Text = "Field delimiter"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(2, 88)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(88, 16)
        Me.lbl2.TabIndex = 9
        Me.lbl2.Text = "Text Qualifier"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboDelimiter
        '
        Me.cboDelimiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelimiter.Enabled = False
        Me.cboDelimiter.FormattingEnabled = True
        Me.cboDelimiter.Items.AddRange(New Object() {",", "|", "(TAB)"})
        Me.cboDelimiter.Location = New System.Drawing.Point(90, 60)
        Me.cboDelimiter.Name = "cboDelimiter"
        Me.cboDelimiter.Size = New System.Drawing.Size(80, 21)
        Me.cboDelimiter.TabIndex = 10
        '
        'cboQualifier
        '
        Me.cboQualifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQualifier.Enabled = False
        Me.cboQualifier.FormattingEnabled = True
        Me.cboQualifier.Items.AddRange(New Object() {"'", """"})
        Me.cboQualifier.Location = New System.Drawing.Point(90, 84)
        Me.cboQualifier.Name = "cboQualifier"
        Me.cboQualifier.Size = New System.Drawing.Size(80, 21)
        Me.cboQualifier.TabIndex = 11
        '
        'frmExportType
        '
        Me.AcceptButton = Me.cmdExport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(225, 154)
        Me.Controls.Add(Me.cboQualifier)
        Me.Controls.Add(Me.cboDelimiter)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.optCSV)
        Me.Controls.Add(Me.optExcel)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdExport)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExportType"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Type"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents optExcel As System.Windows.Forms.RadioButton
    Friend WithEvents optCSV As System.Windows.Forms.RadioButton
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents cboDelimiter As System.Windows.Forms.ComboBox
    Friend WithEvents cboQualifier As System.Windows.Forms.ComboBox
End Class
