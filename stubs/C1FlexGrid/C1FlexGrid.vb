' Stand-in for ComponentOne C1FlexGrid (C1.Win.C1FlexGrid), written from the program's calls.
' The cells live in the grid's own rows; a DataGridView in virtual mode inside the control shows
' them. Row 0 is the fixed header row (its cells are the column captions), data rows start at
' Rows.Fixed. SaveExcel/LoadExcel read and write .xls through NPOI (HSSF); PrintGrid draws the
' cells into the PrintDocument of PrintParameters.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace Global.C1.Win.C1FlexGrid

    Public Enum SelectionModeEnum
        Cell
        Row
        ListBox
    End Enum

    Public Enum AllowDraggingEnum
        None
        Columns
    End Enum

    Public Enum AllowSortingEnum
        None
        SingleColumn
    End Enum

    Public Enum AllowResizingEnum
        None
        Columns
    End Enum

    Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
    End Enum

    Public Enum PrintGridFlags
        FitToPage = 1
        FitToPageWidth = 2
    End Enum

    Public Enum ClearFlags
        UserData = 4
    End Enum

    Public Class C1FlexGrid
        Inherits System.Windows.Forms.Control
        Implements ISupportInitialize

        Public Event AfterSort As SortColEventHandler
        Public Event BeforeMouseDown As BeforeMouseDownEventHandler
        Public Event AfterSelChange As RangeEventHandler

        Private ReadOnly mRows As RowCollection
        Private ReadOnly mCols As ColumnCollection
        Private ReadOnly mStyles As New CellStyleCollection
        Private ReadOnly mView As GridView
        Private mPrinter As GridPrinter
        Private mDataSource As Object
        Private mRow As Integer = -1
        Private mTopRow As Integer = -1
        Private mMouseRow As Integer = -1
        Private mRedraw As Boolean = True
        Private mInit As Boolean
        Private mSyncing As Boolean
        Private mSelectionMode As SelectionModeEnum = SelectionModeEnum.Cell
        Private mAllowEditing As Boolean = True
        Private mSortCol As Integer = -1
        Private mSortAscending As Boolean

        Public Sub New()
            mRows = New RowCollection(Me)
            mCols = New ColumnCollection(Me)
            mRows.Count = 1
            mView = New GridView(Me)
            mView.Dock = DockStyle.Fill
            Controls.Add(mView)
            Size = New Size(240, 150)
            ' Focus goes to the inner view, which passes GotFocus on.
            SetStyle(ControlStyles.Selectable, False)
            ApplyModes()
        End Sub

