Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon.Functions
Imports System.ComponentModel
Imports System.Drawing
Imports System.Reflection
Imports PelmeRa.VDFTypes


''' <summary>
''' Panel figure defined as visual block for toolbar style headers and use in other parts.
''' </summary>

<Serializable>
Public Class Figure : Inherits Shape : Implements Runtime.Serialization.ISerializable

#Region "Private declarations"
    Protected _kind As String
    Protected _insert As New vdInsert()
    Protected _block As vdBlock

#End Region

#Region "Custom initializers"
    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        _kind = info.GetValue("_kind", GetType(String))
        _insert = VDFTypes.Serialization._deserialize(Of vdInsert)(CType(info.GetValue("_insert", GetType(Byte())), Byte()))
        ' The block itself is not stored. It is looked up again by _kind in the active panel
        ' document, so that block must exist there at load time.
        _block = _ActiveDocPanel.Blocks.FindName(_kind) : _insert.Block = _block
    End Sub

    ''' <summary>
    ''' The serialization procedure. Define here what is serialized for this component.
    ''' </summary>
    ''' 
    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)
        info.AddValue(nameOf(_kind), _kind) : info.AddValue(nameOf(_insert), VDFTypes.Serialization._serialize(_insert))
    End Sub
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Default constructor
    ''' </summary>
    '''
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Create insert with figure
    ''' </summary>
    ''' <param name="_kind">Figure name</param>
    ''' 
    Public Sub New(_kind As String)
        MyBase.New()
        Me._kind = _kind : _graphic_custom_figure(_kind) : _standard_scale()
    End Sub


    ''' <summary>
    ''' Clone constructor.
    ''' </summary>
    ''' <param name="_cp">Cloned object</param>
    ''' 
    Public Sub New(_cp As Figure)
        MyBase.New() : _mirror(_cp)
    End Sub
#End Region

#Region "Creation"

    ''' <summary>
    ''' Mirror procedure.
    ''' </summary>
    ''' <param name="_cp">Mirrored object</param>
    ''' <remarks>Graphic common properties</remarks>
    ''' 
    Public Overrides Sub _mirror(_cp As Shape)
        Dim cp As Figure = _cp
        _kind = cp._kind.Clone() : _insert = cp._insert.Clone(Nothing) : _block = cp._block.Clone(Nothing)
    End Sub

    ''' <summary>
    ''' Default graphic definition for a panel drawing. The drawing is contained in a block (optionally, a file)
    ''' and the block is inserted here. The blocks standard scaling can be viewer on toolbars.
    ''' </summary>
    ''' <param name="_kind">The standard name of the figure.</param>
    ''' 
    Protected Overridable Sub _graphic_custom_figure(_kind As String)
        Try
            ' Any failure is only reported in a message box and not rethrown, so the constructor
            ' goes on to _standard_scale.
            _check_undo() : _block = _ActiveDocPanel.Blocks.FindName(_kind) : _insert = New vdInsert() : _insert.Block = _block : _insert.Update()
        Catch _e As Exception
            MsgBox("Figure not found.")
        End Try
    End Sub

    ''' <summary>
    ''' Default toolbar dimension. To adjust the symbols on the toolbar.
    ''' </summary>
    ''' 
    Protected Overridable Function _standard_length() As Integer
        Return 1
    End Function

    ''' <summary>
    ''' Default toolbar height. To adjust the symbols on the toolbar.
    ''' </summary>
    ''' 
    Protected Overridable Function _standard_height() As Integer
        Return 1
    End Function

#End Region

#Region "Subshapes"

    ''' <summary>
    ''' Show the grips.
    ''' </summary>
    ''' 
    Public Overridable Sub _show_grips()
        ShowGrips = True : Update()
    End Sub

    ''' <summary>
    ''' Does not show the grips.
    ''' </summary>
    '''
    Public Overridable Sub _hide_grips()
        ShowGrips = False : Update()
    End Sub

    ''' <summary>
    ''' Override this and use for rotation of graphics on toolbar.
    ''' </summary>
    '''
    Protected Overridable Sub _standard_scale_post_op()

    End Sub

    ''' <summary>
    ''' Set default scale for a panel graphic.
    ''' </summary>
    ''' <remarks>This sets the scale for the panel graphic as used in a panel type.
    ''' In mechanics, this is the 'drawing module' unit. For electrical panels in commercial and industrial
    ''' application, it is the PANEL STEP in centimeters. 10cm or 4in in commercial usage and 10cm, 15cm,
    '''  20cm or 30cm in industrial usage.</remarks>
    ''' 
    Protected Overridable Sub _standard_scale()
        Dim m3 As Matrix = _insert.ECSMatrix.GetInvertion(), bx As Box = _insert.Block.BoundingBox(), m As New Matrix()
        ' Here w holds the block height and l its width. The block must have nonzero size in both.
        Dim w As Double = bx.Height() : Dim l As Double = bx.Width()
        Dim sx As Double = _standard_length() / l : Dim sy As Double = _standard_height() / w
        ' The inverse ECS is applied first, which undoes any earlier transform, so the scale is
        ' absolute. Example: a block 4 wide and 2 high gives sx 0.25 and sy 0.5, so it ends up 1
        ' by 1.
        _insert.Transformby(m3) : m.ScaleMatrix(sx, sy, 1.0#) : _insert.Transformby(m) : _standard_scale_post_op()
    End Sub

#End Region

#Region "Fill entities"
    Protected Sub _add_insert_to_entities(ByRef entities As vdCollections.vdEntities)
        _add_figure_to_entities(entities, _insert)
    End Sub

    Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
        MyBase.FillShapeEntities(entities) : _add_figure_to_entities(entities, _insert)
    End Sub
#End Region

#Region "Drawing"
    Public Overloads Overrides Function Draw(render As MiviTro.Render.vdRender) As MiviTro.Render.vdRender.DrawStatus
        Return MyBase.Draw(render)
    End Function
#End Region

#Region "Transformation"

    Public Overrides Sub Transformby(mat As Matrix)
        ' The cached bounding box is transformed too, so it matches the moved figure before the
        ' next update.
        MyBase.Transformby(mat) : BoundingBox.TransformBy(mat)
    End Sub

#End Region

#Region "Figure extent"
    Public Function _extent() As Double
        _update() : _insert.Update() : Return _insert.BoundingBox.Width
    End Function

    Public Function _height() As Double
        _update() : _insert.Update() : Return _insert.BoundingBox.Height
    End Function

#End Region

#Region "Box for placement"
    Public ReadOnly Property BoxForPlacement As Box
        Get
            Dim b_for_pl As Box = _insert_box()
            ' An empty box means the insert is not computed yet. One Update is tried before
            ' returning it, and the result may still be empty.
            If b_for_pl.IsEmpty Then
                Update() : If Not BoundingBox Is Nothing Then
                End If
                b_for_pl = _insert_box()
            End If
            Return b_for_pl
        End Get
    End Property

    Protected Function _insert_box() As Box
        ' Transformed by ECSMatrix into world coordinates. _insert_box_no_transform gives the
        ' insert's own coordinates.
        Dim _temp_bx As New Box(_insert.BoundingBox) : _temp_bx.TransformBy(ECSMatrix) : Return _temp_bx
    End Function

    Protected Function _insert_box_no_transform() As Box
        Return New Box(_insert.BoundingBox)
    End Function

#End Region

End Class

''' <summary>
''' Panel base class
''' </summary>

