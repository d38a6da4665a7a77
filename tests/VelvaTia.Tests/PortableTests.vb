Imports VelvaTia

' Handheld and scanner jobs (J36-J39) on a copy of the demo database (JobTest), with a temporary
' folder playing the handheld (VELVATIA_DEVICE_DIR, see stubs/RAPI).
<Collection("VelvaTia module state")>
Public Class PortableTests
    Inherits JobTest

    ''' <summary>
    ''' Each test gets a new, uniquely named folder, which Dispose deletes with everything in it.
    ''' </summary>
    Private ReadOnly device As String = Path.Combine(Path.GetTempPath(), "vt-device-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' In the device files, etb separates fields and etx ends each record, as the splits and the
    ''' records written below use them.
    ''' </summary>
    Private ReadOnly etb As String = ChrW(23)
    Private ReadOnly etx As String = ChrW(3)

    Public Sub New()
        Directory.CreateDirectory(device)
        File.WriteAllText(Path.Combine(device, "Locked.dat"), "")
        Environment.SetEnvironmentVariable("VELVATIA_DEVICE_DIR", device)
        ' The test location is a top-level one (parent 0) whose long name is the same as its short
        ' name.
        modADO.DoSql("insert into locations (locationid, location, longlocation, base, parent, locationtype) values ('L00000901', 'PT Freezer', 'PT Freezer', 1, 0, 0);", True)
    End Sub

    Public Overrides Sub Dispose()
        ' The device is disconnected before the variable is cleared and the folder is deleted, so
        ' other tests in the collection see no device.
        modPortable.DisconnectPortable()
        Environment.SetEnvironmentVariable("VELVATIA_DEVICE_DIR", Nothing)
        Directory.Delete(device, True)
        MyBase.Dispose()
    End Sub

    ' A sample booked in at this location, numbered as the program numbers them.
    Private Function SampleAt(location As String, Optional externalRef As String = "") As String
        ' The row is inserted without a sample number, and the number is set from the new id
        ' afterwards.
        modADO.DoSql("insert into samples (location, batchnumber, sampletype, externalref, measurement, introdatetime, bookinout, project) values ('" & location & "', 'B1', 'Blood', '" & externalRef & "', 'ml', #2026/01/01#, 'IN', 'Demo');", True)
        ' The number is derived from the id: id 42 gives S00000042.
        Dim sn As String = "S" & Format(modADO.LastID, "00000000")
        modADO.DoSql("update samples set samplenumber='" & sn & "' where id=" & modADO.LastID & ";", True)
        Return sn
    End Function

    <Fact>
    Public Sub SendWritesTheChosenLocationToTheDevice()
        ' Two samples are at the chosen location and one is elsewhere, to show that only the
        ' chosen location is sent.
        Dim s1 As String = SampleAt("PT Freezer"), s2 As String = SampleAt("PT Freezer"), other As String = SampleAt("Dalritro")
        Dim f As New lblLocations
        f.Show()
        f.cboLocations.SelectedItem = "PT Freezer"
        Run(f, "cmdCompile_Click")
        ' Compile builds the data for the chosen location and Send writes it out, so the two must
        ' run in this order.
        Run(f, "cmdSend_Click")
        f.Close()

        Assert.Contains("Upload complete", Messages)
        For Each n As String In {"samples", "columns", "userfields", "locations", "projectusers", "settings", "users", "reasons", "projects", "audits", "downloadcomplete"}
            Assert.True(File.Exists(Path.Combine(device, n & ".dnl")), n & ".dnl")
        Next
        ' The file ends with an etx, and RemoveEmptyEntries drops the empty piece after it, which
        ' leaves one entry for each sample.
        Dim recs() As String = File.ReadAllText(Path.Combine(device, "samples.dnl")).Split({etx}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(2, recs.Length)
        ' Field 1 of a record is the sample number, and the records follow the order in which the
        ' samples were added.
        Assert.Equal(s1, recs(0).Split(etb(0))(1))
        Assert.Equal(s2, recs(1).Split(etb(0))(1))
        Assert.DoesNotContain(other & etb, File.ReadAllText(Path.Combine(device, "samples.dnl")))

        ' all locations, with a sample that has no measurement
        modADO.DoSql("update samples set measurement=null where samplenumber='" & other & "';", True)
        ' A new form is used so that chkAll starts unchecked and only this run's settings apply.
        f = New lblLocations
        f.Show()
        f.chkAll.Checked = True
        Run(f, "cmdCompile_Click")
        Run(f, "cmdSend_Click")
        f.Close()
        ' Even with a null measurement, the sample from the other location is written once all
        ' locations are chosen.
        Assert.Contains(other & etb, File.ReadAllText(Path.Combine(device, "samples.dnl")))
    End Sub

    <Fact>
    Public Sub ReceiveBooksOutAndRecordsAnAuditScan()
        Dim s1 As String = SampleAt("PT Freezer"), s2 As String = SampleAt("PT Freezer")
        ' The audit is open for the test location and does not lock its samples, so receiving is
        ' not blocked by locks.
        modADO.DoSql("insert into audits (description, location, includesubs, locksamples, status) values ('PT audit', 'PT Freezer', false, false, 'Open');", True)
        Dim aid As Long = modADO.LastID
        ' The upload record holds time, sample, action, location, an empty field and technician,
        ' in that order.
        File.WriteAllText(Path.Combine(device, "UploadData.dnl"), "2026/12/01 10:00:00" & etb & s1 & etb & "Bookout" & etb & "PT Freezer" & etb & etb & "JOE" & etb & etx)
        ' The audit record holds audit id, sample, location, time and technician, so the scan is
        ' tied to the audit inserted above.
        File.WriteAllText(Path.Combine(device, "auditdata.dnl"), aid & etb & s2 & etb & "PT Freezer" & etb & "2026/12/01 10:05:00" & etb & "JOE" & etb & etx)

        modPortable.ReceiveFromPortable()

        Assert.Contains("Receive complete", Messages)
        Assert.Equal("OUT", Field("select bookinout from samples where samplenumber='" & s1 & "';", "bookinout"))
        Assert.Equal("JOE", Field("select technician from history where samplenumber='" & s1 & "' and actiontype='Book out';", "technician"))
        Assert.Equal("OK", Field("select exception from uploaddata where samplenumber='" & s1 & "';", "exception"))
        Assert.Equal("Scanned", Field("select checkinfo from auditdata where auditid=" & aid & " and samplenumber='" & s2 & "';", "checkinfo"))
        Assert.Equal("OK", Field("select exception from auditdata where auditid=" & aid & " and samplenumber='" & s2 & "';", "exception"))
        ' The device files are removed once they are processed, so a later receive does not apply
        ' the same records again.
        Assert.False(File.Exists(Path.Combine(device, "UploadData.dnl")))
        Assert.False(File.Exists(Path.Combine(device, "auditdata.dnl")))
    End Sub

    <Fact>
    Public Sub ReceiveWithNoDeviceSaysSo()
        ' The variable points to a folder that does not exist, so the receive finds no device.
        Environment.SetEnvironmentVariable("VELVATIA_DEVICE_DIR", Path.Combine(device, "absent"))
        modPortable.ReceiveFromPortable()
        ' Exactly one box is expected: the failure message and nothing after it.
        Assert.Equal({"Cannot receive data!"}, Messages.ToArray())
    End Sub

    <Fact>
    Public Sub AuditIsCreatedScannedProcessedAndClosed()
        Dim s1 As String = SampleAt("PT Freezer"), s2 As String = SampleAt("PT Freezer")
        Dim n As New frmNewAudit
        n.txtDescription.Text = "PT audit"
        n.txtLocation.Text = "PT Freezer"
        ' With locking checked, creating the audit locks each sample at the location, which is why
        ' both samples have locks below.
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
            ' Each Add records one scan of the sample typed in, against the chosen audit and
            ' location.
            Run(sim, "cmdAdd_Click")
        Next
        ' This menu item is the step that writes the scans into auditdata.
        Run(sim, "AuditToolStripMenuItem_Click")
        sim.Close()
        Assert.Equal(2, modADO.AreThereRecords("select id from auditdata where auditid=" & aid & " and checkinfo='Scanned';"))

        Dim a As New frmAudit
        a.Show()
        a.lstAudits.SelectedItem = "PT audit"
        Run(a, "cmdVerify_Click")
        Run(a, "cmdClose_Click")
        Run(a, "cmdClose_Click")
        a.Close()

        Assert.Equal(2, modADO.AreThereRecords("select id from auditdata where auditid=" & aid & " and exception='OK';"))
        Assert.Equal(2, modADO.AreThereRecords("select id from history where actiontype like 'Audit closed%' and samplenumber in ('" & s1 & "', '" & s2 & "');"))
        ' Closing the audit releases the locks taken at creation, and writes a history record for
        ' each sample.
        Assert.Equal(0, modADO.AreThereRecords("select id from locks where lockinfo in ('" & s1 & "', '" & s2 & "');"))
        Assert.Equal("Closed", Field("select status from audits where id=" & aid & ";", "status"))
    End Sub

    <Fact>
    Public Sub WedgeBooksOutTwoScannedSamples()
        Dim s1 As String = SampleAt("PT Freezer"), s2 As String = SampleAt("PT Freezer", "EXT-77")
        Dim w As New frmWedgeScanner With {.ActionType = "Bookout"}
        w.Show()
        ' The second scan is the external reference and not the sample number, and it still
        ' resolves to s2, as the counts below show.
        For Each scan As String In {s1, "EXT-77"}
            w.txtScan.Text = scan
            ' Character 13 is Enter, which submits the scanned text.
            Run(w, "txtScan_KeyPress", Nothing, New KeyPressEventArgs(ChrW(13)))
        Next
        ' Each scan locks its sample until the action runs.
        Assert.Equal(2, modADO.AreThereRecords("select id from locks where lockinfo in ('" & s1 & "', '" & s2 & "');"))
        Run(w, "cmdAction_Click")
        w.Close()

        Assert.Contains("Action complete.", Messages)
        Assert.Equal(2, modADO.AreThereRecords("select id from samples where bookinout='OUT' and samplenumber in ('" & s1 & "', '" & s2 & "');"))
        Assert.Equal(2, modADO.AreThereRecords("select id from history where actiontype='Book out' and samplenumber in ('" & s1 & "', '" & s2 & "');"))
        ' The book-out releases the locks that the scans took.
        Assert.Equal(0, modADO.AreThereRecords("select id from locks where lockinfo in ('" & s1 & "', '" & s2 & "');"))
    End Sub
End Class
