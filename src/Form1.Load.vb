Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Shared WeiCodeArr
    Dim PcInfo As New getpcinfo
    ''' <summary>
    ''' The rule cipher is the machine-information helper's DERijdeal, under the name its callers use.
    ''' </summary>
    Private ReadOnly Property Cipher As getpcinfo
        Get
            Return PcInfo
        End Get
    End Property
    Dim StoredText As String

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The reader opens before the Try, so a missing Wei.txt throws out of this handler and is
        ' never written to the error database.
        Dim reader As New System.IO.StreamReader(Application.StartupPath & "/Data/Wei.txt", System.Text.Encoding.Default)
        Dim conn As New ADODB.Connection With {.Provider = "Microsoft.Jet.OLEDB.4.0"}
        Dim rs As New ADODB.Recordset
        Try
            formstatus.Show()
            formstatus.Label4.Left = (formstatus.Width - formstatus.Label4.Width) / 2
            StoredText = PcInfo.GetCpuID()
            If StoredText = "" Then StoredText = "DefaultCpuId"
            ' The provider comes from the connection's Provider property, so this string only
            ' needs the data source.
            conn.Open("Data Source=" & Application.StartupPath & "/Data/JiHuo.mdb")
            Dim sql As String = "select * From UserInfo"
            rs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim lvis As New ListViewItem
            ' Neither flag is set only while on a row, so an empty UserInfo table adds nothing.
            While rs.EOF = 0 And rs.BOF = 0
                lvis = GetResultList.Items.Add(rs.Fields("SNCode").Value)
                lvis.SubItems.Add(rs.Fields("Times").Value)
                lvis.SubItems.Add(rs.Fields("BDTimes").Value & "/天")
                If rs.Fields("InUse").Value = "False" Then rs.Fields("InUse").Value = "否" : lvis.SubItems.Add("启用") Else lvis.SubItems.Add(rs.Fields("InUse").Value)
                ' Subitems for null EndDate or InstallID are skipped, so a later value moves one
                ' column left.
                If Not IsDBNull(rs.Fields("EndDate").Value) Then lvis.SubItems.Add(rs.Fields("EndDate").Value)
                If Not IsDBNull(rs.Fields("InstallID").Value) Then lvis.SubItems.Add(rs.Fields("InstallID").Value)
                ' Every even-numbered row gets the light grey, e.g. the 2nd and 4th items.
                If GetResultList.Items.Count > 1 And GetResultList.Items.Count Mod 2 = 0 Then
                    GetResultList.Items.Item(GetResultList.Items.Count - 1).BackColor = Color.FromArgb(240, 240, 240)
                End If
                rs.MoveNext()
            End While
            rs.Close()
            conn.Close()
            Dim codes As String = ""
            ' Every line gains a trailing comma, so "a", "b" becomes "a,b," and Split leaves a
            ' final empty element. An empty file leaves WeiCodeArr unset.
            While reader.Peek > 0
                codes = codes & reader.ReadLine & ","
            End While
            If codes <> "" Then WeiCodeArr = Split(codes, ",")
            reader.Close()
            reader = Nothing
            ' For a 1920-wide screen and an 800-wide form, Left is 560.
            Me.Left = (Screen.PrimaryScreen.Bounds.Width / 2 - Me.Width / 2)
            Me.Top = (Screen.PrimaryScreen.Bounds.Height / 2 - Me.Height / 2)
            TabControl12.SelectedIndex = 0
            WebBrowser1.Navigate("http://www.uimaker.com/Uploads/image/20130412/20130412162340_62406.jpg")
            GetPreviewBrowser2.Navigate(Application.StartupPath & "/Data/Wei.htm")
            GetPreviewBrowser.Navigate("http://www.promo-site.example/322.html")
            LoadRecordCheckBoxes()
            LoadArticleCheckBoxes()
            LoadCheckBoxes()
            LoadCheckBoxesFromDatabase()
            LoadReplies()
            AdvanceClock()
            GetClockTimer.Enabled = True
            GetRefreshTimer.Enabled = True
            formstatus.Close()
            ' Every file in Images is deleted at each start. A missing folder throws here, so the
            ' colour settings below are skipped.
            Dim allfiles() As String = Directory.GetFiles(Application.StartupPath & "\Images")
            Dim myfile As String
            For Each myfile In allfiles
                System.IO.File.Delete(myfile)
            Next
            GetUrlTextBox.BackColor = Color.FromArgb(240, 240, 240)
            TextBox6.BackColor = Color.FromArgb(240, 240, 240)
            TextBox52.BackColor = Color.FromArgb(240, 240, 240)
            TextBox42.BackColor = Color.FromArgb(240, 240, 240)
            TextBox3.BackColor = Color.FromArgb(240, 240, 240)
            TextBox2.BackColor = Color.FromArgb(240, 240, 240)
            TextBox4.BackColor = Color.FromArgb(240, 240, 240)
            TextBox8.BackColor = Color.FromArgb(240, 240, 240)
            TextBox7.BackColor = Color.FromArgb(240, 240, 240)
            GetTitleTextBox.BackColor = Color.FromArgb(240, 240, 240)
            GetKeywordTextBox2.BackColor = Color.FromArgb(240, 240, 240)
            GetContentTextBox2.BackColor = Color.FromArgb(240, 240, 240)
            TextBox10.BackColor = Color.FromArgb(240, 240, 240)
            TextBox9.BackColor = Color.FromArgb(240, 240, 240)
            GetRunDateBox.BackColor = Color.FromArgb(240, 240, 240)
            GetRunTimeBox.BackColor = Color.FromArgb(240, 240, 240)
            GetPostDateBox.BackColor = Color.FromArgb(240, 240, 240)
            GetPostTimeBox.BackColor = Color.FromArgb(240, 240, 240)
            GetPrimaryButton.BackColor = Color.FromArgb(240, 240, 240)
        Catch ex As Exception
            If reader IsNot Nothing Then reader.Close()
            ' State 1 means open. The connection must be closed before it is reopened on
            ' Error.mdb.
            If conn.State = 1 Then conn.Close()
            ' If the error database fails to open or write, that exception leaves this handler.
            conn.Open("Provider=microsoft.jet.oledb.4.0;Data Source=" & Application.StartupPath & "/Data/Error.mdb")
            Dim sql As String = "select * From ErrList"
            rs.Open(sql, conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs.AddNew()
            rs.Fields("错误描述").Value = ex.Message
            rs.Fields("来源").Value = "加载主程序"
            rs.Fields("时间").Value = Now()
            rs.Update()
            rs.Close()
            conn.Close()
            ShowStatus("启动主程序发生内部错误：" & ex.Message)
        End Try
    End Sub
End Class
