Partial Class SelectivityTextForm
  Inherits Windows.Forms.Form

  Friend ReadOnly Words As Windows.Forms.TextBox
  Friend ReadOnly Border, TextFromBorder, WhiteBackground As Windows.Forms.CheckBox
  Private ReadOnly _text_swatch, _swatch As Windows.Forms.Panel
  Friend ReadOnly TextHeight As Windows.Forms.NumericUpDown

End Class
