' Percent-encodes a string one character at a time, in two variants that differ only in their
' first replacement and in whether '.' is kept. ASCII letters and digits pass through, spaces are
' dropped, other single-byte codes become "%XX", and characters whose Asc value is negative become
' two "%u" pieces, high byte first. The input is passed ByRef, so the caller's variable holds the
' replaced text afterward. On any exception, both functions add a row to sys_log in kp.mdb, show a
' status message and return the text encoded so far.
Partial Public Class Form4
    Inherits System.Windows.Forms.Form

    Private Function EncodeUrlWithDot(ByRef sourceText As String) As String
        Dim RetStr As String = ""
        Try
            ' Collapses doubled backslashes before encoding; because the parameter is ByRef, this
            ' also changes the caller's string.
            sourceText = Replace(sourceText, "\\", "\")
            sourceText = Replace(sourceText, " ", " ")
            For i As Long = 1 To Len(sourceText)
                Dim a = Mid(sourceText, i, 1)
                Dim b As String
                If Asc(a) < 0 Then
                    ' Asc -12345 gives Hex "FFFFCFC7", so this takes the low byte "C7", and the
                    ' next line takes "CF", which yields "%uCF%uC7".
                    b = "%u" + Hex(Asc(a)).Substring(Hex(Asc(a)).Length - 2, 2)
                    b = "%u" + Hex(Asc(a)).Substring(4, 2) + b
                    RetStr = RetStr + b
                ElseIf (Asc(a) = 46 Or Asc(a) >= 48 And Asc(a) <= 57 Or Asc(a) >= 65 And Asc(a) <= 90 Or Asc(a) >= 97 And Asc(a) <= 122) Then
                    RetStr = RetStr & a
                ElseIf (Asc(a) = 32) Then
                    RetStr = RetStr & ""
                ElseIf (Asc(a) < 16) Then
                    ' Codes below 16 take a leading 0, so 10 gives "%0A" and 13 gives "%0D".
                    RetStr = RetStr & "%0" & Hex(Asc(a))
                Else
                    ' Codes from 16 up already have two hex digits, for example '-' (45) gives
                    ' "%2D".
                    RetStr = RetStr & "%" & Hex(Asc(a))
                End If
                ' Runs pending UI messages after each character, so the form stays responsive on
                ' long input.
                Application.DoEvents()
            Next
        Catch ex As Exception
            Dim adoConn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            adoConn.Open("provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath + "\kp.mdb")
            Dim SQL = "select * from sys_log"
            rs.Open(SQL, adoConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("log_error").Value = ex.Message
            rs.Fields("log_type").Value = "filter"
            rs.Fields("log_date").Value = Now
            rs.Update()
            rs.Close()
            adoConn.Close()
            ShowStatusMessage("加密失败：" & ex.Message)
        End Try
        ' After a caught failure, this returns only the characters encoded before the error.
        Return (RetStr)
    End Function
    Private Function EncodeUrl(ByRef sourceText As String) As String
        Dim RetStr As String = ""
        Try
            sourceText = Replace(sourceText, "%unicode\", "\")
            sourceText = Replace(sourceText, " ", " ")
            For i As Long = 1 To Len(sourceText)
                Dim a = Mid(sourceText, i, 1)
                Dim b As String
                If Asc(a) < 0 Then
                    b = "%u" + Hex(Asc(a)).Substring(Hex(Asc(a)).Length - 2, 2)
                    b = "%u" + Hex(Asc(a)).Substring(4, 2) + b
                    RetStr = RetStr + b
                ElseIf (Asc(a) >= 48 And Asc(a) <= 57 Or Asc(a) >= 65 And Asc(a) <= 90 Or Asc(a) >= 97 And Asc(a) <= 122) Then
                    RetStr = RetStr & a
                ElseIf (Asc(a) = 32) Then
                    RetStr = RetStr & ""
                ElseIf (Asc(a) < 16) Then
                    RetStr = RetStr & "%0" & Hex(Asc(a))
                Else
                    RetStr = RetStr & "%" & Hex(Asc(a))
                End If
                Application.DoEvents()
            Next
        Catch ex As Exception
            Dim adoConn As New ADODB.Connection
            Dim rs As New ADODB.Recordset
            adoConn.Open("provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath + "\kp.mdb")
            Dim SQL = "select * from sys_log"
            rs.Open(SQL, adoConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("log_error").Value = ex.Message
            rs.Fields("log_type").Value = "filter"
            rs.Fields("log_date").Value = Now
            rs.Update()
            rs.Close()
            adoConn.Close()
            ShowStatusMessage("还原失败：" & ex.Message)
        End Try
        Return (RetStr)
    End Function

End Class
