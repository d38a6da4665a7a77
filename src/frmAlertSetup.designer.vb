<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlertSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlertSetup))
        Me.lblHdr = New System.Windows.Forms.Label
        Me.grdAlerts = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.optProject = New System.Windows.Forms.RadioButton
        Me.optSample = New System.Windows.Forms.RadioButton
        Me.optBatch = New System.Windows.Forms.RadioButton
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboSample = New System.Windows.Forms.ComboBox
        Me.cboBatch = New System.Windows.Forms.ComboBox
        Me.cboProject = New System.Windows.Forms.ComboBox
        Me.opt19 = New System.Windows.Forms.RadioButton
        Me.opt20 = New System.Windows.Forms.RadioButton
        Me.dpkDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtYears = New System.Windows.Forms.TextBox
        Me.txtMonths = New System.Windows.Forms.TextBox
        Me.txtDays = New System.Windows.Forms.TextBox
        Me.optRange = New System.Windows.Forms.RadioButton
        Me.optDate = New System.Windows.Forms.RadioButton
        Me.optIntro = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        CType(Me.grdAlerts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHdr
        '
        Me.lblHdr.BackColor = System.Drawing.Color.DimGray
        Me.lblHdr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.ForeColor = System.Drawing.Color.White
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(828, 42)
        Me.lblHdr.TabIndex = 83
        Me.lblHdr.Text = "Date Alert Setup"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grdAlerts
        '
        Me.grdAlerts.AllowEditing = False
        Me.grdAlerts.ColumnInfo = "10,0,0,0,0,105,Columns:"
        Me.grdAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.grdAlerts.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdAlerts.Location = New System.Drawing.Point(5, 300)
        Me.grdAlerts.Name = "grdAlerts"
        Me.grdAlerts.Rows.DefaultSize = 21
        Me.grdAlerts.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdAlerts.Size = New System.Drawing.Size(816, 355)
        Me.grdAlerts.StyleInfo = resources.GetString("grdAlerts.StyleInfo")
        Me.grdAlerts.TabIndex = 16
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(573, 665)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(121, 32)
        Me.cmdRemove.TabIndex = 17
        Me.cmdRemove.Text = "Remove alert"
        '
        'optProject
        '
        Me.optProject.Location = New System.Drawing.Point(9, 25)
        Me.optProject.Name = "optProject"
        Me.optProject.Size = New System.Drawing.Size(163, 23)
        Me.optProject.TabIndex = 0
        Me.optProject.Text = "Entire project"
        Me.optProject.UseVisualStyleBackColor = True
        '
        'optSample
        '
        Me.optSample.Location = New System.Drawing.Point(9, 72)
        Me.optSample.Name = "optSample"
        Me.optSample.Size = New System.Drawing.Size(163, 23)
        Me.optSample.TabIndex = 2
        Me.optSample.Text = "Single sample"
        Me.optSample.UseVisualStyleBackColor = True
        '
        'optBatch
        '
        Me.optBatch.Location = New System.Drawing.Point(9, 48)
        Me.optBatch.Name = "optBatch"
        Me.optBatch.Size = New System.Drawing.Size(163, 23)
        Me.optBatch.TabIndex = 1
        Me.optBatch.Text = "All samples in a batch"
        Me.optBatch.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(700, 665)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(121, 32)
        Me.cmdExit.TabIndex = 18
        Me.cmdExit.Text = "Close"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(700, 263)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(121, 31)
        Me.cmdAdd.TabIndex = 15
        Me.cmdAdd.Text = "Create alert"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(9, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 15)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Batch number"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 15)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Sample number"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(9, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 15)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Project"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboSample
        '
        Me.cboSample.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSample.Enabled = False
        Me.cboSample.FormattingEnabled = True
        Me.cboSample.Location = New System.Drawing.Point(103, 166)
        Me.cboSample.Name = "cboSample"
        Me.cboSample.Size = New System.Drawing.Size(209, 23)
        Me.cboSample.TabIndex = 5
        '
        'cboBatch
        '
        Me.cboBatch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBatch.Enabled = False
        Me.cboBatch.FormattingEnabled = True
        Me.cboBatch.Location = New System.Drawing.Point(103, 138)
        Me.cboBatch.Name = "cboBatch"
        Me.cboBatch.Size = New System.Drawing.Size(209, 23)
        Me.cboBatch.TabIndex = 4
        '
        'cboProject
        '
        Me.cboProject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProject.Enabled = False
        Me.cboProject.FormattingEnabled = True
        Me.cboProject.Location = New System.Drawing.Point(103, 111)
        Me.cboProject.Name = "cboProject"
        Me.cboProject.Size = New System.Drawing.Size(209, 23)
        Me.cboProject.TabIndex = 3
        '
        'opt19
        '
        Me.opt19.Checked = True
        Me.opt19.Location = New System.Drawing.Point(9, 28)
        Me.opt19.Name = "opt19"
        Me.opt19.Size = New System.Drawing.Size(224, 23)
        Me.opt19.TabIndex = 6
        Me.opt19.TabStop = True
        Me.opt19.Text = "User field 19"
        Me.opt19.UseVisualStyleBackColor = True
        '
        'opt20
        '
        Me.opt20.Location = New System.Drawing.Point(9, 51)
        Me.opt20.Name = "opt20"
        Me.opt20.Size = New System.Drawing.Size(224, 23)
        Me.opt20.TabIndex = 7
        Me.opt20.Text = "User field 20"
        Me.opt20.UseVisualStyleBackColor = True
        '
        'dpkDate
        '
        Me.dpkDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dpkDate.Location = New System.Drawing.Point(9, 55)
        Me.dpkDate.Name = "dpkDate"
        Me.dpkDate.Size = New System.Drawing.Size(144, 23)
        Me.dpkDate.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(75, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 15)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "months"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(75, 180)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 15)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "years"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(75, 125)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 15)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "days"
        '
        'txtYears
        '
        Me.txtYears.Enabled = False
        Me.txtYears.Location = New System.Drawing.Point(9, 175)
        Me.txtYears.MaxLength = 5
        Me.txtYears.Name = "txtYears"
        Me.txtYears.Size = New System.Drawing.Size(60, 23)
        Me.txtYears.TabIndex = 14
        '
        'txtMonths
        '
        Me.txtMonths.Enabled = False
        Me.txtMonths.Location = New System.Drawing.Point(9, 148)
        Me.txtMonths.MaxLength = 5
        Me.txtMonths.Name = "txtMonths"
        Me.txtMonths.Size = New System.Drawing.Size(60, 23)
        Me.txtMonths.TabIndex = 13
        '
        'txtDays
        '
        Me.txtDays.Enabled = False
        Me.txtDays.Location = New System.Drawing.Point(9, 120)
        Me.txtDays.MaxLength = 5
        Me.txtDays.Name = "txtDays"
        Me.txtDays.Size = New System.Drawing.Size(60, 23)
        Me.txtDays.TabIndex = 12
        '
        'optRange
        '
        Me.optRange.Location = New System.Drawing.Point(9, 92)
        Me.optRange.Name = "optRange"
        Me.optRange.Size = New System.Drawing.Size(149, 23)
        Me.optRange.TabIndex = 11
        Me.optRange.Text = "Alert on a time range"
        Me.optRange.UseVisualStyleBackColor = True
        '
        'optDate
        '
        Me.optDate.Checked = True
        Me.optDate.Location = New System.Drawing.Point(9, 28)
        Me.optDate.Name = "optDate"
        Me.optDate.Size = New System.Drawing.Size(210, 23)
        Me.optDate.TabIndex = 9
        Me.optDate.TabStop = True
        Me.optDate.Text = "Alert on a certain date"
        Me.optDate.UseVisualStyleBackColor = True
        '
        'optIntro
        '
        Me.optIntro.Location = New System.Drawing.Point(9, 74)
        Me.optIntro.Name = "optIntro"
        Me.optIntro.Size = New System.Drawing.Size(224, 23)
        Me.optIntro.TabIndex = 8
        Me.optIntro.Text = "Introduction date"
        Me.optIntro.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboProject)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.optBatch)
        Me.GroupBox1.Controls.Add(Me.cboBatch)
        Me.GroupBox1.Controls.Add(Me.optProject)
        Me.GroupBox1.Controls.Add(Me.cboSample)
        Me.GroupBox1.Controls.Add(Me.optSample)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 51)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(322, 208)
        Me.GroupBox1.TabIndex = 97
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sample options"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optIntro)
        Me.GroupBox2.Controls.Add(Me.opt19)
        Me.GroupBox2.Controls.Add(Me.opt20)
        Me.GroupBox2.Location = New System.Drawing.Point(336, 51)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(238, 208)
        Me.GroupBox2.TabIndex = 98
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Date field to check"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optDate)
        Me.GroupBox3.Controls.Add(Me.optRange)
        Me.GroupBox3.Controls.Add(Me.dpkDate)
        Me.GroupBox3.Controls.Add(Me.txtDays)
        Me.GroupBox3.Controls.Add(Me.txtMonths)
        Me.GroupBox3.Controls.Add(Me.txtYears)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Location = New System.Drawing.Point(583, 51)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(233, 208)
        Me.GroupBox3.TabIndex = 99
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Date options"
        '
        'frmAlertSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(827, 703)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.grdAlerts)
        Me.Controls.Add(Me.lblHdr)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlertSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Date Alert Setup"
        CType(Me.grdAlerts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents grdAlerts As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents optBatch As System.Windows.Forms.RadioButton
    Friend WithEvents optSample As System.Windows.Forms.RadioButton
    Friend WithEvents optProject As System.Windows.Forms.RadioButton
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtYears As System.Windows.Forms.TextBox
    Friend WithEvents txtMonths As System.Windows.Forms.TextBox
    Friend WithEvents txtDays As System.Windows.Forms.TextBox
    Friend WithEvents optRange As System.Windows.Forms.RadioButton
    Friend WithEvents optDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboSample As System.Windows.Forms.ComboBox
    Friend WithEvents cboBatch As System.Windows.Forms.ComboBox
    Friend WithEvents cboProject As System.Windows.Forms.ComboBox
    Friend WithEvents opt19 As System.Windows.Forms.RadioButton
    Friend WithEvents opt20 As System.Windows.Forms.RadioButton
    Friend WithEvents dpkDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents optIntro As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
End Class
