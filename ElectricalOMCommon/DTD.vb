''' <summary>
''' Serializable set of named Double values plus a Total flag, keyed in DeviceFamely.DTDs.
''' </summary>
<Serializable()> Public Class DTD
    Public dic_values As New Dictionary(Of String, Double)
    Public Total As Boolean
End Class
