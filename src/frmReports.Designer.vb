<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReports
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents optSample As System.Windows.Forms.RadioButton
    Friend WithEvents optBatch As System.Windows.Forms.RadioButton
    Friend WithEvents optProject As System.Windows.Forms.RadioButton
    Friend WithEvents dpkFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dpkTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents optTech As System.Windows.Forms.RadioButton
    Friend WithEvents cboTech As System.Windows.Forms.ComboBox
    Friend WithEvents cboProject As System.Windows.Forms.ComboBox
    Friend WithEvents txtBatch As System.Windows.Forms.TextBox
    Friend WithEvents txtSample As System.Windows.Forms.TextBox
    Friend WithEvents optBookedOut As System.Windows.Forms.RadioButton
    Friend WithEvents optRetired As System.Windows.Forms.RadioButton
    Friend WithEvents optDisposed As System.Windows.Forms.RadioButton
    Friend WithEvents cmdSample As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents txtBatch2 As System.Windows.Forms.TextBox
    Friend WithEvents cboProjects2 As System.Windows.Forms.ComboBox
    Friend WithEvents optExportByBatch As System.Windows.Forms.RadioButton
    Friend WithEvents grdExport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents optFreeSubs As System.Windows.Forms.RadioButton
    Friend WithEvents optExportByProject As System.Windows.Forms.RadioButton
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReports))
        Me.cmdSample = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.optSample = New System.Windows.Forms.RadioButton
        Me.optBatch = New System.Windows.Forms.RadioButton
        Me.optProject = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.dpkFrom = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.dpkTo = New System.Windows.Forms.DateTimePicker
        Me.optTech = New System.Windows.Forms.RadioButton
        Me.cboTech = New System.Windows.Forms.ComboBox
        Me.cboProject = New System.Windows.Forms.ComboBox
        Me.txtBatch = New System.Windows.Forms.TextBox
        Me.txtSample = New System.Windows.Forms.TextBox
        Me.optBookedOut = New System.Windows.Forms.RadioButton
        Me.lblHdr = New System.Windows.Forms.Label
        Me.optRetired = New System.Windows.Forms.RadioButton
        Me.optDisposed = New System.Windows.Forms.RadioButton
        Me.optExportByBatch = New System.Windows.Forms.RadioButton
        Me.cboProjects2 = New System.Windows.Forms.ComboBox
        Me.txtBatch2 = New System.Windows.Forms.TextBox
        Me.optExportByProject = New System.Windows.Forms.RadioButton
        Me.grdExport = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.optFreeSubs = New System.Windows.Forms.RadioButton
        CType(Me.grdExport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdSample
        '
        Me.cmdSample.Location = New System.Drawing.Point(216, 368)
        Me.cmdSample.Name = "cmdSample"
        Me.cmdSample.Size = New System.Drawing.Size(104, 28)
        Me.cmdSample.TabIndex = 17
        Me.cmdSample.Text = "Generate report"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(326, 368)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 28)
        Me.cmdCancel.TabIndex = 18
        Me.cmdCancel.Text = "Close"
        '
        'optSample
        '
        Me.optSample.Checked = True
        Me.optSample.Location = New System.Drawing.Point(10, 48)
        Me.optSample.Name = "optSample"
        Me.optSample.Size = New System.Drawing.Size(188, 20)
        Me.optSample.TabIndex = 0
        Me.optSample.TabStop = True
        Me.optSample.Text = "History report for Sample:"
        '
        'optBatch
        '
        Me.optBatch.Location = New System.Drawing.Point(10, 72)
        Me.optBatch.Name = "optBatch"
        Me.optBatch.Size = New System.Drawing.Size(188, 20)
        Me.optBatch.TabIndex = 2
        Me.optBatch.Text = "History report for Batch number:"
        '
        'optProject
        '
        Me.optProject.Location = New System.Drawing.Point(10, 96)
        Me.optProject.Name = "optProject"
        Me.optProject.Size = New System.Drawing.Size(188, 20)
        Me.optProject.TabIndex = 4
        Me.optProject.Text = "History report for Project:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(162, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 16)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "From"
        '
        'dpkFrom
        '
        Me.dpkFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpkFrom.Location = New System.Drawing.Point(202, 148)
        Me.dpkFrom.Name = "dpkFrom"
        Me.dpkFrom.Size = New System.Drawing.Size(96, 22)
        Me.dpkFrom.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(306, 152)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 16)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "to"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'dpkTo
        '
        Me.dpkTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpkTo.Location = New System.Drawing.Point(334, 148)
        Me.dpkTo.Name = "dpkTo"
        Me.dpkTo.Size = New System.Drawing.Size(96, 22)
        Me.dpkTo.TabIndex = 9
        '
        'optTech
        '
        Me.optTech.Location = New System.Drawing.Point(10, 120)
        Me.optTech.Name = "optTech"
        Me.optTech.Size = New System.Drawing.Size(188, 20)
        Me.optTech.TabIndex = 6
        Me.optTech.Text = "History report for Technician:"
        '
        'cboTech
        '
        Me.cboTech.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTech.Location = New System.Drawing.Point(202, 120)
        Me.cboTech.Name = "cboTech"
        Me.cboTech.Size = New System.Drawing.Size(228, 21)
        Me.cboTech.TabIndex = 7
        '
        'cboProject
        '
        Me.cboProject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProject.Location = New System.Drawing.Point(202, 96)
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(228, 21)
        Me.cboProject.TabIndex = 5
        '
        'txtBatch
        '
        Me.txtBatch.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBatch.Location = New System.Drawing.Point(202, 72)
        Me.txtBatch.Name = "txtBatch"
        Me.txtBatch.Size = New System.Drawing.Size(132, 22)
        Me.txtBatch.TabIndex = 3
        '
        'txtSample
        '
        Me.txtSample.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtSample.Location = New System.Drawing.Point(202, 48)
        Me.txtSample.Name = "txtSample"
        Me.txtSample.Size = New System.Drawing.Size(132, 22)
        Me.txtSample.TabIndex = 1
        '
        'optBookedOut
        '
        Me.optBookedOut.Location = New System.Drawing.Point(10, 180)
        Me.optBookedOut.Name = "optBookedOut"
        Me.optBookedOut.Size = New System.Drawing.Size(194, 20)
        Me.optBookedOut.TabIndex = 10
        Me.optBookedOut.Text = "All samples currently booked out"
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(445, 36)
        Me.lblHdr.TabIndex = 81
        Me.lblHdr.Text = "System Reports"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optRetired
        '
        Me.optRetired.Location = New System.Drawing.Point(10, 204)
        Me.optRetired.Name = "optRetired"
        Me.optRetired.Size = New System.Drawing.Size(188, 20)
        Me.optRetired.TabIndex = 11
        Me.optRetired.Text = "All retired samples"
        '
        'optDisposed
        '
        Me.optDisposed.Location = New System.Drawing.Point(10, 228)
        Me.optDisposed.Name = "optDisposed"
        Me.optDisposed.Size = New System.Drawing.Size(188, 20)
        Me.optDisposed.TabIndex = 12
        Me.optDisposed.Text = "All disposed samples"
        '
        'optExportByBatch
        '
        Me.optExportByBatch.Location = New System.Drawing.Point(10, 280)
        Me.optExportByBatch.Name = "optExportByBatch"
        Me.optExportByBatch.Size = New System.Drawing.Size(188, 20)
        Me.optExportByBatch.TabIndex = 13
        Me.optExportByBatch.Text = "Export samples in batch number"
        '
        'cboProjects2
        '
        Me.cboProjects2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProjects2.Location = New System.Drawing.Point(202, 304)
        Me.cboProjects2.Name = "cboProjects2"
        Me.cboProjects2.Size = New System.Drawing.Size(228, 21)
        Me.cboProjects2.TabIndex = 16
        '
        'txtBatch2
        '
        Me.txtBatch2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtBatch2.Location = New System.Drawing.Point(202, 280)
        Me.txtBatch2.Name = "txtBatch2"
        Me.txtBatch2.Size = New System.Drawing.Size(132, 22)
        Me.txtBatch2.TabIndex = 14
        '
        'optExportByProject
        '
        Me.optExportByProject.Location = New System.Drawing.Point(10, 304)
        Me.optExportByProject.Name = "optExportByProject"
        Me.optExportByProject.Size = New System.Drawing.Size(188, 20)
        Me.optExportByProject.TabIndex = 15
        Me.optExportByProject.Text = "Export samples in project"
        '
        'grdExport
        '
        Me.grdExport.AllowEditing = False
        Me.grdExport.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdExport.Location = New System.Drawing.Point(202, 176)
        Me.grdExport.Name = "grdExport"
        Me.grdExport.Rows.DefaultSize = 21
        Me.grdExport.Size = New System.Drawing.Size(224, 92)
        Me.grdExport.StyleInfo = resources.GetString("grdExport.StyleInfo")
        Me.grdExport.TabIndex = 82
        Me.grdExport.Visible = False
        '
        'optFreeSubs
        '
        Me.optFreeSubs.Location = New System.Drawing.Point(10, 344)
        Me.optFreeSubs.Name = "optFreeSubs"
        Me.optFreeSubs.Size = New System.Drawing.Size(188, 20)
        Me.optFreeSubs.TabIndex = 83
        Me.optFreeSubs.Text = "Sub location report"
        '
        'frmReports
        '
        Me.AcceptButton = Me.cmdSample
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(442, 405)
        Me.Controls.Add(Me.optFreeSubs)
        Me.Controls.Add(Me.grdExport)
        Me.Controls.Add(Me.optExportByProject)
        Me.Controls.Add(Me.txtBatch2)
        Me.Controls.Add(Me.cboProjects2)
        Me.Controls.Add(Me.optExportByBatch)
        Me.Controls.Add(Me.optDisposed)
        Me.Controls.Add(Me.optRetired)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.optBookedOut)
        Me.Controls.Add(Me.txtSample)
        Me.Controls.Add(Me.txtBatch)
        Me.Controls.Add(Me.cboProject)
        Me.Controls.Add(Me.cboTech)
        Me.Controls.Add(Me.optTech)
        Me.Controls.Add(Me.dpkTo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dpkFrom)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.optProject)
        Me.Controls.Add(Me.optBatch)
        Me.Controls.Add(Me.optSample)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSample)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReports"
        Me.ShowInTaskbar = False
        Me.Text = "System Reports"
        CType(Me.grdExport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
