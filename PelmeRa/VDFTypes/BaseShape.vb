' Serves as the base for the drawing engine's schematic shapes. It adds serialization, placement,
' orientation, two text labels, undo recording and mouse events to the engine's vdShape. Saving
' goes through GetObjectData and the matching serialization constructor, which read and write
' every field by key, so the two key lists must stay in step. The world placement is always
' ECSMatrix * _outer_ecs. The outer ECS is reset and then asked for through NeedsOuterECS before
' it is used, and holders answer on behalf of their held shapes. Labels are placed by the two
' insertion-point delegates from the shape's bounding box unless set to manual mode, and they can
' be reduced to bare text and recreated later.
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts

Namespace VDFTypes
    ''' <summary>
    ''' Base of every schematic symbol: an engine shape that belongs to an element (ref), carries two
    ''' text labels (label one beside the symbol, label two on its other side), knows its orientation,
    ''' takes its outer placement (outer ECS) from the shape that holds it, raises click and hover
    ''' events, and records undo steps through its element.
    ''' </summary>
    <Serializable()> Public Class BaseShape
        Inherits vdShape
        Implements ISerializable, UIEvents, GraphicOM

#Region "Events"
        ''' <summary>
        ''' Plain click and hover events raised by _RaiseClicked(_click) and _RaiseHovered(). The
        ''' underscored pair below carries the grip selection path and implements UIEvents.
        ''' </summary>
        <NonSerialized()> Public Event Clicked(_click As Click, shape As BaseShape)
        <NonSerialized()> Public Event Hovered(shape As BaseShape)
        <NonSerialized()> Public Event _Clicked(click As Click, _grip_selection() As Object, shape As BaseShape) Implements UIEvents._Clicked
        <NonSerialized()> Public Event _Hovered(_grip_selection() As Object, shape As BaseShape) Implements UIEvents._Hovered
        ''' <summary>The holder answers by setting the shape's _outer_ecs.</summary>
        <NonSerialized()> Public Event NeedsOuterECS(shape As BaseShape)
        ''' <summary>
        ''' Raised by _raise_needs_bounding_box, and by _needs_bounding_box_handler after _update
        ''' has refreshed the shape.
        ''' </summary>
        <NonSerialized()> Public Event NeedsBoundingBox(shape As BaseShape)
        ''' <summary>
        ''' Raised through _raise_needs_preparation, and only while
        ''' _disable_raise_needs_preparations is False.
        ''' </summary>
        <NonSerialized()> Public Event NeedsPreparation(shape As BaseShape)
#End Region

#Region "State"
        ''' <summary>The element (circuit, board, device owner) this shape draws. Set by the element.</summary>
        <NonSerialized()> Public ref As Object
        ''' <summary>The element or group that holds this shape in its layout.</summary>
        <NonSerialized()> Public _owner As Object
        ''' <summary>
        ''' The label figures live in the shape's local coordinates; _menu_label_world maps them to
        ''' the drawing. Either one is Nothing when absent or when reduced, and then the matching
        ''' _reduced_label below keeps its text.
        ''' </summary>
        Public _label_one As vdMText
        Public _label_two As vdMText
        ''' <summary>
        ''' Set by _reduce_labels and cleared by _recreate_labels and
        ''' _apply_label_one/_apply_label_two, so a label and its reduced copy are not both kept
        ''' after those calls.
        ''' </summary>
        Public _label_one_reduced As _reduced_label
        Public _label_two_reduced As _reduced_label
        ''' <summary>
        ''' _orientation is the figure's own orientation. _absolute_orientation is the one the shape
        ''' must show in the drawing, and _x_and_y_direction_correct_from_orientation checks it by
        ''' type. Both start at bottom.
        ''' </summary>
        Public _orientation As Algo.Relative = Algo._bottom
        Public _absolute_orientation As Algo.Relative = Algo._bottom
        ''' <summary>The figure's pen: the foreground colour (white on the black drawing area, black on paper) unless coloured.</summary>
        Public _pen_vdcolor As New vdColor()
        ''' <summary>The labels' pens; empty for the foreground colour.</summary>
        Public _label_one_pen_color As Color
        ''' <summary>
        ''' Color.Empty stands for the foreground colour: _new_label turns an empty colour into a
        ''' default vdColor.
        ''' </summary>
        Public _label_two_pen_color As Color
        ''' <summary>
        ''' Rebuilt as identity by _needs_outer_ecs before each NeedsOuterECS. Without a handler it
        ''' stays identity and the world placement equals ECSMatrix. It is not saved, because the
        ''' holder supplies it again.
        ''' </summary>
        <NonSerialized()> Public _outer_ecs As New Matrix()
        ''' <summary>
        ''' The last matrix and flag given to _prepare_labels_for_transformation; not saved.
        ''' </summary>
        <NonSerialized()> Public _last_ecs As Matrix
        <NonSerialized()> Public _last_self As Boolean
        ''' <summary>
        ''' The base turn of the labels. _get_label_matrix works on a clone, so turning a label back
        ''' never changes this stored matrix.
        ''' </summary>
        Public _label_matrix As New Matrix()
        ''' <summary>
        ''' Label height is Max(_label_pen_scale, 0.1) * 0.25: a scale of 1 gives 0.25, and a scale
        ''' of 0.02 is raised to 0.1 and gives 0.025.
        ''' </summary>
        Public _label_pen_scale As Double = 1
        ''' <summary>
        ''' _label_offset is the gap from the box edge in the placement delegates, and _label_adjust
        ''' shifts the label along the other axis.
        ''' </summary>
        Public _label_offset As Double = 0.5
        Public _label_adjust As Double = 0
        ''' <summary>
        ''' Multiplies label two's height only: a pen scale of 2 with this at 1.5 gives 2 * 0.25 *
        ''' 1.5 = 0.75.
        ''' </summary>
        Public _label_two_scale As Double = 1
        Public _scaled As Boolean
        ''' <summary>
        ''' Set by _apply_label_two to whether it applied the scaled height.
        ''' </summary>
        Public _label_two_scaled As Boolean
        Public _label_two_turned As Boolean
        ''' <summary>
        ''' In manual mode _label_insertion_points leaves a label where it is, and
        ''' _prepare_label_for_transformation_internal moves it along with the shape instead.
        ''' </summary>
        Public _label_in_manual_mode As Boolean
        Public _label_two_manual_mode As Boolean
        Public _label_one_turned As Boolean
        Public _hide_apply_turn_to_labels As Boolean
        Public _disable_raise_needs_preparations As Boolean
        Public _disable_post_transformation_routine As Boolean
        ''' <summary>
        ''' Shared, so one flag holds for every shape at once.
        ''' </summary>
        Public Shared _performing_paste As Boolean
        ''' <summary>
        ''' Saved as a whole. The copy constructor makes a new dictionary with the same entries, so
        ''' the values themselves are shared with the source.
        ''' </summary>
        Public Properties As New Dictionary(Of String, Object)
        ''' <summary>
        ''' Not saved: the field initialisers put the defaults (_label_below, _label_beside) back on
        ''' a deserialized shape, and only the copy constructor carries over custom delegates.
        ''' </summary>
        <NonSerialized()> Public _plabel_one_insertion_point As Func(Of Box, Box, Double, Double, gPoint) = AddressOf _label_below
        <NonSerialized()> Public _plabel_two_insertion_point As Func(Of Box, Box, Double, Double, gPoint) = AddressOf _label_beside

        ''' <summary>Text of a label while its figure is given up (see _reduce_labels).</summary>
        <Serializable()> Public Class _reduced_label
            ''' <summary>
            ''' The label's text and a copy of its insertion point; height and colour are not kept.
            ''' </summary>
            Public _t As String
            Public _insertion As gPoint
            Public Sub New()
            End Sub
            Public Sub New(_label As vdMText)
                _t = _label.TextString
                _insertion = New gPoint(_label.InsertionPoint)
            End Sub
        End Class
