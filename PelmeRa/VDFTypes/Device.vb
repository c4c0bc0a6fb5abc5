' Draws an electrical symbol through a block insert and carries two text labels: label one, and
' label two, which is the calculation label. It adds module, external and extent state and two
' label-reversal flags to CustomFigure. These fields are written by GetObjectData, read back by
' name in the serialization constructor, and copied by the copy constructor that Clone uses. Label
' placement follows the absolute orientation. _prepare_labels_for_orientation picks offset
' functions for Top, Bottom, Left and Right, and _label_two_insertion_point sets label two beside
' the symbol's world-space bounding box. Mutating calls record undo through _check_undo before
' they change state, then call Update.
Imports System.Data.Common
Imports System.Runtime.Serialization
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Render
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdObjects

Namespace VDFTypes
    <Serializable()> Public Class Device
        Inherits CustomFigure
        Implements ISerializable
        ''' <summary>
        ''' Written under the key "_module", read back in the serialization constructor and copied
        ''' by the copy constructor.
        ''' </summary>
        Public _module As UInteger
        ''' <summary>Scales the symbol once it is filled; a device without its own scaling does nothing.</summary>
        Public Delegate Sub _rescaler()
        ''' <summary>
        ''' The initializer runs in every constructor, including the serialization one, so the
        ''' delegate starts as _do_nothing even though it is never stored.
        ''' </summary>
        <NonSerialized()> Protected nm As _rescaler = AddressOf _do_nothing
        Public _external As Boolean
        ''' <summary>
        ''' Set to 1.0 by _Defaults for new devices, while _extent_set records whether _set_exent
        ''' assigned it explicitly.
        ''' </summary>
        Protected _extent As Double
        Protected _extent_set As Boolean
        Protected _reverse_label_orientation As Boolean
        Protected _reverse_label_two_orientation As Boolean

        ''' <summary>
        ''' For label one, returns the device ECS combined with the outer ECS when one exists.
        ''' Otherwise it returns a clone, so callers can change the result without altering
        ''' ECSMatrix.
        ''' </summary>
        Public Overrides Function _menu_label_world(_two As Boolean) As Matrix
            If _two Then
                Return _label_two_world()
            Else
                If Not _outer_ecs Is Nothing Then
                    Return ECSMatrix * _outer_ecs
                Else
                    Return ECSMatrix.Clone
                End If
            End If
        End Function

        ''' <summary>
        ''' Returns True only for the four PowerSource special device types. A Nothing argument
        ''' gives False, because TypeOf tests fail on Nothing.
        ''' </summary>
        Public Shared Function IsSpecialDevice(device As Device) As Boolean
            Return TypeOf device Is PowerSource.SpecialDeviceOne OrElse TypeOf device Is PowerSource.SpecialDeviceTwo OrElse TypeOf device Is PowerSource.SpecialDeviceThree OrElse TypeOf device Is PowerSource.SpecialDeviceFour
        End Function

