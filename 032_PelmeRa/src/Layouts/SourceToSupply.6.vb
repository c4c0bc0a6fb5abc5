Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports Wintellect.PowerCollections

Namespace Layouts
    <Serializable()>
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        ''' <summary>
        ''' Only the active switchboard removes figures. Any other board forwards the call to it,
        ''' and nothing happens when no active board is found.
        ''' </summary>
        Protected Overrides Sub _remove_figures()
            If Not _active_switchboard Then
                Dim _active As SourceToSupply(Of SourceType, ContainerType) = _retrieve_active_switchboard()
                If _active IsNot Nothing Then
                    _active._remove_figures()
                End If
            Else
                _check_undo()
                MyBase._remove_figures()
                For Each _supply As GroupOM In Supplies
                    ' A supply with no Supply figure is removed as a group. Otherwise only its
                    ' Supply figure is removed.
                    If _supply.Supply Is Nothing Then
                        _remove_figure_internal(_supply)
                    Else
                        _remove_figure_internal(_supply.Supply)
                    End If
                Next
            End If
        End Sub

        Protected Overrides Sub _redocument_figures()
            If Not _active_switchboard Then
                Dim _active As SourceToSupply(Of SourceType, ContainerType) = _retrieve_active_switchboard()
                If _active IsNot Nothing Then
                    _active._redocument_figures()
                End If
            Else
                _check_undo()
                MyBase._redocument_figures()
                For Each _supply As GroupOM In Supplies
                    ' Only supplies that carry a Supply figure are restored here.
                    If _supply.Supply IsNot Nothing Then
                        _restore_figure_internal(_supply.Supply)
                    End If
                Next
            End If
        End Sub
        Protected Sub _add_supply_figure_to_group(supply As CircuitOM)
            'nothing to do here
        End Sub
        Protected Sub _remove_supply_to_group(supply As CircuitOM)
            'nothing to do here
        End Sub

        Protected Sub _initialize_vdgroup() Implements SwitchBoardOM._initialize_vdgroup
            'nothing here
        End Sub

        Protected Sub _prepare_supplies_for_presentation_mode()
            Dim root_container = _obtain_root_container()
            For Each _supply In _supplies
                ' Each supply gets a presentation copy only once. An existing copy is kept.
                If _supply IsNot Nothing AndAlso root_container._has_presentation_mode(_supply) = False Then
                    root_container._add_presentation_mode(_supply, _get_copy(_supply))
                End If

            Next
        End Sub


        Public Overrides Sub _prepare_for_presentation_mode()
            MyBase._prepare_for_presentation_mode()
            Dim root_container = _obtain_root_container()
            For j As Integer = 0 To _switchboards.Length - 1 : Dim _switchboard As Object = _switchboards.Item(j)
                ' This board is skipped, and a board that already has a presentation copy is not
                ' copied again.
                If _switchboard IsNot Nothing AndAlso _switchboard IsNot Me Then
                    If root_container._has_presentation_mode(_switchboard) = False Then
                        root_container._add_presentation_mode(_switchboard, _get_copy(_switchboard))
                    End If
                End If
            Next
            If _switchboard_next._val IsNot Nothing AndAlso _switchboard_next._val IsNot Me Then
                If root_container._has_presentation_mode(_switchboard_next._val) = False Then
                    root_container._add_presentation_mode(_switchboard_next._val, _get_copy(_switchboard_next._val))
                End If
            End If
            If _switchboard_previous._val IsNot Nothing AndAlso _switchboard_previous._val IsNot Me Then
                If root_container._has_presentation_mode(_switchboard_previous._val) = False Then
                    root_container._add_presentation_mode(_switchboard_previous._val, _get_copy(_switchboard_previous._val))
                End If
            End If
            _prepare_supplies_for_presentation_mode()
        End Sub

        Protected Sub Size()
            _check_undo()
            ' Side One is sized by the atoms and side Two by the supplies.
            Internal._resize(Atoms.Length, FeederSide.One)
            Internal._resize(_supplies.Length, FeederSide.Two)
        End Sub
        Protected Sub _initialize_supplies_indices_array()
            _check_undo()
            ' Three-phase boards keep three index slots and single-phase boards keep one.
            If Not _single_ph() Then
                _supplies_indices = Array.CreateInstance(GetType(Object), 3)
            Else
                _supplies_indices = Array.CreateInstance(GetType(Object), 1)
            End If
        End Sub
        ''' <summary>
        ''' Without an index, the active supply index is stored as -1.
        ''' </summary>
        Protected Sub _make_active_supply(supply As CircuitOM, Optional supply_index As Integer = -1)
            _check_undo()
            _active_supply._val = supply
            _active_supply_index._val = supply_index
        End Sub
        Protected Function _obtain_single_ph_supply_node(_supply As supply) As Tree.TreeNode
            Dim _node As Tree.TreeNode
            _obtain_tree_view().NeedCopySupply(_supply, _node)
            Return _node
        End Function
        Protected Function _obtain_three_ph_supply_node(_supply As supply) As Tree.TreeNode
            Dim _node As Tree.TreeNode
            _obtain_tree_view().NeedCopySupply(_supply, _node)
            Return _node
        End Function
        Protected Function _obtain_supply_node(_supply As supply)
            If _single_ph() Then
                Return _obtain_single_ph_supply_node(_supply)
            Else
                Return _obtain_three_ph_supply_node(_supply)
            End If
        End Function

        Public Function InstallPowerSupplyLast(root_container As RootContainer, type As Integer, Optional _special_treatment As Boolean = False, Optional dc As Boolean = False, Optional _undo_active As Boolean = True) As SingleSource Implements SwitchBoardOM.InstallPowerSupplyLast
            Dim k As Integer
            _check_undo()
            Dim supply_symbol_name As String
            ' k is -1 when this board is not in its own Switchboards list, and then no switch is
            ' placed.
            k = CType(Me, SwitchBoardOM).Switchboards.IndexOf(Me)
            If k >= 0 Then
                If Not Internal._find_switch_any(k) Then
                    ' A slot with no switch at all gets a closed switch in the MultiPowerSource
                    ' pen color.
                    CType(Me, ExposedOM).Internal._replace_existing_switch(k, New ClosedSwitch(CType(CType(Me, ExposedOM).Internal, MultiPowerSource).PenColor))
                    Dim _save_undo_status As Boolean = Me._undo_active
                    ' Regrow runs with undo recording off. The saved state is put back right
                    ' after.
                    Me._undo_active = False

                    CType(Me, ExposedLayoutOM).Regrow()
                    Me._undo_active = _save_undo_status
                End If
            End If
            ' DC and AC supplies use different default symbols. The chosen name is stored on the
            ' node as well as on the source.
            If dc = True Then
                supply_symbol_name = DefaultSymbols.GetDefaultSymbolName(100000012)
            Else
                supply_symbol_name = DefaultSymbols.GetDefaultSymbolName(100000010)
            End If
            Dim _supply_difussion As New SingleSource(supply_symbol_name, _bottom)
            _supply_difussion.Phase = Phase
            _supply_difussion.Source.Layer = Layer
            Dim supply_node As supply
            ' _active_supply._val must already be set, for example by _make_active_supply. Only
            ' its Supply may be Nothing.
            If _active_supply._val.Supply Is Nothing Then
                supply_node = New supply
                supply_node.type = CType(TreeNode, DistributionBoard).type
            Else
                supply_node = CType(_obtain_supply_node(_active_supply._val.Supply.TreeNode), supply)
            End If
            supply_node.SupplySymbolName = supply_symbol_name

            supply_node.ExtendedTag = _supply_difussion
            _supply_difussion.TreeNode = supply_node
            ' The type argument is written after the node is chosen, so it holds for both new and
            ' copied nodes.
            supply_node.type = type
            If dc = True Then
                supply_node._TransformerDC = True
                ' The DC defaults use unity power factor and zero reactance everywhere, so only
                ' the resistances carry impedance.
                supply_node._DC_Ikm = 1.5

                supply_node.Text = "DC Source"
                supply_node._description = "DC Source"
                supply_node.ImageIndex = 99
                supply_node.SelectedImageIndex = 99
                supply_node.VoltDropSetting = 1
                supply_node.Xe_circuit = 0
                supply_node.Xe_earth = 0
                supply_node.Xpn_circuit = 0
                supply_node.Re_circuit = 0.0527
                supply_node.Rpn_circuit = 0.0527
                supply_node.Re_earth = 0.0527

                supply_node.imax1 = 4.3636
                supply_node.imax2 = 4.3636
                supply_node.imax1n = 4.3636
                supply_node.pf1 = 1
                supply_node.pf2 = 1
                supply_node.pf1n = 1
                supply_node._UseHVProtection = False
            Else
                supply_node._TransformerDC = False
                supply_node._VELROTEC_supply_method_index = 5
                supply_node.VoltDropSetting = 1
                supply_node.TransformerKVA = 500
                supply_node.LoadKVA = 500
                supply_node.GeneratorImpedance = 30
                supply_node.GeneratorImpedanceZeroSequence = 6
                supply_node.imax1 = 2.40003
                supply_node.imax1n = 2.40003
                supply_node.imax2 = 3.2728
                supply_node.pf1 = 0.9
                supply_node.pf1n = 0.9
                supply_node.pf2 = 0.9
                supply_node.Re_circuit = 0.08625
                supply_node.Xe_circuit = 0.04177
                supply_node.Rpn_circuit = 0.08625
                supply_node.Xpn_circuit = 0.04177
                supply_node.Re_earth = 0.06325
                supply_node.Xe_earth = 0.03063
                supply_node._UseHVProtection = False
                ' Any language other than "_en" gets the Greek description.
                If lang = "_en" Then
                    supply_node._description = "Generator"

                Else
                    supply_node._description = "Γεννήτρια"
                End If
                ' Type 1 shows image 57 and any other type shows image 35. DC supplies always show
                ' image 99.
                If type = 1 Then
                    supply_node.ImageIndex = 57
                Else
                    supply_node.ImageIndex = 35
                End If
            End If
            supply_node.SelectedImageIndex = supply_node.ImageIndex

            ' Description must be filled before _general_label reads it below.
            CType(_supply_difussion.TreeNode, supply).Description = supply_node._description

            _supply_difussion._handle_special_device_one()
            _supply_difussion._handle_special_device_two()
            _supply_difussion._handle_special_device_three()
            _supply_difussion._handle_special_device_four()

            InstallPowerSupply(_supply_difussion, root_container, 0)
            _supply_difussion.Internal._general_label(CType(_supply_difussion.TreeNode, supply).Description)
            ' The caller's undo setting is applied only after InstallPowerSupply, so it affects
            ' later edits and not the install itself.
            _supply_difussion._undo_active = _undo_active
            Return _supply_difussion
        End Function

        Public Sub _apply_manual_mode_to_left(_value As Boolean) Implements SwitchBoardOM._apply_manual_mode_to_left
            ' The recursion stops only when no active previous board exists, so the left links
            ' must not form a loop.
            Dim _left As SwitchBoardOM = _get_active_previous()
            If _left IsNot Nothing Then
                _left.IsManualModeInternal = _value
                _left._apply_manual_mode_to_left(_value)
            End If
        End Sub
        Public Sub _apply_manual_mode_to_right(_value As Boolean) Implements SwitchBoardOM._apply_manual_mode_to_right
            ' The recursion stops only when no active next board exists, so the right links must
            ' not form a loop.
            Dim _right As SwitchBoardOM = _get_active_next()
            If _right IsNot Nothing Then
                _right.IsManualModeInternal = _value
                _right._apply_manual_mode_to_right(_value)
            End If
        End Sub

        ''' <summary>
        ''' Only the active switchboard fans the value out to every linked board, and other boards
        ''' with modules ignore the set. When this board is in its own list, the flag is already
        ''' True at that point, so the inner call takes the Else branch and sets the base value
        ''' instead of looping again.
        ''' </summary>
        Public Shadows Property IsManualModeInternal As Boolean Implements SwitchBoardOM.IsManualModeInternal
            Get
                Return MyBase.IsManualMode
            End Get
            Set(value As Boolean)
                ' The value is stored directly while copying, while a fan-out is in progress, or
                ' when there are no actual modules.
                If Copying = False AndAlso _setting_manual_mode = False AndAlso _switchboards.ActualModules.Count > 0 Then
                    If _active_switchboard Then
                        _setting_manual_mode = True
                        For Each _switchboard As SwitchBoardOM In _switchboards
                            _switchboard.IsManualModeInternal = value
                        Next
                        _setting_manual_mode = False
                    End If
                Else
                    MyBase.IsManualMode = value
                End If
            End Set

        End Property
        Public Overrides Property IsManualMode As Boolean
            Get
                Return MyBase.IsManualMode
            End Get
            Set(value As Boolean)
                IsManualModeInternal = value
                _apply_manual_mode_to_left(value)
                _apply_manual_mode_to_right(value)
                ' The preop delegate is only replaced in two cases: manual mode with Movement, or
                ' automatic mode. Manual mode without Movement keeps whatever delegate was set
                ' before.
                If IsManualMode AndAlso Movement = True Then
                    _raise_draw_conductor_for_movement_preop = AddressOf _prepare_conductor_paddings
                ElseIf Not IsManualMode Then
                    _raise_draw_conductor_for_movement_preop = AddressOf _do_nothing
                End If
            End Set

        End Property


        Protected Overrides Sub _dispose_downstream_circuits()
            Dim _group_array As New List(Of CircuitOM)
            ' The OrderedSet keeps each group once, so a group held twice in Atoms is disposed
            ' only once. Non-group circuits are not de-duplicated.
            Dim _switchboard_array As New OrderedSet(Of CircuitOM)
            For j As Integer = 0 To Atoms.Length - 1
                Dim _obj As CircuitOM = Atoms.Item(j)
                If _obj IsNot Nothing Then
                    If TypeOf _obj Is GroupOM Then
                        _switchboard_array.Add(_obj)
                    Else
                        _group_array.Add(_obj)
                    End If
                End If
            Next

            ' Groups are disposed before the plain circuits, and any group already in the middle
            ' of disposing is skipped.
            For k = 0 To _switchboard_array.Count - 1
                If Not CType(_switchboard_array.Item(k), GroupOM).BegunDispose Then
                    _switchboard_array.Item(k).Dispose()
                End If
            Next

            For Each _obj In _group_array
                _obj.Dispose()
            Next
        End Sub

        Public Overrides Sub RaiseDrawConductorAbove(Optional force As Boolean = False)
            ' The base drawing runs only when _condition_to_raise_draw_conductor holds.
            If _condition_to_raise_draw_conductor() Then
                MyBase.RaiseDrawConductorAbove(force)
            End If
        End Sub

        Public Sub _raise_draw_conductor_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._raise_draw_conductor_from_left
            Dim _left As SwitchBoardOM = _get_active_previous()
            ' _inclusive only affects this board. The recursive calls use the default True, so
            ' every board further left draws itself.
            If _inclusive Then
                RaiseDrawConductorForSelf()
            End If
            If _left IsNot Nothing Then
                _left._raise_draw_conductor_from_left()
            End If
        End Sub
        Public Sub _raise_draw_conductor_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._raise_draw_conductor_from_right
            Dim _right As SwitchBoardOM = _get_active_next()
            ' _inclusive only affects this board. Every board further right draws itself.
            If _inclusive Then
                RaiseDrawConductorForSelf()
            End If
            If _right IsNot Nothing Then
                _right._raise_draw_conductor_from_right()
            End If
        End Sub
        Protected Function _condition_not_to_draw_conductor_for_presentation_mode(_supply As CircuitOM) As Boolean
            ' This returns False for every supply, so it never excludes one from drawing.
            Dim _result As Boolean = False

            Return _result
        End Function

        Public Sub RaiseDrawConductorForSelf()
            ' _drawing_conductor blocks re-entry while supplies draw their conductors. It is reset
            ' only after the whole loop finishes.
            If Not _drawing_conductor AndAlso _condition_to_raise_draw_conductor() Then
                _drawing_conductor = True
                Dim _has_managed_pair As Boolean = False
                For j As Integer = 0 To _supplies.Length - 1
                    Dim _supply As LayoutOM = _supplies.Item(j)
                    ' Single sources, supplies already being disposed, and supplies on another
                    ' layer draw nothing here.
                    If _supply IsNot Nothing AndAlso _supply.BegunDispose = False AndAlso (TypeOf _supply IsNot SingleSourceOM And _supply.Layer Is Layer) AndAlso Not _condition_not_to_draw_conductor_for_presentation_mode(_supply) Then
                        _check_undo()
                        ' In automatic mode only the first managed pair draws with
                        ' DrawConductorGroupsAutoMode. Every later managed pair, and every pair in
                        ' manual mode, uses DrawConductorGroups.
                        If _is_managed_pair(_supply, j) AndAlso Not IsManualMode AndAlso Not _has_managed_pair Then
                            _supply.DrawConductorGroupsAutoMode(_switchboards.Item(j))
                            _has_managed_pair = True
                        Else
                            _supply.DrawConductorGroups(_switchboards.Item(j))
                        End If
                    End If


                Next
                _drawing_conductor = False
            End If
        End Sub
        ''' <summary>
        ''' _supplies, _switchboards and _supplies_indices are read with the same j, so they must
        ''' stay aligned slot for slot.
        ''' </summary>
        Protected Function _obtain_managed_pairs_internal(_manager As LayoutOM, Optional _unmanaged As Boolean = False) As List(Of Triplet)
            Dim pairs As New List(Of Triplet)
            For j As Integer = 0 To _supplies.Length - 1
                Dim upstream_db As LayoutOM, _supply As LayoutOM = _supplies.Item(j)
                If _supply IsNot Nothing AndAlso TypeOf _supply IsNot SingleSourceOM Then
                    ' An extension board is matched against _manager through its upstream board
                    ' rather than through itself.
                    If _supply._acting_extension Then
                        upstream_db = CType(CType(_supply, ExtensionBoardOM)._obtain_upstream_db(), LayoutOM)
                    Else
                        upstream_db = _supply
                    End If
                    ' _unmanaged inverts the filter: it keeps the supplies that are not fed from
                    ' _manager, or all of them when managed conductors are off.
                    If Not _unmanaged AndAlso upstream_db Is _manager AndAlso _condition_for_managed_conductors() Then
                        pairs.Add(New Triplet(_supply, _switchboards.Item(j), _supplies_indices(j)))
                    ElseIf _unmanaged AndAlso (upstream_db IsNot _manager OrElse Not _condition_for_managed_conductors()) Then
                        pairs.Add(New Triplet(_supply, _switchboards.Item(j), _supplies_indices(j)))
                    End If
                End If
            Next
            ' List.Sort is not stable, so pairs with equal _index may come out in any order.
            pairs.Sort(Function(x, y)
                           If x._index < y._index Then
                               Return -1
                           ElseIf x._index = y._index Then
                               Return 0
                           Else
                               Return 1
                           End If
                       End Function)
            Return pairs

        End Function

        Public Function _obtain_managed_pairs_from_right(_manager As LayoutOM, Optional _unmanaged As Boolean = False) As List(Of Triplet) Implements SwitchBoardOM._obtain_managed_pairs_from_right
            Dim pairs As List(Of Triplet) = _obtain_managed_pairs_internal(_manager, _unmanaged)
            Dim _next As SwitchBoardOM = _get_active_next()
            If _next IsNot Nothing Then
                pairs.AddRange(_next._obtain_managed_pairs_from_right(_manager, _unmanaged))
            End If
            Return pairs
        End Function
        ''' <summary>
        ''' The result runs from the furthest-left board to this one, because the previous chain is
        ''' collected before this board's own pairs.
        ''' </summary>
        Public Function _obtain_managed_pairs_from_left(_manager As LayoutOM, Optional _unmanaged As Boolean = False) As List(Of Triplet) Implements SwitchBoardOM._obtain_managed_pairs_from_left
            Dim pairs As New List(Of Triplet)
            Dim _previous As SwitchBoardOM = _get_active_previous()
            If _previous IsNot Nothing Then
                pairs.AddRange(_previous._obtain_managed_pairs_from_left(_manager, _unmanaged))
            End If
            pairs.AddRange(_obtain_managed_pairs_internal(_manager, _unmanaged))
            Return pairs
        End Function

        ''' <summary>
        ''' The previous boards are listed first, then this board, then the boards to its right.
        ''' This board is gathered through the right-hand walk, so it appears once.
        ''' </summary>
        Public Function _obtain_managed_pairs(_manager As LayoutOM, Optional _unmanaged As Boolean = False) As List(Of Triplet)
            Dim pairs As New List(Of Triplet)
            Dim _previous As SwitchBoardOM = _get_active_previous()
            If _previous IsNot Nothing Then
                pairs.AddRange(_previous._obtain_managed_pairs_from_left(_manager, _unmanaged))
            End If
            pairs.AddRange(_obtain_managed_pairs_from_right(_manager, _unmanaged))
            Return pairs
        End Function
        Protected Function _obtain_pairs_internal() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs_internal
            Dim pairs As New List(Of Triplet)
            Dim bb As CircuitOM
            For j As Integer = 0 To _switchboards.Length - 1
                If _switchboards.Item(j) IsNot Nothing Then

                    bb = _supplies.Item(j)
                    Dim db As SwitchBoardOM = TryCast(bb, SwitchBoardOM)
                    ' When a supply is itself a switchboard, the pair uses its active switchboard.
                    If db IsNot Nothing Then
                        bb = db.ActiveSwitchboard
                    End If

                    ' Managed pairs are drawn in auto mode elsewhere, so they are listed here only
                    ' in manual mode.
                    If Not _is_managed_pair(bb, j) OrElse IsManualMode Then
                        If TypeOf bb IsNot SingleSourceOM AndAlso bb IsNot Nothing Then
                            pairs.Add(New Triplet(bb, Me, _supplies_indices(j)))
                        End If
                    End If
                End If
            Next

            ' A reversed layout flips the pair order. A single pair needs no change.
            If Internal._determine_if_reversed_layout AndAlso pairs.Count > 1 Then
                pairs.Reverse()
            End If
            Return pairs
        End Function

        Public Function _obtain_pairs_from_right() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs_from_right
            Dim pairs As List(Of Triplet) = _obtain_pairs_internal()
            Dim _next As SwitchBoardOM = _get_active_next()
            If _next IsNot Nothing Then
                pairs.AddRange(_next._obtain_pairs_from_right())
            End If
            Return pairs
        End Function
        Public Function _obtain_pairs_from_left() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs_from_left
            Dim pairs As New List(Of Triplet)
            Dim _previous As SwitchBoardOM = _get_active_previous()
            If _previous IsNot Nothing Then
                pairs.AddRange(_previous._obtain_pairs_from_left())
            End If
            pairs.AddRange(_obtain_pairs_internal())
            Return pairs
        End Function

        Protected Function _obtain_pairs() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs
            Dim pairs As New List(Of Triplet)
            Dim _previous As SwitchBoardOM = _get_active_previous()
            If _previous IsNot Nothing Then
                pairs.AddRange(_previous._obtain_pairs_from_left())
            End If
            pairs.AddRange(_obtain_pairs_from_right())
            Return pairs
        End Function

        Protected Function _check_that_padding_should_not_change(_pairs As List(Of Triplet)) As Boolean
            ' The result is True only when there is exactly one pair and it already has a padding.
            ' Zero pairs or several pairs give False.
            If _pairs.Count = 1 Then
                If ConductorPadding(_pairs(0)._supply, _pairs(0)._index) Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Function

    End Class
End Namespace
