Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts

    <Serializable()>
    Partial Public Class BusBarTrunkingSystem(Of SourceType As {Class, New, FeederOM},
                             ContainerType As {New, BasicContainer(Of CircuitOM)}
                                )
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements ISerializable, TrunkingLayout, BusBarTrunkingSystemOM

        Protected ReadOnly Property TrunkOrientationDefault As TrunkOrientation
            Get
                Return TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)
            End Get
        End Property

        ''' <summary>
        ''' Forwards this layout's own orientation as the relative direction, whatever direction is given.
        ''' </summary>
        Public Overrides Sub LayoutDependentReceiver(ByVal _r As Algo.Relative)
            ' The given direction is ignored, so dependents always follow this layout's own
            ' orientation.
            MyBase.LayoutDependentReceiver(Me.Orientation)
        End Sub

        ''' <summary>
        ''' Top and Bottom map to left, and Left and Right map to bottom. Any other orientation type
        ''' returns Nothing.
        ''' </summary>
        Protected Overridable Function _alt_bus_bar_orientation_from_orientation() As Algo.Relative
            Select Case Me.Orientation.GetType()
                Case GetType(Algo.Bottom)
                    Return Algo._left
                Case GetType(Algo.Top)
                    Return Algo._left
                Case GetType(Algo.Left)
                    Return Algo._bottom
                Case GetType(Algo.Right)
                    Return Algo._bottom
            End Select
        End Function

        ''' <summary>
        ''' Serializes this layout.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal cp As BusBarTrunkingSystem(Of SourceType, ContainerType))
            MyBase.New(cp)
        End Sub

        Public Sub New(ByVal cp As BusBarTrunkingSystem(Of SourceType, ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#Region "Cloning"

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New BusBarTrunkingSystem(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New BusBarTrunkingSystem(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function

#End Region

#Region "Layout"

        ''' <summary>
        ''' Starts from all four directions and removes only the one opposing this layout's
        ''' orientation.
        ''' </summary>
        Public Function _trunks_available_from_orientation() As List(Of TrunkOrientation) Implements TrunkingOM._trunks_available_from_orientation

            Dim returnList = New List(Of TrunkOrientation)
            returnList.Add(TrunkOrientation.LeftToRight)
            returnList.Add(TrunkOrientation.RightToLeft)
            returnList.Add(TrunkOrientation.BottomToTop)
            returnList.Add(TrunkOrientation.TopToBottom)

            ' The orientation that runs against this layout's direction is never offered. For
            ' example, a Right layout drops RightToLeft. The same pairs get no case in
            ' _final_placement_from_orientation.
            Select Case Me.Orientation.GetType()
                Case GetType(Algo.Right)
                    returnList.Remove(TrunkOrientation.RightToLeft)
                Case GetType(Algo.Left)
                    returnList.Remove(TrunkOrientation.LeftToRight)
                Case GetType(Algo.Top)
                    returnList.Remove(TrunkOrientation.TopToBottom)
                Case GetType(Algo.Bottom)
                    returnList.Remove(TrunkOrientation.BottomToTop)
            End Select

            Return returnList

        End Function

        Public Overrides Sub _add_conductors_below(ByVal _box As Box)
        End Sub

        ''' <summary>
        ''' Unlike _trunks_available_from_orientation, this list also excludes orientations that
        ''' existing sections already use.
        ''' </summary>
        Protected Function _trunks_available() As List(Of TrunkOrientation)

            Dim retList As List(Of TrunkOrientation) = _trunks_available_from_orientation()
            Dim numberTrunks As UInteger
            If (_single_ph()) Then numberTrunks = 1 Else numberTrunks = 3
            ' Only every first atom of a group is inspected: the step is 1 for single phase and 3
            ' otherwise. For example, six atoms in three phase means only indices 0 and 3 are
            ' read.
            For i = 0 To Me.Atoms.Length - 1 Step numberTrunks
                Dim trunk = TryCast(Me.Atoms(i), BusBarTrunkingSectionOM)
                If (Not trunk Is Nothing) Then
                    Dim sectionOrientation = trunk.TrunkOrientation
                    ' Each orientation already used by an existing section is dropped, so a new
                    ' section is only offered the directions that are still free.
                    retList.RemoveAll(Function(_rel) _rel = sectionOrientation)
                End If
            Next

            Return retList

        End Function

        Private Function _trunks_available_2() As List(Of TrunkOrientation) Implements TrunkingOM._trunks_available

            Return Me._trunks_available()

        End Function


#Region "Layout: with pre-defined layout"

        ''' <summary>
        ''' Returns the first atom only when it is a trunking section, and Nothing otherwise,
        ''' including when there are no atoms.
        ''' </summary>
        Protected Function _existing_section() As BusBarTrunkingSectionOM
            If Me.Atoms.Length > 0 Then
                Dim trunk = TryCast(Me.Atoms(0), BusBarTrunkingSectionOM)
                If Not trunk Is Nothing Then Return trunk
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Either the dependents group or the single preview entity is removed, never both. The
        ''' pending flag is cleared so that finalizing cannot use a stale preview.
        ''' </summary>
        Public Sub _remove_tentative_trunking_section()
            If Not _tentative_trunk Is Nothing Then
                If Not _tentative_trunk_dependents Is Nothing Then
                    _remove_figures_to_document(_tentative_trunk_dependents, Me.Document)
                    _tentative_trunk_dependents = Nothing
                Else
                    Me.Document.ActiveLayOut.Entities.RemoveItem(_tentative_trunk)
                End If
                _tentative_trunk = Nothing
                _tentative_placement_pending = False
            End If
        End Sub

        Public Sub _finalize_extension(Optional ByVal _section As CircuitOM = Nothing) Implements BusBarTrunkingSystemOM._finalize_extension

            ' The flag is read before the preview is removed, because
            ' _remove_tentative_trunking_section resets it to False and the check below would then
            ' always fail.
            Dim placementPending = _tentative_placement_pending
            _remove_tentative_trunking_section()

            If placementPending Then

                Dim tentativeSection As CircuitOM
                Dim addedNode As db
                Dim addedSectionTransform As Matrix
                Dim addedSection As BusBarTrunkingSectionOM

                If (_section Is Nothing) Then
                    tentativeSection = _create_section()
                    addedSectionTransform = Matrix.Identity.Clone()
                    addedNode = Me._prepare_new_section_node()
                    _join_section_with_circuit(tentativeSection, addedNode)
                    tentativeSection.AddFigure()
                Else
                    addedNode = Me._obtain_root_container()._schematics_control._copy_treenode(_section.TreeNode)
                    tentativeSection = addedNode.Tag
                    addedSectionTransform = tentativeSection.Internal.ECSMatrix.GetInvertion()
                End If

                addedSection = tentativeSection
                ' The new section's ECS is identity, so its transform is identity. A copied
                ' section starts from the inverse of its current ECS, which cancels its placement
                ' before the tentative transformation is applied.
                tentativeSection.Reorientate(addedSectionTransform * _tentative_trunk_transformation, True, True, True)
                addedSection.TrunkOrientation = _tentative_trunk_orientation
                ' Both orientations start equal. OriginalTrunkOrientation keeps the value the
                ' section was placed with.
                addedSection.OriginalTrunkOrientation = _tentative_trunk_orientation
                Me.TreeNode.Nodes.Add(addedNode)

            Else

                ' When no placement was pending, no section is added and the user only gets this
                ' message.
                MessageBox.Show("Trunking extension failed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        End Sub

        ''' <summary>
        ''' Picks the default free orientation for the layout's direction and returns its section
        ''' matrix. For any other orientation type it returns Nothing and leaves _trunk_orientation
        ''' as it is.
        ''' </summary>
        Protected Function _obtain_trunking_orientation_for_direct_insertion(ByRef _trunk_orientation As TrunkOrientation) As Matrix

            Select Case Me.Orientation.GetType()
                Case GetType(Algo.Right)
                    Dim _system_orientation As TrunkOrientation = TrunkOrientation.LeftToRight
                    _trunk_orientation = _default_trunking_orientation(_system_orientation, _trunks_available())
                    Return _section_matrix_from_system_orientation(_system_orientation, _trunk_orientation, Me.Internal.ECSMatrix)
                Case GetType(Algo.Left)
                    Dim _system_orientation As TrunkOrientation = TrunkOrientation.RightToLeft
                    _trunk_orientation = _default_trunking_orientation(_system_orientation, _trunks_available())
                    Return _section_matrix_from_system_orientation(_system_orientation, _trunk_orientation, Me.Internal.ECSMatrix)
                Case GetType(Algo.Top)
                    Dim _system_orientation As TrunkOrientation = TrunkOrientation.BottomToTop
                    _trunk_orientation = _default_trunking_orientation(_system_orientation, _trunks_available())
                    Return _section_matrix_from_system_orientation(_system_orientation, _trunk_orientation, Me.Internal.ECSMatrix)
                Case GetType(Algo.Bottom)
                    Dim _system_orientation As TrunkOrientation = TrunkOrientation.TopToBottom
                    _trunk_orientation = _default_trunking_orientation(_system_orientation, _trunks_available())
                    Return _section_matrix_from_system_orientation(_system_orientation, _trunk_orientation, Me.Internal.ECSMatrix)
            End Select

        End Function

        ''' <summary>
        ''' Adds a section straight away in the default free orientation, without a pending preview.
        ''' This differs from _finalize_extension, which needs a preview to be in place.
        ''' </summary>
        Public Sub _finalize_extension_alt(Optional ByVal _section As CircuitOM = Nothing, Optional ByRef created_section_treenode As db = Nothing) Implements BusBarTrunkingSystemOM._finalize_extension_alt

            Dim tentative_section As CircuitOM
            Dim trunk_addition_node As db
            Dim tentative_section_transform As Matrix
            Dim added_section As BusBarTrunkingSectionOM
            Dim tentative_section_orientation As TrunkOrientation

            If (_section Is Nothing) Then

                tentative_section = _create_section()

                tentative_section_transform = Matrix.Identity.Clone()

                trunk_addition_node = Me._prepare_new_section_node()

                _join_section_with_circuit(tentative_section, trunk_addition_node)

                tentative_section.AddFigure()

            Else

                trunk_addition_node = Me._obtain_root_container()._schematics_control._copy_treenode(_section.TreeNode)
                tentative_section = trunk_addition_node.Tag
                tentative_section_transform = tentative_section.Internal.ECSMatrix.GetInvertion()

            End If

            added_section = tentative_section

            ' The direct path has no preview. The section's own ECS is cancelled first, then the
            ' layout's ECS and the matrix for the default free orientation are applied.
            tentative_section.Reorientate(tentative_section_transform * Me.Internal.ECSMatrix * _obtain_trunking_orientation_for_direct_insertion(tentative_section_orientation), True, True, True)

            added_section.TrunkOrientation = tentative_section_orientation
            added_section.OriginalTrunkOrientation = tentative_section_orientation

            Me.TreeNode.Nodes.Add(trunk_addition_node)

            ' Gives the caller the node that was just added to this layout's tree.
            created_section_treenode = trunk_addition_node

        End Sub

