#Region " Imports "

Imports System.Linq
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Connections
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Layouts.Layers
Imports PelmeRa.Layouts.Packer
Imports PelmeRa.Layouts.Sizer
Imports PelmeRa.Primitives
Imports PelmeRa.VDFGroups
Imports PelmeRa.VDFTypes
Imports PelmeRa.Voltages
Imports System.Runtime.CompilerServices
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports ElectricalOMCommon
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization

#End Region

Namespace Groups
Partial Public MustInherit Class BasicGroup(Of SourceType As {Class, FeederOM, New})
    Implements GroupOM, CircuitOM, IEnumerable(Of gPoint), ISerializable, IUndoRedo, IUndoHistoryOwner
#Region " Fields "
#End Region
#Region " Properties "
#Region " Final Circuits Overrides "
    Public Property NoRegrow As Boolean Implements CircuitOM.NoRegrow
        ''' <summary>
        ''' See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Get
            Return Me.Source.NoRegrow
        End Get
        ''' <summary>
        ''' See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Set(ByVal value As Boolean)
            _check_undo()
            Me.Source.NoRegrow = value
        End Set
    End Property
    Public Property NoLayoutDependents As Boolean Implements CircuitOM.NoLayoutDependents
        ''' <summary>
        ''' See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Get
            Return Me.Source.NoLayoutDependents
        End Get
        ''' <summary>
        ''' See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Set(ByVal value As Boolean)
            _check_undo()
            ' While the force flag is set the value is ignored, but an undo step has still been
            ' recorded above.
            If Not Me.Source.NoLayoutDependentsForce Then Me.Source.NoLayoutDependents = value
        End Set
    End Property
    Public Property NoLayoutDependentsForce As Boolean Implements CircuitOM.NoLayoutDependentsForce
        ''' <summary>
        ''' See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Get
            Return Me.Source.NoLayoutDependentsForce
        End Get
        ''' <summary>
        ''' See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Set(ByVal value As Boolean)
            _check_undo()
            Me.Source.NoLayoutDependentsForce = value
        End Set
    End Property
    Public Property Copy As Boolean Implements CircuitOM.Copy
        ''' <summary>
        ''' See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Get
            Return Me.Source.Copy
        End Get
        ''' <summary>
        ''' See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Set(ByVal value As Boolean)
            _check_undo()
            Me.Source.Copy = value
        End Set
    End Property
    Public Property RequiresDevicesInstallation As Boolean Implements Primitives.CircuitOM.RequiresDevicesInstallation
        Get
            Return Me.Source.RequiresDevicesInstallation
        End Get
        Set(ByVal value As Boolean)
            ' Unlike the flags above, a change here records no undo step.
            Me.Source.RequiresDevicesInstallation = value
        End Set
    End Property
    Public Overridable Sub _copy_contact_from(ByVal _old_contact() As LinkedList(Of BaseShape)) Implements Primitives.GroupOM._copy_contact_from
        Me.Internal._copy_contact_from(_old_contact)
    End Sub
    Public Overridable Function _retrieve_contact_devices() As LinkedList(Of BaseShape)() Implements Primitives.GroupOM._retrieve_contact_devices
        Return Me.Internal._retrieve_alt_contact_devices
    End Function
    Public Property ContactDevices As LinkedList(Of BaseShape)
        Get
            Return Me.Source.ContactDevices
        End Get
        Set(ByVal value As LinkedList(Of BaseShape))
            Me.Source.ContactDevices = value
        End Set
    End Property
    Public Property Devices As LinkedList(Of BaseShape)() Implements CircuitOM.Devices
        Get
            Return Me.Source.Devices
        End Get
        Set(ByVal value As LinkedList(Of BaseShape)())
            Me.Source.Devices = value
        End Set
    End Property
    Public Property ExternalDevices As LinkedList(Of BaseShape) Implements CircuitOM.ExternalDevices
        Get
            Return Me.Source.ExternalDevices
        End Get
        Set(ByVal value As LinkedList(Of BaseShape))
            Me.Source.ExternalDevices = value
        End Set
    End Property
    Public Sub PrepareForCopy() Implements Primitives.CircuitOM.PrepareForCopy
        Me.Source.PrepareForCopy()
    End Sub
