Partial Module Functions
    ''' <summary>
    ''' Whether node may be placed under parent (at_node is the way it goes to, when known). Refused,
    ''' with the reason: a node under itself or under its own downstream network, anything but a board
    ''' straight under a supply, and a three-phase item under a single-phase board (a transformer,
    ''' inverter or rectifier board may change the phases).
    ''' </summary>
    Public Function IsAllowInsert(ByVal parent As ElectricalOMCommon.Tree.TreeNode, ByVal node As ElectricalOMCommon.Tree.TreeNode, Optional ByVal at_node As ElectricalOMCommon.Tree.TreeNode = Nothing, Optional ByRef reason As String = "") As Boolean
        If parent Is Nothing OrElse node Is Nothing Then Return False
        Dim en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        Dim p As ElectricalOMCommon.Tree.TreeNode = parent
        Do While p IsNot Nothing
            If p Is node Then
                reason = If(en, "An item cannot be placed under itself or under a circuit it feeds.", "Ένα στοιχείο δεν μπορεί να τοποθετηθεί κάτω από τον εαυτό του ή κάτω από κύκλωμα που τροφοδοτεί.")
                Return False
            End If
            p = p.Parent
        Loop
        If TypeOf parent Is supply AndAlso Not TypeOf node Is db Then
            reason = If(en, "Only a board can be connected directly to a supply.", "Μόνο πίνακας μπορεί να συνδεθεί απευθείας σε παροχή.")
            Return False
        End If
        Dim item As element = TryCast(node, element)
        If item IsNot Nothing AndAlso item.type = 3 Then
            Dim parentType As Integer = 3
            Dim board As db = TryCast(parent, db)
            If board IsNot Nothing Then
                If Not (board.IsTransformerAC OrElse board.IsInverter OrElse board.IsRectifier) Then parentType = board.type
            ElseIf TypeOf parent Is supply Then
                parentType = CType(parent, supply).type
            End If
            If parentType = 1 Then
                reason = If(en, "A three-phase item cannot be placed under a single-phase board.", "Τριφασικό στοιχείο δεν μπορεί να τοποθετηθεί σε μονοφασικό πίνακα.")
                Return False
            End If
        End If
        Return True
    End Function
End Module
