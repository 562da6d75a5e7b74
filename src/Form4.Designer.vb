Partial Class Form4
    Inherits System.Windows.Forms.Form

    Friend WithEvents _label26 As System.Windows.Forms.Label
    Friend WithEvents _textBox17 As System.Windows.Forms.TextBox
    Friend WithEvents _label25 As System.Windows.Forms.Label
    Friend WithEvents _button3 As System.Windows.Forms.Button
    Friend WithEvents _button2 As System.Windows.Forms.Button
    Friend WithEvents _button1 As System.Windows.Forms.Button
    Friend WithEvents _textBox15 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox16 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox13 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox14 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox12 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox11 As System.Windows.Forms.TextBox
    Friend WithEvents _label23 As System.Windows.Forms.Label
    Friend WithEvents _label24 As System.Windows.Forms.Label
    Friend WithEvents _label21 As System.Windows.Forms.Label
    Friend WithEvents _label22 As System.Windows.Forms.Label
    Friend WithEvents _label20 As System.Windows.Forms.Label
    Friend WithEvents _label17 As System.Windows.Forms.Label
    Friend WithEvents _checkBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents _checkBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents _optionCheck3 As System.Windows.Forms.CheckBox
    Friend WithEvents _textBox8 As System.Windows.Forms.TextBox
    Friend WithEvents _label8 As System.Windows.Forms.Label
    Friend WithEvents _tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents _label139 As System.Windows.Forms.Label
    Friend WithEvents _textBox68 As System.Windows.Forms.TextBox
    Friend WithEvents _infoLabel11 As System.Windows.Forms.Label
    Friend WithEvents _label112 As System.Windows.Forms.Label
    Friend WithEvents _infoLabel13 As System.Windows.Forms.Label
    Friend WithEvents _label111 As System.Windows.Forms.Label
    Friend WithEvents _label108 As System.Windows.Forms.Label
    Friend WithEvents _label109 As System.Windows.Forms.Label
    Friend WithEvents _textBox58 As System.Windows.Forms.TextBox
    Friend WithEvents _textBox57 As System.Windows.Forms.TextBox
    Friend WithEvents _label66 As System.Windows.Forms.Label
    Friend WithEvents _label58 As System.Windows.Forms.Label
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.PostTab = New System.Windows.Forms.TabPage()
        Me._thirteenthLabel = New System.Windows.Forms.Label()
        Me._eleventhLabel = New System.Windows.Forms.Label()
        Me._modeBox = New System.Windows.Forms.TextBox()
        Me._lbl5 = New System.Windows.Forms.Label()
        Me._sixthButton = New System.Windows.Forms.Button()
        Me._ninthTextBox = New System.Windows.Forms.TextBox()
        Me._lbl8 = New System.Windows.Forms.Label()
        Me._eighthTextBox = New System.Windows.Forms.TextBox()
        Me._lbl10 = New System.Windows.Forms.Label()
        Me._tenthTextBox = New System.Windows.Forms.TextBox()
        Me._lbl12 = New System.Windows.Forms.Label()
        Me._twelfthTextBox = New System.Windows.Forms.TextBox()
        Me._lbl14 = New System.Windows.Forms.Label()
        Me._thirteenthTextBox = New System.Windows.Forms.TextBox()
        Me._lbl16 = New System.Windows.Forms.Label()
        Me._fifthTextBox = New System.Windows.Forms.TextBox()
        Me._lbl18 = New System.Windows.Forms.Label()
        Me._fourthTextBox = New System.Windows.Forms.TextBox()
        Me._lbl20 = New System.Windows.Forms.Label()
        Me._eleventhTextBox = New System.Windows.Forms.TextBox()
        Me._lbl22 = New System.Windows.Forms.Label()
        Me.EnableCheckBox = New System.Windows.Forms.CheckBox()
        Me._seventhTextBox = New System.Windows.Forms.TextBox()
        Me._lbl25 = New System.Windows.Forms.Label()
        Me._notesButton = New System.Windows.Forms.Button()
        Me._sixthTextBox = New System.Windows.Forms.TextBox()
        Me._lbl28 = New System.Windows.Forms.Label()
        Me._bodyButton1 = New System.Windows.Forms.Button()
        Me._bodyButton2 = New System.Windows.Forms.Button()
        Me._bodyButton3 = New System.Windows.Forms.Button()
        Me.InsertTab = New System.Windows.Forms.TabPage()
        Me._optionCheck3 = New System.Windows.Forms.CheckBox()
        Me._inputBox7 = New System.Windows.Forms.TextBox()
        Me._lbl35 = New System.Windows.Forms.Label()
        Me._inputBox6 = New System.Windows.Forms.TextBox()
        Me._lbl37 = New System.Windows.Forms.Label()
        Me._actionButton3 = New System.Windows.Forms.Button()
        Me._optionCheck2 = New System.Windows.Forms.CheckBox()
        Me._inputBox4 = New System.Windows.Forms.TextBox()
        Me._lbl41 = New System.Windows.Forms.Label()
        Me._inputBox5 = New System.Windows.Forms.TextBox()
        Me._lbl43 = New System.Windows.Forms.Label()
        Me._actionButton2 = New System.Windows.Forms.Button()
        Me._optionCheck1 = New System.Windows.Forms.CheckBox()
        Me._inputBox2 = New System.Windows.Forms.TextBox()
        Me._lbl47 = New System.Windows.Forms.Label()
        Me._inputBox3 = New System.Windows.Forms.TextBox()
        Me._lbl49 = New System.Windows.Forms.Label()
        Me._actionButton1 = New System.Windows.Forms.Button()
        Me._checkBox3 = New System.Windows.Forms.CheckBox()
        Me._textBox62 = New System.Windows.Forms.TextBox()
        Me._lbl53 = New System.Windows.Forms.Label()
        Me._textBox72 = New System.Windows.Forms.TextBox()
        Me._lbl55 = New System.Windows.Forms.Label()
        Me._button5 = New System.Windows.Forms.Button()
        Me._checkBox2 = New System.Windows.Forms.CheckBox()
        Me._textBox12 = New System.Windows.Forms.TextBox()
        Me._lbl59 = New System.Windows.Forms.Label()
        Me._textBox22 = New System.Windows.Forms.TextBox()
        Me._lbl61 = New System.Windows.Forms.Label()
        Me._button4 = New System.Windows.Forms.Button()
        Me._checkBox1 = New System.Windows.Forms.CheckBox()
        Me._textBox3 = New System.Windows.Forms.TextBox()
        Me._lbl65 = New System.Windows.Forms.Label()
        Me._textBox4 = New System.Windows.Forms.TextBox()
        Me._lbl67 = New System.Windows.Forms.Label()
        Me._button3 = New System.Windows.Forms.Button()
        Me._checkBox5 = New System.Windows.Forms.CheckBox()
        Me._textBox8 = New System.Windows.Forms.TextBox()
        Me._lbl71 = New System.Windows.Forms.Label()
        Me._textBox9 = New System.Windows.Forms.TextBox()
        Me._lbl73 = New System.Windows.Forms.Label()
        Me._button12 = New System.Windows.Forms.Button()
        Me._checkBox4 = New System.Windows.Forms.CheckBox()
        Me._textBox6 = New System.Windows.Forms.TextBox()
        Me._lbl77 = New System.Windows.Forms.Label()
        Me._textBox7 = New System.Windows.Forms.TextBox()
        Me._lbl79 = New System.Windows.Forms.Label()
        Me._thirdTextBox = New System.Windows.Forms.TextBox()
        Me._lbl81 = New System.Windows.Forms.Label()
        Me.EditTab = New System.Windows.Forms.TabPage()
        Me._inputBox8 = New System.Windows.Forms.TextBox()
        Me._lbl84 = New System.Windows.Forms.Label()
        Me._inputBox1 = New System.Windows.Forms.TextBox()
        Me._lbl86 = New System.Windows.Forms.Label()
        Me.CodeTextBox = New System.Windows.Forms.TextBox()
        Me._lbl88 = New System.Windows.Forms.Label()
        Me._urlTextBox = New System.Windows.Forms.TextBox()
        Me._lbl90 = New System.Windows.Forms.Label()
        Me._titleButton = New System.Windows.Forms.Button()
        Me._referralCodeBox = New System.Windows.Forms.TextBox()
        Me._lbl93 = New System.Windows.Forms.Label()
        Me._emailBox = New System.Windows.Forms.TextBox()
        Me._lbl95 = New System.Windows.Forms.Label()
        Me._contentBox = New System.Windows.Forms.TextBox()
        Me._lbl97 = New System.Windows.Forms.Label()
        Me._remarkBox = New System.Windows.Forms.TextBox()
        Me._lbl99 = New System.Windows.Forms.Label()
        Me._phoneBox = New System.Windows.Forms.TextBox()
        Me._lbl101 = New System.Windows.Forms.Label()
        Me._keyBox = New System.Windows.Forms.TextBox()
        Me._lbl103 = New System.Windows.Forms.Label()
        Me._userNameBox = New System.Windows.Forms.TextBox()
        Me._lbl105 = New System.Windows.Forms.Label()
        Me._passwordBox = New System.Windows.Forms.TextBox()
        Me._lbl107 = New System.Windows.Forms.Label()
        Me._inputBox11 = New System.Windows.Forms.TextBox()
        Me._lbl109 = New System.Windows.Forms.Label()
        Me._inputBox10 = New System.Windows.Forms.TextBox()
        Me._lbl111 = New System.Windows.Forms.Label()
        Me._textBox52 = New System.Windows.Forms.TextBox()
        Me._lbl113 = New System.Windows.Forms.Label()
        Me._textBox42 = New System.Windows.Forms.TextBox()
        Me._lbl115 = New System.Windows.Forms.Label()
        Me._textBox5 = New System.Windows.Forms.TextBox()
        Me._lbl117 = New System.Windows.Forms.Label()
        Me._firstBoxButton = New System.Windows.Forms.Button()
        Me._amountBox = New System.Windows.Forms.TextBox()
        Me._lbl120 = New System.Windows.Forms.Label()
        Me._imageTemplateButton = New System.Windows.Forms.Button()
        Me._linkTemplateButton = New System.Windows.Forms.Button()
        Me._contentButton1 = New System.Windows.Forms.Button()
        Me._contentButton2 = New System.Windows.Forms.Button()
        Me._contentButton3 = New System.Windows.Forms.Button()
        Me._contentButton4 = New System.Windows.Forms.Button()
        Me._contentInsert1 = New System.Windows.Forms.Button()
        Me._contentInsert2 = New System.Windows.Forms.Button()
        Me._contentInsert3 = New System.Windows.Forms.Button()
        Me._contentInsert4 = New System.Windows.Forms.Button()
        Me._contentInsert5 = New System.Windows.Forms.Button()
        Me._textBox32 = New System.Windows.Forms.TextBox()
        Me._lbl133 = New System.Windows.Forms.Label()
        Me.ToolTab = New System.Windows.Forms.TabPage()
        Me._inputBox9 = New System.Windows.Forms.TextBox()
        Me._lbl136 = New System.Windows.Forms.Label()
        Me._toTargetButton = New System.Windows.Forms.Button()
        Me._toSourceButton = New System.Windows.Forms.Button()
        Me._textBox1 = New System.Windows.Forms.TextBox()
        Me._lbl140 = New System.Windows.Forms.Label()
        Me._contentTextBox = New System.Windows.Forms.TextBox()
        Me._lbl142 = New System.Windows.Forms.Label()
        Me._folderProgramButton = New System.Windows.Forms.Button()
        Me._externalProgramButton = New System.Windows.Forms.Button()
        Me._contentMenu = New System.Windows.Forms.ContextMenuStrip()
        Me._copyItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._pasteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._deleteItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._cutItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SuspendLayout()
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'PostTab
        '
        Me.PostTab.AutoScroll = True
        Me.PostTab.Name = "PostTab"
        Me.PostTab.Text = "帖子"
        Me.TabControl1.Controls.Add(Me.PostTab)
        '
        '_thirteenthLabel
        '
        Me._thirteenthLabel.AutoSize = True
        Me._thirteenthLabel.Location = New System.Drawing.Point(10, 10)
        Me._thirteenthLabel.Name = "_thirteenthLabel"
        Me._thirteenthLabel.Text = "ThirteenthLabel"
        Me.PostTab.Controls.Add(Me._thirteenthLabel)
        '
        '_eleventhLabel
        '
        Me._eleventhLabel.AutoSize = True
        Me._eleventhLabel.Location = New System.Drawing.Point(320, 10)
        Me._eleventhLabel.Name = "_eleventhLabel"
        Me._eleventhLabel.Text = "楼号"
        Me.PostTab.Controls.Add(Me._eleventhLabel)
        Me._lbl5.AutoSize = True
        Me._lbl5.Location = New System.Drawing.Point(430, 14)
        Me._lbl5.Text = "模式"
        Me.PostTab.Controls.Add(Me._lbl5)
        '
        '_modeBox
        '
        Me._modeBox.Location = New System.Drawing.Point(550, 10)
        Me._modeBox.Name = "_modeBox"
        Me._modeBox.Size = New System.Drawing.Size(120, 21)
        Me.PostTab.Controls.Add(Me._modeBox)
        '
        '_sixthButton
        '
        Me._sixthButton.Location = New System.Drawing.Point(684, 10)
        Me._sixthButton.Name = "_sixthButton"
        Me._sixthButton.Size = New System.Drawing.Size(90, 23)
        Me._sixthButton.Text = "保存"
        Me.PostTab.Controls.Add(Me._sixthButton)
        Me._lbl8.AutoSize = True
        Me._lbl8.Location = New System.Drawing.Point(10, 47)
        Me._lbl8.Text = "帖子地址"
        Me.PostTab.Controls.Add(Me._lbl8)
        '
        '_ninthTextBox
        '
        Me._ninthTextBox.Location = New System.Drawing.Point(130, 43)
        Me._ninthTextBox.Name = "_ninthTextBox"
        Me._ninthTextBox.Size = New System.Drawing.Size(240, 21)
        Me.PostTab.Controls.Add(Me._ninthTextBox)
        Me._lbl10.AutoSize = True
        Me._lbl10.Location = New System.Drawing.Point(384, 47)
        Me._lbl10.Text = "主题"
        Me.PostTab.Controls.Add(Me._lbl10)
        '
        '_eighthTextBox
        '
        Me._eighthTextBox.Location = New System.Drawing.Point(504, 43)
        Me._eighthTextBox.Name = "_eighthTextBox"
        Me._eighthTextBox.Size = New System.Drawing.Size(240, 21)
        Me.PostTab.Controls.Add(Me._eighthTextBox)
        Me._lbl12.AutoSize = True
        Me._lbl12.Location = New System.Drawing.Point(10, 80)
        Me._lbl12.Text = "内容1"
        Me.PostTab.Controls.Add(Me._lbl12)
        '
        '_tenthTextBox
        '
        Me._tenthTextBox.Location = New System.Drawing.Point(130, 76)
        Me._tenthTextBox.Name = "_tenthTextBox"
        Me._tenthTextBox.Size = New System.Drawing.Size(240, 21)
        Me.PostTab.Controls.Add(Me._tenthTextBox)
        Me._lbl14.AutoSize = True
        Me._lbl14.Location = New System.Drawing.Point(384, 80)
        Me._lbl14.Text = "内容2"
        Me.PostTab.Controls.Add(Me._lbl14)
        '
        '_twelfthTextBox
        '
        Me._twelfthTextBox.Location = New System.Drawing.Point(504, 76)
        Me._twelfthTextBox.Name = "_twelfthTextBox"
        Me._twelfthTextBox.Size = New System.Drawing.Size(240, 21)
        Me.PostTab.Controls.Add(Me._twelfthTextBox)
        Me._lbl16.AutoSize = True
        Me._lbl16.Location = New System.Drawing.Point(10, 113)
        Me._lbl16.Text = "附1"
        Me.PostTab.Controls.Add(Me._lbl16)
        '
        '_thirteenthTextBox
        '
        Me._thirteenthTextBox.Location = New System.Drawing.Point(130, 109)
        Me._thirteenthTextBox.Name = "_thirteenthTextBox"
        Me._thirteenthTextBox.Size = New System.Drawing.Size(240, 21)
        Me.PostTab.Controls.Add(Me._thirteenthTextBox)
        Me._lbl18.AutoSize = True
        Me._lbl18.Location = New System.Drawing.Point(384, 113)
        Me._lbl18.Text = "附3"
        Me.PostTab.Controls.Add(Me._lbl18)
        '
        '_fifthTextBox
        '
        Me._fifthTextBox.Location = New System.Drawing.Point(504, 109)
        Me._fifthTextBox.Name = "_fifthTextBox"
        Me._fifthTextBox.Size = New System.Drawing.Size(240, 21)
        Me.PostTab.Controls.Add(Me._fifthTextBox)
        Me._lbl20.AutoSize = True
        Me._lbl20.Location = New System.Drawing.Point(10, 146)
        Me._lbl20.Text = "已插1"
        Me.PostTab.Controls.Add(Me._lbl20)
        '
        '_fourthTextBox
        '
        Me._fourthTextBox.Location = New System.Drawing.Point(130, 142)
        Me._fourthTextBox.Name = "_fourthTextBox"
        Me._fourthTextBox.Size = New System.Drawing.Size(240, 21)
        Me.PostTab.Controls.Add(Me._fourthTextBox)
        Me._lbl22.AutoSize = True
        Me._lbl22.Location = New System.Drawing.Point(384, 146)
        Me._lbl22.Text = "插入楼层1"
        Me.PostTab.Controls.Add(Me._lbl22)
        '
        '_eleventhTextBox
        '
        Me._eleventhTextBox.Location = New System.Drawing.Point(504, 142)
        Me._eleventhTextBox.Name = "_eleventhTextBox"
        Me._eleventhTextBox.Size = New System.Drawing.Size(240, 21)
        Me.PostTab.Controls.Add(Me._eleventhTextBox)
        '
        'EnableCheckBox
        '
        Me.EnableCheckBox.AutoSize = False
        Me.EnableCheckBox.Location = New System.Drawing.Point(10, 175)
        Me.EnableCheckBox.Name = "EnableCheckBox"
        Me.EnableCheckBox.Size = New System.Drawing.Size(160, 23)
        Me.EnableCheckBox.Text = "有无人点赞"
        Me.PostTab.Controls.Add(Me.EnableCheckBox)
        Me._lbl25.AutoSize = True
        Me._lbl25.Location = New System.Drawing.Point(10, 209)
        Me._lbl25.Text = "附2"
        Me.PostTab.Controls.Add(Me._lbl25)
        '
        '_seventhTextBox
        '
        Me._seventhTextBox.Multiline = True
        Me._seventhTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._seventhTextBox.Location = New System.Drawing.Point(130, 205)
        Me._seventhTextBox.Name = "_seventhTextBox"
        Me._seventhTextBox.Size = New System.Drawing.Size(500, 90)
        Me.PostTab.Controls.Add(Me._seventhTextBox)
        '
        '_notesButton
        '
        Me._notesButton.Location = New System.Drawing.Point(644, 205)
        Me._notesButton.Name = "_notesButton"
        Me._notesButton.Size = New System.Drawing.Size(60, 23)
        Me._notesButton.Text = "标记"
        Me.PostTab.Controls.Add(Me._notesButton)
        Me._lbl28.AutoSize = True
        Me._lbl28.Location = New System.Drawing.Point(10, 311)
        Me._lbl28.Text = "附4"
        Me.PostTab.Controls.Add(Me._lbl28)
        '
        '_sixthTextBox
        '
        Me._sixthTextBox.Multiline = True
        Me._sixthTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._sixthTextBox.Location = New System.Drawing.Point(130, 307)
        Me._sixthTextBox.Name = "_sixthTextBox"
        Me._sixthTextBox.Size = New System.Drawing.Size(500, 90)
        Me.PostTab.Controls.Add(Me._sixthTextBox)
        '
        '_bodyButton1
        '
        Me._bodyButton1.Location = New System.Drawing.Point(644, 307)
        Me._bodyButton1.Name = "_bodyButton1"
        Me._bodyButton1.Size = New System.Drawing.Size(60, 23)
        Me._bodyButton1.Text = "标记一"
        Me.PostTab.Controls.Add(Me._bodyButton1)
        '
        '_bodyButton2
        '
        Me._bodyButton2.Location = New System.Drawing.Point(714, 307)
        Me._bodyButton2.Name = "_bodyButton2"
        Me._bodyButton2.Size = New System.Drawing.Size(60, 23)
        Me._bodyButton2.Text = "插入"
        Me.PostTab.Controls.Add(Me._bodyButton2)
        '
        '_bodyButton3
        '
        Me._bodyButton3.Location = New System.Drawing.Point(784, 307)
        Me._bodyButton3.Name = "_bodyButton3"
        Me._bodyButton3.Size = New System.Drawing.Size(60, 23)
        Me._bodyButton3.Text = "标记二"
        Me.PostTab.Controls.Add(Me._bodyButton3)
        '
        'InsertTab
        '
        Me.InsertTab.AutoScroll = True
        Me.InsertTab.Name = "InsertTab"
        Me.InsertTab.Text = "插入"
        Me.TabControl1.Controls.Add(Me.InsertTab)
        '
        '_optionCheck3
        '
        Me._optionCheck3.AutoSize = False
        Me._optionCheck3.Location = New System.Drawing.Point(10, 10)
        Me._optionCheck3.Name = "_optionCheck3"
        Me._optionCheck3.Size = New System.Drawing.Size(100, 23)
        Me._optionCheck3.Text = "发帖7"
        Me.InsertTab.Controls.Add(Me._optionCheck3)
        Me._lbl35.AutoSize = True
        Me._lbl35.Location = New System.Drawing.Point(120, 14)
        Me._lbl35.Text = "主题插入发帖7"
        Me.InsertTab.Controls.Add(Me._lbl35)
        '
        '_inputBox7
        '
        Me._inputBox7.Location = New System.Drawing.Point(240, 10)
        Me._inputBox7.Name = "_inputBox7"
        Me._inputBox7.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._inputBox7)
        Me._lbl37.AutoSize = True
        Me._lbl37.Location = New System.Drawing.Point(434, 14)
        Me._lbl37.Text = "内容插入发帖7"
        Me.InsertTab.Controls.Add(Me._lbl37)
        '
        '_inputBox6
        '
        Me._inputBox6.Location = New System.Drawing.Point(554, 10)
        Me._inputBox6.Name = "_inputBox6"
        Me._inputBox6.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._inputBox6)
        '
        '_actionButton3
        '
        Me._actionButton3.Location = New System.Drawing.Point(748, 10)
        Me._actionButton3.Name = "_actionButton3"
        Me._actionButton3.Size = New System.Drawing.Size(90, 23)
        Me._actionButton3.Text = "应用"
        Me.InsertTab.Controls.Add(Me._actionButton3)
        '
        '_optionCheck2
        '
        Me._optionCheck2.AutoSize = False
        Me._optionCheck2.Location = New System.Drawing.Point(10, 43)
        Me._optionCheck2.Name = "_optionCheck2"
        Me._optionCheck2.Size = New System.Drawing.Size(100, 23)
        Me._optionCheck2.Text = "发帖13"
        Me.InsertTab.Controls.Add(Me._optionCheck2)
        Me._lbl41.AutoSize = True
        Me._lbl41.Location = New System.Drawing.Point(120, 47)
        Me._lbl41.Text = "主题插入发帖13"
        Me.InsertTab.Controls.Add(Me._lbl41)
        '
        '_inputBox4
        '
        Me._inputBox4.Location = New System.Drawing.Point(240, 43)
        Me._inputBox4.Name = "_inputBox4"
        Me._inputBox4.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._inputBox4)
        Me._lbl43.AutoSize = True
        Me._lbl43.Location = New System.Drawing.Point(434, 47)
        Me._lbl43.Text = "内容插入发帖13"
        Me.InsertTab.Controls.Add(Me._lbl43)
        '
        '_inputBox5
        '
        Me._inputBox5.Location = New System.Drawing.Point(554, 43)
        Me._inputBox5.Name = "_inputBox5"
        Me._inputBox5.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._inputBox5)
        '
        '_actionButton2
        '
        Me._actionButton2.Location = New System.Drawing.Point(748, 43)
        Me._actionButton2.Name = "_actionButton2"
        Me._actionButton2.Size = New System.Drawing.Size(90, 23)
        Me._actionButton2.Text = "应用"
        Me.InsertTab.Controls.Add(Me._actionButton2)
        '
        '_optionCheck1
        '
        Me._optionCheck1.AutoSize = False
        Me._optionCheck1.Location = New System.Drawing.Point(10, 76)
        Me._optionCheck1.Name = "_optionCheck1"
        Me._optionCheck1.Size = New System.Drawing.Size(100, 23)
        Me._optionCheck1.Text = "发帖19"
        Me.InsertTab.Controls.Add(Me._optionCheck1)
        Me._lbl47.AutoSize = True
        Me._lbl47.Location = New System.Drawing.Point(120, 80)
        Me._lbl47.Text = "主题插入发帖19"
        Me.InsertTab.Controls.Add(Me._lbl47)
        '
        '_inputBox2
        '
        Me._inputBox2.Location = New System.Drawing.Point(240, 76)
        Me._inputBox2.Name = "_inputBox2"
        Me._inputBox2.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._inputBox2)
        Me._lbl49.AutoSize = True
        Me._lbl49.Location = New System.Drawing.Point(434, 80)
        Me._lbl49.Text = "内容插入发帖19"
        Me.InsertTab.Controls.Add(Me._lbl49)
        '
        '_inputBox3
        '
        Me._inputBox3.Location = New System.Drawing.Point(554, 76)
        Me._inputBox3.Name = "_inputBox3"
        Me._inputBox3.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._inputBox3)
        '
        '_actionButton1
        '
        Me._actionButton1.Location = New System.Drawing.Point(748, 76)
        Me._actionButton1.Name = "_actionButton1"
        Me._actionButton1.Size = New System.Drawing.Size(90, 23)
        Me._actionButton1.Text = "应用"
        Me.InsertTab.Controls.Add(Me._actionButton1)
        '
        '_checkBox3
        '
        Me._checkBox3.AutoSize = False
        Me._checkBox3.Location = New System.Drawing.Point(10, 109)
        Me._checkBox3.Name = "_checkBox3"
        Me._checkBox3.Size = New System.Drawing.Size(100, 23)
        Me._checkBox3.Text = "发帖23"
        Me.InsertTab.Controls.Add(Me._checkBox3)
        Me._lbl53.AutoSize = True
        Me._lbl53.Location = New System.Drawing.Point(120, 113)
        Me._lbl53.Text = "主题插入发帖23"
        Me.InsertTab.Controls.Add(Me._lbl53)
        '
        '_textBox62
        '
        Me._textBox62.Location = New System.Drawing.Point(240, 109)
        Me._textBox62.Name = "_textBox62"
        Me._textBox62.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox62)
        Me._lbl55.AutoSize = True
        Me._lbl55.Location = New System.Drawing.Point(434, 113)
        Me._lbl55.Text = "内容插入发帖23"
        Me.InsertTab.Controls.Add(Me._lbl55)
        '
        '_textBox72
        '
        Me._textBox72.Location = New System.Drawing.Point(554, 109)
        Me._textBox72.Name = "_textBox72"
        Me._textBox72.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox72)
        '
        '_button5
        '
        Me._button5.Location = New System.Drawing.Point(748, 109)
        Me._button5.Name = "_button5"
        Me._button5.Size = New System.Drawing.Size(90, 23)
        Me._button5.Text = "应用"
        Me.InsertTab.Controls.Add(Me._button5)
        '
        '_checkBox2
        '
        Me._checkBox2.AutoSize = False
        Me._checkBox2.Location = New System.Drawing.Point(10, 142)
        Me._checkBox2.Name = "_checkBox2"
        Me._checkBox2.Size = New System.Drawing.Size(100, 23)
        Me._checkBox2.Text = "正文替换"
        Me.InsertTab.Controls.Add(Me._checkBox2)
        Me._lbl59.AutoSize = True
        Me._lbl59.Location = New System.Drawing.Point(120, 146)
        Me._lbl59.Text = "正文替换111"
        Me.InsertTab.Controls.Add(Me._lbl59)
        '
        '_textBox12
        '
        Me._textBox12.Location = New System.Drawing.Point(240, 142)
        Me._textBox12.Name = "_textBox12"
        Me._textBox12.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox12)
        Me._lbl61.AutoSize = True
        Me._lbl61.Location = New System.Drawing.Point(434, 146)
        Me._lbl61.Text = "正文替换112"
        Me.InsertTab.Controls.Add(Me._lbl61)
        '
        '_textBox22
        '
        Me._textBox22.Location = New System.Drawing.Point(554, 142)
        Me._textBox22.Name = "_textBox22"
        Me._textBox22.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox22)
        '
        '_button4
        '
        Me._button4.Location = New System.Drawing.Point(748, 142)
        Me._button4.Name = "_button4"
        Me._button4.Size = New System.Drawing.Size(90, 23)
        Me._button4.Text = "应用"
        Me.InsertTab.Controls.Add(Me._button4)
        '
        '_checkBox1
        '
        Me._checkBox1.AutoSize = False
        Me._checkBox1.Location = New System.Drawing.Point(10, 175)
        Me._checkBox1.Name = "_checkBox1"
        Me._checkBox1.Size = New System.Drawing.Size(100, 23)
        Me._checkBox1.Text = "发帖1"
        Me.InsertTab.Controls.Add(Me._checkBox1)
        Me._lbl65.AutoSize = True
        Me._lbl65.Location = New System.Drawing.Point(120, 179)
        Me._lbl65.Text = "主题插入发帖1"
        Me.InsertTab.Controls.Add(Me._lbl65)
        '
        '_textBox3
        '
        Me._textBox3.Location = New System.Drawing.Point(240, 175)
        Me._textBox3.Name = "_textBox3"
        Me._textBox3.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox3)
        Me._lbl67.AutoSize = True
        Me._lbl67.Location = New System.Drawing.Point(434, 179)
        Me._lbl67.Text = "内容插入发帖1"
        Me.InsertTab.Controls.Add(Me._lbl67)
        '
        '_textBox4
        '
        Me._textBox4.Location = New System.Drawing.Point(554, 175)
        Me._textBox4.Name = "_textBox4"
        Me._textBox4.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox4)
        '
        '_button3
        '
        Me._button3.Location = New System.Drawing.Point(748, 175)
        Me._button3.Name = "_button3"
        Me._button3.Size = New System.Drawing.Size(90, 23)
        Me._button3.Text = "应用"
        Me.InsertTab.Controls.Add(Me._button3)
        '
        '_checkBox5
        '
        Me._checkBox5.AutoSize = False
        Me._checkBox5.Location = New System.Drawing.Point(10, 208)
        Me._checkBox5.Name = "_checkBox5"
        Me._checkBox5.Size = New System.Drawing.Size(100, 23)
        Me._checkBox5.Text = "插入1"
        Me.InsertTab.Controls.Add(Me._checkBox5)
        Me._lbl71.AutoSize = True
        Me._lbl71.Location = New System.Drawing.Point(120, 212)
        Me._lbl71.Text = "主题插入1"
        Me.InsertTab.Controls.Add(Me._lbl71)
        '
        '_textBox8
        '
        Me._textBox8.Location = New System.Drawing.Point(240, 208)
        Me._textBox8.Name = "_textBox8"
        Me._textBox8.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox8)
        Me._lbl73.AutoSize = True
        Me._lbl73.Location = New System.Drawing.Point(434, 212)
        Me._lbl73.Text = "内容插入1"
        Me.InsertTab.Controls.Add(Me._lbl73)
        '
        '_textBox9
        '
        Me._textBox9.Location = New System.Drawing.Point(554, 208)
        Me._textBox9.Name = "_textBox9"
        Me._textBox9.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox9)
        '
        '_button12
        '
        Me._button12.Location = New System.Drawing.Point(748, 208)
        Me._button12.Name = "_button12"
        Me._button12.Size = New System.Drawing.Size(90, 23)
        Me._button12.Text = "提取"
        Me.InsertTab.Controls.Add(Me._button12)
        '
        '_checkBox4
        '
        Me._checkBox4.AutoSize = False
        Me._checkBox4.Location = New System.Drawing.Point(10, 241)
        Me._checkBox4.Name = "_checkBox4"
        Me._checkBox4.Size = New System.Drawing.Size(100, 23)
        Me._checkBox4.Text = "插入2"
        Me.InsertTab.Controls.Add(Me._checkBox4)
        Me._lbl77.AutoSize = True
        Me._lbl77.Location = New System.Drawing.Point(120, 245)
        Me._lbl77.Text = "主题插入2"
        Me.InsertTab.Controls.Add(Me._lbl77)
        '
        '_textBox6
        '
        Me._textBox6.Location = New System.Drawing.Point(240, 241)
        Me._textBox6.Name = "_textBox6"
        Me._textBox6.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox6)
        Me._lbl79.AutoSize = True
        Me._lbl79.Location = New System.Drawing.Point(434, 245)
        Me._lbl79.Text = "内容插入2"
        Me.InsertTab.Controls.Add(Me._lbl79)
        '
        '_textBox7
        '
        Me._textBox7.Location = New System.Drawing.Point(554, 241)
        Me._textBox7.Name = "_textBox7"
        Me._textBox7.Size = New System.Drawing.Size(180, 21)
        Me.InsertTab.Controls.Add(Me._textBox7)
        Me._lbl81.AutoSize = True
        Me._lbl81.Location = New System.Drawing.Point(10, 278)
        Me._lbl81.Text = "提取结果"
        Me.InsertTab.Controls.Add(Me._lbl81)
        '
        '_thirdTextBox
        '
        Me._thirdTextBox.Multiline = True
        Me._thirdTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._thirdTextBox.Location = New System.Drawing.Point(130, 274)
        Me._thirdTextBox.Name = "_thirdTextBox"
        Me._thirdTextBox.Size = New System.Drawing.Size(630, 90)
        Me.InsertTab.Controls.Add(Me._thirdTextBox)
        '
        'EditTab
        '
        Me.EditTab.AutoScroll = True
        Me.EditTab.Name = "EditTab"
        Me.EditTab.Text = "待发帖编辑"
        Me.TabControl1.Controls.Add(Me.EditTab)
        Me._lbl84.AutoSize = True
        Me._lbl84.Location = New System.Drawing.Point(10, 14)
        Me._lbl84.Text = "待发帖插入编辑1"
        Me.EditTab.Controls.Add(Me._lbl84)
        '
        '_inputBox8
        '
        Me._inputBox8.Location = New System.Drawing.Point(130, 10)
        Me._inputBox8.Name = "_inputBox8"
        Me._inputBox8.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._inputBox8)
        Me._lbl86.AutoSize = True
        Me._lbl86.Location = New System.Drawing.Point(384, 14)
        Me._lbl86.Text = "待发帖插入编辑2"
        Me.EditTab.Controls.Add(Me._lbl86)
        '
        '_inputBox1
        '
        Me._inputBox1.Location = New System.Drawing.Point(504, 10)
        Me._inputBox1.Name = "_inputBox1"
        Me._inputBox1.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._inputBox1)
        Me._lbl88.AutoSize = True
        Me._lbl88.Location = New System.Drawing.Point(10, 47)
        Me._lbl88.Text = "待发帖插入编辑3"
        Me.EditTab.Controls.Add(Me._lbl88)
        '
        'CodeTextBox
        '
        Me.CodeTextBox.Location = New System.Drawing.Point(130, 43)
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me.CodeTextBox)
        Me._lbl90.AutoSize = True
        Me._lbl90.Location = New System.Drawing.Point(384, 47)
        Me._lbl90.Text = "UrlTextBox"
        Me.EditTab.Controls.Add(Me._lbl90)
        '
        '_urlTextBox
        '
        Me._urlTextBox.Location = New System.Drawing.Point(504, 43)
        Me._urlTextBox.Name = "_urlTextBox"
        Me._urlTextBox.Size = New System.Drawing.Size(180, 21)
        Me.EditTab.Controls.Add(Me._urlTextBox)
        '
        '_titleButton
        '
        Me._titleButton.Location = New System.Drawing.Point(698, 43)
        Me._titleButton.Name = "_titleButton"
        Me._titleButton.Size = New System.Drawing.Size(50, 23)
        Me._titleButton.Text = "插入"
        Me.EditTab.Controls.Add(Me._titleButton)
        Me._lbl93.AutoSize = True
        Me._lbl93.Location = New System.Drawing.Point(10, 80)
        Me._lbl93.Text = "待发帖插入编辑5"
        Me.EditTab.Controls.Add(Me._lbl93)
        '
        '_referralCodeBox
        '
        Me._referralCodeBox.Location = New System.Drawing.Point(130, 76)
        Me._referralCodeBox.Name = "_referralCodeBox"
        Me._referralCodeBox.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._referralCodeBox)
        Me._lbl95.AutoSize = True
        Me._lbl95.Location = New System.Drawing.Point(384, 80)
        Me._lbl95.Text = "待发帖插入编辑7"
        Me.EditTab.Controls.Add(Me._lbl95)
        '
        '_emailBox
        '
        Me._emailBox.Location = New System.Drawing.Point(504, 76)
        Me._emailBox.Name = "_emailBox"
        Me._emailBox.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._emailBox)
        Me._lbl97.AutoSize = True
        Me._lbl97.Location = New System.Drawing.Point(10, 113)
        Me._lbl97.Text = "待发帖插入编辑8"
        Me.EditTab.Controls.Add(Me._lbl97)
        '
        '_contentBox
        '
        Me._contentBox.Location = New System.Drawing.Point(130, 109)
        Me._contentBox.Name = "_contentBox"
        Me._contentBox.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._contentBox)
        Me._lbl99.AutoSize = True
        Me._lbl99.Location = New System.Drawing.Point(384, 113)
        Me._lbl99.Text = "待发帖插入编辑9"
        Me.EditTab.Controls.Add(Me._lbl99)
        '
        '_remarkBox
        '
        Me._remarkBox.Location = New System.Drawing.Point(504, 109)
        Me._remarkBox.Name = "_remarkBox"
        Me._remarkBox.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._remarkBox)
        Me._lbl101.AutoSize = True
        Me._lbl101.Location = New System.Drawing.Point(10, 146)
        Me._lbl101.Text = "待发帖插入编辑10"
        Me.EditTab.Controls.Add(Me._lbl101)
        '
        '_phoneBox
        '
        Me._phoneBox.Location = New System.Drawing.Point(130, 142)
        Me._phoneBox.Name = "_phoneBox"
        Me._phoneBox.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._phoneBox)
        Me._lbl103.AutoSize = True
        Me._lbl103.Location = New System.Drawing.Point(384, 146)
        Me._lbl103.Text = "待发帖插入编辑11"
        Me.EditTab.Controls.Add(Me._lbl103)
        '
        '_keyBox
        '
        Me._keyBox.Location = New System.Drawing.Point(504, 142)
        Me._keyBox.Name = "_keyBox"
        Me._keyBox.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._keyBox)
        Me._lbl105.AutoSize = True
        Me._lbl105.Location = New System.Drawing.Point(10, 179)
        Me._lbl105.Text = "待发帖插入编辑12"
        Me.EditTab.Controls.Add(Me._lbl105)
        '
        '_userNameBox
        '
        Me._userNameBox.Location = New System.Drawing.Point(130, 175)
        Me._userNameBox.Name = "_userNameBox"
        Me._userNameBox.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._userNameBox)
        Me._lbl107.AutoSize = True
        Me._lbl107.Location = New System.Drawing.Point(384, 179)
        Me._lbl107.Text = "待发帖插入编辑13"
        Me.EditTab.Controls.Add(Me._lbl107)
        '
        '_passwordBox
        '
        Me._passwordBox.Location = New System.Drawing.Point(504, 175)
        Me._passwordBox.Name = "_passwordBox"
        Me._passwordBox.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._passwordBox)
        Me._lbl109.AutoSize = True
        Me._lbl109.Location = New System.Drawing.Point(10, 212)
        Me._lbl109.Text = "待发帖插入编辑14"
        Me.EditTab.Controls.Add(Me._lbl109)
        '
        '_inputBox11
        '
        Me._inputBox11.Location = New System.Drawing.Point(130, 208)
        Me._inputBox11.Name = "_inputBox11"
        Me._inputBox11.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._inputBox11)
        Me._lbl111.AutoSize = True
        Me._lbl111.Location = New System.Drawing.Point(384, 212)
        Me._lbl111.Text = "待发帖插入编辑15"
        Me.EditTab.Controls.Add(Me._lbl111)
        '
        '_inputBox10
        '
        Me._inputBox10.Location = New System.Drawing.Point(504, 208)
        Me._inputBox10.Name = "_inputBox10"
        Me._inputBox10.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._inputBox10)
        Me._lbl113.AutoSize = True
        Me._lbl113.Location = New System.Drawing.Point(10, 245)
        Me._lbl113.Text = "待发帖插入编辑16"
        Me.EditTab.Controls.Add(Me._lbl113)
        '
        '_textBox52
        '
        Me._textBox52.Location = New System.Drawing.Point(130, 241)
        Me._textBox52.Name = "_textBox52"
        Me._textBox52.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._textBox52)
        Me._lbl115.AutoSize = True
        Me._lbl115.Location = New System.Drawing.Point(384, 245)
        Me._lbl115.Text = "待发帖插入编辑17"
        Me.EditTab.Controls.Add(Me._lbl115)
        '
        '_textBox42
        '
        Me._textBox42.Location = New System.Drawing.Point(504, 241)
        Me._textBox42.Name = "_textBox42"
        Me._textBox42.Size = New System.Drawing.Size(240, 21)
        Me.EditTab.Controls.Add(Me._textBox42)
        Me._lbl117.AutoSize = True
        Me._lbl117.Location = New System.Drawing.Point(10, 278)
        Me._lbl117.Text = "待发帖插入编辑18"
        Me.EditTab.Controls.Add(Me._lbl117)
        '
        '_textBox5
        '
        Me._textBox5.Location = New System.Drawing.Point(130, 274)
        Me._textBox5.Name = "_textBox5"
        Me._textBox5.Size = New System.Drawing.Size(180, 21)
        Me.EditTab.Controls.Add(Me._textBox5)
        '
        '_firstBoxButton
        '
        Me._firstBoxButton.Location = New System.Drawing.Point(324, 274)
        Me._firstBoxButton.Name = "_firstBoxButton"
        Me._firstBoxButton.Size = New System.Drawing.Size(50, 23)
        Me._firstBoxButton.Text = "标记"
        Me.EditTab.Controls.Add(Me._firstBoxButton)
        Me._lbl120.AutoSize = True
        Me._lbl120.Location = New System.Drawing.Point(10, 311)
        Me._lbl120.Text = "待发帖插入编辑6"
        Me.EditTab.Controls.Add(Me._lbl120)
        '
        '_amountBox
        '
        Me._amountBox.Multiline = True
        Me._amountBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._amountBox.Location = New System.Drawing.Point(130, 307)
        Me._amountBox.Name = "_amountBox"
        Me._amountBox.Size = New System.Drawing.Size(500, 90)
        Me.EditTab.Controls.Add(Me._amountBox)
        '
        '_imageTemplateButton
        '
        Me._imageTemplateButton.Location = New System.Drawing.Point(644, 307)
        Me._imageTemplateButton.Name = "_imageTemplateButton"
        Me._imageTemplateButton.Size = New System.Drawing.Size(60, 23)
        Me._imageTemplateButton.Text = "图片"
        Me.EditTab.Controls.Add(Me._imageTemplateButton)
        '
        '_linkTemplateButton
        '
        Me._linkTemplateButton.Location = New System.Drawing.Point(714, 307)
        Me._linkTemplateButton.Name = "_linkTemplateButton"
        Me._linkTemplateButton.Size = New System.Drawing.Size(60, 23)
        Me._linkTemplateButton.Text = "链接"
        Me.EditTab.Controls.Add(Me._linkTemplateButton)
        '
        '_contentButton1
        '
        Me._contentButton1.Location = New System.Drawing.Point(10, 409)
        Me._contentButton1.Name = "_contentButton1"
        Me._contentButton1.Size = New System.Drawing.Size(60, 23)
        Me._contentButton1.Text = "标记一"
        Me.EditTab.Controls.Add(Me._contentButton1)
        '
        '_contentButton2
        '
        Me._contentButton2.Location = New System.Drawing.Point(80, 409)
        Me._contentButton2.Name = "_contentButton2"
        Me._contentButton2.Size = New System.Drawing.Size(60, 23)
        Me._contentButton2.Text = "标记二"
        Me.EditTab.Controls.Add(Me._contentButton2)
        '
        '_contentButton3
        '
        Me._contentButton3.Location = New System.Drawing.Point(150, 409)
        Me._contentButton3.Name = "_contentButton3"
        Me._contentButton3.Size = New System.Drawing.Size(60, 23)
        Me._contentButton3.Text = "标记三"
        Me.EditTab.Controls.Add(Me._contentButton3)
        '
        '_contentButton4
        '
        Me._contentButton4.Location = New System.Drawing.Point(220, 409)
        Me._contentButton4.Name = "_contentButton4"
        Me._contentButton4.Size = New System.Drawing.Size(60, 23)
        Me._contentButton4.Text = "标记四"
        Me.EditTab.Controls.Add(Me._contentButton4)
        '
        '_contentInsert1
        '
        Me._contentInsert1.Location = New System.Drawing.Point(290, 409)
        Me._contentInsert1.Name = "_contentInsert1"
        Me._contentInsert1.Size = New System.Drawing.Size(60, 23)
        Me._contentInsert1.Text = "插入一"
        Me.EditTab.Controls.Add(Me._contentInsert1)
        '
        '_contentInsert2
        '
        Me._contentInsert2.Location = New System.Drawing.Point(360, 409)
        Me._contentInsert2.Name = "_contentInsert2"
        Me._contentInsert2.Size = New System.Drawing.Size(60, 23)
        Me._contentInsert2.Text = "插入二"
        Me.EditTab.Controls.Add(Me._contentInsert2)
        '
        '_contentInsert3
        '
        Me._contentInsert3.Location = New System.Drawing.Point(430, 409)
        Me._contentInsert3.Name = "_contentInsert3"
        Me._contentInsert3.Size = New System.Drawing.Size(60, 23)
        Me._contentInsert3.Text = "插入三"
        Me.EditTab.Controls.Add(Me._contentInsert3)
        '
        '_contentInsert4
        '
        Me._contentInsert4.Location = New System.Drawing.Point(500, 409)
        Me._contentInsert4.Name = "_contentInsert4"
        Me._contentInsert4.Size = New System.Drawing.Size(60, 23)
        Me._contentInsert4.Text = "插入四"
        Me.EditTab.Controls.Add(Me._contentInsert4)
        '
        '_contentInsert5
        '
        Me._contentInsert5.Location = New System.Drawing.Point(570, 409)
        Me._contentInsert5.Name = "_contentInsert5"
        Me._contentInsert5.Size = New System.Drawing.Size(60, 23)
        Me._contentInsert5.Text = "插入五"
        Me.EditTab.Controls.Add(Me._contentInsert5)
        Me._lbl133.AutoSize = True
        Me._lbl133.Location = New System.Drawing.Point(10, 443)
        Me._lbl133.Text = "待发帖插入编辑19"
        Me.EditTab.Controls.Add(Me._lbl133)
        '
        '_textBox32
        '
        Me._textBox32.Multiline = True
        Me._textBox32.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._textBox32.Location = New System.Drawing.Point(130, 439)
        Me._textBox32.Name = "_textBox32"
        Me._textBox32.Size = New System.Drawing.Size(630, 90)
        Me.EditTab.Controls.Add(Me._textBox32)
        '
        'ToolTab
        '
        Me.ToolTab.AutoScroll = True
        Me.ToolTab.Name = "ToolTab"
        Me.ToolTab.Text = "工具"
        Me.TabControl1.Controls.Add(Me.ToolTab)
        Me._lbl136.AutoSize = True
        Me._lbl136.Location = New System.Drawing.Point(10, 14)
        Me._lbl136.Text = "来源"
        Me.ToolTab.Controls.Add(Me._lbl136)
        '
        '_inputBox9
        '
        Me._inputBox9.Multiline = True
        Me._inputBox9.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._inputBox9.Location = New System.Drawing.Point(130, 10)
        Me._inputBox9.Name = "_inputBox9"
        Me._inputBox9.Size = New System.Drawing.Size(300, 90)
        Me.ToolTab.Controls.Add(Me._inputBox9)
        '
        '_toTargetButton
        '
        Me._toTargetButton.Location = New System.Drawing.Point(444, 10)
        Me._toTargetButton.Name = "_toTargetButton"
        Me._toTargetButton.Size = New System.Drawing.Size(40, 23)
        Me._toTargetButton.Text = "→"
        Me.ToolTab.Controls.Add(Me._toTargetButton)
        '
        '_toSourceButton
        '
        Me._toSourceButton.Location = New System.Drawing.Point(494, 10)
        Me._toSourceButton.Name = "_toSourceButton"
        Me._toSourceButton.Size = New System.Drawing.Size(40, 23)
        Me._toSourceButton.Text = "←"
        Me.ToolTab.Controls.Add(Me._toSourceButton)
        Me._lbl140.AutoSize = True
        Me._lbl140.Location = New System.Drawing.Point(544, 14)
        Me._lbl140.Text = "目标"
        Me.ToolTab.Controls.Add(Me._lbl140)
        '
        '_textBox1
        '
        Me._textBox1.Multiline = True
        Me._textBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._textBox1.Location = New System.Drawing.Point(664, 10)
        Me._textBox1.Name = "_textBox1"
        Me._textBox1.Size = New System.Drawing.Size(200, 90)
        Me.ToolTab.Controls.Add(Me._textBox1)
        Me._lbl142.AutoSize = True
        Me._lbl142.Location = New System.Drawing.Point(10, 116)
        Me._lbl142.Text = "内容"
        Me.ToolTab.Controls.Add(Me._lbl142)
        '
        '_contentTextBox
        '
        Me._contentTextBox.Multiline = True
        Me._contentTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._contentTextBox.Location = New System.Drawing.Point(130, 112)
        Me._contentTextBox.Name = "_contentTextBox"
        Me._contentTextBox.Size = New System.Drawing.Size(630, 90)
        Me.ToolTab.Controls.Add(Me._contentTextBox)
        '
        '_folderProgramButton
        '
        Me._folderProgramButton.Location = New System.Drawing.Point(10, 214)
        Me._folderProgramButton.Name = "_folderProgramButton"
        Me._folderProgramButton.Size = New System.Drawing.Size(100, 23)
        Me._folderProgramButton.Text = "程序目录"
        Me.ToolTab.Controls.Add(Me._folderProgramButton)
        '
        '_externalProgramButton
        '
        Me._externalProgramButton.Location = New System.Drawing.Point(120, 214)
        Me._externalProgramButton.Name = "_externalProgramButton"
        Me._externalProgramButton.Size = New System.Drawing.Size(100, 23)
        Me._externalProgramButton.Text = "外部程序"
        Me.ToolTab.Controls.Add(Me._externalProgramButton)
        Me._copyItem.Text = "复制"
        Me._contentMenu.Items.Add(Me._copyItem)
        AddHandler Me._copyItem.Click, AddressOf CopySelectedText
        Me._pasteItem.Text = "粘贴"
        Me._contentMenu.Items.Add(Me._pasteItem)
        AddHandler Me._pasteItem.Click, AddressOf PasteClipboardText
        Me._deleteItem.Text = "删除"
        Me._contentMenu.Items.Add(Me._deleteItem)
        AddHandler Me._deleteItem.Click, AddressOf DeleteSelectedText
        Me._cutItem.Text = "剪切"
        Me._contentMenu.Items.Add(Me._cutItem)
        AddHandler Me._cutItem.Click, AddressOf CutSelectedText
        Me._contentTextBox.ContextMenuStrip = Me._contentMenu
        Me._contentTextBox.ContextMenu = Nothing
        AddHandler Me._optionCheck3.CheckedChanged, AddressOf ToggleFirstFieldGroup
        AddHandler Me._optionCheck2.CheckedChanged, AddressOf ToggleSecondFieldGroup
        AddHandler Me._optionCheck1.CheckedChanged, AddressOf ToggleThirdFieldGroup
        AddHandler Me._checkBox3.CheckedChanged, AddressOf ToggleFourthFieldGroup
        AddHandler Me._checkBox2.CheckedChanged, AddressOf ToggleFifthFieldGroup
        AddHandler Me._checkBox5.CheckedChanged, AddressOf ToggleOptionalFieldsFirst
        AddHandler Me._checkBox4.CheckedChanged, AddressOf ToggleOptionalFieldsSecond
        AddHandler Me._button12.Click, AddressOf ValidateAndGenerateOutput
        AddHandler Me._eighthTextBox.LostFocus, AddressOf EnsureAddressFormat
        AddHandler Me._notesButton.Click, AddressOf WrapNotesSelection
        AddHandler Me._bodyButton1.Click, AddressOf WrapBodySelectionOne
        AddHandler Me._bodyButton2.Click, AddressOf InsertIntoBodyBox
        AddHandler Me._bodyButton3.Click, AddressOf WrapBodySelectionTwo
        AddHandler Me._titleButton.Click, AddressOf InsertIntoTitleBox
        AddHandler Me._firstBoxButton.Click, AddressOf WrapFirstBoxSelection
        AddHandler Me._imageTemplateButton.Click, AddressOf ApplyFirstTemplate
        AddHandler Me._linkTemplateButton.Click, AddressOf ApplySecondTemplate
        AddHandler Me._contentButton1.Click, AddressOf WrapContentBoxSelectionOne
        AddHandler Me._contentButton2.Click, AddressOf WrapContentBoxSelectionTwo
        AddHandler Me._contentButton3.Click, AddressOf WrapContentBoxSelectionThree
        AddHandler Me._contentButton4.Click, AddressOf WrapContentBoxSelectionFour
        AddHandler Me._contentInsert1.Click, AddressOf InsertIntoContentBoxOne
        AddHandler Me._contentInsert2.Click, AddressOf InsertIntoContentBoxTwo
        AddHandler Me._contentInsert3.Click, AddressOf InsertIntoContentBoxThree
        AddHandler Me._contentInsert4.Click, AddressOf InsertIntoContentBoxFour
        AddHandler Me._contentInsert5.Click, AddressOf InsertIntoContentBoxFive
        AddHandler Me._toTargetButton.Click, AddressOf CopySourceToTarget
        AddHandler Me._toSourceButton.Click, AddressOf CopyTargetToSource
        AddHandler Me._folderProgramButton.Click, AddressOf LaunchAppFolderProgram
        AddHandler Me._externalProgramButton.Click, AddressOf LaunchExternalProgram
        '
        'Form4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 600)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Form4"
        Me.Text = "回帖任务"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents PostTab As System.Windows.Forms.TabPage
    Friend WithEvents _thirteenthLabel As System.Windows.Forms.Label
    Friend WithEvents _eleventhLabel As System.Windows.Forms.Label
    Friend WithEvents _modeBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl5 As System.Windows.Forms.Label
    Friend WithEvents _sixthButton As System.Windows.Forms.Button
    Friend WithEvents _ninthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl8 As System.Windows.Forms.Label
    Friend WithEvents _eighthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl10 As System.Windows.Forms.Label
    Friend WithEvents _tenthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl12 As System.Windows.Forms.Label
    Friend WithEvents _twelfthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl14 As System.Windows.Forms.Label
    Friend WithEvents _thirteenthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl16 As System.Windows.Forms.Label
    Friend WithEvents _fifthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl18 As System.Windows.Forms.Label
    Friend WithEvents _fourthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl20 As System.Windows.Forms.Label
    Friend WithEvents _eleventhTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl22 As System.Windows.Forms.Label
    Friend WithEvents EnableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _seventhTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl25 As System.Windows.Forms.Label
    Friend WithEvents _notesButton As System.Windows.Forms.Button
    Friend WithEvents _sixthTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl28 As System.Windows.Forms.Label
    Friend WithEvents _bodyButton1 As System.Windows.Forms.Button
    Friend WithEvents _bodyButton2 As System.Windows.Forms.Button
    Friend WithEvents _bodyButton3 As System.Windows.Forms.Button
    Friend WithEvents InsertTab As System.Windows.Forms.TabPage
    Friend WithEvents _inputBox7 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl35 As System.Windows.Forms.Label
    Friend WithEvents _inputBox6 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl37 As System.Windows.Forms.Label
    Friend WithEvents _actionButton3 As System.Windows.Forms.Button
    Friend WithEvents _optionCheck2 As System.Windows.Forms.CheckBox
    Friend WithEvents _inputBox4 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl41 As System.Windows.Forms.Label
    Friend WithEvents _inputBox5 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl43 As System.Windows.Forms.Label
    Friend WithEvents _actionButton2 As System.Windows.Forms.Button
    Friend WithEvents _optionCheck1 As System.Windows.Forms.CheckBox
    Friend WithEvents _inputBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl47 As System.Windows.Forms.Label
    Friend WithEvents _inputBox3 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl49 As System.Windows.Forms.Label
    Friend WithEvents _actionButton1 As System.Windows.Forms.Button
    Friend WithEvents _textBox62 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl53 As System.Windows.Forms.Label
    Friend WithEvents _textBox72 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl55 As System.Windows.Forms.Label
    Friend WithEvents _button5 As System.Windows.Forms.Button
    Friend WithEvents _lbl59 As System.Windows.Forms.Label
    Friend WithEvents _textBox22 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl61 As System.Windows.Forms.Label
    Friend WithEvents _button4 As System.Windows.Forms.Button
    Friend WithEvents _checkBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents _textBox3 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl65 As System.Windows.Forms.Label
    Friend WithEvents _textBox4 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl67 As System.Windows.Forms.Label
    Friend WithEvents _checkBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents _lbl71 As System.Windows.Forms.Label
    Friend WithEvents _textBox9 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl73 As System.Windows.Forms.Label
    Friend WithEvents _button12 As System.Windows.Forms.Button
    Friend WithEvents _checkBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents _textBox6 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl77 As System.Windows.Forms.Label
    Friend WithEvents _textBox7 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl79 As System.Windows.Forms.Label
    Friend WithEvents _thirdTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl81 As System.Windows.Forms.Label
    Friend WithEvents EditTab As System.Windows.Forms.TabPage
    Friend WithEvents _inputBox8 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl84 As System.Windows.Forms.Label
    Friend WithEvents _inputBox1 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl86 As System.Windows.Forms.Label
    Friend WithEvents CodeTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl88 As System.Windows.Forms.Label
    Friend WithEvents _urlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl90 As System.Windows.Forms.Label
    Friend WithEvents _titleButton As System.Windows.Forms.Button
    Friend WithEvents _referralCodeBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl93 As System.Windows.Forms.Label
    Friend WithEvents _emailBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl95 As System.Windows.Forms.Label
    Friend WithEvents _contentBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl97 As System.Windows.Forms.Label
    Friend WithEvents _remarkBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl99 As System.Windows.Forms.Label
    Friend WithEvents _phoneBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl101 As System.Windows.Forms.Label
    Friend WithEvents _keyBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl103 As System.Windows.Forms.Label
    Friend WithEvents _userNameBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl105 As System.Windows.Forms.Label
    Friend WithEvents _passwordBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl107 As System.Windows.Forms.Label
    Friend WithEvents _inputBox11 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl109 As System.Windows.Forms.Label
    Friend WithEvents _inputBox10 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl111 As System.Windows.Forms.Label
    Friend WithEvents _textBox52 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl113 As System.Windows.Forms.Label
    Friend WithEvents _textBox42 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl115 As System.Windows.Forms.Label
    Friend WithEvents _textBox5 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl117 As System.Windows.Forms.Label
    Friend WithEvents _firstBoxButton As System.Windows.Forms.Button
    Friend WithEvents _amountBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl120 As System.Windows.Forms.Label
    Friend WithEvents _imageTemplateButton As System.Windows.Forms.Button
    Friend WithEvents _linkTemplateButton As System.Windows.Forms.Button
    Friend WithEvents _contentButton1 As System.Windows.Forms.Button
    Friend WithEvents _contentButton2 As System.Windows.Forms.Button
    Friend WithEvents _contentButton3 As System.Windows.Forms.Button
    Friend WithEvents _contentButton4 As System.Windows.Forms.Button
    Friend WithEvents _contentInsert1 As System.Windows.Forms.Button
    Friend WithEvents _contentInsert2 As System.Windows.Forms.Button
    Friend WithEvents _contentInsert3 As System.Windows.Forms.Button
    Friend WithEvents _contentInsert4 As System.Windows.Forms.Button
    Friend WithEvents _contentInsert5 As System.Windows.Forms.Button
    Friend WithEvents _textBox32 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl133 As System.Windows.Forms.Label
    Friend WithEvents ToolTab As System.Windows.Forms.TabPage
    Friend WithEvents _inputBox9 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl136 As System.Windows.Forms.Label
    Friend WithEvents _toTargetButton As System.Windows.Forms.Button
    Friend WithEvents _toSourceButton As System.Windows.Forms.Button
    Friend WithEvents _textBox1 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl140 As System.Windows.Forms.Label
    Friend WithEvents _contentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _lbl142 As System.Windows.Forms.Label
    Friend WithEvents _folderProgramButton As System.Windows.Forms.Button
    Friend WithEvents _externalProgramButton As System.Windows.Forms.Button
    Friend WithEvents _contentMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents _copyItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _pasteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _deleteItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _cutItem As System.Windows.Forms.ToolStripMenuItem

    Friend Function GetThirteenthLabel() As System.Windows.Forms.Label
        Return _thirteenthLabel
    End Function
    Friend Function GetEleventhLabel() As System.Windows.Forms.Label
        Return _eleventhLabel
    End Function
    Friend Function GetModeBox() As System.Windows.Forms.TextBox
        Return _modeBox
    End Function
    Friend Function GetSixthButton() As System.Windows.Forms.Button
        Return _sixthButton
    End Function
    Friend Function GetNinthTextBox() As System.Windows.Forms.TextBox
        Return _ninthTextBox
    End Function
    Friend Function GetEighthTextBox() As System.Windows.Forms.TextBox
        Return _eighthTextBox
    End Function
    Friend Function GetTenthTextBox() As System.Windows.Forms.TextBox
        Return _tenthTextBox
    End Function
    Friend Function GetTwelfthTextBox() As System.Windows.Forms.TextBox
        Return _twelfthTextBox
    End Function
    Friend Function GetThirteenthTextBox() As System.Windows.Forms.TextBox
        Return _thirteenthTextBox
    End Function
    Friend Function GetFifthTextBox() As System.Windows.Forms.TextBox
        Return _fifthTextBox
    End Function
    Friend Function GetFourthTextBox() As System.Windows.Forms.TextBox
        Return _fourthTextBox
    End Function
    Friend Function GetEleventhTextBox() As System.Windows.Forms.TextBox
        Return _eleventhTextBox
    End Function
    Friend Function GetSeventhTextBox() As System.Windows.Forms.TextBox
        Return _seventhTextBox
    End Function
    Friend Function GetSixthTextBox() As System.Windows.Forms.TextBox
        Return _sixthTextBox
    End Function
    Friend Function GetOptionCheck3() As System.Windows.Forms.CheckBox
        Return _optionCheck3
    End Function
    Friend Function GetInputBox7() As System.Windows.Forms.TextBox
        Return _inputBox7
    End Function
    Friend Function GetInputBox6() As System.Windows.Forms.TextBox
        Return _inputBox6
    End Function
    Friend Function GetActionButton3() As System.Windows.Forms.Button
        Return _actionButton3
    End Function
    Friend Function GetOptionCheck2() As System.Windows.Forms.CheckBox
        Return _optionCheck2
    End Function
    Friend Function GetInputBox4() As System.Windows.Forms.TextBox
        Return _inputBox4
    End Function
    Friend Function GetInputBox5() As System.Windows.Forms.TextBox
        Return _inputBox5
    End Function
    Friend Function GetActionButton2() As System.Windows.Forms.Button
        Return _actionButton2
    End Function
    Friend Function GetOptionCheck1() As System.Windows.Forms.CheckBox
        Return _optionCheck1
    End Function
    Friend Function GetInputBox2() As System.Windows.Forms.TextBox
        Return _inputBox2
    End Function
    Friend Function GetInputBox3() As System.Windows.Forms.TextBox
        Return _inputBox3
    End Function
    Friend Function GetActionButton1() As System.Windows.Forms.Button
        Return _actionButton1
    End Function
    Friend Function GetCheckBox3() As System.Windows.Forms.CheckBox
        Return _checkBox3
    End Function
    Friend Function GetTextBox62() As System.Windows.Forms.TextBox
        Return _textBox62
    End Function
    Friend Function GetTextBox72() As System.Windows.Forms.TextBox
        Return _textBox72
    End Function
    Friend Function GetButton5() As System.Windows.Forms.Button
        Return _button5
    End Function
    Friend Function GetCheckBox2() As System.Windows.Forms.CheckBox
        Return _checkBox2
    End Function
    Friend Function GetTextBox12() As System.Windows.Forms.TextBox
        Return _textBox12
    End Function
    Friend Function GetTextBox22() As System.Windows.Forms.TextBox
        Return _textBox22
    End Function
    Friend Function GetButton4() As System.Windows.Forms.Button
        Return _button4
    End Function
    Friend Function GetCheckBox1() As System.Windows.Forms.CheckBox
        Return _checkBox1
    End Function
    Friend Function GetTextBox3() As System.Windows.Forms.TextBox
        Return _textBox3
    End Function
    Friend Function GetTextBox4() As System.Windows.Forms.TextBox
        Return _textBox4
    End Function
    Friend Function GetButton3() As System.Windows.Forms.Button
        Return _button3
    End Function
    Friend Function GetCheckBox5() As System.Windows.Forms.CheckBox
        Return _checkBox5
    End Function
    Friend Function GetTextBox8() As System.Windows.Forms.TextBox
        Return _textBox8
    End Function
    Friend Function GetTextBox9() As System.Windows.Forms.TextBox
        Return _textBox9
    End Function
    Friend Function GetButton12() As System.Windows.Forms.Button
        Return _button12
    End Function
    Friend Function GetCheckBox4() As System.Windows.Forms.CheckBox
        Return _checkBox4
    End Function
    Friend Function GetTextBox6() As System.Windows.Forms.TextBox
        Return _textBox6
    End Function
    Friend Function GetTextBox7() As System.Windows.Forms.TextBox
        Return _textBox7
    End Function
    Friend Function GetThirdTextBox() As System.Windows.Forms.TextBox
        Return _thirdTextBox
    End Function
    Friend Function GetInputBox8() As System.Windows.Forms.TextBox
        Return _inputBox8
    End Function
    Friend Function GetInputBox1() As System.Windows.Forms.TextBox
        Return _inputBox1
    End Function
    Friend Function UrlTextBox() As System.Windows.Forms.TextBox
        Return _urlTextBox
    End Function
    Friend Function GetReferralCodeBox() As System.Windows.Forms.TextBox
        Return _referralCodeBox
    End Function
    Friend Function GetEmailBox() As System.Windows.Forms.TextBox
        Return _emailBox
    End Function
    Friend Function GetContentBox() As System.Windows.Forms.TextBox
        Return _contentBox
    End Function
    Friend Function GetRemarkBox() As System.Windows.Forms.TextBox
        Return _remarkBox
    End Function
    Friend Function GetPhoneBox() As System.Windows.Forms.TextBox
        Return _phoneBox
    End Function
    Friend Function GetKeyBox() As System.Windows.Forms.TextBox
        Return _keyBox
    End Function
    Friend Function GetUserNameBox() As System.Windows.Forms.TextBox
        Return _userNameBox
    End Function
    Friend Function GetPasswordBox() As System.Windows.Forms.TextBox
        Return _passwordBox
    End Function
    Friend Function GetInputBox11() As System.Windows.Forms.TextBox
        Return _inputBox11
    End Function
    Friend Function GetInputBox10() As System.Windows.Forms.TextBox
        Return _inputBox10
    End Function
    Friend Function GetTextBox52() As System.Windows.Forms.TextBox
        Return _textBox52
    End Function
    Friend Function GetTextBox42() As System.Windows.Forms.TextBox
        Return _textBox42
    End Function
    Friend Function GetTextBox5() As System.Windows.Forms.TextBox
        Return _textBox5
    End Function
    Friend Function GetAmountBox() As System.Windows.Forms.TextBox
        Return _amountBox
    End Function
    Friend Function GetTextBox32() As System.Windows.Forms.TextBox
        Return _textBox32
    End Function
    Friend Function GetInputBox9() As System.Windows.Forms.TextBox
        Return _inputBox9
    End Function
    Friend Function GetTextBox1() As System.Windows.Forms.TextBox
        Return _textBox1
    End Function
    Friend Function ContentTextBox() As System.Windows.Forms.TextBox
        Return _contentTextBox
    End Function
End Class
