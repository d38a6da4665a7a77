Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid

Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region "Variables"

#End Region

#Region "Retired Sample functions"

    ''' <summary>
    ''' Un-retires every selected grid row that passes three checks read from the samples table: not
    ''' disposed, currently retired, and not locked. Rows that fail are skipped, one message per
    ''' kind of failure is shown after the loop, and then the grid is reloaded.
    ''' </summary>
    Private Sub UnRetireSamples() Handles rbcmdUnretire.Click
        ' A Row below zero means the grid has no current row, so nothing happens. Otherwise the
        ' loop below works from each row's Selected flag, not from Row.
        If grdSamples.Row < 0 Then
            ' Cell has not been selected.
        Else
            Dim intResponse As Integer
            ' Button style 4 is Yes/No and a result of 7 is No, so only a No answer skips the
            ' update.
            intResponse = MsgBox("Are you sure you want to Un-Retire the selected samples?", 4, "Un-Retire samples?")
            If intResponse = 7 Then
            Else
                Dim lngSampleID As Long
                Dim blnDisposed As Boolean
                Dim blnLocked As Boolean
                Dim blnNotRetired As Boolean

                ' The three flags collect failures across the whole selection, so each warning
                ' appears at most once however many samples hit it.
                blnDisposed = False
                blnLocked = False
                blnNotRetired = False
                For Each sampleRow As C1.Win.C1FlexGrid.Row In grdSamples.Rows
                    If sampleRow.Selected Then
                        lngSampleID = sampleRow.Item("ID")
                        ' Can only unretire the sample if it has not been Disposed
                        If Not CBool(GetField("select disposed from samples where id=" & lngSampleID & ";", "Disposed", "bln", False)) Then
                            ' And is Retired.
                            If CBool(GetField("select retired from samples where id=" & lngSampleID & ";", "Retired", "bln", False)) Then
                                ' And Not locked
                                Dim objLock As New clsLocks("S" & Format(lngSampleID, "00000000"))
                                ' The lock key is "S" plus the ID zero-padded to eight digits, so
                                ' ID 42 gives "S00000042". The same key is used for the history
                                ' entry below.
                                If Not objLock.Locked Then
                                    Dim strSql As String = ""
                                    ' The false literal depends on the database: Access takes
                                    ' false, while SQL Server and MySQL take 0. A dbType outside
                                    ' these three leaves strSql empty.
                                    If dbType = "ACCESS" Then strSql = "update samples set retired=false where id=" & lngSampleID & ";"
                                    If dbType = "MSSQL" Then strSql = "update samples set retired=0 where id=" & lngSampleID & ";"
                                    If dbType = "MYSQL" Then strSql = "update samples set retired=0 where id=" & lngSampleID & ";"
                                    DoSql(strSql, False)
                                    AddHistory("S" & Format(lngSampleID, "00000000"), "Retired", "Unretired Sample", "", "")
                                Else
                                    blnLocked = True
                                End If
                            Else
                                blnNotRetired = True
                            End If
                        Else
                            blnDisposed = True
                        End If

                    End If
                Next
                If blnDisposed Then MsgBox("Some samples could not be Un-Retired as they have been disposed of!", , "Could not Un-Retire all samples!")
                If blnLocked Then MsgBox("Some samples could not be Un-Retired as the records are currently locked!", , "Could not Un-Retire all samples!")
                If blnNotRetired Then MsgBox("Some samples could not be Un-Retires as they are not Retired!", , "Could not Un-Retire all samples!")
                ' The grid is reloaded so it reflects the new retired values, then
                ' SetLastSampleCheck runs.
                GetSamples()
                SetLastSampleCheck()
            End If
        End If
    End Sub

#End Region

#Region "Filters"

    ''' <summary>
    ''' GetSampleCount runs after StandardSearch even when the search returns early.
    ''' </summary>
    Private Sub cmdFilter_Click(sender As System.Object, e As System.EventArgs) Handles cmdFilter.Click
        StandardSearch()
        GetSampleCount()
    End Sub

