Imports System.Linq
Imports VelvaTia

''' <summary>
''' The main window's jobs (J4-J7) through the real Form1, its handlers and the modules, on a copy
''' of the demo template (JobTest).
''' </summary>
<Collection("VelvaTia module state")>
Public Class MainWindowTests
    Inherits JobTest

    ''' <summary>
    ''' The window is a field initializer, so it is built after JobTest's constructor has run, and
    ''' xUnit makes a new instance for each test. Each test therefore gets its own main window on
    ''' the database that JobTest prepared.
    ''' </summary>
    Private ReadOnly f As Form1 = OpenMainWindow()

    <Fact>
    Public Sub BrowseShowsTheSamplesOfTheSelectedLocation()
        ' The third sample's location ends in "Disposed", so AddSample stores it with disposed=1.
        ' The two live samples are the only ones the count below includes.
        AddSample("S00000001", "Dalritro", "")
        AddSample("S00000002", "Dalritro", "")
        AddSample("S00000003", "Dalritro / Disposed", "")
        ' Node 0 of the tree is the root location, Dalritro; selecting it loads the root's samples
        ' into the view.
        SelectNode(f.treLocations.Nodes(0))
        Assert.Equal("Dalritro", f.treLocations.SelectedNode.Text)
        Assert.Contains("Current location: Dalritro", f.lblLocation.Text)
        Assert.Equal("Samples in current view: 2", f.lblSampleCount.Text)
    End Sub

    <Fact>
    Public Sub NewLocationIsAddedUnderTheSelectedOne()
        ' The answer is registered before Run opens the dialog, because the dialog is modal and
        ' Run does not return until the callback has pressed OK.
        OnDialog(Of frmNewLocation)(Sub(d)
                                        d.txtLocation.Text = "FREEZER A"
                                        ' The dialog's tree lists location types, and node index
                                        ' is the type minus one (AddLocation uses the same rule),
                                        ' so node 2 goes with LocType 3.
                                        d.treLocations.SelectedNode = d.treLocations.Nodes(2)
                                        modMain.LocType = 3
                                        d.cmdOK.PerformClick()
                                    End Sub)
        Run(f, "cmsLocationsNewLoc_Click")
        ' The long location is the parent's name and the new name joined with " / ". It is how the
        ' new row is found.
        Assert.Equal("3", modADO.GetField("select locationtype from locations where longlocation='Dalritro / FREEZER A';", "locationtype", "str", True))
        Assert.Equal("FREEZER A", f.treLocations.Nodes(0).Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub RenameLocationMovesItsSamples()
        Dim node As TreeNode = AddLocation("FREEZER A", 3)
        AddSample("S00000001", "Dalritro / FREEZER A", "")
        SelectNode(node)
        ' The new name is supplied before the handler runs, because the handler asks for it while
        ' Run is still in progress.
        Input("FREEZER B")
        Run(f, "cmsLocationsRename_Click")
        Assert.Equal("FREEZER B", node.Text)
        ' Renaming also rewrites the location text stored on each sample, not just the tree node.
        Assert.Equal("Dalritro / FREEZER B", modADO.GetField("select location from samples where samplenumber='S00000001';", "location", "str", True))
    End Sub

    <Fact>
    Public Sub DeleteLocationRemovesAnEmptyOne()
        Dim node As TreeNode = AddLocation("SHELF 9", 4)
        SelectNode(node)
        Run(f, "cmsLocationsDelete_Click")
        Assert.Equal(0L, modADO.AreThereRecords("select id from locations where location='SHELF 9';"))
        ' SHELF 9 was the only child under the root, so the root has no children after the delete.
        Assert.Equal(0, f.treLocations.Nodes(0).Nodes.Count)
    End Sub

    <Fact>
    Public Sub MoveLocationPutsItUnderTheChosenOne()
        AddLocation("ROOM 1", 2)
        Dim freezer As TreeNode = AddLocation("FREEZER A", 3)
        SelectNode(freezer)
        OnDialog(Of frmLocations)(Sub(d)
                                      ' The first OK with no target selected checks that the
                                      ' dialog refuses to close. The callback then picks ROOM 1
                                      ' and presses OK again, all within one tick.
                                      d.treLocations.SelectedNode = Nothing
                                      d.cmdOK.PerformClick() ' nothing chosen: the dialog stays
                                      d.treLocations.SelectedNode = FindNode(d.treLocations.Nodes, "ROOM 1")
                                      d.cmdOK.PerformClick()
                                  End Sub)
        Run(f, "cmsLocationsMove_Click")
        Assert.Equal(1L, modADO.AreThereRecords("select id from locations where longlocation='Dalritro / ROOM 1 / FREEZER A';"))
        Assert.NotNull(FindNode(FindNode(f.treLocations.Nodes, "ROOM 1").Nodes, "FREEZER A"))
    End Sub

    <Fact>
    Public Sub DuplicateLocationCopiesItsTree()
        Dim freezer As TreeNode = AddLocation("FREEZER A", 3)
        SelectNode(freezer)
        ' SHELF 1 goes under FREEZER A because the freezer is the selected node, so the copy has a
        ' subtree to carry over.
        AddLocation("SHELF 1", 4)
        ' The freezer is selected again so that the duplicate is made of it and not of the node
        ' left selected by adding the shelf.
        SelectNode(freezer)
        Input("FREEZER B")
        Run(f, "cmsLocationsDuplicate_Click")
        ' The child's long location is rebuilt under the new name, which shows the copy went down
        ' the tree.
        Assert.Equal(1L, modADO.AreThereRecords("select id from locations where longlocation='Dalritro / FREEZER B / SHELF 1';"))
        Assert.NotNull(FindNode(FindNode(f.treLocations.Nodes, "FREEZER B").Nodes, "SHELF 1"))
    End Sub

    <Fact>
    Public Sub ProjectFilterShowsOnlyThatProject()
        For Each p As String In {"P1", "P2"}
            AddProject(p)
            ' The sample number takes the project's digit, giving S00000001 in P1 and S00000002 in
            ' P2.
            AddSample("S0000000" & p.Substring(1), "Dalritro", p)
        Next
        ' The window was opened before these projects existed, so its project list is reloaded
        ' before one can be chosen.
        Run(f, "FillProjectCombo")
        SelectNode(f.treLocations.Nodes(0))
        Assert.Equal("Samples in current view: 2", f.lblSampleCount.Text)
        f.cboProjectMain.SelectedItem = "P2"
        ' DoEvents lets the combo's selection handling run, so that CurrentProjectID and the
        ' sample count are updated before the asserts.
        Application.DoEvents()
        ' CurrentProjectID holds the project's numeric id, not its title.
        Assert.Equal(CInt(modADO.GetField("select id from projects where projecttitle='P2';", "id", "int", True)), f.CurrentProjectID)
        Assert.Equal("Samples in current view: 1", f.lblSampleCount.Text)
        ' taken off P2 while it is chosen: no sample of it is shown, and no error
        modADO.DoSql("delete from projectusers where project='P2';", True)
        ' The message count is taken here so that any box shown by the next reload would appear as
        ' an increase.
        Dim shown As Integer = Messages.Count
        SelectNode(f.treLocations.Nodes(0))
        Assert.Equal("Samples in current view: 0", f.lblSampleCount.Text)
        Assert.Equal(shown, Messages.Count)
    End Sub

    <Fact>
    Public Sub LogOutAsksForALogonAgain()
        ' The callback records CurrentUser while the logon dialog is open. An empty value shows
        ' that logging off cleared the user before the logon was asked for.
        Dim userWhileAsked As String = Nothing
        OnDialog(Of frmLogon)(Sub(d)
                                  userWhileAsked = modMain.CurrentUser
                                  d.cboUsers.SelectedItem = "ADMIN"
                                  d.txtPassword.Text = "ADMIN"
                                  d.cmdOK.PerformClick()
                              End Sub)
        Run(f, "LogOffToolStripMenuItem1_Click")
        Assert.Equal("", userWhileAsked)
        Assert.Equal("ADMIN", modMain.CurrentUser)
        Assert.Contains("ADMIN", f.Text)
    End Sub

    ' --- helpers ---

    Private Function AddLocation(ByVal name As String, ByVal locType As Integer) As TreeNode
        OnDialog(Of frmNewLocation)(Sub(d)
                                        d.txtLocation.Text = name
                                        ' Node locType - 1 of the dialog's type tree is the node
                                        ' for that location type; LocType is set to the same
                                        ' value.
                                        d.treLocations.SelectedNode = d.treLocations.Nodes(locType - 1)
                                        modMain.LocType = locType
                                        d.cmdOK.PerformClick()
                                    End Sub)
        Run(f, "cmsLocationsNewLoc_Click")
        ' The node is looked up by text in the whole tree, so the new location is found wherever
        ' the handler put it.
        Return FindNode(f.treLocations.Nodes, name)
    End Function

    Private Sub AddSample(ByVal number As String, ByVal location As String, ByVal project As String)
        ' The disposed flag is derived from the location name: 1 for a location ending in
        ' "Disposed", 0 otherwise.
        modADO.DoSql("insert into samples (samplenumber, location, project, bookinout, retired, disposed) values ('" & number & "', '" & location & "', '" & project & "', 'IN', 0, " & If(location.EndsWith("Disposed"), 1, 0) & ");", True)
    End Sub

    ''' <summary>
    ''' This is a depth-first, pre-order search. With duplicate texts it returns the first match,
    ''' and it returns Nothing when no node matches.
    ''' </summary>
    Private Shared Function FindNode(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim found As TreeNode = FindNode(n.Nodes, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function
End Class
