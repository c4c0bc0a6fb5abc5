Partial Class LoadAllowanceForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

End Class
