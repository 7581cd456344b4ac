' Stand-in for the vendor's licence server, which can't be had here. It always refuses: every
' request, whatever it asks, gets the answer "CONTACTSCLINIC" & RefusalText, the form in which the
' add-in's Register window shows a server's own message. Runs set http_proxy to
' http://127.0.0.1:PORT so that the add-in's request for the vendor's host reaches it.
Imports System.Net
Imports System.Net.Sockets
Imports System.IO

Public Module LicenceServer
    Public Const RefusalText As String = "Registration refused: this licence server accepts no registration."

    Sub Main(ByVal args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, If(args.Length > 0, CInt(args(0)), 8631))
        listener.Start()
        Console.WriteLine("Licence server stand-in on " & listener.LocalEndpoint.ToString())
        Serve(listener)
    End Sub

    ''' <summary>Answers every connection with the refusal until the listener is stopped.</summary>
    Public Sub Serve(ByVal listener As TcpListener)
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                Exit Sub
            End Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Dim reader As New StreamReader(stream)
                Do
                    Dim line As String = reader.ReadLine()
                    If String.IsNullOrEmpty(line) Then Exit Do
                Loop
                Dim body As Byte() = Text.Encoding.ASCII.GetBytes("CONTACTSCLINIC" & RefusalText)
                Dim head As Byte() = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/plain" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
