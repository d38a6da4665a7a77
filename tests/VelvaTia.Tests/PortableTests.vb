Imports System.Reflection
Imports VelvaTia

' Handheld and scanner jobs (J36-J39) on a copy of the demo database, with a temporary folder
' playing the handheld (VELVATIA_DEVICE_DIR, see stubs/RAPI). Message boxes are answered Yes by a
' timer and their captions kept.
Public Class PortableTests
    Implements IDisposable

    Private ReadOnly db As String = Path.Combine(Path.GetTempPath(), "vt-portable-" & Guid.NewGuid().ToString("N") & ".mdb")
    Private ReadOnly device As String = Path.Combine(Path.GetTempPath(), "vt-device-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly captions As New List(Of String)
    Private WithEvents answer As New Timer With {.Interval = 50}
    Private ReadOnly etb As String = ChrW(23)
    Private ReadOnly etx As String = ChrW(3)

    Public Sub New()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", "DalritroDemo.mdb"), db)
        modADO.DbType = "ACCESS"
        modADO.AccessConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & db
        modMain.CurrentUser = "ADMIN"
        Directory.CreateDirectory(device)
        File.WriteAllText(Path.Combine(device, "Locked.dat"), "")
        Environment.SetEnvironmentVariable("VELVATIA_DEVICE_DIR", device)
        modADO.DoSql("insert into locations (locationid, location, longlocation, base, parent, locationtype) values ('L00000901', 'PT Freezer', 'PT Freezer', 1, 0, 0);", True)
        answer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answer.Stop()
        modPortable.DisconnectPortable()
        Environment.SetEnvironmentVariable("VELVATIA_DEVICE_DIR", Nothing)
        Directory.Delete(device, True)
        File.Delete(db)
    End Sub

    Private Sub answer_Tick(sender As Object, e As EventArgs) Handles answer.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                captions.Add(f.Text)
                f.DialogResult = DialogResult.Yes
                Exit For
            End If
        Next
    End Sub

    ' A sample numbered as the program numbers them ("S" and its id in eight digits).
    Private Function NewSample(location As String, Optional externalRef As String = "") As String
        modADO.DoSql("insert into samples (location, batchnumber, sampletype, externalref, measurement, introdatetime, bookinout, project) values ('" & location & "', 'B1', 'Blood', '" & externalRef & "', 'ml', #2026/01/01#, 'IN', 'Demo');", True)
        Dim sn As String = "S" & Format(modADO.LastID, "00000000")
        modADO.DoSql("update samples set samplenumber='" & sn & "' where id=" & modADO.LastID & ";", True)
        Return sn
    End Function

    Private Shared Sub Run(target As Object, handler As String, Optional e As EventArgs = Nothing)
        target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {Nothing, If(e, EventArgs.Empty)})
    End Sub

    Private Shared Function Field(sql As String, fld As String) As String
        Return modADO.GetField(sql, fld, "str", True)
    End Function

    <Fact>
    Public Sub SendWritesTheChosenLocationToTheDevice()
        Dim s1 As String = NewSample("PT Freezer"), s2 As String = NewSample("PT Freezer"), other As String = NewSample("Dalritro")
        Dim f As New lblLocations
        f.Show()
        f.cboLocations.SelectedItem = "PT Freezer"
        Run(f, "cmdCompile_Click")
        Run(f, "cmdSend_Click")
        f.Close()

        Assert.Contains("Upload complete", captions)
        For Each n As String In {"samples", "columns", "userfields", "locations", "projectusers", "settings", "users", "reasons", "projects", "audits", "downloadcomplete"}
            Assert.True(File.Exists(Path.Combine(device, n & ".dnl")), n & ".dnl")
        Next
        Dim recs() As String = File.ReadAllText(Path.Combine(device, "samples.dnl")).Split({etx}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, recs.Length)
        Assert.Equal(s1, recs(0).Split(etb(0))(1))
        Assert.Equal(s2, recs(1).Split(etb(0))(1))
        Assert.DoesNotContain(other & etb, File.ReadAllText(Path.Combine(device, "samples.dnl")))
    End Sub

    <Fact>
    Public Sub ReceiveBooksOutAndRecordsAnAuditScan()
        Dim s1 As String = NewSample("PT Freezer"), s2 As String = NewSample("PT Freezer")
        modADO.DoSql("insert into audits (description, location, includesubs, locksamples, status) values ('PT audit', 'PT Freezer', false, false, 'Open');", True)
        Dim aid As Long = modADO.LastID
        File.WriteAllText(Path.Combine(device, "UploadData.dnl"), "2026/12/01 10:00:00" & etb & s1 & etb & "Bookout" & etb & "PT Freezer" & etb & etb & "JOE" & etb & etx)
        File.WriteAllText(Path.Combine(device, "auditdata.dnl"), aid & etb & s2 & etb & "PT Freezer" & etb & "2026/12/01 10:05:00" & etb & "JOE" & etb & etx)

        modPortable.ReceiveFromPortable()

        Assert.Contains("Receive complete", captions)
        Assert.Equal("OUT", Field("select bookinout from samples where samplenumber='" & s1 & "';", "bookinout"))
        Assert.Equal("JOE", Field("select technician from history where samplenumber='" & s1 & "' and actiontype='Book out';", "technician"))
        Assert.Equal("OK", Field("select exception from uploaddata where samplenumber='" & s1 & "';", "exception"))
        Assert.Equal("Scanned", Field("select checkinfo from auditdata where auditid=" & aid & " and samplenumber='" & s2 & "';", "checkinfo"))
        Assert.Equal("OK", Field("select exception from auditdata where auditid=" & aid & " and samplenumber='" & s2 & "';", "exception"))
        Assert.False(File.Exists(Path.Combine(device, "UploadData.dnl")))
        Assert.False(File.Exists(Path.Combine(device, "auditdata.dnl")))
    End Sub

    <Fact>
    Public Sub ReceiveWithNoDeviceSaysSo()
        Environment.SetEnvironmentVariable("VELVATIA_DEVICE_DIR", Path.Combine(device, "absent"))
        modPortable.ReceiveFromPortable()
        Assert.Equal({"Cannot receive data!"}, captions.ToArray())
    End Sub

    <Fact>
    Public Sub AuditIsCreatedScannedProcessedAndClosed()
        Dim s1 As String = NewSample("PT Freezer"), s2 As String = NewSample("PT Freezer")
        Dim n As New frmNewAudit
        n.txtDescription.Text = "PT audit"
        n.txtLocation.Text = "PT Freezer"
        n.chkLock.Checked = True
        Run(n, "cmdCreate_Click")
        Dim aid As Long = CLng(Field("select id from audits where description='PT audit';", "id"))
        Assert.Equal(2, modADO.AreThereRecords("select id from locks where lockinfo in ('" & s1 & "', '" & s2 & "');"))

        Dim sim As New frmSimulator
        sim.Show()
        sim.lstAudit.SelectedItem = "PT audit"
        sim.lstLocation.SelectedIndex = 0
        For Each sn As String In {s1, s2}
            sim.txtSample.Text = sn
            Run(sim, "cmdAdd_Click")
        Next
        Run(sim, "AuditToolStripMenuItem_Click")
        sim.Close()
        Assert.Equal(2, modADO.AreThereRecords("select id from auditdata where auditid=" & aid & " and checkinfo='Scanned';"))

        Dim a As New frmAudit
        a.Show()
        a.lstAudits.SelectedItem = "PT audit"
        Run(a, "cmdVerify_Click")
        Run(a, "cmdClose_Click")
        a.Close()

        Assert.Equal(2, modADO.AreThereRecords("select id from auditdata where auditid=" & aid & " and exception='OK';"))
        Assert.Equal(2, modADO.AreThereRecords("select id from history where actiontype like 'Audit closed%' and samplenumber in ('" & s1 & "', '" & s2 & "');"))
        Assert.Equal(0, modADO.AreThereRecords("select id from locks where lockinfo in ('" & s1 & "', '" & s2 & "');"))
        Assert.Equal("Closed", Field("select status from audits where id=" & aid & ";", "status"))
    End Sub

    <Fact>
    Public Sub WedgeBooksOutTwoScannedSamples()
        Dim s1 As String = NewSample("PT Freezer"), s2 As String = NewSample("PT Freezer", "EXT-77")
        Dim w As New frmWedgeScanner With {.ActionType = "Bookout"}
        w.Show()
        For Each scan As String In {s1, "EXT-77"}
            w.txtScan.Text = scan
            Run(w, "txtScan_KeyPress", New KeyPressEventArgs(ChrW(13)))
        Next
        Assert.Equal(2, modADO.AreThereRecords("select id from locks where lockinfo in ('" & s1 & "', '" & s2 & "');"))
        Run(w, "cmdAction_Click")
        w.Close()

        Assert.Contains("Action complete.", captions)
        Assert.Equal(2, modADO.AreThereRecords("select id from samples where bookinout='OUT' and samplenumber in ('" & s1 & "', '" & s2 & "');"))
        Assert.Equal(2, modADO.AreThereRecords("select id from history where actiontype='Book out' and samplenumber in ('" & s1 & "', '" & s2 & "');"))
        Assert.Equal(0, modADO.AreThereRecords("select id from locks where lockinfo in ('" & s1 & "', '" & s2 & "');"))
    End Sub
End Class
