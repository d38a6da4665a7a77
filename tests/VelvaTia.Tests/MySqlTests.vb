Imports System.Linq
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports VelvaTia

''' <summary>
''' Builds the server databases on the MariaDB at 127.0.0.1 (user velvatia, made by .ci/run) once
''' for the class, through the program's own start path: InitDataConnection finds dalritro empty,
''' asks "build now?" and BuildDatabases runs. The program's catalog names are fixed
''' (dalritro, dalritroarchive), so they are dropped, made empty here and dropped afterwards.
''' The settings the start reads (SQLServerName/UserName/Password) are put in the registry and the
''' old values put back. Message boxes are answered Yes from a timer and their captions kept.
''' </summary>
Public Class MySqlFixture
    Implements IDisposable

    Public Const Server As String = "127.0.0.1"
    ''' <summary>
    ''' Stays False when the server cannot be reached. Each test then returns at once, so the class
    ''' passes on a machine with no database server.
    ''' </summary>
    Public ReadOnly Available As Boolean
    ''' <summary>
    ''' Captions of the message boxes answered while the databases were built, in the order they
    ''' appeared.
    ''' </summary>
    Public ReadOnly BuildCaptions As New List(Of String)
    ''' <summary>
    ''' The result of the first-start InitDataConnection, made against the empty catalogs.
    ''' </summary>
    Public ReadOnly Built As Boolean
    ''' <summary>
    ''' Registry values from before the fixture changed them; Dispose writes them back.
    ''' </summary>
    Private ReadOnly oldReg As New Dictionary(Of String, String)

    Public Sub New()
        Try
            ' Dropping and then creating gives empty catalogs whatever a previous run left behind.
            ' A MySqlException here returns early, before any registry change, so Dispose has
            ' nothing to undo.
            Admin("DROP DATABASE IF EXISTS dalritro; DROP DATABASE IF EXISTS dalritroarchive; CREATE DATABASE dalritro; CREATE DATABASE dalritroarchive;")
            Available = True
        Catch ex As MySqlException
            Return
        End Try
        For Each k As String In {"SQLServerName", "SQLServerUserName", "SQLServerPassword"}
            ' Each value is saved before it is overwritten below, including values that are empty.
            oldReg(k) = modReg.GetRegValue(k)
        Next
        modReg.SaveRegValue("SQLServerName", Server)
        modReg.SaveRegValue("SQLServerUserName", "velvatia")
        ' The password is stored through modEncrypt.Encode, the form in which the start path reads
        ' this setting.
        modReg.SaveRegValue("SQLServerPassword", modEncrypt.Encode("velvatia", 199, False))
        ' DbType is set before InitDataConnection so that the start takes the server path and not
        ' the file database.
        modADO.DbType = "MYSQL"
        ' The answerer is active only around the first start. Its Yes answers the build question
        ' and the box that follows, and the test below expects exactly those two captions.
        Using New MsgAnswer(BuildCaptions)
            Built = modADO.InitDataConnection(False)
        End Using
    End Sub

    Public Shared Sub Admin(ByVal sql As String)
        ' No database is named in the connection, so DROP and CREATE work whether or not the
        ' catalogs exist. The 3-second timeout makes an absent server fail quickly.
        Using c As New MySqlConnection("Server=" & Server & ";Uid=velvatia;Pwd=velvatia;Connection Timeout=3")
            c.Open()
            Using cmd As New MySqlCommand(sql, c)
                ' The command text can hold several statements separated by semicolons, and they
                ' all run in one call.
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' If the server was unavailable, nothing was created or changed, so there is nothing to
        ' undo.
        If Not Available Then Return
        Admin("DROP DATABASE IF EXISTS dalritro; DROP DATABASE IF EXISTS dalritroarchive;")
        ' The registry is restored after the catalogs are dropped, so the program's settings end
        ' as they were before the run.
        For Each kv In oldReg
            modReg.SaveRegValue(kv.Key, kv.Value)
        Next
    End Sub
End Class

