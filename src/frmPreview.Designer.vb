<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ppcReportPreview As C1.Win.C1Preview.C1PrintPreviewControl
    Friend WithEvents C1Report1 As C1.C1Report.C1Report
    Friend WithEvents lblHdr As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreview))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lblHdr = New System.Windows.Forms.Label
        Me.ppcReportPreview = New C1.Win.C1Preview.C1PrintPreviewControl
        Me.C1Report1 = New C1.C1Report.C1Report
        CType(Me.ppcReportPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ppcReportPreview.PreviewPane, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ppcReportPreview.SuspendLayout()
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(862, 569)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(104, 28)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Close"
        '
        'lblHdr
        '
        Me.lblHdr.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHdr.BackColor = System.Drawing.Color.White
        Me.lblHdr.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHdr.Location = New System.Drawing.Point(0, 0)
        Me.lblHdr.Name = "lblHdr"
        Me.lblHdr.Size = New System.Drawing.Size(970, 36)
        Me.lblHdr.TabIndex = 82
        Me.lblHdr.Text = "System Report"
        Me.lblHdr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ppcReportPreview
        '
        Me.ppcReportPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ppcReportPreview.Location = New System.Drawing.Point(0, 39)
        Me.ppcReportPreview.Name = "ppcReportPreview"
        '
        '
        '
        Me.ppcReportPreview.PreviewOutlineView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppcReportPreview.PreviewOutlineView.Location = New System.Drawing.Point(0, 0)
        Me.ppcReportPreview.PreviewOutlineView.Name = "OutlineView"
        Me.ppcReportPreview.PreviewOutlineView.Size = New System.Drawing.Size(165, 427)
        Me.ppcReportPreview.PreviewOutlineView.TabIndex = 0
        Me.ppcReportPreview.PreviewPane.Document = Me.C1Report1
        Me.ppcReportPreview.PreviewPane.IntegrateExternalTools = True
        Me.ppcReportPreview.PreviewPane.TabIndex = 0
        Me.ppcReportPreview.PreviewTextSearchPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ppcReportPreview.PreviewTextSearchPanel.Location = New System.Drawing.Point(530, 0)
        Me.ppcReportPreview.PreviewTextSearchPanel.MinimumSize = New System.Drawing.Size(200, 240)
        Me.ppcReportPreview.PreviewTextSearchPanel.Name = "PreviewTextSearchPanel"
        Me.ppcReportPreview.PreviewTextSearchPanel.Size = New System.Drawing.Size(200, 453)
        Me.ppcReportPreview.PreviewTextSearchPanel.TabIndex = 0
        Me.ppcReportPreview.PreviewTextSearchPanel.Visible = False
        Me.ppcReportPreview.PreviewThumbnailView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ppcReportPreview.PreviewThumbnailView.Location = New System.Drawing.Point(0, 0)
        Me.ppcReportPreview.PreviewThumbnailView.Name = "ThumbnailView"
        Me.ppcReportPreview.PreviewThumbnailView.Size = New System.Drawing.Size(165, 490)
        Me.ppcReportPreview.PreviewThumbnailView.TabIndex = 0
        Me.ppcReportPreview.PreviewThumbnailView.UseImageAsThumbnail = False
        Me.ppcReportPreview.Size = New System.Drawing.Size(970, 563)
        Me.ppcReportPreview.TabIndex = 83
        Me.ppcReportPreview.Text = "C1PrintPreviewControl1"
        Me.ppcReportPreview.ToolBars.File.Open.Name = "btnFileOpen"
        Me.ppcReportPreview.ToolBars.File.Open.Size = New System.Drawing.Size(16, 22)
        Me.ppcReportPreview.ToolBars.File.PageSetup.Name = "btnPageSetup"
        Me.ppcReportPreview.ToolBars.File.PageSetup.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.File.Print.Name = "btnPrint"
        Me.ppcReportPreview.ToolBars.File.Print.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.File.Reflow.Name = "btnReflow"
        Me.ppcReportPreview.ToolBars.File.Reflow.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.File.Save.Name = "btnFileSave"
        Me.ppcReportPreview.ToolBars.File.Save.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.File.ToolTipFileOpen = ""
        Me.ppcReportPreview.ToolBars.File.ToolTipFileSave = ""
        Me.ppcReportPreview.ToolBars.File.ToolTipPageSetup = ""
        Me.ppcReportPreview.ToolBars.File.ToolTipPrint = ""
        Me.ppcReportPreview.ToolBars.File.ToolTipReflow = ""
        Me.ppcReportPreview.ToolBars.Navigation.GoFirst.Name = "btnGoFirst"
        Me.ppcReportPreview.ToolBars.Navigation.GoFirst.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Navigation.GoLast.Name = "btnGoLast"
        Me.ppcReportPreview.ToolBars.Navigation.GoLast.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Navigation.GoNext.Name = "btnGoNext"
        Me.ppcReportPreview.ToolBars.Navigation.GoNext.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Navigation.GoPrev.Name = "btnGoPrev"
        Me.ppcReportPreview.ToolBars.Navigation.GoPrev.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Navigation.HistoryNext.Name = "btnHistoryNext"
        Me.ppcReportPreview.ToolBars.Navigation.HistoryNext.Size = New System.Drawing.Size(16, 22)
        Me.ppcReportPreview.ToolBars.Navigation.HistoryPrev.Name = "btnHistoryPrev"
        Me.ppcReportPreview.ToolBars.Navigation.HistoryPrev.Size = New System.Drawing.Size(16, 22)
        Me.ppcReportPreview.ToolBars.Navigation.LblOfPages.Name = "lblOfPages"
        Me.ppcReportPreview.ToolBars.Navigation.LblOfPages.Size = New System.Drawing.Size(0, 22)
        Me.ppcReportPreview.ToolBars.Navigation.LblPage.Name = "lblPage"
        Me.ppcReportPreview.ToolBars.Navigation.LblPage.Size = New System.Drawing.Size(0, 22)
        Me.ppcReportPreview.ToolBars.Navigation.ToolTipGoToFirstPage = ""
        Me.ppcReportPreview.ToolBars.Navigation.ToolTipGoToLastPage = ""
        Me.ppcReportPreview.ToolBars.Navigation.ToolTipGoToNextPage = ""
        Me.ppcReportPreview.ToolBars.Navigation.ToolTipGoToPrevPage = ""
        Me.ppcReportPreview.ToolBars.Navigation.ToolTipHistoryNext = ""
        Me.ppcReportPreview.ToolBars.Navigation.ToolTipHistoryPrev = ""
        Me.ppcReportPreview.ToolBars.Navigation.ToolTipPageNo = Nothing
        Me.ppcReportPreview.ToolBars.Page.Continuous.Name = "btnPageContinuous"
        Me.ppcReportPreview.ToolBars.Page.Continuous.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Page.Facing.Name = "btnPageFacing"
        Me.ppcReportPreview.ToolBars.Page.Facing.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Page.FacingContinuous.Name = "btnPageFacingContinuous"
        Me.ppcReportPreview.ToolBars.Page.FacingContinuous.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Page.Single.Name = "btnPageSingle"
        Me.ppcReportPreview.ToolBars.Page.Single.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Page.ToolTipViewContinuous = ""
        Me.ppcReportPreview.ToolBars.Page.ToolTipViewFacing = ""
        Me.ppcReportPreview.ToolBars.Page.ToolTipViewFacingContinuous = ""
        Me.ppcReportPreview.ToolBars.Page.ToolTipViewSinglePage = ""
        Me.ppcReportPreview.ToolBars.Text.Find.Name = "btnFind"
        Me.ppcReportPreview.ToolBars.Text.Find.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Text.Hand.Name = "btnHandTool"
        Me.ppcReportPreview.ToolBars.Text.Hand.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Text.SelectText.Name = "btnSelectTextTool"
        Me.ppcReportPreview.ToolBars.Text.SelectText.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Text.ToolTipFind = ""
        Me.ppcReportPreview.ToolBars.Text.ToolTipToolHand = ""
        Me.ppcReportPreview.ToolBars.Text.ToolTipToolTextSelect = ""
        Me.ppcReportPreview.ToolBars.Zoom.ToolTipToolZoomIn = Nothing
        Me.ppcReportPreview.ToolBars.Zoom.ToolTipToolZoomOut = Nothing
        Me.ppcReportPreview.ToolBars.Zoom.ToolTipZoomFactor = Nothing
        Me.ppcReportPreview.ToolBars.Zoom.ToolTipZoomIn = ""
        Me.ppcReportPreview.ToolBars.Zoom.ToolTipZoomOut = ""
        Me.ppcReportPreview.ToolBars.Zoom.ToolTipZoomTool = ""
        Me.ppcReportPreview.ToolBars.Zoom.ZoomIn.Name = "btnZoomIn"
        Me.ppcReportPreview.ToolBars.Zoom.ZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Zoom.ZoomInTool.Name = "itemZoomInTool"
        Me.ppcReportPreview.ToolBars.Zoom.ZoomInTool.Size = New System.Drawing.Size(67, 22)
        Me.ppcReportPreview.ToolBars.Zoom.ZoomOut.Name = "btnZoomOut"
        Me.ppcReportPreview.ToolBars.Zoom.ZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.ppcReportPreview.ToolBars.Zoom.ZoomOutTool.Name = "itemZoomOutTool"
        Me.ppcReportPreview.ToolBars.Zoom.ZoomOutTool.Size = New System.Drawing.Size(67, 22)
        Me.ppcReportPreview.ToolBars.Zoom.ZoomTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ppcReportPreview.ToolBars.Zoom.ZoomInTool, Me.ppcReportPreview.ToolBars.Zoom.ZoomOutTool})
        Me.ppcReportPreview.ToolBars.Zoom.ZoomTool.Name = "btnZoomTool"
        Me.ppcReportPreview.ToolBars.Zoom.ZoomTool.Size = New System.Drawing.Size(16, 22)
        Me.ppcReportPreview.Visible = False
        '
        'C1Report1
        '
        Me.C1Report1.ReportDefinition = resources.GetString("C1Report1.ReportDefinition")
        Me.C1Report1.ReportName = ""
        '
        'frmPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 15)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(970, 602)
        Me.Controls.Add(Me.ppcReportPreview)
        Me.Controls.Add(Me.lblHdr)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPreview"
        Me.ShowInTaskbar = False
        Me.Text = "Dalritro Reporting"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ppcReportPreview.PreviewPane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ppcReportPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ppcReportPreview.ResumeLayout(False)
        Me.ppcReportPreview.PerformLayout()
        CType(Me.C1Report1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
