Partial Class PDSettingRCDAdjustable
  Inherits UserControl

  Friend ReadOnly LabelSetting As New Label
  Friend ReadOnly BoxIn As New NumericUpDown
  Friend ReadOnly BoxIDn As New NumericUpDown
  Friend ReadOnly BoxSec As New NumericUpDown

  Protected Overrides Sub Dispose(disposing As Boolean)
    _ci = Nothing
    MyBase.Dispose(disposing)
  End Sub
End Class
