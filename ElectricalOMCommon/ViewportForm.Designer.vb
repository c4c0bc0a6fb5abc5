Partial Class ViewportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioRectangle As New RadioButton()
    Friend WithEvents RadioCircle As New RadioButton()
    Friend WithEvents RadioPolygon As New RadioButton()
    Friend WithEvents ComboPage As New ComboBox()
    Friend WithEvents NumericScale As New NumericUpDown()
    Friend WithEvents ButtonOK As New Button()
    Friend WithEvents ButtonCancel As New Button()

End Class
