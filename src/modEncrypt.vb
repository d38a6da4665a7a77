'Encoding algorithm

Module modEncrypt
    ''' <summary>
    ''' Scrambles a string reversibly for Decode: four passes XOR each character with a neighbour
    ''' and a key-scaled neighbour product, alternating forward and backward walks so each character
    ''' affects the rest. Output has the same length as input.
    ''' </summary>
    Public Function Encode(ByVal s As String, ByVal Key As Long, ByVal salt As Boolean) As String
        Dim cptr, deskey1, deskey2, deskey3, deskey4, slen As Long
        Dim val As String = ""

        'Add salt if desired
        If salt Then
            Dim t As Long
            For cptr = 1 To 4
                t = CLng(100 * (1 + Asc(Mid(val, cptr, 1))) * Rnd() + 1)
                Mid(val, cptr, 1) = Chr(t Mod 256)
            Next cptr
            s = Mid(val, 1, 2) & s & Mid(val, 3, 2)
        End If

        Dim result As String
        Dim temp() As Long
        slen = Len(s)

        result = Space(slen)
        ReDim temp(slen)

        ' Mod binds before +, so Key 500 gives keys 45, 29, 23 and 252.
        deskey1 = 11 + Key Mod 233 'must be < 256
        deskey2 = 7 + Key Mod 239 'must be < 256
        deskey3 = 5 + Key Mod 241 'must be < 256
        deskey4 = 3 + Key Mod 251 'must be < 256


        'start the encoding process
        For cptr = 1 To slen
            temp(cptr) = Asc((Mid(s, cptr, 1)))
        Next

        For cptr = 2 To slen
            ' Reads as temp(c) Xor temp(c-1) Xor ((deskey1 * temp(c-1)) Mod 256); walking forward,
            ' temp(c-1) is already changed, chaining each character to all earlier ones.
            temp(cptr) = temp(cptr) Xor temp(cptr - 1) Xor deskey1 * temp(cptr - 1) Mod 256 ' must be < 256 & >0
        Next

        For cptr = slen - 1 To 1 Step -1
            temp(cptr) = temp(cptr) Xor temp(cptr + 1) Xor deskey2 * temp(cptr + 1) Mod 256
        Next

        For cptr = 3 To slen
            temp(cptr) = temp(cptr) Xor temp(cptr - 2) Xor deskey3 * temp(cptr - 1) Mod 256
        Next

        For cptr = slen - 2 To 1 Step -1
            temp(cptr) = temp(cptr) Xor temp(cptr + 2) Xor deskey4 * temp(cptr + 1) Mod 256
        Next

        For cptr = 1 To slen
            Mid(result, cptr, 1) = Chr(temp(cptr))
        Next
        Return result
    End Function

    ''' <summary>
    ''' Runs Encode's passes in reverse order, each walking the opposite way, so the neighbours a
    ''' pass reads still hold the values the matching encode pass read; Key must match the one given
    ''' to Encode.
    ''' </summary>
    Public Function Decode(ByVal s As String, ByVal Key As Long, ByVal salt As Boolean) As String
        'decode a coded string
        Dim cptr, deskey1, deskey2, deskey3, deskey4, slen As Long


        Dim result As String = ""
        slen = Len(s)
        result = Space(slen)

        Dim temp() As Long
        ReDim temp(slen)

        deskey1 = 11 + Key Mod 233
        deskey2 = 7 + Key Mod 239
        deskey3 = 5 + Key Mod 241
        deskey4 = 3 + Key Mod 251

        'start the decoding process
        For cptr = 1 To slen
            temp(cptr) = Asc((Mid(s, cptr, 1)))
        Next

        ' Undoes Encode's last pass; walking forward leaves temp(c+1) and temp(c+2) as Encode saw
        ' them.
        For cptr = 1 To slen - 2
            temp(cptr) = temp(cptr) Xor temp(cptr + 2) Xor deskey4 * temp(cptr + 1) Mod 256
        Next

        For cptr = slen To 3 Step -1
            temp(cptr) = temp(cptr) Xor temp(cptr - 2) Xor deskey3 * temp(cptr - 1) Mod 256
        Next

        For cptr = 1 To slen - 1
            temp(cptr) = temp(cptr) Xor temp(cptr + 1) Xor deskey2 * temp(cptr + 1) Mod 256
        Next
        For cptr = slen To 2 Step -1
            temp(cptr) = temp(cptr) Xor temp(cptr - 1) Xor deskey1 * temp(cptr - 1) Mod 256
        Next

        'finished decoding, let's copy the value into the ascii string.
        For cptr = 1 To slen
            Mid(result, cptr, 1) = Chr(temp(cptr))
        Next
        If salt Then
            ' Drops the first two and last two characters, e.g. characters 3 to 6 of an
            ' eight-character result.
            Return Mid(result, 3, Len(result) - 4)
        Else
            Return result
        End If
    End Function

    ''' <summary>
    ''' Shifts each character by 26 until it lies in A to Z, so 'a' (97) becomes 'G' (71) and '5'
    ''' (53) becomes 'O' (79); different inputs can share an output.
    ''' </summary>
    Public Function DownCode(ByVal str As String) As String
        Dim dc As String = ""
        Dim ch, cptr, slen As Integer
        slen = Len(str)
        For cptr = 1 To slen
            'get first char as ascii
            ch = Asc(Mid(str, cptr, 1))
            'bring character within A - Z
Reenter:
            If (ch > Asc("Z")) Then ch = ch - 26
            If (ch < Asc("A")) Then ch = ch + 26
            If Not ((ch > Asc("@")) And (ch < Asc("["))) Then GoTo Reenter
            'put result into temp string
            dc = dc & Chr(ch)
        Next
        Return dc
    End Function

End Module
