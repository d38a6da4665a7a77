' Stand-in for the IDAutomation barcode controls (IDAutomation.Windows.Forms.LinearBarCode.Barcode,
' Code128 only, and IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode), with only the
' members this program calls. ZXing.Net encodes the symbol; Picture gives a Bitmap whose resolution
' makes it print at its true size (the real controls give a Metafile, which Mono's libgdiplus cannot
' record); on screen the control draws the symbol over its whole client area.
Imports ZXing
Imports ZXing.Common

Namespace Global.IDAutomation.Windows.Forms

    ''' <summary>
    ''' Encodes with ZXing and draws the module grid, shared by both controls.
    ''' </summary>
    Friend Module BarcodeDrawing

        ''' <summary>
        ''' One bit per module: a Code128 symbol is a single row, a Data Matrix a square or
        ''' rectangle. Empty data gives Nothing.
        ''' </summary>
        Friend Function Encode(ByVal data As String, ByVal format As BarcodeFormat, ByVal quietModules As Integer) As BitMatrix
            If data Is Nothing OrElse data = "" Then Return Nothing
            Dim hints As New Dictionary(Of EncodeHintType, Object)
            hints(EncodeHintType.MARGIN) = quietModules
            If format = BarcodeFormat.DATA_MATRIX Then hints(EncodeHintType.DATA_MATRIX_SHAPE) = ZXing.Datamatrix.Encoder.SymbolShapeHint.FORCE_SQUARE
            Dim m As BitMatrix = New MultiFormatWriter().encode(data, format, 0, 0, hints)
            If format = BarcodeFormat.DATA_MATRIX AndAlso quietModules > 0 Then
                ' The Data Matrix writer adds no quiet zone of its own.
                Dim q As New BitMatrix(m.Width + 2 * quietModules, m.Height + 2 * quietModules)
                For r As Integer = 0 To m.Height - 1
                    For c As Integer = 0 To m.Width - 1
                        If m(c, r) Then q(c + quietModules, r + quietModules) = True
                    Next
                Next
                m = q
            End If
            Return m
        End Function

        ''' <summary>
        ''' Size of the drawn symbol, in the units of moduleW/moduleH (a Code128 row is moduleH
        ''' high, its bar height).
        ''' </summary>
        Friend Function SymbolSize(ByVal m As BitMatrix, ByVal moduleW As Double, ByVal moduleH As Double, ByVal top As Double, ByVal rotate90 As Boolean) As SizeF
            If m Is Nothing Then Return New SizeF(0, 0)
            Dim w As Double = m.Width * moduleW
            Dim h As Double = m.Height * moduleH + top
            If rotate90 Then Return New SizeF(CSng(h), CSng(w))
            Return New SizeF(CSng(w), CSng(h))
        End Function

        ''' <summary>
        ''' Fills one rectangle per run of dark modules, in the current units of g. Rotated 90
        ''' degrees clockwise, module column c lands on row c and module row r on column
        ''' (rows - 1 - r).
        ''' </summary>
        Friend Sub DrawModules(ByVal g As Graphics, ByVal m As BitMatrix, ByVal x0 As Double, ByVal y0 As Double, ByVal moduleW As Double, ByVal moduleH As Double, ByVal top As Double, ByVal rotate90 As Boolean)
            If m Is Nothing Then Exit Sub
            For r As Integer = 0 To m.Height - 1
                Dim c As Integer = 0
                Do While c < m.Width
                    If m(c, r) Then
                        Dim run As Integer = 1
                        Do While c + run < m.Width AndAlso m(c + run, r)
                            run += 1
                        Loop
                        If rotate90 Then
                            g.FillRectangle(Brushes.Black, CSng(x0 + (m.Height - 1 - r) * moduleH), CSng(y0 + c * moduleW), CSng(moduleH), CSng(run * moduleW))
                        Else
                            g.FillRectangle(Brushes.Black, CSng(x0 + c * moduleW), CSng(y0 + top + r * moduleH), CSng(run * moduleW), CSng(moduleH))
                        End If
                        c += run
                    Else
                        c += 1
                    End If
                Loop
            Next
        End Sub

        ''' <summary>
        ''' Draws the symbol, white background included, into a Bitmap of PixelsPerModule pixels a
        ''' module, whose resolution is set so that it measures its printed size. Mono's libgdiplus
        ''' cannot record a Metafile, so the picture is a Bitmap.
        ''' </summary>
        Friend Function MakePicture(ByVal m As BitMatrix, ByVal moduleWmm As Double, ByVal moduleHmm As Double, ByVal topmm As Double, ByVal rotate90 As Boolean) As Image
            Const PixelsPerModule As Integer = 8
            Dim dpi As Double = PixelsPerModule * 25.4 / moduleWmm
            Dim pxmm As Double = dpi / 25.4
            Dim sz As SizeF = SymbolSize(m, PixelsPerModule, moduleHmm * pxmm, topmm * pxmm, rotate90)
            Dim bmp As New Bitmap(Math.Max(1, CInt(Math.Ceiling(sz.Width))), Math.Max(1, CInt(Math.Ceiling(sz.Height))))
            bmp.SetResolution(CSng(dpi), CSng(dpi))
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                DrawModules(g, m, 0, 0, PixelsPerModule, moduleHmm * pxmm, topmm * pxmm, rotate90)
            End Using
            Return bmp
        End Function

        ''' <summary>
        ''' Paints the symbol stretched over a control's client area.
        ''' </summary>
        Friend Sub PaintOn(ByVal g As Graphics, ByVal area As Rectangle, ByVal m As BitMatrix, ByVal moduleW As Double, ByVal moduleH As Double, ByVal top As Double, ByVal rotate90 As Boolean)
            g.FillRectangle(Brushes.White, area)
            Dim sz As SizeF = SymbolSize(m, moduleW, moduleH, top, rotate90)
            If sz.Width <= 0 OrElse sz.Height <= 0 Then Exit Sub
            Dim fx As Double = area.Width / sz.Width
            Dim fy As Double = area.Height / sz.Height
            DrawModules(g, m, area.X, area.Y, moduleW * If(rotate90, fy, fx), moduleH * If(rotate90, fx, fy), top * If(rotate90, fx, fy), rotate90)
        End Sub

    End Module

