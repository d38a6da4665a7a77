Public Class Logs
    Public Shared Sub WriteFileLog(ByVal errorMsg As String, ByVal addlInfo As String)
        Dim strFilename As String
        Dim writer As IO.StreamWriter

        Try
            'get file name
            strFilename = "~/logs/SystemErrors_" & Date.Today.ToString("yyyyMM") & ".log"
            ' Opens in append mode, and the yyyyMM part of the name starts a new file each month.
            ' Any failure here only reaches debug output.
            writer = New IO.StreamWriter(strFilename, True)
            errorMsg = Date.Now.ToString("dd-MM-yyyy HH:mm:ss") & " " & errorMsg
            If addlInfo.Length > 0 Then
                errorMsg = errorMsg & vbTab & addlInfo
            End If
            writer.WriteLine(errorMsg)
            writer.Close()
        Catch ex As Exception
            Debug.Print(ex.Message)
        End Try
    End Sub
End Class
