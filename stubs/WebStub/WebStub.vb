' Stand-in for the web, not part of NetCheck: the program asks http://www.google.com/, which no
' machine here reaches. This small server answers every GET on a loopback port with 200 OK and an
' empty body. The program reaches it as its proxy, through the http_proxy environment variable
' (http_proxy=http://127.0.0.1:8080), with no change to its own code.
Public Module WebServer
    Sub Main(ByVal args As String())
        Dim port As Integer = 8080
        If args.Length > 0 Then port = CInt(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Answering every GET with 200 on 127.0.0.1:" & port)
        Serve(listener)
    End Sub

    ''' <summary>
    ''' Answers one connection after another until the listener is stopped.
    ''' </summary>
    Public Sub Serve(ByVal listener As TcpListener)
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                Exit Sub 'the listener was stopped
            End Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream)
                Dim request As String = reader.ReadLine()
                Dim header As String
                Do
                    header = reader.ReadLine()
                Loop Until String.IsNullOrEmpty(header)
                Dim status As String = "405 Method Not Allowed"
                If request IsNot Nothing AndAlso request.StartsWith("GET ") Then status = "200 OK"
                Dim answer As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & _
                    "Content-Length: 0" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(answer, 0, answer.Length)
            End Using
        Loop
    End Sub
End Module
