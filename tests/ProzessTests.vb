Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

''' <summary>A refused trial and closing end the whole process with End: the program runs as a process of its own.</summary>
Public Class ProzessTests

    Private ReadOnly programm As String = Path.Combine(Basis, "WindowsApplication1.exe")

    <Fact>
    Public Sub Abgelaufener_Test_beendet_das_Programm_nach_der_Meldung()
        Dim frei As New TcpListener(IPAddress.Loopback, 0)
        frei.Start()
        Dim port = CType(frei.LocalEndpoint, IPEndPoint).Port
        frei.Stop()
        Dim server = Starten(Path.Combine(Stubs, "lizenzserver", "bin", "lizenzserver.exe"), port.ToString(), KeinServer)
        Try
            server.StandardOutput.ReadLine() ' Lizenzserver auf 127.0.0.1:port
            Dim p = Starten(programm, "", "http://127.0.0.1:" & port)
            Dim mac = server.StandardOutput.ReadLine()
            Assert.Contains(mac, NetworkInterface.GetAllNetworkInterfaces().Select(Function(n) "mac=" & n.GetPhysicalAddress().ToString()))
            Assert.NotEqual("mac=", mac)

            ' The refusal waits for its answer; then the program ends.
            OK_klicken()
            Assert.True(p.WaitForExit(20000))
        Finally
            server.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub Schliessen_beendet_das_Programm_und_das_Hilfsprogramm()
        Dim vorher = Fenster_mit_Namen("galsaNia")
        Dim p = Starten(programm, "", KeinServer)
        ' "Achtung! Sie brauchen eine Verbindung zum Internet."
        OK_klicken()
        Dim fenster As String() = {}
        Dim hilfsprogramm = Function() Process.GetProcessesByName("ixriro_procress").Any(Function(h) h.StartTime > p.StartTime)
        Assert.True(Bis(Function()
                            fenster = Fenster_mit_Namen("galsaNia").Except(vorher).ToArray()
                            Return fenster.Length > 0 AndAlso hilfsprogramm()
                        End Function))

        Schliessen(fenster.Single())
        Assert.True(p.WaitForExit(20000))
        ' A killed helper is left as a zombie until init reaps it.
        Assert.True(Bis(Function() Process.GetProcessesByName("ixriro_procress").Length = 0))
    End Sub

End Class
