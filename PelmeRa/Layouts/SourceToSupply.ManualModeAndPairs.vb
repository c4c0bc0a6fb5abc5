' Ties this switchboard to the other boards in its linked chain and set. Redrawing is handed to
' the active board of the set. Preparing for presentation mode registers a copy of every linked
' board. Manual mode and conductor-redraw requests travel recursively to the previous or next
' active neighbour. The class also installs a new DC or AC power supply at the end of the board,
' disposes downstream circuits with groups first, and gathers Triplet pairs across the whole chain
' in left-to-right order. The flags `_active_switchboard` and `_setting_manual_mode` decide which
' board acts when a call reaches several boards.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports Wintellect.PowerCollections

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        ''' <summary>
        ''' A board that is not the active one does no work itself and forwards the call to the
        ''' active board found by `_retrieve_active_switchboard`; if none is found, nothing is
        ''' redrawn.
        ''' </summary>
        Protected Overrides Sub _redocument_figures()
            If Not _active_switchboard Then
                Dim _active As SourceToSupply(Of SourceType, ContainerType) = _retrieve_active_switchboard()
                If _active IsNot Nothing Then
                    _active._redocument_figures()
                End If
            Else
                _check_undo()
                MyBase._redocument_figures()
                ' Once the base figures are redone, each supply is restored individually.
                For Each _supply As GroupOM In Supplies
                    ' A supply with no Supply figure is restored as a group. Otherwise only its
                    ' Supply figure is restored.
                    If _supply.Supply Is Nothing Then
                        _restore_figure_internal(_supply)
                    Else
                        _restore_figure_internal(_supply.Supply)
                    End If
                Next
            End If
        End Sub


        ''' <summary>
        ''' After the base preparation, a copy of each other linked board and of the next and
        ''' previous neighbours is registered with the root container. The `_has_presentation_mode`
        ''' check means a board that is both in the list and a neighbour is copied only once. This
        ''' board is skipped each time.
        ''' </summary>
        Public Overrides Sub _prepare_for_presentation_mode()
            MyBase._prepare_for_presentation_mode()
            Dim root_container = _obtain_root_container()
            For j As Integer = 0 To _switchboards.Length - 1 : Dim _switchboard As Object = _switchboards.Item(j)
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

        ''' <summary>
        ''' Side one is sized to the number of atoms and side two to the number of supplies.
        ''' </summary>
        Protected Sub Size()
            _check_undo()
            Internal._resize(Atoms.Length, FeederSide.One)
            Internal._resize(_supplies.Length, FeederSide.Two)
        End Sub

        ''' <summary>
        ''' Builds a new `SingleSource` at `_bottom`, fills its supply tree node with fixed DC or
        ''' generator defaults, runs the special-device handlers, installs it and labels it with the
        ''' node's description.
        ''' </summary>
        Public Function InstallPowerSupplyLast(root_container As RootContainer, type As Integer, Optional _special_treatment As Boolean = False, Optional dc As Boolean = False, Optional _undo_active As Boolean = True) As SingleSource Implements SwitchBoardOM.InstallPowerSupplyLast
            Dim k As Integer
            _check_undo()
            Dim supply_symbol_name As String
            k = CType(Me, SwitchBoardOM).Switchboards.IndexOf(Me)
            ' The step runs only when this board is found in its own Switchboards list and has no
            ' switch at that index. In that case a `ClosedSwitch` in the internal pen colour is
            ' placed there.
            If k >= 0 Then
                If Not Internal._find_switch_any(k) Then
                    CType(Me, BaseOM).Internal._replace_existing_switch(k, New ClosedSwitch(CType(CType(Me, BaseOM).Internal, MultiPowerSource).PenColor))
                    ' `_undo_active` is cleared for the Regrow call and then put back, so the
                    ' board's undo setting is the same afterwards.
                    Dim _save_undo_status As Boolean = Me._undo_active
                    Me._undo_active = False

                    CType(Me, ExposedLayoutOM).Regrow()
                    Me._undo_active = _save_undo_status
                End If
            End If
            ' The `dc` flag alone picks the default symbol name. That name is stored on the node
            ' below as `SupplySymbolName`.
            If dc = True Then
                supply_symbol_name = DefaultSymbols.GetDefaultSymbolName(100000012)
            Else
                supply_symbol_name = DefaultSymbols.GetDefaultSymbolName(100000010)
            End If
            Dim _supply_difussion As New SingleSource(supply_symbol_name, _bottom)
            _supply_difussion.Phase = Phase
            _supply_difussion.Source.Layer = Layer
            Dim supply_node As supply
            ' With no Supply figure on the active supply, a fresh node is created with the board's
            ' distribution-board type. Otherwise the active supply's existing node is reused, and
            ' its values are overwritten by the assignments that follow.
            If _active_supply._val.Supply Is Nothing Then
                supply_node = New supply
                supply_node.type = CType(TreeNode, DistributionBoard).type
            Else
                supply_node = CType(_obtain_supply_node(_active_supply._val.Supply.TreeNode), supply)
            End If
            supply_node.SupplySymbolName = supply_symbol_name

            ' The node and the new figure point at each other through `ExtendedTag` and
            ' `TreeNode`.
            supply_node.ExtendedTag = _supply_difussion
            _supply_difussion.TreeNode = supply_node
            supply_node.type = type
            ' The DC defaults give resistance only, since every reactance is set to 0, and power
            ' factor 1. The description is fixed English text whatever the language.
            If dc = True Then
                supply_node._TransformerDC = True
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
                ' The AC defaults describe a generator with equal transformer and load kVA and
                ' equal circuit and phase-neutral impedances.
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
                ' Only `lang` equal to "_en" gives the English description; any other value gives
                ' the Greek text.
                If lang = "_en" Then
                    supply_node._description = "Generator"

                Else
                    supply_node._description = "Γεννήτρια"
                End If
                ' `type` 1 selects one image and every other value selects the other. The DC
                ' branch ignores `type` when choosing the image.
                If type = 1 Then
                    supply_node.ImageIndex = 57
                Else
                    supply_node.ImageIndex = 35
                End If
            End If
            supply_node.SelectedImageIndex = supply_node.ImageIndex

            CType(_supply_difussion.TreeNode, supply).Description = supply_node._description

            _supply_difussion._handle_special_device_one()
            _supply_difussion._handle_special_device_two()
            _supply_difussion._handle_special_device_three()
            _supply_difussion._handle_special_device_four()

            InstallPowerSupply(_supply_difussion, root_container, 0)
            _supply_difussion.Internal._general_label(CType(_supply_difussion.TreeNode, supply).Description)
            ' The caller's undo setting is applied to the returned supply only after installation
            ' and labelling.
            _supply_difussion._undo_active = _undo_active
            Return _supply_difussion
        End Function

        ''' <summary>
        ''' Recurses leftward through active previous boards, setting each one's manual mode; this
        ''' board's own value is left unchanged. For a chain A-B-C called on C, B is set and then A,
        ''' and the walk stops when no previous board exists.
        ''' </summary>
        Public Sub _apply_manual_mode_to_left(_value As Boolean) Implements SwitchBoardOM._apply_manual_mode_to_left
            Dim _left As SwitchBoardOM = _get_active_previous()
            If _left IsNot Nothing Then
                _left.IsManualModeInternal = _value
                _left._apply_manual_mode_to_left(_value)
            End If
        End Sub
        ''' <summary>
        ''' Mirror of the leftward walk: every active board to the right is set, and this one is
        ''' not.
        ''' </summary>
        Public Sub _apply_manual_mode_to_right(_value As Boolean) Implements SwitchBoardOM._apply_manual_mode_to_right
            Dim _right As SwitchBoardOM = _get_active_next()
            If _right IsNot Nothing Then
                _right.IsManualModeInternal = _value
                _right._apply_manual_mode_to_right(_value)
            End If
        End Sub

        ''' <summary>
        ''' The getter reads the base `IsManualMode`.
        ''' </summary>
        Public Shadows Property IsManualModeInternal As Boolean Implements SwitchBoardOM.IsManualModeInternal
            Get
                Return MyBase.IsManualMode
            End Get
            Set(value As Boolean)
                ' Broadcast applies when not copying, not already inside a broadcast, and the set
                ' has actual modules. In that case only the active board acts, forwarding the
                ' value to each board in `_switchboards` while `_setting_manual_mode` is raised; a
                ' non-active board ignores the value. Because of the raised flag, a re-entrant set
                ' on this board during the loop falls through to the base setter instead of
                ' looping again.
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


        ''' <summary>
        ''' Null atoms are skipped and the rest are split in two. GroupOM atoms go into an ordered
        ''' set, which collapses duplicates; all other atoms go into a list. Both collections are
        ''' filled before any Dispose call. Groups are disposed first, skipping any whose disposal
        ''' has already begun, and then the non-group circuits.
        ''' </summary>
        Protected Overrides Sub _dispose_downstream_circuits()
            Dim _group_array As New List(Of CircuitOM)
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

            For k = 0 To _switchboard_array.Count - 1
                If Not CType(_switchboard_array.Item(k), GroupOM).BegunDispose Then
                    _switchboard_array.Item(k).Dispose()
                End If
            Next

            For Each _obj In _group_array
                _obj.Dispose()
            Next
        End Sub

        ''' <summary>
        ''' `_inclusive` only affects this board. The recursive call uses the default True, so every
        ''' active board to the left raises its conductor event.
        ''' </summary>
        Public Sub _raise_draw_conductor_from_left(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._raise_draw_conductor_from_left
            Dim _left As SwitchBoardOM = _get_active_previous()
            If _inclusive Then
                RaiseDrawConductorForSelf()
            End If
            If _left IsNot Nothing Then
                _left._raise_draw_conductor_from_left()
            End If
        End Sub
        ''' <summary>
        ''' Same as the leftward version but walks the next neighbours.
        ''' </summary>
        Public Sub _raise_draw_conductor_from_right(Optional _inclusive As Boolean = True) Implements SwitchBoardOM._raise_draw_conductor_from_right
            Dim _right As SwitchBoardOM = _get_active_next()
            If _inclusive Then
                RaiseDrawConductorForSelf()
            End If
            If _right IsNot Nothing Then
                _right._raise_draw_conductor_from_right()
            End If
        End Sub
        ''' <summary>
        ''' Returns False for every supply.
        ''' </summary>
        Protected Function _condition_not_to_draw_conductor_for_presentation_mode(_supply As CircuitOM) As Boolean
            Return False
        End Function
        ''' <summary>
        ''' Recursing before adding its own pairs puts the leftmost board's pairs first. For A-B-C
        ''' called on C, the order is A, B, C.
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
        ''' Joins everything left of this board with this board and everything to its right. For
        ''' A-B-C called on B, the result runs A, B, C.
        ''' </summary>
        Public Function _obtain_managed_pairs(_manager As LayoutOM, Optional _unmanaged As Boolean = False) As List(Of Triplet) Implements Primitives.SwitchBoardOM._obtain_managed_pairs
            Dim pairs As New List(Of Triplet)
            Dim _previous As SwitchBoardOM = _get_active_previous()
            If _previous IsNot Nothing Then
                pairs.AddRange(_previous._obtain_managed_pairs_from_left(_manager, _unmanaged))
            End If
            pairs.AddRange(_obtain_managed_pairs_from_right(_manager, _unmanaged))
            Return pairs
        End Function

        ''' <summary>
        ''' This board's pairs come first and each next board's pairs are appended. For A-B-C called
        ''' on A, the order is A, B, C.
        ''' </summary>
        Public Function _obtain_pairs_from_right() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs_from_right
            Dim pairs As List(Of Triplet) = _obtain_pairs_internal()
            Dim _next As SwitchBoardOM = _get_active_next()
            If _next IsNot Nothing Then
                pairs.AddRange(_next._obtain_pairs_from_right())
            End If
            Return pairs
        End Function
        ''' <summary>
        ''' Unmanaged counterpart of the managed leftward walk, in the same left-to-right order
        ''' ending with this board.
        ''' </summary>
        Public Function _obtain_pairs_from_left() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs_from_left
            Dim pairs As New List(Of Triplet)
            Dim _previous As SwitchBoardOM = _get_active_previous()
            If _previous IsNot Nothing Then
                pairs.AddRange(_previous._obtain_pairs_from_left())
            End If
            pairs.AddRange(_obtain_pairs_internal())
            Return pairs
        End Function

        ''' <summary>
        ''' Full chain in left-to-right order: previous boards via the leftward walk, then this
        ''' board and its right side via `_obtain_pairs_from_right`.
        ''' </summary>
        Protected Function _obtain_pairs() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs
            Dim pairs As New List(Of Triplet)
            Dim _previous As SwitchBoardOM = _get_active_previous()
            If _previous IsNot Nothing Then
                pairs.AddRange(_previous._obtain_pairs_from_left())
            End If
            pairs.AddRange(_obtain_pairs_from_right())
            Return pairs
        End Function

    End Class
End Namespace
