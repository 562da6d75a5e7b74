' Tests Form2, Form3 and Form4 away from the main window: Form3's load with and without a stored
' account, its POST helper, option groups that enable or clear their boxes, the clipboard menus,
' the private URL encoders and Form4's page fetch. Private members are reached by reflection:
' Press raises the protected OnClick, Field reads a non-public property that holds a control, and
' methods are looked up by name. xUnit gives all tests in the class one shared
' VendorServerFixture, whose WaitFor confirms that a request arrived. In the clipboard tests each
' paste depends on the copy or cut just before it, so the steps run in order.
Imports System.Reflection

Public Class FormsJobTests
    Implements IClassFixture(Of VendorServerFixture)
    Private ReadOnly _server As VendorServerFixture

    Public Sub New(ByVal server As VendorServerFixture)
        ' xUnit passes the class's shared fixture in through the constructor.
        _server = server
    End Sub

    ' Raises the control's Click as a press of the mouse does, on whichever tab page it stands.
    Private Shared Sub Press(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    Private Shared Function Field(ByVal f As Form, ByVal name As String) As Control
        ' Looks up a non-public instance property by name; if no such property exists, GetProperty
        ' returns Nothing and the GetValue call throws.
        Return f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    <Fact>
    Public Sub Form3LoadHidesTheAccountButtonsWhenNoAccountIsStoredAndLogsAFailedLoad()
        Query("config\config.mdb", "delete from config")
        ' Both tables are emptied, so the first load sees no account and any log row must come
        ' from the second load.
        Query("config\log.mdb", "delete from log")
        Dim f As New Form3
        f.Show()
        ' With no account, the account label and its button stay hidden and nothing is logged.
        Assert.False(f.GetLabel7().Visible)
        Assert.False(f.GetButton1().Visible)
        Assert.Equal("", Query("config\log.mdb", "select fromwhere from log"))
        f.Close()
        ' A stored account asks for the serial service's time first; its address is hidden, so
        ' the load stops there and logs it.
        Query("config\config.mdb", "insert into config values ('a@b.c', 'pw', 'user1', '1')")
        ' A new Form3 is needed because the account is read during load.
        f = New Form3
        f.Show()
        Assert.Equal("a@b.c", f.GetInputTextBox12().Text)
        ' Exactly one log row, with fromwhere 'Form3'.
        Assert.Equal("Form3|", Query("config\log.mdb", "select fromwhere from log"))
        f.Close()
    End Sub

    <Fact>
    Public Sub Form3PostRequestReachesTheSerialServiceAndBringsBackItsRefusal()
        ' PostRequest is a private Shared method, so it is found with the Static flag and invoked
        ' with Nothing as its target. The arguments are the address, an empty second argument, the
        ' charset, the form body and a cookie container.
        Dim post = GetType(Form3).GetMethod("PostRequest", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim reply As String = post.Invoke(Nothing, New Object() {"http://www.serialservice.example/serialnumber/index.php/home/index/regtjymail/yzmpin/", "", "utf-8", "key=abc", New Net.CookieContainer})
        ' The reply must contain a result element without 'True', and the fixture must have
        ' recorded a request under 'serialservice'.
        Assert.Contains("<result>", reply)
        Assert.DoesNotContain("True", reply)
        Assert.True(_server.WaitFor("serialservice"))
    End Sub

    <Fact>
    Public Sub Form3OptionGroupEnablesItsBoxesWhenTickedAndClearsThemWhenNot()
        Query("config\config.mdb", "delete from config")
        Dim f As New Form3
        f.Show()
        f.NotifyCheckBox().Checked = True
        ' Text typed while the group is enabled lets the untick be seen clearing it.
        f.GetInputBox06().Text = "x"
        Assert.True(f.GetInputBox06().Enabled And f.GetInputBox07().Enabled And f.SubmitButton().Enabled)
        f.NotifyCheckBox().Checked = False
        Assert.False(f.GetInputBox06().Enabled Or f.GetInputBox07().Enabled Or f.SubmitButton().Enabled)
        Assert.Equal("", f.GetInputBox06().Text)
        ' Unticking also paints the second box the gray 240,240,240.
        Assert.Equal(Drawing.Color.FromArgb(240, 240, 240), f.GetInputBox07().BackColor)
        f.Close()
    End Sub

    <Fact>
    Public Sub ClipboardMenusCutAndPasteTheSelectionOfTheirBox()
        Query("config\config.mdb", "delete from config")
        Dim f3 As New Form3
        f3.Show()
        Dim log As TextBox = f3.GetLogTextBox()
        log.Text = "abcdef"
        log.Select(1, 2)
        ' Item 3 of the log box's menu cuts: with 'bc' selected, 'abcdef' becomes 'adef' and 'bc'
        ' goes to the clipboard.
        log.ContextMenuStrip.Items(3).PerformClick()
        Assert.Equal("adef", log.Text)
        f3.Close()
        Dim f4 As New Form4
        f4.Show()
        Dim box As TextBox = f4.ContentTextBox()
        box.Text = "xyz"
        box.Select(3, 0)
        ' Item 1 pastes at the caret; Form4's paste reads the 'bc' cut from Form3, so both halves
        ' share the system clipboard and must run in this order.
        box.ContextMenuStrip.Items(1).PerformClick()
        Assert.Equal("xyzbc", box.Text)
        f4.Close()
    End Sub

    <Fact>
    Public Sub CopyAndCutWithNothingSelectedKeepTheClipboard()
        Query("config\config.mdb", "delete from config")
        Dim f3 As New Form3, f4 As New Form4
        f3.Show()
        f4.Show()
        For Each box As TextBox In {f3.GetLogTextBox(), f4.ContentTextBox()}
            box.Text = "abcdef"
            box.Select(1, 2)
            ' Trace: item 0 copies 'bc'. After Select(6, 0) nothing is selected, so the copy and
            ' the cut (item 3) must leave 'bc' on the clipboard. The paste then appends it, giving
            ' 'abcdefbc'.
            box.ContextMenuStrip.Items(0).PerformClick()
            box.Select(6, 0)
            box.ContextMenuStrip.Items(0).PerformClick()
            box.ContextMenuStrip.Items(3).PerformClick()
            box.ContextMenuStrip.Items(1).PerformClick()
            Assert.Equal("abcdefbc", box.Text)
        Next
        f3.Close()
        f4.Close()
    End Sub

    ' The forms' URL encoders: two-digit escapes for control characters, and UTF-8 taken from
    ' the character's code point (the GBK encoders keep Asc's double-byte code).
    <Fact>
    Public Sub EncodersWriteTwoDigitEscapesAndUtf8FromTheCodePoint()
        ' Looks up a private instance method by name and calls it with one string.
        Dim encode = Function(f As Form, name As String, text As String) CStr(f.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {text}))
        Dim f2 As New Form2, f3 As New Form3, f4 As New Form4
        ' Control characters become two-digit escapes: tab %09, LF %0A and character 11 %0B.
        Assert.Equal("a%09b%0A%0B%B0%A1", encode(f2, "UrlEncode2", "a" & vbTab & "b" & vbLf & Chr(11) & "啊"))
        ' Form2's UTF-8 encoder writes bare hex pairs without '%': tab gives 09, character 11
        ' gives 0B, then the character's UTF-8 bytes.
        Assert.Equal("a090BE4B8AD", encode(f2, "UrlEncodeUtf8", "a" & vbTab & Chr(11) & "中"))
        Assert.Equal("a%0A%0Bb", encode(f3, "EncodeUrlKeepingDots", "a" & vbLf & Chr(11) & "b"))
        Assert.Equal("a%0A%0Bb", encode(f3, "EncodeUrlComponent", "a" & vbLf & Chr(11) & "b"))
        ' Each of the last two characters becomes three escaped UTF-8 bytes.
        Assert.Equal("%09%0B%E4%B8%AD%E0%A4%95", encode(f3, "UrlEncodeText", vbTab & Chr(11) & "中क"))
        ' Form4's encoders escape CR and LF separately, as %0D%0A.
        Assert.Equal("a%0D%0A%0Bb", encode(f4, "EncodeUrlWithDot", "a" & vbCrLf & Chr(11) & "b"))
        Assert.Equal("a%0D%0A%0Bb", encode(f4, "EncodeUrl", "a" & vbCrLf & Chr(11) & "b"))
        Assert.Equal("a%0D%0A%0Bb%E4%B8%AD%E0%A4%95", encode(f4, "UrlEncodeUtf8", "a" & vbCrLf & Chr(11) & "b中क"))
        f2.Dispose()
        f3.Dispose()
        f4.Dispose()
    End Sub

    <Fact>
    Public Sub Form4FieldGroupsFollowTheirCheckBoxes()
        Dim f As New Form4
        f.Show()
        f.GetOptionCheck3().Checked = True
        f.GetOptionCheck3().Checked = False
        ' Ticking and then unticking must leave the group disabled, so the handler acts on both
        ' changes.
        Assert.False(f.GetInputBox7().Enabled Or f.GetActionButton3().Enabled)
        f.GetCheckBox5().Checked = True
        f.GetCheckBox5().Checked = False
        Assert.False(f.GetTextBox8().Enabled Or f.GetTextBox9().Enabled)
        ' The second group's guard returns on True: it runs all the same.
        f.GetOptionCheck2().Checked = True
        Assert.True(f.GetInputBox4().Enabled And f.GetActionButton2().Enabled)
        f.GetOptionCheck2().Checked = False
        Assert.False(f.GetInputBox4().Enabled Or f.GetInputBox5().Enabled Or f.GetActionButton2().Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Form2FindSelectsTheTextInTheRulesOrShowsTheStatusWindow()
        Dim f As New Form2
        f.Show()
        f.GetRichTextBox().Text = "hello world"
        ' The second argument is the search text; 'world' is present, so it ends up selected.
        Dialogs.AnswerNext(DialogResult.OK, "world")
        Press(f._findButton)
        Assert.Equal("world", f.GetRichTextBox().SelectedText)
        ' Counting formstatus windows before and after shows that a search with no match opens
        ' exactly one more.
        Dim shown As Integer = Application.OpenForms.OfType(Of formstatus)().Count()
        Dialogs.AnswerNext(DialogResult.OK, "absent")
        Press(f._findButton)
        Assert.Equal(shown + 1, Application.OpenForms.OfType(Of formstatus)().Count())
        f.Close()
    End Sub

    <Fact>
    Public Sub Form4TemplatesGoInAtTheCaretAndTheBoxesCopyEachOther()
        Dim f As New Form4
        f.Show()
        f.GetAmountBox().Text = "ab"
        ' The caret sits between 'a' and 'b', and the image template goes in there.
        f.GetAmountBox().Select(1, 0)
        Press(Field(f, "_imageTemplateButton"))
        Assert.Equal("a[Img]此处输入图片地址[/Img]b", f.GetAmountBox().Text)
        ' A box longer than 32767 characters takes a template too.
        f.GetAmountBox().Text = New String("x"c, 40000)
        ' With the caret at 40000, the template must land at the very end.
        f.GetAmountBox().Select(40000, 0)
        Press(Field(f, "_imageTemplateButton"))
        Assert.EndsWith("x[Img]此处输入图片地址[/Img]", f.GetAmountBox().Text)
        f.GetTextBox1().Text = "target"
        ' The button copies TextBox1 into InputBox9.
        Press(Field(f, "_toTargetButton"))
        Assert.Equal("target", f.GetInputBox9().Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Form4FetchesThePageAndCutsTheTextBetweenTheMarkers()
        Dim listener As New Net.HttpListener
        ' A local HttpListener answers every request with the same page and counts the requests in
        ' served.
        listener.Prefixes.Add("http://127.0.0.1:8741/")
        listener.Start()
        Dim served As Integer = 0
        Dim server As New Thread(Sub()
                                     ' GetContext blocks until a request arrives. When
                                     ' listener.Stop runs at the end, GetContext throws and the
                                     ' empty Catch ends the thread.
                                     Try
                                         Do
                                             Dim c = listener.GetContext()
                                             served += 1
                                             Dim page = Text.Encoding.UTF8.GetBytes("<html><b>start</b>found text<i>end</i></html>")
                                             c.Response.OutputStream.Write(page, 0, page.Length)
                                             c.Response.Close()
                                         Loop
                                     Catch
                                     End Try
                                 End Sub)
        ' A background thread still blocked in GetContext cannot keep the test process running.
        server.IsBackground = True
        server.Start()
        Dim f As New Form4
        f.Show()
        f.GetFifthTextBox().Text = "http://127.0.0.1:8741/page"
        f.GetTextBox8().Text = "<b>start</b>"
        Press(f.GetButton12())
        ' With only the start marker given, the press must not fetch the page at all.
        Assert.Equal(0, served)
        f.GetTextBox9().Text = "<i>end</i>"
        Press(f.GetButton12())
        ' With both markers given, the text between them, 'found text', lands in the third box
        ' after exactly one request.
        Assert.Equal("found text", f.GetThirdTextBox().Text)
        Assert.Equal(1, served)
        f.Close()
        listener.Stop()
    End Sub
End Class
