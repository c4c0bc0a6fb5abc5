Imports VDF = PelmeRa.VDFTypes
Imports Elements = PelmeRa.Elements
Imports Primitives = PelmeRa.Primitives
imports PelmeRa.Layouts
Imports Algo = PelmeRa.Layouts.Algo
Imports vdMath = MiviTro.Geometry
Imports MiviTro.Geometry
imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Groups
Namespace Layouts
''' <summary>
''' A distribution circuit whose ways feed groups. It lays out final and distribution circuits on a
''' single side and manages their protective devices.
''' </summary>
<Serializable()> _
Public Class SourceToGroup(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
    Inherits DistributionCircuit(Of SourceType, ContainerType)
    Implements System.Runtime.Serialization.ISerializable
#Region "Funky Stuff"
    Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub
    ''' <summary>
    ''' Deserialization constructor. All state is restored by the base class.
    ''' </summary>
    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, _
                             ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
#End Region

#Region "Constructors"
    Sub New(ByVal Doc As Object)
        MyBase.New(Doc)

    End Sub
    Sub New()
    End Sub


    Protected Sub _default_copy_constructor(ByVal cp As SourceToGroup(Of SourceType, ContainerType))
        Dim c As Primitives.CircuitOM
        Dim cc As Primitives.CircuitOM
        Dim u As UInt32
        u = Atoms.Length
        Dim root_container = _obtain_root_container()
        ' Loops over this object's Atoms.Length and reads cp.List by the same position. A Nothing
        ' entry gets no copy at that index.
        For i As Integer = 0 To u - 1
            cc = cp.List.ElementAt(i)
            If cc IsNot Nothing Then

                ' _copied_circuits on the root container makes sure a circuit reached through
                ' several copied layouts is cloned only once, and that all of them share that
                ' clone.
                If root_container._copied_circuits.ContainsKey(cc) Then
                    c = root_container._copied_circuits(cc)
                Else
                    c = cc.clone_with_treenode
                    root_container._copied_circuits(cc) = c
                End If

                _AddCopy(c, i)
                ' An entry marked in cp.List is collapsed in the copy without running a layout.
                If cp.List.Item(i) Then
                    _CollapseNoLayout(i)
                End If
            End If

        Next
    End Sub
    Sub New(ByVal cp As SourceToGroup(Of SourceType, ContainerType))
        MyBase.New(cp)
        _default_copy_constructor(cp)
    End Sub
    Sub New(ByVal cp As SourceToGroup(Of SourceType, ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
        If _initialization_method = PelmeRa.Elements.InitializationMethod.ForUndo Then
        End If
    End Sub
    Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)

    End Sub
    Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
        MyBase.New(source_kind, _T1)

    End Sub
#End Region

#Region "Getters/Setters"

    Public Overrides ReadOnly Property Orientation As Algo.Relative
        Get
            Return T1
        End Get
    End Property
    ''' <summary>
    ''' The same orientation applies at every index.
    ''' </summary>
    Public Overrides ReadOnly Property Orientation(ByVal index As UInt32) As Algo.Relative
        Get
            Return T1
        End Get
    End Property
    Public Overrides ReadOnly Property LayoutOrientation() As Type
        Get
            Return T1.GetType
        End Get
    End Property


    ''' <summary>
    ''' Reads and writes the base origin without the override below, so setting it never moves the
    ''' parent.
    ''' </summary>
    Public Property BaseOrigin() As gPoint
        Get
            Return MyBase.Origin(False)
        End Get
        Set(value As gPoint)
            MyBase.Origin(False) = value
        End Set
    End Property
    Public Overrides Property Origin(Optional ByVal _cond As Boolean = False) As MiviTro.Geometry.gPoint
        Get
            Return MyBase.Origin(_cond)
        End Get
        Set(ByVal value As MiviTro.Geometry.gPoint)
            Dim _delta As gPoint
            ' Exits when the new point matches the current origin, so that neither this layout nor
            ' its parent moves.
            If RootContainer.PointsEqual(value, Origin(False), 6) Then Exit Property


            ' The delta must be taken before the base origin is set, because afterwards it would
            ' be zero.
            _delta = value - MyBase.Origin(False)
            MyBase.Origin(_cond) = value

            ' A SingleSourceOM parent is moved by the same delta so that it follows this layout.
            ' c_Origin keeps that delta.
            If TypeOf _parent Is Primitives.SingleSourceOM Then
                Dim _db As PelmeRa.Primitives.LayoutOM = _parent
                Dim x As PelmeRa.Primitives.LayoutOM = _db
                _db.Origin(False) = x.Origin(False) + _delta
                c_Origin = _delta
            End If
        End Set
    End Property
    Public Overrides ReadOnly Property Cumulative As Cumulative
        Get
            Return _cumulative(T1)
        End Get
    End Property

#End Region

#Region "Layout Handlers"

    ''' <summary>
    ''' Connections are not reset while copying, or while a switchboard is changing supply.
    ''' </summary>
    Public Overrides Sub ResetConnectionsHandler(ByVal u As UInt32, ByVal obj As Primitives.CircuitOM)
        If Copying Then Exit Sub
        Dim SWB As Primitives.SwitchBoardOM
        SWB = TryCast(obj, Primitives.SwitchBoardOM)
        If SWB IsNot Nothing Then
            If SWB.ChangingSupply Then Exit Sub
        End If

        _reset_connections_from_index(u, obj)
    End Sub
    Protected Overrides Sub _resize_graphic(ByVal u As UInt32)
        Internal._resize(u)
    End Sub
    Protected Overrides Sub _resize_graphic_extended()
        ' Resizes the graphic to the current number of circuits.
        _resize_graphic(Atoms.Length)
    End Sub
    Public Overloads Sub Resize(ByVal u As UInt32)
        _resize_graphic(u)
    End Sub


#End Region
    Protected Overridable Sub _standard_regrow_pre_op(ByVal length As UInt32)
        _way_visibility_handler()
        _padding_adjustment_handler()
    End Sub
    ''' <summary>
    ''' Order: way visibility and padding, then the regrow, then the two post steps.
    ''' </summary>
    Public Overridable Overloads Sub _Regrow(ByVal length As UInt32)
        _standard_regrow_pre_op(length)
        _standard_regrow(length)
        _standard_regrow_post_op_one()
        _standard_regrow_post_op_two()
    End Sub
    Protected Overridable Sub _regrow_post_op_for_conductors()

        ' Conductors are redrawn through the event only in manual mode. In automatic mode the
        ' layout draws them.
        If IsManualMode Then
            RaiseDrawConductor()

        End If

    End Sub
    Public Overrides Sub _Regrow()
        Dim oldUpdate As Guid
        Dim oldLayoutHandlerAfter As Guid

        ' Updates and after-layout handlers stay off while regrowing and are turned back on with
        ' the tokens returned here. The source is updated only after they are re-enabled.
        oldUpdate = DisableUpdate()
        oldLayoutHandlerAfter = DisableLayoutHandlerAfter()


        ' Only a switchboard in manual mode that is not removing circuits keeps its position lock.
        ' For a switchboard, _count is its number of supplies and scales the minimum-size test
        ' below.
        _force_non_possition_locked = Not IsManualMode
        _possition_locked = _possition_locked OrElse _possition_locked_FORCE
        Dim _count As Integer = 1
        Dim _switchboard As Primitives.SwitchBoardOM = TryCast(Me, Primitives.SwitchBoardOM)
        If _switchboard Is Nothing Then
            _force_non_possition_locked = True
        Else
            If _removing_circuits Then
                _force_non_possition_locked = True
            Else
                _count = (_switchboard.Supplies).Count()
            End If
        End If

        Dim width As Double
        Dim height As Double

        Dim box As Box
        Dim matrix As Matrix
        Dim delta_x As Integer = 1
        ' The box is measured before _Regrow so its size can be compared with the box measured
        ' afterwards. The measurement must stay ahead of the _Regrow call.
        If Not _force_non_possition_locked And _possition_locked Then
            box = New Box(Internal._insert.BoundingBox)
            matrix = Internal.ECSMatrix
            box.TransformBy(matrix)
            width = box.Width
            height = box.Height
            ' The position lock is dropped when the block is still near its minimum size. For
            ' example, a minimum extent of 20 with 2 supplies gives 60, so a box whose larger side
            ' is 60 or less is not held in place. Both sides are rounded to 4 decimals so that
            ' floating-point noise does not change the result.
            If System.Math.Round(Internal._get_minimum_extent * 1.5 * _count, 4) >= System.Math.Round(Math.Max(width, height), 4) Then
                _force_non_possition_locked = True
            End If
            delta_x = 1
            delta_x = Internal.getWaysDirectionForRegrow()
            If IsCoupled Then
                _force_non_possition_locked = True
            End If

        End If


        _Regrow(Atoms.Length)
        EnableUpdate(oldUpdate)
        EnableLayoutHandlerAfter(oldLayoutHandlerAfter)

        _source.Internal.Update()
        If Not _force_non_possition_locked And _possition_locked Then
            box = New Box(Internal._insert.BoundingBox)
            matrix = Internal.ECSMatrix
            box.TransformBy(matrix)
            Dim n_w = box.Width
            Dim n_h = box.Height
            ' Shifts the origin by half the change in size on each axis, signed by the ways
            ' direction, so the block regrows about a fixed point rather than only from its
            ' origin. For example, a width going from 100 to 120 with delta_x = -1 moves the
            ' origin by -10 in X, and by 0 in Y if the height is unchanged.
            Origin() = Origin() + New gPoint((delta_x * (n_w - width)) / 2.0, (delta_x * (n_h - height)) / 2.0, 0.0)
        End If

        Update()
        RaiseNeedLayout()
        _regrow_post_op_for_conductors()
    End Sub
    Public Overrides Function Pivot(ByVal side As PelmeRa.VDFTypes.FeederSide) As vdMath.gPoint
        Dim _pairs As List(Of Algo.Triplet) = Nothing
        Dim L As List(Of Primitives.CircuitOM) = _obtain_managed_dbs(_pairs, side, True)

        ' Acting extensions and manual-mode circuits do not count toward the pivot.
        Dim w = From circuit In L Where Not circuit._acting_extension And Not circuit.IsManualMode
        Return Pivot(w, T1)
    End Function

    Public Overrides ReadOnly Property TotalNumberOfModules(Optional ByVal side As PelmeRa.VDFTypes.FeederSide = PelmeRa.VDFTypes.FeederSide.One) As UInt32
        Get
            ' Compacted mode counts modules with the alternate routine.
            If CompactedMode Then
                Return _total_number_of_modules_alt_internal(Atoms, AllSwitchboards)
            Else
                Return _total_number_of_modules_internal(Atoms, AllSwitchboards)
            End If

        End Get
    End Property
#Region "Container Handlers"
    Overloads Overrides Sub Add(ByVal who As Primitives.CircuitOM)
        Dim root_container = _obtain_root_container()
        _ReorientateDependent(who, 0)
        MyBase._Add(who)

    End Sub
    Overloads Overrides Sub Add(ByVal who As Primitives.CircuitOM, ByVal index As UInt32)

        Dim root_container = _obtain_root_container()
        _ReorientateDependent(who, 0)
        MyBase._Add(who, index)

    End Sub
    Overloads Overrides Sub Paste(ByVal who As Primitives.CircuitOM)

        _ReorientateDependent(who, 0)
        MyBase._Paste(who)

    End Sub
    Overloads Overrides Sub Paste(ByVal who As Primitives.CircuitOM, ByVal index As UInt32)

        _ReorientateDependent(who, 0)
        MyBase._Paste(who, index)

    End Sub
    Overloads Overrides Sub Remove(ByVal where As Primitives.CircuitOM, Optional remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)
        Dim _phase As ElectricalOMCommon.Elements.Phase
        Dim index As Integer = Atoms.IndexOf(where)
        If index < 0 Then
            Exit Sub
        Else


            _phase = where.Phase


            ' Devices are removed while the circuit is still at its index, before the base
            ' removal.
            If remove_devices Then
                RemoveAllDevices(index, _phase, FeederSide.One)
            End If


            MyBase._Remove(where, dispose)
        End If

    End Sub
    Overloads Overrides Sub Remove(ByVal index As UInt32, Optional remove_devices As Boolean = True, Optional ByVal dispose As Boolean = True)

        ' No IndexOf check is done here, so index must refer to an existing circuit.
        Dim _db = Atoms(index)
        Dim _phase As ElectricalOMCommon.Elements.Phase = _db.Phase

        'removing devices
        If remove_devices Then
            RemoveAllDevices(index, _phase, FeederSide.One)
        End If
        MyBase._Remove(_db, index, dispose)

    End Sub

    Overloads Overrides Sub Cut(ByVal where As Primitives.CircuitOM, Optional ByVal remove_devices As Boolean = True)
        Dim index As Integer = Atoms.IndexOf(where)
        Dim _phase As ElectricalOMCommon.Elements.Phase = where.Phase
        If remove_devices Then
            MyBase.RemoveAllDevices(index, _phase, FeederSide.One)
        End If
        MyBase._Cut(where)
    End Sub
    Overloads Overrides Sub Collapse(ByVal index As UInt32)
        ' The phase is read before the collapse and passed to _CollapseInternal.
        Dim _db As Primitives.CircuitOM = _circuit(index)
        Dim _phase As ElectricalOMCommon.Elements.Phase = _db.Phase

        MyBase.Collapse(index)
        MyBase._CollapseInternal(index, _phase, FeederSide.One)
    End Sub
    Overloads Overrides Sub Expand(ByVal index As UInt32)
        Dim _db As Primitives.CircuitOM = _circuit(index)
        Dim _phase As ElectricalOMCommon.Elements.Phase = _db.Phase
        MyBase.Expand(index)
        MyBase._ExpandInternal(index, _phase, 0, FeederSide.One)
    End Sub
    Public Overrides Sub PageExistingLayer(ByVal circuit As Primitives.CircuitOM, ByVal layer As vdLayer)
        Dim index As Integer = _index_of_incl(circuit)
        MyBase._PageExistingLayerInternal(circuit, index, layer)
    End Sub
    Public Overrides Sub Page(ByVal circuit As Primitives.CircuitOM, Optional ByVal force_layer As vdLayer = Nothing)
        Dim index As Integer = _index_of_incl(circuit)
        MyBase.Page(circuit, index, force_layer)


        _PageInternal(index, circuit, 0, FeederSide.One)
    End Sub
    Public Overrides Sub Restore(ByVal circuit As PelmeRa.Primitives.CircuitOM)
        Dim index As Integer = _index_of_incl(circuit)
        MyBase.Restore(circuit, index)


        _Restore(index, 0, FeederSide.One)
    End Sub

    Public Overridable Overloads Sub Restore(ByVal index As UInt32)
        Dim circuit As Primitives.CircuitOM = _circuit(index)
        MyBase.Restore(circuit, index)


        _Restore(index, 0, FeederSide.One)
    End Sub


#End Region

#Region "Layout Methods"
    Public Overrides Sub LayoutDependentReceiver(ByVal _r As Layouts.Algo.Relative)
        ' When the mirror of _r has the same type as T1, the alternative receiver layout is used.
        If T1.GetType Is _mirror(_r).GetType Then
            _DependentReceiverAlternative(_r)
        Else
            MyBase.LayoutDependentReceiver(_r)
        End If

    End Sub
    Protected Overrides Sub Resize(ByVal u As UInt32, ByVal _container As Container(Of Primitives.CircuitOM))

        ' The graphic is resized before the regrow so that the regrow sees the new size.
        Resize(u)
        Regrow()
    End Sub
    Public Overridable Sub InstallDevice(ByVal device As VDF.ProtectiveDevice, ByVal _grip_selection() As Object)
        ' Only elements 1 and 2 of _grip_selection are read, and element 0 is ignored. This layout
        ' always uses index 0 and side One.
        MyBase.InstallDevice(device, _grip_selection(1), 0, FeederSide.One)
    End Sub
    Public Overridable Sub InstallExternalDevice(ByVal device As VDF.ProtectiveDevice, ByVal _grip_selection() As Object)
        MyBase.InstallExternalDevice(device, _grip_selection(1), FeederSide.One, 0)
    End Sub
    Public Overridable Sub InstallDeviceAt(ByVal device As VDF.ProtectiveDevice, ByVal _grip_selection() As Object)
        MyBase.InstallDeviceAt(device, _grip_selection(1), _grip_selection(2), 0, FeederSide.One)
    End Sub
    Public Overridable Sub InstallExternalDeviceAt(ByVal device As VDF.ProtectiveDevice, ByVal _grip_selection() As Object)
        MyBase.InstallExternalDeviceAt(device, _grip_selection(1), _grip_selection(2), FeederSide.One, 0)
    End Sub
    Public Overridable Sub RemoveDeviceAt(ByVal _grip_selection() As Object)

        MyBase.RemoveDeviceAt(_grip_selection(1), _grip_selection(2), 0, FeederSide.One)
    End Sub
    Public Overridable Sub RemoveExternalDeviceAt(ByVal _grip_selection() As Object)

        MyBase.RemoveExternalDeviceAt(_grip_selection(1), _grip_selection(2), FeederSide.One, 0)
    End Sub
    Public Overridable Sub ChangeDeviceLabelOrientationAt(ByVal _grip_selection() As Object)

        MyBase.ChangeDeviceLabelOrientationAt(_grip_selection(1), _grip_selection(2))
    End Sub
    Public Overridable Sub ChangeExternalDeviceLabelOrientationAt(ByVal _grip_selection() As Object)
        MyBase.ChangeExternalDeviceLabelOrientationAt(_grip_selection(1), _grip_selection(2))
    End Sub
    Public Overrides Sub _install_protective_device_cpd(ByVal node As ElectricalOMCommon.element, ByVal index As UInt32, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)

        _install_protective_device_cpd(node, index, FeederSide.One, 0, lindex, _label_properties)
    End Sub
    Public Overrides Sub _install_protective_device_rcd(ByVal node As ElectricalOMCommon.element, ByVal index As UInt32, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)

        _install_protective_device_rcd(node, index, FeederSide.One, 0, lindex, _label_properties)
    End Sub
    Protected Overrides Sub _remove_protective_device_cpd(ByVal index As UInt32, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
        _remove_protective_device_cpd(index, FeederSide.One, 0, lindex, _label_properties)
    End Sub
    Protected Overrides Sub _remove_protective_device_rcd(ByVal index As UInt32, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
        _remove_protective_device_rcd(index, FeederSide.One, 0, lindex, _label_properties)
    End Sub
    Public Overrides Sub _transfer_devices(ByVal _db As Primitives.GroupOM, ByVal _old_index As UInt32, ByVal _new_index As UInt32, ByVal _circuit As Primitives.CircuitOM, ByVal _placeholder As Boolean, ByVal _copy As Boolean)
        Dim _i_new As UInt32
        Dim _i_old As UInt32
        _i_new = _internal_index(_new_index)
        _i_old = _db._internal_index(_old_index)
        Dim _side_old As VDF.FeederSide
        Dim _side_new As VDF.FeederSide
        ' A device's side comes from its index. When the internal index equals the outer index the
        ' side is One, otherwise it is Two. For example, outer 4 mapping to internal 4 gives side
        ' One.
        If _old_index = _i_old Then
            _side_old = VDFTypes.FeederSide.One
        Else
            _side_old = VDFTypes.FeederSide.Two
        End If
        If _new_index = _i_new Then
            _side_new = VDFTypes.FeederSide.One
        Else
            _side_new = VDFTypes.FeederSide.Two
        End If

        ' The target slot is cleared first so that none of its old devices remain beside the
        ' copied ones.
        Internal._remove_all_devices(_i_new, _side_new)
        'internal
        Internal._copy_devices_at(_db.Internal, _i_old, _i_new, _side_old, _side_new, _copy, False)
        ' A placeholder receives the devices but is not restored.
        If Not _placeholder Then

            Internal._restore(_i_new, _side_new)
        End If
        ' A single-phase circuit (R, S or T) uses one internal slot. Any other phase uses three
        ' consecutive slots, so slots i+1 and i+2 are cleared and copied as well.
        Select Case _circuit.Phase
            Case ElectricalOMCommon.Elements.Phase.R
            Case ElectricalOMCommon.Elements.Phase.S
            Case ElectricalOMCommon.Elements.Phase.T
            Case Else
                Internal._remove_all_devices(_i_new + 1, _side_new)
                Internal._remove_all_devices(_i_new + 2, _side_new)

                Internal._copy_devices_at(_db.Internal, _i_old + 1, _i_new + 1, _side_old, _side_new, _copy, False)
                Internal._copy_devices_at(_db.Internal, _i_old + 2, _i_new + 2, _side_old, _side_new, _copy, False)
        End Select
        ' Connections are reset only after every slot has been copied.
        _reset_all_connections_from_phase(_i_new, _circuit.Phase, _side_new)
    End Sub

#End Region
    Public Overrides Function clone() As Primitives.ExposedOM
        ' Goes through the copy constructor, so the circuits are copied.
        Return New SourceToGroup(Of SourceType, ContainerType)(Me)
    End Function
    Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
        ' Normal initialization skips _default_copy_constructor, so no circuits are copied.
        Return New SourceToGroup(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
    End Function
    Protected Overridable Function _box_with_final_circuits() As Box
        Dim _box As Box
        _box = New Box()
        _box.AddBox(Internal._Box())
        _final_circuits_to_layout_box(_box)
        Return _box
    End Function
    'layout
    Public Overrides Sub LayoutFinalCircuit(ByVal circuit As Primitives.CircuitOM, Optional ByVal _handle_adjustment As Boolean = True)

        ' In compacted mode only circuits forced to display are laid out.
        If CompactedMode AndAlso Not circuit._forced_display Then
            Exit Sub
        End If

        Dim i As Int32 = Atoms.IndexOf(circuit)
        _playout_final_circuit(Atoms, circuit, i, Internal, fpX, fpY)

        ' Conductors are redrawn for every non-group circuit, not only this one. The groups are
        ' then adjusted with clean-up.
        _draw_conductors_final_circuits(Atoms.Where(Function(_circuit) TryCast(_circuit, Primitives.GroupOM) Is Nothing))
        _handle_adjustment_dbs(True)
    End Sub
    Public Overrides Sub LayoutFinalCircuit(ByVal circuit As Primitives.CircuitOM, ByVal index As UInt32, Optional ByVal _handle_adjustment As Boolean = True)

        If CompactedMode AndAlso Not circuit._forced_display Then
            Exit Sub
        End If

        _playout_final_circuit(Atoms, circuit, index, Internal, fpX, fpY)
        _draw_conductors_final_circuits(Atoms.Where(Function(_circuit) TryCast(_circuit, Primitives.GroupOM) Is Nothing))
        _handle_adjustment_dbs(True)
    End Sub
    Protected Sub _filter_managed_dbs(ByRef _managed_dbs As IEnumerable(Of Primitives.CircuitOM), ByRef _pairs As List(Of Algo.Triplet))
        ' Circuits and pairs are filtered together so the pairs match the circuits. _pairs is
        ' replaced with a new list that callers see through ByRef.
        _managed_dbs = _managed_dbs.Where(Function(_circuit) Not _circuit.IsManualMode)
        _pairs = _pairs.Where(Function(_pair) Not _pair._circuit.IsManualMode).ToList

    End Sub
    Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As Primitives.CircuitOM)
        Dim _pairs As List(Of Algo.Triplet) = Nothing
        Dim _managed_dbs As IEnumerable(Of Primitives.CircuitOM)

        _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.One, False)


        ' Placement gets the full list, manual-mode circuits included. Only conductor drawing uses
        ' the filtered list, so filtering must come after placement.
        _playout_distribution_circuits_auto_mode(_managed_dbs, Internal, _box_with_final_circuits, pX, pY)

        _filter_managed_dbs(_managed_dbs, _pairs)
        _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)

    End Sub
    Public Overrides Sub LayoutDistributionCircuit(ByVal circuit As Primitives.CircuitOM, ByVal index As UInt32)
        Dim _pairs As List(Of Algo.Triplet) = Nothing
        Dim _managed_dbs As IEnumerable(Of Primitives.CircuitOM)

        _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.One, False)


        _playout_distribution_circuits_auto_mode(_managed_dbs, Internal, _box_with_final_circuits, pX, pY)

        _filter_managed_dbs(_managed_dbs, _pairs)
        _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
    End Sub
    Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
        Dim _pairs As List(Of Algo.Triplet) = Nothing
        Dim _managed_dbs As IEnumerable(Of Primitives.CircuitOM)

        _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.One, False)

        If _final_circuits Then
            _playout_final_circuits(Atoms, Internal, fpX, fpY)
            _draw_conductors_final_circuits(Atoms.Where(Function(_circuit) TryCast(_circuit, Primitives.GroupOM) Is Nothing))
        End If
        _playout_distribution_circuits_auto_mode(_managed_dbs, Internal, _box_with_final_circuits, pX, pY)
        _filter_managed_dbs(_managed_dbs, _pairs)
        _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)

    End Sub

    ''' <summary>
    ''' _side is ignored, because this layout has only side One.
    ''' </summary>
    Public Overrides Sub Layout(ByVal _side As FeederSide, Optional ByVal _final_circuits As Boolean = True)
        Layout(_final_circuits)
    End Sub


    Private Sub _draw_conductors_final_circuits(ByVal _final_circuits As IEnumerable(Of Primitives.CircuitOM))
        For Each circuit In _final_circuits

            _pdraw_conductor(Atoms, Internal, circuit)
        Next
    End Sub
    Protected Overridable Sub _handle_adjustment_dbs(Optional ByVal _do_clean_up As Boolean = False)
        Dim _pairs As List(Of Algo.Triplet) = Nothing
        Dim _managed_dbs As IEnumerable(Of Primitives.CircuitOM)

        _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.One, False)
        _filter_managed_dbs(_managed_dbs, _pairs)

        _phandle_adjustment(_managed_dbs, _box_with_final_circuits, pX, pY)
        _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        If _do_clean_up Then
            _clean_up()
        End If

    End Sub
    Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional ByVal _side As PelmeRa.VDFTypes.FeederSide = FeederSide.One)

        ' When the padding differs from the last layout, a full layout is run. Otherwise only the
        ' distribution circuits are adjusted.
        If LastLayoutPadding <> pX Then
            _RunLayout(True)
        Else
            _handle_adjustment_dbs()
        End If

    End Sub
    Public Overrides Sub _HandleAdjustment(Optional ByVal _side As PelmeRa.VDFTypes.FeederSide = FeederSide.One)

        ' As above, a changed padding forces a full layout. Otherwise final circuits are realigned
        ' and redrawn before the groups are adjusted.
        If LastLayoutPadding <> pX Then
            _RunLayout(True)
        Else
            Dim circuits = Atoms.Where(Function(_circuit) TryCast(_circuit, Primitives.GroupOM) Is Nothing)
            _palign_final_circuits(circuits, Internal)
            _draw_conductors_final_circuits(circuits)
            _handle_adjustment_dbs()
        End If

    End Sub
    Public Overrides Sub DrawConductor(ByVal who As Primitives.CircuitOM)
        _pdraw_conductor(Atoms, Internal, who)
    End Sub
    Public Overrides Sub DrawConductorForMovement(ByVal who As Primitives.CircuitOM)
    End Sub
    Public Overrides Sub DrawConductorGroups(ByVal who As Primitives.CircuitOM)
        Dim _pairs As List(Of Algo.Triplet) = Nothing
        Dim _managed_dbs As IEnumerable(Of Primitives.CircuitOM)

        _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.One, False)
        _pdraw_conductor_groups(_managed_dbs, Me, Me, pX, pY, who)
    End Sub
    Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As Primitives.CircuitOM)
        Dim _pairs As List(Of Algo.Triplet) = Nothing
        Dim _managed_dbs As IEnumerable(Of Primitives.CircuitOM)

        ' A circuit being replaced is drawn through DrawConductorGroups, bypassing the auto-mode
        ' filter.
        If who.UndergoingReplacement Then
            DrawConductorGroups(who)
            Exit Sub
        End If

        _managed_dbs = _obtain_managed_dbs(_pairs, FeederSide.One, False)
        _filter_managed_dbs(_managed_dbs, _pairs)
        _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
    End Sub
    Public Overrides Sub _ways_repositioned_handler(ByVal who As PelmeRa.VDFTypes.LinearArrangement, ByVal feeder As PelmeRa.Primitives.DeviceManager, ByVal idx As Integer, ByVal side As PelmeRa.VDFTypes.FeederSide)

        ' side is ignored. Ways are always repositioned at the bottom, on side One.
        _ways_repositioned(Algo._bottom, who, feeder, idx, 0, FeederSide.One)
    End Sub
    Protected Overridable Sub _final_circuits_to_layout_box(ByRef _box As Box)
        ' Outside presentation mode, the final-circuit boxes are added. In presentation mode, the
        ' power factor correction boxes are added instead.
        If Not _presentation_mode Then

            _add_final_circuits_boxes(_box)
            Exit Sub
        End If
        _add_power_factor_correction_boxes(_box)
    End Sub
    Public Overrides Function _layout_box(ByVal _side As FeederSide, ByVal ManualMode As Boolean) As vdMath.Box
        Dim _box As Box
        _box = New Box(BoundingBox)
        ' In manual mode the layout box is only the bounding box.
        If Not ManualMode Then
            _final_circuits_to_layout_box(_box)
        End If
        Return _box
    End Function


End Class

End Namespace
