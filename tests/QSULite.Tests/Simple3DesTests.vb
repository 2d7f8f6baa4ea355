Imports QSU_Lite

' Simple3Des(key).EncryptData / DecryptData.
Public Class Simple3DesTests
    <Fact>
    Public Sub RoundTripGivesTheTextBack()
        Dim encrypted As String = New Simple3Des("secret").EncryptData("QSU Lite")
        Assert.NotEqual("QSU Lite", encrypted)
        ' A separate instance decrypts, so the round trip relies only on the key string, not on
        ' object state.
        Assert.Equal("QSU Lite", New Simple3Des("secret").DecryptData(encrypted))
    End Sub

    <Fact>
    Public Sub OutputIsBase64OfWholeEightByteBlocks()
        ' The test expects three characters to fit one 8-byte block and four characters to need a
        ' second, which pins the encoding and padding the class uses.
        Assert.Equal(8, Convert.FromBase64String(New Simple3Des("k").EncryptData("abc")).Length)
        Assert.Equal(16, Convert.FromBase64String(New Simple3Des("k").EncryptData("abcd")).Length)
    End Sub

    <Fact>
    Public Sub WrongKeyDoesNotGiveTheTextBack()
        Dim encrypted As String = New Simple3Des("secret").EncryptData("QSU Lite")
        Dim decrypted As String = Nothing
        ' A wrong key may throw on bad padding, leaving decrypted as Nothing, or yield other text;
        ' the test accepts both.
        Try
            decrypted = New Simple3Des("other").DecryptData(encrypted)
        Catch ex As Security.Cryptography.CryptographicException
        End Try
        Assert.NotEqual("QSU Lite", decrypted)
    End Sub
End Class
