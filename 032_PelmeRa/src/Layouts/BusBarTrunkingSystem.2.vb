Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.ElectricalSchematicsPlugin
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Linq
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Tools
Imports System.Text.RegularExpressions

Namespace Layouts
    <Serializable>
    Public Class BusBarTrunkingSystem(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements ISerializable
        Implements TrunkingLayout
        Implements BusBarTrunkingSystemOM

        ''' <summary>
        ''' Preview state kept between mouse moves and the final click. The pending flag is set only
        ''' after a preview placement succeeds.
        ''' </summary>
        Private _tentative_trunk_orientation As TrunkOrientation
        Private _tentative_trunk As BusBarTrunkingSection
        Private _tentative_trunk_transformation As Matrix
        Private _tentative_trunk_dependents As vdGroup
        Private _tentative_placement_pending As Boolean

        ''' <summary>
        ''' The default trunk direction is derived from the system's side.
        ''' </summary>
        Protected ReadOnly Property TrunkOrientationDefault As TrunkOrientation
            Get
                Return TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)
            End Get
        End Property

        ''' <summary>
        ''' The argument is ignored; dependents always follow the system's own orientation.
        ''' </summary>
        Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
            MyBase.LayoutDependentReceiver(Me.Orientation)
        End Sub

        ''' <summary>
        ''' Gives a direction perpendicular to the system's side: left for top and bottom, bottom
        ''' for left and right.
        ''' </summary>
        Protected Overridable Function _alt_bus_bar_orientation_from_orientation() As Algo.Relative
            Dim _rz As Algo.Relative
            Select Case Me.Orientation.GetType
                Case GetType(Algo.Bottom)
                    _rz = Algo._left
                Case GetType(Algo.Top)
                    _rz = Algo._left
                Case GetType(Algo.Left)
                    _rz = Algo._bottom
                Case GetType(Algo.Right)
                    _rz = Algo._bottom
                Case Else

            End Select

            Return _rz

        End Function

        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)

        End Sub
