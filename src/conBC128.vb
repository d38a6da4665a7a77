''' <summary>
''' Code128 element of the label designer: hosts the barcode control bc, drawn at its printed size
''' times Multiply, and moves with the mouse like clsLabel. Mouse and double-click events of bc are
''' raised as this control's own, so the designer's handlers see the whole surface.
''' </summary>
Public Class conBC128
    Inherits UserControl

    Public WithEvents bc As New IDAutomation.Windows.Forms.LinearBarCode.Barcode
    ''' <summary>Zoom factor of the designer panel.</summary>
    Public Multiply As Integer = 1

    Private m_CurrentCursor As Cursor
    Private m_CursorOffset As Point
    Private m_Moving As Boolean

    Public Sub New()
        Me.Cursor = Cursors.Hand
        Me.BackColor = Color.White
        bc.Dock = DockStyle.Fill
        Me.Controls.Add(bc)
    End Sub

    ''' <summary>
    ''' Sizes the element to the barcode's printed size (3.78 pixels a millimetre, as the panel)
    ''' times Multiply, turned when the barcode is rotated.
    ''' </summary>
    Public Sub Redraw128()
        Dim pic As Image = bc.Picture
        Me.Width = Math.Max(1, CInt(pic.Width / pic.HorizontalResolution * 25.4 * 3.78 * Multiply))
        Me.Height = Math.Max(1, CInt(pic.Height / pic.VerticalResolution * 25.4 * 3.78 * Multiply))
        pic.Dispose()
        bc.Invalidate()
    End Sub

    Private Sub bc_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles bc.MouseDown
        OnMouseDown(e)
    End Sub

    Private Sub bc_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles bc.MouseMove
        OnMouseMove(e)
    End Sub

    Private Sub bc_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles bc.MouseUp
        OnMouseUp(e)
    End Sub

    Private Sub bc_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles bc.DoubleClick
        OnDoubleClick(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            m_CurrentCursor = Me.Cursor
            Me.Cursor = Cursors.SizeAll
            m_CursorOffset = e.Location
            m_Moving = True
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        If m_Moving Then
            Me.BringToFront()
            Dim New_point As Point = Me.Parent.PointToClient(Windows.Forms.Cursor.Position)
            Me.Location = New Point(New_point.X - m_CursorOffset.X, New_point.Y - m_CursorOffset.Y)
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        If m_Moving Then
            m_Moving = False
            Me.Cursor = m_CurrentCursor
        End If
        MyBase.OnMouseUp(e)
    End Sub

End Class
