' Stand-in for the download host in Form1.vb's jar address, which can't be reached from here.
' An HTTP proxy on 127.0.0.1 only: it answers GET http://HOST/PATH with the bytes of the file FOLDER/HOST/PATH,
' and 404 where there is none, and prints each request line it gets.
' Start: DownloadHost PORT FOLDER, then run the program with http_proxy=http://127.0.0.1:PORT
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module DownloadHost
    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Listening on " & listener.LocalEndpoint.ToString())
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim request = reader.ReadLine()
                Console.WriteLine(request)
                Do While reader.ReadLine() <> ""
                Loop
                Dim target As New Uri(request.Split(" "c)(1))
                Dim local = Path.Combine(args(1), target.Host & Uri.UnescapeDataString(target.AbsolutePath))
                Dim found = File.Exists(local)
                Dim body = If(found, File.ReadAllBytes(local), Encoding.ASCII.GetBytes("Not Found"))
                Dim head = Encoding.ASCII.GetBytes(If(found, "HTTP/1.1 200 OK", "HTTP/1.1 404 Not Found") & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module
