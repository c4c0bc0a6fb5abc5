''' <summary>
''' The CircuitOM members of a single circuit. A circuit holds no circuits of its own, so the
''' members that walk or lay out a group answer for the circuit alone or hand over to the
''' group (_group) that lays the circuit out.
''' </summary>
Namespace Elements

Partial Public Class BasicCircuit(Of TypeGraphic As {VDFTypes.BaseShape, New}, TypeGraphicConductor As {VDFTypes.BaseShape, Primitives.PolyOM, New})

    ''' <summary>
    ''' Holds the boxed Guid key while layout is forced and Nothing otherwise; as a NonSerialized
    ''' field it comes back Nothing after loading, so a loaded circuit is never forced.
    ''' </summary>
    <NonSerialized> Private _force_layout_lock As Object
    Private _rearrangement As Boolean
    Private _forced_incomer_orientation As Boolean
    ''' <summary>
    ''' Like _force_layout_lock, these two flags are not serialized and read False after loading;
    ''' their setters below record no undo.
    ''' </summary>
    <NonSerialized> Private _needs_new_vdgroup As Boolean
    <NonSerialized> Private _needs_redocument_figures As Boolean

    ''' <summary>Same lock as a group's: only the Guid handed out here releases it.</summary>
    Public Overridable Function ForceLayout() As Guid Implements Primitives.CircuitOM.ForceLayout
        ' The first caller gets a new key; while the lock is held every later call gets Nothing
        ' and leaves the lock as it is.
        If _force_layout_lock Is Nothing Then
            _force_layout_lock = Guid.NewGuid()
            Return DirectCast(_force_layout_lock, Guid)
        End If
        Return Nothing
    End Function

    Public Overridable Sub DisableForceLayout(_guid As Guid) Implements Primitives.CircuitOM.DisableForceLayout
        If _force_layout_lock Is Nothing Then Return
        ' Guid.Equals on the boxed lock compares values, so only the key returned by ForceLayout
        ' releases the lock; any other Guid is ignored.
        If Not _guid.Equals(_force_layout_lock) Then Return
        _force_layout_lock = Nothing
    End Sub

    Public ReadOnly Property LayoutForced As Boolean Implements Primitives.CircuitOM.LayoutForced
        Get
            Return _force_layout_lock IsNot Nothing
        End Get
    End Property

    Public Property Rearrangement As Boolean Implements Primitives.CircuitOM.Rearrangement
        Get
            Return _rearrangement
        End Get
        Set(value As Boolean)
            ' While layout is forced a new value is dropped without notice, and no undo is
            ' recorded either way.
            If _force_layout_lock IsNot Nothing Then Return
            _rearrangement = value
        End Set
    End Property

    Public Property ForcedIncomerOrientation As Boolean Implements Primitives.CircuitOM.ForcedIncomerOrientation
        Get
            Return _forced_incomer_orientation
        End Get
        Set(value As Boolean)
            ' Undo is recorded only when the value actually changes.
            If value <> _forced_incomer_orientation Then
                _check_undo()
                _forced_incomer_orientation = value
            End If
        End Set
    End Property

    Public Property NeedsNewVDGroup As Boolean Implements Primitives.CircuitOM.NeedsNewVDGroup
        Get
            Return _needs_new_vdgroup
        End Get
        Set(value As Boolean)
            _needs_new_vdgroup = value
        End Set
    End Property

    Public Property NeedsRedocumentFigures As Boolean Implements Primitives.CircuitOM.NeedsRedocumentFigures
        Get
            Return _needs_redocument_figures
        End Get
        Set(value As Boolean)
            _needs_redocument_figures = value
        End Set
    End Property

    ''' <summary>Nothing lies below a single circuit.</summary>
    Public Overridable Function _downstream(_circuit As Primitives.CircuitOM) As Boolean Implements Primitives.CircuitOM._downstream
        Return False
    End Function

    ''' <summary>True when _circuit is one of the groups above this circuit.</summary>
    Public Overridable Function _upstream(_circuit As Primitives.CircuitOM) As Boolean Implements Primitives.CircuitOM._upstream
        ' Walks the chain of groups upward through each group's Group. The visited list ends the
        ' walk if the chain loops back on itself, and the walk also ends at the first group that
        ' is not a CircuitOM. For example, with this circuit in board A and A in board B, asking
        ' about B checks A, then B, and returns True.
        Dim _up As Primitives.CircuitOM = TryCast(_group, Primitives.CircuitOM)
        Dim _visited As New List(Of Primitives.CircuitOM)
        Do While _up IsNot Nothing AndAlso Not _visited.Contains(_up)
            If _up Is _circuit Then Return True
            _visited.Add(_up)
            _up = TryCast(_up.Group, Primitives.CircuitOM)
        Loop
        Return False
    End Function

    Public Function _obtain_clone_with_treenode(circuit As Primitives.CircuitOM) As Primitives.CircuitOM Implements Primitives.CircuitOM._obtain_clone_with_treenode
        Dim _root = _obtain_root_container()
        ' Clones are cached in the root container keyed by the source circuit, so asking twice for
        ' the same circuit returns the same clone instead of a second copy with its own tree node.
        If _root._copied_circuits.ContainsKey(circuit) Then Return _root._copied_circuits(circuit)
        Dim _new = circuit.clone_with_treenode
        _root._copied_circuits(circuit) = _new
        Return _new
    End Function

    ''' <summary>A circuit stands one level below the group that holds it.</summary>
    Public Overridable Function _reference_altitude_level() As Integer Implements Primitives.CircuitOM._reference_altitude_level
        Dim _up As Primitives.CircuitOM = TryCast(_group, Primitives.CircuitOM)
        ' With no group, or a group that is not a CircuitOM, the level is 0; otherwise it is one
        ' more than the group's, so a group at level 2 gives 3.
        If _up Is Nothing Then Return 0
        Return _up._reference_altitude_level() + 1
    End Function

    ''' <summary>The side the circuit takes in its group.</summary>
    Public Overridable Function _side(_index As UInteger) As VDFTypes.FeederSide Implements Primitives.CircuitOM._side
        ' The _index argument is not used; the circuit's own position in the group decides the
        ' side, and a circuit missing from the group gets side One. The group must also be a
        ' CircuitOM here, as CType throws otherwise.
        If _group Is Nothing Then Return VDFTypes.FeederSide.One
        Dim _i As Integer = _group._index_of(Me)
        If _i < 0 Then Return VDFTypes.FeederSide.One
        Return CType(_group, Primitives.CircuitOM)._side(CUInt(_i))
    End Function

    Public Overridable Property Source As Object Implements Primitives.CircuitOM.Source
        Get
            Return Graphic
        End Get
        Set(value As Object)
            ' Undo is recorded before the graphic is replaced; a value that is not a TypeGraphic
            ' makes CType throw.
            _check_undo()
            Graphic = CType(value, TypeGraphic)
        End Set
    End Property

    Public Property TGroup As List(Of Primitives.CircuitOM) Implements Primitives.CircuitOM.TGroup
        Get
            ' Always Nothing, and assigned values are discarded.
            Return Nothing
        End Get
        Set(value As List(Of Primitives.CircuitOM))
        End Set
    End Property

    Public Overridable ReadOnly Property Coupled As Boolean Implements Primitives.CircuitOM.Coupled
        Get
            Return False
        End Get
    End Property

    ''' <summary>A single circuit holds no circuits or switchboards.</summary>
    Public ReadOnly Property List As Groups.BasicContainer(Of Primitives.CircuitOM) Implements Primitives.CircuitOM.List
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ListSwitchboards As Groups.BasicContainer(Of Primitives.CircuitOM) Implements Primitives.CircuitOM.ListSwitchboards
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ListAllSwitchboards As Groups.BasicContainer(Of Primitives.CircuitOM) Implements Primitives.CircuitOM.ListAllSwitchboards
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property Parent As Primitives.CircuitOM Implements Primitives.CircuitOM.Parent
        Get
            ' Nothing when there is no group or the group is not a CircuitOM.
            Return TryCast(_group, Primitives.CircuitOM)
        End Get
    End Property

    ''' <summary>The supply is sought through the groups above the circuit.</summary>
    Public Overridable ReadOnly Property Supply As Primitives.CircuitOM Implements Primitives.CircuitOM.Supply
        Get
            Dim _up As Primitives.CircuitOM = Parent
            ' A parent that is a SingleSourceOM is the supply; otherwise the question passes to
            ' the parent's own Supply, and a circuit with no parent has none.
            If TypeOf _up Is Primitives.SingleSourceOM Then Return _up
            If _up IsNot Nothing Then Return _up.Supply
            Return Nothing
        End Get
    End Property

    Public Overridable Sub AddFigures() Implements Primitives.CircuitOM.AddFigures
        ' A collapsed circuit adds no figure.
        If Not Collapsed Then AddFigure()
    End Sub

    Public Sub _ROrder() Implements Primitives.CircuitOM._ROrder
    End Sub

    Public Overridable Sub _Remove(where As Primitives.CircuitOM, Optional dispose As Boolean = True) Implements Primitives.CircuitOM._Remove
        ' Only a request naming this circuit does anything. The figure is taken off the drawing
        ' before disposal, and dispose False removes the figure but leaves the circuit and its
        ' conductors undisposed.
        If where Is Me Then
            RemoveFigure()
            If dispose Then Me.Dispose()
        End If
    End Sub

    Public Sub _add_group_all_below() Implements Primitives.CircuitOM._add_group_all_below
    End Sub

    Public Sub _remove_group_all_below() Implements Primitives.CircuitOM._remove_group_all_below
    End Sub

    ''' <summary>A cable change of a circuit is handled by the group that draws it.</summary>
    Public Overridable Sub _db_cable_change(_db As Primitives.CircuitOM) Implements Primitives.CircuitOM._db_cable_change
        If _group IsNot Nothing Then _group._db_cable_change(_db)
    End Sub

    Public Sub _serialize_vdgroup(info As Runtime.Serialization.SerializationInfo) Implements Primitives.CircuitOM._serialize_vdgroup
    End Sub

    Public Sub _deserialize_vdgroup(info As Runtime.Serialization.SerializationInfo) Implements Primitives.CircuitOM._deserialize_vdgroup
    End Sub

    Public Sub _handle_vdgroup_deserialized() Implements Primitives.CircuitOM._handle_vdgroup_deserialized
    End Sub

    Public Sub _on_vdgroup_deserialized_callback(_list As Groups.ExtendedList) Implements Primitives.CircuitOM._on_vdgroup_deserialized_callback
    End Sub

    Public Sub _number_and_phase(ByRef _num As Integer, ByRef _single_ph As Boolean) Implements Primitives.CircuitOM._number_and_phase
        ' L1, L2 or L3 alone counts as single phase with one conductor; any other phase, such as
        ' L1L2L3, gives three. Each read of Phase re-reads the tree node when one is attached.
        _single_ph = Phase = ElectricalOMCommon.Elements.Phase.L1 Or Phase = ElectricalOMCommon.Elements.Phase.L2 Or Phase = ElectricalOMCommon.Elements.Phase.L3
        _num = If(_single_ph, 1, 3)
    End Sub

    Public Sub _page_post_op() Implements Primitives.CircuitOM._page_post_op
    End Sub

    Public Overridable Sub _preconnection() Implements Primitives.CircuitOM._preconnection
    End Sub

    ''' <summary>The circuit's own figure, when it is not in the group's figure.</summary>
    Public Sub _untethered_entities(ByRef _vdEntities As List(Of MiviTro.Professional.vdPrimaries.vdFigure)) Implements Primitives.CircuitOM._untethered_entities
        ' Internal may not be a vdFigure, in which case nothing is added; a figure already in the
        ' list is not added twice.
        Dim _figure As MiviTro.Professional.vdPrimaries.vdFigure = TryCast(Internal, MiviTro.Professional.vdPrimaries.vdFigure)
        If _figure IsNot Nothing AndAlso Not _vdEntities.Contains(_figure) Then _vdEntities.Add(_figure)
    End Sub

    Public Sub _update_leveled_shapes_to_vdgroup(_circuit As Primitives.CircuitOM, _levels As Dictionary(Of VDFTypes.LowerLeveledFeeder, VDFTypes.LowerLeveledFeeder)) Implements Primitives.CircuitOM._update_leveled_shapes_to_vdgroup
        ' Passes the request unchanged to the group, which must be a CircuitOM; without a group
        ' nothing happens.
        If _group IsNot Nothing Then CType(_group, Primitives.CircuitOM)._update_leveled_shapes_to_vdgroup(_circuit, _levels)
    End Sub

    Public Overridable Sub _virtual_connect_handlers() Implements Primitives.CircuitOM._virtual_connect_handlers
    End Sub

    Public Overridable Sub _virtual_disconnect_handlers() Implements Primitives.CircuitOM._virtual_disconnect_handlers
    End Sub

    ''' <summary>
    ''' These private members expose the class's bounding box, deleted flag and coordinate arrays
    ''' under the CircuitOM interface without adding undo recording.
    ''' </summary>
    Private Property CircuitOM_BoundingBox As MiviTro.Geometry.Box Implements Primitives.CircuitOM.BoundingBox
        Get
            Return BoundingBox
        End Get
        Set(value As MiviTro.Geometry.Box)
            BoundingBox = value
        End Set
    End Property

    Private Property CircuitOM_Deleted As Boolean Implements Primitives.CircuitOM.Deleted
        Get
            Return Deleted
        End Get
        Set(value As Boolean)
            Deleted = value
        End Set
    End Property

    Private Property CircuitOM_coord As Elements.IntRef() Implements Primitives.CircuitOM.coord
        Get
            Return coord
        End Get
        Set(value As Elements.IntRef())
            coord = value
        End Set
    End Property

    Private Property CircuitOM_coord_no_order As Elements.IntRef() Implements Primitives.CircuitOM.coord_no_order
        Get
            Return coord_no_order
        End Get
        Set(value As Elements.IntRef())
            coord_no_order = value
        End Set
    End Property

    ''' <summary>circuit(index) is the circuit's conductor at index.</summary>
    Default Public Overloads ReadOnly Property Indexer(index As UInteger) As Primitives.ConductorOM Implements Primitives.CircuitOM.Indexer
        Get
            ' Goes through the Conductor getter, so reading an index past the end or an empty slot
            ' creates a conductor and records undo.
            Return Conductor(index)
        End Get
    End Property

    ''' <summary>
    ''' Lets the interface's _DrawGrips reach this class's own _DrawGrips.
    ''' </summary>
    Private Sub CircuitOM_DrawGrips() Implements Primitives.CircuitOM._DrawGrips
        _DrawGrips()
    End Sub

End Class

End Namespace
