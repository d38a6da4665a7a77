' Stand-in for ComponentOne C1Report (C1.C1Report.C1Report): a plain report renderer.
' Load(file, name) reads a report definition file in the plain form of reports/builtin/*.xml:
'   <Reports><Report Name="rptX">
'     <Title>...</Title>
'     <Field Name="lblCompany" Section="Header|PageHeader" Caption="..." />
'     <Column Field="datacolumn" Caption="Heading" Width="relative width" Format=".NET format" />
'   </Report></Reports>
' Fields(name).Text set by the code is drawn (Header fields on the first page, PageHeader fields on
' the following pages); the rows of DataSource.Recordset (a DataTable) are drawn as table rows,
' page after page, into Document (a PrintDocument).
Imports System.Drawing.Printing

Namespace Global.C1.C1Report

    Public Class Field
        Friend Name As String = ""
        Friend Section As String = "Header"
        Friend Caption As String = ""
        Public Property Text As String = ""
    End Class

    Public Class FieldCollection
        Private ReadOnly list As New List(Of Field)

        Default Public ReadOnly Property Item(ByVal name As String) As Field
            Get
                For Each f As Field In list
                    If String.Compare(f.Name, name, True) = 0 Then Return f
                Next
                Throw New ArgumentException("Field not found: " & name)
            End Get
        End Property

        Friend ReadOnly Property All As List(Of Field)
            Get
                Return list
            End Get
        End Property
    End Class

    Public Class DataSourceInfo
        ''' <summary>
        ''' ConnectionString is stored but never read, so rows come only from Recordset. C1Report
        ''' can instead open this connection and fetch the records itself when no Recordset is
        ''' given.
        ''' </summary>
        Public Property ConnectionString As String = ""
        ''' <summary>The records drawn as rows: a DataTable (or a DataView).</summary>
        Public Property Recordset As Object
    End Class

    Friend Class ReportColumn
        Public Field As String = ""
        Public Caption As String = ""
        Public Width As Single = 1
        Public Format As String = ""
    End Class

    Public Class C1Report
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Private _fields As New FieldCollection
        Private _columns As New List(Of ReportColumn)
        Private _title As String = ""
        Private _definition As String = ""
        Private _nextRow As Integer
        Private _page As Integer
        Private ReadOnly _doc As New PrintDocument

        Public Property ReportName As String = ""
        Public ReadOnly Property DataSource As New DataSourceInfo
        ''' <summary>Set to stop rendering: the document then prints no rows.</summary>
        Public Property Cancel As Boolean = False

        Public Sub New()
            AddHandler _doc.BeginPrint, AddressOf Doc_BeginPrint
            AddHandler _doc.PrintPage, AddressOf Doc_PrintPage
        End Sub

        Public ReadOnly Property Fields As FieldCollection
            Get
                Return _fields
            End Get
        End Property

        Public ReadOnly Property Document As PrintDocument
            Get
                _doc.DocumentName = IIf(_title = "", ReportName, _title)
                Return _doc
            End Get
        End Property

        ''' <summary>The definition text (the same XML as a definition file); set by the designer.</summary>
        Public Property ReportDefinition As String
            Get
                Return _definition
            End Get
            Set(ByVal value As String)
                _definition = value
                If Not String.IsNullOrEmpty(value) Then
                    Dim xd As New XmlDocument
                    xd.LoadXml(value)
                    ReadDefinition(xd, ReportName)
                End If
            End Set
        End Property

        Public Sub Load(ByVal fileName As String, ByVal reportName As String)
            Dim xd As New XmlDocument
            xd.Load(fileName)
            ReadDefinition(xd, reportName)
            _definition = xd.OuterXml
        End Sub

        Private Sub ReadDefinition(ByVal xd As XmlDocument, ByVal name As String)
            Dim rep As XmlElement = Nothing
            For Each el As XmlElement In xd.GetElementsByTagName("Report")
                If name = "" OrElse String.Compare(el.GetAttribute("Name"), name, True) = 0 Then
                    rep = el
                    Exit For
                End If
            Next
            If rep Is Nothing Then Throw New ArgumentException("Report not found: " & name)
            ReportName = rep.GetAttribute("Name")
            _title = ""
            _fields = New FieldCollection
            _columns = New List(Of ReportColumn)
            For Each el As XmlElement In rep.ChildNodes.OfType(Of XmlElement)()
                Select Case el.Name
                    Case "Title"
                        _title = el.InnerText
                    Case "Field"
                        Dim f As New Field With {.Name = el.GetAttribute("Name"), .Caption = el.GetAttribute("Caption"), .Text = el.InnerText}
                        If el.HasAttribute("Section") Then f.Section = el.GetAttribute("Section")
                        _fields.All.Add(f)
                    Case "Column"
                        Dim c As New ReportColumn With {.Field = el.GetAttribute("Field"), .Caption = el.GetAttribute("Caption"), .Format = el.GetAttribute("Format")}
                        If el.HasAttribute("Width") Then c.Width = Single.Parse(el.GetAttribute("Width"), Globalization.CultureInfo.InvariantCulture)
                        If c.Caption = "" Then c.Caption = c.Field
                        _columns.Add(c)
                End Select
            Next
            Cancel = False
        End Sub

        Private Function Rows() As DataRow()
            Dim rs As Object = DataSource.Recordset
            If Cancel OrElse rs Is Nothing Then Return New DataRow() {}
            If TypeOf rs Is DataView Then rs = CType(rs, DataView).ToTable
            Return CType(rs, DataTable).Rows.Cast(Of DataRow)().ToArray
        End Function

        Private Function CellText(ByVal dr As DataRow, ByVal c As ReportColumn) As String
            If Not dr.Table.Columns.Contains(c.Field) Then Return ""
            Dim v As Object = dr(c.Field)
            If IsDBNull(v) OrElse v Is Nothing Then Return ""
            If c.Format <> "" AndAlso TypeOf v Is IFormattable Then Return CType(v, IFormattable).ToString(c.Format, Nothing)
            Return v.ToString
        End Function

        ' One page of layout: (text, rectangle, bold, big) items, drawn by Doc_PrintPage.
        Private Class Item
            Public Text As String
            Public Rect As RectangleF
            Public Bold As Boolean
            Public Big As Boolean
        End Class

        ''' <summary>
        ''' This layout is fixed, unlike C1Report, which draws each section and field at the place,
        ''' size and font that its report definition gives. The stub draws the title, then the
        ''' fields stacked one per line at full width, then one table of the columns in 9-point
        ''' Arial, and then its own "Page n Printed ..." footer.
        ''' </summary>
        Private Function LayoutPage(ByVal g As Graphics, ByVal bounds As RectangleF, ByVal page As Integer, ByVal rowsData As DataRow(), ByRef nextRow As Integer) As List(Of Item)
            Dim items As New List(Of Item)
            Dim y As Single = bounds.Top
            Dim lineH As Single
            Using fBig As New Font("Arial", 14, FontStyle.Bold), fText As New Font("Arial", 9)
                lineH = fText.GetHeight(g) + 4
                If _title <> "" Then
                    items.Add(New Item With {.Text = _title, .Rect = New RectangleF(bounds.Left, y, bounds.Width, fBig.GetHeight(g) + 4), .Big = True})
                    y += fBig.GetHeight(g) + 8
                End If
                For Each f As Field In _fields.All
                    Dim show As Boolean = If(String.Compare(f.Section, "PageHeader", True) = 0, page > 1, page = 1)
                    If show AndAlso (f.Text <> "" OrElse f.Caption <> "") Then
                        Dim t As String = If(f.Caption <> "", f.Caption & " ", "") & f.Text
                        Dim h As Single = g.MeasureString(t, fText, CInt(bounds.Width)).Height + 4
                        items.Add(New Item With {.Text = t, .Rect = New RectangleF(bounds.Left, y, bounds.Width, h)})
                        y += h
                    End If
                Next
                y += 6
                Dim total As Single = _columns.Sum(Function(c) c.Width)
                If total <= 0 Then total = 1
                Dim x As Single = bounds.Left
                Dim headH As Single = lineH
                Using fBold As New Font("Arial", 9, FontStyle.Bold)
                    For Each c As ReportColumn In _columns
                        headH = Math.Max(headH, g.MeasureString(c.Caption, fBold, CInt(bounds.Width * c.Width / total)).Height + 4)
                    Next
                End Using
                For Each c As ReportColumn In _columns
                    Dim w As Single = bounds.Width * c.Width / total
                    items.Add(New Item With {.Text = c.Caption, .Rect = New RectangleF(x, y, w, headH), .Bold = True})
                    x += w
                Next
                y += headH + 2
                Dim bottom As Single = bounds.Bottom - lineH - 4
                Dim rowsOnPage As Integer = 0
                Do While nextRow < rowsData.Length
                    Dim h As Single = lineH
                    x = bounds.Left
                    Dim cells As New List(Of Item)
                    For Each c As ReportColumn In _columns
                        Dim w As Single = bounds.Width * c.Width / total
                        Dim t As String = CellText(rowsData(nextRow), c)
                        h = Math.Max(h, g.MeasureString(t, fText, CInt(w)).Height + 4)
                        cells.Add(New Item With {.Text = t, .Rect = New RectangleF(x, y, w, 0)})
                        x += w
                    Next
                    ' A row that does not fit goes to the next page (each page takes at least one).
                    If y + h > bottom AndAlso rowsOnPage > 0 Then Exit Do
                    For Each it As Item In cells
                        it.Rect = New RectangleF(it.Rect.X, y, it.Rect.Width, h)
                        items.Add(it)
                    Next
                    y += h
                    nextRow += 1
                    rowsOnPage += 1
                Loop
                items.Add(New Item With {.Text = "Page " & page & "    Printed " & Format(Now, "dd/MM/yyyy HH:mm"), .Rect = New RectangleF(bounds.Left, bounds.Bottom - lineH, bounds.Width, lineH)})
            End Using
            Return items
        End Function

        Private Sub Doc_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
            _nextRow = 0
            _page = 0
        End Sub

        Private Sub Doc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            _page += 1
            Dim rowsData As DataRow() = Rows()
            Dim items As List(Of Item) = LayoutPage(e.Graphics, e.MarginBounds, _page, rowsData, _nextRow)
            UsePrinterUnits(sender, e.Graphics)
            Using fBig As New Font("Arial", 14, FontStyle.Bold), fText As New Font("Arial", 9), fBold As New Font("Arial", 9, FontStyle.Bold)
                For Each it As Item In items
                    Dim f As Font = If(it.Big, fBig, If(it.Bold, fBold, fText))
                    e.Graphics.DrawString(it.Text, f, Brushes.Black, it.Rect)
                    If it.Bold Then e.Graphics.DrawLine(Pens.Black, it.Rect.Left, it.Rect.Bottom, it.Rect.Right, it.Rect.Bottom)
                Next
            End Using
            e.HasMorePages = _nextRow < rowsData.Length
        End Sub

        ''' <summary>
        ''' Draws a printer's page in points, scaled back to hundredths of an inch: Mono's libgdiplus
        ''' places and sizes a printer page's text in points whatever the page unit (at 100/72 of its
        ''' place and size, or dropped when laid out in a rectangle). A preview's page is left as it is.
        ''' </summary>
        Friend Shared Sub UsePrinterUnits(ByVal sender As Object, ByVal g As Graphics)
            If CType(sender, PrintDocument).PrintController.IsPreview Then Return
            g.PageUnit = GraphicsUnit.Point
            g.ScaleTransform(0.72F, 0.72F)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