#End Region

#Region "Search Functions"

    ''' <summary>
    ''' Fills grdSamples in one of two ways. When txtSql has text, it is used as a raw WHERE clause
    ''' after a keyword check; rows from projects the current user is not listed for are deleted,
    ''' and the query is remembered in the searches table. Otherwise the WHERE clause is built from
    ''' the search panel fields, with each criterion ending in " and " and the tail trimmed before
    ''' the ORDER BY. Both paths set LastSql and call DoGrid and then ColourRows after binding.
    ''' </summary>
    Private Sub StandardSearch()
        ' Check that the string doesn't contain illegal characters.
        Dim blnGood As Boolean = True
        ' The check is a plain substring match on the lower-cased text, so a value such as
        ' 'backdrop' or 'updated' is refused as well as the statements themselves.
        If InStr(LCase(txtSql.Text), "delete") <> 0 Then blnGood = False
        If InStr(LCase(txtSql.Text), "update") <> 0 Then blnGood = False
        If InStr(LCase(txtSql.Text), "insert") <> 0 Then blnGood = False
        If InStr(LCase(txtSql.Text), "create") <> 0 Then blnGood = False
        If InStr(LCase(txtSql.Text), "drop") <> 0 Then blnGood = False
        ' A semicolon would end the search and start another statement.
        If InStr(txtSql.Text, ";") <> 0 Then blnGood = False
        If Not blnGood Then
            MsgBox("You cannot run queries that contain:" & vbCrLf & "Delete, Update, Insert, Create, Drop or a semicolon", MsgBoxStyle.OkOnly, "Cannot run sql command!")
            Exit Sub
        End If
        ' The grid stays hidden while the table is loaded and filtered, and every exit below this
        ' point sets it visible again.
        grdSamples.Visible = False
        Dim strSql As String
        strSql = ""
        If Not txtSql.Text = "" Then
            ' Only the text after WHERE comes from the user, so the saved search always starts
            ' with "select * from samples where".
            strSql = "select * from samples where " & Trim(txtSql.Text)
            Dim tblTemp As DataTable = SimpleGetDataTable(strSql)
            Try
                For Each DataRow As DataRow In tblTemp.Rows
                    ' One query runs per returned row. A row whose Project has no projectusers
                    ' entry for CurrentUser is deleted from the table before it is bound.
                    If AreThereRecords("select id from projectusers where project='" & SqlTxt(DataRow("Project").ToString) & "' and username='" & SqlTxt(CurrentUser) & "';") = 0 Then
                        DataRow.Delete()
                    End If
                Next
            Catch ex As Exception
                ' Any error while checking projects abandons the search with no message and leaves
                ' the grid's previous DataSource in place.
                tblTemp = Nothing
                grdSamples.Visible = True
                Exit Sub
            End Try

            ' The mysamples column is removed before binding. DataColumnCollection.Remove throws
            ' if the query returned no such column.
            tblTemp.Columns.Remove("mysamples")
            grdSamples.DataSource = tblTemp
            grdSamples.Visible = True
            If Not IsNothing(tblTemp) Then
                ' Only want to save this if there are any results to the search!
                If AreThereRecords("select search from searches where search='" & SqlTxt(strSql) & "';") = 0 Then
                    DoSql("insert into searches (search) values ('" & SqlTxt(strSql) & "');", False)
                End If
            End If
            tblTemp = Nothing
            DoGrid()
            ColourRows()
            ' LastSql keeps the query behind the current grid, and HideSearch clears it.
            LastSql = strSql
        Else
            ' The user clause from GetWhereUser always comes first, so every criterion after it is
            ' appended with a trailing " and ".
            strSql = "select * from samples where " & GetWhereUser() & " and "
            ' Add the criteria.
            If Not cboProject.Text = "(All)" Then strSql = strSql & "project='" & SqlTxt(cboProject.Text) & "' and "
            If Not cboType.Text = "(All)" Then strSql = strSql & "sampletype='" & SqlTxt(cboType.Text) & "' and "
            ' Sample number and external reference are contains-matches ('%text%'), while batch
            ' number below must match exactly.
            If Not txtSample.Text = "" Then strSql = strSql & "samplenumber like '%" & CleanLike(txtSample.Text) & "%' and "
            If Not txtExternal.Text = "" Then strSql = strSql & "externalref like '%" & CleanLike(txtExternal.Text) & "%' and "
            If Not txtBatch.Text = "" Then strSql = strSql & "batchnumber ='" & SqlTxt(txtBatch.Text) & "' and "
            If Not txtSearchLocation.Text = "(All)" Then
                If chkIncludeSubs.Checked Then
                    ' Locations are stored as full paths joined by " / ". With sub-locations
                    ' ticked, 'Store' matches 'Store' itself and anything under it, such as 'Store
                    ' / Shelf 2', but not 'Store 2'.
                    strSql = strSql & "(location='" & SqlTxt(txtSearchLocation.Text) & "' OR location like '" & CleanLike(txtSearchLocation.Text) & " /%') and "
                Else
                    strSql = strSql & "location='" & SqlTxt(txtSearchLocation.Text) & "' and "
                End If
            End If

            If Not chkIncludeRetired.Checked Then
                ' Retired samples are excluded unless chkIncludeRetired is ticked, with the false
                ' literal chosen per database as in UnRetireSamples.
                If dbType = "ACCESS" Then strSql = strSql & "retired=false and "
                If dbType = "MSSQL" Then strSql = strSql & "retired=0 and "
                If dbType = "MYSQL" Then strSql = strSql & "retired=0 and "
            End If
            If Not txtUserField.Text = "" Then
                ' The text is searched in all fifteen user fields, user01 to user15, and a match
                ' in any one of them is enough.
                strSql = strSql & "(user01 like '%" & CleanLike(txtUserField.Text) & "%' or user02 like '%" & CleanLike(txtUserField.Text)
                strSql = strSql & "%' or user03 like '%" & CleanLike(txtUserField.Text) & "%' or user04 like '%" & CleanLike(txtUserField.Text)
                strSql = strSql & "%' or user05 like '%" & CleanLike(txtUserField.Text) & "%' or user06 like '%" & CleanLike(txtUserField.Text)
                strSql = strSql & "%' or user07 like '%" & CleanLike(txtUserField.Text) & "%' or user08 like '%" & CleanLike(txtUserField.Text)
                strSql = strSql & "%' or user09 like '%" & CleanLike(txtUserField.Text) & "%' or user10 like '%" & CleanLike(txtUserField.Text)
                strSql = strSql & "%' or user11 like '%" & CleanLike(txtUserField.Text) & "%' or user12 like '%" & CleanLike(txtUserField.Text)
                strSql = strSql & "%' or user13 like '%" & CleanLike(txtUserField.Text) & "%' or user14 like '%" & CleanLike(txtUserField.Text)
                strSql = strSql & "%' or user15 like '%" & CleanLike(txtUserField.Text) & "%') and "
            End If
            ' Removes the dangling connector. A string ending in "where " loses those 6
            ' characters; otherwise the final "and " (4 characters) goes. For example, "...
            ' project='A' and " becomes "... project='A' " and then gains "order by
            ' samplenumber;".
            If Strings.Right(strSql, 6) = "where " Then
                strSql = Strings.Left(strSql, Len(strSql) - 6)
            Else
                strSql = Strings.Left(strSql, Len(strSql) - 4)
            End If
            strSql = strSql & "order by samplenumber;"
            ' LastSql is set before the query runs, so it holds this statement even if
            ' GetDataTable fails.
            LastSql = strSql
            Dim tblSample As DataTable = Nothing
            Try
                ' An exception shows a generic message and leaves tblSample as Nothing, which the
                ' next check turns into an early exit with the grid visible.
                tblSample = GetDataTable(strSql)
            Catch ex As Exception
                MsgBox("There is an error within your SQL statement.", vbOKOnly, "Error in SQL")
            End Try
            If IsNothing(tblSample) Then
                grdSamples.Visible = True
                Exit Sub
            End If
            tblSample.Columns.Remove("mysamples")
            grdSamples.DataSource = tblSample
            grdSamples.Visible = True
            tblSample = Nothing
            DoGrid()
            ColourRows()
        End If
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        HideSearch()
    End Sub

    ''' <summary>
    ''' Returns the form from search mode to browsing. It shows the location tree, re-enables the
    ''' project selector and view controls, clears LastSql and CurrentProjectID, reloads the samples
    ''' and sets the search button caption back to "Show".
    ''' </summary>
    Private Sub HideSearch()
        chkSubLocations.Visible = True
        pnlSearch.Visible = False
        treLocations.Visible = True
        lblProject.Enabled = True
        cboProjectMain.Enabled = True
        ' IsNothing is tested before ImageIndex, so OrElse never reads ImageIndex from a missing
        ' node.
        If dbType = "ACCESS" OrElse IsNothing(treLocations.SelectedNode) OrElse treLocations.SelectedNode.ImageIndex <> 7 Then
            ' Do not enable, as a project has not been selected!
        Else
            radList.Enabled = True
            radGrid.Enabled = True
        End If
        lblView.Enabled = True
        LastSql = ""
        CurrentProjectID = 0
        GetSamples()
        SetLastSampleCheck()
        rbcmdSearch.Text = "Show"
    End Sub

