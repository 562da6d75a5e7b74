' Validates a six-field registration form: two digit-only passwords plus a confirmation, a 4 to 13
' character number, an email address and an 11-digit phone number. Each failure is shown in
' Label11, centred on the form. Each LostFocus handler repeats one field's checks as the user
' leaves it, and Button1_Click reruns them all in a fixed order, then screens every field against
' a word list. If nothing is flagged, it posts the values with the CPU id through SendDataByPost.
' When the reply contains both "True" and "100", a row holding PBKDF2 hashes of the passwords is
' added to the local Access database. Exception paths append the error message to a separate
' Access error database and pop up a formstatus window.
Imports System.IO
Imports System.Net

Public Class RegistrationForm
    Private Sub RegistrationForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' "/" yields a Double that is rounded when assigned to Left. For example, a 1920-pixel
        ' screen and a 500-pixel form give 960 - 250 = 710.
        Me.Left = (Screen.PrimaryScreen.Bounds.Width / 2) - (Me.Width / 2)
        Me.Top = (Screen.PrimaryScreen.Bounds.Height / 2) - (Me.Height / 2)
    End Sub
#Region "Sub_Button1"
    ''' <summary>
    ''' The checks run in a fixed order, and each failure sets Label11 and leaves with Exit Sub. The
    ''' network post and the database write are reached only when every check passes and no field
    ''' contains a listed word.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Temp is set to 1 only just before an Exit Sub, so it is still 0 whenever a later "If
        ' Temp = 0" test runs.
        Dim Temp As Integer
        Dim getpc As New getpcinfo               '获取电脑信息
        ' The container starts empty, so SendDataByPost replaces it with the request's own
        ' container through its ByRef parameter.
        Dim cookie As CookieContainer = New CookieContainer()
        ' conn and rs are declared outside the Try so the Catch block can test whether conn is
        ' open and reuse both objects for the error log.
        Dim conn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Try
            '---------密码二---------- 
            Label11.Text = ""
            Dim AA As Byte
            Dim i As Integer
            Dim RzK As String
            Dim p As Integer
            Dim F As Integer

            F = 0

            AA = 1
            p = Len(TextBox1.Text)
            ' Walks the text one character at a time, 1-based, with Mid. InStr returns 0 for any
            ' character that is not a digit. For "12a456", i = 3 finds "a", sets the message and
            ' exits. Empty text skips the loop and falls through to the length check.
            For i = AA To p
                RzK = Mid(TextBox1.Text, i, 1)
                F = InStr("0123456789", RzK)
                If F = 0 Then
                    Temp = 1
                    Label11.Text = "密码二中含有特殊字符"
                    Label11.Left = (Me.Width - Label11.Width) / 2
                    Exit Sub
                End If
            Next


            If Temp = 0 Then
                Label11.Text = ""
            End If

            ' The length must be from 6 to 14 inclusive. This runs after the digit scan, so "12a"
            ' reports the character message rather than the length message, while "12" passes the
            ' scan and fails here.
            If Len(TextBox1.Text) < 6 Or Len(TextBox1.Text) > 14 Then
                Label11.Text = "密码二长度必在在6-14位"
                Label11.Left = (Me.Width - Label11.Width) / 2
                Exit Sub
            Else
                Label11.Text = ""
            End If



            '---------密码----------
            AA = 1
            ' The same digit scan and 6 to 14 length rule, applied to TextBox2.
            p = Len(TextBox2.Text)
            For i = AA To p
                RzK = Mid(TextBox2.Text, i, 1)
                F = InStr("0123456789", RzK)
                If F = 0 Then
                    Temp = 1
                    Label11.Text = "密码中含有特殊字符"
                    Label11.Left = (Me.Width - Label11.Width) / 2
                    Exit Sub
                End If
            Next


            If Temp = 0 Then
                Label11.Text = ""
            End If

            If Len(TextBox2.Text) < 6 Or Len(TextBox2.Text) > 14 Then
                Label11.Text = "密码长度必在在6-14位"
                Label11.Left = (Me.Width - Label11.Width) / 2
                Exit Sub
            Else
                Label11.Text = ""
            End If


            '---------确认密码----------
            AA = 1
            ' The same digit scan and length rule again, for TextBox3, before it is compared with
            ' TextBox2.
            p = Len(TextBox3.Text)
            For i = AA To p
                RzK = Mid(TextBox3.Text, i, 1)
                F = InStr("0123456789", RzK)
                If F = 0 Then
                    Temp = 1
                    Label11.Text = "确认密码中含有特殊字符"
                    Label11.Left = (Me.Width - Label11.Width) / 2
                    Exit Sub
                End If
            Next


            If Temp = 0 Then
                Label11.Text = ""
            End If

            If Len(TextBox3.Text) < 6 Or Len(TextBox3.Text) > 14 Then
                Label11.Text = "确认密码长度必在在6-14位"
                Label11.Left = (Me.Width - Label11.Width) / 2
                Exit Sub
            Else
                Label11.Text = ""
            End If

            '-------密码与确认密码一致-------
            If TextBox2.Text <> TextBox3.Text Then
                Label11.Text = "密码与确认密码不一致"
                Label11.Left = (Me.Width - Label11.Width) / 2
                Exit Sub
            Else
                Label11.Text = ""
            End If


            '---------QQ----------
            If Len(TextBox4.Text) < 4 Or Len(TextBox4.Text) > 13 Then
                Label11.Text = "QQ号码不正确"
                Label11.Left = (Me.Width - Label11.Width) / 2
                Exit Sub
            Else
                Label11.Text = ""
            End If

            ' Runs only after the 4 to 13 length test. IsNumeric accepts any text that converts to
            ' a number, so "12.5" passes along with "12345".
            If Not IsNumeric(TextBox4.Text) Then
                Label11.Text = "QQ号码不正确"
                Label11.Left = (Me.Width - Label11.Width) / 2
                Exit Sub
            Else
                Label11.Text = ""
            End If

            '---------邮箱帐号----------
            If TextBox5.Text <> "" Then
                Label11.Text = ""
                ' An empty address gets its own "not filled in" message in the Else branch.
                ' Non-empty text must satisfy isRightEmailAccount.
                If Not isRightEmailAccount(TextBox5.Text) Then
                    Label11.Text = "邮箱输入不正确"
                    Label11.Left = (Me.Width - Label11.Width) / 2
                    Exit Sub
                Else
                    Label11.Text = ""
                End If
            Else
                Label11.Text = "邮箱未填写"
                Label11.Left = (Me.Width - Label11.Width) / 2
                Exit Sub
            End If

            '---------手机----------
            If Len(TextBox6.Text) <> 11 OrElse TextBox6.Text.Substring(0, 1) <> "1" Then
                Label11.Text = "手机号不正确"
                Label11.Left = (Me.Width - Label11.Width) / 2
                Exit Sub
            Else
                Label11.Text = ""
            End If
            ' Reached only for 11 characters beginning with "1". OrElse in the test above keeps
            ' Substring from running on empty text, since the length test already fails. For
            ' example, "12345678901" passes both tests.
            If Not IsNumeric(TextBox6.Text) Then
                Label11.Text = "手机号不正确"
                Label11.Left = (Me.Width - Label11.Width) / 2
                Exit Sub
            Else
                Label11.Text = ""
            End If

            ' An empty CPU id becomes "00000", so neither the posted sCmCode nor the stored CmCode
            ' is blank. The word checks that follow stop at the first field that matches. They
            ' show a message and skip the post without Exit Sub, because the submission sits in
            ' the final Else.
            Dim CpuID As String = getpc.GetCpuID()

            If CpuID = "" Then
                CpuID = "00000"
            End If

            '===============================================
            If (SensitizeWordduplicate(TextBox1.Text)) Then
                Label11.Text = "密码二中存在敏感词"
                Label11.Left = (Me.Width - Label11.Width) / 2
            ElseIf (SensitizeWordduplicate(TextBox2.Text)) Then '密码
                Label11.Text = "密码中存在敏感词"
                Label11.Left = (Me.Width - Label11.Width) / 2
            ElseIf (SensitizeWordduplicate(TextBox3.Text)) Then  '确认密码
                Label11.Text = "确认密码中存在敏感词"
                Label11.Left = (Me.Width - Label11.Width) / 2
            ElseIf (SensitizeWordduplicate(TextBox4.Text)) Then  'qq
                Label11.Text = "手机号中存在敏感词"
                Label11.Left = (Me.Width - Label11.Width) / 2
            ElseIf (SensitizeWordduplicate(TextBox5.Text)) Then  '邮箱
                Label11.Text = "邮箱中存在敏感词"
                Label11.Left = (Me.Width - Label11.Width) / 2
            ElseIf (SensitizeWordduplicate(TextBox6.Text)) Then  '手机号
                Label11.Text = "手机号中存在敏感词"
                Label11.Left = (Me.Width - Label11.Width) / 2
            Else
                '===============================================
                Dim regUrl As String = "http://www.promo.example/service/CooperationAction.do"   '商店服务器地址
                Dim regRef As String = "http://www.promo.example/service/user.tgz"   '注册页面
                ' regCharset only decodes the reply. SendDataByPost always encodes the request
                ' body as gb2312.
                Dim regCharset As String = "gb2312"   '页面编码
                Dim regData As String

                ' Builds the form body as name=value pairs joined by "&", starting with a leading
                ' "&" and ending with an empty m_Cmcodelong. The values are inserted exactly as
                ' typed.
                regData = "&pushpsw=" & TextBox1.Text + "&pushpswpu=" & TextBox2.Text + "&pushpswpuq=" & TextBox3.Text + "&Qqnum=" & TextBox4.Text + "&Emailnum=" & TextBox5.Text + "&Phonenum=" & TextBox6.Text + "&sCmCode=" & CpuID + "&m_Cmcodelong=" & ""

                ' Returns "" on any request failure. That empty text then goes to the final Else
                ' and blanks the label.
                Dim selectCMD As String = SendDataByPost(regUrl, regRef, regCharset, regData, cookie)
                ' Success needs the substring "True" anywhere in the reply, and a local row is
                ' written only if "100" also appears. A reply with "True" but no "100" still shows
                ' its result text, without touching the database.
                If InStr(selectCMD, "True") <> 0 Then
                    If InStr(selectCMD, "100") <> 0 Then
                        ' Opens the Access file through the ODBC Access driver, located in the DB
                        ' folder beside the executable.
                        conn.Open("DBQ=" & Application.StartupPath & "\DB\NORRADORLog.accdb;Driver={Microsoft Access Driver (*.accdb)};")
                        Dim strsql As String
                        strsql = "select * from  userlist "
                        ' Opens a static cursor with optimistic locking over the whole table.
                        ' AddNew and Update on it append exactly one row.
                        rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        rs.AddNew()
                        rs.Fields("username").Value = "n"
                        ' Each password is trimmed, then hashed with its own random salt. The
                        ' three stored strings therefore differ even though TextBox2 and TextBox3
                        ' are equal.
                        rs.Fields("Password").Value = HashPassword(Trim(TextBox1.Text))
                        rs.Fields("Passwordp").Value = HashPassword(Trim(TextBox2.Text))
                        rs.Fields("LastLoginpw").Value = HashPassword(Trim(TextBox3.Text))
                        rs.Fields("Qqnum").Value = Trim(TextBox4.Text)
                        rs.Fields("Phonenum").Value = Trim(TextBox6.Text)
                        ' CmCode stores the value getpc.EnRijdeal returns for the CPU id, not the
                        ' id itself.
                        rs.Fields("CmCode").Value = getpc.EnRijdeal(CpuID, "YOUR_KEY", "YOUR_IV")
                        rs.Fields("diqu1").Value = 0
                        rs.Fields("diqu2").Value = 0
                        rs.Update()
                        rs.Close()
                        conn.Close()
                    End If
                    ' Shows only the text between the result tags. See GetSubString for what
                    ' happens when the end tag is missing.
                    Label11.Text = GetSubString(selectCMD, "<result>", "</result>")
                    Label11.Left = (Me.Width - Label11.Width) / 2
                Else
                    ' A reply without "True" is shown verbatim, including the empty string that
                    ' SendDataByPost returns on failure.
                    Label11.Text = selectCMD
                    Label11.Left = (Me.Width - Label11.Width) / 2
                End If
            End If
            '===============================================
        Catch ex As Exception    ' Handle the exception
            ' State 1 is adStateOpen. Closing the connection first lets the same Connection object
            ' open the error database.
            If conn.State = 1 Then '关闭 
                conn.Close()
            End If

            ' Each error becomes one row in a separate file: the message in BBS, the literal text
            ' "null" in tgid, and the current time in month.
            conn.Open("DBQ=" & Application.StartupPath & "\DB\RTGerror.accdb;Driver={Microsoft Access Driver (*.accdb)};")
            Dim strsql As String
            strsql = "select * from  userlist "
            rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("BBS").Value = ex.Message
            rs.Fields("tgid").Value = "null"
            rs.Fields("month").Value = Now()
            rs.Update()
            rs.Close()
            conn.Close()
            ' Tipfof opens a fresh status window showing the message after the row is saved.
            Call Tipfof("操作提示:" + ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Posts a form-encoded body and returns the response text, or "" on any exception. If the
    ''' passed container is empty, a new one is created and handed back through the ByRef parameter.
    ''' Otherwise the caller's container is attached, so its cookies are sent and updated.
    ''' </summary>
    Public Shared Function SendDataByPost(ByVal Url As String, ByVal Referer As String, ByVal charset As String, ByVal postDataStr As String, ByRef cookie As CookieContainer) As String
        Dim objPage As HttpWebRequest = WebRequest.Create(Url)
        Dim sr As System.IO.StreamReader
        If cookie.Count = 0 Then
            objPage.CookieContainer = New CookieContainer()
            cookie = objPage.CookieContainer
        Else
            objPage.CookieContainer = cookie
        End If

        Try
            objPage.Method = "POST"
            objPage.ContentType = "application/x-www-form-urlencoded"
            objPage.Referer = Referer
            objPage.Accept = "*/*"
            objPage.UserAgent = "Mozilla/4.0 (compatible; MSIE 7.0; Windows NT 5.1; .NET4.0C; .NET4.0E)"
            objPage.KeepAlive = True
            ' ContentLength must equal the number of bytes the gb2312 StreamWriter writes, or the
            ' request fails. ASCII characters count one byte each and Chinese characters two, so
            ' "&Qqnum=12345" is 12 bytes.
            objPage.ContentLength = System.Text.Encoding.GetEncoding("gb2312").GetByteCount(postDataStr)
            Dim objRequestStream As Stream = objPage.GetRequestStream()

            Dim sw As StreamWriter = New StreamWriter(objRequestStream, System.Text.Encoding.GetEncoding("gb2312"))
            sw.Write(postDataStr)
            ' Closing the writer flushes the body and closes the request stream. Both must happen
            ' before GetResponse is called.
            sw.Close()
            Dim objResponse As HttpWebResponse = objPage.GetResponse
            Dim objStream As System.IO.Stream
            objStream = objResponse.GetResponseStream

            ' The reply is decoded with the caller's charset, which can differ from the gb2312
            ' used for the request.
            sr = New StreamReader(objStream, System.Text.Encoding.GetEncoding(charset))
            SendDataByPost = sr.ReadToEnd

            sr.Close()
            objStream.Close()
        Catch ex As Exception
            ' On failure the result is "" and the error is logged like the form's handlers do. The
            ' status shown here is the shared formstatus instance, not a new window as in Tipfof.
            SendDataByPost = ""
            Dim conn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            conn.Open("DBQ=" & Application.StartupPath & "\DB\RTGerror.accdb;Driver={Microsoft Access Driver (*.accdb)};")
            Dim strsql As String
            strsql = "select * from  userlist "
            rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("BBS").Value = ex.Message
            rs.Fields("tgid").Value = "null"
            rs.Fields("month").Value = Now()
            rs.Update()
            rs.Close()
            conn.Close()
            formstatus.Show()
            formstatus.Label8.Text = "出现了一个问题：" & ex.Message
            formstatus.Label8.Left = (formstatus.Width - formstatus.Label8.Width) / 2
            formstatus.Button2.Visible = True
        End Try
        Exit Function
    End Function
    ''' <summary>
    ''' Turns 1-based InStr positions into a 0-based Substring. For
    ''' "&lt;result&gt;ok&lt;/result&gt;", lPos1 = 1, and the search from 9 finds "&lt;/result&gt;"
    ''' at 11. Substring(8, 2) then gives "ok". A missing start tag returns "". A missing end tag
    ''' makes Substring fail under On Error Resume Next, so Result is never assigned and Nothing
    ''' comes back.
    ''' </summary>
    Private Function GetSubString(ByVal TARGPRO As String, ByVal StartStr As String, ByVal endStr As String) As Object
        On Error Resume Next
        Dim lPos1 As Integer
        Dim lPos2 As Integer
        Dim Result As String
        lPos1 = 1
        lPos2 = 1
        lPos1 = InStr(lPos1, TARGPRO, StartStr)
        If lPos1 = 0 Then
            GetSubString = ""
            Exit Function
        End If
        lPos2 = InStr(lPos1 + Len(StartStr), TARGPRO, endStr)
        Result = TARGPRO.Substring(lPos1 + Len(StartStr) - 1, lPos2 - (lPos1 + Len(StartStr)))
        GetSubString = Result
    End Function
#Region "Sub_TextBox1"
    ''' <summary>
    ''' Repeats Button1's digit scan and 6 to 14 length rule for TextBox1 as focus leaves it. It
    ''' updates Label11 without re-centring it.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        Dim Temp As Integer
        Try
            Dim AA As Byte, p As Integer, F As Integer, i As Integer
            Dim RzK As String

            F = 0

            AA = 1
            p = Len(TextBox1.Text)
            For i = AA To p
                RzK = Mid(TextBox1.Text, i, 1)
                F = InStr("0123456789", RzK)
                If F = 0 Then
                    Temp = 1
                    Label11.Text = "密码二中含有特殊字符"
                    Exit Sub
                End If
            Next


            If Temp = 0 Then
                Label11.Text = ""
            End If

            If Len(TextBox1.Text) < 6 Or Len(TextBox1.Text) > 14 Then
                Label11.Text = "密码二长度必在在6-14位"
            Else
                Label11.Text = ""
            End If
            Exit Sub
        Catch ex As Exception    ' Handle the exception
            Dim conn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            conn.Open("DBQ=" & Application.StartupPath & "\DB\RTGerror.accdb;Driver={Microsoft Access Driver (*.accdb)};")
            Dim strsql As String
            strsql = "select * from  userlist "
            rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("BBS").Value = ex.Message
            rs.Fields("tgid").Value = "null"
            rs.Fields("month").Value = Now()
            rs.Update()
            rs.Close()
            conn.Close()
            Call Tipfof("操作提示:" + ex.Message)
        End Try
    End Sub
#End Region
#Region "Sub_TextBox2"
    ''' <summary>
    ''' The same digit scan and length rule as Button1, for TextBox2 when it loses focus.
    ''' </summary>
    Private Sub TextBox2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox2.LostFocus
        Dim Temp As Integer
        Try
            Dim AA As Byte, p As Integer, i As Integer, F As Integer
            Dim RzK As String

            F = 0

            AA = 1
            p = Len(TextBox2.Text)
            For i = AA To p
                RzK = Mid(TextBox2.Text, i, 1)
                F = InStr("0123456789", RzK)
                If F = 0 Then
                    Temp = 1
                    Label11.Text = "密码中含有特殊字符"
                    Exit Sub
                End If
            Next


            If Temp = 0 Then
                Label11.Text = ""
            End If

            If Len(TextBox2.Text) < 6 Or Len(TextBox2.Text) > 14 Then
                Label11.Text = "密码长度必在在6-14位"
            Else
                Label11.Text = ""
            End If
            Exit Sub
        Catch ex As Exception    ' Handle the exception
            Dim conn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            conn.Open("DBQ=" & Application.StartupPath & "\DB\RTGerror.accdb;Driver={Microsoft Access Driver (*.accdb)};")
            Dim strsql As String
            strsql = "select * from  userlist "
            rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("BBS").Value = ex.Message
            rs.Fields("tgid").Value = "null"
            rs.Fields("month").Value = Now()
            rs.Update()
            rs.Close()
            conn.Close()
            Call Tipfof("操作提示:" + ex.Message)
        End Try
    End Sub
#End Region
#Region "Sub_TextBox3"
    ''' <summary>
    ''' Checks only digits and equality with TextBox2. The 6 to 14 length rule for TextBox3 is
    ''' enforced in Button1_Click.
    ''' </summary>
    Private Sub TextBox3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.LostFocus
        Dim Temp As Integer
        Try
            Dim AA As Byte
            Dim i As Integer
            Dim RzK As String
            Dim p As Integer
            Dim F As Integer
            F = 0

            AA = 1
            p = Len(TextBox3.Text)
            For i = AA To p
                RzK = Mid(TextBox3.Text, i, 1)
                F = InStr("0123456789", RzK)
                If F = 0 Then
                    Temp = 1
                    Label11.Text = "确认密码中含有特殊字符"
                    Exit Sub
                End If
            Next


            If Temp = 0 Then
                Label11.Text = ""
            End If

            '-------密码与确认密码一致-------
            If TextBox2.Text <> TextBox3.Text Then
                Label11.Text = "密码与确认密码不一致"
            Else
                Label11.Text = ""
            End If
            Exit Sub
        Catch ex As Exception    ' Handle the exception
            Dim conn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            conn.Open("DBQ=" & Application.StartupPath & "\DB\RTGerror.accdb;Driver={Microsoft Access Driver (*.accdb)};")
            Dim strsql As String
            strsql = "select * from  userlist "
            rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("BBS").Value = ex.Message
            rs.Fields("tgid").Value = "null"
            rs.Fields("month").Value = Now()
            rs.Update()
            rs.Close()
            conn.Close()
            Call Tipfof("操作提示:" + ex.Message)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' IsNumeric is tested only when the length is from 4 to 13, matching the order in
    ''' Button1_Click.
    ''' </summary>
    Private Sub TextBox4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox4.LostFocus
        Try
            If Len(TextBox4.Text) < 4 Or Len(TextBox4.Text) > 13 Then
                Label11.Text = "QQ号码不正确"
            Else
                Label11.Text = ""
                If Not IsNumeric(TextBox4.Text) Then
                    Label11.Text = "QQ号码不正确"
                Else
                    Label11.Text = ""
                End If
            End If
            Exit Sub
        Catch ex As Exception    ' Handle the exception
            Dim conn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            conn.Open("DBQ=" & Application.StartupPath & "\DB\RTGerror.accdb;Driver={Microsoft Access Driver (*.accdb)};")
            Dim strsql As String
            strsql = "select * from  userlist "
            rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("BBS").Value = ex.Message
            rs.Fields("tgid").Value = "null"
            rs.Fields("month").Value = Now()
            rs.Update()
            rs.Close()
            conn.Close()
            Call Tipfof("操作提示:" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Blank and malformed addresses get different messages, as in Button1_Click.
    ''' </summary>
    Private Sub TextBox5_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.LostFocus
        Try
            If TextBox5.Text <> "" Then
                Label11.Text = ""
                If Not isRightEmailAccount(TextBox5.Text) Then
                    Label11.Text = "邮箱输入不正确"
                Else
                    Label11.Text = ""
                End If
            Else
                Label11.Text = "邮箱未填写"
            End If
            Exit Sub
        Catch ex As Exception    ' Handle the exception
            Dim conn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            conn.Open("DBQ=" & Application.StartupPath & "\DB\RTGerror.accdb;Driver={Microsoft Access Driver (*.accdb)};")
            Dim strsql As String
            strsql = "select * from  userlist "
            rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("BBS").Value = ex.Message
            rs.Fields("tgid").Value = "null"
            rs.Fields("month").Value = Now()
            rs.Update()
            rs.Close()
            conn.Close()
            Call Tipfof("操作提示:" + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' OrElse stops Substring(0, 1) from running on empty text, because Len &lt;&gt; 11 already
    ''' decides the test.
    ''' </summary>
    Private Sub TextBox6_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.LostFocus

        Try
            If Len(TextBox6.Text) <> 11 OrElse TextBox6.Text.Substring(0, 1) <> "1" Then
                Label11.Text = "手机号不正确"
            Else
                Label11.Text = ""
                If Not IsNumeric(TextBox6.Text) Then
                    Label11.Text = "手机号不正确"
                Else
                    Label11.Text = ""
                End If
            End If
            Exit Sub
        Catch ex As Exception    ' Handle the exception
            Dim conn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            conn.Open("DBQ=" & Application.StartupPath & "\DB\RTGerror.accdb;Driver={Microsoft Access Driver (*.accdb)};")
            Dim strsql As String
            strsql = "select * from  userlist "
            rs.Open(strsql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("BBS").Value = ex.Message
            rs.Fields("tgid").Value = "null"
            rs.Fields("month").Value = Now()
            rs.Update()
            rs.Close()
            conn.Close()
            Call Tipfof("操作提示:" + ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Splits the word list on ";" and returns True at the first word found anywhere inside Str.
    ''' Empty input gives 0 from every InStr and returns False.
    ''' </summary>
    Private Function SensitizeWordduplicate(ByVal Str As String) As Boolean 'Boolean类型,需要返回值
        Dim EStr As String = "傻逼;你妈;你妹;操你妈"
        Dim strs() As String = Split(EStr, ";")
        For i As Short = 0 To UBound(strs)
            If InStr(Str, strs(i)) <> 0 Then Return True
        Next i
        Return False
    End Function
    Private Function HashPassword(ByVal password As String) As String
        ' Salted PBKDF2, so no password is kept readable in the local database: salt and hash in
        ' Base64, joined by ":".
        Dim kdf As New System.Security.Cryptography.Rfc2898DeriveBytes(password, 16, 10000)
        ' Uses a 16-byte random salt, 10000 iterations and a 32-byte key. In Base64 these are 24
        ' and 44 characters, so each stored value is 69 characters long.
        Return Convert.ToBase64String(kdf.Salt) & ":" & Convert.ToBase64String(kdf.GetBytes(32))
    End Function
    Private Function isRightEmailAccount(ByVal email As String) As Boolean
        If InStr(1, email, "@") > 1 Then
            If InStr(InStr(1, email, "@"), email, ".") And (InStr(InStr(1, email, "@"), email, ".") - InStr(1, email, "@") > 1) And (email.Substring(email.Length - 1, 1) <> ".") Then
                isRightEmailAccount = True
            Else
                isRightEmailAccount = False
            End If
        Else
            isRightEmailAccount = False
        End If
    End Function

    ''' <summary>
    ''' Hiding rather than closing keeps FormClosed from firing, so the program stays running while
    ''' the login window is shown.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Hide()
        login.Show()
    End Sub

    Private Sub RegistrationForm_FormClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.FormClosed
        ' The welcome window is hidden behind this one: closing this window ends the program.
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Creates a new formstatus window on each call, so repeated errors each get their own window,
    ''' with Button2 made visible.
    ''' </summary>
    Private Sub Tipfof(ByVal Ftxt As String)
        Dim tipss As New formstatus
        tipss.Show()
        tipss.Label8.Text = Ftxt
        tipss.Label8.Left = (tipss.Width - tipss.Label8.Width) / 2
        tipss.Button2.Visible = True
    End Sub
End Class
