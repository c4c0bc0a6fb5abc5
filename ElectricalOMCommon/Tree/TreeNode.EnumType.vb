Namespace Tree
    Partial Public Class TreeNode
        ''' <summary>
        ''' Named values of element.type (an Integer in stored projects): 1 is single phase (a LineA
        ''' switchboard line, a generic circuit), 3 is three phase (LineB, a final circuit). cpd and
        ''' HRC_FUSE name the protective-device kinds that the reports test for.
        ''' </summary>
        Public Enum EnumType
            SinglePhase = 1
            ThreePhase = 3
            LineA = 1
            LineB = 3
            typeGeneric = 1
            typeFinalCircuit = 3
            cpd = 5
            HRC_FUSE = 6
        End Enum
    End Class
End Namespace
