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
End Module
