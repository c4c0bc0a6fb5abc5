Imports System
Imports System.Linq
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon
Imports PelmeRa.Elements


Namespace Layouts
    <Serializable()>
    Public Class SingleSource
        Inherits PowerSource(Of VDFTypes.PowerSource, Groups.Container(Of CircuitOM))
        Implements Primitives.SingleSourceOM

#Region "fields"

        ''' <summary>
        ''' _switch_board is a WithEvents property over the field __switch_board. Code that uses
        ''' __switch_board changes the reference without attaching or detaching event handlers, and
        ''' switch_board's setter also skips its undo check.
        ''' </summary>
        Public WithEvents _switch_board As SwitchBoardOM
        Protected _receiving_layout As Boolean
        ''' <summary>
        ''' Length of the conductor extension on side Two of way 0. It is also the offset of the
        ''' external connection there.
        ''' </summary>
        Protected _minimum_extension_supply_side_b As Double = 0.0001
        ''' <summary>
        ''' Extent of the bridge installed on side Two of way 0.
        ''' </summary>
        Protected _bridge_extent_side_b As Double = 0.0001

#End Region

#Region "serialization"

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            ' The key "_switch_board" must match the one read in the deserialization constructor.
            info.AddValue("_switch_board", Me.__switch_board)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            ' The value is read as Object and then cast, so a stored Nothing comes back as
            ' Nothing.
            Me.__switch_board = CType(info.GetValue("_switch_board", GetType(Object)), SwitchBoardOM)
        End Sub

#End Region

