Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Public Class class_crypt
    Implements IDisposable

    ''' <summary>
    ''' crypt_decrypt dispatches on check, which must be exactly "crypt" or "decrypt"
    ''' (case-sensitive), to Crypt or Decrypt. Any other value returns "". With no As clause the
    ''' result is typed Object.
    ''' </summary>
    Public Function crypt_decrypt(ByVal check As String, ByVal Wort As String, ByVal check2 As Boolean)
        If check = "crypt" Then
            Return Crypt(Wort)
        ElseIf check = "decrypt" Then
            Return Decrypt(Wort)
        Else
            Return ""
        End If


    End Function
    ''' <summary>
    ''' Crypt XORs every character code with one random key from 0 to 255, chosen per call. It
    ''' writes "\" after each character and ends with the key in decimal digits. Worked example:
    ''' "AB" with key 3 gives 65 Xor 3 = 66 and 66 Xor 3 = 65, so the result is "B\A\3". The same
    ''' input gives different output on each call.
    ''' </summary>
    Public Function Crypt(ByVal str As String) As String
        ' An empty input returns "" instead of a lone key.
        If str.Length = 0 Then Return ""

        Try
            Dim s As String = String.Empty
            Dim c As Char()
            c = str.ToCharArray()
            Dim i As Integer
            Dim r As System.Random
            Dim number As Integer
            r = New System.Random()
            number = r.Next(0, 256)
            For Each ch As Char In c
                i = Asc(ch)
                s += Chr(i Xor number) & "\"
            Next
            s += number.ToString
            Return s
        Catch
            ' Any failure while encoding returns "" rather than a partial string.
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Entschlüsselt einen String
    ''' </summary>
    ''' <param name="str">Der verschlüsselte String</param>
    ''' <returns>Der enschlüsselte String</returns>
    ''' <remarks>Der String muss mit der Funktion Crypt verschlüsselt worden sein.</remarks>
    Public Function Decrypt(ByVal str As String) As String

        ' Input needs at least one "\" to separate the key; otherwise the result is "".
        If str.IndexOf("\") = -1 Or str.Length = 0 Then Return ""

        Try
            Dim s As String = String.Empty
            Dim number As Integer
            Dim c As Integer
            Dim e As Char
            Dim p As String()
            ' The key is the text after the last backslash; a non-numeric key throws, and the
            ' Catch returns "".
            number = Integer.Parse(str.Substring(str.LastIndexOf("\") + 1))
            str = str.Substring(0, str.LastIndexOf("\"))
            p = str.Split("\"c)
            ' Each piece between separators converts to a Char, that is its first character, and
            ' is XORed back with the key. Worked example: "B\A\3" splits into B and A with key 3,
            ' giving "AB".
            For Each ch As Char In p
                c = Asc(ch)
                e = Chr(c Xor number)
                s += e.ToString
            Next
            Return s
        Catch
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' crypt_decrypt2 runs DES with a fixed key and IV. "crypt" encrypts Wort and returns the
    ''' ciphertext bytes as text, also writing it to webcam_ge.ini when check2 is True. "decrypt"
    ''' with check2 True replaces Wort with that file's first line, then decrypts and returns the
    ''' first line of plain text.
    ''' </summary>
    Public Function crypt_decrypt2(ByVal check As String, ByVal Wort As String, ByVal check2 As Boolean)
        If Not check = "crypt" And Not check = "decrypt" Then Return ""
        Try
            Dim DES As DESCryptoServiceProvider
            DES = DES.Create
            'Der Key muss 8 Zeichen lang sein (DES 64 Bit)
            DES.Key = System.Text.Encoding.Default.GetBytes("CHANGEME")
            'Und auch der Initialisierungsvektor
            DES.IV = System.Text.Encoding.Default.GetBytes("CHANGEME")
            Dim DESencrypt As ICryptoTransform
            ' The encryptor stream is set up before branching; the decrypt branch replaces cs with
            ' its own decrypting stream.
            DESencrypt = DES.CreateEncryptor
            Dim ms As New System.IO.MemoryStream
            Dim cs As CryptoStream
            cs = New CryptoStream(ms, DESencrypt, CryptoStreamMode.Write)
            If check = "crypt" Then
                Dim sW As StreamWriter
                sW = New StreamWriter(cs)
                ' WriteLine appends a line break, which the decrypt branch strips again with
                ' ReadLine.
                sW.WriteLine(Wort)
                ' Closing the writer also closes cs, which writes the final padded block; ToArray
                ' still works on the closed MemoryStream.
                sW.Close()
                Dim Result As String
                ' A round trip needs Encoding.Default to turn these bytes back into the same bytes
                ' in the decrypt branch.
                Result = System.Text.Encoding.Default.GetString(ms.ToArray)
                If check2 = True Then
                    sW = New StreamWriter("webcam_ge.ini")
                    sW.WriteLine(Result)
                    sW.Close()
                End If
                ms = Nothing
                Return Result
            End If
            If check = "decrypt" Then
                If check2 = True Then
                    Dim fileReader As StreamReader
                    fileReader = New StreamReader("webcam_ge.ini")
                    Wort = fileReader.ReadLine
                    fileReader.Close()
                End If
                Dim desdencrypt As ICryptoTransform
                desdencrypt = DES.CreateDecryptor
                ms = New System.IO.MemoryStream(System.Text.Encoding.Default.GetBytes(Wort))
                cs = New CryptoStream(ms, desdencrypt, CryptoStreamMode.Read)
                Dim sr As New StreamReader(cs)
                Dim ReadIt As String
                ReadIt = sr.ReadLine
                sr.Close()
                ms = Nothing
                Return ReadIt
            End If
        Catch
            ' Any failure, such as a missing ini file or bad padding, returns "".
            Return ""
        End Try
        Return ""

    End Function


    ''' <summary>
    ''' VernamCode repeats the password to the text's length, shifts each password character down by
    ''' 1 to 28 in a cycle, and XORs every text character with the matching shifted character. It
    ''' returns "" if either input is empty.
    ''' </summary>
    Public Function VernamCode(ByVal sOriginal As String, ByVal sPassword As String) As String
        Dim P1, P2, P3 As Byte, Long1 As Long, Long2 As Long, I As Long
        Dim strTemp1 As String, strTemp2 As String, nLenP As Long, nLenS As Long
        If sPassword = "" Or sOriginal = "" Then Return ""
        strTemp1 = ""
        strTemp2 = ""
        Long1 = 1
        ' The loop bound is fixed at start. Worked example: password "ab" with a 5-character text
        ' becomes "ababa", since each pass appends the character at Long1.
        For Long2 = Len(sPassword) + 1 To Len(sOriginal)
            sPassword = sPassword & Mid$(sPassword, Long1, 1)
            Long1 = Long1 + 1
            If Long1 > Len(sPassword) Then Long1 = 1
        Next Long2
        'Passwort verschlüsseln
        Long1 = 1
        For Long2 = 1 To Len(sPassword)
            ' Worked example: the first character is lowered by 1, so "a" (97) becomes "`" (96).
            ' Later characters are lowered by 2, 3 and so on, and the offset returns to 1 after
            ' 28.
            strTemp2 = strTemp2 & Chr(Asc(Mid$(sPassword, Long2, 1)) - Long1)
            Long1 = Long1 + 1 : If Long1 = 29 Then Long1 = 1
        Next Long2
        'Daten verschlüsseln
        For Long1 = 1 To Len(sOriginal)
            P2 = Asc(Mid$(sOriginal, Long1, 1))
            P3 = Asc(Mid$(strTemp2, Long1, 1))
            ' Equal codes would XOR to 0, so the text character is copied unchanged instead.
            If P2 = P3 Then strTemp1 = strTemp1 & Chr(P2) Else _
            strTemp1 = strTemp1 & Chr(P2 Xor P3)
        Next Long1
        Return strTemp1

    End Function

