Imports PelmeRa.Groups
Imports PelmeRa.Interfaces
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes


Namespace Layouts
    <Serializable>
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New},
                                            ContainerType As {BasicContainer(Of Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchboardOM

#Region "Supply Handlers"
        Protected Sub _handle_coupled_incomer_sc(node As ElectricalOMCommon.db, _device_type_in As String,
                                                 _description_sc As String, _coupled_side As CoupledSide,
                                                 incomer As Boolean) Implements SwitchboardOM._handle_coupled_sc
            _check_undo()
            Dim index As Object
            Dim dba1 As Action(Of Device)
            Dim dbN1 As Action(Of Device, UInteger)
            Dim removeLPD As _device_removal_delegate
            Dim _st As Primitives.SwitchboardOM
            Dim ss As Primitives.SwitchboardOM

            _st = _get_active_next()
            ss = _get_active_previous()

            ' After removes the board's first device and installs toward the next board; Before
            ' removes the last device and installs toward the previous one. Any other side returns
            ' with no removal and no placement refresh.
            If _coupled_side = CoupledSide.After Then
                removeLPD = AddressOf _remove_first_lpd
                dba1 = Sub(x) Internal._install_coupled_incomer_sc_next(Of CPD)(x)
                dbN1 = Sub(x, j) Internal._install_coupled_device_next_at(Of CPD)(x, j)

            ElseIf _coupled_side = CoupledSide.Before Then
                removeLPD = AddressOf _remove_last_lpd
                dba1 = Sub(x) Internal._install_coupled_incomer_sc_previous(Of CPD)(x)
                dbN1 = Sub(x, j) Internal._install_coupled_device_previous_at(Of CPD)(x, j)

            Else : Return
            End If

            Dim labelPro1 As LabelProperties
            ' The device at this end is removed first, and its position and label properties are
            ' read back, so a replacement takes the same slot and label settings.
            removeLPD(index, labelPro1)
            ' This installs when the node uses an incomer short-circuit device and incomer is
            ' True, or when a device type is passed in explicitly.
            If Not (Not node.useIncomerSC OrElse Not incomer) OrElse _device_type_in IsNot Nothing Then
                ' An explicit device type overrides the node's symbol, and _description_sc is used
                ' only together with it.
                Dim _sc1 As String = If(_device_type_in Is Nothing, node.DeviceInIncomerSC.SymbolName.Clone(), _device_type_in.Clone())
                Dim _desc As String = If(_device_type_in Is Nothing, node.IncomerDescriptionSC(False, False).Clone(), _description_sc.Clone())

                Dim scd1 As CPD = New IncomerCPD(_sc1, _desc)
                scd1._apply_properties_label_one(labelPro1)
                ' An index left at Nothing goes through the append delegate; otherwise the device
                ' is inserted at that position, which must fit in a UInteger.
                If index Is Nothing Then
                    dba1(scd1)
                Else
                    dbN1(scd1, CUInt(index))
                End If

            Else
                removeLPD(index, labelPro1)
            End If
            _have_placement()
        End Sub

        Protected Sub _handle_coupled_conductor(node As ElectricalOMCommon.db, _device_type_in As String,
                                                _description_sc As String, _coupled_side As CoupledSide) _
            Implements SwitchboardOM._handle_coupled_conductor
            _check_undo()
            Dim index As Object
            Dim dba1 As Action(Of Device)
            Dim dbN1 As Action(Of Device, UInteger)
            Dim removeLPD As _device_removal_delegate
            Dim _st As Primitives.SwitchboardOM
            Dim ss As Primitives.SwitchboardOM
            _st = _get_active_next()
            ss = _get_active_previous()
            If _coupled_side = CoupledSide.After Then
                removeLPD = AddressOf _remove_first_lpd
                ' With no node the install delegates stay unassigned, but they are only called
                ' inside the node IsNot Nothing branch below, so a null node only removes.
                If node IsNot Nothing Then
                    dba1 = Sub(x) Internal._install_coupled_conductor_next(Of Incomer)(x)
                    dbN1 = Sub(x, j) Internal._install_coupled_device_next_at(Of Incomer)(x, j)
                End If

            ElseIf _coupled_side = CoupledSide.Before Then
                removeLPD = AddressOf _remove_last_lpd
                If node IsNot Nothing Then
                    dba1 = Sub(x) Internal._install_coupled_conductor_previous(Of Incomer)(x)
                    dbN1 = Sub(x, j) Internal._install_coupled_device_previous_at(Of Incomer)(x, j)
                End If

            Else : Return
            End If
            Dim labelPro1 As LabelProperties
            ' A hidden conductor is treated like a missing node: the end device is removed and
            ' nothing is installed.
            If node IsNot Nothing AndAlso Not node.HideConductor Then

                removeLPD(index, labelPro1)


                Dim cbl, sc As String
                ' Symbolization is set before CableLabelForSchematic is read, so the label
                ' reflects it.
                Call ElectricalOMCommon.Electrical2OMeditionFunctions.setCableSymbolization(node, False, 0, 0, -1)
                cbl = node.CableLabelForSchematic
                sc = CType(node, ElectricalOMCommon.element).DeviceInSC.SymbolName
                Dim inc = Incomer.getFromElement(node)
                ' The orientation is set before the label is applied.
                inc.LabelOneOrientationReversed = True
                inc._apply_label_one(cbl, True)

                ' This reapplies the removed device's label properties, so the new incomer keeps
                ' that label's settings.
                inc._apply_properties_label_one(labelPro1)
                If index Is Nothing Then

                    dba1(inc)
                Else
                    dbN1(inc, CUInt(index))
                End If

            Else
                removeLPD(index, labelPro1)
            End If
            _have_placement()
        End Sub

        Protected Sub _handle_coupled_incomer_earth(node As ElectricalOMCommon.db, _device_type_in As String,
                                                    _description_sc As String, _coupled_side As CoupledSide,
                                                    incomer As Boolean) Implements SwitchboardOM._handle_coupled_earth
            _check_undo()
            Dim index As Object
            Dim dba1 As Action(Of Device)
            Dim dbN1 As Action(Of Device, UInteger)
            Dim removeLPD As _device_removal_delegate
            Dim _st As Primitives.SwitchboardOM
            Dim ss As Primitives.SwitchboardOM

            _st = _get_active_next()
            ss = _get_active_previous()
            If _coupled_side = CoupledSide.After Then
                removeLPD = AddressOf _remove_first_lpd
                ' This mirrors the short-circuit handler with RCD types, gated by useIncomerEarth
                ' instead of useIncomerSC.
                dba1 = Sub(x) Internal._install_coupled_incomer_rcd_next(Of RCD)(x)
                dbN1 = Sub(x, j) Internal._install_coupled_device_next_at(Of RCD)(x, j)

            ElseIf _coupled_side = CoupledSide.Before Then
                removeLPD = AddressOf _remove_last_lpd
                dba1 = Sub(x) Internal._install_coupled_incomer_rcd_previous(Of RCD)(x)
                dbN1 = Sub(x, j) Internal._install_coupled_device_previous_at(Of RCD)(x, j)
            Else : Return
            End If


            Dim labelPro1 As LabelProperties


            removeLPD(index, labelPro1)


            If Not (Not node.useIncomerEarth OrElse Not incomer) OrElse _device_type_in IsNot Nothing Then

                Dim _sc1 As String = If(_device_type_in Is Nothing, node.DeviceInIncomerRCD.SymbolName.Clone(), _device_type_in.Clone())
                Dim _desc As String = If(_device_type_in Is Nothing, node.IncomerDescriptionEARTH(False).Clone(), _description_sc.Clone())

                Dim rcd1 As RCD = New IncomerRCD(_sc1, _desc)
                rcd1._apply_properties_label_one(labelPro1)

                If index Is Nothing Then
                    dba1(rcd1)
                Else
                    dbN1(rcd1, CUInt(index))
                End If

            Else

                removeLPD(index, labelPro1)

            End If
            _have_placement()
        End Sub
#End Region


        Protected Sub _IncomerEarthHandler()

            _check_undo()


            Dim lyt As Primitives.LayoutOM
            Dim ss As Primitives.SwitchboardOM
            Dim _st As Primitives.SwitchboardOM
            ' The loop runs over the supplies but indexes _switchboards, so the length guard skips
            ' supplies with no matching board. And evaluates both operands; neither throws here.
            For i As Integer = 0 To _supplies.Length - 1 'add at beginning
                lyt = _supplies.ActualStore(i)

                If lyt IsNot Nothing And i < _switchboards.Length Then
                    If _switchboards.Item(i) IsNot Nothing Then


                        Source.IncomerEarthHandler(_switchboards.Item(i).TreeNode, i)
                        ' The external connection on feeder side Two is reset after each supply's
                        ' source handler runs.
                        _reset_external_connection(Internal, i, 0, FeederSide.Two)
                    End If

                End If
            Next
            _st = _get_active_next()
            ss = _get_active_previous()
            If TypeOf TreeNode Is ElectricalOMCommon.db Then
                ' A coupled device is handled only when the active supply is the next or previous
                ' board. If it is both, After wins.
                If ActiveSupply Is _st Then
                    _handle_coupled_incomer_earth(TreeNode, Nothing, Nothing, CoupledSide.After, True)

                ElseIf ActiveSupply Is ss Then
                    _handle_coupled_incomer_earth(TreeNode, Nothing, Nothing, CoupledSide.Before, True)
                End If
            End If
            ' The internal container is updated before this board.
            Internal.Update()
            Me.Update()
        End Sub

        Public Sub IncomerEarthHandler()
            _check_undo()
            _IncomerEarthHandler()
            ' The public entry replaces supplies after the handler runs, then asks for a full
            ' layout in automatic mode or only a conductor redraw in manual mode.
            _replace_supplies(True, False)

            If Not IsManualMode Then
                RaiseNeedLayout()
            Else
                RaiseDrawConductor()
            End If
        End Sub

        Protected Sub _install_incomer_isolator_under_supplies()
            Dim lyt As Primitives.LayoutOM
            For i As Integer = 0 To _supplies.Length - 1 'add at beginning
                lyt = _supplies.ActualStore(i)

                If lyt IsNot Nothing And i < _switchboards.Length Then
                    If _switchboards.Item(i) IsNot Nothing Then


                        Source.IncomerIsolatorHandler(_switchboards.Item(i).TreeNode, i)
                        _reset_external_connection(Internal, i, 0, FeederSide.Two)
                    End If

                End If
            Next

        End Sub

        Protected Sub _IncomerIsolatorHandler()

            _check_undo()


            _install_incomer_isolator_under_supplies()
            ' Or evaluates both lookups. Unlike the earth and short-circuit handlers, this passes
            ' no side.
            If ActiveSupply Is _get_active_next() Or ActiveSupply Is _get_active_previous() Then
                If TypeOf TreeNode Is ElectricalOMCommon.db Then
                    _handle_coupled_incomer_isolator(Nothing)
                End If
            End If
            Internal.Update()
            Me.Update()
        End Sub

        Protected Sub _incomer_isolator_handler_internal()

            _check_undo()

            _IncomerIsolatorHandler()
        End Sub

        Public Sub IncomerIsolatorHandler()


            _check_undo()


            _incomer_isolator_handler_internal()

            _replace_supplies(True, False)
            If Not IsManualMode Then
                RaiseNeedLayout()
            Else
                RaiseDrawConductor()
            End If
        End Sub

        Protected Sub _IncomerSCHandler()
            _check_undo()
            Dim lyt As Primitives.LayoutOM
            Dim ss As Primitives.SwitchboardOM
            Dim _st As Primitives.SwitchboardOM
            For i As Integer = 0 To _supplies.Length - 1 'add at beginning
                lyt = _supplies.ActualStore(i)

                If lyt IsNot Nothing And i < _switchboards.Length Then
                    If _switchboards.Item(i) IsNot Nothing Then


                        Source.IncomerSCHandler(_switchboards.Item(i).TreeNode, i)
                        _reset_external_connection(Internal, i, 0, FeederSide.Two)
                    End If

                End If
            Next
            'maybe couple
            _st = _get_active_next()
            ss = _get_active_previous()
            If TypeOf TreeNode Is ElectricalOMCommon.db Then
                If ActiveSupply Is _st Then
                    _handle_coupled_incomer_sc(TreeNode, Nothing, Nothing, CoupledSide.After, True)

                ElseIf ActiveSupply Is ss Then
                    _handle_coupled_incomer_sc(TreeNode, Nothing, Nothing, CoupledSide.Before, True)
                End If
            End If

            Internal.Update()
            Me.Update()
        End Sub

        Public Sub IncomerSCHandler()
            _check_undo()
            _IncomerSCHandler()

            _replace_supplies(True, False)
            If Not IsManualMode Then
                RaiseNeedLayout()
            Else
                RaiseDrawConductor()
            End If
        End Sub

        ''' <summary>
        ''' Unlike the other incomer handlers, this has no coupled-board step and does not replace
        ''' supplies or raise layout.
        ''' </summary>
        Protected Sub _IncomerConductorHandler()
            _check_undo()
            Dim lyt As Primitives.LayoutOM
            For i As Integer = 0 To _supplies.Length - 1 'add at beginning
                lyt = _supplies.ActualStore(i)

                If lyt IsNot Nothing And i < _switchboards.Length Then
                    If _switchboards.Item(i) IsNot Nothing Then


                        Source.IncomerConductorHandler(_switchboards.Item(i).TreeNode, i)
                        _reset_external_connection(Internal, i, 0, FeederSide.Two)
                    End If

                End If
            Next
            Internal.Update()
            Me.Update()
        End Sub
        Public Sub _incomer_conductor_handler()

            _check_undo()

            _IncomerConductorHandler()
        End Sub
        Public Overridable Shadows Sub InstallCPD(device As Device, index As Integer)
            _check_undo()
            ' The device is cloned, so the caller's instance is never placed on the board. CUInt
            ' throws OverflowException for a negative index under default overflow checking.
            MyBase.InstallCPD(device.Clone, CUInt(index), FeederSide.One, 0)
        End Sub

        Public Overridable Shadows Sub InstallRCD(device As Device, index As Integer)
            _check_undo()
            MyBase.InstallRCD(device.Clone, CUInt(index), FeederSide.One, 0)
        End Sub

        Public Overridable Shadows Sub InstallExternalDevice(device As Device, index As Integer)
            _check_undo()
            ' The clone keeps the caller's device out of the board, and the index is passed on
            ' unconverted.
            _InstallExternalDevice(device.Clone, index)
        End Sub

        Public Overridable Shadows Sub InstallDeviceAt(device As Device, index As Integer, lindex As UInt32)
            _check_undo()
            _InstallDeviceAt(device.Clone, index, lindex)
        End Sub


    End Class
End Namespace
