' After a project is read, this code rebuilds the root container's layers, frames, backgrounds and
' items, attaches the tree view, restores the active supply and page, runs repairs for older
' project files, reapplies pen and text styles held in temporary dictionaries, and zooms to
' extents. Shared dictionaries map layers to integer ids on save and back to layers on load. The
' file also runs the drag-to-move ("replacement") cycle. _AddCircuitReplacementHandlers attaches
' mouse handlers when a move starts. _MouseUp removes them and calls _finish_replacement, which
' completes each moved circuit and may straighten conductors dropped nearly in line. DEBUG-only
' helpers trace switchboard and conductor state.
#Const TRACE = True
#Disable Warning IDE1006 'naming style

Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Render
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdPrimaries

Partial Public Class RootContainer
    Implements Runtime.Serialization.ISerializable, Undo.IUndoRedo, Undo.IUndoHistoryOwner

#Region "Layers"

#Region "Serialization"

#End Region

#End Region

#Region "Former Root Constructor"
#End Region

#Region "Miscellaneous inspectors"



#End Region

#Region "Former root methods"

#Region "Finish"

    ''' <summary>
    ''' Walks every GroupOM among Atoms and its downstream groups, and calls
    ''' _flag_supply_object_in_use once per distinct Switchboards collection. For each board where
    ''' that call returns True, it records the active switchboard's trimmed tree text, or "?" when
    ''' there is no such text. An exception on one board skips only that board. An exception in the
    ''' outer walk ends the walk, but the collected names are still traced.
    ''' </summary>
    Protected Sub _flag_supply_objects_in_use()
        Dim _flagged As New Generic.List(Of String)
        Try
            Dim _traversed As New Generic.HashSet(Of Object)
            For i As Integer = 0 To Atoms.Length - 1
                Dim _group = TryCast(Atoms.Item(i), GroupOM)
                If _group Is Nothing Then
                    Continue For
                End If
                For Each _group_inside In _group._downstream_groups(False)
                    Dim _switchboard = TryCast(_group_inside, SwitchBoardOM)
                    If _switchboard Is Nothing OrElse _switchboard.Switchboards Is Nothing OrElse
                        Not _traversed.Add(_switchboard.Switchboards) Then
                        Continue For
                    End If
                    Try
                        If _switchboard._flag_supply_object_in_use() Then
                            Dim _active_switchboard As CircuitOM = _switchboard.ActiveSwitchboard
                            _flagged.Add(If(_active_switchboard Is Nothing OrElse
                                _active_switchboard.TreeNode Is Nothing, "?",
                                _active_switchboard.TreeNode.Text.Trim))
                        End If
                    Catch
                        Continue For
                    End Try
                Next
            Next
        Catch
        End Try
        ' Runs after the Try, so the trace also reports a walk that was cut short by an exception.
        _trace_supply_objects_flagged(_flagged)
    End Sub

    ''' <summary>
    ''' Conditional("DEBUG") removes calls to this method, including the evaluation of their
    ''' arguments, from builds where DEBUG is not defined.
    ''' </summary>
    <Diagnostics.Conditional("DEBUG")>
    Private Shared Sub _trace_supply_objects_flagged(ByVal _flagged As Generic.List(Of String))
        ' Trace.WriteLine is itself conditional on TRACE, which the #Const at the top of this file
        ' defines. With names "A" and "B" the line ends "2 switchboard(s) ... in use: A, B". With
        ' none, it ends after "in use" with no colon.
        Diagnostics.Trace.WriteLine("On opening: " & _flagged.Count &
                                    " switchboard(s) with no supply object flagged in use" &
                                    If(_flagged.Count > 0, ": " & String.Join(", ", _flagged), "")
                                    )
    End Sub

    <Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_reshaped_conductors_opened()
        Dim _reshaped_conductors As New Generic.List(Of String)
        Dim _traversed As New Generic.HashSet(Of CircuitOM)
        ' Adds the circuit to _traversed before the null check, so each circuit, including
        ' Nothing, is examined at most once, as judged by the set's equality. A circuit whose tree
        ' node is missing is listed under the fallback text.
        Dim _obtain = Sub(_circuit As CircuitOM)
                          If Not _traversed.Add(_circuit) Then
                              Return
                          End If
                          If _circuit IsNot Nothing AndAlso
                              _circuit.Internal IsNot Nothing AndAlso
                              _circuit.Internal._has_reshaped_conductor Then
                              Dim _name As String = "Conductor not found?"
                              If _circuit.TreeNode IsNot Nothing Then
                                  _name = _circuit.TreeNode.Text.Trim
                              End If
                              _reshaped_conductors.Add(_name)
                          End If
                      End Sub
        ' Any exception, including a Nothing Switchboards or List collection, silently ends the
        ' whole walk.
        Try
            For i As Integer = 0 To Atoms.Length - 1
                Dim _group = TryCast(Atoms.Item(i), GroupOM)
                If _group Is Nothing Then
                    Continue For
                End If
                ' Envelopes
                For Each _group_inside In _group._downstream_groups(False)
                    _obtain(_group_inside)
                    Dim _switchboard = TryCast(_group_inside, SwitchBoardOM)
                    If _switchboard IsNot Nothing Then
                        For Each _envelope_potential In _switchboard.Switchboards
                            _obtain(_envelope_potential)
                        Next
                    End If
                    ' Feeders
                    For Each _feeder In _group_inside.List
                        _obtain(_feeder)
                    Next
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For each non-central switchboard that has its own layout manager, it checks whether the
    ''' board's central switchboard, a different object, also has one. If so, the board's own layout
    ''' manager is removed. _repaired stops a board reached through several groups from being
    ''' handled twice. Any exception abandons the remaining boards.
    ''' </summary>
    Protected Sub _repair_second_layout_managers()
        Try
            Dim _repaired As New Generic.List(Of SwitchBoardOM)
            For i As Integer = 0 To Atoms.Length - 1
                Dim _group = TryCast(Atoms.Item(i), GroupOM)
                If _group Is Nothing Then
                    Continue For
                End If
                For Each _board In _group._downstream_groups(False)
                    Dim _switchboard = TryCast(_board, SwitchBoardOM)
                    If _switchboard Is Nothing OrElse
                        _repaired.Contains(_switchboard) Then
                        Continue For
                    End If
                    ' Central boards and boards without a layout manager are left unchanged.
                    If _switchboard._is_central OrElse _switchboard.LayoutManagerInternal Is Nothing Then
                        Continue For
                    End If
                    Dim _central As SwitchBoardOM = _switchboard._obtain_central_switchboard()
                    ' Nothing is removed unless a separate central board exists and holds a layout
                    ' manager, so a board is never left without one on both sides.
                    If _central Is Nothing OrElse
                        _central Is _switchboard OrElse
                        _central.LayoutManagerInternal Is Nothing Then
                        Continue For
                    End If
                    ' Detected second layout manager in switchboard: removing
                    '  its reference to a second layout manager
                    _switchboard._remove_layout_manager()
                    _repaired.Add(_switchboard)
                Next
            Next
        Catch ex As Exception
            ' Nothing doing
        End Try
    End Sub

    <Diagnostics.Conditional("DEBUG")>
    Private Shared Sub _trace_second_layout_manager(ByVal _board As SwitchBoardOM,
                                                    ByVal _central As SwitchBoardOM)
        Try
            Dim _internal = _board.LayoutManagerInternal
            Dim _internal_central = _central.LayoutManagerInternal
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs the rebuild steps in a fixed order. The TreeView assignment comes after the control
    ''' reset and the layer rebuild. Its setter ignores the value unless _doc is set and registered
    ''' in ProjectResources. _tree_view can be Nothing; the tree section is then skipped, but the
    ''' repairs and the style restore still run.
    ''' </summary>
    Public Sub _finish_deserialization(ByVal _schematics_control As SchematicsControl,
                                       ByVal _layers_box As ToolStripComboBox,
                                       ByVal _tree_view As Tree.TreeView)
        ResetControlAfterDeserialization(_schematics_control, _layers_box)
        _recreate_layers_after_deserialization()
        TreeView = _tree_view
        _recreate_frames_after_deserialization()
        _recreate_layer_labels_after_deserialization()
        _recreate_trackbar_values_after_deserialization()
        _apply_frame_title_block_scales()
        _recreate_backgrounds_after_deserialization()
        _recreate_items_after_deserialization()
        _redocument_figures()
        _stop_doing_something_about_project_conversions()
        _update_trackbar_active_layer()
        ' The repair helper finishes a read project with no control and no tree view.
        If _tree_view IsNot Nothing Then
        _tree_view.ZoomToNodeAllow = False
        _tree_view.AllowMultiTreeSources = AllowMultiTreeSources
        ' With several tree sources, atoms are sorted by _ordered_hierarquic_atoms_from_roots.
        ' Each SingleSourceOM not yet in a tree view is added as a root node and expanded.
        ' Otherwise only the active supply becomes a root.
        If AllowMultiTreeSources Then
            Dim _ordered_atoms As List(Of CircuitOM) = Atoms.ToList
            _ordered_atoms.Sort(AddressOf _ordered_hierarquic_atoms_from_roots)
            For Each _main_atom In _ordered_atoms
                ' OrElse short-circuits, so TreeNode.TreeView is read only for SingleSourceOM
                ' atoms.
                If TypeOf _main_atom IsNot SingleSourceOM OrElse _
                    _main_atom.TreeNode.TreeView IsNot Nothing Then
                    Continue For
                End If
                _tree_view.Nodes.AddWithCircuit(_main_atom.TreeNode)
                _main_atom.TreeNode.Expand()
            Next
        Else
            If _active_supply IsNot Nothing Then
                _tree_view.Nodes.AddWithCircuit(_active_supply)
                _active_supply.Expand()
            End If
        End If
        ' Stores the active supply node's name in ExtendedTag, selects the node, raises the
        ' make-active-supply event and scrolls it into view.
        If _active_supply IsNot Nothing Then
            _tree_view.ExtendedTag() = CType(_active_supply, TreeNode).Name
            _tree_view.SelectedNode = _active_supply
            _tree_view._RaiseMakeActiveSupply(_active_supply)
            _active_supply.EnsureVisible
        End If
        ' The page that was active when the project was saved is shown again.
        _reset_active_layer()
        End If
        ' Fix undetected old problems
        _reset_ways_visibility_for_old_projects()
        _check_for_block_labels(Nothing)
        _fix_old_supplies()
        _general_corrections_for_old_project_files()
        _general_safeguards_for_existing_problems()
        _realign_old_supply_paddings()
        _repair_supply_overcurrent_option(_tree_view)
        _finish_deserialization_internal()
        ' Each DicTempStyles value holds the pen color at index 0, the line type at 1 and the line
        ' weight at 2. Update is called after all three are set, so each figure is refreshed once.
        For Each _figure In DicTempStyles.Keys
            _figure.PenColor = DicTempStyles(_figure)(0)
            _figure.LineType = DicTempStyles(_figure)(1)
            _figure.LineWeight = CType(DicTempStyles(_figure)(2), VdConstLineWeight)
            _figure.Update()
        Next

        ' Keys are cast to vdMText by the loop. Index 0 is the horizontal justification and index
        ' 1 the vertical. Both dictionaries must be filled before this method runs, and they are
        ' released right after.
        For Each _tex As vdMText In DicTempTxtStyles.Keys
            _tex.HorJustify = CType(DicTempTxtStyles(_tex)(0), VdConstHorJust)
            _tex.VerJustify = CType(DicTempTxtStyles(_tex)(1), VdConstVerJust)
            _tex.Update()
        Next
        DicTempStyles = Nothing
        DicTempTxtStyles = Nothing

        ' Reset the extents
        _extents = Nothing

        ' Zoom to extents of the drawing in any schematics window open.
        If _schematics_control IsNot Nothing AndAlso _schematics_control._main IsNot Nothing AndAlso
            Not _schematics_control._main.mainUnderUndoRedo Then
            _doc.ZoomExtents()
        End If
    End Sub

#End Region

#Region "Save dictionaries for layers"

    ''' <summary>
    ''' Ids are handed out in order of first sight, taken from the dictionary's current count. The
    ''' first new layer gets 0 and the next gets 1, and asking again for a known layer returns its
    ''' existing id. The dictionary is Shared, so ids are unique across every container using it
    ''' until it is cleared.
    ''' </summary>
    Public Shared Function _obtain_id_from_layer(ByVal layer As vdLayer) As Integer
        If _serialized_layers.ContainsKey(layer) Then
            Return _serialized_layers(layer)
        End If
        Dim _id As Integer = _serialized_layers.Count
        _serialized_layers(layer) = _id
        Return _id
    End Function

    ''' <summary>
    ''' An id with no recorded layer gets a new locked layer with a GUID name. It is cached, so
    ''' later lookups of the same id return that same instance. For example, asking twice for id 3
    ''' yields one layer object.
    ''' </summary>
    Public Shared Function _obtain_layer_from_id(ByVal id As Integer) As vdLayer
        If _deserialized_layers.ContainsKey(id) Then
            Return _deserialized_layers(id)
        End If
        Dim _layer As New vdLayer
        _layer.Name = Guid.NewGuid().ToString()
        _layer.Lock = True
        _deserialized_layers(id) = _layer
        Return _layer
    End Function

