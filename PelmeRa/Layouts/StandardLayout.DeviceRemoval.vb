' Applies device and label edits to the Source feeder and then brings the layout back in line with
' it. The install and remove methods pass the caller's index and side straight to Source. They
' then reset the external connection on Internal, seen as a DeviceManager, using the same index
' together with the offset. Last, they run HandleAdjustment for that side. The label methods work
' differently: they make an undo check, turn the layout index into an internal index and side, and
' forward only that pair, with no reset or adjustment afterwards.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.CompilerServices

Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports MiviTro.Geometry


Namespace Layouts

    
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        '============================================================================================================
        '   PUBLIC METHODS
        '============================================================================================================

        Overridable Shadows Sub InstallRCD(device As Device, index As UInteger, Optional side As FeederSide = FeederSide.One, Optional offset As UInteger = 0)
            ' Source is changed first so that the connection reset and HandleAdjustment below run
            ' against the updated device state.
            Me.Source.InstallRCD(device, index, side)
            ' The offset goes only to this reset and never to Source. CType raises
            ' InvalidCastException if Internal is not a DeviceManager.
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)

            HandleAdjustment(side)
        End Sub

        Overridable Shadows Sub InstallExternalDeviceAt(device As Device,
                                                index As UInteger,
                                                 lindex As UInteger,
                                                Optional side As FeederSide = FeederSide.One,
                                                Optional offset As UInteger = 0)
            ' lindex only picks the position inside Source; the reset below is keyed by index
            ' alone.
            Me.Source.InstallExternalDeviceAt(device, index, lindex, side)
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)
            HandleAdjustment(side)
        End Sub

        Overridable Shadows Sub RemoveExternalDeviceAt(index As UInteger,
                                                 lindex As UInteger,
                                                Optional side As FeederSide = FeederSide.One,
                                                Optional offset As UInteger = 0)
            ' Removal follows the same order as installation: change Source, reset the external
            ' connection, then adjust the side.
            Me.Source.RemoveExternalDeviceAt(index, lindex, side)
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)
            HandleAdjustment(side)

        End Sub

        Overridable Shadows Sub ChangeDeviceLabelOrientationAt(index As UInteger, lindex As UInteger)

            ' The undo check runs before any index translation or change, so it comes ahead of the
            ' label edit.
            Me._check_undo()
            ' Here index is a layout position, not an internal one. Both the internal index and
            ' the side come from it, so callers give no side.
            Dim _iindex As UInteger = Me._internal_index(index)
            Dim _side As FeederSide = Me._side(index)
            ' After a label orientation change there is no connection reset and no
            ' HandleAdjustment, unlike the install and remove methods.
            Me.Source.ChangeDeviceLabelOrientationAt(_iindex, lindex, _side)

        End Sub


        Overridable Shadows Sub ChangeExternalDeviceLabelOrientationAt(index As UInteger, lindex As UInteger)

            Me._check_undo()
            Dim _iindex As UInteger = Me._internal_index(index)
            Dim _side As FeederSide = Me._side(index)
            Me.Source.ChangeExternalDeviceLabelOrientationAt(_iindex, lindex, _side)

        End Sub

        ''' <summary>
        ''' Declared Overrides, not Shadows, so calls made through a base-class reference also reach
        ''' this version.
        ''' </summary>
        Overrides Sub MoveDeviceLabelAt(index As UInteger, lindex As UInteger, _cursor_pos As gPoint)

            Me._check_undo()
            Dim _iindex As UInteger = Me._internal_index(index)
            Dim _side As FeederSide = Me._side(index)
            ' The cursor position is passed through unchanged; only the device index is
            ' translated.
            Me.Source.MoveDeviceLabelAt(_iindex, lindex, _cursor_pos, _side)
        End Sub
        Overrides Sub MoveExternalDeviceLabelAt(index As UInteger, lindex As UInteger, _cursor_pos As gPoint)

            Me._check_undo()
            Dim _iindex As UInteger = Me._internal_index(index)
            Dim _side As FeederSide = Me._side(index)
            Me.Source.MoveExternalDeviceLabelAt(_iindex, lindex, _cursor_pos, _side)
        End Sub
        Overridable Shadows Sub RemoveCPD(index As UInteger,
                                      ByRef lindex As Object,
                                      Optional side As FeederSide = FeederSide.One,
                                      Optional offset As UInteger = 0,
                                      Optional ByRef _label_properties As LabelProperties = Nothing)

            ' lindex and _label_properties are ByRef here and are handed straight to Source, so
            ' whatever they hold after this call is what the caller sees.
            Me.Source.RemoveCPD(index, lindex, side, _label_properties)
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)
            HandleAdjustment(side)
        End Sub

        Overridable Shadows Sub RemoveRCD(index As UInteger,
                                      ByRef lindex As Object,
                                      Optional side As FeederSide = FeederSide.One,
                                      Optional offset As UInteger = 0,
                                      Optional ByRef _label_properties As LabelProperties = Nothing)

            ' Same sequence as RemoveCPD: remove in Source, reset the connection at index with
            ' offset, then adjust the side.
            Me.Source.RemoveRCD(index, lindex, side, _label_properties)
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)
            HandleAdjustment(side)

        End Sub

        '============================================================================================================
        '   INTERNAL SERVICES
        '============================================================================================================

        Public Overrides Sub RemoveAllDevices(ByVal index As UInteger,
                                      ph As ElectricalOMCommon.Elements.Phase,
                                      Optional side As FeederSide = FeederSide.One)

            ' The starting position is always cleared. For All and No_Phase, and for any phase
            ' with no Case below, nothing else is removed.
            Me.Internal._remove_all_devices(index, side)
            Select Case ph
                Case ElectricalOMCommon.Elements.Phase.All, ElectricalOMCommon.Elements.Phase.No_Phase

                ' For example, index 4 with First_Two clears positions 4, 5 and 6.
                Case ElectricalOMCommon.Elements.Phase.First_Two
                    Me.Internal._remove_all_devices(index + 1, side)
                    Me.Internal._remove_all_devices(index + 2, side)

                Case ElectricalOMCommon.Elements.Phase.Last_Two
                    Me.Internal._remove_all_devices(index + 1, side)
                    Me.Internal._remove_all_devices(index + 2, side)

                ' No_Neutral and No_Second clear the same three consecutive positions as the two
                ' cases above.
                Case ElectricalOMCommon.Elements.Phase.No_Neutral
                    Me.Internal._remove_all_devices(index + 1, side)
                    Me.Internal._remove_all_devices(index + 2, side)


                Case ElectricalOMCommon.Elements.Phase.No_Second
                    Me.Internal._remove_all_devices(index + 1, side)
                    Me.Internal._remove_all_devices(index + 2, side)

            End Select

        End Sub

        '============================================================================================================
        '   PROTECTED METHODS
        '============================================================================================================

        Protected Overrides Sub LayoutDependentDevices()
            ' Only FeederSide.One is passed, so dependent devices are laid out for that side
            ' alone.
            Me._LayoutDependentDevices(FeederSide.One)
        End Sub
    End Class


End Namespace
