' This partial form class loads sample records into the grdSamples FlexGrid and carries out
' actions on the selected samples. GetSamples posts SetSamples to the form's message queue.
' SetSamples builds a query from LastSql, LocationSelected, the retired and sub-location
' checkboxes and GetWhereUser's project filter, binds the result, then calls DoGrid for captions
' and ColourRows for row colours. MoveSample, BookOut and the My Samples routines change the
' database through DoSql or Sample objects, and most then call GetSamples to reload the grid. The
' shared state read here includes CurrentUser, LocationSelected, LastSql, MoveLocation and the
' GettingSamples flag.
Imports C1.Win.C1FlexGrid

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Returns a SQL condition on the project column, which SetSamples places straight after
    ''' "where". For a user listed on projects A and B with "(All)" chosen, the loop builds
    ''' "(project='A' or project='B' or project=" and the trim makes it "(project='A' or
    ''' project='B')".
    ''' </summary>
    Private Function GetWhereUser() As String
        Dim strOut As String = ""
        Dim dt As DataTable = Nothing

        ' A user with no projectusers rows gets a filter that matches only samples whose project
        ' is empty.
        If AreThereRecords("select id from projectusers where username='" & SqlTxt(CurrentUser) & "';") = 0 Then
            strOut = "project=''"
        Else
            ' A project must be selected in cboProjectMain here, or SelectedItem is Nothing and
            ' ToString throws.
            Dim p As String = cboProjectMain.SelectedItem.ToString
            If p = "(All)" Then
                dt = GetDataTable("select * from projectusers where username='" & SqlTxt(CurrentUser) & "'")
            Else
                dt = GetDataTable("select * from projectusers where username='" & SqlTxt(CurrentUser) & "' AND project='" & SqlTxt(p) & "'")
            End If

            ' No rows for the chosen project: only samples whose project is empty, as above.
            If dt.Rows.Count = 0 Then Return "project=''"
            strOut = "(project="
            For Each dr As DataRow In dt.Rows
                strOut = strOut & "'" & SqlTxt(dr("project").ToString) & "' or project="
            Next
            ' Cuts off the trailing " or project=", which is exactly 12 characters, then closes
            ' the bracket.
            strOut = GetLeft(strOut, Len(strOut) - 12) & ")"
        End If
        dt = Nothing

        Return strOut
    End Function

    ''' <summary>
    ''' BeginInvoke only queues SetSamples and returns at once, so code that runs after a GetSamples
    ''' call on the UI thread runs before the grid has been reloaded.
    ''' </summary>
    Private Sub GetSamples()

        Try
            BeginInvoke(New SampleDelegate(AddressOf SetSamples))
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database while keeping the scroll position and the selected row.
    ''' The grid is hidden and Redraw is off during the reload, and GettingSamples is true until the
    ''' end.
    ''' </summary>
    Private Sub SetSamples(Optional ByVal bClear As Boolean = False)
        Me.Cursor = Cursors.WaitCursor
        GettingSamples = True
        grdSamples.Visible = False
        grdSamples.Redraw = False

        'Get the current row so we can come back to it later
        Dim currentRow As Integer = grdSamples.Row

        Dim dt As DataTable
        Dim sql As String
        Dim getfields As String
        Dim topRow As Integer = grdSamples.TopRow

        'Get the retired clauses
        Dim strRetired As String = ""
        ' The retired clause begins with " and" because it is appended directly after the
        ' GetWhereUser condition.
        If Not chkRetired.Checked Then
            strRetired = " and retired=0 "
        End If

        sql = ""
        getfields = BuildSelect()


        ' A clear request uses the same column list but filters on id=0, so the grid keeps its
        ' columns with no sample rows.
        If bClear Then
            sql = "select id, " & getfields & " from samples where id=0;"
        Else
            Dim whereUser As String = GetWhereUser()
            ' A stored LastSql is used as it is and takes priority over the location-based
            ' queries, though the Disposed check below still replaces it.
            If LastSql <> "" Then
                sql = LastSql
            ElseIf LocationSelected = "My Samples" Then
                sql = sql & "select samples.id, " & getfields & " from samples where " & whereUser & strRetired & " and mysamples='" & SqlTxt(CurrentUser) & "' order by id;"
            Else
                ' With sub-locations ticked, the query also matches descendants by path prefix.
                ' For example, "Lab / Freezer" also matches "Lab / Freezer / Shelf 1". CleanLike
                ' prepares the text for the LIKE pattern.
                If chkSubLocations.Checked Then
                    sql = sql & "select id, " & getfields & " from samples where " & whereUser & strRetired & " and disposed=0 and (location='" & SqlTxt(LocationSelected) & "' OR location like '" & CleanLike(LocationSelected) & " /%') order by id;"
                Else
                    sql = sql & "select samples.id, " & getfields & " from samples where " & whereUser & strRetired & " and disposed=0 and location='" & SqlTxt(LocationSelected) & "' order by id;"
                End If
            End If
            ' The Disposed location replaces any query built above. It selects every column, shows
            ' only disposed samples, and ignores both the retired filter and LastSql.
            If LocationSelected = "Dalritro / Disposed" Then
                sql = "select * from samples where " & whereUser & " and disposed <> 0 order by id;"
            End If
        End If
        dt = modADO.GetDataTable(sql)

        Try
            ' The mysamples column is dropped before binding so it never shows. If the query did
            ' not return that column, the exception is ignored.
            dt.Columns.Remove("mysamples")
        Catch ex As Exception

        End Try

        grdSamples.DataSource = dt
        dt = Nothing

        grdSamples.Redraw = True

        ' DoGrid must run after binding because it looks up the grid columns by the names the
        ' DataTable supplied.
        DoGrid()
        ColourRows()

        ' The saved TopRow and Row may no longer exist if the new result is shorter, so those
        ' errors are ignored.
        Try
            grdSamples.TopRow = topRow
        Catch ex As Exception

        End Try
        Try
            grdSamples.Row = currentRow
        Catch ex As Exception

        End Try

        GetSampleCount()
        ' The grid is only made visible again in list mode. In grid mode it stays hidden behind
        ' the panel view.
        If radList.Checked Then
            grdSamples.Visible = True
            grdSamples.BringToFront()
        End If
        GettingSamples = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each selected sample's MySamples value is overwritten with the current user, so a sample
    ''' belongs to at most one user's My Samples at a time. The grid is not reloaded here.
    ''' </summary>
    Private Sub AddToMySamples()
        Dim ids() As Long = GetSelectedSampleIDs()
        If IsNothing(ids) Then Exit Sub

        For i As Integer = 0 To ids.Length - 1
            DoSql("UPDATE Samples SET MySamples='" & SqlTxt(CurrentUser) & "' WHERE ID=" & ids(i), False)
        Next

        MsgBox("Samples were successfully added to My Samples.", _
        MsgBoxStyle.Information, "Add to My Samples")
    End Sub

    Private Sub RemoveFromMySamples()
        Dim ids() As Long = GetSelectedSampleIDs()
        If IsNothing(ids) Then Exit Sub

        Dim id As Integer

        ' The loop walks the grid's selected rows rather than the ids array; the array only serves
        ' as the check that something is selected.
        For i As Integer = 0 To grdSamples.Rows.Selected.Count - 1
            id = grdSamples.Item(grdSamples.Rows.Selected(i).Index, "ID")
            DoSql("UPDATE Samples SET MySamples=NULL WHERE ID=" & id, False)
        Next

        GetSamples()
    End Sub

    ''' <summary>
    ''' Asks for confirmation only in My Samples with more than one row selected, and returns Yes or
    ''' No. With one row selected in My Samples, the result keeps its default value. Outside My
    ''' Samples it returns Ignore. Callers only test for No, so every other result lets the action
    ''' go ahead.
    ''' </summary>
    Private Function MultipleItemWarning() As MsgBoxResult
        Const multiItemMsg = "You are performing the same action on multiple items within My Samples." & vbCrLf & vbCrLf & _
        "Are you sure you want to do this?"

        Dim result As MsgBoxResult
        If Me.LocationSelected = "My Samples" Then
            If Me.grdSamples.Rows.Selected.Count > 1 Then
                result = MsgBox(multiItemMsg, MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "Warning")
            End If
        Else
            result = MsgBoxResult.Ignore
        End If

        Return result
    End Function

    Private Sub GetSampleCount()
        ' Subtracts one for the header row, which ColourRows also skips by starting at row 1.
        lblSampleCount.Text = "Samples in current view: " & grdSamples.Rows.Count - 1
    End Sub

    ''' <summary>
    ''' Column settings come from defaultcolumns when the project is "(All)", otherwise from the
    ''' columns table for CurrentProjectID. The search panel's project box is used while that panel
    ''' is visible.
    ''' </summary>
    Private Sub DoGrid()

        'Run through the grid and set the captions etc.
        Dim c As C1.Win.C1FlexGrid.Column
        Dim dt, dtCols As DataTable
        Dim dr As DataRow
        Dim project As String = ""

        If pnlSearch.Visible = True Then project = cboProject.Text Else project = cboProjectMain.Text

        If project = "(All)" Then
            dtCols = GetDataTable("select * from defaultcolumns order by id;")
        Else
            dtCols = GetDataTable("select * from columns where ProjectID=" & CurrentProjectID & " order by id;")

        End If

        For Each dr In dtCols.Rows

            c = grdSamples.Cols(dr("colname"))

            ' In the "(All)" view, columns whose names start with "User" are hidden whatever their
            ' ColShow value.
            If project = "(All)" And dr("colname").ToString.StartsWith("User") Then

                c.Visible = False

            ElseIf dr("ColShow") = True Or dr("ColShow") = 1 Then

                ' ColShow is compared both with True and with 1 so that boolean and integer
                ' storage of the flag both count as shown.
                c.Caption = dr("colcaption")

            Else
                c.Visible = False
            End If
        Next
        c = Nothing

        dtCols = Nothing

        ' ID stays in the grid, hidden, because other routines read it by column name.
        grdSamples.Cols("ID").Visible = False

        'Resize the columns
        grdSamples.AutoSizeCols()

    End Sub

    ''' <summary>
    ''' Tints rows by status. The Retired check runs after the BookOut check, so a retired row that
    ''' is also booked out ends up orange. A row missing either value, or with a value that will not
    ''' convert, is left as it is because its exception is swallowed.
    ''' </summary>
    Private Sub ColourRows()
        Dim currentStyle As CellStyle
        currentStyle = Me.grdSamples.Styles.Add("BookOut")
        currentStyle.BackColor = Color.Bisque

        currentStyle = Me.grdSamples.Styles.Add("Normal")
        currentStyle.BackColor = Color.White

        currentStyle = Me.grdSamples.Styles.Add("Retired")
        currentStyle.BackColor = Color.Orange

        For i As Integer = 1 To grdSamples.Rows.Count - 1
            Try
                If grdSamples.Item(i, "BookInOut") = "OUT" Then
                    grdSamples.Rows(i).Style = grdSamples.Styles("BookOut")
                End If

                If Convert.ToBoolean(grdSamples.Item(i, "Retired")) Then
                    grdSamples.Rows(i).Style = grdSamples.Styles("Retired")
                End If

            Catch ex As Exception

            End Try

        Next
    End Sub

    ''' <summary>
    ''' Moves the given samples to a location the user picks in frmLocations, which leaves its
    ''' choice in MoveLocation; an empty MoveLocation means nothing was chosen. Locked samples are
    ''' skipped and reported together at the end. On MSSQL and MySQL, a destination of the
    ''' SubLocation type must have at least as many free sub-locations as there are samples.
    ''' </summary>
    Private Sub MoveSample(ByVal alngSampleID() As Long)
        If IsNothing(alngSampleID) Then Exit Sub

        If LocationSelected = "Dalritro / Disposed" Then
            MsgBox("You cannot move samples from this location!", vbOKOnly, "Cannot move samples!")
            Exit Sub
        End If

        Dim rtnLock As Boolean = False
        If MultipleItemWarning() = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim fmLoc As frmLocations
        Dim lngFreeSubLocation As Long

        fmLoc = New frmLocations
        fmLoc.CurrentLocation = LocationSelected
        fmLoc.ShowDialog()

        If MoveLocation = "" Then Exit Sub

        If MoveLocation = "Dalritro / Disposed" Then
            MsgBox("You cannot move samples to this location!", vbOKOnly, "Cannot move samples!")
            Exit Sub
        End If

        Dim fullLocType As Long = GetField("select locationtype from locations where longlocation='" & SqlTxt(MoveLocation) & "';", "locationtype", "lng", False)

        If (DbType = "MSSQL" Or DbType = "MYSQL") Then
            If fullLocType = lngLocationTypeEnum.SubLocation Then
                Dim countOfSamples As Integer = alngSampleID.Length
                Dim freeSubLocations As Long = GetFreeSubLocations(MoveLocation)
                If freeSubLocations < countOfSamples Then
                    MsgBox("There are only " & freeSubLocations & " spare sub locations in " & MoveLocation & "!" & vbCrLf & vbCrLf & "There are not enough sub locations to move the selected samples!", vbOKOnly, "Cannot move samples!")
                    Exit Sub
                End If
            End If
        End If

        ' The maximum is one more than the sample count, and Value only reaches the count, so the
        ' bar stops one step short of full.
        pBar.Maximum = alngSampleID.Length + 1
        pBar.Value = 0
        pBar.Visible = True
        For i As Integer = 0 To alngSampleID.Length - 1
            Dim lngID As Long = alngSampleID(i)

            ' The sample number is "S" plus the id padded to eight digits, so id 42 becomes
            ' "S00000042". Locks, sublocations and history all use this form.
            Dim snum As String = "S" & Format(lngID, "00000000")
            If AreThereRecords("select id from locks where lockinfo='" & snum & "';") = 0 Then

                If DbType = "ACCESS" Then
                    DoSql("update samples set location='" & SqlTxt(MoveLocation) & "' where id=" & lngID & ";", False)
                End If

                If DbType = "MSSQL" Or DbType = "MYSQL" Then
                    ' A free sub-location is fetched for every sample, but it is only used when
                    ' the destination is of the SubLocation type.
                    lngFreeSubLocation = getNextFreeSubLocation(MoveLocation)
                    If fullLocType = lngLocationTypeEnum.SubLocation Then
                        ' The sample takes the xy of the free slot. Any slot that already holds
                        ' its number is then cleared before the new slot is marked, because
                        ' clearing after marking would also blank the new slot.
                        DoSql("update samples set location='" & SqlTxt(MoveLocation) & "', sublocation='" & SqlTxt(GetField("select xy from sublocations where id=" & lngFreeSubLocation & ";", "xy", "str", False)) & "' where id=" & lngID & ";", False)
                        DoSql("update sublocations set samplenumber=null where samplenumber='S" & Format(lngID, "00000000") & "';", False)
                        DoSql("update sublocations set samplenumber='S" & Format(lngID, "00000000") & "' where id=" & lngFreeSubLocation & ";", False)

                    Else
                        DoSql("update samples set location='" & SqlTxt(MoveLocation) & "', sublocation=null where id=" & lngID & ";", False)
                        DoSql("update sublocations set samplenumber=null where samplenumber='" & snum & "';", False)
                    End If
                End If

                AddHistory(snum, "Movement", "Sample moved to " & MoveLocation, "", "")

            Else
                rtnLock = True
            End If

            pBar.Value += 1

            ' In grid mode, the panel that showed the sample is turned into an empty drop target.
            ' Its labels and drag-source handlers are removed and drag-drop handlers are attached.
            If radGrid.Checked Then
                Dim imgEmpty As Image = System.Drawing.Image.FromFile(Application.StartupPath & "/icons/location_empty.png")
                For Each pnl As DragDropPanel In tlpBox.Controls
                    If pnl.SampleID = lngID Then
                        pnl.BackColor = DefaultBackColor
                        pnl.BackgroundImage = imgEmpty
                        pnl.Empty = True
                        pnl.AllowDrop = True
                        pnl.Selected = False
                        RemoveHandler pnl.MouseEnter, AddressOf PanelMouseEnter
                        pnl.Controls.Remove(pnl.Controls("lblSampNo" & pnl.SubLocation))
                        pnl.Controls.Remove(pnl.Controls("lblBookInOut" & pnl.SubLocation))
                        RemoveHandler pnl.MouseDown, AddressOf PanelMouseDown
                        RemoveHandler pnl.MouseMove, AddressOf PanelMouseMove
                        AddHandler pnl.DragEnter, AddressOf PanelDragEnter
                        AddHandler pnl.DragDrop, AddressOf PanelDragDrop

                        AddEmptyLabel(pnl, pnl.SubLocation)
                    End If
                Next
            End If
        Next
        pBar.Visible = False

        If rtnLock Then
            MsgBox("Some samples could not be moved as the records are currently locked!", vbOKOnly, "Could not move all samples!")
        End If
        ' The reload is only queued, so SetLastSampleCheck and GetCurrentFullLocation run before
        ' the grid has been refreshed.
        GetSamples()
        SetLastSampleCheck()
        GetCurrentFullLocation()
    End Sub

    Private Sub ShowHistory(ByVal alngSampleID() As Long)
        If IsNothing(alngSampleID) Then Exit Sub

        ' Only the first sample in the array is used.
        Dim snum As String = "S" & Format(alngSampleID(0), "00000000")
        If AreThereRecords("select id from history where samplenumber='" & snum & "';") = 0 Then
            MsgBox("There are no history records for this sample!", vbOKOnly, "Cannot show history!")
            Exit Sub
        End If

        Dim fHis As New frmHistory
        fHis.SampleID = snum
        fHis.ShowDialog()

        'Refresh the grid in case the sample is moving out of 'My samples'
        GetSamples()
    End Sub

    ''' <summary>
    ''' Builds the full path of a location by walking up its parents. For Shelf (id 5) under Freezer
    ''' (id 3, parent 0), the path grows to "Freezer / Shelf". The loop always does a last pass for
    ''' parent 0 that adds one more " / " at the front, and Strings.Right removes those three
    ''' characters.
    ''' </summary>
    Private Function RecurseLocation(ByVal id As Long) As String
        Dim tempLoc As String = ""
        Dim tempId As Long = 0
        tempLoc = GetField("select location from locations where id=" & id & ";", "location", "str", False)

        Do
            tempId = GetField("select parent from locations where id=" & id & ";", "parent", "lng", False)
            tempLoc = GetField("select location from locations where id=" & tempId & ";", "location", "str", False) & " / " & tempLoc
            id = tempId
        Loop Until tempId = 0

        tempLoc = Strings.Right(tempLoc, Len(tempLoc) - 3)

        Return tempLoc
    End Function

    Private Sub treLocations_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treLocations.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' A right-click also selects the node under the pointer and stores it in CurrentNode,
            ' so later actions use the node that was clicked.
            treLocations.SelectedNode = treLocations.GetNodeAt(e.X, e.Y)
            CurrentNode = treLocations.GetNodeAt(e.X, e.Y)
        End If
    End Sub

    Private Sub chkSubLocations_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSubLocations.CheckedChanged
        GetSamples()
        SetLastSampleCheck()
    End Sub

    ''' <summary>
    ''' Books out each sample that is IN and not locked, recording the date and a history entry.
    ''' Samples already out and samples that are locked are counted and reported afterwards in
    ''' separate messages.
    ''' </summary>
    Private Sub BookOut(ByVal alngSampleID() As Long)
        If IsNothing(alngSampleID) Then Exit Sub

        If LocationSelected = "Dalritro / Disposed" Then
            MsgBox("You cannot book out samples from this location!", vbOKOnly, "Cannot book out!")
            Exit Sub
        End If

        If MultipleItemWarning() = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim rtnOut As Boolean = False
        Dim rtnLock As Boolean = False

        pBar.Maximum = alngSampleID.Length + 1
        pBar.Value = 0
        pBar.Visible = True
        For i As Integer = 0 To alngSampleID.Length - 1
            Dim s As New Sample(alngSampleID(i))

            If s.BookInOut = "IN" Then
                If Not s.Locked Then
                    s.BookInOut = "OUT"
                    s.LastBookOut = Today
                    s.Save()
                    AddHistory(s.Number, "Book out", "Sample booked OUT", "", "")
                    ' A reload is queued for every sample booked out, so a multi-sample book-out
                    ' queues several SetSamples runs.
                    GetSamples()


                Else
                    rtnLock = True
                End If
            Else
                rtnOut = True
            End If

            pBar.Value += 1

            'Do we need to do an onscreen update?
            If radGrid.Checked Then
                For Each pnl As DragDropPanel In tlpBox.Controls
                    ' The s.ID > 0 test stops the loop from matching panels whose SampleID is
                    ' zero.
                    If s.ID > 0 AndAlso pnl.SampleID = s.ID Then
                        pnl.BookInOut = "OUT"
                        Dim lbl As Label = pnl.Controls("lblBookInOut" & pnl.SubLocation)
                        If Not IsNothing(lbl) Then lbl.Text = "OUT"
                    End If
                Next
            End If
        Next
        pBar.Visible = False

        If rtnOut Then
            MsgBox("Some samples could not be booked out as they are already booked out!", vbOKOnly, "Could not book out all samples!")
        End If

        If rtnLock Then
            MsgBox("Some samples could not be booked out as the records are currently locked!", vbOKOnly, "Could not book out all samples!")
        End If

        ' Recolours the rows that are in the grid now. The queued reloads will recolour the grid
        ' again when they run.
        ColourRows()
    End Sub

End Class