#Region "IDisposable Support"
    Private disposed As Boolean
    Private ThisPropertyValue As Integer
    Public Sub New()
        disposed = False
    End Sub

    ''' <summary>
    ''' Reads and writes go through CheckIfDisposed, so any access after Dispose throws
    ''' ObjectDisposedException.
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

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' dürfen nicht die Finalize-Funktion bearbeitet hat.
        GC.SuppressFinalize(Me)
    End Sub

    Public Sub CheckIfDisposed()
        If Me.disposed Then
            Throw New ObjectDisposedException(Me.GetType().ToString(), "This object has been disposed.")
        End If
    End Sub

    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Check whether Dispose() has already been called.
        If Not Me.disposed Then
            ' Alle abhängigen Ressourcen entsorgen, die von dieser Klasse implementiert werden, entsorgen
            If disposing Then
                ' IDisposable implementieren, Entsorgen Sie abhängige Ressourcen
            End If

            ' Regeln Sie insbesondere nicht verwaltete Verweise der Objekt
            ' die für Ihr Objekt kann möglicherweise dazu führen, dass die Finalize-Prozedur im folgenden Abschnitt
            MyBase.Finalize()
        End If
        Me.disposed = True
    End Sub

    ' Hinzufügen eines TYPs Information when debugging.
    Protected Overrides Sub Finalize()
        ' This only runs if Dispose() was not called, since Dispose() suppresses finalization.
        Dispose(False)
    End Sub

#End Region
End Class
