Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements.Functions
Imports PelmeRa.Groups
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports Wintellect.PowerCollections

Namespace Layouts
<Serializable()> _
Partial Public Class SourceToSupply(Of SourceType As {New, Class, FeederOM}, _
    ContainerType As {New, BasicContainer(Of CircuitOM)})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements SwitchBoardOM
    Implements ISerializable
#Region "Presentation mode"
    Protected Sub _prepare_supplies_for_presentation_mode()
        Dim _root_container = _obtain_root_container()
        For Each _supply In _supplies
            If _supply IsNot Nothing Then
                If Not _root_container._has_presentation_mode(_supply) Then
                    _root_container._add_presentation_mode(_supply, _get_copy(_supply))
                End If
            End If
        Next
    End Sub
    Overrides Sub _prepare_for_presentation_mode()
        MyBase._prepare_for_presentation_mode()
        'if there is one more downstream board I need it
        Dim _root_container = _obtain_root_container()
        For _index As Integer = 0 To _switchboards.Length - 1
            Dim _next = _switchboards(_index)
            ' Boards already registered, and this board itself, are skipped. A board that appears
            ' in _switchboards and also as next or previous is copied only once.
            If _next IsNot Nothing And _next IsNot Me Then
                If Not _root_container._has_presentation_mode(_next) Then
                    _root_container._add_presentation_mode(_next, _get_copy(_next))
                End If
            End If
        Next
        If _switchboard_next._val IsNot Nothing And _switchboard_next._val IsNot Me Then
            If Not _root_container._has_presentation_mode(_switchboard_next._val) Then
                _root_container._add_presentation_mode(_switchboard_next._val, _get_copy(_switchboard_next._val))
            End If
        End If
        If _switchboard_previous._val IsNot Nothing And _switchboard_previous._val IsNot Me Then
            If Not _root_container._has_presentation_mode(_switchboard_previous._val) Then
                _root_container._add_presentation_mode(_switchboard_previous._val, _get_copy(_switchboard_previous._val))
            End If

        End If
        ' Supplies are registered after the boards, again only when they have no copy yet.
        _prepare_supplies_for_presentation_mode()
    End Sub
#End Region
#Region "Size"
    'without the +1, it is appropriate for that class
    Protected Sub Size()
        _check_undo()
        ' Atoms size feeder side One and supplies size feeder side Two.
        Internal._resize(Atoms.Length, FeederSide.One)
        Internal._resize(_supplies.Length, FeederSide.Two)
    End Sub
    Protected Sub _initialize_supplies_indices_array()
        _check_undo()
        If Not Me._single_ph Then
            ' Three-phase boards keep one index slot per phase, so 3 slots, and single-phase
            ' boards keep 1. Any existing indices are discarded.
            _supplies_indices = CType(Array.CreateInstance(GetType(Object), 3), Object())
        Else
            _supplies_indices = CType(Array.CreateInstance(GetType(Object), 1), Object())
        End If
    End Sub
