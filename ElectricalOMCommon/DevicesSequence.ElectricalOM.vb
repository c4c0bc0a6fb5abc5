Partial Public Class DevicesSequence
    ''' <summary>True while the window is not showing (hidden or minimised), so it need not follow the tree.</summary>
    Public ReadOnly Property Form_isNotActive As Boolean
        Get
            Return Not Me.Visible OrElse Me.WindowState = Windows.Forms.FormWindowState.Minimized
        End Get
    End Property
End Class
