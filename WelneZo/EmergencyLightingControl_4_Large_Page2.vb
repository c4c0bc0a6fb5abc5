' Shows one page of a large emergency lighting certificate: two design deviation clauses with
' their details, the designer and design reviewer signatures, and a conformity control for the
' design compliance items. init binds the certificate once, and LoadData copies its values into
' the editors. FillCertificate copies the editors back, so the caller must call it before saving
' to keep any edits. Each signature's file path travels in the Tag of its name editor between
' these methods and the engineer picker buttons.
Imports ElectricalOMCommon
Imports UKFormsShares

Public Class EmergencyLightingControl_4_Large_Page2

    ''' <summary>
    ''' Guards init, so a second call neither reloads the editors nor re-initialises the conformity
    ''' control.
    ''' </summary>
    Private _isInit As Boolean = False
    Private _cert As EmergencyLighting4_Large
    Private _items As List(Of InspectedItem)
    Private _ukctrl As EmergencyLighting_4_Large_TabPage

    ''' <summary>
    ''' Drops the certificate and tab page references and closes the conformity control too.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        EmergencyLightingControl_4_Comformity1.Close()
    End Sub

    ''' <summary>
    ''' cert is stored in a field of the large certificate type, so it must be an
    ''' EmergencyLighting4_Large. LoadData runs before the conformity control is set up, and the
    ''' trailing 2 is passed to that control unchanged.
    ''' </summary>
    Public Sub init(cert As CertificateBase, ukctrl As EmergencyLighting_4_Large_TabPage)

        If Not _isInit Then
            _cert = cert
            _ukctrl = ukctrl
            LoadData(cert)
            _isInit = True
            EmergencyLightingControl_4_Comformity1.init(_cert.DesignComplianceItems, _cert, 2)
        End If
    End Sub

    Public Sub LoadData(c As EmergencyLighting4_Large)
        _cert = c
        ComboBoxEdit_Clause1.Text = c.DesignDeviationClause1
        ComboBoxEdit_Clause2.Text = c.DesignDeviationClause2

        TextEdit_Details1.Text = c.DesignDeviationDetails1
        TextEdit_Details2.Text = c.DesignDeviationDetails2

        ' An unlocked certificate gets an empty signature, so FillCertificate has an object to
        ' write into. A locked one without a signature keeps Nothing, and the designer editors
        ' keep whatever they showed before.
        If Not c.IsLocked AndAlso c.SignatureDesign Is Nothing Then
            c.SignatureDesign = New Signature()
        End If

        If Not c.SignatureDesign Is Nothing Then

            Designer_1.Text = c.SignatureDesign.Name
            Position_1.Text = c.SignatureDesign.Position
            Design_1_Sign_Use.Checked = c.SignatureDesign.Sign_use
            Designer_1.Tag = c.SignatureDesign.Sign_File
            Designer_1_Date.DateTime = c.SignatureDesign.Sign_Date

        End If

        If Not c.IsLocked AndAlso c.SignatureDesignReview Is Nothing Then
            c.SignatureDesignReview = New Signature()
        End If

        If Not c.SignatureDesignReview Is Nothing Then

            Review_Name.Text = c.SignatureDesignReview.Name
            Review_Position.Text = c.SignatureDesignReview.Position
            Review_Sing_use.Checked = c.SignatureDesignReview.Sign_use
            Review_Name.Tag = c.SignatureDesignReview.Sign_File
            Review_Date.DateTime = c.SignatureDesignReview.Sign_Date

        End If

    End Sub

    Public Sub FillCertificate(c As EmergencyLighting4_Large)

        c.DesignDeviationClause1 = ComboBoxEdit_Clause1.Text
        c.DesignDeviationClause2 = ComboBoxEdit_Clause2.Text

        c.DesignDeviationDetails1 = TextEdit_Details1.Text
        c.DesignDeviationDetails2 = TextEdit_Details2.Text

        ' A missing signature is skipped rather than created, so the designer editors of a locked
        ' certificate loaded without one are never saved.
        If Not c.SignatureDesign Is Nothing Then

            c.SignatureDesign.Name = Designer_1.Text
            c.SignatureDesign.Position = Position_1.Text
            c.SignatureDesign.Sign_use = Design_1_Sign_Use.Checked
            ' Tag holds the signature file path set by LoadData or by the picker button, and it is
            ' copied into Sign_File as it stands.
            c.SignatureDesign.Sign_File = Designer_1.Tag
            c.SignatureDesign.Sign_Date = Designer_1_Date.DateTime

        End If

        If Not c.SignatureDesignReview Is Nothing Then

            c.SignatureDesignReview.Name = Review_Name.Text
            c.SignatureDesignReview.Position = Review_Position.Text
            c.SignatureDesignReview.Sign_use = Review_Sing_use.Checked
            c.SignatureDesignReview.Sign_File = Review_Name.Tag
            c.SignatureDesignReview.Sign_Date = Review_Date.DateTime

        End If

    End Sub

    Public Sub reload()

    End Sub

    Private Sub SimpleButtonEnginner1_Click(sender As Object, e As EventArgs) Handles SimpleButtonEnginner1.Click

        Dim form As EngineersList = New EngineersList
        form.ActSelection = True

        ' The picker's result is used only on OK with a non-null selection. Otherwise every editor
        ' stays unchanged.
        If form.ShowDialog = DialogResult.OK AndAlso Not form.GetSelection() Is Nothing Then

            Designer_1.Text = form.GetSelectionFullName
            Position_1.Text = form.GetSelection.Qualification

            ' The Tag and the use box need SelectionEngineer, which is checked on its own because
            ' it can be Nothing even when GetSelection is not.
            If Not form.SelectionEngineer() Is Nothing Then

                ' The path is stored even if the file is missing. Use is ticked only when the file
                ' exists, and any exception leaves it as it was.
                Designer_1.Tag = form.SelectionEngineer._row.SignatureFile
                Try
                    If System.IO.File.Exists(form.SelectionEngineer._row.SignatureFile) Then
                        Design_1_Sign_Use.Checked = True
                    Else
                        Design_1_Sign_Use.Checked = False
                    End If
                Catch ex As Exception

                End Try

            End If

        End If

    End Sub

    Private Sub SimpleButtonRenew_Click(sender As Object, e As EventArgs) Handles SimpleButtonRenew.Click

        Dim form As EngineersList = New EngineersList
        form.ActSelection = True

        ' Follows the same steps as the designer button but fills the reviewer's name, position,
        ' Tag and use box.
        If form.ShowDialog = DialogResult.OK AndAlso Not form.GetSelection() Is Nothing Then

            Review_Name.Text = form.GetSelectionFullName
            Review_Position.Text = form.GetSelection.Qualification

            If Not form.SelectionEngineer() Is Nothing Then

                Review_Name.Tag = form.SelectionEngineer._row.SignatureFile
                Try
                    If System.IO.File.Exists(form.SelectionEngineer._row.SignatureFile) Then
                        Review_Sing_use.Checked = True
                    Else
                        Review_Sing_use.Checked = False
                    End If
                Catch ex As Exception

                End Try

            End If

        End If

    End Sub


End Class