#Region "Label Properties"

        Property LabelOneOrientationReversed As Boolean
            Set(value As Boolean)
                ' Undo is recorded, and the field written, only when the value actually changes,
                ' so assigning the same value leaves no undo entry.
                If value <> _reverse_label_orientation Then
                    _check_undo()
                    _reverse_label_orientation = value
                End If
            End Set

            Get
                Return _reverse_label_orientation
            End Get
        End Property

        Property LabelTwoOrientationReversed As Boolean
            Set(value As Boolean)
                If value <> _reverse_label_two_orientation Then
                    _check_undo()
                    _reverse_label_two_orientation = value
                End If
            End Set

            Get
                Return _reverse_label_two_orientation
            End Get
        End Property

        ''' <summary>
        ''' The cable size applies only to Cable instances and the symbol size only to other
        ''' devices, with 0.5 as the fallback. For example, a Cable with CablesUse False gets 0.5
        ''' even when SymbolsUse is True, because the symbol branch excludes cables.
        ''' </summary>
        Public Overridable Function _standard_label_height() As Double
            If Not Global.ElectricalOMCommon.GlobalData.LabelSizeSet Is Nothing AndAlso Global.ElectricalOMCommon.GlobalData.LabelSizeSet.CablesUse AndAlso TypeOf Me Is Cable Then
                Return Global.ElectricalOMCommon.GlobalData.LabelSizeSet.Cables
            Else
                If Not Global.ElectricalOMCommon.GlobalData.LabelSizeSet Is Nothing AndAlso Global.ElectricalOMCommon.GlobalData.LabelSizeSet.SymbolsUse AndAlso Not TypeOf Me Is Cable Then
                    Return Global.ElectricalOMCommon.GlobalData.LabelSizeSet.Symbols
                Else
                    Return 0.5
                End If
            End If
        End Function

        ''' <summary>
        ''' Restores label one from a snapshot such as one taken by _get_label_one. Without a
        ''' snapshot it resets only the height to the standard value. The root container is told
        ''' which case applied, kept height or default height. Nothing happens when label one does
        ''' not exist.
        ''' </summary>
        Public Sub _apply_properties_label_one(_label_properties As LabelProperties)
            If Not _label_properties Is Nothing AndAlso Not _label_one Is Nothing Then
                _check_undo()
                ' The label's current transform is undone by applying its inverse before the
                ' stored matrix is applied. Without this step the stored placement would compound
                ' with the old one.
                _label_one.Transformby(_label_one.ECSMatrix.GetInvertion)
                _label_one.Transformby(_label_properties.Label.ECSMatrix)
                _label_one.Height = _label_properties.Label.Height
                LabelOneOrientationReversed = _label_properties.LabelOrientationReversed
                LabelManualMode = _label_properties.LabelManualMode
                ' The device pen color is taken from the stored label and cloned, so the device
                ' and the snapshot do not share one color object.
                _pen_vdcolor = _label_properties.Label.PenColor.Clone
                _label_one.Update()
                Update()
                RootContainer._label_given_kept_height(_label_one)
            Else
                If Not _label_one Is Nothing Then
                    _label_one.Height = _standard_label_height()
                    _label_one.Update()
                    Update()
                    RootContainer._label_given_default_height(_label_one)
                End If
            End If
        End Sub


        ''' <summary>
        ''' Works like _apply_properties_label_one, but leaves the device pen color unchanged and
        ''' does not notify the root container about the height.
        ''' </summary>
        Public Sub _apply_properties_label_two(_label_properties As LabelProperties)
            If Not _label_properties Is Nothing AndAlso Not _label_two Is Nothing Then
                _check_undo()
                _label_two.Transformby(_label_two.ECSMatrix.GetInvertion)
                _label_two.Transformby(_label_properties.Label.ECSMatrix)
                _label_two.Height = _label_properties.Label.Height
                LabelTwoOrientationReversed = _label_properties.LabelOrientationReversed
                LabelTwoManualMode = _label_properties.LabelManualMode
                _label_two.Update()
                Update()
            Else
                If Not _label_two Is Nothing Then
                    _label_two.Height = _standard_label_height()
                    _label_two.Update()
                    Update()
                End If
            End If
        End Sub


        ''' <summary>
        ''' The snapshot pairs the label with its reversal flag and manual mode, which is what
        ''' _apply_properties_label_one later restores.
        ''' </summary>
        Public Function _get_label_one() As LabelProperties
            If Not _label_one Is Nothing Then
                Return New LabelProperties(_label_one, LabelOneOrientationReversed, LabelManualMode)
            Else
                Return Nothing
            End If
        End Function

        Public Function _get_label_two() As LabelProperties
            If Not _label_two Is Nothing Then
                Return New LabelProperties(_label_two, LabelTwoOrientationReversed, LabelTwoManualMode)
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Invisible only hides an existing label two and leaves its text as it is. Any other
        ''' visibility writes the text, creating label two through _apply_label_two if needed. That
        ''' path reads _absolute_orientation, so the orientation must be set beforehand.
        ''' </summary>
        Public Sub SetCalcLabel(label As String, visibility As vdFigure.VisibilityEnum, color As Drawing.Color)
            _check_undo()
            If visibility = vdFigure.VisibilityEnum.Invisible Then
                If Not _label_two Is Nothing Then
                    _label_two.visibility = visibility
                End If
            Else
                _label_two_pen_color = color
                ' Top and Bottom orientations mark label two as reversed. Every other orientation
                ' clears the flag.
                If _absolute_orientation.GetType() Is GetType(Top) OrElse _absolute_orientation.GetType() Is GetType(Bottom) Then
                    LabelTwoOrientationReversed = True
                Else
                    LabelTwoOrientationReversed = False
                End If
                _apply_label_two(label)
                _label_two.visibility = visibility
                ' Transparent means no override, and the label keeps the pen color it already had.
                If color <> Drawing.Color.Transparent Then
                    _label_two.PenColor.SystemColor = color
                End If
            End If
        End Sub


        ''' <summary>
        ''' Ensures label two exists and writes its text, then either scales it to the standard size
        ''' or, with _scale False, only refreshes the device if the label was already scaled.
        ''' Finally it updates the label and repositions it through _preparations_label_two.
        ''' </summary>
        Public Overrides Sub _apply_label_two(label As String, Optional _scale As Boolean = True)
            _check_undo()
            _check_label_two()
            _label_two.SetUnRegisterDocument(Document)
            _label_two.setDocumentDefaults()
            _set_label_two(label)
            If _scale Then
                _standard_label_two_scale()
            Else
                If _label_two_scaled Then
                    Update()
                End If
            End If
            _raise_needs_preparation()
            _label_two.Update()
            _preparations_label_two()
        End Sub

        Overridable Sub _preparations_label_two()
            ' A label in manual mode keeps the position the user gave it. Automatic placement also
            ' needs the insert, because the position is derived from the symbol's bounding box.
            If Not _label_two Is Nothing AndAlso Not LabelTwoManualMode AndAlso Not _insert Is Nothing Then
                _label_two.InsertionPoint = _label_two_insertion_point()
                _label_two.Update()
            End If
        End Sub

        ''' <summary>
        ''' Label two's insertion point is kept in figure-local coordinates. This maps it into world
        ''' space, and _move_calclabel applies the inverse mapping, so a round trip returns the same
        ''' point. The source point is cloned so the transform cannot alter it.
        ''' </summary>
        Overridable Function _calc_label_location() As gPoint
            Dim p = New gPoint
            _user_figures_world().TransformPt(_label_two.InsertionPoint.Clone, p)
            Return p
        End Function

        ''' <summary>
        ''' Converts a world-space cursor position into the label's local coordinates. Manual mode
        ''' is not switched on here.
        ''' </summary>
        Overridable Sub _move_calclabel(_cursor_pos As gPoint)
            Dim p = New gPoint
            _user_figures_world().GetInvertion.TransformPt(_cursor_pos, p)
            _label_two.InsertionPoint = p
            _label_two.Update()
        End Sub

