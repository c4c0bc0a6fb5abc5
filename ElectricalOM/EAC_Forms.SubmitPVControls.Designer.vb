Imports ElectricalOMCommon

Partial Class EAC_Forms
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Button3 As Windows.Forms.Button
    Friend WithEvents TabPageSubmitPV As Windows.Forms.TabPage
    Friend WithEvents CheckBoxPV14 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV13 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV9 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV8 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV7 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV6 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV4 As Windows.Forms.CheckBox
    Friend WithEvents Button4 As Windows.Forms.Button
    Friend WithEvents CheckBoxPV12 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV11 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV10 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV5 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV3 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV2 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV1 As Windows.Forms.CheckBox
    Friend WithEvents LabelIDPrefix As Windows.Forms.Label
    Friend WithEvents CheckBoxReTest As Windows.Forms.CheckBox
    Friend WithEvents TextBoxConsultantEmail As TextBoxEx
    Friend WithEvents Label42 As Windows.Forms.Label
    Friend WithEvents TextBoxCondructorEmail As TextBoxEx
    Friend WithEvents Label43 As Windows.Forms.Label
    Friend WithEvents RadioButton_707_pv_netmetering As Windows.Forms.RadioButton
    Friend WithEvents TabPageSubmitPV_netmetring As Windows.Forms.TabPage
    Friend WithEvents CheckBoxPV_N13 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N12 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N8 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N7 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N6 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N4 As Windows.Forms.CheckBox
    Friend WithEvents Button5 As Windows.Forms.Button
    Friend WithEvents CheckBoxPV_N11 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N10 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N9 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N5 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N3 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N2 As Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPV_N1 As Windows.Forms.CheckBox
    Friend WithEvents TextBoxEngID As TextBoxEx
    Friend WithEvents Label44 As Windows.Forms.Label
    Friend WithEvents TextBoxContrID As TextBoxEx
End Class
