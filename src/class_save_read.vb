Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms
Public Class class_save_read
    Implements IDisposable


    ''' <summary>
    ''' Passed as the key to VernamCode on every encrypted write and read. Writing and reading call
    ''' the same method with this same key.
    ''' </summary>
    Dim vorgabe_password As String = "hallo"
    Public Function schreibeIniKomplett(ByVal nameIni As String, ByVal inpuText As String) As Boolean
        ' Resolves the name against the executable's folder rather than the current directory.
        Dim path = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\" & nameIni
        Try
            Dim crypted_text = ""
            Using crypt As New class_crypt
                crypted_text = crypt.VernamCode(inpuText, vorgabe_password)
            End Using
            ' File.Create truncates an existing file, so the whole content is replaced on every
            ' write.
            Using fs As FileStream = File.Create(path)
                AddText(fs, crypted_text)
            End Using
        Catch ex As Exception
            ' Shows the stack trace in a message box and reports failure through the return value
            ' instead of rethrowing.
            MsgBox("Fehler schreibe schreibeIniKomplett " + ex.StackTrace.ToString)
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Uses nameIni exactly as given, so a relative name resolves against the current directory,
    ''' not the executable's folder.
    ''' </summary>
    Public Sub schreibeIniK(ByVal nameIni As String, ByVal inpuText As String)
        Using fs As FileStream = File.Create(nameIni)
            AddText(fs, inpuText)
        End Using
    End Sub
    Public Sub schreibeIniK_Crypt(ByVal nameIni As String, ByVal inpuText As String)
        Dim crypted_text = ""
        Using crypt As New class_crypt
            crypted_text = crypt.VernamCode(inpuText, vorgabe_password)
        End Using
        Using fs As FileStream = File.Create(nameIni)
            AddText(fs, crypted_text)
        End Using
    End Sub

    Private Shared Sub AddText(ByVal fs As FileStream, ByVal value As String)
        Try
            ' GetBytes writes no byte-order mark, even though the encoding was built with one
            ' enabled.
            Dim info As Byte() = New UTF8Encoding(True).GetBytes(value)
            fs.Write(info, 0, info.Length)
            ' Closes the stream here, so callers must not write to fs after AddText returns.
            fs.Dispose()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Has no return type, so it returns Object. A missing file gives an empty string; otherwise
    ''' the file is read with StreamReader's default encoding and passed back through VernamCode.
    ''' </summary>
    Public Function leseIniKomplett(ByVal nameIni As String)
        Dim path = System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\" & nameIni
        Dim info As New System.IO.FileInfo(path)
        If info.Exists = False Then
            Return ""
        End If

        Dim re = ""

        Using fs As New FileStream(path, FileMode.Open)
            Using sr As StreamReader = New StreamReader(fs)
                Dim content As String = sr.ReadToEnd
                Using crypt As New class_crypt
                    re = crypt.VernamCode(content, vorgabe_password)
                End Using
            End Using
        End Using
        Return re
    End Function

    ''' <summary>
    ''' Same as leseIniKomplett, but the path is taken as given rather than placed next to the
    ''' executable.
    ''' </summary>
    Public Function leseIniK_Crypt(ByVal nameIni As String) As String
        Dim info As New System.IO.FileInfo(nameIni)
        If info.Exists = False Then
            Return ""
        End If
        Dim re As String = ""
        Using fs As New FileStream(nameIni, FileMode.Open)
            Using sr As StreamReader = New StreamReader(fs)
                Dim content As String = sr.ReadToEnd
                Using crypt As New class_crypt
                    re = crypt.VernamCode(content, vorgabe_password)
                End Using
            End Using
        End Using
        Return re
    End Function

    Public Function leseIniK(ByVal nameIni As String)
        Dim re As String = ""
        ' OpenOrCreate creates an empty file when none exists, so a missing file returns "" and
        ' leaves a zero-length file behind.
        Using fs As New FileStream(nameIni, FileMode.OpenOrCreate)
            Using sr As StreamReader = New StreamReader(fs)
                re = sr.ReadToEnd
            End Using
        End Using
        Return re
    End Function
    Public Function checkPerPASS(ByVal inputPfad, ByVal inputPassKlartext) As Boolean
        Dim passOnHD = leseIniK_Crypt(inputPfad)
        ' An empty stored value always fails, even when the given password is empty.
        If passOnHD = "" Then Return False
        ' Only the stored side is trimmed, so leading or trailing whitespace in the input makes
        ' the match fail.
        If passOnHD.Trim = inputPassKlartext Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function checkPerAPOP(ByVal zeitStempel, ByVal inputPfad, ByVal inputPassMD5) As Boolean

        Dim passOnHD As String = leseIniK_Crypt(inputPfad)
        If passOnHD = "" Then Return False

        ' The hash input is the timestamp followed by the stored password, untrimmed. For example,
        ' "<1.2@x>" and "pw" are hashed as "<1.2@x>pw".
        Dim md As String = zeitStempel & passOnHD
        ' Only the computed hash is lowercased, so inputPassMD5 must already be lowercase hex to
        ' match.
        If StringToHash(md).ToString.ToLower = inputPassMD5 Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Function StringToHash(ByVal sSourcedata As Object) As String
        Dim sEncryptedData As String
        ' ASCII encoding turns every non-ASCII character into '?', so passwords that differ only
        ' in such characters hash the same.
        Dim byteSourceText As Byte() = System.Text.Encoding.ASCII.GetBytes(sSourcedata)
        Dim byteHash As Byte()
        Dim md5 As New MD5CryptoServiceProvider()
        ' Computing Hash - returns here byte() 
        byteHash = md5.ComputeHash(byteSourceText)
        sEncryptedData = ByteArrayToString(byteHash)
        Return sEncryptedData

    End Function
    Private Function ByteArrayToString(ByVal arrInput() As Byte) As String
        Dim sb As New System.Text.StringBuilder(arrInput.Length)
        For i As Integer = 0 To arrInput.Length - 1
            ' Two uppercase hex digits per byte; a 16-byte MD5 digest gives 32 characters.
            sb.Append(arrInput(i).ToString("X2"))
        Next
        Return sb.ToString()
    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean ' Dient zur Erkennung überflüssiger Aufrufe.

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If

        End If
        ' Nothing in this class reads the flag, so methods keep working after Dispose.
        Me.disposedValue = True
    End Sub

    ' Dieser Code wird von Visual Basic hinzugefügt, um das Dispose-Muster richtig zu implementieren.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Ändern Sie diesen Code nicht. Fügen Sie oben in Dispose(ByVal disposing As Boolean) Bereinigungscode ein.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
