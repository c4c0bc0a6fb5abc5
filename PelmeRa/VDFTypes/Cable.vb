' Cable extends ConductorExtension with a user-set length factor and its own placement for the
' first label. ExtensionLine rescales the insert from _extent times that factor, and _Defaults
' pushes the label offset out by 0.35. _prepare_labels_for_orientation picks one of eight shared
' placement functions from the runtime orientation type and the reverse flag, and switches off the
' second label. The placement functions read only the label box, the device box, the offset and
' the 0.5 constant.
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports ElectricalOMFormControls
Imports ElectricalOMRibbonActionsCommands
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.Schematic
Imports PelmeRa.Schematic.TikzHelper
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

Namespace VDFTypes

    <Serializable()>
    Public Class Cable : Inherits ConductorExtension

        ''' <summary>
        ''' Multiplier on _extent that ExtensionLine applies; 1 keeps the set length. Writing this
        ''' field directly redraws nothing and records no undo, since only the property setter
        ''' rescales the insert.
        ''' </summary>
        Public ExtensionAdjust As Double = 1
        Public Property ExtensionLine As Double
            Get
                Return ExtensionAdjust
            End Get
            Set(value As Double)
                ' The undo check runs before any value changes. Both scales get _extent times the
                ' factor, so the symbol grows across as well as along: with _extent 2 and a value
                ' of 1.5, each scale becomes 3. _insert is read without a null check, so the cable
                ' must already have one.
                _check_undo()
                ExtensionAdjust = value
                _insert.Xscale = _extent * ExtensionAdjust
                _insert.Yscale = _extent * ExtensionAdjust
                Update()
            End Set
        End Property

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(ext As Double)
            MyBase.New(ext)
        End Sub
        Public Sub New(cp As Cable)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New Cable(Me)
        End Function

        Public Overrides Sub FillShapeEntities(ByRef entities As MiviTro.Professional.vdCollections.vdEntities)
            MyBase.FillShapeEntities(entities)
        End Sub

#Enable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        Public Overrides Sub _Defaults()
            MyBase._Defaults()
            ' The base defaults run first so that 0.35 lands on top of their offset. Each call
            ' adds it again, so a second call leaves the offset 0.7 above the base value.
            _label_offset += 0.35
#Disable Warning IDE1006 ' Naming rules violation: Name should be prefixed with an underscore
        End Sub

        ''' <summary>
        ''' Fixed inset used by all eight placement functions below. None of them reads its
        ''' label_adjust parameter, so the value passed there has no effect.
        ''' </summary>
        Protected Const _cable_label_adjust = 0.5
        ''' <summary>
        ''' Puts the label left of the box, clear of it by the offset, and 0.5 above its bottom. A
        ''' label 3 wide with offset 1 and box minimum (10, 20) gives (6, 20.5).
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_cable_bottom(_label_box As MiviTro.Geometry.Box, box As MiviTro.Geometry.Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
            Return New gPoint(-_label_box.Width + -_label_offset + box.Min.x, box.Min.y + _cable_label_adjust)
        End Function
        ''' <summary>
        ''' x starts 0.5 inside the box's left edge; y is the box top plus the offset plus the label
        ''' height.
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_cable_left(_label_box As MiviTro.Geometry.Box, box As MiviTro.Geometry.Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
            Return New gPoint(box.Min.x + _cable_label_adjust, _label_offset + box.Max.y + _label_box.Height)
        End Function
        ''' <summary>
        ''' x is left of the box as in the bottom case; y is the box top lowered by the label height
        ''' and 0.5.
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_cable_top(_label_box As MiviTro.Geometry.Box, box As MiviTro.Geometry.Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
            Return New gPoint(-_label_box.Width + -_label_offset + box.Min.x, box.Max.y - _label_box.Height - _cable_label_adjust)
        End Function
        ''' <summary>
        ''' Right-aligned 0.5 inside the box's right edge, raised above the top as in the left case.
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_cable_right(_label_box As MiviTro.Geometry.Box, box As MiviTro.Geometry.Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
            Return New gPoint(-_label_box.Width + box.Max.x - _cable_label_adjust, _label_offset + box.Max.y + _label_box.Height)
        End Function

        ''' <summary>
        ''' The reversed bottom and top cases give the same point: left of the box, with y half a
        ''' label height above the box's vertical middle.
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_cable_bottom_reversed(_label_box As MiviTro.Geometry.Box, box As MiviTro.Geometry.Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
            Return New gPoint(-_label_box.Width + -_label_offset + box.Min.x, box.MidPoint.y + _label_box.Height / 2)
        End Function
        ''' <summary>
        ''' The reversed left and right cases also match each other. They centre the label
        ''' horizontally on the box at the top plus the offset, without the label height that the
        ''' unreversed cases add.
        ''' </summary>
        Protected Shared Function _label_one_insertion_point_cable_left_reversed(_label_box As MiviTro.Geometry.Box, box As MiviTro.Geometry.Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
            Return New gPoint(box.MidPoint.x - _label_box.Width / 2, _label_offset + box.Max.y)
        End Function
        Protected Shared Function _label_one_insertion_point_cable_top_reversed(_label_box As MiviTro.Geometry.Box, box As MiviTro.Geometry.Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
            Return New gPoint(-_label_box.Width + -_label_offset + box.Min.x, box.MidPoint.y + _label_box.Height / 2)
        End Function
        Protected Shared Function _label_one_insertion_point_cable_right_reversed(_label_box As MiviTro.Geometry.Box, box As MiviTro.Geometry.Box, _label_offset As Double, label_adjust As Double) As MiviTro.Geometry.gPoint
            Return New gPoint(-_label_box.Width / 2 + box.MidPoint.x, _label_offset + box.Max.y)
        End Function

        Public Overrides Sub _prepare_labels_for_orientation()
            ' Only the first label is placed; the second label's point function becomes _no_op.
            _plabel_two_insertion_point = AddressOf _no_op

            ' Matches the exact runtime type, so a subclass of one of these orientation types
            ' matches no case. With no match, the first label keeps whatever function it already
            ' had.
            Select Case _absolute_orientation.GetType
                Case GetType(Algo.Bottom)
                    If _reverse_label_orientation = False Then
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cable_bottom
                    Else
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cable_bottom_reversed
                    End If

                Case GetType(Algo.Top)
                    If _reverse_label_orientation = False Then
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cable_top
                    Else
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cable_top_reversed
                    End If

                Case GetType(Algo.Right)
                    If _reverse_label_orientation = False Then
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cable_right
                    Else
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cable_right_reversed
                    End If

                Case GetType(Algo.Left)
                    If _reverse_label_orientation = False Then
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cable_left
                    Else
                        _plabel_one_insertion_point = AddressOf _label_one_insertion_point_cable_left_reversed
                    End If
            End Select

        End Sub

    End Class

End Namespace
