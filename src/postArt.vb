Imports System.Threading

''' <summary>
''' The article posting job that Form1 schedules. At its time, on its own thread, it posts the
''' articles that the collection job stored for each account (文章库\&lt;账号&gt;.mdb, the accounts listed
''' in 原始库.mdb) and that 是否群发 does not yet mark, as new threads to each forum of the site list,
''' and marks each article posted to at least one forum with 是否群发 = 1.
''' </summary>
Public Class postArt

    Public postarttime As Date
    Public postItemId As Int16
    ''' <summary>
    ''' The licence's site list: forum addresses separated by ",", each the page that holds the
    ''' forum's new-thread form. With the licence refused it is empty and nothing is posted.
    ''' </summary>
    Public postpbweb As String
    Private _workerThread As Thread

    ''' <summary>
    ''' Runs the posting job on a background thread.
    ''' </summary>
    Public Sub postarticlestart()
        _workerThread = New Thread(AddressOf RunPostJob)
        _workerThread.IsBackground = True
        _workerThread.Start()
    End Sub

    ''' <summary>
    ''' The posting job: at its time it posts the waiting articles of every account, account by
    ''' account; before each article it waits while Form1 pauses its row and ends once Form1 closes
    ''' it. Its row shows 已完成 when it has run to its end, 异常退出 after an error, which goes to
    ''' the error log as getArt's do.
    ''' </summary>
    Private Sub RunPostJob()
        Dim accountConn As New ADODB.Connection
        Dim accountRs As New ADODB.Recordset
        Dim articleConn As New ADODB.Connection
        Dim articleRs As New ADODB.Recordset
        Dim closed As Boolean = False
        Try
            Do While Now < postarttime
                Thread.Sleep(500)
            Loop
            accountConn.Open("provider=microsoft.jet.oledb.4.0;data source=" & Application.StartupPath & "\原始库.mdb")
            accountRs.Open("select * from 文章库", accountConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not accountRs.EOF And Not accountRs.BOF And Not closed
                articleConn.Open("provider=microsoft.jet.oledb.4.0;data source=" & Application.StartupPath & "\文章库\" & accountRs("账号").Value & ".mdb")
                articleRs.Open("select * from 文章库", articleConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Do While Not articleRs.EOF And Not articleRs.BOF
                    closed = JobClosed(postItemId)
                    If closed Then Exit Do
                    ' A NULL or 0 in 是否群发 marks an article still waiting.
                    If IsDBNull(articleRs("是否群发").Value) OrElse articleRs("是否群发").Value = 0 Then
                        Dim posted As Boolean = False
                        For Each site As String In Split(postpbweb, ",")
                            If InStr(site, "http") <> 0 AndAlso PostThread(Trim(site), articleRs("标题").Value & "", articleRs("内容").Value & "") Then posted = True
                        Next
                        If posted Then
                            articleRs("是否群发").Value = 1
                            articleRs.Update()
                        End If
                    End If
                    articleRs.MoveNext()
                Loop
                articleRs.Close()
                articleConn.Close()
                accountRs.MoveNext()
            Loop
            accountRs.Close()
            accountConn.Close()
            ' A closed row has left the list, so only a job that ran to its end reports.
            If Not closed Then ReportRow(postItemId, "已完成")
        Catch ex As Exception
            If articleConn.State = ADODB.ObjectStateEnum.adStateOpen Then articleConn.Close()
            If accountConn.State = ADODB.ObjectStateEnum.adStateOpen Then accountConn.Close()
            LogError(ex, "在线发布文章")
            ReportRow(postItemId, "异常退出")
        End Try
    End Sub

    ''' <summary>
    ''' Posts one article as a new thread through the new-thread form on the site's page: its
    ''' hidden fields (the board, the form token), the subject and the content, GBK-encoded as the
    ''' forms getArt posts. True when the forum took it; a refusal is logged by SendDataByPost, an
    ''' unreachable site here.
    ''' </summary>
    Private Function PostThread(ByVal site As String, ByVal title As String, ByVal content As String) As Boolean
        Dim gbk As Text.Encoding = Text.Encoding.GetEncoding("gb2312")
        Dim page As String
        Try
            page = New Net.WebClient().DownloadString(site)
        Catch ex As Net.WebException
            ' A site that cannot be reached is logged and passed over.
            LogError(ex, site)
            Return False
        End Try
        Dim action As String = Text.RegularExpressions.Regex.Match(page, "<form method=""post"" action=""([^""]*)""").Groups(1).Value
        Dim postData As String = ""
        For Each hidden As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(page, "type=""hidden"" name=""([^""]*)"" value=""([^""]*)""")
            postData &= hidden.Groups(1).Value & "=" & Web.HttpUtility.UrlEncode(hidden.Groups(2).Value, gbk) & "&"
        Next
        postData &= "subject=" & Web.HttpUtility.UrlEncode(title, gbk) & "&content=" & Web.HttpUtility.UrlEncode(content, gbk)
        Return getArt.SendDataByPost(action, site, "gb2312", postData, New Net.CookieContainer) <> ""
    End Function

    ''' <summary>
    ''' Form1's pause and close lists as Form1 writes them: while Stopjob holds "Job_" and the
    ''' job's row, the job waits; once Closejobitem holds the row, the job is to end, and the
    ''' request is taken off (-1) as getArt's close does.
    ''' </summary>
    Friend Shared Function JobClosed(ByVal item As Int16) As Boolean
        Do
            If Form1.Closejobitem IsNot Nothing Then
                For i As Integer = 0 To UBound(Form1.Closejobitem)
                    If Form1.Closejobitem(i) IsNot Nothing AndAlso Form1.Closejobitem(i) = item Then
                        Form1.Closejobitem(i) = -1
                        Return True
                    End If
                Next
            End If
            If Form1.Stopjob Is Nothing OrElse Array.IndexOf(Form1.Stopjob, "Job_" & item) < 0 Then Return False
            Thread.Sleep(1000)
        Loop
    End Function

    ''' <summary>
    ''' Shows the job's state in the status column of its row in the open main window's job list.
    ''' </summary>
    Friend Shared Sub ReportRow(ByVal item As Int16, ByVal state As String)
        For Each main As Form1 In Application.OpenForms.OfType(Of Form1)()
            main.BeginInvoke(Sub()
                                 If item < main.GetResultList().Items.Count Then main.GetResultList().Items(item).SubItems(3).Text = state
                             End Sub)
        Next
    End Sub

    ''' <summary>
    ''' Logs a job's error to logssss\errlogs.mdb, the log of getArt's job.
    ''' </summary>
    Friend Shared Sub LogError(ByVal ex As Exception, ByVal job As String)
        Dim conn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        conn.Open("provider=microsoft.jet.oledb.4.0;data source=" & Application.StartupPath & "\logssss\errlogs.mdb")
        rs.Open("select * from errlogssss", conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        rs.AddNew()
        rs.Fields("errname").Value = ex.Message
        rs.Fields("loginword").Value = job
        rs.Fields("errtime").Value = Now
        rs.Update()
        rs.Close()
        conn.Close()
    End Sub
End Class
