' Shows and edits one page of an emergency lighting certificate: two deviation clauses with
' details, two instrument model and serial pairs, and the verification and review signature
' blocks. init runs once. It stores the certificate and owning tab page, copies the certificate
' into the controls through LoadData, then starts the embedded conformity control with the
' certificate's compliance items. FillCertificate copies the controls back into a certificate,
' mirroring LoadData field for field. The two button handlers fill a signature block from an
' engineer picked in a list dialog.
Imports System.IO
Imports ElectricalOMCommon
Public Class EmergencyLightingControl_4_Large_Page4
    Private _isInit As Boolean = False
    Private _cert As EmergencyLighting4_Large
    Private _items As List(Of InspectedItem)
    Private _ukctrl As EmergencyLighting_4_Large_TabPage

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Drops the certificate and tab page references and passes the close on to the embedded
    ''' conformity control.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        EmergencyLightingControl_4_Comformity1.Close()
    End Sub

    ''' <summary>
    ''' The cert argument must be an EmergencyLighting4_Large, since it is stored in _cert and
    ''' passed to LoadData, which take that type.
    ''' </summary>
    Public Sub init(cert As CertificateBase, ukctrl As EmergencyLighting_4_Large_TabPage)

        ' Later calls do nothing, so reloading a certificate must go through LoadData directly.
        If _isInit = False Then


            _cert = cert
            _ukctrl = ukctrl

            LoadData(cert)

            _isInit = True
            ' Runs after LoadData so _cert is already set when the conformity control reads its
            ' compliance items.
            EmergencyLightingControl_4_Comformity1.init(_cert.VerificationComplianceItems, _cert, 4)
        End If
    End Sub
    Public Sub LoadData(c As EmergencyLighting4_Large)
        _cert = c
        ComboBoxEdit_Clause1.Text = c.VerificationDeviationClause1
        ComboBoxEdit_Clause2.Text = c.VerificationDeviationClause2
        TextEdit_Details1.Text = c.VerificationDeviationDetails1
        TextEdit_Details2.Text = c.VerificationDeviationDetails2

        TextEdit_Model1.Text = c.InstrumentModel1
        TextEdit_Model2.Text = c.InstrumentModel2
        TextEdit_Serial1.Text = c.InstrumentSerial1
        TextEdit_Serial2.Text = c.InstrumentSerial2

        ' An unlocked certificate without a signature gets an empty one, so the fields show and
        ' FillCertificate has an object to write into. A locked certificate without one leaves
        ' these controls untouched.
        If Not c.IsLocked AndAlso c.SignatureVerification Is Nothing Then
            c.SignatureVerification = New Signature
        End If
        If c.SignatureVerification IsNot Nothing Then
            Designer_1.Text = c.SignatureVerification.Name
            Position_1.Text = c.SignatureVerification.Position
            Design_1_Sign_Use.Checked = c.SignatureVerification.Sign_use
            ' The Tag carries the signature file path so FillCertificate can write it back.
            Designer_1.Tag = c.SignatureVerification.Sign_File
            Designer_1_Date.DateTime = c.SignatureVerification.Sign_Date
        End If
        If Not c.IsLocked AndAlso c.SignatureVerificationReview Is Nothing Then
            c.SignatureVerificationReview = New Signature
        End If
        If c.SignatureVerificationReview IsNot Nothing Then
            Review_Name.Text = c.SignatureVerificationReview.Name
            Review_Position.Text = c.SignatureVerificationReview.Position
            Review_Sing_use.Checked = c.SignatureVerificationReview.Sign_use
            Review_Name.Tag = c.SignatureVerificationReview.Sign_File
            Review_Date.DateTime = c.SignatureVerificationReview.Sign_Date
        End If
    End Sub

    Public Sub FillCertificate(c As EmergencyLighting4_Large)
        c.VerificationDeviationClause1 = ComboBoxEdit_Clause1.Text
        c.VerificationDeviationClause2 = ComboBoxEdit_Clause2.Text
        c.VerificationDeviationDetails1 = TextEdit_Details1.Text
        c.VerificationDeviationDetails2 = TextEdit_Details2.Text

        c.InstrumentModel1 = TextEdit_Model1.Text
        c.InstrumentModel2 = TextEdit_Model2.Text
        c.InstrumentSerial1 = TextEdit_Serial1.Text
        c.InstrumentSerial2 = TextEdit_Serial2.Text

        ' A missing signature, possible only on a locked certificate, is skipped rather than
        ' created here.
        If c.SignatureVerification IsNot Nothing Then
            c.SignatureVerification.Name = Designer_1.Text
            c.SignatureVerification.Position = Position_1.Text
            c.SignatureVerification.Sign_use = Design_1_Sign_Use.Checked
            c.SignatureVerification.Sign_File = CStr(Designer_1.Tag)
            c.SignatureVerification.Sign_Date = Designer_1_Date.DateTime
        End If
        If c.SignatureVerificationReview IsNot Nothing Then
            c.SignatureVerificationReview.Name = Review_Name.Text
            c.SignatureVerificationReview.Position = Review_Position.Text
            c.SignatureVerificationReview.Sign_use = Review_Sing_use.Checked
            c.SignatureVerificationReview.Sign_File = CStr(Review_Name.Tag)
            c.SignatureVerificationReview.Sign_Date = Review_Date.DateTime
        End If
    End Sub

    Public Sub reload()
    End Sub
    Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click
        Dim frm As New EngineersList
        frm.ActSelection = True
        ' Nothing changes unless the dialog returns OK with an engineer selected.
        If frm.ShowDialog() = vbOK AndAlso frm.GetSelection IsNot Nothing Then
            Designer_1.Text = frm.GetSelectionFullName
            Position_1.Text = frm.GetSelection.Qualification
            If frm.SelectionEngineer() IsNot Nothing Then
                ' The path is stored even when the file is missing. The checkbox is only ever
                ' ticked here, never cleared, so an earlier tick survives.
                Designer_1.Tag = frm.SelectionEngineer()._row.SignatureFile
                ' Any error from checking the file is swallowed, leaving the checkbox as it was.
                Try
                    If File.Exists(frm.SelectionEngineer()._row.SignatureFile) Then
                        Design_1_Sign_Use.Checked = True
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same steps as the verification picker, applied to the review signature controls.
    ''' </summary>
    Private Sub SimpleButtonRenew_Click(sender As Object, e As EventArgs) Handles SimpleButtonRenew.Click
        Dim frm As New EngineersList
        frm.ActSelection = True
        If frm.ShowDialog() = vbOK AndAlso frm.GetSelection IsNot Nothing Then
            Review_Name.Text = frm.GetSelectionFullName
            Review_Position.Text = frm.GetSelection.Qualification
            If frm.SelectionEngineer() IsNot Nothing Then
                Review_Name.Tag = frm.SelectionEngineer()._row.SignatureFile
                Try
                    If File.Exists(frm.SelectionEngineer()._row.SignatureFile) Then
                        Review_Sing_use.Checked = True
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

End Class
