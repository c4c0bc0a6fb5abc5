' Final circuit symbol: a CustomSymbol whose block insert is scaled from the block's size, whose
' two text labels are placed from the layout orientation, and whose enclosing box is cached for
' geometry work. Kind and scale changes go through _symbol_update, which rescales the insert,
' repositions contacts and labels, then asks the owning group for a new layout. _preparations is
' the main positioning pass, run at once by _raise_needs_preparation unless disabled. The cached
' _box is built lazily by _final_circuit_box, cleared by Update, shifted on origin changes and
' serialized with both label orientation flags.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ConstantsChange
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize

Namespace VDFTypes
<Serializable()> Public Class FinalCircuit
    Inherits CustomSymbol
    Implements ISerializable

    '-----------------------------------------------------------------------------------------------------
    ' Data for FinalCircuit
    ' Holds the box for geometry computation and Label
    '-----------------------------------------------------------------------------------------------------
    'Serialization functions
#Region "Serialization"

    ''' <summary>
    ''' Target block width in drawing units: the standard scale factor is this divided by the block
    ''' width, and _BoxDB widens its box by it.
    ''' </summary>
    Private Const standard_width As Integer = 1
    'persistency information on objects
    Protected _box As Box

    ''' <summary>
    ''' Backing flag for LabelTwoOrientationReversed, serialized and copied with the figure;
    ''' _label_two_reversed does not read it but derives its answer from the orientation.
    ''' </summary>
    Protected _reverse_label_two_orientation As Boolean

    ''' <summary>
    ''' Backing flag for LabelOneOrientationReversed; it drives label one's justification and
    ''' placement in _preparations and is what _label_reversed reports.
    ''' </summary>
    Protected _reverse_label_orientation As Boolean

    ''' <summary>
    ''' Runs after the serializer has restored the fields; because Update clears _box, a box read
    ''' from the stream is rebuilt on the next _final_circuit_box call.
    ''' </summary>
    <System.Runtime.Serialization.OnDeserialized()>
    Public Sub _on_deserialized(context As StreamingContext)
        'update the object for special cases
        Update()
    End Sub

    Public Overrides Sub SetScale(scale As Double)

        ' Scales outside 0.5 to 3.5 inclusive are ignored without notice. For scale 2 the value is
        ' stored and the symbol is rebuilt for its current kind, so the insert ends at the
        ' block-derived factor times 2.
        If (scale <= 3.5) AndAlso (scale >= 0.5) Then
            _check_undo()
            _scale_f = scale
            _symbol_update(_kind)
        End If


    End Sub

    Public Overridable Function search_incomer_device(ByVal dev As BaseShape) As Boolean
        ' Matching is by reference against the devices on the first contact, so an equal but
        ' distinct object is not found.
        For Each d As BaseShape In _contact(0)
            If d Is dev Then
                Return True
            End If
        Next

        Return False
    End Function

