<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are Nothing until InitializeComponent runs, so it comes first; the lists of run-time
    ''' check-boxes are made empty here, and each handler is joined to its control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        F1CheckBox1 = New ArrayList
        F1CheckBox2 = New ArrayList
        F1CheckBox3 = New ArrayList
        F1CheckBox4 = New ArrayList
        F1CheckBox5 = New ArrayList
        F1CheckBox6 = New ArrayList
        AddHandler Me.Load, AddressOf OnFormLoad
        AddHandler ListView1.SelectedIndexChanged, AddressOf UpdateStartButtonText
        AddHandler Timer_获取推广数据.Tick, AddressOf RefreshArticleStatus_Click
        AddHandler _clockTimer.Tick, AddressOf OnTimerTick
        AddHandler _startButton3.Click, AddressOf ProcessSelectedItem
        AddHandler Button5.Click, AddressOf DeleteSelectedRecord
        AddHandler Button_打开窗口3.Click, AddressOf OpenForm3Click
        AddHandler Button2.Click, AddressOf CollectCheckedItems
        AddHandler Button6.Click, AddressOf OpenForm2Centered
        AddHandler Button7.Click, AddressOf CheckAll
        AddHandler Button8.Click, AddressOf SaveCheckedRecords
        AddHandler Button9.Click, AddressOf CheckAllBoxes
        AddHandler Button10.Click, AddressOf InvertSelection
        AddHandler Button11.Click, AddressOf DeleteCheckedGroups
        AddHandler Button14.Click, AddressOf SaveCurrentPage
        AddHandler Button15.Click, AddressOf ClearInputs
        AddHandler Button16.Click, AddressOf RewriteFrameHtml
        AddHandler Button17.Click, AddressOf CheckAllSecondaryBoxes
        AddHandler Button122.Click, AddressOf InvertSecondaryBoxes
        AddHandler Button222.Click, AddressOf CheckAllGroupBoxes
        AddHandler Button26.Click, AddressOf InvertGroupBoxes
        AddHandler Button27.Click, AddressOf DeleteCheckedSites
        AddHandler _autoRunCheckBox.CheckedChanged, AddressOf ToggleControlsEnabled
        AddHandler _autoRunCheckBox.CheckedChanged, AddressOf SetDependentControlsEnabled
        AddHandler _firstRadio.CheckedChanged, AddressOf OnEnableRadioChecked
        AddHandler _disableRadio.CheckedChanged, AddressOf OnDisableRadioChecked
        AddHandler _secondRadio.CheckedChanged, AddressOf OnSecondRadioChecked
        AddHandler Button13.Click, AddressOf Button13_Click
        AddHandler _primaryButton.Click, AddressOf SaveSelectedPromotions
        AddHandler Button28.Click, AddressOf ResetCheckBoxes
        AddHandler Button29.Click, AddressOf CheckAllPosts
        AddHandler Button30.Click, AddressOf InvertPostSelection
        AddHandler Button31.Click, AddressOf DeleteCheckedPosts
        AddHandler Button32.Click, AddressOf CheckAllReplies
        AddHandler Button33.Click, AddressOf InvertReplySelection
        AddHandler _newReplyButton.Click, AddressOf ShowReplyWindow
        AddHandler _deleteRepliesButton.Click, AddressOf DeleteCheckedReplies
        AddHandler _addFirstReplyButton.Click, AddressOf ShowForm4Centered
        AddHandler _autoReplyCheck.CheckedChanged, AddressOf OnCheckStateChanged
        AddHandler _forwardQueueButton.Click, AddressOf ExportCheckedRecords
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private _components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Me.TabControl12 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me._yearLabel = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me._monthLabel = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me._dayLabel = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me._hourLabel = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me._minuteLabel = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me._secondLabel = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me._startButton3 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button_打开窗口3 = New System.Windows.Forms.Button()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.WebBrowser3 = New System.Windows.Forms.WebBrowser()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.TextBox42 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me._contentTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me._keywordTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me._titleTextBox = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me._urlTextBox = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox8 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.CheckBox52 = New System.Windows.Forms.CheckBox()
        Me._articlePanel = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me._articleCountLabel = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Label44 = New System.Windows.Forms.Label()
        Me._articleTitleBox = New System.Windows.Forms.TextBox()
        Me._saveModeLabel = New System.Windows.Forms.Label()
        Me._timeLabel2 = New System.Windows.Forms.Label()
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me._contentPanel = New System.Windows.Forms.Panel()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button122 = New System.Windows.Forms.Button()
        Me._resultPanel = New System.Windows.Forms.Panel()
        Me.Button222 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me._groupCountLabel = New System.Windows.Forms.Label()
        Me._userLabel = New System.Windows.Forms.Label()
        Me._autoRunCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me._runDateBox = New System.Windows.Forms.TextBox()
        Me._runTimeBox = New System.Windows.Forms.TextBox()
        Me._stopButton = New System.Windows.Forms.Button()
        Me.Label45 = New System.Windows.Forms.Label()
        Me._categoryCombo = New System.Windows.Forms.ComboBox()
        Me._agreeCheckBox = New System.Windows.Forms.CheckBox()
        Me._enableCheckBox = New System.Windows.Forms.CheckBox()
        Me._firstRadio = New System.Windows.Forms.RadioButton()
        Me._secondRadio = New System.Windows.Forms.RadioButton()
        Me._disableRadio = New System.Windows.Forms.RadioButton()
        Me.Button13 = New System.Windows.Forms.Button()
        Me._primaryButton = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me._accountPanel = New System.Windows.Forms.Panel()
        Me._sendCountLabel = New System.Windows.Forms.Label()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me._lastPostIdLabel = New System.Windows.Forms.Label()
        Me._settingsPanel = New System.Windows.Forms.Panel()
        Me._footerLabel = New System.Windows.Forms.Label()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me._newReplyButton = New System.Windows.Forms.Button()
        Me._deleteRepliesButton = New System.Windows.Forms.Button()
        Me._addFirstReplyButton = New System.Windows.Forms.Button()
        Me.affectcount = New System.Windows.Forms.Label()
        Me._autoReplyCheck = New System.Windows.Forms.CheckBox()
        Me._antiFlowLabel = New System.Windows.Forms.Label()
        Me._postDateBox = New System.Windows.Forms.TextBox()
        Me._postTimeBox = New System.Windows.Forms.TextBox()
        Me._rightRadio = New System.Windows.Forms.RadioButton()
        Me._leftRadio = New System.Windows.Forms.RadioButton()
        Me._centerRadio = New System.Windows.Forms.RadioButton()
        Me._modeRadio = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me._sourceCombo = New System.Windows.Forms.ComboBox()
        Me._forwardQueueButton = New System.Windows.Forms.Button()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.Timer_获取推广数据 = New System.Windows.Forms.Timer(Me._components)
        Me._clockTimer = New System.Windows.Forms.Timer(Me._components)
        Me.SuspendLayout()
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "类型"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "数量"
        Me.ColumnHeader2.Width = 80
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "对象"
        Me.ColumnHeader3.Width = 160
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "状态"
        Me.ColumnHeader4.Width = 100
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "时间"
        Me.ColumnHeader5.Width = 160
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "实投数"
        Me.ColumnHeader6.Width = 100
        '
        '_yearLabel
        '
        Me._yearLabel.Location = New System.Drawing.Point(12, 8)
        Me._yearLabel.Name = "_yearLabel"
        Me._yearLabel.Size = New System.Drawing.Size(32, 14)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(44, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "-"
        '
        '_monthLabel
        '
        Me._monthLabel.Location = New System.Drawing.Point(52, 8)
        Me._monthLabel.Name = "_monthLabel"
        Me._monthLabel.Size = New System.Drawing.Size(18, 14)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(70, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Text = "-"
        '
        '_dayLabel
        '
        Me._dayLabel.Location = New System.Drawing.Point(78, 8)
        Me._dayLabel.Name = "_dayLabel"
        Me._dayLabel.Size = New System.Drawing.Size(18, 14)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(96, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Text = " "
        '
        '_hourLabel
        '
        Me._hourLabel.Location = New System.Drawing.Point(104, 8)
        Me._hourLabel.Name = "_hourLabel"
        Me._hourLabel.Size = New System.Drawing.Size(18, 14)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(122, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Text = ":"
        '
        '_minuteLabel
        '
        Me._minuteLabel.Location = New System.Drawing.Point(130, 8)
        Me._minuteLabel.Name = "_minuteLabel"
        Me._minuteLabel.Size = New System.Drawing.Size(18, 14)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(148, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Text = ":"
        '
        '_secondLabel
        '
        Me._secondLabel.Location = New System.Drawing.Point(156, 8)
        Me._secondLabel.Name = "_secondLabel"
        Me._secondLabel.Size = New System.Drawing.Size(18, 14)
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(6, 6)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(940, 380)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.MultiSelect = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        '_startButton3
        '
        Me._startButton3.Location = New System.Drawing.Point(6, 392)
        Me._startButton3.Name = "_startButton3"
        Me._startButton3.Size = New System.Drawing.Size(100, 26)
        Me._startButton3.Text = "开始作业"
        Me._startButton3.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(112, 392)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(100, 26)
        Me.Button5.Text = "删除作业"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button_打开窗口3
        '
        Me.Button_打开窗口3.Location = New System.Drawing.Point(218, 392)
        Me.Button_打开窗口3.Name = "Button_打开窗口3"
        Me.Button_打开窗口3.Size = New System.Drawing.Size(100, 26)
        Me.Button_打开窗口3.Text = "用户登陆"
        Me.Button_打开窗口3.UseVisualStyleBackColor = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(6, 426)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(460, 164)
        '
        'WebBrowser3
        '
        Me.WebBrowser3.Location = New System.Drawing.Point(476, 426)
        Me.WebBrowser3.Name = "WebBrowser3"
        Me.WebBrowser3.Size = New System.Drawing.Size(470, 164)
        '
        'Panel2
        '
        Me.Panel2.Location = New System.Drawing.Point(6, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(360, 530)
        Me.Panel2.AutoScroll = True
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 546)
        Me.Label13.Name = "Label13"
        Me.Label13.Text = "商品数："
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(70, 546)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 14)
        Me.Label4.Text = "0"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(140, 546)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 14)
        Me.Label3.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(376, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 26)
        Me.Button2.Text = "开始采集"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(376, 38)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(120, 26)
        Me.Button6.Text = "设置"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(376, 70)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(120, 26)
        Me.Button7.Text = "全选"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(376, 102)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(120, 26)
        Me.Button8.Text = "生成推广入库单"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(520, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "入库时间"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(596, 6)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(100, 21)
        Me.TextBox10.Enabled = False
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(702, 6)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(80, 21)
        Me.TextBox9.Enabled = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(520, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "计量单位"
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(596, 40)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(150, 21)
        Me.TextBox6.Enabled = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(760, 44)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "型式编码"
        '
        'TextBox52
        '
        Me.TextBox52.Location = New System.Drawing.Point(836, 40)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(110, 21)
        Me.TextBox52.Enabled = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(520, 74)
        Me.Label18.Name = "Label18"
        Me.Label18.Text = "商品条码"
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(596, 70)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(150, 21)
        Me.TextBox42.Enabled = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(760, 74)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "规格"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(836, 70)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(110, 21)
        Me.TextBox3.Enabled = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(520, 104)
        Me.Label33.Name = "Label33"
        Me.Label33.Text = "花号"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(596, 100)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(150, 21)
        Me.TextBox2.Enabled = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(760, 104)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "颜色"
        '
        'ComboBox20
        '
        Me.ComboBox20.Location = New System.Drawing.Point(836, 100)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Size = New System.Drawing.Size(110, 20)
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(520, 134)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "尺寸"
        '
        '_contentTextBox2
        '
        Me._contentTextBox2.Location = New System.Drawing.Point(596, 130)
        Me._contentTextBox2.Name = "_contentTextBox2"
        Me._contentTextBox2.Size = New System.Drawing.Size(150, 21)
        Me._contentTextBox2.Enabled = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(760, 134)
        Me.Label36.Name = "Label36"
        Me.Label36.Text = "关键词"
        '
        '_keywordTextBox2
        '
        Me._keywordTextBox2.Location = New System.Drawing.Point(836, 130)
        Me._keywordTextBox2.Name = "_keywordTextBox2"
        Me._keywordTextBox2.Size = New System.Drawing.Size(110, 21)
        Me._keywordTextBox2.Enabled = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(520, 164)
        Me.Label37.Name = "Label37"
        Me.Label37.Text = "标题"
        '
        '_titleTextBox
        '
        Me._titleTextBox.Location = New System.Drawing.Point(596, 160)
        Me._titleTextBox.Name = "_titleTextBox"
        Me._titleTextBox.Size = New System.Drawing.Size(150, 21)
        Me._titleTextBox.Enabled = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(760, 164)
        Me.Label38.Name = "Label38"
        Me.Label38.Text = "网址"
        '
        '_urlTextBox
        '
        Me._urlTextBox.Location = New System.Drawing.Point(836, 160)
        Me._urlTextBox.Name = "_urlTextBox"
        Me._urlTextBox.Size = New System.Drawing.Size(110, 21)
        Me._urlTextBox.Enabled = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(520, 194)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "预警库存"
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(596, 190)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(150, 21)
        Me.TextBox8.Enabled = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(760, 194)
        Me.Label42.Name = "Label42"
        Me.Label42.Text = "扩展属性1"
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(836, 190)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(110, 21)
        Me.TextBox7.Enabled = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(520, 224)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "备用"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(596, 220)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(150, 21)
        Me.TextBox4.Enabled = False
        '
        'CheckBox52
        '
        Me.CheckBox52.Location = New System.Drawing.Point(760, 224)
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox52.Size = New System.Drawing.Size(120, 18)
        Me.CheckBox52.Text = "库存类型"
        '
        '_articlePanel
        '
        Me._articlePanel.Location = New System.Drawing.Point(6, 6)
        Me._articlePanel.Name = "_articlePanel"
        Me._articlePanel.Size = New System.Drawing.Size(260, 500)
        Me._articlePanel.AutoScroll = True
        Me._articlePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 514)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "文章数："
        '
        '_articleCountLabel
        '
        Me._articleCountLabel.Location = New System.Drawing.Point(60, 514)
        Me._articleCountLabel.Name = "_articleCountLabel"
        Me._articleCountLabel.Size = New System.Drawing.Size(40, 14)
        Me._articleCountLabel.Text = "0"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(6, 536)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(60, 26)
        Me.Button9.Text = "全选"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(70, 536)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(60, 26)
        Me.Button10.Text = "反选"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(134, 536)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(120, 26)
        Me.Button11.Text = "删除勾选分组"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(276, 10)
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "标题"
        '
        '_articleTitleBox
        '
        Me._articleTitleBox.Location = New System.Drawing.Point(320, 6)
        Me._articleTitleBox.Name = "_articleTitleBox"
        Me._articleTitleBox.Size = New System.Drawing.Size(400, 21)
        '
        '_saveModeLabel
        '
        Me._saveModeLabel.Location = New System.Drawing.Point(730, 10)
        Me._saveModeLabel.Name = "_saveModeLabel"
        Me._saveModeLabel.Size = New System.Drawing.Size(80, 14)
        Me._saveModeLabel.Text = "添加"
        '
        '_timeLabel2
        '
        Me._timeLabel2.Location = New System.Drawing.Point(820, 10)
        Me._timeLabel2.Name = "_timeLabel2"
        Me._timeLabel2.Size = New System.Drawing.Size(80, 14)
        Me._timeLabel2.Visible = False
        '
        'WebBrowser2
        '
        Me.WebBrowser2.Location = New System.Drawing.Point(276, 34)
        Me.WebBrowser2.Name = "WebBrowser2"
        Me.WebBrowser2.Size = New System.Drawing.Size(670, 500)
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(276, 540)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(90, 26)
        Me.Button14.Text = "保存文章"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(372, 540)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(90, 26)
        Me.Button15.Text = "清空"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(468, 540)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(90, 26)
        Me.Button16.Text = "去除链接"
        Me.Button16.UseVisualStyleBackColor = True
        '
        '_contentPanel
        '
        Me._contentPanel.Location = New System.Drawing.Point(6, 6)
        Me._contentPanel.Name = "_contentPanel"
        Me._contentPanel.Size = New System.Drawing.Size(300, 520)
        Me._contentPanel.AutoScroll = True
        Me._contentPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(6, 534)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(60, 26)
        Me.Button17.Text = "全选"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button122
        '
        Me.Button122.Location = New System.Drawing.Point(70, 534)
        Me.Button122.Name = "Button122"
        Me.Button122.Size = New System.Drawing.Size(60, 26)
        Me.Button122.Text = "反选"
        Me.Button122.UseVisualStyleBackColor = True
        '
        '_resultPanel
        '
        Me._resultPanel.Location = New System.Drawing.Point(316, 6)
        Me._resultPanel.Name = "_resultPanel"
        Me._resultPanel.Size = New System.Drawing.Size(300, 520)
        Me._resultPanel.AutoScroll = True
        Me._resultPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'Button222
        '
        Me.Button222.Location = New System.Drawing.Point(316, 534)
        Me.Button222.Name = "Button222"
        Me.Button222.Size = New System.Drawing.Size(60, 26)
        Me.Button222.Text = "全选"
        Me.Button222.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(380, 534)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(60, 26)
        Me.Button26.Text = "反选"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(444, 534)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(110, 26)
        Me.Button27.Text = "删除勾选站点"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(560, 540)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "站点数："
        '
        '_groupCountLabel
        '
        Me._groupCountLabel.Location = New System.Drawing.Point(612, 540)
        Me._groupCountLabel.Name = "_groupCountLabel"
        Me._groupCountLabel.Size = New System.Drawing.Size(40, 14)
        Me._groupCountLabel.Text = "0"
        '
        '_userLabel
        '
        Me._userLabel.Location = New System.Drawing.Point(660, 540)
        Me._userLabel.Name = "_userLabel"
        Me._userLabel.Size = New System.Drawing.Size(40, 14)
        Me._userLabel.Visible = False
        '
        '_autoRunCheckBox
        '
        Me._autoRunCheckBox.Location = New System.Drawing.Point(630, 6)
        Me._autoRunCheckBox.Name = "_autoRunCheckBox"
        Me._autoRunCheckBox.Size = New System.Drawing.Size(150, 18)
        Me._autoRunCheckBox.Text = "指定运行时间"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(630, 32)
        Me.Label52.Name = "Label52"
        Me.Label52.Text = "推广时间"
        '
        '_runDateBox
        '
        Me._runDateBox.Location = New System.Drawing.Point(696, 28)
        Me._runDateBox.Name = "_runDateBox"
        Me._runDateBox.Size = New System.Drawing.Size(100, 21)
        Me._runDateBox.Enabled = False
        '
        '_runTimeBox
        '
        Me._runTimeBox.Location = New System.Drawing.Point(802, 28)
        Me._runTimeBox.Name = "_runTimeBox"
        Me._runTimeBox.Size = New System.Drawing.Size(80, 21)
        Me._runTimeBox.Enabled = False
        '
        '_stopButton
        '
        Me._stopButton.Location = New System.Drawing.Point(630, 58)
        Me._stopButton.Name = "_stopButton"
        Me._stopButton.Size = New System.Drawing.Size(100, 26)
        Me._stopButton.Text = "广告号"
        Me._stopButton.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(630, 96)
        Me.Label45.Name = "Label45"
        Me.Label45.Text = "每个目标数量"
        '
        '_categoryCombo
        '
        Me._categoryCombo.Location = New System.Drawing.Point(726, 92)
        Me._categoryCombo.Name = "_categoryCombo"
        Me._categoryCombo.Size = New System.Drawing.Size(60, 20)
        Me._categoryCombo.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me._categoryCombo.Text = "1"
        '
        '_agreeCheckBox
        '
        Me._agreeCheckBox.Location = New System.Drawing.Point(630, 122)
        Me._agreeCheckBox.Name = "_agreeCheckBox"
        Me._agreeCheckBox.Size = New System.Drawing.Size(200, 18)
        Me._agreeCheckBox.Text = "分配后锁定目标"
        '
        '_enableCheckBox
        '
        Me._enableCheckBox.Location = New System.Drawing.Point(630, 146)
        Me._enableCheckBox.Name = "_enableCheckBox"
        Me._enableCheckBox.Size = New System.Drawing.Size(200, 18)
        Me._enableCheckBox.Text = "分配后锁定文章"
        '
        '_firstRadio
        '
        Me._firstRadio.Location = New System.Drawing.Point(630, 176)
        Me._firstRadio.Name = "_firstRadio"
        Me._firstRadio.Size = New System.Drawing.Size(120, 18)
        Me._firstRadio.Text = "随机分配"
        '
        '_secondRadio
        '
        Me._secondRadio.Location = New System.Drawing.Point(630, 198)
        Me._secondRadio.Name = "_secondRadio"
        Me._secondRadio.Size = New System.Drawing.Size(120, 18)
        Me._secondRadio.Text = "顺序分配"
        '
        '_disableRadio
        '
        Me._disableRadio.Location = New System.Drawing.Point(630, 220)
        Me._disableRadio.Name = "_disableRadio"
        Me._disableRadio.Size = New System.Drawing.Size(120, 18)
        Me._disableRadio.Text = "不指定"
        Me._disableRadio.Checked = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(630, 250)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(130, 26)
        Me.Button13.Text = "生成发帖任务"
        Me.Button13.UseVisualStyleBackColor = True
        '
        '_primaryButton
        '
        Me._primaryButton.Location = New System.Drawing.Point(630, 282)
        Me._primaryButton.Name = "_primaryButton"
        Me._primaryButton.Size = New System.Drawing.Size(130, 26)
        Me._primaryButton.Text = "指定推广"
        Me._primaryButton.UseVisualStyleBackColor = True
        Me._primaryButton.Enabled = False
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(630, 314)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(130, 26)
        Me.Button28.Text = "重置分配"
        Me.Button28.UseVisualStyleBackColor = True
        '
        '_accountPanel
        '
        Me._accountPanel.Location = New System.Drawing.Point(6, 6)
        Me._accountPanel.Name = "_accountPanel"
        Me._accountPanel.Size = New System.Drawing.Size(940, 110)
        Me._accountPanel.AutoScroll = True
        Me._accountPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '_sendCountLabel
        '
        Me._sendCountLabel.Location = New System.Drawing.Point(6, 124)
        Me._sendCountLabel.Name = "_sendCountLabel"
        Me._sendCountLabel.Size = New System.Drawing.Size(40, 14)
        Me._sendCountLabel.Text = "0"
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(50, 118)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(60, 26)
        Me.Button29.Text = "全选"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(114, 118)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(60, 26)
        Me.Button30.Text = "反选"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(178, 118)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(90, 26)
        Me.Button31.Text = "删除勾选"
        Me.Button31.UseVisualStyleBackColor = True
        '
        '_lastPostIdLabel
        '
        Me._lastPostIdLabel.Location = New System.Drawing.Point(280, 124)
        Me._lastPostIdLabel.Name = "_lastPostIdLabel"
        Me._lastPostIdLabel.Size = New System.Drawing.Size(40, 14)
        Me._lastPostIdLabel.Visible = False
        '
        '_settingsPanel
        '
        Me._settingsPanel.Location = New System.Drawing.Point(6, 156)
        Me._settingsPanel.Name = "_settingsPanel"
        Me._settingsPanel.Size = New System.Drawing.Size(460, 400)
        Me._settingsPanel.AutoScroll = True
        Me._settingsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        '_footerLabel
        '
        Me._footerLabel.Location = New System.Drawing.Point(6, 568)
        Me._footerLabel.Name = "_footerLabel"
        Me._footerLabel.Size = New System.Drawing.Size(40, 14)
        Me._footerLabel.Text = "0"
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(50, 562)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(60, 26)
        Me.Button32.Text = "全选"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(114, 562)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(60, 26)
        Me.Button33.Text = "反选"
        Me.Button33.UseVisualStyleBackColor = True
        '
        '_newReplyButton
        '
        Me._newReplyButton.Location = New System.Drawing.Point(178, 562)
        Me._newReplyButton.Name = "_newReplyButton"
        Me._newReplyButton.Size = New System.Drawing.Size(80, 26)
        Me._newReplyButton.Text = "新回复"
        Me._newReplyButton.UseVisualStyleBackColor = True
        '
        '_deleteRepliesButton
        '
        Me._deleteRepliesButton.Location = New System.Drawing.Point(262, 562)
        Me._deleteRepliesButton.Name = "_deleteRepliesButton"
        Me._deleteRepliesButton.Size = New System.Drawing.Size(100, 26)
        Me._deleteRepliesButton.Text = "删除勾选回复"
        Me._deleteRepliesButton.UseVisualStyleBackColor = True
        '
        '_addFirstReplyButton
        '
        Me._addFirstReplyButton.Location = New System.Drawing.Point(366, 562)
        Me._addFirstReplyButton.Name = "_addFirstReplyButton"
        Me._addFirstReplyButton.Size = New System.Drawing.Size(100, 26)
        Me._addFirstReplyButton.Text = "添加首回复"
        Me._addFirstReplyButton.UseVisualStyleBackColor = True
        '
        'affectcount
        '
        Me.affectcount.Location = New System.Drawing.Point(470, 568)
        Me.affectcount.Name = "affectcount"
        Me.affectcount.Size = New System.Drawing.Size(40, 14)
        Me.affectcount.Visible = False
        '
        '_autoReplyCheck
        '
        Me._autoReplyCheck.Location = New System.Drawing.Point(480, 160)
        Me._autoReplyCheck.Name = "_autoReplyCheck"
        Me._autoReplyCheck.Size = New System.Drawing.Size(150, 18)
        Me._autoReplyCheck.Text = "指定转发时间"
        '
        '_antiFlowLabel
        '
        Me._antiFlowLabel.Location = New System.Drawing.Point(640, 162)
        Me._antiFlowLabel.Name = "_antiFlowLabel"
        Me._antiFlowLabel.Size = New System.Drawing.Size(30, 14)
        Me._antiFlowLabel.Text = "否"
        '
        '_postDateBox
        '
        Me._postDateBox.Location = New System.Drawing.Point(480, 186)
        Me._postDateBox.Name = "_postDateBox"
        Me._postDateBox.Size = New System.Drawing.Size(100, 21)
        Me._postDateBox.Enabled = False
        '
        '_postTimeBox
        '
        Me._postTimeBox.Location = New System.Drawing.Point(586, 186)
        Me._postTimeBox.Name = "_postTimeBox"
        Me._postTimeBox.Size = New System.Drawing.Size(80, 21)
        Me._postTimeBox.Enabled = False
        '
        '_rightRadio
        '
        Me._rightRadio.Location = New System.Drawing.Point(480, 216)
        Me._rightRadio.Name = "_rightRadio"
        Me._rightRadio.Size = New System.Drawing.Size(150, 18)
        Me._rightRadio.Text = "随机地址"
        Me._rightRadio.Checked = True
        '
        '_leftRadio
        '
        Me._leftRadio.Location = New System.Drawing.Point(480, 238)
        Me._leftRadio.Name = "_leftRadio"
        Me._leftRadio.Size = New System.Drawing.Size(150, 18)
        Me._leftRadio.Text = "轮换地址"
        '
        '_centerRadio
        '
        Me._centerRadio.Location = New System.Drawing.Point(480, 260)
        Me._centerRadio.Name = "_centerRadio"
        Me._centerRadio.Size = New System.Drawing.Size(150, 18)
        Me._centerRadio.Text = "不带地址"
        '
        '_modeRadio
        '
        Me._modeRadio.Location = New System.Drawing.Point(480, 282)
        Me._modeRadio.Name = "_modeRadio"
        Me._modeRadio.Size = New System.Drawing.Size(150, 18)
        Me._modeRadio.Text = "不带地址二"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(480, 314)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "每队列地址数"
        '
        '_sourceCombo
        '
        Me._sourceCombo.Location = New System.Drawing.Point(576, 310)
        Me._sourceCombo.Name = "_sourceCombo"
        Me._sourceCombo.Size = New System.Drawing.Size(60, 20)
        Me._sourceCombo.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me._sourceCombo.Text = "1"
        '
        '_forwardQueueButton
        '
        Me._forwardQueueButton.Location = New System.Drawing.Point(480, 340)
        Me._forwardQueueButton.Name = "_forwardQueueButton"
        Me._forwardQueueButton.Size = New System.Drawing.Size(130, 26)
        Me._forwardQueueButton.Text = "生成转发队列"
        Me._forwardQueueButton.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Controls.Add(Me._startButton3)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.Button_打开窗口3)
        Me.TabPage1.Controls.Add(Me.WebBrowser1)
        Me.TabPage1.Controls.Add(Me.WebBrowser3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(960, 600)
        Me.TabPage1.Text = "作业列表"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button7)
        Me.TabPage2.Controls.Add(Me.Button8)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.TextBox10)
        Me.TabPage2.Controls.Add(Me.TextBox9)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.TextBox6)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.TextBox52)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.TextBox42)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.TextBox3)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.TextBox2)
        Me.TabPage2.Controls.Add(Me.Label34)
        Me.TabPage2.Controls.Add(Me.ComboBox20)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me._contentTextBox2)
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me._keywordTextBox2)
        Me.TabPage2.Controls.Add(Me.Label37)
        Me.TabPage2.Controls.Add(Me._titleTextBox)
        Me.TabPage2.Controls.Add(Me.Label38)
        Me.TabPage2.Controls.Add(Me._urlTextBox)
        Me.TabPage2.Controls.Add(Me.Label39)
        Me.TabPage2.Controls.Add(Me.TextBox8)
        Me.TabPage2.Controls.Add(Me.Label42)
        Me.TabPage2.Controls.Add(Me.TextBox7)
        Me.TabPage2.Controls.Add(Me.Label43)
        Me.TabPage2.Controls.Add(Me.TextBox4)
        Me.TabPage2.Controls.Add(Me.CheckBox52)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(960, 600)
        Me.TabPage2.Text = "商品采集"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me._articlePanel)
        Me.TabPage3.Controls.Add(Me.Label7)
        Me.TabPage3.Controls.Add(Me._articleCountLabel)
        Me.TabPage3.Controls.Add(Me.Button9)
        Me.TabPage3.Controls.Add(Me.Button10)
        Me.TabPage3.Controls.Add(Me.Button11)
        Me.TabPage3.Controls.Add(Me.Label44)
        Me.TabPage3.Controls.Add(Me._articleTitleBox)
        Me.TabPage3.Controls.Add(Me._saveModeLabel)
        Me.TabPage3.Controls.Add(Me._timeLabel2)
        Me.TabPage3.Controls.Add(Me.WebBrowser2)
        Me.TabPage3.Controls.Add(Me.Button14)
        Me.TabPage3.Controls.Add(Me.Button15)
        Me.TabPage3.Controls.Add(Me.Button16)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(960, 600)
        Me.TabPage3.Text = "文章编辑"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me._contentPanel)
        Me.TabPage4.Controls.Add(Me.Button17)
        Me.TabPage4.Controls.Add(Me.Button122)
        Me.TabPage4.Controls.Add(Me._resultPanel)
        Me.TabPage4.Controls.Add(Me.Button222)
        Me.TabPage4.Controls.Add(Me.Button26)
        Me.TabPage4.Controls.Add(Me.Button27)
        Me.TabPage4.Controls.Add(Me.Label6)
        Me.TabPage4.Controls.Add(Me._groupCountLabel)
        Me.TabPage4.Controls.Add(Me._userLabel)
        Me.TabPage4.Controls.Add(Me._autoRunCheckBox)
        Me.TabPage4.Controls.Add(Me.Label52)
        Me.TabPage4.Controls.Add(Me._runDateBox)
        Me.TabPage4.Controls.Add(Me._runTimeBox)
        Me.TabPage4.Controls.Add(Me._stopButton)
        Me.TabPage4.Controls.Add(Me.Label45)
        Me.TabPage4.Controls.Add(Me._categoryCombo)
        Me.TabPage4.Controls.Add(Me._agreeCheckBox)
        Me.TabPage4.Controls.Add(Me._enableCheckBox)
        Me.TabPage4.Controls.Add(Me._firstRadio)
        Me.TabPage4.Controls.Add(Me._secondRadio)
        Me.TabPage4.Controls.Add(Me._disableRadio)
        Me.TabPage4.Controls.Add(Me.Button13)
        Me.TabPage4.Controls.Add(Me._primaryButton)
        Me.TabPage4.Controls.Add(Me.Button28)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(960, 600)
        Me.TabPage4.Text = "推广分配"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me._accountPanel)
        Me.TabPage5.Controls.Add(Me._sendCountLabel)
        Me.TabPage5.Controls.Add(Me.Button29)
        Me.TabPage5.Controls.Add(Me.Button30)
        Me.TabPage5.Controls.Add(Me.Button31)
        Me.TabPage5.Controls.Add(Me._lastPostIdLabel)
        Me.TabPage5.Controls.Add(Me._settingsPanel)
        Me.TabPage5.Controls.Add(Me._footerLabel)
        Me.TabPage5.Controls.Add(Me.Button32)
        Me.TabPage5.Controls.Add(Me.Button33)
        Me.TabPage5.Controls.Add(Me._newReplyButton)
        Me.TabPage5.Controls.Add(Me._deleteRepliesButton)
        Me.TabPage5.Controls.Add(Me._addFirstReplyButton)
        Me.TabPage5.Controls.Add(Me.affectcount)
        Me.TabPage5.Controls.Add(Me._autoReplyCheck)
        Me.TabPage5.Controls.Add(Me._antiFlowLabel)
        Me.TabPage5.Controls.Add(Me._postDateBox)
        Me.TabPage5.Controls.Add(Me._postTimeBox)
        Me.TabPage5.Controls.Add(Me._rightRadio)
        Me.TabPage5.Controls.Add(Me._leftRadio)
        Me.TabPage5.Controls.Add(Me._centerRadio)
        Me.TabPage5.Controls.Add(Me._modeRadio)
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me._sourceCombo)
        Me.TabPage5.Controls.Add(Me._forwardQueueButton)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(960, 600)
        Me.TabPage5.Text = "回帖转发"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabControl12
        '
        Me.TabControl12.Controls.Add(Me.TabPage1)
        Me.TabControl12.Controls.Add(Me.TabPage2)
        Me.TabControl12.Controls.Add(Me.TabPage3)
        Me.TabControl12.Controls.Add(Me.TabPage4)
        Me.TabControl12.Controls.Add(Me.TabPage5)
        Me.TabControl12.Location = New System.Drawing.Point(6, 28)
        Me.TabControl12.Name = "TabControl12"
        Me.TabControl12.SelectedIndex = 0
        Me.TabControl12.Size = New System.Drawing.Size(968, 626)
        '
        'Timer_获取推广数据
        '
        Me.Timer_获取推广数据.Interval = 5000
        '
        '_clockTimer
        '
        Me._clockTimer.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(980, 660)
        Me.Controls.Add(Me.TabControl12)
        Me.Controls.Add(Me._yearLabel)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me._monthLabel)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me._dayLabel)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me._hourLabel)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me._minuteLabel)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me._secondLabel)
        Me.Name = "Form1"
        Me.Text = "elravik"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents TabControl12 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents _yearLabel As System.Windows.Forms.Label
    Friend WithEvents _monthLabel As System.Windows.Forms.Label
    Friend WithEvents _dayLabel As System.Windows.Forms.Label
    Friend WithEvents _hourLabel As System.Windows.Forms.Label
    Friend WithEvents _minuteLabel As System.Windows.Forms.Label
    Friend WithEvents _secondLabel As System.Windows.Forms.Label
    Friend WithEvents _startButton3 As System.Windows.Forms.Button
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox20 As System.Windows.Forms.ComboBox
    Friend WithEvents _contentTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _keywordTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents _titleTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _urlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox52 As System.Windows.Forms.CheckBox
    Friend WithEvents _articlePanel As System.Windows.Forms.Panel
    Friend WithEvents _articleCountLabel As System.Windows.Forms.Label
    Friend WithEvents _articleTitleBox As System.Windows.Forms.TextBox
    Friend WithEvents _saveModeLabel As System.Windows.Forms.Label
    Friend WithEvents _timeLabel2 As System.Windows.Forms.Label
    Friend WithEvents _contentPanel As System.Windows.Forms.Panel
    Friend WithEvents _resultPanel As System.Windows.Forms.Panel
    Friend WithEvents _groupCountLabel As System.Windows.Forms.Label
    Friend WithEvents _userLabel As System.Windows.Forms.Label
    Friend WithEvents _autoRunCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _runDateBox As System.Windows.Forms.TextBox
    Friend WithEvents _runTimeBox As System.Windows.Forms.TextBox
    Friend WithEvents _stopButton As System.Windows.Forms.Button
    Friend WithEvents _categoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents _agreeCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _enableCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _firstRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _secondRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _disableRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _primaryButton As System.Windows.Forms.Button
    Friend WithEvents _accountPanel As System.Windows.Forms.Panel
    Friend WithEvents _sendCountLabel As System.Windows.Forms.Label
    Friend WithEvents _lastPostIdLabel As System.Windows.Forms.Label
    Friend WithEvents _settingsPanel As System.Windows.Forms.Panel
    Friend WithEvents _footerLabel As System.Windows.Forms.Label
    Friend WithEvents _newReplyButton As System.Windows.Forms.Button
    Friend WithEvents _deleteRepliesButton As System.Windows.Forms.Button
    Friend WithEvents _addFirstReplyButton As System.Windows.Forms.Button
    Friend WithEvents affectcount As System.Windows.Forms.Label
    Friend WithEvents _autoReplyCheck As System.Windows.Forms.CheckBox
    Friend WithEvents _antiFlowLabel As System.Windows.Forms.Label
    Friend WithEvents _postDateBox As System.Windows.Forms.TextBox
    Friend WithEvents _postTimeBox As System.Windows.Forms.TextBox
    Friend WithEvents _rightRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _leftRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _centerRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _modeRadio As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents _sourceCombo As System.Windows.Forms.ComboBox
    Friend WithEvents _forwardQueueButton As System.Windows.Forms.Button
    Friend WithEvents _clockTimer As System.Windows.Forms.Timer

    Friend Function GetResultList() As System.Windows.Forms.ListView
        Return ListView1
    End Function

    Friend Function GetRefreshTimer() As System.Windows.Forms.Timer
        Return Timer_获取推广数据
    End Function

    Friend Function GetClockTimer() As System.Windows.Forms.Timer
        Return _clockTimer
    End Function

    Friend Function GetPreviewBrowser() As System.Windows.Forms.WebBrowser
        Return WebBrowser3
    End Function

    Friend Function GetPreviewBrowser2() As System.Windows.Forms.WebBrowser
        Return WebBrowser2
    End Function

    Friend Function GetStartButton3() As System.Windows.Forms.Button
        Return _startButton3
    End Function

    Friend Function GetYearLabel() As System.Windows.Forms.Label
        Return _yearLabel
    End Function

    Friend Function GetMonthLabel() As System.Windows.Forms.Label
        Return _monthLabel
    End Function

    Friend Function GetDayLabel() As System.Windows.Forms.Label
        Return _dayLabel
    End Function

    Friend Function GetHourLabel() As System.Windows.Forms.Label
        Return _hourLabel
    End Function

    Friend Function GetMinuteLabel() As System.Windows.Forms.Label
        Return _minuteLabel
    End Function

    Friend Function GetSecondLabel() As System.Windows.Forms.Label
        Return _secondLabel
    End Function

    Friend Function GetUrlTextBox() As System.Windows.Forms.TextBox
        Return _urlTextBox
    End Function

    Friend Function GetTitleTextBox() As System.Windows.Forms.TextBox
        Return _titleTextBox
    End Function

    Friend Function GetKeywordTextBox2() As System.Windows.Forms.TextBox
        Return _keywordTextBox2
    End Function

    Friend Function GetContentTextBox2() As System.Windows.Forms.TextBox
        Return _contentTextBox2
    End Function

    Friend Function GetSettingsPanel2() As System.Windows.Forms.Panel
        Return _articlePanel
    End Function

    Friend Function GetArticleCountLabel() As System.Windows.Forms.Label
        Return _articleCountLabel
    End Function

    Friend Function GetUrlTextBox2() As System.Windows.Forms.TextBox
        Return _articleTitleBox
    End Function

    Friend Function GetSaveModeLabel() As System.Windows.Forms.Label
        Return _saveModeLabel
    End Function

    Friend Function GetTimeLabel2() As System.Windows.Forms.Label
        Return _timeLabel2
    End Function

    Friend Function GetContentPanel() As System.Windows.Forms.Panel
        Return _contentPanel
    End Function

    Friend Function GetResultPanel() As System.Windows.Forms.Panel
        Return _resultPanel
    End Function

    Friend Function GetGroupCountLabel() As System.Windows.Forms.Label
        Return _groupCountLabel
    End Function

    Friend Function GetUserLabel() As System.Windows.Forms.Label
        Return _userLabel
    End Function

    Friend Function GetAutoRunCheckBox() As System.Windows.Forms.CheckBox
        Return _autoRunCheckBox
    End Function

    Friend Function GetRunDateBox() As System.Windows.Forms.TextBox
        Return _runDateBox
    End Function

    Friend Function GetRunTimeBox() As System.Windows.Forms.TextBox
        Return _runTimeBox
    End Function

    Friend Function GetStopButton() As System.Windows.Forms.Button
        Return _stopButton
    End Function

    Friend Function GetCategoryCombo() As System.Windows.Forms.ComboBox
        Return _categoryCombo
    End Function

    Friend Function GetAgreeCheckBox() As System.Windows.Forms.CheckBox
        Return _agreeCheckBox
    End Function

    Friend Function GetEnableCheckBox() As System.Windows.Forms.CheckBox
        Return _enableCheckBox
    End Function

    Friend Function GetFirstRadio() As System.Windows.Forms.RadioButton
        Return _firstRadio
    End Function

    Friend Function GetDisableRadio() As System.Windows.Forms.RadioButton
        Return _disableRadio
    End Function

    Friend Function GetSecondRadio() As System.Windows.Forms.RadioButton
        Return _secondRadio
    End Function

    Friend Function GetPrimaryButton() As System.Windows.Forms.Button
        Return _primaryButton
    End Function

    Friend Function GetAccountPanel() As System.Windows.Forms.Panel
        Return _accountPanel
    End Function

    Friend Function GetSendCountLabel() As System.Windows.Forms.Label
        Return _sendCountLabel
    End Function

    Friend Function GetLastPostIdLabel() As System.Windows.Forms.Label
        Return _lastPostIdLabel
    End Function

    Friend Function GetSettingsPanel() As System.Windows.Forms.Panel
        Return _settingsPanel
    End Function

    Friend Function GetFooterLabel() As System.Windows.Forms.Label
        Return _footerLabel
    End Function

    Friend Function GetLastTitleBox() As System.Windows.Forms.Label
        Return affectcount
    End Function

    Friend Function GetAutoReplyCheck() As System.Windows.Forms.CheckBox
        Return _autoReplyCheck
    End Function

    Friend Function GetPostDateBox() As System.Windows.Forms.TextBox
        Return _postDateBox
    End Function

    Friend Function GetPostTimeBox() As System.Windows.Forms.TextBox
        Return _postTimeBox
    End Function

    Friend Function GetAntiFlowLabel() As System.Windows.Forms.Label
        Return _antiFlowLabel
    End Function

    Friend Function GetRightRadio() As System.Windows.Forms.RadioButton
        Return _rightRadio
    End Function

    Friend Function GetLeftRadio() As System.Windows.Forms.RadioButton
        Return _leftRadio
    End Function

    Friend Function GetCenterRadio() As System.Windows.Forms.RadioButton
        Return _centerRadio
    End Function

    Friend Function GetModeRadio() As System.Windows.Forms.RadioButton
        Return _modeRadio
    End Function

    Friend Function GetSourceCombo() As System.Windows.Forms.ComboBox
        Return _sourceCombo
    End Function

    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Timer_获取推广数据 As System.Windows.Forms.Timer
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents WebBrowser2 As System.Windows.Forms.WebBrowser
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Button122 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button_打开窗口3 As System.Windows.Forms.Button
    Friend WithEvents Button222 As System.Windows.Forms.Button
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox

End Class
