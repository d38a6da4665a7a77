<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessages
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessages))
        Me.lblHdr = New System.Windows.Forms.Label
        Me.cmdOpenMessage = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.tabMessages = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grdInBox = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.grdSent = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdSend = New System.Windows.Forms.Button
        Me.tabMessages.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdInBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdSent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(708, 36)
        Me.lblHdr.TabIndex = 82
        Me.lblHdr.Text = "Messages"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdOpenMessage
        '
        Me.cmdOpenMessage.Location = New System.Drawing.Point(266, 264)
        Me.cmdOpenMessage.Name = "cmdOpenMessage"
        Me.cmdOpenMessage.Size = New System.Drawing.Size(104, 28)
        Me.cmdOpenMessage.TabIndex = 87
        Me.cmdOpenMessage.Text = "Open..."
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(486, 264)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(104, 28)
        Me.cmdDelete.TabIndex = 88
        Me.cmdDelete.Text = "Delete"
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(596, 264)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 28)
        Me.cmdExit.TabIndex = 89
        Me.cmdExit.Text = "Close"
        '
        'tabMessages
        '
        Me.tabMessages.Controls.Add(Me.TabPage1)
        Me.tabMessages.Controls.Add(Me.TabPage2)
        Me.tabMessages.Location = New System.Drawing.Point(4, 36)
        Me.tabMessages.Name = "tabMessages"
        Me.tabMessages.SelectedIndex = 0
        Me.tabMessages.Size = New System.Drawing.Size(700, 224)
        Me.tabMessages.TabIndex = 90
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grdInBox)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(692, 198)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "In Box"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'grdInBox
        '
        Me.grdInBox.AllowEditing = False
        Me.grdInBox.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdInBox.Location = New System.Drawing.Point(4, 6)
        Me.grdInBox.Name = "grdInBox"
        Me.grdInBox.Rows.DefaultSize = 21
        Me.grdInBox.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdInBox.Size = New System.Drawing.Size(684, 186)
        Me.grdInBox.StyleInfo = resources.GetString("grdInBox.StyleInfo")
        Me.grdInBox.TabIndex = 87
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.grdSent)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(692, 198)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Sent"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'grdSent
        '
        Me.grdSent.AllowEditing = False
        Me.grdSent.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdSent.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdSent.Location = New System.Drawing.Point(4, 6)
        Me.grdSent.Name = "grdSent"
        Me.grdSent.Rows.DefaultSize = 21
        Me.grdSent.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
        Me.grdSent.Size = New System.Drawing.Size(684, 186)
        Me.grdSent.StyleInfo = resources.GetString("grdSent.StyleInfo")
        Me.grdSent.TabIndex = 88
        '
        'cmdSend
        '
        Me.cmdSend.Location = New System.Drawing.Point(376, 264)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(104, 28)
        Me.cmdSend.TabIndex = 91
        Me.cmdSend.Text = "New message..."
        '
        'frmMessages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(705, 297)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.tabMessages)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdOpenMessage)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMessages"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Messages"
        Me.tabMessages.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.grdInBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.grdSent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents cmdOpenMessage As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents tabMessages As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grdInBox As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents grdSent As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdSend As System.Windows.Forms.Button
End Class
