Imports System.Linq
Imports VelvaTia

''' <summary>
''' Configuration and administration jobs (J22-J27, J29-J32) through their forms on a copy of the
''' demo template.
''' </summary>
<Collection("VelvaTia module state")>
Public Class AdminJobTests
    Inherits JobTest

    ''' <summary>
    ''' Walks one user through added, given rights and locked out, retired and reinstated. The
    ''' expected password is modEncrypt.DownCode(modEncrypt.Encode(..., 456, False)), so any change
    ''' to how frmUsers encodes passwords must change this expected value too.
    ''' </summary>
    <Fact>
    Public Sub UsersAddRightsRetireAndReinstate()
        Dim u As New frmUsers
        u.Show()
        ' The first answer becomes the user name and the second the password, as the later asserts
        ' on username JSMITH and its userpassword show.
        Input("JSMITH")
        Input("secret1")
        Run(u, "cmdAdd_Click")
        Assert.Equal(modEncrypt.DownCode(modEncrypt.Encode("secret1", 456, False)), Field("select userpassword from users where username='JSMITH';", "userpassword"))
        ' A newly added user must change the password at the first logon.
        Assert.True(Flag("select forcechange from users where username='JSMITH';", "forcechange"))
        ' After the add the list selects the new user, so the Save and Retire clicks that follow
        ' act on JSMITH.
        Assert.Equal("JSMITH", u.lstUsers.Text)
        u.chkCanAddSamples.Checked = True
        u.chkLockedOut.Checked = True
        Run(u, "cmdSave_Click")
        Assert.True(Flag("select canaddsamples from users where username='JSMITH';", "canaddsamples"))
        Assert.True(Flag("select lockedout from users where username='JSMITH';", "lockedout"))
        Run(u, "cmdRetire_Click")
        Assert.True(Flag("select deleted from users where username='JSMITH';", "deleted"))
        Dim r As New frmRetiredUsers
        r.Show()
        ' JSMITH is the only retired user at this point, so the retired list holds exactly one
        ' entry to pick at index 0.
        Assert.Equal(1, r.lstRetired.Items.Count)
        r.lstRetired.SelectedIndex = 0
        Run(r, "cmdReinstate_Click")
        Assert.False(Flag("select deleted from users where username='JSMITH';", "deleted"))
    End Sub

    <Fact>
    Public Sub UserNameAlreadyTakenIsRefused()
        Dim u As New frmUsers
        u.Show()
        Input("ADMIN")
        Run(u, "cmdAdd_Click")
        ' ADMIN is already in the template and is the only user, so one row after the refused add
        ' means nothing was written.
        Assert.Equal(1, Count("select id from users;"))
        Assert.Contains("Cannot add user!", Messages)
    End Sub

    <Fact>
    Public Sub CancelledInputLeavesFormInputEmpty()
        ' A non-empty value is set first so the assert proves Cancel clears FormInput rather than
        ' leaving an earlier answer in place.
        modMain.FormInput = "old"
        ' The handler runs on the modal frmInput once it is shown and presses Cancel, which lets
        ' ShowDialog return.
        OnDialog(Of frmInput)(Sub(d) d.cmdCancel.PerformClick())
        Dim i As New frmInput
        i.ShowDialog()
        Assert.Equal("", modMain.FormInput)
    End Sub

    ''' <summary>
    ''' Sample types are stored in upper case (serum is saved as SERUM), and a second add that
    ''' differs only in case is refused, so the table keeps one row until Remove deletes it.
    ''' </summary>
    <Fact>
    Public Sub SampleTypesAddRefuseDuplicateAndRemove()
        Dim t As New frmSampleTypes
        t.Show()
        Input("serum")
        Run(t, "cmdAdd_Click")
        Assert.Equal(1, Count("select id from sampletypes where sampletype='SERUM';"))
        Input("SERUM")
        Run(t, "cmdAdd_Click")
        Assert.Equal(1, Count("select id from sampletypes;"))
        ' The list shows the stored upper-case text, so SERUM selects the row that Remove deletes.
        t.lstSamples.SelectedItem = "SERUM"
        Run(t, "cmdRemove_Click")
        Assert.Equal(0, Count("select id from sampletypes;"))
    End Sub

    <Fact>
    Public Sub MassUnitsAndDisposalReasons()
        Dim m As New frmMassUnits
        m.Show()
        ' Mass units keep the case they are typed in, unlike sample types: the row is found as
        ' lower-case kg.
        Input("kg")
        Run(m, "cmdAdd_Click")
        Assert.Equal(1, Count("select id from massunits where unit='kg';"))
        Dim r As New frmDisposeReasons
        r.Show()
        ' The reason is answered through OnInputBox rather than Input, set before the click that
        ' asks for it.
        OnInputBox("Expired")
        Run(r, "cmdAdd_Click")
        Assert.Equal(1, Count("select id from reasons where reason='Expired';"))
    End Sub

    <Fact>
    Public Sub SettingsAndCompanyAreSaved()
        Dim s As New frmAppSettings
        s.Show()
        s.chkNew.Checked = False
        Run(s, "cmdOK_Click")
        Assert.False(Flag("select newsamplein from settings;", "newsamplein"))
        Dim c As New frmCompany
        c.Show()
        c.txtTown.Text = "Leeds"
        Run(c, "cmdSave_Click") ' no name: refused, and the details stay on the form
        Assert.True(c.Visible)
        ' The town typed before the refused save is still on the form, so the second save writes
        ' it along with the name.
        c.txtCompany.Text = "Velva Labs"
        Run(c, "cmdSave_Click")
        Assert.Equal("Velva Labs", Field("select company from company;", "company"))
        Assert.Equal("Leeds", Field("select town from company;", "town"))
    End Sub

    ''' <summary>
    ''' Adding a project also creates its support rows: 20 userfields rows, a projectusers row for
    ''' ADMIN and at least one columns row, keyed by the new project's id or title.
    ''' </summary>
    <Fact>
    Public Sub ProjectWithUsersUserFieldsAndDropDowns()
        Dim p As New frmProjects With {.AddEdit = "Add"}
        p.Show()
        p.txtProject.Text = "TRIAL 1"
        Run(p, "cmdSave_Click")
        ' saved again from the same window, the project is updated, not added a second time
        p.txtSponsor.Text = "Velva"
        Run(p, "cmdSave_Click")
        Assert.Equal("Velva", Field("select sponsorname from projects where projecttitle='TRIAL 1';", "sponsorname"))
        ' The id ties the checks on the child tables below to this one project.
        Dim id As Integer = CInt(Field("select id from projects where projecttitle='TRIAL 1';", "id"))
        Assert.Equal(20, Count("select id from userfields where projectid=" & id & ";"))
        Assert.Equal(1, Count("select id from projectusers where project='TRIAL 1' and username='ADMIN';"))
        Assert.True(Count("select id from columns where projectid=" & id & ";") > 0)
        Dim uf As New frmUserFields With {.ProjectID = id}
        uf.Show()
        ' The user-field boxes map onto the fieldname rows by number, so txtUser1 is written to
        ' the User01 row.
        uf.txtUser1.Text = "Visit"
        Run(uf, "cmdOK_Click")
        Assert.Equal("Visit", Field("select fieldtext from userfields where projectid=" & id & " and fieldname='User01';", "fieldtext"))
        ' DDIndex chooses which of the project's drop-down lists gets the text; the row is matched
        ' on both projectid and ddindex.
        Dim dd As New frmDDData With {.DDIndex = 1, .ProjectID = id}
        dd.Show()
        Input("Week 1")
        Run(dd, "cmdAdd_Click")
        Assert.Equal(1, Count("select id from dropdown where projectid=" & id & " and ddindex=1 and ddtext='Week 1';"))
        Dim pl As New frmProjectList
        pl.Show()
        ' Items are compared through GetItemText, so the check holds whether the list is filled
        ' with strings or with bound objects.
        Assert.Contains("TRIAL 1", pl.lstProjects.Items.Cast(Of Object)().Select(Function(o) pl.lstProjects.GetItemText(o)))
    End Sub

    <Fact>
    Public Sub ProjectWithoutATitleIsRefused()
        ' Nothing is typed into txtProject, so the save is refused and no project row is written.
        Dim p As New frmProjects With {.AddEdit = "Add"}
        p.Show()
        Run(p, "cmdSave_Click")
        Assert.Equal(0, Count("select id from projects;"))
    End Sub

    <Fact>
    Public Sub ColumnOrderMovesAColumnUp()
        Dim c As New frmColumnSelect
        c.Show()
        ' The caption is read before the move; colorder counts from 1, so the former second column
        ' must hold 1 once it is at the top.
        Dim second As String = c.lstColumns.Items(1).ToString()
        c.lstColumns.SelectedIndex = 1
        Run(c, "cmdMoveUp_Click")
        Assert.Equal("1", Field("select colorder from defaultcolumns where colcaption='" & second & "';", "colorder"))
    End Sub

    <Fact>
    Public Sub LocksAreRemovedFromTheLocksListAndMaintenance()
        ' A lock is made through modLocks.LockRecord before each screen, and each screen must
        ' leave the locks table empty.
        modLocks.LockRecord("S00000001", "Sample")
        Dim l As New frmLocks
        l.Show()
        Run(l, "cmdRemoveAll_Click")
        Assert.Equal(0, Count("select id from locks;"))
        modLocks.LockRecord("S00000002", "Sample")
        Dim m As New frmMaintenance
        m.Show()
        Run(m, "cmdUnlockAll_Click")
        Assert.Equal(0, Count("select id from locks;"))
    End Sub

    <Fact>
    Public Sub AlertIsSetUpForAProject()
        ' P1 is added before the form is created so that cboProject can offer it.
        AddProject("P1")
        Dim a As New frmAlertSetup
        a.Show()
        a.cboProject.SelectedItem = "P1"
        a.optProject.Checked = True
        a.optIntro.Checked = True
        a.optRange.Checked = True
        a.txtDays.Text = "30"
        ' The alert's name is asked for in an input box when Add is pressed, so the answer is set
        ' up before the click.
        OnInputBox("Thirty days")
        Run(a, "cmdAdd_Click")
        Assert.Equal("P1", Field("select project from alerts where alertname='Thirty days';", "project"))
    End Sub

    <Fact>
    Public Sub DatabaseCheckFindsAChangedHistoryRow()
        AddProject("P1")
        ' Sample numbers are S and the id padded to eight digits: id 12 gives S00000012.
        Dim id As Long = NewSample("P1")
        modHistory.AddHistory("S" & Format(id, "00000000"), "Book out", "Sample booked OUT")
        modHistory.AddHistory("S" & Format(id, "00000000"), "Book in", "Sample booked IN")
        ' Only the Book in row is altered behind the history layer's back, and the check must
        ' report that one row while the untouched Book out row passes.
        modADO.DoSql("update history set sampleaction='tampered' where actiontype='Book in';", True)
        Dim c As New frmCheckDatabase
        c.Show()
        Run(c, "cmdOK_Click")
        Assert.Equal(2, c.grdInfo.Rows.Count) ' header row and the tampered row
    End Sub

    <Fact>
    Public Sub ArchiveMovesHistoryToTheArchiveDatabase()
        ' ArchiveDBPath is shared across tests, so its value is kept here and restored in Finally,
        ' where the archive copy is also deleted.
        Dim old As String = modReg.GetRegValue("ArchiveDBPath"), archive As String = NewArchiveAndOldHistory()
        Dim a As New frmArchive
        a.Show()
        Try
            Run(a, "cmdArchive_Click")
            Assert.Equal({"Archive complete"}, Messages.ToArray()) ' no insert failed on the way
            Assert.Equal(0, Count("select id from history;"))
        Finally
            modReg.SaveRegValue("ArchiveDBPath", old)
            File.Delete(archive)
        End Try
    End Sub

    <Fact>
    Public Sub ArchiveKeepsTheHistoryWhenTheArchiveRefusesARow()
        Dim old As String = modReg.GetRegValue("ArchiveDBPath"), archive As String = NewArchiveAndOldHistory()
        ' the archive already holds a row under this history id, so copying it fails
        Dim live As String = modADO.AccessConnString, id As String = Field("select id from history;", "id")
        ' GetConnectionString(False, True) points AccessConnString at the archive so the clashing
        ' row is written there; the live string is put back before the form runs.
        modADO.AccessConnString = modADO.GetConnectionString(False, True)
        modADO.DoSql("insert into history (id) values (" & id & ");", True)
        modADO.AccessConnString = live
        Dim a As New frmArchive
        a.Show()
        Try
            Run(a, "cmdArchive_Click")
            ' One row could not be copied, so history keeps it rather than losing a row the
            ' archive never received.
            Assert.Equal(1, Count("select id from history;"))
            a.Close()
        Finally
            modReg.SaveRegValue("ArchiveDBPath", old)
            File.Delete(archive)
        End Try
    End Sub

    ''' <summary>Sets a new copy of the archive template as the archive (returned), and dates one history row 2020.</summary>
    Private Function NewArchiveAndOldHistory() As String
        ' The archive sits beside the test database with its extension changed, so x.mdb gives
        ' x.archive.mdb.
        Dim archive As String = Path.ChangeExtension(db, ".archive.mdb")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "Archive.mdb"), archive)
        modReg.SaveRegValue("ArchiveDBPath", archive)
        AddProject("P1")
        modHistory.AddHistory("S" & Format(NewSample("P1"), "00000000"), "Book out", "Sample booked OUT")
        ' The update has no where clause, so every history row is dated 2020/01/01 and is old
        ' enough to archive.
        modADO.DoSql("update history set [datetime]=#2020/01/01# ;", True)
        Return archive
    End Function

    <Fact>
    Public Sub AlertCheckFiresADateAndAPeriodAlert()
        AddProject("P1")
        NewSample("P1") ' introduced 2026/01/01
        ' The alerts are named A, B and C so that grid rows 1 to 3 hold them in that order below
        ' the header row 0.
        modADO.DoSql("insert into alerts (alertname, alerttype, project, userfield, userfieldindex, alertdate) values ('A date', 'Project', 'P1', 'Intro date', '00', #2025/06/01#);", True)
        modADO.DoSql("insert into alerts (alertname, alerttype, project, userfield, userfieldindex, days) values ('B period', 'Project', 'P1', 'Intro date', '00', '30');", True)
        modADO.DoSql("insert into alerts (alertname, alerttype, project, userfield, userfieldindex, years) values ('C later', 'Project', 'P1', 'Intro date', '00', '5');", True)
        Dim c As New frmCheckDateAlerts
        c.Show()
        c.grdAlerts.Row = 1
        Run(c, "cmdCheck_Click")
        Assert.NotEqual("", c.txtInfo.Text)
        c.grdAlerts.Row = 3
        Run(c, "cmdCheck_Click")
        Assert.Equal("", c.txtInfo.Text) ' five years on is not yet reached
        c.grdAlerts.Row = 2
        Run(c, "cmdCheck_Click")
        ' Row 2, the 30-day period, must find the sample without adding a second Empty search
        ' message.
        Assert.Equal(1, Messages.Where(Function(m) m = "Empty search").Count()) ' only the later alert found none
        Run(c, "cmdCopy_Click")
        ' The where clause left in modMain.AlertSearch after the B period check and the copy
        ' matches exactly the one sample.
        Assert.Equal(1, Count("select id from samples where " & modMain.AlertSearch))
    End Sub

    <Fact>
    Public Sub LogonRefusesAWrongPasswordAndForcesAChange()
        ' Both users get the same password, encoded as frmUsers stores it; only JSMITH has
        ' forcechange set.
        modADO.DoSql("insert into users (username, userpassword, forcechange, deleted) values ('JSMITH', '" & modEncrypt.DownCode(modEncrypt.Encode("first1", 456, False)) & "', 1, 0);", True)
        modADO.DoSql("insert into users (username, userpassword, forcechange, deleted) values ('KJONES', '" & modEncrypt.DownCode(modEncrypt.Encode("first1", 456, False)) & "', 0, 0);", True)
        Dim l As New frmLogon
        l.Show()
        l.cboUsers.SelectedItem = "JSMITH"
        l.txtPassword.Text = "wrong"
        Run(l, "cmdOK_Click")
        Assert.Contains("Cannot log on!", Messages)
        ' The change dialog is answered with the old password and a new one typed twice, and it
        ' appears once the right password is given.
        OnDialog(Of frmChangePassword)(Sub(d)
                                           d.txtOld.Text = "first1"
                                           d.txtNew.Text = "second2"
                                           d.txtCon.Text = "second2"
                                           d.cmdChange.PerformClick()
                                       End Sub)
        l.txtPassword.Text = "first1"
        Run(l, "cmdOK_Click")
        Assert.False(Flag("select forcechange from users where username='JSMITH';", "forcechange"))
        ' This logon only completes the forced change: forcechange is cleared but no one is logged
        ' on until the new password is used.
        Assert.Equal("", modMain.CurrentUser)
        l.txtPassword.Text = "second2"
        Run(l, "cmdOK_Click")
        Assert.Equal("JSMITH", modMain.CurrentUser)
        ' with advanced security, no date of the last change asks for a change, with no error box
        modADO.DoSql("update settings set advancedsecurity=1;", True)
        l.cboUsers.SelectedItem = "KJONES"
        l.txtPassword.Text = "first1"
        Dim shown As Integer = Messages.Count
        ' Closing the dialog without a change leaves the logon unfinished; only messages shown
        ' after the count was taken are compared.
        OnDialog(Of frmChangePassword)(Sub(d) d.Close())
        Run(l, "cmdOK_Click")
        Assert.Equal({"Password change required!"}, Messages.Skip(shown).ToArray())
    End Sub

    <Fact>
    Public Sub CompressLeavesWorkingCompactedDatabases()
        ' The compact runs on copies in a fresh folder named with a GUID, and AccessDBPath is
        ' pointed there and restored in Finally.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "vt-compact-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        AddProject("P1")
        NewSample("P1")
        File.Copy(db, Path.Combine(dir, "Dalritro.mdb"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "Archive.mdb"), Path.Combine(dir, "Archive.mdb"))
        Dim old As String = modReg.GetRegValue("AccessDBPath")
        modReg.SaveRegValue("AccessDBPath", Path.Combine(dir, "Dalritro.mdb"))
        Try
            modCompactDatabase.CompactDatabase()
            Assert.Contains("Compact successfull", Messages)
            ' Exactly the two databases remain, so compacting left no temporary or backup files in
            ' the folder.
            Assert.Equal({"Archive.mdb", "Dalritro.mdb"}, Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
            ' Reconnecting to the compacted Dalritro.mdb shows the data survived: the P1 sample is
            ' still found.
            modADO.AccessConnString = modADO.AccessConnection & Path.Combine(dir, "Dalritro.mdb") & modADO.AccessPassword
            Assert.Equal(1, Count("select id from samples where project='P1';"))
        Finally
            modReg.SaveRegValue("AccessDBPath", old)
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub ClosedDialogIsFinalisedSafelyOnceItsFontsAreFreed()
        ' Change is pressed with every field empty, which is refused, and the dialog is then
        ' closed.
        Dim d As New frmChangePassword With {.UserName = "ADMIN"}
        OnDialog(Of frmChangePassword)(Sub(f)
                                           f.cmdChange.PerformClick()
                                           f.Close()
                                       End Sub)
        d.ShowDialog()
        Assert.Contains("Cannot change password!", Messages)
        ' What Mono's finaliser does to the dropped dialog after its font's finaliser has run.
        d.Font.Dispose()
        ' Dispose(False) is Form's protected finaliser path, reached by reflection; the test
        ' passes if it throws nothing while the font is already disposed.
        GetType(Form).GetMethod("Dispose", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, {GetType(Boolean)}, Nothing).Invoke(d, {False})
    End Sub
End Class
