' A figure that sits in a panel slot and carries an inner and an outer text label. It records its
' panel and slot, and it serializes the labels as byte arrays. Every Transformby cancels the
' labels' own and the occupant's rotations and applies a fixed turn chosen by orientation. The
' labels are then re-centred on the insert's bounding box, the inner one inside it and the outer
' one below it. Setting a label's text rescales it to a fixed size per character.
Imports MiviTro.Render
Imports MiviTro.Professional.vdObjects
Imports SchematicsVDF
Imports MiviTro.Professional.CommandStructure
Imports MiviTro.Professional.vdCommandLine
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdCollections
Imports PelmeRa.Layouts.Algo
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

<Serializable()>
Public Class StandardOccupant
    Inherits Figure
    Implements Runtime.Serialization.ISerializable
    ''' <summary>
    ''' Labels go through VDFTypes.Serialization as bytes; the deserializing constructor reads the
    ''' same keys back as Byte(), so the keys and the order of types must stay in step.
    ''' </summary>
    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
        info.AddValue("__panel", __panel)
        info.AddValue("__slot", __slot)
        info.AddValue("_inner_label", VDFTypes.Serialization._serialize(Of vdMText)(_inner_label))
        info.AddValue("_outer_label", VDFTypes.Serialization._serialize(Of vdMText)(_outer_label))
    End Sub


    Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
        Me.__panel = DirectCast(info.GetValue("__panel", GetType(StandardPanel)), StandardPanel)
        Me.__slot = info.GetValue("__slot", GetType(UInteger))
        Me._inner_label = VDFTypes.Serialization._deserialize(Of vdMText)(info.GetValue("_inner_label", GetType(Byte())))
        Me._outer_label = VDFTypes.Serialization._deserialize(Of vdMText)(info.GetValue("_outer_label", GetType(Byte())))
    End Sub

    '_______________________________________________________________________________-
    Public Const __standard_width As Integer = 1
    Public Const __standard_height As Integer = 5
    '_______________________________________________________________________________-
    Protected __panel As StandardPanel
    Protected __slot As UInteger
    Protected _inner_label As vdMText
    Protected _outer_label As vdMText
    '_______________________________________________________________________________-
    Private Const _outer_label_padding As Double = 0.1
    ''' <summary>
    ''' Target size per character used when labels are scaled; a line of n characters is scaled
    ''' towards n times this width.
    ''' </summary>
    Private Const _inner_label_character_size As Double = 0.2
    Private Const _outer_label_character_size As Double = 0.2

    Sub New()
        MyBase.New("_standard_occupant")
    End Sub

    Sub New(kind As String)
        MyBase.New(kind)
    End Sub

    Sub New(_cp As StandardOccupant)
        MyBase.New(_cp)
    End Sub

    ''' <summary>
    ''' Panel and slot are shared with the source, but the labels are cloned so the copy can move
    ''' its own text. The source's labels must not be Nothing.
    ''' </summary>
    Overrides Sub _mirror(_cp As Shape)
        MyBase._mirror(_cp)
        Dim _original_occupant As StandardOccupant = _cp
        Me.__panel = _original_occupant.__panel
        Me.__slot = _original_occupant.__slot
        Me._inner_label = _original_occupant._inner_label.Clone(Nothing)
        Me._outer_label = _original_occupant._outer_label.Clone(Nothing)
    End Sub

    ''' <summary>
    ''' Empty text makes the label's bounding box zero-sized, which _scale_label_internal treats as
    ''' a case where it restores the label and returns without scaling.
    ''' </summary>
    Protected Overrides Sub _defaults()
        MyBase._defaults()
        Me._inner_label = New vdMText
        Me._outer_label = New vdMText
        Me._inner_label.TextString = ""
        Me._outer_label.TextString = ""
    End Sub

    Public Property _panel As StandardPanel
        Set(value As StandardPanel)
            ' Runs before the field changes, so the previous value is still in place when it is
            ' called.
            _check_undo()
            Me.__panel = value
        End Set
        Get
            Return Me.__panel
        End Get
    End Property

    Public Property _slot As UInteger
        Set(value As UInteger)
            _check_undo()
            Me.__slot = value
        End Set
        Get
            Return Me.__slot
        End Get
    End Property

    ''' <summary>
    ''' Number of consecutive panel slots this occupant covers; subclasses return 2 or 3.
    ''' </summary>
    Public Overridable ReadOnly Property _slots_required As UInteger
        Get
            Return 1
        End Get
    End Property
    '_______________________________________________________________________________-

    Protected Overrides Function _standard_length() As Integer
        Return __standard_width
    End Function

    Protected Overrides Function _standard_height() As Integer
        Return __standard_height
    End Function

    ''' <summary>
    ''' The labels are added after the base entities, so they are part of the shape's entity list
    ''' next to the insert.
    ''' </summary>
    Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
        MyBase.FillShapeEntities(entities)
        _add_figure_to_entities(entities, Me._inner_label)
        _add_figure_to_entities(entities, Me._outer_label)
    End Sub

    '_______________________________________________________________________________-
    Protected Overridable Sub _inner_label_insertion_point()
        _update() 'XYZ Update after scaling

        Me._insert.Update()
        Me._inner_label.Update()
        Dim _panel_insert_bb As Box = Me._insert.BoundingBox
        Dim _label_bb As Box = Me._inner_label.BoundingBox
        Dim _insertion_from_box_min = _panel_insert_bb.Min.y
        Dim _insertion_from_box_mid_x = _panel_insert_bb.MidPoint.X
        Dim _label_width = _label_bb.Width
        Dim _label_height = _label_bb.Height
        Dim _label_mid_point = _label_bb.MidPoint

        Dim _correction_vec = New gPoint(_insertion_from_box_mid_x,
                                        _insertion_from_box_min + _label_bb.Height / 2) - _label_bb.MidPoint

        Me._inner_label.InsertionPoint += _correction_vec

    End Sub

    ''' <summary>
    ''' Puts the label's top edge one padding below the insert box. With box min y 0 and label
    ''' height 0.4, the centre goes to 0 - 0.2 - 0.1 = -0.3, so the top edge is at -0.1.
    ''' </summary>
    Protected Overridable Sub _outer_label_insertion_point()
        _update() 'XYZ Update after scaling

        Me._insert.Update()
        Me._outer_label.Update()
        Dim _panel_insert_bb As Box = Me._insert.BoundingBox
        Dim _label_bb As Box = Me._outer_label.BoundingBox
        Dim _insertion_from_box_min = _panel_insert_bb.Min.y
        Dim _insertion_from_box_mid_x = _panel_insert_bb.MidPoint.X
        Dim _label_width = _label_bb.Width
        Dim _label_height = _label_bb.Height
        Dim _label_mid_point = _label_bb.MidPoint

        Dim _correction_vec = New gPoint(_insertion_from_box_mid_x,
                                         _insertion_from_box_min - _label_bb.Height / 2 - _outer_label_padding) - _label_bb.MidPoint

        Me._outer_label.InsertionPoint = Me._outer_label.InsertionPoint + _correction_vec

    End Sub

    ''' <summary>
    ''' Left and Right orientations turn the inner label a quarter turn;
    ''' _outer_label_transformation_matrix does the reverse, so for any orientation exactly one
    ''' label is rotated.
    ''' </summary>
    Protected Overridable Function _inner_label_transformation_matrix(_orientation As Relative) As Matrix
        Select Case _orientation.GetType
            Case GetType(Layouts.Algo.Left), GetType(Layouts.Algo.Right)
                Dim _rot_mat As New Matrix
                _rot_mat.RotateZMatrix(Math.PI / 2)
                Return _rot_mat
            Case Else
                Return Matrix.Identity
        End Select
    End Function

    Protected Overridable Function _outer_label_transformation_matrix(_orientation As Relative) As Matrix
        Select Case _orientation.GetType
            Case GetType(Layouts.Algo.Left), GetType(Layouts.Algo.Right)
                Return Matrix.Identity
            Case Else
                Dim _rot_mat As New Matrix
                _rot_mat.RotateZMatrix(Math.PI / 2)
                Return _rot_mat
        End Select
    End Function

    ''' <summary>
    ''' Each label's own inverse resets it to identity first. The occupant's inverse combined with
    ''' the chosen rotation then cancels the occupant's turn, so the final label direction depends
    ''' only on the orientation class.
    ''' </summary>
    Protected Sub _transform_labels(_orientation As Relative)
        _update() 'XYZ joined here (parent _update)
        Me._inner_label.Update()
        Me._outer_label.Update() 'internal Z counter is at this stage zero (with updating only vector data)
        Dim _panel_invertion As Matrix = Me.ECSMatrix.GetInvertion() 'XY with outer z (probably 0)
        Dim _inner_label_invertion As Matrix = Me._inner_label.ECSMatrix.GetInvertion() 'XY with inner z (probably 0) 
        Dim _outer_label_invertion As Matrix = Me._outer_label.ECSMatrix.GetInvertion() 'XY with inner outer (probably 0)
        Dim _inner_label_rot_matrix As Matrix = Me._inner_label_transformation_matrix(_orientation)
        Dim _outer_label_rot_matrix As Matrix = Me._outer_label_transformation_matrix(_orientation)

        Me._inner_label.Transformby(_inner_label_invertion)
        Me._outer_label.Transformby(_outer_label_invertion)

        Me._inner_label.Transformby(_panel_invertion * _inner_label_rot_matrix)
        Me._outer_label.Transformby(_panel_invertion * _outer_label_rot_matrix)

    End Sub

    ''' <summary>
    ''' Orientation is read from the current ECS, so this must run after the transform has been
    ''' applied, as Transformby does. Positioning comes last because it reads the rotated bounding
    ''' boxes.
    ''' </summary>
    Protected Overridable Sub _prepare_labels_for_transformation()
        Me.Update()
        Dim _orientation As Relative = VDFTypes.BaseShape._orientation_(Me.ECSMatrix)
        Me._transform_labels(_orientation)
        Me._update()
        Me._inner_label_insertion_point()
        Me._outer_label_insertion_point()
    End Sub
    '_______________________________________________________________________________-
    Protected Function _longest_component(_strings As String()) As UInteger
        Dim _l As UInteger
        For i As Integer = 0 To _strings.Length - 1
            _l = _strings(i).Length
            If _l > _longest_component Then
                _longest_component = _l
            End If
        Next
    End Function

    ''' <summary>
    ''' Scaling happens in the label's local frame so that the label stays anchored at its own
    ''' origin; the world matrix is then reapplied. Text is split on backslashes. For "L1\N" at size
    ''' 0.2, the target is 0.4 wide and 0.4 high; a label measuring 0.8 by 0.5 is scaled by min(0.5,
    ''' 0.8) = 0.5.
    ''' </summary>
    Protected Sub _scale_label_internal(_label As vdMText, _character_size As Double)
        Dim _length As Integer
        _length = _label.TextString.Length

        Dim _label_world_mat As Matrix
        Dim _label_world_invert As Matrix
        Dim _label_w As Double
        Dim _label_h As Double
        Dim _max_w_char As Double 'avg character of the longest component, can be parametrized, maybe later
        Dim _max_h_char As Double 'NO component multiplicity, 3 phases one tone of character
        Dim _scale_factor As Double

        _label_world_mat = _label.ECSMatrix
        _label_world_invert = _label_world_mat.GetInvertion
        _label.Transformby(_label_world_invert)
        Me._update() 'update the occupant to keep the bounding box updated
        _label.Update()

        Dim _bb As Box = _label.BoundingBox
        _label_w = _bb.Width
        _label_h = _bb.Height
        ' A zero-sized box (for example, empty text) would make the ratios divide by zero, so the
        ' world matrix is restored unchanged.
        If (_label_w = 0 Or _label_h = 0) Then
            _label.Transformby(_label_world_mat)
            _label.Update()
            Exit Sub
        End If
        Dim _tmp_mat As New Matrix
        Dim _lab_comps = _label.TextString.Split(New Char() {"\"c})
        _max_w_char = _longest_component(_lab_comps) * _character_size
        _max_h_char = _character_size * _lab_comps.Length

        ' Taking the smaller ratio scales uniformly so that the label fits both the width and the
        ' height target.
        _scale_factor = Math.Min(_max_w_char / _label_w, _max_h_char / _label_h)
        _tmp_mat.ScaleMatrix(_scale_factor, _scale_factor, _scale_factor)
        _label.Transformby(_tmp_mat)
        _label.Transformby(_label_world_mat)
        _label.Update()
    End Sub

    Protected Sub _scale_outer_label()
        _scale_label_internal(Me._outer_label, _outer_label_character_size)
    End Sub

    Protected Sub _scale_inner_label()
        _scale_label_internal(Me._inner_label, _inner_label_character_size)
    End Sub

    '_______________________________________________________________________________-
    Public Sub _apply_outer_label(_label As String)
        Me._outer_label.TextString = _label.Clone
        Me._scale_outer_label()
    End Sub

    Public Sub _apply_inner_label(_label As String)
        Me._inner_label.TextString = _label.Clone
        Me._scale_inner_label()
    End Sub

    'Constraints
    'at first the regular operation on occupant
    Public Overrides Sub Transformby(mat As Matrix)
        MyBase.Transformby(mat)
        Me._prepare_labels_for_transformation()
        'Internal Z is zero never changed
    End Sub

    Public Overrides Function _clone() As Object
        Return New StandardOccupant(Me)
    End Function

    ''' <summary>
    ''' After standard scaling the labels are only refreshed, not re-centred or resized.
    ''' </summary>
    Protected Overrides Sub _standard_scale_post_op()
        'updating labels
        Me._inner_label.Update()
        Me._outer_label.Update()
    End Sub

    '_______________________________________________________________________________-
End Class
