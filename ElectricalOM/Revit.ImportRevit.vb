' Rvt_ImportRevit brings the open project in line with the rvt_eom.xml export file in the
' project's link directory. It loads the file and resets the module-level working collections that
' the Rvt_ helper routines share. It opens an undo group, then either updates only non-structural
' data or rebuilds supplies and boards by passing each exported root element to Rvt_AddPanel.
' After the tree is built it installs the collected second-source (Ats) and multi-module
' switchboard connections, remaps saved switch configurations, and restores couplings, pages and
' layout origins before running calculations. The Finally block clears the global import flags and
' ends or discards the undo group whether or not the sync succeeded.
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.Primitives

Partial Public Module Revit

    ''' <summary>
    ''' _main supplies the project, tree and schematics that are changed. When onlyDBSettings is
    ''' given, only one Rvt_AddPanel call is made, with element 0 as the exported data and the
    ''' Parent of element 1 as the target, and the whole supply loop is skipped. The connection,
    ''' configuration and calculation passes that follow run in both cases.
    ''' </summary>
    Public Sub Rvt_ImportRevit(ByVal _main As main, Optional ByVal onlyDBSettings As Object() = Nothing)

        ' Nothing has been reset or changed before this check, so a missing export file returns
        ' with all module state and the project exactly as they were.
        If Not System.IO.File.Exists(_main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "rvt_eom.xml") Then
            System.Windows.Forms.MessageBox.Show("Error. Revit export file not found! Please select the Revit link directory...", "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Module-level working state is reset at the start of every sync, because the helper
        ' routines read and fill these fields while the tree is rebuilt.
        __RevitPhaseLabel3PHStyle = Nothing
        familyInstances = New Dictionary(Of String, Tree.TreeNode)

        'Added in Version 2025.03.VER.08, at the top to avoid threading sharing issues.
        rvtkeys = New Dictionary(Of String, element)
        ' Ats pairs a board with a key string that is later looked up in rvtkeys. Each pair drives
        ' one second-source installation in the multi-connection pass further down.
        Ats = New Dictionary(Of db, String)
        refresh_layout_splitboards = New List(Of db)

        ' These counters are seeded from the project totals. Rvt_Db_Count is handed to the
        ' Rvt_AddPanel calls for single-board and sub-board syncs, while the per-supply call
        ' passes 0.
        Rvt_Db_Count = _main.TotalDbs
        Rvt_Fc_Count = _main.TotalFCs

        rvt_areas = New Dictionary(Of String, Double)

        PlanPrefixDB_Dic = Nothing

        ' rvt_main is the module-level handle the helpers use to reach the project. It is set to
        ' Nothing near the end of the normal path.
        rvt_main = _main
        ' local_change_supply is True only in the single-supply case and is passed on to
        ' FinalizeE2OMImport. selected_node keeps the selected node's name so it can be selected
        ' again after the rebuild.
        Dim local_change_supply As Boolean = False
        Dim selected_node As String = ""
        Dim supply As supply = Nothing
        ' rvt_found_ids is compared with the ids that existed before the sync, so that nodes
        ' missing from the export can be offered for removal.
        rvt_found_ids = New List(Of String)
        RVT_AllNodesAdded = New List(Of Tree.TreeNode)
        RVT_ElementsForCalc = New List(Of element)

        ' The registry value is applied first and the project setting can only force it to True.
        ' For example, a registry value of False with Revit_Ways_Slots True ends as True. With no
        ' registry value, the flag keeps whatever it already held.
        Dim rvt_ways_slots As Object = ValitadeRegistry.GetValue("revit_ways_slots")
        If rvt_ways_slots IsNot Nothing Then
            __RevitWaysBasedOnStots = CBool(rvt_ways_slots)
        End If


        If _main.ProjectData.Revit_Ways_Slots Then
            __RevitWaysBasedOnStots = True
        End If

        Dim xdoc As Xml.Linq.XDocument
        ' Load raises an exception on unreadable XML. That exception leaves the method before any
        ' flag or undo group has been set, so no cleanup is needed for it.
        xdoc = Xml.Linq.XDocument.Load(_main.ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "rvt_eom.xml")
        If xdoc Is Nothing OrElse xdoc.Root Is Nothing Then
            System.Windows.Forms.MessageBox.Show("Error in Revit export file. No data presented.", "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If
        ' Wait-form calls are wrapped so that a failure of the splash screen cannot stop the sync
        ' itself.
        Try
            If Not _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                _MainForm.SplashScreenManager1.ShowWaitForm()
            End If
            _MainForm.SplashScreenManager1.SetWaitFormDescription("Sync with Revit")
        Catch ex As Exception
        End Try
        _main.Cursor = Cursors.WaitCursor

        ' BeginUpdate is matched by EndUpdate after the finalize label, which both the full path
        ' and the non-structure path reach.
        rvt_main.TreeView1.BeginUpdate()

        ' SwbConnections is a snapshot, taken before the rebuild, of boards with a Rvt_Key that
        ' are plain switchboards (no busbar trunking, no motor starter) with more than one module.
        ' It keeps the old board objects so that their module connections can be recreated later
        ' through rvtkeys. The ContainsKey test keeps Add from failing on a repeated board.
        SwbConnections = New Dictionary(Of db, SwitchBoardOM)
        For Each db As db In _main.MultiThreadDbs
            If db.Rvt_Key IsNot Nothing AndAlso Not SwbConnections.ContainsKey(db) AndAlso db.isSwitchboard AndAlso Not db.BusBarTrunkingSystem AndAlso Not db.BusBarTrunkingSection AndAlso Not db.IsMotorStarter AndAlso TypeOf db.Tag Is SwitchBoardOM AndAlso DirectCast(db.Tag, SwitchBoardOM).Switchboards.Length > 1 Then
                SwbConnections.Add(db, db.Tag)
            End If
        Next
        ' This is a working copy of the current switch configurations. Its items are pointed at
        ' the rebuilt switchboards further down and it is stored back on the root at the finalize
        ' label.
        Dim _switches_configurations As New SwitchesConfigurations(rvt_main._schematics_control._ptr_root._switches_configurations)

        ' The extra load types are loaded only when both HasMiddleEast and Options.LocalRegME are
        ' set. Any failure while loading leaves valvanix_load_types as Nothing and the sync
        ' carries on.
        valvanix_load_types = Nothing
        Try
            If _main.HasMiddleEast AndAlso _main.Options.LocalRegME Then

                valvanix_load_types = GlobalData.getVALVANIXTypes()

            End If
        Catch ex As Exception

        End Try

        RVT_RecordUndo = Not _main.ProjectData.Revit_DisableUndo
        ' Both sets compare by reference, so two distinct objects that compare equal by value are
        ' still tracked separately for undo.
        RVT_CircuitsBefore = New HashSet(Of Object)(ReferenceEqualityComparer.Instance)
        RVT_PropertiesRecorded = New HashSet(Of Tree.TreeNode)(ReferenceEqualityComparer.Instance)
        Dim _undo_group As Integer = -1
        ' The existing undo history is cleared and the current circuits are collected before the
        ' group opens. BeginUndo returns -1 when no group could be opened. RVT_RecordUndo then
        ' turns False, and the Finally block clears the history instead of ending a group.
        If RVT_RecordUndo Then
            rvt_main.ClearUndoRedo()
            RVT_CollectCircuits(rvt_main.TreeView1.Nodes)
            _undo_group = rvt_main.BeginUndo("Revit Sync", True, False)
            RVT_RecordUndo = _undo_group <> -1
        End If
        ' This global flag tells other code that undo is being recorded during an automatic
        ' import. The Finally block always resets it.
        GlobalData._flag_undo_under_auto_import = RVT_RecordUndo
        Try
            ' These collections gather floating loads and the origins of boards and floating
            ' loads. The origins are restored after layout, so that manually placed items return
            ' to where they were.
            FloadingLoads = New List(Of element)
            RVT_FloatingLoadsOrigins = New Dictionary(Of element, gPoint)
            DicKeyOrigin = New Dictionary(Of db, gPoint)

            ' Zooming to nodes is switched off during the mass tree changes, and the saved value
            ' is put back near the end.
            Dim _old_treeview_zoomtonode_allow = rvt_main.TreeView1.ZoomToNodeAllow
            rvt_main.TreeView1.ZoomToNodeAllow = False
            'Brings it back to false at a later point
            _MainForm.SkipServerActivityCheck = True

            ' _layout_guid holds the token returned by DisableRedraw. The same token must be
            ' handed back to EnableRedraw and to FinalizeE2OMImport.
            Dim _layout_guid As Guid

            ' With Revit_ExcludeSyncStructure set, only non-structural data is updated, with
            ' redraw off. The code then jumps to finalize and skips supply and board creation, the
            ' connection passes, couplings and the page restore. The reselection, calculations and
            ' cleanup after the label still run.
            If rvt_main.ProjectData.Revit_ExcludeSyncStructure Then

                _layout_guid = rvt_main._schematics_control._ptr_root.DisableRedraw
                If xdoc.Root IsNot Nothing Then
                    rvt_UpdateNonStructure(xdoc.Root, True)
                End If
                rvt_main._schematics_control._ptr_root.EnableRedraw(_layout_guid, True)

                Try
                    If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                        _MainForm.SplashScreenManager1.CloseWaitForm()
                    End If
                Catch ex As Exception
                End Try

                GoTo finalize
            End If


            ' These flags put the project into bulk-import mode for the rebuild. The last two are
            ' cleared again both after the build and in Finally.
            rvt_main.UnderRevitSyncOrExternalImport = True
            ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
            GlobalData._flag_under_auto_import = True
            RootContainer._revit_sync_building_boards = True
            ' DisableLayout returns its own token, which must go back to EnableLayout once the
            ' boards are built. The redraw token is kept separately for the final EnableRedraw.
            Dim _redraw_guid = rvt_main._schematics_control._ptr_root.DisableLayout()
            _layout_guid = rvt_main._schematics_control._ptr_root.DisableRedraw

            RVT_PagesOfBoards = New Dictionary(Of String, vdPrimaries.vdLayer)

            RVT_KeysOfReplacedBoards = New Dictionary(Of db, String)

            ' Each board's schematic page is recorded under its Rvt_Key, skipping pages named "0".
            ' When two boards share a key, the first one found keeps the page. The pages are held
            ' so they survive the rebuild, and RVT_ReturnBoardsToTheirPages uses this map later.
            For Each tuple In rvt_main._schematics_control._ptr_root._layers_dictionary
                Dim db = TryCast(tuple.Key.TreeNode, db)
                If db IsNot Nothing AndAlso Not String.IsNullOrEmpty(db.Rvt_Key) AndAlso tuple.Value IsNot Nothing AndAlso tuple.Value.Name <> "0" Then
                    If Not RVT_PagesOfBoards.ContainsKey(db.Rvt_Key) Then
                        RVT_PagesOfBoards.Add(db.Rvt_Key, tuple.Value)
                    End If
                End If
            Next

            rvt_main._schematics_control._ptr_root._hold_pages(RVT_PagesOfBoards.Values)

            ' Couplings are taken off before the tree is rebuilt and put back by
            ' RVT_PutCouplingsBack after the connection and configuration passes.
            RVT_TakeCouplingsOff()

            Dim _supplies_rvt As New List(Of supply)
            rvt_old_main_db = Nothing
            rvt_remove_sp = Nothing


            'SW1569272 - create identical wall mounted boards
            Dim rvt_swbs As New Dictionary(Of String, List(Of db))
            Dim rvt_swbs_wall_mounted As New Dictionary(Of String, Boolean)
            Dim rvt_swbs_origin As New Dictionary(Of String, gPoint)

            ' For each multi-module switchboard with an Rvt_FI_Id, this saves its untethered flag,
            ' a clone of its origin and a copy of each module's db before the rebuild replaces
            ' them. The first board per Rvt_FI_Id wins. The origin is cloned so that later layout
            ' changes cannot move the saved point. The copies are mirrored back onto the new
            ' modules by position after the second sources are installed.
            For Each rvt_swb_key In rvt_main.MultiThreadDbs
                If Not String.IsNullOrEmpty(rvt_swb_key.Rvt_FI_Id) AndAlso rvt_swb_key.Rvt_FI_Id.Length > 0 AndAlso rvt_swb_key.isSwitchboard AndAlso rvt_swb_key.IsMotorStarter = False AndAlso rvt_swb_key.BusBarTrunkingSection = False AndAlso rvt_swb_key.BusBarTrunkingSystem = False AndAlso Not rvt_swbs.ContainsKey(rvt_swb_key.Rvt_FI_Id) Then
                    Dim swb_obj As SwitchBoardOM = DirectCast(rvt_swb_key.Tag, SwitchBoardOM)
                    If swb_obj.Switchboards.Count > 1 Then
                        rvt_swbs.Add(rvt_swb_key.Rvt_FI_Id, New List(Of db))
                        rvt_swbs_wall_mounted.Add(rvt_swb_key.Rvt_FI_Id, swb_obj.Untethered) 'Added in Version 2025.01.VER.06
                        rvt_swbs_origin.Add(rvt_swb_key.Rvt_FI_Id, swb_obj.Origin(False).Clone())
                        For Each sb_cloned As SwitchBoardOM In swb_obj.Switchboards
                            If sb_cloned IsNot Nothing AndAlso TypeOf DirectCast(sb_cloned, CircuitOM).TreeNode Is db Then
                                rvt_swbs(rvt_swb_key.Rvt_FI_Id).Add(rvt_main.copy_db(DirectCast(sb_cloned, CircuitOM).TreeNode, False, True, False, True, Nothing, False, Nothing, Nothing, Nothing, 0))
                            End If
                        Next
                    End If
                End If
            Next

            Dim add_db_on_swb As Boolean = False

            ' Single-board sync: one Rvt_AddPanel call under the given parent, with no supply
            ' handling.
            If onlyDBSettings IsNot Nothing Then

                Rvt_AddPanel(onlyDBSettings(0), onlyDBSettings(1).Parent, False, Rvt_Db_Count, 0, Nothing, 0, Nothing, Nothing)
            Else
                ' The single-supply case is exactly one top-level node and a root element that is
                ' not "net". The active supply and its main db are kept so the export is merged
                ' into them.
                If rvt_main.TreeView1.Nodes.Count = 1 AndAlso xdoc.Root.Name.LocalName <> "net" Then
                    local_change_supply = True
                    If rvt_main.TreeView1.SelectedNode IsNot Nothing Then
                        selected_node = rvt_main.TreeView1.SelectedNode.Name
                    End If

                    supply = rvt_main.ActiveSupply

                    If rvt_main.ActiveSupply.MainDb IsNot Nothing Then
                        rvt_old_main_db = rvt_main.ActiveSupply.MainDb
                        ' When the root's rvt_id differs from the main db's PlanPrefix,
                        ' getDBWithRvtID looks for a db with that id, starting from the main db.
                        ' If none is found, the main db itself stays as rvt_old_main_db.
                        If xdoc.Root IsNot Nothing AndAlso xdoc.Root.Attribute("rvt_id") IsNot Nothing Then
                            Dim exported_db_id As String = xdoc.Root.Attribute("rvt_id").Value
                            If rvt_old_main_db.PlanPrefix <> exported_db_id Then
                                Dim db = getDBWithRvtID(rvt_old_main_db, exported_db_id)
                                If db IsNot Nothing Then
                                    rvt_old_main_db = db
                                End If
                            End If
                        End If
                    End If

                Else
                    'Else part hanldes the supply creation when importing from multiple panels
                    add_db_on_swb = True
                End If

                ' ActiveSupply is cleared before building, so the helpers do not attach new nodes
                ' to whatever supply happened to be active.
                _main.ActiveSupply = Nothing

                Dim export_db As New List(Of System.Xml.Linq.XElement)

                ' A "net" root carries one source per child element and needs the multi-sources
                ' option switched on. Any other root is itself the single exported source.
                If xdoc.Root IsNot Nothing Then
                    If xdoc.Root.Name.LocalName = "net" Then
                        If Not rvt_main.AllowMultisourcesToolStripMenuItem.Checked Then
                            rvt_main.AllowMultisourcesToolStripMenuItem.Checked = True
                        End If
                        For Each element In xdoc.Root.Elements
                            export_db.Add(element)
                        Next
                    Else
                        export_db.Add(xdoc.Root)
                    End If
                End If

                Dim _first_sync As Boolean = True

                'SW1566151
                If rvt_main.TreeView1.Nodes.Count > 0 AndAlso xdoc.Root.Attribute("rvt_id") IsNot Nothing Then
                    If rvt_main.getRVT_KeyNode(xdoc.Root.Attribute("rvt_id")) IsNot Nothing Then
                        Dim _result As element = rvt_main.getRVT_KeyNode(xdoc.Root.Attribute("rvt_id"))
                        If TypeOf _result Is db AndAlso _result.ParentForSchedules IsNot Nothing AndAlso _result.ParentForSchedules.TreeNodeType = db.EnumTreeNodeType.Db Then
                            _result = _result.ParentForSchedules
                            _first_sync = False

                            ' The children are copied to a list first, because removing nodes
                            ' while enumerating the same Nodes collection would change it during
                            ' the loop.
                            Dim _all_children_nodes As New List(Of element)
                            For Each _child In _result.Nodes
                                _all_children_nodes.Add(_child)
                            Next
                            For Each _child In _all_children_nodes
                                _child.Remove()
                            Next
                            Rvt_AddPanel(xdoc.Root, _result, False, rvt_Db_Count, 0, Nothing, 0, Nothing, Nothing)
                        End If
                    End If

                End If

                If _first_sync Then


                    ' Exported sources are processed from last to first in document order.
                    export_db.Reverse()
                    Dim _on_multi_supplies_existing_ids As New List(Of element)
                    Dim _existing_ids As New List(Of String)
                    ' Every key already known in any supply is collected before the build. Any key
                    ' not reported as found afterwards is a candidate for removal. Each top-level
                    ' node is cast to supply here.
                    For Each _child In rvt_main.TreeView1.Nodes
                        For Each _id In DirectCast(_child, supply).RVT_Keys.Keys
                            _existing_ids.Add(_id)
                        Next
                    Next
                    For Each export_element In export_db



                        Dim create_new_supply = True
                        Dim _existing_supply As supply = Nothing
                        ' An existing supply is reused when its Rvt_FI_Id equals the element's id
                        ' attribute, and the first match wins. An element with no id never
                        ' matches.
                        For Each supply_node As supply In rvt_main.TreeView1.Nodes
                            If export_element.Attribute("id") IsNot Nothing AndAlso supply_node.Rvt_FI_Id = export_element.Attribute("id").Value Then
                                _existing_supply = supply_node
                                Exit For
                            End If
                        Next


                        ' In multi-source mode each exported element gets its own supply. A new
                        ' supply is created as a three-phase industrial supply. An existing one is
                        ' made the active supply on the root if it is not already, so later calls
                        ' act on it.
                        If add_db_on_swb Then


                            If _existing_supply Is Nothing Then

                                ' The local New supply only carries the phase type into
                                ' _create_new_supply_from_scratch, whose result replaces it.
                                supply = New supply
                                supply.type = element.EnumType.ThreePhase
                                supply.Text = "Supply"
                                supply = _main._schematics_control._ptr_root._create_new_supply_from_scratch(supply.type)
                                supply.PremisesSettings.PremisesType = PremisesSettings.EnumPremisesType.IndustrialInstallation
                            Else
                                supply = _existing_supply
                                Dim _root As RootContainer = rvt_main._schematics_control._ptr_root
                                If supply.ExtendedTag IsNot Nothing AndAlso _root._active_supply IsNot supply Then
                                    _root._activate_supply(supply.ExtendedTag, False, False)
                                End If
                            End If

                            ' Properties are recorded before the supply is changed, so the undo
                            ' group can restore them.
                            RVT_RecordProperties(supply)

                            If export_element.Attribute("id") IsNot Nothing Then
                                supply.Rvt_FI_Id = export_element.Attribute("id").Value
                            End If

                            RVT_UndoInactive(supply.ExtendedTag)

                            ' A source supplied by another source (the value compared
                            ' case-insensitively with "true") gets its panels built only when the
                            ' element has child elements. Otherwise create_new_supply stays True.
                            If export_element.Attribute("EOM_supplied_by_source") IsNot Nothing AndAlso export_element.Attribute("EOM_supplied_by_source").Value.ToLower = "true" Then
                                create_new_supply = export_element.HasElements
                            End If

                            ' EOM_Kind_Source "1" always sets method index 5 and its symbol.
                            ' Otherwise only a newly created supply gets index 4 and its symbol,
                            ' and an existing supply keeps its current setting.
                            If export_element.Attribute("EOM_Kind_Source") IsNot Nothing AndAlso export_element.Attribute("EOM_Kind_Source").Value.ToLower = "1" Then
                                supply._VELROTEC_supply_method_index = 5 'enumGroupSourceSuppludBy.supply
                                supply.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaultSymbolsEnum.E100000010)
                            ElseIf _existing_supply Is Nothing Then
                                supply._VELROTEC_supply_method_index = 4 'enumGroupSourceSuppludBy.busbar
                                supply.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(DefaultSymbols.DefaultSymbolsEnum.E100000008)
                            End If

                            If export_element.Attribute("txt") IsNot Nothing Then
                                supply.Text = export_element.Attribute("txt").Value
                            End If

                            supply.ExtendedTag.GeneralDescription()

                            RVT_AllNodesAdded.Add(supply)

                        End If


                        If create_new_supply Then

                            ' If the supply's main db has the same Rvt_FI_Id as a board in Ats, it
                            ' is detached and parked on that board as _temp_rvt_ats_2nd_db. Later
                            ' it serves as the node from which the second-source connection is
                            ' built.
                            If Ats.Count > 0 Then
                                If supply.MainDb IsNot Nothing Then
                                    For Each ats_main_db In Ats.Keys
                                        If ats_main_db.Rvt_FI_Id = supply.MainDb.Rvt_FI_Id Then
                                            ats_main_db._temp_rvt_ats_2nd_db = supply.MainDb()
                                            supply.MainDb.Remove()
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If

                            ' rvt_old_main_db is reset to this supply's current main db (or
                            ' Nothing) before each Rvt_AddPanel call, so the helper sees the board
                            ' it may replace for this supply.
                            rvt_old_main_db = Nothing
                            If supply.MainDb IsNot Nothing Then
                                rvt_old_main_db = supply.MainDb
                            End If

                            Rvt_AddPanel(export_element, supply, True, 0, 0, Nothing, 0, Nothing, Nothing)

                        End If

                        ' Every processed supply is collected for FinalizeE2OMImport. In
                        ' single-supply mode the same supply is added once per exported element.
                        _supplies_rvt.Add(supply)

                    Next

                    ' A key counts as no longer exported when it existed before, was not reported
                    ' found, and still resolves to a node. Element nodes count only when their
                    ' Rvt_Type is Panel. For example, keys {"A","B"} before and found {"A"} lists
                    ' B.
                    For Each id In _existing_ids
                        If id.Length > 0 AndAlso Not rvt_found_ids.Contains(id) AndAlso rvt_main.getRVT_KeyNode(id) IsNot Nothing Then
                            Dim keynode = rvt_main.getRVT_KeyNode(id)
                            Dim add_thisnode = True
                            If keynode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
                                add_thisnode = DirectCast(keynode, element).Rvt_Type = element.EnumRevitType.Panel
                            End If
                            If add_thisnode Then
                                _on_multi_supplies_existing_ids.Add(rvt_main.getRVT_KeyNode(id))
                            End If
                        End If
                    Next
                    ' The user picks which unmatched nodes to delete. A checked node is removed
                    ' only while it still has a parent and a tree view, because removing an
                    ' earlier checked ancestor may already have taken it out.
                    If _on_multi_supplies_existing_ids.Count > 0 Then
                        Dim _revit_not_found As New RevitNotFoundElements
                        For Each _element In _on_multi_supplies_existing_ids
                            _revit_not_found.CheckedListBox1.Items.Add(_element)
                        Next
                        _revit_not_found.TopMost = True
                        _revit_not_found.ShowDialog(rvt_main)
                        For Each _sel_ele As element In _revit_not_found.CheckedListBox1.CheckedItems
                            If _sel_ele.Parent IsNot Nothing AndAlso _sel_ele.TreeView IsNot Nothing Then
                                _sel_ele.Remove()
                            End If
                        Next
                    End If

                End If
            End If

            ' The layout token from DisableLayout goes back here once all boards exist, before
            ' FinalizeE2OMImport runs with the redraw token.
            _main._schematics_control._ptr_root.EnableLayout(_redraw_guid)
            Try
                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    _MainForm.SplashScreenManager1.CloseWaitForm()
                End If
            Catch ex As Exception
            End Try

            Electrical2OMeditionImport.FinalizeE2OMImport(_main, _layout_guid, _supplies_rvt, True, local_change_supply, "ElectricalOM Revit Sync")

            ' Second-source and multi-module connections can only be made after every board
            ' exists, so they are installed in this separate pass.
            If Ats.Count > 0 OrElse SwbConnections.Count > 0 Then

                If Not _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    _MainForm.SplashScreenManager1.ShowWaitForm()
                End If
                SetWaitFormText("Syncing multi connections")
                ' The Ats value is looked up in rvtkeys to find the source board. When a second
                ' slot was recorded, the slot's parent board is used instead and Ats is updated to
                ' its key.
                For Each db In Ats.Keys
                    If rvtkeys.ContainsKey(Ats.Item(db)) Then
                        Dim sp_node As db = rvtkeys.Item(Ats.Item(db))
                        If db._temp_rvt_ats_2nd_slot IsNot Nothing Then
                            sp_node = db._temp_rvt_ats_2nd_slot.Parent
                            Ats(db) = CType(sp_node, element).Rvt_Key
                        End If
                        If sp_node IsNot Nothing AndAlso sp_node.Tag IsNot Nothing Then
                            ' By default the selection targets the source board's last node, and
                            ' the index is refined below once spare ways exist.
                            Dim sel = New SupplySelectionX.SupplySelection
                            sel._supply = DirectCast(sp_node.Tag, GroupOM)
                            sel._index = sp_node.Nodes.Count - 1
                            ' A three-phase source with at least three nodes needs three trailing
                            ' spare nodes (phase, N and PE colours) while ways_value grows by one.
                            ' For example, 12 ways with 36 nodes becomes 13 ways with 39 nodes.
                            ' Three trailing spares are reused unless the third-last is already
                            ' occupied by a switchboard.
                            If CType(sp_node, db).isSwitchboard = False Then
                                If sp_node.type = element.EnumType.ThreePhase AndAlso sp_node.Nodes.Count >= 3 Then
                                    Dim _add_spars As Boolean = True
                                    If TypeOf sp_node.Nodes.Item(sp_node.Nodes.Count - 3) Is spare AndAlso TypeOf sp_node.Nodes.Item(sp_node.Nodes.Count - 2) Is spare AndAlso TypeOf sp_node.Nodes.Item(sp_node.Nodes.Count - 1) Is spare Then
                                        _add_spars = CType(sp_node.Nodes.Item(sp_node.Nodes.Count - 3), spare).OccupiedBySwitchboard
                                    End If
                                    If _add_spars Then
                                        Dim spar_3p As New spare
                                        spar_3p.Color = Drawing.Color.Sienna
                                        Dim spar_N As New spare
                                        spar_N.Color = Drawing.Color.Black
                                        Dim spar_PE As New spare
                                        spar_PE.Color = Drawing.Color.Gray
                                        'Added in v2025.02.VER.04
                                        CType(sp_node, db).ways_value += 1
                                        sp_node.Nodes.Add(spar_3p)
                                        sp_node.Nodes.Add(spar_N)
                                        sp_node.Nodes.Add(spar_PE)
                                    End If
                                    EOMFunctions.FixDBWaysEnd(sp_node, False)
                                    ' The index is the real way index of the first of the three
                                    ' trailing nodes, taken after FixDBWaysEnd has tidied the end
                                    ' of the board.
                                    sel._index = sp_node.Tag._find_real_index_from_node_index(sp_node.Nodes.Item(sp_node.Nodes.Count - 3), sp_node)
                                Else
                                    ' In the single-phase case, or with fewer than three nodes,
                                    ' one spare in the board's colour is added, unless the last
                                    ' node is a spare not yet occupied by a switchboard.
                                    Dim _add_spare As Boolean = True
                                    If sp_node.Nodes.Count > 0 AndAlso TypeOf sp_node.Nodes.Item(sp_node.Nodes.Count - 1) Is spare Then
                                        _add_spare = CType(sp_node.Nodes.Item(sp_node.Nodes.Count - 1), spare).OccupiedBySwitchboard
                                    End If
                                    If _add_spare Then
                                        Dim spares_node As New spare
                                        spares_node.Color = sp_node.Color
                                        'Added in v2025.02.VER.04
                                        CType(sp_node, db).ways_value += 1
                                        sp_node.Nodes.Add(spares_node)
                                    End If
                                    sp_node.Tag._find_real_index_from_node_index(sp_node.Nodes.Item(sp_node.Nodes.Count - 1), sp_node)
                                End If
                            End If

                            ' The parked second main db is offered as the node to build the
                            ' switchboard supply from only when its phase type matches this
                            ' board's.
                            If db._temp_rvt_ats_2nd_db IsNot Nothing AndAlso db._temp_rvt_ats_2nd_db.type = db.type Then
                                sel._supply.given_node_for_create_switchboard_for_supply = db._temp_rvt_ats_2nd_db
                                Dim centre_to_coloumn As Boolean = db._temp_rvt_ats_2nd_db_start_slot
                            End If

                            ' When the recorded second slot is still on the source board, the
                            ' supply is installed at that slot's real index. Otherwise it goes to
                            ' the index chosen above.
                            If db._temp_rvt_ats_2nd_slot IsNot Nothing AndAlso sp_node.Nodes.Contains(db._temp_rvt_ats_2nd_slot) Then
                                Dim _real_index As UInteger = sp_node.Tag._find_real_index_from_node_index(db._temp_rvt_ats_2nd_slot, sp_node)
                                sel._index = _real_index

                                _main._schematics_control._ptr_root._install_power_supply_to_switchboard(db.Tag, sel, True, Nothing, -1, _real_index >= 0)
                            Else
                                _main._schematics_control._ptr_root._install_power_supply_to_switchboard(db.Tag, sel, True, Nothing, -1, False)
                            End If
                            ' The given node is cleared right after installation, so a later
                            ' installation on the same GroupOM does not pick it up again.
                            sel._supply.given_node_for_create_switchboard_for_supply = Nothing
                            ' The first other module that is a Db takes the length and Rvt_Key of
                            ' the parked db, so later syncs match it by the same key.
                            If db._temp_rvt_ats_2nd_db IsNot Nothing Then
                                For Each swb As SwitchBoardOM In DirectCast(db.Tag, SwitchBoardOM).Switchboards
                                    If swb IsNot db.Tag AndAlso swb.TreeNode.TreeNodeType = element.EnumTreeNodeType.Db Then
                                        DirectCast(swb.TreeNode, db).length = db._temp_rvt_ats_2nd_db.length
                                        DirectCast(swb.TreeNode, db).Rvt_Key = db._temp_rvt_ats_2nd_db.Rvt_Key
                                        Exit For
                                    End If
                                Next
                            End If

                            ' Each saved module copy whose Rvt_Key equals this board's key is
                            ' mirrored onto the module at the same position: conductors first,
                            ' then devices. Errors are swallowed, so one failing board does not
                            ' stop the others.
                            Try
                                If rvt_swbs.ContainsKey(db.Rvt_FI_Id) Then
                                    Dim board_mirrored As Boolean
                                    For rvt_swb_index = 0 To rvt_swbs(db.Rvt_FI_Id).Count - 1
                                        Dim boardDB = rvt_swbs(db.Rvt_FI_Id).Item(rvt_swb_index)
                                        Dim db_name = boardDB.s1
                                        If boardDB.Rvt_Key = db.Rvt_Key Then
                                            For currentDBsIndex = 0 To DirectCast(db.Tag, SwitchBoardOM).Switchboards.Modules.Count - 1
                                                If DirectCast(db.Tag, SwitchBoardOM).Switchboards.Modules(currentDBsIndex) IsNot Nothing AndAlso currentDBsIndex = rvt_swb_index Then
                                                    Dim actualDB = CType(DirectCast(db.Tag, SwitchBoardOM).Switchboards.Modules(currentDBsIndex).TreeNode, db)
                                                    Dim actual_name = actualDB.s1
                                                    actualDB._mirror_conductor(boardDB, False, True, True)
                                                    actualDB._mirror_devices(boardDB, True, True, True, True, True, True)
                                                    Dim sdd = actualDB.s1
                                                    board_mirrored = True
                                                    Exit For
                                                End If
                                            Next

                                        End If
                                    Next

                                    'This has to be called for all boards in the SWB and not only for the last one
                                    If board_mirrored Then
                                        DirectCast(db.Tag, SwitchBoardOM).CableSymbolization(False, True)
                                        For Each swb As SwitchBoardOM In DirectCast(db.Tag, SwitchBoardOM).Switchboards
                                            If swb IsNot Nothing Then
                                                Dim _index_swb = DirectCast(db.Tag, SwitchBoardOM).Switchboards.IndexOf(swb)
                                                Dim _supply_index = swb.SuppliesIndexes(_index_swb)
                                                CType(swb.Supplies(_index_swb), LayoutOM)._handle_cpd(swb.TreeNode, _supply_index)
                                                CType(swb.Supplies(_index_swb), LayoutOM)._handle_rcd(swb.TreeNode, _supply_index)
                                                swb.refreshIncomerDevices()
                                            End If
                                        Next
                                    End If

                                    ' A board saved as wall mounted is untethered again if the
                                    ' rebuild left it tethered.
                                    If rvt_swbs_wall_mounted.ContainsKey(db.Rvt_FI_Id) AndAlso rvt_swbs_wall_mounted.Item(db.Rvt_FI_Id) AndAlso DirectCast(db.Tag, SwitchBoardOM).Untethered = False Then
                                        DirectCast(db.Tag, SwitchBoardOM).Untethered = True
                                        DirectCast(db.Tag, SwitchBoardOM)._handle_untether_internal()
                                    End If
                                    ' The saved origin replaces or adds this board's entry in
                                    ' DicKeyOrigin, so the origin pass below moves the board back
                                    ' to its place before the sync.
                                    If rvt_swbs_origin.ContainsKey(db.Rvt_FI_Id) Then

                                        If DicKeyOrigin.ContainsKey(db) Then
                                            DicKeyOrigin(db) = rvt_swbs_origin(db.Rvt_FI_Id)
                                        Else
                                            DicKeyOrigin.Add(db, rvt_swbs_origin(db.Rvt_FI_Id))
                                        End If

                                    End If
                                End If
                            Catch ex As Exception

                            End Try
                            ' The parked db is cleared, so it cannot leak into a later
                            ' installation.
                            db._temp_rvt_ats_2nd_db = Nothing

                        End If
                    Else
                        ' When the Ats key was not rebuilt, a collected supply whose Rvt_FI_Id
                        ' equals the key and whose first node is missing or a spare is connected
                        ' directly to this switchboard instead.
                        For Each ele In _supplies_rvt

                            If ele.Nodes.Count = 0 OrElse ele.Nodes.Item(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
                                If ele.Rvt_FI_Id = Ats(db) AndAlso TypeOf db.Tag Is SwitchBoardOM Then

                                    ' Any parallel-source main db is detached from its switchboard
                                    ' first. The node to build from is, in turn, that db, the
                                    ' supply's first node, the first spare's switchboard node, or
                                    ' the parked db when its type matches.
                                    Dim old_main_db = ele.MainDbForParallelSource
                                    If old_main_db IsNot Nothing Then
                                        Dim _swb As SwitchBoardOM = old_main_db.Tag
                                        If _swb.Switchboards.IndexOf(_swb) >= 0 Then
                                            _swb._RemoveSupply(_swb.Switchboards.IndexOf(_swb))
                                        End If

                                    End If

                                    Dim sel = New SupplySelectionX.SupplySelection

                                    Dim main_Db = old_main_db

                                    sel._supply = DirectCast(ele.Tag, GroupOM)

                                    If main_Db Is Nothing Then
                                        If ele.MainDb IsNot Nothing Then
                                            main_Db = ele.Nodes.Item(0)
                                        ElseIf ele.Nodes.Count > 0 Then
                                            main_Db = CType(ele.Nodes.Item(0), spare).Switchboard.Treenode
                                        End If
                                    End If

                                    sel._index = 0

                                    If main_Db Is Nothing AndAlso db._temp_rvt_ats_2nd_db IsNot Nothing AndAlso db._temp_rvt_ats_2nd_db._type = db.type Then
                                        main_Db = db._temp_rvt_ats_2nd_db
                                    End If

                                    If main_Db IsNot Nothing Then
                                        sel._supply.given_node_for_create_switchboard_for_supply = main_Db
                                    End If

                                    _main._schematics_control._ptr_root._install_power_supply_to_switchboard(db.Tag, sel, True, Nothing, -1, False)
                                    sel._supply.given_node_for_create_switchboard_for_supply = Nothing
                                    If db._temp_rvt_ats_2nd_db IsNot Nothing Then
                                        For Each swb As SwitchBoardOM In DirectCast(db.Tag, SwitchBoardOM).Switchboards
                                            If swb IsNot db.Tag AndAlso swb.TreeNode.TreeNodeType = element.EnumTreeNodeType.Db Then
                                                DirectCast(swb.TreeNode, db).length = db._temp_rvt_ats_2nd_db.length
                                                DirectCast(swb.TreeNode, db).Rvt_Key = db._temp_rvt_ats_2nd_db.Rvt_Key
                                                Exit For
                                            End If
                                        Next
                                    End If

                                    db._temp_rvt_ats_2nd_db = Nothing
                                    ' Once this supply is connected, the rest of the loop body is
                                    ' skipped and the next supply is checked.
                                    Continue For

                                End If
                            End If

                            Dim _ele_main_db = ele.MainDb
                            If _ele_main_db IsNot Nothing AndAlso _ele_main_db.Rvt_Key <> Ats(db) AndAlso _ele_main_db.Rvt_FI_Id <> db.Rvt_FI_Id Then

                            End If

                        Next
                    End If
                Next

                ' Old multi-module boards whose new counterpart is in Ats were already handled
                ' above and are skipped. For the others, every other module's supply board gets
                ' spare ways prepared the same way, and a supply is installed on the new board
                ' found through rvtkeys, built from the old module's node.
                For Each mult_db In SwbConnections.Keys
                    Dim _handle_just_in_case As Boolean = True
                    If mult_db.Rvt_Key IsNot Nothing AndAlso mult_db.Rvt_Key.Length > 0 AndAlso rvtkeys.ContainsKey(mult_db.Rvt_Key) Then
                        If Ats.ContainsKey(rvtkeys.Item(mult_db.Rvt_Key)) Then
                            _handle_just_in_case = False
                        End If
                    End If

                    If _handle_just_in_case AndAlso mult_db.Rvt_Key IsNot Nothing AndAlso mult_db.Rvt_Key.Length > 0 AndAlso rvtkeys.ContainsKey(mult_db.Rvt_Key) Then
                        For Each swbd_element As SwitchBoardOM In SwbConnections.Item(mult_db).Switchboards
                            If DirectCast(swbd_element.TreeNode, db).Key <> mult_db.Key Then
                                ' A module's supply sits at the module's own index within its
                                ' active switchboard. A negative index or an empty supply slot
                                ' skips that module.
                                Dim index_of As Integer = swbd_element.ActiveSwitchboard.Switchboards.IndexOf(swbd_element)
                                If index_of >= 0 AndAlso swbd_element.Supplies(index_of) IsNot Nothing Then
                                    Dim new_db = swbd_element.Supplies(index_of).TreeNode
                                    Dim sel = New SupplySelectionX.SupplySelection
                                    sel._supply = DirectCast(new_db.Tag, GroupOM)

                                    sel._index = new_db.Nodes.Count - 1
                                    If new_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Db AndAlso DirectCast(new_db, db).isSwitchboard = False Then
                                        If DirectCast(new_db, db).type = element.EnumType.ThreePhase Then
                                            Dim _add_spars As Boolean = True
                                            If TypeOf new_db.Nodes.Item(new_db.Nodes.Count - 3) Is spare AndAlso TypeOf new_db.Nodes.Item(new_db.Nodes.Count - 2) Is spare AndAlso TypeOf new_db.Nodes.Item(new_db.Nodes.Count - 1) Is spare Then
                                                _add_spars = CType(new_db.Nodes.Item(new_db.Nodes.Count - 3), spare).OccupiedBySwitchboard
                                            End If
                                            If _add_spars Then
                                                Dim spar_3p As New spare
                                                spar_3p.Color = Drawing.Color.Sienna
                                                Dim spar_N As New spare
                                                spar_N.Color = Drawing.Color.Black
                                                Dim spar_PE As New spare
                                                spar_PE.Color = Drawing.Color.Gray
                                                'Added in v2025.02.VER.04
                                                DirectCast(new_db, db).ways_value += 1
                                                new_db.Nodes.Add(spar_3p)
                                                new_db.Nodes.Add(spar_N)
                                                new_db.Nodes.Add(spar_PE)
                                            End If
                                            EOMFunctions.FixDBWaysEnd(new_db, False)
                                            sel._index = DirectCast(new_db.Tag, GroupOM)._find_real_index_from_node_index(new_db.Nodes.Item(new_db.Nodes.Count - 3), new_db)
                                        Else
                                            Dim _add_spare As Boolean = True
                                            If TypeOf new_db.Nodes.Item(new_db.Nodes.Count - 1) Is spare Then
                                                _add_spare = CType(new_db.Nodes.Item(new_db.Nodes.Count - 1), spare).OccupiedBySwitchboard
                                            End If
                                            If _add_spare Then
                                                If new_db.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Db Then
                                                    Dim spares_node As New spare
                                                    spares_node.Color = DirectCast(new_db, db).Color
                                                    'Added in v2025.02.VER.04
                                                    DirectCast(new_db, db).ways_value += 1
                                                    new_db.Nodes.Add(spares_node)
                                                End If
                                            End If
                                            sel._index = DirectCast(new_db.Tag, GroupOM)._find_real_index_from_node_index(new_db.Nodes.Item(new_db.Nodes.Count - 1), new_db)
                                        End If
                                    End If

                                    sel._supply.given_node_for_create_switchboard_for_supply = swbd_element.TreeNode

                                    _main._schematics_control._ptr_root._install_power_supply_to_switchboard(rvtkeys.Item(mult_db.Rvt_Key).Tag, sel, True, Nothing, -1, False)
                                    sel._supply.given_node_for_create_switchboard_for_supply = Nothing
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            ' Configuration items are pointed at the rebuilt switchboard whose module shares the
            ' Rvt_Key of a module in the item's switchboard. A configuration is kept when at least
            ' one of its items matched, and dropped otherwise.
            If _switches_configurations IsNot Nothing Then
                Dim _configurations_to_remove As New List(Of SwitchesConfiguration)
                For Each _configuration In _switches_configurations._configurations
                    Dim _configuration_found As Boolean = False
                    For Each _item In _configuration._switches_configuration_items
                        For Each _mult_db In SwbConnections.Keys
                            For Each _old_board In DirectCast(_mult_db.Tag, SwitchBoardOM).Switchboards
                                If rvtkeys.ContainsKey(DirectCast(_old_board.TreeNode, db).Rvt_Key) Then
                                    For Each _new_board In DirectCast(rvtkeys.Item(DirectCast(_old_board.TreeNode, db).Rvt_Key).Tag, SwitchBoardOM).Switchboards
                                        For Each _item_board In _item._switchboard.Switchboards
                                            If _item_board IsNot Nothing AndAlso DirectCast(_item_board.TreeNode, db).Rvt_Key = DirectCast(_new_board.TreeNode, db).Rvt_Key Then
                                                _item._switchboard = DirectCast(_new_board, SwitchBoardOM)
                                                _configuration_found = True
                                            End If
                                        Next
                                    Next
                                End If
                            Next
                        Next
                    Next
                    If Not _configuration_found Then
                        _configurations_to_remove.Add(_configuration)
                    End If
                Next
                ' Configurations are collected first and removed afterwards, so the loops above
                ' never enumerate a collection that is being changed.
                For Each _configuration In _configurations_to_remove
                    _switches_configurations._configurations.Remove(_configuration)
                Next
            End If

            ' Couplings go back only after the connections are complete. rvtkeys and Ats are
            ' released before boards return to their recorded pages.
            RVT_PutCouplingsBack()
            rvtkeys = Nothing
            Ats = Nothing
            RVT_ReturnBoardsToTheirPages()

            ' Positions are compared after rounding to 4 decimals. For example, 10.00004 against
            ' 10.0 counts as equal, while 10.0002 against 10.0 moves the board. A moved board is
            ' set to manual mode, laid out and redrawn with undo paused. Labels and orientation
            ' are fixed for every entry.
            For Each _db_key In DicKeyOrigin.Keys

                If Math.Round(DirectCast(_db_key.ExtendedTag, LayoutOM).Origin(False).X, 4) <> Math.Round(DicKeyOrigin.Item(_db_key).X, 4) OrElse Math.Round(DirectCast(_db_key.ExtendedTag, LayoutOM).Origin(False).Y, 4) <> Math.Round(DicKeyOrigin.Item(_db_key).Y, 4) Then

                    RVT_UndoInactive(_db_key.ExtendedTag)
                    DirectCast(_db_key.ExtendedTag, LayoutOM).Origin(False) = DicKeyOrigin.Item(_db_key)
                    DirectCast(_db_key.ExtendedTag, CircuitOM).IsManualMode = True
                    DirectCast(_db_key.ExtendedTag, LayoutOM)._RunLayout(True)
                    DirectCast(_db_key.ExtendedTag, CircuitOM).RaiseDrawConductor()
                    DirectCast(_db_key.ExtendedTag, LayoutOM)._undo_active = True

                End If

                DirectCast(_db_key.ExtendedTag, CircuitOM).Internal.FixDevicesLabelsForRevit()
                DirectCast(_db_key.ExtendedTag, CircuitOM).Internal._put_devices_into_orientation()

            Next

' Both the full path and the non-structure path continue from here.
finalize:
            rvt_main._schematics_control._ptr_root._switches_configurations = _switches_configurations


            rvt_main.TreeView1.EndUpdate()

            ' Undo is switched back on for every node added during the sync, and any parked db
            ' left on a board is cleared.
            For Each _node In RVT_AllNodesAdded
                _node.ExtendedTag._undo_active = True
                If _node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Db Then
                    DirectCast(_node, db)._temp_rvt_ats_2nd_db = Nothing
                End If
            Next

            ' Run70Fix is turned on from the options only for these per-node calculations and off
            ' again afterwards. And binds tighter than OrElse, so the test means non-spare element
            ' types or any Db.
            If RVT_ElementsForCalc.Count > 0 Then

                rvt_main.DBCircuitEditor1.Run70Fix = rvt_main.Options.CheckBoxRunTo70.Checked
                rvt_main.FinalCircuitEditorForGrid.Run70Fix = rvt_main.Options.CheckBoxRunTo70.Checked

                If Not _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    _MainForm.SplashScreenManager1.ShowWaitForm()
                End If
                For Each _ele In RVT_ElementsForCalc
                    ' Each node is made the active supply before ApplyCalcs, so the calculation
                    ' runs in that node's supply.
                    If _ele.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element AndAlso CType(_ele, element).TypeElement IsNot Nothing AndAlso Not CType(_ele, element).TypeElement.IsSpare OrElse _ele.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Db Then
                        rvt_main.setActiveSupply(_ele, True)
                        ApplyCalcs(_ele, rvt_main, False, False, True)
                    End If
                Next

                rvt_main.DBCircuitEditor1.Run70Fix = False
                rvt_main.FinalCircuitEditorForGrid.Run70Fix = False

            End If

            rvt_main.UnderRevitSyncOrExternalImport = False

            'Show selected element from file selection 
            If selected_node.Length > 0 Then
                ' Find searches all levels by name, and the first match is selected. Nothing is
                ' selected when the node no longer exists.
                Dim _nodes = rvt_main.TreeView1.Nodes.Find(selected_node, True)
                If _nodes.Length > 0 Then
                    rvt_main.TreeView1.SelectedNode = _nodes(0)
                End If
            End If

            ' Bulk-import flags are cleared before the full recalculation, so it runs in normal
            ' mode.
            ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = False
            GlobalData._flag_under_auto_import = False
            RootContainer._revit_sync_building_boards = False

            'Actual calculations

            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                _MainForm.SplashScreenManager1.CloseWaitForm()
            End If


            _MainForm.SplashScreenManager1.ShowWaitForm()
            _MainForm.SplashScreenManager1.SetWaitFormDescription("Calculating")

            ' The thread-safe deserialization flag is set only around updatecalcs, and the local
            ' active supply is cleared before it runs.
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
            rvt_main._LocalActiveSupplyForCalcs = Nothing
            rvt_main.updatecalcs(False)

            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False

            ' After the calculations, boards in compacted mode hide their non-floating plain
            ' element circuits. Untethered boards are untethered again. Multi-module switchboards
            ' redraw their own conductor. A db left without a Tag is removed from the tree.
            For Each db In rvt_main.MultiThreadDbs
                If db.Tag IsNot Nothing Then
                    If db.Tag.CompactedMode Then
                        For Each _node As Tree.TreeNode In db.Nodes
                            If _node.Tag IsNot Nothing AndAlso TypeOf _node IsNot db AndAlso TypeOf _node IsNot spare AndAlso TypeOf _node Is element AndAlso Not DirectCast(_node, element).Floating Then
                                DirectCast(_node.Tag, CircuitOM)._make_invisible()
                            End If
                        Next
                    End If

                    If db.Tag.Untethered Then
                        Dim _circuit As CircuitOM = DirectCast(db.Tag, CircuitOM)
                        Dim _untethered_swb As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
                        If _untethered_swb IsNot Nothing Then
                            _untethered_swb._handle_untether_internal()
                        Else
                            _circuit.Group._do_the_untether(_circuit)
                        End If
                    Else
                        Dim _swb As SwitchBoardOM = TryCast(DirectCast(db.Tag, CircuitOM), SwitchBoardOM)
                        If _swb IsNot Nothing AndAlso _swb.Switchboards._ModulesCount > 1 Then
                            _swb.RaiseDrawConductorForSelf()
                        End If
                    End If
                Else
                    db.Remove()
                End If
            Next

            ' Each floating load re-applies its kind handler with the phase found for it.
            For Each _fload In FloadingLoads
                Dim _phase = element._find_phase(_fload)
                _fload.Tag.ChangeOfKindHandler(_phase)
            Next

            For Each db In refresh_layout_splitboards
                rvt_main.LayoutNode(db, Nothing)
            Next

            ' Floating loads get the same 4-decimal origin check and restore as the boards above.
            For Each _key In RVT_FloatingLoadsOrigins.Keys

                If Math.Round(DirectCast(_key.ExtendedTag, LayoutOM).Origin(False).X, 4) <> Math.Round(RVT_FloatingLoadsOrigins.Item(_key).X, 4) OrElse Math.Round(DirectCast(_key.ExtendedTag, LayoutOM).Origin(False).Y, 4) <> Math.Round(RVT_FloatingLoadsOrigins.Item(_key).Y, 4) Then

                    RVT_UndoInactive(_key.ExtendedTag)
                    DirectCast(_key.ExtendedTag, LayoutOM).Origin(False) = RVT_FloatingLoadsOrigins.Item(_key)
                    DirectCast(_key.ExtendedTag, CircuitOM).IsManualMode = True
                    DirectCast(_key.ExtendedTag, LayoutOM)._RunLayout(True)
                    DirectCast(_key.ExtendedTag, CircuitOM).RaiseDrawConductor()
                    DirectCast(_key.ExtendedTag, LayoutOM)._undo_active = True

                End If

                DirectCast(_key.ExtendedTag, CircuitOM).Internal.FixDevicesLabelsForRevit()
                DirectCast(_key.ExtendedTag, CircuitOM).Internal._put_devices_into_orientation()

            Next

            ' Redraw comes back on with the token from DisableRedraw. The "*" in isSave marks the
            ' project as changed.
            _main.__schematics_control._ptr_root.EnableRedraw(_layout_guid, True)

            rvt_main.TreeView1.ZoomToNodeAllow = _old_treeview_zoomtonode_allow
            _main.isSave = "*"

            _main.Cursor = Cursors.Default
            _MainForm.SkipServerActivityCheck = False

            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                _MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            ' Module-level state is released, so the next sync starts from fresh collections and
            ' no stale board references stay alive.
            refresh_layout_splitboards = Nothing
            rvt_main = Nothing
            RVT_AllNodesAdded = Nothing
            RVT_ElementsForCalc = Nothing
            PlanPrefixDB_Dic = Nothing
            FloadingLoads = Nothing
            DicKeyOrigin = Nothing
            RVT_PagesOfBoards = Nothing
            RVT_KeysOfReplacedBoards = Nothing
            SwbConnections = Nothing
            RVT_FloatingLoadsOrigins = Nothing

            familyInstances = Nothing
            Ats = Nothing
            ConvertedDBs = Nothing

            __RevitPhaseLabel3PHStyle = Nothing

        Finally
            ' Finally runs even when the sync throws. It clears the import flags and either closes
            ' the undo group or clears the history when no group was recorded.
            GlobalData._flag_undo_under_auto_import = False
            GlobalData._flag_under_auto_import = False
            RootContainer._revit_sync_building_boards = False

            If RVT_RecordUndo Then
                _main.EndUndo(_undo_group)
            Else
                _main.ClearUndoRedo()
            End If
            RVT_CircuitsBefore = Nothing
            RVT_PropertiesRecorded = Nothing
            RVT_Couplings = Nothing
        End Try

        ' The success message appears only when no exception escaped. The early exits for a
        ' missing or empty file return before reaching it.
        Windows.Forms.MessageBox.Show("Successful Sync", "Message", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

    End Sub

End Module
