' Reads the stored registration settings from a local Access database when loading, fills the form
' from the first record, and, when a table name is stored, turns it into an encrypted token that
' it posts to a remote serial service to get an activation key. Shared helpers send POST, GET and
' raw-byte GET requests through a cookie container passed by reference, so cookies set by one call
' go out with the next call that is given the same container. The load routine and the three
' request helpers catch failures, write them to a log database and report them on screen, so a
' failed request comes back as an empty result. A small helper returns the text between two
' markers.
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Text
Imports System.Net
Imports ADODB

Partial Public Class Form3
    Inherits Form

    ''' <summary>
    ''' Supplies the CPU ID and the EnRijdeal encryption used to build the token sent to the serial
    ''' service.
    ''' </summary>
    Private _pcInfo As New getpcinfo
    ''' <summary>
    ''' Read from the "tjyuser" column; when empty or missing, no activation request is sent.
    ''' </summary>
    Private TableName As String
    ''' <summary>
    ''' Read from the "tjyauto" column of the same config record.
    ''' </summary>
    Private CounterField As String
    Private _cachedText3 As String
    ''' <summary>
    ''' Holds the encrypted, encoded token that is posted to the serial service.
    ''' </summary>
    Private _cachedText4 As String
    ''' <summary>
    ''' Raw response body from the serial service, or "" when no table name is stored or the request
    ''' fails.
    ''' </summary>
    Private _activationKey As String

    Private Sub LoadStoredSettings(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Starts empty, so PostRequest swaps in a container of its own and hands it back through
        ' the ByRef argument.
        Dim CookieContainer As New CookieContainer

        Dim Conn As Connection
        Dim Rs As Recordset
        Dim sqlcmd As String

        Conn = New ADODB.Connection
        Rs = New ADODB.Recordset

        '获取用户的机器码 
        _cachedText3 = _pcInfo.GetCpuID

        ' Without a CPU ID a fixed fallback string is used, so later steps never see an empty
        ' machine code.
        If _cachedText3 = "" Then
            _cachedText3 = "012345678901234567"

        End If

        Try
            Conn.Open("provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & Application.StartupPath & "\config\config.mdb")
            sqlcmd = "select * from config"
            Rs.Open(sqlcmd, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' Both flags false means the recordset has at least one row; only that first row is
            ' read, and with no rows the label and both buttons are hidden.
            If Not Rs.EOF And Not Rs.BOF Then
                ' Each column is checked for DBNull because converting DBNull to a String raises
                ' an exception.
                If Not IsDBNull(Rs.Fields("注册邮箱").Value) Then
                    Me.GetInputTextBox12().Text = Rs.Fields("注册邮箱").Value
                Else
                    Me.GetInputTextBox12().Text = ""
                End If

                If Not IsDBNull(Rs.Fields("密码").Value) Then
                    Me.GetInputTextBox11().Text = Rs.Fields("密码").Value
                Else
                    Me.GetInputTextBox11().Text = ""
                End If

                If Not IsDBNull(Rs.Fields("tjyuser").Value) Then
                    TableName = Rs.Fields("tjyuser").Value
                Else
                    TableName = ""
                End If

                If Not IsDBNull(Rs.Fields("tjyauto").Value) Then
                    CounterField = Rs.Fields("tjyauto").Value
                Else
                    CounterField = ""
                End If

                ' The buttons are enabled only when a config record exists.
                Me.GetButton1().Enabled = True
                Me.GetButton2().Enabled = True
            Else
                GetLabel7().Visible = False
                Me.GetButton1().Visible = False
                Me.GetButton2().Visible = False
            End If

            Rs.Close()
            Conn.Close()


            ' TableName is still Nothing when the table had no rows; Visual Basic compares Nothing
            ' equal to "", so that case also skips the request.
            If TableName <> "" Then
                ' The order matters: "www" is prefixed to the encoded table name, that string is
                ' encrypted with the value from BuildAdjustedTimestamp and the key, and the
                ' encrypted result is encoded again so the posted body is plain text.
                _cachedText4 = "www" & Form4.EncodeToBase64(TableName)
                _cachedText4 = Form4.EncodeToBase64(_pcInfo.EnRijdeal(_cachedText4, BuildAdjustedTimestamp(), "YOUR_ENCRYPTION_KEY"))
                ' The whole response body becomes the activation key as is; PostRequest returns ""
                ' on any failure, so the key is then empty.
                _activationKey = PostRequest("http://www.serialservice.example/serialnumber/index.php/home/index/regtjymail/yzmpin/", "http://www.serialservice.example/serialnumber/index.php?s=/home/Index/yzm", "utf-8", "" & _cachedText4 & "", CookieContainer)
            Else
                _activationKey = ""
            End If

        Catch ex As Exception

            ' State 1 is the ADO open state; the connection must be closed before the same object
            ' is reopened on the log database, since opening an already open connection raises an
            ' error.
            If Conn.State = 1 Then
                Conn.Close()
            End If
            Conn.Open("provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & Application.StartupPath & "\config\log.mdb")
            sqlcmd = "select * from log"
            Rs.Open(sqlcmd, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' AddNew followed by Update appends exactly one log row with the message, its source
            ' and the current time.
            Rs.AddNew()

            Rs.Fields("wrongmessage").Value = ex.Message
            Rs.Fields("fromwhere").Value = "Form3"
            Rs.Fields("times").Value = Now()
            Rs.Update()
            '记录该日志以方便维护 
            Rs.Close()
            Conn.Close()
            ' The form stays open after the error; the message is shown and loading stops here.
            Me.ShowStatusMessage("Form3_Load:" & ex.Message)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Matches case-insensitively and replaces every match, not only the first; the pattern is
    ''' compiled anew on each call.
    ''' </summary>
    Private Function RegexReplace(ByVal mPageContent As String, ByVal mPattern As String, ByVal mReplaceString As String) As String
        Dim reg_del As New Regex(mPattern, RegexOptions.IgnoreCase)
        Return reg_del.Replace(mPageContent, mReplaceString)
    End Function

    ''' <summary>
    ''' Posts postdata as a form-encoded body to url with the given referer and decodes the reply
    ''' using the encoding named by sitecode, returning the body or "" on failure.
    ''' </summary>
    Private Shared Function PostRequest(ByVal url As String, _
                                     ByVal referer As String, _
                                     ByVal sitecode As String, _
                                     ByVal postdata As String, _
                                     ByRef CookieContainer As System.Net.CookieContainer) As String
        Dim request As System.Net.HttpWebRequest 'HttpWebRequest

        request = System.Net.WebRequest.Create(url) '连接到URL 

        '定义CookieContainer  
        If CookieContainer.Count = 0 Then
            ' An empty container is replaced by a new one and written back to the caller; a
            ' non-empty one is shared, so cookies from earlier replies are sent and new ones are
            ' stored in it.
            request.CookieContainer = New System.Net.CookieContainer()
            CookieContainer = request.CookieContainer
        Else
            request.CookieContainer = CookieContainer
        End If

        Dim tjycontent As String = ""
        '定义tjycontent 
        Try
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.Referer = referer
            request.Accept = "text/xml,text/javascript,text/html"
            request.UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.1.4322)"
            request.KeepAlive = True
            request.ContentLength = postdata.Length
            Dim requestStream As Stream = request.GetRequestStream()
            Dim responseStream As Stream
            Dim responseReader As StreamReader
            ' UTF-8 without a byte-order mark, so the body is the ContentLength bytes set above.
            Dim requestWriter As New StreamWriter(requestStream, New UTF8Encoding(False))
            requestWriter.Write(postdata)
            requestWriter.Close()
            Dim myHttpWebResponse As HttpWebResponse
            ' GetResponse throws for error status codes and network failures, which sends control
            ' to the Catch block below.
            myHttpWebResponse = request.GetResponse()    '远程HTTP服务器返回的HTTP回复 
            responseStream = myHttpWebResponse.GetResponseStream
            ' sitecode must be an encoding name such as "utf-8"; an unknown name throws and is
            ' handled like any other failure.
            responseReader = New StreamReader(responseStream, Encoding.GetEncoding(sitecode))
            '远程HTTP服务器回复内容 
            Dim htmlLine As String = responseReader.ReadToEnd
            responseReader.Close()
            responseStream.Close()
            tjycontent = htmlLine      '返回获取到的数据 
        Catch ex As Exception
            ' Logs the failure to log\log.mdb tagged "postmethod" and shows the status form;
            ' tjycontent keeps its initial "".
            Dim Conn As Connection
            Dim Rs As Recordset
            Dim sqlcmd As String

            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset

            Conn.Open("provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & Application.StartupPath & "\log\log.mdb")
            sqlcmd = "select * from log"
            Rs.Open(sqlcmd, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            Rs.AddNew()

            Rs.Fields("wrongmessage").Value = ex.Message
            Rs.Fields("fromwhere").Value = "postmethod"
            Rs.Fields("times").Value = Now()
            Rs.Update()
            '记录该日志以方便维护 
            Rs.Close()
            Conn.Close()
            formstatus.Show()
            formstatus.GetStatusLabel8().Text = "服务器没有关系，您只需要检查发生错误处的代码即可：" & ex.Message
            ' Centres the label horizontally, e.g. a form 400 wide and a label 200 wide give Left
            ' = 100.
            formstatus.GetStatusLabel8().Left = (formstatus.Width - formstatus.GetStatusLabel8().Width) / 2
            formstatus.GetActionButton05().Visible = True
            ' Leaving the Try returns the empty string set before it.
            Exit Try
        End Try
        Return tjycontent
    End Function

    ''' <summary>
    ''' Same flow as PostRequest but sends a GET, with postdata appended to the URL as a query
    ''' string.
    ''' </summary>
    Friend Shared Function GetRequest(ByVal url As String, _
                                        ByVal referer As String, _
                                        ByVal sitecode As String, _
                                        ByRef CookieContainer As System.Net.CookieContainer, _
                                         ByVal postdata As String) As String

        Dim request As System.Net.HttpWebRequest 'HttpWebRequest

        request = System.Net.WebRequest.Create(url & If(postdata = "", "", "?") & postdata)  '连接到URL 

        '定义CookieContainer 
        If CookieContainer.Count = 0 Then
            request.CookieContainer = New System.Net.CookieContainer()
            CookieContainer = request.CookieContainer
        Else
            request.CookieContainer = CookieContainer
        End If

        Dim tjycontent As String = ""
        '定义tjycontent 
        Try
            request.Method = "GET"
            request.Referer = referer
            request.Accept = "text/xml,text/javascript,text/html"
            request.UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.1.4322)"
            request.KeepAlive = True
            Dim myHttpWebResponse As HttpWebResponse
            myHttpWebResponse = request.GetResponse()    '远程HTTP服务器返回的HTTP回复 
            Dim responseStream As Stream = myHttpWebResponse.GetResponseStream
            Dim responseReader As New StreamReader(responseStream, Encoding.GetEncoding(sitecode))
            '远程HTTP服务器回复内容 
            Dim htmlLine As String = responseReader.ReadToEnd
            responseReader.Close()
            responseStream.Close()
            tjycontent = htmlLine      '返回获取到的数据 
        Catch ex As Exception

            Dim Conn As Connection
            Dim Rs As Recordset
            Dim sqlcmd As String

            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset

            Conn.Open("provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & Application.StartupPath & "\log\log.mdb")
            sqlcmd = "select * from log"
            Rs.Open(sqlcmd, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            Rs.AddNew()

            Rs.Fields("wrongmessage").Value = ex.Message
            ' The "getmethod" tag marks the log row as coming from this helper.
            Rs.Fields("fromwhere").Value = "getmethod"
            Rs.Fields("times").Value = Now()
            Rs.Update()
            '记录该日志以方便维护 
            Rs.Close()
            Conn.Close()

            formstatus.Show()
            formstatus.GetStatusLabel8().Text = "服务器没有关系，您只需要检查发生错误处的代码即可：" & ex.Message
            formstatus.GetStatusLabel8().Left = (formstatus.Width - formstatus.GetStatusLabel8().Width) / 2
            formstatus.GetActionButton05().Visible = True
            Exit Try
        End Try
        Return tjycontent
    End Function

    ''' <summary>
    ''' Has no As clause, so it returns Object: a List(Of Byte) holding the response body on
    ''' success, or the String "" on failure, and callers must check which one they got.
    ''' </summary>
    Private Shared Function DownloadBytes(ByVal url As String, _
                                    ByVal referer As String, _
                                    ByVal sitecode As String, _
                                    ByRef CookieContainer As System.Net.CookieContainer, _
                                     ByVal postdata As String)

        Dim request As System.Net.HttpWebRequest 'HttpWebRequest

        request = System.Net.WebRequest.Create(url & If(postdata = "", "", "?") & postdata)  '连接到URL 

        '定义CookieContainer 
        If CookieContainer.Count = 0 Then
            request.CookieContainer = New System.Net.CookieContainer()
            CookieContainer = request.CookieContainer
        Else
            request.CookieContainer = CookieContainer
        End If

        Dim tjycontent As Object = ""
        '定义tjycontent 
        Try
            request.Method = "GET"
            request.Referer = referer
            request.Accept = "text/xml,text/javascript,text/html"
            request.UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.1.4322)"
            request.KeepAlive = True
            Dim myHttpWebResponse As HttpWebResponse
            myHttpWebResponse = request.GetResponse()    '远程HTTP服务器返回的HTTP回复 
            Dim responseStream As Stream = myHttpWebResponse.GetResponseStream
            Dim list As List(Of Byte) = New List(Of Byte)
            ' Reads one byte per pass until ReadByte returns -1 at the end of the stream.
            Do
                ' 循环一次从流中读取一个字节    
                Dim readbyte As Integer = responseStream.ReadByte()
                If readbyte = -1 Then
                    Exit Do
                Else
                    ' Here readbyte is always between 0 and 255, so narrowing it to Byte cannot
                    ' overflow.
                    list.Add(readbyte)
                End If
            Loop
            responseStream.Close()
            tjycontent = list                  '返回获取到的数据 
        Catch ex As Exception

            Dim Conn As Connection
            Dim Rs As Recordset
            Dim sqlcmd As String

            Conn = New ADODB.Connection
            Rs = New ADODB.Recordset

            Conn.Open("provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source=" & Application.StartupPath & "\log\log.mdb")
            sqlcmd = "select * from log"
            Rs.Open(sqlcmd, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            Rs.AddNew()

            Rs.Fields("wrongmessage").Value = ex.Message
            Rs.Fields("fromwhere").Value = "Getmethodb"
            Rs.Fields("times").Value = Now()
            Rs.Update()
            '记录该日志以方便维护 
            Rs.Close()
            Conn.Close()

            formstatus.Show()
            formstatus.GetStatusLabel8().Text = "服务器没有关系，您只需要检查发生错误处的代码即可：" & ex.Message
            formstatus.GetStatusLabel8().Left = (formstatus.Width - formstatus.GetStatusLabel8().Width) / 2
            formstatus.GetActionButton05().Visible = True
            Exit Try
        End Try
        Return tjycontent
    End Function

    ''' <summary>
    ''' Returns the text between the first occurrence of yin and the next occurrence of youtin after
    ''' it, e.g. y = "a[bc]d", yin = "[", youtin = "]" gives "bc".
    ''' </summary>
    Friend Shared Function ExtractBetween(ByVal y As String, _
                      ByVal yin As String, _
                      ByVal youtin As String) As Object
        ' With On Error Resume Next, any runtime error moves on to the next statement instead of
        ' propagating.
        On Error Resume Next

        Dim dhurl As String

        Dim intInfO As Integer = 1
        Dim intInfOA As Integer = 1

        intInfO = InStr(intInfO, y, yin)
        ' When the start marker is missing, the result is "".
        If intInfO = 0 Then
            ExtractBetween = ""
            Exit Function
        End If
        intInfOA = InStr(intInfO + Len(yin), y, youtin)

        ' InStr is 1-based and Substring is 0-based, hence the minus one: in the example, start 2
        ' plus marker length 1 minus 1 gives index 2, and length 5 - 3 gives 2. If the end marker
        ' is missing, intInfOA is 0, Substring throws, dhurl stays Nothing, and the function
        ' returns Nothing.
        dhurl = y.Substring(intInfO + Len(yin) - 1, intInfOA - (intInfO + Len(yin)))
        ExtractBetween = dhurl

        Exit Function

    End Function

End Class
