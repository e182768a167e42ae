Imports System.Security.Cryptography

Public Class class_netstat
    Implements IDisposable
    ''' <summary>
    ''' Raised once at the end of each poll that completes without an exception, carrying the same
    ''' list object the caller passed in.
    ''' </summary>
    Public Event anz(ByVal e As uebergabeListe)

    ''' <summary>
    ''' Kept by reference, so additions, status changes and removals made during a poll are visible
    ''' to the caller at once. Keys are protocol, local address and remote address joined without
    ''' separators.
    ''' </summary>
    Dim listeProzesse As SortedList
    ''' <summary>
    ''' Both lists are emptied at the start of every poll: checkVorhanden collects the keys seen in
    ''' this run, and ListeDel collects the keys that will be removed.
    ''' </summary>
    Dim checkVorhanden As New SortedList
    Dim ListeDel As New SortedList
    Public Sub New(ByVal listeProzesseI)
        listeProzesse = listeProzesseI
    End Sub

    Public Sub holeVerbindungen()
        Try
            checkVorhanden.Clear()
            ListeDel.Clear()


            Dim outPut As String
            Dim ergeb() As String
            Dim myProcess As Process = New Process()
            myProcess.StartInfo.FileName = "netstat"
            myProcess.StartInfo.UseShellExecute = False
            myProcess.StartInfo.RedirectStandardOutput = True
            myProcess.StartInfo.CreateNoWindow = True
            myProcess.Start()
            outPut = myProcess.StandardOutput.ReadToEnd()
            myProcess.WaitForExit()
            myProcess.Dispose()
            ergeb = outPut.Split(ControlChars.Cr)
            Dim zaehler As Integer = 0
            For Each entry In ergeb
                ' Skips the first four pieces, which are header text. The ":22" test is a
                ' substring match, so any port that starts with 22 also qualifies.
                If zaehler > 3 And (ergeb(zaehler).ToLower.IndexOf(":ssh") > -1 Or ergeb(zaehler).ToLower.IndexOf(":22") > -1) Then
                    Do While ergeb(zaehler).IndexOf("  ") > -1
                        ergeb(zaehler) = ergeb(zaehler).Replace("  ", " ")
                    Loop

                    Dim dta = ergeb(zaehler).Split(" ")
                    If dta.Length > 1 Then
                        Dim keyVerbindung = dta(1) + dta(2) + dta(3)
                        If listeProzesse.Contains(keyVerbindung) = False Then
                            ' The timestamp is set only when a key is first seen; on later polls
                            ' only status changes.
                            listeProzesse.Add(keyVerbindung, _
                            New class_UserArgs(dta(1), dta(2), dta(3), dta(4), Now.ToString))
                        Else
                            If listeProzesse.Contains(keyVerbindung) And listeProzesse(keyVerbindung).status <> dta(4) Then
                                listeProzesse(keyVerbindung).status = dta(4)
                            End If
                        End If
                        ' SortedList.Add throws if the same key appears twice in one poll. The
                        ' Catch then ends the poll, and anz is not raised.
                        checkVorhanden.Add(keyVerbindung, Now)
                    End If
                End If
                zaehler += 1
            Next


            ' Keys are removed in a second pass because removing entries while enumerating Keys
            ' would invalidate the enumerator.
            For Each e As String In listeProzesse.Keys
                If checkVorhanden.Contains(e) = False Then
                    ListeDel.Add(e, Now)
                End If
            Next
            For Each e As String In ListeDel.Keys
                If listeProzesse.Contains(e) Then listeProzesse.Remove(e)
            Next
            RaiseEvent anz(New uebergabeListe(listeProzesse))
        Catch ex As Exception
            ' Any failure only marks the object as disposed; holeVerbindungen never checks that
            ' flag, so later calls still run.
            Dispose()
        End Try
    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' So erkennen Sie überflüssige Aufrufe.

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        Me.disposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster korrekt zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' Wraps the list for the anz event. The property is read-only, but the list it returns is the
''' caller's own list and can still be changed.
''' </summary>
Public Class uebergabeListe
    Public Sub New(ByVal _meldungI)
        _meldung = _meldungI
    End Sub
    Private _meldung As SortedList
    Public ReadOnly Property meldung() As SortedList
        Get
            Return _meldung
        End Get
    End Property
End Class
