Imports System.Threading

Partial Public Class postreply

    Public postreplytime As Date
    Public postreplyItemId As Int16
    Public postreplypb As String
    Private _workerThread As Thread

    ''' <summary>
    ''' Runs the reply job on a background thread.
    ''' </summary>
    Public Sub postreplystart()
        _workerThread = New Thread(AddressOf RunReplyJob)
        _workerThread.IsBackground = True
        _workerThread.Start()
    End Sub

    ''' <summary>
    ''' The reply job: at its time it replies to the thread of every reply task in 网站数据.mdb
    ''' 回帖帖子 whose address lies on a site of the site list (its host in postreplypb, as getArt
    ''' checks a site), through the reply form of the thread page: the form token and the thread cut
    ''' from it with ExtractBetween, the subject (主题, Base64) and the contents (内容1, 内容2)
    ''' encoded by EncodeForUrlStrict. The tasks stay as they are, to be replied again at the next
    ''' time. It pauses, ends and reports as postArt does.
    ''' </summary>
    Private Sub RunReplyJob()
        Dim conn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim cookie As New System.Net.CookieContainer
        Dim address, page, subject, content As String
        Dim closed As Boolean = False
        Try
            Do While Now < postreplytime
                Thread.Sleep(500)
            Loop
            conn.Open("provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\网站数据.mdb")
            rs.Open("select * from 回帖帖子", conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rs.EOF And Not rs.BOF
                closed = postArt.JobClosed(postreplyItemId)
                If closed Then Exit Do
                address = rs("帖子地址").Value & ""
                If address <> "" And InStr(postreplypb, "http") <> 0 AndAlso InStr(postreplypb, Split(Replace(address, "http://", ""), "/")(0)) <> 0 Then
                    page = New System.Net.WebClient().DownloadString(address)
                    subject = System.Text.Encoding.GetEncoding("GB2312").GetString(Convert.FromBase64String(rs("主题").Value & ""))
                    content = rs("内容1").Value & rs("内容2").Value & ""
                    getArt.SendDataByPost(ExtractBetween(page, "<form method=""post"" action=""", """"), address, "gb2312", "tid=" & ExtractBetween(page, "name=""tid"" value=""", """") & _
                        "&subject=" & EncodeForUrlStrict(subject) & "&content=" & EncodeForUrlStrict(content) & "&formhash=" & ExtractBetween(page, "name=""formhash"" value=""", """"), cookie)
                End If
                rs.MoveNext()
            Loop
            rs.Close()
            conn.Close()
            If Not closed Then postArt.ReportRow(postreplyItemId, "已完成")
        Catch ex As Exception
            If conn.State = ADODB.ObjectStateEnum.adStateOpen Then conn.Close()
            postArt.LogError(ex, "自动回帖")
            postArt.ReportRow(postreplyItemId, "异常退出")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the text after the first start marker up to the next end marker that follows it, or
    ''' "" when the start marker is absent. The return type is not declared, so callers receive an
    ''' Object.
    ''' </summary>
    Private Function ExtractBetween(ByVal 字符串文本 As String, ByVal 起始字符 As String, ByVal 结束字符 As String)
101:    On Error Resume Next
        ' InStr positions are 1-based while Substring is 0-based, hence the -1. Example: text
        ' "a[xy]b" with "[" and "]" gives 起始位 2 and 结束位 5, so the call is Substring(2, 2), which
        ' is "xy".
        Dim 起始位 As Integer
        Dim 结束位 As Integer
        起始位 = 1
        结束位 = 1
102:    起始位 = InStr(起始位, 字符串文本, 起始字符)
        If 起始位 = 0 Then
103:        ExtractBetween = ""
            Exit Function
        End If
104:    结束位 = InStr(起始位 + Len(起始字符), 字符串文本, 结束字符)
        ' When the end marker is not found, 结束位 is 0 and the Substring length is negative. On
        ' Error Resume Next then skips the assignment, so Nothing is returned rather than "".
105:    ExtractBetween = 字符串文本.Substring(起始位 + Len(起始字符) - 1, 结束位 - (起始位 + Len(起始字符)))
    End Function

'=================================转UNICODE字符小写================
    Private Function EncodeForUrl(ByRef ASCIIString As String) As String
201:    Dim strResult As String, i As Long
202:    Dim Wc As String, L As String
203:    Dim unicodestring As String
204:    strResult = ""
205:    Try

206:        ASCIIString = Replace(ASCIIString, "&#043;", "+")
207:        ASCIIString = Replace(ASCIIString, "&#037;", "%")

208:        For i = 1 To Len(ASCIIString)
209:            Wc = Mid(ASCIIString, i, 1)
210:            L = CStr(Asc(Wc)) '取某个字符的ASill编码
211:            If Asc(Wc) < 0 Then
212:                '取得该字符的unicode编码,汉字都为六位,有些为4位,所以取后四位
213:                unicodestring = "%u" & Hex(Asc(Wc)).Substring(Hex(Asc(Wc)).Length - 2, 2)
214:                unicodestring = "%u" + Hex(Asc(Wc)).Substring(4, 2) + unicodestring
217:                strResult = strResult & unicodestring
218:            ElseIf Asc(Wc) = 46 Or Asc(Wc) >= 48 And Asc(Wc) <= 57 Or Asc(Wc) >= 65 And Asc(Wc) <= 90 Or Asc(Wc) >= 97 And Asc(Wc) <= 122 Then
223:                strResult = strResult & Wc
224:            ElseIf Asc(Wc) = 32 Then
225:                strResult = strResult & "%20"
226:            ElseIf Asc(Wc) = 13 Or Asc(Wc) <= 10 Then
227:                strResult = strResult & "%" & Hex(Asc(Wc))
228:            Else
229:                strResult = strResult & "%" & Hex(Asc(Wc))
230:            End If
231:                         Application.DoEvents()
232:        Next i
233:    Catch ex As Exception
234:        Dim g_uld As New Guid("2F122E9A-377F-4295-B530-7710EC8BB206")
235:        Dim cn_xtr As ADODB.Connection = New ADODB.Connection

236:        g_uld = New Guid("CAEB7CA4-C9D7-4969-9354-4680B81A5027")
237:        Dim nr_yrr As ADODB.Recordset = New ADODB.Recordset

238:        cn_xtr.Open("Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\log.mdb")
239:        Dim strSQL As String = "select * from tb_loger"
240:        nr_yrr.Open(strSQL, cn_xtr, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
241:        nr_yrr.AddNew()
242:        nr_yrr.Fields("loger_msg").Value = ex.Message
243:        nr_yrr.Fields("loger_js").Value = "func ascii_unicode in 967form.vb()"
244:        nr_yrr.Fields("loger_time").Value = Now
245:        nr_yrr.Update()
246:        nr_yrr.Close()
247:        cn_xtr.Close()
248:    End Try

249:    EncodeForUrl = strResult
End Function
 
    ''' <summary>
    ''' Same as EncodeForUrl except that "." is percent-encoded instead of kept, and a double-byte
    ''' character becomes "%XX%YY" rather than "%uXX%uYY". Both take the string ByRef, so the
    ''' "&amp;#043;" and "&amp;#037;" replacements change the caller's variable. If Asc returns
    ''' -20319, Hex gives "FFFFB0A1" and the pair is built from "B0" and "A1". On an exception the
    ''' message goes to tb_loger in log.mdb beside the executable, and the text encoded so far is
    ''' returned.
    ''' </summary>
    Private Function EncodeForUrlStrict(ByRef ASCIIString As String) As String
301:    Dim strResult As String, i As Long
302:    Dim Wc As String, L As String
303:    Dim unicodestring As String
304:    strResult = ""
305:    Try

306:        ASCIIString = Replace(ASCIIString, "&#043;", "+")
307:        ASCIIString = Replace(ASCIIString, "&#037;", "%")

308:        For i = 1 To Len(ASCIIString)
309:            Wc = Mid(ASCIIString, i, 1)
310:            L = CStr(Asc(Wc)) '取某个字符的ASill编码
311:            If Asc(Wc) < 0 Then
312:                '取得该字符的unicode编码,汉字都为六位,有些为4位,所以取后四位
313:                unicodestring = "%" & Hex(Asc(Wc)).Substring(Hex(Asc(Wc)).Length - 2, 2)
314:                unicodestring = "%" + Hex(Asc(Wc)).Substring(4, 2) + unicodestring
316:                strResult = strResult & unicodestring
317:            ElseIf Asc(Wc) >= 48 And Asc(Wc) <= 57 Or Asc(Wc) >= 65 And Asc(Wc) <= 90 Or Asc(Wc) >= 97 And Asc(Wc) <= 122 Then
319:                strResult = strResult & Wc
320:            ElseIf Asc(Wc) = 32 Then
321:                strResult = strResult & "%20"
322:            ElseIf Asc(Wc) = 13 Or Asc(Wc) <= 10 Then
323:                strResult = strResult & "%0" & Hex(Asc(Wc))
324:            Else
325:                strResult = strResult & "%" & Hex(Asc(Wc))
326:            End If
327:                         Application.DoEvents()
328:        Next i
329:    Catch ex As Exception
330:        Dim g_uld As New Guid("2F122E9A-377F-4295-B530-7710EC8BB206")
331:        Dim cn_xtr As ADODB.Connection = New ADODB.Connection

332:        g_uld = New Guid("CAEB7CA4-C9D7-4969-9354-4680B81A5027")
333:        Dim nr_yrr As ADODB.Recordset = New ADODB.Recordset

334:        cn_xtr.Open("Provider = Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\log.mdb")
335:        Dim strSQL As String = "select * from tb_loger"
336:        nr_yrr.Open(strSQL, cn_xtr, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
337:        nr_yrr.AddNew()
338:        nr_yrr.Fields("loger_msg").Value = ex.Message
339:        nr_yrr.Fields("loger_js").Value = "func ascii_unicode in 967form_post.vb()"
340:        nr_yrr.Fields("loger_time").Value = Now
341:        nr_yrr.Update()
342:        nr_yrr.Close()
343:        cn_xtr.Close()
344:    End Try

345:    EncodeForUrlStrict = strResult
End Function


End Class
