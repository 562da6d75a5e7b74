' Stand-in for the vendor's licence/account server: registration (CooperationAction.do), the
' sign-in and Form3's serial service. That server binds accounts to machines, so this stand-in
' always refuses: every request, whatever its path, gets the same refusal in the reply format the
' program parses (text between <result> and </result>), never "True".
' The program reaches it as an HTTP proxy (app.config system.net/defaultProxy), so request lines
' carry absolute URLs for the vendor's hosts, which Mono's HttpListener rejects ("Invalid host"):
' hence a TcpListener on 127.0.0.1 with a minimal HTTP/1.1 reader. Each request line is logged.
' Start: mono VendorServer.exe [port]   (default 8081)
Module VendorServer
    Const Refusal As String = "False<result>Refused: the licence server grants no account to this machine.</result>"

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8081)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("VendorServer refusing on 127.0.0.1:" & port)
        Do
            ThreadPool.QueueUserWorkItem(AddressOf Serve, listener.AcceptTcpClient())
        Loop
    End Sub

    Private Sub Serve(ByVal state As Object)
        Dim client As TcpClient = state
        Try
            Dim stream As NetworkStream = client.GetStream()
            Console.WriteLine(ReadLine(stream))
            Dim length As Integer = 0
            Dim header As String = ReadLine(stream)
            Do While header <> ""
                If header.StartsWith("Content-Length:", StringComparison.OrdinalIgnoreCase) Then length = CInt(header.Substring(15).Trim())
                If header.StartsWith("Expect:", StringComparison.OrdinalIgnoreCase) Then Send(stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
                header = ReadLine(stream)
            Loop
            Dim body(Math.Max(length, 1) - 1) As Byte
            Dim read As Integer = 0
            Do While read < length
                Dim n As Integer = stream.Read(body, read, length - read)
                If n <= 0 Then Exit Do
                read += n
            Loop
            Send(stream, "HTTP/1.1 200 OK" & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & "Content-Length: " & Refusal.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & Refusal)
        Catch ex As Exception
            Console.WriteLine("error: " & ex.Message)
        Finally
            client.Close()
        End Try
    End Sub

    Private Function ReadLine(ByVal stream As Stream) As String
        Dim line As New StringBuilder()
        Dim b As Integer = stream.ReadByte()
        Do While b >= 0 AndAlso b <> 10
            If b <> 13 Then line.Append(ChrW(b))
            b = stream.ReadByte()
        Loop
        Return line.ToString()
    End Function

    Private Sub Send(ByVal stream As Stream, ByVal text As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(text)
        stream.Write(bytes, 0, bytes.Length)
    End Sub
End Module
