Partial Public Class frmSample
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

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
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblExternalRef As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cboProjects As System.Windows.Forms.ComboBox
    Friend WithEvents txtBatch As System.Windows.Forms.TextBox
    Friend WithEvents txtExternal As System.Windows.Forms.TextBox
    Friend WithEvents txtMass As System.Windows.Forms.TextBox
    Friend WithEvents cboMeasure As System.Windows.Forms.ComboBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDuplicate As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cboSampleTypes As System.Windows.Forms.ComboBox
    Friend WithEvents lblSponsor As System.Windows.Forms.Label
    Friend WithEvents cmdLocations As System.Windows.Forms.Button
    Friend WithEvents cmdSampleType As System.Windows.Forms.Button
    Friend WithEvents lblUser1 As System.Windows.Forms.Label
    Friend WithEvents lblUser5 As System.Windows.Forms.Label
    Friend WithEvents lblUser4 As System.Windows.Forms.Label
    Friend WithEvents lblUser3 As System.Windows.Forms.Label
    Friend WithEvents lblUser2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtReAgent As System.Windows.Forms.TextBox
    Friend WithEvents dpkUser19 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dpkUser20 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtUser12 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser13 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser14 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser15 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser11 As System.Windows.Forms.TextBox
    Friend WithEvents lblUser20 As System.Windows.Forms.Label
    Friend WithEvents lblUser19 As System.Windows.Forms.Label
    Friend WithEvents lblUser18 As System.Windows.Forms.Label
    Friend WithEvents lblUser17 As System.Windows.Forms.Label
    Friend WithEvents lblUser16 As System.Windows.Forms.Label
    Friend WithEvents lblUser7 As System.Windows.Forms.Label
    Friend WithEvents lblUser8 As System.Windows.Forms.Label
    Friend WithEvents lblUser9 As System.Windows.Forms.Label
    Friend WithEvents lblUser10 As System.Windows.Forms.Label
    Friend WithEvents lblUser6 As System.Windows.Forms.Label
    Friend WithEvents lblUser12 As System.Windows.Forms.Label
    Friend WithEvents lblUser13 As System.Windows.Forms.Label
    Friend WithEvents lblUser14 As System.Windows.Forms.Label
    Friend WithEvents lblUser15 As System.Windows.Forms.Label
    Friend WithEvents lblHdr As System.Windows.Forms.Label
    Friend WithEvents lblUser11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtSampleNumber As System.Windows.Forms.TextBox
    Friend WithEvents cboUser01 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser02 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser03 As System.Windows.Forms.ComboBox
    Friend WithEvents txtUser16 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser17 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser18 As System.Windows.Forms.TextBox
    Friend WithEvents cboUser04 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser05 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser06 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser08 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser09 As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser10 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSubLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblSubLocations As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
    Friend WithEvents tabLinks As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmdViewSampleLink As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveSampleLink As System.Windows.Forms.Button
    Friend WithEvents cmdAddSampleLink As System.Windows.Forms.Button
    Friend WithEvents lstSampleLinks As System.Windows.Forms.ListBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cmdViewBatchLink As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveBatchLink As System.Windows.Forms.Button
    Friend WithEvents cmdAddBatchLink As System.Windows.Forms.Button
    Friend WithEvents lstBatchLinks As System.Windows.Forms.ListBox
    Friend WithEvents cmdViewHistory As System.Windows.Forms.Button
    Friend WithEvents cmdMassUnit As System.Windows.Forms.Button
    Friend WithEvents lblMultipleRecords As System.Windows.Forms.Label
    Friend WithEvents cboUser07 As System.Windows.Forms.ComboBox

    Public CurrentLocation As String
    Public SampleID() As Long
    Private Changed As Boolean
    Private oProjectName As String
    Private oSampleType As String
    Private oBatchNumber As String
    Private oExternalRef As String
    Private oMass As Double
    Private oMeasurement As String
    Private oReagent As Double
    Private oLocation As String
    Private oSubLocation As String
    Private SettingUp As Boolean
    Private oUser1 As String
    Private oUser2 As String
    Private oUser3 As String
    Private oUser4 As String
    Private oUser5 As String
    Private oUser6 As String
    Private oUser7 As String
    Private oUser8 As String
    Private oUser9 As String
    Private oUser10 As String
    Private oUser11 As String
    Private oUser12 As String
    Private oUser13 As String
    Private oUser14 As String
    Private oUser15 As String
    Private oUser16 As String
    Private oUser17 As String
    Private oUser18 As String
    Private oUser19 As String
    Private oUser20 As String
    Private UpdateCancelled As Boolean = False
    Public ProjectID As Integer = 0
    Private intOrigHeight As Integer
    Private intUserFieldsTop As Integer
    Private intUserFieldsCol1LabelLeft As Integer
    Private intUserFieldsCol2LabelLeft As Integer
    Private intUserFieldsCol1DataLeft As Integer
    Private intUserFieldsCol2DataLeft As Integer
    Private bNewSample As Boolean = False
End Class