#End Region

    Const _max_label_height As Double = 7
    ''' <summary>
    ''' This function creaetes or sets the content of final cicuit label in second sectionto matched an activated measurement connectiuon or not
    ''' </summary>
    ''' <param name="label"></param>
    ''' <param name="visibility"></param>
    ''' <param name="color"></param>
    ''' <remarks></remarks>
    Public Sub SetCalcLabel(label As String, visibility As vdFigure.VisibilityEnum, color As System.Drawing.Color)
        _check_undo()
        ' Hiding only touches an existing label two and keeps its text and colour; a missing label
        ' is not created.
        If visibility = vdFigure.VisibilityEnum.Invisible Then
            If _label_two IsNot Nothing Then
                _label_two.visibility = visibility
            End If

            Return
        End If

        _label_two_pen_color = color

        ' Showing always turns the reversed flag on before the text is applied.
        LabelTwoOrientationReversed = True

        _apply_label_two(label, True)
        _label_two.visibility = visibility

        ' Transparent means keep the label's current pen colour; any other colour replaces it.
        If color <> System.Drawing.Color.Transparent Then
            _label_two.PenColor.SystemColor = color
        End If
        ' Repositioning follows the text change so placement uses the new bounding box.
        _preparations_label_two(_label_two.BoundingBox.Height)
        _label_two.Update()
        _label_two.Invalidate()
    End Sub

    ''' <summary>
    ''' Maps label two's local insertion point through ECSMatrix into drawing coordinates;
    ''' _move_calclabel performs the inverse mapping.
    ''' </summary>
    Public Overridable Function _calc_label_location() As gPoint
        Dim mat As Matrix = ECSMatrix
        Dim _ret_point As gPoint = CType(_label_two.InsertionPoint.Clone, gPoint)
        Dim _ret_point_out As New gPoint
        mat.TransformPt(_ret_point, _ret_point_out)
        Return (_ret_point_out)
    End Function

    Public Overridable Sub _move_calclabel(_cursor_pos As gPoint)
        ' The cursor position is mapped back through the inverted ECSMatrix so the stored
        ' insertion point stays in local coordinates.
        Dim _invert_mat As Matrix = ECSMatrix.GetInvertion
        Dim new_out_point As New gPoint
        _invert_mat.TransformPt(_cursor_pos, new_out_point)
        _label_two.InsertionPoint = new_out_point
        _label_two.Update()

    End Sub

    Public Property LabelTwoOrientationReversed As Boolean
        Get
            Return _reverse_label_two_orientation
        End Get
        Set(value As Boolean)
            ' Only a real change records undo; unlike LabelOneOrientationReversed it starts no
            ' preparation pass, so the value takes effect at the next pass.
            If value <> _reverse_label_two_orientation Then
                _check_undo()
                _reverse_label_two_orientation = value
                'this could cause problem in dual circuits change of measured phasetohave effect on label insertion
            End If

        End Set
    End Property

    Public Property LabelOneOrientationReversed As Boolean
        Get
            Return _reverse_label_orientation
        End Get
        Set(value As Boolean)
            ' A change records undo and repositions labels at once through
            ' _raise_needs_preparation, unless preparations are disabled on this device.
            If value <> _reverse_label_orientation Then
                _check_undo()
                _reverse_label_orientation = value
                _raise_needs_preparation()

            End If

        End Set
    End Property

    Protected Overrides Function _label_two_reversed() As Boolean
        ' Upright orientation and a turned label cancel out: upright True with turned False gives
        ' True, both True gives False.
        Return _label_two_way_upright() Xor _label_two_turned
    End Function


    Protected Overrides Function _label_reversed() As Boolean
        Return _reverse_label_orientation
    End Function
    ''' <summary>
    ''' Override this in the final circuit to accomodate a bus layout
    ''' </summary>
    ''' <param name="box"></param>
    ''' <param name="_orientation"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function _default_connection_from_orientation(box As Box, _orientation As PelmeRa.Layouts.Algo.Relative) As Object
        ' A block carrying a "start" extended property defines the connection point itself, mapped
        ' through the insert's own ECS matrix; other blocks use the base rule.
        If _insert IsNot Nothing AndAlso _insert.Block IsNot Nothing AndAlso _insert.Block.XProperties("start") IsNot Nothing Then
            Dim res As New gPoint
            _insert.ECSMatrix.TransformPt(_insert.Block.XProperties("start"), res)
            Return res
        Else
            Return MyBase._default_connection_from_orientation(box, _orientation)
        End If


    End Function



    Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.GetObjectData(info, context)
        ' The flag is written first so the reading constructor knows whether a box string follows.
        If _box IsNot Nothing Then
            info.AddValue("_has_box", True)

            info.AddValue("_box", Serialization._serialize_box(_box))
        Else
            info.AddValue("_has_box", False)
        End If

        info.AddValue("_reverse_label_two_orientation", _reverse_label_two_orientation)

        info.AddValue("_reverse_label_orientation", _reverse_label_orientation)


    End Sub


    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)
        ' The box is read only when the flag says one was written and old beta files are not being
        ' opened.
        If (Not ElectricalOMCommon.Functions.BetaVersionOldOpening) AndAlso CBool(info.GetValue("_has_box", GetType(Boolean))) Then
            _box = Serialization._deserialize_box(CStr(info.GetValue("_box", GetType(String))))

        End If

        ' The orientation flags are found by scanning the entries because GetValue throws for a
        ' missing name; streams without them leave both flags False.
        For Each entry As SerializationEntry In info
            If entry.Name = "_reverse_label_two_orientation" Then
                _reverse_label_two_orientation = CBool(info.GetValue("_reverse_label_two_orientation", GetType(Boolean)))

            ElseIf entry.Name = "_reverse_label_orientation" Then
                _reverse_label_orientation = CBool(info.GetValue("_reverse_label_orientation", GetType(Boolean)))
            End If
        Next

    End Sub


    Sub New(ByVal kind As String)
        MyBase.New(kind)

    End Sub

    Sub New(ByVal cp As FinalCircuit)
        MyBase.New(cp)
        ' The clone gets its own Box object instead of sharing the original's cached box.
        If cp._box IsNot Nothing Then

            _box = New Box(cp._box)
        End If


        _reverse_label_two_orientation = cp._reverse_label_two_orientation
        _reverse_label_orientation = cp._reverse_label_orientation

    End Sub

    Public Sub New()
    End Sub


    Public Overrides Function Clone() As BaseShape
        Return New FinalCircuit(Me)

    End Function

