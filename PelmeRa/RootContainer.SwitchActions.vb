' Carries out switching on switchboards for the root container: making a slot's connection active,
' opening a closed switch (including taking over through a tie), resetting a circuit's schematic
' symbol, activating a supply from a menu, and removing a supply. Most paths first set
' UnderOpenCloseSwitchFunctionality and Functions.SkipRaiseDrawConductor and open an undo group
' through TreeView. They then change the model, regrow the board, draw conductors to incomers once
' and recalculate supplies. _activate_supply is shared by OpenClosedSwitch and
' ActivateSupplyMenuAction, and _keep_tie_ends_shown runs after each removal to resync the ties on
' the board.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Layouts
Partial Public Class RootContainer
    Implements Runtime.Serialization.ISerializable
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

    ''' <summary>
    ''' Returns True when the slot is already the active one or was just closed. Returns False for a
    ''' missing board, a coupled board, a negative slot or an activation that _allowable_activation
    ''' refuses. No undo group is opened here, unlike OpenClosedSwitch.
    ''' </summary>
    Public Function MakeActiveConnection(swb As SwitchBoardOM, slot As Integer) As Boolean
        ' The negative-slot test must come first, because CUInt of a negative slot would throw in
        ' the checks below.
        If swb Is Nothing OrElse swb.IsCoupled OrElse slot < 0 Then
            Return False
        ElseIf swb.Switchboards.Item(CUInt(slot)) Is swb.ActiveSwitchboard Then
            Return True
        ElseIf Not swb._allowable_activation(CUInt(slot)) Then
            Return False
        Else
            ' Both flags are saved and restored rather than reset to False, so a caller that had
            ' already set them gets them back unchanged.
            Dim previousUnderOpenClose As Boolean = UnderOpenCloseSwitchFunctionality
            Dim previousSkipDraw As Boolean = Functions.SkipRaiseDrawConductor
            UnderOpenCloseSwitchFunctionality = True
            Functions.SkipRaiseDrawConductor = True
            Try
                ' MakeClosed and Regrow run with conductor drawing suppressed, and
                ' _draw_conductors_to_incomers then draws the conductors once.
                swb.MakeClosed(CUInt(slot), False, False)
                swb.Regrow()
                _draw_conductors_to_incomers(swb)
            Finally
                Functions.SkipRaiseDrawConductor = previousSkipDraw
                UnderOpenCloseSwitchFunctionality = previousUnderOpenClose
            End Try
            Return True
        End If
    End Function

    Public Sub OpenClosedSwitch(swb As SwitchBoardOM)
        Dim undoId As Integer
        UnderOpenCloseSwitchFunctionality = True
        ' undoId is filled in by this call, and each branch below must hand it to
        ' _RaiseNeedsEndUndo to close the group.
        TreeView._RaiseNeedsBeginUndo("Make open", True, undoId)
        Functions.SkipRaiseDrawConductor = True
        Dim handled As Boolean = False
        Dim layoutTaken As Boolean
        If Not swb.IsCoupled Then
            For Each board As SwitchBoardOM In swb.Switchboards
                ' Only the first inactive slot without a tie is used, because the loop exits after
                ' it.
                If board IsNot swb.ActiveSwitchboard AndAlso TieOfSlot(board) Is Nothing Then
                    Dim slotIndex As Integer = swb.Switchboards.IndexOf(board)
                    If swb._allowable_activation(CUInt(slotIndex)) Then
                        swb.MakeClosed(CUInt(slotIndex), False, False)
                    Else
                        MessageBox.Show("This action cannot be allowed. Check for loop circuits.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    ' handled is set even when activation is refused, so a refused close never
                    ' falls through to tie takeover or supply activation.
                    handled = True
                    Exit For
                End If
            Next
        End If
        ' Tie takeover is offered only when no tie-free inactive slot was found and at least one
        ' slot has a tie.
        If Not handled AndAlso Not swb.IsCoupled AndAlso swb.Switchboards.Cast(Of Object)().Any(Function(s) TieOfSlot(TryCast(s, SwitchBoardOM)) IsNot Nothing) Then
            Dim choices As List(Of TieChoice) = _takeover_choices(swb)
            If choices.Count = 0 Then
                MessageBox.Show("The board has no other supply to take over. To feed it through its tie, close the tie.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                ' When no choice comes back, the model is left as it is, but the undo group is
                ' still closed below.
                Dim choice As TieChoice = _pick_tie_choice(choices.ToArray(), True)
                If choice IsNot Nothing Then
                    _take_over(choice)
                End If
            End If
            ' The flags are cleared to False here, not restored to earlier values as in
            ' MakeActiveConnection.
            TreeView._RaiseNeedsEndUndo(undoId)
            Functions.SkipRaiseDrawConductor = False
            UnderOpenCloseSwitchFunctionality = False
            ' With zero choices only the message was shown, so nothing needs to be redrawn or
            ' recalculated.
            If choices.Count > 0 Then
                _redraw_all_tie_lines()
                _schematics_control._main.RecalculateAllSupplies()
                TreeView._RaiseNeedsUpdateCalcs()
                _schematics_control._main.is_save()
                _doc.Redraw(True)
            End If
        Else
            ' This branch is also reached after a slot was closed above. In that case activation
            ' is skipped, but the regrow and redraw steps still run.
            If Not handled Then
                For Each board As SwitchBoardOM In swb.Switchboards
                    If board IsNot swb Then
                        ' The supply is looked up by the board's position in swb.Switchboards. For
                        ' example, a board at position 2 reads Supplies.Item(2).
                        Dim node As ElectricalOMCommon.Tree.TreeNode = board.Supplies.Item(CUInt(swb.Switchboards.IndexOf(board))).TreeNode
                        If node IsNot Nothing Then
                            ' The loop walks up the tree to the nearest supply ancestor and gives
                            ' Nothing when it passes the root.
                            Do While Not TypeOf node Is supply
                                node = node.Parent
                                If node Is Nothing Then
                                    Exit Do
                                End If
                            Loop
                            If node IsNot Nothing Then
                                ' Only the first board that yields a supply ancestor is activated.
                                _activate_supply(CType(node.ExtendedTag, CircuitOM), False, False)
                                Exit For
                            End If
                        End If
                    End If
                Next
            End If
            layoutTaken = False
            If swb.IsCoupled Then
                ' On a coupled board the active board may take its arrangement layout, and the
                ' result decides whether a layout pass is requested after the regrow.
                layoutTaken = swb.ActiveSwitchboard._take_arrangement_layout_on_close()
            End If
            TreeView._RaiseNeedsEndUndo(undoId)
            ' Drawing stays suppressed during Regrow, so the conductors are drawn once by
            ' _draw_conductors_to_incomers.
            Functions.SkipRaiseDrawConductor = True
            swb.Regrow()
            If layoutTaken Then
                swb.ActiveSwitchboard._obtain_central_switchboard().RaiseNeedLayout()
            End If
            _draw_conductors_to_incomers(swb)
            ' The stored double-click selection and the symbol properties are cleared because the
            ' board's contents have changed.
            _selection_for_double_click = Nothing
            _schematics_control.ClearSymbolProperty(True)
            _schematics_control._main.RecalculateAllSupplies()
            TreeView._RaiseNeedsUpdateCalcs()
            _doc.Redraw(True)
            _schematics_control._main.is_save()
            Functions.SkipRaiseDrawConductor = False
            UnderOpenCloseSwitchFunctionality = False
        End If
    End Sub

    ''' <summary>
    ''' Chooses a symbol name from the board's kind and flags, applies it, and then re-raises each
    ''' optional device whose use flag is set. Final circuits take their default symbol by kind and
    ''' type.
    ''' </summary>
    Public Sub _reset_symbol(c As CircuitOM)
        Dim node As element = CType(c.TreeNode, element)
        If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
            Dim board As DistributionBoard = CType(node, DistributionBoard)
            ' This default is kept whenever no branch below replaces it. Kind "101" sets the same
            ' name.
            Dim symbol As String = "distribution_board_h15_"
            If board.kind = "101" Then
                symbol = "distribution_board_h15_"
            ElseIf board.kind = "100" Then
                If board.StreetLight Then
                    symbol = "LightingColumn"
                ElseIf board.UnknownNet Then
                    symbol = "UnknownNetwork"
                Else
                    symbol = "JunctionBox"
                End If
            ElseIf board.kind = "102" AndAlso board._TransformerInverter Then
                symbol = "_INVERTER"
            ElseIf board.kind = "102" AndAlso board.IsRectifierDCtoDC Then
                symbol = "DC_DC_Converter"
            ElseIf Not board._TransformerDC Then
                If board.IsTransformer Then
                    If board.IsSplitPhase() Then
                        symbol = CentreTapTransformer.TransformerBlockFor(board)
                    ElseIf board.TransformerIsolated Then
                        symbol = "IsolatingTransformer"
                    Else
                        symbol = "B8F20483383A3EE4BDA05815"
                    End If
                ElseIf board.IsMotorStarter Then
                    ' A motor-starter board keeps the default name here, and the motor element
                    ' sets its own starter symbol.
                    Dim motor As element = board.getMotor()
                    If motor IsNot Nothing Then
                        motor.SetMotorStarterSymbol()
                    End If
                ElseIf board.IsUPS Then
                    symbol = "UPS"
                End If
            End If
            c.Internal._symbol_update(symbol)
            If board.useCPD Then
                board.RaiseCPD()
            End If
            If board.use_rcd Then
                board.RaiseRCD()
            End If
            If board.useIncomerSC Then
                board.Tag.Source.IncomerSCHandler()
            End If
            If board.useIncomerEarth Then
                board.Tag.Source.IncomerEarthHandler()
            End If
            If board.use_isolating_switch Then
                board.Tag.Source.IncomerIsolatorHandler()
            End If
            If board.useIncomerSPD Then
                board.Tag.Source.IncomerSPDHandler()
            End If
        ElseIf node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Then
            ' Only final circuits have their scale reset to 1 before the symbol update.
            c.Internal._scale_f = 1
            c.Internal._symbol_update(DefaultSymbols.GetDefaultFinalCircuitSymbolName(node.kind, node.type))
            If node.useCPD Then
                node.RaiseCPD()
            End If
            If node.use_rcd Then
                node.RaiseRCD()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Activates the supply g under a wait form, with zoom off, layout disabled, tree updates
    ''' batched and a single undo group. Settings are undone in reverse order. g must convert to
    ''' CircuitOM, and its TreeNode is read late-bound.
    ''' </summary>
    Public Sub ActivateSupplyMenuAction(g As Object)
        ' Any wait form already showing is closed first so that only one is shown.
        If Functions._GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
            Functions._GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
        End If
        Functions._GlobalData._MainFormObject.SplashScreenManager1.ShowWaitForm()
        ' Only the zoom setting is saved and restored. The other flags are set back to fixed
        ' values.
        Dim zoomAllowed As Boolean = TreeView.ZoomToNodeAllow
        TreeView.ZoomToNodeAllow = False
        Functions.SkipRaiseDrawConductor = True
        Dim layoutId As Guid = DisableLayout()
        Dim undoId As Integer
        TreeView._RaiseNeedsBeginUndo("Activate supply", True, undoId)
        ' Tree select events are suppressed during activation and turned back on before
        ' SelectedNode is set, so that selection raises its event.
        TreeView.SkipTreeSelectEvent = True
        TreeView.BeginUpdate()
        _activate_supply(CType(g, CircuitOM), False, False)
        TreeView.SkipTreeSelectEvent = False
        Try
            ' The node is selected only when it is attached to a tree. Any exception is swallowed,
            ' so EndUpdate and the end of the undo group always run.
            If CType(g.TreeNode, ElectricalOMCommon.Tree.TreeNode).TreeView IsNot Nothing Then
                TreeView.SelectedNode = CType(g.TreeNode, ElectricalOMCommon.Tree.TreeNode)
            End If
        Catch ex As Exception
        End Try
        TreeView.EndUpdate()
        TreeView._RaiseNeedsEndUndo(undoId)
        EnableLayout(layoutId)
        Functions.SkipRaiseDrawConductor = False
        TreeView.ZoomToNodeAllow = zoomAllowed
        If Functions._GlobalData._MainFormObject.SplashScreenManager1.IsSplashFormVisible Then
            Functions._GlobalData._MainFormObject.SplashScreenManager1.CloseWaitForm()
        End If
    End Sub

    ''' <summary>
    ''' For each tie whose end on the active board has a slot, this makes side B of a
    ''' MultiPowerSource visible and syncs the tie. Nothing happens without a board, without ties,
    ''' or when the board's Internal is not a MultiPowerSource.
    ''' </summary>
    Private Sub _keep_tie_ends_shown(_board As SwitchBoardOM)
        Dim scope As TieScope = Nothing
        scope = New TieScope(scope)
        Dim powerSource As Object
        If _board IsNot Nothing AndAlso _ties.Count <> 0 Then
            scope.SwitchBoard = _board.ActiveSwitchboard
            If scope.SwitchBoard IsNot Nothing Then
                powerSource = scope.SwitchBoard.Internal
                If TypeOf powerSource Is MultiPowerSource Then
                    ' The filtered ties are copied into a list, so the loop runs over a fixed
                    ' snapshot.
                    For Each tie As TieConnection In _ties.Where(AddressOf scope.IsValidTieToSwitchBoard).ToList()
                        ' The tie end is EndA if the board's Switchboards contains it, otherwise
                        ' EndB. That end must have a slot of 0 or more.
                        If TieConnection.SlotOf(If(scope.SwitchBoard.Switchboards.Contains(tie.EndA), tie.EndA, tie.EndB)) >= 0 Then
                            If powerSource._side_b_visible = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible Then
                                powerSource._show_powersources_side_b()
                            End If
                            _sync_tie(tie)
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' index counts atoms first, so the supply module is ActualModules(index - Atoms.Length). For
    ''' example, with 3 atoms an index of 5 reads ActualModules(2). for_source_supply_deletion skips
    ''' CanRemoveSupply and the lookup, and calls RemoveSupply instead of RemoveSupplyAdjusted.
    ''' </summary>
    Public Sub RemoveSupplyFromSwitchboad(g As Object, index As Integer, Optional with_undo As Boolean = True, Optional for_source_supply_deletion As Boolean = False)
        Dim canRemove As Boolean
        If Not for_source_supply_deletion Then
            canRemove = g.CanRemoveSupply(index)
        Else
            canRemove = True
        End If
        Dim undoId As Integer
        If canRemove Then
            If with_undo Then
                TreeView._RaiseNeedsBeginUndo("Remove supply", True, undoId)
            End If
            ' Unlocking positions and setting the removing flag bracket the removal, and both are
            ' reset after the tie resync.
            Algo._possition_locked = False
            Algo._removing_circuits = True
            Dim removed As CircuitOM = Nothing
            Try
                ' A failed lookup is swallowed and leaves removed as Nothing, which skips the
                ' removal unless this is a source supply deletion.
                If Not for_source_supply_deletion AndAlso TypeOf g Is SwitchBoardOM Then
                    removed = CType(g, SwitchBoardOM).Supplies.ActualModules(index - g.Atoms.Length)
                End If
            Catch ex As Exception
            End Try
            If removed IsNot Nothing OrElse for_source_supply_deletion Then
                Try
                    If Not for_source_supply_deletion Then
                        g.RemoveSupplyAdjusted(index)
                    Else
                        g.RemoveSupply(index)
                    End If
                Catch ex As Exception
                End Try
            End If
            ' Ties are resynced and the conductor redrawn even when the removal was skipped or
            ' threw.
            _keep_tie_ends_shown(TryCast(g, SwitchBoardOM))
            Algo._possition_locked = True
            g.RaiseDrawConductor()
            If removed IsNot Nothing Then
                Dim layout As LayoutOM = TryCast(removed, LayoutOM)
                ' A removed small three-phase layout whose node is a board of kind "0", not a
                ' switchboard, is regrown when g is L1L2L3.
                If layout IsNot Nothing AndAlso layout.Small3ph AndAlso CType(g, CircuitOM).Phase = Phase.L1L2L3 AndAlso layout.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    Dim board As DistributionBoard = CType(layout.TreeNode, DistributionBoard)
                    If board.kind = "0" AndAlso Not board.isSwitchboard Then
                        layout.Regrow()
                    End If
                End If
            End If
            Algo._removing_circuits = False
            _schematics_control.ClearSymbolProperty(True)
            ' Without undo the caller owns the undo group, the recalculation and the save, so only
            ' the symbol properties are cleared here.
            If with_undo Then
                TreeView._RaiseNeedsEndUndo(undoId)
                _schematics_control._main.updatecalcs()
                _schematics_control._main.is_save()
            End If
        End If
    End Sub

End Class
