Partial Class MinorWorks_Page_22
    Inherits System.Windows.Forms.UserControl

End Class
