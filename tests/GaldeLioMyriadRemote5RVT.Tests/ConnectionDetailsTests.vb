Imports Newtonsoft.Json

Public Class ConnectionDetailsTests

  ' A non-empty remembered password needs the real passphrase, salt and IV, which the source keeps
  ' out of sight; these cases run through CryptoAES without them.
  <Fact>
  Public Sub AnEmptyPasswordRoundTripsAndAForgottenOneIsNotStored()
    Dim empty As New ConnectionDetails With {.ServerAddress = "localhost", .Username = "anna", .PasswordPlain = ""}
    Dim loaded = JsonConvert.DeserializeObject(Of ConnectionDetails)(JsonConvert.SerializeObject(empty))
    Assert.Equal("", loaded.PasswordPlain)
    Assert.Equal("anna", loaded.Username)

    Dim forgotten As New ConnectionDetails With {.PasswordPlain = "s3cret", .RememberPassword = False}
    Dim json = JsonConvert.SerializeObject(forgotten)
    Assert.DoesNotContain("s3cret", json)
    Assert.Equal("", JsonConvert.DeserializeObject(Of ConnectionDetails)(json).PasswordPlain)
  End Sub

End Class
