' Defines two serializable drawing shapes for panel graphics: a filled rectangle with a given
' width and height, and a subclass that adds a centered text label with phase-based colors. Each
' class keeps its VectorDraw figures (vdRect, vdMText) as fields. It writes them as byte arrays
' through _serialize and rebuilds them with _deserialize in the serialization constructor, so the
' key names in GetObjectData and that constructor must match. FillShapeEntities adds the base
' shape's figures before the rectangle and label, while Explode puts a transformed rectangle copy
' before the base figures. For a label, callers run _apply_label and then _prepare_label, which
' scales the text to fit the rectangle and moves it to the rectangle's center.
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

<Serializable>
Public Class Rectangle : Inherits Shape : Implements Runtime.Serialization.ISerializable

#Region "Private declarations"
    ''' <summary>
    ''' Figure drawn for this shape; _rectangle builds it from r_width and r_height, and _mirror
    ''' takes a clone from another shape.
    ''' </summary>
    Public rectangle As vdRect
    ''' <summary>
    ''' Rectangle size in drawing units; LabelRectangle also uses these values to work out how far
    ''' to scale its label.
    ''' </summary>
    Protected r_width As Decimal
    Protected r_height As Decimal
    ''' <summary>
    ''' Solid fill color applied in FillShapeEntities; _rectangle resets it to white, and
    ''' LabelRectangle sets it from a phase label.
    ''' </summary>
    Public _color As Color
    Public _rectangle_visibility As vdFigure.VisibilityEnum
#End Region

#Region "Custom initializers"
    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        r_width = info.GetDecimal("r_w")
        r_height = info.GetDecimal("r_h")
        rectangle = CType(info.GetValue("rectangle", GetType(Byte())), Byte())._deserialize(Of vdRect)()
        ' Visibility is stored as an Integer and converted back to the enum here.
        _rectangle_visibility = info.GetValue("_rectangle_visibility", GetType(Integer))
        _color = info.GetValue("_color", GetType(Color))
    End Sub

    ''' <summary>
    ''' The serialization procedure. Define here what is serialized for this component.
    ''' </summary>
    ''' 
    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)
        ' Keys written here must match those read in the serialization constructor; their order
        ' does not matter.
        info.AddValue("rectangle", rectangle._serialize)
        info.AddValue("r_w", r_width)
        info.AddValue("r_h", r_height)
        info.AddValue(nameOf(_rectangle_visibility), CInt(_rectangle_visibility))
        info.AddValue(nameOf(_color), _color)
    End Sub
#End Region

#Region "Constructor"
    Public Sub New()
        ' Defaults (width 0, height 1) are set before the vdRect is built, so a parameterless
        ' rectangle starts with zero width.
        _default_attributes()
        _recreate()
    End Sub

    Public Sub New(cp As Rectangle)
        MyBase.New(cp)
    End Sub

    Public Sub New(_w As Decimal, _h As Decimal)
        r_width = _w : r_height = _h
        _recreate()
    End Sub

#End Region

#Region "Create rectangle"

    ''' <summary>
    ''' Mirroring
    ''' </summary>
    Public Overrides Sub _mirror(_cp As Shape)
        MyBase._mirror(_cp)
        Dim cp As Rectangle
        cp = _cp
        ' The vdRect is cloned with no document; if the source has no figure, this shape keeps its
        ' current one.
        r_width = cp.r_width : r_height = cp.r_height : If (Not cp.rectangle Is Nothing) Then rectangle = cp.rectangle.Clone(Nothing)
        _rectangle_visibility = cp._rectangle_visibility
    End Sub

    Private Sub _recreate()
        _rectangle()
    End Sub

    Protected Sub _default_attributes()
        r_width = 0 : r_height = 1 : _color = Color.White
    End Sub

    Protected Sub _rectangle()
        rectangle = New vdRect()
        ' This also sets _color to white, so any phase color must be applied after the figure is
        ' built, as _apply_label does.
        rectangle.Width = r_width : rectangle.Height = r_height : _color = Color.White
    End Sub

    Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
        MyBase.FillShapeEntities(entities)
        ' The figure is tied to Document without registering it and given document defaults first,
        ' so visibility and fill are set after those defaults.
        rectangle.SetUnRegisterDocument(Document) : rectangle.setDocumentDefaults()
        rectangle.visibility = _rectangle_visibility
        rectangle.HatchProperties = New vdHatchProperties() : rectangle.HatchProperties.FillMode = VdConstFill.VdFillModeSolid : rectangle.HatchProperties.FillColor.FromSystemColor(_color)
        entities.Add(rectangle)
    End Sub

    Public Overrides Function Explode() As vdCollections.vdEntities
        Dim fe As New vdCollections.vdEntities() : fe.SetUnRegisterDocument(Document)
        ' The copy is transformed by ECSMatrix; the base shape's exploded figures are appended
        ' after it.
        Dim r As vdRect = rectangle.Clone(Document) : r.Transformby(ECSMatrix) : fe.Add(r)
        Dim _ff As vdCollections.vdEntities = MyBase.Explode
        For Each F As vdFigure In _ff
            fe.Add(F)
        Next
        Return fe
    End Function

#End Region

#Region "Useful"
    Public ReadOnly Property _Box As Box
        Get
            ' The base _update and the figure's Update run before reading the box so it reflects
            ' current sizes; _place_label centers the label on this box.
            _update() : rectangle.Update() : Return rectangle.BoundingBox
        End Get
    End Property
#End Region

End Class

<Serializable>
Public Class LabelRectangle : Inherits Rectangle : Implements Runtime.Serialization.ISerializable

#Region "Private declarations"
    Public _label_one_pen_color As Color
    Protected _label_one As vdMText

    ''' <summary>
    ''' Scale adjustment factor for label scale. The label is scaled then made more tiny.
    ''' </summary>
    Private Const _label_scale_adjustment_factor As Double = 0.5

