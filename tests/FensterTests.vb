Imports System.Net
Imports System.Net.Sockets

''' <summary>The helper started by the window's Load is left running by a test host: it ends here.</summary>
Public Class HilfsprogrammBeenden
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In Process.GetProcessesByName("ixriro_procress")
            p.Kill()
        Next
    End Sub
End Class

Public Class FensterTests
    Implements IClassFixture(Of HilfsprogrammBeenden)

    <Fact>
    Public Sub Start_gibt_Tabs_Spalten_und_Hilfsprogramm()
        Dim f = Fenster
        Assert.Equal({"Basics", "Cygwin", "ssh-Tunnel", "Hilfe/Info"}, f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(t) t.Text))
        Assert.Equal({"Nr", "Angelegt", "Protokoll", "Lokale Adresse", "Fremde Adresse", "Status"}, f.DGV.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name))
        ' timer_start looks the helper up by name two seconds after Load: a failed lookup shows a box.
        Assert.True(Warten(Function() Not f.timer_start.Enabled AndAlso Not Application.OpenForms.Cast(Of Form).Any(Function(b) b.Modal)))
        Assert.NotEmpty(Process.GetProcessesByName("ixriro_procress"))
    End Sub

    <Fact>
    Public Sub Pfad_suchen_nimmt_den_Teil_vor_cygwin_und_leert_einen_Pfad_ohne_cygwin()
        Dim f = Fenster
        Dim ordner = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(ordner, "C:\cygwin"))
        Beantwortet.Clear()
        Auf(Sub()
                f.TabControl1.SelectedIndex = 0
                f.TextBox1.Text = Path.Combine(ordner, "C:\cygwin")
                Antworten(DialogResult.OK)
                f.Button1.PerformClick()
            End Sub)
        Assert.Equal(Path.Combine(ordner, "C:"), f.pfadCygwin)

        Auf(Sub()
                f.TextBox1.Text = ordner
                Antworten(DialogResult.OK, DialogResult.OK)
                f.Button1.PerformClick()
            End Sub)
        Assert.Equal("", f.TextBox1.Text)
        Assert.Equal("Es ist nicht der Pfad 'cygwin' enthalten?", Beantwortet.Last())
        Directory.Delete(ordner, True)
    End Sub

    <Fact>
    Public Sub Ohne_Pfad_fuehrt_ein_Tab_zurueck_zu_Basics_und_zum_Ordnerdialog()
        Dim f = Fenster
        Beantwortet.Clear()
        Auf(Sub()
                f.TextBox1.Text = ""
                f.TabControl1.SelectedIndex = 2
                Antworten(DialogResult.OK, DialogResult.Cancel, DialogResult.OK)
                Klicken(f.TabControl1)
            End Sub)
        Assert.Equal(0, f.TabControl1.SelectedIndex)
        Assert.Equal("Wo ist CygWin auf Ihrem Computer installiert?", Beantwortet(0))
        Assert.Equal("Browse For Folder", Beantwortet(1))
    End Sub

    <Fact>
    Public Sub Hidden_versteckt_das_Fenster_im_Tray_und_das_Menue_holt_es_zurueck()
        Dim f = Fenster
        Beantwortet.Clear()
        Auf(Sub()
                f.TabControl1.SelectedIndex = 0
                Antworten(DialogResult.OK)
                f.RadioButton2.PerformClick()
            End Sub)
        Assert.False(f.Visible)
        Assert.True(f.NotifyIcon1.Visible)

        Auf(Sub() f.ToolStripMenuItem1.PerformClick())
        Assert.True(f.Visible)
        Assert.True(f.RadioButton1.Checked)
        Assert.False(f.NotifyIcon1.Visible)

        ' "galsaNia beenden" answered No keeps the program: Yes would end this test host.
        Auf(Sub()
                Antworten(DialogResult.No)
                f.GalsaNiaBeendenToolStripMenuItem.PerformClick()
            End Sub)
        Assert.Equal("Wollen Sie das Programm tatsächlich beenden?", Beantwortet.Last())
    End Sub

    <Fact>
    Public Sub Button2_kopiert_den_Key_in_die_Zwischenablage()
        Dim f = Fenster
        Dim kopiert As String = ""
        Auf(Sub()
                f.TabControl1.SelectedIndex = 1
                f.RichTextBox2.Text = "ssh-rsa AAAAB3NzaC1yc2E nutzer@rechner"
                Antworten(DialogResult.OK)
                f.Button2.PerformClick()
                kopiert = Clipboard.GetText()
            End Sub)
        Assert.Equal("ssh-rsa AAAAB3NzaC1yc2E nutzer@rechner", kopiert)
    End Sub

    <Fact>
    Public Sub Geloeschter_Key_leert_das_Feld()
        Dim f = Fenster
        Dim ordner = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(ordner)
        File.WriteAllText(Path.Combine(ordner, "id_rsa.pub"), "ssh-rsa AAAA")
        ' As key_holen points the watcher at the .ssh folder once it has shown the key.
        Auf(Sub()
                f.RichTextBox2.Text = "ssh-rsa AAAA"
                f.FSW_key.Path = ordner
                f.FSW_key.Filter = "id_rsa.pub"
                f.FSW_key.EnableRaisingEvents = True
            End Sub)
        File.Delete(Path.Combine(ordner, "id_rsa.pub"))
        Assert.True(Warten(Function() f.Label1.Text = "Key wurde gelöscht."))
        Assert.Equal("", f.RichTextBox2.Text)
        Directory.Delete(ordner)
    End Sub

    <Fact>
    Public Sub Groesseres_Fenster_laesst_den_Key_unter_Panel1_auf_dem_Tab()
        Dim f = Fenster
        Auf(Sub() f.Height += 30)
        Assert.True(f.TabPage2.ClientRectangle.Contains(f.RichTextBox2.Bounds), f.RichTextBox2.Bounds.ToString())
        Assert.True(f.RichTextBox2.Top > f.Panel1.Bottom)
    End Sub

    <Fact>
    Public Sub ssh_Tunnel_listet_die_Verbindungen_auf_Port_22()
        Dim f = Fenster
        Environment.SetEnvironmentVariable("PATH", Path.Combine(Stubs, "netstat", "bin") & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Dim server As New TcpListener(IPAddress.Loopback, 22)
        server.Start()
        Dim client As New TcpClient("127.0.0.1", 22)
        Dim gegenueber = server.AcceptTcpClient()
        Dim punkt As IPEndPoint = client.Client.LocalEndPoint
        Dim lokal = punkt.ToString()
        Dim zeile = Function(r As DataGridViewRow) CStr(r.Cells(3).Value) = lokal
        Auf(Sub()
                f.TextBox1.Text = "C:\cygwin"
                f.TabControl1.SelectedIndex = 2
                Klicken(f.TabControl1)
            End Sub)
        Assert.True(Warten(Function() Not f.Label4.Visible))
        Dim gefunden = f.DGV.Rows.Cast(Of DataGridViewRow).Single(zeile)
        Assert.Equal({"TCP", lokal, "127.0.0.1:22", "ESTABLISHED"}, Enumerable.Range(2, 4).Select(Function(i) CStr(gefunden.Cells(i).Value)))

        ' One class_netstat scanning again and again: the connection that stays, goes and comes
        ' back on the same port is listed while it is there, and each scan ends in anz.
        Dim liste As New SortedList, meldungen = 0
        Dim netstat As New class_netstat(liste)
        AddHandler netstat.anz, Sub(e) meldungen += 1
        Dim scannen = Sub(offen As Boolean)
                          netstat.holeVerbindungen()
                          Assert.Equal(offen, liste.Contains("TCP" & lokal & "127.0.0.1:22"))
                      End Sub
        scannen(True)
        scannen(True)

        ' Closed at once (RST), without TIME_WAIT: the next scan finds it no more.
        For Each s In {client.Client, gegenueber.Client}
            s.LingerState = New LingerOption(True, 0)
            s.Close()
        Next
        Auf(Sub() Klicken(f.TabControl1))
        Assert.True(Warten(Function() Not f.Label4.Visible))
        Assert.DoesNotContain(f.DGV.Rows.Cast(Of DataGridViewRow), zeile)

        scannen(False)
        client = New TcpClient(punkt)
        client.Connect(IPAddress.Loopback, 22)
        gegenueber = server.AcceptTcpClient()
        scannen(True)
        Assert.Equal(4, meldungen)
        server.Stop()
        client.Close()
        gegenueber.Close()
    End Sub

End Class
