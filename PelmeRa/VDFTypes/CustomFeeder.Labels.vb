' Manages a feeder symbol's description labels, its ways (the outgoing connection slots) and its
' per-way device lists. The label methods set text, orientation, justification and scale, then
' rebuild a label rectangle through a fixed chain: reset the rectangle to bottom orientation, undo
' its own transform, re-align the text against the feeder's ECS matrix, and recentre it over the
' insert's bounding box. _preparations runs this work for device lists, ways and both label
' rectangles once the symbol is registered with a document. Way visibility is kept as index sets
' (_ways_invisible, _forced_visible_external_devices) that are applied to shapes separately, and
' way positions are external-device connection points mapped into drawing coordinates. Most
' mutating methods call _check_undo before changing state.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.element
Imports ElectricalOMCommon.Tree.TreeView
Imports PelmeRa.Drawings.canvasproperties
Imports PelmeRa.Groups.Arrays
Imports PelmeRa.Layouts.Algo
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports Wintellect.PowerCollections

Namespace VDFTypes
    Partial Public Class CustomFeeder
        Inherits CustomSymbol

        ''' <summary>
        ''' Looks up the device list stored for external way _index and hands it, with the
        ''' description and incomer block, to _db_cable_change_internal, which does the actual
        ''' change.
        ''' </summary>
        Public Overridable Sub _db_cable_change(_description As String, _incomer_block As String, _index As UInt32, Optional _side As FeederSide = FeederSide.One)

            _check_undo()

            Dim _l As LinkedList(Of BaseShape) = _external_devices(_index)

            _db_cable_change_internal(_description, _incomer_block, _l)

        End Sub

        ''' <summary>
        ''' Sets the main description. The text is applied to the rectangle's first label, forced to
        ''' bottom orientation, justified and scaled. _do_update runs before the rectangle is sized,
        ''' so the sizing step sees the new text. _prepare_label_rectangle then re-aligns and places
        ''' it for the feeder's real orientation, and visibility is applied last.
        ''' </summary>
        Public Overrides Sub _general_label(label As String)

            _check_undo()

            _label_rectangle._apply_label_one(label, False)

            _label_rectangle._absolute_orientation = _bottom

            _label_rectangle._horizontal_justify_label_one()

            _label_rectangle._standard_label_scale()

            _do_update()

            _set_label_rectangle_dimensions_internal(_label_rectangle)

            _prepare_label_rectangle()

            _apply_label_rectangle_visibility()

        End Sub


        ''' <summary>
        ''' Label two belongs to the symbol itself rather than to a rectangle, so it is only
        ''' written, justified and scaled; no rectangle sizing or preparation follows.
        ''' </summary>
        Public Overrides Sub _general_label_two(label As String)

            _check_undo()

            _apply_label_two(label, False)

            _horizontal_justify_label_two()

            _standard_label_two_scale()

        End Sub

        ''' <summary>
        ''' Same sequence as _general_label, applied to the alternate rectangle.
        ''' _instantiate_alternate_label runs first so the rectangle exists before its label is
        ''' written.
        ''' </summary>
        Public Overridable Sub _alt_general_label(label As String)

            _check_undo()

            _instantiate_alternate_label()

            _alternate_label_rectangle._apply_label_one(label, False)

            _alternate_label_rectangle._absolute_orientation = _bottom

            _alternate_label_rectangle._horizontal_justify_label_one()

            _alternate_label_rectangle._standard_label_scale()

            _do_update()

            _set_label_rectangle_dimensions_internal(_alternate_label_rectangle)

            _prepare_alternate_label_rectangle()

            _apply_alternate_label_rectangle_visibility()

        End Sub


        ''' <summary>
        ''' Returns label two's insertion point in drawing coordinates by mapping the local point
        ''' through ECSMatrix. The point is cloned, so the stored insertion point is never touched.
        ''' _move_calclabel performs the reverse mapping.
        ''' </summary>
        Public Overridable Function _calc_label_location() As gPoint


            Dim _matrix As Matrix = ECSMatrix

            Dim _ei As gPoint = _label_two.InsertionPoint.Clone

            Dim _c1 As New gPoint

            _matrix.TransformPt(_ei, _c1)

            Return _c1

        End Function

        ''' <summary>
        ''' Label one sits inside the label rectangle, so its point needs both frames. The product
        ''' of the rectangle's ECS matrix and the symbol's ECS matrix maps it straight to drawing
        ''' coordinates. _move_description inverts this.
        ''' </summary>
        Public Overridable Function _description_location() As gPoint

            Dim _matrix As Matrix = ECSMatrix

            Dim _m3 As Matrix = _label_rectangle.ECSMatrix * _matrix

            Dim _ej As gPoint = _label_rectangle._label_one.InsertionPoint.Clone

            Dim _c2 As New gPoint

            _m3.TransformPt(_ej, _c2)

            Return _c2

        End Function


        ''' <summary>
        ''' Maps a drawing-space cursor position into the symbol's local frame with the inverse ECS.
        ''' Storing that as label two's insertion point makes _calc_label_location return the cursor
        ''' position again.
        ''' </summary>
        Public Overridable Sub _move_calclabel(_cursor_pos As gPoint)

            Dim _matrix As Matrix = ECSMatrix.GetInvertion

            Dim _local_pos As New gPoint

            _matrix.TransformPt(_cursor_pos, _local_pos)

            _label_two.InsertionPoint = _local_pos

            _label_two.Update()

        End Sub

        ''' <summary>
        ''' Inverts both the symbol's and the rectangle's matrices so the cursor lands in label
        ''' one's own frame. Updates then run from the innermost object outward (label, rectangle,
        ''' symbol) so each container refreshes after its content.
        ''' </summary>
        Public Overridable Sub _move_description(_cursor_pos As gPoint)

            Dim _matrix As Matrix = ECSMatrix.GetInvertion

            Dim _m2 As Matrix = _label_rectangle.ECSMatrix.GetInvertion

            Dim _m3 As Matrix = _matrix * _m2

            Dim _local_pos As New gPoint

            _m3.TransformPt(_cursor_pos, _local_pos)

            _label_rectangle._label_one.InsertionPoint = _local_pos

            _label_rectangle._label_one.Update()

            _label_rectangle.Update()

            Update()

        End Sub


        ''' <summary>
        ''' Bottom, Top and a missing orientation give the identity, so the text stays horizontal.
        ''' Left and Right give _matrix_rotate_pos, which turns the label for a vertical feeder.
        ''' </summary>
        Protected Overrides Function _get_label_matrix(Optional _label_reversed As Boolean = False) As Matrix

            If Not _orientation Is Nothing Then

                Dim _t = _orientation.GetType

                If _t = GetType(Bottom) OrElse _t = GetType(Top) Then

                    Return Matrix.Identity

                ElseIf _t = GetType(Left) OrElse _t = GetType(Right) Then

                    Return _matrix_rotate_pos()

                End If

            Else

                Return Matrix.Identity

            End If

        End Function

        ''' <summary>
        ''' Gives the vector from the label box's centre to the insert box's centre. Adding it to
        ''' the label's insertion point centres the label over the insert. Example: insert centre
        ''' (10,5) and label centre (4,2) give (6,3). Subclasses can override this to place the
        ''' label differently.
        ''' </summary>
        Protected Overridable Function _label_rectangle_insertion_point_to_box(_insert_box As Box, _label_box As Box, _pt As gPoint) As gPoint

            Return _insert_box.MidPoint - _label_box.MidPoint

        End Function


        ''' <summary>
        ''' Alternate-label counterpart of _label_rectangle_insertion_point_to_box, with the same
        ''' centring rule by default.
        ''' </summary>
        Protected Overridable Function _alternate_label_rectangle_insertion_point_to_box(_insert_box As Box, _label_box As Box, _pt As gPoint) As gPoint

            Return _insert_box.MidPoint - _label_box.MidPoint

        End Function

        ''' <summary>
        ''' Recentres a rectangle's label using the supplied offset function. Both boxes are
        ''' measured after updates, so they are current, and in the symbol's rotated frame. The
        ''' resulting vector is mapped back into local coordinates before it is added to the
        ''' insertion point. Nothing happens when the orientation, the rectangle or its first label
        ''' is Nothing.
        ''' </summary>
        Protected Overridable Sub _compute_label_rectangle_insertion_point(_label_rectangle As LabelRectangle, _insert_function As Func(Of Box, Box, gPoint, gPoint))

            If Not _orientation Is Nothing AndAlso Not _label_rectangle Is Nothing Then

                Dim _pt As New gPoint

                Dim _pt_in As New gPoint

                Dim _pt2 As New gPoint

                Dim _matrix As Matrix

                Dim _label_one As vdMText = _label_rectangle._label_one

                If Not _label_one Is Nothing Then

                    _insert.Update()

                    _label_one.Update()

                    _do_update()


                    Dim _insert_box As Box = _insert.BoundingBox

                    Dim _label_box As Box = _label_one.BoundingBox

                    _matrix = ECSMatrix.Clone

                    ' Clearing the offset keeps only rotation and scale. A difference of two
                    ' midpoints is a direction, and translation must not be added to it when it is
                    ' mapped back.
                    _matrix.Offset = New gPoint

                    _label_box.TransformBy(_matrix)

                    _insert_box.TransformBy(_matrix)

                    _pt = _insert_function.Invoke(_insert_box, _label_box, _pt_in)

                    ' The inverse of the same offset-free matrix turns the drawing-frame vector
                    ' back into the local shift applied below.
                    _matrix.GetInvertion.TransformPt(_pt, _pt2)


                    _label_one.InsertionPoint += _pt2

                    _label_one.Update()

                    _label_rectangle.Update()

                End If

            End If

        End Sub

        Protected Overridable Sub _label_rectangle_insertion_point_alt_internal()

            _compute_label_rectangle_insertion_point(_label_rectangle, AddressOf _label_rectangle_insertion_point_to_box)

        End Sub

        Protected Overridable Sub _alternate_label_rectangle_insertion_point_alt_internal()

            _compute_label_rectangle_insertion_point(_alternate_label_rectangle, AddressOf _alternate_label_rectangle_insertion_point_to_box)

        End Sub

        Protected Overridable Sub _label_rectangle_insertion_point()

            _label_rectangle_insertion_point_alt_internal()

        End Sub


        ''' <summary>
        ''' Re-aligns a rectangle's label to the feeder's current orientation. The rectangle's own
        ''' transform and the label's ECS are undone first. Then the label matrix combined with the
        ''' inverse outer ECS is applied, so the text counters the symbol's rotation. Finally the
        ''' text rotation is set and the label is moved back to the centre it had beforehand.
        ''' </summary>
        Protected Overridable Sub _prepare_label_rectangle_for_transformation_internal(_label_rectangle As LabelRectangle)

            If Not _label_rectangle Is Nothing Then

                Dim _label_one As vdMText = _label_rectangle._label_one

                If Not _label_one Is Nothing Then


                    _label_one.Update()
                    _label_rectangle.Update()
                    _do_update()

                    Dim _ec As Object = _label_one.ECSMatrix.Clone
                    Dim _es As Object = _label_rectangle.ECSMatrix.Clone
                    ' The label's centre is captured before any transform. The realigned text is
                    ' shifted back onto this point later, so it keeps the same visual position.
                    Dim _lb As Object = _label_rectangle._label_one.BoundingBox.MidPoint.Clone

                    Dim _pa As Object = _label_rectangle.Origin.Clone

                    ' Applying the inverse of its own ECS matrix brings the rectangle back to an
                    ' identity frame before the label is re-aligned.
                    _label_rectangle.Transformby(_label_rectangle.ECSMatrix.GetInvertion)

                    Dim _invert As Matrix = _ec.GetInvertion


                    _label_one.Transformby(_invert)

                    _label_matrix = _get_label_matrix()


                    ' _outer_ecs keeps a copy of the symbol's ECS matrix as it stood when the
                    ' label was re-aligned.
                    _outer_ecs = ECSMatrix.Clone


                    _invert = _label_matrix * _outer_ecs.GetInvertion

                    _invert.ScaleMatrix(1, 1, 1)

                    _label_one.Transformby(_invert)

                    _label_one.Update()


                    ' For a reversed label that turns, unit Y is mapped through the offset-free
                    ' ECS. A positive x+y sum picks +90°, otherwise -90°. Example: with no
                    ' rotation (0,1) stays (0,1), the sum is 1, and the rotation is π/2. The label
                    ' is then shifted so its centre returns to the saved point.
                    If _reverse_label_orientation Then

                        If DescriptionTurns Then

                            Dim _m As Object = ECSMatrix.Clone

                            _m.Offset = New gPoint

                            Dim _ptp1 As New gPoint

                            _m.TransformPt(New gPoint(0, 1), _ptp1)

                            _label_one.Rotation = If(_ptp1.x + _ptp1.y > 0, Math.PI * 0.5, Math.PI * -0.5)

                            _label_one.Update()

                            _label_one.InsertionPoint += (CType(_lb, gPoint) - _label_one.BoundingBox.MidPoint)

                        End If

                    Else

                        ' A Top feeder is drawn upside down relative to Bottom, so its text is
                        ' turned by π to read the right way. Every other orientation uses 0.
                        If TypeOf _orientation Is Top Then

                            _label_one.Rotation = Math.PI
                        Else

                            _label_one.Rotation = 0

                        End If

                        ' Moves the label by the saved centre minus the new centre. Example: saved
                        ' (5,5) and new centre (3,4) move it by (2,2).
                        _label_one.InsertionPoint += (CType(_lb, gPoint) - _label_one.BoundingBox.MidPoint)

                    End If

                End If

            End If

        End Sub

        ''' <summary>
        ''' Prepares the main rectangle after a change. In manual mode, the user's placement is
        ''' re-aligned only for left/right or mirroring changes, and recentred only then. On paste
        ''' it is re-aligned when the orientation differs from the parent group's, or when there is
        ''' no parent chain to compare against. In automatic mode it is always re-aligned and
        ''' recentred.
        ''' </summary>
        Protected Sub _finish_preparations_labels_a()

            If LabelManualMode Then

                If _performing_left_right_orientation OrElse _performing_mirroring_orientation Then

                    _prepare_label_rectangle_for_transformation_internal(_label_rectangle)
                    _label_rectangle_insertion_point_alt_internal()


                ElseIf _performing_paste Then

                    If Not ref Is Nothing AndAlso Not CType(ref, Primitives.CircuitOM).Group Is Nothing AndAlso Not CType(ref, Primitives.CircuitOM).Group.Parent Is Nothing Then

                        ' IsNot compares object identity, so two distinct orientation instances
                        ' count as different even if they are of the same type.
                        If AbsoluteOrientation IsNot CType(ref, Primitives.CircuitOM).Group.Parent.Internal.AbsoluteOrientation Then

                            _prepare_label_rectangle_for_transformation_internal(_label_rectangle)

                        End If

                    Else

                        _prepare_label_rectangle_for_transformation_internal(_label_rectangle)

                    End If

                End If

                ' In manual mode the rectangle itself is reset to an identity frame in every case,
                ' while label one keeps its manually placed insertion point.
                If Not _label_rectangle Is Nothing Then

                    Dim _label As vdMText = _label_rectangle._label_one

                    _label.Update()
                    _label_rectangle.Update()
                    _do_update()

                    Dim _ec As Object = _label.ECSMatrix.Clone
                    Dim _es As Object = _label_rectangle.ECSMatrix.Clone
                    Dim _lb As Object = _label_rectangle._label_one.BoundingBox.MidPoint.Clone

                    Dim _pa As Object = _label_rectangle.Origin.Clone

                    _label_rectangle.Transformby(_label_rectangle.ECSMatrix.GetInvertion)

                End If

            Else

                ' Automatic placement: re-align to the orientation, then centre over the insert.
                _prepare_label_rectangle_for_transformation_internal(_label_rectangle)

                _label_rectangle_insertion_point_alt_internal()

            End If

        End Sub

        ''' <summary>
        ''' The alternate rectangle ignores LabelManualMode and is always re-aligned and recentred.
        ''' </summary>
        Protected Sub _finish_preparations_labels_b()

            _prepare_label_rectangle_for_transformation_internal(_alternate_label_rectangle)

            _alternate_label_rectangle_insertion_point_alt_internal()


        End Sub

        ''' <summary>
        ''' Puts the rectangle in a known state (updated, bottom orientation) before the finishing
        ''' step transforms it.
        ''' </summary>
        Protected Overridable Sub _prepare_label_rectangle_internal(_label_rectangle As LabelRectangle)

            _label_rectangle.Update()

            _label_rectangle._absolute_orientation = _bottom

        End Sub

        Protected Sub _prepare_label_rectangle()

            _prepare_label_rectangle_internal(_label_rectangle)

            _finish_preparations_labels_a()

        End Sub

        Protected Sub _prepare_alternate_label_rectangle()

            _prepare_label_rectangle_internal(_alternate_label_rectangle)

            _finish_preparations_labels_b()

        End Sub

        ''' <summary>
        ''' Main rectangle first, then the alternate one; the two chains are independent.
        ''' </summary>
        Protected Sub _prepare_label_rectangles()

            _prepare_label_rectangle()

            _prepare_alternate_label_rectangle()

        End Sub

        ''' <summary>
        ''' Transforms the device list only when it exists and has been flagged _prepared. The ECS
        ''' undo check runs before it is moved to the current orientation.
        ''' </summary>
        Protected Overridable Sub _prepare_devices()

            If Not _devices Is Nothing AndAlso _devices._prepared Then

                _check_undo_ecs_matrix()

                _prepare_list_for_transformation(_devices, _orientation)

            End If

        End Sub

        ''' <summary>
        ''' Same guard and steps as _prepare_devices, applied to the external devices.
        ''' </summary>
        Protected Overridable Sub _prepare_external_devices()

            If Not _external_devices Is Nothing AndAlso _external_devices._prepared Then

                _check_undo_ecs_matrix()

                _prepare_list_for_transformation(_external_devices, _orientation)

            End If

        End Sub

        ''' <summary>
        ''' Ways go through _prepare_labels_ways_internal rather than
        ''' _prepare_list_for_transformation, after the same _prepared guard.
        ''' </summary>
        Protected Overridable Sub _prepare_ways()

            If Not _ways Is Nothing AndAlso _ways._prepared Then

                _check_undo_ecs_matrix()

                _prepare_labels_ways_internal(_ways, _orientation)

            End If

        End Sub


        ''' <summary>
        ''' Runs only for symbols registered with a document. _absolute_orientation is synced to
        ''' _orientation before the base preparations. Then come the device lists, ways and both
        ''' label rectangles. The labels are transformed with a copy of the current ECS matrix, and
        ''' label two is prepared last.
        ''' </summary>
        Public Overrides Sub _preparations()

            _check_preparations()

            If MyBase.IsDocumentRegister Then

                _check_undo_ecs_matrix()

                _absolute_orientation = _orientation

                MyBase._preparations()

                _prepare_devices()

                _prepare_external_devices()

                _prepare_ways()

                _prepare_label_rectangles()

                _prepare_labels_for_transformation(ECSMatrix.Clone, True)

                _preparations_label_two(0)

            End If

        End Sub


        ''' <summary>
        ''' Converts a local connection point to drawing coordinates. It is rotated and scaled by
        ''' the offset-free ECS, then Origin is added. Example: no rotation, connection (2,0) and
        ''' Origin (10,5) give (12,5).
        ''' </summary>
        Protected Overridable Function _way_internal(_connection As gPoint) As gPoint

            Dim _ecs_matrix = ECSMatrix.Clone

            _ecs_matrix.Offset = New gPoint

            Dim _rd As New gPoint

            _ecs_matrix.TransformPt(_connection, _rd)

            _rd += New gPoint(Origin)

            Return _rd

        End Function


        ''' <summary>
        ''' Hides every way shape immediately and updates each one, regardless of _ways_invisible.
        ''' </summary>
        Private Sub _clear_ways_internal()

            _check_undo()

            For Each _c In _ways.shapes

                _c.visibility = vdFigure.VisibilityEnum.Invisible

                _c.Update()

            Next

        End Sub

        ''' <summary>
        ''' Unlike the per-index methods, this also sets _has_clear_ways and hides the shapes at
        ''' once.
        ''' </summary>
        Public Overridable Sub _clear_all_ways(Optional _side As FeederSide = FeederSide.One)

            _check_undo()

            _has_clear_ways = True

            _clear_ways_internal()

        End Sub

        ''' <summary>
        ''' Records ways 0 to _index-1 as invisible. Example: _index 3 adds 0, 1 and 2. It only
        ''' changes the set; no shape changes visibility here.
        ''' </summary>
        Public Overridable Sub _clear_ways_before(_index As UInt32, Optional _side As FeederSide = FeederSide.One)

            _check_undo()

            For _i = 0 To _index - 1

                _ways_invisible.Add(_i)

            Next

        End Sub

        ''' <summary>
        ''' Records every way after _index up to _number_ways-1. Example: _index 2 with five ways
        ''' adds 3 and 4.
        ''' </summary>
        Public Overridable Sub _clear_ways_after(_index As UInt32, Optional _side As FeederSide = FeederSide.One)

            _check_undo()

            For _i = _index + 1 To _number_ways - 1

                _ways_invisible.Add(_i)

            Next

        End Sub

        Public Overridable Sub _clear_way(_index As UInt32, Optional _side As FeederSide = FeederSide.One)

            _check_undo()

            _ways_invisible.Add(_index)

        End Sub

        ''' <summary>
        ''' Removing the index from the set makes _way_visible report the way as visible again.
        ''' </summary>
        Public Overridable Sub _restore_way(_index As UInt32, Optional _side As FeederSide = FeederSide.One)

            _check_undo()

            _ways_invisible.Remove(_index)

        End Sub

        ''' <summary>
        ''' Hides the shapes whose position in the collection is in _invisible, or all of them when
        ''' _all is set. Because AndAlso binds tighter than OrElse, _all bypasses the null check on
        ''' the set. Busbar trunking types are left untouched. Shapes are only ever hidden here,
        ''' never made visible.
        ''' </summary>
        Protected Sub _hide_cleared_ways(_collection As Collection, _invisible As OrderedSet(Of UInt32), _all As Boolean)

            If TypeOf Me Is BusBarTrunkingSection OrElse TypeOf Me Is BusBarTrunkingSystem Then

                Return
            End If

            If Not _collection Is Nothing Then

                If Not _collection.shapes Is Nothing Then

                    For _i = 0 To _collection.shapes.Count - 1

                        If _all OrElse _invisible IsNot Nothing AndAlso _invisible.Contains(_i) Then

                            Dim _feeder = _collection.shapes(_i)

                            If Not _feeder Is Nothing AndAlso _feeder.visibility <> vdFigure.VisibilityEnum.Invisible Then

                                _feeder.visibility = vdFigure.VisibilityEnum.Invisible

                            End If

                        End If

                    Next

                End If

            End If

        End Sub


        ''' <summary>
        ''' Creates the forced-visible set on first use, so the force and unforce methods never meet
        ''' Nothing.
        ''' </summary>
        Public Overridable Sub _check_appearance_of_external_devices()

            If _forced_visible_external_devices Is Nothing Then

                _forced_visible_external_devices = New OrderedSet(Of UInteger)

            End If

        End Sub


        Public Overridable Sub _unforce_appearance_of_external_devices(_index As UInt32, Optional _side As FeederSide = FeederSide.One)

            _check_undo()

            _check_appearance_of_external_devices()

            _forced_visible_external_devices.Remove(_index)

        End Sub

        Public Overridable Sub _force_appearance_of_external_devices(_index As UInt32, Optional _side As FeederSide = FeederSide.One)

            _check_undo()

            _check_appearance_of_external_devices()

            _forced_visible_external_devices.Add(_index)

        End Sub


        ''' <summary>
        ''' Unlike the single-index methods, this neither creates the set first nor calls
        ''' _check_undo, so the set must already exist.
        ''' </summary>
        Public Overridable Sub _unforce_appearance_all_external_devices()

            _forced_visible_external_devices.Clear()

        End Sub

        ''' <summary>
        ''' Reports only whether the index is recorded in _ways_invisible; it ignores
        ''' _has_clear_ways and the shapes' actual visibility.
        ''' </summary>
        Public Overridable Function _way_visible(_index As UInt32, Optional _side As FeederSide = FeederSide.One)

            If Not _ways_invisible.Contains(_index) Then

                Return True

            Else

                Return False

            End If

        End Function

        ''' <summary>
        ''' A way exists when the external-device connection array has an entry at that index.
        ''' Example: with length 4, index 3 is true and index 4 is false.
        ''' </summary>
        Public Overridable Function HasWay(_index As UInt32, Optional _side As FeederSide = FeederSide.One) As Boolean

            Return _external_devices._connections.Length > _index

        End Function

        Public Overridable Function ElementAtWay(_index As UInt32, Optional _side As FeederSide = FeederSide.One) As LinkedList(Of BaseShape)

            Return _external_devices(_index)

        End Function

        Public Overridable Property WayOffset(Optional _side As FeederSide = FeederSide.One) As UInt32
            Get
                Return _ways_labels_offset
            End Get
            Set(value As UInteger)
                _check_undo()
                _ways_labels_offset = value
            End Set
        End Property

        ''' <summary>
        ''' An out-of-range index returns a zero point instead of throwing; an empty connection
        ''' array sends every index there. Otherwise a copy of the connection is converted by
        ''' _way_internal.
        ''' </summary>
        Public Overridable Function Way(u As UInt16, Optional side As FeederSide = FeederSide.One) As gPoint Implements Primitives.DeviceManager.Way

            If u > _external_devices._connections.Length - 1 Then

                Return New gPoint

            Else

                Return _way_internal(New gPoint(_external_devices._connections(u)))


            End If


        End Function

        Public Overridable Function Ways(Optional _side As FeederSide = FeederSide.One) As Collection

            Return _ways

        End Function

        ''' <summary>
        ''' Returns Nothing when the index is at or beyond the number of way shapes.
        ''' </summary>
        Public Overridable Function WayShapes(_index As UInt32, Optional _side As FeederSide = FeederSide.One) As BaseShape

            If _ways.shapes.Count <= _index Then

                Return Nothing

            Else

                Return _ways.shapes(_index)

            End If

        End Function


        ''' <summary>
        ''' Plain storage shared across sides; the setter does not call _check_undo.
        ''' </summary>
        Public Overridable Property Max(Optional side As FeederSide = FeederSide.One) As gPoint Implements Primitives.DeviceManager.Max
            Get
                Return _max
            End Get
            Set(value As gPoint)

                _max = value

            End Set
        End Property

        ''' <summary>
        ''' Repositions only when the index is below the external-device count, but Update runs
        ''' either way.
        ''' </summary>
        Public Overridable Sub _reposition_external_devices(u As Integer, Optional side As FeederSide = FeederSide.One) Implements Primitives.DeviceManager._reposition_external_devices

            _check_undo()

            If _external_devices._count > u Then

                _external_devices._reposition(u)

            End If

            Update()

        End Sub

        ''' <summary>
        ''' Reads conductor-extension connections and returns a copy. An index at or past the count
        ''' gives a zero point.
        ''' </summary>
        Public Overridable Function Connection(u As UInt16, Optional side As FeederSide = FeederSide.One) As gPoint Implements Primitives.DeviceManager.Connection

            If _conductor_extensions._count > u Then

                Return New gPoint(_conductor_extensions._connections(u))

            Else

                Return New gPoint

            End If

        End Function

        ''' <summary>
        ''' Same as Connection, but for the internal device list.
        ''' </summary>
        Public Overridable Function ConnectionInternal(u As UInt16, Optional side As FeederSide = FeederSide.One) As gPoint Implements Primitives.DeviceManager.ConnectionInternal

            If _devices._count > u Then

                Return New gPoint(_devices._connections(u))

            Else

                Return New gPoint

            End If

        End Function


        ''' <summary>
        ''' Entry i is the horizontal distance between the origins of way i and way i+1. Example:
        ''' origins at x 0, 10 and 25 with _way_width 8 give [10, 15, 8]. At least one way shape
        ''' must exist, because shapes(0) is read first.
        ''' </summary>
        Public Overridable Function _get_breadths(Optional _side As FeederSide = FeederSide.One) As Double()

            Dim _d As Double() = Array.CreateInstance(GetType(Double), _number_ways)


            Dim _gp1 = _ways.shapes(0).Origin

            For _i = 1 To _number_ways - 1

                Dim _gp2 = _ways.shapes(_i).Origin

                _d(_i - 1) = Math.Abs(_gp1.x - _gp2.x)

                _gp1 = _gp2

            Next

            ' The last way has no neighbour after it, so its entry is the way width.
            _d(_number_ways - 1) = _way_width


            Return _d

        End Function

        ''' <summary>
        ''' Renumbers each device's _module to its slot index, from bottom to the end of the array,
        ''' so module numbers match positions after a shift. Empty slots are skipped.
        ''' </summary>
        Public Overridable Sub _reset_modules(_array As Array, Optional bottom As Integer = 0)

            _check_undo()

            For _i = bottom To _array.Length - 1

                Dim _l As LinkedList(Of BaseShape) = _array(_i)

                If Not _l Is Nothing Then

                    For Each _d As Device In _l

                        _d._module = _i
                    Next

                End If

            Next

        End Sub

        ''' <summary>
        ''' Unhooks handlers for both the device list and the store list at one slot before that
        ''' slot is shifted away.
        ''' </summary>
        Protected Sub _dispose_for_shift_single_phase(_list As LinearArrangement, index As UInteger, side As FeederSide)

            _check_undo()

            _unhook_device_handlers_from_list(_list._devices(index), side)

            _unhook_device_handlers_from_list(_list._store(index), side)

        End Sub

        ''' <summary>
        ''' A three-phase way covers three consecutive slots, so handlers are unhooked at index,
        ''' index+1 and index+2.
        ''' </summary>
        Protected Sub _dispose_for_shift_three_phase(_list As LinearArrangement, index As UInteger, side As FeederSide)

            _check_undo()

            _unhook_device_handlers_from_list(_list._devices(index), side)

            _unhook_device_handlers_from_list(_list._store(index), side)

            _unhook_device_handlers_from_list(_list._devices(index + 1), side)

            _unhook_device_handlers_from_list(_list._store(index + 1), side)

            _unhook_device_handlers_from_list(_list._devices(index + 2), side)

            _unhook_device_handlers_from_list(_list._store(index + 2), side)

        End Sub

        ''' <summary>
        ''' Fills every Nothing slot in both arrays with an empty list, so later code can enumerate
        ''' every slot after a shift.
        ''' </summary>
        Protected Sub _recreate_lists(_l As LinearArrangement)

            For _i = 0 To _l._devices.Length - 1

                If _l._devices(_i) Is Nothing Then

                    _l._devices(_i) = New ExtendedLinkedList(Of BaseShape)

                End If

            Next

            For _i = 0 To _l._store.Length - 1

                If _l._store(_i) Is Nothing Then

                    _l._store(_i) = New ExtendedLinkedList(Of BaseShape)

                End If

            Next

        End Sub

        ''' <summary>
        ''' The order matters: handlers are unhooked before the slots move, modules are renumbered
        ''' from index upward, and emptied slots are then refilled.
        ''' </summary>
        Protected Overridable Sub _shift_devices_down_single_phase_internal(_l As LinearArrangement, index As UInteger, side As FeederSide, _number_ways As UInt32)

            _check_undo()

            _dispose_for_shift_single_phase(_l, index, side)

            _shift_array_down(_l._devices, _number_ways, index)

            _shift_array_down(_l._store, _number_ways, index)

            _reset_modules(_l._devices, index)

            _reset_modules(_l._store, index)

            _recreate_lists(_l)

        End Sub

        ''' <summary>
        ''' Same sequence as the single-phase version, but the arrays are moved with
        ''' _shift_ways_down.
        ''' </summary>
        Protected Overridable Sub _shift_devices_down_three_phase_internal(_l As LinearArrangement, index As UInteger, side As FeederSide, _number_ways As UInt32)

            _check_undo()

            _dispose_for_shift_three_phase(_l, index, side)

            _shift_ways_down(_l._devices, _number_ways, index)

            _shift_ways_down(_l._store, _number_ways, index)

            _reset_modules(_l._devices, index)

            _reset_modules(_l._store, index)

            _recreate_lists(_l)

        End Sub

        ''' <summary>
        ''' Applies the same single-phase shift to internal devices, external devices and conductor
        ''' extensions, so all three stay aligned by index.
        ''' </summary>
        Protected Overridable Sub _shift_devices_down_single_phase(index As UInteger, side As FeederSide)

            _check_undo()

            _shift_devices_down_single_phase_internal(_devices, index, side, _number_ways)

            _shift_devices_down_single_phase_internal(_external_devices, index, side, _number_ways)

            _shift_devices_down_single_phase_internal(_conductor_extensions, index, side, _number_ways)

        End Sub

        Protected Overridable Sub _shift_devices_down_three_phase(index As UInteger, side As FeederSide)

            _check_undo()

            _shift_devices_down_three_phase_internal(_devices, index, side, _number_ways)

            _shift_devices_down_three_phase_internal(_external_devices, index, side, _number_ways)

            _shift_devices_down_three_phase_internal(_conductor_extensions, index, side, _number_ways)

        End Sub

        ''' <summary>
        ''' A node on L1, L2 or L3 is treated as single-phase. Any other phase value uses the
        ''' three-slot shift.
        ''' </summary>
        Public Overridable Sub _shift_devices_down(index As UInteger, Optional side As FeederSide = FeederSide.One)

            _check_undo()


            Dim _ph As ElectricalOMCommon.Elements.Phase = _find_phase(ref.TreeNode)

            If _ph = ElectricalOMCommon.Elements.Phase.L1 OrElse _ph = ElectricalOMCommon.Elements.Phase.L2 OrElse _ph = ElectricalOMCommon.Elements.Phase.L3 Then

                _shift_devices_down_single_phase(index, side)

            Else

                _shift_devices_down_three_phase(index, side)

            End If


        End Sub


        Public Sub _set_final_circuit_standard_breadth(x As Double) Implements Primitives.DeviceManager._set_final_circuit_standard_breadth

            _check_undo()
            _final_circuit_standard_breadth = x

        End Sub


        Public Sub _set_way_width(x As Double) Implements Primitives.DeviceManager._set_way_width

            _check_undo()
            _way_width = x

        End Sub


        Public Overrides Sub _remove_grips() Implements Primitives.DeviceManager._remove_grips
        End Sub

        ''' <summary>
        ''' Returns the type of the orientation that Layouts.Algo._mirror gives for the current one.
        ''' </summary>
        Public Function _mirror() As Type Implements Primitives.DeviceManager._mirror

            Return Layouts.Algo._mirror(_orientation).GetType

        End Function

        ''' <summary>
        ''' Maps the bounding boxes of the ways, devices, conductor extensions and external devices
        ''' into drawing coordinates and adds each to the caller's box. The box is extended, not
        ''' reset.
        ''' </summary>
        Public Overridable Sub _device_boxes(box As Box, Optional side As FeederSide = FeederSide.One)

            Dim _ecs_matrix As Matrix
            Dim _b As Box

            _b = _ways.BoundingBox

            _ecs_matrix = ECSMatrix

            _b.TransformBy(_ecs_matrix)

            box.AddBox(_b)

            _b = _devices.BoundingBox

            _b.TransformBy(_ecs_matrix)

            box.AddBox(_b)

            _b = _conductor_extensions.BoundingBox

            _b.TransformBy(_ecs_matrix)

            box.AddBox(_b)

            _b = _external_devices.BoundingBox

            _b.TransformBy(_ecs_matrix)

            box.AddBox(_b)

        End Sub

        ''' <summary>
        ''' Scans from the start and stops at the first Bridge, returning the index after it, or at
        ''' the first RCD or Placeholder, returning the index before it. An empty list gives 0. With
        ''' no match the loop variable ends at Count, so Count-1 is returned. Examples: [X, Bridge]
        ''' gives 2, [X, RCD] gives 0, and [X, Y, Z] gives 2.
        ''' </summary>
        Public Overridable Function _position_cpd(l As LinkedList(Of BaseShape))

            If l.Count = 0 Then

                Return 0

            Else

                Dim i As Integer

                For i = 0 To l.Count - 1

                    Dim temp = l(i)

                    If TypeOf temp Is Bridge Then

                        Return i + 1

                    ElseIf TypeOf temp Is RCD Then

                        Return i - 1

                    ElseIf TypeOf temp Is Placeholder Then

                        Return i - 1

                    End If

                Next

                Return i - 1

            End If

        End Function

    End Class
End Namespace
