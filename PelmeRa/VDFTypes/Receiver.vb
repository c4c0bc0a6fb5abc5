' Draws a receiver shape: a chain of contact devices (empty spacers, cable, incomer, protective
' devices) in _contact, plus free text labels in _db_labels built from the circuit tree.
' Orientation is kept locally in _receiver_orientation and converted to an absolute one through
' ECSMatrix; that absolute value drives how each device and label is laid out. Users can move,
' turn or hide the labels. Those settings are stored per slot key and written as short strings
' next to the labels when the shape is serialized. Label rebuilding runs _add_labels, then
' _apply_db_labels_hidden, then _prepare_db_labels (base placement, turns, offsets), and it can
' skip the work when _db_labels_geometry shows nothing changed. During orientation picking, the
' tentative and available arrangements hold preview copies of the chain; the finalize and abort
' routines reset them.
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts.Algo
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.ObjectSnap
Imports System.Runtime.Serialization
Imports System.ComponentModel
Imports System.Text

Namespace VDFTypes
    ''' <summary>
    ''' Serializable shape whose custom serialization constructor and GetObjectData store
    ''' orientation, contact arrangement, conductor text, labels as byte arrays and three optional
    ''' label-setting strings; it owns the contact device chain at index 0 and relays device events
    ''' upward.
    ''' </summary>
    <Serializable>
    Public Class Receiver
        Inherits Collection
        Implements ISerializable
