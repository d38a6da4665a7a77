' Talks to a handheld device over the shared OpenNETCF desktop RAPI connection held in R, and
' pulls the handheld's scan data into the database. The file helpers act only while R is connected
' and return False otherwise. ReceiveFromPortable runs the whole exchange: connect, require
' locked.dat on the device, copy each upload file to the local user data folder, apply its
' records, delete the device copy, then disconnect and report counts.
Imports System.IO
Module modPortable
    Private WithEvents R As New OpenNETCF.Desktop.Communication.RAPI
    ''' <summary>
    ''' File names are appended directly to this path, so it must keep its trailing backslash.
    ''' </summary>
    Public strMobileAppFolder As String = "\program files\dalritro mobile\"

    Public Function IsConnected() As Boolean
        IsConnected = R.Connected
    End Function
    Public Function IsDevicePresent() As Boolean
        IsDevicePresent = R.DevicePresent
    End Function
    ''' <summary>
    ''' Returns True at once when already connected, otherwise calls Connect once and reports
    ''' R.Connected. No device gives False silently, while an exception shows a message and also
    ''' gives False.
    ''' </summary>
    Public Function ConnectPortable() As Boolean
        Dim ex As Exception

        Try
            If R.DevicePresent Then
                If R.Connected Then
                    Return True
                Else
                    R.Connect()
                    Return R.Connected
                End If
            Else
                Return False
            End If
        Catch ex
            MsgBox("Error connecting: " & ex.Message)
            Return False
        End Try
    End Function

    Public Sub DisconnectPortable()
        Dim ex As Exception

        ' A failure only shows a message; the sub returns either way and nothing tells the caller.
        Try
            R.Disconnect()
        Catch ex
            MsgBox("Error disconnecting" & ex.Message)
            Exit Sub
        End Try
    End Sub
    Public Function CopyFileToDevice(ByVal src As String, ByVal dst As String) As Boolean
        Dim ex As Exception

        If R.Connected Then
            Try
                R.CopyFileToDevice(src, dst, True)
                Return True
            Catch ex
                Return False
            End Try

        Else
            MsgBox("Portable is not connected!", , "Cannot copy file!")
            Return False
        End If
    End Function
    Public Function DeletePortableFile(ByVal str As String) As Boolean
        Dim ex As Exception

        ' When R is not connected, execution falls through and the function returns the default
        ' False.
        If R.Connected Then
            Try
                R.DeleteDeviceFile(str)
                Return True
            Catch ex
                Return False
            End Try

        End If
    End Function
    Public Function PortableFileExists(ByVal str As String) As Boolean
        ' When not connected, the function returns the default False, the same as a missing file.
        If R.Connected Then
            If R.DeviceFileExists(str) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function


    Public Function GetDataFile(ByVal src As String, ByVal dst As String) As Boolean
        Dim ex As Exception

        If R.Connected Then
            Try
                ' ReceiveFromPortable passes the device path as src and the local file as dst, and
                ' this call lists dst first.
                R.CopyFileFromDevice(dst, src, True)
                Return True
            Catch ex
                MsgBox(ex.ToString)
                Return False
            End Try
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Portable receive. Fetches the handheld's upload files, written in the format of the files
    ''' sent to it (fields end with ETB, chr 23; records with ETX, chr 3), loads and applies their
    ''' records, verifies the audits they scanned and removes them from the device.
    ''' uploaddata.dnl: DateTime, SampleNumber, Action (Bookin, Bookout, Move, Retire), Location,
    ''' SubLocation, Technician. auditdata.dnl: AuditID, SampleNumber, ScanLocation, DateTime,
    ''' Technician. Dates are written yyyy/MM/dd HH:mm:ss.
    ''' </summary>
    Public Sub ReceiveFromPortable()
        Dim etb As String = Char.ConvertFromUtf32(23)
        Dim etx As String = Char.ConvertFromUtf32(3)
        Dim localFile As String
        Dim f() As String
        Dim nUpload As Integer = 0
        Dim nAudit As Integer = 0
        ' Collects each distinct audit id so that each audit is verified once, after all its scans
        ' are stored.
        Dim audits As New List(Of Integer)

        If ConnectPortable() = False Then
            MsgBox("No mobile device is present.", MsgBoxStyle.Exclamation, "Cannot receive data!")
            Exit Sub
        End If
        ' locked.dat on the device is the only readiness check. Without it, no file is read or
        ' deleted.
        If PortableFileExists(strMobileAppFolder & "locked.dat") = False Then
            MsgBox("The portable must be in the transfer screen before receiving data!", MsgBoxStyle.Exclamation, "Cannot transfer data!")
            Exit Sub
        End If

        'sample transactions
        localFile = Application.LocalUserAppDataPath & "\uploaddata.dnl"
        ' The device file is deleted only after the loop finishes. If a record throws, for example
        ' on an unparsable date, the sub stops early and the file stays on the device.
        If PortableFileExists(strMobileAppFolder & "uploaddata.dnl") AndAlso GetDataFile(strMobileAppFolder & "uploaddata.dnl", localFile) Then
            For Each rec As String In Split(ReadFile(localFile), etx)
                f = Split(rec, etb)
                ' Splitting on ETX leaves an empty piece after the last record. That piece, and
                ' any record with fewer than six fields, is skipped without being logged or
                ' counted.
                If f.Length < 6 Then Continue For
                Dim dte As String = f(0), sn As String = f(1), tech As String = f(5)
                Dim exc As String = "OK"
                ' d is used in two ways: its date part, at midnight, goes into lastbookin and
                ' lastbookout, and the full value goes into the uploaddata log. History gets the
                ' original text dte.
                Dim d As Date = Convert.ToDateTime(dte)
                ' An unknown sample number changes no sample row but is still logged in uploaddata
                ' with its exception text.
                If DoParamSql("select id from samples where samplenumber=@p0;", sn).Rows.Count = 0 Then
                    exc = "Sample does not exist"
                ElseIf f(2) = "Bookin" Then
                    DoParamSql("update samples set bookinout='IN', lastbookin=@p0 where samplenumber=@p1;", d.Date, sn)
                    AddPortableHistory(sn, "Book in", "Sample booked IN", tech, dte)
                ElseIf f(2) = "Bookout" Then
                    DoParamSql("update samples set bookinout='OUT', lastbookout=@p0 where samplenumber=@p1;", d.Date, sn)
                    AddPortableHistory(sn, "Book out", "Sample booked OUT", tech, dte)
                ElseIf f(2) = "Move" Then
                    ' Only the location changes, as in an Access move by the wedge scanner.
                    DoParamSql("update samples set location=@p0 where samplenumber=@p1;", f(3), sn)
                    AddPortableHistory(sn, "Movement", "Sample moved to " & f(3), tech, dte)
                ElseIf f(2) = "Retire" Then
                    DoParamSql("update samples set retired=@p0 where samplenumber=@p1;", True, sn)
                    AddPortableHistory(sn, "Retired", "Sample Retired", tech, dte)
                Else
                    exc = "Unknown action"
                End If
                ' Access needs brackets around the datetime and exception column names; apart from
                ' that, the two inserts are the same.
                If DbType = "ACCESS" Then
                    DoParamSql("insert into uploaddata ([datetime], samplenumber, action, location, sublocation, technician, [exception], checkinfo) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 'Received');", d, sn, f(2), f(3), f(4), tech, exc)
                Else
                    DoParamSql("insert into uploaddata (datetime, samplenumber, action, location, sublocation, technician, exception, checkinfo) values (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 'Received');", d, sn, f(2), f(3), f(4), tech, exc)
                End If
                ' Counts every logged record, including those flagged "Sample does not exist" or
                ' "Unknown action".
                nUpload += 1
            Next
            DeletePortableFile(strMobileAppFolder & "uploaddata.dnl")
        End If

        'audit scans, stored as frmSimulator stores them
        localFile = Application.LocalUserAppDataPath & "\auditdata.dnl"
        If PortableFileExists(strMobileAppFolder & "auditdata.dnl") AndAlso GetDataFile(strMobileAppFolder & "auditdata.dnl", localFile) Then
            For Each rec As String In Split(ReadFile(localFile), etx)
                f = Split(rec, etb)
                If f.Length < 5 Then Continue For
                ' CInt throws on a non-numeric audit id, which ends the receive before
                ' auditdata.dnl is deleted.
                Dim aid As Integer = CInt(f(0)), sn As String = f(1)
                Dim dtSample As DataTable = DoParamSql("select location from samples where samplenumber=@p0;", sn)
                ' Stores the sample's location in the database, or an empty string for an unknown
                ' sample, next to the scanned location f(2).
                Dim sl As String = If(dtSample.Rows.Count = 0, "", dtSample.Rows(0)("location").ToString)
                ' Keeps one row per audit id and sample number. A rescan overwrites that row with
                ' the later values, clears exception and resets checkinfo to Scanned, so no
                ' duplicate row is added.
                If DoParamSql("select id from auditdata where auditid=@p0 and samplenumber=@p1;", aid, sn).Rows.Count = 0 Then
                    DoParamSql("insert into auditdata (auditid, samplenumber, location, scanlocation, datetime, technician, checkinfo) values (@p0, @p1, @p2, @p3, @p4, @p5, 'Scanned');", aid, sn, sl, f(2), Convert.ToDateTime(f(3)), f(4))
                Else
                    DoParamSql("update auditdata set location=@p0, scanlocation=@p1, datetime=@p2, technician=@p3, exception=null, checkinfo='Scanned' where auditid=@p4 and samplenumber=@p5;", sl, f(2), Convert.ToDateTime(f(3)), f(4), aid, sn)
                End If
                ' For example, scans for audits 5, 5 and 7 give nAudit 3 but audits {5, 7}, so
                ' VerifyAudit runs twice.
                If Not audits.Contains(aid) Then audits.Add(aid)
                nAudit += 1
            Next
            DeletePortableFile(strMobileAppFolder & "auditdata.dnl")
            For Each aid As Integer In audits
                modAudit.VerifyAudit(aid)
            Next
        End If

        ' Both counts include records that were only logged or that updated an existing audit row.
        DisconnectPortable()
        MsgBox("Received " & nUpload & " sample transactions and " & nAudit & " audit scans.", MsgBoxStyle.Information, "Receive complete")
    End Sub
End Module
