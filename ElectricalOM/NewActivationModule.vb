' Talks to the licensing web service and checks signed license XML so the program can be
' activated, validated and queried on this machine. A license string goes first to
' valitateXMLSinatureNew, which parses it and verifies its XML signature. The returned document
' then goes to checkLicenseXMLNew, which checks the fingerprint, licensee, application and dates
' against a server date, and records the activation through addActivationNew and
' GetActivationCount when registration is forced. Results come back as ArrayLists whose first item
' is a Boolean success flag, followed by a message or the document. The other helpers send the
' serial, fingerprint, version and machine name to server scripts, mostly encrypted with CryptoZ,
' and return the raw or decrypted reply, or a fallback such as "None" when the call fails.
Imports ElectricalOM.CryptoZ
Imports ElectricalOM.LicenseManager
Imports ElectricalOMCommon
Imports System.IO
Imports System.Net
Imports System.Xml
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml

Module NewActivationModule
    ''' <summary>
    ''' Gets today's date from a server script, choosing the endpoint by the ElectricalCalc flag.
    ''' DateTime.MinValue is the sentinel for no reply or a reply of the wrong shape. A good date is
    ''' also stored with LicenseManager.SetLastDate, so getLastDate can later stand in for it when
    ''' the server cannot be reached.
    ''' </summary>
    Private Function getInternetDate() As DateTime
        Dim sql_str As String = ""
        If Not Electrical2OMeditionFunctions.ElectricalCalc Then
            sql_str = "https://www.vendor-licensing.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/getdate.php"
        Else
            sql_str = "http://www.product-portal.example/admin/Scripts/getdate.php"
        End If
        Dim serverresponse As String = ""
        serverresponse = EasyHttp.Send(sql_str, "", EasyHttp.HTTPMethod.HTTP_GET, "")
        If serverresponse IsNot Nothing Then
            Console.WriteLine(serverresponse)
            ' The reply is read as day/month/year: part 0 is the day, part 1 the month and part 2
            ' the year. Three parts that are not valid numbers make the DateTime constructor
            ' throw, and no Try here catches it, so the exception reaches the caller.
            If (serverresponse.Split("/").Length = 3) Then
                Dim currentserverdate As New DateTime(serverresponse.Split("/")(2), serverresponse.Split("/")(1), serverresponse.Split("/")(0))
                ' The date is stored in the same day/month/year order that was parsed, without
                ' leading zeros.
                LicenseManager.SetLastDate(currentserverdate.Day & "/" & currentserverdate.Month & "/" & currentserverdate.Year)
                Return currentserverdate
            Else
                Return DateTime.MinValue
            End If
        End If
        Return DateTime.MinValue
    End Function
    ''' <summary>
    ''' Asks the server how many activations exist for serial SN; FP defaults to "ALL". A numeric
    ''' reply is returned as an Integer. No reply, an empty reply, a non-numeric reply or any
    ''' exception all give -999, which callers treat as "no connection", distinct from other
    ''' negative numbers.
    ''' </summary>
    Friend Function GetActivationCount(ByVal SN As String, Optional ByVal FP As String = "ALL") As Integer
        Dim req As String = ""
        If Not Electrical2OMeditionFunctions.ElectricalCalc Then
            req = "https://www.vendor-licensing.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/getACF.php?SN=" & SN & "&FP=" & FP
        Else
            req = "https://www.vendor-licensing.example/Applications/Electrical_Eng/ElectricalOM/Scripts/getACF.php?SN=" & SN & "&FP=" & FP
        End If
        Try

            Dim serverresponse As String = ""
            ' The parameters travel in the query string even though the method is POST, and the
            ' body is empty.
            serverresponse = EasyHttp.Send(req, "", EasyHttp.HTTPMethod.HTTP_POST, "")
            If serverresponse IsNot Nothing Then
                If serverresponse.Length > 0 Then
                    If IsNumeric(serverresponse) Then
                        Return CInt(serverresponse)
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        Return -999
    End Function
    ''' <summary>
    ''' Positional params: 0 is the begin date, 1 the end date, 2 the client name and 3 the serial.
    ''' A new activation is registered only when the server reports zero activations for the serial.
    ''' It then counts again and succeeds only if the count is exactly 1. When activations already
    ''' exist, the ByRef flag is set so the caller can pass "deactivate first" back to the UI. Every
    ''' other path returns False.
    ''' </summary>
    Private Function addActivationNew(params() As String, Optional ByRef IsDeactivatedNeeded As Boolean = False) As Boolean
        Dim BeginDate As String = params(0)
        Dim EndDate As String = params(1)
        Dim Client As String = params(2)
        Dim SerialNumber As String = params(3)

        Dim actCount As Integer = GetActivationCount(SerialNumber)
        If actCount = 0 Then
            Dim req As String = ""
            If Not Electrical2OMeditionFunctions.ElectricalCalc Then
                ' The version is put in square brackets inside the DATE_ACTIVATION value, and the
                ' user IP is appended to the DATE_EXPIRE value after " IP: " rather than sent as
                ' its own parameter.
                req = "https://www.vendor-licensing.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/addActivationNew.php?&DATE_ACTIVATION=" & BeginDate & " [" & AppVersion() & "]" & "&MACHINE_FINGERPRINT=" & FingerPrint() & "&SERIALNUMBER=" & SerialNumber & "&VERSION=" & AppVersion() & "&FULLNAME=" & Client & "&DATE_EXPIRE=" & EndDate & " IP: " & userIP()
            Else
                req = "http://www.product-portal.example/admin/Scripts/addActivationNew.php?&DATE_ACTIVATION=" & BeginDate & " [" & AppVersion() & "]" & "&MACHINE_FINGERPRINT=" & FingerPrint() & "&SERIALNUMBER=" & SerialNumber & "&VERSION=" & AppVersion() & "&FULLNAME=" & Client & "&DATE_EXPIRE=" & EndDate & " IP: " & userIP()
            End If

            Try
                Dim serverresponse As String = ""
                serverresponse = EasyHttp.Send(req, "", EasyHttp.HTTPMethod.HTTP_POST, "")
                ' A reply other than exactly "OK" falls through to Return False without any
                ' message.
                If serverresponse = "OK" Then
                    Dim actCount2 As Integer = GetActivationCount(SerialNumber)
                    If actCount2 = 1 Then
                        Return True
                    ElseIf actCount2 = -999 Then
                        MessageBox.Show("No connection")
                    Else
                        MessageBox.Show("Error [ACF2]")
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("Error [ADDACT1]")
            End Try
        ElseIf actCount > 0 Then
            ' Any count above zero blocks a new activation; for example, a count of 1 shows this
            ' message and sets IsDeactivatedNeeded.
            MessageBox.Show("Please deactivate your license first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            IsDeactivatedNeeded = True
        ElseIf actCount = -999 Then
            MessageBox.Show("No connection")
        Else
            ' Reached only for negative counts other than -999.
            MessageBox.Show("Error [ACF1]")
        End If
        Return False
    End Function
    ''' <summary>
    ''' Checks run in this order: fingerprint, licensee, application, date source, start date,
    ''' expiry, then optional server registration. The first failure returns [False, message], and
    ''' the registration and exception paths add IsDeactivated as a third item. Success returns
    ''' [True, message, document]. ForceResgister demands a live server date and registers the
    ''' activation. Without it, the stored last date is accepted and no server registration is made.
    ''' </summary>
    Friend Function checkLicenseXMLNew(ByVal xmlDocument As XmlDocument, ForceResgister As Boolean, Optional ByVal IsDeactivate As Boolean = False) As ArrayList
        Dim stepNum As Integer
        Dim returnedList As New ArrayList
        Dim ErrorMessage As String = ""
        Dim IsActivated As Boolean = False
        Dim machineName As String
        Dim serialNo As String
        Dim application As String
        Dim clientFullName As String
        Dim BeginDate As String
        Dim EndDate As String
        Dim appname As String
        Dim VersionType As String
        Dim AppPower As String = "PROFESSIONAL"
        Dim IsDeactivated As Boolean = False
        ' These attributes are read outside the Try. The indexer returns Nothing for a missing
        ' attribute, so reading .Value throws straight to the caller.
        machineName = xmlDocument.DocumentElement.Attributes("Machine").Value
        serialNo = xmlDocument.DocumentElement.Attributes("SerialNumber").Value
        application = xmlDocument.DocumentElement.Attributes("Application").Value
        clientFullName = xmlDocument.DocumentElement.Attributes("ClientFullname").Value
        BeginDate = xmlDocument.DocumentElement.Attributes("begin_date").Value
        EndDate = xmlDocument.DocumentElement.Attributes("expire_date").Value
        appname = xmlDocument.DocumentElement.Attributes("Type").Value
        VersionType = xmlDocument.DocumentElement.Attributes("Type2").Value
        AppPower = xmlDocument.DocumentElement.Attributes("Power").Value
        Try
            'CHECK IF THE LICENSE IS BEEN DEACTIVATED
            Dim isxmldoesnotexistinregistry As Boolean = False
            ' If the registry check reports True, or a marker directory named with the fingerprint
            ' exists under Temp or the all-users application data folder, the fingerprint test
            ' below is relaxed from equality to substring.
            If LicenseManager.isXMLSingExistInRegistryNotDecrypted() Then
                isxmldoesnotexistinregistry = True
            Else
                Try
                    Dim tmppath As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\$MSINSTALLel2" & LicenseManager.FingerPrint()
                    Dim appdatapath As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\$MSINSTALLel2" & LicenseManager.FingerPrint()
                    If IO.Directory.Exists(tmppath) Then isxmldoesnotexistinregistry = True
                    If IO.Directory.Exists(appdatapath) Then isxmldoesnotexistinregistry = True
                Catch ex As Exception
                End Try
            End If

            Dim isactivationkey As Boolean = False
            If (isxmldoesnotexistinregistry) Then
                ' Under Contains, a Machine value such as "X;ABC" passes for the fingerprint
                ' "ABC". Under the equality branch it would fail.
                If (machineName.Contains(LicenseManager.FingerPrint())) Then
                    Console.WriteLine(LicenseManager.FingerPrint())
                    isactivationkey = True
                End If

            Else

                If (machineName = LicenseManager.FingerPrint()) Then
                    isactivationkey = True
                End If
            End If

            If Not isactivationkey Then

                ErrorMessage = "License error [mac]!"
                IsActivated = False
                returnedList.Add(IsActivated)
                returnedList.Add(ErrorMessage)
                Return returnedList
            End If

            ' stepNum only labels the stage for the catch message, and its values are not in
            ' execution order (6, 7, 3, 8, 9). An exception before this line reports 0, the
            ' Integer default.
            stepNum = 6
            If clientFullName.Length <= 0 Then
                ErrorMessage = "Unknown licensee"
                IsActivated = False
                returnedList.Add(IsActivated)
                returnedList.Add(ErrorMessage)
                Return returnedList
            End If

            stepNum = 7
            If (Not application = "ELECTRICAL2") Then
                ErrorMessage = "The license is not for this software"
                IsActivated = False
                returnedList.Add(IsActivated)
                returnedList.Add(ErrorMessage)
                Return returnedList
            End If

            stepNum = 3
            Dim currentDate As DateTime = DateTime.MinValue
            ' The server date comes first. Without forced registration the stored last date is the
            ' fallback. With forced registration a failed server call leaves MinValue, which the
            ' next check rejects.
            currentDate = getInternetDate()
            If currentDate = DateTime.MinValue And Not ForceResgister Then
                currentDate = LicenseManager.getLastDate
            End If
            If currentDate = DateTime.MinValue Then
                ErrorMessage = "License date. Internet Connection must be activated"
                returnedList.Add(IsActivated)
                returnedList.Add(ErrorMessage)
                Return returnedList
            End If

            Dim d_day As Integer = currentDate.Day
            Dim d_month As Integer = currentDate.Month
            Dim d_year As Integer = currentDate.Year

            ' Both dates must be "day/month/year" strings. Fewer than three parts or non-numeric
            ' parts throw, and the catch reports step 3.
            Dim stDate As New DateTime(BeginDate.Split("/")(2), BeginDate.Split("/")(1), BeginDate.Split("/")(0))
            Dim expDate As New DateTime(EndDate.Split("/")(2), EndDate.Split("/")(1), EndDate.Split("/")(0))

            Console.WriteLine("stDate: " & stDate)
            Console.WriteLine("endDate: " & expDate)
            If ForceResgister Then
                LicenseManager.SetLastDate(currentDate.Day & "/" & currentDate.Month & "/" & currentDate.Year)
            End If
            ' A start date later than today is rejected. The message wording mentions an expired
            ' date even though this is the not-yet-valid case.
            If stDate > currentDate Then
                ErrorMessage = "Expired license date. Internet Connection must be activated"
                returnedList.Add(IsActivated)
                returnedList.Add(ErrorMessage)
                Return returnedList
            End If

            stepNum = 8
            ' The expiry check is skipped when IsDeactivate is set, so an expired license can
            ' still get through this method for deactivation.
            If Not IsDeactivate Then
                If expDate < currentDate Then
                    ErrorMessage = "License has expired"
                    IsActivated = False
                    returnedList.Add(IsActivated)
                    returnedList.Add(ErrorMessage)
                    Return returnedList
                End If
            End If

            stepNum = 9
            Dim isActivationSuccess As Boolean = False
            ' The array has five slots (0 to 4); addActivationNew reads only 0 to 3.
            Dim strOfActivation(4) As String
            ' DateTime.ToString follows the current culture and includes the time, so this value
            ' is not necessarily day/month/year.
            strOfActivation(0) = currentDate.ToString 'Today day/month/year
            strOfActivation(1) = EndDate 'ExpireDate day/month/year
            strOfActivation(2) = clientFullName
            strOfActivation(3) = serialNo
            ' Without forced registration nothing is sent to the server and the activation counts
            ' as successful.
            If ForceResgister Then
                isActivationSuccess = addActivationNew(strOfActivation, IsDeactivated)
            Else
                isActivationSuccess = True
            End If

            If Not isActivationSuccess Then
                ErrorMessage = "Make sure that there is an active internet connection. Ensure the firewall is not blocking the connection. For persistent problems contact Example Software Ltd at support@vendor-licensing.example"
                IsActivated = False
                returnedList.Add(IsActivated)
                returnedList.Add(ErrorMessage)
                returnedList.Add(IsDeactivated)
                Return returnedList
            End If

            Dim tmpString As String = ""

            ' The longer names are tested first because Contains would also match the shorter
            ' ones: "DEMO_PRINT" contains "DEMO" and "FULL_SUPPORT" contains "FULL". EDUCATION
            ' needs an exact match, and an unknown type leaves the description empty.
            If appname.Contains("DEMO_PRINT") Then
                tmpString = "Demo license with save and print functionalities enabled " + vbNewLine + "Expires: " + EndDate
            ElseIf appname.Contains("DEMO") Then
                tmpString = "Demo license " + vbNewLine + "Expires: " + EndDate
            ElseIf appname.Contains("FULL_SUPPORT") Then
                tmpString = "Full license (" + AppPower + ")" + vbNewLine + "Expiration date: " + EndDate
            ElseIf appname.Contains("FULL") Then
                tmpString = "Full license (" + AppPower + ") without support/maintenance package"
            ElseIf appname = "EDUCATION" Then
                tmpString = "Educational license"
            End If
            ErrorMessage = "Successful activation!" + vbNewLine + tmpString + vbNewLine + "The licensee: " + clientFullName + vbNewLine + vbNewLine + "Thank you for the cooperation" + vbNewLine + "Example Software Ltd."
            ' Only a successful check stores the document in the shared InitVariables.xmlDoc for
            ' the rest of the program.
            InitVariables.xmlDoc = xmlDocument
            IsActivated = True
            returnedList.Add(IsActivated)
            returnedList.Add(ErrorMessage)
            returnedList.Add(xmlDocument)
            Return returnedList

        Catch ex As Exception
            ErrorMessage = "Error during activation[" & stepNum & "]. Please contact with Example Software Ltd at support@vendor-licensing.example"
            IsActivated = False
            returnedList.Add(IsActivated)
            returnedList.Add(ErrorMessage)
            returnedList.Add(IsDeactivated)
            Return returnedList
        End Try
    End Function
    ''' <summary>
    ''' Parses the license text and verifies its enveloped XML signature. The result is always
    ''' [Boolean, XmlDocument], and on failure the document may be empty or only partly loaded. Each
    ''' failure shows a message box with its own tag, so the caller only needs to read the flag.
    ''' </summary>
    Friend Function valitateXMLSinatureNew(ByVal LicenseString As String) As ArrayList
        Dim returnedList As New ArrayList
        Dim IsActivated As Boolean = False
        Dim licenseDocument As XmlDocument = New XmlDocument() ' Create an XML document object
        ' Whitespace is preserved because the signature covers the document as written, and
        ' dropping whitespace would change the digest.
        licenseDocument.PreserveWhitespace = True
        Try
            licenseDocument.LoadXml(LicenseString)
        Catch ex As Exception
            MessageBox.Show("No License", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            IsActivated = False
            returnedList.Add(IsActivated)
            returnedList.Add(licenseDocument)
            Return returnedList
        End Try


        Dim rsaKey As New RSACryptoServiceProvider()
        Try
            ' The RSA key is read from the same license text, which must therefore carry RSA key
            ' value elements.
            rsaKey.FromXmlString(LicenseString)
        Catch ex As Exception
            MessageBox.Show("Error in license[0.5]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            IsActivated = False
            returnedList.Add(IsActivated)
            returnedList.Add(licenseDocument)
            Return returnedList
        End Try

        ' ToXmlString(False) exports only the modulus and exponent. That public part must appear
        ' within the text returned by public_key.get_public_key, or the license is rejected before
        ' the signature is checked.
        If Not public_key.get_public_key.Contains(rsaKey.ToXmlString(False)) Then
            MessageBox.Show("Error in license[1]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            IsActivated = False
            returnedList.Add(IsActivated)
            returnedList.Add(licenseDocument)
            Return returnedList
        End If

        ' Create a SignedXML object to load the XML file
        Dim signedXmlDocument As New SignedXml(licenseDocument)
        ' Get the Signature node out of the file and load it into the object
        Dim signatureNode As XmlNodeList = licenseDocument.GetElementsByTagName("Signature", "http://www.w3.org/2000/09/xmldsig#")

        ' Only the first Signature element in the XML-DSig namespace is used. If there is none,
        ' LoadXml receives Nothing and throws, and because this line is outside the Try blocks,
        ' the exception reaches the caller.
        signedXmlDocument.LoadXml(DirectCast(signatureNode(0), XmlElement))
        ' Check the signature

        Try
            ' A False result means the signed content or the signature does not match the key
            ' ([2]); an exception during checking is reported separately as [2.1].
            If Not signedXmlDocument.CheckSignature(rsaKey) Then
                MessageBox.Show("Error in license[2]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                IsActivated = False
                returnedList.Add(IsActivated)
                returnedList.Add(licenseDocument)
                Return returnedList
            End If
        Catch ex As Exception
            MessageBox.Show("Error in license[2.1]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            IsActivated = False
            returnedList.Add(IsActivated)
            returnedList.Add(licenseDocument)
            Return returnedList
        End Try

        IsActivated = True
        returnedList.Add(IsActivated)
        returnedList.Add(licenseDocument)
        Return returnedList
    End Function


    ''' <summary>
    ''' Sends the serial, fingerprint, version, reason and machine name to the multi-check script.
    ''' The serial is encrypted with (True, Nothing) and every other field with (False, sn). The raw
    ''' reply is returned, or "None" if the call throws.
    ''' </summary>
    Friend Function setLicenseElectricalCalcMultiCheck(sn As String, reason As String) As String
        Dim returnedString As String = "None"
        Try
            returnedString = EasyHttp.Send("https://www.vendor-licensing.example/Applications/Electrical_Eng/ElectricalOM/Scripts/Net8/check_multi_net8.php?SN=" + CryptoZ.EncryptStringForUrl(sn, True, Nothing) + "&FP=" + CryptoZ.EncryptStringForUrl(Security.FingerPrint.Value2(), False, sn) + "&V=" + CryptoZ.EncryptStringForUrl(My.Application.Info.Version.ToString(), False, sn) + "&R=" + CryptoZ.EncryptStringForUrl(reason, False, sn) + "&N=" + CryptoZ.EncryptStringForUrl(pc_name(), False, sn), "", EasyHttp.HTTPMethod.HTTP_POST, "")
        Catch ex As Exception

        End Try

        Return returnedString
    End Function
    ''' <summary>
    ''' Works like setLicenseElectricalCalcMultiCheck, but every field is encrypted with (True,
    ''' Nothing), so no field depends on the serial.
    ''' </summary>
    Friend Function setLicenseElectricalCalcMultiCheckNew(sn As String, reason As String) As String
        Dim returnedString As String = "None"
        Try
            returnedString = EasyHttp.Send("https://www.vendor-licensing.example/Applications/Electrical_Eng/ElectricalOM/Scripts/Net8/check_multi_v2_net8.php?SN=" + CryptoZ.EncryptStringForUrl(sn, True, Nothing) + "&FP=" + CryptoZ.EncryptStringForUrl(Security.FingerPrint.Value2(), True, Nothing) + "&V=" + CryptoZ.EncryptStringForUrl(My.Application.Info.Version.ToString(), True, Nothing) + "&R=" + CryptoZ.EncryptStringForUrl(reason, True, Nothing) + "&N=" + CryptoZ.EncryptStringForUrl(pc_name(), True, Nothing), "", EasyHttp.HTTPMethod.HTTP_POST, "")
        Catch ex As Exception

        End Try

        Return returnedString
    End Function

    ''' <summary>
    ''' Activates the serial with the fixed reason "activate". The serial is lowercased first, and
    ''' that lowercase value is used both to encrypt the other fields and to decrypt the reply, so
    ''' all three stay consistent.
    ''' </summary>
    Friend Function setLicenseElectricalCalc(sn As String) As String
        Dim returnedString As String = "None"
        Try
            sn = sn.ToLower
            Dim queryString = "https://www.vendor-licensing.example/Applications/Electrical_Eng/ElectricalOM/Scripts/Net8/setLicense_vs_net8.php?SN=" & CryptoZ.EncryptStringForUrl(sn, True, Nothing) & "&FP=" & CryptoZ.EncryptStringForUrl(Security.FingerPrint.Value2(), False, sn) & "&V=" & CryptoZ.EncryptStringForUrl(My.Application.Info.Version.ToString(), False, sn) & "&R=" & CryptoZ.EncryptStringForUrl("activate", False, sn) & "&N=" & CryptoZ.EncryptStringForUrl(pc_name(), False, sn)
            Dim res As String = ""
            res = EasyHttp.Send(queryString, "", EasyHttp.HTTPMethod.HTTP_POST, "")
            ' These three replies are plain text and are returned unchanged. Any other reply is
            ' treated as encrypted and decrypted with the serial.
            If res = "not deactivated" OrElse res = "REQUEST_SUCCESS" OrElse res = "REQUEST_FAIL" Then
                Return res
            End If
            ' A decryption failure lands in the empty catch, so the method returns "None".
            returnedString = CryptoZ.DecryptStringFromUrl(res, sn)
        Catch ex As Exception

        End Try

        Return returnedString
    End Function

    ''' <summary>
    ''' Returns the demo days left from the server. Thirty is the fallback on every failure path.
    ''' For example, a decrypted reply "OK:12" gives 12. A reply without the "OK:" prefix shows
    ''' error [1] and returns 30. "OK:abc" makes CInt throw, which shows error [2] and also returns
    ''' 30.
    ''' </summary>
    Friend Function getDemoDaysLeft() As Integer
        Dim daysLeft As Integer = 30 'Critical (minimum period)
        Try

            Dim response As IO.Stream = CType(WebRequest.Create("http://www.product-portal.example/admin/Scripts/getDemoDays.php?FP=" & CryptoZ.EncryptStringForUrl(Security.FingerPrint.Value2(), False, Nothing)), HttpWebRequest).GetResponse().GetResponseStream()
            Dim demoMode As String = CryptoZ.DecryptStringFromUrl((New StreamReader(response)).ReadToEnd(), Nothing)
            If demoMode.StartsWith("OK:") Then
                daysLeft = CInt(demoMode.Split(":")(1))
            Else
                MessageBox.Show("Demo mode error[1]. Make sure you have an active Internet connection. Ensure the firewall is not blocking the connection.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            MessageBox.Show("Demo mode error[2]. Make sure you have an active Internet connection. Ensure the firewall is not blocking the connection." & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return daysLeft
    End Function

    ''' <summary>
    ''' Registers a demo for an email address. The email is sent as is and only the fingerprint is
    ''' encrypted. The raw reply is returned, or an empty string on any error.
    ''' </summary>
    Friend Function setDemoElectricalCalc(email As String) As String
        Dim returnedString As String = ""
        Try
            Dim response As IO.Stream = CType(WebRequest.Create("http://www.product-portal.example/admin/Scripts/setDemo.php?EMAIL=" & email & "&FP=" & CryptoZ.EncryptStringForUrl(Security.FingerPrint.Value2(), False, Nothing)), HttpWebRequest).GetResponse().GetResponseStream()
            returnedString = (New StreamReader(response)).ReadToEnd
        Catch ex As Exception

        End Try
        Return returnedString
    End Function

    ''' <summary>
    ''' Downloads the license text for a serial from the endpoint chosen by the ElectricalCalc flag,
    ''' with the serial sent unencrypted. On any error it shows the exception message and returns
    ''' "None".
    ''' </summary>
    Friend Function getLicenseNew(ByVal sn As String) As String
        Dim returnedString As String = "None"
        Try
            Dim request As HttpWebRequest
            If Not Electrical2OMeditionFunctions.ElectricalCalc Then
                request = DirectCast(WebRequest.Create("https://www.vendor-licensing.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/getLicense.php?SN=" & sn), HttpWebRequest)
            Else
                request = DirectCast(WebRequest.Create("http://www.product-portal.example/admin/Scripts/getLicense.php?SN=" & sn), HttpWebRequest)
            End If
            Dim response As IO.Stream = request.GetResponse().GetResponseStream()
            returnedString = (New StreamReader(response)).ReadToEnd()
        Catch ex As Exception
            MessageBox.Show("Error: " + ex.Message)
            returnedString = "None"
        End Try
        Return returnedString
    End Function

    ''' <summary>
    ''' Requests the serial numbers for an online server key. The fingerprint is encrypted with the
    ''' server key as its third argument, and the reply is decrypted with that key. A failed send or
    ''' decryption leaves "None".
    ''' </summary>
    Friend Function getOnlineServerSerialNos(server_key As String, reason As String) As String
        Dim returnedString As String = "None"
        Try
            returnedString = CryptoZ.DecryptStringFromUrl(EasyHttp.Send("https://www.vendor-licensing.example/Applications/Electrical_Eng/ElectricalOM/Scripts/Net8/online_server_sn_net8.php?SK=" + CryptoZ.EncryptStringForUrl(server_key, True, Nothing) + "&FP=" + CryptoZ.EncryptStringForUrl(Security.FingerPrint.Value2(), False, server_key) + "&V=" + CryptoZ.EncryptStringForUrl(My.Application.Info.Version.ToString(), True, Nothing) + "&R=" + CryptoZ.EncryptStringForUrl(reason, True, Nothing) + "&N=" + CryptoZ.EncryptStringForUrl(pc_name(), True, Nothing), "", EasyHttp.HTTPMethod.HTTP_POST, ""), server_key)
        Catch ex As Exception

        End Try

        Return returnedString
    End Function

    ''' <summary>
    ''' Logs the use of a serial under a server key. The serial is encrypted with (True, Nothing),
    ''' and the fingerprint, version, server key and machine name with (False, sn). The raw reply is
    ''' returned, or "None" if the call throws.
    ''' </summary>
    Friend Function setOnlineServerSerialLog(sn As String, server_key As String) As String
        Dim returnedString As String = "None"
        Try
            returnedString = EasyHttp.Send("https://www.vendor-licensing.example/Applications/Electrical_Eng/ElectricalOM/Scripts/Net8/log_online_server_sn_net8.php?SN=" + CryptoZ.EncryptStringForUrl(sn, True, Nothing) + "&FP=" + CryptoZ.EncryptStringForUrl(Security.FingerPrint.Value2(), False, sn) + "&V=" + CryptoZ.EncryptStringForUrl(My.Application.Info.Version.ToString(), False, sn) + "&SK=" + CryptoZ.EncryptStringForUrl(server_key, False, sn) + "&N=" + CryptoZ.EncryptStringForUrl(pc_name(), False, sn), "", EasyHttp.HTTPMethod.HTTP_POST, "")
        Catch ex As Exception

        End Try

        Return returnedString
    End Function
End Module
