Imports System.Runtime.Serialization
Imports PelmeRa.Primitives

Namespace Layouts
    ''' <summary>
    ''' A board that either lays itself out or, while _acting_extension is True, hands layout,
    ''' adjustment and conductor drawing to the board above it. In extension mode each override does
    ''' local work such as Update and _replace_extensions, then forwards to _effective_group() and
    ''' its side for this board.
    ''' </summary>
    <Serializable()>
    Public Class BaseExtensionBoard(Of SourceType As {Class, FeederOM, New},
        ContainerType As {Groups.BasicContainer(Of CircuitOM), New})
        Inherits DynamicExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements ExtensionBoardOM

#Region "Properties"
        Protected __acting_extension As Boolean
        Public Overrides Property _acting_extension As Boolean
            Get
                Return __acting_extension
            End Get
            Set(value As Boolean)
                ' An unchanged value returns early, so _check_undo is not called for a no-op.
                ' Otherwise _check_undo runs before the field is written.
                If __acting_extension = value Then Return
                _check_undo()
                __acting_extension = value
            End Set
        End Property

        ''' <summary>
        ''' This field is saved under the key "__force_extension", not under its own name.
        ''' </summary>
        Protected __force_normal_layout As Boolean

        Protected __formerly_acting_extension As Boolean
        Public Property _formerly_acting_extension As Boolean
            Get
                Return __formerly_acting_extension
            End Get
            Set(value As Boolean)
                ' An unchanged value returns early, so _check_undo is not called for a no-op.
                If value = __formerly_acting_extension Then Exit Property
                _check_undo()
                __formerly_acting_extension = value
            End Set
        End Property

#End Region

#Region "Layout"

        ''' <summary>
        ''' Nothing happens when the parent is a SingleSourceOM, or when T1 already has the same
        ''' type as the parent's side where this board sits. The last argument to
        ''' _make_orientation_same says whether that side is Two.
        ''' </summary>
        Protected Overridable Sub _reorientate_to_parent()
            Dim _parent = _effective_group()
            If TypeOf (_parent) Is SingleSourceOM Then Return
            Dim _side = _parent._side(_parent._index_of(Me))
            If T1.GetType() = _parent(_side).GetType() Then Return
            _parent._make_orientation_same(Me, _side = VDFTypes.FeederSide.Two, True)
        End Sub

        Protected Sub _regrow_parent()
            Dim _parent = _effective_group()
            If TypeOf (_parent) Is SingleSourceOM Then Return
            _parent.Regrow()
        End Sub

        Protected Sub _remove_conductors()
            DeleteConductors()
        End Sub

        Protected Overrides Sub _handle_orientation_for_presentation_mode()
            ' An extension board's orientation follows its parent, so its own presentation-mode
            ' orientation is skipped.
            If __acting_extension Then Return
            MyBase._handle_orientation_for_presentation_mode()
        End Sub

        Protected Overridable Sub _remove_extension_cable_parent()
        End Sub

        ''' <summary>
        ''' The order matters. The flags are set first, so the Update calls and any conductor
        ''' drawing after them already see extension mode (DrawConductor exits early). The board is
        ''' turned to match the parent before the parent regrows, so the parent lays out this board
        ''' in its final orientation.
        ''' </summary>
        Protected Overridable Sub _force_extension_layout_internal()
            _check_undo()
            Dim _db As ElectricalOMCommon.db = TreeNode
            __force_normal_layout = False
            _acting_extension = True
            _remove_conductors()

            ' Conductors stay hidden when the board reached through TreeNode hides them.
            If _db._HideConductor Then _HideConductor(True)
            Internal.Update()
            Update()


            _reorientate_to_parent()

            _regrow_parent()

        End Sub

        Protected Overridable Sub _apply_fields_normal_layout()
            __force_normal_layout = True
            _acting_extension = False
        End Sub

        ''' <summary>
        ''' The interface call is routed through the overridable method, so subclass overrides also
        ''' apply here.
        ''' </summary>
        Private Sub _apply_fields_normal_layout_All() Implements ExtensionBoardOM._apply_fields_normal_layout
            _apply_fields_normal_layout()
        End Sub

        Protected Overridable Sub _force_normal_layout_post_op()
            Dim _parent = _effective_group()
            Dim _db = _obtain_upstream_db()
            Dim _level_db = TryCast(_db, LeveledOM)
            If _parent IsNot Nothing AndAlso _level_db IsNot Nothing Then
                ' The board is untethered from its parent only when the upstream board is leveled
                ' and has at least one level.
                If _level_db.NumberOfLevels > 0 Then
                    _parent._do_the_untether(Me)
                End If
            End If

        End Sub

        ''' <summary>
        ''' The fields are switched back to normal before the parent regrows, so the parent no
        ''' longer treats this board as an extension.
        ''' </summary>
        Protected Overridable Sub _force_normal_layout_internal()
            _check_undo()
            _apply_fields_normal_layout()
            _remove_extension_cable_parent()

            IsManualMode = False

            _regrow_parent()

            _force_normal_layout_post_op()

        End Sub

        Public Overridable Sub _force_extension_layout() Implements ExtensionBoardOM._force_extension_layout
            ' Extension layout needs a tethered board, so the untethered flag is cleared first.
            If Untethered Then Untethered = False

            _force_extension_layout_internal()
        End Sub

        Public Overridable Sub _force_normal_layout() Implements ExtensionBoardOM._force_normal_layout
            _force_normal_layout_internal()
        End Sub


        ''' <summary>
        ''' The fields are copied directly, not through the setters, so no _check_undo happens. The
        ''' cast throws if _cp is not this board type.
        ''' </summary>
        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim _circuit = CType(_cp, BaseExtensionBoard(Of SourceType, ContainerType))
            __acting_extension = _circuit.__acting_extension
            __force_normal_layout = _circuit.__force_normal_layout
            __formerly_acting_extension = _circuit.__formerly_acting_extension
        End Sub

        Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub

