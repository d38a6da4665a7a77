' Stand-in for ComponentOne C1PrintPreviewControl (C1.Win.C1Preview): a tool strip over a page view
' that runs the PrintDocument handed to Document (or PreviewPane.Document) through WinForms'
' PreviewPrintController and shows the page images. (WinForms' PrintPreviewControl itself is not
' used: under Mono it asks the printer for its resolution and fails when no printer is installed.)
' The designer's tool bar buttons are real ToolStripItems (print, page setup, page navigation, zoom,
' one or two pages; the rest are kept hidden); outline, thumbnail and text search panes are plain
' panels that are never shown.
Imports System.Drawing.Printing

Namespace Global.C1.Win.C1Preview

    ''' <summary>A pane the designer sets up (outline, thumbnails, text search); not shown here.</summary>
    Public Class PreviewPanel
        Inherits Panel
        Public Property UseImageAsThumbnail As Boolean
    End Class

    Public Class C1PreviewPane
        Implements System.ComponentModel.ISupportInitialize
        Private ReadOnly owner As C1PrintPreviewControl
        Private _document As Object
        Public Property IntegrateExternalTools As Boolean
        Public Property TabIndex As Integer

        Friend Sub New(ByVal owner As C1PrintPreviewControl)
            Me.owner = owner
        End Sub

        ''' <summary>A PrintDocument, or a report component whose Document is shown.</summary>
        Public Property Document As Object
            Get
                Return _document
            End Get
            Set(ByVal value As Object)
                _document = value
                ' Only a PrintDocument reaches the control here; any other value, such as a report
                ' component, is just kept, so nothing of it is rendered and the control's Document
                ' stays as it was, whereas ComponentOne's pane also renders its own document and
                ' report types.
                If TypeOf value Is PrintDocument Then owner.Document = value
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class FileToolBar
        Public ReadOnly Open As New ToolStripButton("Open") With {.Visible = False}
        Public ReadOnly Save As New ToolStripButton("Save") With {.Visible = False}
        Public ReadOnly Print As New ToolStripButton("Print")
        Public ReadOnly PageSetup As New ToolStripButton("Page Setup")
        Public ReadOnly Reflow As New ToolStripButton("Reflow") With {.Visible = False}
        ''' <summary>
        ''' These tool tip texts, like those in the other tool bar classes here, are only stored and
        ''' never set on the buttons, unlike ComponentOne, where they become the tool tips the
        ''' buttons show.
        ''' </summary>
        Public Property ToolTipFileOpen As String
        Public Property ToolTipFileSave As String
        Public Property ToolTipPageSetup As String
        Public Property ToolTipPrint As String
        Public Property ToolTipReflow As String
    End Class

    Public Class NavigationToolBar
        Public ReadOnly GoFirst As New ToolStripButton("|<")
        Public ReadOnly GoPrev As New ToolStripButton("<")
        Public ReadOnly LblPage As New ToolStripLabel("Page 1")
        Public ReadOnly LblOfPages As New ToolStripLabel("")
        Public ReadOnly GoNext As New ToolStripButton(">")
        Public ReadOnly GoLast As New ToolStripButton(">|")
        Public ReadOnly HistoryPrev As New ToolStripButton("Back") With {.Visible = False}
        Public ReadOnly HistoryNext As New ToolStripButton("Forward") With {.Visible = False}
        Public Property ToolTipGoToFirstPage As String
        Public Property ToolTipGoToLastPage As String
        Public Property ToolTipGoToNextPage As String
        Public Property ToolTipGoToPrevPage As String
        Public Property ToolTipHistoryNext As String
        Public Property ToolTipHistoryPrev As String
        Public Property ToolTipPageNo As String
    End Class

    Public Class PageToolBar
        Public ReadOnly [Single] As New ToolStripButton("One page")
        Public ReadOnly Facing As New ToolStripButton("Two pages")
        Public ReadOnly Continuous As New ToolStripButton("Continuous") With {.Visible = False}
        Public ReadOnly FacingContinuous As New ToolStripButton("Facing continuous") With {.Visible = False}
        Public Property ToolTipViewContinuous As String
        Public Property ToolTipViewFacing As String
        Public Property ToolTipViewFacingContinuous As String
        Public Property ToolTipViewSinglePage As String
    End Class

    Public Class TextToolBar
        Public ReadOnly Find As New ToolStripButton("Find") With {.Visible = False}
        Public ReadOnly Hand As New ToolStripButton("Hand") With {.Visible = False}
        Public ReadOnly SelectText As New ToolStripButton("Select") With {.Visible = False}
        Public Property ToolTipFind As String
        Public Property ToolTipToolHand As String
        Public Property ToolTipToolTextSelect As String
    End Class

    Public Class ZoomToolBar
        Public ReadOnly ZoomOut As New ToolStripButton("Zoom out")
        Public ReadOnly ZoomIn As New ToolStripButton("Zoom in")
        Public ReadOnly ZoomTool As New ToolStripDropDownButton("Zoom") With {.Visible = False}
        Public ReadOnly ZoomInTool As New ToolStripMenuItem("Zoom in tool")
        Public ReadOnly ZoomOutTool As New ToolStripMenuItem("Zoom out tool")
        Public Property ToolTipToolZoomIn As String
        Public Property ToolTipToolZoomOut As String
        Public Property ToolTipZoomFactor As String
        Public Property ToolTipZoomIn As String
        Public Property ToolTipZoomOut As String
        Public Property ToolTipZoomTool As String
    End Class

    Public Class ToolBarsInfo
        Public ReadOnly File As New FileToolBar
        Public ReadOnly Navigation As New NavigationToolBar
        Public ReadOnly Page As New PageToolBar
        Public ReadOnly Text As New TextToolBar
        Public ReadOnly Zoom As New ZoomToolBar
    End Class

    ''' <summary>Shows the rendered pages (one or two across) at a zoom; no zoom set = fit the width.</summary>
    Friend Class PageView
        Inherits Panel
        Private _pages As PreviewPageInfo() = New PreviewPageInfo() {}
        Private _start As Integer
        Private _columns As Integer = 1
        Private _zoom As Double = 0

        Public Sub New()
            DoubleBuffered = True
            AutoScroll = True
            BackColor = Color.Gray
        End Sub

        Public Property Pages As PreviewPageInfo()
            Get
                Return _pages
            End Get
            Set(ByVal value As PreviewPageInfo())
                _pages = value
                _start = 0
                Relayout()
            End Set
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Return _pages.Length
            End Get
        End Property

        Public Property StartPage As Integer
            Get
                Return _start
            End Get
            Set(ByVal value As Integer)
                _start = Math.Max(0, value)
                Relayout()
            End Set
        End Property

        Public Property Columns As Integer
            Get
                Return _columns
            End Get
            Set(ByVal value As Integer)
                _columns = value
                Relayout()
            End Set
        End Property

        Public Property Zoom As Double
            Get
                If _zoom > 0 OrElse _pages.Length = 0 Then Return If(_zoom > 0, _zoom, 1)
                Return Math.Max(0.1, (ClientSize.Width - 30 - 10 * _columns) / (_columns * _pages(0).PhysicalSize.Width * 0.96))
            End Get
            Set(ByVal value As Double)
                _zoom = value
                Relayout()
            End Set
        End Property

        ' PhysicalSize is in 1/100 inch; the screen shows 96 pixels an inch.
        Private Function PageSize(ByVal p As PreviewPageInfo) As Size
            Return New Size(CInt(p.PhysicalSize.Width * 0.96 * Zoom), CInt(p.PhysicalSize.Height * 0.96 * Zoom))
        End Function

        Private Sub Relayout()
            If _pages.Length > 0 Then
                Dim sz As Size = PageSize(_pages(0))
                AutoScrollMinSize = New Size(_columns * (sz.Width + 10) + 10, sz.Height + 20)
            Else
                AutoScrollMinSize = Size.Empty
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Relayout()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim x As Integer = 10 + AutoScrollPosition.X
            For i As Integer = _start To Math.Min(_start + _columns, _pages.Length) - 1
                Dim sz As Size = PageSize(_pages(i))
                Dim r As New Rectangle(x, 10 + AutoScrollPosition.Y, sz.Width, sz.Height)
                e.Graphics.FillRectangle(Brushes.White, r)
                e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                e.Graphics.DrawImage(_pages(i).Image, r)
                e.Graphics.DrawRectangle(Pens.Black, r)
                x += sz.Width + 10
            Next
        End Sub
    End Class

    Public Class C1PrintPreviewControl
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Private ReadOnly strip As New ToolStrip
        Private ReadOnly preview As New PageView
        Private _document As PrintDocument

        Public ReadOnly Property ToolBars As New ToolBarsInfo
        Public ReadOnly Property PreviewPane As C1PreviewPane
        Public ReadOnly Property PreviewOutlineView As New PreviewPanel
        Public ReadOnly Property PreviewThumbnailView As New PreviewPanel
        Public ReadOnly Property PreviewTextSearchPanel As New PreviewPanel

        Public Sub New()
            _PreviewPane = New C1PreviewPane(Me)
            preview.Dock = DockStyle.Fill
            strip.Dock = DockStyle.Top
            strip.GripStyle = ToolStripGripStyle.Hidden
            With ToolBars
                .Zoom.ZoomTool.DropDownItems.AddRange(New ToolStripItem() {.Zoom.ZoomInTool, .Zoom.ZoomOutTool})
                strip.Items.AddRange(New ToolStripItem() {.File.Open, .File.Save, .File.Print, .File.PageSetup, .File.Reflow, New ToolStripSeparator, _
                    .Navigation.GoFirst, .Navigation.GoPrev, .Navigation.LblPage, .Navigation.LblOfPages, .Navigation.GoNext, .Navigation.GoLast, _
                    .Navigation.HistoryPrev, .Navigation.HistoryNext, New ToolStripSeparator, _
                    .Page.Single, .Page.Facing, .Page.Continuous, .Page.FacingContinuous, New ToolStripSeparator, _
                    .Text.Find, .Text.Hand, .Text.SelectText, .Zoom.ZoomOut, .Zoom.ZoomIn, .Zoom.ZoomTool})
                AddHandler .File.Print.Click, AddressOf PrintClick
                AddHandler .File.PageSetup.Click, AddressOf PageSetupClick
                AddHandler .Navigation.GoFirst.Click, Sub() GoToPage(0)
                AddHandler .Navigation.GoPrev.Click, Sub() GoToPage(preview.StartPage - preview.Columns)
                AddHandler .Navigation.GoNext.Click, Sub() GoToPage(preview.StartPage + preview.Columns)
                AddHandler .Navigation.GoLast.Click, Sub() GoToPage(preview.PageCount - 1)
                AddHandler .Page.Single.Click, Sub() preview.Columns = 1
                AddHandler .Page.Facing.Click, Sub() preview.Columns = 2
                AddHandler .Zoom.ZoomIn.Click, Sub() SetZoom(preview.Zoom * 1.25)
                AddHandler .Zoom.ZoomOut.Click, Sub() SetZoom(preview.Zoom / 1.25)
            End With
            Controls.Add(preview)
            Controls.Add(strip)
        End Sub

        ''' <summary>The document shown; its pages are rendered at once.</summary>
        Public Property Document As PrintDocument
            Get
                Return _document
            End Get
            Set(ByVal value As PrintDocument)
                _document = value
                Dim pages As PreviewPageInfo() = New PreviewPageInfo() {}
                If value IsNot Nothing Then
                    Dim saved As PrintController = value.PrintController
                    Dim pc As New PreviewPrintController
                    value.PrintController = pc
                    Try
                        value.Print()
                    Finally
                        value.PrintController = saved
                    End Try
                    pages = pc.GetPreviewPageInfo
                End If
                preview.Pages = pages
                ToolBars.Navigation.LblOfPages.Text = "of " & pages.Length
                GoToPage(0)
            End Set
        End Property

        Private Sub GoToPage(ByVal page As Integer)
            preview.StartPage = Math.Max(0, Math.Min(page, preview.PageCount - 1))
            ToolBars.Navigation.LblPage.Text = "Page " & (preview.StartPage + 1)
        End Sub

        Private Sub SetZoom(ByVal z As Double)
            preview.Zoom = Math.Max(0.1, Math.Min(z, 5))
        End Sub

        Private Sub PrintClick(ByVal sender As Object, ByVal e As EventArgs)
            If _document Is Nothing Then Exit Sub
            Using dlg As New PrintDialog
                dlg.Document = _document
                dlg.UseEXDialog = True
                If dlg.ShowDialog(Me) = DialogResult.OK Then _document.Print()
            End Using
        End Sub

        Private Sub PageSetupClick(ByVal sender As Object, ByVal e As EventArgs)
            If _document Is Nothing Then Exit Sub
            Using dlg As New PageSetupDialog
                dlg.Document = _document
                If dlg.ShowDialog(Me) = DialogResult.OK Then Document = _document
            End Using
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
