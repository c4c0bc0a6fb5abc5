' Handles license activation: valitateXMLSinature parses a license XML string and verifies its RSA
' signature against the embedded public key list, then returns the parsed XmlDocument, which has
' the attributes checkLicenseXML reads to validate machine, licensee, application, dates and type.
' getLicense downloads that XML by serial number, and CheckActive asks the server whether a serial
' and fingerprint pair is still active. The module fields activationDate and isSetActivationOK are
' written by getInternetTime and addActivation on background threads and read by checkLicenseXML
' after it waits up to 20 seconds for each thread. Results come back as ArrayLists: a Boolean
' first, then a message or document, and on success a '#'-separated summary string.
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Xml
Imports ElectricalOMCommon
Imports ElectricalOM.Security
Imports Microsoft.Win32

Module ActivationModule
    ''' <summary>
    ''' Written by getInternetTime on a worker thread and by checkLicenseXML; an unassigned DateTime
    ''' set to Nothing holds DateTime.MinValue.
    ''' </summary>
    Private activationDate As DateTime = Nothing
    ''' <summary>
    ''' Only addActivation assigns this flag, and only to True; checkLicenseXML reads it after the
    ''' registration thread finishes or times out.
    ''' </summary>
    Private isSetActivationOK As Boolean = False
    ''' <summary>
    ''' Worker started by checkLicenseXML: fetches the server date as day/month/year text, stores it
    ''' in LicenseManager and in activationDate; any reply that is not three slash-separated parts
    ''' leaves both unchanged.
    ''' </summary>
    Private Sub getInternetTime()
        ' Network, parse and out-of-range date errors are all swallowed, so a failure looks the
        ' same to the waiting caller as a thread that simply returned.
        Try
            Dim url As String = "https://www.licensing-vendor.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/getdateElOM.php"
            Dim responseText = ""
            responseText = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.HTTP_GET, "")
            Console.WriteLine(responseText)
            If responseText.Split("/").Length = 3 Then
                ' The Date constructor takes year, month, day, so the split parts are passed in
                ' reverse; VB converts the strings implicitly, and non-numeric or out-of-range
                ' parts throw into the empty Catch.
                Dim currDate As New Date(responseText.Split("/")(2), responseText.Split("/")(1), responseText.Split("/")(0))
                ' Saved without zero padding, e.g. day 3 and month 7 give "3/7/" followed by the
                ' year.
                LicenseManager.SetLastDate(currDate.Day & "/" & currDate.Month & "/" & currDate.Year)
                activationDate = currDate
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True without any network call for a server install or a named-user serial; otherwise
    ''' the server must answer exactly "OK", and any other answer clears the stored license, prompts
    ''' the user and exits the application.
    ''' </summary>
    Public Function CheckActive() As Boolean
        'Check if server
        If stateVars("Server") Then
            Return True
        End If

        'Get the serial number
        Dim sn$ = stateVars("serialnumber")

        'check for internal serial number
        If sn IsNot Nothing Then
            ' Named-user serials are exactly 14 characters with '-' at index 3 and ending in "-1",
            ' for example "ABC-DEFGHIJK-1"; any other serial falls through to the online check.
            If sn.Length = 14 Then
                If sn(3) = "-" Then
                    'Normal Serial number
                    If sn.EndsWith("-1") Then
                        'NamedUser serial number
                        Return True
                    End If
                End If
            End If
        End If

        'Get the fingerprint
        Dim machineFingerprint$ = FingerPrint.Value2()

        'Check the license state
        Dim url = ""
        ' Serial and fingerprint are each passed through CryptoZ.EncryptStringForUrl, with True
        ' for the serial and False for the fingerprint, before being placed in the query.
        url = "https://www.licensing-vendor.example/Applications/Electrical_Eng/ElectricalOM/Scripts/Net8/ca_net8.php?SN=" & CryptoZ.EncryptStringForUrl(sn, True, Nothing) & "&FP=" & CryptoZ.EncryptStringForUrl(machineFingerprint, False, Nothing)
        Try
            ' Only the exact text "OK" counts as active; an empty or different reply takes the
            ' deactivation path below.
            Dim res As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.HTTP_GET, "")
            If res = "OK" Then
                Return True
            Else
                ' The "eclic" value is removed only when "eclic8" was present, so a key holding
                ' just "eclic" is left untouched.
                Dim rkey = ValitadeRegistry()
                If rkey.GetValue("eclic8") IsNot Nothing Then
                    rkey.DeleteValue("eclic8")
                    If rkey.GetValueNames().Contains("eclic") Then
                        rkey.DeleteValue("eclic")
                    End If
                End If
                rkey.Close()

                ' Both LicenseManager and InitVariables are reset to NotSet so the running process
                ' and the stored setting agree after deactivation.
                LicenseManager.setLicenseMethod(LicenseMethod.NotSet, Nothing)
                InitVariables.LicenseMethodRunning = LicenseMethod.NotSet
                Try
                    ' Two directories, named from a fixed prefix plus
                    ' LicenseManager.FingerPrint(), are created under the temp folder and under
                    ' all-users application data; any failure here is ignored so the message and
                    ' exit still happen.
                    Dim msitemppath = My.Computer.FileSystem.SpecialDirectories.Temp & "\$MSINSTALLel2" & LicenseManager.FingerPrint()
                    If (Not Directory.Exists(msitemppath)) Then
                        Directory.CreateDirectory(msitemppath)
                    End If
                    Dim msidatapath As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\$MSINSTALLel2" & LicenseManager.FingerPrint()
                    If (Not Directory.Exists(msidatapath)) Then
                        Directory.CreateDirectory(msidatapath)
                    End If
                Catch ex As Exception
                End Try
                ' ForceClose is set before the message box and Application.Exit, so it is already
                ' True when the application starts closing.
                mainform.ForceClose = True
                MessageBox.Show(
                        "Error validating your license. Please restart the application and re-activate your license." & vbNewLine & vbNewLine &
                        "For any assistance please contact Garvavik at support@licensing-vendor.example",
                        "License",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
                ' Application.Exit does not end this method; execution continues to the final
                ' Return False.
                Application.Exit()
            End If
        Catch ex As Exception
        End Try
        ' Reached after a non-"OK" reply or when the request itself threw, in which case nothing
        ' was cleared.
        Return False
    End Function
    ''' <summary>
    ''' Get machine's internet time
    ''' </summary>
    ''' <param name="sn">serialnumber</param>
    ''' <returns>a Date object with the current internet time or Nothing</returns>
    Public Function getSetInternetTime(ByVal sn As String) As Date
        ' Same request as getInternetTime but with serial and fingerprint in the query; instead of
        ' writing activationDate it returns the date read back through LicenseManager.getLastDate
        ' after storing it.
        Try
            ' sn and the fingerprint are appended to the query without any encoding.
            Dim url As String = "https://www.licensing-vendor.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/getdateElOM.php?sn=" & sn & "&fp=" & FingerPrint.Value2()
            Dim responseText = ""
            responseText = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.HTTP_GET, "")
            Console.WriteLine(responseText)

            If responseText.Split("/").Length = 3 Then
                Dim currDate As New Date(responseText.Split("/")(2), responseText.Split("/")(1), responseText.Split("/")(0))
                LicenseManager.SetLastDate(currDate.Day & "/" & currDate.Month & "/" & currDate.Year)
                Return LicenseManager.getLastDate()
            ElseIf responseText = "ErrBl" Then
                MessageBox.Show(
                        "[BL] Error checking license. An active internet connection is required. Ensure the firewall is not blocking the connection." &
                        vbNewLine &
                        "For help please contact support at support@licensing-vendor.example",
                        "Message",
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Exclamation)
                Application.Exit()
                ' Nothing for a Date return is DateTime.MinValue, which is also what every other
                ' failure path returns.
                Return Nothing
            End If
        Catch ex As Exception
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Thread entry point; receives the String array passed to Thread.Start by checkLicenseXML, in
    ''' the order activation date, expiry date, licensee name, serial number.
    ''' </summary>
    Private Sub addActivation(params As String())
        Dim dateactivation As String = params(0)
        Dim dateexpire As String = params(1)
        Dim fullname As String = params(2)
        Dim serialnumber As String = params(3)
        Dim url = ""
        ' All values, including the licensee name, are concatenated into the query string
        ' unencoded, and the request is sent as POST with an empty body.
        url =
                "https://www.licensing-vendor.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/addActivation.php?&DATE_ACTIVATION=" & dateactivation & "&MACHINE_FINGERPRINT=" & FingerPrint.Value2() & "&SERIALNUMBER=" & serialnumber & "&VERSION=" & My.Application.Info.Version.ToString & "&FULLNAME=" & fullname & "&DATE_EXPIRE=" & dateexpire
        Try
            Dim req As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.HTTP_POST, "")
            ' Only an exact "OK" sets the flag; failures and exceptions leave it as it was, and
            ' checkLicenseXML treats an unset flag as a communication error.
            If req = "OK" Then
                isSetActivationOK = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates the license key with the vendor's server
    ''' </summary>
    ''' <param name="xmlDocument">the xmlDocument containing the key</param>
    ''' <returns>the validation result, the message and the activation details</returns>
    ''' <remarks></remarks>
    Friend Function checkLicenseXML(ByVal xmlDocument As XmlDocument, ByVal isUpdateFromSpalsh As Boolean) As ArrayList
        ' Records the stage reached (3 and 5 to 11) so the generic error message in the outer
        ' Catch can report where an exception occurred.
        Dim sl As Integer
        ' Result list: index 0 is the Boolean outcome, index 1 the message, and index 2 either the
        ' success summary string or "#" on an exception.
        Dim al As New ArrayList
        Dim message As String = ""
        Dim result As Boolean = False

        ' These seven attributes are read before any Try, so a missing one throws a
        ' NullReferenceException straight to the caller instead of producing a message.
        Dim mac As String = xmlDocument.DocumentElement.Attributes("Machine").Value
        Dim serialnumber As String = xmlDocument.DocumentElement.Attributes("SerialNumber").Value
        Dim lapp As String = xmlDocument.DocumentElement.Attributes("Application").Value
        Dim name As String = xmlDocument.DocumentElement.Attributes("ClientDescription").Value
        Dim dateactivation As String = xmlDocument.DocumentElement.Attributes("begin_date").Value
        Dim dateexpire As String = xmlDocument.DocumentElement.Attributes("expire_date").Value
        Dim licenseType As String = xmlDocument.DocumentElement.Attributes("Type").Value
        Dim version As String = ""
        Dim usbtype As String = ""
        ' Used in the license description when the optional Power attribute is missing.
        Dim power = "PROFESSIONAL"
        Try
            power = xmlDocument.DocumentElement.Attributes("Power").Value
        Catch ex As Exception
        End Try
        ' If SoftwareVersion or USB_ID is missing the read stops there and usbtype stays empty,
        ' which lets the USB check below pass.
        Try
            'support and machine
            version = xmlDocument.DocumentElement.Attributes("SoftwareVersion").Value
            Dim USB_ID As String = xmlDocument.DocumentElement.Attributes("USB_ID").Value
            usbtype = xmlDocument.DocumentElement.Attributes("USB_Type").Value
        Catch ex As Exception
        End Try
        Try
            ' Licenses tied to a MOBILE or FIXED USB type are rejected here with code 2.5.
            If (usbtype = "MOBILE" Or usbtype = "FIXED") Then
                If lang = "_en" Then
                    message = "Error in license[2.5]"
                Else
                    message = "Εσφαλμένη άδεια χρήσης" & "[2.5]"
                End If
                result = False

                al.Add(result)
                al.Add(message)
                Return al
            End If
            sl = 5

            'check if the license is for this machine
            Dim cachecheck As Boolean = True
            Try
                ' The Machine attribute passes if it contains either fingerprint form as a
                ' substring, so a value can list several machines or carry extra text.
                If (Not mac.Contains(FingerPrint.Value) AndAlso Not mac.Contains(FingerPrint.Value2())) Then
                    If lang = "_en" Then
                        message = "The license is not for this machine!"
                    Else
                        message = InitVariables.SObs.UnObfuscateString(
                                "!τιοουντντααγιτζροπνδςσρ ιδ  ηηοορν η τκαλφήσγλπ ο όυ ι αείορ ε ηήχαεάΗ.σίπγεεντάα μάΣ")
                    End If
                    result = False

                    al.Add(result)
                    al.Add(message)
                    Return al
                End If
            Catch ex As Exception
                ' If reading a fingerprint throws, only the literal machine value "DEMON-QUERTY"
                ' is accepted, and it turns off the online date and activation steps.
                If (mac = "DEMON-QUERTY") Then
                    'DEMO key
                    cachecheck = False
                Else
                    If lang = "_en" Then
                        message = "The license is not for this machine!"
                    Else
                        message = InitVariables.SObs.UnObfuscateString(
                                "!τιοουντντααγιτζροπνδςσρ ιδ  ηηοορν η τκαλφήσγλπ ο όυ ι αείορ ε ηήχαεάΗ.σίπγεεντάα μάΣ")
                    End If
                    result = False

                    al.Add(result)
                    al.Add(message)
                    Return al
                End If
            End Try
            sl = 6
            ' An empty ClientDescription is rejected; a missing one already threw before the Try.
            If name.Length <= 0 Then
                If lang = "_en" Then
                    message = "Unknown licensee"
                Else
                    message = InitVariables.SObs.UnObfuscateString("!ηήχαεάνχ οσνΆ.μάΣςσρ ιδ οέςτωγ αλφ")
                End If
                result = False
                al.Add(result)
                al.Add(message)
                Return al
            End If
            sl = 7
            Dim elorCheck As Boolean = False
            ' The ElectricalCalc flag decides which Application value is valid: "ELECTRICAL2" when
            ' False, "ElectricalCalc" when True.
            If (ElectricalCalc = False AndAlso lapp = "ELECTRICAL2") Then
                elorCheck = True
            ElseIf (ElectricalCalc = True AndAlso lapp = "ElectricalCalc") Then
                elorCheck = True
            End If
            If Not elorCheck Then
                If lang = "_en" Then
                    message = "The license is not for this software"
                Else
                    message = InitVariables.SObs.UnObfuscateString(
                            "!κμιο τόυ ι αείορ ε ηήχαεάΗ.σίπγεεντάα μάΣόισγλο τααγιτζροπνδςσρ ιδ  ηηοορν η τκαλφ")
                End If
                result = False
                al.Add(result)
                al.Add(message)
                Return al
            End If
            sl = 3
            ' EDUCATION licenses skip the online date fetch and registration and are also exempt
            ' from the expiry checks below.
            If (licenseType = "EDUCATION") Then
                cachecheck = False
            End If
            'check if license expired
            If (Not cachecheck) Then
                activationDate = DateTime.Now()
            Else
                Dim xjt As New Daytime
                ' The date fetch runs on a background thread while this thread spins in the empty
                ' loop until the worker ends or 20000 ms pass; IsBackground keeps a stuck request
                ' from holding the process open.
                Dim cultureDayTime = New Thread(AddressOf getInternetTime)
                cultureDayTime.Priority = ThreadPriority.Highest
                cultureDayTime.IsBackground = True
                Dim stw = New Stopwatch()
                stw.Reset()
                stw.Start()
                cultureDayTime.Start()
                Do
                Loop While (stw.ElapsedMilliseconds < 20000 And cultureDayTime.IsAlive)
            End If
            ' Whichever branch ran above, activationDate is assigned the local date here, so the
            ' comparisons that follow use Today.
            activationDate = Today

            Console.WriteLine(activationDate.ToString())
            Dim dd = activationDate.Day
            Dim mm = activationDate.Month
            Dim yy = activationDate.Year

            ' When Functions.compareDates returns -1 the method returns here; result was never
            ' set, so it is still False.
            If (Functions.compareDates(dateactivation, dd & "/" & mm & "/" & yy)) = -1 Then
                'activation date is earlier from the latest date encountered from user
                If lang = "_en" Then
                    message = "Activation required"
                Else
                    message =
                        InitVariables.SObs.UnObfuscateString(".ηήχςιδ η ανμρμ μάΣςσρ αεάςτςίηοεηαλφ") &
                        " Η σύνδεση με το διαδύκτιο θα πρέπει να είναι ενεργοποιημένη."
                End If

                al.Add(result)
                al.Add(message)
                Return al
            End If

            sl = 8
            ' dateexpire is read as day/month/year; a year earlier than the current one means
            ' expired, so an expiry year Y rejects any run in year Y+1.
            If (CInt(dateexpire.Split("/")(2)) < yy) And (licenseType <> "EDUCATION") Then
                If lang = "_en" Then
                    message = "License has expired"
                Else
                    message = InitVariables.SObs.UnObfuscateString("!νμη αί ηήχαεάΗ.σίπγεεντάα μάΣηέγλινεςσρ ιδ  ηηοορν η τκαλφ")
                End If
                result = False
                al.Add(result)
                al.Add(message)
                Return al
            End If
            sl = 9
            ' Same year but an earlier month also expires; for example, expiry month 6 with a
            ' current month of 7.
            If (CInt(dateexpire.Split("/")(2)) = yy) And (licenseType <> "EDUCATION") Then
                If ((CInt(dateexpire.Split("/")(1)) < mm)) Then
                    If lang = "_en" Then
                        message = "License has expired"
                    Else
                        message = InitVariables.SObs.UnObfuscateString("!νμη αί ηήχαεάΗ.σίπγεεντάα μάΣηέγλινεςσρ ιδ  ηηοορν η τκαλφ")
                    End If
                    result = False
                    al.Add(result)
                    al.Add(message)
                    Return al
                End If
            End If
            sl = 10
            ' Same year and month with an earlier expiry day expires only when checkexpiredate
            ' stays True; for ElectricalCalc that requires a FULL_SUPPORT type.
            If (CInt(dateexpire.Split("/")(2)) = yy) And (licenseType <> "EDUCATION") _
                AndAlso (CInt(dateexpire.Split("/")(1)) = mm) _
                AndAlso (CInt(dateexpire.Split("/")(0)) < dd) Then
                Dim checkexpiredate As Boolean = True
                If (ElectricalCalc = True) Then
                    checkexpiredate = False
                    If (licenseType.Contains("FULL_SUPPORT")) Then
                        checkexpiredate = True
                    End If
                End If
                ' A False checkexpiredate lets the day-level expiry pass and go on to
                ' registration.
                If (Not checkexpiredate) Then
                Else
                    If (lang = "_en") Then
                        message = "License has expired"
                    Else
                        message = InitVariables.SObs.UnObfuscateString(
                                "!νμη αί ηήχαεάΗ.σίπγεεντάα μάΣηέγλινεςσρ ιδ  ηηοορν η τκαλφ")
                    End If
                    result = False
                    al.Add(result)
                    al.Add(message)
                    Return al
                End If
            End If

            sl = 11
            'register if required online activation
            If (cachecheck = True And ElectricalCalc = False) Then
                Dim addActivationThread = New Thread(AddressOf addActivation)
                ' The array has five slots (indexes 0 to 4); addActivation reads only indexes 0 to
                ' 3.
                Dim activationParams(4) As String
                ' CStr formats the date with the current culture, so the server receives whatever
                ' format the machine uses.
                activationParams(0) = CStr(activationDate)
                activationParams(1) = dateexpire
                activationParams(2) = name
                activationParams(3) = serialnumber
                addActivationThread.Priority = ThreadPriority.Highest
                addActivationThread.IsBackground = True
                Dim stw = New Stopwatch()
                stw.Reset()
                stw.Start()
                addActivationThread.Start(activationParams)
                Do
                Loop While (stw.ElapsedMilliseconds < 20000 And addActivationThread.IsAlive)

                ' Fails when the server did not reply "OK" or the thread was still running after
                ' 20 seconds.
                If (Not isSetActivationOK) Then
                    If (lang = "_en") Then
                        message =
                            "Make sure that there is an active Internet connection. Ensure the firewall is not blocking the connection. A problem occured during communication with GARVAVIK Ltd. Please try again and if the problem remains contact GARVAVIK Ltd at support@licensing-vendor.example"
                    Else
                        message =
                            "Σιγουρευτείτε ότι υπάρχει ενεργή σύνδεση με το διαδύκτιο. Παρουσιάστηκε κάποιο πρόβλημα κατά την επικοινωνία με τη GARVAVIK Ltd. Παρακαλώ δοκιμάστε ξανά και αν το πρόβλημα δεν επιλυθεί επικοινωνήστε με τη GARVAVIK Ltd στο support@licensing-vendor.example"
                    End If
                    result = False
                    al.Add(result)
                    al.Add(message)
                    Return al
                End If
            End If

            Dim cl As String = ""
            Dim licensetypedescription As String = ""


            If (lang = "_en") Then
                ' The order matters because the longer type names contain the shorter ones:
                ' DEMO_PRINT is tested before DEMO and FULL_SUPPORT before FULL; if no case
                ' matches, cl stays empty.
                If (licenseType.Contains("DEMO_PRINT")) Then
                    cl = "Demo license with save and print functionalities enabled " & vbNewLine & "Expires: " &
                         dateexpire
                ElseIf (licenseType.Contains("DEMO")) Then
                    cl = "Demo license " & vbNewLine & "Expires: " & dateexpire
                ElseIf (licenseType.Contains("FULL_SUPPORT")) Then
                    cl = "Full license (" & power & ") with support/maintenance package" & vbNewLine &
                         "Support/maintenance expiration date: " &
                         dateexpire
                ElseIf (licenseType.Contains("FULL")) Then
                    cl = "Full license (" & power & ") without support/maintenance package"
                ElseIf (licenseType = "EDUCATION") Then
                    cl = "Educational license"
                End If

                ' The two English messages differ only in that ElectricalCalc adds a product line
                ' before the closing.
                If (ElectricalCalc = True) Then
                    message = "Successful activation!" & vbNewLine & cl & vbNewLine & "The licensee: " & name &
                        vbNewLine & vbNewLine & "Thank you for the cooperation" & vbNewLine & "ElectricalOM Software" & vbNewLine & "GARVAVIK Ltd."

                Else
                    message = "Successful activation!" & vbNewLine & cl & vbNewLine & "The licensee: " & name &
                        vbNewLine & vbNewLine & "Thank you for the cooperation" & vbNewLine & "GARVAVIK Ltd."

                End If

            Else
                If (licenseType.Contains("DEMO_PRINT")) Then
                    cl =
                        "Η άδεια χρήσης είναι για δοκιμή του προγράμματος (με δυνατότητα εκτύπωσης)" & vbNewLine &
                        "Λήξη άδειας χρήσης: " & dateexpire
                ElseIf (licenseType.Contains("DEMO")) Then
                    cl =
                        "Η άδεια χρήσης είναι για δοκιμή του προγράμματος" & vbNewLine &
                        "Λήξη άδειας χρήσης: " & dateexpire
                ElseIf (licenseType.Contains("FULL_SUPPORT")) Then
                    cl =
                        "Πλήρης άδεια" & " (" & power & ") " & "με πακέτο υποστήριξης" &
                        vbNewLine &
                        "Λήξη πακέτου υποστήριξης: " & dateexpire
                ElseIf (licenseType.Contains("FULL")) Then
                    cl =
                        "Πλήρης άδεια" & " (" & power & ") " & "χωρίς πακέτο υποστήριξης"
                ElseIf (licenseType = "EDUCATION") Then
                    cl = "Εκπαιδευτική άδεια χρήσης"
                End If

                message = message & vbNewLine & vbNewLine & InitVariables.SObs.UnObfuscateString("!νγ σίπγεεΗειέηηοορν ") & vbNewLine & cl &
                     vbNewLine &
                     InitVariables.SObs.UnObfuscateString(" ςτήχςμμΝ:ησρ οιό") & name & vbNewLine & vbNewLine &
                     InitVariables.SObs.UnObfuscateString("ασγευ ταγεύτιαυίαρνση ι μοσρχΕ") & vbNewLine & "GARVAVIK Ltd."

            End If

            ' Success list: True, the display message, then the '#'-separated summary built below.
            result = True
            al.Add(result)
            al.Add(message)

            ' Summary layout:
            ' "OK#serial#machine#version#power#support#yyyy-m-d#client#module-part#type".
            ' SoftwareVersion and Power are read directly here, so a missing one throws to the
            ' Catch with sl still 11.
            Dim stringReponseCloneApp As String = "OK#"
            stringReponseCloneApp &= xmlDocument.DocumentElement.Attributes("SerialNumber").Value & "#"
            stringReponseCloneApp &= xmlDocument.DocumentElement.Attributes("Machine").Value & "#"
            stringReponseCloneApp &= xmlDocument.DocumentElement.Attributes("SoftwareVersion").Value & "#"
            stringReponseCloneApp &= xmlDocument.DocumentElement.Attributes("Power").Value & "#"


            Dim supporttype As String = ""
            ' Demo types map to "Free Account" and all full or education types map to "One time";
            ' any other type leaves this field empty.
            If (licenseType.Contains("DEMO_PRINT")) Then
                supporttype = "Free Account"
            ElseIf (licenseType.Contains("DEMO")) Then
                supporttype = "Free Account"
            ElseIf (licenseType.Contains("FULL_SUPPORT")) Then
                supporttype = "One time"
            ElseIf (licenseType.Contains("FULL")) Then
                supporttype = "One time"
            ElseIf (licenseType = "EDUCATION") Then
                supporttype = "One time"
            End If

            stringReponseCloneApp &= supporttype & "#"
            Dim expireText As String =
                    xmlDocument.DocumentElement.Attributes("expire_date").Value

            ' Reorders day/month/year into year-month-day without padding, e.g. "3/7/" plus a year
            ' becomes that year followed by "-7-3".
            Dim edate As String =
                    expireText.Split("/")(2) & "-" & expireText.Split("/")(1) & "-" & expireText.Split("/")(0)

            stringReponseCloneApp &= edate & "#"

            stringReponseCloneApp &= xmlDocument.DocumentElement.Attributes("ClientDescription").Value & "#"

            ' Only the segment after the first '@' is taken; any further '@'-separated parts are
            ' dropped, and without '@' the fixed text "Modules" is used.
            If (mac.Contains("@")) Then
                stringReponseCloneApp &= mac.Split("@")(1) & "#"
            Else
                stringReponseCloneApp &= "Modules#"
            End If

            stringReponseCloneApp &= licenseType

            al.Add(stringReponseCloneApp)
            Return al
        Catch ex As Exception
            ' Any exception inside the Try ends here with the last stage number in the message and
            ' "#" as a third element, so the list has three entries as on success.
            If (lang = "_en") Then
                message =
                    "Error during activation[" & sl & "]. Please contact with GARVAVIK Ltd at support@licensing-vendor.example"
            Else
                message =
                    "Σφάλμα κατά την ενεργοποίηση[" & sl & "]. Παρακαλώ επικοινωνήστε με την GARVAVIK Ltd στο support@licensing-vendor.example"
            End If
            result = False
            al.Add(result)
            al.Add(message)
            al.Add("#")
            Return al
        End Try
    End Function

    ''' <summary>
    ''' Validates the XML signature against the vendor's RSA key
    ''' </summary>
    ''' <param name="LicenseString">the license key in XML string format</param>
    ''' <returns>True if signature has been verified</returns>
    ''' <remarks></remarks>
    Friend Function valitateXMLSinature(ByVal LicenseString As String) As ArrayList
        ' Returns a Boolean and the XmlDocument; each failure shows its own message box with a
        ' code (0.5, 1, 2, 2.1) before returning False.
        Dim al As New ArrayList
        Dim result As Boolean = False

        Dim licenseDocument = New XmlDocument()
        ' Whitespace must be preserved so the signed content hashes the same way it did when it
        ' was signed.
        licenseDocument.PreserveWhitespace = True
        Try
            licenseDocument.LoadXml(LicenseString)
        Catch ex As Exception
            If (lang = "_en") Then
                MessageBox.Show("No License", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Δεν υπάρχει άδεια χρήσης", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            result = False
            al.Add(result)
            al.Add(licenseDocument)
            Return al
        End Try

        ' Extract the public key.
        Dim key As XmlNode = licenseDocument.GetElementsByTagName("RSAKeyValue")(0)
        If key Is Nothing Then
            Throw New Exception("RSAKeyValue not found in the XML.")
        End If
        Dim keyxml = key.OuterXml

        ' Create an RSACryptoServiceProvider instance.
        Dim rsa As New System.Security.Cryptography.RSACryptoServiceProvider()
        ' Load the RSA key.
        Try
            rsa.FromXmlString(keyxml)
        Catch ex As Exception

            If (lang = "_en") Then
                MessageBox.Show("Error in license[0.5]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Εσφαλμένη άδεια χρήσης" & "[0.5]",
                                "Σφάλμα",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            End If
            result = False
            al.Add(result)
            al.Add(licenseDocument)

            Return al
        End Try

        'loading the public key for authentication
        'To avoid hackers changing the key in the xml file
        If (Not public_key.get_public_key().Contains(rsa.ToXmlString(False))) Then
            If (lang = "_en") Then
                MessageBox.Show("Error in license[1]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(
                    "Εσφαλμένη άδεια χρήσης" & "[1]",
                    "Σφάλμα",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error)
            End If
            result = False
            al.Add(result)
            al.Add(licenseDocument)
            Return al
        End If

        ' Verify the xml with the key.

        ' Create a new SignedXml object and pass it
        ' the XML document class.
        Dim signedLicense As New System.Security.Cryptography.Xml.SignedXml(licenseDocument)

        ' Find the "Signature" node and create a
        ' new XmlNodeList object.
        Dim nodeList As XmlNodeList =
                licenseDocument.GetElementsByTagName("Signature", System.Security.Cryptography.Xml.SignedXml.XmlDsigNamespaceUrl)

        ' Load the signature node.
        signedLicense.LoadXml(CType(nodeList(0), XmlElement))

        ' Check the signature and return the result.

        Try
            ' A False from CheckSignature reports code 2, while an exception during checking
            ' reports code 2.1.
            If (Not signedLicense.CheckSignature()) Then
                If (lang = "_en") Then
                    MessageBox.Show("Error in license[2]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Εσφαλμένη άδεια χρήσης" & "[2]",
                                    "Σφάλμα",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error)
                End If
                result = False
                al.Add(result)
                al.Add(licenseDocument)
                Return al
            End If
        Catch ex As Exception
            If (lang = "_en") Then
                MessageBox.Show("Error in license[2.1]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Εσφαλμένη άδεια χρήσης" & "[2.1]",
                                "Σφάλμα",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            End If

            result = False
            al.Add(result)
            al.Add(licenseDocument)
            Return al
        End Try
        result = True
        al.Add(result)
        al.Add(licenseDocument)

        Return al
    End Function

    ''' <summary>
    ''' Gets the license key from the vendor's online web server
    ''' </summary>
    ''' <param name="sn">the serial number of the license</param>
    ''' <returns>the license key in XML string format</returns>
    Friend Function getLicense(ByVal sn As String) As String
        ' "None" is returned both when the request fails and when it is not attempted, so callers
        ' compare against that text.
        Dim responseText As String = "None"
        Try
            Dim myHttWebRequest As HttpWebRequest
            ' The download host is chosen by the ElectricalCalc flag, and the second host is
            ' requested over plain http.
            If (ElectricalCalc = False) Then
                myHttWebRequest =
                    DirectCast((WebRequest.Create(
                        "https://www.licensing-vendor.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/getLicense.php?SN=" &
                        sn)), HttpWebRequest)
            Else
                myHttWebRequest = DirectCast((WebRequest.Create(
                    "http://www.calc-vendor.example/admin/Scripts/getLicense.php?SN=" & sn)), HttpWebRequest)
            End If
            Dim myHttWebResponse As HttpWebResponse = DirectCast((myHttWebRequest.GetResponse()), HttpWebResponse)
            Dim responseStream As Stream = myHttWebResponse.GetResponseStream()
            Dim strReader As StreamReader = New StreamReader(responseStream)
            ' The whole response body is returned as the license XML string, unchanged.
            responseText = strReader.ReadToEnd()
        Catch e As Exception
            MessageBox.Show("Error: " & e.Message)
            responseText = "None"
        End Try

        Return responseText
    End Function

End Module