#Region "Dynamic process"

    ''' <summary>
    '''  This function creates a box around the object in base coordiantes (without ECS matrix)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Do not ask for the BoundingBox of any BaseFigure inside otherwise infinite loop can occur
    ''' Only shape which has non rectangular shape neeeds to override this function
    ''' For other shapes this function acts as the BoundingBox member of vdprimaries or vdBaseObject</remarks>
    Public Overrides ReadOnly Property _BoxDB As Box
        Get
            ' An insert without a bounding box is updated first so one exists.
            If _insert.BoundingBox Is Nothing Then

                _insert.Update()
            End If

            ' The insert's box is copied, moved by ECSMatrix into drawing coordinates and widened
            ' with AddWidth(standard_width).
            Dim res As Box = New Box(_insert.BoundingBox)

            res.TransformBy(ECSMatrix)

            res.AddWidth(standard_width)

            Return res

        End Get
    End Property


    Protected Function _scale_factor_from_block_standard() As Double
        Dim _scale_width As Double = standard_width
        ' Expects a block of nonzero width; a block 4 wide gives 1 / 4 = 0.25.
        Dim w As Double = _insert.Block.BoundingBox.Width
        Return _scale_width / w
    End Function

    ''' <summary>
    ''' Fits the block to both standard_width across and _default_extension_padding high by taking
    ''' the smaller factor. A dimension that rounds to 0 at two decimals is left out: a block 4 wide
    ''' and 0.004 high gives 0.25 from the width alone, and if both round to 0 the factor is 1.
    ''' </summary>
    Protected Function _scale_factor_from_block_custom() As Double

        Dim res As Double

        Dim _scale_height As Double = _default_extension_padding
        Dim _scale_width As Double = standard_width

        Dim h As Double = _insert.Block.BoundingBox.Height
        Dim w As Double = _insert.Block.BoundingBox.Width

        Dim _q_h As Double = Math.Round(h, 2)


        Dim _ws As Double
        Dim _hs As Double


        If (Math.Round(w, 2)) > 0 Then
            _ws = _scale_width / w
        End If

        If _q_h > 0 Then

            _hs = _scale_height / h

        End If


        If Not (_ws = 0 Or _hs = 0) Then
            res = Math.Min(_ws, _hs)
        ElseIf _ws > 0 Then
            res = _ws
        ElseIf _hs > 0 Then
            res = _hs
        Else
            res = 1
        End If


        Return res

    End Function

    Protected Function _scale_factor_from_block() As Double
        ' The block-derived factor is multiplied by the user scale _scale_f set through SetScale.
        If _is_custom_symbol() Then
            Return _scale_factor_from_block_custom() * _scale_f
        Else
            Return _scale_factor_from_block_standard() * _scale_f
        End If
    End Function


    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub _initial_scale()
        ' Empty bounding boxes, and references whose tree node kind is "1000", are left unscaled.
        If Not BoundingBox.IsEmpty Then
            'this is a cusotm blcok 
            'set the scale to almost one by analyzing the block bounding box
            If ref Is Nothing OrElse CType(ref.TreeNode, element).kind <> "1000" Then
                'computes the scaling factor and the scales the symbol in memory
                Dim _scale_factor As Double = _scale_factor_from_block()

                Dim _scale, _descale As Matrix
                _scale = New Matrix

                _descale = New Matrix
                Dim _mat As Matrix = _insert.ECSMatrix

                ' The insert's current x and y scales are undone first so the new factor is
                ' absolute, not compounded: an insert at scale 2 with factor 0.5 is divided by 2,
                ' then multiplied by 0.5, ending at 0.5.
                _descale.ScaleMatrix(_mat.Properties.Scales.x, _mat.Properties.Scales.y, 1)
                _descale = _descale.GetInvertion
                _insert.Transformby(_descale)

                _scale.ScaleMatrix(_scale_factor, _scale_factor, 1)
                _insert.Transformby(_scale)
                _scale.Dispose()
                ' Once scaling is done, nm points to a no-op, so later FillShapeEntities calls
                ' invoke nothing further.
                nm = AddressOf _do_nothing
                _scaled = True

                'Scale now has happend and we need ot recompute label positions 
                _label_insertion_points()
                ' update all texts in conatined block                
                _get_block_labels()

            End If
        End If

    End Sub


    Public Overrides Sub _symbol_update(_symbol_name As String)
        _check_undo()
        ' SetKind maps an empty name to "General" before the block is looked up.
        SetKind(_symbol_name)

        Dim _scale_factor As Double = _scale_factor_from_block()


        ' The factor is assigned straight to the insert's scales, so repeated updates do not
        ' accumulate.
        _insert.Xscale = _scale_factor
        _insert.Yscale = _scale_factor
        _insert.Update()
        Me._update()

        Me._symbol_update_post_op()

        _reposition_contact_devices()

        ' Labels are placed after contacts move, and the group layout is requested last because
        ' the symbol's size may have changed.
        _label_insertion_points()
        If ref IsNot Nothing AndAlso ref.Group IsNot Nothing Then
            ref.Group._SendForLayout(ref)
        End If
    End Sub


    Public Overrides Function _extent_q() As Double
        Dim q As Double

        ' Height-to-width ratio of the block: 2 wide and 3 high gives 1.5.
        q = 1 / _insert.Block.BoundingBox.Width

        Return _insert.Block.BoundingBox.Height * q

    End Function

    Public Overrides Sub Transformby(mat As Matrix)
        ' The ECS matrix is recorded for undo before the base transform changes it.
        _check_undo_ecs_matrix()
        MyBase.Transformby(mat)
    End Sub


#End Region

#Region "dynamic - graphic"


    Protected Overrides Sub _graphic_custom_figure(Optional scale_preserve As Boolean = False, Optional scale_width As Boolean = False, Optional min_width_height As Double = 0)
        ' The block is taken from the active document's block table by the current kind name, then
        ' its labels are collected.
        _block = _ActiveDoc.Blocks.FindName(_kind)

        _insert.Block = _block

        _get_block_labels()
    End Sub

    Public Overrides Sub SetKind(kind As String)
        ' Empty kind names fall back to "General".
        If kind.Length <= 0 Then
            kind = "General"
        End If
        MyBase.SetKind(kind)
    End Sub

    Public Overrides Sub _general_label(ByVal label As String)

        _apply_label_one(label, True)

    End Sub

    Public Overrides Sub _general_label_two(label As String)
        _apply_label_two(label, True)
    End Sub


    Public Overrides Sub Update()
        MyBase.Update()
        ' Clearing the cached box makes _final_circuit_box rebuild it from the updated insert.
        _box = Nothing
    End Sub

#End Region


#Region "Scheduling"

    Public Overrides Sub _raise_needs_preparation()
        ' HelperFunctions sets this flag while label properties are applied; during that time the
        ' pass is simply skipped.
        If _disable_raise_needs_preparations Then
            Return
        End If

        _preparations()
    End Sub

    Public Overrides Sub _raise_needs_bounding_box()

        _needs_bounding_box_handler()

    End Sub

    Public Overridable Sub _preparations_label_two(ByVal oldboxHeight As Double)
        ' Skipped when label two is missing or in manual mode, or when there is no insert.
        If _label_two IsNot Nothing AndAlso Not LabelTwoManualMode _
            AndAlso _insert IsNot Nothing Then 'this is for the rectifyier                

            Dim mat As Matrix = ECSMatrix
            Dim _bounding_box As New Box(Me._bounding_box())
            _bounding_box.TransformBy(mat)
            ' Upright orientations (none, top or bottom) put label two 1 unit right of the
            ' top-right corner of the ECS-mapped bounding box; left and right put it 0.3 below the
            ' bottom-left corner.
            If _label_two_way_upright() Then
                _label_two.InsertionPoint = _label_two_insertion_for(mat, New gPoint(_bounding_box.Max.x + 1, _bounding_box.Max.y), False, True)
            Else
                _label_two.InsertionPoint = _label_two_insertion_for(mat, New gPoint(_bounding_box.Min.x, _bounding_box.Min.y - 0.3), False, True)


            End If

        End If
    End Sub

    Protected Function _label_two_way_upright() As Boolean
        ' A missing orientation counts as upright.
        Return _absolute_orientation Is Nothing OrElse TypeOf (_absolute_orientation) Is Bottom OrElse TypeOf (_absolute_orientation) Is Top
    End Function


    Public Overrides Sub _preparations()

        'needed to added this to validate scales before the scheduling starts
        'Sometimes, if the final circuit is set to maximum height, it forces the load of the panel and all breakers. 
        'The label position of the ATS breakers becomes different because the height is different than the other breakers. 
        'The height of breaker at pos 14 should be the same, and then the height is not increased at this breaker.
        _check_preparations()

        If Me.IsDocumentRegister Then

            ' The orientation in effect for this pass is copied into _absolute_orientation, which
            ' the label code below and _label_two_way_upright read.
            _check_undo_ecs_matrix()

            'need to make a copy since contract can depend on this, if changes also trigeer the trigger actiosn from contract should be handled
            _absolute_orientation = _orientation
            Dim _original_label_one_text As String = Nothing
            Dim _number_of_linebreaks As Integer
            ' Label one is left-justified unless reversed; reversed labels are right-justified
            ' after the base pass.
            If _label_one IsNot Nothing AndAlso Not _reverse_label_orientation Then
                _label_one.HorJustify = VdConstHorJust.VdTextHorLeft

            End If
            If _label_one IsNot Nothing AndAlso Not _label_in_manual_mode Then
                _original_label_one_text = _label_one.TextString
                ' Counts removed characters, and vbNewLine is two characters, so the result is
                ' twice the number of breaks: "A" & vbNewLine & "B" gives 2.
                _number_of_linebreaks = (_label_one.TextString.Length - _label_one.TextString.Replace(Constants.vbNewLine, String.Empty).Length)

                If _reverse_label_orientation Then
                    ' A reversed label is flattened to one line for the base pass and its original
                    ' text is restored further down.
                    _label_one.TextString = _label_one.TextString.Replace(Constants.vbNewLine, " ")
                End If

            End If
            MyBase._preparations()
            'obtains new position from layout
            If _label_one IsNot Nothing Then
                _prepare_labels_for_orientation()

                _prepare_labels_for_transformation(CType(ECSMatrix.Clone, Matrix), True)

                If _label_one IsNot Nothing AndAlso _reverse_label_orientation Then
                    _label_one.HorJustify = VdConstHorJust.VdTextHorRight

                End If


                If _reverse_label_orientation AndAlso Not _label_in_manual_mode Then


                    ' Turns the character count into a line count: 2 becomes 2 lines, 4 becomes 3.
                    _number_of_linebreaks = (_number_of_linebreaks / 2) + 1
                    Dim _y_displace As Double

                    ' The label height here is measured on the flattened one-line text, because
                    ' the original text is put back only afterwards. By default the label drops by
                    ' the insert height, plus label height per line, plus 0.1.
                    _y_displace = -_insert.BoundingBox.Height - _label_one.BoundingBox.Height / _number_of_linebreaks - 0.1

                    If _absolute_orientation IsNot Nothing Then
                        ' Bottom and right multiply the insert height by the line count and
                        ' subtract 0.2, 0.15 or 0.1 for one, two or three lines, nothing beyond.
                        ' For 2 lines, insert height 1 and label height 0.5 this gives -2 - 0.25 -
                        ' 0.15 = -2.4.
                        Select Case _absolute_orientation.GetType
                            Case GetType(Bottom)
                                _y_displace = -_number_of_linebreaks * _insert.BoundingBox.Height - _label_one.BoundingBox.Height / _number_of_linebreaks - If(_number_of_linebreaks = 1, 0.2, 0) - If(_number_of_linebreaks = 2, 0.15, 0) - If(_number_of_linebreaks = 3, 0.1, 0)


                            Case GetType(Right)
                                _y_displace = -_number_of_linebreaks * _insert.BoundingBox.Height - _label_one.BoundingBox.Height / _number_of_linebreaks - If(_number_of_linebreaks = 1, 0.2, 0) - If(_number_of_linebreaks = 2, 0.15, 0) - If(_number_of_linebreaks = 3, 0.1, 0)


                        End Select
                    End If
                    _label_one.TextString = _original_label_one_text

                    _label_one.HorJustify = VdConstHorJust.VdTextHorRight

                    ' The local insertion x is 0, so the right-justified text ends at the local
                    ' origin's x.
                    _label_one.InsertionPoint = New gPoint(0, _y_displace)

                    _label_one.Update()
                    _label_one.Invalidate()

                End If

            End If

            ' Label two is positioned whenever it exists, even when label one is absent.
            If _label_two IsNot Nothing Then
                'this is for the retifier
                _preparations_label_two(_label_two.BoundingBox.Height)


                _label_two.Update()
                _label_two.Invalidate()
            End If
        End If
    End Sub


    Public Overridable Sub _change_phase(_node As element)

    End Sub


#End Region

#Region "Drawing"

    ''' <summary>
    ''' Bottom centres label one under box.Min.y with a gap of label_adjust: box x 0 to 4, y 0 to 2,
    ''' label 2 by 0.5, adjust 0.1 gives (1, -0.6).
    ''' </summary>
    Public Shared Function _label_one_insertion_point_fc_bottom(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint


        Return New gPoint(box.MidPoint.x - _label_box.Width / 2, -(_label_box.Height + label_adjust) + box.Min.y)
    End Function

    Public Shared Function _label_one_insertion_point_fc_top(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
        Return New gPoint(box.MidPoint.x - _label_box.Width / 2, label_adjust + box.Max.y)
    End Function


    ''' <summary>
    ''' Right and left centre the label vertically using y = box midpoint + half the label height.
    ''' </summary>
    Public Shared Function _label_one_insertion_point_fc_right(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
        Return New gPoint(label_adjust + box.Max.x, box.MidPoint.y + _label_box.Height / 2)
    End Function

    Public Shared Function _label_one_insertion_point_fc_left(_label_box As Box, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
        Return New gPoint(-(label_adjust + _label_box.Width) + box.Min.x, box.MidPoint.y + _label_box.Height / 2)
    End Function

    Protected Sub _prepare_labels_for_orientation()
        ' Label two gets a no-op locator because _preparations_label_two places it; an orientation
        ' outside the four cases keeps the previous label one locator.
        _plabel_two_insertion_point = AddressOf _no_op
        Select Case _orientation.GetType
            Case GetType(Bottom)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_fc_bottom
            Case GetType(Top)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_fc_top
            Case GetType(Left)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_fc_left
            Case GetType(Right)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_fc_right
        End Select
    End Sub

    Protected Overrides Sub _obtain_label_insertion_points_from_orientation(_r As PelmeRa.Layouts.Algo.Relative)
        ' Same mapping as _prepare_labels_for_orientation, but driven by the given orientation
        ' instead of _orientation.
        _plabel_two_insertion_point = AddressOf _no_op
        Select Case _r.GetType
            Case GetType(Bottom)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_fc_bottom
            Case GetType(Top)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_fc_top
            Case GetType(Left)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_fc_left
            Case GetType(Right)
                _plabel_one_insertion_point = AddressOf _label_one_insertion_point_fc_right
        End Select

    End Sub


    Protected Overrides Function _get_absolute_orientation() As Relative
        Return _orientation

    End Function

    Public Overrides Sub _layout_dependents_figure(_r As PelmeRa.Layouts.Algo.Relative)
        MyBase._layout_dependents_figure(_r)
    End Sub

    ''' <summary>
    ''' This fucntion will justify labels relativly to graphical element chosen for that
    ''' </summary>
    ''' <param name="_label"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub _label_justify(_label As vdMText)

        _label.VerJustify = VdConstVerJust.VdTextVerBottom

    End Sub


    Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)


        MyBase.FillShapeEntities(entities)
        ' nm runs after the base entities are filled; _initial_scale replaces it with a no-op once
        ' scaling is done.
        nm.Invoke()

    End Sub

    Public Overrides Sub RaiseClicked(gp As gPoint, _click As Click)
        ' Grips are drawn, then the click is forwarded with the whole element as the grip
        ' selection.
        DrawGrips()
        _RaiseClicked(_click, {GripSelection.Element}, Nothing)
    End Sub


    Public Function _final_circuit_box() As Box
        ' Built once, then reused until Update clears it.
        If _box Is Nothing Then
            _box = New Box

            If _insert IsNot Nothing Then
                If _insert.BoundingBox.IsEmpty Then
                    _update()
                    ' Update drops the cached box: it starts again.
                    _box = New Box
                End If
                _box.AddBox(_insert.BoundingBox)
            End If

            If _contact IsNot Nothing Then
                ' The contact's first connection point is included so the box reaches the
                ' connection.
                _box.AddPoint(_contact._connections(0))
            End If
            ' The bottom is extended by 7 units in local coordinates, then the box is moved by
            ' ECSMatrix into drawing coordinates.
            _box.Min.y -= 7
            _box.TransformBy(ECSMatrix)

        End If

        Return _box
    End Function

    Protected Overrides Sub _handle_change_of_origin_internal(_ff As gPoint, _translation As Matrix)
        MyBase._handle_change_of_origin_internal(_ff, _translation)
        ' A cached box is already in drawing coordinates, so it is shifted with the translation
        ' instead of being rebuilt.
        If _box IsNot Nothing Then

            _box.TransformBy(_translation)

        End If
    End Sub

#End Region

End Class
End Namespace