End Namespace

Namespace Global.IDAutomation.Windows.Forms.LinearBarCode

    ''' <summary>
    ''' Linear barcode control; only Code128 (SymbologyID 2) is made here.
    ''' </summary>
    Public Class Barcode
        Inherits System.Windows.Forms.Control

        Public Enum Resolutions
            Screen = 0
        End Enum

        Public Enum Symbologies
            Code128 = 2
        End Enum

        Public Enum Code128CharacterSets
            Auto = 0
        End Enum

        Public Enum RotationAngles
            _0 = 0
            _90 = 1
        End Enum

        Public Property Resolution As Resolutions = Resolutions.Screen
        ''' <summary>Code128 always carries its own check character; this adds none.</summary>
        Public Property CheckCharacter As Boolean
        ''' <summary>Only False is used; no text line is drawn.</summary>
        Public Property ShowText As Boolean
        Public Property SymbologyID As Symbologies = Symbologies.Code128
        ''' <summary>ZXing picks the character sets itself.</summary>
        Public Property Code128Set As Code128CharacterSets = Code128CharacterSets.Auto
        Public Property NarrowToWideRatio As Single = 2
        Public Property TopMarginCM As Single = 0
        Public Property BarHeightCM As Single = 1
        ''' <summary>Width of the narrowest bar.</summary>
        Private Const XDimensionCM As Single = 0.03

        Private _data As String = ""
        Private _angle As RotationAngles = RotationAngles._0

        Public Property DataToEncode As String
            Get
                Return _data
            End Get
            Set(ByVal value As String)
                _data = value
                Invalidate()
            End Set
        End Property

        Public Property RotationAngle As RotationAngles
            Get
                Return _angle
            End Get
            Set(ByVal value As RotationAngles)
                _angle = value
                Invalidate()
            End Set
        End Property

        Private Function Symbol() As BitMatrix
            Return BarcodeDrawing.Encode(_data, BarcodeFormat.CODE_128, 10)
        End Function

        ''' <summary>The symbol at its printed size, in millimetres.</summary>
        Public ReadOnly Property Picture As Image
            Get
                Return BarcodeDrawing.MakePicture(Symbol(), XDimensionCM * 10, BarHeightCM * 10, TopMarginCM * 10, _angle <> RotationAngles._0)
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            BarcodeDrawing.PaintOn(e.Graphics, ClientRectangle, Symbol(), XDimensionCM, BarHeightCM, TopMarginCM, _angle <> RotationAngles._0)
        End Sub

    End Class

End Namespace

Namespace Global.IDAutomation.Windows.Forms.DataMatrixBarcode

    ''' <summary>
    ''' Data Matrix (ECC 200) control. The symbol size is chosen from the data, square.
    ''' </summary>
    Public Class DataMatrixBarcode
        Inherits System.Windows.Forms.Control

        Public Enum Resolutions
            Screen = 0
        End Enum

        Public Enum RotationAngles
            _0 = 0
            _90 = 1
        End Enum

        Public Property Resolution As Resolutions = Resolutions.Screen
        Public Property ResolutionPrinterToUse As String = ""
        Public Property EncodingMode As Integer
        Public Property PreferredFormat As Integer

        ''' <summary>Module size; XDimensionMILS is the same value in thousandths of an inch.</summary>
        Public Property XDimensionCM As Single = 0.0254

        Public Property XDimensionMILS As Single
            Get
                Return CSng(XDimensionCM / 0.00254)
            End Get
            Set(ByVal value As Single)
                XDimensionCM = CSng(value * 0.00254)
                Invalidate()
            End Set
        End Property

        Private _data As String = ""
        Private _angle As RotationAngles = RotationAngles._0

        Public Property DataToEncode As String
            Get
                Return _data
            End Get
            Set(ByVal value As String)
                _data = value
                Invalidate()
            End Set
        End Property

        Public Property RotationAngle As RotationAngles
            Get
                Return _angle
            End Get
            Set(ByVal value As RotationAngles)
                _angle = value
                Invalidate()
            End Set
        End Property

        Private Function Symbol() As BitMatrix
            Return BarcodeDrawing.Encode(_data, BarcodeFormat.DATA_MATRIX, 1)
        End Function

        ''' <summary>The symbol at its printed size, in millimetres.</summary>
        Public ReadOnly Property Picture As Image
            Get
                Return BarcodeDrawing.MakePicture(Symbol(), XDimensionCM * 10, XDimensionCM * 10, 0, _angle <> RotationAngles._0)
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
            BarcodeDrawing.PaintOn(e.Graphics, ClientRectangle, Symbol(), XDimensionCM, XDimensionCM, 0, _angle <> RotationAngles._0)
        End Sub

    End Class

End Namespace
