Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports System.Runtime.Serialization
Imports Algo

Namespace Layouts

    ''' <summary>
    ''' Distribution board that either lays itself out or, while acting as an extension, hands
    ''' layout, conductor drawing, regrowth and padding to the board above it. The mode is kept
    ''' through copies, undo and serialization.
    ''' </summary>
    <Serializable>
    Public Class BaseExtensionBoard(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New}) : Inherits DynamicExtendedSourceToGroup(Of SourceType, ContainerType) : Implements ExtensionBoardOM

        ''' <summary>
        ''' A SingleSourceOM parent has no sides, so there is nothing to match. Otherwise the
        ''' orientation is changed only when its type differs from that of the side this board sits
        ''' on. The second argument is True only for FeederSide.Two.
        ''' </summary>
        Protected Overridable Sub _reorientate_to_parent()
            Dim _parent_juncture = _effective_group()
            If TypeOf _parent_juncture Is SingleSourceOM Then Return
            Dim _side = _parent_juncture._side(_parent_juncture._index_of(Me))
            If Not Orientation2.GetType Is _parent_juncture(_side).GetType Then
                _parent_juncture._make_orientation_same(Me, _side = FeederSide.Two, True)
            End If
        End Sub

        ''' <summary>
        ''' A SingleSourceOM parent is skipped here, as in _reorientate_to_parent.
        ''' </summary>
        Protected Sub _regrow_parent()
            Dim _parent_juncture = _effective_group()
            If TypeOf _parent_juncture Is SingleSourceOM Then Return
            _parent_juncture.Regrow()
        End Sub

        Protected Sub _remove_conductors()
            DeleteConductors()
        End Sub

        ''' <summary>
        ''' While acting as an extension the upstream board positions this one, so presentation mode
        ''' must not reorient it on its own.
        ''' </summary>
        Protected Overrides Sub _handle_orientation_for_presentation_mode()
            If __acting_extension Then Return
            MyBase._handle_orientation_for_presentation_mode()
        End Sub

        Protected Overridable Sub _remove_extension_cable_parent()
        End Sub

        ''' <summary>
        ''' _check_undo runs before any field changes so undo captures the state before the switch.
        ''' Conductors are removed before the updates, because from now on the upstream board draws
        ''' them. Orientation is matched before the parent regrows, so the regrow lays this board
        ''' out on the right side.
        ''' </summary>
        Protected Overridable Sub _force_extension_layout_internal()
            _check_undo()
            __force_normal_layout = False
            _acting_extension = True
            _remove_conductors()
            ' Hiding conductors on the tree node's element is carried over to this board.
            If TypeOf TreeNode Is element AndAlso CType(TreeNode, element)._HideConductor Then _HideConductor(True)
            Internal.Update()
            Update()
            _reorientate_to_parent()
            _regrow_parent()
        End Sub


        ''' <summary>
        ''' Writes the fields only. The undo record, regrowth and untethering belong to
        ''' _force_normal_layout_internal.
        ''' </summary>
        Protected Overridable Sub _apply_fields_normal_layout() Implements ExtensionBoardOM._apply_fields_normal_layout
            __force_normal_layout = True
            _acting_extension = False
        End Sub

        ''' <summary>
        ''' Untethering from the parent happens only when a parent exists and the upstream board is
        ''' a LeveledOM with at least one level.
        ''' </summary>
        Protected Overridable Sub _force_normal_layout_post_op()
            Dim _parent_juncture = _effective_group()
            Dim _feeder = TryCast(_obtain_upstream_db(), LeveledOM)
            If _parent_juncture IsNot Nothing AndAlso _feeder IsNot Nothing AndAlso _feeder.NumberOfLevels > 0 Then
                _parent_juncture._do_the_untether(Me)
            End If
        End Sub

        ''' <summary>
        ''' The fields must be set before the parent regrows, so the regrow already treats this
        ''' board as a normal layout.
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
            ' An untethered board cannot act as an extension, so the flag is cleared first.
            If Untethered Then Untethered = False
            _force_extension_layout_internal()
        End Sub

        Public Overridable Sub _force_normal_layout() Implements ExtensionBoardOM._force_normal_layout
            _force_normal_layout_internal()
        End Sub

        Private __acting_extension As Boolean
        Private __force_normal_layout As Boolean
        Private __formerly_acting_extension As Boolean

        ''' <summary>
        ''' Copies the backing fields directly. This skips the property setters, so mirroring
        ''' records no undo step.
        ''' </summary>
        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim _baseExtension = CType(_cp, BaseExtensionBoard(Of SourceType, ContainerType))
            __acting_extension = _baseExtension.__acting_extension
            __force_normal_layout = _baseExtension.__force_normal_layout
            __formerly_acting_extension = _baseExtension.__formerly_acting_extension
        End Sub

        Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op(_original)
        End Sub

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("__acting_extension", __acting_extension)
            ' The key is "__force_extension" even though it holds __force_normal_layout. Saved
            ' drawings depend on the key names, so none of the three may be renamed.
            info.AddValue("__force_extension", __force_normal_layout)
            info.AddValue("__formerly_acting_extension", __formerly_acting_extension)
        End Sub


        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            ' In this mode the three flags are not read and stay False.
            If Functions.BetaVersionOldOpening Then Return
            ' Names are looked up by enumeration rather than by calling GetValue directly, so a
            ' drawing that lacks a key keeps that flag at False instead of failing to load.
            Dim _enumerator = info.GetEnumerator()
            While _enumerator.MoveNext()
                Dim _current = _enumerator.Current
                If _current.Name = "__acting_extension" Then
                    __acting_extension = info.GetValue("__acting_extension", GetType(Boolean))
                ElseIf _current.Name = "__force_extension" Then
                    __force_normal_layout = info.GetValue("__force_extension", GetType(Boolean))
                ElseIf _current.Name = "__formerly_acting_extension" Then
                    __formerly_acting_extension = info.GetValue("__formerly_acting_extension", GetType(Boolean))
                End If
            End While
        End Sub

        ''' <summary>
        ''' A plain copy keeps the mode but never carries the "formerly acting extension" flag. The
        ''' copy taking an InitializationMethod keeps all three flags.
        ''' </summary>
        Public Sub New(cp As BaseExtensionBoard(Of SourceType, ContainerType))
            MyBase.New(cp)
            __acting_extension = cp.__acting_extension
            __force_normal_layout = cp.__force_normal_layout
            __formerly_acting_extension = False
        End Sub

        Public Sub New(cp As BaseExtensionBoard(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            __acting_extension = cp.__acting_extension
            __force_normal_layout = cp.__force_normal_layout
            __formerly_acting_extension = cp.__formerly_acting_extension
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Relative)
            MyBase.New(source_kind, _T1)
        End Sub

#Region "Overrides"

        Protected Overrides Sub _added_post_op_finally(node As ElectricalOMCommon.Tree.TreeNode)
            ' Nothing is untethered or re-placed while a copy is being built.
            If Copying Then Return
            If _acting_extension AndAlso _effective_group() IsNot Nothing Then
                Dim _layout = TryCast(node.ExtendedTag, LayoutOM)
                If _layout IsNot Nothing Then
                    Dim parentLayout = _layout
                    ' A child that lays itself out is untethered and placed on the upstream board
                    ' as a distribution circuit on FeederSide.One. This happens only when that
                    ' upstream board is a LeveledOM with levels.
                    If parentLayout._acting_extension = False Then
                        Dim _upstream = _obtain_upstream_db()
                        Dim _feeder = TryCast(_upstream, LeveledOM)
                        If _feeder IsNot Nothing AndAlso _feeder.NumberOfLevels > 0 Then
                            Dim _switchboard = TryCast(_layout, SwitchBoardOM)
                            _layout.Untethered = True
                            Dim _terminal_Point As gPoint
                            Dim _terminal As gPoint
                            If _switchboard IsNot Nothing Then
                                ' A switchboard is placed through its central switchboard, using
                                ' that board's supply index and the way of its from-index.
                                _switchboard = _switchboard._obtain_central_switchboard()
                                _terminal_Point = _switchboard.Terminal(Me, _switchboard.LayoutManagerSupplyIndex)
                                _terminal = Internal.Way(_switchboard.LayoutManagerFromIndex)
                                _switchboard._handle_untether_internal()
                            Else
                                Dim _czero = CType(node.ExtendedTag, CircuitOM)
                                _terminal_Point = _czero.Terminal(Nothing, 0)
                                _terminal = Internal.Way(_index_of(_czero))
                                _do_the_untether(_czero)
                            End If
                            _feeder._place_distribution_circuit_internal(_upstream, FeederSide.One, _terminal, _terminal_Point, _layout)
                        End If
                    Else
                        ' A child that also acts as an extension makes its own distribution
                        ' circuits untether.
                        Dim _feeder = TryCast(_obtain_upstream_db(), LeveledOM)
                        If _feeder IsNot Nothing AndAlso _feeder.NumberOfLevels > 0 Then
                            parentLayout._untether_distribution_circuits(True)
                        End If
                    End If
                End If
            End If
            MyBase._added_post_op_finally(node)
        End Sub

        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
            ' In compacted mode, only circuits forced onto the display are laid out.
            If CompactedMode AndAlso Not circuit._forced_display Then Return
            If _acting_extension Then
                Update()
                Dim xLayoutManager = _effective_group()
                ' CType accepts Nothing, so the IsNot Nothing test below catches a missing parent.
                ' A parent of any other type is not an ExtendableOM and fails the cast.
                Dim _ExtDB = CType(xLayoutManager, ExtendableOM)
                If _ExtDB IsNot Nothing Then
                    ' The parent gets two indices: this board's place among its own children,
                    ' including extensions, and the circuit's place in Atoms.
                    Dim _dbIndex = _effective_group()._index_of_incl(Me)
                    Dim _ViewIndex = Atoms.IndexOf(circuit)
                    _ExtDB.LayoutFinalCircuitFromExtensionBoard(circuit, CType(_ViewIndex, UInt32), Me, CType(_dbIndex, UInt32))
                End If
            Else
                MyBase.LayoutFinalCircuit(circuit, _handle_adjustment)
            End If
        End Sub


        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, _circuit_index As UInteger, Optional _handle_adjustment As Boolean = True)
            If CompactedMode AndAlso Not circuit._forced_display Then Return
            If _acting_extension Then
                Update()
                Dim xLayoutManager = _effective_group()
                Dim _ExtDB = CType(xLayoutManager, ExtendableOM)
                If _ExtDB IsNot Nothing Then
                    Dim _dbIndex = _effective_group()._index_of_incl(Me)
                    _ExtDB.LayoutFinalCircuitFromExtensionBoard(circuit, _circuit_index, Me, CType(_dbIndex, UInt32))
                End If
            Else
                MyBase.LayoutFinalCircuit(circuit, _circuit_index, _handle_adjustment)
            End If
        End Sub

        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
            If _acting_extension Then
                Dim _parent_juncture = CType(_effective_group(), ExtendableOM)
                Internal._replace_extensions()
                Update()
                If _parent_juncture IsNot Nothing Then
                    Dim _dbIndex = _effective_group()._index_of_incl(Me)
                    Dim _ViewIndex = Atoms.IndexOf(circuit)
                    ' A circuit not found in Atoms is looked up among the managed switchboards.
                    If _ViewIndex = -1 Then _ViewIndex = ManagedSwitchboards.IndexOf(circuit)
                    _parent_juncture.LayoutDistributionCircuitFromExtensionBoard(circuit, CType(_ViewIndex, UInt32), Me, CType(_dbIndex, UInt32))
                End If
            Else
                MyBase.LayoutDistributionCircuit(circuit)
            End If
        End Sub


        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM, _circuit_index As UInt32)
            If _acting_extension Then
                Internal._replace_extensions()
                Update()
                Dim _parent_juncture = CType(_effective_group(), ExtendableOM)
                If _parent_juncture IsNot Nothing Then
                    Dim _dbIndex = _effective_group()._index_of_incl(Me)
                    _parent_juncture.LayoutDistributionCircuitFromExtensionBoard(circuit, _circuit_index, Me, CType(_dbIndex, UInt32))
                End If
            Else
                MyBase.LayoutDistributionCircuit(circuit, _circuit_index)
            End If
        End Sub

        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM,
                                                                  _extension_index As UInteger, Optional _handle_adjustment As Boolean = True)

            If _acting_extension Then
                Update()
                Dim xLayoutManager = _effective_group()
                Dim _ExtDB = CType(xLayoutManager, ExtendableOM)
                If _ExtDB IsNot Nothing Then
                    ' The caller's _extension_index is replaced by this board's index in its own
                    ' parent as the request moves up the chain, while _extension_board stays the
                    ' board that started it.
                    Dim _dbIndex = CType(xLayoutManager, GroupOM)._index_of_incl(Me)
                    _ExtDB.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, CType(_dbIndex, UInt32), _handle_adjustment)
                End If
            Else
                MyBase.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index, _handle_adjustment)
            End If

        End Sub

        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM,
            index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger)

            If _acting_extension Then
                Dim xLayoutManager = _effective_group()
                Internal._replace_extensions()
                Update()
                Dim _ExtDB = CType(xLayoutManager, ExtendableOM)
                If _ExtDB IsNot Nothing Then
                    Dim _dbIndex = CType(xLayoutManager, GroupOM)._index_of_incl(Me)
                    _ExtDB.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, CType(_dbIndex, UInt32))
                End If
            Else
                MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
            End If

        End Sub

        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            ' An extension never runs its own layout. It asks the upstream board through
            ' RaiseNeedLayout instead.
            If _acting_extension Then
                RaiseNeedLayout()
            Else
                MyBase.Layout(_final_circuits)
            End If
        End Sub

        Public Overrides Sub Layout(_side As FeederSide, Optional _final_circuits As Boolean = True)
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
            If _acting_extension Then
                Dim _parent_juncture = _effective_group()
                ' Extensions are replaced and the board is updated even when _no_need_layout is
                ' set. Only sending the request to the parent is skipped.
                Internal._replace_extensions()
                Update()
                If _no_need_layout Then Return
                If _parent_juncture IsNot Nothing Then
                    _parent_juncture._SendForLayout(Me)
                End If
            Else
                _RaiseNeedLayoutInternal()
            End If
        End Sub

        Public Overrides Sub _RaiseDrawConductor()
            MyBase._RaiseDrawConductor()
        End Sub

        Protected Overrides Function _condition_to_raise_draw_conductor() As Boolean
            ' Conductors are never raised for drawing while acting as an extension.
            Return MyBase._condition_to_raise_draw_conductor() And Not _acting_extension
        End Function

        Public Overrides Sub DrawConductor(who As CircuitOM)
            If _acting_extension Then Return
            MyBase.DrawConductor(who)
        End Sub

        ''' <summary>
        ''' Walks up through every ancestor that acts as an extension and stops at the first one
        ''' that does not, or where a circuit has no group. Switchboards move through their layout
        ''' manager and its from-index. If Me does not act as an extension, _supply is Me and _index
        ''' and _eside are left unchanged. Callers read the ByRef results, not the return value.
        ''' </summary>
        Protected Function _upstream_index(ByRef _supply As LayoutOM, ByRef _index As UInt32, ByRef _eside As FeederSide) As UInt32 Implements ExtensionBoardOM._upstream_index
            Dim _layout As LayoutOM = Me
            Do While _layout._acting_extension = True
                Dim _circuit = CType(_layout, CircuitOM)
                Dim _switchboard = TryCast(_layout, SwitchBoardOM)
                If _circuit.Group Is Nothing Then Exit Do
                If _switchboard Is Nothing Then
                    _layout = _circuit.Group
                    _index = _layout._index_of_incl(_circuit)
                Else
                    _layout = _switchboard.LayoutManager
                    _index = _switchboard.LayoutManagerFromIndex
                End If
                If _layout Is Nothing Then
                    _layout = CType(TreeNode.Parent.Tag, LayoutOM)
                    _index = _layout._index_of_incl(_circuit)
                End If
                _eside = _layout._side(_index)
            Loop
            _supply = _layout
        End Function


        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            If _acting_extension Then
                Dim _supply As LayoutOM
                Dim _index As UInt32
                Dim _side As FeederSide
                Dim _journey_information As List(Of Triplet)
                ' The upstream board draws the conductor groups for the whole chain first, then
                ' this board draws its own. If anything in the upstream step throws, only the
                ' local drawing is done.
                Try : _upstream_index(_supply, _index, _side)
                    Dim _iterator = _supply._obtain_managed_dbs(_journey_information, _side, False)
                    _supply._func_draw_conductor_groups(_side).Invoke(_iterator, _supply, Me, _supply.PositionX, _supply.PositionY, who)
                    MyBase.DrawConductorGroups(who)
                Catch ex As Exception
                    MyBase.DrawConductorGroups(who)
                End Try
            Else
                MyBase.DrawConductorGroups(who)
            End If
        End Sub

        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            If _acting_extension Then
                ' A circuit that is being replaced is drawn locally and not through the upstream
                ' board.
                If who.UndergoingReplacement = False Then
                    Dim _up = _obtain_upstream_db()
                    If _up IsNot Nothing Then
                        _up.DrawConductorGroupsAutoMode(who)
                    End If
                Else
                    DrawConductorGroups(who)
                End If
            Else
                MyBase.DrawConductorGroupsAutoMode(who)
            End If
        End Sub


        ''' <summary>
        ''' The base regrow runs with layout requests and the after-layout handler suppressed, and
        ''' each is enabled again with the id returned when it was disabled. Without this, regrowing
        ''' an extension would start layout passes partway through the regrow.
        ''' </summary>
        Protected Overridable Sub _RegrowInternal()
            Dim _none = DisableRaiseNeedLayout()
            Dim _idLayout = DisableLayoutHandlerAfter()
            MyBase._Regrow()
            Update()
            EnableRaiseNeedLayout(_none)
            EnableLayoutHandlerAfter(_idLayout)
        End Sub

        Protected Overridable Function _condition_no_raise_need_layout() As Boolean
            Return _acting_extension
        End Function

        Public Overrides Sub _Regrow()
            ' Layout, need-layout and conductor drawing stay disabled until the extensions have
            ' been replaced. Only after that does the parent regrow, so one pass at the parent
            ' level lays out the whole chain.
            If _acting_extension Then
                Dim _layoutID = DisableLayout()
                Dim _NeedLayoutID = DisableRaiseNeedLayout()
                Dim _draw_id = DisableRaiseDrawConductor()
                _RegrowInternal()
                Internal._replace_extensions()
                EnableLayout(_layoutID)
                EnableRaiseNeedLayout(_NeedLayoutID)
                EnableRaiseDrawConductor(_draw_id)
                Dim _effective = _effective_group()
                If _effective IsNot Nothing Then _effective.Regrow()
            Else
                MyBase._Regrow()
            End If
        End Sub

#End Region

        Public Overrides Function clone() As ExposedOM
            ' This goes through the plain copy constructor, so the clone's "formerly acting
            ' extension" flag is False.
            Return New BaseExtensionBoard(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BaseExtensionBoard(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function


        Protected Overrides Sub LayoutDistributionCircuitWithRearrangement(circuit As CircuitOM, Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                LayoutDistributionCircuit(circuit)
            Else
                MyBase.LayoutDistributionCircuitWithRearrangement(circuit, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub LayoutDistributionCircuitWithRearrangement(circuit As CircuitOM, index As UInteger, Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                LayoutDistributionCircuit(circuit, index)
            Else
                MyBase.LayoutDistributionCircuitWithRearrangement(circuit, index, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub RunLayoutPass(_final_circuits As Boolean, Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                Dim _parent_juncture = _effective_group()
                Internal._replace_extensions()
                Update()
                If Not _parent_juncture Is Nothing Then
                    ' Whatever side is passed in, the parent lays out the side this board is
                    ' attached to.
                    _parent_juncture._RunLayout(_parent_juncture._side(_parent_juncture._index_of_incl(Me)), _final_circuits)
                End If
            Else
                MyBase.RunLayoutPass(_final_circuits, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub RunLayoutPass(_final_circuits As Boolean, _side As FeederSide, Optional _do_clean_up As Boolean = True)
            If _acting_extension Then
                Dim _parent_juncture = _effective_group()
                Internal._replace_extensions(_side)
                Update()
                If Not _parent_juncture Is Nothing Then
                    _parent_juncture._RunLayout(_parent_juncture._side(_parent_juncture._index_of_incl(Me)), _final_circuits)
                End If
            Else
                MyBase.RunLayoutPass(_final_circuits, _side, _do_clean_up)
            End If
        End Sub

        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As FeederSide = FeederSide.One)
            If _acting_extension Then
                Dim _parent_juncture = _effective_group()
                Internal._replace_extensions()
                Update()
                If _parent_juncture IsNot Nothing Then _parent_juncture._HandleAdjustmentDistributionCircuits(_parent_juncture._side(_parent_juncture._index_of_incl(Me)))
            Else
                MyBase._HandleAdjustmentDistributionCircuits(_side)
            End If
        End Sub

        Public Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One)
            If _acting_extension Then
                Dim _parent_juncture = _effective_group()
                Internal._replace_extensions()
                Update()
                If _parent_juncture IsNot Nothing Then _parent_juncture._HandleAdjustment(_parent_juncture._side(_parent_juncture._index_of_incl(Me)))
            Else
                MyBase._HandleAdjustment(_side)
            End If
        End Sub

        Public Overrides Sub _finish_undo_redo()
            ' Undo or redo can change which boards are extensions, so the parent's extensions
            ' container is filled again after the base has restored the state.
            MyBase._finish_undo_redo()
            If _acting_extension Then
                Dim _parent_juncture = _effective_group()
                If _parent_juncture IsNot Nothing AndAlso TypeOf _parent_juncture Is ExtendableOM Then
                    CType(_parent_juncture, ExtendableOM)._fill_extensions_container()
                End If
            End If
        End Sub

        Public Overrides Sub _padding_adjustment_handler()
            If _acting_extension Then
                Dim _parent_juncture As LayoutOM = _effective_group()
                If _parent_juncture IsNot Nothing Then
                    _parent_juncture._padding_adjustment_handler()
                End If
            Else
                MyBase._padding_adjustment_handler()
            End If
        End Sub

        ''' <summary>
        ''' Nested extension boards on FeederSide.One are laid out first and add their circuits to
        ''' the same list. Group circuits are left out of the list.
        ''' </summary>
        Public Sub _layout_final_circuits(_source_box As Box, _final_circuits As List(Of CircuitOM)) Implements ExtensionBoardOM._layout_final_circuits
            For Each _extension_board In _iterate_extension_boards(FeederSide.One)
                CType(_extension_board, ExtensionBoardOM)._layout_final_circuits(_source_box, _final_circuits)
            Next
            _playout_final_circuits_extension_board(Atoms, Internal, fpX, fpY, _source_box)
            _final_circuits.AddRange(Atoms.Where(Function(_circuit As CircuitOM) TryCast(_circuit, GroupOM) Is Nothing))
        End Sub

        Public Sub _draw_conductors_extension_board() Implements ExtensionBoardOM._draw_conductors_extension_board
            ' Nested extensions draw their own conductors recursively. Empty slots and groups are
            ' skipped.
            For _index As Integer = 0 To Atoms.Length - 1
                Dim _circuit = _circuit_extended(_index, False)
                If _circuit Is Nothing Then Continue For
                If Helper._is_extension(_circuit) Then
                    CType(_circuit, ExtensionBoardOM)._draw_conductors_extension_board()
                ElseIf Not TypeOf _circuit Is GroupOM Then
                    _pdraw_conductor(Atoms, Internal, _circuit)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Goes up to the first ancestor that does not act as an extension. The parent must not be
        ''' Nothing.
        ''' </summary>
        Public Overridable Function _retrieve_all_dbs() As Object Implements ExtensionBoardOM._retrieve_all_dbs
            Dim _parent = _effective_group()
            If _parent._acting_extension Then
                Return CType(_parent, ExtensionBoardOM)._retrieve_all_dbs()
            Else
                Return _parent._obtain_all_dbs(_parent._side(_parent._index_of_incl(Me)))
            End If
        End Function

        ''' <summary>
        ''' Returns the nearest ancestor that does not act as an extension, or Nothing when there is
        ''' no parent.
        ''' </summary>
        Public Overridable Function _obtain_upstream_db() As Object Implements ExtensionBoardOM._obtain_upstream_db
            Dim _parent = _effective_group()
            If _parent Is Nothing Then
                Return Nothing
            ElseIf _parent._acting_extension Then
                Return CType(_parent, ExtensionBoardOM)._obtain_upstream_db()
            Else
                Return _parent
            End If
        End Function

        Public Overrides Property _acting_extension As Boolean
            Get
                Return __acting_extension
            End Get
            Set(value As Boolean)
                If __acting_extension = value Then Return
                _check_undo()
                __acting_extension = value
            End Set
        End Property

        Public Property _formerly_acting_extension As Boolean Implements ExtensionBoardOM._formerly_acting_extension
            Get
                Return __formerly_acting_extension
            End Get
            Set(value As Boolean)
                If value = __formerly_acting_extension Then Return
                _check_undo()
                __formerly_acting_extension = value
            End Set
        End Property

        Public Overrides Sub _switchboards_padding_information(_source As LayoutOM, _switchboard As SwitchBoardOM,
        ByRef _display_index As UInteger, ByRef _display_length As UInteger, Optional _side As FeederSide = FeederSide.One)
            ' The padding is computed by the upstream supply found by _upstream_index, using the
            ' side where the chain attaches. The _side argument is not used here.
            If _acting_extension Then
                Dim _extension_db = Nothing
                Dim _extension_Index = Nothing
                Dim _extension_side = Nothing
                _upstream_index(_extension_db, _extension_Index, _extension_side)
                _extension_db._switchboards_padding_information(_source, _switchboard, _display_index, _display_length, _extension_side)
            Else
                MyBase._switchboards_padding_information(_source, _switchboard, _display_index, _display_length, _side)
            End If
        End Sub

        Public Overrides Function _should_appear_in_presentation_mode() As Boolean
            ' An extension appears in presentation mode only when it has groups. A board that lays
            ' itself out always appears.
            If _acting_extension Then
                If _has_groups() Then Return True
                Return False
            End If
            Return True
        End Function

    End Class

End Namespace
