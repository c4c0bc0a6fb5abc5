''' <summary>
''' Dialog for editing a GradingMargin's minimum-time and fixed-fault settings. Init loads the
''' object's values into the controls, the CheckedChanged handlers enable dependent inputs, and OK
''' writes the values back before closing with DialogResult.OK.
''' </summary>
Public Class GradingMarginOptions
    ''' <summary>
    ''' Set by Init, which must run before OK is clicked, since OK writes into it.
    ''' </summary>
    Dim GM As GradingMargin

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        GM.EnableMin = Me.CheckBoxEnableMin.Checked
        GM.MinT = Me.NumericUpDownMinT.Value
        GM.FkA = Me.NumericUpDownFixedFault.Value
        GM.Fixed = Me.CheckBoxFixedFault.Checked
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub Init(_gm As GradingMargin)
        GM = _gm
        CheckBoxEnableMin.Checked = GM.EnableMin
        ' A zero minimum time counts as unset and becomes 0.4; the value must fit the control's
        ' range, or setting Value throws.
        If GM.MinT = 0 Then GM.MinT = 0.4
        NumericUpDownMinT.Value = GM.MinT
        ' A zero fault level likewise defaults to 10.
        If _gm.FkA = 0 Then _gm.FkA = 10
        NumericUpDownFixedFault.Value = _gm.FkA
        CheckBoxFixedFault.Checked = _gm.Fixed
    End Sub


    Private Sub CheckBoxEnableMin_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxEnableMin.CheckedChanged
        NumericUpDownMinT.Enabled = Me.CheckBoxEnableMin.Checked
        CheckBoxFixedFault.Enabled = Me.CheckBoxEnableMin.Checked
        ' The fixed-fault value is editable only when both boxes are ticked.
        NumericUpDownFixedFault.Enabled = Me.CheckBoxEnableMin.Checked AndAlso CheckBoxFixedFault.Checked
    End Sub

    Private Sub CheckBoxFixedFault_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxFixedFault.CheckedChanged
        NumericUpDownFixedFault.Enabled = Me.CheckBoxEnableMin.Checked AndAlso Me.CheckBoxFixedFault.Checked
    End Sub
End Class
