' Menu and schematic handlers on the main form that insert a single-phase split sub-board into the
' circuit tree, reapply saved report exclusions to tree nodes and schematic pages, and activate a
' supply. The insert handler runs as one pass: it looks for a free way, builds and configures a
' new db with spare ways, places it in the tree inside an undo step, then reselects it and
' recalculates. The insert handler and the supply-activation path both wrap their tree edits in
' DisableRedraw/EnableRedraw on the schematic root, using the returned Guid, and switch
' TreeView1.ZoomToNodeAllow off while they work. Recalculation through updatecalcs and marking the
' project unsaved come only after the tree is settled.
Imports ElectricalOMCommon
Imports PelmeRa

Partial Public Class main
    Inherits System.Windows.Forms.Form

    'PLANDESIGN


    Private Sub PhNToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles EM1PhNToolStripMenuItem.Click, ToolStripMenuItemEDBMenu1PH.Click
        ' Nothing happens when no node is selected. The handler serves both the insert menu items
        ' and a drag path where the clicked item carries the node it came from in its Tag.
        If TreeView1.SelectedNode IsNot Nothing Then
            Dim undoid As Integer
            Dim new_db As New db
            Dim k = 0
            Dim spare_count = 0

            ' A ToolStripItem sender with a Tag marks the drag path. From here on, sender holds
            ' the tagged object, and the new board replaces the selected node instead of filling a
            ' free way.
            Dim fromdriverdrags As Boolean = (sender.Tag IsNot Nothing AndAlso TypeOf (sender) Is ToolStripItem)
            If fromdriverdrags Then
                sender = sender.Tag
            End If


            ' Only a plain, non-switchboard DB needs the free-way check. A switchboard just gets
            ' the board appended, and other selections are handled further down.
            If Not fromdriverdrags AndAlso TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso Not DirectCast(TreeView1.SelectedNode, db).isSwitchboard Then
                'Check if there exist 1 free space for phase new circuit
                For Each x As Tree.TreeNode In TreeView1.SelectedNode.Nodes
                    ' AndAlso binds tighter than Or, so the loop stops at the first Spare-type
                    ' node that is not a spare occupied by a switchboard or marked
                    ' IsPhPh_EmptyWay. spare_count then holds that node's index, which is used
                    ' later to replace it.
                    If Not (x.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.Spare Or TypeOf (x) Is spare AndAlso (DirectCast(x, spare).OccupiedBySwitchboard OrElse DirectCast(x, spare).IsPhPh_EmptyWay)) Then Exit For

                    spare_count += 1
                    ' spare_count passes Nodes.Count - 1 only once the last child is rejected. For
                    ' example, 4 children with none free gives 4 > 3 and the message. The handler
                    ' then returns before redraw is disabled, so nothing needs restoring.
                    If spare_count > TreeView1.SelectedNode.Nodes.Count - 1 Then
                        If Electrical2OMeditionFunctions.lang = "_en" Then
                            MessageBox.Show("No available way found" & vbNewLine & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση.", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        TreeView1.ContextMenuStrip.Hide()
                        InsertToolStripMenuItem.HideDropDown()
                        TreeView1.Visible = True
                        Exit Sub
                    End If
                Next
            End If
            ' Zoom-to-node and redraw are suspended while the tree changes. The Guid from
            ' DisableRedraw must be handed back to EnableRedraw at the end.
            TreeView1.ZoomToNodeAllow = False
            Me.Cursor = Cursors.WaitCursor
            Dim guid As Guid = _schematics_control._ptr_root.DisableRedraw
            RootContainer._MouseOverFigure = Nothing

            ' The new board starts as a single-phase split DB with a hidden conductor, a default
            ' RCCB incomer, a length of 0.1 with all impedance values at zero, and no CPD.
            new_db._PlanPrefix = SplitDBTxt
            new_db.RCD_Backup = Options.CheckBoxRCDBackUp.Checked
            new_db.type = TypeEnum.SinglePhase
            new_db._isSplitDB = True
            new_db._HideConductor = True
            new_db._RCDIncomerId = ElectricalOMCommon.ProjectData.DefaultDeviceIdRCCB()
            new_db.length = 0.1
            new_db.R1 = 0.0
            new_db.X1 = 0.0
            new_db.R1_1ph = 0.0
            new_db.X1_1ph = 0.0
            new_db.R2 = 0.0
            new_db.X2 = 0.0
            new_db.it = 0
            new_db.install_method = 3
            new_db.install_method_code = "1/1/1"
            ' Only the English setting gets a CPC installation text here; other languages leave it
            ' as it was.
            If Electrical2OMeditionFunctions.lang = "_en" Then new_db.CPC_Installation = "Separate conductor"
            new_db.useCPD = False
            InitMaxTemp(new_db)

            Dim seln As Tree.TreeNode = TreeView1.SelectedNode
            If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                ' DC is inherited from the parent DB unless that board is a transformer inverter,
                ' in which case the new board gets False. A transformer DC or CTE flag on the
                ' parent also carries over.
                new_db.DC = If(DirectCast(TreeView1.SelectedNode, db)._TransformerInverter, False, DirectCast(DirectCast(TreeView1.SelectedNode, db), element).DC Or DirectCast(TreeView1.SelectedNode, db)._TransformerDC)
                new_db.CTE = DirectCast(DirectCast(TreeView1.SelectedNode, db), element).CTE OrElse DirectCast(TreeView1.SelectedNode, db)._TransformerCTE
            ElseIf TypeOf (TreeView1.SelectedNode) Is element Then
                new_db.DC = DirectCast(TreeView1.SelectedNode, element).DC
                new_db.CTE = DirectCast(TreeView1.SelectedNode, element).CTE
            ElseIf TypeOf (TreeView1.SelectedNode) Is supply Then
                new_db.DC = DirectCast(TreeView1.SelectedNode, supply)._TransformerDC
                new_db.CTE = False
            End If
            ' Premises settings are taken via Clone from the selected supply or DB. Failing that,
            ' they come from the selected node's parent DB, or else from the active supply.
            If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
                new_db.PremisesSettings = DirectCast(TreeView1.SelectedNode, supply).PremisesSettings.Clone
            ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                new_db.PremisesSettings = DirectCast(TreeView1.SelectedNode, db).PremisesSettings.Clone
            Else
                If TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf (TreeView1.SelectedNode.Parent) Is db Then
                    new_db.PremisesSettings = DirectCast(TreeView1.SelectedNode.Parent, db).PremisesSettings.Clone
                Else
                    new_db.PremisesSettings = ActiveSupply.PremisesSettings.Clone
                End If
            End If
            ' setDefault runs after the inherited values are set and before the time-current curve
            ' is built from the device data. The isolating switch and incomer earth flags are
            ' assigned afterwards, so they hold whatever setDefault chose.
            new_db.setDefault()
            new_db.TimeAmperesCurve = New TimeAmparesCurve(new_db.DeviceInSC, new_db.DeviceSettings, new_db.DC_Ikm, new_db.getParallelProtectionWithDerating, False, 1, new_db, False, False, False)
            new_db.use_isolating_switch = False
            new_db.useIncomerEarth = True

            If fromdriverdrags Then
                Dim Node1 As Tree.TreeNode = TreeView1.SelectedNode
                ' Only a conductor or a DB can be replaced; any other selected node leaves the
                ' tree unchanged.
                If Node1.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.conductor OrElse Node1.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    Dim DBMirror As element = DirectCast(Node1, element)
                    Dim db_ As db = new_db
                    ' _mirror and _element_mirror copy the source node onto the new board. The
                    ' board's own key, name, kind and transformer/rectifier fields are therefore
                    ' saved first and written back after, and the split, single-phase and
                    ' non-switchboard flags are forced again.
                    Dim temp_kind = db_.kind
                    Dim temp_StreetLight = db_.StreetLight
                    Dim temp_transformerInverter = db_._TransformerInverter
                    Dim temp_transformerDC = db_._TransformerDC
                    Dim temp_rectifier = db_.RectifierType

                    Dim temp_key = db_.Key
                    Dim temp_name = db_.Name
                    If DBMirror.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                        db_._mirror(DBMirror)
                    Else
                        db_._element_mirror(DBMirror)
                    End If
                    db_.Key = temp_key
                    db_.Name = temp_name
                    db_._type = TypeEnum.SinglePhase
                    db_._kind = temp_kind
                    db_._TransformerInverter = temp_transformerInverter
                    db_.StreetLight = temp_StreetLight
                    db_._TransformerDC = temp_transformerDC
                    db_.RectifierType = temp_rectifier
                    db_._isSwitchBoard = False
                    db_._isSplitDB = True
                    db_._HideConductor = True


                    Dim tempColor As System.Drawing.Color = DBMirror.Color
                    ' A source of type 3 gives the board and its spares Sienna; otherwise the
                    ' spares take the source's colour.
                    If DBMirror.type = 3 Then tempColor = Drawing.Color.Sienna : db_.__color = tempColor

                    Dim idx As Integer
                    ' One spare is added per way, each inheriting the board's DC and CTE flags.
                    For k = 0 To new_db.ways_value - 1
                        Dim sp As New spare
                        sp.DC = new_db.DC
                        sp.CTE = new_db.CTE
                        sp._Description = SpareTxt
                        sp.type = TypeEnum.SinglePhase
                        sp.Color = tempColor
                        new_db.Nodes.Add(sp)
                        element.SetNodeText(sp, False, Nothing, False)
                    Next
                    ' The index is read before removal, so the board lands exactly in the replaced
                    ' node's position.
                    idx = Node1.Index
                    undoid = BeginUndo(db_.kind_description & " replace with", True, False)

                    If Node1.Parent IsNot Nothing AndAlso Node1.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                        Dim temp_db As db = Node1.Parent
                        ' For a switchboard parent, the add/remove handler is turned off only
                        ' around the removal, so inserting the new board still reaches it.
                        If temp_db.isSwitchboard Then
                            temp_db.ExtendedTag._disable_circuit_add_remove_handler = True
                            Node1.Remove()
                            temp_db.ExtendedTag._disable_circuit_add_remove_handler = False
                            temp_db.Nodes.Insert(idx, db_)
                        Else
                            Node1.Remove()
                            temp_db.Nodes.Insert(idx, db_)
                            ' For a type 3 source, two spares follow the board. Inserting both at
                            ' idx + 1 puts the gray one first, giving the order board, gray,
                            ' black.
                            If DBMirror.type = 3 Then
                                Dim sp As New spare
                                sp.Color = System.Drawing.Color.Black
                                temp_db.Nodes.Insert(idx + 1, sp)
                                Dim sp1 As New spare
                                sp1.Color = System.Drawing.Color.Gray
                                temp_db.Nodes.Insert(idx + 1, sp1)

                            End If
                        End If
                    End If
                    ' The undo step is closed whether or not the parent was a DB.
                    EndUndo(undoid)
                End If
            Else

                ' Normal insert path: the board gets one single-phase spare per way before it
                ' enters the tree.
                For k = 0 To new_db.ways_value - 1
                    Dim sp As New spare
                    sp.DC = new_db.DC
                    sp.CTE = new_db.CTE
                    sp._Description = SpareTxt
                    sp.type = TypeEnum.SinglePhase
                    new_db.Nodes.Add(sp)
                    element.SetNodeText(sp, False, Nothing, False)
                Next

                ' A single-phase parent DB passes on its colour; other DB types get one chosen by
                ' FixColorForSwitchBoardInsetion.
                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso DirectCast(TreeView1.SelectedNode, db).type = TypeEnum.SinglePhase Then
                    new_db.__color = DirectCast(TreeView1.SelectedNode, db).Color
                ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    FixColorForSwitchBoardInsetion(TreeView1.SelectedNode, new_db)
                End If
                ' The flag is raised before the undo step opens, and the board is handed to
                ' _activate_for_undo_internal just before EndUndo.
                new_db._prevent_undo_active = True
                undoid = BeginUndo("Insert Extension Board", True, False)


                If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    If DirectCast(TreeView1.SelectedNode, db).isSwitchboard Then
                        TreeView1.SelectedNode.Nodes.Add(new_db)
                    Else
                        ' The first spare's colour overrides any colour chosen above. The free way
                        ' found earlier, at index spare_count, is then swapped for the board after
                        ' SetDefaultDevice receives that position.
                        For Each X As Tree.TreeNode In TreeView1.SelectedNode.Nodes
                            If X.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
                                new_db._color = DirectCast(X, spare)._color : Exit For
                            End If
                        Next
                        SetDefaultDevice(new_db, spare_count, TreeView1.SelectedNode)
                        TreeView1.SelectedNode.Nodes.RemoveAt(spare_count)
                        TreeView1.SelectedNode.Nodes.Insert(spare_count, new_db)
                    End If
                ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
                    ' A selected spare is replaced in place: device defaults use the spare's index
                    ' in its parent, and the board takes its colour and slot.
                    Dim temp As spare = TreeView1.SelectedNode
                    Dim index = TreeView1.SelectedNode.Index
                    Dim temp_db As db = TreeView1.SelectedNode.Parent

                    SetDefaultDevice(new_db, index, temp_db)
                    new_db._color = temp._color
                    temp.Remove()
                    temp_db.Nodes.Insert(index, new_db)
                Else
                    ' Any other selection, such as a supply, gets a Sienna board appended as its
                    ' last child.
                    new_db.Color = Drawing.Color.Sienna
                    TreeView1.SelectedNode.Nodes.Add(new_db)
                End If
                ' At this point new_db.Nodes holds only the spares added above, so each one is
                ' recoloured to the board's final colour.
                For Each sp As spare In new_db.Nodes : sp.Color = new_db._color : Next
                new_db.ExtendedTag.Source.IncomerEarthHandler()
                _activate_for_undo_internal(new_db)
                EndUndo(undoid)
            End If
            TreeView1.ContextMenuStrip.Hide()
            InsertToolStripMenuItem.HideDropDown()
            ' SkipTreeSelectEvent suppresses the selection handler while the board is selected and
            ' expanded. TreeView1_AfterSelect is then called once, after calcs and save.
            TreeView1.SkipTreeSelectEvent = True
            element.SetNodeText(new_db, True, Nothing, True)
            TreeView1.SelectedNode = new_db
            new_db.Expand()
            TreeView1.SkipTreeSelectEvent = False
            ' Zoom-to-node is restored to the follow-selection button state, not to its value
            ' before the insert.
            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                TreeView1.SelectedNode.EnsureVisible()
            End If
            If ToolStripButtonFollowSelection.Checked Then
                TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
            End If
            ' Redraw is re-enabled with the same Guid before the recalculation runs.
            _schematics_control._ptr_root.EnableRedraw(guid, True)

            updatecalcs(False)
            is_save()
            TreeView1_AfterSelect(TreeView1, New System.Windows.Forms.TreeViewEventArgs(TreeView1.SelectedNode))
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Runs only when selections were saved. A null list is read as empty, so a missing list clears
    ''' that flag on every node.
    ''' </summary>
    Public Sub ApplySavedReportSelections()
        ' Apply saved exclude selections from ProjectData to the live tree nodes
        If ProjectData IsNot Nothing AndAlso ProjectData.ReportSelectionsSaved Then
            ' Build lookup HashSets
            Dim excludedBoards As New HashSet(Of String)(If(ProjectData.ReportExcludedBoards, New List(Of String)))
            Dim excludedCircuits As New HashSet(Of String)(If(ProjectData.ReportExcludedCircuits, New List(Of String)))
            Dim excludedSelectivity As New HashSet(Of String)(If(ProjectData.ReportExcludedSelectivityCircuits, New List(Of String)))

            ' Walk all tree nodes iteratively and apply exclusion flags
            Dim stack As New Stack(Of ElectricalOMCommon.Tree.TreeNode)
            ' Depth-first walk with an explicit stack, seeded with every root node.
            For Each rootNode As ElectricalOMCommon.Tree.TreeNode In TreeView1.Nodes
                stack.Push(rootNode)
            Next
            While stack.Count > 0
                Dim node As ElectricalOMCommon.Tree.TreeNode = stack.Pop()

                Dim elem As element = TryCast(node, element)
                ' Each keyed element has both flags set to True or False from the sets,
                ' overwriting earlier values; nodes without a Key keep theirs. DB nodes also take
                ' the board exclusion.
                If elem IsNot Nothing AndAlso elem.Key IsNot Nothing Then
                    elem.ReportUnCheckedCircuit = excludedCircuits.Contains(elem.Key)
                    elem.ReportUnCheckedSelectivity = excludedSelectivity.Contains(elem.Key)
                    Dim dbNode As db = TryCast(elem, db)
                    If dbNode IsNot Nothing Then
                        dbNode.ReportUnChecked = excludedBoards.Contains(dbNode.Key)
                    End If
                End If

                For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
                    stack.Push(child)
                Next
            End While

            ' Apply Page exclusions
            Dim excludedPagesSet As New HashSet(Of String)(If(ProjectData.ReportExcludedPages, New List(Of String)))
            ' The page list is rebuilt from scratch. A layer whose value's PageKey is in the saved
            ' set contributes its key's Name.
            ProjectData.PagesExcludedFromReport = New List(Of String)
            For Each entry In _schematics_control._ptr_root._layers_items_dictionary
                If entry.Value IsNot Nothing AndAlso entry.Key IsNot Nothing AndAlso excludedPagesSet.Contains(entry.Value.PageKey) Then
                    ProjectData.PagesExcludedFromReport.Add(entry.Key.Name)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Entry point for the schematic side: recalculates, then marks the project modified with "*".
    ''' </summary>
    Public Sub UpdateCalcsAndSaveFromSchematic()
        updatecalcs(False)
        isSave = "*"
    End Sub

    ''' <summary>
    ''' When the schematic menu item exists, activation goes through that item's click. Otherwise, a
    ''' supply whose only child is a spare is activated through that spare.
    ''' </summary>
    Private Sub ActivateSupplyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivateSupplyToolStripMenuItem.Click
        'PLAN DESIGNER
        If SchematicToolStripItem IsNot Nothing Then
            ' The flag is cleared before the click, so afterwards it shows whether the click set
            ' it. updatecalcs runs here only when it is still False, and the flag is then cleared
            ' again.
            SourceHasBeenCalculatedForOpenCloseSwitch = False

            ΣχηματικόToolStripMenuItem.Visible = True
            SchematicToolStripItem.Visible = True

            ' Zoom-to-node stays off during the click, then follows the selection button again.
            TreeView1.ZoomToNodeAllow = False
            SchematicToolStripItem.PerformClick()
            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked

            If Not SourceHasBeenCalculatedForOpenCloseSwitch Then updatecalcs(False)
            SourceHasBeenCalculatedForOpenCloseSwitch = False
            ' The selection handler is rerun by hand on the current node after any recalculation.
            TreeView1_AfterSelect(_TreeView1, New TreeViewEventArgs(DirectCast(_TreeView1, ElectricalOMCommon.Tree.TreeView).SelectedNode, TreeViewAction.Unknown))

            isSave = "*"
        Else
            'FROM SUPPLY
            If TreeView1.SelectedNode IsNot Nothing AndAlso
                        TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply AndAlso
                        TreeView1.SelectedNode.Nodes.Count = 1 AndAlso
                        TreeView1.SelectedNode.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
                ' The previous zoom state is saved and restored here, unlike the insert handler,
                ' which resets it to the follow-selection button.
                Me.Cursor = Cursors.WaitCursor
                Dim zoom_prev_state = TreeView1.ZoomToNodeAllow
                Dim guid As Guid = _schematics_control._ptr_root.DisableRedraw()
                TreeView1.ZoomToNodeAllow = False
                Dim selectednode = TreeView1.SelectedNode
                ' The spare under the supply is passed to ActivateAutoNodeOpenSwitchSpare.
                ' ForceActivateFromSupply is cleared afterwards and the supply is selected again.
                ActivateAutoNodeOpenSwitchSpare(selectednode.Nodes(0), False)
                ForceActivateFromSupply = False
                TreeView1.SelectedNode = selectednode
                TreeView1.ZoomToNodeAllow = zoom_prev_state
                _schematics_control._ptr_root.EnableRedraw(guid, True)
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

End Class
