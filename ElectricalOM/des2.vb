' Triple DES encryption and decryption of byte arrays and strings, under one key and IV given to
' the constructor. Strings go from UTF-8 to ciphertext to Base64 when encrypting, and back when
' decrypting. Every overload hands its bytes and a newly created transform to Transform.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

<System.Reflection.Obfuscation(Feature:="renaming", ApplyToMembers:=True)>
Friend Class des2
    Private maalla_des As TripleDESCryptoServiceProvider
    Private maalla_utf8 As UTF8Encoding
    Private maalla_key() As Byte
    Private maalla_iv() As Byte

    Public Sub New(ByVal key() As Byte, ByVal iv() As Byte)
        maalla_des = New TripleDESCryptoServiceProvider()
        maalla_utf8 = New UTF8Encoding()
        ' The key and IV are stored by reference, not copied.
        maalla_key = key
        maalla_iv = iv
    End Sub

    Public Function Encrypt(ByVal input() As Byte) As Byte()
        Return Transform(input, maalla_des.CreateEncryptor(maalla_key, maalla_iv))
    End Function

    Public Function Decrypt(ByVal input() As Byte) As Byte()
        Return Transform(input, maalla_des.CreateDecryptor(maalla_key, maalla_iv))
    End Function

    Public Function Encrypt(ByVal text As String) As String
        Dim input() As Byte = maalla_utf8.GetBytes(text)
        Return Convert.ToBase64String(Transform(input, maalla_des.CreateEncryptor(maalla_key, maalla_iv)))
    End Function

    Public Function Decrypt(ByVal text As String) As String
        ' Text that is not Base64 fails with FormatException here.
        Dim input() As Byte = Convert.FromBase64String(text)
        Dim output() As Byte = Transform(input, maalla_des.CreateDecryptor(maalla_key, maalla_iv))
        Return maalla_utf8.GetString(output)
    End Function

    Private Function Transform(ByVal input() As Byte, ByVal CryptoTransform As ICryptoTransform) As Byte()
        Dim memStream As New MemoryStream()
        Dim cryptStream As New CryptoStream(memStream, CryptoTransform, CryptoStreamMode.Write)
        cryptStream.Write(input, 0, input.Length)
        ' This must run before memStream is read, because the last padded block is written out
        ' only here.
        cryptStream.FlushFinalBlock()
        memStream.Position = 0
        ' CInt(Length - 1) is the upper bound, so a 16-byte stream gives a 16-element array,
        ' indices 0 to 15.
        Dim result(CInt(memStream.Length - 1)) As Byte
        memStream.Read(result, 0, result.Length)
        memStream.Close()
        cryptStream.Close()
        Return result
    End Function
End Class
