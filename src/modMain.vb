' Holds application-wide state as public module fields that forms read and write, and starts the
' program. StartApp creates the main form, gives its header areas the shared header colour, hides
' the config and admin ribbon groups, and runs the message loop on that form. ExitApp ends the
' loop.
Option Strict Off
Imports System

Module modMain
    Public FormInput As String
    Public LocType As Integer
    ''' <summary>
    ''' LockRecord writes this value into the username column of the locks table.
    ''' </summary>
    Public CurrentUser As String
    Public IsDemo As Boolean
    Public DemoExpired As Boolean = True
    Public SampleTypeQuick As Boolean = False
    Public MoveLocation As String
    Public SelectedLabel As String
    Public NewSampleType As String
    Public TestPrint As Boolean = False
    Public NewVersionInstalled As Boolean = False
    Public MsSqlConnectCancelled As Boolean
    Public bDevMode As Boolean = False

    Public BoxXDim As Integer
    Public BoxYDim As Integer
    Public BoxXAlp As Boolean
    Public BoxYAlp As Boolean
    Public Box1Dim As Boolean

    Public ElementType As String
    Public ElementRotation As Integer
    Public ElementPointSize As Double
    Public ElementHeight As Integer
    Public ElementTag As String

    Public LabelName As String
    Public SelectLabelName As String
    Public SelectLabelPrinter As String
    Public PrintLabelName As String
    Public PrintPrinterName As String
    Public PrintSampleNumber As String
    Public SubLocation As String
    Public AlertSearch As String

    ''' <summary>
    ''' modPrintLabel uses this as an index into the label printer's PaperSizes collection. An
    ''' out-of-range value falls back to the printer's default paper.
    ''' </summary>
    Public PaperSize As Integer

    ''' <summary>
    ''' The program's start (StartupObject VelvaTia.modMain): runs StartApp.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        StartApp()
    End Sub

    Public Sub StartApp()
        Dim frm As New Form1

        frm.BackColor = modForms.HeaderColor
        frm.splMain.Panel1.BackColor = modForms.HeaderColor
        frm.rbgrpConfig.Visible = False
        frm.rbgrpAdmin.Visible = False
        frm.txtSearchLocation.BackColor = modForms.HeaderColor

        ' Application.Run blocks until frm closes, so nothing after it runs while the app is open.
        Application.Run(frm)
        Exit Sub
    End Sub
    Public Sub ExitApp()
        Application.Exit()
    End Sub
    Public Function IsOs64() As Boolean
        ' IntPtr.Size describes the running process: it is 8 in a 64-bit process and 4 in a 32-bit
        ' one.
        If IntPtr.Size = 8 Then Return True
        Return False
    End Function
End Module
