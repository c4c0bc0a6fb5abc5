' Manages the application's license state: it reads and writes encrypted license values under the
' application's current-user registry key, asks the licensing server about updates and
' activations, and removes activations. Stored values are encrypted with one fixed signature key,
' either in-process with AES or through an external helper program (RJ256). Value names ending in
' "8" hold AES data and the unsuffixed names hold RJ256 data, and UpdateRegistryEncryptedValues
' copies the older kind into the newer. Shared state lives in InitVariables (LicenseMethodRunning,
' LicenseTypeRunning, xmlDoc), which setLicenseMethod fills and most getters read. The
' XML-signature edition takes its answers from the decrypted annual_signature8 document, while the
' ElectricalCalc edition reads a '#'-separated license string from eclic8 whose fields feed
' SerialNumber, User and getLicensedAddonModules.
Imports System
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Security.Cryptography.Xml
Imports System.Windows.Forms
Imports System.Xml
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.GlobalData
Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing
Imports DevExpress.XtraPrinting.Text
Imports Newtonsoft.Json

''' <summary>
''' Every member is Shared, so there is no per-instance state; all state is held in the registry and
''' in InitVariables.
''' </summary>
Public Class LicenseManager
    ''' <summary>
    ''' Chooses the cipher used by the signature helpers: AES256 runs in-process, while RJ256 runs
    ''' Helpers\LicHelp4.exe. AES256 is the default wherever the parameter is optional.
    ''' </summary>
    Public Enum EnumCrptoMethod
        AES256 = 0
        RJ256 = 1
    End Enum

    ''' <summary>
    ''' Builds a GET URL by appending each hashtable key followed by "=" and its URL-encrypted value
    ''' after a "?", sends it, decrypts the reply and splits it on '#'. The first segment must be
    ''' "OK", and it is kept as element 0 of the result, so "OK#a#b" yields {"OK","a","b"}.
    ''' </summary>
    Public Shared Function SendEncrypted(uri As String, data As Hashtable) As List(Of String)
        Dim paramstr As String = uri & "?"
        For Each key As String In data.Keys
            paramstr &= (key & "=" & CryptoZ.EncryptStringForUrl(data.Item(key), False, Nothing))
        Next
        Console.WriteLine("Sending encrypted url:" & paramstr)
        Dim ReturnValue As String = CryptoZ.DecryptStringFromUrl(EasyHttp.Send(paramstr, "", EasyHttp.HTTPMethod.HTTP_GET, ""), Nothing)
        Console.WriteLine("Result: " & ReturnValue)
        Dim result As New List(Of String), counter As Integer = 0
        For Each value As String In ReturnValue.Split("#")
            ' The reply is rejected as soon as its first segment is not "OK", and the caller then
            ' gets Nothing rather than an empty list.
            If counter = 0 AndAlso value <> "OK" Then Return Nothing
            result.Add(value)
            counter += 1
        Next
        Return result
    End Function

    ''' <summary>
    ''' Returns the machine name and the Windows account name joined by a space, with \, /, &amp;
    ''' and = removed so the result can sit inside a query string. For example, machine "PC1" and
    ''' account "DOMAIN\bob" give "PC1 DOMAINbob". If the identity lookup throws, the raw machine
    ''' name is kept.
    ''' </summary>
    Public Shared Function pc_name() As String
        Dim pcName As String
        pcName = Environment.MachineName
        Try
            pcName = Environment.MachineName.Replace("\", "").Replace("/", "").Replace("&", "").Replace("=", "") & " " & System.Security.Principal.WindowsIdentity.GetCurrent.Name.Replace("\", "").Replace("/", "").Replace("&", "").Replace("=", "")
        Catch ex As Exception

        End Try
        If pcName Is Nothing Then
            Return "-"
        End If
        Return pcName
    End Function
    ''' <summary>
    ''' Reads the FileLic and ServerLic flags, posts an "update" request to the licensing script and
    ''' acts on the reply. The result is "" on every path except an "OK#" reply whose message
    ''' contains neither LATEST nor EXPIRED; in that case it returns "message#data". Silent hides
    ''' only the informational dialogs. The forced-shutdown dialogs are still shown.
    ''' </summary>
    Public Shared Function CheckForUpdateElectricalCalc(ByVal Silent As Boolean) As String
        Dim res As String = ""
        Dim FileLic As Boolean = False
        Dim ServerLic As Boolean = False
        Dim Password As String = ""
        Dim nameinfo As String = ""
        ' If the application key is missing, OpenSubKey returns Nothing and the GetValue call
        ' throws. The empty Catch then leaves FileLic False.
        Try
            Dim rkApp As RegistryKey
            rkApp = Registry.CurrentUser.OpenSubKey(Functions.regPathToMyApp, True)
            Dim fl As Object = rkApp.GetValue("FileLic")
            rkApp.Close()
            If Not fl Is Nothing Then
                If fl.ToString.ToLower = "true" Then
                    FileLic = True
                End If
            End If
        Catch ex As Exception

        End Try

        ' A server license forces FileLic to True as well. ServerPW later replaces the serial, and
        ' ServerLicClient is stripped of the same URL-breaking characters as pc_name.
        Try
            Dim rkApp As RegistryKey
            rkApp = Registry.CurrentUser.OpenSubKey(Functions.regPathToMyApp, True)
            Dim sl As Object = rkApp.GetValue("ServerLic")
            Password = rkApp.GetValue("ServerPW")
            nameinfo = rkApp.GetValue("ServerLicClient")
            If Not nameinfo Is Nothing Then
                nameinfo = nameinfo.Replace("\", "").Replace("/", "").Replace("&", "").Replace("=", "")
            End If
            rkApp.Close()
            If Not sl Is Nothing Then
                If sl.ToString.ToLower = "true" Then
                    ServerLic = True
                    FileLic = True
                End If
            End If
        Catch ex As Exception

        End Try

        Try


            Dim fingerprint As String = ElectricalOM.Security.FingerPrint.Value2()
            ' For a server license the stored server password is sent in place of the serial
            ' number.
            Dim serial As String = LicenseManager.SerialNumber()
            If ServerLic Then
                serial = Password
            End If

            Dim post As String
            ' The serial is lowercased before sending, and
            ' DeactivateLicenseSignatureElectricalCalc lowercases it the same way.
            serial = serial.ToLower()
            Dim v As String = My.Application.Info.Version.ToString

            ' Every parameter is URL-encrypted except File, which is sent as plain "True" or
            ' "False". Only SN passes True as the second encryption argument. M carries the module
            ' list in its update form, where E2OM is reported as 1.
            post = "https://www.vendor-licensing.example/Applications/Electrical_Eng/ElectricalOM/Scripts/Net8/setLicense_vs_net8.php?V=" & CryptoZ.EncryptStringForUrl(v, False, Nothing) & "&SN=" & CryptoZ.EncryptStringForUrl(serial, True, Nothing) & "&FP=" & CryptoZ.EncryptStringForUrl(fingerprint, False, Nothing) & "&R=" & CryptoZ.EncryptStringForUrl("update", False, Nothing) & "&M=" & CryptoZ.EncryptStringForUrl(getLicensedAddonModulesStringForUpdate(), False, Nothing) & "&File=" & FileLic.ToString & "&N=" & CryptoZ.EncryptStringForUrl(pc_name(), False, Nothing)

            If ServerLic Then
                ' For server licenses the whole query is rebuilt with plain, unencrypted values
                ' and without the M parameter. N combines the client name and pc_name.
                post = "https://www.vendor-licensing.example/Applications/Electrical_Eng/ElectricalOM/Scripts/Net8/setLicense_vs_net8.php?V=" & v & "&SN=" & serial & "&FP=" & fingerprint & "&R=" & "update" & "&File=" & FileLic.ToString & "&N=" & nameinfo & " - " & pc_name()
            End If


            Dim rXml As String = ""
            rXml = EasyHttp.Send(post, "", EasyHttp.HTTPMethod.HTTP_POST, "")
            ' An empty reply produces an error dialog only when not silent. In silent mode it
            ' falls through to the branches below.
            If Not Silent AndAlso rXml IsNot Nothing AndAlso rXml = "" Then
                MessageBox.Show("Error checking for updates", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf rXml.StartsWith("OK#") Then
                Dim msg As String = rXml.Split("#")(1)
                Dim datacontext As String = rXml.Split("#")(2)
                Dim segments As String() = rXml.Split("#")
                ' When the server sends a non-empty online key, it is compared case-insensitively
                ' with the decrypted ServerOnlineKey from the registry. A missing or undecryptable
                ' local key reads as "", so any server key then counts as a mismatch and triggers
                ' the shutdown below.
                If segments.Length >= 4 Then
                    Dim serverOnlineKey As String = segments(3).Trim()
                    If serverOnlineKey.Length > 0 Then
                        Dim localServerOnlineKey As String = getServerOnlineKeyFromRegistry()
                        If Not String.Equals(localServerOnlineKey, serverOnlineKey, StringComparison.OrdinalIgnoreCase) Then
                            Dim myMsgX As New MyMsg
                            ' ForceClose is set before the countdown dialog opens. Then each MDI
                            ' child's isSave is cleared, the license values are removed and the
                            ' main form is closed, in that order.
                            mainform.ForceClose = True
                            myMsgX.EndTime = 90
                            myMsgX.Label1.Text = "This license is managed through an Online Server key which is not configured on this machine." & vbNewLine & vbNewLine & "Please contact your administrator to set up the Online Server key for this license." & vbNewLine & vbNewLine & "For any assistance please email support@vendor-licensing.example" & vbNewLine & vbNewLine & "The application will terminate in..."
                            myMsgX.Label2.Text = myMsgX.EndTime.ToString
                            myMsgX.Button1.Visible = False
                            myMsgX.ShowDialog()
                            Try
                                For Each mdiform As main In Functions._MainForm.MdiChildren
                                    mdiform.isSave = ""
                                Next
                            Catch ex As Exception

                            End Try
                            LicenseManager.ForceRemoveLicenseFromReg()
                            Functions._MainForm.Close()
                            Return ""
                        End If
                    End If
                End If
                ' The message is matched with Contains, so the LATEST or EXPIRED marker may appear
                ' anywhere in the segment.
                If msg.Contains("LATEST") Then
                    If Not Silent Then
                        MessageBox.Show("You are using the latest version of the software", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                ElseIf msg.Contains("EXPIRED") Then
                    Dim datacontext2 As String = rXml.Split("#")(2)
                    Dim yyyy As Integer = CInt(datacontext2.Split("-")(0))
                    Dim mm As Integer = CInt(datacontext2.Split("-")(1))
                    Dim dd As String = CInt(datacontext2.Split("-")(2))


                    Dim v1 As String = My.Application.Info.Version.ToString
                    Dim year1 As Integer = CInt(v1.Split(".")(0))
                    Dim mm1 As Integer = CInt(v1.Split(".")(1))
                    Dim dd1 As Integer = CInt(v1.Split(".")(2))


                    Dim dt As New Date(yyyy, mm, dd)
                    Dim dt1 As New Date(year1, mm1, dd1)
                    ' The comparison is strictly later-than, so a version dated exactly on the
                    ' support end date is still allowed to run.
                    If dt1 > dt Then
                        Dim myMsgX As New MyMsg
                        mainform.ForceClose = True
                        myMsgX.EndTime = 90
                        myMsgX.Label1.Text = "Version inconsistency: The license needs to be refreshed. Please see the options below:" & vbNewLine & vbNewLine & "1. If your support/updates package has expired, then you need to renew it to access this version of the software" & vbNewLine & vbNewLine & "2. If your support/updates package has been renewed then please deactivate and reactivate back your license to refresh the license details" & vbNewLine & vbNewLine & "Software version: " & My.Application.Info.Version.ToString & vbNewLine & vbNewLine & "For any assistance please email support@vendor-licensing.example" & vbNewLine & vbNewLine & "The application will terminate in..."
                        myMsgX.Label2.Text = 15
                        myMsgX.Button1.Visible = False
                        myMsgX.ShowDialog()
                        Try
                            For Each mdiform As main In Functions._MainForm.MdiChildren
                                mdiform.isSave = ""
                            Next
                        Catch ex As Exception

                        End Try
                        LicenseManager.ForceRemoveLicenseFromReg()
                        Functions._MainForm.Close()
                    Else
                        If Not Silent Then
                            MessageBox.Show("The support/updates period of your license has expired. Please update your license support/updates subscription to receive the new versions." & vbNewLine & vbNewLine & "To update your license support/updates subscription please visit www.product-site.example or email us at support@vendor-licensing.example", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If

                Else
                    res = (msg & "#" & datacontext)
                End If
            ElseIf ElectricalOMCommon.Functions.stateVars("Billing") = "Free Account" Then
                If Not serial.Contains("-") Then
                    Dim myMsgX As New MyMsg
                    mainform.ForceClose = True
                    myMsgX.EndTime = 15
                    myMsgX.Label1.Text = "Error checking free license account. Please contact support@vendor-licensing.example" & vbNewLine & "ElectricalOM closing in..."
                    myMsgX.Label2.Text = 15
                    myMsgX.Button1.Visible = False
                    myMsgX.ShowDialog()
                    Try
                        For Each mdiform As main In Functions._MainForm.MdiChildren
                            mdiform.isSave = ""
                        Next
                    Catch ex As Exception

                    End Try
                    ' Deactivation runs silently with Kill True, before the main form is closed.
                    DeactivateLicenseSignatureElectricalCalc(ElectricalOMCommon.Functions.stateVars("serialnumber"), True, True)
                    Functions._MainForm.Close()
                End If
            ElseIf rXml IsNot Nothing AndAlso rXml.Length > 0 Then
                Dim CheckOffline As Boolean = True
                Try
                    Dim rkApp As RegistryKey
                    rkApp = Registry.CurrentUser.OpenSubKey(Functions.regPathToMyApp, True)
                    Dim fl As Object = rkApp.GetValue("FileLic")
                    rkApp.Close()
                    If Not fl Is Nothing Then
                        If fl.ToString.ToLower = "true" Then
                            CheckOffline = False
                        End If
                    End If
                Catch ex As Exception

                End Try
                Dim myobs As New StringObfuscate
                If CheckOffline AndAlso myobs.OS(rXml) = "eic o seivtatnencL" Then

                    Dim myMsgX As New MyMsg
                    mainform.ForceClose = True
                    myMsgX.EndTime = 15
                    myMsgX.Label1.Text = "Error [92]. Please contact support@vendor-licensing.example" & vbNewLine & "ElectricalOM closing in..."
                    myMsgX.Label2.Text = 15
                    myMsgX.Button1.Visible = False
                    myMsgX.ShowDialog()
                    ' Unlike the other shutdown branches, this loop has no Try of its own. An
                    ' exception here goes to the outer Catch and skips the deactivation and close
                    ' that follow.
                    For Each mdi As main In mainform.MdiChildren
                        mdi.isSave = ""
                    Next
                    DeactivateLicenseSignatureElectricalCalc(ElectricalOMCommon.Functions.stateVars("serialnumber"), True, True)
                    Functions._MainForm.Close()
                End If
            End If

        Catch ex As Exception
            If Not Silent Then
                MessageBox.Show("Error:" & ex.Message & vbNewLine & "Make sure you have an active internet connection", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Returns the FileVersion string from the version resource of the running executable.
    ''' </summary>
    Public Shared Function AppVersion() As String
        Dim appVer As String
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
        appVer = fvi.FileVersion
        Return appVer
    End Function

    ''' <summary>
    ''' Decrypts by starting Helpers\LicHelp4.exe with mode argument "3" and the ciphertext. The
    ''' helper receives only these two arguments. The relative path is resolved against the
    ''' process's current directory.
    ''' </summary>
    Public Shared Function DecryptRJ256(prm_key As String, prm_iv As String,
                 prm_text_to_decrypt As String)

        Dim temp2 As String = ""

        Dim myProcess As New Process()
        myProcess.StartInfo.FileName = "Helpers\LicHelp4.exe"
        myProcess.StartInfo.UseShellExecute = False
        myProcess.StartInfo.RedirectStandardInput = True
        myProcess.StartInfo.RedirectStandardOutput = True
        myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        myProcess.StartInfo.Arguments = ProcessArguments.Join("3", prm_text_to_decrypt)

        myProcess.Start()
        ' Standard output is read only after the helper exits, so the whole result is available in
        ' one ReadToEnd.
        myProcess.WaitForExit()

        temp2 = myProcess.StandardOutput.ReadToEnd()
        temp2.Replace(Environment.NewLine, "")
        myProcess.Close()
        ' Removes every CR, LF and NUL, so trailing line breaks from the helper's console output
        ' do not end up in the value.
        Return Regex.Replace(temp2, "[\r\n\0]", "")
    End Function

    ''' <summary>
    ''' Mirror of DecryptRJ256 that uses helper mode "2" and returns the helper's output with line
    ''' breaks and NULs removed.
    ''' </summary>
    Public Shared Function EncryptRJ256(prm_key As String, prm_iv As String,
    prm_text_to_encrypt As String)

        Dim temp2 As String = ""
        ' NUL characters are removed first because a process command line cannot carry them.
        prm_text_to_encrypt = prm_text_to_encrypt.Replace(Chr(0), "")
        Dim myProcess As New Process()
        myProcess.StartInfo.FileName = "Helpers\LicHelp4.exe"
        myProcess.StartInfo.UseShellExecute = False
        myProcess.StartInfo.RedirectStandardInput = True
        myProcess.StartInfo.RedirectStandardOutput = True
        myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        myProcess.StartInfo.Arguments = ProcessArguments.Join("2", prm_text_to_encrypt)

        myProcess.Start()
        myProcess.WaitForExit()

        temp2 = myProcess.StandardOutput.ReadToEnd()
        temp2.Replace(Environment.NewLine, "")
        myProcess.Close()
        Return Regex.Replace(temp2, "[\r\n\0]", "")
    End Function

    ''' <summary>
    ''' The key string's UTF-8 bytes are used as the AES key directly, so it must encode to 16, 24
    ''' or 32 bytes or the Key setter throws. The IV bytes are resized to 16, which truncates longer
    ''' input or zero-pads shorter input; a 10-byte IV gains six zero bytes. The input must be
    ''' Base64, and an invalid string or a wrong key throws to the caller.
    ''' </summary>
    Public Shared Function DecryptAES256(prm_key As String, prm_iv As String, prm_text_to_decrypt As String)
        Dim key As Byte() = Encoding.UTF8.GetBytes(prm_key)
        Dim iv As Byte() = Encoding.UTF8.GetBytes(prm_iv)
        Array.Resize(iv, 16)

        Dim cipherText As Byte() = Convert.FromBase64String(prm_text_to_decrypt)

        Dim plaintext As String
        Using Aes As Aes = Aes.Create()
            Aes.Key = key
            Aes.IV = iv
            Aes.Mode = CipherMode.CBC
            Aes.Padding = PaddingMode.PKCS7

            Dim decryptor As ICryptoTransform = Aes.CreateDecryptor(Aes.Key, Aes.IV)

            ' The ciphertext is run through the decrypting CryptoStream and read back as text.
            ' PKCS7 padding is checked when the stream reaches its end.
            Using msDecrypt As New MemoryStream(cipherText)
                Using csDecrypt As New CryptoStream(msDecrypt, decryptor, CryptoStreamMode.Read)
                    Using srDecrypt As New StreamReader(csDecrypt)
                        plaintext = srDecrypt.ReadToEnd()
                    End Using
                End Using
            End Using
        End Using
        Return plaintext
    End Function

    ''' <summary>
    ''' Mirror of DecryptAES256: it encrypts in CBC mode with PKCS7 padding using the same key and
    ''' IV derivation, and returns the result as Base64.
    ''' </summary>
    Public Shared Function EncryptAES256(prm_key As String, prm_iv As String, prm_text_to_encrypt As String)
        Dim key As Byte() = Encoding.UTF8.GetBytes(prm_key)
        Dim iv As Byte() = Encoding.UTF8.GetBytes(prm_iv)
        Array.Resize(iv, 16)

        Dim cipherText As String
        Using Aes As Aes = Aes.Create()
            Aes.Key = key
            Aes.IV = iv
            Aes.Mode = CipherMode.CBC
            Aes.Padding = PaddingMode.PKCS7

            Dim encryptor As ICryptoTransform = Aes.CreateEncryptor(Aes.Key, Aes.IV)

            Using msEncrypt As New MemoryStream()
                Using csEncrypt As New CryptoStream(msEncrypt, encryptor, CryptoStreamMode.Write)
                    ' Disposing the writer flushes it and closes the CryptoStream, which writes
                    ' the final padded block. This is why the bytes are taken only after the inner
                    ' Using blocks end.
                    Using swEncrypt As New StreamWriter(csEncrypt)
                        swEncrypt.Write(prm_text_to_encrypt)
                    End Using
                End Using
                ' MemoryStream.ToArray still works after the CryptoStream has closed the memory
                ' stream, so the full ciphertext is captured here.
                cipherText = Convert.ToBase64String(msEncrypt.ToArray())
            End Using
        End Using
        Return cipherText
    End Function

    Public Shared Function DecryptStringFromSignature(ByVal stringToDecrypt As String, Optional method As EnumCrptoMethod = EnumCrptoMethod.AES256) As String
        Dim myObj As New sO
        Dim key As String = myObj.UnObfuscateString("<SIGNATURE_KEY_PLACEHOLDER>")
        Dim v As String = myObj.UnObfuscateString("<SIGNATURE_IV_PLACEHOLDER>")
        If method = EnumCrptoMethod.RJ256 Then
            Return DecryptRJ256(key, v, stringToDecrypt)
        Else
            Return DecryptAES256(key, v, stringToDecrypt)
        End If

    End Function

    ''' <summary>
    ''' Encrypts with the same fixed key and IV as DecryptStringFromSignature. The default AES
    ''' output is what the "8"-suffixed registry values hold.
    ''' </summary>
    Public Shared Function EncryptStringForSignature(ByVal stringToEncrypt As String, Optional method As EnumCrptoMethod = EnumCrptoMethod.AES256) As String
        Dim myObj As New sO
        Dim key As String = myObj.UnObfuscateString("<SIGNATURE_KEY_PLACEHOLDER>")
        Dim v As String = myObj.UnObfuscateString("<SIGNATURE_IV_PLACEHOLDER>")
        Dim EncryptedText As String = Nothing
        If method = EnumCrptoMethod.RJ256 Then
            EncryptedText = EncryptRJ256(key, v, stringToEncrypt)
        Else
            EncryptedText = EncryptAES256(key, v, stringToEncrypt)
        End If

        Return EncryptedText
    End Function

    ''' <summary>
    ''' Migrates the older values: for each listed name that exists without its "8" counterpart, it
    ''' decrypts the value with RJ256 and stores it again with AES under the name plus "8". Existing
    ''' "8" values are never overwritten and the old values are left in place, so repeated runs
    ''' change nothing. One Try covers the whole loop, so a failure on one name skips the remaining
    ''' names.
    ''' </summary>
    Public Shared Sub UpdateRegistryEncryptedValues()
        Try
            Dim rk As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            Dim keys As New List(Of String)
            keys.Add("annual_signature")
            keys.Add("annual_sn")
            keys.Add("demo_u")
            keys.Add("demo_p")
            keys.Add("eclic")
            keys.Add("eclsn")
            keys.Add("D")
            For Each key As String In keys
                Dim akey As String = key & "8"
                If Not rk.GetValue(key) Is Nothing AndAlso rk.GetValue(akey) Is Nothing Then
                    Dim decryptedValue As String = DecryptStringFromSignature(rk.GetValue(key), EnumCrptoMethod.RJ256)
                    rk.SetValue(akey, EncryptStringForSignature(decryptedValue), RegistryValueKind.String)
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Records the license method as a DWORD. For Licensed, options(0) must be the signature
    ''' XmlDocument: it becomes InitVariables.xmlDoc and is stored AES-encrypted together with its
    ''' SerialNumber attribute. For Demo, options(0) and options(1) are the user name and password.
    ''' NotSet callers pass Nothing because only the method is written. On any exception the running
    ''' state falls back to NotSet and Demo.
    ''' </summary>
    Public Shared Sub setLicenseMethod(ByVal lm As LicenseMethod, ByVal options As List(Of Object))
        Try
            Dim rk As RegistryKey
            Dim p As String = Power().ToString()
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            rk.SetValue("License_method", lm, RegistryValueKind.DWord)
            If lm = LicenseMethod.Licensed Then
                Dim xmlDoc As XmlDocument = CType(options.Item(0), XmlDocument)
                InitVariables.xmlDoc = xmlDoc
                rk.SetValue("annual_signature8", EncryptStringForSignature(xmlDoc.OuterXml), RegistryValueKind.String)
                rk.SetValue("annual_sn8", EncryptStringForSignature(xmlDoc.DocumentElement.Attributes("SerialNumber").Value), RegistryValueKind.String)
            ElseIf lm = LicenseMethod.Demo Then
                Dim username As String = EncryptStringForSignature(options.Item(0))
                Dim password As String = EncryptStringForSignature(options.Item(1))
                rk.SetValue("demo_u8", username, RegistryValueKind.String)
                rk.SetValue("demo_p8", password, RegistryValueKind.String)

            End If
            rk.Close()
            InitVariables.LicenseMethodRunning = lm
            ' LicenseMethodRunning must be assigned first, because LicenseTypeMethod checks it and
            ' then re-reads the annual_signature8 written just above.
            InitVariables.LicenseTypeRunning = LicenseTypeMethod()
        Catch ex As Exception
            InitVariables.LicenseMethodRunning = LicenseMethod.NotSet
            InitVariables.LicenseTypeRunning = LicenseType.Demo
        End Try

    End Sub

    ''' <summary>
    ''' Returns the method held in memory, which can differ from the registry value that
    ''' getLicenseMethod reads.
    ''' </summary>
    Public Shared Function getLicenseMethodRunnign() As LicenseMethod
        Return InitVariables.LicenseMethodRunning
    End Function

    ''' <summary>
    ''' Maps the stored License_method value: a missing value gives NotSet, the Demo and Licensed
    ''' numbers give themselves, and any other number or an unreadable value gives Demo. For
    ''' example, a stored 7 gives Demo.
    ''' </summary>
    Public Shared Function getLicenseMethod() As LicenseMethod
        Dim lm As LicenseMethod
        Dim rk As RegistryKey
        rk = ElectricalOMCommon.Functions.ValitadeRegistry()
        If rk.GetValue("License_method") Is Nothing Then
            lm = LicenseMethod.NotSet
            Return lm
        End If
        Try

            Dim meth As Integer = CInt(rk.GetValue("License_method"))
            If IsNumeric(meth) Then
                If meth = LicenseMethod.Demo Then
                    lm = LicenseMethod.Demo
                    Return lm
                ElseIf meth = LicenseMethod.Licensed Then
                    lm = LicenseMethod.Licensed
                    Return lm
                Else
                    lm = LicenseMethod.Demo
                    Return lm
                End If
            End If
        Catch ex As Exception
            lm = LicenseMethod.Demo
            Return lm
        End Try
        rk.Close()
    End Function

    Public Shared Function FingerPrint() As String
        Return ElectricalOM.Security.FingerPrint.Value2()
    End Function

    ''' <summary>
    ''' In the XML edition the serial comes from the loaded signature's SerialNumber attribute, and
    ''' only while Licensed. In the ElectricalCalc edition it comes from the registry, and each call
    ''' also refreshes the GEMCOnly and GEVersion flags. An empty serial or any failure gives "".
    ''' </summary>
    Public Shared Function SerialNumber(Optional forFileSave As Boolean = False) As String
        If Not ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
            If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
                Return InitVariables.xmlDoc.DocumentElement.Attributes("SerialNumber").Value
            Else
                Return ""
            End If
        Else
            Dim serial As String
            Try
                Dim rk As RegistryKey
                rk = ElectricalOMCommon.Functions.ValitadeRegistry()
                serial = getSerialNumberFromRegistry(forFileSave)
                If serial.Length > 0 Then
                    ' String.Compare must return 0, that is, an exact match against a fixed
                    ' serial. GEVersion is also True whenever GEMCOnly is True.
                    ElectricalOMCommon.GlobalData.GEMCOnly = (String.Compare(serial, "fa8444a5aa44f87c67be") = 0 OrElse String.Compare(serial, "573453e8a8ddc2601891") = 0)
                    ElectricalOMCommon.GlobalData.GEVersion = (ElectricalOMCommon.GlobalData.GEMCOnly OrElse String.Compare(serial, "170062d88b568abfcd27") = 0 OrElse String.Compare(serial, "67ab0888a977f07ceec0") = 0 OrElse String.Compare(serial, "7d528cc5849cac54b3f3") = 0 OrElse String.Compare(serial, "6ebd5d420b2567bf1f2f") = 0 OrElse String.Compare(serial, "82be3d4160f1e46ce70b") = 0)
                    Return serial
                End If
            Catch ex As Exception
                Return ""
            End Try
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Writes the uid as a string value named machine_uid in the validated application key.
    ''' </summary>
    Public Shared Sub setMachineUIdFromRegistry(ByVal uid As String)
        Dim rk As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
        rk.SetValue("machine_uid", uid)
    End Sub

    ''' <summary>
    ''' Returns the stored machine_uid, or "" when it is missing or the key cannot be read.
    ''' </summary>
    Public Shared Function getMachineUIdFromRegistry() As String
        Try
            Dim rk As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Not rk.GetValue("machine_uid") Is Nothing Then
                Return rk.GetValue("machine_uid")
            End If
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Decrypts annual_sn8 with AES. It returns "" when the value is missing or cannot be
    ''' decrypted.
    ''' </summary>
    Public Shared Function AnnualSerialNumber() As String
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Not rk.GetValue("annual_sn8") Is Nothing Then
                Return DecryptStringFromSignature((rk.GetValue("annual_sn8")))
            End If
        Catch ex As Exception

        End Try
        Return ""
    End Function


    ''' <summary>
    ''' While Licensed, returns the signature's expire_date attribute text unparsed.
    ''' </summary>
    Public Shared Function ExpireDate() As String
        If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
            Return InitVariables.xmlDoc.DocumentElement.Attributes("expire_date").Value
        Else
            Return Today.ToShortTimeString
        End If
    End Function

    ''' <summary>
    ''' Returns the signature's ClientEmail while Licensed, and "none" otherwise.
    ''' </summary>
    Public Shared Function Email() As String
        If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
            Return InitVariables.xmlDoc.DocumentElement.Attributes("ClientEmail").Value
        Else
            Return "none"
        End If
    End Function

    ''' <summary>
    ''' Outside Licensed mode it returns "Demo user". In the XML edition it returns ClientFullname.
    ''' In the ElectricalCalc edition it returns field 7 of the '#' license string, so the
    ''' server-license string "OK#pw#fp#2#ULTIMATE#One time#2100-1-1#Client#SERVER" gives "Client".
    ''' When no Return is reached the function yields Nothing.
    ''' </summary>
    Public Shared Function User() As String
        If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then

            If Not ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
                If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
                    Return InitVariables.xmlDoc.DocumentElement.Attributes("ClientFullname").Value
                Else
                    Return ""
                End If
            Else
                Dim serial As String
                Try
                    Dim rk As RegistryKey
                    rk = ElectricalOMCommon.Functions.ValitadeRegistry()
                    serial = getElectricalCalcLicenseFromRegistry()
                    If serial.Length > 6 Then
                        Return serial.Split("#")(7)
                    End If
                Catch ex As Exception
                    Return ""
                End Try
            End If

        Else
            Return "Demo user"
        End If
    End Function


    ''' <summary>
    ''' For pay-as-you-go licenses, ClientDescription holds "name*number", so "A. Expert*12345"
    ''' gives the name "A. Expert". If the attribute is missing, the Catch returns a label built
    ''' from the serial.
    ''' </summary>
    Public Shared Function PSYG_ExpertName() As String
        If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
            If LicenseTypeMethod() = LicenseType.PayAsYouGo Then
                Try
                    Return InitVariables.xmlDoc.DocumentElement.Attributes("ClientDescription").Value.Split("*")(0)
                Catch

                    Return "PayAsYouGo user - " & SerialNumber()
                End Try
            Else
                Return ""
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Takes the part after the first '*'. A description without '*' makes index 1 fail, and the
    ''' serial-based label is returned instead.
    ''' </summary>
    Public Shared Function PSYG_ExpertNumber() As String
        If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
            If LicenseTypeMethod() = LicenseType.PayAsYouGo Then
                Try
                    Return InitVariables.xmlDoc.DocumentElement.Attributes("ClientDescription").Value.Split("*")(1)
                Catch

                    Return "PayAsYouGo number - " & SerialNumber()
                End Try
            Else
                Return ""
            End If

        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The result is a String, so the numeric returns become "0" or "-1". "0" means no readable
    ''' signature and "-1" means annual or any other type. Only an ULTIMATE or PROFESSIONAL
    ''' FULL_SUPPORT license with Type2 "CREDITS" returns the serial number.
    ''' </summary>
    Public Shared Function PayAsYouGoId() As String
        Try
            If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
                Dim xmlDoc As XmlDocument = getXMLSingFromRegistry()
                If xmlDoc Is Nothing Then
                    Return 0
                End If
                Dim p As String = xmlDoc.DocumentElement.Attributes("Power").Value
                Dim t As String = xmlDoc.DocumentElement.Attributes("Type").Value
                Dim t2 As String = xmlDoc.DocumentElement.Attributes("Type2").Value
                If (p = "ULTIMATE" Or p = "PROFESSIONAL") AndAlso t = "FULL_SUPPORT" Then
                    If t2 = "ANNUAL" Then
                        Return -1
                    ElseIf t2 = "CREDITS" Then
                        Return SerialNumber()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Return -1

    End Function


    ''' <summary>
    ''' Rebuilds the type from the stored signature on every call. Power is ULTIMATE or PROFESSIONAL
    ''' with Type FULL_SUPPORT; then Type2 ANNUAL gives AnnualUltimate or AnnualProfessional, and
    ''' CREDITS gives PayAsYouGo. For example, PROFESSIONAL, FULL_SUPPORT, ANNUAL gives
    ''' AnnualProfessional. A missing attribute throws inside the Try, and that case and every other
    ''' one give Demo.
    ''' </summary>
    Public Shared Function LicenseTypeMethod() As LicenseType
        Try
            If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
                Dim xmlDoc As XmlDocument = getXMLSingFromRegistry()
                If xmlDoc Is Nothing Then
                    Return LicenseType.Demo
                End If
                Dim p As String = xmlDoc.DocumentElement.Attributes("Power").Value
                Dim t As String = xmlDoc.DocumentElement.Attributes("Type").Value
                Dim t2 As String = xmlDoc.DocumentElement.Attributes("Type2").Value
                If (p = "ULTIMATE" Or p = "PROFESSIONAL") AndAlso t = "FULL_SUPPORT" Then
                    If t2 = "ANNUAL" Then
                        If p = "ULTIMATE" Then
                            Return LicenseType.AnnualUltimate
                        Else
                            Return LicenseType.AnnualProfessional
                        End If
                    ElseIf t2 = "CREDITS" Then
                        Return LicenseType.PayAsYouGo
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Return LicenseType.Demo

    End Function
    ''' <summary>
    ''' Power returns only Demo, Professional, Ultimate or PayAsYouGo.
    ''' </summary>
    Public Enum LicensePower
        Demo
        Essential
        Professional
        Ultimate
        PayAsYouGo
        Free
    End Enum

    ''' <summary>
    ''' The positional values (Plan = 0 through Cables = 12) are what the module strings serialize,
    ''' so reordering members changes the numbers sent to the server. getLicensedAddonModules never
    ''' produces PanelLayout, SECalcs or Cables.
    ''' </summary>
    Public Enum LicensedAddonModules
        Plan
        EAC
        E2OM
        PanelLayout
        UKForms
        BS7671_18th
        Revit
        Import
        Arc
        MiddleEast
        SECalcs
        eom_india_international
        Cables

    End Enum

    ''' <summary>
    ''' Uses the same attribute mapping as LicenseTypeMethod, expressed as a power level: an annual
    ''' license gives Ultimate or Professional, CREDITS gives PayAsYouGo, and everything else gives
    ''' Demo.
    ''' </summary>
    Public Shared Function Power() As LicensePower
        Try
            If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
                Dim xmlDoc As XmlDocument = getXMLSingFromRegistry()
                If xmlDoc Is Nothing Then
                    Return LicensePower.Demo
                End If
                Dim p As String = xmlDoc.DocumentElement.Attributes("Power").Value
                Dim t As String = xmlDoc.DocumentElement.Attributes("Type").Value
                Dim t2 As String = xmlDoc.DocumentElement.Attributes("Type2").Value
                If (p = "ULTIMATE" Or p = "PROFESSIONAL") AndAlso t = "FULL_SUPPORT" Then
                    If t2 = "ANNUAL" Then
                        If p = "ULTIMATE" Then
                            Return LicensePower.Ultimate
                        Else
                            Return LicensePower.Professional
                        End If
                    ElseIf t2 = "CREDITS" Then
                        Return LicensePower.PayAsYouGo
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Return LicensePower.Demo

    End Function
    ''' <summary>
    ''' Requests the edition-specific address script and returns the response body unchanged. Any
    ''' failure gives "None".
    ''' </summary>
    Friend Shared Function userIP() As String
        Dim ipAdrress As String = ""
        Try
            Dim req As HttpWebRequest

            If Not ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then

                req = CType(WebRequest.Create("https://www.vendor-licensing.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/getIPAddr.php"), HttpWebRequest)
            Else
                req = CType(WebRequest.Create("http://www.calc-licensing.example/admin/Scripts/getIPAddr.php"), HttpWebRequest)
            End If
            Dim response As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)
            Dim dataStream As Stream = response.GetResponseStream()
            Dim reader As New StreamReader(dataStream)
            ipAdrress = reader.ReadToEnd
        Catch ex As Exception
            ipAdrress = "None"
        End Try
        Return ipAdrress
    End Function

    ''' <summary>
    ''' Writes the date string twice, AES under D8 and RJ256 under D, so both storage schemes hold
    ''' it. Callers pass the "d/m/yyyy" form that getLastDate parses.
    ''' </summary>
    Public Shared Sub SetLastDate(ByVal D As String)
        Dim rk As RegistryKey
        rk = ElectricalOMCommon.Functions.ValitadeRegistry()
        rk.SetValue("D8", EncryptStringForSignature(D))
        rk.SetValue("D", EncryptStringForSignature(D, EnumCrptoMethod.RJ256))
    End Sub

    ''' <summary>
    ''' Seeds D8 with today's date when it is absent, then decrypts it and parses the '/' fields as
    ''' day/month/year. For example, "5/11/2023" gives 5 November 2023. Any failure returns
    ''' DateTime.MaxValue.
    ''' </summary>
    Public Shared Function getLastDate() As DateTime
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            If rk.GetValue("D8") Is Nothing Then
                SetLastDate(Now.Day & "/" & Now.Month & "/" & Now.Year)
            End If
            Dim d As String = DecryptStringFromSignature(rk.GetValue("D8"))
            ' VB converts each split field to Integer implicitly. A non-numeric field throws and
            ' leads to the MaxValue fallback.
            Return New DateTime(d.Split("/")(2), d.Split("/")(1), d.Split("/")(0))
        Catch ex As Exception
            Return DateTime.MaxValue
        End Try
    End Function


    ''' <summary>
    ''' Field 1 of the '#' license string is the serial. Both values are stored in both the AES and
    ''' RJ256 forms. If any write throws, for example when lic has no '#' or the helper cannot run,
    ''' all four values are deleted so no half-written license stays behind, and False is returned.
    ''' </summary>
    Public Shared Function setElectricalCalcLicense(ByVal lic As String) As Boolean
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            rk.SetValue("eclic8", EncryptStringForSignature(lic))
            rk.SetValue("eclsn8", EncryptStringForSignature(lic.Split("#")(1)))
            rk.SetValue("eclic", EncryptStringForSignature(lic, EnumCrptoMethod.RJ256))
            rk.SetValue("eclsn", EncryptStringForSignature(lic.Split("#")(1), EnumCrptoMethod.RJ256))
            Return True
        Catch ex As Exception
            Dim rk As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            If rk.GetValueNames().Contains("eclic8") Then
                rk.DeleteValue("eclic8")
            End If
            If rk.GetValueNames().Contains("eclsn8") Then
                rk.DeleteValue("eclsn8")
            End If

            If rk.GetValueNames().Contains("eclic") Then
                rk.DeleteValue("eclic")
            End If
            If rk.GetValueNames().Contains("eclsn") Then
                rk.DeleteValue("eclsn")
            End If
            Return False
        End Try

    End Function


    ''' <summary>
    ''' With forFileSave and an active server license, returns ServerPW unencrypted. Otherwise it
    ''' decrypts eclsn8 and returns "" when the value is missing, empty or undecryptable. ServerLic
    ''' is compared here with "True" as written, while the other readers lowercase it first.
    ''' </summary>
    Public Shared Function getSerialNumberFromRegistry(Optional forFileSave As Boolean = False) As String
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            If forFileSave AndAlso Not rk.GetValue("ServerLic") Is Nothing AndAlso rk.GetValue("ServerLic") = "True" AndAlso Not rk.GetValue("ServerPW") Is Nothing Then
                Return (rk.GetValue("ServerPW"))
            End If
            If Not rk.GetValue("eclsn8") Is Nothing Then
                Dim m As String
                m = DecryptStringFromSignature(rk.GetValue("eclsn8"))
                Console.WriteLine(m.Length)
                If Not m Is Nothing AndAlso m.Length > 0 Then
                    Return m
                End If
            End If
        Catch ex As Exception

        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Serializes the licensed modules as a JSON array of their enum numbers. For example, Plan and
    ''' E2OM give "[0,2]".
    ''' </summary>
    Public Shared Function getLicensedAddonModulesString() As String
        Dim mds As New List(Of Integer)
        For Each mdi As LicenseManager.LicensedAddonModules In getLicensedAddonModules()
            mds.Add(mdi)
        Next
        Return JsonConvert.SerializeObject(mds.ToArray())
    End Function

    ''' <summary>
    ''' Same as getLicensedAddonModulesString, except E2OM is reported as 1. Plan with E2OM becomes
    ''' "[0,1]", which matches the number of EAC.
    ''' </summary>
    Public Shared Function getLicensedAddonModulesStringForUpdate() As String
        Dim mds As New List(Of Integer)
        For Each mdi As LicenseManager.LicensedAddonModules In getLicensedAddonModules()
            If mdi = LicenseManager.LicensedAddonModules.E2OM Then
                mds.Add(1)
            Else
                mds.Add(mdi)
            End If
        Next
        Return JsonConvert.SerializeObject(mds.ToArray())
    End Function

    ''' <summary>
    ''' True only when the E2OM module is among the licensed modules.
    ''' </summary>
    Public Shared Function E2OM_Upgade() As Boolean
        For Each mdi As LicenseManager.LicensedAddonModules In getLicensedAddonModules()
            If mdi = LicenseManager.LicensedAddonModules.E2OM Then
                Return True
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Expects a license string of 9 or 10 '#' fields whose field 8 is a JSON object of module
    ''' flags. For example, {"plan":1,"e2om":1,"eac":0} gives [Plan, E2OM], in JSON key order.
    ''' Unknown keys and flags other than 1 are skipped. Invalid JSON or a "null" field throws
    ''' inside the Try and returns an empty list.
    ''' </summary>
    Public Shared Function getLicensedAddonModules() As List(Of LicensedAddonModules)
        Dim limeListOut As New List(Of LicenseManager.LicensedAddonModules)
        Try

            Dim lic As String

            Dim s As String()
            lic = getElectricalCalcLicenseFromRegistry()
            s = lic.Split("#")

            Dim idx As Integer = 8
            If s.Length = 9 Or s.Length = 10 Then
                Dim jsonModules As New Dictionary(Of String, Integer)
                jsonModules = JsonConvert.DeserializeObject(Of Dictionary(Of String, Integer))(s(idx))
                For Each key As String In jsonModules.Keys
                    If jsonModules.Item(key) = 1 Then
                        If key = "plan" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.Plan)
                        ElseIf key = "eac" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.EAC)
                        ElseIf key = "e2om" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.E2OM)
                        ElseIf key = "ukforms" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.UKForms)
                        ElseIf key = "bs7671_18th" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.BS7671_18th)
                        ElseIf key = "revit" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.Revit)
                        ElseIf key = "import" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.Import)
                        ElseIf key = "arc" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.Arc)
                        ElseIf key = "middle_east" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.MiddleEast)
                        ElseIf key = "in_int" Then
                            limeListOut.Add(LicenseManager.LicensedAddonModules.eom_india_international)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        Return limeListOut
    End Function


    ''' <summary>
    ''' Stores the flag as the text "True" or "False". Failures are ignored.
    ''' </summary>
    Public Shared Sub SetUKFormsStandalone(ByVal enabled As Boolean)

        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            rk.SetValue("UKForms_Standalone", enabled.ToString(), RegistryValueKind.String)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only a stored value of "true", compared case-insensitively, gives True. A missing value or a
    ''' failure gives False.
    ''' </summary>
    Public Shared Function getUKFormsStandalone() As Boolean
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Not rk.GetValue("UKForms_Standalone") Is Nothing AndAlso rk.GetValue("UKForms_Standalone").ToString().ToLower() = "true" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The LicTOut flag is True only when its stored text is "true" in any letter case.
    ''' </summary>
    Public Shared Function getIsLicenseTimeoutEnabled() As Boolean
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Not rk.GetValue("LicTOut") Is Nothing AndAlso rk.GetValue("LicTOut").ToString().ToLower() = "true" Then
                Return True
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' The ServerOnlineLicFlag value is read the same way as LicTOut: only "true" in any case gives
    ''' True.
    ''' </summary>
    Public Shared Function getIsServerOnlineLicense() As Boolean
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Not rk.GetValue("ServerOnlineLicFlag") Is Nothing AndAlso rk.GetValue("ServerOnlineLicFlag").ToString().ToLower() = "true" Then
                Return True
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Decrypts ServerOnlineKey with AES and trims it. A missing or undecryptable value gives "",
    ''' which CheckForUpdateElectricalCalc treats as not matching any non-empty server key.
    ''' </summary>
    Public Shared Function getServerOnlineKeyFromRegistry() As String
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Not rk.GetValue("ServerOnlineKey") Is Nothing Then
                Dim encryptedKey As String = rk.GetValue("ServerOnlineKey")
                Dim decryptedKey As String = DecryptStringFromSignature(encryptedKey, EnumCrptoMethod.AES256)
                Return decryptedKey.Trim()
            End If
        Catch ex As Exception

        End Try
        Return ""
    End Function


    ''' <summary>
    ''' For a server license, returns a synthesized 9-field string. Otherwise it decrypts eclic8 and
    ''' accepts it only with 8, 9 or 10 fields and "OK" in field 0. A matching fingerprint, or
    ''' GetRegistryFP, returns it directly. A mismatched fingerprint still returns it but sets
    ''' MustDeactivateOnExit. Everything else gives "".
    ''' </summary>
    Public Shared Function getElectricalCalcLicenseFromRegistry(Optional ByRef Offline As Boolean = False, Optional ByVal GetRegistryFP As Boolean = False) As String
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Not rk.GetValue("ServerLic") Is Nothing AndAlso rk.GetValue("ServerLic").ToString().ToLower() = "true" Then
                Dim UserName As Object = rk.GetValue("ServerLicClient")
                If UserName Is Nothing OrElse UserName.ToString.Length = 0 Then
                    UserName = "Client"
                End If
                ' The fields are OK, password, fingerprint, "2", ULTIMATE, "One time", "2100-1-1",
                ' client name (default "Client") and "SERVER". Because field 8 is "SERVER" and not
                ' JSON, getLicensedAddonModules returns an empty list for server licenses.
                Return "OK" & "#" & (rk.GetValue("ServerPw")) & "#" & ElectricalOM.Security.FingerPrint.Value2 & "#2" & "#" & "ULTIMATE" & "#" & "One time" & "#" & "2100-1-1" & "#" & UserName & "#" & "SERVER"
            End If

            If Not rk.GetValue("eclic8") Is Nothing Then
                Dim str As String
                str = DecryptStringFromSignature(rk.GetValue("eclic8"))
                Dim ss As String() = str.Split("#")
                If ss.Length = 9 Or ss.Length = 8 Or ss.Length = 10 Then
                    If ss(0) = "OK" Then
                        ' Contains is used rather than equality, so the stored fingerprint field
                        ' only has to include the current machine's fingerprint.
                        If ss(2).Contains(ElectricalOM.Security.FingerPrint.Value2()) OrElse GetRegistryFP Then
                            Return str
                        End If
                    End If
                    ' A license from another fingerprint is still used for this session. The flag
                    ' later makes DeactivateLicenseSignatureElectricalCalc send MD=1 and clear the
                    ' license values whatever the server replies.
                    If ss(0) = "OK" Then
                        ElectricalOMCommon.Functions.MustDeactivateOnExit = True
                        Return str
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        Return ""
    End Function


    ''' <summary>
    ''' Decrypts annual_signature8 and parses it as XML. It returns Nothing when the value is
    ''' missing, does not decrypt or is not well-formed. Once ValitateAnualLicenseSignature has
    ''' appended its "$10==ss==" suffix, the value is no longer valid Base64, so this returns
    ''' Nothing and the power and type getters fall back to Demo.
    ''' </summary>
    Public Shared Function getXMLSingFromRegistry() As XmlDocument
        Try
            Dim rk As RegistryKey
            rk = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Not rk.GetValue("annual_signature8") Is Nothing Then
                Dim str As String
                str = DecryptStringFromSignature(rk.GetValue("annual_signature8"))
                Dim xm As New XmlDocument()
                xm.LoadXml(str)
                Return xm
            End If
        Catch ex As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks the fixed vendor subkey under HKCU\SOFTWARE and then its ELECTRICAL2 child directly,
    ''' without ValitadeRegistry. It reports only whether annual_signature8 is non-empty and does
    ''' not decrypt it. The subkey names are matched with LINQ Contains, so their case must match
    ''' exactly.
    ''' </summary>
    Public Shared Function isXMLSingExistInRegistryNotDecrypted() As Boolean
        Try
            Dim rk As RegistryKey
            rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE", True)
            If rk.GetSubKeyNames().Contains("GARVAVIK LTD") Then
                rk = rk.OpenSubKey("GARVAVIK LTD", True)
                If rk.GetSubKeyNames().Contains("ELECTRICAL2") Then
                    rk = rk.OpenSubKey("ELECTRICAL2", True)
                    If Not rk.GetValue("annual_signature8") Is Nothing Then
                        Dim str As String
                        str = (rk.GetValue("annual_signature8"))
                        If Not str Is Nothing AndAlso str.Length > 0 Then
                            Return True
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function

    ''' <summary>
    ''' Licensed installs run the full signature validation. Any other method passes.
    ''' </summary>
    Public Shared Function CheckLicenseBeforeUpdate() As Boolean
        If InitVariables.LicenseMethodRunning = LicenseMethod.Licensed Then
            Return ValitateAnualLicenseSignature()
        Else
            Return True 'demo
        End If
    End Function


    ''' <summary>
    ''' Returns the removal URL when a license string exists, with the fingerprint encrypted using
    ''' the serial as the third argument. Otherwise it returns Nothing.
    ''' </summary>
    Public Shared Function DeactivateLicenseSignatureElectricalCalcGetLink(ByVal sn As String, Optional ByVal silent As Boolean = False, Optional Kill As Boolean = True) As String
        Dim rk As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
        Try
            Dim offline As Boolean = False
            If getElectricalCalcLicenseFromRegistry(offline).Length > 0 Then
                Return "http://www.product-site.example/app/Scripts/removeActivation.php?SN=" & CryptoZ.EncryptStringForUrl(sn, True, Nothing) & "&FP=" & CryptoZ.EncryptStringForUrl(ElectricalOM.Security.FingerPrint.Value2(), False, sn)
            End If

        Catch ex As Exception

        End Try
        Return Nothing
    End Function


    ''' <summary>
    ''' Deletes only eclic8 and eclic. The eclsn values stay, so getSerialNumberFromRegistry still
    ''' returns the serial afterwards.
    ''' </summary>
    Public Shared Sub ForceRemoveLicenseFromReg()
        Try
            Dim rk As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()

            If Not rk.GetValue("eclic8") Is Nothing Then
                rk.DeleteValue("eclic8")
            End If
            If Not rk.GetValue("eclic") Is Nothing Then
                rk.DeleteValue("eclic")
            End If

            rk.Close()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Chooses the fingerprint to release: first the current machine's, then a different
    ''' 39-character value decrypted from transform.vdml with the same number of '-' groups, and
    ''' finally field 2 of the stored license if that differs. It posts the removal, and on "OK" or
    ''' MustDeactivateOnExit it clears the local license and creates the marker directories. The
    ''' bracketed number in each failure text identifies which path failed.
    ''' </summary>
    Public Shared Function DeactivateLicenseSignatureElectricalCalc(ByVal sn As String, Optional ByVal silent As Boolean = False, Optional Kill As Boolean = True) As String
        Try
            Dim offline As Boolean = False
            ' GetRegistryFP True returns the stored license even when its fingerprint differs, and
            ' in that case MustDeactivateOnExit is not set here.
            Dim slic = getElectricalCalcLicenseFromRegistry(offline, True)
            If True Or slic.Length > 0 Then
                Dim fingerprint As String = ElectricalOM.Security.FingerPrint.Value2()
                Try
                    Dim fsp As String = ElectricalOMCommon.Directories.Dir.Symbols.ToString & "transform.vdml"
                    If System.IO.File.Exists(fsp) Then
                        Dim dsp As String = CryptoZ.Decrypt(System.IO.File.ReadAllText(fsp))
                        If String.Compare(dsp, fingerprint) <> 0 AndAlso dsp.Length = 39 AndAlso dsp.Split("-").Length = fingerprint.Split("-").Length Then
                            fingerprint = dsp
                        End If
                    End If
                Catch ex As Exception

                End Try
                Try
                    Dim s() As String = slic.Split("#")
                    ' The stored license's fingerprint field is applied last, so the request names
                    ' the machine recorded at activation.
                    If s.Length > 1 AndAlso String.Compare(s(2), fingerprint) <> 0 Then
                        fingerprint = s(2)
                    End If
                Catch ex As Exception

                End Try
                sn = sn.ToLower()
                ' MustDeactivateOnExit both adds MD=1 to the request and makes local removal
                ' happen whatever the server replies.
                If EasyHttp.Send("https://www.vendor-licensing.example/Applications/Electrical_Eng/ElectricalOM/Scripts/Net8/removeActivation_net8.php?SN=" & CryptoZ.EncryptStringForUrl(sn, True, Nothing) & "&FP=" & CryptoZ.EncryptStringForUrl(fingerprint, False, sn) & If(ElectricalOMCommon.Functions.MustDeactivateOnExit, "&MD=1", ""), "", EasyHttp.HTTPMethod.HTTP_POST, "") = "OK" OrElse ElectricalOMCommon.Functions.MustDeactivateOnExit Then
                    ForceRemoveLicenseFromReg()
                    LicenseManager.setLicenseMethod(LicenseMethod.NotSet, Nothing)
                    InitVariables.LicenseMethodRunning = LicenseMethod.NotSet

                    Try
                        ' These "$MSINSTALLel2" plus fingerprint directories, in user temp and
                        ' all-users application data, are the markers that
                        ' ValitateAnualLicenseSignature checks. They use the current machine's
                        ' fingerprint, not the one chosen for the request.
                        Dim _UserTemp As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\$MSINSTALLel2" & LicenseManager.FingerPrint()
                        If Not IO.Directory.Exists(_UserTemp) Then
                            IO.Directory.CreateDirectory(_UserTemp)
                        End If
                        Dim _CommonTemp As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\$MSINSTALLel2" & LicenseManager.FingerPrint()
                        If Not IO.Directory.Exists(_CommonTemp) Then
                            IO.Directory.CreateDirectory(_CommonTemp)
                        End If
                    Catch ex As Exception

                    End Try

                    Return "License deactivated"
                Else
                    Return "[0]License not deactivated! Make sure that you have an active internet connection or the connection is not blocked. Ensure the firewall is not blocking the connection. Please deactivate from the computer that has been activated!"

                End If
            Else
                Return "[1]License not deactivated! Make sure that you have an active internet connection or the connection is not blocked. Ensure the firewall is not blocking the connection. Please deactivate from the computer that has been activated!"
            End If
        Catch ex As Exception
            Return "[2]License not deactivated! Make sure that you have an active internet connection or the connection is not blocked. Ensure the firewall is not blocking the connection. Please deactivate from the computer that has been activated!"
        End Try
    End Function


    ''' <summary>
    ''' Fetches the license for sn from the server and checks its signature and content. It then
    ''' requires an activation count of exactly 1 for this fingerprint and posts a removal to the
    ''' edition-specific endpoint. Only a server reply of "OK" leads to local cleanup and a True
    ''' result. A count of -999 means "No connection". On an exception, Kill still exits the
    ''' application.
    ''' </summary>
    Public Shared Function DeactivateLicenseSignature(ByVal sn As String, Optional ByVal silent As Boolean = False, Optional Kill As Boolean = True) As Boolean

        Dim rk As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
        Try
            Dim al As ArrayList = ActivationModule.valitateXMLSinature(ActivationModule.getLicense(sn))
            ' From its use here, valitateXMLSinature returns a success flag in element 0 and the
            ' parsed XmlDocument in element 1.
            If al(0) = True Then
                Dim al2 As ArrayList = NewActivationModule.checkLicenseXMLNew(CType(al(1), XmlDocument), False, True)
                Dim errorMsg As String = al2(1)
                If al2(0) = True Then
                    Dim toto As Integer = NewActivationModule.GetActivationCount(sn, FingerPrint())
                    If toto = 1 Then
                        Dim postVars As String
                        If Not ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc Then
                            postVars = "https://www.vendor-licensing.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/removeActivationNew.php?SERIALNUMBER=" & sn & "&FP=" & FingerPrint()
                        Else
                            postVars = "http://www.calc-licensing.example/admin/Scripts/removeActivationNew.php?SERIALNUMBER=" & sn & "&FP=" & FingerPrint()
                        End If
                        If EasyHttp.Send(postVars, "", EasyHttp.HTTPMethod.HTTP_POST, "") = "OK" Then
                            If Not rk.GetValue("annual_signature8") Is Nothing Then
                                rk.DeleteValue("annual_signature8")
                            End If
                            ' rk is closed before setLicenseMethod, which opens its own key
                            ' through ValitadeRegistry.
                            rk.Close()
                            LicenseManager.setLicenseMethod(LicenseMethod.NotSet, Nothing)
                            InitVariables.LicenseMethodRunning = LicenseMethod.NotSet

                            Try
                                Dim _UserTemp As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\$MSINSTALLel2" & FingerPrint()
                                If Not IO.Directory.Exists(_UserTemp) Then
                                    IO.Directory.CreateDirectory(_UserTemp)
                                End If
                                Dim _CommonTemp As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\$MSINSTALLel2" & FingerPrint()
                                If Not IO.Directory.Exists(_CommonTemp) Then
                                    IO.Directory.CreateDirectory(_CommonTemp)
                                End If
                            Catch ex As Exception

                            End Try
                            If Not silent Then
                                MessageBox.Show("License deactivated", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            ' The cached license file next to the assembly is kept if it contains
                            ' FULL_SUPPORT_CLIENT. LicenseFilename is cleared only when the file
                            ' is deleted.
                            Try
                                Dim cachedPath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\Data\Settings\License"
                                Dim DeleteCachedLicense As Boolean = True
                                If File.Exists(cachedPath) Then
                                    Dim cachedString As String = File.ReadAllText(cachedPath)
                                    If cachedString.Contains("FULL_SUPPORT_CLIENT") Then
                                        DeleteCachedLicense = False
                                    End If
                                End If
                                If DeleteCachedLicense Then
                                    If File.Exists(cachedPath) Then
                                        File.Delete(cachedPath)
                                    End If
                                    Dim rkApp As RegistryKey
                                    rkApp = Registry.CurrentUser.OpenSubKey(Functions.regPathToMyApp, True)
                                    rkApp.SetValue("LicenseFilename", "")
                                    rkApp.Close()
                                End If
                            Catch ex As Exception

                            End Try
                            If Kill Then
                                mainform.Close()
                                Application.Exit()
                            End If
                            Return True
                        Else
                            If Not silent Then
                                MessageBox.Show("[0]License not deactivated! Make sure that you have an active internet connection. Ensure the firewall is not blocking the connection. Please deactivate from the computer that has been activated!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                    ElseIf toto = -999 Then
                        If Not silent Then
                            MessageBox.Show("No connection")
                        End If
                    Else
                        If Not silent Then
                            MessageBox.Show("[1]License not deactivated! Make sure that you have an active internet connection. Ensure the firewall is not blocking the connection. Please deactivate from the computer that has been activated!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            If Not silent Then
                MessageBox.Show("[2]License not deactivated! Make sure that you have an active internet connection. Ensure the firewall is not blocking the connection. Please deactivate from the computer that has been activated!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)


            End If
            If Kill Then
                Application.Exit()
            End If
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Validates the stored annual signature, or the server copy when UseNet is set, and on success
    ''' stores it as Licensed. An activation count of 0 marks the stored values, creates the markers
    ''' and exits the application. With Force, any count other than 1 resets to NotSet and returns
    ''' False. A content-check failure shows its message and resets, yet returns True. A missing or
    ''' invalid signature returns False.
    ''' </summary>
    Public Shared Function ValitateAnualLicenseSignature(Optional ByVal Force As Boolean = False, Optional ByVal UseNet As Boolean = False) As Boolean

        Try
            Dim rk As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            If Not rk.GetValue("annual_signature8") Is Nothing Then
                Dim al As ArrayList
                Dim TempDir As String
                Dim CommonTempDir As String
                Try
                    TempDir = My.Computer.FileSystem.SpecialDirectories.Temp & "\$MSINSTALLel2" & FingerPrint()
                    CommonTempDir = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\$MSINSTALLel2" & FingerPrint()
                    If IO.Directory.Exists(TempDir) Then
                        ' Each existing marker directory appends "$10==ss==" to the stored value,
                        ' which makes every later registry decryption of it fail. The UseNet path
                        ' reads the server copy instead.
                        rk.SetValue("annual_signature8", rk.GetValue("annual_signature8") & "$10==ss==")
                    End If
                    If IO.Directory.Exists(CommonTempDir) Then
                        rk.SetValue("annual_signature8", rk.GetValue("annual_signature8") & "$10==ss==")
                    End If
                Catch ex As Exception
                End Try
                If UseNet Then
                    ' SerialNumber() here depends on LicenseMethodRunning: in the XML edition it
                    ' yields "" unless a license is already loaded.
                    al = NewActivationModule.valitateXMLSinatureNew(ActivationModule.getLicense(SerialNumber()))
                Else
                    al = NewActivationModule.valitateXMLSinatureNew(DecryptStringFromSignature(rk.GetValue("annual_signature8")))
                End If
                If al(0) = True Then
                    Dim xmlDoc As XmlDocument = CType(al(1), XmlDocument)
                    Dim al2 As ArrayList = NewActivationModule.checkLicenseXMLNew(xmlDoc, False, False)
                    Dim errorMsg As String = al2(1)
                    If al2(0) = True Then
                        Dim lo As New List(Of Object)
                        lo.Add(xmlDoc)
                        ' Storing the validated document again refreshes InitVariables.xmlDoc and
                        ' the encrypted registry copy before the activation count is checked.
                        setLicenseMethod(LicenseMethod.Licensed, lo)
                        InitVariables.LicenseMethodRunning = LicenseMethod.Licensed

                        ' This runs after the state is set to Licensed so that SerialNumber() can
                        ' read the serial from the newly loaded document.
                        Dim toto As Integer = NewActivationModule.GetActivationCount(SerialNumber(), FingerPrint())
                        If toto = 0 Then
                            setLicenseMethod(LicenseMethod.NotSet, Nothing)
                            InitVariables.LicenseMethodRunning = LicenseMethod.NotSet
                            MessageBox.Show("Error. Please contact GARVAVIK LTD", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' The older RJ256 value receives its own suffix, "$10==ss==E2", in
                            ' addition to the marker directories created next.
                            rk.SetValue("annual_signature", rk.GetValue("annual_signature") & "$10==ss==E2")
                            Try
                                If Not IO.Directory.Exists(TempDir) Then
                                    IO.Directory.CreateDirectory(TempDir)
                                End If
                                If Not IO.Directory.Exists(CommonTempDir) Then
                                    IO.Directory.CreateDirectory(CommonTempDir)
                                End If
                            Catch ex As Exception

                            End Try
                            mainform.Close()
                            Application.Exit()
                            Return False
                        ElseIf Force AndAlso toto <> 1 Then
                            MessageBox.Show("Error. Please contact GARVAVIK LTD", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            setLicenseMethod(LicenseMethod.NotSet, Nothing)
                            InitVariables.LicenseMethodRunning = LicenseMethod.NotSet
                            Return False
                        End If
                        Return True
                    Else
                        MessageBox.Show(errorMsg)
                        setLicenseMethod(LicenseMethod.NotSet, Nothing)
                        InitVariables.LicenseMethodRunning = LicenseMethod.NotSet
                        ' This path returns True even though the license method has just been
                        ' reset to NotSet.
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        Return False
    End Function


End Class
