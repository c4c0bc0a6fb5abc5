Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts
    <Serializable>
    Public Class SourceToGroup(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits DistributionCircuit(Of SourceType, ContainerType)
        Implements Runtime.Serialization.ISerializable
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(Doc As Object)
            MyBase.New(Doc)
        End Sub
        Public Sub New()
        End Sub
        Protected Sub _default_copy_constructor(cp As SourceToGroup(Of SourceType, ContainerType))
            Dim n As UInteger = Me.Atoms.Length
            Dim dup_db As CircuitOM
            Dim other_db As CircuitOM
            Dim container As RootContainer = _obtain_root_container()
            For i As Integer = 0 To n - 1

                other_db = cp.List.ElementAt(i)

                If other_db IsNot Nothing Then

                    ' _copied_circuits maps each source circuit to its one duplicate. A circuit
                    ' met again while cloning reuses the earlier clone instead of being cloned
                    ' twice.
                    If container._copied_circuits.ContainsKey(other_db) Then
                        dup_db = container._copied_circuits(other_db)
                    Else
                        dup_db = other_db.clone_with_treenode()

                        container._copied_circuits(other_db) = dup_db
                    End If

                    _AddCopy(dup_db, i)

                    ' The copy is collapsed without a layout pass, so no layout runs while the
                    ' copy is still being built.
                    If cp.List(i) Then _CollapseNoLayout(i)
                End If
            Next
        End Sub
        Public Sub New(cp As SourceToGroup(Of SourceType, ContainerType))
            MyBase.New(cp)
            _default_copy_constructor(cp)
        End Sub
        Public Sub New(cp As SourceToGroup(Of SourceType, ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
#Region "Layout"
        Public Overrides ReadOnly Property Orientation As Algo.Relative
            Get
                Return Me.T1
            End Get
        End Property
        ''' <summary>
        ''' Every index shares the single orientation T1.
        ''' </summary>
        Public Overrides ReadOnly Property Orientation(index As UInteger) As Algo.Relative
            Get
                Return Me.T1
            End Get
        End Property
        Public Overrides ReadOnly Property LayoutOrientation As Type
            Get
                Return Me.T1.GetType
            End Get
        End Property
        Public Overloads Property BaseOrigin As gPoint
            Get
                Return MyBase.Origin()
            End Get
            Set(ByVal value As gPoint)
                MyBase.Origin() = value
            End Set
        End Property
        Public Overrides Property Origin(Optional _cond As Boolean = False) As gPoint
            Get
                Return MyBase.Origin(_cond)
            End Get
            Set(value As gPoint)
                ' Setting a point equal to the current origin, as judged by PointsEqual at 6, does
                ' nothing, so the parent is not shifted again.
                If Not RootContainer.PointsEqual(value, Origin(), 6) Then
                    ' The displacement must be taken before the base setter runs. Afterwards the
                    ' base origin already equals value and the difference would be zero.
                    Dim displ As gPoint = value - MyBase.Origin()
                    MyBase.Origin(_cond) = value
                    ' A SingleSourceOM parent is moved by the same displacement so that it stays
                    ' aligned with this layout. The offset is kept in c_Origin.
                    If TypeOf _parent Is SingleSourceOM Then
                        Dim loc_parent As LayoutOM = _parent
                        loc_parent.Origin += displ
                        c_Origin = displ
                    End If
                End If
            End Set
        End Property
        Public Overrides ReadOnly Property Cumulative As Algo.Cumulative
            Get
                Return Algo._cumulative(Me.T1)
            End Get
        End Property
        Public Overrides Sub ResetConnectionsHandler(u As UInteger, obj As CircuitOM)
            ' Resets are skipped while copying, and while a switchboard is changing its supply.
            If Not Me.Copying Then
                Dim manager As SwitchBoardOM = TryCast(obj, SwitchBoardOM)
                If manager Is Nothing OrElse manager.ChangingSupply = False Then Me._reset_connections_from_index(u, obj)
            End If
        End Sub
        Protected Overrides Sub _resize_graphic(ByVal u As UInteger)
            Me.Internal._resize(u)
        End Sub
        Protected Overrides Sub _resize_graphic_extended()
            ' Resizes to the full current atom count.
            Me._resize_graphic(Me.Atoms.Length)
        End Sub
        Public Overloads Sub Resize(ByVal u As UInteger)
            Me._resize_graphic(u)
        End Sub
        Protected Overridable Sub _standard_regrow_pre_op(ByVal length As UInteger)
            Me._way_visibility_handler()
            Me._padding_adjustment_handler()
        End Sub
        Public Overridable Overloads Sub _Regrow(ByVal length As UInteger)
            Me._standard_regrow_pre_op(length)
            Me._standard_regrow(length)
            Me._standard_regrow_post_op_one()
            Me._standard_regrow_post_op_two()
        End Sub
        Protected Overridable Sub _regrow_post_op_for_conductors()
            ' Conductors are redrawn after a regrow only in manual mode.
            If Me.IsManualMode Then Me.RaiseDrawConductor()
        End Sub
        Public Overrides Sub _Regrow()

            ' Both handlers are disabled before the regrow and re-enabled only after it, so the
            ' regrow does not trigger an update or layout on every intermediate step.
            Dim IDSupp1 As Guid = Me.DisableUpdate
            Dim IDREGR2 As Guid = Me.DisableLayoutHandlerAfter

            Me._force_non_possition_locked = Not IsManualMode

            ' This writes the shared Algo flag, so a forced lock stays set for every later regrow
            ' and not just for this one.
            Algo._possition_locked = Algo._possition_locked OrElse Algo._possition_locked_FORCE

            Dim _switchboard_count As Integer = 1

            ' Position locking applies only to a switchboard outside circuit removal. In every
            ' other case the layout is free to move.
            If Not (TypeOf (Me) Is SwitchBoardOM) OrElse Algo._removing_circuits Then
                Me._force_non_possition_locked = True
            Else
                Dim SW As SwitchBoardOM = Me
                _switchboard_count = SW.Supplies.Count ''COUNT SUPPLIES


            End If 'ISWITCHBOARD
            'CHANGE 2021.11.11

            Dim xDiff As Double
            Dim yDiff As Double

            Dim _ecs As Matrix

            Dim _way_dxn As Integer = 1

            Dim _width_to_remove_extra As Double


            ' The sizes, extra width and way direction below are read only on this path. The check
            ' after the regrow uses the same two flags, so any change to one of these conditions
            ' must be made in both places.
            If Me._force_non_possition_locked OrElse Not Algo._possition_locked Then GoTo LAYOUT
            Dim box As New Box(Me.Internal._insert.BoundingBox)
            _ecs = Me.Internal.ECSMatrix
            box.TransformBy(_ecs)
            xDiff = box.Width
            yDiff = box.Height

            _width_to_remove_extra = Me.Internal._width_extra_applied

            ' A graphic no bigger than 1.5 times the minimum extent per supply is regrown without
            ' position locking. Rounding both sides to four decimals keeps float noise from
            ' flipping the test. Example: a minimum extent of 10 with 2 supplies gives a threshold
            ' of 30, so a 30 by 12 box is not locked.
            If Math.Round(Me.Internal._get_minimum_extent * 1.5 * _switchboard_count, 4) >= Math.Round(Math.Max(xDiff, yDiff), 4) Then
                Me._force_non_possition_locked = True
            End If


            _way_dxn = Me.Internal.getWaysDirectionForRegrow

            If Me.IsCoupled Then
                Me._force_non_possition_locked = True
            End If


LAYOUT:
            Me._Regrow(Me.Atoms.Length)

            Me.EnableUpdate(IDSupp1)
            Me.EnableLayoutHandlerAfter(IDREGR2)

            Me._source.Internal.Update()

            'CHANGE 2021.11.11
            If Me._force_non_possition_locked OrElse Not Algo._possition_locked Then GoTo OUT

            Dim box2 As New Box(Me.Internal._insert.BoundingBox)
            _ecs = Me.Internal.ECSMatrix
            box2.TransformBy(_ecs)
            Dim X As Double = box2.Width
            Dim Y As Double = box2.Height

            Dim _width_to_add_neg_extra As Double = Me.Internal._width_extra_applied - _width_to_remove_extra
            Dim m As Matrix = Me.Internal.ECSMatrix.Clone

            m.Offset = New gPoint
            Dim l As New gPoint

            m.TransformPt(New gPoint(1, 0, 0), l)

            ' Shifts the origin by half the growth so the regrown graphic keeps its position. m
            ' has its offset cleared, so l is the world direction of the local x axis, and the
            ' change in extra width goes only onto the axis that x maps to. Example: xDiff 100, X
            ' 120, _way_dxn 1, no extra-width change and l.x 1 give a shift of +10 in x.
            Me.Origin() += New gPoint(_way_dxn * (X - xDiff - _width_to_add_neg_extra * Math.Abs(l.x)) / 2, _way_dxn * (Y - yDiff - _width_to_add_neg_extra * Math.Abs(l.y)) / 2, 0)
OUT:
            Me.Update()

            ' Some regrows skip the layout request and the conductor redraw when this Algo flag is
            ' set.
            If Not Algo._regrow_no_layout_for_3PhSmall Then 'CHANGE 2018.10.18
                Me.RaiseNeedLayout()
                Me._regrow_post_op_for_conductors()
            End If
        End Sub

        Public Overrides Function Pivot(side As VDFTypes.FeederSide) As gPoint
            Dim Pairs As List(Of Algo.Triplet)
            Dim managed_circuits As List(Of CircuitOM) = Me._obtain_managed_dbs(Pairs, side, True)
            ' Acting extensions and manual-mode circuits do not count toward the pivot.
            Dim circuits = managed_circuits.Where(Function(circuit) Not CType(circuit, LayoutOM)._acting_extension And Not circuit.IsManualMode)
            Return Me.Pivot(circuits, Me.T1)
        End Function

        ''' <summary>
        ''' The side argument is not used. Compacted mode counts modules with the alternative
        ''' routine.
        ''' </summary>
        Public Overrides ReadOnly Property TotalNumberOfModules(Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInteger
            Get
                If Me.CompactedMode Then
                    Return Me._total_number_of_modules_alt_internal(Me.Atoms, Me.AllSwitchboards)
                Else
                    Return Me._total_number_of_modules_internal(Me.Atoms, Me.AllSwitchboards)
                End If
            End Get
        End Property
#End Region
#Region "InterfaceLayout"
        Public Overrides Sub Add(who As CircuitOM)
            Me._obtain_root_container()
            Me._ReorientateDependent(who)

            MyBase.AddInternal(who)
        End Sub
        Public Overrides Sub Add(who As CircuitOM, index As UInteger)
            Me._obtain_root_container()
            Me._ReorientateDependent(who)

            MyBase.AddInternal(who, index)
        End Sub
        Public Overrides Sub Paste(who As CircuitOM)
            Me._ReorientateDependent(who)

            MyBase._Paste(who)
        End Sub
        Public Overrides Sub Paste(who As CircuitOM, index As UInteger)
            Me._ReorientateDependent(who)

            MyBase._Paste(who, index)
        End Sub
        Public Overrides Sub Remove(where As CircuitOM, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            ' A circuit that is not a member gives an index of -1 and is ignored.
            Dim index As Integer = Me.Atoms.IndexOf(where)
            If index >= 0 Then
                ' The phase is read before removal because the devices are removed by phase.
                Dim phase As ElectricalOMCommon.Elements.Phase = where.Phase

                If remove_devices Then Me.RemoveAllDevices(index, phase)

                MyBase._Remove(where, dispose)
            End If
        End Sub
        Public Overrides Sub Remove(index As UInteger, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            ' Unlike the overload that takes a circuit, this one does not check the index.
            Dim who As CircuitOM = Me.Atoms(index)
            Dim phase As ElectricalOMCommon.Elements.Phase = who.Phase

            If remove_devices Then Me.RemoveAllDevices(index, phase)

            MyBase._Remove(who, index, dispose)
        End Sub
        Public Overrides Sub Cut(where As CircuitOM, Optional remove_devices As Boolean = True)
            Dim index As Integer = Me.Atoms.IndexOf(where)
            Dim phase As ElectricalOMCommon.Elements.Phase = where.Phase

            If remove_devices Then MyBase.RemoveAllDevices(index, phase)

            MyBase.CutInternal(where)
        End Sub
        Public Overrides Sub Collapse(index As UInteger)
            ' The phase is read before the base call, so the internal step gets the phase the
            ' circuit had at that index.
            Dim phase As ElectricalOMCommon.Elements.Phase = Me._circuit(index).Phase
            MyBase.Collapse(index)
            MyBase._CollapseInternal(index, phase)
        End Sub
        Public Overrides Sub Expand(index As UInteger)
            Dim phase As ElectricalOMCommon.Elements.Phase = Me._circuit(index).Phase
            MyBase.Expand(index)
            MyBase._ExpandInternal(index, phase)
        End Sub
        Public Overrides Sub PageExistingLayer(circuit As CircuitOM, layer As vdLayer)
            Dim index As Integer = Me._index_of_incl(circuit)
            MyBase._PageExistingLayerInternal(circuit, index, layer)
        End Sub
        Public Overrides Sub Page(circuit As CircuitOM, Optional force_layer As vdLayer = Nothing)
            Dim index As Integer = Me._index_of_incl(circuit)
            MyBase.Page(circuit, index, force_layer)
            Me._PageInternal(index, circuit)
        End Sub
        Public Overrides Sub Restore(circuit As CircuitOM)
            Dim index As Integer = Me._index_of_incl(circuit)
            MyBase.Restore(circuit, index)
            Me._Restore(index)
        End Sub
        Public Overridable Overloads Sub Restore(index As UInteger)
            Dim circuit As CircuitOM = Me._circuit(index)
            MyBase.Restore(circuit, index)
            Me._Restore(index)
        End Sub
        Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
            ' A receiver whose mirror matches this orientation type takes the alternative path.
            If Me.T1.GetType = Algo._mirror(_r).GetType() Then
                Me._DependentReceiverAlternative(_r)
            Else
                MyBase.LayoutDependentReceiver(_r)
            End If
        End Sub
        ''' <summary>
        ''' A resize here is always followed by a regrow.
        ''' </summary>
        Protected Overrides Overloads Sub Resize(ByVal u As UInteger, ByVal _container As Container(Of CircuitOM))
            Me.Resize(u)
            Me.Regrow()
        End Sub

        Public Overridable Sub InstallDevice(device As VDFTypes.ProtectiveDevice, _grip_selection() As Object)
            ' Element 1 of the grip selection is the circuit index. Converting a negative or
            ' non-numeric value to UInteger throws.
            Dim _index As UInteger = _grip_selection(1)
            MyBase.InstallDevice(device, _index)
        End Sub
        Public Overridable Sub InstallExternalDevice(device As VDFTypes.ProtectiveDevice, _grip_selection() As Object)
            Dim _index As UInteger = _grip_selection(1)
            MyBase.InstallExternalDevice(device, _index)
        End Sub
        Public Overridable Sub InstallDeviceAt(device As VDFTypes.ProtectiveDevice, _grip_selection() As Object)
            ' Element 2 is the device index and element 1 is the circuit index.
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.InstallDeviceAt(device, _circuit_index, _device_index)
        End Sub
        Public Overridable Sub InstallExternalDeviceAt(device As VDFTypes.ProtectiveDevice, _grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.InstallExternalDeviceAt(device, _circuit_index, _device_index)
        End Sub
        Public Overridable Sub RemoveDeviceAt(_grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.RemoveDeviceAt(_circuit_index, _device_index)
        End Sub
        Public Overridable Sub RemoveExternalDeviceAt(_grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.RemoveExternalDeviceAt(_circuit_index, _device_index)
        End Sub
        Public Overridable Sub ChangeDeviceLabelOrientationAt(_grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.ChangeDeviceLabelOrientationAt(_circuit_index, _device_index)
        End Sub
        Public Overridable Sub ChangeExternalDeviceLabelOrientationAt(_grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.ChangeExternalDeviceLabelOrientationAt(_circuit_index, _device_index)
        End Sub
#End Region
#Region "InterfaceTransfer"
        Public Overrides Sub _install_protective_device_cpd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            ' These overloads always target side One at position 0.
            Me._install_protective_device_cpd(node, index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub

        Public Overrides Sub _install_protective_device_rcd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Me._install_protective_device_rcd(node, index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub
        Public Overrides Sub _install_protective_device_gemcreader(node As ElectricalOMCommon.element, index As Integer, Optional lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Me._install_protective_device_gemcreader(node, index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub
        Protected Overrides Sub _remove_protective_device_cpd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Me._remove_protective_device_cpd(index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub

        Protected Overrides Sub _remove_protective_device_rcd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Me._remove_protective_device_rcd(index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub
        Protected Overrides Sub _remove_protective_device_gemcreader(index As Integer, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Me._remove_protective_device_gemcreader(index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub
        Public Overrides Sub _transfer_devices(_db As GroupOM, _old_index As UInteger, _new_index As UInteger, _circuit As CircuitOM, _placeholder As Boolean, _copy As Boolean)
            Dim _finish_index As UInteger = Me._internal_index(_new_index)
            Dim _start_index As UInteger = _db._internal_index(_old_index)

            ' An external index equal to its internal index means side One. Any other index means
            ' side Two.
            Dim _start_side As VDFTypes.FeederSide = If(_old_index = _start_index, VDFTypes.FeederSide.One, VDFTypes.FeederSide.Two)
            Dim _finish_side As VDFTypes.FeederSide = If(_new_index = _finish_index, VDFTypes.FeederSide.One, VDFTypes.FeederSide.Two)

            ' Devices at the destination are cleared first so that copied devices do not stack on
            ' top of the ones already there.
            Me.Internal._remove_all_devices(_finish_index, _finish_side)

            Me.Internal._copy_devices_at(_db.Internal, _start_index, _finish_index, _start_side, _finish_side, _copy, False)

            ' A placeholder slot is not restored.
            If Not _placeholder Then Me.Internal._restore(_finish_index, _finish_side)

            ' Phases 0, 1 and 2 use one internal slot. Any other phase also carries devices in the
            ' next two slots, and those are cleared and copied in the same way.
            Select Case _circuit.Phase
                Case 0, 1, 2
                    ''nothing to do
                Case Else
                    Me.Internal._remove_all_devices(_finish_index + 1, _finish_side)
                    Me.Internal._remove_all_devices(_finish_index + 2, _finish_side)

                    Me.Internal._copy_devices_at(_db.Internal, _start_index + 1, _finish_index + 1, _start_side, _finish_side, _copy, False)
                    Me.Internal._copy_devices_at(_db.Internal, _start_index + 2, _finish_index + 2, _start_side, _finish_side, _copy, False)
            End Select

            ' Connections are reset only after all slots are filled, so they see the final
            ' devices.
            Me._reset_all_connections_from_phase(_finish_index, _circuit.Phase, _finish_side)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New SourceToGroup(Of SourceType, ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New SourceToGroup(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function
#End Region
        Protected Overridable Function _box_with_final_circuits() As Box
            Dim box As Box = New Box
            box.AddBox(Me.Internal._Box)

            Me._final_circuits_to_layout_box(box)

            Return box
        End Function
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
            ' In compacted mode only circuits with forced display are laid out.
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Return

            Dim index As Integer = Me.Atoms.IndexOf(circuit)

            Me._playout_final_circuit(Me.Atoms, circuit, index, Me.Internal, Me.fpX, Me.fpY)

            ' Conductors are redrawn for every final circuit, meaning every atom that is not a
            ' GroupOM, because moving one circuit can change the others.
            Me._draw_conductors_final_circuits(Me.Atoms.Where(Function(_circuit) TypeOf _circuit IsNot GroupOM))

            Me._handle_adjustment_dbs(True)
        End Sub
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInteger, Optional _handle_adjustment As Boolean = True)
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Return

            Me._playout_final_circuit(Me.Atoms, circuit, index, Me.Internal, Me.fpX, Me.fpY)

            Me._draw_conductors_final_circuits(Me.Atoms.Where(Function(_circuit) TypeOf _circuit IsNot GroupOM))

            Me._handle_adjustment_dbs(True)
        End Sub
        Protected Sub _filter_managed_dbs(ByRef _managed_dbs As IEnumerable(Of CircuitOM), ByRef _pairs As List(Of Algo.Triplet))
            _managed_dbs = _managed_dbs.Where(Function(_circuit) Not _circuit.IsManualMode)
            _pairs = _pairs.Where(Function(_pair) Not _pair._circuit.IsManualMode).ToList
        End Sub
        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
            Dim _pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One, False)

            ' The box includes the final circuits, so distribution circuits are placed around
            ' them. Manual-mode circuits are filtered out only after placement, so placement still
            ' sees them but conductors are drawn only for automatic ones.
            Me._playout_distribution_circuits_auto_mode(_managed_dbs, Me.Internal, Me._box_with_final_circuits, Me.pX, Me.pY) ''LAYOUT ASWELL FINAL CIRCUITS

            Me._filter_managed_dbs(_managed_dbs, _pairs)

            Me._pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM, index As UInteger)
            Dim _pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One, False)

            Me._playout_distribution_circuits_auto_mode(_managed_dbs, Me.Internal, Me._box_with_final_circuits, Me.pX, Me.pY) ''LAYOUT ASWELL FINAL CIRCUITS

            Me._filter_managed_dbs(_managed_dbs, _pairs)

            Me._pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub

        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Dim _pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One, False)

            ' Final circuits are laid out first because the box used for distribution circuits is
            ' built from their boxes.
            If _final_circuits Then
                Me._playout_final_circuits(Me.Atoms, Me.Internal, Me.fpX, Me.fpY)
                Me._draw_conductors_final_circuits(Me.Atoms.Where(Function(_circuit) TypeOf _circuit IsNot GroupOM))
            End If

            Me._playout_distribution_circuits_auto_mode(_managed_dbs, Me.Internal, Me._box_with_final_circuits, Me.pX, Me.pY) ''LAYOUT ASWELL FINAL CIRCUITS

            Me._filter_managed_dbs(_managed_dbs, _pairs)

            Me._pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        ''' <summary>
        ''' The side is ignored, and all sides get the same layout.
        ''' </summary>
        Public Overrides Sub Layout(_side As VDFTypes.FeederSide, Optional _final_circuits As Boolean = True)
            Me.Layout(_final_circuits)
        End Sub
        Private Sub _draw_conductors_final_circuits(_final_circuits As IEnumerable(Of CircuitOM))
            For Each circuit In _final_circuits
                Me._pdraw_conductor(Me.Atoms, Me.Internal, circuit)
            Next
        End Sub
        Protected Overridable Sub _handle_adjustment_dbs(Optional _do_clean_up As Boolean = False)
            Dim _pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One, False)

            Me._filter_managed_dbs(_managed_dbs, _pairs)

            Me._phandle_adjustment(_managed_dbs, Me._box_with_final_circuits, Me.pX, Me.pY)
            Me._pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)

            If _do_clean_up Then Me._clean_up()
        End Sub
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' Adjustment is incremental only while the padding matches the padding of the last
            ' layout. Otherwise a full layout runs.
            If Me.LastLayoutPadding = Me.pX Then
                Me._handle_adjustment_dbs()
            Else
                Me._RunLayout()
            End If
        End Sub
        Public Overrides Sub _HandleAdjustment(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

            ' The same padding rule applies here. Final circuits are realigned before the
            ' distribution circuits are adjusted.
            If Me.LastLayoutPadding = Me.pX Then
                Dim _final_circuits = Me.Atoms.Where(Function(_circuit) TypeOf (_circuit) IsNot GroupOM)
                Me._palign_final_circuits(_final_circuits, Me.Internal)
                Me._draw_conductors_final_circuits(_final_circuits)

                Me._handle_adjustment_dbs()
            Else
                Me._RunLayout()
            End If
        End Sub

        Public Overrides Sub DrawConductor(who As CircuitOM)
            Me._pdraw_conductor(Me.Atoms, Me.Internal, who)

        End Sub
        Public Overrides Sub DrawConductorForMovement(who As CircuitOM)

        End Sub
        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            Dim Pairs As List(Of Algo.Triplet)
            Dim managed_circuits As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(Pairs, VDFTypes.FeederSide.One)

            Me._pdraw_conductor_groups(managed_circuits, Me, Me, Me.pX, Me.pY, who)
        End Sub
        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            ' A circuit being replaced goes through the unfiltered path, which includes
            ' manual-mode circuits.
            If who.UndergoingReplacement Then
                Me.DrawConductorGroups(who)
                Return
            End If

            Dim Pairs As List(Of Algo.Triplet)
            Dim managed_circuits As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(Pairs)

            Me._filter_managed_dbs(managed_circuits, Pairs)

            Me._pdraw_conductors_groups_auto_mode(Me, managed_circuits, Pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        Public Overrides Sub _ways_repositioned_handler(who As VDFTypes.LinearArrangement, feeder As Primitives.DeviceManager, idx As Integer, side As VDFTypes.FeederSide)
            Me._ways_repositioned(Algo._bottom, who, feeder, idx)
        End Sub
        Protected Overridable Sub _final_circuits_to_layout_box(ByRef _box As Box)
            ' Presentation mode bounds the layout by power factor correction boxes instead of
            ' final circuit boxes.
            If Not Me._presentation_mode Then
                Me._add_final_circuits_boxes(_box)
            Else
                Me._add_power_factor_correction_boxes(_box)
            End If
        End Sub
        Public Overrides Function _layout_box(_side As VDFTypes.FeederSide, ManualMode As Boolean) As Box
            Dim box As New Box(Me.BoundingBox)
            ' In manual mode the box is the bounding box alone, without the final circuits.
            If Not ManualMode Then Me._final_circuits_to_layout_box(box)
            Return box
        End Function

    End Class

End Namespace
