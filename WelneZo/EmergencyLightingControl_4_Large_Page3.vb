' Lets the user view and edit the installation part of an emergency lighting certificate: two
' deviation clauses with details, an installer signature block and a reviewer signature block. The
' page is set up once through init, which loads the certificate into the controls and then sets up
' the embedded conformity control. FillCertificate copies the control values back into a
' certificate. The two button handlers fill a signature block from an engineer picked in a dialog.
' Close releases the held references and closes the embedded control.
Imports ElectricalOMCommon

Public Class EmergencyLightingControl_4_Large_Page3
    ''' <summary>
    ''' Set by init so that later calls to init do nothing; LoadData can still be called directly.
    ''' </summary>
    Private _isInit As Boolean = False
    Private _cert As EmergencyLighting4_Large
    Private _items As List(Of InspectedItem)
	 Public Sub New()

		  ' This call is required by the designer.
		  InitializeComponent()

		  ' Add any initialization after the InitializeComponent() call.

	 End Sub

#Region "Public Methods"
    Private _ukctrl As EmergencyLighting_4_Large_TabPage
    ''' <summary>
    ''' _isInit stays True, so after Close a call to init will not load the page again.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        Me.EmergencyLightingControl_4_Comformity1.Close()
    End Sub
    ''' <summary>
    ''' cert is passed to LoadData and stored in _cert, so at run time it must be an
    ''' EmergencyLighting4_Large. The conformity control is set up only after the page fields are
    ''' loaded, and it receives the same certificate.
    ''' </summary>
    Public Sub init(cert As CertificateBase, ukctrl As EmergencyLighting_4_Large_TabPage)
        If Not _isInit Then
            _cert = cert
            _ukctrl = ukctrl
            LoadData(cert)
            _isInit = True
            Me.EmergencyLightingControl_4_Comformity1.init(_cert.InstallComplianceItems, _cert, 3)
        End If
    End Sub
    Public Sub LoadData(c As EmergencyLighting4_Large)
        _cert = c
        ComboBoxEdit_Clause1.Text = c.InstallDeviationClause1
        ComboBoxEdit_Clause2.Text = c.InstallDeviationClause2
        TextEdit_Details1.Text = c.InstallDeviationDetails1
        TextEdit_Details2.Text = c.InstallDeviationDetails2

        ' On an unlocked certificate, a missing signature is replaced by an empty one so that
        ' FillCertificate has an object to write into. On a locked certificate with no signature,
        ' these controls keep whatever they showed before.
        If Not c.IsLocked AndAlso c.SignatureInstallation Is Nothing Then
            c.SignatureInstallation = New Signature
        End If

        If c.SignatureInstallation IsNot Nothing Then
            Designer_1.Text = c.SignatureInstallation.Name
            Position_1.Text = c.SignatureInstallation.Position
            Design_1_Sign_Use.Checked = c.SignatureInstallation.Sign_use
            ' Tag carries the signature file path, which FillCertificate writes back to Sign_File.
            Designer_1.Tag = c.SignatureInstallation.Sign_File
            Designer_1_Date.DateTime = c.SignatureInstallation.Sign_Date
        End If

        If Not c.IsLocked AndAlso c.SignatureInstallationReview Is Nothing Then
            c.SignatureInstallationReview = New Signature
        End If

        If c.SignatureInstallationReview IsNot Nothing Then
            Review_Name.Text = c.SignatureInstallationReview.Name
            Review_Position.Text = c.SignatureInstallationReview.Position
            Review_Sing_use.Checked = c.SignatureInstallationReview.Sign_use
            Review_Name.Tag = c.SignatureInstallationReview.Sign_File
            Review_Date.DateTime = c.SignatureInstallationReview.Sign_Date
        End If
    End Sub
    ''' <summary>
    ''' Reverses LoadData. A signature that is Nothing stays Nothing, and its controls are ignored.
    ''' </summary>
    Public Sub FillCertificate(c As EmergencyLighting4_Large)
        c.InstallDeviationClause1 = ComboBoxEdit_Clause1.Text
        c.InstallDeviationClause2 = ComboBoxEdit_Clause2.Text
        c.InstallDeviationDetails1 = TextEdit_Details1.Text
        c.InstallDeviationDetails2 = TextEdit_Details2.Text

        If c.SignatureInstallation IsNot Nothing Then
            c.SignatureInstallation.Name = Designer_1.Text
            c.SignatureInstallation.Position = Position_1.Text
            c.SignatureInstallation.Sign_use = Design_1_Sign_Use.Checked
            c.SignatureInstallation.Sign_File = Designer_1.Tag
            c.SignatureInstallation.Sign_Date = Designer_1_Date.DateTime
        End If

        If c.SignatureInstallationReview IsNot Nothing Then
            c.SignatureInstallationReview.Name = Review_Name.Text
            c.SignatureInstallationReview.Position = Review_Position.Text
            c.SignatureInstallationReview.Sign_use = Review_Sing_use.Checked
            c.SignatureInstallationReview.Sign_File = Review_Name.Tag
            c.SignatureInstallationReview.Sign_Date = Review_Date.DateTime
        End If
    End Sub
    Public Sub reload()
    End Sub
	''' <summary>
	''' Fills the installer block only when the dialog returns OK and a selection exists; otherwise
	''' the fields are left unchanged.
	''' </summary>
	Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click
		Using ec As New EngineersList
		ec.ActSelection = True
		If ec.ShowDialog() = DialogResult.OK Then
			If ec.GetSelection IsNot Nothing Then
				Designer_1.Text = ec.GetSelectionFullName
				Position_1.Text = ec.GetSelection.Qualification

				If ec.SelectionEngineer IsNot Nothing Then
					' The path is stored even if the file is missing. The Use box is ticked
					' only when the file exists.
					Designer_1.Tag = ec.SelectionEngineer._row.SignatureFile
					' Any exception from the file check is swallowed, and the Use box keeps its
					' previous state.
					Try
						If System.IO.File.Exists(ec.SelectionEngineer._row.SignatureFile) Then
							Design_1_Sign_Use.Checked = True
						Else
							Design_1_Sign_Use.Checked = False
						End If
					Catch ex As Exception

					End Try
				End If
			End If
		End If
		End Using
	End Sub
	''' <summary>
	''' Works the same way as the installer button but fills the reviewer controls, which
	''' FillCertificate stores in SignatureInstallationReview.
	''' </summary>
	Private Sub SimpleButtonRenew_Click(sender As Object, e As EventArgs) Handles SimpleButtonRenew.Click
		Using ec As New EngineersList
		ec.ActSelection = True
		If ec.ShowDialog() = DialogResult.OK Then
			If ec.GetSelection IsNot Nothing Then
				Review_Name.Text = ec.GetSelectionFullName
				Review_Position.Text = ec.GetSelection.Qualification

				If ec.SelectionEngineer IsNot Nothing Then
					Review_Name.Tag = ec.SelectionEngineer._row.SignatureFile
					Try
						If System.IO.File.Exists(ec.SelectionEngineer._row.SignatureFile) Then
							Review_Sing_use.Checked = True
						Else
							Review_Sing_use.Checked = False
						End If
					Catch ex As Exception

					End Try
				End If
			End If
		End If
		End Using
	End Sub
#End Region
End Class