#End Region

#Region "Construction and serialization"
        ''' <summary>
        ''' A bare shape with default orientation, no labels and the default placement delegates.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Copy of cp. The new shape is moved by cp's ECS matrix so it takes cp's placement, and it
        ''' draws the same element (ref).
        ''' </summary>
        Public Sub New(cp As BaseShape)
            MyBase.New()
            SetUnRegisterDocument(cp.Document)
            Layer = cp.Layer
            Transformby(cp.ECSMatrix)
            visibility = cp.visibility
            ref = cp.ref
            _orientation = cp._orientation
            _absolute_orientation = cp._absolute_orientation
            ' The pen colour and label matrix are cloned so that later changes to the copy do not
            ' reach cp.
            _pen_vdcolor = CType(cp._pen_vdcolor.Clone(), vdColor)
            _label_one_pen_color = cp._label_one_pen_color
            _label_two_pen_color = cp._label_two_pen_color
            _label_matrix = CType(cp._label_matrix.Clone(), Matrix)
            _label_pen_scale = cp._label_pen_scale
            _label_offset = cp._label_offset
            _label_adjust = cp._label_adjust
            _label_two_scale = cp._label_two_scale
            _scaled = cp._scaled
            _label_two_scaled = cp._label_two_scaled
            _label_two_turned = cp._label_two_turned
            _label_one_turned = cp._label_one_turned
            _label_in_manual_mode = cp._label_in_manual_mode
            _label_two_manual_mode = cp._label_two_manual_mode
            _plabel_one_insertion_point = cp._plabel_one_insertion_point
            _plabel_two_insertion_point = cp._plabel_two_insertion_point
            Properties = New Dictionary(Of String, Object)(cp.Properties)
            ' Cloned labels, but the reduced-label objects are shared with cp rather than copied.
            _mirror_labels(cp)
        End Sub

        ''' <summary>
        ''' Reads the keys GetObjectData writes, under the same names and types; a key missing from
        ''' the stream makes GetValue or GetString throw.
        ''' </summary>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New()
            visibility = CType(info.GetValue("visibility", GetType(Integer)), VisibilityEnum)
            ' The ECS is saved as a string and applied with Transformby, which puts the shape back
            ' in its saved placement.
            Transformby(Serialization._deserialize_matrix(info.GetString("_ecs_matrix")))
            _orientation = CType(info.GetValue("_orientation", GetType(Algo.Relative)), Algo.Relative)
            _absolute_orientation = CType(info.GetValue("_absolute_orientation", GetType(Algo.Relative)), Algo.Relative)
            Dim _pen_color = CType(info.GetValue("_pen_color", GetType(Color)), Color)
            ' Color.Empty marks a foreground pen (see GetObjectData), so that it comes back as a
            ' foreground vdColor rather than a fixed colour.
            _pen_vdcolor = If(_pen_color.IsEmpty, New vdColor(), New vdColor(_pen_color))
            _label_one_pen_color = CType(info.GetValue("_label_one_pen_color", GetType(Color)), Color)
            _label_two_pen_color = CType(info.GetValue("_label_two_pen_color", GetType(Color)), Color)
            _label_matrix = Serialization._deserialize_matrix(info.GetString("_label_matrix"))
            _label_pen_scale = info.GetDouble("_label_pen_scale")
            _label_offset = info.GetDouble("_label_offset")
            _label_adjust = info.GetDouble("_label_adjust")
            _label_two_scale = info.GetDouble("_label_two_scale")
            _scaled = info.GetBoolean("_scaled")
            _label_two_scaled = info.GetBoolean("_label_two_scaled")
            _label_two_turned = info.GetBoolean("_label_two_turned")
            _label_one_turned = info.GetBoolean("_label_one_turned")
            _label_in_manual_mode = info.GetBoolean("_label_in_manual_mode")
            _label_two_manual_mode = info.GetBoolean("_label_two_manual_mode")
            Properties = CType(info.GetValue("Properties", GetType(Dictionary(Of String, Object))), Dictionary(Of String, Object))
            ' A label saved as Nothing text comes back as Nothing (see _read_label).
            _label_one = _read_label(info, "_label_one")
            _label_two = _read_label(info, "_label_two")
            ' The page the shape stands on, by the number the schematic's serialization gave it.
            For Each _entry As SerializationEntry In info
                ' The layer is restored only while RootContainer holds the deserialized layer
                ' table; otherwise the shape keeps its default layer.
                If _entry.Name = "_layer" AndAlso RootContainer._deserialized_layers IsNot Nothing Then MyBase.Layer = RootContainer._obtain_layer_from_id(CInt(_entry.Value))
                ' If this key is absent, PendingPreparations keeps its initial True and
                ' preparations run again.
                If _entry.Name = "_pending_preparations" Then PendingPreparations = CBool(_entry.Value)
            Next
        End Sub

        ''' <summary>
        ''' Returns Nothing for Nothing text and then skips the placeholder "" and 0.0 written for
        ''' an absent label. The rebuilt label carries only text, insertion point and height; it has
        ''' no document and no pen colour set here.
        ''' </summary>
        Private Shared Function _read_label(info As SerializationInfo, key As String) As vdMText
            Dim t As String = info.GetString(key)
            If t Is Nothing Then Return Nothing
            Dim l As New vdMText()
            l.TextString = t
            l.InsertionPoint = Serialization._deserialize_gpoint(info.GetString(key & "_at"))
            l.Height = info.GetDouble(key & "_h")
            Return l
        End Function

        ''' <summary>
        ''' Writes all three keys even for an absent label, so that _read_label always finds them.
        ''' </summary>
        Private Shared Sub _write_label(info As SerializationInfo, key As String, l As vdMText)
            info.AddValue(key, If(l Is Nothing, Nothing, l.TextString))
            info.AddValue(key & "_at", If(l Is Nothing, "", Serialization._serialize_gpoint(l.InsertionPoint)))
            info.AddValue(key & "_h", If(l Is Nothing, 0.0, l.Height))
        End Sub

        ''' <summary>
        ''' Each key written here is read back by the serialization constructor; adding a field
        ''' means adding it to both places.
        ''' </summary>
        Public Overridable Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
            info.AddValue("visibility", CInt(visibility))
            info.AddValue("_ecs_matrix", Serialization._serialize_matrix(ECSMatrix))
            info.AddValue("_orientation", _orientation)
            info.AddValue("_absolute_orientation", _absolute_orientation)
            ' A foreground pen is written as Color.Empty, because a foreground colour has no fixed
            ' system colour to save.
            info.AddValue("_pen_color", If(_pen_vdcolor.IsForGround, Color.Empty, _pen_vdcolor.SystemColor))
            info.AddValue("_label_one_pen_color", _label_one_pen_color)
            info.AddValue("_label_two_pen_color", _label_two_pen_color)
            info.AddValue("_label_matrix", Serialization._serialize_matrix(_label_matrix))
            info.AddValue("_label_pen_scale", _label_pen_scale)
            info.AddValue("_label_offset", _label_offset)
            info.AddValue("_label_adjust", _label_adjust)
            info.AddValue("_label_two_scale", _label_two_scale)
            info.AddValue("_scaled", _scaled)
            info.AddValue("_label_two_scaled", _label_two_scaled)
            info.AddValue("_label_two_turned", _label_two_turned)
            info.AddValue("_label_one_turned", _label_one_turned)
            info.AddValue("_label_in_manual_mode", _label_in_manual_mode)
            info.AddValue("_label_two_manual_mode", _label_two_manual_mode)
            info.AddValue("Properties", Properties)
            _write_label(info, "_label_one", _label_one)
            _write_label(info, "_label_two", _label_two)
            ' The layer is saved as an id from RootContainer's table, and only while that table
            ' exists.
            If Layer IsNot Nothing AndAlso RootContainer._serialized_layers IsNot Nothing Then info.AddValue("_layer", RootContainer._obtain_id_from_layer(Layer))
            ' Always written, so a re-read shape keeps its pending state.
            info.AddValue("_pending_preparations", PendingPreparations)
        End Sub

        ''' <summary>
        ''' Goes through the copy constructor, so a subclass that does not override this gets back a
        ''' plain BaseShape.
        ''' </summary>
        Public Overridable Overloads Function Clone() As BaseShape Implements GraphicOM.Clone
            Return New BaseShape(Me)
        End Function
