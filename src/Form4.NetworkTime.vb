' Gives Form4 a network date lookup, two editing handlers that splice tag templates into
' GetAmountBox, a launcher for an external program and a status popup. FetchNetworkTime reads a
' date-time page through GetPageText, cuts each field out with ExtractBetween, moves the time
' forward and returns only the date part. On any failure it writes a row to the local Access log
' table and reports through ShowStatusMessage. GetPageText, SendRequest and ExtractBetween only
' pass their work on to Form3's request and cutting routines.
Imports System.Management
Imports System.Net
Imports mshtml.HTMLDocument
Imports System.Text.Encoding
Imports ADODB

Partial Public Class Form4
    Inherits System.Windows.Forms.Form

    Private Function FetchNetworkTime() As String
        Try
            Dim cookieContainer As New System.Net.CookieContainer
            ' Each field is read as the text between two neighbouring markers: 年, 月, 日, 时, 分 and 秒
            ' follow the year, month, day, hour, minute and second.
            Dim today As String = GetPageText("http://time.vendor.example/getdate.aspx", "GET", "", cookieContainer, "")
            ' CShort throws on a piece that is not a number, which sends control to the Catch
            ' block and gives an empty result.
            Dim experienceyear As Int16 = CShort(ExtractBetween(today, "", "年"))
            Dim experiencemonth As Int16 = CShort(ExtractBetween(today, "年", "月"))
            Dim experienceday As Int16 = CShort(ExtractBetween(today, "月", "日"))
            Dim experiencehour As Int16 = CShort(ExtractBetween(today, "日", "时"))
            Dim experienceminute As Int16 = CShort(ExtractBetween(today, "时", "分"))
            Dim experiencesecond As Int16 = CShort(ExtractBetween(today, "分", "秒"))
            ' The carry runs upward one unit at a time, e.g. 31 December 23:59:50 becomes second
            ' 7, minute 60→0, hour 24→0, day 32, month 13→1 and year plus one.
            experiencesecond = experiencesecond + 17
            If experiencesecond >= 60 Then
                experiencesecond = experiencesecond - 60
                experienceminute = experienceminute + 1
                If experienceminute >= 60 Then
                    experienceminute = experienceminute - 60
                    experiencehour = experiencehour + 1
                    If experiencehour = 24 Then
                        experiencehour = experiencehour - 24
                        experienceday = experienceday + 1
                        ' Each month group rolls over at its own day: 32 for the seven 31-day
                        ' months, 31 for April, June, September and November, 29 for February.
                        If experiencemonth = 1 Or experiencemonth = 3 Or experiencemonth = 5 Or experiencemonth = 7 Or experiencemonth = 8 Or experiencemonth = 10 Or experiencemonth = 12 Then


                            If experienceday = 32 Then
                                experiencemonth = experiencemonth + 1
                                experienceday = 1
                                If experiencemonth = 13 Then
                                    experienceyear = experienceyear + 1
                                    experiencemonth = 1
                                End If
                            End If
                        ElseIf experiencemonth = 2 Then
                            If experienceday = 29 Then
                                experiencemonth = experiencemonth + 1
                                experienceday = 1
                            End If
                        ElseIf experiencemonth = 4 Or experiencemonth = 6 Or experiencemonth = 9 Or experiencemonth = 11 Then
                            If experienceday = 31 Then
                                experiencemonth = experiencemonth + 1
                                experienceday = 1
                            End If
                        End If
                    End If
                End If
            End If
            ' Hour, minute and second are dropped, and month and day are not zero-padded, so March
            ' gives "-3-".
            FetchNetworkTime = experienceyear & "-" & experiencemonth & "-" & experienceday
        Catch er As Exception
            ' The empty string is what callers get on failure; the row goes to the log table in
            ' data.mdb beside the executable, with the exception text, code 430 and the current
            ' time.
            FetchNetworkTime = ""
            Dim cn As New ADODB.Connection
            Dim rs As New ADODB.Recordset

            cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\data.mdb")
            Dim sql As String = "select * from log"
            rs.Open(sql, cn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("日志").Value = er.Message
            rs.Fields("错误代码").Value = "430"
            rs.Fields("日期").Value = Now()
            rs.Update()
            rs.Close()
            cn.Close()
            ShowStatusMessage("联网故障，请检查网络后重新尝试" & er.Message)
        End Try
    End Function

    Private Sub ApplyFirstTemplate(ByVal sender As Object, ByVal e As System.EventArgs)
        If GetAmountBox.SelectionLength > 0 Then
            ' Replaces the selection, or inserts at the caret, e.g. "abcdef" with start 2 and
            ' length 2 gives "ab" + tag + "ef"; with no selection it gives "ab" + tag + "cdef".
            GetAmountBox.Text = GetAmountBox.Text.Substring(0, GetAmountBox.SelectionStart) & "[Img]此处输入图片地址[/Img]" & GetAmountBox.Text.Substring(GetAmountBox.SelectionStart + GetAmountBox.SelectionLength, GetAmountBox.Text.Length - (GetAmountBox.SelectionStart + GetAmountBox.SelectionLength))

        Else : GetAmountBox.Text = GetAmountBox.Text.Substring(0, GetAmountBox.SelectionStart) & "[Img]此处输入图片地址[/Img]" & GetAmountBox.Text.Substring(GetAmountBox.SelectionStart, GetAmountBox.Text.Length - GetAmountBox.SelectionStart)
        End If
    End Sub

    Private Sub ApplySecondTemplate(ByVal sender As Object, ByVal e As System.EventArgs)
        If GetAmountBox.SelectionLength > 0 Then
            ' Same splice as ApplyFirstTemplate, with only the opening Url tag inserted.
            GetAmountBox.Text = GetAmountBox.Text.Substring(0, GetAmountBox.SelectionStart) & "[Url=此处输入网址]" & GetAmountBox.Text.Substring(GetAmountBox.SelectionStart + GetAmountBox.SelectionLength, GetAmountBox.Text.Length - (GetAmountBox.SelectionStart + GetAmountBox.SelectionLength))

        Else : GetAmountBox.Text = GetAmountBox.Text.Substring(0, GetAmountBox.SelectionStart) & "[Url=此处输入网址]" & GetAmountBox.Text.Substring(GetAmountBox.SelectionStart, GetAmountBox.Text.Length - GetAmountBox.SelectionStart)
        End If
    End Sub

    Private Sub LaunchExternalProgram(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shell starts the program by relative name and returns without waiting for it.
        Shell("ExternalProgram.exe")
    End Sub

    Private Sub ShowStatusMessage(ByVal message As String)
        Dim waitform As New formstatus
        waitform.Show()
        waitform.TextBox1.Text = message
        ' Centres the box after the form is shown, e.g. form width 400 and box 200 give Left 100.
        waitform.TextBox1.Left = (waitform.Width - waitform.TextBox1.Width) / 2
        waitform.PictureBox1.Visible = True
    End Sub

    ' The page fetch and the marker cut are Form3's; these give them the forms this form calls.
    Private Function GetPageText(ByVal url As String, ByVal method As String, ByVal referer As String, _
                                 ByRef cookies As System.Net.CookieContainer, ByVal data As String) As String
        ' Always asks Form3.GetRequest for utf-8 text, handing over the referer, cookie container
        ' and request data.
        Return Form3.GetRequest(url, referer, "utf-8", cookies, data)
    End Function

    Private Function SendRequest(ByVal url As String) As String
        ' A fresh cookie container each call means no cookies carry from one call to the next.
        Return GetPageText(url, "GET", "", New System.Net.CookieContainer, "")
    End Function

    Private Function ExtractBetween(ByVal text As String, ByVal startMarker As String, ByVal endMarker As String) As Object
        ' Returns Object, so callers such as FetchNetworkTime convert the piece themselves.
        Return Form3.ExtractBetween(text, startMarker, endMarker)
    End Function

End Class
