Imports ElectricalOMCommon
Imports Algo = PelmeRa.Algorithms
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Layouts.Spanners
Imports Wintellect.PowerCollections
Imports ElectricalOMCommon.Primitives

Namespace Layouts

    <Serializable()> _
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, System.Runtime.Serialization.ISerializable

        ''' <summary>
        ''' Builds a bottom-side single source with preset values and installs it in the first
        ''' available slot. _undo_active is applied only after installation.
        ''' </summary>
        Public Sub InstallPowerSupplyLast(ByVal root_container As RootContainer, ByVal type As Integer, Optional ByVal _special_treatment As Boolean = False, Optional ByVal dc As Boolean = False, Optional ByVal _undo_active As Boolean = True)
            _check_undo()
            Dim ss As SingleSource
            Dim symbol_name As String

            If dc Then
                symbol_name = DefaultSymbols.GetDefaultSymbolName(CStr(100000012))
            Else
                symbol_name = DefaultSymbols.GetDefaultSymbolName(CStr(100000010))
            End If
            ss = New SingleSource(symbol_name, Algo._bottom)

            ss.Phase = Me.Phase

            With ss.Source
                .Layer = Me.Layer
            End With

            Dim supply As supply
            ' Requires an active supply; its tree node is the base for the new supply node.
            supply = _obtain_supply_node(_active_supply._val.Supply.TreeNode)
            With supply
                .SupplySymbolName = symbol_name

                .ExtendedTag = ss
            End With
            ' The node and the source point at each other, through ExtendedTag and TreeNode.
            ss.TreeNode = supply
            supply.type = type
            If dc Then
                With supply
                    ._TransformerDC = True
                    ._DC_Ikm = 1.5
                    .Text = "Battery"
                End With
                supply._description = "DC Source (Battery)"
                With supply
                    .ImageIndex = 99
                    .SelectedImageIndex = 99
                    .VoltDropSetting = 1
                    .Xe_circuit = 0
                    .Xe_earth = 0
                    .pf1 = 1
                    .pf2 = 1
                    ._UseHVProtection = False
                End With
            Else
                ' AC defaults; both power factors start at 0.9, where DC uses 1.
                With supply
                    ._VELROTEC_supply_method_index = 5
                    .VoltDropSetting = 1
                    .TransformerKVA = 500
                    .GeneratorImpedance = 30
                    .GeneratorImpedanceZeroSequence = 6
                    .imax1 = 2.40003
                    .imax2 = 3.2728
                    .pf1 = 0.9
                    .pf2 = 0.9
                    .Re_circuit = 0.08625
                    .Xe_circuit = 0.04177
                    .Re_earth = 0.06325
                    .Xe_earth = 0.03063
                    ._UseHVProtection = False
                End With
                ' Only the "_en" language gets the English text; every other language gets the
                ' fixed character sequence.
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    supply._description = "Generator"
                Else
                    supply._description = ChrW(915) & _
                                          ChrW(949) & _
                                          ChrW(957) & _
                                          ChrW(957) & _
                                          ChrW(942) & _
                                          ChrW(964) & _
                                          ChrW(961) & _
                                          ChrW(953) & _
                                          ChrW(945)
                End If
                ' Type 1 uses image 57, and any other type uses 35.
                If type = 1 Then
                    supply.ImageIndex = 57
                Else
                    supply.ImageIndex = 35
                End If

            End If
            supply.SelectedImageIndex = supply.ImageIndex
            ' The label added after installation reads this Description.
            DirectCast(ss.TreeNode, supply).Description = supply._description
            ss._handle_special_device_one()
            ss._handle_special_device_two()
            ss._handle_special_device_three()
            ss._handle_special_device_four()
            ' The from index is 0 and no target slot is given, so the slot scan decides the
            ' position.
            Me.InstallPowerSupply(ss, root_container, 0)
            ss.Internal._general_label(DirectCast(ss.TreeNode, supply).Description)
            ss._undo_active = _undo_active
        End Sub
        ''' <summary>
        ''' Recursion stops at the first board with no active previous neighbour.
        ''' </summary>
        Public Sub _apply_manual_mode_to_left(ByVal _value As Boolean)
            Dim _left As SwitchBoardOM
            _left = _get_active_previous()
            If Not _left Is Nothing Then
                _left.IsManualModeInternal = _value
                _left._apply_manual_mode_to_left(_value)
            End If
        End Sub
        Public Sub _apply_manual_mode_to_right(ByVal _value As Boolean)
            Dim _right As SwitchBoardOM
            _right = _get_active_next()
            If Not _right Is Nothing Then
                _right.IsManualModeInternal = _value
                _right._apply_manual_mode_to_right(_value)
            End If
        End Sub

        ''' <summary>
        ''' The base value is written only while _setting_manual_mode is set. The active board sets
        ''' the flag and pushes the value to every entry of _switchboards. A call that arrives with
        ''' the flag clear on a board that is not active changes nothing.
        ''' </summary>
        Public Property IsManualModeInternal() As Boolean Implements SwitchBoardOM.IsManualModeInternal
            Get
                Return MyBase.IsManualMode
            End Get
            Set(ByVal value As Boolean)
                Dim switchboard As SwitchBoardOM
                If Not _setting_manual_mode Then
                    If _active_switchboard Then
                        _setting_manual_mode = True
                        For Each switchboard In _switchboards
                            switchboard.IsManualModeInternal = value
                        Next
                        _setting_manual_mode = False
                    End If
                Else
                    MyBase.IsManualMode = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Sets this board, then every active neighbour to the left and to the right. After that it
        ''' swaps the movement pre-op: manual mode during Movement prepares paddings, and automatic
        ''' mode does nothing. Manual mode without Movement leaves the previous delegate in place.
        ''' </summary>
        Public Overrides Property IsManualMode() As Boolean
            Get
                Return MyBase.IsManualMode
            End Get
            Set(ByVal value As Boolean)
                IsManualModeInternal = value
                _apply_manual_mode_to_left(value)
                _apply_manual_mode_to_right(value)
                If IsManualMode AndAlso Movement Then
                    _raise_draw_conductor_for_movement_preop = New raiseDrawConductorForMovementPreop(AddressOf _prepare_conductor_paddings)
                ElseIf Not IsManualMode Then
                    _raise_draw_conductor_for_movement_preop = New raiseDrawConductorForMovementPreop(AddressOf _do_nothing)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Groups are disposed before plain circuits. OrderedSet keeps its items sorted, so groups
        ''' go in sort order rather than atom order, and a group found twice is disposed once. The
        ''' plain list keeps duplicates. Null atoms are skipped.
        ''' </summary>
        Protected Overrides Sub _dispose_downstream_circuits()
            Dim _eos As New List(Of CircuitOM)
            Dim _gows As New OrderedSet(Of CircuitOM)
            Dim o As CircuitOM
            For i As Integer = 0 To Atoms.Length - 1
                o = Atoms(i)
                If Not o Is Nothing Then
                    If TypeOf o Is GroupOM Then
                        _gows.Add(o)
                    Else
                        _eos.Add(o)
                    End If
                End If
            Next i
            For i As Integer = 0 To _gows.Count - 1
                _gows(i).Dispose()
            Next i
            For Each eo As CircuitOM In _eos
                eo.Dispose()
            Next
        End Sub

        Public Overrides Sub RaiseDrawConductorAbove(Optional ByVal force As Boolean = False)
            If _condition_to_raise_draw_conductor() Then
                MyBase.RaiseDrawConductorAbove(force)
            End If
        End Sub

        ''' <summary>
        ''' Recursive calls keep the default True, so every board to the left draws itself. Only the
        ''' caller can skip itself.
        ''' </summary>
        Public Sub _raise_draw_conductor_from_left(Optional ByVal _inclusive As Boolean = True)
            Dim _left As SwitchBoardOM
            _left = _get_active_previous()
            If _inclusive Then RaiseDrawConductorForSelf()
            If Not _left Is Nothing Then _left._raise_draw_conductor_from_left()
        End Sub
        Public Sub _raise_draw_conductor_from_right(Optional ByVal _inclusive As Boolean = True)
            Dim _right As SwitchBoardOM
            _right = _get_active_next()
            If _inclusive Then RaiseDrawConductorForSelf()
            If Not _right Is Nothing Then _right._raise_draw_conductor_from_right()
        End Sub
        ''' <summary>
        ''' Always returns False, so the checks that call it never skip a supply.
        ''' </summary>
        Protected Function _condition_not_to_draw_conductor_for_presentation_mode(ByVal _supply As CircuitOM) As Boolean
            Return False
        End Function
        ''' <summary>
        ''' _drawing_conductor blocks re-entry while drawing. In automatic mode only the first
        ''' managed pair, tracked by _troll, is drawn with DrawConductorGroupsAutoMode; later
        ''' managed pairs use DrawConductorGroups. Single sources and supplies on another layer are
        ''' skipped.
        ''' </summary>
        Public Sub RaiseDrawConductorForSelf()
            Dim _troll As Boolean
            If _drawing_conductor Then Return
            If Not _condition_to_raise_draw_conductor() Then Return
            _drawing_conductor = True
            Dim supply As LayoutOM
            For i As Integer = 0 To _supplies.Length - 1
                supply = _supplies(i)
                If Not supply Is Nothing Then
                    If Not supply.BegunDispose Then
                        ' And does not short-circuit, so supply.Layer is read even for a
                        ' SingleSourceOM.
                        If Not TypeOf supply Is SingleSourceOM And supply.Layer Is Layer Then
                            If _condition_not_to_draw_conductor_for_presentation_mode(supply) Then Continue For
                            _check_undo()

                            If _is_managed_pair(supply, i) AndAlso _
                            Not IsManualMode AndAlso Not _troll Then
                                supply.DrawConductorGroupsAutoMode(_switchboards(i))
                                _troll = True
                            Else
                                supply.DrawConductorGroups(_switchboards(i))
                            End If
                        End If
                    End If
                End If
            Next
            _drawing_conductor = False
        End Sub

        ''' <summary>
        ''' Each triplet is the supply, the board at the same slot and the stored supply index. A
        ''' supply acting as an extension is compared through its upstream board. With _unmanaged
        ''' set the result is the complement: if _condition_for_managed_conductors is False, the
        ''' managed list is empty and the unmanaged list holds every non-single source.
        ''' </summary>
        Protected Function _obtain_managed_pairs_internal(ByVal _manager As LayoutOM, Optional ByVal _unmanaged As Boolean = False) As List(Of Algo.Triplet)

            Dim a, b As LayoutOM
            Dim _commons As New List(Of Algo.Triplet)
            For k As Integer = 0 To _supplies.Length - 1
                a = _supplies(k)
                If Not a Is Nothing Then
                    If TypeOf a Is SingleSourceOM Then
                        Continue For
                    Else
                        If a._acting_extension Then
                            b = DirectCast(DirectCast(a, ExtensionBoardOM)._obtain_upstream_db(), LayoutOM)
                        Else
                            b = a
                        End If
                        If Not _unmanaged Then
                            If b Is _manager AndAlso _condition_for_managed_conductors() Then
                                _commons.Add(New Algo.Triplet(a, _switchboards(k), _supplies_indices(k)))
                            End If
                        Else
                            If Not b Is _manager Or Not _condition_for_managed_conductors() Then
                                _commons.Add(New Algo.Triplet(a, _switchboards(k), _supplies_indices(k)))
                            End If
                        End If
                    End If
                End If
            Next k
            _commons.Sort(AddressOf im)
            Return _commons
        End Function

        ''' <summary>
        ''' Walks only to the right. Each board's part is sorted by im before it is appended, so the
        ''' combined list is not sorted as a whole.
        ''' </summary>
        Public Function _obtain_managed_pairs_from_right(ByVal _manager As LayoutOM, Optional ByVal _unmanaged As Boolean = False) As List(Of Algo.Triplet)
            Dim I As List(Of Algo.Triplet)
            Dim _right As SwitchBoardOM
            I = _obtain_managed_pairs_internal(_manager, _unmanaged)
            _right = _get_active_next()
            If Not _right Is Nothing Then I.AddRange(_right._obtain_managed_pairs_from_right(_manager, _unmanaged))
            Return I
        End Function

        Public Function _obtain_managed_pairs(ByVal _manager As LayoutOM, Optional ByVal _unmanaged As Boolean = False) As List(Of Algo.Triplet)
            Dim I As List(Of Algo.Triplet)
            I = _obtain_managed_pairs_from_right(_manager, _unmanaged)
            Return I
        End Function

        ''' <summary>
        ''' Collects pairs this board draws itself: unmanaged pairs, or every pair in manual mode. A
        ''' supply that is a switchboard is replaced by its ActiveSwitchboard. A reversed layout
        ''' flips only this board's part, before _obtain_pairs appends the boards to the right.
        ''' </summary>
        Protected Function _obtain_pairs_internal() As List(Of Algo.Triplet) Implements SwitchBoardOM._obtain_pairs_internal
            Dim sb As SwitchBoardOM
            Dim pairs As New List(Of Algo.Triplet)
            Dim SingleSource As CircuitOM
            For i As Integer = 0 To _switchboards.Length - 1
                If Not _switchboards(i) Is Nothing Then
                    SingleSource = _supplies(i)
                    sb = TryCast(SingleSource, SwitchBoardOM)
                    If Not sb Is Nothing Then
                        SingleSource = sb.ActiveSwitchboard
                    End If
                    If Not _is_managed_pair(SingleSource, i) OrElse IsManualMode Then
                        If Not TypeOf SingleSource Is SingleSourceOM Then
                            pairs.Add(New Algo.Triplet(SingleSource, Me, _supplies_indices(i)))
                        End If
                    End If
                End If
            Next i


            If Internal._determine_if_reversed_layout AndAlso pairs.Count > 1 Then pairs.Reverse()
            Return pairs
        End Function

        Protected Function _obtain_pairs() As List(Of Algo.Triplet) Implements SwitchBoardOM._obtain_pairs
            Dim I As List(Of Algo.Triplet)
            Dim _right As SwitchBoardOM
            I = _obtain_pairs_internal()
            _right = _get_active_next()
            If Not _right Is Nothing Then I.AddRange(_right._obtain_pairs())
            Return I
        End Function

        ''' <summary>
        ''' True only for exactly one pair that already has a padding. Empty or multi-pair lists
        ''' always return False, so paddings are recomputed.
        ''' </summary>
        Protected Function _check_that_padding_should_not_change(ByVal _pairs As List(Of Algo.Triplet)) As Boolean
            If _pairs.Count <> 1 Then Return False

            If Not get_ConductorPadding(_pairs(0)._supply, CUInt(_pairs(0)._index)) Is Nothing Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Computes paddings for all pairs from this board rightwards, unless a single pair already
        ''' has a padding. For a manager acting as an extension, the upstream board and the side
        ''' reported by _upstream_index are used. Bottom and Top select horizontal spacing, Left and
        ''' Right vertical. Any other side type prepares nothing.
        ''' </summary>
        Public Sub _handle_drawing_of_conductors_coupled_arrangement()
            Dim _combo_type As Type
            _check_undo()
            Dim pairs As List(Of Algo.Triplet) = _obtain_pairs()
            If pairs.Count > 0 Then
                If _check_that_padding_should_not_change(pairs) Then Return
                Dim lm As LayoutOM = LayoutManager
                Dim layout_side_manager As Object
                Dim manager_index As Object
                Dim upstream_db As Object
                Dim ext As ExtensionBoardOM = TryCast(LayoutManager, ExtensionBoardOM)
                If Not ext Is Nothing Then
                    If DirectCast(ext, LayoutOM)._acting_extension Then
                        lm = ext._obtain_upstream_db

                        ext._upstream_index(upstream_db, manager_index, layout_side_manager)
                    End If
                ElseIf Not lm Is Nothing Then
                    layout_side_manager = lm._side(LayoutManagerFromIndex)
                End If


                If Not lm Is Nothing Then
                    If Not lm Is Nothing AndAlso _condition_for_managed_conductors() Then
                        _combo_type = lm(layout_side_manager).GetType
                    Else
                        ' Without managed conductors the side type comes from T1 instead of the
                        ' manager.
                        _combo_type = T1.GetType
                    End If
                    Select Case _combo_type
                        Case GetType(Algo.Bottom)
                            Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._prepare_switchboards_conductor_paddings( _
                            lm, pairs, lm.pX, lm.pY, lm.SwitchboardspX, _
                                lm.SwitchboardspY, lm.ModulespX, lm.ModulespY, FeederSide.One)
                        Case GetType(Algo.Top)
                            Algo._mgl(Of Algo.Top, Algo.Horizontal)._prepare_switchboards_conductor_paddings( _
                            lm, pairs, lm.pX, lm.pY, lm.SwitchboardspX, _
                                lm.SwitchboardspY, lm.ModulespX, lm.ModulespY, FeederSide.One)
                        Case GetType(Algo.Left)
                            Algo._mgl(Of Algo.Left, Algo.Vertical)._prepare_switchboards_conductor_paddings( _
                            lm, pairs, lm.pX, lm.pY, lm.SwitchboardspX, _
                                lm.SwitchboardspY, lm.ModulespX, lm.ModulespY, FeederSide.One)
                        Case GetType(Algo.Right)
                            Algo._mgl(Of Algo.Right, Algo.Vertical)._prepare_switchboards_conductor_paddings( _
                            lm, pairs, lm.pX, lm.pY, lm.SwitchboardspX, _
                                lm.SwitchboardspY, lm.ModulespX, lm.ModulespY, FeederSide.One)
                    End Select
                End If
            End If
        End Sub

        ''' <summary>
        ''' Paddings are always computed by the central board. With no central board nothing
        ''' happens.
        ''' </summary>
        Public Sub _prepare_conductor_paddings()
            Dim sb As SwitchBoardOM
            sb = _obtain_central_switchboard()
            If Not sb Is Nothing Then
                sb._handle_drawing_of_conductors_coupled_arrangement()
            End If
        End Sub
        Protected Shared Sub _do_nothing()

        End Sub
        ''' <summary>
        ''' Runs whatever delegate the IsManualMode setter last installed, before the base movement
        ''' redraw.
        ''' </summary>
        Public Overrides Sub RaiseDrawConductorForMovement()
            _raise_draw_conductor_for_movement_preop.Invoke()
            MyBase.RaiseDrawConductorForMovement()
        End Sub
        ''' <summary>
        ''' Paddings come first so that the drawing uses them. The neighbours are called with False
        ''' because this board has already drawn itself; each neighbour still draws itself when the
        ''' walk reaches it.
        ''' </summary>
        Public Overrides Sub _RaiseDrawConductor()
            _prepare_conductor_paddings()
            RaiseDrawConductorForSelf()
            _raise_draw_conductor_from_left(False)
            _raise_draw_conductor_from_right(False)
        End Sub

        ''' <summary>
        ''' Rebuilds the central board's managed list on every call and scans it linearly. A match
        ''' needs the same supply object and the same supply index. This requires
        ''' _obtain_central_switchboard to return a board.
        ''' </summary>
        Protected Function _is_managed_pair(ByVal _effective_supply As LayoutOM, ByVal _supply_index As Integer) As Boolean
            Dim pr As Algo.Triplet
            For Each pr In _obtain_central_switchboard()._obtain_managed_pairs(LayoutManager)
                If pr._supply Is _effective_supply AndAlso _
                            pr._index = _supplies_indices(_supply_index) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Sub _RaiseDrawConductorRestrictedForSelf()
            If _drawing_conductor Then Return
            If Not _condition_to_raise_draw_conductor() Then Return
            _drawing_conductor = True
            Dim supply As LayoutOM
            Dim _db_root_container As RootContainer
            _db_root_container = _obtain_root_container()
            Dim _displaced_sources As Bag(Of CircuitOM)
            _displaced_sources = _db_root_container._get_displaced_dbs
            For i As Integer = 0 To _supplies.Length - 1
                supply = _supplies(i)
                If Not supply Is Nothing Then
                    ' Displaced boards and managed pairs are left out of the restricted redraw.
                    If Not _displaced_sources.Contains(supply) AndAlso Not _is_managed_pair(supply, i) Then
                        If Not supply.BegunDispose AndAlso Not _condition_not_to_draw_conductor_for_presentation_mode(supply) Then
                            If Not TypeOf supply Is SingleSourceOM And supply.Layer Is Layer Then
                                _check_undo()
                                ' BegunDispose is tested again because _check_undo runs between
                                ' the first test and the draw.
                                If Not supply.BegunDispose Then
                                    supply.DrawConductorGroups(_switchboards(i))
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            _drawing_conductor = False
        End Sub

        ''' <summary>
        ''' Only this board's own drawing is restricted and skipped during movement. The neighbours
        ''' run the full RaiseDrawConductorForSelf.
        ''' </summary>
        Public Sub _RaiseDrawConductorRestricted()

            If Not Movement AndAlso Not DisableConductorsRedrawingForDisplacement Then _
                Me._RaiseDrawConductorRestrictedForSelf()

            _raise_draw_conductor_from_left(False)
            _raise_draw_conductor_from_right(False)
        End Sub

        ''' <summary>
        ''' Sets UntetheredInternal on each board in _switchboards, then runs _post_untether with
        ''' the same value.
        ''' </summary>
        Protected Property UntetheredForSelf() As Boolean
            Get
                Return MyBase.Untethered
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                For Each gm As GroupOM In _switchboards
                    gm.UntetheredInternal = value
                Next
                _post_untether(value)
            End Set
        End Property

        ''' <summary>
        ''' Recursive calls pass True, so every board further left is set as well.
        ''' </summary>
        Protected Sub _untethered_from_left(ByVal _value As Boolean, Optional ByVal _inclusive As Boolean = False) Implements SwitchBoardOM._untethered_from_left
            Dim _left As SwitchBoardOM
            If _inclusive Then
                UntetheredForSelf = _value
            End If
            _left = _get_active_previous()
            If Not _left Is Nothing Then
                _left._untethered_from_left(_value, True)
            End If
        End Sub
        Protected Sub _untethered_from_right(ByVal _value As Boolean, Optional ByVal _inclusive As Boolean = False) Implements SwitchBoardOM._untethered_from_right
            Dim _right As SwitchBoardOM
            If _inclusive Then
                UntetheredForSelf = _value
            End If
            _right = _get_active_next()
            If Not _right Is Nothing Then
                _right._untethered_from_right(_value, True)
            End If
        End Sub


        ''' <summary>
        ''' Only the active switchboard spreads the change. The left walk includes this board and
        ''' the right walk excludes it, so this board is set once.
        ''' </summary>
        Public Overrides Property Untethered() As Boolean
            Get
                Return MyBase.Untethered
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                If Object.ReferenceEquals(_retrieve_active_switchboard(), Me) Then
                    _untethered_from_left(value, True)
                    _untethered_from_right(value)
                Else
                    UntetheredInternal = value
                End If
            End Set
        End Property


        ''' <summary>
        ''' Nothing is redrawn while the supply is being copied or while the root container adds
        ''' several sources. A board that was an extension clears that flag and regrows the manager,
        ''' instead of laying out and drawing above. Manual mode then recomputes paddings and
        ''' redraws.
        ''' </summary>
        Protected Overridable Sub _install_power_supply_post_op(ByVal supply As CircuitOM, ByVal _index As UInt32)
            Dim x As LayoutOM
            x = supply
            If Not x.Copying AndAlso Not RootContainer.CopyingAddingMultiSources Then
                DeleteConductors()
                If __formerly_extension Then
                    __formerly_extension = False
                    LayoutManager.Regrow()
                Else
                    RaiseNeedLayout()
                    RaiseDrawConductorAbove()
                End If
                If IsManualMode Then
                    _prepare_conductor_paddings()
                    RaiseDrawConductor()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Without _to_index the first slot available for this board's Phase is used. If none is
        ''' available, the loop leaves pos at _supplies.Length.
        ''' </summary>
        Public Sub InstallPowerSupply(ByVal supply As CircuitOM, ByVal root_container As RootContainer, Optional ByVal _from_index As Object = Nothing, Optional ByVal _to_index As Object = Nothing) _
        Implements SwitchBoardOM.InstallPowerSupply
            Dim pos As Integer
            ' The position lock is released for the whole install and set to True at the end,
            ' whatever its earlier value.
            Algo._possition_locked = False
            _check_undo()
            Dim guid_layout As Guid
            Dim ds As Guid
            ' The draw-above suppression token is released before the post-op, so the
            ' RaiseDrawConductorAbove call there can run.
            ds = DisableRaiseDrawConductorAbove()
            Dim sup As LayoutOM
            Dim ph As Elements.Phase = supply.Phase
            sup = supply
            If Not _to_index Is Nothing Then
                pos = _to_index
            Else
                For pos = 0 To _supplies.Length - 1
                    If _supplies._available_index(pos, Phase) Then
                        Exit For
                    End If
                Next pos
            End If

            ' The first supply makes this board the switchboard at pos. The supply's layout stays
            ' disabled until its setup steps finish and the token is returned.
            If _active_supply._val Is Nothing Then
                _switchboards.Q(pos, Me)
                _set_switchboard_for_supply(supply, Me)
                guid_layout = sup.DisableLayout
                _make_active_supply(supply, pos)
                _activate_supply(supply, _from_index, pos, root_container)
                _set_from_index(pos, _from_index)
                _add_supply(supply, pos)
                _add_to_supply_sbs(supply, pos, _from_index)
                _device_preparations(supply, pos, _from_index)
                _internal_make_closed(pos)
                _add_figures_supplies()
                _replace_supplies(True)
                DirectCast(supply, LayoutOM).EnableLayout(guid_layout)
            Else
                Dim _db_root_container As RootContainer
                _db_root_container = _obtain_root_container()
                If TypeOf supply Is SingleSourceOM AndAlso _
                    Not _db_root_container Is Nothing AndAlso _
                    Not _db_root_container._copying_db Then
                    ' A single source is added to the root list only when it is not already there,
                    ' and never while the board's root container is copying.
                    Select Case root_container.List.IndexOf(supply)
                        Case -1
                            root_container._AddSingleSourceNoLayout(supply)
                    End Select
                End If
                _grow_supply_catalogue(supply, pos, _from_index)
            End If

            _check_layout_manager(supply, _from_index, pos)


            _layout_manager_padding_adjustment_internal()
            EnableRaiseDrawConductorAbove(ds)
            _install_power_supply_post_op(supply, pos)
            Algo._possition_locked = True
        End Sub

        ''' <summary>
        ''' A boxed index is never Nothing, so the slot scan is always skipped.
        ''' </summary>
        Public Sub InstallPowerSupplyAt(ByVal supply As CircuitOM, ByVal index As UInt32, ByVal root_container As RootContainer, Optional ByVal _from_index As Object = Nothing)
            _check_undo()
            InstallPowerSupply(supply, root_container, _from_index, index)
        End Sub

        ''' <summary>
        ''' _make_layout_manager must set _layout_manager._val, because its padding handler runs
        ''' right after.
        ''' </summary>
        Protected Sub _check_layout_manager_internal(ByVal supply As LayoutOM, ByVal index As UInt32, ByVal _supply_index As UInt32)
            _check_undo()
            _make_layout_manager(supply, index, _supply_index)
            _layout_manager._val._padding_adjustment_handler()

        End Sub

        ''' <summary>
        ''' True only when there was no manager and an available supply was found.
        ''' </summary>
        Public Function _check_layout_manager() As Boolean
            If LayoutManager Is Nothing Then
                Dim _index As Integer
                Dim supply As LayoutOM
                supply = _first_available_supply(_index)
                If supply Is Nothing Then Return False
                _check_layout_manager_internal(supply, _supplies_indices(_index), _index)
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Replaces the manager even if one exists. _making_not_central stays True even when no
        ''' supply is found.
        ''' </summary>
        Public Function _force_layout_manager_for_coupling() As Boolean
            _making_not_central = True
            Dim _index As Integer
            Dim supply As LayoutOM
            supply = _first_available_supply(_index)
            If supply Is Nothing Then Return False
            _check_layout_manager_internal(supply, _supplies_indices(_index), _index)
            Return True
        End Function

        Protected Function _check_layout_manager(ByVal supply As LayoutOM, ByVal index As UInt32, ByVal _supply_index As UInt32) As Boolean
            If LayoutManager Is Nothing Then
                _check_layout_manager_internal(supply, index, _supply_index)
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Only single sources have their conductor deleted.
        ''' </summary>
        Protected Sub _delete_conductors_if_needed(ByVal _supply As CircuitOM, ByVal _index As UInt32)
            If TypeOf _supply Is SingleSourceOM Then
                _check_undo()
                Source.DeleteConductor(_index)
            End If
        End Sub

        Protected Sub _set_from_index(ByVal index As UInt32, ByVal from_index As Object)
            _check_undo()
            _supplies_indices(index) = from_index
        End Sub

        ''' <summary>
        ''' The board is regrown before the connections at slot u are reset on feeder side Two.
        ''' </summary>
        Protected Sub _prepare_db_figure_for_supply(ByVal supply As CircuitOM, ByVal u As UInt32)
            Regrow()
            _reset_connections_from_phase(u, supply.Phase, FeederSide.Two)
        End Sub
    End Class


End Namespace
