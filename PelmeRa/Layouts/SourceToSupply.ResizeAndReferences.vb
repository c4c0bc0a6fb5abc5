' Keeps a source-to-supply board's layout in step with structural changes: mirroring from another
' board, resizing, removing its supplies and switch-configuration references, disposal, and
' swapping protective or coupled-incomer devices. Most mutating methods call _check_undo first.
' Dispose calls several helpers in a fixed order: references, then the root container, base
' disposal, supply bookkeeping, and then the former supplies. The coupled-incomer handlers remove
' the current device and install its replacement in the freed slot with the same label properties,
' so a swap does not move the device.
Imports SchematicsVDF.Constants
Imports SchematicsVDF.Constants.ConnectionNames
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Constants
Imports ElectricalOMCommon.Constants.PropertyTypes
Imports Wintellect.PowerCollections
Namespace Layouts
    ''' <summary>
    ''' A source to supply with extensions
    ''' </summary>
    Partial Public Class SourceToSupply(Of SourceType As {Class, PelmeRa.Primitives.FeederOM, New}, _
                                             ContainerType As {New, Groups.BasicContainer(Of PelmeRa.Primitives.CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements PelmeRa.Primitives.SwitchBoardOM
        ''' <summary>
        ''' Copies state from another layout while keeping this board's own tree node and undo flag.
        ''' Both are saved before _mirror and restored after it, whatever _mirror assigns. Event
        ''' handlers are reattached afterwards, and the source is re-parented to this board.
        ''' </summary>
        Protected Overrides Sub _mirror_db(ByVal _switchboard As Primitives.LayoutOM)
            _check_undo()
            Dim myTree As Tree.TreeNode = Me.TreeNode
            Dim myundoactive As Boolean = _undo_active
            Me._mirror(_switchboard)
            Me.TreeNode = myTree
            Me._source._connect_handlers()
            Me._source.Group = Me
            Me._virtual_connect_handlers()
            _undo_active = myundoactive
        End Sub
        ''' <summary>
        ''' Intentionally empty: this board takes no action on layout-dependent notifications.
        ''' </summary>
        Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative) Implements Primitives.CircuitOM.LayoutDependentReceiver
        End Sub
        ''' <summary>
        ''' Resizes both switchboard lists and the graphic to the same size u before Regrow, so the
        ''' layout is rebuilt from consistent sizes. The _container argument is not used here.
        ''' </summary>
        Protected Overrides Sub Resize(u As UInteger, _container As Groups.Container(Of Primitives.CircuitOM))
            _check_undo()
            ListAllSwitchboards._resize(u)
            ListSwitchboards._resize(u)
            _resize_graphic(u)
            Me.Regrow()
        End Sub
        Protected Overridable Sub _resize_side_two_internal(u As UInteger)
            Me.Internal._resize(u, VDFTypes.FeederSide.Two)
        End Sub

        ''' <summary>
        ''' Runs the base graphic resize first, then extends it to the second feeder side.
        ''' </summary>
        Protected Overrides Sub _resize_graphic_extended() Implements Primitives.LayoutOM._resize_graphic_extended
            MyBase._resize_graphic_extended()
            _resize_side_two()
        End Sub
        ''' <summary>
        ''' Detaches every non-empty supply slot except the active supply. When the tree allows
        ''' multiple sources, the slot is removed by index, and single-source supplies are also
        ''' forced out of their switchboard role. Otherwise only the supply's Supply object is
        ''' removed from the root container, and only if the item is found in the root list.
        ''' </summary>
        Protected Sub _clear_root_container_from_supplies()
            Dim item As Primitives.LayoutOM
            Dim rt As RootContainer = Me._obtain_root_container()
            Dim _startr As Integer = _active_supply_index._val
            For i As Integer = 0 To _Supplies.Length - 1
                item = _supplies(i)
                If item IsNot Nothing AndAlso Not item Is _active_supply._val Then
                    If rt.TreeView.AllowMultiTreeSources Then
                        Me._RemoveSupply(CType(i, UInteger))
                        If TypeOf item Is Primitives.SingleSourceOM Then
                            CType(item, Primitives.SingleSourceOM)._force_remove_as_switchboard()
                        End If
                    Else
                        ' IndexOf returns -1 when the item is absent. That case skips the removal
                        ' instead of trying to remove something that is not listed.
                        Dim p As Object = rt.List.IndexOf(item)
                        If Not p = -1 Then
                            rt._RemoveNoLayout(item.Supply, True)
                        End If
                    End If
                End If
            Next

        End Sub
        ''' <summary>
        ''' Unregisters each switch-configuration item recorded for the previous board from the root
        ''' container. A Nothing or empty list does nothing.
        ''' </summary>
        Protected Sub _remove_all_references_previous()
            Dim rt As RootContainer = Me._obtain_root_container
            If _references_configurations_previous IsNot Nothing AndAlso _references_configurations_previous.Count > 0 Then
                Dim r As SwitchesConfigurationItem
                For Each r In _References_configurations_previous
                    rt._remove_switches_item(r)
                Next
            End If
        End Sub
        ''' <summary>
        ''' Same as the previous-side cleanup, but for the next board's configuration items.
        ''' </summary>
        Protected Sub _remove_all_references_next()
            Dim rt As RootContainer = Me._obtain_root_container
            If _references_configurations_next IsNot Nothing AndAlso _references_configurations_next.Count > 0 Then
                Dim r As SwitchesConfigurationItem
                For Each r In _references_configurations_next
                    rt._remove_switches_item(r)
                Next
            End If

        End Sub
        ''' <summary>
        ''' Clears every per-slot configuration list from the root container. Null or empty slots
        ''' are skipped. The previous-side and next-side lists are cleared after that, so no
        ''' reference in any of the three collections stays registered.
        ''' </summary>
        Protected Sub _remove_all_references()
            _check_undo()
            Dim rt As RootContainer = Me._obtain_root_container
            For i As Integer = 0 To _references_configurations.Length - 1
                Dim rf As List(Of SwitchesConfigurationItem) = Me._references_configurations(i)
                If rf IsNot Nothing AndAlso rf.Count > 0 Then
                    Dim r As SwitchesConfigurationItem
                    For Each r In rf
                        rt._remove_switches_item(r)
                    Next
                End If
            Next
            _remove_all_references_previous()
            _remove_all_references_next()

        End Sub
        ''' <summary>
        ''' Updates supplies that were detached during Dispose. Supplies already being disposed are
        ''' skipped, and so are single-source supplies. Dynamic supplies shift down. Any other
        ''' supply regrows only if it is compacted or this board is acting as an extension.
        ''' </summary>
        Protected Sub _treat_former_supplies(_former_supplies As Bag(Of Primitives.LayoutOM))
            For Each i As Primitives.LayoutOM In _former_supplies
                If Not i.BegunDispose AndAlso Not TypeOf i Is Primitives.SingleSourceOM Then
                    Dim d As Primitives.DynamicOM = TryCast(i, Primitives.DynamicOM)
                    If d IsNot Nothing Then
                        d._shift_down()
                    Else
                        If i.CompactedMode OrElse Me._acting_extension Then i.Regrow()
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Prepares for a new connection: it drops the layout manager and clears the active supply.
        ''' A negative active index is clamped to 0 before its slot is cleared, so ClearSlot never
        ''' gets a negative index.
        ''' </summary>
        Public Overrides Sub _preconnection() Implements Primitives.GroupOM._preconnection
            Me._dispose_of_layout_manager()
            Me._active_supply._val = Nothing
            If _active_supply_index._val < 0 Then _active_supply_index._val = 0
            Me._supplies.ClearSlot(_active_supply_index._Val)
        End Sub

        ''' <summary>
        ''' Write-only switch. When it is True, Dispose skips removal from supply boards,
        ''' layout-manager disposal and the handling of former supplies.
        ''' </summary>
        Public WriteOnly Property _disable_normal_disposal As Boolean Implements Primitives.SwitchBoardOM._disable_normal_disposal
            Set(value As Boolean)
                __disable_normal_disposal = value
            End Set
        End Property
        ''' <summary>
        ''' Marks the board as disposing before anything else, then removes references and supplies
        ''' while the root container and base state still exist. The _former_supplies bag is filled
        ''' only after MyBase.Dispose, by _clear_from_supplies. It is consumed at the end, and only
        ''' when normal disposal is enabled.
        ''' </summary>
        Public Overrides Sub Dispose()
            _check_undo()
            Dim _former_supplies As New Bag(Of Primitives.LayoutOM)
            Me._begun_dispose = True
            Me._remove_all_references()
            Dim _r As RootContainer = Me._obtain_root_container
            Me._clear_root_container_from_supplies()
            MyBase.Dispose()
            Me._clear_from_supplies(_former_supplies)
            If Not __disable_normal_disposal Then _remove_to_all_supply_sbs()
            Me._make_all_supply_nodes_unoccupied()
            If Not __disable_normal_disposal Then Me._dispose_of_layout_manager
            Me._remove_from_left_and_right()
            If Not __disable_normal_disposal Then
                _treat_former_supplies(_former_supplies)
            End If
        End Sub
        ''' <summary>
        ''' Does nothing unless the node uses a CPD. The device is built from the node and stored on
        ''' the node as its temporary symbol. Label properties are applied only if the device has a
        ''' first label. With no lindex the device takes the default CPD position at index;
        ''' otherwise it is installed as an external device at lindex.
        ''' </summary>
        Public Overrides Sub _install_protective_device_cpd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing) Implements Primitives.LayoutOM._install_protective_device_cpd
            If node.useCPD = False Then Exit Sub
            _check_undo()
            Dim d As VDFTypes.Device = _cpd_device_from_node(node)
            node._tmp_device_symbol_for_propery = d
            If d._label_one IsNot Nothing Then d._apply_properties_label_one(_label_properties)
            If lindex Is Nothing Then
                Me.InstallCPD(d, index)
            Else Me.InstallExternalDeviceAt(d, index, lindex)
            End If

        End Sub
        ''' <summary>
        ''' Same flow as the CPD install, but gated by the node's RCD flag and installed through
        ''' InstallRCD when no lindex is given.
        ''' </summary>
        Public Overrides Sub _install_protective_device_rcd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing) Implements Primitives.LayoutOM._install_protective_device_rcd
            If node.use_rcd = False Then Exit Sub
            _check_undo()
            Dim d As VDFTypes.Device = _rcd_device_from_node(node)
            node._tmp_device_symbol_for_propery = d
            If d._label_one IsNot Nothing Then d._apply_properties_label_one(_label_properties)
            If lindex Is Nothing Then
                Me.InstallRCD(d, index)
            Else Me.InstallExternalDeviceAt(d, index, lindex)
            End If
        End Sub

        ''' <summary>
        ''' lindex and _label_properties are ByRef, so whatever RemoveCPD assigns to them reaches
        ''' the caller.
        ''' </summary>
        Protected Overrides Sub _remove_protective_device_cpd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            _check_undo()
            Me.RemoveCPD(index, lindex, _label_properties)
        End Sub

        ''' <summary>
        ''' Same as the CPD removal: ByRef parameters carry RemoveRCD's assigned values back to the
        ''' caller.
        ''' </summary>
        Protected Overrides Sub _remove_protective_device_rcd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            _check_undo()
            Me.RemoveRCD(index, lindex, _label_properties)
        End Sub
        ''' <summary>
        ''' Chooses the coupled side by which neighbour is the active supply, checking the next
        ''' board before the previous one. If neither neighbour exists or is active, the method
        ''' exits before removing anything and without calling _have_placement.
        ''' </summary>
        Protected Sub _handle_coupled_incomer_isolator(Optional _incomer_description_isolator As String = Nothing) Implements Primitives.SwitchBoardOM._handle_coupled_incomer_isolator
            _check_undo()
            Dim board_node As DistributionBoard = Me.TreeNode
            Dim rmdelegate As _device_removal_delegate
            Dim coupled_next As Primitives.SwitchBoardOM = Me._get_active_next
            Dim coupled_previous As Primitives.SwitchBoardOM = Me._get_active_previous
            Dim install_default As Action(Of VDFTypes.Device)
            Dim install_at As Action(Of VDFTypes.Device, UInteger)
            If _next_switchboard._Val IsNot Nothing AndAlso Me.ActiveSupply Is coupled_next Then
                rmdelegate = AddressOf RemoveNextIsolatorIncomer
                install_default = Sub(d) Me.Internal._install_coupled_incomer_isolator_next(Of VDFTypes.Isolator)(d)
                install_at = Sub(d, p) Me.Internal._install_coupled_device_next_at(Of VDFTypes.Isolator)(d, p)
            ElseIf _previous_switchboard._Val IsNot Nothing AndAlso Me.ActiveSupply Is coupled_previous Then
                rmdelegate = AddressOf RemovePreviousIsolatorIncomer
                install_default = Sub(d) Me.Internal._install_coupled_incomer_isolator_previous(Of VDFTypes.Isolator)(d)
                install_at = Sub(d, p) Me.Internal._install_coupled_device_previous_at(Of VDFTypes.Isolator)(d, p)
            Else
                Exit Sub
            End If
            Dim removed_slot As Object
            Dim _lp As VDFTypes.LabelProperties
            ' The existing device is removed first, which fills removed_slot and _lp with its position and
            ' label properties. The replacement then lands in the same place with the same labels.
            rmdelegate(removed_slot, _lp)
            ' An explicit description forces placement even when the board's isolating-switch flag
            ' is off. The Else branch calls the removal delegate again with the same removed_slot and _lp.
            If board_node.use_isolating_switch OrElse Not _incomer_description_isolator Is Nothing Then
                ' The default isolator symbol name is looked up from a fixed code. It is used
                ' whenever this method builds an isolator.
                Dim ds As String = DefaultSymbols.GetDefaultSymbolName(CStr(100000011))
                Dim _description As String
                If _incomer_description_isolator IsNot Nothing Then
                    ' An explicit description takes priority over the board's configured isolator
                    ' description.
                    _description = _incomer_description_isolator.Clone()
                Else _description = board_node.IncomerDescriptionIsolator().Clone()
                End If

                Dim d As VDFTypes.Isolator = New VDFTypes.IncomerIsolator(ds, _description)
                ' The new device is stored on the board node as its temporary symbol before labels
                ' are applied, as in the protective-device installs.
                CType(board_node, ElectricalOMCommon.element)._tmp_device_symbol_for_propery = d
                d._apply_properties_label_one(_lp)
                ' Nothing means the removal reported no previous position, so the side's default
                ' install is used. Otherwise the slot is converted to UInteger and the isolator
                ' goes back to that position.
                If removed_slot Is Nothing Then
                    install_default(d)
                Else Dim ip As UInteger = removed_slot : install_at(d, ip)
                End If
            Else rmdelegate(removed_slot, _lp)
            End If
            ' Placement is refreshed after either outcome, install or removal only.
            Me._have_placement()
        End Sub
        ''' <summary>
        ''' Unlike the isolator handler, the side comes from _coupled_side. After uses the next-side
        ''' removal and install routines, Before uses the previous-side ones, and any other value
        ''' exits before any removal.
        ''' </summary>
        Protected Sub _handle_coupled_incomer_sc(node As DistributionBoard, _device_type_in As String, _description_sc As String, _coupled_side As CoupledSide, incomer As Boolean) Implements Primitives.SwitchBoardOM._handle_coupled_sc
            _check_undo()
            Dim coupled_next As Primitives.SwitchBoardOM = Me._get_active_next
            Dim coupled_previous As Primitives.SwitchBoardOM = Me._get_active_previous
            Dim rmdelegate As _device_removal_delegate
            Dim install_default As Action(Of VDFTypes.Device)
            Dim install_at As Action(Of VDFTypes.Device, UInteger)
            If _coupled_side = CoupledSide.After Then
                rmdelegate = AddressOf RemoveNextCpdIncomer
                install_default = Sub(d) Me.Internal._install_coupled_incomer_sc_next(Of VDFTypes.CPD)(d)
                install_at = Sub(d, p) Me.Internal._install_coupled_device_next_at(Of VDFTypes.CPD)(d, p)
            ElseIf _coupled_side = CoupledSide.Before Then
                rmdelegate = AddressOf RemoveCoupledIncomerScPrevious
                install_default = Sub(d) Me.Internal._install_coupled_incomer_sc_previous(Of VDFTypes.CPD)(d)
                install_at = Sub(d, p) Me.Internal._install_coupled_device_previous_at(Of VDFTypes.CPD)(d, p)
            Else
                Exit Sub
            End If
            Dim removed_slot As Object
            Dim _lp As VDFTypes.LabelProperties
            ' The existing short-circuit incomer on the chosen side is removed first. Its position
            ' and labels are captured for the replacement.
            rmdelegate(removed_slot, _lp)

            ' AndAlso binds tighter than OrElse. A device is installed when the node uses an SC
            ' incomer and incomer is True, or whenever _device_type_in is given. For example, with
            ' useIncomerSC False and a non-Nothing type, a device is still installed.
            If node.useIncomerSC AndAlso Not incomer = False OrElse Not _device_type_in Is Nothing Then
                Dim ds As String
                Dim _description As String
                ' With an explicit device type, both the symbol and the description come from the
                ' parameters. Otherwise both come from the node's SC incomer settings.
                If _device_type_in IsNot Nothing Then
                    ds = _device_type_in.Clone
                    _description = _description_sc.Clone
                Else
                    ds = node.DeviceInIncomerSC.SymbolName.Clone()
                    _description = node.IncomerDescriptionSC.Clone()
                End If
                Dim d As VDFTypes.CPD = New VDFTypes.IncomerCPD(ds, _description)
                CType(node, ElectricalOMCommon.element)._tmp_device_symbol_for_propery = d
                d._apply_properties_label_one(_lp)

                ' Same slot rule as the isolator: reuse the removed position when there is one, or
                ' fall back to the side's default install.
                If removed_slot Is Nothing Then
                    install_default(d)
                Else Dim ip As UInteger = removed_slot : install_at(d, ip)
                End If
            Else rmdelegate(removed_slot, _lp)
            End If
            ' Placement is refreshed whether a device was reinstalled or only removed.
            Me._have_placement()
        End Sub

    End Class
End Namespace
