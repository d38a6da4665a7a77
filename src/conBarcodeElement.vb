''' <summary>
''' A barcode element of the label designer (conBC128, conMatrix): hosts a barcode control, drawn at
''' its printed size times Multiply, and moves with the mouse like clsLabel. Mouse and double-click
''' events of the barcode are raised as this control's own, so the designer's handlers see the whole
''' surface.
''' </summary>
Public Class conBarcodeElement
    Inherits UserControl

    ''' <summary>Zoom factor of the designer panel.</summary>
    Public Multiply As Integer = 1

    Private m_CurrentCursor As Cursor
    Private m_CursorOffset As Point
    Private m_Moving As Boolean

    Protected ReadOnly Barcode As Control

    Protected Sub New(ByVal barcode As Control)
        Me.Barcode = barcode
        Me.Cursor = Cursors.Hand
        Me.BackColor = Color.White
        barcode.Dock = DockStyle.Fill
        Me.Controls.Add(barcode)
        AddHandler barcode.MouseDown, Sub(s, e) OnMouseDown(e)
        AddHandler barcode.MouseMove, Sub(s, e) OnMouseMove(e)
        AddHandler barcode.MouseUp, Sub(s, e) OnMouseUp(e)
        AddHandler barcode.DoubleClick, Sub(s, e) OnDoubleClick(e)
    End Sub

    ''' <summary>
    ''' Sizes the element to the barcode's printed size (3.78 pixels a millimetre, as the panel)
    ''' times Multiply, turned when the barcode is rotated.
    ''' </summary>
    Protected Sub Redraw(ByVal pic As Image)
        Me.Width = Math.Max(1, CInt(pic.Width / pic.HorizontalResolution * 25.4 * 3.78 * Multiply))
        Me.Height = Math.Max(1, CInt(pic.Height / pic.VerticalResolution * 25.4 * 3.78 * Multiply))
        pic.Dispose()
        Barcode.Invalidate()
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
