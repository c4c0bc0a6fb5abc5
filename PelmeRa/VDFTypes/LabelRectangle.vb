' Extends Rectangle with one fitted text label, an optional hatch fill and phase-aware label text.
' Two Action fields are bound either to a real step or to _do_nothing when the shape is built,
' copied or deserialized, depending on whether a hatch or a first label exists. Label placement
' works in the outer ECS frame: _prepare_labels_for_orientation picks the insertion-point function
' for the orientation, and _label_one_insertion_point_sanitized calls it on boxes mapped into that
' frame, then maps the result back. _change_phase rewrites the label text and then refits it
' through _scale_label.
Imports ElectricalOMCommon
Imports System.Runtime.Serialization


Imports MiviTro.Professional
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports PelmeRa.Primitives

Namespace VDFTypes
    <Serializable()> Public Class LabelRectangle
        Inherits Rectangle
        Implements ISerializable

        Public _hatch_label As vdHatchProperties
        ''' <summary>
        ''' Bound to _apply_label_pen_color_internal or _do_nothing. The copy constructor chooses by
        ''' whether the source had _label_one, the deserialization constructor by the stored hatch
        ''' flag, and _apply_label_one_delegates always picks the real step.
        ''' </summary>
        Public _apply_label_pen_color As Action
        Public _apply_hatch_rectangle As Action
        Public _customText As String
        Public IsSpareLL As Boolean

        ''' <summary>
        ''' Declared Shadows, not Overrides, so interface calls on this class and calls through a
        ''' LabelRectangle reference run it, while a call through a Rectangle reference reaches
        ''' Rectangle's version.
        ''' </summary>
        Public Shadows Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            ' The flag is written first so the reader knows whether the two hatch entries exist.
            ' The fill color travels as its own entry and is assigned back onto the loaded hatch,
            ' so it replaces whatever fill color came with the hatch bytes.
            Dim has_hatch As Boolean = _hatch_label IsNot Nothing
            info.AddValue("_has_hatch", has_hatch)
            If has_hatch Then
                info.AddValue("_hatch_label", _serialize(Of vdHatchProperties)(_hatch_label))
                info.AddValue("_hatch_label_fill_color", _serialize(Of vdColor)(_hatch_label.FillColor))
            End If
            info.AddValue("_customText", _customText)

        End Sub
        ''' <summary>
        ''' Walks the stored entries instead of asking for names directly, because GetValue throws
        ''' on a missing name; a stream without _customText or _has_hatch still loads, and those
        ''' members are left as they are.
        ''' </summary>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            Dim e As SerializationInfoEnumerator = info.GetEnumerator()
            While e.MoveNext()
                With e.Current()
                    Select Case .Name
                        Case "_has_hatch"
                            ' With the flag true, both hatch entries must be present. The
                            ' pen-color step is chosen by this same flag here.
                            If CBool(info.GetValue("_has_hatch", GetType(Boolean))) Then

                                _hatch_label = _deserialize(Of vdHatchProperties)(DirectCast(info.GetValue("_hatch_label", GetType(Byte())), Byte()))
                                _hatch_label.FillColor = _deserialize(Of vdColor)(DirectCast(info.GetValue("_hatch_label_fill_color", GetType(Byte())), Byte()))
                                _apply_hatch_rectangle = AddressOf _apply_hatch_rectangle_internal
                                _apply_label_pen_color = AddressOf _apply_label_pen_color_internal
                            Else
                                _apply_hatch_rectangle = AddressOf _do_nothing
                                _apply_label_pen_color = AddressOf _do_nothing
                            End If

                        Case "_customText"
                            _customText = CStr(info.GetValue("_customText", GetType(String)))

                    End Select
                End With

            End While

            'serialization
        End Sub

        ''' <summary>
        ''' Rectangle's parameterless constructor runs implicitly first, giving a 0 by 1 rectangle,
        ''' before the label defaults are applied.
        ''' </summary>
        Public Sub New()
            _Defaults()
        End Sub
        Public Sub New(_w As Decimal, _h As Decimal)
            MyBase.New(_w, _h)
            _Defaults()

        End Sub
        ''' <summary>
        ''' The hatch is cloned, so the copy's hatch can change without touching the source's.
        ''' </summary>
        Public Sub New(cp As LabelRectangle)
            MyBase.New(cp)
            If cp._hatch_label IsNot Nothing Then
                _hatch_label = CType(cp._hatch_label.Clone, vdHatchProperties)
                _apply_hatch_rectangle = AddressOf _apply_hatch_rectangle_internal

            Else
                _apply_hatch_rectangle = AddressOf _do_nothing
            End If
            IsSpareLL = cp.IsSpareLL
            If cp._label_one IsNot Nothing Then
                _apply_label_pen_color = AddressOf _apply_label_pen_color_internal
            Else
                _apply_label_pen_color = AddressOf _do_nothing
            End If
            If cp._customText IsNot Nothing Then
                _customText = CStr(cp._customText.Clone())
            End If
        End Sub
        ''' <summary>
        ''' White label pens and no-op steps, so a shape built this way has no hatch behavior until
        ''' the delegates are rebound.
        ''' </summary>
        Protected Sub _Defaults()
            _label_one_pen_color = Color.White
            _label_two_pen_color = Color.White
            _apply_hatch_rectangle = AddressOf _do_nothing
            _apply_label_pen_color = AddressOf _do_nothing
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New LabelRectangle(Me)
        End Function
        Public Overloads Property visibility As vdPrimaries.vdFigure.VisibilityEnum
            Get
                Return MyBase.visibility
            End Get
            Set(value As vdPrimaries.vdFigure.VisibilityEnum)
                MyBase.visibility = value

            End Set
        End Property
        Public Sub _hatch_properties()

        End Sub
        ''' <summary>
        ''' After the base wires label one, the pen-color step is switched on whatever the hatch
        ''' state.
        ''' </summary>
        Protected Overrides Sub _apply_label_one_delegates()
            MyBase._apply_label_one_delegates()
            _apply_label_pen_color = AddressOf _apply_label_pen_color_internal
        End Sub
        Protected Sub _apply_label_pen_color_internal()
            _label_one.PenColor.FromSystemColor(_label_one_pen_color)
        End Sub
        Protected Sub _apply_hatch_rectangle_internal()
            rectangle.HatchProperties = _hatch_label
        End Sub
        Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
            MyBase.FillShapeEntities(entities)
        End Sub
        ''' <summary>
        ''' Returns standalone copies placed by the shape's ECS: a clone of the rectangle and, when
        ''' present, a clone of the first label with its justification copied. It does not call the
        ''' base Explode, so nothing that BaseShape.Explode returns is added.
        ''' </summary>
        Public Overrides Function Explode() As vdCollections.vdEntities
            Dim entities As New vdCollections.vdEntities()
            entities.SetUnRegisterDocument(Document)

            Dim r As vdRect = CType(rectangle.Clone(Nothing), vdRect)
            r.Transformby(ECSMatrix)
            entities.Add(r)

            If _label_one IsNot Nothing Then
                Dim t As vdMText = CType(_label_one.Clone(Nothing), vdMText)
                t.HorJustify = _label_one.HorJustify
                t.VerJustify = _label_one.VerJustify
                t.Transformby(ECSMatrix)
                entities.Add(t)
            End If

            Return entities
        End Function
        ''' <summary>
        ''' Fits the first label to 80% of the tighter rectangle dimension, then centers it.
        ''' Example: a 10 by 4 rectangle and a 5 by 1 label give ratios 2 and 4, so the factor is
        ''' 0.8 × 2 = 1.6 and the label ends 8 by 1.6. _label_pen_scale is multiplied by the same
        ''' factor, so it builds up across calls until a Width or Height set recomputes it.
        ''' </summary>
        Public Sub _scale_label()
            If _label_one IsNot Nothing Then
                Dim bbox As Box = _label_one.BoundingBox
                Dim _bw As Double = bbox.Width
                Dim _bh As Double = bbox.Height


                Dim room_to_width As Double
                Dim room_to_height As Double
                Dim scale_factor As Double
                Dim scale_matrix As New Matrix()
                ' Doubles in AndAlso count as true when nonzero, so a label with zero width or
                ' height is left alone, which also prevents dividing by zero.
                If _bw AndAlso _bh Then

                    room_to_width = Math.Abs(Convert.ToDouble(r_width) / _bw)
                    room_to_height = Math.Abs(Convert.ToDouble(r_height) / _bh)

                    scale_factor = Math.Min(room_to_width, room_to_height) * 0.8
                    _label_pen_scale *= scale_factor

                    ' Uniform in x and y, z unchanged. A pure scale matrix scales about the origin
                    ' rather than the label's center, which is why the label is moved back onto
                    ' the rectangle's center below; without a rectangle it stays scaled but
                    ' unmoved.
                    scale_matrix.ScaleMatrix(scale_factor, scale_factor, 1.0)

                    _label_one.Transformby(scale_matrix)
                    If rectangle Is Nothing Then
                        Return
                    End If

                    Dim label_new_center As gPoint = _label_one.BoundingBox.MidPoint
                    Dim rectangle_center As gPoint = rectangle.BoundingBox.MidPoint

                    Dim translation_matrix As New Matrix()
                    translation_matrix.TranslateMatrix(rectangle_center.x - label_new_center.x, rectangle_center.y - label_new_center.y, 0.0)

                    _label_one.Transformby(translation_matrix)
                End If

            End If

        End Sub
        ''' <summary>
        ''' Same fit as _scale_label, but _room is subtracted from each label dimension first, which
        ''' raises the factor, and no recentering follows. Example: a 10 by 4 rectangle, a 5 by 1
        ''' label and _room 0.5 give 10/4.5 ≈ 2.22 and 4/0.5 = 8, so the factor is 0.8 × 2.22 ≈
        ''' 1.78. When _room equals a dimension nothing happens; a larger _room gives a negative
        ''' difference, which Math.Abs makes positive.
        ''' </summary>
        Public Sub _scale_label_with_room(_room As Double)
            If _label_one IsNot Nothing Then

                Dim bbox As Box = _label_one.BoundingBox
                Dim _bw As Double = bbox.Width - _room
                Dim _bh As Double = bbox.Height - _room

                Dim room_to_width As Double
                Dim room_to_height As Double
                Dim scale_factor As Double
                Dim scale_matrix As New Matrix()
                If _bw AndAlso _bh Then

                    room_to_width = Math.Abs(Convert.ToDouble(r_width) / _bw)
                    room_to_height = Math.Abs(Convert.ToDouble(r_height) / _bh)

                    scale_factor = Math.Min(room_to_width, room_to_height) * 0.8
                    _label_pen_scale *= scale_factor

                    scale_matrix.ScaleMatrix(scale_factor, scale_factor, 1.0)

                    _label_one.Transformby(scale_matrix)

                End If

            End If
        End Sub
        ''' <summary>
        ''' Horizontally centers the label on box and puts y half a label above the center, the
        ''' upper-left corner of a centered label when y grows upward. Example: center (5, 2) and a
        ''' 4 by 1 label give (3, 2.5). Only the two boxes affect the result.
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_w_bottom(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(box.MidPoint.x - _label_box.Width / 2, box.MidPoint.y + _label_box.Height / 2)

        End Function
        ''' <summary>
        ''' Same x as the bottom variant, but y is half a label below the center. Example: center
        ''' (5, 2) and a 4 by 1 label give (3, 1.5).
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_w_left(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(box.MidPoint.x - _label_box.Width / 2, box.MidPoint.y - _label_box.Height / 2)
        End Function

        ''' <summary>
        ''' Type objects are compared for equality, so only these four exact types match; a subclass
        ''' or any other orientation leaves _plabel_one_insertion_point unchanged. With no
        ''' orientation nothing is set at all.
        ''' </summary>
        Public Overridable Sub _prepare_labels_for_orientation()
            If _absolute_orientation IsNot Nothing Then
                _plabel_two_insertion_point = AddressOf _no_op
                Dim _t As Type = _absolute_orientation.GetType()
                Select Case _t
                    Case GetType(Layouts.Algo.Bottom)
                        _plabel_one_insertion_point = AddressOf Me._label_one_insertion_point_w_bottom
                    Case GetType(Layouts.Algo.Top)
                        _plabel_one_insertion_point = AddressOf Me._label_one_insertion_point_w_bottom
                    Case GetType(Layouts.Algo.Left)
                        _plabel_one_insertion_point = AddressOf Me._label_one_insertion_point_w_left
                    Case GetType(Layouts.Algo.Right)
                        _plabel_one_insertion_point = AddressOf Me._label_one_insertion_point_w_left
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Bottom and Top keep the label unrotated, Left and Right use _matrix_rotate_pos, any
        ''' other orientation type returns a freshly constructed Matrix, and no orientation gives
        ''' Identity. _label_reversed has no effect here.
        ''' </summary>
        Protected Overrides Function _get_label_matrix(Optional _label_reversed As Boolean = False) As Matrix
            If _absolute_orientation IsNot Nothing Then
                Dim _m As New Matrix()
                Dim _tt As Type = _absolute_orientation.GetType()
                If _tt Is GetType(Layouts.Algo.Bottom) Then
                    _m = Matrix.Identity
                ElseIf _tt Is GetType(Layouts.Algo.Top) Then
                    _m = Matrix.Identity
                ElseIf _tt Is GetType(Layouts.Algo.Left) Then
                    _m = _matrix_rotate_pos()
                ElseIf _tt Is GetType(Layouts.Algo.Right) Then
                    _m = _matrix_rotate_pos()
                End If

                Return _m

            End If

            Return Matrix.Identity
        End Function
        ''' <summary>
        ''' Both the given box and a copy of the label's box are transformed by a copy of
        ''' _outer_ecs, the orientation function picks a point in that frame, and the inverse matrix
        ''' maps it back to local coordinates.
        ''' </summary>
        Protected Overridable Function _label_one_insertion_point_sanitized(_b As Box) As gPoint
            Dim lb_clone As Box = New Box(_label_one.BoundingBox)

            Dim _m As Matrix =
                DirectCast(_outer_ecs.Clone(), Matrix)

            _b.TransformBy(_m)
            lb_clone.TransformBy(_m)

            Dim ptx As gPoint
            ' A failing or unassigned insertion function falls back to the frame origin, which the
            ' inverse then maps back.
            Try
                ptx = _plabel_one_insertion_point(lb_clone, _b, _label_offset, _label_adjust)
            Catch ex As Exception
                ptx = New gPoint()

            End Try

            _m = _m.GetInvertion
            Dim _res As New gPoint()
            Dim final_point As New gPoint()
            _m.TransformPt(ptx, _res)
            Update()

            Return _res

        End Function
        Public Overrides Property Origin As gPoint
            Get
                Return MyBase.Origin
            End Get
            Set(value As gPoint)
                MyBase.Origin = value

            End Set
        End Property

        Public Overrides Sub _label_insertion_points()

            MyBase._label_insertion_points()
        End Sub
        ''' <summary>
        ''' The rectangle is updated first so the bounding box read next is current. With no
        ''' rectangle the origin point is returned.
        ''' </summary>
        Protected Overrides Function _label_one_insertion_point() As gPoint

            If rectangle IsNot Nothing Then
                rectangle.Update()
                Dim rectangle_box As Box
                rectangle_box = rectangle.BoundingBox
                Return _label_one_insertion_point_sanitized(rectangle_box)

            End If

            Return New gPoint()
        End Function

        Public Sub _layout_dependents_figure(_r As Layouts.Algo.Relative)
        End Sub
        Private l_newtral As vdLine
        Private use_newtral As Boolean
        ''' <summary>
        ''' Rewrites the first label's text, or the reduced label's _t when the full label is
        ''' absent, after _check_undo. DC strips all three phase labels and puts way_pref in front
        ''' of the rest. Otherwise a dotted text is rebuilt from way_pref, a way number and the
        ''' phase, and an undotted text has the other two phase labels replaced by _phase.
        ''' </summary>
        Public Sub _change_phase(_phase As String, DC As Boolean, way_pref As String, Optional IncludePhase As Boolean = True, Optional NextWay As Integer = 0, Optional is1phSplit As Boolean = False)
            _check_undo()
            If DC Then
                If _label_one IsNot Nothing Then
                    _label_one.TextString = _label_one.TextString.Replace(GlobalData.PhaseLabelL1_DEF, "")
                    _label_one.TextString = _label_one.TextString.Replace(GlobalData.PhaseLabelL2_DEF, "")
                    _label_one.TextString = way_pref & _label_one.TextString.Replace(GlobalData.PhaseLabelL3_DEF, "")
                ElseIf _label_one_reduced IsNot Nothing Then
                    _label_one_reduced._t = _label_one_reduced._t.Replace(GlobalData.PhaseLabelL1_DEF, "")
                    _label_one_reduced._t = _label_one_reduced._t.Replace(GlobalData.PhaseLabelL2_DEF, "")
                    _label_one_reduced._t = way_pref & _label_one_reduced._t.Replace(GlobalData.PhaseLabelL3_DEF, "")
                End If

            Else
                ' Without IncludePhase a dotted text becomes just way_pref followed by NextWay.
                If (_label_one IsNot Nothing) AndAlso (_label_one.TextString.Contains(".")) Then
                    If Not IncludePhase Then
                        _label_one.TextString = way_pref & NextWay
                    Else
                        Dim _x As String = ""
                        ' With three or more parts the second is taken as the way number,
                        ' otherwise the first. Example: 'X.7.Y' and '7.Y' both yield '7', giving
                        ' way_pref & '7.' & the user string for _phase, or way_pref & NextWay &
                        ' '.' & that string when is1phSplit is set.
                        Dim ALT() = _label_one.TextString.Split({"."}, StringSplitOptions.None)
                        If ALT.Length >= 3 Then
                            _x = ALT(1)
                        Else
                            _x = ALT(0)
                        End If
                        If Not IncludePhase Then
                            _label_one.TextString = way_pref & _x
                        Else : Dim _p = Global.ElectricalOMCommon.element._phase_user_string_from_phase_string(_phase)
                            If is1phSplit Then
                                _label_one.TextString = way_pref & NextWay & "." & _p
                            Else
                                _label_one.TextString = way_pref & _x & "." & _p
                            End If

                        End If

                    End If

                ElseIf _label_one_reduced IsNot Nothing Then


                    ' Reached whenever _label_one is missing or its text has no '.', so while
                    ' _label_one_reduced exists an undotted _label_one is never rewritten by the
                    ' Select below. The reduced text is changed only when it is set and contains
                    ' '.'.
                    If (_label_one_reduced._t IsNot Nothing AndAlso (_label_one_reduced._t.Contains("."))) Then
                        If Not IncludePhase Then
                            _label_one_reduced._t = way_pref & NextWay
                        Else
                            Dim _x As String = ""
                            Dim ALT() = _label_one_reduced._t.Split({"."}, StringSplitOptions.None)
                            If ALT.Length >= 3 Then
                                _x = ALT(1)
                            Else
                                _x = ALT(0)
                            End If
                            If Not IncludePhase Then
                                _label_one_reduced._t = way_pref & _x
                            Else : Dim _p = Global.ElectricalOMCommon.element._phase_user_string_from_phase_string(_phase)
                                If is1phSplit Then
                                    _label_one_reduced._t = way_pref & NextWay & "." & _p
                                Else
                                    _label_one_reduced._t = way_pref & _x & "." & _p
                                End If

                            End If

                        End If
                    End If

                Else
                    ' Undotted text: the two phase labels other than _phase become _phase, e.g.
                    ' _phase equal to PhaseLabelL2_DEF turns L1 and L3 into L2. A _phase matching
                    ' none of the three leaves the text as it is.
                    Select Case _phase
                        Case GlobalData.PhaseLabelL1_DEF
                            If _label_one IsNot Nothing Then
                                _label_one.TextString = _label_one.TextString.Replace(GlobalData.PhaseLabelL2_DEF, GlobalData.PhaseLabelL1_DEF)
                                _label_one.TextString = _label_one.TextString.Replace(GlobalData.PhaseLabelL3_DEF, GlobalData.PhaseLabelL1_DEF)
                            ElseIf _label_one_reduced IsNot Nothing Then
                                _label_one_reduced._t = _label_one_reduced._t.Replace(GlobalData.PhaseLabelL2_DEF, GlobalData.PhaseLabelL1_DEF)
                                _label_one_reduced._t = _label_one_reduced._t.Replace(GlobalData.PhaseLabelL3_DEF, GlobalData.PhaseLabelL1_DEF)
                            End If

                        Case GlobalData.PhaseLabelL2_DEF
                            If _label_one IsNot Nothing Then
                                _label_one.TextString = _label_one.TextString.Replace(GlobalData.PhaseLabelL1_DEF, GlobalData.PhaseLabelL2_DEF)
                                _label_one.TextString = _label_one.TextString.Replace(GlobalData.PhaseLabelL3_DEF, GlobalData.PhaseLabelL2_DEF)
                            ElseIf _label_one_reduced IsNot Nothing Then
                                _label_one_reduced._t = _label_one_reduced._t.Replace(GlobalData.PhaseLabelL1_DEF, GlobalData.PhaseLabelL2_DEF)
                                _label_one_reduced._t = _label_one_reduced._t.Replace(GlobalData.PhaseLabelL3_DEF, GlobalData.PhaseLabelL2_DEF)
                            End If

                        Case GlobalData.PhaseLabelL3_DEF
                            If _label_one IsNot Nothing Then
                                _label_one.TextString = _label_one.TextString.Replace(GlobalData.PhaseLabelL1_DEF, GlobalData.PhaseLabelL3_DEF)
                                _label_one.TextString = _label_one.TextString.Replace(GlobalData.PhaseLabelL2_DEF, GlobalData.PhaseLabelL3_DEF)
                            ElseIf _label_one_reduced IsNot Nothing Then
                                _label_one_reduced._t = _label_one_reduced._t.Replace(GlobalData.PhaseLabelL1_DEF, GlobalData.PhaseLabelL3_DEF)
                                _label_one_reduced._t = _label_one_reduced._t.Replace(GlobalData.PhaseLabelL2_DEF, GlobalData.PhaseLabelL3_DEF)
                            End If
                    End Select
                End If

            End If

            ' Only the full label is refitted, and each call multiplies _label_pen_scale again; a
            ' change to the reduced label alone triggers no update here.
            If _label_one IsNot Nothing Then
                _scale_label()
                _label_one.Update()
                Update()
            End If

        End Sub
        Protected Overrides Function _retrieve_label_ecs(_label As vdMText) As Matrix
            Return DirectCast(_label.ECSMatrix.Clone(), Matrix)
        End Function

    End Class
End Namespace
