Option Compare Binary
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Encrypts and decrypts strings with TripleDES using fixed Key and Vector bytes. Decrypt reverses
''' Encrypt only with those same bytes.
''' </summary>
Public Class clsEncrypt

    ''' <summary>
    ''' One shared provider serves both directions; each call creates its own transform from it.
    ''' </summary>
    Private Shared des As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider

    Private Shared ReadOnly Property Key() As Byte()
        Get

            ' Placeholder key
            Dim bytes() As Byte = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, _
                                11, 12, 13, 14, 15, 16, 17, 18, 19, 20, _
                                21, 22, 23, 24}
            Return bytes

        End Get
    End Property

    Private Shared ReadOnly Property Vector() As Byte()
        Get

            ' Placeholder vector
            Dim bytes() As Byte = {1, 2, 3, 4, 5, 6, 7, 8}
            Return bytes

        End Get
    End Property

    Public Shared Function Encrypt(ByVal Text As String) As String
        ' The ciphertext bytes are turned back into a string through the default code page, and
        ' Decrypt expects that same string form.
        Return Transform(Text, des.CreateEncryptor(Key, Vector))
    End Function

    Public Shared Function Decrypt(ByVal encryptedText As String) As String
        Return Transform(encryptedText, des.CreateDecryptor(Key, Vector))
    End Function

    Private Shared Function Transform(ByVal Text As String, ByVal CryptoTransform As ICryptoTransform) As String

        Dim Buffer() As Byte, MStream As New MemoryStream()
        Dim Stream As New CryptoStream(MStream, CryptoTransform, CryptoStreamMode.Write)

        Try
            Buffer = System.Text.Encoding.Default.GetBytes(Text)
            Stream.Write(Buffer, 0, Buffer.Length)
            ' The last padded block is written only here, so MStream holds the complete output
            ' before ToArray.
            Stream.FlushFinalBlock()

            Return System.Text.Encoding.Default.GetString(MStream.ToArray())
        Finally
            ' The nested Finally disposes the transform even if disposing the stream throws.
            Try
                Stream.Dispose()
            Finally
                CryptoTransform.Dispose()
            End Try
        End Try

    End Function

End Class
