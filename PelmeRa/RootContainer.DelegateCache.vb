' Helper classes nested in RootContainer: predicates, text formatters and state holders that
' RootContainer code passes to list and tree searches, plus the routine that puts an orphaned
' circuit back under a supply. DelegateCache keeps two lazily built delegates in shared fields, so
' each is created once and then reused by every instance. The other classes store boards, ties or
' options in public fields that the caller must fill before calling their methods. Their copy
' constructors copy only some of those fields, so Root, Container and the predicate fields always
' have to be set directly. ReconnectOrphan drives the tree, the drawing, the layers and the undo
' block in one fixed sequence.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries

Partial Public Class RootContainer
    Partial Friend NotInheritable Class DelegateCache
        ''' <summary>
        ''' Shared by every instance; InvokeEmptyAction fills it on first use and later calls reuse
        ''' it.
        ''' </summary>
        Public Shared EmptyAction As ResultFactory(Of Object)
        ''' <summary>
        ''' Shared cache for IsEmptyGroup's test, filled on its first call.
        ''' </summary>
        Public Shared EmptyGroupCheck As GroupSelector(Of GroupOM, Boolean)

        ''' <summary>
        ''' Gives "nothing" for no circuit, otherwise the node text (or "no node") followed by the
        ''' runtime type name in brackets, for example "Main [SwitchBoardOM]".
        ''' </summary>
        Friend Function DescribeCircuit(c As CircuitOM) As String
            Return If(c Is Nothing, "nothing", String.Concat(If(c.TreeNode Is Nothing, "no node", DirectCast(c.TreeNode, TreeNode).Text), " [", c.GetType().Name, "]"))
        End Function

        ''' <summary>
        ''' Wraps the layer label in single quotes, for example 'Power'.
        ''' </summary>
        Friend Function DescribeLayer(l As vdLayer) As String
            Return If(l Is Nothing, "none", "'" & l.Label & "'")
        End Function

        Friend Function HasEntry(_entry As Array) As Boolean
            Return _entry IsNot Nothing
        End Function

        ''' <summary>
        ''' Creates and stores a delegate that returns Nothing if none is cached yet, then invokes
        ''' the cached one, so calling it has no effect beyond that invocation.
        ''' </summary>
        Friend Sub InvokeEmptyAction()
            Dim action As ResultFactory(Of Object)
            If EmptyAction IsNot Nothing Then
                action = EmptyAction
            Else
                action = New ResultFactory(Of Object)(Function() Nothing)
                EmptyAction = action
            End If
            action.Invoke()
        End Sub

        ''' <summary>
        ''' Any argument that is not a CircuitOM, Nothing included, gives "nothing", and a circuit
        ''' with no tree node gives "?".
        ''' </summary>
        Friend Function DescribeTreeNodeText(c As Object) As String
            Dim _circuit As CircuitOM = TryCast(c, CircuitOM)
            If _circuit Is Nothing Then Return "nothing"
            Return (If(_circuit.TreeNode Is Nothing, "?", (CType(_circuit.TreeNode, TreeNode)).Text))
        End Function

        ''' <summary>
        ''' Gives exactly the same result as DescribeTreeNodeText for every input.
        ''' </summary>
        Friend Function DescribeTreeNodeLabel(c As Object) As String
            Dim _circuit As CircuitOM = TryCast(c, CircuitOM)
            If _circuit Is Nothing Then Return "nothing"
            Return (If(_circuit.TreeNode Is Nothing, "?", (CType(_circuit.TreeNode, TreeNode)).Text))
        End Function

        ''' <summary>
        ''' A missing or empty box gives "none". The "0.###" format keeps at most three decimals and
        ''' drops trailing zeros, so Min (1.5, 2) and Max (10.1234, 4) give "(1.5,2)-(10.123,4)".
        ''' </summary>
        Friend Function DescribeBox(b As Box) As String
            If b Is Nothing OrElse b.IsEmpty Then Return "none"
            Return "(" & b.Min.x.ToString("0.###") & "," & b.Min.y.ToString("0.###") & ")-(" & b.Max.x.ToString("0.###") & "," & b.Max.y.ToString("0.###") & ")"
        End Function

        ''' <summary>
        ''' Uses the same three-decimal format as DescribeBox, so (0.25, 7) gives "(0.25,7)".
        ''' </summary>
        Friend Function DescribePoint(p As gPoint) As String
            If p Is Nothing Then Return "none"
            Return "(" & p.x.ToString("0.###") & "," & p.y.ToString("0.###") & ")"
        End Function

        ''' <summary>
        ''' TypeOf is False for Nothing, so a missing circuit counts as not single-source.
        ''' </summary>
        Friend Function IsSingleSource(_circuit As CircuitOM) As Boolean
            Return TypeOf _circuit Is SingleSourceOM
        End Function

        ''' <summary>
        ''' Same test as IsGroupEmpty, run through the cached shared delegate. DirectCast throws
        ''' when a0 is a CircuitOM that is not a GroupOM, and a Nothing argument fails inside the
        ''' lambda when it reads List.
        ''' </summary>
        Friend Function IsEmptyGroup(a0 As CircuitOM) As Boolean
            Dim check As GroupSelector(Of GroupOM, Boolean)
            If EmptyGroupCheck IsNot Nothing Then
                check = EmptyGroupCheck
            Else
                check = New GroupSelector(Of GroupOM, Boolean)(Function(_group As GroupOM) _group.List.Count() = 0 AndAlso _group.ListAllSwitchboards.Count() = 0)
                EmptyGroupCheck = check
            End If
            Return check.Invoke(DirectCast(a0, GroupOM))
        End Function

        ''' <summary>
        ''' A group is empty only when both its list and ListAllSwitchboards are empty. AndAlso
        ''' skips the switchboard count once the list has entries.
        ''' </summary>
        Friend Function IsGroupEmpty(_group As GroupOM) As Boolean
            Return _group.List.Count() = 0 AndAlso _group.ListAllSwitchboards.Count() = 0
        End Function

        ''' <summary>
        ''' Returns a two-element array, minimum first and maximum second.
        ''' </summary>
        Private Function GetXRange(o As Outline) As Double()
            Return {o.MinX, o.MaxX}
        End Function

        ''' <summary>
        ''' Same layout as GetXRange but for the Y extent.
        ''' </summary>
        Private Function GetYRange(o As Outline) As Double()
            Return {o.MinY, o.MaxY}
        End Function

        ''' <summary>
        ''' This check and the IsTieValidFor… variants below all just return IsValid(), so they
        ''' differ only in name.
        ''' </summary>
        Friend Function IsTieValid(_x As TieConnection) As Boolean
            Return _x.IsValid()
        End Function

        Friend Function IsTieValidForLayout(_x As TieConnection) As Boolean
            Return _x.IsValid()
        End Function

        Friend Function IsBoardPresent(_b As SwitchBoardOM) As Boolean
            Return _b IsNot Nothing
        End Function

        ''' <summary>
        ''' Reads ActiveSwitchboard directly, so a Nothing board throws.
        ''' </summary>
        Friend Function GetActiveBoard(_b As SwitchBoardOM) As SwitchBoardOM
            Return _b.ActiveSwitchboard
        End Function

        ''' <summary>
        ''' Layers are compared by reference, and the strict inequalities mean outlines that only
        ''' touch do not overlap. With p at X 0..10 and q at X 10..20, 10 &lt; 10 fails and the
        ''' result is False.
        ''' </summary>
        Private Function OverlapsSameLayer(_p As Outline, _q As Outline) As Boolean
            Return _p IsNot Nothing AndAlso _q IsNot Nothing AndAlso _p.Layer Is _q.Layer AndAlso _p.MinX < _q.MaxX AndAlso _q.MinX < _p.MaxX AndAlso _p.MinY < _q.MaxY AndAlso _q.MinY < _p.MaxY
        End Function

        Friend Function IsTieValidForConnect(_x As TieConnection) As Boolean
            Return _x.IsValid()
        End Function

        Friend Function IsTieValidForRemoval(_t As TieConnection) As Boolean
            Return _t.IsValid()
        End Function

        ''' <summary>
        ''' The top board's outline is always first when the list is not empty. Circuit outlines are
        ''' kept only when they are on that same layer. If the top board has no outline, the list
        ''' comes back empty even when circuits have outlines.
        ''' </summary>
        Private Function CollectOutlines(_top As SwitchBoardOM, _ps As List(Of CircuitOM)) As List(Of Outline)
            Dim outlines As New List(Of Outline)
            Dim obround As Outline = RootContainer._outline_of(_top)
            If obround Is Nothing Then Return outlines
            outlines.Add(obround)

            For Each cc As CircuitOM In _ps
                Dim o As Outline = RootContainer._outline_of(cc)
                If o IsNot Nothing AndAlso o.Layer Is obround.Layer Then outlines.Add(o)
            Next

            Return outlines
        End Function

        Friend Function DescribeBoard(_b As SwitchBoardOM) As String
            Return RootContainer._board_text(_b)
        End Function

        ''' <summary>
        ''' A True value selects the tie's EndA and False selects EndB. The depth is measured from
        ''' that end's active switchboard.
        ''' </summary>
        Private Function GetTieDepth(_x As KeyValuePair(Of RootContainer.PastedSectionPlace, Boolean)) As Integer
            Return RootContainer._tree_depth((If(_x.Value, _x.Key.Tie.EndA, _x.Key.Tie.EndB)).ActiveSwitchboard)
        End Function

        ''' <summary>
        ''' Sum of absolute components, so a move of (3, -4) has length 7.
        ''' </summary>
        Friend Function ManhattanLength(mv As gPoint) As Double
            Return System.Math.Abs(mv.x) + System.Math.Abs(mv.y)
        End Function

        Friend Function PassThroughBoard(_b As SwitchBoardOM) As SwitchBoardOM
            Return _b
        End Function

        ''' <summary>
        ''' Builds a new gPoint from the board's position, so later changes to the returned point
        ''' are made to that new object and not to the board's own point.
        ''' </summary>
        Friend Function GetBoardPoint(_b As SwitchBoardOM) As gPoint
            Return New gPoint(DirectCast(_b, BaseOM)(False))
        End Function

        ''' <summary>
        ''' Rounds each bound to two decimals, for example "1.23..4.5 x 0..2", and gives "none" for
        ''' no outline.
        ''' </summary>
        Private Function DescribeOutline(_o As Outline) As String
            If _o Is Nothing Then Return "none"
            Return System.Math.Round(_o.MinX, 2) & ".." & System.Math.Round(_o.MaxX, 2) & " x " & System.Math.Round(_o.MinY, 2) & ".." & System.Math.Round(_o.MaxY, 2)
        End Function

        ''' <summary>
        ''' Disposed boards are rejected before SlotOf is called. A negative slot means the board is
        ''' not slotted.
        ''' </summary>
        Friend Function IsBoardSlotted(_s As SwitchBoardOM) As Boolean
            Return Not _s.Disposed AndAlso TieConnection.SlotOf(_s) >= 0
        End Function

        Friend Function IsTieValidForDisplay(_t As TieConnection) As Boolean
            Return _t.IsValid()
        End Function

        ''' <summary>
        ''' Prefixes two spaces for one level of indentation.
        ''' </summary>
        Friend Function IndentText(_s As String) As String
            Return "  " & _s
        End Function

        ''' <summary>
        ''' Formats "index:state", for example "3:deleted". A missing conductor, or one whose
        ''' Internal is not a vdFigure, gives "no figure".
        ''' </summary>
        Friend Function DescribeConductorState(_c As ConductorOM, _i As Integer) As String
            Dim fig As vdFigure = TryCast(If(_c Is Nothing, Nothing, _c.Internal), vdFigure)
            Return "" & _i & ":" & If(fig Is Nothing, "no figure", If(fig.Deleted, "deleted", "drawn"))
        End Function
    End Class

    ''' <summary>
    ''' Holds the circuit being reconnected and the board used for tie lookups. The copy constructor
    ''' does not copy Root, so Root must be assigned before ReconnectOrphan or GetTieWaysForPick
    ''' runs.
    ''' </summary>
    Friend NotInheritable Class ReconnectCapture
        Public Circuit2 As GroupOM
        Public Board2 As SwitchBoardOM
        Public Root As RootContainer
        Public Sub New(arg0 As ReconnectCapture)
            If arg0 IsNot Nothing Then
                Circuit2 = arg0.Circuit2
                Board2 = arg0.Board2
            End If
        End Sub

        ''' <summary>
        ''' Follows one of three paths by what the selection holds: a tie to join into, a tie to
        ''' connect by, or a supply to move the circuit under. The two tie paths return at once and
        ''' skip the undo block, the tree update and the cursor change below. Every path returns
        ''' Nothing.
        ''' </summary>
        Friend Function ReconnectOrphan(_supply_selection As SupplySelectionX.SupplySelection) As Object
            If _supply_selection._tie IsNot Nothing Then

                Me.Root._connect_into_tie(DirectCast(Me.Circuit2, SwitchBoardOM), _supply_selection._tie)
                Return Nothing
            End If

            If _supply_selection._tie_to IsNot Nothing Then

                Me.Root._connect_by_tie(DirectCast(Me.Circuit2, SwitchBoardOM), _supply_selection._tie_to)
                Return Nothing
            End If

            Me.Root.TreeView.BeginUpdate()
            Me.Root._schematics_control._main.Cursor = Cursors.WaitCursor

            ' The view center and size are saved here and written back just before the final
            ' redraw.
            Dim center As gPoint = Me.Root._schematics_control.ActiveDoc.ViewCenter
            Dim viewSize As Double = Me.Root._schematics_control.ActiveDoc.ViewSize
            ' Original position, cloned before anything moves. It is restored near the end when
            ' the orientation type has not changed.
            Dim pb As gPoint = CType(DirectCast(Me.Circuit2, BaseOM)(False).Clone(), gPoint)
            Dim obj = DirectCast(Me.Circuit2, LayoutOM).Orientation
            Dim source As TreeNode = (CType(Circuit2, CircuitOM)).TreeNode
            Dim _supply As GroupOM = _supply_selection._supply
            Dim supplyNode As TreeNode = (CType(_supply, CircuitOM)).TreeNode
            ' Decides later whether the supply takes the circuit's layer and is shifted to follow
            ' it.
            Dim _is_single As Boolean = TypeOf _supply Is SingleSourceOM
            Dim _pp As Object = DirectCast(Me.Circuit2, BaseOM)(False).Clone()
            Dim feedingSupplyNode As TreeNode = _supply.Supply.TreeNode
            Dim orientationType As Type = DirectCast(Me.Circuit2, LayoutOM).Orientation.GetType()
            Dim index As Integer

            ' Opens an undo block. Its index is returned by reference and passed to
            ' _RaiseNeedsEndUndo at the end.
            Me.Root.TreeView._RaiseNeedsBeginUndo("Reconnect orphaned distribution circuit", True, index)
            Me.Root._put_to_root_node(DirectCast(feedingSupplyNode, supply))
            ' The old parent is captured before the node is detached, so it can be deleted,
            ' dropped from Atoms and removed once the circuit has moved.
            Dim oldParentNode As TreeNode = (CType(Circuit2, CircuitOM)).TreeNode.Parent
            Me.Circuit2.Orphaned = False
            Me.Circuit2.Untethered = False
            Me.Circuit2._hide_disconnected_label()
            ' Detaches the node without disposing it, so the same node can be reinserted under the
            ' supply.
            source.RemoveNoDisposal()
            Me.Circuit2._preconnection()
            ' A single source is moved onto the circuit's layer.
            If _is_single Then DirectCast(_supply, BaseOM).Layer(False) = DirectCast(Me.Circuit2, BaseOM).Layer(False)
            DirectCast(_supply, CircuitOM).IsManualMode = True
            ' A chosen way on an FC switchboard node that is not busbar trunking replaces the node
            ' at that way. Other switchboard, single-source or trunking supplies append the node,
            ' and any other supply goes through the spare handling path.
            If _supply_selection._index >= 0 AndAlso TypeOf _supply Is SwitchBoardOM AndAlso supplyNode.TreeNodeType = TreeNode.EnumTreeNodeType.FC AndAlso (CType(supplyNode, DistributionBoard)).isSwitchboard AndAlso Not (CType(supplyNode, DistributionBoard)).BusBarTrunkingSection AndAlso Not (CType(supplyNode, DistributionBoard)).BusBarTrunkingSystem Then
                ' Auto spares are collected first and removed in a second loop, so the Nodes
                ' collection is not changed while it is being enumerated.
                Dim spares As New List(Of spare)()
                For Each child As Object In supplyNode.Nodes
                    Dim childNode As TreeNode = DirectCast(child, TreeNode)
                    If childNode.TreeNodeType = TreeNode.EnumTreeNodeType.Spare Then
                        Dim spareNode As spare = DirectCast(childNode, spare)
                        If spareNode._auto_node Then
                            spares.Add(spareNode)
                        End If
                    End If
                Next

                For Each item As spare In spares
                    DirectCast(item, TreeNode).Remove()
                Next

                ' The index is mapped after the auto spares are removed, so it indexes the node
                ' list as it now stands.
                Dim treeIndex As Integer = CInt(_supply._find_node_index_from_real_index_for_orphan_functions(CUInt(_supply_selection._index), Nothing))
                Dim occupyingNode As TreeNode = supplyNode.Nodes(treeIndex)
                ' The flag is raised only around removing the node occupying that way and cleared
                ' before the source is inserted.
                supplyNode.Tag._disable_circuit_add_remove_handler = True
                occupyingNode.Remove()
                supplyNode.Tag._disable_circuit_add_remove_handler = False
                supplyNode.Nodes.Insert(treeIndex, source)

                ' For each child whose circuit has an index in the supply's layout, connections
                ' are reset from that index onward.
                For Each at As element In supplyNode.Nodes
                    Dim c As CircuitOM = DirectCast(DirectCast(at, TreeNode).ExtendedTag, CircuitOM)
                    Dim circuitIndex As Integer = (DirectCast(supplyNode.ExtendedTag, LayoutOM))._index_of(c)
                    If circuitIndex >= 0 Then DirectCast(_supply, LayoutOM)._reset_connections_from_index(CUInt(circuitIndex))
                Next

                Me.Root.TreeView.SelectedNode = source
            ElseIf TypeOf _supply Is SwitchBoardOM OrElse TypeOf _supply Is SingleSourceOM OrElse TypeOf _supply Is TrunkingOM Then
                supplyNode.Nodes.Add(source)
            Else
                ' Conductor drawing and layout dependents stay suppressed while the node is
                ' swapped in, and each flag is cleared again afterwards.
                ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                DirectCast(Me.Circuit2, CircuitOM).RetainOrientation = True
                DirectCast(Me.Circuit2, CircuitOM).NoLayoutDependents = True
                DirectCast(Me.Circuit2, CircuitOM).NoLayoutDependentsForce = True
                ' Uses the non-orphan index mapping, unlike the switchboard branch above.
                Dim nodeIndex As Integer = CInt(_supply._find_node_index_from_real_index(CUInt(_supply_selection._index), Nothing))
                ' A spare way is reworked by _fix_spares_for_reconnection. Any other node at that
                ' index is dropped. In both cases the circuit is then inserted at nodeIndex.
                If supplyNode.Nodes(nodeIndex).TreeNodeType = TreeNode.EnumTreeNodeType.Spare Then
                    Me.Root._fix_spares_for_reconnection(CType(_supply, CircuitOM), Circuit2, nodeIndex)
                Else
                    supplyNode.Nodes.RemoveAt(nodeIndex)
                End If

                supplyNode.Nodes.Insert(nodeIndex, source)
                ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False
                ' Conductor drawing is enabled again by this point, but layout dependents are
                ' still suppressed when the position is written back as a fresh copy.
                DirectCast(Me.Circuit2, BaseOM)(False) = CType(DirectCast(Me.Circuit2, BaseOM)(False).Clone(), gPoint)
                DirectCast(Me.Circuit2, CircuitOM).NoLayoutDependents = False
                DirectCast(Me.Circuit2, CircuitOM).NoLayoutDependentsForce = False
                DirectCast(Me.Circuit2, CircuitOM).RetainOrientation = False
                ' An untethered switchboard handles untethering itself. Any other circuit is
                ' untethered through its new supply.
                If DirectCast(Me.Circuit2, LayoutOM).Untethered Then
                    If TypeOf Me.Circuit2 Is SwitchBoardOM Then
                        DirectCast(Me.Circuit2, SwitchBoardOM)._handle_untether_internal()
                    Else
                        DirectCast(_supply, LayoutOM)._do_the_untether(DirectCast(Me.Circuit2, CircuitOM))
                    End If
                End If
            End If

            DirectCast(feedingSupplyNode, System.Windows.Forms.TreeNode).ExpandAll()
            ' When the root tracks this circuit and it shares the supply's layer, its layer is
            ' first transferred if no other circuits remain, and then its entry is removed.
            If Me.Root._contains_key(CType(Me.Circuit2, CircuitOM)) AndAlso DirectCast(_supply, BaseOM).Layer(False) Is DirectCast(Me.Circuit2, BaseOM).Layer(False) Then
                If (Not Me.Root._other_circuits_remaining(CType(Me.Circuit2, CircuitOM))) Then Me.Root._transfer_layer(CType(Me.Circuit2, CircuitOM))
                Me.Root._remove_layer(CType(Me.Circuit2, CircuitOM))
            End If

            Dim num4 As Integer = _supply._index_of(CType(Me.Circuit2, CircuitOM))
            ' A circuit left on a different layer from its supply is paged.
            If DirectCast(_supply, BaseOM).Layer(False) IsNot DirectCast(Me.Circuit2, BaseOM).Layer(False) Then CType(_supply, LayoutOM)._PageCircuitInternal(CType(Me.Circuit2, CircuitOM))

            ' The supply moves by the gap between the circuit's original and current positions.
            ' For example, original (10,5) and current (4,5) give a shift of (6,0) that is added
            ' to the supply's position. For switchboards, the displacement flags are raised only
            ' around this move.
            If _is_single Then
                If TypeOf Me.Circuit2 Is SwitchBoardOM Then
                    DirectCast(Me.Circuit2, LayoutOM)._disableDisplacmentForReconnectinOrphan = True
                    RootContainer._disableDisplacmentForReconnectinOrphanGlobal = True
                End If

                Dim supplyCircuit As CircuitOM = DirectCast(_supply, CircuitOM)
                Dim currentPoint As gPoint = DirectCast(Me.Circuit2, BaseOM)(False)
                Dim shift As gPoint = CType(_pp, gPoint) - currentPoint
                supplyCircuit(False) += shift
                supplyCircuit.Displacement(False) = shift
                If TypeOf Me.Circuit2 Is SwitchBoardOM Then
                    DirectCast(Me.Circuit2, LayoutOM)._disableDisplacmentForReconnectinOrphan = False
                    RootContainer._disableDisplacmentForReconnectinOrphanGlobal = False
                End If
            End If

            Me.Circuit2.Update()
            Me.Circuit2.UpdateBelow()
            ' Besides switching to manual mode, the original position is restored only if the
            ' orientation's runtime type is still the one recorded at the start.
            If Not _is_single Then
                DirectCast(Me.Circuit2, CircuitOM).IsManualMode = True
                RootContainer._make_conductors_non_manualmode(CType(Me.Circuit2, CircuitOM))
                If DirectCast(Me.Circuit2, LayoutOM).Orientation.GetType() Is orientationType Then DirectCast(Me.Circuit2, CircuitOM)(False) = CType(pb.Clone(), gPoint)
                DirectCast(Me.Circuit2, CircuitOM).RaiseDrawConductor()
            End If

            ' The old parent must be non-null with a LayoutOM tag. It is marked deleted, removed
            ' from Atoms and detached from the tree, in that order.
            DirectCast(oldParentNode.Tag, LayoutOM).Deleted = True
            Me.Root.Atoms.Remove(DirectCast(oldParentNode.Tag, CircuitOM))
            oldParentNode.Remove()
            DirectCast(Me.Circuit2, LayoutOM)._RunLayout(True)
            ' Directly under a supply node, the circuit hides its conductor. Under a switchboard,
            ' that parent's layout is run again as well.
            If TypeOf CType(Me.Circuit2, CircuitOM).TreeNode.Parent Is supply Then
                DirectCast(DirectCast(Me.Circuit2, CircuitOM).TreeNode, DistributionBoard).RaiseHideConductor()
            Else
                If TypeOf CType(Me.Circuit2, CircuitOM).TreeNode.Parent.Tag Is SwitchBoardOM Then DirectCast(CType(Me.Circuit2, CircuitOM).TreeNode.Parent.Tag, SwitchBoardOM)._RunLayout(True)
            End If

            ' Restores the saved view, redraws, resumes the tree and cursor, marks the document as
            ' modified, closes the undo block and then recalculates.
            Me.Root._schematics_control.ActiveDoc.ViewCenter = center
            Me.Root._schematics_control.ActiveDoc.ViewSize = viewSize
            Me.Root._doc.Redraw(True)
            Me.Root.TreeView.EndUpdate()
            Me.Root._schematics_control._main.Cursor = Cursors.Default
            Me.Root._schematics_control._main.isSave = "*"
            Me.Root.TreeView._RaiseNeedsEndUndo(index)
            Me.Root._schematics_control._main.RecalculateAllSupplies()
            Me.Root.TreeView._RaiseNeedsUpdateCalcs()
            Return Nothing
        End Function

        ''' <summary>
        ''' A pick that is not a switchboard reaches the lookup as Nothing because of TryCast.
        ''' </summary>
        Friend Function GetTieWaysForPick(_picked As GroupOM) As List(Of SupplySelectionX.TieWayItem)
            Return Me.Root._tie_ways_to_connect(Board2, TryCast(_picked, SwitchBoardOM))
        End Function
    End Class

    Friend NotInheritable Class TieBoardFilter
        Public Board3 As SwitchBoardOM
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' True only for a valid tie that connects Board3.
        ''' </summary>
        Friend Function IsTieOnBoard(_t As TieConnection) As Boolean
            Return _t.IsValid() AndAlso _t.Ties(Me.Board3)
        End Function
    End Class

    Partial Friend NotInheritable Class OpenPointChoiceFilter
        ''' <summary>
        ''' Copies the captured choice. A Nothing argument leaves it unset.
        ''' </summary>
        Public Sub New(arg0 As OpenPointChoiceFilter)
            If arg0 IsNot Nothing Then
                _the_choice = arg0._the_choice
            End If
        End Sub

        ''' <summary>
        ''' Overwrites the stored choice even when the cast fails, so a failed call clears any
        ''' earlier capture.
        ''' </summary>
        Friend Function TryCaptureChoice(_choice As Object) As Boolean
            _the_choice = TryCast(_choice, OpenPointChoice)
            Return _the_choice IsNot Nothing
        End Function
    End Class

    Friend NotInheritable Class TieBetweenFilter
        Public FirstBoard As SwitchBoardOM
        Public SecondBoard As SwitchBoardOM
        Public Predicate As Func(Of TieConnection, Boolean)
        ''' <summary>
        ''' Copies both boards but not Predicate, which must be set separately.
        ''' </summary>
        Public Sub New(arg0 As TieBetweenFilter)
            If arg0 IsNot Nothing Then
                Me.FirstBoard = arg0.FirstBoard
                Me.SecondBoard = arg0.SecondBoard
            End If
        End Sub

        ''' <summary>
        ''' A tie joining FirstBoard is rejected if it also joins SecondBoard.
        ''' </summary>
        Friend Function IsTieBetweenBoards(_t As TieConnection) As Boolean
            Return _t.IsValid() AndAlso _t.Ties(Me.FirstBoard) AndAlso Not _t.Ties(Me.SecondBoard)
        End Function
    End Class

    Friend NotInheritable Class BoardTextTieFilter
        Public Board4 As SwitchBoardOM
        Public Sub New()
            MyBase.New()
        End Sub

        Friend Function IsTieAttachedToBoard(_t As TieConnection) As Boolean
            Return _t.IsValid() AndAlso _t.Ties(Board4)
        End Function

        ''' <summary>
        ''' Finds which end of the tie is Board4 and describes the board at the opposite end.
        ''' </summary>
        Friend Function DescribeOtherEnd(_t As TieConnection) As String
            Return RootContainer._board_text(_t.OtherEnd(RootContainer._end_at(_t, Board4)))
        End Function
    End Class

    Friend NotInheritable Class SlotActivationFilter
        Public Board5 As SwitchBoardOM
        Public Container As RootContainer
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' A slot is allowed only when no tie occupies the board in that slot and Board5 permits
        ''' activation there. CUInt throws for a negative slot.
        ''' </summary>
        Friend Function IsFreeSlotAllowed(_s As Integer) As Boolean
            Return Me.Container.TieOfSlot(DirectCast(Me.Board5.Switchboards(CUInt(_s)), SwitchBoardOM)) Is Nothing AndAlso Me.Board5._allowable_activation(CUInt(_s))
        End Function
    End Class

    Friend NotInheritable Class SwitchboardChildFilter
        Public Excluded As SwitchBoardOM
        Public Parent2 As SwitchBoardOM
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Excluded is compared by reference. Nothing is rejected before the parent's list is
        ''' searched.
        ''' </summary>
        Friend Function IsChildOfParent(_r As SwitchBoardOM) As Boolean
            Return _r IsNot Nothing AndAlso _r IsNot Excluded AndAlso Parent2.Switchboards.Contains(_r)
        End Function
    End Class

    Friend NotInheritable Class FacingGapCalculator
        Public Vertical As Boolean
        Public Reverse2 As Boolean
        Public Scale As Integer
        Public Sub New(arg0 As FacingGapCalculator)
            If arg0 IsNot Nothing Then
                Me.Vertical = arg0.Vertical
                Me.Reverse2 = arg0.Reverse2
                Me.Scale = arg0.Scale
            End If
        End Sub

        ''' <summary>
        ''' Missing outlines give 0. Otherwise the gap shrinks by the scaled distance between facing
        ''' edges and never goes below 0. With gap 5, Scale 1 and edges 12 and 10, the result is 3;
        ''' with edges 20 and 10 it would be -5, so 0.
        ''' </summary>
        Private Function ComputeFacingGap(_mine As Outline, _theirs As Outline, _gap As Double) As Double
            If _mine Is Nothing OrElse _theirs Is Nothing Then Return 0
            Dim theirEdge As Double = RootContainer._facing_edge(_theirs, Me.Vertical, Me.Reverse2, True, Me.Scale)
            Dim myEdge As Double = RootContainer._facing_edge(_mine, Me.Vertical, Me.Reverse2, False, Me.Scale)
            Return System.Math.Max(0, _gap - Me.Scale * (myEdge - theirEdge))
        End Function

        ''' <summary>
        ''' Vertical selects the circuit's Y coordinate, otherwise X.
        ''' </summary>
        Friend Function GetAxisCoordinate(_c As CircuitOM) As Double
            Return If(Me.Vertical, _c(False).y, _c(False).x)
        End Function
    End Class

    Friend NotInheritable Class BeyondSearchContext
        Public Board6 As SwitchBoardOM
        Public Predicate As Func(Of TieConnection, Boolean)
        ''' <summary>
        ''' Copies only Board6. Predicate must be set separately.
        ''' </summary>
        Public Sub New(arg0 As BeyondSearchContext)
            If arg0 IsNot Nothing Then
                Me.Board6 = arg0.Board6
            End If
        End Sub

        Friend Function MatchesBoardTie(_y As TieConnection) As Boolean
            Return _y.IsValid() AndAlso _y.Ties(Me.Board6)
        End Function
    End Class

    Partial Friend NotInheritable Class SiblingTieFilter
        Public Board7 As SwitchBoardOM
        Public ExcludedTie As TieConnection
        Public ConnectedTies As List(Of TieConnection)
        Public ExcludedTies As List(Of TieConnection)
        Public Container As RootContainer
        Public FirstPredicate As Func(Of TieConnection, Boolean)
        Public SecondPredicate As Func(Of TieConnection, Boolean)
        ''' <summary>
        ''' Copies the board, the excluded tie and the two list references, so both instances share
        ''' the same lists. Container and the predicates are not copied.
        ''' </summary>
        Public Sub New(arg0 As SiblingTieFilter)
            If arg0 IsNot Nothing Then
                Me.Board7 = arg0.Board7
                Me.ExcludedTie = arg0.ExcludedTie
                Me.ConnectedTies = arg0.ConnectedTies
                Me.ExcludedTies = arg0.ExcludedTies
            End If
        End Sub

        ''' <summary>
        ''' The excluded tie is rejected by reference, even when it is valid and joins Board7.
        ''' </summary>
        Friend Function IsOtherTie(_t As TieConnection) As Boolean
            Return _t.IsValid() AndAlso _t.Ties(Me.Board7) AndAlso _t IsNot Me.ExcludedTie
        End Function
    End Class

End Class