#End Region

#Region "Serialisation,Cloning"

        <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Security",
                        "CA2123")>
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo,
                                           ByVal context As StreamingContext)
            MyBase.GetObjectData(info, context)

            info.AddValue("__acting_extension", __acting_extension)
            ' Keep this key name as it is. The deserialising constructor matches
            ' "__force_extension" when it reads saved drawings.
            info.AddValue("__force_extension", __force_normal_layout)
            info.AddValue("__formerly_acting_extension", __formerly_acting_extension)

        End Sub

        Public Sub New(info As SerializationInfo,
                       context As StreamingContext)
            MyBase.New(info, context)
            ' When this flag is set, all three flags keep their default value of False.
            If ElectricalOMCommon.Functions.BetaVersionOldOpening Then Exit Sub
            ' The entries are scanned instead of calling GetValue by name, because GetValue throws
            ' when a name is missing. A stream without these entries loads with the flags False.
            Dim _entries = info.GetEnumerator()
            While _entries.MoveNext()
                Dim e = _entries.Current
                If e.Name = "__acting_extension" Then
                    __acting_extension = info.GetValue("__acting_extension", GetType(Boolean))
                ElseIf e.Name = "__force_extension" Then
                    __force_normal_layout = info.GetValue("__force_extension", GetType(Boolean))
                ElseIf e.Name = "__formerly_acting_extension" Then
                    __formerly_acting_extension = info.GetValue("__formerly_acting_extension", GetType(Boolean))
                End If
            End While
        End Sub

        Public Sub New(ByVal cp As BaseExtensionBoard(Of SourceType, ContainerType))
            MyBase.New(cp)
            __acting_extension = cp.__acting_extension
            __force_normal_layout = cp.__force_normal_layout
            ' This copy (used by clone) resets the former-extension flag. The overload below (used
            ' by clone_no_children) keeps it.
            __formerly_acting_extension = False
        End Sub
        Public Sub New(ByVal cp As BaseExtensionBoard(Of SourceType, ContainerType),
                       ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            __acting_extension = cp.__acting_extension
            __force_normal_layout = cp.__force_normal_layout
            __formerly_acting_extension = cp.__formerly_acting_extension
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String,
                       ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)

        End Sub