#End Region

#End Region

#Region "Tentative trunking sections"

        Protected Function _orientation_to_trunk_orientation() As TrunkOrientation
            Return TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)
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

        Public Property TentativeTrunkDependents As vdGroup Implements BusBarTrunkingSystemOM.TentativeTrunkDependents
            Get
                Return _tentative_trunk_dependents
            End Get
            Set(value As vdGroup)
                _tentative_trunk_dependents = value
            End Set
        End Property

        Public Sub _place_existing_trunk_tentatively(ByVal _gp As gPoint) Implements BusBarTrunkingSystemOM._place_existing_trunk_tentatively

            ' The undo check runs before any document entity is changed.
            _check_undo()

            Dim _translation As gPoint
            Dim _figure_box As Box
            Dim _figure_placement As gPoint
            Dim _trunk_to_place = _tentative_trunk

            Dim _trunks_avail = _trunks_available() ' replaced for _trunks_available_from_orientation

            _figure_box = Me._insert_box
            Dim _transform As Matrix = New Matrix()
            _figure_placement = _placement_from_orientation(_figure_box)
            ' The translation is the pointer minus the anchor on the side of the insert box facing
            ' the layout. For example, a Right layout with box (0,0)-(10,4) anchors at (10,2), and
            ' a pointer at (15,2) gives (5,0).
            _translation = _gp - _figure_placement

            Dim _system_orientation As TrunkOrientation = TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)

            ' The dependents are taken off the document before evaluation. When no placement is
            ' found they stay off and nothing is pending.
            _remove_figures_to_document(_tentative_trunk_dependents, Me.Document)

            If _information_for_tentative_placement(_trunks_avail, _system_orientation, _translation, _tentative_trunk_orientation, _tentative_trunk_transformation, AddressOf _section_matrix_from_system_orientation, Me.Internal.ECSMatrix) Then

                ' The layout's ECS is put in front of the section matrix so that the preview
                ' follows the layout's own transform.
                _tentative_trunk_transformation = Me.Internal.ECSMatrix * _tentative_trunk_transformation

                _tentative_placement_pending = True

                _add_figures_to_document(_tentative_trunk_dependents, Me.Document)

                _set_waiting_cursor(_obtain_root_container()._schematics_control)

                ' The tentative trunk's current ECS is inverted before the new transformation is
                ' applied, so the dependents are moved relative to where the trunk currently sits.
                _transform_figures(_trunk_to_place.ECSMatrix.GetInvertion() * _tentative_trunk_transformation, _tentative_trunk_dependents)

                _reset_cursor(_obtain_root_container()._schematics_control)

                _move_figures(_get_offset_for_placement(_figure_box, _trunk_to_place, _system_orientation, _tentative_trunk_orientation), _tentative_trunk_dependents)

            Else

                _tentative_placement_pending = False

            End If

        End Sub

        ''' <summary>
        ''' Places the tentative section considering the given point with respect to the document.
        ''' </summary>
        Public Sub _place_new_trunk_tentatively(ByVal _gp As gPoint) Implements BusBarTrunkingSystemOM._place_new_trunk_tentatively

            _check_undo()

            Dim _translation As gPoint
            Dim _figure_box As Box
            Dim _trunk_to_place As VDFTypes.BusBarTrunkingSection
            Dim _figure_placement As gPoint

            Dim _trunks_avail = _trunks_available() ' replaced for _trunks_available_from_orientation

            _trunk_to_place = New VDFTypes.BusBarTrunkingSection()
            _figure_box = Me._insert_box

            Dim _transform As Matrix = New Matrix()

            ' Only one preview entity is kept in the document. The previous one is removed before
            ' a new one is built for this pointer position.
            If Not _tentative_trunk Is Nothing Then
                Me.Document.ActiveLayOut.Entities.RemoveItem(_tentative_trunk)
                _tentative_trunk = Nothing
                _tentative_trunk_transformation = Nothing
            End If

            ' The entity is tied to the document and given the document defaults before it is
            ' added.
            _trunk_to_place.SetUnRegisterDocument(Me.Document)
            _trunk_to_place.setDocumentDefaults()

            _figure_placement = _placement_from_orientation(_figure_box)
            _translation = _gp - _figure_placement

            Dim _system_orientation As TrunkOrientation = TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)

            If _information_for_tentative_placement(_trunks_avail, _system_orientation, _translation, _tentative_trunk_orientation, _tentative_trunk_transformation, AddressOf _section_matrix_from_system_orientation, Me.Internal.ECSMatrix) Then

                _tentative_trunk = _trunk_to_place
                _tentative_trunk_transformation = Me.Internal.ECSMatrix * _tentative_trunk_transformation
                _tentative_placement_pending = True

                Me.Document.ActiveLayOut.Entities.AddItem(_trunk_to_place)

                _trunk_to_place._resize(7)

                _trunk_to_place.Transformby(_tentative_trunk_transformation)

                ' The offset is computed from the trunk after it has been resized and transformed,
                ' so those two steps have to come first.
                _trunk_to_place.Origin += _get_offset_for_placement(_figure_box, _trunk_to_place, _system_orientation, _tentative_trunk_orientation)

            Else

                _tentative_placement_pending = False

            End If

        End Sub

        ''' <summary>
        ''' Based on the state of this layout, determines whether a tentative section is to be placed or not.
        ''' </summary>
        Public Sub _place_trunk_tentatively(ByVal _gp As gPoint) Implements BusBarTrunkingSystemOM._place_trunk_tentatively
            ' If a dependents group exists, it is moved as the preview. Otherwise a fresh section
            ' entity is built.
            If Not _tentative_trunk_dependents Is Nothing Then
                _place_existing_trunk_tentatively(_gp)
            Else
                _place_new_trunk_tentatively(_gp)
            End If
        End Sub

