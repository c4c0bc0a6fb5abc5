Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports Wintellect.PowerCollections

Namespace Layouts
    <Serializable> Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM
        Public Sub EnableLayout(_guid As Guid)
            ' The layout lock is released only by the token that set it.
            If _lock_no_layout IsNot Nothing AndAlso _lock_no_layout.Equals(_guid) Then
                _lock_no_layout = Nothing
                _no_layout = False
            End If
        End Sub
        Public Function DisableRegrow() As Guid
            ' Only the first caller gets the lock. While it is held, a further call leaves the
            ' existing token and flag unchanged.
            If _lock_no_regrow Is Nothing Then
                Dim obj = Guid.NewGuid()
                _lock_no_regrow = obj
                _no_regrow = True
                Return obj
            End If
        End Function
        Public Sub EnableRegrow(_guid As Guid)
            ' Only the token returned by DisableRegrow releases the lock. Any other Guid is
            ' ignored.
            If _lock_no_regrow IsNot Nothing AndAlso _lock_no_regrow.Equals(_guid) Then
                _lock_no_regrow = Nothing
                _no_regrow = False
            End If
        End Sub
        Public Function DisableRestore() As Guid
            If _lock_no_restore Is Nothing Then
                Dim obj = Guid.NewGuid()
                _lock_no_restore = obj
                _no_restore = True
                Return obj
            End If
        End Function
        Public Sub EnableRestore(_guid As Guid)
            ' Only the token returned by DisableRestore releases the lock. Any other Guid is
            ' ignored.
            If _lock_no_restore IsNot Nothing AndAlso _lock_no_restore.Equals(_guid) Then
                _lock_no_restore = Nothing
                _no_restore = False
            End If
        End Sub
        ''' <summary>
        ''' True while a DisableRestore token is held.
        ''' </summary>
        Public ReadOnly Property NoRestore As Boolean
            Get
                Return _no_restore
            End Get
        End Property
        Public Sub SetBreadth(extra_breadth As Double, heighScale As Boolean)
            ' The breadth never drops below 1.5. A negative extra_breadth is accepted only while
            ' the result stays at or above 1.5, for example 4 + (-2.5) = 1.5 passes but 4 + (-3)
            ' is ignored.
            If _final_circuit_standard_breadth + extra_breadth >= 1.5 Then
                _final_circuit_standard_breadth += extra_breadth
                ' Way width moves by a third of the breadth change, rounded to two decimals:
                ' extra_breadth 1 gives breadth 4 to 5 and way width 1.5 to 1.83.
                _way_width += Math.Round(extra_breadth / 3, 2)
                ' Positions are unlocked only while regrowing and are always set back to locked at
                ' the end, whatever they were before the call.
                Algo._possition_locked = False
                Update()
                Regrow()
                If heighScale Then Regrow()
                ' Bridges are reconnected after regrowth so they follow the new positions. A
                ' two-sided small three-phase board then gets one more regrow.
                FixBridges()
                If CheckTwoSidesSmall3ph() Then Regrow()
                Algo._possition_locked = True
            End If
        End Sub
        Public Sub _apply_board_shape_from(_other As LayoutOM) Implements LayoutOM._apply_board_shape_from
            If _other IsNot Nothing AndAlso _other IsNot Me Then
                ' The undo check runs before any field is copied. A null source or this same
                ' layout changes nothing.
                _check_undo()
                _mirror_padding(_other)
                WayWidth = _other.WayWidth
                FinalCircuitStandardBreadth = _other.FinalCircuitStandardBreadth
                CompactedMode = _other.CompactedMode
                CType(Me, GroupOM).Small3ph = _other.Small3ph
                Untethered = _other.Untethered

                Dim _other_custom = TryCast(_other.Internal, CustomFeeder)
                Dim _this_custom = TryCast(Internal, CustomFeeder)
                ' Scale, way height and custom ways are copied only when both layouts wrap a
                ' CustomFeeder. Lower levels then take the same way height.
                If _other_custom IsNot Nothing AndAlso _this_custom IsNot Nothing Then
                    _this_custom.HeightScale = _other_custom.HeightScale
                    _this_custom.WidthScale = _other_custom.WidthScale
                    _this_custom._way_height = _other_custom._way_height
                    _this_custom.CustomWays = _other_custom.CustomWays
                    Dim _this_custom_lowered = TryCast(Me, LeveledOM)
                    If _this_custom_lowered IsNot Nothing Then
                        For Each _level In _this_custom_lowered.LowerLevels
                            _level._way_height = _other_custom._way_height
                        Next
                    End If
                End If

            End If
        End Sub
        Public Sub FixBridges()
            ' Each position's connections are reset from its index, so bridges are rebuilt for
            ' every listed position.
            Dim _position_information_s = _position_information(False)
            For Each _position_information As PositionInformation In _position_information_s
                _reset_connections_from_index(_position_information._index)
            Next
        End Sub
        ''' <summary>
        ''' Base defaults are way width 1.5, breadth 4 and final-circuit padding 1.5 on each axis.
        ''' Overrides replace these for derived layouts.
        ''' </summary>
        Protected Overridable Sub _default_padding_internal()
            _way_width = 1.5
            _final_circuit_standard_breadth = 4
            fpX = 1.5
            fpY = 1.5 'default padding
        End Sub
        ''' <summary>
        ''' Adds the outer padding of 5.5 on each axis on top of the internal defaults.
        ''' </summary>
        Protected Overridable Sub _default_padding()
            _default_padding_internal()
            pX = 5.5
            pY = 5.5 'default padding
        End Sub
        Private Sub LayoutOM_default_padding() Implements LayoutOM._default_padding
            _default_padding()
        End Sub
        Public Overridable Sub _Defaults()
            _connect_handlers()
            ' Starts with a no-op relayout handler. _apply_relayout_handler_after later swaps in
            ' the real one.
            _prelayout_handler_after = Function() Nothing
            _default_padding()
            ' Conductor padding always starts empty here, which discards any existing entries.
            _conductor_padding = New DictionaryImplementation(Of PaddingKey, gPoint)
        End Sub
        Public Overridable ReadOnly Property SwitchboardspX As Double
            Get
                Return switchboards_pX
            End Get
        End Property
        Public Overridable ReadOnly Property SwitchboardspY As Double
            Get
                Return switchboards_pY
            End Get
        End Property
        Public ReadOnly Property ModulespX As Double
            Get
                Return modules_pX
            End Get
        End Property
        Public ReadOnly Property ModulespY As Double
            Get
                Return modules_pY
            End Get
        End Property

