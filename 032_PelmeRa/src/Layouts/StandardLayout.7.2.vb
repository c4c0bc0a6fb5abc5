Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.CompilerServices

Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports MiviTro.Geometry


Namespace Layouts

    ''' <summary>
    ''' Layout over a FeederOM source. Each edit is applied to Source first, then the connections
    ''' and adjustments on the affected side are brought back in step with it.
    ''' </summary>
    <Serializable()>
    Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        '============================================================================================================
        '   PUBLIC METHODS
        '============================================================================================================

        Overridable Shadows Sub InstallRCD(device As Device, index As UInteger, Optional side As FeederSide = FeederSide.One, Optional offset As UInteger = 0)
            Me.Source.InstallRCD(device, index, side)
            ' Internal must be a DeviceManager at runtime, or this CType throws after Source has
            ' already changed.
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)

            ' This runs last so the adjustment sees both the new device and the rebuilt
            ' connections.
            HandleAdjustment(side)
        End Sub


        ''' <summary>
        ''' Argument order differs from the external variants. Here the offset comes before side,
        ''' and there side comes before offset, so positional calls must not be copied between them.
        ''' </summary>
        Overridable Shadows Sub InstallDeviceAt(device As Device,
                                                index As UInteger,
                                                 lindex As UInteger,
                                                 Optional _offset As UInteger = 0,
                                                 Optional side As FeederSide = FeederSide.One)
            Me.Source.InstallDeviceAt(device, index, lindex, side)
            ' Ordinary devices rebuild connections from this element index onward. External
            ' devices reset only the external connection.
            Me._reset_connections_from_element_index(index, _offset, side)
            HandleAdjustment(side)
        End Sub

        Overridable Shadows Sub InstallExternalDeviceAt(device As Device,
                                                index As UInteger,
                                                 lindex As UInteger,
                                                Optional side As FeederSide = FeederSide.One,
                                                Optional offset As UInteger = 0)
            Me.Source.InstallExternalDeviceAt(device, index, lindex, side)
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)
            HandleAdjustment(side)
        End Sub

        Overridable Shadows Sub RemoveDeviceAt(index As UInteger,
                                                 lindex As UInteger,
                                                 Optional _offset As UInteger = 0,
                                                Optional side As FeederSide = FeederSide.One)
            Me.Source.RemoveDeviceAt(index, lindex, side)
            Me._reset_connections_from_element_index(index, _offset, side)
            HandleAdjustment(side)

        End Sub

        Overridable Shadows Sub RemoveExternalDeviceAt(index As UInteger,
                                                 lindex As UInteger,
                                                Optional side As FeederSide = FeederSide.One,
                                                Optional offset As UInteger = 0)
            Me.Source.RemoveExternalDeviceAt(index, lindex, side)
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)
            HandleAdjustment(side)

        End Sub

        Overridable Shadows Sub ChangeDeviceLabelOrientationAt(index As UInteger, lindex As UInteger)

            ' The undo state is checked before Source is touched, so the change can be undone.
            Me._check_undo()
            ' Here index is a layout index. It is split into the internal index and its side,
            ' unlike the install and remove methods, which take both from the caller.
            Dim _iindex As UInteger = Me._internal_index(index)
            Dim _side As FeederSide = Me._side(index)
            Me.Source.ChangeDeviceLabelOrientationAt(_iindex, lindex, _side)

        End Sub


        Overridable Shadows Sub ChangeExternalDeviceLabelOrientationAt(index As UInteger, lindex As UInteger)

            Me._check_undo()
            Dim _iindex As UInteger = Me._internal_index(index)
            Dim _side As FeederSide = Me._side(index)
            Me.Source.ChangeExternalDeviceLabelOrientationAt(_iindex, lindex, _side)

        End Sub

        ''' <summary>
        ''' The same index translation as for label orientation applies before the label is moved to
        ''' the cursor position.
        ''' </summary>
        Overrides Sub MoveDeviceLabelAt(index As UInteger, lindex As UInteger, _cursor_pos As gPoint)

            Me._check_undo()
            Dim _iindex As UInteger = Me._internal_index(index)
            Dim _side As FeederSide = Me._side(index)
            Me.Source.MoveDeviceLabelAt(_iindex, lindex, _cursor_pos, _side)
        End Sub
        Overrides Sub MoveExternalDeviceLabelAt(index As UInteger, lindex As UInteger, _cursor_pos As gPoint)

            Me._check_undo()
            Dim _iindex As UInteger = Me._internal_index(index)
            Dim _side As FeederSide = Me._side(index)
            Me.Source.MoveExternalDeviceLabelAt(_iindex, lindex, _cursor_pos, _side)
        End Sub
        ''' <summary>
        ''' lindex and _label_properties are ByRef, so whatever Source.RemoveCPD writes to them
        ''' reaches the caller.
        ''' </summary>
        Overridable Shadows Sub RemoveCPD(index As UInteger,
                                      ByRef lindex As Object,
                                      Optional side As FeederSide = FeederSide.One,
                                      Optional offset As UInteger = 0,
                                      Optional ByRef _label_properties As LabelProperties = Nothing)

            Me.Source.RemoveCPD(index, lindex, side, _label_properties)
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)
            HandleAdjustment(side)
        End Sub

        Overridable Shadows Sub RemoveRCD(index As UInteger,
                                      ByRef lindex As Object,
                                      Optional side As FeederSide = FeederSide.One,
                                      Optional offset As UInteger = 0,
                                      Optional ByRef _label_properties As LabelProperties = Nothing)

            Me.Source.RemoveRCD(index, lindex, side, _label_properties)
            Me._reset_external_connection(CType(Me.Internal, DeviceManager), index, offset, side)
            HandleAdjustment(side)

        End Sub

        '============================================================================================================
        '   INTERNAL SERVICES
        '============================================================================================================

        Public Overrides Sub RemoveAllDevices(ByVal index As UInteger,
                                      ph As Elements.Phase,
                                      Optional side As FeederSide = FeederSide.One)

            Me.Internal._remove_all_devices(index, side)
            Select Case ph
                Case Elements.Phase.All, Elements.Phase.No_Phase

                Case Elements.Phase.First_Two
                    Me.Internal._remove_all_devices(index + 1, side)
                    Me.Internal._remove_all_devices(index + 2, side)

                Case Elements.Phase.Last_Two
                    Me.Internal._remove_all_devices(index + 1, side)
                    Me.Internal._remove_all_devices(index + 2, side)

                Case Elements.Phase.No_Neutral
                    Me.Internal._remove_all_devices(index + 1, side)
                    Me.Internal._remove_all_devices(index + 2, side)


                Case Elements.Phase.No_Second
                    Me.Internal._remove_all_devices(index + 1, side)
                    Me.Internal._remove_all_devices(index + 2, side)

            End Select

        End Sub

        ''' <summary>
        ''' The CPD label text comes from the node's device settings, poles, parallel protection,
        ''' AFDD, RCBO type and HideKA flag.
        ''' </summary>
        Protected Function _cpd_device_from_node(node As element) As Device
            Dim symbolname As String = node.DeviceInSC.SymbolName
            Return New CPD(symbolname, node.DeviceInSC.getShortDescription(node.DeviceSettings,
                                                                  node.CPDPoles,
                                                                  node.ParallelProtection,
                                                                  node._AFDD,
                                                                  node._rcbo_type, False, False, True, Nothing, node.HideKA))
        End Function
        Sub _install_protective_device_cpd(node As Object,
                                           index As UInteger,
                                           side As FeederSide,
                                           _offset As UInteger,
                                           Optional lindex As Object = Nothing,
                                           Optional _label_properties As LabelProperties = Nothing)
            ' node is late-bound here. It must be an element at runtime for the conversion in
            ' _cpd_device_from_node to succeed.
            If node.useCPD Then
                Dim dev As CPD
                dev = _cpd_device_from_node(node)

                ' Label properties are applied only when the device has a first label.
                If dev._label_one IsNot Nothing Then dev._apply_properties_label_one(_label_properties)

                ' With no line index, the device is installed as the standard CPD. Otherwise it is
                ' placed as an external device on that line.
                If lindex Is Nothing Then
                    Me.InstallCPD(dev, index, side, _offset)
                Else
                    Dim _lindex As UInteger = 0
                    Try
                        If ((lindex IsNot Nothing) AndAlso lindex > 0) Then
                            _lindex = lindex
                        End If
                    Catch ex As Exception

                    End Try
                    Me.InstallExternalDeviceAt(dev, index, _lindex, side, _offset)
                End If


            End If
        End Sub

        Protected Function _rcd_device_from_node(node As element) As Device
            Dim symbolname As String = node.DeviceInRCD.SymbolName
            Return New RCD(symbolname, node.getUseRCDDescription(False, True))
        End Function
        ''' <summary>
        ''' This mirrors the CPD path, but uses use_rcd and the RCD description.
        ''' </summary>
        Sub _install_protective_device_rcd(node As element,
                                           index As UInteger,
                                           side As FeederSide,
                                           _offset As UInteger,
                                           Optional lindex As Object = Nothing,
                                           Optional _label_properties As LabelProperties = Nothing)
            If node.use_rcd Then
                Dim dev As RCD
                dev = _rcd_device_from_node(node)

                If dev._label_one IsNot Nothing Then dev._apply_properties_label_one(_label_properties)

                If lindex Is Nothing Then
                    Me.InstallRCD(dev, index, side, _offset)
                Else
                    Dim _lindex As UInteger = 0
                    Try
                        If ((lindex IsNot Nothing) AndAlso lindex > 0) Then
                            _lindex = lindex
                        End If
                    Catch ex As Exception

                    End Try
                    Me.InstallExternalDeviceAt(dev, index, _lindex, side, _offset)
                End If
            End If
        End Sub

        ''' <summary>
        ''' This keeps the ByRef chain, so the removed line index and label properties reach the
        ''' caller for a later reinstall.
        ''' </summary>
        Protected Sub _remove_protective_device_cpd(index As UInteger,
                                          side As FeederSide,
                                          _offset As UInteger,
                                          ByRef lindex As Object,
                                          ByRef _label_properties As LabelProperties)

            Me.RemoveCPD(index, lindex, side, _offset, _label_properties)

        End Sub


        Protected Sub _remove_protective_device_rcd(index As UInteger,
                                  side As FeederSide,
                                  _offset As UInteger,
                                  ByRef lindex As Object,
                                  ByRef _label_properties As LabelProperties)

            Me.RemoveRCD(index, lindex, side, _offset, _label_properties)

        End Sub

        '============================================================================================================
        '   PROTECTED METHODS
        '============================================================================================================

        Protected Overrides Sub LayoutDependentDevices()
            ' Only side One is laid out here. Other sides need _LayoutDependentDevices to be
            ' called with that side.
            Me._LayoutDependentDevices(FeederSide.One)
        End Sub

        Protected Overridable Sub _LayoutDependentDevices(Optional side As FeederSide = FeederSide.One)
            Me.Source.LayoutDependentDevices(side)
        End Sub
    End Class


End Namespace
