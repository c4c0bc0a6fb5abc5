' Copies the state of one RootContainer into another, connects and disconnects event handlers on
' the document's tree view and layers box, tears down resources, and lays out circuits by layer.
' The copy constructor runs the _retrieve_* helpers through _retrieve_state_information to build a
' detached copy. _mirror later pushes that copy's layers and shared references into a live
' container. ProjectResources, keyed by _doc, links the container to its tree view. Layout groups
' Atoms.Modules by layer and positions each group inside BoundingBox, which comes from the matrix
' and pixel size that ControlWindowResize stores. Methods that change _groups_coord or figures
' first call _copy_for_undo.
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports System.ComponentModel
Imports EOMC = ElectricalOMCommon
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.PrimaryObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.Utilities
Imports PelmeRa.Layouts
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Utilities.CopyPaste
Imports MiviTro.Serialize
Imports System.Windows.Forms
Imports System.Drawing
Imports PelmeRa.Enumerations

Partial Class RootContainer
#Region "Private Methods"

    ''' <summary>
    ''' Builds a new dictionary and list that share the same new LayersItem objects, one per source
    ''' entry and each built from the source item. The vdLayer keys are reused as they are. The list
    ''' follows the enumeration order of the source dictionary.
    ''' </summary>
    Protected Sub _retrieve_layers_box_items(root_container As RootContainer)
        _layers_items_dictionary = New ExtendedDictionary(Of vdLayer, LayersItem)()
        _layers_box_items = New List(Of LayersItem)()
        For Each item In root_container._layers_items_dictionary

            Dim new_item As New LayersItem(item.Value)

            _layers_items_dictionary(item.Key) = new_item
            _layers_box_items.Add(new_item)

        Next
    End Sub
    ''' <summary>
    ''' Creates a new dictionary but keeps the source's CircuitOM keys and vdLayer values. Later
    ''' changes to this map do not affect the source map.
    ''' </summary>
    Protected Sub _retrieve_layers_dictionary_information(root_container As RootContainer)
        _layers_dictionary = New ExtendedDictionary(Of CircuitOM, vdLayer)
        For Each item In root_container._layers_dictionary
            _layers_dictionary(item.Key) = CType(item.Value, vdLayer)
        Next
    End Sub
    ''' <summary>
    ''' To be used when Pasting
    ''' </summary>
    ''' <param name="root_container"></param> 
    Protected Sub _retrieve_layers_information(root_container As RootContainer)
        ' Collects the source layers into a fresh vdLayers. _mirror passes this _t_layers
        ' collection to _reset_layers on the target container.
        _t_layers = New vdLayers()
        For Each layer As Object In root_container._layers
            _t_layers.Add(layer)
        Next
    End Sub
    Protected Sub _retrieve_switches_configurations(root_container As RootContainer)
        _switches_configurations = New SwitchesConfigurations(root_container._switches_configurations)
    End Sub

    Protected Sub _retrieve_ties(root_container As RootContainer)
        ' Copies the ties into a new list, so adding or removing ties here leaves the source
        ' list's membership unchanged.
        _ties = New List(Of TieConnection)(root_container._ties)

    End Sub
    ''' <summary>
    ''' Runs each retrieve helper in a fixed order. Layer collections and layer-keyed dictionaries
    ''' come first, then circuits, geometry, supply and draw mode, and finally switch configurations
    ''' and ties.
    ''' </summary>
    Protected Sub _retrieve_state_information(root_container As RootContainer)

        _retrieve_layers_information(root_container)
        _retrieve_layers_dictionary_information(root_container)
        _retrieve_layers_box_items(root_container)
        _retrieve_layers_labels_dictionary_information(root_container)
        _retrieve_layers_frames_dictionary_information(root_container)

        _retrieve_layers_trackbar_values_dictionary_information(root_container)
        _retrieve_layers_backgrounds_dictionary_information(root_container)
        _retrieve_layers_vdgroups_dictionary_information(root_container)
        _retrieve_zero_layer_vdgroup_information(root_container)
        _retrieve_active_layer_information(root_container)
        _retrieve_circuits_information(root_container)
        _retrieve_padding_information(root_container)
        _retrieve_groups_coord_information(root_container)
        _retrieve_width_height_information(root_container)
        _retrieve_active_supply_information(root_container)

        _retrieve_draw_mode_information(root_container)

        _retrieve_switches_configurations(root_container)
        _retrieve_ties(root_container)

    End Sub

    ''' <summary>
    ''' Makes _layers match the given layers. Layers to drop are gathered first and removed in a
    ''' second loop, because removing from _layers while enumerating it would break the enumeration.
    ''' Example: with _layers {A, B} and layers {B, C}, A is removed and then B and C are passed to
    ''' Add.
    ''' </summary>
    Protected Sub _reset_layers(layers As vdLayers)
        Dim layers_to_be_removed As New List(Of vdLayer)
        For Each layer As Object In _layers
            If Not layers.FindItem(layer) Then
                layers_to_be_removed.Add(CType(layer, vdLayer))
            End If
        Next
        For Each l In layers_to_be_removed
            _layers.RemoveItem(l)
        Next

        For Each layer As Object In layers
            _layers.Add(layer)
        Next
    End Sub

