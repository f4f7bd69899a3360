Imports Xunit

Public Class PublicCallsTests

    <Fact>
    Public Sub QSEncryptRoundTripsTextWithKey()
        Dim crypt As New BradaBex.QSEncrypt()
        Dim secret As String = crypt.Encrypt("Fax server password", "Key12345")
        Assert.NotEqual("Fax server password", secret)
        Assert.Equal("Fax server password", crypt.Decrypt(secret, "Key12345"))
        Assert.Equal(String.Empty, crypt.Decrypt(Nothing, "Key12345"))
    End Sub

End Class
