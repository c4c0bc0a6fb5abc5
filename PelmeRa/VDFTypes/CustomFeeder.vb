' Manages a feeder board's arc flash caution label and places it, and label two, outside the
' board. SetArcFlashLabel creates or updates the caution text and records undo. Each time label
' two is emitted, the overridden _add_label_two_to_entities also emits the arc flash label: it
' orients it to the feeder's axes, sizes it and, unless it was moved by hand, places it. Placement
' works in a UV frame chosen from the board side nearest the incomer point. The board, incomer
' lead strips, label two and device boxes become obstacles; _clear_u_min slides the label along U
' to the nearest free spot, and _put_label_corner moves it there. The two _keep_label_two methods
' use the same frame for label two itself.
#Region "Imports"

Imports DevExpress.Utils.Extensions
Imports ElectricalOMCommon
Imports ElectricalOMDB
Imports PelmeRa.Converters
Imports PelmeRa.Primitives
Imports Wintellect.PowerCollections
Imports System.Linq
Imports System.Diagnostics.CodeAnalysis
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdObjects

#End Region

Namespace VDFTypes
    <Serializable>
    Partial Public Class CustomFeeder
        Inherits CustomSymbol
        Implements ISerializable, IEnumerable(Of gPoint), DeviceManager


#Region "Properties"

        Public Shared _pad_label As Double = 0.15

        Dim _arc_flash_label As vdMText
        Dim _arc_flash_label_color As Color
        Dim _arc_flash_label_moved As Boolean
        Dim _arc_flash_label_turned As Boolean
        ''' <summary>
        ''' Feeder direction vectors (x and y of the ECS axes) at the last orientation; Nothing
        ''' forces _orient_arc_flash_label to re-orient on its next call.
        ''' </summary>
        Dim _arc_flash_label_oriented() As Double
        ''' <summary>
        ''' Value of the turned flag at the last orientation, so a changed flag also forces
        ''' re-orientation.
        ''' </summary>
        Dim _arc_flash_label_oriented_turned As Boolean
        ''' <summary>
        ''' Text last given to SetArcFlashLabel; together with the color it drives the early return
        ''' there and the signature.
        ''' </summary>
        Dim _arc_flash_label_text As String
        ''' <summary>
        ''' Set once the one-time 0.2 scale has been applied, so a label that is not matched to
        ''' label two is never shrunk twice.
        ''' </summary>
        Dim _arc_flash_label_scaled_alone As Boolean
        ''' <summary>
        ''' Local box of label two from the last automatic layout; in manual mode it stands in for
        ''' label two when choosing the arc label's side and row.
        ''' </summary>
        Dim _arc_flash_label_board_label_default As Box

        Public WithEvents _devices As LayoutDependentArrangement

        Public WithEvents _conductor_extensions As LayoutDependentArrangement

        Public WithEvents _external_devices As LayoutDependentArrangement

        Protected _number_ways As UInteger
        Protected _reversed As Boolean
        Protected _max As gPoint

        Protected _number_times As UInteger
        Protected _minimum_extent As Double

        Public Const _hidden_way_height As Double = 0.001
        Protected _ways_labels_offset As UInteger

        Protected _has_clear_ways As Boolean

        Protected _ways_invisible As OrderedSet(Of UInt32)

        Public _label_rectangle As LabelRectangle
        Public _alternate_label_rectangle As LabelRectangle

        Public _hide_supply As Boolean
        Public _orphand_source As Boolean

        Protected _my_box As Box
        Protected _my_box_a As Box

        Const _standard_max_label_extent As Double = 6
        Const _standard_max_label_extent_height As Double = 2

        Public _presentation_mode As Boolean

        Protected _reverse_label_two_orientation As Boolean

        Protected _reverse_label_orientation As Boolean

        Protected _L1onTop As Boolean

        Public _width_extra_applied As Double

        Dim _way_height_saved As Boolean

        Public CustomWays As Boolean

        Public ___boxDB As Box
        Friend __boxDb, __boxDb_Simple, ___boxDb_Simple As Box

        '
        '   True when the arc flash caution label was moved by hand and must not be placed automatically.
        '
        Public Property ArcFlashLabelMoved As Boolean
            Get
                Return _arc_flash_label_moved
            End Get
            Set(value As Boolean)
                If value <> _arc_flash_label_moved Then
                    ' Undo is recorded only when the value really changes, so repeated writes of
                    ' the same value leave the undo history alone.
                    _check_undo()
                    _arc_flash_label_moved = value
                End If
            End Set
        End Property

        '
        '   True when the arc flash caution label is turned; changing it forces a new orientation.
        '
        Public Property ArcFlashLabelTurned As Boolean
            Get
                Return _arc_flash_label_turned
            End Get
            Set(value As Boolean)
                If value <> _arc_flash_label_turned Then
                    _check_undo()
                    _arc_flash_label_turned = value
                    ' Clearing the cached directions makes the next emission rotate the label
                    ' again, even if the feeder itself did not turn.
                    _arc_flash_label_oriented = Nothing
                End If
            End Set
        End Property