#Region "constructors"

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal kind As String)
            MyBase.New(kind)
        End Sub

        Public Sub New(ByVal kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(kind, _T1)
        End Sub

        Public Sub New(ByVal cp As SingleSource)
            MyBase.New(cp)
        End Sub

        Public Sub New(ByVal cp As SingleSource, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)

            ' Only an undo copy keeps the switchboard link and receiving_layout. A Normal copy, as
            ' made by clone_no_children, leaves both unset.
            If _initialization_method = Elements.InitializationMethod.ForUndo Then
                Me._switch_board = cp._switch_board
                Me._receiving_layout = cp._receiving_layout
            End If

        End Sub

#End Region

#Region "properties"

        Public Overrides Sub _notify_vdgroups()
            If Me._switch_board IsNot Nothing Then
                Me._update_shape_to_vdgroup()
            Else
                Me._update_shape_to_vdgroup_internal(Me)
            End If
        End Sub

        Public Overrides Sub _update_shape_to_vdgroup(ByVal _circuit As CircuitOM)
            If Me.__switch_board IsNot Nothing Then Me.__switch_board._update_shape_to_vdgroup(_circuit)
            Me._update_shape_to_vdgroup_internal(_circuit)
        End Sub

        Public Overrides Sub _mirror(ByVal _cp As Primitives.ComparableBaseOM)
            MyBase._mirror(_cp)
            ' _cp must be a SingleSource. The link is copied without changing event handlers.
            Dim _ss As SingleSource = _cp
            Me.__switch_board = _ss.__switch_board
            Me._receiving_layout = _ss._receiving_layout
        End Sub

        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As Primitives.CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
            ' The switchboard link is passed through _repaired_circuit after the base
            ' post-operation.
            Me.__switch_board = Me._repaired_circuit(Me.__switch_board)
        End Sub

#End Region

#Region "ISingleSourceOM"
        Public Property receiving_layout() As Boolean Implements Primitives.SingleSourceOM.receiving_layout
            Get
                Return Me._receiving_layout
            End Get
            Set(ByVal value As Boolean)
                Me._receiving_layout = value
            End Set
        End Property

#End Region


#Region "ILayoutOM"
        Public Property switch_board() As Object Implements Primitives.LayoutOM.switch_board, Primitives.BasicLayoutOM.switch_board
            Get
                ' With a switchboard attached, its ActiveSwitchboard is returned. Otherwise the
                ' first atom is returned, and it need not be a switchboard.
                If (Me._switch_board IsNot Nothing) Then Return _switch_board.ActiveSwitchboard
                Return Me.Atoms(0)
            End Get
            Set(ByVal value As Object)
                ' The undo check runs before the assignment, so the previous switchboard is the
                ' value that can be restored.
                Me._check_undo()
                Me._switch_board = value
            End Set
        End Property

#End Region

#Region "IPowerSource Members"

        Public Overrides Property Origin(Optional ByVal _cond As Boolean = False) As gPoint
            Get
                Return MyBase.Origin(False)
            End Get
            Set(ByVal value As gPoint)

                ' Layout-driven moves set _running_layout and are ignored here. So are moves the
                ' comparison with argument 6 treats as equal to the current origin.
                If (Not Me._running_layout) AndAlso (Not RootContainer.PointsEqual(value, Me.Origin(_cond:=False), 6)) Then
                    ' The offset is taken before Source moves. Example: origin (10,5) set to
                    ' (12,5) gives an offset of (2,0), which is then applied to the box.
                    Dim _diff As gPoint = value - Me.Origin(_cond:=False)
                    Me.Source.Origin = value
                    Me.BoxDisplacement(_diff)
                End If
            End Set
        End Property

        Public Overrides WriteOnly Property Displacement(Optional ByVal _cond As Boolean = False) As Object
            Set(ByVal value As Object)
                ' The first atom is moved. Only when there is none does the attached switchboard
                ' move instead.
                Dim _circuit As CircuitOM = Me.Atoms(0)

                If _circuit Is Nothing Then _circuit = Me.__switch_board

                If _circuit IsNot Nothing Then
                    ' While the circuit moves, this flag makes this class's Origin setter ignore
                    ' origin changes. The value must be a gPoint.
                    Me._running_layout = True
                    _circuit.Origin(False) += CType(value, gPoint)
                    _circuit.Displacement(False) = value
                    Me._running_layout = False
                End If
            End Set
        End Property

        Public Overrides Sub Reorientate(modification_kind As LayoutModificationKind, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True)
            Dim _sboard As SwitchBoardOM = Me._switch_board

            If _sboard IsNot Nothing Then
                _sboard.ActiveSwitchboard.Reorientate(modification_kind, _upstream, _layout, _reapply_receiver)
            Else : MyBase.Reorientate(modification_kind, _upstream, _layout, _reapply_receiver)
            End If
        End Sub

        Public Overrides Sub ReorientateFigures(ByVal M As Matrix)
            MyBase.ReorientateFigures(M)
            Me.Update()
        End Sub

#End Region

#Region "ISupplyDistribution Members"

        ''' <summary>
        ''' Installs an element to the supply side 1
        ''' </summary>
        ''' <param name="device">The element to be installed</param>
        ''' <param name="_grip_selection">An object implementing the element <see cref="VDFTypes.FeederSide" />. The 0 element is skipped</param>
        ''' <remarks>The most general install method for IPowerSource elements. Should be preferred over the other methods</remarks>
        Public Overrides Sub InstallDeviceAt(ByVal device As VDFTypes.ProtectiveDevice, ParamArray _grip_selection() As Object)
            ' Only with at least four elements and a FeederSide in element 3 are elements 1 to 3
            ' passed on as unsigned numbers. The side argument is always FeederSide.One. Any other
            ' shape goes to the base overload unchanged.
            If (_grip_selection.Length >= 4) AndAlso (TypeOf _grip_selection(3) Is VDFTypes.FeederSide) Then
                MyBase.InstallDeviceAt(device, CUInt(_grip_selection(1)), CUInt(_grip_selection(2)), CUInt(_grip_selection(3)), VDFTypes.FeederSide.One)
            Else
                MyBase.InstallDeviceAt(device, _grip_selection)
            End If
        End Sub

        ''' <summary>
        ''' Installs an external element to the supply side 1
        ''' </summary>
        ''' <param name="device">The element to be installed</param>
        ''' <param name="_grip_selection">An object implementing the element <see cref="VDFTypes.FeederSide" />. The 0 element is skipped</param>
        ''' <remarks>The most general install method for IPowerSource elements. Should be preferred over the other methods</remarks>
        Public Overrides Sub InstallExternalDeviceAt(ByVal device As VDFTypes.ProtectiveDevice, ParamArray _grip_selection() As Object)
            ' Unlike InstallDeviceAt, element 3 is passed here as the feeder side itself, followed
            ' by 0.
            If (_grip_selection.Length >= 4) AndAlso (TypeOf _grip_selection(3) Is VDFTypes.FeederSide) Then
                MyBase.InstallExternalDeviceAt(device, CUInt(_grip_selection(1)), CUInt(_grip_selection(2)), CType(CInt(CType(_grip_selection(3), VDFTypes.FeederSide)), VDFTypes.FeederSide), 0)
            Else
                MyBase.InstallExternalDeviceAt(device, _grip_selection)
            End If
        End Sub

        ''' <summary>
        ''' Removes an element from the supply side 1
        ''' </summary>
        ''' <param name="_grip_selection">An object implementing the element <see cref="VDFTypes.FeederSide" />. The 0 element is skipped</param>
        ''' <remarks>The most general method for IPowerSource elements. Should be prefered over the other methods</remarks>
        Public Overrides Sub RemoveDeviceAt(ParamArray _grip_selection() As Object)
            If (_grip_selection.Length >= 4) AndAlso (TypeOf _grip_selection(3) Is VDFTypes.FeederSide) Then
                ' Same argument mapping as InstallDeviceAt: the side passed on is always
                ' FeederSide.One.
                MyBase.RemoveDeviceAt(CUInt(_grip_selection(1)), CUInt(_grip_selection(2)), CUInt(_grip_selection(3)), VDFTypes.FeederSide.One)
            Else
                MyBase.RemoveDeviceAt(_grip_selection)
            End If
        End Sub

        ''' <summary>
        ''' Removes an external element from the supply side 1
        ''' </summary>
        ''' <param name="_grip_selection">An object implementing the element <see cref="VDFTypes.FeederSide" />. The 0 element is skipped</param>
        ''' <remarks>The most general method for IPowerSource elements. Should be prefered over the other methods</remarks>
        Public Overrides Sub RemoveExternalDeviceAt(ParamArray _grip_selection() As Object)
            If (_grip_selection.Length >= 4) AndAlso (TypeOf _grip_selection(3) Is VDFTypes.FeederSide) Then
                ' Same argument mapping as InstallExternalDeviceAt: element 3 is the side,
                ' followed by 0.
                MyBase.RemoveExternalDeviceAt(CUInt(_grip_selection(1)), CUInt(_grip_selection(2)), CType(CInt(CType(_grip_selection(3), VDFTypes.FeederSide)), VDFTypes.FeederSide), 0)
            Else
                MyBase.RemoveExternalDeviceAt(_grip_selection)
            End If
        End Sub

#End Region

#Region "ILayout Members"

        ''' <summary>
        ''' Rebuilds side Two of way 0. A 0.0001 extension is added, the external connection is
        ''' moved to its end, and a bridge laid out towards the top is installed there.
        ''' </summary>
        Protected Sub _prepare_devices_side_b()
            Dim _bridge As VDFTypes.Bridge
            Dim _ext As VDFTypes.ConductorExtension
            Dim _p As gPoint

            Me.Internal._reset_connections_suppress_event(0, VDFTypes.FeederSide.Two)
            ' The connection point is copied after the reset, so later changes to the connection
            ' list do not move it.
            _p = New gPoint(CType(Me.Internal._devices_b._connections(0), gPoint))

            ' The extension is replaced, not added to.
            Me.Internal._remove_conductor_extensions(0, VDFTypes.FeederSide.Two)
            _ext = New VDFTypes.ConductorExtension(_minimum_extension_supply_side_b)
            Me.Internal.install_conductor_extension(_ext, 0, VDFTypes.FeederSide.Two)

            Me.Internal._remove_bridge(0, VDFTypes.FeederSide.Two)
            ' The external connection sits at the end of the new extension. Example: connection
            ' (3,7) becomes (3,7.0001).
            Me.Internal._external_device_connection(0, New gPoint(_p.x, _p.y + _minimum_extension_supply_side_b), VDFTypes.FeederSide.Two)

            _bridge = New VDFTypes.Bridge(_bridge_extent_side_b)
            _bridge._layout_dependents_figure(Algo._top)
            Me.Internal._install_external_device_at(_bridge, 0, 0, VDFTypes.FeederSide.Two)
        End Sub

        Public Overrides Sub _Regrow()
            Me.Internal._draw_ways()
            Dim _idx As UInteger
            ' _idx is never assigned, so connections of way 0 are reset.
            Me.Internal._reset_connections(_idx)
            Me._prepare_devices_side_b()
        End Sub


        Public Overrides Sub _recreate_db_labels()

        End Sub

        Public Overrides Sub _SendForLayout(ByVal where As CircuitOM)
            Dim _rc As RootContainer = Me._obtain_root_container()
            ' Layout is skipped without a root container, or when layout is turned off here or on
            ' the root container. Only LayoutOM targets are forwarded.
            If Not (_rc Is Nothing) AndAlso ((Not Me._no_layout) And (Not _rc.NoLayout)) Then
                Dim _layout As LayoutOM = TryCast(where, LayoutOM)
                If Not (_layout Is Nothing) Then
                    MyBase._d(where, True)
                End If
            End If
        End Sub

        Public Overrides Sub _SendForLayout(ByVal where As CircuitOM, ByVal index As UInteger)
            Dim _rc As RootContainer = Me._obtain_root_container()
            If Not (_rc Is Nothing) AndAlso ((Not Me._no_layout) And (Not Me._obtain_root_container().NoLayout)) Then
                Dim _layout As LayoutOM = TryCast(where, LayoutOM)
                If Not (_layout Is Nothing) Then
                    MyBase._d(where, index, True)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The circuit argument is not used; the whole source is laid out again.
        ''' </summary>
        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM)
            Me.Layout()
        End Sub

        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM, ByVal index As UInteger)
            Me.Layout()
        End Sub

        ''' <summary>
        ''' Works on the active switchboard. In manual mode only its conductors are redrawn and no
        ''' layout is requested. Layout is requested only when another object manages its layout.
        ''' Always returns Nothing.
        ''' </summary>
        Protected Function _handle_switchboard(ByVal _switchboard As SwitchBoardOM)
            If _switchboard IsNot Nothing Then
                _switchboard = _switchboard.ActiveSwitchboard
                _switchboard._replace_supplies(True, False)
                If _switchboard.IsManualMode Then
                    _switchboard.RaiseDrawConductor()
                    Return Nothing
                End If
                If _switchboard.LayoutManager IsNot Me Then _switchboard.RaiseNeedLayout()
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' A switchboard as first atom is handed to _handle_switchboard. Any other first atom is
        ''' laid out here, and with no atoms the attached switchboard, if any, is handled.
        ''' </summary>
        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
            If Me.Atoms(0) IsNot Nothing Then
                Dim _sboard As SwitchBoardOM = TryCast(Me.Atoms(0), SwitchBoardOM)
                If Not (_sboard Is Nothing) Then
                    Me._handle_switchboard(_sboard)
                Else
                    ' The flag is set only around the placement, so the Origin setter ignores
                    ' moves made by it. Conductors are drawn after it is cleared.
                    Me._running_layout = True
                    Dim _internal = Me.Internal
                    Me._playout(Me.Atoms(0), _internal, _internal.BoundingBox, Me.pX, Me.pY)
                    Me._running_layout = False
                    Me._pdraw_conductor(Me.Atoms, Me.Internal, Me.Atoms(0))
                End If
            ElseIf Not (Me.__switch_board Is Nothing) Then
                Me._handle_switchboard(Me.__switch_board)
            End If
        End Sub

        Protected Overrides Sub _playout(ByVal atom As CircuitOM, ByVal _source As Object, ByVal groupbox As Box, ByVal pX As Double, ByVal pY As Double)
            ' The exact runtime type of T1 is compared. Left and Right lay out vertically, Top and
            ' Bottom horizontally. A subclass or any other type matches none of these, and nothing
            ' is laid out.
            Dim _mod As System.Type = Me.T1.GetType()
            If _mod Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutPowerSource(atom,
                            _source,
                            groupbox,
                            pX,
                            pY)
            ElseIf _mod Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutPowerSource(atom,
                            _source,
                            groupbox,
                            pX,
                            pY)
            ElseIf _mod Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutPowerSource(atom,
                            _source,
                            groupbox,
                            pX,
                            pY)
            ElseIf _mod Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutPowerSource(atom,
                            _source,
                            groupbox,
                            pX,
                            pY)
            End If
        End Sub

        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Me.Layout()
        End Sub

        Public Overrides Sub _HandleAdjustment(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Me.Layout()
        End Sub

        Protected Overrides Function _initialize_bridge() As Boolean
            ' This source never initializes a bridge through this path; side Two gets its bridge
            ' in _prepare_devices_side_b.
            Return False
        End Function

        Protected Overrides Sub _InitializeDevices(ByVal _circuit As CircuitOM, ByVal _in_index As UInteger, ByVal _side As VDFTypes.FeederSide)
            ' Devices are taken from the node first, so the checks below see the transferred sets.
            Me._transfer_devices_from_node(_circuit)

            If Not _circuit.Devices Is Nothing Then
                ' Only the first device set is initialized, with offset 0.
                Dim _devices = _circuit.Devices.Item(0)
                Me._initialize_devices_internal(_devices, _in_index, 0, _side)
            End If

            If Not _circuit.ExternalDevices Is Nothing Then
                Dim _Device_external = _circuit.ExternalDevices
                Me._initialize_external_devices_internal(_Device_external, _in_index, _side)
            End If
        End Sub
#End Region

#Region "ILayoutFig"

        Public Overrides Sub DrawConductor(ByVal who As CircuitOM)
        End Sub

#End Region


#Region "IExtendedLayoutOM"

        Protected Overrides Sub _recreate_tree_node_collection()
        End Sub

        Public Overrides Sub Collapse(ByVal index As UInteger)
            Return
        End Sub

        Public Overrides Sub Expand(ByVal index As UInteger)
            Return
        End Sub

        Public Overrides Sub Page(ByVal circuit As CircuitOM, Optional ByVal force_layer As MiviTro.Professional.vdPrimaries.vdLayer = Nothing)
            Return
        End Sub

        Public Overrides Sub Restore(ByVal circuit As CircuitOM)
            Return
        End Sub

        Public Overrides Sub DrawConductorGroups(ByVal who As CircuitOM)
            ' Switchboards are skipped here; _handle_switchboard asks them to draw their own
            ' conductors in manual mode.
            If TypeOf who Is SwitchBoardOM Then Return
            Me._pdraw_conductor(Me.Atoms, Me.Internal, who)
        End Sub

        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As CircuitOM)
            Me.DrawConductorGroups(who)
        End Sub

#End Region

#Region "IExpandableOM"

        Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
            Return New SingleSource(Me, Elements.InitializationMethod.Normal)
        End Function

        Public Overrides Function clone() As Primitives.ExposedOM
            Return New SingleSource(Me)
        End Function
#End Region


#Region "IBasicLayoutOM"

        Public Overrides Sub Add(ByVal who As Primitives.CircuitOM, ByVal index As UInteger)
            MyBase.Add(who, index)
        End Sub

#End Region

#Region "ExposedLayoutOM"
        Protected Sub _check_to_remove_as_switch_board(ByVal _circuit As LayoutOM)
            Dim _sboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            ' The link is cleared for every removed circuit except a switchboard whose supply is
            ' being changed. It goes through switch_board, so an undo point is taken.
            If _sboard Is Nothing OrElse Not _sboard.ChangingSupply Then Me.switch_board = Nothing
        End Sub
        Public Overrides Sub Remove(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
            MyBase.Remove(where, remove_devices, dispose)
            Me._check_to_remove_as_switch_board(where)
        End Sub

        Public Overrides Sub Remove(ByVal index As UInteger, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
            ' The atom is read before the base removal so the check uses the removed circuit, not
            ' whatever then holds this index.
            Dim _atom As CircuitOM = Me.Atoms(index)
            MyBase.Remove(index, remove_devices, dispose)
            Me._check_to_remove_as_switch_board(_atom)
        End Sub

        Public Overrides Sub Cut(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True)
            ' remove_devices is ignored; devices are always removed.
            MyBase.Cut(where, True)
            Me._check_to_remove_as_switch_board(where)
        End Sub

        Public Overrides Sub _reset_connections_from_phase(ByVal index As UInteger, ByVal phase As ElectricalOMCommon.Elements.Phase, ByVal side As VDFTypes.FeederSide)
            ' The phase argument is not used; connections of the way are reset on the given side.
            Me.Internal._reset_connections(index, side)
        End Sub

        Protected Overrides Sub _reset_external_connection(ByVal feeder As Primitives.DeviceManager, ByVal _index As UInteger, Optional ByVal _index_offset As UInteger = 0, Optional ByVal side As FeederSide = VDFTypes.FeederSide.One)
            ' The connection point is copied before it is passed on. _index_offset is not used.
            Dim _p As gPoint = New gPoint(feeder.Connection(_index, side))
            feeder._external_device_connection(_index, _p, side)
            feeder._reposition_external_devices(_index, side)
        End Sub


        Public Overrides Sub RemoveAllDevices(ByVal index As UInteger, ByVal ph As ElectricalOMCommon.Elements.Phase, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' The undo point is taken before any device or label changes.
            Me._check_undo()
            Dim _feeder As VDFTypes.CustomFeeder = Me.Internal
            Dim _set1 As LabelProperties
            Dim _set2 As LabelProperties
            Dim _set3 As LabelProperties
            Dim _set4 As LabelProperties

            ' TreeNode must be a supply.
            Dim _supply As ElectricalOMCommon.supply = Me.TreeNode

            ' Labels of the special devices are saved before the devices are removed, then
            ' reinstalled afterwards. An unused special device gets Nothing.
            If _supply.UsingSpecialDeviceOne Then _set1 = Me.Internal._get_special_device_one_label_one()
            If _supply.UsingSpecialDeviceTwo Then _set2 = Me.Internal._get_special_device_two_label_one()
            If _supply.UsingSpecialDeviceThree Then _set3 = Me.Internal._get_special_device_three_label_one()
            If _supply.UsingSpecialDeviceFour Then _set4 = Me.Internal._get_special_device_four_label_one()

            ' Devices are always removed from side One, whatever side is passed.
            _feeder._remove_all_devices(index, FeederSide.One)

            Me._install_special_device_one_internal(Nothing, _set1)
            Me._install_special_device_two_internal(Nothing, _set2)
            Me._install_special_device_three_internal(Nothing, _set3)
            Me._install_special_device_four_internal(Nothing, _set4)

            _feeder._reset_connections(VDFTypes.FeederSide.One)
        End Sub

        Protected Overrides Sub _ways_repositioned(ByVal _r As Algo.Relative, ByVal who As VDFTypes.LinearArrangement, ByVal feeder As Primitives.DeviceManager, ByVal _index As UInteger, Optional ByVal _index_offset As UInteger = 0, Optional ByVal side As FeederSide = VDFTypes.FeederSide.One)
            ' Only side One is repositioned; other sides are left as they are.
            If (side = FeederSide.One) Then

                Dim px As Double = _r._pX(1)
                Dim py As Double = _r._pY(1)

                Dim _sb As Boolean

                Dim _idx As UInteger = _index

                Dim _circuit As Primitives.CircuitOM

                ' Length of the conductor extension placed at each way, 0.15.
                Dim _m_dist As Double = 15 / 100

                _circuit = Groups.Functions._find_element_from_way(_index, _index_offset, Atoms)
                If _circuit Is Nothing Then
                    ' The index is restored before the second search, in case the first search
                    ' changed it.
                    _index = _idx
                    _circuit = Groups.Functions._find_element_from_way(_index, _index_offset, Me.ManagedSwitchboards)
                End If

                ' A way expanded here is collapsed again at the end, so the expansion state is
                ' kept.
                _sb = feeder._expand_if_necessary(_index, side)

                Dim _p As New gPoint(who._connections(_index))

                feeder._remove_conductor_extensions(_index, side)

                Dim _ext As VDFTypes.ConductorExtension _
                            = New VDFTypes.ConductorExtension(_m_dist)

                _ext._layout_dependents_figure(_r)

                feeder._extension_connection(_index, _p, side)
                feeder.install_conductor_extension(_ext, _index, side)
                ' A zero horizontal step means a vertical arrangement, so the connection is offset
                ' along y. Otherwise it is offset along x, by the extension length scaled through
                ' _r.
                If px = 0 Then
                    feeder._external_device_connection(_index, New gPoint(_p.x, _p.y + _r._pY(_m_dist)), side)
                Else
                    feeder._external_device_connection(_index, New gPoint(_p.x + _r._pX(_m_dist), _p.y, 0), side)
                End If
                feeder._reposition_external_devices(_index, side)

                If _sb Then
                    feeder._collapse_if_necessary(_index, side)
                End If

            End If
        End Sub

        Protected Overrides Sub _apply_phase(ByVal _circuit As Primitives.CircuitOM, ByVal node As ElectricalOMCommon.Tree.TreeNode)
            ' The circuit always takes this source's phase; the node is not used.
            _circuit.Phase = Phase
            _apply_phase_labels(_circuit)
        End Sub


        Protected Overridable Sub _NodeAddedSwitchBoard(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            Dim _db As Object = node
            Dim _circuit As CircuitOM
            Dim index As UInteger = Me._find_real_index_from_node_index(node, Me._source.TreeNode)

            Dim _rc As RootContainer = Me._obtain_root_container()

            _circuit = TryCast(node.ExtendedTag, CircuitOM)

            If Not _circuit Is Nothing Then
                ' The origin is recorded before the install so the switchboard can be shifted back
                ' afterwards. Example: (10,0) before and (8,0) after gives (2,0).
                Dim _origin = New gPoint(Me.Origin(_cond:=False))

                _apply_phase(_circuit, node)

                Dim _switchboard As SwitchBoardOM = _circuit
                ' Regrow is disabled only when it was enabled. It is re-enabled and rerun only by
                ' the call that disabled it.
                Dim _disabled As Boolean = _switchboard.NoRegrow
                Dim _guid_switchboard As Guid

                If Not _disabled Then _guid_switchboard = _switchboard.DisableRegrow()

                If Not Me.Copying Then
                    Me._make_orientation_same(_circuit, False, False)
                    _switchboard.InstallPowerSupply(Me, Me._obtain_root_container(), index, Nothing)
                    Me.TreeNode.TreeView.SelectedNode = Me.TreeNode()
                Else
                    ' While copying, the supply goes to position 0 and the tree selection is left
                    ' alone.
                    _switchboard.InstallPowerSupplyAt(Me, 0, Me._obtain_root_container(), index)
                End If

                If Not _disabled Then
                    _switchboard.EnableRegrow(_guid_switchboard)
                    _switchboard.Regrow()
                End If

                _origin -= Me.Origin(_cond:=False)
                _switchboard._origin_internal(_origin)
                _switchboard.Update()
            Else
                ' No circuit is attached to the node yet. A switchboard is created and linked both
                ' ways with the node before it is installed.
                _circuit = Me._create_switchboard_from_node(node)
                If TypeOf _circuit Is Primitives.ExtensionBoardOM Then
                    CType(_circuit, Primitives.ExtensionBoardOM)._apply_fields_normal_layout()
                End If

                _circuit.TreeNode = node
                node.ExtendedTag = _circuit
                _circuit.Phase = Me.Phase
                Dim _switchboard As SwitchBoardOM = _circuit

                Dim _regrow_guid = _switchboard.DisableRegrow()
                Dim _orig = New gPoint(Me.Origin(_cond:=False))


                Dim _doc As MiviTro.Professional.vdObjects.vdDocument = Me.Document

                ' The supply goes to the first free index for the switchboard's phase.
                _switchboard.InstallPowerSupply(Me, Me._obtain_root_container(), Me._first_available_index(_circuit.Phase), Nothing)

                ' The switchboard's tree node must be an element to supply the label text.
                _switchboard.Internal._general_label(CType(_switchboard.TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic())

                _switchboard.EnableRegrow(_regrow_guid)
                _switchboard.Regrow()

                _orig -= Me.Origin(_cond:=False)
                _switchboard._origin_internal(_orig)
                _switchboard.Update()

                Me.TreeNode.TreeView.SelectedNode = Me.TreeNode()

            End If

        End Sub
        Protected Overridable Sub _NodeAddedDistributionBoard(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            Dim _db As Object = node
            Dim index As UInteger
            Dim _circuit As CircuitOM

            Dim _rc As RootContainer = Me._obtain_root_container()
            _circuit = TryCast(node.ExtendedTag, CircuitOM)

            If Not _circuit Is Nothing Then

                _apply_phase(_circuit, node)

                If Not Me.Copying Then
                    index = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
                    _make_orientation_same(_circuit, False, False)
                    Me._general_initialization(_circuit, node, index)
                Else
                    ' When copying, the index is the last coordinate of the circuit.
                    index = _circuit.coord(_circuit.coord.Length - 1)._val
                    Me._AddCopy(_circuit, index)
                End If

            Else
                ' Layout stays off while the circuit is created and initialized, then one initial
                ' layout is sent.
                Dim _disable_layout_guid = Me.DisableLayout()
                index = Me._find_real_index_from_node_index(node, Me._source.TreeNode)

                _circuit = Me._create_distribution_circuit_from_node(node)

                _circuit.TreeNode = node
                node.ExtendedTag = _circuit
                _circuit.Phase = Me.Phase

                Me._general_initialization(_circuit, node, index)

                Dim _l = CType(_circuit, LayoutOM)
                Dim g = _l.DisableLayoutHandlerAfter()
                ' Late-bound module count. Example: 12 ways of type 3 give 36 modules. The layout
                ' handler is off while this is set.
                CType(_circuit, GroupOM).Modules = _db.ways_value * _db.type

                _l.EnableLayoutHandlerAfter(g)

                Me.EnableLayout(_disable_layout_guid)
                Me._SendForInitialLayout(_circuit, index)
            End If
        End Sub
        Public Overrides Sub _AddNode(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            Dim _db As Object = node

            ' Late-bound. Switchboards other than busbar trunking systems take the switchboard
            ' path. `And` evaluates both members.
            If _db.IsSwitchBoard And Not _db.BusBarTrunkingSystem Then
                Me._NodeAddedSwitchBoard(node)
            Else
                Me._NodeAddedDistributionBoard(node)
            End If

            ' Receiver blocks are updated only for element nodes that are in a tree view.
            If node.TreeView IsNot Nothing AndAlso TypeOf node Is ElectricalOMCommon.element Then
                ElectricalOMCommon.element.UpdateDownReceiverBlockByNode(CType(node, ElectricalOMCommon.element), False)
            End If
        End Sub


#Region "IExposedLayoutOM"

        Public Overrides Sub _return_to_normal_mode()
            ' The flag blocks re-entry while downstream circuits return to normal mode.
            If Not Me._returning_to_normal_mode Then
                Me._returning_to_normal_mode = True

                If Me._presentation_mode Then

                    ' Positions are captured while still in presentation mode.
                    Dim info = Me._position_information(False)

                    Me._presentation_mode = False

                    Me._return_to_normal_mode_downstream(info)
                End If

                Me._returning_to_normal_mode = False

            End If
        End Sub

        Public Overrides Sub _put_into_presentation_mode()
            If Not Me._putting_into_presentation_mode Then
                Me._putting_into_presentation_mode = True

                ' With no atoms nothing changes, and the re-entry flag is cleared again.
                If Me.Atoms.Count <> 0 AndAlso Not Me._presentation_mode Then


                    ' Positions are captured before the mode flag changes.
                    Dim infos = Me._position_information(False)

                    Me._presentation_mode = True

                    Me._handle_orientation_for_presentation_mode()
                    Me._prepare_presentation_downstream(infos)
                End If

                Me._putting_into_presentation_mode = False
            End If
        End Sub

#End Region

#End Region

    End Class

End Namespace
