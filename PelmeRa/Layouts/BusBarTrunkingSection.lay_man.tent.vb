' Previews where a trunk section would go when it is dragged to a point. _place_trunk_tentatively
' chooses between moving an existing trunk's dependent figures and building a new
' BusBarTrunkingSection entity. Both paths take the point relative to the section's reference
' point and ask TrunkingHelpers._information_for_tentative_placement for a target orientation and
' a transformation. On success they store the orientation and the combined transformation and set
' _tentative_placement_pending; on failure they only clear that flag. The stored tentative fields
' are shared state, exposed through the TrunkingLayout and TrunkingOM properties below.
Imports PelmeRa.Groups
Imports PelmeRa.Layouts.trunking_layout.layout_manager
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Primitives.circuit_properties
Imports PelmeRa.Groups.square_grouping_strategy
Imports MiviTro.Render

Namespace Layouts
Partial Public Class BusBarTrunkingSection(Of SourceType As {FeederOM, Class, New}, ContainerType As {BasicContainer(Of CircuitOM), _ContainerPair, New})
    ''' <summary>
    ''' Written by the placement methods below only when a tentative placement succeeds; a failed
    ''' attempt leaves the previous value.
    ''' </summary>
    Public ReadOnly Property TentativeTrunkOrientation As TrunkOrientation Implements TrunkingLayout.TentativeTrunkOrientation, Primitives.TrunkingOM.TentativeTrunkOrientation
        Get
            Return _tentative_trunk_orientation
        End Get
    End Property

    ''' <summary>
    ''' The existing-trunk path reads this as the origin trunk whose ECS is inverted, so it must be
    ''' set whenever TentativeTrunkDependents is non-null.
    ''' </summary>
    Public Property TentativeTrunk As VDFTypes.BusBarTrunkingSection Implements TrunkingLayout.TentativeTrunk, Primitives.TrunkingOM.TentativeTrunk
        Get
            Return _tentative_trunk
        End Get
        Set(value As VDFTypes.BusBarTrunkingSection)
            _tentative_trunk = value
        End Set
    End Property

    ''' <summary>
    ''' A non-null value here sends _place_trunk_tentatively down the existing-trunk path instead of
    ''' creating a new trunk entity.
    ''' </summary>
    Public Property TentativeTrunkDependents As vdGroup Implements TrunkingLayout.TentativeTrunkDependents, Primitives.TrunkingOM.TentativeTrunkDependents
        Get
            Return _tentative_trunk_dependents
        End Get
        Set(value As vdGroup)
            _tentative_trunk_dependents = value
        End Set
    End Property

    Public Sub _place_existing_trunk_tentatively(_gp As gPoint) Implements TrunkingLayout._place_existing_trunk_tentatively
        _check_undo()
        Dim _section_orientations As List(Of TrunkOrientation) = _trunks_available()
        Dim _origin_trunk As VDFTypes.BusBarTrunkingSection = Me._tentative_trunk
        Dim _section_box As Box = Me.Internal._insert_box
        Dim _target_trunk_transfomation As New Matrix
        Dim _section_gp As gPoint = Me._reference_from_orientation(_section_box)
        Dim _target_trunk_orientation As TrunkOrientation
        Dim _target_trunk_dependents_transformation As Matrix
        ' The pointer is made relative to the section's reference point; for example, a point of
        ' (10,5) with a reference of (4,1) gives (6,4).
        Dim _gp2 As gPoint = _gp - _section_gp
        ' The figures are taken out of the document before the attempt, so a failed placement
        ' leaves them out; they are added back only on success.
        TrunkingHelpers._remove_figures_to_document(Me._tentative_trunk_dependents, Me.Document)
        If TrunkingHelpers._information_for_tentative_placement(_section_orientations, Me.TrunkOrientation,
                                                                _gp2, _target_trunk_orientation, _target_trunk_dependents_transformation, AddressOf TrunkingHelpers._section_matrix_from_section_orientation,
                                                                Me.Internal.ECSMatrix) Then
            Me._tentative_trunk_orientation = _target_trunk_orientation
            ' The section's ECS is multiplied by the relative transformation in this order;
            ' swapping the operands gives a different matrix.
            Me._tentative_trunk_transformation = CType(Me.Internal.ECSMatrix, Matrix) * _target_trunk_dependents_transformation
            Me._tentative_placement_pending = True
            TrunkingHelpers._add_figures_to_document(Me._tentative_trunk_dependents, Me.Document)
            TrunkingHelpers._set_waiting_cursor(Me._obtain_root_container()._schematics_control)
            ' The inverse of the origin trunk's ECS and the tentative transformation are combined
            ' into one matrix, so the figures are moved out of the origin frame and into the
            ' target frame in a single pass.
            TrunkingHelpers._transform_figures(_origin_trunk.ECSMatrix.GetInvertion() * Me._tentative_trunk_transformation, Me._tentative_trunk_dependents)
            TrunkingHelpers._reset_cursor(Me._obtain_root_container()._schematics_control)
            ' After the transform, the figures are shifted by an offset that depends on both the
            ' current and target orientation within the section box.
            TrunkingHelpers._move_figures(TrunkingHelpers._get_offset_for_placement(_section_box, _origin_trunk, Me.TrunkOrientation, _target_trunk_orientation), Me._tentative_trunk_dependents)
        Else
            Me._tentative_placement_pending = False
        End If
    End Sub

    Public Sub _place_new_trunk_tentatively(_gp As gPoint) Implements TrunkingLayout._place_new_trunk_tentatively
        _check_undo()
        Dim _section_orientations As List(Of TrunkOrientation) = _trunks_available()
        Dim _new_trunk As New VDFTypes.BusBarTrunkingSection()
        Dim _section_box As Box = Me.Internal._insert_box
        Dim _target_trunk_transfomation As New Matrix
        ' Any earlier preview trunk is removed from the active layout first, so repeated calls do
        ' not leave several previews behind.
        If Me._tentative_trunk IsNot Nothing Then
            Me.Document.ActiveLayOut.Entities.RemoveItem(Me._tentative_trunk)
            Me._tentative_trunk = Nothing
            Me._tentative_trunk_transformation = Nothing
        End If
        ' The new entity is given this document and its default properties before any geometry is
        ' applied to it.
        CType(_new_trunk, MiviTro.Professional.vdObjects.vdBaseObject).SetUnRegisterDocument(Me.Document)
        CType(_new_trunk, MiviTro.Professional.vdObjects.vdPrimary).setDocumentDefaults()
        Dim _section_gp As gPoint = _reference_from_orientation(_section_box)
        Dim _target_trunk_orientation As TrunkOrientation
        Dim _target_trunk_dependents_transformation As Matrix
        Dim _gp2 As gPoint = _gp - _section_gp
        If TrunkingHelpers._information_for_tentative_placement(_section_orientations, TrunkOrientation,
                                                                _gp2, _target_trunk_orientation, _target_trunk_dependents_transformation, AddressOf TrunkingHelpers._section_matrix_from_section_orientation,
                                                                Me.Internal.ECSMatrix) Then
            Me._tentative_trunk = _new_trunk
            Me._tentative_trunk_orientation = _target_trunk_orientation
            Me._tentative_trunk_transformation = CType(Me.Internal.ECSMatrix, Matrix) * _target_trunk_dependents_transformation
            Me._tentative_placement_pending = True
            Me.Document.ActiveLayOut.Entities.AddItem(_new_trunk)
            ' Sizing comes before Transformby, so the transformation acts on the resized geometry.
            CType(_new_trunk, FeederPair)._resize(7)
            CType(_new_trunk, FeederPair).Transformby(Me._tentative_trunk_transformation)
            ' The orientation offset is added to the origin after the transformation, in world
            ' coordinates.
            _new_trunk.Origin += _
                    TrunkingHelpers._get_offset_for_placement(_section_box, _new_trunk, TrunkOrientation, _target_trunk_orientation)
        Else
            ' On failure the new entity is dropped, and the earlier preview that was removed above
            ' stays removed.
            Me._tentative_placement_pending = False
        End If
    End Sub

    Public Sub _place_trunk_tentatively(_gp As gPoint) Implements TrunkingLayout._place_trunk_tentatively, Primitives.TrunkingOM._place_trunk_tentatively
        If Me._tentative_trunk_dependents IsNot Nothing Then
            Me._place_existing_trunk_tentatively(_gp)
        Else
            Me._place_new_trunk_tentatively(_gp)
        End If
    End Sub

End Class
End Namespace
