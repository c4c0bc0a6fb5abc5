Imports System.Runtime.CompilerServices

Namespace Primitives
    ''' <summary>
    ''' What the supply selection asks of a board and of its candidate supplies.
    ''' </summary>
    Public Module GroupOMSupplyQueries

        ''' <summary>
        ''' True when a circuit of this board's own tree (a board it holds, at any depth) is the
        ''' candidate; such a one cannot feed the board.
        ''' </summary>
        <Extension>
        Public Function _contained_within(_candidate As ComparableBaseOM, _board As CircuitOM) As Boolean
            Dim _c As CircuitOM = TryCast(_candidate, CircuitOM)
            If _c Is Nothing OrElse _board Is Nothing Then Return False
            _c = _c.Parent
            While _c IsNot Nothing
                If _c Is _board Then Return True
                _c = _c.Parent
            End While
            Return False
        End Function

        ''' <summary>The current type of the board: True for DC, False for AC.</summary>
        <Extension>
        Public Function _nominal_current(_group As GroupOM) As Boolean
            Dim _e = TryCast(_group.TreeNode, ElectricalOMCommon.element)
            Return _e IsNot Nothing AndAlso _e.DC
        End Function

        ''' <summary>The board's element type (1 single phase, 3 three phase).</summary>
        <Extension>
        Public Function _element_type(_group As GroupOM) As Integer
            Dim _e = TryCast(_group.TreeNode, ElectricalOMCommon.element)
            Return If(_e Is Nothing, 0, _e.type)
        End Function

        ''' <summary>
        ''' Whether _supply can take _group. As in the supply selection list, only a plain board
        ''' (kind "0", not a switchboard) is asked for a free way of _group's phase count; every
        ''' other supply is offered as it is.
        ''' </summary>
        <Extension>
        Public Function HasAvailablePosition(_group As GroupOM, _supply As ComparableBaseOM) As Boolean
            Dim _board = TryCast(_supply, GroupOM)
            If _board Is Nothing OrElse _board.TreeNode Is Nothing OrElse
               _board.TreeNode.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then Return True
            Dim _db As ElectricalOMCommon.db = _board.TreeNode
            If _db.kind <> "0" OrElse _db.isSwitchboard Then Return True
            Return _board._indexes_available(Not _group._single_ph()).Length > 0
        End Function

    End Module
End Namespace
