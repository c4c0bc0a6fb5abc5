' Part of a generic group that wraps a source feeder and keeps its member circuits in three
' containers (Atoms, ManagedSwitchboards, AllSwitchboards): here it copies its state for undo and
' presentation mode, tears itself down, and changes layers and documents. Undo mirroring copies
' fields from another group; presentation mode then swaps each stored member for its
' presentation-mode counterpart held by the root container. Disposal runs members first, then the
' group's own steps, and ends on the source. Layer changes go to the source and to the members
' still on the old layer; the after-change work then runs through child groups and downstream
' switchboards. Attaching a document picks a layer, hands it to unplaced members, and then passes
' the document down to every member.
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements
Imports PelmeRa.inspection
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Namespace Groups
    Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, FeederOM, New})
        Implements GroupOM, CircuitOM, IEnumerable(Of gPoint), ISerializable, ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

        ''' <summary>
        ''' Copies another group's state into this one for undo. Bounding boxes get new Box
        ''' instances and the source gets an exact copy, so both are independent of cp. The three
        ''' containers are only shallow-copied, so the member circuits themselves stay shared with
        ''' cp.
        ''' </summary>
        Public Sub _mirror_internal(ByVal cp As BasicGroup(Of SourceType))
            ' The returned root container is discarded here.
            _obtain_root_container()

            _parent = cp._parent
            _b = New Box(cp._b)
            _b_no_incomer = New Box(cp._b_no_incomer)
            _b_for_conductors = New Box(cp._b_for_conductors)

            ' The source is cast back to SourceType, so the exact copy must have the same concrete
            ' feeder type.
            _source = CType(cp._source._exact_copy(), SourceType)

            'COPYING OPERATIONS
            Atoms = cp.Atoms.ShallowCopy()
            ManagedSwitchboards = cp.ManagedSwitchboards.ShallowCopy()
            AllSwitchboards = cp.AllSwitchboards.ShallowCopy()

            ' The kind string is taken through Clone rather than assigned directly.
            _source_kind = CStr(cp._source_kind.Clone)

            _copying = cp._copying
            _rearrangement = cp._rearrangement
            _floating = cp._floating

            _coupled_no_source = cp._coupled_no_source

            _layer_reset = cp._layer_reset
            _needs_refresh = cp._needs_refresh
            ' The begun-dispose flag is mirrored too, so a copy taken in the middle of disposal
            ' keeps that state.
            _begun_dispose = cp._begun_dispose

            ' The panels array is cloned, so the array is new but its elements are shared; a
            ' missing array stays Nothing.
            If cp._panels IsNot Nothing Then
                __panels = CType(cp._panels.Clone, Object())
            Else
                __panels = Nothing
            End If
            ' Panel information is rebuilt through its copy constructor when present, otherwise
            ' cleared.
            If cp.__panels_information IsNot Nothing Then
                __panels_information = New PanelsInformation(cp.__panels_information)
            Else
                __panels_information = Nothing
            End If

            _untethered = cp._untethered
            __hidden_for_normal_mode = cp.__hidden_for_normal_mode
            __forced_display = cp.__forced_display
            _orphaned = cp._orphaned

            _small3ph = cp._small3ph

        End Sub

        ''' <summary>
        ''' Walks one container's slots and replaces each stored circuit with its presentation-mode
        ''' counterpart, where the root container has one. The cast to Container(Of CircuitOM)
        ''' assumes that concrete type is passed in.
        ''' </summary>
        Protected Sub _repair_container(ByVal _container As BasicContainer(Of CircuitOM))
            Dim cpp_indexed As CircuitOM
            Dim root_container As RootContainer = _obtain_root_container()
            Dim _store As Container(Of CircuitOM) = CType(_container, Container(Of CircuitOM))
            Dim _index As CircuitOM() = _store._store
            Dim _modules As CircuitOM() = _store._modules

            For i As Integer = 0 To _index.Length - 1
                cpp_indexed = _index(i)
                If cpp_indexed IsNot Nothing Then
                    If root_container._has_presentation_mode(cpp_indexed) Then
                        Dim cpp As CircuitOM = root_container._retrieve_presentation_mode(cpp_indexed)
                        _index(i) = cpp
                        ' A module slot is replaced only when it was already filled, so empty
                        ' module slots stay empty while the index slot still changes.
                        If _modules(i) IsNot Nothing Then
                            _modules(i) = cpp
                        End If
                    End If
                End If
            Next

        End Sub
        ''' <summary>
        ''' All three member containers are repaired, so no pointer to a non-presentation circuit is
        ''' left in them.
        ''' </summary>
        Protected Sub _repair_pointers_containers()

            _repair_container(Atoms)
            _repair_container(ManagedSwitchboards)
            _repair_container(AllSwitchboards)

        End Sub
        ''' <summary>
        ''' Maps one circuit to its presentation-mode counterpart through the root container.
        ''' </summary>
        Protected Function _repaired_circuit(ByVal _circuit As CircuitOM) As CircuitOM
            Return _obtain_root_container._retrieve_presentation_mode(_circuit)
        End Function
        ''' <summary>
        ''' True as soon as any positioned child circuit is itself a group; false for no children.
        ''' </summary>
        Protected Function _has_groups() As Boolean
            For Each _pi As PositionInformation In _position_information()
                If TypeOf _pi._circuit Is GroupOM Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' Runs after this object has been mirrored for presentation mode. The source is fixed up
        ''' first, then the parent and the containers are pointed at presentation copies, and only
        ''' then are handlers reconnected, so the handlers attach to the repaired objects.
        ''' </summary>
        Public Overridable Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM) Implements Primitives.ComparableBaseOM._presentation_mode_mirror_post_op
            _source._presentation_mode_mirror_post_op(_original)
            ' The parent goes through CircuitOM for the lookup and is cast back to LayoutOM.
            _parent = CType(_repaired_circuit(CType(_parent, CircuitOM)), LayoutOM)
            _repair_pointers_containers()
            _virtual_connect_handlers()
        End Sub
        Public Overridable Sub _presentation_mode_mirror_post_op_two(ByVal _original As CircuitOM) Implements Primitives.ComparableBaseOM._presentation_mode_mirror_post_op_two
        End Sub
        ''' <summary>
        ''' Registers a copy of this group with the root container, then recurses into every
        ''' positioned child. The flag stops re-entry when the recursion reaches this group again.
        ''' </summary>
        Public Overridable Sub _prepare_for_presentation_mode() Implements CircuitOM._prepare_for_presentation_mode
            If _preparing_for_presentation_mode Then
                Return
            End If
            _preparing_for_presentation_mode = True
            Dim _root_container As RootContainer = _obtain_root_container()
            ' A copy is added only once per group; later calls keep the first one.
            If Not _root_container._has_presentation_mode(Me) Then
                _root_container._add_presentation_mode(Me, CType(Elements.Functions._get_copy(Me), CircuitOM))
            End If
            For Each _posinfo As PositionInformation In _position_information()
                If _posinfo._circuit IsNot Nothing Then
                    _posinfo._circuit._prepare_for_presentation_mode()
                End If
            Next
            ' The flag is cleared only after all children are done, so a cycle back to this group
            ' returns at once.
            _preparing_for_presentation_mode = False
        End Sub

        ''' <summary>
        ''' ForUndo copies the full internal state through _mirror_internal; any other method uses
        ''' the default copy constructor.
        ''' </summary>
        Public Sub New(ByVal cp As BasicGroup(Of SourceType), ByVal _initialization_method As InitializationMethod)
            If _initialization_method = InitializationMethod.ForUndo Then
                _mirror_internal(cp)
                Return
            End If
            _default_copy_constructor(cp)
        End Sub

        ''' <summary>
        ''' Empty hook for subclasses that attach handlers to the containers.
        ''' </summary>
        Protected Overridable Sub _disconnect_containers_handlers()

        End Sub
        Protected Overridable Sub _connect_containers_handlers()

        End Sub
        ''' <summary>
        ''' Takes the three bounding boxes from the given switchboard as new Box copies, after the
        ''' undo check.
        ''' </summary>
        Protected Overridable Sub _mirror_db(ByVal _switchboard As LayoutOM)
            _obtain_root_container()
            _check_undo()
            _b = New Box(_switchboard.BoundingBox)
            _b_no_incomer = New Box(_switchboard.BoundingBoxNoIncomer)
            _b_for_conductors = New Box(_switchboard.BoundingBoxForConductors)
        End Sub

        Public Overridable Sub _virtual_connect_handlers() Implements CircuitOM._virtual_connect_handlers

        End Sub
        Public Overridable Sub _virtual_disconnect_handlers() Implements CircuitOM._virtual_disconnect_handlers

        End Sub

        ''' <summary>
        ''' Handlers are disconnected before the state is overwritten, so none fire while fields are
        ''' in a mixed state; reconnecting is left to the caller or the post op.
        ''' </summary>
        Public Overridable Overloads Sub _mirror(ByVal _cp As ComparableBaseOM) Implements CircuitOM._mirror
            _virtual_disconnect_handlers()
            _mirror_internal(CType(_cp, BasicGroup(Of SourceType)))
        End Sub


        ''' <summary>
        ''' A group gets its figure back only when it is neither floating nor collapsed; any other
        ''' circuit always gets its figure back.
        ''' </summary>
        Protected Sub _restore_figure_internal(ByVal _circuit As CircuitOM)
            If TypeOf _circuit Is GroupOM Then
                If CType(_circuit, GroupOM).Floating = False AndAlso _circuit.Collapsed = False Then
                    CType(_circuit, GroupOM).AddFigure()
                End If
            Else
                _circuit.AddFigure()
            End If
        End Sub

        ''' <summary>
        ''' Does nothing for a group floating for undo; otherwise restores this group's figure
        ''' first, then each member's figure.
        ''' </summary>
        Protected Overridable Sub _redocument_figures()
            If _floating_for_undo() Then
                Return
            End If
            _restore_figure_internal(Me)
            For Each _local_circuit As CircuitOM In Atoms.Store
                _restore_figure_internal(_local_circuit)
            Next
        End Sub

        ''' <summary>
        ''' The text comes from the tree node: a db node with a parent gives its schematic
        ''' description, a root db its Description, a supply node its displayed text. Any other node
        ''' falls back to the base ToString.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim _db As ElectricalOMCommon.db = TryCast(TreeNode, ElectricalOMCommon.db)
            Dim _supply_node As ElectricalOMCommon.supply = TryCast(TreeNode, ElectricalOMCommon.supply)
            If _db IsNot Nothing Then
                If DirectCast(_db, ElectricalOMCommon.Tree.TreeNode).Parent IsNot Nothing Then
                    Return DirectCast(_db, ElectricalOMCommon.element).getDescriptionForSchematic(False, False)
                Else
                    Return _db.Description
                End If
            ElseIf _supply_node IsNot Nothing Then
                Return DirectCast(_supply_node, System.Windows.Forms.TreeNode).Text
            Else
                Return MyBase.ToString()
            End If
        End Function

        ''' <summary>
        ''' Clones this circuit with a matching tree node, then places the copy under a copy of the
        ''' parent at the same index. The parent copy is reused from the root container's
        ''' copied-circuits map when present; otherwise it is cloned the same way, recursively up
        ''' the chain.
        ''' </summary>
        Public Overridable Function clone_with_treenode() As CircuitOM Implements CircuitOM.clone_with_treenode
            Dim _copy As CircuitOM = CType(clone(), CircuitOM)
            Dim _parent_copy As LayoutOM
            Dim _node As ElectricalOMCommon.Tree.TreeNode = Nothing
            Dim _root_container As RootContainer = _obtain_root_container()
            ' A single-source group is copied as a supply node; any other group as a distribution
            ' circuit node.
            If Not TypeOf Me Is SingleSourceOM Then
                _obtain_tree_view().NeedCopyDistributionCircuit(TreeNode, _node)
            Else
                _obtain_tree_view().NeedCopySupply(TreeNode, _node)
            End If
            ' The node filled in by the tree view is linked both ways with the copy; it is
            ' dereferenced right away, so that call must supply one.
            _copy.TreeNode = _node
            _node.ExtendedTag = _copy
            If _parent IsNot Nothing Then
                ' The position is read from the original parent list, so the copy lands at the
                ' matching index.
                Dim _index As Integer = _parent.List.IndexOf(Me)
                If _root_container._copied_circuits.ContainsKey(CType(_parent, CircuitOM)) Then
                    _parent_copy = CType(_root_container._copied_circuits(CType(_parent, CircuitOM)), LayoutOM)
                Else
                    _parent_copy = CType(CType(_parent, CircuitOM).clone_with_treenode(), LayoutOM)
                End If
                _parent_copy._AddCopy(_copy, CUInt(_index))
            End If
            ' The copy's child nodes are rebuilt after it is placed.
            CType(_copy, GroupOM)._recreate_tree_node_collection()
            Return _copy
        End Function

        ''' <summary>
        ''' Rebuilds the child tree nodes in two passes. First it adds one spare placeholder per
        ''' member slot, so every real index has a node; then it inserts each non-null member at the
        ''' node index mapped from its real index. Example: three slots with members in slots 0 and
        ''' 2 give three spares, then two insertions.
        ''' </summary>
        Protected Overridable Sub _recreate_tree_node_collection() Implements GroupOM._recreate_tree_node_collection
            Dim _local_circuit As CircuitOM
            Dim _nodes As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection = TreeNode.Nodes
            Dim _tree_view As ElectricalOMCommon.Tree.TreeView = _obtain_tree_view()
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                _nodes.AddWithCircuit(DirectCast(New ElectricalOMCommon.spare(), ElectricalOMCommon.Tree.TreeNode))
            Next
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                _local_circuit = Atoms.Item(CUInt(i))
                If _local_circuit IsNot Nothing Then
                    _tree_view.RaiseNeedsInsertion(CInt(_find_node_index_from_real_index(CUInt(i), Nothing)), _local_circuit.Phase, TreeNode, _local_circuit.TreeNode)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Each downstream switchboard whose active supply is some other circuit is told to drop
        ''' this group as an inactive supply; switchboards actively fed by this group are skipped.
        ''' </summary>
        Public Overridable Sub _remove_as_supply_to_downstream_switchboards() Implements Primitives.GroupOM._remove_as_supply_to_downstream_switchboards
            Dim _switchboard As SwitchBoardOM
            For i As Integer = 0 To CInt(AllSwitchboards.Length - 1)
                _switchboard = CType(AllSwitchboards.Item(CUInt(i)), SwitchBoardOM)
                If _switchboard IsNot Nothing AndAlso _switchboard.ActiveSupply IsNot Me Then
                    _switchboard.ActiveSwitchboard._inactive_supply_disposal_pre_op(CType(Me, LayoutOM))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Example: a group on phase L1L2L3 returns 3; any other phase returns 1.
        ''' </summary>
        Protected Overridable Function _number() As UInteger
            If Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
                Return 3UI
            Else
                Return 1UI
            End If
        End Function

        ''' <summary>
        ''' The source is disposed in this last step, after the members and the earlier steps.
        ''' </summary>
        Protected Overridable Sub _DisposeStepThree()
            _check_undo()
            _source.Dispose()
        End Sub

        Protected Overridable Sub _dispose_downstream_circuits()
            ' Trunking members are kept only when this group's tree node is a db that is a busbar
            ' trunking section and is flagged for section disposal; in every other case all
            ' members are disposed.
            Dim _keep_trunking As Boolean = TypeOf TreeNode Is ElectricalOMCommon.db AndAlso CType(TreeNode, ElectricalOMCommon.db).BusBarTrunkingSection AndAlso CType(TreeNode, ElectricalOMCommon.db)._tmp_disposeSelfForSectionFunctions
            For Each _local_circuit As CircuitOM In Atoms.Store
                If Not _keep_trunking OrElse Not TypeOf _local_circuit Is TrunkingOM Then
                    _local_circuit.Dispose()
                End If
            Next
        End Sub

        ''' <summary>
        ''' The begun flag is set even when already disposed; the full teardown runs only once, in a
        ''' fixed order: members, then steps one, _ROrder and three, and finally the Disposed mark.
        ''' </summary>
        Public Overridable Sub Dispose() Implements CircuitOM.Dispose
            _begun_dispose = True
            If Not Disposed Then
                _check_undo()
                _dispose_downstream_circuits()
                _DisposeStepOne()
                _ROrder()
                _DisposeStepThree()
                ' The mark is stored on the source, which was just disposed in step three.
                Disposed = True
            End If
        End Sub

        ''' <summary>
        ''' The disposed state belongs to the source; the group keeps no flag of its own.
        ''' </summary>
        Public Property Disposed As Boolean Implements Primitives.CircuitOM.Disposed
            Get
                Return _source.Disposed
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                _source.Disposed = value
            End Set
        End Property

        ''' <summary>
        ''' Installs the feeder as this group's source, points it back at the group, and adds its
        ''' internal entity to the group's items.
        ''' </summary>
        Private Sub SetSource(ByVal where As CircuitOM) Implements GroupOM.SetSource
            _check_undo()
            _source = CType(where, SourceType)
            _source.Group = CType(Me, LayoutOM)
            _RAddItem(_source.Internal, Nothing)
        End Sub

        Public ReadOnly Property Description As String
            Get
                Return _source.Description
            End Get
        End Property

        ''' <summary>
        ''' The layer label is split on "#@@#"; the fourth part is the page. Example:
        ''' "a#@@#b#@@#c#@@#12" gives " (Page: 12)" in English. A missing root container, no entry
        ''' for the layer or fewer than four parts give an empty string.
        ''' </summary>
        Public Function getPageRef() As String Implements Primitives.GroupOM.getPageRef
            Dim _root_container As RootContainer = _obtain_root_container()
            If _root_container IsNot Nothing AndAlso _root_container._layers_labels_dictionary.ContainsKey(Layer) Then
                Dim _labels As String() = _root_container._layers_labels_dictionary(Layer).Split({"#@@#"}, StringSplitOptions.None)
                If _labels.Length >= 4 Then
                    ' Any language other than "_en" gets the non-English label.
                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        Return " (Page: " & _labels(3) & ")"
                    End If
                    Return " (Σελ.: " & _labels(3) & ")"
                End If
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Assigning this property has no effect.
        ''' </summary>
        Public WriteOnly Property _Document As Object
            Set(ByVal value As Object)
            End Set
        End Property

        Public Overridable Function _layer_ok() As Boolean Implements Primitives.GroupOM._layer_ok
            Return True
        End Function

        Public Sub ForceInternalLayer(ByVal _new_layer As vdLayer) Implements Primitives.CircuitOM.ForceInternalLayer
            _check_undo()
            _source.ForceInternalLayer(_new_layer)
        End Sub

        ''' <summary>
        ''' The getter reads the source layer. The index argument is the post-op flag passed to
        ''' MakeLayer, which decides whether the after-change work runs.
        ''' </summary>
        Public Overridable Property Layer(Optional ByVal _post_op As Boolean = False) As vdLayer Implements BaseOM.Layer
            Get
                Return CType(Source.Layer, vdLayer)
            End Get
            Set(ByVal value As vdLayer)
                _check_undo_layer()
                MakeLayer(value, _post_op)
            End Set
        End Property

        Public Property NeedsLayerReset As Boolean Implements Primitives.GroupOM.NeedsLayerReset
            Get
                Return _layer_reset
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                _layer_reset = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the member slots whose layout acts as an extension board, in slot order; the
        ''' side argument is not used here.
        ''' </summary>
        Public Function _iterate_extension_boards(Optional ByVal _side As FeederSide = FeederSide.One) As IEnumerable(Of CircuitOM)
            Dim _result As New List(Of CircuitOM)
            Dim _layout As LayoutOM
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                _layout = TryCast(_circuit(CUInt(i)), LayoutOM)
                If _layout IsNot Nothing AndAlso _layout._acting_extension Then
                    _result.Add(CType(_layout, CircuitOM))
                End If
            Next
            Return _result
        End Function

        ''' <summary>
        ''' Returns the non-null members, or only the group members when the flag is set, in slot
        ''' order.
        ''' </summary>
        Public Function _iterate(Optional ByVal _only_groups As Boolean = False) As IEnumerable(Of CircuitOM)
            Dim _result As New List(Of CircuitOM)
            Dim _local_circuit As CircuitOM
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                _local_circuit = _circuit(CUInt(i))
                If _local_circuit IsNot Nothing And (Not _only_groups Or TypeOf _local_circuit Is GroupOM) Then
                    _result.Add(_local_circuit)
                End If
            Next
            Return _result
        End Function

        ''' <summary>
        ''' Unlike MakeLayerInternal, this moves every non-switchboard member to the new layer
        ''' whatever its current layer. Switchboards held in Atoms but managed by another group only
        ''' lose the conductors drawn for this supply. Every managed switchboard is moved.
        ''' </summary>
        Protected Overridable Sub ForceLayer(ByVal _new_layer As vdLayer) Implements GroupOM.ForceLayer
            Dim _old_layer As Object = Source.Layer
            _check_undo_layer()
            Source.Layer = _new_layer
            Dim _local_circuit As CircuitOM
            Dim _switchboard As SwitchBoardOM
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                _local_circuit = Atoms.Item(CUInt(i))
                If _local_circuit IsNot Nothing Then
                    _switchboard = TryCast(_local_circuit, SwitchBoardOM)
                    If _switchboard IsNot Nothing Then
                        If _switchboard.LayoutManager IsNot Me Then
                            _switchboard.RemoveConductorsForSupply(Me)
                        End If
                    Else
                        CType(_local_circuit, BaseOM).Layer = _new_layer
                    End If
                End If
            Next
            For i As Integer = 0 To CInt(ManagedSwitchboards.Length - 1)
                _local_circuit = ManagedSwitchboards.Item(CUInt(i))
                If _local_circuit IsNot Nothing Then
                    CType(_local_circuit, BaseOM).Layer = _new_layer
                End If
            Next
        End Sub

        ''' <summary>
        ''' Moves the source, and every member that was on the old layer or had no layer, to the new
        ''' layer. Members on some other layer stay put. Example: with the old layer A, members on A
        ''' or without a layer move, and a member on B stays.
        ''' </summary>
        Protected Overridable Sub MakeLayerInternal(ByVal _new_layer As vdLayer, ByVal _post_op As Boolean)
            Dim _old_layer As Object = Source.Layer
            Dim _local_circuit As CircuitOM
            Dim _root_container As RootContainer = _obtain_root_container()
            _check_undo_layer()
            ' The group's root container entries are removed only when the layer really changes
            ' and a root container exists.
            If _root_container IsNot Nothing AndAlso _new_layer IsNot Source.Layer Then
                _root_container._remove_group_all(CType(Me, LayoutOM))
            End If
            Source.Layer = _new_layer
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                _local_circuit = Atoms.Item(CUInt(i))
                ' Switchboards in Atoms are skipped here; they move through ManagedSwitchboards
                ' below, under the same old-layer rule.
                If _local_circuit IsNot Nothing AndAlso Not TypeOf _local_circuit Is SwitchBoardOM AndAlso Not (CType(_local_circuit, BaseOM).Layer IsNot _old_layer And CType(_local_circuit, BaseOM).Layer IsNot Nothing) Then
                    CType(_local_circuit, BaseOM).Layer = _new_layer
                End If
            Next
            For i As Integer = 0 To CInt(ManagedSwitchboards.Length - 1)
                _local_circuit = ManagedSwitchboards.Item(CUInt(i))
                If _local_circuit IsNot Nothing AndAlso Not (CType(_local_circuit, BaseOM).Layer IsNot _old_layer And CType(_local_circuit, BaseOM).Layer IsNot Nothing) Then
                    CType(_local_circuit, BaseOM).Layer = _new_layer
                End If
            Next
        End Sub

        ''' <summary>
        ''' Skipped while the project is deserializing. The old layer is captured before the change,
        ''' because AfterChangeofLayer needs it when the post-op flag is set.
        ''' </summary>
        Protected Overridable Sub MakeLayer(ByVal _new_layer As vdLayer, ByVal _post_op As Boolean)
            If RootContainer._deserializing Then
                Return
            End If
            Dim _old_layer As vdLayer = CType(_source, BaseOM).Layer
            MakeLayerInternal(_new_layer, _post_op)
            If _post_op Then
                AfterChangeofLayer(_old_layer)
            End If
        End Sub

        Protected Sub _notify_downstream_switchboards_of_change_of_layer()
            Dim _switchboard As CircuitOM
            For i As Integer = 0 To CInt(AllSwitchboards.Length - 1)
                _switchboard = AllSwitchboards.Item(CUInt(i))
                If _switchboard IsNot Nothing Then
                    _switchboard._recreate_db_labels()
                End If
            Next
        End Sub

        ''' <summary>
        ''' Rebuilds labels here and downstream, deletes conductors, and redraws the conductor only
        ''' when the parent group is on this group's layer.
        ''' </summary>
        Protected Overridable Sub _after_change_of_layer_internal()
            _recreate_db_labels()
            _notify_downstream_switchboards_of_change_of_layer()
            DeleteConductors()
            If Group IsNot Nothing AndAlso CType(Group, BaseOM).Layer Is Me.Layer Then
                RaiseDrawConductor()
            End If
        End Sub

        ''' <summary>
        ''' Passes the change on only to downstream switchboards that another group manages and that
        ''' are still on the old layer.
        ''' </summary>
        Protected Overridable Sub _after_change_of_layer_for_downstream_switchboards(ByVal _old_layer As vdLayer)
            Dim _switchboard As SwitchBoardOM
            For i As Integer = 0 To CInt(AllSwitchboards.Length - 1)
                _switchboard = CType(AllSwitchboards.Item(CUInt(i)), SwitchBoardOM)
                If _switchboard IsNot Nothing AndAlso (_switchboard.LayoutManager IsNot Me And CType(_switchboard, BaseOM).Layer Is _old_layer) Then
                    _switchboard.ActiveSwitchboard.AfterChangeofLayer(_old_layer)
                End If
            Next
        End Sub

        ''' <summary>
        ''' The flag stops re-entry when a switchboard or child group calls back into this group.
        ''' Child groups are handled first, then downstream switchboards, and this group's own
        ''' labels and conductors last.
        ''' </summary>
        Public Overridable Sub AfterChangeofLayer(ByVal _old_layer As vdLayer) Implements GroupOM.AfterChangeofLayer
            If _performing_after_change_of_layer Then
                Return
            End If
            _performing_after_change_of_layer = True
            For Each _group As CircuitOM In _iterate(True)
                CType(_group, GroupOM).AfterChangeofLayer(_old_layer)
            Next
            _after_change_of_layer_for_downstream_switchboards(_old_layer)
            _after_change_of_layer_internal()
            _performing_after_change_of_layer = False
        End Sub

        Protected ReadOnly Property NoInstallDevices As Boolean
            Get
                Return _no_install_devices
            End Get
        End Property

        Public ReadOnly Property NoInitialization As Boolean
            Get
                Return _no_initialization
            End Get
        End Property

        ''' <summary>
        ''' Only a call that finds no lock sets the flag and issues a new token, which it returns; a
        ''' call while the lock is held changes nothing.
        ''' </summary>
        Public Function DisableInitialization() As Guid Implements Primitives.GroupOM.DisableInitialization
            Dim _guid As Guid = Nothing
            If _lock_initialization Is Nothing Then
                _check_undo()
                _no_initialization = True
                _lock_initialization = Guid.NewGuid()
                _guid = CType(_lock_initialization, Guid)
            End If
            Return _guid
        End Function

        ''' <summary>
        ''' Initialization is enabled again only when the given token equals the stored one; a
        ''' different token leaves the flag and the lock as they are.
        ''' </summary>
        Public Sub EnableInitialization(ByVal _guid As Guid) Implements Primitives.GroupOM.EnableInitialization
            If _lock_initialization IsNot Nothing Then
                _check_undo()
                If _lock_initialization.Equals(_guid) Then
                    _no_initialization = False
                    _lock_initialization = Nothing
                End If
            End If
        End Sub

        ''' <summary>
        ''' Same token scheme as DisableInitialization, applied to device installation.
        ''' </summary>
        Public Function DisableInstallDevices() As Guid Implements Primitives.ExposedGroupOM.DisableInstallDevices
            Dim _guid As Guid = Nothing
            If _lock_install_devices Is Nothing Then
                _check_undo()
                _no_install_devices = True
                _lock_install_devices = Guid.NewGuid()
                _guid = CType(_lock_install_devices, Guid)
            End If
            Return _guid
        End Function

        ''' <summary>
        ''' Releases the install-devices lock only for the matching token.
        ''' </summary>
        Public Sub EnableInstallDevices(ByVal _guid As Guid) Implements Primitives.ExposedGroupOM.EnableInstallDevices
            If _lock_install_devices IsNot Nothing Then
                _check_undo()
                If _lock_install_devices.Equals(_guid) Then
                    _no_install_devices = False
                    _lock_install_devices = Nothing
                End If
            End If
        End Sub

        Public Property Copying As Boolean Implements GroupOM.Copying
            Get
                Return _copying
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                _copying = value
            End Set
        End Property

        ''' <summary>
        ''' Layers may change unless the root container is changing the active supply; a missing
        ''' root container also counts as allowed.
        ''' </summary>
        Protected Overridable Function _condition_for_change_of_layer() As Boolean
            Dim _root_container As RootContainer = _obtain_root_container()
            If _root_container Is Nothing OrElse Not _root_container._changing_active_supply Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' A group with no root container entry takes its parent's layer.
        ''' </summary>
        Protected Overridable Function _needs_parent_layer(ByVal _root_container As RootContainer) As Boolean
            Return CBool(Not _root_container._contains_key(Me))
        End Function

        Protected Overridable Sub _post_document()
        End Sub

        ''' <summary>
        ''' Assigning Nothing does nothing. Otherwise the group is marked not disposed and its layer
        ''' is looked up by name in the new document. The group and its members then get a layer,
        ''' and the document is passed to each member.
        ''' </summary>
        Public Overridable Property Document As vdDocument Implements CircuitOM.Document
            Get
                Return CType(Internal.Document, vdDocument)
            End Get
            Set(ByVal value As vdDocument)
                Dim _local_circuit As CircuitOM
                Dim _layer As vdLayer
                Dim _circuits As CircuitOM()
                Dim _floating_group As Boolean
                If value IsNot Nothing Then
                    Disposed = False
                    If Layer IsNot Nothing Then
                        ' Layers are matched by name, because the old layer object belongs to the
                        ' previous document.
                        Source.Layer = value.Layers.FindName(Layer.Name)
                    End If
                    _layer = Layer
                    ' The member snapshot and the root container are taken before the source
                    ' switches documents.
                    _circuits = Atoms.ActualStore
                    Dim _root_container As RootContainer = CType(RootContainer.ProjectResources(value)._root_container, RootContainer)
                    _source.Document = value
                    If _condition_for_change_of_layer() Then
                        ' Order of choice: a floating group takes its parent's layer only when it
                        ' has none. A non-floating group with a parent takes the parent's layer
                        ' when it has none or is not in the root container. A group without a
                        ' parent takes the document's active layer when it has none.
                        If Floating Then
                            _floating_group = True
                            If _layer Is Nothing AndAlso Group IsNot Nothing Then
                                CType(_source, BaseOM).Layer = CType(Group, BaseOM).Layer
                                _layer = Layer
                            End If
                        ElseIf Group IsNot Nothing Then
                            If _layer Is Nothing OrElse _needs_parent_layer(_root_container) Then
                                CType(_source, BaseOM).Layer = CType(Group, BaseOM).Layer
                                _layer = Layer
                            End If
                        ElseIf _layer Is Nothing Then
                            CType(_source, BaseOM).Layer = value.ActiveLayer
                            _layer = Layer
                        End If
                        For i As Integer = 0 To _circuits.Length - 1
                            _local_circuit = _circuits(i)
                            ' Members without a layer get the chosen layer. In a non-floating
                            ' group, members not in the root container get it too, even if they
                            ' have one.
                            If _local_circuit IsNot Nothing AndAlso ((CType(_local_circuit, BaseOM).Layer Is Nothing) Or (Not _floating_group And Not _root_container._contains_key(_local_circuit))) Then
                                CType(_local_circuit, BaseOM).Layer = _layer
                            End If
                        Next
                    End If
                    ' The document is passed to every member even when layer changes were not
                    ' allowed.
                    For i As Integer = 0 To _circuits.Length - 1
                        _local_circuit = _circuits(i)
                        If _local_circuit IsNot Nothing Then
                            _local_circuit.Document = value
                        End If
                    Next
                    _post_document()
                    ' The subclass hook runs before the stored _ponce_add delegate is invoked.
                    _ponce_add.Invoke()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Orientation retention lives on the source; writes go through the undo check first.
        ''' </summary>
        Public Property RetainOrientation As Boolean Implements CircuitOM.RetainOrientation
            Get
                Return CBool(Source.RetainOrientation)
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                Source.RetainOrientation = value
            End Set
        End Property

    End Class

End Namespace
