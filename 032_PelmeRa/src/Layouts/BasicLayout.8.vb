Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports PelmeRa.Tools

Namespace Layouts
    ''' <summary>
    ''' Base for layouts whose circuits and managed switchboards are placed from one starting point.
    ''' Switchboards are held in a second container that is indexed in parallel with Atoms.
    ''' </summary>
    <Serializable()> Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region "Methods"
#Region "UK Forms from SchematicsObjects"
        ''' <summary>
        ''' Does nothing unless this layout is itself a SwitchBoardOM. Otherwise it gathers history
        ''' rows from every board in it and from the boards coupled before and after it, all into
        ''' the same DBTest.
        ''' </summary>
        Public Sub SetUKFromsDBRowsFromMultipleSources(dbt As DBTest)
            Dim sb = TryCast(Me, SwitchBoardOM)


            If sb IsNot Nothing Then
                For Each s In sb.Switchboards
                    SetUKFormsInternal(s, dbt)
                Next
                If sb.SwitchboardNext IsNot Nothing Then
                    SetUKFormsInternal(sb.SwitchboardNext, dbt)
                End If
                If sb.SwitchboardPrevious IsNot Nothing Then
                    SetUKFormsInternal(sb.SwitchboardPrevious, dbt)
                End If
            End If

        End Sub
        ''' <summary>
        ''' Rows are looked up by the name of the circuit's tree node, so TreeNode must be a
        ''' WinForms TreeNode. The first row seen for an ElementKey is kept and later duplicates are
        ''' ignored. Rows without a key are skipped.
        ''' </summary>
        Public Sub SetUKFormsInternal(s As CircuitOM, dbt As DBTest)
            If dbt.Certificate.DBTests_History.ContainsKey(CType(s.TreeNode, System.Windows.Forms.TreeNode).Name) Then
                For Each dbr In dbt.Certificate.DBTests_History(CType(s.TreeNode, System.Windows.Forms.TreeNode).Name).DBRows
                    If dbr.ElementKey IsNot Nothing Then
                        If Not dbt.HistoryDBRows.ContainsKey(dbr.ElementKey) Then
                            dbt.HistoryDBRows.Add(dbr.ElementKey, dbr)
                        End If
                    End If
                Next
            End If
        End Sub
