' Extends a custom feeder so each of its ways can carry a downstream device, keeps the cable drawn
' from each way to that device, and sizes and draws the ways from the widths those devices need.
' Three parallel arrays indexed by way number hold the attached devices, the visible cables and
' the cables of collapsed ways; they are created with one slot per way and resized together. Most
' readers call _reset_extensions first, which asks an ExtendableOM group to refill the device
' slots. Drawing runs _draw_ways_internal, which computes per-way breadths, resizes the feeder,
' positions the way rectangles and relabels them; placing an extension moves its circuit onto a
' way point and records a cable.
Option Explicit On

Imports System.Linq
Imports ElectricalOMCommon
Imports PelmeRa.Containers
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    ''' <summary>
    ''' Supports binary serialization through GetObjectData and the matching (info, context)
    ''' constructor, which together round-trip the three per-way arrays on top of the base feeder
    ''' state.
    ''' </summary>
    <Serializable>
    Public Class MixedFeeder
        Inherits CustomFeeder
        Implements MixedComponent

#Region "Constructors"

        ''' <summary>
        ''' Device attached below each way, indexed by way number; a slot is Nothing when that way
        ''' has no extension.
        ''' </summary>
        Protected _extensions As DeviceManager()
        ''' <summary>
        ''' Cable polyline from each way to its extension, in this feeder's local coordinates; only
        ''' this array is drawn by FillShapeEntities and Explode.
        ''' </summary>
        Protected _extension_cables As PolyLine()
        ''' <summary>
        ''' Cables of collapsed ways are parked here by _collapse_extensions_internal so they stop
        ''' being drawn, and moved back by _expand_extensions_internal.
        ''' </summary>
        Protected _extension_cables_collapsed As PolyLine()
        Protected Const __extension_padding As Double = 3
        ''' <summary>
        ''' Gap left after a measured extension, equal to the standard final-circuit breadth minus
        ''' the way width; with a standard breadth of 10 and a way width of 4 the padding is 6.
        ''' </summary>
        Public ReadOnly Property _extension_padding As Double
            Get
                Return _final_circuit_standard_breadth - _way_width
            End Get
        End Property
        ''' <summary>
        ''' Cached by _calculate_required_breadth_internal on each run and exposed through Breadth
        ''' and Breadths, so they reflect the last calculation rather than the current extensions.
        ''' </summary>
        Protected _last_calculated_breadth As Double
        Protected _last_calculated_breadths As Double()

        ''' <summary>
        ''' Recording undo before replacing the arrays lets the swap be undone; every slot starts as
        ''' Nothing.
        ''' </summary>
        Public Sub _Defaults()
            Call _check_undo()
            _extensions = CType(Array.CreateInstance(GetType(DeviceManager), number_ways), DeviceManager())
            _extension_cables = CType(Array.CreateInstance(GetType(PolyLine), number_ways), PolyLine())
            _extension_cables_collapsed = CType(Array.CreateInstance(GetType(PolyLine), number_ways), PolyLine())
        End Sub

        ''' <summary>
        ''' Stores the three arrays under their field names; the deserializing constructor reads the
        ''' same three keys.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("_extensions", _extensions)
            info.AddValue("_extension_cables", _extension_cables)
            info.AddValue("_extension_cables_collapsed", _extension_cables_collapsed)
        End Sub

        ''' <summary>
        ''' Rebuilds all three arrays at the current way count, discarding any cables read before it
        ''' is called.
        ''' </summary>
        Protected Sub _initialize_extensions()
            Call _Defaults()
        End Sub
        ''' <summary>
        ''' Walks the stored entries instead of asking for each key, so data lacking one of the
        ''' arrays loads without an exception and that field keeps its prior value.
        ''' </summary>
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            ' Under this flag the constructor returns right after the base fields are restored,
            ' without reading or creating the three arrays.
            If ElectricalOMCommon.Functions.BetaVersionOldOpening Then
                Exit Sub
            End If
            Dim e As Runtime.Serialization.SerializationInfoEnumerator = info.GetEnumerator
            While e.MoveNext
                Dim serialized As Runtime.Serialization.SerializationEntry = e.Current
                Select Case serialized.Name
                    Case "_extensions"
                        Me._extensions = CType(info.GetValue("_extensions",
                                                            GetType(DeviceManager())),
                                                 DeviceManager())
                    Case "_extension_cables"
                        Me._extension_cables = CType(info.GetValue("_extension_cables",
                                                                   GetType(PolyLine())),
                                                    PolyLine())
                    Case "_extension_cables_collapsed"
                        Me._extension_cables_collapsed = CType(info.GetValue("_extension_cables_collapsed",
                                                                             GetType(PolyLine())),
                                                              PolyLine())
                End Select
            End While
            ' When no device array was stored, all three arrays are recreated empty, so later code
            ' can index them by way number.
            If _extensions Is Nothing Then
                _initialize_extensions()
            End If
        End Sub

        Public Sub New()
            MyBase.New()
            _Defaults()
        End Sub
        ''' <summary>
        ''' Copies only the cables from the source, cloning each one; device slots start empty and
        ''' are refilled later from the group through _reset_extensions.
        ''' </summary>
        Public Sub New(cp As MixedFeeder)
            MyBase.New(cp)
            _Defaults()
            Me._copy_cables_materials(cp)
        End Sub
        ''' <summary>
        ''' Runs the same steps as the one-argument copy constructor; the second argument is not
        ''' read.
        ''' </summary>
        Public Sub New(cp As MixedFeeder, _placeholder As Object)

            MyBase.New(cp)

            _Defaults()
            Me._copy_cables_materials(cp)

        End Sub

        ''' <summary>
        ''' Goes through the copy constructor, so the clone carries its own cloned cables but no
        ''' attached devices.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            Return New MixedFeeder(Me)
        End Function

#End Region

#Region "Private routines"


        ''' <summary>
        ''' Sizes both cable arrays to the source's lengths and clones each non-empty cable, so the
        ''' copy never shares a polyline with the source; empty slots stay Nothing.
        ''' </summary>
        Protected Overridable Sub _copy_cables_materials(cp As MixedFeeder)
            Call _check_undo()
            _extension_cables = New PolyLine(cp._extension_cables.Length - 1) {}
            _extension_cables_collapsed = New PolyLine(cp._extension_cables_collapsed.Length - 1) {}

            Dim _poly As PolyLine
            For i = 0 To _extension_cables.Length - 1
                _poly = cp._extension_cables(i)
                If _poly IsNot Nothing Then
                    _extension_cables(i) = CType(_poly.Clone, PolyLine)
                End If
            Next

            For i = 0 To _extension_cables_collapsed.Length - 1
                _poly = cp._extension_cables_collapsed(i)
                If _poly IsNot Nothing Then
                    _extension_cables_collapsed(i) = CType(_poly.Clone, PolyLine)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Indexes at or past the array length are ignored; otherwise the device slot is cleared
        ''' and both the expanded and collapsed cables for that way are disposed.
        ''' </summary>
        Public Overridable Sub _remove_extension_at(index As UInt32, Optional side As FeederSide = FeederSide.One)
            Call _check_undo()
            If index < _extensions.Length Then
                _extensions(index) = Nothing
                Call _remove_extension_cable(index, side)
            End If
        End Sub

        ''' <summary>
        ''' Resets all three arrays to empty slots at the current way count; the old cables are
        ''' dropped without being disposed here.
        ''' </summary>
        Public Overridable Sub _remove_all_cables_materials()
            Call _check_undo()
            _extensions = CType(Array.CreateInstance(GetType(DeviceManager), _number_ways), DeviceManager())
            _extension_cables = CType(Array.CreateInstance(GetType(PolyLine), _number_ways), PolyLine())
            _extension_cables_collapsed = CType(Array.CreateInstance(GetType(PolyLine), _number_ways), PolyLine())
        End Sub

#End Region

#Region "Public Routines"


        ''' <summary>
        ''' The side argument is not used; the result is the same extent as _BigBox.
        ''' </summary>
        Public Overridable ReadOnly Property _BigBoxQ(Optional side As FeederSide = FeederSide.One) As Box Implements Primitives.MixedComponent._BigBoxQ
            Get
                Return _BigBoxInternal()
            End Get
        End Property

        ''' <summary>
        ''' Grows the feeder's own box by the box of every attached device. A device that is itself
        ''' a MixedFeeder contributes its own _BigBox, so a chain of feeders adds up recursively.
        ''' The slots are refreshed from the group first so the extent matches the current
        ''' attachments.
        ''' </summary>
        Private Function _BigBoxInternal() As Box
            Dim _big_box As Box = _Box

            ' Always refreshes side One, whatever side the caller has in mind.
            Call _reset_extensions(FeederSide.One)
            For i = 0 To _number_ways - 1
                Dim _extension As DeviceManager = _extensions(i)
                If _extension IsNot Nothing Then
                    Dim _extension_feeder As MixedFeeder = TryCast(_extension, MixedFeeder)
                    If _extension_feeder IsNot Nothing Then
                        _big_box.AddBox(_extension_feeder._BigBox)
                    Else
                        _big_box.AddBox(_extension._Box)
                    End If
                End If
            Next
            Return _big_box
        End Function
        Public Overridable ReadOnly Property _BigBox As Box Implements MixedComponent._BigBox
            Get
                Return _BigBoxInternal()
            End Get
        End Property

        ''' <summary>
        ''' Only a group of type ExtendableOM can refill the slots; for any other group, or with no
        ''' ref, the arrays keep their current contents.
        ''' </summary>
        Protected Sub _reset_extensions(side As FeederSide)
            If Me.ref IsNot Nothing AndAlso TypeOf Me.ref.Group Is ExtendableOM Then
                Me.ref.Group._fill_extensions_container(side)
            End If
        End Sub

        ''' <summary>
        ''' Same refresh as the overload above, fixed to side One; overridable so a subclass can
        ''' refresh differently.
        ''' </summary>
        Protected Overridable Sub _reset_extensions()
            If Me.ref IsNot Nothing AndAlso TypeOf Me.ref.Group Is ExtendableOM Then
                Me.ref.Group._fill_extensions_container(FeederSide.One)
            End If
        End Sub

        ''' <summary>
        ''' The getter refreshes the slots from the group before reading and indexes the array
        ''' directly. The setter ignores an index past the array and records undo before storing.
        ''' </summary>
        Public Overridable Property Extension(u As UInt32, Optional side As FeederSide = FeederSide.One) As DeviceManager Implements MixedComponent.Extension

            Get
                Call _reset_extensions(side)
                Return _extensions(u)
            End Get
            Set(value As DeviceManager)
                If u < _extensions.Length Then
                    Call _check_undo()
                    _extensions(u) = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the expanded cable only; the side argument is not used and out-of-range
        ''' indexes are ignored by the setter.
        ''' </summary>
        Public Overridable Property ExtensionCable(u As UInt32, Optional side As FeederSide = FeederSide.One) As PolyLine Implements MixedComponent.ExtensionCable
            Get
                Return _extension_cables(u)
            End Get
            Set(value As PolyLine)
                If u < _extension_cables.Length Then
                    Call _check_undo()
                    _extension_cables(u) = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Left empty so this feeder shows no grips.
        ''' </summary>
        Public Overrides Sub _remove_grips() Implements Primitives.DeviceManager._remove_grips
        End Sub

        ''' <summary>
        ''' Rotating half a turn about the Y axis flips the X direction of every figure in the
        ''' layout, mirroring the extension.
        ''' </summary>
        Protected Overridable Sub _make_reversed(_extension As LayoutOM)
            Dim m As New Matrix
            Call m.RotateYMatrix(Math.PI)
            Call _extension.ReorientateFigures(m, False)
        End Sub

        ''' <summary>
        ''' The caller passes a copy of this feeder's ECS; clearing its offset means only
        ''' orientation, not position, is applied to the extension's figures.
        ''' </summary>
        Protected Overridable Sub _make_same_ecs_internal(_extension As LayoutOM, _m As Matrix, Optional side As FeederSide = FeederSide.One)
            _m.Offset = New gPoint
            Call _m.ScaleMatrix(1.0, 1.0, 1.0)

            Call _extension.ReorientateFigures(_m, False)
        End Sub


        ''' <summary>
        ''' First undoes the extension's own ECS by applying its inverse to its layout, then applies
        ''' this feeder's orientation, so the extension ends up aligned with this feeder. The matrix
        ''' is cloned so this feeder's ECSMatrix is left unchanged. The extension is updated last to
        ''' refresh its drawing.
        ''' </summary>
        Public Overridable Sub _make_same_ecs(_feeder As BaseShape, Optional side As FeederSide = FeederSide.One) Implements MixedComponent._make_same_ecs
            Dim _inverse As Matrix = _feeder.ECSMatrix.GetInvertion

            Dim _m As Matrix = CType(Me.ECSMatrix.Clone(), Matrix)

            Dim Layout As LayoutOM = CType(_feeder.ref.Group, LayoutOM)

            Call Layout.ReorientateFigures(_inverse, False)

            Call _make_same_ecs_internal(Layout, _m, side)

            Call _feeder.Update()
        End Sub


        ''' <summary>
        ''' Attaches a device to way u through the Extension setter, which ignores an index past the
        ''' array, then updates the device and this feeder so both redraw.
        ''' </summary>
        Public Overridable Sub _extend(_feeder As DeviceManager, u As UInt32, Optional side As FeederSide = FeederSide.One)
            Call _check_undo()

            Me.Extension(u, side) = _feeder
            Call _feeder._do_update()
            Call Me._do_update()
        End Sub


        ''' <summary>
        ''' The array parameter hides the field of the same name; every non-empty slot is placed in
        ''' index order, each one moving its circuit and rebuilding its cable.
        ''' </summary>
        Protected Overridable Sub _replace_extensions_internal(_extensions As DeviceManager(), Optional side As FeederSide = FeederSide.One)
            Dim i As UInt32
            Dim _extension As DeviceManager
            Call _check_undo()
            For i = 0 To _extensions.Length - 1
                _extension = _extensions(i)
                If _extension IsNot Nothing Then
                    Call _place_extension(_extension, i, side)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Refreshing the slots before placing means devices newly attached in the group are placed
        ''' too; the base Update runs once after all of them.
        ''' </summary>
        Public Overridable Sub _replace_extensions(Optional side As FeederSide = FeederSide.One)
            Call _check_undo()

            Call _reset_extensions(side)
            Call _replace_extensions_internal(_extensions, side)
            Call MyBase.Update()
        End Sub

        ''' <summary>
        ''' Does nothing when way u has no device after the refresh; otherwise places it and updates
        ''' once.
        ''' </summary>
        Public Overridable Sub _place_extension(u As UInt32, Optional side As FeederSide = FeederSide.One) Implements MixedComponent._place_extension
            Call _reset_extensions(side)

            If _extensions(u) IsNot Nothing Then
                Call _check_undo()
                Call _place_extension(_extensions(u), u, side)

                Call MyBase.Update()
            End If
        End Sub

        ''' <summary>
        ''' Way points and extension entries closer than this in 2D are treated as the same spot,
        ''' and no cable line is drawn between them.
        ''' </summary>
        Private Const _extension_cable_threshold As Double = 0.0001

        ''' <summary>
        ''' Moves the extension's circuit so its connection point lands on way u, then records a
        ''' cable from the way point to the extension's entry point. Nothing happens unless the
        ''' extension is registered in the document, both shapes have a group, and the extension's
        ''' group is not swapped.
        ''' </summary>
        Public Overridable Sub _place_extension(_feeder As BaseShape, u As UInt32, Optional side As FeederSide = FeederSide.One) Implements MixedComponent._place_extension

            Call _check_undo()

            If _feeder.IsDocumentRegister AndAlso _feeder.ref IsNot Nothing AndAlso _feeder.ref.Group IsNot Nothing AndAlso Not _feeder.ref.Group.Swapped AndAlso Me.ref IsNot Nothing AndAlso Me.ref.Group IsNot Nothing Then
                Dim way_connection As Func(Of gPoint)
                Dim extension_entry As Func(Of gPoint)
                Dim _circuit As CircuitOM
                ' A multi-power-source extension is handled through its active switchboard: it is
                ' skipped unless this feeder's group is one of its supplies, and the switchboard's
                ' terminals for this layout give the connection and entry points.
                If TypeOf _feeder Is MultiPowerSource Then
                    If _feeder.ref.Group.Supplies.IndexOf(Me.ref.Group) = -1 Then
                        Exit Sub
                    End If
                    _circuit = _feeder.ref.Group.ActiveSwitchboard

                    _feeder = CType(_circuit.Internal, BaseShape)

                    Dim _switchboard As SwitchBoardOM = CType(_circuit, SwitchBoardOM)
                    ' With no layout manager there is no supply index to read a terminal from, so
                    ' nothing is placed.
                    If _switchboard.LayoutManager Is Nothing Then Exit Sub
                    ' Kept as a function rather than a point so it is read at the moment it is
                    ' invoked, after any translation.
                    way_connection = Function() CType(_switchboard.Switchboards(_switchboard.LayoutManagerSupplyIndex), SwitchBoardOM).TerminalForPlacement(CType(Me.ref.Group, LayoutOM))
                    extension_entry = Function() _switchboard.Switchboards(_switchboard.LayoutManagerSupplyIndex).Terminal(CType(Me.ref.Group, LayoutOM), 0)
                Else
                    ' For any other extension the receiver's _reterminal gives one point that
                    ' serves as both connection and entry.
                    _circuit = _feeder.ref.Group
                    way_connection = Function() CType(_feeder, Receiver)._reterminal()
                    extension_entry = way_connection
                End If


                ' The vector from the connection point to the way point is both added to the
                ' circuit's total Translation and kept as its latest Displacement; for example a
                ' way at (50, 0) and a connection at (40, -5) moves the circuit by (10, 5).
                Dim way_point As gPoint = Me.Way(CType(u, UInt16), side)
                Dim _translation As gPoint = way_point - way_connection.Invoke

                _circuit.Translation += _translation
                _circuit.Displacement = _translation


                ' Evaluated only after the circuit has moved, so the entry point reflects the new
                ' position.
                Dim way_end As gPoint = extension_entry.Invoke

                Dim _extension_cable As New PolyLine

                ' Endpoints are converted from world into this feeder's coordinates, matching how
                ' the cables are stored. When the points coincide the polyline keeps no vertices
                ' and is made invisible, but it still fills the slot.
                If Not (way_end.Distance2D(way_point) < _extension_cable_threshold) Then
                    Dim _start As gPoint = _inverse_ecs_transform_full(way_point)
                    Dim _end As gPoint = _inverse_ecs_transform_full(way_end)
                    Call _extension_cable.AppendVertex(New Vertex(_start))
                    Call _extension_cable.AppendVertex(New Vertex(_end))
                Else
                    _extension_cable.visibility = vdFigure.VisibilityEnum.Invisible
                End If

                Me.ExtensionCable(u, side) = _extension_cable
            End If

        End Sub
        ''' <summary>
        ''' Clears and disposes both the expanded and the collapsed cable of way u, so neither state
        ''' keeps a stale line; the index is not range-checked here.
        ''' </summary>
        Public Overridable Sub _remove_extension_cable(u As UInt32, Optional side As FeederSide = FeederSide.One)
            Call _check_undo()
            Dim _extension_cable As PolyLine = _extension_cables(u)
            _extension_cables(u) = Nothing

            Call _dispose_of_figure(_extension_cable)
            _extension_cable = _extension_cables_collapsed(u)
            _extension_cables_collapsed(u) = Nothing
            Call _dispose_of_figure(_extension_cable)
        End Sub


        ''' <summary>
        ''' Reading _BigBox also refills the extension slots from the group through
        ''' _reset_extensions; the box is then moved by the feeder origin and the matrix is
        ''' disposed.
        ''' </summary>
        Public Sub _layout_(container_index As UInt32, elements As WaysContainer(Of CircuitOM), pX As Double, pY As Double) Implements MixedComponent._layout_
            Call _check_undo()

            Dim vBox As Box = _BigBox
            Dim _matrix As Matrix = New Matrix
            Call _matrix.TranslateMatrix(Me.Origin)
            Call vBox.TransformBy(_matrix)
            Call _matrix.Dispose()
        End Sub

        ''' <summary>
        ''' Adds one measured extension's width to the running total and fills its per-way entries.
        ''' _index is ByRef: for a multi-phase device it is advanced past the extra ways the device
        ''' spans, and the caller's loop counter advances with it. The function returns no value.
        ''' </summary>
        Protected Function _generate_extension_breadth(ByRef _index As UInt32, _device As BaseShape, _breadths As Double(), ByRef _breadth As Double, _func_get_breadth As Func(Of Box, Double)) As Object

            Dim _padding As Double = _extension_padding

            Dim _mps As MultiPowerSource = TryCast(_device, MultiPowerSource)

            ' Holds the previous way index, or Nothing at way 0, so the code can tell whether a
            ' left neighbour exists before widening it.
            Dim _previous_index As Object
            If _index > 0 Then
                _previous_index = _index - 1
            End If

            ' With the caller's function this is the width of the device's extent box.
            Dim _device_breadth As Double = _func_get_breadth(CType(_device, CustomFeeder)._box_for_extent)

            Dim _phase As ElectricalOMCommon.Elements.Phase = CType(_device.ref, CircuitOM).Phase

            ' Every measured device adds its width plus one padding to the total, whatever its
            ' type or phase.
            _breadth += (_device_breadth + _padding)

            ' A multi-power source also reports how far it reaches left and right of this feeder;
            ' those reaches size its own way and widen the previous one.
            If _mps IsNot Nothing Then
                Dim _supplies As CircuitOM() = _mps.ref.Group.Supplies.Store

                ' When any supply is a single-source circuit, half the widest single-source label
                ' for this phase is added, both to the total and to the way entry below.
                Dim _has_single_sources As Boolean = Array.FindAll(_supplies, Function(_circuit As CircuitOM) TypeOf _circuit Is SingleSourceOM).Count > 0

                If _has_single_sources Then
                    _breadth += _max_single_source_label_extent(_phase) / 2
                End If

                Dim _left As Double = _mps._result_left(Me)
                Dim _right As Double = _mps._result_right(Me)
                ' Single-phase source: its way gets the right reach plus padding plus half a way
                ' width, and the previous way grows by the left reach minus half a way width. For
                ' example with right 20, left 15, padding 6 and way width 4, this way is 28 and
                ' the previous one grows by 13.
                If _phase = ElectricalOMCommon.Elements.Phase.L1 _
                            OrElse _phase = ElectricalOMCommon.Elements.Phase.L2 _
                            OrElse _phase = ElectricalOMCommon.Elements.Phase.L3 Then

                    Dim _way_width_half As Double = _way_width / 2

                    _breadths(_index) = _right + _padding + _way_width_half
                    If _has_single_sources Then
                        _breadths(_index) += _max_single_source_label_extent(_phase) / 2
                    End If

                    If _previous_index IsNot Nothing Then
                        _breadths(_previous_index) += _left - _way_width_half
                    End If

                Else
                    ' With standard breadth S and way width W, adjust is S - W/2 and adjust2 is S
                    ' + W/2; for S = 10 and W = 4 they are 8 and 12.
                    Dim adjust As Double = _final_circuit_standard_breadth * 2 - (_final_circuit_standard_breadth * 2 + _way_width) / 2
                    Dim adjust2 As Double = (_final_circuit_standard_breadth * 2 + _way_width) / 2

                    _breadths(_index) = _final_circuit_standard_breadth

                    Dim _make_enght_circuit As Boolean = True

                    ' An inverter distribution board keeps only the single standard-breadth entry
                    ' and does not consume further ways.
                    If ref IsNot Nothing AndAlso ref.Treenode IsNot Nothing Then
                        If TypeOf Me.ref.Treenode Is DistributionBoard Then
                            If CType(Me.ref.Treenode, DistributionBoard).IsInverter Then
                                _make_enght_circuit = False
                            End If
                        End If
                    End If


                    ' Otherwise the source spans four more ways. With standard breadth S the
                    ' entries become S, 0, 0, S and then right + padding - adjust (plus half the
                    ' label extent), and the index ends four ways on. The previous way is widened
                    ' by left - adjust2 once per pass, twice in all.
                    If _make_enght_circuit Then
                        For k = 1 To 2
                            _index += 1
                            _breadths(_index) = _final_circuit_standard_breadth

                            If k = 1 Then
                                _breadths(_index) = 0
                            End If


                            _index += 1

                            _breadths(_index) = _right + _padding - adjust
                            If _has_single_sources Then
                                _breadths(_index) += _max_single_source_label_extent(_phase) / 2
                            End If

                            If k = 1 Then
                                _breadths(_index) = 0
                            End If

                            If _previous_index IsNot Nothing Then
                                _breadths(_previous_index) += _left - adjust2
                            End If
                        Next
                    End If
                End If
            Else

                ' Single-phase device: the way is its width plus padding plus half a way width,
                ' and the same half width is added to the total; for a 20-wide device, padding 6
                ' and way width 4 both get 28.
                If _phase = ElectricalOMCommon.Elements.Phase.L1 _
                           OrElse _phase = ElectricalOMCommon.Elements.Phase.L2 _
                           OrElse _phase = ElectricalOMCommon.Elements.Phase.L3 Then

                    Dim _way_width_half As Double = _way_width / 2

                    _breadth += _way_width_half
                    _breadths(_index) = _device_breadth + _padding + _way_width_half
                Else

                    ' Multi-phase device spans three ways: two at standard breadth and a third of
                    ' width + padding - adjust. With S = 10, W = 4 and a 20-wide device the
                    ' entries are 10, 10, 18 and the total grows by 38, their sum.
                    Dim adjust As Double = _final_circuit_standard_breadth * 2 - (_final_circuit_standard_breadth * 2 + _way_width) / 2

                    _breadth += _final_circuit_standard_breadth
                    _breadths(_index) = _final_circuit_standard_breadth

                    _index += 1
                    _breadth += _final_circuit_standard_breadth
                    _breadths(_index) = _final_circuit_standard_breadth

                    _index += 1

                    _breadths(_index) = _device_breadth + _padding - adjust
                    _breadth -= adjust
                End If
            End If


        End Function


        ''' <summary>
        ''' Returns how far the first device reaches left beyond what its own way already covers, as
        ''' max(0, left - c). c is half a way width when the device's phase is L1, L2 or L3, or when
        ''' it has no ref, and S + W/2 for other phases. Devices that are neither a Transformer nor
        ''' a MultiPowerSource give 0. For left 15 and way width 4 the result is 13.
        ''' </summary>
        Protected Function _adjustment_from_device(_device As BaseShape, _func_get_breadth As Func(Of Box, Double)) As Double


            Dim _adjustment As Double
            Dim _is_three_phase As Boolean = True
            Dim _mps As MultiPowerSource = TryCast(_device, MultiPowerSource)

            If TypeOf _device Is Transformer Or _mps IsNot Nothing Then
                Dim _device_ref As Object = _device.ref
                If _device_ref IsNot Nothing _
                  AndAlso Not (_device_ref.Phase = ElectricalOMCommon.Elements.Phase.L1 _
                                    Or _device_ref.Phase = ElectricalOMCommon.Elements.Phase.L2 _
                                    Or _device_ref.Phase = ElectricalOMCommon.Elements.Phase.L3) _
                  Then
                    _is_three_phase = False
                End If

                _adjustment = _mps._result_left(Me)
                If _is_three_phase Then
                    Dim _way_width_half As Double = _way_width / 2
                    Dim _adjustment_candidate As Double = _way_width_half
                    _adjustment -= Math.Min(_adjustment, _adjustment_candidate)
                Else
                    Dim adjust As Double = (_final_circuit_standard_breadth * 2 + _way_width) / 2
                    Dim _adjustment_candidate As Double = adjust
                    _adjustment -= Math.Min(_adjustment, _adjustment_candidate)
                End If
            End If

            Return _adjustment
        End Function

        ''' <summary>
        ''' Fills one breadth per way and returns the total breadth the feeder needs. Empty ways,
        ''' motor starters and, in small three-phase groups, floating loads get a fixed standard
        ''' breadth. Every other device is measured through _generate_extension_breadth. Small
        ''' three-phase groups then zero the ways that a three-phase circuit spans, and the total is
        ''' trimmed or clamped at the end. The result and array are cached for Breadth and Breadths.
        ''' </summary>
        Protected Function _calculate_required_breadth_internal(ByRef _breadths As Double(), ByRef _initial_adjustment As Double,
                                                                 _extensions As DeviceManager(), _side As FeederSide) As Object
            ' Slots must be refreshed first, because the loop reads each way's device from
            ' _extensions.
            Call _reset_extensions(_side)

            Dim _padding As Double = _extension_padding

            Dim gr As Algo.Horizontal = Algo._horizontal
            Dim _pX As Object = gr.ProjectX(1)
            Dim _pY As Object = gr.ProjectY(1)
            Dim i As Int32

            Dim _breadth As Double

            Dim _device As BaseShape

            Dim _last_device As BaseShape
            Dim _last_phase As ElectricalOMCommon.Elements.Phase
            Dim _last_index As Int32
            Dim _last_is_transformer As Boolean

            Dim _minimum_breadth As Double = _final_circuit_standard_breadth

            Dim _func_get_breadth As Func(Of Box, Double) = Function(_extent_box As Box) (_extent_box.Width)

            Dim _dynamic_breadth As Boolean


            Dim _multiplier As Double = 1

            Dim _start_index_multiplier As Int32 = -1

            Dim _ms As GroupOM = CType(ref.Group, GroupOM)

            Dim _small_three_phase As Boolean = _ms.Small3ph
            ' Fixed-breadth ways are scaled by this factor: 1.85 when the group's internal shape
            ' is a motor starter whose phase is not L1L2L3, and 1 otherwise.
            Dim _adjust_extension_width As Double = 1
            If TypeOf _ms.Internal Is MotorStarter Then
                _small_three_phase = False
                If CType(_ms, CircuitOM).Phase <> ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                    _adjust_extension_width = 1.85
                End If
            End If

            ' A feeder pair lists side Two circuits after side One, so a side Two way is found at
            ' i plus the way count.
            Dim _pair As Boolean = _ms IsNot Nothing AndAlso TypeOf _ms.Internal Is FeederPair AndAlso TypeOf _ms.Internal IsNot MultiPowerSource AndAlso TypeOf _ms.Internal IsNot PowerSource

            For i = 0 To _number_ways - 1
                _device = _extensions(i)

                Dim _additional_extension_allowed As Boolean = False
                If TypeOf Me.ref.Group Is CircuitOM Then
                    Dim db As DistributionBoard = TryCast(CType(Me.ref.Group, CircuitOM).TreeNode, DistributionBoard)
                    If db IsNot Nothing AndAlso Not db.isSwitchboard Then

                        ' For element-data or split-phase boards, a way whose circuit is
                        ' phase-to-phase and whose next slot is empty gets its next label replaced
                        ' by a neutral label that keeps the old visibility, colour and text.
                        If db.type = Tree.TreeNode.EnumTreeNodeType.element_data OrElse db.IsSplitPhase Then
                            'Only for rcd's Phases should be avoided
                            Try 'this try catch is so that if something goes wrong with index it only affects the centering of ph ph label
                                Dim _global_index As Int32 = i
                                If TypeOf Me.ref.Group Is LeveledOM AndAlso TypeOf Me Is LowerLeveledFeeder Then
                                    _global_index = CType(Me.ref.Group, LeveledOM)._fetch_index_global(CType(Me, LowerLeveledFeeder), i)
                                ElseIf _pair AndAlso _side = FeederSide.Two Then
                                    _global_index = i + _number_ways
                                End If
                                If _ms.Circuits.ActualStore.Length > _global_index + 1 _
                                    AndAlso _ms.Circuits.ActualStore(_global_index) IsNot Nothing _
                                    AndAlso _ms.Circuits.ActualStore(_global_index + 1) Is Nothing _
                                    AndAlso CType(_ms.Circuits.ActualStore(_global_index).TreeNode, DistributionBoard).IsPhPh _
                                    AndAlso Me.Ways(_side).shapes.Count > i + 1 Then

                                    Dim previous_vd_label As LabelRectangle = CType(Me.Ways(_side).shapes(i + 1), LabelRectangle)
                                    Dim next_vd_label As New LabelRectangleNeutral(_side)

                                    next_vd_label.visibility = previous_vd_label.visibility
                                    next_vd_label._pen_vdcolor = CType(previous_vd_label._pen_vdcolor.Clone, vdColor)
                                    next_vd_label._apply_label_one(previous_vd_label.label_text, True)

                                    Me.Ways(_side).shapes(i + 1) = next_vd_label

                                End If
                            Catch ex As Exception

                            End Try

                        End If
                    End If
                End If

                ' Fixed-breadth branch: the condition reads as (small three-phase and floating
                ' load) or empty way or motor starter.
                If Not TypeOf _device Is ExtensionBoard Then
                    If _small_three_phase AndAlso TypeOf _device Is FloatingLoad OrElse (_device Is Nothing OrElse TypeOf _device Is MotorStarter OrElse _additional_extension_allowed) Then

                        ' Hidden ways are skipped before anything is set, so their breadth stays 0
                        ' and the last-way flags are untouched.
                        If Me.Ways(_side).shapes(i).visibility <> vdFigure.VisibilityEnum.Visible Then
                            Continue For
                        End If

                        If ref IsNot Nothing Then
                            Dim _global_index As Int32 = i

                            ' In a small three-phase group a three-phase circuit starts a run: its
                            ' way gets full breadth, and the next empty ways get multiplier 0. Way
                            ' 0 three-phase then ways 1 and 2 empty gives S, 0, 0; after the
                            ' second empty way the counter resets to -1 and the multiplier returns
                            ' to 1.
                            If _small_three_phase Then

                                If TypeOf Me.ref.Group Is LeveledOM AndAlso TypeOf Me Is LowerLeveledFeeder Then
                                    _global_index = CType(Me.ref.Group, LeveledOM)._fetch_index_global(CType(Me, LowerLeveledFeeder), i)
                                End If

                                If _ms._circuit(_global_index) IsNot Nothing Then

                                    If _ms._circuit(_global_index).Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                                        Dim _allow_multiplier As Boolean = True

                                        ' For a feeder pair the run only starts when the matching
                                        ' side Two circuit is also three-phase.
                                        If _pair Then
                                            _allow_multiplier = False
                                            Dim _next_single As CircuitOM = _ms._circuit(i + _number_ways)

                                            If _next_single IsNot Nothing AndAlso _next_single.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                                                _allow_multiplier = True
                                            End If
                                        End If
                                        If _allow_multiplier Then
                                            _multiplier = 1
                                            _start_index_multiplier = 0
                                        End If
                                    Else
                                        _multiplier = 1
                                    End If
                                ElseIf _start_index_multiplier >= 0 Then
                                    _start_index_multiplier += 1
                                    _multiplier = 0
                                End If
                            Else
                                _multiplier = 1
                            End If
                        End If

                        _breadth += _final_circuit_standard_breadth * _multiplier * _adjust_extension_width
                        _breadths(i) = _final_circuit_standard_breadth * _multiplier * _adjust_extension_width
                        _dynamic_breadth = True

                        If _start_index_multiplier = 2 Then
                            _start_index_multiplier = -1
                            _multiplier = 1
                        End If

                        Continue For
                    End If
                End If

                ' Reaching here means the way holds a device that must be measured, so the
                ' end-of-loop trim below applies to it.
                _dynamic_breadth = False


                ' Set for every measured device, not only transformers; it marks that at least one
                ' way went through _generate_extension_breadth.
                _last_is_transformer = True
                _last_index = i
                _last_phase = CType(_device.ref.Phase, ElectricalOMCommon.Elements.Phase)
                Call _generate_extension_breadth(i, _device, _breadths, _breadth, _func_get_breadth)

                _last_device = _device

            Next

            ' Small three-phase groups clear breadth left on empty ways that a three-phase circuit
            ' already covers, taking it off the total too.
            If _small_three_phase Then
                If TypeOf _ms Is SwitchBoardOM Then
                    For j = 0 To _number_ways - 1
                        ' On a switchboard, an empty way with breadth followed by two more such
                        ' ways keeps its own breadth; the next two are zeroed and skipped.
                        If _ms._circuit(j) Is Nothing AndAlso _breadths(j) > 0 Then 'if this feeder without an extension is already occupying the spot it means we removed it from container not because feeder is not served but because it is single phase and there is a connection on second feeder
                            If j + 2 < _number_ways AndAlso _breadths(j + 1) > 0 AndAlso _ms._circuit(j + 1) Is Nothing AndAlso _breadths(j + 2) > 0 AndAlso _ms._circuit(j + 2) Is Nothing Then
                                _breadth -= _breadths(j + 1)
                                _breadths(j + 1) = 0
                                _breadth -= _breadths(j + 2)
                                _breadths(j + 2) = 0
                                j += 2
                            End If

                        End If

                    Next
                ElseIf CType(_ms, CircuitOM).TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then 'others than three phase feeders were added with full three width and should be trimmed
                    ' On a final-circuit board of kind below 100, a spare node occupied by a
                    ' three-phase switchboard has the two following ways zeroed, plus the matching
                    ' side Two ways for a feeder pair.
                    Dim _db As DistributionBoard = CType(CType(_ms, CircuitOM).TreeNode, DistributionBoard)
                    If _db.kind < 100 AndAlso Not _db.isSwitchboard Then
                        For j = 0 To _number_ways - 1
                            If _ms._circuit(j) Is Nothing AndAlso _breadths(j) > 0 Then 'if this feeder without an extension is already occupying the spot it means we removed it from container not because feeder is not served but because it is single phase and there is a connection on second feeder
                                Dim _node_index As Int32 = _ms._find_node_index_from_real_index(j, Nothing)

                                If _db.Nodes.Count > _node_index _
                                    AndAlso _db.Nodes.Item(_node_index).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare _
                                    AndAlso CType(_db.Nodes.Item(_node_index), ElectricalOMCommon.spare).OccupiedBySwitchboard _
                                    AndAlso CType(CType(_db.Nodes.Item(_node_index), ElectricalOMCommon.spare).Switchboard, SwitchBoardOM).Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then

                                    Dim _allow_multiplier As Boolean = True

                                    If _pair Then
                                        _allow_multiplier = False
                                        If _ms._circuit(j + _number_ways) IsNot Nothing AndAlso _ms._circuit(j + _number_ways).Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                                            _allow_multiplier = True
                                        End If
                                    End If


                                    If _allow_multiplier Then
                                        If j + 2 < _number_ways Then
                                            _breadth -= _breadths(j + 1)
                                            _breadths(j + 1) = 0
                                            _breadth -= _breadths(j + 2)
                                            _breadths(j + 2) = 0
                                            j += 2
                                        End If
                                        If _pair AndAlso j + _number_ways + 2 < 2 * _number_ways Then
                                            _breadth -= _breadths(j + _number_ways + 1)
                                            _breadths(j + _number_ways + 1) = 0
                                            _breadth -= _breadths(j + _number_ways + 2)
                                            _breadths(j + _number_ways + 2) = 0
                                            j += 2
                                        End If

                                    End If
                                End If
                            End If

                        Next
                    End If
                End If
            End If

            Dim _resize As Boolean = True

            ' When the last counted way was measured (or is a three-phase device starting three
            ' ways from the end), its trailing padding and half label extent are removed and the
            ' label allowance below is not applied.
            If _last_is_transformer Then
                If Not _dynamic_breadth OrElse (_last_phase = ElectricalOMCommon.Elements.Phase.L1L2L3 AndAlso _last_index = _number_ways - 3) Then
                    _breadth -= _padding
                    If TypeOf _last_device Is MultiPowerSource Then
                        Dim _mps As MultiPowerSource = CType(_last_device, MultiPowerSource)
                        Dim _supplies As CircuitOM() = _mps.ref.Group.Supplies.Store

                        Dim _has_single_sources As Boolean = Array.FindAll(_supplies, Function(_circuit As CircuitOM) TypeOf _circuit Is SingleSourceOM).Count > 0

                        If _has_single_sources Then
                            _breadth -= _max_single_source_label_extent(_last_phase) / 2
                        End If
                    End If

                    _resize = False
                End If
            End If

            ' The total never drops below one standard breadth, and a clamped total skips the
            ' label allowance.
            If _breadth < _minimum_breadth Then
                _resize = False
                _breadth = _minimum_breadth
            End If

            ' The label allowance is S - W; with S = 10 and W = 4 the total shrinks by 6.
            If _resize Then
                'account for label

                Dim _label_adjust As Double = _final_circuit_standard_breadth - _way_width

                _breadth -= _label_adjust
            End If

            ' Only the device in way 0 decides the initial shift, since it is the one that can
            ' reach past the feeder's left edge.
            Dim f As BaseShape = _extensions(0)

            _initial_adjustment = _adjustment_from_device(f, _func_get_breadth)


            _last_calculated_breadth = _breadth
            _last_calculated_breadths = _breadths

            Return _breadth
        End Function

        ''' <summary>
        ''' Wraps the internal calculation for the current extensions and converts its Object result
        ''' to Double.
        ''' </summary>
        Protected Overridable Function _calculate_required_breadth(ByRef _breadths As Double(), ByRef _initial_adjustment As Double, Optional side As FeederSide = FeederSide.One) As Double
            Return CDbl(_calculate_required_breadth_internal(_breadths, _initial_adjustment, _extensions, side))
        End Function

        Public ReadOnly Property Breadths As Double()
            Get
                Return _last_calculated_breadths
            End Get
        End Property

        Public ReadOnly Property Breadth As Double
            Get
                Return _last_calculated_breadth
            End Get
        End Property

        ''' <summary>
        ''' Places the way rectangles left to right starting at the source box origin plus
        ''' _adjustment. Each visible way is sized to the way width and effective height and shifted
        ''' by its breadth. A way with breadth 0 shares the position of the way before it, so a run
        ''' of three ways sits in one spot.
        ''' </summary>
        Public Overridable Overloads Sub _draw_ways(_r As Algo.Relative, _ways As Collection, sourcebox As Box, breadths As Double(), _way_width As Double, _reversed As Boolean, Optional _adjustment As Double = 0, Optional _number_of_tap_modules As UInt32 = 0)
            Dim number_of_ways As UInt32

            ' A positive tap-module count limits how many ways are placed; otherwise every shape
            ' in the collection is.
            If _number_of_tap_modules > 0 Then
                number_of_ways = _number_of_tap_modules
            Else
                number_of_ways = CType(_ways.shapes.Count, UInt32)
            End If

            Dim gr As Algo.Horizontal = Algo._horizontal

            Dim _eff_height = _get_way_height()

            Dim wdth As gPoint = gr.DynamicPoint(sourcebox)

            Dim _ps0 As gPoint = _r.OriginPoint(sourcebox)
            _ps0 = _ps0 + gr._orig(sourcebox)


            Dim i As Int32 = 1
            Dim _ps00 As gPoint = CType(_ps0.Clone, gPoint)

            _ps0.x += (i * _adjustment)


            Dim _rect As Rectangle
            Dim _ptr As Box
            Dim q As Int32

            Dim new_rect As Rectangle

            For j = 0 To number_of_ways - 1
                new_rect = CType(_ways.shapes(j), Rectangle)

                ' Hidden ways still advance the cursor by their breadth, keeping later ways in
                ' their columns.
                If new_rect.visibility = vdFigure.VisibilityEnum.Invisible Then
                    _ps0 = _ps0 + New gPoint(breadths(j) * i, 0, 0)
                    Continue For
                End If

                ' Worked through breadths 10, 0, 0, 18: way 0 sits at x and the cursor moves to
                ' x+10; way 1 steps back 10 and copies way 0's origin; way 2 copies way 1 and the
                ' cursor returns to x+10; way 3 sits at x+10.
                If j > 0 Then
                    If breadths(j) = 0 Then
                        _ps0 = _ps0 - New gPoint(breadths(j - 1) * i, 0, 0)
                    End If
                End If

                _rect = new_rect
                q += 1

                new_rect.Width = _way_width * i
                new_rect.Height = _eff_height

                new_rect.Origin = _ps0
                _ptr = new_rect._BoxQ
                ' Only ways with width get the relative offset; a zero-width way takes the
                ' previous shape's origin directly.
                If breadths(j) > 0 Then
                    new_rect.Origin += (0 * _r._anti_rel(_ptr) / 1.0 + _r.RelativePoint(_ptr) / 1.0)
                ElseIf j > 0 Then
                    new_rect.Origin = CType(_ways.shapes(j - 1).Origin.Clone, gPoint)
                End If

                new_rect.Update()

                If breadths(j) > 0 Then
                    _ps0 = _ps0 + New gPoint(breadths(j) * i, 0, 0)
                ElseIf j > 1 AndAlso breadths(j - 1) = 0 AndAlso breadths(j - 2) > 0 Then
                    _ps0 = _ps0 + New gPoint(breadths(j - 2) * i, 0, 0)
                End If
            Next

            ' A single drawn way with no tap modules is centred in the source box, measured from
            ' the start before the adjustment was added.
            If q = 1 AndAlso _number_of_tap_modules = 0 Then
                _rect.Origin.x = _ps00.x + i * (wdth.x - _way_width) / 2
                _rect.Update()
            End If
        End Sub

        ''' <summary>
        ''' Builds a fresh breadth array, one entry per way, and fills it. When the total is under
        ''' the minimum extent, half the shortfall is returned as an adjustment that centres the
        ''' ways; for extent 50 and total 38 that is 6. Otherwise _adjustment is not written.
        ''' </summary>
        Protected Overridable Sub _breadth_and_adjustment(ByRef _breadth As Double, ByRef _breadths As Double(), ByRef _adjustment As Double, ByRef _initial_adjustment As Double, _side As FeederSide)
            Call _check_undo()

            _breadths = CType(Array.CreateInstance(GetType(Double), _number_ways), Double())


            _breadth = _calculate_required_breadth(_breadths, _initial_adjustment, _side)


            If _breadth < _minimum_extent Then
                _adjustment = (_minimum_extent - _breadth) / 2
            End If
        End Sub

        ''' <summary>
        ''' Resizes the feeder to its required breadth without redrawing. It only runs when the way
        ''' collection holds exactly one shape per way, since the calculation indexes those shapes
        ''' by way number.
        ''' </summary>
        Protected Sub _grow_to_breadth()
            Dim _breadth As Double
            Dim _adjustment As Double
            Dim _initial_adjustment As Double
            Dim _breadths As Double()

            If _ways.shapes.Count = _number_ways Then

                Call _breadth_and_adjustment(_breadth, _breadths, _adjustment, _initial_adjustment, FeederSide.One)

                Call Me._resize(_breadth)
            End If
        End Sub

        ''' <summary>
        ''' The way shapes are rebuilt and their visibility set before breadths are computed,
        ''' because hidden ways get no breadth. The feeder is then resized and the ways placed with
        ''' the centring shift, the first device's left reach and half the extra width applied.
        ''' Labels are applied last, on the final positions.
        ''' </summary>
        Public Overridable Sub _draw_ways_internal(Optional side As FeederSide = FeederSide.One)
            Call _check_undo()

            Call Me._unhook_shapes()
            Call _ways._remove_figure()
            _collection_from_existing(_ways, side)
            _set_way_visibility(side)

            Call Me._hook_shapes()

            Dim _breadth As Double
            Dim _adjustment As Double
            Dim _initial_adjustment As Double
            Dim _breadths As Double()

            Call _breadth_and_adjustment(_breadth, _breadths, _adjustment, _initial_adjustment, side)

            Call Me._resize(_breadth)

            ' With a standard breadth of 0 the ways are left where the rebuild put them.
            If _final_circuit_standard_breadth <> 0 Then
                Me._draw_ways(CType(Algo._bottom, Algo.Relative), _ways, _bounding_box, _breadths, _way_width, Me.Reversed, _adjustment + _initial_adjustment + _width_extra_applied / 2, 0)
            End If

            Call Me._label_ways(side)
            _preparations()
        End Sub

        Public Overrides Sub _draw_ways(Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._draw_ways
            Call _check_undo()
            Call Me._draw_ways_internal(side)
        End Sub

        ''' <summary>
        ''' Moves the cable into the collapsed array so it is no longer drawn; the slot holds it in
        ''' exactly one of the two arrays.
        ''' </summary>
        Protected Overridable Sub _collapse_extensions_internal(idx As UInt16, Optional side As FeederSide = FeederSide.One)
            Call _check_undo()
            _extension_cables_collapsed(idx) = _extension_cables(idx)
            _extension_cables(idx) = Nothing
        End Sub

        ''' <summary>
        ''' Moves the parked cable back so drawing and explode see it again; the collapsed slot is
        ''' cleared.
        ''' </summary>
        Protected Overridable Sub _expand_extensions_internal(idx As UInt16, Optional side As FeederSide = FeederSide.One)
            Call _check_undo()
            _extension_cables(idx) = _extension_cables_collapsed(idx)
            _extension_cables_collapsed(idx) = Nothing
        End Sub

        ''' <summary>
        ''' The base feeder collapses the way first, then its cable is parked.
        ''' </summary>
        Public Overrides Sub _collapse(idx As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._collapse
            Call _check_undo()
            MyBase._collapse(idx, side)
            Call _collapse_extensions_internal(idx, side)
        End Sub

        Public Overrides Sub _expand(idx As UInt16, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._expand
            Call _check_undo()
            MyBase._expand(idx, side)

            Call _expand_extensions_internal(idx, side)
        End Sub

        ''' <summary>
        ''' Shrinks or grows all three arrays to u entries together, keeping existing slots, so they
        ''' stay the same length as the way count.
        ''' </summary>
        Public Overrides Sub _resize(u As UInt32, Optional side As FeederSide = FeederSide.One)
            Call _check_undo()
            Call MyBase._resize(u, side)
            ReDim Preserve _extensions(u - 1)
            ReDim Preserve _extension_cables(u - 1)
            ReDim Preserve _extension_cables_collapsed(u - 1)
        End Sub

#End Region

        ''' <summary>
        ''' Adds each expanded cable to the entity list after binding it to this feeder's document
        ''' and giving it a copy of the feeder's pen colour; collapsed cables are left out.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            Call MyBase.FillShapeEntities(entities)
            Dim _cable As PolyLine
            For i = 0 To _number_ways - 1
                _cable = _extension_cables(i)
                If _cable IsNot Nothing Then
                    _cable.SetUnRegisterDocument(Me.Document)

                    _cable.setDocumentDefaults()
                    _cable.PenColor = CType(_pen_vdcolor.Clone, vdColor)
                    entities.Add(_cable)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Cables are exploded first and the base feeder's figures are appended after them;
        ''' collapsed cables are left out.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim ents As New vdEntities
            ents.SetUnRegisterDocument(Me.Document)

            Dim _cable As PolyLine
            For i = 0 To _number_ways - 1
                _cable = _extension_cables(i)
                If _cable IsNot Nothing Then
                    Call _explode_figure(_cable, ents)
                End If
            Next

            For Each _figure As vdFigure In MyBase.Explode()
                ents.Add(_figure)
            Next

            Return ents
        End Function

        ''' <summary>
        ''' Marks the cables of both arrays with the same deleted flag as the feeder, so collapsed
        ''' cables follow deletion and undelete too.
        ''' </summary>
        Protected Overrides Sub _deleted_internal(_deleted As Boolean)
            Call MyBase._deleted_internal(_deleted)

            Dim _figure As PolyLine

            For i = 0 To _extension_cables.Length - 1
                _figure = _extension_cables(i)
                If _figure IsNot Nothing Then
                    _figure.Deleted = _deleted
                End If
            Next

            For i = 0 To _extension_cables_collapsed.Length - 1
                _figure = _extension_cables_collapsed(i)
                If _figure IsNot Nothing Then
                    _figure.Deleted = _deleted
                End If
            Next
        End Sub

    End Class

End Namespace
