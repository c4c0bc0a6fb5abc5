' Two serializable drawing shapes built on ExtensionFeeder: a motor starter that adds a horizontal
' line to its figure, and a floating load that positions and rotates its label by orientation.
' Both defer scaling of their block insert through a delegate that holds either _scale or
' BaseShape._do_nothing. FillShapeEntities calls that delegate after the base fill, so the first
' fill after construction or after a height change scales the insert and then swaps in the no-op.
' Copy constructors keep the source's scaled state, deserialization always installs the no-op, and
' HeightScale clamps heights to 1..20 and re-arms the scaler.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes

    ''' <summary>
    ''' Feeder shape whose extra vdLine is sized from the feeder's extent, hidden for small
    ''' single-feeder boards, and stretched across the top of the ways when entities are filled or
    ''' exploded.
    ''' </summary>
    <Serializable()>
    Public Class MotorStarter
        Inherits ExtensionFeeder

        ''' <summary>
        ''' Parameterless callback type used to run the pending scaling step once.
        ''' </summary>
        Public Delegate Sub _rescaler()

        ''' <summary>
        ''' Extra line drawn with the shape; its end points are rewritten in
        ''' _magistrate_line_internal, FillShapeEntities and Explode, and its box is merged into
        ''' _bounding_box.
        ''' </summary>
        Protected _line As vdLine

        ''' <summary>
        ''' Holds _scale while scaling is pending and BaseShape._do_nothing once it is done;
        ''' FillShapeEntities invokes it on every fill.
        ''' </summary>
        Protected _prescaler As _rescaler


        ''' <summary>
        ''' True once the insert has been scaled to _standard_height; it is serialized and copied so
        ''' that loaded or cloned shapes are not rescaled.
        ''' </summary>
        Protected _figure_scaled As Boolean
        ''' <summary>
        ''' Records undo state before setting height_scale to 2, which equals the default of
        ''' _standard_height.
        ''' </summary>
        Public Overrides Sub ResetHeightWidth()
            Me._check_undo()
            Me.height_scale = 2
        End Sub
        ''' <summary>
        ''' Target height of the insert; the scale factor is this value divided by the block's own
        ''' height.
        ''' </summary>
        Protected _standard_height As Double = 2
        ''' <summary>
        ''' The setter ignores unchanged values and clamps the rest (25 becomes 20, 0.5 becomes 1).
        ''' It then clears both scaled flags and re-arms the scaler, so the new height takes effect
        ''' on the next FillShapeEntities.
        ''' </summary>
        Public Overrides Property HeightScale As Double
            Get
                Return Me._standard_height
            End Get
            Set(value As Double)
                If value <> Me._standard_height Then
                    Me._check_undo()
                    If value < 1.0# Then
                        value = 1.0#
                    ElseIf value > 20.0# Then
                        value = 20.0#
                    End If
                    Me._standard_height = value
                    Me.Update()
                    Me._scaled = False
                    Me._figure_scaled = False
                    Me._put_scale()
                End If
            End Set
        End Property
        ''' <summary>
        ''' Copy constructors do not call _Defaults, so _line stays Nothing here when the source has
        ''' no line.
        ''' </summary>
        Protected Sub _copy_line(_cp As MotorStarter)

            If _cp._line IsNot Nothing Then
                Me._line = _cp._line.Clone(Nothing)
            End If
        End Sub
        ''' <summary>
        ''' Default setup: a fresh line and a pending scale for the first fill.
        ''' </summary>
        Protected Sub _Defaults()
            Me._line = New vdLine()
            Me._put_scale()
        End Sub
        ''' <summary>
        ''' Scales the insert uniformly, so the block keeps its aspect ratio. For example, a block 4
        ''' high with _standard_height 2 gives a factor of 0.5 on both X and Y. When the block box
        ''' is empty, nothing changes and the scaler stays pending, so it retries on the next fill.
        ''' </summary>
        Protected Sub _scale()
            If Not Me._insert.Block.BoundingBox.IsEmpty Then
                Dim _height As Double = Me._insert.Block.BoundingBox().Height()
                Dim _breadth As Double = Me._insert.Block.BoundingBox().Width()
                Dim _hfactor As Double = Me._standard_height / _height
                Me._insert.Xscale = _hfactor
                Me._insert.Yscale = _hfactor
                Me._figure_scaled = True
                ' Disarms the scaler before growing to breadth, so the scaling runs only once
                ' until HeightScale re-arms it.
                Me._prescaler = AddressOf BaseShape._do_nothing
                Me._grow_to_breadth()
            End If
        End Sub
        ''' <summary>
        ''' Overridable, so derived shapes can install a different scaling step.
        ''' </summary>
        Protected Overridable Sub _put_scale()
            Me._prescaler = AddressOf _scale
        End Sub
        ''' <summary>
        ''' A scaled source yields a no-op scaler; an unscaled source leaves scaling pending for
        ''' this copy.
        ''' </summary>
        Protected Sub _initial_scaling(cp As MotorStarter)

            Me._figure_scaled = cp._figure_scaled
            If Me._figure_scaled Then
                Me._prescaler = AddressOf BaseShape._do_nothing
            Else
                Me._put_scale()
            End If

        End Sub
        ''' <summary>
        ''' When ref sits in a group that has a parent group, the minimum is (board node count - 1)
        ''' times _final_circuit_standard_breadth. For example, 4 nodes at 1.5 give 4.5. The group's
        ''' Treenode must be a DistributionBoard, or DirectCast throws.
        ''' </summary>
        Protected Function _compute_minimum_breadth() As Double
            Dim d As Double
            Dim _min_break As Double
            If ref IsNot Nothing AndAlso ref.Group IsNot Nothing AndAlso ref.Group.Group IsNot Nothing Then
                d = (DirectCast(ref.Group.Treenode, DistributionBoard).Nodes.Count - 1) * _final_circuit_standard_breadth
            Else
                d = _min_break
            End If
            Return d
        End Function

        ''' <summary>
        ''' Counts element children of the circuit's tree node. Once a second one is found, it
        ''' returns True without resizing. Only with at most one element child, or when ref is not a
        ''' CircuitOM, does the shape resize to extent. The result is a boxed Boolean.
        ''' </summary>
        Public Overrides Function _resize_for_junction(extent As Double) As Object
            Dim _icount As Integer = 0
            If TypeOf ref Is CircuitOM AndAlso DirectCast(ref, CircuitOM).TreeNode IsNot Nothing Then
                For Each nd As TreeNode In DirectCast(ref, CircuitOM).TreeNode.Nodes
                    If TypeOf nd Is element Then
                        _icount += 1
                    End If
                    If _icount > 1 Then Return True
                Next
            End If
            If _icount <= 1 Then
                Return Me._resize(extent)
            End If
            Return True
        End Function
        ''' <summary>
        ''' Places the line horizontally, centred on x = 0, from -extent/5 to +extent/5. It sits at
        ''' the y of the base shape's bottom edge when _do_min is True and of its top edge
        ''' otherwise. The line is first made visible, then may be hidden by the rules below.
        ''' </summary>
        Protected Sub _magistrate_line_internal(_line As vdLine, _extent As Double, Optional _do_min As Boolean = True)
            Dim _numbers_ways
            Dim _annot_min As Integer = 5
            If _line.visibility = vdFigure.VisibilityEnum.Invisible Then _line.visibility = vdFigure.VisibilityEnum.Visible
            Dim _single_feeder As Boolean = True
            ' A single feeder means the board holds at most one node. Without a parent group
            ' chain, the shape counts as a single feeder.
            If ref IsNot Nothing AndAlso ref.Group IsNot Nothing AndAlso ref.Group.Group IsNot Nothing Then
                _single_feeder = DirectCast(ref.Group.Treenode, DistributionBoard).Nodes.Count <= 1
            End If
            Dim _additional_visibility As Integer = 1
            ' Runs only when _do_min is False; with _additional_visibility fixed at 1, only the
            ' Case 1 arm can match.
            If Not _do_min Then
                Select Case _additional_visibility
                    Case 3
                        If _numbers_ways <= 3 Then
                            If _line.visibility = vdFigure.VisibilityEnum.Visible Then
                                _line.visibility = vdFigure.VisibilityEnum.Invisible
                                Exit Select
                            End If
                        End If
                    Case 1
                        If _numbers_ways <= 1 Then
                            If _line.visibility = vdFigure.VisibilityEnum.Visible Then
                                _line.visibility = vdFigure.VisibilityEnum.Invisible
                                Exit Select
                            End If
                        End If

                End Select
            End If
            ' For a bottom-placed line, three or fewer ways on a single-feeder board hide the
            ' line.
            If _do_min AndAlso Me._number_ways <= 3 AndAlso _line.visibility = vdFigure.VisibilityEnum.Visible Then
                If _single_feeder Then _line.visibility = vdFigure.VisibilityEnum.Invisible
            End If

            ' Uses MyBase._bounding_box rather than this class's override, which merges in the
            ' line itself, so the line's old position cannot shift its new one.
            Dim _m As gPoint
            If _do_min Then
                _m = MyBase._bounding_box().Min
            Else
                _m = MyBase._bounding_box().Max
            End If
            ' Worked example: extent 10 gives _extent_ 2, so the line runs from (-2, y) to (2, y).
            Dim _extent_ As Double = _extent / _annot_min
            Dim _pt_min As New gPoint(-_extent_, _m.y)
            Dim _pt_max As New gPoint(+_extent_, _m.y)
            _line.StartPoint = _pt_min
            _line.EndPoint = _pt_max
        End Sub
        ''' <summary>
        ''' Overridable hook; this implementation always passes True, so the line goes to the bottom
        ''' edge.
        ''' </summary>
        Protected Overridable Sub _magistrate_line(_extent As Double, Optional _do_min As Boolean = True)
            Me._magistrate_line_internal(Me._line, _extent, True)
        End Sub
        ''' <summary>
        ''' Hook for derived shapes to adjust the requested extent; _resize converts the returned
        ''' Object with CDbl.
        ''' </summary>
        Protected Overridable Function _determine_extent(extent As Double) As Object
            Return extent
        End Function
        ''' <summary>
        ''' Writes the scaled flag and the line in Transformer's byte form; the constructor below
        ''' reads both back by name.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("_figure_scaled", Me._figure_scaled)
            info.AddValue("_line", Transformer._serialize_line(Me._line))
        End Sub
        ''' <summary>
        ''' Reads entries by name, so absent entries leave defaults. A missing line is replaced with
        ''' a new one, and the scaler is set to the no-op so loaded shapes keep their stored scale.
        ''' </summary>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            Dim _enum As SerializationInfoEnumerator = info.GetEnumerator()
            While _enum.MoveNext()
                Dim _entry As SerializationEntry = _enum.Current
                If _entry.Name = "_figure_scaled" Then
                    Me._figure_scaled = info.GetValue("_figure_scaled", GetType(Boolean))
                ElseIf _entry.Name = "_line" Then
                    Me._line = Transformer._deserialize_line(info.GetValue("_line", GetType(Byte())))
                End If
            End While
            If Me._line Is Nothing Then Me._line = New vdLine()
            Me._prescaler = AddressOf BaseShape._do_nothing
        End Sub
        Public Sub New()
            Me._Defaults()
        End Sub
        ''' <summary>
        ''' Copies line and scaling state, leaving the scaler pending only when the source was never
        ''' scaled.
        ''' </summary>
        Public Sub New(cp As MotorStarter)
            MyBase.New(cp)
            Me._copy_line(cp)
            Me._initial_scaling(cp)
        End Sub
        ''' <summary>
        ''' Same effect as the single-argument copy constructor.
        ''' </summary>
        Public Sub New(cp As MotorStarter, placeholder As Object)
            MyBase.New(cp)
            Me._copy_line(cp)
            Me._initial_scaling(cp)
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New MotorStarter(Me)
        End Function
        ''' <summary>
        ''' Connection 0 is the bottom terminal of the full bounding box, which includes the line.
        ''' </summary>
        Protected Overrides Sub _default_connection()
            Me._contact._connections(0) = _bottom.TerminalPoint(Me._bounding_box())
        End Sub
        ''' <summary>
        ''' Uses the larger of the adjusted extent and the minimum breadth. For example, extent 3
        ''' with minimum 4.5 uses 4.5, giving a line from -0.9 to 0.9. Always returns True.
        ''' </summary>
        Public Overrides Function _resize(extent As Double) As Boolean
            Dim _minimum_breadth As Double = _compute_minimum_breadth()
            Dim _extent As Double = Math.Max(CDbl(Me._determine_extent(extent)), _minimum_breadth)
            Me._magistrate_line(_extent)
            Return True
        End Function
        ''' <summary>
        ''' Rebuilds the ways from scratch. It records undo, unhooks and removes the old way
        ''' figures, and adds one visible RectangleNoEvents per way. It then resizes using the
        ''' breadth from _breadth_and_adjustment and, when a standard final-circuit breadth is set,
        ''' lays the ways out along the bottom.
        ''' </summary>
        Public Overrides Sub _draw_ways_internal(Optional side As FeederSide = FeederSide.One)
            Me._check_undo()
            Me._unhook_shapes()
            Me._ways._remove_figure()
            Me._ways = New Collection
            Dim _new_rect
            Dim _min_breadth, _inc_breadth As Double
            Dim _sum_modifiers() As Double
            Dim _extent As Double
            For i As Integer = 1 To Me._number_ways
                _new_rect = New RectangleNoEvents()
                _new_rect.visibility = vdFigure.VisibilityEnum.Visible
                Me._ways.shapes.Add(CType(_new_rect, BaseShape))
            Next
            Me._breadth_and_adjustment(_min_breadth, _sum_modifiers, _inc_breadth, _extent, side)
            Me._resize(_min_breadth)
            If Not Me._final_circuit_standard_breadth = 0.0# Then

                ' Default element type 3 is kept when ref's tree node is not an element or cannot
                ' be read, because the Try swallows the exception.
                Dim _type As Integer = 3
                Try
                    _type = CType(ref.TreeNode, element).type
                Catch ex As Exception

                End Try
                MultiPowerSource._draw_ways(_bottom, Me._ways, Me._bounding_box, True, _type)
            End If
            ' Runs after layout so preparations see the final ways.
            Me._preparations()
        End Sub
        ''' <summary>
        ''' The line is updated before its box is merged, so the result reflects the line's current
        ''' end points.
        ''' </summary>
        Public Overrides Function _bounding_box() As Box
            Dim _b As Box = MyBase._bounding_box()
            Me._line.Update()
            _b.AddBox(Me._line.BoundingBox)
            Return _b
        End Function
        ''' <summary>
        ''' Overrides the base preparation with nothing.
        ''' </summary>
        Protected Overrides Sub _prepare_ways()

        End Sub
        ''' <summary>
        ''' Returns the world box whatever side is requested.
        ''' </summary>
        Public Overridable Overloads ReadOnly Property _BigBoxQ(Optional side As FeederSide = FeederSide.One) As Box
            Get
                Return Me.WorldBox
            End Get
        End Property

        ''' <summary>
        ''' Phase changes have no effect on this shape.
        ''' </summary>
        Public Overrides Sub _change_phase(_phase As String)

        End Sub
        ''' <summary>
        ''' After the base fill, the line is stretched along the top edge of the ways' bounding box,
        ''' from its Min.x to its Max.x at Max.y. The line is added, and then the pending scaler, if
        ''' any, runs.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)
            Me._line.StartPoint.x = Me._ways.BoundingBox.Min.x
            Me._line.StartPoint.y = Me._ways.BoundingBox.Max.y
            Me._line.EndPoint.x = Me._ways.BoundingBox.Max.x
            Me._line.EndPoint.y = Me._ways.BoundingBox.Max.y
            _add_to_entities_internal(Me._line, entities)
            Me._prescaler()

        End Sub
        ''' <summary>
        ''' Builds world-space entities: a transformed copy of the line, only when the line is
        ''' visible, followed by the base's exploded entities. The copy gets the same top-edge
        ''' placement as FillShapeEntities and is moved by ECSMatrix, leaving the stored line
        ''' untouched.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim _old_fig As vdFigure
            Dim _cp As vdLine
            Dim _ent As New vdEntities()
            _ent.SetUnRegisterDocument(Me.Document)
            Dim entexp As vdEntities
            If Me._line IsNot Nothing AndAlso Me._line.visibility = vdFigure.VisibilityEnum.Visible Then
                _cp = Me._line.Clone(Nothing)
                _cp.StartPoint.x = Me._ways.BoundingBox.Min.x
                _cp.StartPoint.y = Me._ways.BoundingBox.Max.y
                _cp.EndPoint.x = Me._ways.BoundingBox.Max.x
                _cp.EndPoint.y = Me._ways.BoundingBox.Max.y

                _cp.Transformby(Me.ECSMatrix)

                _ent.Add(_cp)
            End If
            entexp = MyBase.Explode()

            For Each _old_fig In entexp
                _ent.Add(_old_fig)
            Next
            Return _ent
        End Function
        ''' <summary>
        ''' Overridable, so shapes with more lines can add their boxes too.
        ''' </summary>
        Protected Overridable Sub _add_lines_to_box(_b As Box)
            _b.AddBox(Me._line.BoundingBox)
        End Sub
        ''' <summary>
        ''' Adds the line to the base's device list.
        ''' </summary>
        Public Overrides Function GetDevicesForBoxDB() As List(Of Object)
            Dim _result As List(Of Object) = MyBase.GetDevicesForBoxDB()
            _result.Add(Me._line)
            Return _result
        End Function
        ''' <summary>
        ''' Fills _b with line boxes only and, if asked, maps it through ECSMatrix into world
        ''' coordinates.
        ''' </summary>
        Protected Sub _get_box_internal(_b As Box, _do_transform As Boolean)
            _add_lines_to_box(_b)
            If _do_transform Then
                _b.TransformBy(Me.ECSMatrix)
            End If
        End Sub

        ''' <summary>
        ''' For Bottom or Top, the label is vertically centred on the insert and placed to its left
        ''' with _pad_label. For example, insert Min.x 0, pad 0.5 and label Max.x 3 give x = -3.5.
        ''' For Left or Right, it is horizontally centred and placed above. Other orientation types
        ''' return (0, 0).
        ''' </summary>
        Protected Overrides Function _label_rectangle_insertion_point_to_box(_insert_box As Box, _label_box As Box, _pt As gPoint) As gPoint
            Dim _result As New gPoint()
            Dim _type As Type = Me._orientation.GetType()
            Select Case _type
                Case GetType(Bottom), GetType(Top)
                    _result.y = _insert_box.MidPoint.y - _label_box.MidPoint.y
                    _result.x = _insert_box.Min.x - _pad_label - _label_box.Max.x
                Case GetType(Left), GetType(Right)
                    _result.x = _insert_box.MidPoint.x - _label_box.MidPoint.x
                    _result.y = _insert_box.Max.y + _pad_label - _label_box.Min.y
            End Select
            Return _result
        End Function
        ''' <summary>
        ''' Uses the base class's alternate insertion routine.
        ''' </summary>
        Protected Overrides Sub _label_rectangle_insertion_point()
            MyBase._label_rectangle_insertion_point_alt_internal()
        End Sub
        ''' <summary>
        ''' Bottom and Top labels use the positive rotation matrix; Left, Right and a missing
        ''' orientation use the identity.
        ''' </summary>
        Protected Overrides Function _get_label_matrix(Optional _label_reversed As Boolean = False) As Matrix
            Dim _tm As Matrix
            If Me._orientation IsNot Nothing Then
                Dim _t As Type = Me._orientation.GetType()
                Select Case _t
                    Case GetType(Bottom), GetType(Top)
                        _tm = Me._matrix_rotate_pos()
                    Case GetType(Left), GetType(Right)
                        _tm = Matrix.Identity
                End Select
                Return _tm

            End If
            Return Matrix.Identity

        End Function
    End Class


    ''' <summary>
    ''' Feeder-style load with hidden way rectangles, no resizing, left-justified label text, and
    ''' label placement and rotation driven by orientation.
    ''' </summary>
    <Serializable()>
    Public Class FloatingLoad
        Inherits ExtensionFeeder
        ''' <summary>
        ''' Parameterless callback type for the one-time scaling step.
        ''' </summary>
        Public Delegate Sub _rescaler()

        ''' <summary>
        ''' Holds _scale while pending or BaseShape._do_nothing once done; invoked at the end of
        ''' FillShapeEntities.
        ''' </summary>
        Protected _prescaler As _rescaler


        ''' <summary>
        ''' Serialized and copied so loaded or cloned loads are not rescaled.
        ''' </summary>
        Protected _figure_scaled As Boolean
        ''' <summary>
        ''' Records undo before setting height_scale to 2, the same default as _standard_height.
        ''' </summary>
        Public Overrides Sub ResetHeightWidth()
            Me._check_undo()
            Me.height_scale = 2
        End Sub
        Protected _standard_height As Double = 2
        ''' <summary>
        ''' Label height is measured from the label rectangle rather than from the insert.
        ''' </summary>
        Public Overrides Function ActiveFigureForLabelHeight() As BaseShape
            Return Me._label_rectangle
        End Function
        ''' <summary>
        ''' Ignored here; size changes go through HeightScale.
        ''' </summary>
        Public Overrides Sub SetScale(scale As Double)

        End Sub
        ''' <summary>
        ''' Same clamping to 1..20 and re-arming of the scaler as in MotorStarter.
        ''' </summary>
        Public Overrides Property HeightScale As Double
            Get
                Return Me._standard_height
            End Get
            Set(value As Double)
                If value <> Me._standard_height Then
                    Me._check_undo()
                    If value < 1.0# Then
                        value = 1.0#
                    ElseIf value > 20.0# Then
                        value = 20.0#
                    End If
                    Me._standard_height = value
                    Me.Update()
                    Me._scaled = False
                    Me._figure_scaled = False
                    Me._put_scale()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Left-justifies the first label line when present; it runs before scaling and when
        ''' copying.
        ''' </summary>
        Public Sub SetLabel()
            If _label_one IsNot Nothing Then
                _label_one.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorLeft
            End If
        End Sub
        ''' <summary>
        ''' Like MotorStarter._scale, but sets label justification first; an empty block box leaves
        ''' scaling pending.
        ''' </summary>
        Protected Sub _scale()
            Me.SetLabel()
            If Not Me._insert.Block.BoundingBox.IsEmpty Then
                Dim _height As Double = Me._insert.Block.BoundingBox().Height()
                Dim _breadth As Double = Me._insert.Block.BoundingBox().Width()
                Dim _hfactor As Double = Me._standard_height / _height
                Me._insert.Xscale = _hfactor
                Me._insert.Yscale = _hfactor
                Me._figure_scaled = True
                Me._prescaler = AddressOf BaseShape._do_nothing
                Me._grow_to_breadth()
            End If
        End Sub
        ''' <summary>
        ''' With more than one way, the box is widened to span at least x = -2.4 to 2.4 at y = 0.
        ''' For example, a box spanning x from -1 to 1 grows to -2.4..2.4.
        ''' </summary>
        Public Overrides Function _bounding_box() As Box
            Dim _box As Box = MyBase._bounding_box()
            If Me.number_ways > 1 Then
                Dim _pt0 As gPoint = New gPoint(-2.4#, 0.0#)
                Dim _pt1 As gPoint = New gPoint(2.4#, 0.0#)
                _box.AddBox(New Box(_pt0, _pt1))
            End If
            Return _box
        End Function
        ''' <summary>
        ''' Overridable so derived shapes can supply their own scaling step.
        ''' </summary>
        Protected Overridable Sub _put_scale()
            Me._prescaler = AddressOf _scale
        End Sub
        ''' <summary>
        ''' Copies the scaled flag; only an unscaled source leaves scaling pending here.
        ''' </summary>
        Protected Sub _initial_scaling(cp As FloatingLoad)
            Me.SetLabel()
            Me._figure_scaled = cp._figure_scaled
            If Me._figure_scaled Then
                Me._prescaler = AddressOf BaseShape._do_nothing
            Else
                Me._put_scale()
            End If
        End Sub
        ''' <summary>
        ''' Strips the current transforms from the label rectangle and text by applying their
        ''' inverses, then applies the label matrix times the inverse of the outer ECS. The text
        ''' midpoint is cloned beforehand, so it records the position before these transforms.
        ''' </summary>
        Protected Overrides Sub _prepare_label_rectangle_for_transformation_internal(_label_rectangle As LabelRectangle)

            If _label_rectangle IsNot Nothing Then
                Dim _lb As vdMText = _label_rectangle._label_one
                If _lb IsNot Nothing Then
                    _lb.Update()
                    _label_rectangle.Update()
                    Me._do_update()
                    Dim _mc As Object = _lb.ECSMatrix.Clone
                    Dim _rotation As Object = _label_rectangle.ECSMatrix.Clone()
                    Dim _mid As Object = _label_rectangle._label_one.BoundingBox.MidPoint.Clone
                    Dim _origin As Object = _label_rectangle.Origin.Clone()
                    _label_rectangle.Transformby(_label_rectangle.ECSMatrix.GetInvertion())
                    Dim _inv_matr As Matrix = _mc.GetInvertion

                    _lb.Transformby(_inv_matr)
                    Me._label_matrix = Me._get_label_matrix(False)
                    Me._outer_ecs = ECSMatrix.Clone()
                    _inv_matr = Me._label_matrix * Me._outer_ecs.GetInvertion
                    _inv_matr.ScaleMatrix(1.0#, 1.0#, 1.0#)
                    _lb.Transformby(_inv_matr)
                    _lb.Update()
                    ' Normal labels move by the old midpoint and turn -90° for Top or Right and
                    ' +90° otherwise. Reversed labels turn 180° for Top and 0 otherwise, and are
                    ' then shifted so their new midpoint lands on the old one.
                    If Not Me._reverse_label_orientation Then
                        _lb.InsertionPoint += CType(_mid, gPoint)
                        If TypeOf Me._orientation Is Top OrElse TypeOf Me._orientation Is Right Then
                            _lb.Rotation = -Math.PI * 0.5#
                        Else
                            _lb.Rotation = Math.PI * 0.5#
                        End If
                    Else
                        If TypeOf Me._orientation Is Top Then
                            _lb.Rotation = Math.PI
                        Else
                            _lb.Rotation = 0.0#
                        End If
                        _lb.InsertionPoint += (CType(_mid, gPoint) - _lb.BoundingBox.MidPoint)

                    End If
                End If

            End If
        End Sub
        ''' <summary>
        ''' Writes only the scaled flag; the constructor below also reads _reverse_label_orientation
        ''' when present.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("_figure_scaled", Me._figure_scaled)
        End Sub
        ''' <summary>
        ''' Reads entries by name, so absent ones keep defaults, and installs the no-op scaler so
        ''' loaded shapes keep their scale.
        ''' </summary>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            Dim _enum As SerializationInfoEnumerator = info.GetEnumerator()
            While _enum.MoveNext()
                Dim _entry As SerializationEntry = _enum.Current
                If _entry.Name = "_figure_scaled" Then
                    Me._figure_scaled = info.GetValue("_figure_scaled", GetType(Boolean))
                ElseIf _entry.Name = "_reverse_label_orientation" Then
                    Me._reverse_label_orientation = info.GetValue("_reverse_label_orientation", GetType(Boolean))
                End If
            End While
            Me._prescaler = AddressOf BaseShape._do_nothing
        End Sub
        ''' <summary>
        ''' Only arms the scaler; the first fill scales the insert.
        ''' </summary>
        Public Sub New()
            Me._put_scale()
        End Sub
        ''' <summary>
        ''' Copy constructor: applies label justification and takes over the source's scaling state.
        ''' </summary>
        Public Sub New(cp As FloatingLoad)
            MyBase.New(cp)
            Me._initial_scaling(cp)
        End Sub
        Public Sub New(cp As FloatingLoad, placeholder As Object)
            MyBase.New(cp)
            Me._initial_scaling(cp)
        End Sub
        Public Overrides Function Clone() As BaseShape
            Return New FloatingLoad(Me)
        End Function
        Protected Overrides Sub _default_connection()

            Me._contact._connections(0) = _bottom.TerminalPoint(Me._bounding_box())
        End Sub
        ''' <summary>
        ''' Always reports no resize and leaves the geometry unchanged.
        ''' </summary>
        Public Overrides Function _resize(extent As Double) As Boolean
            Return False
        End Function
        ''' <summary>
        ''' Rebuilds the ways as invisible RectangleNoEvents, one per way. With a nonzero standard
        ''' breadth, it lays them out along the bottom with element type 3. Unlike MotorStarter, it
        ''' does not resize or run _preparations.
        ''' </summary>
        Public Overrides Sub _draw_ways_internal(Optional side As FeederSide = FeederSide.One)
            Me._check_undo()
            Me._unhook_shapes()
            Me._ways._remove_figure()
            Me._ways = New Collection
            Dim _new_rect As BaseShape
            For i As Integer = 1 To Me._number_ways
                _new_rect = New RectangleNoEvents()
                _new_rect.visibility = vdFigure.VisibilityEnum.Invisible
                Me._ways.shapes.Add(_new_rect)
            Next
            If Not Me._final_circuit_standard_breadth = 0.0# Then


                MultiPowerSource._draw_ways(_bottom, Me._ways, Me._bounding_box, True, 3)


            End If
        End Sub
        Protected Overrides Sub _prepare_ways()

        End Sub

        Public Overridable Overloads ReadOnly Property _BigBoxQ(Optional side As FeederSide = FeederSide.One) As Box
            Get
                Return Me.WorldBox
            End Get
        End Property
        Public Overrides Sub _change_phase(_phase As String)

        End Sub
        ''' <summary>
        ''' Only the base fill and the pending scaler; there is no extra line.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)
            Me._prescaler()

        End Sub
        ''' <summary>
        ''' Places the label beside the insert by orientation with _pad_label. For example, Bottom
        ''' with insert Min.y 0, pad 0.5 and label height 2 gives y = -1.5. Left and Right also
        ''' raise y by half the label height. Other types return (0, 0).
        ''' </summary>
        Protected Overrides Function _label_rectangle_insertion_point_to_box(_insert_box As Box, _label_box As Box, _pt As gPoint) As gPoint
            Dim _result As New gPoint()
            Dim _type As Type = Me._orientation.GetType()
            Select Case _type
                Case GetType(Bottom)
                    _result.y = _insert_box.Min.y - _pad_label - _label_box.Height / 2.0#
                    _result.x = _insert_box.MidPoint.x - _label_box.Width / 2.0#
                Case GetType(Top)
                    _result.y = _insert_box.Max.y + _pad_label + _label_box.Height / 2.0#
                    _result.x = _insert_box.MidPoint.x - _label_box.Width / 2.0#

                Case GetType(Left)

                    _result.x = _insert_box.Min.x - _pad_label - _label_box.Width / 2.0#
                    _result.y = _insert_box.MidPoint.y + _label_box.Height / 2.0#
                Case GetType(Right)
                    _result.x = _insert_box.Max.x + _pad_label + _label_box.Width / 2.0#
                    _result.y = _insert_box.MidPoint.y + _label_box.Height / 2.0#
            End Select

            Return _result
        End Function
        Protected Overrides Sub _label_rectangle_insertion_point()
            MyBase._label_rectangle_insertion_point_alt_internal()
        End Sub

        ''' <summary>
        ''' Bottom and Top use the positive rotation matrix; Left, Right and a missing orientation
        ''' use the identity.
        ''' </summary>
        Protected Overrides Function _get_label_matrix(Optional _label_reversed As Boolean = False) As Matrix
            Dim _tm As Matrix
            If Me._orientation IsNot Nothing Then
                Dim _t As Type = Me._orientation.GetType()
                Select Case _t
                    Case GetType(Bottom), GetType(Top)
                        _tm = Me._matrix_rotate_pos()
                    Case GetType(Left), GetType(Right)
                        _tm = Matrix.Identity
                End Select
                Return _tm

            End If
            Return Matrix.Identity

        End Function
        ''' <summary>
        ''' Measures the insert and label boxes after the ECS rotation and scale with the offset
        ''' zeroed, so the placement function works in the shape's rotated frame. The resulting
        ''' point is mapped back through the inverse matrix. Reversed labels then move right by half
        ''' their width, and Top ones move down a further 0.5.
        ''' </summary>
        Protected Overrides Sub _compute_label_rectangle_insertion_point(_label_rectangle As LabelRectangle, _insert_function As Func(Of Box, Box, gPoint, gPoint))
            If Me._orientation IsNot Nothing AndAlso _label_rectangle IsNot Nothing Then
                Dim _lb As vdMText = _label_rectangle._label_one
                If _lb IsNot Nothing Then
                    Dim _referenceBox, _migrateBox As Box
                    Dim _ptdisp, _insert, _ptreal As New gPoint()
                    Me._insert.Update()
                    _lb.Update()
                    Me._do_update()
                    _referenceBox = Me._insert.BoundingBox()
                    _migrateBox = _lb.BoundingBox()
                    Dim _ecs As Matrix = ECSMatrix.Clone()
                    _ecs.Offset = New gPoint()
                    _migrateBox.TransformBy(_ecs)
                    _referenceBox.TransformBy(_ecs)
                    _insert = _insert_function.Invoke(_referenceBox, _migrateBox, _ptdisp)
                    _ecs.GetInvertion.TransformPt(_insert, _ptreal)
                    _lb.InsertionPoint = _ptreal
                    If Me._reverse_label_orientation Then
                        _lb.InsertionPoint.x += _lb.BoundingBox.Width / 2.0#
                        If TypeOf Me._orientation Is Top Then
                            _lb.InsertionPoint.y -= 0.5#
                        End If
                    End If
                    _lb.Update()
                    _label_rectangle.Update()
                End If
            End If
        End Sub

    End Class

End Namespace