#End Region
#End Region
#Region " Floating "
    ''' <summary>
    '''     Makes this group non floating by setting all of it's decendant's
    '''     Floating property to false.
    ''' </summary>
    ''' <remarks>This method makes all of the group's circuits non floating</remarks>
    Protected Overridable Sub _make_non_floating_internal()
        Me.Floating = False
    End Sub
    ''' <summary>
    '''     Makes this group floating by setting all of it's decendant's
    '''     Floating property to true.
    ''' </summary>
    ''' <remarks>This method makes all of the group's circuits floating</remarks>
    Protected Overridable Sub _make_floating_internal()
        Me.Floating = True
    End Sub
    ''' <summary>
    ''' Makes this object not floating child of a layout
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MakeNonFloating() Implements GroupOM.MakeNonFloating
        ' Returns at once when already non-floating, so no undo is recorded and child groups are
        ' not visited; a child that is still floating under a non-floating parent stays floating.
        If Not Me.Floating Then Exit Sub
        _check_undo()
        Me._make_non_floating_internal()
        ' Recurses only into direct children that are groups; each child applies the same early
        ' exit, so the walk stops at any subtree already in the target state.
        For Each circ In Me.Atoms.ActualStore.Where(Function(circuit) TypeOf circuit Is GroupOM)
            CType(circ, GroupOM).MakeNonFloating()
        Next
    End Sub
    ''' <summary>
    ''' Makes this object floating child of a layout
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MakeFloating() Implements GroupOM.MakeFloating
        ' Returns at once when already floating, so no undo is recorded and child groups are not
        ' visited; a non-floating child under a floating parent stays non-floating.
        If Me.Floating Then Exit Sub
        _check_undo()
        Me._make_floating_internal()
        For Each circ In Me.Atoms.ActualStore.Where(Function(circuit) TypeOf circuit Is GroupOM)
            CType(circ, GroupOM).MakeFloating()
        Next
    End Sub
    Public Property _is_recent As Boolean
        Get
            Return Me.__is_recent
        End Get
        Set(ByVal value As Boolean)
            Me.__is_recent = value
        End Set
    End Property
#End Region
#Region " Displacement "
    ''' <summary>
    ''' See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Property Internal As Object Implements BaseOM.Internal
        Get
            ' Assignments are ignored; the value always comes from the source.
            Return Me._source.Internal
        End Get
        Set(ByVal value As Object)
            'Do Nothing
        End Set
    End Property
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Property Origin(Optional ByVal _cond As Boolean = False) As gPoint Implements CircuitOM.Origin
        Get
            Return Me._source.Origin
        End Get
        Set(ByVal value As gPoint)
            ' Position changes record the ECS matrix state for undo rather than the general undo
            ' state.
            Me._check_undo_ecs_matrix()
            Me._source.Origin = value
        End Set
    End Property
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable WriteOnly Property Displacement(Optional ByVal _cond As Boolean = False) As Object Implements CircuitOM.Displacement 'required for undo on layout
        Set(ByVal value As Object)
            Me._check_undo_ecs_matrix()
            Me._source.Displacement() = value
        End Set
    End Property
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable WriteOnly Property QuickDisplacement As Object Implements CircuitOM.QuickDisplacement, Primitives.BaseOM.QuickDisplacement 'required for undo on layout
        Set(ByVal value As Object)
            Me._check_undo_ecs_matrix()
            ' Applies the same displacement and undo step as Displacement.
            Me._source.Displacement() = value
        End Set
    End Property
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateBelow() Implements GroupOM.UpdateBelow
        Dim _lvl As GroupOM
        For Each _circuit As CircuitOM In Me.Atoms
            _lvl = TryCast(_circuit, GroupOM)
            ' Child groups are updated first, depth first, so their boxes are current when this
            ' group adds them into its own boxes; child groups on another layer are skipped.
            If _lvl IsNot Nothing AndAlso _lvl.Layer Is Me.Layer Then
                _lvl.UpdateBelow()
            End If
        Next
        Me.Update()
    End Sub
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Function OffsetByRelative(Of R As {New, Relative})() As gPoint Implements CircuitOM.OffsetByRelative
        Return New gPoint
    End Function
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Function _off_r(Of R As {New, Relative}, D As {New, Cumulative})() As gPoint Implements CircuitOM._off_r
        Return New gPoint
    End Function
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Function _off_d(ByVal groupbox As Box, ByVal sourcebox As Box) As gPoint Implements CircuitOM._off_d
        Return New gPoint
    End Function
