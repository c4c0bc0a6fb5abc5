' Handles every single-phase "insert board" menu command by building a new single-phase
' switchboard node and putting it into the circuit tree under, or in place of, the selected node.
' The new node's kind, description, plan prefix and electrical defaults depend on which menu item
' was clicked. Its DC/CTE status, phase, colour, premises settings and protection are inherited
' from the selected node or its parent. Before any tree change, schematic redraw, tree select
' events and the undo group are all suspended. After the change they are restored, and then the
' calculations, save state and selection handler run. A clicked item whose Tag is set takes a
' separate replace ("mirror") path, which swaps the selected board for the new one at the same
' index.
Imports ElectricalOM.Electrical2OMeditionFunctions
Imports ElectricalOMCommon
Imports PelmeRa
Imports System.Math
Imports ElectricalOMCommon.Tree
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports PelmeRa.Primitives
Imports ElectricalOM.main
Imports ElectricalOMCommon.GlobalData
Imports ElectricalOMCommon.Undo
Imports PelmeRa.VDFTypes
Imports GARVAVIKConnectionCore
Imports ElectricalOMCommon.element
Partial Public Class main
    Inherits Form

    Implements IUndoRedo
    Implements IUndoHistoryOwner


    ''' <summary>
    ''' Shared handler for all single-phase board items: switchboard, junction box, transfer switch,
    ''' transformer, rectifier, DC/DC converter, DC/AC and PV inverters, motor starter, UPS, busbar,
    ''' street lighting column and unknown network. It can also be called directly with a plan
    ''' sender, where planArgs supplies prefix and description.
    ''' </summary>
    Private Sub SB1PhNToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SB1PhNToolStripMenuItem1.Click, JB_1PhNToolStripMenuItem1.Click, TRSWITCH_1PhNToolStripMenuItem5.Click, TRANSOFRMER_1PhNToolStripMenuItem7.Click, MOTORSTARTER_1PhNToolStripMenuItem9.Click, ToolStripMenuItemSBMenu1PH.Click, ToolStripMenuItemJBMenu1PH.Click, ToolStripMenuItemTSMenu1PH.Click, ToolStripMenuItemMotorStarterMenu1ph.Click, ToolStripMenuItemTransformerMenu1ph.Click, UPS1PhToolStripMenuItem.Click, BTS1phToolStripMenuItem.Click, PhACToDC1PhToolStripMenuItem.Click, StreetLighting_1PhToolStripMenuItem.Click, Unknown1PhToolStripMenuItem.Click, DCtoDCToolStripMenuItem.Click, Inverter1PhToolStripMenuItem.Click, ToolStripMenuItemACDCInverterSP.Click
        Dim undoId As Integer
        ' When the selected board is an ordinary (non-switchboard) board, j ends as the index of
        ' the first free spare way, which the new board replaces.
        Dim j As Integer  'number of next good position
        Dim redrawId As Guid
        Dim NewDB As db
        Dim objx As TreeNode
        Dim street_light As Boolean
        Dim highway As Boolean
        Dim oldNode As TreeNode
        Dim elemNewkind As String
        Dim is_inverter As Boolean
        Dim is_dc As Boolean
        Dim RectType As Integer
        Dim backupKey As String
        Dim backupName As String
        Dim newColor As Color
        Dim idxOldNode As Integer
        Dim newf As element
        Dim oldParent As db
        Dim pr As db

        ' With no selected node the command does nothing.
        If Not TreeView1.SelectedNode Is Nothing Then
            j = 0
            'test if a spare will be replaced or a jb added
            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard Then
                ' Only ordinary boards need a free way; switchboards, supplies, spares and
                ' elements skip this search.
                If Not CType(TreeView1.SelectedNode, db).isSwitchboard Then ' if it is normal db
                    For Each objx In TreeView1.SelectedNode.Nodes
                        ' Stops at the first child that is a spare not occupied by a switchboard
                        ' and not a phase-to-phase empty way. For children [circuit, occupied
                        ' spare, free spare] the loop exits with j = 2.
                        If Not (objx.TreeNodeType <> TreeNode.EnumTreeNodeType.spare Or (TypeOf objx Is ElectricalOMCommon.spare AndAlso (CType(objx, ElectricalOMCommon.spare).OccupiedBySwitchboard OrElse CType(objx, ElectricalOMCommon.spare).IsPhPh_EmptyWay()))) Then
                            Exit For
                        End If
                        j = j + 1
                        ' Reached only when no free spare was found before the last child. For two
                        ' plain circuits, j becomes 1 and then 2, and 2 > 1 aborts before any tree
                        ' change.
                        If j > TreeView1.SelectedNode.Nodes.Count - 1 Then 'to j+1
                            If lang = "_en" Then
                                MessageBox.Show("No available way found" & vbCrLf & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                            Else
                                MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση.", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                            End If
                            ' Closes the open context menu and insert drop-down so the message
                            ' does not leave them hanging.
                            TreeView1.ContextMenuStrip.Hide()
                            InsertToolStripMenuItem.HideDropDown()
                            TreeView1.Visible = True
                            Exit Sub
                        End If
                    Next objx
                End If
            End If

            Dim keepSender As Boolean = False
            ' A menu item carrying a Tag stands in for that tag. The command then later runs as a
            ' replace of the selected board rather than an insertion.
            If Not sender.Tag Is Nothing AndAlso TypeOf sender Is ToolStripItem Then
                sender = sender.Tag
                keepSender = True
            End If

            ' The auto lighting-column generator calls this repeatedly, so it skips redraw, zoom
            ' and cursor handling. redrawId is needed later to re-enable drawing, on both the
            ' abort path and the normal path.
            If Not UnderAutoLCGenerator Then
                'stop drawings
                redrawId = _schematics_control._ptr_root.DisableRedraw()
                TreeView1.ZoomToNodeAllow = False
                Cursor = Cursors.WaitCursor
            End If
            ' Suppresses tree selection handling while nodes are removed and inserted; it is
            ' turned back on before the final selection.
            TreeView1.SkipTreeSelectEvent = True
            RootContainer._MouseOverFigure = Nothing
            NewDB = New db

            ' Every board created here is a switchboard with its own busbar section division and
            ' no ways yet.
            NewDB.isSwitchboard = True
            NewDB.BusbarSectionDivLocal = True
            NewDB._ways_value = 0

            NewDB.RCD_Backup = Options.CheckBoxRCDBackUp.Checked

            If sender Is BTS1phToolStripMenuItem Then
                NewDB.kind_description = "Busbar system"
                NewDB.BusBarTrunkingSystem = True
                NewDB._PlanPrefix = "BTS"
            End If

            ' Defaults are applied first, and the English-only installation and CPC overrides are
            ' then written over them.
            SetDefaultOptions(NewDB)
            If (lang = "_en") Then
                If CoreRegulation <> EnumCoreRegulation.sec28_dei_3_Cores Then NewDB.InstallationSetting = "Plastic Conduit Φ16 Light 1 Bends"
                NewDB.CPC_Installation = "Separate conductor"
            End If

            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard Then
                ' A child of an inverter transformer does not take the parent's DC flag, because
                ' IIf yields False there. A DC transformer parent always makes the child DC. For
                ' example, a parent with _TransformerInverter = True, DC = True and _TransformerDC
                ' = False gives NewDB.DC = False.
                NewDB.DC = IIf(CType(TreeView1.SelectedNode, db)._TransformerInverter = False, CType(TreeView1.SelectedNode, db).DC, False) _
                            OrElse CType(TreeView1.SelectedNode, db)._TransformerDC
                NewDB.CTE = CType(TreeView1.SelectedNode, db).CTE OrElse CType(TreeView1.SelectedNode, db)._TransformerCTE
                ' Phase assignment only matters for AC boards; DC boards keep their default _PhPh.
                If Not NewDB.DC Then NewDB._PhPh = PhPhForNewWay(CType(TreeView1.SelectedNode, db))
                street_light = CType(TreeView1.SelectedNode, db).StreetLight ''''''''''''''''' 2015/03/03
                highway = CType(TreeView1.SelectedNode, db).Highway ''''''''''''''''''''' 2015/03/03
            ElseIf TypeOf TreeView1.SelectedNode Is element Then
                NewDB.DC = CType(TreeView1.SelectedNode, element).DC
                NewDB.CTE = CType(TreeView1.SelectedNode, element).CTE
                If Not CType(TreeView1.SelectedNode, element).DC Then
                    ' Under a split-phase board, a board inserted next to an element gets phase 0
                    ' instead of copying the element's phase.
                    If TypeOf TreeView1.SelectedNode.Parent Is db AndAlso CType(TreeView1.SelectedNode.Parent, db).IsSplitPhase Then
                        NewDB._PhPh = 0
                    Else
                        NewDB._PhPh = CType(TreeView1.SelectedNode, element)._PhPh
                    End If
                End If
                ' Street lighting and highway flags are read from the parent board here, so a
                ' lighting column added beside an element takes them from that element's board.
                If Not TreeView1.SelectedNode.Parent Is Nothing Then
                    street_light = CType(TreeView1.SelectedNode.Parent, db).StreetLight ''''''''''''''''' 2015/03/03
                    highway = CType(TreeView1.SelectedNode.Parent, db).Highway ''''''''''''''''''''' 2015/03/03
                End If
            ElseIf TypeOf TreeView1.SelectedNode Is supply Then
                NewDB.DC = CType(TreeView1.SelectedNode, supply)._TransformerDC
                NewDB.CTE = False

            End If

            ' A DC/AC inverter is fed from DC, so it is forced DC whatever the selected node is.
            If sender Is Inverter1PhToolStripMenuItem Then NewDB.DC = True

            ' Plan senders are handled as plain switchboards. The number after "SB" is TotalDbs +
            ' 1, and TotalDbs itself is not changed here.
            If (sender Is SB1PhNToolStripMenuItem1 OrElse sender Is ToolStripMenuItemSBMenu1PH OrElse SenderIsPlan(sender)) Then
                NewDB.kind = "0"
                NewDB.kind_description = "Switchboard"
                NewDB._PlanPrefix = "SB " & CStr(TotalDbs + 1)
            ElseIf sender Is StreetLighting_1PhToolStripMenuItem Then
                NewDB.kind = "100"
                NewDB.StreetLight = True
                NewDB.Highway = highway ''''''''''''''''''''' 2015/03/03
                If lang = "_en" Then
                    NewDB.kind_description = "Lighting column"
                Else
                    NewDB.kind_description = "Στήλη φωτισμού"
                End If
                ' Extension handling is skipped while the column is built. The flag is reset on
                ' every exit from the insertion path.
                SkipExtensionForImportSpeed = True
                NewDB._PlanPrefix = "LC" & CStr(TotalLCs + 1)
                ' The lighting-column counter is advanced at creation, so successive columns get
                ' LC1, LC2 and so on.
                TotalLCs += 1
                ' A column placed under a street-lighting board has no circuit protective device
                ' of its own.
                If street_light Then NewDB._useCPD = False
                If UnderAutoLCGenerator Then
                    NewDB._length = LC_AutoGen_Length
                End If
            ElseIf sender Is JB_1PhNToolStripMenuItem1 Or sender Is ToolStripMenuItemJBMenu1PH Then
                NewDB.kind = "100"
                If lang = "_en" Then
                    NewDB.kind_description = "Junction box"
                Else
                    NewDB.kind_description = "Κουτί σύνδεσης"
                End If
                If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard Then
                    ' A junction box fed from a board with inverter load must pass power both
                    ' ways, so both bidirectional flags are set.
                    If CType(TreeView1.SelectedNode, db).InverterLoad Then
                        NewDB.BiDir = True
                        NewDB.BiDir_Incomer = True
                    End If
                End If
                NewDB._PlanPrefix = "JB"
            ElseIf sender Is Unknown1PhToolStripMenuItem Then
                NewDB.kind = "100"
                If lang = "_en" Then
                    NewDB.kind_description = "Unknown network"
                Else
                    NewDB.kind_description = "Άγνωστο δύκτιο"
                End If
                NewDB._PlanPrefix = "Unknown network"
                NewDB.UnknownNet = True
            ElseIf sender Is UPS1PhToolStripMenuItem Then
                NewDB.kind = "104"
                NewDB.UPS_CapacitorCharging = False
                NewDB.UPS_Charging_Current = 1.0R
                NewDB.UPS_Eff = 95.0R
                NewDB.kind_description = "UPS"
                NewDB._PlanPrefix = "UPS"
            ElseIf sender Is TRSWITCH_1PhNToolStripMenuItem5 Or sender Is ToolStripMenuItemTSMenu1PH Then
                NewDB.kind = "101"
                If lang = "_en" Then
                    NewDB.kind_description = "Transfer Switch"
                Else
                    NewDB.kind_description = "Μεταγωγικός διακόπτης"
                End If
                NewDB._PlanPrefix = "TS"
            ElseIf sender Is TRANSOFRMER_1PhNToolStripMenuItem7 OrElse sender Is ToolStripMenuItemTransformerMenu1ph OrElse sender Is PhACToDC1PhToolStripMenuItem OrElse
                    sender Is Inverter1PhToolStripMenuItem OrElse sender Is ToolStripMenuItemACDCInverterSP OrElse sender Is DCtoDCToolStripMenuItem Then
                ' Transformer, rectifier, converter and both inverter items share kind "102". The
                ' default volt drop of 8 is overridden to 3 for the PV inverter.
                NewDB.kind = "102"
                NewDB.TransformerVoltDrop = 8
                If sender Is PhACToDC1PhToolStripMenuItem Then
                    NewDB._TransformerDC = True
                    elemNewkind = "Rectifier"
                    NewDB._Description = "Rectifier"
                    NewDB.TransformerVoltsPhase = 48
                    If lang = "_en" Then
                        NewDB.kind_description = elemNewkind
                    Else
                        NewDB.kind_description = elemNewkind
                    End If
                    NewDB._PlanPrefix = "AC to DC"
                ElseIf sender Is DCtoDCToolStripMenuItem Then
                    NewDB._TransformerDC = True
                    elemNewkind = "Converter"
                    NewDB._Description = "Converter"
                    NewDB.TransformerVoltsPhase = 48
                    NewDB.RectifierType = 2
                    NewDB._UseDesignIBForRectifiers = True
                    If lang = "_en" Then
                        NewDB.kind_description = elemNewkind
                    Else
                        NewDB.kind_description = elemNewkind
                    End If
                    NewDB._PlanPrefix = "DC to DC"
                ElseIf sender Is ToolStripMenuItemACDCInverterSP Then
                    ' The PV inverter takes its output voltage from the active supply and gets a
                    ' type B incomer RCD, an incomer earth, an isolating switch and bidirectional
                    ' flow.
                    NewDB._TransformerDC = True
                    NewDB._Description = ""
                    NewDB.TransformerVoltsPhase = ActiveSupply.VoltsPhase
                    elemNewkind = "Solar PV Inverter"
                    NewDB.TransformerVoltDrop = 3
                    NewDB.RectifierType = 1
                    If lang = "_en" Then
                        NewDB.kind_description = elemNewkind
                    Else
                        NewDB.kind_description = elemNewkind
                    End If
                    NewDB.VoltDropSetting = 1
                    NewDB._PlanPrefix = "Solar PV Inverter"

                    NewDB.useIncomerEarth = True
                    NewDB.incomer_rcd_classification_type = "B"
                    NewDB.use_isolating_switch = True

                    NewDB.BiDir = True
                    NewDB.BiDir_Incomer = True
                    NewDB._InvProperties = New db.InverterProperties
                    ' The inverter properties object must exist before Init is called on it
                    ' through InvProperties.
                    NewDB.InvProperties.Init(1)
                ElseIf sender Is Inverter1PhToolStripMenuItem Then
                    ' The DC/AC inverter starts with 30 ways, unlike the other boards, which start
                    ' with none.
                    NewDB._TransformerInverter = True
                    NewDB._TransformerVoltsPhase = 230
                    NewDB.ways_value = 30
                    elemNewkind = "DC to AC"
                    If lang = "_en" Then
                        NewDB.kind_description = elemNewkind
                    Else
                        NewDB.kind_description = elemNewkind
                    End If
                    NewDB._PlanPrefix = "INV DC/AC"
                Else
                    If lang = "_en" Then
                        NewDB.kind_description = "Transformer"
                    Else
                        NewDB.kind_description = "Μετασχηματιστής"
                    End If
                    NewDB._PlanPrefix = "TX"
                End If
            ElseIf sender Is MOTORSTARTER_1PhNToolStripMenuItem9 Or sender Is ToolStripMenuItemMotorStarterMenu1ph Then
                NewDB.kind = "103"
                NewDB.UseOLForIz = True
                If lang = "_en" Then
                    NewDB.kind_description = "Motor controller/starter"
                Else
                    NewDB.kind_description = "Εκκινητής κινητήρα"
                End If
                NewDB._PlanPrefix = "MS"
            End If

            ' Plan arguments are applied after the kind branches, so they override the prefix set
            ' for a plan switchboard.
            If Not planArgs Is Nothing AndAlso SenderIsPlan(sender) Then
                NewDB._PlanPrefix = CStr(planArgs(1))
                NewDB._Description = CStr(planArgs(2))
            End If

            NewDB.type = TypeEnum.SinglePhase
            ' Fixed starting impedances for a single-phase board. R1 works out to 0.08 × 4.11 =
            ' 0.3288.
            NewDB.R1 = 0.08 * 4.11
            NewDB.X1 = 0
            NewDB.R1_1ph = 0.33
            NewDB.X1_1ph = 0
            NewDB.R2 = 0.33
            NewDB.X2 = 0
            NewDB.it = 13.5

            ' In electrical-calculation mode, the install method is forced to 5 with code "G7_1",
            ' and both method code fields are kept identical.
            If ElectricalCalc Then
                NewDB.install_method = 5
                NewDB.MethodCode = "G7_1"
                NewDB.install_method_code = NewDB.MethodCode
            End If

            oldNode = TreeView1.SelectedNode

            ' A switchboard inserted under a kind "102" switchboard always gets a CPD.
            If oldNode.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard AndAlso CType(oldNode, db).isSwitchboard AndAlso CType(oldNode, db).kind = "102" Then
                NewDB.useCPD = True
            End If
            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard Then
                Dim tr As db = CType(TreeView1.SelectedNode, db)
                ' Runs after the CPD rule above, so a kind "102" parent that is a
                ' rectifier/inverter ends with useCPD False. Its children get the default PV fuse,
                ' 33 kA ratings and a fixed 1.5 mm² Class II solar cable.
                If tr.IsRectifierInverter OrElse tr.InverterLoad Then
                    NewDB.useCPD = False

                    NewDB._PDSCId = DeviceIn.DefaultPVFuseID()
                    NewDB.protection_KA = 33
                    NewDB.protectionService_KA = 33

                    NewDB.cable_code = "SolarCleveland/S/Cu"
                    NewDB.CableActualCode = NewDB.cable_code
                    NewDB.cable = 191
                    NewDB.Class2 = True
                    NewDB._CableShortDiscription = "Solar/S/Cu"
                    NewDB._CableSymbolization = "2x1Cx1.5mm²"
                    NewDB.s1 = 1.5

                    NewDB.VoltDropSetting = 1
                End If
            End If

            ' The time-current curve is built only after protection device and cable fields are
            ' set, so it reflects the PV fuse chosen above.
            NewDB.TimeAmperesCurve = New TimeAmparesCurve(NewDB.DeviceInSC, NewDB.DeviceSettings, NewDB.DC_Ikm, NewDB.getParallelProtectionWithDerating, False, 1, NewDB, False, False, False)

            NewDB.setDefault()

            ' Premises settings come from the nearest source: the selected supply, the selected
            ' board, the selected item's parent board, or else the active supply. Each is cloned,
            ' so the new board has its own copy.
            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                NewDB.PremisesSettings = CType(TreeView1.SelectedNode, supply).PremisesSettings.Clone()
            ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard Then
                NewDB.PremisesSettings = CType(TreeView1.SelectedNode, db).PremisesSettings.Clone()
            ElseIf Not TreeView1.SelectedNode Is Nothing AndAlso TypeOf TreeView1.SelectedNode.Parent Is db Then
                NewDB.PremisesSettings = CType(TreeView1.SelectedNode.Parent, db).PremisesSettings.Clone()
            Else
                NewDB.PremisesSettings = ActiveSupply.PremisesSettings.Clone()
            End If

            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard Then
                Dim tr As db = CType(TreeView1.SelectedNode, db)

                ' Colour decides the phase. A split-phase parent picks the next split-phase
                ' colour, a single-phase parent passes its own colour, and a three-phase parent
                ' lets FixColorForSwitchBoardInsetion choose.
                If tr.IsSplitPhase Then
                    NewDB.__color = SplitPhaseNewWayColor(tr)
                ElseIf tr.type = TypeEnum.SinglePhase Then
                    NewDB.__color = tr.Color
                Else
                    FixColorForSwitchBoardInsetion(tr, NewDB)
                End If
                ' Under an AC CTE transformer, the board gets 2-pole protection. On a three-phase
                ' parent, the colour picks the phase pair: Sienna gives 1, Black 2 and Gray 3, and
                ' any other colour falls back to 1.
                If tr.IsTransformerAC AndAlso tr.TransformerCTE Then
                    'CTE TRANSFORMER
                    NewDB._CPDPoles = 2
                    If tr.type = TypeEnum.ThreePhase Then
                        If NewDB.__color = Color.Sienna Then
                            NewDB._PhPh = 1
                        ElseIf NewDB.__color = Color.Black Then
                            NewDB._PhPh = 2
                        ElseIf NewDB.__color = Color.Gray Then
                            NewDB._PhPh = 3
                        Else
                            NewDB._PhPh = 1
                        End If
                    End If
                ElseIf NewWayTwoPoleOnLL(tr) Then
                    NewDB._CPDPoles = 2
                End If
            End If

            ' Replace path, reached only from a tagged menu item. Here the selected node itself is
            ' the board being replaced.
            If keepSender Then
                'Mirror operation
                Select Case TreeView1.SelectedNode.TreeNodeType
                    Case TreeNode.EnumTreeNodeType.supply, TreeNode.EnumTreeNodeType.DistributionBoard
                        oldParent = CType(TreeView1.SelectedNode, db)
                        ' Kind, type-specific flags, key and name are saved before mirroring,
                        ' which copies the old board's data over NewDB. Restoring them afterwards
                        ' keeps the new identity and chosen kind; a UPS replacing a switchboard
                        ' stays kind "104".
                        elemNewkind = NewDB.kind
                        street_light = NewDB.StreetLight
                        is_inverter = NewDB._TransformerInverter
                        is_dc = NewDB._TransformerDC
                        RectType = NewDB.RectifierType
                        backupKey = NewDB.Key
                        backupName = NewDB.Name
                        'element independent calcs elements
                        If oldParent.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard Then
                            NewDB._mirror(oldParent)
                        Else
                            NewDB._element_mirror(oldParent)
                        End If
                        NewDB.Key = backupKey
                        NewDB.Name = backupName


                        NewDB._type = TypeEnum.SinglePhase
                        NewDB._kind = elemNewkind

                        NewDB._TransformerInverter = is_inverter
                        NewDB.StreetLight = street_light
                        NewDB._TransformerDC = is_dc
                        NewDB.RectifierType = RectType
                        NewDB._isSwitchBoard = True
                        NewDB._isSplitDB = False

                        ' A single-phase board being replaced always gives a Sienna new board.
                        ' Otherwise newColor is computed but NewDB keeps the colour set earlier.
                        newColor = oldParent.Color

                        If oldParent.type = TypeEnum.SinglePhase Then
                            newColor = Color.Sienna
                            NewDB.__color = newColor
                        End If
                        ' The old board's index is kept so the new board takes exactly its place
                        ' among its siblings.
                        idxOldNode = CType(oldNode, TreeNode).Index

                        ' Replacement is grouped as one undo step, even when the old board has no
                        ' board parent and nothing is swapped.
                        undoId = BeginUndo(NewDB.kind_description & " replace with", True, False)
                        If Not oldParent.Parent Is Nothing AndAlso oldParent.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard Then
                            pr = CType(oldParent.Parent, db)

                            ' Under a switchboard, the add/remove handler is disabled only for the
                            ' removal, so taking out the old board is not processed as removing a
                            ' circuit.
                            If pr.isSwitchboard Then
                                pr.ExtendedTag._disable_circuit_add_remove_handler = True
                                oldParent.Remove()
                                pr.ExtendedTag._disable_circuit_add_remove_handler = False
                                pr.Nodes.Insert(idxOldNode, NewDB)
                                If oldParent.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard AndAlso CType(oldParent, TreeNode).Nodes.Count > 0 Then
                                    ' Non-spare children of the removed board are deep-copied
                                    ' under the new board. The removed node still holds its child
                                    ' nodes, so they can be read after Remove.
                                    For Each elem As element In CType(oldParent, TreeNode).Nodes
                                        If elem.TreeNodeType <> TreeNode.EnumTreeNodeType.spare Then
                                            NewDB.Nodes.Add(copy_any(elem, True, True))
                                        End If
                                    Next
                                    NewDB.Expand()
                                End If
                            Else
                                ' Under an ordinary board, a single-phase board was replaced. Two
                                ' spares are inserted after the new board, each at index + 1. With
                                ' the old index 3, the new board sits at 3, Black goes to 4, and
                                ' Gray is then inserted at 4, pushing Black to 5.
                                oldParent.Remove()

                                pr.Nodes.Insert(idxOldNode, NewDB)
                                If oldParent.type = TypeEnum.SinglePhase Then
                                    Dim spare1 As New ElectricalOMCommon.spare
                                    spare1.Color = Color.Black
                                    pr.Nodes.Insert(idxOldNode + 1, spare1)
                                    Dim spare2 As New ElectricalOMCommon.spare
                                    spare2.Color = Color.Gray
                                    pr.Nodes.Insert(idxOldNode + 1, spare2)
                                End If

                            End If
                        End If
                End Select
            Else


                ' Normal insertion path; it opens one undo group unless the auto generator is
                ' running.
                If Not UnderAutoLCGenerator Then undoId = BeginUndo(NewDB.kind_description & " insertion", True, False)

                ' Under a supply, the board is appended and always coloured Sienna.
                If oldNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                    oldNode.Nodes.Add(NewDB)
                    NewDB.Color = Color.Sienna

                ElseIf oldNode.TreeNodeType = TreeNode.EnumTreeNodeType.DistributionBoard Then
                    If CType(oldNode, db).isSwitchboard Then
                        oldNode.Nodes.Add(NewDB)
                    Else
                        ' On an ordinary board, the free spare at j is replaced in place. The new
                        ' board takes the spare's colour, and its default device is set from that
                        ' way before the spare is removed.
                        NewDB.Color = CType(TreeView1.SelectedNode.Nodes(j), element).Color
                        SetDefaultDevice(NewDB, j, CType(oldNode, db))
                        oldNode.Nodes.RemoveAt(j)
                        oldNode.Nodes.Insert(j, NewDB)
                    End If
                ElseIf oldNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
                    ' When a spare itself is selected, it is swapped for the new board at the same
                    ' index and colour under the same parent.
                    Dim oldNodeSpare As ElectricalOMCommon.spare = CType(TreeView1.SelectedNode, ElectricalOMCommon.spare)

                    Dim indexoldnodespare As Integer = CType(TreeView1.SelectedNode, TreeNode).Index
                    Dim oldnodeparent As db = CType(TreeView1.SelectedNode.Parent, db)
                    SetDefaultDevice(NewDB, indexoldnodespare, oldnodeparent)
                    NewDB.Color = oldNodeSpare.Color
                    oldNodeSpare.Remove()
                    CType(oldnodeparent, TreeNode).Nodes.Insert(indexoldnodespare, NewDB)
                Else
                    ' Any other selected node, such as a plain element, aborts the insertion.
                    ' Undo, flags, zoom and redraw are restored before leaving, and NewDB is
                    ' discarded.
                    If Not UnderAutoLCGenerator Then EndUndo(undoId)
                    SkipExtensionForImportSpeed = False
                    TreeView1.SkipTreeSelectEvent = False
                    If Not UnderAutoLCGenerator Then
                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        _schematics_control._ptr_root.EnableRedraw(redrawId, True)
                    End If
                    Cursor = Cursors.Default
                    Exit Sub
                End If

                ' Undo is turned off on the circuit object while the isolating switch and inverter
                ' kind are adjusted, and turned back on afterwards.
                CType(NewDB.Tag, CircuitOM)._undo_active = False
                ' Only rectifier/inverter boards keep an isolating switch.
                If Not NewDB.IsRectifierInverter Then NewDB.use_isolating_switch = False
                If sender Is Inverter1PhToolStripMenuItem Then
                    ' The inverter's internal power source is switched to the inverter kind, and
                    ' the layout is regrown to show it.
                    CType(NewDB.Tag.Internal, MultiPowerSource).SetKind("_INVERTER")
                    CType(NewDB.Tag, LayoutOM).Regrow()
                End If

                CType(NewDB.Tag, CircuitOM)._undo_active = True
                SkipExtensionForImportSpeed = False
                ' A motor starter is created with its motor. The new board is selected and the
                ' single-phase element handler is run as a macro action to add an element. That
                ' element is then read as Nodes(0) and renamed as the next FC-numbered motor.
                If sender Is MOTORSTARTER_1PhNToolStripMenuItem9 Or sender Is ToolStripMenuItemMotorStarterMenu1ph Then
                    addingMotorStarter = True
                    _TreeView1.UnderMacroAction = True
                    TreeView1.SelectedNode = NewDB
                    NewDB.ExtendedTag._undo_active = False
                    SaveOutFC = False
                    SinglePhElementToolStripMenuItem_Click(MOTORSTARTER_1PhNToolStripMenuItem9, Nothing)
                    NewDB.Expand()
                    SaveOutFC = True
                    ' Relies on the element handler having placed the motor as the board's first
                    ' child.
                    newf = CType(NewDB.Nodes(0), element)
                    newf._PlanPrefix = "FC" & CStr(TotalFCs + 1)
                    TotalFCs += 1
                    If lang = "_en" Then
                        newf.kind_description = "Motor"
                        newf._Description = "Motor"
                    Else
                        newf.kind_description = "Ηλεκτρικός κινητήρας"
                        newf._Description = "Ηλεκτρικός κινητήρας"
                    End If
                    NewDB.ExtendedTag._undo_active = True
                    addingMotorStarter = False
                    _TreeView1.UnderMacroAction = False
                End If
            End If
            ' The switchboard's phase label follows colour: Sienna gives L1, Black L2 and Gray L3.
            ' Any other colour leaves the label unchanged, and a board under a supply is always
            ' L1.
            Select Case oldNode.TreeNodeType
                Case TreeNode.EnumTreeNodeType.supply
                    NewDB.phaseForSwitchBoard = "L1"
                Case Else
                    If NewDB.Color = Color.Sienna Then NewDB.phaseForSwitchBoard = "L1"
                    If NewDB.Color = Color.Black Then NewDB.phaseForSwitchBoard = "L2"
                    If NewDB.Color = Color.Gray Then NewDB.phaseForSwitchBoard = "L3"
            End Select
            SkipExtensionForImportSpeed = False
            ' Closes the undo group opened on either path, so the whole insertion or replacement
            ' undoes as one step.
            If Not UnderAutoLCGenerator Then EndUndo(undoId)

            ' When auto layout is off, the new board is laid out manually from the start.
            If Not Me.ActiveAutoLayoutModeToolStripMenuItem.Checked Then
                NewDB.ExtendedTag.IsManualMode = True
            End If

            ' Compacted mode applies only to plain switchboards (kind "0") that are not busbar
            ' trunking.
            If Options.CheckBoxCompactedMode.Checked AndAlso NewDB.kind = "0" AndAlso Not NewDB.BusBarTrunkingSystem AndAlso Not NewDB.BusBarTrunkingSection Then
                PDimportFunctions.MakeDBCompacted(NewDB, True)
            End If

            If Not UnderAutoLCGenerator Then TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            ' Node text is refreshed before the board is selected, so the tree shows its final
            ' label.
            element.SetNodeText(NewDB, True, Nothing, True)
            TreeView1.SelectedNode = NewDB

            ' Select events are re-enabled only after the programmatic selection. The selection
            ' handler is instead called once, at the end, after the calculations.
            TreeView1.SkipTreeSelectEvent = False

            If Not UnderAutoLCGenerator Then
                ' With follow-selection on, the view zooms to the new board and the active
                ' document is redrawn.
                If ToolStripButtonFollowSelection.Checked Then
                    TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                    _schematics_control.ActiveDoc.Redraw(True)
                End If

                TreeView1.ContextMenuStrip.Hide()
                InsertToolStripMenuItem.HideDropDown()
                ' Drawing is re-enabled with the id saved when it was disabled. After that,
                ' calculations are updated, the save state is refreshed and the selection handler
                ' runs for the new board.
                _schematics_control._ptr_root.EnableRedraw(redrawId, True)
                updatecalcs(False)
                is_save()
                TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
                Cursor = Cursors.Default
                Cursor = Cursors.Default

            End If
        End If


    End Sub

End Class
