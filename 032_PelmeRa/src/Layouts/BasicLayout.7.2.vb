Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon

Namespace Layouts

    ''' <summary>
    ''' the layout capability
    ''' </summary>
    <Serializable> Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region "Layer issues"

        ''' <summary>
        ''' insert the feeder in the page
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub _PageExistingLayerInternal(circuit As CircuitOM, index As UInteger, layer As vdLayer) _
        Implements LayoutOM._PageExistingLayerInternal
            ' The root is fetched before collapsing, and the layer is set before the coordinates
            ' are placed below. The root then registers the circuit as a group below it, not on
            ' the visible top layer.
            Dim _root As RootContainer = _obtain_root_container()
            'the addition will happen in the collapsed area of the page not in the layer visible at highest level
            'so we treat the circuit differently
            CollapseContainer(index)

            circuit.Layer(True) = layer
            'the feeder is within the page but it is NOT under the current layer
            CType(circuit, GroupOM)._add_group_coord_below()
            _root._add_group_below(CType(circuit, LayoutOM))
        End Sub

        ''' <summary>
        ''' perform a page operation
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <remarks></remarks>
        Public Overridable Sub Page(circuit As CircuitOM, idx As UInteger, Optional force_layer As vdLayer = Nothing) _
            Implements LayoutOM.Page
            'collapse the container
            CollapseContainer(idx)
            Dim _root As RootContainer = _obtain_root_container()
            ' Without a forced layer the root creates a new layer for the circuit. With one, the
            ' circuit joins that existing layer.
            If force_layer Is Nothing Then
                _root._create_layer(circuit, True)
            Else
                _root._add_to_layer(circuit, force_layer)
            End If
            ' The post-page step and the modification pass run only after the circuit has been
            ' placed on its layer.
            CType(circuit, GroupOM)._page_post_op()
            AfterModification()
        End Sub

        ''' <summary>
        ''' The order matters. The container is expanded, and the layer is transferred only if no
        ''' other circuit still uses it. The circuit's layer is then removed and this layout's layer
        ''' made active. Only after that are the coordinates put back on the page.
        ''' </summary>
        Public Overridable Sub Restore(circuit As CircuitOM, idx As UInteger) _
        Implements LayoutOM.Restore
            Dim _root As RootContainer = _obtain_root_container()
            'need to expand the container
            ExpandContainer(idx)
            'transfer the layer when the current layer is not the top layer
            If Not _root._other_circuits_remaining(circuit) Then _
                _root._transfer_layer(circuit)
            _root._remove_layer(circuit)
            _root._make_active_layer(Layer(False))

            CType(circuit, GroupOM)._add_coords_to_page()
            ' Untethered circuits keep their manual placement. Only tethered ones return to
            ' automatic mode and get padding and a layout rerun.
            If Not CType(circuit, LayoutOM).Untethered Then
                circuit.IsManualMode = False
                circuit.ReapplyReceiver()
                _padding_adjustment_handler()
                _RunLayout(True)
                RaiseNeedLayout()
            End If
        End Sub

        ''' <summary>
        ''' restore everything
        ''' </summary>
        ''' <remarks>need to make sure that we still keep the structure of the root
        ''' </remarks>
        Public Overridable Sub _restore_all() _
        Implements LayoutOM._restore_all
            ' Entries that are empty, or that arrive while Internal is Nothing, are skipped. Only
            ' positions whose external devices are restored get expanded and relabelled.
            For Each _info As PositionInformation In _position_information(False)
                'determine the managed feeders 
                'make sure that _info is actually a valid information
                If Internal IsNot Nothing AndAlso _info IsNot Nothing AndAlso Internal._restore_external_devices(_internal_index(_info._index), _side(_info._index)) Then
                    'need to expand the container
                    ExpandContainer(_info._index)
                    If _info._circuit IsNot Nothing Then
                        'recreate consumption label when associated with devices
                        _info._circuit._recreate_db_labels()
                        _info._circuit.ReapplyReceiver()
                    End If
                End If
            Next
        End Sub

#End Region

        ''' <summary>
        ''' set the padding issues
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub _reorientation_before_layout_operation()

        End Sub

        ''' <summary>
        ''' Reorientate the schematic
        ''' </summary>
        ''' <param name="_matrix"></param>
        ''' <param name="_upstream">ignored for conductor</param>
        ''' <remarks></remarks>
        Public Overridable Sub Reorientate(_matrix As Matrix, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True) _
        Implements LayoutOM.Reorientate
            'particular case of a conductor
            Try
                ' The flag is cleared in Finally, so it is reset on every path, including when an
                ' exception is caught.
                _undergoing_reorientation = True
                Dim _root As RootContainer = _obtain_root_container()
                Dim _doc As vdDocument = Document
                ' Cloned so the saved value keeps the origin from before the reorientation. An
                ' untethered layout uses it to put the origin back.
                Dim _old_origin As gPoint = CType(Origin(False).Clone(), gPoint)
                'particular case when we are orientation a conductor -it's the only group that can be reoriented
                'that is not under a singlesource
                If TryCast(Me, SwitchBoardOM) Is Nothing And TypeOf Group Is SingleSourceOM And _upstream Then
                    Group.ReorientateFigures(_matrix, _reapply_receiver)
                Else
                    ReorientateFigures(_matrix, _reapply_receiver)
                    If _reapply_receiver Then
                        ReapplyReceiver()
                        _recreate_db_labels()
                    End If
                    IsManualMode = False
                    _reorientation_before_layout_operation()
                    If _layout Then
                        If Not Untethered Then
                            RaiseNeedLayout()
                            If TypeOf Me Is SwitchBoardOM Then _
                            RaiseDrawConductorAbove(False)
                        Else
                            ' An untethered layout is not re-laid out. Its origin is put back and
                            ' the shift is applied as a displacement instead. For example, an old
                            ' origin of (10,5) and a new origin of (12,8) give diff (-2,-3).
                            Dim diff As gPoint = _old_origin - Origin(False)
                            Origin(False) = _old_origin
                            Displacement(False) = diff
                        End If
                    End If
                End If
            Catch ex As System.Exception
            Finally
                _undergoing_reorientation = False
            End Try
        End Sub

        ''' <summary>
        ''' reorientate the layout
        ''' </summary>
        ''' <param name="modification_kind"></param>
        ''' <param name="_layout"></param>
        ''' <param name="_reapply_receiver"></param>
        ''' <remarks></remarks>
        Public Overridable Sub Reorientate(modification_kind As LayoutModificationKind, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True) _
            Implements LayoutOM.Reorientate
            ' The matrix is derived from the current Orientation combined with the requested
            ' modification kind. The receiver is always reapplied through this overload.
            Reorientate(Algo._matrix_from_modification_kind(Orientation, modification_kind), _upstream, _layout, True)
        End Sub


        ''' <summary>
        ''' handle the change of index post operation
        ''' in general you invert the padding
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _handle_change_of_index_post_op() _
            Implements LayoutOM._handle_change_of_index_post_op
            'invert the padding conductor
            _reset_conductor_padding_with_reorientation_alt()
        End Sub

        ''' <summary>
        ''' call the handle change of index post operation for all the downstream conductors
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _call_downstream_change_of_index_post_op() _
        Implements LayoutOM._call_downstream_change_of_index_post_op
            ' For a switchboard the post operation runs on the central switchboard of its active
            ' switchboard, not on the entry itself.
            For Each _info As PositionInformation In _position_information(False)
                If _info._circuit IsNot Nothing Then
                    Dim _feeder As LayoutOM = TryCast(_info._circuit, LayoutOM)
                    If _feeder IsNot Nothing Then
                        Dim _switchboard As SwitchBoardOM = TryCast(_feeder, SwitchBoardOM)
                        If _switchboard IsNot Nothing Then _
                        _feeder = _switchboard.ActiveSwitchboard()._obtain_central_switchboard()
                        _feeder._handle_change_of_index_post_op()
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' handle the change of index 
        ''' update the inernal value of the layout 
        ''' invert the padding conductor
        ''' reorientate if require to reorientate
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub _handle_change_of_index(_supply As LayoutOM, _f As Func(Of UInteger, UInteger)) _
        Implements LayoutOM._handle_change_of_index
            'still check the undo
            _check_undo()
            'need to change the key / actually for each item of the list if we are indicating the same supply
            'change the index
            For Each _item As KeyValuePair(Of PaddingKey, gPoint) In _conductor_padding
                ' Keys are changed in place while the table is walked. Only the key objects
                ' change, not the collection itself, so the loop is not disturbed. The table is
                ' then rebuilt so each entry sits under its new index. _f maps every old index of
                ' this supply to its new one; for example, a shift-by-one function turns indices 2
                ' and 3 into 3 and 4.
                If _item.Key._supply Is _supply Then _item.Key._index = _f(_item.Key._index)
            Next
            'need to apply the hashtable here
            _recreate_conductor_padding()
            ' The post operation resets the conductor padding with reorientation after the keys
            ' are rebuilt.
            _handle_change_of_index_post_op()
        End Sub


        ''' <summary>
        ''' handle the change of index
        ''' by default this does nothing/call the change of index when associated with a supply
        ''' </summary>
        ''' <param name="_supply">supply that is changing index</param>
        ''' <param name="_old_index">old index of the supply</param>
        ''' <param name="_new_index">new index of the supply</param>
        ''' <remarks></remarks>
        Public Overridable Sub _handle_change_of_index(_supply As LayoutOM, _old_index As UInteger, _new_index As UInteger) _
        Implements LayoutOM._handle_change_of_index
            'still check the undo
            _check_undo()
            'need to change the key / actually for each item of the list if we are indicating the same supply
            For Each _item As KeyValuePair(Of PaddingKey, gPoint) In _conductor_padding
                ' Only keys that match both this supply and the old index are moved. Other
                ' supplies, and other indices of the same supply, keep their padding.
                If _item.Key._supply Is _supply And _item.Key._index = _old_index Then
                    _item.Key._index = _new_index
                End If
            Next
            'need to apply the hashtable here
            _recreate_conductor_padding()
            _handle_change_of_index_post_op()
        End Sub

        ''' <summary>
        ''' find the number of switches going from the switch board on
        ''' </summary>
        ''' <param name="_sb"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function _number_of_switches_from_sb(_sb As SwitchBoardOM) As UInteger
            ' Only supplies that are not single sources count as switches. A single switch counts
            ' only when the switchboard is coupled before or after. For example, two switches give
            ' 2, while one uncoupled switch gives 0.
            Dim _source_list As CircuitOM() = _sb.Supplies.Store
            Dim _number_of_switches As Integer = _source_list.
                Where(Function(_circuit As CircuitOM) TryCast(_circuit, SingleSourceOM) Is Nothing).Count()
            'return result
            If _number_of_switches > 1 Or _sb._coupled_previously Or _sb._coupled_after Then _
                Return CType(_number_of_switches, UInteger)
            Return 0
        End Function

        Protected Overridable Function _find_number_of_switches_internal(Optional _side As FeederSide = FeederSide.One)
            Dim _number_of_switches As Integer = 0
            ' Nothing is typed as a list of triplets so that the matching overload of
            ' _obtain_managed_dbs is chosen.
            Dim _switch_list As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(CType(Nothing, List(Of Algo.Triplet)), _side, True)
            _switches_from_list(_switch_list, _number_of_switches)
            Return _number_of_switches
        End Function

        ''' <summary>
        ''' Items that are not switchboards are ignored. The count is added to the value passed by
        ''' reference, not reset.
        ''' </summary>
        Protected Sub _switches_from_list(_list As IEnumerable, ByRef _number_of_switches As Integer)
            For Each _item As Object In _list
                Dim _sb As SwitchBoardOM = TryCast(_item, SwitchBoardOM)
                If _sb IsNot Nothing Then _
                _number_of_switches += _number_of_switches_from_sb(_sb)
            Next
        End Sub


        ''' <summary>
        ''' find the number of switches for the group
        ''' </summary>
        ''' <param name="_side">layout for a particular side</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overridable Function _find_number_of_switches(Optional _side As FeederSide = FeederSide.One) As UInteger
            'get the managed dbs
            Return CType(_find_number_of_switches_internal(_side), UInteger)
        End Function


        Protected Function _total_number_of_modules_internal(_container As BasicContainer(Of CircuitOM), _second_container As BasicContainer(Of CircuitOM)) As UInteger
            Return _total_number_of_modules_alt_internal(_container, _second_container)
        End Function

        ''' <summary>
        ''' determine based on the _circuit the condition for modules
        ''' can be overriden by the application
        ''' </summary>
        ''' <param name="_circuit"></param>
        ''' <returns></returns>
        ''' <remarks>by default we have no condition</remarks>
        Protected Overridable Function _condition_for_modules(_circuit As CircuitOM) As Boolean
            Return True
        End Function

        ''' <summary>
        ''' find the total number of modules
        ''' </summary>
        ''' <param name="_container"></param>
        ''' <param name="_second_container"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _total_number_of_modules_alt_internal(_container As BasicContainer(Of CircuitOM), _second_container As BasicContainer(Of CircuitOM)) As UInteger
            'iterate and count the modules
            Dim _total_number_of_modules As UInteger = 0UI
            ' An empty slot in the first container is filled from the same index of the second
            ' container. If both slots are empty, the TypeOf test fails and the slot adds nothing.
            ' Only groups contribute: a plain group adds 1, and an extension adds its side-one
            ' module count. For example, a group, an extension with 3 modules and a non-group give
            ' 4.
            For _i As Integer = 0 To CInt(_container.Length) - 1
                Dim _feeder As CircuitOM = _container(CType(_i, UInteger))
                'the feeder might be in the second container
                If _feeder Is Nothing Then _feeder = _second_container(CType(_i, UInteger))
                If TypeOf _feeder Is GroupOM Then
                    'if we have a non extended group the contribution is one
                    'the current feeder extension might not be fully loaded when creating a switch board
                    If Not Helper._is_extension(_feeder) Then
                        _total_number_of_modules += 1UI
                    Else
                        'get the db array only for the module section
                        _total_number_of_modules += CType(_feeder, LayoutOM).TotalNumberOfModules(FeederSide.One)
                    End If
                End If
            Next
            Return _total_number_of_modules
        End Function


        ''' <summary>
        ''' get the number of modules 
        ''' </summary>
        ''' <param name="_side"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Overridable Function _retrieve_number_of_modules(Optional _side As FeederSide = FeederSide.One) As UInteger
            'find the number of modules for that associated side
            Return CType(_obtain_all_dbs_for_supply_side_padding(_side).Count, UInteger)
        End Function

        ''' <summary>
        ''' The interface call is forwarded to the overridable method, so subclass overrides take
        ''' effect through LayoutOM too.
        ''' </summary>
        Private Function _retrieve_number_of_modules_internal(_side As FeederSide) As UInteger Implements LayoutOM._retrieve_number_of_modules
            Return Me._retrieve_number_of_modules(_side)
        End Function

        ''' <summary>
        ''' set the padding internal
        ''' </summary>
        ''' <param name="_number_of_modules"></param>
        ''' <param name="_number_of_switches"></param>
        ''' <remarks></remarks>
        Protected Sub _set_padding_internal(_number_of_modules As UInteger, _number_of_switches As UInteger, _lower_modules As Integer)
            ' pX and pY always get the same value. pX = 1 + minPadding +
            ' modulesAdjustment*(modules + lower modules) + switchesAdjustment*switches. For
            ' example, 3 modules, 1 lower module and 2 switches give 1 + minPadding +
            ' 4*modulesAdjustment + 2*switchesAdjustment.
            _check_undo()
            'adjust the different part of the paddings
            modules_pX = Algo.modulesAdjustment * CDbl(_number_of_modules)
            modules_pY = Algo.modulesAdjustment * CDbl(_number_of_modules)

            lowerModules_pX = Algo.modulesAdjustment * CDbl(_lower_modules)
            lowerModules_pY = Algo.modulesAdjustment * CDbl(_lower_modules)

            switchboards_pX = Algo.switchesAdjustment * CDbl(_number_of_switches)
            switchboards_pY = Algo.switchesAdjustment * CDbl(_number_of_switches)

            pX = 1.0 + Algo.minPadding + modules_pX + lowerModules_pX + switchboards_pX
            pY = 1.0 + Algo.minPadding + modules_pY + lowerModules_pY + switchboards_pY
        End Sub

        ''' <summary>
        ''' handler to set the padding
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub _padding_adjustment_handler() _
            Implements LayoutOM._padding_adjustment_handler
            'check the undo mode
            _check_undo()
            ' Modules and switches are both counted on the default side One.
            _set_padding_internal(_retrieve_number_of_modules(), _find_number_of_switches(), _obtain_lower_modules())
        End Sub

        'handle post operation by default we adjust the placement
        Protected Overrides Sub _post_add_remove_switchboard_op()
            ' The base operation runs first so the padding counts include the switchboard just
            ' added or removed.
            MyBase._post_add_remove_switchboard_op()
            _padding_adjustment_handler() 'handle the padding
        End Sub

        ''' <summary>
        ''' determine if we run a layout on feeder removal
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function _determine_run_layout_after_removal(_where As CircuitOM) As Boolean
            'so far only the group is running the layout
            If TypeOf _where Is GroupOM Then Return True 'return true for the group, if we have a modification
            Return False
        End Function

        ''' <summary>
        ''' add the object to the list
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <returns></returns>
        ''' <remarks>do not call the layout 
        ''' </remarks>
        Public Overrides Function _Add(_where As CircuitOM) As UInteger
            _check_undo()
            MyBase._Add(_where)
            ' While copying, terminal association and internal preparations are skipped.
            If Not Copying Then
                Dim _index As UInteger
                _where.Terminal(Nothing, _index)
                _where.Internal._preparations()
            End If
            'preform TRANSIENT action
            _SendForInitialLayout(_where)
            Return Nothing
        End Function

        ''' <summary>
        ''' Add the object to the list at the associated
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <param name="idx"></param>
        ''' <remarks>do not call the layout</remarks>
        Public Overrides Sub _Add(_where As CircuitOM, idx As UInteger)
            _check_undo()
            MyBase._Add(_where, idx)
            If Not Copying Then
                'need to compute the association
                Dim _index As UInteger
                _where.Terminal(Nothing, _index)
                _where.Internal._preparations()
            End If
            _SendForInitialLayout(_where, idx)
        End Sub

        ''' <summary>
        ''' determine if the condition for regrow on enter is met
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <returns></returns>
        ''' <remarks>by default no condition
        ''' if this is the case just adjust the padding
        ''' </remarks>
        Protected Function _condition_for_regrow_on_removal(_where As CircuitOM)
            ' Regrow is chosen in three cases. The first is compacted mode when the circuit is a
            ' group or forced to display. The second is any circuit hidden for normal mode. The
            ' third is non-compacted mode for a non-group whose element type is set to three phase
            ' plus. Otherwise the caller runs a layout or only adjusts.
            Return ((CompactedMode And ((TypeOf _where Is GroupOM) Or _where._forced_display)) OrElse _where._hidden_for_normal_mode) OrElse _
                ((Not CompactedMode) AndAlso (Not TypeOf _where Is GroupOM) AndAlso
                CType(_where.TreeNode, element).TypeElement IsNot Nothing AndAlso
                CType(_where.TreeNode, element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhasePlus _
                )
        End Function

        Public Overrides Sub _Remove(_where As CircuitOM, Optional dispose As Boolean = True)
            _check_undo()
            ' The position is taken before the base removal, because the circuit can no longer be
            ' located once it is gone. The side is then looked up from that old position.
            Dim _index As Integer = _index_of(_where)
            MyBase._Remove(_where, dispose)
            Dim _side As FeederSide = Me._side(CType(_index, UInteger))
            If _condition_for_regrow_on_removal(_where) Then
                Me.Regrow()
            Else
                If _determine_run_layout_after_removal(_where) Then
                    _RunLayout(_side, True)
                Else
                    Me.HandleAdjustment(_side)
                End If
            End If
        End Sub

        ''' <summary>
        ''' remove the object from the list and run layout
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <param name="idx"></param>
        ''' <param name="dispose"></param>
        ''' <remarks></remarks>
        Public Overrides Sub _Remove(_where As CircuitOM, idx As UInteger, Optional dispose As Boolean = True)
            _check_undo()
            MyBase._Remove(_where, idx, dispose)
            ' A removed switchboard re-evaluates its sections only when a root exists. It is
            ' skipped while the root is changing the active supply, unless an orphan switchboard
            ' action is under way.
            If TypeOf _where Is SwitchBoardOM Then
                Dim _root As RootContainer = _obtain_root_container()
                If _root IsNot Nothing AndAlso (Not _root._changing_active_supply OrElse _
                   _root.UnderOrphanSwitchboardAction) Then
                    CType(_where, SwitchBoardOM)._condition_for_sections()
                End If
            End If
            Dim _side As FeederSide = Me._side(idx)
            If _condition_for_regrow_on_removal(_where) Then
                Me.Regrow()
            Else
                If _determine_run_layout_after_removal(_where) Then
                    _RunLayout(_side, True)
                Else
                    Me.HandleAdjustment(_side)
                End If
            End If
        End Sub


        ''' <summary>
        ''' paste an object at the end of the list and run layout
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub _Paste(_where As CircuitOM)
            _check_undo()
            MyBase._Paste(_where)
            _SendForInitialLayout(_where)
        End Sub

        ''' <summary>
        ''' paste an item in the list and run layout for parent where index is known
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <param name="idx"></param>
        ''' <remarks></remarks>
        Public Overrides Sub _Paste(_where As CircuitOM, idx As UInteger)
            _check_undo()
            MyBase._Paste(_where, idx)
            _SendForInitialLayout(_where, idx)
        End Sub

        ''' <summary>
        ''' cut operation when index is not known
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <remarks></remarks>
        Public Overrides Sub _Cut(_where As CircuitOM)
            _check_undo()
            Dim _pos As Integer = _index_of(_where)
            ' The side is resolved before the cut, while the position still refers to this
            ' circuit.
            Dim _side As FeederSide = Me._side(CType(_pos, UInteger))
            MyBase._Cut(_where, CType(_pos, UInteger))
            If _condition_for_regrow_on_removal(_where) Then
                Me.Regrow()
            Else
                If _determine_run_layout_after_removal(_where) Then
                    _RunLayout(_side, True)
                Else
                    Me.HandleAdjustment(_side)
                End If
            End If
        End Sub

        ''' <summary>
        ''' cut operation when index is known
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <param name="_index"></param>
        ''' <remarks></remarks>
        Public Overrides Sub _Cut(_where As CircuitOM, _index As UInteger)
            _check_undo()
            MyBase._Cut(_where, _index)
            Dim _side As FeederSide = Me._side(_index)
            If _condition_for_regrow_on_removal(_where) Then
                Me.Regrow()
            Else
                If _determine_run_layout_after_removal(_where) Then
                    _RunLayout(Me._side(_index), True)
                Else
                    Me.HandleAdjustment(_side)
                End If
            End If
        End Sub

        '''<summary>
        'add the feederOM to the list when an existing feeder has been added 
        '''</summary>
        '''<param name="_where">the feeder database</param>
        '''<remarks></remarks>
        Public Overridable Function _AddNoLayout(_where As CircuitOM) As UInteger Implements LayoutOM._AddNoLayout
            _check_undo()
            Return MyBase._Add(_where)
        End Function

        ''' <summary>
        ''' add the OM to the list at the specific location
        ''' </summary>
        ''' <param name="_where">the feederOM database</param>
        ''' <param name="idx">the suggested index</param>
        ''' <remarks></remarks>
        Public Overridable Sub _AddNoLayout(_where As CircuitOM, idx As UInteger) _
        Implements LayoutOM._AddNoLayout
            _check_undo()
            MyBase._Add(_where, idx)
        End Sub

        ''' <summary>
        ''' add copy
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <param name="idx"></param>
        ''' <remarks></remarks>
        Public Overrides Sub _AddCopy(_where As CircuitOM, idx As UInteger)
            ' Copying happens only into an empty slot. An occupied slot leaves everything
            ' unchanged, with no undo check and no padding change.
            If Me.Atoms(idx) Is Nothing Then
                _check_undo()
                MyBase._AddCopy(_where, idx)
                'should handle the padding information 
                'should handle the list
                _padding_adjustment_handler()
            End If
        End Sub

        Public Overridable Sub _RemoveNoLayout(_where As CircuitOM, Optional dispose As Boolean = True) _
            Implements LayoutOM._RemoveNoLayout
            _check_undo()
            MyBase._Remove(_where, dispose)
        End Sub

        ''' <summary>
        ''' remove the item from the collection based on its existing position
        ''' </summary>
        ''' <param name="_where">the feeder database to remove</param>
        ''' <param name="index">the index</param>
        ''' <remarks></remarks>
        Public Overridable Sub _RemoveNoLayout(_where As CircuitOM, index As UInteger, Optional dispose As Boolean = True) _
            Implements LayoutOM._RemoveNoLayout
            _check_undo()
            MyBase._Remove(_where, index, dispose)
        End Sub

        '''<summary>
        'embedd the feederOM to the list
        '''</summary>
        '''<param name="_where">the feeder database</param>
        '''<remarks></remarks>
        Public Overridable Sub _PasteNoLayout(_where As CircuitOM) _
        Implements LayoutOM._PasteNoLayout
            _check_undo()
            MyBase._Paste(_where)
        End Sub

        ''' <summary>
        ''' paste the item at the specific location in the layout
        ''' </summary>
        ''' <param name="_where"></param>
        ''' <param name="idx"></param>
        ''' <remarks>by default here we do not perform layout</remarks>
        Public Overridable Sub _PasteNoLayout(_where As CircuitOM, idx As UInteger) _
            Implements LayoutOM._PasteNoLayout 'by default no operation is done here
            _check_undo()
            MyBase._Paste(_where, idx)
        End Sub


        Public Sub _CutNoLayout(_where As CircuitOM) _
         Implements LayoutOM._CutNoLayout
            _check_undo()
            MyBase._Cut(_where)
        End Sub

        Public Sub _CutNoLayout(_where As CircuitOM, index As UInteger) _
        Implements LayoutOM._CutNoLayout
            _check_undo()
            MyBase._Cut(_where)
        End Sub

        ''' <summary>
        ''' redefinition of the origin
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Property Origin(Optional _cond As Boolean = False) As gPoint
            Get
                Return MyBase.Origin(_cond)
            End Get
            Set(ByVal value As gPoint)
                ' A point equal to the current origin under PointsEqual with precision 6 leaves
                ' the base origin untouched.
                If Not RootContainer.PointsEqual(value, Origin(), 6) Then
                    MyBase.Origin(_cond) = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' This property sets the base origin directly, without the equality check of Origin.
        ''' </summary>
        Public Property _Origin As gPoint
            Get
                Return MyBase.Origin
            End Get
            Set(value As gPoint)
                MyBase.Origin = value
            End Set
        End Property

        ''' <summary>
        ''' The root's collection lock bag is marked with this layout and every group below it.
        ''' Displaced objects are registered under that lock.
        ''' </summary>
        Protected Function _begin_displacement() As Guid
            Dim _root As RootContainer = _obtain_root_container()
            'determine the dbs by calling the list collection process root object
            Dim _displacement_bag As Object = _root._lock_dbs_collection()
            If _displacement_bag IsNot Nothing Then
                'create a bag to store db
                Dim _collection As New Wintellect.PowerCollections.Bag(Of CircuitOM)
                'have to mask a feeder as being displaced
                For Each _db As ComparableBaseOM In _root._below_groups_restricted(Me)
                    _collection.Add(CType(_db, CircuitOM))
                Next
                _collection.Add(Me)
                _root._put_displaced_dbs(_collection, CType(_displacement_bag, Guid))
            End If
            Return CType(_displacement_bag, Guid)
        End Function

        Protected Sub _finish_displacement(_lock As Guid)
            _obtain_root_container()._unlock_dbs_collection(_lock)
        End Sub

        ''' <summary>
        ''' displace a block 
        ''' this is done at GUI level for all that is associated with a fromWireBlock
        ''' </summary>
        ''' <param name="_cond"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
            Set(value As Object)
                'when we call to displace the associated objects it must by fGroup it-self to displace
                Dim _lock As Guid = _begin_displacement()
                ' Base displacement, layout and box displacement all run while the collection is
                ' locked. The lock is released only after all three.
                MyBase.Displacement(False) = value
                Layout(CType(value, gPoint).x, CType(value, gPoint).y)
                BoxDisplacement(CType(value, gPoint))
                _finish_displacement(_lock)
            End Set
        End Property

        ''' <summary>
        ''' quick displacement (without calling the layout
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides WriteOnly Property QuickDisplacement As Object
            Set(value As Object)
                ' There is no lock and no full layout here. The value is used late-bound and must
                ' expose x and y.
                MyBase.Displacement(False) = value
                QuickLayout(value.x, value.y)
            End Set
        End Property

        ''' <summary>
        ''' imposes a layout operation after a modification
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Sub AfterModification()
            'performs a modification on the top level
            If Not _no_layout_handler_after Then
                'update the display for the current structure
                Update()
                ' Propagation stops at the first parent on a different layer, so a circuit paged
                ' onto its own layer does not trigger its parent.
                If _parent IsNot Nothing Then
                    'make sure we propagate the modification to the highest container
                    'that is  valid actually
                    If _parent.Layer Is Layer Then _
                        _parent.AfterModification()
                End If
            End If
        End Sub

        ''' <summary>
        ''' cable symbolization
        ''' </summary>
        ''' <param name="redraw"></param>
        ''' <remarks></remarks>
        Public Overrides Sub CableSymbolization(Optional redraw As Boolean = True)
            ' Nothing is redrawn while copying. The base call never redraws, and a single Update
            ' at the end refreshes the display.
            If Not Copying Then
                MyBase.CableSymbolization(False)
                If Group IsNot Nothing Then Group._db_cable_change(Me)
                Update()
            End If
        End Sub

        Public Sub _notify_other_pages()
            Dim _circuit As CircuitOM
            Dim _root As RootContainer = _obtain_root_container()
            'iterate through all the atoms in the list 
            For _i As Integer = 0 To CInt(Atoms.Length) - 1
                'order of the noInternal flag
                _circuit = _circuit_extended(CType(_i, UInteger), False)
                'the class should be root a fullGroupOM
                Dim _group As GroupOM = TryCast(_circuit, GroupOM)
                ' Labels are recreated for circuits the root holds and for untethered groups.
                If (_circuit IsNot Nothing AndAlso _root._contains_key(_circuit)) Or (_group IsNot Nothing AndAlso _group.Untethered) Then
                    _circuit._recreate_db_labels()
                End If
            Next
            'operation only dedicated to TBS
            If TypeOf TreeNode Is db AndAlso CType(TreeNode, db).BusBarTrunkingSystem Then
                ' Section labels are refreshed only for a bus bar trunking system.
                For Each section As Tree.TreeNode In TreeNode.Nodes
                    If TypeOf section Is db AndAlso CType(section, db).BusBarTrunkingSection Then
                        RecreateSectionsLabels(CType(section, db))
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Each section's tree node Tag is cast to LayoutOM, and nested sections are handled
        ''' recursively.
        ''' </summary>
        Public Sub RecreateSectionsLabels(s As db)
            If s.BusBarTrunkingSection Then
                Dim _layout As LayoutOM = CType(CType(s, Tree.TreeNode).Tag, LayoutOM)
                For Each _feeder As CircuitOM In _layout.Circuits
                    If TypeOf _feeder Is LayoutOM Then
                        _feeder._recreate_db_labels()
                    End If
                Next
                For Each _switchboard As CircuitOM In _layout.ListAllSwitchboards
                    _switchboard._recreate_db_labels()
                Next
            End If
            For Each ch As element In CType(s, Tree.TreeNode).Nodes
                If TypeOf ch Is db AndAlso CType(ch, db).BusBarTrunkingSection Then
                    RecreateSectionsLabels(CType(ch, db))
                End If
            Next
        End Sub

        ''' <summary>
        ''' enrich the description with the associated db
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overridable Sub _general_description_internal()
            'send the redraw message to the child
            If Group IsNot Nothing Then
                Group._db_description_change(Me)
            End If
            _notify_other_pages()
        End Sub

        ''' <summary>
        ''' Desciption
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Overrides Sub GeneralDescription(Optional calcUpdate As Boolean = False)
            ' Tree nodes whose name starts with "Supply" are treated as supplies and take their
            ' description directly.
            If TreeNode.Name.StartsWith("Supply") Then
                Internal._general_label(CType(TreeNode, supply).Description)
            Else
                If calcUpdate Then
                    Dim _v As String = CType(TreeNode, element).getDescriptionForSchematic()
                    Dim _actual_value As String = Nothing
                    ' If reading the current label fails, _actual_value stays Nothing and the
                    ' label is not rewritten. The label is rewritten only when the text differs.
                    Try
                        Dim _tmp As vdMText
                        If Internal._label_one Is Nothing Then
                            _actual_value = Internal._label_rectangle._label_one.TextString
                            _tmp = Internal._label_rectangle._label_one
                        Else
                            _actual_value = Internal._label_one.TextString
                            _tmp = Internal._label_one
                        End If
                    Catch ex As Exception
                    End Try
                    'compare the value with the current array - we have to be 100% and make sure that we are calling the 
                    If _actual_value IsNot Nothing AndAlso _actual_value <> _v Then Internal._general_label(_v)
                    ' The update path returns here, so neither the group nor the other pages are
                    ' notified.
                    Return
                End If
                Internal._general_label(CType(TreeNode, element).getDescriptionForSchematic())
            End If
            If Not calcUpdate Then _general_description_internal()
        End Sub

    End Class
End Namespace
