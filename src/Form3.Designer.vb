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
End Class
