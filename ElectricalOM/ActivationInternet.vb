' Runs a Windows Forms dialog that activates a license from a serial number by fetching it over
' the network, and can also deactivate an existing license. There are two parallel pipelines. The
' USB or update route uses BackgroundWorker1 then BackgroundWorker2, and the normal route uses
' BackgroundWorker1New then BackgroundWorker2New. In each pipeline, the first completion handler
' checks the returned signature and starts the second worker with the license document. The caller
' sets cont, isForUSBUpdate and isUpdateFromSpalsh before showing the form, then reads
' DialogResult and, for USB updates, USBLicenseFromInternet.
Imports System.Threading
Imports System.Xml
Imports ElectricalOMCommon
Public Class ActivationInternet
    Inherits Form

    ''' <summary>
    ''' Must be set to True by the caller before the form is shown; while it is False, the Shown
    ''' handler exits the application instead of letting the dialog run.
    ''' </summary>
    Friend cont As Boolean = False
    ''' <summary>
    ''' When True, OK uses the first pipeline, and a verified license document is handed back
    ''' through USBLicenseFromInternet without running the second validation stage.
    ''' </summary>
    Friend isForUSBUpdate As Boolean = False
    ''' <summary>
    ''' Skips the registry check at load, deactivates the current signature before a normal
    ''' activation, and is passed on to checkLicenseXML.
    ''' </summary>
    Friend isUpdateFromSpalsh As Boolean = False
    ''' <summary>
    ''' Filled only on the USB update route, after the downloaded signature passes validation.
    ''' </summary>
    Friend USBLicenseFromInternet As Xml.XmlDocument

    ''' <summary>
    ''' An empty serial is ignored, so nothing starts and the controls stay enabled.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If TextBox1.Text.Length = 0 Then
            Return
        End If
        ' Chooses the pipeline: either USB mode or a USB update sends the serial to
        ' BackgroundWorker1, and all other cases go to BackgroundWorker1New.
        If ElectricalOMCommon.Functions.stateVars("useUSB") Or isForUSBUpdate Then

            If lang = "_en" Then
                Label3.Text = "Communicating with GARVAVIK Ltd"
            Else
                Label3.Text = "Επικοινωνία με τη GARVAVIK Ltd"
            End If
            ProgressBar1.MarqueeAnimationSpeed = 10
            OK_Button.Enabled = False
            TextBox1.Enabled = False
            Panel1.Visible = True
            Panel1.Refresh()
            Cursor = Cursors.WaitCursor
            ' The serial text becomes e.Argument in the worker's DoWork handler, so the network
            ' call runs off the UI thread.
            BackgroundWorker1.RunWorkerAsync(TextBox1.Text)
        Else
            If isUpdateFromSpalsh Then
                Cursor = Cursors.WaitCursor
                ' Runs synchronously on the UI thread, before any network request; if it fails,
                ' the method returns with the inputs still enabled so the user can correct the
                ' serial.
                Dim ok = LicenseManager.DeactivateLicenseSignature(TextBox1.Text, True, False)
                Cursor = Cursors.Default
                If Not ok Then
                    MessageBox.Show("Error. Please check your serial number. For assistance please contact us at support@vendor.example.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
            End If
            Label3.Text = "Communicating with GARVAVIK Ltd"
            ProgressBar1.Style = ProgressBarStyle.Marquee
            ProgressBar1.MarqueeAnimationSpeed = 10
            ProgressBar1.Visible = True
            OK_Button.Enabled = False
            TextBox1.Enabled = False
            Panel1.Visible = True
            Panel1.Refresh()
            Cursor = Cursors.WaitCursor
            BackgroundWorker1New.RunWorkerAsync(TextBox1.Text)
        End If


    End Sub

    Private Sub ActivationInternet_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If cont = False Then
            Application.Exit()
            mainform.Close()
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Only the "_en" language replaces texts; any other value keeps the texts set in the designer.
    ''' </summary>
    Private Sub setLang()
        If lang = "_en" Then
            Me.Text = "Activate through the Internet"


            Label2.Text = "Please enter your serial number and click on Activate" & vbCrLf & vbCrLf
            Label2.Text += "For assistance contact support@vendor.example"
            Label1.Text = "Serial number"
            OK_Button.Text = "Activate"
            Button1.Text = "Deactivate"

        End If


    End Sub

    Private Sub ActivationInternet_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        setLang()

        ' Sets the UI thread culture to Greek, which governs how this thread formats and parses
        ' numbers and dates from here on.
        Dim newCulture As New System.Globalization.CultureInfo("el-GR")
        System.Threading.Thread.CurrentThread.CurrentCulture = newCulture

        ProgressBar1.MarqueeAnimationSpeed = 10
        ' For a normal activation only: if the registry already holds a signature, the Deactivate
        ' button takes the Activate button's place, so the user cannot activate again without
        ' deactivating first.
        If Not ElectricalOMCommon.Functions.stateVars("useUSB") AndAlso Not isUpdateFromSpalsh Then

            ElectricalOMCommon.Functions.ValitadeRegistry()
            If LicenseManager.getXMLSingFromRegistry() IsNot Nothing Then
                OK_Button.Visible = False
                Button1.Location = OK_Button.Location
                Button1.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread; the completion handler treats the string "None" as a retrieval
    ''' failure.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        e.Result = ActivationModule.getLicense(e.Argument)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If Not e.Result = "None" Then
            Dim flagOk As Boolean = False
            ' The result is expected to hold two elements: element 0 is the validity flag and
            ' element 1 is the license document. flagOk requires both elements and a non-null
            ' document.
            Dim result = ActivationModule.valitateXMLSinature(e.Result)
            If result.Count = 2 AndAlso result(1) IsNot Nothing Then
                flagOk = True
            End If

            If result(0) = True And flagOk Then

                ' The USB update route ends here with DialogResult OK and the document stored for
                ' the caller, so BackgroundWorker2 never runs.
                If isForUSBUpdate Then
                    Try
                        USBLicenseFromInternet = CType(result(1), Xml.XmlDocument)
                    Catch ex As Exception
                        Console.WriteLine("error: " & ex.Message)
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Me.Close()
                    End Try
                    Console.WriteLine(USBLicenseFromInternet)
                    Me.DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                    Return
                End If

                If lang = "_en" Then
                    Label3.Text = "Validating License File"
                Else
                    Label3.Text = "Επικύρωση αρχείου άδειας χρήσης"
                End If
                Label3.Refresh()
                ' The verified document becomes the argument for the second stage, which performs
                ' the full license check.
                BackgroundWorker2.RunWorkerAsync(result(1))
            Else
                If lang = "_en" Then

                    Label3.Text = "The License File could not be validated."
                Else
                    Label3.Text = "Το αρχείο της άδειας χρήσης δεν επικυρώθηκε"
                End If
                Label3.Refresh()
                PictureBox2.Image = Me.ImageList1.Images(1)

                ' Setting DialogResult on a modal form ends the ShowDialog call, so the caller
                ' receives Cancel.
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            End If
        Else
            If lang = "_en" Then
                Label3.Text = "Error retrieving License."
            Else
                Label3.Text = "Σφάλμα ανάκτησης της άδειας χρήσης"
            End If
            Label3.Refresh()
            PictureBox2.Image = Me.ImageList1.Images(1)

            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        End If


    End Sub

    Private Sub BackgroundWorker2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        e.Result = ActivationModule.checkLicenseXML(e.Argument, isUpdateFromSpalsh)
    End Sub

    ''' <summary>
    ''' e.Result holds a success flag at index 0 and a message at index 1. Any exception while
    ''' reading it falls into the Catch block, which reports an error and cancels.
    ''' </summary>
    Private Sub BackgroundWorker2_Complete(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        Me.ProgressBar1.Style = ProgressBarStyle.Continuous
        ProgressBar1.Value = ProgressBar1.Maximum
        Me.Panel1.Refresh()

        Console.WriteLine("valitation finished")
        Try

            If e.Result(0) Then

                PictureBox2.Image = Me.ImageList1.Images(0)

                MessageBox.Show(e.Result(1), "GARVAVIK Ltd", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' ElectricalCalc selects which data-format notice is shown; the en-GB notice
                ' exists only in English.
                If Not ElectricalCalc Then
                    If lang = "_en" Then
                        MessageBox.Show("ELECTRICAL2 uses the Greek [el-GR] representation of data.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("To ELECTRICAL2 χρησιμοποιεί την Ελληνική [el-GR] μορφή αναπαράστασης των δεδομένων.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If


                Else
                    MessageBox.Show("ELECTRICAL2 uses the English (United Kingdom) [en-GB] representation of data.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If
                DialogResult = System.Windows.Forms.DialogResult.OK
            Else
                PictureBox2.Image = Me.ImageList1.Images(1)
                MessageBox.Show(e.Result(1), "GARVAVIK Ltd", MessageBoxButtons.OK, MessageBoxIcon.Error)
                DialogResult = System.Windows.Forms.DialogResult.Cancel

            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If lang = "_en" Then
                Label3.Text = "The License could not be validated."
            Else
                Label3.Text = "Σφάλμα κατά την επικύρωση της άδειας χρήσης"
            End If
            Label3.Refresh()
            PictureBox2.Image = Me.ImageList1.Images(1)
            DialogResult = System.Windows.Forms.DialogResult.Cancel
        End Try

        ' Runs after success, failure or exception alike, so the button and cursor are restored on
        ' every path.
        OK_Button.Enabled = True
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then deactivates using whatever serial is in TextBox1; on success the
    ''' Activate button returns in place of Deactivate.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MessageBox.Show("Deactivate your License only if you want to transfer it to another machine. Continue?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            If LicenseManager.DeactivateLicenseSignature(TextBox1.Text, False, True) Then
                Button1.Visible = False
                OK_Button.Visible = True
            End If
            Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Stage one of the normal pipeline, mirroring BackgroundWorker1_DoWork with the new activation
    ''' module.
    ''' </summary>
    Private Sub BackgroundWorker1New_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1New.DoWork
        e.Result = NewActivationModule.getLicenseNew(e.Argument)
    End Sub

    ''' <summary>
    ''' Same checks as the first pipeline, but a failure leaves DialogResult unset and re-enables
    ''' the inputs, so the user can retry without the dialog closing.
    ''' </summary>
    Private Sub BackgroundWorker1New_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1New.RunWorkerCompleted
        Console.WriteLine("BackgroundWorker1_RunWorkerCompleted")
        If Not e.Result = "None" Then
            Dim flagOk As Boolean = False
            Dim result = NewActivationModule.valitateXMLSinatureNew(e.Result)
            If result.Count = 2 AndAlso result(1) IsNot Nothing Then
                flagOk = True
            End If
            If result(0) = True And flagOk Then
                Label3.Text = "Validating License File"
                Label3.Refresh()
                BackgroundWorker2New.RunWorkerAsync(result(1))
            Else
                Label3.Text = "The License File could not be validated."
                Label3.Refresh()
                OK_Button.Enabled = True
                TextBox1.Enabled = True
                ProgressBar1.Visible = False
                Cursor = Cursors.Default


            End If
        Else
            Label3.Text = "Error retrieving License."
            Label3.Refresh()
            OK_Button.Enabled = True
            TextBox1.Enabled = True
            ProgressBar1.Visible = False
            Cursor = Cursors.Default


        End If
    End Sub

    Private Sub BackgroundWorker2New_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2New.DoWork
        Console.WriteLine("BackgroundWorker2_DoWork")
        ' The flags are fixed at True and False here; unlike the first pipeline,
        ' isUpdateFromSpalsh is not passed.
        e.Result = NewActivationModule.checkLicenseXMLNew(e.Argument, True, False)

    End Sub

    ''' <summary>
    ''' e.Result holds a success flag, a message and a third element. On success the third element
    ''' is passed to setLicenseMethod; on failure, if it is True, the Deactivate button is revealed.
    ''' </summary>
    Private Sub BackgroundWorker2New_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2New.RunWorkerCompleted
        ProgressBar1.Style = ProgressBarStyle.Continuous
        ProgressBar1.Value = ProgressBar1.Maximum
        Console.WriteLine("valitation finished")
        Try


            If e.Result(0) = True Then
                Label3.Text = "Activation successful."
                Label3.Refresh()
                MessageBox.Show(e.Result(1), "GARVAVIK Ltd", MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' Records licensed mode in memory, then persists it through LicenseManager with
                ' e.Result(2) as the only argument.
                InitVariables.LicenseMethodRunning = LicenseMethod.Licensed
                Dim args As New List(Of Object)
                args.Add(e.Result(2))
                LicenseManager.setLicenseMethod(LicenseMethod.Licensed, args)

                Try
                    ' Both paths combine a fixed name with the machine fingerprint, one under the
                    ' temp folder and one under all-users application data. Each existing
                    ' directory is removed, and any IO failure is ignored, so activation still
                    ' completes.
                    Dim path As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\$MSINSTALLel2" & LicenseManager.FingerPrint()
                    Dim path2 As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\$MSINSTALLel2" & LicenseManager.FingerPrint()

                    If System.IO.Directory.Exists(path) Then
                        System.IO.Directory.Delete(path)
                    End If
                    If System.IO.Directory.Exists(path2) Then
                        System.IO.Directory.Delete(path2)
                    End If

                Catch ex As Exception

                End Try


                ' Setting OK and then closing returns control to the caller as a successful
                ' activation.
                DialogResult = System.Windows.Forms.DialogResult.OK
                Close()
            Else
                Label3.Text = "Software not activated."
                Label3.Refresh()
                MessageBox.Show(e.Result(1), "GARVAVIK Ltd", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The count check guards the index, because a failure result may hold only two
                ' elements.
                If e.Result.Count > 2 AndAlso e.Result(2) = True Then
                    Button1.Visible = True
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Label3.Text = "The License could not be validated."
            Label3.Refresh()
        End Try
        ' Restores the inputs after every outcome, including exceptions, so a failed attempt can
        ' be retried.
        OK_Button.Enabled = True
        TextBox1.Enabled = True
        ProgressBar1.Visible = False
        Cursor = Cursors.Default


    End Sub

    Private Sub PictureBox1_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox1.DoubleClick

    End Sub
End Class
