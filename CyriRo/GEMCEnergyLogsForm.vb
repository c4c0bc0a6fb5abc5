''' <summary>
''' Empty form class with no members or behavior of its own.
''' </summary>
Public Class GEMCEnergyLogsForm

End Class
