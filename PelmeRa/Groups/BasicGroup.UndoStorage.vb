' Records undo state for a group before it changes and restores it later. Most _check_undo*
' methods go ahead only when undo is active, the tree view agrees to begin undo, and the history
' has no entry of that kind yet. They then store a snapshot: a full figure copy, a graphic, an ECS
' matrix clone, a layer or the group boxes. A Guid-guarded copy flag stops the figure copy from
' setting off nested undo storage. Mutators such as the panel, switchboard and label methods call
' _check_undo first, and GroupReplaceUndoAction swaps the group with a stored copy in a prepare,
' mirror, finish sequence.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.Windows
Imports CustomVDFObjects
Imports MiviTro.Geometry
Imports System.Runtime.Serialization

Namespace Groups
    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, FeederOM, New})
        Implements GroupOM, CircuitOM, IEnumerable(Of gPoint), ISerializable, IUndoRedo, IUndoHistoryOwner
        ''This is the actual layout
#Region "Undo"
        'In order to avoid infinite loops when adding things in to the undo history objects which may themselves create
        'undo history items


        Protected Overridable Sub _store_figure_for_undo()
            ' Copies the whole group and hands the copy to _create_undo_action_from_copy.
            ' _check_undo runs this inside the copy lock, so work done while copying does not
            ' record undo again.
            _create_undo_action_from_copy(Elements.Functions._get_copy(Me))
        End Sub

        ''' <summary>
        ''' Records a graphic entry rather than an ECS entry. _check_undo_ecs_matrix calls it for
        ''' ECS changes.
        ''' </summary>
        Protected Overridable Sub _store_graphic_for_undo()
            Me._create_undo_graphic()
        End Sub

        Protected Overridable Sub _store_ecs_matrix_for_undo()
            ' A clone of the matrix, not the live one, is passed to the action.
            Dim _clone = Internal.ECSMatrix.Clone
            Dim _undo As New ECSMatrixUndoAction(Me, _clone)
            Me._add_undo_item(_undo)
        End Sub


        Protected Overridable Sub _store_layer_for_undo()
            Dim _undo = New LayerUndoAction(Me, Me.Layer(False))
            _add_undo_item(_undo)
        End Sub

        Protected Overridable Sub _store_groupboxes_for_undo()
            ' Wraps the current bounds, the conductor box and the no-incomer box in new Box
            ' instances before recording them together in one action.
            Dim _undo = New GroupboxUndoAction(Me, New Box(Bounds), New Box(_b_for_conductors), New Box(_b_no_incomer))
            Me._add_undo_item(_undo)
        End Sub
        ''' <summary>
        ''' Empty, so _check_undo_vdgroup stores nothing even when all its conditions hold.
        ''' </summary>
        Protected Overridable Sub _store_vdgroup_for_undo()

        End Sub

        Public Overridable Sub _check_undo() Implements Primitives.ComparableBaseOM._check_undo
            ' Nothing is stored without an active tree view, and a figure copy is skipped once
            ' the history already has replacements or while this group is being copied for it
            ' (the copied figures report to the same group).
            If _undo_active AndAlso Not _copying_for_undo AndAlso _begin_undo() AndAlso Not _undo_history._has_replacements Then
                ' The AndAlso chain evaluates _begin_undo only after the cheap flag tests pass.
                ' Only a non-Nothing token from _enable_copying_for_undo may release the lock.
                Dim _guid = _enable_copying_for_undo()
                _store_figure_for_undo()
                If Not _guid Is Nothing Then
                    _disable_copying_for_undo(_guid)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Overridable so a derived group can change what counts as an existing graphic for the ECS
        ''' check.
        ''' </summary>
        Protected Overridable Function _has_graphic_for_undo() As Boolean
            Return _undo_history._has_graphic
        End Function

        'The graphic is needed for cases in which the figures would have been changed significantly by executing the command
        Public Overridable Sub _check_undo_ecs_matrix() Implements Primitives.BaseOM._check_undo_ecs_matrix
            ' Skips storing if the history already has either an ECS entry or a graphic, since
            ' either can restore the changed figures. The Or evaluates both tests.
            If _undo_active AndAlso _begin_undo() AndAlso Not (_undo_history._has_ecs Or _has_graphic_for_undo()) Then 'Does it have this thing?
                _store_graphic_for_undo()
            End If
        End Sub
        Public Overridable Sub _check_undo_layer() Implements Primitives.BaseOM._check_undo_layer
            If _undo_active AndAlso _begin_undo() AndAlso Not _undo_history._has_layer Then 'Does it have this thing?
                _store_layer_for_undo()
            End If
        End Sub
        Public Overridable Sub _check_undo_groupboxes()
            If _undo_active AndAlso _begin_undo() AndAlso Not _undo_history._has_groupboxes Then 'Does it have this thing?
                _store_groupboxes_for_undo()
            End If
        End Sub
        Public Overridable Sub _check_undo_vdgroup()
            If _undo_active AndAlso _begin_undo() AndAlso Not _undo_history._has_vdgroup Then
                _store_vdgroup_for_undo()
            End If
        End Sub
        ''' <summary>
        ''' Returns a fresh Guid token, or Nothing when copying is already under way. A nested
        ''' caller therefore gets no token and cannot clear a flag it did not set.
        ''' </summary>
        Public Function _enable_copying_for_undo() As Object
            If Not _copying_for_undo Then
                _copying_for_undo_lock = Guid.NewGuid
                _copying_for_undo = True
                Return _copying_for_undo_lock
            End If
        End Function
        ''' <summary>
        ''' Clears the flag only when the token matches the one issued by _enable_copying_for_undo.
        ''' A stale or foreign token leaves copying on.
        ''' </summary>
        Public Sub _disable_copying_for_undo(_guid As Guid)
            If Not _copying_for_undo_lock Is Nothing AndAlso _guid.Equals(_copying_for_undo_lock) Then
                _copying_for_undo = False
                _copying_for_undo_lock = Nothing
            End If
        End Sub


        Public ReadOnly Property CopyingForUndo As Boolean
            Get
                Return _copying_for_undo
            End Get
        End Property


        ''' <summary>
        ''' Like the two methods after it, this passes the conductor and this group's history to a
        ''' shared helper once undo is active and begun.
        ''' </summary>
        Public Overridable Sub _add_conductor_replace_undo_action(conductor As ConductorOM) Implements Primitives.CircuitOM._add_conductor_replace_undo_action
            If _undo_active AndAlso _begin_undo() Then
                Elements.Functions._add_conductor_replace_internal(Me, _undo_history, conductor)
            End If
        End Sub

        Public Overridable Sub _add_conductor_ecs_undo_action(conductor As ConductorOM) Implements Primitives.CircuitOM._add_conductor_ecs_undo_action
            If _undo_active AndAlso _begin_undo() Then
                Elements.Functions._add_conductor_ecs_internal(Me, _undo_history, conductor)
            End If
        End Sub
        Public Overridable Sub _add_conductor_layer_undo_action(conductor As ConductorOM) Implements Primitives.CircuitOM._add_conductor_layer_undo_action
            If _undo_active AndAlso _begin_undo() Then
                Elements.Functions._add_conductor_layer_internal(Me, _undo_history, conductor)
            End If
        End Sub
        Public Sub _remove_to_supply_sbs(_index As UInt32) Implements Primitives.GroupOM._remove_to_supply_sbs
            ' Undo is recorded before the list changes. An entry is removed only when its slot is
            ' not Nothing.
            Me._check_undo()
            If Me.AllSwitchboards.Item(_index) IsNot Nothing Then
                Me.AllSwitchboards.RemoveAt(_index)
            End If
        End Sub
        Public Sub _add_to_supply_sbs(_index As UInt32, _switchboard As SwitchBoardOM) Implements Primitives.GroupOM._add_to_supply_sbs
            Me._check_undo()
            ' Records undo, then inserts the switchboard at the given position.
            Me.AllSwitchboards.Insert(_index, _switchboard)
        End Sub
        Public Property Swapped As Boolean Implements Primitives.CircuitOM.Swapped
            Get
                ' Swapped is another name for PendingSearch: reading and writing either touches
                ' the same value.
                Return PendingSearch
            End Get
            Set(value As Boolean)
                PendingSearch = value
            End Set
        End Property
        Public Function _has_own_switchboard() As Boolean Implements Primitives.GroupOM._has_own_switchboard
            ' Checks only the direct atoms. _has_switchboard checks _circuit_extended(_i, False)
            ' instead.
            For _i As Integer = 0 To Me.Atoms.Length - 1
                If TypeOf Me.Atoms.Item(_i) Is SwitchBoardOM Then
                    Return True
                End If
            Next
            Return False
        End Function
        Public Function _has_switchboard() As Boolean Implements Primitives.GroupOM._has_switchboard
            For _i As Integer = 0 To Me.Atoms.Length - 1
                If TypeOf Me._circuit_extended(_i, False) Is SwitchBoardOM Then
                    Return True
                End If
            Next
            Return False
        End Function
        Public Function _will_run_layout() As Boolean Implements Primitives.GroupOM._will_run_layout
            ' Example: no own switchboard, NoRegrow True and NoInitialLayout False give False Or
            ' False Or True = True, and Not Swapped decides the result. Once Swapped is True the
            ' result is always False. Or and And evaluate every operand.
            Return (_has_own_switchboard() Or Not Me.NoRegrow Or Not Me.NoInitialLayout) And Not Me.Swapped
        End Function
        ''Returns true if the group has any switchboard in the range
        ''A switchboard must have at aleast two modules to be in range
        Public Function _has_switchboard_in_range(_bottom As UInt32, _top As UInt32) As Boolean Implements Primitives.GroupOM._has_switchboard_in_range
            ' The upper bound is exclusive. For example, _bottom 2 and _top 5 check slots 2, 3 and
            ' 4. A slot counts only when it holds a SwitchBoardOM whose _ModulesCount exceeds 1.
            For _i As Integer = _bottom To _top - 1
                If Not Me.AllSwitchboards.Item(_i) Is Nothing AndAlso TypeOf Me.AllSwitchboards.Item(_i) Is SwitchBoardOM AndAlso DirectCast(Me.AllSwitchboards.Item(_i), SwitchBoardOM).Switchboards._ModulesCount > 1 Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region
        Protected Sub _remove_figure_internal(_circuit As CircuitOM)
            _circuit.RemoveFigure()
        End Sub
        Protected Overridable Sub _remove_figures()
            ' The layer is stored before any figure is removed, so the history holds the layer as
            ' it was.
            _check_undo_layer()
            _remove_figure_internal(Me)
            ' After the group's own figure, each circuit in Atoms.Store has its figure removed.
            For Each _circuit As CircuitOM In Me.Atoms.Store
                _remove_figure_internal(_circuit)
            Next
        End Sub
        Public Overridable Sub _connect_treenode_handlers() Implements CircuitOM._connect_treenode_handlers
            Me._source._connect_treenode_handlers()
        End Sub
        Public Overridable Sub _disconnect_treenode_handlers() Implements CircuitOM._disconnect_treenode_handlers
            Me._source._disconnect_treenode_handlers()
        End Sub
        '''<summary>
        '''This is needed because for undo we do not want to reconnect the treenode
        '''handlers because they will be reconnected by the source when required
        '''</summary>
        Protected Overridable Function _floating_for_undo() As Boolean Implements GroupOM._floating_for_undo
            ' Overridable so a derived group can report floating differently for undo.
            Return Me.Floating
        End Function
        Protected Sub _connect_treenode_handlers_downstream()
            Dim _circuit As CircuitOM
            For _i As Integer = 0 To Me.Atoms.Length - 1
                _circuit = Me.Atoms.Item(_i)
                If Not _circuit Is Nothing Then
                    _circuit._disconnect_treenode_handlers()
                End If
            Next
        End Sub
        Protected Sub _disconnect_treenode_handlers_downstream()
            Dim _circuit As CircuitOM
            For _i As Integer = 0 To Me.Atoms.Length - 1
                _circuit = Me.Atoms.Item(_i)
                If Not _circuit Is Nothing Then
                    _circuit._connect_treenode_handlers()
                End If
            Next
        End Sub
        ''We actually remove the group's figures
        Public Overridable Sub _prepare_for_undo_redo() Implements CircuitOM._prepare_for_undo_redo
            ' Figures are removed and handlers detached before the source prepares.
            ' _finish_undo_redo reconnects the handlers before finishing the source.
            Me._remove_figures()
            Me._virtual_disconnect_handlers()
            Me._source._prepare_for_undo_redo()
        End Sub
        Public Overridable Sub _finish_undo_redo() Implements CircuitOM._finish_undo_redo
            Me._virtual_connect_handlers()
            Me._source._finish_undo_redo()
        End Sub
        ''Returns true if the group is in undo
        Protected Function _begin_undo() As Boolean
            ' Without a tree view this returns False, which makes every _check_undo* and
            ' _add_conductor_* method a no-op.
            Dim _tree_view = _obtain_tree_view()
            If Not _tree_view Is Nothing Then
                Return ElectricalOMCommon.Tree.TreeView._begin_undo(_tree_view, _undo_history, Me)
            Else
                Return False
            End If
        End Function
        Protected Function _add_undo_item(_item As IUndoRedo) As Object Implements BaseOM._add_undo_item
            ' Notifies the tree view before the item joins the history. The tree view is not
            ' null-checked here. The callers in this file reach this point only after _begin_undo
            ' has found one.
            _obtain_tree_view()._RaiseNeedsUndoObject(Me)
            _undo_history.AddUndoItem(_item)
        End Function
        Protected Sub _force_downstream_active()
            Dim _circuit As CircuitOM
            ' Each non-null circuit that has a tree node is handled. Groups recurse through
            ' _force_undo_active; other circuits get the prevent flag cleared on their element and
            ' undo turned on.
            For _i As Integer = 0 To List.Length - 1
                _circuit = List.Item(_i)
                If Not _circuit Is Nothing AndAlso Not _circuit.TreeNode Is Nothing Then
                    Dim _tried = TryCast(_circuit, GroupOM)
                    If Not _tried Is Nothing Then
                        _tried._force_undo_active()
                    Else
                        DirectCast(_circuit.TreeNode, element)._prevent_undo_active = False
                        _circuit._undo_active = True
                    End If
                End If
            Next
        End Sub
        Protected Sub _make_downstream_active(_active As Boolean)
            Dim _circuit As CircuitOM
            ' Groups in the list run their own setter, so the value spreads further down the tree.
            For _i As Integer = 0 To List.Length - 1
                _circuit = List.Item(_i)
                If Not _circuit Is Nothing Then
                    _circuit._undo_active = _active
                End If
            Next
        End Sub
        ''We need to know data for whether to make the downstream active or not
        Overridable Property _undo_active As Boolean Implements Primitives.ComparableBaseOM._undo_active
            Get
                ' Active only when a source exists, the source is active and the root container is
                ' not deserializing. Nothing is recorded while loading.
                If Not _source Is Nothing Then
                    Return _source._undo_active AndAlso Not RootContainer._deserializing
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' The setter is ignored when the tree node is an element with _prevent_undo_active
                ' set.
                If Not TypeOf Me.TreeNode Is element OrElse Not DirectCast(Me.TreeNode, element)._prevent_undo_active Then
                    Debug.Assert(Not _source Is Nothing)
                    ' Propagates only on a real change. For example, setting True while the source
                    ' is already True leaves downstream circuits untouched.
                    If Me._source._undo_active <> value Then
                        If Not _source Is Nothing Then
                            _source._undo_active = value
                        End If
                        _make_downstream_active(value)
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Bypasses and clears the prevent flag that the setter honours, then forces this group and
        ''' everything below it active.
        ''' </summary>
        Public Sub _force_undo_active() Implements Primitives.GroupOM._force_undo_active
            DirectCast(Me.TreeNode, element)._prevent_undo_active = False
            _source._undo_active = True
            _force_downstream_active()
        End Sub
        Public ReadOnly Property Tag As CircuitOM Implements CircuitOM.Tag
            Get
                ' The group serves as its own tag.
                Return Me
            End Get
        End Property


        Public Property NeedsNewVDGroup As Boolean Implements CircuitOM.NeedsNewVDGroup
            Get
                Return _needs_new_vdgroup
            End Get
            Set(value As Boolean)
                _needs_new_vdgroup = value
            End Set
        End Property

        Public Property NeedsRedocumentFigures As Boolean Implements CircuitOM.NeedsRedocumentFigures
            Get
                Return _needs_redocument_figures
            End Get
            Set(value As Boolean)
                _needs_redocument_figures = value
            End Set
        End Property
        Public Sub _refresh() Implements Primitives.GroupOM._refresh
            Dim _group As GroupOM
            ' Children refresh first, depth first, then this group updates itself.
            For Each _circuit As CircuitOM In Me.Atoms.ActualStore
                _group = TryCast(_circuit, GroupOM)
                If Not _group Is Nothing Then
                    _group._refresh()
                End If
            Next
            If _needs_refresh Then
                ' The flag is cleared before Update runs, so a flag set again during Update stays
                ' set for the next refresh.
                _needs_refresh = False
                Update()
            End If

        End Sub

        Public Property Deleted As Boolean Implements CircuitOM.Deleted
            Get
                ' Deletion state lives only on the source.
                Return _source.Deleted
            End Get
            Set(value As Boolean)
                _source.Deleted = value
            End Set
        End Property
        Public Property NoInitialLayout As Boolean
            Get
                Return Me.Source.NoInitialLayout
            End Get
            Set(value As Boolean)
                ' Assigning the current value does nothing. Undo is recorded only for a real
                ' change and before the source is written.
                If value <> Me.NoInitialLayout Then
                    Me._check_undo()
                    Me.Source.NoInitialLayout = value
                End If
            End Set
        End Property
        ''True if there is at least one downstream layer
        Public Function _has_downstream_layer() As Boolean Implements Primitives.GroupOM._has_downstream_layer
            ' Guards against re-entry. A nested call for the same group returns the default False
            ' instead of recursing again.
            If Not _searching_for_downstream_layer Then
                _searching_for_downstream_layer = True
                Dim _root_container = _obtain_root_container()
                Dim _group As GroupOM
                If Not _root_container Is Nothing Then
                    For _i As Integer = 0 To Me.Atoms.Length - 1
                        _group = TryCast(Me._circuit_extended(_i, False), GroupOM)
                        ' True when an extended atom is a group that the root container holds as a
                        ' key, or that has a downstream layer itself. Because Or evaluates both
                        ' sides, the recursive call runs even when the key is found. A missing
                        ' root container gives False.
                        If Not _group Is Nothing AndAlso (_root_container._contains_key(_group) Or _group._has_downstream_layer) Then
                            _has_downstream_layer = True
                            Exit For
                        End If
                    Next
                End If
                _searching_for_downstream_layer = False
            End If
        End Function
        Public ReadOnly Property BegunDispose As Boolean Implements GroupOM.BegunDispose
            Get
                Return _begun_dispose
            End Get
        End Property
        ''UNDO
        Protected Sub _check_undo_panels()
            ' Panel changes are recorded as a full figure copy through _check_undo.
            _check_undo()
        End Sub
        Protected Sub _create_panels_array()
            ' Creates a one-slot array only when none exists, so existing panels are kept.
            If _panels Is Nothing Then
                __panels = CType(Array.CreateInstance(GetType(Object), 1), Object())
            End If


        End Sub
        Protected Sub _add_panel_internal(_panel As Object)
            Dim _length = _panels.Length
            'Here we assume that the array has at least one element
            If _panels(_length - 1) Is Nothing Then
                _panels(_length - 1) = _panel
            Else
                'The array is redimensioned
                ReDim Preserve __panels(_length)
                _panels(_length) = _panel
            End If
            ' Set through late binding because the panel is typed as Object.
            _panel._owner = Me
        End Sub
        Public Sub _add_panel(_panel As Object) Implements Primitives.GroupOM._add_panel
            ' Order matters: undo is stored before the array is created or grown.
            _check_undo_panels()
            Me._create_panels_array()
            Me._add_panel_internal(_panel)
        End Sub
        Public Sub _remove_panel(_panel As Object) Implements Primitives.GroupOM._remove_panel
            _check_undo_panels()
            Dim _index = Array.FindIndex(_panels, Function(x) x Is _panel)
            If _index <> -1 Then
                ' The slot is set to Nothing and the array keeps its length.
                _panels(_index) = Nothing
            End If
        End Sub
        Public Sub _clear_panels() Implements Primitives.GroupOM._clear_panels
            _check_undo_panels()
            ' Drops the whole array. The next _add_panel starts again from a fresh one-slot array.
            __panels = Nothing
        End Sub
        Public ReadOnly Property _panels As Object() Implements GroupOM._panels
            Get
                Return __panels
            End Get
        End Property
        Public Property _panels_information As PanelsInformation Implements GroupOM._panels_information
            Get
                Return Me.__panels_information
            End Get
            Set(value As PanelsInformation)
                Me._check_undo()
                ' Stores a new PanelsInformation built from the value rather than the value
                ' itself, after undo is recorded.
                Me.__panels_information = New PanelsInformation(value)
            End Set
        End Property
        Public Overridable Sub ChangeContactDeviceLabelOrientationAt(_u As UInt32) Implements Primitives.CircuitOM.ChangeContactDeviceLabelOrientationAt
            ' Like MoveContactDeviceLabelAt below, undo is recorded before the source changes the
            ' label.
            _check_undo()
            Me.Source.ChangeContactDeviceLabelOrientationAt(_u)
        End Sub
        Public Overridable Sub MoveContactDeviceLabelAt(_u As UInt32, _cursor_pos As gPoint) Implements Primitives.CircuitOM.MoveContactDeviceLabelAt
            _check_undo()
            Me.Source.MoveContactDeviceLabelAt(_u, _cursor_pos)
        End Sub
        ''Addgroupcoord must take in to account groups in the atoms

        Partial Public Class GroupReplaceUndoAction
            Inherits CompleteReplaceUndoAction
            ''' <summary>
            ''' Holds the group and a copy of its state. Undo and Redo both swap the two, so
            ''' repeated calls alternate. For example, copy A and live state B: Undo leaves the copy
            ''' as B and the group mirroring A, and Redo reverses this.
            ''' </summary>
            Public _copy As BaseOM
            Public _original As GroupOM
            Public Sub New(original As GroupOM, copy As BaseOM)
                _original = original
                _copy = copy
            End Sub
            Private Sub _prepare_for_undo_redo()
                _original._prepare_for_undo_redo()
            End Sub
            Private Sub _finish_undo_redo()
                _original._finish_undo_redo()
            End Sub
            Protected Sub _get_copy()
                ' Replaces _copy with a fresh copy of the group's current state.
                _copy = Elements.Functions._get_copy(_original)
            End Sub
            Private Sub _apply_old_fields()
                ' The old copy is kept before _get_copy overwrites _copy.
                Dim _old_copy = _copy
                _original._obtain_root_container()
                ' Figures are removed before the current state is copied. The copy is taken before
                ' _mirror overwrites the group.
                _prepare_for_undo_redo()
                _get_copy()
                _original._mirror(_old_copy)
                ' Both flags are set so the VD group and the figures are rebuilt from the mirrored
                ' state.
                _original.NeedsNewVDGroup = True
                _original.NeedsRedocumentFigures = True
                _finish_undo_redo()
            End Sub
            Public Overrides Function Undo() As Boolean
                _apply_old_fields()
            End Function
            Public Overrides Function Redo() As Boolean
                _apply_old_fields()
            End Function
            Public Overrides Function _object(_obj As BaseOM) As Boolean
                ' Matches by reference identity, so the action belongs only to the exact group it
                ' was created for.
                If _obj Is _original Then
                    Return True
                Else
                    Return False
                End If
            End Function
        End Class

    End Class

End Namespace
