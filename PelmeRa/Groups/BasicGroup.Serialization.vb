' Implements the serialization, consistency-checking and coordinate-propagation side of the
' generic group that wraps a feeder source and holds its member circuits in Atoms,
' ManagedSwitchboards and AllSwitchboards. GetObjectData writes named entries, and the
' serialization constructor reads them back by name. Coordinate setters write through to the
' source and then reposition every child by its index. Recursive walks such as _check,
' _do_preparations and the _add_* page methods go down through position information or the atom
' and switchboard stores, with a visited list or a busy flag stopping repeat visits. Most mutating
' members call _check_undo before they change state.
#Region "Imports"

Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Elements
Imports PelmeRa.VDFTypes.Serialization
Imports PelmeRa.Primitives
Imports Audit = ElectricalOMCommon.Audit
Imports System.Linq
Imports ElectricalOMCommon.Undo
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

#End Region

Namespace Groups
Partial Public MustInherit Class BasicGroup(Of SourceType As {New, Class, FeederOM})
    Implements GroupOM
    Implements CircuitOM, IEnumerable(Of gPoint), ISerializable, IUndoRedo, IUndoHistoryOwner

#Region "Fields"

    ''' <summary>
    ''' Written and read back under the "_untethered" key, so it survives a save and reload.
    ''' </summary>
    Protected _untethered As Boolean = False
    Private _preferred_guid As New Dictionary(Of CircuitOM, Guid)
    Private _preferred_index As New Dictionary(Of CircuitOM, UInteger)

    ''' <summary>
    ''' The three boxes are serialized as strings through _serialize_box and rebuilt with
    ''' _deserialize_box, under the keys "_b", "_b_for_conductors" and "_b_no_conductor".
    ''' </summary>
    Public Bounds As New Box(New gPoint(), New gPoint())
    Public _b_for_conductors As New Box(New gPoint(), New gPoint())
    '-> this is the bounding box of all circuits *BUT INCOMERS*
    Public _b_no_incomer As New Box(New gPoint(), New gPoint())

    ''' <summary>
    ''' Marked NonSerialized and replaced with a fresh history in _on_deserialized, so a reloaded
    ''' group starts with no undo steps.
    ''' </summary>
    <NonSerialized>
    Protected _undo_history As New GroupsUndoHistory
    ''' <summary>
    ''' Starts as the group add handler; _reset_ponce swaps it for the root handler, and
    ''' _reset_ponce_non_floating swaps it for the layout handler.
    ''' </summary>
    <NonSerialized>
    Protected _ponce_add As [AddHandler] = AddressOf BuildGroupAddHandler
    Protected _retrieving_downstream_groups As Boolean = False

#End Region
#Region "Procedure"

    ''' <summary>
    ''' Asks _has_any_device_out_of_orientation first and does nothing when it returns False. When a
    ''' change is needed, the root container is told about the project conversion before Internal
    ''' turns the devices, and the method returns whether a change was made.
    ''' </summary>
    Public Function _put_devices_into_orientation() Implements Primitives.CircuitOM._put_devices_into_orientation

        Dim _changed As Boolean = _has_any_device_out_of_orientation()

        If _changed Then _notify_root_container_of_project_conversions(_obtain_root_container())

        If _changed Then Me.Internal._put_devices_into_orientation()

        Return _changed

    End Function

    Public Property VisibilityStatus As Integer Implements CircuitOM.VisibilityStatus
        Get
            Return _source.VisibilityStatus
        End Get
        Set(ByVal value As Integer)
            ' Setting the current value again returns before _check_undo, so it records no undo
            ' step.
            If _source.VisibilityStatus = value Then Return
            _check_undo()
            _source.VisibilityStatus = value
        End Set
    End Property