''' <summary>Answers every message box with Yes from a timer that ticks in its modal loop.</summary>
Public Class MsgAnswer
    Implements IDisposable
    ''' <summary>
    ''' This is a Windows Forms timer, so it ticks on the UI thread's message loop. A modal message
    ''' box runs that loop, so Tick still fires while the box blocks the caller.
    ''' </summary>
    Private ReadOnly tmr As New Timer With {.Interval = 50}
    Private ReadOnly captions As List(Of String)

    Public Sub New(ByVal captions As List(Of String))
        Me.captions = captions
        AddHandler tmr.Tick, AddressOf Tick
        tmr.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs)
        ' The open forms are copied first, because answering a box closes it and changes
        ' Application.OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Only forms whose type name contains "MessageBox" are answered, so dialogs meant for
            ' OnDialog callbacks are left alone.
            If f.Visible AndAlso f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                captions.Add(f.Text)
                ' Setting DialogResult on a modal form closes it, and the blocked ShowDialog
                ' returns Yes.
                f.DialogResult = DialogResult.Yes
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is stopped before it is disposed, so no tick can answer a box after the test
        ' or build step is over.
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class

''' <summary>
''' Sharing the collection with the other test classes keeps them from running in parallel, since
''' all of them change the program's shared module state.
''' </summary>
<Collection("VelvaTia module state")>
Public Class MySqlTests
    Implements IClassFixture(Of MySqlFixture)
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes the fixture once for the whole class and passes the same instance to every
    ''' test's constructor.
    ''' </summary>
    Private ReadOnly fx As MySqlFixture
    Private ReadOnly captions As New List(Of String)
    Private ReadOnly answer As MsgAnswer

    Public Sub New(ByVal fixture As MySqlFixture)
        fx = fixture
        ' DbType and the connection string are set again for each test, because other classes in
        ' the collection may have pointed the modules elsewhere.
        modADO.DbType = "MYSQL"
        ' The connection string is rebuilt from the registry settings the fixture wrote.
        modADO.MySqlConnString = modADO.GetConnectionString()
        modMain.CurrentUser = "ADMIN"
        ' Each test gets its own answerer and its own caption list, so fx.BuildCaptions keeps only
        ' the boxes from the first start.
        answer = New MsgAnswer(captions)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the answerer here keeps it from answering boxes raised by a later test.
        answer.Dispose()
    End Sub

    <Fact>
    Public Sub EmptyDatabasesAreBuiltOnFirstStartAndAdminCanLogOn()
        If Not fx.Available Then Return
        Assert.True(fx.Built)
        ' The order matters: first the question whether to build, then the connection result.
        Assert.Equal({"Build Dalritro Database", "Database Connection"}, fx.BuildCaptions.ToArray())
        ' The logon query (frmLogon.Login) finds ADMIN with the seeded password.
        Assert.Equal(modEncrypt.DownCode(modEncrypt.Encode("ADMIN", 456, False)),
                     modADO.GetField("select userpassword from users where username='ADMIN';", "userpassword", "str", False))
        ' The build seeds eight location types.
        Assert.Equal(8L, modADO.AreThereRecords("select id from locationtypes"))
        ' A second start finds them built and asks nothing; the updates for a new version run.
        Assert.True(modADO.InitDataConnection(False))
        Assert.True(modADO.DoDatabaseUpdates())
        ' No caption means neither the second start nor the updates showed a box.
        Assert.Empty(captions)
        ' with the archive catalog gone a build reports failure
        MySqlFixture.Admin("DROP DATABASE dalritroarchive;")
        Try
            ' With one catalog missing, BuildDatabases returns False instead of raising.
            Assert.False(modADO.BuildDatabases())
        Finally
            ' The Finally block puts the archive catalog back and builds it, even if the assert
            ' fails, so that later tests find both catalogs ready.
            MySqlFixture.Admin("CREATE DATABASE dalritroarchive;")
            modADO.BuildDatabases()
        End Try
    End Sub

    <Fact>
    Public Sub BoxWithSubLocationsAndSampleMovedBetweenSlots()
        If Not fx.Available Then Return
        Dim f As Form1 = JobTest.NewMainWindow()
        Try
            ' The root is selected so that the new box is added under Dalritro.
            SelectNode(f, f.treLocations.Nodes(0))
            OnDialog(Of frmNewLocation)(Sub(d)
                                            d.txtLocation.Text = "BOX 1"
                                            ' Node 6 is the type with LocType 7, following the
                                            ' same index-plus-one rule.
                                            d.treLocations.SelectedNode = d.treLocations.Nodes(6)
                                            modMain.LocType = 7
                                            d.cmdOK.PerformClick()
                                        End Sub)
            ' The second answer waits on its own timer for a visible frmNewBoxLocation. It
            ' therefore answers the box-size dialog the handler opens after the first dialog
            ' closes.
            OnDialog(Of frmNewBoxLocation)(Sub(d)
                                               d.opt2D.Checked = True
                                               d.txtX.Text = "2"
                                               d.txtY.Text = "3"
                                               d.cmdOK.PerformClick()
                                           End Sub)
            ' Run passes the arguments only because this handler declares parameters.
            Run(f, "cmsLocationsNewLoc_Click", Nothing, EventArgs.Empty)
            ' A 2 by 3 grid gives 2 * 3 = 6 slot rows under the box.
            Assert.Equal(6L, modADO.AreThereRecords("select id from sublocations where location='Dalritro / BOX 1'"))

            ' A sample in the first slot, then the box view and a move to the last slot. Both
            ' load icons/ from Application.StartupPath, which under dotnet test is the SDK's test
            ' host folder, not the output folder: there the move is not reached.
            If Not File.Exists(Application.StartupPath & "/icons/location_full.png") Then Return
            ' Ordering by id makes row 0 the first slot and row 5 the last.
            Dim slots As DataTable = modADO.GetDataTable("select id, xy from sublocations where location='Dalritro / BOX 1' order by id")
            Dim first As String = slots.Rows(0)("xy").ToString, last As String = slots.Rows(5)("xy").ToString
            ' The sample is placed on both sides, in samples.sublocation and in
            ' sublocations.samplenumber. The move must update both.
            modADO.DoSql("insert into samples (samplenumber, location, sublocation, bookinout, retired, disposed) values ('S00000001', 'Dalritro / BOX 1', '" & first & "', 'IN', 0, 0);", True)
            modADO.DoSql("update sublocations set samplenumber='S00000001' where id=" & slots.Rows(0)("id") & ";", True)
            f.radList.Checked = False
            ' Grid view is switched on before the box is selected, so that selecting it builds one
            ' panel per slot.
            f.radGrid.Checked = True
            SelectNode(f, f.treLocations.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "BOX 1"))
            Dim panels = f.tlpBox.Controls.Cast(Of DragDropPanel)().ToList()
            Assert.Equal(6, panels.Count)
            Assert.False(panels(0).Empty)
            ' MoveDragDrop receives the list of source panels and the target panel, the same as a
            ' drag of the first slot onto the last.
            Run(f, "MoveDragDrop", New List(Of DragDropPanel) From {panels(0)}, panels(5))

            Assert.Equal(last, modADO.GetField("select sublocation from samples where samplenumber='S00000001'", "sublocation", "str"))
            Assert.Equal("S00000001", modADO.GetField("select samplenumber from sublocations where id=" & slots.Rows(5)("id"), "samplenumber", "str"))
            ' The first slot must be emptied as well as the last filled, so the sample is not
            ' recorded in two slots.
            Assert.Equal(0L, modADO.AreThereRecords("select id from sublocations where samplenumber is not null and id=" & slots.Rows(0)("id")))
            Assert.Equal(1L, modADO.AreThereRecords("select id from history where samplenumber='S00000001' and actiontype='Movement'"))
        Finally
            ' The form is taken off the application's message filters before disposal, so no later
            ' message reaches a disposed form.
            Application.RemoveMessageFilter(f)
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub MessageSentIsCountedUnreadForTheRecipient()
        If Not fx.Available Then Return
        ' The recipient is inserted directly, so the message form has a second user to offer.
        modADO.DoSql("insert into users (username, userpassword, deleted) values ('BOB', 'x', 0);", True)
        Dim m As New frmMessage With {.MessageID = "0"}
        ' The answer is registered before ShowDialog, which blocks until the callback presses the
        ' send button.
        OnDialog(Of frmMessage)(Sub(d)
                                    d.cboTo.SelectedItem = "BOB"
                                    d.txtMessage.Text = "Box 1 is full"
                                    d.cmdReply.PerformClick()
                                End Sub)
        m.ShowDialog()
        ' The message row holds the recipient in username and the current user as sender.
        Assert.Equal("ADMIN", modADO.GetField("select sender from messages where username='BOB'", "sender", "str"))

        ' The user is switched before a new main window is made, so its message check counts BOB's
        ' messages.
        modMain.CurrentUser = "BOB"
        Dim f As New Form1()
        Try
            ' The window's own timer is turned off, so only the explicit CheckForMessages call
            ' sets the caption being checked.
            f.tmrMessages.Enabled = False
            Run(f, "CheckForMessages")
            Assert.Equal("Messages (1)", f.rbcmdMessages.Text)
        Finally
            Application.RemoveMessageFilter(f)
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OldHistoryIsArchivedAndShownInArchiveView()
        If Not fx.Available Then Return
        ' A fixed moment in the past with a non-zero time of day, so the archived time can be
        ' compared exactly.
        Dim old As New Date(2020, 5, 6, 7, 8, 9)
        modADO.DoSql("insert into history (samplenumber, project, batchnumber, actiontype, sampleaction, technician, datetime, checksum) values ('S00000042', 'P', 'B', 'New', 'Added', 'ADMIN', '" & modDates.SqlDateTime(old) & "', 'x');", True)
        ' This second record is dated now, so the archive cutoff below keeps it in the live
        ' history.
        modADO.DoSql("insert into history (samplenumber, project, batchnumber, actiontype, sampleaction, technician, datetime, checksum) values ('S00000043', 'P', 'B', 'New', 'Added', 'ADMIN', '" & modDates.SqlDateTime(Now) & "', 'x');", True)

        Dim a As New frmArchive()
        a.Show()
        ' The cutoff is one day ago: the older record is moved to the archive and today's record
        ' stays.
        a.dpkDate.Value = Now.AddDays(-1)
        Run(a, "cmdArchive_Click", Nothing, EventArgs.Empty)
        ' The only box shown is the completion message.
        Assert.Equal({"Archive complete"}, captions.ToArray())
        Assert.Equal(0L, modADO.AreThereRecords("select id from history where samplenumber='S00000042'"))
        Assert.Equal(1L, modADO.AreThereRecords("select id from history where samplenumber='S00000043'"))

        Dim v As New frmArchiveView()
        Try
            v.Show()
            Application.DoEvents()
            ' The one archived record is read from row 1, so row 0 is not a data row and there are
            ' two rows in all.
            Assert.Equal(2, v.grdArchive.Rows.Count)
            Assert.Equal("S00000042", v.grdArchive(1, "samplenumber").ToString())
            ' The archive keeps the time of day as well as the date.
            Assert.Equal(old, CDate(v.grdArchive(1, "datetime")))
            ' The view puts the live database back.
            Assert.Equal(modADO.GetConnectionString(), modADO.MySqlConnString)
        Finally
            v.Dispose()
        End Try
    End Sub

    ' --- helpers ---

    Private Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        ' Parameterless methods are invoked with Nothing; any other method gets the ParamArray as
        ' given.
        Dim result As Object = m.Invoke(target, If(m.GetParameters().Length = 0, Nothing, args))
        ' DoEvents lets the messages and timer ticks queued by the handler run before the caller's
        ' asserts.
        Application.DoEvents()
        Return result
    End Function

    Private Shared Sub SelectNode(ByVal f As Form1, ByVal n As TreeNode)
        f.treLocations.SelectedNode = n
        ' The handler is called directly with the node, so the view is loaded whether or not
        ' setting SelectedNode raised AfterSelect.
        Run(f, "treLocations_AfterSelect", f.treLocations, New TreeViewEventArgs(n))
    End Sub

    ''' <summary>Answers the next visible form of type T from a timer in its ShowDialog loop.</summary>
    Private Shared Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 ' Only a visible form counts, so the callback waits until
                                 ' ShowDialog has put the dialog on screen.
                                 Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                 If dlg Is Nothing Then Exit Sub
                                 ' The timer is stopped and disposed before act, so act runs once
                                 ' even if the dialog stays open.
                                 tmr.Stop()
                                 tmr.Dispose()
                                 act(dlg)
                             End Sub
        ' The timer starts now, but nothing is done until the caller opens the dialog and its
        ' modal loop lets the timer tick.
        tmr.Start()
    End Sub
End Class