#End Region

    Public Sub _force_call_garbage_collector()
    End Sub

    Public Sub _call_garbage_collector()
    End Sub

    ''' <summary>
    ''' Raises ProgressChanged with 0 percent. A handler from _call_garbage_collector_lambda turns
    ''' this into a _call_garbage_collector call.
    ''' </summary>
    Protected Sub _report_progress(ByVal _worker As System.ComponentModel.BackgroundWorker)
        ' Just a placeholder to trigger progress handling
        _worker.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Meant as the DoWork handler, from _regular_garbage_collection_lambda. It loops with no exit
    ''' condition, reporting progress once a minute. BackgroundWorker raises ProgressChanged through
    ''' the context that started the worker. Exceptions from ReportProgress are swallowed so the
    ''' loop continues.
    ''' </summary>
    Protected Sub _regular_garbage_collection(ByVal _sender As Object,
                                              e As System.ComponentModel.DoWorkEventArgs)
        Dim _worker = CType(_sender, System.ComponentModel.BackgroundWorker)
        Do
            ' 1 minute
            Threading.Thread.Sleep(60000)
            Try
                _worker.ReportProgress(0)
            Catch ex As Exception
            End Try
        Loop
    End Sub


    ''' <summary>
    ''' Returned as Object. The handler ignores its sender and arguments and only calls
    ''' _call_garbage_collector. It pairs with the DoWork handler below, which triggers it.
    ''' </summary>
    Protected Function _call_garbage_collector_lambda() As Object
        Return New System.ComponentModel.ProgressChangedEventHandler(
            Sub(s, a)
                _call_garbage_collector()
            End Sub)
    End Function

    Protected Function _regular_garbage_collection_lambda() As Object
        Return New System.ComponentModel.DoWorkEventHandler(AddressOf _regular_garbage_collection)
    End Function

    ' This doesn't do much, still.
    Public Sub _remove_background_worker()
    End Sub

    Protected Sub _create_background_worker()
    End Sub

    Protected Sub _bg()
        _create_background_worker()
    End Sub

    ''' <summary>
    ''' The getter reads the tree view stored per document in ProjectResources.
    ''' </summary>
    Public Property TreeView() As Tree.TreeView
        Get
            Return ProjectResources(_doc)._tree_view
        End Get
        Set(ByVal _new_value As Tree.TreeView)
            ' Disconnect previous tree view if not done already
            If _new_value Is Nothing OrElse
                _doc Is Nothing OrElse
                Not ProjectResources.ContainsKey(_doc) Then
                Return
            End If

            ' Old handlers are disconnected while the previous tree view is still stored. New
            ' handlers are connected only after the new one is stored.
            If ProjectResources(_doc)._tree_view IsNot Nothing Then
                _disconnect_handlers_tree_view()
            End If

            ProjectResources(_doc)._tree_view = _new_value
            _connect_handlers_tree_view()
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when all of these hold: a non-Nothing circuit that is not a coupled
    ''' switchboard, a CustomFeeder that is not a bus bar trunking section or system, at least one
    ''' conductor, and a first conductor that is a PolyLine with two or more vertexes. Any exception
    ''' yields False.
    ''' </summary>
    Public Shared Function _can_be_straightened(ByVal c As CircuitOM) As Boolean
        Try
            If c Is Nothing Then
                Return False
            End If
            Dim _board = TryCast(c, SwitchBoardOM)
            If _board IsNot Nothing AndAlso
                _board.IsCoupled Then
                Return False
            End If
            Dim _feeder As CustomFeeder = TryCast(c.Internal, CustomFeeder)
            If _feeder Is Nothing OrElse
                TypeOf _feeder Is BusBarTrunkingSection OrElse
                TypeOf _feeder Is BusBarTrunkingSystem Then
                Return False
            End If
            If c.ConductorArray Is Nothing OrElse
                c.ConductorArray.Length = 0 Then
                Return False
            End If
            ' c(0UI) is the first conductor. ?. guards against a Nothing entry before Internal is
            ' read.
            Dim _conductor As PolyLine = TryCast(c(0UI)?.Internal, PolyLine)
            Return _conductor IsNot Nothing AndAlso
                _conductor.Vertexes.Count >= 2
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Straightens the first conductor when its end lies almost in line with its start. Offsets are
    ''' measured across and along the axis on which the conductor arrives. Sets
    ''' _straightened_on_drop so _finish_replacement redraws once after all moves.
    ''' </summary>
    Private Sub _straighten_if_dropped_in_line(ByVal c As CircuitOM)
        Try
            If Not _can_be_straightened(c) Then
                Return
            End If

            Dim _feeder As CustomFeeder = CType(c.Internal, CustomFeeder)
            Dim _conductor As PolyLine = CType(c(0UI).Internal, PolyLine)
            Dim _start As gPoint = _conductor.StartOnDrawing
            ' The last vertex is in the conductor's own coordinates. The ECS matrix transforms it
            ' to the drawing space of StartOnDrawing, so the two points can be compared.
            Dim _ending As Vertex = _conductor.Vertexes()(_conductor.Vertexes.Count - 1)
            Dim _ending_point = _conductor.ECSMatrix.Transform(
                New gPoint(_ending.x, _ending.y, _ending.z)
            )
            ' Along Y, the "parallel" offset is the sideways x drift and the "vertical" offset is
            ' the run length in y. Along X they swap.
            Dim _conductor_along_y As Boolean = _feeder.ConductorArrivesAlongY()
            Dim _difference_parallel As Double = If(_conductor_along_y,
                Math.Abs(_start.x - _ending_point.x),
                Math.Abs(_start.y - _ending_point.y))
            Dim _difference_vertical As Double = If(_conductor_along_y,
                Math.Abs(_start.y - _ending_point.y),
                Math.Abs(_start.x - _ending_point.x))
            ' Suppose _straight_snap were 1. A start of (10,0) and an end of (10.4,50) along Y
            ' give a drift of 0.4 and a length of 50, so the conductor is straightened. A drift of
            ' 2 or a length of 0.5 leaves it unchanged.
            If _difference_parallel > _straight_snap OrElse
                _difference_vertical <= _straight_snap Then
                Return
            End If
            ' A conductor already straightened in manual mode is left unchanged while its drift
            ' stays within _pad_factor.
            If _conductor.ManualMode AndAlso
                _conductor.Straightened AndAlso
                _difference_parallel <= _pad_factor Then
                Return
            End If

            ' Make straight passing null as IUndoRedo parameter
            ' because _curve.PutStartEndPointToWCS will not be called explicitly:
            ' _conductor.StartEndPointsReadOnly(so easy) will convey undoing/redoing
            ' information to the circuit replacement (see undo/redo handlers).
            _feeder.MakeStraightConductor(Nothing, Nothing)
            _straightened_on_drop = True

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears the move flags first. While a replacement is in progress, it completes the primary
    ''' circuit and then every other selected feeder. Each reuses _selection_for_replacement as the
    ''' current circuit until it is restored below. Then it removes grips, closes a section's undo
    ''' span, redraws once if anything was straightened, and marks the project modified. The normal
    ''' mouse-move handler and the cleared state are restored in every case.
    ''' </summary>
    Private Sub _finish_replacement()
        _circuit_replacement_moving = False
        _UnderOrthogonalMoveStarted = False
        StopHorizontalMove = False
        StopVerticalMove = False
        getReadyForReplacement = False
        If _circuit_replacement AndAlso
            _selection_for_replacement IsNot Nothing Then
            If _selectionOrigin Is Nothing Then
                _selectionOrigin = New gPoint
            End If
            Dim _thisGroup = _selection_for_replacement.Group
            ' Slight reorganization of code because the handler deadlocked
            '  due to a BoardModified event raised by the undo/redo system
            Dim _current_start_point = _selection_for_replacement(False) - _selectionOrigin
            Dim _board = TryCast(_selection_for_replacement, SwitchBoardOM)
            If _board IsNot Nothing Then
                _board.Movement = False
            End If
            ' IsMouseMoved is checked again at each use, against the current mouse position in
            ' client coordinates.
            If IsMouseMoved(BaseControl.PointToClient(Control.MousePosition)) Then
                _selection_for_replacement.RaiseDrawConductor()
            End If
            If TypeOf _selection_for_replacement Is BusBarTrunkingSectionOM Then
                _selection_for_replacement.Internal.Update()
                _selection_for_replacement.Update()
            End If
            If _thisGroup IsNot Nothing Then
                _thisGroup.AfterModification()
            End If
            If IsMouseMoved(BaseControl.PointToClient(Control.MousePosition)) Then
                _straighten_if_dropped_in_line(_selection_for_replacement)
            End If
            Dim _this_selection = _selection_for_replacement
            ' The other selected feeders get the same steps as the primary circuit. Only figures
            ' allowed by the control that are CustomFeeders count. The primary is skipped by a
            ' reference comparison.
            If MultiSelectionContainsCircuit(_this_selection) Then
                For Each _figure In _schematics_control._multi_selections_for_transformation
                    If Not _schematics_control.AllowInSelection(_figure) OrElse
                        TypeOf _figure IsNot CustomFeeder Then
                        Continue For
                    End If
                    Dim _bar_feeder As CustomFeeder = CType(_figure, CustomFeeder)
                    ' The circuit of each feeder comes from the ExtendedTag of its owner's tree
                    ' node.
                    _selection_for_replacement = _bar_feeder.ref.TreeNode.ExtendedTag
                    If _selection_for_replacement Is _this_selection Then
                        Continue For
                    End If
                    Dim _selection_group = _selection_for_replacement.Group
                    ' Slight reorganization of code because the handler deadlocked
                    '  due to a BoardModified event raised by the undo/redo system
                    _current_start_point = _selection_for_replacement(False) - _selectionOrigin
                    Dim _board_replaced = TryCast(_selection_for_replacement, SwitchBoardOM)
                    If _board_replaced IsNot Nothing Then
                        _board_replaced.Movement = False
                    End If
                    If IsMouseMoved(BaseControl.PointToClient(Control.MousePosition)) Then
                        _selection_for_replacement.RaiseDrawConductor()
                    End If
                    If _selection_group IsNot Nothing Then
                        _selection_group.AfterModification()
                    End If
                    If IsMouseMoved(BaseControl.PointToClient(Control.MousePosition)) Then
                        _straighten_if_dropped_in_line(_selection_for_replacement)
                    End If
                    _selection_for_replacement.UndergoingReplacement = False
                Next
            End If
            ' Restores the primary circuit after the loop changed the field.
            _selection_for_replacement = _this_selection
            _selection_for_replacement.UndergoingReplacement = False
            _selection_for_replacement.Internal._remove_grips()
            If TypeOf _selection_for_replacement Is BusBarTrunkingSectionOM Then
                ' Closes the undo span that _AddCircuitReplacementHandlersForSection opened, using
                ' the same lock object.
                TreeView._RaiseNeedsEndUndo(_undo_lock_for_section_replacement)
            End If
            If _straightened_on_drop Then
                _straightened_on_drop = False
                ' When a redraw lock is held, the redraw is left to whoever holds it.
                If _lock_redraw Is Nothing Then
                    _doc.Redraw(True)
                End If
            End If
            ' Grip functioning issues: secondary canvas refresh issues
            _schematics_control._ptr_root._call_garbage_collector()
            ' Assigning "*" through IsSave marks the project as having unsaved changes.
            _schematics_control._main.IsSave() = "*"
        End If
        _PutMouseMove()
        _circuit_replacement = False
        _selection_for_replacement = Nothing
        _selection_group = Nothing
    End Sub

    ' Section event handlers
    Protected Function _section_replacement_lambda_bt() As MouseEventHandler
        Return AddressOf _MouseMoveSectionBT
    End Function

    Protected Function _section_replacement_lambda_tb() As MouseEventHandler
        Return AddressOf _MouseMoveSectionTB
    End Function

    Protected Function _section_replacement_lambda_lr() As MouseEventHandler
        Return AddressOf _MouseMoveSectionLR
    End Function

    Protected Function _section_replacement_lambda_rl() As MouseEventHandler
        Return AddressOf _MouseMoveSectionRL
    End Function

    ''' <summary>
    ''' The undo span opens only on the first entry, while _section_replacement_moving is still
    ''' False, and is named from _selection's tree text. One MouseMove handler is then attached,
    ''' chosen by trunk orientation. An orientation matching none of the four attaches nothing.
    ''' </summary>
    Protected Sub _AddCircuitReplacementHandlersForSection()
        ' When replacing a bar section or bar system to the right then
        '  replace the handler in the existing position: slight overkill but
        '  graceful not to duplicate code in these particular handlers :)
        If _selection_for_replacement Is Nothing OrElse
            Not TypeOf _selection_for_replacement Is BusBarTrunkingSectionOM Then
            Return
        End If
        If Not _section_replacement_moving Then
            Dim _name As String = ""
            If _selection.TreeNode IsNot Nothing Then
                _name = _selection.TreeNode.Text
            End If
            TreeView._RaiseNeedsBeginUndoSpanningEvents(
                "Section replacement " & _name, False,
                _undo_lock_for_section_replacement)
        End If
        _circuit_replacement = True
        _section_replacement_moving = True
        _selection_for_replacement.UndergoingReplacement = True
        _selection_for_replacement._check_undo()
        Dim _trunk_orientation = CType(_selection_for_replacement,
                                       BusBarTrunkingSectionOM).TrunkOrientation
        If _trunk_orientation = TrunkOrientation.BottomToTop Then
            AddHandler _control.MouseMove, _section_replacement_lambda_bt()
            Return
        End If
        If _trunk_orientation = TrunkOrientation.TopToBottom Then
            AddHandler _control.MouseMove, _section_replacement_lambda_tb()
            Return
        End If
        If _trunk_orientation = TrunkOrientation.LeftToRight Then
            AddHandler _control.MouseMove, _section_replacement_lambda_lr()
            Return
        End If
        If _trunk_orientation = TrunkOrientation.RightToLeft Then
            AddHandler _control.MouseMove, _section_replacement_lambda_rl()
        End If
    End Sub

    ''' <summary>
    ''' The regular mouse-move handler is detached first. _finish_replacement attaches it again with
    ''' _PutMouseMove. MouseUp and MouseLeave are attached for every kind of circuit.
    ''' </summary>
    Private Sub _AddCircuitReplacementHandlers()
        _RemoveMouseMove()
        getReadyForReplacement = True
        AddHandler _control.MouseUp, AddressOf _MouseUp
        AddHandler _control.MouseLeave, AddressOf _MouseLeave
        If Not TypeOf _selection_for_replacement Is BusBarTrunkingSectionOM Then
            Try
                If _selection_for_replacement IsNot Nothing Then
                    ' The snap base is set to the upper-left corner of the insert's bounding box
                    ' after transforming it to world space. If this fails, snapping keeps its
                    ' previous base.
                    Dim _insert As vdInsert = _selection_for_replacement.Internal._insert
                    Dim _box As New MiviTro.Geometry.Box(_insert.BoundingBox)
                    _box.TransformBy(_selection_for_replacement.Internal.ECSMatrix)
                    _doc.SnapBase = _box.UpperLeft
                End If
            Catch ex As Global.System.Exception
            End Try
            AddHandler _control.OnActionMouseMove, AddressOf _OnActionMouseMove
            Return
        End If
        _AddCircuitReplacementHandlersForSection()
    End Sub

    ''' <summary>
    ''' The moving flag is cleared even when the selection is not a section. The trunk orientation
    ''' must match the one used when the handler was added; otherwise a different delegate is
    ''' removed and the attached one stays.
    ''' </summary>
    Protected Sub _RemoveCircuitReplacementHandlersForSection()
        _section_replacement_moving = False
        If _selection_for_replacement Is Nothing OrElse
            Not TypeOf _selection_for_replacement Is BusBarTrunkingSectionOM Then
            Return
        End If
        Dim _trunk_orientation =
            CType(_selection_for_replacement, BusBarTrunkingSectionOM).TrunkOrientation
        If _trunk_orientation = TrunkOrientation.BottomToTop Then
            RemoveHandler _control.MouseMove, _section_replacement_lambda_bt()
            Return
        End If
        If _trunk_orientation = TrunkOrientation.TopToBottom Then
            RemoveHandler _control.MouseMove, _section_replacement_lambda_tb()
            Return
        End If
        If _trunk_orientation = TrunkOrientation.LeftToRight Then
            RemoveHandler _control.MouseMove, _section_replacement_lambda_lr()
            Return
        End If
        If _trunk_orientation = TrunkOrientation.RightToLeft Then
            RemoveHandler _control.MouseMove, _section_replacement_lambda_rl()
        End If
    End Sub

    ''' <summary>
    ''' Decides by the current _selection_for_replacement. It must therefore run before
    ''' _finish_replacement sets that field to Nothing.
    ''' </summary>
    Private Sub _RemoveCircuitReplacementHandlers()
        RemoveHandler _control.MouseUp, AddressOf _MouseUp
        RemoveHandler _control.MouseLeave, AddressOf _MouseLeave
        If Not TypeOf _selection_for_replacement Is BusBarTrunkingSectionOM Then
            RemoveHandler _control.OnActionMouseMove, AddressOf _OnActionMouseMove
            Return
        End If
        _RemoveCircuitReplacementHandlersForSection()
    End Sub

    ''' <summary>
    ''' AddHandler does not check for an existing subscription, so each call without a matching
    ''' _RemoveMouseMove adds another one.
    ''' </summary>
    Public Sub _PutMouseMove()
        AddHandler _control.MouseMove, AddressOf Move_Hndler
    End Sub

    Public Sub _RemoveMouseMove()
        RemoveHandler _control.MouseMove, AddressOf Move_Hndler
    End Sub

    Public Sub _MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Records the drawing-space cursor position at the moment the button is pressed.
        _olp = _doc.CursorPos(e.Location)
    End Sub

    ''' <summary>
    ''' Handlers are removed while the selection is still set, because their removal depends on its
    ''' type. Only then does _finish_replacement complete and clear the move.
    ''' </summary>
    Public Sub _MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MouseDown = False
        _RemoveCircuitReplacementHandlers()
        _finish_replacement()
    End Sub

#End Region

End Class
