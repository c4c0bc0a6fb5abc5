' A dialog that collects inputs for one cable calculation and keeps three protective device
' selector controls in step with them. On load it sets default combo choices, sets each selector's
' language and initialises all three with the same device. The initialisations differ only in the
' second argument, the flag and the voltage (230 or 400). The Ib and PFC inputs are then copied
' into every selector, and their change handlers push later edits to all three. Closing clears
' new_main and calls _null on each selector.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.pdselector2
Public Class SingleCableCalcWiz

    ''' <summary>
    ''' Load passes this to every selector's Init, so its value when the form loads is what they
    ''' keep.
    ''' </summary>
    Friend new_main As main
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxSystem.SelectedIndexChanged

        ' Only index 0 under the ABNT_NBR5410 regulation shows the TN-C-S type choice.
        ComboBoxTNCSType.Visible = ComboBoxSystem.SelectedIndex = 0 AndAlso (GlobalData.Regulation = GlobalData.EnumRegulation.ABNT_NBR5410)


        If ComboBoxSystem.SelectedIndex = 0 Then
            NumericUpDownZe.Value = 0.35
            ' A type is still picked under other regulations, while hidden, so the combo never
            ' stays at -1.
            If ComboBoxTNCSType.SelectedIndex < 0 Then
                ComboBoxTNCSType.SelectedIndex = 0
            End If


        ElseIf ComboBoxSystem.SelectedIndex = 1 Then
            NumericUpDownZe.Value = 0.8
        ElseIf ComboBoxSystem.SelectedIndex = 2 Then
            NumericUpDownZe.Value = 20
        ElseIf ComboBoxSystem.SelectedIndex = 3 Then
            NumericUpDownZe.Value = 0.35
        End If
    End Sub

    Private Sub SingleCableCalcWiz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.SuspendLayout()

        ' Setting these indexes fires their SelectedIndexChanged handlers, which apply selector
        ' visibility and the default Ze before the selectors are initialised.
        ComboBoxPhase.SelectedIndex = 0
        ComboBoxType.SelectedIndex = 1
        ComboBoxSystem.SelectedIndex = 0


        ProtectiveDeviceSelectorControl1.setLang()
        ProtectiveDeviceSelector3.setLang()
        ProtectiveDeviceSelectorControl2.setLang()


        ProtectiveDeviceSelectorControl1.Init(new_main, 1, False, 230, CStr(1), ElectricalOMCommon.ProjectData.getDeviceIn("1064A95020BEB1DF6B2928EE", False), Nothing, EnumSelectionType.FREE, 1, 1, 1, "A", 1, 1, 1, False, False)
        ProtectiveDeviceSelector3.Init(new_main, 3, False, 400, CStr(1), ElectricalOMCommon.ProjectData.getDeviceIn("1064A95020BEB1DF6B2928EE", False), Nothing, EnumSelectionType.FREE, 1, 1, 1, "A", 1, 1, 1, False, False)
        ProtectiveDeviceSelectorControl2.Init(new_main, 1, True, 230, CStr(1), ElectricalOMCommon.ProjectData.getDeviceIn("1064A95020BEB1DF6B2928EE", False), Nothing, EnumSelectionType.FREE, 1, 1, 1, "A", 1, 1, 1, False, False)

        ' ValueChanged fires only on a later edit, so the starting Ib and PFC values must be
        ' copied here, after Init.
        ProtectiveDeviceSelectorControl1._Ib = NumericUpDownIb.Value
        ProtectiveDeviceSelector3._Ib = NumericUpDownIb.Value

        ProtectiveDeviceSelectorControl1._IcuLimit = NumericUpDownPFC.Value
        ProtectiveDeviceSelector3._IcuLimit = NumericUpDownPFC.Value

        ProtectiveDeviceSelectorControl2._Ib = NumericUpDownIb.Value
        ProtectiveDeviceSelectorControl2._IcuLimit = NumericUpDownPFC.Value

        Me.ResumeLayout()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub ComboBoxPhase_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPhase.SelectedIndexChanged
        ' Exactly one selector is visible for each of the three phase choices.
        ProtectiveDeviceSelectorControl1.Visible = ComboBoxPhase.SelectedIndex = 0
        ProtectiveDeviceSelector3.Visible = ComboBoxPhase.SelectedIndex = 1
        ProtectiveDeviceSelectorControl2.Visible = ComboBoxPhase.SelectedIndex = 2
        ' For index 2, whose selector was initialised with the True flag, the PF input is hidden.
        Label10.Visible = Not ComboBoxPhase.SelectedIndex = 2
        NumericUpDownPF.Visible = Not ComboBoxPhase.SelectedIndex = 2
    End Sub

    Private Sub NumericUpDownIb_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownIb.ValueChanged
        ProtectiveDeviceSelectorControl1._Ib = NumericUpDownIb.Value
        ProtectiveDeviceSelector3._Ib = NumericUpDownIb.Value
        ProtectiveDeviceSelectorControl2._Ib = NumericUpDownIb.Value
    End Sub

    Private Sub NumericUpDownPFC_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownPFC.ValueChanged
        ProtectiveDeviceSelectorControl1._IcuLimit = NumericUpDownPFC.Value
        ProtectiveDeviceSelector3._IcuLimit = NumericUpDownPFC.Value

        ProtectiveDeviceSelectorControl2._IcuLimit = NumericUpDownPFC.Value
    End Sub

    ''' <summary>
    ''' Runs for both OK and Cancel, releasing the main reference and each selector's state.
    ''' </summary>
    Private Sub SingleCableCalcWiz_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        new_main = Nothing

        ProtectiveDeviceSelectorControl1._null()
        ProtectiveDeviceSelector3._null()
        ProtectiveDeviceSelectorControl2._null()
    End Sub

End Class
