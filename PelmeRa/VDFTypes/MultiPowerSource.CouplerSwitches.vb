' Manages the tie connections between switchboard slots, the conductor labels on the coupled and
' external device lists, and the switch state of each supply slot on feeder side Two. Label calls
' find a slot's tie through the root container. When the tie's cable sits at the other end, the
' MultiPowerSource at that end is asked to refresh the label. Switch changes pass through
' _replace_existing_switch, which removes the current Switch, may add an EmptyDevice, installs the
' new switch at the index from _position_switch, and then redraws. Most members that change
' devices call _check_undo first, and the class also computes the side-Two breadth and draws its
' ways.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace VDFTypes
    Partial Public Class MultiPowerSource
        Inherits FeederPair
        Implements MultiSource, ISerializable
        ''' <summary>
        ''' Builds a page cross-reference for a tie: "From page" when _slot is the tie's supply end
        ''' and "To page" otherwise, then the page number, a line break and _label. _group is used
        ''' without a null check, but a missing slot, supply or tie returns Nothing.
        ''' </summary>
        Protected Function _tie_page_text(_slot As SwitchBoardOM, _supply As CircuitOM, _group As SwitchBoardOM, _label As String) As String
            If _slot Is Nothing OrElse _supply Is Nothing Then
                Return Nothing
            End If
            Dim container = _group._obtain_root_container()
            Dim tie = If(container Is Nothing, Nothing, container.TieOfSlot(_slot))
            If tie Is Nothing Then
                Return Nothing
            End If
            Dim isOwn = tie.SupplyEnd() Is _slot
            Dim pageNum = ""
            ' The page number is filled only when the supply is on another layer that has a label
            ' entry, so a same-layer supply gets just the prefix. The entry is split on "#@@#" and
            ' field index 3 is preferred. For example, "A#@@#B#@@#C#@@#12" gives "12", while
            ' "A#@@#B" falls back to "A".
            If Not _supply.Layer Is _group.Layer AndAlso container._layers_labels_dictionary.ContainsKey(_supply.Layer) Then
                Dim parts As String() = container._layers_labels_dictionary(_supply.Layer).Split({"#@@#"}, StringSplitOptions.None)
                If parts.Length >= 4 Then
                    pageNum = parts(3)
                End If
                If String.IsNullOrWhiteSpace(pageNum) AndAlso parts.Length >= 1 Then
                    pageNum = parts(0)
                End If
            End If
            Dim prefix As String
            ' The language setting picks English prefixes for "_en" and the Greek equivalents for
            ' anything else.
            If Electrical2OMeditionFunctions.lang = "_en" Then
                prefix = If(isOwn, "From page: ", "To page: ")
            Else
                prefix = If(isOwn, "Από σελ.: ", "Προς σελ.: ")
            End If
            Return prefix & pageNum & vbCrLf & _label
        End Function
        ''' <summary>
        ''' Walks _l in order and stops at the first element of type T, which is left in
        ''' _base_shape, and returns True. If no element matches it returns False, and _base_shape
        ''' then holds the last element visited, or stays unchanged for an empty list. Callers must
        ''' test the result before using _base_shape.
        ''' </summary>
        Public Function _conductor_label_q_internal(Of T As Class)(ByRef _base_shape As BaseShape, _l As LinkedList(Of BaseShape)) As Boolean
            _check_undo()
            For lindex As Integer = 0 To _l.Count - 1
                _base_shape = _l(lindex)
                Dim made = TryCast(_base_shape, T)
                If Not made Is Nothing Then
                    Return True
                End If
            Next lindex
            Return False
        End Function
        ''' <summary>
        ''' Puts the label on the first Incomer in slot 0 of coupled list A. The previous-side
        ''' method below does the same on coupled list B.
        ''' </summary>
        Public Sub _conductor_label_q_next(_label As String) Implements MultiSource._conductor_label_q_next
            _check_undo()
            Dim l = _coupled_devices_a(0)
            If l Is Nothing Then
                Return
            End If
            Dim _base_shape As BaseShape
            If _conductor_label_q_internal(Of Incomer)(_base_shape, l) Then
                Dim _incomer = _base_shape
                If _incomer Is Nothing Then
                    Return
                End If
                _incomer._apply_label_one(_label, True)
                Update()
            End If
        End Sub
        Public Sub _conductor_label_q_previous(_label As String) Implements MultiSource._conductor_label_q_previous
            _check_undo()
            Dim l = _coupled_devices_b(0)
            If l Is Nothing Then
                Return
            End If
            Dim _base_shape As BaseShape
            If _conductor_label_q_internal(Of Incomer)(_base_shape, l) Then
                Dim _incomer = _base_shape
                If _incomer Is Nothing Then
                    Return
                End If
                _incomer._apply_label_one(_label, True)
                Update()
            End If
        End Sub
        ''' <summary>
        ''' True only when the slot has a tie and this slot is not the tie's cable end. No tie gives
        ''' False.
        ''' </summary>
        Protected Function _tie_end_without_cable(index As UInt32) As Boolean Implements MultiSource._tie_end_without_cable
            Dim _tie = _tie_of_slot(index)
            Return Not _tie Is Nothing AndAlso Not _tie.CableEnd() Is _slot_at(index)
        End Function
        ''' <summary>
        ''' Looks up the switchboard at index in the owning board's Switchboards. It returns Nothing
        ''' when ref or its Group is missing, when the group is not a SwitchBoardOM, or when the
        ''' index is past the end.
        ''' </summary>
        Private Function _slot_at(index As UInt32) As SwitchBoardOM
            Dim _owner_board = TryCast(ref?.Group, SwitchBoardOM)
            If _owner_board Is Nothing OrElse index >= _owner_board.Switchboards.Length Then
                Return Nothing
            End If
            Return TryCast(_owner_board.Switchboards(index), SwitchBoardOM)
        End Function
        ''' <summary>
        ''' Any exception during the lookup gives Nothing, so callers treat a failed lookup the same
        ''' as "no tie".
        ''' </summary>
        Private Function _tie_of_slot(index As UInt32) As TieConnection
            Try
                Dim slot = _slot_at(index)
                If slot Is Nothing Then
                    Return Nothing
                End If
                Dim container = slot._obtain_root_container()
                Return If(container Is Nothing, Nothing, container.TieOfSlot(slot))
            Catch
                Return Nothing
            End Try
        End Function
        ' Returns the schematic label of the cable that belongs to a tie.
        Private Shared Function _tie_cable_label(_tie As TieConnection) As String
            ' Uses CableHolder when it is one of the tie's ends and EndB otherwise. That end's
            ' TreeNode must be an element, or the result is Nothing.
            Dim _cable = TryCast((If(_tie.IsEnd(_tie.CableHolder), _tie.CableHolder, _tie.EndB)).TreeNode, element)
            If _cable Is Nothing Then
                Return Nothing
            End If
            Return _cable.CableLabelForSchematic
        End Function
        ''' <summary>
        ''' Resolves the tie first, so the label applied below may be replaced. When the other end
        ''' holds the cable, that end refreshes its own label and the _label passed in is kept here.
        ''' The Me check stops a source from refreshing itself. When this end holds the cable, the
        ''' tie cable's label wins unless it is Nothing.
        ''' </summary>
        Public Sub _conductor_label_q(_supply_index As UInt32, _label As String, _incomer_block As String) Implements MultiSource._conductor_label_q
            _check_undo()
            Dim _tie = _tie_of_slot(_supply_index)
            If Not _tie Is Nothing Then
                If Not _tie.CableEnd() Is _slot_at(_supply_index) Then
                    ' The cable belongs to the other end: let that multi-source refresh the label.
                    Dim _cable_end = _tie.CableEnd()
                    Dim _other_multi = TryCast(_cable_end.ActiveSwitchboard.Internal, MultiPowerSource)
                    If Not _other_multi Is Nothing AndAlso Not _other_multi Is Me Then
                        _other_multi._refresh_tie_cable_label(TieConnection.SlotOf(_cable_end), _tie)
                    End If
                Else
                    ' This end holds the cable: take the label from the tie's cable.
                    Dim _tie_label As String = _tie_cable_label(_tie)
                    If Not _tie_label Is Nothing Then
                        _label = _tie_label
                    End If
                End If
            End If
            Dim l = _external_devices_b(_supply_index)
            If l Is Nothing Then
                Return
            End If
            Dim _base_shape As BaseShape
            If _conductor_label_q_internal(Of Cable)(_base_shape, l) Then
                Dim _cable = _base_shape
                _cable?._apply_label_one(_label, True)
            End If
            ' The incomer's symbol changes only when a block name is given and it differs from the
            ' incomer's current _kind.
            If _conductor_label_q_internal(Of Incomer)(_base_shape, l) Then
                Dim _incomer = TryCast(_base_shape, Incomer)
                If Not _incomer Is Nothing AndAlso Not _incomer_block Is Nothing AndAlso _incomer._kind <> _incomer_block Then
                    _incomer._symbol_update(_incomer_block)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Looks for a Cable in slot 0 of coupled list B. When one is found, lindex and
        ''' _label_properties receive its position and label settings, the cable is unhooked and
        ''' removed, and the result is True.
        ''' </summary>
        Public Function _remove_coupled_conductor(ByRef lindex As UInt32, Optional ByRef _label_properties As LabelProperties = Nothing) As Object Implements MultiSource._remove_coupled_conductor
            _check_undo()
            Dim result As Object
            Dim l = _coupled_devices_b(0)
            If _find_device(Of Cable)(l, lindex, _label_properties) Then
                _remove_coupled_device_internal(_coupled_devices_b, lindex, AddressOf _unhook_device_next)
                result = True
            End If
            Return result
        End Function
        ''' <summary>
        ''' Swaps in a new conductor at the same spot. If an old cable is removed, its index and
        ''' label properties are reused. Otherwise _position_conductor picks the index and the
        ''' properties stay Nothing.
        ''' </summary>
        Public Sub install_coupled_conductor(label As String) Implements MultiSource.install_coupled_conductor
            _check_undo()
            Dim l = _coupled_devices_b(0)
            _default_incomer(Nothing)
            Dim lindex As UInt32
            Dim _label_properties As LabelProperties
            Dim _cable = New Cable(_padding_bottom_conductor_label)
            If Not _remove_coupled_conductor(lindex, _label_properties) Then
                lindex = _position_conductor(l)
            End If
            _prepare_device_for_orientation(_cable, FeederSide.Two)
            _install_coupled_device_internal(_coupled_devices_b, _cable, lindex, AddressOf _hook_device_next)
            _cable._apply_label_one(label, True)
            _cable._apply_properties_label_one(_label_properties)
        End Sub
        ' Switch and bridge
        Protected Sub _remove_switch(_u As UInt32, _lindex As UInt32)
            ' Removes the device only if the one at that index really is a Switch.
            Dim _base_shape = _external_devices_b._devices(_u)(_lindex)
            If TypeOf _base_shape Is Switch Then
                _remove_external_device_at(_u, _lindex, FeederSide.Two)
            End If
        End Sub
        ''' <summary>
        ''' Returns the index of an existing Switch, otherwise the index just after a Bridge,
        ''' otherwise 0. For example, a Bridge at index 2 with no switch gives 3.
        ''' </summary>
        Protected Function _position_switch(l As LinkedList(Of BaseShape)) As UInt32
            Dim _lindex As Object = Nothing
            If _find_device(Of Switch)(l, _lindex, Nothing) Then
                Return _lindex
            End If
            If _find_device(Of Bridge)(l, _lindex, Nothing) Then
                Return _lindex + 1
            End If
            Return 0
        End Function
        Public Function _find_switch_closed(_u As UInt32, Optional ByRef _lindex As Object = Nothing) As Boolean Implements MultiSource._find_switch_closed
            Return _find_device(Of ClosedSwitch)(_external_devices_b(_u), _lindex, Nothing)
        End Function
        Public Function _find_switch_opened(_u As UInt32, Optional ByRef _lindex As Object = Nothing) As Boolean Implements MultiSource._find_switch_opened
            Return _find_device(Of OpenSwitch)(_external_devices_b(_u), _lindex, Nothing)
        End Function
        ''' <summary>
        ''' Checks closed switches first and falls back to open ones. The found indexes are not
        ''' returned.
        ''' </summary>
        Public Function _find_switch_any(_u As UInt32) As Boolean Implements MultiSource._find_switch_any
            Dim _lindex As Object = Nothing
            Dim found = _find_device(Of ClosedSwitch)(_external_devices_b(_u), _lindex, Nothing)
            Dim _other_lindex As Object = Nothing
            If Not found Then
                found = _find_device(Of OpenSwitch)(_external_devices_b(_u), _other_lindex, Nothing)
            End If
            Return found
        End Function
        Public Sub _find_and_remove_switch(_u As UInt32, Optional ByRef _lindex As Object = Nothing)
            Dim l = _external_devices_b(_u)
            If _find_device(Of Switch)(l, _lindex, Nothing) Then
                _remove_switch(_u, _lindex)
            End If
        End Sub
        ''' <summary>
        ''' Removes the current switch, then for slots above 0 makes sure an EmptyDevice exists
        ''' before placing the new switch. The u &gt; 0 guard keeps u - 1 from wrapping below zero
        ''' on the unsigned index. _position_switch runs again after each change, so the index
        ''' matches the list as it is now.
        ''' </summary>
        Public Sub _replace_existing_switch(u As UInt32, _other_switch As Switch)
            Dim l = _external_devices_b(u)
            Dim _lindex As Object = Nothing
            _find_and_remove_switch(u, _lindex)
            If u > 0 Then
                Dim _tmp_lindex_arg As Object = u - 1
                If Not _find_device(Of EmptyDevice)(l, _tmp_lindex_arg, Nothing) Then
                    ' No empty device yet: add one at the switch position.
                    Dim _empty_device = New EmptyDevice(_default_extension_padding)
                    _prepare_device_for_orientation(_empty_device, FeederSide.Two)
                    _install_external_device_at(_empty_device, u, _position_switch(l), FeederSide.Two)
                End If
            End If
            _prepare_device_for_orientation(_other_switch, FeederSide.Two)
            ' The list is updated and prepared again only after both insertions, so the layout
            ' sees the final device order.
            _install_external_device_at(_other_switch, u, _position_switch(l), FeederSide.Two)
            _do_update()
            _prepare_external_devices_b()
        End Sub
        ''' <summary>
        ''' Acts only when a switch already exists, and replaces it even if it is already closed.
        ''' Unlike _make_closed, it does not call _check_undo.
        ''' </summary>
        Public Sub _force_make_closed(u As UInt32) Implements MultiSource._force_make_closed
            Dim l = _external_devices_b(u)
            Dim _lindex As UInt32
            If _find_device(Of Switch)(l, _lindex, Nothing) Then
                _replace_existing_switch(u, _switch_in_state(u, True, _pen_vdcolor))
            End If
        End Sub
        Public Sub _force_make_open(u As UInt32) Implements MultiSource._force_make_open
            Dim l = _external_devices_b(u)
            Dim _lindex As UInt32
            If _find_device(Of Switch)(l, _lindex, Nothing) Then
                _replace_existing_switch(u, _switch_in_state(u, False, _pen_vdcolor))
            End If
        End Sub
        Protected Function _switch_on(u As UInt32) As Switch
            Dim l = _external_devices_b(u)
            Dim _lindex As Object = Nothing
            If _find_device(Of Switch)(l, _lindex, Nothing) Then
                Return TryCast(l(_lindex), Switch)
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' With no switch on the slot, a new one is made in the given color. Otherwise the new
        ''' switch is built from the existing one and copies its state through _take_state_from, so
        ''' toggling open or closed keeps that switch's data.
        ''' </summary>
        Protected Function _switch_in_state(u As UInt32, _closed As Boolean, _color As MiviTro.Professional.vdObjects.vdColor) As Switch
            Dim _switch = _switch_on(u)
            If _switch Is Nothing Then
                If _closed Then
                    Return New ClosedSwitch(_color)
                Else
                    Return New OpenSwitch(_color)
                End If
            End If
            Dim new_switch As Switch
            If _closed Then
                new_switch = New ClosedSwitch(_switch)
            Else
                new_switch = New OpenSwitch(_switch)
            End If
            new_switch._take_state_from(_switch)
            Return new_switch
        End Function
        Public Function _condition_to_include_closeSwitch_due_to_parallel_sources() As Boolean
            ' True only when the group's tree node has a supply parent that reports more than one
            ' parallel source.
            If (ref?.Group.TreeNode IsNot Nothing AndAlso TryCast(ref.Group.TreeNode.Parent, supply) IsNot Nothing AndAlso DirectCast(ref.Group.TreeNode.Parent, supply).ParallelSourcesCount() > 1) Then
                Return True
            End If
            Return False
        End Function
        Protected Function _switch_already(u As UInt32, _type As Type) As Boolean
            Dim _switch = _switch_on(u)
            ' Compares exact runtime types, so a subclass of the requested type does not count as
            ' a match.
            Return (Not _switch Is Nothing AndAlso _switch.GetType Is _type)
        End Function
        Public Sub _make_closed(u As UInt32) Implements MultiSource._make_closed
            If ref?.Group Is Nothing Then
                Return
            End If
            ' A closed switch is kept only when the group has several supplies or parallel
            ' sources. Otherwise "closed" means the slot has no switch at all, so the switch is
            ' removed.
            If ref.Group.Supplies.Count > 1 OrElse _condition_to_include_closeSwitch_due_to_parallel_sources() Then
                If Not _switch_already(u, GetType(ClosedSwitch)) Then
                    _check_undo()
                    _replace_existing_switch(u, _switch_in_state(u, True, DirectCast(_pen_vdcolor.Clone, MiviTro.Professional.vdObjects.vdColor)))
                End If
            Else
                _check_undo()
                _find_and_remove_switch(u)
            End If
        End Sub
        Public Sub _make_open(u As UInt32) Implements MultiSource._make_open
            If Not _switch_already(u, GetType(OpenSwitch)) Then
                _check_undo()
                _replace_existing_switch(u, _switch_in_state(u, False, DirectCast(_pen_vdcolor.Clone, MiviTro.Professional.vdObjects.vdColor)))
            End If
        End Sub
        ''' <summary>
        ''' Acts only when the device at the switch position is a ClosedSwitch. With no switch and
        ''' no bridge, that position is 0, so the first device is the one tested.
        ''' </summary>
        Public Sub _make_open_replace(u As UInt32) Implements MultiSource._make_open_replace
            Dim l = _external_devices_b(u)
            Dim switch_position As Integer = _position_switch(l)
            If TypeOf l(switch_position) Is ClosedSwitch Then
                Me._make_open(u)
            End If
        End Sub
        Public Sub _make_clode_replace(u As UInt32) Implements MultiSource._make_clode_replace
            Dim l = _external_devices_b(u)
            Dim switch_position As Integer = _position_switch(l)
            If TypeOf l(switch_position) Is OpenSwitch Then
                _make_closed(u)
            End If
        End Sub
        Public Sub _remove_supply_padding(u As UInt32)
            Dim l = _external_devices_b._devices(u)
            ' Walks backwards so that removing an item does not shift the indexes still to be
            ' visited.
            For lindex As Integer = l.Count - 1 To 0 Step -1
                If TypeOf l(lindex) Is SupplyPadding Then
                    _external_devices_b._remove_device_at_q(u, lindex)
                End If
            Next lindex
        End Sub
        ''' <summary>
        ''' The old padding is removed before the new one is added, so only the new padding remains.
        ''' The slot index is narrowed to UInt16 for the install call.
        ''' </summary>
        Public Sub _install_supply_padding(u As UInt32, _extent As Double)
            Dim _padding As SupplyPadding = New SupplyPadding(_extent)
            _prepare_device_for_orientation(_padding, FeederSide.Two)
            _remove_supply_padding(u)
            _install_external_device_q(_padding, CType(u, UInt16), FeederSide.Two)
        End Sub
        ''' <summary>
        ''' Returns the first SupplyPadding's extent times (ProjectionFactorX + ProjectionFactorY),
        ''' or 0 when there is none. For example, extent 5 with factors 1 and 0 gives 5.
        ''' </summary>
        Public Function _supply_padding_extent(u As UInt32) As Double
            Dim value As Double
            Dim _plane = _orientation
            For Each _device As BaseShape In _external_devices_b(u)
                If TypeOf _device Is SupplyPadding Then
                    value = _device._extent()
                    Return _plane.ProjectionFactorX() * value + _plane.ProjectionFactorY() * value
                End If
            Next
            Return 0.0
        End Function
        ' Returns the projected extent of the devices of slot u, supply padding excluded.
        Public Function _devices_extent(u As UInt32) As Double
            ' Adds up the same projection for every device except padding. The sum builds in the
            ' function's implicit return value, which starts at 0.
            Dim value As Double
            Dim _plane = _orientation
            Dim _devices = _external_devices_b(u)
            For Each _device As BaseShape In _devices
                If Not TypeOf _device Is SupplyPadding Then
                    value = _device._extent()
                    _devices_extent += _plane.ProjectionFactorX() * value + _plane.ProjectionFactorY() * value
                End If
            Next
        End Function
        ''' <summary>
        ''' The breadth becomes the larger of the base required breadth and a length-aware breadth,
        ''' which is the standard breadth times the supplies length, raised to the corrected value.
        ''' When the length-aware breadth wins, the adjustment is half the excess so the content
        ''' stays centred. For example, base 10 and length-aware 16 give breadth 16 and adjustment
        ''' 3.
        ''' </summary>
        Protected Overrides Sub _breadth_and_adjustment(ByRef _breadth As Double, ByRef _breadths() As Double, ByRef _adjustment As Double, ByRef _initial_adjustment As Double, _side As FeederSide)
            _check_undo()
            Dim _length_factor_breadth = _supply_standard_breadth
            _breadths = New Double(_number_ways - 1) {}
            _breadth = MyBase._calculate_required_breadth(_breadths, _initial_adjustment, _side)
            Dim _length_aware_breadth As Double = _length_factor_breadth * _supplies_length()
            Dim _corrected = _corrected_breadth(_length_aware_breadth)
            _length_aware_breadth = Math.Max(_length_aware_breadth, _corrected)
            If (_length_aware_breadth > _breadth) Then
                _adjustment = (_length_aware_breadth - _breadth) / 2
                _breadth = _length_aware_breadth
            End If
            ' When drawing at minimum extent, half of any shortfall is added to the adjustment,
            ' but _breadth itself stays the same.
            If _drawn_at_minimum_extent() Then
                Dim _minimum_extent = _get_minimum_extent()
                If _breadth < _minimum_extent Then
                    _adjustment += (_minimum_extent - _breadth) / 2
                End If
            End If
        End Sub
        ''' <summary>
        ''' Overridable hook that a subclass can set to return False, which skips the minimum-extent
        ''' centring.
        ''' </summary>
        Protected Overridable Function _drawn_at_minimum_extent() As Boolean
            Return True
        End Function
        ''' <summary>
        ''' Side One is drawn by the base class. Side Two is rebuilt: unhook, remove the figure,
        ''' rebuild the collection, hook again, then draw. Type 3 and kind "0" are used unless the
        ''' tree node is an element, and a floating element forces kind "100". The connection flag
        ''' is set whenever kind is not "0".
        ''' </summary>
        Public Overrides Sub _draw_ways(Optional side As FeederSide = FeederSide.One)
            _check_undo()
            If side = FeederSide.One Then
                MyBase._draw_ways_internal(side)
            Else
                If side = FeederSide.Two Then
                    _unhook_shapes_b()
                    _ways_b._remove_figure()
                    _collection_from_existing(_ways_b, FeederSide.Two)
                    _hook_shapes_b()
                    Dim _type As Integer = 3
                    Dim _kind As String = "0"
                    If Not ref.TreeNode Is Nothing AndAlso TypeOf ref.TreeNode Is element Then
                        Dim _elm = DirectCast(ref.TreeNode, element)
                        _type = _elm.type
                        _kind = _elm.kind
                        If _elm.Floating Then
                            _kind = "100"
                        End If
                    End If
                    _draw_ways(_top, _ways_b, _bounding_box(), _kind <> "0", _type)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Shrinks each way rectangle to a 1e-6 square and positions it. With more than three
        ''' shapes, cnt becomes the shape count divided by 3, step1 is dSrc/cnt/2, and shape i sits
        ''' at origin + i·(4/3)·step1 − (cnt − 2)·step1. With six shapes, cnt is 2, the last term is
        ''' zero, and the spacing is 4/3·step1. With three or fewer shapes, only the first is
        ''' placed, at the midpoint plus its relative offset.
        ''' </summary>
        Public Shared Sub _draw_ways_inverter(_r As Relative, _ways As Collection, sourcebox As Box, IsConnection As Boolean, Phase As Integer)
            Dim oWidth = _horizontal.ProjectX(1)
            Dim oHeight = _horizontal.ProjectY(1)
            Dim dSrc As gPoint = _horizontal.DynamicPoint(sourcebox)
            Dim origSrc As gPoint = _r.OriginPoint(sourcebox) + _horizontal._orig(sourcebox)
            Dim cnt As Integer = _ways.shapes.Count
            Dim dFactor = 0.000001
            Dim PointFact1 = New gPoint
            If oWidth = 0 Then
                PointFact1.x = 0
                PointFact1.y = dFactor
            Else
                PointFact1.x = dFactor
                PointFact1.y = 0
            End If
            If cnt > 3 Then
                cnt = cnt / 3
                Dim step1 As gPoint = dSrc / cnt / 2
                For i As Integer = 0 To _ways.shapes.Count - 1 Step 1
                    Dim sh As Rectangle = _ways.shapes(i)
                    sh.Width = dFactor
                    sh.Height = dFactor
                    sh.Origin = origSrc + i * (step1 + step1 / 3) - (cnt - 2) * step1
                    sh.Update()
                Next
            Else
                origSrc = _r.MidPoint(sourcebox)
                Dim ValueRectangle As Rectangle = _ways.shapes(0)
                ValueRectangle.Width = dFactor
                ValueRectangle.Height = dFactor
                ValueRectangle.Update()
                ValueRectangle.Origin = origSrc
                ValueRectangle.Origin += _r.RelativePoint(ValueRectangle.BoundingBox)
            End If
            _ways.Update()
        End Sub
    End Class
End Namespace
