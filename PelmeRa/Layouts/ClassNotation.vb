' Generic layout classes for feeder sources. PowerSource resets a feeder's external device
' connections before the base class repositions its ways. It sends label orientation changes for
' side Two through the undo path and all other changes to the base class.
#Region "Imports"
Imports PelmeRa.Layouts.Algo
Imports System.Runtime.Serialization
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional
Imports MiviTro.Geometry
#End Region

Namespace Layouts

    <Serializable()> Partial Public Class ClosedSourceToGroupPair(Of ContainerType As {BasicContainer(Of CircuitOM), _ContainerPair, New})
        Inherits ExtendedSourceToGroupPair(Of Elements.FeederPair, ContainerType)


#Region "Serialization"


#End Region



    End Class

    Partial Public Class PowerSource(Of GraphicKind As {New, BaseShape, Manager}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToGroup(Of BasicFeeder(Of GraphicKind, VDFTypes.PolyLine), ContainerType)


#Region "Serialization"

#End Region



#Region " Ways Reposition "

        Protected Overrides Sub _ways_repositioned(_r As Relative, who As LinearArrangement, feeder As DeviceManager, idx As UInt32, Optional _index_offset As UInt32 = 0, Optional side As FeederSide = FeederSide.One)
            ' Connections at this index and side are reset first, then the base runs with the same
            ' arguments.
            feeder._reset_connections_external_devices(idx, side)
            MyBase._ways_repositioned(_r, who, feeder, idx, _index_offset, side)
        End Sub

#End Region



#Region " Change External Device label Orientation "

        Public Function IsHVSide(_grip_selection() As Object)

            Const _HV_pole_indx As Integer = 3

            ' At least five items are needed even though only index 3 is read; the 0 returned
            ' otherwise counts as False.
            If _grip_selection.Length < 4 + 1 OrElse
                Not TypeOf (_grip_selection(_HV_pole_indx)) Is VDFTypes.FeederSide Then Return 0

            ' Yields True only when item 3 equals FeederSide.Two.
            Return _grip_selection(_HV_pole_indx) = VDFTypes.FeederSide.Two
        End Function

#Region " Change External Device Label Orientation"

        Public Overrides Sub ChangeExternalDeviceLabelOrientationAt(ParamArray _grip_selection() As Object)

            If Me.IsHVSide(_grip_selection) Then

                _check_undo()

                Dim _obj1 = _grip_selection(1)
                Dim _obj2 = _grip_selection(2)

                ' After _check_undo, items 1 and 2 go to _do_undo with this method's name and
                ' FeederSide.Two.
                _do_undo(Source, "ChangeExternalDeviceLabelOrientationAt", _obj1, _obj2, VDFTypes.FeederSide.Two)

            Else
                ' Any other selection passes only items 1 and 2, so no side item is forwarded.
                MyBase.ChangeExternalDeviceLabelOrientationAt(_grip_selection(1), _grip_selection(2))

            End If
        End Sub

#End Region

#End Region

    End Class


End Namespace
