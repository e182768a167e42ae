Imports System.Runtime.InteropServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Opens the program's window as the program does, through its default instance
' My.Forms.sshControll, on a UI thread of its own, answers its boxes, and starts the program as a
' process of its own.
Friend Module Programm

    ''' <summary>Nothing reaches the maker's server: its address goes through a port where nothing listens.</summary>
    Friend Const KeinServer As String = "http://127.0.0.1:9"
    Friend ReadOnly Basis As String = AppDomain.CurrentDomain.BaseDirectory
    Friend ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(Basis, "..", "..", "..", "..", "stubs"))
    ''' <summary>What the boxes said that were answered, in order.</summary>
    Friend ReadOnly Beantwortet As New List(Of String)
    Private fensterUI As sshControll
    Private uhr As Windows.Forms.Timer

    Friend ReadOnly Property Fenster As sshControll
        Get
            If fensterUI Is Nothing Then
                Environment.SetEnvironmentVariable("http_proxy", KeinServer)
                Dim bereit As New ManualResetEvent(False)
                Dim ui As New Thread(Sub()
                                         Antworten(DialogResult.OK)
                                         ' My.Forms is kept per thread: this is the instance that the program's classes reach.
                                         fensterUI = WindowsApplication1.My.Forms.sshControll
                                         fensterUI.Show()
                                         bereit.Set()
                                         Application.Run()
                                     End Sub) With {.IsBackground = True}
                ui.SetApartmentState(ApartmentState.STA)
                ui.Start()
                bereit.WaitOne()
            End If
            Return fensterUI
        End Get
    End Property

    ''' <summary>Runs aktion on the window's thread.</summary>
    Friend Sub Auf(ByVal aktion As Action)
        Fenster.Invoke(aktion)
    End Sub

    ''' <summary>Asks bedingung until it holds, for 20 seconds at most.</summary>
    Friend Function Bis(ByVal bedingung As Func(Of Boolean)) As Boolean
        For i = 1 To 200
            If bedingung() Then Return True
            Thread.Sleep(100)
        Next
        Return False
    End Function

    ''' <summary>Asks bedingung on the window's thread until it holds, for 20 seconds at most.</summary>
    Friend Function Warten(ByVal bedingung As Func(Of Boolean)) As Boolean
        Return Bis(Function() CBool(Fenster.Invoke(bedingung)))
    End Function

    ''' <summary>On the UI thread: a timer answers the next boxes and dialogs, one answer each, in place of answers still open.</summary>
    Friend Sub Antworten(ByVal ParamArray antworten As DialogResult())
        Dim offen As New Queue(Of DialogResult)(antworten)
        Dim letzte As Form = Nothing
        If uhr IsNot Nothing Then uhr.Dispose()
        uhr = New Windows.Forms.Timer With {.Interval = 100}
        AddHandler uhr.Tick, Sub()
                                 Dim box = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal)
                                 If box Is Nothing OrElse box Is letzte Then Exit Sub
                                 letzte = box
                                 Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                 SyncLock Beantwortet
                                     Beantwortet.Add(If(text Is Nothing, box.Text, CStr(text.GetValue(box))))
                                 End SyncLock
                                 box.DialogResult = offen.Dequeue()
                                 If offen.Count = 0 Then uhr.Dispose()
                             End Sub
        uhr.Start()
    End Sub

    ''' <summary>A click of the user on c: its Click handlers run.</summary>
    Friend Sub Klicken(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Friend Function Starten(ByVal datei As String, ByVal argumente As String, ByVal proxy As String) As Process
        Dim info As New ProcessStartInfo("mono", """" & datei & """ " & argumente) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("http_proxy") = proxy
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(info)
    End Function

    ''' <summary>The ids of the windows whose name is name, as xdotool finds them.</summary>
    Friend Function Fenster_mit_Namen(ByVal name As String) As String()
        Dim xdotool = Process.Start(New ProcessStartInfo("xdotool", "search --name ""^" & name & "$""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim ausgabe = xdotool.StandardOutput.ReadToEnd()
        xdotool.WaitForExit()
        Return ausgabe.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>Clicks the OK button of a box of another process.</summary>
    Friend Sub OK_klicken()
        Dim ok As String() = {}
        Bis(Function()
                ok = Fenster_mit_Namen("OK")
                Return ok.Length > 0
            End Function)
        Process.Start("xdotool", "mousemove --window " & ok(0) & " 5 5 click 1").WaitForExit()
    End Sub

    <DllImport("libX11.so.6")> Private Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XInternAtom(ByVal display As IntPtr, ByVal name As String, ByVal nurVorhandene As Boolean) As IntPtr
    End Function
    <DllImport("libX11.so.6")> Private Function XSendEvent(ByVal display As IntPtr, ByVal fenster As IntPtr, ByVal weiter As Boolean, ByVal maske As IntPtr, ByVal ereignis As Long()) As Integer
    End Function
    <DllImport("libX11.so.6")> Private Function XCloseDisplay(ByVal display As IntPtr) As Integer
    End Function

    ''' <summary>Closes a window of another process as a window manager does: WM_DELETE_WINDOW.</summary>
    Friend Sub Schliessen(ByVal fensterId As String)
        Dim display = XOpenDisplay(IntPtr.Zero)
        ' XClientMessageEvent: type, serial, send_event, display, window, message_type, format, data
        Dim ereignis(23) As Long
        ereignis(0) = 33
        ereignis(3) = display.ToInt64()
        ereignis(4) = CLng(fensterId)
        ereignis(5) = XInternAtom(display, "WM_PROTOCOLS", False).ToInt64()
        ereignis(6) = 32
        ereignis(7) = XInternAtom(display, "WM_DELETE_WINDOW", False).ToInt64()
        XSendEvent(display, New IntPtr(CLng(fensterId)), False, IntPtr.Zero, ereignis)
        XCloseDisplay(display)
    End Sub

End Module
