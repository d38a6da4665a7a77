' Stand-in for OpenNETCF.Desktop.Communication.RAPI (the desktop side of a Windows CE handheld
' linked by ActiveSync). A local folder plays the device: the environment variable
' VELVATIA_DEVICE_DIR names it, and when it is unset or the folder does not exist no device is
' present. The device folder \program files\dalritro mobile\ is that folder itself; any other
' device path lies under it. Names are matched without regard to case, on the device and on the
' desktop side, as on Windows. Only the members modPortable calls are here.

Imports System.IO

Namespace Global.OpenNETCF.Desktop.Communication

    Public Class RAPI

        Private Const DeviceFolderVariable As String = "VELVATIA_DEVICE_DIR"
        Private Const AppFolder As String = "\program files\dalritro mobile\"

        Private mConnected As Boolean = False

        Private Shared Function DeviceFolder() As String
            Return Environment.GetEnvironmentVariable(DeviceFolderVariable)
        End Function

        Public ReadOnly Property DevicePresent As Boolean
            Get
                Dim d As String = DeviceFolder()
                Return d <> "" AndAlso Directory.Exists(d)
            End Get
        End Property

        ' The link drops when the device goes away, as it does when a handheld leaves its cradle.
        Public ReadOnly Property Connected As Boolean
            Get
                If mConnected And Not DevicePresent Then mConnected = False
                Return mConnected
            End Get
        End Property

        Public Sub Connect()
            If Not DevicePresent Then Throw New IOException("No device is connected.")
            mConnected = True
        End Sub

        Public Sub Disconnect()
            mConnected = False
        End Sub

        Public Sub CopyFileToDevice(ByVal localFile As String, ByVal deviceFile As String, ByVal overwrite As Boolean)
            File.Copy(FindPath(localFile), DevicePath(deviceFile), overwrite)
        End Sub

        Public Sub CopyFileFromDevice(ByVal localFile As String, ByVal deviceFile As String, ByVal overwrite As Boolean)
            File.Copy(DevicePath(deviceFile), FindPath(localFile), overwrite)
        End Sub

        Public Sub DeleteDeviceFile(ByVal deviceFile As String)
            Dim p As String = DevicePath(deviceFile)
            If Not File.Exists(p) Then Throw New FileNotFoundException("Device file not found.", deviceFile)
            File.Delete(p)
        End Sub

        Public Function DeviceFileExists(ByVal deviceFile As String) As Boolean
            Return File.Exists(DevicePath(deviceFile))
        End Function

        ' Maps a device path into the device folder. The link must be up, as with the real library.
        Private Function DevicePath(ByVal deviceFile As String) As String
            If Not Connected Then Throw New IOException("The device is not connected.")
            Dim rel As String = deviceFile
            If rel.StartsWith(AppFolder, StringComparison.OrdinalIgnoreCase) Then rel = rel.Substring(AppFolder.Length)
            Return FindPath(Path.Combine(DeviceFolder(), rel.TrimStart("\"c, "/"c)))
        End Function

        ' Resolves each part of a path to an existing entry whose name differs only in case; parts
        ' that do not exist are kept as given (a file about to be written).
        Private Shared Function FindPath(ByVal p As String) As String
            Dim parts() As String = p.Replace("\"c, "/"c).Split("/"c)
            Dim cur As String = parts(0) & "/"
            For i As Integer = 1 To parts.Length - 1
                If parts(i) = "" Then Continue For
                Dim nxt As String = Path.Combine(cur, parts(i))
                If Not File.Exists(nxt) And Not Directory.Exists(nxt) And Directory.Exists(cur) Then
                    For Each e As String In Directory.GetFileSystemEntries(cur)
                        If String.Equals(Path.GetFileName(e), parts(i), StringComparison.OrdinalIgnoreCase) Then nxt = e : Exit For
                    Next
                End If
                cur = nxt
            Next
            Return cur
        End Function

    End Class

End Namespace
