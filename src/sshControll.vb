Imports System.Threading
Imports System.IO
Imports System.Security.Principal
Public Class sshControll
    Public checkIPZeit As String = ""
    Public meldungOnline As Boolean = True
    Dim netstatThread As Thread = Nothing
    Public pfadCygwin As String = "D:"
    Public pfadKey As String = ""
    Public Delegate Sub SetTextCallback(ByVal e As uebergabeListe)
    Public pfadSaveGrund As String = "galsaNiaSave.ini"
    Public listeProzesse As New SortedList
    Private mBenutzername As String() = {}
    Private mCurrentUser As WindowsIdentity
    Private Const SW_NORMAL As Integer = 1
    Private Const SW_MAXIMIZE As Integer = 3

    Private Declare Function ShowWindow Lib "user32.dll" (ByVal hWnd As IntPtr, _
    ByVal flag As Integer) As IntPtr
    Private Declare Function SetParent Lib "user32.dll" (ByVal hWndChild As IntPtr, _
    ByVal hWndNewParent As IntPtr) As IntPtr
    Private h As IntPtr
    Private cygwin_geladen As Boolean = True
    Private Sub sshControll_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If Not (netstatThread Is Nothing) Then
            netstatThread.Abort()
        End If
        ' After the scan thread and the child processes are stopped, End ends the whole process at
        ' once.
        killServer()
        End
    End Sub
    Private Sub sshControll_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ListBox1.Items.Add((Panel1.Width.ToString & " " & Panel1.Width.ToString))
        saveFormWmin = Me.Width
        saveFormHmin = Me.Height
        saveFormW = Me.Width
        saveFormH = Me.Height
        saveLabel1_abst = Label1.Location.Y - (Panel1.Location.Y + Panel1.Height)
        saveLabel1_x = Label1.Location.X
        Using chIp As New class_checkip
            chIp.checkip()
        End Using

        ListBox1.Visible = False
        With (NotifyIcon1)
            .Icon = Me.Icon
            .Text = "Rechte Mousetaste - Menü"
            .Visible = False
        End With
        ' Killing the old helper first frees its exe, so WriteAllBytes can overwrite it below.
        killServer()

        Dim iData As Byte() = My.Resources.ixriro_procress
        Dim sPfad As String = Application.StartupPath & "\ixriro_procress.exe"
        System.IO.File.WriteAllBytes(sPfad, iData)
        Process.Start(sPfad)
        ' The 2000 ms delay gives the helper time to open its window before it is embedded into
        ' Panel2.
        timer_start.Enabled = True

        WB_start.DocumentText = "<div style='font-family:verdana;font-size:12px'>" & _
                                "<span style='font-family:verdana;font-size:16px;'>Willkommen</span><BR><BR>" & _
                                "Der galsaNia ist das Gegenstück des ixriro_sshServer.<BR><BR>" & _
                                "Aufgaben des sshClient:" & _
                                "<ul>" & _
                                "<li>Eine Unterstützung in der Anwendung von CygWin.</li>" & _
                                "<li>ssh-Key genieren, löschen und ändern.</li>" & _
                                "<li>Verbindung mit dem sshServer ermöglichen.</li>" & _
                                "<li>Verbindung über einen Tunnel ermöglichen. Dies ermöglicht eine SSH-Verbindung für nicht verschlüsselte Programme. Z.B. FTP</li>" & _
                                "<ul>" & _
                            "</div>"

        ' checkIPZeit is inserted here when Load runs; later changes do not update the page.
        WB_hilfe.DocumentText = "<div style='font-family:verdana;font-size:12px'>" & _
                                    "<span style='font-family:verdana;font-size:16px;'>Hilfe/Info</span>" & _
                                "</div><BR><div style='font-family:verdana;font-size:12px;text-align:justify'>" & _
                                    "Sie haben die Möglichkeit dieses Programm " & checkIPZeit & " Tage zu testen. Der Aufbau der Verbindung beruht ausschlies&shy;slich auf der 'Public-Key'-Authentifizierung. Sollte es für Sie unverständlich sein, helfen wir Ihnen gern." & _
                                    "<BR><BR>Sie können diesen galsaNia käuflich für 30.00 Euro erwerben. Bei der Einrichtung geben wir Ihnen gern für 20.00 Euro Unterstützung." & _
                                    "<BR><BR>" & _
                                    "<table style='font-family:verdana;font-size:12px'>" & _
                                    "<tr>" & _
                                        "<td>Email:</td>" & _
                                        "<td>support@sshtools.example</td>" & _
                                    "</tr>" & _
                                    "<tr>" & _
                                        "<td>Bankverbindung:</td>" & _
                                        "<td>payment@sshtools.example</td>" & _
                                    "</tr>" & _
                                "</table></div>"
        Using adB As New class_adressbuch
            adB.erstelleAdressbuch()
        End Using
    End Sub

    Private Sub TabControl1_Click(sender As System.Object, e As System.EventArgs) Handles TabControl1.Click
        ' An empty TextBox1 means no Cygwin path was chosen. Only "Basics" and "Hilfe/Info" open
        ' without it; any other tab sends the user back to tab 0 and opens the folder dialog.
        If TextBox1.Text = "" And TabControl1.SelectedTab.Text <> "Hilfe/Info" And TabControl1.SelectedTab.Text <> "Basics" Then
            TabControl1.SelectedIndex = 0
            Using md As New class_message_dialog
                md.achtung("Wo ist CygWin auf Ihrem Computer installiert?")
            End Using
            pfadCygwinUP()
        ElseIf TabControl1.SelectedTab.Text = "Cygwin" And cygwin_geladen = True Then
            ' Clearing the flag means mintty is started and embedded only on the first visit to
            ' the tab.
            cygwin_geladen = False

            Dim p As New Process

            p.StartInfo.FileName = pfadCygwin & "\cygwin\bin\mintty.exe "
            p.StartInfo.Arguments = "-i /Cygwin-Terminal.ico -"
            p.StartInfo.RedirectStandardInput = True
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.RedirectStandardError = True
            p.StartInfo.UseShellExecute = False
            p.Start()

            ' The first process named "mintty" is embedded. killServer ran at load, so no older
            ' instance should be picked up instead of this one.
            SetApplicationAsChild("mintty", Me.Panel1)

            key_holen("Nachstehender Key ist vorhanden:")

        ElseIf TabControl1.SelectedTab.Text = "ssh-Tunnel" Then
            ' Only one scan runs at a time. SetText resets netstatThread to Nothing once the
            ' result is shown, and the next click starts a new scan.
            If Not (netstatThread Is Nothing) Then Exit Sub
            setVisibleNetLoad(True)

            Dim verbinden As New class_netstat(listeProzesse)
            AddHandler verbinden.anz, AddressOf addText

            netstatThread = New Thread(AddressOf verbinden.holeVerbindungen)
            netstatThread.Start()
        End If

    End Sub

    Private Sub addText(ByVal e As uebergabeListe)
        SetText(e)
    End Sub
    Private Sub SetText(ByVal e As uebergabeListe)
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New SetTextCallback(AddressOf SetText)
            Me.Invoke(d, New Object() {e})
        Else
            ' The address book is emptied and then refilled from e.meldung, so it shows only the
            ' latest scan.
            Using adB As New class_adressbuch
                adB.delAllRows()
            End Using

            For Each key As String In e.meldung.Keys
                Using adB As New class_adressbuch
                    Dim wert As class_UserArgs = e.meldung.Item(key)
                    adB.addRows(wert.datum, wert.protokoll, wert.local, wert.fremd, wert.status)
                End Using

            Next

            setVisibleNetLoad(False)

            If Not netstatThread Is Nothing Then
                netstatThread.Abort()   ' netstat-Thread beenden.
                netstatThread = Nothing
            End If

        End If
    End Sub
    Private Sub SetApplicationAsChild(CallingApplication As String, ByVal p As Panel)
        Try
            ' With no process of that name, index 0 throws; the Catch shows the message and
            ' nothing is embedded.
            Dim p1 = Process.GetProcessesByName(CallingApplication)(0)
            ' This waits until the process can take input, so MainWindowHandle is set. If it is
            ' still zero, nothing is reparented and h keeps its old value.
            p1.WaitForInputIdle()
            If p1.MainWindowHandle <> IntPtr.Zero Then
                SetParent(p1.MainWindowHandle, p.Handle)
                ShowWindow(p1.MainWindowHandle, SW_MAXIMIZE)
                h = p1.MainWindowHandle
            Else
            End If
        Catch ex As Exception
            MsgBox("Lade Elemente: " & ex.Message)

        End Try
    End Sub
    Private Sub killServer()
        Try
            Dim prozesse() As Process = Process.GetProcesses()

            For Each p As Process In prozesse
                ' This is a substring match, so every process whose name contains these words is
                ' killed, including ones not started here.
                If p.ProcessName.IndexOf("mintty") > -1 Or _
                   p.ProcessName.IndexOf("ixriro_procress") > -1 Then
                    p.Kill()
                End If

            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Panel1_Click(sender As System.Object, e As System.EventArgs) Handles Panel1.Click
        MsgBox("tick")
    End Sub
    ''' <summary>
    ''' FSW_key has the form as SynchronizingObject, so these handlers run on the UI thread and may
    ''' update controls directly.
    ''' </summary>
    Private Sub FSW_key_Changed(sender As System.Object, e As System.IO.FileSystemEventArgs) Handles FSW_key.Changed
        key_holen("Nachstehender Key wurde geändert:")
    End Sub
    Private Sub FSW_key_Created(sender As System.Object, e As System.IO.FileSystemEventArgs) Handles FSW_key.Created
        key_holen("Nachstehender Key wurde neu angelegt:")
    End Sub
    Private Sub FSW_key_Deleted(sender As System.Object, e As System.IO.FileSystemEventArgs) Handles FSW_key.Deleted
        key_aenderung("Key wurde gelöscht.")
        RichTextBox2.Text = ""
    End Sub
    Private Sub key_aenderung(ByVal inputText As Object)
        Me.Label1.Text = inputText
    End Sub
    Private Sub key_holen(ByVal iText As Object)
        mCurrentUser = WindowsIdentity.GetCurrent()

        mBenutzername = mCurrentUser.Name.Split(New Char() {"\"})
        Dim sPfad As String = pfadCygwin & "\cygwin\home\" & mBenutzername(1) & "\.ssh\"
        pfadKey = pfadCygwin & "\cygwin\home\" & mBenutzername(1) & "\.ssh\id_rsa.pub"
        Dim fi As New System.IO.FileInfo(pfadKey)
        If fi.Exists = True Then
            Dim inhalt As String = ""
            Using sr As New class_save_read
                inhalt = sr.leseIniK(fi.FullName)
            End Using
            RichTextBox2.Text = inhalt
            key_aenderung(iText)
            ' The watcher is only pointed at the .ssh folder once the key file exists. Without a
            ' key nothing is shown and no change events arrive.
            FSW_key.Path = sPfad
            FSW_key.Filter = "id_rsa.pub"
            FSW_key.EnableRaisingEvents = True
        End If
    End Sub
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Clipboard.SetDataObject(RichTextBox2.Text)
        Using md As New class_message_dialog
            md.info("Key wurde in die Zwischenablage kopiert.")
        End Using
    End Sub

    Private Sub RadioButton2_Click(sender As System.Object, e As System.EventArgs) Handles RadioButton2.Click
        Using md As New class_message_dialog
            md.info("Sie können das Programm jederzeit wieder sichtbar machen. Im rechten Bereich der Taskbar mit der rechten Mousetaste auf dem Symbol, das Menü öffnen.")
        End Using
        Me.Visible = False
        ' The form is hidden and only the tray icon, with its right-click menu, can bring it back.
        Me.NotifyIcon1.Visible = True
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        NotifyIcon1.Visible = False
        ' The radio choice is reset so it matches the visible state again.
        Me.RadioButton1.Checked = True
        Me.Visible = True
    End Sub

    ''' <summary>
    ''' The menu closes as soon as the pointer leaves it.
    ''' </summary>
    Private Sub ContextMenuStrip1_MouseLeave(sender As Object, e As System.EventArgs) Handles ContextMenuStrip1.MouseLeave
        ContextMenuStrip1.Hide()
    End Sub

    Private Sub GalsaNiaBeendenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GalsaNiaBeendenToolStripMenuItem.Click
        Dim mda As Integer
        Using md As New class_message_dialog
            mda = md.frage_ja_nein("Wollen Sie das Programm tatsächlich beenden?")
        End Using
        ' Any answer but "No" ends the program.
        If mda = DialogResult.No Then Exit Sub
        NotifyIcon1.Visible = False
        End

    End Sub

    Private Sub NotifyIcon1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDown
        If e.Button.Equals(Windows.Forms.MouseButtons.Right) Then
            ' The menu is shown by hand at the cursor on a right click; a left click closes it.
            ContextMenuStrip1.Show(Cursor.Position)
        End If
        If e.Button.Equals(Windows.Forms.MouseButtons.Left) Then
            ContextMenuStrip1.Hide()
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        pfadCygwinUP()
    End Sub
    Private Sub pfadCygwinUP()
        Using fD As New class_FolderDialog
            fD.holePfad(Me.TextBox1)
        End Using

        If Me.TextBox1.Text.ToLower.IndexOf("cygwin") = -1 Then
            Using md As New class_message_dialog
                md.achtung("Es ist nicht der Pfad 'cygwin' enthalten?")
            End Using
            Me.TextBox1.Text = ""
        Else
            ' Only the text before the first "\cygwin" is kept, so "C:\cygwin" gives "C:". The
            ' cygwin, bin and home folders are appended to this later.
            pfadCygwin = Me.TextBox1.Text.Substring(0, Me.TextBox1.Text.ToLower.IndexOf("\cygwin"))
        End If
    End Sub
    Private Sub timer_ip_Tick(sender As System.Object, e As System.EventArgs) Handles timer_ip.Tick
        Using chIp As New class_checkip
            chIp.checkip()
        End Using
    End Sub

    Private Sub timer_start_Tick(sender As System.Object, e As System.EventArgs) Handles timer_start.Tick
        ' Disabling the timer first makes it fire only once.
        timer_start.Enabled = False
        SetApplicationAsChild("ixriro_procress", Panel2)

    End Sub
    Private Sub setVisibleNetLoad(ByVal iB As Boolean)
        Label4.Visible = iB
        Panel2.Visible = iB
    End Sub

    Private saveFormW As Integer = 0
    Private saveFormWmin As Integer = 0
    Private saveFormH As Integer = 0
    Private saveFormHmin As Integer = 0
    Private saveLabel1_abst As Integer = 0
    Private saveLabel1_x As Integer = 0

    Private Sub sshControll_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' saveFormH is 0 until Load has run, so earlier Resize events are ignored. Heights at or
        ' below the load height are skipped too. Growing by 30 px passes 30 to aendereForm.
        If saveFormH > 0 And Me.Height > saveFormHmin Then
            aendereForm(Me.Height - saveFormH)

            saveFormH = Me.Height
        End If

    End Sub
    Private Sub aendereForm(ByVal zahlI As Object)
        ' A positive delta grows Panel1 and moves RichTextBox2; a negative one shrinks Panel1 by
        ' its absolute value.
        If zahlI > 0 Then
            ListBox1.Items.Add("plusvorher " & ListBox1.Height.ToString)
            Panel1.Height += CInt(zahlI)
            RichTextBox2.Location = New Point(saveLabel1_x, saveLabel1_abst + Panel1.Height + Panel1.Location.Y)
            ListBox1.Items.Add("nachher " & ListBox1.Height.ToString)
        Else
            ListBox1.Items.Add("minus " & zahlI.ToString)
            Panel1.Height -= Math.Abs(zahlI)
        End If


        passeFormAn(zahlI)
    End Sub
    Private Sub passeFormAn(ByVal zahlI As Object)

        ' ListBox1 follows Panel1's new height, and TabControl1 changes by the same delta as the
        ' form.
        ListBox1.Height = Panel1.Height

        TabControl1.Height += zahlI

    End Sub

End Class
