' Serializable scenario: a supply, description, notes and string-keyed per-element active flags.
Imports ElectricalOMCommon.Data

<Serializable>
Public Class ActiveScenario
    Public Supply As supply
    Public Description As String
    Public Notes As String

    Public ElementsActiveState As New Dictionary(Of String, Boolean)
End Class
