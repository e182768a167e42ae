' Stand-in for the maker's licence server (incom_user.php), which can't be had here. galsaNia's
' class_checkip asks it for "ip|days" with this machine's MAC address; started with
' http_proxy=http://127.0.0.1:PORT, galsaNia's request reaches this server on PORT. It knows no
' licence and always refuses: every request gets the caller's address and -1 days. It prints the
' mac that each request asked for.
Module lizenzserver

    Sub Main(ByVal args As String())
        Dim server As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        server.Start()
        Console.WriteLine("Lizenzserver auf " & server.LocalEndpoint.ToString())
        Do
            Using client As TcpClient = server.AcceptTcpClient()
                Dim leser As New StreamReader(client.GetStream())
                ' Through a proxy the request line holds the whole URL: GET http://.../incom_user.php?mac=... HTTP/1.1
                Dim anfrage As String = leser.ReadLine()
                Do While leser.ReadLine() <> ""
                Loop
                Dim mac As String = anfrage.Split(" "c)(1)
                mac = If(mac.Contains("mac="), mac.Substring(mac.IndexOf("mac=") + 4), "")
                Console.WriteLine("mac=" & mac)

                Dim antwort As String = CType(client.Client.RemoteEndPoint, IPEndPoint).Address.ToString() & "|-1"
                Dim schreiber As New StreamWriter(client.GetStream())
                schreiber.Write("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/plain" & vbCrLf &
                                "Content-Length: " & antwort.Length & vbCrLf & vbCrLf & antwort)
                schreiber.Flush()
            End Using
        Loop
    End Sub

End Module
