' Lays out a generic distribution circuit whose orientation, cumulative mode and layout type all
' come from the single relative value T1. It regrows its graphic and forwards single-sided device
' and protection calls to the base class with feeder side One. The parameterless _Regrow measures
' the inserted block, regrows it, and then, when position locking applies, shifts Origin so the
' block keeps its place as it grows. The layout, adjustment and conductor-drawing methods all
' follow the same sequence: obtain the managed circuits and their pairs, lay out or adjust them,
' filter the list with those pairs, then draw the conductor groups.
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts
    <Serializable>
    Partial Public Class SourceToGroup(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits DistributionCircuit(Of SourceType, ContainerType)
        Implements Runtime.Serialization.ISerializable
        Public Sub New(Doc As Object)
            MyBase.New(Doc)
        End Sub
        ''' <summary>
        ''' The base copy runs first, and then _default_copy_constructor copies this class's own
        ''' state from cp.
        ''' </summary>
        Public Sub New(cp As SourceToGroup(Of SourceType, ContainerType))
            MyBase.New(cp)
            _default_copy_constructor(cp)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
#Region "Layout"
        Public Overrides ReadOnly Property Orientation As Algo.Relative
            Get
                Return Me.T1
            End Get
        End Property
        ''' <summary>
        ''' The index is ignored, so every position reports the same orientation, T1.
        ''' </summary>
        Public Overrides ReadOnly Property Orientation(index As UInteger) As Algo.Relative
            Get
                Return Me.T1
            End Get
        End Property
        ''' <summary>
        ''' Gives the runtime type of T1, the same test LayoutDependentReceiver uses to pick its
        ''' branch.
        ''' </summary>
        Public Overrides ReadOnly Property LayoutOrientation As Type
            Get
                Return Me.T1.GetType
            End Get
        End Property
        Public Overrides ReadOnly Property Cumulative As Algo.Cumulative
            Get
                Return Algo._cumulative(Me.T1)
            End Get
        End Property
        Protected Overrides Sub _resize_graphic(ByVal u As UInteger)
            Me.Internal._resize(u)
        End Sub
        Protected Overrides Sub _resize_graphic_extended()
            ' Sizes the graphic to the current atom count, so the resize follows whatever Atoms
            ' holds at call time.
            Me._resize_graphic(Me.Atoms.Length)
        End Sub
        Public Overloads Sub Resize(ByVal u As UInteger)
            ' Goes through the overridable _resize_graphic, so a derived class's override also
            ' governs the public Resize.
            Me._resize_graphic(u)
        End Sub
        ''' <summary>
        ''' The length argument is not used here; way visibility is settled before the padding
        ''' adjustment runs.
        ''' </summary>
        Protected Overridable Sub _standard_regrow_pre_op(ByVal length As UInteger)
            Me._way_visibility_handler()
            Me._padding_adjustment_handler()
        End Sub
        ''' <summary>
        ''' The four steps always run in this order, with the pre-op handlers first and the two
        ''' post-ops after the standard regrow.
        ''' </summary>
        Public Overridable Overloads Sub _Regrow(ByVal length As UInteger)
            Me._standard_regrow_pre_op(length)
            Me._standard_regrow(length)
            Me._standard_regrow_post_op_one()
            Me._standard_regrow_post_op_two()
        End Sub
        Protected Overridable Sub _regrow_post_op_for_conductors()
            ' Conductors are redrawn here only for circuits in manual mode.
            If Me.IsManualMode Then Me.RaiseDrawConductor()
        End Sub
        Public Overloads Overrides Sub _Regrow()

            ' Updates and the after-layout handler stay disabled through the regrow and are
            ' re-enabled right after it; both GoTo paths pass through the re-enable lines.
            Dim updateLockId As Guid = Me.DisableUpdate
            Dim handlerAfterId As Guid = Me.DisableLayoutHandlerAfter

            ' In automatic mode the position lock is switched off; in manual mode later checks may
            ' still switch it off.
            Me._force_non_possition_locked = Not IsManualMode

            ' The forced flag turns the global lock on, and nothing in this method turns it back
            ' off.
            Algo._possition_locked = Algo._possition_locked OrElse Algo._possition_locked_FORCE

            Dim _switchboard_count As Integer = 1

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


            ' When the lock is off the measurement is skipped, and the jump at the second check
            ' likewise skips the origin shift.
            If Me._force_non_possition_locked OrElse Not Algo._possition_locked Then GoTo LAYOUT
            Dim box As New Box(Me.Internal._insert.BoundingBox)
            _ecs = Me.Internal.ECSMatrix
            ' The insert's bounding box is taken into world orientation through the ECS matrix, so
            ' the later width and height match the drawn extents.
            box.TransformBy(_ecs)
            xDiff = box.Width
            yDiff = box.Height

            ' The extra width before the regrow is kept so that only the change made by the regrow
            ' is subtracted afterward.
            _width_to_remove_extra = Me.Internal._width_extra_applied

            ' For example, a minimum extent of 10 with 2 supplies gives 30, so a block whose
            ' larger side is at most 30 is treated as too small to anchor. Rounding both sides to
            ' 4 places keeps floating noise from flipping the comparison.
            If Math.Round(Me.Internal._get_minimum_extent * 1.5 * _switchboard_count, 4) >= Math.Round(Math.Max(xDiff, yDiff), 4) Then
                Me._force_non_possition_locked = True
            End If


            _way_dxn = Me.Internal.getWaysDirectionForRegrow

            If Me.IsCoupled Then
                Me._force_non_possition_locked = True
            End If


LAYOUT:
            ' Both the locked and the unlocked paths regrow with the current atom count.
            Me._Regrow(Me.Atoms.Length)

            Me.EnableUpdate(updateLockId)
            Me.EnableLayoutHandlerAfter(handlerAfterId)

            ' The source is updated only after both locks have been released.
            Me._source.Internal.Update()

            'CHANGE 2021.11.11
            If Me._force_non_possition_locked OrElse Not Algo._possition_locked Then GoTo OUT

            Dim insertBounds As New Box(Me.Internal._insert.BoundingBox)
            _ecs = Me.Internal.ECSMatrix
            insertBounds.TransformBy(_ecs)
            Dim X As Double = insertBounds.Width
            Dim Y As Double = insertBounds.Height

            ' The change in extra width produced by the regrow, removed from the shift so that
            ' padding does not move the block.
            Dim _width_to_add_neg_extra As Double = Me.Internal._width_extra_applied - _width_to_remove_extra
            Dim m As Matrix = Me.Internal.ECSMatrix.Clone

            ' With its offset zeroed, the matrix maps (1,0,0) to the direction of the local X
            ' axis, and l's components weight the extra width per world axis.
            m.Offset = New gPoint
            Dim l As New gPoint

            m.TransformPt(New gPoint(1, 0, 0), l)

            ' Shifts by half the growth. For example, if the block goes from 100x40 to 120x40 with
            ' direction 1, an extra width change of 4 and l=(1,0), X moves by (20-4)/2=8 and Y
            ' moves by 0.
            Me.Origin() += New gPoint(_way_dxn * (X - xDiff - _width_to_add_neg_extra * Math.Abs(l.x)) / 2, _way_dxn * (Y - yDiff - _width_to_add_neg_extra * Math.Abs(l.y)) / 2, 0)
OUT:
            ' Runs on both paths, locked or not.
            Me.Update()

            ' When the three-phase flag is set, both the layout request and the manual-mode
            ' conductor redraw are skipped.
            If Not Algo._regrow_no_layout_for_3PhSmall Then 'CHANGE 2018.10.18
                Me.RaiseNeedLayout()
                Me._regrow_post_op_for_conductors()
            End If
        End Sub

        Public Overrides Function Pivot(side As VDFTypes.FeederSide) As gPoint
            Dim Pairs As List(Of Algo.Triplet)
            ' Pairs is not used here; only the returned circuits matter. Circuits acting as
            ' extensions and manual-mode circuits are left out of the pivot.
            Dim managed_circuits As List(Of CircuitOM) = Me._obtain_managed_dbs(Pairs, side, True)
            Dim circuits = managed_circuits.Where(Function(circuit) Not CType(circuit, LayoutOM)._acting_extension And Not circuit.IsManualMode)
            Return Me.Pivot(circuits, Me.T1)
        End Function

        ''' <summary>
        ''' The side argument is ignored; compacted mode switches to the alternative module count.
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
        Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
            ' When T1 has the same type as the mirror of _r, the alternative receiver handles it;
            ' otherwise the base handles it.
            If Me.T1.GetType = Algo._mirror(_r).GetType() Then
                Me._DependentReceiverAlternative(_r)
            Else
                MyBase.LayoutDependentReceiver(_r)
            End If
        End Sub
        ''' <summary>
        ''' The container is ignored; the graphic is resized and then fully regrown.
        ''' </summary>
        Protected Overloads Overrides Sub Resize(ByVal u As UInteger, ByVal _container As Container(Of CircuitOM))
            Me.Resize(u)
            Me.Regrow()
        End Sub
        Public Overridable Overloads Sub InstallDeviceAt(device As VDFTypes.ProtectiveDevice, _grip_selection() As Object)
            ' Element 1 of the grip selection is the circuit index and element 2 is the device
            ' index; element 0 is not read. A negative or non-numeric element fails the conversion
            ' to UInteger and throws.
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.InstallDeviceAt(device, _circuit_index, _device_index)
        End Sub
        ''' <summary>
        ''' Uses the same grip convention as InstallDeviceAt, but for external devices.
        ''' </summary>
        Public Overridable Overloads Sub InstallExternalDeviceAt(device As VDFTypes.ProtectiveDevice, _grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.InstallExternalDeviceAt(device, _circuit_index, _device_index)
        End Sub
        ''' <summary>
        ''' Reads the same circuit and device indexes from elements 1 and 2 before removing.
        ''' </summary>
        Public Overridable Overloads Sub RemoveDeviceAt(_grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.RemoveDeviceAt(_circuit_index, _device_index)
        End Sub
        Public Overridable Overloads Sub RemoveExternalDeviceAt(_grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.RemoveExternalDeviceAt(_circuit_index, _device_index)
        End Sub
        ''' <summary>
        ''' ParamArray lets callers pass the indexes inline; at least three elements are needed, or
        ''' indexing fails.
        ''' </summary>
        Public Overridable Sub ChangeDeviceLabelOrientationAt(ParamArray _grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.ChangeDeviceLabelOrientationAt(_circuit_index, _device_index)
        End Sub
        ''' <summary>
        ''' Uses the same index convention for external device labels.
        ''' </summary>
        Public Overridable Sub ChangeExternalDeviceLabelOrientationAt(ParamArray _grip_selection() As Object)
            Dim _device_index As UInteger = _grip_selection(2)
            Dim _circuit_index As UInteger = _grip_selection(1)

            MyBase.ChangeExternalDeviceLabelOrientationAt(_circuit_index, _device_index)
        End Sub
#End Region
#Region "InterfaceTransfer"
        Public Overrides Sub _install_protective_device_cpd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            ' The single-sided form fixes the feeder side to One and passes 0 to the base
            ' overload.
            Me._install_protective_device_cpd(node, index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub

        Public Overrides Sub _install_protective_device_rcd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Me._install_protective_device_rcd(node, index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub
        Public Overrides Sub _install_protective_device_gemcreader(node As ElectricalOMCommon.element, index As Integer, Optional lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            Me._install_protective_device_gemcreader(node, index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub
        ''' <summary>
        ''' lindex and the label properties are passed ByRef through the side-One overload, so the
        ''' caller gets back whatever it sets.
        ''' </summary>
        Protected Overloads Overrides Sub _remove_protective_device_cpd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Me._remove_protective_device_cpd(index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub

        Protected Overridable Overloads Sub _remove_protective_device_rcd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Me._remove_protective_device_rcd(index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub
        ''' <summary>
        ''' Gemcreader removal uses a signed index, which matches its install counterpart.
        ''' </summary>
        Protected Overridable Overloads Sub _remove_protective_device_gemcreader(index As Integer, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            Me._remove_protective_device_gemcreader(index, VDFTypes.FeederSide.One, 0, lindex, _label_properties)
        End Sub
#End Region
        ''' <summary>
        ''' The circuit argument is not used. All managed circuits are laid out, final circuits
        ''' included, and filtering happens only before conductors are drawn.
        ''' </summary>
        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
            Dim _pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One, False)

            Me._playout_distribution_circuits_auto_mode(_managed_dbs, Me.Internal, Me._box_with_final_circuits, Me.pX, Me.pY) ''LAYOUT ASWELL FINAL CIRCUITS

            Me._filter_managed_dbs(_managed_dbs, _pairs)

            Me._pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        ''' <summary>
        ''' The index is ignored as well; this performs the same full auto-mode pass as the
        ''' single-argument overload.
        ''' </summary>
        Public Overridable Overloads Sub LayoutDistributionCircuit(circuit As CircuitOM, index As UInteger)
            Dim _pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One, False)

            Me._playout_distribution_circuits_auto_mode(_managed_dbs, Me.Internal, Me._box_with_final_circuits, Me.pX, Me.pY) ''LAYOUT ASWELL FINAL CIRCUITS

            Me._filter_managed_dbs(_managed_dbs, _pairs)

            Me._pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        Public Overrides Sub Layout(_side As VDFTypes.FeederSide, Optional _final_circuits As Boolean = True)
            ' The side is dropped, because this layout works only on feeder side One.
            Me.Layout(_final_circuits)
        End Sub
        ''' <summary>
        ''' Repositions the already filtered circuits without a full layout and then redraws their
        ''' conductor groups; clean-up runs only when it is requested.
        ''' </summary>
        Protected Overridable Sub _handle_adjustment_dbs(Optional _do_clean_up As Boolean = False)
            Dim _pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One, False)

            Me._filter_managed_dbs(_managed_dbs, _pairs)

            Me._phandle_adjustment(_managed_dbs, Me._box_with_final_circuits, Me.pX, Me.pY)
            Me._pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)

            If _do_clean_up Then Me._clean_up()
        End Sub
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' If the padding is unchanged since the last layout, positions are adjusted in place;
            ' any change in padding forces a full layout.
            If Me.LastLayoutPadding = Me.pX Then
                Me._handle_adjustment_dbs()
            Else
                Me._RunLayout()
            End If
        End Sub

        Public Overrides Sub DrawConductor(who As CircuitOM)
            ' Draws only the given circuit's conductor, using the atoms and the internal graphic.
            Me._pdraw_conductor(Me.Atoms, Me.Internal, who)

        End Sub
        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            Dim Pairs As List(Of Algo.Triplet)
            ' Unlike the auto-mode path, this list is not filtered by the pairs before drawing.
            Dim managed_circuits As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(Pairs, VDFTypes.FeederSide.One)

            Me._pdraw_conductor_groups(managed_circuits, Me, Me, Me.pX, Me.pY, who)
        End Sub
        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            ' A circuit being replaced takes the unfiltered drawing path and returns early.
            If who.UndergoingReplacement Then
                Me.DrawConductorGroups(who)
                Return
            End If

            Dim Pairs As List(Of Algo.Triplet)
            Dim managed_circuits As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(Pairs)

            Me._filter_managed_dbs(managed_circuits, Pairs)

            Me._pdraw_conductors_groups_auto_mode(Me, managed_circuits, Pairs, Me.pX, Me.pY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        Protected Overridable Sub _final_circuits_to_layout_box(ByRef _box As Box)
            ' Presentation mode adds power factor correction boxes instead of the final circuit
            ' boxes.
            If Not Me._presentation_mode Then
                Me._add_final_circuits_boxes(_box)
            Else
                Me._add_power_factor_correction_boxes(_box)
            End If
        End Sub

    End Class

End Namespace
