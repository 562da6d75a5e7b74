''' <summary>
''' Checks the cipher pair and the HTML converter on getpcinfo. Text put through EnRijdeal with a
''' passphrase and a second string comes back from DERijdeal given the same two strings, Chinese
''' characters included. One input must give a fixed ciphertext, so values stored earlier still
''' decrypt. A wrong passphrase makes DERijdeal throw CryptographicException.
''' </summary>
Public Class CipherTests
    <Fact>
    Public Sub EncryptedTextDecryptsToTheSameText()
        Dim pc As New getpcinfo
        Dim code As String = pc.EnRijdeal("账号 user-01", "password", "iv")
        Assert.Equal("账号 user-01", pc.DERijdeal(code, "password", "iv"))
    End Sub

    <Fact>
    Public Sub PassphrasesOfAnyScriptAndTextWithPlusSlashComeBack()
        Dim pc As New getpcinfo
        ' A stored rule's ciphertext is the same as before, so the rules already kept still read.
        Assert.Equal("sYU1wg7Xpg3bcx7g59WF1Z5fHVH327L/zltCFJMkTvA=", pc.EnRijdeal("rule <b>1</b>", "BFEBFBFF000306A9", "YOUR_KEY_HERE"))
        Assert.Equal("账号 abc", pc.DERijdeal(pc.EnRijdeal("账号 abc", "密码", "向量"), "密码", "向量"))
        Assert.Equal("1/2 and 3", pc.DERijdeal(pc.EnRijdeal("1+/2 and 3", "k", ""), "k", ""))
        Assert.Throws(Of System.Security.Cryptography.CryptographicException)(Function() pc.DERijdeal(pc.EnRijdeal("abc", "k", ""), "wrong", ""))
    End Sub

    <Fact>
    Public Sub HtmlToUbbKeepsTheText()
        ' HtmlToUbb drops the div tags around the text and keeps the words unchanged.
        Assert.Equal("good day", New getpcinfo().HtmlToUbb("<div>good day</div>"))
    End Sub
End Class
