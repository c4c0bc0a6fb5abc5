' Inserts a three-phase distribution board into the project tree when one of two menu items is
' clicked. The board goes into a run of free spare ways, under a switchboard or supply, or in
' place of an existing element or board when the clicked item carries a Tag. The new db gets
' three-phase defaults and inherits DC, CTE and premises settings from the selection. Unless it is
' a busbar trunking board, it gets three single-phase spares per way. It is placed inside a
' BeginUndo/EndUndo pair. Schematic redraw is disabled with a token before the build and
' re-enabled with that token on both exits that follow; tree selection, calculations and save
' state are refreshed last.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    ''' <summary>
    ''' A clicked item with a Tag means "replace the selected node" and skips all free-space checks.
    ''' Otherwise the selection must be a board with room, an L1 spare with two free spares after
    ''' it, or some other node that the later placement code handles.
    ''' </summary>
    Private Sub TPNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TPNToolStripMenuItem.Click, ToolStripMenuItemDBMenu3PH.Click
        If Me.TreeView1.SelectedNode Is Nothing Then Exit Sub
        Dim cb, cc As Integer
        cb = 0 : cc = 0
        ' itb picks the mode for the whole method: True takes the replace branch further down,
        ' False takes the insert branch.
        Dim itb As Boolean = sender.Tag IsNot Nothing AndAlso TypeOf sender Is ToolStripItem
        If itb Then
            ' The Tag stands in for sender from here on, so the later SenderIsPlan test looks at
            ' the tagged object.
            sender = sender.Tag
        End If
        If Not itb Then
            'only if dbs are selected
            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.name Then
                ' This finds a run of three free spares that starts on a Sienna (L1) spare. cb
                ' keeps the index of that L1 spare. A later Sienna spare restarts the run at 1. A
                ' non-L1 free spare extends the run only after an L1 has started it. Any other
                ' node resets it, and so does a node whose name starts with "RCD".
                For Each tn As ElectricalOMCommon.Tree.TreeNode In Me.TreeView1.SelectedNode.Nodes
                    If Not tn.Name.StartsWith("RCD") Then
                        'then check for 3 free spares
                        If tn.TreeNodeType = TreeNode.EnumTreeNodeType.spare AndAlso TypeOf tn Is spare AndAlso Not DirectCast(tn, spare).OccupiedBySwitchboard Then
                            If DirectCast(tn, element).Color = Color.Sienna Then
                                cc = 1
                                cb = tn.Index
                            Else
                                If cc > 0 Then cc += 1
                            End If
                        Else
                            cc = 0
                        End If
                        ' Example: free spares L1, L2 and L3 at indices 3 to 5 give cc values 1, 2
                        ' and 3 and leave cb at 3. The loop stops there, so cb still names the
                        ' first of the three ways that are later removed.
                        If cc = 3 Then
                            Exit For
                        End If
                    Else
                        cc = 0
                    End If
                Next
                If Me.TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.name Then
                    ' Switchboards append the new board instead of using spares, so a missing run
                    ' blocks only ordinary boards.
                    If Not DirectCast(Me.TreeView1.SelectedNode, db).isSwitchboard AndAlso cc <> 3 Then
                        'find " δεν βρέθηκε ελευθερη θεση."
                        If lang = "_en" Then
                            MessageBox.Show("No available way found" + vbCrLf + "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." + vbCrLf + "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        ' Nothing has been built and no undo group is open yet, so closing the
                        ' menus and showing the tree is all the cleanup this exit needs.
                        TreeView1.ContextMenuStrip.Hide()
                        InsertToolStripMenuItem.HideDropDown()
                        Me.TreeView1.Visible = True
                        Exit Sub
                    End If
                End If
            ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then 'handle spare
                ' A three-phase board takes the chosen spare plus the next two, so it must start
                ' on an L1 (Sienna) way.
                If DirectCast(Me.TreeView1.SelectedNode, spare).Color <> Color.Sienna Then
                    If lang = "_en" Then
                        MessageBox.Show("Please choose L1 phase", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Παρακαλώ επιλέξτε L1 φάση", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    Exit Sub
                End If
                Dim selSpare As TreeNode = Me.TreeView1.SelectedNode
                Dim selInd As Integer = selSpare.Index
                ' Two more siblings must exist after the chosen spare. In a parent with 9 nodes,
                ' index 6 passes because 8 < 9, while index 7 fails. Each of the two must also be
                ' a free spare that is not used by a switchboard.
                Dim freeNext As Boolean = selSpare.Parent IsNot Nothing AndAlso selInd + 2 < selSpare.Parent.Nodes.Count
                If freeNext Then
                    For k As Integer = 1 To 2
                        Dim nx As ElectricalOMCommon.Tree.TreeNode = DirectCast(selSpare.Parent.Nodes(selInd + k), ElectricalOMCommon.Tree.TreeNode)
                        If nx.TreeNodeType <> TreeNode.EnumTreeNodeType.spare OrElse Not TypeOf nx Is spare OrElse DirectCast(nx, spare).OccupiedBySwitchboard Then freeNext = False
                    Next
                End If
                If Not freeNext Then
                    If lang = "_en" Then
                        MessageBox.Show("No available way found" + vbCrLf + "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." + vbCrLf + "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    Exit Sub
                End If
            End If
        End If
        ' From here on, each exit restores the cursor and the zoom flag and re-enables redraw with
        ' the token returned below.
        Me.Cursor = Cursors.WaitCursor
        Dim redraw As Guid = _schematics_control._ptr_root.DisableRedraw()
        Me.TreeView1.ZoomToNodeAllow = False
        Dim NewTNP As New db
        Dim numcable As Integer
        Dim i As Integer = 0
        NewTNP.type = (element.EnumType.ThreePhase)
        NewTNP.CPDPoles = 3
        NewTNP.CPDPolesIncomer = 3
        NewTNP.RCD_Backup = Me.Options.CheckBoxRCDBackUp.Checked
        NewTNP.phaseForSwitchBoard = "L1L2L3" 'new
        ' The default prefix numbers boards after the current total: with 4 boards it is DBTxt
        ' followed by 5.
        NewTNP._PlanPrefix = DBTxt + CStr(Me.TotalDbs + 1)
        If Me.planArgs IsNot Nothing Then
            ' Only a click that comes from the plan uses planArgs; items 1, 2 and 4 replace the
            ' prefix, description and number of ways.
            If Me.SenderIsPlan(sender) Then
                NewTNP._PlanPrefix = CStr(Me.planArgs(1))
                NewTNP._Description = CStr(Me.planArgs(2))
                NewTNP._ways_value = CInt(Me.planArgs(4))
            End If
        End If
        NewTNP.R1 = 0.32909 : NewTNP.X1 = 0.0 : NewTNP.R1_1ph = 0.33 : NewTNP.X1_1ph = 0.0
        NewTNP.R2 = 0.33 : NewTNP.X2 = 0.0
        NewTNP.it = 12
        NewTNP.install_method = 4
        ' With ElectricalCalc on, the installation method changes from 4 to 5 and a method code is
        ' set as well.
        If ElectricalCalc Then
            NewTNP.install_method = 5 : NewTNP.MethodCode = "G7_2" : NewTNP.install_method_code = "7/2/3"
        End If
        NewTNP.install_method_code = "7/2/3"
        If lang = "_en" Then
            NewTNP.kind_description = "DB - DIN Rail" 'DB - DIN Rail
            If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.UK_RCD_Backup Then
                NewTNP.InstallationSetting = "Plastic Conduit Φ16 Light 1 Bends" 'in order to get 2*2.5 2 cores in 12 mm2
            End If
            NewTNP.CPC_Installation = "Separate conductor"
        Else
            NewTNP.kind_description = "Ράγα - DIN Rail" 'DB - DIN Rail
        End If
        InitMaxTemp(NewTNP)
        ' Under a switchboard of kind 100 or more that is not a UPS, rectifier, transformer or
        ' unknown network, the new board takes the opposite of the parent's useCPD value.
        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.name AndAlso (DirectCast(TreeView1.SelectedNode, db).isSwitchboard And CDbl(DirectCast(TreeView1.SelectedNode, db).kind) >= 100) AndAlso
           Not DirectCast(TreeView1.SelectedNode, db).IsUPS AndAlso Not DirectCast(TreeView1.SelectedNode, db).IsRectifier AndAlso
           Not DirectCast(TreeView1.SelectedNode, db).IsTransformer AndAlso Not DirectCast(TreeView1.SelectedNode, db).UnknownNet Then
            NewTNP.useCPD = Not DirectCast(TreeView1.SelectedNode, db).useCPD 'for switchboards, supply is always by switchdisconnector
        End If
        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.name Then
            ' From a parent board, DC is inherited only if the board is not a transformer inverter
            ' and is DC itself or a DC transformer. CTE is inherited if either of its flags is
            ' set.
            NewTNP.DC = Not DirectCast(TreeView1.SelectedNode, db)._TransformerInverter AndAlso (DirectCast(TreeView1.SelectedNode, db).DC Or DirectCast(TreeView1.SelectedNode, db)._TransformerDC)
            NewTNP.CTE = DirectCast(TreeView1.SelectedNode, db).CTE OrElse DirectCast(TreeView1.SelectedNode, db)._TransformerCTE
        ElseIf TypeOf TreeView1.SelectedNode Is element Then
            NewTNP.DC = DirectCast(TreeView1.SelectedNode, element).DC
            NewTNP.CTE = DirectCast(TreeView1.SelectedNode, element).CTE
        ElseIf TypeOf TreeView1.SelectedNode Is supply Then
            NewTNP.DC = DirectCast(TreeView1.SelectedNode, supply)._TransformerDC
            NewTNP.CTE = False
        End If
        ' This runs after the inverted useCPD above, so under a kind "102" switchboard useCPD
        ' always ends True.
        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.name AndAlso (DirectCast(TreeView1.SelectedNode, db).isSwitchboard And DirectCast(TreeView1.SelectedNode, db).kind = "102") Then
            NewTNP.useCPD = True
        End If
        ' Premises settings come from the nearest source in this order: the selected supply or
        ' board, then the parent board of the selection, then the active supply.
        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
            NewTNP.PremisesSettings = CType(Me.TreeView1.SelectedNode, supply).PremisesSettings.Clone
        ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.name Then
            NewTNP.PremisesSettings = CType(Me.TreeView1.SelectedNode, db).PremisesSettings.Clone
        ElseIf Me.TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf Me.TreeView1.SelectedNode.Parent Is db Then
            NewTNP.PremisesSettings = CType(Me.TreeView1.SelectedNode.Parent, db).PremisesSettings.Clone
        Else
            NewTNP.PremisesSettings = Me.ActiveSupply.PremisesSettings.Clone
        End If
        ' The curve is built from the board's device values as they stand before setDefault and
        ' SetDefaultOptions run.
        NewTNP.TimeAmperesCurve = New TimeAmparesCurve(NewTNP.DeviceInSC, NewTNP.DeviceSettings, NewTNP.DC_Ikm, NewTNP.getParallelProtectionWithDerating, False, 1, NewTNP, False, False, False)
        NewTNP.setDefault()
        SetDefaultOptions(NewTNP) 'default options

        setCableSymbolization(NewTNP, False, 0, 0, -1) 'default settings needed for setting new cable symb name

        ' Replace branch: the new board copies the selected element or board and takes its place
        ' at the same index.
        If itb Then
            Dim sndr0 As Tree.TreeNode = Me.TreeView1.SelectedNode
            If sndr0.TreeNodeType = TreeNode.EnumTreeNodeType.element OrElse sndr0.TreeNodeType = TreeNode.EnumTreeNodeType.name Then
                Dim sndr As element = DirectCast(sndr0, element)
                Dim toadd As db = NewTNP
                With toadd
                    ' These values and Key and Name are saved before mirroring, because copying
                    ' the selected node's settings would overwrite them; they are written back
                    ' right after.
                    Dim ns As String = .kind, sl = .StreetLight, ti = ._TransformerInverter, td = ._TransformerDC, rt = .RectifierType
                    Dim key As String = .Key, name As String = .Name
                    If sndr.TreeNodeType = TreeNode.EnumTreeNodeType.name Then
                        ' A selected board is copied with _mirror and an element with
                        ' _element_mirror.
                        ._mirror(sndr)
                    Else
                        ._element_mirror(sndr)
                    End If
                    .Key = key : .Name = name
                    ._type = element.EnumType.ThreePhase 'note : before, it was forced to element because of a previously selected conductor OK
                    ._kind = ns
                    ._TransformerInverter = ti
                    .StreetLight = sl
                    ._TransformerDC = td
                    .RectifierType = rt
                    ' The replacement is always an ordinary board, never a switchboard or split
                    ' board, whatever it copied.
                    ._isSwitchBoard = 0
                    ._isSplitDB = 0
                    .__color = sndr.Color
                    'NEW NODES
                    If Not NewTNP.BusBarTrunkingSystem Then
                        ' There are three single-phase spares per way, coloured in L1, L2, L3
                        ' order. For example, 4 ways give 12 spares: i = 0 Sienna, 1 Black, 2
                        ' Gray, 3 Sienna again. A busbar trunking board gets none.
                        For i = 0 To NewTNP.ways_value * 3 - 1
                            Dim ss As New spare
                            ss.type = element.EnumType.SinglePhase : ss._Description = Me.SpareTxt : ss.DC = toadd.DC : ss.CTE = toadd.CTE
                            If (i + 1) Mod 3 = 1 Then
                                ss.Color = System.Drawing.Color.Sienna
                                ss.ImageIndex = 13
                                ss.SelectedImageIndex = 13 'image index in treenodeimagelist
                            ElseIf (i + 1) Mod 3 = 2 Then
                                ss.Color = System.Drawing.Color.Black
                                ss.ImageIndex = 14
                                ss.SelectedImageIndex = 14 'image index in treenodeimagelist
                            Else
                                ss.Color = System.Drawing.Color.Gray
                                ss.ImageIndex = 15
                                ss.SelectedImageIndex = 15 'image index in treenodeimagelist
                            End If
                            toadd.Nodes.Add(ss)
                            ElectricalOMCommon.element.SetNodeText(ss, False, Nothing, False)
                        Next
                    End If
                    ' The index is read before removal so the new board lands in the same
                    ' position.
                    Dim ind As Integer = sndr.Index
                    ' The undo number returned here must be passed to EndUndo to close this group.
                    numcable = BeginUndo(.kind_description + " replace with", True, False)
                    If sndr.Parent IsNot Nothing AndAlso sndr.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.name Then
                        Dim dbp As db = CType(sndr.Parent, db)
                        If dbp.isSwitchboard Then
                            ' The flag mutes the switchboard's circuit add/remove handler only
                            ' during the removal; the insert runs with the handler active again.
                            dbp.ExtendedTag._disable_circuit_add_remove_handler = True
                            sndr.Remove()
                            dbp.ExtendedTag._disable_circuit_add_remove_handler = False
                            dbp.Nodes.Insert(ind, toadd)
                        Else
                            sndr.Remove()
                            dbp.Nodes.Insert(ind, toadd)
                            ' A single-phase element took one way. After the board is inserted at
                            ' ind, the two original siblings that follow it are removed so the
                            ' board covers three ways.
                            If DirectCast(sndr, element).type = element.EnumType.SinglePhase Then 'remove next spares 
                                dbp.Nodes.RemoveAt(ind + 1) : dbp.Nodes.RemoveAt(ind + 1)
                            End If
                        End If

                    End If
                    ' If the node has no parent, or the parent is not a board, nothing is
                    ' replaced, but the undo group is still closed.
                    EndUndo(numcable)
                End With 'actions are target node is toadd

            End If
        Else
            'NEW NODES
            If Not NewTNP.BusBarTrunkingSystem Then
                ' This builds the same per-way L1/L2/L3 spare pattern for the insert branch.
                For i = 0 To NewTNP.ways_value * 3 - 1
                    Dim ss As New spare
                    ss.type = element.EnumType.SinglePhase : ss._Description = Me.SpareTxt : ss.DC = NewTNP.DC : ss.CTE = NewTNP.CTE
                    If (i + 1) Mod 3 = 1 Then
                        ss.Color = System.Drawing.Color.Sienna
                        ss.ImageIndex = 13
                        ss.SelectedImageIndex = 13 'image index in treenodeimagelist
                    ElseIf (i + 1) Mod 3 = 2 Then
                        ss.Color = System.Drawing.Color.Black
                        ss.ImageIndex = 14
                        ss.SelectedImageIndex = 14 'image index in treenodeimagelist
                    Else
                        ss.Color = System.Drawing.Color.Gray
                        ss.ImageIndex = 15
                        ss.SelectedImageIndex = 15
                    End If
                    NewTNP.Nodes.Add(ss)
                    ElectricalOMCommon.element.SetNodeText(ss, False, Nothing, False)
                Next
            End If
            ' Every placement below, and the small-group fix after it, falls inside this undo
            ' group.
            numcable = BeginUndo("Distribution Board", True, False)
            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.name Then
                If DirectCast(TreeView1.SelectedNode, db).isSwitchboard Then 'add
                    NewTNP.Color = Color.White
                    TreeView1.SelectedNode.Nodes.Add(NewTNP)
                Else
                    ' cb is the first L1 spare found by the scan. SetDefaultDevice runs while the
                    ' three spares are still present; then the three nodes starting at cb are
                    ' removed one after another at the same index, and the board takes their
                    ' place.
                    SetDefaultDevice(NewTNP, cb, DirectCast(TreeView1.SelectedNode, db))
                    TreeView1.SelectedNode.Nodes.RemoveAt(cb)
                    TreeView1.SelectedNode.Nodes.RemoveAt(cb)
                    TreeView1.SelectedNode.Nodes.RemoveAt(cb)
                    TreeView1.SelectedNode.Nodes.Insert(cb, NewTNP)
                End If
            ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
                ' The selected spare's index plays the role that cb plays for a board selection;
                ' the earlier check guaranteed that three nodes exist from here.
                Dim ind As Integer = TreeView1.SelectedNode.Index
                Dim sndr As TreeNode = TreeView1.SelectedNode.Parent
                SetDefaultDevice(NewTNP, ind, DirectCast(sndr, db))
                sndr.Nodes.RemoveAt(ind)
                sndr.Nodes.RemoveAt(ind)
                sndr.Nodes.RemoveAt(ind)
                sndr.Nodes.Insert(ind, NewTNP)
            ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                NewTNP.Color = Color.White
                TreeView1.SelectedNode.Nodes.Add(NewTNP)
            Else
                ' Any other kind of selection adds nothing. The undo group is closed and the
                ' display state restored before leaving.
                EndUndo(numcable)
                TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked
                _schematics_control._ptr_root.EnableRedraw(redraw, True)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


            ' For a small three-phase group (kind not "0" and below 100), bridges and breadth are
            ' recalculated with undo recording off on the new board's tag. This has to happen
            ' before EndUndo closes the group.
            If NewTNP.Parent IsNot Nothing AndAlso NewTNP.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.name Then
                Dim pnt As db = CType(NewTNP.Parent, db)
                If pnt.kind <> "0" AndAlso CDbl(pnt.kind) < 100 AndAlso pnt.type = element.EnumType.ThreePhase AndAlso
                        CType(pnt.ExtendedTag, GroupOM).Small3ph Then
                    NewTNP.Tag._undo_active = False
                    pnt.ExtendedTag.FixBridges()
                    pnt.ExtendedTag.SetBreadth(0, True)
                    NewTNP.Tag._undo_active = True
                End If
            End If
            EndUndo(numcable)
        End If

        ' Compacted mode is applied after placement, once the board sits in the tree.
        If Me.Options.CheckBoxCompactedMode.Checked Then
            PDimportFunctions.MakeDBCompacted(NewTNP, False)
        End If
        If GlobalData.UseSmall3ph Then
            If NewTNP.Tag IsNot Nothing AndAlso TypeOf NewTNP.Tag Is GroupOM Then
                DirectCast(NewTNP.Tag, GroupOM).Small3ph = GlobalData.UseSmall3ph
            End If
        End If
        'end of adding new node
        SkipTreeSelect = False
        'handle automode : newly created node in overview always manual
        If Not Me.ActiveAutoLayoutModeToolStripMenuItem.Checked Then
            ' A board added while auto layout is off starts in manual layout mode.
            NewTNP.ExtendedTag.IsManualMode = True
        End If
        ' Tree select events are suppressed while the board is expanded and selected. AfterSelect
        ' is then called once by hand, after calculations and save state are updated.
        TreeView1.SkipTreeSelectEvent = True
        NewTNP.Expand()
        TreeView1.ContextMenuStrip.Hide()
        InsertToolStripMenuItem.HideDropDown()
        TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked
        element.SetNodeText(NewTNP, True, Nothing, True)
        TreeView1.SelectedNode = NewTNP
        TreeView1.SkipTreeSelectEvent = False
        If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then TreeView1.SelectedNode.EnsureVisible()

        If Me.ToolStripButtonFollowSelection.Checked Then TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
        ' Redraw is re-enabled with the same token taken before the build, so the schematic
        ' updates once with all changes.
        _schematics_control._ptr_root.EnableRedraw(redraw, True)
        updatecalcs(False)

        is_save()
        TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(CType(TreeView1.SelectedNode, Tree.TreeNode)))

        Me.Cursor = Cursors.Default

    End Sub

End Class