#End Region
#Region "Constructors"
    ''' <summary>
    ''' Used when a section needs to be pasted with another container, but we do not want to update the container. Used to make the PastedSections, that are ready to be pasted, when the OMSectionSource tree item is clicked.
    ''' </summary>
    ''' <param name="_root"></param>
    ''' <param name="_initialization_method">Should always be SelectionMade</param>
    Public Sub New(_root As RootContainer, _initialization_method As Elements.InitializationMethod)
        ' Builds a detached copy of _root through _retrieve_state_information. Nothing is attached
        ' to a document or tree view here.
        _retrieve_state_information(_root)
    End Sub
    ''' <summary>
    ''' To be used only when Pasting
    ''' </summary>  
    Public Sub _mirror(_root_container As RootContainer)
        ' Resets the layers from the source's _t_layers, then assigns most fields by reference, so
        ' this container and _root_container share the same dictionaries, sets and ties list.
        _reset_layers(_root_container._t_layers)
        _layers_dictionary = _root_container._layers_dictionary
        _layers_items_dictionary = _root_container._layers_items_dictionary
        _layers_box_items = _root_container._layers_box_items
        _layers_labels_dictionary = _root_container._layers_labels_dictionary
        _layers_frames_dictionary = _root_container._layers_frames_dictionary
        _layers_trackbar_values_dictionary = _root_container._layers_trackbar_values_dictionary
        _layers_backgrounds_dictionary = _root_container._layers_backgrounds_dictionary
        _layers_vdgroups_dictionary = _root_container._layers_vdgroups_dictionary
        _zero_layer_vdgroup = _root_container._zero_layer_vdgroup
        _active_layer = _root_container._active_layer
        Atoms = _root_container.Atoms
        pX = _root_container.pX
        pY = _root_container.pY
        _groups_coord = _root_container._groups_coord
        _width = _root_container._width
        _height = _root_container._height
        _active_supply_node = _root_container._active_supply_node
        ' Runs after _active_supply_node has been assigned, so it works with the mirrored supply
        ' node.
        _activate_supply()
        ' The switch configurations are rebuilt rather than shared, unlike the other mirrored
        ' fields.
        _switches_configurations = New SwitchesConfigurations(_root_container._switches_configurations)
        _ties = _root_container._ties

    End Sub

    ''' <summary>
    ''' Wraps _NodeRemovedHandler so the Integer index is converted with CUInt. A negative index
    ''' would raise an OverflowException. Each call returns a new delegate instance.
    ''' </summary>
    Private Function _node_removed_handler_lambda() As EOMC.Tree.TreeView.NodeRemovedAtEventHandler
        Return Sub(node As EOMC.Tree.TreeNode, index As Integer) _NodeRemovedHandler(node, CUInt(index))
    End Function
    ''' <summary>
    ''' Every handler is attached to the tree view that ProjectResources holds for _doc, so
    ''' _resources_dictionary must have registered that entry first. AfterSelect needs the cast to
    ''' the Windows Forms TreeView. Calling this twice attaches each handler twice.
    ''' </summary>
    Public Sub _connect_handlers_tree_view()
        AddHandler ProjectResources.Item(_doc)._tree_view.NeedsUndoRedo, AddressOf _needs_undo_redo_handler
        AddHandler ProjectResources.Item(_doc)._tree_view.NeedsStopUndoRedo, AddressOf _needs_stop_undo_redo_handler
        AddHandler ProjectResources.Item(_doc)._tree_view.NodeAdded, AddressOf _NodeAddedHandler
        AddHandler DirectCast(ProjectResources.Item(_doc)._tree_view, TreeView).AfterSelect, AddressOf _TreeNodeSelectedHandler
        AddHandler ProjectResources.Item(_doc)._tree_view.Cleared, AddressOf _NodesClearedHandler
        AddHandler ProjectResources.Item(_doc)._tree_view.NodeRemoved, AddressOf _NodeRemovedHandler
        AddHandler ProjectResources.Item(_doc)._tree_view.NodeRemovedAt, _node_removed_handler_lambda() ' this is necessary so that the NodeRemovedHandler is only called once, VB called the delegate twice.
        AddHandler ProjectResources.Item(_doc)._tree_view.NodeRemovedNoDisposal, AddressOf _NodeRemovedNoDisposalHandler
        AddHandler ProjectResources.Item(_doc)._tree_view.StartCopyingDB, AddressOf _StartCopyingDBHandler
        AddHandler ProjectResources.Item(_doc)._tree_view.StopCopyingDB, AddressOf _StopCopyingDBHandler
        AddHandler ProjectResources.Item(_doc)._tree_view.NeedsDisableRedraw, AddressOf DisableRedraw
        AddHandler ProjectResources.Item(_doc)._tree_view.NeedsEnableRedraw, AddressOf _EnableRedraw
    End Sub
    ''' <summary>
    ''' Reads the tree view once and returns if it is Nothing. Otherwise it detaches the same
    ''' handlers that _connect_handlers_tree_view attaches.
    ''' </summary>
    Public Sub _disconnect_handlers_tree_view()
        Dim _tree_view = ProjectResources.Item(_doc)._tree_view
        If _tree_view Is Nothing Then Return
        RemoveHandler _tree_view.NeedsUndoRedo, AddressOf _needs_undo_redo_handler
        RemoveHandler _tree_view.NeedsStopUndoRedo, AddressOf _needs_stop_undo_redo_handler
        RemoveHandler _tree_view.NodeAdded, AddressOf _NodeAddedHandler
        RemoveHandler DirectCast(_tree_view, TreeView).AfterSelect, AddressOf _TreeNodeSelectedHandler
        RemoveHandler _tree_view.Cleared, AddressOf _NodesClearedHandler
        RemoveHandler _tree_view.NodeRemoved, AddressOf _NodeRemovedHandler
        RemoveHandler _tree_view.NodeRemovedAt, _node_removed_handler_lambda()
        RemoveHandler _tree_view.NodeRemovedNoDisposal, AddressOf _NodeRemovedNoDisposalHandler
        RemoveHandler _tree_view.StartCopyingDB, AddressOf _StartCopyingDBHandler
        RemoveHandler _tree_view.StopCopyingDB, AddressOf _StopCopyingDBHandler
        RemoveHandler _tree_view.NeedsDisableRedraw, AddressOf DisableRedraw
        RemoveHandler _tree_view.NeedsEnableRedraw, AddressOf _EnableRedraw
    End Sub
    ''' <summary>
    ''' Expects _layers_box to be set. Only the disconnect method checks it for Nothing.
    ''' </summary>
    Public Sub _connect_handlers_layers_box()
        AddHandler _layers_box.SelectedIndexChanged, AddressOf _layer_selected
    End Sub
    Public Sub _disconnect_handlers_layers_box()
        If _layers_box IsNot Nothing Then
            RemoveHandler _layers_box.SelectedIndexChanged, AddressOf _layer_selected
        End If
    End Sub
    ''' <summary>
    ''' Detaches the tree view, the layers box and the control handlers, in that order.
    ''' </summary>
    Public Sub _disconnect_all_handlers()
        _disconnect_handlers_tree_view()
        _disconnect_handlers_layers_box()
        _disconnect_handlers_from_control()
    End Sub
    Public Sub _remove_from_project_resources()
        If _doc IsNot Nothing Then
            ProjectResources.Remove(_doc)
        End If
    End Sub

    ''' <summary>
    ''' Stops the background worker, drops the ProjectResources entry, then disposes the MiviTro
    ''' base control before its holder. Any exception is caught, which ends the remaining steps
    ''' without reporting.
    ''' </summary>
    Public Sub _dispose()
        Try

            _remove_background_worker()
            _remove_from_project_resources()

            _supply_selection_dialog = Nothing


            If _schematics_control IsNot Nothing Then
                ' The MiviTro base control is disposed before the control that holds it.
                _schematics_control.vdfBaseControl.Dispose()
                _schematics_control.Dispose()
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Registers a new ProjectResources entry for _doc and points it back at this container. The
    ''' tree view handler methods look the tree view up through this entry.
    ''' </summary>
    Private Sub _resources_dictionary()

        Dim resources As New EOMC.ProjectResources
        ProjectResources.Item(_doc) = resources
        resources._root_container = Me

    End Sub