#Region "Tags"
        ''' <summary>
        ''' Maps a label key (see _db_label_key_at) to the user's offset from that label's anchor,
        ''' kept in a frame with the label turn removed so it can be reapplied after the orientation
        ''' changes; set to Nothing whenever it would be empty.
        ''' </summary>
        Protected _db_label_offsets As Dictionary(Of String, gPoint)
        ''' <summary>
        ''' One flag covers the whole label list; it is applied when labels are rebuilt, not when it
        ''' is set.
        ''' </summary>
        Protected _db_labels_hidden As Boolean
        ''' <summary>
        ''' Keys of labels the user has turned by a quarter turn, compared ordinally; kept Nothing
        ''' rather than empty so the text form and HasTurnedDbLabels agree.
        ''' </summary>
        Protected _db_label_turns As HashSet(Of String)

        ''' <summary>
        ''' The prefix for labels whose feeder hides its ways; the language is read at each call, so
        ''' a label rebuilt after a language switch picks up the new prefix.
        ''' </summary>
        Protected Shared Function _from_word() As String
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                Return "From:"
            End If
            Return "Από:"
        End Function
        ''' <summary>
        ''' Each pair is (connection number, label key); the base receiver has one label tied to
        ''' connection 0 with key "#0", and overrides may list more slots in label order.
        ''' </summary>
        Protected Overridable Function _db_label_slots() As List(Of KeyValuePair(Of Integer, String))
            Return New List(Of KeyValuePair(Of Integer, String)) From {New KeyValuePair(Of Integer, String)(0, "#0")}
        End Function

        ''' <summary>
        ''' Builds a key from a name, falling back to "#" plus the slot when the name is empty or
        ''' contains '=', ';' or '#', because '=' and ';' separate entries in the saved offset text
        ''' and '#' marks fallback keys; e.g. "L1" stays "L1", "a=b" with slot 2 becomes "#2".
        ''' </summary>
        Protected Shared Function _db_label_key(_name As String, _slot As Integer) As String
            If String.IsNullOrEmpty(_name) OrElse _name.IndexOfAny(New Char() {"="c, ";"c, "#"c}) >= 0 Then
                Return "#" & _slot
            End If
            Return _name
        End Function
        ''' <summary>
        ''' Returns the stored key for a label index, or "#" plus the index when the slot list is
        ''' Nothing or shorter; callers check the index against _db_labels first, so negative values
        ''' are not passed in.
        ''' </summary>
        Protected Function _db_label_key_at(_slots As List(Of KeyValuePair(Of Integer, String)), _index As Integer) As String
            If _slots IsNot Nothing AndAlso _index < _slots.Count Then
                Return _slots(_index).Value
            End If
            Return "#" & _index
        End Function
        ''' <summary>
        ''' Returns the slot's connection number, or index times _num when no slot exists, e.g.
        ''' index 2 with _num 3 gives 6.
        ''' </summary>
        Protected Function _db_label_connection(_slots As List(Of KeyValuePair(Of Integer, String)), _index As Integer, _num As Integer) As Integer
            If _slots IsNot Nothing AndAlso _index < _slots.Count Then
                Return _slots(_index).Key
            End If
            Return _index * _num
        End Function
        ''' <summary>
        ''' Base anchor: for label 0, a new point copied from the first contact connection in
        ''' receiver-local coordinates; any other index, or a missing connection, gives Nothing, and
        ''' callers then skip offsets and moves for that label.
        ''' </summary>
        Protected Overridable Function _db_label_anchor(_slots As List(Of KeyValuePair(Of Integer, String)), _index As Integer) As gPoint
            If _index = 0 AndAlso _contact IsNot Nothing AndAlso _contact._connections IsNot Nothing AndAlso _contact._connections.Length > 0 AndAlso _contact._connections(0) IsNot Nothing Then
                Return New gPoint(_contact._connections(0))
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Angle by which label text is rotated for the current label orientation: Bottom gives pi,
        ''' Left pi/2, Right -pi/2, Top or any other type 0; offsets are stored with this angle
        ''' removed.
        ''' </summary>
        Private Function _db_label_turn() As Double
            Select Case _orientation_for_labels.[GetType]()
                Case GetType(Layouts.Algo.Bottom)
                    Return Math.PI
                Case GetType(Layouts.Algo.Left)
                    Return Math.PI / 2
                Case GetType(Layouts.Algo.Right)
                    Return -(Math.PI / 2)
                Case Else
                    Return 0
            End Select
        End Function
        ''' <summary>
        ''' Converts a local offset to its stored form: applies the ECS rotation/scale with the
        ''' translation cleared, then rotates by minus the label turn; e.g. with an identity ECS and
        ''' Left orientation, local (0,2) turns by -pi/2 into stored (2,0).
        ''' </summary>
        Private Function _db_label_offset_from_local(_local As gPoint) As gPoint
            ' Works on a clone so clearing Offset does not move the receiver itself.
            With ECSMatrix.Clone
                .Offset = New gPoint
                Dim _to As New gPoint
                .TransformPt(New gPoint(_local.x, _local.y, 0), _to)
                Dim _angle As Double = -_db_label_turn()
                Return New gPoint(_to.x * Math.Cos(_angle) - _to.y * Math.Sin(_angle), _to.x * Math.Sin(_angle) + _to.y * Math.Cos(_angle), 0)
            End With
        End Function
        ''' <summary>
        ''' Inverse of _db_label_offset_from_local: rotate by the label turn, then apply the inverse
        ''' ECS without translation; with an identity ECS and Left, stored (2,0) becomes (0,2)
        ''' again, so a round trip returns the original local offset.
        ''' </summary>
        Private Function _db_label_offset_to_local(_offset As gPoint) As gPoint
            Dim _angle As Double = _db_label_turn()
            Dim _world As New gPoint(_offset.x * Math.Cos(_angle) - _offset.y * Math.Sin(_angle), _offset.x * Math.Sin(_angle) + _offset.y * Math.Cos(_angle), 0)
            Dim _imat As Matrix = ECSMatrix.GetInvertion
            ' Clearing the translation keeps this a pure direction/length mapping; the anchor
            ' supplies the position.
            _imat.Offset = New gPoint
            Dim _local As New gPoint
            _imat.TransformPt(_world, _local)
            Return _local
        End Function
        Public ReadOnly Property HasMovedDbLabels As Boolean
            Get
                Return _db_label_offsets IsNot Nothing AndAlso _db_label_offsets.Count > 0
            End Get
        End Property
        Public ReadOnly Property HasHiddenDbLabels As Boolean
            Get
                Return _db_labels_hidden
            End Get
        End Property
        ''' <summary>
        ''' Saved form of the offsets: "key=x,y" entries joined by ';', sorted ordinally by key,
        ''' numbers in round-trip "R" format with invariant culture; e.g. {"#0": (1.5,-2)} gives
        ''' "#0=1.5,-2". Returns Nothing when there are none, so GetObjectData skips the entry.
        ''' </summary>
        Protected Property _db_label_offsets_text As String
            Get
                If Not HasMovedDbLabels Then Return Nothing
                Return String.Join(";", _db_label_offsets.OrderBy(Function(_pair) _pair.Key, StringComparer.Ordinal).Select(Function(_pair) _pair.Key & "=" & _pair.Value.x.ToString("R", Globalization.CultureInfo.InvariantCulture) & "," & _pair.Value.y.ToString("R", Globalization.CultureInfo.InvariantCulture)))
            End Get
            Set(value As String)
                ' Parsing starts from a cleared map, so a Nothing or empty value removes every
                ' offset.
                _db_label_offsets = Nothing
                If String.IsNullOrEmpty(value) Then Return
                Dim _dict As New Dictionary(Of String, gPoint)
                For Each _part As String In value.Split(";"c)
                    ' Requiring the '=' past position 0 skips entries with an empty key; entries
                    ' without exactly two parsable numbers are dropped, and a repeated key keeps
                    ' its last value.
                    Dim _i As Integer = _part.IndexOf("="c)
                    If _i > 0 Then
                        Dim _data() As String = _part.Substring(_i + 1).Split(","c)
                        Dim _x, _y As Double
                        If _data.Length = 2 AndAlso Double.TryParse(_data(0), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, _x) AndAlso Double.TryParse(_data(1), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, _y) Then
                            _dict(_part.Substring(0, _i)) = New gPoint(_x, _y, 0)
                        End If
                    End If
                Next
                ' Assigned only when something parsed, keeping the Nothing-when-empty rule.
                If _dict.Count > 0 Then _db_label_offsets = _dict
            End Set
        End Property
        ''' <summary>
        ''' Saved as "1" when hidden and Nothing otherwise; on load any value other than "1",
        ''' including Nothing, means shown.
        ''' </summary>
        Protected Property _db_labels_hidden_text As String
            Get
                If Not _db_labels_hidden Then Return Nothing
                Return "1"
            End Get
            Set(value As String)
                _db_labels_hidden = value = "1"
            End Set
        End Property

        ''' <summary>
        ''' Saved as the turned keys, sorted ordinally and joined by ';'; on load, empty pieces are
        ''' dropped, so "#0;;#1" restores {"#0","#1"}.
        ''' </summary>
        Protected Property _db_label_turns_text As String
            Get
                If _db_label_turns Is Nothing OrElse _db_label_turns.Count = 0 Then Return Nothing
                Return String.Join(";", _db_label_turns.OrderBy(Function(_key) _key, StringComparer.Ordinal))
            End Get
            Set(value As String)
                _db_label_turns = Nothing
                If String.IsNullOrEmpty(value) Then Return
                Dim _keys As List(Of String) = (From _key In value.Split(";"c) Where _key.Length > 0).ToList
                If _keys.Count > 0 Then _db_label_turns = New HashSet(Of String)(_keys, StringComparer.Ordinal)
            End Set
        End Property
        Public ReadOnly Property HasTurnedDbLabels As Boolean
            Get
                Return _db_label_turns IsNot Nothing AndAlso _db_label_turns.Count > 0
            End Get
        End Property

        ''' <summary>
        ''' Returns False without recording undo when nothing is turned; clearing
        ''' _db_labels_geometry stops the next rebuild from treating the old labels as unchanged.
        ''' </summary>
        Public Function _reset_db_label_turns() As Boolean
            If Not HasTurnedDbLabels Then Return False
            _check_undo()
            _db_label_turns = Nothing
            _db_labels_geometry = Nothing
            Return True
        End Function

        ''' <summary>
        ''' False for an out-of-range index, no labels, or no offsets; otherwise checks whether the
        ''' slot key of that index has an offset.
        ''' </summary>
        Public Function _db_label_moved(_index As Integer) As Boolean
            If Not HasMovedDbLabels OrElse _db_labels Is Nothing OrElse _index < 0 OrElse _index >= _db_labels.Count Then Return False
            Return _db_label_offsets.ContainsKey(_db_label_key_at(_db_label_slots(), _index))
        End Function
        ''' <summary>
        ''' Removes one label's offset; the map falls back to Nothing when it empties, and the
        ''' geometry cache is cleared so the next rebuild repositions the label.
        ''' </summary>
        Public Function _reset_db_label_offset(_index As Integer) As Boolean
            If Not _db_label_moved(_index) Then Return False
            _check_undo()
            _db_label_offsets.Remove(_db_label_key_at(_db_label_slots(), _index))
            If _db_label_offsets.Count = 0 Then _db_label_offsets = Nothing
            _db_labels_geometry = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Flips the turn state of one label: HashSet.Remove returns False when the key was absent,
        ''' and the key is then added; an emptied set goes back to Nothing.
        ''' </summary>
        Public Sub _toggle_db_label_turn(_index As Integer)
            If _db_labels Is Nothing OrElse _index < 0 OrElse _index >= _db_labels.Count Then Return
            _check_undo()
            Dim _key As String = _db_label_key_at(_db_label_slots(), _index)
            If _db_label_turns Is Nothing Then _db_label_turns = New HashSet(Of String)(StringComparer.Ordinal)
            If Not _db_label_turns.Remove(_key) Then _db_label_turns.Add(_key)
            If _db_label_turns.Count = 0 Then _db_label_turns = Nothing
            _db_labels_geometry = Nothing
        End Sub

        ''' <summary>
        ''' World angle of a label's x axis: maps the local origin and (1,0) through the label ECS
        ''' combined with the receiver ECS and takes Atan2 of the difference, so receiver rotation
        ''' and mirroring are included.
        ''' </summary>
        Private Function _db_label_drawn_angle(_label As vdMText) As Double
            Dim _absolute As Matrix = _label.ECSMatrix * ECSMatrix
            Dim _origin_ As New gPoint, _x_axis As New gPoint
            _absolute.TransformPt(New gPoint(0, 0, 0), _origin_)
            _absolute.TransformPt(New gPoint(1, 0, 0), _x_axis)
            Return Math.Atan2(_x_axis.y - _origin_.y, _x_axis.x - _origin_.x)
        End Function
        ''' <summary>
        ''' Signed difference of two angles folded into about [-pi, pi]; e.g. 0.1 and 2*pi give 0.1,
        ''' not -6.18.
        ''' </summary>
        Private Shared Function _db_label_angle_between(_a As Double, _b As Double) As Double
            Return Math.IEEERemainder(_a - _b, 2 * Math.PI)
        End Function

        ''' <summary>
        ''' For each turned label, rotates the text a quarter turn as seen in the world: mostly
        ''' horizontal text (|cos| &gt;= |sin|) is aimed at pi/2, otherwise at 0. Since the receiver
        ''' or label matrices may mirror, +delta is tried first, then -delta, each checked within
        ''' 0.01 rad; if neither works the rotation is restored and the label left as it was.
        ''' </summary>
        Protected Sub _apply_db_label_turns()
            If _db_label_turns Is Nothing Then Return
            Dim _slots As List(Of KeyValuePair(Of Integer, String)) = _db_label_slots()
            For _j As Integer = 0 To _db_labels.Count - 1
                If _db_label_turns.Contains(_db_label_key_at(_slots, _j)) Then
                    Dim _label As vdMText = _db_labels(_j)
                    ' The box centre is captured before rotating so the label can be moved back to
                    ' turn in place.
                    Dim _anchor As gPoint = _label.BoundingBox.MidPoint
                    Dim _prev_rot As Double = _label.Rotation
                    Dim _angle As Double = _db_label_drawn_angle(_label)
                    ' E.g. drawn angle 0 gives target pi/2 and delta pi/2; drawn angle pi/2 gives
                    ' target 0 and delta -pi/2.
                    Dim _horiz As Double = If(Math.Abs(Math.Cos(_angle)) >= Math.Abs(Math.Sin(_angle)), Math.PI / 2, 0)
                    Dim _delta As Double = _db_label_angle_between(_horiz, _angle)
                    _label.Rotation = _prev_rot + _delta
                    _label.Update()
                    If Math.Abs(_db_label_angle_between(_db_label_drawn_angle(_label), _horiz)) > 0.01 Then
                        _label.Rotation = _prev_rot - _delta
                        _label.Update()
                        If Math.Abs(_db_label_angle_between(_db_label_drawn_angle(_label), _horiz)) > 0.01 Then
                            _label.Rotation = _prev_rot
                            _label.Update()
                            Continue For
                        End If
                    End If
                    ' Rotation moves the text around its insertion point, so shifting by old
                    ' centre minus new centre puts the turned box back where it was.
                    Dim _center_ As gPoint = _label.BoundingBox.MidPoint
                    _label.InsertionPoint = New gPoint(_label.InsertionPoint.x + _anchor.x - _center_.x, _label.InsertionPoint.y + _anchor.y - _center_.y, _label.InsertionPoint.z)
                    _label.Update()
                End If
            Next
        End Sub

        ''' <summary>
        ''' Starts from defaults so a Nothing source clears the settings; the set and each offset
        ''' point are new objects, so later edits on either receiver do not reach the other.
        ''' </summary>
        Protected Sub _copy_db_label_settings(_other As Receiver)
            _db_label_offsets = Nothing
            _db_labels_hidden = False
            _db_label_turns = Nothing
            If _other Is Nothing Then Return
            _db_labels_hidden = _other._db_labels_hidden
            If _other._db_label_turns IsNot Nothing Then _db_label_turns = New HashSet(Of String)(_other._db_label_turns, StringComparer.Ordinal)
            If _other._db_label_offsets IsNot Nothing Then
                _db_label_offsets = New Dictionary(Of String, gPoint)
                For Each _pair As KeyValuePair(Of String, gPoint) In _other._db_label_offsets
                    _db_label_offsets(_pair.Key) = New gPoint(_pair.Value)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Places each label that has both an anchor and a stored offset at anchor plus the offset
        ''' converted back to local, keeping its z; it runs after the turns in _prepare_db_labels,
        ''' so a user offset wins over the centred placement.
        ''' </summary>
        Protected Sub _apply_db_label_offsets()
            If Not HasMovedDbLabels Then Return
            Dim _slots As List(Of KeyValuePair(Of Integer, String)) = _db_label_slots()
            For _j As Integer = 0 To _db_labels.Count - 1
                Dim _offset As gPoint = Nothing, _anchor As gPoint = _db_label_anchor(_slots, _j)
                If _anchor IsNot Nothing AndAlso _db_label_offsets.TryGetValue(_db_label_key_at(_slots, _j), _offset) Then
                    Dim _local As gPoint = _db_label_offset_to_local(_offset)
                    _db_labels(_j).InsertionPoint = New gPoint(_anchor.x + _local.x, _anchor.y + _local.y, _db_labels(_j).InsertionPoint.z)
                    _db_labels(_j).Update()
                End If
            Next
        End Sub

        ''' <summary>
        ''' Sets labels to Invisible when the flag is on; when it is off, the visibility chosen by
        ''' _add_labels stays.
        ''' </summary>
        Protected Sub _apply_db_labels_hidden()
            If Not _db_labels_hidden Then Return
            For Each _label In _db_labels
                _label.visibility = vdFigure.VisibilityEnum.Invisible
            Next
        End Sub

        ''' <summary>
        ''' Returns False when nothing changes; the labels are not touched here, the flag takes
        ''' effect in the next _recreate_db_labels, whose visibility comparison then sees the
        ''' difference.
        ''' </summary>
        Public Function _set_db_labels_hidden(_hidden As Boolean) As Boolean
            If _db_labels_hidden = _hidden Then Return False
            _check_undo()
            _db_labels_hidden = _hidden
            Return True
        End Function

        ''' <summary>
        ''' Returns the visible label whose world insertion point is nearest in 2D, or -1 when there
        ''' are no labels, no point, or nothing visible; on equal distances the lower index wins.
        ''' </summary>
        Public Function _db_label_index_near(_point As gPoint) As Integer
            Dim _index As Integer = -1, _min_dist As Double = Double.MaxValue
            If _db_labels Is Nothing OrElse _point Is Nothing Then Return -1
            For _j As Integer = 0 To _db_labels.Count - 1
                If _db_labels(_j) IsNot Nothing AndAlso _db_labels(_j).visibility = vdFigure.VisibilityEnum.Visible Then
                    Dim _dist As Double = _db_label_location(_j).Distance2D(_point)
                    If _dist < _min_dist Then
                        _index = _j
                        _min_dist = _dist
                    End If
                End If
            Next
            Return _index
        End Function
        ''' <summary>
        ''' Hit test: each visible label's box, taken in receiver coordinates and mapped to the
        ''' world by ECSMatrix, is checked in list order, so the first containing box wins on
        ''' overlap; -1 when none contains the point.
        ''' </summary>
        Public Function _db_label_index_at(_point As gPoint) As Integer
            If _db_labels Is Nothing OrElse _point Is Nothing OrElse ECSMatrix Is Nothing Then Return -1
            For _idx As Integer = 0 To _db_labels.Count - 1
                Dim _label As vdMText = _db_labels(_idx)
                If _label IsNot Nothing AndAlso _label.visibility = vdFigure.VisibilityEnum.Visible Then
                    Dim _box As New Box(_label.BoundingBox)
                    If Not _box.IsEmpty Then
                        _box.TransformBy(ECSMatrix)
                        If _box.PointInBox(_point) Then Return _idx
                    End If
                End If
            Next
            Return -1
        End Function
        ''' <summary>
        ''' Returns a clone tied to the Document and transformed into world coordinates; the stored
        ''' label stays in receiver coordinates.
        ''' </summary>
        Public Function _db_label_drawn_copy(_index As Integer) As vdMText
            If _db_labels Is Nothing OrElse _index < 0 OrElse _index >= _db_labels.Count OrElse ECSMatrix Is Nothing Then Return Nothing
            Dim _copy As vdMText = _db_labels(_index).Clone(Document)
            _copy.Transformby(ECSMatrix)
            Return _copy
        End Function
        ''' <summary>
        ''' World position of a label's insertion point; the index is not range-checked here.
        ''' </summary>
        Public Function _db_label_location(_index As Integer) As gPoint
            Dim _to As New gPoint
            ECSMatrix.TransformPt(_db_labels(_index).InsertionPoint, _to)
            Return _to
        End Function
        ''' <summary>
        ''' Drags a label: the world point is taken into receiver-local coordinates, the label moved
        ''' there, and the offset from its anchor stored in turn-neutral form. The geometry key is
        ''' refreshed at once, so a later rebuild with unchanged text keeps this position; with no
        ''' anchor the method returns after the undo call without moving anything.
        ''' </summary>
        Public Sub _move_db_label(_index As Integer, _point As gPoint)
            If _index < 0 OrElse _index >= _db_labels.Count Then Return
            _check_undo()
            Dim _label As vdMText = _db_labels(_index)
            Dim _to As New gPoint
            ECSMatrix.GetInvertion.TransformPt(_point, _to)
            Dim _slots As List(Of KeyValuePair(Of Integer, String)) = _db_label_slots()
            Dim _anchor As gPoint = _db_label_anchor(_slots, _index)
            If _anchor Is Nothing Then Return
            _label.InsertionPoint = New gPoint(_to.x, _to.y, _label.InsertionPoint.z)
            _label.Update()
            Dim _key As String = _db_label_key_at(_slots, _index)
            If _db_label_offsets Is Nothing Then _db_label_offsets = New Dictionary(Of String, gPoint)
            ' E.g. anchor (0,0), target (3,4), identity ECS, Bottom orientation: the offset is
            ' rotated by -pi and stored as (-3,-4), which _db_label_offset_to_local turns back
            ' into (3,4).
            _db_label_offsets(_key) = _db_label_offset_from_local(New gPoint(_to.x - _anchor.x, _to.y - _anchor.y, 0))
            _db_labels_geometry = _db_labels_geometry_key()
        End Sub

        ''' <summary>
        ''' Clears every offset and the geometry cache and reports whether there had been any; undo
        ''' is recorded only in that case.
        ''' </summary>
        Public Function _reset_db_label_offsets() As Boolean
            Dim _was_moved As Boolean = HasMovedDbLabels
            If _was_moved Then _check_undo()
            _db_label_offsets = Nothing
            _db_labels_geometry = Nothing
            Return _was_moved
        End Function
#End Region
        '_contact._connections represent the connections of the receiver
        Public WithEvents _contact As LayoutDependentArrangement
        ''' <summary>
        ''' Preview copy of the chain for the orientation currently nearest the cursor, filled by
        ''' _adjust_incomer_orientation_to_position.
        ''' </summary>
        Protected _tentative_contact As LayoutDependentArrangement
        ''' <summary>
        ''' Previews for up to three alternative orientations, filled by _prepare_to_move_incomers
        ''' and emptied again by finalize or abort.
        ''' </summary>
        Protected _available_contact_a As LayoutDependentArrangement
        Protected _available_contact_b As LayoutDependentArrangement
        Protected _available_contact_c As LayoutDependentArrangement
        Protected _tentative_contact_device_color As Object = Color.Gray
        Protected _available_contact_device_color As Object = Color.Gray
        ''' <summary>
        ''' Checks orientation on the first device of chain 0 as a sample: it gets a clone of this
        ''' ECS as its outer ECS, then its direction check decides; no devices or no ECS gives
        ''' False.
        ''' </summary>
        Public Overrides Function _has_any_device_out_of_orientation() As Boolean
            If _contact IsNot Nothing AndAlso _contact.Count > 0 AndAlso _contact(0).Count > 0 AndAlso ECSMatrix IsNot Nothing Then
                Dim _example_device As BaseShape = _contact(0)(0)
                _example_device._outer_ecs = ECSMatrix.Clone
                If Not _example_device._x_and_y_direction_correct_from_orientation Then
                    Return True
                End If
            End If
            Return False
        End Function

        Public Overrides Sub _put_devices_into_orientation()
            MyBase._put_devices_into_orientation()
        End Sub
        ''' <summary>
        ''' Length given to the EmptyDevice spacers created throughout the install routines.
        ''' </summary>
        Public Const _default_extension_padding As Double = 1.5
        ''' <summary>
        ''' Length given to each new Cable.
        ''' </summary>
        Public Const _padding_bottom_conductor_label As Double = 7.5
        ''' <summary>
        ''' Text for the cable label; kept so _standard_devices can reapply it when the chain is
        ''' rebuilt.
        ''' </summary>
        Protected conductor_label As String
        ''' <summary>
        ''' Orientation relative to the receiver's own ECS; _real_receiver_orientation turns it into
        ''' an absolute one, and Nothing counts as bottom.
        ''' </summary>
        Protected _receiver_orientation As Relative
        Protected _tentative_receiver_orientation As Relative
        Protected _available_receiver_orientation_a As Relative
        Protected _available_receiver_orientation_b As Relative
        Protected _available_receiver_orientation_c As Relative
        Protected _my_box_receiver As Box
        Private _deserialized_callback As Object
        ''' <summary>
        ''' Target widths in drawing units for the two arrows, used by _rescale_arrow.
        ''' </summary>
        Private Const _first_arrow_width As Integer = 1
        Private Const _second_arrow_width As Double = 1.2
        ''' <summary>
        ''' The x/y scale applied to the labels' orientation matrix in _get_db_labels_matrix.
        ''' </summary>
        Private Const _db_labels_scale_factor As Double = 0.3
        ''' <summary>
        ''' Fingerprint from _db_labels_geometry_key taken when labels were last placed; not
        ''' serialized, so after loading it is Nothing and the first rebuild places visible labels
        ''' again.
        ''' </summary>
        <NonSerialized>
        Private _db_labels_geometry As String
        ''' <summary>
        ''' This routine is executed for a not receiver_template
        ''' _contact was previously the first item of _contact_array serialized by an IncomerArrangement
        ''' Now _contact is serialized first toghether with _contact_array
        ''' We retrieve here our old _contact
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <remarks></remarks>
        Public Sub _contact_deserialized_handler(obj As LinearArrangement)
            ' Runs when the version-1 arrangement raises Deserialized: handlers are connected and
            ' devices hooked at that point, then the handler removes itself so it runs once.
            _connect_handlers_contact()
            _hook_all_contact_devices()
            RemoveHandler _contact.Deserialized, AddressOf _contact_deserialized_handler
        End Sub
        ''' <summary>
        ''' This routine is executed for a receiver_template
        ''' Older versions of VDF stored the template
        ''' as an IncomerArrangement=_contact_array directly.
        ''' </summary>
        ''' <param name="obj"></param>
        ''' <remarks></remarks>
        Public Sub _contact_deserialized_handler_0(obj As LinearArrangement) '_contact_array old style
            ' Old files kept the template arrangement directly, so it is wrapped in
            ' DeprecatedIncomerArrangement before being hooked up.
            _contact = New DeprecatedIncomerArrangement(obj, True)
            _connect_handlers_contact()
            _hook_all_contact_devices()
            RemoveHandler obj.Deserialized, AddressOf _contact_deserialized_handler_0
        End Sub
#Region "Labels"
        ''' <summary>
        ''' Labels are saved as one serialized byte array per label; list order is kept, so indexes
        ''' still match the slot keys after loading.
        ''' </summary>
        Public Shared Function _to_text(_db_labels As List(Of Byte())) As List(Of vdMText)
            Dim _result As New List(Of vdMText)
            For Each _label As Byte() In _db_labels
                _result.Add(_deserialize(Of vdMText)(_label))
            Next
            Return _result
        End Function
        Public Shared Function _to_byte(_db_labels As List(Of vdMText)) As List(Of Byte())
            Dim _result As New List(Of Byte())
            For Each _label As vdMText In _db_labels
                _result.Add(_serialize(_label))
            Next
            Return _result
        End Function
        Protected _db_labels As List(Of vdMText)
        ''' <summary>
        ''' Clones the other receiver's labels without a document; the geometry cache is cleared so
        ''' the next rebuild does not keep the copies unchecked.
        ''' </summary>
        Public Sub _clone_db_labels(_cp As Receiver)
            _db_labels_geometry = Nothing
            _db_labels = New List(Of vdMText)
            For Each _label As vdMText In _cp._db_labels
                _db_labels.Add(_label.Clone(Nothing))
            Next
        End Sub
        ''' <summary>
        ''' For v1.2.3 or previous
        ''' </summary>
        ''' <param name="info"></param>
        ''' <remarks></remarks>
        Protected Sub _DESERIALIZE_CONTACT_1(info As System.Runtime.Serialization.SerializationInfo)
            ' Version 1 stores the arrangement directly, but hooking its devices waits for its
            ' Deserialized event.
            _contact = info.GetValue("_contact", GetType(IncomerArrangement))
            AddHandler _contact.Deserialized, AddressOf _contact_deserialized_handler
        End Sub
        Protected Sub _DESERIALIZE_CONTACT_0(info As System.Runtime.Serialization.SerializationInfo)
            ' Version 0: _contact is not set here; _contact_deserialized_handler_0 creates it once
            ' the old arrangement finishes loading.
            Dim _cont_arr As LayoutDependentArrangement = info.GetValue("_contact", GetType(LayoutDependentArrangement))
            AddHandler _cont_arr.Deserialized, AddressOf _contact_deserialized_handler_0
        End Sub
        ''' <summary>
        ''' A missing version entry makes GetValue throw; the catch treats that as version 0, the
        ''' older layout.
        ''' </summary>
        Protected Overridable Sub _deserialize_contact(info As System.Runtime.Serialization.SerializationInfo)
            Dim _serialized_version As UInteger
            Try
                _serialized_version = info.GetValue("_serialize_version_receiver", GetType(UInteger))
            Catch ex As Exception
                _serialized_version = 0
            End Try
            If _serialized_version = 0 Then
                _DESERIALIZE_CONTACT_0(info)
            Else
                _DESERIALIZE_CONTACT_1(info)
            End If
        End Sub
        ''' <summary>
        ''' Entries are scanned by name so optional ones load only when present: orientation in
        ''' either object or integer form, and the three label-setting strings; missing ones keep
        ''' their defaults. After the scan the contact is restored by version and fresh preview
        ''' arrangements get their handlers.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, _
                                                context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            For Each entry As SerializationEntry In info
                Select Case entry.Name
                    Case "_receiver_orientation" : _receiver_orientation = info.GetValue("_receiver_orientation", GetType(Relative))
                    ' GetObjectData writes only the integer form; the object form is read for
                    ' older data.
                    Case "_receiver_orientation_int" : _receiver_orientation = IntToOrientation(info.GetValue("_receiver_orientation_int", GetType(Integer)))
                    Case "_conductor_label" : conductor_label = info.GetValue("_conductor_label", GetType(String))
                    Case "_db_labels" : _db_labels = _to_text(info.GetValue("_db_labels", GetType(List(Of Byte()))))
                    Case "_dblo" : _db_label_offsets_text = info.GetString("_dblo")
                    Case "_dblh" : _db_labels_hidden_text = info.GetString("_dblh")
                    Case "_dblt" : _db_label_turns_text = info.GetString("_dblt")
                End Select
            Next
            ' Uses the base shape's _orientation, which the base constructor has already restored.
            _obtain_label_insertion_points_from_orientation(_orientation)
            _deserialize_contact(info)
            _reset_tentative_contact_array()
            _reset_available_contact_arrays()
            _connect_handlers_tentative_contact()
            _connect_handlers_available_contact()
        End Sub

        ''' <summary>
        ''' Orientation is written as an integer, and only when set. The three label settings are written only when not
        ''' default, so a receiver without them loads with defaults. Version 1 is always written, so
        ''' a reload takes the _DESERIALIZE_CONTACT_1 path.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, _
                                                   context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            If _receiver_orientation IsNot Nothing Then info.AddValue("_receiver_orientation_int", OrientationToInt(_receiver_orientation))
            info.AddValue("_contact", _contact)
            info.AddValue("_conductor_label", conductor_label)
            ' Labels go out through _to_byte, matching _to_text in the loading constructor.
            info.AddValue("_db_labels", _to_byte(_db_labels))
            ' The three settings go through the same text properties the constructor's setters
            ' parse, so the format round-trips.
            Dim _dblo As String = _db_label_offsets_text
            If _dblo IsNot Nothing Then info.AddValue("_dblo", _dblo)
            Dim _dblh As String = _db_labels_hidden_text
            If _dblh IsNot Nothing Then info.AddValue("_dblh", _dblh)
            Dim _dblt As String = _db_label_turns_text
            If _dblt IsNot Nothing Then info.AddValue("_dblt", _dblt)
            info.AddValue("_serialize_version_receiver", 1)
        End Sub
#End Region
        ''' <summary>
        ''' New receivers start with an empty label list and a fresh contact arrangement whose
        ''' update and orientation events are connected to this receiver.
        ''' </summary>
        Public Sub New()
            _Defaults()
            _reset_contact_array()
            _reset_tentative_contact_array()
            _reset_available_contact_arrays()
            _connect_handlers_tentative_contact()
            _connect_handlers_available_contact()
        End Sub
        ''' <summary>
        ''' The contact arrangement is cloned and its devices hooked to this receiver rather than
        ''' the source; labels are cloned and the move/turn/hide settings deep-copied last.
        ''' </summary>
        Public Sub New(cp As Receiver)
            MyBase.New(cp)
            _contact = cp._contact._clone()
            _reset_tentative_contact_array()
            _reset_available_contact_arrays()
            _connect_handlers_tentative_contact()
            _connect_handlers_available_contact()
            _hook_all_contact_devices()
            If cp.conductor_label IsNot Nothing Then
                conductor_label = cp.conductor_label.Clone
            End If
            _connect_handlers_contact()
            _receiver_orientation = cp._receiver_orientation
            DontDrawIncomerConductor = cp.DontDrawIncomerConductor
            _clone_db_labels(cp)
            _copy_db_label_settings(cp)
        End Sub
        ''' <summary>
        ''' Shadows the base default routine to also create the empty label list.
        ''' </summary>
        Public Shadows Sub _Defaults()
            MyBase._Defaults()
            _db_labels = New List(Of vdMText)
        End Sub
