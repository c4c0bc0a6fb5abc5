' FeederPair extends MixedFeeder with a second side of ways, devices, external devices and
' conductor extensions, held in the fields ending in "_b". Most overrides check the FeederSide
' argument: side One goes to the base class, and the other side reads the side-two collections.
' Side-two way shapes are addressed by indices that continue after side one's, so _number_ways is
' subtracted before the lookup. Orientation-dependent behaviour switches on the runtime type of
' the absolute or relative orientation (Top, Bottom, Left, Right). The serialization constructor
' reads named entries and then the device arrangements. It falls back to defaults when no side-two
' ways were stored and connects handlers last.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports Wintellect.PowerCollections
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts
Imports System.Runtime.Serialization
Imports PelmeRa.Layouts.Algo

Namespace VDFTypes
    ' Items shared between radial and loop laoyuts: every time f a shape needs XY connections
    <Serializable()>
    Partial Public Class FeederPair
        Inherits MixedFeeder
        Implements IEnumerable(Of gPoint), ISerializable
        'side two
        Protected _max_b As gPoint
        ''' <summary>
        ''' Number of side-two ways; _DefaultCollections sizes the three per-way arrays from it, and
        ''' _Defaults sets it to 2.
        ''' </summary>
        Protected _number_ways_b As UInt32


        Public _pages_ways As Object 'sto devices_ways dumping

        Protected _alternating As Boolean

        ''' <summary>
        ''' One slot per side-two way, allocated by _DefaultCollections or restored by the
        ''' serialization constructor.
        ''' </summary>
        Protected _extensions_b() As DeviceManager

        Protected _extension_cables_b() As PolyLine
        Protected _extension_cables_collapsed_b() As PolyLine


        Protected _ways_labels_offset_b As UInt32

        Protected _has_clear_ways_b As Boolean

        ''' <summary>
        ''' Set of side-two way indices; _Defaults resets it to empty, and deserialization restores
        ''' it from the "_ways_invisible_b" entry.
        ''' </summary>
        Protected _ways_invisible_b As OrderedSet(Of UInt32)

        ''' <summary>
        ''' Starts from the base list and appends the side-two devices, external devices and
        ''' conductor extensions, so arc flash labels are arranged on both sides, side one first.
        ''' </summary>
        Protected Overrides Function _arc_flash_label_arrangements() As List(Of LinearArrangement)
            Dim _r As List(Of LinearArrangement) = MyBase._arc_flash_label_arrangements()
            _r.Add(_devices_b)
            _r.Add(_external_devices_b)
            _r.Add(_conductor_extensions_b)
            Return _r
        End Function
        ''' <summary>
        ''' The base class runs first, then every side-two way shape is undocumented in collection
        ''' order.
        ''' </summary>
        Public Overrides Sub Undocument()
            MyBase.Undocument()

            For Each _sa As BaseShape In _ways_b.shapes
                _sa.Undocument()
            Next

        End Sub

        ''' <summary>
        ''' Side One defers to the base class. Otherwise i goes through WayShapes, which shifts it
        ''' by _number_ways, so i must be the combined index. The result is the label rectangle's
        ''' custom text, or Nothing when the shape is missing, is not a LabelRectangle, or has no
        ''' custom text.
        ''' </summary>
        Public Overrides Function _get_custom_way_label_from_index(i As Integer, Optional _side As FeederSide = FeederSide.One) As String
            If _side = FeederSide.One Then
                Return MyBase._get_custom_way_label_from_index(i, FeederSide.One)
            Else
                Dim _lr As LabelRectangle = TryCast(WayShapes(i, _side), LabelRectangle)
                If _lr IsNot Nothing AndAlso _lr._customText IsNot Nothing Then
                    Return _lr._customText
                Else
                    Return Nothing
                End If

            End If


        End Function
        ''' <summary>
        ''' Side-two indices follow side one's. With _number_ways = 3, index 4 maps to
        ''' _ways_b.shapes(1). An index past the end of _ways_b returns Nothing, and so does a shape
        ''' that is not a LabelRectangle, through TryCast.
        ''' </summary>
        Public Overrides Function WayShapes(_index As UInt32, Optional _side As FeederSide = FeederSide.One) As BaseShape

            If _side = FeederSide.One Then
                Return MyBase.WayShapes(_index, _side)
            Else

                _index = _index - _number_ways
                If _ways_b.shapes.Count <= _index Then
                    Return Nothing
                End If
                Return TryCast(_ways_b.shapes(_index), LabelRectangle)
            End If
        End Function

        ''' <summary>
        ''' On side two, _index is used directly as a position in _external_devices_b, without
        ''' subtracting _number_ways. _find_device looks for an SPDCable when spd is set and a Spare
        ''' otherwise, and reports its position in _pos. The height of that device's first label is
        ''' returned, or 0 when no such device or label exists.
        ''' </summary>
        Public Overrides Function _get_spare_spd_label_height(_index As UInteger, spd As Boolean, Optional _side As FeederSide = FeederSide.One) As Double
            Dim _pos As Integer
            If _side = FeederSide.One Then
                Return MyBase._get_spare_spd_label_height(_index, spd, FeederSide.One)
            Else

                Dim _l As BaseShape
                Dim _b As Boolean = False

                If spd Then
                    _b = Receiver._find_device(Of SPDCable)(_external_devices_b(_index), _pos, Nothing)
                Else
                    'why external ?
                    _b = Receiver._find_device(Of Spare)(_external_devices_b(_index), _pos, Nothing)
                End If
                If _b Then
                    _l = _external_devices_b(_index)(_pos)

                    If Not _l._label_one Is Nothing Then
                        Return _l._label_one.Height
                    End If
                End If
                Return 0.0R
            End If
        End Function
        ''' <summary>
        ''' Left and Right give False. Top, Bottom and any other orientation type give True.
        ''' </summary>
        Public Overrides ReadOnly Property StraightRunsAlongY() As Boolean
            Get
                Select Case AbsoluteOrientation.GetType()
                    Case GetType(Left), GetType(Right)
                        Return False
                    Case Else
                        Return True
                End Select
            End Get
        End Property
        ''' <summary>
        ''' Returns the orientation class name, for example "Left" or "Bottom".
        ''' </summary>
        Public Overrides ReadOnly Property StraightSide As String
            Get
                Return AbsoluteOrientation.GetType.Name
            End Get


        End Property
        ''' <summary>
        ''' Does nothing unless the first ref's underlying figure has more than one vertex. It moves
        ''' that first segment's origin, records the displacement from the old origin, switches the
        ''' segment to manual mode, updates it, and then reruns ref's layout and redraws the
        ''' conductor in that order.
        ''' </summary>
        Public Overrides Sub MakeStraightAlingment(top As gPoint, Optional AlighOnly As Boolean = False)
            'ask the auto alignment to cope with it   
            'After the automatically calculated alignment has been applied, 
            'I want to reset the x or y of the tap point. 
            If [ref](0).Internal._underlying_figure_from_source.VertexList.Count > 1 Then
                ' Called before any state changes, as the other mutating methods in this class do.
                _check_undo()
                ' The pre-change origin is kept so that Displacement can be computed after origin
                ' is replaced.
                Dim original As gPoint = New gPoint(CType([ref](0).origin, gPoint))
                Dim _p As gPoint = [ref](0).Internal.StartOnDrawing


                Dim _x As Double
                Dim _y As Double
                ' For Top/Bottom, x comes from the old origin when only aligning, else from the
                ' tap start on the drawing; y comes from top when given, else from the old origin.
                If AlighOnly Then
                    _x = original.x
                Else
                    _x = _p.x
                End If

                If top Is Nothing Then
                    _y = original.y
                Else
                    _y = top.y
                End If
                Dim _neworiging As New gPoint(_x, _y)


                'case symmetry rispetto y=x
                Select Case AbsoluteOrientation.GetType
                    ' For Left and Right the axes swap. Example: _p = (10, 20), top = (5, 7),
                    ' AlighOnly False gives _x = 20, _y = 5, and the new origin (5, 20). The tap
                    ' keeps its drawing y and takes top's x.
                    Case GetType(PelmeRa.Layouts.Algo.Left)
                        If AlighOnly Then
                            _x = original.y
                        Else
                            _x = _p.y
                        End If
                        If top Is Nothing Then
                            _y = original.x
                        Else
                            _y = top.x
                        End If

                        _neworiging = New gPoint(_y, _x)
                    Case GetType(PelmeRa.Layouts.Algo.Right)
                        If AlighOnly Then
                            _x = original.y
                        Else
                            _x = _p.y
                        End If
                        If top Is Nothing Then
                            _y = original.x
                        Else
                            _y = top.x
                        End If
                        _neworiging = New gPoint(_y, _x)
                End Select

                [ref](0).origin = _neworiging
                ' Displacement is the vector from the saved origin to the new one, for example (5,
                ' 20) - (8, 3) = (-3, 17).
                [ref](0).Displacement = _neworiging - original
                [ref](0).IsManualMode = True 'set all changes in the path manually
                [ref](0).Update()

                ' The layout runs only after the segment itself has been updated with its new
                ' origin and manual mode.
                [ref]._RunLayout(True)
                [ref].RaiseDrawConductor()

            End If
        End Sub
        ''' <summary>
        ''' Side-two way shapes are always fully coloured, whatever only_symbol says; only the base
        ''' call receives that flag.
        ''' </summary>
        Public Overrides Sub _set_color(c As Color, Optional only_symbol As Boolean = False)
            MyBase._set_color(c, only_symbol)
            For Each _sa As BaseShape In _ways_b.shapes
                _sa._set_color(c, False)
            Next
        End Sub
        ''' <summary>
        ''' Side One defers to the base class. On side two, index selects one entry in each of the
        ''' three side-two arrangements, and every shape in those entries takes the colour.
        ''' </summary>
        Public Overrides Sub _set_way_color(color As Color, index As Integer, number As Integer, Optional side As PelmeRa.VDFTypes.FeederSide = PelmeRa.VDFTypes.FeederSide.One)

            If side = FeederSide.One Then
                MyBase._set_way_color(color, index, number, FeederSide.One)
                Return
            End If

            _check_undo()
            Dim _lb As LinkedList(Of BaseShape) = _devices_b(index)
            For Each _p As BaseShape In _lb
                _p._set_color(color, False)
            Next

            _lb = _external_devices_b(index)
            For Each _p As BaseShape In _lb
                _p._set_color(color, False)
            Next
            _lb = _conductor_extensions_b(index)
            For Each _p As BaseShape In _lb
                _p._set_color(color, False)
            Next
        End Sub

        ''' <summary>
        ''' Top and Bottom give True, and Left and Right give False. Any other type leaves the
        ''' Select without a Return, so the function yields the Boolean default False.
        ''' </summary>
        Public Function IsVertical() As Boolean
            Select Case _absolute_orientation.GetType
                Case GetType(Bottom)
                    Return True
                Case GetType(Top)
                    Return True
                Case GetType(Left), GetType(Right)
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' True only for Bottom and Right; Top, Left and any other type give False.
        ''' </summary>
        Public Function _buttom_to_top() As Boolean
            Select Case _absolute_orientation.GetType
                Case GetType(Bottom)
                    Return True
                Case GetType(Top)
                    Return False
                Case GetType(Left)
                    Return False
                Case GetType(Right)
                    Return True
                Case Else
                    Return False

            End Select
        End Function
        ''' <summary>
        ''' Only the first side-two external arrangement entry that holds devices is examined, and
        ''' only while ECSMatrix is set. Its first device gets a clone of ECSMatrix as its outer
        ''' ECS, and the method returns whether that device's direction is wrong. The base check is
        ''' reached only when no side-two entry qualifies.
        ''' </summary>
        Public Overrides Function _has_any_device_out_of_orientation() As Boolean
            Dim _cs As BaseShape
            If _external_devices_b IsNot Nothing AndAlso _external_devices_b.Count > 0 Then

                For _i As Integer = 0 To _external_devices_b.Count - 1
                    If _external_devices_b(_i).Count > 0 AndAlso Not ECSMatrix Is Nothing Then
                        _cs = _external_devices_b(_i)(0)
                        _cs._outer_ecs = CType(ECSMatrix.Clone, Matrix)
                        If Not _cs._x_and_y_direction_correct_from_orientation Then
                            Return True
                        End If

                        Return False
                    End If
                Next
            End If
            Return MyBase._has_any_device_out_of_orientation
        End Function
        ''' <summary>
        ''' Each For Each exits at once, so _sa and _sb keep the first shape of each ways
        ''' collection. Their bounding-box midpoints are compared in drawing coordinates after the
        ''' ECSMatrix transform. False when either side has no ways.
        ''' </summary>
        Public Function WaysBToTheLeft() As Boolean
            Dim _sa As BaseShape
            For Each _sa In _ways.shapes
                Exit For
            Next
            Dim _sb As BaseShape
            For Each _sb In _ways_b.shapes
                Exit For
            Next
            If _sa IsNot Nothing AndAlso _sb IsNot Nothing Then
                Dim _ra As Box = _sa.BoundingBox
                Dim _rb As Box = _sb.BoundingBox
                _ra.TransformBy(ECSMatrix)
                _rb.TransformBy(ECSMatrix)

                Return _rb.MidPoint.x < _ra.MidPoint.x
            End If
            Return False
        End Function
        ''' <summary>
        ''' Places label two next to the first device of the first contact device list, or next to
        ''' the insert when there is none. The anchor depends on the receiver's real orientation, on
        ''' whether side-two ways lie to the left, and on the device's incomer SPD flag.
        ''' </summary>
        Public Overrides Sub _preparations_label_two(oldboxHeight As Double)
            If _label_two IsNot Nothing Then

                Dim _force_min_x As gPoint = Nothing
                Dim _forcelabelinposionesinglesubstation As Boolean = False
                Dim _rel As PelmeRa.Layouts.Algo.Relative = _real_receiver_orientation()
                'figure out where the label two must be placed
                Dim _dev As Device = Nothing
                For Each _d As Device In _contact._devices(0)
                    _dev = _d
                    Exit For
                Next


                ' The insert is updated before its matrix and bounding box are read as the
                ' fallback reference.
                _insert.Update()
                Dim _mat As Matrix = _insert.ECSMatrix
                Dim _dev_box As Box = _insert.BoundingBox
                If Not _dev Is Nothing Then
                    _mat = _dev.ECSMatrix
                    _dev_box = _dev.BoundingBox
                End If
                Dim _dev_box1 As New Box(_dev_box)
                ' The device box is moved into drawing coordinates, so the offsets below are in
                ' drawing units.
                _dev_box1.TransformBy(ECSMatrix)
                Select Case _rel.GetType
                    Case GetType(Bottom)
                        Dim _forcecage As vdMText = CType(_label_two.Clone(Document), vdMText)
                        Dim _hastreenode As Boolean
                        ' With no device, reading Treenode throws. The exception is swallowed and
                        ' _hastreenode stays False, so no SPD spacing is added.
                        Try
                            _hastreenode = _dev.Treenode._useIncomerSPD
                        Catch ex As Exception
                            'no dev
                        End Try

                        ' Example: box Min.x = 100, Max.y = 50 with the SPD flag gives the anchor
                        ' (99, 43.5) when ways B are to the left. Otherwise it gives (Max.x + 1,
                        ' 54.5) on the right, and the label is forced into the single-substation
                        ' position only in the first case.
                        If WaysBToTheLeft() Then
                            _forcelabelinposionesinglesubstation = True
                            'MI PRENDO LA SPAZIATURA PER LASCIARE SPAZIO AGLI SPD   gHeight * 1.5
                            _force_min_x = New gPoint(_dev_box1.Min.x - 1, _dev_box1.Max.y - If(_hastreenode, 6.5R, 0), 0)
                        Else
                            _force_min_x = New gPoint(_dev_box1.Max.x + 1, _dev_box1.Max.y + If(_hastreenode, 4.5R, 0), 0)
                        End If
                    Case GetType(Top)

                        Dim _forcecage As vdMText = CType(_label_two.Clone(Document), vdMText)
                        _forcecage.Transformby(ECSMatrix)
                        Dim _hastreenode As Boolean
                        Try
                            _hastreenode = _dev.Treenode._useIncomerSPD
                        Catch ex As Exception
                            'no dev
                        End Try

                        ' For Top the vertical offset is +4.5 with the SPD flag on both sides;
                        ' only the x side and the forced flag depend on WaysBToTheLeft.
                        If WaysBToTheLeft() Then
                            _forcelabelinposionesinglesubstation = True
                            'MI PRENDO LA SPAZIATURA PER LASCIARE SPAZIO AGLI SPD   gHeight * 1.5
                            _force_min_x = New gPoint(_dev_box1.Min.x - 1, _dev_box1.Max.y + If(_hastreenode, 4.5R, 0), 0)
                        Else
                            _force_min_x = New gPoint(_dev_box1.Max.x + 1, _dev_box1.Max.y + If(_hastreenode, 4.5R, 0), 0)
                        End If
                    Case GetType(Left)
                        Dim _forcecage As vdMText = CType(_label_two.Clone(Document), vdMText)
                        Dim _hastreenode As Boolean
                        Try
                            _hastreenode = _dev.Treenode._useIncomerSPD
                        Catch ex As Exception
                            'no dev
                        End Try
                        _forcecage.Transformby(ECSMatrix)
                        _forcelabelinposionesinglesubstation = True
                        ' Left always forces the single-substation position and anchors just
                        ' inside the box's right edge, 2 units below its top, and 4.5 further down
                        ' with the SPD flag.
                        _force_min_x = New gPoint(_dev_box1.Max.x - 1, _dev_box1.Max.y - 2 - If(_hastreenode, 4.5R, 0), 0)
                    Case GetType(Right)
                        Dim _forcecage As vdMText = CType(_label_two.Clone(Document), vdMText)
                        Dim _hastreenode As Boolean
                        Try
                            _hastreenode = _dev.Treenode._useIncomerSPD
                        Catch ex As Exception
                        End Try
                        _forcecage.Transformby(ECSMatrix)
                        ' Right uses the same vertical offsets as Left but anchors 1 unit beyond
                        ' the right edge and does not force the single-substation position.
                        _force_min_x = New gPoint(_dev_box1.Max.x + 1, _dev_box1.Max.y - 2 - If(_hastreenode, 4.5R, 0), 0)

                End Select


                ' A label in manual mode is never moved. For an orientation type outside the four
                ' cases the anchor stays Nothing and nothing changes. After the new insertion
                ' point the label is updated and then kept off the board.
                If Not LabelTwoManualMode AndAlso Not _force_min_x Is Nothing Then
                    _label_two.InsertionPoint = _label_two_insertion_for(ECSMatrix, _force_min_x, _forcelabelinposionesinglesubstation, True)
                    _label_two.Update()
                    _keep_label_two_off_the_board()

                End If


            End If
        End Sub

        ''' <summary>
        ''' Empty override: side-two conductor extensions are not reoriented here, and the base
        ''' behaviour is not run.
        ''' </summary>
        Protected Overrides Sub _put_conductor_extensions_into_orientation()

        End Sub
        Public Overrides Sub _put_devices_into_orientation()
            'first set the appropriate relative positions
            MyBase._put_devices_into_orientation()
        End Sub
        ''' <summary>
        ''' True only for the side-two external arrangement itself, compared by reference; every
        ''' other arrangement goes to the base class.
        ''' </summary>
        Protected Overrides Function _device_is_external(_l As LinearArrangement) As Object
            If _l Is _external_devices_b Then
                Return True
            End If
            Return (MyBase._device_is_external(_l))
        End Function

        ''' <summary>
        ''' The incomer of a pair can only be placed left or right.
        ''' </summary>
        Protected Overrides Function _available_incomer_orientations() As List(Of PelmeRa.Layouts.Algo.Relative)
            Return New List(Of PelmeRa.Layouts.Algo.Relative) From {_left, _right}
        End Function

        ''' <summary>
        ''' True as soon as the base check or any side-two external device list reports labels for
        ''' the block.
        ''' </summary>
        Protected Overrides Function _external_devices_have_labels(_block As vdBlock, _formerly As Boolean) As Boolean
            If MyBase._external_devices_have_labels(_block, _formerly) Then Return True

            For Each _l As Object In _external_devices_b
                If _list_has_labels(_l, _block, _formerly) Then Return True

            Next
            Return False
        End Function

        ''' <summary>
        ''' Adds holders from both side-two device arrangements after the base ones; the HashSet
        ''' drops duplicates.
        ''' </summary>
        Public Overrides Sub _add_user_figure_holders(_holders As HashSet(Of CustomFigure))
            MyBase._add_user_figure_holders(_holders)
            Receiver._add_user_figure_holders(_devices_b, _holders)
            Receiver._add_user_figure_holders(_external_devices_b, _holders)

        End Sub

        ''' <summary>
        ''' Lays out dependents tentatively with the mirror of the current receiver orientation.
        ''' </summary>
        Public Sub _alternate_incomer_side()
            _check_undo()
            Dim _rel As Relative = Layouts.Algo._mirror(_receiver_orientation)
            _layout_dependents_receiver_tentatively(_rel)
        End Sub

        ''' <summary>
        ''' ReDim without Preserve discards earlier contents. _number_ways_b - 1 is computed as
        ''' Long, so 2 ways give indices 0..1 and 0 ways give empty arrays.
        ''' </summary>
        Public Sub _DefaultCollections()

            ReDim _extensions_b(_number_ways_b - 1)
            ReDim _extension_cables_b(_number_ways_b - 1)
            ReDim _extension_cables_collapsed_b(_number_ways_b - 1)
        End Sub

        ''' <summary>
        ''' Resets side two to an empty ways collection, empty invisible and forced-visible sets,
        ''' two ways and freshly sized per-way arrays.
        ''' </summary>
        Public Sub _Defaults()
            _check_undo()
            _ways_b = New Collection
            _ways_invisible_b = New OrderedSet(Of UInt32)
            _forced_visible_external_devices_b = New OrderedSet(Of UInt32)()
            _number_ways_b = 2
            _DefaultCollections()

        End Sub

        ''' <summary>
        ''' Both arrangements must be non-null; _deserialize_devices checks this before calling.
        ''' </summary>
        Protected Overridable Sub _prepare_callbacks_for_devices_deserialization()


            AddHandler _devices_b.Deserialized, AddressOf _deserialized_callback_devices_b
            AddHandler _external_devices_b.Deserialized, AddressOf _deserialized_callback_external_devices_b

        End Sub
        ''' <summary>
        ''' Reads the three side-two arrangements by entry name. An absent entry leaves its field
        ''' unchanged, and the deserialization callbacks are attached only when both device
        ''' arrangements were found.
        ''' </summary>
        Protected Overridable Sub _deserialize_devices(info As SerializationInfo)
            Dim enumerator As SerializationInfoEnumerator = info.GetEnumerator

            'get the members

            While enumerator.MoveNext()
                Dim entry As SerializationEntry = enumerator.Current

                If entry.Name = "_devices_b" Then
                    _devices_b = CType(info.GetValue("_devices_b", GetType(LayoutDependentArrangement)), LayoutDependentArrangement)
                ElseIf entry.Name = "_conductor_extensions_b" Then
                    _conductor_extensions_b = CType(info.GetValue("_conductor_extensions_b", GetType(LayoutDependentArrangement)), LayoutDependentArrangement)
                ElseIf entry.Name = "_external_devices_b" Then
                    _external_devices_b = CType(info.GetValue("_external_devices_b", GetType(LayoutDependentArrangement)), LayoutDependentArrangement)
                End If

            End While



            If Not (_devices_b Is Nothing) AndAlso Not (_external_devices_b Is Nothing) Then
                _prepare_callbacks_for_devices_deserialization()
            End If


        End Sub

        ''' <summary>
        ''' Defaults must come first, because _DefaultCollections relies on _number_ways_b being
        ''' set.
        ''' </summary>
        Protected Sub _initialize_side_two()
            _Defaults()
            _devices_collections_b()
        End Sub
        ''' <summary>
        ''' initialize from serialization 
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            ' The base part is restored first. The forced-visible set starts empty, so it is never
            ' Nothing when the stream has no entry for it.
            MyBase.New(info, context)
            _forced_visible_external_devices_b = New OrderedSet(Of UInt32)()

            Dim enumerator As SerializationInfoEnumerator = info.GetEnumerator()

            ' Now get the members

            While enumerator.MoveNext()
                Dim entry As SerializationEntry = enumerator.Current

                ' The Deserialized handler is attached as soon as the collection is read; entries
                ' with unrecognised names are ignored.
                If entry.Name = "_ways_b" Then
                    _ways_b = CType(info.GetValue("_ways_b", GetType(Collection)), Collection)
                    AddHandler _ways_b.Deserialized, AddressOf _deserialized_callback_ways_b
                ElseIf entry.Name = "_ways_invisible_b" Then
                    _ways_invisible_b = CType(info.GetValue("_ways_invisible_b", GetType(OrderedSet(Of UInt32))), OrderedSet(Of UInt32))
                ElseIf entry.Name = "_forced_visible_external_devices_b" Then
                    _forced_visible_external_devices_b = CType(info.GetValue("_forced_visible_external_devices_b", GetType(OrderedSet(Of UInt32))), OrderedSet(Of UInt32))

                ElseIf entry.Name = "_number_ways_b" Then
                    _number_ways_b = CType(info.GetValue("_number_ways_b", GetType(UInt32)), UInt32)

                ElseIf entry.Name = "_alternating" Then
                    _alternating = CType(info.GetValue("_alternating", GetType(Boolean)), Boolean)
                ElseIf entry.Name = "_extensions_b" Then
                    _extensions_b = CType(info.GetValue("_extensions_b", GetType(DeviceManager())), DeviceManager())

                ElseIf entry.Name = "_extension_cables_b" Then

                    _extension_cables_b = CType(info.GetValue("_extension_cables_b", GetType(PolyLine())), PolyLine())

                ElseIf entry.Name = "_extension_cables_collapsed_b" Then

                    _extension_cables_collapsed_b = CType(info.GetValue("_extension_cables_collapsed_b", GetType(PolyLine())), PolyLine())
                ElseIf entry.Name = "_L1onTop" Then
                    _L1onTop = CType(info.GetValue("_L1onTop", GetType(Boolean)), Boolean)
                End If

            End While
            ' Device arrangements are read in a second pass over the same SerializationInfo, after
            ' the scalar fields.
            _deserialize_devices(info)
            ' When the stream has no "_ways_b" entry, side two is rebuilt from defaults. This also
            ' replaces any way count and index sets read above.
            If _ways_b Is Nothing Then
                _initialize_side_two()

            End If


            ' Handlers are connected only after every field has been restored or defaulted.
            _connect_handlers()

        End Sub

    End Class


End Namespace