#End Region
        ''' <summary>
        ''' Builds standalone world-space entities for the whole device. Symbol geometry comes
        ''' first, then label one, label two and the block labels, each transformed by ECSMatrix
        ''' times the outer ECS. Text and "_fill_" figures from the insert are left out.
        ''' </summary>
        Public Overrides Function ExplodeInternal() As vdEntities
            _update()
            _needs_outer_ecs()
            Dim e = New vdEntities
            e.SetUnRegisterDocument(Document)
            _insert.Block.Update()
            Dim r = _insert.Explode
            If Not r Is Nothing Then
                For Each fig As vdFigure In r
                    ' Every exploded figure that is not text is cast to vdPrimary to read its
                    ' label, so each one must be a vdPrimary.
                    If Not TypeOf fig Is vdMText AndAlso CType(fig, vdPrimary).Label <> "_fill_" Then
                        If TypeOf fig Is vdInsert Then
                            ' Nested inserts are flattened only one level. Their parts take the
                            ' device pen color, cloned per shape so that entities do not share one
                            ' color object.
                            For Each _internal_shape As vdFigure In fig.Explode
                                _internal_shape.PenColor = _pen_vdcolor.Clone
                                _internal_shape.Transformby(ECSMatrix * _outer_ecs)
                                e.Add(_internal_shape)
                            Next
                        Else
                            fig.PenColor = _pen_vdcolor.Clone
                            fig.Transformby(ECSMatrix * _outer_ecs)
                            e.Add(fig)
                        End If
                    End If
                Next
            End If
            If Not _label_one Is Nothing Then
                Dim o As vdMText = _label_one.Clone(Nothing)
                o.Transformby(ECSMatrix * _outer_ecs)
                e.Add(o)
            End If
            If Not _label_two Is Nothing Then
                Dim o As vdMText = _label_two.Clone(Nothing)
                o.Transformby(ECSMatrix * _outer_ecs)
                e.Add(o)
            End If
            For Each _label In _block_labels
                Dim _copy As vdMText = _label.Clone(Nothing)
                _copy.Transformby(ECSMatrix * _outer_ecs)
                e.Add(_copy)
            Next
            Return e
        End Function

        ''' <summary>
        ''' Justification is read before setDocumentDefaults and written back after it, so the clone
        ''' keeps the source's alignment whatever the defaults set.
        ''' </summary>
        Protected Overrides Sub _add_text_to_entities_internal(_shape As vdMText, _entities As vdEntities)
            Dim _clone As vdMText = _shape.Clone(Nothing)
            Dim _h = _shape.HorJustify
            Dim _v = _shape.VerJustify
            _clone.SetUnRegisterDocument(Document)
            _clone.setDocumentDefaults()
            _clone.HorJustify = _h
            _clone.VerJustify = _v
            _clone.PenColor = _pen_vdcolor
            _entities.Add(_clone)
        End Sub

#Region "De/Serialization"
        ''' <summary>
        ''' Reads only the entries that are present in the stream, so data that lacks a field leaves
        ''' it at the type default. _Defaults is not called here, so a missing "_extent"
        ''' deserializes as 0, not 1.0.
        ''' </summary>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            Dim enumerator As SerializationInfoEnumerator = info.GetEnumerator()

            While enumerator.MoveNext()
                Dim entry As SerializationEntry = enumerator.Current

                If entry.Name = "_module" Then
                    _module = CType(info.GetValue("_module", GetType(UInteger)), UInteger)
                ElseIf entry.Name = "_external" Then
                    _external = CType(info.GetValue("_external", GetType(Boolean)), Boolean)
                ElseIf entry.Name = "_extent" Then
                    _extent = CType(info.GetValue("_extent", GetType(Double)), Double)
                ElseIf entry.Name = "_extent_set" Then
                    _extent_set = CType(info.GetValue("_extent_set", GetType(Boolean)), Boolean)
                ElseIf entry.Name = "_reverse_label_orientation" Then
                    _reverse_label_orientation = CType(info.GetValue("_reverse_label_orientation", GetType(Boolean)), Boolean)
                ElseIf entry.Name = "_reverse_label_two_orientation" Then
                    _reverse_label_two_orientation = CType(info.GetValue("_reverse_label_two_orientation", GetType(Boolean)), Boolean)
                End If
            End While
        End Sub

        ''' <summary>
        ''' The key names must match the ones the serialization constructor looks for.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
            info.AddValue("_module", _module)
            info.AddValue("_external", _external)
            info.AddValue("_extent", _extent)
            info.AddValue("_extent_set", _extent_set)
            info.AddValue("_reverse_label_orientation", _reverse_label_orientation)
            info.AddValue("_reverse_label_two_orientation", _reverse_label_two_orientation)
        End Sub