#Region "Layout"
        ''' <summary>
        ''' Maps a point from a device's local space to the world by combining the device ECS with
        ''' the receiver ECS.
        ''' </summary>
        Protected Function _transformed_label_location(_location As gPoint, _device_ecs As Matrix) As Object
            Dim _self_ecs As Matrix = ECSMatrix
            Dim _to As New gPoint
            With _device_ecs * _self_ecs
                .TransformPt(_location, _to)
            End With
            Return _to
        End Function

        ''' <summary>
        ''' World location of the first label of the device at position _lindex in chain _index.
        ''' </summary>
        Protected Function _device_label_location_internal(_list As LinearArrangement, _index As Integer, _lindex As Integer) As Object
            Dim _device As BaseShape = _list(_index)(_lindex)
            Dim _location_relative As gPoint = _device._label_one.InsertionPoint
            Dim _device_ecs As Matrix = _device.ECSMatrix
            Return _transformed_label_location(_location_relative, _device_ecs)
        End Function
        Public Function _contact_device_label_location(_index As Integer) As gPoint
            Return _device_label_location_internal(_contact, 0, _index)
        End Function

        Protected Function _direction_from_orientation(_terminal_orientation As Layouts.Algo.Relative) As Object
            Return _orientation._terminal_direction(_terminal_orientation.GetType)
        End Function
        ''' <summary>
        ''' input inside the world of the schematics symbol ecs
        ''' identity matrix cannot be the ecs
        ''' </summary>
        ''' <param name="_direction"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _orientation_from_direction(_direction As Layouts.Algo.Orientation) As Object
            Return _orientation._terminal_orientation(_direction)
        End Function
#Region "TransformOrientations"
        ''' <summary>
        ''' Transform word orientation to Relative to a world schematic symbol
        ''' identity matrix cannot be the ecs
        ''' bottom is the principal orientation of the symbols
        ''' if the ecs of the device is identity and the device succeeds a rotation of pi/2 radium then 
        ''' top,l,r,b is converted to l,b,r,t
        ''' the method always transforms identity to identity
        ''' the input orientation relative to the world must correspond to inputs of this subroutine
        ''' </summary>
        ''' <param name="_r"></param>
        ''' <returns>Relative orientation respected to the receiver</returns>
        ''' <remarks></remarks>
        Public Function _local_receiver_orientation(_r As Relative) As Relative
            ' Absolute to local: the direction vector is put through the inverse ECS without
            ' translation, then snapped to the nearest axis; e.g. with the receiver rotated +90
            ' degrees, absolute Right (1,0) becomes (0,-1), i.e. Bottom.
            Dim _directional_vector_param As Object = _vector_from_orientation(_r)
            Dim _directional_vector_param_ECS As gPoint = _inverse_ecs_transform(_directional_vector_param)
            Return _orientation_from_vector(_directional_vector_param_ECS)
        End Function
        ''' <summary>
        ''' Note: ecs_transform is not used in order to respect directional vector length
        ''' </summary>
        ''' <param name="_orientation"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _vector_from_orientation(_orientation As Layouts.Algo.Relative) As Object
            ' Unit vectors for the four sides; any other type matches no case and the function
            ' returns Nothing.
            Select Case _orientation.GetType
                Case GetType(Top)
                    Return New gPoint(0, 1)
                Case GetType(Bottom)
                    Return New gPoint(0, -1)
                Case GetType(Left)
                    Return New gPoint(-1, 0)
                Case GetType(Right)
                    Return New gPoint(1, 0)
            End Select
            'default case should not occur
        End Function
        ''' <summary>
        ''' Return orientation from vector
        ''' Note: _inverse_ecs_transform is not used in order to respect directional vector length
        ''' </summary>
        ''' <param name="_gp"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function _orientation_from_vector(_gp As gPoint) As Object
            ' Snaps to the axis whose component magnitude is closer to 1: (0.9,0.3) gives 0.1
            ' against 0.7, so x wins and the result is _right; ties, including (0,0), go to the y
            ' branch, and (0,0) yields _bottom.
            If Math.Abs(Math.Abs(_gp.x) - 1) < Math.Abs(Math.Abs(_gp.y) - 1) Then
                If _gp.x > 0 Then
                    Return _right
                Else
                    Return _left
                End If
            Else
                If _gp.y > 0 Then
                    Return _top
                Else
                    Return _bottom
                End If
            End If
        End Function
        ''' <summary>
        ''' pass from local orientation to absolute
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _real_receiver_orientation() As Relative
            ' Local to absolute through _real_orientation; with no orientation stored it falls
            ' back to _bottom.
            If _receiver_orientation IsNot Nothing Then
                Return _real_orientation(_receiver_orientation)
            Else
                Return _bottom
            End If
        End Function
        ''' <summary>
        ''' Full transform including translation, for positions rather than directions.
        ''' </summary>
        Protected Function _ecs_transform_full(_gp As gPoint) As gPoint
            Dim _to As New gPoint
            ECSMatrix.Clone.TransformPt(_gp, _to)
            Return _to
        End Function
        ''' <summary>
        ''' if matrix orientation has not value then bottom is the default orientation.
        ''' Directions are usefull only for an ECS matrix with no rotation. 
        ''' if the direction is not along x,y direction than the device 
        ''' cannot directed correctly to the device and thus the receiver is placed randomly 
        ''' thus the bottom orientation is placed based on the a translation of the orientation.
        ''' we do not use a full transformation of ecs on _gp in order for size to be maintained.
        ''' </summary>
        ''' <param name="_gp"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _ecs_transform(_gp As gPoint) As gPoint
            ' Direction transform: the translation is cleared on a clone so a unit vector is
            ' rotated, not moved; the resulting length matters because _orientation_from_vector
            ' compares components with 1.
            Dim _to As New gPoint
            With ECSMatrix.Clone
                .Offset = New gPoint 'size is maintained so we use offset manually here
                .ScaleMatrix(1, 1, 1)
                .TransformPt(_gp, _to)
            End With
            Return _to
        End Function
        ''' <summary>
        ''' This routine is based on a 100% assumption that oreintation transforms are maintained
        ''' for every ecs matrix
        ''' we may want to reconsider it
        ''' </summary>
        ''' <param name="_gp"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _inverse_ecs_transform(_gp As gPoint) As gPoint
            ' Inverse counterpart of _ecs_transform, also without translation.
            Dim _to As New gPoint
            With ECSMatrix.Clone.GetInvertion
                .Offset = New gPoint
                .ScaleMAtrix(1, 1, 1)
                .TransformPt(_gp, _to)
            End With
            Return _to
        End Function
        ''' <summary>
        ''' _gp is the local orientation of the local orientation vector
        ''' _gp=new gpoint(0,1)
        ''' output this orientation
        ''' </summary>
        ''' <param name="_gp"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _inverse_ecs_transform_full(_gp As gPoint) As gPoint
            ' Full inverse including translation, for world positions.
            Dim _to As New gPoint
            ECSMatrix.Clone.GetInvertion.TransformPt(_gp, _to)
            Return _to
        End Function

        ''' <summary>
        ''' pass from absolute orientation to local
        ''' </summary>
        ''' <param name="_r"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _real_orientation(_r As Relative) As Relative
            ' Maps a local orientation to an absolute one: vector, forward ECS rotation, nearest
            ' axis.
            Dim _directional_vector_param As Object = _vector_from_orientation(_r)
            Dim _directional_vector_param_ECS As gPoint = _ecs_transform(_directional_vector_param)
            Return _orientation_from_vector(_directional_vector_param_ECS)
        End Function
        ''' <summary>
        ''' Every device that updates labels according to orientation reimplement these labels
        ''' and needs to update them based on the corresponding orientation
        ''' </summary>
        ''' <param name="_r"></param>
        ''' <remarks></remarks>
        Public Overridable Sub _prepare_labels_for_orientation(_r As Relative)
        End Sub
        ''' <summary>
        ''' Depending on orientation acquire the corresponding label instertion point
        ''' </summary>
        ''' <param name="_r"></param>
        ''' <remarks></remarks>
        Protected Overridable Sub _obtain_label_insertion_points_from_orientation(_r As Relative)
        End Sub
        ''' <summary>
        ''' Also the NeedsPreparation handler for hooked devices. It acts when the receiver is
        ''' registered in a document and has an absolute orientation: the arrangement picks the
        ''' device's orientation, the device is held to the receiver ECS, and its labels are laid
        ''' out again.
        ''' </summary>
        Protected Overridable Sub _prepare_device_for_transformation_internal(_shape As BaseShape)
            Dim device As Device = _shape
            If Me.IsDocumentRegister AndAlso _absolute_orientation IsNot Nothing Then
                _check_undo()
                _update()
                device.Update()
                Dim _rel As Relative = _contact._device_orientation(_absolute_orientation)
                device._absolute_orientation = _rel
                device._prevent_free_orientation(Me.ECSMatrix)
                device._prepare_labels_for_orientation()
                device._prepare_labels_for_transformation(ECSMatrix, False)
                device.Update()
            End If
        End Sub
        Protected Overridable Sub _prepare_devices_for_transformation()
            ' Runs once the arrangement is marked prepared and chain 0 exists.
            If _contact IsNot Nothing AndAlso _contact._prepared AndAlso _contact(0) IsNot Nothing Then
                _check_undo()
                For _index As Integer = 0 To _contact(0).Count - 1
                    Dim _device As Device = CType(_contact(0)(_index), Device)
                    If _device IsNot Nothing Then
                        _prepare_device_for_transformation_internal(_device)
                    End If
                Next
            End If
        End Sub
#End Region
#Region "Reduce/Recreate ProtectiveDevices Shapes"
        ''' <summary>
        ''' Overriden by CustomFeeder
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _recreate_figure()
            ' Rebuilds the receiver figure, then each device in chain 0.
            _check_undo()
            _recreate_figure_internal()
            For Each _incomer As BaseShape In _contact(0)
                _incomer._recreate_figure_internal()
            Next
        End Sub
        ''' <summary>
        ''' Overriden by CustomFeeder
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _reduce_figure()
            _check_undo()
            _reduce_figure_internal()
            For Each _incomer As BaseShape In _contact(0)
                _incomer._reduce_figure_internal()
            Next
        End Sub
        ''' <summary>
        ''' Overriden by CustomFeeder
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _reduce_labels()
            _check_undo()
            MyBase._reduce_labels()
            For Each _incomer As BaseShape In _contact(0)
                _incomer._reduce_labels()
            Next
        End Sub
        ''' <summary>
        ''' Overriden by CustomFeeder
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _recreate_labels()
            _check_undo()
            MyBase._recreate_labels()
            For Each _incomer As BaseShape In _contact(0)
                _incomer._recreate_labels()  'resets _incomer._label_one.InsertionPoint
            Next
        End Sub
