Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives.Owner
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.Actions
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups.Groups

Imports PelmeRa.Elements.Functions
Imports PelmeRa.Algo
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa.Repeater
Imports Wintellect.PowerCollections
Imports PelmeRa.MT._Transform
Imports PelmeRa.Policy

Namespace Layouts
    <Serializable()> Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM
        '########################## METHODS ######################## 

        ''' <summary>
        ''' handles the particular case of reorientation propagation to the right...
        ''' </summary>
        ''' <param name="M"></param>
        ''' <param name="items"></param>
        ''' <remarks></remarks>
        Public Sub _reorientation_right(ByVal M As Matrix, ByVal items As List(Of vdFigure))
            _reorientation(M, items)
            ' The Contains checks keep each figure in items once, even when boards and supplies
            ' share internals.
            If Not items.Contains(Internal) Then items.Add(Internal)
            For Each cc As CircuitOM In Supplies
                If TypeOf cc Is SingleSourceOM Then
                    If Not items.Contains(cc.Internal) Then items.Add(cc.Internal)
                End If
            Next
            ' Propagation continues one board further to the right with the plain _reorientation,
            ' not _reorientation_right.
            If Not _next_switchboard._val Is Nothing Then
                _get_active_next._reorientation(M, items)
            End If
        End Sub

        ''' <summary>
        ''' handles the particular case of reorientation propagation to the left...
        ''' </summary>
        ''' <param name="M"></param>
        ''' <param name="items"></param>
        ''' <remarks></remarks>
        Public Sub _reorientation_left(ByVal M As Matrix, ByVal items As List(Of vdFigure))
            _reorientation(M, items)
            If Not items.Contains(Internal) Then items.Add(Internal)
            For Each cc As CircuitOM In Supplies
                If TypeOf cc Is SingleSourceOM Then
                    If Not items.Contains(cc.Internal) Then items.Add(cc.Internal)
                End If
            Next
            ' Propagation continues one board further to the left with the plain _reorientation,
            ' not _reorientation_left.
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous._reorientation(M, items)
            End If
        End Sub
        Public Overrides Sub _reorientation(ByVal M As Matrix, ByRef items As System.Collections.Generic.List(Of vdFigure))
            MyBase._reorientation(M, items)
            Dim grp As GroupOM
            For ix As Integer = 0 To _supplies.Length - 1
                grp = _supplies(ix)
                If TypeOf grp Is SingleSourceOM Then
                    grp._transform_boxes(M)
                End If
            Next
            ' Only the central board fans out to both neighbours. A neighbour reached this way is
            ' not central, so its own _reorientation does not send the transform back.
            If _is_central Then
                If Not _next_switchboard._val Is Nothing Then _get_active_next()._reorientation_right(M, items)
                If Not _previous_switchboard._val Is Nothing Then _get_active_previous()._reorientation_left(M, items)
            End If
        End Sub
        Public Overrides Sub ReapplyReceiver()
        End Sub

        Public Sub _update_boxes(ByVal M As Matrix)
            _check_undo_groupboxes()
            Dim source As GroupOM
            For ix As Integer = 0 To _supplies.Length - 1
                source = TryCast(_supplies(ix), SingleSourceOM)
                If Not source Is Nothing Then source._transform_boxes(M)
            Next
        End Sub

        Public Overrides Sub _post_reorientation(M As MiviTro.Geometry.Matrix)
            MyBase._post_reorientation(M)
        End Sub

        Public Sub _recreate_db_labels_from_left(Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then
                _recreate_db_labels()
            End If
            If Not _previous_switchboard._val Is Nothing Then
                _get_active_previous()._recreate_db_labels_from_left()
            End If
        End Sub

        Public Sub _recreate_db_labels_from_right(Optional ByVal _inclusive As Boolean = True)
            If _inclusive Then
                _recreate_db_labels()
            End If
            If Not _next_switchboard._val Is Nothing Then
                _get_active_next()._recreate_db_labels_from_right()
            End If
        End Sub

        Public Overrides Sub ReorientateFigures(M As Matrix, reappply_receiver As Boolean)
            MyBase.ReorientateFigures(M, reappply_receiver)
            _recreate_db_labels()

            ' Own labels were just rebuilt, so _inclusive False skips them here. Neighbours
            ' further along use the default and rebuild their own.
            _recreate_db_labels_from_left(False)
            _recreate_db_labels_from_right(False)
        End Sub

        Protected Sub _box_with_final_circuits_left(ByVal _box As Box)
            _box.AddBox(Internal._BigBox)
            If Not _previous_switchboard._val Is Nothing Then _get_active_previous()._box_with_final_circuits_left(_box)
        End Sub
        Private Sub _box_with_final_circuits_left1(_box As Box) Implements SwitchBoardOM._box_with_final_circuits_left
            _box_with_final_circuits_left(_box)
        End Sub
        Protected Sub _box_with_final_circuits_right(ByVal _box As Box)
            _box.AddBox(Internal._BigBox)
            If Not _next_switchboard._val Is Nothing Then _get_active_next()._box_with_final_circuits_right(_box)
        End Sub

        Private Sub _box_with_final_circuits_right1(_box As Box) Implements SwitchBoardOM._box_with_final_circuits_right
            _box_with_final_circuits_right(_box)
        End Sub

        Protected Function _retrieve_box_with_final_circuits() As Box
            Dim res As Box = New Box()
            Dim non_group_part As Box = New Box
            ' In presentation mode only the boards' big boxes count. Otherwise each non-group
            ' circuit that is shown in its group's compacted mode also counts.
            If Not _presentation_mode Then
                For Each _circuit As CircuitOM In _obtain_atoms_extended()
                    If TypeOf _circuit Is GroupOM Then
                    Else
                        Dim circuit As CircuitOM = _circuit
                        If Not circuit._circuit_not_shown(circuit.Group.CompactedMode) Then
                            non_group_part.AddBox(_circuit.BoundingBox)
                        End If
                    End If
                Next
            End If
            ' Both chain walks start at this board, so its big box is added twice. Box union makes
            ' the repeat harmless.
            _box_with_final_circuits_right(res)
            _box_with_final_circuits_left(non_group_part)
            non_group_part.AddBox(res)
            Return non_group_part
        End Function

        ''' <summary>
        ''' A non-central board delegates to the central one, so every board in the chain reports
        ''' the same box.
        ''' </summary>
        Protected Overrides Function _box_with_final_circuits() As Box
            If _is_central Then
                Return _retrieve_box_with_final_circuits()
            Else
                Return _obtain_central_switchboard()._box_with_final_circuits()
            End If
        End Function

        Protected Sub _make_same_scale(ByVal _switchboard As LayoutOM)
            _check_undo()
            _switchboard.Internal._make_same_scale(Internal)
        End Sub

        Protected Sub _make_same_ecs(ByVal _switchboard As LayoutOM)
            _check_undo()
            _switchboard.Internal._make_same_transformation(Internal)
        End Sub

        Protected Sub _make_same_labels(ByVal _switchboard As CircuitOM)
            ' Declared As Object, so MinDescription is resolved by late binding at run time.
            Dim _db As Object = TreeNode
            Dim otherTv As Object = _switchboard.TreeNode
            _switchboard.Internal._mirror_labels(Internal)
            otherTv.MinDescription = _db.MinDescription
        End Sub

        Protected Overrides Sub _mirror_db(ByVal _switchboard As LayoutOM)
            _check_undo()
            ' TreeNode and _undo_active are saved before _mirror and restored after it. This board
            ' keeps its own tree node and undo state, and its source is reconnected with this
            ' board as its group.
            Dim node As TreeNode = TreeNode
            Dim cached = _undo_active
            _mirror(_switchboard)
            TreeNode = node
            _source._connect_handlers()
            _source.Group = Me
            MyBase._virtual_connect_handlers()
            _undo_active = cached
        End Sub

        Public Overrides Sub LayoutDependentReceiver(_r As Relative)
        End Sub

        Protected Overrides Sub Resize(ByVal u As UInteger, ByVal _container As Container(Of CircuitOM))
            _check_undo()
            ' Both switchboard lists are resized before the graphic and before Regrow.
            ListAllSwitchboards._resize(u)
            ListSwitchboards._resize(u)
            _resize_graphic(u)
            Regrow()
        End Sub

        Protected Overridable Sub _resize_side_two_internal(ByVal u As UInteger)
            Internal._resize(u, FeederSide.Two)
        End Sub
        ''' <summary>
        ''' Side two of this board and of every other board in _switchboards is resized to the
        ''' supply count. Me is skipped because it was already resized above.
        ''' </summary>
        Protected Overridable Sub _resize_side_two()
            If Not _supplies Is Nothing And Not _switchboards Is Nothing Then
                ' For example, 3 supplies resize side two to 3 on each board.
                Dim new_suppl_length As UInteger = _supplies.Length
                _resize_side_two_internal(new_suppl_length)
                For Each _switchboard As SourceToSupply(Of SourceType, ContainerType) In _switchboards
                    If Not _switchboard Is Me Then
                        _switchboard._resize_side_two_internal(new_suppl_length)
                    End If
                Next
            End If
        End Sub

        Protected Overrides Sub _resize_graphic_extended()
            MyBase._resize_graphic_extended()
            _resize_side_two()
        End Sub

        Property __disable_normal_disposal As Boolean

        Protected Sub _clear_from_supplies(ByVal _former_supplies As Bag(Of LayoutOM))
            Dim lay As LayoutOM
            Dim cpc As CircuitOM
            Dim tv As TreeView = _obtain_tree_view
            Dim supl As UInteger
            ' Empty supply slots are skipped. _supplies_indices runs parallel to _supplies and
            ' gives the slot this board occupies on each supply.
            For i As Integer = 0 To _supplies.Length - 1
                lay = _supplies(i)
                If Not lay Is Nothing Then
                    cpc = lay
                    _former_supplies.Add(cpc)
                    supl = _supplies_indices(i)
                    If Not __disable_normal_disposal Then _remove_to_supply_sbs(lay, supl)
                    ' Supply nodes are released even when normal disposal is disabled.
                    _remove_to_supply_nodes(lay)
                    If Not __disable_normal_disposal Then lay.RemoveAllDevices(lay._internal_index(supl), Phase, lay._side(supl))
                End If
            Next
        End Sub

        Protected Sub _clear_root_container_from_supplies()
            Dim lay As LayoutOM
            Dim rootcont As RootContainer = _obtain_root_container()
            Dim _local_supply As Integer = _active_supply_index._val
            For i As Integer = 0 To _supplies.Length - 1
                lay = _supplies(i)
                ' The active supply stays in the root container. Other supplies are removed only
                ' when the root container lists them.
                If Not lay Is Nothing And Not lay Is _active_supply._val Then

                    Dim ind = rootcont.List.IndexOf(lay)
                    If Not ind = -1 Then

                        rootcont._RemoveNoLayout(lay.Supply, True)
                    End If
                End If
            Next
        End Sub

        Protected Sub _dispose_of_layout_manager()
            Dim sp As ExtendableOM
            If Not _layout_manager._val Is Nothing Then
                sp = TryCast(_layout_manager._val, ExtendableOM)
                _remove_as_layout_manager(_layout_manager._val, True)
            End If
        End Sub

        Protected Sub _remove_all_references_next()
            Dim _rootcont As RootContainer = _obtain_root_container()
            ' A null or empty list leaves the root container unchanged.
            If Not _references_configurations_next Is Nothing AndAlso _
                _references_configurations_next.Count > 0 Then

                For Each item As SwitchesConfigurationItem In _references_configurations_next
                    _rootcont._remove_switches_item(item)
                Next
            End If
        End Sub

        Protected Sub _remove_all_references_previous()
            Dim _rootcont As RootContainer = _obtain_root_container()
            ' A null or empty list leaves the root container unchanged.
            If Not _references_configurations_previous Is Nothing AndAlso _
                _references_configurations_previous.Count > 0 Then

                For Each item As SwitchesConfigurationItem In _references_configurations_previous
                    _rootcont._remove_switches_item(item)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Removes all switches configurations together with their boxes from the layout e.g. TNS, TT, etc. 
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _remove_all_references()
            _check_undo()
            Dim _rootcont As RootContainer = _obtain_root_container()
            ' Null or empty configuration lists are skipped. The previous and next lists are
            ' removed after the per-configuration ones.
            For _config As Integer = 0 To _references_configurations.Length - 1
                Dim _array_item As List(Of SwitchesConfigurationItem) = _references_configurations(_config)
                If Not _array_item Is Nothing AndAlso _
                    _array_item.Count > 0 Then

                    For Each item As SwitchesConfigurationItem In _array_item
                        _rootcont._remove_switches_item(item)
                    Next
                End If
            Next
            _remove_all_references_previous()
            _remove_all_references_next()
        End Sub

        Protected Sub _treat_former_supplies(ByVal _former_supplies As Bag(Of LayoutOM))
            For Each lay As LayoutOM In _former_supplies
                ' Supplies already disposing and single-source supplies are left untouched. A
                ' dynamic supply shifts down. Others regrow only when compacted or when this board
                ' is acting as an extension.
                If Not lay.BegunDispose Then
                    If Not TypeOf lay Is SingleSourceOM Then
                        Dim dyn As DynamicOM = TryCast(lay, DynamicOM)
                        If Not dyn Is Nothing Then
                            dyn._shift_down()
                        Else
                            If lay.CompactedMode Or MyBase._acting_extension Then
                                lay.Regrow()
                            End If
                        End If
                    End If
                End If
            Next
        End Sub

        Public Overrides Sub _preconnection()
            _dispose_of_layout_manager()
            _active_supply._val = Nothing
            ' A negative active index is clamped to 0 before NoQ uses it.
            If _active_supply_index._val < 0 Then
                _active_supply_index._val = 0
            End If
            _supplies.NoQ(_active_supply_index._val)
        End Sub

        Public Overrides Property Orphaned As Boolean
            Get
                Return _orphaned
            End Get
            Set(ByVal value As Boolean)
                MyBase.Orphaned = value
            End Set
        End Property

        ''' <summary>
        ''' Teardown order matters. References and non-active supplies leave the root container
        ''' before the base disposal. Supplies are collected only after it, and former supplies are
        ''' reflowed only once this board is unlinked from its neighbours.
        ''' </summary>
        Public Overrides Sub Dispose()
            _check_undo()
            Dim _former_supplies As New Bag(Of LayoutOM)
            ' Set before any removal step, so the rest of teardown runs with this board already
            ' marked as disposing.
            _begun_dispose = True
            _remove_all_references()
            _clear_root_container_from_supplies()
            MyBase.Dispose()
            _clear_from_supplies(_former_supplies)
            ' With __disable_normal_disposal set, switchboard and device removal on the supplies,
            ' layout manager disposal and reflow of former supplies are skipped. Supply nodes are
            ' still released and neighbours still unlinked.
            If Not __disable_normal_disposal Then _remove_to_all_supply_sbs()
            _make_all_supply_nodes_unoccupied()
            If Not __disable_normal_disposal Then _dispose_of_layout_manager()
            _remove_from_left_and_right()
            If Not __disable_normal_disposal Then _treat_former_supplies(_former_supplies)
        End Sub

        Public Overrides Sub _install_protective_device_cpd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
            ' Does nothing unless the node uses a CPD. Without lindex the device goes to its
            ' default slot; with it, to the given external position.
            If node.useCPD Then

                _check_undo()
                Dim cpd As Device = _cpd_device_from_node(node)
                ' Label properties are applied only when the device has a first label.
                If Not cpd._label_one Is Nothing Then cpd._apply_properties_label_one(_label_properties)
                If lindex Is Nothing Then
                    InstallCPD(cpd, index)
                Else
                    InstallExternalDeviceAt(cpd, index, lindex)
                End If

            End If
        End Sub

        Public Overrides Sub _install_protective_device_rcd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
            ' Does nothing unless the node uses an RCD. Without lindex the device goes to its
            ' default slot; with it, to the given external position.
            If node.use_rcd Then

                _check_undo()
                Dim cpd As Device = _rcd_device_from_node(node)
                ' Label properties are applied only when the device has a first label.
                If Not cpd._label_one Is Nothing Then cpd._apply_properties_label_one(_label_properties)
                If lindex Is Nothing Then
                    InstallRCD(cpd, index)
                Else
                    InstallExternalDeviceAt(cpd, index, lindex)
                End If

            End If
        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            RemoveCPD(index, lindex, _label_properties)
        End Sub

        Protected Overrides Sub _remove_protective_device_rcd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _check_undo()
            RemoveRCD(index, lindex, _label_properties)
        End Sub

        Protected Sub _handle_coupled_incomer_isolator(Optional _incomer_description_isolator As String = Nothing)
            _check_undo()
            Dim elem As Object

            Dim _db As db = TreeNode
            Dim Install_coupled_incomer_isolator As Action(Of Device)
            Dim Install_coupled_device_at As Action(Of Device, UInteger)
            Dim _compute_labels_positions As _device_removal_delegate

            Dim next_sb As SwitchBoardOM = _get_active_next()
            Dim previous_sb As SwitchBoardOM = _get_active_previous()

            ' The isolator is coupled only when the active supply is the next or previous
            ' neighbour. Any other supply exits without installing anything.
            If Not _next_switchboard._val Is Nothing AndAlso ActiveSupply Is next_sb Then

                _compute_labels_positions = AddressOf ew
                Install_coupled_incomer_isolator =
                    Sub(cpd)
                        Internal._install_coupled_incomer_isolator_next(Of Isolator)(cpd)
                    End Sub
                Install_coupled_device_at =
                    Sub(cpd, index)
                        Internal._install_coupled_device_next_at(Of Isolator)(cpd, index)
                    End Sub

            ElseIf Not _previous_switchboard._val Is Nothing AndAlso ActiveSupply Is previous_sb Then

                _compute_labels_positions = AddressOf ez
                Install_coupled_incomer_isolator =
                  Sub(cpd)
                      Internal._install_coupled_incomer_isolator_previous(Of Isolator)(cpd)
                  End Sub
                Install_coupled_device_at =
                    Sub(cpd, index)
                        Internal._install_coupled_device_previous_at(Of Isolator)(cpd, index)
                    End Sub

            Else : Exit Sub
            End If

            Dim lb As LabelProperties
            _compute_labels_positions(elem, lb)
            ' An explicit description forces an isolator even when use_isolating_switch is off. It
            ' also replaces the tree node's IncomerDescriptionIsolator.
            If _db.use_isolating_switch Or Not _incomer_description_isolator Is Nothing Then

                Dim isol As Isolator = New IncomerIsolator(ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(VariousSymbols.ISOLATORCPD), If(Not _incomer_description_isolator Is Nothing, _incomer_description_isolator.Clone(), _db.IncomerDescriptionIsolator.Clone()))
                isol._apply_properties_label_one(lb)
                ' With no position in elem, the isolator goes to the default incomer slot.
                ' Otherwise elem is converted to an index for the coupled slot.
                If elem Is Nothing Then
                    Install_coupled_incomer_isolator(isol)
                Else
                    Dim el As UInteger = elem
                    Install_coupled_device_at(isol, el)
                End If
            Else
                _compute_labels_positions(elem, lb)
            End If
            _have_placement()
        End Sub

        Private Sub _handle_coupled_incomer_isolator1(_incomer_description_isolator As String) Implements SwitchBoardOM._handle_coupled_incomer_isolator
            _handle_coupled_incomer_isolator(_incomer_description_isolator)
        End Sub
    End Class
End Namespace