#End Region

#Region "Constructor/Destructor"
        ''' <summary>
        ''' Called from the default and kind constructors, but not from the copy or serialization
        ''' constructors. An override runs before the derived constructor's own body.
        ''' </summary>
        Public Overridable Sub _Defaults()
            _extent = 1.0
        End Sub

        Public Sub New()
            MyBase.New()
            _Defaults()
        End Sub

        Public Sub New(kind As String)
            MyBase.New(kind)
            _Defaults()
        End Sub

        Public Sub New(cp As Device)
            MyBase.New(cp)
            _external = cp._external
            _module = cp._module
            _extent = cp._extent
            _extent_set = cp._extent_set
            _reverse_label_orientation = cp._reverse_label_orientation
            _reverse_label_two_orientation = cp._reverse_label_two_orientation
        End Sub

#End Region

#Region "Arrangement"
        Protected Overrides Function _label_reversed() As Boolean
            Return _reverse_label_orientation
        End Function

        ''' <summary>
        ''' When label two follows the drawing, reversal is derived, not stored: upright Xor turned.
        ''' For example, Top and not turned gives True, Left and turned gives True, and Top and
        ''' turned gives False.
        ''' </summary>
        Protected Overrides Function _label_two_reversed() As Boolean
            If Not _label_two_follows_drawing() Then
                Return _reverse_label_two_orientation
            Else
                Return _label_two_way_upright() Xor _label_two_turned
            End If
        End Function

        ''' <summary>
        ''' Returns True here, so the stored flag is used only by subtypes that override this to
        ''' return False.
        ''' </summary>
        Protected Overridable Function _label_two_follows_drawing() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' A device with no absolute orientation yet is treated as upright.
        ''' </summary>
        Protected Function _label_two_way_upright() As Boolean
            Dim r = _get_absolute_orientation()
            Return r Is Nothing OrElse TypeOf r Is Bottom OrElse TypeOf r Is Top
        End Function

        ''' <summary>
        ''' Repeats label preparation with the last recorded transformation. Nothing happens if no
        ''' ECS has been recorded.
        ''' </summary>
        Public Sub _prepare_labels_again()
            If Not _last_ecs Is Nothing Then
                _prepare_labels_for_transformation(_last_ecs, _last_self)
            End If
        End Sub

        ''' <summary>
        ''' Returns False without assigning the ByRef arguments when label two is missing or not
        ''' visible, so callers must ignore their values in that case.
        ''' </summary>
        Public Function GetCalcLabelPlacement(ByRef moved As Boolean, ByRef turned As Boolean, ByRef x As Double, ByRef y As Double) As Boolean
            If _label_two Is Nothing OrElse Not _label_two.visibility = vdFigure.VisibilityEnum.Visible Then
                Return False
            Else
                moved = LabelTwoManualMode
                turned = LabelTwoTurned
                x = _label_two.InsertionPoint.x
                y = _label_two.InsertionPoint.y
                Return True
            End If
        End Function

        ''' <summary>
        ''' Turned and manual mode are set before the labels are prepared again. Explicit
        ''' coordinates are applied afterwards, so preparation cannot overwrite them. When moved is
        ''' False, x and y are ignored and the position comes from automatic preparation.
        ''' </summary>
        Public Sub SetCalcLabelPlacement(moved As Boolean, turned As Boolean, x As Double, y As Double)
            If Not _label_two Is Nothing Then
                _check_undo()
                LabelTwoTurned = turned
                LabelTwoManualMode = moved
                _prepare_labels_again()
                If moved Then
                    _label_two.InsertionPoint = New gPoint(x, y, 0.0)
                    _label_two.Update()
                End If
                Update()
            End If
        End Sub

        ''' <summary>
        ''' Prefers the inner ECS when both inner and outer are set, then the device ECS with the
        ''' outer ECS, and otherwise a clone of the device ECS.
        ''' </summary>
        Protected Function _label_two_world() As Matrix
            If Not _inner_ecs Is Nothing AndAlso Not _outer_ecs Is Nothing Then
                Return _inner_ecs * _outer_ecs
            Else
                If Not _outer_ecs Is Nothing Then
                    Return ECSMatrix * _outer_ecs
                Else
                    Return ECSMatrix.Clone
                End If
            End If
        End Function

        ''' <summary>
        ''' The local bounding box is moved into world space first. Upright devices put label two
        ''' 1.0 to the right of the top-right corner, and other devices put it 0.3 below the
        ''' bottom-left corner. For a world box (0,0)-(4,2), that gives (5,2) or (0,-0.3) before
        ''' _label_two_insertion_for adjusts it.
        ''' </summary>
        Protected Overrides Function _label_two_insertion_point() As gPoint
            If _label_two_follows_drawing() Then
                If Not _insert Is Nothing Then
                    Dim _world As Matrix = _label_two_world()
                    Dim box As New Box(_bounding_box)
                    box.TransformBy(_world)
                    If _label_two_way_upright() Then
                        Return _label_two_insertion_for(_world, New gPoint(box.Max.x + 1.0, box.Max.y, 0.0), False, True)
                    Else
                        Return _label_two_insertion_for(_world, New gPoint(box.Min.x, box.Min.y - 0.3, 0.0), False, True)
                    End If
                End If
            End If
            ' Reached when label two does not follow the drawing or when there is no insert.
            Return MyBase._label_two_insertion_point()
        End Function

#End Region

        ''' <summary>
        ''' Returns a copy made with the copy constructor, which copies the fields.
        ''' </summary>
        Public Overrides Function Clone() As BaseShape
            ' Subtypes that do not override this come back as plain Device instances.
            Return New Device(Me)
        End Function

        ''' <summary>
        ''' Records that the extent was set explicitly, as well as its value.
        ''' </summary>
        Protected Overridable Sub _set_exent(extent As Double)
            _extent = extent
            _extent_set = True
        End Sub

#Region "Parent Specialilzation"
        Public Overrides Sub _layout_dependents_figure(_r As Relative)
            MyBase._layout_dependents_figure(_r)
        End Sub

        ''' <summary>
        ''' Passed as the event argument in RaiseClicked and RaiseHovered. Subtypes override it to
        ''' report their own grip kind.
        ''' </summary>
        Public Overridable Function _grip_selection_type() As GripSelection
            Return GripSelection.Device
        End Function

        ''' <summary>
        ''' Makes sure the outer ECS exists before combining with it. The frame and board variants
        ''' below clone _outer_ecs directly, so it must already be set when they are called.
        ''' </summary>
        Protected Overrides Function _user_figures_world() As Matrix
            _needs_outer_ecs()
            Return ECSMatrix * _outer_ecs
        End Function

        Protected Overrides Function _user_figures_frame() As Matrix
            Return _outer_ecs.Clone
        End Function

        Protected Overrides Function _user_figures_board() As Matrix
            Return _outer_ecs.Clone
        End Function

        ''' <summary>
        ''' Grips are drawn before the event is raised, so handlers see them in place.
        ''' </summary>
        Public Overrides Sub RaiseClicked(gp As gPoint, _click As Click)
            DrawGrips()
            _RaiseClicked(_click, New Object() {_grip_selection_type()}, Nothing)
        End Sub

        Public Overrides Sub RaiseHovered(gp As gPoint)
            DrawGrips()
            _RaiseHovered(New Object() {_grip_selection_type()})
        End Sub

        ''' <summary>
        ''' The block is refreshed before and after the base explode. The pieces are collected into
        ''' a new collection registered to the device's document.
        ''' </summary>
        Public Overrides Function Explode() As vdEntities
            Dim ent = New vdEntities
            ent.SetUnRegisterDocument(Document)
            _insert.Block.Update()
            Dim l = MyBase.Explode()
            For Each subent As vdFigure In l
                ent.Add(subent)
            Next
            _insert.Block.Update()
            Return ent
        End Function

