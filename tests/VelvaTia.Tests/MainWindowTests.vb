Imports System.Linq
Imports System.Reflection
Imports VelvaTia

''' <summary>
''' The main window's jobs (J4-J7) through the real Form1, its handlers and the modules, on a copy
''' of the demo template. The tests start behind the licence check: they set DbType, the Access
''' connection string and the logged-on user themselves. Dialogs are answered from a timer.
''' </summary>
<Collection("VelvaTia module state")>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly dbFile As String
    Private ReadOnly f As Form1
    Private ReadOnly msgCloser As New System.Windows.Forms.Timer With {.Interval = 100}

    Public Sub New()
        Dim appDir As String = AppDomain.CurrentDomain.BaseDirectory
        dbFile = Path.Combine(Path.GetTempPath(), "mainwindow-" & Guid.NewGuid().ToString("N") & ".mdb")
        File.Copy(Path.Combine(appDir, "Templates", "DalritroDemo.mdb"), dbFile)
        modADO.DbType = "ACCESS"
        modADO.AccessConnString = modADO.AccessConnection & dbFile & modADO.AccessPassword
        modMain.CurrentUser = "ADMIN"
        ' Keeps xunit's own synchronisation context on the test thread.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' The test host's Application.StartupPath is not the output folder, so the icon files are
        ' not found there and GetImageList reports it in a message box: close those.
        AddHandler msgCloser.Tick, Sub()
                                       For Each mb As Form In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                           mb.Close()
                                       Next
                                   End Sub
        msgCloser.Start()

        f = New Form1()
        f.tmrLocations.Enabled = False
        f.tmrSamples.Enabled = False
        Dim h As IntPtr = f.Handle
        f.SettingUp = False
        Run("SetLocations")
        Run("FillProjectCombo")
        SelectNode(f.treLocations.Nodes(0))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        msgCloser.Dispose()
        Application.RemoveMessageFilter(f)
        f.Dispose()
        Try
            File.Delete(dbFile)
        Catch
        End Try
    End Sub

    <Fact>
    Public Sub BrowseShowsTheSamplesOfTheSelectedLocation()
        AddSample("S00000001", "Dalritro", "")
        AddSample("S00000002", "Dalritro", "")
        AddSample("S00000003", "Dalritro / Disposed", "")
        SelectNode(f.treLocations.Nodes(0))
        Assert.Equal("Dalritro", f.treLocations.SelectedNode.Text)
        Assert.Contains("Current location: Dalritro", f.lblLocation.Text)
        Assert.Equal("Samples in current view: 2", f.lblSampleCount.Text)
    End Sub

    <Fact>
    Public Sub NewLocationIsAddedUnderTheSelectedOne()
        OnDialog(Of frmNewLocation)(Sub(d)
                                        d.txtLocation.Text = "FREEZER A"
                                        d.treLocations.SelectedNode = d.treLocations.Nodes(2)
                                        modMain.LocType = 3
                                        d.cmdOK.PerformClick()
                                    End Sub)
        Run("cmsLocationsNewLoc_Click", Nothing, EventArgs.Empty)
        Assert.Equal("3", modADO.GetField("select locationtype from locations where longlocation='Dalritro / FREEZER A';", "locationtype", "str", True))
        Assert.Equal("FREEZER A", f.treLocations.Nodes(0).Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub RenameLocationMovesItsSamples()
        Dim node As TreeNode = AddLocation("FREEZER A", 3)
        AddSample("S00000001", "Dalritro / FREEZER A", "")
        SelectNode(node)
        OnDialog(Of frmInput)(Sub(d)
                                  d.txtInput.Text = "FREEZER B"
                                  d.cmdOK.PerformClick()
                              End Sub)
        Run("cmsLocationsRename_Click", Nothing, EventArgs.Empty)
        Assert.Equal("FREEZER B", node.Text)
        Assert.Equal("Dalritro / FREEZER B", modADO.GetField("select location from samples where samplenumber='S00000001';", "location", "str", True))
    End Sub

    <Fact>
    Public Sub DeleteLocationRemovesAnEmptyOne()
        Dim node As TreeNode = AddLocation("SHELF 9", 4)
        SelectNode(node)
        Run("cmsLocationsDelete_Click", Nothing, EventArgs.Empty)
        Assert.Equal(0L, modADO.AreThereRecords("select id from locations where location='SHELF 9';"))
        Assert.Equal(0, f.treLocations.Nodes(0).Nodes.Count)
    End Sub

    <Fact>
    Public Sub MoveLocationPutsItUnderTheChosenOne()
        AddLocation("ROOM 1", 2)
        Dim freezer As TreeNode = AddLocation("FREEZER A", 3)
        SelectNode(freezer)
        OnDialog(Of frmLocations)(Sub(d)
                                      d.treLocations.SelectedNode = FindNode(d.treLocations.Nodes, "ROOM 1")
                                      d.cmdOK.PerformClick()
                                  End Sub)
        Run("cmsLocationsMove_Click", Nothing, EventArgs.Empty)
        Assert.Equal(1L, modADO.AreThereRecords("select id from locations where longlocation='Dalritro / ROOM 1 / FREEZER A';"))
        Assert.NotNull(FindNode(FindNode(f.treLocations.Nodes, "ROOM 1").Nodes, "FREEZER A"))
    End Sub

    <Fact>
    Public Sub DuplicateLocationCopiesItsTree()
        Dim freezer As TreeNode = AddLocation("FREEZER A", 3)
        SelectNode(freezer)
        AddLocation("SHELF 1", 4)
        SelectNode(freezer)
        OnDialog(Of frmInput)(Sub(d)
                                  d.txtInput.Text = "FREEZER B"
                                  d.cmdOK.PerformClick()
                              End Sub)
        Run("cmsLocationsDuplicate_Click", Nothing, EventArgs.Empty)
        Assert.Equal(1L, modADO.AreThereRecords("select id from locations where longlocation='Dalritro / FREEZER B / SHELF 1';"))
        Assert.NotNull(FindNode(FindNode(f.treLocations.Nodes, "FREEZER B").Nodes, "SHELF 1"))
    End Sub

    <Fact>
    Public Sub ProjectFilterShowsOnlyThatProject()
        For Each p As String In {"P1", "P2"}
            modADO.DoSql("insert into projects (projecttitle) values ('" & p & "');", True)
            Dim id As Long = modADO.LastID
            modADO.DoSql("insert into projectusers (username, project) values ('ADMIN', '" & p & "');", True)
            modADO.DoSql("insert into columns (colcaption, colname, colorder, colshow, projectid) select colcaption, colname, colorder, colshow, " & id & " from defaultcolumns;", True)
            AddSample("S0000000" & p.Substring(1), "Dalritro", p)
        Next
        Run("FillProjectCombo")
        SelectNode(f.treLocations.Nodes(0))
        Assert.Equal("Samples in current view: 2", f.lblSampleCount.Text)
        f.cboProjectMain.SelectedItem = "P2"
        Application.DoEvents()
        Assert.Equal(CInt(modADO.GetField("select id from projects where projecttitle='P2';", "id", "int", True)), f.CurrentProjectID)
        Assert.Equal("Samples in current view: 1", f.lblSampleCount.Text)
    End Sub

    <Fact>
    Public Sub LogOutAsksForALogonAgain()
        Dim userWhileAsked As String = Nothing
        OnDialog(Of frmLogon)(Sub(d)
                                  userWhileAsked = modMain.CurrentUser
                                  d.cboUsers.SelectedItem = "ADMIN"
                                  d.txtPassword.Text = "ADMIN"
                                  d.cmdOK.PerformClick()
                              End Sub)
        Run("LogOffToolStripMenuItem1_Click", Nothing, EventArgs.Empty)
        Assert.Equal("", userWhileAsked)
        Assert.Equal("ADMIN", modMain.CurrentUser)
        Assert.Contains("ADMIN", f.Text)
    End Sub

    ' --- helpers ---

    Private Function Run(ByVal name As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = GetType(Form1).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Dim result As Object = m.Invoke(f, If(m.GetParameters().Length = 0, Nothing, args))
        Application.DoEvents()
        Application.DoEvents()
        Return result
    End Function

    Private Sub SelectNode(ByVal n As TreeNode)
        f.treLocations.SelectedNode = n
        Run("treLocations_AfterSelect", f.treLocations, New TreeViewEventArgs(n))
    End Sub

    Private Function AddLocation(ByVal name As String, ByVal locType As Integer) As TreeNode
        OnDialog(Of frmNewLocation)(Sub(d)
                                        d.txtLocation.Text = name
                                        d.treLocations.SelectedNode = d.treLocations.Nodes(locType - 1)
                                        modMain.LocType = locType
                                        d.cmdOK.PerformClick()
                                    End Sub)
        Run("cmsLocationsNewLoc_Click", Nothing, EventArgs.Empty)
        Return FindNode(f.treLocations.Nodes, name)
    End Function

    Private Sub AddSample(ByVal number As String, ByVal location As String, ByVal project As String)
        modADO.DoSql("insert into samples (samplenumber, location, project, bookinout, retired, disposed) values ('" & number & "', '" & location & "', '" & project & "', 'IN', 0, " & If(location.EndsWith("Disposed"), 1, 0) & ");", True)
    End Sub

    Private Shared Function FindNode(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim found As TreeNode = FindNode(n.Nodes, text)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Answers the next modal dialog of type T from a timer that ticks inside its ShowDialog loop.
    ''' </summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal answer As Action(Of T))
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        Dim seen As T = Nothing
        AddHandler tmr.Tick, Sub()
                                 ' Answered one tick after it is first seen, once it is fully shown.
                                 Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso x.IsHandleCreated)
                                 If dlg Is Nothing OrElse dlg IsNot seen Then
                                     seen = dlg
                                     Exit Sub
                                 End If
                                 tmr.Stop()
                                 tmr.Dispose()
                                 answer(dlg)
                             End Sub
        tmr.Start()
    End Sub
End Class
