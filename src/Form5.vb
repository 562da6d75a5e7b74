'登入窗体
Partial Public Class Form5
    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows login.htm from the startup folder, then centres the form on the primary screen.
        GetContentBrowser.Navigate(Application.StartupPath & "\login.htm")
        Me.Left = Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2
        Me.Top = Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2
    End Sub
    Private Sub LoginButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetLoginButton.Click
        ' Hiding instead of closing keeps this form alive for the login form to reuse.
        Me.Hide()
        login.Show()
    End Sub

    Private Sub RegisterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetRegisterButton.Click
        ' Registration follows the same hide-then-show pattern as login.
        Me.Hide()
        RegistrationForm.Show()
    End Sub

End Class