#End Region
        Public Overrides Sub Update() 'Custom Shapes overriden must call this in implementation
            MyBase.Update()
        End Sub
        ''' <summary>
        ''' Devices are updated before the base so the base update sees current device geometry.
        ''' </summary>
        Public Overrides Sub UpdateEverything()
            _update_contact_devices()
            MyBase.UpdateEverything()
        End Sub
        ''' <summary>
        ''' Update all contact symbols prior to preparation
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _update_contact_devices()
            If _contact IsNot Nothing And _absolute_orientation IsNot Nothing AndAlso _contact._prepared AndAlso _contact(0) IsNot Nothing Then
                For _index As Integer = 0 To _contact(0).Count - 1
                    Dim _device As Device = CType(_contact(0)(_index), Device)
                    If _device IsNot Nothing Then
                        _device.Update()
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' With a block given, true when the insert uses a block of that name; otherwise true when
        ''' the insert's block carries a "Texts" extended property.
        ''' </summary>
        Protected Overridable Function _insert_has_labels(_insert As vdInsert, _block As vdBlock, _formerly As Boolean) As Boolean
            If _block IsNot Nothing Then
                Return _insert.Block.Name = _block.Name
            ElseIf _insert.Block IsNot Nothing Then
                Return _insert.Block.XProperties("Texts") IsNot Nothing
            End If
            Return False
        End Function
        ''' <summary>
        ''' Only CustomFigure shapes with an insert count; with _formerly set, having block labels
        ''' is enough, otherwise the block is matched by reference or the figure's own check
        ''' decides.
        ''' </summary>
        Protected Function _shape_has_label(_shape As BaseShape, _block As vdBlock, _formerly As Boolean) As Boolean
            Dim _csh As CustomFigure = TryCast(_shape, CustomFigure)
            If _csh IsNot Nothing AndAlso _csh._insert IsNot Nothing Then
                If _formerly AndAlso _csh._block_labels IsNot Nothing AndAlso _csh._block_labels.Count > 0 Then
                    Return True
                ElseIf _block IsNot Nothing Then
                    Return _csh._insert.Block Is _block
                Else
                    Return _csh._insert_has_labels(_csh._insert, _block, _formerly)
                End If
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Stops at the first shape with labels; with no match it reaches the end without a Return
        ''' and gives the function's default value, which reads as False.
        ''' </summary>
        Protected Function _list_has_labels(_list As LinkedList(Of BaseShape), _block As vdBlock, _formerly As Boolean)
            For Each _shape As BaseShape In _list
                If _shape_has_label(_shape, _block, _formerly) Then
                    Return True
                End If
            Next
        End Function


        Public Overridable Function _has_block_labels(_block As vdBlock, _formerly As Boolean) As Boolean
            Return _list_has_labels(_contact(0), _block, _formerly)
        End Function
        Public Overridable Sub _add_user_figure_holders(_holders As HashSet(Of CustomFigure))
            _add_user_figure_holders(_contact, _holders)
        End Sub
        ''' <summary>
        ''' Collects CustomFigure shapes from every chain of the arrangement; the HashSet drops
        ''' duplicates.
        ''' </summary>
        Protected Shared Sub _add_user_figure_holders(_arrangement As LayoutDependentArrangement, _holders As HashSet(Of CustomFigure))
            If _arrangement IsNot Nothing Then
                For Each _holder As Object In _arrangement
                    If _holder IsNot Nothing Then
                        For Each _shape As BaseShape In CType(_holder, IEnumerable)
                            Dim _fig As CustomFigure = TryCast(_shape, CustomFigure)
                            If _fig IsNot Nothing Then _holders.Add(_fig)
                        Next
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Re-runs preparation when a device in chain 0 uses the given block.
        ''' </summary>
        Public Overridable Sub _check_for_block_labels(_block As vdBlock)
            If _has_block_labels(_block, False) Then
                _preparations()
            End If
        End Sub
        ''' <summary>
        ''' Uses _formerly = True, so a figure that already had block labels triggers preparation
        ''' too.
        ''' </summary>
        Public Overridable Function _check_for_block_labels_incl()
            If _has_block_labels(Nothing, True) Then
                _preparations()
            End If
        End Function
        ''' <summary>
        ''' Preparation works when the receiver is registered in a document: the ECS is saved for
        ''' undo, the base prepares, and with a stored orientation the absolute orientation is
        ''' recomputed before devices are prepared.
        ''' </summary>
        Public Overrides Sub _preparations()
            _check_preparations()
            If MyBase.IsDocumentRegister Then
                _check_undo_ecs_matrix()
                MyBase._preparations()
                If _receiver_orientation IsNot Nothing Then
                    _absolute_orientation = _real_receiver_orientation() '  there is no need to put this into push rtns (we check undo anyway)
                    _prepare_devices_for_transformation()
                End If
            End If
        End Sub
        ''' <summary>
        ''' This method if overriden by the user instead of _preparations method
        ''' </summary>
        ''' <remarks>The main call of MyBase.Transformby(mat) is in the beginning of the code
        ''' this is why we modify _absolute_orientation before that</remarks>
        Public Overrides Sub Transformby(mat As Matrix)
            ' When _disable_post_transformation_routine is set, _absolute_orientation keeps its
            ' previous value.
            _check_undo_ecs_matrix()
            MyBase.Transformby(mat)  ' Calls Update()
            If Not _disable_post_transformation_routine Then
                _absolute_orientation = _real_receiver_orientation()
            End If
        End Sub
        Public Sub _unhook_all_contact_devices()
            If _contact IsNot Nothing Then
                _check_undo()
                For Each _incomer In _contact(0)
                    _unhook_contact_handlers(CType(_incomer, Device))
                Next
            End If
        End Sub
        ''' <summary>
        ''' Each device is unhooked first because AddHandler does not check for duplicates; without
        ''' it, repeated hooking would run the handlers several times.
        ''' </summary>
        Public Sub _hook_all_contact_devices()
            If _contact IsNot Nothing Then
                _check_undo()
                For Each _incomer As BaseShape In _contact(0)
                    _unhook_contact_handlers(CType(_incomer, Device))
                    _hook_contact_handlers(CType(_incomer, Device))
                Next
            End If
        End Sub
        ''' <summary>
        ''' New labels use height 2 and centred text; their position is set later by
        ''' _prepare_db_labels.
        ''' </summary>
        Protected Overridable Sub _add_label(_label As String, Optional _visibility As vdFigure.VisibilityEnum = vdFigure.VisibilityEnum.Visible)
            _check_undo()
            Dim _txt As New vdMText
            _txt.Height = 2
            _txt.TextString = _label.Clone
            _txt.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter
            _db_labels.Add(_txt)
            _txt.visibility = _visibility
        End Sub
        ''' <summary>
        ''' Overridable so subclasses can orient labels differently from the receiver.
        ''' </summary>
        Protected Overridable Function _orientation_for_labels() As Relative
            Return _real_receiver_orientation()
        End Function
        ''' <summary>
        ''' Rotates the label so it is aligned with the respective device
        ''' </summary>
        ''' <returns>Matrix for the labels</returns>
        ''' <remarks></remarks>
        Protected Overridable Function _get_db_labels_matrix() As Matrix
            ' Top and Bottom keep the identity, Left and Right use the base rotation matrix, and
            ' the result is scaled by 0.3 in x and y.
            Dim _mat As Matrix
            Select Case _orientation_for_labels.[GetType]()
                Case GetType(Layouts.Algo.Bottom)
                    _mat = Matrix.Identity.Clone()
                Case GetType(Layouts.Algo.Top)
                    _mat = Matrix.Identity.Clone()
                Case GetType(Layouts.Algo.Left)
                    _mat = _matrix_rotate_pos()
                Case GetType(Layouts.Algo.Right)
                    _mat = _matrix_rotate_pos()
            End Select
            _mat.ScaleMatrix(_db_labels_scale_factor, _db_labels_scale_factor, 1)
            Return _mat
        End Function
        ''' <summary>
        ''' Moves a label so its box sits beside point _p on the side given by the orientation, one
        ''' full box height or width from the centre. With the ECS translation removed, e.g. Bottom,
        ''' _p at (0,0), box centre (0,5) and height 2: the shift is (0,-5) then (0,-7), so the
        ''' centre ends at (0,-2). The shift is mapped back into receiver space and added to the
        ''' insertion point.
        ''' </summary>
        Protected Overridable Sub _db_label_insertion_point(_label As vdMText, _p As gPoint)
            _check_undo()
            _label.Update()
            _update()
            Dim _dim_box As New Box(_label.BoundingBox)
            Dim _abs_matrix_b As Matrix = ECSMatrix.Clone
            Dim _abs_matrix_b_i As Matrix = _abs_matrix_b.GetInvertion
            Dim _g_matrix = _label.ECSMatrix.Clone
            _abs_matrix_b.Offset = New gPoint
            _abs_matrix_b_i.Offset = New gPoint
            _g_matrix.Offset = New gPoint
            Dim _t_to_world_a_i As New gPoint
            _abs_matrix_b.TransformPt(_p, _t_to_world_a_i)
            _dim_box.TransformBy(_abs_matrix_b)
            Dim _t_insert_ext As gPoint = _t_to_world_a_i - _dim_box.MidPoint

            Select Case _orientation_for_labels.[GetType]()
                Case GetType(Layouts.Algo.Bottom)
                    _t_insert_ext.y -= _dim_box.Height
                Case GetType(Layouts.Algo.Top)
                    _t_insert_ext.y += _dim_box.Height
                Case GetType(Layouts.Algo.Left)
                    _t_insert_ext.x -= _dim_box.Width
                Case GetType(Layouts.Algo.Right)
                    _t_insert_ext.x += _dim_box.Width
            End Select
            Dim _t_insert_ext_inv As New gPoint
            _abs_matrix_b_i.TransformPt(_t_insert_ext, _t_insert_ext_inv)
            _label.InsertionPoint += _t_insert_ext_inv
            _label.Update()
        End Sub
        ''' <summary>
        ''' assumes that every other shape position has been preset
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub _db_labels_insertion_points()
            ' The base receiver places label 0 against connection 0, so it expects at least one
            ' label.
            _check_undo()
            _db_label_insertion_point(_db_labels(0), _contact._connections(0).Clone)
        End Sub
        ''' <summary>
        ''' Label layout runs in order: each label's own ECS is undone; it is rotated by the
        ''' orientation matrix times the inverse receiver ECS (translation cleared) so it stays
        ''' upright in the world; then base placement, turns, and last user offsets, which therefore
        ''' override the centred position.
        ''' </summary>
        Public Overridable Sub _prepare_db_labels()
            _check_undo()
            For Each _label As vdMText In _db_labels
                _label.Update()
            Next
            _update()
            Dim _orientation As Matrix = _get_db_labels_matrix
            Dim _imatrix As Matrix = ECSMatrix.GetInvertion
            _imatrix.Offset = New gPoint
            For Each _label As vdMText In _db_labels
                Dim _bimat As Matrix = _label.ECSMatrix.Clone.GetInvertion
                _label.Transformby(_bimat)
                ' The translation is zeroed so this step only rotates and scales; positions come
                ' from _db_labels_insertion_points.
                Dim _rot As Matrix = _orientation * _imatrix
                _rot.Offset.x = 0
                _rot.Offset.y = 0
                _rot.Offset.z = 0
                _label.Transformby(_rot)
                _label.Update()
            Next
            _db_labels_insertion_points()
            _apply_db_label_turns()
            _apply_db_label_offsets()
        End Sub
        ''' <summary>
        ''' Returns whether any label existed before clearing; the geometry cache is left as it was.
        ''' </summary>
        Public Overridable Function _remove_db_labels() As Boolean
            _check_undo()
            Dim _ret As Boolean = _db_labels.Count > 0
            _db_labels.Clear()
            Update()
            Return _ret
        End Function

        ''' <summary>
        ''' Builds one label from the circuit tree: [ref].Group is the circuit node and its Group
        ''' the layout. Text is a first line (page reference, "From:" prefix or empty), the
        ''' description broken after 26 characters, and an optional "Way: " line; visibility follows
        ''' _condition_for_management.
        ''' </summary>
        Protected Overridable Sub _add_labels()
            _check_undo()
            Dim _treenode As CircuitOM = [ref].Group
            Dim _grp As CircuitOM = _treenode.Group
            Dim _lay As LayoutOM = _grp
            Dim _label As String = ""
            Dim _label_start As String = ""
            Dim _label_start_extra As String = ""

            Dim _label_from As String = ""
            ' Supplies use their description; boards use their plan prefix, falling back to their
            ' description.
            If TypeOf _grp.TreeNode Is ElectricalOMCommon.supply Then
                _label = CType(_grp.TreeNode, ElectricalOMCommon.supply).Description
            ElseIf TypeOf _grp.TreeNode Is ElectricalOMCommon.db Then
                Dim _db As ElectricalOMCommon.db = CType(_grp.TreeNode, ElectricalOMCommon.db)
                _label = CType(_grp.TreeNode, ElectricalOMCommon.element)._PlanPrefix  'e.g. "KP12.S2.-F5.1 0.6kW 15A 30mA"
                If _label Is Nothing OrElse _label.Length = 0 Then
                    _label = CType(_grp.TreeNode, ElectricalOMCommon.element)._Description  'e.g. "KP12.S2.-F5.1 0.6kW 15A"
                End If
                ' Busbar trunking sections put their prefix, when not empty, before the text.
                If _db.BusBarTrunkingSection Then
                    Dim _tag As String = _db.getBTSPrefix()
                    If _tag IsNot Nothing AndAlso _tag.Length > 0 Then
                        _label = _tag + " " + _label
                    End If
                End If
                ' A way position is added for boards that are not busbar trunking, with kind below
                ' 100 and not split for reports, when the linked tree node is not an FC node or is
                ' an FC node that shows its conductor.
                If Not _db.BusBarTrunkingSection AndAlso Not _db.BusBarTrunkingSystem Then
                    If TypeOf [ref].TreeNode IsNot ElectricalOMCommon.Tree.TreeNode OrElse CType([ref].TreeNode, ElectricalOMCommon.Tree.TreeNode).TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC OrElse (CType([ref].TreeNode, ElectricalOMCommon.Tree.TreeNode).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC AndAlso Not CType([ref].TreeNode, ElectricalOMCommon.element).HideConductor) Then
                        If _db.kind < 100 AndAlso Not _db.IsSplitBoardForEXCEL_Reports Then
                            Dim _add_way As Boolean = True 'if the feeder has no hidden ways
                            ' A custom feeder with hidden ways gets the "From:" prefix instead of
                            ' a way; an exception from HasHiddenWays is swallowed, leaving
                            ' _add_way True.
                            If TypeOf CType(_db, ElectricalOMCommon.Tree.TreeNode).Tag.Internal Is CustomFeeder Then
                                Dim _custom_feeder As CustomFeeder = CType(CType(_db, ElectricalOMCommon.Tree.TreeNode).Tag.Internal, CustomFeeder)
                                Try
                                    If _custom_feeder.HasHiddenWays Then _add_way = False
                                Catch ex As Exception
                                End Try
                            End If
                            If _add_way Then
                                ' Single-phase boards ask for the way position with mode False,
                                ' others with True.
                                Dim _mode As Boolean = If(_db.type = Electrical.TypeMeasurement.SingleP, False, True)
                                _label_start = CType(_treenode.TreeNode, ElectricalOMCommon.element).getWayPosition(_mode, False)
                                _label_start = vbCrLf + "Way: " + _label_start
                            Else
                                _label_from = _from_word()
                            End If
                        End If
                    End If
                End If
                'set label start here
                If Not CType(_lay, PelmeRa.Primitives.BaseOM).Layer Is CType(_grp, PelmeRa.Primitives.BaseOM).Layer Then
                    ' When the layout and the group are on different layers and the element shows
                    ' pages, the page reference is the fourth "#@@#"-separated field of the root
                    ' container's label for the layout layer; it needs at least four fields.
                    If TypeOf _grp.TreeNode Is ElectricalOMCommon.element Then
                        If CType(_grp.TreeNode, ElectricalOMCommon.element).ShowPages Then
                            Dim _root_layout As RootContainer = _lay._obtain_root_container
                            If _root_layout IsNot Nothing AndAlso _root_layout._layers_labels_dictionary.ContainsKey(CType(_lay, PelmeRa.Primitives.BaseOM).Layer) Then
                                Dim _s() As String = _root_layout._layers_labels_dictionary(CType(_lay, PelmeRa.Primitives.BaseOM).Layer).Split(New String() {"#@@#"}, StringSplitOptions.None)
                                If _s.Length >= 4 Then
                                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                                        _label_start_extra = "From page: " & _s(3)
                                    Else
                                        _label_start_extra = "Από σελ.: " & _s(3)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' 1 or 0 from _condition_for_management, passed as the label visibility.
            Dim _vis As Integer
            If _lay._condition_for_management(_grp) Then
                _vis = 1
            Else
                _vis = 0
            End If
            ' One line break is inserted after 26 characters; e.g. a 30-character text becomes 26
            ' characters, CRLF, then the last 4; longer texts are not broken again.
            Dim _def As Integer = 26
            If _label IsNot Nothing AndAlso _label.Length > _def Then
                _label = _label.Substring(0, _def) & vbCrLf & _label.Substring(_def, _label.Length - _def)
            End If

            If TypeOf (_grp.TreeNode) Is ElectricalOMCommon.element Then
                ' A custom way label replaces the way line, even where the hidden-ways case gave
                ' no way.
                Dim _custom_label As String = CType(_grp.TreeNode, ElectricalOMCommon.element).getCustomWayLabel()
                If _custom_label IsNot Nothing Then
                    _label_start = vbCrLf + "Way: " + _custom_label
                End If
            End If
            ' The page reference wins over the "From:" prefix; with both empty the text starts
            ' with a line break.
            _add_label(If(_label_start_extra.Length > 0, _label_start_extra, _label_from) & vbCrLf & _label & _label_start, _vis)
        End Sub

        ''' <summary>
        ''' Labels are rebuilt only when the reference has a group and that group has a group, i.e.
        ''' a circuit inside a layout.
        ''' </summary>
        Protected Overridable Function _should_recreate_labels() As Boolean
            Return [ref] IsNot Nothing AndAlso [ref].Group IsNot Nothing AndAlso [ref].Group.Group IsNot Nothing 'represents a shapes in first place has a circuit symbol in layout
        End Function
        ''' <summary>
        ''' Rebuilds labels and keeps the old list. With SkipUnchangedSchematicLabels on and
        ''' _db_labels_as_before true, the old labels are put back with their positions and the
        ''' method returns without Update; otherwise the new labels are laid out and the geometry
        ''' fingerprint saved.
        ''' </summary>
        Public Overridable Sub _recreate_db_labels()
            If _should_recreate_labels() Then
                _check_undo()
                Dim _before As New List(Of vdMText)(_db_labels)
                _db_labels.Clear()
                If [ref] IsNot Nothing Then
                    _add_labels()
                    _apply_db_labels_hidden()
                    If ElectricalOMCommon.Functions.SkipUnchangedSchematicLabels AndAlso _db_labels_as_before(_before) Then
                        _db_labels.Clear()
                        _db_labels.AddRange(_before)
                        Return
                    End If
                    _prepare_db_labels()
                    _db_labels_geometry = _db_labels_geometry_key()
                End If
                Update()
            End If
        End Sub
        ''' <summary>
        ''' Unchanged means same count and, per index, same text and visibility; if every new label
        ''' is invisible the geometry is ignored, otherwise the saved fingerprint must equal the
        ''' current one.
        ''' </summary>
        Private Function _db_labels_as_before(_before As List(Of vdMText)) As Boolean
            If _before.Count <> _db_labels.Count Then Return False
            Dim _hidden As Boolean = True
            For _j As Integer = 0 To _db_labels.Count - 1
                If _before(_j).TextString <> _db_labels(_j).TextString OrElse _before(_j).visibility <> _db_labels(_j).visibility Then Return False
                If _db_labels(_j).visibility <> vdFigure.VisibilityEnum.Invisible Then _hidden = False
            Next
            Return _hidden OrElse (_db_labels_geometry IsNot Nothing AndAlso _db_labels_geometry = _db_labels_geometry_key())
        End Function
        ''' <summary>
        ''' Fingerprint of what decides label placement: world images of the origin and the x and y
        ''' unit points, the label orientation type name, the anchor point(s), and the offset and
        ''' turn texts. E.g. identity ECS, Bottom, anchor (0,0), one offset:
        ''' "0,0,0;1,0,0;0,1,0;Bottom|0,0|#0=1.5,-2|".
        ''' </summary>
        Protected Function _db_labels_geometry_key() As String
            Dim _sb As New StringBuilder
            Dim _bmat As Matrix = ECSMatrix
            If _bmat IsNot Nothing Then
                For Each _local As gPoint In {New gPoint(0, 0, 0), New gPoint(1, 0, 0), New gPoint(0, 1, 0)}
                    Dim _world As New gPoint
                    _bmat.TransformPt(_local, _world)
                    _sb.Append(_world.x.ToString("R")).Append(","c).Append(_world.y.ToString("R")).Append(","c).Append(_world.z.ToString("R")).Append(";"c)
                Next
            End If
            _sb.Append(_orientation_for_labels.[GetType]().Name).Append("|"c)
            _db_labels_points_key(_sb)
            _sb.Append("|"c).Append(_db_label_offsets_text)
            _sb.Append("|"c).Append(_db_label_turns_text)
            Return _sb.ToString()
        End Function

        ''' <summary>
        ''' Overridable so receivers with more anchors can add them to the fingerprint.
        ''' </summary>
        Protected Overridable Sub _db_labels_points_key(_sb As StringBuilder)
            If _contact IsNot Nothing AndAlso _contact._connections IsNot Nothing AndAlso _contact._connections.Length > 0 AndAlso _contact._connections(0) IsNot Nothing Then
                _sb.Append(_contact._connections(0).x.ToString("R")).Append(","c).Append(_contact._connections(0).y.ToString("R"))
            End If
        End Sub
        ''' <summary>
        ''' Copies the other receiver's labels as clones with copied insertion points, then its
        ''' move/turn/hide settings; the geometry cache is cleared so the next rebuild places them
        ''' again.
        ''' </summary>
        Public Overrides Sub _mirror_labels(_other_shape As BaseShape)
            MyBase._mirror_labels(_other_shape)
            Dim _receiver As Receiver = CType(_other_shape, Receiver)
            If _receiver._db_labels IsNot Nothing Then
                _db_labels_geometry = Nothing
                _db_labels = New List(Of vdMText)
                For Each _label As vdMText In _receiver._db_labels
                    Dim _txt As vdMText = _label.Clone(Nothing)
                    _txt.InsertionPoint = _label.InsertionPoint.Clone
                    _db_labels.Add(_txt)
                Next
                _copy_db_label_settings(_receiver)
            End If
        End Sub
