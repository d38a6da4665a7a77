Imports System.Linq
Imports System.Drawing
Imports VelvaTia

''' <summary>
''' Label jobs (design, export/import, sample and test labels) on a copy of the demo template
''' (JobTest). Pages are drawn by modPrinting's own page handler onto a 300 dpi bitmap (Mono's
''' PrintDocument needs an installed printer) and read back with ZXing.
''' </summary>
<Collection("VelvaTia module state")>
Public Class LabelTests
    Inherits JobTest

    Private ReadOnly xmlFile As String = Path.Combine(Path.GetTempPath(), "vt-label-" & Guid.NewGuid().ToString("N") & ".xml")

    Public Overrides Sub Dispose()
        File.Delete(xmlFile)
        MyBase.Dispose()
    End Sub

    ' A 50 x 25 mm sample label: a Code128 and a Data Matrix of the sample number and a fixed text.
    Private Sub MakeLabel(name As String)
        Dim lbl As New DalritroLabel With {.Name = name, .Type = "Sample", .Width = 50, .Height = 25, .Across = 1}
        Assert.True(lbl.Save() > 0)
        AddElement(name, "Code128", 8, 6, 8, 0, "B|1", "", "", "samplenumber")
        AddElement(name, "Matrix", 8, 50, 25, 0, "M|1", "", "", "samplenumber")
        AddElement(name, "Label", 100, 60, 0, 8, "L|1", "Arial", "Freezer A", "")
    End Sub

    Private Sub AddElement(label As String, type As String, x As Integer, y As Integer, height As Integer, points As Integer, tag As String, font As String, fixed As String, field As String)
        Dim el As New DalritroLabel.Element With {.LabelName = label, .Type = type, .X = x, .Y = y, .Height = height, .PointSize = points, .Tag = tag, .Font = font, .FixedData = fixed, .DataField = field}
        el.Insert()
    End Sub

    ' modPrinting's private state and page handler.
    Private Shared ReadOnly m As Type = GetType(VelvaTia.frmLabelDesigner).Assembly.GetType("VelvaTia.modPrinting")
    Private Const flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static

    ' Runs modPrinting's own page handler on g with the state PrintLabel sets, because Mono's
    ' PrintDocument needs an installed printer.
    Private Shared Sub DrawLabelPage(label As String, numbers As String, testPrint As Boolean, g As Graphics)
        Dim list As String() = Split(numbers, ",")
        modMain.PrintLabelName = label
        m.GetField("SampleList", flags).SetValue(Nothing, list)
        m.GetField("NumSamples", flags).SetValue(Nothing, If(testPrint, 1, UBound(list)))
        m.GetField("Counter", flags).SetValue(Nothing, 0)
        modMain.TestPrint = testPrint
        m.GetMethod("PrintSampleElements", flags).Invoke(Nothing, {Nothing, New Printing.PrintPageEventArgs(g, Rectangle.Empty, Rectangle.Empty, Nothing)})
    End Sub

    ' Page 1 of a label job as the printer would get it, at 300 dpi, and what ZXing reads from its
    ' Code128 and (from the part of the page around that element) its Data Matrix.
    Private Function PrintedCodes(label As String, numbers As String, testPrint As Boolean) As String()
        Using page As New Bitmap(640, 320)
            page.SetResolution(300, 300)
            Using g As Graphics = Graphics.FromImage(page)
                g.Clear(Color.White)
                DrawLabelPage(label, numbers, testPrint, g)
            End Using
            Dim reader As New ZXing.BarcodeReader()
            reader.Options.TryHarder = True
            reader.Options.PossibleFormats = {ZXing.BarcodeFormat.CODE_128}
            Dim bar As ZXing.Result = reader.Decode(page)
            reader.Options.PossibleFormats = {ZXing.BarcodeFormat.DATA_MATRIX}
            Using part As Bitmap = page.Clone(New Rectangle(0, 130, 160, 160), page.PixelFormat)
                Dim dm As ZXing.Result = reader.Decode(part)
                Return {If(bar Is Nothing, "", bar.Text), If(dm Is Nothing, "", dm.Text)}
            End Using
        End Using
    End Function

    <Fact>
    Public Sub TemplateWithThreeElementKindsIsReadBackByTheDesigner()
        MakeLabel("Tube")
        Using f As New frmLabelDesigner
            f.Show()
            f.lstLabels.SelectedItem = "Tube"
            Dim ctls As Control() = f.pnlLabel.Controls.Cast(Of Control)().ToArray()
            Assert.Equal(3, ctls.Length)
            Dim bar As conBC128 = ctls.OfType(Of conBC128)().Single()
            Dim dm As conMatrix = ctls.OfType(Of conMatrix)().Single()
            Dim txt As clsLabel = ctls.OfType(Of clsLabel)().Single()
            Assert.Equal("B|1", bar.Tag)
            Assert.Equal(6, bar.Top)
            ' The bars are 8 mm high at zoom 1: 8 * 3.78 pixels.
            Assert.Equal(30, bar.Height)
            Assert.Equal(CSng(25), dm.bc.XDimensionMILS, 3)
            Assert.Equal("Freezer A", txt.Text)
            Assert.Equal(New Point(100, 60), txt.Location)
        End Using
    End Sub

    <Fact>
    Public Sub ExportedLabelImportsBackWithItsElements()
        MakeLabel("Vial")
        ' The query and file frmLabelDesigner.cmdExport_Click writes.
        modADO.GetDataTable("SELECT Labels.*, ElementType, X, Y, Rotation, PointSize, LabelElements.Height AS ElementHeight, Tag, Font, FixedData, DataField FROM Labels LEFT JOIN LabelElements ON Labels.LabelName = LabelElements.LabelName WHERE Labels.LabelName='vial';").WriteXml(xmlFile)
        modADO.DoSql("delete from labelelements where labelname='Vial';", True)
        modADO.DoSql("delete from labels where labelname='Vial';", True)

        Assert.True(New DalritroLabel().Import(xmlFile) > 0)

        Assert.Equal("50", modADO.GetField("select width from labels where labelname='vial';", "width", "str", True))
        Dim els As DataTable = modADO.GetDataTable("select elementtype, tag, height, datafield from labelelements where labelname='vial' order by tag;")
        Assert.Equal({"Code128", "Label", "Matrix"}, els.Rows.Cast(Of DataRow)().Select(Function(r) r("elementtype").ToString()).ToArray())
        Assert.Equal("25", els.Rows(2)("height").ToString())
        Assert.Equal("samplenumber", els.Rows(2)("datafield").ToString())
    End Sub

    <Fact>
    Public Sub SampleLabelBarcodesDecodeToTheSampleNumberAndHistoryIsWritten()
        MakeLabel("Tube")
        Dim sn As String = "S" & Format(NewSample("Demo", "IN"), "00000000")

        Assert.Equal({sn, sn}, PrintedCodes("Tube", sn & ",", False))
        Assert.Equal(1, modADO.AreThereRecords("select id from history where samplenumber='" & sn & "' and actiontype='Label' and sampleaction='Label Printed';"))
    End Sub

    <Fact>
    Public Sub BarcodeRotationIsPerElementAndAFailedPageEndsTheRun()
        MakeLabel("Tube")
        AddElement("Tube", "Code128", 8, 100, 8, 0, "B|2", "", "", "samplenumber")
        modADO.DoSql("update labelelements set rotation=90 where tag='B|1';", True)
        Dim sn As String = "S" & Format(NewSample("Demo", "IN"), "00000000")
        PrintedCodes("Tube", sn & ",", False)
        Dim bc As IDAutomation.Windows.Forms.LinearBarCode.Barcode = m.GetField("bc", flags).GetValue(Nothing)
        Assert.Equal(IDAutomation.Windows.Forms.LinearBarCode.Barcode.RotationAngles._0, bc.RotationAngle)
        ' an element that cannot be drawn ends the run (PrintSampleLabel loops while Counter < NumSamples)
        modADO.DoSql("update labelelements set pointsize=null where tag='L|1';", True)
        PrintedCodes("Tube", sn & ",", False)
        Assert.Equal(1, m.GetField("Counter", flags).GetValue(Nothing))
        Assert.Contains("Cannot print label!", Messages)
    End Sub

    <Fact>
    Public Sub TestPrintEncodesTheTestNumberAndWritesNoHistory()
        MakeLabel("Tube")
        Dim before As Integer = modADO.AreThereRecords("select id from history;")

        Assert.Equal({"0123456789", "0123456789"}, PrintedCodes("Tube", "", True))
        Assert.Equal(before, modADO.AreThereRecords("select id from history;"))
    End Sub
End Class
