' Helpers for Form1: an HTTP GET fetcher that keeps cookies across calls, a clock held in six
' Short fields and shown in labels and text boxes, and Base64 and MD5 string helpers. AdvanceClock
' loads the counters from the system time and calls OnTimerTick, which adds one second and pushes
' the values to the UI. FetchPage and OnTimerTick both write any exception to the 错误日志 table of an
' Access database under the startup path, then show formstatus with the message. GetTitle runs
' ComputeHexHash twice and then EncodeBase64.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.Encoding
Imports Microsoft.Win32
Imports System.Management


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counter1 to Counter6 hold year, month, day, hour, minute and second, as AdvanceClock fills
    ''' them from Now and OnTimerTick rolls them over.
    ''' </summary>
    Dim Counter1 As Short
    Dim Counter2 As Short
    Dim Counter3 As Short
    Dim Counter4 As Short
    Dim Counter5 As Short
    Dim Counter6 As Short


    ''' <summary>
    ''' Returns the page body decoded with the 返回编码 encoding, or an empty string on any failure. The
    ''' caller must pass a non-null container, because cookie.Count is read outside the Try.
    ''' </summary>
    Private Shared Function FetchPage(ByVal 网址 As String, ByVal 来源网址 As String, ByVal 返回编码 As String, ByRef cookie As System.Net.CookieContainer, ByVal 发送数据 As String) As String
        Dim httpreq As System.Net.HttpWebRequest
        ' The query is appended only when 发送数据 is non-empty: 网址 "a" with 发送数据 "k=1" requests
        ' "a?k=1", and with "" requests just "a".
        httpreq = System.Net.WebRequest.Create(网址 + If(发送数据 = "", "", "?") + 发送数据)
        ' An empty container is replaced by the request's new one and handed back ByRef, so the
        ' caller reuses it and cookies set by this response go out on later calls.
        If cookie.Count = 0 Then
            httpreq.CookieContainer = New System.Net.CookieContainer()
            cookie = httpreq.CookieContainer
        Else
            httpreq.CookieContainer = cookie
        End If
        '用户在此处设置http请求报头
        Try
            httpreq.Method = "get"
            httpreq.Referer = 来源网址
            httpreq.Accept = "*/*"
            httpreq.UserAgent = "Mozilla/5.0 (Windows NT 6.1; WOW64) AppleWebKit/537.36 (KHTML, like Gecko) Maxthon/4.9.9.1000 Chrome/39.0.2146.0 Safari/537.36"
            httpreq.KeepAlive = True
            Dim receivestream As System.IO.Stream
            Dim sr As System.IO.StreamReader
            Dim httpres As System.Net.HttpWebResponse
            httpres = httpreq.GetResponse()
            receivestream = httpres.GetResponseStream()
            '用户在这里设定返回的数据格式
            sr = New System.IO.StreamReader(receivestream, System.Text.Encoding.GetEncoding(返回编码))
            Dim str As String
            str = sr.ReadToEnd()
            sr.Close()
            receivestream.Close()
            FetchPage = str
        Catch ex As Exception
            ' The empty result is set before logging, so the caller still gets "" if the database
            ' write or form display fails.
            FetchPage = ""
            Dim connection As New ADODB.Connection
            Dim recordset As New ADODB.Recordset
            ' The log is an Access database at ly\$m$Mysql.mdb under the startup folder; a new row
            ' records the message, a fixed 文章标题 and the current time.
            connection.Open("Provider=Microsoft.jet.oledb.4.0;Data source=" & Application.StartupPath & "\ly\$m$Mysql.mdb")
            Dim SQL As String = "select * from 错误日志"
            recordset.Open(SQL, connection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            recordset.AddNew()
            recordset.Fields("内容").Value = ex.Message
            recordset.Fields("文章标题").Value = "未确定"
            recordset.Fields("时间").Value = Now
            recordset.Update()
            recordset.Close()
            connection.Close()
            ' FetchPage is Shared and cannot call the instance method ShowStatus, so it uses the
            ' default formstatus instance instead of creating a new one.
            formstatus.Show()
            formstatus.Label4.Text = "错误发生于：" + ex.Message
            ' Centers the label: a form 400 wide with a label 200 wide gives Left = 100.
            formstatus.Label4.Left = (formstatus.Width - formstatus.Label4.Width()) / 2
            formstatus.Button12.Visible = True
        End Try
    End Function

    ''' <summary>
    ''' Each call adds one second. At 60 seconds it carries into the minutes, then hours at 60 and
    ''' days at 24. The day limit depends on the month: 31 for months in the first list, 28 for
    ''' month 2, and 30 for months in the third list. Past month 12 the year increases.
    ''' </summary>
    Private Sub OnTimerTick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim connection As New ADODB.Connection
        Dim recordset As New ADODB.Recordset
        Try
            ' The test is on Counter6 + 1, so a second value of 59 wraps straight to 0 with a
            ' minute carry, and 59 is the highest value ever shown.
            If Counter6 + 1 = 60 Then
                Counter5 = Counter5 + 1
                Counter6 = 0
                If Counter5 = 60 Then
                    Counter4 = Counter4 + 1
                    Counter5 = 0
                    If Counter4 = 24 Then
                        Counter3 = Counter3 + 1
                        Counter4 = 0
                        If Counter2 = 1 Or Counter2 = 3 Or Counter2 = 5 Or Counter2 = 7 Or Counter2 = 8 Or Counter2 = 10 Or Counter2 = 12 Then
                            If Counter3 = 32 Then
                                Counter2 = Counter2 + 1
                                Counter3 = 1
                                If Counter2 = 13 Then
                                    Counter1 = Counter1 + 1
                                    Counter2 = 1
                                End If
                            End If
                        Else
                            If Counter2 = 2 Then
                                If Counter3 = 29 Then
                                    Counter2 = Counter2 + 1
                                    Counter3 = 1
                                End If
                            Else
                                If Counter2 = 4 Or Counter2 = 6 Or Counter2 = 9 Or Counter2 = 11 Then
                                    If Counter3 = 31 Then
                                        Counter2 = Counter2 + 1
                                        Counter3 = 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                Counter6 = Counter6 + 1
            End If
            GetYearLabel.Text = Counter1
            ' Zero-padding keeps fields two digits wide, so 5 shows as "05" and 12 as "12". The
            ' year is left unpadded.
            If Counter2 < 10 Then
                GetMonthLabel.Text = "0" & Counter2
            Else
                GetMonthLabel.Text = Counter2
            End If
            If Counter3 < 10 Then
                GetDayLabel.Text = "0" & Counter3
            Else
                GetDayLabel.Text = Counter3
            End If
            If Counter4 < 10 Then
                GetHourLabel.Text = "0" & Counter4
            Else
                GetHourLabel.Text = Counter4
            End If
            If Counter5 < 10 Then
                GetMinuteLabel.Text = "0" & Counter5
            Else
                GetMinuteLabel.Text = Counter5
            End If
            If Counter6 < 10 Then
                GetSecondLabel.Text = "0" & Counter6
            Else
                GetSecondLabel.Text = Counter6
            End If
            ' The boxes follow the clock only while disabled, so an enabled box keeps what the
            ' user typed.
            If TextBox10.Enabled = False Then
                TextBox10.Text = GetYearLabel.Text + "-" + GetMonthLabel.Text + "-" + GetDayLabel.Text
                TextBox9.Text = GetHourLabel.Text + ":" + GetMinuteLabel.Text + ":" + GetSecondLabel.Text
            End If
            If GetRunDateBox.Enabled = False Then
                GetRunDateBox.Text = GetYearLabel.Text + "-" + GetMonthLabel.Text + "-" + GetDayLabel.Text
                GetRunTimeBox.Text = GetHourLabel.Text + ":" + GetMinuteLabel.Text + ":" + GetSecondLabel.Text
            End If
            If GetPostDateBox.Enabled = False Then
                GetPostDateBox.Text = GetYearLabel.Text + "-" + GetMonthLabel.Text + "-" + GetDayLabel.Text
                GetPostTimeBox.Text = GetHourLabel.Text + ":" + GetMinuteLabel.Text + ":" + GetSecondLabel.Text
            End If
            ' Lets pending UI messages run, so the new label text paints even if the caller keeps
            ' the UI thread busy.
            Application.DoEvents()
        Catch ex As Exception
            connection.Open("Provider=Microsoft.jet.oledb.4.0;Data source=" & Application.StartupPath & "\ly\$m$Mysql.mdb")
            Dim SQL As String = "select * from 错误日志"
            recordset.Open(SQL, connection, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            recordset.AddNew()
            recordset.Fields("内容").Value = ex.Message
            recordset.Fields("文章标题").Value = "未确定"
            recordset.Fields("时间").Value = Now
            recordset.Update()
            recordset.Close()
            connection.Close()
            ShowStatus("错误发生于：" + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the clock to the current time and shows it: the counters take the time one second back
    ''' and one tick brings them to it.
    ''' </summary>
    Private Sub AdvanceClock()
        Dim t As Date = Now
        Counter1 = t.Year
        Counter2 = t.Month
        Counter3 = t.Day
        Counter4 = t.Hour
        Counter5 = t.Minute
        ' When Second is 0 this is -1, and the tick's Else branch raises it to 0 without a minute
        ' carry.
        Counter6 = t.Second - 1
        OnTimerTick(Me, EventArgs.Empty)
    End Sub
    Private Function EncodeBase64(ByVal Value) As String
        ' Value is untyped and is encoded as UTF-8 bytes, so "ab" becomes "YWI=".
        Return System.Convert.ToBase64String(System.Text.Encoding.GetEncoding("utf-8").GetBytes(Value))
    End Function
    Private Function DecodeBase64(ByVal Value)
        Return System.Text.Encoding.GetEncoding("utf-8").GetString(System.Convert.FromBase64String(Value))
    End Function
    Private Function GetTitle(ByVal location)
        Dim Title
        ' Mid takes 13 characters from position 11 of the hex digest, and the second line hashes
        ' that slice again.
        Title = Mid(ComputeHexHash(location, 32), 11, 13)
        Title = Mid(ComputeHexHash(Title, 32), 11, 13)
        ' Thirteen ASCII characters are 13 bytes, which encode to 20 Base64 characters ending in
        ' "==".
        Title = EncodeBase64(Title)
        Title = Replace(Title, "小艺", "小易")
        GetTitle = Title
    End Function
    Private Function ComputeHexHash(ByVal str As String, ByVal bit As Short) As String
        Dim buffer() As Byte
        Dim hash() As Byte
        Dim md As Security.Cryptography.HashAlgorithm
        Dim strTemp As String
        Dim i As Integer
        ' ASCIIEncoding turns each non-ASCII character into "?", so such strings hash the same as
        ' their "?" forms.
        buffer = New System.Text.ASCIIEncoding().GetBytes(str)
        md = CType(CryptoConfig.CreateFromName("MD5"), System.Security.Cryptography.HashAlgorithm)
        hash = md.ComputeHash(buffer)
        strTemp = ""
        ' With 16, bytes 4 to 11 are used; with 32 or any other value, all 16 MD5 bytes are used.
        Select Case bit
            Case 16
                For i = 4 To 11
                    ' Hex adds no leading zero, so byte 0x0A adds only "a" and the result can be
                    ' shorter than two characters per byte.
                    strTemp = strTemp & Hex(hash(i)).ToLower
                Next
            Case 32
                For i = 0 To 15
                    strTemp = strTemp & Hex(hash(i)).ToLower
                Next
            Case Else
                For i = 0 To hash.Length - 1
                    strTemp = strTemp & Hex(hash(i)).ToLower
                Next
        End Select
        Return strTemp
    End Function

    Private Sub ShowStatus(ByVal sss As String)
        ' Each call opens a new formstatus window, so repeated errors stack separate windows.
        Dim f1 As formstatus = New formstatus
        f1.Show()
        f1.Label4.Text = sss
        f1.Label4.Left = (f1.Width - f1.Label4.Width()) / 2
        f1.Button12.Visible = True
    End Sub
End Class
