Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Verschlüsselung der Konfigurationsdatei: AES mit einem Schlüssel, der aus dem Schlüsseltext
''' abgeleitet wird. Das Ergebnis ist Base64 auf einer Zeile, der zufällige IV steht vorne.
''' </summary>
Module Crypto

    Private ReadOnly Salz() As Byte = Encoding.UTF8.GetBytes("Kassenbuch_9.cfg")

    Private Function Verfahren(ByVal Schluessel As String) As Aes
        Dim aes As Aes = Aes.Create()
        Using ableitung As New Rfc2898DeriveBytes(Schluessel, Salz, 1000)
            aes.Key = ableitung.GetBytes(32)
        End Using
        Return aes
    End Function

    Function Encrypt(ByVal Text As String, ByVal Schluessel As String) As String
        Using aes As Aes = Verfahren(Schluessel)
            aes.GenerateIV()
            Dim daten() As Byte = Encoding.UTF8.GetBytes(Text)
            Dim verschluesselt() As Byte = aes.CreateEncryptor().TransformFinalBlock(daten, 0, daten.Length)
            Return Convert.ToBase64String(aes.IV.Concat(verschluesselt).ToArray())
        End Using
    End Function

    Function Decrypt(ByVal Text As String, ByVal Schluessel As String) As String
        Dim daten() As Byte = Convert.FromBase64String(Text)
        Using aes As Aes = Verfahren(Schluessel)
            aes.IV = daten.Take(16).ToArray()
            Return Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(daten, 16, daten.Length - 16))
        End Using
    End Function

End Module
