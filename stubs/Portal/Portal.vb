' Stand-in for the PV-Log portal and the users' FreeSol/MellaNex data loggers:
' serves the files of a folder over HTTP on 127.0.0.1 (also as http_proxy for the portal's fixed host).
' Run: mono Portal.exe <port> <folder>
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Public Module Portal

    Sub Main(args As String())
        Dim port = CInt(args(0)), root = Path.GetFullPath(args(1))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Portal stand-in on port " & port & " serving " & root)
        Do
            Using client = listener.AcceptTcpClient(), stream = client.GetStream()
                Dim reader As New StreamReader(stream)
                ' Request line: GET /a/b.js HTTP/1.1, or as a proxy GET http://host/a/b.js HTTP/1.1
                Dim url As New Uri(New Uri("http://localhost/"), reader.ReadLine().Split(" "c)(1))
                While reader.ReadLine() <> ""
                End While
                Dim file = MapPath(root, url.AbsolutePath, Web.HttpUtility.ParseQueryString(url.Query)("File"))
                Dim body = If(System.IO.File.Exists(file), System.IO.File.ReadAllBytes(file), New Byte() {})
                Dim head = If(System.IO.File.Exists(file), "200 OK", "404 Not Found")
                Dim header = Text.Encoding.ASCII.GetBytes("HTTP/1.0 " & head & vbCrLf & "Content-Type: text/plain" & vbCrLf &
                    "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(header, 0, header.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub

    ' /Anlage/<id>.php?File=<name> gives <folder>/Anlage/<id>/<name>; any other path /a/b.js gives <folder>/a/b.js.
    Function MapPath(root As String, urlPath As String, fileName As String) As String
        Dim parts = Uri.UnescapeDataString(urlPath).Trim("/"c).Split("/"c)
        If parts.Length = 2 AndAlso parts(0) = "Anlage" AndAlso parts(1).EndsWith(".php") AndAlso fileName <> "" Then
            parts = {"Anlage", parts(1).Substring(0, parts(1).Length - 4), fileName}
        End If
        Return Path.Combine(root, String.Join(Path.DirectorySeparatorChar, parts))
    End Function

End Module
