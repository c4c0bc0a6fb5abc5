' Provides shared helpers that turn strings into ciphertext and back by three routes: key and IV
' strings handed to LicenseManager's AES methods, a helper executable driven through its command
' line and standard output, and an in-process TripleDES cipher keyed from an MD5 digest. The URL
' methods read the serial number from the shared state variables unless the caller passes one.
' Only a 20-character serial switches them to serial-specific key and IV strings. Encrypt and
' Decrypt reuse one shared DES object and reassign its key and mode on every call.
Imports System.Security.Cryptography
Imports System
Imports System.Text

Public Class CryptoZ
    
    ''' <summary>
    ''' Shared by Encrypt and Decrypt; its Key and Mode are set again on each call rather than once.
    ''' </summary>
    Shared DES As New TripleDESCryptoServiceProvider
    Shared MD5 As New MD5CryptoServiceProvider

    ''' <summary>
    ''' Hashes the ASCII bytes of the text. The 16-byte digest is a key length TripleDES accepts,
    ''' which is why Encrypt can assign it directly to DES.Key.
    ''' </summary>
    Shared Function MD5Hash(ByVal value As String) As Byte()
        Return MD5.ComputeHash(ASCIIEncoding.ASCII.GetBytes(value))
    End Function

    Shared Function DecryptStringFromUrl(ByVal stringToDecript As String, Optional ByVal sn As String = Nothing) As String
        Dim key As String = SObs.UnObfuscateString("<LICENSE_KEY>")
        Dim iv As String = SObs.UnObfuscateString("<LICENSE_IV>")

        ' A non-Nothing sn argument overrides this value, even when it is empty, because only
        ' Nothing is tested.
        Dim serialnumber As String = ElectricalOMCommon.Functions.stateVars("serialnumber")

        If (sn IsNot Nothing) Then
            serialnumber = sn
        End If

        ' Any length other than exactly 20 silently keeps the default key and IV. For example, a
        ' 19-character serial decrypts with the defaults.
        If (serialnumber IsNot Nothing AndAlso serialnumber.Length = 20) Then
            key = SObs.UnObfuscateString("<LICENSE_KEY_PREFIX>") + serialnumber
            iv = SObs.UnObfuscateString("<LICENSE_IV_PREFIX>") + serialnumber
        End If

        Return LicenseManager.DecryptAES256(key, iv, stringToDecript)
    End Function
    Shared Function EncryptStringForUrl(ByVal stringToEncrypt As String, Optional issn As Boolean = False, Optional sn As String = Nothing) As String
        Dim key As String = SObs.UnObfuscateString("<LICENSE_KEY>")
        Dim iv As String = SObs.UnObfuscateString("<LICENSE_IV>")

        Dim serialnumber As String = ElectricalOMCommon.Functions.stateVars("serialnumber")

        If (sn IsNot Nothing) Then
            serialnumber = sn
        End If

        ' With issn True the serial is ignored. Text encrypted that way decrypts through
        ' DecryptStringFromUrl only when no 20-character serial is in effect.
        If (Not issn) Then
            If (serialnumber IsNot Nothing AndAlso serialnumber.Length = 20) Then
                key = SObs.UnObfuscateString("<LICENSE_KEY_PREFIX>") + serialnumber
                iv = SObs.UnObfuscateString("<LICENSE_IV_PREFIX>") + serialnumber
            End If
        End If

        Return LicenseManager.EncryptAES256(key, iv, stringToEncrypt)
    End Function

    Shared Function DecryptStringFromUrlRJ256(ByVal stringToDecript As String, Optional ByVal sn As String = Nothing) As String
        Dim process As New Process
        process.StartInfo.FileName = "Helpers\LicHelp4.exe"
        process.StartInfo.UseShellExecute = False
        process.StartInfo.RedirectStandardInput = True
        process.StartInfo.RedirectStandardOutput = True
        process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        ' Nothing inputs become empty strings, so the helper always receives three arguments.
        process.StartInfo.Arguments = ProcessArguments.Join("1", If(stringToDecript, ""), If(sn Is Nothing, "", sn))
        process.Start()
        process.WaitForExit()
        Dim output As String = process.StandardOutput.ReadToEnd()
        ' Newlines are removed first; the regex below then strips any stray CR, LF or NUL
        ' characters, leaving a single line.
        Dim result As String = output.Replace(Environment.NewLine, "")
        process.Close()
        Return Text.RegularExpressions.Regex.Replace(result, "[\r\n\0]", "")
    End Function
    Shared Function EncryptStringForUrlRJ256(ByVal stringToEncrypt As String, Optional issn As Boolean = False, Optional sn As String = Nothing) As String
        ' Only NULs and CRLF pairs are stripped before the text becomes an argument, so a lone CR
        ' or LF survives.
        stringToEncrypt = stringToEncrypt.Replace(Chr(0), "").Replace(vbCrLf, "")
        Dim process As New Process
        process.StartInfo.FileName = "Helpers\LicHelp4.exe"
        process.StartInfo.UseShellExecute = False
        process.StartInfo.RedirectStandardInput = True
        process.StartInfo.RedirectStandardOutput = True
        process.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        ' issn travels as its string form, "True" or "False".
        process.StartInfo.Arguments = ProcessArguments.Join("0", stringToEncrypt, CStr(issn), If(sn Is Nothing, "", sn))
        process.Start()
        process.WaitForExit()
        Dim output As String = process.StandardOutput.ReadToEnd()
        Dim result As String = output.Replace(Environment.NewLine, "")
        process.Close()
        Return Text.RegularExpressions.Regex.Replace(result, "[\r\n\0]", "")
    End Function
    Shared Function Encrypt(ByVal stringToEncrypt As String) As String
        Dim obs As New ElectricalOM.sO
        ' ECB mode encrypts identical 8-byte plaintext blocks to identical ciphertext blocks.
        DES.Key = MD5Hash(obs.UnObfuscateString("<DES_KEY_SOURCE>"))
        DES.Mode = CipherMode.ECB
        Dim Buffer As Byte() = UTF8Encoding.UTF8.GetBytes(stringToEncrypt)
        Return Convert.ToBase64String(DES.CreateEncryptor().TransformFinalBlock(Buffer, 0, Buffer.Length))
    End Function

    Shared Function Decrypt(ByVal encryptedString As String) As String
        Try
            Dim obs As New ElectricalOM.sO
            DES.Key = MD5Hash(obs.UnObfuscateString("<DES_KEY_SOURCE>"))
            DES.Mode = CipherMode.ECB
            ' A bad Base64 string, wrong padding or any other failure lands in the Catch, so
            ' callers must check for Nothing.
            Dim Buffer As Byte() = Convert.FromBase64String(encryptedString)
            Return UTF8Encoding.UTF8.GetString(DES.CreateDecryptor().TransformFinalBlock(Buffer, 0, Buffer.Length))
        Catch
            Return Nothing
        End Try
    End Function
End Class
