''' <summary>
''' The reply editor: the subject, the content and the fields of one reply template.
''' </summary>
Public Class reply
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so the constructor has to
    ''' call it before any control is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ReplyTab = New System.Windows.Forms.TabPage()
        Me._label2 = New System.Windows.Forms.Label()
        Me._label4 = New System.Windows.Forms.Label()
        Me.txtsubject = New System.Windows.Forms.TextBox()
        Me._lbl5 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me._lbl7 = New System.Windows.Forms.Label()
        Me._getTextBox1 = New System.Windows.Forms.TextBox()
        Me._lbl9 = New System.Windows.Forms.Label()
        Me.contentx = New System.Windows.Forms.TextBox()
        Me._lbl11 = New System.Windows.Forms.Label()
        Me._button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        '
        'ReplyTab
        '
        Me.ReplyTab.AutoScroll = True
        Me.ReplyTab.Name = "ReplyTab"
        Me.ReplyTab.Text = "回帖"
        Me.TabControl1.Controls.Add(Me.ReplyTab)
        '
        '_label2
        '
        Me._label2.AutoSize = True
        Me._label2.Location = New System.Drawing.Point(10, 10)
        Me._label2.Name = "_label2"
        Me._label2.Text = "Label2"
        Me.ReplyTab.Controls.Add(Me._label2)
        '
        '_label4
        '
        Me._label4.AutoSize = True
        Me._label4.Location = New System.Drawing.Point(220, 10)
        Me._label4.Name = "_label4"
        Me._label4.Text = "Label4"
        Me.ReplyTab.Controls.Add(Me._label4)
        Me._lbl5.AutoSize = True
        Me._lbl5.Location = New System.Drawing.Point(10, 44)
        Me._lbl5.Text = "主题"
        Me.ReplyTab.Controls.Add(Me._lbl5)
        '
        'txtsubject
        '
        Me.txtsubject.Location = New System.Drawing.Point(130, 40)
        Me.txtsubject.Name = "txtsubject"
        Me.txtsubject.Size = New System.Drawing.Size(400, 21)
        Me.ReplyTab.Controls.Add(Me.txtsubject)
        Me._lbl7.AutoSize = True
        Me._lbl7.Location = New System.Drawing.Point(10, 77)
        Me._lbl7.Text = "编号"
        Me.ReplyTab.Controls.Add(Me._lbl7)
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(130, 73)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(150, 21)
        Me.ReplyTab.Controls.Add(Me.TextBox1)
        Me._lbl9.AutoSize = True
        Me._lbl9.Location = New System.Drawing.Point(294, 77)
        Me._lbl9.Text = "楼层"
        Me.ReplyTab.Controls.Add(Me._lbl9)
        '
        '_getTextBox1
        '
        Me._getTextBox1.Location = New System.Drawing.Point(414, 73)
        Me._getTextBox1.Name = "_getTextBox1"
        Me._getTextBox1.Size = New System.Drawing.Size(150, 21)
        Me.ReplyTab.Controls.Add(Me._getTextBox1)
        Me._lbl11.AutoSize = True
        Me._lbl11.Location = New System.Drawing.Point(10, 110)
        Me._lbl11.Text = "内容"
        Me.ReplyTab.Controls.Add(Me._lbl11)
        '
        'contentx
        '
        Me.contentx.Multiline = True
        Me.contentx.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.contentx.Location = New System.Drawing.Point(130, 106)
        Me.contentx.Name = "contentx"
        Me.contentx.Size = New System.Drawing.Size(400, 90)
        Me.ReplyTab.Controls.Add(Me.contentx)
        '
        '_button1
        '
        Me._button1.Location = New System.Drawing.Point(10, 208)
        Me._button1.Name = "_button1"
        Me._button1.Size = New System.Drawing.Size(90, 23)
        Me._button1.Text = "自动"
        Me.ReplyTab.Controls.Add(Me._button1)
        '
        'reply
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 400)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "reply"
        Me.Text = "回帖"
        Me.ResumeLayout(False)
    End Sub
    ''' <summary>
    ''' InitializeComponent places all the other controls on ReplyTab, and ReplyTab is the only page
    ''' it adds to this control.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ReplyTab As System.Windows.Forms.TabPage
    Friend WithEvents _label2 As System.Windows.Forms.Label
    Friend WithEvents _label4 As System.Windows.Forms.Label
    Friend WithEvents txtsubject As System.Windows.Forms.TextBox
    Friend WithEvents _lbl5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl7 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is the box beside 楼层 at (414, 73); TextBox1 is the one beside 编号.
    ''' </summary>
    Friend WithEvents _getTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents _lbl9 As System.Windows.Forms.Label
    Friend WithEvents contentx As System.Windows.Forms.TextBox
    Friend WithEvents _lbl11 As System.Windows.Forms.Label
    Friend WithEvents _button1 As System.Windows.Forms.Button

    ''' <summary>
    ''' These getters let other code in the assembly reach the controls whose names start with an
    ''' underscore. GetTextBox1 returns _getTextBox1, not TextBox1.
    ''' </summary>
    Friend Function GetLabel2() As System.Windows.Forms.Label
        Return _label2
    End Function
    Friend Function GetLabel4() As System.Windows.Forms.Label
        Return _label4
    End Function
    Friend Function GetTextBox1() As System.Windows.Forms.TextBox
        Return _getTextBox1
    End Function
    ''' <summary>
    ''' This is the 自动 button; this class attaches no handler to it, so its click is handled through
    ''' this getter.
    ''' </summary>
    Friend Function GetButton1() As System.Windows.Forms.Button
        Return _button1
    End Function
End Class