#End Region
#Region " Implementation "
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Floating As Boolean Implements GroupOM.Floating
        ''' <summary>
        '''     See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Get
            Return Me._floating
        End Get
        ''' <summary>
        '''     See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Set(ByVal value As Boolean)
            ' An undo step is recorded even when the value does not change.
            _check_undo()
            Dim lay As RootContainer = Me._obtain_root_container
            Me._floating = value
            'the current object as it is cannot access
            'the new layout
        End Set
    End Property
    ''' <summary>
    '''     Used to tigger to nosouce_coup depenency.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property CoupledNoSource As Boolean
        ''' <summary>
        '''     See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Get
            Return Me._coupled_no_source
        End Get
        ''' <summary>
        '''     See the base class for more information
        ''' </summary>
        ''' <remarks></remarks>
        Set(ByVal value As Boolean)
            _check_undo()
            Me._coupled_no_source = value
        End Set
    End Property

#End Region
#Region " Bound Boxes "
    ''' <summary>
    '''     Retrieves or sets the hidden green box representing this group
    ''' </summary>
    ''' <remarks></remarks>
    Public Property _groupbox() As Box Implements GroupOM._groupbox
        Get
            Return Me.Bounds
        End Get
        Set(ByVal value As Box)
            Me.Bounds = value
        End Set
    End Property
    ''' <summary>
    '''     Retrieves or sets the hidden green box representing this group w/o Incomer
    ''' </summary>
    ''' <remarks></remarks>
    Public Property _groupbox_no_incomer() As Box Implements GroupOM._groupbox_no_incomer
        Get
            Return Me._b_no_incomer
        End Get
        Set(ByVal value As Box)
            Me._b_no_incomer = value
        End Set
    End Property
    ''' <summary>
    '''     Retrieves or sets the hidden green box representing this group for conductors
    ''' </summary>
    ''' <remarks>Used to draw conductors between groups</remarks>
    Public Property _groupbox_for_conductors() As Box Implements GroupOM._groupbox_for_conductors
        Get
            Return Me._b_for_conductors
        End Get
        Set(ByVal value As Box)
            Me._b_for_conductors = value
        End Set
    End Property
    ''' <summary>
    '''     Updates the Green Super box for the group
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub _additional_update(ByVal _b As Box, ByVal _b_for_conductors As Box, ByVal _b_no_incomer As Box)
        ' The box without incomer takes the internal object's box, not the source bounding box
        ' used for the other two boxes.
        _b_no_incomer.AddBox(Me.Internal._Box)
        _b.AddBox(Me.Source.BoundingBox) 'always consider the source object
        _b_for_conductors.AddBox(Me.Source.BoundingBoxForConductors) 'as well as for conductors
    End Sub

    ''' <summary>
    '''     Tells whether group circuits must be left out of the bounding box
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Function _condition_to_not_add_group_boxes_to_bounding_box() As Boolean
        ' By default layout children are included; a subclass returns True to keep them out of the
        ' boxes.
        Return False
    End Function

    ''' <summary>
    '''     Updates the circuits bounding box
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub _add_circuits_boxes(ByVal _b As Box, ByVal _b_for_conductors As Box, ByVal _b_no_incomer As Box)
        Dim _circuit As CircuitOM
        Dim _lv As LayoutOM
        Dim _sb As SwitchBoardOM
        For _idx As Integer = 0 To Me.Atoms.Length - 1
            _circuit = Me._circuit(_idx)
            ' Empty slots and circuits on a different layer never contribute to any of the boxes.
            If _circuit IsNot Nothing AndAlso _circuit.Layer Is Me.Layer Then
                _lv = TryCast(_circuit, LayoutOM)
                ' Untethered layouts are always left out; when the subclass condition is true,
                ' every layout child is left out as well.
                If (_lv IsNot Nothing AndAlso _lv.Untethered) Or (_lv IsNot Nothing AndAlso Me._condition_to_not_add_group_boxes_to_bounding_box()) Then Continue For 'if circuit like untethered feeders
                _sb = TryCast(_circuit, SwitchBoardOM)
                'the group box should not account circuits not displayed
                If TypeOf (_circuit) Is GroupOM Then
                    ' A switchboard group counts only when its layout manager is this group; other
                    ' groups are counted without the compacted-mode check.
                    If _sb IsNot Nothing AndAlso Not _sb.LayoutManager Is Me Then Continue For
                ElseIf CBool(_circuit_not_shown(_circuit, CType(Me, LayoutOM).CompactedMode)) Then
                    Continue For
                End If
                ' Every circuit that passes the filters above widens the drawing box, including
                ' manually laid out layouts.
                _b.AddBox(_circuit.BoundingBox)
                _lv = TryCast(_circuit, LayoutOM)
                ' Plain circuits widen all three boxes with their own bounding box.
                If _lv Is Nothing Then
                    _b_no_incomer.AddBox(_circuit.BoundingBox)
                    _b_for_conductors.AddBox(_circuit.BoundingBox)
                ElseIf _circuit.IsManualMode = False Then 'never add the box for manually layouted groups
                    'this implies that the incomer switchboard
                    _b_no_incomer.AddBox(_circuit.BoundingBox)
                    ' Only automatically laid out layouts reach here; for them the conductor box
                    ' uses the child's conductor box rather than its drawing box, and manual
                    ' layouts add nothing to either of these two boxes.
                    _b_for_conductors.AddBox(_lv.BoundingBoxForConductors)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    '''     Updates the circuits bounding box
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub _add_final_circuits_boxes(ByVal _b As Box) Implements GroupOM._add_final_circuits_boxes
        Dim _circuit As CircuitOM
        Dim _lvl As GroupOM
        For _idx As Integer = 0 To Me.Atoms.Length - 1
            _circuit = Me._circuit(_idx)
            _lvl = TryCast(_circuit, GroupOM)
            ' Plain circuits are added only when shown; groups contribute nothing themselves and
            ' only forward their own final circuits when acting as an extension.
            If _circuit IsNot Nothing And _lvl Is Nothing Then 'add boxes of non groups
                If Not _circuit_not_shown(_circuit, CType(Me, LayoutOM).CompactedMode) Then _b.AddBox(_circuit.BoundingBox)
            Else
                Dim _layr As LayoutOM = TryCast(_circuit, LayoutOM)
                If _layr IsNot Nothing AndAlso _layr._acting_extension Then
                    _lvl._add_final_circuits_boxes(_b)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    '''     This method adds capacity boxes for power factor circuits
    ''' </summary>
    ''' <param name="_b">The box object to be updated</param>
    ''' <remarks></remarks>
    Protected Overridable Sub _add_power_factor_correction_boxes(ByVal _b As Box) Implements GroupOM._add_power_factor_correction_boxes
        Dim _circuit As CircuitOM
        Dim _lvl As GroupOM
        For _idx As Integer = 0 To Me.Atoms.Length - 1
            _circuit = Me._circuit(_idx)
            _lvl = TryCast(_circuit, GroupOM)
            If _circuit IsNot Nothing And _lvl Is Nothing Then
                If CType(_circuit.TreeNode, element).kind = "999" Then
                    '999 is a special kind of BoxInfo representing power factor
                    _b.AddBox(_circuit.BoundingBox)
                    ' Only the first matching circuit is added; the loop stops there, and circuits
                    ' that are groups are never checked.
                    Return
                End If
            End If
        Next
    End Sub
#End Region
#Region "Disable Update"
    ''' <summary>
    '''     Disables the Update() method, and returns the GUID representing who has locked the Update..
    ''' </summary>
    ''' <remarks></remarks>
    Public Function DisableUpdate() As Guid Implements GroupOM.DisableUpdate
        ' Only the first caller gets a new lock id; while a lock is held, further calls return
        ' Nothing and leave the existing lock in place.
        If Me._disable_update_lock IsNot Nothing Then Return Nothing
        Me._disable_update_lock = System.Guid.NewGuid
        Return CType(Me._disable_update_lock, Guid)
    End Function
    ''' <summary>
    '''     Releases the Lock of this layout to the update procedure.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function EnableUpdate(ByVal _lock As Guid) As Guid Implements GroupOM.EnableUpdate
        ' Only the exact Guid handed out by DisableUpdate releases the lock; any other value is
        ' ignored without error, and the result is always Nothing.
        If Me._disable_update_lock IsNot Nothing AndAlso _lock.Equals(Me._disable_update_lock) Then
            Me._disable_update_lock = Nothing
        End If
        Return Nothing
    End Function
    ''' <summary>
    '''     Method used to do some additional operation before the Update Occures.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub _pre_update_box()
        'Nothing to do.
    End Sub


    ''' <summary>
    ''' See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub _Update()
        ' While the lock is held the boxes keep their previous extents and no undo snapshot is
        ' taken.
        If Me._disable_update_lock Is Nothing Then
            ' The undo snapshot must be taken before the three boxes are replaced below, or the
            ' previous extents cannot be restored.
            Me._check_undo_groupboxes()
            ' All three boxes start empty on every update, so extents from circuits that were
            ' moved or removed do not persist.
            Me.Bounds = New Box
            Me._b_no_incomer = New Box
            Me._b_for_conductors = New Box
            'prior to add circuits boxes run the pre update box code
            Me._pre_update_box()
            Me._add_circuits_boxes(Me.Bounds, Me._b_for_conductors, Me._b_no_incomer) 'first update the bounding
            Me._additional_update(Me.Bounds, Me._b_for_conductors, Me._b_no_incomer)
        End If
    End Sub

    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Overloads Sub Update() Implements BaseOM.Update
        ' Groups with no layer, or whose internal object is not registered with the document, are
        ' neither measured nor reported to the root container.
        If Me.Layer Is Nothing Or Not Me.Internal.IsDocumentRegister Then Exit Sub
        Me._Update()
        ' The group is reported to the root container even when the lock made _Update skip the
        ' recalculation.
        Me._obtain_root_container._add_group(Me)
    End Sub

    ''' <summary>
    '''     Shift the current boxes.
    ''' </summary>
    ''' <param name="gp">Displacement point</param>
    ''' <remarks></remarks>
    Protected Sub _BoxDisplacement(ByVal gp As gPoint)
        Me._check_undo_groupboxes()
        ' If any of the three boxes is missing they cannot be translated, so all of them are
        ' rebuilt from the circuits instead; this path does not report to the root container.
        If Me.Bounds Is Nothing Or Me._b_no_incomer Is Nothing Or Me._b_for_conductors Is Nothing Then
            Me._Update()
            Exit Sub
        End If
        ' A pure translation; for example a displacement of (10, 5) moves each box's corners by 10
        ' in X and 5 in Y.
        Dim mt As New Matrix
        mt.TranslateMatrix(gp)
        Me.Bounds.TransformBy(mt)
        Me._b_no_incomer.TransformBy(mt)
        Me._b_for_conductors.TransformBy(mt)
        ' The matrix is only needed for the three transforms above.
        mt.Dispose()
    End Sub

    ''' <summary>
    '''     Shift the current boxes.
    ''' </summary>
    ''' <param name="gp">Displacement point</param>
    ''' <remarks></remarks>
    Public Overridable Sub BoxDisplacement(ByVal gp As gPoint) Implements Primitives.GroupOM.BoxDisplacement
        Me._check_undo_groupboxes()
        ' Boxes that are missing or empty are rebuilt through a full Update rather than shifted.
        If Me.Bounds IsNot Nothing And Me._b_no_incomer IsNot Nothing And Me._b_for_conductors IsNot Nothing Then
            If Me.Bounds.IsEmpty Or Me._b_no_incomer.IsEmpty Or Me._b_for_conductors.IsEmpty Then
                Me.Update()
                Exit Sub
            End If
            'should not be empty else the groupbox is gonna be lost
            Me._BoxDisplacement(gp)
            ' After shifting, the root container is told about the group's new position.
            Me._obtain_root_container._add_group(Me)
        Else
            Me.Update()
        End If
    End Sub
    ''' <summary>
    '''     See the base property for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Property BoundingBoxForConductors As Box Implements CircuitOM.BoundingBoxForConductors
        Get
            Return New Box(Me._b_for_conductors)
        End Get
        Set(ByVal value As Box)
            Me._check_undo_groupboxes()
            Me._b_for_conductors = value
        End Set
    End Property
    ''' <summary>
    '''     See the base property for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Property BoundingBoxNoIncomer As Box
        Get
            Return New Box(Me._b_no_incomer)
        End Get
        Set(ByVal value As Box)
            Me._check_undo_groupboxes()
            Me._b_no_incomer = value
        End Set
    End Property
    ''' <summary>
    '''     Get the Current green box if already updated or Updates the Current
    '''     green box then get it
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Property BoundingBox As Box Implements CircuitOM.BoundingBox
        ''' <summary>
        '''     Get the Current green box if already updated or Updates the Current
        '''     green box then get it
        ''' </summary>
        ''' <remarks></remarks>
        Get
            ' The boxes are built on first access; later reads return the stored extents without
            ' recalculating them.
            If Me.Bounds Is Nothing Then Me.Update()
            Return New Box(Me.Bounds)
        End Get
        Set(ByVal value As Box)
            Dim _root As RootContainer = Me._obtain_root_container
            Me._check_undo_groupboxes()
            Me.Bounds = value
            Dim _notify As Object = Nothing
            If _notify Then
                _root._add_group(Me)
            End If
        End Set
    End Property
#End Region
#Region " Source Update "
    ''' <summary>
    '''     Forces a Box Update on the decendant source component.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SymbolUpdate() Implements Primitives.CircuitOM.SymbolUpdate
        Me._check_undo()
        Me.Source.SymbolUpdate()
    End Sub
#End Region
    ''' <summary>
    ''' Notify to vdgroup the presence of this group by calling the update on the upper layer
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub _notify_vdgroups() Implements Primitives.CircuitOM._notify_vdgroups
        Me._update_shape_to_vdgroup()
    End Sub
#Region " Add Shapes to VDGROUP "
    ''' <summary>
    ''' Update the circuit shape to VDGROUP (overridden), by default this method does nothing.
    ''' By default this method is empty
    ''' </summary>
    ''' <param name="_circuit">The circuit to update</param>
    ''' <remarks></remarks>
    Protected Overridable Sub _update_shape_to_vdgroup_for_levels_internal(ByVal _circuit As CircuitOM)
    End Sub
    ''' <summary>
    ''' Update the circuit shape to VDGROUP
    ''' By default this method is empty
    ''' </summary>
    ''' <param name="_circuit">The circuit to update</param>
    ''' <remarks></remarks>
    Protected Sub _update_shape_to_vdgroup_internal(ByVal _circuit As CircuitOM)
    End Sub
    ''' <summary>
    ''' Update the circuit shape to VDGROUP on levels
    ''' By default this method is empty
    ''' </summary>
    ''' <param name="_circuit">The circuit to update</param>
    ''' <param name="_levels">A dictionary containing modifications between level feeders</param>
    ''' <remarks></remarks>
    Protected Sub _update_leveled_shapes_to_vdgroup_internal(ByVal _circuit As CircuitOM,
                                                             ByVal _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder))
    End Sub
    Public Overridable Sub _update_shape_to_vdgroup(ByVal _circuit As CircuitOM) Implements Primitives.GroupOM._update_shape_to_vdgroup
        ' The notification climbs the parent chain first, so the topmost layout handles it before
        ' this group's own hook, which does nothing at this level.
        If Me._parent IsNot Nothing Then Me._parent._update_shape_to_vdgroup(_circuit)
        Me._update_shape_to_vdgroup_internal(_circuit)
    End Sub
    Public Overridable Sub _update_leveled_shapes_to_vdgroup(ByVal _circuit As CircuitOM,
                                                             ByVal _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder)) _
        Implements CircuitOM._update_leveled_shapes_to_vdgroup, Primitives.GroupOM._update_leveled_shapes_to_vdgroup
        If Me._parent IsNot Nothing Then Me._parent._update_leveled_shapes_to_vdgroup(_circuit, _levels)
        Me._update_leveled_shapes_to_vdgroup_internal(_circuit, _levels)
    End Sub
    Public Overridable Sub _update_shape_to_vdgroup() Implements CircuitOM._update_shape_to_vdgroup
        ' The group passes itself as the circuit, so parents receive this group rather than one of
        ' its circuits.
        Me._update_shape_to_vdgroup(Me)
    End Sub