#End Region

#Region "Menu Functions"

    Private Sub ViewArchive() Handles rbcmdArchiveView.Click
        Dim objArchiveView As New frmArchiveView
        objArchiveView.ShowDialog()
    End Sub

    Private Sub Reports() Handles RibbonButton9.Click
        ' Reports need at least one row in the company table; without one, the reports form is not
        ' opened.
        If AreThereRecords("select id from company;") = 0 Then
            MsgBox("You must setup your company information before you can print reports.", vbOKOnly, "Cannot view reports!")
        Else
            Dim objReports As New frmReports
            objReports.ShowDialog()
        End If
    End Sub

    Private Sub grdSamples_DoubleClick(sender As System.Object, e As System.EventArgs) Handles grdSamples.DoubleClick
        ' With no current row there is no ID to edit.
        If grdSamples.Row = -1 Then Exit Sub
        ' EditSample takes an array of IDs, so the single ID goes in a one-element array.
        Dim lngID(0 To 0) As Long
        lngID(0) = grdSamples(grdSamples.Row, "ID")
        EditSample(lngID)
    End Sub

    Private Sub About() Handles rbcmdAbout.Click, rbcmdAboutHome.Click
        Dim objAbout As New frmAbout
        objAbout.ShowDialog()
    End Sub

    ''' <summary>
    ''' Prints labels for the given sample IDs after the user picks a label in frmLabelSelect. The
    ''' label and printer are read from SelectLabelName and SelectLabelPrinter once the dialog
    ''' closes, and an empty name ends the print.
    ''' </summary>
    Private Sub PrintSamples(ByVal alngSampleID() As Long)
        If IsNothing(alngSampleID) Then Exit Sub
        Dim SelLabel As New frmLabelSelect
        SelLabel.ShowDialog()
        If SelectLabelName = "" Then Exit Sub
        Dim intQty As Integer
        ' LabelQty is text. When it is empty, intQty stays 0 and the inner loop adds nothing.
        If Not SelLabel.LabelQty = "" Then intQty = SelLabel.LabelQty
        Dim strLabel As String = ""
        Dim i As Integer
        ' Each ID becomes "S" plus eight zero-padded digits, repeated once per label with a comma
        ' after each. IDs 5 and 7 at quantity 2 give "S00000005,S00000005,S00000007,S00000007,".
        For i = 0 To alngSampleID.Length - 1
            Dim strSampleID As String = "S" & Format(alngSampleID(i), "00000000")
            For xx As Integer = 1 To intQty
                strLabel = strLabel & strSampleID & ","
            Next xx
        Next i
        PrintLabel(SelectLabelName, SelectLabelPrinter, strLabel, False)
    End Sub

    Private Sub LabelSetup()
        Dim objLabels As New frmLabelDesigner
        objLabels.ShowDialog()
    End Sub

    Private Sub grdSamples_AfterSort(ByVal sender As Object, ByVal e As SortColEventArgs) Handles grdSamples.AfterSort
        ' Sorting reorders the rows, so ColourRows runs again over the new order.
        ColourRows()
    End Sub

    Private Sub Help() Handles rbcmdHelp.Click, rbcmdHelpHome.Click
        Try
            ' The help index is opened through the shell from HelpFiles under AppPath. Any
            ' failure, including a missing file, shows the one message.
            System.Diagnostics.Process.Start(AppPath() & "\HelpFiles\index.htm")
        Catch ex As Exception
            MsgBox("Can't find Help files.", MsgBoxStyle.Exclamation, "Help")
        End Try

    End Sub

#End Region

#Region "Location Functions"

    ''' <summary>
    ''' Moves the selected location, with every sub-location and sample beneath it, under the
    ''' location chosen in frmLocations. Guards refuse the system locations, a destination whose
    ''' locationtype is not lower than the source's, a move to the current parent, a name clash at
    ''' the destination, and any locked sample in the subtree. Paths are then rewritten by cutting
    ''' the old parent prefix off each stored path and putting MoveLocation and " / " in front.
    ''' </summary>
    Private Sub MoveWholeLocation()
        ' A location is selected and has children to be moved accross.
        ' Check that the location is not a system location.
        Dim trvNode As TreeNode
        trvNode = CurrentNode
        ' These two fixed system locations cannot be moved.
        If trvNode.Text = "Dalritro" Or trvNode.Text = "Dalritro / Disposed" Then
            MsgBox("You cannot move this system location!", MsgBoxStyle.Exclamation, "Cannot move location!")
            Exit Sub
        End If
        Dim fmLoc As New frmLocations
        fmLoc.CurrentLocation = LocationSelected
        fmLoc.ShowDialog()

        ' An empty MoveLocation after the dialog means no destination was chosen.
        If MoveLocation = "" Then Exit Sub

        ' Check whether the destination level is the same or higher in the family tree.
        Dim strSource As String = SqlTxt(LocationSelected)
        Dim strDest As String = SqlTxt(MoveLocation)

        Dim intNewLocationType As Integer = GetField("select locationtype from locations where longlocation='" & strDest & "';", "locationtype", "int", False)
        Dim intSourceType As Integer = GetField("select locationtype from locations where longlocation='" & strSource & "';", "locationtype", "int", False)
        ' The destination's locationtype must be strictly lower than the source's. A source of
        ' type 3 can go under type 2 or 1, but not under another type 3.
        If intNewLocationType >= intSourceType Then
            MsgBox("You cannot move location units in this way!", MsgBoxStyle.Exclamation, "Cannot move location!")
            Exit Sub
        End If
        ' The destination's id equals the source's parent, so the move would change nothing.
        If GetField("select id from locations where longlocation='" & strDest & "';", "id", "lng", False) = GetField("select parent from locations where longlocation='" & strSource & "';", "parent", "lng", False) Then
            ' Already in this location.
            MsgBox("This unit is already in this location!", MsgBoxStyle.Exclamation, "Cannot move location!")
            Exit Sub
        End If
        ' The source's new path would be the destination path, then " / ", then the source's own
        ' name. If a location already has that path, the move is refused.
        If AreThereRecords("select id from locations where longlocation='" & strDest & " / " & SqlTxt(GetField("select location from locations where longlocation='" & strSource & "';", "location", "str", False)) & "';") > 0 Then
            ' There is already a sublocation with this name.
            MsgBox("There is already a sub location with the same name!", MsgBoxStyle.Exclamation, "Cannot move location!")
            Exit Sub
        End If

        ' Check for any locked records.
        Dim blnLock As Boolean = False
        ' Every sample at the location or below is checked against the locks table by
        ' samplenumber, stopping at the first lock found.
        Dim tblTemp As DataTable = GetDataTable("select samplenumber from samples where location='" & SqlTxt(LocationSelected) & "' OR location like '" & CleanLike(LocationSelected) & " /%'")
        For Each drX As DataRow In tblTemp.Rows
            If AreThereRecords("select id from locks where lockinfo='" & drX.Item("samplenumber") & "';") > 0 Then
                blnLock = True
                Exit For
            End If
        Next
        If blnLock Then
            MsgBox("There are locked records within the location structure you are trying to move!", MsgBoxStyle.OkOnly, "Cannot move location!")
            Exit Sub
        End If

        ' Ok, let's get started!!! Hope it works!!!
        Dim strOldBit As String
        strOldBit = GetField("select location from locations where longlocation='" & strSource & "';", "location", "str", False)
        Dim lngLength As Long = Len(LocationSelected)
        Dim lngValue As Long
        Dim lngChar As Long
        ' lngValue becomes the length of the parent prefix of LocationSelected, found where the
        ' rightmost characters equal the location's own name; if none match, it stays 0. For "Room
        ' 1 / Freezer" with name "Freezer", 16 - 7 gives 9, the length of "Room 1 / ".
        For lngChar = 1 To lngLength
            If GetRight(LocationSelected, lngChar) = strOldBit Then
                lngValue = lngLength - lngChar
            End If
        Next

        ' Move samples and locations.
        Dim tblSamples As DataTable = GetDataTable("select samplenumber, location from samples where location='" & SqlTxt(LocationSelected) & "' OR location like '" & CleanLike(LocationSelected) & " /%' order by location;")
        ' Both tables are read before any update, so they still hold the old paths that the prefix
        ' cut below works from.
        Dim tblLocations As DataTable = GetDataTable("select locationid, longlocation from locations where longlocation='" & SqlTxt(LocationSelected) & "' OR longlocation like '" & CleanLike(LocationSelected) & " /%' order by longlocation;")
        ' Only the top location's parent id changes; rows below it keep their parents and just get
        ' new long paths.
        DoSql("update locations set parent=" & GetField("select id from locations where longlocation='" & strDest & "';", "id", "lng", False) & " where longlocation='" & SqlTxt(LocationSelected) & "';", False)
        For Each drX As DataRow In tblSamples.Rows
            ' Each sample path keeps all but the first lngValue characters and gains the new
            ' prefix. With lngValue 9, "Room 1 / Freezer / Shelf" keeps "Freezer / Shelf" and
            ' becomes MoveLocation & " / Freezer / Shelf", and a history entry records the new
            ' path.
            DoSql("update samples set location='" & SqlTxt(MoveLocation & " / " & GetRight(drX.Item("Location"), Len(drX.Item("Location")) - lngValue)) & "' where samplenumber='" & drX.Item("SampleNumber") & "';", False)
            AddHistory(drX.Item("SampleNumber"), "Movement", "Sample moved to " & MoveLocation & " / " & GetRight(drX.Item("Location"), Len(drX.Item("Location")) - lngValue), "", "")
        Next
        For Each drX As DataRow In tblLocations.Rows
            ' Location rows are matched by locationid and get the same prefix swap as the samples.
            DoSql("update locations set longlocation='" & SqlTxt(MoveLocation & " / " & GetRight(drX.Item("longlocation"), Len(drX.Item("LongLocation")) - lngValue)) & "' where locationid='" & drX.Item("locationid") & "';", False)
        Next
        ' The sublocations table is only rewritten for SQL Server and MySQL; on Access this step
        ' is skipped.
        If dbType = "MSSQL" Or dbType = "MYSQL" Then
            Dim tblLocs As DataTable = GetDataTable("select * from sublocations where location='" & SqlTxt(LocationSelected) & "' OR location like '" & CleanLike(LocationSelected) & " /%';")
            Dim strNewLocation As String = Nothing
            For Each drRow As DataRow In tblLocs.Rows
                strNewLocation = drRow.Item("location").ToString
                strNewLocation = GetRight(strNewLocation, Len(strNewLocation) - lngValue)
                strNewLocation = MoveLocation & " / " & strNewLocation
                DoSql("update sublocations set location='" & SqlTxt(strNewLocation) & "' where id=" & drRow.Item("id") & ";", False)
            Next
            tblLocs = Nothing
            strNewLocation = Nothing
        End If
        tblSamples = Nothing
        tblLocations = Nothing

        ' Search fields, tree and grid are reloaded so they show the new paths.
        GetSearchFields()
        GetLocations()
        GetSamples()
        SetLastSampleCheck()
    End Sub

