' Mixed feeder for extensions whose contact connection defaults to the bottom terminal of its
' bounding box. The base default applies only when it belongs to a group not acting as an
' extension and its receiver orientation is neither Top nor Bottom. _graphic_receiver rebuilds the
' contact array from the modules of the first contact and falls back to the default connection
' when there are none. The shared helpers place a label beside a box for each side, offset by the
' label's width and an adjustment. Second-label placement is replaced by a no-op.
Option Explicit On
Imports System.Linq
Imports System.Runtime.Serialization
Imports Microsoft.VisualBasic
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo

Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports PelmeRa.VDFObjectExtensions
Imports PelmeRa.Groups
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Viewport
Imports PelmeRa.Primitives
Imports MiviTro.Professional.vdCollections

Namespace VDFTypes
    <Serializable>
    Public Class ExtensionFeeder
        Inherits MixedFeeder
        Implements ISerializable

        ''' <summary>
        ''' Bottom case: x at the box's left edge, y above the upper-left corner by the label's
        ''' bounding-box width plus label_adjust. For example, UpperLeft.y 20, width 4 and adjust 1
        ''' give y 25.
        ''' </summary>
        Public Shared Function _label_one_insertion_point_db_bottom(label As vdMText, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(box.Min.x, box.UpperLeft.y + label.BoundingBox.Width + label_adjust, 0)
        End Function

        ''' <summary>
        ''' Top case: y below the box's Min.y by the label width plus label_adjust, with x at the
        ''' left edge.
        ''' </summary>
        Public Shared Function _label_one_insertion_point_db_top(label As vdMText, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(box.Min.x, box.Min.y - label.BoundingBox.Width - label_adjust, 0)
        End Function

        ''' <summary>
        ''' Right case: x to the left of the upper-left corner by the label width plus label_adjust,
        ''' with y at the box's bottom.
        ''' </summary>
        Public Shared Function _label_one_insertion_point_db_right(label As vdMText, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(box.UpperLeft.x - label.BoundingBox.Width - label_adjust, box.Min.y, 0)
        End Function

        ''' <summary>
        ''' Left case: x to the right of the lower-right corner by label_adjust only; the label
        ''' width is not added.
        ''' </summary>
        Public Shared Function _label_one_insertion_point_db_left(label As vdMText, box As Box, _label_offset As Double, label_adjust As Double) As gPoint
            Return New gPoint(label_adjust + box.LowerRight.x, box.LowerRight.y, 0)
        End Function

        Protected Sub _prepare_labels_for_orientation()
            _plabel_two_insertion_point = Function() _no_op()
            _plabel_two_insertion_point = Function() _no_op()
        End Sub

        ''' <summary>
        ''' For every orientation, the second-label insertion point is set to a no-op, so no
        ''' placement is taken from _r.
        ''' </summary>
        Protected Overrides Sub _obtain_label_insertion_points_from_orientation(_r As Relative)
            _plabel_two_insertion_point = Function() _no_op()
            _plabel_two_insertion_point = Function() _no_op()
        End Sub

        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(
                       ByVal info As SerializationInfo,
                       ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(cp As ExtensionFeeder)
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As ExtensionFeeder, placeholder As Object)
            MyBase.New(cp)
        End Sub

        Public Overrides Function Clone() As BaseShape
            Return New ExtensionFeeder(Me)
        End Function

        ''' <summary>
        ''' Bottom terminal of this feeder's bounding box, as computed by Algo._bottom.
        ''' </summary>
        Protected Function _retrieve_default_connection()
            Return Algo._bottom._term_f(Me._bounding_box())
        End Function

        ''' <summary>
        ''' The base default applies only when ref and its Group both exist, the group is not acting
        ''' as an extension, and the receiver orientation is neither Top nor Bottom. Every other
        ''' case, including a missing ref or Group, writes the bottom terminal into connection slot
        ''' 0.
        ''' </summary>
        Protected Overrides Sub _default_connection()
            If ref IsNot Nothing Then
                If Not ref.Group Is Nothing Then
                    If Not ref.Group._acting_extension Then
                        If _receiver_orientation.GetType IsNot GetType(Top) AndAlso _receiver_orientation.GetType IsNot GetType(Bottom) Then
                            MyBase._default_connection()
                            Return
                        End If
                    End If
                End If
            End If
            Dim o = _retrieve_default_connection()
            Me._contact._connections(0) = o
        End Sub

        ''' <summary>
        ''' The first contact's module count decides the path. With modules, module 0 goes straight
        ''' into slot 0 and modules 1 to count - 1 are installed in order through
        ''' _install_contact_device. With none, the contact array is reset and the default
        ''' connection applied. The base Update runs in both cases.
        ''' </summary>
        Public Overrides Sub _graphic_receiver()
            Dim module_count = _contact.FirstOrDefault().Count 'first contact is the one that determines the number of modules
            If module_count > 0 Then
                ' Keeps a reference to the current contact array, which is read again after the
                ' reset below.
                Dim _lcontact = Me._contact
                _reset_contact_array()
                Me._contact._install_device(_lcontact.FirstOrDefault().FirstOrDefault(), 0)
                For k = 1 To module_count - 1
                    _install_contact_device(_lcontact.FirstOrDefault()(k))
                Next
            Else
                Me._reset_contact_array()
                Me._default_connection()
            End If

            MyBase.Update()
        End Sub

        Public Overrides Sub FillShapeEntities(ByRef entities As vdEntities)
            MyBase.FillShapeEntities(entities)
        End Sub
    End Class
End Namespace