#End Region

#Region " Invisible Routines "
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub _make_invisible() Implements CircuitOM._make_invisible
        Me._check_undo()
        ' The source is hidden first, then every stored circuit, regardless of whether it is shown
        ' in compacted mode.
        Me.Source._make_invisible()
        For Each _circuit As CircuitOM In Me.Atoms.Store
            _circuit._make_invisible()
        Next
    End Sub
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub _make_visible() Implements CircuitOM._make_visible
        Me._check_undo()
        Me.Source._make_visible()
        For Each _circuit As CircuitOM In Me.Atoms.Store
            _circuit._make_visible()
        Next
    End Sub
    ''' <summary>
    '''     See the base class for more information
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub _make_visible_respecting_final_circuits() Implements GroupOM._make_visible_respecting_final_circuits
        Me._check_undo()
        Me.Source._make_visible()
        Dim compacted As Boolean = CType(Me, LayoutOM).CompactedMode
        For Each _circuit As CircuitOM In Me.Atoms.Store
            ' Circuits not shown in compacted mode are neither made visible nor hidden, so they
            ' keep whatever state they had.
            If Not _circuit_not_shown(_circuit, compacted) Then
                If TypeOf _circuit Is GroupOM Then
                    ' Child groups apply the same compacted-mode rule to their own circuits.
                    CType(_circuit, GroupOM)._make_visible_respecting_final_circuits()
                Else
                    _circuit._make_visible()
                End If
            End If
        Next
    End Sub
