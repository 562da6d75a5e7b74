' Most handlers put a resource string into one text box at the caret, and any selected text is
' replaced by it. The others copy text between two boxes, turn optional field pairs on or off from
' a check box, normalize an address box, start a program from the application folder,
' Base64-encode a value, or fetch text and extract part of it. Every inserted string comes from
' StringResources.StringTable by numeric id, with separate ids for the selection and no-selection
' cases. Unchecking CheckBox5 empties TextBox8 and TextBox9, so ValidateAndGenerateOutput refuses
' to run until they are filled again.
Partial Public Class Form4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler works on the GetTextBox5 box. The new Text is built entirely from the old Text,
    ''' SelectionStart and SelectionLength before the assignment takes place, so all three still
    ''' describe the old content while the string is assembled.
    ''' </summary>
    Private Sub WrapFirstBoxSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox5().SelectionLength > 0 Then
            ' With a selection, the selected text is replaced by the string and is not kept. For
            ' example, with "abcdef", SelectionStart 2 and SelectionLength 3, the result is "ab" +
            ' string + "f", and the tail length is 6 - (2 + 3) = 1.
            GetTextBox5().Text = GetTextBox5().Text.Substring(0, GetTextBox5().SelectionStart) & StringResources.StringTable.GetString(160410) & GetTextBox5().Text.Substring(GetTextBox5().SelectionStart + GetTextBox5().SelectionLength, GetTextBox5().Text.Length - (GetTextBox5().SelectionStart + GetTextBox5().SelectionLength))
        Else
            ' With no selection nothing is removed and the string goes in at the caret. With
            ' "abcdef" and the caret at 2, the head is "ab" and the tail is Substring(2, 6 - 2) =
            ' "cdef". A caret at the very end gives Substring(6, 0), an empty tail, so appending
            ' at the end works too.
            GetTextBox5().Text = GetTextBox5().Text.Substring(0, GetTextBox5().SelectionStart) & StringResources.StringTable.GetString(160424) & GetTextBox5().Text.Substring(GetTextBox5().SelectionStart, GetTextBox5().Text.Length - GetTextBox5().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' This uses the same replace-or-insert pattern as WrapFirstBoxSelection, applied to the
    ''' GetTextBox32 box. It and the other handlers on that box differ only in the two resource ids
    ''' they use.
    ''' </summary>
    Private Sub WrapContentBoxSelectionOne(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox32().SelectionLength > 0 Then
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160438) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart + GetTextBox32().SelectionLength, GetTextBox32().Text.Length - (GetTextBox32().SelectionStart + GetTextBox32().SelectionLength))
        Else
            ' The no-selection id is a different entry from the selection id, so editing one
            ' string does not change what the other case inserts.
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160450) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart, GetTextBox32().Text.Length - GetTextBox32().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' This is another handler on the GetTextBox32 box, using ids 160462 and 160478. Running it
    ''' twice inserts twice, because nothing checks whether the string is already present.
    ''' </summary>
    Private Sub WrapContentBoxSelectionTwo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox32().SelectionLength > 0 Then
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160462) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart + GetTextBox32().SelectionLength, GetTextBox32().Text.Length - (GetTextBox32().SelectionStart + GetTextBox32().SelectionLength))
        Else
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160478) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart, GetTextBox32().Text.Length - GetTextBox32().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern on GetTextBox32, using ids 160494 (selection) and 160510 (caret only).
    ''' </summary>
    Private Sub InsertIntoContentBoxOne(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox32().SelectionLength > 0 Then
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160494) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart + GetTextBox32().SelectionLength, GetTextBox32().Text.Length - (GetTextBox32().SelectionStart + GetTextBox32().SelectionLength))
        Else
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160510) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart, GetTextBox32().Text.Length - GetTextBox32().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern on GetTextBox32, using ids 160526 and 160540.
    ''' </summary>
    Private Sub WrapContentBoxSelectionThree(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox32().SelectionLength > 0 Then
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160526) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart + GetTextBox32().SelectionLength, GetTextBox32().Text.Length - (GetTextBox32().SelectionStart + GetTextBox32().SelectionLength))
        Else
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160540) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart, GetTextBox32().Text.Length - GetTextBox32().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern on GetTextBox32, using ids 160554 and 160568.
    ''' </summary>
    Private Sub InsertIntoContentBoxTwo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox32().SelectionLength > 0 Then
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160554) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart + GetTextBox32().SelectionLength, GetTextBox32().Text.Length - (GetTextBox32().SelectionStart + GetTextBox32().SelectionLength))
        Else
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160568) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart, GetTextBox32().Text.Length - GetTextBox32().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern on GetTextBox32, using ids 160582 and 160596.
    ''' </summary>
    Private Sub InsertIntoContentBoxThree(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox32().SelectionLength > 0 Then
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160582) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart + GetTextBox32().SelectionLength, GetTextBox32().Text.Length - (GetTextBox32().SelectionStart + GetTextBox32().SelectionLength))
        Else
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160596) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart, GetTextBox32().Text.Length - GetTextBox32().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern on GetTextBox32, using ids 160610 and 160626.
    ''' </summary>
    Private Sub WrapContentBoxSelectionFour(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox32().SelectionLength > 0 Then
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160610) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart + GetTextBox32().SelectionLength, GetTextBox32().Text.Length - (GetTextBox32().SelectionStart + GetTextBox32().SelectionLength))
        Else
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160626) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart, GetTextBox32().Text.Length - GetTextBox32().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern on GetTextBox32, using ids 160642 and 160654.
    ''' </summary>
    Private Sub InsertIntoContentBoxFour(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox32().SelectionLength > 0 Then
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160642) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart + GetTextBox32().SelectionLength, GetTextBox32().Text.Length - (GetTextBox32().SelectionStart + GetTextBox32().SelectionLength))
        Else
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160654) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart, GetTextBox32().Text.Length - GetTextBox32().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Because it is Friend Shared, it can be called without a form instance.
    ''' </summary>
    Friend Shared Function EncodeToBase64(ByVal value As Object) As String
        ' A DBNull value is replaced by resource string 160666 before encoding, so DBNull itself
        ' never reaches GetBytes.
        If IsDBNull(value) Then
            value = StringResources.StringTable.GetString(160666)
        End If
        ' The bytes come from Encoding.Default, which depends on the platform and system settings,
        ' so non-ASCII text can encode differently on different machines. For "Hi" the bytes 0x48
        ' 0x69 give "SGk=", where the "=" pads the last incomplete 3-byte group.
        Return Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(value))
    End Function
    ''' <summary>
    ''' This is a one-way copy that overwrites the GetInputBox9 text. After this handler runs and
    ''' then CopyTargetToSource runs, both boxes hold the original GetTextBox1 text.
    ''' </summary>
    Private Sub CopySourceToTarget(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetInputBox9().Text = GetTextBox1().Text
    End Sub
    ''' <summary>
    ''' This is the reverse copy, and it overwrites the GetTextBox1 text with the GetInputBox9 text.
    ''' </summary>
    Private Sub CopyTargetToSource(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetTextBox1().Text = GetInputBox9().Text
    End Sub
    Private Sub LaunchAppFolderProgram(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Application.StartupPath has no trailing separator, so any separator before the file name
        ' has to come from resource string 160692. Shell starts the program minimized with focus
        ' and does not wait for it; the process id it returns is discarded.
        Shell(Application.StartupPath & StringResources.StringTable.GetString(160692), AppWinStyle.MinimizedFocus)
    End Sub
    ''' <summary>
    ''' This handler enables or disables TextBox8, TextBox9 and Button12 together according to
    ''' CheckBox5. The two branches keep Enabled, Text and BackColor consistent with each other.
    ''' </summary>
    Private Sub ToggleOptionalFieldsFirst(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only the Checked state enables the fields. An Indeterminate check box falls into the
        ' Else branch and is treated the same as Unchecked.
        If GetCheckBox5().CheckState = CheckState.Checked Then
            GetTextBox8().Enabled = True
            GetTextBox9().Enabled = True
            GetButton12().Enabled = True
            GetTextBox8().BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
            GetTextBox9().BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
            GetButton12().BackColor = System.Drawing.Color.Transparent
        Else
            GetTextBox8().Enabled = False
            GetTextBox9().Enabled = False
            GetButton12().Enabled = False
            ' Clearing the text means re-checking brings both fields back empty.
            ' ValidateAndGenerateOutput then reports the blank TextBox8 once the fifth box is
            ' filled.
            GetTextBox8().Text = ""
            GetTextBox9().Text = ""
            ' Disabled fields are painted 240,240,240 grey and enabled ones 255,255,255 white. A
            ' color change in one branch needs its counterpart in the other so that color keeps
            ' matching the Enabled state.
            GetTextBox8().BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
            GetTextBox9().BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
            GetButton12().BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        End If
    End Sub
    ''' <summary>
    ''' This is the same kind of toggle for TextBox6 and TextBox7, driven by CheckBox4. It does not
    ''' set Button12's Enabled state in either branch.
    ''' </summary>
    Private Sub ToggleOptionalFieldsSecond(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetCheckBox4().CheckState = CheckState.Checked Then
            GetTextBox6().Enabled = True
            GetTextBox7().Enabled = True
            GetTextBox6().BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
            GetTextBox7().BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
            GetButton12().BackColor = System.Drawing.Color.Transparent
        Else
            ' Unchecking also empties both boxes, so their contents are lost rather than kept
            ' while the boxes are disabled.
            GetTextBox6().Enabled = False
            GetTextBox7().Enabled = False
            GetTextBox6().Text = ""
            GetTextBox7().Text = ""
            GetTextBox6().BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
            GetTextBox7().BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
        End If
    End Sub
    ''' <summary>
    ''' Same replace-or-insert pattern on the GetSeventhTextBox box, using ids 160720 and 160734.
    ''' </summary>
    Private Sub WrapNotesSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetSeventhTextBox().SelectionLength > 0 Then
            GetSeventhTextBox().Text = GetSeventhTextBox().Text.Substring(0, GetSeventhTextBox().SelectionStart) & StringResources.StringTable.GetString(160720) & GetSeventhTextBox().Text.Substring(GetSeventhTextBox().SelectionStart + GetSeventhTextBox().SelectionLength, GetSeventhTextBox().Text.Length - (GetSeventhTextBox().SelectionStart + GetSeventhTextBox().SelectionLength))
        Else
            GetSeventhTextBox().Text = GetSeventhTextBox().Text.Substring(0, GetSeventhTextBox().SelectionStart) & StringResources.StringTable.GetString(160734) & GetSeventhTextBox().Text.Substring(GetSeventhTextBox().SelectionStart, GetSeventhTextBox().Text.Length - GetSeventhTextBox().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' The GetSixthTextBox box has three such handlers, this one and the two below, each with its
    ''' own pair of ids (here 160748 and 160762).
    ''' </summary>
    Private Sub WrapBodySelectionOne(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetSixthTextBox().SelectionLength > 0 Then
            GetSixthTextBox().Text = GetSixthTextBox().Text.Substring(0, GetSixthTextBox().SelectionStart) & StringResources.StringTable.GetString(160748) & GetSixthTextBox().Text.Substring(GetSixthTextBox().SelectionStart + GetSixthTextBox().SelectionLength, GetSixthTextBox().Text.Length - (GetSixthTextBox().SelectionStart + GetSixthTextBox().SelectionLength))
        Else
            GetSixthTextBox().Text = GetSixthTextBox().Text.Substring(0, GetSixthTextBox().SelectionStart) & StringResources.StringTable.GetString(160762) & GetSixthTextBox().Text.Substring(GetSixthTextBox().SelectionStart, GetSixthTextBox().Text.Length - GetSixthTextBox().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern on GetSixthTextBox, using ids 160776 and 160790.
    ''' </summary>
    Private Sub InsertIntoBodyBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetSixthTextBox().SelectionLength > 0 Then
            GetSixthTextBox().Text = GetSixthTextBox().Text.Substring(0, GetSixthTextBox().SelectionStart) & StringResources.StringTable.GetString(160776) & GetSixthTextBox().Text.Substring(GetSixthTextBox().SelectionStart + GetSixthTextBox().SelectionLength, GetSixthTextBox().Text.Length - (GetSixthTextBox().SelectionStart + GetSixthTextBox().SelectionLength))
        Else
            GetSixthTextBox().Text = GetSixthTextBox().Text.Substring(0, GetSixthTextBox().SelectionStart) & StringResources.StringTable.GetString(160790) & GetSixthTextBox().Text.Substring(GetSixthTextBox().SelectionStart, GetSixthTextBox().Text.Length - GetSixthTextBox().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern on GetSixthTextBox, using ids 160804 and 160818.
    ''' </summary>
    Private Sub WrapBodySelectionTwo(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetSixthTextBox().SelectionLength > 0 Then
            GetSixthTextBox().Text = GetSixthTextBox().Text.Substring(0, GetSixthTextBox().SelectionStart) & StringResources.StringTable.GetString(160804) & GetSixthTextBox().Text.Substring(GetSixthTextBox().SelectionStart + GetSixthTextBox().SelectionLength, GetSixthTextBox().Text.Length - (GetSixthTextBox().SelectionStart + GetSixthTextBox().SelectionLength))
        Else
            GetSixthTextBox().Text = GetSixthTextBox().Text.Substring(0, GetSixthTextBox().SelectionStart) & StringResources.StringTable.GetString(160818) & GetSixthTextBox().Text.Substring(GetSixthTextBox().SelectionStart, GetSixthTextBox().Text.Length - GetSixthTextBox().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' Three non-blank inputs are required, checked in order: the fifth box, then TextBox8, then
    ''' TextBox9. Only the first blank one is reported through ShowStatusMessage, and in that case
    ''' nothing is sent.
    ''' </summary>
    Private Sub ValidateAndGenerateOutput(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A box is blank when its text is empty after Trim, so a box holding only spaces counts as
        ' blank and gets message 160832.
        If Trim(GetFifthTextBox().Text) = "" Then
            ShowStatusMessage(StringResources.StringTable.GetString(160832))
        Else
            If Trim(GetTextBox8().Text) = "" Then
                ShowStatusMessage(StringResources.StringTable.GetString(160850))
            Else
                If Trim(GetTextBox9().Text) = "" Then
                    ShowStatusMessage(StringResources.StringTable.GetString(160870))
                Else
                    ' All three inputs are passed trimmed. The fifth box's text goes to
                    ' SendRequest, and its result goes to ExtractBetween with the TextBox8 and
                    ' TextBox9 texts as its second and third arguments. Whatever ExtractBetween
                    ' returns replaces the third box's text.
                    GetThirdTextBox().Text = ExtractBetween(SendRequest(Trim(GetFifthTextBox().Text)), Trim(GetTextBox8().Text), Trim(GetTextBox9().Text))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same replace-or-insert pattern on the box returned by UrlTextBox, using ids 160890 and
    ''' 160904.
    ''' </summary>
    Private Sub InsertIntoTitleBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If UrlTextBox().SelectionLength > 0 Then
            UrlTextBox().Text = UrlTextBox().Text.Substring(0, UrlTextBox().SelectionStart) & StringResources.StringTable.GetString(160890) & UrlTextBox().Text.Substring(UrlTextBox().SelectionStart + UrlTextBox().SelectionLength, UrlTextBox().Text.Length - (UrlTextBox().SelectionStart + UrlTextBox().SelectionLength))
        Else
            UrlTextBox().Text = UrlTextBox().Text.Substring(0, UrlTextBox().SelectionStart) & StringResources.StringTable.GetString(160904) & UrlTextBox().Text.Substring(UrlTextBox().SelectionStart, UrlTextBox().Text.Length - UrlTextBox().SelectionStart)
        End If
    End Sub
    ''' <summary>
    ''' This handler normalizes the GetEighthTextBox text in two steps, and an empty box is left
    ''' untouched by both. The prefix step runs first, so a value that has just received the prefix
    ''' is still checked for the ending.
    ''' </summary>
    Private Sub EnsureAddressFormat(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' InStr returns 0 when string 160918 does not occur, so "<= 0" means it is absent, and
        ' then string 160936 is put in front. VB's And does not short-circuit, so InStr also runs
        ' on empty text, but the first operand is already False then and nothing changes.
        If Not (GetEighthTextBox().Text = "") And InStr(GetEighthTextBox().Text, StringResources.StringTable.GetString(160918)) <= 0 Then
            GetEighthTextBox().Text = StringResources.StringTable.GetString(160936) & GetEighthTextBox().Text
        End If
        ' This step re-reads the box, so it sees any prefix added just above.
        If Not (GetEighthTextBox().Text = "") Then
            ' The last character is taken from the trimmed text, but the suffix is appended to the
            ' untrimmed text. For example, "abc " is tested on "c", and if that differs the suffix
            ' lands after the space. Because a one-character Substring is compared, the test can
            ' only match when string 160954 is itself a single character.
            If Trim(GetEighthTextBox().Text).Substring(Trim(GetEighthTextBox().Text).Length - 1, 1) <> StringResources.StringTable.GetString(160954) Then
                GetEighthTextBox().Text = GetEighthTextBox().Text & StringResources.StringTable.GetString(160960)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern on GetTextBox32, using ids 160966 and 160980; this is the last of that box's
    ''' handlers here.
    ''' </summary>
    Private Sub InsertIntoContentBoxFive(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GetTextBox32().SelectionLength > 0 Then
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160966) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart + GetTextBox32().SelectionLength, GetTextBox32().Text.Length - (GetTextBox32().SelectionStart + GetTextBox32().SelectionLength))
        Else
            GetTextBox32().Text = GetTextBox32().Text.Substring(0, GetTextBox32().SelectionStart) & StringResources.StringTable.GetString(160980) & GetTextBox32().Text.Substring(GetTextBox32().SelectionStart, GetTextBox32().Text.Length - GetTextBox32().SelectionStart)
        End If
    End Sub
End Class
