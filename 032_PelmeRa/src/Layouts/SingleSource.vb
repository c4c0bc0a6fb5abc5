Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Layouts.Algo
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Namespace Layouts
    ''' <summary>
    ''' A power supply on the single-line schematic that feeds either plain circuits or a
    ''' switchboard. When _switch_board is set, layout, reorientation and shape updates go to that
    ''' board's active switchboard instead of being done here.
    ''' </summary>
    <Serializable>
    Public Class SingleSource : Inherits PowerSource(Of VDFTypes.PowerSource, Container(Of CircuitOM))
        Implements SingleSourceOM

        ''' <summary>
        ''' Side B gets an extension and a bridge this short so that both exist and can be
        ''' connected, while taking up almost no drawing length.
        ''' </summary>
        Protected _minimum_extension_supply_side_b As Double = 0.0001
        Protected _bridge_extent_side_b As Double = 0.0001
        Protected _receiving_layout As Boolean

#Region "context"
        Public Function IsHiddenSupply() As Boolean Implements _exposed_PowerSource.IsHiddenSupply
            ' The supply counts as hidden when its switchboard's side B is invisible, or when the
            ' internal source is flagged as orphaned.
            Return (_switch_board IsNot Nothing AndAlso CType(_switch_board.Internal, MultiPowerSource)._side_b_visible = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.invisible) OrElse (Internal IsNot Nothing AndAlso CType(Internal, VDFTypes.PowerSource)._orphand_source)
        End Function
#End Region
#Region "serialization"
        Public Property _switch_board As SwitchBoardOM Implements SingleSourceOM._switch_board

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("_switch_board", _switch_board)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me._switch_board = info.GetValue("_switch_board", GetType(Object))
        End Sub
#End Region
#Region "constructors"
        Public Sub New()
            MyBase.New()
        End Sub


        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub

        Public Sub New(kind As String, _T1 As Algo.Relative)
            MyBase.New(kind, _T1)
        End Sub
        Public Sub New(cp As SingleSource)
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As SingleSource, _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            ' Only an undo copy keeps the switchboard link and the receiving_layout flag. A Normal
            ' copy, as made by clone_no_children, starts with neither.
            If _initialization_method = PelmeRa.Elements.InitializationMethod.ForUndo Then
                Me._switch_board = cp._switch_board
                Me._receiving_layout = cp._receiving_layout
            End If
        End Sub
#End Region
#Region "layout"
        Public Overrides Sub _notify_vdgroups()
            If Me._switch_board IsNot Nothing Then
                _update_shape_to_vdgroup()
            Else
                _update_shape_to_vdgroup_internal(Me)
            End If
        End Sub

        Public Overrides Sub _update_shape_to_vdgroup(_circuit As CircuitOM)
            If Me.__switch_board IsNot Nothing Then
                Me.__switch_board._update_shape_to_vdgroup(_circuit)
            End If
            _update_shape_to_vdgroup_internal(_circuit)
        End Sub

        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim a As SingleSource = _cp
            Me.__switch_board = a.__switch_board
            Me._receiving_layout = a._receiving_layout
        End Sub
        Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
            Me.__switch_board = _repaired_circuit(Me.__switch_board)
        End Sub
#End Region
        ''' <summary>
        ''' Indicates this supply (Multi Source Off Layout Mode), should position others
        '''   It actually could handle the layout,  but in reality is the MultiplieSource 
        '''   Also there is the usage of default,  which specifies this is the initial supply
        '''   When the layout mode is presented only the supply with this property, will handle the layout
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property receiving_layout As Boolean
            Get
                Return Me._receiving_layout
            End Get
            Set(value As Boolean)
                Me._receiving_layout = value
            End Set
        End Property

        Public Property switch_board() As Object
            Get
                ' When linked, the getter returns the active switchboard rather than the stored
                ' one. Otherwise it returns the first atom, which may be a plain circuit.
                If Me._switch_board IsNot Nothing Then
                    Return Me._switch_board.ActiveSwitchboard
                Else
                    Return Me.Atoms(0)
                End If
            End Get
            Set(ByVal value As Object)
                ' The undo state is recorded before the link changes, so clearing the link through
                ' this setter can be undone.
                _check_undo()
                Me._switch_board = value
            End Set
        End Property
        Public Overrides Property [Origin](Optional _cond As Boolean = False) As MiviTro.Geometry.gPoint
            Get
                Return MyBase.Origin
            End Get
            Set(ByVal value As MiviTro.Geometry.gPoint)
                ' Changes are ignored while this supply is running its own layout, or when the new
                ' point equals the current origin to 6 decimal places. For example, a value of
                ' (10,5) against an origin of (8,5) moves the source and the box by (2,0).
                If Me._running_layout OrElse RootContainer.PointsEqual(value, Me.Origin, 6) Then
                    Exit Property
                End If
                Dim p As gPoint = value - Me.Origin
                Me.Source.Origin = value
                Me.BoxDisplacement(p)
                Exit Property
            End Set
        End Property

        Public Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
            Set(value As Object)
                ' The first atom is moved if there is one, otherwise the linked switchboard. With
                ' neither, nothing moves.
                Dim pOM As CircuitOM = Me.Atoms(0)
                If pOM Is Nothing Then
                    pOM = Me.__switch_board
                End If
                If pOM Is Nothing Then
                    Exit Property
                End If
                ' The flag is held for the whole move, so any Origin change that reaches this
                ' supply meanwhile is dropped by the setter above.
                Me._running_layout = True
                pOM.Origin += CType(value, gPoint)
                pOM.Displacement = value
                Me._running_layout = False
            End Set

        End Property
        Public Overrides Sub Reorientate(modification_kind As LayoutModificationKind, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True)
            Dim a = Me._switch_board
            ' A linked switchboard reorients the whole arrangement, and this supply's own
            ' reorientation is skipped.
            If a IsNot Nothing Then
                a.ActiveSwitchboard.Reorientate(modification_kind, _upstream, _layout, _reapply_receiver)
                Exit Sub
            End If
            MyBase.Reorientate(modification_kind, _upstream, _layout, _reapply_receiver)
        End Sub
        Public Overrides Sub ReorientateFigures(M As Matrix, reappply_receiver As Boolean)
            MyBase.ReorientateFigures(M, reappply_receiver)
            Me.Update()
        End Sub

        Public Overrides Sub InstallDeviceAt(device As ProtectiveDevice, _grip_selection() As Object)
            ' A grip selection with at least four entries and a FeederSide in slot 3 goes to the
            ' positional overload, and entry 0 is not used. The side is forced to One for devices
            ' and to 0 for external devices.
            If _grip_selection.Length >= 4 AndAlso TypeOf (_grip_selection(3)) Is VDFTypes.FeederSide Then
                MyBase.InstallDeviceAt(device, _grip_selection(1), _grip_selection(2), _grip_selection(3), VDFTypes.FeederSide.One)
                Exit Sub
            End If
            MyBase.InstallDeviceAt(device, _grip_selection)
        End Sub
        Public Overrides Sub InstallExternalDeviceAt(device As ProtectiveDevice, _grip_selection() As Object)
            If _grip_selection.Length >= 4 AndAlso TypeOf (_grip_selection(3)) Is VDFTypes.FeederSide Then
                MyBase.InstallExternalDeviceAt(device, _grip_selection(1), _grip_selection(2), _grip_selection(3), 0)
                Exit Sub
            End If
            MyBase.InstallExternalDeviceAt(device, _grip_selection)

        End Sub

        Public Overrides Sub RemoveDeviceAt(_grip_selection() As Object)
            If _grip_selection.Length >= 4 AndAlso TypeOf (_grip_selection(3)) Is VDFTypes.FeederSide Then
                MyBase.RemoveDeviceAt(_grip_selection(1), _grip_selection(2), _grip_selection(3), VDFTypes.FeederSide.One)
                Exit Sub
            End If
            MyBase.RemoveDeviceAt(_grip_selection)
        End Sub
        Public Overrides Sub RemoveExternalDeviceAt(_grip_selection() As Object)
            If _grip_selection.Length >= 4 AndAlso TypeOf (_grip_selection(3)) Is VDFTypes.FeederSide Then
                MyBase.RemoveExternalDeviceAt(_grip_selection(1), _grip_selection(2), _grip_selection(3), 0)
                Exit Sub
            End If
            MyBase.RemoveExternalDeviceAt(_grip_selection)

        End Sub
        ''' <summary>
        ''' Rebuilds side B in a fixed order. The connection point is read after the connections are
        ''' reset but before the old extension is removed. The external connection is then raised by
        ''' the extension length: a point at (2,3) becomes (2,3.0001). The bridge is installed last,
        ''' on that raised connection.
        ''' </summary>
        Protected Sub _prepare_devices_side_b()
            Dim _color As MiviTro.Professional.vdObjects.vdColor = Nothing
            If TypeOf (Me.Internal) Is CustomFeeder Then
                _color = CType(Me.Internal, CustomFeeder)._pen_vdcolor
            End If

            Me.Internal._reset_connections_suppress_event(0, VDFTypes.FeederSide.Two)
            Dim connection_point As New MiviTro.Geometry.gPoint(Me.Internal._devices_b._connections(0))
            Me.Internal._remove_conductor_extensions(0, VDFTypes.FeederSide.Two)
            Dim cnd As New VDFTypes.ConductorExtension(Me._minimum_extension_supply_side_b)
            If _color IsNot Nothing Then
                cnd._pen_vdcolor = _color.Clone()
            End If
            Me.Internal.install_conductor_extension(cnd, 0, VDFTypes.FeederSide.Two)
            Me.Internal._remove_bridge(0, VDFTypes.FeederSide.Two)
            Me.Internal._external_device_connection(0, New MiviTro.Geometry.gPoint(connection_point.x, connection_point.y + Me._minimum_extension_supply_side_b), VDFTypes.FeederSide.Two)
            Dim bridge As New VDFTypes.Bridge(Me._bridge_extent_side_b)
            If _color IsNot Nothing Then
                bridge._pen_vdcolor = _color.Clone()
            End If
            bridge._layout_dependents_figure(Algo._top)
            Me.Internal._install_external_device_at(bridge, 0, 0, VDFTypes.FeederSide.Two)
        End Sub
        Public Overrides Sub _Regrow()
            Me.Internal._draw_ways()
            ' Connections are reset after the ways are redrawn and before side B is rebuilt,
            ' because side B reads connection 0.
            Me.Internal._reset_connections(0UI)
            Me._prepare_devices_side_b()

        End Sub
        Public Overrides Sub _recreate_db_labels()

        End Sub
        Public Overrides Sub _SendForLayout(where As CircuitOM)
            Dim pContainer As RootContainer = Me._obtain_root_container
            ' Layout is requested only when a root container exists, layout is enabled both here
            ' and on the container, and the target is a LayoutOM.
            If pContainer IsNot Nothing AndAlso Not Me._no_layout And Not pContainer.NoLayout AndAlso where IsNot Nothing AndAlso TypeOf (where) Is LayoutOM Then
                LayoutDistributionCircuitWithRearrangement(where, True)
            End If
        End Sub
        Public Overrides Sub _SendForLayout(where As CircuitOM, index As UInteger)
            If Me._obtain_root_container IsNot Nothing AndAlso Not Me._no_layout And Not Me._obtain_root_container.NoLayout AndAlso where IsNot Nothing AndAlso TypeOf (where) Is LayoutOM Then
                LayoutDistributionCircuitWithRearrangement(where, index, True)
            End If
        End Sub
        ''' <summary>
        ''' The circuit and index arguments are ignored; the whole supply is laid out again.
        ''' </summary>
        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM)
            Me.Layout()
        End Sub
        Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As CircuitOM, ByVal index As UInteger)
            Me.Layout()
        End Sub

        ''' <summary>
        ''' Always returns Nothing. A board in manual mode only redraws conductors. In automatic
        ''' mode, layout is requested only when some other object is its layout manager.
        ''' </summary>
        Protected Function _handle_switchboard(_switchboard As SwitchBoardOM)
            If _switchboard Is Nothing Then
                Return Nothing
            End If
            _switchboard = _switchboard.ActiveSwitchboard
            If _switchboard Is Nothing Then
                Return Nothing
            End If
            _switchboard._replace_supplies(True, False)
            If _switchboard.IsManualMode Then
                _switchboard.RaiseDrawConductor()
            ElseIf _switchboard.LayoutManager IsNot Me Then
                _switchboard.RaiseNeedLayout()
            End If
            Return Nothing
        End Function
        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
            ' A plain circuit as the first atom is positioned here and then wired. A switchboard
            ' as the first atom is handed to _handle_switchboard. With no atoms, the linked
            ' switchboard, if any, is handled.
            If Me.Atoms(0) IsNot Nothing Then
                Dim pSwitch As SwitchBoardOM = TryCast(Me.Atoms(0), SwitchBoardOM)
                If pSwitch Is Nothing Then
                    Me._running_layout = True
                    Dim pDestination As Object = Me.Internal
                    Me._playout(Me.Atoms(0), pDestination, pDestination.BoundingBox, Me.PositionX, Me.PositionY)
                    Me._running_layout = False
                    _pdraw_conductor(Me.Atoms, Me.Internal, Me.Atoms(0))
                    Exit Sub
                End If
                _handle_switchboard(pSwitch)
                Exit Sub
            End If
            If Me.__switch_board IsNot Nothing Then
                _handle_switchboard(Me.__switch_board)
            End If
        End Sub
        Protected Overrides Sub _playout(ByVal atom As CircuitOM, ByVal _source As Object, ByVal groupbox As Box, ByVal pX As Double, ByVal pY As Double)
            ' Left and right orientations lay out vertically, and top and bottom horizontally. Any
            ' other orientation type leaves the atom where it is.
            Select Case Orientation2.GetType
                Case GetType(Algo.Left)
                    Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutPowerSource(atom, _source, groupbox, pX, pY)
                    Exit Sub
                Case GetType(Algo.Right)
                    Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutPowerSource(atom, _source, groupbox, pX, pY)
                    Exit Sub
                Case GetType(Algo.Bottom)
                    Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutPowerSource(atom, _source, groupbox, pX, pY)
                    Exit Sub
                Case GetType(Algo.Top)
                    Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutPowerSource(atom, _source, groupbox, pX, pY)
                    Exit Sub
            End Select
        End Sub
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional ByVal _side As VDFTypes.FeederSide = 0)
            Me.Layout()
        End Sub

        Public Overrides Sub _HandleAdjustment(Optional ByVal _side As VDFTypes.FeederSide = 0)
            Me.Layout()
        End Sub
        Protected Overrides Function _initialize_bridge() As Boolean
            Return False
        End Function
        Protected Overrides Sub _InitializeDevices(ByVal _circuit As CircuitOM, ByVal _in_index As UInteger, ByVal _side As VDFTypes.FeederSide)
            ' Devices are taken from the node before the lists are read. Only row 0 of Devices is
            ' used, and each list is skipped when it is Nothing.
            Me._transfer_devices_from_node(_circuit)
            Dim pDevicesList As LinkedList(Of VDFTypes.BaseShape)
            If _circuit.Devices IsNot Nothing Then
                pDevicesList = _circuit.Devices(0)
                Me._initialize_devices_internal(pDevicesList, _in_index, 0, _side)
            End If
            If _circuit.ExternalDevices IsNot Nothing Then
                pDevicesList = _circuit.ExternalDevices
                Me._initialize_external_devices_internal(pDevicesList, _in_index, _side)
            End If
        End Sub
        Public Overrides Sub DrawConductor(ByVal who As CircuitOM)
        End Sub
        Protected Overrides Sub _recreate_tree_node_collection()
        End Sub
        Public Overrides Sub Collapse(ByVal index As UInteger)
        End Sub
        Public Overrides Sub Expand(ByVal index As UInteger)
        End Sub
        Public Overrides Sub Page(ByVal circuit As CircuitOM, Optional ByVal force_layer As MiviTro.Professional.vdPrimaries.vdLayer = Nothing)
        End Sub
        Public Overrides Sub Restore(ByVal circuit As CircuitOM)
        End Sub
        Public Overrides Sub DrawConductorGroups(ByVal who As CircuitOM)
            ' A switchboard is not wired from here; _handle_switchboard has it draw its own
            ' conductors or lay itself out.
            If TypeOf (who) Is SwitchBoardOM Then
                Exit Sub
            End If
            _pdraw_conductor(Me.Atoms, Me.Internal, who)
        End Sub
        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As CircuitOM)
            Me.DrawConductorGroups(who)
        End Sub
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New SingleSource(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function
        Public Overrides Function clone() As ExposedOM
            Return New SingleSource(Me)
        End Function
        Public Overrides Sub Add(ByVal who As CircuitOM, ByVal index As UInteger)
            MyBase.Add(who, index)
        End Sub
        Protected Sub _check_to_remove_as_switch_board(_circuit As LayoutOM)
            ' The link is cleared for any removal except a switchboard that is in the middle of
            ' changing supply. That includes circuits that are not switchboards at all.
            Dim pSwitch As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If pSwitch Is Nothing OrElse Not pSwitch.ChangingSupply Then
                Me.switch_board = Nothing
            End If
        End Sub
        Public Sub _force_remove_as_switchboard()
            Me.switch_board = Nothing
        End Sub
        Public Overrides Sub Remove(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
            MyBase.Remove(where, remove_devices, dispose)
            Me._check_to_remove_as_switch_board(where)
        End Sub
        Public Overrides Sub Remove(ByVal index As UInteger, Optional ByVal remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
            ' The atom is read before the base removal, because afterwards the index no longer
            ' refers to it.
            Dim pOM As CircuitOM = Me.Atoms(index)
            MyBase.Remove(index, remove_devices, dispose)
            Me._check_to_remove_as_switch_board(pOM)
        End Sub
        Public Overrides Sub Cut(ByVal where As CircuitOM, Optional ByVal remove_devices As Boolean = True)
            MyBase.Cut(where, True)
            Me._check_to_remove_as_switch_board(where)
        End Sub
        Public Overrides Sub _reset_connections_from_phase(index As UInteger, phase As ElectricalOMCommon.Elements.Phase, side As VDFTypes.FeederSide)
            ' The phase is ignored; every connection at the index is reset on the given side.
            Me.Internal._reset_connections(index, side)
        End Sub
        Protected Overrides Sub _reset_external_connection(feeder As DeviceManager, _index As UInteger, Optional _index_offset As UInteger = 0, Optional side As VDFTypes.FeederSide = 0)
            ' The external connection is put back on the feeder's own connection point, with no
            ' offset.
            Dim p As New gPoint(feeder.Connection(_index, side))
            feeder._external_device_connection(_index, p, side)
            feeder._reposition_external_devices(_index, side)
        End Sub
        Public Overrides Sub RemoveAllDevices(ByVal index As UInteger, ByVal ph As ElectricalOMCommon.Elements.Phase, Optional ByVal side As VDFTypes.FeederSide = 0)
            _check_undo()
            Dim p As CustomFeeder = Me.Internal
            Dim tn As ElectricalOMCommon.supply = Me.TreeNode
            Dim _l_1 As LabelProperties
            ' Special-device labels are saved before all devices are removed and are reinstalled
            ' with the same labels. A label stays Nothing when the tree node does not use that
            ' device.
            If tn.UsingSpecialDeviceOne Then
                _l_1 = Me.Internal._get_special_device_one_label_one()
            End If
            Dim _l_2 As LabelProperties
            If tn.UsingSpecialDeviceTwo Then
                _l_2 = Me.Internal._get_special_device_two_label_one()
            End If
            Dim _l_3 As LabelProperties
            If tn.UsingSpecialDeviceThree Then
                _l_3 = Me.Internal._get_special_device_three_label_one()
            End If
            Dim _l_4 As LabelProperties
            If tn.UsingSpecialDeviceFour Then
                _l_4 = Me.Internal._get_special_device_four_label_one()
            End If
            p._remove_all_devices(index, 0)

            Me._install_special_device_one_internal(Nothing, _l_1)
            Me._install_special_device_two_internal(Nothing, _l_2)
            Me._install_special_device_three_internal(Nothing, _l_3)
            Me._install_special_device_four_internal(Nothing, _l_4)

            p._reset_connections(VDFTypes.FeederSide.One)
        End Sub
        Protected Overrides Sub _ways_repositioned(_r As Relative, who As LinearArrangement, feeder As DeviceManager, _index As UInteger, Optional _index_offset As UInteger = 0, Optional side As VDFTypes.FeederSide = 0)
            ' Only side One gets an extension when the ways move.
            If side <> VDFTypes.FeederSide.One Then
                Exit Sub
            End If
            Dim Value As Double = _r.ProjectX(1)
            Dim value2 As Double = _r.ProjectY(1)
            Dim pR As UInteger = _index
            Dim extent As Double = 0.15
            ' If the way is not found among the atoms, it is looked up among the managed
            ' switchboards. _index is restored first, so the second search starts from the
            ' original way number.
            If Functions._find_element_from_way(_index, _index_offset, Me.Atoms) Is Nothing Then
                _index = pR
                Functions._find_element_from_way(_index, _index_offset, Me.ManagedSwitchboards)
            End If
            ' The feeder is collapsed again only if this call expanded it.
            Dim expanded As Boolean = feeder._expand_if_necessary(_index, side)
            Dim connection_point As New gPoint(who._connections(_index))
            feeder._remove_conductor_extensions(_index, side)
            Dim cnd As VDFTypes.ConductorExtension = New VDFTypes.ConductorExtension(extent)
            If TypeOf (feeder) Is CustomFeeder Then
                cnd._pen_vdcolor = CType(feeder, CustomFeeder)._pen_vdcolor
            End If

            cnd._layout_dependents_figure(_r)
            feeder._extension_connection(_index, connection_point, side)
            feeder.install_conductor_extension(cnd, _index, side)
            ' A zero X projection means the arrangement runs vertically, so the external
            ' connection is offset along Y, otherwise along X. For example, a connection at (4,2)
            ' with ProjectY(0.15) = -0.15 moves to (4,1.85).
            If Value = 0 Then
                feeder._external_device_connection(_index, New gPoint(connection_point.x, connection_point.y + _r.ProjectY(extent)), side)
            Else
                feeder._external_device_connection(_index, New gPoint(connection_point.x + _r.ProjectX(extent), connection_point.y, 0), side)
            End If
            feeder._reposition_external_devices(_index, side)
            If Not expanded Then
                Exit Sub
            End If
            feeder._collapse_if_necessary(_index, side)

        End Sub
        Protected Overrides Sub _apply_phase(ByVal _circuit As CircuitOM, ByVal node As Tree.TreeNode)
            ' The node is not used; the circuit takes this supply's phase.
            _circuit.Phase = Me.Phase
            Me._apply_phase_labels(_circuit)
        End Sub
        Protected Overridable Sub _NodeAddedSwitchBoard(ByVal node As Tree.TreeNode)
            Dim index As UInteger = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
            Dim pDocument As RootContainer = Me._obtain_root_container
            Dim pCircuit As CircuitOM = TryCast(node.ExtendedTag, CircuitOM)
            If pCircuit IsNot Nothing Then
                ' The origin is captured before installation, and the difference is applied to the
                ' switchboard afterwards. If the origin goes from (10,0) to (12,0), the board is
                ' shifted by (-2,0).
                Dim p0 As New gPoint(Me.Origin)
                Me._apply_phase(pCircuit, node)
                Dim pSwitch As SwitchBoardOM = pCircuit
                Dim r0 As Boolean = pSwitch.NoRegrow
                Dim g0 As Guid
                ' Regrow is suspended only if it was not already off, and then resumed with the
                ' same token, so an outer suspension is left in place.
                If Not r0 Then
                    g0 = pSwitch.DisableRegrow
                End If
                ' A board being copied keeps its orientation and the tree selection, and is
                ' installed in slot 0 instead of at the node's position.
                If Not Me.Copying Then
                    Me._make_orientation_same(pCircuit, False, False)
                    pSwitch.InstallPowerSupply(Me, Me._obtain_root_container, index, Nothing)
                    Me.TreeNode.TreeView.SelectedNode = Me.TreeNode
                Else
                    pSwitch.InstallPowerSupplyAt(Me, 0, Me._obtain_root_container, index)
                End If
                If Not r0 Then
                    pSwitch.EnableRegrow(g0)
                    pSwitch.Regrow()
                End If
                p0 -= Me.Origin
                pSwitch._origin_internal(p0)
                pSwitch.Update()
            Else
                pCircuit = Me._create_switchboard_from_node(node)
                Dim extensionOM As ExtensionBoardOM = TryCast(pCircuit, ExtensionBoardOM)
                If extensionOM IsNot Nothing Then
                    extensionOM._apply_fields_normal_layout()
                End If
                pCircuit.TreeNode = node
                node.ExtendedTag = pCircuit
                pCircuit.Phase = Me.Phase
                Dim pSwitchboard As SwitchBoardOM = CType(pCircuit, SwitchBoardOM)
                Dim g0 As Guid = pSwitchboard.DisableRegrow()
                Dim p0 As New gPoint(Me.Origin)
                Dim pDoc As Object = Me.Document
                ' A new board takes the first free index for its phase, and its label comes from
                ' the tree node description.
                pSwitchboard.InstallPowerSupply(Me, Me._obtain_root_container, Me._first_available_index(pCircuit.Phase), Nothing)
                pSwitchboard.Internal._general_label(CType(pSwitchboard.TreeNode, element).getDescriptionForSchematic(False, False))

                pSwitchboard.EnableRegrow(g0)
                pSwitchboard.Regrow()
                p0 -= Me.Origin
                pSwitchboard._origin_internal(p0)
                pSwitchboard.Update()

                Me.TreeNode.TreeView.SelectedNode = Me.TreeNode

            End If

        End Sub
        Protected Overridable Sub _NodeAddedDistributionBoard(ByVal node As Tree.TreeNode)
            Dim pNode As Object = node
            Dim pContainer1 As RootContainer = Me._obtain_root_container
            Dim pCircuit As CircuitOM = TryCast(node.ExtendedTag, CircuitOM)
            If pCircuit IsNot Nothing Then
                Me._apply_phase(pCircuit, node)
                If Not Me.Copying Then
                    Dim index As UInteger = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
                    Me._make_orientation_same(pCircuit, False, False)
                    Me._general_initialization(pCircuit, node, index)
                Else
                    ' A copied board takes its index from the last coord entry, not from the tree
                    ' position.
                    Dim index As UInteger = pCircuit.coord(pCircuit.coord.Length - 1)._val
                    Me._AddCopy(pCircuit, index)
                End If
            Else
                ' Layout is held off while the board is created. The initial layout is sent only
                ' after it is enabled again.
                Dim id1 As Guid = Me.DisableLayout
                Dim index As UInteger = Me._find_real_index_from_node_index(node, Me._source.TreeNode)
                pCircuit = Me._create_distribution_circuit_from_node(node)
                pCircuit.TreeNode = node
                node.ExtendedTag = pCircuit
                pCircuit.Phase = Me.Phase
                Me._general_initialization(pCircuit, node, index)

                Dim pLayout As LayoutOM = pCircuit
                Dim idx As Guid = pLayout.DisableLayoutHandlerAfter
                ' Modules is set with the layout handler suspended. For example, 12 ways times
                ' type 3 gives 36 modules.
                CType(pCircuit, GroupOM).Modules = pNode.ways_value * pNode.type
                pLayout.EnableLayoutHandlerAfter(idx)
                Me.EnableLayout(id1)

                Me._SendForInitialLayout(pCircuit, index)
            End If

        End Sub
        Public Overrides Sub _AddNode(ByVal node As Tree.TreeNode)
            Dim pNode As Object = node
            ' Switchboards go the switchboard route, except for busbar trunking, which is treated
            ' as a distribution board.
            If CBool(pNode.IsSwitchBoard And (Not pNode.BusBarTrunkingSystem)) Then
                Me._NodeAddedSwitchBoard(node)
            Else
                Me._NodeAddedDistributionBoard(node)
            End If
            ' The downstream receiver block is updated only for an element that is attached to a
            ' tree view.
            If node.TreeView IsNot Nothing AndAlso TypeOf (node) Is element Then
                Dim pEl As element = node
                element.UpdateDownReceiverBlockByNode(pEl, False)
            End If
        End Sub
        Public Overrides Sub _return_to_normal_mode()
            ' The flag stops re-entry while the downstream circuits are being restored.
            If Me._returning_to_normal_mode Then
                Exit Sub
            End If
            Me._returning_to_normal_mode = True
            If Me._presentation_mode Then
                ' Positions are read while the supply is still in presentation mode, before the
                ' flag is cleared.
                Dim l As List(Of PositionInformation) = Me._position_information(False)
                Me._presentation_mode = False
                Me._return_to_normal_mode_downstream(l)
            End If
            Me._returning_to_normal_mode = False
        End Sub
        Public Overrides Sub _put_into_presentation_mode()
            If Me._putting_into_presentation_mode Then
                Exit Sub
            End If
            Me._putting_into_presentation_mode = True
            ' An empty supply, or one already in presentation mode, is left alone. The guard flag
            ' is cleared on both exits.
            If Me.Atoms.Count() = 0 OrElse Me._presentation_mode Then
                Me._putting_into_presentation_mode = False
                Exit Sub
            End If
            Dim l As List(Of PositionInformation) = Me._position_information(False)
            Me._presentation_mode = True
            Me._handle_orientation_for_presentation_mode()
            Me._prepare_presentation_downstream(l)
            Me._putting_into_presentation_mode = False
        End Sub
        Public Sub ClearAutoSpareNodes()
            Dim to_remove As New List(Of Tree.TreeNode)
            ' Matches are collected first and removed afterwards, because removing nodes while
            ' enumerating Nodes would break the loop. Each board's AutoSpareNode is cleared and
            ' its auto_node_way is reset to 0.
            For Each n As Tree.TreeNode In TreeNode.Nodes
                If TypeOf (n) Is spare AndAlso CType(n, spare)._auto_node Then
                    CType(CType(n, spare).Switchboard, SwitchBoardOM).AutoSpareNode = Nothing
                    CType(CType(n, spare).Switchboard.TreeNode, element).auto_node_way = 0
                    to_remove.Add(n)
                End If
            Next

            Dim _old As Boolean
            Dim _ptv As TreeViewEx = Nothing
            For Each n As Tree.TreeNode In to_remove
                ' Tree select events are suppressed on the first attached node's tree view during
                ' removal, and the previous setting is restored afterwards.
                If n.TreeView IsNot Nothing AndAlso _ptv Is Nothing Then
                    _ptv = n.TreeView
                    _old = _ptv.SkipTreeSelectEvent
                    _ptv.SkipTreeSelectEvent = True
                End If
                n.Remove()
            Next

            If _ptv IsNot Nothing Then
                _ptv.SkipTreeSelectEvent = _old
            End If

        End Sub

        Public Sub SetSpareAutonodes()
            ' Existing auto spares are cleared first so repeated calls do not create duplicates.
            Me.ClearAutoSpareNodes()

            Dim ptr As Double = 0
            Dim pRoot As RootContainer = Me._obtain_root_container()
            For Each p As PositionInformation In Me._position_information(True)
                Dim cp As CircuitOM = p._circuit
                Dim pTIE As TieConnection = If(pRoot Is Nothing, Nothing, pRoot.TieOfSlot(TryCast(cp, SwitchBoardOM)))
                ' A board in a tie that has a fed end is skipped unless it is the dead end.
                If pTIE IsNot Nothing AndAlso pTIE.FedEnd IsNot Nothing AndAlso pTIE.DeadEnd IsNot cp Then
                    Continue For
                End If

                ' A spare is shown only for a switchboard whose tree node is not already in a tree
                ' view.
                If TypeOf (cp) Is SwitchBoardOM AndAlso cp IsNot Nothing AndAlso cp.TreeNode IsNot Nothing AndAlso cp.TreeNode.TreeView Is Nothing Then
                    Dim pSpare As spare = CType(cp.TreeNode, DistributionBoard)._auto_spare_node_to_show

                    Dim swb As SwitchBoardOM = CType(cp, SwitchBoardOM).ActiveSwitchboard
                    pSpare._watt = 0
                    pSpare.type = CType(cp.TreeNode, element).type

                    pSpare.__color = CType(cp.TreeNode, element).Color
                    pSpare._DC = CType(cp.TreeNode, element).DC
                    ' The image and phase labels follow the board's colour. Any other colour keeps
                    ' whatever image the spare already had.
                    If pSpare.Color = Drawing.Color.Sienna Then
                        pSpare.ImageIndex = 27
                        pSpare.SelectedImageIndex = 27

                        element.PhaseLabelL1(pSpare, False)

                    ElseIf pSpare.Color = Drawing.Color.Black Then
                        pSpare.ImageIndex = 28
                        pSpare.SelectedImageIndex = 28

                        element.PhaseLabelL2(pSpare, False)

                    ElseIf pSpare.Color = Drawing.Color.Gray Then
                        pSpare.ImageIndex = 29
                        pSpare.SelectedImageIndex = 29

                        element.PhaseLabelL3(pSpare, False)
                    ElseIf pSpare.Color = Drawing.Color.White Then
                        pSpare.ImageIndex = 30
                        pSpare.SelectedImageIndex = 30
                        Dim phase_labels As String = element.PhaseLabelL1(pSpare, False) & "," & element.PhaseLabelL2(pSpare, False) & "," & element.PhaseLabelL3(pSpare, False)
                    End If

                    ' A negative image index on the board's node means it has no image of its own,
                    ' so the active switchboard's images are used instead.
                    If cp.TreeNode.ImageIndex < 0 Then
                        If swb IsNot Nothing Then
                            pSpare.ImageIndex = swb.TreeNode.ImageIndex
                            pSpare.SelectedImageIndex = swb.TreeNode.SelectedImageIndex
                        End If
                    Else
                        pSpare.ImageIndex = cp.TreeNode.ImageIndex
                        pSpare.SelectedImageIndex = cp.TreeNode.SelectedImageIndex
                    End If


                    pSpare.OccupiedBySwitchboard = True
                    pSpare.Switchboard = cp
                    CType(cp.TreeNode, DistributionBoard)._ParentForSchedules = Me.TreeNode
                    If CType(cp.TreeNode, DistributionBoard).Rvt_Key IsNot Nothing Then
                        With CType(Me.TreeNode, supply)
                            ' Each Rvt_Key is registered only once on the supply.
                            If Not .RVT_Keys.ContainsKey(CType(cp.TreeNode, DistributionBoard).Rvt_Key) Then
                                .RVT_Keys.Add(CType(cp.TreeNode, DistributionBoard).Rvt_Key, cp.TreeNode)
                            End If
                        End With
                    End If
                    pSpare.ForeColor = Drawing.Color.Gray
                    pSpare._auto_node = True

                    pSpare._PlanPrefix = CType(cp.TreeNode, element)._PlanPrefix
                    pSpare._Description = CType(cp.TreeNode, element)._Description
                    pSpare.Text = CType(cp.TreeNode, element).Description
                    ' A way of 1 marks the board as having an auto spare, and ClearAutoSpareNodes
                    ' sets it back to 0.
                    CType(cp.TreeNode, element).auto_node_way = 1
                    CType(cp, SwitchBoardOM).AutoSpareNode = pSpare
                    Me.TreeNode.Nodes.Insert(ptr, pSpare)

                End If
            Next

        End Sub
    End Class
End Namespace
