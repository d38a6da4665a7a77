''' <summary>
''' Appends one timestamped line per call to a monthly log file in a logs folder beside the
''' application, creating the folder when needed. Any failure, including a null addlInfo, is caught
''' and only printed to debug output. The writer is closed in the Finally block whether or not the
''' write succeeded.
''' </summary>
Public Class Logs
    Public Shared Sub WriteFileLog(ByVal errorMsg As String, ByVal addlInfo As String)
        Dim strFilename As String
        Dim writer As IO.StreamWriter = Nothing

        Try
            'get file name
            strFilename = IO.Path.Combine(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "logs"), "SystemErrors_" & Date.Today.ToString("yyyyMM") & ".log")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strFilename))
            writer = New IO.StreamWriter(strFilename, True)
            errorMsg = Date.Now.ToString("dd-MM-yyyy HH:mm:ss") & " " & errorMsg
            If addlInfo.Length > 0 Then
                errorMsg = errorMsg & vbTab & addlInfo
            End If
            writer.WriteLine(errorMsg)
        Catch ex As Exception
            Debug.Print(ex.Message)
        Finally
            If writer IsNot Nothing Then
                writer.Close()
            End If
        End Try
    End Sub
End Class
