Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Windows.DXControls
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts

    <Serializable()> Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {Groups.BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, System.Runtime.Serialization.ISerializable

        ''' <summary>
        ''' A Shared field in a generic class is separate for each closed generic type. Entries last
        ''' only while their key Ptr is reachable.
        ''' </summary>
        Private Shared _separated_formerly_active_right As New ConditionalWeakTable(Of Groups.Ptr(Of Boolean), Groups.Ptr(Of Boolean))

        Protected WithEvents _supplies As ContainerType
        Protected WithEvents _active_supply As Groups.Ptr(Of LayoutOM)

        Public Function getEffectiveCouplerTreeNodeForLoadCalcs(Optional ByRef _tot_pfc As Integer = -1) As DistributionBoard

            Dim _l_switchboards As New List(Of SwitchBoardOM)
            _optain_all_coupled_switchboards(_l_switchboards, False, True)
            Dim _l_tns As New List(Of TreeNode)
            _l_tns.Add(Me.TreeNode)
            For Each _sb As SwitchBoardOM In _l_switchboards
                ' Only nodes still attached to a TreeView take part, because detached nodes have
                ' no meaningful Level.
                If _sb IsNot Nothing AndAlso _sb.TreeNode IsNot Nothing AndAlso CType(_sb.TreeNode, TreeNode).TreeView IsNot Nothing Then
                    If _l_tns.Contains(_sb.TreeNode) = False Then
                        _l_tns.Add(_sb.TreeNode)
                    End If
                End If
            Next
            If _l_tns.Count > 1 Then
                ' List.Sort is not stable, so among nodes on the same level the one that ends up
                ' first is not fixed.
                _l_tns.Sort(Function(a, b)
                                If CType(a, Tree.TreeNode).Level < CType(b, Tree.TreeNode).Level Then
                                    Return -1
                                ElseIf CType(a, Tree.TreeNode).Level > CType(b, Tree.TreeNode).Level Then
                                    Return 1
                                End If
                                Return 0
                            End Function)
                ' Counting only runs when the caller passes a value of zero or more. With the
                ' default -1, or with a single tree node, _tot_pfc comes back unchanged.
                If _tot_pfc >= 0 Then
                    _tot_pfc = 0
                    For Each _t In _l_tns
                        If _t.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                            Dim _db As DistributionBoard = _t
                            For Each _element In CType(_db, DistributionBoard).Nodes
                                If CType(_element, element).TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                                    If CType(_element, element).TypeElement.IsPFC Then
                                        _tot_pfc += 1
                                        ' Leaves the junction-box scan after its first PFC, so a
                                        ' junction box adds at most one to the total.
                                        GoTo NEXT_ELEMENT
                                    End If
                                ElseIf CType(_element, element).TreeNodeType = TreeNode.EnumTreeNodeType.db AndAlso CType(_element, DistributionBoard).IsJunctionBox Then
                                    For Each _element_junction In CType(_element, DistributionBoard).Nodes
                                        If CType(_element_junction, element).TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                                            If CType(_element_junction, element).TypeElement.IsPFC Then
                                                _tot_pfc += 1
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
                ' The shallowest tree node among this board and its coupled neighbours is the one
                ' used for load calculations.
                Return _l_tns(0)
            Else
                Return Me.TreeNode
            End If
        End Function

        Public Function getClosedDBs() As List(Of ElectricalOMCommon.DistributionBoard)
            Dim _l As New List(Of ElectricalOMCommon.DistributionBoard)
            If ActiveSwitchboard IsNot Nothing Then
                For Each _sw As PelmeRa.SwitchBoardOM In ActiveSwitchboard.Switchboards
                    If _sw IsNot ActiveSwitchboard Then
                        ' Switchboards and Supplies are parallel by index. IndexOf returns the
                        ' first match, so a switchboard listed twice always maps to its first
                        ' slot.
                        Dim index_in_sb = ActiveSwitchboard.Switchboards.IndexOf(_sw)
                        If _sw.GetIsClosedSwitch(index_in_sb) Then
                            Dim _s = ActiveSwitchboard.Supplies(index_in_sb)
                            If _s.TreeNode IsNot Nothing AndAlso _s.TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                                _l.Add(_s.TreeNode)
                            End If
                        End If
                    End If
                Next
                Dim _lz As List(Of ElectricalOMCommon.DistributionBoard) = ActiveSwitchboard.getAllSwitchboardsFromCouplersForParallelSelection
                For Each _tnz In _lz
                    ' Second pass: root DBs whose parallel switches include the active switchboard
                    ' are treated as closed to it as well.
                    If _tnz.ExtendedTag IsNot ActiveSwitchboard AndAlso _tnz.Parent Is Nothing Then
                        If _tnz.ExtendedTag.Supplies(0) IsNot Nothing AndAlso TypeOf (_tnz.ExtendedTag.Supplies(0).TreeNode) Is ElectricalOMCommon.DistributionBoard AndAlso _tnz.ParallelSwitches IsNot Nothing Then
                            If _tnz.ParallelSwitches.Contains(ActiveSwitchboard.TreeNode) Then
                                _l.Add(_tnz.ExtendedTag.Supplies(0).TreeNode)
                            End If
                        End If
                    End If
                Next
            End If
            Return _l
        End Function

        Public Function getClosedDBsFromSameOrigin() As List(Of ElectricalOMCommon.DistributionBoard)
            Dim _l_groups As New List(Of GroupOM)

            Dim _cg As GroupOM = Me.Parent
            While (_cg IsNot Nothing)
                _l_groups.Add(_cg)
                _cg = _cg.Parent
            End While

            Dim _r As New List(Of ElectricalOMCommon.DistributionBoard)
            If ActiveSwitchboard IsNot Nothing Then
                For Each _sw As PelmeRa.SwitchBoardOM In ActiveSwitchboard.Switchboards
                    If _sw IsNot ActiveSwitchboard Then
                        Dim index_in_sb = ActiveSwitchboard.Switchboards.IndexOf(_sw)
                        If _sw.GetIsClosedSwitch(index_in_sb) Then
                            Dim _l_dbs As New List(Of ElectricalOMCommon.DistributionBoard)
                            Dim _cc As GroupOM = TryCast(ActiveSwitchboard.Supplies(index_in_sb), GroupOM)
                            ' This walks up from the closed supply and collects DB nodes until it
                            ' reaches an ancestor shared with this board. The shared ancestor
                            ' itself is not added. A path that never meets one is dropped.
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

        Public Function HasParallelActiveSource(active_source As supply) As Boolean
            Dim _l As New List(Of ElectricalOMCommon.DistributionBoard)
            If ActiveSwitchboard IsNot Nothing Then
                For Each _sw As PelmeRa.SwitchBoardOM In ActiveSwitchboard.Switchboards
                    If _sw IsNot ActiveSwitchboard Then
                        Dim index_in_sb = ActiveSwitchboard.Switchboards.IndexOf(_sw)

                        Dim _c = ActiveSwitchboard.Supplies(index_in_sb)
                        If _c.TreeNode IsNot Nothing AndAlso _c.TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                            Dim _s As supply = _c.TreeNode

                            ' The parentheses limit the "not the active source itself" guard to
                            ' ParallelSources. A match in ParallelNonIndenticalSources counts even
                            ' when _s is active_source.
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
        ''' No return type is declared, so this returns Nothing as Object. Nothing happens unless
        ''' some switchboard's tree node is db.
        ''' </summary>
        Public Function UpdateSupplyFromTreeNode(db As DistributionBoard)
            Dim _sb As SwitchBoardOM = Nothing

            For Each _sbtest In Switchboards
                If _sbtest IsNot Nothing AndAlso _sbtest.TreeNode Is db Then
                    _sb = _sbtest
                    Exit For
                End If
            Next
            If _sb IsNot Nothing Then
                Dim l_supply_index = Switchboards.IndexOf(_sb)
                ' The switchboard slot index is not the drawing line index. SuppliesIndexes
                ' translates between them.
                Dim line_index = Me.SuppliesIndexes(l_supply_index)
                CType(Me.ActiveSupply.Internal, VDFTypes.MultiPowerSource).install_conductor(line_index, db.CableLabelForSchematic, Nothing, db)
                ' The conductor is installed on the line before the CPD and RCD, and the
                ' switchboard is regrown last.
                If db.useCPD Then
                    CType(Me.Supplies(l_supply_index), LayoutOM)._install_protective_device_cpd(db, line_index, Nothing, Nothing)
                End If
                If db.use_rcd Then
                    CType(Me.Supplies(l_supply_index), LayoutOM)._install_protective_device_rcd(db, line_index, Nothing, Nothing)
                End If

                _sb.Regrow()
            End If
        End Function

        Public Function getConnectedSuppliesColors() As List(Of ArrayList)
            Dim _l_arrays As New List(Of ArrayList)
            For _index As Integer = 0 To Switchboards.Length - 1
                If Switchboards(_index) IsNot Nothing Then
                    If Supplies(_index) IsNot Nothing Then
                        Dim _cc = Supplies(_index)
                        If TypeOf (_cc) Is GroupOM AndAlso TypeOf (_cc.TreeNode) Is DistributionBoard Then
                            Dim _db As DistributionBoard = _cc.TreeNode
                            For Each _t In _db.Nodes
                                Dim _tz As Tree.TreeNode = _t
                                ' A spare that a switchboard occupies is resolved to that
                                ' switchboard's node so it can match. The colour is still read
                                ' from the spare itself.
                                If TypeOf (_t) Is spare Then
                                    With CType(_t, spare)
                                        If .OccupiedBySwitchboard Then
                                            _tz = .Switchboard.Treenode
                                        End If
                                    End With
                                End If
                                If _tz Is Switchboards(_index).TreeNode AndAlso TypeOf (_tz) Is DistributionBoard Then
                                    ' Each entry is a two-item list: the supplying DB, then the
                                    ' colour.
                                    Dim _ar As New ArrayList
                                    _ar.Add(_db)
                                    _ar.Add(CType(_t, element).Color)
                                    _l_arrays.Add(_ar)
                                End If
                            Next
                        End If
                    End If
                End If
            Next
            Return _l_arrays
        End Function

        Public ReadOnly Property IsImediatedCouplingSection As Boolean Implements SwitchBoardOM.IsImediatedCouplingSection
            Get
                ' True only when coupled, side B is hidden and there is exactly one module.
                If (IsCoupled AndAlso Not Internal._side_b_visible = vdFigure.VisibilityEnum.Visible) AndAlso Switchboards._ModulesCount = 1 Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property


        Public Sub CheckFixLayoutManager(Optional force As Boolean = False)
        End Sub

        ''' <summary>
        ''' The walk goes left through the previous links until it reaches the leftmost section,
        ''' which has no previous but does have a next. From there it only goes right. Each hop adds
        ''' the neighbour's ActiveSwitchboard, not the neighbour itself.
        ''' </summary>
        Public Sub _optain_all_coupled_switchboards(ByRef list As List(Of PelmeRa.Primitives.SwitchBoardOM), ByRef reached_left As Boolean, stop_at_opened_coupler As Boolean, Optional allow_first_opened As Boolean = False) Implements SwitchBoardOM._optain_all_coupled_switchboards
            ' With allow_first_opened, only this first hop may cross an open coupler. The
            ' recursive calls get the caller's original stop flag back.
            Dim _old_syop = stop_at_opened_coupler
            If allow_first_opened Then
                stop_at_opened_coupler = False
                allow_first_opened = False
            End If
            If reached_left = False Then
                If _previous_switchboard._val Is Nothing AndAlso _next_switchboard._val IsNot Nothing Then
                    reached_left = True
                    ' Moving right, the coupler to test is the next section's left switch. Moving
                    ' left, it is the previous section's right switch.
                    If stop_at_opened_coupler <> True OrElse _next_switchboard._val._left_switch_open = False Then
                        If list.Contains(_next_switchboard._val.ActiveSwitchboard) = False Then
                            If _next_switchboard._val.ActiveSwitchboard IsNot Nothing Then
                                list.Add(_next_switchboard._val.ActiveSwitchboard)
                            End If
                        End If
                        _next_switchboard._val._optain_all_coupled_switchboards(list, reached_left, _old_syop, allow_first_opened)
                    End If
                ElseIf _previous_switchboard._val IsNot Nothing Then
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

        Public Sub _condition_for_sections()
            For Each _sb In Switchboards
                For Each _s In CType(_sb, SwitchBoardOM).Supplies
                    If TypeOf (_s) Is BusBarTrunkingSectionOM Then
                        CType(_s, BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
                    End If
                Next
            Next
        End Sub

        Public Function GetIsClosedSwitch(index As UInteger) As Boolean Implements SwitchBoardOM.GetIsClosedSwitch
            If index < _switchboards.Length Then
                Dim _sb As SwitchBoardOM = TryCast(_switchboards(index), SwitchBoardOM)
                Dim _rt As RootContainer = _obtain_root_container()
                ' For a slot that is a tie end in the root container, "closed" means that slot is
                ' the active switchboard. Every other slot, including an out-of-range index, uses
                ' the internal switch state.
                If _sb IsNot Nothing AndAlso _rt IsNot Nothing AndAlso _rt.TieOfSlot(_sb) IsNot Nothing Then
                    Return _sb Is ActiveSwitchboard
                End If
            End If
            Return Internal._find_switch_closed(index)
        End Function


        Protected Overrides Sub _force_normal_layout_post_op()
            Dim _gr = _effective_group()
            Dim _l As LeveledOM = TryCast(_obtain_upstream_db(), LeveledOM)
            ' Untethering needs an effective group and an upstream leveled DB that has at least
            ' one level.
            If _gr IsNot Nothing AndAlso _l IsNot Nothing AndAlso _l.NumberOfLevels > 0 Then
                _handle_untether_internal()
            End If
        End Sub
        Public ReadOnly Property FormerIndexFromSupply As UInteger
            Get
                Return _former_index_from_supply
            End Get
        End Property
        Protected Overrides Sub _post_modify_conductor_op()
            ' The base step runs first, and only then are the supplies replaced.
            MyBase._post_modify_conductor_op()
            _replace_supplies(True, False)
        End Sub

        Public Function _number_of_switches() As Integer
            Dim _r As Integer
            Dim _core_supply As LayoutOM
            For _i As Integer = 0 To _supplies.Length - 1
                _core_supply = _supplies(_i)
                ' Empty slots and single-source supplies do not count as switches, so the result
                ' can be zero.
                If _core_supply IsNot Nothing AndAlso Not TypeOf (_core_supply) Is SingleSourceOM Then
                    _r += 1
                End If
            Next
            Return _r
        End Function

        Public Function _number_of_switches_incl() As Integer

            Dim _r As Integer = _number_of_switches()
            Dim _l As SwitchBoardOM = _get_active_next()
            If _l IsNot Nothing Then
                ' Sums the switch counts along the chain of active next switchboards.
                _r += _l._number_of_switches_incl()
            End If

            Return _r
        End Function

        Protected Overrides Sub _reorientate_to_parent()
            Dim _l_super = _layout_manager._val
            ' A single-source layout manager has no sides to match, so orientation is left alone.
            If Not TypeOf (_l_super) Is SingleSourceOM Then
                Dim _f As VDFTypes.FeederSide = _l_super._side(_l_super._index_of(_switchboards(_layout_manager_supply_index._val)))
                If Not Me.Orientation2.GetType Is _l_super.T(_f).GetType Then
                    _l_super._make_orientation_same(Me, _f = VDFTypes.FeederSide.Two, False)
                End If
            End If
        End Sub

        Protected Overrides Function _exceptional_treatment_for_way(_circuit As CircuitOM) As Object
            ' The active next and previous circuits are the coupler links, and they get the
            ' exceptional way treatment.
            Return _circuit Is _get_active_next() OrElse _circuit Is _get_active_previous()
        End Function

        Public Function _is_tie_end() As Boolean
            Dim _rt As RootContainer = _obtain_root_container()
            Return (_rt IsNot Nothing AndAlso _rt.TieOfSlot(Me) IsNot Nothing)
        End Function

        Protected Overrides Function _tie_way(_index As Integer, _all_switchboards As Groups.BasicContainer(Of CircuitOM)) As Boolean
            ' An out-of-range index or a slot that is not a switchboard is never a tie way.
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

        Public Overrides Function _allow_change_to_way(_element As element) As Boolean
            Dim _tag As Object = CType(_element, Tree.TreeNode).ExtendedTag
            ' Ways that lead to the active next or previous switchboard are couplers and cannot be
            ' changed.
            If _tag Is _get_active_next() OrElse _tag Is _get_active_previous() Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Overrides ReadOnly Property Coupled As Boolean
            Get
                ' Always False here. Use IsCoupled for the computed coupling state.
                Return False
            End Get
        End Property
        ''' <summary>
        ''' With True/False flags this reduces to: coupled if _coupled_after or _coupled_previously
        ''' is set, or if the active switchboard is the next or previous one. Any exception while
        ''' reading these gives False.
        ''' </summary>
        Public Overrides ReadOnly Property IsCoupled As Boolean
            Get
                Try
                    If _coupled_after = False Then
                        If _coupled_previously <> True OrElse ActiveSwitchboard IsNot _switchboard_next._val Then
                            If ActiveSwitchboard IsNot _switchboard_previous._val Then
                                If _coupled_previously = False Then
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

        Public Function getThePatentCoupledSwitchboard() As SwitchBoardOM
            Dim _l_switchboards As New List(Of SwitchBoardOM)
            Dim _dummy As Boolean
            ' _dummy starts False, so the collection begins with the leftward walk.
            _optain_all_coupled_switchboards(_l_switchboards, _dummy, True)
            Dim _r As CircuitOM = Me
            If TypeOf (Me.ActiveSupply) Is SwitchBoardOM Then
                Dim _circuit As CircuitOM = Me.ActiveSupply
                ' Climbs the ActiveSupply chain while each step is still in the coupled set. The
                ' result is the topmost such switchboard, or Me if there is none.
                While _l_switchboards.Contains(_circuit)
                    _r = _circuit

                    If TypeOf (CType(_circuit, SwitchBoardOM).ActiveSupply) Is SwitchBoardOM Then
                        _circuit = CType(_circuit, SwitchBoardOM).ActiveSupply
                    Else
                        Exit While
                    End If
                End While
            End If
            Return _r
        End Function

        Public Overrides Property Source As Object
            Get
                Dim _cs = ActiveSwitchboard
                ' Reading follows the active switchboard when it is another board. Writing always
                ' sets this board's own source.
                If _cs IsNot Me AndAlso _cs IsNot Nothing Then
                    Return ActiveSwitchboard.Source
                End If
                Return MyBase.Source
            End Get
            Set(value As Object)
                MyBase.Source = value
            End Set
        End Property

        Public Overrides Property Conductor(index As UInteger) As ConductorOM
            Get
                Dim _cs = ActiveSwitchboard
                ' The getter reads through the active switchboard's default indexer.
                If ActiveSwitchboard IsNot Nothing AndAlso _cs IsNot Me Then
                    Return ActiveSwitchboard(index)
                End If
                Return MyBase.Conductor(index)
            End Get
            Set(value As ConductorOM)
                Dim _cs = ActiveSwitchboard
                ' Writes for another active switchboard go to its Source and skip the undo check
                ' made below.
                If ActiveSwitchboard IsNot Nothing AndAlso _cs IsNot Me Then
                    ActiveSwitchboard.Source.Conductor(index) = value
                    Exit Property
                End If
                _check_undo()
                MyBase.Conductor(index) = value
            End Set
        End Property
    End Class
End Namespace
