Imports Newtonsoft.Json

Public Class ConnectionDetailsTests

  <Fact>
  Public Sub AForgottenPasswordIsNotStored()
    Dim forgotten As New ConnectionDetails With {.PasswordPlain = "s3cret", .RememberPassword = False}
    ' With RememberPassword False, the JSON holds no password. Reading it back gives an empty
    ' string, not Nothing.
    Dim json = JsonConvert.SerializeObject(forgotten)
    Assert.DoesNotContain("s3cret", json)
    Assert.Equal("", JsonConvert.DeserializeObject(Of ConnectionDetails)(json).PasswordPlain)
  End Sub

  ' The remembered password's own passphrase, salt and IV stay hidden; the test brings its own.
  <Fact>
  Public Sub APasswordEncryptedWithCryptoAESDecryptsBack()
    ' The salt and IV are 16 characters each. The cipher text must not contain the plain text, and
    ' the same three values must decrypt it back.
    Dim cipherText = CryptoAES.Encrypt("s3cret", "test passphrase", "test salt 16 byt", "test iv 16 bytes")

    Assert.DoesNotContain("s3cret", cipherText)
    Assert.Equal("s3cret", CryptoAES.Decrypt(cipherText, "test passphrase", "test salt 16 byt", "test iv 16 bytes"))
  End Sub

End Class
