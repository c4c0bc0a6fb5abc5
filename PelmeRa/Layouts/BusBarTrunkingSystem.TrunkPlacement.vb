' Places bus bar trunking sections around a system and lays them out according to the side the
' system faces. Interactive placement goes through _place_trunk_tentatively, which reuses an
' existing dependents group or takes the new-trunk path. The existing-trunk path asks
' _trunks_available which orientations remain free, gets an orientation and transformation from
' _information_for_tentative_placement, stores them in the _tentative_* fields, and re-adds,
' transforms and moves the dependent figures. _remove_tentative_trunking_section clears that
' state. Final positioning goes through _perform_layout, which every layout and placement entry
' point here calls.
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
    
    Partial Public Class BusBarTrunkingSystem(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements ISerializable
        Implements TrunkingLayout
        Implements BusBarTrunkingSystemOM

        ''' <summary>
        ''' Orientation chosen by the last successful tentative placement.
        ''' </summary>
        Private _tentative_trunk_orientation As TrunkOrientation
        ''' <summary>
        ''' Section being placed interactively; Nothing means no tentative placement is active, and
        ''' removal always resets it to Nothing.
        ''' </summary>
        Private _tentative_trunk As BusBarTrunkingSection
        ''' <summary>
        ''' Product of the system's ECS matrix and the trunk transformation from the last successful
        ''' tentative placement.
        ''' </summary>
        Private _tentative_trunk_transformation As Matrix
        ''' <summary>
        ''' Figures that move with the tentative trunk. When present, the whole group is removed
        ''' from and re-added to the document as a unit.
        ''' </summary>
        Private _tentative_trunk_dependents As vdGroup
        ''' <summary>
        ''' True only after a tentative placement succeeds; cleared when the placement fails or the
        ''' tentative section is removed.
        ''' </summary>
        Private _tentative_placement_pending As Boolean

        ''' <summary>
        ''' Picks the alternate bus bar side from the runtime type of Orientation: systems facing
        ''' Bottom or Top get _left, and systems facing Left or Right get _bottom.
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
#Region "BusBarTrunkingSytem"

#End Region


        ''' <summary>
        ''' Overridden as a no-op, so the box is ignored and no conductors are added below this
        ''' system.
        ''' </summary>
        Public Overrides Sub _add_conductors_below(_box As Box)
            Return
        End Sub

        ''' <summary>
        ''' Starts from the orientations allowed for the system's side and removes each one already
        ''' used by a section. Single-phase systems check every atom. Other systems check every
        ''' third atom, so seven atoms are checked at indices 0, 3 and 6. Atoms that are not
        ''' trunking sections are skipped.
        ''' </summary>
        Protected Function _trunks_available() As List(Of TrunkOrientation) Implements TrunkingOM._trunks_available
            Dim _found_orientation As TrunkOrientation
            Dim _step As UInt32
            Dim _sec As BusBarTrunkingSectionOM
            Dim _rz As List(Of TrunkOrientation) = _trunks_available_from_orientation()

            If _single_ph() Then
                _step = 1
            Else
                _step = 3
            End If

            For _idx As Integer = 0 To Me.Atoms.Length - 1 Step _step
                _sec = TryCast(Me.Atoms(CUInt(_idx)), BusBarTrunkingSectionOM)

                If _sec IsNot Nothing Then
                    _found_orientation = _sec.TrunkOrientation
                    ' RemoveAll drops every copy of the used orientation, so duplicates in the
                    ' starting list cannot survive.
                    _rz.RemoveAll(Function(_rel) _rel = _found_orientation)
                End If
            Next

            Return _rz
        End Function

#Region "Clicking"


        ''' <summary>
        ''' Does nothing when no tentative trunk exists. With a dependents group, the whole group
        ''' leaves the document; otherwise only the trunk entity is taken out of the active layout.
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

        ''' <summary>
        ''' Maps the system side to a section running outward from it: Right gives LeftToRight, Left
        ''' gives RightToLeft, Top gives BottomToTop and Bottom gives TopToBottom. It then picks the
        ''' default trunk orientation among the free ones, returns it through the ByRef argument,
        ''' and builds the section matrix in the system's ECS frame.
        ''' </summary>
        Protected Function _obtain_trunking_orientation_for_direct_insertion(ByRef _trunk_orientation As TrunkOrientation) As Matrix
            Dim _rz As Matrix
            Dim _section_orientation As TrunkOrientation

            Select Case Me.Orientation.GetType
                Case GetType(Algo.Right)
                    _section_orientation = TrunkOrientation.LeftToRight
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

        Protected Function _orientation_to_trunk_orientation() As TrunkOrientation
            Return TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)
        End Function

        ''' <summary>
        ''' Measures the cursor relative to the anchor point on the edge of the insert box. For
        ''' example, with a Bottom system whose box runs from (0,0) to (10,4), the anchor is (5,0),
        ''' so a click at (7,-3) gives a displacement of (2,-3).
        ''' </summary>
        Public Sub _place_existing_trunk_tentatively(_gp As gPoint) Implements Primitives.TrunkingLayout._place_existing_trunk_tentatively, Primitives.BusBarTrunkingSystemOM._place_existing_trunk_tentatively
            Me._check_undo()

            Dim _v = Me._trunks_available()
            Dim _b = Me._tentative_trunk
            Dim _ib As Box = Me.Internal._insert_box

            Dim _d As gPoint = Me._placement_from_orientation(_ib)
            Dim _displacement = _gp - _d
            Dim _trunk_orientation As TrunkOrientation
            Dim _m As New Matrix
            Dim _trunk_transformation As Matrix

            Dim _current_trunk_orientation = TrunkingHelpers._orientation_to_trunk_orientation(Me.Orientation)

            ' The dependents are taken out before the new placement is computed; they go back into
            ' the document only on success, and stay out when the placement fails.
            _remove_figures_to_document(Me._tentative_trunk_dependents, Me.Document)

            ' The section-matrix builder is passed as a delegate; the orientation and
            ' transformation are read only after a True result.
            If _information_for_tentative_placement(_v,
                                                    _current_trunk_orientation,
                                                    _displacement,
                                                    _trunk_orientation,
                                                    _trunk_transformation,
                                                    AddressOf _section_matrix_from_system_orientation,
                                                    Me.Internal.ECSMatrix) Then

                Me._tentative_trunk_orientation = _trunk_orientation
                ' Combines the system's ECS matrix with the trunk transformation, so the stored
                ' matrix already includes the system frame.
                Me._tentative_trunk_transformation = CType(Me.Internal.ECSMatrix, Matrix) * _trunk_transformation
                Me._tentative_placement_pending = True

                _add_figures_to_document(Me._tentative_trunk_dependents, Me.Document)

                ' The waiting cursor covers only the figure transformation, which is reset before
                ' the move.
                _set_waiting_cursor(Me._obtain_root_container._schematics_control)

                ' Multiplying by the inverse of the trunk's current ECS first removes its present
                ' placement, so the new transformation replaces the old one instead of stacking on
                ' it.
                _transform_figures(_b.ECSMatrix.GetInvertion * Me._tentative_trunk_transformation,
                                   Me._tentative_trunk_dependents)

                _reset_cursor(Me._obtain_root_container._schematics_control)

                ' Final shift that lines the figures up with the insert box, based on the system's
                ' orientation and the chosen trunk orientation.
                _move_figures(_get_offset_for_placement(_ib, _b, _current_trunk_orientation, _trunk_orientation),
                              Me._tentative_trunk_dependents)
            Else
                Me._tentative_placement_pending = False
            End If
        End Sub

        ''' <summary>
        ''' An existing dependents group means a trunk was already built tentatively, so it is
        ''' repositioned rather than created again.
        ''' </summary>
        Public Sub _place_trunk_tentatively(_gp As gPoint) Implements BusBarTrunkingSystemOM._place_trunk_tentatively, Primitives.TrunkingLayout._place_trunk_tentatively
            If Me._tentative_trunk_dependents IsNot Nothing Then
                Me._place_existing_trunk_tentatively(_gp)
            Else
                Me._place_new_trunk_tentatively(_gp)
            End If

        End Sub
#End Region

#Region "Adding new section"

        ''' <summary>
        ''' The section argument is ignored; placing one trunk reruns the full layout.
        ''' </summary>
        Public Overridable Sub _place_trunk(_trunk As BusBarTrunkingSectionOM) Implements BusBarTrunkingSystemOM._place_trunk, Primitives.TrunkingLayout._place_trunk
            Me._perform_layout()
        End Sub

        Public Overridable Sub _place_trunks() Implements BusBarTrunkingSystemOM._place_trunks, Primitives.TrunkingLayout._place_trunks
            Me._perform_layout()
            Return
        End Sub

        ''' <summary>
        ''' Returns the midpoint of the insert box edge on the system's facing side. For a box from
        ''' (0,0) to (10,4), Bottom gives (5,0,0), Top (5,4,0), Right (10,2) and Left (0,2). The
        ''' result is typed Object and is converted by the caller.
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
        ''' A section running outward from the side anchors at that edge's midpoint. A section
        ''' running along the side anchors at the corner it runs toward. For example, on a Bottom
        ''' system LeftToRight gives (Max.x, Min.y) and RightToLeft gives (Min.x, Min.y).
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
        ''' Does nothing when there are no atoms. Otherwise it positions up to three sections, at
        ''' index 0, at _number(), and at twice _number(); a value of 3 gives indices 0, 3 and 6.
        ''' Each section is shifted by its offset for the system and section orientations. The shift
        ''' is added to its position, recorded as its Displacement, and followed by Update.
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
                    _o0(False) += _displacement_0
                    _o0.Displacement(False) = _displacement_0
                    _o0.Update()
                End If

                Dim _idx As UInt32 = Me._number()

                ' Guards against systems with fewer atoms than the computed index; later sections
                ' are tried only if the previous one was a trunking section.
                If _idx < Me.Atoms.Length Then
                    Dim _bs1 = TryCast(Me.Atoms(_idx), BusBarTrunkingSectionOM)
                    Dim _o1 = CType(_bs1, CircuitOM)

                    If _bs1 IsNot Nothing Then
                        Dim _displacement_1 = _get_offset_for_placement(_box, _o1.Internal, _orientation, _bs1.TrunkOrientation)
                        _o1(False) += _displacement_1
                        _o1.Displacement(False) = _displacement_1
                        _o1.Update()

                        ' Doubling makes the third index twice the second, for example 3 becomes
                        ' 6.
                        _idx += _idx

                        If _idx < Me.Atoms.Length Then
                            Dim _bs2 = TryCast(Me.Atoms(_idx), BusBarTrunkingSectionOM)
                            Dim _o2 = CType(_bs2, CircuitOM)

                            If _bs2 IsNot Nothing Then
                                Dim _displacement_2 = _get_offset_for_placement(_box, _o2.Internal, _orientation, _bs2.TrunkOrientation)
                                _o2(False) += _displacement_2
                                _o2.Displacement(False) = _displacement_2
                                _o2.Update()
                            End If
                        End If
                    End If
                End If

                ' Runs once after all moves, so dependent updates see the final positions of every
                ' section.
                Me._after_modification(True)
            End If
        End Sub

        ''' <summary>
        ''' The argument is ignored; layout always means the same section repositioning.
        ''' </summary>
        Public Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Me._perform_layout()
        End Sub

        ''' <summary>
        ''' Initial layout ignores the target circuit and index and repositions sections the same
        ''' way as a normal layout.
        ''' </summary>
        Public Overrides Sub _SendForInitialLayout(where As CircuitOM, index As UInt32)
            Me._perform_layout()
        End Sub

        Public Overrides Sub _SendForInitialLayout(where As CircuitOM)
            Me._perform_layout()
        End Sub
#End Region

#Region "Supress many stuff and don't ask me about Won't"
        ''' <summary>
        ''' Conductor drawing is turned off for this layout: these three overrides return without
        ''' drawing.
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
#End Region


        ''' <summary>
        ''' The only post-regrow step is clearing _for_reset.
        ''' </summary>
        Protected Overrides Sub _standard_regrow_post_op_one()
            Me._for_reset = Nothing
        End Sub

        ''' <summary>
        ''' Records undo state before the internal object changes its label.
        ''' </summary>
        Public Overridable Sub _apply_alternate_label(_label As String) Implements BusBarTrunkingSystemOM._apply_alternate_label
            Me._check_undo()
            Me.Internal._apply_alternate_label(_label)
        End Sub

#Region "Adding and labeling new section"


        ''' <summary>
        ''' Finds the highest label among downstream sections while leaving out the new section, so
        ''' its own label cannot count, then labels the new section below that maximum.
        ''' </summary>
        Public Sub _label_section(_new_section As BusBarTrunkingSectionOM) Implements Primitives.BusBarTrunkingSystemOM._label_section

            _label_section_below(_new_section,
                                 Me._find_max_label_excluding_sections(Me._obtain_downstream_sections(), _new_section))

        End Sub
#End Region


    End Class


End Namespace
