Imports System.Security.Cryptography
Imports System.Text

Public Class DateienTests

    Private ReadOnly datei As String = Path.GetTempFileName()

    <Fact>
    Public Sub Dateien_lesen_zurueck_was_geschrieben_wurde_verschluesselt_und_klar()
        Using sr As New class_save_read
            sr.schreibeIniK_Crypt(datei, "Geheim 42")
            Assert.NotEqual("Geheim 42", File.ReadAllText(datei))
            Assert.Equal("Geheim 42", sr.leseIniK_Crypt(datei))

            sr.schreibeIniK(datei, "ssh-rsa AAAA")
            Assert.Equal("ssh-rsa AAAA", sr.leseIniK(datei))
        End Using
    End Sub

    <Fact>
    Public Sub checkPerPASS_und_checkPerAPOP_nehmen_nur_das_richtige_Passwort()
        Using sr As New class_save_read
            sr.schreibeIniK_Crypt(datei, "Geheim")
            Assert.True(sr.checkPerPASS(datei, "Geheim"))
            Assert.False(sr.checkPerPASS(datei, "geheim"))

            Dim md5 = Function(s As String) BitConverter.ToString(New MD5CryptoServiceProvider().ComputeHash(Encoding.ASCII.GetBytes(s))).Replace("-", "").ToLower()
            Assert.True(sr.checkPerAPOP("<1234.5678@server>", datei, md5("<1234.5678@server>Geheim")))
            Assert.False(sr.checkPerAPOP("<1234.5678@server>", datei, md5("<1234.5678@server>Falsch")))
            ' Without a stored password nothing passes.
            File.Delete(datei)
            Assert.False(sr.checkPerPASS(datei, ""))
            Assert.False(sr.checkPerAPOP("<1234.5678@server>", datei, md5("<1234.5678@server>")))
        End Using
    End Sub

    <Fact>
    Public Sub Crypt_verknuepft_jedes_Zeichen_mit_der_angehaengten_Zahl()
        Using c As New class_crypt
            Dim kodiert As String = c.crypt_decrypt("crypt", "Hallo", False)
            ' Each coded character is followed by "\", the number stands after the last "\".
            Dim zahl = CInt(kodiert.Substring(kodiert.LastIndexOf("\") + 1))
            For i = 0 To 4
                Assert.Equal(Asc("Hallo"(i)) Xor zahl, Asc(kodiert(2 * i)))
                Assert.Equal("\"c, kodiert(2 * i + 1))
            Next
            Assert.Equal(10, kodiert.LastIndexOf("\") + 1)
        End Using
    End Sub

    <Fact>
    Public Sub Decrypt_entschluesselt_einen_von_Hand_kodierten_Text()
        Using c As New class_crypt
            ' "Hallo", each character XOR 5.
            Assert.Equal("Hallo", c.crypt_decrypt("decrypt", "M\d\i\i\j\5", False))
            Assert.Equal("", c.crypt_decrypt("decrypt", "ohne Zahl", False))
            Assert.Equal("", c.crypt_decrypt("anders", "M\d\i\i\j\5", False))
        End Using
    End Sub

End Class
