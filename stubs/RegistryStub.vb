' Stand-in for the device registry server that VerifyUID asks for its list of authorised module
' UIDs. That list decides which blank modules may be initialised, a licence-type check, so this
' stand-in always refuses: every request gets an empty list. Mono's WebClient reaches it as the
' http_proxy on 127.0.0.1.
Imports System.Net
Imports System.Net.Sockets

Module RegistryStub
    Sub Run(port As Integer)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                Dim reader As New IO.StreamReader(stream)
                Console.WriteLine("registry: " & reader.ReadLine())
                While Not String.IsNullOrEmpty(reader.ReadLine())
                End While
                Dim answer = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: 0" & vbCrLf & vbCrLf)
                stream.Write(answer, 0, answer.Length)
            End Using
        Loop
    End Sub
End Module
