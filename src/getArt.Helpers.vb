' Helpers for getArt that fetch web pages by HTTP GET or form POST, cut text out of the returned
' HTML, and rewrite it. GetPageWithCookies and SendDataByPost share one CookieContainer that the
' caller passes by reference, so cookies from one request are sent with the next. Most helpers
' catch their own exceptions, return an empty result, and add a row to the daylog table of the
' Access database beside the executable; the Type column records which kind of helper failed.
' RecordJobAndLog uses Job.mdb instead and marks a slot of Form1.Closejobitem when it finishes.
Imports System.IO
Imports System.Text
Partial Public Class getArt
    ''' <summary>
    ''' Opens the Log and History rows whose butime equals the given time in Job.mdb, then sets
    ''' Form1.Closejobitem(idx) to -1. That flag is set only when no exception occurs; on failure
    ''' the slot keeps its value and the message is written to daylog with Type "Log".
    ''' </summary>
    Private Sub RecordJobAndLog(ByVal butime As DateTime, ByVal idx As Int16)
        Dim con As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim sStr As String
        Try
            con.Open("PROVIDER=Microsoft.JET.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Job.mdb")

            ' The time is wrapped in # so Jet reads it as a date literal; it is formatted by the
            ' current culture's DateTime-to-String conversion.
            sStr = "select * from Log where butime=#" & butime & "#"
            rs.Open(sStr, con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            rs.Close()

            sStr = "select * from History where butime=#" & butime & "#"
            rs.Open(sStr, con, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)


            con.Close()
            Form1.Closejobitem(idx) = -1
        Catch ex As Exception
            If con.State = ADODB.ObjectStateEnum.adStateOpen Then
                con.Close()
            End If
            ' The logging in this Catch has no handler of its own, so an error here, such as a
            ' missing log.mdb, goes to the caller.
            con.Open("PROVIDER=Microsoft.JET.OLEDB.4.0;Data Source=" & Application.StartupPath & "\log.mdb")
            sStr = "select * from daylog"
            rs.Open(sStr, con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs("Note").Value = ex.Message
            rs("Type").Value = "Log"
            rs("applydate").Value = Now
            rs.Update()
            rs.Close()
            con.Close()

        End Try

    End Sub
    ''' <summary>
    ''' Inserts insertText right after every "&lt;input" and "&lt;/input" whose text up to the next
    ''' "&gt;" has no "/". For example, with insertText " x", "&lt;/input&gt;" becomes "&lt;/input
    ''' x&gt;". Matching is case-sensitive, so "&lt;INPUT" is left alone. On any exception it
    ''' returns "" and logs with Type "Job".
    ''' </summary>
    Private Function GetContents(ByVal sorgu As String, ByVal insertText As String) As Object
        Try

            Dim oMatch As Integer
            Dim oMatchD As Integer
            Dim iCounter As Integer = 1
            Dim iOffset As Integer = 1
            Dim aKeyWord As String
            Dim myKeyWord As String = "input"

            Do
                'Open by <aTagName> and Close by </aTagName>
                'Or Close by <aTagName / >
                oMatch = InStr(iCounter, sorgu, "<" & myKeyWord, CompareMethod.Binary)
                oMatchD = InStr(iCounter, sorgu, "</" & myKeyWord, CompareMethod.Binary)
                ' The four branches handle whichever of the opening and closing markers comes
                ' first, or the only one found. "<input" can never match inside "</input", so the
                ' two searches do not overlap.
                If oMatch <> 0 And oMatch < oMatchD Then
                    iCounter = oMatch
                    iOffset = InStr(iCounter + 6, sorgu, ">", CompareMethod.Binary)
                    ' InStr is 1-based and Substring is 0-based. For "<input a>", oMatch=1 and
                    ' iOffset=9, so aKeyWord = " a>", and insertText is inserted right after "<input".
                    aKeyWord = sorgu.Substring(iCounter + 5, iOffset - iCounter - 5)
                    ' Any "/" before the ">" skips the tag, whether the tag is self-closing or has
                    ' a slash in an attribute value.
                    If InStr(aKeyWord, "/", CompareMethod.Binary) = 0 Then ' Not a input
                        sorgu = sorgu.Substring(0, iCounter + 5) & insertText & aKeyWord & sorgu.Substring(iOffset, sorgu.Length - iOffset)
                    End If
                    ' The scan resumes at the old ">" position. That position lies past the
                    ' "<input" just handled even after the insertion, so the same tag is not found
                    ' again.
                    iCounter = iOffset
                ElseIf oMatch <> 0 And oMatchD = 0 Then
                    iCounter = oMatch
                    iOffset = InStr(iCounter + 6, sorgu, ">", CompareMethod.Binary)
                    aKeyWord = sorgu.Substring(iCounter + 5, iOffset - iCounter - 5)
                    If InStr(aKeyWord, "/", CompareMethod.Binary) = 0 Then ' Not a input
                        sorgu = sorgu.Substring(0, iCounter + 5) & insertText & aKeyWord & sorgu.Substring(iOffset, sorgu.Length - iOffset)
                    End If
                    iCounter = iOffset
                ElseIf oMatchD <> 0 And oMatchD < oMatch Then
                    iCounter = oMatchD
                    iOffset = InStr(iCounter + 5, sorgu, ">", CompareMethod.Binary)
                    ' "</input" is seven characters, so the offsets are one larger than in the
                    ' opening-tag branches. For "</input>", iCounter=1 and iOffset=8, giving
                    ' aKeyWord = ">".
                    aKeyWord = sorgu.Substring(iCounter + 6, iOffset - iCounter - 6)
                    If InStr(aKeyWord, "/", CompareMethod.Binary) = 0 Then ' Not a input
                        sorgu = sorgu.Substring(0, iCounter + 6) & insertText & aKeyWord & sorgu.Substring(iOffset, sorgu.Length - iOffset)
                    End If
                    iCounter = iOffset
                ElseIf oMatchD <> 0 And oMatch = 0 Then
                    iCounter = oMatchD
                    iOffset = InStr(iCounter + 5, sorgu, ">", CompareMethod.Binary)
                    aKeyWord = sorgu.Substring(iCounter + 6, iOffset - iCounter - 6)
                    If InStr(aKeyWord, "/", CompareMethod.Binary) = 0 Then ' Not a input
                        sorgu = sorgu.Substring(0, iCounter + 6) & insertText & aKeyWord & sorgu.Substring(iOffset, sorgu.Length - iOffset)
                    End If
                    iCounter = iOffset
                ElseIf oMatch = 0 And oMatchD = 0 Then
                    ' This is the only exit. A missing ">" makes Substring throw, which ends in
                    ' the Catch.
                    Exit Do
                End If
                ' Lets the form process its messages during long scans of large pages.
                Application.DoEvents()
            Loop While 1 = 1
            GetContents = sorgu

        Catch ex As Exception
            GetContents = ""
            Dim con As New ADODB.Connection
            Dim rs As New ADODB.Recordset

            con.Open("PROVIDER=Microsoft.JET.OLEDB.4.0;Data Source=" & Application.StartupPath & "\log.mdb")
            Dim sStr As String
            sStr = "select * from daylog"
            rs.Open(sStr, con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs("Note").Value = ex.Message
            rs("Type").Value = "Job"
            rs("applydate").Value = Now
            rs.Update()
            rs.Close()
            con.Close()

        End Try
    End Function
    ''' <summary>
    ''' Returns up to maxCount distinct, non-empty regex matches, each followed by vbCrLf. A match
    ''' that occurs anywhere inside the text already collected counts as a duplicate, so "ab" is
    ''' skipped after "abc". A maxCount of 0 returns "".
    ''' </summary>
    Private Function ExtractUniqueMatches(ByVal sorgu As String, ByVal pattern As String, ByVal maxCount As Short) As String
        Dim result As String
        Dim position As Long
        Dim found As Short
        Dim matches As System.Text.RegularExpressions.MatchCollection
        Dim reg As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(pattern)
        matches = reg.Matches(sorgu)
        result = ""
        found = 0
        For Each m As System.Text.RegularExpressions.Match In matches
            If found >= maxCount Then
                Exit For
            End If
            If m.Value <> "" Then
                position = InStr(1, result, m.Value, CompareMethod.Binary)
                If position = 0 Then
                    result = result & m.Value & vbCrLf
                    found += 1
                End If
            End If
            Application.DoEvents()
        Next
        Return result
    End Function
    ''' <summary>
    ''' Returns the text between the first myStartKeyWord and the next myEndKeyWord after it. For
    ''' "a[bc]d" with "[" and "]", oMatch=2 and oMatcho=5, so Substring(2, 2) = "bc". The loop runs
    ''' only once.
    ''' </summary>
    Private Function SubstringBetween(ByVal sorgu As String, ByVal myStartKeyWord As String, ByVal myEndKeyWord As String) As Object
        On Error GoTo sonhata
        Dim oMatch As Integer
        Dim oMatcho As Integer
        Dim oMatchc As Integer

        Dim iCounter As Integer = 1

        Do
            oMatch = InStr(iCounter, sorgu, myStartKeyWord, CompareMethod.Binary)
            If oMatch = 0 Then
                SubstringBetween = ""
                Exit Do
            Else
                oMatcho = InStr(oMatch + myStartKeyWord.Length, sorgu, myEndKeyWord, CompareMethod.Binary)
                ' When the end marker is missing, oMatcho is 0 and the length is negative.
                ' Substring then throws, and On Error returns "".
                SubstringBetween = sorgu.Substring(oMatch + myStartKeyWord.Length - 1, oMatcho - (oMatch + myStartKeyWord.Length))
                Exit Do
            End If
        Loop While 1 = 1

        Exit Function
sonhata:
        SubstringBetween = ""

    End Function
    ''' <summary>
    ''' myKeyWord is a regex pattern, not a literal, and Rep may use substitutions such as $1.
    ''' </summary>
    Private Function RegexReplaceIgnoreCase(ByVal sorgu As String, ByVal myKeyWord As String, ByVal Rep As String) As String
        Dim reg As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex(myKeyWord, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Return reg.Replace(sorgu, Rep)
    End Function
    ''' <summary>
    ''' Applies the "key@replacement" entries of Form1.WeiCodeArr in order, replacing each key found
    ''' in str_encode.
    ''' </summary>
    Private Function ExpandCodeTemplates(ByVal str_encode As String) As Object
        ' UBound is 0 with a single entry, so nothing is replaced unless there are at least two
        ' entries. Only the first two "@" parts of an entry are used.
        If UBound(Form1.WeiCodeArr) > 0 Then
            For cishu As Integer = 0 To UBound(Form1.WeiCodeArr)
                If InStr(Form1.WeiCodeArr(cishu), "@") <> 0 Then
                    Dim Carr As Object = Split(Form1.WeiCodeArr(cishu), "@")
                    Dim insert As String = Carr(1)
                    If InStr(str_encode, Carr(0)) <> 0 Then
                        ' Splits the replacement after its first character with a marker, so a
                        ' later key cannot match across those two characters of text already
                        ' inserted. With "x@yz" and then "yz@w", "x" becomes "yz", not "w". The
                        ' replacement needs at least one character or Substring throws.
                        insert = insert.Substring(0, 1) + "$rand$" + insert.Substring(1, insert.Length - 1)
                        str_encode = Replace(str_encode, Carr(0), insert)
                    End If
                End If
            Next
            ' Removes the markers, along with any "$rand$" that was in the input.
            str_encode = Replace(str_encode, "$rand$", "")
        End If
        Return str_encode
    End Function
    Private Function EncodeBase64(ByVal str As Object) As String
        If IsDBNull(str) Then
            str = ""
        End If

        ' Encoding.Default is the system ANSI code page, so the Base64 result depends on the
        ' machine's settings. DBNull from a recordset field is treated as "".
        Return Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(str))

    End Function
    Private Function DecodeBase64(ByVal str As Object) As String
        If IsDBNull(str) Then
            str = ""
        End If

        ' The decoded bytes are always read as GB2312. Invalid Base64 throws FormatException,
        ' which goes to the caller.
        Return System.Text.Encoding.GetEncoding("GB2312").GetString(Convert.FromBase64String(str))
    End Function
    ''' <summary>
    ''' queryStr is appended after "?" only when it is non-empty. cookie must not be Nothing: the
    ''' Count check runs before the Try, so a null container throws to the caller unlogged.
    ''' </summary>
    Private Shared Function GetPageWithCookies(ByVal Url As String, ByVal Referer As String, ByVal charset As String, ByRef cookie As System.Net.CookieContainer, ByVal queryStr As String) As String
        Dim request As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(Url & If(queryStr = "", "", "?") & queryStr), System.Net.HttpWebRequest)
        ' An empty container is replaced with a new one, and the new one is handed back through
        ' ByRef so later calls reuse it.
        If cookie.Count = 0 Then
            request.CookieContainer = New System.Net.CookieContainer()
            cookie = request.CookieContainer
        Else
            request.CookieContainer = cookie
        End If

        Try
            request.Method = "GET"
            request.Referer = Referer

            request.Accept = "text/html, application/xhtml+xml, */*"
            request.UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1; .NET CLR 1.0.3705; .NET CLR 1.1.4322)"
            request.KeepAlive = True

            Dim response As System.Net.HttpWebResponse = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
            Dim responseStream As Stream = response.GetResponseStream()
            ' The body is decoded with the caller-supplied charset, which must be a name that
            ' Encoding.GetEncoding accepts.
            Dim responseStreamReader As New StreamReader(responseStream, Encoding.GetEncoding(charset))

            Dim retString As String = responseStreamReader.ReadToEnd()

            responseStreamReader.Close()
            responseStream.Close()

            Return retString
        Catch ex As Exception
            ' Failures return "" and are logged with Type "Function"; the same pattern is used in
            ' SendDataByPost.
            GetPageWithCookies = ""

            Dim con As New ADODB.Connection
            Dim rs As New ADODB.Recordset

            con.Open("PROVIDER=Microsoft.JET.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Log.mdb")

            Dim sStr As String
            sStr = "select * from daylog"
            rs.Open(sStr, con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs("Note").Value = ex.Message
            rs("Type").Value = "Function"
            rs("applydate").Value = Now
            rs.Update()
            rs.Close()
            con.Close()


        End Try

    End Function
    ''' <summary>
    ''' Posts postDataStr as a form body and returns the response text decoded with charset. The
    ''' cookie handling matches GetPageWithCookies, so both share one session.
    ''' </summary>
    Public Shared Function SendDataByPost(ByVal Url As String, ByVal Referer As String, ByVal charset As String, ByVal postDataStr As String, ByRef cookie As System.Net.CookieContainer) As String
        Dim request As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(Url), System.Net.HttpWebRequest)
        If cookie.Count = 0 Then
            request.CookieContainer = New System.Net.CookieContainer()
            cookie = request.CookieContainer
        Else
            request.CookieContainer = cookie
        End If

        Try
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            request.Referer = Referer

            request.Accept = "text/html, application/xhtml+xml, */*"
            request.UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1; .NET CLR 1.0.3705; .NET CLR 1.1.4322)"
            request.KeepAlive = True

            ' Length counts the GB2312 bytes the body is written as.
            request.ContentLength = Encoding.GetEncoding("gb2312").GetByteCount(postDataStr)

            Dim requestStream As Stream = request.GetRequestStream()
            Dim postStreamWriter As New StreamWriter(requestStream, Encoding.GetEncoding("gb2312"))

            postStreamWriter.Write(postDataStr)
            ' Closing the writer flushes the body before GetResponse. Without it, fewer bytes than
            ' ContentLength would be sent.
            postStreamWriter.Close()


            Dim response As System.Net.HttpWebResponse = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
            Dim responseStream As Stream = response.GetResponseStream()
            Dim responseStreamReader As New StreamReader(responseStream, Encoding.GetEncoding(charset))

            Dim retString As String = responseStreamReader.ReadToEnd()

            responseStreamReader.Close()
            responseStream.Close()

            Return retString
        Catch ex As Exception
            SendDataByPost = ""

            Dim con As New ADODB.Connection
            Dim rs As New ADODB.Recordset

            con.Open("PROVIDER=Microsoft.JET.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Log.mdb")

            Dim sStr As String
            sStr = "select * from daylog"
            rs.Open(sStr, con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs("Note").Value = ex.Message
            rs("Type").Value = "Function"
            rs("applydate").Value = Now
            rs.Update()
            rs.Close()
            con.Close()


        End Try

    End Function
End Class
