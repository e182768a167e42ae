''' <summary>
''' checkip gets the machine's hardware address from class_physical_addres, sends it to a web
''' service and reads the reply as text of the form "ip|days". The days part goes to tageBisher and
''' to the sshControll form's checkIPZeit; a negative value stops timer_ip, shows a message and ends
''' the program. Any exception shows an offline warning only while the form's meldungOnline is true,
''' then clears it so the warning appears once. The WebClient is disposed after a successful call,
''' so a further call on the same instance ends in the Catch path. After Dispose, ThisProperty
''' throws ObjectDisposedException.
''' </summary>
Public Class class_checkip
    Implements IDisposable

    Public myWebClient As New System.Net.WebClient
    Private meineip As String
    Public tageBisher As String

    Public Sub checkip()
        Dim macAdresse As String
        Dim antwort As String = ""
        Dim i As Integer
        Dim teile As String()
        Dim daten As Object
        Try
            Using physAdresse As New class_physical_addres
                macAdresse = physAdresse.getAddress()
            End Using
            daten = myWebClient.DownloadData("http://www.vendor.example/sshClient/php/incom_user.php?mac=" & macAdresse)
            For i = 0 To daten.length - 1
                ' Each byte becomes one character through Chr, so the reply is read as single-byte
                ' text.
                antwort = antwort & Chr(daten(i))
            Next
            teile = antwort.Split("|"c)
            meineip = teile(0)
            ' A reply without "|" makes this index fail, and the Catch treats that like a missing
            ' connection.
            tageBisher = teile(1)
            My.Forms.sshControll.checkIPZeit = tageBisher
            If CDbl(tageBisher) < 0 Then
                My.Forms.sshControll.timer_ip.Enabled = False
                ' Worked example: a tageBisher of "-2" reports 33 - (-2) = 35 days tested.
                MsgBox("Sie haben das Programm jetzt " & (33 - CDbl(tageBisher)).ToString & " Tage getestet." & vbCrLf & _
                       "33 Tage ist der Testzeitraum. Bitte senden Sie " & vbCrLf & _
                       "an support@vendor.example eine Email, dann können " & vbCrLf & _
                       "wir Sie als Nutzer eingetragen werden.")
                End
            End If
            myWebClient.Dispose()
            myWebClient = Nothing
        Catch ex As Exception
            If My.Forms.sshControll.meldungOnline Then
                MsgBox("Achtung! Sie brauchen eine Verbindung zum Internet.")
                My.Forms.sshControll.meldungOnline = False
            End If
        End Try
    End Sub

#Region "IDisposable Support"
    Private disposed As Boolean
    Private ThisPropertyValue As Integer
    Public Sub New()
        disposed = False
    End Sub

    Public Property ThisProperty() As Integer
        Get
            CheckIfDisposed()

            Return ThisPropertyValue
        End Get
        Set(ByVal value As Integer)
            CheckIfDisposed()

            ThisPropertyValue = value
        End Set
    End Property

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub CheckIfDisposed()
        If Me.disposed Then
            ' Shared by ThisProperty's getter and setter, so any access after Dispose throws here.
            Throw New ObjectDisposedException(Me.GetType().ToString(), "This object has been disposed.")
        End If
    End Sub

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
            End If
            MyBase.Finalize()
        End If
        Me.disposed = True
    End Sub

#End Region
End Class
