Partial Public Class InrushStepsForm
    Inherits System.Windows.Forms.Form

    Friend ListViewCircuits As System.Windows.Forms.ListView
    Friend WithEvents ComboBoxStep As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

    Private labelInfo As System.Windows.Forms.Label
    Private labelStep As System.Windows.Forms.Label

End Class
