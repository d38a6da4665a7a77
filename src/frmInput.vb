''' <summary>
''' Modal text prompt whose answer is handed back through the shared FormInput variable. Callers set
''' Caption, Prompt, DefaultText, MaxLength, InputCase and InputType before showing it. Each
''' keypress passes through the filter chosen by InputType. OK stores the text and sets DialogResult
''' to OK, and FormClosing blanks FormInput for every other way of closing, so Cancel and OK on an
''' empty box give the caller the same empty string.
''' </summary>
Public Class frmInput

    ' Key filters, each one a modKeys function.
    Public Enum eInputType
        AlphaNumeric
        AlphaNumericNoSpace
    End Enum

    Public Enum eInputCase
        Upper
        Mixed
    End Enum

    ''' <summary>
    ''' This selects which modKeys filter txtInput_KeyPress applies; the default allows spaces.
    ''' </summary>
    Public InputType As eInputType = eInputType.AlphaNumeric
    Private mInputCase As eInputCase = eInputCase.Mixed

    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
            lblHdr.Text = value
        End Set
    End Property

    Public Property Prompt() As String
        Get
            Return lblPrompt.Text
        End Get
        Set(ByVal value As String)
            lblPrompt.Text = value
        End Set
    End Property

    Public Property DefaultText() As String
        Get
            Return txtInput.Text
        End Get
        Set(ByVal value As String)
            txtInput.Text = value
        End Set
    End Property

    Public Property MaxLength() As Integer
        Get
            Return txtInput.MaxLength
        End Get
        Set(ByVal value As Integer)
            txtInput.MaxLength = value
        End Set
    End Property

    Public Property InputCase() As eInputCase
        Get
            Return mInputCase
        End Get
        Set(ByVal value As eInputCase)
            mInputCase = value
            ' Upper makes the box convert letters as they are typed, and cmdOK upper-cases the
            ' result again.
            If value = eInputCase.Upper Then txtInput.CharacterCasing = CharacterCasing.Upper
            If value = eInputCase.Mixed Then txtInput.CharacterCasing = CharacterCasing.Normal
        End Set
    End Property

    Private Sub frmInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetForm(Me)
        ' The default text is selected, so the first keystroke replaces it.
        txtInput.SelectAll()
        txtInput.Focus()
    End Sub

    Private Sub txtInput_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInput.KeyPress
        Select Case InputType
            Case eInputType.AlphaNumeric
                ' A True result from the filter sets Handled and blocks the character.
                e.Handled = KeysAlphaNumeric(e.KeyChar)
            Case eInputType.AlphaNumericNoSpace
                e.Handled = KeysAlphaNumericNoSpace(e.KeyChar)
        End Select
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Callers read the answer from FormInput.
        FormInput = txtInput.Text
        ' UCase makes the returned text upper case whatever the box holds when InputCase is Upper.
        If InputCase = eInputCase.Upper Then FormInput = UCase(FormInput)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmInput_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel or the close box: an empty FormInput tells the caller nothing was entered.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then FormInput = ""
    End Sub

End Class
