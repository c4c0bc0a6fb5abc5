Partial Class ElementStatusEditor
    Inherits Global.System.Windows.Forms.Form

    Friend WithEvents Grid As Global.System.Windows.Forms.DataGridView
    Friend WithEvents AddButton As Global.System.Windows.Forms.Button
    Friend WithEvents DeleteButton As Global.System.Windows.Forms.Button
    Friend WithEvents LegendButton As Global.System.Windows.Forms.Button
    Friend WithEvents ImportButton As Global.System.Windows.Forms.Button
    Friend WithEvents ExportButton As Global.System.Windows.Forms.Button
    Friend WithEvents OK_Button As Global.System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As Global.System.Windows.Forms.Button
End Class
