Partial Class Form2
    Inherits System.Windows.Forms.Form

    Friend WithEvents FooterLabel As System.Windows.Forms.Label
    Friend WithEvents HeaderLabel As System.Windows.Forms.Label
    Friend WithEvents SubmitButton2 As System.Windows.Forms.Button
    Friend WithEvents TitleLabel2 As System.Windows.Forms.Label
    Friend WithEvents NoteLabel2 As System.Windows.Forms.Label
    Friend WithEvents DetailLabel As System.Windows.Forms.Label
    Friend Shadows WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents UrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NameTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents PhoneTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents EmailTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents RemarkTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PriceLabel As System.Windows.Forms.Label
    Friend WithEvents AddressTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ContactTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NoteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ErrorLabel As System.Windows.Forms.Label
    Friend WithEvents ConfirmButton As System.Windows.Forms.Button
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents SettingsTab As System.Windows.Forms.TabPage
    Friend WithEvents ProgressLabel As System.Windows.Forms.Label
    Friend WithEvents VersionLabel As System.Windows.Forms.Label
    Friend WithEvents KeywordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TimeLabel As System.Windows.Forms.Label
    Friend WithEvents DateLabel As System.Windows.Forms.Label
    Friend WithEvents ApiKeyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents StateLabel As System.Windows.Forms.Label
    Friend WithEvents UserLabel As System.Windows.Forms.Label
    Friend WithEvents TokenTextBox As System.Windows.Forms.TextBox
    Friend WithEvents MessageLabel As System.Windows.Forms.Label
    Friend WithEvents TipLabel2 As System.Windows.Forms.Label
    Friend WithEvents PathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ResultLabel As System.Windows.Forms.Label
    Friend WithEvents InfoLabel As System.Windows.Forms.Label
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ListTab = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me._countLabel2 = New System.Windows.Forms.Label()
        Me._startButton = New System.Windows.Forms.Button()
        Me._getUrlTextBox = New System.Windows.Forms.TextBox()
        Me._lbl6 = New System.Windows.Forms.Label()
        Me._countTextBox = New System.Windows.Forms.TextBox()
        Me._lbl8 = New System.Windows.Forms.Label()
        Me._autoStartCheckBox = New System.Windows.Forms.CheckBox()
        Me._titleTextBox = New System.Windows.Forms.TextBox()
        Me._lbl11 = New System.Windows.Forms.Label()
        Me._keywordTextBox2 = New System.Windows.Forms.TextBox()
        Me._lbl13 = New System.Windows.Forms.Label()
        Me._codeInputTextBox = New System.Windows.Forms.TextBox()
        Me._lbl15 = New System.Windows.Forms.Label()
        Me._getAddressTextBox = New System.Windows.Forms.TextBox()
        Me._lbl17 = New System.Windows.Forms.Label()
        Me.TokenTextBox = New System.Windows.Forms.TextBox()
        Me._lbl19 = New System.Windows.Forms.Label()
        Me.ApiKeyTextBox = New System.Windows.Forms.TextBox()
        Me._lbl21 = New System.Windows.Forms.Label()
        Me.KeywordTextBox = New System.Windows.Forms.TextBox()
        Me._lbl23 = New System.Windows.Forms.Label()
        Me._keywordLabel = New System.Windows.Forms.Label()
        Me.ContentTab = New System.Windows.Forms.TabPage()
        Me._delayTextBox = New System.Windows.Forms.TextBox()
        Me._lbl27 = New System.Windows.Forms.Label()
        Me.AddressTextBox = New System.Windows.Forms.TextBox()
        Me._lbl29 = New System.Windows.Forms.Label()
        Me.NameTextBox = New System.Windows.Forms.TextBox()
        Me._lbl31 = New System.Windows.Forms.Label()
        Me.PhoneTextBox2 = New System.Windows.Forms.TextBox()
        Me._lbl33 = New System.Windows.Forms.Label()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me._lbl35 = New System.Windows.Forms.Label()
        Me._saveCheckBox = New System.Windows.Forms.CheckBox()
        Me._accountTextBox = New System.Windows.Forms.TextBox()
        Me._lbl38 = New System.Windows.Forms.Label()
        Me._getPasswordTextBox = New System.Windows.Forms.TextBox()
        Me._lbl40 = New System.Windows.Forms.Label()
        Me._copyButton = New System.Windows.Forms.Button()
        Me._retryCheckBox = New System.Windows.Forms.CheckBox()
        Me._proxyTextBox = New System.Windows.Forms.TextBox()
        Me._lbl44 = New System.Windows.Forms.Label()
        Me._logTextBox = New System.Windows.Forms.TextBox()
        Me._lbl46 = New System.Windows.Forms.Label()
        Me.SettingsTab = New System.Windows.Forms.TabPage()
        Me.AgreeCheckBox = New System.Windows.Forms.CheckBox()
        Me._textBox = New System.Windows.Forms.TextBox()
        Me._lbl50 = New System.Windows.Forms.Label()
        Me.NameTextBox2 = New System.Windows.Forms.TextBox()
        Me._lbl52 = New System.Windows.Forms.Label()
        Me._siteTextBox = New System.Windows.Forms.TextBox()
        Me._lbl54 = New System.Windows.Forms.Label()
        Me.EmailTextBox2 = New System.Windows.Forms.TextBox()
        Me._lbl56 = New System.Windows.Forms.Label()
        Me.MenuTab = New System.Windows.Forms.TabPage()
        Me._getRemarkTextBox = New System.Windows.Forms.TextBox()
        Me._lbl59 = New System.Windows.Forms.Label()
        Me._getPhoneTextBox = New System.Windows.Forms.TextBox()
        Me._lbl61 = New System.Windows.Forms.Label()
        Me._infoTextBox = New System.Windows.Forms.TextBox()
        Me._lbl63 = New System.Windows.Forms.Label()
        Me._getCodeTextBox = New System.Windows.Forms.TextBox()
        Me._lbl65 = New System.Windows.Forms.Label()
        Me._getNameTextBox = New System.Windows.Forms.TextBox()
        Me._lbl67 = New System.Windows.Forms.Label()
        Me._channelTextBox = New System.Windows.Forms.TextBox()
        Me._lbl69 = New System.Windows.Forms.Label()
        Me._getKeywordTextBox = New System.Windows.Forms.TextBox()
        Me._lbl71 = New System.Windows.Forms.Label()
        Me._referralTextBox = New System.Windows.Forms.TextBox()
        Me._lbl73 = New System.Windows.Forms.Label()
        Me._emailTextBox = New System.Windows.Forms.TextBox()
        Me._lbl75 = New System.Windows.Forms.Label()
        Me.PathTextBox = New System.Windows.Forms.TextBox()
        Me._lbl77 = New System.Windows.Forms.Label()
        Me._checkBoxOne = New System.Windows.Forms.CheckBox()
        Me.UrlTextBox = New System.Windows.Forms.TextBox()
        Me._lbl80 = New System.Windows.Forms.Label()
        Me.PhoneTextBox = New System.Windows.Forms.TextBox()
        Me._lbl82 = New System.Windows.Forms.Label()
        Me.ConfirmButton = New System.Windows.Forms.Button()
        Me._checkBoxTwo = New System.Windows.Forms.CheckBox()
        Me.RemarkTextBox = New System.Windows.Forms.TextBox()
        Me._lbl86 = New System.Windows.Forms.Label()
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me._lbl88 = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me._checkBoxThree = New System.Windows.Forms.CheckBox()
        Me.NoteTextBox = New System.Windows.Forms.TextBox()
        Me._lbl92 = New System.Windows.Forms.Label()
        Me.AddressTextBox2 = New System.Windows.Forms.TextBox()
        Me._lbl94 = New System.Windows.Forms.Label()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.EditTab = New System.Windows.Forms.TabPage()
        Me._markupButton1 = New System.Windows.Forms.Button()
        Me._markupButton2 = New System.Windows.Forms.Button()
        Me._markupButton3 = New System.Windows.Forms.Button()
        Me._altMarkupButton = New System.Windows.Forms.Button()
        Me._findButton = New System.Windows.Forms.Button()
        Me._richTextBox = New System.Windows.Forms.RichTextBox()
        Me._lbl103 = New System.Windows.Forms.Label()
        Me._startupToolButton = New System.Windows.Forms.Button()
        Me._helperButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'ListTab
        '
        Me.ListTab.AutoScroll = True
        Me.ListTab.Name = "ListTab"
        Me.ListTab.Text = "列表规则"
        Me.TabControl1.Controls.Add(Me.ListTab)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "请设置任务"
        Me.ListTab.Controls.Add(Me.Label4)
        '
        '_countLabel2
        '
        Me._countLabel2.AutoSize = True
        Me._countLabel2.Location = New System.Drawing.Point(320, 10)
        Me._countLabel2.Name = "_countLabel2"
        Me._countLabel2.Text = "CountLabel2"
        Me.ListTab.Controls.Add(Me._countLabel2)
        '
        '_startButton
        '
        Me._startButton.Location = New System.Drawing.Point(530, 10)
        Me._startButton.Name = "_startButton"
        Me._startButton.Size = New System.Drawing.Size(90, 23)
        Me._startButton.Text = "开始"
        Me.ListTab.Controls.Add(Me._startButton)
        Me._lbl6.AutoSize = True
        Me._lbl6.Location = New System.Drawing.Point(10, 44)
        Me._lbl6.Text = "indexformat"
        Me.ListTab.Controls.Add(Me._lbl6)
        '
        '_getUrlTextBox
        '
        Me._getUrlTextBox.Location = New System.Drawing.Point(130, 40)
        Me._getUrlTextBox.Name = "_getUrlTextBox"
        Me._getUrlTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ListTab.Controls.Add(Me._getUrlTextBox)
        Me._lbl8.AutoSize = True
        Me._lbl8.Location = New System.Drawing.Point(384, 44)
        Me._lbl8.Text = "indexoption"
        Me.ListTab.Controls.Add(Me._lbl8)
        '
        '_countTextBox
        '
        Me._countTextBox.Location = New System.Drawing.Point(504, 40)
        Me._countTextBox.Name = "_countTextBox"
        Me._countTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ListTab.Controls.Add(Me._countTextBox)
        '
        '_autoStartCheckBox
        '
        Me._autoStartCheckBox.AutoSize = False
        Me._autoStartCheckBox.Location = New System.Drawing.Point(10, 73)
        Me._autoStartCheckBox.Name = "_autoStartCheckBox"
        Me._autoStartCheckBox.Size = New System.Drawing.Size(160, 23)
        Me._autoStartCheckBox.Text = "列表选项"
        Me.ListTab.Controls.Add(Me._autoStartCheckBox)
        Me._lbl11.AutoSize = True
        Me._lbl11.Location = New System.Drawing.Point(10, 107)
        Me._lbl11.Text = "listformat"
        Me.ListTab.Controls.Add(Me._lbl11)
        '
        '_titleTextBox
        '
        Me._titleTextBox.Location = New System.Drawing.Point(130, 103)
        Me._titleTextBox.Name = "_titleTextBox"
        Me._titleTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ListTab.Controls.Add(Me._titleTextBox)
        Me._lbl13.AutoSize = True
        Me._lbl13.Location = New System.Drawing.Point(384, 107)
        Me._lbl13.Text = "listoption"
        Me.ListTab.Controls.Add(Me._lbl13)
        '
        '_keywordTextBox2
        '
        Me._keywordTextBox2.Location = New System.Drawing.Point(504, 103)
        Me._keywordTextBox2.Name = "_keywordTextBox2"
        Me._keywordTextBox2.Size = New System.Drawing.Size(240, 21)
        Me.ListTab.Controls.Add(Me._keywordTextBox2)
        Me._lbl15.AutoSize = True
        Me._lbl15.Location = New System.Drawing.Point(10, 140)
        Me._lbl15.Text = "Itemlist_start"
        Me.ListTab.Controls.Add(Me._lbl15)
        '
        '_codeInputTextBox
        '
        Me._codeInputTextBox.Location = New System.Drawing.Point(130, 136)
        Me._codeInputTextBox.Name = "_codeInputTextBox"
        Me._codeInputTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ListTab.Controls.Add(Me._codeInputTextBox)
        Me._lbl17.AutoSize = True
        Me._lbl17.Location = New System.Drawing.Point(384, 140)
        Me._lbl17.Text = "Itemlist_end"
        Me.ListTab.Controls.Add(Me._lbl17)
        '
        '_getAddressTextBox
        '
        Me._getAddressTextBox.Location = New System.Drawing.Point(504, 136)
        Me._getAddressTextBox.Name = "_getAddressTextBox"
        Me._getAddressTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ListTab.Controls.Add(Me._getAddressTextBox)
        Me._lbl19.AutoSize = True
        Me._lbl19.Location = New System.Drawing.Point(10, 173)
        Me._lbl19.Text = "Fullurl_rule"
        Me.ListTab.Controls.Add(Me._lbl19)
        '
        'TokenTextBox
        '
        Me.TokenTextBox.Location = New System.Drawing.Point(130, 169)
        Me.TokenTextBox.Name = "TokenTextBox"
        Me.TokenTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ListTab.Controls.Add(Me.TokenTextBox)
        Me._lbl21.AutoSize = True
        Me._lbl21.Location = New System.Drawing.Point(384, 173)
        Me._lbl21.Text = "listurl_rule"
        Me.ListTab.Controls.Add(Me._lbl21)
        '
        'ApiKeyTextBox
        '
        Me.ApiKeyTextBox.Location = New System.Drawing.Point(504, 169)
        Me.ApiKeyTextBox.Name = "ApiKeyTextBox"
        Me.ApiKeyTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ListTab.Controls.Add(Me.ApiKeyTextBox)
        Me._lbl23.AutoSize = True
        Me._lbl23.Location = New System.Drawing.Point(10, 206)
        Me._lbl23.Text = "visiturl_rule"
        Me.ListTab.Controls.Add(Me._lbl23)
        '
        'KeywordTextBox
        '
        Me.KeywordTextBox.Location = New System.Drawing.Point(130, 202)
        Me.KeywordTextBox.Name = "KeywordTextBox"
        Me.KeywordTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ListTab.Controls.Add(Me.KeywordTextBox)
        '
        '_keywordLabel
        '
        Me._keywordLabel.AutoSize = True
        Me._keywordLabel.Location = New System.Drawing.Point(384, 202)
        Me._keywordLabel.Name = "_keywordLabel"
        Me._keywordLabel.Text = "title_rule"
        Me.ListTab.Controls.Add(Me._keywordLabel)
        '
        'ContentTab
        '
        Me.ContentTab.AutoScroll = True
        Me.ContentTab.Name = "ContentTab"
        Me.ContentTab.Text = "内容规则"
        Me.TabControl1.Controls.Add(Me.ContentTab)
        Me._lbl27.AutoSize = True
        Me._lbl27.Location = New System.Drawing.Point(10, 14)
        Me._lbl27.Text = "content_rule"
        Me.ContentTab.Controls.Add(Me._lbl27)
        '
        '_delayTextBox
        '
        Me._delayTextBox.Location = New System.Drawing.Point(130, 10)
        Me._delayTextBox.Name = "_delayTextBox"
        Me._delayTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ContentTab.Controls.Add(Me._delayTextBox)
        Me._lbl29.AutoSize = True
        Me._lbl29.Location = New System.Drawing.Point(384, 14)
        Me._lbl29.Text = "emule_rule"
        Me.ContentTab.Controls.Add(Me._lbl29)
        '
        'AddressTextBox
        '
        Me.AddressTextBox.Location = New System.Drawing.Point(504, 10)
        Me.AddressTextBox.Name = "AddressTextBox"
        Me.AddressTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ContentTab.Controls.Add(Me.AddressTextBox)
        Me._lbl31.AutoSize = True
        Me._lbl31.Location = New System.Drawing.Point(10, 47)
        Me._lbl31.Text = "other_rule"
        Me.ContentTab.Controls.Add(Me._lbl31)
        '
        'NameTextBox
        '
        Me.NameTextBox.Location = New System.Drawing.Point(130, 43)
        Me.NameTextBox.Name = "NameTextBox"
        Me.NameTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ContentTab.Controls.Add(Me.NameTextBox)
        Me._lbl33.AutoSize = True
        Me._lbl33.Location = New System.Drawing.Point(384, 47)
        Me._lbl33.Text = "date_rule"
        Me.ContentTab.Controls.Add(Me._lbl33)
        '
        'PhoneTextBox2
        '
        Me.PhoneTextBox2.Location = New System.Drawing.Point(504, 43)
        Me.PhoneTextBox2.Name = "PhoneTextBox2"
        Me.PhoneTextBox2.Size = New System.Drawing.Size(240, 21)
        Me.ContentTab.Controls.Add(Me.PhoneTextBox2)
        Me._lbl35.AutoSize = True
        Me._lbl35.Location = New System.Drawing.Point(10, 80)
        Me._lbl35.Text = "imgurl_rule"
        Me.ContentTab.Controls.Add(Me._lbl35)
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(130, 76)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.Size = New System.Drawing.Size(240, 21)
        Me.ContentTab.Controls.Add(Me.PasswordTextBox)
        '
        '_saveCheckBox
        '
        Me._saveCheckBox.AutoSize = False
        Me._saveCheckBox.Location = New System.Drawing.Point(10, 109)
        Me._saveCheckBox.Name = "_saveCheckBox"
        Me._saveCheckBox.Size = New System.Drawing.Size(100, 23)
        Me._saveCheckBox.Text = "正文规则"
        Me.ContentTab.Controls.Add(Me._saveCheckBox)
        Me._lbl38.AutoSize = True
        Me._lbl38.Location = New System.Drawing.Point(120, 113)
        Me._lbl38.Text = "sbody_rule"
        Me.ContentTab.Controls.Add(Me._lbl38)
        '
        '_accountTextBox
        '
        Me._accountTextBox.Location = New System.Drawing.Point(240, 109)
        Me._accountTextBox.Name = "_accountTextBox"
        Me._accountTextBox.Size = New System.Drawing.Size(180, 21)
        Me.ContentTab.Controls.Add(Me._accountTextBox)
        Me._lbl40.AutoSize = True
        Me._lbl40.Location = New System.Drawing.Point(434, 113)
        Me._lbl40.Text = "ebody_rule"
        Me.ContentTab.Controls.Add(Me._lbl40)
        '
        '_getPasswordTextBox
        '
        Me._getPasswordTextBox.Location = New System.Drawing.Point(554, 109)
        Me._getPasswordTextBox.Name = "_getPasswordTextBox"
        Me._getPasswordTextBox.Size = New System.Drawing.Size(120, 21)
        Me.ContentTab.Controls.Add(Me._getPasswordTextBox)
        '
        '_copyButton
        '
        Me._copyButton.Location = New System.Drawing.Point(688, 109)
        Me._copyButton.Name = "_copyButton"
        Me._copyButton.Size = New System.Drawing.Size(90, 23)
        Me._copyButton.Text = "复制"
        Me.ContentTab.Controls.Add(Me._copyButton)
        '
        '_retryCheckBox
        '
        Me._retryCheckBox.AutoSize = False
        Me._retryCheckBox.Location = New System.Drawing.Point(10, 142)
        Me._retryCheckBox.Name = "_retryCheckBox"
        Me._retryCheckBox.Size = New System.Drawing.Size(100, 23)
        Me._retryCheckBox.Text = "过滤规则"
        Me.ContentTab.Controls.Add(Me._retryCheckBox)
        Me._lbl44.AutoSize = True
        Me._lbl44.Location = New System.Drawing.Point(120, 146)
        Me._lbl44.Text = "f_rule"
        Me.ContentTab.Controls.Add(Me._lbl44)
        '
        '_proxyTextBox
        '
        Me._proxyTextBox.Location = New System.Drawing.Point(240, 142)
        Me._proxyTextBox.Name = "_proxyTextBox"
        Me._proxyTextBox.Size = New System.Drawing.Size(180, 21)
        Me.ContentTab.Controls.Add(Me._proxyTextBox)
        Me._lbl46.AutoSize = True
        Me._lbl46.Location = New System.Drawing.Point(434, 146)
        Me._lbl46.Text = "dbo_rule"
        Me.ContentTab.Controls.Add(Me._lbl46)
        '
        '_logTextBox
        '
        Me._logTextBox.Location = New System.Drawing.Point(554, 142)
        Me._logTextBox.Name = "_logTextBox"
        Me._logTextBox.Size = New System.Drawing.Size(120, 21)
        Me.ContentTab.Controls.Add(Me._logTextBox)
        '
        'SettingsTab
        '
        Me.SettingsTab.AutoScroll = True
        Me.SettingsTab.Name = "SettingsTab"
        Me.SettingsTab.Text = "登录发布"
        Me.TabControl1.Controls.Add(Me.SettingsTab)
        '
        'AgreeCheckBox
        '
        Me.AgreeCheckBox.AutoSize = False
        Me.AgreeCheckBox.Location = New System.Drawing.Point(10, 10)
        Me.AgreeCheckBox.Name = "AgreeCheckBox"
        Me.AgreeCheckBox.Size = New System.Drawing.Size(160, 23)
        Me.AgreeCheckBox.Text = "登录"
        Me.SettingsTab.Controls.Add(Me.AgreeCheckBox)
        Me._lbl50.AutoSize = True
        Me._lbl50.Location = New System.Drawing.Point(10, 44)
        Me._lbl50.Text = "login_readme"
        Me.SettingsTab.Controls.Add(Me._lbl50)
        '
        '_textBox
        '
        Me._textBox.Location = New System.Drawing.Point(130, 40)
        Me._textBox.Name = "_textBox"
        Me._textBox.Size = New System.Drawing.Size(240, 21)
        Me.SettingsTab.Controls.Add(Me._textBox)
        Me._lbl52.AutoSize = True
        Me._lbl52.Location = New System.Drawing.Point(384, 44)
        Me._lbl52.Text = "login_check"
        Me.SettingsTab.Controls.Add(Me._lbl52)
        '
        'NameTextBox2
        '
        Me.NameTextBox2.Location = New System.Drawing.Point(504, 40)
        Me.NameTextBox2.Name = "NameTextBox2"
        Me.NameTextBox2.Size = New System.Drawing.Size(240, 21)
        Me.SettingsTab.Controls.Add(Me.NameTextBox2)
        Me._lbl54.AutoSize = True
        Me._lbl54.Location = New System.Drawing.Point(10, 77)
        Me._lbl54.Text = "Post_url"
        Me.SettingsTab.Controls.Add(Me._lbl54)
        '
        '_siteTextBox
        '
        Me._siteTextBox.Location = New System.Drawing.Point(130, 73)
        Me._siteTextBox.Name = "_siteTextBox"
        Me._siteTextBox.Size = New System.Drawing.Size(240, 21)
        Me.SettingsTab.Controls.Add(Me._siteTextBox)
        Me._lbl56.AutoSize = True
        Me._lbl56.Location = New System.Drawing.Point(384, 77)
        Me._lbl56.Text = "Post_data"
        Me.SettingsTab.Controls.Add(Me._lbl56)
        '
        'EmailTextBox2
        '
        Me.EmailTextBox2.Location = New System.Drawing.Point(504, 73)
        Me.EmailTextBox2.Name = "EmailTextBox2"
        Me.EmailTextBox2.Size = New System.Drawing.Size(240, 21)
        Me.SettingsTab.Controls.Add(Me.EmailTextBox2)
        '
        'MenuTab
        '
        Me.MenuTab.AutoScroll = True
        Me.MenuTab.Name = "MenuTab"
        Me.MenuTab.Text = "栏目模块"
        Me.TabControl1.Controls.Add(Me.MenuTab)
        Me._lbl59.AutoSize = True
        Me._lbl59.Location = New System.Drawing.Point(10, 14)
        Me._lbl59.Text = "module1_option"
        Me.MenuTab.Controls.Add(Me._lbl59)
        '
        '_getRemarkTextBox
        '
        Me._getRemarkTextBox.Location = New System.Drawing.Point(130, 10)
        Me._getRemarkTextBox.Name = "_getRemarkTextBox"
        Me._getRemarkTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me._getRemarkTextBox)
        Me._lbl61.AutoSize = True
        Me._lbl61.Location = New System.Drawing.Point(384, 14)
        Me._lbl61.Text = "module2_option"
        Me.MenuTab.Controls.Add(Me._lbl61)
        '
        '_getPhoneTextBox
        '
        Me._getPhoneTextBox.Location = New System.Drawing.Point(504, 10)
        Me._getPhoneTextBox.Name = "_getPhoneTextBox"
        Me._getPhoneTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me._getPhoneTextBox)
        Me._lbl63.AutoSize = True
        Me._lbl63.Location = New System.Drawing.Point(10, 47)
        Me._lbl63.Text = "module3_option"
        Me.MenuTab.Controls.Add(Me._lbl63)
        '
        '_infoTextBox
        '
        Me._infoTextBox.Location = New System.Drawing.Point(130, 43)
        Me._infoTextBox.Name = "_infoTextBox"
        Me._infoTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me._infoTextBox)
        Me._lbl65.AutoSize = True
        Me._lbl65.Location = New System.Drawing.Point(384, 47)
        Me._lbl65.Text = "module4_option"
        Me.MenuTab.Controls.Add(Me._lbl65)
        '
        '_getCodeTextBox
        '
        Me._getCodeTextBox.Location = New System.Drawing.Point(504, 43)
        Me._getCodeTextBox.Name = "_getCodeTextBox"
        Me._getCodeTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me._getCodeTextBox)
        Me._lbl67.AutoSize = True
        Me._lbl67.Location = New System.Drawing.Point(10, 80)
        Me._lbl67.Text = "module5_option"
        Me.MenuTab.Controls.Add(Me._lbl67)
        '
        '_getNameTextBox
        '
        Me._getNameTextBox.Location = New System.Drawing.Point(130, 76)
        Me._getNameTextBox.Name = "_getNameTextBox"
        Me._getNameTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me._getNameTextBox)
        Me._lbl69.AutoSize = True
        Me._lbl69.Location = New System.Drawing.Point(384, 80)
        Me._lbl69.Text = "module6_option"
        Me.MenuTab.Controls.Add(Me._lbl69)
        '
        '_channelTextBox
        '
        Me._channelTextBox.Location = New System.Drawing.Point(504, 76)
        Me._channelTextBox.Name = "_channelTextBox"
        Me._channelTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me._channelTextBox)
        Me._lbl71.AutoSize = True
        Me._lbl71.Location = New System.Drawing.Point(10, 113)
        Me._lbl71.Text = "module7_option"
        Me.MenuTab.Controls.Add(Me._lbl71)
        '
        '_getKeywordTextBox
        '
        Me._getKeywordTextBox.Location = New System.Drawing.Point(130, 109)
        Me._getKeywordTextBox.Name = "_getKeywordTextBox"
        Me._getKeywordTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me._getKeywordTextBox)
        Me._lbl73.AutoSize = True
        Me._lbl73.Location = New System.Drawing.Point(384, 113)
        Me._lbl73.Text = "module8_option"
        Me.MenuTab.Controls.Add(Me._lbl73)
        '
        '_referralTextBox
        '
        Me._referralTextBox.Location = New System.Drawing.Point(504, 109)
        Me._referralTextBox.Name = "_referralTextBox"
        Me._referralTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me._referralTextBox)
        Me._lbl75.AutoSize = True
        Me._lbl75.Location = New System.Drawing.Point(10, 146)
        Me._lbl75.Text = "rootmenu_start"
        Me.MenuTab.Controls.Add(Me._lbl75)
        '
        '_emailTextBox
        '
        Me._emailTextBox.Location = New System.Drawing.Point(130, 142)
        Me._emailTextBox.Name = "_emailTextBox"
        Me._emailTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me._emailTextBox)
        Me._lbl77.AutoSize = True
        Me._lbl77.Location = New System.Drawing.Point(384, 146)
        Me._lbl77.Text = "foldername_end"
        Me.MenuTab.Controls.Add(Me._lbl77)
        '
        'PathTextBox
        '
        Me.PathTextBox.Location = New System.Drawing.Point(504, 142)
        Me.PathTextBox.Name = "PathTextBox"
        Me.PathTextBox.Size = New System.Drawing.Size(240, 21)
        Me.MenuTab.Controls.Add(Me.PathTextBox)
        '
        '_checkBoxOne
        '
        Me._checkBoxOne.AutoSize = False
        Me._checkBoxOne.Location = New System.Drawing.Point(10, 175)
        Me._checkBoxOne.Name = "_checkBoxOne"
        Me._checkBoxOne.Size = New System.Drawing.Size(100, 23)
        Me._checkBoxOne.Text = "栏目一"
        Me.MenuTab.Controls.Add(Me._checkBoxOne)
        Me._lbl80.AutoSize = True
        Me._lbl80.Location = New System.Drawing.Point(120, 179)
        Me._lbl80.Text = "rootmenu_end"
        Me.MenuTab.Controls.Add(Me._lbl80)
        '
        'UrlTextBox
        '
        Me.UrlTextBox.Location = New System.Drawing.Point(240, 175)
        Me.UrlTextBox.Name = "UrlTextBox"
        Me.UrlTextBox.Size = New System.Drawing.Size(180, 21)
        Me.MenuTab.Controls.Add(Me.UrlTextBox)
        Me._lbl82.AutoSize = True
        Me._lbl82.Location = New System.Drawing.Point(434, 179)
        Me._lbl82.Text = "visitmenu_start"
        Me.MenuTab.Controls.Add(Me._lbl82)
        '
        'PhoneTextBox
        '
        Me.PhoneTextBox.Location = New System.Drawing.Point(554, 175)
        Me.PhoneTextBox.Name = "PhoneTextBox"
        Me.PhoneTextBox.Size = New System.Drawing.Size(120, 21)
        Me.MenuTab.Controls.Add(Me.PhoneTextBox)
        '
        'ConfirmButton
        '
        Me.ConfirmButton.Location = New System.Drawing.Point(688, 175)
        Me.ConfirmButton.Name = "ConfirmButton"
        Me.ConfirmButton.Size = New System.Drawing.Size(90, 23)
        Me.ConfirmButton.Text = "确定"
        Me.MenuTab.Controls.Add(Me.ConfirmButton)
        '
        '_checkBoxTwo
        '
        Me._checkBoxTwo.AutoSize = False
        Me._checkBoxTwo.Location = New System.Drawing.Point(10, 208)
        Me._checkBoxTwo.Name = "_checkBoxTwo"
        Me._checkBoxTwo.Size = New System.Drawing.Size(100, 23)
        Me._checkBoxTwo.Text = "栏目二"
        Me.MenuTab.Controls.Add(Me._checkBoxTwo)
        Me._lbl86.AutoSize = True
        Me._lbl86.Location = New System.Drawing.Point(120, 212)
        Me._lbl86.Text = "visitmenu_end"
        Me.MenuTab.Controls.Add(Me._lbl86)
        '
        'RemarkTextBox
        '
        Me.RemarkTextBox.Location = New System.Drawing.Point(240, 208)
        Me.RemarkTextBox.Name = "RemarkTextBox"
        Me.RemarkTextBox.Size = New System.Drawing.Size(180, 21)
        Me.MenuTab.Controls.Add(Me.RemarkTextBox)
        Me._lbl88.AutoSize = True
        Me._lbl88.Location = New System.Drawing.Point(434, 212)
        Me._lbl88.Text = "favormenu_start"
        Me.MenuTab.Controls.Add(Me._lbl88)
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(554, 208)
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(120, 21)
        Me.MenuTab.Controls.Add(Me.CodeTextBox)
        '
        'BrowseButton
        '
        Me.BrowseButton.Location = New System.Drawing.Point(688, 208)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(90, 23)
        Me.BrowseButton.Text = "浏览"
        Me.MenuTab.Controls.Add(Me.BrowseButton)
        '
        '_checkBoxThree
        '
        Me._checkBoxThree.AutoSize = False
        Me._checkBoxThree.Location = New System.Drawing.Point(10, 241)
        Me._checkBoxThree.Name = "_checkBoxThree"
        Me._checkBoxThree.Size = New System.Drawing.Size(100, 23)
        Me._checkBoxThree.Text = "栏目三"
        Me.MenuTab.Controls.Add(Me._checkBoxThree)
        Me._lbl92.AutoSize = True
        Me._lbl92.Location = New System.Drawing.Point(120, 245)
        Me._lbl92.Text = "favormenu_end"
        Me.MenuTab.Controls.Add(Me._lbl92)
        '
        'NoteTextBox
        '
        Me.NoteTextBox.Location = New System.Drawing.Point(240, 241)
        Me.NoteTextBox.Name = "NoteTextBox"
        Me.NoteTextBox.Size = New System.Drawing.Size(180, 21)
        Me.MenuTab.Controls.Add(Me.NoteTextBox)
        Me._lbl94.AutoSize = True
        Me._lbl94.Location = New System.Drawing.Point(434, 245)
        Me._lbl94.Text = "foldername_start"
        Me.MenuTab.Controls.Add(Me._lbl94)
        '
        'AddressTextBox2
        '
        Me.AddressTextBox2.Location = New System.Drawing.Point(554, 241)
        Me.AddressTextBox2.Name = "AddressTextBox2"
        Me.AddressTextBox2.Size = New System.Drawing.Size(120, 21)
        Me.MenuTab.Controls.Add(Me.AddressTextBox2)
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(688, 241)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(90, 23)
        Me.ResetButton.Text = "重置"
        Me.MenuTab.Controls.Add(Me.ResetButton)
        '
        'EditTab
        '
        Me.EditTab.AutoScroll = True
        Me.EditTab.Name = "EditTab"
        Me.EditTab.Text = "编辑"
        Me.TabControl1.Controls.Add(Me.EditTab)
        '
        '_markupButton1
        '
        Me._markupButton1.Location = New System.Drawing.Point(10, 10)
        Me._markupButton1.Name = "_markupButton1"
        Me._markupButton1.Size = New System.Drawing.Size(90, 23)
        Me._markupButton1.Text = "标记一"
        Me.EditTab.Controls.Add(Me._markupButton1)
        '
        '_markupButton2
        '
        Me._markupButton2.Location = New System.Drawing.Point(110, 10)
        Me._markupButton2.Name = "_markupButton2"
        Me._markupButton2.Size = New System.Drawing.Size(90, 23)
        Me._markupButton2.Text = "标记二"
        Me.EditTab.Controls.Add(Me._markupButton2)
        '
        '_markupButton3
        '
        Me._markupButton3.Location = New System.Drawing.Point(210, 10)
        Me._markupButton3.Name = "_markupButton3"
        Me._markupButton3.Size = New System.Drawing.Size(90, 23)
        Me._markupButton3.Text = "标记三"
        Me.EditTab.Controls.Add(Me._markupButton3)
        '
        '_altMarkupButton
        '
        Me._altMarkupButton.Location = New System.Drawing.Point(310, 10)
        Me._altMarkupButton.Name = "_altMarkupButton"
        Me._altMarkupButton.Size = New System.Drawing.Size(90, 23)
        Me._altMarkupButton.Text = "备用标记"
        Me.EditTab.Controls.Add(Me._altMarkupButton)
        '
        '_findButton
        '
        Me._findButton.Location = New System.Drawing.Point(410, 10)
        Me._findButton.Name = "_findButton"
        Me._findButton.Size = New System.Drawing.Size(90, 23)
        Me._findButton.Text = "查找"
        Me.EditTab.Controls.Add(Me._findButton)
        Me._lbl103.AutoSize = True
        Me._lbl103.Location = New System.Drawing.Point(10, 44)
        Me._lbl103.Text = "文本"
        Me.EditTab.Controls.Add(Me._lbl103)
        '
        '_richTextBox
        '
        Me._richTextBox.Location = New System.Drawing.Point(130, 40)
        Me._richTextBox.Name = "_richTextBox"
        Me._richTextBox.Size = New System.Drawing.Size(590, 90)
        Me.EditTab.Controls.Add(Me._richTextBox)
        '
        '_startupToolButton
        '
        Me._startupToolButton.Location = New System.Drawing.Point(10, 142)
        Me._startupToolButton.Name = "_startupToolButton"
        Me._startupToolButton.Size = New System.Drawing.Size(120, 23)
        Me._startupToolButton.Text = "启动工具"
        Me.EditTab.Controls.Add(Me._startupToolButton)
        '
        '_helperButton
        '
        Me._helperButton.Location = New System.Drawing.Point(140, 142)
        Me._helperButton.Name = "_helperButton"
        Me._helperButton.Size = New System.Drawing.Size(120, 23)
        Me._helperButton.Text = "外部助手"
        Me.EditTab.Controls.Add(Me._helperButton)
        AddHandler Me._markupButton1.Click, AddressOf InsertFirstMarkup
        AddHandler Me._markupButton2.Click, AddressOf InsertSecondMarkup
        AddHandler Me._markupButton3.Click, AddressOf InsertThirdMarkup
        AddHandler Me._altMarkupButton.Click, AddressOf InsertMarkupInAltBox
        AddHandler Me._findButton.Click, AddressOf FindTextInDocument
        AddHandler Me._startupToolButton.Click, AddressOf RunStartupTool
        AddHandler Me._helperButton.Click, AddressOf LaunchExternalHelper
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Form2"
        Me.Text = "采集发布规则"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ListTab As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents _countLabel2 As System.Windows.Forms.Label
    Friend WithEvents _startButton As System.Windows.Forms.Button
    Friend WithEvents _getUrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl6 As System.Windows.Forms.Label
    Friend WithEvents _countTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl8 As System.Windows.Forms.Label
    Friend WithEvents _autoStartCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _titleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl11 As System.Windows.Forms.Label
    Friend WithEvents _keywordTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl13 As System.Windows.Forms.Label
    Friend WithEvents _codeInputTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl15 As System.Windows.Forms.Label
    Friend WithEvents _getAddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl17 As System.Windows.Forms.Label
    Friend WithEvents _lbl19 As System.Windows.Forms.Label
    Friend WithEvents _lbl21 As System.Windows.Forms.Label
    Friend WithEvents _lbl23 As System.Windows.Forms.Label
    Friend WithEvents _keywordLabel As System.Windows.Forms.Label
    Friend WithEvents ContentTab As System.Windows.Forms.TabPage
    Friend WithEvents _delayTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl27 As System.Windows.Forms.Label
    Friend WithEvents AddressTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl29 As System.Windows.Forms.Label
    Friend WithEvents NameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl31 As System.Windows.Forms.Label
    Friend WithEvents _lbl33 As System.Windows.Forms.Label
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl35 As System.Windows.Forms.Label
    Friend WithEvents _saveCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _accountTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl38 As System.Windows.Forms.Label
    Friend WithEvents _getPasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl40 As System.Windows.Forms.Label
    Friend WithEvents _copyButton As System.Windows.Forms.Button
    Friend WithEvents _retryCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _proxyTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl44 As System.Windows.Forms.Label
    Friend WithEvents _logTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl46 As System.Windows.Forms.Label
    Friend WithEvents AgreeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _textBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl50 As System.Windows.Forms.Label
    Friend WithEvents _lbl52 As System.Windows.Forms.Label
    Friend WithEvents _siteTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl54 As System.Windows.Forms.Label
    Friend WithEvents _lbl56 As System.Windows.Forms.Label
    Friend WithEvents MenuTab As System.Windows.Forms.TabPage
    Friend WithEvents _getRemarkTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl59 As System.Windows.Forms.Label
    Friend WithEvents _getPhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl61 As System.Windows.Forms.Label
    Friend WithEvents _infoTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl63 As System.Windows.Forms.Label
    Friend WithEvents _getCodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl65 As System.Windows.Forms.Label
    Friend WithEvents _getNameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl67 As System.Windows.Forms.Label
    Friend WithEvents _channelTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl69 As System.Windows.Forms.Label
    Friend WithEvents _getKeywordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl71 As System.Windows.Forms.Label
    Friend WithEvents _referralTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl73 As System.Windows.Forms.Label
    Friend WithEvents _emailTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl75 As System.Windows.Forms.Label
    Friend WithEvents _lbl77 As System.Windows.Forms.Label
    Friend WithEvents _checkBoxOne As System.Windows.Forms.CheckBox
    Friend WithEvents _lbl80 As System.Windows.Forms.Label
    Friend WithEvents PhoneTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl82 As System.Windows.Forms.Label
    Friend WithEvents _checkBoxTwo As System.Windows.Forms.CheckBox
    Friend WithEvents _lbl86 As System.Windows.Forms.Label
    Friend WithEvents _lbl88 As System.Windows.Forms.Label
    Friend WithEvents _checkBoxThree As System.Windows.Forms.CheckBox
    Friend WithEvents _lbl92 As System.Windows.Forms.Label
    Friend WithEvents _lbl94 As System.Windows.Forms.Label
    Friend WithEvents EditTab As System.Windows.Forms.TabPage
    Friend WithEvents _markupButton1 As System.Windows.Forms.Button
    Friend WithEvents _markupButton2 As System.Windows.Forms.Button
    Friend WithEvents _markupButton3 As System.Windows.Forms.Button
    Friend WithEvents _altMarkupButton As System.Windows.Forms.Button
    Friend WithEvents _findButton As System.Windows.Forms.Button
    Friend WithEvents _richTextBox As System.Windows.Forms.RichTextBox
    Friend WithEvents _lbl103 As System.Windows.Forms.Label
    Friend WithEvents _startupToolButton As System.Windows.Forms.Button
    Friend WithEvents _helperButton As System.Windows.Forms.Button

    Friend Function GetCountLabel2() As System.Windows.Forms.Label
        Return _countLabel2
    End Function
    Friend Function GetStartButton() As System.Windows.Forms.Button
        Return _startButton
    End Function
    Friend Function GetUrlTextBox() As System.Windows.Forms.TextBox
        Return _getUrlTextBox
    End Function
    Friend Function GetCountTextBox() As System.Windows.Forms.TextBox
        Return _countTextBox
    End Function
    Friend Function GetAutoStartCheckBox() As System.Windows.Forms.CheckBox
        Return _autoStartCheckBox
    End Function
    Friend Function GetTitleTextBox() As System.Windows.Forms.TextBox
        Return _titleTextBox
    End Function
    Friend Function GetKeywordTextBox2() As System.Windows.Forms.TextBox
        Return _keywordTextBox2
    End Function
    Friend Function GetCodeInputTextBox() As System.Windows.Forms.TextBox
        Return _codeInputTextBox
    End Function
    Friend Function GetAddressTextBox() As System.Windows.Forms.TextBox
        Return _getAddressTextBox
    End Function
    Friend Function GetKeywordLabel() As System.Windows.Forms.Label
        Return _keywordLabel
    End Function
    Friend Function GetDelayTextBox() As System.Windows.Forms.TextBox
        Return _delayTextBox
    End Function
    Friend Function GetSaveCheckBox() As System.Windows.Forms.CheckBox
        Return _saveCheckBox
    End Function
    Friend Function GetAccountTextBox() As System.Windows.Forms.TextBox
        Return _accountTextBox
    End Function
    Friend Function GetPasswordTextBox() As System.Windows.Forms.TextBox
        Return _getPasswordTextBox
    End Function
    Friend Function GetCopyButton() As System.Windows.Forms.Button
        Return _copyButton
    End Function
    Friend Function GetRetryCheckBox() As System.Windows.Forms.CheckBox
        Return _retryCheckBox
    End Function
    Friend Function GetProxyTextBox() As System.Windows.Forms.TextBox
        Return _proxyTextBox
    End Function
    Friend Function GetLogTextBox() As System.Windows.Forms.TextBox
        Return _logTextBox
    End Function
    Friend Function GetTextBox() As System.Windows.Forms.TextBox
        Return _textBox
    End Function
    Friend Function GetSiteTextBox() As System.Windows.Forms.TextBox
        Return _siteTextBox
    End Function
    Friend Function GetRemarkTextBox() As System.Windows.Forms.TextBox
        Return _getRemarkTextBox
    End Function
    Friend Function GetPhoneTextBox() As System.Windows.Forms.TextBox
        Return _getPhoneTextBox
    End Function
    Friend Function GetInfoTextBox() As System.Windows.Forms.TextBox
        Return _infoTextBox
    End Function
    Friend Function GetCodeTextBox() As System.Windows.Forms.TextBox
        Return _getCodeTextBox
    End Function
    Friend Function GetNameTextBox() As System.Windows.Forms.TextBox
        Return _getNameTextBox
    End Function
    Friend Function GetChannelTextBox() As System.Windows.Forms.TextBox
        Return _channelTextBox
    End Function
    Friend Function GetKeywordTextBox() As System.Windows.Forms.TextBox
        Return _getKeywordTextBox
    End Function
    Friend Function GetReferralTextBox() As System.Windows.Forms.TextBox
        Return _referralTextBox
    End Function
    Friend Function GetEmailTextBox() As System.Windows.Forms.TextBox
        Return _emailTextBox
    End Function
    Friend Function GetCheckBoxOne() As System.Windows.Forms.CheckBox
        Return _checkBoxOne
    End Function
    Friend Function GetCheckBoxTwo() As System.Windows.Forms.CheckBox
        Return _checkBoxTwo
    End Function
    Friend Function GetCheckBoxThree() As System.Windows.Forms.CheckBox
        Return _checkBoxThree
    End Function
    Friend Function GetRichTextBox() As System.Windows.Forms.RichTextBox
        Return _richTextBox
    End Function
End Class