#End Region
    ''' <summary>
    ''' A supply_index of -1 means no index is given.
    ''' </summary>
    Protected Sub _make_active_supply(ByVal supply As CircuitOM, Optional ByVal supply_index As Integer = -1)
        _check_undo()
        _active_supply._val = supply
        _active_supply_index._val = supply_index
    End Sub
    Protected Function _obtain_single_ph_supply_node(ByVal _supply As supply) As TreeNode
        Dim _node As TreeNode = Nothing
        _obtain_tree_view.NeedCopySupply(_supply, _node)
        Return _node
    End Function
    Protected Function _obtain_three_ph_supply_node(ByVal _supply As supply) As TreeNode
        Dim _node As TreeNode = Nothing
        _obtain_tree_view.NeedCopySupply(_supply, _node)
        Return _node
    End Function
    Protected Function _obtain_supply_node(ByVal _supply As supply) As Object
        If _single_ph Then
            Return _obtain_single_ph_supply_node(_supply)
        Else
            Return _obtain_three_ph_supply_node(_supply)
        End If
    End Function

#Region "Management of supplyies"
    'specify if a generator
    Public Sub InstallPowerSupplyLast(ByVal root_container As RootContainer, ByVal type As Integer, _
                                    Optional ByVal _special_treatment As Boolean = False, Optional ByVal dc As Boolean = False, _
                                    Optional ByVal _undo_active As Boolean = True)
        _check_undo()
        Dim input_sub_type As String
        ' The dc flag picks the battery symbol and battery defaults. Otherwise the generator
        ' defaults are used.
        If dc Then
            input_sub_type = DefaultSymbols.GetDefaultSymbolName(CStr(100000012))
        Else
            input_sub_type = DefaultSymbols.GetDefaultSymbolName(CStr(100000010))
        End If
        Dim _supply As New SingleSource(input_sub_type, _bottom)
        _supply.Phase = Me.Phase
        _supply.Source.Layer = Layer
        ' The new node is copied from the active supply's tree node, so an active supply must be
        ' set before this call.
        Dim _node = CType(_obtain_supply_node(_active_supply._val.Supply.TreeNode), supply)
        _node.SupplySymbolName = input_sub_type
        _node.ExtendedTag = _supply
        _supply.TreeNode = _node
        _node.type = type
        If dc Then
            _node._TransformerDC = True
            _node._DC_Ikm = 1.5
            _node.Text = "Battery"
            _node._description = "DC Source (Battery)"
            _node.ImageIndex = 99
            _node.SelectedImageIndex = 99
            _node.VoltDropSetting = 1
            _node.Xe_circuit = 0
            _node.Xe_earth = 0
            _node.pf1 = 1
            _node.pf2 = 1
            _node._UseHVProtection = False
        Else
            _node._VELROTEC_supply_method_index = 5
            _node.VoltDropSetting = 1
            _node.TransformerKVA = 500
            _node.GeneratorImpedance = 30
            _node.GeneratorImpedanceZeroSequence = 6
            ' The currents are stored divided by 1000, for example 2400.03 / 1000 = 2.40003 and
            ' 3272.8 / 1000 = 3.2728.
            _node.imax1 = 2400.03 / 1000
            _node.imax2 = 3272.8 / 1000
            _node.pf1 = 0.9
            _node.pf2 = 0.9
            _node.Re_circuit = 0.08625
            _node.Xe_circuit = 0.04177
            _node.Re_earth = 0.06325
            _node.Xe_earth = 0.03063
            _node._UseHVProtection = False
            ' Any language other than "_en" gets the Greek description.
            If lang = "_en" Then
                _node._description = "Generator"
            Else
                _node._description = "Γεννήτρια"
            End If
            ' A type of 1 selects image 57, and any other type selects 35.
            If type = 1 Then
                _node.ImageIndex = 57
            Else
                _node.ImageIndex = 35
            End If
        End If
        ' For generators this is the only place the selected image is set. For batteries it
        ' repeats the value 99.
        _node.SelectedImageIndex = _node.ImageIndex
        CType(_supply.TreeNode, supply).Description = _node._description
        _supply._handle_special_device_one()
        _supply._handle_special_device_two()
        _supply._handle_special_device_three()
        _supply._handle_special_device_four()
        ' The supply is installed at index 0 and labelled only afterwards, using the description
        ' set above.
        InstallPowerSupply(_supply, root_container, 0, Nothing)
        _supply.Internal._general_label(CType(_supply.TreeNode, supply).Description)
        ' The undo setting is applied only after installation and labelling are complete.
        _supply._undo_active = _undo_active
    End Sub

#End Region
#Region "Manual mode"
    Public Sub _apply_manual_mode_to_left(ByVal _value As Boolean) Implements SwitchBoardOM._apply_manual_mode_to_left
        Dim _prev = _get_active_previous()
        ' The walk follows the active previous chain one board at a time, and each board sets its
        ' own value before passing it on.
        If _prev IsNot Nothing Then
            _prev.IsManualModeInternal = _value
            _prev._apply_manual_mode_to_left(_value)
        End If
    End Sub
    Public Sub _apply_manual_mode_to_right(ByVal _value As Boolean) Implements SwitchBoardOM._apply_manual_mode_to_right
        Dim _next = _get_active_next()
        If _next IsNot Nothing Then
            _next.IsManualModeInternal = _value
            _next._apply_manual_mode_to_right(_value)
        End If
    End Sub
    Public Property IsManualModeInternal() As Boolean Implements SwitchBoardOM.IsManualModeInternal
        Get
            Return MyBase.IsManualMode
        End Get
        Set(ByVal value As Boolean)
            ' Only the active switchboard passes the value on. It raises its own guard flag and
            ' then sets every board in _switchboards. A board whose own flag is down and that is
            ' not active ignores the set completely, so its base value stays unchanged.
            If Not _setting_manual_mode Then
                If _active_switchboard Then
                    _setting_manual_mode = True
                    For Each _next In _switchboards
                        CType(_next, SwitchBoardOM).IsManualModeInternal = value
                    Next
                    _setting_manual_mode = False
                End If
            Else
                MyBase.IsManualMode = value
            End If
        End Set
    End Property
    Overrides Property IsManualMode() As Boolean
        Set(ByVal value As Boolean)
            IsManualModeInternal = value
            _apply_manual_mode_to_left(value)
            _apply_manual_mode_to_right(value)
            ' This reads the stored value back, not the requested one. If the set at
            ' IsManualModeInternal was ignored, the delegate follows the old mode. In manual mode
            ' without Movement the delegate is left as it was.
            If IsManualMode AndAlso Movement Then
                _raise_draw_conductor_for_movement_preop = AddressOf _prepare_conductor_paddings
            ElseIf Not IsManualMode Then
                _raise_draw_conductor_for_movement_preop = AddressOf _do_nothing
            End If
        End Set
        Get
            Return MyBase.IsManualMode
        End Get
    End Property
    Protected Overrides Sub _dispose_downstream_circuits()
        'here we dispose of all atoms of the board
        Dim _list As New List(Of CircuitOM)
        ' Groups are collected in an OrderedSet, so a group held in several slots is disposed
        ' once. They are disposed in the set's sort order rather than in Atoms order.
        Dim _groups As New OrderedSet(Of CircuitOM)
        For _index As Integer = 0 To Atoms.Length - 1
            Dim _supply = Atoms(_index)
            If _supply IsNot Nothing Then
                If TypeOf (_supply) Is GroupOM Then
                    _groups.Add(_supply)
                Else
                    _list.Add(_supply)
                End If
            End If
        Next
        ' Groups are disposed before plain circuits. Both collections are filled before any
        ' disposal starts, so nothing is disposed while Atoms is being walked.
        For _index = 0 To _groups.Count - 1
            _groups(_index).Dispose()
        Next
        For Each _supply In _list
            _supply.Dispose()
        Next
    End Sub
#End Region
#Region "Drawing of conductors"
    Public Overrides Sub RaiseDrawConductorAbove(Optional ByVal force As Boolean = False)
        If _condition_to_raise_draw_conductor() Then
            MyBase.RaiseDrawConductorAbove(force)
        End If
    End Sub
    ''' <summary>
    ''' Used to raise the drawing of the conductor for the switchboard, useful for untethering that type of situations.
    ''' We plat specialy with the issue. Consider two switchboards to the left of the current circuit. Untether teh
    ''' activity on the left switchboard, left side and raise the activity on the current switchboard on the left side
    ''' while the top switchboards are not aware of the fact the conductors have to be redrawn. Eg lets suppose the three
    ''' switchboards are coupled so that one of them is root and that the current switchboard's rigth side is managed.This
    ''' sub might be used to cover such a situation. If untethered(closed) does not propagate to the right of the current
    ''' switchboard then the changes in the paddings will not be reflected on the top of the two left switchboards. We then 
    ''' should take into consideration the result of this sub, which of cource can be suppressed(left as optional).
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub _raise_draw_conductor_from_left(Optional ByVal _inclusive As Boolean = True)
        Dim _prev = _get_active_previous()
        If _inclusive Then
            RaiseDrawConductorForSelf()
        End If
        If _prev IsNot Nothing Then _prev._raise_draw_conductor_from_left(True)
    End Sub
    Public Sub _raise_draw_conductor_from_right(Optional ByVal _inclusive As Boolean = True)
        Dim _next = _get_active_next()
        If _inclusive Then
            RaiseDrawConductorForSelf()
        End If
        If _next IsNot Nothing Then _next._raise_draw_conductor_from_right(True)
    End Sub

    Protected Function _condition_not_to_draw_conductor_for_presentation_mode(ByVal _supply As CircuitOM) As Boolean
        Return False
    End Function
    Public Sub RaiseDrawConductorForSelf()
        ' The _drawing_conductor flag stops a nested call from drawing the same supplies again
        ' while this pass is running.
        If Not _drawing_conductor Then
            If _condition_to_raise_draw_conductor() Then
                _drawing_conductor = True
                Dim _managed_conductor_drawn As Boolean = False
                For _index As Integer = 0 To _supplies.Length - 1
                    Dim _supply = CType(_supplies(_index), LayoutOM)
                    If _supply IsNot Nothing AndAlso Not _supply.BegunDispose Then
                        If TypeOf _supply Is SingleSourceOM = False And _supply.Layer Is Layer Then
                            If Not _condition_not_to_draw_conductor_for_presentation_mode(_supply) Then
                                _check_undo()
                                'its' dealt with from the management part of the code
                                If _is_managed_pair(_supply, _index) AndAlso Not IsManualMode AndAlso Not _managed_conductor_drawn Then
                                    _supply.DrawConductorGroupsAutoMode(_switchboards(_index))
                                    _managed_conductor_drawn = True
                                Else
                                    _supply.DrawConductorGroups(_switchboards(_index))
                                End If
                            End If
                        End If
                    End If
                Next
                _drawing_conductor = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' returns a list of managed pairs. In case the _argument named managed is true then it returns the triplets based
    ''' on the condition for the consideration of a managed pair.
    ''' </summary>
    ''' <param name="_manager">the one acting as manager for the conductors</param>
    ''' <returns>list of managed pairs, based on the condition to be imposed for such functionality</returns>
    ''' <remarks>the condition for no managed pairs to be reported,from the current point of extension and up the switchboards
    ''' next to the manager.</remarks>
    Protected Function _obtain_managed_pairs_internal(ByVal _manager As LayoutOM, Optional ByVal _unmanaged As Boolean = False) As List(Of Triplet)
        Dim _supplies_pairs As New List(Of Triplet) 'it returns pair indices
        Dim _upstream_effective_supply As LayoutOM
        Dim _effective_supply As LayoutOM
        For _index As Integer = 0 To _supplies.Length - 1
            _effective_supply = CType(_supplies(_index), LayoutOM)
            If _effective_supply IsNot Nothing AndAlso Not TypeOf _effective_supply Is SingleSourceOM Then
                ' A supply acting as an extension is compared through its upstream board, so an
                ' extension of the manager counts as the manager itself.
                If _effective_supply._acting_extension Then
                    _upstream_effective_supply = CType(CType(_effective_supply, ExtensionBoardOM)._obtain_upstream_db(), LayoutOM)
                Else
                    _upstream_effective_supply = _effective_supply
                End If
                If Not _unmanaged Then
                    If _upstream_effective_supply Is _manager AndAlso _condition_for_managed_conductors() Then
                        _supplies_pairs.Add(New Triplet(_effective_supply, _switchboards(_index), _supplies_indices(_index)))
                    End If
                Else
                    ' With _unmanaged set this gives exactly the supplies left out when it is not
                    ' set. Both forms pick from the same supplies, skipping Nothing and single
                    ' sources.
                    If Not _upstream_effective_supply Is _manager Or Not _condition_for_managed_conductors() Then
                        _supplies_pairs.Add(New Triplet(_effective_supply, _switchboards(_index), _supplies_indices(_index)))
                    End If
                End If
            End If
        Next
        ' List.Sort is not stable. Entries with equal _index can come back in any order relative
        ' to each other.
        _supplies_pairs.Sort(Function(x, y)
                                 If x._index < y._index Then
                                     Return -1
                                 ElseIf x._index = y._index Then
                                     'ok, definitely it is a problem!but we allow ourselves the chance to free the switchboard although it may consists of groups
                                     'with the same grouping
                                     Return 0
                                 Else
                                     Return 1
                                 End If
                             End Function)
        Return _supplies_pairs
    End Function
    Function _obtain_managed_pairs_from_right(ByVal _manager As LayoutOM, Optional ByVal _unmanaged As Boolean = False) As List(Of Triplet)
        Dim _pairs As List(Of Triplet) = _obtain_managed_pairs_internal(_manager, _unmanaged)
        Dim _next = _get_active_next()
        ' The result lists this board's pairs first, then those of each board to the right in
        ' chain order. The chain of active next boards must end, or this recursion never returns.
        If _next IsNot Nothing Then
            _pairs.AddRange(_next._obtain_managed_pairs_from_right(_manager, _unmanaged))
        End If
        Return _pairs
    End Function
    ''' <summary>
    ''' By considering the current switchboard based on the internal arrangement connects the switcboards together
    ''' Eg. in case of triple switchboard with new object __ChunkTripleSwitchboard__ we may form pairs as follows.
    ''' The current switchboard with its upstream switchboard or its upstream switchboard with its own downstream one.
    ''' </summary>
    ''' <returns>pairs of the switchboards </returns>
    ''' <remarks></remarks>
    Function _obtain_managed_pairs(ByVal _manager As LayoutOM, Optional ByVal _unmanaged As Boolean = False) As List(Of Triplet)
        Dim _pairs = _obtain_managed_pairs_from_right(_manager, _unmanaged)
        Return _pairs
    End Function

    Protected Function _obtain_pairs_internal() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs_internal
        'retrieve only active supplies if double or triple switchboarda
        Dim _result As New List(Of Triplet)
        For _k As Integer = 0 To _switchboards.Length - 1
            'if i is 1 maximum we get it similar to the ones previous. If this part is overriden for example for the triple switchboard one, then the connections 0-1(center-left) are formed.
            If _switchboards(_k) IsNot Nothing Then
                Dim _supply = CType(_supplies(_k), CircuitOM)
                Dim _sbrd = TryCast(_supply, SwitchBoardOM)
                ' A supply that is itself a switchboard is replaced by its active switchboard, so
                ' the pair links to the board actually in use.
                If _sbrd IsNot Nothing Then
                    _supply = _sbrd.ActiveSwitchboard
                End If
                ' In manual mode managed pairs are kept as well, because no automatic pass will
                ' draw them.
                If Not _is_managed_pair(CType(_supply, LayoutOM), _k) OrElse IsManualMode Then
                    If TypeOf _supply Is SingleSourceOM = False Then
                        _result.Add(New Triplet(CType(_supply, LayoutOM), CType(Me, LayoutOM), _supplies_indices(_k)))
                    End If
                End If
            End If
        Next
        ' Reversed layouts reverse the order of the pairs. A single pair is left as it is.
        If Internal._determine_if_reversed_layout() AndAlso _result.Count > 1 Then
            _result.Reverse()
        End If
        Return _result
    End Function
    Protected Function _obtain_pairs() As List(Of Triplet) Implements SwitchBoardOM._obtain_pairs
        Dim _result As List(Of Triplet) = _obtain_pairs_internal()
        Dim _next = _get_active_next()
        If _next IsNot Nothing Then
            _result.AddRange(_next._obtain_pairs())
        End If
        Return _result
    End Function
    Protected Function _check_that_padding_should_not_change(ByVal _pairs As List(Of Triplet)) As Boolean
        ' This is true only when there is exactly one pair and a padding already exists for it. In
        ' that case the coupled arrangement keeps the existing padding and returns early.
        If _pairs.Count = 1 Then
            If ConductorPadding(CType(_pairs(0)._supply, CircuitOM), _pairs(0)._index) IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    Public Sub _handle_drawing_of_conductors_coupled_arrangement()
        _check_undo()
        Dim _pairs As List(Of Triplet) = _obtain_pairs()
        If _pairs.Count > 0 Then
            If _check_that_padding_should_not_change(_pairs) Then Return
            Dim _manager = LayoutManager
            Dim _extension = TryCast(LayoutManager, ExtensionBoardOM)
            Dim _upstream_index As Object = Nothing
            Dim _feeder_side As Object = Nothing
            Dim _supply As Object = Nothing
            ' An extension that is acting as one hands management to its upstream board, and the
            ' feeder side comes from _upstream_index. Otherwise the side is looked up from
            ' LayoutManagerFromIndex.
            If _extension IsNot Nothing Then
                If _extension._acting_extension Then
                    _manager = CType(_extension._obtain_upstream_db(), LayoutOM)
                    _extension._upstream_index(_supply, _upstream_index, _feeder_side)
                End If
            Else
                If _manager IsNot Nothing Then
                    _feeder_side = _manager._side(LayoutManagerFromIndex)
                End If
            End If
            If _manager IsNot Nothing Then
                Dim _expected_type As Type
                If _manager IsNot Nothing AndAlso _condition_for_managed_conductors() Then
                    _expected_type = _manager(_feeder_side).GetType()
                Else
                    _expected_type = T1.GetType()
                End If
                ' Bottom and Top feeders get horizontal paddings, Left and Right get vertical
                ' ones. Any other type gets no padding at all.
                Select Case _expected_type
                    Case GetType(Bottom)
                        _mgl(Of Bottom, Horizontal)._prepare_switchboards_conductor_paddings(_manager, _pairs, _manager.pX, _manager.pY, _manager.SwitchboardspX, _manager.SwitchboardspY, _manager.ModulespX, _manager.ModulespY, FeederSide.One)
                    Case GetType(Top)
                        _mgl(Of Top, Horizontal)._prepare_switchboards_conductor_paddings(_manager, _pairs, _manager.pX, _manager.pY, _manager.SwitchboardspX, _manager.SwitchboardspY, _manager.ModulespX, _manager.ModulespY, FeederSide.One)
                    Case GetType(Left)
                        _mgl(Of Left, Vertical)._prepare_switchboards_conductor_paddings(_manager, _pairs, _manager.pX, _manager.pY, _manager.SwitchboardspX, _manager.SwitchboardspY, _manager.ModulespX, _manager.ModulespY, FeederSide.One)
                    Case GetType(Right)
                        _mgl(Of Right, Vertical)._prepare_switchboards_conductor_paddings(_manager, _pairs, _manager.pX, _manager.pY, _manager.SwitchboardspX, _manager.SwitchboardspY, _manager.ModulespX, _manager.ModulespY, FeederSide.One)
                End Select
            End If
        End If
    End Sub
    Public Overloads Sub _prepare_conductor_paddings()
        ' Paddings are always computed by the central switchboard, whichever board in the chain
        ' asks for them.
        Dim _sbrd = _obtain_central_switchboard()
        If _sbrd IsNot Nothing Then
            _sbrd._handle_drawing_of_conductors_coupled_arrangement()
        End If
    End Sub
    Protected Shared Sub _do_nothing()
        'nothing to be done at all
    End Sub
    ''' <summary>
    ''' The delegate runs before the base redraw so that conductor paddings are ready when
    ''' conductors are drawn during movement. When not in manual mode it is _do_nothing.
    ''' </summary>
    Overloads Overrides Sub RaiseDrawConductorForMovement()
        _raise_draw_conductor_for_movement_preop()
        MyBase.RaiseDrawConductorForMovement()
    End Sub
    Overrides Sub _RaiseDrawConductor()
        ' Paddings come first, then this board is drawn once. The neighbours are called with
        ' _inclusive False so this board is not drawn twice, while each one further along still
        ' draws itself.
        _prepare_conductor_paddings()
        RaiseDrawConductorForSelf()
        _raise_draw_conductor_from_left(False)
        _raise_draw_conductor_from_right(False)
    End Sub
    Protected Function _is_managed_pair(ByVal _effective_supply As LayoutOM, ByVal _supply_index As Integer) As Boolean
        ' The managed list always comes from the central switchboard. It is rebuilt on every call
        ' by walking the whole chain to the right, so this costs one full walk per supply checked.
        ' A pair matches only when both the supply object and its phase index agree.
        Dim _list = _obtain_central_switchboard()._obtain_managed_pairs(LayoutManager, False)
        For Each i In _list
            If i._supply Is _effective_supply AndAlso i._index = _supplies_indices(_supply_index) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub _RaiseDrawConductorRestrictedForSelf()
        If Not _drawing_conductor Then
            If _condition_to_raise_draw_conductor() Then
                _drawing_conductor = True
                Dim _root_container = _obtain_root_container()
                Dim _displaced_dbs = _root_container._get_displaced_dbs()
                For _index As Integer = 0 To _supplies.Length - 1
                    Dim _supply = CType(_supplies(_index), LayoutOM)
                    If _supply IsNot Nothing Then
                        ' Displaced boards and managed pairs are left out of this restricted pass.
                        If Not _displaced_dbs.Contains(_supply) Then
                            If Not _is_managed_pair(_supply, _index) AndAlso Not _supply.BegunDispose Then
                                If Not _condition_not_to_draw_conductor_for_presentation_mode(_supply) Then
                                    If TypeOf _supply Is SingleSourceOM = False And _supply.Layer Is Layer Then
                                        _check_undo()
                                        If Not _supply.BegunDispose Then
                                            _supply.DrawConductorGroups(_switchboards(_index))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                _drawing_conductor = False
            End If
        End If
    End Sub

    Public Sub _RaiseDrawConductorRestricted()
        ' During movement, or while displacement redraw is disabled, this board is skipped but its
        ' neighbours are still redrawn.
        If Not Movement AndAlso Not DisableConductorsRedrawingForDisplacement Then
            _RaiseDrawConductorRestrictedForSelf()
        End If
        _raise_draw_conductor_from_left(False)
        _raise_draw_conductor_from_right(False)
    End Sub
#End Region
#Region "Untethered control"
    Protected Overloads Property UntetheredForSelf() As Boolean
        Get
            Return MyBase.Untethered
        End Get
        Set(ByVal value As Boolean)
            _check_undo()
            ' Every entry of _switchboards is cast to GroupOM. _post_untether runs only after all
            ' of them have been updated.
            For Each _supply As GroupOM In _switchboards
                _supply.UntetheredInternal = value
            Next
            _post_untether(value)
        End Set
    End Property
    Protected Sub _untethered_from_left(ByVal _value As Boolean, Optional ByVal _inclusive As Boolean = False) Implements SwitchBoardOM._untethered_from_left
        'me untethered matter
        If _inclusive Then
            UntetheredForSelf = _value
        End If
        'upwards last group
        Dim _prev = _get_active_previous()
        If _prev IsNot Nothing Then _prev._untethered_from_left(_value, True)
    End Sub

    Protected Sub _untethered_from_right(ByVal _value As Boolean, Optional ByVal _inclusive As Boolean = False) Implements SwitchBoardOM._untethered_from_right
        'me untethered matter
        If _inclusive Then
            UntetheredForSelf = _value
        End If
        Dim _next = _get_active_next()
        If _next IsNot Nothing Then _next._untethered_from_right(_value, True)
    End Sub
    Public Overrides Property Untethered() As Boolean
        Set(ByVal value As Boolean)
            _check_undo()
            ' From the active switchboard the left walk includes this board and the right walk
            ' excludes it, so this board is set exactly once. Any other board only changes its own
            ' internal flag.
            If _retrieve_active_switchboard() Is Me Then
                _untethered_from_left(value, True)
                _untethered_from_right(value, False)
            Else
                UntetheredInternal = value
            End If
        End Set
        Get
            Return MyBase.Untethered
        End Get
    End Property
#End Region
    Protected Overridable Sub _install_power_supply_post_op(ByVal supply As CircuitOM, ByVal _index As UInteger)
        Dim _circuit = CType(supply, LayoutOM)
        ' Nothing is redone while a circuit is being copied or several sources are being copied
        ' in.
        If Not _circuit.Copying AndAlso Not RootContainer.CopyingAddingMultiSources Then
            DeleteConductors()
            ' The flag is cleared before Regrow, so the regrow happens only once after leaving
            ' extension mode.
            If __formerly_extension Then
                __formerly_extension = False
                LayoutManager.Regrow()
            Else
                RaiseNeedLayout()
                RaiseDrawConductorAbove(False)
            End If
            ' In manual mode the paddings are prepared here before the redraw, because no
            ' automatic pass will prepare them.
            If IsManualMode Then
                _prepare_conductor_paddings()
                RaiseDrawConductor()
            End If
        End If
    End Sub
End Class
End Namespace
