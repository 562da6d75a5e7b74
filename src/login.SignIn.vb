Imports System.Net
Imports System.IO
Imports System.Text

Partial Public Class login
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends a GET request and returns the decoded body, or an empty string when anything in the
    ''' request or read fails. On failure it also logs the error to a database and shows the
    ''' formstatus window. Because the result is empty both on failure and for an empty body,
    ''' callers cannot tell the two apart.
    ''' </summary>
    Private Shared Function SendGetRequest(ByVal url As String, ByVal referer As String, _
    ByVal charset As String, ByRef cookie As CookieContainer, ByVal query As String) As String
        ' When query is empty, the URL is used as it is. Otherwise a separator from the resource
        ' table goes between the URL and the query.
        Dim request As HttpWebRequest = CType(HttpWebRequest.Create(url & If( _
        query = "", "", StringResources.StringTable.GetString(195770)) & query), _
        HttpWebRequest)
        ' The cookie container is shared through ByRef. An empty container is swapped for the
        ' request's fresh one, and that fresh one is written back to the caller's variable. A
        ' later call with the same variable then sends whatever cookies this response set.
        If cookie.Count = 0 Then
            request.CookieContainer = New CookieContainer()
            cookie = request.CookieContainer
        Else
            request.CookieContainer = cookie
        End If
        Try
            request.Method = StringResources.StringTable.GetString(195776)
            request.Referer = referer
            request.Accept = StringResources.StringTable.GetString(195786)
            request.UserAgent = StringResources.StringTable.GetString(195866)
            request.KeepAlive = True
            Dim response As HttpWebResponse = CType( _
            request.GetResponse(), HttpWebResponse)
            Dim responseStream As Stream = response.GetResponseStream()
            ' The body is decoded with the caller's charset name. An unknown name makes
            ' GetEncoding throw, and that lands in the Catch below like a network error.
            Dim reader As New StreamReader(responseStream, Encoding.GetEncoding(charset))
            Dim content As String = reader.ReadToEnd()
            reader.Close()
            responseStream.Close()
            ' Assigning to the function name sets the return value without leaving the function.
            SendGetRequest = content
        Catch ex As Exception
            SendGetRequest = ""
            ' The failure is appended as one row to a database found under
            ' Application.StartupPath. The row holds the exception message, a fixed text and the
            ' current time.
            Dim adocn As New ADODB.Connection
            Dim adors As New ADODB.Recordset
            Dim strSQL As String
            adocn.Open(StringResources.StringTable.GetString(196162) & _
            Application.StartupPath & StringResources.StringTable.GetString(196256), _
            "", "")
            strSQL = StringResources.StringTable.GetString(196344)
            adors.Open(strSQL, adocn, ADODB.CursorTypeEnum.adOpenStatic, _
                        ADODB.LockTypeEnum.adLockOptimistic)
            adors.AddNew()
            adors.Fields(StringResources.StringTable.GetString(196394)).Value = _
                    ex.Message()
            adors.Fields(StringResources.StringTable.GetString(196404)).Value = _
                    StringResources.StringTable.GetString(196412)
            adors.Fields(StringResources.StringTable.GetString(196438)).Value = Now
            adors.Update()
            adors.Close()
            adocn.Close()
            ' This method is Shared, so it uses the default formstatus instance. Repeated failures
            ' reuse that one window rather than opening new ones.
            formstatus.Show()
            formstatus.Label1.Text = StringResources.StringTable.GetString(196450) & ex.Message()
            ' The label is centred by hand. With a 400-wide form and a 200-wide label, Left is
            ' (400 - 200) / 2 = 100. An odd difference such as 201 gives 100.5, which rounds to
            ' even, so Left is 100.
            formstatus.Label1.Left = (formstatus.Width - formstatus.Label1.Width) / 2
            formstatus.button_OK.Visible = True
        End Try
    End Function


    ''' <summary>
    ''' Posts a form-encoded body and returns the decoded reply. On failure it takes the same path
    ''' as SendGetRequest: it returns an empty string, logs a database row and shows the default
    ''' formstatus window.
    ''' </summary>
    Public Shared Function SendDataByPost(ByVal Url As String, ByVal Referer As String, ByVal charset As String, ByVal postDataStr As String, ByRef cookie As CookieContainer) As String
        Dim request As HttpWebRequest = CType(WebRequest.Create(Url), HttpWebRequest)
        If cookie.Count = 0 Then
            request.CookieContainer = New CookieContainer()
            cookie = request.CookieContainer
        Else
            request.CookieContainer = cookie
        End If
        Try
            request.Method = StringResources.StringTable.GetString(196474)
            request.ContentType = StringResources.StringTable.GetString(196486)
            request.Referer = Referer
            request.Accept = StringResources.StringTable.GetString(196556)
            request.UserAgent = StringResources.StringTable.GetString(196636)
            request.KeepAlive = True
            ' ContentLength has to be set before GetRequestStream is called: the count of bytes the
            ' writer below writes in its encoding, not of characters.
            request.ContentLength = Encoding.GetEncoding(StringResources.StringTable.GetString(196780)).GetByteCount(postDataStr) '定义请求长度
            ' The body is written in the same resource-named encoding used for ContentLength
            ' above, so the declared length matches the bytes sent.
            Dim requestStream As Stream = request.GetRequestStream() '实例化流对象
            Dim writer As New StreamWriter(requestStream, Encoding.GetEncoding( _
            StringResources.StringTable.GetString(196780)))
            writer.Write(postDataStr) '写入参数
            ' Closing the writer flushes the body and ends the request stream; GetResponse needs
            ' that before it can send.
            writer.Close()

            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Dim responseStream As Stream = response.GetResponseStream()
            ' The reply is decoded with the charset argument, which can differ from the encoding
            ' the body was written in.
            Dim reader As New StreamReader(responseStream, Encoding.GetEncoding(charset))
            Dim pcontent As String = reader.ReadToEnd()

            reader.Close()
            responseStream.Close()
            SendDataByPost = pcontent
        Catch e2 As Exception
            SendDataByPost = ""
            Dim adoncn As New ADODB.Connection
            Dim adors As New ADODB.Recordset
            Dim strSQL As String
            ' This logs the same three-field database row as the GET path, with its own fixed
            ' text.
            adoncn.Open(StringResources.StringTable.GetString(196948) & _
            Application.StartupPath & StringResources.StringTable.GetString(197042), "", "")
            strSQL = StringResources.StringTable.GetString(197130)
            adors.Open(strSQL, adoncn, ADODB.CursorTypeEnum.adOpenStatic, _
                  ADODB.LockTypeEnum.adLockOptimistic)
            adors.AddNew()
            adors.Fields(StringResources.StringTable.GetString(197180)).Value = e2.Message()
            adors.Fields(StringResources.StringTable.GetString(197190)).Value = StringResources.StringTable.GetString(197198)
            adors.Fields(StringResources.StringTable.GetString(197226)).Value = Now
            adors.Update()
            adors.Close()
            adoncn.Close()

            formstatus.Show()
            formstatus.Label1.Text = StringResources.StringTable.GetString(197238) & e2.Message()
            formstatus.Label1.Left = (formstatus.Width - formstatus.Label1.Width) / 2
            formstatus.button_OK.Visible = True

        End Try

    End Function

    ''' <summary>
    ''' Fetches a page, reads its date and time fields, moves the time 17 seconds ahead and returns
    ''' only the date part. Any parse or network error gives an empty string.
    ''' </summary>
    Private Function GetServerDate() As String
        '获取中国当前时间，以中国东八区为准
        Dim cookies As CookieContainer = New CookieContainer()
        Dim dayValue As Int16, result As String
        Dim hourValue As Int16, monthValue As Int16, minuteValue As Int16, secondValue As Int16, yearValue As Int16
        Try
            ' An empty html, from a failed GET, makes ExtractBetween return empty text. CShort
            ' then throws on it, which sends control to the Catch.
            Dim html As String = SendGetRequest(StringResources.StringTable.GetString(197268), StringResources.StringTable.GetString(197344), _
            StringResources.StringTable.GetString(197404), cookies, "")
            yearValue = CShort(ExtractBetween(html, StringResources.StringTable.GetString(197420), StringResources.StringTable.GetString(197436)))
            monthValue = CShort(ExtractBetween(html, StringResources.StringTable.GetString(197442), StringResources.StringTable.GetString(197460)))
            dayValue = CShort(ExtractBetween(html, StringResources.StringTable.GetString(197466), StringResources.StringTable.GetString(197480)))
            hourValue = CShort(ExtractBetween(html, StringResources.StringTable.GetString(197486), StringResources.StringTable.GetString(197500)))
            minuteValue = CShort(ExtractBetween(html, StringResources.StringTable.GetString(197506), StringResources.StringTable.GetString(197520)))
            ' The 17 is added before any carrying. For example, a read second of 50 becomes 67.
            secondValue = CShort(ExtractBetween(html, StringResources.StringTable.GetString(197526), StringResources.StringTable.GetString(197540))) + 17
            ' Carries ripple upward only as far as needed. From 23:59:50 on 31 January, seconds go
            ' 67 to 7, minutes 60 to 0, hours 24 to 0 and the day 32 to 1 February.
            If (secondValue >= 60) Then
                secondValue = secondValue - 60
                minuteValue = minuteValue + 1
                If (minuteValue >= 60) Then
                    minuteValue = minuteValue - 60
                    hourValue = hourValue + 1
                    ' Hours can reach at most 23 + 1 here, so the equality test is enough.
                    If hourValue = 24 Then
                        hourValue = hourValue - 24
                        dayValue = dayValue + 1
                        ' For 31-day months, day 32 rolls to the 1st of the next month. From
                        ' December, day 32 also rolls the year, so 31 December becomes 1 January
                        ' of the next year.
                        If ((monthValue = 1) Or (monthValue = 3) Or (monthValue = 5) Or (monthValue = 7) Or (monthValue = 8) Or (monthValue = 10) Or (monthValue = 12)) Then
                            If dayValue = 32 Then
                                monthValue = monthValue + 1
                                dayValue = 1
                                If monthValue = 13 Then
                                    yearValue = yearValue + 1
                                    monthValue = 1
                                End If
                            End If
                        ElseIf monthValue = 2 Then
                            ' For February the rollover is tested only at day 29.
                            If dayValue = 29 Then
                                monthValue = monthValue + 1
                                dayValue = 1
                            End If
                        ElseIf ((monthValue = 4) Or (monthValue = 6) Or (monthValue = 9) Or (monthValue = 11)) Then
                            If dayValue = 31 Then
                                monthValue = monthValue + 1
                                dayValue = 1
                            End If
                        End If
                    End If
                End If
            End If

            ' Year, month and day are joined with resource separators. The time fields are used
            ' only for carrying and are dropped from the result.
            result = yearValue & StringResources.StringTable.GetString(197546) & monthValue & StringResources.StringTable.GetString(197552) & dayValue
        Catch ex As Exception
            result = ""
            Dim adocn As New ADODB.Connection
            Dim adors As New ADODB.Recordset
            Dim strSQL As String
            adocn.Open(StringResources.StringTable.GetString(197710) & _
            Application.StartupPath & StringResources.StringTable.GetString(197804), "", "")
            strSQL = StringResources.StringTable.GetString(197892)
            adors.Open(strSQL, adocn, ADODB.CursorTypeEnum.adOpenStatic, _
                  ADODB.LockTypeEnum.adLockOptimistic)
            adors.AddNew()
            adors.Fields(StringResources.StringTable.GetString(197942)).Value = ex.Message()
            adors.Fields(StringResources.StringTable.GetString(197952)).Value = StringResources.StringTable.GetString(197960)
            adors.Fields(StringResources.StringTable.GetString(197984)).Value = Now
            adors.Update()
            adors.Close()
            adocn.Close()
            ' Unlike the Shared senders, this instance method opens a new status window for each
            ' error.
            ShowStatusMessage(StringResources.StringTable.GetString(197996) & ex.Message())
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Returns the text between the first startMarker and the next endMarker after it. It returns
    ''' empty when startMarker is absent.
    ''' </summary>
    Private Function ExtractBetween(ByVal text As String, ByVal startMarker As String, ByVal endMarker As String) As String
        '选取文本
        On Error Resume Next
        Dim found As String
        Dim startPos As Integer = 1
        Dim endPos As Integer = 1

        ' InStr is 1-based and returns 0 when the marker is not found.
        startPos = InStr(startPos, text, startMarker)
        If startPos = 0 Then
            ExtractBetween = ""
            Exit Function
        End If
        ' The search for the end marker starts just past the start marker, so a marker pair that
        ' repeats the same text does not match itself.
        endPos = InStr(startPos + Len(startMarker), text, endMarker)
        ' The -1 converts InStr's 1-based position to Substring's 0-based index. For "a<b>12</b>"
        ' with markers "<b>" and "</b>": startPos is 2, the content starts at 5 and endPos is 7,
        ' so this is Substring(4, 2), which is "12". If endMarker is missing, endPos is 0 and
        ' Substring raises an error. On Error Resume Next skips that error, so found stays Nothing
        ' and Nothing is returned.
        found = text.Substring(startPos + Len(startMarker) - 1, endPos - (startPos + Len(startMarker)))
        ExtractBetween = found
    End Function

    '采用BASE64进行编码
    Private Function ToBase64(ByVal value As Object) As String
        '字符串 -> Base64字符串
        If StringResources.StringTable.IsEnabled(1172) Then
        Else
            ' A DBNull is replaced by a resource string only while resource flag 1172 is off. When
            ' the flag is on, DBNull goes straight to GetBytes.
            If IsDBNull(value) Then
                value = StringResources.StringTable.GetString(198022)
            End If
        End If
        ' The bytes come from Encoding.Default, the system's ANSI code page, so the same text can
        ' encode differently on machines with other locales.
        ToBase64 = Convert.ToBase64String(Encoding.Default.[GetBytes](value))
    End Function


    '采用BASE64解码
    Private Function FromBase64(ByVal value As Object) As String
        'Base64字符串 -> 字符串
        If IsDBNull(value) Then
            value = StringResources.StringTable.GetString(198048)
        End If
        ' Decoding uses an encoding named in the resource table, not the Encoding.Default used by
        ' ToBase64.
        FromBase64 = Encoding.GetEncoding(StringResources.StringTable.GetString(198060)).GetString(Convert.FromBase64String(value))
    End Function

    ''' <summary>
    ''' Pressing Enter in either the user name box or the password box signs in as if the login
    ''' button were clicked.
    ''' </summary>
    Private Sub OnInputKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _usernameBox.KeyDown, _passwordBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            LoginButtonClick(sender, e)
        Else
            Exit Sub
        End If
    End Sub


    Private Sub login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 记住密码: what the last ticked sign-in kept comes back into the boxes.
        _usernameBox.Text = My.Settings.LoginUser
        _passwordBox.Text = My.Settings.LoginPassword
        ' The remember box comes back ticked exactly when a user name was saved. An unticked
        ' sign-in saves empty values, so it starts unticked next time.
        _rememberCheckBox.Checked = (My.Settings.LoginUser <> "")
    End Sub

    Private Sub LoginButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _loginButton.Click
        ' Or evaluates both tests; either box being empty stops the sign-in before anything is
        ' sent or saved.
        If _usernameBox.Text = "" Or _passwordBox.Text = "" Then
            _statusLabel.Text = "用户名和密码不能为空"
            Exit Sub
        End If
        ' Kept in the user's settings, which the application saves on exit; unticked clears them.
        My.Settings.LoginUser = If(_rememberCheckBox.Checked, _usernameBox.Text, "")
        My.Settings.LoginPassword = If(_rememberCheckBox.Checked, _passwordBox.Text, "")
        Dim cookie As New CookieContainer()
        ' The page URL doubles as the referer. The body carries the user name, the password and
        ' the value from _pcInfoProvider.GetCpuID(), joined as they are, and the reply is read as
        ' gb2312.
        Dim reply As String = RegistrationForm.SendDataByPost(My.Settings.SignInUrl, My.Settings.SignInUrl, "gb2312", _
            "&username=" & _usernameBox.Text & "&password=" & _passwordBox.Text & "&sCmCode=" & _pcInfoProvider.GetCpuID(), cookie)
        ' A failed post yields an empty reply, so result is empty there. A reply without a closing
        ' tag yields Nothing, which VB compares as equal to "".
        Dim result As String = ExtractBetween(reply, "<result>", "</result>")
        ' Success is judged by "True" appearing anywhere in the reply, not only inside the result
        ' tag.
        If InStr(reply, "True") <> 0 Then
            ' A granted sign-in's result is the list of sites the account may use; Form1 hands it on.
            pbweb = result
            ' The window is hidden rather than closed, so FormClosed, and with it
            ' Application.Exit, does not fire on a successful sign-in.
            Me.Hide()
            Form1.Show()
        ElseIf result <> "" Then
            ' A refusal with a message inside the result tag shows just that message.
            _statusLabel.Text = result
        Else
            ' With no tagged message, the whole reply follows the failure text. After a network
            ' error the reply is empty, so only the failure text shows.
            _statusLabel.Text = "登录失败" & reply
        End If
    End Sub

    ''' <summary>
    ''' Application.Exit closes every open form, including any status windows.
    ''' </summary>
    Private Sub CancelButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _cancelButton.Click, MyBase.FormClosed
        ' 退出, or closing this window while the welcome window is hidden, ends the program.
        Application.Exit()
    End Sub

    Private Sub ShowStatusMessage(ByVal message As String)
        ' Each call makes its own window, so several messages can be open at once, each with its
        ' own OK button.
        Dim statusForm As New formstatus()
        statusForm.Show()

        statusForm.Label1.Text = message
        statusForm.Label1.Left = (statusForm.Width - statusForm.Label1.Width) / 2
        statusForm.button_OK.Visible = True
    End Sub
End Class
