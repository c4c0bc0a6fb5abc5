' Gives a layout group its default state, restores it from a stream, copies it from another layout
' and shows or hides its conductor. A layout built in code gets its defaults from _Defaults. A
' deserialized one is rebuilt by the streaming constructor and finished by OnDeserializedCallback,
' which arms the post-modification handler only once the object graph is complete. Setting coord
' or coord_no_order, and mirroring, also re-arm that handler so that later edits run
' _after_modification. Conductor changes and label-affecting database changes take an undo point
' first, refresh Internal, then update or rerun the layout.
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
   Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, FeederOM})
        Inherits BasicGroup(Of SourceType)
      Implements LayoutOM
        ''' <summary>
        ''' Sets up a layout created in code. The post-layout handler starts as a lambda returning
        ''' Nothing, so modifications trigger nothing until _apply_relayout_handler_after runs.
        ''' Conductor padding starts as an empty dictionary.
        ''' </summary>
        Public Overridable Sub _Defaults()
            _connect_handlers()
            _prelayout_handler_after = Function() Nothing
            _default_padding()
            _conductor_padding = New DictionaryImplementation(Of PaddingKey, gPoint)
        End Sub
        <OnDeserialized()> _
        Public Sub OnDeserializedCallback(ByVal context As StreamingContext)
            ' The handler is armed only here, after the whole graph is restored, because the
            ' constructor leaves it as a no-op while fields are still being read. Handlers are
            ' then connected the same way _Defaults does it.
            _apply_relayout_handler_after()
            _connect_handlers()
        End Sub
        ''' <summary>
        ''' Delegate fields get the Algo stub methods and transient flags are reset rather than
        ''' read. Entries are found by walking the enumerator, so a name missing from the stream
        ''' leaves its field at the default instead of throwing, as a direct GetValue call for that
        ''' name would.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            _prelayout_handler_after = Function() Nothing
            _ft = AddressOf Algo.StubPoint
            _fl = AddressOf Algo.StubLayout
            _ff = AddressOf Algo.StubFeeder
            _fi = AddressOf Algo.StubFeederIndex
            eh = False
            _undergoing_reorientation = False
            Dim _enumerator As SerializationInfoEnumerator = info.GetEnumerator()
            Dim item As SerializationEntry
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
                    ' Padding is stored with String values and converted by
                    ' _deserialize_conductor_padding. The dictionary may finish its own
                    ' deserialization before or after this point, so the converter is both
                    ' subscribed to its event and called at once if _deserialized is already set.
                    Dim _extd As RootContainer.ExtendedDictionary(Of PaddingKey, String) = info.GetValue("_conductor_padding", GetType(RootContainer.ExtendedDictionary(Of PaddingKey, String)))
                    AddHandler _extd._deserialized_event, AddressOf Me._deserialize_conductor_padding
                    If _extd._deserialized Then
                        _deserialize_conductor_padding(_extd)
                    End If
                End If
            End While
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
                ' Any change to the load order re-arms the post-modification handler, replacing
                ' the constructor's no-op.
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
        ''' <summary>
        ''' Runs the full AfterModification pass only when neither this layout nor the root
        ''' container suppresses it, then asks the root container to resolve overlaps unless the
        ''' caller passes False. When suppressed, only a plain Update runs. Both flags are
        ''' evaluated, because And does not short-circuit.
        ''' </summary>
        Public Sub _after_modification(Optional ByVal _do_overlapping As Boolean = True) Implements Primitives.LayoutOM._after_modification
            If Not Me._no_layout_handler_after And Not _obtain_root_container.NoLayoutAfter Then
                AfterModification()
                If _do_overlapping Then
                    _obtain_root_container._overlapping(Me, 0)
                End If
            Else
                Update()
            End If
        End Sub
        Protected Sub _apply_relayout_handler_after()
            ' Binds the handler to this instance, which is what _mirror detects by comparing the
            ' delegate's Target with the source.
            _prelayout_handler_after = New _Layout(AddressOf _after_modification)
        End Sub
        Public Overrides Sub _mirror(ByVal _cp As Primitives.ComparableBaseOM)
            MyBase._mirror(_cp)
            ' The argument must be a BasicLayout with the same SourceType, or this implicit
            ' conversion fails at run time.
            Dim cp As BasicLayout(Of SourceType) = _cp
            ' A handler bound to the source itself is rebuilt for Me, so the copy never calls back
            ' into the original layout. Any other delegate, such as the no-op lambda, is shared as
            ' it is.
            If cp._prelayout_handler_after IsNot Nothing AndAlso cp._prelayout_handler_after.Target Is cp Then
                _apply_relayout_handler_after()
            Else
                Me._prelayout_handler_after = cp._prelayout_handler_after
            End If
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
            ' Padding is taken from the source's _copy_conductor_padding_dictionary rather than by
            ' assigning the source's field directly.
            Me._conductor_padding = cp._copy_conductor_padding_dictionary
            Me._presentation_mode = cp._presentation_mode
            Me._presentation_layer = cp._presentation_layer
            Me._compacted_mode = cp._compacted_mode
            Me._last_layout_padding = cp._last_layout_padding
        End Sub
        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM) Implements Primitives.ComparableBaseOM._presentation_mode_mirror_post_op
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub
        Protected Overrides Sub _post_db_description_change()
            ' Work happens only when labels affect the layout. The undo point comes first,
            ' Internal is refreshed so the rerun sees the new labels, then the layout is rerun.
            If Me.Internal._has_labels_affecting_layout Then
                _check_undo()
                Me.Internal.Update()
                _RunLayout(True)
            End If
        End Sub
        Protected Overrides Sub _post_db_cable_change()
            ' Same sequence as for a description change, triggered by a cable change.
            If Me.Internal._has_labels_affecting_layout Then
                _check_undo()
                Me.Internal.Update()
                _RunLayout(True)
            End If
        End Sub
        Public Function _has_conductor() As Boolean Implements Primitives.LayoutOM._has_conductor
            Return Me.Internal._has_conductor
        End Function
        Protected Overridable Sub _post_modify_conductor_op()
            ' Internal is updated before this group's own Update, which then runs against the
            ' refreshed internal state.
            Me.Internal.Update()
            Update()
        End Sub
        Protected Overridable Sub _HideConductor(Optional ByVal _no_layout As Boolean = False)
            ' The undo point is taken before the source changes so the hide can be undone. Passing
            ' True for _no_layout skips the layout request at the end.
            _check_undo()
            Me.Source.HideIncomerConductor()
            _handle_conductors_on_separate_pages(True)
            _post_modify_conductor_op()
            If Not _no_layout Then
                RaiseNeedLayout()
            End If
        End Sub
        Protected Overridable Sub _ShowConductor(Optional ByVal _no_layout As Boolean = False)
            ' Same steps as _HideConductor, with the source showing the conductor and False passed
            ' for the separate-pages handling.
            _check_undo()
            Me.Source.ShowIncomerConductor()
            _handle_conductors_on_separate_pages(False)
            _post_modify_conductor_op()
            If Not _no_layout Then
                RaiseNeedLayout()
            End If
        End Sub
        ''' <summary>
        ''' Looks for an unoccupied way that is still visible. Occupied positions are skipped, and a
        ''' circuit that is not single-phase also skips the next two positions, because changing a
        ''' For counter in VB moves the loop. Example: with positions 0 to 5 and a non-single-phase
        ''' circuit at 0, index becomes 2 and Next moves it to 3, so positions 1 and 2 are never
        ''' checked.
        ''' </summary>
        Public Function _has_empty_ways_visible() Implements Primitives.LayoutOM._has_empty_ways_visible
            Dim _position_info As List(Of PositionInformation) = _position_information()
            Dim _circuit As CircuitOM
            Dim _single_phase_circuit As Boolean
            For index As Integer = 0 To _position_info.Count - 1
                With _position_info(index)
                    _circuit = ._circuit
                    If Not _circuit Is Nothing Then
                        _single_phase_circuit = Elements.Functions._single_phase(_circuit.Phase)
                        If Not _single_phase_circuit Then index += 2
                        Continue For
                    End If
                    ' For an empty position, Internal decides visibility from the position's
                    ' internal index and side, and the first visible way ends the search.
                    If Internal._way_visible(Me._internal_index(._index), Me._side(._index)) Then
                        Return True
                    End If
                End With
            Next
        End Function
        ''' <summary>
        ''' Lays out a dependent circuit against this layout's orientation. A plain circuit draws
        ''' its figure from Internal.ECSMatrix on FeederSide.One, or on Two when orientations
        ''' differ. Another layout is instead aligned through _make_orientation_same. Both kinds
        ''' then receive Orientation, mirrored through Algo._mirror when _same_orientation is False.
        ''' </summary>
        Protected Overridable Sub _layout_dependents_internal(ByVal who As CircuitOM, Optional ByVal _same_orientation As Boolean = True)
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
            If _same_orientation Then
                _rel = Orientation
            Else
                _rel = Algo._mirror(Orientation)
            End If
            who.LayoutDependentReceiver(_rel)
        End Sub
        ''' <summary>
        ''' Forwards to _layout_dependents without doing any work of its own.
        ''' </summary>
        Private Sub LayoutOM_layout_dependents()
            Me._layout_dependents()
        End Sub
    End Class
End Namespace
