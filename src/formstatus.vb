''' <summary>
''' The status window: one centred message and an OK button that closes it. The callers name the
''' message label and the OK button in several ways; each name returns the same control.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class formstatus
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the controls; the multiline box, picture box and OK button start hidden, so a caller
    ''' must show the OK button before the user can close the window with it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me._urlTextBox = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.button_OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 24)
        Me.Label1.Name = "Label1"
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Location = New System.Drawing.Point(100, 50)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(200, 21)
        '
        '_urlTextBox
        '
        Me._urlTextBox.Multiline = True
        Me._urlTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me._urlTextBox.Location = New System.Drawing.Point(72, 50)
        Me._urlTextBox.Name = "UrlTextBox"
        Me._urlTextBox.Size = New System.Drawing.Size(255, 57)
        Me._urlTextBox.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(184, 76)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.Visible = False
        '
        'button_OK
        '
        Me.button_OK.Location = New System.Drawing.Point(162, 116)
        Me.button_OK.Name = "button_OK"
        Me.button_OK.Size = New System.Drawing.Size(75, 23)
        Me.button_OK.Text = "确定"
        Me.button_OK.Visible = False
        '
        'formstatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 150)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me._urlTextBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.button_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "formstatus"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "提示"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only and borderless on the control background colour, so it shows selectable text that
    ''' looks like a label.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Its Name is UrlTextBox, not the field name, so lookups by name in Controls must use that
    ''' string.
    ''' </summary>
    Friend WithEvents _urlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents button_OK As System.Windows.Forms.Button

    Friend ReadOnly Property Label4 As System.Windows.Forms.Label
        Get
            Return Label1
        End Get
    End Property

    Friend ReadOnly Property Label8 As System.Windows.Forms.Label
        Get
            Return Label1
        End Get
    End Property

    Friend ReadOnly Property msg As System.Windows.Forms.Label
        Get
            Return Label1
        End Get
    End Property

    Friend Function GetStatusLabel8() As System.Windows.Forms.Label
        Return Label1
    End Function

    Friend Function GetUrlTextBox() As System.Windows.Forms.TextBox
        ' Returned still hidden; set Visible to show the scrolling multiline box.
        Return _urlTextBox
    End Function

    Friend ReadOnly Property Button2 As System.Windows.Forms.Button
        Get
            Return button_OK
        End Get
    End Property

    Friend ReadOnly Property Button12 As System.Windows.Forms.Button
        Get
            Return button_OK
        End Get
    End Property

    Friend ReadOnly Property CopyButton As System.Windows.Forms.Button
        Get
            Return button_OK
        End Get
    End Property

    Friend Function GetActionButton05() As System.Windows.Forms.Button
        Return button_OK
    End Function

    Private Sub button_OK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button_OK.Click
        ' Every button alias leads here, so a click always closes the window.
        Me.Close()
    End Sub
End Class