#Region "Deserialization And Serialization"
        ''' <summary>
        ''' The constructor leaves a no-op relayout handler. After loading, the real handler is
        ''' re-armed and event handlers are reconnected.
        ''' </summary>
        <OnDeserializedAttribute()> Public Sub OnDeserializedCallback(context As StreamingContext)
            _apply_relayout_handler_after()
            _connect_handlers()
        End Sub

        Protected Sub _deserialize_conductor_padding(_gpoints As RootContainer.ExtendedDictionary(Of PaddingKey, String))
            Dim _poitns_count = _gpoints.Count
            _conductor_padding = New DictionaryImplementation(Of PaddingKey, gPoint)
            Dim _gpoint_r As String
            If _poitns_count > 0 Then
                For Each _key As KeyValuePair(Of PaddingKey, String) In _gpoints
                    _gpoint_r = _key.Value
                    ' Entries with a null value are skipped and stay out of the rebuilt padding
                    ' dictionary.
                    If _gpoint_r IsNot Nothing Then
                        _conductor_padding(_key.Key) = VDFTypes.Serialization._deserialize_gpoint(_gpoint_r)
                    End If
                Next
            End If
            ' The handler detaches itself, so each stored dictionary fills the padding at most
            ' once, even though the constructor may both subscribe and call directly.
            RemoveHandler _gpoints._deserialized_event, AddressOf _deserialize_conductor_padding
        End Sub
        Protected Function _serialize_conductor_padding() As Dictionary(Of PaddingKey, String)
            ' The constructor reads this entry back as an ExtendedDictionary, so the runtime type
            ' must stay ExtendedDictionary even though the declared return type is Dictionary.
            Dim _result As New RootContainer.ExtendedDictionary(Of PaddingKey, String)
            Dim _gpoint_s As String
            For Each _key In _conductor_padding
                Dim _gpoint = _key.Value
                _gpoint_s = VDFTypes.Serialization._serialize_gpoint(_gpoint)
                _result(_key.Key) = _gpoint_s
            Next
            Return _result
        End Function
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False

            _undergoing_reorientation = False

            ' Only names present in the stream are read. Any setting absent from it keeps the
            ' value it had before this loop.
            For Each _entry In info
                If _entry.Name = "_way_width" Then
                    _way_width = info.GetValue("_way_width", GetType(Double))
                ElseIf _entry.Name = "_final_circuit_standard_breadth" Then
                    _final_circuit_standard_breadth = info.GetValue("_final_circuit_standard_breadth", GetType(Double))
                ElseIf _entry.Name = "px" Then
                    pX = info.GetValue("px", GetType(Double))
                ElseIf _entry.Name = "py" Then
                    pY = info.GetValue("py", GetType(Double))
                ElseIf _entry.Name = "fpx" Then
                    fpX = info.GetValue("fpx", GetType(Double))
                ElseIf _entry.Name = "fpy" Then
                    fpY = info.GetValue("fpy", GetType(Double))
                ElseIf _entry.Name = "switchboards_pX" Then
                    switchboards_pX = info.GetValue("switchboards_pX", GetType(Double))
                ElseIf _entry.Name = "switchboards_pY" Then
                    switchboards_pY = info.GetValue("switchboards_pY", GetType(Double))
                ElseIf _entry.Name = "modules_pX" Then
                    modules_pX = info.GetValue("modules_pX", GetType(Double))
                ElseIf _entry.Name = "modules_pY" Then
                    modules_pY = info.GetValue("modules_pY", GetType(Double))
                ElseIf _entry.Name = "lowerModules_pX" Then
                    lowerModules_pX = info.GetValue("lowerModules_pX", GetType(Double))
                ElseIf _entry.Name = "lowerModules_pY" Then
                    lowerModules_pY = info.GetValue("lowerModules_pY", GetType(Double))
                ElseIf _entry.Name = "_compacted_mode" Then
                    _compacted_mode = info.GetValue("_compacted_mode", GetType(Boolean))
                ElseIf _entry.Name = "_straight_layout" Then
                    _straight_layout = info.GetValue("_straight_layout", GetType(Boolean))
                ElseIf _entry.Name = "_last_layout_padding" Then
                    _last_layout_padding = info.GetValue("_last_layout_padding", GetType(Double))
                ElseIf _entry.Name = "_conductor_padding" Then
                    ' The stored dictionary may not be filled yet when this constructor runs.
                    ' Padding is rebuilt at once if it is already deserialized; otherwise it is
                    ' rebuilt when the dictionary raises its deserialized event.
                    Dim _gpoints As RootContainer.ExtendedDictionary(Of Layouts.PaddingKey, String) = info.GetValue("_conductor_padding", GetType(RootContainer.ExtendedDictionary(Of PaddingKey, String)))
                    AddHandler _gpoints._deserialized_event, AddressOf _deserialize_conductor_padding
                    If _gpoints._deserialized Then
                        _deserialize_conductor_padding(_gpoints)
                    End If
                End If
            Next
        End Sub

        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
            ' Key names, including the lowercase "px", "py", "fpx" and "fpy", must match the names
            ' the deserializing constructor tests for. A renamed key is silently skipped on load.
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
            info.AddValue("_conductor_padding", _serialize_conductor_padding())
            info.AddValue("_compacted_mode", _compacted_mode)
            info.AddValue("_straight_layout", _straight_layout)
            info.AddValue("_last_layout_padding", _last_layout_padding)
        End Sub
