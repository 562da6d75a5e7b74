''' <summary>
''' Checks that a POST which gets no reply is logged. The userlist table of the Access error
''' database is emptied first. SendDataByPost then targets port 9 on loopback and must return an
''' empty string. This must leave exactly one new row in userlist.
''' </summary>
Public Class DatabaseTests
    <Fact>
    Public Sub FailedPostIsLoggedInTheErrorDatabase()
        Dim db As String = "DBQ=" & Application.StartupPath & "\DB\RTGerror.accdb;Driver={Microsoft Access Driver (*.accdb)};"
        Dim conn As New ADODB.Connection
        conn.Open(db)
        conn.Execute("delete * from userlist")
        conn.Close()
        Dim cookie As New System.Net.CookieContainer
        Dim reply As String = RegistrationForm.SendDataByPost("http://127.0.0.1:9/service/CooperationAction.do", "", "gb2312", "a=1", cookie)
        Assert.Equal("", reply)
        Dim rs As New ADODB.Recordset
        conn.Open(db)
        rs.Open("select * from userlist", conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Assert.Equal(1, rs.RecordCount)
        ' The row holds a non-empty BBS field and the text null in tgid, and its month field is a
        ' time within one minute of now.
        Assert.False(String.IsNullOrEmpty(rs.Fields("BBS").Value))
        Assert.Equal("null", rs("tgid").Value)
        Assert.True(Math.Abs((Now - CDate(rs.Fields("month").Value)).TotalMinutes) < 1)
        rs.Close()
        conn.Close()
    End Sub
End Class
