' Toolbar-style handlers insert resource strings into several editor text boxes, either replacing
' the selected text or inserting at the caret; one handler instead adds a prefix and suffix to the
' text in input box 5. Each handler first checks a numbered switch through
' StringResources.StringTable.IsEnabled. Some return when the switch is on and others run only
' when it is on. A separate function downloads a page, reads date and time fields from it, adds 17
' seconds with carry-over and returns only the resulting date. When that parsing fails, it logs
' the error to a database through ADODB and reports it in a new status window.
Imports System.Management


Imports System.Net
Imports System.Drawing.Imaging
Imports ADODB


Imports Microsoft.Win32.Registry
Imports System.Text

Partial Public Class Form3
    Inherits Form

#Region "富文本"
    ''' <summary>
    ''' Replaces the editor selection with resource string 125122, or inserts string 125136 at the
    ''' caret when nothing is selected; the selected text itself is discarded, not wrapped.
    ''' </summary>
    Private Sub InsertLeftTagClick(sender As Object, e As EventArgs)
        ' This handler does nothing when switch 704 is on; the center, bold, underline, strike and
        ' code handlers use the opposite test and act only when their switch is on.
        If StringResources.StringTable.IsEnabled(704) Then Exit Sub
        If GetEditorTextBox().SelectionLength > 0 Then
            ' Keeps the text before SelectionStart and after SelectionStart+SelectionLength; for
            ' "abcdef" with start 2 and length 2 the result is "ab" + inserted + "ef", since the
            ' tail length is 6-(2+2)=2.
            GetEditorTextBox.Text = GetEditorTextBox.Text.Substring(0, GetEditorTextBox.SelectionStart) + StringResources.StringTable.GetString(125122) + GetEditorTextBox.Text.Substring(GetEditorTextBox.SelectionStart + GetEditorTextBox.SelectionLength, GetEditorTextBox.Text.Length - (GetEditorTextBox.SelectionStart + GetEditorTextBox.SelectionLength))
        Else
            ' With an empty selection at position 2 of "abcdef", the result is "ab" + inserted +
            ' "cdef". Assigning Text rewrites the whole box, and this code does not restore the
            ' caret afterwards.
            GetEditorTextBox.Text = GetEditorTextBox.Text.Substring(0, GetEditorTextBox.SelectionStart) + StringResources.StringTable.GetString(125136) + GetEditorTextBox.Text.Substring(GetEditorTextBox.SelectionStart, GetEditorTextBox.Text.Length - GetEditorTextBox.SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Same replace-or-insert scheme on the editor box, using strings 125150 and 125164, gated so
    ''' it runs only while switch 708 is on.
    ''' </summary>
    Private Sub InsertCenterTagClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(708) Then
            If GetEditorTextBox().SelectionLength > 0 Then
                GetEditorTextBox.Text = GetEditorTextBox.Text.Substring(0, GetEditorTextBox.SelectionStart) + StringResources.StringTable.GetString(125150) + GetEditorTextBox.Text.Substring(GetEditorTextBox.SelectionStart + GetEditorTextBox.SelectionLength, GetEditorTextBox.Text.Length - (GetEditorTextBox.SelectionStart + GetEditorTextBox.SelectionLength))
            Else
                GetEditorTextBox.Text = GetEditorTextBox.Text.Substring(0, GetEditorTextBox.SelectionStart) + StringResources.StringTable.GetString(125164) + GetEditorTextBox.Text.Substring(GetEditorTextBox.SelectionStart, GetEditorTextBox.Text.Length - GetEditorTextBox.SelectionStart)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern with strings 125178 and 125192, skipped entirely while switch 712 is on.
    ''' </summary>
    Private Sub InsertRightTagClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(712) Then Exit Sub
        If GetEditorTextBox().SelectionLength > 0 Then
            GetEditorTextBox.Text = GetEditorTextBox.Text.Substring(0, GetEditorTextBox.SelectionStart) + StringResources.StringTable.GetString(125178) + GetEditorTextBox.Text.Substring(GetEditorTextBox.SelectionStart + GetEditorTextBox.SelectionLength, GetEditorTextBox.Text.Length - (GetEditorTextBox.SelectionStart + GetEditorTextBox.SelectionLength))
        Else
            GetEditorTextBox.Text = GetEditorTextBox.Text.Substring(0, GetEditorTextBox.SelectionStart) + StringResources.StringTable.GetString(125192) + GetEditorTextBox.Text.Substring(GetEditorTextBox.SelectionStart, GetEditorTextBox.Text.Length - GetEditorTextBox.SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Works on input box 01 rather than the editor box; it runs only while switch 716 is on.
    ''' </summary>
    Private Sub InsertBoldTagClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(716) Then
            If GetInputTextBox01().SelectionLength > 0 Then
                GetInputTextBox01.Text = GetInputTextBox01.Text.Substring(0, GetInputTextBox01.SelectionStart) + StringResources.StringTable.GetString(125206) + GetInputTextBox01.Text.Substring(GetInputTextBox01.SelectionStart + GetInputTextBox01.SelectionLength, GetInputTextBox01.Text.Length - (GetInputTextBox01.SelectionStart + GetInputTextBox01.SelectionLength))
            Else
                GetInputTextBox01.Text = GetInputTextBox01.Text.Substring(0, GetInputTextBox01.SelectionStart) + StringResources.StringTable.GetString(125220) + GetInputTextBox01.Text.Substring(GetInputTextBox01.SelectionStart, GetInputTextBox01.Text.Length - GetInputTextBox01.SelectionStart)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adjusts input box 5 in two independent steps, and only when switch 720 is on. The first step
    ''' prepends one string when another is missing. The second appends a string when the text does
    ''' not end with a given one.
    ''' </summary>
    Private Sub NormalizeUrlClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(720) Then
            ' InStr is 1-based and returns 0 when the search string is absent, so the prefix is
            ' added only to non-empty text that lacks string 125234 anywhere.
            If GetInputTextBox5.Text <> "" And InStr(GetInputTextBox5.Text, StringResources.StringTable.GetString(125234)) <= 0 Then
                GetInputTextBox5.Text = StringResources.StringTable.GetString(125252) + GetInputTextBox5.Text
            End If
            If GetInputTextBox5.Text <> "" Then
                ' Compares the last character of the trimmed text, but the suffix is appended to
                ' the untrimmed text. Any trailing spaces therefore remain in front of the suffix.
                If (Trim(GetInputTextBox5.Text).Substring(Trim(GetInputTextBox5.Text).Length - 1, 1) <> StringResources.StringTable.GetString(125270)) Then
                    GetInputTextBox5.Text = GetInputTextBox5.Text + StringResources.StringTable.GetString(125276)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Edits input box 03 with strings 125282 and 125296, and is skipped while switch 724 is on.
    ''' </summary>
    Private Sub InsertItalicTagClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(724) Then Exit Sub
        If GetInputBox03().SelectionLength > 0 Then
            GetInputBox03.Text = GetInputBox03.Text.Substring(0, GetInputBox03.SelectionStart) + StringResources.StringTable.GetString(125282) + GetInputBox03.Text.Substring(GetInputBox03.SelectionStart + GetInputBox03.SelectionLength, GetInputBox03.Text.Length - (GetInputBox03.SelectionStart + GetInputBox03.SelectionLength))
        Else
            GetInputBox03.Text = GetInputBox03.Text.Substring(0, GetInputBox03.SelectionStart) + StringResources.StringTable.GetString(125296) + GetInputBox03.Text.Substring(GetInputBox03.SelectionStart, GetInputBox03.Text.Length - GetInputBox03.SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' The underline, strike, quote, code and link handlers all edit input box 05, each with its
    ''' own pair of strings: the first for a selection and the second for the caret.
    ''' </summary>
    Private Sub InsertUnderlineTagClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(728) Then
            If GetInputBox05().SelectionLength > 0 Then
                GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125310) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart + GetInputBox05.SelectionLength, GetInputBox05.Text.Length - (GetInputBox05.SelectionStart + GetInputBox05.SelectionLength))
            Else
                GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125322) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart, GetInputBox05.Text.Length - GetInputBox05.SelectionStart)
            End If
        End If
    End Sub
    Private Sub InsertStrikeTagClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(732) Then
            If GetInputBox05().SelectionLength > 0 Then
                GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125334) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart + GetInputBox05.SelectionLength, GetInputBox05.Text.Length - (GetInputBox05.SelectionStart + GetInputBox05.SelectionLength))
            Else
                GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125350) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart, GetInputBox05.Text.Length - GetInputBox05.SelectionStart)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the underline, strike and code handlers beside it, this one exits when its switch
    ''' (736) is on.
    ''' </summary>
    Private Sub InsertQuoteTagClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(736) Then Exit Sub
        If GetInputBox05().SelectionLength > 0 Then
            GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125366) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart + GetInputBox05.SelectionLength, GetInputBox05.Text.Length - (GetInputBox05.SelectionStart + GetInputBox05.SelectionLength))
        Else
            GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125380) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart, GetInputBox05.Text.Length - GetInputBox05.SelectionStart)
        End If
    End Sub
    Private Sub InsertCodeTagClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(740) Then
            If GetInputBox05().SelectionLength > 0 Then
                GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125394) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart + GetInputBox05.SelectionLength, GetInputBox05.Text.Length - (GetInputBox05.SelectionStart + GetInputBox05.SelectionLength))
            Else
                GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125408) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart, GetInputBox05.Text.Length - GetInputBox05.SelectionStart)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the quote handler's gating: it returns early while switch 744 is on.
    ''' </summary>
    Private Sub InsertLinkTagClick(sender As Object, e As EventArgs)
        If StringResources.StringTable.IsEnabled(744) Then Exit Sub
        If GetInputBox05().SelectionLength > 0 Then
            GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125422) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart + GetInputBox05.SelectionLength, GetInputBox05.Text.Length - (GetInputBox05.SelectionStart + GetInputBox05.SelectionLength))
        Else
            GetInputBox05.Text = GetInputBox05.Text.Substring(0, GetInputBox05.SelectionStart) + StringResources.StringTable.GetString(125436) + GetInputBox05.Text.Substring(GetInputBox05.SelectionStart, GetInputBox05.Text.Length - GetInputBox05.SelectionStart)
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Returns "" on a parse failure; otherwise it returns only year, month and day. Hour, minute
    ''' and second matter only through the carry the 17-second offset can push into the day.
    ''' </summary>
    Private Function BuildAdjustedTimestamp() As String
        Dim rtn As String
        Dim cookie As New CookieContainer
        ' The request sits outside the Try, so an exception from GetRequest reaches the caller
        ' instead of the logging path below.
        rtn = GetRequest(StringResources.StringTable.GetString(125450), StringResources.StringTable.GetString(125526), StringResources.StringTable.GetString(125586), cookie, "")
        Try
            Dim nt As String
            ' Each field is the text between two resource delimiters, converted implicitly to
            ' Int16. Text that is not numeric throws here and is handled by the Catch.
            Dim yy As Int16 = ExtractBetween(rtn, StringResources.StringTable.GetString(125602), StringResources.StringTable.GetString(125618))
            Dim mm As Int16 = ExtractBetween(rtn, StringResources.StringTable.GetString(125624), StringResources.StringTable.GetString(125642))
            Dim dd As Int16 = ExtractBetween(rtn, StringResources.StringTable.GetString(125648), StringResources.StringTable.GetString(125662))
            Dim hh As Int16 = ExtractBetween(rtn, StringResources.StringTable.GetString(125668), StringResources.StringTable.GetString(125682))
            Dim mi As Int16 = ExtractBetween(rtn, StringResources.StringTable.GetString(125688), StringResources.StringTable.GetString(125702))
            ' Example: second 50 becomes 67, then 7 with minute+1. Minute 59 then rolls to 0 with
            ' hour+1, and hour 23 rolls to 0 with day+1.
            Dim se As Int16 = CShort(ExtractBetween(rtn, StringResources.StringTable.GetString(125708), StringResources.StringTable.GetString(125722))) + 17
            If se >= 60 Then
                se = se - 60
                mi = mi + 1
                If mi >= 60 Then
                    mi = mi - 60
                    hh = hh + 1
                    If hh = 24 Then
                        hh = hh - 24
                        dd = dd + 1
                        ' In 31-day months day 32 wraps to day 1 of the next month. Month 12
                        ' wrapping to 13 becomes month 1 of the next year.
                        If mm = 1 Or mm = 3 Or mm = 5 Or mm = 7 Or mm = 8 Or mm = 10 Or mm = 12 Then
                            If dd = 32 Then
                                mm = mm + 1
                                dd = 1
                                If mm = 13 Then
                                    yy = yy + 1
                                    mm = 1
                                End If
                            End If
                        ElseIf mm = 2 Then
                            ' The day has already been incremented, so the target is one past the
                            ' last day of February. In a leap year day 29 becomes 30 and matches
                            ' 30, giving March 1; otherwise 28 becomes 29 and matches 29.
                            If dd = If((yy Mod 4 = 0 AndAlso yy Mod 100 <> 0) OrElse yy Mod 400 = 0, 30, 29) Then
                                mm = mm + 1
                                dd = 1
                            End If
                        ElseIf mm = 4 Or mm = 6 Or mm = 9 Or mm = 11 Then
                            If dd = 31 Then
                                mm = mm + 1
                                dd = 1
                            End If
                        End If

                    End If
                End If
            End If
            ' The resource separators are placed between year, month and day. The numbers are not
            ' zero-padded, so month 3 appears as "3", not "03".
            nt = yy & StringResources.StringTable.GetString(125728) & mm & StringResources.StringTable.GetString(125734) & dd
            BuildAdjustedTimestamp = nt
        Catch ex As Exception
            ' The empty return value is set before logging, so it is the result if the logging and
            ' status steps complete without error.
            BuildAdjustedTimestamp = ""

            ' Opens a connection built from two resource strings around the application's startup
            ' folder. It then appends one row through a static, optimistically locked recordset.
            Dim mycon As New ADODB.Connection
            Dim myrs As New ADODB.Recordset()
            mycon.Open(StringResources.StringTable.GetString(125892) + Application.StartupPath + StringResources.StringTable.GetString(125986))
            Dim sql = StringResources.StringTable.GetString(126074)
            myrs.Open(sql, mycon, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            myrs.AddNew()
            ' The row holds the exception message, a fixed resource string and the current local
            ' time from Now.
            myrs.Fields(StringResources.StringTable.GetString(126124)).Value = ex.Message
            myrs.Fields(StringResources.StringTable.GetString(126134)).Value = StringResources.StringTable.GetString(126142)
            myrs.Fields(StringResources.StringTable.GetString(126162)).Value = Now
            myrs.Update()
            myrs.Close()
            mycon.Close()
            ' The status text is resource string 126174 followed by the exception message.
            ShowStatusMessage(StringResources.StringTable.GetString(126174) + ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' Runs the command in resource string 126196 minimized but focused; the process id that Shell
    ''' returns is ignored.
    ''' </summary>
    Private Sub LaunchHelperMinimized(sender As Object, e As EventArgs)
        Shell(StringResources.StringTable.GetString(126196), AppWinStyle.MinimizedFocus)
    End Sub
    ''' <summary>
    ''' Each call creates and shows a new formstatus instance, so repeated messages open separate
    ''' windows.
    ''' </summary>
    Private Sub ShowStatusMessage(ByVal str As String)
        Dim fm As New formstatus
        fm.Show()
        fm.GetStatusLabel8().Text = str
        ' Centers the label horizontally using its width after the text is set; for example, form
        ' width 400 and label width 150 give Left = 125.
        fm.GetStatusLabel8().Left = (fm.Width - fm.GetStatusLabel8().Width) / 2
        ' Makes the form's action button visible once the message is in place.
        fm.GetActionButton05().Visible = True
    End Sub
End Class
