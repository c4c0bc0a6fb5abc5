' Handles mouse clicks on the schematic drawing and clicks relayed from the circuit tree, turning
' each into a selection change or a click event on a drawn shape or circuit. Click_Hndler
' hit-tests the figures under the cursor, keeps the first one that matches a known shape kind, and
' sends a left or right click to it, or to the background and the tree path when nothing matches.
' Treenode_to_Circuit_ClickHandler passes the tree's selected node on to
' Click_Hndler_From_Circuit, and Left_Click_Hndler_From_Circuit makes a circuit the current
' selection and syncs the tree with it. These methods share the class fields for the selection,
' the selection group, the originating circuit and the last cursor position, so each click clears
' or overwrites what the previous click left. The helper functions read grip-selection arrays,
' whose first element holds GripSelection flags and whose last element holds the picked figure.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects

Partial Public Class RootContainer
    Implements System.Runtime.Serialization.ISerializable, Undo.IUndoRedo, Undo.IUndoHistoryOwner

#Region "Graphic --------------------------------------------------------------"

    Public Sub Click_Hndler(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        _pending_label_pick = Nothing
        ' Clicks are ignored during a multi-select, while a description is being moved, or before
        ' a schematics control is attached; clearing the pending label pick first means even an
        ' ignored click discards it.
        If _under_multi_select() OrElse _performing_move_description_action OrElse _schematics_control Is Nothing Then Return
        If _schematics_control.FrameConsumesMouseDown(e) Then Return
        _from_right_click_to_tree = False

        ' No selection is changed while undo/redo, a calculation update, an extension action or an
        ' incomer move is running, because those operations rely on the current selection fields.
        If _schematics_control._main.mainUnderUndoRedo OrElse
           _schematics_control._main.underUpdateCalcs OrElse
           _performing_extension_action OrElse _performing_move_incomers_action Then Exit Sub


        Dim _selected_base_shape_for_element As PelmeRa.VDFTypes.BaseShape = Nothing
        Dim _label As MiviTro.Professional.vdFigures.vdMText = Nothing
        Dim _connected_shape As PelmeRa.VDFTypes.BaseShape = Nothing

        ' The active polyline and frame-move flag are cleared on every click, so they stay set
        ' only if this click picks them again.
        _ActivePolyline = Nothing
        _ActivePolylineShape = Nothing
        _AllowMoveFrame = False

        ' Hit-testing is done only when not in drawing mode and not panning or zooming; otherwise
        ' the click only resets the fields above.
        If Not DrawingMode AndAlso Not _schematics_control.underPan AndAlso Not _schematics_control.underZoomAction Then
            _ActivePolylineShape = Nothing
            _ActivePolyline = Nothing

            ' A left click starts a new selection, so the base shape and group are cleared; a
            ' right click keeps them so the context menu can act on the current selection.
            If e.Button = MouseButtons.Left Then
                _selection_base_shape = Nothing
                _selection_group = Nothing
            End If


            Dim p As New Point(e.Location)
            Dim figs = New MiviTro.Generics.vdArray(Of MiviTro.Professional.vdPrimaries.vdFigure)

            Dim ents = New MiviTro.Generics.vdArray(Of MiviTro.Geometry.Matrix)
            Try
                _most_recent_location = New Point(p)
                ' The grips of the previous selection are removed before the new hit test, so at
                ' most one selection shows grips.
                If Not _selection Is Nothing Then
                    _selection.Internal._remove_grips()
                    _selection = Nothing
                    _selection_for_double_click = Nothing
                End If
                If Not _originating_circuit Is Nothing Then
                    _originating_circuit = Nothing
                End If
            Catch ex As Exception
                _originating_circuit = Nothing
            End Try

            Dim _frozen As Boolean = False
            Try
                ' The reference list of active-layer entities is fetched lazily and cached across
                ' clicks; it is reset to Nothing on failure so the next click fetches it again.
                If _ActiveLayersEntities Is Nothing Then _ActiveLayersEntities = _doc.ActiveLayer.GetReferenceObjects
                ' Entity draw events are frozen while hit-testing; the _frozen flag makes the
                ' Catch pop the stack only when this Push succeeded, keeping pushes and pops
                ' matched.
                _doc.FreezeEntityDrawEvents.Push(True)
                _frozen = True
                ' Fills figs, with their matrices in ents, with every inner entity within an
                ' aperture of 5 around the point.
                _doc.ActiveLayOut.GetInnerEntitiesListFromPoint(_ActiveLayersEntities, p, 5, figs, ents, True)
                _frozen = False
                _doc.FreezeEntityDrawEvents.Pop()
            Catch ex As Exception
                If _frozen Then _doc.FreezeEntityDrawEvents.Pop()
                _ActiveLayersEntities = Nothing
                Return
            End Try

            Try

                If figs.Count > 0 Then
                    ' The branches are tested in this order, and the first figure that matches a
                    ' branch ending in Exit For decides the element, so both the hit order and the
                    ' branch order matter.
                    For i As Integer = 0 To figs.Count - 1
                        If TypeOf figs.Item(i) Is BaseShape AndAlso
                            Not TypeOf figs.Item(i) Is Conductor AndAlso
                            Not TypeOf figs.Item(i) Is Cable AndAlso
                            Not TypeOf figs.Item(i) Is PolyLine AndAlso
                            Not TypeOf figs.Item(i) Is SupplyLabel Then
                            _selected_base_shape_for_element = figs.Item(i)
                            _selection_base_shape = _selected_base_shape_for_element
                            ' A frame figure also enables frame moving for the drag that follows
                            ' this click.
                            If TypeOf _selected_base_shape_for_element Is FrameFigure Then
                                Dim _frame As FrameFigure = _selected_base_shape_for_element
                                _AllowMoveFrame = True
                            End If
                            Exit For
                        ElseIf TypeOf figs.Item(i) Is Conductor Then
                            _selected_base_shape_for_element = figs.Item(i)
                            _selection_base_shape = _selected_base_shape_for_element
                            Exit For
                        ElseIf TypeOf figs.Item(i) Is SPDCable Then
                            _selected_base_shape_for_element = figs.Item(i)
                            Exit For
                        ElseIf TypeOf figs.Item(i) Is Incomer Then
                            _selected_base_shape_for_element = figs.Item(i)
                            _selection_base_shape = _selected_base_shape_for_element
                            Exit For
                        ElseIf TypeOf figs.Item(i) Is Bridge Then
                            _selected_base_shape_for_element = figs.Item(i)
                            _selection_base_shape = _selected_base_shape_for_element

                            Exit For
                        ElseIf TypeOf figs.Item(i) Is PolyLine OrElse TypeOf figs.Item(i) Is vdPolyline Then
                            If e.Button = MouseButtons.Left Then
                                ' All figures are scanned again, so the last PolyLine and the last
                                ' vdPolyline in hit order are the ones kept.
                                For j As Integer = 0 To figs.Count - 1
                                    If TypeOf figs.Item(j) Is PolyLine Then
                                        _ActivePolylineShape = figs.Item(j)
                                    ElseIf TypeOf figs.Item(j) Is vdPolyline Then
                                        _ActivePolyline = figs.Item(j)
                                    End If
                                Next
                                ' A vdPolyline with fewer than 3 vertices is dropped together with
                                ' its shape.
                                If Not _ActivePolyline Is Nothing AndAlso _ActivePolyline.VertexList.Count < 3 Then
                                    _ActivePolyline = Nothing
                                    _ActivePolylineShape = Nothing
                                End If
                                If Not _ActivePolyline Is Nothing AndAlso Not _ActivePolylineShape Is Nothing AndAlso Not _schematics_control.underSymbolFunction Then
                                    Dim pp As MiviTro.Geometry.gPoint = New MiviTro.Geometry.gPoint()
                                    ' The cursor is mapped into the polyline shape's own
                                    ' coordinates by the inverse of its ECS matrix, so the segment
                                    ' lookup works in the polyline's local space.
                                    _ActivePolylineShape.ECSMatrix.GetInvertion.TransformPt(_doc.CursorPos(p), pp)
                                    ' The nearest segment index is found with a tolerance of 0.1
                                    ' in those local coordinates.
                                    _ActivePolylineClosestIndex = _ActivePolyline.SegmentIndexFromPoint(pp, 1 / 10)
                                    ' The flag is set only while getUserPoint waits for the user's
                                    ' point, which lets the control treat that input as editing
                                    ' the active polyline.
                                    _schematics_control.underActivePolyline = True
                                    _doc.Redraw(True)
                                    Dim ff As Boolean = _doc.OrthoMode
                                    Dim ou As MiviTro.Geometry.gPoint = _doc.ActionUtility.getUserPoint
                                    _schematics_control.underActivePolyline = False
                                    Exit For
                                End If
                            End If
                        End If

                    Next
                End If

                If Not _selected_base_shape_for_element Is Nothing Then
                    Select Case e.Button
                        Case MouseButtons.Left ' Left Click
                            ' The cursor's world position and the screen point are stored so a
                            ' following drag or label move can measure from them.
                            _mouseX = _doc.CursorPos(p).x
                            _mouseY = _doc.CursorPos(p).y
                            _old_cursor = p
                            If Not _label Is Nothing AndAlso TypeOf _connected_shape Is PelmeRa.VDFTypes.PowerSource Then
                                MoveDescription(_connected_shape.ref)
                                Exit Sub
                            ElseIf Not _label Is Nothing AndAlso
                                _selected_base_shape_for_element._label_two Is _label AndAlso
                                Not _connected_shape Is Nothing Then
                                ' begin _moving _label
                                If _MovingLabelFromClick Is _label Then
                                    _MovingLabelFromClick = Nothing
                                Else
                                    _MovingLabelFromClick = _label
                                    MoveCalcLabel(_connected_shape.ref, False)
                                End If
                            Else
                                _MovingLabelFromClick = Nothing
                                ' A plain left click cancels any label move started by an earlier
                                ' click and raises a left click on the shape at the world cursor
                                ' position.
                                _selected_base_shape_for_element.RaiseClicked(_doc.CursorPos(p), Click.Left)
                            End If

                        Case MouseButtons.Right ' Right Click
                            ' a label picked under the cursor takes the right click
                            ' before the shape does.
                            Dim _mText_hit As LabelMenuPick = _label_pick_for_right_click(figs, _doc.CursorPos(p))
                            If Not _mText_hit Is Nothing Then
                                _mText_hit.Shape.RaiseClicked(_doc.CursorPos(p), Click.Right)
                                Exit Sub
                            End If
                            _selected_base_shape_for_element.RaiseClicked(_doc.CursorPos(p), PelmeRa.Primitives.Click.Right)

                    End Select
                Else
                    ' A right click on empty space runs the background handler, then tries the
                    ' tree's selected circuit at this screen point, which fires only if the point
                    ' is inside that circuit's box.
                    If e.Button = MouseButtons.Right Then
                        _handle_right_click_to_background()
                        Treenode_to_Circuit_ClickHandler(p, True)
                    End If

                End If

            Catch ex As Exception

            End Try

        End If

    End Sub






    ''' <summary>
    ''' Turns the tree's selected node into a click on its drawn circuit. A location with X &gt; 0
    ''' is treated as a screen point, and the click fires only when that point falls inside the
    ''' graphic's _BoxDB; a location with X &lt;= 0, such as Point.Empty, fires the click at once.
    ''' </summary>
    Public Sub Treenode_to_Circuit_ClickHandler(ByVal location As System.Drawing.Point, ByVal right_click As Boolean)
        Try
            Dim _click As Click = Click.Left
            If right_click Then
                _click = Click.Right
            End If
            If Not TreeView.SelectedNode Is Nothing AndAlso Not TreeView.SelectedNode.ExtendedTag Is Nothing Then
                ' The previous selection is remembered as the originating circuit before the click
                ' replaces it.
                _originating_circuit = _selection
                ' Distribution boards, distributions and floating final circuits whose source is a
                ' CircuitOM are clicked as distribution circuits, using the graphic of the tag's
                ' source.
                If (TreeView.SelectedNode.TreeNodeType = ElectricalOMCommon.element.EnumTreeNodeType.DB OrElse
                        TreeView.SelectedNode.TreeNodeType = ElectricalOMCommon.element.EnumTreeNodeType.Distribution OrElse
                        (TreeView.SelectedNode.TreeNodeType = ElectricalOMCommon.element.EnumTreeNodeType.FC AndAlso DirectCast(TreeView.SelectedNode, ElectricalOMCommon.element).Floating)) AndAlso
                        TypeOf TreeView.SelectedNode.ExtendedTag.source Is PelmeRa.Primitives.CircuitOM Then
                    ' Late binding on Object is used here, so ref and the _BoxDB cast are resolved
                    ' at run time.
                    Dim cir As Object = TreeView.SelectedNode.ExtendedTag.source._graphic
                    If location.X > 0 Then
                        _mouseX = _doc.CursorPos(location).x
                        _mouseY = _doc.CursorPos(location).y
                    End If
                    If location.X > 0 Then
                        ' checking the grip title box when a location is given
                        If CType(cir, CustomFeeder)._BoxDB.PointInBox(_doc.CursorPos(location)) Then
                            Click_Hndler_From_Circuit(cir.ref, _click, New Object() {PelmeRa.Primitives.GripSelection.DistributionCircuit}, False)
                        Else
                            cir = Nothing
                        End If
                    Else
                        Click_Hndler_From_Circuit(cir.ref, _click, New Object() {PelmeRa.Primitives.GripSelection.DistributionCircuit}, False)
                    End If
                ElseIf TreeView.SelectedNode.TreeNodeType = ElectricalOMCommon.element.EnumTreeNodeType.FC Then
                    If TypeOf TreeView.SelectedNode.ExtendedTag._graphic Is FinalCircuit OrElse
                            TypeOf TreeView.SelectedNode.ExtendedTag._graphic Is SPD Then
                        Dim cir As Object = TreeView.SelectedNode.ExtendedTag._graphic
                        If location.X > 0 Then
                            _mouseX = _doc.CursorPos(location).x
                            _mouseY = _doc.CursorPos(location).y
                        End If
                        If location.X > 0 Then
                            If CType(cir, VDFTypes.CustomFigure)._BoxDB.PointInBox(_doc.CursorPos(location)) Then
                                Click_Hndler_From_Circuit(cir.ref, _click, New Object() {PelmeRa.Primitives.GripSelection.Element}, False)
                            Else
                                cir = Nothing
                            End If
                        Else
                            Click_Hndler_From_Circuit(cir.ref, _click, New Object() {PelmeRa.Primitives.GripSelection.Element}, False)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failed conversion or click leaves no originating circuit behind.
            _originating_circuit = Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Makes a circuit the current selection and syncs the tree with it; nothing happens while
    ''' redraw is disabled, in drawing mode, during an extension or symbol insertion, or under
    ''' multi-select.
    ''' </summary>
    Public Sub Left_Click_Hndler_From_Circuit(ByVal circuit As CircuitOM)
        If _doc.DisableRedraw OrElse DrawingMode OrElse _performing_extension_action OrElse _performing_insert_symbol_action Then Exit Sub
        Dim _feeder As FeederOM = TryCast(circuit, FeederOM)
        Dim _source_circuit As SingleSourceOM
        Dim _treeview As ElectricalOMCommon.Tree.TreeView = TreeView()
        Dim _sb As SwitchBoardOM
        If _under_multi_select() Then
            Exit Sub
        End If
        ' For a feeder the selection moves up to its group, and to the group's switchboard when
        ' the group is a single-source circuit that has one; the double-click target stays the
        ' group.
        If Not _feeder Is Nothing Then
            _selection = _feeder.Group
            _selection_for_double_click = _selection
            _source_circuit = TryCast(_selection, SingleSourceOM)
            If Not _source_circuit Is Nothing AndAlso Not _source_circuit.switch_board Is Nothing Then
                _selection.Internal._remove_grips()
                _selection = _source_circuit.switch_board
                _selection.Internal._draw_grips()
            End If
            ' When that layout is acting as an extension, the selection becomes the upstream
            ' distribution board of the extension board.
            Dim _layout As LayoutOM = _selection
            If _layout._acting_extension Then
                _selection = CType(_layout, ExtensionBoardOM)._obtain_upstream_db
            End If

        Else
            _selection = circuit
            _selection_for_double_click = _selection
        End If
        ' The selection group is the switchboard's layout manager or the circuit's group, and it
        ' is discarded when it lies on another layer, so group actions stay on one layer.
        If Not _selection Is Nothing Then
            _sb = TryCast(_selection, SwitchBoardOM)
            If Not _sb Is Nothing Then
                _selection_group = _sb.LayoutManager
            Else
                _selection_group = _selection.Group
            End If
            If Not _selection_group Is Nothing Then
                If _selection_group.Layer IsNot _selection.Layer Then
                    _selection_group = Nothing
                End If
            End If
            ' The replacement target, manual-mode flag, replacement handlers and selection origin
            ' are all taken from the final selection, after any redirect above.
            _selection_for_replacement = _selection
            _selection_is_manual_mode = _selection.IsManualMode
            _AddCircuitReplacementHandlers()
            _selectionOrigin = New MiviTro.Geometry.gPoint(_selection(False))
            Dim _node As ElectricalOMCommon.Tree.TreeNode = circuit.TreeNode
            If Not _node Is Nothing Then
                ' The tree is synced only for circuits on the active layer, with zooming to the
                ' node turned off so selecting the node does not move the view; afterwards it is
                ' set back to True, not to its earlier value.
                If circuit.Layer Is _doc.ActiveLayer Then
                    _treeview.ZoomToNodeAllow = False
                    ' A switchboard node that is not attached to any tree view cannot be selected,
                    ' so its automatic spare node is selected instead, with the zoom setting saved
                    ' and restored around that step.
                    If DirectCast(_node, System.Windows.Forms.TreeNode).TreeView Is Nothing AndAlso TypeOf _node.Tag Is SwitchBoardOM Then
                        Dim _spare_node As ElectricalOMCommon.Tree.TreeNode = CType(_node.Tag, SwitchBoardOM).getAutoSpareNodeFromAll
                        If Not _spare_node Is Nothing Then
                            Dim old As Boolean = TreeView.ZoomToNodeAllow
                            TreeView.ZoomToNodeAllow = False
                            TreeView.SelectedNode = _spare_node
                            TreeView.ZoomToNodeAllow = old
                        End If
                    Else
                        _treeview.SelectedNode = _node
                    End If
                    _treeview.ZoomToNodeAllow = True
                End If
            End If
        End If
    End Sub

#End Region

#Region "Functions --------------------------------------------------------------"

    ''' <summary>
    ''' Resolves a grip index to a circuit in the group, looking in List first and then in
    ''' ListSwitchboards at the same index; it returns Nothing when no slot qualifies.
    ''' </summary>
    Protected Function _circuit_from_grip_selection(ByVal _group As GroupOM, ByVal index As UInt32) As CircuitOM
        Dim _circuit As CircuitOM
        Dim _rule As Boolean = True
        Dim _phase_offset As UInt32
        If _group.Phase = ElectricalOMCommon.Elements.Phase.L1L2L3 Then
            ' Example: index 7 in a three-phase group gives offset 1, so slots 7 and then 6 are
            ' tried; index 6 gives offset 0, so only slot 6 is tried.
            _phase_offset = index Mod 3  'for three-phase groups we need to offset the index to stay only on the whole sets
        Else
            _phase_offset = 0
        End If
        For _i As Integer = index To index - _phase_offset Step -1 'stepping down to the current phase in the set
            _circuit = _group.List.Item(_i)
            If _circuit Is Nothing Then _circuit = _group.ListSwitchboards.Item(_i)
            ' The first slot tried, the given index, is accepted whenever it holds a circuit;
            ' lower slots are accepted only if their circuit is not a single L1, L2 or L3 phase.
            If Not _circuit Is Nothing AndAlso (_rule Or Not (_circuit.Phase = ElectricalOMCommon.Elements.Phase.L1 Or _circuit.Phase = ElectricalOMCommon.Elements.Phase.L2 Or _circuit.Phase = ElectricalOMCommon.Elements.Phase.L3)) Then 'to handle a group that was supposed to be three-phase but morphed to single-phase
                Return _circuit
            End If
            _rule = False
        Next
        Return Nothing
    End Function


    Public Sub _add_to_functions(ByVal _condition As Boolean, ByVal _functions As List(Of System.Array))
        If _condition Then
            ' The entry is always named "Coupling" and marked True; its third element equals the
            ' condition.
            _functions.Add(New Object() {"Coupling", True, True})
        Else
            _functions.Add(New Object() {"Coupling", True, False})
        End If
    End Sub

#End Region

#Region "Helpers -------------------------------------------------------------"
    ''' <summary>
    ''' True only when the selected tree node is an element whose type element exists and is a
    ''' spare, and the element is not an SPD.
    ''' </summary>
    Public Function isSpareTypeTreenode() As Boolean
        If Not TreeView.SelectedNode Is Nothing AndAlso
        TypeOf TreeView.SelectedNode Is element AndAlso
        Not CType(TreeView.SelectedNode, element).TypeElement Is Nothing AndAlso
       CType(TreeView.SelectedNode, element).TypeElement.IsSpare AndAlso
       Not CType(TreeView.SelectedNode, element).SPD Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True when the last grip-selection element is a Cable; an empty array, a non-cable
    ''' last element, or an exception all give False, the last two through the function's default
    ''' return value.
    ''' </summary>
    Public Function IsGripSelectionCable(ByVal grip_selection As Object()) As Boolean
        Try
            If grip_selection.Length > 0 Then
                If TypeOf grip_selection.Last Is Cable Then
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same shape as the cable check, but for an Incomer as the last element.
    ''' </summary>
    Public Function IsGripSelectionIncomer(ByVal grip_selection As Object()) As Boolean
        Try
            If grip_selection.Length > 0 Then
                If TypeOf grip_selection.Last Is Incomer Then
                    Return True
                End If
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function IsGripSelectionCableOrIncomerOrSpecialDevice(ByVal grip_selection As Object()) As Boolean
        Try
            ' The last element is tested as the picked figure and the first as GripSelection
            ' flags; any exception, such as a Nothing array, gives False.
            If grip_selection.Length > 0 AndAlso (TypeOf grip_selection.Last Is Cable Or TypeOf grip_selection.Last Is Incomer Or grip_selection(0).HasFlag(PelmeRa.Primitives.GripSelection.SpecialDevice)) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True only for a circuit that is neither leveled nor single-source and has a parent that is
    ''' not single-source and lies on the same layer. The AndAlso order checks the parent for
    ''' Nothing before reading its layer, and once g passes the first two tests it must be a
    ''' LayoutOM, because DirectCast throws otherwise.
    ''' </summary>
    Public Function _allow_extension_layout_functions(ByVal g As CircuitOM) As Boolean
        Return Not TypeOf g Is LeveledOM AndAlso
               Not TypeOf g Is SingleSourceOM AndAlso
               Not TypeOf DirectCast(g, LayoutOM).Parent Is SingleSourceOM AndAlso
               Not DirectCast(g, LayoutOM).Parent Is Nothing AndAlso
               DirectCast(g, LayoutOM).Layer Is DirectCast(g, LayoutOM).Parent.Layer
    End Function


#End Region

End Class
