Imports System.Windows.Forms

Partial Class ContentTextEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As New System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As New System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As New System.Windows.Forms.Button

End Class
