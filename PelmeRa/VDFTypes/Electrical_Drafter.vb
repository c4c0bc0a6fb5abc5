' Draws transformer symbols as shapes: Transformer shows a scaled block with one horizontal line
' across its ways, and TransformerB adds a second line at the opposite edge. Height scaling is
' deferred. Setting HeightScale, or building a new shape, points the _prescaler delegate at
' _scale, and the next FillShapeEntities call runs it. _scale then rescales the insert and points
' the delegate back at BaseShape._do_nothing. _resize takes the larger of the requested extent and
' a breadth derived from the containing group, then _magistrate_line_internal positions the lines
' and decides whether they show. The lines are serialized as byte blocks, merged into bounding
' boxes, and cloned into the output of Explode.
Imports System.Windows.Markup
Imports ElectricalOMCommon
Imports ElectricalOMDB
Imports PelmeRa.Groups
Imports PelmeRa.Heights
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.Text
Imports PelmeRa.VDF
Imports PelmeRa.VDFInsert
Imports PelmeRa.VDFTypes.MultiFeedFigures
Imports PelmeRa.VDFTypes.SchemeCabinet
Imports ElectricalOMTasks
Imports GraphicsMasterDrafter
Imports MiviTro.Actions
Imports MiviTro.Commands
Imports MiviTro.Geometry
Imports MiviTro.Professional.ActionCollectionAll
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports MiviTro.Serialize

Namespace VDFTypes

