''' <summary>
''' Checks that Crypt.Decrypt returns the original text with the encrypting key, and with another
''' key either returns different text or throws CryptographicException.
''' </summary>
Public Class CryptTests
    <Fact>
    Public Sub Decrypt_gives_back_only_with_the_key()
        Dim c As New Crypt
        Dim secret As String = c.Encrypt("root:密码", "key1")
        Assert.Equal("root:密码", c.Decrypt(secret, "key1"))
        Try
            Assert.NotEqual("root:密码", c.Decrypt(secret, "key2"))
        Catch ex As Security.Cryptography.CryptographicException
        End Try
    End Sub
End Class
