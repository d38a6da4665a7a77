<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportErrorList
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
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents txtErrList As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportErrorList))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtErrList = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(607, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "The following errors have been found in the spread sheet.  These errors must be f" & _
            "ixed before data can be imported!"
        '
        'txtErrList
        '
        Me.txtErrList.Location = New System.Drawing.Point(12, 29)
        Me.txtErrList.Multiline = True
        Me.txtErrList.Name = "txtErrList"
        Me.txtErrList.ReadOnly = True
        Me.txtErrList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrList.Size = New System.Drawing.Size(592, 408)
        Me.txtErrList.TabIndex = 1
        '
        'frmImportErrorList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 442)
        Me.Controls.Add(Me.txtErrList)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportErrorList"
        Me.ShowInTaskbar = False
        Me.Text = "Import Errors"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
