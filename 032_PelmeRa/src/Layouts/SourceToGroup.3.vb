Imports PelmeRa.VDFTypes
Imports PelmeRa.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Electrical_Equipment.LowVoltage
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Geometry
Namespace Layouts
    ''' <summary>
    ''' Layout of a source feeding a group of circuits on side One. It places final and distribution
    ''' circuits, draws conductors, and routes device, paging and collapse operations to the base
    ''' with side One and index 0.
    ''' </summary>
    <System.Serializable()>
    Public Class SourceToGroup(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits DistributionCircuit(Of SourceType, ContainerType)

        Implements Runtime.Serialization.ISerializable
        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)

            MyBase.GetObjectData(info, context)

        End Sub
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(Doc As Object)
            MyBase.New(Doc)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Clones each circuit of cp into the same index. The root container's _copied_circuits map
        ''' makes a circuit that is reached more than once during one copy get cloned only once and
        ''' shared. Empty entries in cp are skipped, and those slots stay empty.
        ''' </summary>
        Protected Sub _default_copy_constructor(cp As SourceToGroup(Of SourceType, ContainerType))
            Dim L As UInt32 = [Atoms].Length
            Dim c As RootContainer = _obtain_root_container()

            ' The count comes from this layout's Atoms, and cp.List is read at the same indices,
            ' so cp must hold at least that many entries.
            For i As Int32 = 0 To L - 1
                Dim circuit As CircuitOM = Nothing
                Dim cpcircuit = cp.List.ElementAt(i)
                If Not cpcircuit Is Nothing Then
                    If c._copied_circuits.ContainsKey(cpcircuit) Then
                        circuit = c._copied_circuits.Item(cpcircuit)
                    Else
                        circuit = cpcircuit.clone_with_treenode()
                        c._copied_circuits(cpcircuit) = circuit
                    End If
                    Me._AddCopy(circuit, i)
                    ' An entry flagged as collapsed in cp is collapsed here without triggering a
                    ' layout during the copy.
                    If cp.List.Item(i) Then
                        Me._CollapseNoLayout(i)
                    End If
                End If
            Next
        End Sub

        Public Sub New(cp As SourceToGroup(Of SourceType, ContainerType))
            MyBase.New(cp)
            _default_copy_constructor(cp)
        End Sub

        Public Sub New(cp As SourceToGroup(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            Select Case _initialization_method
                Case InitializationMethod.ForUndo
            End Select
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        ''' <summary>
        ''' Every index shares the single orientation T1.
        ''' </summary>
        Public Overrides ReadOnly Property Orientation As Relative
            Get
                Return T1
            End Get
        End Property
        Public Overrides ReadOnly Property Orientation(index As UInt32) As Relative
            Get
                Return T1
            End Get
        End Property
        Public Overrides ReadOnly Property LayoutOrientation As Type
            Get
                Return T1.GetType()
            End Get
        End Property
        Public Property BaseOrigin As gPoint
            Get
                Return MyBase.Origin(False)
            End Get
            Set(value As gPoint)
                MyBase.Origin(False) = value
            End Set
        End Property
        Public Overrides Property Origin(Optional _cond As Boolean = False) As gPoint
            Get
                Return MyBase.Origin(_cond)
            End Get
            Set(value As gPoint)
                ' Values that PointsEqual reports equal to the current origin, with the argument
                ' 6, are ignored, so no zero delta reaches the parent.
                If Not RootContainer.PointsEqual(value, Me.Origin(False), 6) Then
                    ' The delta must be taken before the base origin is assigned, because
                    ' afterwards the old position is gone.
                    Dim delta As gPoint = value - MyBase.Origin(False)
                    MyBase.Origin(_cond) = value
                    ' A SingleSourceOM parent is moved by the same delta so it stays attached.
                    ' c_Origin keeps that last delta.
                    If TypeOf _parent Is SingleSourceOM Then
                        _parent(False) += delta
                        c_Origin = delta
                    End If
                End If
            End Set
        End Property
        Public Overrides ReadOnly Property Cumulative As Cumulative
            Get
                Return Algo._cumulative(T1)
            End Get
        End Property
        Public Overrides Sub ResetConnectionsHandler(u As UInt32, obj As CircuitOM)
            ' Connection resets are skipped while copying and while a switchboard is changing its
            ' supply.
            If Me.Copying Then Exit Sub
            Dim sw = TryCast(obj, SwitchBoardOM)
            If Not sw Is Nothing AndAlso sw.ChangingSupply Then Exit Sub
            Me._reset_connections_from_index(u, obj)
        End Sub

        Protected Overrides Sub _resize_graphic(u As UInt32)
            Me.Internal._resize(u)
        End Sub

        Protected Overrides Sub _resize_graphic_extended()
            ' Resizes to the full current number of atoms.
            Me._resize_graphic([Atoms].Length)
        End Sub

        Public Overloads Sub Resize(u As UInt32)
            Me._resize_graphic(u)
        End Sub

        Protected Overridable Sub _standard_regrow_pre_op(length As UInt32)
            Me._way_visibility_handler()
            Me._padding_adjustment_handler()
        End Sub

        ''' <summary>
        ''' The pre-op adjusts way visibility and padding before the standard regrow, and the two
        ''' post-ops run after it, in this order.
        ''' </summary>
        Public Overridable Overloads Sub _Regrow(length As UInt32)
            Me._standard_regrow_pre_op(length)
            Me._standard_regrow(length)
            Me._standard_regrow_post_op_one()
            Me._standard_regrow_post_op_two()
        End Sub
        Protected Overridable Sub _regrow_post_op_for_conductors()
            If Me.IsManualMode Then Me.RaiseDrawConductor()
        End Sub

        Public Overrides Sub _Regrow()
            Dim phistory = Me.DisableUpdate()
            Dim hhistory = Me.DisableLayoutHandlerAfter()
            ' Position locking only ever applies to switchboards in manual mode. Every other
            ' layout is forced to non-locked.
            Me._force_non_possition_locked = Not Me.IsManualMode
            If Not TypeOf Me Is SwitchBoardOM Then Me._force_non_possition_locked = True
            Dim direction As Int32 = 1
            Dim dX_body As Double
            Dim dY_body As Double
            Dim LocalBox As Box
            ' The size before regrowing is measured here so it can be compared after regrowing.
            ' This only happens for a manual-mode switchboard that is neither coupled nor too
            ' small.
            If Not Me._force_non_possition_locked AndAlso Algo._possition_locked Then
                LocalBox = New Box(Me.Internal._insert.BoundingBox)
                Dim m As Matrix = Me.Internal.ECSMatrix
                LocalBox.TransformBy(m)
                dX_body = LocalBox.Width
                dY_body = LocalBox.Height
                ' The body counts as too small to keep in place when its minimum extent times 1.25
                ' reaches its larger side. For example, a minimum extent of 40 gives 50, so a 48
                ' by 30 body is regrown without recentring.
                If Me.Internal._get_minimum_extent * 1.25 >= Math.Max(dX_body, dY_body) Then Me._force_non_possition_locked = True
                direction = 1
                direction = Me.Internal.getWaysDirectionForRegrow()
                If Me.IsCoupled Then Me._force_non_possition_locked = True
            End If
            ' Update and layout handling stay disabled while the atoms regrow, and are enabled
            ' again before the source updates and the origin moves.
            Me._Regrow([Atoms].Length)
            Me.EnableUpdate(phistory)
            Me.EnableLayoutHandlerAfter(hhistory)
            Me._source.Internal.Update()
            If Not Me._force_non_possition_locked AndAlso Algo._possition_locked Then
                LocalBox = New Box(Me.Internal._insert.BoundingBox)
                Dim m As Matrix = Me.Internal.ECSMatrix
                LocalBox.TransformBy(m)
                Dim dY As Double = LocalBox.Height
                Dim dx As Double = LocalBox.Width
                ' Shifts the origin by half the change in size, signed by direction. For example,
                ' a width growing from 100 to 140 with direction 1 moves X by +20, and with
                ' direction -1 by -20.
                Me.Origin += New gPoint(direction * (dx - dX_body) / 2, direction * (dY - dY_body) / 2, 0)
            End If
            Me.Update()
            Me.RaiseNeedLayout()
            Me._regrow_post_op_for_conductors()
        End Sub

        Public Overrides Function Pivot(side As FeederSide) As gPoint
            Dim ptl As List(Of CircuitOM) = Me._obtain_managed_dbs(Nothing, side, True)
            Dim ol = ptl.Where(Function(circuit)
                                   ' Circuits acting as extensions and circuits in manual mode do
                                   ' not count towards the pivot.
                                   Return Not CType(circuit, LayoutOM)._acting_extension And Not circuit.IsManualMode
                               End Function)
            Return Pivot(ol, Me.T1)
        End Function

        Public Overrides ReadOnly Property TotalNumberOfModules(Optional side As FeederSide = FeederSide.One) As UInt32
            Get
                ' In compacted mode the modules are counted with the alternative routine.
                If Me.CompactedMode Then
                    Return _total_number_of_modules_alt_internal([Atoms], AllSwitchboards)
                End If
                Return _total_number_of_modules_internal([Atoms], AllSwitchboards)
            End Get
        End Property
        Public Overrides Sub Add(who As CircuitOM)
            Dim container As RootContainer = Me._obtain_root_container()
            ' The dependent is reoriented for side 0 before being added, so it joins with this
            ' layout's orientation.
            Me._ReorientateDependent(who, 0)
            MyBase._Add(who)
        End Sub

        Public Overrides Sub Add(who As CircuitOM, index As UInt32)
            Dim container As RootContainer = Me._obtain_root_container()
            Me._ReorientateDependent(who, 0)
            MyBase._Add(who, index)
        End Sub

        Public Overrides Sub Paste(who As CircuitOM)
            Me._ReorientateDependent(who, 0)
            MyBase._Paste(who)
        End Sub

        Public Overrides Sub Paste(who As CircuitOM, index As UInt32)
            Me._ReorientateDependent(who, 0)
            MyBase._Paste(who, index)
        End Sub

        Public Overrides Sub Remove(where As CircuitOM, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            ' Removing a circuit that is not in Atoms does nothing.
            Dim index As Int32 = [Atoms].IndexOf(where)
            If index < 0 Then Exit Sub
            ' The phase is read before removal, because RemoveAllDevices needs it to clear every
            ' device slot the circuit used.
            Dim circuit_phase = where.Phase
            If remove_devices Then RemoveAllDevices(index, circuit_phase, FeederSide.One)
            MyBase._Remove(where, dispose)
        End Sub

        Public Overrides Sub Remove(index As UInt32, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            Dim obj = [Atoms].Item(index)
            Dim circuit_phase = obj.Phase
            If remove_devices Then RemoveAllDevices(index, circuit_phase, FeederSide.One)
            MyBase._Remove(obj, index, dispose)
        End Sub


        Public Overrides Sub Cut(where As CircuitOM, Optional remove_devices As Boolean = True)
            Dim index As Int32 = [Atoms].IndexOf(where)
            Dim circuit_phase = where.Phase
            If remove_devices Then MyBase.RemoveAllDevices(index, circuit_phase, FeederSide.One)
            MyBase._Cut(where)
        End Sub
        Public Overrides Sub Collapse(index As UInt32)
            Dim value = Me._circuit(index)
            ' The phase is captured before the base collapse runs, then passed to the internal
            ' collapse.
            Dim circuit_phase = value.Phase
            MyBase.Collapse(index)
            MyBase._CollapseInternal(index, circuit_phase, FeederSide.One)
        End Sub

        Public Overrides Sub Expand(index As UInt32)
            Dim value = Me._circuit(index)
            Dim circuit_phase = value.Phase
            MyBase.Expand(index)
            MyBase._ExpandInternal(index, circuit_phase, 0, FeederSide.One)
        End Sub

        Public Overrides Sub PageExistingLayer(circuit As CircuitOM, layer As vdLayer)
            Dim index = Me._index_of_incl(circuit)
            MyBase._PageExistingLayerInternal(circuit, index, layer)
        End Sub
        Public Overrides Sub Page(circuit As CircuitOM, Optional force_layer As vdLayer = Nothing)
            Dim index As Int32 = Me._index_of_incl(circuit)
            MyBase.Page(circuit, index, force_layer)
            Me._PageInternal(index, circuit, 0, FeederSide.One)
        End Sub
        Public Overrides Sub Restore(circuit As CircuitOM)
            Dim index = Me._index_of_incl(circuit)
            MyBase.Restore(circuit, index)
            _Restore(index, 0, FeederSide.One)
        End Sub

        Public Overridable Overloads Sub Restore(index As UInt32)
            Dim circuit = Me._circuit(index)
            MyBase.Restore(circuit, index)
            _Restore(index, 0, FeederSide.One)
        End Sub

        Public Overrides Sub LayoutDependentReceiver(_r As Relative)
            ' When this layout's orientation has the same type as the mirror of _r, the
            ' alternative dependent handling is used.
            If Me.T1.GetType() Is Algo._mirror(_r).GetType Then
                Me._DependentReceiverAlternative(_r)
            Else
                MyBase.LayoutDependentReceiver(_r)
            End If
        End Sub

        Protected Overrides Sub Resize(u As UInt32, _container As Container(Of CircuitOM))
            Me.Resize(u)
            Me.Regrow()
        End Sub

        ''' <summary>
        ''' Element 1 of the grip selection is the target. The At variants also read element 2, so
        ''' the array must hold at least two or three entries. Element 0 is not read here.
        ''' </summary>
        Public Overridable Overloads Sub InstallDevice(device As ProtectiveDevice, _grip_selection() As Object)
            MyBase.InstallDevice(device, _grip_selection(1), 0, FeederSide.One)
        End Sub

        Public Overridable Overloads Sub InstallExternalDevice(device As ProtectiveDevice, _grip_selection() As Object)
            MyBase.InstallExternalDevice(device, _grip_selection(1), FeederSide.One, 0)
        End Sub

        Public Overridable Overloads Sub InstallDeviceAt(device As ProtectiveDevice, _grip_selection() As Object)
            MyBase.InstallDeviceAt(device, _grip_selection(1), _grip_selection(2), 0, FeederSide.One)
        End Sub

        Public Overridable Overloads Sub InstallExternalDeviceAt(device As ProtectiveDevice, _grip_selection() As Object)
            MyBase.InstallExternalDeviceAt(device, _grip_selection(1), _grip_selection(2), FeederSide.One, 0)
        End Sub

        Public Overridable Overloads Sub RemoveDeviceAt(_grip_selection() As Object)
            MyBase.RemoveDeviceAt(_grip_selection(1), _grip_selection(2), 0, FeederSide.One)
        End Sub

        Public Overridable Overloads Sub RemoveExternalDeviceAt(_grip_selection() As Object)
            MyBase.RemoveExternalDeviceAt(_grip_selection(1), _grip_selection(2), FeederSide.One, 0)
        End Sub

        Public Overridable Overloads Sub ChangeDeviceLabelOrientationAt(_grip_selection() As Object)
            MyBase.ChangeDeviceLabelOrientationAt(_grip_selection(1), _grip_selection(2))
        End Sub

        Public Overridable Overloads Sub ChangeExternalDeviceLabelOrientationAt(_grip_selection() As Object)
            MyBase.ChangeExternalDeviceLabelOrientationAt(_grip_selection(1), _grip_selection(2))
        End Sub

        Public Overrides Sub _install_protective_device_cpd(node As element,
                                               index As UInt32,
                                               Optional lindex As Object = Nothing,
                                               Optional _label_properties As LabelProperties = Nothing)
            Me._install_protective_device_cpd(node, index, FeederSide.One, 0, lindex, _label_properties)
        End Sub

        Public Overrides Sub _install_protective_device_rcd(node As element,
                                               index As UInt32,
                                               Optional lindex As Object = Nothing,
                                               Optional _label_properties As LabelProperties = Nothing)
            Me._install_protective_device_rcd(node, index, FeederSide.One, 0, lindex, _label_properties)
        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(index As UInt32,
                                               ByRef lindex As Object,
                                               ByRef _label_properties As LabelProperties)
            Me._remove_protective_device_cpd(index, FeederSide.One, 0, lindex, _label_properties)
        End Sub
        Protected Overrides Sub _remove_protective_device_rcd(index As UInt32,
                                               ByRef lindex As Object,
                                               ByRef _label_properties As LabelProperties)
            Me._remove_protective_device_rcd(index, FeederSide.One, 0, lindex, _label_properties)
        End Sub

        Public Overrides Sub _transfer_devices(_db As GroupOM,
                            _old_index As UInt32,
                            _new_index As UInt32,
                            _circuit As CircuitOM,
                            _placeholder As Boolean,
                            _copy As Boolean)
            ' A side is inferred by comparing an index with its internal index: when they are
            ' equal the side is One, otherwise it is Two.
            Dim _forward_new_index As UInt32 = Me._internal_index(_new_index)
            Dim _new_side As FeederSide
            Dim _old_index_internal = _db._internal_index(_old_index)
            Dim _old_side As FeederSide
            If _old_index = _old_index_internal Then
                _old_side = FeederSide.One
            Else
                _old_side = FeederSide.Two
            End If
            If _new_index = _forward_new_index Then
                _new_side = FeederSide.One
            Else
                _new_side = FeederSide.Two
            End If
            ' Devices at the destination are cleared before copying, so the copy never merges with
            ' old devices.
            Me.Internal._remove_all_devices(_forward_new_index, _new_side)
            Me.Internal._copy_devices_at(_db.Internal, _old_index_internal, _forward_new_index, _old_side, _new_side,
                                          _copy, False)

            ' A placeholder transfer copies the devices but leaves the destination unrestored.
            If Not _placeholder Then
                Me.Internal._restore(_forward_new_index, _new_side)
            End If
            ' For Single, Double and Three nothing more happens. Any other phase also moves the
            ' devices at the next two internal indices.
            Select Case _circuit.Phase
                Case Phase.Single
                Case Phase.Double
                Case Phase.Three
                Case Else
                    Me.Internal._remove_all_devices(_forward_new_index + 1, _new_side)
                    Me.Internal._remove_all_devices(_forward_new_index + 2, _new_side)
                    Me.Internal._copy_devices_at(_db.Internal, _old_index_internal + 1, _forward_new_index + 1,
                                          _old_side, _new_side,
                                          _copy, False)

                    Me.Internal._copy_devices_at(_db.Internal, _old_index_internal + 2, _forward_new_index + 2,
                                          _old_side, _new_side,
                                          _copy, False)
            End Select
            ' Connections are rebuilt last, after all device moves for the phase are done.
            Me._reset_all_connections_from_phase(_forward_new_index, _circuit.Phase, _new_side)
        End Sub


        Public Overrides Function clone() As ExposedOM
            Return New SourceToGroup(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New SourceToGroup(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function

        Protected Overridable Function _box_with_final_circuits() As Box
            Dim ret = New Box
            ret.AddBox(Me.Internal._Box)
            Me._final_circuits_to_layout_box(ret)
            Return ret
        End Function
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
            ' In compacted mode, only circuits with forced display are laid out.
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            Dim index As Int32 = [Atoms].IndexOf(circuit)
            _playout_final_circuit(Me.Atoms, circuit, index, Me.Internal, Me.fpX, Me.fpY)
            ' Conductors are redrawn for every non-group atom, not only the circuit just placed.
            Dim l As IEnumerable(Of CircuitOM) = Me.Atoms.Where(Function(_circuit)
                                                                    Return TryCast(_circuit, GroupOM) Is Nothing
                                                                End Function)
            Me._draw_conductors_final_circuits(l)
            Me._handle_adjustment_dbs(True)
        End Sub

        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInt32, Optional _handle_adjustment As Boolean = True)
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            _playout_final_circuit(Me.Atoms, circuit, index, Me.Internal, Me.fpX, Me.fpY)
            Dim l As IEnumerable(Of CircuitOM) = Me.Atoms.Where(Function(_circuit)
                                                                    Return TryCast(_circuit, GroupOM) Is Nothing
                                                                End Function)
            Me._draw_conductors_final_circuits(l)
            Me._handle_adjustment_dbs(True)
        End Sub


        ''' <summary>
        ''' Both arguments are ByRef, so the caller gets back the lists with manual-mode circuits
        ''' removed. The pairs are materialised into a new list.
        ''' </summary>
        Protected Sub _filter_managed_dbs(ByRef _managed_dbs As IEnumerable(Of CircuitOM),
                                      ByRef _pairs As List(Of Triplet))
            _managed_dbs = _managed_dbs.Where(Function(circuit)
                                                  Return Not circuit.IsManualMode
                                              End Function)
            _pairs = _pairs.Where(Function(_pair)
                                      Return Not _pair._circuit.IsManualMode
                                  End Function).ToList
        End Sub

        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
            Dim _pairs As List(Of Triplet) = Nothing
            Dim managed_dbs = Me._obtain_managed_dbs(_pairs, FeederSide.One, False)
            ' Placement receives the unfiltered managed list, but conductors are drawn only for
            ' circuits that are not in manual mode.
            Me._playout_distribution_circuits_auto_mode(managed_dbs, Me.Internal, Me._box_with_final_circuits(), Me.pX, Me.pY)
            Me._filter_managed_dbs(managed_dbs, _pairs)
            _pdraw_conductors_groups_auto_mode(Me, managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM, index As UInt32)
            Dim _pairs As List(Of Triplet) = Nothing
            Dim managed_dbs = Me._obtain_managed_dbs(_pairs, FeederSide.One, False)
            Me._playout_distribution_circuits_auto_mode(managed_dbs, Me.Internal, Me._box_with_final_circuits(), Me.pX, Me.pY)
            Me._filter_managed_dbs(managed_dbs, _pairs)
            _pdraw_conductors_groups_auto_mode(Me, managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub

        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Dim _pairs As List(Of Triplet) = Nothing
            Dim managed_dbs = Me._obtain_managed_dbs(_pairs, FeederSide.One, False)
            ' Final circuits are placed first, because _box_with_final_circuits reads their boxes
            ' to place the distribution circuits around them.
            If _final_circuits Then
                Me._playout_final_circuits(Me.Atoms, Me.Internal, Me.fpX, Me.fpY)
                Dim UnManagedCircuits = Me.Atoms.Where(Function(_circuit As CircuitOM)
                                                           Return Not TypeOf _circuit Is GroupOM
                                                       End Function)
                Me._draw_conductors_final_circuits(UnManagedCircuits)
            End If

            Me._playout_distribution_circuits_auto_mode(managed_dbs, Me.Internal, Me._box_with_final_circuits(), Me.pX, Me.pY)
            Me._filter_managed_dbs(managed_dbs, _pairs)
            _pdraw_conductors_groups_auto_mode(Me, managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub

        ''' <summary>
        ''' The side is ignored, and a full layout always runs.
        ''' </summary>
        Public Overrides Sub Layout(_side As FeederSide, Optional _final_circuits As Boolean = True)
            Me.Layout(_final_circuits)
        End Sub

        Private Sub _draw_conductors_final_circuits(_final_circuits As IEnumerable(Of CircuitOM))
            For Each circuit As CircuitOM In _final_circuits
                Me._pdraw_conductor(Me.Atoms, Me.Internal, circuit)
            Next
        End Sub

        Protected Overridable Sub _handle_adjustment_dbs(Optional _do_clean_up As Boolean = False)
            Dim _pairs As List(Of Triplet) = Nothing
            Dim managed_dbs = Me._obtain_managed_dbs(_pairs, FeederSide.One, False)
            Me._filter_managed_dbs(managed_dbs, _pairs)
            Me._phandle_adjustment(managed_dbs, Me._box_with_final_circuits(), Me.pX, Me.pY)
            Me._pdraw_conductors_groups_auto_mode(Me, managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
            ' Clean-up only runs when it is asked for. LayoutFinalCircuit asks for it, while the
            ' adjustment handlers do not.
            If _do_clean_up Then Me._clean_up()
        End Sub

        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As FeederSide = FeederSide.One)
            ' If the padding has changed since the last layout, a full layout runs instead of an
            ' adjustment.
            If Me.LastLayoutPadding = Me.pX Then
                Me._handle_adjustment_dbs()
            Else
                Me._RunLayout(True)
            End If
        End Sub
        Public Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One)
            If Me.LastLayoutPadding = Me.pX Then
                Dim l = Me.Atoms.Where(Function(_circuit)
                                           Return TryCast(_circuit, GroupOM) Is Nothing
                                       End Function)
                Me._palign_final_circuits(l, Me.Internal)
                Me._draw_conductors_final_circuits(l)
                Me._handle_adjustment_dbs()
            Else
                Me._RunLayout(True)
            End If
        End Sub
        Public Overrides Sub DrawConductor(who As CircuitOM)
            Me._pdraw_conductor(Me.Atoms, Me.Internal, who)
        End Sub
        Public Overrides Sub DrawConductorForMovement(who As CircuitOM)
        End Sub

        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            Dim managed_dbs = Me._obtain_managed_dbs(Nothing, FeederSide.One, False)
            Me._pdraw_conductor_groups(managed_dbs, Me, Me, Me.pX, Me.pY, who)
        End Sub

        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            ' A circuit undergoing replacement redraws group conductors without the manual-mode
            ' filter.
            If who.UndergoingReplacement Then
                Me.DrawConductorGroups(who)
            Else
                Dim _pairs As List(Of Triplet) = Nothing
                Dim managed_dbs = Me._obtain_managed_dbs(_pairs, FeederSide.One, False)
                Me._filter_managed_dbs(managed_dbs, _pairs)
                _pdraw_conductors_groups_auto_mode(Me, managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
            End If
        End Sub

        Public Overrides Sub _ways_repositioned_handler(who As LinearArrangement, feeder As DeviceManager, idx As Int32, side As FeederSide)
            ' Repositioned ways are always handled on the bottom side, side One, whatever side is
            ' passed.
            Me._ways_repositioned(Algo._bottom, who, feeder, idx, 0, FeederSide.One)
        End Sub


        Protected Overridable Sub _final_circuits_to_layout_box(ByRef _box As Box)
            ' In presentation mode the layout box grows by the power factor correction boxes
            ' instead of the final circuit boxes.
            If Not Me._presentation_mode Then
                Me._add_final_circuits_boxes(_box)
            Else
                Me._add_power_factor_correction_boxes(_box)
            End If
        End Sub

        Public Overrides Function _layout_box(_side As FeederSide, ManualMode As Boolean) As Box
            Dim ret As Box = New Box(Me.BoundingBox)
            ' In manual mode the layout box is just the bounding box.
            If Not ManualMode Then
                Me._final_circuits_to_layout_box(ret)
            End If
            Return ret
        End Function

    End Class
End Namespace
