' Uploads one local file to an FTP URL: the whole file is read into memory, sent as a single
' request body, and the server's status text is shown in a message box.
Imports System.Net
Imports System.IO

Module modFTP
    Public Sub Upload(ByVal source As String, ByVal target As String, ByVal credential As NetworkCredential)
        Dim r As FtpWebRequest = WebRequest.Create(target)
        r.Method = WebRequestMethods.Ftp.UploadFile
        r.Credentials = credential

        Using f As FileStream = New FileStream(source, FileMode.Open)
            ' An upper bound of Length - 1 gives exactly Length bytes, and an empty file gives an
            ' empty array.
            Dim b(Convert.ToInt32((f.Length - 1))) As Byte
            f.Read(b, 0, b.Length)
            f.Close()

            r.ContentLength = b.Length
            Using s As Stream = r.GetRequestStream()
                s.Write(b, 0, b.Length)
                s.Close()
            End Using

            Using Response As FtpWebResponse = r.GetResponse()
                MessageBox.Show(Response.StatusDescription, "File Uploaded")
                Response.Close()
            End Using
        End Using
    End Sub
End Module
