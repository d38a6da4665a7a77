' Windows Form class declaring twenty labels and thirteen text boxes named txtUser1 to txtUser13,
' plus form-level state: twenty caption strings, a Changed flag and a public ProjectID. The
' constructor's only step is InitializeComponent. Dispose frees the components container only when
' disposing is True, then always hands off to the base Form.
Partial Public Class frmUserFields
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these controls' events, and
    ''' reassigning a field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label2399 As System.Windows.Forms.Label
    ''' <summary>
    ''' Declaration order differs from the numeric suffixes and has no effect on how the boxes are
    ''' laid out.
    ''' </summary>
    Friend WithEvents txtUser1 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser10 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser9 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser8 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser7 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser6 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser5 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser4 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser2 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser3 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtUser11 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser12 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser13 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Dim at class level makes these Private, and one As String applies to every name in the list,
    ''' so all twenty are Strings that start as Nothing.
    ''' </summary>
    Dim OldCaption1, OldCaption2, OldCaption3, OldCaption4, OldCaption5 As String
    Dim OldCaption6, OldCaption7, OldCaption8, OldCaption9, OldCaption10 As String
    Dim OldCaption11, OldCaption12, OldCaption13, OldCaption14, OldCaption15 As String
    Dim OldCaption16, OldCaption17, OldCaption18, OldCaption19, OldCaption20 As String
    ''' <summary>
    ''' Private flag that stays False until code sets it.
    ''' </summary>
    Dim Changed As Boolean
    ''' <summary>
    ''' Public and writable by any caller; it stays 0 unless set.
    ''' </summary>
    Public ProjectID As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components is Nothing when no container was created, so this check prevents a
            ' NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether or not disposing is True, so the base Form always does its own cleanup.
        MyBase.Dispose(disposing)
    End Sub

 End Class
