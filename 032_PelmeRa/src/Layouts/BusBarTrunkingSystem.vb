Imports System.Runtime.Serialization
Imports PelmeRa.Groups
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMTools
Imports System.Text.RegularExpressions
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdObjects
Imports CustomVDFObjects

Namespace Layouts

    <Serializable()> _
    Partial Public Class BusBarTrunkingSystem(Of SourceType As {Class, New, FeederOM}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements ISerializable
        Implements TrunkingLayout
        Implements BusBarTrunkingSystemOM


        ''' <summary>
        ''' Return the trunk orientation attached to the orientation of the busbar trunking system.
        ''' </summary>
        Protected ReadOnly Property TrunkOrientationDefault() As TrunkOrientation
            Get
                Return TrunkingHelpers._orientation_to_trunk_orientation(Orientation)
            End Get
        End Property


        ''' <summary>
        ''' The argument is ignored. Receivers are always laid out against the system's own
        ''' orientation.
        ''' </summary>
        Public Overrides Sub LayoutDependentReceiver(_r As [Algo].Relative)
            MyBase.LayoutDependentReceiver(Orientation)
        End Sub


        ''' <summary>
        ''' The alternate orientation is perpendicular to the system: vertical systems map to left
        ''' and horizontal ones to bottom. Other types give Nothing.
        ''' </summary>
        Protected Overridable Function _alt_bus_bar_orientation_from_orientation() As [Algo].Relative

            Select Case Orientation.GetType()
                Case GetType(Algo.Bottom)
                    Return Algo._left
                Case GetType(Algo.Top)
                    Return Algo._left
                Case GetType(Algo.Left)
                    Return Algo._bottom
                Case GetType(Algo.Right)
                    Return Algo._bottom
            End Select

            Return Nothing
        End Function


        '' Begin Serialization 
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)

            MyBase.GetObjectData(info, context)

        End Sub


        ''' <summary>
        ''' Deserializes the object and initializes events.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        ' End Serialization.

        Public Sub New()
            MyBase.New()

        End Sub


        Public Sub New(ByVal cp As BusBarTrunkingSystem(Of SourceType, ContainerType))
            MyBase.New(cp)

        End Sub


        Public Sub New(ByVal cp As BusBarTrunkingSystem(Of SourceType, ContainerType), ByVal _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub


        ''' <param name="source_kind">TrunkingLayout</param>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)

        End Sub

        ''' <summary>
        ''' Clone.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BusBarTrunkingSystem(Of SourceType, ContainerType)(Me)
        End Function


        ''' <summary>
        ''' Clone, but do not clone children.
        ''' </summary>
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BusBarTrunkingSystem(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function


        Public Function _trunks_available_from_orientation() As List(Of TrunkOrientation)
            ' All four directions start as candidates. The direction pointing back into the system
            ' is removed, so three remain. For example, an Algo.Right system loses RightToLeft.
            ' Any other orientation type keeps all four.
            Dim trunks_available As New List(Of TrunkOrientation) From {TrunkOrientation.LeftToRight,
                                                                        TrunkOrientation.RightToLeft,
                                                                        TrunkOrientation.BottomToTop,
                                                                        TrunkOrientation.TopToBottom}
            Select Case Orientation.GetType()
                Case GetType(Algo.Right)
                    trunks_available.Remove(TrunkOrientation.RightToLeft)
                Case GetType(Algo.Left)
                    trunks_available.Remove(TrunkOrientation.LeftToRight)
                Case GetType(Algo.Top)
                    trunks_available.Remove(TrunkOrientation.TopToBottom)
                Case GetType(Algo.Bottom)
                    trunks_available.Remove(TrunkOrientation.BottomToTop)
            End Select

            Return trunks_available
        End Function


        ''' <summary>
        ''' No conductors are added below a busbar trunking system.
        ''' </summary>
        Public Overrides Sub _add_conductors_below(_box As Box)
        End Sub


        Protected Function _trunks_available() As List(Of TrunkOrientation) Implements TrunkingOM._trunks_available
            Dim _trunk As BusBarTrunkingSectionOM
            Dim _step As UInteger
            Dim _index As Integer

            Dim trunks_available As List(Of TrunkOrientation) = _trunks_available_from_orientation()

            'Iterate atoms array and find existing trunk - if any.
            If _single_ph() Then
                _step = 1
            Else
                _step = 3
            End If

            ' With more than one phase, only indices 0, 3, 6, ... are inspected. For example, 7
            ' atoms give indices 0, 3 and 6. Atoms in between are never checked for a trunk.
            For _index = 0 To Atoms.Length - 1 Step _step

                _trunk = TryCast(Atoms(_index), BusBarTrunkingSectionOM)
                If _trunk IsNot Nothing Then
                    Dim _section_orientation As TrunkOrientation = _trunk.TrunkOrientation

                    'Remove the list trunks that the trunking already has.
                    trunks_available.RemoveAll(Function(_rel As TrunkOrientation) _rel = _section_orientation)

                End If
            Next

            Return trunks_available
        End Function


        ''' <summary>
        ''' Returns Nothing when there are no atoms or the first atom is not a busbar section.
        ''' </summary>
        Protected Function _existing_section() As BusBarTrunkingSectionOM
            If Atoms.Length > 0 Then
                Return TryCast(Atoms(0), BusBarTrunkingSectionOM)
            End If

            Return Nothing
        End Function


        Public Sub _remove_tentative_trunking_section() Implements BusBarTrunkingSystemOM._remove_tentative_trunking_section
            Dim _figures As vdPrimaries.vdGroup


            ' When a dependents group exists, its figures are removed instead of the trunk entity.
            ' Both paths clear the pending flag.
            If _tentative_trunk IsNot Nothing Then

                _figures = _tentative_trunk_dependents

                If _figures IsNot Nothing Then
                    _remove_figures_to_document(_figures, Document)
                    _tentative_trunk_dependents = Nothing

                Else
                    Document.ActiveLayOut().Entities.RemoveItem(_tentative_trunk)

                End If

                _tentative_trunk = Nothing

                _tentative_placement_pending = False
            End If
        End Sub


        Public Sub _finalize_extension(Optional _section As CircuitOM = Nothing) Implements BusBarTrunkingSystemOM._finalize_extension
            ' Read the flag before the next call, because _remove_tentative_trunking_section
            ' resets it to False. Checking _tentative_placement_pending afterwards would always
            ' take the failure branch.
            Dim _pending As Boolean = _tentative_placement_pending

            _remove_tentative_trunking_section()


            If _pending Then
                Dim _treenode As TreeNode
                Dim _created_section As CircuitOM
                Dim _section_transformation As Matrix
                Dim _created_section_orientation As BusBarTrunkingSectionOM

                If _section Is Nothing Then
                    _created_section = _create_section()
                    _section_transformation = CType(Matrix.Identity.Clone(), Matrix)
                    _treenode = _prepare_new_section_node()

                    'Insert into schematics control.
                    _join_section_with_circuit(_created_section, _treenode)
                    _created_section.AddFigure()

                Else
                    _treenode = _obtain_root_container._schematics_control._main.copy_db(_section.TreeNode)
                    _created_section = CType(_treenode.Tag, CircuitOM)
                    _section_transformation = _created_section.Internal.ECSMatrix.GetInvertion()
                End If

                _created_section_orientation = CType(_created_section, BusBarTrunkingSectionOM)

                'Calculate the transformation and perform it.
                _created_section.Reorientate(_section_transformation * _tentative_trunk_transformation)
                _created_section_orientation.TrunkOrientation = _tentative_trunk_orientation
                _created_section_orientation.OriginalTrunkOrientation = _tentative_trunk_orientation


                'Insert into treenode tree. 
                TreeNode.Nodes.Add(_treenode)

            Else
                ' Reached when no tentative placement was pending, for example when the last
                ' preview found no free direction.
                MessageBox.Show("Trunking extension failed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

            End If

        End Sub


        ''' <summary>
        ''' Sets _trunk_orientation to the default free direction and returns the matching section
        ''' matrix. The system direction used points away from the box, for example Algo.Right gives
        ''' LeftToRight. Any other orientation type returns Nothing and leaves _trunk_orientation
        ''' unchanged.
        ''' </summary>
        Protected Function _obtain_trunking_orientation_for_direct_insertion(ByRef _trunk_orientation As TrunkOrientation) As Matrix
            Dim _system_orientation As TrunkOrientation

            Select Case Orientation.GetType()
                Case GetType(Algo.Right)
                    _system_orientation = TrunkOrientation.LeftToRight
                    _trunk_orientation = _default_trunking_orientation(_system_orientation, _trunks_available())
                    Return _section_matrix_from_system_orientation(_system_orientation, _trunk_orientation, Internal.ECSMatrix())

                Case GetType(Algo.Left)

                    _system_orientation = TrunkOrientation.RightToLeft
                    _trunk_orientation = _default_trunking_orientation(_system_orientation, _trunks_available())
                    Return _section_matrix_from_system_orientation(_system_orientation, _trunk_orientation, Internal.ECSMatrix())

                Case GetType(Algo.Top)
                    _system_orientation = TrunkOrientation.BottomToTop
                    _trunk_orientation = _default_trunking_orientation(_system_orientation, _trunks_available())
                    Return _section_matrix_from_system_orientation(_system_orientation, _trunk_orientation, Internal.ECSMatrix())

                Case GetType(Algo.Bottom)
                    _system_orientation = TrunkOrientation.TopToBottom
                    _trunk_orientation = _default_trunking_orientation(_system_orientation, _trunks_available())
                    Return _section_matrix_from_system_orientation(_system_orientation, _trunk_orientation, Internal.ECSMatrix())

            End Select

            Return Nothing
        End Function


        ''' <summary>
        ''' Unlike _finalize_extension, this does not require a pending tentative placement.
        ''' created_section_treenode is read as the node to mirror and returns the node that was
        ''' inserted. With preserve_for_inbetween_insertion, the given section's own node is reused
        ''' instead of a copy.
        ''' </summary>
        Public Sub _finalize_extension_alt(Optional _section As CircuitOM = Nothing,
                                           Optional ByRef created_section_treenode As DistributionBoard = Nothing,
                                           Optional preserve_for_inbetween_insertion As Boolean = False,
                                           Optional force_orientation As Integer = -1) Implements BusBarTrunkingSystemOM._finalize_extension_alt
            Dim _treenode As TreeNode
            Dim _created_section As CircuitOM
            Dim _section_transformation As Matrix
            Dim _created_section_orientation As BusBarTrunkingSectionOM
            Dim _trunking_orientation As TrunkOrientation

            If _section Is Nothing Then
                _created_section = _create_section()
                _section_transformation = CType(Matrix.Identity.Clone(), Matrix)
                _treenode = _prepare_new_section_node()

                If created_section_treenode IsNot Nothing Then
                    'Needed to mirror the backup that preceeded the 'delete'.
                    _treenode._mirror(created_section_treenode)

                End If

                'Insert into schematics control.
                _join_section_with_circuit(_created_section, _treenode)
                _created_section.AddFigure()

            Else

                If preserve_for_inbetween_insertion Then
                    'Do not duplicate.
                    _treenode = _section.TreeNode

                Else
                    _treenode = _obtain_root_container._schematics_control._main.copy_db(_section.TreeNode)

                End If

                _created_section = CType(_treenode.Tag, CircuitOM)
                _section_transformation = _created_section.Internal.ECSMatrix.GetInvertion()
            End If

            _created_section_orientation = CType(_created_section, BusBarTrunkingSectionOM)

            'Calculate the transformation and perform it.
            _created_section.Reorientate(_section_transformation *
                                         Internal.ECSMatrix() *
                                         _obtain_trunking_orientation_for_direct_insertion(_trunking_orientation), True, True, Not preserve_for_inbetween_insertion)

            _created_section_orientation.TrunkOrientation = _trunking_orientation
            _created_section_orientation.OriginalTrunkOrientation = _trunking_orientation

            'Insert into treenode tree. 
            TreeNode.Nodes.Add(_treenode)

            ' Returns the inserted node to the caller through the ByRef parameter.
            created_section_treenode = _treenode

        End Sub


        Protected Function _orientation_to_trunk_orientation() As TrunkOrientation
            Return TrunkingHelpers._orientation_to_trunk_orientation(Orientation)
        End Function


        Public ReadOnly Property TentativeTrunkOrientation As TrunkOrientation Implements BusBarTrunkingSystemOM.TentativeTrunkOrientation
            Get
                Return _tentative_trunk_orientation
            End Get
        End Property

        Public Property TentativeTrunk As VDFTypes.BusBarTrunkingSection Implements BusBarTrunkingSystemOM.TentativeTrunk
            Get
                Return _tentative_trunk
            End Get
            Set(value As VDFTypes.BusBarTrunkingSection)
                _tentative_trunk = value
            End Set
        End Property

        Public Property TentativeTrunkDependents As vdPrimaries.vdGroup Implements BusBarTrunkingSystemOM.TentativeTrunkDependents
            Get
                Return _tentative_trunk_dependents
            End Get
            Set(value As vdPrimaries.vdGroup)
                _tentative_trunk_dependents = value
            End Set
        End Property

        Public Sub _place_existing_trunk_tentatively(_gp As gPoint) Implements BusBarTrunkingSystemOM._place_existing_trunk_tentatively
            Dim trunks_available As List(Of TrunkOrientation)

            _check_undo()

            trunks_available = _trunks_available()

            Dim tentative_trunk As BusBarTrunkingSection = _tentative_trunk
            Dim insert_box As Box = Internal._insert_box
            Dim transformation As New Matrix()
            Dim _section_placement As gPoint = CType(_placement_from_orientation(insert_box), gPoint)
            Dim _trunking_orientation As TrunkOrientation
            Dim _transformation As Matrix
            Dim _moved_placement As gPoint

            ' The cursor point is made relative to the insert box's attachment point before the
            ' placement lookup.
            _moved_placement = _gp - _section_placement

            Dim trunk_orientation As TrunkOrientation = TrunkingHelpers._orientation_to_trunk_orientation(Orientation)

            ' The dependent figures are removed before the new placement is computed. If no
            ' placement is found, they stay removed.
            _remove_figures_to_document(_tentative_trunk_dependents, Document)

            If _information_for_tentative_placement(trunks_available,
                                                    trunk_orientation,
                                                    _moved_placement,
                                                    _trunking_orientation,
                                                    _transformation,
                                                    New Func(Of TrunkOrientation,
                                                             TrunkOrientation,
                                                             Matrix,
                                                             Matrix)(AddressOf _section_matrix_from_system_orientation),
                                                    Internal.ECSMatrix()) Then

                _tentative_trunk_orientation = _trunking_orientation
                ' The stored transformation composes the system ECS with the section matrix that
                ' was found. _finalize_extension reuses it.
                _tentative_trunk_transformation = Internal.ECSMatrix() * _transformation
                _tentative_placement_pending = True

                _add_figures_to_document(_tentative_trunk_dependents, Document)

                _set_waiting_cursor(_obtain_root_container._schematics_control)
                ' The inverse of the trunk's current ECS makes the new transformation act from the
                ' figures' present placement instead of stacking on top of it. The waiting cursor
                ' covers this transform only.
                _transform_figures(tentative_trunk.ECSMatrix.GetInvertion() * _tentative_trunk_transformation, _tentative_trunk_dependents)
                _reset_cursor(_obtain_root_container._schematics_control)

                ' The offset is applied after the transform so it moves the figures in drawing
                ' coordinates.
                _move_figures(_get_offset_for_placement(insert_box,
                                                        tentative_trunk,
                                                        trunk_orientation,
                                                        _trunking_orientation), _tentative_trunk_dependents)


            Else
                _tentative_placement_pending = False
            End If

        End Sub


        Public Sub _place_new_trunk_tentatively(_gp As gPoint) Implements BusBarTrunkingSystemOM._place_new_trunk_tentatively
            Dim trunks_available As List(Of TrunkOrientation)

            _check_undo()

            trunks_available = _trunks_available()

            Dim tentative_trunk As New VDFTypes.BusBarTrunkingSection()
            Dim insert_box As Box = Internal._insert_box
            Dim transformation As New Matrix()

            ' Only one preview entity exists at a time. The previous one is removed even if this
            ' attempt finds no placement.
            If _tentative_trunk IsNot Nothing Then
                Document.ActiveLayOut().Entities.RemoveItem(_tentative_trunk)
                _tentative_trunk = Nothing
                _tentative_trunk_transformation = Nothing
            End If

            ' The entity is attached to Document before setDocumentDefaults so the defaults come
            ' from this document.
            tentative_trunk.SetUnRegisterDocument(Document)

            tentative_trunk.setDocumentDefaults()

            Dim _section_placement As gPoint = CType(_placement_from_orientation(insert_box), gPoint)
            Dim _trunking_orientation As TrunkOrientation
            Dim _transformation As Matrix
            Dim _moved_placement As gPoint

            _moved_placement = _gp - _section_placement

            Dim trunk_orientation As TrunkOrientation = TrunkingHelpers._orientation_to_trunk_orientation(Orientation)

            If _information_for_tentative_placement(trunks_available,
                                                    trunk_orientation,
                                                    _moved_placement,
                                                    _trunking_orientation,
                                                    _transformation,
                                                    New Func(Of TrunkOrientation,
                                                             TrunkOrientation,
                                                             Matrix,
                                                             Matrix)(AddressOf _section_matrix_from_system_orientation),
                                                    Internal.ECSMatrix()) Then

                _tentative_trunk = tentative_trunk
                _tentative_trunk_orientation = _trunking_orientation
                _tentative_trunk_transformation = Internal.ECSMatrix() * _transformation
                _tentative_placement_pending = True

                Document.ActiveLayOut().Entities.AddItem(tentative_trunk)

                ' Resizing happens before Transformby so the size is set in the section's own
                ' coordinates. The origin offset is added last, in drawing coordinates.
                tentative_trunk._resize(7.0)

                tentative_trunk.Transformby(_tentative_trunk_transformation)

                _tentative_trunk.Origin += _get_offset_for_placement(insert_box, tentative_trunk, trunk_orientation, _trunking_orientation)

            Else
                _tentative_placement_pending = False
            End If

        End Sub


        Public Sub _place_trunk_tentatively(_gp As gPoint) Implements BusBarTrunkingSystemOM._place_trunk_tentatively
            ' A dependents group means an existing section is being moved, not a new preview
            ' entity.
            If _tentative_trunk_dependents IsNot Nothing Then
                'Special case. Should undo is performed within the specific routine.
                _place_existing_trunk_tentatively(_gp)
                Return
            End If

            _place_new_trunk_tentatively(_gp)
        End Sub


        Public Overridable Sub _place_trunk(_trunk As BusBarTrunkingSectionOM) Implements BusBarTrunkingSystemOM._place_trunk
            _perform_layout()
        End Sub


        Public Overridable Sub _place_trunks() Implements BusBarTrunkingSystemOM._place_trunks
            _perform_layout()
        End Sub


        ''' <summary>
        ''' Returns the midpoint of the box edge that the trunk leaves from, for example the bottom
        ''' edge for BottomToTop. Other values return Nothing.
        ''' </summary>
        Protected Function _anchor_from_section(_box As Box, _orientation As TrunkOrientation) As Object
            Select Case _orientation
                Case TrunkOrientation.BottomToTop
                    Return New gPoint(_box.midpoint.x, _box.min.y, 0.0)

                Case TrunkOrientation.TopToBottom
                    Return New gPoint(_box.midpoint.x, _box.max.y, 0.0)

                Case TrunkOrientation.LeftToRight
                    Return New gPoint(_box.min.x, _box.midpoint.y, 0.0)

                Case TrunkOrientation.RightToLeft
                    Return New gPoint(_box.max.x, _box.midpoint.y, 0.0)

            End Select
        End Function


        ''' <summary>
        ''' Returns the midpoint of the insert-box side facing the system orientation. An
        ''' orientation type other than the four listed returns Nothing.
        ''' </summary>
        Protected Function _placement_from_orientation(_box As Box) As Object
            Select Case Orientation.GetType()
                Case GetType(Algo.Bottom)
                    Return New gPoint(_box.midpoint.x, _box.min.y, 0.0)

                Case GetType(Algo.Top)
                    Return New gPoint(_box.midpoint.x, _box.max.y, 0.0)

                Case GetType(Algo.Right)
                    Return New gPoint(_box.max.x, _box.midpoint.y)

                Case GetType(Algo.Left)
                    Return New gPoint(_box.min.x, _box.midpoint.y)

            End Select
        End Function


        ''' <summary>
        ''' Returns the point on the insert box where a section with the given direction attaches.
        ''' For example, Algo.Bottom with LeftToRight gives the bottom-right corner (max.x, min.y).
        ''' The combinations left out are exactly the directions removed by
        ''' _trunks_available_from_orientation, and they return Nothing.
        ''' </summary>
        Protected Function _final_placement_from_orientation(_box As Box, _section_orientation As TrunkOrientation) As Object

            Select Case Orientation.GetType()
                Case GetType(Algo.Bottom)
                    If _section_orientation = TrunkOrientation.TopToBottom Then
                        Return New gPoint(_box.midpoint.x, _box.min.y, 0.0)

                    ElseIf _section_orientation = TrunkOrientation.LeftToRight Then
                        Return New gPoint(_box.max.x, _box.min.y, 0.0)

                    ElseIf _section_orientation = TrunkOrientation.RightToLeft Then
                        Return New gPoint(_box.min.x, _box.min.y, 0.0)

                    End If

                Case GetType(Algo.Top)

                    If _section_orientation = TrunkOrientation.BottomToTop Then
                        Return New gPoint(_box.midpoint.x, _box.max.y, 0.0)

                    ElseIf _section_orientation = TrunkOrientation.LeftToRight Then
                        Return New gPoint(_box.max.x, _box.max.y, 0.0)

                    ElseIf _section_orientation = TrunkOrientation.RightToLeft Then
                        Return New gPoint(_box.min.x, _box.max.y, 0.0)

                    End If

                Case GetType(Algo.Right)

                    If _section_orientation = TrunkOrientation.LeftToRight Then
                        Return New gPoint(_box.max.x, _box.midpoint.y)

                    ElseIf _section_orientation = TrunkOrientation.BottomToTop Then
                        Return New gPoint(_box.max.x, _box.max.y)

                    ElseIf _section_orientation = TrunkOrientation.TopToBottom Then
                        Return New gPoint(_box.max.x, _box.min.y)

                    End If

                Case GetType(Algo.Left)

                    If _section_orientation = TrunkOrientation.RightToLeft Then
                        Return New gPoint(_box.min.x, _box.midpoint.y)

                    ElseIf _section_orientation = TrunkOrientation.BottomToTop Then
                        Return New gPoint(_box.min.x, _box.max.y)

                    ElseIf _section_orientation = TrunkOrientation.TopToBottom Then
                        Return New gPoint(_box.min.x, _box.min.y)

                    End If

            End Select
        End Function


        Protected Sub _perform_layout()
            ' With no atoms, nothing is positioned and _after_modification is not called.
            If Atoms.Length > 0 Then
                _check_undo()

                Dim _section_box As Box
                Dim _section_orientation As TrunkOrientation
                Dim _section_width As Double
                Dim _section_placement As Object
                Dim _displacement As gPoint
                Dim _item As BusBarTrunkingSectionOM
                Dim _iterator1 As UInteger


                'Get the 0 index section. Uses in later layout calculations.
                _section_box = Internal._insert_box
                _section_width = _section_box.Width

                'Get the corresponding section placement point depending on the system orientation.
                _section_placement = _placement_from_orientation(_section_box)

                _item = TryCast(Atoms(0), BusBarTrunkingSectionOM)

                Dim _section As CircuitOM = CType(_item, CircuitOM)

                _section_orientation = _orientation_to_trunk_orientation()

                If _item IsNot Nothing Then
                    _displacement = _get_offset_for_placement(_section_box, _section.Internal, _section_orientation, _item.TrunkOrientation)

                    ' The same offset is added to the position and stored as the section's
                    ' displacement, so both must stay in step.
                    _section(False) += _displacement
                    _section.Displacement(False) = _displacement

                    _section.Update()

                End If


                'Iterate sections in powers of two. Trunking pieces are normally in binary numbers acording to 
                ' the existing examples. 1 + 1 + 2 + 4 + 8 + 16...etc.
                'This means unique layout of one by one 2^_iterator1 indexed points starting from 1. Indexes 0 and 1 
                ' are treated both together and separately.
                _iterator1 = _number()

                ' Besides atom 0, at most two more atoms are positioned: the one at _number() and
                ' the one at twice that index. For example, a value of 4 places atoms 0, 4 and 8.
                ' The second is reached only if the first is a busbar section.
                If _iterator1 < Atoms.Length Then
                    _item = TryCast(Atoms(_iterator1), BusBarTrunkingSectionOM)

                    Dim _section1 As CircuitOM = CType(_item, CircuitOM)

                    If _item IsNot Nothing Then
                        _displacement = _get_offset_for_placement(_section_box, _section1.Internal, _section_orientation, _item.TrunkOrientation)

                        _section1(False) += _displacement
                        _section1.Displacement(False) = _displacement

                        _section1.Update()

                        ' Doubling the index follows the power-of-two section numbering described
                        ' above.
                        _iterator1 += _iterator1

                        If _iterator1 < Atoms.Length Then
                            _item = TryCast(Atoms(_iterator1), BusBarTrunkingSectionOM)

                            Dim _section2 As CircuitOM = CType(_item, CircuitOM)

                            If _item IsNot Nothing Then
                                _displacement = _get_offset_for_placement(_section_box, _section2.Internal, _section_orientation, _item.TrunkOrientation)

                                _section2(False) += _displacement
                                _section2.Displacement(False) = _displacement

                                _section2.Update()

                            End If
                        End If
                    End If
                End If

                _after_modification()

            End If

        End Sub


        ''' <summary>
        ''' Every layout entry point ignores its arguments and runs the same full section layout.
        ''' </summary>
        Public Overrides Sub Layout(ByVal _side As FeederSide,
                                    Optional ByVal _final_circuits As Boolean = True)
            _perform_layout()
        End Sub

        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
            _perform_layout()
        End Sub

        Public Overrides Sub _SendForLayout(ByVal where As CircuitOM)
            _perform_layout()
        End Sub

        Public Overrides Sub _SendForLayout(ByVal where As CircuitOM, ByVal index As UInteger)
            _perform_layout()
        End Sub

        Public Overrides Sub _SendForInitialLayout(ByVal where As CircuitOM, index As UInteger)
            _perform_layout()
        End Sub


        Public Overrides Sub _SendForInitialLayout(where As CircuitOM)
            _perform_layout()
        End Sub


        Public Overrides Sub DrawConductor(Who As CircuitOM)
        End Sub


        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
        End Sub


        ''' <summary>
        ''' Draws the inner conductors of a cable depending on the number and activity of the connected cores.
        ''' </summary>
        ''' <param name="who">The visual object that contains the inner conductors.</param>
        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
        End Sub


        Public Overrides Sub _handle_cpd(node As ElectricalOMCommon.element, index As UInteger)
        End Sub

        Public Overrides Sub _handle_rcd(node As ElectricalOMCommon.element, index As UInteger)
        End Sub


        ''' <summary>
        ''' Handles the circuit added event raised from the attached container
        ''' </summary>
        Public Overrides Sub CircuitAddedHandler(ByVal u As UInteger, ByVal obj As CircuitOM, ByVal _container As Groups.BasicContainer(Of CircuitOM))
        End Sub


        Public Overrides Sub ResetConnectionsHandler(ByVal u As UInteger, ByVal obj As Primitives.CircuitOM, ByVal _container As Groups.BasicContainer(Of Primitives.CircuitOM))
            'Do nothing
        End Sub


        Protected Overrides Sub _ReorientateDependent(Who As CircuitOM, index As UInteger)
        End Sub


        Protected Overrides Sub _standard_regrow_post_op_one()
            _for_reset = Nothing
        End Sub

        Protected Overrides Sub _standard_regrow_post_op_two()
        End Sub


        ''' <summary>
        ''' Invokes _apply_alternate_label for internal vdfeeder useful for alternate labeling.
        ''' </summary>
        Public Overridable Sub _apply_alternate_label(_label As String)
            _check_undo()
            Internal._apply_alternate_label(_label)
        End Sub

        ''' <summary>
        ''' Calculations used only when tentative placement is invoked.
        ''' </summary>
        Protected Sub _apply_default_section_settings(_db As DistributionBoard)

            _db.BusBarTrunkingSection = True

            _db.isSwitchboard = True


            'Special settings for AutoCAD App schematic determination.
            _db._StandardForCable = "BTS"
            _db.cable = 30
            _db.cable_code = "BUSBAR"
            _db.CableActualCode = "BUSBAR"

            _db.install_method_code = "999/2/3"
            _db.install_method = 999

            _db._CableSymbolization = "BTS 25A"
            _db._CableShortDiscription = "Busbar Trunking System"
            _db.IsBusbar = True

            _db.length = 3.0
            _db.ways_value = 2
        End Sub

        ''' <summary>
        ''' Create a new treenode to satisfy the need for section tenative for placement set by _place_trunk_tentative().
        ''' </summary>
        Public Function _prepare_new_section_node() As DistributionBoard
            Dim _db0 As New DistributionBoard

            ' A new section copies the first child when that child is already a busbar section.
            ' Otherwise it is built from the parent's settings.
            If TreeNode.Nodes.Count > 0 AndAlso TypeOf TreeNode.Nodes(0) Is DistributionBoard AndAlso CType(TreeNode.Nodes(0), DistributionBoard).BusBarTrunkingSection Then
                _db0._mirror(CType(TreeNode.Nodes(0), DistributionBoard))
                Return _db0
            End If

            Dim _db1 As DistributionBoard = TreeNode

            'Starting of repetitive code similar to the one found in database.init_switchboard()

            _db0.isSwitchboard = True

            _db0.VoltDropSetting = 1

            _db0.BusbarSectionDivLocal = True

            _db0.BusBarTrunkingSection = True

            _db0.useCPD = False

            _db0.use_isolating_switch = False

            _ActiveMain().init_switchboard(_db0)

            ' A parent with an inverter never gives a DC section. For example, DC = True and
            ' _TransformerInverter = True give False.
            _db0.DC = Not _db1._TransformerInverter AndAlso (_db1.DC Or _db1._TransformerDC)
            _db0.CTE = _db1.CTE OrElse _db1._TransformerCTE

            ' The settings are cloned so the section does not share the parent's PremisesSettings
            ' instance.
            _db0.PremisesSettings = _db1.PremisesSettings.Clone()

            _db0.type = _db1.type

            ' Applied last, so these defaults override any of the same fields set by
            ' init_switchboard.
            _apply_default_section_settings(_db0)

            Return _db0
        End Function


        Public Overrides Sub _AddNode(node As TreeNode)
            If Not Copying Then
                Dim _node As DistributionBoard = TryCast(node, DistributionBoard)
                ' The Tag must be a busbar section or Nothing, otherwise the conversion throws.
                ' Only Nothing skips the block.
                Dim _item_section As BusBarTrunkingSectionOM = CType(node.Tag, BusBarTrunkingSectionOM)

                If _item_section IsNot Nothing Then
                    Dim _section As CircuitOM = CType(_item_section, CircuitOM)

                    ' The section is added without layout so that one Layout call positions all
                    ' sections after the length display is set.
                    _AddNoLayout(_section)

                    ' A failure while setting the length display is ignored so the section is
                    ' still laid out and labelled.
                    Try
                        _node._ShowLength = GlobalData.Options_DefaultShowLength
                        _node._refresh_diagram_for_section_length()

                    Catch ex As Exception

                    End Try

                    Layout()

                    ' Copied sections keep their existing labels. Only other sections get a new
                    ' number.
                    If Not CType(_item_section, CircuitOM).Copy Then
                        _label_section(_item_section)
                    End If

                    _post_add_calculations(node)

                End If
            Else
                MyBase._AddNode(node)
            End If
        End Sub


        Protected Function _section_string(_index As UInt32) As String
            Return "Section " & _index.ToString()
        End Function


        ''' <summary>
        ''' Numbers run from 1 in list order. A Nothing entry stops the loop, so later sections keep
        ''' their old labels.
        ''' </summary>
        Public Sub _label_downstream_sections()
            Dim _sections As List(Of BusBarTrunkingSectionOM) = _obtain_downstream_sections()
            Dim _item_section As BusBarTrunkingSectionOM

            For _iterator As Integer = 0 To _sections.Count - 1
                _item_section = _sections(_iterator)

                If _item_section Is Nothing Then
                    Exit For
                End If

                _item_section._apply_section_label(_section_string(_iterator + 1))

            Next
        End Sub

        ''' <summary>
        ''' Returns the highest "Section N" number among sections outside the new section's
        ''' downstream chain, with the new section itself excluded too. No match gives 0. For
        ''' example, "Section 2" and "Section 5" give 5. The regex is not anchored, so the first
        ''' digit run after "Section " anywhere in Description counts. A digit run beyond the
        ''' Integer range makes CInt throw.
        ''' </summary>
        Public Function _find_max_label_excluding_sections(_sections As List(Of BusBarTrunkingSectionOM),
                                                           _new_section As GroupOM) As Integer
            Dim _max As Integer = 0
            Dim _max_init As Boolean = True

            Dim _downstream_sections As List(Of BusBarTrunkingSectionOM) = _new_section._obtain_downstream_sections()

            _downstream_sections.Add(_new_section)

            Dim _r As New Regex("Section ([0-9]+)")

            For Each _section As CircuitOM In _sections.Where(Function(_temporary_section As BusBarTrunkingSectionOM) Not _downstream_sections.Contains(_temporary_section))
                Dim _text As String = CType(_section.TreeNode, DistributionBoard).Description
                Dim _match As Match = _r.Match(_text)

                If _match.Success Then
                    Dim _number As String = _match.Groups.Item(1).Value

                    If _max < CInt(_number) OrElse _max_init Then
                        _max = CInt(_number)
                        _max_init = False
                    End If
                End If
            Next

            Return _max
        End Function


        Public Function _sections_have_label(_index As UInt32, _sections As List(Of BusBarTrunkingSectionOM)) As Boolean
            Dim _item_section As BusBarTrunkingSectionOM

            For Each _item_section In _sections
                If CType((CType(_item_section, CircuitOM)).TreeNode, DistributionBoard).Description.CompareTo(_section_string(_index)) = 0 Then
                    Return True
                End If
            Next

            Return False
        End Function


        ''' <summary>
        ''' Returns the first number from 1 to the count with no exactly matching description. For
        ''' example, labels 1, 2 and 4 on three sections give 3. If all numbers are used, the count
        ''' is returned, and an empty list gives 0.
        ''' </summary>
        Public Function _iterate_sections_for_label(_sections As List(Of BusBarTrunkingSectionOM)) As Integer
            Dim _section_count As Integer = _sections.Count

            For _index As Integer = 1 To _section_count
                If Not _sections_have_label(_index, _sections) Then
                    Return _index
                End If
            Next

            Return _section_count
        End Function


        Public Sub _label_section(_new_section As BusBarTrunkingSectionOM)
            _label_section_below(_new_section, _find_max_label_excluding_sections(_obtain_downstream_sections(), _new_section))
        End Sub


    End Class

End Namespace
