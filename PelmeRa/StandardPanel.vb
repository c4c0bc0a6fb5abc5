' Models a panel divided into slots that hold StandardOccupant figures. Each occupant spans
' _slots_required consecutive slots, and the same reference is repeated in each of them. A drop
' point becomes a slot index by projecting it onto the panel's step direction. If that span is
' taken, _clear_slot shifts neighbouring occupants up and/or down into free slots and records
' every move in a ShiftInformation object. _place_occupant_tentatively first undoes earlier shifts
' through _replace_occupants and then shows a gray clone, while _place_occupant_finally marks the
' slots, refreshes each occupant's _slot and drops the record so the moves stay.
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports Wintellect.PowerCollections

''' <summary>
''' Slots are counted from the panel's starting point along its step direction. _spares flags slots
''' that the first-available searches skip, and _labels holds one number label per slot.
''' </summary>
<Serializable>
Public Class StandardPanel
    Inherits PanelBase
    Implements PresentationPanel
    Implements Runtime.Serialization.ISerializable
    ''' <summary>
    ''' Default size: 12 modules of width 1 give 12 slots, because _standard_length multiplies the
    ''' two.
    ''' </summary>
    Public Const __standard_number_of_modules As UInt32 = 12
    Public Const __standard_module_width As UInt32 = 1
    ''' <summary>
    ''' The constant has no type, so it is a Double; _standard_height hands it back as the Integer
    ''' 3.
    ''' </summary>
    Public Const __standard_panel_height = 3.0

    ''' <summary>
    ''' A multi-slot occupant appears in every slot of its span. Loops that walk occupants therefore
    ''' skip ahead by _slots_required - 1 after the first hit. The array's length is the slot count
    ''' used by every search.
    ''' </summary>
    Public _slots() As StandardOccupant
    ''' <summary>
    ''' Runs parallel to _slots. A True entry is skipped by the first-available searches, but drop
    ''' placement looks only at _slots.
    ''' </summary>
    Public _spares() As Boolean
    Protected _number_of_modules As UInt32
    ''' <summary>
    ''' Filled while a clearing operation's shifts are pending; Nothing means there is no recorded
    ''' shift to undo.
    ''' </summary>
    Protected _shift_information As ShiftInformation
    Protected _labels() As vdMText
    ''' <summary>
    ''' One-shot hook run from FillShapeEntities. _defaults points it at _preparations, which resets
    ''' it to _do_nothing before scaling and labelling, so that work happens on the first fill only.
    ''' The copy and deserialization constructors do not call _defaults and keep _do_nothing.
    ''' </summary>
    Protected Shadows _prep As Shape._preparation = AddressOf _do_nothing
    Protected _reversed_direction As Boolean

    ''' <summary>
    ''' Undo record for one clearing operation, indexed by slot. An entry in _upward_shifted_indexes
    ''' or _downward_shifted_indexes is the shift distance for the occupied run starting there, and
    ''' _shifted_top or _shifted_bottom holds where that run's move ended.
    ''' </summary>
    Public Class ShiftInformation
        Public _upward_shifted_indexes() As Object
        Public _downward_shifted_indexes() As Object
        Public _shifted_top() As Object
        Public _shifted_bottom() As Object
        ''' <summary>
        ''' Each entry is {occupant, slots counted, index just past its span, first index}, as added
        ''' by _collect_slots_moving_downward.
        ''' </summary>
        Public _slots_required_below As New List(Of Array)
        Public _slots_available_below As UInt32
        Public _occupants_covered As List(Of Array)
        ''' <summary>
        ''' Slot the clearing started from; _replace_occupants_covered counts down from it.
        ''' </summary>
        Public _original_slot_index As UInt32
        ''' <summary>
        ''' The arrays hold Object, so an unset entry stays Nothing and can be told apart from a
        ''' recorded value.
        ''' </summary>
        Public Sub New(_length As UInt32, _slot As UInt32)
            _upward_shifted_indexes = Array.CreateInstance(GetType(Object), _length)
            _downward_shifted_indexes = Array.CreateInstance(GetType(Object), _length)
            _shifted_top = Array.CreateInstance(GetType(Object), _length)
            _shifted_bottom = Array.CreateInstance(GetType(Object), _length)
            _original_slot_index = _slot
        End Sub
    End Class

    ''' <summary>
    ''' Labels depend on the slot count, so they are rebuilt after every elongation.
    ''' </summary>
    Protected Overrides Sub _elongation_post_op()
        Me._apply_labels()
    End Sub

    ''' <summary>
    ''' Moves each occupant once: after the first slot of a span the index jumps past the rest of
    ''' it. A 3-slot occupant at slot 4 is moved at 4, and the loop resumes at 7.
    ''' </summary>
    Protected Sub _move_occupants(_displacement As gPoint)
        Dim _occ As StandardOccupant

        For _i = 0 To _slots.Length - 1
            _occ = _slots(_i)
            If _occ IsNot Nothing Then
                _occ.Origin += _displacement
                _occ.Update()
                _i += _occ._slots_required - 1
            End If
        Next _i

    End Sub

    Public Overrides Property Origin As gPoint
        Get
            Return MyBase.Origin
        End Get
        Set(value As gPoint)
            ' While deserializing, occupants already carry their stored positions, so only the
            ' panel origin changes.
            If Not _deserializing Then
                ' The delta is taken against the old base origin, so it must be computed before
                ' the base origin is overwritten.
                _move_occupants(value - MyBase.Origin)
            End If
            MyBase.Origin = value
        End Set
    End Property
    ''' <summary>
    ''' Reads the count written by _serialize_labels, then each label from its own byte-array key. A
    ''' count of 0 leaves an empty array.
    ''' </summary>
    Protected Sub _deserialize_labels(info As System.Runtime.Serialization.SerializationInfo)
        Dim _len As Object = info.GetValue("_labels_length", GetType(Integer))

        ReDim Preserve _labels(_len - 1)
        For _i As Integer = 0 To _len - 1
            _labels(_i) = _deserialize(Of vdMText)(info.GetValue("_label" + _i.ToString, GetType(Byte())))
        Next
    End Sub
    ''' <summary>
    ''' Serializes only figure labels. The panel labels return to default.
    ''' </summary>
    Protected Sub _serialize_labels(info As System.Runtime.Serialization.SerializationInfo)
        ' The count key lets _deserialize_labels size the array before it reads the per-index
        ' keys.
        info.AddValue("_labels_length", _labels.Length)
        For _i = 0 To _labels.Length - 1
            info.AddValue("_label" + _i.ToString, _serialize(Of vdMText)(_labels(_i)))
        Next
    End Sub

    ''' <summary>
    ''' Base data is written first; the keys here must match those read back by the deserializing
    ''' constructor.
    ''' </summary>
    Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)
        info.AddValue("_slots", _slots)
        info.AddValue("_spares", _spares)
        info.AddValue("_number_of_modules", Me._number_of_modules)
        info.AddValue("_reversed_direction", Me._reversed_direction)
        _serialize_labels(info)
    End Sub

    ''' <summary>
    ''' Restores the fields under the same keys that GetObjectData writes, then the labels.
    ''' </summary>
    Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        MyBase.new(info, context)
        Me._slots = info.GetValue("_slots", GetType(StandardOccupant()))
        Me._spares = info.GetValue("_spares", GetType(Boolean()))
        Me._number_of_modules = info.GetValue("_number_of_modules", GetType(UInt32))
        Me._reversed_direction = info.GetValue("_reversed_direction", GetType(Boolean))
        _deserialize_labels(info)
    End Sub

    ''' <summary>
    ''' _defaults must run before _initialization, because the arrays and labels are sized from
    ''' _number_of_modules.
    ''' </summary>
    Public Sub New()
        MyBase.New("_standard_panel")
        _defaults()
        _initialization()
    End Sub

    Public Sub New(kind As String)
        MyBase.new(kind)
        _defaults()
        _initialization()
    End Sub

    ''' <summary>
    ''' Calls neither _defaults nor _initialization; only the base constructor receives the source
    ''' panel.
    ''' </summary>
    Public Sub New(_cp As StandardPanel)
        MyBase.New(_cp)
    End Sub

    ''' <summary>
    ''' The module count is assigned after _defaults, which would otherwise overwrite it with 12. It
    ''' is assigned before _initialization, which sizes the slot arrays from it.
    ''' </summary>
    Public Sub New(_number_of_modules As UInt32, _reversed_direction As Boolean)
        MyBase.new("_standard_panel")
        _defaults()

        Me._number_of_modules = _number_of_modules
        Me._reversed_direction = _reversed_direction
        _initialization()
    End Sub
    ''' <summary>
    ''' Same ordering as the constructor above, with a caller-chosen kind.
    ''' </summary>
    Public Sub New(kind As String, _number_of_modules As UInt32, _reversed_direction As Boolean)
        MyBase.new(kind)
        _defaults()

        Me._number_of_modules = _number_of_modules
        Me._reversed_direction = _reversed_direction
        _initialization()
    End Sub

    ''' <summary>
    ''' Deep-copies each label with Clone. Where the source entry is Nothing, the entry already at
    ''' that index stays, because ReDim Preserve keeps old contents.
    ''' </summary>
    Protected Sub _mirror_labels(_cp As StandardPanel)
        Dim _src As vdMText() = _cp._labels
        ReDim Preserve _labels(_src.Length - 1)
        For _i = 0 To _labels.Length - 1
            If _src(_i) IsNot Nothing Then _labels(_i) = _src(_i).Clone(Nothing)
        Next
    End Sub
    ''' <summary>
    ''' Array.Clone copies the slot array shallowly, so both panels then reference the same occupant
    ''' objects.
    ''' </summary>
    Overrides Sub _mirror(_cp As Shape)
        MyBase._mirror(_cp)
        Dim _shp As StandardPanel = _cp
        Me._slots = _shp._slots.Clone()
        Me._spares = _shp._spares.Clone()
        Me._number_of_modules = _shp._number_of_modules
        Me._reversed_direction = _shp._reversed_direction
        _mirror_labels(_cp)
    End Sub

    ''' <summary>
    ''' Builds the copy through the copy constructor, which passes this panel to the base.
    ''' </summary>
    Overrides Function _clone() As Object
        Return New StandardPanel(Me)
    End Function

    ''' <summary>
    ''' With width 1 this equals the module count, 12 by default. It also sets the label count and
    ''' _bare_minimum.
    ''' </summary>
    Protected Overrides Function _standard_length() As Integer
        Return __standard_module_width * Me._number_of_modules
    End Function

    Protected Overrides Function _standard_height() As Integer
        Return __standard_panel_height
    End Function

    ''' <summary>
    ''' One entry per slot, all Nothing until _apply_labels fills them.
    ''' </summary>
    Protected Sub _default_labels()
        Me._labels = Array.CreateInstance(GetType(vdMText), _standard_length())
    End Sub

    Protected Sub _defaults()
        Me._number_of_modules = __standard_number_of_modules
        _prep = AddressOf _preparations
    End Sub

    ''' <summary>
    ''' Both arrays start empty: every slot Nothing and no spares.
    ''' </summary>
    Protected Sub _initialize_arrays(_length As UInt32)
        Me._slots = Array.CreateInstance(GetType(StandardOccupant), _length)
        Me._spares = Array.CreateInstance(GetType(Boolean), _length)
    End Sub

    ''' <summary>
    ''' Sizes the slot, spare and label arrays from _standard_length, then applies the overridable
    ''' standard transform, which ends in _update.
    ''' </summary>
    Protected Sub _initialization()
        _initialize_arrays(_standard_length)
        _default_labels()
        _standard_transform()
    End Sub

    ''' <summary>
    ''' Identity here; derived panels override it to orient the panel at construction.
    ''' </summary>
    Protected Overridable Function _standard_transform_matrix() As Matrix
        Return Matrix.Identity
    End Function

    Protected Overridable Sub _standard_transform()
        MyBase.Transformby(_standard_transform_matrix)
        _update()
    End Sub
    ''' <summary>
    ''' Untyped function that returns the slot count as Object.
    ''' </summary>
    Function _panel_size()
        Return Me._slots.Count
    End Function

    ''' <summary>
    ''' Slot 0 begins at the box minimum; overrides can start from another corner.
    ''' </summary>
    Protected Overridable Function _starting_point(_box As Box) As gPoint
        Return _box.Min
    End Function

    ''' <summary>
    ''' Turns an offset along the step axis into the first slot of a span centred on it. Even spans
    ''' round the fractional index (CInt, banker's rounding) and subtract half the span: 5.4 with 2
    ''' slots gives 5 - 1 = 4, covering 4-5. Odd spans floor and subtract floor(n/2): 5.4 with 3
    ''' slots gives 5 - 1 = 4, covering 4-6. Math.Min keeps results at 0 or above, also for negative
    ''' offsets. Overruns past the end are left to _open_slot and _clear_slot.
    ''' </summary>
    Protected Function _slots_from_offset(_ff As Double, _slots_required As UInt32) As UInt32
        Dim _slots_index_value As Double = _ff / _step_size()
        Dim _index_value As UInt32
        If _slots_required Mod 2 = 0 Then
            ' even number of slots required
            Dim _index_value_dbl As Integer = _slots_index_value

            _index_value_dbl -= Math.Min(_index_value_dbl, _slots_required / 2)
            _index_value = _index_value_dbl
        Else
            ' odd number of slots required
            Dim _index_value_dbl As Double = Math.Floor(_slots_index_value)
            _index_value = _index_value_dbl - Math.Min(_index_value_dbl, Math.Floor(_slots_required / 2))
        End If
        Return _index_value
    End Function
    ''' <summary>
    ''' Multiplying the offset by _step_dimension component by component and summing is a dot
    ''' product, so only the part of the offset along the step direction counts.
    ''' </summary>
    Protected Function _nearest_slot_from_point_internal(_pt As gPoint, _box As Box, _slots_required As UInt32) As Integer
        Dim _sp As gPoint = _starting_point(_box)
        Dim _npt As gPoint = _pt - _sp
        Dim _nptx = _npt.x
        Dim _nptx_scaled = _nptx * (_step_dimension).x
        _npt.x = _nptx_scaled

        Dim _npty = _npt.y
        Dim _npty_scaled = _npty * (_step_dimension.y)
        _npt.y = _npty_scaled

        Dim _summation As Double = _npt.x + _npt.y
        Return _slots_from_offset(_summation, _slots_required)
    End Function
    ''' <summary>
    ''' Returns -1 for points outside the panel's box in world coordinates, which every caller
    ''' treats as "no slot".
    ''' </summary>
    Protected Function _nearest_slot_from_point(_pt As gPoint, _slots_required As UInt32) As Integer
        Dim _bx As New Box(Me._insert.BoundingBox)
        _bx.TransformBy(ECSMatrix)
        If _bx.PointInBox(_pt) = False Then
            Return -1
        End If
        Return _nearest_slot_from_point_internal(_pt, _bx, _slots_required)

    End Function
    ''' <summary>
    ''' The occupant's bounding-box centre is the drop point, which matches the centred placement
    ''' done by _push_placement_by_slots.
    ''' </summary>
    Protected Function _find_slot(_occupant As StandardOccupant) As Integer
        Dim _occ_bx As Box = _occupant.BoundingBox
        Return _nearest_slot_from_point(_occ_bx.MidPoint, _occupant._slots_required)
    End Function
    ''' <summary>
    ''' Centres the occupant across the panel by taking the y of the insert box centre; panels with
    ''' another direction override this.
    ''' </summary>
    Protected Overridable Sub _adjust_placement(ByRef _gp As gPoint)
        _gp.y = _insert.BoundingBox.MidPoint.y
    End Sub
    ''' <summary>
    ''' Moves the start point to the centre of the span: one slot's vector times the start slot,
    ''' plus half the span. With unit steps along x, slot 4 and 3 slots add 4 + 1.5, the middle of
    ''' slots 4-6.
    ''' </summary>
    Protected Sub _push_placement_by_slots(ByRef _gp As gPoint, _slot As UInt32, _slots_required As UInt32)
        Dim _dim As gPoint = _step_dimension() * _step_size()
        Dim _sr As Double = _slots_required / 2
        _gp += _dim * _slot
        _gp += _dim * _sr
        _adjust_placement(_gp)
    End Sub
    Protected Overridable Sub _correct_orientation_for_placement(_occupant As StandardOccupant)
    End Sub

    ''' <summary>
    ''' Transformation matrix for placing. The placement should
    ''' follow the outer ecs matrix without addressing the internal
    ''' effects of the outer matrix, i.e. inverse effects of steps.
    ''' </summary>
    Protected Overridable Function _obtain_outer_ecs() As Matrix
        Return ECSMatrix
    End Function
    ''' <summary>
    ''' Only moves the figure and never writes _slots, so callers mark or shift the slot entries
    ''' themselves. The target is computed in panel space and mapped to world space with
    ''' _obtain_outer_ecs. The occupant is then translated so the midpoint of its BoxForPlacement
    ''' lands on it.
    ''' </summary>
    Overridable Sub _place_occupant(_occupant As StandardOccupant, _slot As UInt32)
        Dim _offset As gPoint = _step_dimension()
        Dim _pt As gPoint
        Dim _occ As New gPoint
        Me._update()
        _insert.Update()
        _occupant.Update()

        _correct_orientation_for_placement(_occupant)

        _pt = _starting_point(Me._insert.BoundingBox)
        _push_placement_by_slots(_pt, _slot, _occupant._slots_required)

        Me._obtain_outer_ecs().TransformPt(_pt, _occ)
        Dim _occ_bx As Box = _occupant.BoxForPlacement()
        Dim _dist As gPoint = _occ - _occ_bx.MidPoint
        _occupant.Origin += _dist
        _occupant.Update()
    End Sub
    ''' <summary>
    ''' Checks availability of slots with respect to the required 
    ''' number of slots.
    ''' </summary>
    ''' <param name="_slot_index">starting slot_index</param>
    ''' <param name="_slots_required">required number of slots</param>
    ''' <returns>True or False</returns>
    ''' <remarks>Example: If the occupant needs 3 slots to occupy it
    ''' and the slot index is 3, this routine checks for the 
    ''' availability of slot_indexes 3-5 only.</remarks>
    Protected Function _open_slot(_slot_index As UInt32, _slots_required As UInt32) As Boolean
        ' Rejects spans that run past the last slot before any slot is read, so the loop below
        ' stays in range.
        If _slot_index + _slots_required - 1 >= _slots.Length Then
            Return False
        End If
        For _i As Integer = 0 To _slots_required - 1 Step 1
            Dim _sl As UInt32 = _i + _slot_index
            If _slots(_sl) IsNot Nothing Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' Undoes _push_occupants_up. For each recorded run starting at i with shift s, entries are
    ''' copied back from j + s to j up to the recorded top. Each occupant is re-placed once, at the
    ''' lowest index where it turns up.
    ''' </summary>
    Protected Sub _replace_upward_shifted_occupants()
        Dim _end_index_value As UInt32
        Dim _occ As StandardOccupant
        Dim _replaced As New [Set](Of StandardOccupant)
        Dim _begin_index_value As Object
        For _i = 0 To _shift_information._upward_shifted_indexes.Length - 1
            _begin_index_value = _shift_information._upward_shifted_indexes(_i)
            If _begin_index_value IsNot Nothing Then
                _end_index_value = _shift_information._shifted_top(_i)
                For _j As Integer = _i To _end_index_value - _begin_index_value
                    Dim _slot_index As UInt32 = _j + _begin_index_value
                    _slots(_j) = _slots(_slot_index)
                    _slots(_slot_index) = Nothing
                    _occ = _slots(_j)
                    If _occ IsNot Nothing Then
                        If _replaced.Contains(_occ) = False Then
                            _place_occupant(_occ, _j)
                            _replaced.Add(_occ)
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Undoes _push_occupants_down_internal, walking runs from the top. Entries are copied back
    ''' from j - s to j, down to bottom + s. Each occupant is re-placed from its highest slot minus
    ''' its span, which is its first slot.
    ''' </summary>
    Protected Sub _replace_downward_shifted_occupants()
        Dim _begin_index_value As UInt32
        Dim _replaced As New [Set](Of StandardOccupant)
        Dim _occ As StandardOccupant
        Dim _sl As UInt32
        Dim _slidx As UInt32
        Dim _end_index_value As Object
        For _i = _shift_information._downward_shifted_indexes.Length - 1 To 0 Step -1
            _end_index_value = _shift_information._downward_shifted_indexes(_i)
            If _end_index_value IsNot Nothing Then
                _begin_index_value = _shift_information._shifted_bottom(_i)
                For _j As Integer = _i To _begin_index_value + _end_index_value Step -1
                    _sl = _j - _end_index_value
                    _slots(_j) = _slots(_sl)
                    _slots(_sl) = Nothing
                    _occ = _slots(_j)
                    If _occ IsNot Nothing Then
                        If _replaced.Contains(_occ) = False Then
                            _slidx = _j - (_occ._slots_required - 1)
                            _place_occupant(_occ, _slidx)
                            _replaced.Add(_occ)
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Re-places every occupant at its current first slot, skipping the rest of each span.
    ''' </summary>
    Protected Sub _replace_occupants_to_slots()
        Dim _occ As StandardOccupant
        For _i = 0 To _slots.Length - 1
            _occ = _slots(_i)
            If _occ IsNot Nothing Then
                _place_occupant(_occ, _i)
                _i += _occ._slots_required - 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves covered occupants back in reverse order. Each one frees the slots below the original
    ''' slot index, stepping further down by its span, and is written back to its recorded first
    ''' index (entry 3).
    ''' </summary>
    Protected Sub _replace_occupants_covered()
        Dim _tr As UInt32
        Dim _occupant_data As Array
        Dim _slots_required As UInt32
        Dim _occupants_covered = _shift_information._occupants_covered
        For _i = _occupants_covered.Count - 1 To 0 Step -1
            _occupant_data = _occupants_covered(_i)
            _slots_required = _occupant_data(0)._slots_required
            _tr += _slots_required
            For _idx As Integer = 0 To _slots_required - 1
                _slots(_shift_information._original_slot_index - _tr + _idx) = Nothing
                _slots(_occupant_data(3) + _idx) = _occupant_data(0)
            Next
            _place_occupant(_occupant_data(0), _occupant_data(3))
        Next
    End Sub
    ''' <summary>
    ''' Undo order is up, then covered, then down. The record is dropped afterwards, so a second
    ''' call does nothing.
    ''' </summary>
    Protected Sub _replace_occupants()
        If _shift_information IsNot Nothing Then
            If _shift_information._upward_shifted_indexes IsNot Nothing Then
                _replace_upward_shifted_occupants()
            End If
            If _shift_information._occupants_covered IsNot Nothing Then
                _replace_occupants_covered()
            End If
            If _shift_information._downward_shifted_indexes IsNot Nothing Then
                _replace_downward_shifted_occupants()
            End If
            _clear_shift_information()
        End If
    End Sub
    ''' <summary>
    ''' Returns the first empty slot above the start plus required - 1. If every slot above is
    ''' taken, the function ends without Return and yields 0.
    ''' </summary>
    Protected Function _find_top(_starting_index As UInt32, _required_slots As UInt32) As UInt32
        For _i As Integer = _starting_index + 1 To _slots.Length - 1
            If _slots(_i) Is Nothing Then
                Return _i + _required_slots - 1
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the first empty slot below the start minus required - 1, the lowest index the
    ''' shifted run reaches. With slot 2 empty below start 4 and 1 slot required, it returns 2.
    ''' </summary>
    Protected Function _find_bottom(_starting_index As UInt32, _required_slots As UInt32) As UInt32
        For _i As Integer = _starting_index - 1 To 0 Step -1
            If _slots(_i) Is Nothing Then
                Return _i - (_required_slots - 1)
            End If
        Next
    End Function
    ''' <summary>
    ''' For each recorded run with shift s at index i, slots from the bottom found by _find_bottom
    ''' up to i - s take the entry s slots above. [A, B, empty, C, D] with shift 1 at 4 gives bottom
    ''' 2 and becomes [A, B, C, D, empty]. Each moved occupant is re-placed once, from its lowest
    ''' slot.
    ''' </summary>
    Protected Sub _push_occupants_down_internal()
        Dim _shift_index As Object
        Dim _new_index As UInt32
        Dim _begin_index_value As UInt32
        Dim _total_slots_available As UInt32
        Dim _replaced As New [Set](Of StandardOccupant)
        _shift_information._shifted_top = Array.CreateInstance(GetType(Object), _slots.Length)
        For _i = 1 To _slots.Length - 1
            _shift_index = _shift_information._downward_shifted_indexes(_i)
            If _shift_index IsNot Nothing Then
                _total_slots_available = _i
                _new_index = _find_bottom(_total_slots_available, _shift_index)
                _shift_information._shifted_bottom(_i) = _new_index
                For _j As Integer = _new_index To _total_slots_available - _shift_index
                    _begin_index_value = _j + _shift_index
                    _slots(_j) = _slots(_begin_index_value)
                    _slots(_begin_index_value) = Nothing
                    If _slots(_j) IsNot Nothing Then
                        If _replaced.Contains(_slots(_j)) = False Then
                            _place_occupant(_slots(_j), _j)
                            _replaced.Add(_slots(_j))
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Both parameters are ignored; the work uses the indexes already recorded in
    ''' _shift_information.
    ''' </summary>
    Protected Sub _push_occupants_down(_shift_index As UInt32, _occupants_covered As List(Of Array))
        _push_occupants_down_internal()
    End Sub


    ''' <summary>
    ''' Mirror of the downward push. Runs are processed from the top, so higher runs move first, and
    ''' the last slot is never a run start. Each occupant is placed from its top slot minus its
    ''' span.
    ''' </summary>
    Protected Sub _push_occupants_up()
        Dim _shift_index As Object
        Dim _begin_index_value As UInt32
        Dim _slot_index As UInt32
        Dim _new_index As UInt32
        Dim _replaced As New [Set](Of StandardOccupant)
        _shift_information._shifted_top = Array.CreateInstance(GetType(Object), _slots.Length)
        For _i = _slots.Length - 2 To 0 Step -1
            _shift_index = _shift_information._upward_shifted_indexes(_i)
            If _shift_index IsNot Nothing Then
                _begin_index_value = _i
                _new_index = _find_top(_begin_index_value, _shift_index)
                _shift_information._shifted_top(_i) = _new_index
                For _j As Integer = _new_index To _begin_index_value + _shift_index Step -1
                    _slot_index = _j - _shift_index
                    _slots(_j) = _slots(_slot_index)
                    _slots(_slot_index) = Nothing
                    If _slots(_j) IsNot Nothing Then
                        If _replaced.Contains(_slots(_j)) = False Then
                            Dim _slotindex As UInt32 = _j - (_slots(_j)._slots_required - 1)
                            _place_occupant(_slots(_j), _slotindex)
                            _replaced.Add(_slots(_j))
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Scans the requested span in slot order. Returns the last occupied slot whose occupant's
    ''' centre has a smaller x than the incoming occupant's centre, stopping at the first occupied
    ''' slot that does not. -1 means the first occupant met is not to its left, or the span is
    ''' empty. The caller has already checked that the span fits.
    ''' </summary>
    Protected Function _downward_index(_slot_index As UInt32, _occupant As StandardOccupant) As Integer
        Dim _slots_required_by_occupant As Integer = _occupant._slots_required

        Dim _midpoint As gPoint = _occupant.BoundingBox.MidPoint()
        Dim _occ As StandardOccupant
        Dim _ff As Integer = -1
        For _i As Integer = _slot_index To _slot_index + _slots_required_by_occupant - 1
            _occ = Me._slots(_i)
            If _occ IsNot Nothing Then
                If _occ.BoundingBox.MidPoint.x < _midpoint.x Then
                    _ff = _i
                    Continue For
                End If
                Return _ff
            End If
        Next
        Return _ff
    End Function


    ''' <summary>
    ''' Walks down from _slot_index, counting empty slots against _remaining, which is consumed by
    ''' reference. The top slot of each occupied run records the number of empties still needed as
    ''' its shift. For [A, B, empty, C, D] from 4 with 1 needed, it records shift 1 at index 4 and
    ''' stops at 2.
    ''' </summary>
    Protected Sub _collect_downward_shifted_indexes(_slot_index As UInt32, ByRef _last_index As UInt32, ByRef _remaining As UInt32)
        Dim _first As Boolean = True
        _shift_information._downward_shifted_indexes = Array.CreateInstance(GetType(Object), _slots.Length)

        For _i As Integer = _slot_index To 0 Step -1
            If _slots(_i) Is Nothing Then
                _first = True
                _remaining -= 1
                If _remaining = 0 Then Exit For
            Else
                _last_index = _i - _remaining
                If _first Then
                    _first = False
                    _shift_information._downward_shifted_indexes(_i) = _remaining
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as the downward collection but walking up, recording the shift at the lowest slot of
    ''' each occupied run.
    ''' </summary>
    Protected Sub _collect_upward_shifted_indexes(_slot_index As UInt32, ByRef _last_index As UInt32, ByRef _remaining As UInt32)
        Dim _first As Boolean = True
        _shift_information._upward_shifted_indexes = Array.CreateInstance(GetType(Object), _slots.Length)
        For _i As Integer = _slot_index To _slots.Length - 1
            If _slots(_i) Is Nothing Then
                _first = True
                _remaining -= 1
                If _remaining = 0 Then Exit For
            Else
                _last_index = _i + _remaining
                If _first Then
                    _first = False
                    _shift_information._upward_shifted_indexes(_i) = _remaining
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Records each occupant between _slot_index and the traversal index, in slot order, and adds
    ''' their slot counts to _total_slots_required. The occupant at _slot_index counts only its
    ''' slots inside that range, since it may start lower. The function has no Return, so its value
    ''' is Nothing.
    ''' </summary>
    Protected Function _collect_slots_moving_downward(_slot_index As UInt32, _index_moving_downward As UInt32, ByRef _total_slots_required As UInt32) As Object
        Dim _slots_required_for_this As UInt32

        Dim _occ As StandardOccupant
        For _i As Integer = _slot_index To _index_moving_downward
            _occ = _slots(_i)
            If _occ Is Nothing = False Then
                If _i <> _slot_index Then
                    _slots_required_for_this = _occ._slots_required
                Else
                    _slots_required_for_this = 0
                    For _j As Integer = _i To _index_moving_downward
                        Dim _occ1 As StandardOccupant = _slots(_j)
                        If _occ IsNot _occ1 Then Exit For
                        _slots_required_for_this += 1
                    Next
                End If
                _shift_information._slots_required_below.Add(New Object() {_occ, _slots_required_for_this, _i + _slots_required_for_this, _i})
                _total_slots_required += _slots_required_for_this
                _i += _slots_required_for_this - 1
            End If
        Next
    End Function
    ''' <summary>
    ''' Counts all empty slots below, contiguous or not; spares are not considered.
    ''' </summary>
    Function _number_of_slots_available_below(_slot_index As UInt32) As UInt32
        Dim _available_slots As UInt32
        For _i As Integer = _slot_index - 1 To 0 Step -1
            If _slots(_i) Is Nothing Then
                _available_slots += 1
            End If
        Next
        Return _available_slots
    End Function
    ''' <summary>
    ''' Counts empty slots above the requested span, starting at _slot_index + _slots_required.
    ''' </summary>
    Function _number_of_slots_available_above(_slot_index As UInt32, _slots_required As UInt32) As UInt32
        Dim _available_slots As UInt32
        For _i As Integer = _slot_index + _slots_required To _slots.Length - 1
            If _slots(_i) Is Nothing Then
                _available_slots += 1
            End If
        Next
        Return _available_slots
    End Function

    ''' <summary>
    ''' Takes occupants in slot order while the running total of their slots fits the space below.
    ''' The total keeps growing past a rejected entry, so only a prefix is taken: counts 2, 1, 3
    ''' with 3 free give the first two entries and 3 slots moved.
    ''' </summary>
    Protected Function _occupants_covered_by_downward_movement(_number_of_slots_available_for_movement_downward As UInt32,
                                                              ByRef _actual_slots_moved_downward As UInt32) As List(Of Array)
        Dim ret As New List(Of Array)
        Dim _required_slots_covered As UInt32 = 0
        Dim _required_slots_covered_tentatively As UInt32 = 0
        For Each _data As Array In _shift_information._slots_required_below

            _required_slots_covered += _data(1)
            If _required_slots_covered <= _number_of_slots_available_for_movement_downward Then
                ret.Add(_data)
                _required_slots_covered_tentatively = _required_slots_covered
            End If
        Next
        _actual_slots_moved_downward = _required_slots_covered_tentatively
        Return ret
    End Function
    ''' <summary>
    ''' Tries to free the span by pushing occupants up only. The localization widens the span down
    ''' to the start of the occupant at _slot_index, changing _slot_index by reference, and counts
    ''' occupied slots in it. The push runs only if that count fits in the empty slots above the
    ''' original span.
    ''' </summary>
    Protected Function _clear_slot_without_downward_movement(_slot_index As UInt32, _slots_required As UInt32) As Boolean
        Dim _actual_slot_index As UInt32 = _slot_index
        Dim _remaining_available_slots_above_required_by_occupant As UInt32
        Dim _last_slot As UInt32
        Dim _actual_slots_required As UInt32
        _actual_slots_required = _slot_localization_for_upward_movement(_slot_index, _slots_required, _remaining_available_slots_above_required_by_occupant)
        If _remaining_available_slots_above_required_by_occupant <= _number_of_slots_available_above(_actual_slot_index, _slots_required) Then
            _collect_upward_shifted_indexes(_slot_index, _last_slot, _actual_slots_required)
            _push_occupants_up()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Tries to free the span by pushing occupants down only. It uses the span widened up to the
    ''' end of the occupant at its top slot. The push runs only if the occupied slots in it fit in
    ''' the empty slots below the original start.
    ''' </summary>
    Protected Function _clear_slot_without_upward_movement(_slot_index As UInt32, _slots_required As UInt32) As Boolean
        Dim _actual_slot_index As UInt32 = _slot_index
        Dim _actual_slots_required As UInt32
        Dim _remaining_available_slots_below_required_by_occupant As UInt32
        _actual_slots_required = _slot_localization_for_downward_movement(_slot_index,
                                                                          _slots_required,
                                                                          _remaining_available_slots_below_required_by_occupant)
        Dim _last_slot As UInt32

        If _remaining_available_slots_below_required_by_occupant <= Me._number_of_slots_available_below(_actual_slot_index) Then
            _collect_downward_shifted_indexes(_slot_index,
                                              _last_slot,
                                              _actual_slots_required)
            Me._push_occupants_down_internal()
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Adds the full span of each occupant from the traversal index to the end of the requested
    ''' span, skipping past each span so none is counted twice.
    ''' </summary>
    Protected Function _find_number_of_slots_required_above(_index_traversal As Integer, _slot_index As UInt32, _slots_required As UInt32) As UInt32
        Dim _slots_available_above As UInt32
        Dim _slots_required_by_occupant As UInt32

        For _u As Integer = _index_traversal To _slot_index + _slots_required - 1
            Dim _occ As StandardOccupant = _slots(_u)
            If _occ IsNot Nothing Then
                _slots_required_by_occupant = _occ._slots_required
                _slots_available_above += _slots_required_by_occupant
                _u += _slots_required_by_occupant - 1
            End If
        Next
        Return _slots_available_above
    End Function
    ''' <summary>
    ''' Frees a span for _occupant, choosing directions from where existing occupants sit relative
    ''' to its centre. If the first occupant in the span is not to its left, it pushes up and falls
    ''' back to pushing down. Otherwise the left-lying occupants move down as far as space allows,
    ''' and the rest must fit above. If nothing can move down it pushes up only, and if the rest
    ''' does not fit above it pushes down only. Failure drops the shift record; success keeps it for
    ''' _replace_occupants.
    ''' </summary>
    Protected Function _clear_slot(_slot_index As UInt32, _occupant As StandardOccupant) As Boolean
        Dim _slots_required As UInt32 = _occupant._slots_required

        ' Spans past the last slot cannot be cleared.
        If _slot_index + _slots_required - 1 >= _slots.Length Then Return False

        _initialize_shift_information(_slot_index)
        Dim _index_data As UInt32
        'Find out the total number of _available slots above and total number of available
        '_slots below
        Dim _total_number_of_slots_above_available As UInt32 = _number_of_slots_available_above(_slot_index, _slots_required)
        Dim _total_number_of_slots_below_available As UInt32 = _number_of_slots_available_below(_slot_index)
        '@@ find the nearest slot indexes below the one under
        '@@ consideration which are _occupied. This _occupation
        '@@ is generally not equal to the current slot being
        '@@ cleared. 
        Dim _index_traversal As Integer = _downward_index(_slot_index, _occupant)
        If _index_traversal = -1 Then
            '@@ if available, find out upward_movement
            Dim _tr As Boolean = _clear_slot_without_downward_movement(_slot_index, _slots_required)
            If Not _tr Then _tr = _clear_slot_without_upward_movement(_slot_index, _slots_required)
            If Not _tr Then _clear_shift_information()
            Return _tr
        End If
        Dim _total_slots_required As UInt32
        _collect_slots_moving_downward(_slot_index, _index_traversal, _total_slots_required)
        Dim _number_of_slots_available_for_movement_downward As UInt32 = Math.Min(_total_number_of_slots_below_available,
                                                                                  _total_slots_required)
        Dim _cnt As Integer = _total_slots_required
        Dim _actual_slots_moved_downward As UInt32
        Dim _occupants_covered As List(Of Array) = _occupants_covered_by_downward_movement(_number_of_slots_available_for_movement_downward,
                                                     _actual_slots_moved_downward)
        ' _cnt equals the total, so this holds exactly when no slots can move down.
        If _cnt - _actual_slots_moved_downward = _total_slots_required Then
            Dim _ret As Boolean = _clear_slot_without_downward_movement(_slot_index, _slots_required)
            If Not _ret Then _clear_shift_information()
            Return _ret
        End If

        ' Index just past the last occupant that moves down; occupants from here to the span end
        ' have to go up.
        Dim _mid = _occupants_covered(_occupants_covered.Count - 1)(2)
        Dim _number_of_slots_required_above_including_last As UInt32 = _find_number_of_slots_required_above(_mid, _slot_index, _slots_required)
        Dim _last_slot As UInt32
        If _number_of_slots_required_above_including_last <= _total_number_of_slots_above_available Then
            ' Asks for _mid - _slot_index empties below _mid - 1, so the covered occupants clear
            ' the lower part of the span.
            _collect_downward_shifted_indexes(_mid - 1, _index_data, _mid - _slot_index)
            _push_occupants_down(_slot_index, _occupants_covered)
            _collect_upward_shifted_indexes(_slot_index, _last_slot, _slots_required)
            _push_occupants_up()
            Return True
        End If
        Dim _ret1 As Boolean = _clear_slot_without_upward_movement(_slot_index, _slots_required)
        If Not _ret1 Then
            _clear_shift_information()
        End If
        Return _ret1
    End Function
    ''' <summary>
    ''' Moves _slot_index to the top of the requested span, then up through any occupant that
    ''' continues past it. Returns the widened span length and adds the occupied slots in it to
    ''' _actual_slots_required. Span 3-4 with an occupant on 4-5 ends at 5 and returns 3.
    ''' </summary>
    Protected Function _slot_localization_for_downward_movement(ByRef _slot_index As UInt32, _slots_required As UInt32, ByRef _actual_slots_required As UInt32) As UInt32
        _slot_index += _slots_required - 1
        Dim _actual_slot_index As UInt32 = _slot_index
        Dim _actual_slots_required_ret = _slots_required
        Dim _occ = _slots(_slot_index)
        Dim _slot_ind As Integer = _slot_index + 1
        If _occ IsNot Nothing And _slot_ind < _slots.Length Then
            Do Until _slots(_slot_ind) IsNot _occ
                _slot_index += 1
                _actual_slots_required_ret += 1
                If _slot_index = _slots.Length - 1 Then Exit Do
                _slot_ind = _slot_index + 1
            Loop
        End If
        For _i As Integer = _slot_index To _actual_slot_index - (_slots_required - 1) Step -1
            If _slots(_i) IsNot Nothing Then
                _actual_slots_required += 1
            End If
        Next
        Return _actual_slots_required_ret
    End Function
    ''' <summary>
    ''' Moves _slot_index down to the first slot of the occupant found there. Returns the widened
    ''' span length and adds the occupied slots from there to the requested span's end to
    ''' _actual_slots_required. Span 4-5 with an occupant on 3-4 starts at 3 and returns 3.
    ''' </summary>
    Protected Function _slot_localization_for_upward_movement(ByRef _slot_index As UInt32, _slots_required As UInt32, ByRef _actual_slots_required As UInt32) As UInt32
        Dim _occ = _slots(_slot_index)
        Dim _actual_slot_index = _slot_index
        Dim _actual_slots_required_ret = _slots_required
        Dim _slot_ind As Integer = _slot_index - 1
        If _occ IsNot Nothing And _slot_ind >= 0 Then
            Do Until _slots(_slot_ind) IsNot _occ
                _slot_index -= 1
                _actual_slots_required_ret += 1
                If _slot_index = 0 Then Exit Do
                _slot_ind = _slot_index - 1
            Loop
        End If
        For _i As Integer = _slot_index To _actual_slot_index + _slots_required - 1
            If _slots(_i) IsNot Nothing Then
                _actual_slots_required += 1
            End If
        Next
        Return _actual_slots_required_ret
    End Function
    ''' <summary>
    ''' True when the span is already free; otherwise it tries to make room, which may move other
    ''' occupants and record the shifts.
    ''' </summary>
    Protected Function _allowable_slot_position(_slot_index As UInt32, _occupant As StandardOccupant) As Boolean
        Dim _slots_required As UInt32 = _occupant._slots_required

        If _open_slot(_slot_index, _slots_required) = False Then
            '@@ if unavailable, _clear out the slots above/below
            Return _clear_slot(_slot_index, _occupant)
        End If
        Return True
    End Function

    ''' <summary>
    ''' The clone is drawn gray and serves as the preview figure for _place_occupant_tentatively.
    ''' </summary>
    Protected Function _clone_occupant(_occupant As StandardOccupant) As StandardOccupant
        Dim ret As Object = _occupant._clone()
        ret.PenColor.FromSystemColor(Color.Gray)
        Return ret
    End Function
    ''' <summary>
    ''' Undoes the previous call's recorded shifts first, then returns a gray clone placed at the
    ''' slot, or Nothing. The clone is positioned but never written to _slots. Any new shift record
    ''' is kept for the next call or for _place_occupant_finally.
    ''' </summary>
    Function _place_occupant_tentatively(_occupant As StandardOccupant) As StandardOccupant
        _replace_occupants()
        Dim _slot_index As Integer = _find_slot(_occupant)
        If _slot_index <> -1 AndAlso
         _allowable_slot_position(_slot_index, _occupant) Then
            Dim _temp As StandardOccupant = _clone_occupant(_occupant)
            _place_occupant(_temp, _slot_index)
            Update()
            Return _temp
        End If
        Update()
        Return Nothing

    End Function

    Protected Sub _initialize_shift_information(_slot_index As UInt32)
        _shift_information = New ShiftInformation(_slots.Length, _slot_index)
    End Sub
    Protected Sub _clear_shift_information()
        _shift_information = Nothing
    End Sub
    ''' <summary>
    ''' Writes the same occupant reference into each slot of its span; the span is not checked for
    ''' range or existing occupants.
    ''' </summary>
    Protected Sub _mark_as_occupied(_slot As UInt32, _occupant As StandardOccupant)
        _check_undo()
        For _i As Integer = _slot To _slot + _occupant._slots_required - 1
            _slots(_i) = _occupant
        Next
    End Sub
    Protected Sub _mark_as_unoccupied(_slot As UInt32, _occupant As StandardOccupant)
        _check_undo()
        For _i As Integer = _slot To _slot + _occupant._slots_required - 1
            _slots(_i) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Uses the occupant's stored _slot as its first slot, so _slot must be current. The calls are
    ''' late-bound because the parameter is Object.
    ''' </summary>
    Sub _remove_occupant(_occupant As Object)
        _check_undo()
        _mark_as_unoccupied(_occupant._slot, _occupant)
        _occupant._panel = Nothing
    End Sub
    ''' <summary>
    ''' Sets each occupant's _slot to its lowest index, found where the slot reference changes from
    ''' the previous occupant. It is needed after shifts, because _place_occupant does not update
    ''' _slot.
    ''' </summary>
    Protected Sub _fix_slots()
        _check_undo()
        Dim _poccupant As StandardOccupant
        Dim _occupant As StandardOccupant
        For _i = 0 To _slots.Length - 1
            _occupant = _slots(_i)
            If _occupant IsNot Nothing AndAlso
                _occupant IsNot _poccupant Then
                _occupant._slot = _i
                _poccupant = _occupant
            End If
        Next
    End Sub

    ''' <summary>
    ''' Identity here; overrides may map the requested slot before it is marked and placed.
    ''' </summary>
    Protected Overridable Function _slot_correction_for_orientation(_occupant As StandardOccupant, _slot As UInt32) As UInt32
        Return _slot
    End Function
    ''' <summary>
    ''' _side is ignored here.
    ''' </summary>
    Overridable Sub _install_spare_to_index(_index As UInt32,
                                            Optional _side As FeederSide = FeederSide.One) Implements PresentationPanel._install_spare_to_index
        _spares(_index) = True
    End Sub
    ''' <summary>
    ''' Does not check that the span is free or in range; it overwrites whatever references are
    ''' there.
    ''' </summary>
    Overridable Sub _install_occupant_to_slot(_occupant As StandardOccupant, _slot As UInt32)
        _slot = _slot_correction_for_orientation(_occupant, _slot)
        _mark_as_occupied(_slot, _occupant)
        _update()
        _place_occupant(_occupant, _slot)
        _occupant._panel = Me
        _occupant._slot = _slot
    End Sub
    Sub _install_occupant_to_index(_occupant As StandardOccupant, _index As UInt32, _side As FeederSide) Implements PresentationPanel._install_occupant_to_index
        _install_occupant_to_slot(_occupant, _index)
    End Sub
    ''' <summary>
    ''' Counts consecutive free, non-spare slots in scan direction. Returns the index where the run
    ''' reaches the required length, which is the run's last slot in scan order, or -1 if no run is
    ''' long enough.
    ''' </summary>
    Function _first_available_slot_internal(_start As UInt32, _stop As UInt32, _step As Integer, _slots_required As UInt32) As Integer
        Dim _cnt = _slots_required
        For _i As Integer = _start To _stop Step _step
            If _slots(_i) Is Nothing AndAlso Not _spares(_i) Then
                _cnt -= 1
                If _cnt = 0 Then Return _i
            Else
                _cnt = _slots_required
            End If
        Next
        Return -1

    End Function
    ''' <summary>
    ''' Ascending scans end on the run's highest slot, so required - 1 is subtracted: 3 free slots
    ''' from 0 give 2, then 0.
    ''' </summary>
    Function _first_available_slot_from_beginning(_slots_required As UInt32) As Integer
        Dim _ret As Integer = _first_available_slot_internal(0, _slots.Length - 1, 1, _slots_required)
        If _ret <> -1 Then _ret -= _slots_required - 1
        Return _ret
    End Function
    ''' <summary>
    ''' Descending scans end on the run's lowest slot, which is already the first slot: 3 slots on
    ''' 12 free slots give 9, covering 9-11.
    ''' </summary>
    Function _first_available_slot_from_end(_slots_required As UInt32) As Integer
        Return _first_available_slot_internal(_slots.Length - 1, 0, -1, _slots_required)
    End Function
    Function _first_available_slot(_slots_required As UInt32) As Integer
        If _reversed_direction = False Then
            Return _first_available_slot_from_beginning(_slots_required)
        End If
        Return _first_available_slot_from_end(_slots_required)
    End Function
    ''' <summary>
    ''' Does nothing when no run is long enough.
    ''' </summary>
    Sub _install_occupant_to_first_available_slot(_occupant As StandardOccupant)
        Dim _index As Integer = _first_available_slot(_occupant._slots_required)
        If _index = -1 Then Return
        _install_occupant_to_slot(_occupant, _index)
    End Sub
    ''' <summary>
    ''' Returns the found start through _available_slot, which is -1 when there is none.
    ''' </summary>
    Function _has_available_slots(_slots_required As UInt32, ByRef _available_slot As Integer) As Boolean
        _available_slot = _first_available_slot(_slots_required)
        Return _available_slot <> -1
    End Function


    Sub _install_spare_to_first_available_slot()
        Dim _index As Integer = _first_available_slot(1)
        If _index = -1 Then Return
        _spares(_index) = True
    End Sub
    ''' <summary>
    ''' Replaces the array with a fresh all-False one of the current slot count.
    ''' </summary>
    Sub _clear_spares()
        _spares = Array.CreateInstance(GetType(Boolean), _slots.Length)
    End Sub
    ''' <summary>
    ''' Unlike the preview, it does not undo earlier shifts first. If the last preview cleared this
    ''' span, _open_slot finds it free and those moves are kept. Marking, then _fix_slots, then
    ''' dropping the shift record make the layout permanent.
    ''' </summary>
    Sub _place_occupant_finally(_occupant As StandardOccupant)
        Dim _slot_index As Integer = _find_slot(_occupant)
        If _slot_index <> -1 AndAlso
            _allowable_slot_position(_slot_index, _occupant) Then
            _check_undo()
            _place_occupant(_occupant, _slot_index)
            _mark_as_occupied(_slot_index, _occupant)
            _fix_slots()
            _clear_shift_information()
            _occupant._panel = Me
            Update()
        End If
    End Sub
    ''' <summary>
    ''' Only non-Nothing labels are added.
    ''' </summary>
    Protected Sub _add_labels_to_entities(ByRef entities As vdEntities)
        For Each _lb In _labels
            If _lb IsNot Nothing Then
                _add_figure_to_entities(entities, _lb)
            End If
        Next
    End Sub
    ''' <summary>
    ''' _prep runs after the entities are filled; on the first fill it scales the panel and builds
    ''' the labels.
    ''' </summary>
    Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
        MyBase.FillShapeEntities(entities)
        _add_labels_to_entities(entities)
        _prep()
    End Sub

    ''' <summary>
    ''' Lower limit for shrinking; it equals the current module count, which _resize_post_op keeps
    ''' equal to the slot count.
    ''' </summary>
    Protected Overridable Function _bare_minimum() As UInt32
        Return _standard_length()
    End Function
    ''' <summary>
    ''' Clamps a shrink so the slot count does not fall below _bare_minimum: with 14 slots and a
    ''' minimum of 12, steps of -5 become -2. Growth passes unchanged.
    ''' </summary>
    Protected Overrides Sub _check_steps(ByRef _steps As Integer)
        If _steps < 0 Then
            If CInt(_slots.Length + _steps) < _bare_minimum() Then
                _steps = _bare_minimum() - _slots.Length
            End If
        End If
    End Sub
    ''' <summary>
    ''' For steps = -2 the loop visits the last two slots; any occupant found there is removed over
    ''' its whole span through its _slot.
    ''' </summary>
    Protected Sub _clear_occupants_on_end(_steps As Integer)
        _check_undo()
        Dim _occupant As StandardOccupant
        For _st = 0 To _steps + 1 Step -1
            _occupant = _slots(_slots.Length + _st - 1)
            If _occupant IsNot Nothing Then _remove_occupant(_occupant)
        Next
    End Sub
    Protected Sub _resize_post_op(_size As UInt32)
        _number_of_modules = _size
    End Sub
    ''' <summary>
    ''' ReDim Preserve keeps existing entries; new slots start as Nothing and not spare.
    ''' </summary>
    Protected Sub _resize_containers_internal(_size As UInt32)
        ReDim Preserve _slots(_size - 1)
        ReDim Preserve _spares(_size - 1)
    End Sub
    ''' <summary>
    ''' Occupants in slots about to be cut off are removed before the arrays shrink.
    ''' </summary>
    Protected Sub _resize_by_steps_internal(_steps As Integer, _size As UInt32)
        If _steps < 0 Then
            _clear_occupants_on_end(_steps)
        End If

        Me._resize_containers_internal(_size)
        _resize_post_op(_size)
    End Sub
    ''' <summary>
    ''' Turns the target size into a signed step count for the shared resize path.
    ''' </summary>
    Protected Overrides Sub _resize_containers(_size As UInt32)
        _check_undo()
        Dim _delta_slots As Integer = _size - _slots.Length
        _resize_by_steps_internal(_delta_slots, _size)
    End Sub
    Protected Overrides Sub _resize_by_steps(_steps As Integer)
        _resize_by_steps_internal(_steps, _slots.Length + _steps)
    End Sub
    ''' <summary>
    ''' Flags old labels as deleted; the array entries are then overwritten with new labels.
    ''' </summary>
    Protected Sub _dispose_of_labels()
        For Each _label In Me._labels
            If _label IsNot Nothing Then
                _label.Deleted = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' Scales the label uniformly to fit a box 0.2 wide per character and 0.2 high, taking the
    ''' smaller ratio. "12" (0.4 × 0.2) in a 1.0 × 0.5 box gives min(0.4, 0.4) = 0.4. The resulting
    ''' width is returned for centring.
    ''' </summary>
    Protected Sub _scale_label(_label As vdMText, ByRef _label_width As Double)
        _update()
        Dim _lbbox As Box = _label.BoundingBox
        Dim _txt_size As Integer = _label.TextString.Length()
        Dim _pw = _slot_standard_label_character_size * _txt_size
        Dim _ph = _slot_standard_label_character_size
        Dim factor As Double = Math.Min(_pw / _lbbox.Width, _ph / _lbbox.Height)
        Dim _tr As New Matrix
        _tr.ScaleMatrix(factor, factor, factor)
        _label.Transformby(_tr)
        _label.Update()
        _label_width = _label.BoundingBox.Width
    End Sub
    Const _slot_standard_label_character_size As Double = 0.2
    Const _slot_label_padding As Double = 0.1
    ''' <summary>
    ''' Labels are numbered from 1. The insertion point is shifted left by half the scaled width, so
    ''' the text is centred on _placement.
    ''' </summary>
    Protected Sub _label_from_index(_index As UInt32, _placement As gPoint)
        Dim _lb As New vdMText
        Me._labels(_index) = _lb
        _lb.TextString = (_index + 1).ToString
        Dim _label_width As Double
        _scale_label(_lb, _label_width)
        Dim _pt As gPoint = _placement.Clone()
        _pt.x -= _label_width / 2
        _lb.InsertionPoint = _pt
    End Sub
    ''' <summary>
    ''' Starts half a unit in from the untransformed box minimum and 0.1 below it, then steps one
    ''' unit per slot. With the module width of 1, label i sits under the centre of slot i.
    ''' </summary>
    Protected Sub _labels_from_extent(_extent As UInt32)
        Dim _insert = Me._insert_box_no_transform.Min.Clone()
        Dim _step As Integer = 1

        _insert.x += 0.5
        _insert.y -= _slot_label_padding
        For _i As Integer = 0 To _extent - 1
            Me._label_from_index(_i, _insert)
            _insert.x += _step
        Next
    End Sub
    ''' <summary>
    ''' Old labels are flagged deleted before the array is resized and refilled for the new extent.
    ''' </summary>
    Protected Sub _apply_labels_internal(_extent As Double)
        Me._dispose_of_labels()
        ReDim Preserve Me._labels(_extent - 1)
        Me._labels_from_extent(_extent)
    End Sub

    Protected Overridable Sub _apply_labels()
        Me._update()
        Dim _extension = Me._extent()
        _apply_labels_internal(_extension)
    End Sub
    Protected Sub _prepare_labels()
        Me._apply_labels()
    End Sub

    Protected Sub _scale_op()
        _standard_scale()
        _prepare_labels()
    End Sub
    ''' <summary>
    ''' Resets _prep before the work, so it runs only once.
    ''' </summary>
    Protected Shadows Sub _preparations()
        _prep = AddressOf _do_nothing
        _scale_op()
    End Sub
    Protected Overrides Sub _standard_scale_post_op()
        MyBase._standard_scale_post_op()
    End Sub
    ''' <summary>
    ''' Order: insert geometry first, then the slot arrays by the size difference, then the labels,
    ''' which read _extent after the geometry change.
    ''' </summary>
    Sub _resize(_extent As Double, _size As UInt32)
        _resize_insert(_extent)
        _resize_by_steps(_size - _slots.Length)
        _apply_labels()
    End Sub
End Class
