' Editing handlers either replace the current selection in a text box or insert at the caret,
' using strings from StringResources.StringTable, and a search handler finds text in the rich text
' box returned by GetRichTextBox. Two more handlers start outside processes through Shell. The
' editing handlers and the search handler each check an IsEnabled flag first and may return
' without doing anything. A failed search reports through ShowStatusMessage.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


#Region "文本编辑相关函数"

    '文本编辑相关函数

    Private Sub InsertFirstMarkup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If StringResources.StringTable.IsEnabled(444) Then Return
        With PhoneTextBox2
            ' With a selection, the text before SelectionStart and after the selection is kept and
            ' the table string takes the selection's place; otherwise the string is inserted at
            ' the caret. Example: Text "abcdef" with SelectionStart 2 and SelectionLength 2 gives
            ' "ab" & string & "ef".
            If .SelectionLength > 0 Then .Text = .Text.Substring(0, .SelectionStart) & StringResources.StringTable.GetString(97692) & .Text.Substring(.SelectionStart + .SelectionLength, .Text.Length - .SelectionStart - .SelectionLength) Else .Text = .Text.Substring(0, .SelectionStart) & StringResources.StringTable.GetString(97706) & .Text.Substring(.SelectionStart, .Text.Length - .SelectionStart)
        End With
    End Sub

    Private Sub InsertSecondMarkup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If StringResources.StringTable.IsEnabled(448) Then Return
        With PhoneTextBox2
            If .SelectionLength > 0 Then .Text = .Text.Substring(0, .SelectionStart) & StringResources.StringTable.GetString(97720) & .Text.Substring(.SelectionStart + .SelectionLength, .Text.Length - .SelectionStart - .SelectionLength) Else .Text = .Text.Substring(0, .SelectionStart) & StringResources.StringTable.GetString(97734) & .Text.Substring(.SelectionStart, .Text.Length - .SelectionStart)
        End With
    End Sub

    Private Sub InsertThirdMarkup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unlike the handlers around it, this one returns when flag 452 is not enabled.
        If Not StringResources.StringTable.IsEnabled(452) Then Return
        With PhoneTextBox2
            If .SelectionLength > 0 Then .Text = .Text.Substring(0, .SelectionStart) & StringResources.StringTable.GetString(97748) & .Text.Substring(.SelectionStart + .SelectionLength, .Text.Length - .SelectionStart - .SelectionLength) Else .Text = .Text.Substring(0, .SelectionStart) & StringResources.StringTable.GetString(97762) & .Text.Substring(.SelectionStart, .Text.Length - .SelectionStart)
        End With
    End Sub

    Private Sub InsertMarkupInAltBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If StringResources.StringTable.IsEnabled(456) Then Return
        With NameTextBox2
            If .SelectionLength > 0 Then .Text = .Text.Substring(0, .SelectionStart) & StringResources.StringTable.GetString(97776) & .Text.Substring(.SelectionStart + .SelectionLength, .Text.Length - .SelectionStart - .SelectionLength) Else .Text = .Text.Substring(0, .SelectionStart) & StringResources.StringTable.GetString(97790) & .Text.Substring(.SelectionStart, .Text.Length - .SelectionStart)
        End With
    End Sub

    Private Sub FindTextInDocument(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If StringResources.StringTable.IsEnabled(460) Then Return
        Dim searchText As String, position As Integer
        searchText = Trim(InputBox(StringResources.StringTable.GetString(97832), StringResources.StringTable.GetString(97888)))
        ' Trim makes a whitespace-only entry empty, and InputBox also returns an empty string on
        ' cancel, so both cases exit here.
        If searchText = "" Then Exit Sub
        ' InStr is 1-based, searches from the start, finds only the first match and returns 0 when
        ' there is none.
        position = InStr(1, GetRichTextBox().Text, searchText)
        If position > 0 Then
            ' Converts to the 0-based SelectionStart: searching "world" in "hello world" gives 7,
            ' so the selection is start 6, length 5.
            GetRichTextBox().SelectionStart = position - 1
            GetRichTextBox().SelectionLength = Len(searchText)
            GetRichTextBox().Focus()
        Else
            ShowStatusMessage(StringResources.StringTable.GetString(97896))
        End If
    End Sub
#End Region

#Region "打开各种路径"

    '打开各种路径
    Private Sub RunStartupTool(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The table string is appended directly to the startup folder path, and the process ID
        ' that Shell returns is discarded.
        Shell(Application.StartupPath & StringResources.StringTable.GetString(97804), AppWinStyle.MinimizedFocus)
    End Sub


    Private Sub LaunchExternalHelper(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Shell(StringResources.StringTable.GetString(97918), AppWinStyle.MinimizedFocus)
    End Sub
#End Region

    Private Sub ShowStatusMessage(ByVal message As String)
        ' A new status form is created on every call rather than reused.
        Dim frd As New formstatus
        frd.Show()
        frd.msg.Text = message
        ' Centres the label horizontally after its text is set: a form width of 300 and a label
        ' width of 100 give Left 100.
        frd.msg.Left = (frd.Width - frd.msg.Width) / 2
        frd.CopyButton.Visible = True
    End Sub

End Class
