Imports System.Security.Cryptography
Public Class class_message_dialog
    Implements IDisposable
    ''' <summary>
    ''' Returns the DialogResult as an Integer: 6 for Yes and 7 for No.
    ''' </summary>
    Public Function frage_ja_nein(ByVal anfrage As String) As Integer
        Dim ergebnis As Integer = Nothing
        ' An empty question shows no box and returns 0, which is DialogResult.None, so a caller
        ' testing for Yes treats it as a no.
        If anfrage = "" Then Return 0
        ergebnis = MessageBox.Show(anfrage, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Return ergebnis


    End Function
    Public Function info(ByVal text)
        ' Shows an OK-only box with the question icon, so the returned DialogResult carries no
        ' choice.
        Dim ergebnis = MessageBox.Show(text, "", MessageBoxButtons.OK, MessageBoxIcon.Question)
        Return ergebnis

    End Function

    Public Sub achtung(ByVal info)
        MessageBox.Show(info, "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
#Region "IDisposable Support"
    Private disposed As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Calls CheckIfDisposed first, so reading or setting it after Dispose throws
    ''' ObjectDisposedException; the dialog methods above do no such check.
    ''' </summary>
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

    Private ThisPropertyValue As Integer


    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub CheckIfDisposed()
        If disposed Then
            Throw New ObjectDisposedException(Me.GetType().ToString, "This object has been disposed.")
        End If
    End Sub

    ' Protected implementation of Dispose pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
            End If

        End If
        ' Dispose releases nothing; setting this flag is its only effect that the class itself
        ' relies on.
        Me.disposed = True
        MyBase.Finalize()
    End Sub

#End Region

End Class
