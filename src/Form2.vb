' Two URL-style encoders turn a string into a hex-escaped form one character at a time, yielding
' to the message loop after each character. UrlEncode2 writes %XX escapes from each character's
' ANSI code, while UrlEncodeUtf8 writes bare UTF-8 byte hex with no percent signs. On failure,
' both append the exception message to the errlog table of errlog.mdb in the startup folder and
' show it through ShowStatusMessage. UrlEncode2 then returns what it built so far; UrlEncodeUtf8
' returns an empty string.
Imports Microsoft.Win32
Imports System.Management
Imports System.Security.Cryptography
Imports SHDocVw
Imports System.Runtime.InteropServices


Partial Public Class Form2
    Inherits System.Windows.Forms.Form

#Region "通用函数"

    ''' <summary>
    ''' Because strInput is ByRef, the caller's string is changed too: backslashes become slashes
    ''' and "#39;" is rewritten before encoding starts.
    ''' </summary>
    Private Function UrlEncode2(ByRef strInput As String) As String
        Dim i As Long
        Dim strreturn, strget, temp As String
        strreturn = ""

        Try

            strInput = Replace(strInput, "\", "/", 1, -1, CompareMethod.Binary)
            strInput = Replace(strInput, "#39;", "﹟39;", 1, -1, CompareMethod.Binary)
            For i = 1 To Len(strInput)
                strget = Mid(strInput, i, 1)
                ' Asc gives a negative value for a double-byte ANSI character, and Hex$ of it has
                ' eight digits: -20319 gives FFFFB0A1. The last two digits are the trail byte and
                ' digits five and six are the lead byte, so the output is %B0%A1.
                If Asc(strget) < 0 Then
                    temp = "%" + Hex$(Asc(strget)).Substring(Hex$(Asc(strget)).Length - 2, 2)
                    temp = "%" + Hex$(Asc(strget)).Substring(4, 2) + temp
                    strreturn = strreturn + temp
                Else
                    ' Only digits and ASCII letters pass through unchanged; everything else is
                    ' escaped.
                    If Asc(strget) >= 48 And Asc(strget) <= 57 _
                       Or Asc(strget) >= 65 And Asc(strget) <= 90 _
                       Or Asc(strget) >= 97 And Asc(strget) <= 122 Then
                        strreturn = strreturn + strget
                    Else
                        If Asc(strget) = 32 Then
                            strreturn = strreturn + "%20"
                        Else
                            ' Pads to two hex digits, so a tab (9) becomes %09 rather than %9.
                            If Asc(strget) < 16 Then
                                strreturn = strreturn + "%" + "0" + Hex$(Asc(strget))
                            Else
                                strreturn = strreturn + "%" + Hex$(Asc(strget))
                            End If
                        End If
                    End If
                End If
                ' Lets the form process pending messages after every character, so a long input
                ' does not freeze the window.
                Application.DoEvents()
            Next

        Catch ex As Exception

            ' Opens the Jet database beside the executable and appends one row holding the
            ' message, a tag naming the encoder and the current time.
            Dim cnn As ADODB.Connection
            Dim rs As ADODB.Recordset
            Dim rsql As String

            cnn = New ADODB.Connection
            rs = New ADODB.Recordset
            cnn.Open("Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & Application.StartupPath & "\errlog.mdb;Persist Security Info=False")

            rsql = "select * from errlog Order by id Desc"
            rs.Open(rsql, cnn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()

            rs.Fields("errmsg").Value = ex.Message
            rs.Fields("errmsgtype").Value = "str360safe :"
            rs.Fields("savetime").Value = Now
            rs.Update()
            rs.Close()
            cnn.Close()
            ShowStatusMessage("str360safe :" + ex.Message)

        End Try

        ' After a failure this is the output built before the error, not an empty string.
        UrlEncode2 = strreturn

    End Function

    ''' <summary>
    ''' The parameter is untyped and passed ByVal, so the caller's value is left untouched.
    ''' </summary>
    Private Function UrlEncodeUtf8(ByVal s)
        Dim i, num
        Dim r, sr, e
        r = ""
        Try

            s = Replace(s, "}", "}", 1, -1, CompareMethod.Binary)
            s = Replace(s, "'", "'", 1, -1, CompareMethod.Binary)


            ' Empty input is returned as it is, without entering the loop.
            If s = "" Then
                Return s
            End If
            For i = 1 To Len(s)
                sr = Mid(s, i, 1)
                num = AscW(sr)
                If num < 0 Then
                    ' AscW gives the code point, 0 to 65535, so this never applies; it folds a
                    ' negative code into that range (-20319 would become 45217).
                    num = num + &H10000
                End If
                ' Below 128, a space is dropped entirely and other non-alphanumeric characters are
                ' appended as bare hex, so "?" (63) gives 3F.
                If (num And &HFF80) = 0 Then
                    ' one-byte sequence
                    If Asc(sr) >= 48 And Asc(sr) <= 57 _
                       Or Asc(sr) >= 65 And Asc(sr) <= 90 _
                       Or Asc(sr) >= 97 And Asc(sr) <= 122 Then
                        r = r & sr
                    Else
                        If Asc(sr) = 32 Then
                            r = r & ""
                        Else
                            If Asc(sr) < 16 Then
                                r = r & "0" & Hex(Asc(sr))
                            Else
                                r = r & "" & Hex(Asc(sr))
                            End If
                        End If
                    End If
                Else
                    ' Below 0x800, a character becomes two bytes. For 233 (0xE9), 233\64 = 3 Or C0
                    ' gives C3, and 0x29 Or 80 gives A9, so the output is C3A9.
                    If (num And &HF800) = 0 Then
                        ' two-byte sequence
                        e = "" + Hex(num \ 64 Or &HC0) + Hex(num And &H3F Or &H80)
                        r = r & e
                    Else
                        ' three-byte sequence
                        e = "" + Hex(num \ 4096 Or &HE0) + "" + Hex(num \ 64 And &H3F Or &H80) + "" + Hex(num And &H3F Or &H80)
                        ' Every UTF-16 unit from 0x800 up, surrogates included, becomes three
                        ' bytes. For 0x4E2D, 4 Or E0 gives E4, 0x38 Or 80 gives B8 and 0x2D Or 80
                        ' gives AD, so the output is E4B8AD.
                        r = r & e
                    End If
                End If

                Application.DoEvents()
            Next
            UrlEncodeUtf8 = r
        Catch ex As Exception
            ' Any partial output is discarded before the error is logged.
            UrlEncodeUtf8 = ""

            Dim cnn As ADODB.Connection
            Dim rs As ADODB.Recordset
            Dim rsql As String

            cnn = New ADODB.Connection
            rs = New ADODB.Recordset
            cnn.Open("Provider=Microsoft.Jet.OLEDB.4.0;User ID=Admin;Data Source=" & Application.StartupPath & "\errlog.mdb;Persist Security Info=False")

            rsql = "select * from errlog Order by id Desc"
            rs.Open(rsql, cnn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()

            rs.Fields("errmsg").Value = ex.Message
            rs.Fields("errmsgtype").Value = "u2u :"
            rs.Fields("savetime").Value = Now
            rs.Update()
            rs.Close()
            cnn.Close()
            ShowStatusMessage("u2u :" + ex.Message)
        End Try
    End Function

#End Region

End Class