#Region "Transformer"
    ''' <summary>
    ''' A power-source shape whose block is scaled so its height equals _standard_height, plus the
    ''' horizontal line _line running along the top of its ways.
    ''' </summary>
    <Serializable()> Public Class Transformer
        Inherits MultiPowerSource

        ''' <summary>
        ''' Repositioned by _magistrate_line_internal during resizing and again by FillShapeEntities
        ''' when drawn; it is also included in every bounding box and in Explode.
        ''' </summary>
        Protected _line As vdLine

        Delegate Sub _rescaler()
        ''' <summary>
        ''' Holds either _scale, meaning a rescale is pending, or BaseShape._do_nothing once the
        ''' figure has been scaled or loaded; FillShapeEntities invokes it on every draw.
        ''' </summary>
        Protected _prescaler As _rescaler
        ''' <summary>
        ''' Set by _scale and carried through serialization and copying, so a copy of an already
        ''' scaled figure does not rescale it.
        ''' </summary>
        Protected _figure_scaled As Boolean

        ''' <summary>
        ''' Target block height in drawing units, 3.0 by default, kept between 1 and 20 by the
        ''' HeightScale setter.
        ''' </summary>
        Protected _standard_height As Double = 3.0

        Public Overrides Property HeightScale() As Double
            Get
                Return _standard_height
            End Get
            Set(ByVal value As Double)

                ' Returning early on an unchanged value skips the undo call, the update and the
                ' rescale.
                If value = _standard_height Then Return

                ' Called before any field changes, so the state it sees is the one from before the
                ' edit.
                _check_undo()
                'bound the new BaseShape
                If value < 1.0 Then value = 1.0
                ' Out-of-range input is clamped rather than rejected: 0.5 becomes 1.0 and 25
                ' becomes 20.
                If value > 20 Then value = 20

                'change the scale
                _standard_height = value


                Update()

                ' Clears the scaled flags and re-arms the prescaler so the next FillShapeEntities
                ' rescales to the new height.
                _scaled = False
                _figure_scaled = False

                ' Only arms the rescale; the insert's X and Y scale change on the next
                ' FillShapeEntities call, not here.
                _put_scale()

            End Set
        End Property

        Public Shared Function _serialize_line(ByVal _line As vdLine) As Byte()
            ' Turns the line into a byte array through the shared generic helper; GetObjectData
            ' stores that array under the key "_line".
            Return _serialize(Of vdLine)(_line)
        End Function

        Public Shared Function _deserialize_line(ByVal _block() As Byte)
            ' Reverse of _serialize_line; the result is typed as Object, so callers DirectCast it
            ' to vdLine.
            Return _deserialize(Of vdLine)(_block)
        End Function

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)

            ' These keys must match the names the deserializing constructor checks for.
            info.AddValue("_line", _serialize_line(_line))
            info.AddValue("_figure_scaled", _figure_scaled)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            ' Only the entries that are present are read, so a stream without "_line" or
            ' "_figure_scaled" leaves that field at its default.
            For Each entry As System.Runtime.Serialization.SerializationEntry In info
                If entry.Name = "_line" Then _line = DirectCast(_deserialize_line(info.GetValue("_line", GetType(Byte()))), vdLine)
                If entry.Name = "_figure_scaled" Then _figure_scaled = info.GetValue("_figure_scaled", GetType(Boolean))
            Next

            ' Disarmed whatever the stored _figure_scaled value is, so a loaded shape keeps its
            ' saved insert scale on the next draw.
            _prescaler = AddressOf BaseShape._do_nothing
        End Sub

        Protected Sub _copy_line(ByVal _cp As Transformer)
            ' Uses a clone of the source line, not the same instance; if the source has no line,
            ' _line stays Nothing.
            If Not _cp._line Is Nothing Then _line = _cp._line.Clone(Nothing)
        End Sub

        Protected Sub _Defaults()
            ' A new shape gets an empty line and an armed prescaler, so its first
            ' FillShapeEntities call scales the block.
            _line = New vdLine
            _put_scale()
        End Sub
        Public Sub New()
            MyBase.New()
            _Defaults()
        End Sub

        ''' <summary>
        ''' For copies, an already scaled source leads to a disarmed prescaler; otherwise the copy
        ''' arms _scale itself.
        ''' </summary>
        Protected Sub _initial_scaling(ByVal cp As Transformer)
            _figure_scaled = cp._figure_scaled
            If _figure_scaled Then
                _prescaler = AddressOf BaseShape._do_nothing
            Else
                _put_scale()
            End If
        End Sub

        Public Sub New(ByVal cp As Transformer)
            MyBase.New(cp)
            _copy_line(cp)
            _initial_scaling(cp)
        End Sub

        Public Sub New(ByVal cp As Transformer, ByVal placeholder As Object)
            ' Runs the same steps as the single-argument copy constructor.
            MyBase.New(cp)
            _copy_line(cp)
            _initial_scaling(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            ' Goes through the copy constructor, so the line and the scaled state carry over.
            Return New Transformer(Me)
        End Function

        Protected Overrides Sub _default_connection()
            'with transformers we make the default connection point the terminating point
            Dim _bbox As Box = _bounding_box()
            _contact._connections(0) = _bottom.TerminalPoint(_bbox)
        End Sub

        Protected Overrides Function _drawn_at_minimum_extent() As Boolean
            'avoid having to use the UseWholeExtent of the FeederPair
            Return False
        End Function

        ''' <summary>
        ''' Returns the smaller of the group's FinalCircuitStandardBreadth and WayWidth times the
        ''' number of shapes on side One. It returns 0 when ref, its Group, or Group.Group is
        ''' Nothing.
        ''' </summary>
        Protected Function _compute_minimum_breadth() As Double
            'examine the PelmeRa.Group[] of the PelmeRa.Primitives.GroupOM that contains this object
            Dim _ret As Double

            If Not [ref] Is Nothing AndAlso
                Not [ref].Group Is Nothing AndAlso
                Not [ref].Group.Group Is Nothing Then

                'identify the _circuit that represents this _feeder
                Dim _c As Object = [ref].Group

                If Not _c Is Nothing Then


                    Dim _min As Object = Math.Min(_c.FinalCircuitStandardBreadth(), _c.WayWidth * Ways(FeederSide.One).shapes.Count)
                    _ret = _min
                    ' Three-phase groups triple the minimum and then take back the part beyond one
                    ' way width. Example: a standard breadth of 10, WayWidth 2 and 4 shapes give a
                    ' minimum of 8; 8×3 − (8−2) = 18.
                    If Not [ref].Group._single_ph Then
                        _ret *= 3.0
                        'let's try to make it look better
                        _ret -= (_min - _c.WayWidth)
                    End If
                End If

            End If

            Return _ret
        End Function

        ''' <summary>
        ''' Sums the element type values of the circuit's child nodes and stops as soon as the sum
        ''' passes 1. Two children of type 1 give 2, so it returns True without resizing.
        ''' </summary>
        Public Overrides Function _resize_for_junction(extent As Double) As Object
            'if this is the first object drawn at this level, use the SCG minimum breadth height
            Dim _tc As Integer = 0

            'if it is, then don't resize
            If TypeOf [ref] Is CircuitOM Then
                Dim _c As CircuitOM = CType([ref], CircuitOM)
                If Not _c.TreeNode Is Nothing _
                           Then
                    'check to see if it's the first object here if it's a terminal
                    For Each _node As ElectricalOMCommon.Tree.TreeNode In _c.TreeNode.Nodes
                        If TypeOf _node Is element Then _tc += CType(_node, element).type
                        If _tc > 1 Then Return True
                    Next
                End If
            End If
            ' If ref is not a CircuitOM, or it has no tree node, _tc stays 0 and the shape is
            ' always resized.
            If _tc <= 1 Then Return _resize(extent)
            Return True
        End Function


        ''' <summary>
        ''' True when some position of the owning GroupOM holds a SwitchBoardOM whose tree node is
        ''' not attached to any TreeView. Missing links and any exception yield False.
        ''' </summary>
        Protected Function _has_switchboard_standing_on_its_ways() As Boolean
            Try
                Dim _c As CircuitOM = TryCast([ref], CircuitOM)
                If _c Is Nothing OrElse _c.TreeNode Is Nothing Then Return False

                Dim _g As GroupOM = TryCast(_c.TreeNode.Tag, GroupOM)
                If _g Is Nothing Then Return False

                Dim _positions As List(Of PositionInformation) = _g._position_information(True)
                If _positions Is Nothing Then Return False

                For Each _pi As PositionInformation In _positions
                    If _pi IsNot Nothing Then

                        Dim _cx As SwitchBoardOM = TryCast(_pi._circuit, SwitchBoardOM)
                        If _cx IsNot Nothing AndAlso
                              _cx.TreeNode IsNot Nothing AndAlso
                              _cx.TreeNode.TreeView Is Nothing Then Return True

                    End If
                Next
            Catch
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Chooses whether the given line shows and where it goes. Every call starts from visible
        ''' and the rules below may hide it. The line sits at the bottom (_do_min) or top y of the
        ''' base box and is centred on x = 0. Its half-length is _extent divided by _dw.
        ''' </summary>
        Protected Sub _magistrate_line_internal(ByVal _line As vdLine, ByVal _extent As Double, Optional ByVal _do_min As Boolean = True)

            Dim _dw As Integer = 2

            ' Resetting to visible first means that hiding from an earlier call does not stick
            ' once the conditions no longer hold.
            If _line.visibility = vdFigure.VisibilityEnum.Invisible Then _line.visibility = vdFigure.VisibilityEnum.Visible

            Dim _make_invis As Boolean = False
            If Not [ref] Is Nothing AndAlso TypeOf [ref] Is CircuitOM Then

                'restore visibility for elements which are
                'floating on the drawing
                Dim _c As CircuitOM = CType([ref], CircuitOM)
                If TypeOf _c.TreeNode Is element AndAlso
                           CType(_c.TreeNode, element).Floating Then
                    ' Elements floating on the drawing always get an invisible line here, though
                    ' the later rules can make it visible again only through this method's next
                    ' call.
                    _line.visibility = vdFigure.VisibilityEnum.Invisible
                End If

                'let's change the visibility of the lines we instantiate
                If Not _ways Is Nothing AndAlso
                       Not _ways_b Is Nothing AndAlso
                       Not _ways.shapes Is Nothing AndAlso
                       Not _ways_b.shapes Is Nothing Then

                    If _ways.shapes.Count <= 1 AndAlso
                           _ways_b.shapes.Count <= 1 Then
                        'make visible if we are the
                        'first object to be drawn from the SwitchBoardOM
                        If Not _c.Group._acting_extension Then
                            ' Non-three-phase elements get a shorter line (_dw 4). The line is
                            ' hidden unless the node's SwitchBoardOM has more than one
                            ' switchboard. Three-phase elements are instead marked for hiding when
                            ' they have no child nodes.
                            If TypeOf _c.TreeNode Is element AndAlso CType(_c.TreeNode, element).type <> Electrical.TypeMeasurement.ThreeP Then
                                _dw = 4
                                Dim _make_vis As Boolean = True
                                Dim _sb As SwitchBoardOM = TryCast(_c.TreeNode.Tag, SwitchBoardOM)
                                If Not _sb Is Nothing Then
                                    If _sb.Switchboards.Length > 1 Then _make_vis = False
                                End If
                                If _make_vis Then _line.visibility = vdFigure.VisibilityEnum.Invisible
                            Else
                                _make_invis = _c.TreeNode.Nodes.Count = 0
                            End If
                        End If
                    ElseIf _number_ways <= 3 AndAlso
                        _c.TreeNode.Nodes.Count = 0 Then
                        _make_invis = True
                    End If
                End If
            End If

            ' A switchboard standing on this group's ways cancels the hiding mark.
            If _make_invis AndAlso
                _has_switchboard_standing_on_its_ways() Then _make_invis = False
            'condition to remove the number of horizontal lines
            Dim _tp As Integer = 3

            ' The phase count defaults to 3 and is replaced by the element's type when ref's tree
            ' node is an element.
            If Not [ref] Is Nothing AndAlso Not [ref].TreeNode Is Nothing AndAlso
                       TypeOf [ref].TreeNode Is element Then _tp = CType([ref].TreeNode, element).type

            ' For the top-edge line, hides it when the B-side way count does not exceed the phase
            ' count. Three-phase with 3 ways_b hides it; with 4 it stays visible.
            If Not _do_min Then
                If (_tp = 3 AndAlso _number_ways_b <= 3) OrElse (_tp = 1 AndAlso _number_ways_b <= 1) Then
                    If _line.visibility = vdFigure.VisibilityEnum.Visible Then
                        _line.visibility = vdFigure.VisibilityEnum.Invisible
                    End If
                End If

            End If
            'otherwise
            If _do_min _
                    AndAlso _number_ways <= 3 AndAlso
                        _line.visibility = vdFigure.VisibilityEnum.Visible Then
                        ' The hiding mark applies only to the bottom-edge line, when there are at
                        ' most three ways.
                        If _make_invis Then _line.visibility = vdFigure.VisibilityEnum.Invisible
            End If

            ' MyBase is used so the box does not include this shape's own lines, which would
            ' otherwise feed the line's old position into its new one.
            Dim _bbox As Box = MyBase._bounding_box()
            Dim pt As gPoint

            If _do_min Then
                pt = _bbox.Min
            Else
                pt = _bbox.Max
            End If
            ' Example: _extent 12 with _dw 2 gives a line from x −6 to 6; with _dw 4 it runs from
            ' −3 to 3.
            Dim extent As Double = _extent / _dw 'make the line less noticeable

            Dim p0 = New gPoint(-extent, pt.y)
            Dim p1 = New gPoint(extent, pt.y)

            _line.StartPoint = p0
            _line.EndPoint = p1
        End Sub


        Protected Overridable Sub _magistrate_line(ByVal _extent As Double, Optional ByVal _do_min As Boolean = True)
            ' Hook for line placement; TransformerB overrides it to also place _line_b at the top
            ' edge.
            _magistrate_line_internal(_line, _extent)
        End Sub

        ''' <summary>
        ''' Returns the extent unchanged; TransformerB substitutes _corrected_breadth.
        ''' </summary>
        Protected Overridable Function _determine_extent(extent As Double) As Object
            Return extent
        End Function
        ''' <summary>
        ''' Example: a requested extent of 10 against a minimum breadth of 18 places the line using
        ''' 18. Always returns True.
        ''' </summary>
        Public Overrides Function _resize(extent As Double) As Boolean
            'correct the extent to take into account the term

            Dim _min_breadth = _compute_minimum_breadth()
            'take the maximum pf th emin extent of the extent
            Dim _ext As Double = extent


            _ext = Math.Max(CDbl(_determine_extent(_ext)), _min_breadth)

            _magistrate_line(_ext)

            Return True
        End Function

        ''' <summary>
        ''' Applies one uniform ratio to both axes. A block height of 6 with _standard_height 3
        ''' gives 0.5. While the block box is empty, nothing changes and the prescaler stays armed,
        ''' so the next draw tries again.
        ''' </summary>
        Protected Sub _scale()
            'scale the figure to the standard height
            If Not _insert.Block.BoundingBox.IsEmpty Then
                Dim _bbh As Double = _insert.Block.BoundingBox.Height
                'get only the height of the bounding box
                Dim _bbw = _insert.Block.BoundingBox.Width
                'set the appropriate height value
                Dim Ratio As Double = _standard_height / _bbh
                _insert.Xscale = Ratio
                _insert.Yscale = Ratio
                _figure_scaled = True
                'reset the pre scaling function to do nothing
                _prescaler = AddressOf BaseShape._do_nothing
                ' Runs after the new scale is set, so the breadth adjustment works on the rescaled
                ' block.
                _grow_to_breadth()
            End If
        End Sub

        Protected Overridable Sub _put_scale()
            ' Overridable, so subclasses can arm a different scaling routine.
            _prescaler = AddressOf _scale
        End Sub

        ''' <summary>
        ''' The base entities are filled first. _line is then stretched across the full width of the
        ''' ways box at its top y, which replaces the span set during resizing.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)

            _line.StartPoint.x = _ways.BoundingBox.Min.x
            _line.StartPoint.y = _ways.BoundingBox.Max.y

            _line.EndPoint.x = _ways.BoundingBox.Max.x
            _line.EndPoint.y = _ways.BoundingBox.Max.y


            _add_to_entities_internal(_line, entities)

            ' Runs last, so on the first draw the scaling and its disarming happen after the
            ' entities are collected.
            _prescaler()

        End Sub

        ''' <summary>
        ''' TransformerB overrides this to add _line_b before _line.
        ''' </summary>
        Protected Overridable Sub _add_lines_to_box(ByVal _b As Box)
            _b.AddBox(_line.BoundingBox)
        End Sub

        Public Overrides Function GetDevicesForBoxDB() As List(Of Object)
            Dim ret = MyBase.GetDevicesForBoxDB()
            ' The line is reported together with the base devices.
            ret.Add(_line)
            Return ret
        End Function

        ''' <summary>
        ''' Callers ask the base for an untransformed box, so ECSMatrix is applied only once, to the
        ''' combined box.
        ''' </summary>
        Protected Sub _get_box_internal(_b As Box, _do_transform As Boolean)

            Me._add_lines_to_box(_b)

            If _do_transform Then _b.TransformBy(ECSMatrix)
        End Sub
        Protected Overrides Function _get_box_a(Optional ByVal _do_transform As Boolean = True) As Box
            Dim _ret As Box = MyBase._get_box_a(False)
            'add the incoming and outgoing lines
            _get_box_internal(_ret, _do_transform)
            Return _ret
        End Function
        Protected Overrides Function _get_box(Optional ByVal _do_transform As Boolean = True) As Box
            Dim _ret As Box = MyBase._get_box(False)
            'add the incoming and outgoing lines
            _get_box_internal(_ret, _do_transform)
            Return _ret
        End Function

        Public Overrides Function _bounding_box() As Box
            Dim _ret As Box = MyBase._bounding_box()
            'add the incoming and outgoing lines
            _line.Update()
            _ret.AddBox(_line.BoundingBox)
            Return _ret
        End Function

        ''' <summary>
        ''' For Bottom or Top orientation, the label goes to the right of the insert, centred
        ''' vertically; for Left or Right, it goes above, centred horizontally. Other orientations
        ''' give (0,0). Example: insert Max.x 5, pad 1 and label Min.x 0 give x 6.
        ''' </summary>
        Protected Overrides Function _label_rectangle_insertion_point_to_box(ByVal _insert_box As Box, ByVal _label_box As Box, ByVal _pt As gPoint) As gPoint
            Dim _ret As gPoint = New gPoint
            Dim _orientation_type = _orientation.GetType()
            If _orientation_type Is GetType(Bottom) OrElse _orientation_type Is GetType(Top) Then
                _ret.y = _insert_box.MidPoint.y - _label_box.MidPoint.y
                _ret.x = _insert_box.Max.x + _pad_label - _label_box.Min.x
            ElseIf _orientation_type Is GetType(Left) OrElse _orientation_type Is GetType(Right) Then
                _ret.x = _insert_box.MidPoint.x - _label_box.MidPoint.x
                _ret.y = _insert_box.Max.y + _pad_label - _label_box.Min.y
            End If

            Return _ret
        End Function

        Protected Overrides Sub _label_rectangle_insertion_point()
            _label_rectangle_insertion_point_alt_internal()
        End Sub


        ''' <summary>
        ''' A visible _line is cloned, stretched across the top of the ways box like in
        ''' FillShapeEntities, and moved to world space by ECSMatrix. The base parts are added after
        ''' it, and an invisible line is left out.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim _ret = New vdEntities
            _ret.SetUnRegisterDocument(Document)
            'add the incoming line to the collection
            Dim _l As vdLine
            If Not _line Is Nothing AndAlso
                _line.visibility = vdFigure.VisibilityEnum.Visible Then
                _l = _line.Clone(Nothing)
                'make it look good
                _l.StartPoint.x = _ways.BoundingBox.Min.x
                _l.StartPoint.y = _ways.BoundingBox.Max.y

                _l.EndPoint.x = _ways.BoundingBox.Max.x
                _l.EndPoint.y = _ways.BoundingBox.Max.y
                _l.Transformby(ECSMatrix)
                _ret.Add(_l)
            End If
            'explode the insert block into its parts and add them to the collection
            Dim _exploded = MyBase.Explode()
            For Each _fig As vdFigure In _exploded
                _ret.Add(_fig)
            Next
            Return _ret
        End Function

    End Class

    ''' <summary>
    ''' Adds a second line, _line_b, placed at the top edge of the base box and sized with
    ''' _corrected_breadth.
    ''' </summary>
    <Serializable()> Public Class TransformerB
        Inherits Transformer

        Protected _line_b As vdLine

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("_line_b", _serialize_line(_line_b))
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            ' Reads "_line_b" directly rather than looping over the entries as the base
            ' constructor does.
            _line_b = DirectCast(_deserialize_line(info.GetValue("_line_b", GetType(Byte()))), vdLine)
        End Sub

        ''' <summary>
        ''' The base copy constructor has already copied _line through its own _copy_line, so this
        ''' copies only _line_b.
        ''' </summary>
        Protected Sub _copy_line(ByVal _cp As TransformerB)
            If Not _cp._line_b Is Nothing Then _line_b = _cp._line_b.Clone(Nothing)
        End Sub

        ''' <summary>
        ''' The base constructor has already created _line and armed scaling; this adds only
        ''' _line_b.
        ''' </summary>
        Protected Sub _Defaults()
            _line_b = New vdLine
        End Sub
        Public Sub New()
            MyBase.New()
            _Defaults()
        End Sub
        Public Sub New(ByVal cp As TransformerB)
            MyBase.New(cp)
            _copy_line(cp)
        End Sub

        Public Sub New(ByVal cp As TransformerB, ByVal placeholder As Object)
            MyBase.New(cp)
            _copy_line(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New TransformerB(Me)
        End Function

        Protected Overrides Sub _default_connection()
            'with transformers we make the default connection point the terminating point
            Dim _bbox As Box = _bounding_box()
            _contact._connections(0) = _bottom.TerminalPoint(_bbox)
        End Sub

        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)
            ' Added after the base fill, so _line_b follows _line and comes after the prescaler
            ' has run.
            _add_to_entities_internal(_line_b, entities)
        End Sub

        Public Overrides Function _bounding_box() As Box
            Dim _ret As Box = MyBase._bounding_box()
            'add the outgoing line
            _line_b.Update()
            _ret.AddBox(_line_b.BoundingBox)
            Return _ret
        End Function

        ''' <summary>
        ''' The base call places _line at the bottom edge, and _line_b then goes to the top edge,
        ''' where the B-side way-count rule decides whether it shows.
        ''' </summary>
        Protected Overrides Sub _magistrate_line(ByVal _extent As Double, Optional ByVal _do_min As Boolean = True)
            MyBase._magistrate_line(_extent)
            _magistrate_line_internal(_line_b, _extent, False)
        End Sub

        Protected Overrides Sub _add_lines_to_box(ByVal _b As Box)
            ' Adds _line_b before the base adds _line; the combined box is the same either way.
            _b.AddBox(_line_b.BoundingBox)
            MyBase._add_lines_to_box(_b)
        End Sub

        Protected Overrides Function _determine_extent(extent As Double) As Object
            ' Replaces the base pass-through, so _resize compares the corrected breadth with the
            ' minimum breadth.
            Return _corrected_breadth(extent)
        End Function

        ''' <summary>
        ''' A visible _line_b is cloned and transformed as-is, not stretched to the ways box as
        ''' _line is. The base Explode then adds _line and the block parts.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim _ret = New vdEntities
            _ret.SetUnRegisterDocument(Document)
            'add the outgoing line to the collection
            Dim _l As vdLine
            If Not _line_b Is Nothing AndAlso
                _line_b.visibility = vdFigure.VisibilityEnum.Visible Then
                _l = _line_b.Clone(Nothing)
                _l.Transformby(ECSMatrix)
                _ret.Add(_l)
            End If
            'explode the insert block into its parts and add them to the collection
            Dim _exploded = MyBase.Explode()
            For Each _fig As vdFigure In _exploded
                _ret.Add(_fig)
            Next
            Return _ret
        End Function

        ''' <summary>
        ''' Bottom or Top orientation uses the positive rotation matrix, and Left or Right uses the
        ''' identity. With no orientation set, the result is also the identity.
        ''' </summary>
        Protected Overrides Function _get_label_matrix(Optional ByVal _label_reversed As Boolean = False) As Matrix
            Dim _ret As Matrix
            If _orientation IsNot Nothing Then
                Dim _orientation_type = _orientation.GetType()
                Dim _mx As Matrix
                If _orientation_type Is GetType(Bottom) OrElse _orientation_type Is GetType(Top) Then
                    _mx = _matrix_rotate_pos()
                ElseIf _orientation_type Is GetType(Left) OrElse _orientation_type Is GetType(Right) Then
                    _mx = Matrix.Identity
                End If
                _ret = _mx
            Else
                _ret = Matrix.Identity
            End If
            Return _ret
        End Function

    End Class

#End Region

End Namespace
