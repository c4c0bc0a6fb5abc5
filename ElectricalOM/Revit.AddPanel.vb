' Imports one panel element of the exported XML into the electrical tree and fills it with its
' circuits and sub-panels. Rvt_AddPanel reads identity attributes from x and picks a target db: an
' existing one reused in place, a mirror or copy of one found by key or plan prefix, or a new one.
' It registers that db in the shared tables (familyInstances, Ats, rvt_found_ids, rvtkeys) and
' applies type, ratings, wiring, spaces and plan prefix. Then it attaches the db under parent and
' orders the child elements into way and phase slots, padding gaps with generated spare elements.
' Each child is then passed to rvt_AddCircuit, or back into Rvt_AddPanel for nested panels. Regrow
' is switched off with DisableRegrow while nodes move, and the returned token is handed back to
' EnableRegrow, so each disable must be matched by an enable.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Tree
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Partial Public Module Revit
    ''' <summary>
    ''' Callers pass first as True for a panel fed directly from a supply, including the supply
    ''' branch's own re-entry, and False for panels nested in a db. panel_x is non-Nothing only when
    ''' one sub-panel of a split board is being built, with x then being the split board's element.
    ''' next_num and running_way_db are ByRef, so recursive calls receive the parent's running phase
    ''' counters by reference. rvt_id_main_given, when set, overrides the key read from x.
    ''' </summary>
    Public Sub Rvt_AddPanel(x As XElement, _
                            parent As TreeNode, _
                            first As Boolean, _
                            index_xml As Integer, _
                            ByRef next_num As Integer, _
                            FeedThrougLugsParent As db, _
                            ByRef running_way_db As Integer, _
                            panel_x As XElement, _
                            Optional rvt_id_main_given As String = Nothing)

        Dim is_split_panel As Boolean
        Dim number_of_empty As Integer
        Dim rvt_id As String = ""
        Dim rvt_way As String = ""
        Dim rvt_kind As String = ""
        Dim rvt_load As String = ""
        Dim rvt_ATS As String = ""
        ' Figures captured from a db that is being replaced, so RVT_GiveUserFigures can reapply
        ' them to the db that takes its place.
        Dim rvt_old_user_figures As List(Of MiviTro.Professional.vdPrimaries.vdFigure) = Nothing

        ' In a nested call, an element that has no rvt_id but carries a FamilyInstanceId not yet
        ' registered is treated as a wrapper. Processing moves to its parent element, which holds
        ' the panel attributes.
        If x.Attribute("rvt_id") Is Nothing AndAlso Not x.Attribute("FamilyInstanceId") Is Nothing AndAlso Not first AndAlso Not familyInstances.ContainsKey(x.Attribute("FamilyInstanceId").Value) Then
            x = x.Parent
        End If

        ' rvt_id stays empty when the attribute is absent, and that empty string is still used as
        ' the db's key below.
        If Not x.Attribute("rvt_id") Is Nothing Then
            rvt_id = x.Attribute("rvt_id").Value
        End If

        ' A key handed down by the caller takes priority over the element's own rvt_id.
        If Not rvt_id_main_given Is Nothing Then
            rvt_id = rvt_id_main_given
        End If

        ' Split sub-panels get a synthetic key that overrides both sources above. It is built from
        ' the parent's current child count and its key, e.g. a parent keyed "P1" holding 2 nodes
        ' yields "split_panel2_P1".
        If Not panel_x Is Nothing Then
            rvt_id = "split_panel"
            If TypeOf (parent) Is db Then
                rvt_id &= parent.Nodes.Count & "_" & CType(parent, db).Rvt_Key
            End If
        End If

        If Not x.Attribute("id") Is Nothing Then
            rvt_way = x.Attribute("id").Value
        End If

        If Not x.Attribute("prof_Family") Is Nothing Then
            rvt_load = x.Attribute("prof_Family").Value
        End If

        ' Only the exact id text matches here. The flag later re-parents this db under a split
        ' section of the feeding board.
        Dim is_Feed_Through As Boolean = rvt_way = "Feed Through Lugs"

        If Not x.Attribute("EOM_SWB") Is Nothing Then
            rvt_ATS = x.Attribute("EOM_SWB").Value
        End If

        ' True only when EOM_Kind_Source is present and EOM_supplied_by_source equals "true" in
        ' any letter case. In that case EOM_Kind is ignored and the supply branch below handles
        ' the element.
        Dim EOM_Kind_feeder_of_source As Boolean = (Not x.Attribute("EOM_Kind_Source") Is Nothing AndAlso Not x.Attribute("EOM_supplied_by_source") Is Nothing AndAlso x.Attribute("EOM_supplied_by_source").Value.ToLower = "true")


        ' An explicit EOM_Kind is used unless the element is source-fed. A source-fed element
        ' under a non-supply parent continues with an empty kind.
        If (Not x.Attribute("EOM_Kind") Is Nothing) AndAlso Not EOM_Kind_feeder_of_source Then
            rvt_kind = x.Attribute("EOM_Kind").Value

        ElseIf TypeOf (parent) Is supply Then
            ' A source-fed element under a supply does not become a panel itself. The method
            ' re-enters with first=True for its first child, or for itself when it has no
            ' children, and then returns, so the nested call does all the work.
            If Not x.Attribute("EOM_Kind_Source") Is Nothing AndAlso Not x.Attribute("EOM_supplied_by_source") Is Nothing AndAlso x.Attribute("EOM_supplied_by_source").Value.ToLower = "true" Then 'check special kind

                'determine boards link with supply if any
                If x.HasElements Then
                    ' The loop exits after the first child, so only one child is imported. When
                    ' that child's rvt_id matches an existing node, rvt_old_main_db is set to it
                    ' so the first=True call can reuse it by matching keys.
                    For Each n As XElement In x.Elements
                        Dim my_supply As supply = parent
                        Dim rvt_child_id As String = Nothing
                        If n.Attribute("rvt_id") IsNot Nothing Then
                            rvt_child_id = n.Attribute("rvt_id").Value
                            If Not rvt_main.getRVT_KeyNode(rvt_child_id) Is Nothing Then
                                rvt_old_main_db = rvt_main.getRVT_KeyNode(rvt_child_id)
                                If rvt_old_main_db.isSwitchboard Then
                                    Dim swbom As SwitchBoardOM = rvt_old_main_db.Tag
                                    If Not swbom Is Nothing Then
                                        Dim swb_count As ULong = swbom.Switchboards._ModulesCount
                                    End If
                                End If
                            End If
                        End If

                        ' rvt_child_id is Nothing when the child has no rvt_id, so the nested call
                        ' falls back to the child's own attributes for its key.
                        Rvt_AddPanel(n, parent, True, 0, 0, FeedThrougLugsParent, 0, Nothing, rvt_child_id)
                        Exit For
                    Next
                Else
                    Rvt_AddPanel(x, parent, True, 0, 0, FeedThrougLugsParent, 0, Nothing, Nothing)
                End If
                Return
            Else
                ' Otherwise the children are scanned for the first source-fed one. It sets the
                ' supply's text and symbol before delegating. If no child qualifies, execution
                ' falls through to the normal panel path with x itself.
                For Each n As XElement In x.Elements

                    If (Not n.Attribute("EOM_Kind_Source") Is Nothing) AndAlso (Not n.Attribute("EOM_supplied_by_source") Is Nothing) AndAlso n.Attribute("EOM_supplied_by_source").Value.ToLower = "true" Then 'check special kind
                        Dim my_supply As supply = parent
                        Dim kind_of_supply As String = n.Attribute("EOM_Kind_Source").Value

                        ' The supply is labelled from x's txt, or from its id when txt is missing,
                        ' so x must carry one of them.
                        If Not x.Attribute("txt") Is Nothing Then
                            my_supply.Text = x.Attribute("txt").Value
                        Else
                            my_supply.Text = x.Attribute("id").Value
                        End If

                        Dim rvt_child_id As String = Nothing
                        ' x's rvt_id is the default key. It is replaced by the matching child's
                        ' rvt_id when that child has children of its own.
                        If Not x.Attribute("rvt_id") Is Nothing Then
                            rvt_child_id = x.Attribute("rvt_id").Value
                        End If

                        ' Only the last character of EOM_Kind_Source is checked. Any suffix other
                        ' than "0" or "1" leaves the supply's method index and symbol unchanged.
                        If kind_of_supply.EndsWith("0") Then
                            my_supply._VELROTEC_supply_method_index = 4
                            my_supply.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(CStr(100000008)) 'new VELROTEC supply 
                        ElseIf kind_of_supply.EndsWith("1") Then
                            my_supply._VELROTEC_supply_method_index = 5
                            my_supply.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(CStr(100000010)) 'new VELROTEC supply 
                        End If
                        ' The chosen symbol name is copied to the supply's Tag as SourceKind,
                        ' keeping the two in step. This is skipped when no Tag exists yet.
                        If Not my_supply.Tag Is Nothing Then
                            my_supply.Tag.SourceKind = my_supply.SupplySymbolName
                        End If

                        ' When the source-fed child has children, its own rvt_id becomes the key
                        ' and its first grandchild is imported. A lookup hit on that key also
                        ' primes rvt_old_main_db for reuse.
                        If n.HasElements Then
                            If Not n.Attribute("rvt_id") Is Nothing Then
                                rvt_child_id = n.Attribute("rvt_id").Value
                                If Not rvt_main.getRVT_KeyNode(rvt_child_id) Is Nothing Then
                                    rvt_old_main_db = rvt_main.getRVT_KeyNode(rvt_child_id)
                                    Dim swBoj As SwitchBoardOM = rvt_old_main_db.Tag
                                    If Not swBoj Is Nothing Then
                                        Dim swcount As ULong = swBoj.Switchboards._ModulesCount
                                    End If
                                End If
                            End If
                            For Each n1 As XElement In n.Elements 'take the first element only
                                Rvt_AddPanel(n1, parent, True, 0, 0, FeedThrougLugsParent, 0, Nothing, rvt_child_id)
                                Exit For
                            Next
                        Else

                            ' A source-fed child without children is imported directly, keyed by
                            ' x's rvt_id when present.
                            Rvt_AddPanel(n, parent, True, 0, 0, FeedThrougLugsParent, 0, Nothing, rvt_child_id)
                        End If

                        Return
                    End If
                Next
            End If
        End If


        ' is_split_panel marks a db that is new or mirrored rather than reused in place.
        ' create_new marks one that replaces an existing db under a db parent. copy_from_old,
        ' untethered and small3ph carry layout modes over from the db being replaced.
        is_split_panel = False
        Dim create_new As Boolean = False
        Dim copy_from_old As Boolean = False
        Dim untethered As Boolean = False
        Dim small3ph As Boolean = False

        Dim active_db As db
        Dim rvt_old_icon_origin As gPoint = Nothing
        Dim rvt_old_icon_det As String = Nothing
        Dim rvt_old_main_db_kind As String = Nothing
        Dim rvt_old_main_db_key As String = Nothing

        ' Top-level path: reuse the pending rvt_old_main_db, reuse or mirror the supply's MainDb,
        ' or create a new db.
        If first Then
            ' rvt_old_main_db is consumed only when its key equals the key just resolved, as
            ' primed by the supply branch above.
            If Not rvt_old_main_db Is Nothing AndAlso rvt_old_main_db.Rvt_Key = rvt_id Then

                ' The old db's ExtendedTag is cast to LayoutOM to read its modes, so it must be a
                ' LayoutOM here.
                copy_from_old = CType(rvt_old_main_db.ExtendedTag, LayoutOM).CompactedMode
                untethered = CType(rvt_old_main_db.ExtendedTag, LayoutOM).Untethered
                small3ph = CType(rvt_old_main_db.ExtendedTag, LayoutOM).Small3ph
                ' A switchboard is reused as the same object. Its existing children are removed so
                ' the import can rebuild them.
                If rvt_old_main_db.isSwitchboard Then

                    active_db = rvt_old_main_db
                    RVT_RecordProperties(active_db)

                    If Not active_db.TreeView Is Nothing Then
                        ' Children are collected into a list first, because removing nodes while
                        ' enumerating Nodes would change the collection being walked.
                        Dim nodes_to_remove As New List(Of element)
                        For Each e1 As element In active_db.Nodes
                            nodes_to_remove.Add(e1)
                        Next
                        If nodes_to_remove.Count > 0 Then
                            Dim expOm As LayoutOM = Nothing
                            Dim regrow_state As Guid
                            ' The add/remove handler and regrow are suspended during the bulk
                            ' removal and restored afterwards with the token DisableRegrow
                            ' returned. Without a Tag, removal runs with no suppression.
                            If Not active_db.Tag Is Nothing Then
                                active_db.Tag._disable_circuit_add_remove_handler = True
                                expOm = CType(active_db.Tag, LayoutOM)
                                regrow_state = expOm.DisableRegrow()
                            End If

                            For Each e1 As element In nodes_to_remove
                                e1.Remove()
                            Next

                            If Not expOm Is Nothing Then
                                expOm.EnableRegrow(regrow_state)
                                active_db.Tag._disable_circuit_add_remove_handler = False
                            End If
                        End If
                    End If

                Else
                    ' A non-switchboard old db is not reused. A new db mirrors its settings, and
                    ' the old db's user figures are kept to reapply later.
                    is_split_panel = True
                    active_db = New db
                    active_db._mirror(rvt_old_main_db)

                    rvt_old_user_figures = RVT_UserFiguresOf(rvt_old_main_db)

                End If
            Else
                ' With no pending old db, a supply whose MainDb Description equals the supply's
                ' Rvt_FI_Id supplies that MainDb for reuse (switchboard) or mirroring (other). Any
                ' other case gets a fresh db without an isolating switch.
                Dim add_new As Boolean = True

                If parent.TreeNodeType = TreeNode.EnumTreeNodeType.Supply_Node Then
                    Dim parentSupply As supply = parent

                    If Not parentSupply.MainDb Is Nothing Then
                        If parentSupply.MainDb.Description = parentSupply.Rvt_FI_Id Then
                            add_new = False
                            If parentSupply.MainDb.isSwitchboard Then
                                active_db = parentSupply.MainDb
                                RVT_RecordProperties(active_db)
                            Else 'solve back sitch issue
                                is_split_panel = True
                                active_db = New db
                                active_db._mirror(parentSupply.MainDb)

                                rvt_old_user_figures = RVT_UserFiguresOf(parentSupply.MainDb)
                            End If
                        End If
                    End If
                End If

                If add_new Then
                    is_split_panel = True
                    active_db = New db
                    active_db._use_isolating_switch = False
                End If
            End If
            ' Cleared on every first=True call, so a stale old db cannot be picked up by a later
            ' top-level panel.
            rvt_old_main_db = Nothing
        Else
            ' Nested path: an existing db with the same key, or with the same plan prefix as found
            ' by CheckGetDBWithSameRVTPlanPrefix, decides between replacing, reusing and copying.
            Dim exists_db As db = Nothing

            If (Not rvt_main.getRVT_KeyNode(rvt_id) Is Nothing AndAlso TypeOf (rvt_main.getRVT_KeyNode(rvt_id)) Is db) OrElse
                 CheckGetDBWithSameRVTPlanPrefix(x, first, panel_x, exists_db) Then


                Dim exists_db_1 As db

                ' A key match takes priority; exists_db, filled by the prefix check, is used only
                ' when no node has this key.
                If Not rvt_main.getRVT_KeyNode(rvt_id) Is Nothing Then
                    exists_db_1 = rvt_main.getRVT_KeyNode(rvt_id)
                Else
                    exists_db_1 = exists_db
                End If
                ' This key is remembered so the new db can be mapped to the board it replaces in
                ' RVT_KeysOfReplacedBoards.
                rvt_old_main_db_key = exists_db_1.Rvt_Key

                rvt_old_user_figures = RVT_UserFiguresOf(exists_db_1)
                ' Under a db parent the existing board is always replaced. A full copy is made
                ' when compatible, otherwise a mirrored shell whose devices are prepared from a
                ' copy.
                If TypeOf (parent) Is db Then
                    is_split_panel = True
                    create_new = True

                    rvt_old_main_db_kind = exists_db_1.kind
                    ' A full copy needs the same EOM kind, no busbar section, and an ATS value
                    ' that fits the old board. Old kind "0" as a switchboard expects rvt_ATS "1",
                    ' kind "0" otherwise expects "0", and any other kind expects "". For example,
                    ' a kind "0" non-switchboard with EOM_SWB "0" is copied.
                    If exists_db_1.Rvt_EOM_Kind = rvt_kind AndAlso Not exists_db_1.BusBarTrunkingSection Then
                        If rvt_ATS = (If(exists_db_1.kind = "0" AndAlso exists_db_1.isSwitchboard, "1", If(exists_db_1.kind = "0" AndAlso Not exists_db_1.isSwitchboard, "0", ""))) Then

                            active_db = rvt_main.copy_db(exists_db_1, False, True, False, True, Nothing, False, Nothing, Nothing, Nothing, 0)

                        End If
                    End If
                    ' active_db is still Nothing when the copy conditions failed. The new db then
                    ' mirrors the old one, takes devices from a separate copy unless the old one
                    ' was a busbar section, and drops all busbar and street-light flags before
                    ' SetPanelKind applies x.
                    If active_db Is Nothing Then
                        active_db = New db
                        active_db._mirror(exists_db_1)

                        If Not exists_db_1.BusBarTrunkingSection Then
                            rvt_prepare_devices(active_db, rvt_main.copy_db(exists_db_1, False, False, False, True, Nothing, False, Nothing, Nothing, Nothing, 0))
                        End If
                        active_db.BusBarTrunkingSection = False
                        active_db.BusBarTrunkingSystem = False
                        active_db.StreetLight = False
                        SetPanelKind(x, active_db)

                    End If

                    ' Flagging the parent makes the rest of the import rebuild it instead of
                    ' treating its contents as unchanged.
                    CType(parent, db).RVT_ForceReplace = True


                    ' The replacement keeps the old Key so references keyed on it still resolve,
                    ' and SetName regenerates the name from it.
                    active_db.Key = exists_db_1.Key
                    active_db.SetName()

                    ' Layout modes and the icon origin come from the old board unless it is the
                    ' pending rvt_old_main_db or has no Tag. In that case compacted mode is forced
                    ' on. The origin is cloned so it stays valid after the old board is removed.
                    If Not exists_db_1 Is rvt_old_main_db AndAlso Not exists_db_1.Tag Is Nothing Then
                        copy_from_old = CType(exists_db_1.ExtendedTag, LayoutOM).CompactedMode
                        untethered = CType(exists_db_1.ExtendedTag, LayoutOM).Untethered
                        small3ph = CType(exists_db_1.ExtendedTag, LayoutOM).Small3ph
                        rvt_old_icon_origin = CType(exists_db_1.ExtendedTag, LayoutOM).Origin(False).Clone
                    Else
                        copy_from_old = True

                    End If

                    ' The old symbol's block name is kept, so the symbol can be restored further
                    ' down if the kind is unchanged.
                    If Not exists_db_1.ExtendedTag Is Nothing Then
                        rvt_old_icon_det = CType(exists_db_1.ExtendedTag, CircuitOM).Internal._insert.Block.Name
                    End If
                    ' The old board is detached, and its db parent is flagged for rebuilding too.
                    If Not exists_db_1.Parent Is Nothing Then
                        If TypeOf exists_db_1.Parent Is db Then
                            CType(exists_db_1.Parent, db).RVT_ForceReplace = True
                        End If
                        exists_db_1.Remove()
                    End If
                Else
                    'check new way
                    Dim is_bts_section As Boolean = IsRvtBTSSection(x)

                    ' A changed EOM kind, outside busbar sections, discards the existing board and
                    ' starts a fresh one.
                    If Not is_bts_section AndAlso exists_db_1.Rvt_EOM_Kind <> rvt_kind Then
                        exists_db_1.Remove()
                        is_split_panel = True
                        active_db = New db
                        active_db._use_isolating_switch = False
                        CType(parent, db).RVT_ForceReplace = True
                        SetPanelKind(x, active_db)

                    ElseIf Not is_bts_section AndAlso Not exists_db_1.Parent Is Nothing AndAlso TypeOf (parent) Is db AndAlso TypeOf (exists_db_1.Parent) Is db AndAlso
                       CType(parent, db).Rvt_Way = CType(exists_db_1.Parent, db).Rvt_Way AndAlso
                       exists_db_1.Rvt_Way = rvt_way AndAlso
                       Not CType(exists_db_1.Parent, db).RVT_ForceReplace Then
                        ' Reached when both boards sit under parents with the same Rvt_Way, this
                        ' board's way matches, and its parent is not already being replaced. The
                        ' else branch then reuses the existing board in place with its layout
                        ' modes.
                        If Not TypeOf exists_db_1 Is db Then
                            CType(exists_db_1.Parent, db).RVT_ForceReplace = True
                            exists_db_1.Remove()
                            is_split_panel = True
                            active_db = New db
                            active_db._use_isolating_switch = False
                            SetPanelKind(x, active_db)
                        Else
                            copy_from_old = CType(exists_db_1.ExtendedTag, LayoutOM).CompactedMode
                            untethered = CType(exists_db_1.ExtendedTag, LayoutOM).Untethered
                            small3ph = CType(exists_db_1.ExtendedTag, LayoutOM).Small3ph
                            active_db = exists_db_1
                            RVT_RecordProperties(active_db)
                        End If
                    Else
                        ' In every other case the board is copied with its contents and the
                        ' original is detached, its parent flagged for rebuilding.
                        active_db = rvt_main.copy_db(exists_db_1, False, True, False, False, Nothing, False, Nothing, Nothing, Nothing, 0)
                        copy_from_old = CType(exists_db_1.ExtendedTag, LayoutOM).CompactedMode
                        untethered = CType(exists_db_1.ExtendedTag, LayoutOM).Untethered
                        small3ph = CType(exists_db_1.ExtendedTag, LayoutOM).Small3ph
                        If Not exists_db_1.Parent Is Nothing Then
                            Dim i1 As Integer = exists_db_1.Index
                            CType(exists_db_1.Parent, db).RVT_ForceReplace = True
                            exists_db_1.Remove()
                        End If
                    End If
                End If


            Else
                ' No db matched. A new board is built, and any non-db node still holding this key
                ' is detached so the new board takes its place.
                is_split_panel = True
                active_db = New db
                active_db._use_isolating_switch = False
                CType(parent, db).RVT_ForceReplace = True
                SetPanelKind(x, active_db)

                Dim exists_unlinked_db As db = Nothing
                If Not rvt_main.getRVT_KeyNode(rvt_id) Is Nothing OrElse CheckGetDBWithSameRVTPlanPrefix(x, first, panel_x, exists_unlinked_db) Then
                    Dim existsNode As TreeNode

                    If Not rvt_main.getRVT_KeyNode(rvt_id) Is Nothing Then
                        existsNode = rvt_main.getRVT_KeyNode(rvt_id)
                    Else
                        existsNode = exists_unlinked_db
                    End If

                    If Not existsNode Is Nothing Then
                        If Not existsNode.Parent Is Nothing Then
                            Dim old_parent As TreeNode = existsNode.Parent

                            If TypeOf (existsNode.Parent) Is db Then
                                CType(existsNode.Parent, db).RVT_ForceReplace = True
                            End If
                            existsNode.Remove()
                        End If

                    End If
                End If

            End If

        End If

        ' Only boards found through the nested lookup set rvt_old_main_db_key; the map is written
        ' only when that dictionary has been created.
        If Not String.IsNullOrEmpty(rvt_old_main_db_key) AndAlso Not RVT_KeysOfReplacedBoards Is Nothing Then
            RVT_KeysOfReplacedBoards(active_db) = rvt_old_main_db_key
        End If


        ' These identity fields tie the db to its source element. Adding the key to rvt_found_ids
        ' records it as present in this import.
        active_db.Rvt_Type = element.EnumRevitType.Panel
        active_db.Rvt_Key = rvt_id
        active_db.Rvt_Way = rvt_way
        active_db.Rvt_EOM_Kind = rvt_kind
        active_db.Rvt_Fam = rvt_load
        rvt_found_ids.Add(rvt_id)
        RVT_SetLength(x, active_db)

        Dim is_ats_2nd_db As Boolean = False
        ' The first db with a given FamilyInstanceId is registered in familyInstances. A later
        ' element with the same id is treated as the second side of an ATS and is merged into the
        ' registered db.
        If Not x.Attribute("FamilyInstanceId") Is Nothing Then
            active_db.Rvt_FI_Id = x.Attribute("FamilyInstanceId").Value

            If familyInstances.ContainsKey(active_db.Rvt_FI_Id) Then

                Dim skip_ats_2nd_db As Boolean = False
                ' An element without EOM_ATS whose first child has one becomes the registered db's
                ' second ATS db. With a start slot, a placeholder element is also added to parent
                ' to reserve that slot.
                If x.Attribute("EOM_ATS") Is Nothing OrElse x.Attribute("EOM_ATS").Value.Length = 0 Then
                    If Not x.Nodes(0) Is Nothing AndAlso Not CType(x.Nodes(0), XElement).Attribute("EOM_ATS") Is Nothing AndAlso CType(x.Nodes(0), XElement).Attribute("EOM_ATS").Value.Length > 0 Then
                        CType(familyInstances(active_db.Rvt_FI_Id), db)._temp_rvt_ats_2nd_db = active_db

                        If Not x.Attribute("startSlot") Is Nothing AndAlso x.Attribute("startSlot").Value.Length > 0 Then
                            CType(familyInstances(active_db.Rvt_FI_Id), db)._temp_rvt_ats_2nd_db_start_slot = x.Attribute("startSlot").Value


                            ' The placeholder is a plain element of kind "1000", described "ATS
                            ' SLOT:" plus the key. It is stored on the registered db so the slot
                            ' can be found again.
                            Dim velrotec_ats_slot As New element
                            velrotec_ats_slot.type = active_db.type
                            velrotec_ats_slot._kind = "1000"
                            velrotec_ats_slot._Description = "ATS SLOT:" & rvt_id
                            parent.Nodes.Add(velrotec_ats_slot)

                            CType(familyInstances(active_db.Rvt_FI_Id), db)._temp_rvt_ats_2nd_slot = velrotec_ats_slot

                        End If
                    Else

                        ' When this element has EOM_ATS, a child with the same FamilyInstanceId
                        ' but no EOM_ATS cancels the merge. A matching child that has EOM_ATS
                        ' stops the search.
                        For Each n1 As XElement In x.Elements
                            If Not n1.Attribute("FamilyInstanceId") Is Nothing AndAlso n1.Attribute("FamilyInstanceId").Value = active_db.Rvt_FI_Id Then
                                If Not n1.Attribute("EOM_ATS") Is Nothing AndAlso n1.Attribute("EOM_ATS").Value.Length > 0 Then

                                    Exit For
                                Else
                                    skip_ats_2nd_db = True

                                End If
                            End If
                        Next
                    End If
                End If

                ' On merge, the registered db records this one as its second ATS db (or updates
                ' that db's length if already set), and active_db switches to the registered db. A
                ' registered supply is never merged into.
                If Not skip_ats_2nd_db Then

                    is_ats_2nd_db = True
                    If Not TypeOf (familyInstances(active_db.Rvt_FI_Id)) Is supply Then

                        If CType(familyInstances(active_db.Rvt_FI_Id), db)._temp_rvt_ats_2nd_db Is Nothing Then
                            CType(familyInstances(active_db.Rvt_FI_Id), db)._temp_rvt_ats_2nd_db = active_db

                            If Not x.Attribute("poles") Is Nothing Then
                                ' poles is parsed with CDbl, so it must be numeric. Three or more
                                ' poles make the second db three-phase.
                                If CDbl(x.Attribute("poles").Value) >= 3 Then
                                    CType(active_db, db)._type = 3
                                End If
                                If Not x.Attribute("startSlot") Is Nothing AndAlso x.Attribute("startSlot").Value.Length > 0 Then
                                    active_db._temp_rvt_ats_2nd_db_start_slot = x.Attribute("startSlot").Value

                                    Dim velrotec_ats_slot As New element
                                    velrotec_ats_slot.type = active_db.type
                                    velrotec_ats_slot._kind = "1000"
                                    velrotec_ats_slot._Description = "ATS SLOT:" & rvt_id
                                    parent.Nodes.Add(velrotec_ats_slot)

                                    CType(familyInstances(active_db.Rvt_FI_Id), db)._temp_rvt_ats_2nd_slot = velrotec_ats_slot
                                End If

                            End If
                        Else

                            RVT_SetLength(x, CType(familyInstances(active_db.Rvt_FI_Id), db)._temp_rvt_ats_2nd_db)

                        End If


                        ' From here on, the remaining steps fill the registered db, and the
                        ' per-board setup below is skipped because is_ats_2nd_db is True.
                        active_db = CType(familyInstances(active_db.Rvt_FI_Id), db)
                    End If

                End If

            Else

                ' First sighting of this FamilyInstanceId: register the db so a later element with
                ' the same id can find it.
                familyInstances.Add(active_db.Rvt_FI_Id, active_db)
            End If

        End If


        ' The ATS value is recorded once per db. A second element with the same db keeps the first
        ' value.
        If Not x.Attribute("EOM_ATS") Is Nothing AndAlso x.Attribute("EOM_ATS").Value.Length > 0 Then
            If Not Ats.ContainsKey(active_db) Then

                Ats.Add(active_db, x.Attribute("EOM_ATS").Value)
            End If
        End If


        ' maximumOfways counts processed children and number_of_ph_all counts phases (three per
        ' three-phase child). Both are handed to children as running positions. regrowToken keeps
        ' the DisableRegrow token until children are added.
        Dim maximumOfways As Integer = 0
        Dim number_of_ph_all As Integer = 0
        Dim has_bts_classified As Boolean = False
        Dim regrowToken As Guid
        If Not is_ats_2nd_db Then


            RVT_SetType(x, active_db, Nothing)

            If is_split_panel Then
                ' Any new or mirrored db fed directly by a supply is made a switchboard.
                If TypeOf parent Is supply Then

                    active_db._isSwitchBoard = True

                ElseIf Not active_db.isSwitchboard AndAlso Not active_db.BusBarTrunkingSystem AndAlso Not active_db.BusBarTrunkingSection Then

                    ' Ways of a plain board are counted by cycling phase colours. A three-phase
                    ' child on a three-phase board adds one to each counter. A single-phase child
                    ' adds to the counter for the current colour, which then advances
                    ' Sienna/White, Black, Gray. For example, four single-phase children from
                    ' Sienna give 2, 1 and 1, so two ways.
                    Dim db_initial_color As Color = active_db.Color

                    Dim ways_w As Integer = 0
                    Dim ways_r As Integer = 0
                    Dim ways_y As Integer = 0
                    Dim maxways As Integer = 0

                    ' Normally the circuits are x's grandchildren, and MaxWays is the largest
                    ' value among x's children. For a split sub-panel they are panel_x's children
                    ' and MaxWays comes from x. A MaxWays of 0 becomes 1.
                    Dim xa As New List(Of XElement)
                    If panel_x Is Nothing Then
                        For Each n1 As XElement In x.Elements
                            If Not n1.Attribute("MaxWays") Is Nothing Then
                                maxways = Math.Max(maxways, CInt(n1.Attribute("MaxWays").Value))
                                If maxways = 0 Then
                                    maxways = 1
                                End If
                            End If
                            For Each n2 As XElement In n1.Elements
                                xa.Add(n2)
                            Next
                        Next
                    Else

                        If Not x.Attribute("MaxWays") Is Nothing Then
                            maxways = x.Attribute("MaxWays").Value
                            If maxways = 0 Then
                                maxways = 1
                            End If

                        End If

                        For Each n2 As XElement In panel_x.Elements
                            xa.Add(n2)
                        Next
                    End If
                    For Each n1 As XElement In xa
                        If active_db.type = 3 AndAlso rvt_Is3Ph(n1) Then
                            ways_w += 1

                            ways_r += 1
                            ways_y += 1
                        Else
                            If db_initial_color = Color.Sienna OrElse db_initial_color = Color.White Then
                                ways_w += 1
                                If active_db.type = 3 Then
                                    db_initial_color = Color.Black
                                End If
                            ElseIf db_initial_color = Color.Black Then
                                ways_r += 1
                                If active_db.type = 3 Then
                                    db_initial_color = Color.Gray
                                End If
                            Else
                                ways_y += 1
                                If active_db.type = 3 Then
                                    db_initial_color = Color.Sienna
                                End If
                            End If
                        End If
                    Next

                    ' When MaxWays is at least the circuit count, it overrides the count, divided
                    ' by the board type and rounded up. For example, MaxWays 12 on a three-phase
                    ' board with 10 circuits gives 4 ways.
                    Dim ways_count As Integer = Math.Max(ways_w, Math.Max(ways_r, ways_y))
                    If maxways >= xa.Count Then
                        maxways = Math.Ceiling(maxways / active_db.type)
                        ways_count = maxways

                    End If
                    ' A board with no ways gets one way of spares: one spare in the board colour
                    ' for single-phase, or Sienna, Black and Gray spares otherwise.
                    If ways_count = 0 Then

                        Dim spare_list As New List(Of ElectricalOMCommon.spare)
                        ways_count = 1
                        active_db.ways_value = ways_count
                        If active_db.type = 1 Then
                            Dim ds As New ElectricalOMCommon.spare
                            ds.__color = active_db.Color
                            spare_list.Add(ds)
                        Else
                            Dim ds As New ElectricalOMCommon.spare
                            ds.__color = Color.Sienna
                            spare_list.Add(ds)
                            ds = New ElectricalOMCommon.spare
                            ds.__color = Color.Black
                            spare_list.Add(ds)
                            ds = New ElectricalOMCommon.spare
                            ds.__color = Color.Gray
                            spare_list.Add(ds)
                        End If
                        For Each s1 In spare_list
                            active_db.Nodes.Add(s1)
                            s1.RefreshNote(False)
                            element.SetNodeText(s1, False, Nothing, False)
                        Next
                    Else
                        active_db.ways_value = ways_count
                    End If

                Else
                    active_db._isSwitchBoard = True
                End If
                ' The counter numbers synthetic cable ids "rvt-d-N" across the import. Replacement
                ' boards keep the cable id set by their copy or mirror.
                Rvt_Db_Count += 1
                If Not create_new Then
                    active_db._CableID = "rvt-d-" & Rvt_Db_Count
                End If


            End If

            RVT_SetEquipmentType(x, active_db)
            active_db.RaiseCPDRequired = False
            ' Device ratings are applied unless excluded, either by the board's own rvt_opt or,
            ' when it has none, by the project-wide setting. Wiring below follows the same
            ' pattern.
            If ((Not active_db.rvt_opt Is Nothing AndAlso Not active_db.rvt_opt.ExcDevice) OrElse (active_db.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeRating)) Then

                rvt_setPD(x, active_db)
            End If
            rvt_setBoardRatings(x, active_db, "prof_")

            rvt_setSpaces(x, active_db)

            If (Not active_db.rvt_opt Is Nothing AndAlso Not active_db.rvt_opt.ExcCable) OrElse (active_db.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeWiring) Then
                RVT_SetWire(x, active_db, is_split_panel AndAlso Not create_new)
            End If

            ' Captured before the prefix is rewritten, so a changed description can trigger
            ' GeneralDescription later.
            Dim old_descr As String = active_db.Description

            ' Plan prefix source order: top-level panels use txt, then txt_sys, then load_name
            ' (leaf elements only), then id. A panel with none of these must still carry id.
            If first Then

                If x.HasElements Then
                    If Not x.Attribute("txt") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("txt").Value
                    ElseIf Not x.Attribute("txt_sys") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("txt_sys").Value
                    Else
                        active_db._PlanPrefix = x.Attribute("id").Value
                    End If
                Else
                    If Not x.Attribute("txt") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("txt").Value
                    ElseIf Not x.Attribute("txt_sys") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("txt_sys").Value
                    ElseIf Not x.Attribute("load_name") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("load_name").Value
                    Else
                        active_db._PlanPrefix = x.Attribute("id").Value
                    End If
                End If
                SetPanelSpces(x, active_db)

            ElseIf Not panel_x Is Nothing Then
                ' A split sub-panel takes its name and spaces from its own element, panel_x, not
                ' from the shared split-board element.
                If Not panel_x.Attribute("txt") Is Nothing Then
                    active_db._PlanPrefix = panel_x.Attribute("txt").Value
                ElseIf Not panel_x.Attribute("txt_sys") Is Nothing Then
                    active_db._PlanPrefix = panel_x.Attribute("txt_sys").Value
                Else
                    active_db._PlanPrefix = panel_x.Attribute("id").Value
                End If
                SetPanelSpces(panel_x, active_db)
            ElseIf Not x.FirstNode Is Nothing Then
                ' Other nested panels read their name from the first child node, which is the
                ' element wrapping their circuits, so that node must be an XElement.
                If Not CType(x.FirstNode, XElement).Attribute("txt") Is Nothing Then
                    active_db._PlanPrefix = CType(x.FirstNode, XElement).Attribute("txt").Value
                ElseIf Not CType(x.FirstNode, XElement).Attribute("txt_sys") Is Nothing Then
                    active_db._PlanPrefix = CType(x.FirstNode, XElement).Attribute("txt_sys").Value
                Else
                    active_db._PlanPrefix = CType(x.FirstNode, XElement).Attribute("id").Value
                End If
                SetPanelSpces(CType(x.FirstNode, XElement), active_db)
            Else
                ' With no child nodes, a leaf element prefers txt_sys, then load_name, then txt,
                ' then id. This order differs from the top-level order above.
                If x.HasElements Then
                    If Not x.Attribute("txt") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("txt").Value
                    ElseIf Not x.Attribute("txt_sys") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("txt_sys").Value
                    Else
                        active_db._PlanPrefix = x.Attribute("id").Value
                    End If
                Else
                    If Not x.Attribute("txt_sys") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("txt_sys").Value
                    ElseIf Not x.Attribute("load_name") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("load_name").Value
                    ElseIf Not x.Attribute("txt") Is Nothing Then
                        active_db._PlanPrefix = x.Attribute("txt").Value
                    Else
                        active_db._PlanPrefix = x.Attribute("id").Value
                    End If

                End If
                SetPanelSpces(x, active_db)
            End If

            'set revit fields



            SetEOM_RevitParameters(active_db, x)
            ' Progress display only. Any failure of the wait form is ignored so the import carries
            ' on.
            Try
                If Not Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                End If
                Functions._MainForm.SplashScreenManager1.SetWaitFormDescription("Revit Sync " & active_db._PlanPrefix)
            Catch ex As Exception

            End Try

            ' An explicit rvt_key attribute, then a caller-given key, override the key assigned
            ' earlier. The earlier value has already been added to rvt_found_ids.
            If Not x.Attribute("rvt_key") Is Nothing Then
                active_db.Rvt_Key = x.Attribute("rvt_key").Value
            End If
            If Not rvt_id_main_given Is Nothing Then
                active_db.Rvt_Key = rvt_id_main_given
            End If

            rvt_found_ids.Add(rvt_id)


            ' A busbar section under a busbar system or section is built through the trunking's
            ' extension instead of the normal attach. has_bts_classified then skips the attach,
            ' layout-mode and regrow steps below.
            If IsRvtBTSSection(x) AndAlso TypeOf parent Is db Then
                If CType(parent, db).BusBarTrunkingSystem OrElse CType(parent, db).BusBarTrunkingSection Then
                    has_bts_classified = True

                    Dim build_db = CType(parent, db)
                    ' On a system that already has sections, the new section goes after the last
                    ' one. If the last child is not a section, the user is warned and the method
                    ' ends before anything is attached.
                    If CType(parent, db).BusBarTrunkingSystem AndAlso parent.Nodes.Count > 0 Then
                        build_db = CType(parent, db).getLastSection
                        If Not build_db.BusBarTrunkingSection Then
                            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                                Functions._MainForm.SplashScreenManager1.CloseWaitForm()

                            End If
                            MessageBox.Show("Error in busbar arrangement: " & parent.Text & "!. Please make sure the arrangement is defined correctly in Revit", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If
                    End If

                    ' Plan prefix, key and busbar id are saved because the default section
                    ' settings and the extension may overwrite them. They are restored right
                    ' after.
                    Dim old_PlanPrefix As String = active_db.PlanPrefix.Clone()
                    Dim old_rvt_id As Object = active_db.Rvt_Key.Clone
                    _apply_default_section_settings(active_db)
                    Dim old_busbar_id As String = active_db.BusbarId

                    active_db.RVT_tmp_under_creation = True
                    CType(build_db.ExtendedTag, TrunkingOM)._finalize_extension_alt(Nothing, active_db, False, -1) 'create a new section at the end of trunking

                    active_db.RVT_tmp_under_creation = False


                    active_db._PlanPrefix = old_PlanPrefix
                    active_db.Rvt_Key = old_rvt_id
                    active_db.BusbarId = old_busbar_id

                    active_db.rvt_fix_section_desctiption_from_parent(build_db)
                    active_db.Tag.GeneralDescription()

                    ' Length and equipment type are applied again because creating the section
                    ' through the trunking resets them.
                    RVT_SetLength(x, active_db)
                    RVT_SetEquipmentType(x, active_db)

                    setCableSymbolization(active_db, False, 0, 0, -1)
                    RVT_ElementsForCalc.Add(active_db)

                    RVT_AllNodesAdded.Add(active_db)
                End If
            End If
            ' The db is attached unless it was handled as a busbar section or already sits where
            ' it should. AndAlso binds tighter than OrElse, so top-level panels attach when
            ' ParentForSchedules is Nothing, and nested ones when it differs from parent.
            If Not has_bts_classified AndAlso (first AndAlso active_db.ParentForSchedules Is Nothing OrElse
               Not first AndAlso Not active_db.ParentForSchedules Is parent) Then 'else panel in panel

                If Not active_db.Parent Is Nothing Then
                    active_db.Remove()
                End If

                ' Start/StopPastingTree bracket the attach. Each early exit inside this block
                ' calls RaiseStopPastingTree before leaving.
                rvt_main.TreeView1.RaiseStartPastingTree()

                ' Each placeholder is numbered from next_num, and next_num is advanced by one per
                ' element. Being ByRef, the caller continues the numbering after them.
                If active_db.isSwitchboard AndAlso rvt_main.ProjectData.Revit_EmptyToSpaces Then
                    For i1 As Integer = 0 To number_of_empty - 1
                        Dim ele As New element
                        ele._kind = "1000"
                        ele.Rvt_Type = element.EnumRevitType.Empty
                        ele._PlanPrefix = next_num + i1
                        ele._Description = "empty"
                        rvt_main.InitValvanix_elementLoad(ele)
                        parent.Nodes.Add(ele)
                        RVT_UndoInactive(ele.ExtendedTag)

                        RVT_AllNodesAdded.Add(ele)
                        ele.RefreshNote(False)
                        element.SetNodeText(ele, False, Nothing, False)
                        next_num += 1
                        mapValvanixKind(ele)
                    Next
                End If


                ' The first feed-through db under a parent copies that parent into a "Split
                ' Section", moves the parent's existing children out, and remembers the parent.
                ' Later feed-through siblings reuse it; any other db clears it. The parameter is
                ' ByVal, so the change reaches only the nested calls made from here.
                If is_Feed_Through Then
                    active_db._HideConductor = True
                    If Not FeedThrougLugsParent Is Nothing Then
                        parent = FeedThrougLugsParent


                    Else
                        FeedThrougLugsParent = parent
                        Dim bts_sec As db = rvt_main.copy_db(CType(parent, db), True, False, False, True, Nothing, False, Nothing, Nothing, Nothing, 0)
                        bts_sec._Description = "Split Section"
                        bts_sec.Rvt_Key = CType(parent, db).Rvt_Key & "_split_section_1"
                        rvt_found_ids.Add(bts_sec.Rvt_Key)
                        ' Children are listed before removal for the same enumeration reason as
                        ' above. Afterwards bts_sec is the only child before the feed-through db
                        ' is added next to it.
                        Dim Xs As New List(Of TreeNode)
                        For Each db1 As element In parent.Nodes
                            Xs.Add(db1)
                        Next
                        For Each db1 As element In Xs
                            db1.Remove()
                        Next
                        parent.Nodes.Add(bts_sec)

                        bts_sec.HideConductor = True

                        element.SetNodeText(bts_sec, False, Nothing, False)

                        ' The parent is recorded once so its layout can be refreshed after the
                        ' import.
                        If Not refresh_layout_splitboards.Contains(CType(parent, db)) Then
                            refresh_layout_splitboards.Add(CType(parent, db))
                        End If

                        bts_sec.RefreshNote(False)

                        For Each db_c As element In bts_sec.Nodes
                            element.SetNodeText(db_c, False, Nothing, False)
                            db_c.RefreshNote(False)
                        Next
                        bts_sec.Tag.Regrow()
                    End If
                Else
                    FeedThrougLugsParent = Nothing
                End If


                ' A three-phase board cannot be fed from a DC or transformer-DC db. The import of
                ' this panel stops with a warning.
                If Not parent Is Nothing AndAlso parent.TreeNodeType = TreeNode.EnumTreeNodeType.DB_Node Then
                    If CType(parent, db).DC OrElse CType(parent, db)._TransformerDC Then
                        If active_db.type = 3 Then
                            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                                Functions._MainForm.SplashScreenManager1.CloseWaitForm()

                            End If

                            MessageBox.Show("The 3 Phase equipment: " & active_db.Description & " cannot be connected to the DC system: " & CType(parent, db).Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            rvt_main.TreeView1.RaiseStopPastingTree()
                            Exit Sub
                        End If
                    End If
                End If

                ' A busbar section must be fed from a busbar system or section, otherwise it is
                ' rejected with a warning.
                If active_db.BusBarTrunkingSection Then
                    Dim IsBTS As Boolean = False
                    If TypeOf (parent) Is db Then
                        Dim parent_db = CType(parent, db)
                        IsBTS = parent_db.BusBarTrunkingSystem OrElse parent_db.BusBarTrunkingSection

                    End If
                    If Not IsBTS Then
                        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                            Functions._MainForm.SplashScreenManager1.CloseWaitForm()

                        End If
                        MessageBox.Show("The busbar section: " & active_db.Description & " cannot be connected. Make sure it is supplied by a busbar system or a busbar section", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        rvt_main.TreeView1.RaiseStopPastingTree()
                        Exit Sub
                    End If
                End If
                'check if connected to BTS
                If TypeOf parent Is db Then
                    ' A panel, as opposed to a section, may not hang directly on a busbar system.
                    If CType(parent, db).BusBarTrunkingSystem AndAlso Not CType(parent, db).BusBarTrunkingSection AndAlso Not active_db.BusBarTrunkingSection Then

                        If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                            Functions._MainForm.SplashScreenManager1.CloseWaitForm()

                        End If
                        MessageBox.Show("The panel: " & active_db.Description & " cannot be connected directly to a busbar system. You need to use a busbar section first.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        rvt_main.TreeView1.RaiseStopPastingTree()
                        Exit Sub

                    End If
                    ' Both branches first add spares matching the new board's colour, then attach
                    ' it as the last child.
                    If Not CType(parent, db).isSwitchboard Then
                        CheckAddSpares(parent, active_db.Color)
                        parent.Nodes.Add(active_db)
                    Else
                        CheckAddSpares(parent, active_db.Color)
                        parent.Nodes.Add(active_db)
                    End If
                Else
                    ' Under a non-db parent, such as a supply, at most one db is held. An existing
                    ' first db child is replaced. When the first child is something else, the new
                    ' db is not attached here.
                    If parent.Nodes.Count > 0 Then
                        If parent.Nodes(0).TreeNodeType = TreeNode.EnumTreeNodeType.DB_Node Then
                            parent.Nodes(0).Remove()
                            parent.Nodes.Add(active_db)
                        End If
                    Else
                        parent.Nodes.Add(active_db)
                    End If

                End If

                ' Boards with an ExtendedTag are registered for later calculation and undo
                ' handling.
                If Not active_db.ExtendedTag Is Nothing Then
                    RVT_UndoInactive(active_db.ExtendedTag)
                    RVT_AllNodesAdded.Add(active_db)
                End If

                rvt_main.TreeView1.RaiseStopPastingTree()

            End If

            ' Sub-panels of a split board hide their conductor.
            If Not has_bts_classified AndAlso Not panel_x Is Nothing Then

                active_db.HideConductor = True
            End If

            If Not active_db.ExtendedTag Is Nothing Then

                ' The general description is regenerated only when the prefix steps above changed
                ' the board's description.
                If old_descr <> active_db.Description Then

                    CType(active_db.ExtendedTag, CircuitOM).GeneralDescription(False)

                End If
            End If

            active_db.RaiseCPDRequired = False
            active_db.RefreshNote(False)

            active_db.RaiseCPD()


            ' Incomer handlers run only for options the board uses, and only once it has a Tag.
            ' SPD handler failures are ignored.
            If active_db.useIncomerSC AndAlso Not active_db.Tag Is Nothing Then
                active_db.Tag.Source.IncomerSCHandler()
            End If

            If active_db.useIncomerEarth AndAlso Not active_db.Tag Is Nothing Then
                active_db.Tag.Source.IncomerEarthHandler()
            End If

            If active_db.useIncomerSPD AndAlso Not active_db.Tag Is Nothing Then
                Try
                    active_db.Tag.Source.IncomerSPDHandler()
                Catch ex As Exception

                End Try
            End If

            element.SetNodeText(active_db, False, Nothing, False)


            ' New split boards that are not replacements enter compacted mode only when the
            ' project asks for it. Replaced or reused boards get back the old board's compacted
            ' mode, untether state, small three-phase mode, icon origin and symbol.
            If Not has_bts_classified AndAlso Not active_db.ExtendedTag Is Nothing Then
                'only the first chils is setup here

                If is_split_panel AndAlso Not create_new Then
                    If rvt_main.ProjectData.Revit_CompactedMode Then

                        RVT_UndoInactive(active_db.ExtendedTag)
                        CType(active_db.ExtendedTag, LayoutOM).Small3ph = GlobalData.UseSmall3ph

                        RootContainer._enter_compacted_mode_internal(CType(active_db.ExtendedTag, LayoutOM))
                        CType(active_db.ExtendedTag, CircuitOM).IsManualMode = True
                    End If
                Else

                    RVT_UndoInactive(active_db.ExtendedTag)
                    If copy_from_old Then
                        RootContainer._enter_compacted_mode_internal(CType(active_db.ExtendedTag, LayoutOM)) 'copy from old_deb
                    End If

                    CType(active_db.ExtendedTag, LayoutOM).Untethered = untethered
                    If untethered Then
                        ' Switchboard layouts untether themselves; other layouts are untethered
                        ' through their Group.
                        Dim swomDb As SwitchBoardOM = TryCast(active_db.ExtendedTag, SwitchBoardOM)
                        If Not swomDb Is Nothing Then
                            swomDb._handle_untether_internal()
                        Else
                            active_db.ExtendedTag.Group._do_the_untether(active_db.ExtendedTag)
                        End If
                    End If

                    If small3ph Then
                        Try
                            ' Failures while switching to the small three-phase layout are
                            ' ignored, leaving the board in its previous layout.
                            With CType(active_db.ExtendedTag, LayoutOM)
                                .Small3ph = True
                                CType(.Internal, CustomFeeder).ResetHeightWidth()
                                .SetBreadth(0, True)
                            End With
                        Catch ex As Exception

                        End Try
                    End If

                    ' The old icon position is reapplied, and manual mode is set so automatic
                    ' layout does not move it. DicKeyOrigin keeps the first origin recorded per
                    ' db.
                    If Not rvt_old_icon_origin Is Nothing Then

                        CType(active_db.ExtendedTag, LayoutOM).Origin(False) = rvt_old_icon_origin
                        CType(active_db.ExtendedTag, CircuitOM).IsManualMode = True
                        If Not DicKeyOrigin.ContainsKey(active_db) Then
                            DicKeyOrigin.Add(active_db, rvt_old_icon_origin)
                        End If

                    End If

                    ' The old symbol is restored only when the board kind is unchanged and the
                    ' block names differ.
                    If Not rvt_old_main_db_kind Is Nothing AndAlso rvt_old_main_db_kind = active_db.kind AndAlso Not rvt_old_icon_det Is Nothing AndAlso
                        rvt_old_icon_det <> CType(active_db.ExtendedTag, CircuitOM).Internal._insert.Block.Name Then

                        CType(CType(active_db.ExtendedTag, CircuitOM).Internal, CustomSymbol)._symbol_update(rvt_old_icon_det)
                    End If
                End If

                RVT_GiveUserFigures(active_db, rvt_old_user_figures)

                ' Regrow stays off while children are added. The token is passed back to
                ' EnableRegrow after the child loop, together with one Regrow.
                regrowToken = CType(active_db.ExtendedTag, LayoutOM).DisableRegrow()
                ' Nodes scheduled for removal for this db are removed once, and the entry is
                ' dropped afterwards.
                If Not rvt_remove_sp Is Nothing AndAlso rvt_remove_sp.ContainsKey(active_db) Then
                    For Each n1 As TreeNode In rvt_remove_sp(active_db)
                        n1.Remove()
                    Next
                    rvt_remove_sp.Remove(active_db)
                End If
            End If


            ' For nested panels the circuits are not x's direct children. They come from panel_x
            ' for a split sub-panel, otherwise from x's first child node.
            If Not first Then


                If Not panel_x Is Nothing Then
                    x = panel_x
                Else
                    If Not x.FirstNode Is Nothing Then
                        x = CType(x.FirstNode, XElement)
                    End If


                End If

            End If
        End If


        ' x_temp collects the children in the order they will be imported, including generated
        ' spare and space elements.
        Dim x_temp As New List(Of XElement)
        Dim is_ways_based_on_slots As Boolean = False


        ' set up the slots
        If __RevitWaysBasedOnStots Then
            ' Slot mode is decided at the first child with a startSlot. A positive MaxWays on x
            ' enables it. Otherwise, if x's own startSlot is empty, MaxWays is derived from the
            ' largest positive child startSlot and written back to x, e.g. slots 1, 4 and 7 give
            ' MaxWays 7.
            For Each x1 As XElement In x.Elements
                If Not x1.Attribute("startSlot") Is Nothing Then
                    is_ways_based_on_slots = ((Not x.Attribute("MaxWays") Is Nothing) AndAlso (x.Attribute("MaxWays").Value > 0))
                    If Not is_ways_based_on_slots AndAlso Not x.Attribute("startSlot") Is Nothing AndAlso x.Attribute("startSlot").Value = "" Then

                        Dim maxw As Integer = 0
                        For Each x2 As XElement In x.Elements()
                            Dim start_slot_i As Integer = 0
                            If Not x2.Attribute("startSlot") Is Nothing AndAlso x2.Attribute("startSlot").Value.Length > 0 Then
                                If Integer.TryParse(x2.Attribute("startSlot").Value, start_slot_i) Then
                                    If start_slot_i > 0 AndAlso maxw < start_slot_i Then
                                        maxw = start_slot_i
                                    End If
                                End If
                            End If
                        Next
                        If maxw > 0 Then
                            is_ways_based_on_slots = True
                            x.SetAttributeValue("MaxWays", maxw)

                        End If
                    End If
                    Exit For
                End If
            Next


        End If


        If is_ways_based_on_slots Then
            Dim max_ways As Integer = x.Attribute("MaxWays").Value
            For Each x1 As XElement In x.Elements
                x_temp.Add(x1)
            Next


            ' Ascending by startSlot, with negative, missing or empty slots sorted to the end.
            x_temp.Sort(Function(a, b)
                            Dim start_slot_a As Integer = RvtStartSlotOf(a)
                            Dim start_slot_b As Integer = RvtStartSlotOf(b)
                            If start_slot_a < 0 Then
                                Return 1
                            ElseIf start_slot_b < 0 Then
                                Return -1
                            End If


                            If (start_slot_a > start_slot_b) Then
                                Return 1
                            End If

                            If (start_slot_a < start_slot_b) Then
                                Return -1
                            End If

                            Return 0

                        End Function)
            Dim x_temp_with_ways As New List(Of XElement)

            ' current_w is the next free slot and current_ph is the phase the next filler gets.
            Dim current_w As Integer = 1


            Dim current_ph As String = "L1"
            For Each x1 In x_temp
                Dim start_slot_i As Integer = RvtStartSlotOf(x1)
                ' A missing ph_label converts to Nothing, which VB compares equal to "". With
                ' poles "3" it becomes L1L2L3, with any other poles value L1, and with no poles
                ' attribute it stays Nothing.
                Dim ph_txt As String = x1.Attribute("ph_label")
                If ph_txt = "" AndAlso Not x1.Attribute("poles") Is Nothing AndAlso x1.Attribute("poles").Value = "3" Then
                    ph_txt = "L1L2L3"

                ElseIf ph_txt = "" AndAlso Not x1.Attribute("poles") Is Nothing AndAlso Not x1.Attribute("poles").Value = "3" Then
                    ph_txt = "L1"
                End If

                ' Each slot between the expected one and this child's slot gets a space element
                ' with the rotating phase. For example, current_w 2 and startSlot 5 add spaces for
                ' slots 2, 3 and 4.
                If start_slot_i > current_w Then
                    For i1 As Integer = 0 To start_slot_i - current_w - 1
                        Dim xs1 As New XElement("elementOM",
                                          New XAttribute("startSlot", current_w + i1),
                                            New XAttribute("phase", current_ph),
                                                    New XAttribute("id", ""),
                                                 New XAttribute("isSpare", "false"),
                                                 New XAttribute("isSpace", "true"),
                                                  New XAttribute("rvt_id", "spare"),
                             New XAttribute("EOM_Kind", ""))

                        x_temp_with_ways.Add(xs1)
                        current_ph = getNextPhase(current_ph)
                    Next
                    x_temp_with_ways.Add(x1)
                    current_ph = getNextPhase(ph_txt)
                Else
                    x_temp_with_ways.Add(x1)
                    current_ph = getNextPhase(ph_txt)
                End If

                ' An L1L2L3 child occupies three slots and any other label longer than two
                ' characters occupies two, otherwise one. For example, L1L2L3 at slot 4 moves the
                ' next expected slot to 7.
                current_w = start_slot_i + 1

                If Not ph_txt Is Nothing AndAlso ph_txt = "L1L2L3" Then
                    current_w = start_slot_i + 3
                ElseIf Not ph_txt Is Nothing AndAlso ph_txt.Length > 2 Then
                    current_w = start_slot_i + 2
                End If
            Next
            x_temp = x_temp_with_ways
        Else
            ' Name-based ordering: children whose ids encode a phase go to xa for sorting, unnamed
            ' children to xb for the end, and everything else straight to x_temp in document
            ' order.
            Dim xa As New List(Of OrderX)
            Dim xb As New List(Of XElement)

            For Each x1 As XElement In x.Elements
                ' Each child must carry an id attribute.
                Dim id As String = x1.Attribute("id").Value
                ' The board's plan prefix is stripped from ids containing it. Phase suffixes such
                ' as ".L2" or ".R" are kept as they are. Other ids get the prefix replaced by
                ' "L1L2L3" when they split into more than two comma parts, else "L1", e.g. prefix
                ' "DB1" and id "DB1-5" give "L1-5".
                If Not active_db.PlanPrefix Is Nothing AndAlso
                       active_db.PlanPrefix.Length > 0 AndAlso
                       id.Contains(active_db.PlanPrefix) Then
                    Dim idx As String = id.Replace(active_db.PlanPrefix, "")
                    If idx.Contains(".L1") OrElse idx.Contains(".L2") OrElse idx.Contains(".L3") OrElse idx.Contains(".L1L2L3") Then
                        id = idx
                    ElseIf idx.Contains(".R") OrElse idx.Contains(".Y") OrElse idx.Contains(".W") OrElse idx.Contains(".B") OrElse
                        idx.Contains(".RYB") OrElse idx.Contains(".RWB") Then
                        id = idx
                    Else
                        If id.Contains(",") Then
                            'PRES-1_M1_10149.20,2,20,4
                            Dim wx1 As String() = id.Split(",")
                            If wx1.Length > 2 Then
                                id = id.Replace(active_db.PlanPrefix, "L1L2L3")
                            Else
                                id = id.Replace(active_db.PlanPrefix, "L1")
                            End If
                        Else
                            id = id.Replace(active_db.PlanPrefix, "L1")
                        End If
                    End If
                End If
                ' Ids naming busbars, dbs, boards or panels, or containing none of the capital
                ' letters L, R, Y, W or B, are not sorted by way.
                If Not id.ToLower.Contains("busbar") AndAlso
                    Not id.ToLower.Contains("db") AndAlso
                    Not id.ToLower.Contains("board") AndAlso
                    Not id.ToLower.Contains("panel") AndAlso
                           (id.Contains("L") OrElse id.Contains("R") OrElse id.Contains("Y") OrElse id.Contains("W") OrElse id.Contains("B")) Then
                    xa.Add(New OrderX(x1, xa.Count, id, Nothing))
                Else

                    ' The unnamed marker is matched both raw and XML-escaped.
                    If id = "<unnamed>" OrElse id = "&lt;unnamed&gt;" Then
                        xb.Add(x1)
                    Else
                        x_temp.Add(x1)
                    End If
                End If
            Next

            If xa.Count > 0 Then

                ' A plain board with a positive MaxWays is pre-filled with one space element per
                ' phase, ways_value times type. Sorted items later replace them, e.g. two
                ' three-phase ways give (1,L1), (1,L2), (1,L3), (2,L1), (2,L2), (2,L3).
                ' Single-phase boards use L1 and advance the way each time.
                If Not active_db.isSwitchboard AndAlso Not active_db.BusBarTrunkingSection AndAlso Not active_db.BusBarTrunkingSystem AndAlso Not x.Attribute("MaxWays") Is Nothing AndAlso x.Attribute("MaxWays").Value > 0 Then
                    Dim current_w As Integer = 1
                    Dim current_ph As String = "L1"
                    For i1 = 0 To active_db.ways_value * active_db.type - 1
                        x_temp.Add(New XElement("spare",
                                           New XAttribute("way", current_w),
                                            New XAttribute("phase", current_ph),
                                               New XAttribute("id", ""),
                                               New XAttribute("isSpare", "False"),
                                               New XAttribute("isSpace", "True"),
                                                New XAttribute("rvt_id", "spare"),
                                               New XAttribute("EOM_Kind", "")))

                        If active_db.type = 1 Then
                            current_w += 1
                        Else
                            If current_ph = "L1" Then
                                current_ph = "L2"
                            ElseIf current_ph = "L2" Then
                                current_ph = "L3"
                            ElseIf current_ph = "L3" Then
                                current_ph = "L1"
                                current_w += 1
                            End If
                        End If
                    Next
                End If


                Try

                    ' Any comparer failure is ignored and leaves xa in its insertion order.
                    xa.Sort(New OrderX.CompareOrderX)


                Catch ex As Exception
                End Try

                Dim extra_items As New List(Of OrderX)
                ' On three-phase boards the sorted items are walked while tracking the expected
                ' way and phase. Spares for skipped phases and ways are collected in extra_items,
                ' then merged and sorted again.
                If active_db.type = 3 AndAlso xa.Count > 0 Then
                    Dim current_ph As String = "L1"
                    Dim current_w As Integer = 1
                    Dim xa_count As Integer = xa.Count - 1
                    For i2 = 0 To xa_count
                        'check gap
                        Dim is_in_place As Boolean = False

                        ' An item is in place when its way matches and its phase matches, or when
                        ' a three-phase item sits at L1, which marks the whole way as used.
                        If current_w = xa(i2).WayNumber Then
                            If current_ph = xa(i2).Phase OrElse
                                (current_ph = "L1" AndAlso xa(i2).Phase = "L1L2L3") Then
                                If xa(i2).Phase <> "L1L2L3" Then

                                    is_in_place = True
                                Else
                                    current_ph = "L1L2L3"
                                    is_in_place = True
                                End If


                            End If
                        End If
                        If Not is_in_place Then
                            ' Ways before the item's way get spares for their remaining phases
                            ' through L3. At the item's way, spares fill the phases before it: L1
                            ' to L2 adds L1, L1 to L3 adds L1 and L2, L2 to L3 adds L2. For
                            ' example, at (1,L1) with an item at (2,L2), spares 1L1, 1L2, 1L3 and
                            ' 2L1 are created.
                            For i3 = current_w To xa(i2).WayNumber
                                If i3 < xa(i2).WayNumber Then
                                    'insert old ways
                                    If current_ph = "L1" Then
                                        current_ph = "L1"
                                        Dim xx As New XElement("spare",
                                               New XAttribute("id", ""),
                                                New XAttribute("way", i3),
                                                New XAttribute("phase", current_ph),
                                                   New XAttribute("isSpare", "False"),
                                                   New XAttribute("isSpace", "True"),
                                                    New XAttribute("rvt_id", "spare"),
                                                   New XAttribute("EOM_Kind", ""))
                                        Dim x_added As New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)

                                        current_ph = "L2"
                                        xx = New XElement("spare",
                                               New XAttribute("id", ""),
                                               New XAttribute("way", i3),
                                               New XAttribute("phase", current_ph),
                                                   New XAttribute("isSpare", "False"),
                                                   New XAttribute("isSpace", "True"),
                                                    New XAttribute("rvt_id", "spare"),
                                                   New XAttribute("EOM_Kind", ""))
                                        x_added = New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)

                                        current_ph = "L3"
                                        xx = New XElement("spare",
                                               New XAttribute("id", ""),
                                               New XAttribute("way", i3),
                                               New XAttribute("phase", current_ph),
                                               New XAttribute("isSpare", "False"),
                                               New XAttribute("isSpace", "True"),
                                                New XAttribute("rvt_id", "spare"),
                                               New XAttribute("EOM_Kind", ""))
                                        x_added = New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)

                                        current_ph = "L1"
                                        current_w += 1
                                    ElseIf current_ph = "L2" Then
                                        current_ph = "L2"

                                        Dim xx As New XElement("spare",
                                               New XAttribute("id", ""),
                                               New XAttribute("way", i3),
                                               New XAttribute("phase", current_ph),
                                               New XAttribute("isSpare", "False"),
                                               New XAttribute("isSpace", "True"),
                                                New XAttribute("rvt_id", "spare"),
                                               New XAttribute("EOM_Kind", ""))
                                        Dim x_added As New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)

                                        current_ph = "L3"
                                        xx = New XElement("spare",
                                               New XAttribute("id", ""),
                                               New XAttribute("way", i3),
                                               New XAttribute("phase", current_ph),
                                               New XAttribute("isSpare", "False"),
                                               New XAttribute("isSpace", "True"),
                                                New XAttribute("rvt_id", "spare"),
                                               New XAttribute("EOM_Kind", ""))
                                        x_added = New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)

                                        current_ph = "L1"
                                        current_w += 1
                                    ElseIf current_ph = "L3" Then
                                        current_ph = "L3"

                                        Dim xx As New XElement("spare",
                                               New XAttribute("id", ""),
                                               New XAttribute("way", i3),
                                               New XAttribute("phase", current_ph),
                                               New XAttribute("isSpare", "False"),
                                               New XAttribute("isSpace", "True"),
                                                New XAttribute("rvt_id", "spare"),
                                               New XAttribute("EOM_Kind", ""))
                                        Dim x_added As New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)

                                        current_ph = "L1"
                                        current_w += 1


                                    End If

                                Else
                                    Dim c As String = xa(i2).Phase
                                    If current_ph = "L1" AndAlso c = "L2" Then
                                        Dim xx As New XElement("spare",
                                               New XAttribute("id", ""),
                                                New XAttribute("way", i3),
                                                New XAttribute("phase", current_ph),
                                                   New XAttribute("isSpare", "False"),
                                                   New XAttribute("isSpace", "True"),
                                                    New XAttribute("rvt_id", "spare"),
                                                   New XAttribute("EOM_Kind", ""))
                                        Dim x_added As New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)
                                        current_ph = "L2"
                                    ElseIf current_ph = "L1" AndAlso c = "L3" Then
                                        current_ph = "L1"
                                        Dim xx As New XElement("spare",
                                               New XAttribute("id", ""),
                                                New XAttribute("way", i3),
                                                New XAttribute("phase", current_ph),
                                                   New XAttribute("isSpare", "False"),
                                                   New XAttribute("isSpace", "True"),
                                                    New XAttribute("rvt_id", "spare"),
                                                   New XAttribute("EOM_Kind", ""))
                                        Dim x_added As New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)

                                        current_ph = "L2"
                                        xx = New XElement("spare",
                                               New XAttribute("id", ""),
                                                New XAttribute("way", i3),
                                                New XAttribute("phase", current_ph),
                                                   New XAttribute("isSpare", "False"),
                                                   New XAttribute("isSpace", "True"),
                                                    New XAttribute("rvt_id", "spare"),
                                                   New XAttribute("EOM_Kind", ""))
                                        x_added = New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)

                                        current_ph = "L3"
                                    ElseIf current_ph = "L2" AndAlso c = "L3" Then
                                        current_ph = "L2"
                                        Dim xx As New XElement("spare",
                                               New XAttribute("id", ""),
                                                New XAttribute("way", i3),
                                                New XAttribute("phase", current_ph),
                                                   New XAttribute("isSpare", "False"),
                                                   New XAttribute("isSpace", "True"),
                                                    New XAttribute("rvt_id", "spare"),
                                                   New XAttribute("EOM_Kind", ""))
                                        Dim x_added As New OrderX(xx, i3, current_ph & i3, Nothing)
                                        x_added.Phase = current_ph
                                        x_added.WayNumber = i3
                                        extra_items.Add(x_added)

                                        current_ph = "L3"
                                    Else
                                        ' Any other pairing, such as a three-phase item arriving
                                        ' mid-way, marks the way as fully used so the step below
                                        ' moves to the next way.
                                        current_ph = "L1L2L3"
                                    End If
                                End If
                            Next
                        End If
                        ' After each item the expected phase advances, and L3 or L1L2L3 roll over
                        ' to L1 on the next way.
                        If current_ph = "L1L2L3" Then
                            current_ph = "L1"
                            current_w += 1
                        ElseIf current_ph = "L1" Then
                            current_ph = "L2"
                        ElseIf current_ph = "L2" Then
                            current_ph = "L3"
                        ElseIf current_ph = "L3" Then
                            current_ph = "L1"
                            current_w += 1
                        End If
                    Next
                End If

                If extra_items.Count > 0 Then
                    For Each o1 In extra_items
                        xa.Add(o1)
                    Next
                    Try
                        xa.Sort(New OrderX.CompareOrderX)
                    Catch ex As Exception

                    End Try
                End If

                ' Each ordered item is tagged with its phase in ph_x when absent, then put in
                ' place of the matching placeholder. A three-phase item replaces the placeholder
                ' and the next two; a single-phase one replaces the one with its phase, or any
                ' phase on single-phase boards. Items with no placeholder go to the end.
                For Each o1 In xa

                    If o1.X.Attribute("ph_x") Is Nothing AndAlso Not o1.Phase Is Nothing Then
                        o1.X.Add(New XAttribute("ph_x", o1.Phase))
                    End If


                    Dim insert_i As Integer = -1
                    Dim removed_list As New List(Of XElement)

                    For xi11 As Integer = 0 To x_temp.Count - 1
                        If Not x_temp(xi11).Attribute("way") Is Nothing AndAlso x_temp(xi11).Attribute("way").Value = o1.WayNumber Then
                            If o1.Phase = "L1L2L3" Then
                                insert_i = xi11
                                removed_list.Add(x_temp(xi11))
                                If xi11 + 1 < x_temp.Count Then
                                    removed_list.Add(x_temp(xi11 + 1))
                                End If
                                If xi11 + 2 < x_temp.Count Then
                                    removed_list.Add(x_temp(xi11 + 2))
                                End If
                                Exit For
                            ElseIf active_db.type = 1 OrElse o1.Phase = x_temp(xi11).Attribute("phase").Value Then

                                insert_i = xi11
                                removed_list.Add(x_temp(xi11))
                                Exit For
                            End If
                        End If
                    Next
                    For Each removed_xl As XElement In removed_list
                        x_temp.Remove(removed_xl)
                    Next


                    If insert_i >= 0 Then
                        x_temp.Insert(insert_i, o1.X)
                    Else
                        x_temp.Add(o1.X)
                    End If


                Next
            End If

            ' Unnamed children are always imported last.
            For Each xb1 As XElement In xb
                x_temp.Add(xb1)
            Next
        End If

        active_db.InstallationMethodComply = True

        active_db.mc_tmp_pf = 0

        ' Board-level load data applies only when mc is "true", mc_stage is present and the kind
        ' is below 100. Stage 0 switches the board to predefined-load mode with diversity, any
        ' other stage switches it off.
        If Not x.Attribute("mc") Is Nothing AndAlso x.Attribute("mc").Value.ToLower = "true" AndAlso Not x.Attribute("mc_stage") Is Nothing AndAlso active_db._kind < 100 Then
            If CInt(x.Attribute("mc_stage").Value) = 0 Then
                active_db.useDForPreDefineLoad = 1
            Else
                active_db.useDForPreDefineLoad = 0

            End If

            ' Existing per-phase factors are the defaults. Attribute values replace them, and
            ' either factor outside (0, 1] becomes 1, e.g. an mc_Board_pf of 0 is used as 1.
            Dim pre_db_pf As Double = Math.Max(active_db.DF_L1, Math.Max(active_db.DF_L2, active_db.DF_L3))
            Dim pre_db_pd As Double = Math.Max(active_db.PreDefinePF_L1, Math.Max(active_db.PreDefinePF_L2, active_db.PreDefinePF_L3))


            Dim get_pd As Boolean = False
            Dim get_pf As Boolean = False
            If Not x.Attribute("mc_Board_pf") Is Nothing Then
                pre_db_pd = x.Attribute("mc_Board_pf").Value
                get_pd = True
            End If
            If Not x.Attribute("mc_Board_df") Is Nothing Then
                pre_db_pf = CDbl(x.Attribute("mc_Board_df").Value)
                get_pf = True
            End If
            If pre_db_pd <= 0 OrElse pre_db_pd > 1 Then
                pre_db_pd = 1
            End If

            If pre_db_pf <= 0 OrElse pre_db_pf > 1 Then
                pre_db_pf = 1
            End If

            If get_pd Then
                active_db.mc_tmp_pf = pre_db_pd
                active_db.PreDefinePF_L1 = pre_db_pd
                active_db.PreDefinePF_L2 = pre_db_pd
                active_db.PreDefinePF_L3 = pre_db_pd
            End If

            If get_pf Then
                active_db.DF_L1 = pre_db_pf
                active_db.DF_L2 = pre_db_pf
                active_db.DF_L3 = pre_db_pf
            End If

            ' Values above 1 are read as percentages: 25 and 0.25 both give SpareLoadPercentage
            ' 25.
            If Not x.Attribute("mc_Board_sp") Is Nothing Then
                Dim sp1 As Double = x.Attribute("mc_Board_sp").Value
                If sp1 > 1 Then
                    sp1 = sp1 / 100
                End If
                active_db.SpareLoadPercentage = 100 * sp1
            End If

            ' Per-phase loads in watts are scaled by diversity over power factor and stored in kW,
            ' e.g. W_L1 2000 with df 0.8 and pf 1 gives 1.6. If W_L1 is present, W_L2 and W_L3
            ' must be too.
            If Not x.Attribute("mc_Board_W_L1") Is Nothing Then

                Dim mc_w_l1 As Double = pre_db_pf * x.Attribute("mc_Board_W_L1").Value / pre_db_pd
                Dim mc_w_l2 As Double = pre_db_pf * x.Attribute("mc_Board_W_L2").Value / pre_db_pd
                Dim mc_w_l3 As Double = pre_db_pf * x.Attribute("mc_Board_W_L3").Value / pre_db_pd

                active_db.PreDefineLoad_L1 = mc_w_l1 / 1000
                active_db.PreDefineLoad_L2 = mc_w_l2 / 1000
                active_db.PreDefineLoad_L3 = mc_w_l3 / 1000

            End If

        End If

        Dim number_of_ph As Integer = 0
        ' When this element was merged into a registered ATS db, that db's protection is raised
        ' again for the added side.
        If is_ats_2nd_db Then

            active_db.RaiseCPD()
            active_db.RaiseRCD()

        End If

        ' Each child advances the phase counters by one, or by three for a three-phase child, and
        ' maximumOfways by one after it is imported. Children receive the values as they were
        ' before their own step.
        For Each x1 As XElement In x_temp

            number_of_ph_all += 1
            number_of_ph += 1
            If rvt_Is3Ph(x1) Then
                number_of_ph_all += 2
                number_of_ph += 2
            End If

            ' A child is a panel when isPanel is "true" or its EOM_Kind starts with "0:".
            If (Not x1.Attribute("isPanel") Is Nothing AndAlso x1.Attribute("isPanel").Value.ToLower = "true") OrElse
                      (Not x1.Attribute("EOM_Kind") Is Nothing AndAlso x1.Attribute("EOM_Kind").Value.StartsWith("0:")) Then

                Dim nested_childs As Integer = 0
                Dim panel_txt As String = ""
                ' Nested panels and named children are counted, and their names are joined with
                ' spaces (trailing space included) to name a possible split board.
                For Each x2 As XElement In x1.Elements

                    If Not x2.Attribute("isPanel") Is Nothing AndAlso x2.Attribute("isPanel").Value.ToLower = "true" Then
                        nested_childs += 1
                        panel_txt &= If(Not x2.Attribute("txt") Is Nothing, x2.Attribute("txt").Value, x2.Attribute("id").Value) & " "
                    ElseIf Not x2.Attribute("txt") Is Nothing Then
                        nested_childs += 1
                        panel_txt &= x2.Attribute("txt").Value & " "

                    End If
                Next
                ' More than one nested entry plus an rvt_id makes a split board container. Each
                ' nested panel becomes a sub-panel inside it; otherwise the child is imported as
                ' an ordinary nested panel.
                If nested_childs > 1 AndAlso Not x1.Attribute("rvt_id") Is Nothing Then


                    Dim split_board As New db
                    split_board._ways_value = nested_childs
                    split_board.Rvt_Key = x1.Attribute("rvt_id").Value
                    split_board._PlanPrefix = panel_txt
                    split_board._Description = "Split board"
                    RVT_SetType(x1, split_board, Nothing)
                    rvt_setPD(x1, split_board)
                    RVT_SetLength(x1, split_board)
                    RVT_SetEquipmentType(x1, split_board)
                    active_db.RVT_ForceReplace = True
                    split_board.Rvt_Type = element.EnumRevitType.Panel
                    rvt_found_ids.Add(split_board.Rvt_Key)

                    ' A node already holding the split board's key is mirrored when it is a db and
                    ' then detached, so the new container takes its place.
                    If Not rvt_main.getRVT_KeyNode(split_board.Rvt_Key) Is Nothing Then
                        Dim existsNode As element = rvt_main.getRVT_KeyNode(split_board.Rvt_Key)
                        If TypeOf (existsNode) Is db Then
                            split_board._mirror(existsNode)

                        End If
                        existsNode.Remove()
                    End If

                    rvt_setBoardRatings(x1, split_board, "prof_")
                    ' Before a three-phase split board on a plain board, trailing single-phase
                    ' spares complete the last way so the split board starts on Sienna. After
                    ' Black, one Gray is added; after Sienna, Black and Gray; after Gray, nothing.
                    If split_board.type = 3 Then

                        If Not active_db.isSwitchboard AndAlso Not active_db.BusBarTrunkingSystem AndAlso Not active_db.BusBarTrunkingSection AndAlso active_db.Nodes.Count > 0 Then
                            Dim last_element As element = CType(active_db.Nodes(active_db.Nodes.Count - 1), element)

                            If last_element.type = 1 Then
                                If last_element.Color = Color.Black Then
                                    Dim sp As New ElectricalOMCommon.spare
                                    sp.Color = Color.Gray
                                    active_db.Nodes.Add(sp)
                                ElseIf last_element.Color = Color.Sienna Then
                                    Dim sp As New ElectricalOMCommon.spare
                                    sp.Color = Color.Black
                                    active_db.Nodes.Add(sp)
                                    sp = New ElectricalOMCommon.spare
                                    sp.Color = Color.Gray
                                    active_db.Nodes.Add(sp)
                                End If
                            End If
                        End If
                    End If

                    active_db.Nodes.Add(split_board)
                    Dim split_i As Integer = 1
                    For Each x2 As XElement In x1.Elements
                        If Not x2.Attribute("isPanel") Is Nothing AndAlso x2.Attribute("isPanel").Value.ToLower = "true" Then

                            ' Each nested panel re-enters with the split board's element as x and
                            ' the nested element as panel_x. number_of_ph_all and number_of_ph are
                            ' passed ByRef and may be changed by the nested call.
                            Rvt_AddPanel(x1, split_board, False, maximumOfways, number_of_ph_all, FeedThrougLugsParent, number_of_ph, x2)

                        ElseIf Not x2.Attribute("txt") Is Nothing Then
                            ' A child with only txt becomes a one-way sub-board of spares in the
                            ' split board's type and colour. Its key is the split board's key plus
                            ' "_split_" and a 1-based index, and it goes into compacted, manual
                            ' mode.
                            Dim split_bd As New db
                            split_bd._type = split_board._type
                            split_bd.ways_value = 1

                            If split_bd._type = 1 Then
                                split_bd._color = split_board._color

                                Dim sp As New ElectricalOMCommon.spare
                                sp.Color = split_bd.Color
                                split_bd.Nodes.Add(sp)
                            Else
                                Dim sp As New ElectricalOMCommon.spare
                                sp.Color = Color.Sienna
                                split_bd.Nodes.Add(sp)

                                sp = New ElectricalOMCommon.spare
                                sp.Color = Color.Black
                                split_bd.Nodes.Add(sp)

                                sp = New ElectricalOMCommon.spare
                                sp.Color = Color.Gray
                                split_bd.Nodes.Add(sp)

                            End If

                            split_bd._PlanPrefix = x2.Attribute("txt").Value
                            split_bd._HideConductor = True

                            split_bd.Rvt_Key = split_board.Rvt_Key & "_split_" & split_i
                            split_bd.Rvt_Type = element.EnumRevitType.Panel
                            rvt_found_ids.Add(split_bd.Rvt_Key)
                            If Not rvt_main.getRVT_KeyNode(split_bd.Rvt_Key) Is Nothing Then
                                Dim existsNode As element = rvt_main.getRVT_KeyNode(split_bd.Rvt_Key)
                                If TypeOf (existsNode) Is db Then
                                    split_bd._mirror(existsNode)

                                End If
                                existsNode.Remove()
                            End If
                            split_board.Nodes.Add(split_bd)
                            RVT_UndoInactive(split_bd.ExtendedTag)
                            RootContainer._enter_compacted_mode_internal(CType(split_bd.ExtendedTag, LayoutOM))
                            CType(split_bd.ExtendedTag, CircuitOM).IsManualMode = True
                            split_i += 1
                        End If
                    Next
                Else
                    ' A single nested panel is imported directly under the current board.
                    Rvt_AddPanel(x1, active_db, False, maximumOfways, number_of_ph_all, FeedThrougLugsParent, number_of_ph, Nothing)
                End If

            Else
                ' Every non-panel child is handed to rvt_AddCircuit with the current way and phase
                ' positions.
                rvt_AddCircuit(x1, active_db, maximumOfways, number_of_ph_all, number_of_ph)
            End If

            maximumOfways += 1
        Next


        ' Finalising applies only to plain boards with an ExtendedTag, and any exception here is
        ' ignored. The step runs with regrow disabled and restores it with its own token.
        Try
            Functions._MainForm.SplashScreenManager1.SetWaitFormDescription("Finalising " & active_db._PlanPrefix)
            If Not active_db.isSwitchboard AndAlso
                Not active_db.BusBarTrunkingSystem AndAlso
                   Not active_db.BusBarTrunkingSection AndAlso
                   Not active_db.ExtendedTag Is Nothing Then


                Dim expOm As LayoutOM = CType(active_db.ExtendedTag, LayoutOM)

                Dim regrow_state As Guid = expOm.DisableRegrow()

                ' A board left without children gets one way of spares, matching the empty-board
                ' rule above.
                If active_db.Nodes.Count = 0 Then

                    active_db._ways_value = 1

                    If active_db.type = 1 Then
                        Dim sp1 As New ElectricalOMCommon.spare
                        sp1.__color = active_db.Color
                        sp1.next_way = 1

                        sp1.RefreshNote(False)
                        element.SetNodeText(sp1, False, Nothing, False)

                        active_db.Nodes.Add(sp1)
                    Else
                        Dim sp1 As New ElectricalOMCommon.spare
                        sp1.__color = Color.Sienna
                        sp1.next_way = 1

                        active_db.Nodes.Add(sp1)
                        sp1.RefreshNote(False)
                        element.SetNodeText(sp1, False, Nothing, False)
                        sp1 = New ElectricalOMCommon.spare
                        sp1.__color = Color.Black
                        sp1.next_way = 1

                        sp1.RefreshNote(False)
                        element.SetNodeText(sp1, False, Nothing, False)
                        active_db.Nodes.Add(sp1)
                        sp1 = New ElectricalOMCommon.spare
                        sp1.__color = Color.Gray
                        sp1.next_way = 1

                        sp1.RefreshNote(False)
                        element.SetNodeText(sp1, False, Nothing, False)
                        active_db.Nodes.Add(sp1)
                    End If
                Else
                    ' Otherwise ways_value is widened to the last node's next_way when that is
                    ' larger. The board is then padded with spares up to ways_value times type
                    ' phases, e.g. four three-phase ways with node types summing to 10 get 2
                    ' spares.
                    EOMFunctions.FixDBWaysEnd(active_db, False)
                    EOMFunctions.FixDbColors(active_db, True)


                    Dim max_w As Integer = CType(active_db.Nodes(active_db.Nodes.Count - 1), element).next_way
                    If max_w > active_db.ways_value Then
                        active_db._ways_value = max_w
                    End If
                    If Not active_db.isSwitchboard Then
                        Dim number_of_ways As Integer = 0
                        For Each e1 As element In active_db.Nodes
                            number_of_ways += e1.type
                        Next

                        'add sparres
                        If number_of_ways < (active_db.ways_value * active_db.type) Then
                            ' Padding starts on the colour after the last single-phase node
                            ' (Sienna to Black, Black to Gray), otherwise on Sienna, and then
                            ' cycles Sienna, Black, Gray.
                            Dim current_c As Color = Color.Sienna

                            If active_db.Nodes.Count > 0 Then
                                Dim last_element As element = CType(active_db.Nodes(active_db.Nodes.Count - 1), element)

                                If last_element.type = 1 Then
                                    If last_element.Color = Color.Sienna Then
                                        current_c = Color.Black

                                    ElseIf last_element.Color = Color.Black Then
                                        current_c = Color.Gray
                                    End If
                                End If
                            End If
                            For i1 = 0 To (active_db.ways_value * active_db.type) - number_of_ways - 1
                                Dim sp As New ElectricalOMCommon.spare
                                sp.Color = current_c
                                active_db.Nodes.Add(sp)

                                If current_c = Color.Sienna Then
                                    current_c = Color.Black

                                ElseIf current_c = Color.Black Then
                                    current_c = Color.Gray
                                ElseIf current_c = Color.Gray Then
                                    current_c = Color.Sienna
                                End If

                            Next

                        End If


                    End If

                End If

                expOm.EnableRegrow(regrow_state)
            End If
        Catch ex As Exception

        End Try

        ' The first db registered under a key is kept; later dbs with the same key do not replace
        ' it.
        If Not rvtkeys.ContainsKey(active_db.Rvt_Key) Then
            rvtkeys.Add(active_db.Rvt_Key, active_db)
        End If
        If Not active_db.ExtendedTag Is Nothing Then
            With CType(active_db.ExtendedTag, LayoutOM)
                ' Regrow resumes with the token taken before the children were added. Connections
                ' are then reset from each child circuit's layout index, skipping children not
                ' found.
                If Not has_bts_classified Then
                    .EnableRegrow(regrowToken)
                    .Regrow()
                    For Each x2 As element In active_db.Nodes
                        Dim ex1 = CType(x2.ExtendedTag, CircuitOM)
                        Dim circuitIndex = CType(active_db.ExtendedTag, LayoutOM)._index_of(ex1)
                        If circuitIndex >= 0 Then

                            ._reset_connections_from_index(CUInt(circuitIndex))
                        End If
                    Next


                    ' Top-level split panels leave compacted mode once their children are laid
                    ' out.
                    If is_split_panel Then
                        If first Then
                            RootContainer._leave_compacted_mode_internal(CType(active_db.ExtendedTag, LayoutOM))
                        End If

                    End If
                End If
            End With
        End If
        ' Final ways fix and area details run even when the wait form fails; exceptions are
        ' ignored.
        Try
            If Not Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
            End If
            Functions._MainForm.SplashScreenManager1.SetWaitFormDescription("Finalising " & active_db._PlanPrefix)
            EOMFunctions.FixDBWaysEnd(active_db, False)

            rvt_setDBAreaDetails(active_db)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads startSlot as a number and rounds it with CInt, which rounds halves to even ("2.5"
    ''' gives 2, "3.5" gives 4). A missing or unparsable value returns -1, which the slot sort
    ''' places last.
    ''' </summary>
    Private Function RvtStartSlotOf(e As XElement) As Integer
        Dim slot As Double
        If e.Attribute("startSlot") Is Nothing OrElse Not Double.TryParse(e.Attribute("startSlot").Value, slot) Then
            Return -1
        End If
        Return CInt(slot)
    End Function
End Module