#End Region

        Public Property WayWidth As Double Implements LayoutOM.WayWidth
            Get
                Return _way_width
            End Get
            Set(value As Double)
                _way_width = value
            End Set
        End Property


        Public Overrides Property coord As Elements.IntRef()
            Get
                Return MyBase.coord
            End Get
            Set(value As Elements.IntRef())
                ' Changing coordinates re-arms the relayout handler so the next modification pass
                ' runs _after_modification.
                MyBase.coord = value
                _apply_relayout_handler_after()
            End Set
        End Property
        Public Overrides Property coord_no_order As Elements.IntRef()
            Get
                Return MyBase.coord_no_order
            End Get
            Set(value As Elements.IntRef())
                MyBase.coord_no_order = value
                _apply_relayout_handler_after()
            End Set
        End Property
        Public Sub _after_modification(Optional _do_overlapping As Boolean = True)
            ' When layout-after is suppressed either on this layout or on the root container, only
            ' Update runs. AfterModification and overlap resolution are skipped.
            If Not _no_layout_handler_after And Not _obtain_root_container.NoLayoutAfter Then
                AfterModification()
                If _do_overlapping Then
                    Dim _ovlp_icnt As Integer = 0
                    _obtain_root_container._overlapping(Me, _ovlp_icnt)
                End If
            Else
                Update()
            End If
        End Sub
        Protected Sub _apply_relayout_handler_after()
            _prelayout_handler_after = AddressOf _after_modification
        End Sub
        Public ReadOnly Property SourceWithFinalCircuits As MiviTro.Geometry.Box Implements LayoutOM.SourceWithFinalCircuits
            Get
                Dim result As New Box
                result.AddBox(_source.BoundingBox)

                ' Nested layouts among the modules are left out. Only the source and plain
                ' circuits widen the box.
                For Each _module In Atoms.Modules.Where(Function(_circuit) TypeOf _circuit IsNot LayoutOM)
                    result.AddBox(_module.BoundingBox)
                Next
                Return result
            End Get
        End Property
        Public Sub New(Doc As Object)
            MyBase.New(Doc)
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False

            _undergoing_reorientation = False
            _Defaults()
        End Sub
        Public Sub New()
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False
            _undergoing_reorientation = False
            _Defaults()
        End Sub
        Protected Sub _default_copy_constructor(cp As BasicLayout(Of SourceType))
            ' Defaults run first so the copied fields override them. Settings not copied here,
            ' such as fpX, fpY and conductor padding, keep their default values.
            _Defaults()
            _pad_for_copy = cp._pad_for_copy
            If cp._for_reset IsNot Nothing Then
                _for_reset = cp._for_reset.Clone()
            End If
            _compacted_mode = cp._compacted_mode
            _straight_layout = cp._straight_layout
            pX = cp.pX
            pY = cp.pY
            _way_width = cp._way_width
            _final_circuit_standard_breadth = cp._final_circuit_standard_breadth
        End Sub
        Public Sub New(cp As BasicLayout(Of SourceType))
            MyBase.New(cp)
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False

            _undergoing_reorientation = False
            _default_copy_constructor(cp)
        End Sub
        Public Sub New(cp As BasicLayout(Of SourceType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False
            _undergoing_reorientation = False
            ' An undo copy mirrors every setting. Other copies take defaults plus the core spacing
            ' and mode fields.
            If _initialization_method = Elements.InitializationMethod.ForUndo Then
                _mirror(cp)
            Else
                _default_copy_constructor(cp)
            End If
        End Sub
        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim c = CType(_cp, BasicLayout(Of SourceType))
            ' The relayout handler delegate itself is taken from the mirrored layout.
            _prelayout_handler_after = c._prelayout_handler_after
            _way_width = c._way_width
            _final_circuit_standard_breadth = c._final_circuit_standard_breadth
            pX = c.pX
            pY = c.pY
            fpX = c.fpX
            fpY = c.fpY
            switchboards_pX = c.switchboards_pX
            switchboards_pY = c.switchboards_pY
            modules_pX = c.modules_pX
            modules_pY = c.modules_pY
            lowerModules_pX = c.lowerModules_pX
            lowerModules_pY = c.lowerModules_pY
            ' Padding is taken through _copy_conductor_padding_dictionary rather than by assigning
            ' the other layout's dictionary.
            _conductor_padding = c._copy_conductor_padding_dictionary()
            _presentation_mode = c._presentation_mode
            _presentation_layer = c._presentation_layer
            _compacted_mode = c._compacted_mode
            _straight_layout = c._straight_layout
            _last_layout_padding = c._last_layout_padding
        End Sub
        Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            _prelayout_handler_after = Function() Nothing
            _ft = New _LayoutTranslate(AddressOf Algo.StubPoint)
            _fl = New _Layout(AddressOf Algo.StubLayout)
            _ff = New _LayoutFinalCircuit(AddressOf Algo.StubFeeder)
            _fi = New _LayoutFinalCircuitAt(AddressOf Algo.StubFeederIndex)
            _TransparentMode = False

            _undergoing_reorientation = False
            _Defaults()
        End Sub

        Protected Overrides Sub _post_db_description_change()
            ' Layout is rerun only when the internal feeder has labels that affect layout.
            ' Otherwise a description change does nothing here.
            If Internal._has_labels_affecting_layout Then
                _check_undo()
                Internal.Update()
                _RunLayout(True)
            End If
        End Sub
        Protected Overrides Sub _post_db_cable_change()
            ' Layout is rerun only when the internal feeder has labels that affect layout.
            ' Otherwise a cable change does nothing here.
            If Internal._has_labels_affecting_layout Then
                _check_undo()
                Internal.Update()
                _RunLayout(True)
            End If
        End Sub
#Region "Connectivity Functions"
        ''' <summary>
        ''' Padding is adjusted after paging the circuit and before AfterModification.
        ''' </summary>
        Public Sub _do_the_untether(_circuit As CircuitOM)
            _PageCircuitInternal(_circuit)
            _padding_adjustment_handler()
            AfterModification()
        End Sub

        ''' <summary>
        ''' Padding is adjusted after restoring the circuit and before AfterModification.
        ''' </summary>
        Public Sub _do_the_tether(_circuit As CircuitOM)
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
            Return Not Orphaned AndAlso _effective_group() IsNot Nothing AndAlso Not _effective_group.Layer Is Layer
        End Function
        Protected Overridable Sub _handle_conductors_on_separate_pages_internal(_hide_conductor As Boolean)
            Dim _group = _effective_group()
            If _group IsNot Nothing Then
                If _hide_conductor Then
                    _group._hide_conductor_on_separate_page(_group._index_of(Me))
                Else
                    _group._show_conductor_on_separate_page(_group._index_of(Me))
                End If
            End If
        End Sub
        Protected Overridable Sub _handle_conductors_on_separate_pages(_hide_conductor As Boolean)
            ' Orphaned layouts are never touched. Otherwise the group's conductor changes when
            ' this layout sits on a different layer from its effective group, or when it is
            ' untethered.
            If Not Orphaned Then
                If _condition_conductors_on_separate_pages() Then
                    _handle_conductors_on_separate_pages_internal(_hide_conductor)
                Else
                    If Untethered Then
                        _handle_conductors_on_separate_pages_internal(_hide_conductor)
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Order matters: the undo check, then the source's conductor, then the group page, then
        ''' the updates. Layout is requested last unless _no_layout is set.
        ''' </summary>
        Protected Overridable Sub _HideConductor(Optional _no_layout As Boolean = False)
            _check_undo()
            Source.HideIncomerConductor()
            _handle_conductors_on_separate_pages(True)
            _post_modify_conductor_op()
            If Not _no_layout Then RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Order matters: the undo check, then the source's conductor, then the group page, then
        ''' the updates. Layout is requested last unless _no_layout is set.
        ''' </summary>
        Protected Overridable Sub _ShowConductor(Optional _no_layout As Boolean = False)
            _check_undo()
            Source.ShowIncomerConductor()
            _handle_conductors_on_separate_pages(False)
            _post_modify_conductor_op()
            If Not _no_layout Then RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' The tree node is not used. Showing always applies to this layout's own source.
        ''' </summary>
        Public Overridable Sub ShowConductor(node As ElectricalOMCommon.Tree.TreeNode)
            _ShowConductor()
        End Sub
        Public Overridable Sub HideConductor()
            _HideConductor()
        End Sub
    End Class
End Namespace
