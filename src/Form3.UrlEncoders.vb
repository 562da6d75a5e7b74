' Percent-encodes text for URLs, one character at a time, in two functions that differ only in
' whether "." passes through unchanged. Each first rewrites the caller's string (CRLF to "<br>",
' tab to space), then keeps ASCII letters and digits, turns spaces into "+", and writes other
' characters as "%XX" escapes of their ANSI bytes. On an exception the error is logged to an
' Access database, shown through ShowStatusMessage, and the partial result is returned.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because sourstr is ByRef, the line-break and tab replacements below are visible to the
    ''' caller afterwards.
    ''' </summary>
    Private Function EncodeUrlKeepingDots(ByRef sourstr As String) As String
        Dim TemS, TemSs As String
        Dim I As Long
        EncodeUrlKeepingDots = ""
        Try
            ' The "<br>" inserted here is itself escaped by the loop, giving "%3Cbr%3E".
            sourstr = Replace(sourstr, Chr(13) + Chr(10), "<br>")
            sourstr = Replace(sourstr, Chr(9), " ")
            For I = 1 To Len(sourstr)
                TemS = Mid(sourstr, I, 1)
                If Asc(TemS) < 0 Then              'Asc(TemS) < 0 表示为中文
                    ' Asc yields a negative Integer for a double-byte ANSI character, and Hex
                    ' renders it as eight digits; for -10544 Hex gives "FFFFD6D0", so this takes
                    ' the low byte "D0".
                    TemSs = "%" & Hex(Asc(TemS)).Substring(Hex(Asc(TemS)).Length - 2, 2)
                    ' Characters 4-5 are the lead byte, so the pair becomes "%D6%D0", lead byte
                    ' first.
                    TemSs = "%" & Hex(Asc(TemS)).Substring(4, 2) & TemSs
                    EncodeUrlKeepingDots = EncodeUrlKeepingDots + TemSs
                ElseIf Asc(TemS) = 46 Or (Asc(TemS) >= 48 And Asc(TemS) <= 57) Or (Asc(TemS) >= 65 And Asc(TemS) <= 90) Or (Asc(TemS) >= 97 And Asc(TemS) <= 122) Then
                    EncodeUrlKeepingDots = EncodeUrlKeepingDots + TemS
                ElseIf Asc(TemS) = 32 Then         'Asc(TemS)=32 表示空格
                    EncodeUrlKeepingDots = EncodeUrlKeepingDots + "+"
                ElseIf Asc(TemS) < 16 Then
                    ' Codes below 16 give one hex digit, so a zero pads the escape; a lone line
                    ' feed (10) becomes "%0A".
                    EncodeUrlKeepingDots = EncodeUrlKeepingDots + "%" + "0" + Hex(Asc(TemS))
                Else
                    ' Any other code above 15, e.g. "/" (47), becomes "%2F".
                    EncodeUrlKeepingDots = EncodeUrlKeepingDots + "%" + Hex(Asc(TemS))
                End If
                ' Yields to the message loop per character so the form stays responsive on long
                ' input.
                Application.DoEvents()
            Next I
            Exit Function
        Catch er As Exception

            ' An error raised while logging is not caught here and propagates to the caller.
            Dim conn_xzk As New ADODB.Connection
            Dim ops_xzk As New ADODB.Recordset
            conn_xzk.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\记录.mdb", "", "")
            Dim ssql_xzk As String
            ssql_xzk = "select*from 运行日志"
            ops_xzk.Open(ssql_xzk, conn_xzk, 3, 3)
            ops_xzk.AddNew()
            ops_xzk.Fields("错误信息").Value = er.Message
            ops_xzk.Fields("时间").Value = "TimeOfDay"
            ops_xzk.Fields("日期").Value = Now
            ops_xzk.Update()
            ops_xzk.Close()
            conn_xzk.Close()
            Call ShowStatusMessage("编码时发生错误：" & er.Message)
        End Try

    End Function

    ''' <summary>
    ''' Same as EncodeUrlKeepingDots except that "." is escaped as "%2E" rather than kept.
    ''' </summary>
    Private Function EncodeUrlComponent(ByRef sourstr As String) As String
        Dim TemS, TemSs As String
        Dim I As Long
        EncodeUrlComponent = ""
        Try
            sourstr = Replace(sourstr, Chr(13) + Chr(10), "<br>")
            sourstr = Replace(sourstr, Chr(9), " ")
            For I = 1 To Len(sourstr)
                TemS = Mid(sourstr, I, 1)
                If Asc(TemS) < 0 Then              'Asc(TemS) < 0 表示为中文
                    TemSs = "%" & Hex(Asc(TemS)).Substring(Hex(Asc(TemS)).Length - 2, 2)
                    TemSs = "%" & Hex(Asc(TemS)).Substring(4, 2) & TemSs
                    EncodeUrlComponent = EncodeUrlComponent + TemSs
                ElseIf (Asc(TemS) >= 48 And Asc(TemS) <= 57) Or (Asc(TemS) >= 65 And Asc(TemS) <= 90) Or (Asc(TemS) >= 97 And Asc(TemS) <= 122) Then
                    EncodeUrlComponent = EncodeUrlComponent + TemS
                ElseIf Asc(TemS) = 32 Then         'Asc(TemS)=32 表示空格
                    EncodeUrlComponent = EncodeUrlComponent + "+"
                ElseIf Asc(TemS) < 16 Then
                    EncodeUrlComponent = EncodeUrlComponent + "%" + "0" + Hex(Asc(TemS))
                Else
                    EncodeUrlComponent = EncodeUrlComponent + "%" + Hex(Asc(TemS))
                End If
                Application.DoEvents()
            Next I
            Exit Function
        Catch er As Exception

            Dim conn_xzk As New ADODB.Connection
            Dim ops_xzk As New ADODB.Recordset
            conn_xzk.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\记录.mdb", "", "")
            Dim ssql_xzk As String
            ssql_xzk = "select*from 运行日志"
            ops_xzk.Open(ssql_xzk, conn_xzk, 3, 3)
            ops_xzk.AddNew()
            ops_xzk.Fields("错误信息").Value = er.Message
            ops_xzk.Fields("时间").Value = "TimeOfDay"
            ops_xzk.Fields("日期").Value = Now
            ops_xzk.Update()
            ops_xzk.Close()
            conn_xzk.Close()
            Call ShowStatusMessage("编码时发生错误：" & er.Message)
        End Try

    End Function

End Class