#Region "BusBarTrunkingSytem"

        Public Sub New()
            MyBase.New()

        End Sub

        Public Sub New(cp As BusBarTrunkingSystem(Of SourceType, ContainerType))
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As BusBarTrunkingSystem(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New BusBarTrunkingSystem(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BusBarTrunkingSystem(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function
#End Region

        ''' <summary>
        ''' All four directions except the one matching the system's own side. For example, an
        ''' Algo.Right system drops RightToLeft and offers LeftToRight, BottomToTop and TopToBottom.
        ''' </summary>
        Public Function _trunks_available_from_orientation() As List(Of TrunkOrientation)
            Dim _rz As New List(Of TrunkOrientation) From {TrunkOrientation.LeftToRight,
                                                           TrunkOrientation.RightToLeft,
                                                           TrunkOrientation.BottomToTop,
                                                           TrunkOrientation.TopToBottom}

            Select Case Me.Orientation.GetType
                Case GetType(Algo.Right)
                    _rz.Remove(TrunkOrientation.RightToLeft)
                Case GetType(Algo.Left)
                    _rz.Remove(TrunkOrientation.LeftToRight)
                Case GetType(Algo.Top)
                    _rz.Remove(TrunkOrientation.TopToBottom)
                Case GetType(Algo.Bottom)
                    _rz.Remove(TrunkOrientation.BottomToTop)
                Case Else

            End Select

            Return _rz

        End Function

        ''' <summary>
        ''' No conductors are added below a trunking system.
        ''' </summary>
        Public Overrides Sub _add_conductors_below(_box As Box)
            Return
        End Sub

        Protected Function _trunks_available() As List(Of TrunkOrientation) Implements TrunkingOM._trunks_available
            Dim _found_orientation As TrunkOrientation
            Dim _step As UInt32
            Dim _sec As BusBarTrunkingSectionOM
            Dim _rz As List(Of TrunkOrientation) = _trunks_available_from_orientation()

            ' Number of atoms per section, used as the stride below.
            If _single_ph() Then
                _step = 1
            Else
                _step = 3
            End If

            ' A multi-phase system stores three atoms per section, so only every third atom is
            ' checked (0, 3, 6, ...). Single-phase checks every atom. Each orientation already
            ' used by a section is taken out of the offered list.
            For _idx As Integer = 0 To Me.Atoms.Length - 1 Step _step
                _sec = TryCast(Me.Atoms(CUInt(_idx)), BusBarTrunkingSectionOM)

                If _sec IsNot Nothing Then
                    _found_orientation = _sec.TrunkOrientation
                    _rz.RemoveAll(Function(_rel) _rel = _found_orientation)
                End If
            Next

            Return _rz
        End Function

#Region "Clicking"

        Protected Function _existing_section() As BusBarTrunkingSectionOM
            ' Returns Nothing when there are no atoms or the first atom is not a section.
            Return If(Me.Atoms.Length > 0, TryCast(Me.Atoms(0), BusBarTrunkingSectionOM), Nothing)
        End Function

        ''' <summary>
        ''' When dependents exist, they are the preview and are removed. Otherwise the single
        ''' preview trunk entity is removed. Either way the pending flag is cleared, so a later
        ''' finalize reports failure.
        ''' </summary>
        Public Sub _remove_tentative_trunking_section() Implements BusBarTrunkingSystemOM._remove_tentative_trunking_section
            If Me._tentative_trunk IsNot Nothing Then
                If Me._tentative_trunk_dependents IsNot Nothing Then
                    _remove_figures_to_document(Me._tentative_trunk_dependents, Me.Document)
                    Me._tentative_trunk_dependents = Nothing
                Else
                    Me.Document.ActiveLayOut.Entities.RemoveItem(Me._tentative_trunk)
                End If

                Me._tentative_trunk = Nothing
                Me._tentative_placement_pending = False
            End If

        End Sub

        Public Sub _finalize_extension(Optional _section As CircuitOM = Nothing) Implements BusBarTrunkingSystemOM._finalize_extension
            ' Read the flag before removing the preview, because
            ' _remove_tentative_trunking_section clears it and the check below would then always
            ' fail.
            Dim _prev_state = Me._tentative_placement_pending

            Me._remove_tentative_trunking_section()

            If _prev_state Then
                Dim _db As TreeNode
                Dim _section_om As CircuitOM
                Dim _m As Matrix

                If _section Is Nothing Then
                    _section_om = Me._create_section()
                    ' A new section has no placement of its own to undo.
                    _m = Matrix.Identity.Clone
                    _db = Me._prepare_new_section_node()
                    _join_section_with_circuit(_section_om, _db)
                    _section_om.AddFigure()
                Else
                    ' The section is duplicated through its tree node, and the added node is the
                    ' copy.
                    _db = Me._obtain_root_container._schematics_control._main.copy_db(_section.TreeNode)
                    _section_om = _db.Tag
                    _m = _section_om.Internal.ECSMatrix.GetInvertion
                End If

                Dim _section_om_cs = TryCast(_section_om, BusBarTrunkingSectionOM)

                ' _m is the identity for a new section, or the inverse of a copied section's
                ' current ECS matrix. This undoes the copy's old placement so only the stored
                ' tentative transformation remains.
                _section_om.Reorientate(_m * Me._tentative_trunk_transformation, True, True, True)

                ' Both the current and the original orientation take the previewed direction.
                _section_om_cs.TrunkOrientation = Me._tentative_trunk_orientation
                _section_om_cs.OriginalTrunkOrientation = Me._tentative_trunk_orientation

                Me.TreeNode.Nodes.Add(_db)
            Else
                ' Reached when no successful preview placement was pending.
                MessageBox.Show("Trunking extension failed.",
                                "Message",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            End If
        End Sub

        Protected Function _obtain_trunking_orientation_for_direct_insertion(ByRef _trunk_orientation As TrunkOrientation) As Matrix
            Dim _rz As Matrix
            Dim _section_orientation As TrunkOrientation

            Select Case Me.Orientation.GetType
                Case GetType(Algo.Right)
                    _section_orientation = TrunkOrientation.LeftToRight
                    ' _section_orientation is the direction matching the system's side. The trunk
                    ' orientation written back to the caller is the default chosen from the
                    ' orientations still available.
                    _trunk_orientation = _default_trunking_orientation(_section_orientation, Me._trunks_available)
                    _rz = _section_matrix_from_system_orientation(_section_orientation, _trunk_orientation, Me.Internal.ECSMatrix)
                Case GetType(Algo.Left)
                    _section_orientation = TrunkOrientation.RightToLeft
                    _trunk_orientation = _default_trunking_orientation(_section_orientation, Me._trunks_available)
                    _rz = _section_matrix_from_system_orientation(_section_orientation, _trunk_orientation, Me.Internal.ECSMatrix)
                Case GetType(Algo.Top)
                    _section_orientation = TrunkOrientation.BottomToTop
                    _trunk_orientation = _default_trunking_orientation(_section_orientation, Me._trunks_available)
                    _rz = _section_matrix_from_system_orientation(_section_orientation, _trunk_orientation, Me.Internal.ECSMatrix)
                Case GetType(Algo.Bottom)
                    _section_orientation = TrunkOrientation.TopToBottom
                    _trunk_orientation = _default_trunking_orientation(_section_orientation, Me._trunks_available)
                    _rz = _section_matrix_from_system_orientation(_section_orientation, _trunk_orientation, Me.Internal.ECSMatrix)
                Case Else

            End Select

            Return _rz
        End Function

        Public Sub _finalize_extension_alt(Optional _section As CircuitOM = Nothing,
                                       Optional ByRef created_section_treenode As db = Nothing,
                                       Optional preserve_for_inbetween_insertion As Boolean = False,
                                       Optional force_orientation As Integer = -1)
            Dim _db As TreeNode
            Dim _section_om As CircuitOM
            Dim _m As Matrix
            Dim _section_orientation As TrunkOrientation

            If _section Is Nothing Then
                _section_om = Me._create_section()
                _m = Matrix.Identity.Clone
                _db = Me._prepare_new_section_node()
                _join_section_with_circuit(_section_om, _db)
                _section_om.AddFigure()
            Else
                If preserve_for_inbetween_insertion Then
                    ' For in-between insertion the section's own node is moved instead of a copy.
                    ' The last Reorientate flag is then passed as False.
                    _db = _section.TreeNode
                Else
                    _db = Me._obtain_root_container._schematics_control._main.copy_db(_section.TreeNode)
                End If
                _section_om = _db.Tag
                _m = _section_om.Internal.ECSMatrix.GetInvertion
            End If

            Dim _section_om_cs = TryCast(_section_om, BusBarTrunkingSectionOM)

            ' Undo the section's own placement, then apply the system's ECS matrix and the
            ' direct-insertion section matrix.
            _section_om.Reorientate(_m * CType(Me.Internal.ECSMatrix, Matrix) * _obtain_trunking_orientation_for_direct_insertion(_section_orientation),
                                    True, True, Not preserve_for_inbetween_insertion)

            _section_om_cs.TrunkOrientation = _section_orientation
            _section_om_cs.OriginalTrunkOrientation = _section_orientation

            Me.TreeNode.Nodes.Add(_db)

            ' The caller receives the node that was added: a new node, a copy, or the original
            ' node for in-between insertion.
            created_section_treenode = _db

        End Sub

        Protected Function _orientation_to_trunk_orientation() As TrunkOrientation
            Return TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)
        End Function

        Public ReadOnly Property TentativeTrunkOrientation As TrunkOrientation Implements BusBarTrunkingSystemOM.TentativeTrunkOrientation
            Get
                Return _tentative_trunk_orientation
            End Get
        End Property

        Public Property TentativeTrunk As BusBarTrunkingSection Implements BusBarTrunkingSystemOM.TentativeTrunk
            Get
                Return _tentative_trunk
            End Get
            Set(value As BusBarTrunkingSection)
                _tentative_trunk = value
            End Set
        End Property

        Public Property TentativeTrunkDependents As vdGroup Implements BusBarTrunkingSystemOM.TentativeTrunkDependents
            Get
                Return _tentative_trunk_dependents
            End Get
            Set(value As vdGroup)
                _tentative_trunk_dependents = value
            End Set
        End Property

        Public Sub _place_existing_trunk_tentatively(_gp As gPoint)
            Me._check_undo()

            Dim _v = Me._trunks_available()
            Dim _b = Me._tentative_trunk
            Dim _ib As Box = Me.Internal._insert_box

            ' Reference point is the midpoint of the insert-box edge on the system's side. The
            ' displacement is measured from the clicked point to it.
            Dim _d As gPoint = Me._placement_from_orientation(_ib)
            Dim _displacement = _gp - _d
            Dim _trunk_orientation As TrunkOrientation
            Dim _m As New Matrix
            Dim _trunk_transformation As Matrix

            Dim _current_trunk_orientation = TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)

            ' The dependents come out of the document before the placement is recomputed. They go
            ' back in only when a placement is found, so on failure they stay out and nothing is
            ' pending.
            _remove_figures_to_document(Me._tentative_trunk_dependents, Me.Document)

            If _information_for_tentative_placement(_v,
                                                    _current_trunk_orientation,
                                                    _displacement,
                                                    _trunk_orientation,
                                                    _trunk_transformation,
                                                    AddressOf _section_matrix_from_system_orientation,
                                                    Me.Internal.ECSMatrix) Then

                Me._tentative_trunk_orientation = _trunk_orientation
                ' Stored pre-multiplied by the system's ECS matrix, so _finalize_extension can
                ' apply it directly to the section being added.
                Me._tentative_trunk_transformation = CType(Me.Internal.ECSMatrix, Matrix) * _trunk_transformation
                Me._tentative_placement_pending = True

                _add_figures_to_document(Me._tentative_trunk_dependents, Me.Document)

                _set_waiting_cursor(Me._obtain_root_container._schematics_control)

                ' Multiplying by the inverse of the trunk's own ECS matrix first undoes its
                ' current placement. Repeated previews on mouse moves therefore do not pile up
                ' transformations. _b is dereferenced here, so TentativeTrunk must be set whenever
                ' dependents are.
                _transform_figures(_b.ECSMatrix.GetInvertion * Me._tentative_trunk_transformation,
                                   Me._tentative_trunk_dependents)

                _reset_cursor(Me._obtain_root_container._schematics_control)

                _move_figures(_get_offset_for_placement(_ib, _b, _current_trunk_orientation, _trunk_orientation),
                              Me._tentative_trunk_dependents)
            Else
                Me._tentative_placement_pending = False
            End If
        End Sub

        Public Sub _place_new_trunk_tentatively(_gp As gPoint)
            Me._check_undo()

            Dim _v = Me._trunks_available()
            Dim _b As New BusBarTrunkingSection
            Dim _ib As Box = Me.Internal._insert_box

            ' Each preview builds a fresh section, so the previous preview entity is taken out of
            ' the layout first.
            If Me._tentative_trunk IsNot Nothing Then
                Me.Document.ActiveLayOut.Entities.RemoveItem(Me._tentative_trunk)
                Me._tentative_trunk = Nothing
                Me._tentative_trunk_transformation = Nothing
            End If

            ' Tied to the document without registering it, then given the document's defaults
            ' before it is positioned.
            _b.SetUnRegisterDocument(Me.Document)
            _b.setDocumentDefaults()

            Dim _d As gPoint = Me._placement_from_orientation(_ib)
            Dim _displacement = _gp - _d
            Dim _trunk_orientation As TrunkOrientation
            Dim _m As New Matrix
            Dim _trunk_transformation As Matrix

            Dim _current_trunk_orientation = TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)

            If _information_for_tentative_placement(_v,
                                                    _current_trunk_orientation,
                                                    _displacement,
                                                    _trunk_orientation,
                                                    _trunk_transformation,
                                                    AddressOf _section_matrix_from_system_orientation,
                                                    Me.Internal.ECSMatrix) Then

                Me._tentative_trunk = _b
                Me._tentative_trunk_orientation = _trunk_orientation
                Me._tentative_trunk_transformation = CType(Me.Internal.ECSMatrix, Matrix) * _trunk_transformation
                Me._tentative_placement_pending = True

                Me.Document.ActiveLayOut.Entities.AddItem(_b)

                ' Sized and transformed before the offset below is added, so the offset is
                ' computed on the trunk's final size and orientation.
                _b._resize(7)

                _b.Transformby(Me._tentative_trunk_transformation)

                _b.Origin += _get_offset_for_placement(_ib, _b, _current_trunk_orientation, _trunk_orientation)
            Else
                Me._tentative_placement_pending = False
            End If
        End Sub

        ''' <summary>
        ''' When dependents are present, an existing section and its figures are being moved.
        ''' Otherwise a new empty section is previewed.
        ''' </summary>
        Public Sub _place_trunk_tentatively(_gp As gPoint) Implements BusBarTrunkingSystemOM._place_trunk_tentatively
            If Me._tentative_trunk_dependents IsNot Nothing Then
                Me._place_existing_trunk_tentatively(_gp)
            Else
                Me._place_new_trunk_tentatively(_gp)
            End If

        End Sub
#End Region

#Region "Adding new section"

        Public Overridable Sub _place_trunk(_trunk As BusBarTrunkingSectionOM) Implements BusBarTrunkingSystemOM._place_trunk
            Me._perform_layout()
        End Sub

        Public Overridable Sub _place_trunks() Implements BusBarTrunkingSystemOM._place_trunks
            Me._perform_layout()
            Return
        End Sub

        ''' <summary>
        ''' Edge midpoint a section starts from. For example, TopToBottom starts at the top edge
        ''' (mid x, max y), and LeftToRight at the left edge (min x, mid y).
        ''' </summary>
        Protected Function _anchor_from_section(_box As Box, _orientation As TrunkOrientation) As Object
            Select Case _orientation
                Case TrunkOrientation.TopToBottom
                    Return New gPoint(_box.MidPoint.x, _box.Max.y, 0)
                Case TrunkOrientation.BottomToTop
                    Return New gPoint(_box.MidPoint.x, _box.Min.y, 0)

                Case TrunkOrientation.LeftToRight
                    Return New gPoint(_box.Min.x, _box.MidPoint.y, 0)
                Case TrunkOrientation.RightToLeft
                    Return New gPoint(_box.Max.x, _box.MidPoint.y, 0)
                Case Else

            End Select
        End Function

        ''' <summary>
        ''' Midpoint of the insert-box edge on the system's side. For example, Algo.Bottom gives
        ''' (mid x, min y).
        ''' </summary>
        Protected Function _placement_from_orientation(_box As Box) As Object
            Select Case Me.Orientation.GetType
                Case GetType(Algo.Bottom)
                    Return New gPoint(_box.MidPoint.x, _box.Min.y, 0)
                Case GetType(Algo.Top)
                    Return New gPoint(_box.MidPoint.x, _box.Max.y, 0)
                Case GetType(Algo.Right)
                    Return New gPoint(_box.Max.x, _box.MidPoint.y)
                Case GetType(Algo.Left)
                    Return New gPoint(_box.Min.x, _box.MidPoint.y)
                Case Else

            End Select
        End Function

        ''' <summary>
        ''' The point on the insert box where a section of the given direction attaches.
        ''' Straight-through sections use the edge midpoint, and sideways sections use the corner on
        ''' that edge.
        ''' </summary>
        Protected Function _final_placement_from_orientation(_box As Box, _section_orientation As TrunkOrientation) As Object
            Select Case Me.Orientation.GetType
                Case GetType(Algo.Bottom)
                    If _section_orientation = TrunkOrientation.TopToBottom Then
                        Return New gPoint(_box.MidPoint.x, _box.Min.y, 0)
                    ElseIf _section_orientation = TrunkOrientation.LeftToRight Then
                        Return New gPoint(_box.Max.x, _box.Min.y, 0)
                    ElseIf _section_orientation = TrunkOrientation.RightToLeft Then
                        Return New gPoint(_box.Min.x, _box.Min.y, 0)
                    Else

                    End If

                Case GetType(Algo.Top)
                    If _section_orientation = TrunkOrientation.BottomToTop Then
                        Return New gPoint(_box.MidPoint.x, _box.Max.y, 0)
                    ElseIf _section_orientation = TrunkOrientation.LeftToRight Then
                        Return New gPoint(_box.Max.x, _box.Max.y, 0)
                    ElseIf _section_orientation = TrunkOrientation.RightToLeft Then
                        Return New gPoint(_box.Min.x, _box.Max.y, 0)
                    Else

                    End If
                Case GetType(Algo.Right)
                    If _section_orientation = TrunkOrientation.LeftToRight Then
                        Return New gPoint(_box.Max.x, _box.MidPoint.y)
                    ElseIf _section_orientation = TrunkOrientation.BottomToTop Then
                        Return New gPoint(_box.Max.x, _box.Max.y)
                    ElseIf _section_orientation = TrunkOrientation.TopToBottom Then
                        Return New gPoint(_box.Max.x, _box.Min.y)
                    Else

                    End If

                Case GetType(Algo.Left)
                    If _section_orientation = TrunkOrientation.RightToLeft Then
                        Return New gPoint(_box.Min.x, _box.MidPoint.y)
                    ElseIf _section_orientation = TrunkOrientation.BottomToTop Then
                        Return New gPoint(_box.Min.x, _box.Max.y)
                    ElseIf _section_orientation = TrunkOrientation.TopToBottom Then
                        Return New gPoint(_box.Min.x, _box.Min.y)
                    Else

                    End If
                Case Else

            End Select
        End Function

        ''' <summary>
        ''' Does nothing when the system has no atoms. Each section found at the positions below is
        ''' shifted by its placement offset and updated.
        ''' </summary>
        Protected Sub _perform_layout()
            If Me.Atoms.Length > 0 Then
                Me._check_undo()
                Dim _box As Box = Me.Internal._insert_box
                Dim _section_length = _box.Width
                Dim _point = Me._placement_from_orientation(_box)

                Dim _bs0 = TryCast(Me.Atoms(0), BusBarTrunkingSectionOM)
                Dim _o0 = CType(_bs0, CircuitOM)
                Dim _orientation As TrunkOrientation = _orientation_to_trunk_orientation()

                If _bs0 IsNot Nothing Then
                    Dim _displacement_0 = _get_offset_for_placement(_box, _o0.Internal, _orientation, _bs0.TrunkOrientation)
                    _o0._Displacement(False) += _displacement_0
                    _o0.Displacement(False) = _displacement_0
                    _o0.Update()
                End If

                Dim _idx As UInt32 = Me._number()

                If _idx < Me.Atoms.Length Then
                    Dim _bs1 = TryCast(Me.Atoms(_idx), BusBarTrunkingSectionOM)
                    Dim _o1 = CType(_bs1, CircuitOM)

                    If _bs1 IsNot Nothing Then
                        Dim _displacement_1 = _get_offset_for_placement(_box, _o1.Internal, _orientation, _bs1.TrunkOrientation)
                        _o1._Displacement(False) += _displacement_1
                        _o1.Displacement(False) = _displacement_1
                        _o1.Update()

                        ' Doubling turns the stride into the next index, so the sections laid out
                        ' are those at 0, n and 2n (n = _number(), e.g. 3 gives 0, 3, 6). Sections
                        ' beyond the third position are not moved here.
                        _idx += _idx

                        If _idx < Me.Atoms.Length Then
                            Dim _bs2 = TryCast(Me.Atoms(_idx), BusBarTrunkingSectionOM)
                            Dim _o2 = CType(_bs2, CircuitOM)

                            If _bs2 IsNot Nothing Then
                                Dim _displacement_2 = _get_offset_for_placement(_box, _o2.Internal, _orientation, _bs2.TrunkOrientation)
                                _o2._Displacement(False) += _displacement_2
                                _o2.Displacement(False) = _displacement_2
                                _o2.Update()
                            End If
                        End If
                    End If
                End If

                Me._after_modification(True)
            End If
        End Sub

        Public Overrides Sub Layout(_side As FeederSide, Optional _final_circuits As Boolean = True)
            Me._perform_layout()
        End Sub

        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Me._perform_layout()
        End Sub


        Public Overrides Sub _SendForLayout(where As CircuitOM)
            Me._perform_layout()
        End Sub

        Public Overrides Sub _SendForLayout(where As CircuitOM, index As UInt32)
            Me._perform_layout()
        End Sub

        Public Overrides Sub _SendForInitialLayout(where As CircuitOM, index As UInt32)
            Me._perform_layout()
        End Sub

        Public Overrides Sub _SendForInitialLayout(where As CircuitOM)
            Me._perform_layout()
        End Sub
#End Region

#Region "Supress many stuff and don't ask me about Won't"
        ''' <summary>
        ''' Trunking sections draw no conductors and take no protective devices, so these handlers
        ''' do nothing.
        ''' </summary>
        Public Overrides Sub DrawConductor(who As CircuitOM)
            Return
        End Sub
        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            Return
        End Sub
        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            Return
        End Sub

        Public Overrides Sub _handle_cpd(node As element, index As UInteger)
            Return
        End Sub
        Public Overrides Sub _handle_rcd(node As element, index As UInteger)
            Return
        End Sub

        'None of these are supported by TrunkingLayout
        Public Overrides Sub CircuitAddedHandler(u As UInt32, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            Return
        End Sub

        Public Overrides Sub ResetConnectionsHandler(u As UInt32, obj As CircuitOM, _container As BasicContainer(Of CircuitOM))
            Return
        End Sub
#End Region

        Protected Overrides Sub _ReorientateDependent(who As CircuitOM, index As UInt32)
            Return
        End Sub

        Protected Overrides Sub _standard_regrow_post_op_one()
            Me._for_reset = Nothing
        End Sub

        Protected Overrides Sub _standard_regrow_post_op_two()
        End Sub

        Public Overridable Sub _apply_alternate_label(_label As String) Implements BusBarTrunkingSystemOM._apply_alternate_label
            Me._check_undo()
            Me.Internal._apply_alternate_label(_label)
        End Sub

#Region "Adding and labeling new section"

        ''' <summary>
        ''' Default settings for a freshly created section. They are used only when there is no
        ''' existing busbar section to mirror.
        ''' </summary>
        Protected Sub _apply_default_section_settings(_db As db)

            _db.BusBarTrunkingSection = True
            _db.isSwitchboard = True

            _db._StandardForCable = "BTS"
            _db.cable = 30
            _db.cable_code = "BUSBAR"
            _db.CableActualCode = "BUSBAR"
            _db.install_method_code = "999/2/3"
            _db.install_method = 999
            _db._CableSymbolization = "BTS 25A"
            _db._CableShortDiscription = "Busbar Trunking System"
            _db.IsBusbar = True
            _db.length = 3
            _db.ways_value = 2

        End Sub

        Public Function _prepare_new_section_node() As db
            Dim _rz As New db

            ' A new section copies the first child when that child is already a busbar section, so
            ' every section matches the first one. Otherwise switchboard initialisation runs first
            ' and the busbar defaults are applied afterwards, so they override whatever
            ' init_switchboard sets.
            If Me.TreeNode.Nodes.Count > 0 AndAlso TypeOf Me.TreeNode.Nodes(0) Is db AndAlso DirectCast(Me.TreeNode.Nodes(0), db).BusBarTrunkingSection Then
                _rz._mirror(DirectCast(Me.TreeNode.Nodes(0), db))
            Else
                Dim _current_node As db = Me.TreeNode

                _rz.isSwitchboard = True
                _rz.BusBarTrunkingSection = True
                _rz.useCPD = False
                _rz.use_isolating_switch = False

                _ActiveMain().init_switchboard(_rz)
                ' The section takes its type from the system's own node.
                _rz.type = _current_node.type

                Me._apply_default_section_settings(_rz)
            End If

            Return _rz
        End Function

        Public Overrides Sub _AddNode(node As TreeNode)
            ' While copying, the base class handles the node. Otherwise the section is added
            ' without layout, laid out once, and then labelled.
            If Not Me.Copying Then
                Dim _node As db = TryCast(node, db)
                Dim _circuit_om = CType(node.Tag, BusBarTrunkingSectionOM)
                Dim _cm = CType(_circuit_om, CircuitOM)

                Me._AddNoLayout(_circuit_om)

                ' Failures while refreshing the shown length are ignored. The section is still
                ' laid out and labelled.
                Try
                    _node._ShowLength = GlobalData.Options_DefaultShowLength
                    _node._refresh_diagram_for_section_length()
                Catch ex As Exception

                End Try

                Me.Layout()

                ' Copied sections keep the label they came with.
                If Not _circuit_om.Copy Then
                    Me._label_section(_circuit_om)
                End If

                Me._post_add_calculations(node)
            Else
                MyBase._AddNode(node)
            End If
        End Sub

        ''' <summary>
        ''' For example, 3 gives "Section 3". This format is what the regex and the exact
        ''' comparisons below look for.
        ''' </summary>
        Protected Function _section_string(_index As UInt32) As String
            Return "Section " & _index.ToString
        End Function

        Public Sub _label_downstream_sections()
            Dim _downstream_sections = Me._obtain_downstream_sections

            ' Labels are numbered from 1 in downstream order. The loop stops at the first missing
            ' section, so sections after it keep their old labels.
            For _idx = 0 To _downstream_sections.Count - 1
                Dim _section_om = _downstream_sections(_idx)
                If _section_om Is Nothing Then Return
                _section_om._apply_section_label(Me._section_string(_idx + 1))
            Next
        End Sub

        ''' <summary>
        ''' Returns the highest n from descriptions containing "Section n", ignoring the new section
        ''' and everything downstream of it. It returns 0 when nothing matches. For example,
        ''' "Section 2" and "Section 5" give 5. The match may occur anywhere in the description.
        ''' </summary>
        Public Function _find_max_label_excluding_sections(_sections As List(Of BusBarTrunkingSectionOM), _new_section As GroupOM) As Integer
            Dim _rz As Integer = 0
            Dim _sc = True

            Dim _ds = _new_section._obtain_downstream_sections()
            _ds.Add(_new_section)

            ' Must stay in step with _section_string, or existing labels will not be recognised.
            Dim _regex As New Regex("Section ([0-9]+)")

            For Each _section_om As CircuitOM In _sections.Where(Function(_temporary_section) Not _ds.Contains(_temporary_section))
                Dim _db As db = _section_om.TreeNode

                Dim _match As Match = _regex.Match(_db.Description)

                If _match.Success Then
                    Dim _ss = _match.Groups(1).Value

                    If (_rz < CInt(_ss)) Or _sc Then
                        _rz = _ss
                        _sc = False
                    End If
                End If
            Next

            Return _rz

        End Function

        Public Function _sections_have_label(_index As UInt32, _sections As List(Of BusBarTrunkingSectionOM)) As Boolean
            For Each _section_om As CircuitOM In _sections
                Dim _db As db = _section_om.TreeNode

                If _db.Description.CompareTo(Me._section_string(_index)) = 0 Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Returns the smallest number from 1 to the section count that no section's description
        ''' equals exactly. If all are taken it returns the count itself. An empty list returns 0.
        ''' </summary>
        Public Function _iterate_sections_for_label(_sections As List(Of BusBarTrunkingSectionOM)) As Integer
            Dim _n = _sections.Count

            For _i = 1 To _n
                If Not Me._sections_have_label(_i, _sections) Then Return _i
            Next

            Return _n
        End Function

        ''' <summary>
        ''' Numbering continues from the highest label among the other sections.
        ''' </summary>
        Public Sub _label_section(_new_section As BusBarTrunkingSectionOM)

            _label_section_below(_new_section,
                                 Me._find_max_label_excluding_sections(Me._obtain_downstream_sections(), _new_section))

        End Sub
#End Region


    End Class


End Namespace