#Region "Properties"

        Public ReadOnly Property Rows() As RowCollection
            Get
                Return mRows
            End Get
        End Property

        Public ReadOnly Property Cols() As ColumnCollection
            Get
                Return mCols
            End Get
        End Property

        Public ReadOnly Property Styles() As CellStyleCollection
            Get
                Return mStyles
            End Get
        End Property

        Public Property AllowEditing() As Boolean
            Get
                Return mAllowEditing
            End Get
            Set(ByVal value As Boolean)
                mAllowEditing = value
                ApplyModes()
            End Set
        End Property

        ''' <summary>
        ''' AllowDragging is only stored and nothing reads it. The inner DataGridView keeps its own
        ''' default, so the user cannot drag columns to new places whatever the value, unlike
        ''' C1FlexGrid, where Columns lets the user drag them.
        ''' </summary>
        Public Property AllowDragging As AllowDraggingEnum = AllowDraggingEnum.Columns
        Public Property AllowSorting As AllowSortingEnum = AllowSortingEnum.SingleColumn
        ''' <summary>
        ''' AllowResizing is only stored and nothing reads it. The user can always resize the view's
        ''' columns, even with None, which in C1FlexGrid stops column resizing.
        ''' </summary>
        Public Property AllowResizing As AllowResizingEnum = AllowResizingEnum.Columns
        Public Property BorderStyle As Util.BaseControls.BorderStyleEnum = Util.BaseControls.BorderStyleEnum.FixedSingle
        ''' <summary>
        ''' StyleInfo is kept as a plain string and never applied, unlike C1FlexGrid, which parses
        ''' it into the grid's styles.
        ''' </summary>
        Public Property StyleInfo As String = ""

        Public Property SelectionMode() As SelectionModeEnum
            Get
                Return mSelectionMode
            End Get
            Set(ByVal value As SelectionModeEnum)
                mSelectionMode = value
                ApplyModes()
            End Set
        End Property

        ''' <summary>Designer layout string "cols,fixedcols,...": only the column counts are read.</summary>
        Private mColumnInfo As String = ""
        Public Property ColumnInfo() As String
            Get
                Return mColumnInfo
            End Get
            Set(ByVal value As String)
                mColumnInfo = value
                Dim parts() As String = value.Split(","c)
                If parts.Length >= 2 AndAlso IsNumeric(parts(0)) AndAlso IsNumeric(parts(1)) Then
                    mCols.Count = CInt(parts(0))
                    mCols.Fixed = CInt(parts(1))
                End If
            End Set
        End Property

        ''' <summary>A DataTable (or DataView) shown from row Rows.Fixed; captions are the column names.</summary>
        Public Property DataSource() As Object
            Get
                Return mDataSource
            End Get
            Set(ByVal value As Object)
                ' The table's values are copied into the rows, so edits made in the grid are not
                ' written back to the DataTable, and later changes to the table do not show. In
                ' C1FlexGrid's bound mode, edits go to the data source.
                mDataSource = value
                Dim dt As DataTable = Nothing
                Dim dv As DataView = TryCast(value, DataView)
                If dv IsNot Nothing Then dt = dv.ToTable Else dt = TryCast(value, DataTable)
                ' A bound table shows its rows as its DefaultView does: deleted rows are left out.
                If dv Is Nothing AndAlso dt IsNot Nothing Then dt = dt.DefaultView.ToTable
                mSortCol = -1
                If dt Is Nothing Then
                    mRows.Count = mRows.Fixed
                    Return
                End If
                Dim wasInit As Boolean = mInit
                mInit = True
                mRows.SetItems(New List(Of Row))
                mCols.SetItems(New List(Of Column))
                mCols.Count = mCols.Fixed + dt.Columns.Count
                mRows.Count = mRows.Fixed + dt.Rows.Count
                For i As Integer = 0 To dt.Columns.Count - 1
                    Dim col As Column = mCols(mCols.Fixed + i)
                    col.Name = dt.Columns(i).ColumnName
                    col.Caption = dt.Columns(i).ColumnName
                    col.DataType = dt.Columns(i).DataType
                Next
                For r As Integer = 0 To dt.Rows.Count - 1
                    Dim values() As Object = dt.Rows(r).ItemArray
                    Dim target As Row = mRows(mRows.Fixed + r)
                    For i As Integer = 0 To values.Length - 1
                        target.SetData(mCols.Fixed + i, values(i))
                    Next
                Next
                If dt.Rows.Count > 0 Then mRow = mRows.Fixed Else mRow = -1
                If mRow >= 0 AndAlso mSelectionMode <> SelectionModeEnum.Cell Then mRows(mRow).SetSelected(True)
                mInit = wasInit
                UpdateView()
            End Set
        End Property

        ''' <summary>The cursor row; -1 when there is none.</summary>
        Public Property Row() As Integer
            Get
                Return mRow
            End Get
            Set(ByVal value As Integer)
                If value < -1 OrElse value >= mRows.Count Then Throw New IndexOutOfRangeException("Invalid row index: " & value)
                mRow = value
                ' Moving the cursor selects that row alone, as a click on it does.
                If mSelectionMode <> SelectionModeEnum.Cell Then
                    For Each r As Row In mRows
                        r.SetSelected(r.Index = value AndAlso value >= mRows.Fixed)
                    Next
                End If
                PushSelection()
                RaiseEvent AfterSelChange(Me, New RangeEventArgs)
            End Set
        End Property

        Public Property TopRow() As Integer
            Get
                If mView.IsHandleCreated AndAlso mView.FirstDisplayedScrollingRowIndex >= 0 Then
                    Return mView.FirstDisplayedScrollingRowIndex + mRows.Fixed
                End If
                Return If(mTopRow >= 0, mTopRow, If(mRows.Count > mRows.Fixed, mRows.Fixed, -1))
            End Get
            Set(ByVal value As Integer)
                If value < mRows.Fixed OrElse value >= mRows.Count Then Throw New IndexOutOfRangeException("Invalid row index: " & value)
                mTopRow = value
                If mView.IsHandleCreated AndAlso mRows(value).Visible Then mView.FirstDisplayedScrollingRowIndex = value - mRows.Fixed
            End Set
        End Property

        ''' <summary>The row under the mouse at the last mouse event; -1 outside the rows.</summary>
        Public ReadOnly Property MouseRow() As Integer
            Get
                Return mMouseRow
            End Get
        End Property

        Public Property Redraw() As Boolean
            Get
                Return mRedraw
            End Get
            Set(ByVal value As Boolean)
                mRedraw = value
                If value Then UpdateView()
            End Set
        End Property

        ''' <summary>The selected range: the cursor row (all columns).</summary>
        Public ReadOnly Property Selection() As CellRange
            Get
                Return New CellRange(Me, mRow, 0, mRow, mCols.Count - 1)
            End Get
        End Property

        Public ReadOnly Property PrintParameters() As GridPrinter
            Get
                If mPrinter Is Nothing Then mPrinter = New GridPrinter
                Return mPrinter
            End Get
        End Property

        ''' <summary>Cell value by row and column index; Nothing when empty.</summary>
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                CheckCell(row, col)
                Return mRows(row).GetData(col)
            End Get
            Set(ByVal value As Object)
                CheckCell(row, col)
                mRows(row).SetData(col, value)
                CellChanged(row, col)
            End Set
        End Property

        ''' <summary>Cell value by row and column name (case-insensitive).</summary>
        Default Public Property Item(ByVal row As Integer, ByVal colName As String) As Object
            Get
                Return Item(row, mCols(colName).Index)
            End Get
            Set(ByVal value As Object)
                Item(row, mCols(colName).Index) = value
            End Set
        End Property

#End Region

#Region "Methods"

        Public Function GetCellRange(ByVal row As Integer, ByVal col As Integer) As CellRange
            Return New CellRange(Me, row, col, row, col)
        End Function

        ''' <summary>Empties every cell and drops the cell styles; the row and column counts stay.</summary>
        Public Sub Clear()
            mDataSource = Nothing
            For Each r As Row In mRows
                r.ClearAll()
            Next
            UpdateView()
        End Sub

        Public Sub RemoveItem(ByVal index As Integer)
            mRows.RemoveAt(index)
        End Sub

        Public Sub AutoSizeCols()
            Dim font As Font = Me.Font
            For Each c As Column In mCols
                Dim w As Integer = 20
                Dim seen As New HashSet(Of String)
                For Each r As Row In mRows
                    Dim s As String = GetDisplayText(r.Index, c.Index)
                    If s.Length > 0 AndAlso seen.Add(s) Then
                        w = Math.Max(w, TextRenderer.MeasureText(s, font).Width + 10)
                    End If
                Next
                c.Width = w
            Next
        End Sub

        Public Sub AutoSizeRows()
            Dim lineHeight As Integer = Me.Font.Height
            For Each r As Row In mRows
                Dim lines As Integer = 1
                For Each c As Column In mCols
                    lines = Math.Max(lines, GetDisplayText(r.Index, c.Index).Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None).Length)
                Next
                r.Height = Math.Max(mRows.DefaultSize, lines * lineHeight + 6)
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            UpdateView()
        End Sub

        ''' <summary>The text a cell shows: Format applied to dates and numbers.</summary>
        Friend Function GetDisplayText(ByVal row As Integer, ByVal col As Integer) As String
            Dim v As Object = mRows(row).GetData(col)
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If row >= mRows.Fixed Then
                Dim c As Column = mCols(col)
                If c.DataType Is GetType(Date) AndAlso TypeOf v Is String AndAlso IsDate(v) Then v = CDate(v)
                If c.Format <> "" AndAlso TypeOf v Is IFormattable Then Return CType(v, IFormattable).ToString(c.Format, Nothing)
            End If
            Return v.ToString
        End Function

        Private Sub CheckCell(ByVal row As Integer, ByVal col As Integer)
            If row < 0 OrElse row >= mRows.Count Then Throw New IndexOutOfRangeException("Invalid row index: " & row)
            If col < 0 OrElse col >= mCols.Count Then Throw New IndexOutOfRangeException("Invalid column index: " & col)
        End Sub