#End Region
#Region "Under Commands"
        ''' <summary>
        ''' When set, _add_contact_entities leaves Incomer and Cable shapes out of the drawn
        ''' entities.
        ''' </summary>
        Public DontDrawIncomerConductor As Boolean
#Region "Install/Remove Incomers"
        ''' <summary>
        ''' Swaps the incomer for one built from d's block name at the position of the old one,
        ''' carrying over its label settings, then repositions the chain.
        ''' </summary>
        Public Sub ReinstallIncomer(d As Incomer)
            Dim lindex, _label_properties
            _find_and_remove_device(Of Incomer)(lindex, _label_properties)
            Dim _incomer_cpd As Incomer = New Incomer(d._block.Name)
            install_contact_device_at(_incomer_cpd, lindex)
            _incomer_cpd._apply_properties_label_one(_label_properties)
            _reposition_contact_devices()
            Update()
        End Sub

        ''' <summary>
        ''' Installs into chain 0 an optional spacer, then, unless the element hides its conductor,
        ''' a Cable and the default incomer, and puts conductor_label on the cable.
        ''' </summary>
        Protected Sub _standard_devices(Optional _install_empty_device As Boolean = True)
            _check_undo()
            If _install_empty_device Then
                Dim _initial_device As New EmptyDevice(_default_extension_padding)
                _hook_contact_handlers(_initial_device)
                _contact._install_device(_initial_device, 0)
            End If
            If TypeOf [ref] Is CircuitOM AndAlso TypeOf [ref].Treenode Is ElectricalOMCommon.element Then
                If CType([ref].Treenode, ElectricalOMCommon.element).HideConductor Then
                    Return
                End If
            End If
            Dim _conductor As New Cable(_padding_bottom_conductor_label)
            _hook_contact_handlers(_conductor)
            _contact._install_device(_conductor, 0)
            Dim _incomer_cpd As Device = _default_incomer()
            _hook_contact_handlers(_incomer_cpd)
            _contact._install_device(_incomer_cpd, 0)
            _conductor_label(conductor_label)
        End Sub

        ''' <summary>
        ''' Rebuilds the arrangement. The first existing device moves straight into the new one, the
        ''' rest are unhooked and installed again; an empty chain gets the standard devices on a
        ''' reset connection.
        ''' </summary>
        Public Overridable Sub _graphic_receiver()
            _check_undo()
            Dim _udevices As Integer = _contact(0).Count
            If _udevices > 0 Then
                Dim _con As LinearArrangement = _contact
                _reset_contact_array()
                _contact._install_device(_con(0)(0), 0)
                For _k As Integer = 1 To _udevices - 1
                    _unhook_contact_handlers(_con(0)(_k))
                    _install_contact_device(_con(0)(_k))
                Next
            Else
                _reset_contact_array()
                _default_connection()
                _standard_devices()
            End If
            Update()
        End Sub
        ''' <summary>
        ''' Takes the first list only and queues the same device objects, not copies, into this
        ''' chain.
        ''' </summary>
        Public Overridable Sub _copy_contact_from(_other_contact_devices As LinkedList(Of BaseShape)())
            If _other_contact_devices IsNot Nothing AndAlso _other_contact_devices.Length > 0 Then
                For Each _device In _other_contact_devices(0)
                    _install_contact_device_q(CType(_device, Device))
                Next
            End If
        End Sub
#End Region
#End Region
        Protected Overrides Function _label_one_insertion_point() As gPoint
        End Function
        Protected Overrides Function _label_two_insertion_point() As gPoint
        End Function
#Region "GetProperties"
        ''' <summary>
        ''' Terminal point in receiver-local coordinates; Reterminal gives the world position.
        ''' </summary>
        Public ReadOnly Property Contact As gPoint
            Get
                Return _contact._connections(0)
            End Get
        End Property
        ''' <summary>
        ''' Sums the shapes' extents; an empty list gives 0 through the function's implicit return
        ''' variable.
        ''' </summary>
        Protected Shared Function _extent_from_list(_list As LinkedList(Of BaseShape)) As Double
            For Each _shape In _list
                _extent_from_list += _shape._extent()
            Next
        End Function
        Public Overridable ReadOnly Property ConductorExtent As Double
            Get
                Return _extent_from_list(_contact(0))
            End Get
        End Property


        ''' <summary>
        ''' Sets the cable label and, when a different incomer block is named, switches the incomer
        ''' symbol; a Nothing label does nothing.
        ''' </summary>
        Public Overridable Sub _conductor_label_q(label As String, _incomer_block As String)
            If label Is Nothing Then Return
            _check_undo()
            conductor_label = label
            Dim lindex As UInteger
            If _find_contact_device(Of Cable)(lindex) Then
                _contact(0)(lindex)._apply_label_one(label, True)
            End If
            If _find_contact_device(Of Incomer)(lindex) Then
                Dim _incomer As Incomer = _contact(0)(lindex)
                If _incomer_block IsNot Nothing AndAlso Not _incomer._kind = _incomer_block Then
                    _incomer._symbol_update(_incomer_block)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Like _conductor_label_q but without the incomer swap, and with the cable label height
        ''' taken from the global label-size settings when they say so.
        ''' </summary>
        Public Overridable Sub _conductor_label(label As String)
            If label Is Nothing Then Return
            _check_undo()
            conductor_label = label
            Dim lindex As Integer
            If _find_contact_device(Of Cable)(lindex) Then
                _contact(0)(lindex)._apply_label_one(label, True)
                If ElectricalOMCommon.GlobalData.LabelSizeSet IsNot Nothing AndAlso ElectricalOMCommon.GlobalData.LabelSizeSet.CablesUse Then
                    _contact(0)(lindex)._label_one.Height = ElectricalOMCommon.GlobalData.LabelSizeSet.Cables
                    _contact(0)(lindex)._label_one.Update()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Finds the first shape of type T, returning its position in lindex and its label settings
        ''' when it has a first label; if none is found lindex is set to Nothing, which a numeric
        ''' caller variable reads as 0.
        ''' </summary>
        Public Shared Function _find_device(Of T As Class)(ByVal _devices As LinkedList(Of BaseShape), ByRef lindex As Object, Optional ByRef _label_properties As LabelProperties = Nothing) As Boolean
            If _devices IsNot Nothing Then
                For lindex = 0 To _devices.Count - 1
                    If TryCast(_devices(lindex), T) IsNot Nothing Then
                        If _devices(lindex)._label_one IsNot Nothing Then
                            If _devices(lindex)._label_one IsNot Nothing Then
                                _label_properties = CType(_devices(lindex), Device)._get_label_one()
                            End If
                        End If
                        Return True
                    End If
                Next
            End If
            lindex = Nothing
            Return False
        End Function

        ''' <summary>
        ''' Default position for a new conductor: the end of the chain.
        ''' </summary>
        Public Overridable Function _position_conductor(l As LinkedList(Of BaseShape)) 'index of the first incomer device
            Return l.Count
        End Function
        Public Overridable Function _has_conductor() As Boolean
            Dim lindex As UInteger
            Return _find_device(Of Cable)(_contact(0), lindex)
        End Function
        ''' <summary>
        ''' _reposition true will reposition bottom04 bottom conductor set... 
        ''' else there should be a method to reposition but false is given when a layout is searched 
        ''' for each time _contact_arrays(...).Set call is made
        ''' </summary>
        ''' <param name="lindex"></param>
        ''' <param name="_reposition"></param>
        ''' <param name="_label_properties"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _remove_conductor(ByRef lindex As UInteger, Optional ByVal _reposition As Boolean = True, Optional ByRef _label_properties As LabelProperties = Nothing) As Boolean
            _check_undo()
            Dim _is_conductor_removed As Boolean = _find_device(Of Cable)(_contact(0), lindex, _label_properties)
            If _is_conductor_removed Then
                _remove_contact_device_at(lindex)
                _remove_contact_device_at(lindex)
            End If
            Update()
            If _reposition AndAlso _is_conductor_removed Then
                _terminal()
            End If
            Return _is_conductor_removed
        End Function
        ''' <summary>
        ''' Sets the label for the conductor
        ''' </summary>
        ''' <param name="label"></param>
        ''' <remarks></remarks>
        Public Sub install_conductor(label As String)
            ' Replaces or adds the conductor: an existing cable is removed without repositioning
            ' and its index and label settings kept; otherwise the chain end is used. Incomer and
            ' then cable are inserted at that index, the label applied, and the chain repositioned
            ' through _terminal.
            _check_undo()
            Dim _udevices As UInteger
            Dim _incomer_cpd As Device = _default_incomer()
            Dim _conductor As New Cable(_padding_bottom_conductor_label)
            Dim _label_properties As LabelProperties
            'replace
            If Not _remove_conductor(_udevices, False, _label_properties) Then
                _udevices = _position_conductor(_contact(0))
            End If
            _layout_device(_incomer_cpd)
            _layout_device(_conductor)
            _install_contact_device_at(_incomer_cpd, _udevices)
            _install_contact_device_at(_conductor, _udevices)
            _conductor._apply_label_one(label, True)
            _conductor._apply_properties_label_one(_label_properties)
            _terminal()
        End Sub

        ''' <summary>
        ''' Returns clones of the shapes that are not T, in order, walking the linked list by
        ''' labels; e.g. [A, T-shape, B] gives [A', B'].
        ''' </summary>
        Protected Shared Function _retrieve_devices_ex_internal(Of T As Class)(ByVal _list As LinkedList(Of BaseShape)) As LinkedList(Of BaseShape)
            Dim _l As New LinkedList(Of BaseShape)
            If _list IsNot Nothing Then
                Dim _element As LinkedListNode(Of BaseShape) = _list.First
                If _element IsNot Nothing Then
                    If TryCast(_element.Value, T) Is Nothing Then
                        _l.AddFirst(_element.Value.Clone)
                    End If
                    GoTo kkl
lpp:                _element = _element.Next
                    If TryCast(_element.Value, T) Is Nothing Then
                        _l.AddLast(_element.Value.Clone)
                    End If
kkl:                If _element.Next IsNot Nothing Then
                        GoTo lpp
                    End If
                End If
            End If
            Return _l
        End Function

        ''' <summary>
        ''' Clones every shape of the list in order; an empty or Nothing list gives an empty list.
        ''' </summary>
        Protected Shared Function _retrieve_devices_internal(ByVal _list As LinkedList(Of BaseShape)) As LinkedList(Of BaseShape)
            Dim _l As New LinkedList(Of BaseShape)
            If _list IsNot Nothing Then
                Dim _element As LinkedListNode(Of BaseShape) = _list.First
                If _element IsNot Nothing Then
                    _l.AddFirst(_element.Value.Clone)
