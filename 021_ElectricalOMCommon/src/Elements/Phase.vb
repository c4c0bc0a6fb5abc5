Namespace Elements
''' <summary>
''' Single phases are 0-2, pairs 3-5, L1L2L3 is 6 and None is 7. A default 0 means L1, not None.
''' </summary>
Public Enum Phase
    L1
    L2
    L3

    L1L2
    L1L3
    L2L3

    L1L2L3
    None
End Enum
End Namespace
