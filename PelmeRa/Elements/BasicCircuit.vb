' A generic circuit element that pairs one symbol shape (Graphic, driven through Internal) with an
' array of conductor objects, and keeps the conductors in step with the circuit's document, layer,
' visibility, undo state and drawing. Most members that change state first call _check_undo, which
' records undo state once per outermost call, and then either set a field or pass the work to
' Internal, to the parent layout held in _group, or to the root container. Device lists are
' fetched from the parent layout for this circuit's slot, using its index, its twin index and a
' loop-side key taken from the phase; SetColor and PrepareForCopy both do this. Tree-node events
' and graphic click and hover events are attached through connect and disconnect pairs, which run
' again after deserialization, undo/redo and presentation-mode copying. A copy is made by the copy
' constructor, which first runs PrepareForCopy on the source and then clones the source's
' conductors.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.VDFTypes
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports System.Collections.Generic
Imports System.Linq
Imports ElectricalOMCommon

Namespace Elements


''' <summary>
''' TypeGraphic is the symbol shape class. TypeGraphicConductor is the shape class that the
''' Conductor property uses when it has to create a missing conductor. Enumerating the circuit
''' yields the points of its Graphic.
''' </summary>
<Serializable()> _
Public Class BasicCircuit(Of TypeGraphic As {VDFTypes.BaseShape, New}, TypeGraphicConductor As {VDFTypes.BaseShape, Primitives.PolyOM, New})
    Inherits BasicElement(Of TypeGraphic)
    Implements Primitives.CircuitOM, _
    IEnumerable(Of gPoint)

    ''' <summary>
    ''' The stored manual-mode flag. IsManualMode returns True for switchboard distribution-board
    ''' nodes whatever this holds. MakeAutoModeSilent clears it without the notification that the
    ''' setter sends.
    ''' </summary>
    Protected _manual_mode As Boolean
    ''' <summary>
    ''' Conductor slots. Index 0 is the feeder conductor that SetColor colours. Defaults starts the
    ''' array with one empty slot and the Conductor property grows it on demand, so any entry may be
    ''' Nothing and loops over it skip empty slots.
    ''' </summary>
    Public _conductor() As Primitives.ConductorOM
    ''' <summary>
    ''' The last phase seen. The Phase getter overwrites it from the tree node whenever a node is
    ''' attached, so it is only authoritative while the circuit has no node.
    ''' </summary>
    Protected _phase As ElectricalOMCommon.Elements.Phase
    ''' <summary>
    ''' Handlers on this node are attached with AddHandler in _connect_treenode_handlers_internal,
    ''' not with Handles clauses. That is why the TreeNode setter detaches them explicitly before it
    ''' replaces the node.
    ''' </summary>
    Protected WithEvents _treenode As Tree.TreeNode
    Protected _collapsed As Boolean
    ''' <summary>
    ''' The parent layout. Colouring, layout requests, drawing requests and device lookups all go
    ''' through it, and each of them is skipped while it is Nothing.
    ''' </summary>
    Public _group As Primitives.LayoutOM
    ''' <summary>
    ''' One list of shapes per device line, as returned by the parent's _retrieve_devices.
    ''' _on_serializing_callback clears this field and _external_devices, so after a round trip both
    ''' stay Nothing until SetColor or PrepareForCopy fetches them again.
    ''' </summary>
    Protected _devices() As LinkedList(Of BaseShape)
    Protected _external_devices As LinkedList(Of BaseShape)
    Protected _contact_devices As LinkedList(Of BaseShape)
    Protected _retain_orientation As Boolean
    ''' <summary>
    ''' Passed on by the copy constructor and mirrored. Its setter records undo like the other
    ''' layout flags.
    ''' </summary>
    Protected _no_regrow As Boolean
    Protected _no_layout_dependents As Boolean
    ''' <summary>
    ''' When True, the NoLayoutDependents setter ignores new values, which locks the current value.
    ''' </summary>
    Protected _no_layout_dependents_force As Boolean
    Protected _no_initialization As Boolean
    ''' <summary>
    ''' When True, PrepareForCopy does nothing. It is set and cleared through the key-guarded
    ''' DisablePrepareForCopy and EnablePrepareForCopy.
    ''' </summary>
    Protected _no_prepare_for_copy As Boolean
    ''' <summary>
    ''' Re-entrancy guard for _check_undo. It is True only while the outermost _check_undo call runs
    ''' the base recording.
    ''' </summary>
    Protected _copying_for_undo As Boolean
    ''' <summary>
    ''' Boxed Guid key held by the _check_undo call that raised _copying_for_undo. Only that key
    ''' lowers the flag again.
    ''' </summary>
    Protected _copying_for_undo_lock As Object
    ''' <summary>
    ''' Key handed out by DisablePrepareForCopy. It is Nothing when no lock is held.
    ''' </summary>
    Protected _lock_no_prepare_for_copy As Object
    ''' <summary>
    ''' Set to True by the copy constructor on every copy.
    ''' </summary>
    Protected _copy As Boolean
    Protected _disposed As Boolean
    ''' <summary>
    ''' Copied by the copy constructor but, unlike most setters here, changed without undo
    ''' recording.
    ''' </summary>
    Protected _requires_devices_installation As Boolean
    Public __hidden_for_presentation_mode As Boolean
    Public __hidden_for_normal_mode As Boolean
    ''' <summary>
    ''' Copied by both the copy constructor and _mirror. Its property records undo only when the
    ''' value actually changes.
    ''' </summary>
    Public __forced_display As Boolean
    ''' <summary>
    ''' Kept out of serialization, so a deserialized circuit has no given node until one is assigned
    ''' again.
    ''' </summary>
    <NonSerialized()> _
    Public _given_node_for_create_switchboard_for_supply As Tree.TreeNode
    Public Property given_node_for_create_switchboard_for_supply As Tree.TreeNode Implements Primitives.CircuitOM.given_node_for_create_switchboard_for_supply
        Get
            Return _given_node_for_create_switchboard_for_supply
        End Get
        Set(ByVal value As Tree.TreeNode)
            _given_node_for_create_switchboard_for_supply = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the IsManualMode setter, this records no undo and does not ask the root container to
    ''' update the conductors.
    ''' </summary>
    Public Sub MakeAutoModeSilent() Implements Primitives.CircuitOM.MakeAutoModeSilent

        _manual_mode = False
    End Sub
    Public Sub RaiseRefreshAllDevicesCable(ByVal doCable As Boolean, _
        ByVal doCPD As Boolean, ByVal doRCD As Boolean, _
        ByVal doIncomerSC As Boolean, ByVal doIncomerEarth As Boolean, _
        ByVal doIncomerIsolator As Boolean) Implements Primitives.CircuitOM.RaiseRefreshAllDevicesCable



    End Sub
    ''' <summary>
    ''' Colours the symbol first. Unless only_symbol is set, it then colours the feeder conductor
    ''' and, for a circuit found in its group, the group's device lists, external devices and way
    ''' for this circuit's slot. skip_feeder suppresses the conductor, the external devices and the
    ''' way, but not the device lists.
    ''' </summary>
    Public Sub SetColor(ByVal Color As Drawing.Color, _
        Optional ByVal skip_feeder As Boolean = False, _
        Optional ByVal only_symbol As Boolean = False) Implements Primitives.CircuitOM.SetColor


        ' Undo state is recorded before any colour changes, so an undo restores the previous
        ' colours.
        _check_undo()
        Graphic._set_color(Color, only_symbol)

        If only_symbol = False Then
            If skip_feeder = False Then
                ' Reading Conductor(0) creates a default conductor when slot 0 is empty, so
                ' colouring never meets a missing feeder conductor.
                Conductor(0).Internal._set_color(Color)
            End If

            If _group IsNot Nothing Then
                ' An index of -1 means the group does not list this circuit, and nothing beyond
                ' the symbol and feeder conductor is coloured.
                Dim _index As Integer = _group._index_of(Me)
                If _index <> -1 Then
                    ' The side follows from whether the twin index equals the index. For example,
                    ' if _internal_index(4) returns 4 the side is One, and if it returns 1 the
                    ' side is Two.
                    Dim _twin_index As Integer = _group._internal_index(_index)

                    Dim side As VDFTypes.FeederSide

                    If _index = _twin_index Then
                        side = FeederSide.One
                    Else
                        side = FeederSide.Two
                    End If

                    Dim loop_side_key As UInteger

                    ' Phases L1L2L3, L1 and L2 give loop-side key 1, and every other phase gives
                    ' 3. Reading Phase here also refreshes _phase from the tree node.
                    If Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Or Phase = ElectricalOMCommon.Elements.Phase.L1 Or Phase = ElectricalOMCommon.Elements.Phase.L2 Then
                        loop_side_key = 1
                    Else
                        loop_side_key = 3

                    End If

                    If Not _group Is Nothing Then
                        If TypeOf _group Is PelmeRa.Primitives.CircuitOM Then
                            If CType(_group, PelmeRa.Primitives.CircuitOM).TreeNode IsNot Nothing Then
                                If CType(_group, PelmeRa.Primitives.CircuitOM).TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                                    ' When the group is itself a circuit whose distribution-board
                                    ' node has _TransformerInverter set, the key becomes 1
                                    ' whatever the phase.
                                    If CType(CType(_group, PelmeRa.Primitives.CircuitOM).TreeNode, DistributionBoard)._TransformerInverter Then
                                        loop_side_key = 1
                                    End If
                                End If
                            End If
                        End If
                    End If

                    ' The lists are fetched again from the group for this slot and stored through
                    ' the property setters, so colouring always uses the group's current devices
                    ' rather than the cached ones.
                    Devices = _group.Internal._retrieve_devices(_twin_index, loop_side_key, side)

                    ExternalDevices = _group.Internal._retrieve_external_devices(_twin_index, side)

                    ' The group may return Nothing for the device array, and then no devices are
                    ' coloured.
                    If Devices IsNot Nothing Then
                        For i As Integer = 0 To Devices.Length - 1
                            For j As Integer = 0 To Devices(i).Count - 1
                                Devices(i)(j)._set_color(Color)
                            Next
                        Next
                    End If

                    If skip_feeder = False Then
                        If ExternalDevices IsNot Nothing Then
                            For i As Integer = 0 To ExternalDevices.Count - 1
                                ExternalDevices(i)._set_color(Color)
                            Next
                        End If

                        ' The way colour uses the same twin index, key and side as the device
                        ' lookup, so the way and the devices stay in step.
                        _group.Internal._set_way_color(Color, _twin_index, loop_side_key, side)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The label is rebuilt before Internal runs its preparations, so the preparations see the
    ''' current label.
    ''' </summary>
    Public Overridable Sub _do_preparations() Implements Primitives.CircuitOM._do_preparations
        Internal._redo_label()
        Internal._preparations()
    End Sub
    ''' <summary>
    ''' A swapped circuit fails _check, which keeps it out of operations that need a usable circuit.
    ''' </summary>
    Public Property Swapped As Boolean Implements Primitives.CircuitOM.Swapped
        Get
            Return _being_swapped
        End Get
        Set(ByVal value As Boolean)
            _being_swapped = value
        End Set
    End Property
    Protected _being_swapped As Boolean
    Public Property _forced_display As Boolean Implements Primitives.CircuitOM._forced_display
        Get
            Return __forced_display
        End Get
        Set(ByVal value As Boolean)

            ' Undo is recorded only when the value changes, so setting the same value leaves no
            ' undo entry.
            If value <> __forced_display Then

                _check_undo()
                __forced_display = value
            End If
        End Set
    End Property
    Public Property _hidden_for_normal_mode As Boolean Implements Primitives.CircuitOM._hidden_for_normal_mode
        Get
            Return __hidden_for_normal_mode
        End Get
        Set(value As Boolean)
            If value <> __hidden_for_normal_mode Then

                _check_undo()
                __hidden_for_normal_mode = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Unlike the other two visibility flags, this setter records no undo and always writes. The
    ''' copy constructor does not copy this flag.
    ''' </summary>
    Public Property _hidden_for_presentation_mode As Boolean Implements Primitives.CircuitOM._hidden_for_presentation_mode
        Get
            Return __hidden_for_presentation_mode
        End Get
        Set(ByVal value As Boolean)
            __hidden_for_presentation_mode = value
        End Set
    End Property
    ''' <summary>
    ''' Feeders never report replacement redo. Other circuits ask their undo history.
    ''' </summary>
    Public Overrides Function _has_replacement_redo() As Boolean
        If TypeOf Me Is Primitives.FeederOM Then Return False
        Return _undo_history._has_replacement_redo
    End Function
    ''' <summary>
    ''' Feeders never report replacement undo. Other circuits ask their undo history.
    ''' </summary>
    Public Overrides Function _has_replacement_undo() As Boolean
        If TypeOf Me Is Primitives.FeederOM Then Return False
        Return _undo_history._has_replacement_undo
    End Function
    <Runtime.Serialization.OnSerializing()> _
    Public Sub _on_serializing_callback(ByVal context As Runtime.Serialization.StreamingContext)
        ' Clearing these before writing keeps the group's device shapes out of the serialized
        ' circuit. They are fetched from the parent again when needed.
        _devices = Nothing
        _external_devices = Nothing
    End Sub
    <Runtime.Serialization.OnDeserialized()> _
    Public Sub _on_deserialized_callback(ByVal context As Runtime.Serialization.StreamingContext)
        ' Graphic and tree-node handlers are attached again here, so clicks and node events reach
        ' the restored circuit.
        _connect_graphics_handlers()
        _connect_treenode_handlers()
    End Sub
    Private __is_recent As Boolean
    Public Property _is_recent As Boolean
        Get
            Return __is_recent
        End Get
        Set(ByVal value As Boolean)
            __is_recent = value
        End Set
    End Property
    Public Shared Sub _no_op()

    End Sub
    ''' <summary>
    ''' Handler for the node's NeedsClearSubscriptions event. When any circuit raises that event on
    ''' the node, this circuit detaches all of its handlers from the node.
    ''' </summary>
    Protected Sub _needs_clear_subscriptions()

        _disconnect_treenode_handlers()

    End Sub
    ''' <summary>
    ''' The grip selection and the clicked conductor are packed into a two-element object array.
    ''' That array goes to the root container's click handler together with the circuit from
    ''' _retrieve_circuit, which is Me unless a subclass overrides it.
    ''' </summary>
    Public Overridable Sub HandleClickFromConductor(ByVal _click As Primitives.Click, ByVal _grip_selection As Primitives.GripSelection, ByVal _object As PelmeRa.Primitives.ConductorOM) Implements Primitives.CircuitOM.HandleClickFromConductor

        Dim data = Array.CreateInstance(GetType(Object), 2)
        data(0) = _grip_selection
        data(1) = _object
        _obtain_root_container.Click_Hndler_From_Circuit(_retrieve_circuit(), _click, data, False)
    End Sub
    Protected Overridable Sub _connect_treenode_handlers_internal()

        If _treenode IsNot Nothing Then

            ' Exactly four handlers are attached here, and _disconnect_treenode_handlers_internal
            ' removes the same four, so the two methods have to be changed together.
            AddHandler _treenode.CPD, AddressOf CPDHandler
            AddHandler _treenode.RCD, AddressOf RCDHandler
            AddHandler _treenode.HideConductorEvent, AddressOf HideConductorHandler

            AddHandler _treenode.NeedsClearSubscriptions, AddressOf _needs_clear_subscriptions

        End If

    End Sub
    Protected Overridable Sub _disconnect_treenode_handlers_internal()

        If _treenode IsNot Nothing Then

            RemoveHandler _treenode.CPD, AddressOf CPDHandler
            RemoveHandler _treenode.RCD, AddressOf RCDHandler
            RemoveHandler _treenode.HideConductorEvent, AddressOf HideConductorHandler

            RemoveHandler _treenode.NeedsClearSubscriptions, AddressOf _needs_clear_subscriptions

        End If
    End Sub
    ''' <summary>
    ''' Raising NeedsClearSubscriptions makes every circuit subscribed to the node, this one
    ''' included, detach from it. A node therefore drives at most the circuit that connects last.
    ''' </summary>
    Protected Sub _check_treenode_subscribers()

        If _treenode IsNot Nothing Then
            _treenode.RaiseNeedsClearSubscriptions()
        End If
    End Sub
    ''' <summary>
    ''' The order is: clear the node's other subscribers, remove this circuit's own handlers, then
    ''' add them. Without the removal, a repeated connect would attach the handlers twice and every
    ''' event would run twice.
    ''' </summary>
    Public Overridable Sub _connect_treenode_handlers() Implements Primitives.CircuitOM._connect_treenode_handlers
        _check_treenode_subscribers()
        _disconnect_treenode_handlers_internal()
        _connect_treenode_handlers_internal()
    End Sub
    Public Overridable Sub _disconnect_treenode_handlers() Implements Primitives.CircuitOM._disconnect_treenode_handlers
        _disconnect_treenode_handlers_internal()
    End Sub
    ''' <summary>
    ''' Defaults runs before the graphic handlers are connected, so every new circuit starts with a
    ''' single empty conductor slot.
    ''' </summary>
    Public Sub New(ByVal Doc As Object)

        MyBase.New(Doc)
        Defaults()
        _connect_graphics_handlers()
    End Sub

    Public Sub New(ByVal Doc As Object, ByVal Graphic As TypeGraphic)

        MyBase.New(Doc, Graphic)
        Defaults()
        _connect_graphics_handlers()
    End Sub

    Public Sub New()
        MyBase.New()
        Defaults()
        _connect_graphics_handlers()
    End Sub
    ''' <summary>
    ''' SetKind runs after the full parameterless construction and records undo like any other
    ''' change of kind.
    ''' </summary>
    Public Sub New(ByVal kind As String)
        Me.New()
        SetKind(kind)
    End Sub

    ''' <summary>
    ''' Copy constructor. The base copy, the flags and Defaults come first. The source then
    ''' refreshes its device lists from its parent, and only after that are the conductors cloned
    ''' and the lists and coordinates taken over. The device lists are assigned by reference, so the
    ''' copy shares the source's list objects.
    ''' </summary>
    Public Sub New(ByVal cp As BasicCircuit(Of TypeGraphic, TypeGraphicConductor))


        MyBase.New(cp)
        Copy = True
        Me.NoRegrow = cp.NoRegrow
        ' A copy always keeps its orientation, whatever the source had.
        RetainOrientation = True
        Defaults()

        ' This has to run before cp.Devices is read, so the copy receives the lists for the
        ' source's current slot and not stale or Nothing lists.
        cp.PrepareForCopy()
        ' This replaces the single empty slot that Defaults just created with clones of the
        ' source's conductors.
        _clone_conductors(cp)
        Collapsed = cp.Collapsed
        Devices = cp.Devices
        ExternalDevices = cp.ExternalDevices
        ContactDevices = cp.ContactDevices
        RequiresDevicesInstallation = cp.RequiresDevicesInstallation

        If cp._coord IsNot Nothing Then
            ' A new coordinate array is made, so resizing or replacing entries in one circuit's
            ' array does not change the other's.
            _coord = CType(cp._coord.Clone(), IntRef())
        End If

        _connect_graphics_handlers()
        ' Defaults reset these two flags a few lines earlier, so they are restored from the source
        ' here.
        __hidden_for_normal_mode = cp.__hidden_for_normal_mode
        __forced_display = cp.__forced_display
    End Sub
    ''' <summary>
    ''' Only the base constructor runs. Defaults and the graphic handler connection are skipped, so
    ''' _conductor stays Nothing until something assigns it, and only members that test for Nothing
    ''' cope with that.
    ''' </summary>
    Public Sub New(ByVal cp As BasicCircuit(Of TypeGraphic, TypeGraphicConductor), _
    ByVal _initialization_method As InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub
    ''' <summary>
    ''' Copies the state of another circuit into this one. The conductors are cloned, but the tree
    ''' node, group and prepare-for-copy key are shared by reference. The device lists and the
    ''' presentation flag are not mirrored.
    ''' </summary>
    Public Overrides Sub _mirror(ByVal copy As Primitives.ComparableBaseOM)

        MyBase._mirror(copy)
        Dim cp = CType(copy, BasicCircuit(Of TypeGraphic, TypeGraphicConductor))
        Me._manual_mode = cp._manual_mode
        Me._clone_conductors(cp)
        Me._phase = cp._phase
        Me._treenode = cp._treenode
        Me._collapsed = cp._collapsed
        Me._group = cp._group
        Me._retain_orientation = cp._retain_orientation
        Me._no_regrow = cp._no_regrow
        Me._no_layout_dependents = cp._no_layout_dependents
        Me._no_initialization = cp._no_initialization
        Me._no_prepare_for_copy = cp._no_prepare_for_copy
        Me._lock_no_prepare_for_copy = cp._lock_no_prepare_for_copy
        Me._copy = cp._copy
        Me._disposed = cp._disposed
        Me.__hidden_for_normal_mode = cp.__hidden_for_normal_mode
        Me.__forced_display = cp.__forced_display

    End Sub
    ''' <summary>
    ''' The array is sized to the source's length, and empty source slots stay empty. For example,
    ''' source slots {A, Nothing, B} become {A', Nothing, B'}. Each clone then takes this circuit's
    ''' document, layer, undo state, visibility and back-reference.
    ''' </summary>
    Protected Sub _clone_conductors(ByVal cp As BasicCircuit(Of TypeGraphic, TypeGraphicConductor))


        ReDim Me._conductor(cp._conductor.Length - 1)
        For i As Integer = 0 To Me._conductor.Length - 1

            Dim c = cp._conductor(i)

            If c IsNot Nothing Then
                Dim new_c = CType(c.clone(), Primitives.ConductorOM)
                Me._conductor(i) = new_c
                _apply_conductor_attributes(new_c)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Nothing is recorded unless undo is active and _begin_undo succeeds. The same gate applies to
    ''' the ecs and layer variants below.
    ''' </summary>
    Public Overridable Sub _add_conductor_replace_undo_action(ByVal conductor As Primitives.ConductorOM) Implements Primitives.CircuitOM._add_conductor_replace_undo_action
        If _undo_active Then

            If _begin_undo() Then
                Functions._add_conductor_replace_internal(Me, _undo_history, conductor)
            End If
        End If
    End Sub
    Public Overridable Sub _add_conductor_ecs_undo_action(ByVal conductor As Primitives.ConductorOM) Implements Primitives.CircuitOM._add_conductor_ecs_undo_action
        If _undo_active Then
            If _begin_undo() Then
                Functions._add_conductor_ecs_internal(Me, _undo_history, conductor)
            End If
        End If
    End Sub
    Public Overridable Sub _add_conductor_layer_undo_action(ByVal conductor As Primitives.ConductorOM) Implements Primitives.CircuitOM._add_conductor_layer_undo_action
        If _undo_active Then

            If _begin_undo() Then
                Functions._add_conductor_layer_internal(Me, _undo_history, conductor)
            End If
        End If
    End Sub
    Public Overrides Sub SetKind(ByVal kind As String)
        _check_undo()
        MyBase.SetKind(kind)
    End Sub

    Public Property Group() As Primitives.LayoutOM Implements Primitives.CircuitOM.Group
        Get
            Return _group
        End Get
        Set(ByVal value As Primitives.LayoutOM)
            _check_undo()
            _group = value
        End Set
    End Property
    ''' <summary>
    ''' A feeder hands the work to its group, which is treated as a circuit. Any other circuit
    ''' applies the group's orientation at its own position in the group's list.
    ''' </summary>
    Public Sub ReapplyReceiver() Implements Primitives.CircuitOM.ReapplyReceiver
        If Group IsNot Nothing Then
            _check_undo()
            If TypeOf Me Is Primitives.FeederOM Then
                CType(Group, Primitives.CircuitOM).ReapplyReceiver()
            Else
                LayoutDependentReceiver(Group.Orientation(Group.List.IndexOf(Me)))
            End If
        End If
    End Sub
    Public Function _terminal_orientation() As Type Implements Primitives.CircuitOM._terminal_orientation
        ' Returns the runtime type of the receiver orientation object, so callers can tell
        ' orientations apart by type.
        Return Me.Internal._real_receiver_orientation.GetType
    End Function
    Public Property RetainOrientation() As Boolean Implements Primitives.CircuitOM.RetainOrientation
        Get
            Return _retain_orientation
        End Get
        Set(ByVal value As Boolean)
            _check_undo()
            _retain_orientation = value
        End Set
    End Property
    Public Property NoRegrow() As Boolean Implements Primitives.CircuitOM.NoRegrow
        Get
            Return _no_regrow
        End Get
        Set(ByVal value As Boolean)
            _check_undo()
            _no_regrow = value
        End Set
    End Property
    ''' <summary>
    ''' Undo is recorded even when the force flag makes the setter ignore the value.
    ''' </summary>
    Public Property NoLayoutDependents As Boolean Implements Primitives.CircuitOM.NoLayoutDependents
        Get
            Return _no_layout_dependents
        End Get
        Set(value As Boolean)
            _check_undo()
            If NoLayoutDependentsForce = False Then
                _no_layout_dependents = value
            End If
        End Set
    End Property
    Public Property NoLayoutDependentsForce As Boolean Implements Primitives.CircuitOM.NoLayoutDependentsForce
        Get
            Return _no_layout_dependents_force
        End Get
        Set(value As Boolean)
            _check_undo()
            _no_layout_dependents_force = value
        End Set
    End Property
    Public Property Copy() As Boolean Implements Primitives.CircuitOM.Copy
        Get
            Return _copy
        End Get
        Set(ByVal value As Boolean)
            _check_undo()
            _copy = value
        End Set
    End Property
    ''' <summary>
    ''' Only the first caller gets a key. While the lock is held, later calls create no key and
    ''' leave the lock as it is, so only the first caller's key can release it.
    ''' </summary>
    Public Function DisablePrepareForCopy() As System.Guid Implements Primitives.CircuitOM.DisablePrepareForCopy
        If _lock_no_prepare_for_copy Is Nothing Then

            _check_undo()
            _no_prepare_for_copy = True
            _lock_no_prepare_for_copy = System.Guid.NewGuid()
            Dim r = _lock_no_prepare_for_copy

            Return r
        End If
    End Function
    ''' <summary>
    ''' A key that does not match, or a call made while nothing is locked, is ignored, so
    ''' PrepareForCopy stays disabled until the original key comes back.
    ''' </summary>
    Public Sub EnablePrepareForCopy(ByVal _guid As System.Guid) Implements Primitives.CircuitOM.EnablePrepareForCopy

        If _lock_no_prepare_for_copy IsNot Nothing Then

            If _guid.Equals(_lock_no_prepare_for_copy) Then


                _check_undo()
                _no_prepare_for_copy = False
                _lock_no_prepare_for_copy = Nothing
            End If

        End If

    End Sub
    Public Property ContactDevices As LinkedList(Of BaseShape)
        Get
            Return _contact_devices
        End Get
        Set(value As LinkedList(Of BaseShape))
            _check_undo()
            _contact_devices = value
        End Set
    End Property
    Public Property Devices() As LinkedList(Of BaseShape)() Implements Primitives.CircuitOM.Devices
        Get
            Return _devices
        End Get

        Set(ByVal value As LinkedList(Of BaseShape)())
            _check_undo()
            _devices = value
        End Set
    End Property
    Public Property ExternalDevices() As LinkedList(Of BaseShape) Implements Primitives.CircuitOM.ExternalDevices
        Get
            Return _external_devices
        End Get

        Set(ByVal value As LinkedList(Of BaseShape))
            _check_undo()
            _external_devices = value
        End Set
    End Property
    Public Property Disposed() As Boolean Implements Primitives.CircuitOM.Disposed
        Get
            Return _disposed
        End Get
        Set(ByVal value As Boolean)
            _check_undo()
            _disposed = value
        End Set
    End Property
    Protected Overridable Function _retrieve_parent() As Primitives.LayoutOM
        Return _group
    End Function
    Protected Overridable Function _retrieve_circuit() As Primitives.CircuitOM
        Return Me
    End Function

    ''' <summary>
    ''' The function has no declared type, so it returns Object: a new boxed Guid when it raises the
    ''' flag, or Nothing when the flag is already up.
    ''' </summary>
    Public Function _enable_copying_for_undo()

        If _copying_for_undo = False Then

            _copying_for_undo_lock = System.Guid.NewGuid()
            _copying_for_undo = True
            Return _copying_for_undo_lock
        End If
    End Function
    ''' <summary>
    ''' Only the key returned by the raising call lowers the flag. Any other Guid leaves it up.
    ''' </summary>
    Public Sub _disable_copying_for_undo(ByVal _guid As System.Guid)

        If _copying_for_undo_lock IsNot Nothing Then

            If _guid.Equals(_copying_for_undo_lock) Then
                _copying_for_undo = False
                _copying_for_undo_lock = Nothing
            End If

        End If

    End Sub
    Public Overrides Sub _check_undo()

        ' Only the outermost call receives a key from _enable_copying_for_undo. Nested calls, made
        ' while the base records the undo state, get Nothing and leave the flag alone.
        ' CopyingForUndo therefore stays True until the call that raised it finishes.
        ' A nested call comes from the copy being made (its figures still name this circuit) and
        ' records nothing more.
        Dim _g = _enable_copying_for_undo()
        If _g IsNot Nothing Then MyBase._check_undo()
        If _g IsNot Nothing Then
            _disable_copying_for_undo(_g)
        End If
    End Sub
    ''' <summary>
    ''' Exposes the guard to other code, so it can tell whether the current change comes from undo
    ''' copying.
    ''' </summary>
    Public ReadOnly Property CopyingForUndo As Boolean
        Get
            Return _copying_for_undo
        End Get
    End Property
    ''' <summary>
    ''' Copied by the copy constructor. It is set without undo recording.
    ''' </summary>
    Public Property RequiresDevicesInstallation() As Boolean Implements Primitives.CircuitOM.RequiresDevicesInstallation
        Get
            Return _requires_devices_installation
        End Get
        Set(ByVal value As Boolean)
            _requires_devices_installation = value
        End Set
    End Property
    ''' <summary>
    ''' Refreshes the device and external device lists for the slot that _retrieve_circuit occupies
    ''' in the parent. A switchboard parent gets the first chance when the circuit differs from Me.
    ''' If it reports that it handled the refresh, the index lookup is skipped. The lookup itself
    ''' repeats SetColor's rules for index, twin index, side and loop-side key.
    ''' </summary>
    Public Sub PrepareForCopy() Implements Primitives.CircuitOM.PrepareForCopy

        If _no_prepare_for_copy = False Then

            Dim _parent = _retrieve_parent()

            If Not _parent Is Nothing Then


                _check_undo()
                Dim switchboard = TryCast(_parent, Primitives.SwitchBoardOM)
                Dim _circuit = _retrieve_circuit()
                Dim _ok As Boolean

                If Not switchboard Is Nothing And _circuit IsNot Me Then
                    _ok = switchboard._prepare_for_copy(_circuit, Me)
                End If

                ' _ok stays False when the parent is not a switchboard or the circuit is Me, so
                ' the generic lookup below runs then.
                If _ok = False Then

                    ' The index is looked up for _circuit, while the loop-side key below uses this
                    ' object's own Phase.
                    Dim _index As Integer = _parent._index_of(_circuit)

                    If _index <> -1 Then

                        Dim _twin_index As Integer = _parent._internal_index(_index)

                        Dim side As VDFTypes.FeederSide

                        If _index = _twin_index Then
                            side = FeederSide.One
                        Else
                            side = FeederSide.Two
                        End If

                        Dim loop_side_key As UInteger

                        If Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Or Phase = ElectricalOMCommon.Elements.Phase.L1 Or Phase = ElectricalOMCommon.Elements.Phase.L2 Then
                            loop_side_key = 1
                        Else
                            loop_side_key = 3

                        End If

                        If TypeOf _parent Is Primitives.CircuitOM AndAlso CType(_parent, Primitives.CircuitOM).TreeNode IsNot Nothing AndAlso CType(_parent, Primitives.CircuitOM).TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                            If CType(CType(_parent, Primitives.CircuitOM).TreeNode, DistributionBoard)._TransformerInverter Then
                                loop_side_key = 1
                            End If
                        End If

                        Devices = _parent.Internal._retrieve_devices(_twin_index, loop_side_key, side)

                        ExternalDevices = _parent.Internal._retrieve_external_devices(_twin_index, side)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the copy through the copy constructor. A subclass that needs its own type back has to
    ''' override this.
    ''' </summary>
    Public Overrides Function clone() As Primitives.ExposedOM
        Return New BasicCircuit(Of TypeGraphic, TypeGraphicConductor)(Me)

    End Function

    ''' <summary>
    ''' The tree view is expected to supply the copied node through _new_node. The clone and that
    ''' node are then linked both ways: the clone's TreeNode setter attaches its handlers, and the
    ''' node's ExtendedTag points back at the clone.
    ''' </summary>
    Public Overridable Function clone_with_treenode() As Primitives.CircuitOM Implements Primitives.CircuitOM.clone_with_treenode
        Dim new_clone = CType(clone(), Primitives.CircuitOM)
        Dim _new_node As Tree.TreeNode = Nothing
        _obtain_tree_view.NeedCopyElement(TreeNode, _new_node)
        new_clone.TreeNode = _new_node
        _new_node.ExtendedTag = new_clone

        Return new_clone
    End Function
    Public Overridable Sub _prepare_for_presentation_mode() Implements Primitives.CircuitOM._prepare_for_presentation_mode

        Dim _root = _obtain_root_container()

        ' Each circuit gets at most one presentation-mode counterpart in the root container.
        If _root._has_presentation_mode(Me) = False Then

            _root._add_presentation_mode(Me, CType(Functions._get_copy(Me), Primitives.CircuitOM))
        End If
    End Sub
    ''' <summary>
    ''' Runs on the presentation copy. It gets its own copy of the tree node and swaps its group for
    ''' the group's presentation counterpart. The node is assigned to the field directly, skipping
    ''' the TreeNode setter's undo and detach, and then both handler sets are connected.
    ''' </summary>
    Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As Primitives.CircuitOM)

        Dim new_node As Tree.TreeNode = Nothing

        _obtain_tree_view.RaiseNeedCopy(Me._treenode, new_node)

        _group = _obtain_root_container()._retrieve_presentation_mode(_group)
        _treenode = new_node
        _treenode.ExtendedTag = _retrieve_circuit()
        _connect_graphics_handlers()
        _connect_treenode_handlers()
    End Sub
    ''' <summary>
    ''' Same steps as _presentation_mode_mirror_post_op, except that the caller passes in the new
    ''' group instead of it being looked up in the root container.
    ''' </summary>
    Public Sub _presentation_post_op_alt(ByVal _new_group As Primitives.CircuitOM)

        Dim new_node As Tree.TreeNode = Nothing

        _obtain_tree_view.RaiseNeedCopy(Me._treenode, new_node)

        _group = _new_group
        _treenode = new_node
        _treenode.ExtendedTag = _retrieve_circuit()
        _connect_graphics_handlers()
        _connect_treenode_handlers()
    End Sub

    ''' <summary>
    ''' Sets the layer on the field, on Internal and on every conductor directly. This bypasses the
    ''' Layer property's _layer_ok gate and its layer undo, so only the general undo record is
    ''' taken.
    ''' </summary>
    Public Sub ForceInternalLayer(ByVal _new_layer As MiviTro.Professional.vdPrimaries.vdLayer) Implements Primitives.CircuitOM.ForceInternalLayer

        _check_undo()
        Me._layer = _new_layer

        Internal.Layer = _new_layer
        For Each conductor As Primitives.ConductorOM In Me._conductor


            If conductor IsNot Nothing Then
                conductor.Layer = _new_layer
            End If
        Next
    End Sub
    ''' <summary>
    ''' ReDim Preserve sizes the array to the argument, and empty source slots keep the old
    ''' conductor. For example, existing {A, B, C} with the argument {X, Nothing} becomes {X', B},
    ''' and C leaves the array.
    ''' </summary>
    Public Sub CopyConductors(ByVal conductors() As Primitives.ConductorOM)
        _check_undo()
        ReDim Preserve Me._conductor(conductors.Length - 1)
        For i As Integer = 0 To conductors.Length - 1
            Dim c = conductors(i)
            If c IsNot Nothing Then

                Dim new_c = CType(c.clone, Primitives.ConductorOM)
                Me._conductor(i) = new_c
                _apply_conductor_attributes(new_c)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Each conductor's figure is removed and the conductor is disposed. The array keeps its length
    ''' with empty slots, so Conductor(i) will later create fresh default conductors.
    ''' </summary>
    Public Sub DeleteConductors() Implements Primitives.CircuitOM.DeleteConductors
        _check_undo()
        If Me._conductor IsNot Nothing Then
            For i As Integer = 0 To Me._conductor.Length - 1
                Dim conductor = Me._conductor(i)
                If conductor IsNot Nothing Then
                    conductor.RemoveFigure()
                    conductor.Dispose()
                    Me._conductor(i) = Nothing
                End If
            Next
        End If
    End Sub
    Public Sub DeleteConductor(ByVal index As UInt32) Implements Primitives.CircuitOM.DeleteConductor
        _check_undo()
        ' An index beyond the array is ignored silently.
        If Me._conductor IsNot Nothing AndAlso index < Me._conductor.Length Then
            Dim conductor = Me._conductor(index)
            If conductor IsNot Nothing Then
                ' The slot is cleared before the figure goes, so nothing reaches the conductor
                ' through the circuit while it is being removed. Its figure is passed to
                ' _dispose_of_figure instead of calling conductor.Dispose.
                Me._conductor(index) = Nothing
                conductor.RemoveFigure()
                _dispose_of_figure(conductor.Internal)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Visibility changes go from the symbol down to every conductor, so a hidden circuit leaves no
    ''' visible conductor.
    ''' </summary>
    Public Overrides Sub _make_invisible()
        _check_undo()
        MyBase._make_invisible()
        For Each conductor As Primitives.ConductorOM In Me._conductor
            If conductor IsNot Nothing Then

                conductor._make_invisible()
            End If
        Next
    End Sub
    Public Overrides Sub _make_visible()
        _check_undo()
        MyBase._make_visible()
        For Each conductor As Primitives.ConductorOM In Me._conductor
            If conductor IsNot Nothing Then

                conductor._make_visible()
            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces the conductor array with one empty slot, so any conductors already held are dropped
    ''' from the circuit. The copy constructor calls this before cloning, and the clone then fills
    ''' the array again.
    ''' </summary>
    Public Sub Defaults()
        _check_undo()

        Me._conductor = CType(Array.CreateInstance(GetType(Primitives.ConductorOM), 1), Primitives.ConductorOM())
        __hidden_for_normal_mode = False
        __forced_display = False
    End Sub
    Public Property IsManualMode() As Boolean Implements Primitives.CircuitOM.IsManualMode
        Get
            If _treenode IsNot Nothing Then
                ' A distribution-board node that is a switchboard always counts as manual,
                ' whatever the stored flag holds.
                If _
                _treenode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso
                DirectCast(_treenode, ElectricalOMCommon.db).isSwitchboard Then
                    Return True
                End If
            End If

            Return _manual_mode
        End Get
        Set(ByVal value As Boolean)
            _check_undo()
            ' Not binds looser than =, so the root container is notified whenever the new value is
            ' False, or whenever it differs from the old one. Setting False to False still
            ' notifies. Setting True to True does not.
            Dim notification_needed As Boolean = Not value OrElse Not _manual_mode = value

            _manual_mode = value
            If notification_needed Then
                RootContainer._make_conductors_non_manualmode(Me)
            End If
        End Set
    End Property
    Public Overridable Property TreeNode() As Tree.TreeNode Implements Primitives.CircuitOM.TreeNode
        Get
            Return _treenode
        End Get
        Set(ByVal value As Tree.TreeNode)
            ' Handlers leave the old node before the field changes. After that the new node's
            ' other subscribers are cleared and this circuit attaches. Assigning Nothing leaves
            ' the circuit detached.
            If _treenode IsNot Nothing Then
                _disconnect_treenode_handlers()
            End If
            _check_undo()
            _treenode = value
            If value IsNot Nothing Then
                _connect_treenode_handlers()

            End If
        End Set
    End Property
    Public Overridable Sub ChangeOfPhaseHandler()
        If Group IsNot Nothing Then
            _check_undo()

            ' Only grouped circuits react. The group applies the phase for this circuit using its
            ' tree node.
            Group._apply_phase(Me, TreeNode)
        End If
    End Sub
    Public Property Phase() As ElectricalOMCommon.Elements.Phase Implements Primitives.CircuitOM.Phase
        Get
            ' Whenever a node is attached, the phase is read from it and cached in _phase. Without
            ' a node, the cached value is returned. Assignments through this property leave the
            ' phase unchanged.
            If TreeNode IsNot Nothing Then
                Dim _phase As ElectricalOMCommon.Elements.Phase = element._find_phase(TreeNode)
                Me._phase = _phase
                Return Me._phase
            Else
                Return Me._phase
            End If
        End Get
        Set(ByVal value As ElectricalOMCommon.Elements.Phase)
        End Set
    End Property
    Public Overridable Property Collapsed() As Boolean Implements Primitives.CircuitOM.Collapsed
        Get
            Return _collapsed
        End Get
        Set(ByVal value As Boolean)
            _check_undo()
            _collapsed = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Internal's incomer conductor directly, without undo recording.
    ''' </summary>
    Public Function Incomer() As VDFTypes.Conductor Implements Primitives.CircuitOM.Incomer
        ''exception to the rule
        Return Internal.Incomer
    End Function
    ''' <summary>
    ''' The getter always asks the base with False, whatever _cond is. The setter records ecs-matrix
    ''' undo before the origin moves.
    ''' </summary>
    Public Overrides Property Origin(Optional ByVal _cond As Boolean = Nothing) As gPoint Implements Primitives.CircuitOM.Origin

        Get
            Return MyBase.Origin(False)
        End Get
        Set(ByVal value As gPoint)
            _check_undo_ecs_matrix()
            MyBase.Origin = value
        End Set
    End Property
    Public Overrides WriteOnly Property Displacement(Optional ByVal _cond As Boolean = Nothing) As Object Implements Primitives.CircuitOM.Displacement
        Set(ByVal value As Object)
            _check_undo_ecs_matrix()
            MyBase.Displacement = value
        End Set
    End Property
    ''' <summary>
    ''' Records ecs-matrix undo and then assigns through the base Displacement, the same path as the
    ''' Displacement property.
    ''' </summary>
    Public Overrides WriteOnly Property QuickDisplacement() As Object Implements Primitives.BaseOM.QuickDisplacement, Primitives.CircuitOM.QuickDisplacement
        Set(ByVal value As Object)
            _check_undo_ecs_matrix()

            MyBase.Displacement = value
        End Set
    End Property
    ''' <summary>
    ''' Subclasses extend this to detach their own handlers before undo or redo replaces the
    ''' circuit's state.
    ''' </summary>
    Public Overridable Sub _disconnect_for_undo_redo()
        _disconnect_graphics_handlers()
        _disconnect_treenode_handlers()
    End Sub
    Public Overrides Sub _prepare_for_undo_redo()

        ' The figure is removed and all handlers are detached before undo or redo applies a stored
        ' state. _finish_undo_redo reverses both.
        RemoveFigure()

        _disconnect_for_undo_redo()

    End Sub
    Protected Overridable Sub _add_figure_after_undo_redo()

    End Sub
    ''' <summary>
    ''' Handlers are reconnected only when the node still belongs to this circuit: for a feeder,
    ''' when the node's Tag is the group, otherwise when it is this circuit. A restored circuit
    ''' therefore does not take over a node now owned by another one. TreeNode must not be Nothing
    ''' here.
    ''' </summary>
    Protected Sub _connect_treenode_handlers_if_tagged()
        Dim _enable_connect As Boolean
        If Not TypeOf Me Is Primitives.FeederOM Then
            If TreeNode.Tag Is Me Then
                _enable_connect = True
            End If
        Else
            If TreeNode.Tag Is Group Then
                _enable_connect = True
            End If
        End If

        If _enable_connect Then
            _connect_treenode_handlers()
        End If
    End Sub
    ''' <summary>
    ''' Handlers and block labels are restored first. Undo is switched on last, and that also
    ''' switches it on for every conductor, so nothing is recorded while the state is being rebuilt.
    ''' </summary>
    Protected Sub _finish_undo_redo_internal()

        _connect_graphics_handlers()
        _connect_treenode_handlers_if_tagged()
        Internal._check_for_block_labels_incl()
        Me._undo_active = True
    End Sub
    Public Overrides Sub _finish_undo_redo()

        _finish_undo_redo_internal()
    End Sub
    Protected Sub _make_conductors_same_active()

        For Each conductor As Primitives.ConductorOM In Me._conductor

            If conductor IsNot Nothing Then
                conductor._undo_active = Me._undo_active
            End If
        Next

    End Sub
    Public Overrides Property _undo_active() As Boolean
        Get

            Return MyBase._undo_active
        End Get
        Set(ByVal value As Boolean)
            ' An element node with _prevent_undo_active blocks any change. Otherwise every
            ' conductor is given the same undo state.
            If Not TypeOf TreeNode Is element OrElse Not CType(TreeNode, element)._prevent_undo_active Then
                MyBase._undo_active = value
                Me._make_conductors_same_active()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gives a conductor this circuit's document, layer, undo state and visibility, and points its
    ''' Circuit back here. Every place that adds a conductor calls this.
    ''' </summary>
    Protected Sub _apply_conductor_attributes(ByVal conductor As Primitives.ConductorOM)

        conductor._Document = Me.Document
        conductor.Layer = Me.Layer
        conductor._undo_active = _undo_active
        conductor.Circuit = Me
        conductor.VisibilityStatus = Me.VisibilityStatus

    End Sub
    Public Property Conductor(ByVal index As UInt32) As Primitives.ConductorOM Implements Primitives.CircuitOM.Conductor
        Get

            ' Reading an index past the end grows the array and creates a conductor there. For
            ' example, with length 1, Conductor(2) resizes to length 3, leaves slot 1 empty and
            ' fills slot 2. Reading can therefore change state and record undo.
            If index >= Me._conductor.Length Then
                _check_undo()
                Dim c As New Conductors.BasicConductor(Of TypeGraphicConductor)()
                ReDim Preserve Me._conductor(index)
                Me._conductor(index) = c
                _apply_conductor_attributes(c)
            ElseIf Me._conductor(index) Is Nothing Then
                _check_undo()
                Dim c As New Conductors.BasicConductor(Of TypeGraphicConductor)()
                Me._conductor(index) = c
                _apply_conductor_attributes(c)
            End If

            Return Me._conductor(index)
        End Get
        Set(ByVal value As Primitives.ConductorOM)
            _check_undo()
            ' The setter also grows the array. Assigning Nothing only clears the slot and does not
            ' remove the old conductor's figure.
            If index >= Me._conductor.Length Then
                ReDim Preserve Me._conductor(index)
            End If
            Me._conductor(index) = value
            If value IsNot Nothing Then
                _apply_conductor_attributes(value)
            End If
        End Set
    End Property
    Public ReadOnly Property ConductorExtent() As Double Implements Primitives.CircuitOM.ConductorExtent
        Get

            Return Internal.ConductorExtent
        End Get
    End Property
    ''' <summary>
    ''' The value is added to each conductor's origin, so this moves the conductors by an offset
    ''' rather than placing them. No undo is recorded.
    ''' </summary>
    Public WriteOnly Property c_Origin() As gPoint Implements Primitives.CircuitOM.c_Origin

        Set(ByVal value As gPoint)

            If Me._conductor IsNot Nothing Then
                For Each conductor As Primitives.ConductorOM In Me._conductor
                    If conductor IsNot Nothing Then
                        conductor.Origin += value
                    End If
                Next
            End If
        End Set
    End Property
    Public Overrides Sub RemoveFigure()
        ' Any exception is swallowed. If the base call throws, the conductors keep their figures.
        Try
            MyBase.RemoveFigure()
            If Me._conductor IsNot Nothing Then
                For Each conductor As Primitives.ConductorOM In Me._conductor
                    If conductor IsNot Nothing Then
                        conductor.RemoveFigure()
                    End If
                Next
            End If
        Catch

        End Try

    End Sub
    Public Overrides Sub AddFigure()
        Try
            ' The circuit is noted as drawn and its figures removed before anything is added, so
            ' repeated AddFigure calls do not duplicate figures. Exceptions are swallowed and may
            ' leave only part of it drawn.
            RootContainer._note_drawn(Me)
            Me.RemoveFigure()
            MyBase.AddFigure()
            If Me._conductor IsNot Nothing Then
                For Each conductor As Primitives.ConductorOM In Me._conductor
                    If conductor IsNot Nothing Then
                        conductor.AddFigure()
                    End If
                Next
            End If

        Catch

        End Try

    End Sub
    ''' <summary>
    ''' The drawing and layout requests below are passed to the group. A circuit without a group
    ''' ignores them.
    ''' </summary>
    Public Sub RaiseDrawConductor() Implements Primitives.CircuitOM.RaiseDrawConductor
        If Me._group IsNot Nothing Then
            Me._group.DrawConductor(Me)
        End If
    End Sub

    Public Sub RaiseDrawConductorForMovement() Implements Primitives.CircuitOM.RaiseDrawConductorForMovement
        If Me._group IsNot Nothing Then
            Me._group.DrawConductorForMovement(Me)
        End If
    End Sub
    Public Sub RaiseNeedLayout() Implements Primitives.CircuitOM.RaiseNeedLayout
        If Me._group IsNot Nothing Then
            Me._group._SendForLayout(Me)
        End If
    End Sub
    ''' <summary>
    ''' At this level the offset functions return a newly constructed point. Subclasses override
    ''' them with their layout offsets.
    ''' </summary>
    Public Overridable Function OffsetByRelative(Of R As {New, Relative})() As gPoint Implements Primitives.CircuitOM.OffsetByRelative

        Return New gPoint
    End Function
    Public Overridable Function _off_r(Of R As {New, Relative}, D As {New, Cumulative})() As gPoint Implements Primitives.CircuitOM._off_r

        Return New gPoint
    End Function
    Public Overridable Function _off_d(ByVal groupbox As Box, ByVal sourcebox As Box) As gPoint Implements Primitives.CircuitOM._off_d

        Return New gPoint
    End Function
    ''' <summary>
    ''' Unlike DeleteConductors, this only takes the figures off the drawing. The conductor objects
    ''' stay in their slots.
    ''' </summary>
    Public Sub RemoveConductors() Implements Primitives.CircuitOM.RemoveConductors
        _check_undo()
        If Me._conductor IsNot Nothing Then
            For Each conductor As Primitives.ConductorOM In Me._conductor
                If conductor IsNot Nothing Then
                    conductor.RemoveFigure()
                End If
            Next
        End If
    End Sub
    Protected Overridable Sub _document_conductors(ByVal _doc As vdDocument)

        If Me._conductor IsNot Nothing Then
            For Each conductor As Primitives.ConductorOM In Me._conductor
                If conductor IsNot Nothing Then
                    conductor._Document = _doc
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' True when FinalCircuit is TypeGraphic or derives from it. For example, TypeGraphic =
    ''' FinalCircuit gives True, and so does a base class of FinalCircuit.
    ''' </summary>
    Protected Function _am_final_circuit() As Boolean
        Return GetType(TypeGraphic).IsAssignableFrom(GetType(FinalCircuit))
    End Function
    ''' <summary>
    ''' The setter always clears Disposed and hands the document to the conductors. The base
    ''' document is set only for an expanded circuit whose group is not copying. A collapsed circuit
    ''' stores it through Doc, and a final circuit also checks its device orientation.
    ''' </summary>
    Public Overrides Property Document() As vdDocument Implements Primitives.CircuitOM.Document
        Get
            Return MyBase.Document
        End Get
        Set(ByVal value As vdDocument)
            Disposed = False
            _document_conductors(value)

            If Collapsed = False Then
                If Group Is Nothing OrElse Not Group.Copying = True Then
                    MyBase.Document = value
                    If _am_final_circuit() Then
                        _put_devices_into_orientation()
                    End If
                End If
            Else
                Doc = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Layer setter does nothing when this returns False. At this level it always returns True.
    ''' </summary>
    Public Overridable Function _layer_ok() As Boolean
        ''fix for clone->Add when not disposed

        Return True
    End Function
    Public Overrides Property Layer(Optional ByVal _post_op As Boolean = Nothing) As vdLayer Implements Primitives.BaseOM.Layer
        Get

            Return MyBase.Layer
        End Get
        Set(ByVal value As vdLayer)

            ' Layer undo is taken, the base layer is set, and then MakeLayer passes the same layer
            ' to every conductor.
            If _layer_ok() Then
                _check_undo_layer()

                MyBase.Layer = value
                MakeLayer(value)
            End If
        End Set
    End Property
    Protected Sub MakeLayer(ByVal layer As vdLayer)

        If Me._conductor IsNot Nothing Then
            _check_undo_layer()
            For Each conductor As Primitives.ConductorOM In Me._conductor
                If conductor IsNot Nothing Then
                    conductor.Layer = layer
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Stores the figure for undo without the re-entrancy guard that _check_undo uses.
    ''' </summary>
    Public Overridable Sub _force_undo_history() Implements Primitives.CircuitOM._force_undo_history

        If _begin_undo() Then
            _store_figure_for_undo()
        End If
    End Sub
    Public Sub _post_reorientation(ByVal M As Matrix) Implements Primitives.CircuitOM._post_reorientation

    End Sub
    Public Sub _reorientation(ByVal M As Matrix, ByRef collection As List(Of vdFigure)) Implements Primitives.CircuitOM._reorientation

        ' Each conductor's figure is added to the caller's list so it is reoriented together with
        ' the symbol. A conductor whose figure cannot be added is skipped.
        _check_undo_ecs_matrix()

        For Each conductor As Primitives.ConductorOM In Me._conductor
            If conductor IsNot Nothing Then
                Try

                    collection.Add(conductor.Internal)
                Catch
                End Try
            End If
        Next

    End Sub
    Public Sub _get_conductor_figures(ByVal collection As vdGroup) Implements Primitives.CircuitOM._get_conductor_figures

        ' Same collection as _reorientation, except that the figures go into a vdGroup.
        _check_undo_ecs_matrix()

        For Each conductor As Primitives.ConductorOM In Me._conductor
            If conductor IsNot Nothing Then
                Try

                    collection.AddItem(conductor.Internal)
                Catch
                End Try
            End If
        Next

    End Sub
    Public Sub AddFigureToGroup(ByVal group As Primitives.LayoutOM) Implements Primitives.CircuitOM.AddFigureToGroup
        _check_undo()

        ' Only the symbol figure is added to the group. The conductors are not part of this call.
        group._RAddItem(Internal, Nothing)
    End Sub
    Public Sub RemoveFigureToGroup(ByVal group As Primitives.LayoutOM) Implements Primitives.CircuitOM.RemoveFigureToGroup
        _check_undo()

        group._LRemoveItem(Internal, New List(Of Object))
    End Sub
    ''' <summary>
    ''' Guarded by Disposed, so a second call does nothing. Setting Document clears the flag, so a
    ''' circuit placed in a document again can be disposed again.
    ''' </summary>
    Public Sub Dispose()


        If Not Disposed Then
            If Me._conductor IsNot Nothing Then
                For Each conductor As Primitives.ConductorOM In Me._conductor
                    If conductor IsNot Nothing Then
                        conductor.Dispose()
                    End If
                Next

            End If
            MyBase.Dispose()


            Disposed = True
        End If
    End Sub
    <NonSerialized()> _
    Public Event Removed(ByVal who As Primitives.CircuitOM) Implements Primitives.CircuitOM.Removed
    <NonSerialized()> _
    Public Event DrawConductor(ByVal who As Primitives.CircuitOM) Implements Primitives.CircuitOM.DrawConductor
    <NonSerialized()> _
    Public Event NeedLayout() Implements Primitives.CircuitOM.NeedLayout


    Public Function GetEnumerator() As IEnumerator(Of gPoint) Implements System.Collections.Generic.IEnumerable(Of gPoint).GetEnumerator
        ' Both enumerators yield the points of the symbol graphic, so enumerating the circuit
        ' never includes conductor points.
        Return Graphic.GetEnumerator
    End Function

    Public Function GetEnumerator_() As IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        Return Graphic.GetEnumerator
    End Function
    Public Sub LayoutDependentContacts(ByVal _r As Layouts.Algo.Relative) Implements Primitives.CircuitOM.LayoutDependentContacts
        _check_undo()
        Internal._layout_dependents_contacts(_r)
    End Sub
    Public Sub LayoutDependentReceiver(ByVal _r As Layouts.Algo.Relative) Implements Primitives.CircuitOM.LayoutDependentReceiver
        _check_undo()

        Internal._layout_dependents_receiver(_r)
    End Sub
    ''' <summary>
    ''' The origin read before the layout is assigned back afterwards, so the layout can change the
    ''' figure's shape but not where it sits.
    ''' </summary>
    Public Sub LayoutDependentFigure(ByVal _r As Layouts.Algo.Relative) Implements Primitives.CircuitOM.LayoutDependentFigure

        _check_undo_ecs_matrix()

        Dim pos = New gPoint(Origin)

        Internal._layout_dependents_figure(_r)

        Origin = pos

    End Sub
    ''' <summary>
    ''' Unlike the Relative overload, this does not restore the origin after the matrix layout.
    ''' </summary>
    Public Sub LayoutDependentFigure(ByVal _matrix As Matrix, _
    Optional ByVal _side As PelmeRa.VDFTypes.FeederSide = FeederSide.One) Implements Primitives.CircuitOM.LayoutDependentFigure

        _check_undo_ecs_matrix()

        Internal._layout_dependents_figure(_matrix, _side)

    End Sub
    ''' <summary>
    ''' Changes conductor visibility without undo recording and without touching the symbol, unlike
    ''' _make_visible.
    ''' </summary>
    Public Sub _make_conductors_visible()

        For Each conductor As Primitives.ConductorOM In Me._conductor
            If conductor IsNot Nothing Then
                conductor._make_visible()
            End If
        Next
    End Sub
    Public Sub _make_conductors_invisible()

        For Each conductor As Primitives.ConductorOM In Me._conductor
            If conductor IsNot Nothing Then
                conductor._make_invisible()
            End If
        Next
    End Sub
    ''' <summary>
    ''' The tree node must be an element. The symbol is rebuilt from the symbol name of its type
    ''' element.
    ''' </summary>
    Public Sub SymbolUpdate() Implements Primitives.CircuitOM.SymbolUpdate
        _check_undo()
        Dim _element = CType(TreeNode, element)
        Internal._symbol_update(_element.TypeElement.SymbolName)
    End Sub
    ''' <summary>
    ''' Only grouped circuits that are not feeders react. A Spare whose node kind is no longer
    ''' "1000" is replaced by a new final circuit built from the node's symbol name. In every other
    ''' case the group handles the change of kind and lays this circuit out again.
    ''' </summary>
    Public Sub ChangeOfKindHandler(ByVal _old_phase As ElectricalOMCommon.Elements.Phase) Implements Primitives.CircuitOM.ChangeOfKindHandler


        If Not Group Is Nothing And TypeOf Me Is Primitives.FeederOM = False Then
            _check_undo()
            Dim current_document = Me.Document
            Dim _root_container = _obtain_root_container()
            Dim _group = Me.Group

            'first check if going spare

            If TypeOf Internal Is VDFTypes.Spare Then
                If Not CType(TreeNode, element).kind = "1000" Then
                    Dim sym_name = CType(TreeNode, element).TypeElement.SymbolName
                    Dim _new_shape As New BasicCircuit(Of VDFTypes.FinalCircuit, VDFTypes.PolyLine)(sym_name)
                    _new_shape.TreeNode = TreeNode
                    TreeNode.ExtendedTag = _new_shape
                    TreeNode.Tag = _new_shape
                    ' The real index is taken before the removal, so the new shape takes the old
                    ' circuit's position in the group.
                    Dim id As Integer = _group._find_real_index_from_node_index(TreeNode, TreeNode.Parent)
                    _group.Remove(Me, False, True)
                    _group.Add(_new_shape, id) ''if first spare it is added at the end of the group
                    _group.ChangeOfKindHandler(_new_shape, _old_phase) ''puts 1000 instead of spare
                    _new_shape.CableSymbolization(False, False)
                    _new_shape.Internal._general_label(CType(TreeNode, element).getDescriptionForSchematic(False, False))
                    ' Undo is switched off on the group for the layout of the new shape and then
                    ' switched back to True, not to its previous value.
                    _group._undo_active = False
                    _group._SendForLayout(_new_shape)
                    _group._undo_active = True

                Else
                    ''Spare is becoming 1000
                    ''switchboards treatment
                    _group.ChangeOfKindHandler(Me, _old_phase)
                    _group._SendForLayout(Me)
                End If

            Else
                _group.ChangeOfKindHandler(Me, _old_phase)
                _group._SendForLayout(Me)
            End If

        End If

    End Sub
    Protected Sub ChangeOfPhaseHandlerInternal()

    End Sub

    Public Overridable Sub ChangeOfPhaseHandler(ByVal _old_phase As ElectricalOMCommon.Elements.Phase) Implements Primitives.CircuitOM.ChangeOfPhaseHandler

        ' The method returns early when the phase has not changed, when there is no root
        ' container, or when the root container has phase changes disabled.
        If Phase = _old_phase Then Return

        If _obtain_root_container() Is Nothing Then Return
        If _obtain_root_container()._disable_change_of_phase = True Then Return

        If Not Group Is Nothing And TypeOf Me Is Primitives.FeederOM = False Then

            _check_undo()

            Dim _group = Me.Group

            ' Internal changes its phase first, then the group updates this circuit, and then the
            ' switchboard handling runs.
            Internal._change_phase(TreeNode)
            _group.ChangeOfPhaseHandler(Me, _old_phase)
            ChangeOfPhaseForSwitchboard()
        End If
    End Sub

    Public Overridable Sub ChangeOfPhaseForSwitchboard() Implements Primitives.CircuitOM.ChangeOfPhaseForSwitchboard

        If Not Group Is Nothing Then

            _check_undo()

            PhaseFunction.ChangeOfPhaseForSwitchboardHandler(Me,
                                                             Group,
                                                             TreeNode,
                                                             _obtain_root_container())
        End If
    End Sub
    Public Overridable Sub _add_figures_to_group(_group As vdGroup) Implements Primitives.CircuitOM._add_figures_to_group

    End Sub
    ''' <summary>
    ''' Returns False for a circuit that is disposed, swapped, ungrouped, on a layer the root
    ''' container lacks, or whose Internal is not registered in the document. Callers can rely on
    ''' True meaning none of these holds.
    ''' </summary>
    Public Function _check() As Boolean Implements Primitives.CircuitOM._check

        If Disposed Then Return False
        If Swapped Then Return False
        If Group Is Nothing Then Return False

        Dim _root = _obtain_root_container()

        If Not _root Is Nothing Then

            ''fix for the layer being not set
            ''This also happens when we clone a previous document...
            If Not _root._contains_layer(Layer) Then
                ''to prevent an error when adding a new figure even if this is handled
                ''by all Circuits
                Return False

            End If
        End If

        If Not Internal.IsDocumentRegister Then
            Return False
        End If


        Return True

    End Function
    Public Overridable Function Reterminal(Optional ByVal source As Primitives.LayoutOM = Nothing, _
    Optional ByRef index As UInt32 = 0) As gPoint Implements Primitives.CircuitOM.Reterminal


        ' Both arguments are ignored. The terminal comes from the graphic.
        Return Graphic._reterminal()
    End Function
    Public Overridable Function Terminal(Optional ByVal source As Primitives.LayoutOM = Nothing, Optional ByRef index As UInt32 = 0) As gPoint Implements Primitives.CircuitOM.Terminal

        _check_undo()
        Return Graphic._terminal
    End Function
    ''' <summary>
    ''' Each contact-device change follows the same sequence: undo, change on Internal, Update, then
    ''' a layout notification so the group adjusts its side.
    ''' </summary>
    Public Sub InstallContactDevice(ByVal device As VDFTypes.Device) Implements Primitives.CircuitOM.InstallContactDevice
        _check_undo()
        Internal._install_contact_device_on_end(device)
        Update()
        _notify_layout_manager(True)
    End Sub
    Public Sub InstallContactDeviceAt(ByVal device As VDFTypes.Device, ByVal lindex As UInt32) Implements Primitives.CircuitOM.InstallContactDeviceAt
        _check_undo()
        Internal.install_contact_device_at(device, lindex)
        Update()
        _notify_layout_manager(True)
    End Sub

    Public Sub RemoveContactDeviceAt(ByVal lindex As UInt32) Implements Primitives.CircuitOM.RemoveContactDeviceAt
        _check_undo()
        Internal.remove_contact_device_at(lindex)
        Update()
        _notify_layout_manager(True)
    End Sub

    Public Overridable Sub CPDHandler()

        ' The last coordinate entry holds this circuit's index for the group's handler.
        ' Distribution-board nodes also rebuild their incomer device.
        If _group IsNot Nothing And coord IsNot Nothing Then

            Dim _index = coord(coord.Length - 1)

            _check_undo()

            _group._handle_cpd(TreeNode, _index._val)
            If TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                CPDLoadEndHandler()
            End If
        End If
    End Sub
    Public Overridable Sub RCDHandler()
        If _group IsNot Nothing And coord IsNot Nothing Then

            Dim _index = coord(coord.Length - 1)

            _check_undo()

            _group._handle_rcd(TreeNode, _index._val)
            If TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                RCDLoadEndHandler()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Skipped while the group is copying. Any existing incomer device is removed first, and its
    ''' contact position and label properties come back through _cp and lp. When still enabled, the
    ''' new device takes those label properties and goes back to the same position, so toggling
    ''' settings does not move it.
    ''' </summary>
    Public Sub RCDLoadEndHandler()
        If Not Group Is Nothing Then
            If Group.Copying = True Then
                Return
            End If
        End If

        Dim _element = CType(TreeNode, element)
        Dim _cp As Object
        Dim lp As VDFTypes.LabelProperties
        Internal._remove_incomer_rcd(_cp, lp)
        If _element.use_rcd _
        AndAlso _element.rcd_load_end Then

            Dim incomer_rcd As VDFTypes.RCD = New IncomerRCD(_element.DeviceInRCD.SymbolName, _element.getUseRCDDescription(False, True))
            CType(TreeNode, element)._tmp_device_symbol_for_propery = incomer_rcd
            incomer_rcd._apply_properties_label_one(lp)
            ' _cp stays Nothing when no device was removed, and the device is then installed at
            ' its default place.
            If _cp Is Nothing Then
                Internal.install_incomer_rcd(incomer_rcd)
            Else
                Dim _cp_id As UInt32 = _cp
                Internal.install_contact_device_at(incomer_rcd, _cp_id)
            End If

        End If
        Internal._reposition_contact_devices()
        Update()
        If Group IsNot Nothing Then
            Group._incomer_devices_post_op()
        End If
    End Sub
    ''' <summary>
    ''' Same remove-then-reinstall steps as RCDLoadEndHandler, driven by the element's useCPD and
    ''' cpd_load_end flags.
    ''' </summary>
    Public Sub CPDLoadEndHandler()
        If Not Group Is Nothing Then
            If Group.Copying = True Then
                Return
            End If
        End If

        Dim _element = CType(TreeNode, element)
        Dim _cp As Object
        Dim lp As VDFTypes.LabelProperties
        Internal._remove_incomer_cpd(_cp, lp)
        If _element.useCPD AndAlso _element.cpd_load_end Then

            Dim incomer_cpd As VDFTypes.CPD = New IncomerCPD(_element.DeviceInSC.SymbolName, _element.protection_description(False, False))
            CType(TreeNode, element)._tmp_device_symbol_for_propery = incomer_cpd
            incomer_cpd._apply_properties_label_one(lp)
            If _cp Is Nothing Then
                Internal.install_incomer_cpd(incomer_cpd)
            Else
                Dim _cp_id As UInt32 = _cp
                Internal.install_contact_device_at(incomer_cpd, _cp_id)
            End If
        End If
        Internal._reposition_contact_devices()
        Update()
        If Group IsNot Nothing Then
            Group._incomer_devices_post_op()
        End If
    End Sub
    Public Overridable Sub PVOptimiserHandler()
        _PVOptimiserHandler()
    End Sub
    ''' <summary>
    ''' Same remove-then-reinstall steps for the optimiser symbol, which is shown only when the
    ''' element has Opt set with ShowOptSymbol.
    ''' </summary>
    Public Sub _PVOptimiserHandler()
        If Not Group Is Nothing Then
            If Group.Copying = True Then
                Return
            End If
        End If

        Dim _element = CType(TreeNode, element)
        Dim _cp As Object
        Dim lp As VDFTypes.LabelProperties
        Internal._remove_pv_optimiser(_cp, lp)

        If _element.Opt IsNot Nothing AndAlso _element.Opt.ShowOptSymbol Then

            Dim _name = "_pv_optimiser"
            Dim pv_opt = New VDFTypes.PVOptimiser(_name, "MPPT-OPT/MOD")
            CType(TreeNode, element)._tmp_device_symbol_for_propery = pv_opt
            pv_opt._apply_properties_label_one(lp)
            If _cp Is Nothing Then
                Internal.install_pv_optimiser(pv_opt)
            Else
                Dim _cp_id As UInt32 = _cp
                Internal.install_contact_device_at(pv_opt, _cp_id)
            End If
        End If
        Internal._reposition_contact_devices()
        Update()
        If Group IsNot Nothing Then
            Group._incomer_devices_post_op()
        End If
    End Sub
    ''' <summary>
    ''' Unlike CPDHandler and RCDHandler, this passes the index to the group but never rebuilds the
    ''' incomer reader itself.
    ''' </summary>
    Public Overridable Sub GEMCReaderHandler()

        If _group IsNot Nothing And coord IsNot Nothing Then

            Dim _index = coord(coord.Length - 1)

            _check_undo()

            _group._handle_gemcreader(TreeNode, _index._val)
        End If

    End Sub
    ''' <summary>
    ''' Same remove-then-reinstall steps, shown only when the reader exists, is shown on schematics
    ''' and is flagged for the load end. The label is masked differently depending on whether the
    ''' threshold current has been reached.
    ''' </summary>
    Public Sub GEMCreaderLoadEndHandler()
        If Not Group Is Nothing Then
            If Group.Copying = True Then
                Return
            End If
        End If

        Dim _element = CType(TreeNode, element)
        Dim _cp As Object
        Dim lp As VDFTypes.LabelProperties
        Internal._remove_incomer_gemcreader(_cp, lp)
        If _element.GEMCReader IsNot Nothing _
        AndAlso _element.GEMCReader.ShowOnSchematics = True _
        AndAlso _element.gemcreader_load_end = True Then

            Dim incomer_reader As VDFTypes.GEMCReader = New IncomerGEMCreader("_modbus_reader", _element.GEMCReader.LabelOnSchematics)
            CType(TreeNode, element)._tmp_device_symbol_for_propery = incomer_reader

            If incomer_reader._label_one IsNot Nothing Then
                incomer_reader.LabelOneOrientationReversed = True
                incomer_reader._apply_properties_label_one(lp)
                incomer_reader._label_one.BackgroundMaskBorder = True
                incomer_reader._label_one.BackGroundMaskOffset = 0.3

                ' When the threshold is reached, the label gets a red, alpha-blended background
                ' mask. Otherwise only the border colour is set to yellow, and the mask stays as
                ' constructed.
                If _element.GEMCReader.ThresholdAmpsReached Then
                    incomer_reader._label_one.BackGroundMaskBorderColor.SystemColor = System.Drawing.Color.Red
                    incomer_reader._label_one.BackGroundMaskColor.SystemColor = System.Drawing.Color.Red
                    incomer_reader._label_one.BackGroundMaskColor.AlphaBlending = 100
                    incomer_reader._label_one.BackGroundMask = True
                Else
                    incomer_reader._label_one.BackGroundMaskBorderColor.SystemColor = System.Drawing.Color.Yellow
                End If
            End If

            If _cp Is Nothing Then
                Internal.install_incomer_gemcreader(incomer_reader)
            Else
                Dim _cp_id As Int32 = _cp
                Internal.install_contact_device_at(incomer_reader, _cp_id)
            End If

        End If
        Internal._reposition_contact_devices()
        Update()
        If Group IsNot Nothing Then
            Group._incomer_devices_post_op()
        End If
    End Sub
    Public Overridable Sub HideConductorHandler()
        Dim _conductor_index As UInt32
        If Not _group Is Nothing And Not coord Is Nothing Then

            Dim _index As IntRef = coord(coord.Length - 1)

            _check_undo()

            ' For a distribution-board node the whole group hides or shows its conductor, and then
            ' the board labels are rebuilt.
            If TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then


                If CType(TreeNode, DistributionBoard).HideConductor Then
                    _group.HideConductor()
                Else
                    _group.ShowConductor(TreeNode)
                End If


                _recreate_db_labels()
                Return
            ElseIf TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then

                If TypeOf Graphic Is FloatingLoad Then
                    If CType(TreeNode, element).HideConductor Then
                        _group.HideConductor()
                    Else
                        _group.ShowConductor(TreeNode)
                    End If

                    _recreate_db_labels()
                    Return
                End If

                If CType(TreeNode, element).HideConductor Then

                    _check_undo()
                    Internal._remove_conductor(_conductor_index)
                Else

                    _check_undo()
                    Internal.install_conductor(CableSymbolizationString)
                End If

            End If
        End If
    End Sub
    Public Sub _conductor_label(ByVal label As String) Implements Primitives.CircuitOM._conductor_label
        _check_undo()
        Internal._conductor_label(label)
        Update()
    End Sub
    Public Sub _general_label(ByVal label As String) Implements Primitives.CircuitOM._general_label

        _check_undo()

        Internal._general_label(label)

        Update()


    End Sub
    Protected _undergoing_replacement As Boolean

    Public Property UndergoingReplacement As Boolean Implements Primitives.CircuitOM.UndergoingReplacement
        Get
            Return _undergoing_replacement
        End Get
        Set(ByVal value As Boolean)
            _undergoing_replacement = value
        End Set
    End Property

    ''' <summary>
    ''' Skipped when the tree node is not an element. It is also skipped, without any undo, while
    ''' calculations are being applied to the schematic and the figure is invisible.
    ''' </summary>
    Public Sub GeneralDescription(Optional ByVal CalcUpdate As Boolean = False) Implements Primitives.CircuitOM.GeneralDescription
        If TypeOf TreeNode Is element Then

            Dim _element = CType(TreeNode, element)
            Dim _update = True

            If ElectricalOMCommon.Functions.UnderApplyingCalcsToSchematic Then
                If Not Internal Is Nothing Then
                    If Internal.visibility = Global.MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible Then
                        _update = False
                    End If
                End If
            End If

            If _update Then
                _check_undo()
                If Not _element.kind = "1000" Then
                    Dim description = CType(TreeNode, element).getDescriptionForSchematic(False, False)
                    Dim _desc_orig As String = Internal.label_text
                    ' The label is rewritten only when Internal already has label text and that
                    ' text differs from the new description.
                    If Not _desc_orig Is Nothing Then
                        If Not _desc_orig = description Then
                            Internal._general_label(description)
                        End If
                    End If
                Else
                    ' Kind "1000" hands the label to the group's spare-label update with -1.
                    If Not _group Is Nothing Then
                        _group._update_spare_label(Me, -1)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Requires an element node. The text comes from its cable label for the schematic.
    ''' </summary>
    Public Function CableSymbolizationString() As String Implements Primitives.CircuitOM.CableSymbolizationString
        Return CType(TreeNode, element).CableLabelForSchematic
    End Function
    Public Sub _CableSymbolization()
        Internal._conductor_label_q(CableSymbolizationString, CType(TreeNode, element).get_conductor_Block())
    End Sub
    ''' <summary>
    ''' The redraw and for_refresh arguments are not read here. Undo is recorded and the conductor
    ''' label is rebuilt from the node.
    ''' </summary>
    Public Overridable Sub CableSymbolization(Optional ByVal redraw As Boolean = True, Optional ByVal for_refresh As Boolean = False) Implements Primitives.CircuitOM.CableSymbolization

        _check_undo()
        _CableSymbolization()

    End Sub
    Public Overridable Sub IncomerDevice() Implements Primitives.CircuitOM.IncomerDevice

        If Me._group IsNot Nothing Then
            _check_undo()

            Me._group._handle_incomer_device(DirectCast(Me.TreeNode, element), Me)
        End If
    End Sub
    Public Overridable Sub _add_to_layers_dictionary(ByVal _root_container As RootContainer, ByVal _layer As vdLayer) Implements Primitives.CircuitOM._add_to_layers_dictionary

        ' Assigning by key replaces any layer already stored for this circuit.
        _root_container._layers_dictionary(Me) = _layer

    End Sub
    Protected Sub _notify_layout_manager(Optional ByVal redraw As Boolean = True)

        ' A circuit without a document leaves the layout untouched.
        If Me.Document Is Nothing Then Return ''No need to any adjustments
        ''Placed it here instead of no check since a construct uses this for no redraw
        ''operations and we don't wish to modify it-2.91.4.12
        If Me._group IsNot Nothing Then
            Me._group.Update()

            ' A circuit that is not a feeder updates its group and adjusts the side at its own
            ' index. A feeder's group is a circuit: an extension relays out its parent's side, a
            ' switchboard asks its layout manager, and otherwise the grandparent adjusts its
            ' distribution circuits.
            If TypeOf Me Is Primitives.FeederOM = False Then
                Dim _index As UInt32 = Me._group.List.IndexOf(Me)
                Dim side As FeederSide
                side = Me._group._side(_index)
                ''this was also done on group layout
                Me._group.HandleAdjustment(side)
            Else
                If Me._group._acting_extension Then
                    Dim x = CType(Me._group, Primitives.CircuitOM)
                    Dim _index As UInt32 = x.Group._index_of(Me._group)
                    Dim side As FeederSide
                    side = x.Group._side(_index)
                    ''this was also done on group layout
                    x.Group._RunLayout(side, True)
                Else
                    Dim _parent = (CType(Me._group, Primitives.CircuitOM)).Group
                    If Not _parent Is Nothing Then
                        Dim sb = TryCast(Me._group, Primitives.SwitchBoardOM)
                        If Not sb Is Nothing Then
                            sb.LayoutManager.HandleAdjustmentDistributionCircuits(sb.LayoutManager._side(sb.LayoutManager.ListSwitchboards.IndexOf(sb)))
                        Else
                            Dim _index As UInt32 = _parent.List.IndexOf(Me._group)
                            Dim side As FeederSide
                            side = _parent._side(_index)
                            ''this was also done on group layout
                            _parent.HandleAdjustmentDistributionCircuits(side)
                        End If
                    End If
                End If


            End If
        End If
    End Sub
    <NonSerialized()> _
    Public Event _BeforeReplacement(ByVal who As Primitives.CircuitOM)
    <NonSerialized()> _
    Public Event _AfterReplacement(ByVal who As Primitives.CircuitOM)
    ''' <summary>
    ''' Must remove exactly the four handlers that _connect_graphics_handlers adds. The two are
    ''' called as a pair around any replacement of _graphic.
    ''' </summary>
    Public Overridable Sub _disconnect_graphics_handlers()
        RemoveHandler _graphic._Clicked, AddressOf _Clicked
        RemoveHandler _graphic._Hovered, AddressOf _Hovered
        RemoveHandler _graphic.Clicked, AddressOf Clicked
        RemoveHandler _graphic.Hovered, AddressOf Hovered
    End Sub
    Public Overridable Sub _connect_graphics_handlers()
        AddHandler _graphic._Clicked, AddressOf _Clicked
        AddHandler _graphic._Hovered, AddressOf _Hovered
        AddHandler _graphic.Clicked, AddressOf Clicked
        AddHandler _graphic.Hovered, AddressOf Hovered
    End Sub
    ''' <summary>
    ''' Handlers leave the old graphic before the swap, so its events stop reaching this circuit.
    ''' The old graphic is marked deleted through a late-bound call, and the new one is marked not
    ''' deleted.
    ''' </summary>
    Public Overridable Sub _replace_graphic(ByVal _graphic As VDFTypes.BaseShape) Implements Primitives.CircuitOM._replace_graphic

        _disconnect_graphics_handlers()
        CType(Graphic, Object).Deleted = True
        _graphic.Deleted = False
        Me.Graphic = _graphic
        _connect_graphics_handlers()

    End Sub
    ''' <summary>
    ''' Grip data from the graphic goes to the root container unchanged.
    ''' </summary>
    Public Sub _Clicked(ByVal _click As Primitives.Click, ByVal _grip_selection() As Object, ByVal shape As BaseShape)
        _obtain_root_container().Click_Hndler_From_Circuit(Me, _click, _grip_selection, False)
    End Sub
    Public Sub _Hovered(ByVal _grip_selection() As Object, ByVal shape As BaseShape)
        _obtain_root_container().Move_Hndler_From_Circuit(Me, _grip_selection)
    End Sub
    ''changes 19.04.2010 -> they attach the device to th shape
    Public Sub Clicked(ByVal _click As Primitives.Click, ByVal shape As BaseShape)
        ' When the graphic reports no grip, GripSelection.Element is passed, so the root container
        ' treats it as a click on the whole element.
        _obtain_root_container().Click_Hndler_From_Circuit(Me, _click, New Object() {Primitives.GripSelection.Element}, False)
    End Sub
    Public Sub Hovered(ByVal shape As BaseShape)
        _obtain_root_container().Move_Hndler_From_Circuit(Me, New Object() {Primitives.GripSelection.Element})
    End Sub
    ''' <summary>
    ''' Returns the circuit itself. Subclasses may return a different owning circuit.
    ''' </summary>
    Public Overridable ReadOnly Property Tag() As Primitives.CircuitOM Implements Primitives.CircuitOM.Tag
        Get
            Return Me
        End Get
    End Property
    ''' <summary>
    ''' Returns the live array, so changes the caller makes to its slots change the circuit's
    ''' conductors.
    ''' </summary>
    Public ReadOnly Property ConductorArray() As Primitives.ConductorOM() Implements Primitives.CircuitOM.ConductorArray
        Get
            Return _conductor
        End Get
    End Property
    Public Function _remove_db_labels() As Boolean Implements Primitives.CircuitOM._remove_db_labels

        Return Internal._remove_db_labels
    End Function
    Public Sub _recreate_db_labels() Implements Primitives.CircuitOM._recreate_db_labels
        Internal._recreate_db_labels()
    End Sub
    Public Sub _update_shape_to_vdgroup() Implements Primitives.CircuitOM._update_shape_to_vdgroup
        If Group IsNot Nothing Then
            Group._update_shape_to_vdgroup(Me)
        End If
    End Sub
    Public Overridable Sub _notify_vdgroups() Implements Primitives.CircuitOM._notify_vdgroups
        _update_shape_to_vdgroup()
    End Sub
    Public Sub ChangeContactDeviceLabelOrientationAt(ByVal _u As UInt32) Implements Primitives.CircuitOM.ChangeContactDeviceLabelOrientationAt

        _check_undo()

        Internal._change_contact_device_label_orientation_at(_u)

    End Sub
    Public Sub MoveContactDeviceLabelAt(ByVal _u As UInt32, ByVal _cursor_pos As gPoint) Implements Primitives.CircuitOM.MoveContactDeviceLabelAt

        _check_undo()

        Internal._move_contact_device_label_at(_u, _cursor_pos)

    End Sub
    Public Function _has_any_device_out_of_orientation() Implements Primitives.CircuitOM._has_any_device_out_of_orientation
        Return Internal._has_any_device_out_of_orientation
    End Function
    ''' <summary>
    ''' The root container is told about the conversion before Internal reorients the devices. The
    ''' function is untyped and returns a boxed Boolean saying whether anything had to be
    ''' reoriented.
    ''' </summary>
    Public Function _put_devices_into_orientation() Implements Primitives.CircuitOM._put_devices_into_orientation


        Dim _go_ahead As Boolean = _has_any_device_out_of_orientation()

        If _go_ahead Then
            Functions._notify_root_container_of_project_conversions(_obtain_root_container)
        End If

        If _go_ahead Then
            Internal._put_devices_into_orientation()
        End If

        Return _go_ahead

    End Function
End Class

End Namespace