lpp:                If _element.Next Is Nothing Then Return _l
                    _element = _element.Next
                    _l.AddLast(_element.Value.Clone)
                    GoTo lpp
                End If
            End If
            Return _l
        End Function
        Public Overridable Function _retrieve_contact_devices() As LinkedList(Of BaseShape)
            Return _retrieve_devices_internal(_contact(0))
        End Function

        ''' <summary>
        ''' Wraps the single chain in a one-element array for callers that expect several chains.
        ''' </summary>
        Public Overridable Function _retrieve_alt_contact_devices() As LinkedList(Of BaseShape)()
            Dim _altarray As Array = Array.CreateInstance(GetType(LinkedList(Of BaseShape)), 1)
            _altarray(0) = _retrieve_contact_devices()
            Return _altarray
        End Function

        ''' <summary>
        ''' True at the first shape of type T with _lindex at its position; otherwise _lindex ends
        ''' at the list count after the loop.
        ''' </summary>
        Private Function _find_contact_device(Of T As Class)(ByRef _lindex) As Boolean
            Dim _list As LinkedList(Of BaseShape) = _contact(0)
            For _lindex = 0 To _list.Count - 1
                If TryCast(_list(_lindex), T) IsNot Nothing Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Builds the default incomer for the element (the reference's tree node when none is
        ''' given). No element, or a hidden conductor, gives the "empty_conductor" incomer;
        ''' otherwise the element's conductor block is used, and without one the result is Nothing.
        ''' </summary>
        Public Overridable Function _default_incomer(Optional ByVal el As ElectricalOMCommon.element = Nothing) As Device
            If el Is Nothing Then
                el = [ref].treenode
            End If
            Dim _incomer_cpd As Object
            If el Is Nothing Then
                _incomer_cpd = New Incomer("empty_conductor")
                Return _incomer_cpd
            ElseIf TypeOf el Is ElectricalOMCommon.element AndAlso el.HideConductor Then
                _incomer_cpd = New Incomer("empty_conductor")
                _incomer_cpd._pen_vdcolor = el.ExtendedTag.Internal._pen_vdcolor.Clone()
                Return _incomer_cpd
            End If
            Dim incomer_block_name As String = el.get_conductor_Block()
            If incomer_block_name IsNot Nothing Then
                _incomer_cpd = New Incomer(incomer_block_name)
            End If
            If _incomer_cpd IsNot Nothing Then
                _incomer_cpd._pen_vdcolor = el.ExtendedTag.Internal._pen_vdcolor.Clone()
            End If
            Return _incomer_cpd
        End Function
        ''' <summary>
        ''' The first Incomer in chain 0, or Nothing when there is none.
        ''' </summary>
        Public Overridable Function Incomer() As Incomer
            For Each _device In _contact._devices(0)
                If TypeOf _device Is Incomer Then
                    Return CType(_device, Incomer)
                End If
            Next
        End Function
#End Region
#Region "Movement"
        Public Overrides Function Clone() As BaseShape
            Return New Receiver(Me)
        End Function
#End Region
#Region "Layouting"
        ''' <summary>
        ''' Resets the terminal to the local origin, then lets the arrangement lay out chain 0 from
        ''' it.
        ''' </summary>
        Public Overridable Shadows Sub _reposition_contact_devices()
            _check_undo()
            _default_connection()
            _contact._reposition(0)
        End Sub
        ''' <summary>
        ''' Each receiver has its connection point
        ''' </summary>
        ''' <returns>current terminal connection point</returns>
        ''' <remarks></remarks>
        Protected Function _terminal_internal() As gPoint
            ' Current terminal in world coordinates, without repositioning.
            Dim _abs_matrix_b As Matrix = ECSMatrix.Clone
            Dim _to_world_a As New gPoint(_contact._connections(0))
            Dim _to_world_a_t As New gPoint
            _abs_matrix_b.TransformPt(_to_world_a, _to_world_a_t)
            Return _to_world_a_t
        End Function
        ''' <summary>
        ''' Repositions the chain first, so the returned world terminal matches the current devices.
        ''' </summary>
        Public Function _terminal() As gPoint
            _check_undo()
            _reposition_contact_devices()
            Return _terminal_internal()
        End Function
        Public ReadOnly Property Reterminal As gPoint
            Get
                Return _reterminal()
            End Get
        End Property
        Public Function _reterminal() As gPoint
            Return _terminal_internal() 'absolute
        End Function
        ''' <summary>
        ''' Handlers come off the old arrangement before it is replaced, so it no longer raises into
        ''' this receiver.
        ''' </summary>
        Public Sub _reset_contact_array()
            _check_undo()
            _disconnect_handlers_contact()
            _contact = _default_contact()
            _connect_handlers_contact()
        End Sub
        ''' <summary>
        ''' Does not touch handlers; _abort_incomer_orientation_adjustment and
        ''' _finalize_incomer_orientation_adjustment disconnect before and connect after calling it.
        ''' </summary>
        Public Sub _reset_tentative_contact_array()
            _tentative_contact = _default_contact()
        End Sub
        Public Sub _reset_available_contact_arrays()
            _available_contact_a = _default_contact()
            _available_contact_b = _default_contact()
            _available_contact_c = _default_contact()
        End Sub

        ''' <summary>
        ''' A fresh arrangement built with argument 1, used for the contact and each preview.
        ''' </summary>
        Public Function _default_contact() As Object
            Return New IncomerArrangement(1)
        End Function
        ''' <summary>
        ''' The parameter shadows the field, so any arrangement can be reset to the local origin.
        ''' </summary>
        Protected Overridable Sub _default_connection_internal(_contact As LayoutDependentArrangement)
            _check_undo()
            _contact._connections(0) = New gPoint
        End Sub
        Protected Overridable Sub _default_connection()
            _check_undo()
            _default_connection_internal(_contact)
        End Sub
#End Region
        ''' <summary>
        ''' The terminal sits on the box side given by the mirror of the orientation.
        ''' </summary>
        Public Overridable Function _default_connection_from_orientation(ByVal box As Box, ByVal _orientation As Relative)
            Return _mirror(_orientation).TerminalPoint(box)
        End Function

        Public Function _default_connection(ByVal box As Box) As Object
            Return _default_connection_from_orientation(box, _receiver_orientation)
        End Function
        ''' <summary>
        ''' Refreshes the shape, resets the terminal, lays out the chain, then places the labels.
        ''' </summary>
        Public Overridable Sub _reset()
            _check_undo()

            _update()
            'Basic Method wants the connections relative to  a bare ECS matrix so if the ECS is modified
            'the connection cannot be updated
            _default_connection()
            _reposition_contact_devices()
            _label_insertion_points()
        End Sub

        ''' <summary>
        ''' Replaces this chain with the other receiver's devices: clones when copy is True;
        ''' otherwise the same objects, which are then removed from the other receiver. The other
        ''' receiver's terminal point is copied too.
        ''' </summary>
        Public Overridable Sub _copy_contact_devices_internal(other_receiver As Receiver, Optional copy As Boolean = False)
            _check_undo()
            _remove_all_contact_devices()

            For Each _incomer_cpd As BaseShape In other_receiver._contact(0)
                If copy Then
                    _incomer_cpd = _incomer_cpd.Clone
                End If
                _layout_device(_incomer_cpd)
                _install_contact_device(_incomer_cpd)

            Next
            If Not copy Then
                other_receiver._remove_all_contact_devices()
            End If
            _contact._connections(0) = other_receiver._contact._connections(0).Clone()
        End Sub

        ''' <summary>
        ''' Copies CPD and connection to this receiver
        ''' _contact_array are just reset to one element - bottom11
        ''' Document register may need to be ensured prior or after-ward
        ''' </summary>
        ''' <param name="other_receiver"></param>
        ''' <remarks></remarks>
        Public Overridable Sub _copy_contact_devices(ByVal other_receiver As Receiver)
            _check_undo()
            _copy_contact_devices_internal(other_receiver, True)
            _default_connection()
            _contact._reposition(0)
        End Sub

#Region "Visualizing"
        Public Delegate Function _incomer_extent(ByVal b As Box) As Double
        Public Shared Function _incomer_extent_v(ByVal b As Box)
            Return b.Height
        End Function
        Public Shared Function _incomer_extent_h(ByVal b As Box)
            Return b.Width
        End Function

        ''' <summary>
        ''' Scales the arrow uniformly so its box width becomes _width_constant; e.g. width 4 with
        ''' target 1.2 gives factor 0.3.
        ''' </summary>
        Protected Shared Sub _rescale_arrow(_width_constant As Double, _arrow As CustomFigure)
            Dim _arrow_mat As New Matrix
            Dim _big_arrow As Double = _width_constant / _arrow._bounding_box.Width
            _arrow_mat.ScaleMatrix(_big_arrow, _big_arrow, 1)
            _arrow.Transformby(_arrow_mat)
        End Sub
        ''' <summary>
        ''' The first arrow is sized to _first_arrow_width and placed on the left terminal of the
        ''' bounding box, the second on the right.
        ''' </summary>
        Public Sub _apply_first_arrow()
            _check_undo()
            Dim _first_arrow As New FirstArrow
            Dim _rotate_mat As New Matrix
            shapes.Add(_first_arrow)
            _rescale_arrow(_first_arrow_width, _first_arrow)
            _first_arrow.Origin = _left.TerminalPoint(_bounding_box())
        End Sub
        Public Sub _apply_second_arrow()
            _check_undo()
            Dim _second_arrow As New SecondArrow
            Dim _rotate_mat As New Matrix
            shapes.Add(_second_arrow)
            _rescale_arrow(_second_arrow_width, _second_arrow)
            _second_arrow.Origin = _right.TerminalPoint(_bounding_box())
        End Sub
        ''' <summary>
        ''' Returns right after removing, so the For Each is not continued over the modified
        ''' collection; one arrow is removed per call.
        ''' </summary>
        Public Sub _remove_first_arrow()
            _check_undo()
            For Each _element In shapes
                If TypeOf _element Is FirstArrow Then
                    shapes.Remove(_element)
                    Return
                End If
            Next
        End Sub
        Public Sub _remove_second_arrow()
            _check_undo()
            For Each _element In shapes
                If TypeOf _element Is SecondArrow Then
                    shapes.Remove(_element)
                    Return
                End If
            Next
        End Sub
#Region "Transform properties"
        ''' <summary>
        ''' Maps a compass direction to its opposite.
        ''' </summary>
        Protected Function _mirror_direction(_direction As Layouts.Algo.Orientation) As Layouts.Algo.Orientation
            Select Case _direction
                Case Layouts.Algo.Orientation.E : Return Layouts.Algo.Orientation.W
                Case Layouts.Algo.Orientation.W : Return Layouts.Algo.Orientation.E
                Case Layouts.Algo.Orientation.N : Return Layouts.Algo.Orientation.S
                Case Layouts.Algo.Orientation.S : Return Layouts.Algo.Orientation.N
            End Select
        End Function
