Imports System.IO
Module modPortable
    Private WithEvents R As New OpenNETCF.Desktop.Communication.RAPI
    ''' <summary>
    ''' This is a path on the device, and the trailing backslash lets a file name be appended
    ''' directly.
    ''' </summary>
    Public strMobileAppFolder As String = "\program files\dalritro mobile\"

    Public Function IsConnected() As Boolean
        IsConnected = R.Connected
    End Function
    Public Function IsDevicePresent() As Boolean
        IsDevicePresent = R.DevicePresent
    End Function
    ''' <summary>
    ''' Returns False without trying when no device is present. Otherwise it connects if needed and
    ''' reports the resulting state.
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
                ' The final True overwrites an existing device file. Any copy failure returns
                ' False with no message.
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
    ''' <summary>
    ''' Returns False, with no message, when not connected.
    ''' </summary>
    Public Function DeletePortableFile(ByVal str As String) As Boolean
        Dim ex As Exception

        If R.Connected Then
            Try
                R.DeleteDeviceFile(str)
                Return True
            Catch ex
                Return False
            End Try

        End If
    End Function
    ''' <summary>
    ''' Returns False when not connected. Errors from the existence check are not caught here.
    ''' </summary>
    Public Function PortableFileExists(ByVal str As String) As Boolean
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
                ' RAPI takes the local path first, so dst is written on this computer from the
                ' device file src. An existing dst is overwritten.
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
        Dim audits As New List(Of Long)

        If ConnectPortable() = False Then
            MsgBox("No mobile device is present.", MsgBoxStyle.Exclamation, "Cannot receive data!")
            Exit Sub
        End If
        If PortableFileExists(strMobileAppFolder & "locked.dat") = False Then
            MsgBox("The portable must be in the transfer screen before receiving data!", MsgBoxStyle.Exclamation, "Cannot transfer data!")
            Exit Sub
        End If

        'sample transactions
        localFile = Application.LocalUserAppDataPath & "\uploaddata.dnl"
        If PortableFileExists(strMobileAppFolder & "uploaddata.dnl") AndAlso GetDataFile(strMobileAppFolder & "uploaddata.dnl", localFile) Then
            For Each rec As String In Split(ReadFile(localFile), etx)
                f = Split(rec, etb)
                If f.Length < 6 Then Continue For
                Dim dte As String = f(0), sn As String = f(1), tech As String = f(5)
                Dim exc As String = "OK"
                Dim d As String = "'" & SqlDate(dte) & "'"
                If DbType = "ACCESS" Then d = "#" & SqlDate(dte) & "#"
                If AreThereRecords("select id from samples where samplenumber='" & SqlTxt(sn) & "';") = 0 Then
                    exc = "Sample does not exist"
                ElseIf f(2) = "Bookin" Then
                    DoSql("update samples set bookinout='IN', lastbookin=" & d & " where samplenumber='" & SqlTxt(sn) & "';", False)
                    AddPortableHistory(sn, "Book in", "Sample booked IN", tech, dte)
                ElseIf f(2) = "Bookout" Then
                    DoSql("update samples set bookinout='OUT', lastbookout=" & d & " where samplenumber='" & SqlTxt(sn) & "';", False)
                    AddPortableHistory(sn, "Book out", "Sample booked OUT", tech, dte)
                ElseIf f(2) = "Move" Then
                    ' Only the location changes, as in an Access move by the wedge scanner.
                    DoSql("update samples set location='" & SqlTxt(f(3)) & "' where samplenumber='" & SqlTxt(sn) & "';", False)
                    AddPortableHistory(sn, "Movement", "Sample moved to " & f(3), tech, dte)
                ElseIf f(2) = "Retire" Then
                    DoSql("update samples set retired=" & IIf(DbType = "ACCESS", "true", "1") & " where samplenumber='" & SqlTxt(sn) & "';", False)
                    AddPortableHistory(sn, "Retired", "Sample Retired", tech, dte)
                Else
                    exc = "Unknown action"
                End If
                If DbType = "ACCESS" Then
                    DoSql("insert into uploaddata ([datetime], samplenumber, action, location, sublocation, technician, [exception], checkinfo) values (#" & SqlDateTime(dte) & "#, '" & SqlTxt(sn) & "', '" & SqlTxt(f(2)) & "', '" & SqlTxt(f(3)) & "', '" & SqlTxt(f(4)) & "', '" & SqlTxt(tech) & "', '" & exc & "', 'Received');", False)
                Else
                    DoSql("insert into uploaddata (datetime, samplenumber, action, location, sublocation, technician, exception, checkinfo) values ('" & SqlDateTime(dte) & "', '" & SqlTxt(sn) & "', '" & SqlTxt(f(2)) & "', '" & SqlTxt(f(3)) & "', '" & SqlTxt(f(4)) & "', '" & SqlTxt(tech) & "', '" & exc & "', 'Received');", False)
                End If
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
                Dim aid As Long = CLng(f(0)), sn As String = f(1)
                Dim sl As String = GetField("select location from samples where samplenumber='" & SqlTxt(sn) & "';", "location", "str", True)
                If AreThereRecords("select id from auditdata where auditid=" & aid & " and samplenumber='" & SqlTxt(sn) & "';") = 0 Then
                    DoSql("insert into auditdata (auditid, samplenumber, location, scanlocation, datetime, technician, checkinfo) values (" & aid & ", '" & SqlTxt(sn) & "', '" & SqlTxt(sl) & "', '" & SqlTxt(f(2)) & "', '" & SqlDateTime(f(3)) & "', '" & SqlTxt(f(4)) & "', 'Scanned');", False)
                Else
                    DoSql("update auditdata set location='" & SqlTxt(sl) & "', scanlocation='" & SqlTxt(f(2)) & "', datetime='" & SqlDateTime(f(3)) & "', technician='" & SqlTxt(f(4)) & "', exception=null, checkinfo='Scanned' where auditid=" & aid & " and samplenumber='" & SqlTxt(sn) & "';", False)
                End If
                If Not audits.Contains(aid) Then audits.Add(aid)
                nAudit += 1
            Next
            DeletePortableFile(strMobileAppFolder & "auditdata.dnl")
            For Each aid As Long In audits
                modAudit.VerifyAudit(aid)
            Next
        End If

        DisconnectPortable()
        MsgBox("Received " & nUpload & " sample transactions and " & nAudit & " audit scans.", MsgBoxStyle.Information, "Receive complete")
    End Sub
End Module
