Imports System.Net

Partial Public Class getArt

    Public Jobtime As Date

    ''' <summary>
    ''' Fetches a page of the site in the charset cs1 (UTF-8 when empty). "103" a listing page: the
    ''' template's [fid] is the board, [page] the listing page. "104" a thread page, its placeholders
    ''' read as CaiJiOne's page check reads them: [page] the thread, [id] its page, [fid] the listing
    ''' page. A template without an address is taken relative to the site's address. With a login
    ''' name, a session without a cookie logs in first: the login page loginadr1, its tokens between
    ''' the cx markers, then the form logincode ([user], [pass], [cx1], [cx2] filled in) posted to
    ''' loginadr2. The cookie container keeps the session between requests.
    ''' </summary>
    Private Function ExecuteRequest(ByVal kind As String, ByVal gadr As String, ByVal template As String, ByVal fid As String, ByVal page As Int16, ByVal tid As String, ByVal tpage As String, ByVal loginadr1 As String, ByVal loginname As String, ByVal password As String, ByVal yzmcheck As String, ByVal yzmsx As String, ByVal yzmsxll As String, ByVal yzmadr As String, ByVal yzmadrll As String, ByVal cx1beg As String, ByVal cx1end As String, ByVal cx2beg As String, ByVal cx2end As String, ByVal loginadr2 As String, ByVal loginreferer As String, ByVal logincode As String, ByVal cs1 As String, ByVal cs2 As String, ByVal cs3 As String, ByVal cs4 As String, ByVal cs5 As String, ByVal cs6 As String, ByRef cookie As CookieContainer) As String
        Dim charset As String = If(cs1 = "", "utf-8", cs1)
        If loginname <> "" And cookie.Count = 0 Then
            Dim loginpage As String = GetPageWithCookies(SiteUrl(gadr, loginadr1), loginreferer, charset, cookie, "")
            Dim code As Text.Encoding = Text.Encoding.GetEncoding(charset)
            Dim form As String = Replace(Replace(logincode, "[user]", Web.HttpUtility.UrlEncode(loginname, code)), "[pass]", Web.HttpUtility.UrlEncode(password, code))
            form = Replace(Replace(form, "[cx1]", Web.HttpUtility.UrlEncode(SubstringBetween(loginpage, cx1beg, cx1end), code)), "[cx2]", Web.HttpUtility.UrlEncode(SubstringBetween(loginpage, cx2beg, cx2end), code))
            SendDataByPost(SiteUrl(gadr, loginadr2), loginreferer, charset, form, cookie)
        End If
        Dim url As String
        If kind = "104" Then
            url = Replace(Replace(Replace(template, "[page]", tid), "[id]", tpage), "[fid]", page)
        Else
            url = Replace(Replace(template, "[fid]", fid), "[page]", page)
        End If
        Return GetPageWithCookies(SiteUrl(gadr, url), gadr, charset, cookie, "")
    End Function

    Private Function SiteUrl(ByVal gadr As String, ByVal url As String) As String
        If InStr(url, "://") = 0 Then url = gadr & url
        Return url
    End Function

    ''' <summary>
    ''' Makes the content's relative links and image sources absolute against the site's address.
    ''' </summary>
    Private Function NormalizeContent(ByVal content As String, ByVal baseUrl As String) As String
        Dim site As New Uri(baseUrl)
        Return System.Text.RegularExpressions.Regex.Replace(content, "(src|href)=""(?!\w+:)([^""]*)""", Function(m) m.Groups(1).Value & "=""" & New Uri(site, m.Groups(2).Value).ToString() & """", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Walks gfidnum listing pages and up to gtidnum pages per thread, saves each article with both
    ''' title and content, and returns a progress score. Any exception ends the whole run and
    ''' returns 0, dropping the score so far.
    ''' </summary>
    Public Function CaiJiOne(ByVal gadr As String, ByVal Jobtime As String, ByVal synonym As Int16, ByVal miao1 As String, ByVal link1 As String, ByVal miao2 As String, ByVal link2 As String, ByVal miao3 As String, ByVal link3 As String, ByVal miao4 As String, ByVal link4 As String, ByVal explain As String, ByVal piclink As String, ByVal titlekey As String, ByVal contentkey As String, ByVal getfid As String, ByVal loginname As String, ByVal password As String, ByVal yzmcheck As String, ByVal yzmsx As String, ByVal yzmsxll As String, ByVal yzmadr As String, ByVal yzmadrll As String, ByVal cx1beg As String, ByVal cx1end As String, ByVal cx2beg As String, ByVal cx2end As String, ByVal logincj As String, ByVal loginadr1 As String, ByVal loginadr2 As String, ByVal loginreferer As String, ByVal logincode As String, ByVal Sectionadr As String, ByVal replyadr As String, ByVal replyidzz As String, ByVal codebeg As String, ByVal codeend As String, ByVal replycodebeg As String, ByVal replycodeend As String, ByVal titleadr As String, ByVal nradr As String, ByVal titlezz As String, ByVal nrzz As String, ByVal cs1 As String, ByVal cs2 As String, ByVal cs3 As String, ByVal cs4 As String, ByVal cs5 As String, ByVal cs6 As String, ByVal gfidnum As Int16, ByVal glinknum As Int16, ByVal gtidnum As Int16, ByVal gnrnum As Int16) As Single
        Dim i, j, m As Int16
        Dim str, strHtml, replyurl, strtitle, strContent As String
        Dim score As Single
        Dim cookies As New CookieContainer
        Dim threadIds() As String
        score = 0
        Try
            ' The same cookie container is passed to every request, so this extra call shares cookies with all
            ' later requests.
            If logincj = "N" Then strHtml = ExecuteRequest("103", gadr, Sectionadr, getfid, 1, "", "", loginadr1, loginname, password, yzmcheck, yzmsx, yzmsxll, yzmadr, yzmadrll, cx1beg, cx1end, cx2beg, cx2end, loginadr2, loginreferer, logincode, cs1, cs2, cs3, cs4, cs5, cs6, cookies)
            For i = 1 To gfidnum
                strHtml = ExecuteRequest("103", gadr, Sectionadr, getfid, i, "", "", loginadr1, loginname, password, yzmcheck, yzmsx, yzmsxll, yzmadr, yzmadrll, cx1beg, cx1end, cx2beg, cx2end, loginadr2, loginreferer, logincode, cs1, cs2, cs3, cs4, cs5, cs6, cookies)
                If codebeg <> "" And codeend <> "" Then strHtml = SubstringBetween(strHtml, codebeg, codeend)
                str = ExtractUniqueMatches(strHtml, Trim(Replace(Replace(Replace(Replace(replyadr, "http://", ""), "[page]", replyidzz), "[fid]", i), "[id]", "")), glinknum)
                replyurl = Replace(Replace(Replace(replyadr, "http://", ""), "[fid]", i), "[id]", "")
                str = Replace(Replace(str, replyurl.Substring(0, InStr(replyurl, "[page]") - 1), ""), replyurl.Substring(InStr(replyurl, "[page]") + 5, replyurl.Length - InStr(replyurl, "[page]") - 5), "")
                threadIds = Split(str, vbCrLf)
                ' The last split element is never visited.
                For j = 0 To UBound(threadIds) - 1
                    strtitle = ""
                    strContent = ""
                    For m = 1 To gtidnum
                        strHtml = ExecuteRequest("104", gadr, replyadr, getfid, i, threadIds(j), m, loginadr1, loginname, password, yzmcheck, yzmsx, yzmsxll, yzmadr, yzmadrll, cx1beg, cx1end, cx2beg, cx2end, loginadr2, loginreferer, logincode, cs1, cs2, cs3, cs4, cs5, cs6, cookies)
                        If replycodebeg <> "" And replycodeend <> "" Then strHtml = SubstringBetween(strHtml, replycodebeg, replycodeend)
                        ' The title is taken only from the first page that yields one.
                        If strtitle = "" Then
                            strtitle = ExtractUniqueMatches(strHtml, Trim(Replace(titleadr, "[aTitle]", titlezz)), 1)
                            strtitle = RegexReplaceIgnoreCase(RegexReplaceIgnoreCase(RegexReplaceIgnoreCase(strtitle, "<font", ""), "color=", ""), ">", "")
                            strtitle = Replace(Replace(strtitle, titleadr.Substring(0, InStr(titleadr, "[aTitle]") - 1), ""), titleadr.Substring(InStr(titleadr, "[aTitle]") + 7, titleadr.Length - InStr(titleadr, "[aTitle]") - 7), "")
                        End If
                        ' Each page's posts are added, so the saved content holds every page fetched.
                        strContent = strContent & ExtractUniqueMatches(strHtml, Trim(Replace(nradr, "[Content]", nrzz)), gnrnum)
                        strContent = Replace(Replace(strContent, nradr.Substring(0, InStr(nradr, "[Content]") - 1), ""), nradr.Substring(InStr(nradr, "[Content]") + 8, nradr.Length - InStr(nradr, "[Content]") - 8), "")
                        ' Stops paging this thread when page m+1's link is absent from the current
                        ' page.
                        If InStr(strHtml, Replace(Replace(Replace(Replace(replyadr, "http://", ""), "[page]", threadIds(j)), "[id]", m + 1), "[fid]", i)) = 0 Then Exit For
                    Next m
                    If strContent <> "" And strtitle <> "" Then
                        strContent = NormalizeContent(strContent, gadr)
                        If Saveone(strtitle, strContent, Jobtime, synonym, miao1, link1, miao2, link2, miao3, link3, miao4, link4, explain, piclink, titlekey, contentkey) <> 0 Then
                            ' Each save adds 1/UBound(threadIds). For example, three links, each
                            ' followed by CRLF, split into 4 items with UBound 3, so three saves
                            ' add 1.0 and the score counts full listing pages.
                            score = score + (1 / UBound(threadIds))
                        End If
                    End If
                Next j
            Next i
            Return score
        Catch ex As Exception
            ' Logs the message into yclist in access.mdb beside the executable.
            Dim objConn As New ADODB.Connection()
            Dim objRecordset As New ADODB.Recordset()
            Dim strSQL As String
            objConn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\access.mdb")
            strSQL = "select * from yclist"
            objRecordset.Open(strSQL, objConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            objRecordset.AddNew()
            objRecordset.Fields("szresult").Value = ex.Message
            objRecordset.Fields("sztition").Value = "系统提示"
            objRecordset.Fields("fabutime").Value = Now
            objRecordset.Update()
            objRecordset.Close()
            objConn.Close()
            Return 0
        End Try
    End Function

End Class
