' Builds a bus-bar panel drawing: a box split into three columns by two vertical dividers and into
' horizontal rows, with phase label rectangles, numbered way labels, colored slot rectangles just
' outside the left and right edges, and numbered slot labels beside them. All geometry comes from
' _insert.BoundingBox together with the module count, the phase, and the alternating and
' start-from-top flags. _section_panel rebuilds every piece in a fixed order. It runs when
' Modules, Ways or Alternating change, and once on the first FillShapeEntities call through the
' _prep delegate. A three-phase panel (L1L2L3) counts three modules per way, so many counts are
' divided by three. Dividers, row lines and rectangles are serialized under indexed keys and
' deep-cloned in _mirror; way and slot labels are in neither.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Elements.AllElectricalElements
Imports Schematics
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Render

''' <summary>
''' Extends Figure and provides its own ISerializable support, so each stored field must be written
''' in GetObjectData and read back in the deserialization constructor under the same key.
''' </summary>
<Serializable> Public Class BusBarSkeleton : Inherits Figure : Implements ISerializable

    Private Const __standard_width As Integer = 5
    Private Const __standard_height As Integer = 12
    ''' <summary>
    ''' Module count, one per slot rectangle; the way count equals it for a single phase and is a
    ''' third of it for L1L2L3, e.g. 12 modules give 4 three-phase ways.
    ''' </summary>
    Protected _number_of_modules As UInt32
    ''' <summary>
    ''' Phase of the panel; L1L2L3 switches coloring, labeling and counting to groups of three, any
    ''' other value is treated as a single phase.
    ''' </summary>
    Protected _ph As Phase
    ''' <summary>
    ''' When True, consecutive ways or slot groups alternate between the left and right sides; when
    ''' False, the first half goes on one side and the second half on the other.
    ''' </summary>
    Protected _alternating As Boolean
    Protected _left_divider As PolyLine
    Protected _right_divider As PolyLine
    ''' <summary>
    ''' Horizontal row separators produced by _section_row_wise; entries may be Nothing and are
    ''' skipped when drawing.
    ''' </summary>
    Protected _ways_sections As PolyLine()
    Protected _label_rectangles As LabelRectangle()
    ''' <summary>
    ''' One rectangle per module, colored by phase and placed just outside the insert box.
    ''' </summary>
    Protected _slot_rectangles As VDFTypes.Rectangle()
    Protected _way_labels As vdMText()
    Protected _slot_labels As vdMText()
    ''' <summary>
    ''' Direction of layout: True stacks labels and slots downward from the top edge, False upward
    ''' from the bottom edge.
    ''' </summary>
    Protected _start_from_top As Boolean
    Private Const _slot_standard_breadth As Double = 1.0
    ''' <summary>
    ''' Work to run before the next drawing; _defaults points it at _initialization, which points it
    ''' back at _do_nothing, so sectioning runs only once from drawing.
    ''' </summary>
    Private _prep As Shape._preparation = AddressOf _do_nothing

#Region "Serialization"
    ''' <summary>
    ''' Inverse view of _start_from_top, the same flag the constructors accept as their _reversed
    ''' argument.
    ''' </summary>
    Public ReadOnly Property _reversed() As Boolean
        Get
            Return Not _start_from_top
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds both rectangle arrays with _number entries each, reading the keys
    ''' "_label_rectangle0", "_label_rectangle1" and so on, and likewise for "_slot_rectangle"; each
    ''' key must exist in info or GetValue throws.
    ''' </summary>
    Protected Sub _deserialize_rectangles_internal(ByVal info As SerializationInfo, ByVal _number As UInt32)
        _label_rectangles = System.Array.CreateInstance(GetType(LabelRectangle), _number)
        For I As Integer = 0 To _number - 1
            _label_rectangles(I) = CType(info.GetValue("_label_rectangle" + CStr(I), GetType(LabelRectangle)), LabelRectangle)
        Next

        _slot_rectangles = System.Array.CreateInstance(GetType(VDFTypes.Rectangle), _number)
        For I As Integer = 0 To _number - 1
            _slot_rectangles(I) = CType(info.GetValue("_slot_rectangle" + CStr(I), GetType(VDFTypes.Rectangle)), VDFTypes.Rectangle)
        Next
    End Sub

    ''' <summary>
    ''' Uses half the module count; CUInt rounds the Double quotient to the nearest even integer on
    ''' a tie, so 12 modules give 6 and 7 modules give 4.
    ''' </summary>
    Protected Sub _deserialize_rectangles(ByVal info As SerializationInfo)
        _deserialize_rectangles_internal(info, CUInt(_number_of_modules / 2))
    End Sub

    ''' <summary>
    ''' Writes the base figure first, then the phase as an Integer, the module count, both dividers,
    ''' every indexed section and rectangle, and finally the two flags; the arrays must be allocated
    ''' before this runs, because each Length is read.
    ''' </summary>
    Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)

        info.AddValue("_ph", CInt(_ph))
        info.AddValue("_number_of_modules", _number_of_modules)
        info.AddValue("_left_divider", _left_divider)
        info.AddValue("_right_divider", _right_divider)

        ' Each polyline gets its own indexed key, so the reader has to know the count in advance;
        ' it derives that count from _number_of_modules.
        For I As Integer = 0 To _ways_sections.Length - 1
            info.AddValue("_section" + CStr(I), _ways_sections(I))
        Next

        For I As Integer = 0 To _label_rectangles.Length - 1
            info.AddValue("_label_rectangle" + CStr(I), _label_rectangles(I))
        Next

        For I As Integer = 0 To _slot_rectangles.Length - 1
            info.AddValue("_slot_rectangle" + CStr(I), _slot_rectangles(I))
        Next

        info.AddValue("_start_from_top", _start_from_top)
        info.AddValue("_alternating", _alternating)

    End Sub

    ''' <summary>
    ''' Restores in the same order as GetObjectData; because _defaults is not called here, _prep
    ''' keeps its field initializer _do_nothing, and the restored geometry is drawn as stored
    ''' instead of being re-sectioned.
    ''' </summary>
    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)

        ' The phase was stored as an Integer and is converted back to the enum through that
        ' Integer.
        _ph = CType(info.GetValue("_ph", GetType(Phase)), Integer)
        _number_of_modules = CType(info.GetValue("_number_of_modules", GetType(UInt32)), UInt32)
        _left_divider = CType(info.GetValue("_left_divider", GetType(PolyLine)), PolyLine)
        _right_divider = CType(info.GetValue("_right_divider", GetType(PolyLine)), PolyLine)
        ' Entry count for the indexed "_section" keys, derived as half the module count with the
        ' same rounding as _deserialize_rectangles.
        Dim _number As UInt32 = CUInt(_number_of_modules / 2)
        _ways_sections = Array.CreateInstance(GetType(PolyLine), _number)

        For I As Integer = 0 To _number - 1
            _ways_sections(I) = CType(info.GetValue("_section" + CStr(I), GetType(PolyLine)), PolyLine)
        Next

        _deserialize_rectangles(info)

        _start_from_top = CType(info.GetValue("_start_from_top", GetType(Boolean)), Boolean)
        _alternating = CType(info.GetValue("_alternating", GetType(Boolean)), Boolean)
    End Sub
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Default panel of 12 modules built from the top; _defaults also arms _prep, so the panel is
    ''' sectioned on its first draw.
    ''' </summary>
    Public Sub New(ByVal _ph As Phase)
        MyBase.New("_standard_panel")
        _defaults()
        Me._ph = _ph
    End Sub

    Public Sub New(ByVal _ph As Phase, ByVal _alternating As Boolean, ByVal _reversed As Boolean)
        MyBase.New("_standard_panel")
        _defaults()
        Me._ph = _ph
        Me._alternating = _alternating
        ' The constructor takes "reversed" while the field stores the opposite sense, so reversed
        ' = True means the layout starts at the bottom.
        _start_from_top = Not _reversed
    End Sub

    Public Sub New(ByVal _number_of_ways As UInt32, ByVal _ph As Phase, ByVal _alternating As Boolean, ByVal _reversed As Boolean)
        MyBase.New("_standard_panel")
        _defaults()
        ' _ph must be set before _modules_from_ways, because the conversion depends on the phase.
        Me._ph = _ph
        ' Example: 4 ways with L1L2L3 give 12 modules; 4 ways with L1 give 4 modules.
        _number_of_modules = _modules_from_ways(_number_of_ways)
        Me._alternating = _alternating
        _start_from_top = Not _reversed
    End Sub

    Public Property Alternating() As Boolean
        Get
            Return _alternating
        End Get
        Set(ByVal value As Boolean)
            ' Only a real change records undo state and rebuilds; setting the current value does
            ' nothing.
            If value <> _alternating Then
                ' Undo state is captured before the field changes, so an undo restores the
                ' previous layout.
                _check_undo()
                _alternating = value
                ' The whole panel is rebuilt, because alternating changes where every way label,
                ' slot rectangle and slot label sits.
                _section_panel()
            End If
        End Set
    End Property

    Public Property Modules() As UInt32
        Get
            Return _number_of_modules
        End Get
        Set(ByVal value As UInt32)
            ' Any change in module count changes row sizes and the lengths of every label and
            ' rectangle array, so the full panel is rebuilt.
            If value <> _number_of_modules Then
                _check_undo()
                _number_of_modules = value
                _section_panel()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converts a way count into a module count: three modules per way for L1L2L3, one per way
    ''' otherwise.
    ''' </summary>
    Public Function _modules_from_ways(ByVal _number_of_ways As UInt32) As UInt32
        If _ph = Phase.L1L2L3 Then
            Return _number_of_ways * 3
        Else
            Return _number_of_ways
        End If
    End Function

    Public WriteOnly Property Ways() As UInt32
        Set(ByVal value As UInt32)
            ' Works in modules so that the comparison with the current count uses the same unit as
            ' the Modules property.
            Dim _new_modules As UInt32 = _modules_from_ways(value)
            If _new_modules <> _number_of_modules Then
                ' The Modules setter, reached only when the count differs, calls _check_undo again
                ' before it re-sections.
                _check_undo()
                Modules = _new_modules
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called by the non-serialization constructors; sets 12 modules and top-down layout, and
    ''' points _prep at _initialization so the first draw sections the panel.
    ''' </summary>
    Protected Overrides Sub _defaults()
        _number_of_modules = 12
        _start_from_top = True
        _prep = AddressOf _initialization
    End Sub

