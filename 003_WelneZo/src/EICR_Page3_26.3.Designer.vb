Partial Class EICR_Page3_26
    Inherits System.Windows.Forms.UserControl

End Class
