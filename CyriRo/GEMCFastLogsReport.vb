''' <summary>
''' The fast-log report. Its layout comes from the designer-generated parts.
''' </summary>
Public Class GEMCFastLogsReport

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
