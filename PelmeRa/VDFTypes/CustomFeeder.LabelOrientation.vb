' Handles how a feeder symbol places and orients its two labels, colours and layers the devices on
' its ways, supplies phase labels, rebuilds its labels and serializes its state. SetCalcLabel
' writes text, colour and visibility onto label two, and _preparations_label_two later places that
' label from the symbol's absolute orientation. The orientation setters call _check_undo only when
' the value actually changes, and the label-one setter then reruns preparation through
' _raise_needs_preparation. The per-way collections _devices, _external_devices and
' _conductor_extensions are indexed by way number and are walked together by the colour and layer
' methods. GetObjectData writes each field under its own name, and the two optional boxes go
' behind presence flags.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Collections
Imports ElectricalOMCommon.Configuration
Imports ElectricalOMCommon.Logging
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.MoveResult
Imports PelmeRa.Primitives
Imports PelmeRa.Studies
Imports PelmeRa.VDFTypes
Imports PelmeRa.VDFObjects
Imports MiviTro.Geometry
Imports MiviTro.Professional.ConstantsCollection.ConstantsEnum
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Render
Imports MiviTro.Runtime.Properties
Imports MiviTro.VDragSnap
Namespace VDFTypes
Partial Public Class CustomFeeder
    Inherits CustomSymbol
    Implements System.Runtime.Serialization.ISerializable, DeviceManager

    ''' <summary>
    ''' Public way dimensions and standard breadth, written out in GetObjectData under their own
    ''' field names.
    ''' </summary>
    Public _way_width,
        _way_height,
        _final_circuit_standard_breadth As Double

    ''' <summary>
    ''' Hiding only changes an existing label two. Showing goes through the skip shortcut or through
    ''' a full reapply of text, colour and reversed orientation, and both paths rebuild the db
    ''' labels.
    ''' </summary>
    Public Sub SetCalcLabel(label As String, visibility As MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum, color As Drawing.Color)
        _check_undo()
        ' When hiding, no label is created: if label two is Nothing the call does nothing,
        ' otherwise only its visibility changes.
        If visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible Then
            If _label_two IsNot Nothing Then
                _label_two.Visibility = visibility
                Return
            End If
        Else
            ' Shortcut when skipping is enabled and label two is already visible with the same
            ' text, the same stored colour and reversed orientation. Only the db labels are
            ' rebuilt, with no Update and no reapply.
            If Functions.SkipUnchangedSchematicLabels AndAlso _label_two IsNot Nothing AndAlso _label_two.Visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible AndAlso _label_two.TextString = label AndAlso _label_two_pen_color = color AndAlso LabelTwoOrientationReversed Then
                _recreate_db_labels()
                Return
            End If
            ' The reversed flag and stored colour are set before _apply_label_two runs. The stored
            ' colour is what the shortcut above compares against on the next call.
            Update()
            LabelTwoOrientationReversed = True
            _label_two_pen_color = color
            _apply_label_two(label, True)
            _label_two.Visibility = visibility
            ' Transparent leaves the label's current pen colour untouched, although Transparent is
            ' still what gets stored in _label_two_pen_color.
            If color <> Drawing.Color.Transparent Then
                _label_two.PenColor.SystemColor = color
            End If
            ' Links the label back to this symbol through its "parent" extended property.
            _label_two.XProperties("parent") = MyBase.Handle
            Update()
            _recreate_db_labels()
        End If
    End Sub

    ''' <summary>
    ''' Setting the same value returns before _check_undo, so no undo step is recorded. Unlike label
    ''' one, a change here neither clears manual mode nor reruns preparation.
    ''' </summary>
    Public Property LabelTwoOrientationReversed As Boolean
        Get
            Return _reverse_label_two_orientation
        End Get
        Set(value As Boolean)
            If value = _reverse_label_two_orientation Then Return
            _check_undo()
            _reverse_label_two_orientation = value
        End Set
    End Property

    Protected Overrides Function _label_reversed() As Boolean
        Return _reverse_label_orientation
    End Function

    ''' <summary>
    ''' A real change clears manual mode on _label_rectangle so automatic placement applies again,
    ''' then reruns preparation. The rectangle must exist whenever the value changes.
    ''' </summary>
    Public Overridable Property LabelOneOrientationReversed As Boolean
        Get
            Return _reverse_label_orientation
        End Get
        Set(value As Boolean)
            If value = _reverse_label_orientation Then Return
            _check_undo()
            _label_rectangle.LabelManualMode = False
            _reverse_label_orientation = value
            _raise_needs_preparation()
        End Set
    End Property

    ''' <summary>
    ''' True only for MixedFeeder instances that are none of the listed derived kinds.
    ''' </summary>
    Public ReadOnly Property DescriptionTurns As Boolean
        Get
            Return TypeOf Me Is MixedFeeder AndAlso
                Not TypeOf Me Is PowerSource AndAlso
                Not TypeOf Me Is Transformer AndAlso
                Not TypeOf Me Is TransferSwitch AndAlso
                Not TypeOf Me Is MotorStarter AndAlso
                Not TypeOf Me Is FloatingLoad AndAlso
                Not TypeOf Me Is BusBarTrunkingSection AndAlso
                Not TypeOf Me Is LowerLeveledFeeder
        End Get
    End Property

    Protected Overrides Function _label_two_reversed() As Boolean
        Return _reverse_label_two_orientation
    End Function

    ''' <summary>
    ''' Label two is rotated with _matrix_rotate_pos only while LabelTwoTurned is set; otherwise it
    ''' is left untransformed.
    ''' </summary>
    Protected Overrides Function _get_label_two_matrix() As Matrix
        If LabelTwoTurned Then Return _matrix_rotate_pos()
        Return Matrix.Identity
    End Function

    ''' <summary>
    ''' Works out a target point in ECS coordinates from the absolute orientation, plus which label
    ''' corner (right/left, top/bottom) to anchor there, and hands these to
    ''' _label_two_insertion_for.
    ''' </summary>
    Public Overridable Sub _preparations_label_two(oldboxHeight As Double)
        If _label_two Is Nothing Then Return
        _insert.Update()
        Dim _target As gPoint = Nothing
        Dim _corner_right = False
        Dim _corner_top = True
        ' Select Case compares Type objects for equality, so only the exact classes Bottom, Top,
        ' Left and Right match.
        Select Case _absolute_orientation.GetType()
            Case GetType(Bottom)
                Dim _refText = DirectCast(_label_two.Clone(Document), MiviTro.Professional.vdFigures.vdMText)
                Dim _useSPD As Boolean
                ' If reading the tree node throws, _useSPD stays False and no surge-device offset
                ' of 9/2 is added.
                Try
                    _useSPD = ref.Treenode._useIncomerSPD
                Catch ex As Exception
                End Try
                _refText.Transformby(ECSMatrix)
                Dim scale = 0.0
                ' AndAlso binds tighter than OrElse: the label is mirrored when this symbol faces
                ' Right, or when it is not Left and its receiver faces Left.
                If _orientation.GetType() <> GetType(Left) AndAlso _receiver_orientation.GetType() = GetType(Left) OrElse
                                _orientation.GetType() = GetType(Right) Then
                    scale = -1.0
                End If
                Dim defPoint As New gPoint
                ECSMatrix.TransformPt(_insert.InsertionPoint, defPoint)

                ' Example with insertion at (10,0) in ECS and no SPD: mirrored gives (9,-1)
                ' anchored at the right corner, otherwise (12,-1). With SPD and not mirrored the
                ' target is (16.5,-1).
                If scale <> 0 Then
                    _corner_right = True
                    _target = defPoint + New gPoint((If(_useSPD, 9 / 2, 0.0)) - 1, -1.0)
                Else
                    _target = defPoint + New gPoint(2 + (If(_useSPD, 9 / 2, 0.0)), -1.0)
                End If
            ' Same x offsets as Bottom, but y is +1 instead of -1 and the anchor switches to the
            ' bottom corner.
            Case GetType(Top)
                Dim _refText = DirectCast(_label_two.Clone(Document), MiviTro.Professional.vdFigures.vdMText)
                Dim _useSPD As Boolean
                Try
                    _useSPD = ref.Treenode._useIncomerSPD
                Catch ex As Exception
                End Try
                _refText.Transformby(ECSMatrix)
                Dim scale = 0.0
                ' Mirror test for Top: this symbol faces Right, or it is not Left and its receiver
                ' faces Right.
                If _orientation.GetType() = GetType(Right) OrElse
                        (_orientation.GetType() <> GetType(Left) AndAlso _receiver_orientation.GetType() = GetType(Right)) Then
                    scale = -1.0
                End If
                Dim defPoint As New gPoint
                ECSMatrix.TransformPt(_insert.InsertionPoint, defPoint)
                _corner_top = False
                If scale <> 0 Then
                    _corner_right = True
                    _target = defPoint + New gPoint((If(_useSPD, 9 / 2, 0.0)) - 1, 1.0)
                Else
                    _target = defPoint + New gPoint(2 + (If(_useSPD, 9 / 2, 0.0)), 1.0)
                End If
            ' Always anchored at the right corner. Insertion (10,0) gives (9.5,-2), or (9.5,-6.5)
            ' with SPD.
            Case GetType(Left)
                Dim _refText = DirectCast(_label_two.Clone(Document), MiviTro.Professional.vdFigures.vdMText)
                Dim _useSPD As Boolean
                Try
                    _useSPD = ref.Treenode._useIncomerSPD
                Catch ex As Exception
                End Try
                _refText.Transformby(ECSMatrix)
                Dim defPoint As New gPoint
                ECSMatrix.TransformPt(_insert.InsertionPoint, defPoint)
                _corner_right = True
                _target = defPoint + New gPoint(-1 / 2, -2 - (If(_useSPD, 9 / 2, 0.0)))
            Case GetType(Right)
                Dim _refText = DirectCast(_label_two.Clone(Document), MiviTro.Professional.vdFigures.vdMText)
                Dim _useSPD As Boolean
                Try
                    _useSPD = ref.Treenode._useIncomerSPD
                Catch ex As Exception
                End Try
                _refText.Transformby(ECSMatrix)
                Dim scale = 0.0
                ' Mirrored only when the receiver is horizontal (neither Top nor Bottom) and this
                ' symbol faces Bottom.
                If _receiver_orientation.GetType() <> GetType(Top) AndAlso _receiver_orientation.GetType() <> GetType(Bottom) AndAlso _orientation.GetType() = GetType(Bottom) Then
                    scale = -1.0
                End If
                Dim defPoint As New gPoint
                ECSMatrix.TransformPt(_insert.InsertionPoint, defPoint)
                ' With SPD the label always goes below, for example (12,-6.5) from (10,0). A
                ' mirrored label without SPD goes to (12,1) with its bottom corner anchored.
                If _useSPD OrElse scale = 0 Then
                    _target = defPoint + New gPoint(2, -2 - (If(_useSPD, 9 / 2, 0.0)))
                Else
                    _corner_top = False
                    _target = defPoint + New gPoint(2, 1.0)
                End If
        End Select
        ' _target is still Nothing when the absolute orientation matched none of the four types.
        ' In manual mode the user's placement is kept, even though the offsets were computed.
        If LabelTwoManualMode OrElse _target Is Nothing Then Return
        _label_two.InsertionPoint = _label_two_insertion_for(ECSMatrix, _target, _corner_right, _corner_top)
        _label_two.Update()

    End Sub

    ''' <summary>
    ''' Calls are compiled away unless DEBUG is defined, and every exception inside is swallowed, so
    ''' tracing cannot disturb placement.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Sub _trace_label_two_placed(_target As gPoint, _corner_right As Boolean, _corner_top As Boolean)
        Try
            If _label_two.Visibility <> MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible Then
                Return
            End If
            Try
                Dim code As String = ref.Treenode.Text
            Catch
            End Try
            Dim _getname = Function(p As gPoint) If(p Is Nothing, "none", "(" & p.x.ToString("0.###") & "," & p.y.ToString("0.###") & ")")
            Dim _getNominalName = Function(o As Object) If(o Is Nothing, "none", o.GetType().Name)
            Dim _insertion_point As New gPoint
            ECSMatrix.TransformPt(_insert.InsertionPoint, _insertion_point)
            Dim _bounding_box As New Box(_label_two.BoundingBox)
            _bounding_box.TransformBy(ECSMatrix)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Besides the base recolouring, each shape in _ways.shapes gets the same colour.
    ''' </summary>
    Public Overrides Sub _set_color(c As Color, Optional only_symbol As Boolean = False)

        MyBase._set_color(c, only_symbol)
        For Each item In _ways.shapes
            item._set_color(c)
        Next

    End Sub

    ''' <summary>
    ''' Recolours every device, external device and conductor extension of one way. index must be
    ''' valid in all three per-way collections.
    ''' </summary>
    Public Overridable Sub _set_way_color(color As System.Drawing.Color, index As Integer, number As Integer, Optional side As FeederSide = FeederSide.One)
        _check_undo()

        For Each _device As BaseShape In _devices(index)
            _device._set_color(color)
        Next
        For Each _extension As BaseShape In _external_devices(index)
            _extension._set_color(color)
        Next
        For Each _extension As BaseShape In _conductor_extensions(index)
            _extension._set_color(color)
        Next
    End Sub

    ''' <summary>
    ''' Only the first way that has any external devices decides the result: its first device is
    ''' checked against a clone of ECSMatrix. The base check runs only when no way qualifies or
    ''' ECSMatrix is Nothing.
    ''' </summary>
    Public Overrides Function _has_any_device_out_of_orientation() As Boolean
        If _external_devices IsNot Nothing AndAlso _external_devices.Count > 0 Then
            For iway As Integer = 0 To _external_devices.Count - 1
                If _external_devices(iway).Count > 0 AndAlso ECSMatrix IsNot Nothing Then
                    Dim external_device As BaseShape = _external_devices(iway)(0)
                    external_device._outer_ecs = ECSMatrix.Clone()
                    If Not external_device._x_and_y_direction_correct_from_orientation() Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Next
        End If
        Return MyBase._has_any_device_out_of_orientation()
    End Function

    ''' <summary>
    ''' Each entry of the collection is itself a list of devices; Nothing entries are skipped.
    ''' </summary>
    Protected Overridable Sub _put_collection_into_orientation(_collection As LayoutDependentArrangement)
        For Each _way_device As Object In _collection
            For Each _device As BaseShape In _way_device
                If _device Is Nothing Then Continue For
                _device._prevent_free_orientation(ECSMatrix)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Empty hook. _put_devices_into_orientation calls it after the base devices have been
    ''' oriented.
    ''' </summary>
    Protected Overridable Sub _put_conductor_extensions_into_orientation()
    End Sub

    Public Overrides Sub _put_devices_into_orientation()
        MyBase._put_devices_into_orientation()
        _put_conductor_extensions_into_orientation()
    End Sub

    ''' <summary>
    ''' With a tree reference, each of the three phase labels comes from element for that node, with
    ''' True passed through. Without one, the matching GlobalData default is returned.
    ''' </summary>
    Public Function GetPhaseLabelL1() As String Implements DeviceManager.PhaseLabel_1
        If ref IsNot Nothing Then
            Return element.PhaseLabelL1(DirectCast(ref.TreeNode, ElectricalOMCommon.Tree.TreeNode), True)
        End If
        Return GlobalData.PhaseLabelL1_DEF
    End Function

    Public Function GetPhaseLabelL2() As String Implements DeviceManager.PhaseLabel_2
        If ref IsNot Nothing Then
            Return element.PhaseLabelL2(DirectCast(ref.TreeNode, ElectricalOMCommon.Tree.TreeNode), True)
        End If
        Return GlobalData.PhaseLabelL2_DEF
    End Function

    Public Function GetPhaseLabelL3() As String Implements DeviceManager.PhaseLabel_3
        If ref IsNot Nothing Then
            Return element.PhaseLabelL3(DirectCast(ref.TreeNode, ElectricalOMCommon.Tree.TreeNode), True)
        End If
        Return GlobalData.PhaseLabelL3_DEF
    End Function

    Public Overridable Function _box_for_extent() As Box
        Return _bounding_box()
    End Function

    ''' <summary>
    ''' Regenerates one label rectangle from the old label-one object. The old text is fed to
    ''' _action, and the old insertion point is restored afterwards, so regenerating does not move
    ''' the label.
    ''' </summary>
    Protected Overridable Sub _redo_label_internal(_label_rectangle As VDFTypes.LabelRectangle, _old_label_one As MiviTro.Professional.vdFigures.vdMText,
                                                          _action As Action(Of System.String))
        _check_undo()

        ' The point is cloned before the action runs and assigned back after it.
        Dim _old_insertion_point = _old_label_one.InsertionPoint.Clone()
        Dim _text = _old_label_one.TextString
        ' Manual mode is switched on only when turns are applied to hidden labels and label one is
        ' turned.
        Dim _turns = _hide_apply_turn_to_labels AndAlso LabelOneTurned
        _label_rectangle.LabelManualMode = _turns
        _action.Invoke(_text)
        _old_label_one.InsertionPoint = _old_insertion_point
        _old_label_one.Update()
        _label_rectangle.Update()
        Update()
    End Sub

    ''' <summary>
    ''' Captures both old label-one objects before _instantiate_label, then regenerates each
    ''' rectangle that had one.
    ''' </summary>
    Public Overrides Sub _redo_label()
        _check_undo()
        Dim _label_one_old As MiviTro.Professional.vdFigures.vdMText = Nothing
        If _label_rectangle IsNot Nothing Then
            _label_one_old = _label_rectangle._label_one
        End If
        Dim _alt_label_one_old As MiviTro.Professional.vdFigures.vdMText = Nothing
        If _alternate_label_rectangle IsNot Nothing Then
            _alt_label_one_old = _alternate_label_rectangle._label_one
        End If
        _instantiate_label()

        If _label_one_old IsNot Nothing Then
            _redo_label_internal(_label_rectangle, _label_one_old, AddressOf _general_label)
        End If
        If _alt_label_one_old IsNot Nothing Then
            _redo_label_internal(_alternate_label_rectangle, _alt_label_one_old, AddressOf _alt_general_label)
        End If
    End Sub

    ''' <summary>
    ''' Reads False when there is no label rectangle. Setting is ignored when there is no rectangle
    ''' or the value is unchanged.
    ''' </summary>
    Public Overrides Property LabelManualMode As Boolean
        Get
            Return _label_rectangle IsNot Nothing AndAlso _label_rectangle.LabelManualMode
        End Get
        Set(value As Boolean)
            If _label_rectangle Is Nothing OrElse value = _label_rectangle.LabelManualMode Then Return
            _check_undo()
            _label_rectangle.LabelManualMode = value
        End Set
    End Property

    ''' <summary>
    ''' While _disable_raise_needs_preparations is set, preparation requests are dropped, not
    ''' queued.
    ''' </summary>
    Public Overrides Sub _raise_needs_preparation()
        If _disable_raise_needs_preparations Then Return
        _preparations()
    End Sub

    ''' <summary>
    ''' Returns True at the first external-device list that holds labels from _block, and False when
    ''' the collection is empty.
    ''' </summary>
    Protected Overridable Function _external_devices_have_labels(_block As MiviTro.Professional.vdPrimaries.vdBlock, _formerly As Boolean) As Boolean
        For Each _external_list As Object In _external_devices
            If _list_has_labels(_external_list, _block, _formerly) Then Return True
        Next
        Return False
    End Function

    Public Overrides Function _has_block_labels(_block As MiviTro.Professional.vdPrimaries.vdBlock, _formerly As Boolean) As Boolean
        ' Or does not short-circuit, so external devices are always checked, even when the base
        ' already returned True.
        Return MyBase._has_block_labels(_block, _formerly) Or
            _external_devices_have_labels(_block, _formerly)
    End Function

    ''' <summary>
    ''' Collects figure holders from the base, then from the way devices and external devices.
    ''' Conductor extensions are not included.
    ''' </summary>
    Public Overrides Sub _add_user_figure_holders(_holders As System.Collections.Generic.HashSet(Of CustomFigure))
        MyBase._add_user_figure_holders(_holders)
        Receiver._add_user_figure_holders(_devices, _holders)
        Receiver._add_user_figure_holders(_external_devices, _holders)
    End Sub

    ''' <summary>
    ''' Top is not offered as an incomer orientation.
    ''' </summary>
    Protected Overrides Function _available_incomer_orientations() As List(Of Relative)
        Return New List(Of Relative) From {_bottom, _left, _right}
    End Function

    ''' <summary>
    ''' Copies this symbol's layer onto every device of ways 0 to _number_ways-1 in all three
    ''' collections. Each collection must have at least _number_ways entries, and zero ways changes
    ''' nothing.
    ''' </summary>
    Public Sub fixDevicesLayer()
        For iway As Integer = 0 To _number_ways - 1
            Dim _device_list = _devices(iway)
            For Each _device As BaseShape In _device_list
                _device.Layer = Layer
            Next

            _device_list = _external_devices(iway)
            For Each _device As BaseShape In _device_list
                _device.Layer = Layer
            Next

            _device_list = _conductor_extensions(iway)
            For Each _device As BaseShape In _device_list
                _device.Layer = Layer
            Next
        Next
    End Sub

    ''' <summary>
    ''' Only forwards to the base. fixDevicesLayer is the code here that pushes the layer onto way
    ''' devices.
    ''' </summary>
    Public Overrides Property Layer As MiviTro.Professional.vdPrimaries.vdLayer
        Set(value As MiviTro.Professional.vdPrimaries.vdLayer)
            MyBase.Layer = value
        End Set
        Get
            Return MyBase.Layer
        End Get
    End Property

    ''' <summary>
    ''' Writes base data first, then each field under a key equal to its name. The reading side must
    ''' use the same keys.
    ''' </summary>
    Public Overridable Shadows Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)

        info.AddValue("_hide_supply", _hide_supply)
        info.AddValue("_orphand_source", _orphand_source)


        info.AddValue("_ways", _ways)
        info.AddValue("_ways_invisible", _ways_invisible)
        info.AddValue("_forced_visible_external_devices", _forced_visible_external_devices)
        info.AddValue("_number_ways", _number_ways)
        info.AddValue("_devices", _devices)
        info.AddValue("_conductor_extensions", _conductor_extensions)
        info.AddValue("_external_devices", _external_devices)
        info.AddValue("_reversed", _reversed)
        info.AddValue("_minimum_extent", _minimum_extent)
        info.AddValue("_way_width", _way_width)
        info.AddValue("_final_circuit_standard_breadth", _final_circuit_standard_breadth)
        info.AddValue("_label_rectangle", _label_rectangle)
        info.AddValue("_alternate_label_rectangle", _alternate_label_rectangle)
        info.AddValue("_ways_labels_offset", _ways_labels_offset)
        info.AddValue("height_scale", height_scale)
        info.AddValue("width_extra", width_extra)
        info.AddValue("_way_height", _way_height)
        info.AddValue("_width_extra_applied", _width_extra_applied)
        info.AddValue("CustomWays", CustomWays)
        info.AddValue("_reverse_label_orientation", _reverse_label_orientation)
        info.AddValue("_reverse_label_two_orientation", _reverse_label_two_orientation)
        ' Arc flash label data is written by its own helper, between the plain fields and the
        ' boxes.
        _save_arc_flash_label(info)

        ' A Boolean flag is always written, and the box itself only when present. A reader checks
        ' _has_my_box before asking for _my_box, and the same holds for _my_box_a.
        If _my_box IsNot Nothing Then
            info.AddValue("_has_my_box", True)
            info.AddValue("_my_box", _serialize_box(_my_box))
        Else
            info.AddValue("_has_my_box", False)
        End If
        If _my_box_a IsNot Nothing Then
            info.AddValue("_has_my_box_a", True)
            info.AddValue("_my_box_a", _serialize_box(_my_box_a))
        Else
            info.AddValue("_has_my_box_a", False)
        End If
    End Sub

End Class
End Namespace
