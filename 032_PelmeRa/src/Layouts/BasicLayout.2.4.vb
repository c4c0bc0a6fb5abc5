Imports PelmeRa.DeviceModule
Imports PelmeRa.Graphics
Imports PelmeRa.Groups
Imports PelmeRa.Layout.Menu
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.Schematics
Imports PelmeRa.Serialization
Imports PelmeRa.VDFTypes
Imports PelmeRa.Internals
Imports MiviTro.Geometry
Imports PelmeRa.VDF
Imports MiviTro.Serialize
Imports PelmeRa.Schematics.SelectionCase
Imports PelmeRa.Layout
Imports System.Runtime.Serialization
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.SwitchBoards
Imports PelmeRa.VDFTypes.Serialization

Namespace Layouts
    <Serializable()> Public MustInherit Partial Class BasicLayout(Of SourceType As {Class, FeederOM, New}) : Inherits BasicGroup(Of SourceType) : Implements LayoutOM, ISerializable

        Protected Overridable Sub _default_padding_internal()
            _way_width = 1.5
            _final_circuit_standard_breadth = 4
            fpx = 1.5
            fpy = 1.5
        End Sub

        Protected Overridable Sub _default_padding() Implements LayoutOM._default_padding
            ' Overrides of _default_padding can call this to keep the way width and final-circuit
            ' spacing while setting their own outer padding.
            _default_padding_internal()
            px = 5.5
            py = 5.5
        End Sub

        Public Overridable Sub _Defaults() Implements LayoutOM._Defaults
            _connect_handlers()
            ' The layout starts with the pre-apply handler. Coordinate changes, deserialization
            ' and undo mirroring replace it with the relayout handler.
            _prelayout_handler_after = AddressOf _pre_apply_layout_handler
            _default_padding()
            ' The padding dictionary starts empty, so no conductor has a custom offset until one
            ' is set.
            _conductor_padding = New Dictionary(Of PaddingKey, gPoint)()
        End Sub

        Public Overridable ReadOnly Property SwitchboardspX As Double Implements LayoutOM.SwitchboardspX
            Get
                Return switchboards_pX
            End Get
        End Property

        Public Overridable ReadOnly Property SwitchboardspY As Double Implements LayoutOM.SwitchboardspY
            Get
                Return switchboards_pY
            End Get
        End Property

        Public ReadOnly Property ModulespX As Double Implements LayoutOM.ModulespX
            Get
                Return modules_pX
            End Get
        End Property

        Public ReadOnly Property ModulespY As Double Implements LayoutOM.ModulespY
            Get
                Return modules_pY
            End Get
        End Property

        ''' <summary>
        ''' The deserialization constructor skips _Defaults. This re-arms the handlers and schedules
        ''' a relayout so the loaded spacing is applied on the next layout pass.
        ''' </summary>
        <OnDeserialized> Public Sub OnDeserializedCallback(ByVal context As StreamingContext)
            _apply_relayout_handler_after()
            _connect_handlers()
        End Sub

        Protected Sub _deserialize_conductor_padding(_gpoints As RootContainer.ExtendedDictionary(Of PaddingKey, String))
            Dim nValues As Integer = _gpoints.Count
            Dim _entry As KeyValuePair(Of PaddingKey, String)
            ' A fresh dictionary replaces any padding that was set before, even when the stored
            ' dictionary is empty.
            _conductor_padding = New Dictionary(Of PaddingKey, gPoint)()
            If nValues > 0 Then
                For Each _entry In _gpoints
                    Dim str As String = _entry.Value
                    ' A Nothing value leaves its key out of the dictionary rather than storing an
                    ' empty point.
                    If Not IsNothing(str) Then
                        _conductor_padding(_entry.Key) = _deserialize_gpoint(str)
                    End If
                Next
            End If
            ' Unsubscribing here makes the rebuild run once. Without it, a later raise of the
            ' event would replace the padding dictionary again.
            RemoveHandler _gpoints._deserialized_event, AddressOf _deserialize_conductor_padding
        End Sub

        Protected Function _serialize_conductor_padding() As Dictionary(Of PaddingKey, String)
            Dim n As gPoint
            Dim res As New RootContainer.ExtendedDictionary(Of PaddingKey, String)()
            For Each _entry In _conductor_padding
                n = _entry.Value
                res(_entry.Key) = _serialize_gpoint(n)
            Next
            Return res
        End Function

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            Dim item As SerializationEntry
            ' Only names present in the stream are read. A field whose name is absent keeps
            ' whatever value it had after base construction, because _Defaults is not called on
            ' this path.
            For Each item In info
                If item.Name = "_way_width" Then
                    _way_width = info.GetValue("_way_width", GetType(Double))
                ElseIf item.Name = "_final_circuit_standard_breadth" Then
                    _final_circuit_standard_breadth = info.GetValue("_final_circuit_standard_breadth", GetType(Double))
                ElseIf item.Name = "px" Then
                    px = info.GetValue("px", GetType(Double))
                ElseIf item.Name = "py" Then
                    py = info.GetValue("py", GetType(Double))
                ElseIf item.Name = "fpx" Then
                    fpx = info.GetValue("fpx", GetType(Double))
                ElseIf item.Name = "fpy" Then
                    fpy = info.GetValue("fpy", GetType(Double))
                ElseIf item.Name = "switchboards_pX" Then
                    switchboards_pX = info.GetValue("switchboards_pX", GetType(Double))
                ElseIf item.Name = "switchboards_pY" Then
                    switchboards_pY = info.GetValue("switchboards_pY", GetType(Double))
                ElseIf item.Name = "modules_pX" Then
                    modules_pX = info.GetValue("modules_pX", GetType(Double))
                ElseIf item.Name = "modules_pY" Then
                    modules_pY = info.GetValue("modules_pY", GetType(Double))
                ElseIf item.Name = "lowerModules_pX" Then
                    lowerModules_pX = info.GetValue("lowerModules_pX", GetType(Double))
                ElseIf item.Name = "lowerModules_pY" Then
                    lowerModules_pY = info.GetValue("lowerModules_pY", GetType(Double))
                ElseIf item.Name = "_compacted_mode" Then
                    _compacted_mode = info.GetValue("_compacted_mode", GetType(Boolean))
                ElseIf item.Name = "_last_layout_padding" Then
                    _last_layout_padding = info.GetValue("_last_layout_padding", GetType(Double))
                ElseIf item.Name = "_conductor_padding" Then
                    Dim _gpoints As RootContainer.ExtendedDictionary(Of PaddingKey, String) = info.GetValue("_conductor_padding", GetType(RootContainer.ExtendedDictionary(Of PaddingKey, String)))
                    ' Subscribing before the check at the next line means neither ordering of
                    ' deserialization is missed.
                    AddHandler _gpoints._deserialized_event, AddressOf _deserialize_conductor_padding
                    ' If the dictionary finished deserializing before this constructor ran, its
                    ' event has already fired and the handler would never run, so the padding is
                    ' rebuilt directly here.
                    If _gpoints._deserialized Then _deserialize_conductor_padding(_gpoints)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Every key written here must match a branch in the deserialization constructor exactly.
        ''' String comparison is case-sensitive, so "px" must stay lowercase on both sides, even
        ''' though pX and px name the same member in Visual Basic.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            info.AddValue("_way_width", _way_width)
            info.AddValue("_final_circuit_standard_breadth", _final_circuit_standard_breadth)
            info.AddValue("px", pX)
            info.AddValue("py", pY)
            info.AddValue("fpx", fpx)
            info.AddValue("fpy", fpy)
            info.AddValue("switchboards_pX", switchboards_pX)
            info.AddValue("switchboards_pY", switchboards_pY)
            info.AddValue("modules_pX", modules_pX)
            info.AddValue("modules_pY", modules_pY)
            info.AddValue("lowerModules_pX", lowerModules_pX)
            info.AddValue("lowerModules_pY", lowerModules_pY)
            ' Padding points are stored as strings through _serialize_gpoint. They are read back
            ' through _deserialize_gpoint, so the two formats must stay in step.
            info.AddValue("_conductor_padding", _serialize_conductor_padding())
            info.AddValue("_compacted_mode", _compacted_mode)
            info.AddValue("_last_layout_padding", _last_layout_padding)
        End Sub

        Public Property WayWidth As Double Implements LayoutOM.WayWidth
            Get
                Return _way_width
            End Get
            Set(value As Double)
                _way_width = value
            End Set
        End Property

        Public Overrides Property coord As IntRef()
            Get
                Return MyBase.coord
            End Get
            Set(value As IntRef())
                ' Any change of coordinates schedules a full relayout rather than applying a
                ' layout immediately.
                MyBase.coord = value
                _apply_relayout_handler_after()
            End Set
        End Property

        Public Overrides Property coord_no_order As IntRef()
            Get
                Return MyBase.coord_no_order
            End Get
            Set(value As IntRef())
                MyBase.coord_no_order = value
                _apply_relayout_handler_after()
            End Set
        End Property

        Public Sub _after_modification(Optional _do_overlapping As Boolean = True) Implements LayoutOM._after_modification
            ' Both conditions are evaluated, so the root container is always obtained. If either
            ' flag suppresses layout, only Update runs and overlapping is not resolved.
            If Not _no_layout_handler_after And Not _obtain_root_container.NoLayoutAfter Then
                AfterModification()
                If _do_overlapping Then _obtain_root_container._overlapping(Me)
            Else
                Update()
            End If
        End Sub

        Protected Sub _apply_relayout_handler_after()
            _prelayout_handler_after = AddressOf Me._apply_relayout
        End Sub

        Public ReadOnly Property SourceWithFinalCircuits As Box
            Get
                Dim res As New Box()
                With res
                    .AddBox(_source.BoundingBox)
                    ' Modules drawn with no graphic representation are left out. With none left,
                    ' the box is the source's bounding box alone.
                    For Each _model_circuit In Atoms.Modules.Where(Function(x) Not x.GraphicRepresentation = PelmeRa.VDFTypes.ModuleGraphicRepresentation.NoModule)
                        .AddBox(_model_circuit.BoundingBox)
                    Next
                End With
                Return res
            End Get
        End Property

        Public Sub New(ByVal Doc As Object)
            MyBase.New(Doc)
            _Defaults()
        End Sub

        Public Sub New()
            MyBase.New()
            _Defaults()
        End Sub

        Protected Sub _default_copy_constructor(cp As BasicLayout(Of SourceType))
            ' Defaults run first, and only the fields below overwrite them. Way width, fpx, fpy,
            ' board and module spacing come from the defaults, and conductor padding starts empty.
            _Defaults()
            _pad_for_copy = cp._pad_for_copy
            ' A source with no reset data leaves _for_reset untouched.
            If Not IsNothing(cp._for_reset) Then
                _for_reset = cp._for_reset.Clone()
            End If
            _compacted_mode = cp._compacted_mode
            px = cp.px
            py = cp.py
        End Sub

        Public Sub New(cp As BasicLayout(Of SourceType))
            MyBase.New(cp)
            _default_copy_constructor(cp)
        End Sub

        Public Sub New(cp As BasicLayout(Of SourceType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            ' An undo copy mirrors every field, including the pending layout handler and the
            ' conductor padding. Other initialization methods get the partial copy.
            If _initialization_method = InitializationMethod.ForUndo Then
                _mirror(cp)
            Else
                _default_copy_constructor(cp)
            End If
        End Sub

        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim cp As BasicLayout(Of SourceType) = DirectCast(_cp, BasicLayout(Of SourceType))
            ' Copying the pending handler lets an undo restore whether the next pass applies or
            ' recomputes the layout.
            _prelayout_handler_after = cp._prelayout_handler_after
            _way_width = cp._way_width
            _final_circuit_standard_breadth = cp._final_circuit_standard_breadth
            pX = cp.pX
            pY = cp.pY
            fpx = cp.fpx
            fpy = cp.fpy
            switchboards_pX = cp.switchboards_pX
            switchboards_pY = cp.switchboards_pY
            modules_pX = cp.modules_pX
            modules_pY = cp.modules_pY
            lowerModules_pX = cp.lowerModules_pX
            lowerModules_pY = cp.lowerModules_pY
            _conductor_padding = cp._copy_conductor_padding_dictionary
            _presentation_mode = cp._presentation_mode
            _presentation_layer = cp._presentation_layer
            _compacted_mode = cp._compacted_mode
            _last_layout_padding = cp._last_layout_padding
        End Sub

        Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            _Defaults()
        End Sub

#Region "Override"
        Protected Overrides Sub _post_db_description_change()
            ' Only labels that affect layout cause work here. In that case an undo point is taken
            ' before the internal update, and layout runs after it.
            If Internal._has_labels_affecting_layout Then
                _check_undo()
                Internal.Update()
                _RunLayout(True)
            End If
        End Sub

        Protected Overrides Sub _post_db_cable_change()
            If Internal._has_labels_affecting_layout Then
                _check_undo()
                Internal.Update()
                _RunLayout(True)
            End If
        End Sub

#Region "Tether and untether capabilities"

        ''' <summary>
        ''' Paging the circuit must come first, so the padding adjustment and the layout see the way
        ''' already freed.
        ''' </summary>
        Public Sub _do_the_untether(_circuit As CircuitOM) Implements LayoutOM._do_the_untether
            _PageCircuitInternal(_circuit)
            _padding_adjustment_handler()
            AfterModification()
        End Sub

        Public Sub _do_the_tether(_circuit As CircuitOM) Implements LayoutOM._do_the_tether
            _RestoreCircuitInternal(_circuit)
            _padding_adjustment_handler()
            AfterModification()
        End Sub

#End Region

        Public Function _has_conductor() As Boolean Implements LayoutOM._has_conductor
            Return Internal._has_conductor
        End Function

        Protected Overridable Sub _post_modify_conductor_op()
            Internal.Update()
            Update()
        End Sub

        Protected Overridable Function _condition_conductors_on_separate_pages()
            ' Conductors are handled separately only when this layout sits in a group that lies on
            ' a different layer.
            Return Not Orphaned AndAlso Not _effective_group() Is Nothing AndAlso Not DirectCast(_effective_group(), BaseOM).Layer Is Layer
        End Function

        Protected Overridable Sub _handle_conductors_on_separate_pages_internal(_hide_conductor As Boolean)
            Dim _lay As LayoutOM = _effective_group()
            If Not _lay Is Nothing Then
                If _hide_conductor Then
                    ' The group addresses this layout by its index among its members.
                    _lay._hide_conductor_on_separate_page(_lay._index_of(Me))
                Else
                    _lay._show_conductor_on_separate_page(_lay._index_of(Me))
                End If
            End If
        End Sub

        Protected Overridable Sub _handle_conductors_on_separate_pages(_hide_conductor As Boolean)
            If _condition_conductors_on_separate_pages() Then
                _handle_conductors_on_separate_pages_internal(_hide_conductor)
            End If
        End Sub

        Protected Overridable Sub _HideConductor(Optional _no_layout As Boolean = False)
            ' The undo point is taken before the conductor changes. _no_layout lets a caller
            ' change several conductors and lay out once.
            _check_undo()
            Source.HideIncomerConductor()
            _handle_conductors_on_separate_pages(True)
            _post_modify_conductor_op()
            If Not _no_layout Then RaiseNeedLayout()
        End Sub

        Protected Overridable Sub _ShowConductor(Optional _no_layout As Boolean = False)
            _check_undo()
            Source.ShowIncomerConductor()
            _handle_conductors_on_separate_pages(False)
            _post_modify_conductor_op()
            If Not _no_layout Then RaiseNeedLayout()
        End Sub

        Public Overridable Sub ShowConductor() Implements LayoutOM.ShowConductor
            _ShowConductor()
        End Sub

        Public Overridable Sub HideConductor() Implements LayoutOM.HideConductor
            _HideConductor()
        End Sub

        Public Function _has_empty_ways_visible()
            Dim _circuit As CircuitOM
            Dim champ = _position_information()
            For _resfor As Integer = 0 To champ.Count - 1
                Dim firstchamp = champ.Item(_resfor)
                _circuit = firstchamp._circuit
                If Not _circuit Is Nothing Then
                    ' A circuit that is not single phase takes three consecutive ways. Adding 2
                    ' here plus the loop step of 1 skips them: a circuit at index 4 makes index 7
                    ' the next one checked.
                    If Not _single_phase(_circuit.Phase) Then
                        _resfor = _resfor + 2
                    End If
                Else
                    Dim _internal_element_index = _internal_index(firstchamp._index)
                    Dim _fir_side = _side(firstchamp._index)
                    If Internal._way_visible(_internal_element_index, _fir_side) Then Return True
                End If
            Next
        End Function
#End Region

        Public Overridable Sub MoveDeviceLabelAt(_grip_selection As Object(), _cursor_pos As gPoint) Implements LayoutOM.MoveDeviceLabelAt
            ' In a grip selection, element 1 is the way position and element 2 is the label.
            ' Element 0 is not read here.
            MoveDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos)
        End Sub

        Public Overridable Sub MoveExternalDeviceLabelAt(_grip_selection As Object(), _cursor_pos As gPoint) Implements LayoutOM.MoveExternalDeviceLabelAt
            MoveExternalDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos)
        End Sub

        Public Overridable Function DeviceLabelLocation(_grip_selection As Object()) Implements LayoutOM.DeviceLabelLocation
            ' The way position is split into the internal element index and the feeder side it
            ' falls on.
            Dim _internal_element_index As UInteger = _internal_index(_grip_selection(1))
            Dim _fir_side As FeederSide = _side(_grip_selection(1))
            Return Internal._device_label_location(_internal_element_index, _grip_selection(2), _fir_side)
        End Function

        Public Overridable Function ExternalDeviceLabelLocation(_grip_selection As Object()) Implements LayoutOM.ExternalDeviceLabelLocation
            Dim _internal_element_index As UInteger = _internal_index(_grip_selection(1))
            Dim _fir_side As FeederSide = _side(_grip_selection(1))
            Return Internal._external_device_label_location(_internal_element_index, _grip_selection(2), _fir_side)
        End Function

        Public Sub _draw_conductors_manual_mode() Implements LayoutOM._draw_conductors_manual_mode
            ' This flag guards against re-entry. Drawing a conductor may call back into this
            ' method, and the nested call then does nothing.
            If Not _drawing_conductors_manual_mode Then
                _drawing_conductors_manual_mode = True
                Dim pos_info = _position_information()
                For Each _pos_info In pos_info
                    Dim _layout_circuit = TryCast(_pos_info._circuit, LayoutOM)
                    If (Not _layout_circuit Is Nothing AndAlso _pos_info._circuit.IsManualMode) _
                        Or (Not TryCast(_layout_circuit, SwitchBoardOM) Is Nothing) Then
                        _pos_info._circuit.RaiseDrawConductor()
                    End If
                Next
                _drawing_conductors_manual_mode = False
            End If
        End Sub

        Protected Overridable Sub _layout_dependents_internal(who As CircuitOM, Optional _same_orientation As Boolean = True)
            ' A plain circuit is placed with this layout's ECS matrix on side One, or side Two
            ' when mirrored. A nested layout instead has its orientation matched. Both then
            ' receive the resulting orientation.
            If TryCast(who, LayoutOM) Is Nothing Then
                Dim _fire As FeederSide = FeederSide.One
                If Not _same_orientation Then
                    _fire = FeederSide.Two
                End If
                who.LayoutDependentFigure(Internal.ECSMatrix, _fire)
            Else
                _make_orientation_same(who, Not _same_orientation)
            End If
            Dim _orientation As Algo.Relative
            If _same_orientation Then
                _orientation = Orientation
            Else
                _orientation = Algo._mirror(Orientation)
            End If
            who.LayoutDependentReceiver(_orientation)
        End Sub

        Protected Overridable Sub _layout_dependents() Implements LayoutOM._layout_dependents
            For _i As Integer = 0 To Atoms.Length - 1
                Dim _element = _circuit(_i)
                If Not _element Is Nothing Then
                    _layout_dependents_internal(_element)
                End If
            Next
        End Sub

        Public Overridable Sub _clear_empty_modules() Implements LayoutOM._clear_empty_modules
            For _i As Integer = 0 To Atoms.Length - 1
                Dim _element = _circuit_extended(_i)
                If Not _element Is Nothing Then
                    Dim _phase As Phase = _element.Phase
                    ' Only phases other than NoPhase, Single and Three skip the next two ways, so
                    ' a three-phase element here advances one way like a single-phase one.
                    If Not (_phase = Phase.NoPhase Or _phase = Phase.Single Or _phase = Phase.Three) Then
                        _i = _i + 2
                    End If
                Else
                    Dim _internal_element_index As Integer = _internal_index(_i)
                    Dim _part As FeederSide = _side(_i)
                    ' A way with no circuit loses every device on that side.
                    Internal._remove_all_devices(_internal_element_index, _part)
                End If
            Next
        End Sub

        Public Function BusBarFromPhase()
            Dim _bus As CircuitOM
            ' Only Phase.Three gets a three-phase busbar. Every other phase, NoPhase included,
            ' gets a single-phase one. The board's phase is then copied onto it.
            If Phase = Phase.Three Then
                _bus = New _3PhBusBar("distribution_board_h15_")
            Else
                _bus = New _1PhBusBar("distribution_board_h15_")
            End If
            _bus.Phase = Phase
            Return _bus
        End Function

        Public Function DinRailFromPhase()
            Dim _din As CircuitOM
            ' The rail follows the same rule as the busbar: three-phase only for Phase.Three.
            If Phase = Phase.Three Then
                _din = New _3PhLeveledRail("distribution_board_h15_")
            Else
                _din = New _1PhLeveledRail("distribution_board_h15_")
            End If
            _din.Phase = Phase
            Return _din
        End Function

    End Class

End Namespace
