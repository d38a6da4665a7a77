' Windows form that registers itself as an application-wide message filter and keeps public status
' flags and the current project selection, which starts at ID 0 named "(All)".
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region " Public Variables and Setup for E-Mail "

    Public SettingUp As Boolean = True
    Public GettingSamples As Boolean = False
    Public GettingLocations As Boolean = False
    Public MessageChecking As Boolean = False

    Public FlashState As Integer = 0

#End Region

    Public CurrentProjectID As Integer = 0
    Public CurrentProjectName As String = "(All)"

    Dim bMouseIsDown As Boolean = False

    Dim SelectedLocationType As Integer = 0

    Private SEL_CELL_COLOR As Color = Color.Wheat

    Public Sub New()
        ' From here on, the application's message loop passes each queued message to this form's
        ' PreFilterMessage before dispatching it.
        System.Windows.Forms.Application.AddMessageFilter(Me)
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Checked because the container stays Nothing unless the designer created it.
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
