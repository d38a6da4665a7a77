Public Class EncryptTests
    <Fact>
    Public Sub EncodeDecodeRoundTrip()
        Dim s As String = "Sample inventory 42"
        Dim enc As String = VelvaTia.modEncrypt.Encode(s, 456, False)
        Assert.NotEqual(s, enc)
        Assert.Equal(s, VelvaTia.modEncrypt.Decode(enc, 456, False))
    End Sub

    <Fact>
    Public Sub StoredAdminPasswordMatchesLogonHash()
        ' frmLogon compares DownCode(Encode(pw, 456, False)) with users.userpassword
        Assert.Equal("IHMWO", VelvaTia.modEncrypt.DownCode(VelvaTia.modEncrypt.Encode("ADMIN", 456, False)))
    End Sub
End Class
