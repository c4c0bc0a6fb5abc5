Imports MiviTro.Geometry
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdCollections
Imports ElectricalOMCommon.Tree
Imports System.Runtime.Serialization
Imports Wintellect.PowerCollections
Namespace Layouts
   <Serializable()> Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits BasicGroup(Of SourceType)
      Implements LayoutOM
        Public Overridable Sub _Defaults() Implements Primitives.BaseOM._Defaults
            _connect_handlers()
            _prelayout_handler_after = Function() Nothing
            _default_padding()
            ' Starts with no conductor offsets, so calling _Defaults discards any stored padding.
            _conductor_padding = New DictionaryImplementation(Of PaddingKey, gPoint)
        End Sub
        ''' <summary>
        ''' Gets the x coord
        ''' </summary>
        Public Overridable ReadOnly Property SwitchboardspX As Double
            Get
                Return switchboards_pX
            End Get
        End Property
        ''' <summary>
        ''' Gets the y coord
        ''' </summary>
        Public Overridable ReadOnly Property SwitchboardspY As Double
            Get
                Return switchboards_pY
            End Get
        End Property
        Public ReadOnly Property ModulespX() As Double
            Get
                Return modules_pX
            End Get
        End Property
        Public ReadOnly Property ModulespY() As Double
            Get
                Return modules_pY
            End Get
        End Property
        <OnDeserialized()> _
        Public Sub OnDeserializedCallback(ByVal context As StreamingContext)
            ' The constructor leaves a no-op pre-layout handler, so nothing relays out while the
            ' graph is rebuilt. Relayout is armed only once deserialization completes, and
            ' handlers are connected here because this path never calls _Defaults.
            _apply_relayout_handler_after()
            _connect_handlers()
        End Sub
        Protected Sub _deserialize_conductor_padding(ByVal _gpoints As RootContainer.ExtendedDictionary(Of PaddingKey, String))
            Dim _count As Integer = _gpoints.Count
            ' Replaces any existing offsets, so only keys present in the stream survive.
            _conductor_padding = New DictionaryImplementation(Of PaddingKey, gPoint)
            If _count > 0 Then
                For Each item In _gpoints
                    Dim val = item.Value
                    ' Entries whose stored string is Nothing are dropped rather than turned into a
                    ' point.
                    If Not val Is Nothing Then
                        _conductor_padding(item.Key) = Serialization._deserialize_gpoint(val)
                    End If
                Next
            End If
            ' Unhooks itself so the conversion runs only once per stream, whether it was reached
            ' through the event or the direct call.
            RemoveHandler _gpoints._deserialized_event, AddressOf Me._deserialize_conductor_padding
        End Sub
        Protected Function _serialize_conductor_padding() As Dictionary(Of PaddingKey, String)
            Dim result = New RootContainer.ExtendedDictionary(Of PaddingKey, String)
            For Each item In _conductor_padding
                Dim val = item.Value
                result(item.Key) = Serialization._serialize_gpoint(val)
            Next
            Return result
        End Function
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            _prelayout_handler_after = Function() Nothing
            _ft = AddressOf Algo._ft
            _fl = AddressOf Algo._fl
            _ff = AddressOf Algo._ff
            _fi = AddressOf Algo._fi
            eh = False
            _undergoing_reorientation = False
            Dim _enumerator As SerializationInfoEnumerator = info.GetEnumerator()
            Dim item As SerializationEntry
            ' Walks the entries actually present instead of asking for each name, because
            ' info.GetValue throws for a missing name. A stream lacking a field leaves that field
            ' at its prior value.
            While (_enumerator.MoveNext())
                item = _enumerator.Current
                If (item.Name = "_way_width") Then
                    _way_width = info.GetValue("_way_width", GetType(Double))
                ElseIf (item.Name = "_final_circuit_standard_breadth") Then
                    _final_circuit_standard_breadth = info.GetValue("_final_circuit_standard_breadth", GetType(Double))
                ElseIf (item.Name = "px") Then
                    pX = info.GetValue("px", GetType(Double))
                ElseIf (item.Name = "py") Then
                    pY = info.GetValue("py", GetType(Double))
                ElseIf (item.Name = "fpx") Then
                    fpX = info.GetValue("fpx", GetType(Double))
                ElseIf (item.Name = "fpy") Then
                    fpY = info.GetValue("fpy", GetType(Double))
                ElseIf (item.Name = "switchboards_pX") Then
                    switchboards_pX = info.GetValue("switchboards_pX", GetType(Double))
                ElseIf (item.Name = "switchboards_pY") Then
                    switchboards_pY = info.GetValue("switchboards_pY", GetType(Double))
                ElseIf (item.Name = "modules_pX") Then
                    modules_pX = info.GetValue("modules_pX", GetType(Double))
                ElseIf (item.Name = "modules_pY") Then
                    modules_pY = info.GetValue("modules_pY", GetType(Double))
                ElseIf (item.Name = "lowerModules_pX") Then
                    lowerModules_pX = info.GetValue("lowerModules_pX", GetType(Double))
                ElseIf (item.Name = "lowerModules_pY") Then
                    lowerModules_pY = info.GetValue("lowerModules_pY", GetType(Double))
                ElseIf (item.Name = "_compacted_mode") Then
                    _compacted_mode = info.GetValue("_compacted_mode", GetType(Boolean))
                ElseIf (item.Name = "_last_layout_padding") Then
                    _last_layout_padding = info.GetValue("_last_layout_padding", GetType(Double))
                ElseIf (item.Name = "_conductor_padding") Then
                    Dim _extd As RootContainer.ExtendedDictionary(Of PaddingKey, String) = info.GetValue("_conductor_padding", GetType(RootContainer.ExtendedDictionary(Of PaddingKey, String)))
                    ' The dictionary may still be mid-deserialization here, so conversion is
                    ' deferred to its _deserialized_event; if it is already complete, the
                    ' conversion runs at once instead.
                    AddHandler _extd._deserialized_event, AddressOf Me._deserialize_conductor_padding
                    If _extd._deserialized Then
                        _deserialize_conductor_padding(_extd)
                    End If
                End If
            End While
        End Sub
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("_way_width", _way_width)
            info.AddValue("_final_circuit_standard_breadth", _final_circuit_standard_breadth)
            info.AddValue("px", pX)
            info.AddValue("py", pY)
            info.AddValue("fpx", fpX)
            info.AddValue("fpy", fpY)
            info.AddValue("switchboards_pX", switchboards_pX)
            info.AddValue("switchboards_pY", switchboards_pY)
            info.AddValue("modules_pX", modules_pX)
            info.AddValue("modules_pY", modules_pY)
            info.AddValue("lowerModules_pX", lowerModules_pX)
            info.AddValue("lowerModules_pY", lowerModules_pY)
            ' Offsets are written as strings through _serialize_gpoint, so the reading side must
            ' use _deserialize_gpoint with the same key type.
            info.AddValue("_conductor_padding", _serialize_conductor_padding)
            info.AddValue("_compacted_mode", _compacted_mode)
            info.AddValue("_last_layout_padding", _last_layout_padding)
        End Sub
        ''' <summary>
        ''' Way width
        ''' </summary>
        Public Property WayWidth As Double Implements LayoutOM.WayWidth
            Get
                Return _way_width
            End Get
            Set(ByVal value As Double)
                _way_width = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or set the ordered array of indeximzed loads
        ''' </summary>
        Public Overrides Property coord As Elements.IntRef()
            Get
                Return MyBase.coord
            End Get
            Set(ByVal value As Elements.IntRef())
                MyBase.coord = value
                ' Arms the relayout handler but does not lay out now; the layout runs when the
                ' handler is later invoked.
                _apply_relayout_handler_after()
            End Set
        End Property
        ''' <summary>
        ''' Gets or set the ordered array of indeximzed loads
        ''' </summary>
        Public Overrides Property coord_no_order As Elements.IntRef()
            Get
                Return MyBase.coord_no_order
            End Get
            Set(ByVal value As Elements.IntRef())
                MyBase.coord_no_order = value
                _apply_relayout_handler_after()
            End Set
        End Property
        Public Sub _after_modification(Optional ByVal _do_overlapping As Boolean = True) Implements Primitives.LayoutOM._after_modification
            ' A full layout and overlap check run only when neither this layout nor the root
            ' container suppresses it. Otherwise the figure is only updated.
            If Not Me._no_layout_handler_after And Not _obtain_root_container.NoLayoutAfter Then
                AfterModification()
                If _do_overlapping Then
                    _obtain_root_container._overlapping(Me)
                End If
            Else
                Update()
            End If
        End Sub
        Protected Sub _apply_relayout_handler_after()
            _prelayout_handler_after = New _Layout(AddressOf _after_modification)
        End Sub
        Public ReadOnly Property SourceWithFinalCircuits() As Box
            Get
                Dim Result As New Box
                Result.AddBox(Me._source.BoundingBox)
                ' Nested layouts are excluded, so the box covers the source plus its direct final
                ' circuits. With none, it is just the source box.
                For Each item In Atoms.Modules.Where(Function(_circuit) TypeOf _circuit Is LayoutOM = False)
                    Result.AddBox(item.BoundingBox)
                Next
                Return Result
            End Get
        End Property
        ''' <summary>
        ''' Wotks same as constructor
        ''' </summary>
        ''' <remarks>By using this function Then Is not requirement to call _defaults in dericed classes.</remarks>
        Public Sub New(ByVal Doc As Object)
            MyBase.New(Doc)
            _prelayout_handler_after = Function() Nothing
            _ft = AddressOf Algo._ft
            _fl = AddressOf Algo._fl
            _ff = AddressOf Algo._ff
            _fi = AddressOf Algo._fi
            eh = False
            _undergoing_reorientation = False
            _Defaults()
        End Sub
        ''' <summary>
        ''' Works as constructor
        ''' </summary>
        ''' <remarks>By using this function Then Is not requirement to call _defaults in dericed classes.</remarks>
        Public Sub New()
            ' Every constructor sets this same baseline of no-op handler, algorithm delegates and
            ' cleared flags before _Defaults. The deserialization constructor sets the baseline
            ' but skips _Defaults.
            _prelayout_handler_after = Function() Nothing
            _ft = AddressOf Algo._ft
            _fl = AddressOf Algo._fl
            _ff = AddressOf Algo._ff
            _fi = AddressOf Algo._fi
            eh = False
            _undergoing_reorientation = False
            _Defaults()
        End Sub
        ''' <summary>
        ''' Works as copy constructor
        ''' </summary>
        Protected Sub _default_copy_constructor(ByVal cp As BasicLayout(Of SourceType))
            ' _Defaults runs first so the copy gets fresh handlers and empty offsets; conductor
            ' padding is not copied on this path.
            _Defaults()
            _pad_for_copy = cp._pad_for_copy
            If Not cp._for_reset Is Nothing Then
                ' Cloned so the copy does not share the reset data with its source.
                _for_reset = cp._for_reset.Clone
            End If
            _compacted_mode = cp._compacted_mode
            pX = cp.pX
            pY = cp.pY
        End Sub
        ''' <summary>
        ''' Copy constructor
        ''' </summary>
        Public Sub New(ByVal cp As BasicLayout(Of SourceType))
            MyBase.New(cp)
            _prelayout_handler_after = Function() Nothing
            _ft = AddressOf Algo._ft
            _fl = AddressOf Algo._fl
            _ff = AddressOf Algo._ff
            _fi = AddressOf Algo._fi
            eh = False
            _undergoing_reorientation = False
            _default_copy_constructor(cp)
        End Sub
        ''' <summary>
        ''' Applies special rules for copy and mirror pask.
        ''' </summary>
        Public Sub New(ByVal cp As BasicLayout(Of SourceType), ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            _prelayout_handler_after = Function() Nothing
            _ft = AddressOf Algo._ft
            _fl = AddressOf Algo._fl
            _ff = AddressOf Algo._ff
            _fi = AddressOf Algo._fi
            eh = False
            _undergoing_reorientation = False
            ' An undo copy takes the full state through _mirror, including handler, offsets and
            ' presentation settings. Other methods take only the subset in
            ' _default_copy_constructor.
            If _initialization_method = Elements.InitializationMethod.ForUndo Then
                _mirror(cp)
            Else
                _default_copy_constructor(cp)
            End If
        End Sub
        Public Overrides Sub _mirror(ByVal _cp As Primitives.ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim cp As BasicLayout(Of SourceType) = _cp
            Me._prelayout_handler_after = cp._prelayout_handler_after
            Me._way_width = cp._way_width
            Me._final_circuit_standard_breadth = cp._final_circuit_standard_breadth
            Me.pX = cp.pX
            Me.pY = cp.pY
            Me.fpX = cp.fpX
            Me.fpY = cp.fpY
            Me.switchboards_pX = cp.switchboards_pX
            Me.switchboards_pY = cp.switchboards_pY
            Me.modules_pX = cp.modules_pX
            Me.modules_pY = cp.modules_pY
            Me.lowerModules_pX = cp.lowerModules_pX
            Me.lowerModules_pY = cp.lowerModules_pY
            Me._conductor_padding = cp._copy_conductor_padding_dictionary
            Me._presentation_mode = cp._presentation_mode
            Me._presentation_layer = cp._presentation_layer
            Me._compacted_mode = cp._compacted_mode
            Me._last_layout_padding = cp._last_layout_padding
        End Sub
        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            _prelayout_handler_after = Function() Nothing
            _ft = AddressOf Algo._ft
            _fl = AddressOf Algo._fl
            _ff = AddressOf Algo._ff
            _fi = AddressOf Algo._fi
            eh = False
            _undergoing_reorientation = False
            _Defaults()
        End Sub
        Protected Overrides Sub _post_db_description_change()
            ' Description changes trigger undo capture and relayout only when labels affect the
            ' layout. Otherwise they cost nothing here.
            If Me.Internal._has_labels_affecting_layout Then
                _check_undo()
                Me.Internal.Update()
                _RunLayout(True)
            End If
        End Sub
        Protected Overrides Sub _post_db_cable_change()
            If Me.Internal._has_labels_affecting_layout Then
                _check_undo()
                Me.Internal.Update()
                _RunLayout(True)
            End If
        End Sub
        Public Sub _do_the_untether(ByVal _circuit As CircuitOM)
            ' Offsets are readjusted after paging the circuit out and before the layout, so the
            ' layout uses the new padding.
            Me._PageCircuitInternal(_circuit)
            _padding_adjustment_handler()
            AfterModification()
        End Sub
        Public Sub _do_the_tether(ByVal _circuit As CircuitOM)
            Me._RestoreCircuitInternal(_circuit)
            _padding_adjustment_handler()
            AfterModification()
        End Sub
        Public Function _has_conductor() As Boolean Implements Primitives.LayoutOM._has_conductor
            Return Me.Internal._has_conductor
        End Function
        Protected Overridable Sub _post_modify_conductor_op()
            Me.Internal.Update()
            Update()
        End Sub
        Protected Overridable Function _condition_conductors_on_separate_pages()
            ' Applies only when attached to a group that sits on a different layer, i.e. the
            ' incomer conductor crosses to a separate page.
            Return Orphaned = False AndAlso _effective_group() IsNot Nothing AndAlso _effective_group.Layer IsNot Layer
        End Function
        Protected Overridable Sub _handle_conductors_on_separate_pages_internal(ByVal _hide_conductor As Boolean)
            Dim _group = _effective_group()
            If _group IsNot Nothing Then
                If _hide_conductor Then
                    ' The group addresses this layout by its own index, so Me must be a member of
                    ' _group.
                    _group._hide_conductor_on_separate_page(_group._index_of(Me))
                Else
                    _group._show_conductor_on_separate_page(_group._index_of(Me))
                End If
            End If
        End Sub
        Protected Overridable Sub _handle_conductors_on_separate_pages(ByVal _hide_conductor As Boolean)
            If _condition_conductors_on_separate_pages() Then
                _handle_conductors_on_separate_pages_internal(_hide_conductor)
            End If
        End Sub
        ''' <summary>
        ''' Order matters: undo capture before any change, then the source conductor, then the
        ''' group's cross-page copy, then redraw, and relayout last unless suppressed.
        ''' </summary>
        Protected Overridable Sub _HideConductor(Optional ByVal _no_layout As Boolean = False)
            _check_undo()
            Me.Source.HideIncomerConductor()
            _handle_conductors_on_separate_pages(True)
            _post_modify_conductor_op()
            If Not _no_layout Then
                RaiseNeedLayout()
            End If
        End Sub
        Protected Overridable Sub _ShowConductor(Optional ByVal _no_layout As Boolean = False)
            _check_undo()
            Me.Source.ShowIncomerConductor()
            _handle_conductors_on_separate_pages(False)
            _post_modify_conductor_op()
            If Not _no_layout Then
                RaiseNeedLayout()
            End If
        End Sub
        ''' <summary>
        ''' node is not used; every call shows the conductor the same way.
        ''' </summary>
        Public Overridable Sub ShowConductor(ByVal node As TreeNode)
            _ShowConductor()
        End Sub
        Public Overridable Sub HideConductor()
            _HideConductor()
        End Sub
        ''' <summary>
        ''' No return type is declared, so the result is Object. When no empty way is visible, the
        ''' end is reached and Nothing is returned.
        ''' </summary>
        Public Function _has_empty_ways_visible()
            Dim _position_info As List(Of PositionInformation) = _position_information()
            Dim _circuit As CircuitOM
            Dim _single_phase_circuit As Boolean
            ' A For loop variable changed inside the body does carry over, so the step below skips
            ' positions.
            For index As Integer = 0 To _position_info.Count - 1
                With _position_info(index)
                    _circuit = ._circuit
                    If Not _circuit Is Nothing Then
                        _single_phase_circuit = _circuit.Phase._single_phase
                        ' A multi-phase circuit occupies this position and the next two. For
                        ' example, a circuit at index 3 makes the loop resume at 6.
                        If Not _single_phase_circuit Then index += 2
                        Continue For
                    End If
                    ' Only empty positions reach this check.
                    If Internal._way_visible(Me._internal_index(._index), Me._side(._index)) Then
                        Return True
                    End If
                End With
            Next
        End Function
        Public Overridable Sub MoveDeviceLabelAt(ByVal _grip_selection As Object(), ByVal _cursor_pos As gPoint)
            ' Element 1 of the grip selection is the position index and element 2 is passed
            ' through unchanged. Element 0 is not read here.
            MoveDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos)
        End Sub
        Public Overridable Sub MoveExternalDeviceLabelAt(ByVal _grip_selection As Object(), ByVal _cursor_pos As gPoint)
            MoveExternalDeviceLabelAt(_grip_selection(1), _grip_selection(2), _cursor_pos)
        End Sub
        Public Overridable Function DeviceLabelLocation(ByVal _grip_selection As Object()) As Object
            ' The position index is mapped to the internal index and side, so it must be a valid
            ' position of this layout.
            Return Internal._device_label_location(Me._internal_index(_grip_selection(1)), _grip_selection(2), Me._side(_grip_selection(1)))
        End Function
        Public Overridable Function ExternalDeviceLabelLocation(ByVal _grip_selection As Object()) As Object
            Return Internal._external_device_label_location(Me._internal_index(_grip_selection(1)), _grip_selection(2), Me._side(_grip_selection(1)))
        End Function
        Public Sub _draw_conductors_manual_mode()
            ' Re-entrancy guard: raising a draw on a circuit can lead back here, and the flag
            ' stops a second pass from starting.
            If _drawing_conductors_manual_mode Then Return
            _drawing_conductors_manual_mode = True
            Dim _position_info As List(Of PositionInformation) = _position_information()
            With _position_info
                For Each item In _position_info
                    Dim _group = TryCast(item._circuit, LayoutOM)
                    ' Switchboards always draw; other nested layouts draw only in manual mode.
                    ' TypeOf on a Nothing _group is False, so plain circuits never draw here.
                    If (_group IsNot Nothing AndAlso item._circuit.IsManualMode()) Or TypeOf _group Is SwitchBoardOM Then
                        item._circuit.RaiseDrawConductor()
                    End If
                Next
            End With
            _drawing_conductors_manual_mode = False
        End Sub
        Protected Overridable Sub _layout_dependents_internal(ByVal who As CircuitOM, Optional ByVal _same_orientation As Boolean = True)
            ' A final circuit is drawn on side One when orientation is kept and side Two when
            ' mirrored. A nested layout is reoriented as a whole instead.
            If TypeOf who Is LayoutOM = False Then
                Dim _trg As FeederSide = FeederSide.One
                If Not _same_orientation Then
                    _trg = FeederSide.Two
                End If
                who.LayoutDependentFigure(Internal.ECSMatrix, _trg)
            Else
                _make_orientation_same(who, Not _same_orientation, False)
            End If
            Dim _rel As Algo.Relative
            ' The receiver gets this layout's orientation or its mirror, matching the side chosen
            ' above.
            If _same_orientation Then
                _rel = Orientation
            Else
                _rel = Algo._mirror(Orientation)
            End If
            who.LayoutDependentReceiver(_rel)
        End Sub
        Protected Overridable Sub _layout_dependents()
            Dim _circuit As CircuitOM
            ' Covers every atom slot; empty slots are skipped, and dependents always keep the same
            ' orientation here.
            For index As Integer = 0 To Atoms.Length - 1
                _circuit = Me._circuit(index)
                If Not _circuit Is Nothing Then
                    _layout_dependents_internal(_circuit)
                End If
            Next
        End Sub
        Private Sub LayoutOM_layout_dependents() Implements LayoutOM._layout_dependents
            Me._layout_dependents()
        End Sub
    End Class
End Namespace
