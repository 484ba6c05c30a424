' Stand-in for the SIMS server, which is another program: it serves /newsims/, a page with a title
' that links a stylesheet, and the stylesheet, on the port given on its command line (default 80),
' and every 2 seconds announces itself with the datagram "127.0.0.1:PORT" to 127.0.0.1, UDP port 8587.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module Server
    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 80)
        Serve(port)
        Console.WriteLine("Serving http://127.0.0.1:" & port & "/newsims/")
        Dim announcer As New UdpClient()
        Dim data As Byte() = Encoding.ASCII.GetBytes("127.0.0.1:" & port)
        Do
            announcer.Send(data, data.Length, "127.0.0.1", 8587)
            Threading.Thread.Sleep(2000)
        Loop
    End Sub

    Public Function Serve(ByVal port As Integer) As HttpListener
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Dim worker As New Threading.Thread(Sub() Answer(listener))
        worker.IsBackground = True
        worker.Start()
        Return listener
    End Function

    Private Sub Answer(ByVal listener As HttpListener)
        Do While listener.IsListening
            Try
                Dim context As HttpListenerContext = listener.GetContext()
                Dim body As String = "Not found"
                context.Response.StatusCode = 404
                If context.Request.Url.AbsolutePath = "/newsims/" Then
                    body = "<html><head><title>SIMS server stand-in</title><link rel=""stylesheet"" href=""style.css""></head><body></body></html>"
                    context.Response.StatusCode = 200
                ElseIf context.Request.Url.AbsolutePath = "/newsims/style.css" Then
                    body = "body { background: white; }"
                    context.Response.StatusCode = 200
                End If
                Dim data As Byte() = Encoding.UTF8.GetBytes(body)
                context.Response.OutputStream.Write(data, 0, data.Length)
                context.Response.Close()
            Catch ex As Exception
                'Stopped listening
            End Try
        Loop
    End Sub
End Module
