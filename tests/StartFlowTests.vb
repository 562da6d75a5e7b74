''' <summary>
''' Runs the vendor's licence-server stand-in on the port that src/app.config and the SignInUrl
''' setting name, and keeps the request lines it logs.
''' </summary>
Public Class VendorServerFixture
    Implements IDisposable
    ''' <summary>
    ''' Filled from the output thread by the handler below, so every read or clear elsewhere locks
    ''' this list; a test sees only the lines that arrived after its constructor cleared it.
    ''' </summary>
    Public ReadOnly Requests As New List(Of String)
    Private ReadOnly _server As System.Diagnostics.Process

    Public Sub New()
        ' The server executable is found relative to the test run's startup folder and given port
        ' 8081; the added quotes keep a path with spaces as one argument.
        Dim info As New System.Diagnostics.ProcessStartInfo("mono", """" & Application.StartupPath & "/../../../../stubs/VendorServer/bin/Debug/net48/VendorServer.exe" & """ 8081")
        ' Shell execution has to be off for standard output to be redirected.
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        _server = System.Diagnostics.Process.Start(info)
        AddHandler _server.OutputDataReceived, Sub(s, e)
                                                   SyncLock Requests
                                                       If e.Data IsNot Nothing Then Requests.Add(e.Data)
                                                   End SyncLock
                                               End Sub
        ' Asynchronous reading starts after the handler is attached, so each printed line raises
        ' OutputDataReceived and lands in Requests.
        _server.BeginOutputReadLine()
        ' Waits up to about five seconds for a line containing "refusing", which is taken as the
        ' server's ready signal.
        WaitFor("refusing")
    End Sub

    ''' <summary>
    ''' Polls every 100 ms for at most 50 rounds, about five seconds, returning True once any logged
    ''' line contains the text and False after the last round; the lock is released before sleeping
    ''' so the handler can keep adding lines.
    ''' </summary>
    Public Function WaitFor(ByVal text As String) As Boolean
        For i = 1 To 50
            SyncLock Requests
                If Requests.Any(Function(r) r.Contains(text)) Then Return True
            End SyncLock
            Thread.Sleep(100)
        Next
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _server.Kill()
        _server.Dispose()
    End Sub
End Class

Public Class StartFlowTests
    Implements IClassFixture(Of VendorServerFixture)
    Private ReadOnly _server As VendorServerFixture

    ''' <summary>
    ''' xUnit shares one fixture across this class but builds a new test instance per test, so
    ''' clearing here gives each test an empty request log.
    ''' </summary>
    Public Sub New(ByVal server As VendorServerFixture)
        _server = server
        SyncLock server.Requests
            server.Requests.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' The 300 ms pause gives any request a form might have sent time to be logged before the log
    ''' is asserted empty.
    ''' </summary>
    Private Sub NothingSent()
        Thread.Sleep(300)
        Assert.Empty(_server.Requests)
    End Sub

    ''' <summary>
    ''' Shows a new login form, fills all three inputs and clicks the button; the caller owns the
    ''' returned form and must dispose it.
    ''' </summary>
    Private Function SignIn(ByVal user As String, ByVal password As String, ByVal remember As Boolean) As login
        Dim form As New login()
        form.Show()
        form._usernameBox.Text = user
        form._passwordBox.Text = password
        form._rememberCheckBox.Checked = remember
        form._loginButton.PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub WelcomeButtonsOpenLoginAndRegistration()
        Using welcome As New Form5()
            welcome.Show()
            welcome.GetLoginButton.PerformClick()
            ' The login button should hide the welcome form and show a login form, but no
            ' registration form.
            Assert.False(welcome.Visible)
            Assert.True(Application.OpenForms.OfType(Of login)().Any(Function(f) f.Visible))
            Assert.False(Application.OpenForms.OfType(Of RegistrationForm)().Any(Function(f) f.Visible))
            welcome.Show()
            welcome.GetRegisterButton.PerformClick()
            Assert.True(Application.OpenForms.OfType(Of RegistrationForm)().Any(Function(f) f.Visible))
        End Using
        ' Forms opened by the buttons are not disposed by the Using block, so they are hidden to
        ' keep later visibility checks from seeing them.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            f.Hide()
        Next
    End Sub

    <Fact>
    Public Sub RegistrationStopsAtABadBoxAndSendsNothing()
        Using reg As New RegistrationForm()
            reg.Show()
            ' Only the first password box is filled, and with letters, so validation should stop
            ' with a message before any request is made.
            reg.TextBox1.Text = "12ab56"
            reg.Button1.PerformClick()
            Assert.Equal("密码二中含有特殊字符", reg.Label11.Text)
        End Using
        NothingSent()
    End Sub

    <Fact>
    Public Sub RegistrationShowsTheLicenceServersRefusal()
        Using reg As New RegistrationForm()
            reg.Show()
            ' All six boxes hold values meant to pass the form's own checks, so the request
            ' reaches the server and its refusal shows in Label11.
            reg.TextBox1.Text = "123456"
            reg.TextBox2.Text = "654321"
            reg.TextBox3.Text = "654321"
            reg.TextBox4.Text = "12345"
            reg.TextBox5.Text = "name@host.tld"
            reg.TextBox6.Text = "13800000000"
            reg.Button1.PerformClick()
            Assert.Contains("Refused", reg.Label11.Text)
        End Using
        Assert.True(_server.WaitFor("POST http://www.promo.example/service/CooperationAction.do"))
    End Sub

    <Theory>
    <InlineData("name@host.tld", True)>
    <InlineData("name@host", False)>
    <InlineData("namehost.tld", False)>
    Public Sub EmailCheck(ByVal email As String, ByVal valid As Boolean)
        Using reg As New RegistrationForm()
            ' The check is private, so it is found by reflection and invoked with one string; the
            ' boxed Boolean it returns is compared with the expected result.
            Dim check = GetType(RegistrationForm).GetMethod("isRightEmailAccount", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance)
            Assert.Equal(valid, check.Invoke(reg, {email}))
        End Using
    End Sub

    <Fact>
    Public Sub EnterWithAnEmptyPasswordIsRefusedWithoutSending()
        Using form As New login()
            form.Show()
            form._usernameBox.Text = "alice"
            form._passwordBox.Text = ""
            ' Calls the protected OnKeyDown of the password box through reflection to simulate
            ' pressing Enter.
            GetType(Control).GetMethod("OnKeyDown", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).Invoke(form._passwordBox, {New KeyEventArgs(Keys.Enter)})
            Assert.Equal("用户名和密码不能为空", form._statusLabel.Text)
        End Using
        NothingSent()
    End Sub

    <Theory>
    <InlineData("alice")>
    <InlineData("张三")>
    Public Sub SignInShowsTheRefusalAndNoMainWindow(ByVal user As String)
        ' Runs with an ASCII and a non-ASCII user name.
        Using form = SignIn(user, "secret", False)
            Assert.Contains("Refused", form._statusLabel.Text)
            Assert.True(form.Visible)
        End Using
        ' A refused sign-in should keep the login form visible and open no main window.
        Assert.False(Application.OpenForms.OfType(Of Form1)().Any())
        Assert.True(_server.WaitFor("LoginAction.do"))
    End Sub

    <Fact>
    Public Sub RememberedPasswordComesBackUntilUnticked()
        ' Ticking remember should store the credentials even though the server refuses.
        SignIn("alice", "secret", True).Dispose()
        Using again As New login()
            again.Show()
            Assert.Equal("alice", again._usernameBox.Text)
            Assert.Equal("secret", again._passwordBox.Text)
            ' Unticking and clicking again should clear what was stored, so the third form opens
            ' with both boxes empty.
            again._rememberCheckBox.Checked = False
            again._loginButton.PerformClick()
        End Using
        Using last As New login()
            last.Show()
            Assert.Equal("", last._usernameBox.Text & last._passwordBox.Text)
        End Using
    End Sub
End Class