#End Region

#Region "Custom initializers"

    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        _label_one_pen_color = info.GetValue("_label_one_pen_color", GetType(Color))
        _label_one = CType(info.GetValue("_label_one", GetType(Byte())), Byte())._deserialize(Of vdMText)()
    End Sub

    ''' <summary>
    ''' The serialization procedure. Define here what is serialized for this component.
    ''' </summary>
    ''' 
    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)
        info.AddValue(nameOf(_label_one_pen_color), _label_one_pen_color)
        info.AddValue(nameOf(_label_one), _label_one._serialize)
    End Sub
#End Region

#Region "Constructors"

    Public Sub New()
        ' The base parameterless constructor runs first and builds the rectangle; this only sets
        ' the label pen color.
        _Defaults()
    End Sub

    Public Sub New(_w As Decimal, _h As Decimal)
        MyBase.New(_w, _h)
        _Defaults()
    End Sub


    Public Sub New(cp As LabelRectangle)
        MyBase.New(cp)
    End Sub
#End Region

#Region "Create rectangle"

    ''' <summary>
    ''' Mirroring. Like it.
    ''' </summary>
    Public Overrides Sub _mirror(_cp As Shape)
        MyBase._mirror(_cp)
        Dim cp As LabelRectangle = _cp
        ' The label is cloned with no document, so the copy gets its own text figure.
        _label_one_pen_color = cp._label_one_pen_color : _label_one = cp._label_one.Clone(Nothing)
    End Sub

    Private Sub _Defaults()
        _label_one_pen_color = Color.White
    End Sub

    Public Overloads Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
        MyBase.FillShapeEntities(entities)
        _label_one.SetUnRegisterDocument(Document)
        ' Pen color is set after document defaults, and the label is added after the base
        ' rectangle's entities.
        _label_one.setDocumentDefaults() : _label_one.PenColor.FromSystemColor(_label_one_pen_color)
        entities.Add(_label_one)
    End Sub

    Public Sub _scale_label()
        If Not _label_one Is Nothing Then
            _label_one.Update() : Dim _b As Box = _label_one.BoundingBox : Dim l_w As Double = _b.Width : Dim l_h As Double = _b.Height : Dim f As Double
            Dim _m As New Matrix()
            ' A label box with zero width or height would divide by zero, so such a label is left
            ' unscaled.
            If Not (l_w = 0 Or l_h = 0) Then
                Dim _ff1 As Double = Math.Abs(CType(r_width / l_w, Double)) : Dim _ff2 As Double = Math.Abs(CType(r_height / l_h, Double))
                ' The smaller ratio keeps the label inside the rectangle in both directions, then
                ' it is halved; e.g. a 10 by 4 rectangle and a 5 by 1 label give ratios 2 and 4,
                ' so f = 2 × 0.5 = 1.
                f = Math.Min(_ff1, _ff2) * _label_scale_adjustment_factor
                _m.ScaleMatrix(f, f, f) : _label_one.Transformby(_m)
            End If
        End If
    End Sub

    Protected Sub _place_label()
        Dim _label_mid As gPoint = _label_one.BoundingBox.MidPoint
        ' Adding this vector to the insertion point moves the label's box center onto the
        ' rectangle's box center.
        Dim _dist_vector As gPoint = _Box.MidPoint - _label_mid
        _label_one.InsertionPoint += _dist_vector : _label_one.Update() : Update()
    End Sub


    ''' <summary>
    ''' Apply built-in graphic for 3-phase style panels.
    ''' </summary>
    ''' <param name="_label">L1, L2, L3 labels for now.</param>
    ''' 
    Protected Sub _apply_color_from_label(_label As String)
        ' Only these three labels change colors; any other text keeps the current pen and fill
        ' colors.
        Select Case _label
            Case "L1" : _label_one_pen_color = Color.White : _color = Color.Brown
            Case "L2" : _label_one_pen_color = Color.Black : _color = Color.White
            Case "L3" : _label_one_pen_color = Color.White : _color = Color.Gray
        End Select
    End Sub

#End Region

#Region "Visual label and visual label color"

    Public Sub _apply_label(_label As String)
        ' This replaces any earlier label. FillShapeEntities, _place_label and GetObjectData use
        ' _label_one without checking for Nothing, so this must run before them.
        _label_one = New vdMText() : _label_one.TextString = _label.Clone() : _apply_color_from_label(_label)
    End Sub

    Public Sub _prepare_label()
        ' Scaling runs before placement, so the centering uses the label's scaled size.
        _update() : _scale_label() : _place_label() : Update()
    End Sub

    Public Overrides Function _clone() As Object
        Dim new_rectangle As New LabelRectangle(Me)
        Return new_rectangle
    End Function

#End Region

End Class
