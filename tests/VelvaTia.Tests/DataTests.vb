Imports VelvaTia

''' <summary>
''' The Access data layer on a copy of a template (an SQLite file opened through the Jet stand-in),
''' set up behind the licence check: DbType and AccessConnString are set here.
''' </summary>
<Collection("VelvaTia module state")>
Public Class DataTests
    Implements IDisposable

    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "vt-data-" & Guid.NewGuid().ToString("N"))

    Private Function CopyTemplate(name As String) As String
        Directory.CreateDirectory(folder)
        Dim db As String = Path.Combine(folder, name)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", name), db)
        modADO.DbType = "ACCESS"
        modADO.AccessConnString = modADO.AccessConnection & db & modADO.AccessPassword
        Return db
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        ' Without MONO_IOMAP the backup of modAccess.DoUpdates, folder & "\dalritro.mdb_...", lands beside folder.
        For Each f As String In Directory.GetFiles(Path.GetTempPath())
            If f.StartsWith(folder & "\") Then File.Delete(f)
        Next
    End Sub

    <Fact>
    Public Sub LikeMatchesUnderscoreLiterallyThroughCleanLike()
        CopyTemplate("DalritroDemo.mdb")
        modADO.DoSql("insert into projects (projecttitle) values ('A_1');")
        modADO.DoSql("insert into projects (projecttitle) values ('AB1');")
        Assert.Equal(1L, modADO.AreThereRecords("select id from projects where projecttitle like '" & modADO.CleanLike("a_") & "%'"))
    End Sub

    <Fact>
    Public Sub ReservedCharsAreRefused()
        Assert.True(modStrings.CheckReservedChars("ROOM X"))
        For Each c As Char In "'\%*$"""
            Assert.False(modStrings.CheckReservedChars("ROOM " & c & "X"))
        Next
    End Sub

    <Fact>
    Public Sub MissingDatabaseFailsAndIsNotCreated()
        Dim db As String = Path.Combine(folder, "Missing.mdb")
        Directory.CreateDirectory(folder)
        modADO.DbType = "ACCESS"
        modADO.AccessConnString = modADO.AccessConnection & db & modADO.AccessPassword
        Assert.ThrowsAny(Of Exception)(Function() modADO.GetDataRow("select * from users"))
        Assert.False(File.Exists(db))
    End Sub

    <Fact>
    Public Sub AccessUpdatesAddMissingColumnAndRunAgain()
        Dim db As String = CopyTemplate("Dalritro.mdb")
        modADO.DoSql("alter table samples drop column mysamples;")
        Assert.True(modAccess.DoUpdates(db))
        ' The backup name has one-second resolution; a second run within the same second fails.
        Threading.Thread.Sleep(1100)
        Assert.True(modAccess.DoUpdates(db))
        Assert.True(modADO.DoSql("insert into samples (samplenumber, mysamples) values ('S00000001', 'x');", True))
        Assert.Equal("x", modADO.GetDataRow("select mysamples from samples", True)("MySamples"))
    End Sub

End Class
