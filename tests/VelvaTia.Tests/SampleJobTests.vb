Imports System.Linq
Imports System.Reflection
Imports VelvaTia

''' <summary>
''' Set-up shared by the job tests (main window, samples, admin, labels, handheld): a copy of the
''' demo template, DbType and the Access connection string set behind the licence check, user ADMIN,
''' and a timer that answers the modal dialogs (queued per form type) and message boxes (with Answer)
''' the jobs show.
''' </summary>
Public MustInherit Class JobTest
    Implements IDisposable

    ''' <summary>
    ''' A per-instance database file in the temp folder, deleted in Dispose.
    ''' </summary>
    Protected ReadOnly db As String = Path.Combine(Path.GetTempPath(), "vt-jobs-" & Guid.NewGuid().ToString("N") & ".mdb")
    ''' <summary>
    ''' The result given to every modal message box. Tests set it to No to refuse the prompts they
    ''' skip, such as labels.
    ''' </summary>
    Protected Answer As DialogResult = DialogResult.Yes
    ''' <summary>
    ''' Captions (f.Text) of the message boxes answered, plus notes about failed or unanswered
    ''' dialogs.
    ''' </summary>
    Protected ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Queued answerers, tried in the order they were added. One that returns True has handled a
    ''' form and is removed, so each answers once.
    ''' </summary>
    Private ReadOnly answers As New List(Of Func(Of Form, Boolean))
    ''' <summary>
    ''' WithEvents lets tmr_Tick be wired with Handles.
    ''' </summary>
    Private WithEvents tmr As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Ticks spent on modal forms nobody answers. It is shared by all forms and reset whenever one
    ''' is closed.
    ''' </summary>
    Private waited As Integer
    ''' <summary>
    ''' Tick count per form. It must reach 8 before the form is answered, and Shown jumps it to 100.
    ''' </summary>
    Private ReadOnly seen As New Dictionary(Of Form, Integer)
    ''' <summary>
    ''' Set by OpenMainWindow. Dispose takes it off the message filters and disposes it.
    ''' </summary>
    Private mainWindow As Form1

    ''' <summary>
    ''' This base constructor runs before a derived constructor's body, so derived set-up writes
    ''' into this copy of the template.
    ''' </summary>
    Public Sub New()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "DalritroDemo.mdb"), db)
        modADO.DbType = "ACCESS"
        modADO.AccessConnString = modADO.AccessConnection & db & modADO.AccessPassword
        modMain.CurrentUser = "ADMIN"
        tmr.Start()
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        If mainWindow IsNot Nothing Then
            ' The main window is registered as an application message filter, so it is removed
            ' before disposal. Otherwise later message loops would call a disposed form.
            Application.RemoveMessageFilter(mainWindow)
            mainWindow.Dispose()
        End If
        Try
            File.Delete(db)
        Catch
        End Try
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        ' A snapshot of the visible forms, since answering closes forms.
        Dim forms As List(Of Form) = Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
        ' while a message box is up (one a dialog's Load raised, say) only it is answered
        If forms.Any(Function(x) x.GetType().Name.Contains("MessageBox")) Then forms = forms.Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
        For Each f As Form In forms
            ' a dialog is answered once it is shown (its Load done and its loop running)
            If Not seen.ContainsKey(f) Then
                seen(f) = 0
                Dim g As Form = f
                ' A form shown before its first tick never raises Shown again. It then counts up
                ' from 1 and is handled on its eighth tick, about 400 ms at 50 ms.
                AddHandler f.Shown, Sub() seen(g) = 100
            End If
            seen(f) += 1
            If seen(f) < 8 Then Continue For
            ' Setting DialogResult ends the modal loop. Exit Sub keeps to one action per tick, so
            ' the next tick sees a fresh form list.
            If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                Messages.Add(f.Text)
                f.DialogResult = Answer
                Exit Sub
            End If
            ' Iterates a copy because a handled answerer is removed from the list inside the loop.
            For Each a As Func(Of Form, Boolean) In answers.ToList()
                Try
                    If a(f) Then
                        answers.Remove(a)
                        Exit Sub
                    End If
                Catch ex As Exception
                    answers.Remove(a)
                    Messages.Add("answer failed: " & ex.Message)
                    f.Close()
                    Exit Sub
                End Try
            Next
            ' A modal dialog nobody answers would block the test: it is noted and closed.
            If f.Modal Then
                ' Counted per unanswered modal form per tick. At 40 ticks, about 2 s when a single
                ' form is open, it is noted and closed.
                waited += 1
                If waited > 40 Then
                    waited = 0
                    Messages.Add("unanswered: " & f.Text)
                    f.Close()
                End If
            End If
        Next
    End Sub

    ''' <summary>Answers the next visible form of type T.</summary>
    Protected Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        ' TypeOf also matches forms derived from T. It returns True at once, so the answerer is
        ' used up even though act runs later.
        answers.Add(Function(f As Form) As Boolean
                        If Not TypeOf f Is T Then Return False
                        ' run after this tick, so message boxes the answer raises get answered too
                        f.BeginInvoke(New MethodInvoker(Sub() act(DirectCast(f, T))))
                        Return True
                    End Function)
    End Sub

    ''' <summary>Answers the next frmInput with this text.</summary>
    Protected Sub Input(ByVal text As String)
        ' Fills the input text and clicks OK, which frmInput handles.
        OnDialog(Of frmInput)(Sub(d)
                                  d.txtInput.Text = text
                                  d.cmdOK.PerformClick()
                              End Sub)
    End Sub

    ''' <summary>
    ''' The main window as Form1_Load leaves it (its polling timers off), showing the first location.
    ''' The test host's StartupPath is not the output folder, so GetImageList reports the icon files
    ''' missing in message boxes; the timer answers them.
    ''' </summary>
    Protected Function OpenMainWindow() As Form1
        ' Keeps xunit's own synchronisation context on the test thread.
        WindowsFormsSynchronizationContext.AutoInstall = False
        ' Stored so Dispose can clean it up.
        mainWindow = NewMainWindow()
        mainWindow.radList.Checked = True ' as Form1_Load
        ' The first top-level node is the first location.
        SelectNode(mainWindow.treLocations.Nodes(0))
        Return mainWindow
    End Function

    ''' <summary>A new main window with its polling timers off and its locations and projects filled.</summary>
    Friend Shared Function NewMainWindow() As Form1
        Dim f As New Form1()
        ' Both timers are turned off before the handle exists, so they never poll the database
        ' during a test.
        f.tmrLocations.Enabled = False
        f.tmrSamples.Enabled = False
        ' Reading Handle creates the window and its controls without showing the form. The value
        ' itself is unused.
        Dim h As IntPtr = f.Handle
        f.SettingUp = False
        Run(f, "SetLocations")
        Run(f, "FillProjectCombo")
        Return f
    End Function

    '''<summary>Selects a node of the main window's location tree as a click does.</summary>
    Protected Sub SelectNode(ByVal n As TreeNode)
        ' The selection is set first and the handler is then called directly, with the tree as
        ' sender, as a real click would reach it.
        mainWindow.treLocations.SelectedNode = n
        Run(mainWindow, "treLocations_AfterSelect", mainWindow.treLocations, New TreeViewEventArgs(n))
    End Sub

    '''<summary>Answers the next InputBox (a plain Form with a text box on Mono) with this text.</summary>
    Protected Sub OnInputBox(ByVal text As String)
        answers.Add(Function(f As Form) As Boolean
                        ' Only a plain Form matches, not a subclass, so the program's own named
                        ' dialogs are not taken for an InputBox.
                        If f.GetType() IsNot GetType(Form) Then Return False
                        ' First throws if the form has no text box, which the tick's Catch turns
                        ' into an "answer failed" note.
                        f.Controls.OfType(Of TextBox)().First().Text = text
                        f.DialogResult = DialogResult.OK
                        Return True
                    End Function)
    End Sub

    ''' <summary>Calls a member of a form by name; handlers get (Nothing, EventArgs.Empty).</summary>
    Protected Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        ' Public and non-public instance methods are both searched. The name must belong to a
        ' single, non-overloaded method.
        Dim m As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        ' Any two-parameter method called without arguments is treated as an event handler. For
        ' example, Run(s, "cmdAdd_Click") calls cmdAdd_Click(Nothing, EventArgs.Empty).
        If m.GetParameters().Length = 2 AndAlso args.Length = 0 Then args = New Object() {Nothing, EventArgs.Empty}
        ' Parameterless methods get no argument array. Otherwise args pass as given, so Run(f,
        ' "BookOut", New Long() {id}) passes one argument, the Long array.
        Dim r As Object = m.Invoke(target, If(m.GetParameters().Length = 0, Nothing, args))
        Application.DoEvents()
        Return r
    End Function

    Protected Shared Function Field(ByVal sql As String, ByVal fld As String) As String
        Return modADO.GetField(sql, fld, "str", True)
    End Function

    Protected Shared Function Flag(ByVal sql As String, ByVal fld As String) As Boolean
        ' The field is read with the "bln" type and then converted with CBool.
        Return CBool(modADO.GetField(sql, fld, "bln", True))
    End Function

    Protected Shared Function Count(ByVal sql As String) As Long
        ' The record count the query returns, compared by tests as a number.
        Return modADO.AreThereRecords(sql)
    End Function

    ''' <summary>A project the ADMIN may use, with the default columns and 20 user fields.</summary>
    Protected Shared Function AddProject(ByVal title As String) As Integer
        modADO.DoSql("insert into projects (projecttitle) values ('" & title & "');", True)
        ' The new project's id, read from LastID right after the insert.
        Dim id As Integer = CInt(modADO.LastID)
        modADO.DoSql("insert into projectusers (username, project) values ('ADMIN', '" & title & "');", True)
        modADO.DoSql("insert into columns (colcaption, colname, colorder, colshow, projectid) select colcaption, colname, colorder, colshow, " & id & " from defaultcolumns;", True)
        For i As Integer = 1 To 20
            ' Adds User01 to User20, captioned "User Field 01" to "User Field 20", none mandatory.
            modADO.DoSql("insert into userfields (fieldname, fieldtext, mandatory, projectid) values ('User" & Format(i, "00") & "', 'User Field " & Format(i, "00") & "', 0, " & id & ");", True)
        Next
        Return id
    End Function

    ''' <summary>A sample numbered as the program numbers them; returns its id.</summary>
    Protected Shared Function NewSample(ByVal project As String, Optional ByVal bookInOut As String = "OUT") As Long
        ' A BLOOD sample in batch B1 at Dalritro, 10 ml, with a fixed intro date. It is booked OUT
        ' unless told otherwise.
        modADO.DoSql("insert into samples (project, batchnumber, sampletype, externalref, mass, measurement, introdatetime, location, bookinout, retired, disposed) values ('" & project & "', 'B1', 'BLOOD', '', 10, 'ml', #2026/01/01#, 'Dalritro', '" & bookInOut & "', 0, 0);", True)
        Dim id As Long = modADO.LastID
        ' Numbered from its own id after the insert. For example, id 12 becomes S00000012.
        modADO.DoSql("update samples set samplenumber='S" & Format(id, "00000000") & "' where id=" & id & ";", True)
        Return id
    End Function
End Class

''' <summary>
''' Sample jobs (J10-J18, J20) through frmSample, frmSplitSample, frmHistory and the main window's
''' own routines.
''' </summary>
<Collection("VelvaTia module state")>
Public Class SampleJobTests
    Inherits JobTest

    Private ReadOnly f As Form1
    Private ReadOnly projectId As Integer

    Public Sub New()
        ' Sample type BLOOD is seeded before frmSample lists the types.
        modADO.DoSql("insert into sampletypes (sampletype) values ('BLOOD');", True)
        projectId = AddProject("P1")
        ' Opened last, so the tree and project list already include P1.
        f = OpenMainWindow()
    End Sub

    <Fact>
    Public Sub AddSampleNumbersItAndWritesHistory()
        ' Refuses the label message box that follows the save.
        Answer = DialogResult.No ' no label
        Dim s As New frmSample With {.CurrentLocation = "Dalritro", .ProjectID = projectId}
        s.Show()
        s.cboProjects.SelectedIndex = 0
        s.cboSampleTypes.SelectedItem = "BLOOD"
        s.txtBatch.Text = "B7"
        Run(s, "cmdAdd_Click")
        ' Joining the messages makes any "Cannot" message show up in the failure text.
        Assert.Equal("", String.Join("|", Messages.Where(Function(m) m.StartsWith("Cannot"))))
        Dim id As String = Field("select id from samples where batchnumber='B7';", "id")
        Assert.Equal("S" & Format(CLng(id), "00000000"), Field("select samplenumber from samples where id=" & id & ";", "samplenumber"))
        Assert.Equal("IN", Field("select bookinout from samples where id=" & id & ";", "bookinout"))
        Assert.Equal(1, Count("select id from history where actiontype='New sample';"))
    End Sub

    <Fact>
    Public Sub EditSampleSavesTheChange()
        Dim id As Long = NewSample("P1")
        ' An existing id in SampleID makes cmdAdd_Click save an edit, not add a new sample.
        Dim s As New frmSample With {.SampleID = New Long() {id}}
        s.Show()
        s.txtNotes.Text = "thawed once"
        Run(s, "cmdAdd_Click")
        Assert.Equal("thawed once", Field("select notes from samples where id=" & id & ";", "notes"))
        Assert.Equal(1, Count("select id from history where actiontype='Edit';"))
    End Sub

    <Fact>
    Public Sub SplitMakesChildrenAndRetiresTheOriginal()
        Answer = DialogResult.No ' no labels
        Dim id As Long = NewSample("P1")
        Dim parent As String = "S" & Format(id, "00000000")
        Dim s As New frmSplitSample With {.SampleID = id}
        s.Show()
        ' Splits the sample into two children and retires the original.
        s.txtSplit.Text = "2"
        s.optRetireSample.Checked = True
        Run(s, "cmdSplit_Click")
        Assert.Equal(2, Count("select id from samples where parent='" & parent & "';"))
        Assert.True(Flag("select retired from samples where id=" & id & ";", "retired"))
        ' frmHistory cuts the linked numbers at these positions
        Dim child As String = Field("select sampleaction from history where actiontype='Split' and samplenumber<>'" & parent & "';", "sampleaction")
        ' Mid is 1-based. Characters 30 to 38 of a child's Split entry are the nine-character
        ' parent number, S plus eight digits.
        Assert.Equal(parent, Mid(child, 30, 9))
        Dim used As String = Field("select sampleaction from history where actiontype='Split' and samplenumber='" & parent & "';", "sampleaction")
        ' Characters 32 to 40 of the parent's Split entry must be the number of one of its
        ' children.
        Assert.Equal(1, Count("select id from samples where samplenumber='" & Mid(used, 32, 9) & "' and parent='" & parent & "';"))
    End Sub

    <Fact>
    Public Sub SplitWithoutAChoiceForTheOriginalAddsNothing()
        Dim id As Long = NewSample("P1")
        Dim s As New frmSplitSample With {.SampleID = id}
        s.Show()
        ' Neither option for the original is chosen, so the split is refused.
        s.txtSplit.Text = "1"
        Run(s, "cmdSplit_Click")
        Assert.Equal(1, Count("select id from samples;"))
        Assert.Contains("Cannot split sample!", Messages)
    End Sub

    <Fact>
    Public Sub MoveBookOutAndBookIn()
        ' FREEZER A is added as a location. The dialog answer looks for it under the first tree
        ' node.
        modADO.DoSql("insert into locations (locationid, location, longlocation, base, parent, locationtype) values ('L00000003', 'FREEZER A', 'Dalritro / FREEZER A', 0, 1, 3);", True)
        Dim id As Long = NewSample("P1", "IN")
        Run(f, "BookOut", New Long() {id})
        Assert.Equal("OUT", Field("select bookinout from samples where id=" & id & ";", "bookinout"))
        Run(f, "BookIn", New Long() {id})
        Assert.Equal("IN", Field("select bookinout from samples where id=" & id & ";", "bookinout"))
        ' Queued before MoveSample opens frmLocations modally.
        OnDialog(Of frmLocations)(Sub(d)
                                      d.treLocations.SelectedNode = d.treLocations.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "FREEZER A")
                                      d.cmdOK.PerformClick()
                                  End Sub)
        Run(f, "MoveSample", New Long() {id})
        Assert.True(Count("select id from history where actiontype='Movement';") = 1, String.Join("|", Messages))
        Assert.Equal("Dalritro / FREEZER A", Field("select location from samples where id=" & id & ";", "location"))
    End Sub

    <Fact>
    Public Sub LockedSampleIsNotBookedOut()
        Dim id As Long = NewSample("P1", "IN")
        ' The lock is taken through modLocks before BookOut runs.
        modLocks.LockRecord("S" & Format(id, "00000000"), "Sample")
        Run(f, "BookOut", New Long() {id})
        Assert.Equal("IN", Field("select bookinout from samples where id=" & id & ";", "bookinout"))
        ' an edit of several samples that meets a locked one keeps no lock of its own
        Dim a As Long = NewSample("P1"), b As Long = NewSample("P1")
        ' A separate clsLocks holds b. Editing a together with b must then leave no lock row for
        ' a.
        Dim other As New clsLocks
        other.LockRecord("S" & Format(b, "00000000"), "Sample", "")
        Run(f, "EditSample", New Long() {a, b})
        Assert.Equal(0, Count("select id from locks where lockinfo='S" & Format(a, "00000000") & "';"))
    End Sub

    <Fact>
    Public Sub HistoryListsTheSampleActions()
        Dim id As Long = NewSample("P1", "IN")
        Run(f, "BookOut", New Long() {id})
        Dim h As New frmHistory With {.SampleID = "S" & Format(id, "00000000")}
        h.Show()
        Application.DoEvents()
        ' The grid holds the header row and the one book-out entry.
        Assert.Equal(2, h.grdHistory.Rows.Count) ' header row and the book out
    End Sub

    <Fact>
    Public Sub RetireAndDisposeWithAReason()
        Dim a As Long = NewSample("P1"), b As Long = NewSample("P1")
        Run(f, "RetireSample", New Long() {a})
        Assert.True(Flag("select retired from samples where id=" & a & ";", "retired"))
        ' A single disposal reason, so index 0 in frmDispose is "Expired".
        modADO.DoSql("insert into reasons (reason, [type]) values ('Expired', 'Disp');", True)
        OnDialog(Of frmDispose)(Sub(d)
                                    d.lstDispose.SelectedIndex = 0
                                    d.cmdAdd.PerformClick()
                                End Sub)
        Run(f, "DisposeSamples", New Long() {b})
        Assert.True(Flag("select disposed from samples where id=" & b & ";", "disposed"))
        ' Disposal also moves the sample to the Dalritro / Disposed location.
        Assert.Equal("Dalritro / Disposed", Field("select location from samples where id=" & b & ";", "location"))
        Assert.Contains("Reason: Expired", Field("select sampleaction from history where actiontype='Disposed';", "sampleaction"))
    End Sub

    <Fact>
    Public Sub AddToAndRemoveFromMySamples()
        Dim a As Long = NewSample("P1"), b As Long = NewSample("P1")
        ShowLocation("Dalritro")
        SelectRows(a)
        Run(f, "cmsSamplesAddMy_Click")
        Assert.Equal("ADMIN", Field("select mysamples from samples where id=" & a & ";", "mysamples"))
        Assert.Equal("", Field("select mysamples from samples where id=" & b & ";", "mysamples"))
        ShowLocation("My Samples")
        ' In My Samples the same command removes samples, and its caption shows this.
        Assert.Equal("Remove from My Samples", f.rbcmdSamplesAddMy.Text)
        Assert.Equal(New Long() {a}, GridIDs())
        SelectRows(a)
        Run(f, "cmsSamplesAddMy_Click")
        Assert.Equal("", Field("select mysamples from samples where id=" & a & ";", "mysamples"))
    End Sub

    <Fact>
    Public Sub SearchByFieldsBySqlAndBySavedSearch()
        ' P9 has no projectusers row for ADMIN, so its sample is never listed even though its
        ' notes match.
        Dim a As Long = NewSample("P1"), b As Long = NewSample("P1"), other As Long = NewSample("P9")
        modADO.DoSql("update samples set batchnumber='B9', notes='frozen' where id=" & b & ";", True)
        modADO.DoSql("update samples set notes='frozen' where id=" & other & ";", True) ' a project ADMIN is not in
        Run(f, "rbcmdSearch_Click")
        f.txtBatch.Text = "B9"
        Run(f, "cmdFilter_Click")
        Assert.Equal(New Long() {b}, GridIDs())
        f.txtSql.Text = "notes='frozen'"
        Run(f, "cmdFilter_Click")
        Assert.Equal(New Long() {b}, GridIDs())
        ' the free condition is kept as a saved search and can be run again from frmSearches
        f.txtSql.Text = "batchnumber='B1'"
        Run(f, "cmdFilter_Click")
        Assert.Equal(New Long() {a}, GridIDs())
        ' A condition with a second statement after it is refused with a message.
        f.txtSql.Text = "notes='frozen'; select 1"
        Run(f, "cmdFilter_Click")
        Assert.Contains("Cannot run sql command!", Messages)
        OnDialog(Of frmSearches)(Sub(d)
                                     ' The saved search holds the whole select text. Choosing it
                                     ' puts only its condition back in txtSql.
                                     d.lstSearches.SelectedItem = "select * from samples where notes='frozen'"
                                     d.cmdOK.PerformClick()
                                 End Sub)
        Run(f, "cmdSearches_Click")
        Assert.Equal("notes='frozen'", f.txtSql.Text)
        Assert.Equal(New Long() {b}, GridIDs())
    End Sub

    <Fact>
    Public Sub UnretireClearsTheRetiredFlag()
        Dim a As Long = NewSample("P1"), b As Long = NewSample("P1")
        modADO.DoSql("update samples set retired=1;", True)
        ' Checked so the retired samples are listed and can be selected.
        f.chkRetired.Checked = True
        ShowLocation("Dalritro")
        SelectRows(a)
        Run(f, "UnRetireSamples")
        Assert.False(Flag("select retired from samples where id=" & a & ";", "retired"))
        Assert.True(Flag("select retired from samples where id=" & b & ";", "retired"))
        Assert.Equal("Unretired Sample", Field("select sampleaction from history where samplenumber='S" & Format(a, "00000000") & "';", "sampleaction"))
    End Sub

    <Fact>
    Public Sub BatchRetireRetiresTheWholeBatch()
        ' a, b and d are in batch B1 and c is moved to B2. d is locked below, so RetireBatch on
        ' b's batch retires only a and b.
        Dim a As Long = NewSample("P1"), b As Long = NewSample("P1"), c As Long = NewSample("P1")
        modADO.DoSql("update samples set batchnumber='B2' where id=" & c & ";", True)
        Dim d As Long = NewSample("P1")
        modLocks.LockRecord("S" & Format(d, "00000000"), "Sample") ' being edited elsewhere
        ShowLocation("Dalritro")
        SelectRows(b)
        Run(f, "RetireBatch")
        Assert.True(Flag("select retired from samples where id=" & a & ";", "retired"))
        Assert.True(Flag("select retired from samples where id=" & b & ";", "retired"))
        Assert.False(Flag("select retired from samples where id=" & c & ";", "retired"))
        Assert.False(Flag("select retired from samples where id=" & d & ";", "retired"))
        Assert.Contains("Could not retire all samples!", Messages)
        ' Two Retired history rows, one each for a and b.
        Assert.Equal(2, Count("select id from history where actiontype='Retired';"))
    End Sub

    ''' <summary>Shows the samples of a top-level location as a click in the tree does.</summary>
    Private Sub ShowLocation(ByVal name As String)
        ' First throws if no top-level node has this text.
        SelectNode(f.treLocations.Nodes.Cast(Of TreeNode)().First(Function(x) x.Text = name))
    End Sub

    ''' <summary>Selects the grid rows of these samples; the first becomes the current row.</summary>
    Private Sub SelectRows(ParamArray ids() As Long)
        ' Rows.Fixed is the number of header rows. Only data rows are visited, and each is
        ' selected exactly when its ID is listed.
        For r As Integer = f.grdSamples.Rows.Fixed To f.grdSamples.Rows.Count - 1
            f.grdSamples.Rows(r).Selected = ids.Contains(CLng(f.grdSamples(r, "ID")))
            If CLng(f.grdSamples(r, "ID")) = ids(0) Then f.grdSamples.Row = r
        Next
    End Sub

    Private Function GridIDs() As Long()
        ' The IDs of the data rows in grid order, header rows skipped.
        Return Enumerable.Range(f.grdSamples.Rows.Fixed, f.grdSamples.Rows.Count - f.grdSamples.Rows.Fixed).Select(Function(r) CLng(f.grdSamples(r, "ID"))).ToArray()
    End Function
End Class