#End Region

#Region "Functions"

        '
        '   indicates if the arc flash caution label is being displayed.
        '
        '   Returns:
        '	True if the arc flash caution label is being displayed.
        '	False otherwise.
        '
        Public Function ArcFlashLabelShown() As Boolean
            ' All three conditions are needed: the label may not exist yet, may be hidden, or may
            ' hold an empty string.
            Return _arc_flash_label IsNot Nothing AndAlso
                _arc_flash_label.visibility = vdFigure.VisibilityEnum.Visible AndAlso
                Not String.IsNullOrEmpty(_arc_flash_label.TextString)
        End Function

        '
        '   clearance kept around the arc flash caution label.
        '
        Const _arc_flash_label_clear_gap As Double = 0.5

        '
        '   returns the signature of the SHOWN arc flash caution label
        ' that identifies it, for the synchronization logic to detect changes.
        '
        Public Function ArcFlashLabelSignature() As String
            ' The empty result covers both a hidden label and one never set, so a change between
            ' those states does not alter the signature. A shown label with text "X" and color
            ' ARGB -65536 yields "X|-65536".
            Return If(
                Not ArcFlashLabelShown() OrElse _arc_flash_label_text Is Nothing,
                "",
                _arc_flash_label_text & "|" & CStr(_arc_flash_label_color.ToArgb())
            )
        End Function

        '
        '   sets the arc flash caution label.
        '   
        '   Arguments:
        '   label - the text of the caution label.
        '   visibility - invisible hides the label; otherwise the label is shown with the given text.
        '   color - the color of the label.
        '
        Public Sub SetArcFlashLabel(label As String, visibility As vdFigure.VisibilityEnum, color As Color)
            ' Hiding leaves the text and color in place and only records undo when the label is
            ' currently not invisible; an absent label is a no-op.
            If visibility = vdFigure.VisibilityEnum.Invisible Then
                If _arc_flash_label IsNot Nothing AndAlso _arc_flash_label.visibility <> vdFigure.VisibilityEnum.Invisible Then
                    _check_undo()
                    _arc_flash_label.visibility = vdFigure.VisibilityEnum.Invisible
                    Update()
                End If
                Return
            End If
            ' Same text and color on an already visible label returns before _check_undo, so no
            ' empty undo step is recorded.
            If _arc_flash_label IsNot Nothing AndAlso _arc_flash_label.visibility = vdFigure.VisibilityEnum.Visible AndAlso
                    _arc_flash_label_text = label AndAlso _arc_flash_label_color = color Then Return
            _check_undo()
            ' The arc label is emitted only through _add_label_two_to_entities, so label two must
            ' exist and be visible for the caution label to appear.
            If _label_two Is Nothing Then
                _check_label_two()
                _label_two.visibility = vdFigure.VisibilityEnum.Visible
            End If
            If _arc_flash_label Is Nothing Then
                _arc_flash_label = New vdMText
                _arc_flash_label.SetUnRegisterDocument(Document)
                _arc_flash_label.setDocumentDefaults()
                ' A new text has no orientation yet; clearing the cache makes the first emission
                ' rotate it.
                _arc_flash_label_oriented = Nothing
            End If
            _arc_flash_label.TextString = label
            _arc_flash_label_text = label
            _arc_flash_label_color = color
            _arc_flash_label.visibility = visibility
            ' Stores the feeder's handle on the label so the label can be traced back to its
            ' owner.
            _arc_flash_label.XProperties("parent") = Handle
            _arc_flash_label_height()
            _arc_flash_label.Update()
            Update()
        End Sub

        Private Sub _arc_flash_label_height()
            ' When label two has been scaled and has a positive height, the arc label copies that
            ' height; the 1e-6 tolerance avoids rewriting an equal height.
            If _label_two IsNot Nothing AndAlso _label_two_scaled AndAlso _label_two.Height > 0 Then
                If Math.Abs(_arc_flash_label.Height - _label_two.Height) > 0.000001 Then _arc_flash_label.Height = _label_two.Height
            ElseIf Not _arc_flash_label_scaled_alone Then
                Dim _scale As New Matrix
                _scale.ScaleMatrix(0.2, 0.2, 1)
                _arc_flash_label.Transformby(_scale)
                _arc_flash_label_scaled_alone = True
            End If
        End Sub

        Protected Overrides Sub _add_label_two_to_entities(_label As vdMText, ByRef _entities As vdEntities)
            ' The base call adds label two first; the arc label follows only when it exists and is
            ' visible.
            MyBase._add_label_two_to_entities(_label, _entities)
            If _arc_flash_label Is Nothing OrElse _arc_flash_label.visibility <> vdFigure.VisibilityEnum.Visible Then Return
            Try
                _arc_flash_label.SetUnRegisterDocument(Document)
                ' setDocumentDefaults resets the text's settings, so the horizontal justification
                ' is saved before and restored after it.
                Dim _hj As VdConstHorJust = _arc_flash_label.HorJustify
                _arc_flash_label.setDocumentDefaults()
                _arc_flash_label.HorJustify = _hj
                If Layer IsNot Nothing AndAlso _arc_flash_label.Layer IsNot Layer Then _arc_flash_label.Layer = Layer
                ' A zero alpha, as in the default value of an unset color field, leaves the pen
                ' color as the document default.
                If _arc_flash_label_color.A <> 0 Then _arc_flash_label.PenColor.SystemColor = _arc_flash_label_color
                ' Order matters: orient, then size, then update, so that placement measures the
                ' final bounding box. A label moved by hand keeps its position.
                _orient_arc_flash_label()
                _arc_flash_label_height()
                _arc_flash_label.Update()
                If Not _arc_flash_label_moved Then _place_arc_flash_label()
                _entities.Add(_arc_flash_label)
            Catch
            End Try
        End Sub

        '
        '   the x and y directions of the feeder's ECS, without its translation.
        '
        Private Function _arc_flash_label_directions() As Double()
            ' Zeroing the offset of a copy leaves only rotation and scale. Transforming the unit x
            ' and y vectors then gives the feeder's axis directions, returned as {xx, xy, yx, yy}.
            Dim __ecs As Object = ECSMatrix.Clone()
            __ecs.Offset = New gPoint()
            Dim _longitudinal As New gPoint()
            Dim _transverse As New gPoint()
            __ecs.TransformPt(New gPoint(1, 0, 0), _longitudinal)
            __ecs.TransformPt(New gPoint(0, 1, 0), _transverse)
            Return {_longitudinal.x, _longitudinal.y, _transverse.x, _transverse.y}
        End Function

        '
        '   re-orients the arc flash label to the feeder's directions, keeping its center in place.
        '
        Private Sub _orient_arc_flash_label()
            Dim __directions() As Double = _arc_flash_label_directions()
            ' Skips all work when neither the feeder's directions (within 1e-6) nor the turned
            ' flag changed since the last orientation.
            If _arc_flash_label_oriented IsNot Nothing AndAlso _arc_flash_label_oriented_turned = _arc_flash_label_turned Then
                Dim __same As Boolean = True
                For __i As Integer = 0 To 3
                    If Math.Abs(__directions(__i) - _arc_flash_label_oriented(__i)) > 0.000001 Then
                        __same = False
                    End If
                Next
                If __same Then Exit Sub
            End If
            _arc_flash_label.Update()
            Dim _old_center As gPoint = _arc_flash_label.BoundingBox.MidPoint
            ' The label's own current rotation is undone first, so successive orientations replace
            ' each other instead of piling up.
            Dim _undo_rotation As Matrix = _arc_flash_label.ECSMatrix.GetInvertion()
            _undo_rotation.Offset = New gPoint()
            _arc_flash_label.Transformby(_undo_rotation)
            Dim _ecs_inv As Matrix = ECSMatrix.GetInvertion()
            ' The optional turn is combined with the inverse of the feeder's ECS, which cancels
            ' the rotation the feeder applies when the label is drawn; the offset is cleared so
            ' only rotation and scale are applied.
            Dim _rotation As Matrix = CType(If(_arc_flash_label_turned, _matrix_rotate_pos(), Matrix.Identity.Clone()), Matrix) * _ecs_inv
            _rotation.Offset = New gPoint()
            _arc_flash_label.Transformby(_rotation)
            _arc_flash_label.Update()
            Dim _new_center As gPoint = _arc_flash_label.BoundingBox.MidPoint
            ' Rotation moves the text around its insertion point, so the insertion point is
            ' shifted by old minus new center. With old center (3, 2) and new center (2.5, 2.4),
            ' the shift is (0.5, -0.4).
            _arc_flash_label.InsertionPoint = New gPoint(
                _arc_flash_label.InsertionPoint.x + _old_center.x - _new_center.x,
                _arc_flash_label.InsertionPoint.y + _old_center.y - _new_center.y,
                _arc_flash_label.InsertionPoint.z
            )
            _arc_flash_label_oriented = __directions
            _arc_flash_label_oriented_turned = _arc_flash_label_turned
        End Sub

        '
        '   places the arc flash label outside the board, next to the incomer point.
        '
        Private Sub _place_arc_flash_label()
            Dim __world_ecs As Matrix = ECSMatrix
            ' The board and every other box below are taken to world coordinates, so all
            ' comparisons share one frame.
            Dim _board As New Box(_bounding_box)
            _board.TransformBy(__world_ecs)
            If _board.IsEmpty Then Exit Sub
            Dim _two As Box = Nothing
            Dim _two_full As Box = Nothing
            If _label_two IsNot Nothing AndAlso Not String.IsNullOrEmpty(_label_two.TextString) Then
                Dim __two_board As New Box(_label_two.BoundingBox)
                If Not __two_board.IsEmpty Then
                    ' In automatic mode label two's local box is remembered each time. In manual
                    ' mode that remembered box, not the hand-placed label two, sets the arc
                    ' label's side and row; the hand-placed one still counts as an obstacle.
                    If Not LabelTwoManualMode Then _arc_flash_label_board_label_default = New Box(__two_board)
                    __two_board.TransformBy(__world_ecs)
                    _two_full = __two_board
                End If
            End If
            If Not LabelTwoManualMode Then
                _two = _two_full
            ElseIf _arc_flash_label_board_label_default IsNot Nothing Then
                _two = New Box(_arc_flash_label_board_label_default)
                _two.TransformBy(__world_ecs)
            End If
            Dim _incomer As gPoint = _arc_flash_label_incomer_point(__world_ecs, _two, _board)
            Dim __x As Double = _incomer.x - _board.MidPoint.x
            Dim __y As Double = _incomer.y - _board.MidPoint.y
            ' The side is the one the incomer lies most toward, relative to board size. For a 10
            ' by 4 board and an incomer 2 right and 3 above its center, 3/4 = 0.75 is at least
            ' 2/10 = 0.2, so turned is True and the sign is +1. The 1e-6 floor avoids division by
            ' zero for a flat board.
            Dim __turned As Boolean = Math.Abs(__y) / Math.Max(_board.Height, 0.000001) >= Math.Abs(__x) / Math.Max(_board.Width, 0.000001)
            Dim __sign As Double = If(__turned, If(__y >= 0, 1.0, -1.0), If(__x >= 0, 1.0, -1.0))
            Dim __uv As New UV(__turned, __sign)
            Dim __label As New Box(_arc_flash_label.BoundingBox)
            If __label.IsEmpty Then Exit Sub
            __label.TransformBy(__world_ecs)
            Dim __uv_box As UVBox = __uv.Map(__label)
            Dim __u_length As Double = __uv_box.UMax - __uv_box.UMin
            Dim __v_length As Double = __uv_box.VMax - __uv_box.VMin
            Dim __incomer_uv As UVPoint = __uv.Map(_incomer)
            Dim __side_box As UVBox = __uv.Map(_board)
            Dim _side_sign As Double = -1
            ' The label row starts one clear gap past the board's largest V.
            Dim __v_min As Double = __side_box.VMax + _arc_flash_label_clear_gap
            If _two IsNot Nothing Then
                Dim __s2 As UVBox = __uv.Map(_two)
                ' With label two present, the arc label goes to the opposite side of the incomer
                ' from label two's center, and its row starts no lower than label two's row.
                ' Without label two, the side is -1.
                _side_sign = If((__s2.UMin + __s2.UMax) / 2.0 >= __incomer_uv.U, -1.0, 1.0)
                __v_min = Math.Max(__s2.VMin, __v_min)
            End If
            Dim __v_max As Double = __v_min + __v_length
            Dim __u_incomer As Double = __incomer_uv.U
            Dim __obstacles As New List(Of UVBox)()
            ' A 0.1-wide strip from the incomer outward to infinite V keeps the label off the
            ' incomer lead.
            __obstacles.Add(New UVBox(__u_incomer - 0.05, __u_incomer + 0.05, __incomer_uv.V, Double.MaxValue))
            __obstacles.Add(__side_box)
            If _two_full IsNot Nothing Then __obstacles.Add(__uv.Map(_two_full))
            CustomFeeder._add_arc_flash_label_obstacles(Me, __uv, __obstacles)
            Dim __partner_fd As CustomFeeder = Nothing
            Try
                ' The feeder tagged on the parent tree node, when it is another feeder on the same
                ' layer, adds its devices as obstacles too; any failure in this lookup is ignored.
                __partner_fd = TryCast(ref.TreeNode.Parent.Tag.Internal, CustomFeeder)
                If __partner_fd IsNot Nothing AndAlso __partner_fd IsNot Me AndAlso __partner_fd.Layer Is Layer Then
                    CustomFeeder._add_arc_flash_label_obstacles(__partner_fd, __uv, __obstacles)
                End If
            Catch
            End Try
            ' The starting box sits one gap beside the incomer strip, extending away from it: to
            ' larger U for side +1, to smaller U for side -1.
            Dim __side_u As Double = __u_incomer + _side_sign * _arc_flash_label_clear_gap
            Dim __u_start As Double = CustomFeeder._clear_u_min(
                New UVBox(If(_side_sign > 0, __side_u, __side_u - __u_length), If(_side_sign > 0, __side_u + __u_length, __side_u), __v_min, __v_max),
                __obstacles, _arc_flash_label_clear_gap, CInt(_side_sign))
            Dim __target As gPoint = __uv.ToWorld(__u_start, __v_min, __u_start + __u_length, __v_max)
            ' The target is taken as the position of the label's minimum corner, so that corner is
            ' moved there.
            CustomFeeder._put_label_corner(_arc_flash_label, __world_ecs, __target, False, False)
        End Sub

        '
        '   start u of the position nearest to the label's own u where the label box overlaps no obstacle,
        ' keeping a lateral clear gap. a positive side only searches towards larger u values, a negative side
        ' only towards smaller ones. if no free position is found, the label's own u is returned.
        '
        Private Shared Function _clear_u_min(_label As UVBox, _obstacles As List(Of UVBox), _gap As Double,
                _side As Integer) As Double
            ' Overlap is tested with strict inequalities, so boxes that only touch count as free.
            ' The gap is applied only when generating candidates, not in this test.
            Dim __width As Double = _label.UMax - _label.UMin
            Dim __free As ItemSelector(Of Double, Boolean) =
                Function(__min As Double) As Boolean
                    Dim __max As Double = __min + __width
                    For Each __obstacle In _obstacles
                        If __obstacle.UMax > __min AndAlso __obstacle.UMin < __max AndAlso
                                __obstacle.VMax > _label.VMin AndAlso __obstacle.VMin < _label.VMax Then Return False
                    Next
                    Return True
                End Function
            If __free(_label.UMin) Then Return _label.UMin
            Dim __best As Double = _label.UMin
            Dim __best_distance As Double = Double.MaxValue
            For Each __obstacle In _obstacles
                If __obstacle.VMax <= _label.VMin OrElse __obstacle.VMin >= _label.VMax Then Continue For
                ' Candidates sit one gap past either U end of each obstacle that shares the
                ' label's V range. For a label at U 2 to 4, an obstacle at U 3 to 6 and gap 0.5,
                ' the candidates are 6.5 and 0.5. Side +1 keeps only 6.5, chosen if free, at
                ' distance 4.5.
                For Each __value As Double In {__obstacle.UMax + _gap, __obstacle.UMin - _gap - __width}
                    ' A 1e-9 tolerance keeps a candidate equal to the start. Side 0, as used for
                    ' label two, accepts both directions.
                    If _side > 0 AndAlso __value < _label.UMin - 0.000000001 Then Continue For
                    If _side < 0 AndAlso __value > _label.UMin + 0.000000001 Then Continue For
                    Dim __distance As Double = Math.Abs(__value - _label.UMin)
                    If __distance < __best_distance AndAlso __free(__value) Then
                        __best = __value
                        __best_distance = __distance
                    End If
                Next
            Next
            ' When no candidate is free, the original U is returned, so the label may still
            ' overlap.
            Return __best
        End Function

        '
        '   keeps the shown label two strictly outside the board, on the incomer side.
        '
        Protected Sub _keep_label_two_off_the_board()
            Try
                ' A label two placed by hand, or one with no text, is never moved.
                If _label_two Is Nothing OrElse LabelTwoManualMode OrElse String.IsNullOrEmpty(_label_two.TextString) Then Exit Sub
                Dim __world_ecs As Matrix = ECSMatrix
                Dim __board As New Box(_bounding_box)
                __board.TransformBy(__world_ecs)
                Dim __two As New Box(_label_two.BoundingBox)
                If __board.IsEmpty OrElse __two.IsEmpty Then Exit Sub
                __two.TransformBy(__world_ecs)
                ' Passing Nothing as label two makes the fallback incomer point the board's
                ' middle.
                Dim _incomer As gPoint = _arc_flash_label_incomer_point(__world_ecs, Nothing, __board)
                Dim __x As Double = _incomer.x - __board.MidPoint.x
                Dim __y As Double = _incomer.y - __board.MidPoint.y
                Dim __turned As Boolean = Math.Abs(__y) / Math.Max(__board.Height, 0.000001) >= Math.Abs(__x) / Math.Max(__board.Width, 0.000001)
                Dim __sign As Double = If(__turned, If(__y >= 0, 1.0, -1.0), If(__x >= 0, 1.0, -1.0))
                Dim __uv As New UV(__turned, __sign)
                Dim __land As UVBox = __uv.Map(__two)
                ' Label two must start at least 0.5 past the board's largest V. With board VMax 5
                ' and label VMin 4.8 it is shifted by 5.5 - 4.8 = 0.7 in V, keeping its U.
                Dim __v_min As Double = __uv.Map(__board).VMax + 0.5
                If __land.VMin >= __v_min - 0.000001 Then Exit Sub
                Dim __shift As Double = __v_min - __land.VMin
                CustomFeeder._put_label_corner(_label_two, __world_ecs,
                    __uv.ToWorld(__land.UMin, __land.VMin + __shift, __land.UMax, __land.VMax + __shift), False, False)
            Catch
            End Try
        End Sub

        '
        '   when there are at least two incomer points, slides the shown label two along the side of the
        ' board so it clears the incomer points, the board and the devices of the feeder.
        '
        Protected Sub _keep_label_two_clear_of_incomers()
            Try
                If _label_two Is Nothing OrElse LabelTwoManualMode OrElse String.IsNullOrEmpty(_label_two.TextString) Then Exit Sub
                Dim __slots As List(Of KeyValuePair(Of Integer, String)) = _db_label_slots()
                ' With fewer than two label slots, or fewer than two anchors that resolve, this
                ' sliding is skipped.
                If __slots Is Nothing OrElse __slots.Count < 2 Then Exit Sub
                Dim __world_ecs As Matrix = ECSMatrix
                Dim __board As New Box(_bounding_box)
                __board.TransformBy(__world_ecs)
                Dim __two As New Box(_label_two.BoundingBox)
                If __board.IsEmpty OrElse __two.IsEmpty Then Exit Sub
                __two.TransformBy(__world_ecs)
                Dim __world_points As New List(Of gPoint)()
                For __i As Integer = 0 To __slots.Count - 1
                    Dim __p As gPoint = _db_label_anchor(__slots, __i)
                    If __p Is Nothing Then Continue For
                    Dim __wp As New gPoint()
                    __world_ecs.TransformPt(__p, __wp)
                    __world_points.Add(__wp)
                Next
                If __world_points.Count < 2 Then Exit Sub
                Dim __x As Double = __world_points(0).x - __board.MidPoint.x
                Dim __y As Double = __world_points(0).y - __board.MidPoint.y
                ' The side is chosen from the first incomer point only, by the same size-relative
                ' test as for the arc label.
                Dim __turned As Boolean = Math.Abs(__y) / Math.Max(__board.Height, 0.000001) >= Math.Abs(__x) / Math.Max(__board.Width, 0.000001)
                Dim __sign As Double = If(__turned, If(__y >= 0, 1.0, -1.0), If(__x >= 0, 1.0, -1.0))
                Dim __uv As New UV(__turned, __sign)
                Dim __incomers As New List(Of UVBox)()
                For Each __p As gPoint In __world_points
                    Dim __uv_point As UVPoint = __uv.Map(__p)
                    __incomers.Add(New UVBox(__uv_point.U - 0.05, __uv_point.U + 0.05, __uv_point.V, Double.MaxValue))
                Next
                __incomers.Add(__uv.Map(__board))
                ' Only this feeder's own devices are obstacles here; no partner feeder is
                ' consulted, unlike for the arc label.
                CustomFeeder._add_arc_flash_label_obstacles(Me, __uv, __incomers)
                Dim __land As UVBox = __uv.Map(__two)
                Dim __u_start As Double = CustomFeeder._clear_u_min(__land, __incomers, 0.5, 0)
                ' A result equal to the current U, or no free spot, leaves label two where it is.
                If Math.Abs(__u_start - __land.UMin) < 0.000001 Then Exit Sub
                CustomFeeder._put_label_corner(_label_two, __world_ecs,
                    __uv.ToWorld(__u_start, __land.VMin, __u_start + (__land.UMax - __land.UMin), __land.VMax), False, False)
            Catch
            End Try
        End Sub

        '
        '   adds to the obstacles the drawing boxes of the visible devices of the figure's linear arrangements.
        '
        Private Shared Sub _add_arc_flash_label_obstacles(_figure As CustomFeeder, _uv As UV, _obstacles As List(Of UVBox))
            Dim __world As Matrix = _figure.ECSMatrix
            ' The arrangements come from the overridable _arc_flash_label_arrangements, so
            ' subclasses can add obstacles.
            For Each __arrangement In _figure._arc_flash_label_arrangements()
                If __arrangement Is Nothing OrElse __arrangement._devices Is Nothing Then Continue For
                For Each __this_devices In __arrangement._devices
                    If __this_devices Is Nothing Then Continue For
                    For Each __device As BaseShape In __this_devices
                        ' Deleted or non-visible devices never block a label.
                        If __device Is Nothing OrElse __device.Deleted OrElse __device.visibility <> vdFigure.VisibilityEnum.Visible Then Continue For
                        Dim __device_box As Box = CustomFeeder._shape_box_on_drawing(__device, __world, _figure.Document)
                        If __device_box IsNot Nothing AndAlso Not __device_box.IsEmpty Then _obstacles.Add(_uv.Map(__device_box))
                    Next
                Next
            Next
        End Sub

        '
        '   the drawing bounding box of a shape: its own bounding box when it has one, otherwise the
        ' union of its displayed block and its shown menu labels, transformed by the shape and the figure.
        '
        Private Shared Function _shape_box_on_drawing(_shape As BaseShape, _figure_world As Matrix, _figure_document As vdDocument) As Box
            Dim __result As Box
            Dim __figure_box As New Box(_shape.BoundingBox)
            ' A shape with its own bounding box is measured by that box, taken through the
            ' figure's ECS only.
            If Not __figure_box.IsEmpty Then
                __figure_box.TransformBy(_figure_world)
                __result = __figure_box
            Else
                ' Otherwise the shape's ECS is combined with the figure's, and the result is the
                ' union of the block box and the shown menu label boxes; Nothing when none of them
                ' has extent.
                Dim __w As Matrix = _shape.ECSMatrix * _figure_world
                __result = Nothing
                Dim __add As New Action(Of Box)(
                    Sub(__bx As Box)
                        If __bx IsNot Nothing AndAlso Not __bx.IsEmpty Then
                            If __result Is Nothing Then
                                __result = __bx
                            Else
                                __result.AddBox(__bx)
                            End If
                        End If
                    End Sub)
                Dim __figure As CustomFigure = TryCast(_shape, CustomFigure)
                If __figure IsNot Nothing AndAlso __figure._insert IsNot Nothing AndAlso __figure._insert.Block IsNot Nothing Then
                    Dim __block_box As New Box(__figure._insert.Block.BoundingBox)
                    If Not __block_box.IsEmpty Then
                        __block_box.TransformBy(__figure._insert.ECSMatrix)
                        __block_box.TransformBy(__w)
                        __add(__block_box)
                    End If
                End If
                ' Both menu labels, the main one and the other one, are considered.
                For Each __main As Boolean In {False, True}
                    If _shape._menu_label_shown(__main) Then
                        Dim __label As vdMText = _shape._menu_label(__main)
                        Dim __label_box As New Box(__label.BoundingBox)
                        ' A label not yet measured gets a document (the shape's, else the
                        ' figure's) with its justification kept, and is updated before measuring
                        ' again.
                        If __label_box.IsEmpty Then
                            Dim __d As vdDocument = If(_shape.Document, _figure_document)
                            If __d IsNot Nothing Then
                                __label.SetUnRegisterDocument(__d)
                                Dim _hj As VdConstHorJust = __label.HorJustify
                                __label.setDocumentDefaults()
                                __label.HorJustify = _hj
                            End If
                            __label.Update()
                            __label_box = New Box(__label.BoundingBox)
                        End If
                        If Not __label_box.IsEmpty Then
                            __label_box.TransformBy(__w)
                            __add(__label_box)
                        End If
                    End If
                Next
            End If
            Return __result
        End Function

        '
        '   linear arrangements the arc flash label avoids: contact, devices, external devices and conductor
        ' extensions. classes that have extra linear arrangements override it.
        '
        Protected Overridable Function _arc_flash_label_arrangements() As List(Of LinearArrangement)
            ' Any of these may be Nothing; the caller skips those.
            Return New List(Of LinearArrangement) From {_contact, _devices, _external_devices, _conductor_extensions}
        End Function

        '
        '   world point where the feeder incomer leads to: the anchor of the first label slot when it exists,
        ' otherwise the first contact connection, otherwise the middle of the label two or of the board.
        '
        Private Function _arc_flash_label_incomer_point(_world As Matrix, _two As Box, _board As Box) As gPoint
            Try
                ' Any failure while reading slot anchors or connections falls through to the
                ' fallback point.
                Dim _incomer As gPoint = _db_label_anchor(_db_label_slots(), 0)
                If _incomer Is Nothing AndAlso _contact IsNot Nothing AndAlso _contact._connections IsNot Nothing AndAlso _contact._connections.Length > 0 Then
                    _incomer = _contact._connections(0)
                End If
                If _incomer IsNot Nothing Then
                    Dim _p As New gPoint()
                    _world.TransformPt(_incomer, _p)
                    Return _p
                End If
            Catch
            End Try
            ' The fallback boxes are already in world coordinates, so their middle needs no
            ' transform.
            Return If(_two IsNot Nothing, _two.MidPoint, _board.MidPoint)
        End Function

        '
        '   moves a label so that the chosen corner of its drawing box lands on the target point.
        '
        Private Shared Sub _put_label_corner(_label As vdMText, _world As Matrix, _target As gPoint, _right As Boolean, _top As Boolean)
            Dim __box As New Box(_label.BoundingBox)
            If __box.IsEmpty OrElse _target Is Nothing Then Exit Sub
            __box.TransformBy(_world)
            Dim _corner As New gPoint(
                If(_right, __box.Max.x, __box.Min.x),
                If(_top, __box.Max.y, __box.Min.y), 0)
            ' The world move from the chosen corner to the target is rotated back by the inverse
            ' of the world matrix without offset, giving the same move in the label's local frame.
            ' With an identity ECS, a target (10, 5) and a corner (8, 4) move the insertion point
            ' by (2, 1).
            Dim _inverse As Matrix = _world.GetInvertion()
            _inverse.Offset = New gPoint()
            Dim _offset As New gPoint()
            _inverse.TransformPt(New gPoint(_target.x - _corner.x, _target.y - _corner.y, 0), _offset)
            ' Moves below 1e-7 are skipped to avoid needless updates.
            If Math.Abs(_offset.x) < 0.0000001 AndAlso Math.Abs(_offset.y) < 0.0000001 Then Exit Sub
            _label.InsertionPoint = New gPoint(_label.InsertionPoint.x + _offset.x, _label.InsertionPoint.y + _offset.y, _label.InsertionPoint.z)
            _label.Update()
        End Sub

#End Region


    End Class
End Namespace
