''' <summary>
''' Exposes WaitText, which reads and writes lblWaitText's text directly without storing its own
''' copy.
''' </summary>
Public Class SplashScreenForm

    Public Property WaitText As String
        Get
            Return lblWaitText.Text
        End Get
        Set(value As String)
            lblWaitText.Text = value
        End Set
    End Property

End Class
