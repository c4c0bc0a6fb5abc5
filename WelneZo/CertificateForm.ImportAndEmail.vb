' Handles the certificate form's menu and toolbar actions for MobileEOM import and export, support
' PDFs, the validations window, comment documents and emailing the certificate as a PDF. Most
' handlers test the runtime type of _certificate_control against each certificate tab-page class
' in turn and forward the call to the first match, so a new tab-page class must be added to every
' chain or those actions do nothing for it. Import handlers show a wait cursor while they run, and
' some also set DisableSpellCheck. They then call SetNeedsSave whether or not the user confirmed
' the prompt. Email runs from ToolStripButtonEmail_Click through getCertPdf, which prints silently
' and copies the PDF, into a MimeKit message that is saved as an .eml file and opened.
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Principal
Imports DevExpress.Utils
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit
Imports ElectricalOMCommon
Imports ElectricalOMCommon.CertificateBase
Imports WelneZo.UKForms
Imports MimeKit
Imports Microsoft.Win32

Partial Public Class CertificateForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Both menu items share this handler, and sender decides the scope: the Boolean passed to
    ''' FillMobileEOM is True only when AllDBsToolStripMenuItem raised the event. EICR and EIC tab
    ''' pages are filled through their DB_TestResults1 control, with Nothing as the second argument.
    ''' MW tab pages take no arguments, so they get no all-or-selected choice. Emergency-lighting
    ''' controls match no branch and are not filled, but SetNeedsSave still runs.
    ''' </summary>
    Private Sub ToolStripButtonImportMobileEOM_Click(sender As Object, e As EventArgs) Handles AllDBsToolStripMenuItem.Click, SelectedDBToolStripMenuItem.Click

        Cursor = Cursors.WaitCursor

        If TypeOf (_certificate_control) Is EICR_TabPages Then
            CType(_certificate_control, EICR_TabPages).DB_TestResults1.FillMobileEOM(sender Is AllDBsToolStripMenuItem, Nothing)
        ElseIf TypeOf (_certificate_control) Is EICR_TabPages_26 Then
            CType(_certificate_control, EICR_TabPages_26).DB_TestResults1.FillMobileEOM(sender Is AllDBsToolStripMenuItem, Nothing)
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages Then
            CType(_certificate_control, EIC_TabPages).DB_TestResults1.FillMobileEOM(sender Is AllDBsToolStripMenuItem, Nothing)
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages_22 Then
            CType(_certificate_control, EIC_TabPages_22).DB_TestResults1.FillMobileEOM(sender Is AllDBsToolStripMenuItem, Nothing)
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages_26 Then
            CType(_certificate_control, EIC_TabPages_26).DB_TestResults1.FillMobileEOM(sender Is AllDBsToolStripMenuItem, Nothing)

        ElseIf TypeOf (_certificate_control) Is MW_TabPages Then
            CType(_certificate_control, MW_TabPages).FillMobileEOM()
        ElseIf TypeOf (_certificate_control) Is MW_TabPages_22 Then
            CType(_certificate_control, MW_TabPages_22).FillMobileEOM()
        ElseIf TypeOf (_certificate_control) Is MW_TabPages_26 Then
            CType(_certificate_control, MW_TabPages_26).FillMobileEOM()


        End If

        SetNeedsSave(sender, e)
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' EICR, EIC and emergency-lighting tab pages ask for Yes/No confirmation before FillMobileEOM
    ''' runs. MW tab pages are filled straight away without a prompt. DisableSpellCheck stays True
    ''' for the whole import and is cleared only after SetNeedsSave.
    ''' </summary>
    Private Sub ImportFromActiveFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportFromActiveFileToolStripMenuItem.Click
        DisableSpellCheck = True
        Select Case 7
            Case 2
                Return
        End Select
        Cursor = Cursors.WaitCursor

        If TypeOf (_certificate_control) Is EICR_TabPages Then
            Dim c As EICR_TabPages = CType(_certificate_control, EICR_TabPages)
            If MessageBox.Show("Fill data from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                c.FillMobileEOM()
            End If
        ElseIf TypeOf (_certificate_control) Is EICR_TabPages_26 Then
            Dim c As EICR_TabPages_26 = CType(_certificate_control, EICR_TabPages_26)
            If MessageBox.Show("Fill data from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                c.FillMobileEOM()
            End If
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages Then
            Dim c As EIC_TabPages = CType(_certificate_control, EIC_TabPages)
            If MessageBox.Show("Fill data from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                c.FillMobileEOM()
            End If
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages_22 Then
            Dim c As EIC_TabPages_22 = CType(_certificate_control, EIC_TabPages_22)
            If MessageBox.Show("Fill data from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                c.FillMobileEOM()
            End If
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages_26 Then
            Dim c As EIC_TabPages_26 = CType(_certificate_control, EIC_TabPages_26)
            If MessageBox.Show("Fill data from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                c.FillMobileEOM()
            End If
        ElseIf TypeOf (_certificate_control) Is MW_TabPages Then
            CType(_certificate_control, MW_TabPages).FillMobileEOM()
        ElseIf TypeOf (_certificate_control) Is MW_TabPages_22 Then
            CType(_certificate_control, MW_TabPages_22).FillMobileEOM()
        ElseIf TypeOf (_certificate_control) Is MW_TabPages_26 Then
            CType(_certificate_control, MW_TabPages_26).FillMobileEOM()

        ElseIf TypeOf (_certificate_control) Is EmergencyLighting_4_Large_TabPage Then
            Dim c As EmergencyLighting_4_Large_TabPage = CType(_certificate_control, EmergencyLighting_4_Large_TabPage)
            If MessageBox.Show("Fill data from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                c.FillMobileEOM()
            End If
        ElseIf TypeOf (_certificate_control) Is EmergencyLighting_3_Inspection_TabPage Then
            Dim c As EmergencyLighting_3_Inspection_TabPage = CType(_certificate_control, EmergencyLighting_3_Inspection_TabPage)
            If MessageBox.Show("Fill data from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                c.FillMobileEOM()
            End If
        End If

        SetNeedsSave(sender, e)
        DisableSpellCheck = False
        Cursor = Cursors.Default


    End Sub
    ''' <summary>
    ''' Writes the current certificate into the MobileEOM element x. It first sets a Type element to
    ''' "EICR", "EIC" or "MW", then hands x to the matching tab page's own SetToMobileEOM. For EICR
    ''' and EIC, Domestic is True only for the three domestic categories of that family. For
    ''' example, category EIC_Domestic_314 on an EIC_TabPages_22 control gives Type "EIC" and
    ''' Domestic True. MW certificates get no Domestic element here, and an emergency-lighting
    ''' control leaves x unchanged.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        If TypeOf (_certificate_control) Is EICR_TabPages OrElse TypeOf (_certificate_control) Is EICR_TabPages_26 Then
            Functions.SetXElementValue(x, "Type", Nothing, "EICR", True)
            Functions.SetXElementValue(x, "Domestic", Nothing, (c.Category = CertificateBase.EnumCertificateCategory.EICR_Domestic OrElse c.Category = CertificateBase.EnumCertificateCategory.EICR_Domestic_314 OrElse c.Category = CertificateBase.EnumCertificateCategory.EICR_Domestic_Combined_314), True)
            If TypeOf (_certificate_control) Is EICR_TabPages Then
                CType(_certificate_control, EICR_TabPages).SetToMobileEOM(x)
            ElseIf TypeOf (_certificate_control) Is EICR_TabPages_26 Then
                CType(_certificate_control, EICR_TabPages_26).SetToMobileEOM(x)
            End If
        ElseIf TypeOf (_certificate_control) Is EIC_TabPages OrElse TypeOf (_certificate_control) Is EIC_TabPages_22 OrElse TypeOf (_certificate_control) Is EIC_TabPages_26 Then
            Functions.SetXElementValue(x, "Type", Nothing, "EIC", True)
            Functions.SetXElementValue(x, "Domestic", Nothing, (c.Category = CertificateBase.EnumCertificateCategory.EIC_Domestic OrElse c.Category = CertificateBase.EnumCertificateCategory.EIC_Domestic_314 OrElse c.Category = CertificateBase.EnumCertificateCategory.EIC_Domestic_Combined_314), True)
            If TypeOf (_certificate_control) Is EIC_TabPages Then
                CType(_certificate_control, EIC_TabPages).SetToMobileEOM(x)
            ElseIf TypeOf (_certificate_control) Is EIC_TabPages_22 Then
                CType(_certificate_control, EIC_TabPages_22).SetToMobileEOM(x)
            ElseIf TypeOf (_certificate_control) Is EIC_TabPages_26 Then
                CType(_certificate_control, EIC_TabPages_26).SetToMobileEOM(x)
            End If
        ElseIf TypeOf (_certificate_control) Is MW_TabPages OrElse TypeOf (_certificate_control) Is MW_TabPages_22 OrElse TypeOf (_certificate_control) Is MW_TabPages_26 Then
            Functions.SetXElementValue(x, "Type", Nothing, "MW", True)
            If TypeOf (_certificate_control) Is MW_TabPages Then
                CType(_certificate_control, MW_TabPages).SetToMobileEOM(x)
            ElseIf TypeOf (_certificate_control) Is MW_TabPages_22 Then
                CType(_certificate_control, MW_TabPages_22).SetToMobileEOM(x)
            ElseIf TypeOf (_certificate_control) Is MW_TabPages_26 Then
                CType(_certificate_control, MW_TabPages_26).SetToMobileEOM(x)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows SupportPDFs modally after init(c). SetNeedsSave runs only if this control was not
    ''' disposed while the dialog was open.
    ''' </summary>
    Private Sub ToolStripButtonSupportFiles_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSupportFiles.Click
        Dim _form As New SupportPDFs
        _form.init(c)
        _form.ShowDialog(Me)
        If Not Me.IsDisposed Then SetNeedsSave(sender, e)

    End Sub

    ''' <summary>
    ''' The confirmation appears only when GetMobileEOMXdoc returns a document. A Nothing result
    ''' shows no message.
    ''' </summary>
    Private Sub SelectActiveFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectActiveFileToolStripMenuItem.Click
        If GetMobileEOMXdoc(_main, True) IsNot Nothing Then
            MessageBox.Show("Active MobileEOM changed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub


    ''' <summary>
    ''' Two menu items share this handler. Sender picks whether FillMobileTestEOM gets True (all
    ''' DBs) or False (the selected DB), and each choice has its own Yes/No prompt. Only the EICR
    ''' and EIC tab-page classes are handled here. MW and emergency-lighting controls import
    ''' nothing, yet SetNeedsSave still runs and the spell-check flag is still restored.
    ''' </summary>
    Private Sub ImportFromActiveFileToAllDBsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportFromActiveFileToAllDBsToolStripMenuItem.Click, ImportFromActiveFileToTheSELECTEDDVToolStripMenuItem.Click
        DisableSpellCheck = True
        Select Case 7
            Case 2
                Return
        End Select

        Cursor = Cursors.WaitCursor

        If TypeOf (_certificate_control) Is EICR_TabPages Then
            Dim c As EICR_TabPages = CType(_certificate_control, EICR_TabPages)
            If sender Is ImportFromActiveFileToAllDBsToolStripMenuItem Then
                If MessageBox.Show("Fill All DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(True)
                End If
            Else
                If MessageBox.Show("Fill Selected DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(False)
                End If
            End If

        ElseIf TypeOf (_certificate_control) Is EICR_TabPages_26 Then
            Dim c As EICR_TabPages_26 = CType(_certificate_control, EICR_TabPages_26)
            If sender Is ImportFromActiveFileToAllDBsToolStripMenuItem Then
                If MessageBox.Show("Fill All DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(True)
                End If
            Else
                If MessageBox.Show("Fill Selected DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(False)
                End If
            End If

        ElseIf TypeOf (_certificate_control) Is EIC_TabPages Then
            Dim c As EIC_TabPages = CType(_certificate_control, EIC_TabPages)
            If sender Is ImportFromActiveFileToAllDBsToolStripMenuItem Then
                If MessageBox.Show("Fill All DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(True)
                End If
            Else
                If MessageBox.Show("Fill Selected DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(False)
                End If
            End If

        ElseIf TypeOf (_certificate_control) Is EIC_TabPages_22 Then
            Dim c As EIC_TabPages_22 = CType(_certificate_control, EIC_TabPages_22)
            If sender Is ImportFromActiveFileToAllDBsToolStripMenuItem Then
                If MessageBox.Show("Fill All DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(True)
                End If
            Else
                If MessageBox.Show("Fill Selected DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(False)
                End If
            End If

        ElseIf TypeOf (_certificate_control) Is EIC_TabPages_26 Then
            Dim c As EIC_TabPages_26 = CType(_certificate_control, EIC_TabPages_26)
            If sender Is ImportFromActiveFileToAllDBsToolStripMenuItem Then
                If MessageBox.Show("Fill All DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(True)
                End If
            Else
                If MessageBox.Show("Fill Selected DB test results from MobileEOM?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    c.FillMobileTestEOM(False)
                End If
            End If
        End If

        SetNeedsSave(sender, e)
        DisableSpellCheck = False
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Shows the stored path from ProjectData.MobileEOMFile as is, or "Not set!" when it is
    ''' Nothing.
    ''' </summary>
    Private Sub DisplayActiveFilesPathToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DisplayActiveFilesPathToolStripMenuItem.Click
        If _main.ProjectData.MobileEOMFile IsNot Nothing Then
            MessageBox.Show(_main.ProjectData.MobileEOMFile)
        Else
            MessageBox.Show("Not set!")
        End If


    End Sub
    ''' <summary>
    ''' Builds an HTML fragment with one item per &lt;br&gt;-separated line: the certificate fields,
    ''' the current text of LabelClient and LabelHeadEngieer, the ID, and the machine and user
    ''' string from pc_name. The label text is read at call time, so it reflects whatever the form
    ''' shows at that moment.
    ''' </summary>
    Public Function getEmailBody() As String
        Return "Number: " & c.CertificateNumber & " <br>" &
            "Type: " & c.CertificateType & " <br>" &
            "Description: " & c.CertificateDescription &
            " <br>Certificate Date: " & c.CertificateDate.ToShortDateString &
            " <br>Job ID: " & c.ProjectID &
            " <br>" & LabelClient.Text &
            " <br>" & LabelHeadEngieer.Text &
            " <br>GUID: " & c.ID &
            " <br>Submitted from PC:" & pc_name()
    End Function

    Function pc_name() As String
        Dim _user_name = Environment.MachineName
        Try
            _user_name = Environment.MachineName.Replace("\", "").Replace("/", "").Replace("&", "").Replace("=", "") & " " & WindowsIdentity.GetCurrent().Name.Replace("\", "").Replace("/", "").Replace("&", "").Replace("=", "")
        Catch ex As Exception

        End Try
        If _user_name Is Nothing Then Return "-"
        Return _user_name
    End Function

    ''' <summary>
    ''' Calls the print button handler with silentPrint True. It then copies the file at
    ''' silentPrintPdf to a new GUID-named .pdf in the UKFormSubmissions directory and returns that
    ''' copy's path. If the copy throws, silentPrintPdf itself is returned, so callers get a path
    ''' but not always a separate copy.
    ''' </summary>
    Function getCertPdf() As String
        silentPrint = True
        ToolStripButtonPrint_Click(Nothing, Nothing)
        ' silentPrint is cleared straight after the print call, so later clicks on the print
        ' button run with it False.
        silentPrint = False
        Try
            Dim new_name As String = Directories.Dir.UKFormSubmissions.ToString & Functions.getGUID(False) & ".pdf"
            ' Overwrite True lets File.Copy replace an existing file of the same name instead of
            ' throwing.
            File.Copy(silentPrintPdf, new_name, True)
            Return new_name

        Catch ex As Exception

        End Try
        Return silentPrintPdf
    End Function
    ''' <summary>
    ''' Keeps the StopAutoRefresh setting in step with the toggle button on every check change, in
    ''' both directions.
    ''' </summary>
    Private Sub ToolStripButtonStopAutoRefresh_CheckStateChanged(sender As Object, e As EventArgs) Handles ToolStripButtonStopAutoRefresh.CheckedChanged
        c.StopAutoRefresh = ToolStripButtonStopAutoRefresh.Checked
    End Sub
    ''' <summary>
    ''' The sender address starts from the UK_Forms_EmailPdf registry value, which is seeded with a
    ''' default when missing. A non-empty Email on the associated company overrides it, and the
    ''' company's ContactName becomes the signature. The recipient and greeting name come from the
    ''' associated client. Nothing is built until the user accepts the EmailPdf dialog. The outer
    ''' Finally closes the registry key on every path; with no Catch there, lookup errors still
    ''' propagate after the close.
    ''' </summary>
    Private Sub ToolStripButtonEmail_Click(sender As Object, e As EventArgs) Handles ToolStripButtonEmail.Click
        Dim settings_key = Functions.ValitadeRegistry()
        Try
        If settings_key.GetValue("UK_Forms_EmailPdf") Is Nothing Then
            settings_key.SetValue("UK_Forms_EmailPdf", "your@email.com")

        End If
        Dim my_from_email As String = CType(settings_key.GetValue("UK_Forms_EmailPdf"), String)
        Dim _client_name = ""
        Dim to_email As String = ""
        If c.AssociatedClientID IsNot Nothing Then
            ' Only the first row returned for the client ID is used. With no rows, or no
            ' associated client, the greeting name and recipient stay empty for the user to fill
            ' in.
            Dim _r = UKForms.ClientTA.GetDataByID(c.AssociatedClientID)
            If _r.Rows.Count > 0 Then
                With CType(_r.Rows(0), DataSetUKForms.ClientRow)
                    _client_name = .ContactName
                    to_email = .Email
                End With

            End If
        End If

        Dim my_signature As String = ""
        If c.AssociatedCompanyID IsNot Nothing Then
            Dim SignRows = CompanyTA.GetDataByID(c.AssociatedCompanyID)
            If SignRows.Rows.Count > 0 Then
                With CType(SignRows.Rows(0), DataSetUKForms.CompanyRow)
                    my_signature = .ContactName
                    ' The company address replaces the registry value only when it is set and
                    ' non-empty. Otherwise the last address typed in the dialog is kept.
                    If .Email IsNot Nothing AndAlso .Email.Length > 0 Then
                        my_from_email = .Email
                    End If
                End With
            End If
        End If
        Dim emailDialog = New EmailPdf
        emailDialog.TextBoxEx1.Text = my_from_email
        emailDialog.TextBoxEx2.Text = to_email
        If emailDialog.ShowDialog(Me) = DialogResult.OK Then
            Try
                ' The edited sender address is written back before the message is built, so it is
                ' remembered even if a later step fails.
                settings_key.SetValue("UK_Forms_EmailPdf", emailDialog.TextBoxEx1.Text)
                Dim message = New MimeMessage()
                ' A header X-Unsent with value 1 asks mail clients that honour it to open the
                ' saved .eml as an unsent draft the user can edit and send.
                message.Headers.Add("X-Unsent", "1")
                ' Both addresses are used exactly as typed, with an empty display name. Any
                ' exception from here to the file open is caught by the inner Try and shown in an
                ' error box.
                Dim fromAddress As New MailboxAddress(String.Empty, emailDialog.TextBoxEx1.Text)
                message.From.Add(fromAddress)

                Dim toAddress As New MailboxAddress(String.Empty, emailDialog.TextBoxEx2.Text)
                message.To.Add(toAddress)

                ' The subject joins the type description and the certificate number, as in
                ' "<description>: <number>". The same description is repeated in the HTML body.
                message.Subject = GetCertificateTypeDescription(c.Type) & ": " & c.CertificateNumber

                Dim builder = New BodyBuilder()
                builder.HtmlBody = "<span style='font-size: 12pt;'>" & "Dear " & _client_name & ",</span><br><p>Please find attached the " & GetCertificateTypeDescription(c.Type) & "</p><p>" &
                    "The status is: " & GetStatusString(c.Status) & "</p><br><p>" &
                    "Kind regards," & "</p><p>" & my_signature & "</p>"

                ' The certificate is printed to PDF only now, after the dialog was accepted, so
                ' cancelling the dialog skips printing entirely.
                Dim my_pdf_file = getCertPdf()

                ' BodyBuilder.Attachments.Add with a path reads the file from disk and names the
                ' attachment after it. The PDF must therefore exist before this line.
                builder.Attachments.Add(my_pdf_file)

                message.Body = builder.ToMessageBody()
                ' A fresh GUID file name in the temp directory means each send writes its own .eml
                ' file rather than reusing one.
                Dim eml_file As String = Functions.TempDirectory() & Functions.getGUID(False) & ".eml"
                Using stream As FileStream = File.Create(eml_file)
                    message.WriteTo(stream)
                End Using

                ' The file is handed to Functions.OpenFileWebSiteProccess only after the Using
                ' block has closed the stream, so the message is fully written when it is opened.
                Functions.OpenFileWebSiteProccess(eml_file)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error",
                                       MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        Finally
        ' The registry key is closed here on success, on cancel and on errors alike.
        settings_key.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Expects the selected TabPane1 page's Tag to hold a CommentsEditor; a page with any other Tag
    ''' makes the cast throw. RichEditControl.LoadDocument with no arguments lets the user pick a
    ''' file to load into that editor.
    ''' </summary>
    Private Sub LoadFromDocToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadFromDocToolStripMenuItem.Click
        CType(TabPane1.SelectedPage.Tag, CommentsEditor).RichEditControl1.LoadDocument()
    End Sub

    Private Sub SaveToFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToFileToolStripMenuItem.Click
        ' Same precondition as loading: the selected page's Tag must be a CommentsEditor.
        ' SaveDocumentAs with no arguments asks the user for a target file.
        CType(TabPane1.SelectedPage.Tag, CommentsEditor).RichEditControl1.SaveDocumentAs()

    End Sub

    ''' <summary>
    ''' Any previous ValidationsForm is closed and disposed before a new one is made, so repeated
    ''' clicks from here leave only one window. _certform is assigned before Show, which makes the
    ''' form available to the window from its first load. The window is modeless, so the user can
    ''' keep editing the certificate while it is open.
    ''' </summary>
    Private Sub ToolStripButtonValidations_Click(sender As Object, e As EventArgs) Handles ToolStripButtonValidations.Click
        If ValidationsForm IsNot Nothing Then
            ValidationsForm.Close()
            ValidationsForm.Dispose()
        End If

        ValidationsForm = New ValidationsForm
        ValidationsForm._certform = Me
        ValidationsForm.Show()
    End Sub


    Private Sub TabPane1_SelectedPageChanged(sender As Object, e As DevExpress.XtraBars.Navigation.SelectedPageChangedEventArgs) Handles TabPane1.SelectedPageChanged

    End Sub
End Class
