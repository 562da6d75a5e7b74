' Handles clicks on account checkboxes whose text has the form "ID|title", and strips links from
' the preview page. A first click, or a click on a different entry, stores the entry and the click
' time. A second click on the same entry within the time limit looks the ID up as a user name in
' AccountData.mdb. It then fills the nickname box and loads the avatar HTML from that user's own
' database into the "headwindow" frame. Any exception is written to Error.mdb and shown in the
' status bar.
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Time of the last click that began a pick; the next click on the same entry is measured in
    ''' minutes from this value.
    ''' </summary>
    Public articleCheckTime As DateTime
    ' The account part of the entry picked last; the save mode in GetSaveModeLabel is another thing.
    Public articleCheckItem As String

    Public Sub articleFirstcheckBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim strValue As String
        Dim intIndex As Short
        Dim tuiguangConn As New ADODB.Connection
        Dim tuiguangRs As New ADODB.Recordset
        Dim userConn As New ADODB.Connection
        Dim userRs As New ADODB.Recordset
        Dim strSql As String
        Dim strCheck As String
        Dim intCheckTime As Short

        Try

            strValue = CType(sender, CheckBox).Text
            ' The lists write "ID|title": InStr is 1-based, so for "12|x" it returns 3 and
            ' Substring(0, 2) yields "12". Text without "|" is ignored.
            intIndex = InStr(strValue, "|")
            If intIndex > 0 Then
                If strValue.Substring(0, intIndex - 1) = articleCheckItem Then
                    ' Clicks 40 seconds apart give 0 here, so the lookup runs; a gap of several
                    ' minutes falls to the Else branch instead.
                    intCheckTime = CShort(DateDiff("n", articleCheckTime, Now))
                    If intCheckTime <= 1 Then
                        tuiguangConn.Open("Provider=microsoft.jet.oledb.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & "\AccountData.mdb")
                        ' The ID is matched against the username column. Quotes are doubled, so
                        ' o'k becomes 'o''k' in the SQL.
                        strSql = "select userid,nickname from userdata where username='" & strValue.Substring(0, intIndex - 1).Replace("'", "''") & "'"
                        tuiguangRs.Open(strSql, tuiguangConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                        If tuiguangRs.EOF = False And tuiguangRs.BOF = False Then
                            If IsDBNull(tuiguangRs.Fields("nickname").Value) = False Then
                                GetUrlTextBox2().Text = tuiguangRs.Fields("nickname").Value
                            Else
                                GetUrlTextBox2().Text = ""
                            End If
                            ' Each user has a separate database under 10MBdata\<userid>. Its table
                            ' name ends with the ID, so userid 7 reads MemberInfo7.
                            userConn.Open("Provider=microsoft.jet.oledb.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & "\10MBdata\" & tuiguangRs.Fields("userid").Value & "\AccountData.mdb", "", "", -1)
                            strCheck = "select nickname,touxiang from MemberInfo" & tuiguangRs.Fields("userid").Value & ""
                            userRs.Open(strCheck, userConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
                            If userRs.EOF = False And userRs.BOF = False Then
                                If IsDBNull(userRs.Fields("touxiang").Value) = False Then
                                    ' Needs the preview page to be loaded with a "headwindow"
                                    ' frame, or this line throws into the Catch.
                                    GetPreviewBrowser2().Document.Window.Frames("headwindow").Document.Body.InnerHtml = userRs.Fields("touxiang").Value
                                Else
                                    GetPreviewBrowser2().Document.Window.Frames("headwindow").Document.Body.InnerHtml = ""
                                End If
                            End If
                            ' Both user objects are closed inside this branch because they are
                            ' opened only when a user row was found.
                            userRs.Close()
                            userConn.Close()
                        End If
                        tuiguangRs.Close()
                        tuiguangConn.Close()
                    Else
                        ' The same entry was clicked too late, so the timer restarts as if this
                        ' were a first pick.
                        articleCheckItem = strValue.Substring(0, intIndex - 1)
                        GetTimeLabel2().Text = sender.Text
                        articleCheckTime = Now
                    End If
                Else
                    articleCheckItem = strValue.Substring(0, intIndex - 1)
                    GetTimeLabel2().Text = sender.Text
                    articleCheckTime = Now
                End If
            End If
            GetPreviewBrowser2().Focus()
            Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            ' State 1 means open. The connection must be closed before it can be reopened on the
            ' error database below.
            If tuiguangConn.State = 1 Then tuiguangConn.Close()
            If userConn.State = 1 Then userConn.Close()
            ' Each failure adds one row to errorinfo holding the message, a fixed user name and
            ' the time.
            tuiguangConn.Open("Provider=microsoft.jet.oledb.4.0;Data Source=" & System.Windows.Forms.Application.StartupPath & "\Error.mdb")
            strSql = "select * from errorinfo"
            tuiguangRs.Open(strSql, tuiguangConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic, -1)
            tuiguangRs.AddNew()
            tuiguangRs.Fields("error").Value = ex.Message
            tuiguangRs.Fields("username").Value = "推广助手"
            tuiguangRs.Fields("time").Value = Now
            tuiguangRs.Update()
            tuiguangRs.Close()
            tuiguangConn.Close()
            ShowStatus("文章推广界面，选取账号时出错：" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the link tags from the html and keeps the text they held.
    ''' </summary>
    Private Function SanitizeLink(ByVal html As String) As String
        ' \b stops the match on tags such as <abbr>. For <a href="x">Hi</a> the result is Hi.
        Return System.Text.RegularExpressions.Regex.Replace(html, "</?a\b[^>]*>", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Reads the "topwindow" frame's body HTML and writes it back with the anchor tags removed, so
    ''' the text stays but stops being clickable.
    ''' </summary>
    Private Sub RewriteFrameHtml(ByVal sender As Object, ByVal e As System.EventArgs)

        GetPreviewBrowser2().Document.Window.Frames("topwindow").Document.Body.InnerHtml = SanitizeLink(GetPreviewBrowser2().Document.Window.Frames("topwindow").Document.Body.InnerHtml)

    End Sub

End Class
