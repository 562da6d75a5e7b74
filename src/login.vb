' Designer half of a login form with username and password boxes, login and exit buttons, a
' remember checkbox, and a status label that starts empty. InitializeComponent creates and places
' every control, masks the password with ChrW(42) ('*'), and loads the background image and icon
' from the form's resources.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class login
    Inherits System.Windows.Forms.Form

    Public pbweb As String
    ''' <summary>
    ''' Field initializers run before the constructor body, so this instance exists before any
    ''' control is created.
    ''' </summary>
    Private _pcInfoProvider As New getpcinfo

    ''' <summary>
    ''' Controls are Nothing until InitializeComponent runs, so it must come first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' InitializeComponent never assigns _components, so it can be Nothing here.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private _components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(login))
        Me._usernameLabel = New System.Windows.Forms.Label()
        Me._passwordLabel = New System.Windows.Forms.Label()
        Me._usernameBox = New System.Windows.Forms.TextBox()
        Me._passwordBox = New System.Windows.Forms.TextBox()
        Me._loginButton = New System.Windows.Forms.Button()
        Me._cancelButton = New System.Windows.Forms.Button()
        Me._rememberCheckBox = New System.Windows.Forms.CheckBox()
        Me._statusLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        '_usernameLabel
        '
        Me._usernameLabel.AutoSize = True
        Me._usernameLabel.BackColor = System.Drawing.Color.Transparent
        Me._usernameLabel.Location = New System.Drawing.Point(32, 16)
        Me._usernameLabel.Name = "Label1"
        Me._usernameLabel.Size = New System.Drawing.Size(47, 12)
        Me._usernameLabel.TabIndex = 0
        Me._usernameLabel.Text = "用户名:"
        '
        '_passwordLabel
        '
        Me._passwordLabel.AutoSize = True
        Me._passwordLabel.BackColor = System.Drawing.Color.Transparent
        Me._passwordLabel.Location = New System.Drawing.Point(32, 46)
        Me._passwordLabel.Name = "Label2"
        Me._passwordLabel.Size = New System.Drawing.Size(41, 12)
        Me._passwordLabel.TabIndex = 1
        Me._passwordLabel.Text = "密码:"
        '
        '_usernameBox
        '
        Me._usernameBox.Location = New System.Drawing.Point(85, 13)
        Me._usernameBox.Name = "TextBox1"
        Me._usernameBox.Size = New System.Drawing.Size(156, 21)
        Me._usernameBox.TabIndex = 2
        '
        '_passwordBox
        '
        Me._passwordBox.Location = New System.Drawing.Point(85, 40)
        Me._passwordBox.Name = "TextBox2"
        Me._passwordBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me._passwordBox.Size = New System.Drawing.Size(156, 21)
        Me._passwordBox.TabIndex = 3
        '
        '_loginButton
        '
        Me._loginButton.Location = New System.Drawing.Point(60, 92)
        Me._loginButton.Name = "Button1"
        Me._loginButton.Size = New System.Drawing.Size(75, 23)
        Me._loginButton.TabIndex = 4
        Me._loginButton.Text = "登陆"
        Me._loginButton.UseVisualStyleBackColor = True
        '
        '_cancelButton
        '
        Me._cancelButton.Location = New System.Drawing.Point(167, 92)
        Me._cancelButton.Name = "Button2"
        Me._cancelButton.Size = New System.Drawing.Size(75, 23)
        Me._cancelButton.TabIndex = 5
        Me._cancelButton.Text = "退出"
        Me._cancelButton.UseVisualStyleBackColor = True
        '
        '_rememberCheckBox
        '
        Me._rememberCheckBox.AutoSize = True
        Me._rememberCheckBox.BackColor = System.Drawing.Color.Transparent
        Me._rememberCheckBox.Location = New System.Drawing.Point(85, 70)
        Me._rememberCheckBox.Name = "CheckBox1"
        Me._rememberCheckBox.Size = New System.Drawing.Size(72, 16)
        Me._rememberCheckBox.TabIndex = 6
        Me._rememberCheckBox.Text = "记住密码"
        Me._rememberCheckBox.UseVisualStyleBackColor = False
        '
        '_statusLabel
        '
        Me._statusLabel.AutoSize = True
        Me._statusLabel.Location = New System.Drawing.Point(23, 123)
        Me._statusLabel.Name = "Label3"
        Me._statusLabel.Size = New System.Drawing.Size(0, 12)
        Me._statusLabel.TabIndex = 7
        '
        'login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(267, 143)
        Me.Controls.Add(Me._statusLabel)
        Me.Controls.Add(Me._rememberCheckBox)
        Me.Controls.Add(Me._cancelButton)
        Me.Controls.Add(Me._loginButton)
        Me.Controls.Add(Me._passwordBox)
        Me.Controls.Add(Me._usernameBox)
        Me.Controls.Add(Me._passwordLabel)
        Me.Controls.Add(Me._usernameLabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "login"
        Me.Text = "elravik"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Each control's Name keeps its designer default (for example "TextBox1"), so any lookup by
    ''' name must use those strings, not the field names.
    ''' </summary>
    Friend WithEvents _usernameLabel As System.Windows.Forms.Label
    Friend WithEvents _passwordLabel As System.Windows.Forms.Label
    Friend WithEvents _usernameBox As System.Windows.Forms.TextBox
    Friend WithEvents _passwordBox As System.Windows.Forms.TextBox
    Friend WithEvents _loginButton As System.Windows.Forms.Button
    Friend WithEvents _cancelButton As System.Windows.Forms.Button
    Friend WithEvents _rememberCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _statusLabel As System.Windows.Forms.Label
End Class
