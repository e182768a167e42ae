' Stand-in for ixriro_procress.exe, a helper program of galsaNia's maker that is not part of this
' project. galsaNia writes it from My.Resources beside itself, starts it, embeds its window into
' Panel2 (the strip beside "... bitte warten") and kills it by process name. This stand-in shows
' a borderless window of Panel2's size with a marquee progress bar, in the screen's bottom right
' corner, where it covers nothing of the main window.
Module ixriro_procress

    Sub Main()
        ' Under Mono every managed program's process is named after the runtime (mono-sgen), so
        ' galsaNia would not find this helper by name. It runs itself again through a copy of the
        ' runtime file named ixriro_procress.
        If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso
           Path.GetFileName(Process.GetCurrentProcess().MainModule.FileName) <> "ixriro_procress" Then
            Dim exe As String = GetType(ixriro_procress).Assembly.Location
            Dim runtime As String = Path.Combine(Path.GetDirectoryName(exe), "ixriro_procress")
            If Not File.Exists(runtime) Then File.Copy("/proc/self/exe", runtime)
            Process.Start(New ProcessStartInfo(runtime, """" & exe & """") With {.UseShellExecute = False})
            Return
        End If

        Dim fenster As New Form With {.FormBorderStyle = FormBorderStyle.None, .ShowInTaskbar = False,
                                      .StartPosition = FormStartPosition.Manual, .Size = New Size(209, 10)}
        Dim bereich As Rectangle = Screen.PrimaryScreen.WorkingArea
        fenster.Location = New Point(bereich.Right - fenster.Width, bereich.Bottom - fenster.Height)
        fenster.Controls.Add(New ProgressBar With {.Style = ProgressBarStyle.Marquee, .Dock = DockStyle.Fill})
        Application.Run(fenster)
    End Sub

End Module
