' Collects a contact's name, address, phone numbers and email, plus a reason for contacting, and
' sends them in a GET request to a mail script. Each PictureBox holds a validity marker: the
' TextChanged handlers set or clear the markers, and the OK handler reads them before anything is
' sent. Load sets every marker to the X image unless isForUpdate is True. Shown exits the
' application unless cont is True. English captions are applied only when lang is "_en"; otherwise
' the designer text stays.
Imports ElectricalOMCommon

Public Class Contact_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only by the Shown handler; if still False when the form appears, the application exits
    ''' and mainform closes.
    ''' </summary>
    Friend cont As Boolean = False
    ''' <summary>
    ''' When True, Load leaves the four validity markers unset, so OK passes validation until a
    ''' field is edited below its threshold, and TextBox8 is filled with the fingerprint instead.
    ''' </summary>
    Friend isForUpdate As Boolean = False

    Private Sub OK_Button_enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.MouseEnter
        ' Label12 gets its English hint from SetLang and is shown only while the pointer is over
        ' the button.
        Label12.Visible = True
    End Sub

    Private Sub OK_Button_leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.MouseLeave
        Label12.Visible = False
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim process_steps As Boolean = False
        If Electrical2OMeditionFunctions.lang = "_en" Then
            If MessageBox.Show("The data you have entered will be sent " & Chr(13) & Chr(10) & " to GARVAVIK Ltd.", "Continue?", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Else
            If MessageBox.Show("Πρόκειται να αποσταλούν τα δεδομένα που εισάγατε" & Chr(13) & Chr(10) & "στην GARVAVIK Ltd", "Συνέχεια;", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        End If
        ' A non-Nothing image means that field failed its check. Name, address and telephone share
        ' one message, while the email is checked separately so its message can say why it
        ' matters. Either way the method returns before the cursor changes.
        If (Not Me.PictureBox1.Image Is Nothing) Or (Not Me.PictureBox3.Image Is Nothing) Or (Not Me.PictureBox4.Image Is Nothing) Then
            If Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("Please make sure that the data you have entered are correct.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Παρακαλώ σιγουρευτείτε για την ορθότητα των στοιχείων σας", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        ElseIf (Not Me.PictureBox2.Image Is Nothing) Then
            If Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("Please make sure that your email is correct. All information will be sent to this address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Παρακαλώ σιγουρευτείτε για την ορθότητα του E-mail." & Chr(13) & Chr(10) & "Όλες οι πληροφορίες θα αποστέλλονται σε αυτό το Email", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        ' Every later path resets the cursor: an "OK" reply, any other reply, an exception, and
        ' the final line of the method.
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim Mailurl As String = ""
            If Electrical2OMeditionFunctions.ElectricalCalc = False Then
                Mailurl = "https://www.garvavik.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/sendmail2.php?"
            Else
                Mailurl = "http://www.electricalcalc.example/admin/Scripts/sendmail2.php?"
            End If
            ' Index 0 sends the reason text alone; any other index also appends Label16's serial
            ' number after " SN: ".
            If ComboBox1.SelectedIndex = 0 Then
                Mailurl = Mailurl & ("&REASON=" & ComboBox1.SelectedItem)
            Else
                Mailurl = Mailurl & ("&REASON=" & ComboBox1.SelectedItem & " SN: " & Label16.Text)
            End If
            ' The fingerprint and the application version go in a single FINGERPRINT parameter, as
            ' the fingerprint value followed by " [ Version x ]".
            Mailurl = Mailurl & "&FULLNAME=" & TextBox1.Text & "&ADDRESS=" & TextBox2.Text & "&TEL=" & TextBox3.Text & "&MOB=" & TextBox4.Text & "&FAX=" & TextBox5.Text & "&EMAIL=" & TextBox6.Text & "&FINGERPRINT=" & Security.FingerPrint.Value2() & " [ " & String.Format("Version {0}", My.Application.Info.Version.ToString()) & " ]"
            ' Only the exact reply "OK" counts as success. Any other reply, or an exception from
            ' Send, shows the same failure message and leaves the form open so the user can try
            ' again.
            Dim HASPOSTED = EasyHttp.Send(Mailurl, "", EasyHttp.HTTPMethod.HTTP_GET, "")
            If HASPOSTED = "OK" Then
                Me.Cursor = Cursors.Default
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    MessageBox.Show("Your data have been sent. Please wait for GARVAVIK's reply with activation instructions.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Σας ευχαριστούμε για την επικοινωνία. Τα δεδομένα σας έχουν αποσταλεί. Η GARVAVIK θα επικοινωνήσει μαζί σας το συντομότερο, με τις οδηγίες ενεργοποίησης", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Setting DialogResult to OK lets a caller that showed the form modally tell a
                ' successful send from a cancel.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                Me.Cursor = Cursors.Default
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    MessageBox.Show("Unable to send your data. Please contact us at support@garvavik.example.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Αδύνατη αποστολή των δεδομένων σας. Παρακαλούμε επικοινωνήστε μαζί μας μέσω e-mail στο support@garvavik.example", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            If Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("Unable to send your data. Please contact us at support@garvavik.example.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Αδύνατη αποστολή των δεδομένων σας. Παρακαλούμε επικοινωνήστε μαζί μας μέσω e-mail στο support@garvavik.example", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        Try
            If Electrical2OMeditionFunctions.ElectricalCalc And process_steps = True Then
                Try
                    Dim registry_key As Microsoft.Win32.RegistryKey
                    registry_key = ElectricalOMCommon.Functions.ValitadeRegistry()
                    ' If ValitadeRegistry returns Nothing, nothing is written and no demo request
                    ' is made.
                    If Not registry_key Is Nothing Then
                        registry_key.SetValue("demo", 1)
                        Dim resp As String = NewActivationModule.setDemoElectricalCalc(TextBox6.Text)
                        ' A reply other than "OK" is taken as a repeated demo request: the main
                        ' form closes and the application exits. Exceptions in this block are
                        ' swallowed.
                        If resp = "OK" Then
                            registry_key.SetValue("demo", 1)
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                            Me.Close()
                        Else
                            MessageBox.Show("You have already requested a Demo License. If this message is not correct please contact us at support@garvavik.example.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            mainform.Close()
                            Application.Exit()
                            Exit Sub
                        End If
                    End If

                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub main_SH(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Shown fires after Load, so setting cont after the form is displayed is too late to stop
        ' the exit.
        If Not cont Then
            Application.Exit()
            mainform.Close()
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Returns Cancel to a caller that showed the form modally.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub SetLang()
        If Electrical2OMeditionFunctions.lang = "_en" Then
            Me.Text = "Contact form"
            Label11.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & "Contact form"
            Label1.Text = "Full name:"
            Label2.Text = "Address:"
            Label3.Text = "Telephone:"
            Label4.Text = "Mobile phone:"
            Label7.Text = "Software:"
            Label8.Text = "License code:"
            OK_Button.Text = "Send"
            Label12.Text = "An active Internet connection is required"
            Label13.Text = "If for any reason send fails, please contact us at support@garvavik.example"
            Label10.Text = "Please make sure that your email is correct"
            Label15.Text = "Reason for contacting"
            ' This needs ComboBox1 to hold at least two items, or Item(1) throws. Both items get
            ' the same English text, so the reason sent is the same for either choice, while the
            ' index still decides whether the serial number is appended.
            ComboBox1.Items.Item(0) = "License request"
            ComboBox1.Items.Item(1) = "License request"
        End If
    End Sub

    Private Sub Contact_form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetLang()
        ' Starting all four markers at X means the user must edit each field past its check before
        ' OK will send.
        If Not isForUpdate Then
            Me.PictureBox1.Image = ImageList2.Images.Item("X")
            Me.PictureBox2.Image = ImageList2.Images.Item("X")
            Me.PictureBox3.Image = ImageList2.Images.Item("X")
            Me.PictureBox4.Image = ImageList2.Images.Item("X")
        Else
            Me.TextBox8.Text = Security.FingerPrint.Value2
        End If
    End Sub

    ''' <summary>
    ''' One handler serves three boxes, each tied to its own marker: TextBox1 to PictureBox1,
    ''' TextBox2 to PictureBox3 and TextBox3 to PictureBox4. PictureBox2 is left to the email
    ''' handler.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged,
        TextBox2.TextChanged,
        TextBox3.TextChanged
        Dim tb As TextBox = DirectCast(sender, TextBox)

        Try
            ' Any text of three or more characters passes. For example, "Al" (length 2) sets the
            ' X, while "Ali" (length 3) clears it.
            If tb.Text.Length < 3 Then
                If tb Is TextBox1 Then
                    Me.PictureBox1.Image = ImageList2.Images.Item("X")
                ElseIf tb Is TextBox2 Then
                    Me.PictureBox3.Image = ImageList2.Images.Item("X")
                ElseIf tb Is TextBox3 Then
                    Me.PictureBox4.Image = ImageList2.Images.Item("X")
                End If
            Else
                If tb Is TextBox1 Then
                    Me.PictureBox1.Image = Nothing
                ElseIf tb Is TextBox2 Then
                    Me.PictureBox3.Image = Nothing
                ElseIf tb Is TextBox3 Then
                    Me.PictureBox4.Image = Nothing
                End If
            End If
        Catch ex As Exception
            ' Any exception marks the sending box as invalid, so a failure can never leave a field
            ' looking valid.
            If tb Is TextBox1 Then
                Me.PictureBox1.Image = ImageList2.Images.Item("X")
            ElseIf tb Is TextBox2 Then
                Me.PictureBox3.Image = ImageList2.Images.Item("X")
            ElseIf tb Is TextBox3 Then
                Me.PictureBox4.Image = ImageList2.Images.Item("X")
            End If
        End Try
    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        ' Validity depends entirely on Functions.IsValidEmail. PictureBox2 is the marker the OK
        ' handler checks separately to show its email-specific message.
        If Not Functions.IsValidEmail(TextBox6.Text) Then
            Me.PictureBox2.Image = ImageList2.Images.Item("X")
        Else
            Me.PictureBox2.Image = Nothing
        End If
    End Sub

End Class
