' Lets a repeated click on a site checkbox load that site's stored gathering rules into Form2 for
' editing. The click handler splits the checkbox text at its first colon and stores the prefix in
' Label3 and the time in CheckTime. Only a second click on the same prefix within the DateDiff
' window opens the Access database under Application.StartupPath, reads the first row of that
' site's Fmt_ table and copies each column into a Form2 control. Some columns are copied as they
' are, one goes through DecodeBase64 and many go through Cipher.DERijdeal with StoredText. Several
' pairs of fields then decide whether an optional section on Form2 is checked, enabled and white,
' or cleared and greyed. Any exception is written as a row to the logs table and shown through
' ShowStatus.
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Time of the last click on a site entry, for the two-click check.
    ''' </summary>
    Public CheckTime As Date

    ''' <summary>
    ''' Handles a click on one site entry checkbox. The method has no Handles clause, so it runs
    ''' only for checkboxes attached to it with AddHandler. Its result is a side effect: it either
    ''' arms the two-click state in Label3 and CheckTime or fills Form2 from the database.
    ''' </summary>
    Sub FirstcheckBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The whole handler is skipped unless StringResources.StringTable.IsEnabled(64) returns
        ' True. In that case no state changes and nothing is logged.
        If StringResources.StringTable.IsEnabled(64) Then
            ' Created before the Try so the Catch block can reuse the same connection and
            ' recordset objects to write the log row. The Catch checks coent.State because the
            ' failure may happen before or after the connection is opened.
            Dim coent As New ADODB.Connection
            Dim coentRS As New ADODB.Recordset
            Try
                ' CType throws InvalidCastException if sender is not a CheckBox. That exception
                ' lands in the Catch and is logged instead of escaping the handler.
                Dim tbname As String = CType(sender, System.Windows.Forms.CheckBox).Text
                ' InStr is 1-based and returns 0 when there is no colon, so entries without one
                ' are ignored. For "12:http://a.com", NP is 3 and Substring(0, NP - 1) gives "12".
                Dim NP As Int16 = InStr(tbname, ":")
                If NP > 0 Then
                    ' Label3.Text holds the prefix from the previous click. A different prefix
                    ' goes to the outer Else, which arms the check for this entry instead of
                    ' opening anything. For example, clicking "12:..." and then "7:..." leaves
                    ' Label3 at "7", so another click on "7" is needed to load it.
                    If tbname.Substring(0, (NP - 1)) = Label3.Text Then
                        ' DateDiff with DateInterval.Minute counts the minute boundaries crossed,
                        ' not full elapsed minutes. From 10:00:05 to 10:01:58 it gives 1 and
                        ' passes. From 10:00:59 to 10:02:00 it gives 2 and fails, although only 61
                        ' seconds passed. A negative result, when Now is before CheckTime, also
                        ' passes the test below.
                        Dim SS As Int16 = DateDiff(DateInterval.Minute, CheckTime, Now)
                        ' A successful load does not reset Label3 or CheckTime. Further clicks on
                        ' the same entry inside the window therefore reload the rules without
                        ' re-arming. Failing this test goes to the inner Else, which restarts the
                        ' timer from this click.
                        If SS <= 1 Then
                            ' The database path is built from Application.StartupPath, so the Data
                            ' folder must sit beside the executable. The Jet 4.0 OLE DB provider
                            ' is used to open the .mdb file.
                            coent.Open("provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\Data\userdata.mdb")
                            ' Each site has its own table, named Fmt_ plus the part before the
                            ' colon. A "]" is removed because it would end the bracketed name early.
                            Dim sql As String = "select * from [Fmt_" & tbname.Substring(0, (NP - 1)).Replace("]", "") & "]"
                            ' The two 3s are the ADO values adOpenStatic and adLockOptimistic. A
                            ' missing Fmt_ table makes Open throw, and the Catch logs that error.
                            coentRS.Open(sql, coent, 3, 3)
                            ' EOF and BOF are both True only for an empty recordset, so an empty
                            ' rule table skips all of Form2 and just closes the connection. Only
                            ' the current (first) row is read, and any further rows are ignored.
                            If Not coentRS.EOF And Not coentRS.BOF Then
                                ' Form2 is the default form instance, so repeated loads reuse the
                                ' same window. Any control that is not reset below keeps its
                                ' earlier value.
                                Form2.Show()
                                Form2.Focus()
                                ' Form2 is placed using Form1's size, not its own. With a
                                ' 1920x1080 primary screen and Form1 at 800x600, Left = 960 - 400
                                ' + 200 = 760 and Top = 540 - 300 = 240. The Double results are
                                ' narrowed to Integer by implicit conversion.
                                Form2.Left = (Screen.PrimaryScreen.Bounds.Width) / 2 - Me.Width / 2 + 200
                                Form2.Top = (Screen.PrimaryScreen.Bounds.Height) / 2 - Me.Height / 2
                                ' The full entry text, including the part after the colon, is shown.
                                ' The prefix alone is used for the table name.
                                Form2.GetCountLabel2.Text = sender.Text
                                ''取规则值
                                If Not IsDBNull(coentRS.Fields("title_rule").Value) Then
                                    ' Each column follows the same pattern. A DBNull value becomes
                                    ' an empty string, so no text from a previously loaded site is
                                    ' left behind. Any other value is assigned through implicit
                                    ' conversion to String.
                                    Form2.GetKeywordLabel.Text = coentRS.Fields("title_rule").Value
                                Else
                                    Form2.GetKeywordLabel.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("content_rule").Value) Then
                                    Form2.GetDelayTextBox.Text = coentRS.Fields("content_rule").Value
                                Else
                                    Form2.GetDelayTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("indexoption").Value) Then
                                    ' indexoption is passed through DecodeBase64 before display.
                                    ' The other columns in this first block are copied unchanged.
                                    Form2.GetCountTextBox.Text = DecodeBase64(coentRS.Fields("indexoption").Value)
                                Else
                                    Form2.GetCountTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("indexformat").Value) Then
                                    Form2.GetUrlTextBox.Text = coentRS.Fields("indexformat").Value
                                Else
                                    Form2.GetUrlTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("listoption").Value) Then
                                    Form2.GetKeywordTextBox2.Text = coentRS.Fields("listoption").Value
                                Else
                                    Form2.GetKeywordTextBox2.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("listformat").Value) Then
                                    Form2.GetTitleTextBox.Text = coentRS.Fields("listformat").Value
                                Else
                                    Form2.GetTitleTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("indexoptionsuper").Value) Then
                                    ' The stored value is assigned straight to CheckState, so 0, 1
                                    ' and 2 map to Unchecked, Checked and Indeterminate. When the
                                    ' column is DBNull, the checkbox is not touched and keeps
                                    ' whatever state Form2 already had.
                                    Form2.GetAutoStartCheckBox.CheckState = (coentRS.Fields("indexoptionsuper").Value)
                                End If
                                If Not IsDBNull(coentRS.Fields("emule_rule").Value) Then
                                    Form2.AddressTextBox.Text = coentRS.Fields("emule_rule").Value
                                Else
                                    Form2.AddressTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("other_rule").Value) Then
                                    Form2.NameTextBox.Text = coentRS.Fields("other_rule").Value
                                Else
                                    Form2.NameTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("date_rule").Value) Then
                                    Form2.PhoneTextBox2.Text = coentRS.Fields("date_rule").Value
                                Else
                                    Form2.PhoneTextBox2.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("imgurl_rule").Value) Then
                                    Form2.PasswordTextBox.Text = coentRS.Fields("imgurl_rule").Value
                                Else
                                    Form2.PasswordTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("sbody_rule").Value) Then
                                    Form2.GetAccountTextBox.Text = coentRS.Fields("sbody_rule").Value
                                Else
                                    Form2.GetAccountTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("ebody_rule").Value) Then
                                    Form2.GetPasswordTextBox.Text = coentRS.Fields("ebody_rule").Value
                                Else
                                    Form2.GetPasswordTextBox.Text = ""
                                End If
                                ' This check must run after sbody_rule and ebody_rule are loaded,
                                ' because it reads those two text boxes. If either box is
                                ' non-empty, the optional section is switched on and shown white.
                                ' Otherwise it is switched off and both boxes are cleared and
                                ' greyed with RGB 240,240,240. GetCopyButton is enabled or
                                ' disabled together with the section.
                                If (Form2.GetAccountTextBox.Text <> "") Or (Form2.GetPasswordTextBox.Text <> "") Then
                                    Form2.GetSaveCheckBox.Checked = True
                                    Form2.GetAccountTextBox.Enabled = True
                                    Form2.GetPasswordTextBox.Enabled = True
                                    Form2.GetAccountTextBox.BackColor = Color.FromArgb(255, 255, 255)
                                    Form2.GetPasswordTextBox.BackColor = Color.FromArgb(255, 255, 255)
                                    Form2.GetCopyButton.Enabled = True
                                    Form2.GetCopyButton.BackColor = Color.Transparent
                                Else
                                    Form2.GetSaveCheckBox.Checked = False
                                    Form2.GetAccountTextBox.Enabled = False
                                    Form2.GetPasswordTextBox.Enabled = False
                                    Form2.GetAccountTextBox.Text = ""
                                    Form2.GetPasswordTextBox.Text = ""
                                    Form2.GetCopyButton.Enabled = False
                                    Form2.GetAccountTextBox.BackColor = Color.FromArgb(240, 240, 240)
                                    Form2.GetPasswordTextBox.BackColor = Color.FromArgb(240, 240, 240)
                                    Form2.GetCopyButton.BackColor = Color.FromArgb(240, 240, 240)
                                End If
                                If Not IsDBNull(coentRS.Fields("f_rule").Value) Then
                                    Form2.GetProxyTextBox.Text = coentRS.Fields("f_rule").Value
                                Else
                                    Form2.GetProxyTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("dbo_rule").Value) Then
                                    Form2.GetLogTextBox.Text = coentRS.Fields("dbo_rule").Value
                                Else
                                    Form2.GetLogTextBox.Text = ""
                                End If
                                ' Applies the same rule to the f_rule and dbo_rule pair, gated by
                                ' GetRetryCheckBox. Unlike the other pairs, no button is enabled
                                ' or disabled here.
                                If (Form2.GetProxyTextBox.Text <> "") Or (Form2.GetLogTextBox.Text <> "") Then
                                    Form2.GetRetryCheckBox.Checked = True
                                    Form2.GetProxyTextBox.Enabled = True
                                    Form2.GetLogTextBox.Enabled = True
                                    Form2.GetProxyTextBox.BackColor = Color.FromArgb(255, 255, 255)
                                    Form2.GetLogTextBox.BackColor = Color.FromArgb(255, 255, 255)
                                Else
                                    Form2.GetRetryCheckBox.Checked = False
                                    Form2.GetProxyTextBox.Enabled = False
                                    Form2.GetLogTextBox.Enabled = False
                                    Form2.GetProxyTextBox.Text = ""
                                    Form2.GetLogTextBox.Text = ""
                                    Form2.GetProxyTextBox.BackColor = Color.FromArgb(240, 240, 240)
                                    Form2.GetLogTextBox.BackColor = Color.FromArgb(240, 240, 240)
                                End If
                                If Not IsDBNull(coentRS.Fields("login_open").Value) Then
                                    ' Works like indexoptionsuper: a DBNull login_open leaves
                                    ' AgreeCheckBox in its previous state.
                                    Form2.AgreeCheckBox.CheckState = (coentRS.Fields("login_open").Value)
                                End If
                                If Not IsDBNull(coentRS.Fields("login_readme").Value) Then
                                    ' From here through foldername_start, each non-null column is
                                    ' passed through Cipher.DERijdeal together with StoredText and
                                    ' a fixed string argument. The returned text is shown as it
                                    ' is.
                                    Form2.GetTextBox.Text = Cipher.DERijdeal(coentRS.Fields("login_readme").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("Post_url").Value) Then
                                    Form2.GetSiteTextBox.Text = Cipher.DERijdeal(coentRS.Fields("Post_url").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetSiteTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("Post_data").Value) Then
                                    Form2.EmailTextBox2.Text = Cipher.DERijdeal(coentRS.Fields("Post_data").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.EmailTextBox2.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("login_check").Value) Then
                                    Form2.NameTextBox2.Text = Cipher.DERijdeal(coentRS.Fields("login_check").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.NameTextBox2.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("module1_option").Value) Then
                                    Form2.GetRemarkTextBox.Text = Cipher.DERijdeal(coentRS.Fields("module1_option").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetRemarkTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("module2_option").Value) Then
                                    Form2.GetPhoneTextBox.Text = Cipher.DERijdeal(coentRS.Fields("module2_option").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetPhoneTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("module3_option").Value) Then
                                    Form2.GetInfoTextBox.Text = Cipher.DERijdeal(coentRS.Fields("module3_option").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetInfoTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("module4_option").Value) Then
                                    Form2.GetCodeTextBox.Text = Cipher.DERijdeal(coentRS.Fields("module4_option").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetCodeTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("module5_option").Value) Then
                                    Form2.GetNameTextBox.Text = Cipher.DERijdeal(coentRS.Fields("module5_option").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetNameTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("module6_option").Value) Then
                                    Form2.GetChannelTextBox.Text = Cipher.DERijdeal(coentRS.Fields("module6_option").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetChannelTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("module7_option").Value) Then
                                    Form2.GetKeywordTextBox.Text = Cipher.DERijdeal(coentRS.Fields("module7_option").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetKeywordTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("module8_option").Value) Then
                                    Form2.GetReferralTextBox.Text = Cipher.DERijdeal(coentRS.Fields("module8_option").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetReferralTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("Itemlist_start").Value) Then
                                    Form2.GetCodeInputTextBox.Text = Cipher.DERijdeal(coentRS.Fields("Itemlist_start").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetCodeInputTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("Itemlist_end").Value) Then
                                    Form2.GetAddressTextBox.Text = Cipher.DERijdeal(coentRS.Fields("Itemlist_end").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetAddressTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("rootmenu_start").Value) Then
                                    Form2.GetEmailTextBox.Text = Cipher.DERijdeal(coentRS.Fields("rootmenu_start").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.GetEmailTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("rootmenu_end").Value) Then
                                    Form2.UrlTextBox.Text = Cipher.DERijdeal(coentRS.Fields("rootmenu_end").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.UrlTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("visitmenu_start").Value) Then
                                    Form2.PhoneTextBox.Text = Cipher.DERijdeal(coentRS.Fields("visitmenu_start").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.PhoneTextBox.Text = ""
                                End If
                                ' The pair is UrlTextBox (rootmenu_end) and PhoneTextBox
                                ' (visitmenu_start), and both are loaded above this check.
                                ' GetCheckBoxOne and ConfirmButton follow their state. Moving
                                ' either load below this check would make the decision use the
                                ' previous site's text.
                                If (Form2.UrlTextBox.Text <> "") Or (Form2.PhoneTextBox.Text <> "") Then
                                    Form2.GetCheckBoxOne.Checked = True
                                    Form2.UrlTextBox.Enabled = True
                                    Form2.PhoneTextBox.Enabled = True
                                    Form2.UrlTextBox.BackColor = Color.FromArgb(255, 255, 255)
                                    Form2.PhoneTextBox.BackColor = Color.FromArgb(255, 255, 255)
                                    Form2.ConfirmButton.Enabled = True
                                    Form2.ConfirmButton.BackColor = Color.Transparent
                                Else
                                    Form2.GetCheckBoxOne.Checked = False
                                    Form2.UrlTextBox.Enabled = False
                                    Form2.PhoneTextBox.Enabled = False
                                    Form2.ConfirmButton.Enabled = False
                                    Form2.UrlTextBox.Text = ""
                                    Form2.PhoneTextBox.Text = ""
                                    Form2.UrlTextBox.BackColor = Color.FromArgb(240, 240, 240)
                                    Form2.PhoneTextBox.BackColor = Color.FromArgb(240, 240, 240)
                                    Form2.ConfirmButton.BackColor = Color.FromArgb(240, 240, 240)
                                End If
                                If Not IsDBNull(coentRS.Fields("visitmenu_end").Value) Then
                                    Form2.RemarkTextBox.Text = Cipher.DERijdeal(coentRS.Fields("visitmenu_end").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.RemarkTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("favormenu_start").Value) Then
                                    Form2.CodeTextBox.Text = Cipher.DERijdeal(coentRS.Fields("favormenu_start").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.CodeTextBox.Text = ""
                                End If
                                ' The visitmenu_end and favormenu_start pair controls
                                ' GetCheckBoxTwo and BrowseButton by the same rule. Both text
                                ' boxes are cleared when both are empty.
                                If (Form2.RemarkTextBox.Text <> "") Or (Form2.CodeTextBox.Text <> "") Then
                                    Form2.GetCheckBoxTwo.Checked = True
                                    Form2.RemarkTextBox.Enabled = True
                                    Form2.CodeTextBox.Enabled = True
                                    Form2.RemarkTextBox.BackColor = Color.FromArgb(255, 255, 255)
                                    Form2.CodeTextBox.BackColor = Color.FromArgb(255, 255, 255)
                                    Form2.BrowseButton.Enabled = True
                                    Form2.BrowseButton.BackColor = Color.Transparent
                                Else
                                    Form2.GetCheckBoxTwo.Checked = False
                                    Form2.RemarkTextBox.Enabled = False
                                    Form2.CodeTextBox.Enabled = False
                                    Form2.BrowseButton.Enabled = False
                                    Form2.RemarkTextBox.Text = ""
                                    Form2.CodeTextBox.Text = ""
                                    Form2.RemarkTextBox.BackColor = Color.FromArgb(240, 240, 240)
                                    Form2.CodeTextBox.BackColor = Color.FromArgb(240, 240, 240)
                                    Form2.BrowseButton.BackColor = Color.FromArgb(240, 240, 240)
                                End If
                                If Not IsDBNull(coentRS.Fields("favormenu_end").Value) Then
                                    Form2.NoteTextBox.Text = Cipher.DERijdeal(coentRS.Fields("favormenu_end").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.NoteTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("foldername_start").Value) Then
                                    Form2.AddressTextBox2.Text = Cipher.DERijdeal(coentRS.Fields("foldername_start").Value, StoredText, "YOUR_DECRYPTION_KEY")
                                Else
                                    Form2.AddressTextBox2.Text = ""
                                End If
                                ' The favormenu_end and foldername_start pair controls
                                ' GetCheckBoxThree and ResetButton in the same way.
                                If (Form2.NoteTextBox.Text <> "") Or (Form2.AddressTextBox2.Text <> "") Then
                                    Form2.GetCheckBoxThree.Checked = True
                                    Form2.NoteTextBox.Enabled = True
                                    Form2.AddressTextBox2.Enabled = True
                                    Form2.NoteTextBox.BackColor = Color.FromArgb(255, 255, 255)
                                    Form2.AddressTextBox2.BackColor = Color.FromArgb(255, 255, 255)
                                    Form2.ResetButton.Enabled = True
                                    Form2.ResetButton.BackColor = Color.Transparent
                                Else
                                    Form2.GetCheckBoxThree.Checked = False
                                    Form2.NoteTextBox.Enabled = False
                                    Form2.AddressTextBox2.Enabled = False
                                    Form2.ResetButton.Enabled = False
                                    Form2.AddressTextBox2.Text = ""
                                    Form2.NoteTextBox.Text = ""
                                    Form2.AddressTextBox2.BackColor = Color.FromArgb(240, 240, 240)
                                    Form2.NoteTextBox.BackColor = Color.FromArgb(240, 240, 240)
                                    Form2.ResetButton.BackColor = Color.FromArgb(240, 240, 240)
                                End If
                                If Not IsDBNull(coentRS.Fields("foldername_end").Value) Then
                                    ' The last three columns are copied without Cipher.DERijdeal,
                                    ' like the first block.
                                    Form2.PathTextBox.Text = coentRS.Fields("foldername_end").Value
                                Else
                                    Form2.PathTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("Fullurl_rule").Value) Then
                                    Form2.TokenTextBox.Text = coentRS.Fields("Fullurl_rule").Value
                                Else
                                    Form2.TokenTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("listurl_rule").Value) Then
                                    Form2.ApiKeyTextBox.Text = coentRS.Fields("listurl_rule").Value
                                Else
                                    Form2.ApiKeyTextBox.Text = ""
                                End If
                                If Not IsDBNull(coentRS.Fields("visiturl_rule").Value) Then
                                    Form2.KeywordTextBox.Text = coentRS.Fields("visiturl_rule").Value
                                Else
                                    Form2.KeywordTextBox.Text = ""
                                End If
                                ' Set here only after a row was loaded. The empty-table path
                                ' leaves the caption unchanged.
                                Form2.GetStartButton.Text = "更新"

                            End If
                            ' The connection is closed on both the loaded and the empty-table
                            ' paths. An exception before this point skips these closes and leaves
                            ' the cleanup to the Catch.
                            coentRS.Close()
                            coent.Close()
                        Else
                            ' The window has expired for the same prefix, so this click becomes
                            ' the new first click and the user must click again within the window.
                            Label3.Text = tbname.Substring(0, (NP - 1))
                            CheckTime = Now()
                        End If
                    Else
                        ' First click on a new prefix: stores the prefix and the time, and opens
                        ' nothing.
                        Label3.Text = tbname.Substring(0, (NP - 1))
                        CheckTime = Now()
                    End If
                End If
            Catch ex As Exception
                ' 1 is adStateOpen. The connection is closed first so the same object can be
                ' reopened for logging.
                If coent.State = 1 Then
                    coent.Close()
                End If
                ' The log goes to the same database file. A missing or unreadable database
                ' therefore makes this block throw as well, and nothing here catches that
                ' exception.
                coent.Open("provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\Data\userdata.mdb")
                Dim sql As String = "select * from logs"
                coentRS.Open(sql, coent, 3, 3)
                ' AddNew followed by Update appends one row: the exception text in title, a fixed
                ' marker in gather and the current time in addtime.
                coentRS.AddNew()
                coentRS.Fields("title").Value = ex.Message
                coentRS.Fields("gather").Value = "出错"
                coentRS.Fields("addtime").Value = Now()
                coentRS.Update()
                coentRS.Close()
                coent.Close()
                ' After the log row is written, the same message is shown to the user through
                ' ShowStatus with a fixed prefix.
                ShowStatus("软件出错：" & ex.Message)
            End Try
        End If
    End Sub
End Class
