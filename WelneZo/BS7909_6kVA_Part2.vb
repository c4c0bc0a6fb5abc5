' Binds the form's text boxes, check boxes and yes/no radio-button pairs to the fields of a
' BS7909_6kVA certificate. Init copies the certificate into the controls. The change handler
' writes a pair back as soon as one of its buttons flips, and Save copies every control back. Init
' must run first, because every other member reads or writes the held certificate, and Close drops
' that reference.
Imports ElectricalOMCommon
Public Class BS7909_6kVA_Part2
    Public _cert As BS7909_6kVA
    Private QuestionAnswers As New Dictionary(Of Integer, String)
    Public Sub Close()
        _cert = Nothing
    End Sub
    ''' <summary>
    ''' Each boolean drives a pair: the Y button gets the value and the N button its negation, so
    ''' one button of each pair starts checked. Setting Checked here raises the change handler,
    ''' which stores the same value back.
    ''' </summary>
    Public Sub Init(_c As BS7909_6kVA)
        _cert = _c
        txtOther.Text = _cert.Equip_supplied
        txtDeviations.Text = _cert.Deviations
        cbPortableEquipment.Checked = _cert.isPortable
        cbCables.Checked = _cert.isCables
        cbMobile.Checked = _cert.isMobileUnit
        cbOther.Checked = _cert.isOther
        rbRcdY.Checked = _cert.isRCD
        rbRcdN.Checked = Not _cert.isRCD
        rbSupplyY.Checked = _cert.Correct_Polarity
        rbSupplyN.Checked = Not _cert.Correct_Polarity
        rbVisualY.Checked = _cert.Visual_Inspection
        rbVisualN.Checked = Not _cert.Visual_Inspection
        rbPrY.Checked = _cert.Final_RCD
        rbPrN.Checked = Not _cert.Final_RCD
        rbFinalY.Checked = _cert.Final_Circuits
        rbFinalN.Checked = Not _cert.Final_Circuits
    End Sub

    Public Sub Save()
        _cert.Equip_supplied = txtOther.Text
        _cert.Deviations = txtDeviations.Text
        _cert.isPortable = cbPortableEquipment.Checked
        _cert.isCables = cbCables.Checked
        _cert.isMobileUnit = cbMobile.Checked
        _cert.isOther = cbOther.Checked
        ' In each pair of assignments the second one is kept, so each stored flag ends up as the
        ' negation of its N button.
        _cert.isRCD = rbRcdY.Checked
        _cert.isRCD = Not rbRcdN.Checked
        _cert.Correct_Polarity = rbSupplyY.Checked
        _cert.Correct_Polarity = Not rbSupplyN.Checked
        _cert.Visual_Inspection = rbVisualY.Checked
        _cert.Visual_Inspection = Not rbVisualN.Checked
        _cert.Final_RCD = rbPrY.Checked
        _cert.Final_RCD = Not rbPrN.Checked
        _cert.Final_Circuits = rbFinalY.Checked
        _cert.Final_Circuits = Not rbFinalN.Checked
    End Sub

    Private Sub RadioButtons_CheckedChanged(sender As Object, e As EventArgs) Handles rbSupplyN.CheckedChanged, rbSupplyY.CheckedChanged, rbVisualN.CheckedChanged, rbVisualY.CheckedChanged, rbRcdN.CheckedChanged, rbRcdY.CheckedChanged, rbPrN.CheckedChanged, rbPrY.CheckedChanged, rbFinalN.CheckedChanged, rbFinalY.CheckedChanged
        Dim radio = TryCast(sender, RadioButton)
        If radio Is Nothing Then Return

        ' Only the Y button is read, so the result does not depend on which button of the pair
        ' raised the event. For example, clicking rbPrN unchecks rbPrY and stores False in
        ' Final_RCD.
        If radio Is rbRcdY OrElse radio Is rbRcdN Then
            _cert.isRCD = rbRcdY.Checked
        ElseIf radio Is rbFinalY OrElse radio Is rbFinalN Then
            _cert.Final_Circuits = rbFinalY.Checked
        ElseIf radio Is rbPrY OrElse radio Is rbPrN Then
            _cert.Final_RCD = rbPrY.Checked
        ElseIf radio Is rbSupplyY OrElse radio Is rbSupplyN Then
            _cert.Correct_Polarity = rbSupplyY.Checked
        ElseIf radio Is rbVisualY OrElse radio Is rbVisualN Then
            _cert.Visual_Inspection = rbVisualY.Checked
        End If
    End Sub

End Class
