Partial Public Class RelayToleranceForm
    Inherits Form

    Public ReadOnly RadioSingle, RadioMinMax As RadioButton
    Public ReadOnly SingleValue, CurrentMin, CurrentMax, TimeMin, TimeMax As NumericUpDown
    Public ReadOnly MsMin, MsMax As NumericUpDown
    Public ReadOnly MsMode As ComboBox
    Public ReadOnly DtOwn As CheckBox
    Public ReadOnly DtTimeMin, DtTimeMax As NumericUpDown
    Public ReadOnly DtMsMin, DtMsMax As NumericUpDown
    Public ReadOnly DtMsMode As ComboBox

End Class
