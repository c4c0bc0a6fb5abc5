' Prepares a certificate page once and releases it later: init stores the certificate, fills the
' extra-supply and main-switch standard lists, loads data, sets the next-inspection fields and
' adjusts visibility by category, while Close drops the certificate and form references.
Partial Public Class EICR_Page3
    Inherits System.Windows.Forms.UserControl


    Public Sub Close()
        _cert = Nothing

        Me.ExtraSupplySettings1.cert_form = Nothing
        Me.cert_form = Nothing

    End Sub

    Public Sub init(cert As ElectricalOMCommon.CertificateBase, _cert_form As CertificateForm)

        ' The guard stops a repeat call from adding the standard lists to the combo items again
        ' and from reloading the data.
        If Not _isInit Then
            _cert = cert
            Me.ExtraSupplySettings1._cert = cert
            Me.ExtraSupplySettings1.TextEditSupplyBSEN.Properties.Items.AddRange(Data.bsens.ToArray())

            ' This prefixes the existing caption, so it must run only once.
            Me.ExtraSupplySettings1.GroupControlClient.Text = "SECTION K. " & Me.ExtraSupplySettings1.GroupControlClient.Text

            Me.ExtraSupplySettings1.MakeMain()


            Me.ComboBoxEditMainSwitchBSEN.Properties.Items.AddRange(Data.bsens_withSwitch.ToArray())


            LoadData(cert, _cert_form)

            ElectricalInstalltionCertifiacatePage1.setDateFormt(Me.DateNextInspection)

            Me.CheckEditSetNextInspectionDate.Checked = cert.SetNextInsepctionDate
            Me.DateNextInspection.DateTime = cert.NextInsepctionDate

            'others
            If cert.Category <> ElectricalOMCommon.CertificateBase.EnumCertificateCategory.Category_2 AndAlso cert.Category <> ElectricalOMCommon.CertificateBase.EnumCertificateCategory.Category_3 Then
                ' For any category other than 2 or 3, the maximum-demand panel is hidden and the
                ' main switch location is shown. For 2 or 3, this code leaves their visibility
                ' unchanged.
                Me.PanelMaxDemand.Visible = False
                Me.LabelMainSwLoc.Visible = True
                Me.TextEditMainSwitchLocation.Visible = True
            End If
            ' This flag is set only after every step above completes, so an exception earlier
            ' leaves the page able to run init again.
            _isInit = True

        End If


    End Sub

End Class
