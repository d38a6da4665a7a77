Option Compare Binary
Option Explicit On
Option Strict On

''' <summary>
''' A Label that draws its text rotated by a set angle. It can be dragged inside its parent with the
''' left mouse button, optionally snapping to a 4-pixel grid.
''' </summary>
Public Class clsLabel
    Inherits Label
    Private m_CurrentCursor As Cursor
    Private m_CursorOffset As Point
    Private m_Moving As Boolean

    Private _MouseDown As Boolean

    Public RealX As Double
    Public RealY As Double
    Public RealSize As Double
    Public Zoom As Double
    Public DatabaseField As String
    Public SnapToGrid As Boolean
    Private RotationAngle As Integer
    Private QuadrantMode As Boolean

    ''' <summary>
    ''' Setting the angle repaints at once, which also resizes the label at right angles.
    ''' </summary>
    Public Property pRotaionAngle() As Integer
        Get
            Return RotationAngle
        End Get
        Set(ByVal value As Integer)
            RotationAngle = value
            Refresh()
        End Set
    End Property
    Public Property pQuadrantMode() As Boolean
        Get
            Return QuadrantMode
        End Get
        Set(ByVal value As Boolean)
            QuadrantMode = value
            Refresh()
        End Set
    End Property

    Public Sub New()
        SetupNewLabel()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim X_rotate As Double
        Dim text_width, text_height As Double
        Dim brush As Brush
        Dim Size_object As SizeF

        text_width = e.Graphics.MeasureString(Text, Me.Font).Width
        text_height = e.Graphics.MeasureString(Text, Me.Font).Height
        ' Degrees are converted to radians for the offset math. RotateTransform below takes the
        ' raw angle, which is the same rotation modulo 360.
        X_rotate = (Me.RotationAngle Mod 360) / 180 * Math.PI
        brush = New SolidBrush(Me.ForeColor)
        ' Moves the origin so the rotated text is centred. At 0° the offset is ((W - w)/2, (H -
        ' h)/2). At 90° it is ((W + h)/2, (H - w)/2), because the text then runs downward and
        ' extends h pixels left of the origin.
        e.Graphics.TranslateTransform(CInt((Me.ClientRectangle.Width + text_height * Math.Sin(X_rotate) - _
            text_width * Math.Cos(X_rotate)) / 2), CInt((Me.ClientRectangle.Height - text_height * _
            Math.Cos(X_rotate) - text_width * Math.Sin(X_rotate)) / 2))
        e.Graphics.RotateTransform(Me.RotationAngle)
        e.Graphics.DrawString(Me.Text, Me.Font, brush, 0, 0)
        brush.Dispose()
        e.Graphics.ResetTransform()
        Size_object = New SizeF()
        ' Measures with a 1000-pixel layout width. The label is resized only at exactly 0, 90, 180
        ' or 270 degrees, swapping width and height for the vertical cases; any other angle keeps
        ' the current size.
        Size_object = e.Graphics.MeasureString(Me.Text, Me.Font, 1000)
        If Me.RotationAngle = 0 Or Me.RotationAngle = 180 Then
            Me.Width = CInt(Size_object.Width)
            Me.Height = CInt(Size_object.Height)
        End If
        If Me.RotationAngle = 90 Or Me.RotationAngle = 270 Then
            Me.Width = CInt(Size_object.Height)
            Me.Height = CInt(Size_object.Width)
        End If
    End Sub

    Private Sub SetupNewLabel()
        Me.Cursor = Cursors.Hand
        Me.BackColor = Color.White
        Me.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        ' AutoSize is off, so only OnPaint's resizing sets the size.
        Me.AutoSize = False
        Me.Refresh()
    End Sub

    Private Sub MovableLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            m_CurrentCursor = Me.Cursor
            Me.Cursor = Cursors.SizeAll
            ' e.Location is relative to the label, so subtracting this offset while dragging keeps
            ' the grabbed point under the cursor.
            m_CursorOffset = e.Location
            m_Moving = True
        End If
    End Sub

    Private Sub MovableLabel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Runs on every mouse move over the label, even when no drag is in progress.
        Me.BringToFront()
        If m_Moving Then
            Dim New_point As Point

            New_point = Me.Parent.PointToClient(Windows.Forms.Cursor.Position)
            New_point = New Point(New_point.X - m_CursorOffset.X, New_point.Y - m_CursorOffset.Y)
            If Me.SnapToGrid Then
                Dim A As Integer
                Dim B As Integer

                ' CInt rounds halves to even, so each coordinate goes to a nearby multiple of 4. X
                ' = 11 gives 2.75, then 3, then 12. X = 10 gives 2.5, then 2, then 8. X = 14 gives
                ' 3.5, then 4, then 16.
                A = CInt(New_point.X / 4)
                A = A * 4
                B = CInt(New_point.Y / 4)
                B = B * 4
                New_point.X = A
                New_point.Y = B
            End If
            Me.Location = New_point
        End If
    End Sub

    Private Sub MovableLabel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If m_Moving Then
            ' Restores the cursor saved at the left-button press, only if a drag was started.
            Me.Cursor = m_CurrentCursor
        End If
        m_Moving = False
    End Sub

End Class