''' <remarks>Panel, push button and header panels are based on this panel.</remarks>

<Serializable>
Public Class PanelBase : Inherits Figure : Implements Runtime.Serialization.ISerializable

#Region "Elongate the insert"

    ''' <summary>
    ''' Tentative insert.
    ''' </summary>
    ''' 
    Protected _tentative_insert As New vdInsert()

    ''' <summary>
    ''' Default value for section step insert.
    ''' </summary>
    ''' 
    Private Const _standard_panel_step_size As Double = 1.0#

    Private Const _elongation_threshold As Double = 0.2

    Private Const _control_threshold As Double = 0.5

#End Region

#Region "Custom initializers"
    ''' <summary>
    ''' The serialization procedure. Define here what is serialized for this component.
    ''' </summary>
    ''' 
    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
#End Region

#Region "Constructors"

    Public Sub New(_kind As String)
        MyBase.New(_kind)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(_cp As PanelBase)
        MyBase.New(_cp)
    End Sub

#End Region

#Region "Elongation steps"

    Protected Overridable Function _step_size() As Double
        Return _standard_panel_step_size
    End Function
#End Region

#Region "Grip points"

    Private Shared _dimension As Object = New gPoint(1, 0, 0)
    Protected Overridable Function _step_dimension() As gPoint
        Return CType(_dimension, gPoint)
    End Function

    Protected Overridable Function _get_grip_points_internal() As gPoints
        Dim ff As New gPoints()
        ' The box is taken into world coordinates so the grips match the cursor position.
        Dim bx As New Box(_insert.BoundingBox) : bx.TransformBy(ECSMatrix)
        Dim p1 As gPoint = bx.Min() : Dim p2 As gPoint = bx.Max() : Dim cc As gPoint = bx.MidPoint()
        Dim gp_1 As New gPoint : Dim gp_2 As New gPoint : Dim gp_3 As New gPoint : Dim gp_4 As New gPoint
        gp_1.x = p1.x : gp_1.y = cc.y
        gp_2.x = p2.x : gp_2.y = cc.y
        gp_3.x = cc.x : gp_3.y = p2.y
        gp_4.x = cc.x : gp_4.y = p1.y
        ' The order is top, right, bottom, left. _activate_elongation relies on the right grip
        ' being at index 1.
        ff.Add(gp_3) : ff.Add(gp_2) : ff.Add(gp_4) : ff.Add(gp_1)
        Return ff
    End Function

    Public Overrides Function GetGripPoints() As gPoints
        Return _get_grip_points_internal()

    End Function

#End Region

#Region "Enlongate insert"

    Public Sub _begin_elongation()
        ' The grey copy is cloned into the document so it can be drawn next to the real insert
        ' until the drag ends.
        _tentative_insert = _insert.Clone(Document) : _tentative_insert.PenColor.FromSystemColor(Color.Gray) : _tentative_insert.Update()

        Update()
    End Sub

    Public Sub _elongate_tentatively(_ff As gPoint)
        ' The real insert is passed as the former one. Each preview is measured from the committed
        ' width, not from the previous preview.
        _elongate_internal(_ff, _tentative_insert, _insert)

    End Sub

    Protected Overridable Sub _elongation_post_op()
    End Sub

    Public Sub _finish_elongation(_ff As gPoint)
        ' Grows the real insert against itself, then replaces the grey copy with an empty insert
        ' so the preview disappears from the entities.
        _check_undo() : _elongate(_ff, _insert, _insert) : _tentative_insert = New vdInsert() : _elongation_post_op() : Update()
    End Sub

    ''' <summary>
    ''' Turns a drag offset into a signed whole number of steps from the sum of its x and y. Offsets
    ''' under 0.2 give 0; any other offset rounds away from zero and adds one step. With a step of
    ''' 1: 0.3 gives 1, 1.5 gives 2, -0.3 gives -1 and -1.5 gives -2.
    ''' </summary>
    Protected Overridable Function _number_of_steps_from_offset(_ff As gPoint) As Integer
        Dim pp As gPoint = _ff
        pp.x *= _step_dimension().x
        pp.y *= _step_dimension().y
        Dim steps As Integer
        Dim exact_steps As Double = _ff.x + _ff.y
        If Math.Abs(exact_steps) < _elongation_threshold Then
            steps = 0
        ElseIf exact_steps < 0 Then
            steps = Math.Ceiling(exact_steps / _step_size()) - 1
        Else
            steps = Math.Floor(exact_steps / _step_size()) + 1
        End If

        Return steps
    End Function

    Protected Sub _elongation_internal_post_op(_insert As vdInsert, _anchor_before As gPoint)
        _insert.Update()

        ' Update first so the bounding box reflects the new scale. The shift then puts the anchor
        ' corner back where it was, so only the opposite edge moves.
        Dim _anchor_after As Object = _elongation_anchor(_insert.BoundingBox)
        Dim _dist_vector As gPoint = _anchor_before - CType(_anchor_after, gPoint)
        _insert.InsertionPoint += _dist_vector : _insert.Update() : Update()

    End Sub


    ''' <summary>
    ''' By default the minimum corner stays fixed, so growth and shrinking happen on the max side.
    ''' Override to anchor elsewhere.
    ''' </summary>
    Protected Overridable Function _elongation_anchor(_box As Box) As Object
        Return _box.Min.Clone()
    End Function


    Protected Sub _grow_insert_internal(_adjustment As Double, _insert As vdInsert, _former_insert As vdInsert)
        Dim _bbox As Box = _former_insert.BoundingBox
        ' The anchor is read before scaling so the post op can move the scaled insert back onto
        ' it.
        Dim new_length As Double = _bbox.Width + _adjustment : Dim _anchor_before As Object = _elongation_anchor(_bbox)
        ' The target length comes from the former insert, but the factor divides by this insert's
        ' current width. So a preview rescales the grey copy to the real width plus the adjustment
        ' instead of piling up across drags. Example: former width 3, two steps of 1, grey copy at
        ' 4: new length 5, factor 5/4. The insert being scaled must have a nonzero width.
        Dim _m As New Matrix() : _m.ScaleMatrix(new_length / _insert.BoundingBox.Width, 1, 1) : _insert.Transformby(_m)
        _elongation_internal_post_op(_insert, _anchor_before)
        _insert.Update()
        Update()
    End Sub

    ''' <summary>
    ''' Scales only along X to reach the given width: width 2 to extent 6 gives ratio 3. A zero
    ''' extent or zero width does nothing. Unlike _grow_insert_internal, it does not restore an
    ''' anchor afterwards.
    ''' </summary>
    Public Sub _resize_insert(_extent As Double)
        If Not _extent = 0 Then
            _insert.Update() : Dim _old_width As Double = _insert.BoundingBox.Width
            If Not _old_width = 0 Then
                Dim ratio As Double = _extent / _old_width : Dim m As New Matrix() : m.ScaleMatrix(ratio, 1, 1) : _insert.Transformby(m) : _insert.Update()
            End If
        End If
    End Sub

    Protected Overridable Sub _check_steps(ByRef _steps As Integer)

    End Sub

    Protected Function _elongate_internal(_ff As gPoint, _insert As vdInsert, _former_insert As vdInsert) As Integer
        ' _check_steps may change the step count by reference before it is turned into a length.
        Dim _steps As Integer = _number_of_steps_from_offset(_ff) : _check_steps(_steps)
        Dim _adjustment As Double = _steps * _step_size() : _grow_insert_internal(_adjustment, _insert, _former_insert) : Return _steps

    End Function

    Protected Overridable Sub _resize_containers(_size As UInt32)
    End Sub


    Protected Overridable Sub _resize_by_steps(_steps As Integer)
    End Sub

    Protected Sub _elongate(_ff As gPoint, _insert As vdInsert, _former_insert As vdInsert)
        ' Subclasses receive the signed step count, negative when the panel was shortened.
        _check_undo() : Dim _steps As Integer = _elongate_internal(_ff, _insert, _former_insert) : _resize_by_steps(_steps)
    End Sub

#End Region

#Region "Elongation hover"
    Public Function _activate_elongation(_gp As gPoint) As Boolean
        ' Index 1 is the right-middle grip (max x, mid y). Only that grip, within 0.5 drawing
        ' units, starts an elongation.
        Dim g_pts As gPoints = GetGripPoints() : Dim g_pts_odd As gPoint = g_pts(1)
        If gPoint.Distance2D(_gp, g_pts_odd) < 0.5 Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "Fill Entities"
    Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
        ' Always adds the tentative insert. Outside a drag it is an empty insert.
        MyBase.FillShapeEntities(entities) : _add_figure_to_entities(entities, _tentative_insert)
    End Sub

#End Region

End Class
