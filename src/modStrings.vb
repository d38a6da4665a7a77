Module modStrings


    Public Const RESERVED_CHARS As String = "' \ % * $ """


    ''' <summary>
    ''' InStr finds the first match. For "A-B-C" with "-", GetSplitBefore gives "A" and
    ''' GetSplitAfter gives "B-C". Without a match, both return the whole string.
    ''' </summary>
    Public Function GetSplitBefore(ByVal str As String, ByVal chr As String) As String

        Dim pos As Integer = InStr(str, chr)
        If pos = 0 Then
            Return str
        Else
            Return Left(str, pos - 1)
        End If

    End Function

    Public Function GetSplitAfter(ByVal str As String, ByVal chr As String) As String

        Dim pos As Integer = InStr(str, chr)
        If pos = 0 Then
            Return str
        Else
            Return Right(str, Len(str) - pos)
        End If

    End Function


    Public Function IsAlphaNumeric(ByVal str As String) As Boolean

        'returns true if the string consists only of letters and numbers

        Dim Alpha As Boolean = True
        Dim i As Integer
        For i = 1 To Len(str)
            ' Only uppercase letters, digits and space pass, so "ab" gives False. An empty string
            ' gives True.
            If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890 ", Mid(str, i, 1)) = 0 Then Alpha = False
        Next i

        Return Alpha

    End Function

    Public Function IsBothAlphaNumeric(ByVal str As String) As Boolean

        'returns true if the string contains numbers AND letters, but not numbers OR letters alone

        Dim Alpha As Boolean = False
        Dim Number As Boolean = False
        Dim i As Integer

        For i = 1 To Len(str)
            ' Alpha marks a character outside the letters, and Number marks one outside the
            ' digits. Together with IsAlphaNumeric this needs one digit plus one letter or space:
            ' "AB12" and "1 " give True, "AB" and "12" give False.
            If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ ", Mid(str, i, 1)) = 0 Then Alpha = True
            If InStr("1234567890", Mid(str, i, 1)) = 0 Then Number = True
        Next i

        If IsAlphaNumeric(str) And Alpha And Number Then
            Return True
        Else
            Return False
        End If


    End Function

    Public Function GetRight(ByVal str As String, ByVal x As Integer) As String

        'returns the right x characters of a string
        'and handle errors

        Try
            ' Right and Left throw for a negative length. Here that gives "", which GetReg relies
            ' on for short files.
            GetRight = Right(str, x)
        Catch
            GetRight = ""
        End Try

    End Function
    Public Function GetLeft(ByVal str As String, ByVal x As Integer) As String

        'returns the left x characters of a string
        'and handles errors

        Try
            GetLeft = Left(str, x)
        Catch
            GetLeft = ""
        End Try

    End Function

    Public Function CheckReservedChars(strData As String) As Boolean
        ' RESERVED_CHARS spaces its characters apart; the spaces are not reserved.
        Return strData.IndexOfAny(Replace(RESERVED_CHARS, " ", "").ToCharArray()) = -1
    End Function

End Module
