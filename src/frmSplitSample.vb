' Declares the controls and form-level state of a Windows Forms dialog that derives from Form, and
' releases its resources on disposal. Every control field is Friend WithEvents, so code in the
' same assembly can reach it and methods can bind to its events through Handles clauses. The
' control fields hold Nothing until the constructor's InitializeComponent call assigns them, so no
' code may touch a control before construction finishes. Public SampleID and ProjectID can be
' assigned by the code that creates the form, while the private fields keep their values for the
' life of one form instance. Dispose releases the components container first and then hands
' cleanup to the base Form.
Partial Public Class frmSplitSample
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lblNotes As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblMeasurement As System.Windows.Forms.Label
    Friend WithEvents lblMass As System.Windows.Forms.Label
    Friend WithEvents lblSampleType As System.Windows.Forms.Label
    Friend WithEvents lblBatchNumber As System.Windows.Forms.Label
    Friend WithEvents lblExternalRef As System.Windows.Forms.Label
    Friend WithEvents lblProject As System.Windows.Forms.Label
    ''' <summary>
    ''' The plain LabelN names skip numbers and are declared out of order, so a label's number tells
    ''' nothing about its place on the form or in the declarations.
    ''' </summary>
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblSponsor As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmdLocation As System.Windows.Forms.Button
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cboMeasurement As System.Windows.Forms.ComboBox
    Friend WithEvents txtMass As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents txtSplit As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents cmdSplit As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmdSampleType As System.Windows.Forms.Button
    Friend WithEvents cboSampleTypes As System.Windows.Forms.ComboBox
    Friend WithEvents lblUser2 As System.Windows.Forms.Label
    Friend WithEvents lblUser3 As System.Windows.Forms.Label
    Friend WithEvents lblUser4 As System.Windows.Forms.Label
    Friend WithEvents lblUser5 As System.Windows.Forms.Label
    Friend WithEvents lblUser6 As System.Windows.Forms.Label
    Friend WithEvents lblUser7 As System.Windows.Forms.Label
    Friend WithEvents lblUser8 As System.Windows.Forms.Label
    Friend WithEvents lblUser1 As System.Windows.Forms.Label
    Friend WithEvents lblField2 As System.Windows.Forms.Label
    Friend WithEvents lblField3 As System.Windows.Forms.Label
    Friend WithEvents lblField4 As System.Windows.Forms.Label
    Friend WithEvents lblField1 As System.Windows.Forms.Label
    Friend WithEvents lbloUser1 As System.Windows.Forms.Label
    ''' <summary>
    ''' This series is declared as 1, then 10 down to 2, and a second series below as 12 to 20, then
    ''' 11; declaration order here has no effect on layout.
    ''' </summary>
    Friend WithEvents lbloUser10 As System.Windows.Forms.Label
    Friend WithEvents lbloUser9 As System.Windows.Forms.Label
    Friend WithEvents lbloUser8 As System.Windows.Forms.Label
    Friend WithEvents lbloUser7 As System.Windows.Forms.Label
    Friend WithEvents lbloUser6 As System.Windows.Forms.Label
    Friend WithEvents lbloUser5 As System.Windows.Forms.Label
    Friend WithEvents lbloUser4 As System.Windows.Forms.Label
    Friend WithEvents lbloUser3 As System.Windows.Forms.Label
    Friend WithEvents lbloUser2 As System.Windows.Forms.Label
    Friend WithEvents lblField5 As System.Windows.Forms.Label
    Friend WithEvents lblField6 As System.Windows.Forms.Label
    Friend WithEvents lblField7 As System.Windows.Forms.Label
    Friend WithEvents lblField8 As System.Windows.Forms.Label
    Friend WithEvents lblField9 As System.Windows.Forms.Label
    Friend WithEvents lblField10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblReagent As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtReAgent As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The txtUser fields form one numbered series, 11 to 18, declared out of order, and each holds
    ''' free text.
    ''' </summary>
    Friend WithEvents txtUser17 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser18 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser12 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser13 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser14 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser15 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser16 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser11 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Numbers 19 and 20 of the same series use DateTimePicker instead of TextBox, so they carry a
    ''' DateTime value rather than a string.
    ''' </summary>
    Friend WithEvents dpkUser20 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dpkUser19 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbloUser12 As System.Windows.Forms.Label
    Friend WithEvents lbloUser13 As System.Windows.Forms.Label
    Friend WithEvents lbloUser14 As System.Windows.Forms.Label
    Friend WithEvents lbloUser15 As System.Windows.Forms.Label
    Friend WithEvents lbloUser16 As System.Windows.Forms.Label
    Friend WithEvents lbloUser17 As System.Windows.Forms.Label
    Friend WithEvents lbloUser18 As System.Windows.Forms.Label
    Friend WithEvents lbloUser19 As System.Windows.Forms.Label
    Friend WithEvents lbloUser20 As System.Windows.Forms.Label
    Friend WithEvents lbloUser11 As System.Windows.Forms.Label
    Friend WithEvents lblField12 As System.Windows.Forms.Label
    Friend WithEvents lblField13 As System.Windows.Forms.Label
    Friend WithEvents lblField14 As System.Windows.Forms.Label
    Friend WithEvents lblField15 As System.Windows.Forms.Label
    Friend WithEvents lblField16 As System.Windows.Forms.Label
    Friend WithEvents lblField17 As System.Windows.Forms.Label
    Friend WithEvents lblField18 As System.Windows.Forms.Label
    Friend WithEvents lblField19 As System.Windows.Forms.Label
    Friend WithEvents lblField20 As System.Windows.Forms.Label
    Friend WithEvents lblField11 As System.Windows.Forms.Label
    Friend WithEvents lblUser12 As System.Windows.Forms.Label
    Friend WithEvents lblUser13 As System.Windows.Forms.Label
    Friend WithEvents lblUser14 As System.Windows.Forms.Label
    Friend WithEvents lblUser15 As System.Windows.Forms.Label
    Friend WithEvents lblUser16 As System.Windows.Forms.Label
    Friend WithEvents lblUser17 As System.Windows.Forms.Label
    Friend WithEvents lblUser18 As System.Windows.Forms.Label
    Friend WithEvents lblUser11 As System.Windows.Forms.Label
    Friend WithEvents lblUser9 As System.Windows.Forms.Label

    ''' <summary>
    ''' SampleID is Public and starts at 0, so the creating code can set it before the form is
    ''' shown.
    ''' </summary>
    Public SampleID As Long
    ''' <summary>
    ''' A class-level Dim is Private, and the False initializer runs for each new instance, so a
    ''' reused form keeps whatever value it was left with.
    ''' </summary>
    Dim Cancel As Boolean = False
    Dim strSampleProjectName As String
    ''' <summary>
    ''' ProjectID is also Public and stays 0 unless the caller assigns it.
    ''' </summary>
    Public ProjectID As Integer = 0
    ''' <summary>
    ''' These Integer fields start at 0 and are Private, so only code inside this class can change
    ''' them.
    ''' </summary>
    Dim intOrigHeight As Integer
    Dim intUserFieldsTop As Integer
    Dim intOrigUserFieldsTop As Integer
    Dim intUserFieldsCol1LabelLeft As Integer
    Dim intUserFieldsCol2LabelLeft As Integer
    Dim intUserFieldsCol1DataLeft As Integer
    Dim intUserFieldsCol2DataLeft As Integer

    ''' <summary>
    ''' InitializeComponent must run first, because until it does every WithEvents control field is
    ''' Nothing and no event handler is attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True for an explicit Dispose call and False for a call from the finalizer;
        ' managed objects such as the container are released only in the True case.
        If disposing Then
            ' The check avoids a NullReferenceException when the form has no container to dispose,
            ' because components is never assigned in this class.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs for both values of disposing, so Form always gets to release its own
        ' handle and child controls.
        MyBase.Dispose(disposing)
    End Sub
End Class
