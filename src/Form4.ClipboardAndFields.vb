' Handles the form's clipboard commands on the content text box, percent-encodes text as UTF-8
' escapes, and switches groups of two input boxes and a button on or off from a check box. The
' edit handlers work on the current selection of ContentTextBox and use the system clipboard. The
' encoder walks the text one character at a time after normalising line breaks. On failure it
' writes the message to a local log database and then reports it on the status line. Each toggle
' handler runs only when a StringTable switch allows it, then copies its check box state onto its
' group.
Partial Public Class Form4
    Inherits Form

    ''' <summary>
    ''' Percent-encodes sourceText: letters and digits unchanged, space as "+", other codes as %XX.
    ''' Returns "" on empty input or on any error.
    ''' </summary>
    Private Function UrlEncodeUtf8(ByVal sourceText As Object) As Object
        ' The result is built by concatenation, one escape or character per pass, so it starts as
        ' "" rather than Nothing.
        Dim encoded As Object = ""
        Try
            ' A lone CR becomes CRLF. An existing CRLF first grows to CR LF LF and is then folded
            ' back by the next line. A lone LF is left alone. For example "a"+CR+"b" ends as
            ' "a%0D%0Ab".
            sourceText = Replace(sourceText, Chr(13), vbCrLf)
            sourceText = Replace(sourceText, vbCrLf & vbLf, vbCrLf)
            If sourceText = "" Then Return sourceText
            For i As Object = 1 To Len(sourceText)
                Dim x As Object = Mid(sourceText, i, 1)
                Dim y As Object = AscW(x)
                ' AscW gives the code point, 0..65535; a negative code would be folded into
                ' that range by adding 65536, so the masks below work.
                If y < 0 Then y += 65536
                ' Masking with 65408 leaves zero only for codes below 128, so this branch covers
                ' single-byte ASCII, where Asc equals the code point.
                If (y And 65408) = 0 Then
                    If (Asc(x) >= 48 And Asc(x) <= 57) Or (Asc(x) >= 65 And Asc(x) <= 90) Or (Asc(x) >= 97 And Asc(x) <= 122) Then
                        encoded = encoded & x
                    ElseIf Asc(x) = 32 Then
                        encoded = encoded & "+"
                    ElseIf Asc(x) < 16 Then
                        ' Hex gives one digit below 16, so a zero is padded in, and tab (9)
                        ' becomes %09; codes 16 to 127 already give two digits.
                        encoded = encoded & "%0" & Hex(Asc(x))
                    Else
                        encoded = encoded & "%" & Hex(Asc(x))
                    End If
                ElseIf (y And 63488) = 0 Then
                    Dim m As Object = "%" & Hex(((y \ 64) Or 192)) & "%" & Hex(((y And 63) Or 128))
                    encoded = encoded & m
                Else
                    ' Three-byte form for 2048 and above. For example, y = 20013 gives
                    ' %E4%B8%AD.
                    Dim m As Object = "%" & Hex(((y \ 4096) Or 224)) & "%" & Hex((((y \ 64) And 63) Or 128)) & "%" & Hex(((y And 63) Or 128))
                    encoded = encoded & m
                End If
                ' Lets the form handle pending messages after each character, so long texts do not
                ' freeze the window; other handlers can run while the loop is still going.
                Application.DoEvents()
            Next
            Return encoded
        Catch ex As Exception
            ' The return value is set first. The logging below is not inside its own Try, so an
            ' error while opening or writing the log leaves this method by exception instead of
            ' returning "".
            UrlEncodeUtf8 = ""
            Dim Conn As New ADODB.Connection
            Dim Rs As New ADODB.Recordset
            ' Opens the Jet log database in the program's startup folder and appends one row to
            ' table Rz holding the error message, a fixed Detailed value and the current time.
            Conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\运行日志.mdb")
            Dim sSql As String = "select * from Rz"
            Rs.Open(sSql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Rs.AddNew()
            Rs.Fields("Neirong").Value = ex.Message
            Rs.Fields("Detailed").Value = "elravik"
            Rs.Fields("Jilushijian").Value = Now
            Rs.Update()
            Rs.Close()
            Conn.Close()
            ' The failure is reported on the status line only after the log row is written.
            ShowStatusMessage("URL编码错误：" & ex.Message)
        End Try
    End Function

    Private Sub CopySelectedText(ByVal sender As Object, ByVal e As System.EventArgs)
        ' SetText rejects an empty string, so with nothing selected the clipboard is left as it is.
        If ContentTextBox().SelectionLength = 0 Then Exit Sub
        Clipboard.Clear()
        Clipboard.SetText(ContentTextBox().SelectedText)
    End Sub

    Private Sub PasteClipboardText(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Replaces the selection, or inserts at the caret when nothing is selected. GetText
        ' returns an empty string when the clipboard holds no text, and in that case this just
        ' deletes the selection.
        ContentTextBox().SelectedText = Clipboard.GetText
    End Sub

    Private Sub DeleteSelectedText(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Removes the selected text; with no selection this changes nothing.
        ContentTextBox().SelectedText = ""
    End Sub

    Private Sub CutSelectedText(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same guard as copying: with nothing selected, neither the clipboard nor the text
        ' changes.
        If ContentTextBox().SelectionLength = 0 Then Exit Sub
        Clipboard.Clear()
        Clipboard.SetText(ContentTextBox().SelectedText)
        ' The selection is removed only after SetText returns, so if the clipboard call throws,
        ' the text stays in place.
        ContentTextBox().SelectedText = ""
    End Sub

    Private Sub ToggleFirstFieldGroup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Acts only when switch 764 is enabled; with it off, the check box has no effect on this
        ' group.
        If StringResources.StringTable.IsEnabled(764) Then
            If GetOptionCheck3().CheckState = CheckState.Checked Then
                GetInputBox7().Enabled = True
                GetInputBox6().Enabled = True
                GetActionButton3().Enabled = True
                GetInputBox7().BackColor = Color.FromArgb(255, 255, 255)
                GetInputBox6().BackColor = Color.FromArgb(255, 255, 255)
                GetActionButton3().BackColor = Color.Transparent
            Else
                ' Unchecking disables the group, empties both boxes and greys all three controls
                ' to 240,240,240. Checking again re-enables them with white boxes and a
                ' transparent button, but does not bring back the cleared text.
                GetInputBox7().Enabled = False
                GetInputBox6().Enabled = False
                GetActionButton3().Enabled = False
                GetInputBox7().Text = ""
                GetInputBox6().Text = ""
                GetInputBox7().BackColor = Color.FromArgb(240, 240, 240)
                GetInputBox6().BackColor = Color.FromArgb(240, 240, 240)
                GetActionButton3().BackColor = Color.FromArgb(240, 240, 240)
            End If
        End If
    End Sub

    Private Sub ToggleSecondFieldGroup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' This guard is the reverse of the first group's: this group reacts only while switch 768
        ' is not enabled.
        If StringResources.StringTable.IsEnabled(768) Then Exit Sub
        If GetOptionCheck2().CheckState = CheckState.Checked Then
            GetInputBox5().Enabled = True
            GetInputBox4().Enabled = True
            GetActionButton2().Enabled = True
            GetInputBox4().BackColor = Color.FromArgb(255, 255, 255)
            GetInputBox5().BackColor = Color.FromArgb(255, 255, 255)
            GetActionButton2().BackColor = Color.Transparent
        Else
            GetInputBox5().Enabled = False
            GetInputBox4().Enabled = False
            GetActionButton2().Enabled = False
            GetInputBox4().Text = ""
            GetInputBox5().Text = ""
            GetInputBox4().BackColor = Color.FromArgb(240, 240, 240)
            GetInputBox5().BackColor = Color.FromArgb(240, 240, 240)
            GetActionButton2().BackColor = Color.FromArgb(240, 240, 240)
        End If
    End Sub

    Private Sub ToggleThirdFieldGroup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Like the first group, this acts only when switch 772 is enabled.
        If StringResources.StringTable.IsEnabled(772) Then
            If GetOptionCheck1().CheckState = CheckState.Checked Then
                GetInputBox3().Enabled = True
                GetInputBox2().Enabled = True
                GetActionButton1().Enabled = True
                GetInputBox2().BackColor = Color.FromArgb(255, 255, 255)
                GetInputBox3().BackColor = Color.FromArgb(255, 255, 255)
                GetActionButton1().BackColor = Color.Transparent
            Else
                GetInputBox3().Enabled = False
                GetInputBox2().Enabled = False
                GetActionButton1().Enabled = False
                GetInputBox2().Text = ""
                GetInputBox3().Text = ""
                GetInputBox2().BackColor = Color.FromArgb(240, 240, 240)
                GetInputBox3().BackColor = Color.FromArgb(240, 240, 240)
                GetActionButton1().BackColor = Color.FromArgb(240, 240, 240)
            End If
        End If
    End Sub

    Private Sub ToggleFourthFieldGroup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Like the second group, this returns early when switch 776 is enabled, so it reacts only
        ' while that switch is off.
        If StringResources.StringTable.IsEnabled(776) Then Exit Sub
        If GetCheckBox3().CheckState = CheckState.Checked Then
            GetTextBox62().Enabled = True
            GetTextBox72().Enabled = True
            GetButton5().Enabled = True
            GetTextBox62().BackColor = Color.FromArgb(255, 255, 255)
            GetTextBox72().BackColor = Color.FromArgb(255, 255, 255)
            GetButton5().BackColor = Color.Transparent
        Else
            GetTextBox62().Enabled = False
            GetTextBox72().Enabled = False
            GetButton5().Enabled = False
            GetTextBox62().Text = ""
            GetTextBox72().Text = ""
            GetTextBox62().BackColor = Color.FromArgb(240, 240, 240)
            GetTextBox72().BackColor = Color.FromArgb(240, 240, 240)
            GetButton5().BackColor = Color.FromArgb(240, 240, 240)
        End If
    End Sub

    Private Sub ToggleFifthFieldGroup(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Acts only when switch 780 is enabled, the same polarity as the first and third groups.
        If StringResources.StringTable.IsEnabled(780) Then
            If GetCheckBox2().CheckState = CheckState.Checked Then
                GetTextBox12().Enabled = True
                GetTextBox22().Enabled = True
                GetButton4().Enabled = True
                GetTextBox12().BackColor = Color.FromArgb(255, 255, 255)
                GetTextBox22().BackColor = Color.FromArgb(255, 255, 255)
                GetButton4().BackColor = Color.Transparent
            Else
                GetTextBox12().Enabled = False
                GetTextBox22().Enabled = False
                GetButton4().Enabled = False
                GetTextBox12().Text = ""
                GetTextBox22().Text = ""
                GetTextBox12().BackColor = Color.FromArgb(240, 240, 240)
                GetTextBox22().BackColor = Color.FromArgb(240, 240, 240)
                GetButton4().BackColor = Color.FromArgb(240, 240, 240)
            End If
        End If
    End Sub
End Class