#End Region

#Region "Excel"

        ''' <summary>
        ''' Writes the scrollable cells (all cells with IncludeFixedCells) into the named sheet of an
        ''' .xls file. An existing file keeps its other sheets; a sheet of the same name is replaced.
        ''' </summary>
        Public Sub SaveExcel(ByVal fileName As String, ByVal sheetName As String, Optional ByVal flags As FileFlags = FileFlags.None)
            Dim wb As HSSFWorkbook
            If IO.File.Exists(fileName) Then
                Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                    wb = New HSSFWorkbook(fs)
                End Using
                Dim old As Integer = wb.GetSheetIndex(sheetName)
                If old >= 0 Then wb.RemoveSheetAt(old)
            Else
                wb = New HSSFWorkbook
            End If
            Dim sheet As ISheet = wb.CreateSheet(sheetName)
            Dim r0 As Integer = If((flags And FileFlags.IncludeFixedCells) <> 0, 0, mRows.Fixed)
            Dim c0 As Integer = If((flags And FileFlags.IncludeFixedCells) <> 0, 0, mCols.Fixed)
            Dim cellStyles As New Dictionary(Of String, ICellStyle)
            For r As Integer = r0 To mRows.Count - 1
                Dim xr As IRow = sheet.CreateRow(r - r0)
                For c As Integer = c0 To mCols.Count - 1
                    Dim v As Object = mRows(r).GetData(c)
                    Dim st As CellStyle = mRows(r).GetCellStyle(c)
                    If (v Is Nothing OrElse IsDBNull(v)) AndAlso st Is Nothing Then Continue For
                    Dim cell As ICell = xr.CreateCell(c - c0)
                    Dim dateFormat As String = Nothing
                    If v Is Nothing OrElse IsDBNull(v) Then
                    ElseIf TypeOf v Is Boolean Then
                        cell.SetCellValue(CBool(v))
                    ElseIf TypeOf v Is Date Then
                        cell.SetCellValue(CDate(v))
                        dateFormat = If(mCols(c).Format <> "", mCols(c).Format, "dd/mm/yyyy hh:mm")
                    ElseIf TypeOf v Is Byte OrElse TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long _
                        OrElse TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal Then
                        cell.SetCellValue(CDbl(v))
                    Else
                        cell.SetCellValue(v.ToString)
                    End If
                    If st IsNot Nothing OrElse dateFormat IsNot Nothing Then
                        cell.CellStyle = ExcelStyle(wb, cellStyles, st, dateFormat)
                    End If
                Next
            Next
            For c As Integer = c0 To mCols.Count - 1
                sheet.SetColumnWidth(c - c0, Math.Min(255 * 256, mCols(c).Width * 256 \ 7))
            Next
            Dim ms As New IO.MemoryStream
            wb.Write(ms)
            IO.File.WriteAllBytes(fileName, ms.ToArray)
        End Sub

        Private Shared Function ExcelStyle(ByVal wb As HSSFWorkbook, ByVal cache As Dictionary(Of String, ICellStyle), ByVal st As CellStyle, ByVal dateFormat As String) As ICellStyle
            Dim key As String = dateFormat & "|"
            If st IsNot Nothing Then key &= st.ForeColor.ToArgb & "|" & st.BackColor.ToArgb
            Dim xs As ICellStyle = Nothing
            If cache.TryGetValue(key, xs) Then Return xs
            xs = wb.CreateCellStyle
            If dateFormat IsNot Nothing Then xs.DataFormat = wb.CreateDataFormat.GetFormat(dateFormat)
            If st IsNot Nothing Then
                Dim palette As HSSFPalette = wb.GetCustomPalette
                If Not st.ForeColor.IsEmpty Then
                    Dim f As IFont = wb.CreateFont
                    f.Color = palette.FindSimilarColor(st.ForeColor.R, st.ForeColor.G, st.ForeColor.B).Indexed
                    xs.SetFont(f)
                End If
                If Not st.BackColor.IsEmpty Then
                    xs.FillForegroundColor = palette.FindSimilarColor(st.BackColor.R, st.BackColor.G, st.BackColor.B).Indexed
                    xs.FillPattern = FillPattern.SolidForeground
                End If
            End If
            cache(key) = xs
            Return xs
        End Function

        ''' <summary>
        ''' Reads the named sheet of an .xls file into the scrollable cells: sheet cell (r, c) lands in
        ''' (r + Rows.Fixed, c + Cols.Fixed) and the grid takes the sheet's size. Empty cells are Nothing.
        ''' </summary>
        Public Sub LoadExcel(ByVal fileName As String, ByVal sheetName As String)
            Dim wb As HSSFWorkbook
            Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read)
                wb = New HSSFWorkbook(fs)
            End Using
            Dim sheet As ISheet = wb.GetSheet(sheetName)
            If sheet Is Nothing Then Throw New ArgumentException("The file has no sheet named '" & sheetName & "'.")
            Dim nRows As Integer = 0
            Dim nCols As Integer = 0
            If sheet.PhysicalNumberOfRows > 0 Then
                For r As Integer = sheet.FirstRowNum To sheet.LastRowNum
                    Dim xr As IRow = sheet.GetRow(r)
                    If xr IsNot Nothing AndAlso xr.LastCellNum > 0 Then
                        nRows = r + 1
                        nCols = Math.Max(nCols, CInt(xr.LastCellNum))
                    End If
                Next
            End If
            Dim wasInit As Boolean = mInit
            mInit = True
            mSortCol = -1
            Clear()
            mRows.Count = mRows.Fixed + nRows
            mCols.Count = mCols.Fixed + nCols
            For r As Integer = 0 To nRows - 1
                Dim xr As IRow = sheet.GetRow(r)
                If xr Is Nothing Then Continue For
                For c As Integer = 0 To nCols - 1
                    Dim cell As ICell = xr.GetCell(c)
                    If cell IsNot Nothing Then mRows(mRows.Fixed + r).SetData(mCols.Fixed + c, ExcelValue(cell, cell.CellType))
                Next
            Next
            mRow = If(mRows.Count > mRows.Fixed, mRows.Fixed, -1)
            mInit = wasInit
            UpdateView()
        End Sub

        Private Shared Function ExcelValue(ByVal cell As ICell, ByVal kind As CellType) As Object
            Select Case kind
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String
                    Dim s As String = cell.StringCellValue
                    If s = "" Then Return Nothing
                    Return s
                Case CellType.Boolean
                    Return cell.BooleanCellValue
                Case CellType.Formula
                    Return ExcelValue(cell, cell.CachedFormulaResultType)
                Case Else
                    Return Nothing
            End Select
        End Function

