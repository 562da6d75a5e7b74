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
End Class
