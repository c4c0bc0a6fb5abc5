' Builds the EOM tree below one distribution board from imported PD entities, and recurses down
' the supply chain. AddEOMDBs reads the parent's ways and finds the PD entity on each one. It
' attaches the matching pre-built element from eoms: under a spare way, under a trunking section,
' or directly under the parent. Busbar runs become chains of trunking sections. Switchboards that
' are already placed and fed again are recorded in multi_sources. The visited lists are shared
' across every recursive call, so each tree node and each PD entity is expanded at most once.
Imports System.Linq
Imports ElectricalOM.PelmeRa
Imports ElectricalOM.PelmeRa.Primitives
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Tree

Partial Module PDimportFunctions

    ''' <summary>
    ''' Recursive entry point. The parent argument is the tree node that receives children, and pd
    ''' is the PD entity it was built from. eoms maps PD Ids to their EOM elements; an entry can be
    ''' Nothing until a section is created for it. Lookups with eoms(id) need the key to exist,
    ''' because the Dictionary indexer throws on a missing key. multi_sources, visited and visitedPD
    ''' accumulate over the whole import.
    ''' </summary>
    Public Sub AddEOMDBs(ByVal parent As db, ByVal eoms As Dictionary(Of String, element), ByVal pd As PDEntity, ByVal pdentities As Dictionary(Of String, PDEntity), ByVal new_main As main, ByRef multi_sources As Dictionary(Of element, List(Of Dictionary(Of element, PDEntity))), ByRef visited As List(Of System.Windows.Forms.TreeNode), ByRef visitedPD As List(Of PDEntity))

        ' Returns early if either the node or the entity was already handled. A DB reachable
        ' through several cables or tap-offs is therefore laid out once, and cycles in the PD
        ' links cannot recurse forever.
        If visited.Contains(parent) OrElse visitedPD.Contains(pd) Then Exit Sub
        visited.Add(parent)
        visitedPD.Add(pd)
        ' With the global compacted-import flag set, the DB is compacted before its layout is read
        ' from Tag.
        If PDImportCompacted Then
            MakeDBCompacted(parent, False)
        End If

        Dim layout As LayoutOM = parent.Tag
        ' Without a layout the sub ends here. The node is still marked visited, so later calls do
        ' not retry it.
        If layout Is Nothing Then Exit Sub
        layout.Small3ph = GlobalData.UseSmall3ph
        Dim state As Object
        ' For switchboards, regrowth is suspended while ways are inserted. The returned token in
        ' state is handed back to EnableRegrow after the loop, under the same condition, so state
        ' is only read when it was assigned.
        If TypeOf (parent) Is db AndAlso parent.isSwitchboard Then
            state = layout.DisableRegrow()
        End If
        SetWaitFormText(pd.EOMDescription)

        ' Each way is a dictionary whose first key is the Id of the PD entity on that way; its
        ' WayInfo.Way gives the way number used to find the spare.
        For Each way As Dictionary(Of String, PDEntity.WayInfo) In pd.GetDBWays(pdentities)
            Dim entity As PDEntity = pdentities(way.Keys(0))
            Dim way_value As Integer = way(way.Keys(0)).Way
            ' Climbs upstream from a busbar through busbars, tap-offs and tee joins, keeping the
            ' highest busbar reached. Example: B3 is fed by a tap-off, which is fed by B2, fed by
            ' B1, fed by a switchboard; entity ends as B1 and the climb stops at the switchboard.
            If entity.EntityType = PDEntity.PDEntiryType.busbar AndAlso entity.Source IsNot Nothing AndAlso entity.Source.Count > 0 Then
                Dim tmp As PDEntity = entity.Source(0)
                While tmp IsNot Nothing AndAlso (tmp.EntityType = PDEntity.PDEntiryType.busbar OrElse tmp.EntityType = PDEntity.PDEntiryType.tapoff OrElse tmp.EntityType = PDEntity.PDEntiryType.bTjoin)
                    If tmp.EntityType = PDEntity.PDEntiryType.busbar Then
                        entity = tmp
                    End If
                    If tmp.Source IsNot Nothing AndAlso tmp.Source.Count > 0 Then
                        tmp = tmp.Source(0)
                    Else
                        Exit While
                    End If
                End While
            End If
            ' A busbar counts as BTS when its first source is a tap-off or tee join that
            ' IsTapoffBTS accepts for this parent. It is a start point when its first destination
            ' is a tap-off or tee join.
            Dim isBtsBusbar As Boolean = entity.Source.Count > 0 AndAlso (entity.Source(0).EntityType = PDEntity.PDEntiryType.tapoff OrElse entity.Source(0).EntityType = PDEntity.PDEntiryType.bTjoin) AndAlso PDEntity.IsTapoffBTS(entity.Source(0), parent)
            Dim isStartPointBusbar As Boolean = entity.DestinationLinks.Count > 0 AndAlso (entity.DestinationLinks(0).EntityType = PDEntity.PDEntiryType.tapoff OrElse entity.DestinationLinks(0).EntityType = PDEntity.PDEntiryType.bTjoin)

            ' Trunking branch: taken for BTS or start-point busbars, and always when pd itself is
            ' a centre or end feeder. Every other way falls to the cable branch below.
            If (entity.EntityType = PDEntity.PDEntiryType.busbar AndAlso (isBtsBusbar OrElse isStartPointBusbar)) OrElse (pd.EntityType = PDEntity.PDEntiryType.bcentrefeeder OrElse pd.EntityType = PDEntity.PDEntiryType.bendfeeder) Then
                Dim busbar As PDEntity = entity
                Dim BusbarDBDown As List(Of PDEntity) = New List(Of PDEntity)
                ' getAllBusbars fills BusbarDBDown starting from the resolved busbar; the list
                ' order is the order in which trunking sections are chained.
                PDEntity.getAllBusbars(busbar, BusbarDBDown)

                Dim container As element = parent
                ' For a BTS busbar, the upstream start point's CPD is turned off. A dummy busbar
                ' is placed first in the list: it shares the first section's XML, takes the
                ' tap-off's destination links, and gets a fresh Id. That Id is registered in eoms
                ' as Nothing so the section loop can fill it.
                If isBtsBusbar AndAlso BusbarDBDown.Count > 0 Then
                    Dim oldStartPoint As element = eoms(busbar.Source(0).Id)
                    If oldStartPoint IsNot Nothing Then oldStartPoint._useCPD = False
                    Dim newdummybusbar As New PDEntity
                    newdummybusbar.Id = getGUID(False)
                    eoms.Add(newdummybusbar.Id, Nothing)
                    newdummybusbar.EntityType = PDEntity.PDEntiryType.busbar
                    newdummybusbar.x = BusbarDBDown(0).x
                    newdummybusbar.IsDummyBusbar = True
                    newdummybusbar.DestinationLinks = busbar.Source(0).DestinationLinks
                    BusbarDBDown.Insert(0, newdummybusbar)
                End If
                Dim parent_bs As db = Nothing
                ' A parent that is already a trunking system is reused. Otherwise a start-point
                ' busbar gets a new trunking switchboard db: three-phase when its Phase element is
                ' "ABC", single-phase for any other value.
                If TypeOf container Is db AndAlso DirectCast(container, db).BusBarTrunkingSystem Then
                    parent_bs = container
                ElseIf isStartPointBusbar Then
                    Dim db As New db
                    db.type = If(busbar.x.Element("Phase").Value = "ABC", 3, 1)
                    db.BusBarTrunkingSystem = True
                    db.isSwitchboard = True
                    db.HideConductor = True
                    db._PlanPrefix = busbar.EOMPrefix
                    ' A synthetic end feeder is spliced between the busbar and its original source
                    ' by replacing busbar.Source(0). Its Id maps to the new db in eoms, so
                    ' upstream lookups through that source now find the trunking system.
                    Dim eom_bendfeeder As New PDEntity
                    eom_bendfeeder.x = busbar.x
                    eom_bendfeeder.Id = getGUID(False)
                    eoms.Add(eom_bendfeeder.Id, db)
                    eom_bendfeeder.EntityType = PDEntity.PDEntiryType.bendfeeder
                    eom_bendfeeder.DestinationLinks = New List(Of PDEntity)
                    eom_bendfeeder.DestinationLinks.Add(busbar)
                    eom_bendfeeder.Source = New List(Of PDEntity)
                    eom_bendfeeder.Source.Add(busbar.Source(0))
                    busbar.Source(0) = eom_bendfeeder
                    container.Nodes.Add(db)
                    container = db
                    parent_bs = db

                End If
                ' Each pass reads previous_trunking_section after _finalize_extension_alt as the
                ' newly extended section. It then becomes the container, so sections chain one
                ' below another in list order.
                Dim previous_trunking_section As element
                For Each eom_busbar In BusbarDBDown
                    ' A busbar hanging off a tee join continues from the element of its tee join's
                    ' source's source, instead of the last section created.
                    If eom_busbar.BusbarEffectiveParentDuetoTeeJoin IsNot Nothing Then
                        container = eoms(eom_busbar.BusbarEffectiveParentDuetoTeeJoin.Source(0).Source(0).Id)
                    End If
                    Dim trunking As TrunkingOM = container.Tag
                    trunking._finalize_extension_alt(Nothing, previous_trunking_section, False, -1)
                    Try
                        ' Plan prefix is the busbar prefix, a dash, and the first destination's
                        ' prefix; for example "BB1" and "DB4" give "BB1-DB4". Any exception leaves
                        ' the section's existing prefix in place.
                        If eom_busbar.DestinationLinks IsNot Nothing AndAlso eom_busbar.DestinationLinks.Count > 0 Then
                            previous_trunking_section._PlanPrefix = busbar.EOMPrefix & "-" & eom_busbar.DestinationLinks(0).EOMPrefix
                        End If
                    Catch ex As Exception

                    End Try
                    SetWaitFormText("Creating " & container.Description & " : " & vbNewLine & previous_trunking_section.Description)
                    PDEntity.SetBusbarDetails(eom_busbar, previous_trunking_section)
                    ' Rebinding the busbar Id to its section lets the destination pass below find
                    ' the section through eoms(SectionBusbar.Id).
                    eoms(eom_busbar.Id) = previous_trunking_section
                    container = previous_trunking_section
                Next
                ' Section labels are refreshed once, after the whole chain exists.
                If parent_bs IsNot Nothing AndAlso TypeOf DirectCast(parent_bs, TreeNode).Tag Is BusBarTrunkingSystemOM Then
                    DirectCast(DirectCast(parent_bs, TreeNode).Tag, BusBarTrunkingSystemOM)._label_downstream_sections()
                End If
                ' Second pass over the sections attaches what each one feeds. A cable's target
                ' element is added under the section if it has no parent yet. Other destinations,
                ' such as tap-offs, are searched one level deeper with the same rules.
                For Each SectionBusbar In BusbarDBDown
                    If SectionBusbar.DestinationLinks IsNot Nothing Then
                        For Each destination In SectionBusbar.DestinationLinks
                            If destination.EntityType = PDEntity.PDEntiryType.cable AndAlso destination.DestinationLinks.Count > 0 Then
                                ' parent2 and eom_destination hold the same lookup; parent2
                                ' decides the recursion after the node work is done.
                                Dim parent2 As element = eoms(destination.DestinationLinks(0).Id)
                                Dim eom_destination = eoms(destination.DestinationLinks(0).Id)
                                If eom_destination IsNot Nothing Then
                                    SetWaitFormText(eom_destination.Description)
                                    ' A target that already has a parent is not moved. If it is a
                                    ' switchboard with a SwitchBoardOM tag, this section is
                                    ' recorded as an additional source instead.
                                    If eom_destination.Parent IsNot Nothing Then
                                        If eom_destination.TreeNodeType = TreeNode.EnumTreeNodeType.SwitchBoard Then
                                            Dim switchboard As db = eom_destination
                                            If switchboard.isSwitchboard AndAlso TypeOf (switchboard.Tag) Is SwitchBoardOM AndAlso eoms(SectionBusbar.Id).Tag IsNot Nothing Then
                                                ' Each multi_sources entry is a one-item dictionary
                                                ' pairing the feeding element with the cable entity,
                                                ' so one switchboard can collect several feeds.
                                                If Not multi_sources.ContainsKey(eom_destination) Then multi_sources.Add(eom_destination, New List(Of Dictionary(Of element, PDEntity)))
                                                Dim multi_sources_cable As New Dictionary(Of element, PDEntity)
                                                Dim eom_section As db = eoms(SectionBusbar.Id)
                                                multi_sources_cable.Add(eom_section, destination)
                                                multi_sources(eom_destination).Add(multi_sources_cable)
                                            End If
                                        End If
                                    Else
                                        eoms(SectionBusbar.Id).Nodes.Add(eom_destination)
                                    End If
                                    eom_destination.RefreshNote(False)
                                    element.SetNodeText(eom_destination, False, Nothing, False)
                                End If
                                ' Recursion runs even when the target was only recorded as a
                                ' second feed. The visited check at the top stops it from being
                                ' laid out twice.
                                If parent2 IsNot Nothing AndAlso destination.DestinationLinks(0).IsDB Then
                                    AddEOMDBs(parent2, eoms, destination.DestinationLinks(0), pdentities, new_main, multi_sources, visited, visitedPD)
                                End If
                            Else
                                For Each dest1 In destination.DestinationLinks
                                    If dest1.EntityType = PDEntity.PDEntiryType.cable AndAlso dest1.DestinationLinks.Count > 0 Then
                                        Dim parent2 As element = eoms(dest1.DestinationLinks(0).Id)
                                        Dim eom_destination = eoms(dest1.DestinationLinks(0).Id)
                                        If eom_destination IsNot Nothing Then
                                            SetWaitFormText(eom_destination.Description)
                                            If eom_destination.Parent IsNot Nothing Then
                                                If eom_destination.TreeNodeType = TreeNode.EnumTreeNodeType.SwitchBoard Then
                                                    Dim switchboard As db = eom_destination
                                                    If switchboard.isSwitchboard AndAlso TypeOf (switchboard.Tag) Is SwitchBoardOM AndAlso eoms(SectionBusbar.Id).Tag IsNot Nothing Then
                                                        If Not multi_sources.ContainsKey(eom_destination) Then multi_sources.Add(eom_destination, New List(Of Dictionary(Of element, PDEntity)))
                                                        Dim multi_sources_cable As New Dictionary(Of element, PDEntity)
                                                        Dim eom_section As db = eoms(SectionBusbar.Id)
                                                        multi_sources_cable.Add(eom_section, dest1)
                                                        multi_sources(eom_destination).Add(multi_sources_cable)
                                                    End If
                                                End If
                                            Else
                                                eoms(SectionBusbar.Id).Nodes.Add(eom_destination)
                                            End If
                                            eom_destination.RefreshNote(False)
                                            element.SetNodeText(eom_destination, False, Nothing, False)
                                        End If
                                        If parent2 IsNot Nothing AndAlso dest1.DestinationLinks(0).IsDB Then
                                            AddEOMDBs(parent2, eoms, dest1.DestinationLinks(0), pdentities, new_main, multi_sources, visited, visitedPD)
                                        End If

                                    ElseIf dest1.EntityType = PDEntity.PDEntiryType.swb OrElse dest1.EntityType = PDEntity.PDEntiryType.ats Then
                                        ' Switchboards and ATS units tapped directly from a
                                        ' section are placed under it with the conductor hidden,
                                        ' then expanded.
                                        Dim newpanel As db = eoms(dest1.Id)
                                        newpanel._HideConductor = True
                                        DirectCast(eoms(SectionBusbar.Id), db).Nodes.Add(newpanel)
                                        AddEOMDBs(newpanel, eoms, dest1, pdentities, new_main, multi_sources, visited, visitedPD)
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
            ElseIf entity.DestinationLinks.Count > 0 AndAlso (entity.EntityType = PDEntity.PDEntiryType.cable OrElse entity.IsMotorStarterWithCable OrElse (entity.EntityType = PDEntity.PDEntiryType.busbar AndAlso entity.Source.Count > 0 AndAlso (entity.Source(0).EntityType = PDEntity.PDEntiryType.swb OrElse entity.Source(0).EntityType = PDEntity.PDEntiryType.ats OrElse entity.Source(0).EntityType = PDEntity.PDEntiryType.tapoff))) Then
                ' Cable branch: taken for a cable, a motor starter with its own cable, or a busbar
                ' fed from a switchboard, ATS or tap-off. eom is the element of the first
                ' destination, falling back to the entity's own element for a motor starter with
                ' cable.
                Dim eom As element = Nothing
                If eoms.ContainsKey(entity.DestinationLinks(0).Id) Then
                    eom = eoms(entity.DestinationLinks(0).Id)
                End If
                If eom Is Nothing AndAlso entity.IsMotorStarterWithCable Then
                    eom = eoms(entity.Id)
                End If
                If eom IsNot Nothing Then
                    ' A pending motor-starter fix moves CPD, PD SC Id, device settings and RCD
                    ' from the held element onto eom. The held element's flags are cleared so
                    ' protection is shown once. The field is then cleared so the transfer runs a
                    ' single time.
                    If eom._tmp_fix_eom_motor_starter_pd_im IsNot Nothing Then
                        With eom
                            Dim im As element = eom._tmp_fix_eom_motor_starter_pd_im
                            ._useCPD = im._useCPD
                            ._PDSCId = im._PDSCId
                            im._useCPD = False
                            If im.DeviceSettings IsNot Nothing Then
                                ._DeviceSettings = ElectricalOMCommon.DeviceIn.CopySettings(im.DeviceInSC, im.DeviceSettings, True)
                            End If
                            If im._use_rcd Then
                                ._use_rcd = im._use_rcd
                                ._RCDId = im._RCDId
                            End If
                            im._use_rcd = False
                        End With
                        eom._tmp_fix_eom_motor_starter_pd_im = Nothing
                    End If
                    ' A switchboard already placed elsewhere whose PD entity has a second source
                    ' (cable or busbar) is recorded as multi-sourced. The feeder is the upstream
                    ' switchboard mapped from entity.Source(0), or parent when there is none.
                    If eom.Parent IsNot Nothing AndAlso eom.TreeNodeType = TreeNode.EnumTreeNodeType.SwitchBoard Then
                        Dim swb As ElectricalOMCommon.db = eom
                        If swb.isSwitchboard AndAlso entity.DestinationLinks(0).Source IsNot Nothing AndAlso entity.DestinationLinks(0).Source.Count > 1 Then
                            If entity.DestinationLinks(0).Source(1).EntityType = PDEntity.PDEntiryType.cable OrElse entity.DestinationLinks(0).Source(1).EntityType = PDEntity.PDEntiryType.busbar Then
                                If Not multi_sources.ContainsKey(eom) Then multi_sources.Add(eom, New List(Of Dictionary(Of element, PDEntity)))
                                Dim multi_sources_cable As New Dictionary(Of element, PDEntity)
                                Dim parent_ As db = parent
                                If entity.Source.Count > 0 AndAlso eoms.ContainsKey(entity.Source(0).Id) AndAlso eoms(entity.Source(0).Id).TreeNodeType = TreeNode.EnumTreeNodeType.SwitchBoard Then
                                    parent_ = eoms(entity.Source(0).Id)
                                End If
                                multi_sources_cable.Add(parent_, entity)
                                multi_sources(eom).Add(multi_sources_cable)
                            End If
                        End If
                    End If

                    ' Only an element with no parent yet is configured and placed. Cables get
                    ' cable code, symbolization and protective device; busbars get busbar details
                    ' in place of the cable code.
                    If eom IsNot Nothing AndAlso eom.Parent Is Nothing Then
                        SetWaitFormText(parent.Description & " : " & vbNewLine & eom.Description)
                        If entity.IsCable Then
                            PDEntity.setEOMCableCode(entity, eom)
                            setCableSymbolization(eom, False, 0, 0, eom.it)
                            PDEntity.SetProtectiveDeviceDetails(entity, eom, False, 0, False)
                        ElseIf entity.EntityType = PDEntity.PDEntiryType.busbar Then
                            PDEntity.SetBusbarDetails(entity, eom)
                            setCableSymbolization(eom, False, 0, 0, eom.it)
                            PDEntity.SetProtectiveDeviceDetails(entity, eom, False, 0, False)

                        End If

                        ' Plain DBs (not switchboards) place the element on the spare that carries
                        ' the matching way number.
                        If TypeOf (parent) Is db AndAlso
                            Not parent._isSwitchBoard Then

                            Dim parentdb As db = parent

                            ' First visit to a multi-section CU, while it is still empty: one
                            ' split section per _sections element is created. Each gets NoOfWays
                            ' spares numbered 1 to NoOfWays and the parent's colour; for example
                            ' NoOfWays 6 gives spares 1 to 6.
                            If pd.EntityType = PDEntity.PDEntiryType.cu AndAlso parent.Nodes.Count = 0 AndAlso pd.CUSections > 1 Then
                                For Each section In pd.x.Element("_sections").Elements
                                    Dim newdbsection As New db
                                    newdbsection.UseLimited = True
                                    newdbsection.VoltDropSetting = 1
                                    newdbsection.PremisesSettings.PremisesType = PremisesSettings.EnumPremisesType.Other
                                    newdbsection._isSplitDB = True
                                    newdbsection._HideConductor = True
                                    newdbsection._use_isolating_switch = False
                                    newdbsection._useCPD = False
                                    newdbsection._useIncomerEarth = True
                                    newdbsection.__color = parentdb.Color
                                    newdbsection._ways_value = section.Element("NoOfWays").Value
                                    For k As Integer = 0 To newdbsection._ways_value - 1
                                        Dim newdbspare As New spare
                                        newdbspare.__color = parentdb.Color
                                        newdbspare.next_way = k + 1
                                        newdbsection.Nodes.Add(newdbspare)
                                    Next
                                    parentdb.Nodes.Add(newdbsection)
                                    newdbsection.RefreshNote(False)
                                    element.SetNodeText(newdbsection, False, Nothing, False)
                                Next
                            End If
                            ' A CU way is translated to a section index and a way inside that
                            ' section. One is added to match the 1-based next_way of the spares
                            ' created above.
                            If pd.EntityType = PDEntity.PDEntiryType.cu AndAlso pd.CUSections > 1 Then
                                parentdb = parentdb.Nodes(pd.getSectionWayFromWay(way_value))
                                way_value = pd.GetEOMExtensionWayFromCUWay(way_value) + 1
                            End If

                            Dim entity_phase As PDEntity.PDPhase = entity.Phase
                            ' A spare matches when its next_way equals the way and its colour fits
                            ' the phase: Sienna for NA or L1, Black for L2, Gray for L3. NA
                            ' removes three consecutive nodes, for example indices 9, 10 and 11,
                            ' and inserts eom at 9.
                            For Each sp As element In parentdb.Nodes
                                If TypeOf sp Is spare AndAlso way_value = sp.next_way Then
                                    Dim nodeindex = parentdb.Nodes.IndexOf(sp)
                                    Dim found As Boolean = False
                                    If entity_phase = PDEntity.PDPhase.NA AndAlso sp.Color = Color.Sienna Then
                                        found = True
                                        parentdb.Nodes.RemoveAt(nodeindex)
                                        parentdb.Nodes.RemoveAt(nodeindex)
                                        parentdb.Nodes.RemoveAt(nodeindex)
                                        parentdb.Nodes.Insert(nodeindex, eom)

                                    ElseIf entity_phase = PDEntity.PDPhase.L1 AndAlso sp.Color = Color.Sienna Then
                                        found = True
                                        parentdb.Nodes.RemoveAt(nodeindex)
                                        parentdb.Nodes.Insert(nodeindex, eom)

                                    ElseIf entity_phase = PDEntity.PDPhase.L2 AndAlso sp.Color = Color.Black Then
                                        found = True
                                        parentdb.Nodes.RemoveAt(nodeindex)
                                        parentdb.Nodes.Insert(nodeindex, eom)

                                    ElseIf entity_phase = PDEntity.PDPhase.L3 AndAlso sp.Color = Color.Gray Then
                                        found = True
                                        parentdb.Nodes.RemoveAt(nodeindex)
                                        parentdb.Nodes.Insert(nodeindex, eom)
                                    End If
                                    ' After the collection is changed, control leaves the For Each
                                    ' at once through GoTo. The enumerator is never advanced over
                                    ' the modified node list.
                                    If found Then
                                        eom.next_way = way_value
                                        eom.RefreshNote(False)
                                        element.SetNodeText(eom, False, Nothing, False)
                                        ' A street-light DB that has an entry in LC_Lamp gets that
                                        ' lamp node as its child once placed.
                                        If eom.TreeNodeType = TreeNode.EnumTreeNodeType.SwitchBoard AndAlso DirectCast(eom, db).StreetLight AndAlso LC_Lamp.ContainsKey(eom) Then
                                            eom.Nodes.Add(LC_Lamp(eom))
                                            LC_Lamp(eom).RefreshNote(False)
                                            element.SetNodeText(LC_Lamp(eom), False, Nothing, False)
                                        End If
                                        GoTo nextway
                                    End If
                                End If
                            Next
                        Else
                            ' Under a switchboard or non-db parent, a cable into a tap-off or tee
                            ' join that feeds a panel or motor starter places that panel directly
                            ' under parent. The panel takes its incomer SC settings from eom's
                            ' CPD.
                            Dim dest_destination As PDEntity = entity.DestinationLinks(0)
                            If dest_destination.EntityType = PDEntity.PDEntiryType.tapoff OrElse dest_destination.EntityType = PDEntity.PDEntiryType.bTjoin Then
                                If dest_destination.DestinationLinks.Count > 0 Then
                                    If dest_destination.DestinationLinks(0).IsPanel OrElse dest_destination.DestinationLinks(0).EntityType = PDEntity.PDEntiryType.motor_starter Then
                                        Dim pd_sc As PDEntity
                                        ' pd_sc stays Nothing when the tap-off has no source, so
                                        ' the busbar details step is skipped.
                                        If dest_destination.Source.Count > 0 Then
                                            pd_sc = dest_destination.Source(0)
                                        End If

                                        dest_destination = dest_destination.DestinationLinks(0)
                                        Dim newpanel As db = eoms(dest_destination.Id)

                                        ' A panel with no element in eoms is skipped and the next
                                        ' way is processed.
                                        If newpanel Is Nothing Then GoTo nextway
                                        newpanel._useIncomerSC = eom._useCPD
                                        newpanel._PDSCIncomerId = eom._PDSCId
                                        If pd_sc IsNot Nothing AndAlso pd_sc.EntityType = PDEntity.PDEntiryType.busbar Then
                                            PDEntity.SetBusbarDetails(pd_sc, newpanel)
                                            setCableSymbolization(newpanel, False, 0, 0, newpanel.it)
                                        End If
                                        parent.Nodes.Add(newpanel)
                                        newpanel.RefreshNote(False)
                                        element.SetNodeText(newpanel, False, Nothing, False)
                                        GoTo nextway
                                    End If
                                End If
                            End If
                            ' An unplaced element goes under the first child when the parent is a
                            ' trunking system whose first node is a trunking section, and is
                            ' expanded if it is a db. Under a trunking system without such a
                            ' section, nothing is attached.
                            If eom.Parent Is Nothing Then
                                If parent.BusBarTrunkingSystem AndAlso parent.Nodes.Count > 0 AndAlso TypeOf parent.Nodes(0) Is db AndAlso DirectCast(parent.Nodes(0), db).BusBarTrunkingSection Then
                                    DirectCast(parent.Nodes(0), db).Nodes.Add(eom)
                                    eom.RefreshNote(False)
                                    element.SetNodeText(eom, False, Nothing, False)

                                    If TypeOf eom Is db Then
                                        AddEOMDBs(eom, eoms, entity.DestinationLinks(0), pdentities, new_main, multi_sources, visited, visitedPD)
                                    End If

                                Else
                                    If Not parent.BusBarTrunkingSystem Then
                                        ' Under a motor-starter parent, the element's own CPD is
                                        ' switched off before it is added.
                                        If parent.IsMotorStarter Then
                                            If eom.useCPD Then eom.useCPD = False
                                        End If
                                        parent.Nodes.Add(eom)

                                        eom.RefreshNote(False)
                                        element.SetNodeText(eom, False, Nothing, False)
                                        If eom.TreeNodeType = TreeNode.EnumTreeNodeType.SwitchBoard AndAlso DirectCast(eom, db).StreetLight AndAlso LC_Lamp.ContainsKey(eom) Then
                                            eom.Nodes.Add(LC_Lamp(eom))
                                            LC_Lamp(eom).RefreshNote(False)
                                            element.SetNodeText(LC_Lamp(eom), False, Nothing, False)
                                        End If

                                    End If
                                End If

                            ElseIf eom.Tag IsNot Nothing AndAlso TypeOf (eom.Tag) Is SwitchBoardOM Then
                                ' An element already placed as a SwitchBoardOM whose PD entity has
                                ' a second cable or busbar source is recorded in multi_sources,
                                ' using the same feeder choice as above.
                                If entity.DestinationLinks(0).Source IsNot Nothing AndAlso entity.DestinationLinks(0).Source.Count > 1 Then
                                    If entity.DestinationLinks(0).Source(1).EntityType = PDEntity.PDEntiryType.cable OrElse entity.DestinationLinks(0).Source(1).EntityType = PDEntity.PDEntiryType.busbar Then
                                        If Not multi_sources.ContainsKey(eom) Then multi_sources.Add(eom, New List(Of Dictionary(Of element, PDEntity)))
                                        Dim multi_sources_cable As New Dictionary(Of element, PDEntity)
                                        Dim parent_ As db = parent
                                        If entity.Source.Count > 0 AndAlso eoms.ContainsKey(entity.Source(0).Id) AndAlso eoms(entity.Source(0).Id).TreeNodeType = TreeNode.EnumTreeNodeType.SwitchBoard Then
                                            parent_ = eoms(entity.Source(0).Id)
                                        End If
                                        multi_sources_cable.Add(parent_, entity)
                                        multi_sources(eom).Add(multi_sources_cable)
                                    End If
                                End If
                            End If
' Target of every GoTo nextway; ends the current way and continues with the next.
nextway:
                        End If
                    End If
                End If
            End If

        Next
        ' Regrowth is restored and run once for all inserted ways. Connections are then reset from
        ' each child circuit's layout index.
        If TypeOf (parent) Is db AndAlso parent.isSwitchboard Then
            layout.EnableRegrow(state)
            layout.Regrow()
            For Each node As element In parent.Nodes
                Dim circuit As CircuitOM = node.ExtendedTag
                Dim index As Integer = layout._index_of(circuit)
                layout._reset_connections_from_index(index)
            Next
        End If
        If TypeOf parent Is db Then
            Dim _db As db = parent
            ' With page import on, a non-split db whose kind is below 100 and whose parent is also
            ' a db is paged into its parent's layout.
            If PDImportPages AndAlso TypeOf (parent.Parent) Is db AndAlso
                Not _db.isSplitDB AndAlso _db.kind < 100 Then
                Try
                    SetWaitFormText("Paging " & _db.Description)
                Catch ex As Exception

                End Try
                ' p and p1 are typed Object, so Page and _recreate_db_labels are bound late, at
                ' run time, on the two layout tags.
                Dim p As Object = parent.Tag
                Dim p1 As Object = parent.Parent.Tag
                p1.Page(p)
                p._recreate_db_labels()
            End If
        End If

        ' For entities other than BTS, destinations reached without a way entry are expanded too.
        ' A tap-off or tee join into a panel or motor starter is followed through to that panel.
        If Not pd.IsBts Then
            For Each nextpdway In pd.DestinationLinks
                If nextpdway.DestinationLinks.Count > 0 Then
                    Dim dest_destination As PDEntity = nextpdway.DestinationLinks(0)
                    If dest_destination.EntityType = PDEntity.PDEntiryType.tapoff OrElse dest_destination.EntityType = PDEntity.PDEntiryType.bTjoin Then
                        If dest_destination.DestinationLinks.Count > 0 AndAlso (dest_destination.DestinationLinks(0).IsPanel Or dest_destination.DestinationLinks(0).EntityType = PDEntity.PDEntiryType.motor_starter) Then
                            dest_destination = dest_destination.DestinationLinks(0)
                        End If
                    End If

                    Dim eom As element = Nothing
                    If eoms.ContainsKey(dest_destination.Id) Then
                        eom = eoms(dest_destination.Id)
                    End If
                    ' A motor starter that excludes its cable has no element of its own, so its
                    ' source is used. If that source is a db, HideConductor is set False and then
                    ' True, so it ends True. Protective device details are then applied and the
                    ' CPD is raised.
                    If eom Is Nothing AndAlso dest_destination.MotorStarterExcludeCable Then
                        dest_destination = dest_destination.Source(0)
                        eom = eoms(dest_destination.Id)
                        If TypeOf eom Is db Then
                            Dim swb As db = eom
                            swb.HideConductor = False
                            swb.HideConductor = True
                            PDEntity.SetProtectiveDeviceDetails(dest_destination, eom, False, 0, False)
                            eom.RaiseCPD()
                        End If
                    End If
                    ' DBs already expanded through their ways return immediately from the visited
                    ' check.
                    If eom IsNot Nothing AndAlso dest_destination.IsDB Then
                        AddEOMDBs(eom, eoms, dest_destination, pdentities, new_main, multi_sources, visited, visitedPD)
                    End If

                End If
            Next
        End If
    End Sub

End Module
