Option Explicit On

Module modDates

    ''' <summary>
    ''' Reads fixed positions 1–2, 4–5 and 7–10, so input must be two-digit day and month with
    ''' single separators; dd-mm-yyyy becomes dd/mm/yyyy.
    ''' </summary>
    Public Function DMY(ByVal dat As String) As String
        Dim dt As String = ""
        Try
            dt = Mid(dat, 1, 2) & "/" & Mid(dat, 4, 2) & "/" & Mid(dat, 7, 4)
            Return dt
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reorders a day-first string for DbType: month first for ACCESS, year first for MSSQL and
    ''' MYSQL; any other DbType returns empty.
    ''' </summary>
    Public Function MDY(ByVal dat As String) As String

        Try
            If DbType = "ACCESS" Then
                Return Mid(dat, 4, 2) & "/" & Mid(dat, 1, 2) & "/" & Mid(dat, 7, 4)
            End If
            If DbType = "MSSQL" Then
                Return Mid(dat, 7, 4) & "/" & Mid(dat, 4, 2) & "/" & Mid(dat, 1, 2)
            End If
            If DbType = "MYSQL" Then
                Return Mid(dat, 7, 4) & "/" & Mid(dat, 4, 2) & "/" & Mid(dat, 1, 2)
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Parses with Convert.ToDateTime under the current culture, so unparseable text throws rather
    ''' than returning empty.
    ''' </summary>
    Public Function SqlDate(ByVal dat As String) As String
        Dim d As DateTime
        d = Convert.ToDateTime(dat)
        Return Format(d, "yyyy/MM/dd")
    End Function
    Public Function SqlDateTime(ByVal dat As String) As String
        Dim d As DateTime
        d = Convert.ToDateTime(dat)
        Return Format(d, "yyyy/MM/dd HH:mm:ss")
    End Function

    Public Function YMD(ByVal dat As String) As String
        If dat = "" Then Return ""
        Return Mid(dat, 7, 4) & "/" & Mid(dat, 4, 2) & "/" & Mid(dat, 1, 2)
    End Function

    ''' <summary>
    ''' Takes hours, minutes and seconds from positions 12–13, 15–16 and 18–19, just after a
    ''' ten-character date and a space.
    ''' </summary>
    Public Function HMS(ByVal dat As String) As String
        If DbType = "MYSQL" Then
            Return "0000-00-00  " & Mid(dat, 12, 2) & ":" & Mid(dat, 15, 2) & ":" & Mid(dat, 18, 2)
        Else
            Return Mid(dat, 12, 2) & ":" & Mid(dat, 15, 2) & ":" & Mid(dat, 18, 2)
        End If
    End Function

End Module