#End Region
#Region " Insert Coords "
    ''' <summary>
    '''     Adds the current index to the coordinate
    ''' </summary>
    ''' <param name="idx"></param>
    ''' <param name="who"></param>
    ''' <remarks></remarks>
    Protected Sub _setcoord(ByVal idx As UInteger, ByVal who As BaseOM)
        ' When this group has no coordinate, the target keeps its previous coordinate unchanged.
        Dim _new As IntRef() = _extended_coord(Me.coord, idx)
        If Not _new Is Nothing Then
            who.coord = _new
        End If
    End Sub
    ''' <summary>
    '''     Adds the current index to the coordinate
    ''' </summary>
    ''' <param name="idx"></param>
    ''' <param name="who"></param>
    ''' <remarks></remarks>
    Protected Sub _setcoord_no_order(ByVal idx As UInteger, ByVal who As BaseOM)
        Dim _new As IntRef() = _extended_coord(Me.coord, idx)
        If Not _new Is Nothing Then
            CType(who, CircuitOM).coord_no_order = _new
        End If
    End Sub
    Protected Function _extended_coord(ByVal _coord() As IntRef, ByVal idx As UInteger) As IntRef()
        ' A group without a coordinate cannot give a child one, so callers leave the child
        ' untouched.
        If _coord Is Nothing Then
            Return Nothing
        End If
        Dim _new_int As New IntRef
        _new_int._val = idx
        Dim _tmp As IntRef() = Nothing
        Dim _length As UInteger = _coord.Length
        ' With a VB upper bound of _length the array holds _length + 1 entries, leaving the last
        ' slot for the new index; for example a parent coordinate (0, 2) with index 5 becomes (0,
        ' 2, 5).
        ReDim Preserve _tmp(_length)
        For _k As Integer = 0 To _coord.Length - 1
            ' Each entry is built with the IntRef constructor from the parent's entry rather than
            ' stored by reference to the parent's array slot.
            _tmp(_k) = New IntRef(_coord(_k))
        Next
        _tmp(_length) = _new_int
        Return _tmp
    End Function
#End Region
#Region " GetObject Data Implementation "

#End Region
End Class
End Namespace