#End Region
        ''' <summary>
        ''' The base receiver offers no alternatives; subclasses list the orientations the incomer
        ''' may move to.
        ''' </summary>
        Protected Overridable Function _available_incomer_orientations() As List(Of Relative)
            Return New List(Of Relative)
        End Function
        Public Sub _store_receiver_orientation()
            _tentative_receiver_orientation = _receiver_orientation
        End Sub
        ''' <summary>
        ''' Copies the contact devices into the treated arrangement
        ''' and marks the copies with the given indication
        ''' </summary>
        ''' <param name="_treated_contact"></param>
        ''' <param name="_indication"></param>
        ''' <remarks></remarks>
        Protected Sub _copy_devices_to_tentative_contact(_treated_contact As LayoutDependentArrangement, Optional _indication As Boolean = False)
            Dim _alldevices As LinkedList(Of BaseShape) = _contact(0)
            _treated_contact(0).Clear()
            For Each _device In _alldevices
                Dim _new_indication As BaseShape = _device.Clone()
                _new_indication._indication = _indication
                _treated_contact._Q(_new_indication, 0)
            Next
        End Sub
        ''' <summary>
        ''' Like _prepare_device_for_transformation_internal but for preview devices: no document
        ''' check, and the orientation comes from the caller.
        ''' </summary>
        Protected Overridable Sub _prepare_tentative_device_for_transformation(device As Device, _orientation As Relative)
            _check_undo()
            _update()
            device.Update()
            device._absolute_orientation = _orientation
            device._prevent_free_orientation(ECSMatrix)
            device._prepare_labels_for_orientation()
            device._prepare_labels_for_transformation(ECSMatrix, False)
        End Sub
        Protected Overridable Sub _prepare_tentative_devices_for_transformation(_treated_contact As LayoutDependentArrangement, _orientation As Relative)
            _check_undo()
            For _index As Integer = 0 To _treated_contact(0).Count - 1
                Dim _device As Device = CType(_treated_contact(0)(_index), Device)
                If _device IsNot Nothing Then
                    _prepare_tentative_device_for_transformation(_device, _treated_contact._device_orientation(_orientation))
                End If
            Next
        End Sub
        Protected Sub _make_contact_devices_hidden()
            For Each _device In _contact(0)
                _device.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
            Next
        End Sub
        Protected Sub _make_contact_devices_visible()
            For Each _device In _contact(0)
                _device.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
            Next
        End Sub

#End Region
#Region "Query"
        ''' <summary>
        ''' This routine is basically applies rules for the arangement of the incomer devices 
        ''' then checks whether the arrangement is the same or not, removes the devices that are not requested
        ''' removes or installs neccessary border devices and layouts
        ''' Parameter _r constitutes the orientation of the receiver
        ''' </summary>
        ''' <param name="_treated_contact"></param>
        ''' <param name="_r"></param>
        ''' <remarks></remarks>
        Protected Overridable Sub _layout_dependents_receiver_contact_internal(_treated_contact As LayoutDependentArrangement, _r As Relative)
            _check_undo()
            _layout_dependents_contacts_internal(_treated_contact, _r, False)
            _treated_contact._connections(0) = CType(_default_connection_from_orientation(_bounding_box(), _r), gPoint)
            _treated_contact._reposition(0)
            _prepare_tentative_devices_for_transformation(_treated_contact, _real_orientation(_r))
        End Sub
        Protected Overridable Sub _layout_dependents_receiver_tentatively(_r As Relative)
            _check_undo()
            _copy_devices_to_tentative_contact(_tentative_contact, False)
            _layout_dependents_receiver_contact_internal(_tentative_contact, _r)

        End Sub
        ''' <summary>
        ''' This subroutine sets _tentative_contact_array considering its current orientation according to _position
        ''' Responsible for updating _tentative_receiver_orientation
        ''' </summary>
        ''' <param name="_gp"></param>
        ''' <remarks></remarks>
        Public Function _adjust_incomer_orientation_to_position(_gp As gPoint)
            Dim _rel As Relative, _dpos As Double = 0
            For Each _orientation_iter As Relative In _available_incomer_orientations()
                Dim _output As New gPoint, _dpos_iter As Double = 0, _tentative_incomer_orientation_iter As Relative = _mirror(_orientation_iter)
                Dim _term As gPoint = _orientation_iter.TerminalPoint(_bounding_box())
                ECSMatrix.TransformPt(_term, _output)
                _dpos_iter = gPoint.Distance2D(_gp, _output)
                If _dpos = 0 Or _dpos_iter < _dpos Then
                    _dpos = _dpos_iter
                    _rel = _tentative_incomer_orientation_iter
                End If
            Next
            _tentative_receiver_orientation = _rel
            _layout_dependents_receiver_tentatively(_tentative_receiver_orientation)
        End Function
        ''' <summary>
        ''' Builds previews for at most the first three alternative orientations, stored in a, b and
        ''' c in that order; one whose mirrored type equals the current orientation gets no preview
        ''' but still uses its slot.
        ''' </summary>
        Public Sub _prepare_to_move_incomers()
            Dim _orientation_count As UInteger = 0
            _bounding_box()
            Dim _alternate_orientations As List(Of Relative) = _available_incomer_orientations()
            Dim _length As Integer = _alternate_orientations.Count
            If _orientation_count < _length Then
                Dim _rel As Relative = _mirror(_alternate_orientations(_orientation_count))
                If _rel.[GetType] IsNot _receiver_orientation.GetType Then
                    _available_receiver_orientation_a = _rel
                    _copy_devices_to_tentative_contact(_available_contact_a, True)
                    _layout_dependents_receiver_contact_internal(_available_contact_a, _rel)
                End If
                _orientation_count += 1
                If _orientation_count < _length Then
                    _rel = _mirror(_alternate_orientations(_orientation_count))
                    If _rel.[GetType] IsNot _receiver_orientation.GetType Then
                        _available_receiver_orientation_b = _rel
                        _copy_devices_to_tentative_contact(_available_contact_b, True)
                        _layout_dependents_receiver_contact_internal(_available_contact_b, _rel)
                    End If
                    _orientation_count += 1
                    If _orientation_count < _length Then
                        _rel = _mirror(_alternate_orientations(_orientation_count))
                        If _rel.[GetType] IsNot _receiver_orientation.GetType Then
                            _available_receiver_orientation_c = _rel
                            _copy_devices_to_tentative_contact(_available_contact_c, True)
                            _layout_dependents_receiver_contact_internal(_available_contact_c, _rel)
                        End If
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Resets _tentative_contact and _tentative_receiver_orientation(absolute)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _abort_incomer_orientation_adjustment()
            ' Drops all previews and reconnects handlers to fresh, empty arrangements; the
            ' committed orientation is left as it was.
            _disconnect_handlers_tentative_contact()
            _disconnect_handlers_available_contact()
            _reset_tentative_contact_array()
            _reset_available_contact_arrays()
            _connect_handlers_tentative_contact()
            _connect_handlers_available_contact()
            Update()
        End Sub
        ''' <summary>
        ''' Receiver and contact are laid out based on the tentative_receiver_orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _layout_dependents_receiver_from_tentative_orientation(_r As Relative)
            _receiver_orientation = _r
            _absolute_orientation = _real_orientation(_r)
            _graphic_receiver()
            _layout_dependents_contacts()
            _preparations()
        End Sub
        ''' <summary>
        ''' _r is absolute here; the local orientation is derived from it through the inverse ECS.
        ''' </summary>
        Public Sub _layout_dependents_receiver_internal(_r As Relative)
            _receiver_orientation = _local_receiver_orientation(_r)
            _absolute_orientation = _r
            _graphic_receiver()
            _layout_dependents_contacts()
            _preparations()
        End Sub

        ''' <summary>
        ''' Labels and figure are recreated before the layout, which uses the mirror of _r.
        ''' </summary>
        Public Overridable Sub _layout_dependents_receiver(_r As Relative)
            _check_undo()
            _recreate_labels()
            _recreate_figure()
            _layout_dependents_receiver_internal(_mirror(_r))
        End Sub
        ''' <summary>
        ''' Compares orientation types; both orientations must be set.
        ''' </summary>
        Public Function _incomer_orientation_modified() As Boolean
            Return Not _receiver_orientation.[GetType]() Is _tentative_receiver_orientation.[GetType]()
        End Function
        ''' <summary>
        ''' Receiver and contact are laid out based on the tentative_receiver_orientation
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _finalize_incomer_orientation_adjustment()
            _disconnect_handlers_tentative_contact()
            _disconnect_handlers_available_contact()
            _reset_tentative_contact_array()
            _reset_available_contact_arrays()
            _connect_handlers_tentative_contact()
            _connect_handlers_available_contact()
            _layout_dependents_receiver_from_tentative_orientation(_tentative_receiver_orientation)
        End Sub
        ''' <summary>
        ''' Lays out each CustomFigure of chain 0 using this receiver's orientation mapping; with
        ''' _position it resets this receiver's terminal through _default_connection and repositions
        ''' the given arrangement.
        ''' </summary>
        Public Overridable Sub _layout_dependents_contacts_internal(_contact As LayoutDependentArrangement, _orientation As Relative, Optional _position As Boolean = True)
            _check_undo()
            For Each _device As CustomFigure In _contact(0)
                If _device IsNot Nothing Then
                    _layout_device_from_orientation(_device, _orientation)
                End If
            Next
            If _position Then
                _default_connection()
                _contact._reposition(0)
            End If
            Update()
        End Sub
        Public Overridable Sub _layout_dependents_contacts()
            _check_undo()
            _layout_dependents_contacts_internal(_contact, _receiver_orientation, True)
        End Sub
        ''' <summary>
        ''' Each shape is tied to the document and given the receiver's pen colour and owner before
        ''' being added; with DontDrawIncomerConductor, incomers and cables still get these settings
        ''' but are not added.
        ''' </summary>
        Protected Sub _add_contact_entities(_contact As LayoutDependentArrangement, ByRef entities As vdCollections.vdEntities)
            Dim _arrangement As LinkedList(Of BaseShape) = _contact(0)
            For Each _shape As BaseShape In _arrangement
                _shape.SetUnRegisterDocument(Me.Document)
                _shape.setDocumentDefaults()
                _shape.PenColor = _pen_vdcolor
                If DontDrawIncomerConductor Then
                    If TryCast(_shape, Incomer) Is Nothing AndAlso TryCast(_shape, Cable) Is Nothing Then
                        entities.Add(_shape)
                    End If
                Else
                    entities.Add(_shape)
                End If
                _shape._owner = [ref]
            Next
        End Sub
        ''' <summary>
        ''' Devices get the colour too unless only the symbol is to be coloured.
        ''' </summary>
        Public Overrides Sub _set_color(c As System.Drawing.Color, Optional only_symbol As Boolean = False)
            MyBase._set_color(c, only_symbol)
            Dim _arrangement As LinkedList(Of BaseShape) = _contact(0)
            If Not only_symbol Then
                For Each _shape In _arrangement
                    _shape._set_color(c, only_symbol)
                Next
            End If
        End Sub
        ''' <summary>
        ''' Preview arrangements are drawn with the real chain, so orientation choices show while
        ''' they are filled.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef entities As vdCollections.vdEntities)
            MyBase.FillShapeEntities(entities)
            _add_contact_entities(_contact, entities)
            _add_contact_entities(_available_contact_a, entities)
            _add_contact_entities(_available_contact_b, entities)
            _add_contact_entities(_available_contact_c, entities)
            _add_contact_entities(_tentative_contact, entities)
            For Each _label As vdMText In _db_labels
                _add_label_to_entities(_label, entities)
            Next
        End Sub
        ''' <summary>
        ''' The pen colour is saved and restored around the internal add, which may change it.
        ''' </summary>
        Protected Sub _add_to_entities(_shape As BaseShape, _entities As vdCollections.vdEntities)
            Dim _old_color As Color = _shape.PenColor.SystemColor
            _add_to_entities_internal(_shape, _entities)
            _shape.PenColor.FromSystemColor(_old_color)
            _shape.[ref] = Me
            _shape._owner = [ref]
        End Sub
        ''' <summary>
        ''' Adds, after the base list, protective devices that have properties (or any, with
        ''' WithOutProperties), and cables when include_conductor is set.
        ''' </summary>
        Public Overrides Function getUserDevices(Optional WithOutProperties As Boolean = False, Optional include_conductor As Boolean = False) As List(Of Device)
            Dim _incomer_list As New List(Of Device)
            Dim _user_devices As List(Of Device) = MyBase.getUserDevices(WithOutProperties, include_conductor)
            If _user_devices IsNot Nothing Then _incomer_list.AddRange(_user_devices)
            Dim _list As LinkedList(Of BaseShape) = _contact(0)
            For Each _shape As BaseShape In _list
                If TypeOf _shape Is ProtectiveDevice AndAlso (CType(_shape, ProtectiveDevice).Properties.Count > 0 Or WithOutProperties) _
                    OrElse include_conductor AndAlso TypeOf _shape Is Cable Then
                    _incomer_list.Add(CType(_shape, Device))
                End If
            Next
            Return _incomer_list
        End Function

        Public Overridable Function GetDevicesForSingleLinePageDB(Optional _source_index As Integer = 0) As List(Of Object)
            Return _contact.GetDevices(0)
        End Function
        Public Overridable Function GetDevicesForBoxDB() As List(Of Object)
            Return _contact.GetDevices(0)
        End Function
        ''' <summary>
        ''' The layer is passed to the chain devices and, when a contact exists, to the labels.
        ''' </summary>
        Public Overrides Property Layer As MiviTro.Professional.vdPrimaries.vdLayer
            Get
                Return MyBase.Layer
            End Get
            Set(value As MiviTro.Professional.vdPrimaries.vdLayer)
                MyBase.Layer = value
                If _contact IsNot Nothing Then
                    Dim _list As LinkedList(Of BaseShape) = _contact(0)
                    For Each _shape As BaseShape In _list
                        _shape.Layer = value
                    Next
                    For Each _label As vdMText In _db_labels
                        If _label IsNot Nothing Then _label.Layer = value
                    Next
                End If
            End Set
        End Property
        ''' <summary>
        ''' Produces world-space copies: each device's exploded figures with its pen colour, cloned
        ''' labels, then the base shape's own entities.
        ''' </summary>
        Public Overrides Function Explode() As vdCollections.vdEntities
            Dim _entities As New vdCollections.vdEntities
            _entities.SetUnRegisterDocument(Me.Document)

            Dim _list As LinkedList(Of BaseShape) = _contact(0)
            For Each _shape As BaseShape In _list
                For Each _fig As vdFigure In _shape.Explode()
                    _fig.PenColor = _shape._pen_vdcolor.Clone
                    _fig.Transformby(ECSMatrix)
                    _entities.Add(_fig)
                Next
            Next
            For Each _label As vdMText In _db_labels
                If _label?.Clone(Nothing) IsNot Nothing Then
                    Dim _txt As vdMText = _label?.Clone(Nothing)
                    _txt.Transformby(ECSMatrix)
                    _entities.Add(_txt)
                End If
            Next
            Dim _f_arr As vdCollections.vdEntities = MyBase.Explode()
            For Each _fig As vdFigure In _f_arr
                _entities.Add(_fig)
            Next
            Return _entities
        End Function