#End Region
#Region "Public Methods"

    ' Manipulations on _groups_coord
    Public Sub _create_set_collection(ByVal layer As vdLayer)
        ' Creates the ordered set only when the layer has none, so existing members are kept.
        ' Unlike the methods below, it takes no undo snapshot.
        If Not _groups_coord.ContainsKey(layer) Then _groups_coord(layer) = New Wintellect.PowerCollections.OrderedSet(Of ComparableBaseOM)
    End Sub
    ''' <summary>
    ''' Replaces the layer's set unconditionally, discarding any members, after taking an undo
    ''' snapshot.
    ''' </summary>
    Public Sub _initialize_set_collection(ByVal layer As vdLayer)
        _copy_for_undo()
        _groups_coord(layer) = New Wintellect.PowerCollections.OrderedSet(Of ComparableBaseOM)
    End Sub

    Private Sub _reset_collection(ByVal layer As vdLayer)
        _copy_for_undo()
        _groups_coord(layer).Clear()
    End Sub
    Private Sub _remove_set_collection(ByVal layer As vdLayer)
        _copy_for_undo()
        _groups_coord.Remove(layer)
    End Sub

    ''' <summary>
    ''' Transforms the pixel size (_width, _height) by _M, the inverse world-to-pixel matrix, into
    ''' world units. It then keeps x at 0 and uses half the height, negated. Example: a transform
    ''' giving (400, 300) yields an origin of (0, -150). The result is also stored in _point.
    ''' </summary>
    Public ReadOnly Property Origin As gPoint
        Get
            Dim m As New Matrix(_M)
            If _doc Is Nothing Then
                Return Nothing
            End If
            Dim p = m.Transform(_width, _height, 0.0)

            p.x = 0.0
            p.y /= 2
            p.y *= -1

            _point = p
            Return _point
        End Get
    End Property

    ''' <summary>
    ''' The box is built from the single Origin point, so it has no extent. The layout engine
    ''' receives it as its bounds.
    ''' </summary>
    Public ReadOnly Property BoundingBox As Box
        Get
            Dim _box As New Box
            Dim p As gPoint = Origin
            _box.AddPoint(p)
            Return _box
        End Get
    End Property

    ''' <summary>
    ''' Keeps _M and the pixel size current on resize, which Origin and BoundingBox depend on. The
    ''' cancel argument is left unchanged.
    ''' </summary>
    Public Sub ControlWindowResize(sender As Object, cx As Integer, cy As Integer, ByRef cancel As Boolean)

        _M = New Matrix(_doc.World2PixelMatrix)
        _M.Invert()
        _width = cx
        _height = cy

    End Sub
    Public Sub _RunLayout()
        Layout()
    End Sub
    ''' <summary>
    ''' Returns one list per distinct layer among Atoms.Modules. Example: modules A on L1, B on L2
    ''' and C on L1 give the lists [A, C] and [B].
    ''' </summary>
    Public Overloads Function _separate_by_layer() As List(Of CircuitOM)()
        Dim layers_atoms As New ExtendedDictionary(Of vdLayer, List(Of CircuitOM))
        For Each circuit In Atoms.Modules
            If layers_atoms.ContainsKey(circuit.Layer) Then
                layers_atoms(circuit.Layer).Add(circuit)
            Else
                layers_atoms(circuit.Layer) = New List(Of CircuitOM)()
                layers_atoms(circuit.Layer).Add(circuit)
            End If
        Next
        Return layers_atoms.Values.ToArray
    End Function

    ''' <summary>
    ''' Lays out each layer group separately with the bottom/horizontal engine on feeder side One. A
    ''' SingleSourceOM is included only when receiving_layout is True, while every other circuit is
    ''' always included.
    ''' </summary>
    Overloads Sub Layout()
        If _doc Is Nothing Then Return
        For Each layer_list In _separate_by_layer()
            Layouts.Algo.LayoutEngine(Of Layouts.Algo.Bottom, Layouts.Algo.Horizontal)._LayoutDistributionCircuits(
                (From circuit In layer_list Where If(TypeOf circuit Is SingleSourceOM, CType(circuit, SingleSourceOM).receiving_layout, True)),
                Me, BoundingBox, pX, pY, FeederSide.One)
        Next
    End Sub

    ''' <summary>
    ''' Lays out the tree under a single circuit rather than whole layer groups.
    ''' </summary>
    Public Overloads Sub Layout(ByVal circuit As CircuitOM)
        If _doc Is Nothing Then Return
        Layouts.Algo.LayoutEngine(Of Layouts.Algo.Bottom, Layouts.Algo.Horizontal)._LayoutFromRoot(circuit, Me, BoundingBox, pX, pY)
    End Sub
    ''' <summary>
    ''' Selects the circuits mapped to this exact layer instance in _layers_dictionary, compared
    ''' with Is rather than by value.
    ''' </summary>
    Overloads Sub Layout(ByVal _layer As vdLayer)
        Dim _set As New List(Of CircuitOM)()
        For Each _layer_to_circuit In _layers_dictionary
            If _layer_to_circuit.Value Is _layer Then
                _set.Add(_layer_to_circuit.Key)
            End If
        Next
        Layouts.Algo.LayoutEngine(Of Layouts.Algo.Bottom, Layouts.Algo.Horizontal)._LayoutDistributionCircuits(_set, Me, BoundingBox, pX, pY, FeederSide.One)
    End Sub

    Overloads Sub Layout(ByVal x As Double, ByVal y As Double)
    End Sub

    ''' <summary>
    ''' Returns the same single-point box as BoundingBox.
    ''' </summary>
    Public ReadOnly Property _Off_Box As Box
        Get
            Return BoundingBox
        End Get
    End Property
    Protected Function _LayoutDependents(ByVal where As CircuitOM, ByVal idx As UInteger) As Object
        where.LayoutDependentReceiver(Layouts.Algo._bottom)
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets coord to a one-element array holding Nothing.
    ''' </summary>
    Protected Sub _SetCoord(ByVal who As CircuitOM, ByVal index As UInteger)
        who.coord = {Nothing}
    End Sub

    ''' <summary>
    ''' The cast to GroupOM throws InvalidCastException for any other circuit type. When who is a
    ''' single source and Atoms holds exactly one entry, it gets receiving_layout True, so Layout
    ''' includes it, and its tree node becomes the active supply.
    ''' </summary>
    Protected Sub _MAdd(ByVal who As CircuitOM, ByVal index As UInteger)
        _copy_for_undo()

        Dim _group As GroupOM = CType(who, GroupOM)
        Dim _who_singlesource = TryCast(who, SingleSourceOM)
        _group.MakeNonFloating()
        _setcoord_no_order(index, who)
        _group._reset_ponce()
        who.Document = _doc
        If _who_singlesource IsNot Nothing And Atoms.Count = 1 Then
            _who_singlesource.receiving_layout = True
            _active_supply = CType(who.TreeNode, EOMC.supply)
        End If
    End Sub

    ''' <summary>
    ''' Wraps the index in a one-element IntRef array. Example: index 3 gives coord_no_order {IntRef
    ''' with _val 3}. CInt throws OverflowException for indexes above Integer.MaxValue.
    ''' </summary>
    Private Sub _setcoord_no_order(index As UInteger, who As BaseOM)
        Dim coord() As Elements.IntRef = CType(System.Array.CreateInstance(GetType(Elements.IntRef), 1), Elements.IntRef())
        Dim void As New Elements.IntRef
        void._val = CInt(index)
        coord(0) = void
        CType(who, CircuitOM).coord_no_order = coord
    End Sub

    ''' <summary>
    ''' Reads the active layer of _doc on every access.
    ''' </summary>
    Public ReadOnly Property Layer() As vdLayer
        Get
            Return _doc.ActiveLayer
        End Get
    End Property

    ''' <summary>
    ''' Takes effect only when DEBUG is defined. It appends a timestamped line to a log in the temp
    ''' folder, and any I/O exception is caught.
    ''' </summary>
    <Conditional("DEBUG")>
    Public Shared Sub _trace_coupling(message As String)
        Try
            IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath(), "coupling_copy_trace.log"), DateTime.Now.ToString("HH:mm:ss.fff") & " " & message & Environment.NewLine)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads the node text only when both the circuit and its TreeNode exist. Any exception at
    ''' either level is caught.
    ''' </summary>
    <Conditional("DEBUG")>
    Public Sub _trace_a_page_being_made(circuit As CircuitOM)
        Try

            Try
                If circuit IsNot Nothing AndAlso circuit.TreeNode IsNot Nothing Then
                    Dim name As String = circuit.TreeNode.Text
                End If
            Catch
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Starts at frame 1 to skip this method. It skips frames with no method or declaring type, and
    ''' any name containing "_trace_". It stops after count names, and the joined result lists the
    ''' nearest caller first, for example "RootContainer._MAdd &lt; RootContainer._InternalRAdd".
    ''' Because the check comes after adding, a count of 0 still returns one name.
    ''' </summary>
    Public Shared Function _trace_callers(count As Integer) As String
        Try
            Dim st As New StackTrace(False)
            Dim names As New List(Of String)

            For i As Integer = 1 To st.FrameCount - 1
                Dim m As System.Reflection.MethodBase = st.GetFrame(i).GetMethod()
                If m Is Nothing OrElse m.DeclaringType Is Nothing Then Continue For
                Dim full As String = m.DeclaringType.Name & "." & m.Name
                If full.Contains("_trace_") Then Continue For
                names.Add(full)
                If names.Count >= count Then Exit For
            Next

            Return String.Join(" < ", names)
        Catch ex As Exception
            Return "the calls could not be read"
        End Try
    End Function


    '' <summary>
    '' This is an inner method used when a layer is clicked and new data is added to it Lines,Blocks,Texts
    '' </summary>
    Public Function _layer_exists(layer As vdLayer) As Boolean
        ' True when _groups_coord already holds a set for this layer.
        Return _groups_coord.ContainsKey(layer)
    End Function

    ''' <summary>
    ''' Adds the circuit through _MAdd, then lays out every layer again.
    ''' </summary>
    Protected Sub _InternalRAdd(ByVal who As CircuitOM, ByVal index As UInteger)
        _copy_for_undo()
        _MAdd(who, index)
        Layout()
    End Sub
    ''' <summary>
    ''' Acts only when none of the supply-change, page-making or pasting flags is set. It then
    ''' creates a layer only when the circuit has no layer, or a layer without an entry in
    ''' _groups_coord, and the circuit has a tree node.
    ''' </summary>
    Protected Sub _InternalLAdd(ByVal who As CircuitOM)
        If _changing_active_supply = False And _making_pages = False And _new_or_pasting_supply = False Then
            Dim group_layer As vdLayer = who.Layer
            If group_layer Is Nothing OrElse _layer_exists(group_layer) = False Then
                If who.TreeNode IsNot Nothing Then
                    _copy_for_undo()
                    _create_layer(who, True, True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Scales the figure by the same factor on x, y and z; for example, a factor of 2 doubles its
    ''' size.
    ''' </summary>
    Private Sub _scale_figure(_figure As BaseShape, _scale_factor As Double)
        Dim m As New Matrix
        m.ScaleMatrix(_scale_factor, _scale_factor, _scale_factor)
        _figure.TransformBy(m)
    End Sub
    ''' <summary>
    ''' Marks the figure as Deleted after an undo snapshot rather than removing it from its
    ''' collection.
    ''' </summary>
    Private Sub _dispose_of_figure(_figure As vdPrimary)
        _copy_for_undo()
        _figure.Deleted = True
    End Sub

#End Region

End Class