#End Region
#Region "Property"

    Public WithEvents Atoms As BasicContainer(Of CircuitOM)
    Public WithEvents ManagedSwitchboards As BasicContainer(Of CircuitOM)
    Public WithEvents AllSwitchboards As BasicContainer(Of CircuitOM)

    Public Property _hidden_for_presentation_mode As Boolean Implements CircuitOM._hidden_for_presentation_mode
        Get
            Return __hidden_for_presentation_mode
        End Get
        Set(value As Boolean)
            __hidden_for_presentation_mode = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False when the group is disposed, swapped or has no Group. It also returns False
    ''' when a root container exists but holds neither this object nor its layer, or when Internal
    ''' is not registered with the document. When there is no root container, the two container
    ''' checks are skipped.
    ''' </summary>
    Function _check_internal() As Boolean

        If Disposed Then Return False
        If Swapped Then Return False

        If Group Is Nothing Then Return False

        Dim _rc = _obtain_root_container()

        If _rc IsNot Nothing Then

            If Not _rc._contains_object(Me) Then
                Return False
            End If

            If Not _rc._contains_layer(Me.Layer(False)) Then
                Return False
            End If

        End If

        If Not Me.Internal.IsDocumentRegister Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Checks this group first, then each circuit found in its position information, recursing
    ''' through their own _check. It stops at the first failure, so one bad descendant makes the
    ''' whole tree report False.
    ''' </summary>
    Function _check() As Boolean Implements Primitives.CircuitOM._check

        Dim _ok As Boolean

        _ok = _check_internal()

        If Not _ok Then Return False

        For Each _pinfo As PositionInformation In _position_information(False)

            If _pinfo._circuit IsNot Nothing Then

                If Not _pinfo._circuit._check() Then Return False

            End If

        Next

        Return True

    End Function

#End Region
#Region "Serialization"

    <OnDeserialized()>
    Public Sub _on_deserialized(info As StreamingContext)

        ' Runs after the serialization constructor has finished, giving each deserialized instance
        ' its own empty history.
        _undo_history = New GroupsUndoHistory

    End Sub

    ''' <summary>
    ''' Overridable hook called from GetObjectData so that derived groups can write their circuits
    ''' differently; this base version writes Atoms under "atoms".
    ''' </summary>
    Protected Overridable Sub _get_circuits_data(info As SerializationInfo, context As StreamingContext)

        info.AddValue("atoms", Atoms)

    End Sub

    ''' <summary>
    ''' Each key written here must match a branch in the serialization constructor. For example,
    ''' _b_no_incomer is stored under "_b_no_conductor" and read back into the same field under that
    ''' key.
    ''' </summary>
    Public Overridable Sub GetObjectData(info As SerializationInfo, context As StreamingContext) _
        Implements ISerializable.GetObjectData

        info.AddValue("_parent", _parent)
        info.AddValue("_b", _serialize_box(Bounds))
        info.AddValue("_b_for_conductors", _serialize_box(_b_for_conductors))
        info.AddValue("_b_no_conductor", _serialize_box(_b_no_incomer))
        info.AddValue("_source", _source)
        _get_circuits_data(info, context)
        info.AddValue("switchboards", ManagedSwitchboards)
        info.AddValue("all_switchboards", AllSwitchboards)
        info.AddValue("_source_kind", _source_kind)
        info.AddValue("_begun_dispose", _begun_dispose)
        info.AddValue("_panels", _panels)
        info.AddValue("_panels_information", _panels_information)
        info.AddValue("_untethered", _untethered)
        info.AddValue("_orphaned", _orphaned)
        info.AddValue("_coupled_no_source", _coupled_no_source)
        info.AddValue("_small3ph", _small3ph)

    End Sub

    ''' <summary>
    ''' Walks the entries actually present in the stream rather than requesting fixed keys, so a
    ''' missing entry leaves its field at its initial value and an unrecognised name is ignored
    ''' instead of throwing.
    ''' </summary>
    Public Sub New(info As SerializationInfo, context As StreamingContext)

        Dim _ienum = info.GetEnumerator

        Do While _ienum.MoveNext

            Dim _current = _ienum.Current

            If _current.Name = "_parent" Then

                Me._parent = info.GetValue("_parent", GetType(GroupOM))

            ElseIf _current.Name = "_b" Then

                Bounds = _deserialize_box(info.GetValue("_b", GetType(String)))

            ElseIf _current.Name = "_b_for_conductors" Then

                _b_for_conductors = _deserialize_box(info.GetValue("_b_for_conductors", GetType(String)))

            ElseIf _current.Name = "_b_no_conductor" Then

                _b_no_incomer = _deserialize_box(info.GetValue("_b_no_conductor", GetType(String)))

            ElseIf _current.Name = "_source" Then

                _source = info.GetValue("_source", GetType(SourceType))

            ElseIf _current.Name = "atoms" Then

                Me.Atoms = DirectCast(info.GetValue("atoms", GetType(BasicContainer(Of CircuitOM))),
                                      BasicContainer(Of CircuitOM))

            ElseIf _current.Name = "switchboards" Then

                Me.ManagedSwitchboards =
                    DirectCast(info.GetValue("switchboards",
                                             GetType(BasicContainer(Of CircuitOM))), BasicContainer(Of CircuitOM))

            ElseIf _current.Name = "all_switchboards" Then

                Me.AllSwitchboards =
                    DirectCast(info.GetValue("all_switchboards",
                                             GetType(BasicContainer(Of CircuitOM))), BasicContainer(Of CircuitOM))

            ElseIf _current.Name = "_source_kind" Then

                _source_kind = info.GetValue("_source_kind", GetType(String))

            ElseIf _current.Name = "_untethered" Then

                _untethered = info.GetValue("_untethered", GetType(Boolean))

            ElseIf _current.Name = "_panels" Then

                ' Panel data is read straight into the backing fields __panels and
                ' __panels_information, not through the members that GetObjectData reads from.
                __panels = info.GetValue("_panels", GetType(Object()))

            ElseIf _current.Name = "_panels_information" Then

                __panels_information = info.GetValue("_panels_information", GetType(PanelsInformation))

            ElseIf _current.Name = "_vdgroup" Then

                'DO NOTHING FOR VDGROUPS

            ElseIf _current.Name = "_orphaned" Then

                _orphaned = info.GetValue("_orphaned", GetType(Boolean))

            ElseIf _current.Name = "_coupled_no_source" Then

                _coupled_no_source = info.GetValue("_coupled_no_source", GetType(Boolean))

            ElseIf _current.Name = "_small3ph" Then

                _small3ph = info.GetValue("_small3ph", GetType(Boolean))

            End If

        Loop

    End Sub

#End Region
#Region "Implementation CircuitOM"

    Public Overridable Sub _do_preparations() Implements CircuitOM._do_preparations
        '_do_preparations() must NOT depend on any particular flow of calls; specifically, _do_preparations()
        '   recursively prepares every circuit it contains.

        If _doing_preparations Then Return
        ' The busy flag makes a re-entrant call, such as one reached through a child that leads
        ' back to this group, return at once instead of recursing forever.
        _doing_preparations = True

        ' The label is rebuilt and the internal preparations run before the children are prepared,
        ' so each child is prepared after its parent.
        Me.Internal._redo_label()
        Me.Internal._preparations()

        Dim _list As List(Of PositionInformation) = _position_information(False)

        For Each _pinfo In _list

            If _pinfo._circuit IsNot Nothing Then _pinfo._circuit._do_preparations()

        Next

        _doing_preparations = False

    End Sub

    ''' <summary>
    ''' The vdgroup hooks of CircuitOM are no-ops for groups, which matches the constructor skipping
    ''' any "_vdgroup" entry.
    ''' </summary>
    Public Sub _serialize_vdgroup(info As SerializationInfo) Implements CircuitOM._serialize_vdgroup

    End Sub

    Public Sub _deserialize_vdgroup(info As SerializationInfo) Implements CircuitOM._deserialize_vdgroup

    End Sub

    Public Sub _on_vdgroup_deserialized_callback(_list As ExtendedList) Implements CircuitOM._on_vdgroup_deserialized_callback

    End Sub

    Protected Overridable Sub _handle_vdgroup_deserialized() Implements CircuitOM._handle_vdgroup_deserialized

    End Sub

    Public ReadOnly Property LayoutForced As Boolean Implements CircuitOM.LayoutForced
        Get
            ' True for as long as a lock token from ForceLayout is held.
            Return _force_layout_lock IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Only the token that ForceLayout handed out can release the lock; any other Guid, or a call
    ''' when no lock is held, changes nothing.
    ''' </summary>
    Public Overridable Sub DisableForceLayout(_guid As Guid) Implements CircuitOM.DisableForceLayout, Primitives.GroupOM.DisableForceLayout

        If _force_layout_lock Is Nothing Then Return

        If Not _guid.Equals(_force_layout_lock) Then Return

        _force_layout_lock = Nothing

    End Sub

    ''' <summary>
    ''' The first caller gets a new token and takes the lock. While the lock is held, further calls
    ''' return Nothing and never receive a token that DisableForceLayout would accept.
    ''' </summary>
    Public Overridable Function ForceLayout() As Guid Implements CircuitOM.ForceLayout, Primitives.GroupOM.ForceLayout

        If _force_layout_lock Is Nothing Then
            _force_layout_lock = Guid.NewGuid()
            Return DirectCast(_force_layout_lock, Guid)
        End If

        Return Nothing

    End Function

    Public Property Rearrangement As Boolean Implements CircuitOM.Rearrangement
        Get
            Return _rearrangement
        End Get
        Set(value As Boolean)
            ' While a forced-layout lock is held, writes to Rearrangement are silently ignored.
            If _force_layout_lock IsNot Nothing Then Return
            _rearrangement = value
        End Set
    End Property

    Public Sub _reset_ponce() Implements Primitives.GroupOM._reset_ponce

        _check_undo()

        _ponce_add = AddressOf BuildRootAddHandler
    End Sub

    Public Sub _reset_ponce_non_floating() Implements Primitives.GroupOM._reset_ponce_non_floating

        _check_undo()

        _ponce_add = AddressOf BuildLayoutAddHandler
    End Sub

    ''' <summary>
    ''' Caches clones in the root container's _copied_circuits, so one circuit copied twice under
    ''' the same root yields the same clone. For example, a second call with circuit A returns the
    ''' object stored on the first call. Without a root container, every call makes a fresh clone.
    ''' </summary>
    Public Function _obtain_clone_with_treenode(circuit As CircuitOM) As CircuitOM _
        Implements CircuitOM._obtain_clone_with_treenode

        Dim _root = _obtain_root_container()
        If _root Is Nothing Then Return circuit.clone_with_treenode
        If _root._copied_circuits.ContainsKey(circuit) Then Return _root._copied_circuits(circuit)
        Dim _new = circuit.clone_with_treenode
        _root._copied_circuits(circuit) = _new
        Return _new

    End Function

    Public Overridable Sub DrawGrips() Implements CircuitOM.DrawGrips
        Source.DrawGrips()
    End Sub

    Public Sub RemoveGrips() Implements CircuitOM.RemoveGrips
        Source.RemoveGrips()
    End Sub

    'This is a public command that may be used to put coords into the Page; it is possibly a recursive
    'command, i.e. it may take the coords of its children (circuits).
    Public Sub _page_post_op() Implements CircuitOM._page_post_op, Primitives.GroupOM._page_post_op

        ' Both steps pass no visited list, so each one starts its own walk; the coordinate pass
        ' runs first, then the groups below are added.
        _add_coords_to_page()

        _add_group_below_to_page(Nothing)

    End Sub

    Public Overridable Sub _add_coords_to_page(Optional ByRef visited As List(Of Object) = Nothing) Implements Primitives.GroupOM._add_coords_to_page

        ' Because visited is ByRef, a list allocated here is the one the caller sees afterwards.
        ' This method only tests for Me; the add happens in _add_group_coord_below_to_page.
        If visited Is Nothing Then visited = New List(Of Object)

        If visited.Contains(Me) Then Return

        _add_group_coord_below_to_page(visited)

    End Sub

    Public Overridable Sub _add_group_below_to_page(Optional ByRef visited As List(Of Object) = Nothing) Implements Primitives.GroupOM._add_group_below_to_page

        If visited Is Nothing Then visited = New List(Of Object)
        If visited.Contains(Me) Then Return
        visited.Add(Me)

        _add_group_all_below()

    End Sub

    ''' <summary>
    ''' Empty hook, called at the end of _add_group_coord_below on every visit that was not cut
    ''' short, including for floating groups.
    ''' </summary>
    Protected Overridable Sub _add_group_coord_post_op(visited As List(Of Object))

    End Sub

    ''' <summary>
    ''' Registers this group's coordinates with the root container and then recurses. The atoms
    ''' considered are only those that are groups but not switchboards, and switchboards are reached
    ''' only through ManagedSwitchboards, so each switchboard is visited once through that store.
    ''' Floating groups and groups without a root add nothing.
    ''' </summary>
    Public Sub _add_group_coord_below(Optional ByRef visited As List(Of Object) = Nothing) _
 Implements Primitives.GroupOM._add_group_coord_below

        If visited Is Nothing Then visited = New List(Of Object)
        If visited.Contains(Me) Then Return
        visited.Add(Me)

        If Not Floating Then

            Dim _root = Me._obtain_root_container()
            If _root IsNot Nothing Then

                _root._add_group_coord(Me)

                ' The predicate uses And rather than AndAlso, so both the type test and the
                ' TryCast are evaluated for each atom.
                For Each _atom In Atoms.ActualStore.Where(Function(circuit) TypeOf circuit Is GroupOM And TryCast(circuit, SwitchBoardOM) Is Nothing)

                    DirectCast(_atom, GroupOM)._add_group_coord_below(visited)

                Next

                For Each _switchboard In ManagedSwitchboards.Store

                    DirectCast(_switchboard, GroupOM)._add_group_coord_below(visited)

                Next

            End If

        End If

        _add_group_coord_post_op(visited)

    End Sub

    ''' <summary>
    ''' Same traversal as _add_group_coord_below, except that children are sent through
    ''' _add_coords_to_page and no post-op hook runs.
    ''' </summary>
    Public Sub _add_group_coord_below_to_page(Optional ByRef visited As List(Of Object) = Nothing) Implements Primitives.GroupOM._add_group_coord_below_to_page

        If visited Is Nothing Then visited = New List(Of Object)
        If visited.Contains(Me) Then Return
        visited.Add(Me)

        If Not Floating Then

            Dim _root = Me._obtain_root_container()
            If _root IsNot Nothing Then

                _root._add_group_coord(Me)

                For Each _atom In Atoms.ActualStore.Where(Function(circuit) TypeOf circuit Is GroupOM And TryCast(circuit, SwitchBoardOM) Is Nothing)

                    DirectCast(_atom, GroupOM)._add_coords_to_page(visited)

                Next

                For Each _switchboard In ManagedSwitchboards.Store

                    DirectCast(_switchboard, GroupOM)._add_coords_to_page(visited)

                Next

            End If

        End If

    End Sub

