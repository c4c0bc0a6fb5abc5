Partial Class StatusLookup
    Inherits Form

    Friend WithEvents SearchLabel As Label
    Friend WithEvents TextBoxSearch As TextBox
    Friend WithEvents StatusGrid As DataGridView
    Friend WithEvents ElementGrid As DataGridView
    Friend WithEvents SelectAllButton As Button
    Friend WithEvents StatusLabel As Label
    Friend WithEvents StatusCombo As ComboBox
    Friend WithEvents SetButton As Button

End Class
