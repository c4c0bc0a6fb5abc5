' Answers coupling questions for a switchboard that sits in a chain of switchboards linked through
' _previous_switchboard and _next_switchboard. The questions are which switchboards are reachable
' through couplers, which distribution boards lie behind closed couplers, whether a parallel
' source feeds a given supply, and whether a slot is a tie. _optain_all_coupled_switchboards walks
' the chain, first leftwards to its end and then rightwards, and
' getEffectiveCouplerTreeNodeForLoadCalcs builds on that walk. The other queries go through
' ActiveSwitchboard.Switchboards and read the entry at the same index in
' ActiveSwitchboard.Supplies. Tie checks go through the root container's TieOfSlot.
Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Windows.DXControls
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts

    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {Groups.BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, System.Runtime.Serialization.ISerializable
        ' State used across this class's files and declared in none of them.
        Protected __formerly_extension As Boolean
        Private __removing_coupled_switchboard As SwitchBoardOM
        Private _active_supply_index As Ptr(Of Integer)
        Private _adding_removing_figures As Boolean
        Private _alignment_threshold As Double
        Private _central_switchboard As Ptr(Of Boolean)
        Private _changing_supply As Boolean
        Private _closed As Ptr(Of Boolean)
        Private _complete_copy As Object
        Private _disable_supplies_lock As Object
        Private _drawing_conductor As Boolean
        Private _former_active_switchboard As Ptr(Of SwitchBoardOM)
        ''' <summary>
        ''' Exposed through FormerIndexFromSupply, which converts it to UInteger, so a negative
        ''' value here would raise an OverflowException on read.
        ''' </summary>
        Private _former_index_from_supply As Integer
        Private _formerly_active_left As Ptr(Of Boolean)
        Private _formerly_active_right As Ptr(Of Boolean)
        Private _going_downstream_for_layout_management As Boolean
        Private _group As vdGroup
        Private _groups_participating_in_presentation As List(Of GroupOM)
        Private _layout_manager As Ptr(Of LayoutOM)
        Private _layout_manager_index As Ptr(Of Integer)
        Private _layout_manager_supply_index As Ptr(Of Integer)
        Private _making_layer As Boolean
        ''' <summary>
        ''' Right-hand neighbour in the chain; when its _val is Nothing, this switchboard is the
        ''' right end for the coupling walk.
        ''' </summary>
        Private _next_switchboard As Ptr(Of SwitchBoardOM)
        Private _no_layer As Boolean
        Private _notify_undoredo As Boolean
        Private _phase_change As Object
        ''' <summary>
        ''' Left-hand neighbour in the chain; when its _val is Nothing and a next one exists, this
        ''' switchboard is where the walk turns right.
        ''' </summary>
        Private _previous_switchboard As Ptr(Of SwitchBoardOM)
        Private _raise_draw_conductor_for_movement_preop As raiseDrawConductorForMovementPreop
        Private _references_configurations As List(Of SwitchesConfigurationItem)()
        Private _references_configurations_next As List(Of SwitchesConfigurationItem)
        Private _references_configurations_previous As List(Of SwitchesConfigurationItem)
        Private _resetting_coords As Boolean
        Private _resetting_coords_no_order As Boolean
        Private _self_layer As Boolean
        Private _self_removal As Boolean
        Private _setting_document As Boolean
        Private _setting_manual_mode As Boolean
        Private _supplies_indices As Object()
        Private _switchboard_next As Ptr(Of SwitchBoardOM)
        Private _switchboard_previous As Ptr(Of SwitchBoardOM)
        ''' <summary>
        ''' Indexed by GetIsClosedSwitch; an index at or beyond Length skips the tie check.
        ''' </summary>
        Private _switchboards As ContainerType
        Private _Unused_cells As List(Of Integer)
        Private _updating_shape As Boolean


        ''' <summary>
        ''' ConditionalWeakTable holds its keys weakly, so an entry does not keep its Ptr key alive
        ''' once nothing else references it.
        ''' </summary>
        Private Shared _separated_formerly_active_right As New ConditionalWeakTable(Of Groups.Ptr(Of Boolean), Groups.Ptr(Of Boolean))

        Protected WithEvents _supplies As ContainerType
        Protected WithEvents _active_supply As Groups.Ptr(Of LayoutOM)

        ''' <summary>
        ''' Returns the shallowest tree node among this switchboard and the switchboards reachable
        ''' through closed couplers. For example, if this node is at Level 3 and a coupled board is
        ''' at Level 1, the Level-1 node is returned. Leave _tot_pfc at its default of -1 to skip
        ''' counting. Pass 0 or more to have it reset and filled with a PFC count, but only when
        ''' more than one node was found; otherwise it keeps its value.
        ''' </summary>
        Public Function getEffectiveCouplerTreeNodeForLoadCalcs(Optional ByRef _tot_pfc As Integer = -1) As DistributionBoard Implements Primitives.SwitchBoardOM.getEffectiveCouplerTreeNodeForLoadCalcs

            Dim _l_switchboards As New List(Of SwitchBoardOM)
            ' The stop flag is True, so the walk does not cross an open coupler.
            _optain_all_coupled_switchboards(_l_switchboards, False, True)
            Dim _l_tns As New List(Of TreeNode)
            _l_tns.Add(Me.TreeNode)
            For Each _sb As SwitchBoardOM In _l_switchboards
                ' Only nodes attached to a TreeView take part, which keeps detached boards out of
                ' the Level comparison.
                If _sb IsNot Nothing AndAlso _sb.TreeNode IsNot Nothing AndAlso CType(_sb.TreeNode, TreeNode).TreeView IsNot Nothing Then
                    If _l_tns.Contains(_sb.TreeNode) = False Then
                        _l_tns.Add(_sb.TreeNode)
                    End If
                End If
            Next
            If _l_tns.Count > 1 Then
                ' List.Sort is not stable, so when several nodes share the lowest Level, which of
                ' them comes first is not fixed.
                _l_tns.Sort(Function(a, b)
                                If CType(a, Tree.TreeNode).Level < CType(b, Tree.TreeNode).Level Then
                                    Return -1
                                ElseIf CType(a, Tree.TreeNode).Level > CType(b, Tree.TreeNode).Level Then
                                    Return 1
                                End If
                                Return 0
                            End Function)
                If _tot_pfc >= 0 Then
                    _tot_pfc = 0
                    For Each _t In _l_tns
                        ' Each distribution board in the list adds its direct PFC elements, plus
                        ' at most one PFC element from each of its junction-box children.
                        If _t.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                            Dim _db As DistributionBoard = _t
                            For Each _element In _db.Nodes
                                If CType(_element, element).TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                                    If CType(_element, element).TypeElement.IsPFC Then
                                        _tot_pfc += 1
                                        GoTo NEXT_ELEMENT
                                    End If
                                ElseIf CType(_element, element).TreeNodeType = TreeNode.EnumTreeNodeType.db AndAlso CType(_element, DistributionBoard).IsJunctionBox Then
                                    For Each _element_junction In CType(_element, DistributionBoard).Nodes
                                        If CType(_element_junction, element).TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                                            If CType(_element_junction, element).TypeElement.IsPFC Then
                                                _tot_pfc += 1
                                                ' Leaving the inner loop here is what caps each
                                                ' junction box at one counted PFC element.
                                                GoTo NEXT_ELEMENT
                                            End If
                                        End If
                                    Next
                                End If
NEXT_ELEMENT:
                            Next
                        End If
                    Next
                End If
                ' After the ascending sort, index 0 holds the node closest to the root.
                Return _l_tns(0)
            Else
                Return Me.TreeNode
            End If
        End Function

        ''' <summary>
        ''' Gathers two kinds of boards. The first is the supply distribution boards at each index
        ''' of ActiveSwitchboard whose coupler reports closed. The second is the root-level boards
        ''' whose ParallelSwitches name the active switchboard's tree node. With no active
        ''' switchboard, the result is an empty list.
        ''' </summary>
        Public Function getClosedDBs() As List(Of ElectricalOMCommon.db) Implements Primitives.SwitchBoardOM.getClosedDBs
            Dim _l As New List(Of ElectricalOMCommon.db)
            If ActiveSwitchboard IsNot Nothing Then
                For Each _sw As PelmeRa.Primitives.SwitchBoardOM In ActiveSwitchboard.Switchboards
                    If _sw IsNot ActiveSwitchboard Then
                        ' IndexOf gives the first occurrence, and that position is also used to
                        ' read Supplies, so the two containers must stay aligned by index.
                        Dim index_in_sb = ActiveSwitchboard.Switchboards.IndexOf(_sw)
                        If _sw.GetIsClosedSwitch(index_in_sb) Then
                            Dim _s = ActiveSwitchboard.Supplies(index_in_sb)
                            If _s.TreeNode IsNot Nothing AndAlso _s.TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                                _l.Add(_s.TreeNode)
                            End If
                        End If
                    End If
                Next
                Dim _lz As List(Of ElectricalOMCommon.db) = ActiveSwitchboard.getAllSwitchboardsFromCouplersForParallelSelection
                For Each _tnz In _lz
                    ' Only top-level boards (no Parent) other than the active one count as
                    ' parallel candidates, and their first supply must be a db node.
                    If _tnz.ExtendedTag IsNot ActiveSwitchboard AndAlso _tnz.Parent Is Nothing Then
                        If _tnz.ExtendedTag.Supplies.Item(0) IsNot Nothing AndAlso TypeOf (_tnz.ExtendedTag.Supplies.Item(0).TreeNode) Is ElectricalOMCommon.db AndAlso _tnz.ParallelSwitches IsNot Nothing Then
                            If _tnz.ParallelSwitches.Contains(ActiveSwitchboard.TreeNode) Then
                                _l.Add(_tnz.ExtendedTag.Supplies.Item(0).TreeNode)
                            End If
                        End If
                    End If
                Next
            End If
            Return _l
        End Function

        ''' <summary>
        ''' For each closed coupler of the active switchboard, climbs the group tree from that
        ''' coupler's supply, collecting db nodes until it meets a group that is also an ancestor of
        ''' this switchboard. For example, with supply S in G2 in G1 and this switchboard under G1,
        ''' the db nodes of S and G2 are added, but G1's is not. If no common ancestor is met,
        ''' nothing from that path is added.
        ''' </summary>
        Public Function getClosedDBsFromSameOrigin() As List(Of ElectricalOMCommon.db) Implements Primitives.SwitchBoardOM.getClosedDBsFromSameOrigin
            Dim _l_groups As New List(Of GroupOM)

            ' The ancestor list starts at Parent, so this switchboard itself never counts as the
            ' common origin.
            Dim _cg As GroupOM = Me.Parent
            While (_cg IsNot Nothing)
                _l_groups.Add(_cg)
                _cg = _cg.Parent
            End While

            Dim _r As New List(Of ElectricalOMCommon.db)
            If ActiveSwitchboard IsNot Nothing Then
                For Each _sw As PelmeRa.Primitives.SwitchBoardOM In ActiveSwitchboard.Switchboards
                    If _sw IsNot ActiveSwitchboard Then
                        Dim index_in_sb = ActiveSwitchboard.Switchboards.IndexOf(_sw)
                        If _sw.GetIsClosedSwitch(index_in_sb) Then
                            Dim _l_dbs As New List(Of ElectricalOMCommon.db)
                            Dim _cc As GroupOM = TryCast(ActiveSwitchboard.Supplies(index_in_sb), GroupOM)
                            While (_cc IsNot Nothing)
                                If _l_groups.Contains(_cc) Then
                                    _r.AddRange(_l_dbs)
                                    Exit While
                                Else
                                    'use _l_dbs to add all dbs in the path
                                    Dim _c As CircuitOM = _cc
                                    If _c.TreeNode IsNot Nothing AndAlso _c.TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                                        _l_dbs.Add(_c.TreeNode)
                                    End If
                                End If
                                _cc = _cc.Parent
                            End While
                        End If
                    End If
                Next
            End If
            Return _r
        End Function

        ''' <summary>
        ''' Returns True as soon as any other coupler position holds a supply node that lists
        ''' active_source as a parallel source, whether or not that coupler is closed. Only
        ''' positions whose tree node is a supply are checked.
        ''' </summary>
        Public Function HasParallelActiveSource(active_source As supply) As Boolean Implements Primitives.SwitchBoardOM.HasParallelActiveSource
            Dim _l As New List(Of ElectricalOMCommon.db)
            If ActiveSwitchboard IsNot Nothing Then
                For Each _sw As PelmeRa.Primitives.SwitchBoardOM In ActiveSwitchboard.Switchboards
                    If _sw IsNot ActiveSwitchboard Then
                        Dim index_in_sb = ActiveSwitchboard.Switchboards.IndexOf(_sw)

                        Dim _c = ActiveSwitchboard.Supplies(index_in_sb)
                        If _c.TreeNode IsNot Nothing AndAlso _c.TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                            Dim _s As supply = _c.TreeNode

                            ' Because AndAlso binds before OrElse, the identity check guards only
                            ' ParallelSources; ParallelNonIndenticalSources is tested even when _s
                            ' is active_source.
                            If (_s IsNot active_source AndAlso _s.ParallelSources.Contains(active_source)) OrElse _s.ParallelNonIndenticalSources.Contains(active_source) Then
                                Return True
                            End If
                        End If
                    End If
                Next
            End If
            Return False
        End Function

        ''' <summary>
        ''' Appends the ActiveSwitchboard of each reachable neighbour to list, without duplicates.
        ''' While reached_left is False, it steps left through previous neighbours; at the end with
        ''' no previous one, it sets reached_left (ByRef, so callers see it) and heads right until
        ''' no next one exists. If the starting switchboard has no neighbours, list is unchanged.
        ''' </summary>
        Public Sub _optain_all_coupled_switchboards(ByRef list As List(Of PelmeRa.Primitives.SwitchBoardOM), ByRef reached_left As Boolean, Optional stop_at_opened_coupler As Boolean = False, Optional allow_first_opened As Boolean = False) Implements SwitchBoardOM._optain_all_coupled_switchboards
            ' The original stop flag is kept so that recursive calls get it back;
            ' allow_first_opened therefore lets only this first hop cross an open coupler.
            Dim _old_syop = stop_at_opened_coupler
            If allow_first_opened Then
                stop_at_opened_coupler = False
                allow_first_opened = False
            End If
            If reached_left = False Then
                If _previous_switchboard._val Is Nothing AndAlso _next_switchboard._val IsNot Nothing Then
                    reached_left = True
                    If stop_at_opened_coupler <> True OrElse _next_switchboard._val._left_switch_open = False Then
                        If list.Contains(_next_switchboard._val.ActiveSwitchboard) = False Then
                            If _next_switchboard._val.ActiveSwitchboard IsNot Nothing Then
                                list.Add(_next_switchboard._val.ActiveSwitchboard)
                            End If
                        End If
                        _next_switchboard._val._optain_all_coupled_switchboards(list, reached_left, _old_syop, allow_first_opened)
                    End If
                ElseIf _previous_switchboard._val IsNot Nothing Then
                    ' A blocked leftward step ends the whole walk without turning right, so
                    ' switchboards to the right of the start are not collected.
                    If stop_at_opened_coupler <> True OrElse _previous_switchboard._val._right_switch_open = False Then
                        If list.Contains(_previous_switchboard._val.ActiveSwitchboard) = False Then
                            If _previous_switchboard._val.ActiveSwitchboard IsNot Nothing Then
                                list.Add(_previous_switchboard._val.ActiveSwitchboard)
                            End If
                        End If
                        _previous_switchboard._val._optain_all_coupled_switchboards(list, reached_left, _old_syop, allow_first_opened)
                    End If
                End If
            Else
                ' The list holds ActiveSwitchboard values, so the Contains check on the neighbour
                ' itself matches only when that neighbour is its own active switchboard.
                If _next_switchboard._val IsNot Nothing AndAlso list.Contains(_next_switchboard._val) = False AndAlso (stop_at_opened_coupler <> True OrElse _next_switchboard._val._left_switch_open = False) Then
                    If list.Contains(_next_switchboard._val.ActiveSwitchboard) = False Then
                        If _next_switchboard._val.ActiveSwitchboard IsNot Nothing Then
                            list.Add(_next_switchboard._val.ActiveSwitchboard)
                        End If
                    End If
                    _next_switchboard._val._optain_all_coupled_switchboards(list, reached_left, _old_syop, allow_first_opened)
                End If
            End If
        End Sub

        ''' <summary>
        ''' For a slot registered as a tie in the root container, "closed" means that slot's
        ''' switchboard is the active one. Any other index, including an out-of-range one, is
        ''' answered by Internal._find_switch_closed.
        ''' </summary>
        Public Function GetIsClosedSwitch(index As UInteger) As Boolean Implements SwitchBoardOM.GetIsClosedSwitch
            If index < _switchboards.Length Then
                Dim _sb As SwitchBoardOM = TryCast(_switchboards(index), SwitchBoardOM)
                Dim _rt As RootContainer = _obtain_root_container()
                If _sb IsNot Nothing AndAlso _rt IsNot Nothing AndAlso _rt.TieOfSlot(_sb) IsNot Nothing Then
                    Return _sb Is ActiveSwitchboard
                End If
            End If
            Return Internal._find_switch_closed(index)
        End Function
        Public ReadOnly Property FormerIndexFromSupply As UInteger Implements Primitives.SwitchBoardOM.FormerIndexFromSupply
            Get
                Return _former_index_from_supply
            End Get
        End Property

        ''' <summary>
        ''' True when a root container exists and registers a tie for this switchboard.
        ''' </summary>
        Public Function _is_tie_end() As Boolean
            Dim _rt As RootContainer = _obtain_root_container()
            Return (_rt IsNot Nothing AndAlso _rt.TieOfSlot(Me) IsNot Nothing)
        End Function

        ''' <summary>
        ''' Same tie test as _is_tie_end, but for the entry at _index; out-of-range indices and
        ''' entries that are not switchboards give False.
        ''' </summary>
        Protected Overrides Function _tie_way(_index As Integer, _all_switchboards As Groups.BasicContainer(Of CircuitOM)) As Boolean
            If _index < 0 OrElse _index >= _all_switchboards.Length Then
                Return False
            Else
                Dim _switchboard As SwitchBoardOM = TryCast(_all_switchboards(_index), SwitchBoardOM)
                If _switchboard Is Nothing Then
                    Return False
                Else
                    Dim _rt As RootContainer = _obtain_root_container()
                    Return (_rt IsNot Nothing AndAlso _rt.TieOfSlot(_switchboard) IsNot Nothing)
                End If
            End If
        End Function

        ''' <summary>
        ''' Refuses a way change for an element whose tag is the active next or previous neighbour;
        ''' any other element is allowed.
        ''' </summary>
        Public Overrides Function _allow_change_to_way(_element As element) As Boolean Implements Primitives.LayoutOM._allow_change_to_way
            Dim _tag As Object = CType(_element, Tree.TreeNode).ExtendedTag
            If _tag Is _get_active_next() OrElse _tag Is _get_active_previous() Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' The branches amount to: True when _coupled_after or _coupled_previously is set, or when
        ''' ActiveSwitchboard is the previous or the next switchboard; otherwise False. For example,
        ''' with both flags False and ActiveSwitchboard equal to the next one, the result is True.
        ''' </summary>
        Public Overrides ReadOnly Property IsCoupled As Boolean Implements SwitchBoardOM.IsCoupled
            Get
                ' Any exception, such as a neighbour Ptr that is Nothing, makes the property
                ' report False instead of throwing.
                Try
                    If _coupled_after = False Then
                        If _coupled_previously <> True OrElse ActiveSwitchboard IsNot _switchboard_next._val Then
                            If ActiveSwitchboard IsNot _switchboard_previous._val Then
                                If _coupled_previously = False Then
                                    ' On this path _coupled_after is already known to be False, so
                                    ' this condition always holds and the result comes from the
                                    ' comparison with the next switchboard.
                                    If _coupled_after <> True OrElse ActiveSwitchboard IsNot _switchboard_previous._val Then
                                        Return ActiveSwitchboard Is _switchboard_next._val
                                    End If
                                    Return True

                                Else
                                    Return True
                                End If

                            End If
                        End If
                    End If
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
    End Class
End Namespace
