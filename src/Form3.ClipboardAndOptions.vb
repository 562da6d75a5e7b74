' Holds clipboard, text-encoding and option-toggle handlers for the form. UrlEncodeText turns text
' into a form-style query string, percent-escaping each character's UTF-8 bytes and writing any
' exception to the Sys_Error table of a Jet database before returning "". The cut, copy, paste and
' clear handlers act on the selection of the text box returned by GetLogTextBox. Six option
' handlers each read one check box and enable, colour or disable and empty a pair of input boxes
' and one button.
Partial Public Class Form3
    Inherits Form

    ''' <summary>
    ''' Builds the result one character at a time: ASCII letters and digits pass through, space
    ''' becomes "+", other ASCII becomes %XX, and anything above 127 becomes two or three %XX bytes
    ''' of UTF-8.
    ''' </summary>
    Private Function UrlEncodeText(ByVal sourceText As Object) As Object
        Dim codePoint As Object
        Dim x As Object = ""
        Dim u As Object, t As Object
        Dim s As String
        Dim cnn As ADODB.Connection, rs As ADODB.Recordset
        Try
            ' Ideographic and non-breaking spaces are turned into plain spaces first, so they come
            ' out as "+" rather than as multi-byte escapes.
            sourceText = Replace(sourceText, ChrW(&H3000), ChrW(&H20))
            sourceText = Replace(sourceText, ChrW(160), ChrW(&H20))
            ' Empty input (including input that was only those spaces' replacement target) returns
            ' at once without touching the loop.
            If sourceText = "" Then UrlEncodeText = sourceText : Exit Function

            For u = 1 To Len(sourceText)
                t = Mid(sourceText, u, 1)
                codePoint = AscW(t)
                ' AscW gives the code point, 0..65535; a negative code would be folded into that
                ' range, so the bit tests below see an unsigned code.
                If codePoint < 0 Then codePoint = codePoint + 65536
                ' A zero result against &HFF80 means the code is below 128, i.e. single-byte
                ' ASCII, so Asc and AscW agree for the tests below.
                If (codePoint And &HFF80) = 0 Then
                    If (Asc(t) >= 48 And Asc(t) <= 57) Or (Asc(t) >= 65 And Asc(t) <= 90) Or (Asc(t) >= 97 And Asc(t) <= 122) Then
                        x = x & t
                    ElseIf Asc(t) = &H20 Then
                        x = x & "+"
                    ElseIf Asc(t) < &H10 Then
                        x = x & "%0" & Hex(Asc(t))
                    Else
                        x = x & "%" & Hex(Asc(t))
                    End If
                Else
                    ' Codes 128 to 2047 take two UTF-8 bytes: the top five bits go under &HC0 and
                    ' the low six under &H80. For "é" (233), 233 \ 64 = 3, giving C3, and 233 And
                    ' &H3F = 41, giving A9, so the output is "%C3%A9".
                    If (codePoint And &HF800) = 0 Then
                        x = x & "%" & Hex(codePoint \ 64.0 Or &HC0) & "%" & Hex(codePoint And &H3F Or &H80)
                    Else
                        ' Codes 2048 and up take three bytes holding four, six and six bits. For
                        ' "€" (8364), 8364 \ 4096 = 2 gives E2, (8364 \ 64) And &H3F = 2 gives 82,
                        ' and 8364 And &H3F = 44 gives AC, so the output is "%E2%82%AC".
                        x = x & "%" & Hex(codePoint \ 4096.0 Or &HE0) & "%" & Hex((codePoint \ 64.0 And &H3F) Or &H80) & "%" & Hex(codePoint And &H3F Or &H80)
                    End If
                End If
                ' Message processing runs after every character, so the UI keeps responding on
                ' long input, and other handlers can run before encoding finishes.
                Application.DoEvents()
            Next
            UrlEncodeText = x
        Catch ex As Exception
            ' On failure the caller gets an empty string, and the message is appended as a new
            ' Sys_Error row tagged "UrlEncode" with the current time.
            UrlEncodeText = ""
            cnn = New ADODB.Connection
            rs = New ADODB.Recordset
            cnn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Persist Security Info=False;Data Source='" & Application.StartupPath & "/Data/AMIND.DB3'")
            s = "select * from Sys_Error"
            ' A static, optimistically locked cursor lets AddNew and Update append the row. The
            ' connection is opened here and closed again after the write.
            rs.Open(s, cnn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("Sys_Error").Value = ex.Message
            rs.Fields("Sys_Form").Value = "UrlEncode"
            rs.Fields("F_Date").Value = Now
            rs.Update()
            rs.Close()
            cnn.Close()
            ShowStatusMessage("UrlEncode-" & ex.Message)
        End Try
    End Function

    Private Sub CopySelection(ByVal sender As Object, ByVal e As System.EventArgs)
        ' With nothing selected the clipboard keeps what it holds (SetText refuses "").
        If GetLogTextBox().SelectionLength = 0 Then Exit Sub
        ' Clearing first removes every other format, so only the selected plain text stays on the
        ' clipboard.
        Clipboard.Clear()
        Clipboard.SetText(GetLogTextBox().SelectedText)
    End Sub

    Private Sub PasteText(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Replaces the selection, or inserts at the caret when nothing is selected. If the
        ' clipboard holds no text, GetText yields "" and the selection is just deleted.
        GetLogTextBox().SelectedText = Clipboard.GetText()
    End Sub

    Private Sub ClearSelection(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Deletes the selected text without touching the clipboard.
        GetLogTextBox().SelectedText = ""
    End Sub

    Private Sub CutSelection(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Copies as CopySelection does, then deletes the selection. With nothing selected neither
        ' the clipboard nor the text changes.
        If GetLogTextBox().SelectionLength = 0 Then Exit Sub
        Clipboard.Clear()
        Clipboard.SetText(GetLogTextBox().SelectedText)
        GetLogTextBox().SelectedText = ""
    End Sub

    Private Sub OnOption1CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only CheckState.Checked enables the controls. An indeterminate state falls into the Else
        ' branch like an unchecked box.
        If GetOptionCheckBox03().CheckState = CheckState.Checked Then
            GetInputTextBox09().Enabled = True
            GetInputTextBox08().Enabled = True
            GetActionButton05().Enabled = True
            GetInputTextBox09().BackColor = Color.FromArgb(255, 255, 255)
            GetInputTextBox08().BackColor = Color.FromArgb(255, 255, 255)
            GetActionButton05().BackColor = Color.Transparent
        Else
            ' Disabling also empties both boxes, so typed values are lost and are not restored
            ' when the option is checked again.
            GetInputTextBox09().Enabled = False
            GetInputTextBox08().Enabled = False
            GetActionButton05().Enabled = False
            GetInputTextBox09().Text = ""
            GetInputTextBox08().Text = ""
            GetInputTextBox09().BackColor = Color.FromArgb(240, 240, 240)
            GetInputTextBox08().BackColor = Color.FromArgb(240, 240, 240)
            GetActionButton05().BackColor = Color.FromArgb(240, 240, 240)
        End If
    End Sub

    Private Sub OnOption2CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same enable, clear and colour pattern as above, driven by GetOptionCheckBox02 for boxes
        ' 06 and 07 and button 04.
        If GetOptionCheckBox02().CheckState = CheckState.Checked Then
            GetInputTextBox07().Enabled = True
            GetInputTextBox06().Enabled = True
            GetActionButton04().Enabled = True
            GetInputTextBox06().BackColor = Color.FromArgb(255, 255, 255)
            GetInputTextBox07().BackColor = Color.FromArgb(255, 255, 255)
            GetActionButton04().BackColor = Color.Transparent
        Else
            GetInputTextBox07().Enabled = False
            GetInputTextBox06().Enabled = False
            GetActionButton04().Enabled = False
            GetInputTextBox06().Text = ""
            GetInputTextBox07().Text = ""
            GetInputTextBox06().BackColor = Color.FromArgb(240, 240, 240)
            GetInputTextBox07().BackColor = Color.FromArgb(240, 240, 240)
            GetActionButton04().BackColor = Color.FromArgb(240, 240, 240)
        End If
    End Sub

    Private Sub OnOption3CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same pattern for GetOptionCheckBox01 with boxes 04 and 05 and button 03.
        If GetOptionCheckBox01().CheckState = CheckState.Checked Then
            GetInputTextBox05().Enabled = True
            GetInputTextBox04().Enabled = True
            GetActionButton03().Enabled = True
            GetInputTextBox04().BackColor = Color.FromArgb(255, 255, 255)
            GetInputTextBox05().BackColor = Color.FromArgb(255, 255, 255)
            GetActionButton03().BackColor = Color.Transparent
        Else
            GetInputTextBox05().Enabled = False
            GetInputTextBox04().Enabled = False
            GetActionButton03().Enabled = False
            GetInputTextBox04().Text = ""
            GetInputTextBox05().Text = ""
            GetInputTextBox04().BackColor = Color.FromArgb(240, 240, 240)
            GetInputTextBox05().BackColor = Color.FromArgb(240, 240, 240)
            GetActionButton03().BackColor = Color.FromArgb(240, 240, 240)
        End If
    End Sub

    Private Sub OnOption4CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same pattern with NotifyCheckBox controlling GetInputBox06, GetInputBox07 and
        ' SubmitButton.
        If NotifyCheckBox().CheckState = CheckState.Checked Then
            GetInputBox06().Enabled = True
            GetInputBox07().Enabled = True
            SubmitButton().Enabled = True
            GetInputBox06().BackColor = Color.FromArgb(255, 255, 255)
            GetInputBox07().BackColor = Color.FromArgb(255, 255, 255)
            SubmitButton().BackColor = Color.Transparent
        Else
            GetInputBox06().Enabled = False
            GetInputBox07().Enabled = False
            SubmitButton().Enabled = False
            GetInputBox06().Text = ""
            GetInputBox07().Text = ""
            GetInputBox06().BackColor = Color.FromArgb(240, 240, 240)
            GetInputBox07().BackColor = Color.FromArgb(240, 240, 240)
            SubmitButton().BackColor = Color.FromArgb(240, 240, 240)
        End If
    End Sub

    Private Sub OnOption5CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same pattern with ShareCheckBox controlling GetInputBox08, GetInputBox09 and StopButton.
        If ShareCheckBox().CheckState = CheckState.Checked Then
            GetInputBox09().Enabled = True
            GetInputBox08().Enabled = True
            StopButton().Enabled = True
            GetInputBox08().BackColor = Color.FromArgb(255, 255, 255)
            GetInputBox09().BackColor = Color.FromArgb(255, 255, 255)
            StopButton().BackColor = Color.Transparent
        Else
            GetInputBox09().Enabled = False
            GetInputBox08().Enabled = False
            StopButton().Enabled = False
            GetInputBox08().Text = ""
            GetInputBox09().Text = ""
            GetInputBox08().BackColor = Color.FromArgb(240, 240, 240)
            GetInputBox09().BackColor = Color.FromArgb(240, 240, 240)
            StopButton().BackColor = Color.FromArgb(240, 240, 240)
        End If
    End Sub

    Private Sub OnOption6CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same pattern with AgreeCheckBox controlling GetInputBox10, GetInputBox11 and
        ' GetActionButton06.
        If AgreeCheckBox().CheckState = CheckState.Checked Then
            GetInputBox10().Enabled = True
            GetInputBox11().Enabled = True
            GetActionButton06().Enabled = True
            GetInputBox10().BackColor = Color.FromArgb(255, 255, 255)
            GetInputBox11().BackColor = Color.FromArgb(255, 255, 255)
            GetActionButton06().BackColor = Color.Transparent
        Else
            GetInputBox10().Enabled = False
            GetInputBox11().Enabled = False
            GetActionButton06().Enabled = False
            GetInputBox10().Text = ""
            GetInputBox11().Text = ""
            GetInputBox10().BackColor = Color.FromArgb(240, 240, 240)
            GetInputBox11().BackColor = Color.FromArgb(240, 240, 240)
            GetActionButton06().BackColor = Color.FromArgb(240, 240, 240)
        End If
    End Sub

End Class
