Partial Public Class TieConnection

    ''' <summary> True for a tie that connects to its sources automatically; such a tie is made again, not saved. </summary>
    Public UseAutomaticConnectionToSources As Boolean

End Class
