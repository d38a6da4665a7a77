<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportExport))
        Me.lblHdr = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cboProjectExport = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdExport = New System.Windows.Forms.Button
        Me.optViewFields = New System.Windows.Forms.RadioButton
        Me.optAllFields = New System.Windows.Forms.RadioButton
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.gbData = New System.Windows.Forms.GroupBox
        Me.grdProject = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.grd = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.gbFile = New System.Windows.Forms.GroupBox
        Me.txtProject = New System.Windows.Forms.TextBox
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.cmdFile = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.gbLocation = New System.Windows.Forms.GroupBox
        Me.txtLocation = New System.Windows.Forms.TextBox
        Me.cmdLocation = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.pbar = New System.Windows.Forms.ProgressBar
        Me.cmdClear = New System.Windows.Forms.Button
        Me.lblNoRecs = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.gbData.SuspendLayout()
        CType(Me.grdProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbFile.SuspendLayout()
        Me.gbLocation.SuspendLayout()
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
        Me.lblHdr.Size = New System.Drawing.Size(775, 36)
        Me.lblHdr.TabIndex = 82
        Me.lblHdr.Text = "Import / Export Spreadsheet"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 45)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(760, 419)
        Me.TabControl1.TabIndex = 83
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cboProjectExport)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cmdExport)
        Me.TabPage1.Controls.Add(Me.optViewFields)
        Me.TabPage1.Controls.Add(Me.optAllFields)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(752, 393)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Export data for supplier"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cboProjectExport
        '
        Me.cboProjectExport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjectExport.FormattingEnabled = True
        Me.cboProjectExport.Location = New System.Drawing.Point(146, 16)
        Me.cboProjectExport.Name = "cboProjectExport"
        Me.cboProjectExport.Size = New System.Drawing.Size(600, 21)
        Me.cboProjectExport.TabIndex = 87
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(148, 20)
        Me.Label3.TabIndex = 86
        Me.Label3.Text = "Export data from project"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdExport
        '
        Me.cmdExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExport.Location = New System.Drawing.Point(9, 96)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(104, 28)
        Me.cmdExport.TabIndex = 85
        Me.cmdExport.Text = "Create"
        '
        'optViewFields
        '
        Me.optViewFields.Location = New System.Drawing.Point(9, 70)
        Me.optViewFields.Name = "optViewFields"
        Me.optViewFields.Size = New System.Drawing.Size(312, 20)
        Me.optViewFields.TabIndex = 1
        Me.optViewFields.Text = "Create sheet with only user fields that are in use"
        Me.optViewFields.UseVisualStyleBackColor = True
        '
        'optAllFields
        '
        Me.optAllFields.Checked = True
        Me.optAllFields.Location = New System.Drawing.Point(9, 43)
        Me.optAllFields.Name = "optAllFields"
        Me.optAllFields.Size = New System.Drawing.Size(443, 24)
        Me.optAllFields.TabIndex = 0
        Me.optAllFields.TabStop = True
        Me.optAllFields.Text = "Create sheet with all user fields"
        Me.optAllFields.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gbData)
        Me.TabPage2.Controls.Add(Me.gbFile)
        Me.TabPage2.Controls.Add(Me.gbLocation)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(752, 393)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Import data from supplier"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'gbData
        '
        Me.gbData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbData.Controls.Add(Me.grd)
        Me.gbData.Controls.Add(Me.lblNoRecs)
        Me.gbData.Controls.Add(Me.grdProject)
        Me.gbData.Location = New System.Drawing.Point(6, 162)
        Me.gbData.Name = "gbData"
        Me.gbData.Size = New System.Drawing.Size(740, 225)
        Me.gbData.TabIndex = 93
        Me.gbData.TabStop = False
        Me.gbData.Text = "Import Data"
        '
        'grdProject
        '
        Me.grdProject.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.grdProject.Location = New System.Drawing.Point(6, 21)
        Me.grdProject.Name = "grdProject"
        Me.grdProject.Rows.Count = 0
        Me.grdProject.Rows.DefaultSize = 21
        Me.grdProject.Rows.Fixed = 0
        Me.grdProject.Size = New System.Drawing.Size(728, 23)
        Me.grdProject.StyleInfo = resources.GetString("grdProject.StyleInfo")
        Me.grdProject.TabIndex = 93
        Me.grdProject.Visible = False
        '
        'grd
        '
        Me.grd.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grd.AllowEditing = False
        Me.grd.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
        Me.grd.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grd.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grd.Location = New System.Drawing.Point(6, 21)
        Me.grd.Name = "grd"
        Me.grd.Rows.Count = 0
        Me.grd.Rows.DefaultSize = 21
        Me.grd.Rows.Fixed = 0
        Me.grd.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grd.Size = New System.Drawing.Size(728, 198)
        Me.grd.StyleInfo = resources.GetString("grd.StyleInfo")
        Me.grd.TabIndex = 87
        '
        'gbFile
        '
        Me.gbFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbFile.Controls.Add(Me.txtProject)
        Me.gbFile.Controls.Add(Me.txtFile)
        Me.gbFile.Controls.Add(Me.cmdFile)
        Me.gbFile.Controls.Add(Me.Label1)
        Me.gbFile.Location = New System.Drawing.Point(6, 10)
        Me.gbFile.Name = "gbFile"
        Me.gbFile.Size = New System.Drawing.Size(737, 85)
        Me.gbFile.TabIndex = 92
        Me.gbFile.TabStop = False
        Me.gbFile.Text = "Select Excel spreadsheet file to import"
        '
        'txtProject
        '
        Me.txtProject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProject.BackColor = System.Drawing.SystemColors.Control
        Me.txtProject.ForeColor = System.Drawing.Color.Black
        Me.txtProject.Location = New System.Drawing.Point(62, 50)
        Me.txtProject.Name = "txtProject"
        Me.txtProject.ReadOnly = True
        Me.txtProject.Size = New System.Drawing.Size(605, 22)
        Me.txtProject.TabIndex = 92
        '
        'txtFile
        '
        Me.txtFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFile.Location = New System.Drawing.Point(6, 22)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.ReadOnly = True
        Me.txtFile.Size = New System.Drawing.Size(661, 22)
        Me.txtFile.TabIndex = 91
        '
        'cmdFile
        '
        Me.cmdFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFile.Location = New System.Drawing.Point(673, 21)
        Me.cmdFile.Name = "cmdFile"
        Me.cmdFile.Size = New System.Drawing.Size(58, 23)
        Me.cmdFile.TabIndex = 90
        Me.cmdFile.Text = "Select"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 19)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Project:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbLocation
        '
        Me.gbLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbLocation.Controls.Add(Me.txtLocation)
        Me.gbLocation.Controls.Add(Me.cmdLocation)
        Me.gbLocation.Enabled = False
        Me.gbLocation.Location = New System.Drawing.Point(9, 101)
        Me.gbLocation.Name = "gbLocation"
        Me.gbLocation.Size = New System.Drawing.Size(737, 55)
        Me.gbLocation.TabIndex = 91
        Me.gbLocation.TabStop = False
        Me.gbLocation.Text = "Select location for imported samples"
        '
        'txtLocation
        '
        Me.txtLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocation.Location = New System.Drawing.Point(6, 22)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.Size = New System.Drawing.Size(658, 22)
        Me.txtLocation.TabIndex = 91
        '
        'cmdLocation
        '
        Me.cmdLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLocation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdLocation.Location = New System.Drawing.Point(670, 21)
        Me.cmdLocation.Name = "cmdLocation"
        Me.cmdLocation.Size = New System.Drawing.Size(61, 23)
        Me.cmdLocation.TabIndex = 90
        Me.cmdLocation.Text = "Select"
        '
        'cmdImport
        '
        Me.cmdImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdImport.Enabled = False
        Me.cmdImport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdImport.Location = New System.Drawing.Point(445, 470)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(104, 28)
        Me.cmdImport.TabIndex = 87
        Me.cmdImport.Text = "Test Import"
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExit.Location = New System.Drawing.Point(664, 470)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 28)
        Me.cmdExit.TabIndex = 84
        Me.cmdExit.Text = "Close"
        '
        'pbar
        '
        Me.pbar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbar.Location = New System.Drawing.Point(8, 474)
        Me.pbar.Name = "pbar"
        Me.pbar.Size = New System.Drawing.Size(431, 20)
        Me.pbar.TabIndex = 85
        Me.pbar.Visible = False
        '
        'cmdClear
        '
        Me.cmdClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClear.Enabled = False
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClear.Location = New System.Drawing.Point(555, 470)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(104, 28)
        Me.cmdClear.TabIndex = 88
        Me.cmdClear.Text = "Clear"
        '
        'lblNoRecs
        '
        Me.lblNoRecs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNoRecs.ForeColor = System.Drawing.Color.Red
        Me.lblNoRecs.Location = New System.Drawing.Point(198, 52)
        Me.lblNoRecs.Name = "lblNoRecs"
        Me.lblNoRecs.Size = New System.Drawing.Size(343, 28)
        Me.lblNoRecs.TabIndex = 94
        Me.lblNoRecs.Text = "The selected file does not contain any records to import."
        Me.lblNoRecs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmImportExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(774, 510)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.pbar)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cmdImport)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportExport"
        Me.ShowInTaskbar = False
        Me.Text = "Import / Export"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.gbData.ResumeLayout(False)
        CType(Me.grdProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbFile.ResumeLayout(False)
        Me.gbFile.PerformLayout()
        Me.gbLocation.ResumeLayout(False)
        Me.gbLocation.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents optViewFields As System.Windows.Forms.RadioButton
    Friend WithEvents optAllFields As System.Windows.Forms.RadioButton
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents grd As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pbar As System.Windows.Forms.ProgressBar
    Friend WithEvents cboProjectExport As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdLocation As System.Windows.Forms.Button
    Friend WithEvents gbLocation As System.Windows.Forms.GroupBox
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents gbFile As System.Windows.Forms.GroupBox
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents cmdFile As System.Windows.Forms.Button
    Friend WithEvents txtProject As System.Windows.Forms.TextBox
    Friend WithEvents grdProject As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents gbData As System.Windows.Forms.GroupBox
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents lblNoRecs As System.Windows.Forms.Label
End Class
