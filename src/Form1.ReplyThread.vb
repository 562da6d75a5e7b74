' Handles a click on a reply-task check box whose caption holds an ID followed by ") 已完成发帖". A
' first click on an ID only arms it. A second click on that ID within the day window loads its row
' from the 回帖帖子 table of 网站数据.mdb into Form4 for editing. Between clicks, the armed state lives in
' GetLastPostIdLabel.Text and postreCheckTime. Each column reaches its Form4 control as stored,
' through DecodeBase64, or through Cipher.DERijdeal, and each pair of insert columns decides
' whether its control group is enabled. Exceptions go to the ExceptionLog table of Debug.mdb and
' to ShowStatus.
Option Strict Off
Option Explicit On

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Time of the last click on a task entry, for the two-click check.
    ''' </summary>
    Public postreCheckTime As Date

    '检查回帖帖子状态
    Public Sub postsecondcheckBox_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Full caption of the clicked check box; the task ID is everything before the marker text.
        Dim postRawText As String
        ' This is the 1-based position of the marker as returned by InStr, or 0 when the caption
        ' lacks it. It is declared Short, so Option Strict Off lets InStr's Integer result narrow
        ' implicitly.
        Dim postsecondRtepeatPos As Short
        ' One connection object serves both the task database on the normal path and Debug.mdb in
        ' the Catch block, which is why the Catch block checks its state before reopening it.
        Dim postsecondRtepeatCon As New ADODB.Connection
        ' Also reused: the lookup opens it on 回帖帖子, and the Catch block opens it again on
        ' ExceptionLog to append the error row.
        Dim checkpostsecondrtepeatrecord As New ADODB.Recordset
        Dim postsecondsql As String
        ' Number of calendar-day boundaries between the armed click and now, as DateDiff counts
        ' them.
        Dim daysSince As Short

        ' The whole path, from parsing the caption to filling Form4, sits inside the Try, so a
        ' failure at any step ends in the logging block below.
        Try

            ' CType throws InvalidCastException if the sender is not a CheckBox; that exception
            ' lands in the Catch block and is logged.
            postRawText = CType(sender, CheckBox).Text
            ' Example: the caption "A12) 已完成发帖" gives 4, because ")" is its fourth character, and
            ' Substring(0, 3) below then yields the ID "A12".
            postsecondRtepeatPos = InStr(postRawText, ") 已完成发帖")

            ' Captions without the marker are ignored. Nothing is armed and nothing is loaded;
            ' only DoEvents runs.
            If postsecondRtepeatPos > 0 Then
                ' The ID is compared with the one remembered from the previous click. GetLastPostIdLabel
                ' acts as the store for that pending ID.
                If postRawText.Substring(0, postsecondRtepeatPos - 1) = GetLastPostIdLabel.Text Then
                    ' With "d", DateDiff counts midnights crossed, not elapsed 24-hour spans.
                    ' Armed at 23:50 and clicked at 00:10 gives 1. Armed Monday 09:00 and clicked
                    ' Wednesday 08:00 gives 2.
                    daysSince = DateDiff("d", postreCheckTime, Now)
                    ' A repeat click counts only when it falls on the same or the next calendar
                    ' day as the armed one; otherwise the Else below re-arms with a fresh time.
                    If daysSince <= 1 Then
                        ' Uses the Jet 4.0 OLE DB provider to open the Access file 网站数据.mdb in the
                        ' executable's startup folder.
                        postsecondRtepeatCon.Open("provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\网站数据.mdb")
                        ' Each single quote in the ID is doubled so the ID stays inside the SQL
                        ' string literal. For example, A'1 becomes ID='A''1'.
                        postsecondsql = "select * from 回帖帖子 where ID='" & Replace(postRawText.Substring(0, postsecondRtepeatPos - 1), "'", "''") & "'"
                        ' Opens a static cursor with optimistic locking, although this path only
                        ' reads. If several rows share the ID, only the current first row is used
                        ' below.
                        checkpostsecondrtepeatrecord.Open(postsecondsql, postsecondRtepeatCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                        ' Both flags false means at least one row matched. With no match, Form4 is
                        ' not touched at all and the code falls through to closing the recordset
                        ' and connection.
                        If Not checkpostsecondrtepeatrecord.EOF And Not checkpostsecondrtepeatrecord.BOF Then
                            ' Form4 is used through its default instance, so each load reuses the
                            ' same form and the assignments below overwrite what an earlier load
                            ' left in its controls.
                            Form4.Show()
                            ' Places Form4 200 pixels right of where Me would sit if centred. With
                            ' a 1920-wide screen and Me 800 wide, this gives 960 - 400 + 200 =
                            ' 760. The Double result narrows to Integer under Option Strict Off.
                            Form4.Left = Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2 + 200
                            ' Vertical centring uses Me's height, not Form4's own height.
                            Form4.Top = Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
                            ' The late-bound sender.Text is the same caption as postRawText, so
                            ' Form4 receives the whole caption with the marker still attached.
                            Form4.GetThirteenthLabel.Text = sender.Text

                            ' Each column below follows one rule: a DBNull value becomes an empty
                            ' string, or 0 for 楼号 and 插入楼层1. This way a null column does not leave
                            ' text from a previous load in the control.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("楼号").Value) Then
                                Form4.GetEleventhLabel.Text = checkpostsecondrtepeatrecord.Fields("楼号").Value
                            Else
                                ' The integer 0 is converted implicitly to the string "0" under
                                ' Option Strict Off.
                                Form4.GetEleventhLabel.Text = 0
                            End If

                            ' 帖子地址 is copied into the text box exactly as stored, with no
                            ' conversion.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("帖子地址").Value) Then
                                Form4.GetNinthTextBox.Text = checkpostsecondrtepeatrecord.Fields("帖子地址").Value
                            Else
                                Form4.GetNinthTextBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("主题").Value) Then
                                ' Unlike the plain columns around it, 主题 passes through
                                ' DecodeBase64 before display. Whatever writes this column must
                                ' therefore store it in the form that function reads.
                                Form4.GetEighthTextBox.Text = DecodeBase64(checkpostsecondrtepeatrecord.Fields("主题").Value)
                            Else
                                Form4.GetEighthTextBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("内容1").Value) Then
                                ' 内容1 and 内容2 arrive as stored; only 主题 and the columns from
                                ' 待发帖插入编辑1 onward are converted.
                                Form4.GetTenthTextBox.Text = checkpostsecondrtepeatrecord.Fields("内容1").Value
                            Else
                                Form4.GetTenthTextBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("内容2").Value) Then
                                Form4.GetTwelfthTextBox.Text = checkpostsecondrtepeatrecord.Fields("内容2").Value
                            Else
                                Form4.GetTwelfthTextBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("附1").Value) Then
                                Form4.GetThirteenthTextBox.Text = checkpostsecondrtepeatrecord.Fields("附1").Value
                            Else
                                Form4.GetThirteenthTextBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("有无人点赞").Value) Then
                                ' The column value is converted implicitly to a CheckState, where
                                ' 0 is Unchecked, 1 is Checked and 2 is Indeterminate. There is no
                                ' Else here, so a DBNull leaves the box in whatever state it
                                ' already had.
                                Form4.EnableCheckBox.CheckState = checkpostsecondrtepeatrecord.Fields("有无人点赞").Value
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("附2").Value) Then
                                Form4.GetSeventhTextBox.Text = checkpostsecondrtepeatrecord.Fields("附2").Value
                            Else
                                Form4.GetSeventhTextBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("附3").Value) Then
                                Form4.GetFifthTextBox.Text = checkpostsecondrtepeatrecord.Fields("附3").Value
                            Else
                                Form4.GetFifthTextBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("附4").Value) Then
                                Form4.GetSixthTextBox.Text = checkpostsecondrtepeatrecord.Fields("附4").Value
                            Else
                                Form4.GetSixthTextBox.Text = ""
                            End If

                            ' The 附 columns and 已插1 are copied as stored, just like 内容1 and 内容2.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("已插1").Value) Then
                                Form4.GetFourthTextBox.Text = checkpostsecondrtepeatrecord.Fields("已插1").Value
                            Else
                                Form4.GetFourthTextBox.Text = ""
                            End If

                            ' 主题插入1 and 内容插入1 are loaded before the enable check just below,
                            ' because that check reads the text these two assignments produce.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("主题插入1").Value) Then
                                Form4.GetTextBox8.Text = checkpostsecondrtepeatrecord.Fields("主题插入1").Value
                            Else
                                Form4.GetTextBox8.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("内容插入1").Value) Then
                                Form4.GetTextBox9.Text = checkpostsecondrtepeatrecord.Fields("内容插入1").Value
                            Else
                                Form4.GetTextBox9.Text = ""
                            End If

                            ' One non-empty member of the pair is enough to turn the group on:
                            ' CheckBox5 is checked, and both boxes and Button12 are enabled with
                            ' white backgrounds. Example: 主题插入1 = "x" with 内容插入1 null gives "x"
                            ' and "", so the group is enabled.
                            If Form4.GetTextBox8.Text <> "" Or Form4.GetTextBox9.Text <> "" Then
                                Form4.GetCheckBox5.Checked = True
                                Form4.GetTextBox8.Enabled = True
                                Form4.GetTextBox9.Enabled = True
                                Form4.GetButton12.Enabled = True
                                Form4.GetTextBox8.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetTextBox9.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetButton12.BackColor = System.Drawing.Color.Transparent
                            Else
                                ' Both boxes are empty here, so the group is switched off and its
                                ' controls are greyed to RGB 240, 240, 240, while enabled groups
                                ' above use white.
                                Form4.GetCheckBox5.Checked = False
                                Form4.GetTextBox8.Enabled = False
                                Form4.GetTextBox9.Enabled = False
                                Form4.GetButton12.Enabled = False
                                Form4.GetTextBox8.Text = ""
                                Form4.GetTextBox9.Text = ""
                                Form4.GetTextBox8.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetTextBox9.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetButton12.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                            End If

                            ' The second unconverted pair follows the same load-then-check order
                            ' and drives CheckBox4.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("主题插入2").Value) Then
                                Form4.GetTextBox6.Text = checkpostsecondrtepeatrecord.Fields("主题插入2").Value
                            Else
                                Form4.GetTextBox6.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("内容插入2").Value) Then
                                Form4.GetTextBox7.Text = checkpostsecondrtepeatrecord.Fields("内容插入2").Value
                            Else
                                Form4.GetTextBox7.Text = ""
                            End If

                            ' This group has only the check box and two text boxes; unlike the
                            ' others, it has no button to enable or grey out.
                            If Form4.GetTextBox6.Text <> "" Or Form4.GetTextBox7.Text <> "" Then
                                Form4.GetCheckBox4.Checked = True
                                Form4.GetTextBox6.Enabled = True
                                Form4.GetTextBox7.Enabled = True
                                Form4.GetTextBox6.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetTextBox7.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                            Else
                                Form4.GetCheckBox4.Checked = False
                                Form4.GetTextBox6.Enabled = False
                                Form4.GetTextBox7.Enabled = False
                                Form4.GetTextBox6.Text = ""
                                Form4.GetTextBox7.Text = ""
                                Form4.GetTextBox6.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetTextBox7.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                            End If

                            ' 插入楼层1 falls back to 0 rather than an empty string, the same way 楼号
                            ' does above.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("插入楼层1").Value) Then
                                Form4.GetEleventhTextBox.Text = checkpostsecondrtepeatrecord.Fields("插入楼层1").Value
                            Else
                                Form4.GetEleventhTextBox.Text = 0
                            End If

                            ' From here to the end of the fill, every column passes through
                            ' Cipher.DERijdeal together with StoredText and the same fixed key
                            ' string. The result goes to the control unchanged, and DBNull still
                            ' maps to an empty string.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑1").Value) Then
                                Form4.GetInputBox8.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑1").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox8.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑2").Value) Then
                                Form4.GetInputBox1.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑2").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox1.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑3").Value) Then
                                Form4.CodeTextBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑3").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.CodeTextBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑4").Value) Then
                                Form4.UrlTextBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑4").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.UrlTextBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑5").Value) Then
                                ' The numbered columns map one-to-one onto Form4 boxes, but the
                                ' box names do not follow the column numbers. For example, column
                                ' 5 fills GetReferralCodeBox and column 6 fills GetAmountBox.
                                Form4.GetReferralCodeBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑5").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetReferralCodeBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑6").Value) Then
                                Form4.GetAmountBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑6").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetAmountBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑7").Value) Then
                                Form4.GetEmailBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑7").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetEmailBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑8").Value) Then
                                Form4.GetContentBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑8").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetContentBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑9").Value) Then
                                Form4.GetRemarkBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑9").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetRemarkBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑10").Value) Then
                                Form4.GetPhoneBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑10").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetPhoneBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑11").Value) Then
                                Form4.GetKeyBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑11").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetKeyBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑12").Value) Then
                                Form4.GetUserNameBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑12").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetUserNameBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑13").Value) Then
                                ' 待发帖插入编辑13 fills GetPasswordBox. Together, the nineteen columns
                                ' 待发帖插入编辑1 through 19 are each loaded exactly once with no enable
                                ' logic attached.
                                Form4.GetPasswordBox.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑13").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetPasswordBox.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑14").Value) Then
                                Form4.GetInputBox11.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑14").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox11.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑15").Value) Then
                                Form4.GetInputBox10.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑15").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox10.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑16").Value) Then
                                Form4.GetTextBox52.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑16").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox52.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑17").Value) Then
                                Form4.GetTextBox42.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑17").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox42.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑18").Value) Then
                                Form4.GetTextBox5.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑18").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox5.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑19").Value) Then
                                Form4.GetTextBox32.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("待发帖插入编辑19").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox32.Text = ""
                            End If

                            ' The 发帖7 pair starts the converted pairs. Each of these pairs loads
                            ' its 主题 and 内容 columns before the enable check that follows, as the
                            ' unconverted pairs above do.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("主题插入发帖7").Value) Then
                                Form4.GetInputBox7.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("主题插入发帖7").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox7.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("内容插入发帖7").Value) Then
                                Form4.GetInputBox6.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("内容插入发帖7").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox6.Text = ""
                            End If

                            ' Follows the same any-one-non-empty rule, here driving
                            ' GetOptionCheck3 and GetActionButton3. The button background becomes
                            ' Transparent when the group is on.
                            If Form4.GetInputBox7.Text <> "" Or Form4.GetInputBox6.Text <> "" Then
                                Form4.GetOptionCheck3.Checked = True
                                Form4.GetInputBox7.Enabled = True
                                Form4.GetInputBox6.Enabled = True
                                Form4.GetInputBox7.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetInputBox6.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetActionButton3.Enabled = True
                                Form4.GetActionButton3.BackColor = System.Drawing.Color.Transparent
                            Else
                                Form4.GetOptionCheck3.Checked = False
                                Form4.GetInputBox7.Enabled = False
                                Form4.GetInputBox6.Enabled = False
                                Form4.GetActionButton3.Enabled = False
                                Form4.GetInputBox7.Text = ""
                                Form4.GetInputBox6.Text = ""
                                Form4.GetInputBox7.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetInputBox6.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetActionButton3.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                            End If

                            ' The 发帖13 pair fills InputBox4 and InputBox5.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("主题插入发帖13").Value) Then
                                Form4.GetInputBox4.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("主题插入发帖13").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox4.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("内容插入发帖13").Value) Then
                                Form4.GetInputBox5.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("内容插入发帖13").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox5.Text = ""
                            End If

                            ' Drives GetOptionCheck2 and GetActionButton2. The Else disables
                            ' InputBox5 before InputBox4; both still end up disabled and empty.
                            If Form4.GetInputBox4.Text <> "" Or Form4.GetInputBox5.Text <> "" Then
                                Form4.GetOptionCheck2.Checked = True
                                Form4.GetInputBox4.Enabled = True
                                Form4.GetInputBox5.Enabled = True
                                Form4.GetInputBox4.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetInputBox5.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetActionButton2.Enabled = True
                                Form4.GetActionButton2.BackColor = System.Drawing.Color.Transparent
                            Else
                                Form4.GetOptionCheck2.Checked = False
                                Form4.GetInputBox5.Enabled = False
                                Form4.GetInputBox4.Enabled = False
                                Form4.GetActionButton2.Enabled = False
                                Form4.GetInputBox4.Text = ""
                                Form4.GetInputBox5.Text = ""
                                Form4.GetInputBox4.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetInputBox5.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetActionButton2.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                            End If

                            ' The 发帖19 pair fills InputBox2 and InputBox3.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("主题插入发帖19").Value) Then
                                Form4.GetInputBox2.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("主题插入发帖19").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox2.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("内容插入发帖19").Value) Then
                                Form4.GetInputBox3.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("内容插入发帖19").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetInputBox3.Text = ""
                            End If

                            ' Drives GetOptionCheck1 and GetActionButton1 under the same rule.
                            If Form4.GetInputBox2.Text <> "" Or Form4.GetInputBox3.Text <> "" Then
                                Form4.GetOptionCheck1.Checked = True
                                Form4.GetInputBox2.Enabled = True
                                Form4.GetInputBox3.Enabled = True
                                Form4.GetInputBox2.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetInputBox3.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetActionButton1.Enabled = True
                                Form4.GetActionButton1.BackColor = System.Drawing.Color.Transparent
                            Else
                                Form4.GetOptionCheck1.Checked = False
                                Form4.GetInputBox3.Enabled = False
                                Form4.GetInputBox2.Enabled = False
                                Form4.GetActionButton1.Enabled = False
                                Form4.GetInputBox2.Text = ""
                                Form4.GetInputBox3.Text = ""
                                Form4.GetInputBox2.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetInputBox3.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetActionButton1.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                            End If

                            ' The 发帖23 pair lands in TextBox62 and TextBox72.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("主题插入发帖23").Value) Then
                                Form4.GetTextBox62.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("主题插入发帖23").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox62.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("内容插入发帖23").Value) Then
                                Form4.GetTextBox72.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("内容插入发帖23").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox72.Text = ""
                            End If

                            ' Enables or greys CheckBox3, both boxes and Button5 together.
                            If Form4.GetTextBox62.Text <> "" Or Form4.GetTextBox72.Text <> "" Then
                                Form4.GetCheckBox3.Checked = True
                                Form4.GetTextBox62.Enabled = True
                                Form4.GetTextBox72.Enabled = True
                                Form4.GetTextBox62.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetTextBox72.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetButton5.Enabled = True
                                Form4.GetButton5.BackColor = System.Drawing.Color.Transparent
                            Else
                                Form4.GetCheckBox3.Checked = False
                                Form4.GetTextBox62.Enabled = False
                                Form4.GetTextBox72.Enabled = False
                                Form4.GetButton5.Enabled = False
                                Form4.GetTextBox62.Text = ""
                                Form4.GetTextBox72.Text = ""
                                Form4.GetTextBox62.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetTextBox72.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetButton5.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                            End If

                            ' 正文替换111 and 正文替换112 form one more converted pair, feeding TextBox12
                            ' and TextBox22.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("正文替换111").Value) Then
                                Form4.GetTextBox12.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("正文替换111").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox12.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("正文替换112").Value) Then
                                Form4.GetTextBox22.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("正文替换112").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox22.Text = ""
                            End If

                            ' Drives CheckBox2 and Button4 under the same any-one-non-empty rule.
                            If Form4.GetTextBox12.Text <> "" Or Form4.GetTextBox22.Text <> "" Then
                                Form4.GetCheckBox2.Checked = True
                                Form4.GetTextBox12.Enabled = True
                                Form4.GetTextBox22.Enabled = True
                                Form4.GetTextBox12.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetTextBox22.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetButton4.Enabled = True
                                Form4.GetButton4.BackColor = System.Drawing.Color.Transparent
                            Else
                                Form4.GetCheckBox2.Checked = False
                                Form4.GetTextBox12.Enabled = False
                                Form4.GetTextBox22.Enabled = False
                                Form4.GetButton4.Enabled = False
                                Form4.GetTextBox12.Text = ""
                                Form4.GetTextBox22.Text = ""
                                Form4.GetTextBox12.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetTextBox22.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetButton4.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                            End If

                            ' The 发帖1 pair is the last converted pair; it fills TextBox3 and
                            ' TextBox4.
                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("主题插入发帖1").Value) Then
                                Form4.GetTextBox3.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("主题插入发帖1").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox3.Text = ""
                            End If

                            If Not IsDBNull(checkpostsecondrtepeatrecord.Fields("内容插入发帖1").Value) Then
                                Form4.GetTextBox4.Text = Cipher.DERijdeal(checkpostsecondrtepeatrecord.Fields("内容插入发帖1").Value, StoredText, "YOUR_KEY_HERE")
                            Else
                                Form4.GetTextBox4.Text = ""
                            End If

                            ' Drives CheckBox1 and Button3 the same way as the other pairs.
                            If Form4.GetTextBox3.Text <> "" Or Form4.GetTextBox4.Text <> "" Then
                                Form4.GetCheckBox1.Checked = True
                                Form4.GetTextBox3.Enabled = True
                                Form4.GetTextBox4.Enabled = True
                                Form4.GetTextBox3.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetTextBox4.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
                                Form4.GetButton3.Enabled = True
                                Form4.GetButton3.BackColor = System.Drawing.Color.Transparent
                            Else
                                Form4.GetCheckBox1.Checked = False
                                Form4.GetTextBox3.Enabled = False
                                Form4.GetTextBox4.Enabled = False
                                Form4.GetButton3.Enabled = False
                                Form4.GetTextBox3.Text = ""
                                Form4.GetTextBox4.Text = ""
                                Form4.GetTextBox3.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetTextBox4.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                                Form4.GetButton3.BackColor = System.Drawing.Color.FromArgb(240, 240, 240)
                            End If

                            ' Runs only after a matched row has been loaded, and sets Form4's
                            ' button caption to 修改 ("edit").
                            Form4.GetSixthButton.Text = "修改"
                        End If

                        ' Reached on every repeat click within the window, whether or not a row
                        ' matched. The arming paths below never open the connection, so they have
                        ' nothing to close.
                        checkpostsecondrtepeatrecord.Close()
                        postsecondRtepeatCon.Close()
                    Else
                        ' Same ID, but too many calendar days have passed. The click re-arms with
                        ' the current time, so one more click within the window will load.
                        GetLastPostIdLabel.Text = postRawText.Substring(0, postsecondRtepeatPos - 1)
                        postreCheckTime = Now
                    End If
                Else
                    ' A different ID makes this click the new armed one, replacing any earlier
                    ' pending ID and its time.
                    GetLastPostIdLabel.Text = postRawText.Substring(0, postsecondRtepeatPos - 1)
                    postreCheckTime = Now
                End If
            End If
            ' Lets queued window messages run before the handler returns, including those raised
            ' by the many control updates above.
            Application.DoEvents()
        Catch ex As Exception
            ' State 1 is ADODB's adStateOpen. The connection is closed first so the same object
            ' can be opened again on the log database.
            If postsecondRtepeatCon.State = 1 Then postsecondRtepeatCon.Close()
            ' Errors go to a separate Debug.mdb in the startup folder, not to the task database.
            postsecondRtepeatCon.Open("provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\Debug.mdb")
            ' The whole ExceptionLog table is opened only so a row can be appended to it.
            postsecondsql = "select * from ExceptionLog "
            checkpostsecondrtepeatrecord.Open(postsecondsql, postsecondRtepeatCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' AddNew followed by Update appends one row holding the message, a fixed source label
            ' and the current time.
            checkpostsecondrtepeatrecord.AddNew()
            checkpostsecondrtepeatrecord.Fields("Message").Value = ex.Message
            ' The label 检查回帖帖子状态 identifies this handler in the log and matches the Chinese
            ' comment above the Sub.
            checkpostsecondrtepeatrecord.Fields("Source").Value = "检查回帖帖子状态"
            checkpostsecondrtepeatrecord.Fields("NowDateTime").Value = Now
            checkpostsecondrtepeatrecord.Update()
            checkpostsecondrtepeatrecord.Close()
            postsecondRtepeatCon.Close()
            ' Finally reports the message through ShowStatus, prefixed with 执行以下代码发生错误.
            ShowStatus("执行以下代码发生错误: " & ex.Message)
        End Try
    End Sub

End Class
