' Static helpers for laying out busbar trunking sections in a drawing document. _clone_figures
' builds a detached vdGroup of copied figures, and the transform, move, prepare, add and remove
' helpers each walk such a group, skipping null entries. The orientation helpers turn a pair of
' TrunkOrientation values, and optionally a system coordinate matrix, into rotation or reflection
' matrices. _get_offset_for_placement and _information_for_tentative_placement choose where and in
' which direction the next section attaches. The labelling helpers number sections, and the only
' shared state is the cursor saved by _set_waiting_cursor for _reset_cursor.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports gMatrix = MiviTro.Geometry.Matrix
Imports gBox = MiviTro.Geometry.Box

Namespace Layouts
    Public Class TrunkingHelpers


        ''' <summary>
        ''' Cursor saved by _set_waiting_cursor and restored by _reset_cursor. It is one shared slot
        ''' for every control, so set/reset calls must be paired and not nested: a second
        ''' _set_waiting_cursor before a reset would store the wait cursor itself.
        ''' </summary>
        Public Shared _stored_cursor As Cursor

        ''' <summary>
        ''' Restores whatever cursor the last _set_waiting_cursor call saved. If no call has been
        ''' made, it assigns the field's initial value.
        ''' </summary>
        Public Shared Sub _reset_cursor(_schematics_control As SchematicsControl)
            _schematics_control.Cursor = _stored_cursor
        End Sub

        Public Shared Sub _set_waiting_cursor(_schematics_control As SchematicsControl)
            ' The current cursor is saved before being replaced, so that _reset_cursor can put it
            ' back.
            _stored_cursor = _schematics_control.Cursor
            _schematics_control.Cursor = Cursors.WaitCursor
        End Sub

        ''' <summary>
        ''' Attaches the document to the LayoutOM held in the copy's Tag. The Tag must be a
        ''' LayoutOM, or CType throws. It pairs with the post-op function, which removes that
        ''' object's figure again.
        ''' </summary>
        Public Shared Function _treat_db_for_downstream_switchboards_pre_op(_document As vdDocument, ByRef _copy As ElectricalOMCommon.db)
            CType(_copy.Tag, LayoutOM).Document = _document
        End Function
        ''' <summary>
        ''' Counterpart of the pre-op call: asks the LayoutOM in the Tag to remove its figure. The
        ''' same Tag type requirement applies.
        ''' </summary>
        Public Shared Function _treat_db_for_downstream_switchboards_post_op(_document As vdDocument, ByRef _copy As ElectricalOMCommon.db)
            CType(_copy.Tag, LayoutOM).RemoveFigure()
        End Function

        ''' <summary>
        ''' Returns a new group holding clones of every non-null figure in the circuit's group,
        ''' followed by clones of its conductor figures. Through the ByRef parameter it reports
        ''' which clone came from the circuit's Internal figure. The originals are left untouched
        ''' and the result is not added to any document.
        ''' </summary>
        Public Shared Function _clone_figures(_circuit As GroupOM, ByRef _section_figure As BusBarTrunkingSection) As vdGroup
            Dim _lookup = _circuit.Internal

            Dim _result As New vdGroup
            Dim _origin_figures As New vdGroup

            For Each _fig As BaseShape In _circuit.vdGroup
                If Not _fig Is Nothing Then
                    Dim _clone = _fig.Clone()

                    _result.AddItem(_clone)
                    ' Reference comparison against the original figure. If Internal is not a
                    ' member of the group, _section_figure keeps whatever value the caller passed
                    ' in.
                    If _fig Is _lookup Then
                        _section_figure = _clone
                    End If

                End If
            Next

            ' Conductor figures are collected into a separate scratch group, so they are appended
            ' after the circuit's own figures in the result.
            _circuit._get_conductor_figures(_origin_figures)

            For Each _fig As BaseShape In _origin_figures
                ' Each conductor figure is assigned to a PolyLine variable, so a clone of any
                ' other shape type fails the conversion. Unlike the first loop, this one has no
                ' null check.
                Dim _clone As PolyLine = _fig.Clone

                _result.AddItem(_clone)
            Next

            Return _result
        End Function
        ''' <summary>
        ''' Applies the same matrix to every non-null figure in place, so callers should pass clones
        ''' if the originals must stay put.
        ''' </summary>
        Public Shared Sub _transform_figures(_m As Matrix, _figures As vdGroup)
            For Each _fig As BaseShape In _figures
                If Not _fig Is Nothing Then
                    _fig.Transformby(_m)
                End If
            Next
        End Sub
        Public Shared Sub _move_figures(_offset As gPoint, _figures As vdGroup)
            For Each _fig As BaseShape In _figures
                If Not _fig Is Nothing Then
                    ' Origin is shifted cumulatively, but Displacement is overwritten with this
                    ' call's offset. After two moves of (5,0) each, Origin has moved (10,0) while
                    ' Displacement reads (5,0).
                    _fig.Origin += _offset
                    _fig.Displacement = _offset
                End If
            Next
        End Sub
        Public Shared Sub _prepare_figures_for_document(_figures As vdGroup, _document As vdDocument)
            For Each _fig As BaseShape In _figures
                If Not _fig Is Nothing Then
                    ' Each figure is first bound to the document and then given that document's
                    ' defaults, in that order per figure. This works on the detached group before
                    ' _add_figures_to_document puts the figures into the layout.
                    _fig.SetUnRegisterDocument(_document)
                    _fig.setDocumentDefaults()
                End If
            Next
        End Sub
        Public Shared Sub _add_figures_to_document(_figures As vdGroup, _document As vdDocument)
            For Each _fig As BaseShape In _figures
                If Not _fig Is Nothing Then
                    ' Figures go into whichever layout is active at call time. Update runs after
                    ' the figure is in the entity list.
                    _document.ActiveLayOut.Entities.AddItem(_fig)
                    _fig.Update()
                    Dim _box = _fig.BoundingBox
                End If
            Next
        End Sub
        ''' <summary>
        ''' Removes the figures from the layout that is active now. A figure added while a different
        ''' layout was active is not found here.
        ''' </summary>
        Public Shared Sub _remove_figures_to_document(_figures As vdGroup, _document As vdDocument)
            For Each _fig As BaseShape In _figures
                If Not _fig Is Nothing Then
                    _document.ActiveLayOut.Entities.RemoveItem(_fig)
                End If
            Next
        End Sub
        ''' <summary>
        ''' Maps a (current, target) orientation pair to a quarter turn. Same direction gives
        ''' Identity, and each perpendicular turn gives Left or Right. Example: BottomToTop to
        ''' LeftToRight gives Right, which becomes a 3π/2 rotation about Z. Pairs not listed, such
        ''' as a reversal from BottomToTop to TopToBottom, leave the kind at the enum's default
        ''' value before the conversion below.
        ''' </summary>
        Public Shared Function _section_matrix_from_section_orientation(_trunk_orientation As Primitives.TrunkOrientation, _target_orientation As Primitives.TrunkOrientation, _section_ecs As gMatrix) As gMatrix
            Dim _modification_kind As LayoutModificationKind
            Dim _result As New gMatrix

            Select Case _trunk_orientation
                Case Primitives.TrunkOrientation.BottomToTop
                    Select Case _target_orientation
                        Case Primitives.TrunkOrientation.BottomToTop
                            _modification_kind = LayoutModificationKind.Identity
                        Case Primitives.TrunkOrientation.LeftToRight
                            _modification_kind = LayoutModificationKind.Right
                        Case Primitives.TrunkOrientation.RightToLeft
                            _modification_kind = LayoutModificationKind.Left
                    End Select
                Case Primitives.TrunkOrientation.TopToBottom
                    Select Case _target_orientation
                        Case Primitives.TrunkOrientation.TopToBottom
                            _modification_kind = LayoutModificationKind.Identity
                        Case Primitives.TrunkOrientation.LeftToRight
                            _modification_kind = LayoutModificationKind.Left
                        Case Primitives.TrunkOrientation.RightToLeft
                            _modification_kind = LayoutModificationKind.Right
                    End Select
                Case Primitives.TrunkOrientation.LeftToRight
                    Select Case _target_orientation
                        Case Primitives.TrunkOrientation.BottomToTop
                            _modification_kind = LayoutModificationKind.Left
                        Case Primitives.TrunkOrientation.LeftToRight
                            _modification_kind = LayoutModificationKind.Identity
                        Case Primitives.TrunkOrientation.TopToBottom
                            _modification_kind = LayoutModificationKind.Right

                    End Select
                Case Primitives.TrunkOrientation.RightToLeft
                    Select Case _target_orientation
                        Case Primitives.TrunkOrientation.BottomToTop
                            _modification_kind = LayoutModificationKind.Right
                        Case Primitives.TrunkOrientation.TopToBottom
                            _modification_kind = LayoutModificationKind.Left
                        Case Primitives.TrunkOrientation.RightToLeft
                            _modification_kind = LayoutModificationKind.Identity
                    End Select
            End Select

            Return _reorientation_matrix_from_modification_kind(_modification_kind, _trunk_orientation)
        End Function
        ''' <summary>
        ''' Half-turn flip chosen by axis. Horizontal trunks rotate π about X, which negates y and
        ''' z, and vertical trunks rotate π about Y, which negates x and z. Any other value returns
        ''' the matrix as constructed.
        ''' </summary>
        Public Shared Function _section_reflection_matrix(_trunk_orientation As Primitives.TrunkOrientation) As gMatrix
            Dim _result As New gMatrix

            Select Case _trunk_orientation
                Case Primitives.TrunkOrientation.LeftToRight, Primitives.TrunkOrientation.RightToLeft
                    _result.RotateXMatrix(System.Math.PI)
                Case Primitives.TrunkOrientation.BottomToTop, Primitives.TrunkOrientation.TopToBottom
                    _result.RotateYMatrix(System.Math.PI)
            End Select

            Return _result
        End Function

        ''' <summary>
        ''' Adds a flip when a section turns sideways against the way the system's X axis points.
        ''' The tests compare ECS components for exact equality with 1 or -1, so only an exactly
        ''' axis-aligned system can trigger a flip. Example: originating BottomToTop, section
        ''' LeftToRight, Xdir.x = -1 returns the rotation by π about X. Every other case returns a
        ''' fresh identity copy, so callers may modify the result freely.
        ''' </summary>
        Protected Shared Function _section_adjustment_for_sidedness(_originating_orientation As Primitives.TrunkOrientation, _section_orientation As Primitives.TrunkOrientation, _system_ecs As gMatrix) As gMatrix
            Select Case _originating_orientation
                Case Primitives.TrunkOrientation.BottomToTop
                    If _section_orientation = Primitives.TrunkOrientation.LeftToRight AndAlso _system_ecs.Xdir.x = -1 Then
                        Return _section_reflection_matrix(_section_orientation)
                    ElseIf _section_orientation = Primitives.TrunkOrientation.RightToLeft AndAlso _system_ecs.Xdir.x = 1 Then
                        Return _section_reflection_matrix(_section_orientation)
                    End If
                Case Primitives.TrunkOrientation.TopToBottom
                    If _section_orientation = Primitives.TrunkOrientation.RightToLeft AndAlso _system_ecs.Xdir.x = 1 Then
                        Return _section_reflection_matrix(_section_orientation)
                    ElseIf _section_orientation = Primitives.TrunkOrientation.LeftToRight AndAlso _system_ecs.Xdir.x = -1 Then
                        Return _section_reflection_matrix(_section_orientation)
                    End If
                Case Primitives.TrunkOrientation.LeftToRight
                    If _section_orientation = Primitives.TrunkOrientation.TopToBottom AndAlso _system_ecs.Xdir.y = 1 Then
                        Return _section_reflection_matrix(_section_orientation)
                    ElseIf _section_orientation = Primitives.TrunkOrientation.BottomToTop AndAlso _system_ecs.Xdir.y = -1 Then
                        Return _section_reflection_matrix(_section_orientation)
                    End If
                Case Primitives.TrunkOrientation.RightToLeft
                    If _section_orientation = Primitives.TrunkOrientation.BottomToTop AndAlso _system_ecs.Xdir.y = -1 Then
                        Return _section_reflection_matrix(_section_orientation)
                    ElseIf _section_orientation = Primitives.TrunkOrientation.TopToBottom AndAlso _system_ecs.Xdir.y = 1 Then
                        Return _section_reflection_matrix(_section_orientation)
                    End If
            End Select

            Return gMatrix.Identity.Clone
        End Function
        ''' <summary>
        ''' Classifies an ECS by the dominant component of its X axis and the sign of its Y axis,
        ''' and returns only Left or Right. Example: the standard frame, Xdir (1,0) and Ydir (0,1),
        ''' takes the first branch and yields Right.
        ''' </summary>
        Public Shared Function _section_to_system_adjustment(_ecs As gMatrix) As LayoutModificationKind
            Dim _result As LayoutModificationKind

            Dim _x_dir As gPoint = _ecs.Xdir
            Dim _y_dir As gPoint = _ecs.Ydir

            ' When |x| equals |y|, the else branch is taken, so a 45° X axis is classified by its
            ' y component. Math.Sign of zero is 0, which falls into the "not positive"
            ' sub-branches.
            If Math.Abs(_x_dir.x) > Math.Abs(_x_dir.y) Then
                If Math.Sign(_x_dir.x) = 1 Then
                    If Math.Sign(_y_dir.y) = 1 Then
                        _result = LayoutModificationKind.Right
                    Else
                        _result = LayoutModificationKind.Left
                    End If
                Else
                    If Math.Sign(_y_dir.y) = 1 Then
                        _result = LayoutModificationKind.Left
                    Else
                        _result = LayoutModificationKind.Right
                    End If
                End If

            Else
                If Math.Sign(_x_dir.y) = 1 Then
                    If Math.Sign(_y_dir.x) = 1 Then
                        _result = LayoutModificationKind.Left
                    Else
                        _result = LayoutModificationKind.Right
                    End If
                Else
                    If Math.Sign(_y_dir.x) = 1 Then
                        _result = LayoutModificationKind.Right
                    Else
                        _result = LayoutModificationKind.Left
                    End If
                End If
            End If

            Return _result
        End Function
        ''' <summary>
        ''' Composes three matrices in a fixed order: the system-frame quarter turn, then the
        ''' section reorientation, then the sidedness flip. Matrix products do not commute, so
        ''' reordering them changes the result. Its parameter list matches the _proxy delegate of
        ''' _information_for_tentative_placement, and so does that of
        ''' _section_matrix_from_section_orientation.
        ''' </summary>
        Public Shared Function _section_matrix_from_system_orientation(_trunk_orientation As Primitives.TrunkOrientation, _target_orientation As Primitives.TrunkOrientation, _system_ecs As gMatrix) As gMatrix
            Return _reorientation_matrix_from_modification_kind(_section_to_system_adjustment(_system_ecs), _trunk_orientation) * _section_matrix_from_section_orientation(_trunk_orientation, _target_orientation, _system_ecs) * _section_adjustment_for_sidedness(_trunk_orientation, _target_orientation, _system_ecs)
        End Function
        ''' <summary>
        ''' Left is +90° about Z and Right is 270°, which equals -90°. Mirror rotates π about X for
        ''' vertical trunks and about Y for horizontal ones, the opposite axis pairing to
        ''' _section_reflection_matrix. TopBottom and Identity return the matrix as constructed.
        ''' </summary>
        Public Shared Function _reorientation_matrix_from_modification_kind(_modification_kind As LayoutModificationKind, _trunk_orientation As Primitives.TrunkOrientation) As gMatrix
            Dim _result As New gMatrix
            Select Case _modification_kind
                Case LayoutModificationKind.Left
                    _result.RotateZMatrix(System.Math.PI / 2)
                Case LayoutModificationKind.Right
                    _result.RotateZMatrix(3 * System.Math.PI / 2)
                Case LayoutModificationKind.Mirror
                    Select Case _trunk_orientation
                        Case Primitives.TrunkOrientation.BottomToTop
                            _result.RotateXMatrix(System.Math.PI)
                        Case Primitives.TrunkOrientation.TopToBottom
                            _result.RotateXMatrix(System.Math.PI)
                        Case Primitives.TrunkOrientation.LeftToRight
                            _result.RotateYMatrix(System.Math.PI)
                        Case Primitives.TrunkOrientation.RightToLeft
                            _result.RotateYMatrix(System.Math.PI)
                    End Select
                Case LayoutModificationKind.TopBottom
                Case LayoutModificationKind.Identity
            End Select

            Return _result
        End Function

        ''' <summary>
        ''' Thin wrapper that forwards to the shared join routine in Elements.Functions.
        ''' </summary>
        Public Shared Sub _join_section_with_circuit(_circuit As GroupOM, node As ElectricalOMCommon.db)
            Elements.Functions._join_node_with_circuit(_circuit, node)
        End Sub
        ''' <summary>
        ''' Translates a relative position into the direction a trunk grows toward it. For example,
        ''' Bottom gives TopToBottom. The match is on the exact runtime type, so a subclass of one
        ''' of these four types falls through and returns the enum's default value.
        ''' </summary>
        Public Shared Function _orientation_to_trunk_orientation(_orientation As Algo.Relative) As Primitives.TrunkOrientation
            Dim _result As Primitives.TrunkOrientation
            Select Case _orientation.GetType
                Case GetType(Algo.Bottom)
                    _result = Primitives.TrunkOrientation.TopToBottom
                Case GetType(Algo.Top)
                    _result = Primitives.TrunkOrientation.BottomToTop
                Case GetType(Algo.Right)
                    _result = Primitives.TrunkOrientation.LeftToRight
                Case GetType(Algo.Left)
                    _result = Primitives.TrunkOrientation.RightToLeft
            End Select

            Return _result
        End Function
        ''' <summary>
        ''' Computes the translation that brings the new trunk's connection point onto the edge of
        ''' _box facing the extending direction. The trunk is updated first so that _insert_box
        ''' reflects its current geometry.
        ''' </summary>
        Public Shared Function _get_offset_for_placement(_box As gBox, _trunk As BusBarTrunkingSection, _originating_orientation As Primitives.TrunkOrientation, _extending_orientation As Primitives.TrunkOrientation) As gPoint
            Dim _result As gPoint

            Dim _actual_box = _box
            Dim _m As New gMatrix

            _trunk.Update()
            Dim _size = _trunk._insert_box
            Dim _trunk_origin As gPoint
            Dim _dimension_to_use As Double
            Dim _destination_point As gPoint

            If _originating_orientation = Primitives.TrunkOrientation.LeftToRight Then
                If _extending_orientation = Primitives.TrunkOrientation.BottomToTop Then
                    ' Example: box Max (100,50), insert box Min (0,0) and width 10 with midpoint x
                    ' 5. The trunk origin is (5,0) and the destination is (95,50), giving an
                    ' offset of (90,50). The trunk's bottom centre lands half its width inside the
                    ' box's right edge on the top side.
                    _trunk_origin = New gPoint(_size.MidPoint.x, _size.Min.y, 0)
                    _dimension_to_use = _size.Width
                    _destination_point = New gPoint(_actual_box.Max.x - _dimension_to_use / 2, _actual_box.Max.y, 0)
                ElseIf _extending_orientation = Primitives.TrunkOrientation.TopToBottom Then
                    _trunk_origin = New gPoint(_size.MidPoint.x, _size.Max.y, 0)
                    _dimension_to_use = _size.Width
                    _destination_point = New gPoint(_actual_box.Max.x - _dimension_to_use / 2, _actual_box.Min.y, 0)
                ElseIf _extending_orientation = Primitives.TrunkOrientation.LeftToRight Then
                    _trunk_origin = New gPoint(_size.Min.x, _size.MidPoint.y, 0)
                    ' In straight-through cases no inset is used. The connection point is aligned
                    ' with the midpoint of the box's far edge.
                    _destination_point = New gPoint(_actual_box.Max.x, _actual_box.MidPoint.y, 0)
                End If
            ElseIf _originating_orientation = Primitives.TrunkOrientation.RightToLeft Then
                If _extending_orientation = Primitives.TrunkOrientation.BottomToTop Then
                    _trunk_origin = New gPoint(_size.MidPoint.x, _size.Min.y, 0)
                    _dimension_to_use = _size.Width
                    _destination_point = New gPoint(_actual_box.Min.x + _dimension_to_use / 2, _actual_box.Max.y, 0)
                ElseIf _extending_orientation = Primitives.TrunkOrientation.TopToBottom Then
                    _trunk_origin = New gPoint(_size.MidPoint.x, _size.Max.y, 0)
                    _dimension_to_use = _size.Width
                    _destination_point = New gPoint(_actual_box.Min.x + _dimension_to_use / 2, _actual_box.Min.y, 0)
                ElseIf _extending_orientation = Primitives.TrunkOrientation.RightToLeft Then
                    _trunk_origin = New gPoint(_size.Max.x, _size.MidPoint.y, 0)
                    _destination_point = New gPoint(_actual_box.Min.x, _actual_box.MidPoint.y, 0)
                End If
            ElseIf _originating_orientation = Primitives.TrunkOrientation.BottomToTop Then
                If _extending_orientation = Primitives.TrunkOrientation.LeftToRight Then
                    _trunk_origin = New gPoint(_size.Min.x, _size.MidPoint.y, 0)
                    _dimension_to_use = _size.Height
                    _destination_point = New gPoint(_actual_box.Max.x, _actual_box.Max.y - _dimension_to_use / 2, 0)
                ElseIf _extending_orientation = Primitives.TrunkOrientation.RightToLeft Then
                    _trunk_origin = New gPoint(_size.Max.x, _size.MidPoint.y, 0)
                    _dimension_to_use = _size.Height
                    _destination_point = New gPoint(_actual_box.Min.x, _actual_box.Max.y - _dimension_to_use / 2, 0)
                ElseIf _extending_orientation = Primitives.TrunkOrientation.BottomToTop Then
                    _trunk_origin = New gPoint(_size.MidPoint.x, _size.Min.y, 0)
                    _destination_point = New gPoint(_actual_box.MidPoint.x, _actual_box.Max.y, 0)
                End If
            ElseIf _originating_orientation = Primitives.TrunkOrientation.TopToBottom Then
                If _extending_orientation = Primitives.TrunkOrientation.LeftToRight Then
                    _trunk_origin = New gPoint(_size.Min.x, _size.MidPoint.y, 0)
                    _dimension_to_use = _size.Height
                    _destination_point = New gPoint(_actual_box.Max.x, _actual_box.Min.y + _dimension_to_use / 2, 0)
                ElseIf _extending_orientation = Primitives.TrunkOrientation.RightToLeft Then
                    _trunk_origin = New gPoint(_size.Max.x, _size.MidPoint.y, 0)
                    _dimension_to_use = _size.Height
                    _destination_point = New gPoint(_actual_box.Min.x, _actual_box.Min.y + _dimension_to_use / 2, 0)
                ElseIf _extending_orientation = Primitives.TrunkOrientation.TopToBottom Then
                    _trunk_origin = New gPoint(_size.MidPoint.x, _size.Max.y, 0)
                    _destination_point = New gPoint(_actual_box.MidPoint.x, _actual_box.Min.y, 0)
                End If
            End If
            ' Combinations not handled above, such as a reversal, leave both points unset. In that
            ' case a freshly constructed gPoint is returned instead of a difference.
            If Not _destination_point Is Nothing AndAlso Not _trunk_origin Is Nothing Then
                _result = _destination_point - _trunk_origin
            Else
                _result = New gPoint
            End If

            Return _result
        End Function
        ''' <summary>
        ''' Picks the orientation for the next section from the dominant axis of _diff and the
        ''' orientations on offer. On success it fills both ByRef outputs using _proxy(current,
        ''' chosen, _ecs) and returns True. On failure it returns False and leaves both outputs as
        ''' the caller passed them.
        ''' </summary>
        Public Shared Function _information_for_tentative_placement(_trunks_available As List(Of Primitives.TrunkOrientation), _trunk_orientation As Primitives.TrunkOrientation, _diff As gPoint, ByRef _tentative_orientation As Primitives.TrunkOrientation, ByRef _transformation As gMatrix, _proxy As Func(Of Primitives.TrunkOrientation, Primitives.TrunkOrientation, gMatrix, gMatrix), _ecs As gMatrix) As Boolean
            Dim _diff_x = Math.Abs(_diff.x)
            Dim _diff_y = Math.Abs(_diff.y)
            Dim _result As Boolean

            ' A tie, where |x| equals |y|, goes to the vertical branch below.
            If _diff_x > _diff_y Then
                '' should extend horizontally
                If _trunk_orientation = Primitives.TrunkOrientation.LeftToRight OrElse _trunk_orientation = Primitives.TrunkOrientation.RightToLeft Then
                    '' place original trunk and do not change the geometry
                    If Not _trunks_available.Contains(_trunk_orientation) Then
                        Return False
                    End If

                    _tentative_orientation = _trunk_orientation
                    _transformation = _proxy(_trunk_orientation, _tentative_orientation, _ecs)
                    _result = True
                Else
                    '' extend search
                    If _diff.x > 0 And _trunks_available.Contains(Primitives.TrunkOrientation.LeftToRight) Then
                        _tentative_orientation = Primitives.TrunkOrientation.LeftToRight
                        _transformation = _proxy(_trunk_orientation, _tentative_orientation, _ecs)
                        _result = True
                    ElseIf _diff.x <= 0 And _trunks_available.Contains(Primitives.TrunkOrientation.RightToLeft) Then
                        _tentative_orientation = Primitives.TrunkOrientation.RightToLeft
                        _transformation = _proxy(_trunk_orientation, _tentative_orientation, _ecs)
                        _result = True

                    End If
                End If
            Else
                ' Mirror of the horizontal branch. A horizontal trunk turns up or down according
                ' to the sign of _diff.y, with zero treated as down. A vertical trunk keeps its
                ' orientation only if that orientation is available.
                If _trunk_orientation = Primitives.TrunkOrientation.LeftToRight OrElse _trunk_orientation = Primitives.TrunkOrientation.RightToLeft Then
                    '' extend search
                    If _diff.y > 0 And _trunks_available.Contains(Primitives.TrunkOrientation.BottomToTop) Then
                        _tentative_orientation = Primitives.TrunkOrientation.BottomToTop
                        _transformation = _proxy(_trunk_orientation, _tentative_orientation, _ecs)
                        _result = True
                    ElseIf _diff.y <= 0 And _trunks_available.Contains(Primitives.TrunkOrientation.TopToBottom) Then
                        _tentative_orientation = Primitives.TrunkOrientation.TopToBottom
                        _transformation = _proxy(_trunk_orientation, _tentative_orientation, _ecs)
                        _result = True
                    End If
                ElseIf _trunk_orientation = Primitives.TrunkOrientation.BottomToTop OrElse _trunk_orientation = Primitives.TrunkOrientation.TopToBottom Then
                    If Not _trunks_available.Contains(_trunk_orientation) Then
                        Return False
                    End If
                    _tentative_orientation = _trunk_orientation
                    _transformation = _proxy(_trunk_orientation, _tentative_orientation, _ecs)
                    _result = True
                End If
            End If

            Return _result
        End Function
        ''' <summary>
        ''' Links circuit and tree node in both directions, so each can be reached from the other.
        ''' This is an instance method, unlike the rest of the class.
        ''' </summary>
        Protected Sub _join_node_with_circuit(_circuit As CircuitOM, node As ElectricalOMCommon.Tree.TreeNode)
            _circuit.TreeNode = node
            node.ExtendedTag = _circuit
        End Sub

        ''' <summary>
        ''' Labels the section with the count exactly as given, for example "Section 3" for 3.
        ''' </summary>
        Public Shared Sub _label_section(_circuit As BusBarTrunkingSectionOM, _sections_count As UInt32)
            _circuit._apply_section_label("Section " & _sections_count.ToString)
        End Sub

        ''' <summary>
        ''' The count is taken ByVal, so the caller's counter is not advanced. Numbering starts at
        ''' one past the given count for this circuit and continues through its downstream sections
        ''' in the order returned. Example: a count of 2 with two downstream sections gives Section
        ''' 3, Section 4 and Section 5.
        ''' </summary>
        Public Shared Sub _label_section_below(_circuit As BusBarTrunkingSectionOM, ByVal _sections_count As UInt32)
            Dim _downstream_sections = CType(_circuit, GroupOM)._obtain_downstream_sections
            _sections_count += 1
            _circuit._apply_section_label("Section " & _sections_count.ToString)
            _sections_count += 1
            For Each _dc In _downstream_sections
                _dc._apply_section_label("Section " & _sections_count.ToString)
                _sections_count += 1
            Next
        End Sub
        ''' <summary>
        ''' Keeps the current orientation if it is allowed, otherwise falls back to the first
        ''' allowed one. A null list is treated like an empty one: the user sees an error box and
        ''' the current orientation is returned unchanged. No return type is declared, so the value
        ''' comes back as Object.
        ''' </summary>
        Public Shared Function _default_trunking_orientation(_current_orientation As Primitives.TrunkOrientation, _orientations_available As List(Of Primitives.TrunkOrientation))
            If Not _orientations_available Is Nothing AndAlso _orientations_available.Contains(_current_orientation) Then
                Return _current_orientation
            Else
                If Not _orientations_available Is Nothing AndAlso _orientations_available.Count > 0 Then
                    Return _orientations_available(0)
                Else
                    MessageBox.Show("Error in BTS section arrangement. Please make sure that the feeder circuit is correct", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                    Return _current_orientation
                End If
            End If
        End Function
    End Class
End Namespace
