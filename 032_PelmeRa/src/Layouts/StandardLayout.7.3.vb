Imports System.Drawing
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Dialogs
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports MiviTro.Generics


Namespace Layouts

    <System.Serializable()>
    Public MustInherit Class StandardLayout(Of SourceType As {Class, PelmeRa.Primitives.FeederOM, New})
        Inherits BasicLayout(Of SourceType)

#Region "Private Subs"

        Public Overridable Sub InstallCPD(ByVal device As Device, ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One, Optional ByVal offset As UInteger = 0)
            ' The source is changed first, then connections are reset against it, and only then is
            ' the layout adjusted for that side.
            Source.InstallCPD(device, index, side)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub InstallRCD(ByVal device As Device, ByVal index As UInteger, Optional ByVal side As FeederSide = FeederSide.One, Optional ByVal offset As UInteger = 0)
            Source.InstallRCD(device, index, side)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        ''' <summary>
        ''' Unlike the other install methods, offset comes before side here, so positional callers
        ''' must watch the order.
        ''' </summary>
        Public Overridable Sub InstallDeviceAt(ByVal device As Device, ByVal index As UInteger, ByVal lindex As UInteger,
                                               Optional ByVal _offset As UInteger = 0, Optional ByVal side As FeederSide = FeederSide.One)
            Source.InstallDeviceAt(device, index, lindex, side)
            _reset_connections_from_element_index(index, _offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub InstallExternalDeviceAt(ByVal device As Device, ByVal index As UInteger, ByVal lindex As UInteger,
                                               Optional ByVal side As FeederSide = FeederSide.One, Optional ByVal offset As UInteger = 0)
            Source.InstallExternalDeviceAt(device, index, lindex, side)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub RemoveDeviceAt(ByVal index As UInteger, ByVal lindex As UInteger, Optional ByVal _offset As UInteger = 0, Optional ByVal side As FeederSide = FeederSide.One)
            Source.RemoveDeviceAt(index, lindex, side)
            _reset_connections_from_element_index(index, _offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub RemoveExternalDeviceAt(ByVal index As UInteger, ByVal lindex As UInteger,
                                                     Optional ByVal side As FeederSide = FeederSide.One, Optional ByVal offset As UInteger = 0)
            Source.RemoveExternalDeviceAt(index, lindex, side)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub ChangeDeviceLabelOrientationAt(ByVal index As UInteger, ByVal lindex As UInteger)
            ' The undo check runs before the label is touched so the change can be undone.
            _check_undo()
            ' The combined index is split into a per-side index and a side. Install and remove
            ' methods take these separately instead.
            Dim ind As UInteger = _internal_index(index)
            Dim side As FeederSide = _side(index)
            ' Only the label changes, so connections are not reset and no adjustment runs.
            Source.ChangeDeviceLabelOrientationAt(ind, lindex, side)

        End Sub

        Public Overridable Sub ChangeExternalDeviceLabelOrientationAt(ByVal index As UInteger, ByVal lindex As UInteger)
            _check_undo()
            Dim ind As UInteger = _internal_index(index)
            Dim side As FeederSide = _side(index)
            Source.ChangeExternalDeviceLabelOrientationAt(ind, lindex, side)
        End Sub


        Public Overrides Sub MoveDeviceLabelAt(ByVal index As UInteger, ByVal lindex As UInteger, ByVal _cursor_pos As gPoint)
            _check_undo()
            Dim ind As UInteger = _internal_index(index)
            Dim side As FeederSide = _side(index)
            Source.MoveDeviceLabelAt(ind, lindex, _cursor_pos, side)

        End Sub


        Public Overrides Sub MoveExternalDeviceLabelAt(ByVal index As UInteger, ByVal lindex As UInteger, ByVal _cursor_pos As gPoint)
            _check_undo()
            Dim ind As UInteger = _internal_index(index)
            Dim side As FeederSide = _side(index)
            Source.MoveExternalDeviceLabelAt(ind, lindex, _cursor_pos, side)
        End Sub

        Public Overridable Sub RemoveCPD(ByVal index As UInteger, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional offset As UInteger = 0, Optional ByRef _label_properties As LabelProperties = Nothing)
            Source.RemoveCPD(index, lindex, side, _label_properties)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        Public Overridable Sub RemoveRCD(ByVal index As UInteger, ByRef lindex As Object, Optional side As FeederSide = FeederSide.One, Optional offset As UInteger = 0, Optional ByRef _label_properties As LabelProperties = Nothing)
            Source.RemoveRCD(index, lindex, side, _label_properties)
            _reset_external_connection(Internal, index, offset, side)
            HandleAdjustment(side)
        End Sub

        ''' <summary>
        ''' VB Select Case never falls through, so the empty cases clear only the row at index. L3
        ''' and the two-phase cases also clear index+1 and index+2.
        ''' </summary>
        Public Overrides Sub RemoveAllDevices(ByVal index As UInteger, ByVal ph As Phase, Optional side As FeederSide = FeederSide.One)
            ' The row at index is cleared whatever the phase, before the phase is checked.
            Internal._remove_all_devices(index, side)
            Select Case ph
                Case Phase.BalancedPhaseFlag
                Case Phase.L1
                Case Phase.L2
                Case Phase.L3
                    ' With UInteger arithmetic, an index within 2 of UInteger.MaxValue throws
                    ' OverflowException here, after the first row has already been cleared.
                    Internal._remove_all_devices(index + 1, side)
                    Internal._remove_all_devices(index + 2, side)
                Case Phase.L1_L2
                    Internal._remove_all_devices(index + 1, side)
                    Internal._remove_all_devices(index + 2, side)
                Case Phase.L1_L3
                    Internal._remove_all_devices(index + 1, side)
                    Internal._remove_all_devices(index + 2, side)
                Case Phase.L2_L3
                    Internal._remove_all_devices(index + 1, side)
                    Internal._remove_all_devices(index + 2, side)
            End Select
        End Sub

        Protected Function _cpd_device_from_node(ByVal node As element) As Device
            Dim s As String = node.DeviceInSC.SymbolName
            Return New CPD(s, node.DeviceInSC.getShortDescription(node.DeviceSettings, node.CPDPoles, node.ParallelProtection, node._AFDD, node._rcbo_type, False, False, True, Nothing, node.HideKA))
        End Function

        Public Sub _install_protective_device_cpd(ByVal node As Object, ByVal index As UInteger, ByVal side As FeederSide, ByVal _offset As UInteger, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As LabelProperties = Nothing)
            ' node is late-bound, so useCPD and the conversion to element are resolved at run
            ' time.
            If node.useCPD() Then
                Dim _device As CPD = _cpd_device_from_node(node)
                ' Label properties are applied only when the device has a first label. With no
                ' label they are ignored.
                If _device._label_one IsNot Nothing Then _device._apply_properties_label_one(_label_properties)
                ' Nothing means no position was given, so the device goes through InstallCPD
                ' rather than to a specific external position.
                If lindex Is Nothing Then
                    InstallCPD(_device, index, side, _offset)
                Else
                    ' A non-numeric or non-positive lindex is swallowed by the empty Catch,
                    ' leaving i at 0. The device is then installed at label position 0.
                    Dim i As UInteger = 0
                    Try
                        If lindex IsNot Nothing AndAlso lindex > 0 Then
                            i = lindex
                        End If
                    Catch ex As Exception

                    End Try
                    InstallExternalDeviceAt(_device, index, i, side, _offset)
                End If
            End If
        End Sub

        Protected Function _rcd_device_from_node(ByVal node As element) As Device
            Dim s As String = node.DeviceInRCD.SymbolName
            Return New RCD(s, node.getUseRCDDescription(False, True))
        End Function


#End Region


    End Class


End Namespace
