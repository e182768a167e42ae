' Stand-in for Windows' netstat, which galsaNia's class_netstat starts and reads. Called without
' arguments, it prints this machine's TCP connections (no listening sockets) as Windows prints
' them: lines ended by CR LF, a blank line, "Active Connections", a blank line, the header, then
' one line a connection with numeric addresses and Windows' names of the states.
Module netstat

    Sub Main()
        Dim ausgabe As String = vbCrLf & "Active Connections" & vbCrLf & vbCrLf &
                                "  Proto  Local Address          Foreign Address        State" & vbCrLf
        For Each verbindung As TcpConnectionInformation In IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpConnections()
            If verbindung.State <> TcpState.Listen Then
                ' TimeWait -> TIME_WAIT, FinWait1 -> FIN_WAIT_1
                Dim status As String = Text.RegularExpressions.Regex.Replace(verbindung.State.ToString(), "(?<=.)([A-Z0-9])", "_$1").ToUpper()
                ausgabe &= "  TCP    " & Adresse(verbindung.LocalEndPoint).PadRight(23) &
                           Adresse(verbindung.RemoteEndPoint).PadRight(23) & status & vbCrLf
            End If
        Next
        Console.Write(ausgabe)
    End Sub

    Private Function Adresse(ByVal endpunkt As Net.IPEndPoint) As String
        If endpunkt.AddressFamily = Net.Sockets.AddressFamily.InterNetworkV6 Then
            Return "[" & endpunkt.Address.ToString() & "]:" & endpunkt.Port
        End If
        Return endpunkt.Address.ToString() & ":" & endpunkt.Port
    End Function

End Module
