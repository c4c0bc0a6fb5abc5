' Lets the user pick a license file, checks its XML signature and passes the verified document to
' a background worker for license checking. Button2_Click parses the file, validates its signature
' and copies it to GlobalData.LicFile. On success it starts BackgroundWorker1, whose DoWork calls
' checkLicenseXML with the document and isUpdateFromSpalsh. RunWorkerCompleted reads the returned
' array to report the outcome, store the license string and restart the application. On load, when
' isupdatelisence is set, a DEMO license whose stop date compares as 1 against today closes the
' form, and ButtonRemove clears the stored license registry values and exits the application.
Imports System.IO
Imports System.Xml
Imports ElectricalOMCommon

Public Class activation
    ''' <summary>
    ''' Passed unchanged to checkLicenseXML as its second argument from the worker thread.
    ''' </summary>
    Friend isUpdateFromSpalsh As Boolean = False
    Private isActivationOk As Boolean = False

    Private WithEvents oDaytime As Daytime = New Daytime
    ''' <summary>
    ''' Must be set to True before the form is shown, otherwise the Shown handler shuts the
    ''' application down.
    ''' </summary>
    Friend cont As Boolean = False

    Private fingerprint As String
    Private sn As String
    Private software As String
    Private client As String
    Private start_date As String
    Private end_date As String
    Private LicenseType As String

    Dim USB_ID As String = ""
    Dim USB_Type As String = ""
    Dim SoftwareVersion As String = ""
    Dim Power As String = "PROFESSIONAL"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shown fires after Load, so with cont still False the application exits, and both the main
    ''' form and this dialog are closed before the user can act.
    ''' </summary>
    Private Sub activation_shown(sender As Object, e As EventArgs) Handles Me.Shown
        If cont = False Then
            Application.Exit()
            mainform.Close()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the designer texts only when lang is "_en"; for any other value the designer texts
    ''' remain.
    ''' </summary>
    Private Sub SetLang()
        If lang = "_en" Then
            Me.Text = "Activation through the License File"
            Label1.Text = "Please select the License File by clicking on Find..." & vbNewLine & vbNewLine & "For assistance contact support@vendor.example."
            Label2.Text = "License file:"
            Button2.Text = "Find..."
        End If
    End Sub


    Private Sub activation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Focus()
        SetLang()
        SetCulture(True)
        Me.ProgressBar1.MarqueeAnimationSpeed = 10
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            ' Opening the key works as a check only: if it throws, an error is shown and the form
            ' closes before the rest of Load runs.
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(SObs.UnObfuscateString("2AITEEDLTOCDMEATOLCRCL\T FSEO\RWFS"), True)
        Catch ex As Exception
            If lang = "_en" Then
                MessageBox.Show("Error: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(SObs.UnObfuscateString("αλφμάΣ") & ex.Message, SObs.UnObfuscateString("αλφμάΣ"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.Close()
            Exit Sub
        End Try
        Me.ButtonRemove.Visible = False
        ' The remove button is shown only when updating and the current license has Length 10, the
        ' same test Button1_Click repeats before removing.
        If isupdatelisence = True Then
            If My.Application.ElectricalCalcLicense.Length = 10 Then
                Me.ButtonRemove.Visible = True
            End If
            Try
                ' For DEMO licenses, a compareDates result of 1 for the stop date against today
                ' closes the form with a date error, while an exception from the comparison only
                ' warns and loading continues; an exception from reading the license type is
                ' ignored by the outer Try.
                If stateVars("File_LicenseType").StartsWith("DEMO") Then
                    Try
                        Dim lsstop = compareDates(stateVars("LisenceStop"), stateVars("MyToday"))
                        If lsstop = 1 Then
                            If lang = "_en" Then
                                MessageBox.Show("Date error", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Σφάλμα ημερομηνίας", SObs.UnObfuscateString("αλφμάΣ"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            Me.Close()
                            Exit Sub
                        End If
                    Catch ex As Exception
                        If lang = "_en" Then
                            MessageBox.Show("ElectricalOM may not be activated due to an internal error.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Else
                            MessageBox.Show("Το ElectricalOM ενδέχεται να μην ενεργοποιηθεί λόγω εσωτερικού σφάλματος", "Προειδοποίηση", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End Try
                End If

            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub setActivationIsOk()
        isActivationOk = True
    End Sub

    Private Delegate Sub setActivationIsOkDelegate()



    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Cancel leaves the form as it is; otherwise the wait cursor set here is reset by the
        ' parse-failure path and by RunWorkerCompleted.
        Dim res = OpenFileDialog1.ShowDialog()
        If res = Windows.Forms.DialogResult.Cancel Then Return
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.Refresh()
        Dim xmlDrc = New System.Xml.XmlDocument
        ' With XmlResolver set to Nothing, Load resolves no external resources. This document only
        ' tests that the file parses, since the signature check below reads the raw file text
        ' again.
        xmlDrc.XmlResolver = Nothing
        xmlDrc.PreserveWhitespace = True
        Try
            xmlDrc.Load(OpenFileDialog1.FileName)
        Catch ex As Exception
            Me.PictureBox2.Image = ImageList1.Images.Item(1)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            If lang = "_en" Then
                MessageBox.Show("Error in license[0]", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Εσφαλμένη άδεια χρήσης[0]", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End Try
        Dim isFromGarvavik As Boolean = False
        ' The returned list is read as element 0 for the validity flag and element 1 for the
        ' verified XmlDocument; only a two-element list with a non-Nothing second element sets the
        ' flag.
        Dim tr = ActivationModule.valitateXMLSinature(File.ReadAllText(OpenFileDialog1.FileName))
        If tr.Count = 2 Then
            If tr(1) IsNot Nothing Then
                isFromGarvavik = True
            End If
        End If
        Try
            ' File.Copy without overwrite throws when the destination exists, and any copy error
            ' is ignored so validation still proceeds.
            File.Copy(OpenFileDialog1.FileName, GlobalData.LicFile)
        Catch ex As Exception
        End Try

        If tr(0) = True And isFromGarvavik Then
            ' Non-DEMO licenses set FileLic and FileLicDir to True under regPathToMyApp; registry
            ' errors are ignored and do not stop the worker from starting.
            If tr(1).DocumentElement.Attributes("Type").Value <> "DEMO" Then
                Try
                    Dim regKey As Microsoft.Win32.RegistryKey
                    regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(regPathToMyApp, True)
                    regKey.SetValue("FileLic", True)
                    regKey.SetValue("FileLicDir", True)
                    regKey.Close()
                Catch ex As Exception
                End Try
            End If

            If lang = "_en" Then
                Label4.Text = "Validating License File"
            Else
                Label4.Text = "Επικύρωση αρχείου άδειας χρήσης"
            End If
            Panel2.Visible = True
            Button2.Enabled = False
            ' The verified document reaches DoWork as e.Argument. Button2 stays disabled until
            ' RunWorkerCompleted re-enables it, so RunWorkerAsync is not called again while the
            ' worker is busy.
            BackgroundWorker1.RunWorkerAsync(tr(1))

        Else
            If lang = "_en" Then
                Label4.Text = "License has failed validation."
            Else
                Label4.Text = "Το αρχείο της άδειας χρήσης δεν επικυρώθηκε"
            End If
            Me.PictureBox2.Image = ImageList1.Images.Item(1)
            ' If the form was shown with ShowDialog, setting DialogResult closes it with Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel

        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim contact_form_obj As New Contact_form
        contact_form_obj.cont = True
        ' This form closes only when the contact form returns OK.
        If contact_form_obj.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Close()
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Console.WriteLine("validating")
        ' Runs on a worker thread, so it touches no controls; the result array is handled in
        ' RunWorkerCompleted.
        e.Result = checkLicenseXML(e.Argument, isUpdateFromSpalsh)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' The progress bar is switched from marquee to a full continuous bar to show that the
        ' worker has ended.
        Me.ProgressBar1.Style = ProgressBarStyle.Continuous
        Me.ProgressBar1.Value = ProgressBar1.Maximum
        Me.Panel2.Refresh()
        Console.WriteLine("validation finished")
        Try
            ' e.Result is indexed as 0 for the success flag, 1 for the message text and 2 for the
            ' license string. Reading e.Result rethrows any exception raised in DoWork, which then
            ' lands in the Catch below.
            If e.Result(0) Then
                Me.PictureBox2.Image = ImageList1.Images.Item(0)
                MessageBox.Show(e.Result(1), "GARVAVIK Ltd", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MessageBox.Show("ElectricalOM uses the English (United Kingdom) [en-GB] representation of data.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Only a license string with exactly 10 '#'-separated fields is stored; for
                ' example, "a#b#c#d#e#f#g#h#i#j" has nine separators and splits into 10 parts, and
                ' anything else reports an error.
                If e.Result(2).ToString().Split("#").Length = 10 Then
                    If LicenseManager.setElectricalCalcLicense(e.Result(2)) Then
                        Dim l = LicenseManager.getLicensedAddonModules()
                        Dim modulesstr As String = ""
                        For Each naddmod As LicenseManager.LicensedAddonModules In l
                            modulesstr &= naddmod.ToString & vbNewLine
                        Next
                        If modulesstr.Length > 0 Then
                            modulesstr = vbNewLine & "Addon Modules: " & vbNewLine & modulesstr
                        End If
                        MessageBox.Show("The application will restart", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Once storing succeeds, RestartApp is called and ForceClose is set before
                        ' the main form is closed, so the application shuts down for the restart.
                        mainform.RestartApp()
                        mainform.ForceClose = True
                        Application.Exit()
                        mainform.Close()
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                Else
                    MessageBox.Show("Error in license.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Else
                ' On a failed check, the message text from element 1 is shown as an error and the
                ' cross image is set.
                Me.PictureBox2.Image = ImageList1.Images.Item(1)
                MessageBox.Show(e.Result(1), "GARVAVIK Ltd", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            ' Catches the rethrown worker exception and any malformed result, such as a missing
            ' index, and marks the dialog result as Cancel.
            MessageBox.Show("Error: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If lang = "_en" Then
                Label4.Text = "Error validating License."
            Else
                Label4.Text = "Σφάλμα κατά την επικύρωση της άδειας χρήσης"
            End If
            Label4.Refresh()
            Me.PictureBox2.Image = ImageList1.Images.Item(1)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Try
        ' Runs on every outcome, so the user can pick another file.
        Button2.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonRemove.Click
        Try
            ' Removal needs the Length 10 test, a Yes confirmation and isupdatelisence. It blanks
            ' the four license values in the key returned by ValitadeRegistry, then exits the
            ' application.
            If My.Application.ElectricalCalcLicense.Length = 10 Then
                If MessageBox.Show("Please confirm!", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    If isupdatelisence = True Then
                        Dim regKey = ValitadeRegistry()
                        regKey.SetValue("eclic8", "")
                        regKey.SetValue("eclsn8", "")
                        regKey.SetValue("eclic", "")
                        regKey.SetValue("eclsn", "")
                        MessageBox.Show("License removed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        mainform.ForceClose = True
                        Application.Exit()
                        mainform.Close()
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception, including one from the registry writes, is shown and leaves the form
            ' open.
            MessageBox.Show("Error removing license: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