#End Region

#Region "Adding"

        ''' <summary>
        ''' While copying, nothing runs, not even the base handler. On every other path the base
        ''' handler runs last.
        ''' </summary>
        Protected Overrides Sub _added_post_op_finally(node As ElectricalOMCommon.Tree.TreeNode)
            If Copying Then Exit Sub
            If Not _acting_extension OrElse _effective_group() Is Nothing Then
                MyBase._added_post_op_finally(node)
                Exit Sub
            End If
            Dim _layout = TryCast(node.ExtendedTag, LayoutOM)
            If _layout Is Nothing Then
                MyBase._added_post_op_finally(node)
                Exit Sub
            End If
            Dim _p1 As MiviTro.Geometry.gPoint
            With _layout
                ' When the added board is not an extension and the upstream board is leveled, it
                ' is untethered and placed as a distribution circuit on side One. The placement
                ' uses this board's way point for the circuit and the circuit's terminal position.
                If Not ._acting_extension Then

                    Dim _db = _obtain_upstream_db()
                    Dim _level_db = TryCast(_db, LeveledOM)
                    If _level_db IsNot Nothing AndAlso _level_db.NumberOfLevels > 0 Then

                        Dim _switch_board = TryCast(_layout, SwitchBoardOM)

                        _layout.Untethered = True

                        Dim _position As MiviTro.Geometry.gPoint
                        ' A switchboard is handled through its central switchboard, using the
                        ' supply terminal and the way at the layout manager's from-index.
                        If _switch_board IsNot Nothing Then
                            _switch_board = _switch_board._obtain_central_switchboard
                            _position = _switch_board.Terminal(Me, _switch_board.LayoutManagerSupplyIndex)
                            _p1 = Internal.Way(_switch_board.LayoutManagerFromIndex)
                            _switch_board._handle_untether_internal()
                        Else
                            Dim _circuit = CType(node.ExtendedTag, CircuitOM)
                            _position = _circuit.Terminal(Nothing, 0)
                            _p1 = Internal.Way(_index_of(_circuit))
                            _do_the_untether(_circuit)
                        End If
                        If _db IsNot Nothing Then
                            _level_db._place_distribution_circuit_internal(_db, VDFTypes.FeederSide.One, _p1, _position, _layout)
                        End If
                    End If
                Else
                    Dim _parent_board = _obtain_upstream_db()
                    Dim _level_db = TryCast(_parent_board, LeveledOM)
                    If _level_db IsNot Nothing AndAlso _level_db.NumberOfLevels > 0 Then
                        ._untether_distribution_circuits(True)
                    End If
                End If

            End With
            MyBase._added_post_op_finally(node)
        End Sub

        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM,
                                                Optional _handle_adjustment As Boolean = True)
            ' In compacted mode only circuits with _forced_display are laid out.
            If CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            If _acting_extension Then
                Update()
                ' CType gives Nothing for a missing group, so the check below covers that case. It
                ' throws if the group is not an ExtendableOM.
                Dim _supply = CType(_effective_group(), ExtendableOM)
                If _supply Is Nothing Then Exit Sub
                Dim _board_index As Integer = _effective_group()._index_of_incl(Me)
                Dim _index = Atoms.IndexOf(circuit)
                _supply.LayoutFinalCircuitFromExtensionBoard(circuit, _index, Me, _board_index, True)
            Else
                MyBase.LayoutFinalCircuit(circuit, _handle_adjustment)
            End If
        End Sub

        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM,
                                                _circuit_index As UInteger,
                                                Optional _handle_adjustment As Boolean = True)

            If CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            If _acting_extension Then
                Update()
                Dim _supply = CType(_effective_group(), ExtendableOM)
                If _supply Is Nothing Then Exit Sub
                Dim _board_index As Integer = _effective_group()._index_of_incl(Me)
                _supply.LayoutFinalCircuitFromExtensionBoard(circuit, _circuit_index, Me, _board_index, True)
            Else
                MyBase.LayoutFinalCircuit(circuit, _circuit_index, _handle_adjustment)
            End If
        End Sub

        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
            If _acting_extension Then
                Dim _supply = CType(_effective_group(), ExtendableOM)
                ' _replace_extensions and Update run even when there is no supply to forward to.
                Internal._replace_extensions()
                Update()
                If _supply Is Nothing Then Exit Sub
                Dim _board_index As Integer = _effective_group()._index_of_incl(Me)
                Dim _index = Atoms.IndexOf(circuit)
                ' A distribution circuit may be held in ManagedSwitchboards rather than in Atoms.
                If _index = -1 Then _index = ManagedSwitchboards.IndexOf(circuit)
                _supply.LayoutDistributionCircuitFromExtensionBoard(circuit, _index, Me, _board_index)
            Else
                MyBase.LayoutDistributionCircuit(circuit)
            End If

        End Sub


        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM,
                                                       _circuit_index As UInteger)
            If _acting_extension Then
                Internal._replace_extensions()
                Update()
                Dim _supply = CType(_effective_group(), ExtendableOM)
                If _supply Is Nothing Then Exit Sub
                Dim _board_index As Integer = _effective_group()._index_of_incl(Me)
                _supply.LayoutDistributionCircuitFromExtensionBoard(circuit, _circuit_index, Me, _board_index)
            Else
                MyBase.LayoutDistributionCircuit(circuit, _circuit_index)
            End If
        End Sub


        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM,
                                                                  index As UInteger,
                                                                  _extension_board As LayoutOM,
                                                                  _extension_index As UInteger,
                                                                  Optional _handle_adjustment As Boolean = True)
            If _acting_extension Then
                Update()
                Dim _board = CType(_effective_group(), ExtendableOM)
                If _board Is Nothing Then Exit Sub
                ' At each level the incoming extension index is replaced with this board's index
                ' in its own parent. _extension_board still points to the board that started the
                ' call. This repeats until a board that is not acting as an extension does the
                ' layout.
                _board.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _board._index_of_incl(Me), _handle_adjustment)
            Else
                MyBase.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index, _handle_adjustment)
            End If
        End Sub


        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM,
                                                                         index As UInteger,
                                                                         _extension_board As LayoutOM,
                                                                         _extension_index As UInteger)
            If _acting_extension Then
                Dim _board = CType(_effective_group(), ExtendableOM)
                Internal._replace_extensions()
                Update()
                If _board Is Nothing Then Exit Sub
                _board.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _board._index_of_incl(Me))
            Else
                MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
            End If

        End Sub

        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            If _acting_extension Then
                ' An extension board never lays itself out. It asks its parent to do it.
                RaiseNeedLayout()
            Else
                MyBase.Layout(_final_circuits)
            End If
        End Sub

        Public Overrides Sub Layout(_side As VDFTypes.FeederSide,
                                    Optional _final_circuits As Boolean = True)
            If _acting_extension Then
                RaiseNeedLayout()
            Else
                MyBase.Layout(_side, _final_circuits)
            End If
        End Sub

        Protected Overridable Sub _RaiseNeedLayoutInternal()
            MyBase.RaiseNeedLayout()
        End Sub

        Public Overrides Sub RaiseNeedLayout()
            If Me._acting_extension Then
                Dim _super = _effective_group()
                Internal._replace_extensions()
                Update()
                ' _no_need_layout is checked only after the extensions are replaced and the board
                ' is updated, so those steps run even when the request is suppressed.
                If _no_need_layout Then Exit Sub
                _super._SendForLayout(Me)
            Else
                _RaiseNeedLayoutInternal()
            End If

        End Sub

        Public Overrides Sub _RaiseDrawConductor()
            MyBase._RaiseDrawConductor()
        End Sub
        Protected Overrides Function _condition_to_raise_draw_conductor() As Boolean
            ' And evaluates both operands, so the base condition is always evaluated.
            Return MyBase._condition_to_raise_draw_conductor() And Not _acting_extension
        End Function

        Public Overrides Sub DrawConductor(who As CircuitOM)
            If _acting_extension Then Exit Sub
            MyBase.DrawConductor(who)
        End Sub

        ''' <summary>
        ''' Walks up while the current board acts as an extension. Switchboards follow their
        ''' LayoutManager, other boards follow their Group. Results come back only through the ByRef
        ''' arguments. When this board is not an extension, _supply is Me and _index and _eside are
        ''' left as passed in.
        ''' </summary>
        Protected Function _upstream_index(ByRef _supply As LayoutOM,
                                           ByRef _index As UInteger,
                                           ByRef _eside As VDFTypes.FeederSide) As UInteger
            Dim _active_board As LayoutOM = Me
            While _active_board._acting_extension
                Dim _cp As CircuitOM = _active_board
                Dim _switch_board = TryCast(_active_board, SwitchBoardOM)
                If _switch_board Is Nothing Then
                    _active_board = _cp.Group
                    _index = _active_board._index_of_incl(_cp)
                Else
                    _active_board = _switch_board.LayoutManager
                    _index = _switch_board.LayoutManagerFromIndex
                End If

                If _active_board Is Nothing Then
                    ' When no group or layout manager is found, the tag of this board's tree
                    ' parent is used instead.
                    _active_board = TreeNode.Parent.Tag
                    _index = _active_board._index_of_incl(_cp)
                End If

                _eside = _active_board._side(_index)
            End While
            _supply = _active_board
        End Function


        Private Function _upstream_index1(ByRef _supply As LayoutOM,
                                          ByRef _index As UInteger,
                                          ByRef _eside As VDFTypes.FeederSide) As UInteger Implements ExtensionBoardOM._upstream_index
            Return _upstream_index(_supply, _index, _eside)
        End Function

        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            If _acting_extension Then

                ' If drawing through the upstream supply throws, the board falls back to drawing
                ' only its own groups. The base drawing runs exactly once on every path.
                Try
                    Dim _eside As VDFTypes.FeederSide
                    Dim _index As UInteger
                    Dim _supply As LayoutOM
                    _upstream_index(_supply, _index, _eside)
                    ' The managed boards are taken from the side where the chain of extensions
                    ' enters the top supply.
                    Dim dbs = _supply._obtain_managed_dbs(Nothing, _eside, False)

                    _supply._func_draw_conductor_groups(_eside)(dbs, _supply, Me, _supply.pX, _supply.pY, who)
                    MyBase.DrawConductorGroups(who)
                    Exit Sub
                Catch ex As Exception
                    MyBase.DrawConductorGroups(who)
                    Exit Sub
                End Try
            End If
            MyBase.DrawConductorGroups(who)
        End Sub

        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            If _acting_extension Then
                ' A circuit being replaced is drawn with this board's own groups instead of going
                ' upstream.
                If Not who.UndergoingReplacement Then
                    Dim _db = _obtain_upstream_db()
                    If _db IsNot Nothing Then
                        _db.DrawConductorGroupsAutoMode(who)
                    End If
                Else
                    DrawConductorGroups(who)
                End If
            Else
                MyBase.DrawConductorGroupsAutoMode(who)
            End If
        End Sub

        Protected Overridable Sub _RegrowInternal()
            ' Need-layout and after-layout handling are paused during the base regrow and resumed
            ' with the tokens they returned.
            Dim _guID = DisableRaiseNeedLayout()
            Dim _guID2 = DisableLayoutHandlerAfter()
            MyBase._Regrow()
            Update()
            EnableRaiseNeedLayout(_guID)
            EnableLayoutHandlerAfter(_guID2)
        End Sub


        Protected Overridable Function _condition_no_raise_need_layout() As Boolean
            Return _acting_extension
        End Function

        Public Overrides Sub _Regrow()

            If Me._acting_extension Then
                ' Layout, need-layout and conductor drawing stay suppressed while regrowing and
                ' replacing extensions. They are re-enabled before the parent regrows, so the
                ' parent's pass can lay out and draw.
                Dim _guID = DisableLayout()
                Dim _guID3 = DisableRaiseNeedLayout()
                Dim _guID4 = DisableRaiseDrawConductor()
                _RegrowInternal()

                Internal._replace_extensions()

                EnableLayout(_guID)
                EnableRaiseNeedLayout(_guID3)

                EnableRaiseDrawConductor(_guID4)

                Dim _parent = _effective_group()
                If _parent IsNot Nothing Then
                    _parent.Regrow()
                End If
            Else
                MyBase._Regrow()
            End If
        End Sub
        Public Overrides Function clone() As ExposedOM Implements ExposedOM.clone
            Return New BaseExtensionBoard(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BaseExtensionBoard(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function

#End Region

#Region "Auxiliaries"


        ''' <summary>
        ''' In extension mode _do_clean_up is not used. The circuit goes through
        ''' LayoutDistributionCircuit.
        ''' </summary>
        Protected Overrides Sub _d(circuit As CircuitOM,
                                   Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                LayoutDistributionCircuit(circuit)
            Else
                MyBase._d(circuit, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub _d(circuit As CircuitOM,
                                   index As UInteger,
                                   Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                LayoutDistributionCircuit(circuit, index)
            Else

                MyBase._d(circuit, index, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub _l(_final_circuits As Boolean,
                                   Optional _do_clean_up As Boolean = True)

            If _acting_extension Then
                Dim _super = _effective_group()
                Internal._replace_extensions()
                Update()
                If _super Is Nothing Then Exit Sub
                ' The parent runs layout for the side this board occupies in it, not for any side
                ' given by the caller.
                _super._RunLayout(_super._side(_super._index_of_incl(Me)), _final_circuits)
            Else
                MyBase._l(_final_circuits, _do_clean_up)
            End If

        End Sub

        Protected Overrides Sub _l(_final_circuits As Boolean,
                                   _side As VDFTypes.FeederSide,
                                   Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                Dim _super = _effective_group()
                ' The requested side only affects which extensions are replaced. The parent's
                ' layout still uses this board's side.
                Internal._replace_extensions(_side)

                Update()
                If _super Is Nothing Then Exit Sub
                _super._RunLayout(_super._side(_super._index_of_incl(Me)), _final_circuits)
            Else
                MyBase._l(_final_circuits, _side, _do_clean_up)
            End If
        End Sub

        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            If _acting_extension Then
                Dim _super = _effective_group()

                Internal._replace_extensions()
                Update()
                If _super Is Nothing Then Exit Sub
                ' The _side argument is ignored here. The parent adjusts the side this board sits
                ' on.
                _super._HandleAdjustmentDistributionCircuits(_super._side(_super._index_of_incl(Me)))
            Else
                MyBase._HandleAdjustmentDistributionCircuits(_side)
            End If
        End Sub

        Public Overrides Sub _HandleAdjustment(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            If _acting_extension Then
                Dim _super = _effective_group()
                Internal._replace_extensions()
                Update()

                If _super Is Nothing Then Exit Sub
                _super._HandleAdjustment(_super._side(_super._index_of_incl(Me)))
            Else
                MyBase._HandleAdjustment(_side)
            End If
        End Sub

        ''' <summary>
        ''' The base runs first. Then the parent rebuilds its extensions container so that it
        ''' matches the restored state.
        ''' </summary>
        Public Overrides Sub _finish_undo_redo()
            MyBase._finish_undo_redo()
            If _acting_extension Then
                Dim _parent = _effective_group()
                If _parent Is Nothing Then Exit Sub
                Dim _adb = CType(_parent, ExtendableOM)
                _adb._fill_extensions_container()
            End If
        End Sub

        Public Overrides Sub _padding_adjustment_handler()
            If _acting_extension Then
                Dim _parent = _effective_group()
                If _parent Is Nothing Then Exit Sub
                _parent._padding_adjustment_handler()
            Else
                MyBase._padding_adjustment_handler()
            End If
        End Sub

        ''' <summary>
        ''' Depth first: nested extension boards on side One are laid out and added before this
        ''' board. For example, a nested board with 2 final circuits and this board with 3 atoms,
        ''' one of them a group, add 2 and then 2 entries.
        ''' </summary>
        Public Sub _layout_final_circuits(_source_box As MiviTro.Geometry.Box,
                                          _final_circuits As List(Of CircuitOM)) Implements ExtensionBoardOM._layout_final_circuits
            For Each _board As ExtensionBoardOM In _iterate_extension_boards(VDFTypes.FeederSide.One)
                _board._layout_final_circuits(_source_box, _final_circuits)
            Next

            _playout_final_circuits_extension_board(Atoms, Internal, fpX, fpY, _source_box)
            _final_circuits.AddRange(Atoms.Where(Function(_circuit) TypeOf (_circuit) Is GroupOM = False))
        End Sub

        Public Sub _draw_conductors_extension_board() Implements ExtensionBoardOM._draw_conductors_extension_board
            Dim _circuit As CircuitOM

            ' Null entries are skipped. Groups are drawn neither recursively nor directly.
            For _index = 0 To Atoms.Length - 1
                _circuit = _circuit_extended(_index, False)
                If _circuit Is Nothing Then _
                    Continue For
                If Helper._is_extension(_circuit) Then
                    CType(_circuit, ExtensionBoardOM)._draw_conductors_extension_board()
                ElseIf TypeOf (_circuit) Is GroupOM Then
                Else
                    _pdraw_conductor(Atoms, Internal, _circuit)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Climbs through extension parents and returns all boards of the first parent that is not
        ''' an extension, for the side where the last board in the chain sits.
        ''' </summary>
        Public Overridable Function _retrieve_all_dbs() As Object Implements ExtensionBoardOM._retrieve_all_dbs
            Dim _parent = _effective_group()
            If _parent._acting_extension Then
                Return CType(_parent, ExtensionBoardOM)._retrieve_all_dbs
            End If
            Return _parent._obtain_all_dbs(_parent._side(_parent._index_of_incl(Me)))
        End Function

        ''' <summary>
        ''' Returns the first ancestor that is not acting as an extension, or Nothing when the chain
        ''' has no parent.
        ''' </summary>
        Public Overridable Function _obtain_upstream_db() As Object Implements ExtensionBoardOM._obtain_upstream_db
            Dim _parent = _effective_group()
            If _parent Is Nothing Then Return Nothing
            If _parent._acting_extension Then
                Return CType(_parent, ExtensionBoardOM)._obtain_upstream_db()
            End If
            Return _parent
        End Function

        Public Overrides Sub _switchboards_padding_information(_source As LayoutOM,
                                                               _switchboard As SwitchBoardOM,
                                                               ByRef _display_index As UInteger,
                                                               ByRef _display_length As UInteger,
                                                               Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            If _acting_extension Then
                Dim _extension_index As UInteger
                Dim _supply As LayoutOM
                ' In extension mode _side is overwritten with the side where the chain enters the
                ' top supply, and that supply computes the display index and length.
                _upstream_index(_supply, _extension_index, _side)
                _supply._switchboards_padding_information(_source, _switchboard, _display_index, _display_length, _side)
            Else
                MyBase._switchboards_padding_information(_source, _switchboard, _display_index, _display_length, _side)
            End If

        End Sub

        Public Overrides Function _should_appear_in_presentation_mode() As Boolean
            ' A normal board always appears in presentation mode. An extension board appears only
            ' when it has groups.
            If Not _acting_extension Then Return True
            If _has_groups() Then Return True
            Return False
        End Function


#End Region

    End Class
End Namespace
