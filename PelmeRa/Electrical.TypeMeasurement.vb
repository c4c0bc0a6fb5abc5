Namespace Electrical

    ''' <summary>
    ''' The phase measure a supply or board keeps in its type (an Integer): 1 single phase, 3 three
    ''' phase, as 021's Tree.TreeNode.EnumType names them.
    ''' </summary>
    Public Enum TypeMeasurement
        SingleP = 1
        ThreeP = 3
    End Enum

End Namespace
