Imports System.Runtime.InteropServices
Imports ElectricalOMCommon.Tree
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Constants
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures

Namespace Layouts
    <Serializable()> _
    Partial Public Class SourceToSupply(Of SourceType As {Class, New, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM
        Protected Sub _check_if_need_switch()
            If _active_supply_index._val <> -1 Then
                Internal._force_make_closed(_active_supply_index._val)
            End If
        End Sub
        ''' <summary>
        ''' The order matters here. The active supply's switch is closed first. The supply's
        ''' switchboard must exist before _add_to_supply_sbs reads _switchboards(index). Devices are
        ''' prepared before the new supply's switch is set open.
        ''' </summary>
        Protected Sub _grow_supply_catalogue(ByVal supply As CircuitOM,
                                              ByVal index As UInteger, _from_index As Object)
            _check_undo()
            _check_if_need_switch()
            Dim layout As LayoutOM = supply
            If Not supply.Document Is Document Then
                CType(supply, GroupOM).Source.Document = Me.Document
            End If
            _add_supply(supply, index)
            _create_switchboard_for_supply(supply, index)
            _add_to_supply_sbs(supply, index, _from_index)
            _set_from_index(index, _from_index)
            _prepare_db_figure_for_supply(supply, index)
            _device_preparations(supply, index, _from_index, True)
            ' The new supply starts with its switch open.
            _internal_make_open(index, False)
            _make_supply_nodes_occupied(index)
            layout._padding_adjustment_handler()
            _replace_supplies(True, False)
            _HandlePage(False)
            _have_placement()
        End Sub
        Protected Function _treenode_for_supply_side_devices() As TreeNode
            ' When this board is not among the coupled switchboards, supply-side devices go under
            ' the former active switchboard's tree node.
            If Not _switchboards.Contains(Me) Then
                Return _former_active_switchboard._val.TreeNode
            Else
                Return TreeNode
            End If
        End Function
        Protected Sub _supply_side_devices(ByVal supply As LayoutOM, _from_index As Object, _secondary_supply As Boolean)
            Dim g As element = TreeNode
            ' DisableLayout returns a token that must be handed back to EnableLayout.
            Dim id As Guid = supply.DisableLayout()
            ' VB binds AndAlso tighter than Or. So the protective devices are handled when this is
            ' a secondary supply, or when no devices exist at all.
            If _secondary_supply Or
            Devices Is Nothing AndAlso ExternalDevices Is Nothing AndAlso Not g.DevicesAvailable Then
                Dim tv As TreeNode = _treenode_for_supply_side_devices()
                supply._handle_rcd(tv, _from_index)
                supply._handle_cpd(tv, _from_index)
            ElseIf Not supply.Copying Then
                supply.RemoveAllDevices(supply._internal_index(_from_index), Phase, supply._side(_from_index))
                supply.InitializeDevices(_from_index, Me)
                supply._reset_connections_from_index(_from_index)
            End If
            supply.EnableLayout(id)
        End Sub
        Protected Sub _incomer_devices()
            _check_undo()
            Dim g2 As Object
            If Group IsNot Nothing Then g2 = Group.DisableLayout()
            Dim id As Guid = DisableLayout()
            If Source.ConductorShown Then
                _incomer_conductor_handler()
            End If
            _IncomerIsolatorHandler()
            _IncomerEarthHandler()
            _IncomerSCHandler()
            _replace_supplies(True, False)
            Dim _g3 As Guid
            ' If there was no Group when layout was disabled, the empty Guid is passed.
            If Group IsNot Nothing Then
                Group.EnableLayout(If(g2 Is Nothing, _g3, CType(g2, Guid)))
            End If
            EnableLayout(id)
        End Sub
        Protected Sub _device_preparations(ByVal supply As CircuitOM, ByVal _index As UInteger, ByVal _from_index As UInteger, _secondary_supply As Boolean)
            Dim cn As RootContainer = _obtain_root_container()
            ' No work and no undo record happen while the root container is missing or copying its
            ' database.
            If cn Is Nothing OrElse cn._copying_db Then Return
            _check_undo()
            Dim t1 As LayoutOM = supply
            Dim id As Guid = DisableLayout()
            Dim id2 As Guid = t1.DisableLayout()
            _incomer_devices()
            _supply_side_devices(supply, _from_index, _secondary_supply)
            EnableLayout(id)
            t1.EnableLayout(id2)
        End Sub
        Public Overrides Sub AddFigure()
            If _adding_removing_figures Then Return
            _add_figures_supplies()
            MyBase.AddFigure()
        End Sub
        Public Sub _RemoveFigure()
            _source.RemoveFigure()
        End Sub
        Public Overrides Sub RemoveFigure()
            If _adding_removing_figures Then Return
            _remove_figures_supplies()
            MyBase.RemoveFigure()
        End Sub
        Protected Sub _add_figures_supplies()
            ' Only the active switchboard adds or removes the supply figures.
            If Not _active_switchboard Then Return
            If _active_supply._val.Copying Then Return
            ' The flag makes nested AddFigure and RemoveFigure calls from the supplies return at
            ' once.
            _adding_removing_figures = True
            Dim temp_supply As SingleSourceOM
            For i As Integer = 0 To _supplies.Length - 1
                temp_supply = TryCast(_supplies(i), SingleSourceOM)
                If Not temp_supply Is Nothing Then
                    temp_supply.AddFigure()
                End If
            Next
            _adding_removing_figures = False
        End Sub
        Protected Sub _remove_figures_supplies()
            If Not _active_switchboard Then Return
            _adding_removing_figures = True
            Dim temp_supply As SingleSourceOM
            For i As Integer = 0 To _supplies.Length - 1
                temp_supply = TryCast(_supplies(i), SingleSourceOM)
                ' The active supply keeps its figure.
                If Not temp_supply Is Nothing And Not temp_supply Is _active_supply._val Then
                    temp_supply.RemoveFigure()
                End If
            Next
            _adding_removing_figures = False
        End Sub
        Public Overrides ReadOnly Property Cumulative As Algo.Cumulative
            Get
                Return Algo._cumulative(T1)
            End Get
        End Property
        Protected Sub _document_switchboards(ByVal _doc As vdDocument)

        End Sub
        Public Overrides Property Document As MiviTro.Professional.vdObjects.vdDocument
            Get
                Return MyBase.Document
            End Get
            Set(value As MiviTro.Professional.vdObjects.vdDocument)
                ' This guard stops re-entry when the base setter or the supplies set the document
                ' back on this board.
                If _setting_document Then Return
                _setting_document = True
                MyBase.Document = value
                _document_switchboards(value)
                _document_supplies(value)
                _setting_document = False
            End Set
        End Property
        Protected Sub _make_layer_inactive_switchboards(ByVal _new_layer As vdLayer)
            Dim temp_sb As SourceToSupply(Of SourceType, ContainerType)
            For i As Integer = 0 To _switchboards.Length - 1
                temp_sb = _switchboards(i)
                ' Inactive boards get the layer through their source directly, not through
                ' MakeLayer.
                If Not temp_sb Is Nothing AndAlso Not temp_sb._is_active Then temp_sb._source.Layer = _new_layer
            Next
            temp_sb = _switchboard_next._val
            If Not temp_sb Is Nothing AndAlso Not temp_sb._is_active Then
                temp_sb._source.Layer = _new_layer
            End If
            temp_sb = _switchboard_previous._val
            If Not temp_sb Is Nothing AndAlso Not temp_sb._is_active Then
                temp_sb._source.Layer = _new_layer
            End If
        End Sub
        Public Overloads Overrides Property Layer(Optional ByVal _post_op As Boolean = False) As MiviTro.Professional.vdPrimaries.vdLayer
            Get
                Return MyBase.Layer
            End Get
            Set(ByVal value As MiviTro.Professional.vdPrimaries.vdLayer)
                ' _self_layer blocks re-entry during the base set, and _no_layer turns layer
                ' changes off.
                If Not _self_layer AndAlso Not _no_layer Then
                    _check_undo_layer()
                    _self_layer = True
                    MyBase.Layer(_post_op) = value
                    _self_layer = False
                End If
            End Set
        End Property
        Protected Overrides Function _condition_for_change_of_layer() As Boolean
            Dim cn As RootContainer = _obtain_root_container()
            If _no_layer OrElse (Not cn Is Nothing AndAlso cn._changing_active_supply) Then
                Return False
            End If
            Return True
        End Function
        Public Overrides Function _layer_ok() As Boolean
            Dim cn As RootContainer = _obtain_root_container()
            ' Unlike _condition_for_change_of_layer, this refuses during an active-supply change
            ' only when more than one supply exists.
            If _no_layer OrElse (_supplies.Count > 1 AndAlso Not cn Is Nothing AndAlso cn._changing_active_supply) Then
                Return False
            End If
            Return True
        End Function
        Protected Property _Layer As vdLayer
            Get
                Return Layer
            End Get
            Set(value As vdLayer)
                MyBase.MakeLayer(value, False)
            End Set
        End Property
        Public Overloads Sub MakeLayerForSelf(ByVal new_layer As vdLayer, ByVal _post_op As Boolean)
            MyBase.MakeLayerInternal(new_layer, _post_op)
            Dim temp_Supply As LayoutOM
            For i As Integer = 0 To _supplies.Length - 1
                temp_Supply = _supplies(i)
                ' Only single-source supplies take the new layer.
                If Not temp_Supply Is Nothing AndAlso TypeOf temp_Supply Is SingleSourceOM Then
                    temp_Supply.Layer = new_layer
                End If
            Next
        End Sub
        Public Sub _make_layer_from_left(ByVal _new_layer As vdLayer, _post_op As Boolean, Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then MakeLayerForSelf(_new_layer, _post_op)
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous()._make_layer_from_left(_new_layer, _post_op, True)
            End If
        End Sub
        Public Sub _make_layer_from_right(ByVal _new_layer As vdLayer, _post_op As Boolean, Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then MakeLayerForSelf(_new_layer, _post_op)
            If Not _next_switchboard._val Is Nothing Then
                _get_active_next()._make_layer_from_right(_new_layer, _post_op, True)
            End If
        End Sub
        Protected Sub _make_layer_coupled_switchboards(ByVal _new_layer As vdLayer, _post_op As Boolean)
            ' Each direction walks outward only, left through previous and right through next, so
            ' the chains never turn back toward this board.
            If Not _previous_switchboard._val Is Nothing Then _get_active_previous()._make_layer_from_left(_new_layer, _post_op, True)
            If Not _next_switchboard._val Is Nothing Then _get_active_next()._make_layer_from_right(_new_layer, _post_op, True)
        End Sub
        Protected Overrides Sub MakeLayerInternal(ByVal new_layer As vdLayer, _post_op As Boolean)
            ' This guard stops recursion when the layer change reaches this board again.
            If _making_layer Then Return
            _making_layer = True
            MakeLayerForSelf(new_layer, _post_op)
            _make_layer_inactive_switchboards(new_layer)
            _make_layer_coupled_switchboards(new_layer, _post_op)
            _making_layer = False
        End Sub
        Public Overridable Sub _document_supplies(ByVal doc As vdDocument)

        End Sub
        Protected Sub _add_to_supply_sbs(ByVal supply As LayoutOM, ByVal _index As Integer, ByVal _from_index As UInteger)
            ' This relies on _switchboards holding the switchboard at the same index as the
            ' supply.
            supply._add_to_supply_sbs(_from_index, _switchboards(_index))
        End Sub
        Protected Sub _remove_to_supply_sbs(ByVal supply As GroupOM, ByVal _from_index As UInteger)
            supply._remove_to_supply_sbs(_from_index)
        End Sub
        Protected Sub _remove_to_all_supply_sbs()
            Dim temp_sup As LayoutOM
            For i As Integer = 0 To _supplies.Length - 1
                temp_sup = _supplies(i)
                If Not temp_sup Is Nothing Then
                    temp_sup._remove_to_supply_sbs(_supplies_indices(i))
                End If
            Next
        End Sub
        Protected Sub _remove_to_supply_nodes(ByVal supply As GroupOM)
            Dim tp As CircuitOM
            Dim tv As TreeView
            tv = _obtain_tree_view()
            tp = supply
            If Not tv Is Nothing Then
                Dim tn As TreeNode = tp.TreeNode
                ' Removal is raised only when the supply's node actually holds this board's node.
                If tn.Nodes.IndexOf(TreeNode) <> -1 Then
                    tv.RaiseNeedsRemoval(tn, TreeNode)
                End If
            End If
        End Sub
        Protected Overridable Sub _add_supply_to_container(ByVal supply As CircuitOM, u As UInteger)
            _supplies.Q(u, supply)
        End Sub
        Protected Sub _add_supply(ByVal supply As CircuitOM, ByVal u As UInteger)
            _check_undo()
            Dim sp As GroupOM = supply
            Dim supply_phase As Phase = supply.Phase
            Dim _copying As Boolean = supply.Copying
            If TypeOf supply Is SingleSourceOM And Not Copying Then
                _make_orientation_same(supply, False, False)
            End If
            ' Copied supplies are not resized.
            If Not _copying Then _handle_resizing(supply, u)
            _add_supply_to_container(supply, u)
            _add_supply_figure_to_group(supply)
        End Sub
        Protected Sub _shift_down_supplies_indices(ByVal u As UInteger)
            _check_undo()
            ' Three-phase indices shift by whole ways, and others shift entry by entry.
            If Phase = Phase.Three_Phase Then
                Arrays._shift_ways_down(_supplies_indices, _supplies_indices.Length, u)
            Else
                Arrays._shift_array_down(_supplies_indices, _supplies_indices.Length, u)
            End If
        End Sub
        Protected Sub _remove_supply_from_root_container(ByVal _supply As CircuitOM)
            If TypeOf _supply Is SingleSourceOM Then
                Dim cn As RootContainer = _obtain_root_container()
                Dim temp As Object = cn.List
                Dim ind As Object = temp.IndexOf(_supply)
                ' The supply is removed only if the root list holds it.
                If Not ind = -1 Then
                    cn._RemoveNoLayout(_supply, True)
                End If
            End If
        End Sub
        Protected Sub _delete_conductor_from_supply(ByVal u As UInteger)
            Source.DeleteConductor(u)
        End Sub
        Protected Sub _handle_supply_switchboard(ByVal _supply As CircuitOM, ByVal u As UInteger)
            Dim sb_supply As SwitchBoardOM = TryCast(_supply, SwitchBoardOM)
            If Not sb_supply Is Nothing Then
                sb_supply._switchboard_removed_handler(u, Me)
            End If
        End Sub
        ''' <summary>
        ''' The first non-single-source supply wins at once. Otherwise the first single source is
        ''' used. With no supplies the result is Nothing with both indices 0. Example: with supplies
        ''' [single, board, single] the board at index 1 is chosen.
        ''' </summary>
        Protected Sub _find_appropriate_layout_manager(ByRef _new_manager As LayoutOM, ByRef _new_from_index As Integer, ByRef _new_supply_index As Integer)
            Dim from_index As UInteger
            Dim single_source As LayoutOM
            Dim single_supply_index As UInteger
            For i As Integer = 0 To _supplies.Length - 1
                _new_manager = _supplies(i)
                If _new_manager IsNot Nothing Then
                    If Not TypeOf _new_manager Is SingleSourceOM Then
                        _new_from_index = _supplies_indices(i)
                        _new_supply_index = i
                        Return
                    Else
                        If single_source Is Nothing Then
                            single_source = _new_manager
                            from_index = _supplies_indices(i)
                            single_supply_index = i
                        End If
                    End If
                End If
            Next
            _new_manager = single_source
            _new_from_index = from_index
            _new_supply_index = single_supply_index
        End Sub
        Protected Sub _repair_layout_manager(ByVal _supply As LayoutOM)
            ' Only the supply that is layout manager is handled. Its padding is removed before it
            ' gives up the role.
            If _supply Is _layout_manager._val Then
                _check_undo()
                _remove_conductor_padding(_supply, _layout_manager_supply_index._val)
                _remove_as_layout_manager(_supply, True)
                Dim new_layout_manager As LayoutOM = Nothing
                Dim new_layout_manager_from_index, new_layout_manager_supply_index As Integer
                _find_appropriate_layout_manager(new_layout_manager, new_layout_manager_from_index, _
                                                 new_layout_manager_supply_index)
                If Not new_layout_manager Is Nothing Then
                    _make_layout_manager(new_layout_manager, new_layout_manager_from_index, new_layout_manager_supply_index)
                    ' The old manager is regrown only while this board acts as an extension.
                    If CType(Me, BaseExtensionBoard(Of SourceType, ContainerType))._acting_extension Then
                        _supply.Regrow()
                    End If
                End If
            End If
        End Sub
        Public Overrides Sub _recreate_db_labels()
            _check_undo()
            Dim temp_supply As CircuitOM
            For i As Integer = 0 To _supplies.Length - 1
                temp_supply = _supplies(i)
                ' Non-single-source supplies get their connections reset on FeederSide.Two before
                ' the base labels are rebuilt.
                If Not temp_supply Is Nothing And Not TypeOf temp_supply Is SingleSourceOM Then
                    _reset_connections_from_phase(i, temp_supply.Phase, FeederSide.Two)
                End If
            Next
            MyBase._recreate_db_labels()
        End Sub
        Private Sub _layout_manager_padding_adjustment_internal()
            Dim t1 As LayoutOM = _layout_manager._val
            If t1 IsNot Nothing Then t1._padding_adjustment_handler()
        End Sub
        Protected Sub _correct_index(ByRef _u As UInteger, ByVal _n As UInteger)
            ' Only indices at or above _n move down by one supply's width of _number() slots.
            ' Lower indices keep their value.
            If _u >= _n Then _u -= _number()
        End Sub
        Protected Sub _shift_down_indices(ByVal u As UInteger)
            ' Worked example: with _number() = 3 and u = 3, n is 6, so a stored index of 6 becomes
            ' 3 and 9 becomes 6, while 0 is left alone.
            Dim n As UInteger = u + _number()
            Dim ptr_integer As Ptr(Of Integer)
            Dim temp As UInteger
            ' A value of -1 means no layout manager or no active supply. It is skipped so it is
            ' never shifted.
            If _layout_manager_supply_index._val <> -1 Then
                ptr_integer = _layout_manager_supply_index
                temp = ptr_integer._val
                _correct_index(temp, n)
                ptr_integer._val = temp
            End If
            If _active_supply_index._val <> -1 Then
                ptr_integer = _active_supply_index
                temp = ptr_integer._val
                _correct_index(temp, n)
                ptr_integer._val = temp
            End If
        End Sub
        Protected Function _effective_active_supply_index() As UInteger
            ' With no active supply, the position of the former active switchboard is used.
            If _active_supply_index._val = -1 Then
                Return _switchboards.IndexOf(_former_active_switchboard._val)
            Else
                Return _active_supply_index._val
            End If
        End Function
        Protected Sub _enforce_supply_requirement()
            _check_undo()
        End Sub
        Protected Sub _shift_down_references(ByVal u As UInteger)
            ' Lists from slot u + n onward move n slots down. Their items get the new slot as
            ' _supply_index, except items holding -1. Each vacated slot gets a fresh empty list.
            Dim n As UInteger = _number
            Dim r As UInteger = u + n
            ' Nothing sits above the removed block, so there is nothing to move.
            If r >= _references_configurations.Length Then Return
            For i As Integer = r To _references_configurations.Length - 1
                For Each st As SwitchesConfigurationItem In _references_configurations(i)
                    If st._supply_index <> -1 Then
                        st._supply_index = i - n
                    End If
                Next
                _references_configurations(i - n) = _references_configurations(i)
                _references_configurations(i) = New List(Of SwitchesConfigurationItem)
            Next
        End Sub
        Protected Sub _remove_references(ByVal u As UInteger)
            _check_undo()
            ' The call returns without changes when there are no reference lists or slot u has no
            ' list.
            If _references_configurations Is Nothing OrElse _references_configurations.Length <= 0 OrElse _references_configurations(u) Is Nothing Then Return
            Dim rt As RootContainer = _obtain_root_container()
            Dim t3 As List(Of SwitchesConfigurationItem) = _references_configurations(u)
            For Each st As SwitchesConfigurationItem In t3
                rt._remove_switches_item(st)
            Next
            _references_configurations(u).Clear()
        End Sub
        Protected Sub _remove_supply(ByVal u As UInteger)
            If _begun_dispose Then Return
            _check_undo()
            _enforce_supply_requirement()
            Dim supply_side As FeederSide
            Dim index_c As Object
            Dim index As UInteger
            Dim supply As LayoutOM
            Dim t_cnt As Integer
            Dim temp_supply As CircuitOM
            With _supplies
                temp_supply = .Item(u)
                supply = temp_supply
                ' From-index, side and internal index are captured before the index arrays are
                ' shifted, because afterwards slot u belongs to another supply.
                index_c = _supplies_indices(u)
                supply_side = supply._side(index_c)
                index = supply._internal_index(index_c)
                t_cnt = _supplies.Count - 1
                ' When only one supply will remain and one is active, the switch between supplies
                ' is removed.
                If t_cnt = 1 And _active_supply_index._val <> -1 Then
                    Internal._find_and_remove_switch(_active_supply_index._val)
                End If
                ' These steps use slot u while it still refers to the removed supply, so they must
                ' run before RemoveAt and the shifts.
                _make_supply_nodes_unoccupied(u)
                _remove_conductor_padding(temp_supply, _supplies_indices(u))
                _delete_conductor_from_supply(u)
                _remove_to_supply_sbs(temp_supply, index_c)
                ' Active and layout-manager indices are corrected before the lists shrink. The
                ' shift amount is derived from u.
                _shift_down_indices(u)
                .RemoveAt(u)
                _switchboards.RemoveAt(u)
                ._shift_down(u, False)
                _switchboards._shift_down(u, False)
                _shift_down_supplies_indices(u)
                _shift_devices(u, FeederSide.Two)
                _shift_conductors(u)
                ' Slot u's switch configurations are removed from the root container before the
                ' later lists are shifted down over it.
                _remove_references(u)
                _shift_down_references(u)
                ' The layout manager is repaired after the supply is out of _supplies, so the
                ' removed supply cannot be picked again.
                _repair_layout_manager(supply)
                _handle_resizing_for_removal()
                _resize_by_phase(_switchboards, Phase)
                _remove_supply_to_group(temp_supply)
            End With
            ' Single sources leave the root container. Other supplies that are not disposing lose
            ' their devices on the captured side, and switchboard supplies are notified instead.
            If TypeOf temp_supply Is SingleSourceOM Then
                _obtain_root_container()._RemoveNoLayout(temp_supply, True)
            ElseIf Not supply.BegunDispose Then
                If Not TypeOf temp_supply Is SwitchBoardOM Then
                    ' Any exception from removing devices or regrowing is discarded, and removal
                    ' goes on.
                    Try
                        With supply
                            .RemoveAllDevices(index, Phase, supply_side)
                            If (.CompactedMode) Then
                                .Regrow()
                            End If
                        End With
                    Catch ex As Exception
                    End Try
                Else
                    _handle_supply_switchboard(temp_supply, index_c)
                End If
            End If
            ' Padding is redone on whichever supply is layout manager now.
            _layout_manager_padding_adjustment_internal()
        End Sub
        Private Sub SwitchBoardOM_remove_supply(u As UInteger) Implements SwitchBoardOM._remove_supply
            _remove_supply(u)
        End Sub
        Public Function _switchboard_already_appears_in_coupling_arrangement_from_right(ByVal _switchboard As SwitchBoardOM) As Boolean
            ' The search recurses rightwards and stops at the first board with no next one.
            If _switchboard.ActiveSwitchboard Is ActiveSwitchboard Then Return True
            Dim t1 As SwitchBoardOM = _get_active_next()
            Return t1 IsNot Nothing AndAlso t1._switchboard_already_appears_in_coupling_arrangement_from_right(_switchboard)
        End Function
        Public Sub _move_supply_up(_index As Integer)
            _check_undo()
            ' The incoming index counts atoms first, so they are subtracted to get a
            ' supply-relative index.
            _index -= Atoms.Length
            Dim _reversed As Object = Internal._determine_if_reversed_layout
            ' In a normal layout, moving up runs in the reversed order, so the flag is inverted
            ' here and passed straight through in _move_supply_down.
            Dim supply_ordering_information As New SuppliesOrderingInformation(Me, _index, Not _reversed)
            _perform_supplies_reordering_internal(supply_ordering_information._from_order, supply_ordering_information._to_order)
            _replace_supplies(True, False)
            RaiseDrawConductor()
        End Sub
        Public Sub _move_supply_down(_index As Integer)
            _check_undo()
            _index -= Atoms.Length
            Dim _reversed As Object = Internal._determine_if_reversed_layout
            Dim supply_ordering_information As New SuppliesOrderingInformation(Me, _index, _reversed)
            _perform_supplies_reordering_internal(supply_ordering_information._from_order, supply_ordering_information._to_order)
            _replace_supplies(True, False)
            RaiseDrawConductor()
        End Sub
        Public Function _can_move_supply_up(_index As Integer) As Boolean
            _index -= Atoms.Length
            Dim _reversed As Object = Internal._determine_if_reversed_layout
            Dim total_supplies As Integer = Supplies.Count
            Dim supply_n As UInteger = _number()
            If Not _reversed Then
                ' Example: with 3 supplies and _number() = 3, indices below 6 can move up, so the
                ' last supply cannot. In a reversed layout any index above 0 can move.
                Return _index < (total_supplies - 1) * supply_n
            Else
                Return _index > 0
            End If
        End Function
    End Class
End Namespace
