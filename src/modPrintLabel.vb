' Prints sample and location labels on the label printer named in the registry, with layouts from
' the labels table. Module fields carry state between the public entry points and the PrintPage
' handlers. GetLabelDetails loads positions, offsets and sizes, then GetSampleDetails or
' GetLocationDetails fills the texts, and the handler draws a DataMatrix barcode and text at each
' position that is not (0, 0). PrintSample prints one page per document and shares Counter with
' its handler to walk the id list. Positions are in millimetres because the handlers set PageUnit
' to Millimeter.
Option Explicit On
Option Strict Off
Imports System.Drawing.Imaging

Module modPrintLabel
    Dim Sn As String
    Dim Bn As String
    Dim Uf As String
    Dim LcID As String
    Dim LnLc As String
    Dim Lab As String
    ''' <summary>
    ''' Each pair is an element's position on the label in millimetres. A pair of (0, 0) means that
    ''' element is not printed.
    ''' </summary>
    Dim bc1x, bc1y, bc2x, bc2y, hrx, hry, bnx, bny, ufx, ufy As Integer
    Dim BarCodePointSize As Double

    Dim OffsetH As Integer
    Dim OffsetV As Integer
    Dim Across As Integer
    Dim Rotate As Boolean
    Dim Gap As Integer
    Dim Counter As Integer
    Dim Width As Integer
    Dim Height As Integer

    Dim OSampleNumber As Integer
    Dim OQty As Integer
    ''' <summary>
    ''' Holds samples table ids, which GetSampleDetails uses in id= queries, not sample numbers.
    ''' </summary>
    Dim sns() As String


    Private Sub GetLabelDetails()
        Dim dr As DataRow

        ' Lab must be set first. PrintSample and PrintLocation both assign it before calling this.
        dr = GetDataRow("select * from labels where labelname='" & modADO.SqlTxt(Lab) & "';", False)

        bc1x = dr.Item("bc1left")
        bc1y = dr.Item("bc1top")
        bc2x = dr.Item("bc2left")
        bc2y = dr.Item("bc2top")
        hrx = dr.Item("hrleft")
        hry = dr.Item("hrtop")
        bnx = dr.Item("bnleft")
        bny = dr.Item("bntop")
        ufx = dr.Item("ufleft")
        ufy = dr.Item("uftop")
        OffsetH = dr.Item("offseth")
        OffsetV = dr.Item("offsetv")
        Across = dr.Item("Across")
        Rotate = dr.Item("Rotate")
        Gap = dr.Item("Gap")
        Width = dr.Item("Width")
        Height = dr.Item("Height")

        ' A null or zero size falls back to 0.02, which becomes the barcode's XDimensionCM.
        If IsDBNull(dr.Item("barcodepointsize")) Then
            BarCodePointSize = CDbl(".02")
        Else
            BarCodePointSize = CDbl(dr.Item("barcodepointsize").ToString)
        End If

        If BarCodePointSize = 0 Then BarCodePointSize = CDbl(".02")
        dr = Nothing


    End Sub


    Public Sub PrintSample(ByVal SnList As String, ByVal LabelName As String)
        Dim pd As System.Drawing.Printing.PrintDocument
        Dim ppea As System.Drawing.Printing.PrintPageEventArgs

        Counter = 0

        ' The last character is dropped before splitting, so the list is expected to end with a
        ' comma. For example, "12,15," gives sns {"12","15"} and OQty 2.
        SnList = modStrings.GetLeft(SnList, Len(SnList) - 1)
        sns = Split(SnList, ",", -1, CompareMethod.Binary)
        OQty = UBound(sns) + 1

        Dim LabelPrinter As String = modReg.GetReg("Settings", "LabelPrinter", "x")


        Lab = LabelName
        GetLabelDetails()

        ' Each pass prints a one-page document, and the handler advances Counter once per column,
        ' Across times. For example, OQty 5 and Across 2 print ids 0–1, 2–3, then 4, and Counter
        ' ends at 6. Across must be at least 1, or Counter never moves and the loop does not end.
        Do

            pd = New System.Drawing.Printing.PrintDocument

            pd.PrinterSettings.PrinterName = LabelPrinter
            pd.PrinterSettings.DefaultPageSettings.Landscape = False

            ' An invalid PaperSize index is ignored and the printer's default paper is kept.
            Try
                pd.DefaultPageSettings.PaperSize = pd.PrinterSettings.PaperSizes(PaperSize)
            Catch : End Try

            Dim ct As Integer = pd.PrinterSettings.PaperSizes.Count

            pd.DocumentName = "Printing label...."
            AddHandler pd.PrintPage, AddressOf PrintSampleLabel

            pd.Print()

        Loop Until Counter >= OQty

    End Sub
    Private Sub PrintSampleLabel(ByVal sender As Object, ByVal ppea As System.Drawing.Printing.PrintPageEventArgs)
        Dim bc As New IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode
        Dim bco As Image
        Dim FontBc As Font
        Dim GrDr As Graphics

        ' The printer name is read from the registry again on every page and used for the
        ' barcode's resolution.
        Dim LabelPrinter As String = modReg.GetReg("Settings", "LabelPrinter", "x")

        With bc
            .ResolutionPrinterToUse = LabelPrinter
            .EncodingMode = 0
            .PreferredFormat = 1
            .XDimensionCM = BarCodePointSize
        End With

        FontBc = New Font("Tahoma", 6, FontStyle.Bold)
        GrDr = ppea.Graphics
        Dim i As Integer, j As Integer, k As Integer, z As Integer
        Dim v As Integer
        ' The rotation is applied before the unit is set. In rotated mode, labels are placed by
        ' the v offset below instead of by k.
        If Rotate = True Then GrDr.RotateTransform(90)

        GrDr.PageUnit = GraphicsUnit.Millimeter
        GrDr.PageScale = 1

        For j = 0 To Across - 1
            ' k is where column j starts on an unrotated page. For example, OffsetH 2, Width 30
            ' and Gap 3 put column 0 at 2 mm and column 1 at 35 mm.
            k = OffsetH + (j * (Width + Gap))
            If Counter < OQty Then
                ' Overwrites the module fields Sn, Bn and Uf, so it must run before the barcode
                ' and text are drawn.
                GetSampleDetails(sns(Counter)) 'puts sample details into vars
                bc.DataToEncode = Sn 'puts sample number into barcode
                bco = bc.Picture


                If Rotate = True Then
                    ' For example, Height 25 and Gap 3 give v 28 for the first label and 56 for
                    ' the second, shifting each label's elements by that many millimetres.
                    v = (Height + Gap) * (j + 1)

                    If Not (bc1x = 0 And bc1y = 0) Then DrawPicture(GrDr, bco, bc1x + OffsetH, bc1y + OffsetV - v)
                    If Not (bc2x = 0 And bc2y = 0) Then DrawPicture(GrDr, bco, bc2x + OffsetH, bc2y + OffsetV - v)
                    If Not (hrx = 0 And hry = 0) Then DrawLabelText(GrDr, Sn, FontBc, hrx + OffsetH, hry + OffsetV - v)
                    If Not (bnx = 0 And bny = 0) Then DrawLabelText(GrDr, Bn, FontBc, bnx + OffsetH, bny + OffsetV - v)
                    If Not (ufx = 0 And ufy = 0) Then DrawLabelText(GrDr, Uf, FontBc, ufx + OffsetH, ufy + OffsetV - v)
                Else
                    If Not (bc1x = 0 And bc1y = 0) Then DrawPicture(GrDr, bco, bc1x + k, bc1y + OffsetV)
                    If Not (bc2x = 0 And bc2y = 0) Then DrawPicture(GrDr, bco, bc2x + k, bc2y + OffsetV)
                    If Not (hrx = 0 And hry = 0) Then DrawLabelText(GrDr, Sn, FontBc, hrx + k, hry + OffsetV)
                    If Not (bnx = 0 And bny = 0) Then DrawLabelText(GrDr, Bn, FontBc, bnx + k, bny + OffsetV)
                    If Not (ufx = 0 And ufy = 0) Then DrawLabelText(GrDr, Uf, FontBc, ufx + k, ufy + OffsetV)
                End If
                ' One history entry is written per label actually drawn. Empty slots on the last
                ' page write nothing.
                AddHistory(Sn, "Label", "Label Printed", "", "")
            End If
            ' Counter rises even for empty slots, so it can pass OQty; the loop in PrintSample
            ' therefore tests >=.
            Counter = Counter + 1
        Next
        FontBc.Dispose()

    End Sub
    Private Sub GetSampleDetails(ByVal SampleID As String)
        ' The id is parsed as a Long and rewritten with invariant culture before it is joined into
        ' the queries. A non-numeric id throws FormatException instead of reaching SQL.
        SampleID = Long.Parse(SampleID, Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
        Select Case DbType
            Case "ACCESS"
                Sn = GetField("select [samplenumber] from samples where id=" & SampleID & ";", "SampleNumber", "str", False)
                Bn = GetField("select [batchnumber] from samples where id=" & SampleID & ";", "BatchNumber", "str", False)
                ' Uf is found in three steps: the label's userfield caption, then the column name
                ' with that caption, then that column's value for the sample. Each step feeds the
                ' next through Uf.
                Uf = GetField("select [userfield] from labels where labelname='" & modADO.SqlTxt(Lab) & "';", "UserField", "str", False)
                Uf = GetField("select [colname] from columns where colcaption='" & modADO.SqlTxt(Uf) & "';", "ColName", "str", False)
                Uf = GetField("select " & QuoteColumn(Uf, "[", "]") & " from samples where id=" & SampleID & ";", Uf, "str", False)

            Case "MSSQL"
                Sn = GetField("select samplenumber from samples where id=" & SampleID & ";", "SampleNumber", "str", False)
                Bn = GetField("select batchnumber from samples where id=" & SampleID & ";", "BatchNumber", "str", False)
                Uf = GetField("select userfield from labels where labelname='" & modADO.SqlTxt(Lab) & "';", "UserField", "str", False)
                Uf = GetField("select colname from columns where colcaption='" & modADO.SqlTxt(Uf) & "';", "ColName", "str", False)
                Uf = GetField("select " & QuoteColumn(Uf, "[", "]") & " from samples where id=" & SampleID & ";", Uf, "str", False)

            Case "MYSQL"
                Sn = GetField("select samplenumber from samples where id=" & SampleID & ";", "SampleNumber", "str", False)
                Bn = GetField("select batchnumber from samples where id=" & SampleID & ";", "BatchNumber", "str", False)
                Uf = GetField("select userfield from labels where labelname='" & modADO.SqlTxt(Lab) & "';", "UserField", "str", False)
                Uf = GetField("select colname from columns where colcaption='" & modADO.SqlTxt(Uf) & "';", "ColName", "str", False)
                ' MySQL quotes identifiers with backticks where the other two database types use
                ' brackets.
                Uf = GetField("select " & QuoteColumn(Uf, "`", "`") & " from samples where id=" & SampleID & ";", Uf, "str", False)
        End Select
    End Sub
    ''' <summary>
    ''' Doubles any closing delimiter inside the name. For example, a]b with brackets becomes
    ''' [a]]b], and Nothing becomes [].
    ''' </summary>
    Private Function QuoteColumn(ByVal name As String, ByVal opening As String, ByVal closing As String) As String
        If name Is Nothing Then name = ""
        Return opening & name.Replace(closing, closing & closing) & closing
    End Function
    ''' <summary>
    ''' Prints a single label per call, with no Counter loop and no history entry.
    ''' </summary>
    Public Sub PrintLocation(ByVal loc As String, ByVal LabelName As String)
        Dim pd As System.Drawing.Printing.PrintDocument
        Dim ppea As System.Drawing.Printing.PrintPageEventArgs

        Dim LabelPrinter As String = modReg.GetReg("Settings", "LabelPrinter", "x")

        Lab = LabelName
        GetLabelDetails()
        GetLocationDetails(loc)

        pd = New System.Drawing.Printing.PrintDocument

        pd.PrinterSettings.PrinterName = LabelPrinter
        pd.PrinterSettings.DefaultPageSettings.Landscape = False

        Try
            pd.DefaultPageSettings.PaperSize = pd.PrinterSettings.PaperSizes(PaperSize)
        Catch : End Try

        pd.DocumentName = "Printing label...."
        AddHandler pd.PrintPage, AddressOf PrintLocationLabel

        pd.Print()
    End Sub
    Private Sub PrintLocationLabel(ByVal sender As Object, ByVal ppea As System.Drawing.Printing.PrintPageEventArgs)
        Dim bc As New IDAutomation.Windows.Forms.DataMatrixBarcode.DataMatrixBarcode
        Dim bco As Image
        Dim FontBc As Font
        Dim GrDr As Graphics

        Dim LabelPrinter As String = modReg.GetReg("Settings", "LabelPrinter", "x")

        With bc
            .ResolutionPrinterToUse = LabelPrinter
            .EncodingMode = 0
            .PreferredFormat = 1
            .XDimensionCM = BarCodePointSize
        End With

        FontBc = New Font("Tahoma", 6, FontStyle.Bold)
        GrDr = ppea.Graphics

        GrDr.PageUnit = GraphicsUnit.Millimeter
        GrDr.PageScale = 1

        ' The barcode and the hr text both show the location id, and the bn position shows the
        ' location's name. The uf position is not used for locations.
        bc.DataToEncode = LcID
        bco = bc.Picture

        Dim k As Integer
        k = OffsetH

        If Not (bc1x = 0 And bc1y = 0) Then DrawPicture(GrDr, bco, bc1x + k, bc1y + OffsetV)
        If Not (bc2x = 0 And bc2y = 0) Then DrawPicture(GrDr, bco, bc2x + k, bc2y + OffsetV)
        If Not (hrx = 0 And hry = 0) Then DrawLabelText(GrDr, LcID, FontBc, hrx + k, hry + OffsetV)
        If Not (bnx = 0 And bny = 0) Then DrawLabelText(GrDr, LnLc, FontBc, bnx + k, bny + OffsetV)
        FontBc.Dispose()
    End Sub
    Private Sub GetLocationDetails(ByVal loc As String)
        LcID = loc
        ' The name is looked up by locationid, with loc passed through SqlTxt before it is quoted.
        LnLc = modADO.GetField("select location from locations where locationid='" & modADO.SqlTxt(loc) & "';", "location", "str", False)
    End Sub
End Module
