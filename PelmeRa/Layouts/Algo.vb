' Holds the shared state of the layout algorithm: spacing and adjustment values, process-wide mode
' flags, one shared instance of each side and stacking strategy, and tables between compass
' Orientation values and those instances. Static helpers turn a side into an integer code and
' back, mirror it, pick its Cumulative, derive it from a rotation angle, and build the matrix for
' a layout modification. The dictionaries depend on the singleton fields being initialized before
' them.
Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Namespace Layouts

    Partial Public Class Algo

        Public Const _padding_margin As Double = 1

        ''' <summary>
        ''' These flags are public shared mutable state seen by every caller in the process;
        ''' _possition_locked starts True and the others start False.
        ''' </summary>
        Public Shared _performing_mirroring_orientation As Boolean = False

        Public Shared _performing_left_right_orientation As Boolean = False

        Public Shared _possition_locked As Boolean = True

        Public Shared _regrow_no_layout_for_3PhSmall As Boolean = False

        Public Shared _possition_locked_FORCE As Boolean = False

        Public Shared _removing_circuits As Boolean = False

        Public Shared _space_between_dbs As Double = 3

        Public Shared _margin_between_dbs As Double = 1

        ''' <summary>
        ''' Computed once, when Algo's shared fields initialize in declaration order: (3 - 1) / 2 =
        ''' 1. Assigning _space_between_dbs or _margin_between_dbs later does not update it.
        ''' </summary>
        Public Shared _room_for_padding_off_of_db As Double = (_space_between_dbs - _margin_between_dbs) / 2

        Public Shared minPadding As Double = 1

        Public Shared modulesAdjustment As Double = 0.7

        Public Shared switchesAdjustment As Double = 0.7

        ''' <summary>
        ''' These singletons must stay declared before the dictionaries below, because shared
        ''' initializers run in textual order and a later declaration would still be Nothing when
        ''' the dictionaries are built.
        ''' </summary>
        Public Shared _left As Left = New Left

        Public Shared _right As Right = New Right

        Public Shared _top As Top = New Top

        Public Shared _bottom As Bottom = New Bottom

        Public Shared _horizontal As Horizontal = New Horizontal

        Public Shared _vertical As Vertical = New Vertical

        ''' <summary>
        ''' Maps compass to side: N to Top, S to Bottom, W to Left and E to Right. This differs from
        ''' Left's own _orientation table, which maps terminal directions.
        ''' </summary>
        Public Shared _rel_dictionary As Dictionary(Of Orientation, Relative) =
         New Dictionary(Of Orientation, Relative) From {{Orientation.N, _top}, {Orientation.S, _bottom},
         {Orientation.W, _left}, {Orientation.E, _right}}

        ''' <summary>
        ''' Reverse of _rel_dictionary, keyed by the shared instances.
        ''' </summary>
        Public Shared _abbreviated_rel_dictionary As Dictionary(Of Relative, Orientation) =
         New Dictionary(Of Relative, Orientation) From {{_top, Orientation.N}, {_bottom, Orientation.S},
         {_left, Orientation.W}, {_right, Orientation.E}}

        Public Shared Sub StubPoint(x As Double, y As Double)
        End Sub

        Public Shared Sub StubLayout()
        End Sub

        Public Shared Sub StubCircuits()
        End Sub

        Public Shared Sub StubFeeder(circuit As CircuitOM)
        End Sub

        Public Shared Sub StubFeederIndex(circuit As CircuitOM, index As UInt32)
        End Sub

        ''' <summary>
        ''' Mutable record of one conductor's routing data: sources, way and control points, pads,
        ''' pivot, direction flags, terminals and pen colour. It has no behaviour, and every field
        ''' is public.
        ''' </summary>
        Public Class _conductor_information

            Public _source, _source_group, _internal_source, _element As Object

            Public _way, _p0, _p1, _p2, _p3, _pad, _alt_pad, _pivot As gPoint

            Public _pad_from_supply As gPoint

            Public _pad_from_circuit As gPoint

            Public _same_direction As Boolean

            Public _same_direction_b As Boolean

            Public _same_direction_term As Boolean

            Public _same_direction_from_way As Boolean

            Public _same_direction_from_way_to_terminal As Boolean

            Public _same_direction_from_boundary As Boolean

            Public _terminal As gPoint

            Public _source_index As UInt32

            Public _eff_pad As gPoint

            Public _preferred_box_for_pivoting As Box

            Public _prefer_directly As Boolean

            Public _effective_terminal As gPoint

            Public _effective_terminal_padding_same_direction As Boolean

            Public _pen_vdcolor As MiviTro.Professional.vdObjects.vdColor

        End Class

        ''' <summary>
        ''' Updates the conductor before reading BoundingBox so that the box grows by the refreshed
        ''' bounds rather than stale ones.
        ''' </summary>
        Public Shared Sub _add_conductor_internal(ByVal _conductor As ConductorOM, ByVal _box As Box)
            _conductor.Update()
            _box.AddBox(_conductor.BoundingBox)
        End Sub

        ''' <summary>
        ''' Returns codes 1 to 3 for Left, Right and Top; anything else, including Bottom, Nothing
        ''' or an unrelated subtype, yields 4. TypeOf also matches subclasses.
        ''' </summary>
        Public Shared Function OrientationToInt(ByVal orientation As Relative) As Integer
            If TypeOf orientation Is Left Then
                Return 1
            ElseIf TypeOf orientation Is Right Then
                Return 2
            ElseIf TypeOf orientation Is Top Then
                Return 3
            Else
                Return 4
            End If
        End Function

        ''' <summary>
        ''' Inverse of OrientationToInt that returns the shared singletons; any code other than 1 to
        ''' 3 yields _bottom. OrientationToInt(New Left) gives 1, which maps back to Algo._left, not
        ''' to the original instance.
        ''' </summary>
        Public Shared Function IntToOrientation(ByVal int As Integer) As Relative
            If int = 1 Then
                Return _left
            ElseIf int = 2 Then
                Return _right
            ElseIf int = 3 Then
                Return _top
            Else
                Return _bottom
            End If
        End Function

        ''' <summary>
        ''' Swaps each side with its opposite by exact type and returns shared singletons. Nothing
        ''' maps to _top, and a type other than the four falls out of the Select and returns
        ''' Nothing.
        ''' </summary>
        Public Shared Function _mirror(r As Relative) As Relative

            If r Is Nothing Then
                Return _top
            End If

            Select Case r.GetType
                Case GetType(Bottom)
                    Return _top
                Case GetType(Top)
                    Return _bottom
                Case GetType(Left)
                    Return _right
                Case GetType(Right)
                    Return _left
            End Select

        End Function

        ''' <summary>
        ''' Left and Right stack vertically, Top and Bottom horizontally; an unlisted type returns
        ''' Nothing, and Nothing input throws on GetType.
        ''' </summary>
        Public Shared Function _cumulative(t As Relative) As Cumulative

            Select Case t.GetType
                Case GetType(Left)
                    Return _vertical
                Case GetType(Right)
                    Return _vertical
                Case GetType(Top)
                    Return _horizontal
                Case GetType(Bottom)
                    Return _horizontal
            End Select

        End Function

        ''' <summary>
        ''' Picks the nearest of 0, π/2, π and 3π/2 by absolute difference, mapping them to Bottom,
        ''' Right, Top and Left. Strict comparisons keep the earlier candidate on ties, and angles
        ''' do not wrap around. For 2.0 the differences are 2.0, 0.43, 1.14 and 2.71, giving Right;
        ''' -0.1 gives Bottom; 6.2 is 1.49 from 3π/2 but 6.2 from 0, giving Left.
        ''' </summary>
        Public Shared Function _orientation_from_rotation(_rotation As Single) As Relative

            Dim _rotation_0 As Single = 0
            Dim _rotation_1 As Single = Math.PI / 2
            Dim _rotation_2 As Single = Math.PI
            Dim _rotation_3 As Single = 3 * Math.PI / 2
            Dim _abs_rotation_0 As Single = Math.Abs(_rotation - _rotation_0)
            Dim _abs_rotation_1 As Single = Math.Abs(_rotation - _rotation_1)
            Dim _abs_rotation_2 As Single = Math.Abs(_rotation - _rotation_2)
            Dim _abs_rotation_3 As Single = Math.Abs(_rotation - _rotation_3)

            Dim _selected As Single = _abs_rotation_0
            Dim _orientation As Relative = _bottom

            If _abs_rotation_1 < _selected Then
                _selected = _abs_rotation_1
                _orientation = _right
            End If

            If _abs_rotation_2 < _selected Then
                _selected = _abs_rotation_2
                _orientation = _top
            End If

            If _abs_rotation_3 < _selected Then
                _orientation = _left
            End If

            Return _orientation

        End Function

        Public Shared Function _orientation_from_rotation(_rotation As Single, ZDir As Vector) As Relative

            Dim rotationOrientation As Relative = _orientation_from_rotation(_rotation)

            ' Only a Z direction of exactly -1 mirrors the side; the comparison is exact, so a z
            ' of -0.9999 is not mirrored.
            If ZDir.z = -1 Then
                Return _mirror(rotationOrientation)
            Else
                Return rotationOrientation
            End If

        End Function

        Public Shared Function _matrix_from_modification_kind(_orientation As Relative,
                                                              _modification_kind As LayoutModificationKind) As Matrix

            ' Starts from a fresh Matrix; kinds other than Left, Right and Mirror return it as
            ' constructed, and _orientation is read only for Mirror.
            Dim r As Matrix = New Matrix

            Select Case _modification_kind
                Case LayoutModificationKind.Left
                    r.RotateZMatrix(Math.PI / 2)
                Case LayoutModificationKind.Right
                    r.RotateZMatrix(3 * Math.PI / 2)
                ' A half turn about Y negates x (and z), which reverses Left and Right sides; a
                ' half turn about X negates y (and z), which reverses Top and Bottom sides.
                Case LayoutModificationKind.Mirror

                    Dim _type = _orientation.GetType

                    If _type Is GetType(Left) Then
                        r.RotateYMatrix(Math.PI)
                    ElseIf _type Is GetType(Right) Then
                        r.RotateYMatrix(Math.PI)
                    ElseIf _type Is GetType(Top) Then
                        r.RotateXMatrix(Math.PI)
                    ElseIf _type Is GetType(Bottom) Then
                        r.RotateXMatrix(Math.PI)
                    End If

            End Select

            Return r

        End Function

        ''' <summary>
        ''' Type-level counterpart of _mirror for a generic side; the trailing return gives Bottom
        ''' for any other type argument.
        ''' </summary>
        Public Shared Function _mirror(Of R As {New, Relative})() As Type

            Select Case GetType(R)
                Case GetType(Top)
                    Return GetType(Bottom)
                Case GetType(Right)
                    Return GetType(Left)
                Case GetType(Bottom)
                    Return GetType(Top)
                Case GetType(Left)
                    Return GetType(Right)
            End Select

            Return GetType(Bottom)

        End Function

    End Class

End Namespace