#End Region

#Region "Resizing"

        ''' <summary>
        ''' These placement helpers work in box coordinates. Label one sits left of the symbol
        ''' (Min.x minus offset minus label width), and label two sits right of it. For a 3×1 label,
        ''' a box with Min.x 0 and mid y 2, and offset 0.5, this gives (-3.5, 2.5), and the
        ''' non-reversed bottom variant gives (-3.5, 1.5).
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_pd_bottom_reversed(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(-_label_box.Width + -_label_offset + box.Min.x, _label_box.Height / 2 + box.MidPoint.y, 0.0)
        End Function

        Protected Shared Function _label_one_insertion_point_pd_bottom(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(-_label_box.Width + -_label_offset + box.Min.x, -_label_box.Height / 2 + box.MidPoint.y, 0.0)
        End Function

        Protected Shared Function _label_two_insertion_point_pd_top(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(_label_offset + box.Max.x, -_label_box.Height / 2 + box.MidPoint.y, 0.0)
        End Function

        Protected Shared Function _label_two_insertion_point_pd_bottom(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(_label_offset + box.Max.x, _label_offset + _label_box.Height + box.MidPoint.y, 0.0)
        End Function


        Protected Shared Function _label_one_insertion_point_pd_top(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(-_label_box.Width + -_label_offset + box.Min.x, box.MidPoint.y, 0.0)
        End Function

        Protected Shared Function _label_one_insertion_point_pd_left_reversed(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(-_label_box.Width / 2 + box.MidPoint.x, _label_offset + box.Max.y, 0.0)
        End Function

        Protected Shared Function _label_one_insertion_point_pd_left(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(-_label_box.Width / 2 + box.MidPoint.x, _label_box.Height + _label_offset + box.Max.y, 0.0)
        End Function

        Protected Shared Function _label_one_insertion_point_pd_right(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(_label_box.Width / 2 + box.MidPoint.x, _label_box.Height + _label_offset + box.Max.y, 0.0)
        End Function

        Protected Shared Function _label_two_insertion_point_pd_left(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            ' Places the label one label-width plus offset to the right of the box, and one
            ' label-height plus offset below its top edge.
            Return New gPoint(_label_box.Width + _label_offset + box.Max.x, -_label_box.Height - _label_offset + box.Max.y, 0.0)
        End Function

        Protected Shared Function _label_two_insertion_point_pd_right(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(_label_box.Width + _label_offset + box.Max.x, _label_box.Height + box.MidPoint.y, 0.0)
        End Function


        ''' <summary>
        ''' Label two is reset to _no_op first, so any orientation type not listed gets no label-two
        ''' placement and keeps label one's previous delegate. _absolute_orientation must be set
        ''' beforehand.
        ''' </summary>
        Public Overridable Sub _prepare_labels_for_orientation()
            _plabel_two_insertion_point = AddressOf _no_op
            Select Case _absolute_orientation.GetType()
                ' Top and Bottom share the label-one choice, which depends on the reversal flag,
                ' but each uses its own label-two offset.
                Case GetType(Bottom), GetType(Top)
                    If Not _reverse_label_orientation Then
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_pd_bottom
                    Else
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_pd_bottom_reversed
                    End If
                    If _absolute_orientation.GetType() Is GetType(Bottom) Then
                        _plabel_two_insertion_point = AddressOf _label_two_insertion_point_pd_bottom
                    Else
                        _plabel_two_insertion_point = AddressOf _label_two_insertion_point_pd_top
                    End If
                Case GetType(Left), GetType(Right)
                    If Not _reverse_label_orientation Then
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_pd_left
                    Else
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_pd_left_reversed
                    End If
                    If _absolute_orientation.GetType() Is GetType(Left) Then
                        _plabel_two_insertion_point = AddressOf _label_two_insertion_point_pd_left
                    Else
                        _plabel_two_insertion_point = AddressOf _label_two_insertion_point_pd_right
                    End If
            End Select
        End Sub

        Public Overrides Sub Update()
            MyBase.Update()
        End Sub

#End Region

    End Class
End Namespace
