' Keeps a switchboard-fed group's circuit order consistent as circuits are shifted, pasted or
' regrown. It renumbers switchboards after index shifts, moves an ordinary circuit above the
' earliest coupler-fed, tie-fed or open-tie section that comes before it, and decides which
' indexes are skipped. A move goes through _pre_shift_op, _check_move_above and _do_move_internal
' in that order, then calls the _after_keeping_sections_last hook. Shifting is gated by
' _disable_circuit_add_remove_handler and the _disable_shift_down_guid token.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Namespace Layouts
<Serializable()>
Partial Public Class DynamicExtendedSourceToGroup(Of SourceType As {Class, New, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)}) : Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)
    Implements DynamicOM

    ''' <summary>
    ''' Token read by _can_shift_down; any value other than Nothing blocks shifting down.
    ''' </summary>
    Dim _disable_shift_down_guid As Object

    ''' <summary>
    ''' Visits switchboard slots from _shift_index to the end in strides of _number and tells each
    ''' present switchboard that its index moves from k to k + _number. For example, with
    ''' _shift_index 2, _number 3 and ten slots, it visits 2, 5 and 8, and reports 2 to 5, 5 to 8
    ''' and 8 to 11.
    ''' </summary>
    Protected Sub _handle_switchboards_change_of_index(_shift_index As UInt32, _number As UInt32)
        For k As Integer = CInt(_shift_index) To CInt(AllSwitchboards.Length - 1) Step CInt(_number)
            Dim sw = DirectCast(AllSwitchboards(k), SwitchBoardOM)
            If sw IsNot Nothing Then
                Dim id As UInt32 = k
                Dim nid As UInt32 = id + _number
                sw._handle_change_of_index(Me, nid, id)
            End If
        Next
        ' Runs once, after every visited switchboard has been given its old and new index.
        _reset_switchboards_indexes(True)
    End Sub
    ''' <summary>
    ''' Shifting is allowed only while the circuit add and remove handler is enabled and no
    ''' disable token is held.
    ''' </summary>
    Protected Function _can_shift_down() As Boolean
        Return Not _disable_circuit_add_remove_handler AndAlso _disable_shift_down_guid Is Nothing
    End Function

    ''' <summary>
    ''' lowest priority indexes are going to be upwards of highest priority indexes (1)normal (2) ties
    ''' [tie2] 
    ''' [ circuit3.1 ]
    ''' [ circuit3.2 ]
    ''' [ circuit3.3 ]
    ''' [tie3]
    ''' [ circuit3.1 ]
    ''' [ circuit3.2 ]
    ''' </summary>
    Public Sub _keep_pasted_before_sections(node As TreeNode)
        _keep_coupled_sections_last(node)
    End Sub
    ''' <summary>
    ''' Acts only when this group's tree node is a switchboard and the given node is an ordinary
    ''' element, meaning it is not fed through a coupler or tie and is not an open tie.
    ''' </summary>
    Protected Sub _keep_coupled_sections_last(node As TreeNode)
        Dim _parent As DistributionBoard = TryCast(TreeNode, DistributionBoard)
        Dim _child As element = TryCast(node, element)
        If _parent IsNot Nothing AndAlso _parent.isSwitchboard AndAlso _child IsNot Nothing AndAlso Not _child.isFedThroughCoupler _
                 AndAlso Not _child.isFedThroughTie AndAlso Not _child.isOpenTie Then
            Dim current As Integer = _index_of(TryCast(_child.ExtendedTag, CircuitOM))
            ' A circuit that is not in this container gives a negative index and leaves the order
            ' unchanged.
            If current >= 0 Then
                Dim __t As element = Nothing
                Dim ___t As Integer = Integer.MaxValue
                ' Among the sibling coupled sections placed before the child, keeps the one with
                ' the lowest index. For example, with the child at 5 and ties at 2 and 4, the tie
                ' at 2 is chosen, and a tie at 7 is ignored.
                For k = 0 To _parent.Nodes.Count - 1
                    Dim t As element = TryCast(_parent.Nodes(k), element)
                    If t IsNot Nothing AndAlso t IsNot _child Then
                        If t.isFedThroughCoupler OrElse t.isFedThroughTie OrElse t.isOpenTie Then
                            ' An open tie is placed by its switchboard's FromIndex; other coupled
                            ' sections are placed by their circuit's index.
                            Dim index As Integer =
                            If(t.isOpenTie,
                            DirectCast(DirectCast(t, ElectricalOMCommon.spare).Switchboard, SwitchBoardOM).FromIndex,
                            _index_of(TryCast(t.ExtendedTag, CircuitOM)))
                            If index >= 0 Then
                                If index < current Then
                                    If index < ___t Then
                                        __t = t
                                        ___t = index
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                If __t IsNot Nothing Then
                    ' Stays -1 unless the target is an open tie, in which case the move is given
                    ' that tie's FromIndex.
                    Dim _tindex As Integer = -1
                    If __t.isOpenTie Then
                        _tindex = DirectCast(DirectCast(__t, ElectricalOMCommon.spare).Switchboard, SwitchBoardOM).FromIndex
                    End If
                    Dim _src As Object, _de As Object, __selected As Object, __moving As Object, __up As BasicContainer(Of CircuitOM), __dw As BasicContainer(Of CircuitOM), __rest As BasicContainer(Of CircuitOM)
                    _pre_shift_op(_src, _de, __selected, __moving, __up, __dw, __rest)
                    Dim __s, __de_index, __s_indx, __extra_index As Integer
                    If _check_move_above(_de, _child, __t, __s, __de_index, __s_indx, __extra_index, __up, __dw, __rest, _tindex) Then
                        ' Equal destination and source indexes mean the child is already in place,
                        ' so nothing moves and the hook is not called.
                        If __de_index <> __s_indx Then
                            _do_move_internal(_de, __selected, __moving, _child, __t, __s,
                            __de_index, __s_indx, __extra_index, True, __up, __dw, __rest)
                            _after_keeping_sections_last()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hook that runs only after a move has actually been made; it does nothing here.
    ''' </summary>
    Protected Overridable Sub _after_keeping_sections_last()

    End Sub

    ''' <summary>
    ''' The undo check and the way visibility handler run before the base regrow.
    ''' </summary>
    Protected Overrides Sub _standard_regrow(length As UInteger)
        _check_undo()
        _way_visibility_handler()
        MyBase._standard_regrow(length)
    End Sub
    Protected Function _jump_over(_real_index As Object) As Boolean
        ' AndAlso binds tighter than OrElse, so a slot is skipped when it holds a switchboard but
        ' no atom, or when its atom is a switchboard de-energised on a tie.
        Return AllSwitchboards(_real_index) IsNot Nothing AndAlso Atoms(_real_index) Is Nothing OrElse _de_energised_on_a_tie_at(_real_index)
    End Function
    Private Function _de_energised_on_a_tie_at(_real_index As Integer) As Boolean
        Dim _switchboard As SwitchBoardOM = TryCast(Atoms(_real_index), SwitchBoardOM)
        If _switchboard Is Nothing Then Return False
        Dim _node As TreeNode = _switchboard.ActiveSwitchboard.TreeNode
        ' A switchboard whose node is missing, or is already shown in a tree view, is not treated
        ' as de-energised.
        If _node Is Nothing OrElse _node.TreeView IsNot Nothing Then Return False
        Dim rc As RootContainer = _obtain_root_container()
        ' Without a root container the function falls through and returns the default False.
        If rc IsNot Nothing Then
            Return rc._ties.Any(Function(_t) _t.IsValid AndAlso _t.DeadEnd IsNot Nothing AndAlso _t.DeadEnd.ActiveSwitchboard Is _switchboard.ActiveSwitchboard)
        End If
    End Function
    Public Overridable Function _empty_ways_visible_normally() As Boolean
        Return MyBase._empty_ways_visible()
    End Function
    ''' <summary>
    ''' Always hides empty ways for this group; _empty_ways_visible_normally still gives the
    ''' inherited answer.
    ''' </summary>
    Public Overrides Function _empty_ways_visible() As Boolean
        Return False
    End Function
End Class
End Namespace
