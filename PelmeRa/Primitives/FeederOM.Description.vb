Namespace Primitives
Partial Public Interface FeederOM
    ''' <summary>The feeder's description (its element's), which its group hands on as its own.</summary>
    ReadOnly Property Description As String
End Interface
End Namespace
