''' <summary>
''' Construction only runs InitializeComponent and adds no setup of its own.
''' </summary>
Public Class AbbreviationsReport

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