#End Region

#Region "Menu/System Functions"
    Private Sub treLocations_GotFocus(sender As System.Object, e As System.EventArgs) Handles treLocations.GotFocus
        MoveType = "Location"
    End Sub
    Private Sub tmrTimeOut_Tick(sender As System.Object, e As System.EventArgs) Handles tmrTimeOut.Tick
        ' Ticks only count while Working is False, so the log-off cannot fire during a running
        ' task.
        If Working Then
            ' Do not increase the timeout, but do not turn off when currently working!
        Else
            TimeOutCurrent = TimeOutCurrent + 1
            SetTimeOutLabel()
            ' Log-off happens on the tick where the count equals TimeOutInterval; with an interval
            ' of 30, that is the thirtieth idle tick. SetTimeOutLabel runs first, so the label
            ' shows the count.
            If TimeOutCurrent = TimeOutInterval Then LogOff(True)
        End If
    End Sub
#End Region

#Region "Grid and Print Functions"

    Private Sub cmsSamplesPrintGrid_Click(sender As System.Object, e As System.EventArgs) Handles cmsSamplesPrintGrid.Click
        PrintGrid()
    End Sub

    Private Sub PrintGrid()
        Dim strSampleTitle As String = "Sample list"
        Dim strFooterString As String = "Printed on " & Now
        ' Set up the printer definitions.
        Dim PP As C1.Win.C1FlexGrid.GridPrinter = grdSamples.PrintParameters

        ' "x" is the fallback GetReg returns when no ReportPrinter is saved, so only a saved name
        ' overrides the default printer.
        If GetReg("Settings", "ReportPrinter", "x") <> "x" Then PP.PrintDocument.PrinterSettings.PrinterName = GetReg("Settings", "ReportPrinter", "x")

        PP.PrintDocument.DefaultPageSettings.Landscape = True 'Since the report is so wide we set it to landscape.
        ' FitToPageWidth scales the grid to the landscape page width set above.
        grdSamples.PrintGrid("System Report", C1.Win.C1FlexGrid.PrintGridFlags.FitToPageWidth, strSampleTitle, strFooterString)
    End Sub

    Private Sub cmsSamplesExportGrid_Click(sender As System.Object, e As System.EventArgs) Handles cmsSamplesExportGrid.Click
        Dim frmExport As New frmExportType
        frmExport.ExportTo = ""
        frmExport.ShowDialog()
        ' A close without any choice leaves ExportTo empty, so neither export below runs.
        If frmExport.ExportTo = "Cancel" Then Exit Sub

        If frmExport.ExportTo = "Excel" Then
            ExportGrid()
        End If
        If frmExport.ExportTo = "CSV" Then
            ' The delimiter and text qualifier chosen in the dialog are passed on to CSVGrid.
            CSVGrid(frmExport.Delimiter, frmExport.Qualifier)
        End If
        frmExport = Nothing
    End Sub

#End Region

End Class
