Public Class CipherTests
    <Fact>
    Public Sub EncryptedTextDecryptsToTheSameText()
        Dim pc As New getpcinfo
        Dim code As String = pc.EnRijdeal("账号 user-01", "password", "iv")
        Assert.Equal("账号 user-01", pc.DERijdeal(code, "password", "iv"))
    End Sub
End Class
