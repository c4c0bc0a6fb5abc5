' Shows the program's About dialog, filling its labels with licence details read from the shared
' stateVars dictionary and application assembly info. On Load it sets captions for the language,
' then chooses the licence-type text, the expiry value and the visibility of fields, with later
' steps overriding earlier ones. Auto-save is turned off while the dialog is open and turned back
' on when it closes. A refresh button deactivates and then reactivates the same serial number
' online, reporting each failure stage with a numbered code. Some hidden gestures reveal the
' masked licence code or set a trial flag on the main form.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Directories
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOM.Functions

Public NotInheritable Class AboutBox
    ''' <summary>
    ''' Counts double-clicks on TextBox1 during the life of this dialog; once it passes 10, the
    ''' licence code is unmasked.
    ''' </summary>
    Dim dblCount As Integer
    ''' <summary>
    ''' Activated fires every time the dialog gains focus, so an unregistered state closes both the
    ''' main form and this dialog at any point, not only on first display.
    ''' </summary>
    Private Sub main_SH(sender As Object, e As EventArgs) Handles Me.Activated
        If Not stateVars("IsReg") Then
            mainform.Close()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Sets English captions only; for any other language the designer texts stay. Load calls this
    ''' before the licence-type branch, so that branch can still overwrite Label2 afterwards.
    ''' </summary>
    Private Sub SetLang()
        If lang = "_en" Then
            Label1.Text = "The licensee:"
            Label6.Text = "Type of license:"

            ' For ElectricalCalc builds, a "One Time" billing licence shows a support expiry,
            ' while recurring billing shows the licence's own expiry.
            If ElectricalCalc Then
                If stateVars("Billing") = "One Time" Then
                    Label2.Text = "Support Expiration date:"
                Else
                    Label2.Text = "Expiration date:"
                End If
            Else
                Label2.Text = "Expiration date:"
            End If

            Label3.Text = "License code:"

            If ElectricalCalc Then Me.Text = "ElectricalOM"
        End If
    End Sub

    ''' <summary>
    ''' Pairs with the DisableAutoSave = True in Load, so auto-save is suspended only while this
    ''' dialog exists.
    ''' </summary>
    Private Sub AboutBox_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        DisableAutoSave = False
    End Sub

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DisableAutoSave = True

        ' A server licence cannot be refreshed from here, so the button is hidden.
        ButtonRefreshLicense.Visible = Not _MainForm.IsServerLicense

        ' Label2 is the expiry caption and Label5 its value; FREE and DEMO power levels have no
        ' date to show.
        If stateVars("Power") = "FREE" OrElse stateVars("Power") = "DEMO" Then
            Label2.Visible = False
            Label5.Visible = False
        End If

        ' The Nothing check comes first because the comparison with True would otherwise run on a
        ' missing value; server mode hides the type, expiry and licence-code rows.
        If (stateVars("Server") IsNot Nothing AndAlso stateVars("Server") = True) Then
            Label6.Visible = False
            Label7.Visible = False
            Label2.Visible = False
            Label5.Visible = False
            Label3.Visible = False
            TextBox1.Visible = False
        End If

        SetLang()

        Dim dayStr As String = ""

        ' A WinForms label treats a single & as a mnemonic marker, so the encoded ampersand
        ' becomes && to display one literal &.
        Label4.Text = stateVars("LisenceClient").ToString.Replace("&amp;", "&&")

        Label7.Text = ""

        If lang = "_en" Then
            ' Order matters because StartsWith matches prefixes: "DEMO_PRINT" must be tested
            ' before "DEMO", and "FULL_SUPPORT" before "FULL", or the longer types would take the
            ' shorter branch. EDUCATION uses Contains, so it matches anywhere in the type string.
            If stateVars("LicenseType").StartsWith("DEMO_PRINT") Then
                Label7.Text &= "Demo with save and print functionalities enabled"
            ElseIf stateVars("LicenseType").StartsWith("DEMO") Then
                Label7.Text &= "Demo"
            ElseIf stateVars("LicenseType").StartsWith("BETA") Then
                Label7.Text &= "Release Candidate"
            ElseIf stateVars("LicenseType").StartsWith("FREE") Then
                Label7.Text &= "Free license"
            ElseIf stateVars("LicenseType").StartsWith("FULL_SUPPORT") Then
                If Not ElectricalCalc Then
                    Label7.Text &= "Full license (" & stateVars("Power") & ") with support/maintenance package"
                Else
                    Label7.Text &= "Full license (" & stateVars("Power") & ")"
                End If
            ElseIf stateVars("LicenseType").StartsWith("FULL") Then
                Label7.Text &= "Full license (" & stateVars("Power") & ") without support/maintenance package"
                ' A full licence without support has no expiry date, so both the caption and the
                ' value are hidden.
                Label5.Visible = False
                Label2.Visible = False
            ElseIf stateVars("LicenseType").Contains("EDUCATION") Then
                Label7.Text &= "Educational license with support/maintenance package"
                Label2.Text = "Support/maintenance expiration date:"
                ' The code treats a compareDates result of -1 for today against the stop date as
                ' expired. In that case it warns and appends an expired marker to the date shown
                ' in Label5.
                Dim sel_date = compareDates(stateVars("MyToday"), stateVars("LisenceStop")) = -1

                If sel_date = True Then
                    MessageBox.Show("The support/maintenance package has expired!" & vbNewLine & "Please renew it in order to continue to receive program updates", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    dayStr = " (Expired!)"
                End If
            Else
                ' Any licence type not matched above is treated as invalid and ends the
                ' application.
                MsgBox("Error in license!")
                Application.Exit()
            End If
        Else
            If stateVars("LicenseType").StartsWith("DEMO_PRINT") Then
                Label7.Text &= "Δοκιμαστική άδεια χρήσης με δυνατότητα εκτύπωσης"
            ElseIf stateVars("LicenseType").StartsWith("DEMO") Then
                Label7.Text &= "Δοκιμαστική άδεια χρήσης"
            ElseIf stateVars("LicenseType").StartsWith("BETA") Then
                Label7.Text &= "Release Candidate"
            ElseIf stateVars("LicenseType").StartsWith("FULL_SUPPORT") Then
                Label7.Text &= "Πλήρης άδεια χρήσης (" & stateVars("Power") & ") με πακέτο υποστήριξης/συντήρησης"
                Label2.Text = "Υποστήριξη/συντήρηση μέχρι:"
            ElseIf stateVars("LicenseType").StartsWith("FULL") Then
                Label7.Text &= "Πλήρης άδεια χρήσης (" & stateVars("Power") & ") χωρίς πακέτο υποστήριξης/συντήρησης"
                Label5.Visible = False
                Label2.Visible = False
            ElseIf stateVars("LicenseType").Contains("EDUCATION") Then
                Label7.Text &= "Εκπαιδευτική άδεια χρήσης με πακέτο υποστήριξης/συντήρησης"
                Label2.Text = "Υποστήριξη/συντήρηση μέχρι:"
                Dim sel_date = compareDates(stateVars("MyToday"), stateVars("LisenceStop")) = -1

                If sel_date = True Then
                    MessageBox.Show("Το πακέτο υποστήριξης/συντήρησης έχει λήξει!" & vbNewLine & "Παρακαλώ ανανεώστε το για να συνεχίστε να λαμβάνετε τις ενημερώσεις του Προγράμματος", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    dayStr = " (Έχει λήξει!)"
                End If
            Else
                MsgBox("Παρουσιάστηκε κάποιο πρόβλημα με την άδεια χρήσης!")
                Application.Exit()
            End If
        End If

        ' The CCSoft licence method shows fixed text instead of the stop date; every other method
        ' shows the stop date plus any expired marker.
        If LicenseMethodRunning = LicenseMethod.CCSoft Then
            Label5.Text = "Free (non-commercial use)"
        Else
            Label5.Text = stateVars("LisenceStop") & dayStr
        End If

        ' Runs after the type branch, so the standalone flag replaces all the type text built so
        ' far.
        If GlobalData.UKFormsStandAlone Then
            Label7.Text = "UK Forms Standalone"
        End If

        ' Non-ElectricalCalc builds show the machine fingerprint in the masked box; ElectricalCalc
        ' builds show the serial number and add the billing mode to the type text.
        If ElectricalCalc = False Then
            TextBox1.Text = Security.FingerPrint.Value2
        Else
            TextBox1.Text = stateVars("serialnumber")
            Label7.Text &= " " & stateVars("Billing")
        End If

        ' Lists licensed add-on modules on a new line, each followed by a separator, so the last
        ' one also ends in " | ". It is skipped for CCSoft, for an unset method and for UK Forms
        ' standalone.
        If LicenseMethodRunning <> LicenseMethod.CCSoft AndAlso LicenseMethodRunning <> LicenseMethod.NotSet AndAlso Not GlobalData.UKFormsStandAlone Then
            Label7.Text &= vbNewLine & "Modules: "
            For Each [module] In LicenseManager.getLicensedAddonModules
                Label7.Text &= [module].ToString & "  |  "
            Next
        End If

        Dim ApplicationTitle As String
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        LabelProductName.Text = "ElectricalOM " & My.Application.Info.Version.ToString
        LabelCopyright.Text = My.Application.Info.Copyright
        ' Prepends the assembly description to the text already set in the designer.
        TextBoxDescription.Text = My.Application.Info.Description & "." & vbNewLine & TextBoxDescription.Text

        Try
            ' The path is the protective-devices directory string with "_pdversion" appended. If
            ' the file can't be read for any reason, the label is left empty.
            Dim versionPD = System.IO.File.ReadAllText(Directories.Dir.ProtectiveDevices.ToString & "_pdversion")
            LabelVersion.Text = "Library version: " & versionPD
        Catch ex As Exception
            LabelVersion.Text = ""
        End Try

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim license = New LicenseAgreement
        license.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handles both the form's and the textbox's KeyDown. Only the exact Ctrl+Alt+Shift+F1
    ''' combination clears the mask character, so the licence code shows in plain text.
    ''' </summary>
    Private Sub TextBox1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, TextBox1.KeyDown
        If e.Control AndAlso e.Alt AndAlso e.Shift AndAlso e.KeyCode = Keys.F1 Then
            TextBox1.PasswordChar = ""
        End If
    End Sub

    Private Sub LogoPictureBox_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles LogoPictureBox.MouseDoubleClick
        ' Only sets the main form's allow_trial flag; nothing else in this dialog reads it.
        _MainForm.allow_trial = True
    End Sub

    Private Sub TextBox1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles TextBox1.MouseDoubleClick
        dblCount += 1
        If dblCount > 10 Then
            TextBox1.PasswordChar = ""
        End If
    End Sub

    ''' <summary>
    ''' Refresh works by deactivating the current serial and activating it again. hasError records
    ''' the stage that failed: 10 deactivation, 9 no result, 8 no "#" fields, 7 wrong field count, 6
    ''' field mismatch, 5 licence not applied, and -1 success.
    ''' </summary>
    Private Sub ButtonRefreshLicense_Click(sender As Object, e As EventArgs) Handles ButtonRefreshLicense.Click

        Dim NoConnection As Boolean = False
        Try
            ' A false ping or any exception during the ping counts as offline; the method returns
            ' before the cursor is changed.
            If My.Computer.Network.Ping("www.vendor.example") = False Then
                NoConnection = True
            End If
        Catch ex As Exception
            NoConnection = True
        End Try

        If NoConnection = True Then
            MessageBox.Show("Error: Unable to connect to Garvavik's server (www.vendor.example). Please make sure you have an active Internet and the firewall is not blocking the connection.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' Reactivation below is attempted only if deactivation returns exactly the text "License
        ' deactivated".
        Dim deactivate_result = LicenseManager.DeactivateLicenseSignatureElectricalCalc(stateVars("serialnumber"), True, False)

        Dim hasError As Integer = 0

        If deactivate_result = "License deactivated" Then
            Dim Result As String = NewActivationModule.setLicenseElectricalCalc(stateVars("serialnumber"))

            If Result <> "None" Then
                If Result.Contains("#") Then
                    Dim myActivationParameters = Result.Split("#")

                    ' Only results that split into 8 or 9 "#"-separated fields are accepted; for
                    ' example "OK#serial#fp#x#FULL#..." gives at least 5.
                    If myActivationParameters.Length = 9 Or myActivationParameters.Length = 8 Then
                        ' Field 0 must be "OK", field 1 must equal the stored serial number and
                        ' field 2 must equal this machine's fingerprint, so a licence for another
                        ' serial or machine is rejected.
                        If myActivationParameters(0) = "OK" AndAlso myActivationParameters(1) = stateVars("serialnumber") AndAlso myActivationParameters(2) = Security.FingerPrint.Value2 Then
                            If LicenseManager.setElectricalCalcLicense(Result) Then
                                Dim modulesStr As String = ""
                                Dim isUKFormsStandalone As Boolean = False
                                ' Only the module values tested here are added, one per line; any
                                ' other module value is silently left out of the message.
                                For Each [module] In LicenseManager.getLicensedAddonModules
                                    If [module] = LicenseManager.LicensedAddonModules.Cables Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    ElseIf [module] = LicenseManager.LicensedAddonModules.EAC Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    ElseIf [module] = LicenseManager.LicensedAddonModules.UKForms Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    ElseIf [module] = LicenseManager.LicensedAddonModules.PanelLayout Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    ElseIf [module] = LicenseManager.LicensedAddonModules.BS7671_18th Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    ElseIf [module] = LicenseManager.LicensedAddonModules.Revit Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    ElseIf [module] = LicenseManager.LicensedAddonModules.Import Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    ElseIf [module] = LicenseManager.LicensedAddonModules.Arc Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    ElseIf [module] = LicenseManager.LicensedAddonModules.MiddleEast Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    ElseIf [module] = LicenseManager.LicensedAddonModules.eom_india_international Then
                                        modulesStr &= [module].ToString & vbNewLine
                                    End If
                                Next

                                If modulesStr.Length > 0 Then
                                    modulesStr = vbNewLine & "Addon Modules: " & vbNewLine & modulesStr
                                End If

                                ' Field 4 holds the licence type. BETA is shown as FREE, and
                                ' SINGLE marks a UK Forms standalone licence.
                                Dim myLicenseType As String = myActivationParameters(4)
                                If myLicenseType = "BETA" Then
                                    myLicenseType = "FREE"
                                ElseIf myLicenseType = "SINGLE" Then
                                    isUKFormsStandalone = True
                                End If

                                ' Called on every successful refresh, so a non-SINGLE licence also
                                ' resets the standalone setting to False.
                                LicenseManager.SetUKFormsStandalone(isUKFormsStandalone)
                                If isUKFormsStandalone Then
                                    isUKFormsStandalone = True
                                    ' A standalone licence shows its own type name and no module
                                    ' list.
                                    myLicenseType = "UK Forms Standalone"
                                    modulesStr = ""
                                End If

                                MessageBox.Show("License refresh successful!" & vbNewLine & "License type:" & myLicenseType & vbNewLine & modulesStr, "GARVAVIK Ltd", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' The new licence data is only fully applied after a restart.
                                MessageBox.Show("Please restart the application to apply the changes", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Success uses -1 so the check below, which treats any value of 0
                                ' or more as an error, stays silent. Every path assigns hasError,
                                ' so its starting value of 0 is never shown.
                                hasError = -1
                            Else
                                hasError = 5
                            End If
                        Else
                            hasError = 6
                        End If
                    Else
                        hasError = 7
                    End If
                Else
                    hasError = 8
                End If
            Else
                hasError = 9
            End If
        Else
            hasError = 10
        End If

        If hasError >= 0 Then
            MessageBox.Show("[" & hasError & "] Error refreshing license", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Try
            ' Any failure to open the web page is ignored.
            OpenFileWebSiteProccess("https://product.example/site/announcements.php?id=54")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws an overlay text slightly left of and below the logo's centre. For example, a 200×100
    ''' box gives the point (72, 65). The Using block disposes the font after each paint.
    ''' </summary>
    Private Sub LogoPictureBox_Paint(sender As Object, e As PaintEventArgs) Handles LogoPictureBox.Paint
        If GlobalData.IndiaVersion Then
            Using indiaFont As New Font("Arial", 8, FontStyle.Bold)
                e.Graphics.DrawString("INDIA NEC", indiaFont, Brushes.White, New PointF(CSng(LogoPictureBox.Width / 2 - 28), CSng(LogoPictureBox.Height / 2 + 15)))
            End Using
        End If
    End Sub
End Class