#End Region

#Region "Printing"

        Private mPrintRow As Integer
        Private mPrintHeader, mPrintFooter As String
        Private mPrintFlags As PrintGridFlags

        ''' <summary>Prints the visible rows and columns through PrintParameters.PrintDocument.</summary>
        Public Sub PrintGrid(ByVal docName As String, ByVal flags As PrintGridFlags, ByVal header As String, ByVal footer As String)
            Dim doc As PrintDocument = PrintParameters.PrintDocument
            doc.DocumentName = docName
            mPrintHeader = header
            mPrintFooter = footer
            mPrintFlags = flags
            mPrintRow = 0
            AddHandler doc.PrintPage, AddressOf PrintPage
            Try
                doc.Print()
            Finally
                RemoveHandler doc.PrintPage, AddressOf PrintPage
            End Try
        End Sub

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim g As Graphics = e.Graphics
            ' Heights below are taken at 100 dpi, in the page's hundredths of an inch (the Graphics may
            ' now be in points).
            C1.C1Report.C1Report.UsePrinterUnits(sender, g)
            Dim area As Rectangle = e.MarginBounds
            Dim font As Font = Me.Font
            Dim titleFont As New Font(font.FontFamily, font.Size + 2, FontStyle.Bold)
            Dim y As Single = area.Top
            If mPrintHeader <> "" Then
                g.DrawString(mPrintHeader, titleFont, Brushes.Black, area.Left, y)
                y += titleFont.GetHeight(100) * 1.5F
            End If
            Dim footerHeight As Single = font.GetHeight(100) * 1.5F
            Dim cols As New List(Of Column)
            Dim total As Single = 0
            For Each c As Column In mCols
                If c.Visible Then cols.Add(c) : total += c.Width
            Next
            Dim lines As New List(Of Row)
            For Each r As Row In mRows
                If r.Visible AndAlso r.Index < mRows.Fixed Then lines.Add(r)
            Next
            Dim headerLines As Integer = lines.Count
            For Each r As Row In mRows
                If r.Visible AndAlso r.Index >= mRows.Fixed Then lines.Add(r)
            Next
            Dim rowHeight As Single = font.GetHeight(100) + 4
            Dim cellFormat As New StringFormat(StringFormatFlags.NoWrap)
            cellFormat.Trimming = StringTrimming.EllipsisCharacter
            Dim scale As Single = 1
            If total > area.Width Then scale = area.Width / total
            If (mPrintFlags And PrintGridFlags.FitToPage) <> 0 AndAlso lines.Count > 0 Then
                scale = Math.Min(scale, (area.Bottom - footerHeight - y) / (lines.Count * rowHeight) * 0.999F)
            End If
            Dim state As Drawing2D.GraphicsState = g.Save
            g.TranslateTransform(area.Left, y)
            g.ScaleTransform(scale, scale)
            Dim maxY As Single = (area.Bottom - footerHeight - y) / scale
            Dim py As Single = 0
            ' Header rows go on every page, then the data rows that fit.
            Dim i As Integer = 0
            Do While i < lines.Count
                If i >= headerLines AndAlso i < headerLines + mPrintRow Then
                    i = headerLines + mPrintRow
                    Continue Do
                End If
                If py + rowHeight > maxY AndAlso i >= headerLines Then Exit Do
                Dim px As Single = 0
                For Each c As Column In cols
                    Dim cellRect As New RectangleF(px, py, c.Width, rowHeight)
                    If i < headerLines Then g.FillRectangle(Brushes.Gainsboro, cellRect)
                    g.DrawRectangle(Pens.Gray, px, py, c.Width, rowHeight)
                    g.DrawString(GetDisplayText(lines(i).Index, c.Index), font, Brushes.Black, New RectangleF(px + 2, py + 2, c.Width - 4, rowHeight - 2), cellFormat)
                    px += c.Width
                Next
                py += rowHeight
                If i >= headerLines Then mPrintRow += 1
                i += 1
            Loop
            g.Restore(state)
            If mPrintFooter <> "" Then g.DrawString(mPrintFooter, font, Brushes.Black, area.Left, area.Bottom - footerHeight)
            e.HasMorePages = headerLines + mPrintRow < lines.Count
            titleFont.Dispose()
        End Sub

#End Region

#Region "View"

        ''' <summary>Rebuilds the inner DataGridView from the rows and columns.</summary>
        Private ReadOnly Property ViewReady() As Boolean
            Get
                Return mView IsNot Nothing AndAlso mRedraw AndAlso Not mInit
            End Get
        End Property

        Friend Sub UpdateView()
            If Not ViewReady Then Return
            mSyncing = True
            Try
                mView.Rows.Clear()
                Do While mView.Columns.Count > mCols.Count
                    mView.Columns.RemoveAt(mView.Columns.Count - 1)
                Loop
                Do While mView.Columns.Count < mCols.Count
                    Dim vc As New DataGridViewTextBoxColumn
                    vc.SortMode = DataGridViewColumnSortMode.NotSortable
                    mView.Columns.Add(vc)
                Loop
                For Each c As Column In mCols
                    UpdateColumn(c)
                Next
                mView.ColumnHeadersVisible = mRows.Fixed > 0
                mView.RowTemplate.Height = mRows.DefaultSize
                If mCols.Count > 0 AndAlso mRows.Count > mRows.Fixed Then
                    mView.RowCount = mRows.Count - mRows.Fixed
                    For Each r As Row In mRows
                        If r.Index >= mRows.Fixed Then
                            If Not r.Visible Then UpdateRow(r)
                            If r.Height > 0 Then mView.Rows(r.Index - mRows.Fixed).Height = r.Height
                        End If
                    Next
                End If
            Finally
                mSyncing = False
            End Try
            PushSelection()
            mView.Invalidate()
        End Sub

        Friend Sub UpdateColumn(ByVal c As Column)
            If Not ViewReady OrElse c.Index >= mView.Columns.Count Then Return
            Dim vc As DataGridViewColumn = mView.Columns(c.Index)
            vc.HeaderText = If(mRows.Fixed > 0, GetDisplayText(0, c.Index), "")
            vc.Visible = c.Visible
            vc.Width = Math.Max(c.Width, 5)
            vc.Frozen = c.Index < mCols.Fixed
            vc.DefaultCellStyle.BackColor = If(c.Index < mCols.Fixed, SystemColors.Control, Color.Empty)
            mView.InvalidateColumn(c.Index)
        End Sub

        Friend Sub UpdateRow(ByVal r As Row)
            If Not ViewReady Then Return
            Dim i As Integer = r.Index - mRows.Fixed
            If i < 0 OrElse i >= mView.Rows.Count Then Return
            mSyncing = True
            Try
                Try
                    mView.Rows(i).Visible = r.Visible
                Catch ex As InvalidOperationException
                    ' The current row cannot be hidden; the cursor moves off it first.
                    mView.CurrentCell = Nothing
                    mView.Rows(i).Visible = r.Visible
                End Try
            Finally
                mSyncing = False
            End Try
            mView.InvalidateRow(i)
        End Sub

        Friend Sub CellChanged(ByVal row As Integer, ByVal col As Integer)
            If row < mRows.Fixed Then
                If row = 0 Then UpdateColumn(mCols(col))
            ElseIf ViewReady AndAlso row - mRows.Fixed < mView.Rows.Count AndAlso col < mView.Columns.Count Then
                mView.InvalidateCell(col, row - mRows.Fixed)
            End If
        End Sub

        Friend Sub RowStyleChanged(ByVal r As Row)
            If ViewReady AndAlso r.Index >= mRows.Fixed AndAlso r.Index - mRows.Fixed < mView.Rows.Count Then mView.InvalidateRow(r.Index - mRows.Fixed)
        End Sub

        ''' <summary>Copies the cursor row and the selected rows to the view.</summary>
        Friend Sub PushSelection()
            If Not ViewReady Then Return
            mSyncing = True
            Try
                Dim i As Integer = mRow - mRows.Fixed
                Dim firstCol As Integer = -1
                For Each c As Column In mCols
                    If c.Visible AndAlso c.Index < mView.Columns.Count Then firstCol = c.Index : Exit For
                Next
                If i >= 0 AndAlso i < mView.Rows.Count AndAlso firstCol >= 0 AndAlso mView.Rows(i).Visible Then
                    mView.CurrentCell = mView(firstCol, i)
                ElseIf mView.CurrentCell IsNot Nothing Then
                    mView.CurrentCell = Nothing
                End If
                mView.ClearSelection()
                If mSelectionMode = SelectionModeEnum.Cell Then
                    If mView.CurrentCell IsNot Nothing Then mView.CurrentCell.Selected = True
                Else
                    For Each r As Row In mRows
                        If r.Selected AndAlso r.Index >= mRows.Fixed AndAlso r.Index - mRows.Fixed < mView.Rows.Count Then
                            mView.Rows(r.Index - mRows.Fixed).Selected = True
                        End If
                    Next
                End If
            Catch ex As InvalidOperationException
            Finally
                mSyncing = False
            End Try
        End Sub

        Private Sub ApplyModes()
            If mView Is Nothing Then Return
            mView.ReadOnly = Not mAllowEditing
            mView.MultiSelect = mSelectionMode = SelectionModeEnum.ListBox
            mView.SelectionMode = If(mSelectionMode = SelectionModeEnum.Cell, DataGridViewSelectionMode.CellSelect, DataGridViewSelectionMode.FullRowSelect)
        End Sub

        Protected Overrides Sub OnContextMenuStripChanged(ByVal e As EventArgs)
            MyBase.OnContextMenuStripChanged(e)
            mView.ContextMenuStrip = ContextMenuStrip
        End Sub

        Protected Overrides Sub OnContextMenuChanged(ByVal e As EventArgs)
            MyBase.OnContextMenuChanged(e)
            mView.ContextMenu = ContextMenu
        End Sub

        Private Sub SortBy(ByVal col As Integer)
            mSortAscending = Not (col = mSortCol AndAlso mSortAscending)
            mSortCol = col
            ' The cursor stays on the same record.
            Dim cursor As Row = If(mRow >= 0 AndAlso mRow < mRows.Count, mRows(mRow), Nothing)
            mRows.SortData(col, mSortAscending)
            If cursor IsNot Nothing Then mRow = cursor.Index
            UpdateView()
            RaiseEvent AfterSort(Me, New SortColEventArgs)
        End Sub

        ''' <summary>The DataGridView that shows the cells and passes the user's actions back.</summary>
        Private Class GridView
            Inherits DataGridView

            Private ReadOnly mGrid As C1FlexGrid

            Public Sub New(ByVal grid As C1FlexGrid)
                mGrid = grid
                VirtualMode = True
                AllowUserToAddRows = False
                AllowUserToDeleteRows = False
                AllowUserToResizeRows = False
                RowHeadersVisible = False
                BackgroundColor = SystemColors.Window
                ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            End Sub

            Private Function GridRow(ByVal e As MouseEventArgs) As Integer
                Dim hit As HitTestInfo = HitTest(e.X, e.Y)
                If hit.Type = DataGridViewHitTestType.ColumnHeader Then Return 0
                If hit.RowIndex >= 0 Then Return hit.RowIndex + mGrid.Rows.Fixed
                Return -1
            End Function

            Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
                mGrid.mMouseRow = GridRow(e)
                Dim args As New BeforeMouseDownEventArgs(e.Button)
                mGrid.OnBeforeMouseDown(args)
                If args.Cancel Then Return
                MyBase.OnMouseDown(e)
                mGrid.OnMouseDown(e)
            End Sub

            Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
                mGrid.mMouseRow = GridRow(e)
                MyBase.OnMouseMove(e)
            End Sub

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                MyBase.OnClick(e)
                mGrid.OnClick(e)
            End Sub

            Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
                MyBase.OnDoubleClick(e)
                mGrid.OnDoubleClick(e)
            End Sub

            Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
                MyBase.OnGotFocus(e)
                mGrid.OnGotFocus(e)
            End Sub

            Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
                ' Creating the window (and a new binding context) resets the view's selection; the
                ' grid's own selection is put back.
                mGrid.mSyncing = True
                Try
                    MyBase.OnHandleCreated(e)
                Finally
                    mGrid.mSyncing = False
                End Try
                mGrid.PushSelection()
            End Sub

            Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
                mGrid.mSyncing = True
                Try
                    MyBase.OnBindingContextChanged(e)
                Finally
                    mGrid.mSyncing = False
                End Try
                mGrid.PushSelection()
            End Sub

            Protected Overrides Sub OnCellValueNeeded(ByVal e As DataGridViewCellValueEventArgs)
                Dim r As Integer = e.RowIndex + mGrid.Rows.Fixed
                If r < mGrid.Rows.Count AndAlso e.ColumnIndex < mGrid.Cols.Count Then e.Value = mGrid.GetDisplayText(r, e.ColumnIndex)
                MyBase.OnCellValueNeeded(e)
            End Sub

            Protected Overrides Sub OnCellValuePushed(ByVal e As DataGridViewCellValueEventArgs)
                mGrid(e.RowIndex + mGrid.Rows.Fixed, e.ColumnIndex) = e.Value
                MyBase.OnCellValuePushed(e)
            End Sub

            Protected Overrides Sub OnCellFormatting(ByVal e As DataGridViewCellFormattingEventArgs)
                Dim r As Integer = e.RowIndex + mGrid.Rows.Fixed
                If e.RowIndex >= 0 AndAlso r < mGrid.Rows.Count Then
                    Dim st As CellStyle = mGrid.Rows(r).GetCellStyle(e.ColumnIndex)
                    If st IsNot Nothing Then
                        If Not st.BackColor.IsEmpty Then e.CellStyle.BackColor = st.BackColor
                        If Not st.ForeColor.IsEmpty Then e.CellStyle.ForeColor = st.ForeColor
                    End If
                End If
                MyBase.OnCellFormatting(e)
            End Sub

            Protected Overrides Sub OnColumnHeaderMouseClick(ByVal e As DataGridViewCellMouseEventArgs)
                MyBase.OnColumnHeaderMouseClick(e)
                If e.Button = MouseButtons.Left AndAlso mGrid.AllowSorting <> AllowSortingEnum.None Then mGrid.SortBy(e.ColumnIndex)
            End Sub

            Protected Overrides Sub OnColumnWidthChanged(ByVal e As DataGridViewColumnEventArgs)
                MyBase.OnColumnWidthChanged(e)
                If Not mGrid.mSyncing AndAlso e.Column.Index < mGrid.Cols.Count Then mGrid.Cols(e.Column.Index).SetWidth(e.Column.Width)
            End Sub

            Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
                MyBase.OnSelectionChanged(e)
                If mGrid.mSyncing Then Return
                ' The user changed the selection: the grid's cursor row and selected rows follow.
                Dim fixedRows As Integer = mGrid.Rows.Fixed
                mGrid.mRow = If(CurrentCell Is Nothing, -1, CurrentCell.RowIndex + fixedRows)
                If mGrid.mSelectionMode <> SelectionModeEnum.Cell Then
                    For Each r As Row In mGrid.Rows
                        r.SetSelected(False)
                    Next
                    For Each vr As DataGridViewRow In SelectedRows
                        mGrid.Rows(vr.Index + fixedRows).SetSelected(True)
                    Next
                End If
                mGrid.OnAfterSelChange(New RangeEventArgs)
            End Sub
        End Class

        Friend Sub OnBeforeMouseDown(ByVal e As BeforeMouseDownEventArgs)
            RaiseEvent BeforeMouseDown(Me, e)
        End Sub

        Friend Sub OnAfterSelChange(ByVal e As RangeEventArgs)
            RaiseEvent AfterSelChange(Me, e)
        End Sub

