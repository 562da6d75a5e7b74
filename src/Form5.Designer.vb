<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form5))
        Me.GetHostPanel = New System.Windows.Forms.Panel
        Me.GetContentBrowser = New System.Windows.Forms.WebBrowser
        Me.GetLoginButton = New System.Windows.Forms.Button
        Me.GetRegisterButton = New System.Windows.Forms.Button
        Me.GetHostPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'GetHostPanel
        '
        Me.GetHostPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GetHostPanel.Controls.Add(Me.GetContentBrowser)
        Me.GetHostPanel.Location = New System.Drawing.Point(2, 2)
        Me.GetHostPanel.Name = "Panel1"
        Me.GetHostPanel.Size = New System.Drawing.Size(339, 200)
        Me.GetHostPanel.TabIndex = 0
        '
        'GetContentBrowser
        '
        Me.GetContentBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GetContentBrowser.Location = New System.Drawing.Point(0, 0)
        Me.GetContentBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.GetContentBrowser.Name = "WebBrowser1"
        Me.GetContentBrowser.Size = New System.Drawing.Size(337, 198)
        Me.GetContentBrowser.TabIndex = 0
        '
        'GetLoginButton
        '
        Me.GetLoginButton.Location = New System.Drawing.Point(85, 215)
        Me.GetLoginButton.Name = "Button1"
        Me.GetLoginButton.Size = New System.Drawing.Size(60, 22)
        Me.GetLoginButton.TabIndex = 1
        Me.GetLoginButton.Text = "登录"
        Me.GetLoginButton.UseVisualStyleBackColor = True
        '
        'GetRegisterButton
        '
        Me.GetRegisterButton.Location = New System.Drawing.Point(180, 215)
        Me.GetRegisterButton.Name = "Button2"
        Me.GetRegisterButton.Size = New System.Drawing.Size(60, 22)
        Me.GetRegisterButton.TabIndex = 2
        Me.GetRegisterButton.Text = "注册"
        Me.GetRegisterButton.UseVisualStyleBackColor = True
        '
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(342, 244)
        Me.Controls.Add(Me.GetRegisterButton)
        Me.Controls.Add(Me.GetLoginButton)
        Me.Controls.Add(Me.GetHostPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form5"
        Me.Text = "欢迎使用【elravik】"
        Me.GetHostPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GetHostPanel As System.Windows.Forms.Panel
    Friend WithEvents GetContentBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents GetLoginButton As System.Windows.Forms.Button
    Friend WithEvents GetRegisterButton As System.Windows.Forms.Button
End Class
