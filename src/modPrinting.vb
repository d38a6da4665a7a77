' Prints labels for a comma-separated list of sample or location keys, taking each label's size,
' across count and element layout from the labels and labelelements tables. PrintLabel puts the
' label name, printer name and split key list into module state. PrintSampleLabel then prints one
' single-page PrintDocument after another until Counter reaches NumSamples. Its PrintPage handler,
' PrintSampleElements, fills one label per across slot and advances the shared Counter once per
' slot, so the loop and handler depend on Counter, SampleList, NumSamples and TestPrint staying in
' step. Barcodes and text are drawn in millimetre page units through DrawPicture, DrawLabelText
' and LabelTextSize.
Imports System.Drawing.Printing
Imports IDAutomation.Windows.Forms
Imports IDAutomation.Windows.Forms.LinearBarCode
Imports System.Drawing.Imaging

Module modPrinting


    Dim bc As Barcode
    Dim Matrix As IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode
    ''' <summary>
    ''' Keys to print, indexed by Counter in the PrintPage handler; a test print never reads it.
    ''' </summary>
    Dim SampleList() As String

    ''' <summary>
    ''' Target for Counter: the print loop stops once Counter is no longer below this value.
    ''' </summary>
    Dim NumSamples As Integer
    ''' <summary>
    ''' Index of the next key in SampleList, reset by PrintSampleLabel and advanced only by the
    ''' PrintPage handler, once per across slot.
    ''' </summary>
    Dim Counter As Integer

    Public Sub PrintLabel(LabelName As String, PrinterName As String, SampleNumbers As String, bTestPrint As Boolean)

        If LabelName = "" Then Exit Sub
        If PrinterName = "" Then Exit Sub
        If bTestPrint = False And SampleNumbers = "" Then Exit Sub

        PrintLabelName = LabelName
        PrintPrinterName = PrinterName

        SampleList = Split(SampleNumbers, ",")
        ' NumSamples is the upper bound of the split array, not its length: "A,B," splits into
        ' three elements with upper index 2, so keys A and B are printed.
        If bTestPrint Then NumSamples = 1 Else NumSamples = UBound(SampleList)

        PrintSampleLabel(bTestPrint)

    End Sub


    Private Sub PrintSampleLabel(bTestPrint As Boolean)

        Dim Across As Integer
        Dim Gap As Integer
        Dim lWidth As Integer
        Dim lHeight As Integer
        Dim dr As DataRow


        ' Each run starts from the first key; the handler moves Counter forward while the loop
        ' below waits on it.
        Counter = 0


        ' Do...Loop While runs the body before testing, so at least one page is always printed,
        ' even when NumSamples is 0.
        Do

            Dim pap As New PrintDocument
            pap.PrinterSettings.PrinterName = PrintPrinterName
            pap.PrinterSettings.DefaultPageSettings.Landscape = False

            pap.DocumentName = "Printing sample label...."


            'get label dimensions
            dr = GetDataRow("select * from labels where labelname='" & SqlTxt(PrintLabelName) & "';", False)
            ' The label row is read again on every page, and the handler reads it again for its
            ' own offsets.
            lHeight = dr("height")
            lWidth = dr("width")
            Across = dr("Across")
            Gap = dr("gap")
            dr = Nothing

            'convert to pixels
            lHeight = lHeight * 3.78
            ' The page spans every across slot plus a gap after each one: width 50, gap 2 and
            ' across 2 give (100 + 4) * 3.78 = 393.12, stored as 393.
            lWidth = (((lWidth * Across) + (Gap * Across)) * 3.78)


            'configure paper size dynamically from the label size stored in SSMS
            Try
                ' PaperSize takes width then height. If creating or assigning it throws, the page
                ' keeps the printer's default paper size.
                pap.DefaultPageSettings.PaperSize = New PaperSize(lHeight.ToString & "x" & lWidth.ToString, lWidth, lHeight)
            Catch
            End Try


            ' Set before every page, because the handler's Finally clears it after each page.
            TestPrint = bTestPrint

            ' A new PrintDocument is made on each pass, so each document has only this one handler
            ' attached.
            AddHandler pap.PrintPage, AddressOf PrintSampleElements

            ' The handler never sets HasMorePages, so each Print call yields exactly one page and
            ' advances Counter by one across count.
            pap.Print()


        Loop While Counter < NumSamples


    End Sub


    ''' <summary>
    ''' Draws one physical page. For each across slot that still has a key, it lays out every
    ''' element of the label, then logs history for sample labels. Any exception ends the run
    ''' through the Catch block.
    ''' </summary>
    Private Sub PrintSampleElements(sender As Object, ppea As System.Drawing.Printing.PrintPageEventArgs)


        Try


            Dim AcrossCount As Integer
            Dim Across As Integer
            Dim Gap As Integer
            Dim OffsetH As Integer
            Dim OffsetV As Integer
            Dim Scale As Double
            Dim LeftMargin As Integer

            Dim ElementText As String

            Dim Width As Integer
            Dim LabelType As String
            Dim dr As DataRow

            Dim dt As DataTable
            Dim eledr As DataRow

            Dim SampleFont As Font
            Dim X, Y As Integer
            Dim iWidth, iHeight As Double

            Dim PrintX As Integer
            Dim PrintY As Integer

            ' New barcode objects are created for every page, so settings from earlier elements do
            ' not carry over between pages.
            bc = New Barcode
            Matrix = New IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode

            Dim g As Graphics
            g = ppea.Graphics
            ' All drawing below is in millimetres, which is why coordinates are multiplied by
            ' Scale and why the drawing helpers convert to millimetres.
            g.PageUnit = GraphicsUnit.Millimeter
            g.PageScale = 1

            ' Stored coordinates are multiplied by this factor before drawing: x 100 with no
            ' offsets becomes CInt(26.45) = 26 millimetres.
            Scale = 0.2645

            ElementText = ""

            dr = GetDataRow("select * from labels where labelname='" & SqlTxt(PrintLabelName) & "';", False)

            OffsetH = dr("offseth")
            OffsetV = dr("offsetv")

            Across = dr("Across")
            ' An Integer compared with Nothing is compared with 0, so an across count of 0 is
            ' treated as 1.
            If Across = Nothing Then Across = 1

            Gap = dr("Gap")
            Width = dr("Width")
            LabelType = dr("LabelType")

            dr = Nothing

            For AcrossCount = 0 To (Across - 1)


                ' Slot 1 with offset 5, width 50 and gap 2 gives 5 + 196.56, stored as 202.
                ' Element positions then add x and OffsetH on top of this before scaling.
                LeftMargin = OffsetH + (AcrossCount * (Width + Gap) * 3.78)

                ' Slots past the last key stay blank, but Counter still advances for them below.
                If Counter < NumSamples Then

                    dt = GetDataTable("select * from labelelements where labelname='" & SqlTxt(PrintLabelName) & "';")

                    For Each eledr In dt.Rows


                        ' A non-empty datafield names the column whose value is printed. Otherwise
                        ' the element's fixeddata is printed as is.
                        If IsDBNull(eledr("datafield")) = False And eledr("datafield").ToString <> "" Then

                            'get data from samples table
                            If LabelType = "Sample" Then
                                ' The datafield text is both the selected column and the field
                                ' GetField reads back. "Sample" labels look up samples by
                                ' samplenumber; any other type looks up locations by longlocation.
                                ElementText = GetField("select " & eledr("datafield") & " from samples where samplenumber='" & SqlTxt(SampleList(Counter)) & "';", eledr("datafield").ToString, "str", False)
                            Else
                                ElementText = GetField("select " & eledr("datafield") & " from locations where longlocation='" & SqlTxt(SampleList(Counter)) & "';", eledr("datafield").ToString, "str", False)
                            End If

                        Else
                            ElementText = eledr("fixeddata").ToString
                        End If

                        ' Empty data prints as "xxxxx" rather than an empty barcode or text.
                        If ElementText = "" Then ElementText = "xxxxx"

                        Select Case eledr("elementtype").ToString

                            Case "Code128"

                                bc.Resolution = CType(0, Barcode.Resolutions)
                                bc.CheckCharacter = False
                                bc.ShowText = False
                                bc.SymbologyID = CType(2, Barcode.Symbologies)
                                bc.Code128Set = CType(0, Barcode.Code128CharacterSets)

                                bc.TopMarginCM = 0
                                bc.NarrowToWideRatio = "2"
                                ' The stored height is divided by 10 into centimetres, so 15 gives
                                ' a 1.5 cm bar.
                                bc.BarHeightCM = eledr("height") / 10

                                ' Test prints encode fixed digits instead of looked-up data.
                                If TestPrint Then bc.DataToEncode = "0123456789" Else bc.DataToEncode = ElementText

                                ' Only a rotation of exactly 90 rotates; any other value draws
                                ' upright.
                                If eledr("rotation") = 90 Then bc.RotationAngle = CType(1, Barcode.RotationAngles) Else bc.RotationAngle = CType(0, Barcode.RotationAngles)

                                Dim mBarcode As Image = bc.Picture
                                ' Position: stored x plus OffsetH plus LeftMargin, then scaled
                                ' into millimetres; y uses only OffsetV.
                                DrawPicture(g, mBarcode, CInt(((eledr("x") + OffsetH) + LeftMargin) * Scale), CInt(((eledr("y") + OffsetV)) * Scale))

                            Case "Matrix"


                                Matrix.Resolution = CType(0, DataMatrixBarcode.DataMatrixBarcode.Resolutions)
                                ' The element's height column sets the module size in mils for
                                ' Data Matrix, not a bar height.
                                Matrix.XDimensionMILS = CStr(eledr("height"))

                                If TestPrint Then Matrix.DataToEncode = "0123456789" Else Matrix.DataToEncode = ElementText

                                If eledr("rotation") = 90 Then Matrix.RotationAngle = CType(1, DataMatrixBarcode.DataMatrixBarcode.RotationAngles) Else Matrix.RotationAngle = CType(0, DataMatrixBarcode.DataMatrixBarcode.RotationAngles)

                                Dim mBarcode As Image = Matrix.Picture
                                DrawPicture(g, mBarcode, CInt(((eledr("x") + OffsetH) + LeftMargin) * Scale), CInt(((eledr("y") + OffsetV)) * Scale))


                            Case "Label"

                                SampleFont = New Font(eledr("font").ToString, CInt(eledr("pointsize")), FontStyle.Regular)

                                ' Assigning the scaled Double to an Integer rounds to whole
                                ' millimetres.
                                X = (((eledr("x") + OffsetH) + LeftMargin) * Scale)
                                Y = (((eledr("y") + OffsetV)) * Scale)

                                PrintX = X
                                PrintY = Y

                                ' The size is measured on the real text before any test
                                ' substitution, so rotation offsets use the data's size.
                                iWidth = LabelTextSize(ElementText, SampleFont).Width
                                iHeight = LabelTextSize(ElementText, SampleFont).Height

                                If TestPrint = True Then ElementText = "Test Label"

                                'rotation
                                If eledr("rotation") = 90 Then

                                    ' After RotateTransform(90), drawing at (Y, -X - h) lands at
                                    ' page point (X + h, Y). The rotated text then fills X to X +
                                    ' h across and runs down from Y, so its box still starts at
                                    ' (X, Y).
                                    PrintX = Y
                                    PrintY = 0 - X - CInt(iHeight)

                                    g.RotateTransform(90)

                                    DrawLabelText(g, ElementText.ToString, SampleFont, PrintX, PrintY)

                                    ' Clears the rotation so later elements draw unrotated; this
                                    ' method sets no other transform.
                                    g.ResetTransform()

                                Else

                                    DrawLabelText(g, ElementText.ToString, SampleFont, PrintX, PrintY)

                                End If


                        End Select

                    Next

                    dt = Nothing

                    ' History is written only for real prints of sample labels, once per key.
                    If TestPrint = False And LabelType = "Sample" Then
                        AddHistory(SampleList(Counter), "Label", "Label Printed", "", "")
                    End If

                End If
                ' Advances once per slot, whether or not the slot was printed, which is what ends
                ' the page loop.
                Counter += 1

            Next



        Catch ex As Exception
            ' A page that fails ends the run, so PrintSampleLabel's loop stops, and says why.
            Counter = NumSamples
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Cannot print label!")
        Finally

            ' Cleared after every page; PrintSampleLabel sets it again before the next one.
            TestPrint = False

        End Try

    End Sub


    ''' <summary>
    ''' Draws a barcode picture at its own physical size, in millimetres (the PageUnit of the label
    ''' pages). Mono's libgdiplus would take the picture's pixels for page units.
    ''' </summary>
    Friend Sub DrawPicture(g As Graphics, pic As Image, x As Single, y As Single)
        ' Pixels divided by DPI give inches, and times 25.4 give millimetres: 300 pixels at 300
        ' DPI draw 25.4 mm wide.
        g.DrawImage(pic, x, y, CSng(pic.Width / pic.HorizontalResolution * 25.4), CSng(pic.Height / pic.VerticalResolution * 25.4))
    End Sub

    ''' <summary>
    ''' Draws label text as a filled outline at the font's size, in the page units of the label
    ''' pages (millimetres). Mono's libgdiplus DrawString and MeasureString ignore PageUnit and
    ''' would give 96-dpi pixels where millimetres are meant.
    ''' </summary>
    Friend Sub DrawLabelText(g As Graphics, s As String, fnt As Font, x As Single, y As Single)
        Using p As New Drawing2D.GraphicsPath
            ' Points become millimetres through 25.4 / 72, so a 10-point font gives an em size of
            ' about 3.53 mm.
            p.AddString(s, fnt.FontFamily, fnt.Style, fnt.SizeInPoints * 25.4F / 72, New PointF(x, y), StringFormat.GenericDefault)
            g.FillPath(Brushes.Black, p)
        End Using
    End Sub

    ''' <summary>
    ''' Width and height, in millimetres, of label text drawn by DrawLabelText.
    ''' </summary>
    Friend Function LabelTextSize(s As String, fnt As Font) As SizeF
        Using p As New Drawing2D.GraphicsPath
            p.AddString(s, fnt.FontFamily, fnt.Style, fnt.SizeInPoints * 25.4F / 72, New PointF(0, 0), StringFormat.GenericDefault)
            Dim b As RectangleF = p.GetBounds()
            ' Right and Bottom are used instead of Width and Height, so the size includes any gap
            ' between the origin and the glyphs. This matches the extent DrawLabelText covers from
            ' its (x, y).
            Return New SizeF(b.Right, b.Bottom)
        End Using
    End Function

End Module
