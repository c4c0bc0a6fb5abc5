' Adds a three-phase-and-neutral final circuit to the distribution tree from the context and
' insert menus, or replaces the selected circuit with one. The click handler first checks the
' selection and, when not replacing, looks for three free neighbouring ways. It then builds a new
' element from fixed defaults, plan data, the parent switchboard and the motor-starter context.
' Last, it puts the element into the tree inside one undo step. Redraw, the wait cursor and
' tree-selection events are suspended around the change, except while a motor starter is being
' assembled; in that case the element is only calculated against the active supply.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports PelmeRa.Primitives
Imports vEnumTreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    ''' <summary>
    ''' Arguments from the plan, read only when the sender is a plan: index 1 gives the prefix, 2
    ''' the description, 3 the kind and 5 the wattage.
    ''' </summary>
    Public planArgs As Object()

    ''' <summary>
    ''' One handler serves three menu items. The floating item also marks the element Floating and
    ''' can trigger a layout regrow once the element is inserted.
    ''' </summary>
    Private Sub ΤριφασικούΣτοιχείουToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThreePhElementToolStripMenuItem.Click, ToolStripMenuItemFCMenu3PH.Click, TPNPhToolStripMenuItemFloating.Click
        If Me.TreeView1.SelectedNode Is Nothing Then Return
        Dim index As Integer = -1
        Dim cnt As Integer = 0
        Dim SelNode = TreeView1.SelectedNode
        ' A menu item that carries a Tag means replace mode. Sender is swapped for the tag, so the
        ' later plan, floating and motor-starter checks test the tagged object, not the clicked
        ' item.
        Dim replaceMode As Boolean = sender.Tag IsNot Nothing AndAlso TypeOf sender Is ToolStripItem
        If replaceMode Then
            sender = sender.Tag
        End If
        If Not replaceMode Then
            'Find available way for all
            If TreeView1.SelectedNode.TreeNodeType = vEnumTreeNodeType.vSwitchboard Then
                ' Only a board whose isSwitchboard flag is false is scanned for spares; a true
                ' board skips the scan, and the element is later appended to its children.
                If DirectCast(TreeView1.SelectedNode, db).isSwitchboard = False Then
                    For Each child As ElectricalOMCommon.Tree.TreeNode In TreeView1.SelectedNode.Nodes
                        If child.Name.StartsWith("RCD") Then cnt = 0 : Continue For
                        ' This finds three free neighbouring ways starting at an L1 (Sienna)
                        ' spare. A new Sienna spare restarts the run at 1 and records its
                        ' index. Other free spares extend a run only once one has started. Any
                        ' other node resets the run, and so does an RCD child.
                        If child.TreeNodeType = vEnumTreeNodeType.vSpare AndAlso TypeOf child Is spare AndAlso CType(child, spare).OccupiedBySwitchboard = False Then
                            If CType(child, element).Color = Color.Sienna Then
                                cnt = 1
                                index = child.Index
                            Else
                                If cnt > 0 Then cnt += 1
                            End If
                        Else
                            cnt = 0
                        End If
                        ' On exit with cnt = 3, index holds the position of the L1 spare that
                        ' starts the run, and the later insert removes from there.
                        If cnt = 3 Then Exit For
                    Next
                    ' These early exits come before redraw is disabled and the cursor changes, so
                    ' there is no UI state to restore here.
                    If cnt <> 3 Then
                        If lang = "_en" Then
                            MessageBox.Show("No available way found" & vbNewLine & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση" & vbNewLine & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        Me.TreeView1.ContextMenuStrip.Hide()
                        Me.InsertToolStripMenuItem.HideDropDown()
                        Me.TreeView1.Visible = True
                        Exit Sub
                    End If
                End If
            ElseIf TreeView1.SelectedNode.TreeNodeType = vEnumTreeNodeType.vSpare Then
                ' A spare picked by hand must be the L1 way, because the circuit takes it and the
                ' next two ways.
                If DirectCast(TreeView1.SelectedNode, spare).Color <> Color.Sienna Then
                    If lang = "_en" Then
                        MessageBox.Show("Please choose L1 phase", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Παρακαλώ επιλέξτε L1 φάση", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    Exit Sub
                End If
                Dim spIndex As Integer = TreeView1.SelectedNode.Index
                Dim spParent = TreeView1.SelectedNode.Parent
                ' The bounds check runs first so that OrElse never indexes past the end. With 6
                ' children and L1 at index 4, 4 + 2 = 6 >= 6 fails, so there is no room.
                If spIndex + 2 >= spParent.Nodes.Count OrElse Not IsFreeSpareWay(spParent.Nodes(spIndex + 1)) OrElse Not IsFreeSpareWay(spParent.Nodes(spIndex + 2)) Then
                    If lang = "_en" Then
                        MessageBox.Show("No available way found" & vbNewLine & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση" & vbNewLine & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If

        Dim snum As Guid
        Dim eid As Integer
        If Not addingMotorStarter Then
            ' The Guid returned here is handed back to EnableRedraw near the end, and the two
            ' calls must stay paired.
            snum = _schematics_control._ptr_root.DisableRedraw
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.TreeView1.ZoomToNodeAllow = False
            Me.TreeView1.SkipTreeSelectEvent = True
        End If
        Dim elm As New ElectricalOMCommon.element
        FC_CALC += 1
        elm.kind = "7"
        elm.type = 3
        elm.CPDPoles = 3
        ' The & operator binds looser than +, so with TotalFCs = 4 the prefix is "FC5" and the
        ' counter then becomes 5.
        elm._PlanPrefix = "FC" & TotalFCs + 1
        TotalFCs += 1
        elm._Description = ""
        elm.RCD_Backup = Me.Options.CheckBoxRCDBackUp.Checked
        elm._watt = 1000

        'Default data On plan added element
        If SenderIsPlan(sender) AndAlso planArgs IsNot Nothing Then
            elm._PlanPrefix = planArgs(1)
            elm._Description = planArgs(2)
            elm._kind = planArgs(3)
            elm._watt = planArgs(5)

        End If
        InitValvanix_elementLoad(elm)

        elm.R1 = 0.32909
        elm.X1 = 0
        elm.R1_1ph = 0.33
        elm.X1_1ph = 0
        elm.R2 = 0.33
        elm.X2 = 0
        elm.it = 12
        If sender Is TPNPhToolStripMenuItemFloating Then
            elm.Floating = True
        End If
        elm.install_method = 4
        ' The ElectricalCalc flag switches both the installation method and its method code.
        If ElectricalCalc Then
            elm.install_method = 5
            elm.MethodCode = "G7_2"
        End If
        InitMaxTemp(elm)

        If TreeView1.SelectedNode.TreeNodeType = vEnumTreeNodeType.vSwitchboard Then
            ' On a board, DC comes from the board or its transformer, but never when the
            ' transformer is an inverter. CTE is set if either the board or its transformer has
            ' it.
            elm.DC = DirectCast(TreeView1.SelectedNode, db)._TransformerInverter = False AndAlso (DirectCast(TreeView1.SelectedNode, db).DC Or DirectCast(TreeView1.SelectedNode, db)._TransformerDC)
            elm.CTE = DirectCast(TreeView1.SelectedNode, db).CTE Or DirectCast(TreeView1.SelectedNode, db)._TransformerCTE
            elm.InverterLoad = DirectCast(TreeView1.SelectedNode, element).InverterLoad OrElse DirectCast(TreeView1.SelectedNode, db).IsRectifierInverter
        ElseIf TypeOf TreeView1.SelectedNode Is element Then
            elm.DC = DirectCast(TreeView1.SelectedNode, element).DC
            elm.CTE = DirectCast(TreeView1.SelectedNode, element).CTE
            elm.InverterLoad = DirectCast(TreeView1.SelectedNode, element).InverterLoad
        End If
        If lang = "_en" Then
            elm.kind_description = "Fixed equipment 3Ph and N"
            ' Only the English branch sets the installation texts, and the conduit setting is
            ' skipped under MICC core regulation.
            If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.MICC Then elm.InstallationSetting = "Plastic Conduit Φ16 Light 1 Bends"
            elm.CPC_Installation = "Separate conductor"
        Else
            elm.kind_description = "Σταθερή συσκευή 3Ph και Ν"
        End If


        elm.install_method_code = "3/2/3"
        elm.phaseForSwitchBoard = "L1L2L3"
        Dim nd As ElectricalOMCommon.Tree.TreeNode = TreeView1.SelectedNode
        ' The walk goes up through Parent until it reaches a switchboard node, so the selected
        ' node must be one or sit beneath one.
        While nd.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.vSwitchboard
            nd = nd.Parent
        End While
        If nd.TreeNodeType = vEnumTreeNodeType.vSwitchboard Then
            Dim switchboard = CType(nd, db)
            elm._touchVolts = switchboard.touchVolts
        End If
        ' On a real switchboard of kind "102", the circuit uses a CPD, and its wattage is three
        ' times the board's effective phase voltage value.
        If TreeView1.SelectedNode.TreeNodeType = vEnumTreeNodeType.vSwitchboard AndAlso (DirectCast(TreeView1.SelectedNode, db).isSwitchboard And DirectCast(TreeView1.SelectedNode, db).kind = "102") Then elm.useCPD = True : elm._watt = DirectCast(TreeView1.SelectedNode, db).TxVoltsPhaseEffective * 3
        If TypeOf TreeView1.SelectedNode Is db AndAlso DirectCast(TreeView1.SelectedNode, db).StreetLight Then MakeLightCircuit(elm)
        ' The motor-starter defaults apply when the motor-starter menu item was used or when the
        ' enclosing board is a motor starter or has one as parent. They override any wattage and
        ' kind set earlier.
        If sender Is MOTORSTARTER_3PhNToolStripMenuItem8 OrElse (TypeOf nd Is db AndAlso DirectCast(nd, db).IsMotorStarter) OrElse (TypeOf nd Is db AndAlso DirectCast(nd, db).IsParentMotorStarter(0)) Then
            elm._kind = "0"
            elm.useCPD = (False)
            elm.MotorStartingCurrentM = 6.5
            elm._watt = 3000
        End If

        ' The curve is built from the element's settings at this point, before setDefault,
        ' SetDefaultOptions and the cable symbol change them.
        elm.TimeAmperesCurve = New TimeAmparesCurve(elm.DeviceInSC, elm.DeviceSettings, elm.DC_Ikm, elm.getParallelProtectionWithDerating, False, 1, elm, False, False, False)

        'Call the default curve settings according to the element parameters
        elm.setDefault()

        SetDefaultOptions(elm)

        setCableSymbolization(elm, False, 0, 0, -1)


        If replaceMode Then
            'Replace the selected circuit with the new element
            Dim seln As ElectricalOMCommon.Tree.TreeNode = Me.TreeView1.SelectedNode
            If seln.TreeNodeType = vEnumTreeNodeType.vElement OrElse seln.TreeNodeType = vEnumTreeNodeType.vSwitchboard Then
                Dim oldElm As element = DirectCast(seln, element)
                ' The new identity, floating flag and kind are saved because _mirror copies the
                ' old circuit's data over them. They are put back afterwards, and only the colour
                ' is taken from the old node.
                Dim keepKey As String = elm.Key
                Dim keepName As String = elm.Name
                Dim keepFloating As Boolean = elm.Floating
                Dim keepKind As String = elm.kind
                If oldElm.TreeNodeType = vEnumTreeNodeType.vElement Then
                    elm._mirror(oldElm)
                Else
                    elm._mirror(oldElm)
                End If
                elm._type = 3
                elm._kind = keepKind
                elm.__color = oldElm.Color
                elm.Key = keepKey
                elm.Name = keepName
                elm.Floating = keepFloating
                Dim nindex As Integer = seln.Index
                eid = BeginUndo(elm.kind_description & " replace with", True, False)
                Me.TreeView1.SkipTreeSelectEvent = True

                ' The new circuit goes in only when the parent is a switchboard node, and it takes
                ' the old node's index.
                If seln.Parent IsNot Nothing AndAlso seln.Parent.TreeNodeType = vEnumTreeNodeType.vSwitchboard Then
                    Dim parentDb As db = DirectCast(seln.Parent, db)
                    If parentDb.isSwitchboard Then
                        ' The add/remove handler is silenced only for the removal and turned back
                        ' on before the insert, so it runs for the new circuit alone.
                        parentDb.ExtendedTag._disable_circuit_add_remove_handler = True
                        seln.Remove()
                        parentDb.ExtendedTag._disable_circuit_add_remove_handler = False
                        parentDb.Nodes.Insert(nindex, elm)
                    Else
                        seln.Remove()
                        parentDb.Nodes.Insert(nindex, elm)
                        ' When the old node had type 1, the two nodes that followed it are also
                        ' removed. The new circuit then fills the old node and its two neighbours,
                        ' as in the spare insert.
                        If DirectCast(seln, element).type = 1 Then
                            parentDb.Nodes.RemoveAt(nindex + 1)
                            parentDb.Nodes.RemoveAt(nindex + 1)
                        End If
                    End If
                End If
                Me.TreeView1.SkipTreeSelectEvent = False
                EndUndo(eid)
            End If
        Else
            Dim pdb As db = Nothing
            If TreeView1.SelectedNode.TreeNodeType = vEnumTreeNodeType.vSpare Then
                pdb = CType(TreeView1.SelectedNode.Parent, db)
            ElseIf TreeView1.SelectedNode.TreeNodeType = vEnumTreeNodeType.vSwitchboard Then
                pdb = CType(TreeView1.SelectedNode, db)
            End If
            If TreeView1.SelectedNode.TreeNodeType = vEnumTreeNodeType.vSpare Then
                If pdb IsNot Nothing Then
                    ' The default device is chosen while the spares are still in place, using the
                    ' L1 way's index.
                    SetDefaultDevice(elm, TreeView1.SelectedNode.Index, pdb)
                    Dim nindex As Integer = TreeView1.SelectedNode.Index
                    eid = BeginUndo("Three phase Final Circuit", True, False)
                    Me.TreeView1.SkipTreeSelectEvent = True
                    ' Each RemoveAt shifts the next sibling down, so three removals at the same
                    ' index drop the L1 spare and its two neighbours. Inserting at that index then
                    ' puts the circuit where they were.
                    pdb.Nodes.RemoveAt(nindex + 0)
                    pdb.Nodes.RemoveAt(nindex + 0)
                    pdb.Nodes.RemoveAt(nindex + 0)
                    pdb.Nodes.Insert(nindex, elm)
                    ' A floating circuit on a small three-phase layout makes the board's layout
                    ' regrow.
                    If elm.Floating AndAlso CBool(pdb.Tag.Small3ph) Then pdb.Tag.Regrow()
                    Me.TreeView1.SkipTreeSelectEvent = False
                End If
                EndUndo(eid)
            ElseIf TreeView1.SelectedNode.TreeNodeType = vEnumTreeNodeType.vSwitchboard Then
                If DirectCast(TreeView1.SelectedNode, db).isSwitchboard Then
                    eid = BeginUndo("Three phase Final Circuit", True, False)
                    Me.TreeView1.SkipTreeSelectEvent = True
                    TreeView1.SelectedNode.Nodes.Add(elm)
                    Me.TreeView1.SkipTreeSelectEvent = False
                    EndUndo(eid)

                Else
                    ' Index is -1 only when the scan never found an L1 spare, so there is nothing
                    ' to replace.
                    If index = -1 Then MessageBox.Show("Cannot perform insert. Please try again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) : Me.Cursor = System.Windows.Forms.Cursors.Default : Exit Sub
                    eid = BeginUndo("Three phase Final Circuit", True, False)
                    SetDefaultDevice(elm, index, TreeView1.SelectedNode)
                    Me.TreeView1.SkipTreeSelectEvent = True
                    TreeView1.SelectedNode.Nodes.RemoveAt(index)
                    TreeView1.SelectedNode.Nodes.RemoveAt(index)
                    TreeView1.SelectedNode.Nodes.RemoveAt(index)
                    TreeView1.SelectedNode.Nodes.Insert(index, elm)
                    If elm.Floating AndAlso CBool(TreeView1.SelectedNode.Tag.Small3ph) Then TreeView1.SelectedNode.Tag.Regrow()
                    Me.TreeView1.SkipTreeSelectEvent = False
                    EndUndo(eid)
                End If

            Else
                ' This path restores zoom-follow and the cursor before it exits.
                MessageBox.Show("Error please try again!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Me.TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

        End If

        If Not addingMotorStarter Then
            If sender Is TPNPhToolStripMenuItemFloating AndAlso elm.Parent IsNot Nothing AndAlso elm.Parent.TreeNodeType = vEnumTreeNodeType.vSwitchboard Then
                ' The parent's Tag is taken to be its layout, and a compacted layout is regrown so
                ' that the new floating circuit fits.
                Dim lf = CType(elm.Parent.Tag, LayoutOM)
                If lf.CompactedMode Then lf.Regrow()
            End If

            Me.TreeView1.ZoomToNodeAllow = Me.ToolStripButtonFollowSelection.Checked
            Me.TreeView1.SkipTreeSelectEvent = True
            element.SetNodeText(elm, True, Nothing, True)
            ' Selection is set while select events are suppressed. When SaveOutFC is set,
            ' AfterSelect is then called directly, so the selection work runs once the
            ' calculations and save are done.
            Me.TreeView1.SelectedNode = elm
            Me.TreeView1.SkipTreeSelectEvent = False
            If Me.ToolStripButtonFollowSelection.Checked Then
                Me.TreeView1.ZoomToNode(Me.TreeView1.SelectedNode, False)
            End If
            _schematics_control._ptr_root.EnableRedraw(snum, True)
            If SaveOutFC Then
                Me.TreeView1.ContextMenuStrip.Hide()
                Me.InsertToolStripMenuItem.HideDropDown()
                If Me.TreeView1.SelectedNode IsNot Nothing AndAlso Me.TreeView1.SelectedNode.IsVisible = False Then Me.TreeView1.SelectedNode.EnsureVisible()
                updatecalcs(False)
                is_save()
                Me.TreeView1_AfterSelect(Me.TreeView1, New TreeViewEventArgs(Me.TreeView1.SelectedNode))
            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Else
            ' With no active supply, the first root node is used. An empty tree ends the handler
            ' without calculating the element.
            If ActiveSupply Is Nothing Then
                If Me.TreeView1.Nodes.Count <= 0 Then Exit Sub
                ActiveSupply = TreeView1.Nodes(0)
            End If
            elm.ActiveSupply = ActiveSupply
            calcElement(elm)
        End If
    End Sub

    ''' <summary>
    ''' The node is taken as Object, so any node type, or Nothing, simply gives False. It is true
    ''' only for a spare that no switchboard occupies.
    ''' </summary>
    Private Function IsFreeSpareWay(ByVal node As Object) As Boolean
        Return TypeOf node Is spare AndAlso CType(node, spare).OccupiedBySwitchboard = False
    End Function
End Class