#End Region

#Region "Undo"
        ''' <summary>The element records the undo step; it keeps a copy of its graphic.</summary>
        Public Overridable Sub _check_undo()
            ' Only an element of type BaseOM records undo; with any other ref, or none, the change
            ' still happens but cannot be undone.
            Dim om As BaseOM = TryCast(ref, BaseOM)
            If om IsNot Nothing Then om._check_undo()
        End Sub

        Public Overridable Sub _check_undo_ecs_matrix()
            Dim om As BaseOM = TryCast(ref, BaseOM)
            If om IsNot Nothing Then om._check_undo_ecs_matrix()
        End Sub
#End Region

#Region "Placement"
        ''' <summary>Asks the holder (NeedsOuterECS) for the placement this shape is drawn in.</summary>
        Public Overridable Sub _needs_outer_ecs()
            ' Reset first, so a holder that does not answer leaves identity rather than a stale
            ' placement.
            _outer_ecs = New Matrix()
            RaiseEvent NeedsOuterECS(Me)
        End Sub

        ''' <summary>A held shape asks for its outer ECS: this shape's own ECS within its outer ECS.</summary>
        Protected Sub _device_needs_outer_ecs_handler(shape As BaseShape)
            ' A holder fetches its own outer ECS from its holder before answering, so placements
            ' compose up the chain: the held shape's world = its ECS * holder ECS * holder's outer
            ' ECS.
            _needs_outer_ecs()
            shape._outer_ecs = ECSMatrix * _outer_ecs
        End Sub

        Public Function _inner_ecs() As Matrix
            Return ECSMatrix
        End Function

        Public Overridable Sub _raise_needs_bounding_box()
            RaiseEvent NeedsBoundingBox(Me)
        End Sub

        ''' <summary>
        ''' Updates first so that handlers of NeedsBoundingBox read a current box; the event is
        ''' raised for this shape, not for the one passed in.
        ''' </summary>
        Protected Sub _needs_bounding_box_handler(Optional shape As BaseShape = Nothing)
            _update()
            RaiseEvent NeedsBoundingBox(Me)
        End Sub

        Public Overridable Sub _raise_needs_preparation()
            If Not _disable_raise_needs_preparations Then RaiseEvent NeedsPreparation(Me)
        End Sub

        ''' <summary>
        ''' Nothing to place without at least one label.
        ''' </summary>
        Public Overridable Sub _check_preparations()
            If _label_one IsNot Nothing OrElse _label_two IsNot Nothing Then _label_insertion_points()
        End Sub

        ''' <summary>
        ''' A figure orders as the circuit it draws: by its owner's tree path (coord), entry by entry,
        ''' a shorter matching prefix first, as Elements.Hierarchal orders circuits.
        ''' </summary>
        Public Function CompareTo(other As Primitives.ComparableBaseOM) As Integer
            ' ref is an untyped Object, so coord is looked up at run time. Paths are compared
            ' entry by entry as unsigned values: [1,2] vs [1,3] gives -1, and [1,2] vs [1,2,0]
            ' gives -1 because the shorter path comes first. A missing path on either side gives
            ' 0.
            Dim a As Elements.IntRef() = If(ref Is Nothing, Nothing, ref.coord)
            Dim b As Elements.IntRef() = If(other Is Nothing, Nothing, other.coord)
            If a Is Nothing OrElse b Is Nothing Then Return 0
            For i = 0 To Math.Min(a.Length, b.Length) - 1
                Dim c = CUInt(a(i)._val).CompareTo(CUInt(b(i)._val))
                If c <> 0 Then Return c
            Next
            Return a.Length.CompareTo(b.Length)
        End Function

        ''' <summary>True until the figure's preparations have run with it registered in a document.</summary>
        Public Property PendingPreparations As Boolean = True

        ''' <summary>
        ''' PendingPreparations is cleared only for a shape registered in a document; an
        ''' unregistered one stays pending so that its preparations run again later.
        ''' </summary>
        Public Overridable Sub _preparations()
            _check_preparations()
            If IsDocumentRegister Then PendingPreparations = False
        End Sub

        Public Overridable Sub _update()
            Dim _box = BoundingBox
            Update()
        End Sub

        ''' <summary>
        ''' Labels are updated before the shape, so the shape's update sees current label figures.
        ''' </summary>
        Public Overridable Sub UpdateEverything()
            If _label_one IsNot Nothing Then _label_one.Update()
            If _label_two IsNot Nothing Then _label_two.Update()
            _update()
        End Sub

        ''' <summary>
        ''' Returns a new Box, so callers can change it without touching the shape's own box.
        ''' </summary>
        Public Overridable Function _bounding_box() As Box
            Return New Box(BoundingBox)
        End Function

        Public Overridable ReadOnly Property PointOfPlacement As gPoint
            Get
                Return Origin
            End Get
        End Property

        ''' <summary>
        ''' Height of the bounding box, or 0 when empty. _collapse_size takes a quarter of it: a
        ''' height of 8 gives 2.
        ''' </summary>
        Public Overridable Function _extent() As Double
            Dim b = _bounding_box()
            If b.IsEmpty Then Return 0
            Return b.Height
        End Function

        Public Overridable Function _collapse_size() As Double
            Return _extent() / 4
        End Function

        ''' <summary>
        ''' Records the ECS for undo before moving, so undo can restore the old placement. The move
        ''' is the translation worked out by the Origin setter.
        ''' </summary>
        Protected Overridable Sub _handle_change_of_origin_internal(_ff As gPoint, _translation As Matrix)
            _check_undo_ecs_matrix()
            Transformby(_translation)
        End Sub

        ''' <summary>
        ''' Treats A23 as the shape's z offset and moves it back by that amount: A23 = 5 gives a
        ''' move of -5 in z, and 0 leaves the shape as it is.
        ''' </summary>
        Protected Overridable Sub _make_z_zero()
            Dim m As Matrix = ECSMatrix
            If m.A23 <> 0 Then
                Dim t As New Matrix()
                t.TranslateMatrix(0, 0, -m.A23)
                Transformby(t)
            End If
        End Sub

        Protected Overridable Sub _initial_scale()
            _scaled = True
        End Sub

        ''' <summary>
        ''' Labels follow the shape's Deleted state both ways, so deleting and restoring keep them
        ''' in step.
        ''' </summary>
        Protected Overridable Sub _deleted_internal(_deleted As Boolean)
            If _label_one IsNot Nothing Then _label_one.Deleted = _deleted
            If _label_two IsNot Nothing Then _label_two.Deleted = _deleted
        End Sub

        Public Overrides Property Deleted As Boolean
            Get
                Return MyBase.Deleted
            End Get
            Set(value As Boolean)
                MyBase.Deleted = value
                _deleted_internal(value)
            End Set
        End Property

        ''' <summary>
        ''' The labels are detached before the shape itself.
        ''' </summary>
        Public Overridable Sub Undocument()
            If _label_one IsNot Nothing Then _label_one.SetUnRegisterDocument(Nothing)
            If _label_two IsNot Nothing Then _label_two.SetUnRegisterDocument(Nothing)
            SetUnRegisterDocument(Nothing)
        End Sub

        ''' <summary>
        ''' Records undo first. The new label colours only reach labels made later by _new_label,
        ''' because existing labels keep their PenColor here. only_symbol leaves the label colours
        ''' as they are.
        ''' </summary>
        Public Overridable Sub _set_color(c As Color, Optional only_symbol As Boolean = False)
            _check_undo()
            _pen_vdcolor = New vdColor(c)
            If Not only_symbol Then
                _label_one_pen_color = c
                _label_two_pen_color = c
            End If
        End Sub

        ''' <summary>Marks the shape as an indication (a mark drawn over the schematic, see SchematicsControl).</summary>
        Public _indication As Boolean

        Public Sub _make_visible()
            visibility = VisibilityEnum.Visible
        End Sub

        Public Sub _make_invisible()
            visibility = VisibilityEnum.Invisible
        End Sub

        ''' <summary>The devices the user placed on the shape; a plain shape holds none.</summary>
        Public Overridable Function getUserDevices(Optional WithOutProperties As Boolean = False, Optional include_conductor As Boolean = False) As List(Of Device)
            Return New List(Of Device)
        End Function

        Public Overridable Function _is_custom_symbol() As Boolean
            Return False
        End Function

        Public Overridable Function ActiveFigureForLabelHeight() As BaseShape
            Return Me
        End Function

        ''' <summary>
        ''' Marks the figure deleted rather than removing it.
        ''' </summary>
        Protected Sub _dispose_of_figure(_figure As vdFigure)
            If _figure IsNot Nothing Then _figure.Deleted = True
        End Sub
