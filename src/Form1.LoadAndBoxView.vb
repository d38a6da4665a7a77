' Sets up the main window after the splash and logon, fills the project lists and the location
' tree, and draws the selected location as a grid of cells, one per sublocation. FillBoxGraphic
' builds each cell as a DragDropPanel whose child labels have names and an order that the later
' handlers depend on. Hovering, with or without Ctrl, selects full cells; pressing and moving
' starts a drag; dropping on an empty cell passes every selected cell to MoveDragDrop.
' MoveDragDrop writes the moves to the samples and sublocations tables, records history, and swaps
' the panels' state, images, labels and handlers so the grid matches without a reload.
' GetSelectedSampleIDs reads the selection from either the list grid or these cells, depending on
' the view option.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Runs startup, then the splash (skipped in developer mode) and the logon dialog, both modal,
    ''' so CurrentUser is set before the title, project list and report filters are built from it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Startup()

        If Not bDevMode Then
            Dim frmSpl As New frmSplash
            frmSpl.BackColor = HeaderColor
            frmSpl.ShowDialog()
        End If

        Dim frmLog As New frmLogon
        frmLog.ShowDialog()

        ' Working stays True while GetForm applies the form's saved state, and is cleared before
        ' menus and lists are filled.
        Working = True
        GetForm(Me)

        SettingUp = False
        Me.Text = "Dalritro Sample Inventory " & IIf(IsDemo = True, "Demo", "") & "  Current User: " & CurrentUser

        'Size the search tree.
        splMain.SplitterDistance = GetReg("Settings", "Splitter", "244")
        ' The search panel sits 4 pixels in from the left and is 4 pixels narrower than the saved
        ' splitter distance, with 244 passed as the default.
        pnlSearch.Width = CInt(GetReg("Settings", "Splitter", "244")) - 4
        pnlSearch.Left = 4

        Working = False
        SetMenus()
        GetLocations()
        FillProjectCombo()
        ' Selecting the first location node makes a location current as soon as the form opens.
        treLocations.SelectedNode = treLocations.Nodes(0)
        radList.Checked = True
        radGrid.Checked = False

        ' Reports default to the last month, up to now.
        dtpRptFrom.Value = Today.AddMonths(-1)
        dtpRptTo.Value = Now
        ' Message polling and the list/grid view switch are shown only for non-Access databases;
        ' with Access, the list view chosen above stays in use.
        If DbType <> "ACCESS" Then
            CheckForMessages()
            tmrMessages.Enabled = True
            radList.Visible = True
            radGrid.Visible = True
            lblList.Visible = True
            lblGrid.Visible = True
            lblView.Visible = True
        End If
        Me.Refresh()
        GetTimeOut()
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Ends the whole application, so any other forms still open close with the main window.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Fills both project combos with the projects the current user belongs to, in name order. Only
    ''' the main combo gets the "(All)" entry, and the current project is then shown as its text.
    ''' </summary>
    Private Sub FillProjectCombo()
        Dim strSqlf As String
        cboProjectMain.Items.Clear()
        cboProjectMain.Items.Add("(All)")
        cboRptFilter.Items.Clear()
        Dim drF As DataRow
        Dim dtF As DataTable = GetDataTable("select project from projectusers where username='" & SqlTxt(CurrentUser) & "' order by project;")
        For Each drF In dtF.Rows
            strSqlf = drF.Item("Project").ToString
            cboProjectMain.Items.Add(strSqlf)
            cboRptFilter.Items.Add(strSqlf)
        Next
        drF = Nothing
        dtF = Nothing

        cboProjectMain.Text = CurrentProjectName
    End Sub

    ''' <summary>
    ''' Returns the IDs of the selected samples. In list view they come from the ID column of the
    ''' selected grid rows; otherwise they come from every selected cell of the box. When nothing is
    ''' selected the array is never dimensioned and Nothing is returned, so callers must allow for
    ''' that.
    ''' </summary>
    Private Function GetSelectedSampleIDs() As Int64()
        Dim intRowCount As Integer
        Dim i As Integer
        Dim Ds As Int64()
        Dim pnl As DragDropPanel

        If radList.Checked = True Then
            If grdSamples.Rows.Selected.Count > 0 Then
                ReDim Ds(grdSamples.Rows.Selected.Count - 1)
                For i = 0 To grdSamples.Rows.Selected.Count - 1
                    Ds(i) = grdSamples(grdSamples.Rows.Selected(i).Index, "ID")
                Next
            End If
        Else
            ' Starting at -1 means the first selected cell grows the array to one element at index
            ' 0; each further match grows it by one and keeps the earlier IDs.
            intRowCount = -1
            For Each pnl In tlpBox.Controls
                If pnl.Selected = True Then
                    intRowCount = intRowCount + 1
                    ReDim Preserve Ds(intRowCount)
                    Ds(intRowCount) = pnl.SampleID
                End If
            Next
        End If
        GetSelectedSampleIDs = Ds
    End Function

    ''' <summary>
    ''' Rebuilds the box grid for LocationSelected with one 80 by 80 cell per sublocation row, laid
    ''' out row by row in id order. The row and column counts come from the first row's columnid or
    ''' xy value.
    ''' </summary>
    Private Sub FillBoxGraphic()
        Try
            Dim drB As DataRow
            Dim drC() As DataRow
            Dim columnStyle1 As System.Windows.Forms.ColumnStyle
            Dim rowStyle1 As System.Windows.Forms.RowStyle
            Dim ResizeFlag As Boolean
            Dim imgFull As System.Drawing.Image
            Dim imgEmpty As System.Drawing.Image
            Dim strColumnID As String
            Dim strXY As String
            Dim strSubLocation As String
            Dim strSampleNumber As String
            Dim strSampleID As String
            Dim strLocation As String
            Dim strBookInOut As String
            Dim strSql As String
            Dim strProject As String
            Dim strLoc As String
            Dim drSel() As DataRow
            Dim intCols As Integer
            Dim intRows As Integer
            Dim intRow As Integer
            Dim intCol As Integer
            Dim intPos As Integer
            Dim bIsEmpty As Boolean
            Dim pnl As DragDropPanel
            Dim lbl As Label

            strLoc = LocationSelected
            ' The outer join keeps sublocations that hold no sample, so empty cells still get a
            ' row, with null sample fields. "id" here is the sublocation's id, while the sample's
            ' id is read as SampleID.
            strSql = "SELECT sublocations.*, samples.ID AS SampleID, samples.bookinout, samples.project FROM " &
                    "sublocations LEFT OUTER JOIN samples ON sublocations.samplenumber = samples.samplenumber " &
                    "WHERE sublocations.location='" & SqlTxt(LocationSelected) & "' order by id;"
            Dim dt As DataTable = GetDataTable(strSql) 'Get sublocations.
            ResizeFlag = True
            ' With a project filter, if no cell in this location holds a sample of that project,
            ' ResizeFlag is cleared and the grid is drawn as bare cells without images, labels or
            ' handlers.
            strProject = cboProjectMain.SelectedItem.ToString
            If strProject <> "(All)" Then
                drSel = dt.Select("project='" & SqlTxt(strProject) & "'")
                If drSel.Length = 0 Then
                    ResizeFlag = False
                End If
            End If
            drB = dt.Rows(0)
            strColumnID = drB.Item("columnid").ToString
            strXY = drB.Item("xy").ToString
            If strColumnID.Length > 0 Then
                'Get number of columns. 
                drC = dt.Select("columnid = '" & strColumnID & "'")
                ' The cells that share the first row's columnid count as the columns. For example,
                ' 96 sublocations with 12 sharing that id give 12 columns and 8 rows.
                intCols = drC.Length
                'Get number of rows.
                intRows = CInt(dt.Rows.Count / intCols)
            ElseIf InStr(strXY, ":") > 0 Then
                ' For coordinates containing a colon, the cells whose xy starts with the same
                ' first character as the first row's count as the columns. For example, 81 cells
                ' with 9 starting with that character give 9 columns and 9 rows.
                drC = dt.Select("xy LIKE '" & strXY.Substring(0, 1) & "%'")
                intCols = drC.Length
                intRows = CInt(dt.Rows.Count / intCols)
            Else
                ' Without a columnid or a colon in xy, every sublocation goes in a single row.
                intCols = dt.Rows.Count
                intRows = 1
            End If
            tlpBox.SuspendLayout()
            tlpBox.Width = intCols * 80
            tlpBox.Height = intRows * 80
            tlpBox.ColumnCount = intCols
            tlpBox.RowCount = intRows
            tlpBox.ColumnStyles.Clear()
            tlpBox.RowStyles.Clear()

            For i As Integer = 0 To tlpBox.ColumnCount - 1
                ' Each column gets the same percent value, so the columns share the width equally.
                ' With 8 columns at 640 pixels, each style is 8000 and each column takes one
                ' eighth.
                columnStyle1 = New System.Windows.Forms.ColumnStyle(SizeType.Percent)
                columnStyle1.Width = tlpBox.Width / tlpBox.ColumnCount * 100
                tlpBox.ColumnStyles.Add(columnStyle1)
            Next
            For i As Integer = 0 To tlpBox.RowCount - 1
                ' Rows are sized the same way, each taking an equal share of the height.
                rowStyle1 = New System.Windows.Forms.RowStyle(SizeType.Percent)
                rowStyle1.Height = tlpBox.Height / tlpBox.RowCount * 100
                tlpBox.RowStyles.Add(rowStyle1)
            Next

            ' The grid is hidden while the old cells are cleared and the new ones added, and is
            ' shown again once layout resumes.
            tlpBox.Visible = False
            tlpBox.Controls.Clear()

            ' One pair of images is loaded per call and shared by every cell built below.
            imgFull = Image.FromFile(Application.StartupPath & "/icons/location_full.png")
            imgEmpty = Image.FromFile(Application.StartupPath & "/icons/location_empty.png")
            intPos = -1
            For intRow = 0 To intRows - 1
                For intCol = 0 To intCols - 1
                    ' intPos walks the table in order. With 9 columns, the cell at row 1, column 2
                    ' takes data row 11.
                    intPos = intPos + 1
                    bIsEmpty = IsDBNull(dt.Rows(intPos).Item("samplenumber"))
                    strSampleNumber = dt.Rows(intPos).Item("samplenumber").ToString
                    strXY = dt.Rows(intPos).Item("xy").ToString
                    strSampleID = dt.Rows(intPos).Item("id").ToString
                    strLocation = dt.Rows(intPos).Item("location").ToString
                    strBookInOut = dt.Rows(intPos).Item("bookinout").ToString

                    pnl = New DragDropPanel
                    With pnl
                        ' Cell and label names end with the coordinate; MoveDragDrop finds the
                        ' sample and book-in/out labels by these names.
                        .Name = "pnl" & strXY
                        .Width = 80
                        .Height = 80
                        .Margin = New Padding(0)
                        .BackgroundImageLayout = ImageLayout.Center
                        .Empty = bIsEmpty
                        ' LocationID holds the sublocation's id, which MoveDragDrop uses to pick
                        ' target cells in id order.
                        .LocationID = strSampleID
                        .Location = strLocation
                        .SubLocation = strXY
                        If ResizeFlag Then
                            ' Empty cells only accept drops. Full cells only get the hover, press
                            ' and move handlers that select and drag them.
                            If bIsEmpty Then
                                .BackgroundImage = imgEmpty
                                .SampleID = 0
                                .SampleNumber = ""
                                .AllowDrop = True
                                AddHandler pnl.DragEnter, AddressOf PanelDragEnter
                                AddHandler pnl.DragDrop, AddressOf PanelDragDrop
                            Else
                                .BackgroundImage = imgFull
                                .SampleID = dt.Rows(intPos).Item("SampleID")
                                .SampleNumber = strSampleNumber
                                .BookInOut = strBookInOut
                                .AllowDrop = False
                                AddHandler pnl.MouseEnter, AddressOf PanelMouseEnter
                                AddHandler pnl.MouseDown, AddressOf PanelMouseDown
                                AddHandler pnl.MouseMove, AddressOf PanelMouseMove
                            End If
                        End If
                    End With
                    If ResizeFlag Then
                        ' The coordinate label is added first, so it becomes child 0. The
                        ' "(Empty)" or sample label follows as child 1, which MoveDragDrop relies
                        ' on when it removes a target's child at index 1.
                        lbl = New Label
                        With lbl
                            .Name = "lblCell" & strXY
                            .Top = 0
                            .Dock = DockStyle.Left
                            .AutoSize = True
                            .Margin = New Padding(0)
                            .Padding = New Padding(0)
                            .Text = strXY
                        End With
                        pnl.Controls.Add(lbl)
                        If bIsEmpty Then
                            AddEmptyLabel(pnl, strXY)
                        Else
                            AddLinkLabel(pnl, strXY, strSampleNumber)
                            AddBookInOutLabel(pnl, strXY, strBookInOut)
                        End If
                    End If
                    ' Each cell goes into the next column of the current row, in step with intPos.
                    tlpBox.Controls.Add(pnl, intCol, intRow)
                Next
            Next
            tlpBox.ResumeLayout()
            tlpBox.Visible = True

        Catch ex As Exception
            ' No cells of another box are left showing, and the box is shown again empty.
            tlpBox.Controls.Clear()
            tlpBox.ResumeLayout()
            tlpBox.Visible = True
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Cannot show the box!")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the "(Empty)" caption along the bottom of a cell. It uses the same lblSampNo name as a
    ''' sample's link label, so one name lookup finds either.
    ''' </summary>
    Private Sub AddEmptyLabel(ByVal pnl As DragDropPanel, ByVal strSubLocation As String)
        Dim lbl As New Label
        With lbl
            .Name = "lblSampNo" & strSubLocation
            .AutoSize = False
            .Dock = DockStyle.Bottom
            .Left = 0
            .Width = 80
            .TextAlign = ContentAlignment.MiddleCenter
            .Margin = New Padding(0)
            .Padding = New Padding(0)
            .Text = "(Empty)"
        End With
        pnl.Controls.Add(lbl)
    End Sub

    ''' <summary>
    ''' Shows the sample number as a link along the bottom of the cell; clicking it opens the sample
    ''' for editing through LinkClicked.
    ''' </summary>
    Private Sub AddLinkLabel(ByVal pnl As DragDropPanel, ByVal strSubLocation As String, ByVal strSampleNumber As String)

        Dim lnk As New LinkLabel
        With lnk
            .Name = "lblSampNo" & strSubLocation
            .AutoSize = False
            .Dock = DockStyle.Bottom
            .Width = 80
            .TextAlign = ContentAlignment.MiddleCenter
            .Margin = New Padding(0)
            .Padding = New Padding(0)
            .Text = strSampleNumber
            AddHandler .Click, AddressOf LinkClicked
        End With
        pnl.Controls.Add(lnk)
    End Sub
    ''' <summary>
    ''' Puts the book-in/out text in a small right-aligned label at the top right of the cell, 50
    ''' pixels in from the left edge and 30 pixels wide.
    ''' </summary>
    Private Sub AddBookInOutLabel(ByVal pnl As DragDropPanel, ByVal strSubLocation As String, ByVal strBookInOut As String)
        Dim lbl As New Label
        With lbl
            .Name = "lblBookInOut" & strSubLocation
            .AutoSize = False
            .Width = 30
            .Height = 12
            .Top = 0
            .Left = 50
            .TextAlign = ContentAlignment.MiddleRight
            .Margin = New Padding(0)
            .Padding = New Padding(0)
            .Text = strBookInOut
        End With
        pnl.Controls.Add(lbl)
    End Sub

    ''' <summary>
    ''' Clears the highlight and selection on every cell and selects the clicked link's cell. It
    ''' then looks up the sample's ID by its number and opens it through EditSample as a one-element
    ''' array.
    ''' </summary>
    Private Sub LinkClicked(ByVal sender As LinkLabel, ByVal e As System.EventArgs)
        Dim pnlLoop As DragDropPanel
        Dim pnl As DragDropPanel
        Dim Ids() As Int64

        For Each pnlLoop In tlpBox.Controls
            pnlLoop.BackColor = System.Windows.Forms.Control.DefaultBackColor
            pnlLoop.Selected = False
        Next

        pnl = sender.Parent
        pnl.BackColor = SEL_CELL_COLOR
        pnl.Selected = True
        ReDim Ids(0)
        Ids(0) = GetField("SELECT ID FROM Samples WHERE samplenumber='" & SqlTxt(sender.Text) & "'", "id", "int", False)
        EditSample(Ids)
    End Sub

    ''' <summary>
    ''' Selects by hovering. Without Ctrl, entering an unselected cell clears all others and selects
    ''' it, while entering an already selected cell keeps the current selection. With Ctrl, entering
    ''' a selected cell deselects it and entering an unselected one adds it.
    ''' </summary>
    Private Sub PanelMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pnlLoop As DragDropPanel
        Dim pnl As DragDropPanel = sender

        If (ModifierKeys And Keys.Control) = 0 And pnl.Selected = False Then
            For Each pnlLoop In tlpBox.Controls
                pnlLoop.BackColor = System.Windows.Forms.Control.DefaultBackColor
                pnlLoop.Selected = False
            Next
        End If
        If (ModifierKeys And Keys.Control) > 0 And pnl.Selected = True Then
            pnl.BackColor = System.Windows.Forms.Control.DefaultBackColor
            pnl.Selected = False
        Else
            pnl.BackColor = SEL_CELL_COLOR
            pnl.Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Marks the pressed cell as selected and sets the drag flag that PanelMouseMove reads.
    ''' </summary>
    Private Sub PanelMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim pnl As DragDropPanel = sender
        pnl.BackColor = SEL_CELL_COLOR
        pnl.Selected = True
        bMouseIsDown = True
    End Sub

    Private Sub PanelMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' DoDragDrop does not return until the drop ends, so the flag is cleared after it. Any
        ' move without a prior press also clears it, so one press starts at most one drag.
        If bMouseIsDown Then
            Dim pnl As DragDropPanel = sender
            pnl.DoDragDrop(pnl.SampleNumber, DragDropEffects.Move)
        End If
        bMouseIsDown = False
    End Sub

    ''' <summary>
    ''' Only text data, such as the sample number a cell drags, is accepted as a move; anything else
    ''' shows no drop effect.
    ''' </summary>
    Private Sub PanelDragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The dropped text itself is not read: every selected cell is moved, starting at the cell
    ''' dropped on.
    ''' </summary>
    Private Sub PanelDragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim ddpItemsToMove As New List(Of DragDropPanel)
        Dim pnl As DragDropPanel
        Dim pnlTarget As DragDropPanel

        For Each pnl In tlpBox.Controls
            If pnl.Selected Then ddpItemsToMove.Add(pnl)
        Next
        pnlTarget = sender
        MoveDragDrop(ddpItemsToMove, pnlTarget)
    End Sub

    ''' <summary>
    ''' Moves each selected sample into consecutive empty cells, starting at ddpFirstTarget. Targets
    ''' are taken in control order, which follows sublocation id, from the first cell whose
    ''' LocationID is at least the drop target's. If a full cell comes before enough empty ones are
    ''' found, or the cells run out, it shows a message and changes nothing.
    ''' </summary>
    Private Sub MoveDragDrop(ByVal ddpItemsToMove As List(Of DragDropPanel), ByVal ddpFirstTarget As DragDropPanel)
        Dim pnlTarget As DragDropPanel
        Dim intLocID1 As Integer
        Dim intLocID2 As Integer
        Dim intSourceIndex As Integer
        Dim bFirstTime As Boolean
        Dim ddpTargets As New List(Of DragDropPanel)
        Dim intTargetIndex As Integer
        Dim pnls() As String
        Dim imgLocFull As Image
        Dim imgLocEmpty As Image

        intLocID1 = ddpItemsToMove(0).LocationID
        intLocID2 = ddpFirstTarget.LocationID
        bFirstTime = True

        If ddpItemsToMove.Count > 0 Then
            intTargetIndex = 0
            ' For example, moving 3 samples onto the cell with id 40 takes the first three cells
            ' from id 40 onwards if all are empty. If one of them holds a sample, including a
            ' selected source, the move stops with "Not enough locations."
            For Each pnlTarget In tlpBox.Controls
                If pnlTarget.LocationID >= intLocID2 Then
                    If intTargetIndex < ddpItemsToMove.Count Then
                        If pnlTarget.Empty Then
                            intTargetIndex = intTargetIndex + 1
                            ddpTargets.Add(pnlTarget)
                        Else
                            MsgBox("Not enough locations.")
                            Exit Sub
                        End If
                    Else
                        Exit For
                    End If
                End If
            Next
            If intTargetIndex < ddpItemsToMove.Count Then
                MsgBox("Not enough locations.")
                Exit Sub
            End If
        End If

        imgLocFull = Image.FromFile(Application.StartupPath & "/icons/location_full.png")
        imgLocEmpty = Image.FromFile(Application.StartupPath & "/icons/location_empty.png")

        'All the source panels will become empty.
        'All the target panels will change to display the controls of the source panels. 
        For intSourceIndex = 0 To ddpItemsToMove.Count - 1
            ' The i-th selected cell goes to the i-th target. For each pair, the sample's own
            ' sublocation is updated, the source sublocation is cleared and the target's is set to
            ' the sample number. A Movement history entry then names the new location and
            ' sublocation.
            pnls = {"update samples set sublocation='", SqlTxt(ddpTargets(intSourceIndex).SubLocation),
                    "' where samplenumber='", SqlTxt(ddpItemsToMove(intSourceIndex).SampleNumber), "';"}
            DoSql(String.Concat(pnls), False)
            DoSql("update sublocations set samplenumber=null where id=" & ddpItemsToMove(intSourceIndex).LocationID & ";", False)
            pnls = {"update sublocations set samplenumber='", SqlTxt(ddpItemsToMove(intSourceIndex).SampleNumber), "' where id=", ddpTargets(intSourceIndex).LocationID, ";"}
            DoSql(String.Concat(pnls), False)
            AddHistory(ddpItemsToMove(intSourceIndex).SampleNumber, "Movement", "Sample moved to " & ddpTargets(intSourceIndex).Location & " / " & ddpTargets(intSourceIndex).SubLocation, "", "")
            'Remove controls.
            ddpItemsToMove(intSourceIndex).BackgroundImage = imgLocEmpty
            ddpItemsToMove(intSourceIndex).Empty = True
            ddpItemsToMove(intSourceIndex).AllowDrop = True
            ' The source loses its hover, press and move handlers and gains the drop handlers, so
            ' it behaves like any empty cell drawn by FillBoxGraphic.
            RemoveHandler ddpItemsToMove(intSourceIndex).MouseEnter, AddressOf PanelMouseEnter
            ' The sample and book-in/out labels are removed by name before the "(Empty)" label is
            ' added under the sample label's name, so the cell is not left with two controls of
            ' that name. The coordinate label stays as child 0.
            ddpItemsToMove(intSourceIndex).Controls.Remove(ddpItemsToMove(intSourceIndex).Controls("lblSampNo" & ddpItemsToMove(intSourceIndex).SubLocation))
            ddpItemsToMove(intSourceIndex).Controls.Remove(ddpItemsToMove(intSourceIndex).Controls("lblBookInOut" & ddpItemsToMove(intSourceIndex).SubLocation))

            RemoveHandler ddpItemsToMove(intSourceIndex).MouseDown, AddressOf PanelMouseDown
            RemoveHandler ddpItemsToMove(intSourceIndex).MouseMove, AddressOf PanelMouseMove
            AddHandler ddpItemsToMove(intSourceIndex).DragEnter, AddressOf PanelDragEnter
            AddHandler ddpItemsToMove(intSourceIndex).DragDrop, AddressOf PanelDragDrop
            AddEmptyLabel(ddpItemsToMove(intSourceIndex), ddpItemsToMove(intSourceIndex).SubLocation)


            'Add controls here.
            ddpTargets(intSourceIndex).BackgroundImage = imgLocFull
            ddpTargets(intSourceIndex).Empty = False
            ddpTargets(intSourceIndex).AllowDrop = False
            ' The sample's ID, number and book-in/out text are copied to the target before the
            ' source fields are reset below; reversing these steps would carry blank values
            ' across.
            ddpTargets(intSourceIndex).SampleID = ddpItemsToMove(intSourceIndex).SampleID
            ddpTargets(intSourceIndex).SampleNumber = ddpItemsToMove(intSourceIndex).SampleNumber
            ddpTargets(intSourceIndex).BookInOut = ddpItemsToMove(intSourceIndex).BookInOut
            ddpItemsToMove(intSourceIndex).SampleID = 0
            ddpItemsToMove(intSourceIndex).SampleNumber = ""
            ddpItemsToMove(intSourceIndex).BookInOut = ""

            RemoveHandler ddpTargets(intSourceIndex).DragEnter, AddressOf PanelDragEnter
            RemoveHandler ddpTargets(intSourceIndex).DragDrop, AddressOf PanelDragDrop
            AddHandler ddpTargets(intSourceIndex).MouseEnter, AddressOf PanelMouseEnter
            ' Child 1 of an empty target is its "(Empty)" label, behind the coordinate label at
            ' index 0. Removing it before adding the link and book-in/out labels restores the
            ' full-cell layout.
            ddpTargets(intSourceIndex).Controls.RemoveAt(1)
            AddHandler ddpTargets(intSourceIndex).MouseDown, AddressOf PanelMouseDown
            AddHandler ddpTargets(intSourceIndex).MouseMove, AddressOf PanelMouseMove
            AddLinkLabel(ddpTargets(intSourceIndex), ddpTargets(intSourceIndex).SubLocation, ddpTargets(intSourceIndex).SampleNumber)
            AddBookInOutLabel(ddpTargets(intSourceIndex), ddpTargets(intSourceIndex).SubLocation, ddpTargets(intSourceIndex).BookInOut)
        Next
    End Sub
End Class
