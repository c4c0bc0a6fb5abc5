Partial Class SelectivityFaultLineForm
  Inherits Windows.Forms.Form

  Friend ReadOnly Title As Windows.Forms.TextBox
  Friend ReadOnly FaultKA, MinInterval As Windows.Forms.NumericUpDown
  Friend ReadOnly ShowTimes, ShowMin, ShowMax, ShowDiff, IsGlobal As Windows.Forms.CheckBox
  Friend ReadOnly Footer As Windows.Forms.TextBox
  Private ReadOnly _swatch As Windows.Forms.Panel

End Class