#End Region
#Region "Layout"
        ''' <summary>
        ''' Plain circuits are placed first, then managed switchboards, both from the same start
        ''' point. Switchboards held in Atoms and untethered layouts are skipped. Conductors are
        ''' drawn last unless drawing is suppressed.
        ''' </summary>
        Public Sub Layout(x As Double, y As Double) Implements LayoutOM.Layout
            Dim _p = New gPoint(x, y)
            For Each _circuit In Atoms.Where(Function(_c) Not TypeOf (_c) Is SwitchBoardOM AndAlso (TryCast(_c, LayoutOM) Is Nothing OrElse Not TryCast(_c, LayoutOM).Untethered))
                _layout_internal(_circuit, _p)
            Next
            For Each lm As LayoutOM In ManagedSwitchboards
                If Not lm.Untethered Then
                    _layout_internal(CType(lm, CircuitOM), _p)
                End If
            Next
            If Not Functions.SkipRaiseDrawConductor Then
                _draw_conductors_switchboards_alt()
            End If
        End Sub
        Public Sub QuickLayout(x As Double, y As Double) Implements LayoutOM.QuickLayout
            Dim _p = New gPoint(x, y)
            For Each _circuit In Atoms.Where(Function(_c) Not TypeOf (_c) Is SwitchBoardOM AndAlso (TryCast(_c, LayoutOM) Is Nothing OrElse Not TryCast(_c, LayoutOM).Untethered))
                _quick_layout_internal(_circuit, _p)
            Next
            For Each lm As LayoutOM In ManagedSwitchboards
                If Not lm.Untethered Then
                    _quick_layout_internal(CType(lm, CircuitOM), _p)
                End If

            Next
            ' Unlike Layout, this always draws conductors, whatever SkipRaiseDrawConductor says.
            _draw_conductors_switchboards()
        End Sub

#End Region

        ''' <summary>
        ''' Calculates the mid-point and extent based on ar array of gPoint objects
        ''' </summary>
        ''' <param name="_pts"></param>
        ''' <remarks></remarks>
        Protected Sub _midpoint(ByRef extent As gPoint, ByRef _mid As gPoint, _pts As gPoint())
            ' Example: (0,0) and (4,2) give a midpoint of (2,1) and an extent of (-4,-2). With
            ' three points the extent spans the first and third. An empty array, or more than
            ' three points, leaves the extent as it was passed in.
            Select Case _pts.Length
                Case 1
                    _mid = _pts.First
                    extent = New gPoint
                Case 2
                    _mid = (_pts.First + _pts(1)) / 2#
                    extent = _pts.First - _pts(1)
                Case 3
                    _mid = (_pts.First + _pts(1) + _pts(2)) / 3#
                    extent = _pts.First - _pts(2)
                Case Else
                    _mid = New gPoint
            End Select
        End Sub

        Protected Function _condition_for_management(_circuit As LayoutOM) As Boolean Implements LayoutOM._condition_for_management
            ' Layers are compared by reference, so only circuits on this exact layer object are
            ' managed.
            Return CType(_circuit, BaseOM).Layer Is Layer AndAlso Not _circuit.Untethered
        End Function
        ''' <summary>
        ''' True only for a switchboard whose active board's supply slot holds a board that the root
        ''' container has a tie for. A missing root, no ties, or a supply index outside the board
        ''' array all give False.
        ''' </summary>
        Protected Function _laid_out_beside_through_tie(_circuit As LayoutOM) As Boolean
            Dim sb = TryCast(_circuit, SwitchBoardOM)
            If sb Is Nothing Then Return False
            Dim root_cont = _obtain_root_container()
            If root_cont Is Nothing OrElse root_cont._ties.Count = 0 Then Return False
            Dim asb = sb.ActiveSwitchboard
            Dim idx = asb.LayoutManagerSupplyIndex
            If idx < 0 OrElse idx >= asb.Switchboards.Length Then Return False
            Return root_cont.TieOfSlot(TryCast(asb.Switchboards(CUInt(idx)), SwitchBoardOM)) IsNot Nothing
        End Function
        ''' <summary>
        ''' Appends into the caller's lists rather than replacing them. The offset passed is 0, so
        ''' slot numbers in these triplets are relative to the extension.
        ''' </summary>
        Public Shared Function _obtain_managed_dbs_from_extension(_grp As LayoutOM, _list As List(Of CircuitOM), _pairs As List(Of Algo.Triplet), _inclusive As Boolean)
            Dim _pairs_var As List(Of Algo.Triplet) = Nothing

            For Each db In _grp._obtain_managed_dbs(_grp.List, _grp.ListSwitchboards, _pairs_var, _inclusive, 0)
                _list.Add(db)
            Next
            For Each t In _pairs_var
                _pairs.Add(t)
            Next
        End Function
        ''' <summary>
        ''' Walks the atom slots by index. A non-switchboard layout in a slot is taken directly.
        ''' Otherwise the switchboard container is read at the same index. A triplet's slot is i +
        ''' _offset, so an offset of 2 records slot 0 as 2.
        ''' </summary>
        Public Overridable Function _obtain_managed_dbs_internal(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), ByRef _pairs As List(Of Algo.Triplet), _inclusive As Boolean, _offset As UInteger) As IEnumerable(Of CircuitOM)
            Dim _list = New List(Of CircuitOM)
            _pairs = New List(Of Algo.Triplet)
            Dim _circuit As LayoutOM
            Dim sb As SwitchBoardOM
            For i As Integer = 0 To _atoms.Length - 1
                _circuit = TryCast(_atoms.ActualModules(i), LayoutOM)
                ' An acting extension is not recorded itself; its own managed boards and pairs are
                ' merged in its place.
                If _circuit IsNot Nothing And TryCast(_circuit, SwitchBoardOM) Is Nothing AndAlso _condition_for_management(_circuit) Then
                    If _circuit._acting_extension Then
                        _obtain_managed_dbs_from_extension(_circuit, _list, _pairs, _inclusive)
                    Else
                        _pairs.Add(New Algo.Triplet(Me, _circuit, i + _offset))
                        _list.Add(_circuit)
                    End If
                ElseIf _switchboards.ActualModules.Length > i Then
                    _circuit = CType(_switchboards.ActualModules(i), LayoutOM)
                    ' Boards placed beside a tie are left out here, because they are positioned
                    ' through the tie.
                    If _circuit IsNot Nothing AndAlso _condition_for_management(_circuit) AndAlso Not _laid_out_beside_through_tie(_circuit) Then
                        If _circuit._acting_extension Then
                            _obtain_managed_dbs_from_extension(_circuit, _list, _pairs, _inclusive)
                        Else
                            sb = CType(_circuit, SwitchBoardOM)
                            _list.Add(_circuit)
                            ' The non-inclusive branch takes only the board's own managed pairs.
                            ' The inclusive branch also records the board's slot and pulls in the
                            ' boards coupled to its left and right.
                            If Not _inclusive Then
                                _pairs.AddRange(sb._obtain_managed_pairs(Me, False))
                            Else
                                _pairs.Add(New Algo.Triplet(Me, _circuit, i + _offset))
                                sb._add_from_coupled_switchboards_left(_pairs, _list, Me, False)
                                sb._add_from_coupled_switchboards_right(_pairs, _list, Me, False)
                            End If
                        End If
                    End If
                End If
            Next
            Return _list


        End Function
        Public Overridable Function _obtain_managed_dbs(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), ByRef _pairs As List(Of Algo.Triplet), _inclusive As Boolean, _offset As UInteger) As IEnumerable(Of CircuitOM)
            Return _obtain_managed_dbs_internal(_atoms, _switchboards, _pairs, _inclusive, _offset)
        End Function
        Public Overridable Function _obtain_managed_dbs(ByRef _pairs As List(Of Algo.Triplet), Optional _side As FeederSide = FeederSide.One, Optional _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)
            Return _obtain_managed_dbs(Atoms, ManagedSwitchboards, _pairs, _inclusive, 0)
        End Function
        Protected Sub _add_to_all_dbs(_circuit As CircuitOM, _list As List(Of CircuitOM))
            Dim sb = TryCast(_circuit, SwitchBoardOM)
            If sb IsNot Nothing Then
                _list.Add(sb.ActiveSwitchboard)
            Else
                _list.Add(_circuit)
            End If
        End Sub
        ''' <summary>
        ''' Guarded against re-entry: a nested call returns an empty list. An empty atom slot falls
        ''' back to AllSwitchboards at the same index. Extensions acting as such are flattened into
        ''' the boards they hold.
        ''' </summary>
        Public Function _obtain_all_dbs_for_supply_side_padding_internal(_start_index As Integer, _stop_index As Integer) As List(Of CircuitOM)
            Dim _list As New List(Of CircuitOM)
            If _obtaining_all_dbs_for_supply_side_padding Then Return _list
            _obtaining_all_dbs_for_supply_side_padding = True
            For i = _start_index To _stop_index - 1
                Dim _circuit_bo = Atoms(i)
                If _circuit_bo IsNot Nothing Then
                    Dim _circuit As LayoutOM = TryCast(_circuit_bo, ExtensionBoardOM)
                    If _circuit IsNot Nothing AndAlso _circuit._acting_extension Then
                        _list.AddRange(_circuit._obtain_all_dbs_for_supply_side_padding(FeederSide.One))
                    ElseIf TypeOf (_circuit_bo) Is LayoutOM Then
                        _list.Add(_circuit_bo)
                    End If
                Else
                    _circuit_bo = AllSwitchboards.Item(i)
                    If _circuit_bo IsNot Nothing Then
                        Dim _circuit As LayoutOM = TryCast(_circuit_bo, ExtensionBoardOM)
                        If _circuit IsNot Nothing AndAlso _circuit._acting_extension Then
                            _list.AddRange(_circuit._obtain_all_dbs_for_supply_side_padding(FeederSide.One))
                        ElseIf TypeOf (_circuit_bo) Is LayoutOM Then
                            _list.Add(_circuit_bo)
                        End If

                    End If
                End If
            Next

            _obtaining_all_dbs_for_supply_side_padding = False
            Return _list
        End Function
        Public Overridable Function _obtain_all_dbs_for_supply_side_padding(Optional _side As FeederSide = FeederSide.One) As List(Of CircuitOM)
            Return _obtain_all_dbs_for_supply_side_padding_internal(0, Atoms.Length)
        End Function
        ''' <summary>
        ''' Same re-entry guard as the padding variant. Switchboards are replaced by their
        ''' ActiveSwitchboard before being added.
        ''' </summary>
        Public Overridable Function _obtain_all_dbs_internal(_start_index As UInteger, _stop_index As UInteger) As IEnumerable(Of CircuitOM)
            Dim _list As New List(Of CircuitOM)
            If _obtaining_all_dbs Then Return _list
            _obtaining_all_dbs = True
            For i As Integer = _start_index To _stop_index - 1

                Dim _circuit = TryCast(_circuit_extended(i, False), LayoutOM)
                If _circuit IsNot Nothing Then
                    If _circuit._acting_extension Then
                        For Each db In _circuit._obtain_all_dbs(FeederSide.One)
                            _add_to_all_dbs(db, _list)
                        Next
                    Else
                        _add_to_all_dbs(_circuit, _list)
                    End If
                End If
            Next

            _obtaining_all_dbs = False
            Return _list
        End Function
        Public Overridable Function _obtain_all_dbs(Optional _side As FeederSide = FeederSide.One) As IEnumerable(Of CircuitOM)
            Return _obtain_all_dbs_internal(0, Atoms.Length)
        End Function
#Region "Collapse/Expand"
        ''' <summary>
        ''' The base slot and the switchboard slot at the same index are collapsed together so both
        ''' containers stay aligned.
        ''' </summary>
        Public Overrides Sub Collapse(idx As UInteger) Implements LayoutOM.Collapse, LayerOM.Collapse

            MyBase.Collapse(idx)
            CollapseSwitchboard(idx)
        End Sub
        Public Overrides Sub Expand(idx As UInteger) Implements LayoutOM.Expand, LayerOM.Expand

            MyBase.Expand(idx)
            ExpandSwitchboard(idx)
        End Sub
        Public Overrides Sub CollapseContainer(idx As UInteger)
            MyBase.CollapseContainer(idx)
            MyBase.CollapseContainerSwitchboard(idx)
        End Sub
        Public Overrides Sub ExpandContainer(ByVal idx As UInteger)
            MyBase.ExpandContainer(idx)
            MyBase.ExpandContainerSwitchboard(idx)
        End Sub
#End Region
#Region "Page/Restore"
        Public Overridable Sub _PageExistingLayerInternal(circuit As CircuitOM, index As UInteger, layer As vdPrimaries.vdLayer)
            Dim _root_container = _obtain_root_container()
            ' The slot is collapsed before the circuit moves to the given layer.
            CollapseContainer(index)
            CType(circuit, BaseOM).Layer(True) = layer
            CType(circuit, GroupOM)._add_group_coord_below(Nothing)
            _root_container._add_group_below(circuit)
        End Sub
        Public Overridable Sub Page(circuit As CircuitOM, idx As UInteger, Optional force_layer As vdPrimaries.vdLayer = Nothing)
            CollapseContainer(idx)
            Dim _root_container = _obtain_root_container()
            If force_layer Is Nothing Then
                _root_container._create_layer(circuit, True, True)
            Else
                _root_container._add_to_layer(circuit, force_layer)
            End If
            CType(circuit, GroupOM)._page_post_op()
            AfterModification()
        End Sub
        ''' <summary>
        ''' The layer is transferred only when no other circuit still uses it. After that the layer
        ''' is removed and this layout's own layer is made active.
        ''' </summary>
        Public Overridable Sub Restore(circuit As CircuitOM, idx As UInteger)
            Dim _root_container = _obtain_root_container()
            ExpandContainer(idx)
            If Not _root_container._other_circuits_remaining(circuit) Then
                _root_container._transfer_layer(circuit)
            End If
            _root_container._remove_layer(circuit)
            _root_container._make_active_layer(Layer)
            CType(circuit, GroupOM)._add_coords_to_page(Nothing)
            ' Untethered circuits keep their manual mode and are not laid out again.
            If Not CType(circuit, LayoutOM).Untethered Then
                circuit.IsManualMode = False
                circuit.ReapplyReceiver()
                _padding_adjustment_handler()
                _RunLayout(True)
                RaiseNeedLayout()

            End If

        End Sub

        Public Overridable Sub _restore_all()
            For Each _pi In _position_information(False)
                ' Only slots whose external devices Internal reports as restored are expanded.
                If Internal IsNot Nothing AndAlso _pi IsNot Nothing AndAlso Internal._restore_external_devices(_internal_index(_pi._index), _side(_pi._index)) Then
                    ExpandContainer(_pi._index)
                    If _pi._circuit IsNot Nothing Then
                        _pi._circuit._recreate_db_labels()
                        _pi._circuit.ReapplyReceiver()
                    End If
                End If
            Next
        End Sub

#End Region
        Protected Overridable Sub _reorientation_before_layout_operation()
            ' Empty. For switchboards, this comes handy.
        End Sub
        ''' <summary>
        ''' The flag is cleared in Finally, so it is reset even when an exception is raised inside.
        ''' </summary>
        Public Overridable Sub Reorientate(_matrix As Matrix, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True) Implements LayoutOM.Reorientate
            Try
                _undergoing_reorientation = True
                Dim _root_container = _obtain_root_container()
                Dim _doc = Document
                Dim _origin_prev As gPoint = CType(Origin.Clone, gPoint)
                ' A plain circuit inside a single-source group reorients the whole group when
                ' _upstream is set, and none of the steps below then run.
                If TryCast(Me, SwitchBoardOM) Is Nothing And TypeOf Group Is SingleSourceOM And _upstream Then
                    Group.ReorientateFigures(_matrix, _reapply_receiver)
                Else
                    ReorientateFigures(_matrix, _reapply_receiver)
                    If _reapply_receiver Then ReapplyReceiver()
                    If _reapply_receiver Then _recreate_db_labels()
                    IsManualMode = False
                    _reorientation_before_layout_operation()
                    If _layout Then
                        If Not Untethered Then
                            RaiseNeedLayout()
                            If TypeOf (Me) Is SwitchBoardOM Then RaiseDrawConductorAbove(False)
                        Else
                            ' An untethered layout keeps its place: the origin is put back and the
                            ' shift is stored as Displacement. Example: the origin is (10,5)
                            ' before and (12,5) after reorientation, so the displacement is (-2,0)
                            ' and the origin returns to (10,5).
                            Dim _translation = _origin_prev - Origin
                            Origin = _origin_prev
                            Displacement = _translation
                        End If
                    End If
                End If
            Catch ex As Exception
            Finally
                _undergoing_reorientation = False
            End Try
        End Sub
        Public Overridable Sub Reorientate(modification_kind As LayoutModificationKind, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True)
            Reorientate(Algo._matrix_from_modification_kind(Orientation, modification_kind), _upstream, _layout, _reapply_receiver)
        End Sub
        Public Sub _handle_change_of_index_post_op()
            _reset_conductor_padding_with_reorientation_alt()
        End Sub
        ''' <summary>
        ''' For switchboards the post-op runs on the central board of the active switchboard, not on
        ''' the board that was listed.
        ''' </summary>
        Public Sub _call_downstream_change_of_index_post_op()
            For Each _pi In _position_information(False)
                If _pi._circuit IsNot Nothing Then
                    Dim m = TryCast(_pi._circuit, LayoutOM)
                    If m IsNot Nothing Then
                        Dim sbm = TryCast(m, SwitchBoardOM)
                        If sbm IsNot Nothing Then
                            m = sbm.ActiveSwitchboard._obtain_central_switchboard()
                        End If
                        m._handle_change_of_index_post_op()
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Every padding entry fed by _supply has its index remapped through _f. The padding is
        ''' then rebuilt, and undo is checked before anything changes.
        ''' </summary>
        Public Overridable Sub _handle_change_of_index(_supply As LayoutOM, _f As Func(Of UInteger, UInteger))

            _check_undo()
            For Each _kvp In _conductor_padding
                If _kvp.Key._supply Is _supply Then
                    _kvp.Key._index = _f(_kvp.Key._index)
                End If
            Next
            _recreate_conductor_padding()
            _handle_change_of_index_post_op()
        End Sub
        ''' <summary>
        ''' Only entries of that supply that sit exactly at _old_index move. Other indexes are
        ''' untouched.
        ''' </summary>
        Public Overridable Sub _handle_change_of_index(_supply As LayoutOM, _old_index As UInteger, _new_index As UInteger)
            _check_undo()
            For Each _kvp In _conductor_padding
                If _kvp.Key._supply Is _supply And _kvp.Key._index = _old_index Then
                    _kvp.Key._index = _new_index
                End If
            Next
            _recreate_conductor_padding()
            _handle_change_of_index_post_op()
        End Sub
        ''' <summary>
        ''' Counts supplies that are not single-source. A lone supply counts only when the board is
        ''' coupled on either side. Examples: 1 supply, uncoupled → 0; 1 supply, coupled → 1; 3
        ''' supplies → 3.
        ''' </summary>
        Public Function _number_of_switches_from_sb(_sb As SwitchBoardOM) As UInteger
            Dim _n = (From _circuit In _sb.Supplies.Store Where TryCast(_circuit, SingleSourceOM) Is Nothing).Count
            If _n > 1 OrElse _sb._coupled_previously OrElse _sb._coupled_after Then
                Return _n
            End If
            Return 0
        End Function
        ''' <summary>
        ''' Uses the inclusive listing, so boards coupled left and right are counted too.
        ''' </summary>
        Protected Overridable Function _find_number_of_switches_internal(Optional _side As FeederSide = FeederSide.One)
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            Dim _list = _obtain_managed_dbs(_pairs, _side, True)
            Dim _n_s As Object = Nothing
            _switches_from_list(_list, _n_s)
            Return _n_s
        End Function
        ''' <summary>
        ''' Adds to the value passed in rather than setting it, so the caller must start from zero.
        ''' </summary>
        Protected Sub _switches_from_list(_list As IEnumerable, ByRef _number_of_switches As Integer)
            Dim _sb As SwitchBoardOM
            For Each o In _list
                _sb = TryCast(o, SwitchBoardOM)
                If _sb IsNot Nothing Then
                    _number_of_switches += _number_of_switches_from_sb(_sb)
                End If
            Next
        End Sub
        Protected Overridable Function _find_number_of_switches(Optional _side As FeederSide = FeederSide.One) As UInteger
            Return _find_number_of_switches_internal(_side)
        End Function
        Protected Function _total_number_of_modules_internal(_container As BasicContainer(Of CircuitOM), _second_container As BasicContainer(Of CircuitOM)) As UInteger
            Dim idx = _total_number_of_modules_alt_internal(_container, _second_container)
            Return idx
        End Function
        Protected Overridable Function _condition_for_modules(_circuit As CircuitOM) As Boolean
            Return True
        End Function

#End Region
    End Class


End Namespace