#End Region

    Public Sub New(ByVal _cp As BusBarSkeleton)
        MyBase.New(CType(_cp, Figure))
    End Sub

    Public Overrides Function _clone() As Object
        Return New BusBarSkeleton(Me)
    End Function

    ''' <summary>
    ''' Copies another skeleton's state into this one, cloning each polyline and rectangle so the
    ''' two figures never share geometry objects; way and slot labels are not copied here.
    ''' </summary>
    Public Overrides Sub _mirror(_cp As Shape)
        MyBase._mirror(_cp)

        ' The cast throws if the source is not a BusBarSkeleton.
        Dim _sklt As BusBarSkeleton = CType(_cp, BusBarSkeleton)

        _number_of_modules = _sklt._number_of_modules
        _left_divider = CType(_sklt._left_divider.Clone, PolyLine)
        _right_divider = CType(_sklt._right_divider.Clone, PolyLine)
        ' The new array takes the source's length, not a length derived from this figure's module
        ' count.
        _ways_sections = Array.CreateInstance(GetType(PolyLine), _sklt._ways_sections.Length)

        For I As Integer = 0 To _sklt._ways_sections.Length - 1
            _ways_sections(I) = CType(_sklt._ways_sections(I).Clone, PolyLine)
        Next

        _ph = _sklt._ph

        _label_rectangles = System.Array.CreateInstance(GetType(LabelRectangle), _sklt._label_rectangles.Length)
        For I As Integer = 0 To _sklt._label_rectangles.Length - 1
            _label_rectangles(I) = CType(_sklt._label_rectangles(I).Clone, LabelRectangle)
        Next

        _slot_rectangles = System.Array.CreateInstance(GetType(VDFTypes.Rectangle), _sklt._slot_rectangles.Length)
        For I As Integer = 0 To _sklt._slot_rectangles.Length - 1
            _slot_rectangles(I) = CType(_sklt._slot_rectangles(I).Clone, VDFTypes.Rectangle)
        Next

        _start_from_top = _sklt._start_from_top
        _alternating = _sklt._alternating

    End Sub

    ''' <summary>
    ''' Nominal height in modules over two, e.g. 12 modules give 6, with CUInt rounding of half
    ''' values to even.
    ''' </summary>
    Protected Overrides Function _standard_height() As Integer
        Return CInt(_number_of_modules / 2)
    End Function

    ''' <summary>
    ''' Nominal width is the fixed constant 5, whatever the module count.
    ''' </summary>
    Protected Overrides Function _standard_length() As Integer
        Return __standard_width
    End Function

#Region "Slots"
    ''' <summary>
    ''' Paints every slot one color: brown for L1, white for L2, gray for any other phase value.
    ''' </summary>
    Protected Sub _color_slot_rectangles_single_phase()
        Dim _color As Drawing.Color

        If _ph = Phase.L1 Then
            _color = Drawing.Color.Brown
        ElseIf _ph = Phase.L2 Then
            _color = Drawing.Color.White
        Else : _color = Drawing.Color.Gray
        End If

        ' Indexes up to _number_of_modules - 1, so _slot_rectangles must hold at least that many
        ' entries, as _create_slot_rectangles ensures.
        For I As Integer = 0 To _number_of_modules - 1
            _slot_rectangles(I)._set_color(_color, True)
            _slot_rectangles(I).Update()
        Next
    End Sub

    ''' <summary>
    ''' Colors slots in triples, brown, white and gray for L1, L2 and L3, e.g. slots 0, 3 and 6 are
    ''' brown; the index I + 2 assumes the module count is a multiple of three.
    ''' </summary>
    Protected Sub _color_slot_rectangles_three_phase()
        For I As Integer = 0 To _number_of_modules - 1 Step 3
            With _slot_rectangles(I)
                ._set_color(Drawing.Color.Brown, True)
                .Update()
            End With

            With _slot_rectangles(I + 1)
                ._set_color(Drawing.Color.White, True)
                .Update()
            End With

            With _slot_rectangles(I + 2)
                ._set_color(Drawing.Color.Gray, True)
                .Update()
            End With
        Next
    End Sub

    Protected Sub _color_slot_rectangles()
        If _ph = Phase.L1L2L3 Then
            _color_slot_rectangles_three_phase()
        Else
            _color_slot_rectangles_single_phase()
        End If
    End Sub

    ''' <summary>
    ''' Creates one fixed-size rectangle per module, then colors, places and labels them, in that
    ''' order, because slot labels are aligned to the placed rectangles' centers.
    ''' </summary>
    Protected Sub _create_slot_rectangles()
        Dim _number As UInt32 = _number_of_modules
        Dim _rectangle As VDFTypes.Rectangle
        ' The row size is computed but not used by the rectangle sizes, which are fixed constants.
        Dim _height As Double = _row_section_size()

        _slot_rectangles = Array.CreateInstance(GetType(VDFTypes.Rectangle), _number)

        For I As Integer = 0 To _slot_rectangles.Length - 1
            _rectangle = New VDFTypes.Rectangle(_slot_rectangle_width, _slot_rectangle_height)
            _slot_rectangles(I) = _rectangle
        Next

        _color_slot_rectangles()
        _place_slot_rectangles()
        _label_slots()
    End Sub

    ''' <summary>
    ''' Slot rectangles are 0.2 wide and 0.5 high, derived from the 1.0 standard breadth.
    ''' </summary>
    Private Const _slot_rectangle_width As Double = _slot_standard_breadth / 5
    Private Const _slot_rectangle_height As Double = _slot_standard_breadth / 2
#End Region


#Region "Panel sectioning"
    ''' <summary>
    ''' Width of one of three equal columns of the current insert box.
    ''' </summary>
    Protected Function _column_section_size() As Double
        Return _insert.BoundingBox.Width / 3
    End Function

    ''' <summary>
    ''' Places two vertical dividers at one third and two thirds of the insert width, each spanning
    ''' the full box height; e.g. a box from x = 0 to x = 6 gets dividers at x = 2 and x = 4.
    ''' </summary>
    Protected Sub _section_column_wise()
        Dim _insert_box As Box = _insert.BoundingBox
        Dim _width As Double = _insert_box.Width
        Dim _cwise_breadth As Double = _column_section_size()
        Dim _miny As Double = _insert_box.Min.y
        Dim _minx As Double = _insert_box.Min.x
        Dim _maxy As Double = _insert_box.Max.y
        Dim _left_div_pos As Double = _minx + _cwise_breadth
        Dim _right_div_pos As Double = _left_div_pos + _cwise_breadth


        _left_divider = New PolyLine()
        _left_divider.AppendVertex(New Vertex(New gPoint(_left_div_pos, _miny, 0)))
        _left_divider.AppendVertex(New Vertex(New gPoint(_left_div_pos, _maxy, 0)))
        _right_divider = New PolyLine()
        _right_divider.AppendVertex(New Vertex(New gPoint(_right_div_pos, _miny, 0)))
        _right_divider.AppendVertex(New Vertex(New gPoint(_right_div_pos, _maxy, 0)))
    End Sub

    ''' <summary>
    ''' Way count: the module count, divided by three for L1L2L3 with CUInt rounding.
    ''' </summary>
    Protected Function _number_of_ways() As UInt32
        Dim _ways As UInt32 = _number_of_modules

        If _ph = Phase.L1L2L3 Then
            _ways = CUInt(_ways / 3)
        End If

        Return _ways
    End Function

    ''' <summary>
    ''' Height of one row: box height over half the way count, e.g. 12 single-phase modules give 12
    ''' ways and 6 rows, so each row is height / 6; a three-phase panel with 12 modules gives 2 rows
    ''' of height / 2.
    ''' </summary>
    Protected Function _row_section_size() As Double
        Dim _insert_box As Box = _insert.BoundingBox
        Dim _height As Double = _insert_box.Height
        Dim _ways As UInt32 = CUInt(_number_of_ways() / 2)
        Dim _rwise_breadth As Double = _height / _ways

        Return _rwise_breadth
    End Function

    ''' <summary>
    ''' Draws horizontal separators across the full box width, stepping down from the top edge by
    ''' one row size; rows - 1 lines are created, so the last array entry stays Nothing and is
    ''' skipped when drawing.
    ''' </summary>
    Protected Sub _section_row_wise()
        Dim _insert_box As Box = _insert.BoundingBox
        Dim _number_of_rows As UInt32 = CUInt(_number_of_modules / 2)
        Dim _rwise_breadth As Double = _row_section_size()

        ' Three-phase example: 12 modules give 6, divided by 3 gives 2 rows and a single separator
        ' at mid-height.
        If _ph = Phase.L1L2L3 Then
            _number_of_rows = CUInt(_number_of_rows / 3)
        End If

        _ways_sections = Array.CreateInstance(GetType(PolyLine), _number_of_rows)

        Dim _right_pt As gPoint = _insert_box.Max
        Dim _minx As Double = _insert_box.Min.x
        Dim _maxx As Double = _right_pt.x
        Dim _y As Double = _right_pt.y
        Dim _new_polyline As PolyLine

        For I As Integer = 1 To _number_of_rows - 1
            _y -= _rwise_breadth
            _new_polyline = New PolyLine()
            _new_polyline.AppendVertex(New Vertex(New gPoint(_minx, _y, 0)))
            _new_polyline.AppendVertex(New Vertex(New gPoint(_maxx, _y, 0)))
            _ways_sections(I - 1) = _new_polyline
        Next
    End Sub

    ''' <summary>
    ''' Rebuild order: _standard_scale first, because every later step reads _insert.BoundingBox;
    ''' the dividers and row lines next; then the phase labels, the way labels, and finally the slot
    ''' rectangles with their labels.
    ''' </summary>
    Protected Sub _section_panel()
        _standard_scale()
        _section_column_wise()
        _section_row_wise()
        _create_phase_labels()
        _create_way_labels()
        _create_slot_rectangles()
    End Sub