#End Region
#Region "Handlers"
        ''' <summary>
        ''' Empty override: the receiver shows no grips of its own.
        ''' </summary>
        Public Overrides Sub RemoveGrips()
        End Sub
        ''' <summary>
        ''' For each cable found, a spacer directly before it is removed and the device installed at
        ''' that position; the loop bound is fixed before installs change the count.
        ''' </summary>
        Public Overridable Sub _install_contact_device_on_end(ByVal device As Device)
            _check_undo()
            For _index As Integer = 0 To _contact(0).Count - 1
                If TryCast(_contact(0)(_index), Cable) IsNot Nothing Then
                    If TryCast(_contact(0)(_index - 1), EmptyDevice) IsNot Nothing Then
                        _remove_contact_device_at(_index - 1)
                    End If
                    install_contact_device_at(device, _index - 1)
                End If
            Next
        End Sub
        ''' <summary>
        ''' Three install forms share the same wiring: hook handlers, request preparation, set
        ''' owner; they differ in placing (install, queue, or insert at lindex).
        ''' </summary>
        Public Overridable Sub _install_contact_device(ByVal device As Device)
            _check_undo()
            _contact._install_device(device, 0)
            _hook_contact_handlers(device)
            device._raise_needs_preparation()
            device._owner = [ref]
        End Sub
        Public Overridable Sub _install_contact_device_q(ByVal device As Device)
            _check_undo()
            _contact._Q(device, 0)
            _hook_contact_handlers(device)
            device._raise_needs_preparation()
            device._owner = [ref]
        End Sub
        Public Overridable Sub _install_contact_device_at(ByVal device As Device, ByVal lindex As UShort)
            _check_undo()
            _contact._install_device_at(device, 0, lindex)
            _hook_contact_handlers(device)
            device._raise_needs_preparation()
            device._owner = [ref]
        End Sub

        ''' <summary>
        ''' Copies the other arrangement's devices except cables and incomers as clones, then adds a
        ''' fresh cable and incomer through _standard_devices without a leading spacer.
        ''' </summary>
        Public Overridable Sub _create_contact(ByVal contact As LayoutDependentArrangement)
            _check_undo()
            For _index As Integer = 0 To contact(0).Count - 1
                Dim _device As BaseShape = contact(0)(_index)
                If TryCast(_device, Cable) Is Nothing And TryCast(_device, Incomer) Is Nothing Then
                    _install_contact_device_q(_device.Clone)
                End If
            Next
            _standard_devices(False)
            _update()
        End Sub

        ''' <summary>
        ''' Takes the switchboard's external device list at _index, skipping switches and bridges,
        ''' and installs clones after clearing this chain.
        ''' </summary>
        Public Overridable Sub _create_contact_from_switchboard(_index As UInteger, _switchboard As MultiPowerSource)
            _check_undo()
            Dim _list As LinkedList(Of BaseShape) = _switchboard._external_devices_b(_index)
            _remove_all_contact_devices()  'there is no way _contact.count=0 before a multipowersource
            For _index_d As Integer = 0 To _list.Count - 1
                Dim _device As BaseShape = _list(_index_d)
                If TryCast(_device, Switch) Is Nothing And TryCast(_device, Bridge) Is Nothing Then
                    _install_contact_device_q(_device.Clone)
                End If
            Next
            _default_connection()
            _reposition_contact_devices()
        End Sub
        ''' <summary>
        ''' The arrangement converts the receiver orientation into the one the device is laid out
        ''' in.
        ''' </summary>
        Public Sub _layout_device_from_orientation(device As Device, _orientation As Relative)
            device._layout_dependents_figure(_contact._device_orientation(_orientation))
        End Sub
        Public Sub _layout_device(device As Device)
            device._layout_dependents_figure(_contact._device_orientation(_receiver_orientation))
        End Sub
        ''' <summary>
        ''' Removes the incomer device
        ''' </summary>
        ''' <param name="lindex"></param>
        ''' <param name="_label_properties"></param>
        ''' <remarks></remarks>
        Protected Sub _find_and_remove_device(Of T As Class)(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            Dim _found As Boolean
            For lindex = 0 To Me._contact._devices(0).Count - 1
                If TryCast(Me._contact._devices(0)(lindex), T) IsNot Nothing Then
                    If Me._contact._devices(0)(lindex)._label_one IsNot Nothing Then
                        _label_properties = CType(Me._contact._devices(0)(lindex), Device)._get_label_one()
                    End If
                    _found = True
                    Exit For
                End If
            Next
            If _found Then
                remove_contact_device_at(lindex)
                lindex -= 1
            Else
                lindex = Nothing
            End If
        End Sub
        Public Sub _remove_incomer_cpd(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            _find_and_remove_device(Of CPD)(lindex, _label_properties)
        End Sub
        Public Sub _remove_incomer_rcd(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            _find_and_remove_device(Of RCD)(lindex, _label_properties)
        End Sub
        Public Sub _remove_pv_optimiser(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            _find_and_remove_device(Of PVOptimiser)(lindex, _label_properties)
        End Sub
        Public Sub _remove_incomer_spd(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            _find_and_remove_device(Of SPDDevice)(lindex, _label_properties)
        End Sub
        Public Sub _remove_incomer_isolator(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            _find_and_remove_device(Of Isolator)(lindex, _label_properties)
        End Sub
        Public Sub _remove_incomer_gemcreader(ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            _find_and_remove_device(Of IncomerGEMCreader)(lindex, _label_properties)
        End Sub
        Public Overridable Sub install_incomer_empty_device()
            _check_undo()
            install_contact_empty_device()
        End Sub
        Public Overridable Sub install_incomer_isolator(ByVal device As Device)
            _check_undo()
            Dim _index_pos As UShort = _position_isolator(_contact(0))
            install_contact_device_at(device, _index_pos)
        End Sub
        Public Overridable Sub install_incomer_cpd(ByVal device As Device)
            _check_undo()
            Dim _index_pos As UShort = _position_cpd(_contact(0))
            install_contact_device_at(device, _index_pos)
        End Sub
        Public Overridable Sub install_incomer_rcd(ByVal device As Device)
            _check_undo()
            Dim _index_pos As UShort = _position_rcd(_contact(0))
            install_contact_device_at(device, _index_pos)
        End Sub
        Public Overridable Sub install_pv_optimiser(ByVal device As Device)
            _check_undo()
            Dim _index_pos As UShort = _position_pv_optimiser(_contact(0))
            install_contact_device_at(device, _index_pos)
        End Sub
        Public Overridable Sub install_incomer_gemcreader(ByVal device As Device)
            _check_undo()
            Dim _index_pos As UShort = _position_gemcreader(_contact(0))
            install_contact_device_at(device, _index_pos)
        End Sub
        Public Overridable Sub install_incomer_spd(ByVal device As Device, ByVal position As Integer)
            _check_undo()
            Dim _index_pos As UShort = _position_spd(_contact(0), position)
            install_contact_device_at(device, _index_pos)
        End Sub
        Public Overridable Sub install_incomer_isolator(ByVal device As Device, ByVal lindex As UInteger)
            _check_undo()
            install_contact_device_at(device, lindex)
        End Sub
        Public Overridable Sub install_incomer_cpd(ByVal device As Device, ByVal lindex As UInteger)
            _check_undo()
            install_contact_device_at(device, lindex)
        End Sub
        Public Overridable Sub install_incomer_rcd(ByVal device As Device, ByVal lindex As UInteger)
            _check_undo()
            install_contact_device_at(device, lindex)
        End Sub
        ''' <summary>
        ''' Place for a CPD: after the first RCD; otherwise after the last isolator; otherwise 0.
        ''' E.g. [isolator, spacer, RCD] gives 3.
        ''' </summary>
        Public Function _position_cpd(l As LinkedList(Of BaseShape))
            Dim lindex_isolator As Object
            For _index As Integer = 0 To l.Count - 1
                If TypeOf l(_index) Is Isolator Then
                    lindex_isolator = _index
                ElseIf TypeOf l(_index) Is RCD Then
                    Return _index + 1
                End If
            Next
            If lindex_isolator IsNot Nothing Then
                Return lindex_isolator + 1
            Else
                Return 0
            End If
        End Function
        ''' <summary>
        ''' Place for an RCD: before the first CPD; otherwise after the last isolator; otherwise 0.
        ''' E.g. a CPD at 4 gives 3.
        ''' </summary>
        Public Function _position_rcd(l As LinkedList(Of BaseShape))
            Dim lindex_isolator As Object
            For _index As Integer = 0 To l.Count - 1
                If TypeOf l(_index) Is Isolator Then
                    lindex_isolator = _index
                ElseIf TypeOf l(_index) Is CPD Then
                    Return _index - 1
                End If
            Next
            If lindex_isolator IsNot Nothing Then
                Return lindex_isolator + 1
            Else
                Return 0
            End If
        End Function
        ''' <summary>
        ''' Place for a PV optimiser: before the first CPD or RCD; otherwise after the last
        ''' isolator; otherwise 0.
        ''' </summary>
        Public Function _position_pv_optimiser(l As LinkedList(Of BaseShape))
            Dim lindex_isolator As Object
            For _index As Integer = 0 To l.Count - 1
                If TypeOf l(_index) Is Isolator Then
                    lindex_isolator = _index
                ElseIf TypeOf l(_index) Is CPD Then
                    Return _index - 1
                ElseIf TypeOf l(_index) Is RCD Then
                    Return _index - 1
                End If
            Next
            If lindex_isolator IsNot Nothing Then
                Return lindex_isolator + 1
            Else
                Return 0
            End If
        End Function
        ''' <summary>
        ''' Place for an SPD. With position 0: before the first RCD, CPD or isolator met (an
        ''' isolator at 3 gives 2, one at 0 gives 0). Otherwise: after the first CPD, else after the
        ''' last RCD, else after the last isolator, else 0.
        ''' </summary>
        Public Function _position_spd(l As LinkedList(Of BaseShape), position As Integer)
            Dim lindex_isolator As Integer = -1
            Dim lindex_rcd As Integer = -1
            If position = 0 Then
                For _index As Integer = 0 To l.Count - 1
                    If TypeOf l(_index) Is Isolator Then
                        lindex_isolator = _index - 2
                        Exit For
                    ElseIf TypeOf l(_index) Is RCD Then
                        Return _index - 1
                    ElseIf TypeOf l(_index) Is CPD Then
                        Return _index - 1
                    End If
                Next
            Else
                For _index As Integer = 0 To l.Count - 1
                    If TypeOf l(_index) Is Isolator Then
                        lindex_isolator = _index
                    ElseIf TypeOf l(_index) Is RCD Then
                        lindex_rcd = _index + 1
                    ElseIf TypeOf l(_index) Is CPD Then
                        Return _index + 1
                    End If
                Next
            End If
            If lindex_rcd >= 0 Then
                Return lindex_rcd
            ElseIf lindex_isolator >= 0 Then
                Return lindex_isolator + 1
            Else
                Return 0
            End If
        End Function
        ''' <summary>
        ''' Place for an isolator: before the first RCD; otherwise one before the last CPD, which
        ''' lindex_rcd holds; otherwise 0.
        ''' </summary>
        Public Function _position_isolator(l As LinkedList(Of BaseShape))
            Dim lindex_rcd As Object
            For _index As Integer = 0 To l.Count - 1
                If TypeOf l(_index) Is RCD Then
                    Return _index - 1
                ElseIf TypeOf l(_index) Is CPD Then
                    lindex_rcd = _index
                End If
            Next
            If lindex_rcd IsNot Nothing Then
                Return lindex_rcd - 1
            Else
                Return 0
            End If
        End Function
        ''' <summary>
        ''' GEM readers go at the start of the chain.
        ''' </summary>
        Public Function _position_gemcreader(l As LinkedList(Of BaseShape))
            Return 0
        End Function
        ''' <summary>
        ''' Appends the device between two new spacers, after dropping a trailing spacer so two do
        ''' not end up side by side; both spacers take the device's pen colour.
        ''' </summary>
        Public Overridable Sub install_contact_device(ByVal device As Device)
            _check_undo()
            If _contact._devices(0).Count > 0 AndAlso TypeOf _contact._devices(0).Last.Value Is EmptyDevice Then
                _remove_contact_device_at(_contact._devices(0).Count - 1)
            End If
            Dim _initial_device As New EmptyDevice(_default_extension_padding)
            _layout_device(_initial_device)
            _install_contact_device(_initial_device)
            _layout_device(device)
            _install_contact_device(device)
            _initial_device._pen_vdcolor = device._pen_vdcolor.Clone
            _initial_device = New EmptyDevice(_default_extension_padding)
            _layout_device(_initial_device)
            _default_connection()
            _install_contact_device(_initial_device)
            _initial_device._pen_vdcolor = device._pen_vdcolor.Clone
        End Sub

        ''' <summary>
        ''' Replaces a leading spacer with a new one at position 0; the chain must hold at least one
        ''' device.
        ''' </summary>
        Public Overridable Sub install_contact_empty_device()
            _check_undo()
            If TypeOf _contact._devices(0)(0) Is EmptyDevice Then
                _remove_contact_device_at(0)
            End If
            Dim _initial_incomer_cpd As New EmptyDevice(_default_extension_padding)
            _layout_device(_initial_incomer_cpd)
            _install_contact_device_at(_initial_incomer_cpd, 0)
            _default_connection()
        End Sub
        ''' <summary>
        ''' Installs the device at the given position surrounded by empty devices,
        ''' replacing an empty device found there
        ''' </summary>
        ''' <param name="device"></param>
        ''' <param name="lindex"></param>
        ''' <remarks></remarks>
        Public Overridable Sub install_contact_device_at(ByVal device As Device, ByVal lindex As UShort)
            ' A spacer at lindex is replaced, and the device takes its pen colour; the new spacers
            ' and the device are then inserted at lindex, lindex+1 and lindex+2.
            _check_undo()
            If TypeOf _contact._devices(0)(lindex) Is EmptyDevice Then
                device._pen_vdcolor = CType(_contact._devices(0)(lindex), EmptyDevice)._pen_vdcolor.Clone
                _remove_contact_device_at(lindex)
            End If
            Dim _initial_incomer_cpd As New EmptyDevice(_default_extension_padding)
            _layout_device(_initial_incomer_cpd)
            _install_contact_device_at(_initial_incomer_cpd, lindex)
            _initial_incomer_cpd._pen_vdcolor = device._pen_vdcolor.Clone
            _layout_device(device)
            _install_contact_device_at(device, lindex + 1)
            _initial_incomer_cpd = New EmptyDevice(_default_extension_padding)
            _layout_device(_initial_incomer_cpd)
            _default_connection()
            _install_contact_device_at(_initial_incomer_cpd, lindex + 2)
            _initial_incomer_cpd._pen_vdcolor = device._pen_vdcolor.Clone
        End Sub
        ''' <summary>
        ''' Removes from the front until the chain is empty, unhooking each device.
        ''' </summary>
        Public Overridable Sub _remove_all_contact_devices()
            _check_undo()
            While _contact._devices(0).Count > 0
                _remove_contact_device_at(0)
            End While
        End Sub
        ''' <summary>
        ''' Handlers come off before removal so the removed device no longer drives this receiver.
        ''' </summary>
        Public Overridable Sub _remove_contact_device_at(ByVal lindex As UShort)
            _check_undo()
            Dim _device As BaseShape = _contact._devices(0)(lindex)
            If _device IsNot Nothing Then
                _unhook_contact_handlers(_device)
                _contact._remove_device_at(0, lindex)
            End If
        End Sub
        ''' <summary>
        ''' Works on lindex-1: a spacer there is removed, then the device that then sits there. When
        ''' at most two devices remain (but more than one), a spacer at that index is also removed
        ''' and no reposition runs; otherwise the chain is repositioned.
        ''' </summary>
        Public Overridable Sub remove_contact_device_at(ByVal lindex As UShort)
            _check_undo()
            If TypeOf _contact._devices(0).Item(lindex - 1) Is EmptyDevice Then
                _remove_contact_device_at(lindex - 1)
            End If
            _remove_contact_device_at(lindex - 1)
            _default_connection()
            If _contact(0).Count <= 2 AndAlso _contact(0).Count > 1 Then
                If TypeOf _contact._devices(0).Item(lindex - 1) Is EmptyDevice Then
                    _remove_contact_device_at(lindex - 1)
                End If
            Else
                _contact._reposition(0)
            End If
        End Sub
#Region "Contact Device label Orientation"
        ''' <summary>
        ''' Flips the direction of the device's first label and asks for preparation, which the
        ''' hooked handler carries out.
        ''' </summary>
        Protected Overridable Sub _change_device_label_orientation_internal(_l As LinearArrangement, _module As UInteger, _lindex As UInteger)
            _check_undo()
            Dim _device As Device = CType(_l(_module)(_lindex), Device)
            _device.LabelOneOrientationReversed = Not _device.LabelOneOrientationReversed
            _device._raise_needs_preparation()
        End Sub
        Public Overridable Sub _change_contact_device_label_orientation_at(_u As UInteger)
            _change_device_label_orientation_internal(_contact, 0, _u)
        End Sub

        Public Shared Function _get_device_label_one(ByVal _l As LinkedList(Of BaseShape), ByVal _u As UInteger) As LabelProperties
            Return CType(_l(_u), Device)._get_label_one
        End Function
        Public Overridable Function _get_contact_device_label_at(ByVal _u As UInteger) As LabelProperties
            Return _get_device_label_one(_contact(0), _u)
        End Function
        ''' <summary>
        ''' The cursor goes from world to receiver space to device space through the two inverse
        ''' matrices and becomes the device's first label insertion point.
        ''' </summary>
        Protected Sub _move_device_label_internal(_list As LinearArrangement, _index As Integer, _lindex As Integer, _cursor_pos As gPoint)
            Dim _device As BaseShape = _list(_index)(_lindex)
            Dim _bmat As Matrix = _device.ECSMatrix
            Dim _imat As Matrix = _bmat.GetInvertion
            Dim _imatp As Matrix = ECSMatrix.GetInvertion
            Dim _cursor_pos_lab As New gPoint()
            Dim _mt As Matrix = _imatp * _imat
            _mt.TransformPt(_cursor_pos, _cursor_pos_lab)
            _device._label_one.InsertionPoint = _cursor_pos_lab
            _device._label_one.Update()
            _device.Update()
            Update()
        End Sub
#End Region
        ''' <summary>
        ''' World position of the receiver's own description label; _move_description does the
        ''' reverse.
        ''' </summary>
        Public Overridable Function _description_location() As gPoint
            Dim _matrix_a_t As Matrix = ECSMatrix
            Dim _point_t As gPoint = _label_one.InsertionPoint.Clone
            Dim _point As New gPoint
            _matrix_a_t.TransformPt(_point_t, _point)
            Return _point
        End Function
        Public Overridable Sub _move_description(_cursor_pos As gPoint)
            Dim _auction_matrix_a_i As Matrix = ECSMatrix.GetInvertion
            Dim _auction_point_a As New gPoint
            _auction_matrix_a_i.TransformPt(_cursor_pos, _auction_point_a)
            _label_one.InsertionPoint = _auction_point_a
            _label_one.Update()
            Update()
        End Sub

#End Region
        Public Overridable Sub _move_contact_device_label_at(ByVal _u As UInteger, ByVal _cursor_pos As gPoint)
            _move_device_label_internal(_contact, 0, _u, _cursor_pos)
        End Sub
#Region "Click Events"
        ''' <summary>
        ''' Five events are wired; NeedsPreparation routes to
        ''' _prepare_device_for_transformation_internal so a changed device is laid out again inside
        ''' this receiver.
        ''' </summary>
        Protected Overridable Sub _hook_contact_handlers(ByVal device As Device)
            _check_undo()
            AddHandler device._Clicked, AddressOf _Device_Clicked
            AddHandler device._Hovered, AddressOf _Device_Hovered
            AddHandler device.NeedsPreparation, AddressOf _prepare_device_for_transformation_internal
            AddHandler device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
            AddHandler device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
        End Sub
        Protected Overridable Sub _unhook_contact_handlers(ByVal device As Device)
            _check_undo()
            RemoveHandler device._Clicked, AddressOf _Device_Clicked
            RemoveHandler device._Hovered, AddressOf _Device_Hovered
            RemoveHandler device.NeedsPreparation, AddressOf _prepare_device_for_transformation_internal
            RemoveHandler device.NeedsBoundingBox, AddressOf _needs_bounding_box_handler
            RemoveHandler device.NeedsOuterECS, AddressOf _device_needs_outer_ecs_handler
        End Sub
        ''' <summary>
        ''' Adds ContactDevice (and EmptyDevice for spacers) to the device's flags and the device's
        ''' index in chain 0, then raises the click as the receiver's own.
        ''' </summary>
        Protected Sub _Device_Clicked(_click As PelmeRa.Primitives.Click, grip_selection() As Object, _device As BaseShape)
            Update()
            Dim grip_selection_a() As Object = CType(Array.CreateInstance(GetType(Object), 2), Object())
            grip_selection_a(0) = grip_selection(0) Or GripSelection.ContactDevice
            If TypeOf _device Is EmptyDevice Then grip_selection_a(0) = grip_selection_a(0) Or GripSelection.EmptyDevice
            grip_selection_a(1) = _contact._find_index(0, _device)
            _RaiseClicked(_click, grip_selection_a, _device)
        End Sub
        ''' <summary>
        ''' Same selection as the click; any exception is swallowed so hovering cannot fail.
        ''' </summary>
        Protected Sub _Device_Hovered(grip_selection() As Object, _device As BaseShape)
            Try
                Dim grip_selection_a() As Object = CType(Array.CreateInstance(GetType(Object), 2), Object())
                grip_selection_a(0) = grip_selection(0) Or GripSelection.ContactDevice
                If TypeOf _device Is EmptyDevice Then grip_selection_a(0) = grip_selection_a(0) Or GripSelection.EmptyDevice
                grip_selection_a(1) = _contact._find_index(0, _device)
                _RaiseHovered(grip_selection_a)
            Catch ex As Exception

            End Try
        End Sub
#End Region
#Region "Reference events"
        ''' <summary>
        ''' Arrangements call these through their orientation events to read the orientation each
        ''' should use.
        ''' </summary>
        Public Sub _refresh_tentative_contact_orientation(ByRef _r As Relative)
            _r = _tentative_receiver_orientation
        End Sub
        Public Sub _refresh_available_contact_orientation_a(ByRef _r As Relative)
            _r = _available_receiver_orientation_a
        End Sub
        Public Sub _refresh_available_contact_orientation_b(ByRef _r As Relative)
            _r = _available_receiver_orientation_b
        End Sub
        Public Sub _refresh_available_contact_orientation_c(ByRef _r As Relative)
            _r = _available_receiver_orientation_c
        End Sub
        ''' <summary>
        ''' Refreshes the shape before reporting the committed orientation.
        ''' </summary>
        Public Sub _refresh_contact_orientation(ByRef _r As Relative)
            _update()
            _r = _receiver_orientation
        End Sub
#End Region
#Region "Connect/Disconnect Handlers"
        ''' <summary>
        ''' The arrangement's update request goes to _update, and its orientation request reads
        ''' _receiver_orientation.
        ''' </summary>
        Protected Sub _connect_handlers_contact()
            _check_undo()
            AddHandler _contact.need_update, AddressOf _update
            AddHandler _contact._refresh_orientation, AddressOf _refresh_contact_orientation
        End Sub
        Protected Sub _disconnect_handlers_contact()
            If _contact IsNot Nothing Then
                _check_undo()
                RemoveHandler _contact.need_update, AddressOf _update
                RemoveHandler _contact._refresh_orientation, AddressOf _refresh_contact_orientation
            End If
        End Sub
        Protected Sub _connect_handlers_tentative_contact()
            AddHandler _tentative_contact._refresh_orientation, AddressOf _refresh_tentative_contact_orientation
        End Sub
        Protected Sub _disconnect_handlers_tentative_contact()
            RemoveHandler _tentative_contact._refresh_orientation, AddressOf _refresh_tentative_contact_orientation
        End Sub
        Protected Sub _connect_handlers_available_contact()
            AddHandler _available_contact_a._refresh_orientation, AddressOf _refresh_available_contact_orientation_a
            AddHandler _available_contact_b._refresh_orientation, AddressOf _refresh_available_contact_orientation_b
            AddHandler _available_contact_c._refresh_orientation, AddressOf _refresh_available_contact_orientation_c
        End Sub
        Protected Sub _disconnect_handlers_available_contact()
            RemoveHandler _available_contact_a._refresh_orientation, AddressOf _refresh_available_contact_orientation_a
            RemoveHandler _available_contact_b._refresh_orientation, AddressOf _refresh_available_contact_orientation_b
            RemoveHandler _available_contact_c._refresh_orientation, AddressOf _refresh_available_contact_orientation_c
        End Sub
#End Region
        ''' <summary>
        ''' The deleted state is passed on to the devices of chain 0.
        ''' </summary>
        Protected Overrides Sub _deleted_internal(ByVal _deleted As Boolean)
            MyBase._deleted_internal(_deleted)
            For Each _shape In _contact(0)
                _shape.Deleted = _deleted
            Next
        End Sub
    End Class
End Namespace