#End Region

#Region "Orientation"
        ''' <summary>
        ''' Each read raises NeedsOuterECS through _get_absolute_orientation and rebuilds
        ''' _outer_ecs.
        ''' </summary>
        Public ReadOnly Property AbsoluteOrientation As Algo.Relative
            Get
                Return _get_absolute_orientation()
            End Get
        End Property

        ''' <summary>The orientation the shape shows in the drawing: its rotation within its outer ECS.</summary>
        Protected Overridable Function _get_absolute_orientation() As Algo.Relative
            _needs_outer_ecs()
            Return _orientation_(ECSMatrix * _outer_ecs)
        End Function

        ''' <summary>Bottom is no turn, Right a quarter turn, Top a half turn, Left three quarters.</summary>
        Public Shared Function _obtain_rotation_matrix_from_orientation(_r As Algo.Relative) As Matrix
            Dim m As New Matrix()
            If TypeOf _r Is Algo.Right Then
                m.RotateZMatrix(Math.PI / 2)
            ElseIf TypeOf _r Is Algo.Top Then
                m.RotateZMatrix(Math.PI)
            ElseIf TypeOf _r Is Algo.Left Then
                m.RotateZMatrix(3 * Math.PI / 2)
            End If
            Return m
        End Function

        ''' <summary>
        ''' The rotation for the figure's own _orientation, not the absolute one.
        ''' </summary>
        Public Function _matrix_rotate_pos() As Matrix
            Return _obtain_rotation_matrix_from_orientation(_orientation)
        End Function

        ''' <summary>The quarter turn a placement matrix gives (see Algo._orientation_from_rotation).</summary>
        Public Shared Function _orientation_(m As Matrix) As Algo.Relative
            ' The z rotation may come back negative, so it is shifted into 0 to 2π first: -π/2
            ' becomes 3π/2 before Algo._orientation_from_rotation.
            Dim xr, yr, zr As Double
            MatrixProperties.getRotationsRadians(m, xr, yr, zr)
            If zr < 0 Then zr += 2 * Math.PI
            Return Algo._orientation_from_rotation(CSng(zr))
        End Function

        ''' <summary>True when the shape's turn within its outer ECS (set by the caller) shows the absolute orientation it was given.</summary>
        Public Function _x_and_y_direction_correct_from_orientation() As Boolean
            ' No required orientation counts as correct. Only the Relative types are compared, and
            ' the current _outer_ecs is used as it stands, without raising NeedsOuterECS.
            If _absolute_orientation Is Nothing Then Return True
            Return _orientation_(If(_outer_ecs Is Nothing, ECSMatrix, ECSMatrix * _outer_ecs)).GetType() Is _absolute_orientation.GetType()
        End Function

        Public Overridable Function _has_any_device_out_of_orientation() As Boolean
            Return False
        End Function

        Public Overridable Sub _put_devices_into_orientation()
        End Sub
#End Region

#Region "Labels"
        ''' <summary>
        ''' Each setter records undo before the change; reading does not.
        ''' </summary>
        Public Overridable Property LabelManualMode As Boolean
            Get
                Return _label_in_manual_mode
            End Get
            Set(value As Boolean)
                _check_undo()
                _label_in_manual_mode = value
            End Set
        End Property

        Public Property LabelTwoManualMode As Boolean
            Get
                Return _label_two_manual_mode
            End Get
            Set(value As Boolean)
                _check_undo()
                _label_two_manual_mode = value
            End Set
        End Property

        Public Property LabelOneTurned As Boolean
            Get
                Return _label_one_turned
            End Get
            Set(value As Boolean)
                _check_undo()
                _label_one_turned = value
            End Set
        End Property

        Public Property LabelTwoTurned As Boolean
            Get
                Return _label_two_turned
            End Get
            Set(value As Boolean)
                _check_undo()
                _label_two_turned = value
            End Set
        End Property

        Public Shared Function _no_op() As gPoint
            Return New gPoint()
        End Function

        Public Shared Sub _do_nothing()
        End Sub

        ''' <summary>Label centred under the box, one offset below it.</summary>
        Protected Shared Function _label_below(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            If box Is Nothing OrElse box.IsEmpty Then Return New gPoint()
            Return New gPoint((box.Min.x + box.Max.x) / 2 + label_adjust, box.Min.y - _label_offset)
        End Function

        ''' <summary>Label to the right of the box, level with its top.</summary>
        Protected Shared Function _label_beside(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            If box Is Nothing OrElse box.IsEmpty Then Return New gPoint()
            Return New gPoint(box.Max.x + _label_offset, box.Max.y + label_adjust)
        End Function

        ''' <summary>
        ''' Registered in the shape's document, then given document defaults. Text, standard height
        ''' and pen are set afterwards so the defaults do not override them.
        ''' </summary>
        Protected Function _new_label(label As String, c As Color) As vdMText
            Dim l As New vdMText()
            l.SetUnRegisterDocument(Document)
            l.setDocumentDefaults()
            l.TextString = label
            l.Height = Math.Max(_label_pen_scale, 0.1) * 0.25
            l.PenColor = If(c.IsEmpty, New vdColor(), New vdColor(c))
            Return l
        End Function

        ''' <summary>
        ''' Records undo, creates or retexts label one, drops any reduced copy, then places the
        ''' labels again. With _scale False an existing label keeps its height, while a new one
        ''' still gets _new_label's height.
        ''' </summary>
        Public Overridable Sub _apply_label_one(label As String, Optional _scale As Boolean = True)
            _check_undo()
            If _label_one Is Nothing Then _label_one = _new_label(label, _label_one_pen_color) Else _label_one.TextString = label
            If _scale Then _label_one.Height = Math.Max(_label_pen_scale, 0.1) * 0.25
            _label_one_reduced = Nothing
            _label_insertion_points()
        End Sub

        ''' <summary>
        ''' As _apply_label_one, but the height also takes _label_two_scale. A label newly made with
        ''' _scale False gets _new_label's height without that factor.
        ''' </summary>
        Public Overridable Sub _apply_label_two(label As String, Optional _scale As Boolean = True)
            _check_undo()
            If _label_two Is Nothing Then _label_two = _new_label(label, _label_two_pen_color) Else _label_two.TextString = label
            If _scale Then _label_two.Height = Math.Max(_label_pen_scale, 0.1) * 0.25 * _label_two_scale
            _label_two_scaled = _scale
            _label_two_reduced = Nothing
            _label_insertion_points()
        End Sub

        Public Sub _set_label_one(label As String)
            _apply_label_one(label, True)
        End Sub

        ''' <summary>
        ''' Unlike _apply_label_two, this records no undo, sets no height, does not place the label
        ''' and keeps any reduced copy.
        ''' </summary>
        Public Sub _set_label_two(label As String)
            If _label_two Is Nothing Then _label_two = _new_label(label, _label_two_pen_color) Else _label_two.TextString = label
        End Sub

        Public Overridable Sub _general_label(label As String)
            _apply_label_one(label)
        End Sub

        Public Overridable Sub _general_label_two(label As String)
            _apply_label_two(label)
        End Sub

        Protected Overridable Sub _apply_label_one_delegates()
            _plabel_one_insertion_point = AddressOf _label_below
        End Sub

        ''' <summary>
        ''' An empty label two exists but is not drawn, because _add_label_to_entities skips empty
        ''' text.
        ''' </summary>
        Public Sub _check_label_two()
            If _label_two Is Nothing Then _label_two = _new_label("", _label_two_pen_color)
        End Sub

        ''' <summary>
        ''' Falls back to the reduced text, so a reduced shape still reports its label; gives ""
        ''' when neither exists.
        ''' </summary>
        Public Function label_text() As String
            If _label_one IsNot Nothing Then Return _label_one.TextString
            If _label_one_reduced IsNot Nothing Then Return _label_one_reduced._t
            Return ""
        End Function

        ''' <summary>
        ''' Top and Left read upside down, so their labels get a half turn. Each check reads
        ''' AbsoluteOrientation, which raises NeedsOuterECS.
        ''' </summary>
        Protected Overridable Function _label_reversed() As Boolean
            Return TypeOf AbsoluteOrientation Is Algo.Top OrElse TypeOf AbsoluteOrientation Is Algo.Left
        End Function

        Protected Overridable Function _label_two_reversed() As Boolean
            Return _label_reversed()
        End Function

        ''' <summary>The labels stay upright: a turned or upside-down shape turns its labels back.</summary>
        Protected Overridable Function _get_label_matrix(Optional _label_reversed As Boolean = False) As Matrix
            Dim m As Matrix = CType(_label_matrix.Clone(), Matrix)
            If _label_reversed Then m.RotateZMatrix(Math.PI)
            Return m
        End Function

        Protected Overridable Function _get_label_two_matrix() As Matrix
            Return _get_label_matrix(_label_two_reversed())
        End Function

        ''' <summary>
        ''' Picks the matrix by identity: only the very object held in _label_two gets label two's
        ''' matrix.
        ''' </summary>
        Protected Overridable Function _retrieve_label_ecs(_label As vdMText) As Matrix
            If _label Is _label_two Then Return _get_label_two_matrix()
            Return _get_label_matrix(_label_reversed())
        End Function

        ''' <summary>
        ''' The delegate places label one from the shape's current bounding box;
        ''' _label_one_insertion_point_sanitized takes a box from the caller instead.
        ''' </summary>
        Protected Overridable Function _label_one_insertion_point() As gPoint
            If _label_one Is Nothing Then Return New gPoint()
            Return _plabel_one_insertion_point(New Box(_label_one.BoundingBox), _bounding_box(), _label_offset, _label_adjust)
        End Function

        Protected Overridable Function _label_two_insertion_point() As gPoint
            If _label_two Is Nothing Then Return New gPoint()
            Return _plabel_two_insertion_point(New Box(_label_two.BoundingBox), _bounding_box(), _label_offset, _label_adjust)
        End Function

        Protected Overridable Function _label_two_insertion_point_sanitized(_b As Box) As gPoint
            If _label_two Is Nothing Then Return New gPoint()
            Return _plabel_two_insertion_point(New Box(_label_two.BoundingBox), _b, _label_offset, _label_adjust)
        End Function

        ''' <summary>Where label two stands for the given placement: p, or p moved into the placement.</summary>
        Protected Function _label_two_insertion_for(_ecs As Matrix, p As gPoint, _vertical As Boolean, _to_update As Boolean) As gPoint
            Dim r As New gPoint()
            If _vertical Then _ecs.TransformPt(p, r) Else r = New gPoint(p)
            If _to_update AndAlso _label_two IsNot Nothing Then _label_two.Update()
            Return r
        End Function

        ''' <summary>Places the labels, unless the user placed them by hand.</summary>
        Public Overridable Sub _label_insertion_points()
            If _label_one IsNot Nothing AndAlso Not _label_in_manual_mode Then _label_one.InsertionPoint = _label_one_insertion_point()
            If _label_two IsNot Nothing AndAlso Not _label_two_manual_mode Then _label_two.InsertionPoint = _label_two_insertion_point()
        End Sub

        Public Overridable Sub _redo_label()
            _label_insertion_points()
        End Sub

        ''' <summary>
        ''' Keeps the matrix and flag before moving the hand-placed labels.
        ''' </summary>
        Public Overridable Sub _prepare_labels_for_transformation(_ecs_matrix As Matrix, Optional _self As Boolean = False)
            _last_ecs = _ecs_matrix
            _last_self = _self
            _prepare_labels_for_transformation_internal(_ecs_matrix, _self)
        End Sub

        ''' <summary>Hand-placed labels move with the shape; the others are placed again after.</summary>
        Protected Overridable Sub _prepare_labels_for_transformation_internal(_ecs_matrix As Matrix, _self As Boolean)
            _prepare_label_for_transformation_internal(_label_one, _label_in_manual_mode, _ecs_matrix)
            _prepare_label_for_transformation_internal(_label_two, _label_two_manual_mode, _ecs_matrix)
        End Sub

        ''' <summary>
        ''' Only a hand-placed label is moved here: a label at (1,0) under a translation of (2,3)
        ''' ends at (3,3). Automatic labels are placed again afterwards by _label_insertion_points.
        ''' </summary>
        Protected Sub _prepare_label_for_transformation_internal(_label As vdMText, _manual As Boolean, _ecs_matrix As Matrix)
            If _label Is Nothing OrElse Not _manual OrElse _ecs_matrix Is Nothing Then Return
            Dim p As New gPoint()
            _ecs_matrix.TransformPt(_label.InsertionPoint, p)
            _label.InsertionPoint = p
        End Sub

        ''' <summary>
        ''' The labels are cloned without a document. A label the other shape lacks leaves this
        ''' shape's label untouched, and the reduced copies are shared by reference.
        ''' </summary>
        Public Overridable Sub _mirror_labels(_other_shape As BaseShape)
            If _other_shape._label_one IsNot Nothing Then _label_one = CType(_other_shape._label_one.Clone(Nothing), vdMText)
            If _other_shape._label_two IsNot Nothing Then _label_two = CType(_other_shape._label_two.Clone(Nothing), vdMText)
            _label_one_reduced = _other_shape._label_one_reduced
            _label_two_reduced = _other_shape._label_two_reduced
        End Sub

        Public Overridable Function _menu_label(_two As Boolean) As vdMText
            Return If(_two, _label_two, _label_one)
        End Function

        ''' <summary>True when the point (world coordinates) lies on label one, or label two with _two.</summary>
        Public Function _menu_label_at(_two As Boolean, _point As gPoint) As Boolean
            Dim l As vdMText = _menu_label(_two)
            If l Is Nothing OrElse _point Is Nothing Then Return False
            Dim b As New Box(l.BoundingBox)
            b.TransformBy(_menu_label_world(_two))
            Return Not b.IsEmpty AndAlso _point.x >= b.Min.x AndAlso _point.x <= b.Max.x AndAlso _point.y >= b.Min.y AndAlso _point.y <= b.Max.y
        End Function

        Public Sub _set_label_one_text(label As String)
            _apply_label_one(label, False)
        End Sub

        Public Sub _label_one_text_and_insertion_point(label As String)
            _apply_label_one(label, True)
        End Sub

        ''' <summary>
        ''' Raises NeedsOuterECS on every call; the base gives both labels the same world matrix.
        ''' </summary>
        Public Overridable Function _menu_label_world(_two As Boolean) As Matrix
            _needs_outer_ecs()
            Return ECSMatrix * _outer_ecs
        End Function

        ''' <summary>Gives up the label figures, keeping their text (for shapes out of view).</summary>
        Public Overridable Sub _reduce_labels()
            ' Keeps text and insertion point, then drops the figure; an absent label is skipped,
            ' so an earlier reduced copy stays.
            If _label_one IsNot Nothing Then _label_one_reduced = New _reduced_label(_label_one) : _label_one = Nothing
            If _label_two IsNot Nothing Then _label_two_reduced = New _reduced_label(_label_two) : _label_two = Nothing
        End Sub

        ''' <summary>
        ''' Rebuilds each label at its saved insertion point. Height and pen come from _new_label
        ''' and the current pen colours, not from before the reduction.
        ''' </summary>
        Public Overridable Sub _recreate_labels()
            If _label_one Is Nothing AndAlso _label_one_reduced IsNot Nothing Then
                _label_one = _new_label(_label_one_reduced._t, _label_one_pen_color)
                _label_one.InsertionPoint = _label_one_reduced._insertion
                _label_one_reduced = Nothing
            End If
            If _label_two Is Nothing AndAlso _label_two_reduced IsNot Nothing Then
                _label_two = _new_label(_label_two_reduced._t, _label_two_pen_color)
                _label_two.InsertionPoint = _label_two_reduced._insertion
                _label_two_reduced = Nothing
            End If
        End Sub

        ''' <summary>
        ''' A subclass extends the _internal step; the base reduces and recreates only the labels.
        ''' </summary>
        Public Overridable Sub _reduce_figure()
            _reduce_figure_internal()
        End Sub

        Public Overridable Sub _reduce_figure_internal()
            _reduce_labels()
        End Sub

        Public Overridable Sub _recreate_figure()
            _recreate_figure_internal()
        End Sub

        Public Overridable Sub _recreate_figure_internal()
            _recreate_labels()
        End Sub
#End Region

#Region "Entities"
        ''' <summary>
        ''' The figure is bound to the shape's document and given defaults before it joins the
        ''' collection; Nothing is skipped.
        ''' </summary>
        Protected Overridable Sub _add_to_entities_internal(_shape As vdFigure, _entities As vdEntities)
            If _shape Is Nothing Then Return
            _shape.SetUnRegisterDocument(Document)
            _shape.setDocumentDefaults()
            _entities.Add(_shape)
        End Sub

        Protected Overridable Sub _add_text_to_entities_internal(_shape As vdMText, _entities As vdEntities)
            If _shape Is Nothing Then Return
            _add_to_entities_internal(_shape, _entities)
        End Sub

        ''' <summary>
        ''' Labels with no text are left out of the drawing.
        ''' </summary>
        Protected Sub _add_label_to_entities(_label As vdMText, ByRef _entities As vdEntities)
            If _label Is Nothing OrElse String.IsNullOrEmpty(_label.TextString) Then Return
            _add_text_to_entities_internal(_label, _entities)
        End Sub

        Protected Overridable Sub _add_label_two_to_entities(_label As vdMText, ByRef _entities As vdEntities)
            _add_label_to_entities(_label, _entities)
        End Sub

        ''' <summary>The base shape draws its labels; a subclass adds its figures and calls this.</summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            _add_label_to_entities(_label_one, entities)
            _add_label_two_to_entities(_label_two, entities)
        End Sub

        ''' <summary>The shape's figures in world placement (its own and its holder's ECS).</summary>
        Public Overridable Function ExplodeInternal() As vdEntities
            ' The outer ECS is asked for first. Explode's figures stand in the shape's placement,
            ' and each is then moved by the holder's ECS; a Nothing result becomes an empty
            ' collection.
            _needs_outer_ecs()
            Dim res As vdEntities = Explode()
            If res Is Nothing Then Return New vdEntities()
            For Each f As vdFigure In res
                f.Transformby(_outer_ecs)
            Next
            Return res
        End Function
#End Region

#Region "Grips and mouse"
        ''' <summary>
        ''' Marks this shape as the figure under the mouse on RootContainer.
        ''' </summary>
        Public Overridable Overloads Sub DrawGrips() Implements GraphicOM.DrawGrips
            RootContainer._MouseOverFigure = Me
        End Sub

        Public Overridable Overloads Function DrawGrips(gp As gPoint) As Object() Implements GraphicOM.DrawGrips
            DrawGrips()
            ' Grip selection for the shape as a whole element.
            Return {GripSelection.Element, Nothing}
        End Function

        Public Overridable Sub _draw_grips()
            DrawGrips()
        End Sub

        Public Overridable Sub RemoveGrips() Implements GraphicOM.RemoveGrips
            ' Clears the mark only while it is still this shape, so a shape that has since taken
            ' it over keeps it.
            If RootContainer._MouseOverFigure Is Me Then RootContainer._MouseOverFigure = Nothing
        End Sub

        Public Overridable Sub _remove_grips()
            RemoveGrips()
        End Sub

        ''' <summary>
        ''' The point is dropped and the plain Clicked event is raised.
        ''' </summary>
        Public Overridable Sub RaiseClicked(gp As gPoint, _click As Click)
            _RaiseClicked(_click)
        End Sub

        Public Overridable Sub RaiseHovered(gp As gPoint)
            _RaiseHovered()
        End Sub

        Public Overridable Sub _RaiseClicked(_click As Click)
            RaiseEvent Clicked(_click, Me)
        End Sub

        ''' <summary>Raised with the grip path to the clicked part; _device is the part clicked within.</summary>
        Public Overridable Sub _RaiseClicked(_click As Click, _grip_selection() As Object, Optional _device As BaseShape = Nothing)
            RaiseEvent _Clicked(_click, _grip_selection, Me)
        End Sub

        Public Overridable Sub _RaiseHovered()
            RaiseEvent Hovered(Me)
        End Sub

        Public Overridable Sub _RaiseHovered(_grip_selection() As Object)
            RaiseEvent _Hovered(_grip_selection, Me)
        End Sub
#End Region

    End Class
End Namespace
