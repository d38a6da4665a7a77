''' <summary>
''' Compacts the main Jet database, located through the registry, and then the archive database in
''' the application folder. Each file is compacted into a temporary copy in that folder, the
''' original is deleted and the copy renamed into its place. Three confirmation prompts come first,
''' and a No to any of them stops before a file is touched. A failure at either stage shows the
''' exception and stops, so the archive is processed only after the main file was replaced.
''' </summary>
Module modCompactDatabase
    Public Sub CompactDatabase()
        GC.Collect()
        Dim stTemp As String
        Dim stDb As String
        Dim db As JRO.JetEngine
        Dim dbfolder As String
        stDb = GetRegValue("AccessDBPath")
        ' A result of "x" from GetRegValue is treated as the registry entry being absent.
        If stDb = "x" Then
            MsgBox("Unable to find the database location in the system registry!" & vbCrLf & vbCrLf & _
                   "Unable to compress database!", , "Cannot compress database!")
            Exit Sub
        End If
        If MsgBox("Before compacting the database ensure you have taken a backup copy of " & vbCrLf & _
                  "the DalriTro.mdb file and the Archive.mdb file!!", MsgBoxStyle.YesNo, _
                  "Continue compact?") = MsgBoxResult.No Then Exit Sub
        If MsgBox("Ensure there are no other users logged into the Dalritro system before continuing!" & vbCrLf & vbCrLf & _
                  "Continue?", MsgBoxStyle.YesNo, "Continue compact?") = MsgBoxResult.No Then Exit Sub
        If MsgBox("Depending upon the size of your data files the compact operation may take some time!" & vbCrLf & _
                  "During this time you will not be able to log on to the Dalritro system!" & vbCrLf & vbCrLf & _
                  "Continue?", MsgBoxStyle.YesNo, "Continue compact?") = MsgBoxResult.No Then Exit Sub
        dbfolder = stDb
        ' The temporary copy goes to the GetPath folder, wherever the main database lives.
        stTemp = GetPath() & "CompactDalriTro.mdb"
        db = New JRO.JetEngine
        Try
            ' Engine Type=5 in the target string selects the Jet 4.x file format for the compacted
            ' copy.
            db.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                               stDb & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD", _
                               "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                               stTemp & _
                               ";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            Try
                ' Deletion happens only after CompactDatabase returned, so a failed compact leaves
                ' the original untouched.
                DeleteFile(stDb)
                Rename(GetPath() & "CompactDalriTro.mdb", stDb)
            Catch ex As Exception
                MsgBox("Unable to rename the compacted DalriTro database!" & vbCrLf & vbCrLf & ex.ToString)
                db = Nothing
                Exit Sub
            End Try
        Catch ex As Exception
            MsgBox("Unable to compact the DalriTro database!" & vbCrLf & vbCrLf & ex.ToString)
            db = Nothing
            Exit Sub
        End Try
        Try
            ' The archive path is fixed to the GetPath folder instead of coming from the registry.
            db.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & GetPath() & "Archive.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD", _
                               "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                               GetPath() & "CompactArchive.mdb" & _
                               ";Jet OLEDB:Engine Type=5;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
            Try
                DeleteFile(GetPath() & "Archive.mdb")
                Rename(GetPath() & "CompactArchive.mdb", GetPath() & "Archive.mdb")
            Catch ex As Exception
                MsgBox("Unable to rename the compacted Archive database!" & vbCrLf & vbCrLf & ex.ToString)
                db = Nothing
                Exit Sub
            End Try
        Catch ex As Exception
            MsgBox("Unable to compact the Archive database!" & vbCrLf & vbCrLf & ex.ToString)
            db = Nothing
            Exit Sub
        End Try
        MsgBox("Database compaction complete!", , "Compact successfull")
    End Sub
End Module
