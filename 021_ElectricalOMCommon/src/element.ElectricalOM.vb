Partial Public Class element
    ''' <summary>The element.type values of a single-phase (1) and a three-phase (3) element, by the names the importers use.</summary>
    Public Const cnPh1 As Integer = 1
    Public Const cnPh3 As Integer = 3
End Class
