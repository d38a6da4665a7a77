Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region "Variables"

#End Region

#Region "Functions & Subs"

    ''' <summary>
    ''' Returns the id of the highest-numbered row in locations, using TOP 1 for Access and SQL
    ''' Server and LIMIT 1 for MySQL. The id is read into a string and converted to Long on return,
    ''' so a non-numeric id would throw at the return.
    ''' </summary>
    Private Function GetLastLocationID() As Long

        Dim strSql As String = ""
        Dim strResult As String
        Dim dr As DataRow

        If DbType = "ACCESS" Then strSql = "select top 1 * from locations order by id desc;"
        If DbType = "MSSQL" Then strSql = "select top 1 * from locations order by id desc;"
        If DbType = "MYSQL" Then strSql = "select * from locations order by id desc limit 1;"

        dr = GetDataRow(strSql, False)

        strResult = dr("id")

        dr = Nothing

        Return strResult

    End Function

    ''' <summary>
    ''' Deletes the selected tree node's location row after three guards: its type must not be 0 or
    ''' 8, it must have no child locations, and no sample may reference its full path. If
    ''' CurrentNode is Nothing, reading its Tag throws inside the Try, which is reported as no
    ''' selection.
    ''' </summary>
    Private Sub DeleteLocation()

        Dim Reversing As Boolean = False

        Dim FullLocation As String
        Dim intLocationType As Integer

        Try
            intLocationType = CInt(GetField("select locationtype from locations where id=" & CurrentNode.Tag & ";", "locationtype", "int", False))

            If intLocationType = 0 Or intLocationType = 8 Then
                MsgBox("This location cannot be removed!", MsgBoxStyle.OkOnly, "Cannot remove location!")
                Exit Sub
            End If

        Catch
            MsgBox("You must select a location first!", MsgBoxStyle.OkOnly, "Cannot remove location!")
            Exit Sub
        End Try

        ' Child locations point at their parent through the parent column, so this refuses any
        ' location that still has children.
        If AreThereRecords("select * from locations where parent=" & SqlTxt(CurrentNode.Tag) & ";") > 0 Then
            MsgBox("You cannot delete this location as it holds sub locations!", MsgBoxStyle.OkOnly, "Cannot delete location")
            Exit Sub
        End If

        ' Samples store the location as the full slash-separated path (longlocation), not the id,
        ' so the path is needed to find them.
        FullLocation = GetField("select * from locations where id=" & CurrentNode.Tag & ";", "longlocation", "str", False)

        If AreThereRecords("select * from samples where location='" & SqlTxt(FullLocation) & "';") > 0 Then
            MsgBox("There are samples stored in this location!", MsgBoxStyle.OkOnly, "Cannot remove location!")
            Reversing = True
        Else
            ' Access needs the "delete *" form; the other two dialects use plain "delete from".
            If DbType = "ACCESS" Then DoSql("delete * from locations where id=" & CurrentNode.Tag & ";", False)
            If DbType = "MSSQL" Then DoSql("delete from locations where id=" & CurrentNode.Tag & ";", False)
            If DbType = "MYSQL" Then DoSql("delete from locations where id=" & CurrentNode.Tag & ";", False)

            ' Only the server databases have a sublocations table. Its rows are keyed by the path
            ' held in LocationSelected, which GetCurrentFullLocation set when this node was
            ' selected.
            If DbType = "MSSQL" Or DbType = "MYSQL" Then
                DoSql("delete from sublocations where location='" & SqlTxt(LocationSelected) & "';", False)
            End If

            CurrentNode.Remove()

            GetSamples()
            SetLastSampleCheck()
        End If

    End Sub


    ''' <summary>
    ''' Renames the selected location after prompting for an upper-case alphanumeric name. It
    ''' rewrites the stored path of this row, its sublocations, every sample held in it and every
    ''' descendant location, and logs a history entry per affected sample. The dialog's text comes
    ''' back through FormFormInput. Empty text aborts with nothing changed.
    ''' </summary>
    Private Sub RenameLocation()

        Dim tnNode As TreeNode
        Dim lngCount As Integer
        Dim frmGetText As frmInput, strFullLocation As String, intLocationType As Integer
        Dim strFromFullLocation As String
        Dim strCheckSql As String
        Dim lngRecordCount As Long
        Dim dt As DataTable
        Dim dr As DataRow

        Try
            intLocationType = CInt(GetField("select locationtype from locations where id=" & CurrentNode.Tag & ";", "locationtype", "int", False))

            If intLocationType = 0 Or intLocationType = 8 Then
                MsgBox("This location cannot be renamed!", MsgBoxStyle.OkOnly, "Cannot rename location!")
                Exit Sub
            End If
        Catch
            MsgBox("You must select a location first!", MsgBoxStyle.OkOnly, "Cannot rename location!")
            Exit Sub
        End Try

        frmGetText = New frmInput
        frmGetText.InputCase = frmInput.eInputCase.Upper
        frmGetText.InputType = frmInput.eInputType.AlphaNumeric
        frmGetText.Caption = "Rename location"
        frmGetText.Prompt = "Enter the new location name"
        frmGetText.DefaultText = CurrentNode.Text
        frmGetText.ShowDialog()

        If FormInput = "" Then Exit Sub

        ' The loop skips the first pass (lngCount = 1), which is the renamed node itself, and
        ' prepends each ancestor's text followed by " / ". For "Shelf 2" under "Freezer A" under
        ' "Lab", renamed to "SHELF 3", this builds "Lab / Freezer A / " and then "Lab / Freezer A
        ' / SHELF 3".
        lngCount = 1
        strFullLocation = ""
        tnNode = CurrentNode

        Do Until tnNode Is Nothing
            If lngCount > 1 Then strFullLocation = tnNode.Text & " / " & strFullLocation
            tnNode = tnNode.Parent
            lngCount = lngCount + 1
        Loop

        strFullLocation = strFullLocation & FormInput

        strCheckSql = ""

        If DbType = "ACCESS" Then strCheckSql = "select * from locations where id=" & CurrentNode.Tag & " and base=true;"
        If DbType = "MSSQL" Then strCheckSql = "select * from locations where id=" & CurrentNode.Tag & " and base=1;"
        If DbType = "MYSQL" Then strCheckSql = "select * from locations where id=" & CurrentNode.Tag & " and base=1;"

        ' A base location's path is just its own name, and its name must be unique among base
        ' locations. Any other location only needs a name unique among siblings sharing the same
        ' parent id.
        If AreThereRecords(strCheckSql) > 0 Then
            strFullLocation = FormInput

            If DbType = "ACCESS" Then strCheckSql = "select * from locations where location='" & SqlTxt(FormInput) & "' and base=true"
            If DbType = "MSSQL" Then strCheckSql = "select * from locations where location='" & SqlTxt(FormInput) & "' and base=1"
            If DbType = "MYSQL" Then strCheckSql = "select * from locations where location='" & SqlTxt(FormInput) & "' and base=1"

            If AreThereRecords(strCheckSql) > 0 Then
                MsgBox("This Base location already exists!", MsgBoxStyle.OkOnly, "Cannot save location")
                Exit Sub
            End If
        Else
            If AreThereRecords("select id from locations where location='" & SqlTxt(FormInput) & "' and parent=" & SqlTxt(CurrentNode.Parent.Tag) & ";") > 0 Then
                MsgBox("This Sub location already exists!", MsgBoxStyle.OkOnly, "Cannot save location")
                Exit Sub
            End If
        End If

        ' The old path must be read before the update below overwrites it. It is the key used to
        ' find sublocations and samples, and it appears in the history text.
        strFromFullLocation = GetField("select longlocation from locations where id=" & CurrentNode.Tag & ";", "longlocation", "str", False)

        DoSql("update locations set location='" & SqlTxt(FormInput) & "', longlocation='" & SqlTxt(strFullLocation) & "' where id=" & CurrentNode.Tag & ";", False)

        If DbType = "MSSQL" Or DbType = "MYSQL" Then
            DoSql("update sublocations set location='" & SqlTxt(strFullLocation) & "' where location='" & SqlTxt(strFromFullLocation) & "';", False)
        End If

        ' History is written before the samples update because the query still has to match on the
        ' old path.
        lngRecordCount = AreThereRecords("select id from samples where location='" & SqlTxt(strFromFullLocation) & "';")

        If lngRecordCount > 0 Then
            ' The maximum is one above the sample count, so the bar never reaches its end during
            ' the loop.
            pBar.Maximum = CInt(lngRecordCount + 1)
            pBar.Value = 0
            pBar.Visible = True

            dt = GetDataTable("select samplenumber from samples where location='" & SqlTxt(strFromFullLocation) & "';")

            For Each dr In dt.Rows
                AddHistory(dr("SampleNumber"), "Movement", "Location name changed from " & strFromFullLocation & " to " & strFullLocation, "", "")
                pBar.Value += 1
            Next

            dr = Nothing
            dt = Nothing
        End If

        DoSql("update samples set location='" & SqlTxt(strFullLocation) & "' where location='" & SqlTxt(strFromFullLocation) & "';", False)

        ' The node text is changed before RenameSubLocations because descendants' new paths are
        ' rebuilt from the tree's node texts.
        CurrentNode.Text = FormInput
        RenameSubLocations(CurrentNode)

        GetCurrentFullLocation()
        treLocations.Sort()

        pBar.Visible = False
        GetSamples()

    End Sub

    ''' <summary>
    ''' Hands CurrentNode, not n, to RecurseNodetoLeaf. The result is the same only when called with
    ''' CurrentNode, as RenameLocation does.
    ''' </summary>
    Private Sub RenameSubLocations(ByVal n As TreeNode)

        'Carry on renaming until we get to a leaf
        RecurseNodetoLeaf(CurrentNode)

    End Sub

    ''' <summary>
    ''' Walks the subtree depth first, parent before children. For each child it takes the new path
    ''' from the tree and the old path from the database by id, then rewrites locations, samples
    ''' and, on server databases, sublocations that match the old path by value.
    ''' </summary>
    Private Sub RecurseNodetoLeaf(ByVal n As TreeNode)

        Dim strLocation As String
        Dim strFromLocation As String, nThisNode As TreeNode

        For Each nThisNode In n.Nodes

            strFromLocation = RecurseNodeToTrunk(nThisNode)
            ' The stored path must be fetched here, before any update in this iteration changes
            ' it. Otherwise the old value needed for matching is lost.
            strLocation = GetField("select longlocation from locations where id=" & nThisNode.Tag & ";", "longlocation", "str", False)

            DoSql("update locations set longlocation='" & SqlTxt(strFromLocation) & "' where longlocation='" & SqlTxt(strLocation) & "';", False)

            DoSql("update samples set location='" & SqlTxt(strFromLocation) & "' where location='" & SqlTxt(strLocation) & "';", False)

            If DbType = "MSSQL" Or DbType = "MYSQL" Then
                DoSql("update sublocations set location='" & SqlTxt(strFromLocation) & "' where location='" & SqlTxt(strLocation) & "';", False)
            End If

            RecurseNodetoLeaf(nThisNode)
        Next

    End Sub

    ''' <summary>
    ''' Builds a node's full path from the root down by prepending each text plus " / ", then drops
    ''' the trailing three characters. "Lab" above "Freezer A" gives "Lab / Freezer A / ", which
    ''' becomes "Lab / Freezer A". n must not be Nothing, since Strings.Left rejects the negative
    ''' length -3.
    ''' </summary>
    Private Function RecurseNodeToTrunk(ByVal n As TreeNode) As String

        Dim strFullLocation As String

        strFullLocation = ""

        Do Until n Is Nothing
            strFullLocation = n.Text & " / " & strFullLocation
            n = n.Parent
        Loop

        strFullLocation = Strings.Left(strFullLocation, Len(strFullLocation) - 3)

        Return strFullLocation

    End Function

    ''' <summary>
    ''' Records the tree selection as shared state. It sets CurrentNode, SelectedLocationType and
    ''' LocationSelected, which delete, rename, new-sample and sublocation queries rely on. It also
    ''' refreshes the location label and the list/grid switches.
    ''' </summary>
    Private Sub GetCurrentFullLocation()

        Dim tnNode As TreeNode
        Dim strFullLocation As String
        Dim lngResult As Integer
        Dim strSql As String
        Dim lngSubLocationCount As Integer

        CurrentNode = treLocations.SelectedNode

        ' Nodes whose tag is not numeric are treated as type 0, the same type DeleteLocation and
        ' RenameLocation refuse to change.
        If IsNumeric(CurrentNode.Tag) Then
            SelectedLocationType = CInt(GetField("select locationtype from locations where id=" & CInt(CurrentNode.Tag), "locationtype", "int", False))
        Else
            SelectedLocationType = 0
        End If

        strFullLocation = ""
        tnNode = CurrentNode

        Do Until tnNode Is Nothing
            strFullLocation = tnNode.Text & " / " & strFullLocation
            tnNode = tnNode.Parent
        Loop

        strFullLocation = GetLeft(strFullLocation, Len(strFullLocation) - 3)

        Me.LocationSelected = strFullLocation

        If DbType = "MSSQL" Or DbType = "MYSQL" Then
            strSql = ""

            ' Counts every sublocation of this path, and separately those with no sample assigned,
            ' which the label shows as available.
            lngSubLocationCount = CInt(AreThereRecords("select id from sublocations where location='" & SqlTxt(LocationSelected) & "';"))

            strSql = "select id from sublocations where location='" & SqlTxt(LocationSelected) & "' and samplenumber is null;"

            lngResult = CInt(AreThereRecords(strSql))

            lblLocation.Text = "Current location: " & strFullLocation & "  (L" & Format(CurrentNode.Tag, "00000000") & ")  -  (" & lngSubLocationCount.ToString & " sub locations, " & lngResult.ToString & " available)"

            ' List and grid views are offered only when the location has sublocations. Otherwise
            ' the options are disabled and greyed out.
            If lngSubLocationCount > 0 Then
                radList.Enabled = True
                radGrid.Enabled = True
                lblList.ForeColor = Color.White
                lblGrid.ForeColor = Color.White
            Else
                radList.Enabled = False
                radGrid.Enabled = False
                lblList.ForeColor = Color.Gray
                lblGrid.ForeColor = Color.Gray
            End If
        Else
            ' Any error while building the label is swallowed, so the label keeps its previous
            ' text.
            Try
                lblLocation.Text = "Current location: " & strFullLocation & "  (L" & Format(CurrentNode.Tag, "00000000") & ")"
            Catch ex As Exception
            End Try
        End If

        ' "My Samples" overrides the label with no id or counts.
        If strFullLocation = "My Samples" Then
            lblLocation.Text = "Current location: My Samples"
        End If

    End Sub

    ''' <summary>
    ''' Shows the user maintenance dialog modally and refreshes nothing afterwards.
    ''' </summary>
    Private Sub Users()

        Dim frmUsers As frmUsers

        frmUsers = New frmUsers
        frmUsers.ShowDialog()

    End Sub

    ''' <summary>
    ''' Opens the project form in Add mode. Afterwards it reloads the project combo, samples and
    ''' search fields so a new project appears everywhere.
    ''' </summary>
    Private Sub AddProject()

        Dim frmProjects As frmProjects

        frmProjects = New frmProjects
        frmProjects.AddEdit = "Add"
        frmProjects.ShowDialog()

        FillProjectCombo()

        GetSamples()
        SetLastSampleCheck()
        GetSearchFields()

    End Sub

    ''' <summary>
    ''' Same refresh sequence as AddProject, after the project list dialog closes.
    ''' </summary>
    Private Sub EditProject()

        Dim frmProjectList As frmProjectList

        frmProjectList = New frmProjectList
        frmProjectList.ShowDialog()

        FillProjectCombo()

        GetSamples()
        SetLastSampleCheck()
        GetSearchFields()

    End Sub

    ''' <summary>
    ''' Adds a sample to the selected location after several checks. On Access the samples table
    ''' must not exceed 1,000,000 rows; exactly 1,000,000 still passes. The location must not be one
    ''' of the two fixed paths. At least one project and one sample type must exist, and the current
    ''' user needs a projectusers row.
    ''' </summary>
    Private Sub NewSample()

        Dim frmSample As frmSample

        If DbType = "ACCESS" Then
            If AreThereRecords("select id from samples;") > 1000000 Then
                MsgBox("You have exceeded the maximum number of sample records allowed in this version of Dalritro!" & vbCrLf & vbCrLf & "Please contact technical support.", MsgBoxStyle.OkOnly, "Maximum record count reached!")
                Exit Sub
            End If
        End If

        If LocationSelected = "Dalritro / Disposed" Or LocationSelected = "My Samples" Then
            MsgBox("You cannot add samples to this location!", MsgBoxStyle.OkOnly, "Cannot add sample!")
            Exit Sub
        End If

        If AreThereRecords("select id from projects;") = 0 Then
            MsgBox("You must setup at least one project before you can add samples!", MsgBoxStyle.OkOnly, "Cannot add sample!")
            Exit Sub
        End If

        If AreThereRecords("select id from sampletypes;") = 0 Then
            MsgBox("You must setup at least one sample type before you can add samples!", MsgBoxStyle.OkOnly, "Cannot add sample!")
            Exit Sub
        End If

        If AreThereRecords("select id from projectusers where username='" & SqlTxt(CurrentUser) & "';") = 0 Then
            MsgBox("Your user account does not have access to any projects!", MsgBoxStyle.OkOnly, "Cannot add sample!")
            Exit Sub
        End If

        frmSample = New frmSample
        frmSample.CurrentLocation = LocationSelected
        frmSample.ProjectID = Me.CurrentProjectID
        frmSample.ShowDialog()

        GetSamples()
        SetLastSampleCheck()

        ' Refreshed after the dialog because adding a sample changes the available sublocation
        ' count shown in the label.
        GetCurrentFullLocation()

    End Sub

    ''' <summary>
    ''' Opens the split dialog for one sample. The sample must be non-zero, not retired, not
    ''' disposed and, unless the splitsamplein setting is on, not booked IN. It must also be
    ''' lockable under key "S" plus eight zero-padded digits, so id 42 locks "S00000042".
    ''' </summary>
    Private Sub SplitSample(ByVal lngSampleID As Long)

        Dim frmSplitSample As frmSplitSample
        Dim clsLocks As clsLocks

        If DbType = "ACCESS" Then
            If AreThereRecords("select id from samples;") > 1000000 Then
                MsgBox("You have exceeded the maximum number of sample records allowed in this version of Dalritro!" & vbCrLf & vbCrLf & "Please contact technical support.", MsgBoxStyle.OkOnly, "Maximum record count reached!")
                Exit Sub
            End If
        End If

        ' An id of 0 means no sample is selected, so this returns without a message.
        If lngSampleID = 0 Then Exit Sub

        If GetField("select retired from samples where id=" & lngSampleID & ";", "retired", "bln", False) = True Then
            MsgBox("This sample is retired and cannot be split!", MsgBoxStyle.OkOnly, "Cannot split sample!")
            Exit Sub
        End If

        If GetField("select disposed from samples where id=" & lngSampleID & ";", "disposed", "bln", False) = True Then
            MsgBox("This sample is disposed and cannot be split!", MsgBoxStyle.OkOnly, "Cannot split sample!")
            Exit Sub
        End If

        If GetField("select splitsamplein from settings;", "splitsamplein", "bln", False) = False Then
            If GetField("select bookinout from samples where id=" & lngSampleID & ";", "bookinout", "str", False) = "IN" Then
                MsgBox("You must BOOK OUT a sample before you can split it!", MsgBoxStyle.OkOnly, "Cannot split sample!")
                Exit Sub
            End If
        End If

        clsLocks = New clsLocks("S" & Format(lngSampleID, "00000000"))

        ' If another session holds the lock, this exits with no message.
        If clsLocks.Locked = True Then
            clsLocks = Nothing
            Exit Sub
        Else
            clsLocks.LockRecord("S" & Format(lngSampleID, "00000000"), "Sample", "")
        End If

        frmSplitSample = New frmSplitSample
        frmSplitSample.SampleID = lngSampleID
        frmSplitSample.ShowDialog()

        ' The lock is held for the whole modal dialog and released only after it closes.
        clsLocks.UnLockRecord("S" & Format(lngSampleID, "00000000"))

        GetSamples()
        SetLastSampleCheck()
        GetCurrentFullLocation()

    End Sub

    ''' <summary>
    ''' Switches the form into search mode. It selects the root node, disables the main project
    ''' filter and grid view, hides the tree and the sublocation option, and shows the search panel
    ''' with the button relabelled "Hide". MoveType is set to "Sample".
    ''' </summary>
    Private Sub GetSearch()

        treLocations.SelectedNode = treLocations.Nodes(0)
        cboProjectMain.SelectedIndex = 0
        cboProjectMain.Enabled = False
        cboProject.Text = cboProjectMain.Text

        radList.Checked = True
        radGrid.Checked = False

        radList.Enabled = False
        radGrid.Enabled = False

        txtSearchLocation.Text = cboProjectMain.Text

        ' GetSearchFields runs after the assignments above and resets txtSearchLocation to "(All)"
        ' and the project combo to its first entry.
        GetSearchFields()
        SetSamples(True)

        chkSubLocations.Visible = False
        treLocations.Visible = False

        txtSql.Text = ""

        pnlSearch.Visible = True
        pnlSearch.BringToFront()

        rbcmdSearch.Text = "Hide"

        txtSample.Focus()

        MoveType = "Sample"

    End Sub

    ''' <summary>
    ''' Clears the sample and batch boxes and rebuilds the project and sample-type combos with
    ''' "(All)" first, followed by titles in alphabetical order. If a table has no rows,
    ''' SelectedIndex is not set, so the cleared combo is left with nothing selected.
    ''' </summary>
    Private Sub GetSearchFields()

        Dim dr As DataRow
        Dim dt As DataTable

        txtSample.Text = ""
        txtBatch.Text = ""

        cboProject.Items.Clear()
        cboProject.Items.Add("(All)")

        If AreThereRecords("select id from projects;") > 0 Then
            dt = GetDataTable("select projecttitle from projects order by projecttitle;")
            For Each dr In dt.Rows
                cboProject.Items.Add(dr("projecttitle"))
            Next
            cboProject.SelectedIndex = 0
            dr = Nothing
            dt = Nothing
        End If

        cboType.Items.Clear()
        cboType.Items.Add("(All)")

        If AreThereRecords("select id from sampletypes;") > 0 Then
            dt = GetDataTable("select sampletype from sampletypes order by sampletype;")
            For Each dr In dt.Rows
                cboType.Items.Add(dr("sampletype"))
            Next
            cboType.SelectedIndex = 0
        End If

        txtSearchLocation.Text = "(All)"

    End Sub

    ''' <summary>
    ''' Runs GetCurrentFullLocation first so CurrentNode and LocationSelected match the new node
    ''' before samples are reloaded. It then adjusts the My Samples command text and visibility by
    ''' node text. On server databases it picks between the list and the box graphic.
    ''' </summary>
    Private Sub treLocations_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treLocations.AfterSelect

        GetCurrentFullLocation()
        GetSamples()
        SetLastSampleCheck()

        If e.Node.Text = "My Samples" Then
            rbcmdSamplesAddMy.Text = "Remove from My Samples"
            cmsSamplesAddMy.Text = "Remove from My Samples"
        Else
            rbcmdSamplesAddMy.Text = "Add to My Samples"
            cmsSamplesAddMy.Text = "Add to My Samples"
        End If

        If e.Node.Text = "Dalritro / Disposed" Then
            rbcmdSamplesAddMy.Visible = False
            cmsSamplesAddMy.Visible = False
        Else
            rbcmdSamplesAddMy.Visible = True
            cmsSamplesAddMy.Visible = True
        End If
        ' Access has no sublocations, so the list/grid handling below applies only to server
        ' databases.
        If DbType = "ACCESS" Then Exit Sub

        ' Only nodes drawn with image 7 may show the box graphic, and only when grid view is
        ' chosen. Any other node forces list view.
        If Not IsNothing(treLocations.SelectedNode) AndAlso treLocations.SelectedNode.ImageIndex = 7 Then
            If radList.Checked Then
                pnlBox.Visible = False
                grdSamples.Visible = True
            Else
                grdSamples.Visible = False
                pnlBox.Visible = True
                FillBoxGraphic()
            End If
        Else
            radList.Checked = True
            radGrid.Checked = False

            pnlBox.Visible = False
            grdSamples.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Reloads the search fields after the dialog because the type combo is filled from the
    ''' sampletypes table.
    ''' </summary>
    Private Sub SampleTypes()

        Dim frmSampleTypes As frmSampleTypes

        frmSampleTypes = New frmSampleTypes

        frmSampleTypes.ShowDialog()

        GetSearchFields()

    End Sub

#End Region

End Class
