''' <summary>
''' Holds no code of its own: no fields, methods or event handlers are declared.
''' </summary>
Public Class MainBondingConductorGuideIEC

End Class
