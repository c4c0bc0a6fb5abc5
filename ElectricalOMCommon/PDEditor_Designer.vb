Partial Class PDEditor
    Inherits System.Windows.Forms.Form

End Class
