Imports System.Diagnostics.CodeAnalysis
Imports DevExpress.Snap
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraReports
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraSpreadsheet.Commands
Imports ElectricalOM.Reports.Classes.DB
Imports ElectricalOM.Reports.ReportComponents
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports JalnoRix
Imports PelmeRa
Imports PelmeRa.Engine
Imports PelmeRa.libSchematiscUI
Imports MathNet.Numerics
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraEditors.Filtering
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.Base64DataEncoding.Excel
Imports DevExpress.XtraEditors.Menu
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class main
    Inherits System.Windows.Forms.Form

#Region "MainMenu"

#Region "--- Menu ---"

    ''' <summary>
    ''' Adds a new distribution board. It fills a free way of the selected db, goes under a supply
    ''' or spare, or replaces the selected node when the sender has a Tag.
    ''' </summary>
    Private Sub SPNToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SPNToolStripMenuItem.Click, ToolStripMenuItemDBMenu1PH.Click

        If TreeView1.SelectedNode Is Nothing Then Exit Sub

        ' Until 26-07-13 there where two types of dbs a) those with multiple phases connected in one breaker and b) those with one phase connected in each one. This is not
        ' the case anymore. All DBs now contain device connected with specified phase. In other words phase connection has been moved up one level from rows of db to db.
        ' The changes from the old format to the new is done in function SwitchLogic(Old to New). See that for more.
        ' At an initial stage there were three different types of devices. This implementation has been changed at a later stage. Instead of changing the phase connection for
        ' three different devices now there is one. that of CPD. A CPD with two poles connected to phase 1 is "1P" device etc.

        ' Here up until 26-07-13 the selected node TreeNodeType was tested for the type of dbs that where added according to this testing. This is not needed anymore, since
        ' all dbs are added in the same way. The type of an inserted DB depended on the active SPN menu item. This way when SPN1Ph menu item was active the inserted DB type was
        ' phase connected. When it was SPN3Ph inserted DB type was also (a) (single pole phase connected db - one pole connected to each phase). After making the adjustment
        ' desribed above of not having three types of dbs all dbs have ben inserted type of (a) which is what six years after is considered as default db anyway. Anybow this test
        ' is redundant now and it's not used.

        Dim selected_node_add As Integer = 0

        Dim is_handle_activates As Boolean
        ' In case sender is toobar button assign its tag property. Tag property added to toolbar button with value "3P" to which
        ' is leading from PDPanel. In PDPanel in tab ribbon controls. Tag property added to toolbar button that leading to
        ' justificative calculations of load in PDPanel in tab ribbon electrical.
        is_handle_activates = sender.Tag IsNot Nothing AndAlso TypeOf sender Is System.Windows.Forms.ToolStripItem
        ' A tagged toolbar item stands in for its Tag from here on, and SenderIsPlan gets the Tag
        ' as well. A set Tag means the selected node is replaced instead of a way being filled.
        If is_handle_activates Then sender = sender.Tag

        Dim nd As Guid

        If Not is_handle_activates AndAlso TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE AndAlso Not CType(TreeView1.SelectedNode, db).isSwitchboard Then

            For Each dd As Tree.TreeNode In TreeView1.SelectedNode.Nodes
                ' Stops at the first spare way not held by a switchboard and not a phase-to-phase
                ' empty way; every other node is skipped and counted.
                If Not (Not dd.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SPARE_LINE Or (TypeOf dd Is spare AndAlso (CType(dd, spare).OccupiedBySwitchboard OrElse CType(dd, spare).IsPhPh_EmptyWay))) Then Exit For
                selected_node_add += 1
                ' Every child has been skipped, so there is no free way to take. This exit comes
                ' before redraw is disabled and the cursor changes, so there is nothing to
                ' restore.
                If selected_node_add > CInt(TreeView1.SelectedNode.Nodes.Count - 1) Then
                    If lang = "_en" Then
                        MessageBox.Show("No available way found" & vbCrLf & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                    Else
                        MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση.", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                    End If
                    TreeView1.ContextMenuStrip.Hide()
                    InsertToolStripMenuItem.HideDropDown()
                    TreeView1.Visible = True
                    Exit Sub
                End If
            Next
            If TreeView1.SelectedNode.Nodes.Count = 0 Then
                If lang = "_en" Then
                    MessageBox.Show("No available way found" & vbCrLf & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                Else
                    MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση.", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                End If
                Exit Sub
            End If

        End If
        Me.Cursor = Cursors.WaitCursor
        ' The returned token must be passed to EnableRedraw at the end.
        nd = _schematics_control._ptr_root.DisableRedraw()
        TreeView1.ZoomToNodeAllow = False
        ' Create a new db without devices.
        Dim root As New db
        Dim i As Integer = 0
        ' Add a default name for it. Based on total number of dbs + 1
        root._PlanPrefix = DBTxt & CStr(TotalDbs + 1)
        ' If add node from plan assign values of PlanPrefix, Description and ways.
        If planArgs IsNot Nothing AndAlso SenderIsPlan(sender) Then
            root._PlanPrefix = CStr(planArgs(1))
            root._Description = CStr(planArgs(2))
            root._ways_value = CInt(planArgs(4))
        End If
        ' The default type of the db is phase connected.
        root.type = 1
        root.RCD_Backup = Options.CheckBoxRCDBackUp.Checked
        root.R1 = 0.32909
        root.X1 = 0
        root.R1_1ph = 0.33
        root.X1_1ph = 0

        root.R2 = 0.33
        root.X2 = 0
        root.it = 13.5
        If ElectricalCalc Then
            root.install_method = 5
            root.MethodCode = "G7_1"
            root.install_method_code = "7/1/1"
        End If
        root.install_method_code = "7/1/1"
        If lang = "_en" Then
            root.kind_description = "DB - DIN Rail"
            ' The conduit setting is filled only in English and when the regulation is not
            ' CENELEC.
            If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.CENELEC Then
                root.InstallationSetting = "Plastic Conduit Φ16 Light 1 Bends"
            End If
            root.CPC_Installation = "Separate conductor"
        Else
            root.kind_description = "Ράγα - DIN Rail"
        End If

        ' Under a kind 100+ switchboard that is not a UPS, rectifier, transformer or unknown net,
        ' the new db takes the opposite CPD setting from the switchboard.
        If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE AndAlso (CType(TreeView1.SelectedNode, db).isSwitchboard And CType(TreeView1.SelectedNode, db).kind >= 100) AndAlso
       Not CType(TreeView1.SelectedNode, db).IsUPS AndAlso Not CType(TreeView1.SelectedNode, db).IsRectifier AndAlso Not CType(TreeView1.SelectedNode, db).IsTransformer AndAlso
       Not CType(TreeView1.SelectedNode, db).UnknownNet Then
            root.useCPD = Not CType(TreeView1.SelectedNode, db).useCPD
        End If
        InitMaxTemp(root)

        ' When a node selected DC is assigned according to selected node.
        If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE Then
            ' DC comes from the parent db only when that db is not a transformer inverter. It is
            ' then set if the db is DC or a DC transformer.
            root.DC = CType(TreeView1.SelectedNode, db)._TransformerInverter = False AndAlso (CType(CType(TreeView1.SelectedNode, db), element).DC Or CType(TreeView1.SelectedNode, db)._TransformerDC)
            root.CTE = CType(CType(TreeView1.SelectedNode, db), element).CTE Or CType(TreeView1.SelectedNode, db)._TransformerCTE
        ElseIf TypeOf TreeView1.SelectedNode Is element Then
            root.DC = CType(TreeView1.SelectedNode, element).DC
            root.CTE = CType(TreeView1.SelectedNode, element).CTE
        ElseIf TypeOf TreeView1.SelectedNode Is supply Then
            root.DC = CType(TreeView1.SelectedNode, supply)._TransformerDC
            root.CTE = False
        End If

        ' Must come after the inversion above: a kind "102" switchboard always gives a CPD,
        ' whatever the inversion gave.
        If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE AndAlso (CType(TreeView1.SelectedNode, db).isSwitchboard And CType(TreeView1.SelectedNode, db).kind = "102") Then
            root.useCPD = True
        End If

        If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE Then
            Dim customActionsHandler As db = CType(TreeView1.SelectedNode, db)
            ' Comes after both CPD rules, so a rectifier-inverter or inverter-load parent always
            ' ends with useCPD False and the PV fuse and solar cable defaults.
            If customActionsHandler.IsRectifierInverter OrElse customActionsHandler.InverterLoad Then
                root.useCPD = False
                root._PDSCId = DeviceIn.DefaultPVFuseID() ' assign some default.
                root.protection_KA = 33
                root.protectionService_KA = 33
                root.cable_code = "SolarCleveland/S/Cu"
                root.CableActualCode = root.cable_code
                root.cable = 191
                root.Class2 = True
                root._CableShortDiscription = "Solar/S/Cu"
                root._CableSymbolization = "2x1Cx1.5mm²"
                root.s1 = 1.5

                root.VoltDropSetting = 1
            End If
        End If

        If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SUPPLY Then
            root.PremisesSettings = CType(TreeView1.SelectedNode, supply).PremisesSettings.Clone
        ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE Then
            root.PremisesSettings = CType(TreeView1.SelectedNode, db).PremisesSettings.Clone
            ' The phase for the new way is looked up only when the parent db is type 1.
            If CType(CType(TreeView1.SelectedNode, db), element).type = 1 Then
                root._PhPh = PhPhForNewWay(CType(TreeView1.SelectedNode, db))
            End If
        ElseIf TreeView1.SelectedNode IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode.Parent Is db Then
            root.PremisesSettings = CType(TreeView1.SelectedNode.Parent, db).PremisesSettings.Clone
            If CType(CType(TreeView1.SelectedNode.Parent, db), element).type = 1 Then
                root._PhPh = PhPhForNewWay(CType(TreeView1.SelectedNode.Parent, db))
            End If
        Else
            root.PremisesSettings = ActiveSupply.PremisesSettings.Clone
        End If

        root.TimeAmperesCurve = New TimeAmparesCurve(root.DeviceInSC, root.DeviceSettings, root.DC_Ikm, root.getParallelProtectionWithDerating, False, 1, root, False, False, False)

        ' init params.
        root.setDefault()


        SetDefaultOptions(root)

        ' When called from a tagged item the selected node is replaced by the new db.
        If is_handle_activates Then
            ' element or db...
            Dim add_node_inside_db_cell_from_db As Tree.TreeNode = TreeView1.SelectedNode
            If add_node_inside_db_cell_from_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.ELEMENT OrElse add_node_inside_db_cell_from_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE Then

                Dim spareNtypeAdd As element = CType(add_node_inside_db_cell_from_db, element)
                Dim dbAdd As db = root
                ' Keep the identity of the new db while it takes the properties of the replaced node.
                Dim kindAdd As String = dbAdd.kind
                Dim streetLightAdd As Boolean = dbAdd.StreetLight
                Dim transformerInverterAdd As Boolean = dbAdd._TransformerInverter
                Dim transformerDCAdd As Boolean = dbAdd._TransformerDC
                Dim rectifierTypeAdd As Integer = dbAdd.RectifierType
                Dim keyAdd As String = dbAdd.Key
                Dim nameAdd As String = dbAdd.Name
                If spareNtypeAdd.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE Then
                    dbAdd._mirror(spareNtypeAdd)
                Else
                    dbAdd._element_mirror(spareNtypeAdd)
                End If
                dbAdd.Key = keyAdd
                dbAdd.Name = nameAdd
                dbAdd._type = 1
                dbAdd._kind = kindAdd
                dbAdd._TransformerInverter = transformerInverterAdd
                dbAdd.StreetLight = streetLightAdd
                dbAdd._TransformerDC = transformerDCAdd
                dbAdd.RectifierType = rectifierTypeAdd
                dbAdd._isSwitchBoard = False
                dbAdd._isSplitDB = False
                dbAdd.__color = spareNtypeAdd.Color
                Dim colorAdd As Color = spareNtypeAdd.Color
                ' A type-3 node being replaced turns the new db Sienna. Two more spares are
                ' inserted next to it below.
                If spareNtypeAdd.type = 3 Then
                    colorAdd = Color.Sienna
                    dbAdd.__color = colorAdd
                End If
                Dim x3_dces_n_type_3 As Integer
                Dim spares_n_type_3_add As Integer = CInt(root.ways_value - 1)

                ' The loop bound is ways_value - 1, so ways_value spares are made. For example, 12
                ' ways gives 12 spares, and 0 ways gives none.
                For i = 0 To spares_n_type_3_add
                    ' For each way create a spare and add to treenode.
                    Dim spare_add As New spare
                    spare_add._Description = SpareTxt
                    spare_add.type = 1
                    ' copy the DC status from add db to spare.
                    spare_add.DC = CType(root, element).DC
                    spare_add.CTE = CType(root, element).CTE

                    ' The spares take the root color as it stands here. A color given to the root
                    ' later does not reach spares already built.
                    If CType(root, element).Color = Color.Sienna Then
                        spare_add.Color = Color.Sienna
                        spare_add.ImageIndex = 13
                        spare_add.SelectedImageIndex = 13
                    ElseIf CType(root, element).Color = Color.Black Then
                        spare_add.Color = Color.Black
                        spare_add.ImageIndex = 14
                        spare_add.SelectedImageIndex = 14
                    Else
                        spare_add.Color = Color.Gray
                        spare_add.ImageIndex = 15
                        spare_add.SelectedImageIndex = 15
                    End If

                    root.Nodes.Add(spare_add)
                    element.SetNodeText(CType(spare_add, element), True, Nothing, False)
                Next
                ' Index is taken before removal, so the new db is inserted at the position the
                ' replaced node had.
                x3_dces_n_type_3 = add_node_inside_db_cell_from_db.Index

                Dim undoid_spare_n_type_3_add As Integer = BeginUndo(dbAdd.kind_description & " replace with", True, False)
                If add_node_inside_db_cell_from_db.Parent IsNot Nothing AndAlso add_node_inside_db_cell_from_db.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE Then
                    Dim dbFromParent As db = CType(add_node_inside_db_cell_from_db.Parent, db)
                    If dbFromParent.isSwitchboard Then
                        ' The removal runs with the add/remove handler flag set, and the flag is
                        ' cleared before the insert. Only the insert runs with the handler
                        ' enabled.
                        dbFromParent.ExtendedTag._disable_circuit_add_remove_handler = True
                        add_node_inside_db_cell_from_db.Remove()
                        dbFromParent.ExtendedTag._disable_circuit_add_remove_handler = False
                        dbFromParent.Nodes.Insert(x3_dces_n_type_3, dbAdd)
                    Else
                        add_node_inside_db_cell_from_db.Remove()
                        dbFromParent.Nodes.Insert(x3_dces_n_type_3, dbAdd)
                        If spareNtypeAdd.type = 3 Then
                            Dim spareAdd_black As New spare
                            spareAdd_black.Color = Color.Black
                            ' Both spares go in at the index after the new db, so the gray one
                            ' pushes the black one down. The order becomes db (Sienna), gray,
                            ' black, and the replaced type-3 node's ways are still filled.
                            dbFromParent.Nodes.Insert(x3_dces_n_type_3 + 1, spareAdd_black)
                            Dim spareAdd_gray As New spare
                            spareAdd_gray.Color = Color.Gray
                            dbFromParent.Nodes.Insert(x3_dces_n_type_3 + 1, spareAdd_gray)
                        End If
                    End If
                End If
                EndUndo(undoid_spare_n_type_3_add)
            End If
        Else
            Dim spares_n_type_3_add As Integer = CInt(root.ways_value - 1)

            For i = 0 To spares_n_type_3_add
                ' For each way create a spare and add to treenode.
                Dim spare_add As New spare
                spare_add._Description = SpareTxt
                spare_add.type = 1
                ' copy the DC status from add db to spare.
                spare_add.DC = CType(root, element).DC
                spare_add.CTE = CType(root, element).CTE

                If CType(root, element).Color = Color.Sienna Then
                    spare_add.Color = Color.Sienna
                    spare_add.ImageIndex = 13
                    spare_add.SelectedImageIndex = 13
                ElseIf CType(root, element).Color = Color.Black Then
                    spare_add.Color = Color.Black
                    spare_add.ImageIndex = 14
                    spare_add.SelectedImageIndex = 14
                Else
                    spare_add.Color = Color.Gray
                    spare_add.ImageIndex = 15
                    spare_add.SelectedImageIndex = 15
                End If

                root.Nodes.Add(spare_add)
                element.SetNodeText(spare_add, True, Nothing, False)
            Next

            ' THATS THE DEAL HERE. NATURAL COLOR CHANGE SINCE WHEN COMES FROM SPARE HAS COLOR OF THAT. THEN IT SHOULD RETURN TO NORMAL COLOR
            If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE Then
                Dim dbree As db = CType(TreeView1.SelectedNode, db)
                If dbree.IsSplitPhase Then
                    CType(root, element).__color = SplitPhaseNewWayColor(dbree)
                ElseIf CType(dbree, element).type = 1 Then
                    CType(root, element).__color = CType(dbree, element).Color
                Else
                    FixColorForSwitchBoardInsetion(dbree, root)
                End If

                If dbree.IsTransformerAC AndAlso dbree.TransformerCTE Then
                    ' A new way under an AC transformer with CTE gets 2 poles. Under a type-3
                    ' transformer db the phase follows the color chosen above: Sienna 1, Black 2,
                    ' Gray 3, and anything else 1.
                    root._CPDPoles = 2
                    If CType(dbree, element).type = 3 Then
                        If CType(root, element).__color = Color.Sienna Then
                            CType(root, element)._PhPh = 1
                        ElseIf CType(root, element).__color = Color.Black Then
                            CType(root, element)._PhPh = 2
                        ElseIf CType(root, element).__color = Color.Gray Then
                            CType(root, element)._PhPh = 3
                        Else
                            CType(root, element)._PhPh = 1
                        End If
                    End If
                ElseIf NewWayTwoPoleOnLL(dbree) Then
                    root._CPDPoles = 2
                End If
            End If

            Dim undoid_spare_n_type_3_add1 As Integer = BeginUndo("Distribution Board", True, False)

            If TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB_PHASE Then
                If CType(TreeView1.SelectedNode, db).isSwitchboard Then
                    ' A switchboard takes the new db at the end instead of in a found way.
                    TreeView1.SelectedNode.Nodes.Add(root)
                Else
                    SetDefaultDevice(root, selected_node_add, CType(TreeView1.SelectedNode, db))
                    ' Overwrites the color set above with the color of the spare at the found way.
                    ' The color is read before RemoveAt frees that index.
                    CType(root, element).Color = CType(TreeView1.SelectedNode.Nodes(selected_node_add), element).Color
                    TreeView1.SelectedNode.Nodes.RemoveAt(selected_node_add)
                    TreeView1.SelectedNode.Nodes.Insert(selected_node_add, root)
                End If

            ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SPARE_LINE Then
                Dim spr As spare = CType(TreeView1.SelectedNode, spare)
                Dim Index As Integer = TreeView1.SelectedNode.Index
                Dim parentDb As db = CType(TreeView1.SelectedNode.Parent, db)
                SetDefaultDevice(root, Index, parentDb)
                CType(root, element).Color = spr.Color
                ' Inserting first moves the spare to Index + 1. Remove works on the spare object,
                ' not its index, so the right node goes.
                parentDb.Nodes.Insert(Index, root)
                spr.Remove()
            ElseIf TreeView1.SelectedNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SUPPLY Then
                ' SinglePhaseType 1, 2 and 3 give Sienna, Black and Gray. Any other value leaves
                ' the default color.
                If CType(TreeView1.SelectedNode, supply).SinglePhaseType = 1 Then
                    CType(root, element).Color = Color.Sienna
                ElseIf CType(TreeView1.SelectedNode, supply).SinglePhaseType = 2 Then
                    CType(root, element).Color = Color.Black
                ElseIf CType(TreeView1.SelectedNode, supply).SinglePhaseType = 3 Then
                    CType(root, element).Color = Color.Gray
                End If

                TreeView1.SelectedNode.Nodes.Add(root)

            Else
                ' Any other selected node gets nothing. The undo group opened above is closed and
                ' the method leaves.
                EndUndo(undoid_spare_n_type_3_add1)
                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                _schematics_control._ptr_root.EnableRedraw(nd, True)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            EndUndo(undoid_spare_n_type_3_add1)
        End If

        If root.Parent Is Nothing Then
            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            _schematics_control._ptr_root.EnableRedraw(nd, True)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Compacting is applied after the db is in the tree.
        If Options.CheckBoxCompactedMode.Checked Then
            PDimportFunctions.MakeDBCompacted(root, False)
        End If

        If Not ActiveAutoLayoutModeToolStripMenuItem.Checked Then
            root.ExtendedTag.IsManualMode = True
        End If

        ' Keeps the select handler from running while the node expands and is selected. It is
        ' called directly once the calculations are updated.
        TreeView1.SkipTreeSelectEvent = True
        root.Expand()


        TreeView1.ContextMenuStrip.Hide()
        InsertToolStripMenuItem.HideDropDown()

        element.SetNodeText(root, True, Nothing, True)

        TreeView1.SelectedNode = root
        TreeView1.SkipTreeSelectEvent = False

        ' Zooming follows the toolbar state again after being held off during the change.
        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked

        If ToolStripButtonFollowSelection.Checked Then
            TreeView1.ZoomToNode(root, False)
        End If

        ' The added root could be not visible, since for example a Supply of supply list is not visible. In this case the new root should be visible.
        If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
            TreeView1.SelectedNode.EnsureVisible()
        End If

        updatecalcs(False)

        is_save()

        ' Runs only after updatecalcs, so the selection sees the recalculated values.
        TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
        _schematics_control._ptr_root.EnableRedraw(nd, True)

        Me.Cursor = Cursors.Default
    End Sub

#End Region

#End Region



    ''' <summary>
    ''' Marks the document as changed and no longer in its first state.
    ''' </summary>
    Public Sub is_save()
        isChanged = 1
        isSave = "*"
        isFirstMain = False

    End Sub

End Class
