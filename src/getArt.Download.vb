' Fetches raw HTTP response bytes and derives a date string from a remote time service, and both
' routines write any exception into the virtualerror table of data\globals.mdb instead of
' rethrowing. DownloadBytes turns the post data into a query string, shares a cookie container
' with the caller, and collects the response body into a byte list. getLocaltime parses date and
' time fields out of the service's response text, adds 17 seconds with carry into the larger
' fields, and returns only the date. On failure each returns an empty string, so callers must
' check the result before using it.
Partial Public Class getArt

#Region "通用方法"

    ''' <summary>
    ''' With no As clause the result is an Object: a List(Of Byte) on success, or the empty string
    ''' when anything in the Try fails. sCookie must not be Nothing, because its Count is read
    ''' before the Try.
    ''' </summary>
    Private Shared Function DownloadBytes(ByVal sUrl As String, ByVal referer As String, ByVal UserAgent As String, ByRef sCookie As Net.CookieContainer, ByVal strPostData As String)
        Dim req As Net.HttpWebRequest
        ' Post data becomes a query string, so "a=1" requests sUrl?a=1, and an empty value adds no
        ' "?".
        req = Net.WebRequest.Create(sUrl & If(strPostData = "", "", "?") & strPostData)

        ' An empty container is replaced by the request's own one and handed back through ByRef,
        ' so later calls with it send the cookies this response sets.
        If sCookie.Count = 0 Then
            req.CookieContainer = New System.Net.CookieContainer()
            sCookie = req.CookieContainer
        Else
            req.CookieContainer = sCookie
        End If
        Dim s As System.IO.Stream
        Dim r As Net.HttpWebResponse
        Dim l As New List(Of Byte)
        Dim b As Integer
        Dim result As Object
        Dim virtualconn As ADODB.Connection
        Dim virtualrs As ADODB.Recordset
        result = ""
        Try
            req.Method = "Get"
            req.Referer = referer
            req.Accept = "image/png, image/svg+xml, image/*;q=0.8, */*;q=0.5"
            req.UserAgent = "Mozilla/5.0 (compatible; MSIE 9.0; Windows NT 6.1; WOW64; Trident/5.0)"
            req.KeepAlive = True
            r = req.GetResponse
            s = r.GetResponseStream
            ' ReadByte returns -1 at end of stream, which ends the loop; each other value is one
            ' byte of the body.
            Do
                b = s.ReadByte
                If b = -1 Then Exit Do
                l.Add(b)
            Loop
            s.Close()
            result = l
        Catch ex As Exception
            ' Logs the message with the category 访问远程服务器 and the current time; result stays "".
            virtualconn = New ADODB.Connection '定义数据库连接
            virtualrs = New ADODB.Recordset '定义Recordset
            virtualconn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\data\globals.mdb", "", "", -1)
            Dim sqlstr As String
            sqlstr = "select * from virtualerror"
            virtualrs.Open(sqlstr, virtualconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            virtualrs.AddNew()
            virtualrs.Fields("errordescription").Value = ex.Message
            virtualrs.Fields("errorclass").Value = "访问远程服务器"
            virtualrs.Fields("errortime").Value = Now
            virtualrs.Update()
            virtualrs.Close()
            virtualconn.Close()
        End Try
        Return result
    End Function

#End Region

    Private Function getLocaltime() As String
        Dim rs As String
        Dim cc As New System.Net.CookieContainer
        Dim mm As Short, dd As Short, yy As Short, hh As Short, nn As Short, ss As Short
        Dim virtualconn As ADODB.Connection
        Dim virtualrs As ADODB.Recordset
        Try
            Dim sdata As String
            sdata = GetPageWithCookies("http://api.taobao.com/rest/?method=taobao.time.get&fields=unix", "", "http://api.taobao.com/rest/?method=taobao.time.get&fields=unix", cc, "")
            ' Each part is converted implicitly to Short, so non-numeric text throws and falls
            ' into the Catch.
            yy = SubstringBetween(sdata, "<unix>", "-")
            mm = SubstringBetween(sdata, "-", "-")
            dd = SubstringBetween(sdata, "-", "</unix>")
            hh = SubstringBetween(sdata, "-", ":")
            nn = SubstringBetween(sdata, ":", ":")
            ss = SubstringBetween(sdata, ":", "<")
            ' Seventeen seconds are added with carry: 12-31 23:59:50 becomes ss 67→7, nn 60→0, hh
            ' 24→0, dd 32, then mm 13 rolls to 1 and yy grows by one.
            ss = ss + 17
            If ss >= 60 Then
                ss = ss - 60
                nn = nn + 1
                If nn >= 60 Then
                    nn = nn - 60
                    hh = hh + 1
                    If hh = 24 Then
                        hh = hh - 24
                        dd = dd + 1
                        If mm = 1 Or mm = 3 Or mm = 5 Or mm = 7 Or mm = 8 Or mm = 10 Or mm = 12 Then
                            If dd = 32 Then
                                mm = mm + 1
                                dd = 1
                                If mm = 13 Then
                                    yy = yy + 1
                                    mm = 1
                                End If
                            End If
                        ElseIf mm = 2 Then
                            ' February moves to March when the day reaches 29.
                            If dd = 29 Then
                                mm = mm + 1
                                dd = 1
                            End If
                        ElseIf mm = 4 Or mm = 6 Or mm = 9 Or mm = 11 Then
                            If dd = 31 Then
                                mm = mm + 1
                                dd = 1
                            End If
                        End If
                    End If
                End If
            End If
            ' Only the date is returned, without zero padding, so 3 March gives yyyy-3-3; the time
            ' fields matter only through the carry.
            rs = CStr(yy) & "-" & CStr(mm) & "-" & CStr(dd)
        Catch ex As Exception
            ' An empty string signals failure; the exception is logged under the category 获取本地时间.
            rs = ""
            virtualconn = New ADODB.Connection '定义数据库连接
            virtualrs = New ADODB.Recordset '定义Recordset
            virtualconn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\data\globals.mdb", "", "", -1)
            Dim sqlstr As String
            sqlstr = "select * from virtualerror"
            virtualrs.Open(sqlstr, virtualconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            virtualrs.AddNew()
            virtualrs.Fields("errordescription").Value = ex.Message
            virtualrs.Fields("errorclass").Value = "获取本地时间"
            virtualrs.Fields("errortime").Value = Now
            virtualrs.Update()
            virtualrs.Close()
            virtualconn.Close()
        End Try
        Return rs
    End Function

End Class
