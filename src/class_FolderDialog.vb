Imports System.IO
Public Class class_FolderDialog
    Implements IDisposable

    ''' <summary>
    ''' holePfad opens a folder browser that starts at the text box's current path and writes the
    ''' chosen folder back into that same text box. It only does so when the user confirms with OK
    ''' and the path does not contain C:\Windows.
    ''' </summary>
    Public Sub holePfad(ByVal tb As TextBox)

        Dim objFolderDialog As New FolderBrowserDialog

        ' An empty text box leaves the dialog at its default start folder.
        If Not tb.Text = "" Then objFolderDialog.SelectedPath = tb.Text

        Dim objResult As DialogResult = objFolderDialog.ShowDialog()

        If (objResult = DialogResult.OK) Then

            Dim strSelectedPath As String = objFolderDialog.SelectedPath

            Try

                ' The match is case-sensitive and finds the substring anywhere in the path; on a
                ' match the text box keeps its previous value.
                If strSelectedPath.IndexOf("C:\Windows") > -1 Then
                    MsgBox("Bitte wählen Sie ein anderes Verzeichnis." & vbCrLf & "Das Verzeichnisse unter C:\Windows" & _
                           vbCrLf & "sind aus Sicherheitsgründen nicht erlaubt.")
                Else
                    tb.Text = strSelectedPath
                End If

            Catch ex As Exception
                MessageBox.Show("An error occurred while attempting to load the file. The error is:" & Environment.NewLine & ex.ToString _
                                    & Environment.NewLine)
            End Try
        End If
        ' The dialog is released on both the OK and the cancel path once the call returns.
        objFolderDialog.Dispose()
    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean = False

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' No resources are held, so the flag only records that Dispose ran.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
