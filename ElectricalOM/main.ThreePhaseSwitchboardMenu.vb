' Adds a three-phase switchboard-type node (switchboard, junction box, transfer switch,
' transformer, rectifier, solar inverter, motor starter, UPS, busbar system, lighting column or
' unknown network) to the tree when one of many menu items is clicked. The handler first checks
' that the selected node can take it, either a board with three free spare ways starting at L1 or
' a selected L1 spare. It then builds and configures a new db from the sender and inserts it, or
' swaps it in for the selected element. The work runs inside an undo group with redraw suspended,
' and ends by refreshing the selection, the drawing and the calculations. Two helpers read and
' restore the tree's scroll position through user32.
Imports System.Drawing.Printing
Imports System.Management
Imports System.Net.Sockets
Imports DevExpress.XtraBars.Navigation
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.Primitives
Imports Newtonsoft.Json

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "Variables declarations"

#End Region

#Region "Insert Switchboard Apparatus into plan methods"

    ''' <summary>
    ''' One handler serves every three-phase insert item, and the branches below tell them apart by
    ''' comparing sender with each item. When the clicked item carries a Tag, the handler replaces
    ''' the selected element instead of inserting a new one.
    ''' </summary>
    Private Sub SB3PhNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SB3PhNToolStripMenuItem.Click, JB_3PhNToolStripMenuItem.Click, TRSWITCH_3PhNToolStripMenuItem4.Click, TRANSOFRMER_3PhNToolStripMenuItem6.Click, MOTORSTARTER_3PhNToolStripMenuItem8.Click, ToolStripMenuItemSBMenu3H.Click, ToolStripMenuItemJBMenu3PH.Click, ToolStripMenuItemTSMenu3PH.Click, ToolStripMenuItemMotorStarterMenu3ph.Click, ToolStripMenuItemTransformerMenu3ph.Click, UPS3PhToolStripMenuItem.Click, BTS3phToolStripMenuItem.Click, ACToDC3PHToolStripMenuItem.Click, StreetLighting_3PhToolStripMenuItem.Click, Unknown3PhToolStripMenuItem.Click, ToolStripMenuItemACDCInverterTP.Click
        ' With no selection the click does nothing, and no redraw suspension or undo group is
        ' started.
        If Me.TreeView1.SelectedNode IsNot Nothing Then
            Dim index As Integer = 0
            Dim counts As Integer = 0

            ' Only a board that is not a switchboard needs free ways checked. A switchboard board
            ' goes on to the plain Nodes.Add further down.
            If Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DistributionBoard Then
                If CType(Me.TreeView1.SelectedNode, db).isSwitchboard = False Then
                    ' Looks for three free spare ways in a row that start at an L1 (Sienna) spare.
                    ' A Sienna spare restarts the run at 1 and records its index. Each following
                    ' free non-Sienna spare extends the run, and any other node resets it to 0.
                    ' Nodes named "RCD..." break the run too, since the three ways are removed as a
                    ' block. Example: spares at indexes 4, 5 and 6 give counts 3 and index 4.
                    For Each r As Tree.TreeNode In Me.TreeView1.SelectedNode.Nodes
                        If r.Name.StartsWith("RCD") Then counts = 0 : Continue For

                        If r.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.ElConnector AndAlso TypeOf r Is spare AndAlso CType(r, spare).OccupiedBySwitchboard = False Then
                            If CType(r, spare).Color = Color.Sienna Then
                                counts = 1
                                index = r.Index
                            Else
                                If counts > 0 Then counts += 1
                            End If
                        Else
                            counts = 0
                        End If

                        ' Stopping at the first run of three means the lowest free L1-L2-L3 group
                        ' is used. Nodes after it are never inspected.
                        If counts = 3 Then Exit For
                    Next

                    If Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DistributionBoard AndAlso CType(Me.TreeView1.SelectedNode, db).isSwitchboard = False Then
                        ' Any shorter run, such as two free spares at the end of the board, leaves
                        ' counts below 3 and aborts here before anything is changed.
                        If counts <> 3 Then
                            If lang = "_en" Then
                                MessageBox.Show("No available way found" & vbNewLine & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & vbNewLine & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            ' Closes the open menus and makes the tree visible again, because the
                            ' handler returns before the normal cleanup at the end.
                            Me.TreeView1.ContextMenuStrip.Hide()
                            Me.InsertToolStripMenuItem.HideDropDown()
                            Me.TreeView1.Visible = True
                            Exit Sub
                        End If
                    End If
                End If
            ElseIf Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.ElConnector Then
                ' When a spare is selected directly, it must be the L1 (Sienna) way so that the
                ' block of three stays phase-aligned.
                If CType(Me.TreeView1.SelectedNode, spare).Color <> Color.Sienna Then
                    If lang = "_en" Then
                        MessageBox.Show("Please choose L1 phase", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Παρακαλώ επιλέξτε L1 φάση", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    Exit Sub
                End If
                ' The two positions after the selected way must exist and be free spares.
                Dim sel_group As Tree.TreeNode = Me.TreeView1.SelectedNode.Parent
                ' Checks the indexes just after the selection. For example, a selection at index 9
                ' in a board of 11 nodes tests k = 10 and then k = 11, and k = 11 is past the end,
                ' so the message is shown.
                For k As Integer = Me.TreeView1.SelectedNode.Index + 1 To Me.TreeView1.SelectedNode.Index + 2
                    If k >= sel_group.Nodes.Count OrElse Not (sel_group.Nodes(k).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.ElConnector AndAlso TypeOf sel_group.Nodes(k) Is spare AndAlso CType(sel_group.Nodes(k), spare).OccupiedBySwitchboard = False) Then
                        If lang = "_en" Then
                            MessageBox.Show("No available way found" & vbNewLine & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & vbNewLine & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        Exit Sub
                    End If
                Next
            End If

            ' Menu items that replace an element store in Tag the item they stand for. Swapping
            ' sender for that Tag lets all the sender comparisons below pick the same kind as a
            ' direct insert would.
            Dim replaceElement As Boolean = sender.Tag IsNot Nothing AndAlso TypeOf sender Is ToolStripItem
            If replaceElement Then
                sender = sender.Tag
            End If

            Dim domidNew As Guid
            ' Under the automatic lighting-column generator the redraw suspension, wait cursor and
            ' zoom change are skipped. Every exit below restores them under the same condition.
            If UnderAutoLCGenerator = False Then
                Me.TreeView1.ZoomToNodeAllow = False
                ' The Guid returned here must be passed back to EnableRedraw, which happens at the
                ' early exit and again at the end.
                domidNew = _schematics_control._ptr_root.DisableRedraw()
                Me.Cursor = Cursors.WaitCursor
            End If
            ' Suppresses the tree's selection handling while nodes are removed and inserted. It is
            ' cleared on both exit paths, and the handler then fires AfterSelect itself.
            Me.TreeView1.SkipTreeSelectEvent = True
            rootcontainer._MouseOverFigure = Nothing

            Dim InsertedelementIs As New db
            InsertedelementIs.isSwitchboard = True
            InsertedelementIs.BusbarSectionDivLocal = True
            InsertedelementIs._ways_value = 0
            InsertedelementIs.RCD_Backup = Options.CheckBoxRCDBackUp.Checked
            ' No later branch tests this sender, so these lines are the only kind-specific
            ' settings a busbar system gets.
            If sender Is BTS3phToolStripMenuItem Then
                InsertedelementIs.kind_description = "Busbar system"
                InsertedelementIs.BusBarTrunkingSystem = True
                InsertedelementIs._PlanPrefix = "BTS"
            End If
            ' Defaults are applied before use_isolating_switch is forced on, so this order keeps
            ' the switch set whatever SetDefaultOptions chooses.
            SetDefaultOptions(InsertedelementIs)
            InsertedelementIs.use_isolating_switch = True
            Dim st As Boolean = False
            Dim hw As Boolean = False
            If Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DistributionBoard Then
                ' DC is taken from the parent board unless the parent is a transformer-inverter.
                ' For example, a parent with _TransformerInverter False and _TransformerDC True
                ' gives DC True, and with _TransformerInverter True it gives False.
                InsertedelementIs.DC = CType(Me.TreeView1.SelectedNode, db)._TransformerInverter = False AndAlso (CType(Me.TreeView1.SelectedNode, db).DC Or CType(Me.TreeView1.SelectedNode, db)._TransformerDC)
                InsertedelementIs.CTE = CType(Me.TreeView1.SelectedNode, db).CTE OrElse CType(Me.TreeView1.SelectedNode, db)._TransformerCTE
                st = CType(Me.TreeView1.SelectedNode, db).StreetLight
                hw = CType(Me.TreeView1.SelectedNode, db).Highway
            ElseIf TypeOf Me.TreeView1.SelectedNode Is element Then
                InsertedelementIs.DC = CType(Me.TreeView1.SelectedNode, element).DC
                InsertedelementIs.CTE = CType(Me.TreeView1.SelectedNode, element).CTE
                If Me.TreeView1.SelectedNode.Parent IsNot Nothing Then
                    ' An element's street-light and highway flags come from its parent board,
                    ' which is cast to db here.
                    st = CType(Me.TreeView1.SelectedNode.Parent, db).StreetLight
                    hw = CType(Me.TreeView1.SelectedNode.Parent, db).Highway
                End If
            ElseIf TypeOf Me.TreeView1.SelectedNode Is supply Then
                InsertedelementIs.DC = CType(Me.TreeView1.SelectedNode, supply)._TransformerDC
                InsertedelementIs.CTE = False
            End If
            ' When SenderIsPlan returns True the node is built as a plain switchboard, and its
            ' prefix and description are overwritten from planArgs after init_switchboard.
            If sender Is SB3PhNToolStripMenuItem OrElse sender Is ToolStripMenuItemSBMenu3H OrElse SenderIsPlan(sender) Then
                InsertedelementIs.kind = "0"
                InsertedelementIs.kind_description = "Switchboard"
                ' The prefix is one past the current board count. For example, TotalDbs = 4 gives
                ' "SB5". The counter itself is not changed in this handler.
                InsertedelementIs._PlanPrefix = "SB" & (TotalDbs + 1).ToString
            ElseIf sender Is StreetLighting_3PhToolStripMenuItem Then
                InsertedelementIs.kind = "100"
                InsertedelementIs.StreetLight = True
                InsertedelementIs.Highway = hw
                ' This flag is cleared again on every path that reaches the insert, at the early
                ' exit and after the insertion.
                SkipExtensionForImportSpeed = True
                If lang = "_en" Then
                    InsertedelementIs.kind_description = "Lighting column"
                Else
                    InsertedelementIs.kind_description = "Στήλη φωτισμού"
                End If
                ' The lighting-column counter is read and then incremented. For example, TotalLCs
                ' = 2 gives "LC3" and leaves the counter at 3.
                InsertedelementIs._PlanPrefix = "LC" & (TotalLCs + 1).ToString
                TotalLCs += 1
                ' A column placed under a street-lighting board does not use its own protective
                ' device.
                If st Then
                    InsertedelementIs._useCPD = False
                End If
                If UnderAutoLCGenerator Then
                    InsertedelementIs._length = LC_AutoGen_Length
                End If
            ElseIf sender Is JB_3PhNToolStripMenuItem Or sender Is ToolStripMenuItemJBMenu3PH Then
                InsertedelementIs.kind = "100"
                If lang = "_en" Then
                    InsertedelementIs.kind_description = "Junction box"
                Else
                    InsertedelementIs.kind_description = "Κουτί σύνδεσης"
                End If
                InsertedelementIs._PlanPrefix = "JB"
            ElseIf sender Is Unknown3PhToolStripMenuItem Then
                InsertedelementIs.kind = "100"
                If lang = "_en" Then
                    InsertedelementIs.kind_description = "Unknown network"
                Else
                    InsertedelementIs.kind_description = "Άγνωστο δύκτιο"
                End If
                InsertedelementIs._PlanPrefix = "Unknown network"
                InsertedelementIs.UnknownNet = True
            ElseIf sender Is UPS3PhToolStripMenuItem Then
                InsertedelementIs.kind = "104"
                InsertedelementIs.UPS_CapacitorCharging = False
                InsertedelementIs.UPS_Charging_Current = 1
                InsertedelementIs.UPS_Eff = 95
                InsertedelementIs.kind_description = "UPS"
                InsertedelementIs._PlanPrefix = "UPS"
            ElseIf sender Is TRSWITCH_3PhNToolStripMenuItem4 Or sender Is ToolStripMenuItemTSMenu3PH Then
                InsertedelementIs.kind = "101"
                If lang = "_en" Then
                    InsertedelementIs.kind_description = "Transfer Switch"
                Else
                    InsertedelementIs.kind_description = "Μεταγωγικός διακόπτης"
                End If
                InsertedelementIs._PlanPrefix = "TS"
            ElseIf sender Is TRANSOFRMER_3PhNToolStripMenuItem6 Or sender Is ToolStripMenuItemTransformerMenu3ph Or sender Is ACToDC3PHToolStripMenuItem Or sender Is ToolStripMenuItemACDCInverterTP Then
                InsertedelementIs.kind = "102"
                InsertedelementIs.TransformerVoltDrop = 8
                ' The rectifier and the solar inverter share the transformer kind and are told
                ' apart by _TransformerDC and, for the inverter, RectifierType.
                If sender Is ACToDC3PHToolStripMenuItem Then
                    InsertedelementIs._TransformerDC = True
                    InsertedelementIs._Description = "Rectifier"
                    Dim descr As String = "Rectifier"
                    InsertedelementIs.TransformerVoltsPhase = 48
                    If lang = "_en" Then
                        InsertedelementIs.kind_description = descr
                    Else
                        InsertedelementIs.kind_description = descr
                    End If
                    InsertedelementIs._PlanPrefix = "AC to DC"
                ElseIf sender Is ToolStripMenuItemACDCInverterTP Then
                    InsertedelementIs._TransformerDC = True
                    InsertedelementIs.RectifierType = 1
                    ' The inverter's phase voltage follows the active supply, while the rectifier
                    ' above uses a fixed 48.
                    InsertedelementIs.TransformerVoltsPhase = ActiveSupply.VoltsPhase
                    InsertedelementIs._Description = ""
                    Dim descr As String = "Solar PV Inverter"
                    InsertedelementIs.TransformerVoltDrop = 3
                    If lang = "_en" Then
                        InsertedelementIs.kind_description = descr
                    Else
                        InsertedelementIs.kind_description = descr
                    End If
                    InsertedelementIs.VoltDropSetting = 1 : InsertedelementIs.useIncomerEarth = True : InsertedelementIs.incomer_rcd_classification_type = "B"
                    InsertedelementIs.use_isolating_switch = True
                    InsertedelementIs.BiDir = True : InsertedelementIs.BiDir_Incomer = True
                    InsertedelementIs._PlanPrefix = "Solar PV Inverter"
                    InsertedelementIs._InvProperties = New db.InverterProperties : InsertedelementIs.InvProperties.Init(3)
                Else
                    If lang = "_en" Then
                        InsertedelementIs.kind_description = "Transformer"
                    Else
                        InsertedelementIs.kind_description = "Μετασχηματιστής"
                    End If
                    InsertedelementIs._PlanPrefix = "TX"
                End If
            ElseIf sender Is MOTORSTARTER_3PhNToolStripMenuItem8 OrElse sender Is ToolStripMenuItemMotorStarterMenu3ph Then
                InsertedelementIs.kind = "103"
                InsertedelementIs._PhaseType = 1
                InsertedelementIs.UseOLForIz = True
                If lang = "_en" Then
                    InsertedelementIs.kind_description = "Motor controller/starter"
                Else
                    InsertedelementIs.kind_description = "Εκκινητής κινητήρα"
                End If
                InsertedelementIs._PlanPrefix = "MS"
            End If

            ' init_switchboard runs after kind and prefix are set. The plan arguments are applied
            ' only after it, so they are what the node finally keeps.
            init_switchboard(InsertedelementIs)
            If planArgs IsNot Nothing AndAlso SenderIsPlan(sender) Then
                InsertedelementIs._PlanPrefix = planArgs(1)
                InsertedelementIs._Description = planArgs(2)
            End If

            Dim node As Integer
            If replaceElement Then
                Dim CurrentElement As Tree.TreeNode = Me.TreeView1.SelectedNode
                If CurrentElement.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit OrElse CurrentElement.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DistributionBoard Then
                    Dim el As element = CurrentElement

                    ' The fields saved here are written back after the mirror call. Whatever the
                    ' mirror copies, the new node keeps its own key, name, kind and converter
                    ' flags while taking the rest from the replaced element.
                    With InsertedelementIs
                        Dim kindTemp As String = .kind
                        Dim streetLighting As Boolean = .StreetLight
                        Dim TransformerInverter As Boolean = ._TransformerInverter
                        Dim TransformerDC As Boolean = ._TransformerDC
                        Dim RectType As Integer = .RectifierType
                        Dim Key As String = .Key
                        Dim Name As String = .Name

                        If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DistributionBoard Then
                            ._mirror(el)
                        Else
                            ._element_mirror(el)
                        End If

                        .Key = Key
                        .Name = Name
                        ._type = 3
                        ._kind = kindTemp
                        ._TransformerInverter = TransformerInverter
                        .StreetLight = streetLighting
                        ._TransformerDC = TransformerDC
                        .RectifierType = RectType
                        ._isSwitchBoard = True
                        ._isSplitDB = False
                        ' Keeps the replaced element's colour, so the node keeps its phase colour
                        ' in the board.
                        .__color = el.Color
                    End With

                    Dim indexOfElement As Integer = CurrentElement.Index
                    ' In the replace path the undo group is opened unconditionally, unlike the
                    ' insert path below.
                    node = BeginUndo(InsertedelementIs.kind_description & " replace with", True, False)
                    If CurrentElement.Parent IsNot Nothing AndAlso CurrentElement.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DistributionBoard Then
                        Dim Parent As db = CType(CurrentElement.Parent, db)

                        If Parent.isSwitchboard Then
                            ' The board's add/remove handler is turned off only for the removal
                            ' and back on before the insert. Only the new node's arrival goes
                            ' through it.
                            Parent.ExtendedTag._disable_circuit_add_remove_handler = True
                            CurrentElement.Remove()
                            Parent.ExtendedTag._disable_circuit_add_remove_handler = False
                            Parent.Nodes.Insert(indexOfElement, InsertedelementIs)
                        Else
                            CurrentElement.Remove()
                            Parent.Nodes.Insert(indexOfElement, InsertedelementIs)
                            ' Each RemoveAt shifts the following nodes up by one, so removing at
                            ' indexOfElement + 1 twice drops the two nodes that followed the old
                            ' element. For example, with the old element at 6, the new node goes
                            ' in at 6 and the original nodes 7 and 8 are removed.
                            If CType(CurrentElement, element).type = 1 Then
                                'If replace circuit breaker then remove also the 2 ways
                                Parent.Nodes.RemoveAt(indexOfElement + 1)
                                Parent.Nodes.RemoveAt(indexOfElement + 1)
                            End If
                        End If
                    End If
                End If
            Else

                If UnderAutoLCGenerator = False Then
                    node = BeginUndo(InsertedelementIs.kind_description & " insertion", True, False)
                End If

                If Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
                    Me.TreeView1.SelectedNode.Nodes.Add(InsertedelementIs)
                ElseIf Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DistributionBoard Then
                    If CType(Me.TreeView1.SelectedNode, db).isSwitchboard Then
                        Me.TreeView1.SelectedNode.Nodes.Add(InsertedelementIs)
                    Else
                        ' SetDefaultDevice is called while the three spares are still in place at
                        ' index.
                        SetDefaultDevice(InsertedelementIs, index, Me.TreeView1.SelectedNode)
                        ' Three removals at the same index take out the whole run. For example,
                        ' index 4 removes the original nodes 4, 5 and 6, and the new node then
                        ' takes position 4.
                        Me.TreeView1.SelectedNode.Nodes.RemoveAt(index)
                        Me.TreeView1.SelectedNode.Nodes.RemoveAt(index)
                        Me.TreeView1.SelectedNode.Nodes.RemoveAt(index)
                        Me.TreeView1.SelectedNode.Nodes.Insert(index, InsertedelementIs)
                    End If
                ElseIf Me.TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.ElConnector Then
                    ' The index and the parent are captured first, because the selected connector
                    ' itself is removed from the tree below.
                    Dim indexConnector As Integer = Me.TreeView1.SelectedNode.Index
                    Dim CParent As Tree.TreeNode = Me.TreeView1.SelectedNode.Parent

                    SetDefaultDevice(InsertedelementIs, indexConnector, CParent)
                    ' The selected connector is the L1 spare checked above, and the two nodes
                    ' after it, checked above to be free spares, are removed too.
                    CParent.Nodes.RemoveAt(indexConnector)
                    CParent.Nodes.RemoveAt(indexConnector)
                    CParent.Nodes.RemoveAt(indexConnector)
                    CParent.Nodes.Insert(indexConnector, InsertedelementIs)
                Else
                    ' A selection that is none of supply, board or connector (with no replacement)
                    ' gets no insert. The suspended state is unwound here in the same way as at
                    ' the normal end.
                    EndUndo(node)
                    SkipExtensionForImportSpeed = False
                    Me.TreeView1.SkipTreeSelectEvent = False
                    If UnderAutoLCGenerator = False Then
                        Me.TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked
                        _schematics_control._ptr_root.EnableRedraw(domidNew, True)
                    End If
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                If UnderAutoLCGenerator = False Then
                    ' Undo recording is paused so that this default change is not stored as a
                    ' separate user step. Rectifiers and inverters keep the isolating switch set
                    ' earlier, and every other kind has it turned off.
                    CType(InsertedelementIs.Tag, CircuitOM)._undo_active = False
                    If InsertedelementIs.IsRectifierInverter = False Then InsertedelementIs.use_isolating_switch = False
                    CType(InsertedelementIs.Tag, CircuitOM)._undo_active = True
                End If

                SkipExtensionForImportSpeed = False

                ' A motor starter is built as a macro. The new node is selected, and the
                ' three-phase element handler is called to add a child under it.
                If sender Is MOTORSTARTER_3PhNToolStripMenuItem8 OrElse sender Is ToolStripMenuItemMotorStarterMenu3ph Then
                    addingMotorStarter = True
                    _TreeView1.UnderMacroAction = True
                    TreeView1.SelectedNode = InsertedelementIs
                    InsertedelementIs.ExtendedTag._undo_active = False
                    SaveOutFC = False
                    ΤριφασικούΣτοιχείουToolStripMenuItem_Click(sender, Nothing)
                    InsertedelementIs.Expand()
                    SaveOutFC = True

                    ' Nodes(0) is taken to be the child just added by that handler. The child is
                    ' named from the FC counter, for example TotalFCs = 7 gives "FC8".
                    Dim FC As element = CType(InsertedelementIs.Nodes(0), element)
                    FC._PlanPrefix = "FC" & (TotalFCs + 1).ToString
                    TotalFCs += 1
                    If lang = "_en" Then
                        FC.kind_description = "Motor 3Ph"
                        FC._Description = "Motor"
                    Else
                        FC.kind_description = "Ηλεκτρικός κινητήρας 3Ph"
                        FC._Description = "Ηλεκτρικός κινητήρας"
                    End If

                    InsertedelementIs.ExtendedTag._undo_active = True
                    addingMotorStarter = False
                    _TreeView1.UnderMacroAction = False
                Else
                    If InsertedelementIs.Parent IsNot Nothing AndAlso InsertedelementIs.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DistributionBoard Then
                        Dim fds As db = CType(InsertedelementIs.Parent, db)
                        ' The bridge and breadth fix runs only when the parent's numeric kind is
                        ' below 100 but not "0", its type is 3 and its group is in Small3ph mode.
                        ' For example, a parent of kind "100" skips it.
                        If fds.kind <> "0" AndAlso CDbl(fds.kind) < 100 AndAlso fds.type = 3 AndAlso CType(fds.ExtendedTag, GroupOM).Small3ph Then
                            InsertedelementIs.Tag._undo_active = False
                            fds.ExtendedTag.FixBridges()
                            fds.ExtendedTag.SetBreadth(0, True)
                            InsertedelementIs.Tag._undo_active = True
                        End If
                    End If
                End If
            End If

            SkipExtensionForImportSpeed = False


            ' Closes the undo group opened above, so the whole insertion or replacement undoes as
            ' one step.
            If UnderAutoLCGenerator = False Then EndUndo(node)


            ' When automatic layout is off, the new board is laid out manually.
            If ActiveAutoLayoutModeToolStripMenuItem.Checked = False Then InsertedelementIs.ExtendedTag.IsManualMode = True
            ' Compacting applies only to plain switchboards (kind "0") that are neither a busbar
            ' system nor a busbar section.
            If Options.CheckBoxCompactedMode.Checked AndAlso InsertedelementIs.kind = "0" AndAlso InsertedelementIs.BusBarTrunkingSystem = False AndAlso InsertedelementIs.BusBarTrunkingSection = False Then
                PDimportFunctions.MakeDBCompacted(InsertedelementIs, True)
            End If
            ' This only ever turns Small3ph on, because it runs only when the global setting is
            ' already True.
            If GlobalData.UseSmall3ph AndAlso InsertedelementIs.Tag IsNot Nothing AndAlso TypeOf InsertedelementIs.Tag Is GroupOM Then
                CType(InsertedelementIs.Tag, GroupOM).Small3ph = GlobalData.UseSmall3ph
            End If

            Me.TreeView1.ContextMenuStrip.Hide()
            Me.InsertToolStripMenuItem.HideDropDown()
            If UnderAutoLCGenerator = False Then Me.TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked

            ' The node text is refreshed before selecting it, so the selection and the zoom use
            ' the final label.
            element.SetNodeText(InsertedelementIs, True, Nothing, True)
            TreeView1.SelectedNode = InsertedelementIs
            ' The skip flag is cleared after the selection is made, so that selection does not go
            ' through the normal handler. AfterSelect is called explicitly below instead.
            Me.TreeView1.SkipTreeSelectEvent = False
            If UnderAutoLCGenerator = False Then
                If Me.ToolStripButtonFollowSelection.Checked Then
                    Me.TreeView1.ZoomToNode(Me.TreeView1.SelectedNode, False)
                    _schematics_control.ActiveDoc.Redraw(True)
                End If

                If Me.TreeView1.SelectedNode IsNot Nothing AndAlso Me.TreeView1.SelectedNode.IsVisible = False Then
                    Me.TreeView1.SelectedNode.EnsureVisible()
                End If
                ' Redraw is re-enabled before the calculations are updated and AfterSelect is
                ' fired, so both work on the redrawn schematic.
                _schematics_control._ptr_root.EnableRedraw(domidNew, True)
                updatecalcs(False)
                is_save()

                TreeView1_AfterSelect(Me.TreeView1, New TreeViewEventArgs(Me.TreeView1.SelectedNode))
                Me.Cursor = Cursors.Default
            End If

        End If
    End Sub

#End Region

#Region "functions"

    ''' <summary>
    ''' Returns the horizontal position in X (bar 0) and the vertical position in Y (bar 1). Any
    ''' failure gives Point.Empty.
    ''' </summary>
    Private Function GetTreeViewScrollPos(ByVal treeView As Tree.TreeView) As Point
        ' Where user32 is not to be had (Mono), the position is not read; the tree keeps its own.
        Try
            Return New Point(GetScrollPos(treeView.Handle, 0), GetScrollPos(treeView.Handle, 1))
        Catch ex As Exception
            Return Point.Empty
        End Try
    End Function

    ''' <summary>
    ''' Restores both scroll bars with redraw requested. Errors are swallowed, so a failed restore
    ''' leaves the tree where it is.
    ''' </summary>
    Private Sub SetTreeViewScrollPos(ByVal treeView As Tree.TreeView, ByVal scrollPosition As Point)
        Try
            SetScrollPos(treeView.Handle, 0, scrollPosition.X, True)
            SetScrollPos(treeView.Handle, 1, scrollPosition.Y, True)
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