#End Region

#Region "Searching for trunks"

        Public Overridable Sub _place_trunk(ByVal _trunk As BusBarTrunkingSectionOM) Implements BusBarTrunkingSystemOM._place_trunk
            _perform_layout()
        End Sub

        Public Overridable Sub _place_trunks() Implements BusBarTrunkingSystemOM._place_trunks
            _perform_layout()
        End Sub

        ''' <summary>
        ''' Returns an anchor point given a box and a relative direction.
        ''' </summary>
        ''' <param name="_box">The box to obtain the anchor from.</param>
        ''' <param name="_orientation">The relative direction of interest.</param>
        ''' <returns>A <see cref="gPoint" /> corresponding to the requested anchor or <c>Nothing</c> if the given direction is not one of the four relative options available.</returns>
        Protected Function _anchor_from_section(ByVal _box As Box, ByVal _orientation As TrunkOrientation)

            ' Gives the entry point of a section on its box. For example, with box (0,0)-(10,4),
            ' TopToBottom gives (5,4) and LeftToRight gives (0,2).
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
                    Return Nothing
            End Select

        End Function

        ''' <summary>
        ''' Returns the midpoint of the box side facing the layout's orientation, or Nothing for any
        ''' other orientation type.
        ''' </summary>
        Protected Function _placement_from_orientation(ByVal _box As Box)
            Select Case Me.Orientation.GetType()
                Case GetType(Algo.Bottom)
                    Return New gPoint(_box.MidPoint.x, _box.Min.y, 0)
                Case GetType(Algo.Top)
                    Return New gPoint(_box.MidPoint.x, _box.Max.y, 0)
                Case GetType(Algo.Right)
                    Return New gPoint(_box.Max.x, _box.MidPoint.y)
                Case GetType(Algo.Left)
                    Return New gPoint(_box.Min.x, _box.MidPoint.y)
            End Select
        End Function

        ''' <summary>
        ''' Returns the box corner or side midpoint where a section of the given orientation
        ''' attaches. Any pair not listed returns Nothing.
        ''' </summary>
        Protected Function _final_placement_from_orientation(ByVal _box As Box, ByVal _section_orientation As TrunkOrientation)
            Select Case Me.Orientation.GetType()
                Case GetType(Algo.Bottom)
                    Select Case _section_orientation
                        Case TrunkOrientation.TopToBottom
                            Return New gPoint(_box.MidPoint.x, _box.Min.y, 0)
                        Case TrunkOrientation.LeftToRight
                            Return New gPoint(_box.Max.x, _box.Min.y, 0)
                        Case TrunkOrientation.RightToLeft
                            Return New gPoint(_box.Min.x, _box.Min.y, 0)
                    End Select
                Case GetType(Algo.Top)
                    Select Case _section_orientation
                        Case TrunkOrientation.BottomToTop
                            Return New gPoint(_box.MidPoint.x, _box.Max.y, 0)
                        Case TrunkOrientation.LeftToRight
                            Return New gPoint(_box.Max.x, _box.Max.y, 0)
                        Case TrunkOrientation.RightToLeft
                            Return New gPoint(_box.Min.x, _box.Max.y, 0)
                    End Select
                Case GetType(Algo.Right)
                    Select Case _section_orientation
                        Case TrunkOrientation.LeftToRight
                            Return New gPoint(_box.Max.x, _box.MidPoint.y)
                        Case TrunkOrientation.BottomToTop
                            Return New gPoint(_box.Max.x, _box.Max.y)
                        Case TrunkOrientation.TopToBottom
                            Return New gPoint(_box.Max.x, _box.Min.y)
                    End Select
                Case GetType(Algo.Left)
                    Select Case _section_orientation
                        Case TrunkOrientation.RightToLeft
                            Return New gPoint(_box.Min.x, _box.MidPoint.y)
                        Case TrunkOrientation.BottomToTop
                            Return New gPoint(_box.Min.x, _box.Max.y)
                        Case TrunkOrientation.TopToBottom
                            Return New gPoint(_box.Min.x, _box.Min.y)
                    End Select
            End Select
        End Function

        ''' <summary>
        ''' Positions the trunking sections of this layout.
        ''' </summary>
        Protected Sub _perform_layout()

            ' With no atoms there is nothing to position, and no undo step is recorded.
            If Me.Atoms.Length <= 0 Then Return

            _check_undo()

            Dim _box = Me._insert_box
            Dim _box_W = _box.Width
            Dim _number As UInteger
            Dim _placement = _placement_from_orientation(_box)
            Dim _existing_section = TryCast(Me.Atoms(0), BusBarTrunkingSectionOM)
            Dim _existing_section_as_circuit = TryCast(_existing_section, CircuitOM)
            Dim _system_orientation As TrunkOrientation = _orientation_to_trunk_orientation()
            Dim _translation As gPoint

            If (Not _existing_section Is Nothing) Then

                _translation = _get_offset_for_placement(_box, _existing_section_as_circuit.Internal, _system_orientation, _existing_section.TrunkOrientation)
                ' Update follows the displacement so that the figure reflects the new position.
                _existing_section_as_circuit.Displacement += _translation
                _existing_section_as_circuit.Update()

            End If

            _number = Me._number

            If (_number >= Me.Atoms.Length) Then Return

            ' The index comes from _number. Once it passes the end of Atoms, positioning stops.
            Dim _first_section = TryCast(Me.Atoms(_number), BusBarTrunkingSectionOM), _first_section_circuit = TryCast(_first_section, CircuitOM)

            If Not _first_section Is Nothing Then

                _translation = _get_offset_for_placement(_box, _first_section_circuit.Internal, _system_orientation, _first_section.TrunkOrientation)
                _first_section_circuit.Displacement += _translation
                _first_section_circuit.Update()

                _number += _number

                If (_number >= Me.Atoms.Length) Then Return

                Dim _second_section = TryCast(Me.Atoms(_number), BusBarTrunkingSectionOM), _second_section_circuit = TryCast(_second_section, CircuitOM)

                If Not _second_section Is Nothing Then

                    _translation = _get_offset_for_placement(_box, _second_section_circuit.Internal, _system_orientation, _second_section.TrunkOrientation)
                    _second_section_circuit.Displacement += _translation
                    _second_section_circuit.Update()

                End If
            End If

            _after_modification()

        End Sub

        Public Overrides Sub Layout(ByVal _side As VDFTypes.FeederSide, Optional ByVal _final_circuits As Boolean = True)
            _perform_layout()
        End Sub

        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
            _perform_layout()
        End Sub

#End Region

#Region "Module: Layer management"

        Public Overrides Sub _SendForLayout(ByVal where As PelmeRa.Primitives.CircuitOM)
            _perform_layout()
        End Sub

        Public Overrides Sub _SendForLayout(ByVal where As CircuitOM, ByVal index As UInteger)
            _perform_layout()
        End Sub

        Public Overrides Sub _SendForInitialLayout(ByVal where As CircuitOM, ByVal index As UInteger)
            _perform_layout()
        End Sub

        Public Overrides Sub _SendForInitialLayout(ByVal where As CircuitOM)
            _perform_layout()
        End Sub

        Public Overrides Sub DrawConductor(ByVal who As CircuitOM)
        End Sub

        Public Overrides Sub DrawConductorGroups(ByVal who As CircuitOM)
        End Sub

        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As CircuitOM)
        End Sub

        Public Overrides Sub _handle_cpd(ByVal node As element, ByVal index As UInteger)

        End Sub

        Public Overrides Sub _handle_rcd(node As element, ByVal index As System.UInt32)

        End Sub

        Public Overrides Sub CircuitAddedHandler(ByVal u As UInteger, _
                                        ByVal obj As CircuitOM, _
                                        ByVal _container As BasicContainer(Of CircuitOM))

        End Sub

        Public Overrides Sub ResetConnectionsHandler(ByVal u As UInteger, _
                                               ByVal obj As PelmeRa.Primitives.CircuitOM, _
                                                     ByVal _container As BasicContainer(Of CircuitOM))
        End Sub

        Protected Overrides Sub _ReorientateDependent(who As PelmeRa.Primitives.CircuitOM, index As UInteger)
        End Sub

#End Region

#Region "Standard regrow"

        Protected Overrides Sub _standard_regrow_post_op_one()
            ' The reset reference is cleared after the first regrow step.
            _for_reset = Nothing
        End Sub

        Protected Overrides Sub _standard_regrow_post_op_two()
        End Sub

#End Region

#Region "Labelling"

        Public Overridable Sub _apply_alternate_label(ByVal _label As String) Implements BusBarTrunkingSystemOM._apply_alternate_label
            ' The undo check comes before the label is changed, so the change can be undone.
            _check_undo()
            Internal._apply_alternate_label(_label)
        End Sub

#End Region

#Region "Module: Addition of trunking sections"

        ''' <summary>
        ''' These are the cable values every new trunking section node starts with when there is no
        ''' earlier section to mirror.
        ''' </summary>
        Protected Sub _apply_default_section_settings(ByVal _db As db)

            _db.BusBarTrunkingSection = True

            _db.isSwitchboard = True ' only for simplicity of connections, even though the treenode supports non-switchboards

            _db._StandardForCable = "BTS"
            _db.cable = 30
            _db.cable_code = "BUSBAR"
            _db.CableActualCode = "BUSBAR" ' true code for database

            _db.install_method_code = "999/2/3"
            _db.install_method = 999

            _db._CableSymbolization = "BTS 25A"
            _db._CableShortDiscription = "Busbar Trunking System"

            _db.IsBusbar = True

            _db.length = 3
            _db.ways_value = 2    ' necessary for now

        End Sub

        ''' <summary>
        ''' Returns the node that will be inserted in the <c>TreeNode</c> that will represent the sub-"switchboard" formed by a complete trunking section.
        ''' </summary>
        Public Function _prepare_new_section_node() As db
            Dim _newTrunkSection As New db()
            ' If the first child is already a trunking section node, the new node mirrors it so
            ' that sections stay alike. Otherwise the defaults below are built.
            If Me.TreeNode.Nodes.Count > 0 AndAlso TypeOf Me.TreeNode.Nodes(0) Is db AndAlso (DirectCast(Me.TreeNode.Nodes(0), db).BusBarTrunkingSection) Then
                _newTrunkSection._mirror(DirectCast(Me.TreeNode.Nodes(0), db))
            Else
                Dim _parentTreeNode = CType(Me.TreeNode, db)
                _newTrunkSection.isSwitchboard = True
                _newTrunkSection.BusBarTrunkingSection = True
                _newTrunkSection.useCPD = False
                _newTrunkSection.use_isolating_switch = False
                _ActiveMain().init_switchboard(_newTrunkSection)
                _newTrunkSection.type = _parentTreeNode.type ' not the type, otherwise the node is represented by its type, which when it comes to BTS, aren't considered circuits. Switchboard if you like.
                ' The defaults are applied after init_switchboard, so they overwrite any of the
                ' same fields it sets.
                _apply_default_section_settings(_newTrunkSection)
            End If
            Return _newTrunkSection
        End Function

        Public Overrides Sub _AddNode(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            If (Not Copying) Then
                Dim _newTrunkSectionNode As db = TryCast(node, db)
                ' DirectCast throws if the tag is not a trunking section. If the node is not a db,
                ' the access inside the Try fails and the exception is caught and ignored.
                Dim _nodeElmt As BusBarTrunkingSectionOM = DirectCast(node.Tag, BusBarTrunkingSectionOM), _nodeElmt2 As CircuitOM = _nodeElmt
                Me._AddNoLayout(_nodeElmt)
                Try
                    _newTrunkSectionNode._ShowLength = Options_DefaultShowLength
                    _newTrunkSectionNode._refresh_diagram_for_section_length()
                Catch ex As Exception

                End Try
                ' The section is added without layout and laid out once here, after its length
                ' display has been set.
                Me.Layout()

                ' Copied sections keep their existing label. Only new ones are numbered.
                If (Not _nodeElmt.Copy) Then
                    Me._label_section(_nodeElmt)
                End If
                _post_add_calculations(node)
            Else
                ' While copying, the base class handles the node and no labelling is done.
                MyBase._AddNode(node)
            End If
        End Sub

#End Region

#Region "Module: Labeling of trunking sections"

        Protected Function _section_string(ByVal _index As UInteger) As String
            ' For example, index 3 gives "Section 3". The regex in
            ' _find_max_label_excluding_sections depends on this exact format.
            Return "Section " & _index.ToString()
        End Function

        Public Sub _label_downstream_sections() Implements BusBarTrunkingSystemOM._label_downstream_sections
            Dim updatedSectionList = _obtain_downstream_sections()
            ' Numbering follows list order starting at 1, so reordering the downstream list
            ' renumbers the sections.
            For i As Integer = 0 To updatedSectionList.Count - 1
                Dim _downstream_section As BusBarTrunkingSectionOM = updatedSectionList(i)
                ' Labelling stops at the first entry that is not a section. Sections after it keep
                ' their previous labels.
                If (_downstream_section Is Nothing) Then Exit For
                _downstream_section._apply_section_label(Me._section_string(CUInt(i + 1)))
            Next
        End Sub

        ''' <summary>
        ''' Finds the highest "Section N" number among sections other than the new one and those
        ''' downstream of it. For example, "Section 2" and "Section 5" give 5. The result is 0 when
        ''' no description matches.
        ''' </summary>
        Public Function _find_max_label_excluding_sections(ByVal _sections As List(Of BusBarTrunkingSectionOM), ByVal _new_section As GroupOM) As Integer
            Dim retValue As Integer = 0
            Dim readyToTake As Boolean = True
            Dim _sectionsToExclude As List(Of BusBarTrunkingSectionOM) = _new_section._obtain_downstream_sections()
            _sectionsToExclude.Add(_new_section)
            ' The pattern is not anchored, so the number is taken from anywhere in the
            ' description, for example 12 from "Section 12 A".
            Dim _reg = New Regex("Section ([0-9]+)")

            For Each _section In _sections.Where(Function(_temporary_section) Not _sectionsToExclude.Contains(_temporary_section))
                Dim db = DirectCast(_section.TreeNode, db)
                Dim _match = _reg.Match(db.Description)

                If _match.Success Then
                    Dim result As String = _match.Groups(1).Value
                    If (retValue < result) Or readyToTake Then
                        retValue = result
                        ' The first match is taken unconditionally. Later matches only replace it
                        ' when they compare as larger.
                        readyToTake = False
                    End If
                End If
            Next

            Return retValue
        End Function

        Public Function _sections_have_label(ByVal _index As UInteger, ByVal _sections As List(Of BusBarTrunkingSectionOM)) As Boolean

            For Each _section As CircuitOM In _sections
                Dim db = DirectCast(_section.TreeNode, db)
                ' A match requires the whole description to equal the generated label. "Section 2
                ' A" does not match index 2.
                If db.Description.CompareTo(Me._section_string(_index)) = 0 Then Return True
            Next

            Return False

        End Function

        ''' <summary>
        ''' Returns the lowest number from 1 to Count that no section uses. For example, with two
        ''' sections labelled "Section 1" and "Section 3", it returns 2. When 1 to Count are all
        ''' taken, it returns Count itself.
        ''' </summary>
        Public Function _iterate_sections_for_label(ByVal _sections As List(Of BusBarTrunkingSectionOM)) As Integer

            Dim upperBound As Integer = _sections.Count

            For i As Integer = 1 To upperBound
                If Not Me._sections_have_label(i, _sections) Then Return i
            Next

            Return upperBound

        End Function

        Public Sub _label_section(ByVal _new_section As BusBarTrunkingSectionOM)
            ' The new section is labelled relative to the highest number already used outside
            ' itself and its downstream sections.
            _label_section_below(_new_section, _find_max_label_excluding_sections(_obtain_downstream_sections(), _new_section))
        End Sub

#End Region

    End Class

End Namespace