#End Region

    ''' <summary>
    ''' Maps L1, L2 and L3 to their names and returns Nothing for any other phase, including L1L2L3.
    ''' </summary>
    Protected Function _string_from_phase(ByVal _ph As Phase)
        Select Case _ph
            Case Phase.L1 : Return "L1"
            Case Phase.L2 : Return "L2"
            Case Phase.L3 : Return "L3"
        End Select
        Return Nothing
    End Function


    ''' <summary>
    ''' Stacks the label rectangles in the middle column, centered at minx + 1.5 column widths; each
    ''' one is moved so that its world-box midpoint lands on the running point, which advances by
    ''' _label_rectangle_height.
    ''' </summary>
    Protected Sub _place_label_rectangles(ByVal _label_rectangle_height As Double)
        _update()

        Dim _label_rectangle As LabelRectangle
        Dim _column_breadth As Double = _column_section_size()
        _insert.Update()

        Dim _insert_box As Box = _insert.BoundingBox
        Dim _right_pt As gPoint = _insert_box.Max
        Dim _left_pt As gPoint = _insert_box.Min
        Dim _x_min As Double = _left_pt.x
        Dim _y_max As Double = _right_pt.y
        Dim _y_min As Double = _left_pt.y
        Dim _x_center As Double = _x_min + _column_breadth + _column_breadth / 2
        Dim _displacement As gPoint
        Dim _initial_pt As gPoint
        Dim _step As Double = _label_rectangle_height

        ' From the top, the first center sits half a rectangle height below the top edge and the
        ' step is negative; from the bottom, it sits half a height above the bottom edge and steps
        ' upward.
        If _start_from_top Then
            _initial_pt = New gPoint(_x_center, _y_max, 0)
            ' Reads element 0, so the array must already be filled, as the phase-label builders
            ' ensure before calling this.
            _initial_pt.y -= _label_rectangles(0).WorldBox.Height / 2
            _step = -1 * _step
        Else
            _initial_pt = New gPoint(_x_center, _y_min, 0)
            _initial_pt.y += _label_rectangles(0).WorldBox.Height / 2
        End If

        For I As Integer = 0 To _label_rectangles.Length - 1
            _label_rectangle = _label_rectangles(I)
            _label_rectangle.Update()
            ' The origin is shifted by the midpoint difference instead of being set directly,
            ' since the rectangle's box midpoint and its origin need not coincide.
            _displacement = _initial_pt - _label_rectangle.WorldBox.MidPoint
            _label_rectangle.Origin += _displacement
            _label_rectangle.Update()
            _initial_pt.y += _step
        Next
    End Sub

    ''' <summary>
    ''' Places the even-index way labels in the first sixth of the middle column and the odd-index
    ''' ones in the first sixth of the right column, one row apart, starting half a row from the top
    ''' or the bottom edge.
    ''' </summary>
    Protected Sub _place_way_labels_alternating()
        _update()

        Dim _number_of_phase_modules As UInt32 = _number_of_modules

        If _ph = Phase.L1L2L3 Then
            _number_of_phase_modules = CUInt(_number_of_phase_modules / 3)
        End If

        Dim _insert_box As Box = _insert.BoundingBox
        Dim _row_breadth As Double = _row_section_size()
        Dim _column_breadth As Double = _column_section_size()
        Dim _way_label As vdMText
        Dim _min As gPoint = _insert_box.Min
        Dim _max As gPoint = _insert_box.Max
        Dim _minx As Double = _min.x
        Dim _miny As Double = _min.y
        Dim _step As Double = _row_breadth
        ' minx + column + column / 6 is the center of the left third of the middle column;
        ' _alternating_x is the same offset inside the right column.
        Dim _initial_x As Double = _minx + _column_breadth + _column_breadth / 3 / 2
        Dim _alternating_x As Double = _minx + _column_breadth * 2 + _column_breadth / 3 / 2
        Dim _initial_y As Double = _miny + _row_breadth / 2

        If _start_from_top Then
            _step = -1 * _step
            _initial_y = _max.y - _row_breadth / 2
        End If

        Dim _displacement As gPoint
        Dim _label_pt As New gPoint(_initial_x, _initial_y)

        ' Example with 6 ways from the top: labels 0, 2 and 4 go down the middle column on rows 1
        ' to 3, then labels 1, 3 and 5 restart at the first row in the right column.
        For I As Integer = 0 To _number_of_phase_modules - 1 Step 2
            _way_label = _way_labels(I)
            _way_label.Update()
            _displacement = _label_pt - _way_label.BoundingBox.MidPoint
            _way_label.InsertionPoint += _displacement
            _way_label.Update()
            _label_pt.y += _step
        Next I

        _label_pt.x = _alternating_x
        _label_pt.y = _initial_y

        For I As Integer = 1 To _number_of_phase_modules - 1 Step 2
            _way_label = _way_labels(I)
            _way_label.Update()
            _displacement = _label_pt - _way_label.BoundingBox.MidPoint
            _way_label.InsertionPoint += _displacement
            _way_label.Update()
            _label_pt.y += _step
        Next I

    End Sub

    ''' <summary>
    ''' Places the first half of the way labels in the left third of the middle column and the
    ''' second half in its right third, each half starting at the same first row.
    ''' </summary>
    Protected Sub _place_way_labels_normally()
        _update()

        ' A local copy that shadows the field, so the three-phase division below leaves the stored
        ' module count unchanged.
        Dim _number_of_modules As UInt32 = Me._number_of_modules

        If _ph = Phase.L1L2L3 Then
            _number_of_modules = CUInt(_number_of_modules / 3)
        End If

        Dim _number_of_ways As UInt32 = CUInt(_number_of_modules / 2)
        Dim _insert_box As Box = _insert.BoundingBox
        Dim _row_breadth As Double = _row_section_size()
        Dim _column_breadth As Double = _column_section_size()
        Dim _way_label As vdMText
        Dim _min As gPoint = _insert_box.Min
        Dim _max As gPoint = _insert_box.Max
        Dim _minx As Double = _min.x
        Dim _miny As Double = _min.y
        Dim _step As Double = _row_breadth
        Dim _initial_x As Double = _minx + _column_breadth + _column_breadth / 3 / 2
        ' Center of the right third of the middle column: minx + column + 2/3 column + 1/6 column.
        Dim _second_x As Double = _minx + _column_breadth + _column_breadth * 2 / 3 + _column_breadth / 3 / 2
        Dim _initial_y As Double = _miny + _row_breadth / 2

        If _start_from_top Then
            _step = -1 * _step
            _initial_y = _max.y - _row_breadth / 2
        End If

        Dim _displacement As gPoint
        Dim _label_pt As New gPoint(_initial_x, _initial_y)

        For I As Integer = 0 To _number_of_ways - 1
            _way_label = _way_labels(I)
            _way_label.Update()
            _displacement = _label_pt - _way_label.BoundingBox.MidPoint
            _way_label.InsertionPoint += _displacement
            _way_label.Update()
            _label_pt.y += _step
        Next I

        _label_pt.x = _second_x
        _label_pt.y = _initial_y

        ' Continues from the midpoint index up to the local (possibly divided) count, which is
        ' also the length of _way_labels.
        For I As Integer = _number_of_ways To _number_of_modules - 1
            _way_label = _way_labels(I)
            _way_label.Update()
            _displacement = _label_pt - _way_label.BoundingBox.MidPoint
            _way_label.InsertionPoint += _displacement
            _way_label.Update()
            _label_pt.y += _step
        Next I

    End Sub

    Protected Sub _place_way_labels()
        If _alternating Then
            _place_way_labels_alternating()
        Else
            _place_way_labels_normally()
        End If
    End Sub

#Region "Slots"
    ''' <summary>
    ''' Places slot groups of 1, or 3 for L1L2L3, alternately on the left and the right of the box;
    ''' e.g. 12 three-phase modules put slots 0-2 and 6-8 on the left and 3-5 and 9-11 on the right.
    ''' </summary>
    Protected Sub _place_slot_rectangles_alternating()
        _update()

        Dim _number_of_modules As UInt32 = Me._number_of_modules
        Dim _slots_per_column As UInt32 = 1

        If _ph = Phase.L1L2L3 Then
            _slots_per_column = 3
        End If

        Dim _insert_box As Box = _insert.BoundingBox
        Dim _rwise_breadth As Double = _row_section_size()
        Dim _cwise_breadth As Double = _column_section_size()
        ' The first slot is inset 0.25 from the starting edge.
        Dim _rect_height As Double = 0.25
        Dim _right_pt As gPoint = _insert_box.Max

        Dim _minx As Double = _insert_box.Min.x
        Dim _maxy As Double
        Dim _maxx As Double = _right_pt.x
        Dim _direction As Double = 1

        If _start_from_top Then
            _direction = -1
            _maxy = _right_pt.y - _rect_height
        Else
            _maxy = _insert_box.Min.y + _rect_height
        End If

        ' Left-side slots start one slot width left of the box, so they sit just outside its left
        ' edge.
        Dim _insert_pt As New gPoint(_minx - _slot_rectangle_width, _maxy)
        _insert_pt.Clone()

        For I As Integer = 0 To _number_of_modules - 1 Step 2 * _slots_per_column
            For J As Integer = 0 To _slots_per_column - 1
                _slot_rectangles(I + J).Origin = _insert_pt.Clone()
                ' Each slot on a side is one drawing unit from the previous one, a fixed spacing
                ' that does not follow _row_section_size.
                _insert_pt.y += _direction
            Next J
        Next I

        ' Right-side slots restart at the same starting y, with their origin on the box's right
        ' edge.
        _insert_pt.x = _maxx
        _insert_pt.y = _maxy
        _insert_pt.Clone()

        For I As Integer = _slots_per_column To _number_of_modules - 1 Step 2 * _slots_per_column
            For J As Integer = 0 To _slots_per_column - 1
                _slot_rectangles(I + J).Origin = _insert_pt.Clone()
                _insert_pt.y += _direction
            Next J
        Next I

    End Sub

    ''' <summary>
    ''' Puts the first half of the slots down the left edge and the second half down the right edge,
    ''' one unit apart, with each half starting at the same y.
    ''' </summary>
    Protected Sub _place_slot_rectangles_normally()
        _update()

        Dim _number_of_modules As UInt32 = Me._number_of_modules
        ' Assigning the Double quotient to UInt32 converts implicitly, with the same rounding as
        ' CUInt.
        Dim _number_of_ways As UInt32 = _number_of_modules / 2
        Dim _insert_box As Box = _insert.BoundingBox
        Dim _rwise_breadth As Double = _row_section_size()
        Dim _cwise_breadth As Double = _column_section_size()
        Dim _rect_height As Double = 0.25
        Dim _right_pt As gPoint = _insert_box.Max
        Dim _minx As Double = _insert_box.Min.x
        Dim _maxy As Double
        Dim _maxx As Double = _right_pt.x
        Dim _direction As Double = 1

        If _start_from_top Then
            _direction = -1
            ' From the top, the start is lowered by the slot height as well as the 0.25 inset, so
            ' the first rectangle stays inside the top edge.
            _maxy = _right_pt.y - (_rect_height + _slot_rectangle_height)
        Else
            _maxy = _insert_box.Min.y + _rect_height
        End If

        Dim _insert_pt As New gPoint(_minx - _slot_rectangle_width, _maxy)

        For I As Integer = 0 To _number_of_ways - 1
            _slot_rectangles(I).Origin = _insert_pt.Clone()
            _insert_pt.y += _direction
        Next I

        _insert_pt.x = _maxx
        _insert_pt.y = _maxy

        For I As Integer = _number_of_ways To _number_of_modules - 1
            _slot_rectangles(I).Origin = _insert_pt.Clone()
            _insert_pt.y += _direction
        Next I

    End Sub

    Protected Sub _place_slot_rectangles()
        If _alternating Then
            _place_slot_rectangles_alternating()
        Else
            _place_slot_rectangles_normally()
        End If
    End Sub

    ''' <summary>
    ''' Aligns each slot label with its rectangle, using the same alternating grouping as
    ''' _place_slot_rectangles_alternating, so the rectangles must already be placed.
    ''' </summary>
    Protected Sub _place_slot_labels_alternating()
        _update()

        Dim _number_of_ways As UInt32 = CUInt(Me._number_of_modules / 2)
        Dim _number_of_modules As UInt32 = Me._number_of_modules
        Dim _slots_per_column As UInt32 = 1
        If _ph = Phase.L1L2L3 Then
            _slots_per_column = 3
        End If

        Dim _insert_box As Box = _insert.BoundingBox
        Dim _left_pt As gPoint = _insert_box.Min
        Dim _right_pt As gPoint = _insert_box.Max
        Dim _minx As Double = _left_pt.x
        Dim _maxx As Double = _right_pt.x
        Dim _slot_rectangle_center As gPoint
        Dim _slotlabel_box As Box
        Dim _deltay As Double
        Dim _deltax As Double
        Dim _insert_pt As gPoint

        For I As Integer = 0 To _number_of_modules - 1 Step 2 * _slots_per_column
            For J As Integer = 0 To _slots_per_column - 1
                _slot_rectangle_center = _slot_rectangles(I + J).BoundingBox.MidPoint

                With _slot_labels(I + J)
                    .Update()
                    _slotlabel_box = .BoundingBox
                    _insert_pt = _slotlabel_box.MidPoint
                    ' Vertical shift that puts the label's box midpoint level with the rectangle's
                    ' center.
                    _deltay = _slot_rectangle_center.y - _insert_pt.y
                    ' Horizontal shift that puts the label's left edge 0.1 inside the box's left
                    ' edge.
                    _deltax = _minx + _slot_label_pad - _slotlabel_box.Min.x
                    .InsertionPoint += New gPoint(_deltax, _deltay, 0)
                    .Update()
                End With
            Next J
        Next I

        For I As Integer = _slots_per_column To _number_of_modules - 1 Step 2 * _slots_per_column
            For J As Integer = 0 To _slots_per_column - 1
                _slot_rectangle_center = _slot_rectangles(I + J).BoundingBox.MidPoint

                With _slot_labels(I + J)
                    .Update()
                    _slotlabel_box = .BoundingBox
                    _insert_pt = _slotlabel_box.MidPoint
                    _deltay = _slot_rectangle_center.y - _insert_pt.y
                    ' Right-side labels are aligned by their right edge, 0.1 inside the box's
                    ' right edge, so longer numbers grow toward the center.
                    _deltax = _maxx - _slot_label_pad - _slotlabel_box.Max.x
                    .InsertionPoint += New gPoint(_deltax, _deltay, 0)
                    .Update()
                End With
            Next J
        Next I

    End Sub

    ''' <summary>
    ''' Same alignment as the alternating variant, but the first half of the indices goes on the
    ''' left and the rest on the right, matching _place_slot_rectangles_normally.
    ''' </summary>
    Protected Sub _place_slot_labels_normally()
        _update()

        Dim _number_of_ways As UInt32 = CUInt(Me._number_of_modules / 2)
        Dim _number_of_modules As UInt32 = Me._number_of_modules
        Dim _insert_box As Box = _insert.BoundingBox
        Dim _left_pt As gPoint = _insert_box.Min
        Dim _right_pt As gPoint = _insert_box.Max
        Dim _minx As Double = _left_pt.x
        Dim _maxx As Double = _right_pt.x
        Dim _slot_rectangle_center As gPoint
        Dim _slotlabel_box As Box
        Dim _deltay As Double
        Dim _deltax As Double
        Dim _insert_pt As gPoint

        For I As Integer = 0 To _number_of_ways - 1
            _slot_rectangle_center = _slot_rectangles(I).BoundingBox.MidPoint

            With _slot_labels(I)
                .Update()
                _slotlabel_box = .BoundingBox
                _insert_pt = _slotlabel_box.MidPoint
                _deltay = _slot_rectangle_center.y - _insert_pt.y
                _deltax = _minx + _slot_label_pad - _slotlabel_box.Min.x
                .InsertionPoint += New gPoint(_deltax, _deltay, 0)
                .Update()
            End With
        Next I

        For I As Integer = _number_of_ways To _number_of_modules - 1
            _slot_rectangle_center = _slot_rectangles(I).BoundingBox.MidPoint

            With _slot_labels(I)
                .Update()
                _slotlabel_box = .BoundingBox
                _insert_pt = _slotlabel_box.MidPoint
                _deltay = _slot_rectangle_center.y - _insert_pt.y
                _deltax = _maxx - _slot_label_pad - _slotlabel_box.Max.x
                .InsertionPoint += New gPoint(_deltax, _deltay, 0)
                .Update()
            End With
        Next I
    End Sub

    Protected Sub _place_slot_labels()
        If _alternating Then
            _place_slot_labels_alternating()
        Else
            _place_slot_labels_normally()
        End If
    End Sub

    ''' <summary>
    ''' Inset of slot labels from the box edges, and the nominal height of one slot-label character.
    ''' </summary>
    Private Const _slot_label_pad As Double = 0.1
    Private Const _slot_label_character_size As Double = 0.2

    ''' <summary>
    ''' Scales the label uniformly by the smaller of the width ratio and the height ratio, so it
    ''' fits both limits; e.g. a 0.8 by 0.1 label with limits 0.4 and 0.2 gets min(0.5, 2) = 0.5 and
    ''' ends up 0.4 by 0.05.
    ''' </summary>
    Protected Sub _scale_label_internal(ByVal _maximum_width As Double, ByVal _maximum_height As Double, ByVal _label As vdMText)
        Dim _scaling_matrix As New Matrix
        Dim _scale_factor As Double

        ' The bounding box is refreshed first, so the ratios use the current text extent.
        _label.Update()

        With _label.BoundingBox
            Dim _width As Double = .Width
            Dim _height As Double = .Height
            _scale_factor = Math.Min(_maximum_width / _width, _maximum_height / _height)
        End With

        _scaling_matrix.ScaleMatrix(_scale_factor, _scale_factor, _scale_factor)
        _label.Transformby(_scaling_matrix)
        _label.Update()
    End Sub
    ''' <summary>
    ''' Fits each slot label into a box one character size high and one character size wide per
    ''' character, e.g. label "12" gets 0.4 by 0.2.
    ''' </summary>
    Protected Sub _scale_slot_labels(ByVal _number As UInt32)
        _update()
        Dim _label As vdMText
        Dim _maximum_width As Double
        Dim _maximum_height As Double

        For I As Integer = 0 To _number - 1
            _label = _slot_labels(I)
            _maximum_width = _slot_label_character_size * _label.TextString.Length
            _maximum_height = _slot_label_character_size
            _scale_label_internal(_maximum_width, _maximum_height, _slot_labels(I))
        Next
    End Sub

    ''' <summary>
    ''' Numbers the slots 1 through the module count, storing the text for slot k at index k - 1,
    ''' then scales and places them; this replaces any earlier _slot_labels array.
    ''' </summary>
    Protected Sub _label_slots_single_ph()
        Dim _label As vdMText
        Dim _number_of_slots As UInt32 = _number_of_modules

        _slot_labels = Array.CreateInstance(GetType(vdMText), _number_of_slots)

        For I As Integer = 1 To _number_of_slots
            _label = New vdMText
            _label.TextString = CStr(I)
            _slot_labels(I - 1) = _label
        Next I

        _scale_slot_labels(_number_of_slots)
        _place_slot_labels()
    End Sub

    ''' <summary>
    ''' Builds the same 1-based numbering as the single-phase version; the phase affects only the
    ''' placement grouping used by _place_slot_labels.
    ''' </summary>
    Protected Sub _label_slots_three_ph()
        Dim _label As vdMText
        Dim _number_of_slots As UInt32 = _number_of_modules

        _slot_labels = Array.CreateInstance(GetType(vdMText), _number_of_slots)

        For I As Integer = 1 To _number_of_slots
            _label = New vdMText
            _label.TextString = CStr(I)
            _slot_labels(I - 1) = _label
        Next I

        _scale_slot_labels(_number_of_slots)
        _place_slot_labels()
    End Sub

    Protected Sub _label_slots()
        If _ph = Phase.L1L2L3 Then
            _label_slots_three_ph()
        Else
            _label_slots_single_ph()
        End If
    End Sub
#End Region

#Region "Modules"
    ''' <summary>
    ''' Fits each way label into a square one sixth of a column wide per character, e.g. with a
    ''' column of 3, label "10" may be up to 1.0 wide and 0.5 high.
    ''' </summary>
    Protected Sub _scale_way_labels()
        _update()

        Dim _way_label As vdMText
        Dim _maximum_width As Double
        Dim _maximum_height As Double
        Dim _column_breadth As Double = _column_section_size() / 3 / 2
        Dim _number_of_ways As UInt32 = _number_of_modules

        If _ph = Phase.L1L2L3 Then
            _number_of_ways = CUInt(_number_of_ways / 3)
        End If

        For I As Integer = 0 To _number_of_ways - 1
            _way_label = _way_labels(I)
            _maximum_width = _column_breadth * _way_label.TextString.Length
            _maximum_height = _column_breadth
            _scale_label_internal(_maximum_width, _maximum_height, _way_label)
        Next I

    End Sub
    ''' <summary>
    ''' Creates way labels numbered from 1 up to the way count, then scales them before placing,
    ''' because placement centers each label by its scaled bounding box.
    ''' </summary>
    Protected Sub _create_way_labels()
        Dim _way_label As vdMText
        Dim _number_of_ways As UInt32 = _number_of_modules

        If _ph = Phase.L1L2L3 Then
            _number_of_ways = CUInt(_number_of_ways / 3)
        End If

        _way_labels = Array.CreateInstance(GetType(vdMText), _number_of_ways)
        ' _slot_labels is replaced again in _label_slots, which _section_panel runs later.
        _slot_labels = Array.CreateInstance(GetType(vdMText), _number_of_ways)

        For I As Integer = 1 To _number_of_ways
            _way_label = New vdMText
            _way_label.TextString = CStr(I)
            _way_labels(I - 1) = _way_label
        Next

        _scale_way_labels()
        _place_way_labels()
    End Sub
#End Region

    ''' <summary>
    ''' Lets each label rectangle scale its own text to fit.
    ''' </summary>
    Protected Sub _scale_phase_labels()
        _update()

        For I As Integer = 0 To _label_rectangles.Length - 1
            _label_rectangles(I)._scale_label()
        Next
    End Sub
    ''' <summary>
    ''' One label rectangle per row, each a row high and a third of a column wide, all carrying the
    ''' panel's phase name; they are then stacked one row apart.
    ''' </summary>
    Protected Sub _single_ph_way_labels_rectangles()
        Dim _label_rectangle As LabelRectangle
        Dim _number_of_ways As UInt32 = CUInt(_number_of_modules / 2)
        Dim _row_breadth As Double = _row_section_size()
        Dim _column_breadth As Double = _column_section_size()
        Dim _height As Double = _row_breadth
        Dim _breadth As Double = _column_breadth / 3
        Dim _box As Box = _insert.BoundingBox
        Dim _max As gPoint = _box.Max
        Dim _min As gPoint = _box.Min
        Dim x_min As Double = _min.x
        Dim y_min As Double = _max.y

        _label_rectangles = Array.CreateInstance(GetType(LabelRectangle), _number_of_ways)

        For I As Integer = 0 To _label_rectangles.Length - 1
            _label_rectangle = New LabelRectangle(_breadth, _height)
            _label_rectangle._apply_label_one(_string_from_phase(_ph))
            _label_rectangles(I) = _label_rectangle
        Next I

        _scale_phase_labels()
        _place_label_rectangles(_height)
    End Sub

    ''' <summary>
    ''' One label rectangle per module pair, filled in triples L1, L2 and L3 and each a third of a
    ''' row high, so that stacking them by their own height fills each row with all three phases;
    ''' e.g. 12 modules give 6 rectangles over 2 rows.
    ''' </summary>
    Protected Sub _three_ph_way_labels_rectangles()
        Dim _number_of_ways As UInt32 = CUInt(_number_of_modules / 2)
        Dim _row_breadth As Double = _row_section_size()
        Dim _column_breadth As Double = _column_section_size()
        Dim _label_rectangle_height As Double = _row_breadth / 3
        Dim _label_rectangle_width As Double = _column_breadth / 3
        Dim _box As Box = _insert.BoundingBox
        Dim _max As gPoint = _box.Max
        Dim _min As gPoint = _box.Min
        Dim x_min As Double = _min.x
        Dim _initial_y As Double = _max.y

        _label_rectangles = Array.CreateInstance(GetType(LabelRectangle), _number_of_ways)

        ' Writing I + 1 and I + 2 assumes that the rectangle count is a multiple of three.
        For I As Integer = 0 To _label_rectangles.Length - 1 Step 3
            Dim _label_rectangle As New LabelRectangle(_label_rectangle_width, _label_rectangle_height)
            _label_rectangle._apply_label_one("L1")
            _label_rectangles(I) = _label_rectangle

            Dim _label_rectangle1 As New LabelRectangle(_label_rectangle_width, _label_rectangle_height)
            _label_rectangle1._apply_label_one("L2")
            _label_rectangles(I + 1) = _label_rectangle1

            Dim _label_rectangle2 As New LabelRectangle(_label_rectangle_width, _label_rectangle_height)
            _label_rectangle2._apply_label_one("L3")
            _label_rectangles(I + 2) = _label_rectangle2
        Next

        _scale_phase_labels()
        _place_label_rectangles(_label_rectangle_height)
    End Sub

    Protected Sub _create_phase_labels()
        If _ph = Phase.L1L2L3 Then
            _three_ph_way_labels_rectangles()
        Else
            _single_ph_way_labels_rectangles()
        End If
    End Sub

#Region "Internals"

    ''' <summary>
    ''' Disarms _prep before sectioning, so later draws reuse the built geometry until a property
    ''' setter rebuilds it.
    ''' </summary>
    Protected Sub _initialization()
        _prep = AddressOf _do_nothing
        _update()
        _section_panel()
    End Sub

#End Region

    ''' <summary>
    ''' Runs any pending initialization first, then adds each non-Nothing piece: row lines, label
    ''' rectangles, slot rectangles, way labels, slot labels and the dividers, and finally the base
    ''' figure's own entities.
    ''' </summary>
    Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
        _prep.Invoke()

        ' Every array is checked for Nothing, and so is each element, since a deserialized figure
        ' has no way or slot labels and the last row line is never set.
        If _ways_sections IsNot Nothing Then
            For Each _section As PolyLine In _ways_sections
                If _section IsNot Nothing Then
                    _add_figure_to_entities(entities, _section)
                End If
            Next

        End If

        If _label_rectangles IsNot Nothing Then
            For Each _rectangle As VDFTypes.Rectangle In _label_rectangles
                If _rectangle IsNot Nothing Then
                    _add_figure_to_entities(entities, _rectangle)
                End If
            Next
        End If

        If _slot_rectangles IsNot Nothing Then
            For Each _rectangle As VDFTypes.Rectangle In _slot_rectangles
                If _rectangle IsNot Nothing Then
                    _add_figure_to_entities(entities, _rectangle)
                End If
            Next
        End If

        If _way_labels IsNot Nothing Then
            For Each _label As vdMText In _way_labels
                If _label IsNot Nothing Then
                    _add_figure_to_entities(entities, _label)
                End If
            Next
        End If

        If _slot_labels IsNot Nothing Then
            For Each _slotlabel As vdMText In _slot_labels
                If _slotlabel IsNot Nothing Then
                    _add_figure_to_entities(entities, _slotlabel)
                End If
            Next
        End If

        If _left_divider IsNot Nothing Then _add_figure_to_entities(entities, _left_divider)
        If _right_divider IsNot Nothing Then _add_figure_to_entities(entities, _right_divider)

        MyBase.FillShapeEntities(entities)
    End Sub

    ''' <summary>
    ''' Empty override, so this figure shows no grips of its own.
    ''' </summary>
    Public Overrides Sub _show_grips()

    End Sub

    ''' <summary>
    ''' Empty override, matching _show_grips.
    ''' </summary>
    Public Overrides Sub _hide_grips()

    End Sub
End Class
