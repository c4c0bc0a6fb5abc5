' Keeps a layout's drawing in step after circuits are added, removed, cut, pasted or copied into
' it, and after a supply's indices change. Most changing entry points first call _check_undo and
' then hand the change to the base group. They then pick a follow-up: regrow the whole board,
' rerun the layout for one feeder side, or only adjust that side. Padding is rebuilt from the
' counts of modules, switches and lower modules, each scaled by an Algo factor. Label refresh
' walks slots, pages and busbar trunking sections recursively, and a displacement move holds a
' lock on the root container's db collection for its whole length.
Imports MiviTro.Geometry
Imports PelmeRa.VDFTypes
Imports PelmeRa.VDFTypes.Symbols
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes.PowerSource


Namespace Layouts
    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {PelmeRa.Primitives.FeederOM, Class, New})
        Inherits PelmeRa.Groups.BasicGroup(Of SourceType)
        Implements Primitives.LayoutOM, ISerializable


        ''' <summary>
        ''' Passes the post-op hook to each positioned circuit that is itself a layout. A
        ''' switchboard is redirected to the central switchboard of its active board, so the hook
        ''' runs there and not on the switchboard entry. Positions with no circuit, or with a
        ''' circuit that is not a layout, are skipped.
        ''' </summary>
        Public Sub _call_downstream_change_of_index_post_op() Implements LayoutOM._call_downstream_change_of_index_post_op
            For Each _position As PelmeRa.Groups.PositionInformation In Me._position_information(False)
                If (_position._circuit IsNot Nothing) Then

                    Dim _conversion_test As Primitives.LayoutOM = TryCast(_position._circuit, Primitives.LayoutOM)
                    If (_conversion_test IsNot Nothing) Then
                        Dim _switchboard As PelmeRa.Primitives.SwitchBoardOM = TryCast(_conversion_test, Primitives.SwitchBoardOM)
                        If (_switchboard IsNot Nothing) Then
                            _conversion_test = _switchboard.ActiveSwitchboard._obtain_central_switchboard
                        End If
                        _conversion_test._handle_change_of_index_post_op()
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Changes the index of every padding entry tied to _supply by passing it through _f. For
        ''' example, an _f of i + 1 turns indices 2 and 3 into 3 and 4. Entries of other supplies
        ''' keep their index. Padding is rebuilt only after all keys are rewritten, and then the
        ''' post-op hook runs.
        ''' </summary>
        Public Overridable Sub _handle_change_of_index(ByVal _supply As Primitives.LayoutOM, ByVal _f As Func(Of UInteger, UInteger)) Implements Primitives.LayoutOM._handle_change_of_index
            Me._check_undo()
            For Each _db In Me._conductor_padding
                If (_db.Key._supply Is _supply) Then
                    _db.Key._index = _f(_db.Key._index)
                End If
            Next
            Me._recreate_conductor_padding()
            Me._handle_change_of_index_post_op()
        End Sub
        ''' <summary>
        ''' Moves only the entries of _supply whose index equals _old_index. For example, old 4 and
        ''' new 1 change just the entries at 4. Other indices of the supply, including any already
        ''' at 1, stay as they are, so two entries can end up sharing _new_index.
        ''' </summary>
        Public Overridable Sub _handle_change_of_index(ByVal _supply As Primitives.LayoutOM, ByVal _old_index As UInteger, ByVal _new_index As UInteger) Implements Primitives.LayoutOM._handle_change_of_index
            Me._check_undo()
            For Each _db In Me._conductor_padding
                If (_db.Key._supply Is _supply And _db.Key._index = _old_index) Then
                    _db.Key._index = _new_index
                End If
            Next
            Me._recreate_conductor_padding()
            Me._handle_change_of_index_post_op()
        End Sub
        ''' <summary>
        ''' Adds the switch count of each switchboard in _list to the ByRef counter and ignores
        ''' other elements. The counter is never reset here, so it acts as a running total: starting
        ''' at 2 with boards of 3 and 1 switches, it ends at 6.
        ''' </summary>
        Protected Sub _switches_from_list(ByVal _list As IEnumerable,
                                          ByRef _number_of_switches As Integer)
            Dim _switchboard As Primitives.SwitchBoardOM
            Dim _element As Object
            For Each _element In _list
                _switchboard = TryCast(_element, Primitives.SwitchBoardOM)
                If (_switchboard IsNot Nothing) Then
                    _number_of_switches += Me._number_of_switches_from_sb(_switchboard)
                End If
            Next
        End Sub
        Protected Overridable Function _find_number_of_switches(Optional ByVal _side As PelmeRa.VDFTypes.FeederSide = FeederSide.One) As UInteger
            Return Me._find_number_of_switches_internal(_side)
        End Function
        Protected Function _total_number_of_modules_internal(ByVal _container As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _second_container As Groups.BasicContainer(Of Primitives.CircuitOM)) As UInteger
            Return _total_number_of_modules_alt_internal(_container, _second_container)
        End Function
        Protected Overridable Function _condition_for_modules(ByVal _circuit As Primitives.CircuitOM) As Boolean
            Return True
        End Function
        ''' <summary>
        ''' Counts modules slot by slot over _container, taking the same index from
        ''' _second_container when the first slot is empty. A group that is not an extension counts
        ''' as one. An extension adds the side-one module total of its own layout, so nested
        ''' extensions are counted by their contents. Circuits that are not groups add nothing.
        ''' </summary>
        Protected Function _total_number_of_modules_alt_internal(ByVal _container As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _second_container As Groups.BasicContainer(Of Primitives.CircuitOM)) As UInteger
            Dim _number_of_modules As UInteger = 0
            For _db_index As Integer = 0 To _container.Length - 1
                Dim _db_circuit As Primitives.CircuitOM = _container(_db_index)
                If (_db_circuit Is Nothing) Then _db_circuit = _second_container(_db_index)
                If (TypeOf _db_circuit Is Primitives.GroupOM) Then
                    If (Not Helper._is_extension(_db_circuit)) Then
                        _number_of_modules += 1
                    Else
                        Dim _db As Primitives.LayoutOM = DirectCast(_db_circuit, Primitives.LayoutOM)
                        _number_of_modules += _db.TotalNumberOfModules(FeederSide.One)
                    End If
                End If
            Next
            Return _number_of_modules
        End Function

        ''' <summary>
        ''' The count here is the number of dbs gathered for the side's padding, not the slot-based
        ''' total from _total_number_of_modules_alt_internal.
        ''' </summary>
        Protected Overridable Function _retrieve_number_of_modules(Optional ByVal _side As PelmeRa.VDFTypes.FeederSide = FeederSide.One) As UInteger Implements Primitives.LayoutOM._retrieve_number_of_modules
            Return Me._obtain_all_dbs_for_supply_side_padding(_side).Count
        End Function
        Private Function _retrieve_number_of_modules_Alias(Optional ByVal _side As PelmeRa.VDFTypes.FeederSide = PelmeRa.VDFTypes.FeederSide.One) As UInteger
            Return Me._retrieve_number_of_modules(_side)
        End Function
        ''' <summary>
        ''' X and Y padding are equal by construction, and the component fields keep each share of
        ''' the total. Worked example: 2 modules, 1 switch and 0 lower modules give pX = 1 +
        ''' minPadding + 2 × modulesAdjustment + 1 × switchesAdjustment.
        ''' </summary>
        Protected Sub _set_padding_internal(ByVal _number_of_modules As UInteger, ByVal _number_of_switches As UInteger, ByVal _lower_modules As Integer)
            Me._check_undo()
            Me.modules_pX = Algo.modulesAdjustment * _number_of_modules
            Me.modules_pY = Algo.modulesAdjustment * _number_of_modules
            Me.lowerModules_pX = Algo.modulesAdjustment * _lower_modules
            Me.lowerModules_pY = Algo.modulesAdjustment * _lower_modules
            Me.switchboards_pX = Algo.switchesAdjustment * _number_of_switches
            Me.switchboards_pY = Algo.switchesAdjustment * _number_of_switches
            Me.pX = 1 + Algo.minPadding + Me.modules_pX + Me.lowerModules_pX + Me.switchboards_pX
            Me.pY = 1 + Algo.minPadding + Me.modules_pY + Me.lowerModules_pY + Me.switchboards_pY
        End Sub
        ''' <summary>
        ''' Counts are always taken for side one, whichever side the change came from.
        ''' </summary>
        Public Overridable Sub _padding_adjustment_handler() Implements Primitives.LayoutOM._padding_adjustment_handler
            Me._check_undo()
            Me._set_padding_internal(Me._retrieve_number_of_modules(FeederSide.One), Me._find_number_of_switches(FeederSide.One), Me._obtain_lower_modules)
        End Sub
        ''' <summary>
        ''' The switch count feeds switchboards_pX/pY, so padding is recomputed once the base has
        ''' finished adding or removing a switchboard.
        ''' </summary>
        Protected Overrides Sub _post_add_remove_switchboard_op()
            MyBase._post_add_remove_switchboard_op()
            Me._padding_adjustment_handler()
        End Sub
        ''' <summary>
        ''' A removed group leads to a layout rerun for its side; any other circuit only gets an
        ''' adjustment.
        ''' </summary>
        Private Function _determine_run_layout_after_removal(ByVal _where As Primitives.CircuitOM) As Boolean
            If (TypeOf _where Is Primitives.GroupOM) Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Unless copying, the circuit's terminal is reset and its internal preparations run before
        ''' it goes to the initial layout; a copy skips both steps.
        ''' </summary>
        Public Overridable Function _Add(ByVal where As Primitives.CircuitOM) As UInteger
            Me._check_undo()
            MyBase.AddInternal(where)
            If (Not Me.Copying) Then
                where.Terminal(Nothing, 0)
                where.Internal._preparations()
            End If
            Me._SendForInitialLayout(where)
        End Function
        Public Overridable Sub _Add(ByVal where As Primitives.CircuitOM, ByVal idx As UInteger)
            Me._check_undo()
            ' The ways container raises its add (a three-phase connection regrows the board) before
            ' AddInternal joins the circuit to this group: the layout reads the circuit's group.
            where.Group = Me
            MyBase.AddInternal(where, idx)
            If (Not Me.Copying) Then
                where.Terminal(Nothing, 0)
                where.Internal._preparations()
            End If
            Me._SendForInitialLayout(where, idx)
        End Sub

        ''' <summary>
        ''' Regrowth is needed when any of these holds: in compacted mode the circuit is a group or
        ''' forced to display; or it is hidden for normal mode; or, outside compacted mode, it is a
        ''' non-group circuit whose tree element has a type element set to the custom three-phase
        ''' setting. The TreeNode casts run only after the group test has failed, because AndAlso
        ''' short-circuits.
        ''' </summary>
        Protected Function _condition_for_regrow_on_removal(ByVal where As Primitives.CircuitOM)
            Return ((Me.CompactedMode) And (TypeOf where Is Primitives.GroupOM Or where._forced_display)) OrElse where._hidden_for_normal_mode OrElse ((Not Me.CompactedMode) AndAlso Not (TypeOf where Is Primitives.GroupOM) AndAlso DirectCast(where.TreeNode, ElectricalOMCommon.element).TypeElement IsNot Nothing AndAlso DirectCast(where.TreeNode, ElectricalOMCommon.element).TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Custome)
        End Function
        ''' <summary>
        ''' The index is read before the base removal, while the circuit still holds its slot, and
        ''' the side is worked out from that index.
        ''' </summary>
        Public Overrides Sub _Remove(ByVal where As Primitives.CircuitOM, Optional ByVal dispose As Boolean = True) Implements Primitives.LayoutOM._Remove

            Me._check_undo()
            Dim _index As Integer = Me._index_of(where)
            MyBase._Remove(where, dispose)
            Dim _side As FeederSide = Me._side(_index)
            ' Order of precedence: a full regrow wins over a layout rerun for the side, which wins
            ' over a plain adjustment for the side.
            If (Me._condition_for_regrow_on_removal(where)) Then
                Me.Regrow()
            ElseIf (Me._determine_run_layout_after_removal(where)) Then
                Me._RunLayout(_side, True)
            Else
                Me.HandleAdjustment(_side)
            End If


        End Sub

        ''' <summary>
        ''' Unlike _Add, pasting does no terminal reset or preparations; it goes straight from the
        ''' base paste to the initial layout.
        ''' </summary>
        Public Overridable Sub _Paste(ByVal where As Primitives.CircuitOM) Implements Primitives.LayoutOM._Paste

            Me._check_undo()
            MyBase._Paste(where)
            Me._SendForInitialLayout(where)
        End Sub
        Public Overridable Sub _Paste(ByVal where As Primitives.CircuitOM, ByVal idx As UInteger) Implements Primitives.LayoutOM._Paste
            Me._check_undo()
            MyBase._Paste(where, idx)
            Me._SendForInitialLayout(where, idx)
        End Sub
        ''' <summary>
        ''' Index and side are looked up before CutInternal empties the slot, then the same
        ''' three-way follow-up as in _Remove runs.
        ''' </summary>
        Public Overridable Sub _Cut(ByVal where As Primitives.CircuitOM)
            Me._check_undo()

            Dim _index As Integer = Me._index_of(where)
            Dim _side As FeederSide = Me._side(_index)
            MyBase.CutInternal(where, CUInt(_index))
            If (Me._condition_for_regrow_on_removal(where)) Then
                Me.Regrow()
            ElseIf (Me._determine_run_layout_after_removal(where)) Then
                Me._RunLayout(_side, True)
            Else
                Me.HandleAdjustment(_side)
            End If

        End Sub
        ''' <summary>
        ''' The caller's index is used for the cut. The side is read after the cut from that same
        ''' index.
        ''' </summary>
        Public Overridable Sub _Cut(ByVal where As Primitives.CircuitOM, ByVal _index As UInteger)
            Me._check_undo()

            MyBase.CutInternal(where, _index)


            Dim _side As PelmeRa.VDFTypes.FeederSide = Me._side(_index)
            If (Me._condition_for_regrow_on_removal(where)) Then
                Me.Regrow()
            ElseIf (Me._determine_run_layout_after_removal(where)) Then
                Me._RunLayout(Me._side(_index), True)
            Else
                Me.HandleAdjustment(_side)
            End If

        End Sub

        ''' <summary>
        ''' Copies only into an empty slot. If idx is already occupied, the call does nothing at
        ''' all, not even an undo checkpoint. After a copy, padding is refreshed.
        ''' </summary>
        Public Overrides Sub _AddCopy(ByVal where As Primitives.CircuitOM, ByVal idx As UInteger) Implements Primitives.LayoutOM._AddCopy
            If (Me.Atoms(idx) Is Nothing) Then
                Me._check_undo()
                MyBase._AddCopy(where, idx)
                Me._padding_adjustment_handler()
            End If

        End Sub

        Public Overrides Property Origin(Optional _cond As Boolean = False) As gPoint
            Get
                Return MyBase.Origin(_cond)
            End Get
            Set(value As gPoint)
                ' A value that RootContainer.PointsEqual judges equal to the current origin is
                ' ignored, so the base setter runs only on a real move. The comparison always uses
                ' Origin(False), even when _cond is True.
                If (Not RootContainer.PointsEqual(value, Me.Origin(False), 6)) Then
                    MyBase.Origin(_cond) = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Releases the lock that _begin_displacement took on the root container's db collection.
        ''' </summary>
        Protected Sub _finish_displacement(ByVal _lock As System.Guid)
            Me._obtain_root_container._unlock_dbs_collection(_lock)
        End Sub
        Public Overrides WriteOnly Property Displacement(Optional _cond As Boolean = False) As Object
            Set(value As Object)
                ' The lock is held across the base displacement, the layout at the new x and y,
                ' and the box move, and is released last. The value must be a gPoint for the casts
                ' to succeed.
                Dim _free_data As System.Guid = Me._begin_displacement()
                MyBase.Displacement(False) = value

                Me.Layout(DirectCast(value, gPoint).x, DirectCast(value, gPoint).y)


                Me.BoxDisplacement(DirectCast(value, gPoint))
                Me._finish_displacement(_free_data)

            End Set
        End Property
        ''' <summary>
        ''' The quick path takes no lock and skips the box displacement, using QuickLayout instead.
        ''' The value is read late bound through its x and y members.
        ''' </summary>
        Public Overrides WriteOnly Property QuickDisplacement As Object Implements Primitives.BaseOM.QuickDisplacement
            Set(value As Object)
                MyBase.Displacement(False) = value
                Me.QuickLayout(value.x, value.y)
            End Set
        End Property
        ''' <summary>
        ''' Updates this layout, then walks up through parents for as long as each parent is on the
        ''' same layer. The walk stops at the first parent on another layer. The whole step is
        ''' skipped when _no_layout_handler_after is set.
        ''' </summary>
        Public Overridable Sub AfterModification() Implements Primitives.LayoutOM.AfterModification
            If (Not Me._no_layout_handler_after) Then
                Me.Update()
                If (_parent IsNot Nothing) Then
                    If (DirectCast(_parent, BaseOM).Layer(False) Is Me.Layer(False)) Then
                        _parent.AfterModification()
                    End If
                End If
            End If

        End Sub
        ''' <summary>
        ''' Rebuilds db labels for each slot whose circuit the root container holds, or whose group
        ''' is untethered. Empty slots fail both tests. A busbar trunking system then refreshes its
        ''' direct child sections, and RecreateSectionsLabels descends from there.
        ''' </summary>
        Public Sub _notify_other_pages() Implements Primitives.LayoutOM._notify_other_pages
            Dim _root As RootContainer = Me._obtain_root_container
            For _index As Integer = 0 To Me.Atoms.Length - 1
                Dim _circuit As CircuitOM = Me._circuit_extended(_index, False)
                Dim _conversion_test As GroupOM = TryCast(_circuit, GroupOM)
                If ((_circuit IsNot Nothing AndAlso _root._contains_key(_circuit)) Or (_conversion_test IsNot Nothing AndAlso _conversion_test.Untethered)) Then
                    _circuit._recreate_db_labels()
                End If

            Next
            If (TypeOf Me.TreeNode Is ElectricalOMCommon.db AndAlso DirectCast(Me.TreeNode, ElectricalOMCommon.db).BusBarTrunkingSystem) Then
                For Each _db As ElectricalOMCommon.Tree.TreeNode In Me.TreeNode.Nodes
                    If (TypeOf _db Is ElectricalOMCommon.db AndAlso DirectCast(_db, ElectricalOMCommon.db).BusBarTrunkingSection) Then
                        Me.RecreateSectionsLabels(_db)
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' For a section, refreshes the labels of its layout circuits and of every switchboard in
        ''' the layout held in the node's Tag. It then recurses into child sections at any depth. A
        ''' node that is not a section skips its own refresh but still recurses.
        ''' </summary>
        Public Sub RecreateSectionsLabels(ByVal s As ElectricalOMCommon.db)
            If (s.BusBarTrunkingSection) Then
                Dim _internal As LayoutOM = DirectCast(DirectCast(s, ElectricalOMCommon.Tree.TreeNode).Tag, LayoutOM)
                For Each _circuit As CircuitOM In _internal.Circuits
                    If (TypeOf _circuit Is LayoutOM) Then
                        _circuit._recreate_db_labels()
                    End If
                Next
                For Each _switchboard As CircuitOM In _internal.ListAllSwitchboards
                    _switchboard._recreate_db_labels()
                Next
            End If
            For Each _db As ElectricalOMCommon.element In DirectCast(s, ElectricalOMCommon.Tree.TreeNode).Nodes
                If (TypeOf _db Is ElectricalOMCommon.db AndAlso DirectCast(_db, ElectricalOMCommon.db).BusBarTrunkingSection) Then
                    Me.RecreateSectionsLabels(_db)
                End If
            Next
        End Sub
        ''' <summary>
        ''' Tells the owning group that this db's description changed, then refreshes labels on
        ''' other pages.
        ''' </summary>
        Protected Overridable Sub _general_description_internal()
            If (Not Me.Group Is Nothing) Then Me.Group._db_description_change(Me)
            Me._notify_other_pages()
        End Sub
        ''' <summary>
        ''' A supply node, found by a tree name starting with "Supply", takes its label from the
        ''' supply description. With calcUpdate, the schematic description is compared with the
        ''' current label text, and the label is rewritten only when the two differ. The call then
        ''' returns without notifying the group or pages. If reading the label fails, _label stays
        ''' Nothing and nothing is rewritten. Without calcUpdate, the label is set outright and the
        ''' group and pages are notified.
        ''' </summary>
        Public Overrides Sub GeneralDescription(Optional calcUpdate As Boolean = False)
            Dim _supply As ElectricalOMCommon.supply
            If (DirectCast(Me.TreeNode, System.Windows.Forms.TreeNode).Name.StartsWith("Supply")) Then
                _supply = DirectCast(Me.TreeNode, ElectricalOMCommon.supply)
                Me.Internal._general_label(_supply.Description)
            Else
                If (calcUpdate) Then
                    Dim _gen_description As String = DirectCast(Me.TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic
                    Dim _label As String = Nothing
                    Dim _mText As MiviTro.Professional.vdFigures.vdMText
                    ' The label text comes from _label_one when it exists, otherwise from the
                    ' label rectangle's own first label.
                    Try
                        If (Me.Internal._label_one Is Nothing) Then
                            _label = Me.Internal._label_rectangle._label_one.TextString
                            _mText = Me.Internal._label_rectangle._label_one
                        Else
                            _label = Me.Internal._label_one.TextString
                            _mText = Me.Internal._label_one
                        End If
                    Catch ex As Exception

                    End Try

                    If (_label IsNot Nothing AndAlso _label <> _gen_description) Then
                        Me.Internal._general_label(_gen_description)
                    End If
                    Exit Sub
                End If
                Me.Internal._general_label(DirectCast(Me.TreeNode, ElectricalOMCommon.element).getDescriptionForSchematic)


            End If
            If (Not calcUpdate) Then Me._general_description_internal()
        End Sub
        ''' <summary>
        ''' Acts only when an inserted block exists. It picks the isolating transformer symbol when
        ''' the db is isolated, otherwise the fixed default block name. The symbol is swapped, with
        ''' an undo checkpoint, only when the name differs, so calling it again changes nothing.
        ''' </summary>
        Public Sub TransformerSymbol()
            Dim _db As ElectricalOMCommon.db = DirectCast(Me.TreeNode, ElectricalOMCommon.db)
            Dim _current_symbol As String = Nothing
            If (Me.Internal IsNot Nothing AndAlso Me.Internal._insert IsNot Nothing AndAlso Me.Internal._insert.block IsNot Nothing) Then
                _current_symbol = Me.Internal._insert.Block.Name
            End If

            If (_current_symbol IsNot Nothing) Then
                Dim _new_symbol As String = "B8F20483383A3EE4BDA05815"
                If (_db.TransformerIsolated) Then
                    _new_symbol = "IsolatingTransformer"
                End If
                If (_current_symbol <> _new_symbol) Then
                    Me._check_undo()
                    Me.Internal._symbol_update(_new_symbol)
                End If
            End If

        End Sub
        ''' <summary>
        ''' Skipped while copying. Any existing protective device at index is removed first, and its
        ''' device and label properties come back through ByRef. They are reused for a reinstall
        ''' only when the node uses CPD, so turning CPD off leaves the device removed.
        ''' </summary>
        Public Overridable Sub _handle_cpd(ByVal node As ElectricalOMCommon.element, ByVal index As UInteger) Implements Primitives.LayoutOM._handle_cpd
            If (Not Me.Copying) Then
                Dim _properties As PelmeRa.VDFTypes.LabelProperties
                Dim _device As Object
                Me._remove_protective_device_cpd(index, _device, _properties)
                If (node.useCPD) Then
                    Me._install_protective_device_cpd(node, index, _device, _properties)
                End If
            End If
        End Sub
        Protected Function _obtain_special_device_one() As VDFTypes.Device
            Dim _supply As ElectricalOMCommon.supply = DirectCast(Me.TreeNode, ElectricalOMCommon.supply)
            ' For example, a primary MVA of 250 gives the symbol name "250 MVAsc".
            Dim _symbol_name As String = _supply.PrimaryMVA & " MVAsc"
            Return New PowerSource.SpecialDeviceOne("MVA", _symbol_name)
        End Function
        ''' <summary>
        ''' Builds the second device from the supply's protection device symbol and a short
        ''' description drawn from the supply's settings, poles and parallel protection. When the
        ''' supply has no such device, no device is built.
        ''' </summary>
        Protected Function _obtain_special_device_two() As VDFTypes.Device
            Dim _meter_block_name As ElectricalOMCommon.DeviceIn = DirectCast(Me.TreeNode, ElectricalOMCommon.supply).EACProtectionDeviceIn
            If (_meter_block_name IsNot Nothing) Then

                Return New PowerSource.SpecialDeviceTwo(_meter_block_name.SymbolName, _meter_block_name.getShortDescription(DirectCast(Me.TreeNode, ElectricalOMCommon.supply).EACdeviceSettings, DirectCast(Me.TreeNode, ElectricalOMCommon.supply).EACProtectionDevicePoles, DirectCast(Me.TreeNode, ElectricalOMCommon.supply).ParallelProtection, False, Nothing, Nothing, False, False, True, Nothing, False))

            End If
        End Function

    End Class

End Namespace
