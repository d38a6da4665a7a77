''' <summary>
''' Helpers for paths, whole-file text reading and writing, and an export of the history table. The
''' path tests look only at the shape of the string: a leading double backslash counts as network, a
''' drive letter followed by colon and backslash counts as local, and IsDrive accepts either.
''' Deletion comes in two forms: one reports a failure in a message box and the other ignores it.
''' </summary>
Module modFiles

    Function QualifyPath(ByVal str As String) As String
        ' Adds a trailing backslash only when one is missing: "C:\data" becomes "C:\data\",
        ' "C:\data\" is unchanged, and an empty string becomes "\".
        If Right(str, 1) <> "\" Then str = str & "\"
        Return str
    End Function

    Function AppPath() As String
        Return Application.StartupPath
    End Function

    Function ReadFile(fn As String) As String
        Dim stringL As New System.IO.StreamReader(fn)

        Dim s As String = stringL.ReadToEnd
        stringL.Close()
        Return (s)
    End Function

    Sub WriteHistoryFile()
        ' Open file  
        Const SEP as String = ","
        Dim dr As DataRow
        Dim dt As DataTable
        Dim Line As String
        Dim file As System.IO.StreamWriter
        ' The writer overwrites any existing file at this fixed path.
        file = New System.IO.StreamWriter("c:\temp\history.txt")
        dt = GetDataTable("select * from history order by id;")
        ' Writes one line per history row in id order, with fifteen columns in a fixed sequence
        ' joined by commas and no quoting; the last column has no trailing separator.
        For Each dr In dt.Rows
            Line = dr("id") & SEP
            Line = Line & dr("dbdate") & SEP
            Line = Line & dr("dbtime") & SEP
            Line = Line & dr("dbtmuser") & SEP
            Line = Line & dr("dbnetuser") & SEP
            Line = Line & dr("dbpcname") & SEP
            Line = Line & dr("dbipaddress") & SEP
            Line = Line & dr("dbmodule") & SEP
            Line = Line & dr("dbhostportable") & SEP
            Line = Line & dr("dbportableid") & SEP
            Line = Line & dr("dbtmnumber") & SEP
            Line = Line & dr("dbserialnumber") & SEP
            Line = Line & dr("dblocation") & SEP
            Line = Line & dr("dbaction") & SEP
            Line = Line & dr("dbcheck")
            file.WriteLine(Line)
        Next
        dr = Nothing
        dt = Nothing
        file.Close()
    End Sub

    Sub SaveTextFile(ByVal str As String, ByVal fn As String)
        ' False overwrites the file, and Write adds no line ending, so the text is saved exactly
        ' as given.
        Dim strm As New System.IO.StreamWriter(fn, False)
        strm.Write(str)
        strm.Close()
    End Sub

    Sub AppendTextFile(ByVal str As String, ByVal fn As String)
        ' True appends to an existing file or creates it; no newline is added between calls.
        Dim strm As New System.IO.StreamWriter(fn, True)
        strm.Write(str)
        strm.Close()
    End Sub

    Function LoadTextFile(fn As String) As String
        Using stringL As New System.IO.StreamReader(fn)
            Return (stringL.ReadToEnd)
        End Using
    End Function

    Function IsNetworkDrive(ByVal str As String) As Boolean
        If Left(str, 2) = "\\" Then
            Return True
        Else
            Return False
        End If
    End Function

    Function IsLocalDrive(ByVal str As String) As Boolean
        ' Checks characters two and three: "D:\x" passes, while "D:" alone or a relative path
        ' fails.
        If Mid(str, 2, 2) = ":\" Then
            Return True
        Else
            Return False
        End If
    End Function

    Function IsDrive(ByVal str As String) As Boolean
        If IsNetworkDrive(str) Or IsLocalDrive(str) Then
            Return True
        Else
            Return False
        End If
    End Function

    Function FileExists(ByVal str As String) As Boolean
        If IO.File.Exists(str) Then
            Return True
        Else
            Return False
        End If
    End Function

    Sub DeleteFile(ByVal str As String)
        Try
            IO.File.Delete(str)
        Catch ex As Exception
            MsgBox("Error in DeleteFile" & vbNewLine & _
            ex.Message)
        End Try
    End Sub

    Sub DeleteFileBlind(ByVal str As String)
        Try
            IO.File.Delete(str)
        Catch ex As Exception
        End Try
    End Sub

    Function GetPath() As String
        Dim str As String = GetRegValue("AccessDBPath")
        ' Drops the last 12 characters of the stored value ("Dalritro.mdb"). A value shorter than
        ' 12 characters makes the length negative, and Left throws.
        str = Left(str, Len(str) - 12)
        Return str
    End Function

    ''' <summary>
    ''' A missing file and an empty file both return 0.
    ''' </summary>
    Public Function GetFileSize(ByVal fle As String) As Long
        If FileExists(fle) Then
            Dim myFileInfo As New IO.FileInfo(fle)
            Return myFileInfo.Length
        Else
            Return 0
        End If
    End Function

End Module
