<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLabelDesigner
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
        Dim componentResourceManager As New System.ComponentModel.ComponentResourceManager(GetType(frmLabelDesigner))
        Me.lblHdr = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstLabels = New System.Windows.Forms.ListBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdBarCode = New System.Windows.Forms.Button()
        Me.cmdText = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmd2dCode = New System.Windows.Forms.Button()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cmdMultiply2 = New System.Windows.Forms.Button()
        Me.cmdMultiply1 = New System.Windows.Forms.Button()
        Me.cmdMultiply4 = New System.Windows.Forms.Button()
        Me.cmdMultiply8 = New System.Windows.Forms.Button()
        Me.cmdMultiply6 = New System.Windows.Forms.Button()
        Me.pnlBack = New System.Windows.Forms.Panel()
        Me.scrV = New System.Windows.Forms.VScrollBar()
        Me.scrH = New System.Windows.Forms.HScrollBar()
        Me.pnlLabel = New System.Windows.Forms.Panel()
        Me.cmdDuplicate = New System.Windows.Forms.Button()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.pnlBack.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(872, 36)
        Me.lblHdr.TabIndex = 82
        Me.lblHdr.Text = "Label Designer"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 83
        Me.Label1.Text = "Label list"
        '
        'lstLabels
        '
        Me.lstLabels.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstLabels.FormattingEnabled = True
        Me.lstLabels.IntegralHeight = False
        Me.lstLabels.Location = New System.Drawing.Point(4, 60)
        Me.lstLabels.Name = "lstLabels"
        Me.lstLabels.Size = New System.Drawing.Size(272, 404)
        Me.lstLabels.TabIndex = 0
        '
        'cmdNew
        '
        Me.cmdNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdNew.Location = New System.Drawing.Point(4, 468)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 28)
        Me.cmdNew.TabIndex = 1
        Me.cmdNew.Text = "New..."
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'cmdRemove
        '
        Me.cmdRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRemove.Location = New System.Drawing.Point(211, 469)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(64, 28)
        Me.cmdRemove.TabIndex = 3
        Me.cmdRemove.Text = "Remove..."
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(284, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 88
        Me.Label2.Text = "Label design"
        '
        'cmdBarCode
        '
        Me.cmdBarCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBarCode.Image = CType(componentResourceManager.GetObject("cmdBarCode.Image"), System.Drawing.Image)
        Me.cmdBarCode.Location = New System.Drawing.Point(727, 471)
        Me.cmdBarCode.Name = "cmdBarCode"
        Me.cmdBarCode.Size = New System.Drawing.Size(28, 28)
        Me.cmdBarCode.TabIndex = 8
        Me.cmdBarCode.UseVisualStyleBackColor = True
        '
        'cmdText
        '
        Me.cmdText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdText.Image = CType(componentResourceManager.GetObject("cmdText.Image"), System.Drawing.Image)
        Me.cmdText.Location = New System.Drawing.Point(791, 471)
        Me.cmdText.Name = "cmdText"
        Me.cmdText.Size = New System.Drawing.Size(28, 28)
        Me.cmdText.TabIndex = 11
        Me.cmdText.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.Image = CType(componentResourceManager.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.Location = New System.Drawing.Point(823, 471)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(28, 28)
        Me.cmdDelete.TabIndex = 12
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmd2dCode
        '
        Me.cmd2dCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd2dCode.Image = CType(componentResourceManager.GetObject("cmd2dCode.Image"), System.Drawing.Image)
        Me.cmd2dCode.Location = New System.Drawing.Point(759, 471)
        Me.cmd2dCode.Name = "cmd2dCode"
        Me.cmd2dCode.Size = New System.Drawing.Size(28, 28)
        Me.cmd2dCode.TabIndex = 10
        Me.cmd2dCode.UseVisualStyleBackColor = True
        '
        'cmdEdit
        '
        Me.cmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEdit.Location = New System.Drawing.Point(73, 469)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(64, 28)
        Me.cmdEdit.TabIndex = 2
        Me.cmdEdit.Text = "Edit..."
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'cmdMultiply2
        '
        Me.cmdMultiply2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMultiply2.Image = CType(componentResourceManager.GetObject("cmdMultiply2.Image"), System.Drawing.Image)
        Me.cmdMultiply2.Location = New System.Drawing.Point(599, 471)
        Me.cmdMultiply2.Name = "cmdMultiply2"
        Me.cmdMultiply2.Size = New System.Drawing.Size(28, 28)
        Me.cmdMultiply2.TabIndex = 5
        Me.cmdMultiply2.UseVisualStyleBackColor = True
        '
        'cmdMultiply1
        '
        Me.cmdMultiply1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMultiply1.Image = CType(componentResourceManager.GetObject("cmdMultiply1.Image"), System.Drawing.Image)
        Me.cmdMultiply1.Location = New System.Drawing.Point(567, 471)
        Me.cmdMultiply1.Name = "cmdMultiply1"
        Me.cmdMultiply1.Size = New System.Drawing.Size(28, 28)
        Me.cmdMultiply1.TabIndex = 4
        Me.cmdMultiply1.UseVisualStyleBackColor = True
        '
        'cmdMultiply4
        '
        Me.cmdMultiply4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMultiply4.Image = CType(componentResourceManager.GetObject("cmdMultiply4.Image"), System.Drawing.Image)
        Me.cmdMultiply4.Location = New System.Drawing.Point(631, 471)
        Me.cmdMultiply4.Name = "cmdMultiply4"
        Me.cmdMultiply4.Size = New System.Drawing.Size(28, 28)
        Me.cmdMultiply4.TabIndex = 6
        Me.cmdMultiply4.UseVisualStyleBackColor = True
        '
        'cmdMultiply8
        '
        Me.cmdMultiply8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMultiply8.Image = CType(componentResourceManager.GetObject("cmdMultiply8.Image"), System.Drawing.Image)
        Me.cmdMultiply8.Location = New System.Drawing.Point(695, 471)
        Me.cmdMultiply8.Name = "cmdMultiply8"
        Me.cmdMultiply8.Size = New System.Drawing.Size(28, 28)
        Me.cmdMultiply8.TabIndex = 7
        Me.cmdMultiply8.UseVisualStyleBackColor = True
        '
        'cmdMultiply6
        '
        Me.cmdMultiply6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMultiply6.Image = CType(componentResourceManager.GetObject("cmdMultiply6.Image"), System.Drawing.Image)
        Me.cmdMultiply6.Location = New System.Drawing.Point(663, 471)
        Me.cmdMultiply6.Name = "cmdMultiply6"
        Me.cmdMultiply6.Size = New System.Drawing.Size(28, 28)
        Me.cmdMultiply6.TabIndex = 6
        Me.cmdMultiply6.UseVisualStyleBackColor = True
        '
        'pnlBack
        '
        Me.pnlBack.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBack.Controls.Add(Me.scrV)
        Me.pnlBack.Controls.Add(Me.scrH)
        Me.pnlBack.Controls.Add(Me.pnlLabel)
        Me.pnlBack.Location = New System.Drawing.Point(280, 60)
        Me.pnlBack.Name = "pnlBack"
        Me.pnlBack.Size = New System.Drawing.Size(584, 405)
        Me.pnlBack.TabIndex = 102
        '
        'scrV
        '
        Me.scrV.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scrV.Location = New System.Drawing.Point(564, 0)
        Me.scrV.Name = "scrV"
        Me.scrV.Size = New System.Drawing.Size(20, 385)
        Me.scrV.TabIndex = 90
        '
        'scrH
        '
        Me.scrH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.scrH.Location = New System.Drawing.Point(0, 385)
        Me.scrH.Name = "scrH"
        Me.scrH.Size = New System.Drawing.Size(564, 20)
        Me.scrH.TabIndex = 89
        '
        'pnlLabel
        '
        Me.pnlLabel.BackColor = System.Drawing.Color.White
        Me.pnlLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlLabel.Location = New System.Drawing.Point(0, 0)
        Me.pnlLabel.Name = "pnlLabel"
        Me.pnlLabel.Size = New System.Drawing.Size(352, 292)
        Me.pnlLabel.TabIndex = 88
        '
        'cmdDuplicate
        '
        Me.cmdDuplicate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDuplicate.Location = New System.Drawing.Point(142, 469)
        Me.cmdDuplicate.Name = "cmdDuplicate"
        Me.cmdDuplicate.Size = New System.Drawing.Size(64, 28)
        Me.cmdDuplicate.TabIndex = 103
        Me.cmdDuplicate.Text = "Duplicate"
        Me.cmdDuplicate.UseVisualStyleBackColor = True
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdExport.Location = New System.Drawing.Point(349, 469)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(64, 28)
        Me.cmdExport.TabIndex = 105
        Me.cmdExport.Text = "Export..."
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdImport.Location = New System.Drawing.Point(280, 469)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(64, 28)
        Me.cmdImport.TabIndex = 106
        Me.cmdImport.Text = "Import..."
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'cmdTest
        '
        Me.cmdTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdTest.Location = New System.Drawing.Point(419, 469)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(64, 28)
        Me.cmdTest.TabIndex = 107
        Me.cmdTest.Text = "Test Print"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'frmLabelDesigner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(870, 502)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdExport)
        Me.Controls.Add(Me.cmdDuplicate)
        Me.Controls.Add(Me.pnlBack)
        Me.Controls.Add(Me.cmdMultiply6)
        Me.Controls.Add(Me.cmdMultiply8)
        Me.Controls.Add(Me.cmdMultiply1)
        Me.Controls.Add(Me.cmdMultiply2)
        Me.Controls.Add(Me.cmdMultiply4)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmd2dCode)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdText)
        Me.Controls.Add(Me.cmdBarCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.lstLabels)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(componentResourceManager.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmLabelDesigner"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Label Designer"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlBack.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstLabels As System.Windows.Forms.ListBox
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdBarCode As System.Windows.Forms.Button
    Friend WithEvents cmdText As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmd2dCode As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdMultiply2 As System.Windows.Forms.Button
    Friend WithEvents cmdMultiply1 As System.Windows.Forms.Button
    Friend WithEvents cmdMultiply4 As System.Windows.Forms.Button
    Friend WithEvents cmdMultiply8 As System.Windows.Forms.Button
    Friend WithEvents cmdMultiply6 As System.Windows.Forms.Button
    Friend WithEvents pnlBack As System.Windows.Forms.Panel
    Friend WithEvents scrH As System.Windows.Forms.HScrollBar
    Friend WithEvents pnlLabel As System.Windows.Forms.Panel
    Friend WithEvents scrV As System.Windows.Forms.VScrollBar
    Friend WithEvents cmdDuplicate As System.Windows.Forms.Button
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdTest As System.Windows.Forms.Button
End Class