#End Region

    End Class

    ''' <summary>What the row and column collections share: a list whose first Fixed items are fixed.</summary>
    Public MustInherit Class GridItemCollection(Of T)
        Implements IEnumerable

        Protected ReadOnly mGrid As C1FlexGrid
        Protected mList As New List(Of T)
        Protected mFixed As Integer

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal fixedCount As Integer)
            mGrid = grid
            mFixed = fixedCount
        End Sub

        Protected MustOverride Function NewItem(ByVal index As Integer) As T

        ''' <summary>Called after the list has taken a new count, before the view is rebuilt.</summary>
        Protected Overridable Sub CountChanged(ByVal value As Integer)
        End Sub

        Public Property Count() As Integer
            Get
                Return mList.Count
            End Get
            Set(ByVal value As Integer)
                If value < 0 Then value = 0
                If mList.Count > value Then mList.RemoveRange(value, mList.Count - value)
                Do While mList.Count < value
                    mList.Add(NewItem(mList.Count))
                Loop
                CountChanged(value)
                mGrid.UpdateView()
            End Set
        End Property

        Public Property Fixed() As Integer
            Get
                Return mFixed
            End Get
            Set(ByVal value As Integer)
                mFixed = value
                If mList.Count < value Then Count = value Else mGrid.UpdateView()
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As T
            Get
                Return mList(index)
            End Get
        End Property

        Friend Sub SetItems(ByVal items As List(Of T))
            mList = items
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mList.GetEnumerator
        End Function
    End Class

    Public Class RowCollection
        Inherits GridItemCollection(Of Row)

        Private mDefaultSize As Integer = 20

        Friend Sub New(ByVal grid As C1FlexGrid)
            MyBase.New(grid, 1)
        End Sub

        Protected Overrides Function NewItem(ByVal index As Integer) As Row
            Return New Row(mGrid, index)
        End Function

        Protected Overrides Sub CountChanged(ByVal value As Integer)
            If mGrid.Row >= value Then mGrid.Row = value - 1
            ' Once there are scrollable rows the cursor stands on one, the first at the start.
            If mGrid.Row < mFixed AndAlso value > mFixed Then mGrid.Row = mFixed
        End Sub

        Public Property DefaultSize() As Integer
            Get
                Return mDefaultSize
            End Get
            Set(ByVal value As Integer)
                mDefaultSize = value
                mGrid.UpdateView()
            End Set
        End Property

        ''' <summary>The selected rows, top to bottom.</summary>
        Public ReadOnly Property Selected() As SelectedRowCollection
            Get
                Return New SelectedRowCollection(mList.Where(Function(r) r.Selected).ToList)
            End Get
        End Property

        Public Function Add() As Row
            Dim r As New Row(mGrid, mList.Count)
            mList.Add(r)
            If mGrid.Row < mFixed AndAlso r.Index >= mFixed Then mGrid.Row = r.Index
            mGrid.UpdateView()
            Return r
        End Function

        Friend Sub RemoveAt(ByVal index As Integer)
            mList.RemoveAt(index)
            Reindex()
            If mGrid.Row >= mList.Count Then mGrid.Row = mList.Count - 1
            mGrid.UpdateView()
        End Sub

        ''' <summary>Orders the data rows (the fixed rows stay on top) by one column.</summary>
        Friend Sub SortData(ByVal col As Integer, ByVal ascending As Boolean)
            Dim data As List(Of Row) = mList.Skip(mFixed).ToList
            Dim sorted As IEnumerable(Of Row)
            If ascending Then
                sorted = data.OrderBy(Function(r) r.GetData(col), New ValueComparer)
            Else
                sorted = data.OrderByDescending(Function(r) r.GetData(col), New ValueComparer)
            End If
            mList = mList.Take(mFixed).Concat(sorted).ToList
            Reindex()
        End Sub

        Private Sub Reindex()
            For i As Integer = 0 To mList.Count - 1
                mList(i).mIndex = i
            Next
        End Sub

        Private Class ValueComparer
            Implements IComparer(Of Object)

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer(Of Object).Compare
                Dim xEmpty As Boolean = x Is Nothing OrElse IsDBNull(x)
                Dim yEmpty As Boolean = y Is Nothing OrElse IsDBNull(y)
                If xEmpty OrElse yEmpty Then Return If(xEmpty, 0, 1) - If(yEmpty, 0, 1)
                If x.GetType Is y.GetType AndAlso TypeOf x Is IComparable Then Return CType(x, IComparable).CompareTo(y)
                Return String.Compare(x.ToString, y.ToString, StringComparison.CurrentCultureIgnoreCase)
            End Function
        End Class
    End Class

    Public Class SelectedRowCollection

        Private ReadOnly mList As List(Of Row)

        Friend Sub New(ByVal rows As List(Of Row))
            mList = rows
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return mList.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return mList(index)
            End Get
        End Property
    End Class

    Public Class Row
        Private ReadOnly mGrid As C1FlexGrid
        Friend mIndex As Integer
        Private ReadOnly mData As New List(Of Object)
        Private mCellStyles As Dictionary(Of Integer, CellStyle)
        Private mStyle As CellStyle
        Private mSelected As Boolean
        Private mVisible As Boolean = True

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal index As Integer)
            mGrid = grid
            mIndex = index
        End Sub

        Public ReadOnly Property Index() As Integer
            Get
                Return mIndex
            End Get
        End Property

        Friend Property Height As Integer = -1

        Public Property Visible() As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                mGrid.UpdateRow(Me)
            End Set
        End Property

        ''' <summary>In ListBox mode rows are selected one by one; otherwise one row at a time.</summary>
        Public Property Selected() As Boolean
            Get
                Return mSelected
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso mGrid.SelectionMode <> SelectionModeEnum.ListBox Then
                    For Each r As Row In mGrid.Rows
                        r.mSelected = False
                    Next
                End If
                mSelected = value
                mGrid.PushSelection()
            End Set
        End Property

        Public Property Style() As CellStyle
            Get
                Return mStyle
            End Get
            Set(ByVal value As CellStyle)
                mStyle = value
                mGrid.RowStyleChanged(Me)
            End Set
        End Property

        Default Public Property Item(ByVal colName As String) As Object
            Get
                Return mGrid(mIndex, colName)
            End Get
            Set(ByVal value As Object)
                mGrid(mIndex, colName) = value
            End Set
        End Property

        Friend Sub SetSelected(ByVal value As Boolean)
            mSelected = value
        End Sub

        Friend Function GetData(ByVal col As Integer) As Object
            If col < mData.Count Then Return mData(col)
            Return Nothing
        End Function

        Friend Sub SetData(ByVal col As Integer, ByVal value As Object)
            Do While mData.Count <= col
                mData.Add(Nothing)
            Loop
            mData(col) = value
        End Sub

        ''' <summary>The cell's own style, else the row's.</summary>
        Friend Function GetCellStyle(ByVal col As Integer) As CellStyle
            Dim st As CellStyle = Nothing
            If mCellStyles IsNot Nothing AndAlso mCellStyles.TryGetValue(col, st) Then Return st
            Return mStyle
        End Function

        Friend Sub SetCellStyle(ByVal col As Integer, ByVal st As CellStyle)
            If mCellStyles Is Nothing Then mCellStyles = New Dictionary(Of Integer, CellStyle)
            mCellStyles(col) = st
        End Sub

        Friend Sub ClearAll()
            mData.Clear()
            mCellStyles = Nothing
            mStyle = Nothing
        End Sub
    End Class

    Public Class ColumnCollection
        Inherits GridItemCollection(Of Column)

        Friend Sub New(ByVal grid As C1FlexGrid)
            MyBase.New(grid, 0)
        End Sub

        Protected Overrides Function NewItem(ByVal index As Integer) As Column
            Return New Column(mGrid, index)
        End Function

        ''' <summary>The column of that name; the name is matched without regard to case.</summary>
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Column
            Get
                For Each c As Column In mList
                    If String.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("Column '" & name & "' not found.")
            End Get
        End Property

        Public Function Add() As Column
            Dim c As New Column(mGrid, mList.Count)
            mList.Add(c)
            mGrid.UpdateView()
            Return c
        End Function

    End Class

    Public Class Column
        Private ReadOnly mGrid As C1FlexGrid
        Private ReadOnly mIndex As Integer
        Private mCaption As String = ""
        Private mVisible As Boolean = True
        Private mWidth As Integer = 100
        Private mFormat As String = ""

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal index As Integer)
            mGrid = grid
            mIndex = index
        End Sub

        Friend ReadOnly Property Index() As Integer
            Get
                Return mIndex
            End Get
        End Property

        Public Property Name As String = ""
        Public Property DataType As Type

        ''' <summary>The header text: the cell in row 0 when there is a fixed row.</summary>
        Public Property Caption() As String
            Get
                If mGrid.Rows.Fixed > 0 AndAlso mGrid.Rows.Count > 0 Then
                    Dim v As Object = mGrid.Rows(0).GetData(mIndex)
                    Return If(v Is Nothing, "", v.ToString)
                End If
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value
                If mGrid.Rows.Fixed > 0 AndAlso mGrid.Rows.Count > 0 Then mGrid(0, mIndex) = value
            End Set
        End Property

        Public Property Format() As String
            Get
                Return mFormat
            End Get
            Set(ByVal value As String)
                mFormat = If(value, "")
                mGrid.UpdateColumn(Me)
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                mGrid.UpdateColumn(Me)
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return mWidth
            End Get
            Set(ByVal value As Integer)
                mWidth = value
                mGrid.UpdateColumn(Me)
            End Set
        End Property

        Friend Sub SetWidth(ByVal value As Integer)
            mWidth = value
        End Sub
    End Class

    ''' <summary>
    ''' Only the two colors are kept here. C1FlexGrid's CellStyle also carries font, alignment,
    ''' format and more.
    ''' </summary>
    Public Class CellStyle
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
    End Class

    Public Class CellStyleCollection
        Private ReadOnly mStyles As New Dictionary(Of String, CellStyle)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Adds a style, or returns the one that already has that name.</summary>
        Public Function Add(ByVal name As String) As CellStyle
            Dim st As CellStyle = Nothing
            If Not mStyles.TryGetValue(name, st) Then
                st = New CellStyle
                mStyles(name) = st
            End If
            Return st
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As CellStyle
            Get
                Dim st As CellStyle = Nothing
                mStyles.TryGetValue(name, st)
                Return st
            End Get
        End Property
    End Class

    Public Class CellRange
        Private ReadOnly mGrid As C1FlexGrid
        Private ReadOnly mR1, mC1, mR2, mC2 As Integer

        Friend Sub New(ByVal grid As C1FlexGrid, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer)
            mGrid = grid
            mR1 = r1 : mC1 = c1 : mR2 = r2 : mC2 = c2
        End Sub

        ''' <summary>Setting a style gives it to every cell of the range.</summary>
        Public WriteOnly Property Style() As CellStyle
            Set(ByVal value As CellStyle)
                For r As Integer = Math.Max(mR1, 0) To Math.Min(mR2, mGrid.Rows.Count - 1)
                    For c As Integer = Math.Max(mC1, 0) To Math.Min(mC2, mGrid.Cols.Count - 1)
                        mGrid.Rows(r).SetCellStyle(c, value)
                    Next
                    mGrid.RowStyleChanged(mGrid.Rows(r))
                Next
            End Set
        End Property

        ''' <summary>Clears the range's user data; the grid keeps none, so there is nothing to clear.</summary>
        Public Sub Clear(ByVal flags As ClearFlags)
        End Sub
    End Class

    ''' <summary>Print settings of a grid: the PrintDocument PrintGrid prints through.</summary>
    Public Class GridPrinter
        Public ReadOnly Property PrintDocument As New PrintDocument
    End Class

    Public Delegate Sub SortColEventHandler(sender As Object, e As SortColEventArgs)
    Public Delegate Sub BeforeMouseDownEventHandler(sender As Object, e As BeforeMouseDownEventArgs)
    Public Delegate Sub RangeEventHandler(sender As Object, e As RangeEventArgs)

    ''' <summary>
    ''' Empty here. C1FlexGrid's SortColEventArgs gives the sorted column and the sort order.
    ''' </summary>
    Public Class SortColEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Carries no ranges here. C1FlexGrid's RangeEventArgs gives the old and new ranges.
    ''' </summary>
    Public Class RangeEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Only the button and Cancel are kept here. C1FlexGrid's BeforeMouseDownEventArgs also gives
    ''' the pointer position and the modifier keys.
    ''' </summary>
    Public Class BeforeMouseDownEventArgs
        Inherits EventArgs

        Public Sub New(ByVal button As MouseButtons)
            Me.Button = button
        End Sub

        Public ReadOnly Property Button As MouseButtons
        Public Property Cancel As Boolean
    End Class

End Namespace

Namespace Global.C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        FixedSingle
    End Enum
End Namespace
