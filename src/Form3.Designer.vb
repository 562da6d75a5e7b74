Partial Class Form3
    Inherits System.Windows.Forms.Form

    Friend WithEvents _label47 As System.Windows.Forms.Label
    Friend WithEvents _label106 As System.Windows.Forms.Label
    Friend WithEvents _label107 As System.Windows.Forms.Label
    Friend WithEvents _label105 As System.Windows.Forms.Label
    Friend WithEvents _label100 As System.Windows.Forms.Label
    Friend WithEvents _label101 As System.Windows.Forms.Label
    Friend WithEvents _label102 As System.Windows.Forms.Label
    Friend WithEvents _label103 As System.Windows.Forms.Label
    Friend WithEvents _label104 As System.Windows.Forms.Label
    Friend WithEvents _label99 As System.Windows.Forms.Label
    Friend WithEvents _label97 As System.Windows.Forms.Label
    Friend WithEvents _label98 As System.Windows.Forms.Label
    Friend WithEvents _label94 As System.Windows.Forms.Label
    Friend WithEvents _label95 As System.Windows.Forms.Label
    Friend WithEvents _label96 As System.Windows.Forms.Label
    Friend WithEvents _label93 As System.Windows.Forms.Label
    Friend WithEvents _label92 As System.Windows.Forms.Label
    Friend WithEvents _textBox31 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox30 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox32 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox28 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox29 As System.Windows.Forms.TextBox
    Friend WithEvents _textBoxInput06 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox23 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox24 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox25 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox26 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox27 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox20 As System.Windows.Forms.TextBox
    Friend WithEvents _label55 As System.Windows.Forms.Label
    Friend WithEvents _label53 As System.Windows.Forms.Label
    Friend WithEvents _button8 As System.Windows.Forms.Button
    Friend WithEvents _label29 As System.Windows.Forms.Label
    Friend WithEvents _button22 As System.Windows.Forms.Button
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.AccountTab = New System.Windows.Forms.TabPage()
        Me._inputTextBox11 = New System.Windows.Forms.TextBox()
        Me._lbl3 = New System.Windows.Forms.Label()
        Me._inputTextBox12 = New System.Windows.Forms.TextBox()
        Me._lbl5 = New System.Windows.Forms.Label()
        Me._label7 = New System.Windows.Forms.Label()
        Me._button1 = New System.Windows.Forms.Button()
        Me._button2 = New System.Windows.Forms.Button()
        Me.msgTextBox = New System.Windows.Forms.TextBox()
        Me._lbl10 = New System.Windows.Forms.Label()
        Me._logTextBox = New System.Windows.Forms.TextBox()
        Me._lbl12 = New System.Windows.Forms.Label()
        Me.OptionTab = New System.Windows.Forms.TabPage()
        Me._getOptionCheckBox03 = New System.Windows.Forms.CheckBox()
        Me._inputTextBox09 = New System.Windows.Forms.TextBox()
        Me._lbl16 = New System.Windows.Forms.Label()
        Me._inputTextBox08 = New System.Windows.Forms.TextBox()
        Me._lbl18 = New System.Windows.Forms.Label()
        Me._actionButton05 = New System.Windows.Forms.Button()
        Me._getOptionCheckBox02 = New System.Windows.Forms.CheckBox()
        Me._inputTextBox07 = New System.Windows.Forms.TextBox()
        Me._lbl22 = New System.Windows.Forms.Label()
        Me._inputTextBox06 = New System.Windows.Forms.TextBox()
        Me._lbl24 = New System.Windows.Forms.Label()
        Me._actionButton04 = New System.Windows.Forms.Button()
        Me._getOptionCheckBox01 = New System.Windows.Forms.CheckBox()
        Me._inputTextBox05 = New System.Windows.Forms.TextBox()
        Me._lbl28 = New System.Windows.Forms.Label()
        Me._inputTextBox04 = New System.Windows.Forms.TextBox()
        Me._lbl30 = New System.Windows.Forms.Label()
        Me._actionButton03 = New System.Windows.Forms.Button()
        Me._notifyCheckBox = New System.Windows.Forms.CheckBox()
        Me._inputBox06 = New System.Windows.Forms.TextBox()
        Me._lbl34 = New System.Windows.Forms.Label()
        Me._inputBox07 = New System.Windows.Forms.TextBox()
        Me._lbl36 = New System.Windows.Forms.Label()
        Me._submitButton = New System.Windows.Forms.Button()
        Me._shareCheckBox = New System.Windows.Forms.CheckBox()
        Me._inputBox08 = New System.Windows.Forms.TextBox()
        Me._lbl40 = New System.Windows.Forms.Label()
        Me._inputBox09 = New System.Windows.Forms.TextBox()
        Me._lbl42 = New System.Windows.Forms.Label()
        Me._stopButton = New System.Windows.Forms.Button()
        Me._agreeCheckBox = New System.Windows.Forms.CheckBox()
        Me._inputBox10 = New System.Windows.Forms.TextBox()
        Me._lbl46 = New System.Windows.Forms.Label()
        Me._inputBox11 = New System.Windows.Forms.TextBox()
        Me._lbl48 = New System.Windows.Forms.Label()
        Me._actionButton06 = New System.Windows.Forms.Button()
        Me.EditorTab = New System.Windows.Forms.TabPage()
        Me._leftButton = New System.Windows.Forms.Button()
        Me._centerButton = New System.Windows.Forms.Button()
        Me._rightButton = New System.Windows.Forms.Button()
        Me._helperButton = New System.Windows.Forms.Button()
        Me._editorTextBox = New System.Windows.Forms.TextBox()
        Me._lbl56 = New System.Windows.Forms.Label()
        Me._inputTextBox01 = New System.Windows.Forms.TextBox()
        Me._lbl58 = New System.Windows.Forms.Label()
        Me._boldButton = New System.Windows.Forms.Button()
        Me._inputTextBox5 = New System.Windows.Forms.TextBox()
        Me._lbl61 = New System.Windows.Forms.Label()
        Me._inputBox03 = New System.Windows.Forms.TextBox()
        Me._lbl63 = New System.Windows.Forms.Label()
        Me._italicButton = New System.Windows.Forms.Button()
        Me._underlineButton = New System.Windows.Forms.Button()
        Me._strikeButton = New System.Windows.Forms.Button()
        Me._quoteButton = New System.Windows.Forms.Button()
        Me._codeButton = New System.Windows.Forms.Button()
        Me._linkButton = New System.Windows.Forms.Button()
        Me._inputBox05 = New System.Windows.Forms.TextBox()
        Me._lbl71 = New System.Windows.Forms.Label()
        Me._logMenu = New System.Windows.Forms.ContextMenuStrip()
        Me._copyItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._pasteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._deleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._cutItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'AccountTab
        '
        Me.AccountTab.AutoScroll = True
        Me.AccountTab.Name = "AccountTab"
        Me.AccountTab.Text = "账号"
        Me.TabControl1.Controls.Add(Me.AccountTab)
        Me._lbl3.AutoSize = True
        Me._lbl3.Location = New System.Drawing.Point(10, 14)
        Me._lbl3.Text = "密码"
        Me.AccountTab.Controls.Add(Me._lbl3)
        '
        '_inputTextBox11
        '
        Me._inputTextBox11.Location = New System.Drawing.Point(130, 10)
        Me._inputTextBox11.Name = "_inputTextBox11"
        Me._inputTextBox11.Size = New System.Drawing.Size(240, 21)
        Me._inputTextBox11.PasswordChar = "*"c
        Me.AccountTab.Controls.Add(Me._inputTextBox11)
        Me._lbl5.AutoSize = True
        Me._lbl5.Location = New System.Drawing.Point(384, 14)
        Me._lbl5.Text = "注册邮箱"
        Me.AccountTab.Controls.Add(Me._lbl5)
        '
        '_inputTextBox12
        '
        Me._inputTextBox12.Location = New System.Drawing.Point(504, 10)
        Me._inputTextBox12.Name = "_inputTextBox12"
        Me._inputTextBox12.Size = New System.Drawing.Size(240, 21)
        Me.AccountTab.Controls.Add(Me._inputTextBox12)
        '
        '_label7
        '
        Me._label7.AutoSize = True
        Me._label7.Location = New System.Drawing.Point(10, 43)
        Me._label7.Name = "_label7"
        Me._label7.Text = "没有注册用户"
        Me.AccountTab.Controls.Add(Me._label7)
        '
        '_button1
        '
        Me._button1.Location = New System.Drawing.Point(220, 43)
        Me._button1.Name = "_button1"
        Me._button1.Size = New System.Drawing.Size(90, 23)
        Me._button1.Text = "注册"
        Me.AccountTab.Controls.Add(Me._button1)
        '
        '_button2
        '
        Me._button2.Location = New System.Drawing.Point(320, 43)
        Me._button2.Name = "_button2"
        Me._button2.Size = New System.Drawing.Size(90, 23)
        Me._button2.Text = "登录"
        Me.AccountTab.Controls.Add(Me._button2)
        Me._lbl10.AutoSize = True
        Me._lbl10.Location = New System.Drawing.Point(10, 77)
        Me._lbl10.Text = "消息"
        Me.AccountTab.Controls.Add(Me._lbl10)
        '
        'msgTextBox
        '
        Me.msgTextBox.Multiline = True
        Me.msgTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.msgTextBox.Location = New System.Drawing.Point(130, 73)
        Me.msgTextBox.Name = "msgTextBox"
        Me.msgTextBox.Size = New System.Drawing.Size(590, 90)
        Me.AccountTab.Controls.Add(Me.msgTextBox)
        Me._lbl12.AutoSize = True
        Me._lbl12.Location = New System.Drawing.Point(10, 179)
        Me._lbl12.Text = "日志"
        Me.AccountTab.Controls.Add(Me._lbl12)
        '
        '_logTextBox
        '
        Me._logTextBox.Multiline = True
        Me._logTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._logTextBox.Location = New System.Drawing.Point(130, 175)
        Me._logTextBox.Name = "_logTextBox"
        Me._logTextBox.Size = New System.Drawing.Size(590, 90)
        Me.AccountTab.Controls.Add(Me._logTextBox)
        '
        'OptionTab
        '
        Me.OptionTab.AutoScroll = True
        Me.OptionTab.Name = "OptionTab"
        Me.OptionTab.Text = "选项"
        Me.TabControl1.Controls.Add(Me.OptionTab)
        '
        '_getOptionCheckBox03
        '
        Me._getOptionCheckBox03.AutoSize = False
        Me._getOptionCheckBox03.Location = New System.Drawing.Point(10, 10)
        Me._getOptionCheckBox03.Name = "_getOptionCheckBox03"
        Me._getOptionCheckBox03.Size = New System.Drawing.Size(100, 23)
        Me._getOptionCheckBox03.Text = "选项一"
        Me.OptionTab.Controls.Add(Me._getOptionCheckBox03)
        Me._lbl16.AutoSize = True
        Me._lbl16.Location = New System.Drawing.Point(120, 14)
        Me._lbl16.Text = "InputTextBox09"
        Me.OptionTab.Controls.Add(Me._lbl16)
        '
        '_inputTextBox09
        '
        Me._inputTextBox09.Location = New System.Drawing.Point(240, 10)
        Me._inputTextBox09.Name = "_inputTextBox09"
        Me._inputTextBox09.Size = New System.Drawing.Size(180, 21)
        Me.OptionTab.Controls.Add(Me._inputTextBox09)
        Me._lbl18.AutoSize = True
        Me._lbl18.Location = New System.Drawing.Point(434, 14)
        Me._lbl18.Text = "InputTextBox08"
        Me.OptionTab.Controls.Add(Me._lbl18)
        '
        '_inputTextBox08
        '
        Me._inputTextBox08.Location = New System.Drawing.Point(554, 10)
        Me._inputTextBox08.Name = "_inputTextBox08"
        Me._inputTextBox08.Size = New System.Drawing.Size(120, 21)
        Me.OptionTab.Controls.Add(Me._inputTextBox08)
        '
        '_actionButton05
        '
        Me._actionButton05.Location = New System.Drawing.Point(688, 10)
        Me._actionButton05.Name = "_actionButton05"
        Me._actionButton05.Size = New System.Drawing.Size(90, 23)
        Me._actionButton05.Text = "执行"
        Me.OptionTab.Controls.Add(Me._actionButton05)
        '
        '_getOptionCheckBox02
        '
        Me._getOptionCheckBox02.AutoSize = False
        Me._getOptionCheckBox02.Location = New System.Drawing.Point(10, 43)
        Me._getOptionCheckBox02.Name = "_getOptionCheckBox02"
        Me._getOptionCheckBox02.Size = New System.Drawing.Size(100, 23)
        Me._getOptionCheckBox02.Text = "选项二"
        Me.OptionTab.Controls.Add(Me._getOptionCheckBox02)
        Me._lbl22.AutoSize = True
        Me._lbl22.Location = New System.Drawing.Point(120, 47)
        Me._lbl22.Text = "InputTextBox07"
        Me.OptionTab.Controls.Add(Me._lbl22)
        '
        '_inputTextBox07
        '
        Me._inputTextBox07.Location = New System.Drawing.Point(240, 43)
        Me._inputTextBox07.Name = "_inputTextBox07"
        Me._inputTextBox07.Size = New System.Drawing.Size(180, 21)
        Me.OptionTab.Controls.Add(Me._inputTextBox07)
        Me._lbl24.AutoSize = True
        Me._lbl24.Location = New System.Drawing.Point(434, 47)
        Me._lbl24.Text = "InputTextBox06"
        Me.OptionTab.Controls.Add(Me._lbl24)
        '
        '_inputTextBox06
        '
        Me._inputTextBox06.Location = New System.Drawing.Point(554, 43)
        Me._inputTextBox06.Name = "_inputTextBox06"
        Me._inputTextBox06.Size = New System.Drawing.Size(120, 21)
        Me.OptionTab.Controls.Add(Me._inputTextBox06)
        '
        '_actionButton04
        '
        Me._actionButton04.Location = New System.Drawing.Point(688, 43)
        Me._actionButton04.Name = "_actionButton04"
        Me._actionButton04.Size = New System.Drawing.Size(90, 23)
        Me._actionButton04.Text = "执行"
        Me.OptionTab.Controls.Add(Me._actionButton04)
        '
        '_getOptionCheckBox01
        '
        Me._getOptionCheckBox01.AutoSize = False
        Me._getOptionCheckBox01.Location = New System.Drawing.Point(10, 76)
        Me._getOptionCheckBox01.Name = "_getOptionCheckBox01"
        Me._getOptionCheckBox01.Size = New System.Drawing.Size(100, 23)
        Me._getOptionCheckBox01.Text = "选项三"
        Me.OptionTab.Controls.Add(Me._getOptionCheckBox01)
        Me._lbl28.AutoSize = True
        Me._lbl28.Location = New System.Drawing.Point(120, 80)
        Me._lbl28.Text = "InputTextBox05"
        Me.OptionTab.Controls.Add(Me._lbl28)
        '
        '_inputTextBox05
        '
        Me._inputTextBox05.Location = New System.Drawing.Point(240, 76)
        Me._inputTextBox05.Name = "_inputTextBox05"
        Me._inputTextBox05.Size = New System.Drawing.Size(180, 21)
        Me.OptionTab.Controls.Add(Me._inputTextBox05)
        Me._lbl30.AutoSize = True
        Me._lbl30.Location = New System.Drawing.Point(434, 80)
        Me._lbl30.Text = "InputTextBox04"
        Me.OptionTab.Controls.Add(Me._lbl30)
        '
        '_inputTextBox04
        '
        Me._inputTextBox04.Location = New System.Drawing.Point(554, 76)
        Me._inputTextBox04.Name = "_inputTextBox04"
        Me._inputTextBox04.Size = New System.Drawing.Size(120, 21)
        Me.OptionTab.Controls.Add(Me._inputTextBox04)
        '
        '_actionButton03
        '
        Me._actionButton03.Location = New System.Drawing.Point(688, 76)
        Me._actionButton03.Name = "_actionButton03"
        Me._actionButton03.Size = New System.Drawing.Size(90, 23)
        Me._actionButton03.Text = "执行"
        Me.OptionTab.Controls.Add(Me._actionButton03)
        '
        '_notifyCheckBox
        '
        Me._notifyCheckBox.AutoSize = False
        Me._notifyCheckBox.Location = New System.Drawing.Point(10, 109)
        Me._notifyCheckBox.Name = "_notifyCheckBox"
        Me._notifyCheckBox.Size = New System.Drawing.Size(100, 23)
        Me._notifyCheckBox.Text = "通知"
        Me.OptionTab.Controls.Add(Me._notifyCheckBox)
        Me._lbl34.AutoSize = True
        Me._lbl34.Location = New System.Drawing.Point(120, 113)
        Me._lbl34.Text = "InputBox06"
        Me.OptionTab.Controls.Add(Me._lbl34)
        '
        '_inputBox06
        '
        Me._inputBox06.Location = New System.Drawing.Point(240, 109)
        Me._inputBox06.Name = "_inputBox06"
        Me._inputBox06.Size = New System.Drawing.Size(180, 21)
        Me.OptionTab.Controls.Add(Me._inputBox06)
        Me._lbl36.AutoSize = True
        Me._lbl36.Location = New System.Drawing.Point(434, 113)
        Me._lbl36.Text = "InputBox07"
        Me.OptionTab.Controls.Add(Me._lbl36)
        '
        '_inputBox07
        '
        Me._inputBox07.Location = New System.Drawing.Point(554, 109)
        Me._inputBox07.Name = "_inputBox07"
        Me._inputBox07.Size = New System.Drawing.Size(120, 21)
        Me.OptionTab.Controls.Add(Me._inputBox07)
        '
        '_submitButton
        '
        Me._submitButton.Location = New System.Drawing.Point(688, 109)
        Me._submitButton.Name = "_submitButton"
        Me._submitButton.Size = New System.Drawing.Size(90, 23)
        Me._submitButton.Text = "提交"
        Me.OptionTab.Controls.Add(Me._submitButton)
        '
        '_shareCheckBox
        '
        Me._shareCheckBox.AutoSize = False
        Me._shareCheckBox.Location = New System.Drawing.Point(10, 142)
        Me._shareCheckBox.Name = "_shareCheckBox"
        Me._shareCheckBox.Size = New System.Drawing.Size(100, 23)
        Me._shareCheckBox.Text = "分享"
        Me.OptionTab.Controls.Add(Me._shareCheckBox)
        Me._lbl40.AutoSize = True
        Me._lbl40.Location = New System.Drawing.Point(120, 146)
        Me._lbl40.Text = "InputBox08"
        Me.OptionTab.Controls.Add(Me._lbl40)
        '
        '_inputBox08
        '
        Me._inputBox08.Location = New System.Drawing.Point(240, 142)
        Me._inputBox08.Name = "_inputBox08"
        Me._inputBox08.Size = New System.Drawing.Size(180, 21)
        Me.OptionTab.Controls.Add(Me._inputBox08)
        Me._lbl42.AutoSize = True
        Me._lbl42.Location = New System.Drawing.Point(434, 146)
        Me._lbl42.Text = "InputBox09"
        Me.OptionTab.Controls.Add(Me._lbl42)
        '
        '_inputBox09
        '
        Me._inputBox09.Location = New System.Drawing.Point(554, 142)
        Me._inputBox09.Name = "_inputBox09"
        Me._inputBox09.Size = New System.Drawing.Size(120, 21)
        Me.OptionTab.Controls.Add(Me._inputBox09)
        '
        '_stopButton
        '
        Me._stopButton.Location = New System.Drawing.Point(688, 142)
        Me._stopButton.Name = "_stopButton"
        Me._stopButton.Size = New System.Drawing.Size(90, 23)
        Me._stopButton.Text = "停止"
        Me.OptionTab.Controls.Add(Me._stopButton)
        '
        '_agreeCheckBox
        '
        Me._agreeCheckBox.AutoSize = False
        Me._agreeCheckBox.Location = New System.Drawing.Point(10, 175)
        Me._agreeCheckBox.Name = "_agreeCheckBox"
        Me._agreeCheckBox.Size = New System.Drawing.Size(100, 23)
        Me._agreeCheckBox.Text = "同意"
        Me.OptionTab.Controls.Add(Me._agreeCheckBox)
        Me._lbl46.AutoSize = True
        Me._lbl46.Location = New System.Drawing.Point(120, 179)
        Me._lbl46.Text = "InputBox10"
        Me.OptionTab.Controls.Add(Me._lbl46)
        '
        '_inputBox10
        '
        Me._inputBox10.Location = New System.Drawing.Point(240, 175)
        Me._inputBox10.Name = "_inputBox10"
        Me._inputBox10.Size = New System.Drawing.Size(180, 21)
        Me.OptionTab.Controls.Add(Me._inputBox10)
        Me._lbl48.AutoSize = True
        Me._lbl48.Location = New System.Drawing.Point(434, 179)
        Me._lbl48.Text = "InputBox11"
        Me.OptionTab.Controls.Add(Me._lbl48)
        '
        '_inputBox11
        '
        Me._inputBox11.Location = New System.Drawing.Point(554, 175)
        Me._inputBox11.Name = "_inputBox11"
        Me._inputBox11.Size = New System.Drawing.Size(120, 21)
        Me.OptionTab.Controls.Add(Me._inputBox11)
        '
        '_actionButton06
        '
        Me._actionButton06.Location = New System.Drawing.Point(688, 175)
        Me._actionButton06.Name = "_actionButton06"
        Me._actionButton06.Size = New System.Drawing.Size(90, 23)
        Me._actionButton06.Text = "执行"
        Me.OptionTab.Controls.Add(Me._actionButton06)
        '
        'EditorTab
        '
        Me.EditorTab.AutoScroll = True
        Me.EditorTab.Name = "EditorTab"
        Me.EditorTab.Text = "发帖内容"
        Me.TabControl1.Controls.Add(Me.EditorTab)
        '
        '_leftButton
        '
        Me._leftButton.Location = New System.Drawing.Point(10, 10)
        Me._leftButton.Name = "_leftButton"
        Me._leftButton.Size = New System.Drawing.Size(60, 23)
        Me._leftButton.Text = "居左"
        Me.EditorTab.Controls.Add(Me._leftButton)
        '
        '_centerButton
        '
        Me._centerButton.Location = New System.Drawing.Point(80, 10)
        Me._centerButton.Name = "_centerButton"
        Me._centerButton.Size = New System.Drawing.Size(60, 23)
        Me._centerButton.Text = "居中"
        Me.EditorTab.Controls.Add(Me._centerButton)
        '
        '_rightButton
        '
        Me._rightButton.Location = New System.Drawing.Point(150, 10)
        Me._rightButton.Name = "_rightButton"
        Me._rightButton.Size = New System.Drawing.Size(60, 23)
        Me._rightButton.Text = "居右"
        Me.EditorTab.Controls.Add(Me._rightButton)
        '
        '_helperButton
        '
        Me._helperButton.Location = New System.Drawing.Point(220, 10)
        Me._helperButton.Name = "_helperButton"
        Me._helperButton.Size = New System.Drawing.Size(60, 23)
        Me._helperButton.Text = "助手"
        Me.EditorTab.Controls.Add(Me._helperButton)
        Me._lbl56.AutoSize = True
        Me._lbl56.Location = New System.Drawing.Point(10, 44)
        Me._lbl56.Text = "正文"
        Me.EditorTab.Controls.Add(Me._lbl56)
        '
        '_editorTextBox
        '
        Me._editorTextBox.Multiline = True
        Me._editorTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._editorTextBox.Location = New System.Drawing.Point(130, 40)
        Me._editorTextBox.Name = "_editorTextBox"
        Me._editorTextBox.Size = New System.Drawing.Size(590, 90)
        Me.EditorTab.Controls.Add(Me._editorTextBox)
        Me._lbl58.AutoSize = True
        Me._lbl58.Location = New System.Drawing.Point(10, 146)
        Me._lbl58.Text = "标题"
        Me.EditorTab.Controls.Add(Me._lbl58)
        '
        '_inputTextBox01
        '
        Me._inputTextBox01.Location = New System.Drawing.Point(130, 142)
        Me._inputTextBox01.Name = "_inputTextBox01"
        Me._inputTextBox01.Size = New System.Drawing.Size(400, 21)
        Me.EditorTab.Controls.Add(Me._inputTextBox01)
        '
        '_boldButton
        '
        Me._boldButton.Location = New System.Drawing.Point(544, 142)
        Me._boldButton.Name = "_boldButton"
        Me._boldButton.Size = New System.Drawing.Size(60, 23)
        Me._boldButton.Text = "粗体"
        Me.EditorTab.Controls.Add(Me._boldButton)
        Me._lbl61.AutoSize = True
        Me._lbl61.Location = New System.Drawing.Point(10, 179)
        Me._lbl61.Text = "网址"
        Me.EditorTab.Controls.Add(Me._lbl61)
        '
        '_inputTextBox5
        '
        Me._inputTextBox5.Location = New System.Drawing.Point(130, 175)
        Me._inputTextBox5.Name = "_inputTextBox5"
        Me._inputTextBox5.Size = New System.Drawing.Size(400, 21)
        Me.EditorTab.Controls.Add(Me._inputTextBox5)
        Me._lbl63.AutoSize = True
        Me._lbl63.Location = New System.Drawing.Point(10, 212)
        Me._lbl63.Text = "签名"
        Me.EditorTab.Controls.Add(Me._lbl63)
        '
        '_inputBox03
        '
        Me._inputBox03.Location = New System.Drawing.Point(130, 208)
        Me._inputBox03.Name = "_inputBox03"
        Me._inputBox03.Size = New System.Drawing.Size(400, 21)
        Me.EditorTab.Controls.Add(Me._inputBox03)
        '
        '_italicButton
        '
        Me._italicButton.Location = New System.Drawing.Point(544, 208)
        Me._italicButton.Name = "_italicButton"
        Me._italicButton.Size = New System.Drawing.Size(60, 23)
        Me._italicButton.Text = "斜体"
        Me.EditorTab.Controls.Add(Me._italicButton)
        '
        '_underlineButton
        '
        Me._underlineButton.Location = New System.Drawing.Point(10, 241)
        Me._underlineButton.Name = "_underlineButton"
        Me._underlineButton.Size = New System.Drawing.Size(60, 23)
        Me._underlineButton.Text = "下划线"
        Me.EditorTab.Controls.Add(Me._underlineButton)
        '
        '_strikeButton
        '
        Me._strikeButton.Location = New System.Drawing.Point(80, 241)
        Me._strikeButton.Name = "_strikeButton"
        Me._strikeButton.Size = New System.Drawing.Size(60, 23)
        Me._strikeButton.Text = "删除线"
        Me.EditorTab.Controls.Add(Me._strikeButton)
        '
        '_quoteButton
        '
        Me._quoteButton.Location = New System.Drawing.Point(150, 241)
        Me._quoteButton.Name = "_quoteButton"
        Me._quoteButton.Size = New System.Drawing.Size(60, 23)
        Me._quoteButton.Text = "引用"
        Me.EditorTab.Controls.Add(Me._quoteButton)
        '
        '_codeButton
        '
        Me._codeButton.Location = New System.Drawing.Point(220, 241)
        Me._codeButton.Name = "_codeButton"
        Me._codeButton.Size = New System.Drawing.Size(60, 23)
        Me._codeButton.Text = "代码"
        Me.EditorTab.Controls.Add(Me._codeButton)
        '
        '_linkButton
        '
        Me._linkButton.Location = New System.Drawing.Point(290, 241)
        Me._linkButton.Name = "_linkButton"
        Me._linkButton.Size = New System.Drawing.Size(60, 23)
        Me._linkButton.Text = "链接"
        Me.EditorTab.Controls.Add(Me._linkButton)
        Me._lbl71.AutoSize = True
        Me._lbl71.Location = New System.Drawing.Point(10, 275)
        Me._lbl71.Text = "附言"
        Me.EditorTab.Controls.Add(Me._lbl71)
        '
        '_inputBox05
        '
        Me._inputBox05.Multiline = True
        Me._inputBox05.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._inputBox05.Location = New System.Drawing.Point(130, 271)
        Me._inputBox05.Name = "_inputBox05"
        Me._inputBox05.Size = New System.Drawing.Size(590, 90)
        Me.EditorTab.Controls.Add(Me._inputBox05)
        Me._copyItem.Text = "复制"
        Me._logMenu.Items.Add(Me._copyItem)
        AddHandler Me._copyItem.Click, AddressOf CopySelection
        Me._pasteItem.Text = "粘贴"
        Me._logMenu.Items.Add(Me._pasteItem)
        AddHandler Me._pasteItem.Click, AddressOf PasteText
        Me._deleteItem.Text = "删除"
        Me._logMenu.Items.Add(Me._deleteItem)
        AddHandler Me._deleteItem.Click, AddressOf ClearSelection
        Me._cutItem.Text = "剪切"
        Me._logMenu.Items.Add(Me._cutItem)
        AddHandler Me._cutItem.Click, AddressOf CutSelection
        Me._logTextBox.ContextMenuStrip = Me._logMenu
        Me._logTextBox.ContextMenu = Nothing
        AddHandler Me.Load, AddressOf LoadStoredSettings
        AddHandler Me._getOptionCheckBox03.CheckedChanged, AddressOf OnOption1CheckedChanged
        AddHandler Me._getOptionCheckBox02.CheckedChanged, AddressOf OnOption2CheckedChanged
        AddHandler Me._getOptionCheckBox01.CheckedChanged, AddressOf OnOption3CheckedChanged
        AddHandler Me._notifyCheckBox.CheckedChanged, AddressOf OnOption4CheckedChanged
        AddHandler Me._shareCheckBox.CheckedChanged, AddressOf OnOption5CheckedChanged
        AddHandler Me._agreeCheckBox.CheckedChanged, AddressOf OnOption6CheckedChanged
        AddHandler Me._leftButton.Click, AddressOf InsertLeftTagClick
        AddHandler Me._centerButton.Click, AddressOf InsertCenterTagClick
        AddHandler Me._rightButton.Click, AddressOf InsertRightTagClick
        AddHandler Me._boldButton.Click, AddressOf InsertBoldTagClick
        AddHandler Me._inputTextBox5.Click, AddressOf NormalizeUrlClick
        AddHandler Me._italicButton.Click, AddressOf InsertItalicTagClick
        AddHandler Me._underlineButton.Click, AddressOf InsertUnderlineTagClick
        AddHandler Me._strikeButton.Click, AddressOf InsertStrikeTagClick
        AddHandler Me._quoteButton.Click, AddressOf InsertQuoteTagClick
        AddHandler Me._codeButton.Click, AddressOf InsertCodeTagClick
        AddHandler Me._linkButton.Click, AddressOf InsertLinkTagClick
        AddHandler Me._helperButton.Click, AddressOf LaunchHelperMinimized
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 560)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Form3"
        Me.Text = "账号与发帖内容"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents AccountTab As System.Windows.Forms.TabPage
    Friend WithEvents _inputTextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl3 As System.Windows.Forms.Label
    Friend WithEvents _inputTextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl5 As System.Windows.Forms.Label
    Friend WithEvents _label7 As System.Windows.Forms.Label
    Friend WithEvents _button1 As System.Windows.Forms.Button
    Friend WithEvents _button2 As System.Windows.Forms.Button
    Friend WithEvents msgTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl10 As System.Windows.Forms.Label
    Friend WithEvents _logTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl12 As System.Windows.Forms.Label
    Friend WithEvents OptionTab As System.Windows.Forms.TabPage
    Friend WithEvents _getOptionCheckBox03 As System.Windows.Forms.CheckBox
    Friend WithEvents _inputTextBox09 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl16 As System.Windows.Forms.Label
    Friend WithEvents _inputTextBox08 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl18 As System.Windows.Forms.Label
    Friend WithEvents _actionButton05 As System.Windows.Forms.Button
    Friend WithEvents _getOptionCheckBox02 As System.Windows.Forms.CheckBox
    Friend WithEvents _inputTextBox07 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl22 As System.Windows.Forms.Label
    Friend WithEvents _inputTextBox06 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl24 As System.Windows.Forms.Label
    Friend WithEvents _actionButton04 As System.Windows.Forms.Button
    Friend WithEvents _getOptionCheckBox01 As System.Windows.Forms.CheckBox
    Friend WithEvents _inputTextBox05 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl28 As System.Windows.Forms.Label
    Friend WithEvents _inputTextBox04 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl30 As System.Windows.Forms.Label
    Friend WithEvents _actionButton03 As System.Windows.Forms.Button
    Friend WithEvents _notifyCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _inputBox06 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl34 As System.Windows.Forms.Label
    Friend WithEvents _inputBox07 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl36 As System.Windows.Forms.Label
    Friend WithEvents _submitButton As System.Windows.Forms.Button
    Friend WithEvents _shareCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _inputBox08 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl40 As System.Windows.Forms.Label
    Friend WithEvents _inputBox09 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl42 As System.Windows.Forms.Label
    Friend WithEvents _stopButton As System.Windows.Forms.Button
    Friend WithEvents _agreeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _inputBox10 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl46 As System.Windows.Forms.Label
    Friend WithEvents _inputBox11 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl48 As System.Windows.Forms.Label
    Friend WithEvents _actionButton06 As System.Windows.Forms.Button
    Friend WithEvents EditorTab As System.Windows.Forms.TabPage
    Friend WithEvents _leftButton As System.Windows.Forms.Button
    Friend WithEvents _centerButton As System.Windows.Forms.Button
    Friend WithEvents _rightButton As System.Windows.Forms.Button
    Friend WithEvents _helperButton As System.Windows.Forms.Button
    Friend WithEvents _editorTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl56 As System.Windows.Forms.Label
    Friend WithEvents _inputTextBox01 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl58 As System.Windows.Forms.Label
    Friend WithEvents _boldButton As System.Windows.Forms.Button
    Friend WithEvents _inputTextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl61 As System.Windows.Forms.Label
    Friend WithEvents _inputBox03 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl63 As System.Windows.Forms.Label
    Friend WithEvents _italicButton As System.Windows.Forms.Button
    Friend WithEvents _underlineButton As System.Windows.Forms.Button
    Friend WithEvents _strikeButton As System.Windows.Forms.Button
    Friend WithEvents _quoteButton As System.Windows.Forms.Button
    Friend WithEvents _codeButton As System.Windows.Forms.Button
    Friend WithEvents _linkButton As System.Windows.Forms.Button
    Friend WithEvents _inputBox05 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl71 As System.Windows.Forms.Label
    Friend WithEvents _logMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _copyItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _pasteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _cutItem As System.Windows.Forms.ToolStripMenuItem

    Friend Function GetInputTextBox11() As System.Windows.Forms.TextBox
        Return _inputTextBox11
    End Function
    Friend Function GetInputTextBox12() As System.Windows.Forms.TextBox
        Return _inputTextBox12
    End Function
    Friend Function GetLabel7() As System.Windows.Forms.Label
        Return _label7
    End Function
    Friend Function GetButton1() As System.Windows.Forms.Button
        Return _button1
    End Function
    Friend Function GetButton2() As System.Windows.Forms.Button
        Return _button2
    End Function
    Friend Function GetLogTextBox() As System.Windows.Forms.TextBox
        Return _logTextBox
    End Function
    Friend Function GetOptionCheckBox03() As System.Windows.Forms.CheckBox
        Return _getOptionCheckBox03
    End Function
    Friend Function GetInputTextBox09() As System.Windows.Forms.TextBox
        Return _inputTextBox09
    End Function
    Friend Function GetInputTextBox08() As System.Windows.Forms.TextBox
        Return _inputTextBox08
    End Function
    Friend Function GetActionButton05() As System.Windows.Forms.Button
        Return _actionButton05
    End Function
    Friend Function GetOptionCheckBox02() As System.Windows.Forms.CheckBox
        Return _getOptionCheckBox02
    End Function
    Friend Function GetInputTextBox07() As System.Windows.Forms.TextBox
        Return _inputTextBox07
    End Function
    Friend Function GetInputTextBox06() As System.Windows.Forms.TextBox
        Return _inputTextBox06
    End Function
    Friend Function GetActionButton04() As System.Windows.Forms.Button
        Return _actionButton04
    End Function
    Friend Function GetOptionCheckBox01() As System.Windows.Forms.CheckBox
        Return _getOptionCheckBox01
    End Function
    Friend Function GetInputTextBox05() As System.Windows.Forms.TextBox
        Return _inputTextBox05
    End Function
    Friend Function GetInputTextBox04() As System.Windows.Forms.TextBox
        Return _inputTextBox04
    End Function
    Friend Function GetActionButton03() As System.Windows.Forms.Button
        Return _actionButton03
    End Function
    Friend Function NotifyCheckBox() As System.Windows.Forms.CheckBox
        Return _notifyCheckBox
    End Function
    Friend Function GetInputBox06() As System.Windows.Forms.TextBox
        Return _inputBox06
    End Function
    Friend Function GetInputBox07() As System.Windows.Forms.TextBox
        Return _inputBox07
    End Function
    Friend Function SubmitButton() As System.Windows.Forms.Button
        Return _submitButton
    End Function
    Friend Function ShareCheckBox() As System.Windows.Forms.CheckBox
        Return _shareCheckBox
    End Function
    Friend Function GetInputBox08() As System.Windows.Forms.TextBox
        Return _inputBox08
    End Function
    Friend Function GetInputBox09() As System.Windows.Forms.TextBox
        Return _inputBox09
    End Function
    Friend Function StopButton() As System.Windows.Forms.Button
        Return _stopButton
    End Function
    Friend Function AgreeCheckBox() As System.Windows.Forms.CheckBox
        Return _agreeCheckBox
    End Function
    Friend Function GetInputBox10() As System.Windows.Forms.TextBox
        Return _inputBox10
    End Function
    Friend Function GetInputBox11() As System.Windows.Forms.TextBox
        Return _inputBox11
    End Function
    Friend Function GetActionButton06() As System.Windows.Forms.Button
        Return _actionButton06
    End Function
    Friend Function GetEditorTextBox() As System.Windows.Forms.TextBox
        Return _editorTextBox
    End Function
    Friend Function GetInputTextBox01() As System.Windows.Forms.TextBox
        Return _inputTextBox01
    End Function
    Friend Function GetInputTextBox5() As System.Windows.Forms.TextBox
        Return _inputTextBox5
    End Function
    Friend Function GetInputBox03() As System.Windows.Forms.TextBox
        Return _inputBox03
    End Function
    Friend Function GetInputBox05() As System.Windows.Forms.TextBox
        Return _inputBox05
    End Function
End Class
