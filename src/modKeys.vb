''' <summary>
''' Keystroke filters that take the typed character as str and return True to reject it or False to
''' accept it. Digits, letters or punctuation are matched against a fixed set, and backspace
''' (character code 8) is let through by the set tests.
''' </summary>
Module modKeys

    Function KeysIntegerOnly(ByVal str As String) As Boolean
        If InStr("1234567890", str) > 0 Or Asc(str) = 8 Then
            Return False
        Else
            Return True
        End If
    End Function

    Function KeysCurrency(ByVal str As String, ByVal txt As String) As Boolean
        Dim lngLook As Long
        lngLook = InStr(txt, ".")
        ' Rejects a second decimal point. Once two characters follow the point (txt "12.50", point
        ' at 3, length 5), it rejects everything but backspace; this looks at text length, not
        ' caret position.
        If lngLook > 0 And Asc(str) = 46 Then
            Return True
        End If
        If lngLook > 0 And Len(txt) > lngLook + 1 And Asc(str) <> 8 Then
            Return True
        End If
        If InStr("1234567890.", str) > 0 Or Asc(str) = 8 Then
            Return False
        Else
            Return True
        End If
    End Function

    Function KeysNumericOnly(ByVal str As String, num As String) As Boolean
        ' A point is rejected when num already contains one.
        If str = "." And (InStr(num, ".")) > 0 Then
            Return True
        End If
        If InStr("1234567890.", str) > 0 Or Asc(str) = 8 Then
            Return False
        Else
            Return True
        End If
    End Function

    Function KeysAlphaNumeric(ByVal str As String) As Boolean
        ' The set holds no quote, apostrophe or backtick, so those are rejected.
        If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ abcdefghijklmnopqrstuvwxyz1234567890.!£$%^&*()_-+={[}]:;@~#<,>?/|\", str) > 0 Or Asc(str) = 8 Then
            Return False
        Else
            Return True
        End If
    End Function

    Function KeysAlphaNumericNoSpace(ByVal str As String) As Boolean
        If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz1234567890.!£$%^&*()_-+={[}]:;@~#<,>?/|\", str) > 0 Or Asc(str) = 8 Then
            Return False
        Else
            Return True
        End If
    End Function

    Function KeysAlphaOnly(ByVal str As String) As Boolean
        If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZ abcdefghijklmnopqrstuvwxyz", str) > 0 Or Asc(str) = 8 Then
            Return False
        Else
            Return True
        End If
    End Function

    Function KeysAlphaOnlyNoSpace(ByVal str As String) As Boolean
        If InStr("ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz", str) > 0 Or Asc(str) = 8 Then
            Return False
        Else
            Return True
        End If
    End Function

    Function KeysPercent(ByVal str As String, txt As String) As Boolean
        Dim results As String
        ' The key is appended to txt and rejected if Val of the result exceeds 100: "10" then "5"
        ' gives 105 and is rejected, while "10" then "0" gives 100 and is accepted.
        If InStr("1234567890", str) > 0 Or Asc(str) = 8 Then
            results = txt & str
            If Val(results) > 100 Then Return True
            Return False
        Else
            Return True
        End If
    End Function


End Module