#End Region
#Region "Implementation FigureOM"

    ''' <summary>
    ''' Groups expose no vdGroup: the getter always returns Nothing and the setter discards its
    ''' value.
    ''' </summary>
    Public Property vdGroup As MiviTro.Professional.vdPrimaries.vdGroup Implements GroupOM.vdGroup
        Get
            Return Nothing
        End Get
        Set(ByVal value As MiviTro.Professional.vdPrimaries.vdGroup)

        End Set
    End Property

    Public Overridable Property coord As IntRef() Implements CircuitOM.coord, Primitives.ComparableBaseOM.coord
        Get
            Return Source.coord
        End Get
        Set(ByVal value As IntRef())

            ' Guards against re-entry while the children are being repositioned.
            If _setting_coord Then Return
            _setting_coord = True

            ' With no Document, the value goes through coord_no_order, with no root bookkeeping
            ' and no undo here. The guard flag is cleared before returning so that later sets
            ' still work.
            If Document Is Nothing Then

                coord_no_order = value
                _setting_coord = False
                Return

            End If

            _check_undo()

            Dim _c_root = Me._obtain_root_container()
            If _c_root IsNot Nothing Then
                ' This group and everything below it are taken out of the root container before
                ' the move. For a non-floating group they are re-registered at the end, so the
                ' root never holds stale coordinates.
                _c_root._remove_group_all_below(Me)
            End If

            _source.coord = value

            ' Each non-switchboard atom is placed by its index in Atoms, and each managed
            ' switchboard by its index in ManagedSwitchboards.
            For Each _circuit As CircuitOM In Me.Atoms.Store.Where(Function(_c) TryCast(_c, SwitchBoardOM) Is Nothing)

                _setcoord_no_order(Atoms.IndexOf(_circuit), _circuit)
            Next

            For Each _circuit As CircuitOM In ManagedSwitchboards.Store

                _setcoord_no_order(ManagedSwitchboards.IndexOf(_circuit), _circuit)

            Next

            If Not Floating Then
                _add_group_coord_below()

                If _c_root IsNot Nothing Then
                    _c_root._add_group_below(Me)
                End If

            End If

            _setting_coord = False

        End Set

    End Property

    ''' <summary>
    ''' Repositions children like the coord setter but leaves the root container's registrations
    ''' untouched; the getter simply returns coord.
    ''' </summary>
    Public Overridable Property coord_no_order As IntRef() Implements CircuitOM.coord_no_order
        Get
            Return coord
        End Get
        Set(ByVal value As IntRef())

            If _setting_coord_no_order Then Return
            _setting_coord_no_order = True

            _check_undo()

            _source.coord = value

            For Each _circuit As CircuitOM In Atoms.Store.Where(Function(_c) TryCast(_c, SwitchBoardOM) Is Nothing)

                _setcoord_no_order(Atoms.IndexOf(_circuit), _circuit)
            Next

            For Each _circuit As CircuitOM In ManagedSwitchboards.Store

                _setcoord_no_order(ManagedSwitchboards.IndexOf(_circuit), _circuit)
            Next

            _setting_coord_no_order = False

        End Set
    End Property

    Public ReadOnly Property Parent As CircuitOM Implements CircuitOM.Parent
        Get
            Return _parent
        End Get
    End Property

    ''' <summary>This is the supply to this circuit: if _parent is a SingleSourceOM, then the returned object is
    ''' _parent; otherwise the Supply of _parent is returned, so that the supply is sought through any number of
    ''' intermediary groups, for example two or more switchboards.</summary>
    Public Overridable ReadOnly Property Supply As CircuitOM Implements CircuitOM.Supply
        Get
            If TypeOf _parent Is SingleSourceOM Then
                Return DirectCast(_parent, CircuitOM)
            ElseIf (_parent IsNot Nothing) Then
                Return _parent.Supply
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' CType to SourceType throws InvalidCastException when the value is of another type, and in
    ''' that case _source is left unchanged.
    ''' </summary>
    Public Overridable Property Source As Object Implements CircuitOM.Source
        Get
            Return _source
        End Get
        Set(ByVal value As Object)

            _check_undo()
            _source = CType(value, SourceType)

        End Set
    End Property

    Public ReadOnly Property ConductorExtent As Double Implements CircuitOM.ConductorExtent
        Get
            ' Source is typed Object, so this member access is resolved at run time against
            ' whatever object _source holds.
            Return Me.Source.ConductorExtent
        End Get
    End Property

    ''' <summary>
    ''' Groups expose no TGroup list: the getter always returns Nothing and the setter discards its
    ''' value.
    ''' </summary>
    Public Property TGroup As List(Of CircuitOM) Implements CircuitOM.TGroup
        Get
            Return Nothing
        End Get
        Set(ByVal value As List(Of CircuitOM))

        End Set
    End Property

    Public Property Group As LayoutOM Implements CircuitOM.Group
        Get
            Return _parent
        End Get
        Set(value As LayoutOM)

            _check_undo()
            _parent = value

            ' Clearing the parent turns this group floating, which makes the coordinate setters
            ' skip re-registering with the root.
            If _parent Is Nothing Then Me.MakeFloating()

        End Set
    End Property

    Public Overridable Sub ReapplyReceiver() Implements CircuitOM.ReapplyReceiver

        If Me.Group IsNot Nothing Then

            ' Takes the orientation stored in the parent layout at this circuit's own position in
            ' Group.List, applies it, and then updates.
            Me.LayoutDependentReceiver(Me.Group.Orientation(Me.Group.List.IndexOf(Me)))

            Me.Update()

        End If

    End Sub

    ''' <summary>
    ''' Single phases L1, L2 and L3 map to 1; every other phase value maps to 3. For example,
    ''' Phase.L2 gives 1.
    ''' </summary>
    Public Shared Function _num_from_phase(_ph As Phase) As UInteger

        If _ph = Phase.L1 Or _ph = Phase.L2 Or _ph = Phase.L3 Then

            Return 1

        Else

            Return 3

        End If

    End Function

    Public Property SourceKind As String
        Get
            Return _source_kind
        End Get
        Set(value As String)

            ' The string is stored locally and then forwarded to the source through SetSourceKind,
            ' which derived classes may override.
            _check_undo()

            _source_kind = value

            SetSourceKind(value)

        End Set
    End Property

    Public Overridable Sub SetSourceKind(source_kind As String)

        _check_undo()
        Me.Source.SetKind(source_kind)
    End Sub
#End Region

End Class

End Namespace
