''' <summary>
''' One stored discrimination table between an upstream and a downstream device family: the limit
''' values keyed by downstream rating, and whether the pair is totally selective.
''' </summary>
<Serializable()>
Public Class DiscriminationTableRecord
    Public TableRecord As Dictionary(Of String, Double)
    Public Total As Boolean
End Class
