' Imports a packaged power-distribution design archive into a new project window. The archive is
' unpacked to a private temp folder and its XML document is loaded. The entities in that document
' become PDEntity objects, which are then linked by id into parent and child graphs. After the
' user confirms the options and protective-device mappings, the code builds EOM elements,
' supplies, boards and switching arrangements, with the active source handled first. It then runs
' the calculations, layout, paging and diversity, and finishes by clearing the shared PD state
' through ClearPDData. The module-level collections (SOURCEs, EOMElements, LC_Lamp,
' UserDefDiversDbs), the PD* counters and the global import flags are shared with the PD helper
' routines, so they must be reset here before any helper runs.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports PelmeRa
Imports PelmeRa.Primitives

Partial Module PDimportFunctions

#Region "Variables and open method"
    ''' <summary>
    ''' Runs the whole import in one pass: unzip, parse, define entities, link them, ask for
    ''' options, create elements, build supplies and boards, then calculate and lay out. On every
    ''' early exit (bad archive, cancelled dialog, no source, refused mapping) the wait form is
    ''' closed, the cursor is restored and ClearPDData is called, so no half-built PD state survives
    ''' into the next import.
    ''' </summary>
    Sub ImportPD(ByVal file As String)
        ' Does nothing if the main form already reports a pending error.
        If _MainForm.CheckNewMainError Then Exit Sub
        ' Default phase voltage for this import run. Every source processed later overwrites it
        ' with its own "_secondaryV1Nominal" value, so after the run it holds the value from the
        ' last source converted.
        PDActiveSourceVoltsPhase = 230.0
        ' The three *_PDid_to_EOMid maps and the other locals below live only for this call.
        ' SOURCEs, LC_Lamp, EOMElements and UserDefDiversDbs are module-level and are re-created
        ' here because helper routines such as DefinePDEntity and PDCreateElement read and fill
        ' them.
        Dim SOURCEs_PDid_to_EOMid As New Dictionary(Of String, XElement) 'Key: Entity id, Value: XElement
        Dim SwitchBoards_PDid_to_EOMid As New Dictionary(Of String, XElement) 'Key: Entity id, Value: XElement
        Dim ModularBoards_PDid_to_EOMid As New Dictionary(Of String, XElement) 'Key: Entity id, Value: XElement
        SOURCEs = New Dictionary(Of String, XElement) 'Key: Entity id, Value: XElement
        LC_Lamp = New Dictionary(Of db, element)
        EOMElements = New Dictionary(Of String, element)
        Dim ModuleBoarses As New Dictionary(Of String, XElement) 'list of all MODULARBOARDs and their corresponding PRIMARYINTERNALBOARD tags
        UserDefDiversDbs = New List(Of db)
        Dim DBs_PDid_EOMid As New Dictionary(Of String, db)
        Dim PDid_EOMid_prefix As New Dictionary(Of String, String)
        Dim PD_init_child_childrens As New Dictionary(Of String, List(Of String))
        Dim PD_init_child_parents As New Dictionary(Of String, List(Of String))
        ' Xel_to_PDEntities is the central index: entity Id string to PDEntity. The two
        ' PD_init_child_* maps hold raw child and parent id lists per entity until the link step
        ' turns them into object references.
        Dim PDid_to_db As New Dictionary(Of db, Dictionary(Of element, String))
        Dim Xel_to_PDEntities As New Dictionary(Of String, PDEntity)
        Dim PDEntitiesProccessedByEOM As New List(Of String)
#End Region

#Region "Unzip file"
        ' Closes any wait form still showing before a new one is opened, so only one wait form is
        ' visible during the import.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
            _MainForm.SplashScreenManager1.CloseWaitForm()
        End If
        _MainForm.SplashScreenManager1.ShowWaitForm()
        SetWaitFormText(SObs.UnObfuscateString("nieoPtomgsdr rpI"))
        Dim XDOC As XDocument
        ' A fresh GUID-named subfolder under the temp directory keeps this import's extracted
        ' files apart from any other run.
        Dim tempUnzippedFolder As String = ElectricalOMCommon.Functions.TempDirectory() & getGUID() & "\"
        If Not System.IO.Directory.Exists(tempUnzippedFolder) Then
            System.IO.Directory.CreateDirectory(tempUnzippedFolder)
        End If
        Try
            ' Extracts each entry whose resolved path stays inside the temp folder; other entries
            ' are skipped (see IsZipEntryInsideFolder). Extraction runs inside the Try, so a
            ' corrupt or non-zip file drops into the fallback Catch below.
            Using zipFile As New Ionic.Zip.ZipFile(file)
            For Each entry As Ionic.Zip.ZipEntry In zipFile.Entries
                If IsZipEntryInsideFolder(tempUnzippedFolder, entry.FileName) Then
                    entry.Extract(tempUnzippedFolder)
                End If
            Next
            End Using
            XDOC = XDocument.Load(tempUnzippedFolder & _
                                                SObs.UnObfuscateString("lxteuo gsDrm.nmcDnieoP"), LoadOptions.PreserveWhitespace)
            ' Namespace declarations are removed and every element name is reduced to its local
            ' name. This lets later lookups such as Element("Entities") or Element("Id") match by
            ' plain name no matter which namespaces the document declared.
            XDOC.Descendants.Attributes _
                                                .Where(Function(xx) xx.IsNamespaceDeclaration).Remove()
            For Each item In XDOC.Descendants
                item.Name = item.Name.LocalName
            Next
        Catch ex As Exception
            ' Fallback when the first extraction or load fails: frame.Class1.frame is given the
            ' temp folder and the file, then the same document is loaded and normalised exactly as
            ' above. If this second attempt also throws, the user sees "[0]. Error in selected
            ' file" and the import ends with the PD state cleared.
            Try
                frame.Class1.frame(tempUnzippedFolder, file, SObs.UnObfuscateString("nESVn&a4YfMmN6&zlAiogeto3JPutUZ4KWqUFgy6fD*Nt6G3A0#W2HP#QTgs$mc$2YQpPUkyOQHcMPOc@Ufkv9L9dT7Jts6ueKY"),
                             SObs.UnObfuscateString("lxrdem.eaH"))
                XDOC = XDocument.Load(tempUnzippedFolder & SObs.UnObfuscateString("lxteuo gsDrm.nmcDnieoP"), LoadOptions.PreserveWhitespace)
                XDOC.Descendants.Attributes _
                                                    .Where(Function(xx) xx.IsNamespaceDeclaration).Remove()
                For Each item In XDOC.Descendants
                    item.Name = item.Name.LocalName
                Next
            Catch ex2 As Exception
                _MainForm.SplashScreenManager1.CloseWaitForm()
                MessageBox.Show("[0]. Error in selected file", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                _MainForm.Cursor = Cursors.Default
                ClearPDData()
                Exit Sub
            End Try
        End Try
#End Region

#Region "Entity definition"
        SetWaitFormText("Reading Entities")
        ' These counters are zeroed here and later shown in the summary text of the options
        ' dialog. They must be reset before DefinePDEntity runs over the entities, or counts from
        ' an earlier import would carry over.
        PDCables = 0
        PDSwtchBoards = 0
        PDDBs = 0
        PDCUs = 0
        PDTapOffs = 0
        PDBTSSections = 0
        PDBTSCentreFeedes = 0
        PDBTSEndFeedes = 0
        PDBTSTeeFeedes = 0
        PDSources = 0
        PDUPSs = 0
        PDATSs = 0
        PDJBs = 0
        PDLCs = 0
        PDLoads = 0
        PDSPDs = 0
        PDMotors = 0
        PDLightingColumns = 0
        PDLights = 0
        PDPFCs = 0
        InTxs = 0
        ' Maps each user-defined diversity item's Description to three factors. All three default
        ' to 1, so an item with no entry for the selected premises key keeps factor 1. The map is
        ' applied to boards in UserDefDiversDbs after the first calculation pass.
        Dim DesignAllowances As New Dictionary(Of String, Double())
        Dim RegulatoryA As String = ""
        ' BaseDocumentSettings is optional. Without it RegulatoryA stays empty, the global
        ' design-allowance fields keep their earlier values and DesignAllowances stays empty.
        If (XDOC.Root.Element("BaseDocumentSettings") IsNot Nothing) Then
            Dim RegulatoryAuthoritySettingsXel As XElement = XDOC.Root.Element("BaseDocumentSettings").Element("RegulatoryAuthoritySettings")
            If RegulatoryAuthoritySettingsXel IsNot Nothing Then
                If RegulatoryAuthoritySettingsXel.Element("RegulatoryAuthority") IsNot Nothing Then
                    RegulatoryA = RegulatoryAuthoritySettingsXel.Element("RegulatoryAuthority").Value.Trim()
                End If
            End If
            ' The whole settings read sits in one Try whose Catch does nothing. If any element in
            ' the chain is missing, reading stops there and the values already assigned (for
            ' example PDDesignAllowGlobal) are kept.
            Try
                ' The design allowance is enabled only when the element text is exactly "true", a
                ' case-sensitive comparison.
                PDDesignAllowGlobal = (XDOC.Root.Element("BaseDocumentSettings").Element("CableLengthAllowanceSettings").Element("HasDesignAllowance").Value = "true")
                PDDesignAllowGlobal_type = XDOC.Root.Element("BaseDocumentSettings").Element("CableLengthAllowanceSettings").Element("DesignAllowanceType").Value
                PDDesignAllowGlobal_value = CDbl(XDOC.Root.Element("BaseDocumentSettings").Element("CableLengthAllowanceSettings").Element("DesignAllowance").Value)
                Dim globalGroupdiversity As String = XDOC.Root.Element("BaseDocumentSettings").Element("DiversitySettings").Element("Premises").Value
                Dim selectedDiversity As String = XDOC.Root.Element("BaseDocumentSettings").Element("DiversitySettings").Element("SelectedDiversity").Value
                For Each Item In XDOC.Root.Element("BaseDocumentSettings").Element("DiversitySettings").Element("UserDefinedTable").Element("Items").Elements()
                    Dim Description As String = Item.Element("Description").Value
                    Dim IRR(2) As Double
                    IRR(0) = 1
                    IRR(1) = 1
                    IRR(2) = 1
                    ' Scans the item's Diversity pairs for the one whose Key matches the
                    ' document's Premises setting. Its Value children are copied in order into
                    ' IRR(0), IRR(1), IRR(2), and the scan stops at the first match. Example:
                    ' Premises "Offices" with a pair Key "Offices" holding 0.9, 0.8, 0.7 gives IRR
                    ' = {0.9, 0.8, 0.7}.
                    For Each dd In Item.Elements("Diversity").Elements()
                        If dd.Element("Key").Value = globalGroupdiversity Then
                            Dim i As Integer = 0
                            For Each dv In dd.Element("Value").Elements()
                                Dim D As String = dv
                                IRR(i) = D
                                i += 1
                            Next
                            Exit For
                        End If
                    Next
                    ' Add throws on a repeated Description. That exception is caught by the
                    ' surrounding Try, so every item after the duplicate is ignored.
                    DesignAllowances.Add(Description, IRR)
                Next
            Catch ex As Exception
                'do nothing
            End Try
        End If
        Dim _Entities As New List(Of XElement)
        Dim switchboards As New List(Of XElement)
        Dim modularboards As New List(Of XElement)
        ' Partitions the entity list. Logo entries and entries without an Id are skipped. For a
        ' ModularBoard, its PrimaryInternalBoard child is detached and treated as the entity,
        ' while the modular board itself is set aside for removal. Every other entry is taken as
        ' it is.
        For Each Item In XDOC.Root.Element("Entities").Elements
            If Item.Element("EntityType").Value = "Logo" Then
            ElseIf Item.Element("Id") Is Nothing Then
            Else
                If Item.Element("EntityType").Element("EntityTypeEnum").Value = "ModularBoard" Then 'special case for modular board
                    switchboards.Add(Item)
                    Dim internalprim As XElement = Item.Element("PrimaryInternalBoard")
                    internalprim.Remove()
                    modularboards.Add(internalprim)
                    _Entities.Add(internalprim)
                Else
                    _Entities.Add(Item)
                End If
            End If
        Next
        ' Modular boards are removed only after the loop, so the lazily enumerated Elements
        ' sequence is not changed while it is being walked.
        For Each Item In switchboards
            Item.Remove()
        Next
        ' Each detached primary internal board is re-attached directly under Entities, in place of
        ' its removed modular board, so later lookups through the document see it as an ordinary
        ' entity.
        For Each Item In modularboards
            XDOC.Root.Element("Entities").Add(Item)
        Next
        ' DefinePDEntity turns each XML entity into a PDEntity keyed by id in Xel_to_PDEntities.
        ' It also records the raw child and parent id lists that the next region resolves.
        For Each Xel In _Entities
            DefinePDEntity(Xel, Xel_to_PDEntities, PD_init_child_childrens, PD_init_child_parents)
        Next
#End Region

#Region "Link Entities"
        SetWaitFormText("Setting up Connections")
        ' Turns the recorded child and parent ids into object references (DestinationLinks and
        ' Source). Ids that have no PDEntity, such as skipped logos, are silently dropped, so a
        ' link list can be shorter than the raw id list.
        For Each key In Xel_to_PDEntities.Keys
            Dim PDEntity2 As PDEntity = Xel_to_PDEntities.Item(key)
            If PD_init_child_childrens.ContainsKey(key) Then
                For Each item In PD_init_child_childrens.Item(key)
                    If Xel_to_PDEntities.ContainsKey(item) Then
                        PDEntity2.DestinationLinks.Add(Xel_to_PDEntities.Item(item))
                    End If
                Next
            End If
            If PD_init_child_parents.ContainsKey(key) Then
                For Each item In PD_init_child_parents.Item(key)
                    If Xel_to_PDEntities.ContainsKey(item) Then
                        PDEntity2.Source.Add(Xel_to_PDEntities.Item(item))
                    End If
                Next
            End If
        Next
#End Region

        _MainForm.SplashScreenManager1.CloseWaitForm()
        ' The options dialog shows the counts gathered during entity definition. If the user does
        ' not answer OK, nothing is built and execution jumps to the final ClearPDData.
        Dim frm As New PDImportOptions
        Dim txt As String = ""
        txt = "Sources: " & PDSources & vbNewLine _
                & "UPS: " & PDUPSs & vbNewLine _
                & "InLine Transformers: " & InTxs & vbNewLine _
                & "ATS: " & PDATSs & vbNewLine _
                & "Junction boxes: " & PDJBs & vbNewLine _
                & "Lighting Columns: " & PDLCs & vbNewLine _
                & "Cables: " & PDCables & vbNewLine _
                & "Switchboards: " & PDSwtchBoards & vbNewLine _
                & "Distibution Boards: " & PDDBs & vbNewLine _
                & "Consumer Units: " & PDCUs & vbNewLine _
                & "Loads: " & PDLoads & vbNewLine _
                & "Motors: " & PDMotors & vbNewLine _
                & "Busbar End Feeders: " & PDBTSEndFeedes & vbNewLine _
                & "Busbar Centre Feeders: " & PDBTSCentreFeedes & vbNewLine _
                & "Busbar Tee Feeders: " & PDBTSTeeFeedes & vbNewLine _
                & "Tap-offs: " & PDTapOffs & vbNewLine _
                & "Busbars: " & PDBTSSections & vbNewLine _
                & "Power Factor Corrections: " & PDPFCs & vbNewLine _
                & "SPDs: " & PDSPDs
        frm.txt.Text = txt
        frm.TopMost = True
        If (frm.ShowDialog(_MainForm) = DialogResult.OK) Then
            PDImportPages = frm.CheckBoxPages.Checked
            PDImportCompacted = frm.CheckBoxCompacted.Checked
            ' Resets the auto-size state with the dialog's choices. After the import,
            ' PDAutoSizeAfterImport, PDAutoSizeReport and PDAutoSizeReset(Nothing) complete this
            ' cycle.
            PDImportAutoSize.PDAutoSizeReset(frm)
            Dim new_main As New main
            new_main.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
            new_main.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
            _MainForm.ShowNewForm(new_main, EventArgs.Empty)
            _MainForm.SplashScreenManager1.ShowWaitForm()
            SetWaitFormText("Preparing Entities Conversion")
            ' Registers new ProjectData for the new window and stamps it with the licence serial
            ' and power values before any elements are created.
            ElectricalOMCommon.Functions._GlobalData.AddProjectData(New ElectricalOMCommon.ProjectData(ElectricalOMCommon.Functions._GlobalData), new_main)
            new_main.ProjectData.SaveSerialNumber = LicenseManager.SerialNumber(True)
            new_main.ProjectData.SaveLicensePower = CStr(ElectricalOMCommon.Functions.stateVars.Item("Power"))
            new_main.isChanged = 0
            new_main.isSave = ""
            new_main.ToolStripMenuItemCalcsUseCurrentLimiting.Checked = True
            new_main.ProjectData.Main_UseCurrentLimiting = True
            ' AFDDs are treated as the default only for the regulatory authority values UKAmd2,
            ' UKAmd3 or UKAmd4, compared case-insensitively. For any other value, including an
            ' empty one, "AFDDs not required" is ticked.
            Dim useAFDDsAsDefault As Boolean = RegulatoryA.Equals("UKAmd2", System.StringComparison.OrdinalIgnoreCase) OrElse
    RegulatoryA.Equals("UKAmd3", System.StringComparison.OrdinalIgnoreCase) OrElse
    RegulatoryA.Equals("UKAmd4", System.StringComparison.OrdinalIgnoreCase)
            new_main.AFDDsNotRequiredToolStripMenuItem.Checked = Not useAFDDsAsDefault

            ' Layout and redraw are suspended for the whole build. The returned Guids must be
            ' handed back to EnableLayout and EnableRedraw later. The layout Guid is released and
            ' taken again around each progress run, and the final EnableLayout and EnableRedraw
            ' near the end restore drawing.
            Dim old_redraw_GUID1 As Guid = new_main.__schematics_control._ptr_root.DisableLayout
            Dim old_redraw_GUID As Guid = new_main.__schematics_control._ptr_root.DisableRedraw

#Region "Create Boards And Elements"
            ' mapping_famelies is shared state on PDEntity and is cleared before PDCreateElement
            ' runs. Each key names a protective-device family that needs a user mapping. Each
            ' value is a list of object arrays: element, use-incomer flag, magnitude, rating text
            ' and bypassed flag, as the mapping loop below reads them.
            PDEntity.mapping_famelies = New Dictionary(Of String, System.Collections.ArrayList)
            For Each key In Xel_to_PDEntities.Keys 'populate varible PDid_EOMid_prefix in this for loop so that that is populated before the for each that has the command -> new_main.setActiveSupplyInternal(treenode, True) because there setActiveSupplyInternal(treenode, True) the prefix of the EOM element is used to setup in three phase text. 
                'if not populated the variable PDid_EOMid_prefix with prefixes, in three phase text will appear like "Board -1 1"
                If Xel_to_PDEntities.Item(key).EntityType = PDEntity.PDEntiryType.db Or Xel_to_PDEntities.Item(key).EntityType = PDEntity.PDEntiryType.cu Then
                    Xel_to_PDEntities.Item(key).CreateDestinationMaps()
                End If
                ' Elements that PDCreateElement returns as Nothing are not added, so EOMElements
                ' can lack ids that Xel_to_PDEntities has. Any later EOMElements(id) lookup for
                ' such an id throws.
                Dim created_el As element = PDCreateElement(Xel_to_PDEntities.Item(key), SwitchBoards_PDid_to_EOMid, DBs_PDid_EOMid, PDid_EOMid_prefix)
                If created_el IsNot Nothing Then
                    EOMElements.Add(key, created_el)
                End If
            Next
            ' Resolves deferred motor-starter links. An element holding the key of its protection
            ' element writes itself into that element's _tmp_fix_eom_motor_starter_pd_im, then
            ' clears its own key so the link is made exactly once. Keys with no matching element
            ' are left as they are.
            For Each eom_el In EOMElements.Values
                If eom_el IsNot Nothing AndAlso eom_el._tmp_fix_protection_motor_starter_pd_imp IsNot Nothing AndAlso EOMElements.ContainsKey(eom_el._tmp_fix_protection_motor_starter_pd_imp) Then
                    EOMElements.Item(eom_el._tmp_fix_protection_motor_starter_pd_imp)._tmp_fix_eom_motor_starter_pd_im = eom_el
                    eom_el._tmp_fix_protection_motor_starter_pd_imp = Nothing
                End If
            Next
            'varibles used as spare supplies
            Dim s1 As supply = Nothing
            Dim s2 As supply = Nothing
            ' Filled only by a bypassed device in the mapping loop: the device id and its rating
            ' as a Double. The main transformer supply later uses them to set up HV relay
            ' protection. If several bypassed devices exist, the last one mapped wins.
            Dim spare_dev_id_name_bypas As String
            Dim spare_dev_settings_bypas As Double
            Dim mappings_items As New List(Of element)
            Dim used_items As New List(Of element)
            Dim main_source As PDEntity = Nothing
            Dim other_sources As New List(Of PDEntity)

            ' Classifies the sources by the IsActive text, compared case-insensitively. If several
            ' are active, the last one enumerated becomes main_source.
            For Each item In SOURCEs.Keys 'assumes one active source
                If (SOURCEs.Item(item).Element("IsActive").Value.ToLower = "true") Then
                    main_source = Xel_to_PDEntities.Item(item)
                Else
                    other_sources.Add(Xel_to_PDEntities.Item(item))
                End If
            Next
            ' With no active source, the first inactive source becomes main and stays at the front
            ' of other_sources. With no source at all, the import is abandoned. Otherwise the main
            ' source is inserted at index 0, so the main loop always handles it before the others.
            If (main_source Is Nothing AndAlso other_sources.Count > 0) Then
                main_source = other_sources(0)
            ElseIf main_source Is Nothing Then
                MessageBox.Show("No active source found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                _MainForm.SplashScreenManager1.CloseWaitForm()
                new_main.Close()
                _MainForm.Cursor = Cursors.Default
                ClearPDData()
                Exit Sub
            Else
                other_sources.Insert(0, main_source)
            End If
            Dim PDidEOMidPrefix As New Dictionary(Of String, String)
            ' Finds the board that each source feeds, and therefore its prefix, by following the
            ' first destination link only. Source to DB gives that DB; source to busbar to DB
            ' gives the busbar's first destination; source to anything else to DB gives that
            ' thing's first destination. Sources matching none of these have no entry and are
            ' skipped by the main loop.
            For Each item In other_sources
                If (item.DestinationLinks.Count > 0) Then
                    Dim mm As PDEntity = item.DestinationLinks(0)
                    If mm.EntityType = PDEntity.PDEntiryType.busbar Then
                        If mm.DestinationLinks.Count > 0 AndAlso mm.DestinationLinks(0).IsDB Then
                            PDidEOMidPrefix.Add(item.Id, mm.DestinationLinks(0).Id)
                        End If
                    ElseIf (mm.IsDB) Then
                        PDidEOMidPrefix.Add(item.Id, mm.Id)
                    ElseIf (mm.DestinationLinks.Count > 0 AndAlso mm.DestinationLinks(0).IsDB) Then
                        PDidEOMidPrefix.Add(item.Id, mm.DestinationLinks(0).Id)
                    End If
                End If
                If (PDidEOMidPrefix.ContainsKey(item.Id)) Then
                    ' Copies the source's protective-device details onto the EOM element of its
                    ' fed board. This requires that board's id to be in EOMElements, or the lookup
                    ' throws.
                    PDEntity.SetProtectiveDeviceDetails(item, EOMElements(PDidEOMidPrefix(item.Id)))
                End If
            Next


            Dim PDEOMCPDMapingObj As New PDEOMCPDMaping
            Dim mapping_confirm_result As Boolean = True
            ' The mapping dialog appears only when PDCreateElement recorded at least one device
            ' family. When it appears, cancelling it makes mapping_confirm_result False, which
            ' ends the import below. With no families the result stays True.
            If (PDEntity.mapping_famelies.Keys.Count > 0) Then
                If _MainForm.SplashScreenManager1.IsSplashFormVisible = True Then
                    _MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                PDEOMCPDMapingObj.TopMost = True
                PDEOMCPDMapingObj.to_map = PDEntity.mapping_famelies.Keys.ToList
                mapping_confirm_result = False
                If (PDEOMCPDMapingObj.ShowDialog(new_main) = DialogResult.OK) Then
                    mapping_confirm_result = True
                    For Each key As String In PDEntity.mapping_famelies.Keys
                        If (PDEOMCPDMapingObj.mappings.ContainsKey(key)) Then
                            ' Each mapping value is split on "_", and its first three parts plus
                            ' the element's rating text are passed to getDeviceId. A Nothing
                            ' result leaves the element unmapped and not even queued in
                            ' mappings_items.
                            Dim selected = PDEOMCPDMapingObj.mappings.Item(key).Split("_")
                            For Each slc In PDEntity.mapping_famelies.Item(key)
                                Dim my_el As element = slc(0)
                                Dim use_incomer As Boolean = slc(1)
                                Dim dev_magn As Double = slc(2)
                                Dim dev_I0 As String = slc(3)
                                Dim bypassed As Boolean = slc(4)
                                Dim setting_id = InitVariables.prodectiveDeviceSelector.getDeviceId(selected(0), selected(1), selected(2), dev_I0)
                                If (setting_id IsNot Nothing) Then
                                    ' A bypassed device disables the element's CPD and only
                                    ' records the id and rating for later HV protection use. A
                                    ' non-bypassed device sets either the board's incomer device
                                    ' id or the element's own device id, depending on use_incomer.
                                    If bypassed Then
                                        my_el.useCPD = False
                                        spare_dev_id_name_bypas = setting_id
                                        spare_dev_settings_bypas = CDbl(dev_I0)
                                    ElseIf (use_incomer) Then
                                        CType(my_el, db)._PDSCIncomerId = setting_id
                                    Else
                                        my_el._PDSCId = setting_id
                                    End If
                                    Dim is_matching_found As Boolean = False
                                    ' Settings are matched only when a positive magnitude was
                                    ' recorded and a device description with settings exists. The
                                    ' settings are copied first, so the device's default settings
                                    ' objects are not changed.
                                    If (dev_magn > 0) Then
                                        Dim info_info As DeviceIn = Nothing
                                        If (Not bypassed) Then
                                            If (use_incomer) Then
                                                info_info = CType(my_el, db).DeviceInIncomerSC
                                            ElseIf (Not use_incomer) Then
                                                info_info = my_el.DeviceInSC
                                            End If
                                        End If
                                        If (info_info IsNot Nothing) AndAlso info_info.HasSettings AndAlso info_info.Settings IsNot Nothing Then
                                            Dim copied_settings = ElectricalOMCommon.DeviceIn.CopySettings(info_info, info_info.Settings, True)
                                            ' Each setting type gets its own matching rule. GoTo
                                            ' skipp jumps to the end of the current setting-type
                                            ' iteration, so after a match the next setting type of
                                            ' the same device is tried. is_matching_found is set
                                            ' only by the LC branch, so only a missing LC match
                                            ' queues the element for the fallback below.
                                            For Each single_setting In copied_settings
                                                For Each set_type In single_setting.Settings
                                                    If (set_type.SettingType = DeviceIn.DeviceSetting.SettingTypes.LC) Then
                                                        For Each p In set_type.SettingValues
                                                            Dim nn As Double = p
                                                            ' LC picks the first value whose current reaches the
                                                            ' requested one, with both rounded to whole amps.
                                                            ' Example: Rating 100, dev_magn 0.8, values 0.4,
                                                            ' 0.6, 0.8, 1.0 gives round(80) >= round(80) at 0.8,
                                                            ' so index 2 is chosen. The copied settings are then
                                                            ' stored on the element or incomer and Inn or
                                                            ' IncomerInn is recomputed from them.
                                                            If (Math.Round(nn * info_info.Rating) >= Math.Round(dev_magn * info_info.Rating)) Then
                                                                set_type.SelectedSettingIndex = set_type.SettingValues.IndexOf(nn)
                                                                If (use_incomer) Then
                                                                    CType(my_el, db)._DeviceSettingsIncomer = copied_settings
                                                                    CType(my_el, db).IncomerInn = CType(my_el, db).DeviceInIncomerSC.getIr(CType(my_el, db)._DeviceSettingsIncomer)
                                                                Else
                                                                    my_el._DeviceSettings = copied_settings
                                                                    my_el.Inn = my_el.DeviceInSC.getIr(my_el._DeviceSettings)
                                                                End If
                                                                is_matching_found = True
                                                                GoTo skipp
                                                            End If
                                                        Next
                                                    ElseIf (set_type.SettingType = DeviceIn.DeviceSetting.SettingTypes.ClCr) Then
                                                        ' ClCr reads the curve value from the source
                                                        ' device's KP_T1 or KP_TR variable, whichever comes
                                                        ' first in _ArrayVariables. If that text is missing,
                                                        ' not numeric or negative, the setting keeps its
                                                        ' default selection.
                                                        Dim DEV_curve_details As String = Nothing
                                                        If (my_el._pf_xel_pd_im IsNot Nothing) Then
                                                            Dim _DeviceInstance As XElement = my_el._pf_xel_pd_im.Element("DeviceInstance")
                                                            If (_DeviceInstance IsNot Nothing) Then
                                                                Dim _ArrayVariables As XElement = _DeviceInstance.Element("_ArrayVariables")
                                                                If (_ArrayVariables IsNot Nothing) Then
                                                                    For Each prot_curve In _ArrayVariables.Elements
                                                                        If (prot_curve.Element("_VarName") IsNot Nothing AndAlso prot_curve.Element("_Value") IsNot Nothing) Then
                                                                            If (prot_curve.Element("_VarName").Value = "KP_T1" OrElse prot_curve.Element("_VarName").Value = "KP_TR") Then
                                                                                DEV_curve_details = prot_curve.Element("_Value").Value
                                                                                Exit For
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If
                                                            End If
                                                        End If
                                                        Dim lowertequal As Double = -1, upperClosest As Double = -1
                                                        If (DEV_curve_details IsNot Nothing AndAlso Double.TryParse(DEV_curve_details, lowertequal) AndAlso lowertequal >= 0) Then
                                                            ' An exact match is selected straight away.
                                                            ' Otherwise upperClosest takes the first listed
                                                            ' value above the target, because once it is set it
                                                            ' exceeds the target and is not replaced. Example:
                                                            ' values 1, 2, 4, 8 with target 3 select 4.
                                                            For Each p In set_type.SettingValues
                                                                Dim nn As Double = p
                                                                If (nn = lowertequal) Then
                                                                    set_type.SelectedSettingIndex = set_type.SettingValues.IndexOf(nn)
                                                                    upperClosest = -1
                                                                    Exit For
                                                                ElseIf (lowertequal < nn) Then
                                                                    If (upperClosest < lowertequal) Then
                                                                        upperClosest = nn
                                                                    End If
                                                                End If
                                                            Next
                                                            If (upperClosest > 0) Then
                                                                set_type.SelectedSettingIndex = set_type.SettingValues.IndexOf(upperClosest)
                                                            End If
                                                        End If
                                                    ElseIf (set_type.SettingType = DeviceIn.DeviceSetting.SettingTypes.SC) Then
                                                        ' SC reads its value from I__S or KP_ISD. A setting
                                                        ' matches when value times the element's Inn equals
                                                        ' it to two decimals, or when the value itself
                                                        ' equals it. Example: Inn 100 and 600 from the file
                                                        ' match the value 6.
                                                        Dim DEV_Isd_details As String = Nothing
                                                        If (my_el._pf_xel_pd_im IsNot Nothing) Then
                                                            Dim _DeviceInstance As XElement = my_el._pf_xel_pd_im.Element("DeviceInstance")
                                                            If (_DeviceInstance IsNot Nothing) Then
                                                                Dim _ArrayVariables As XElement = _DeviceInstance.Element("_ArrayVariables")
                                                                If (_ArrayVariables IsNot Nothing) Then
                                                                    For Each prot_curve In _ArrayVariables.Elements
                                                                        If (prot_curve.Element("_VarName") IsNot Nothing AndAlso prot_curve.Element("_Value") IsNot Nothing) Then
                                                                            If (prot_curve.Element("_VarName").Value = "I__S" OrElse prot_curve.Element("_VarName").Value = "KP_ISD") Then
                                                                                DEV_Isd_details = prot_curve.Element("_Value").Value
                                                                                Exit For
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If
                                                            End If
                                                        End If
                                                        Dim ISD_value As Double = -1
                                                        If (DEV_Isd_details IsNot Nothing AndAlso Double.TryParse(DEV_Isd_details, ISD_value) AndAlso ISD_value >= 0) Then
                                                            For Each p In set_type.SettingValues
                                                                Dim nn As Double = p
                                                                If (Math.Round(nn * my_el.Inn, 2) = Math.Round(ISD_value, 2) OrElse nn = ISD_value) Then
                                                                    set_type.SelectedSettingIndex = set_type.SettingValues.IndexOf(nn)
                                                                    GoTo skipp
                                                                End If
                                                            Next
                                                        End If
                                                    ElseIf (set_type.SettingType = DeviceIn.DeviceSetting.SettingTypes.I2t) Then
                                                        ' I2t reads I__I and accepts only an exact match of
                                                        ' value times the device rating. For example, a
                                                        ' rating of 100 and 250 from the file match 2.5. A
                                                        ' non-exact product leaves the default in place.
                                                        Dim DEV_I2t_details As String = Nothing
                                                        If (my_el._pf_xel_pd_im IsNot Nothing) Then
                                                            Dim _DeviceInstance As XElement = my_el._pf_xel_pd_im.Element("DeviceInstance")
                                                            If (_DeviceInstance IsNot Nothing) Then
                                                                Dim _ArrayVariables As XElement = _DeviceInstance.Element("_ArrayVariables")
                                                                If (_ArrayVariables IsNot Nothing) Then
                                                                    For Each prot_curve In _ArrayVariables.Elements
                                                                        If (prot_curve.Element("_VarName") IsNot Nothing AndAlso prot_curve.Element("_Value") IsNot Nothing) Then
                                                                            If (prot_curve.Element("_VarName").Value = "I__I") Then
                                                                                DEV_I2t_details = prot_curve.Element("_Value").Value
                                                                                Exit For
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If
                                                            End If
                                                        End If
                                                        Dim I2T As Double = -1
                                                        If (DEV_I2t_details IsNot Nothing AndAlso Double.TryParse(DEV_I2t_details, I2T) AndAlso I2T >= 0) Then
                                                            For Each p In set_type.SettingValues
                                                                Dim nn As Double = p
                                                                If (nn * info_info.Rating = I2T) Then
                                                                    set_type.SelectedSettingIndex = set_type.SettingValues.IndexOf(nn)
                                                                    GoTo skipp
                                                                End If
                                                            Next
                                                        End If
                                                    ElseIf (set_type.SettingType = DeviceIn.DeviceSetting.SettingTypes.LT) Then
                                                        ' LT reads KP_T2 or KP_TSD and needs an exact value
                                                        ' match. If the selected value carries an I2T, the
                                                        ' gradient or mode variable decides whether
                                                        ' I2tEnabled is switched on: "0" leaves it off, and
                                                        ' any other value turns it on.
                                                        Dim DEV_curve_details As String = Nothing
                                                        Dim _ArrayVariables As XElement
                                                        If (my_el._pf_xel_pd_im IsNot Nothing) Then
                                                            Dim _DeviceInstance As XElement = my_el._pf_xel_pd_im.Element("DeviceInstance")
                                                            If (_DeviceInstance IsNot Nothing) Then
                                                                _ArrayVariables = _DeviceInstance.Element("_ArrayVariables")
                                                                If (_ArrayVariables IsNot Nothing) Then
                                                                    For Each prot_curve In _ArrayVariables.Elements
                                                                        If (prot_curve.Element("_VarName") IsNot Nothing AndAlso prot_curve.Element("_Value") IsNot Nothing) Then
                                                                            If (prot_curve.Element("_VarName").Value = "KP_T2" OrElse prot_curve.Element("_VarName").Value = "KP_TSD") Then
                                                                                DEV_curve_details = prot_curve.Element("_Value").Value
                                                                                Exit For
                                                                            End If
                                                                        End If
                                                                    Next
                                                                End If
                                                            End If
                                                        End If
                                                        Dim lowertequal As Double = -1
                                                        If (DEV_curve_details IsNot Nothing AndAlso Double.TryParse(DEV_curve_details, lowertequal) AndAlso lowertequal >= 0) Then
                                                            For Each p In set_type.SettingValues
                                                                Dim nn As Double = p
                                                                If (nn = lowertequal) Then
                                                                    set_type.SelectedSettingIndex = set_type.SettingValues.IndexOf(nn)
                                                                    If Not (set_type.I2T > 0) Then
                                                                        Exit For
                                                                    End If
                                                                    ' This reuses the _ArrayVariables found above. It is
                                                                    ' reached only after a value matched, which requires
                                                                    ' DEV_curve_details, and that is set only when
                                                                    ' _ArrayVariables was found.
                                                                    For Each prot_curve In _ArrayVariables.Elements
                                                                        If (prot_curve.Element("_VarName") IsNot Nothing AndAlso prot_curve.Element("_Value") IsNot Nothing) Then
                                                                            If (prot_curve.Element("_VarName").Value = "KP_T2_GRADIENT" OrElse prot_curve.Element("_VarName").Value = "KPP_T2MODE") Then
                                                                                If (prot_curve.Element("_Value").Value = "0") Then
                                                                                    GoTo skipp
                                                                                Else
                                                                                    set_type.I2tEnabled = True
                                                                                    Exit For
                                                                                End If
                                                                            End If
                                                                        End If
                                                                    Next
                                                                    GoTo skipp
                                                                End If
                                                            Next
                                                        End If
                                                    End If
skipp:
                                                Next
                                            Next
                                        End If
                                    End If
                                    ' Elements with no LC match are collected here. After their
                                    ' source is built, the fallback loop moves their LC selection
                                    ' to the last, highest-index value.
                                    If (Not is_matching_found) Then
                                        mappings_items.Add(my_el)
                                    End If
                                End If
                            Next
                            ' The family's list is emptied once processed, so the entries are not
                            ' applied again.
                            PDEntity.mapping_famelies.Item(key).Clear()
                        End If
                    Next
                End If
                _MainForm.SplashScreenManager1.ShowWaitForm()
                SetWaitFormText("Preparing Entities Conversion")
            End If
            ' A cancelled mapping dialog discards the new window and all PD state.
            If (mapping_confirm_result = False) Then
                _MainForm.SplashScreenManager1.CloseWaitForm()
                new_main.Close()
                _MainForm.Cursor = Cursors.Default
                ClearPDData()
                Exit Sub
            End If
            ' Both flags mark the window and the global data as being inside an external import
            ' while supplies and boards are built. _flag_under_auto_import is cleared right after
            ' the main loop, and UnderRevitSyncOrExternalImport is cleared before the final
            ' calculations.
            new_main.UnderRevitSyncOrExternalImport = True
            Dim new_created_supplies As New List(Of supply)
            Dim packages_done As New List(Of PDEntity)
            ' AddEOMDBs fills dbPDprefix: for each parent element, a list of maps from child
            ' element to the PDEntity (cable or busbar) that joins them. The switching-arrangement
            ' step reads it.
            Dim dbPDprefix As New Dictionary(Of element, List(Of Dictionary(Of element, PDEntity)))
            Dim added_treenodes As New List(Of TreeNode)
            Dim m_hig_list_x As New List(Of PDEntity)

            'main loop
            GlobalData._flag_under_auto_import = True
            For Each PDEntity1 In other_sources
                ' packages_done stops a source from being built twice. The extra-sources step adds
                ' the inactive sources it attaches, so the outer loop skips them later.
                If Not packages_done.Contains(PDEntity1) Then
                    packages_done.Add(PDEntity1)
                    Try
                        Dim eom_pc As String = Nothing
                        If (PDidEOMidPrefix.ContainsKey(PDEntity1.Id)) Then eom_pc = PDidEOMidPrefix(PDEntity1.Id)
                        ' Skips sources without a fed board and sources whose board was already
                        ' placed (added_treenodes is filled through AddEOMDBs). A board id missing
                        ' from DBs_PDid_EOMid throws, and the outer Catch turns that into an error
                        ' message.
                        If (eom_pc IsNot Nothing AndAlso Not added_treenodes.Contains(DBs_PDid_EOMid.Item(eom_pc))) Then
                            If _MainForm.SplashScreenManager1.IsSplashFormVisible = True Then
                                _MainForm.SplashScreenManager1.CloseWaitForm()
                            End If
                            _MainForm.SplashScreenManager1.ShowWaitForm()
                            SetWaitFormText("Creating Main " & Xel_to_PDEntities.Item(eom_pc).EOMDescription)
                            Dim _dbi As db = DBs_PDid_EOMid.Item(eom_pc)
                            PDEntity.setEOMCableCode(Xel_to_PDEntities.Item(eom_pc), _dbi)
                            ' The supply takes its type from the fed board, and its label from the
                            ' source's EOM prefix.
                            Dim s As New supply With {
                                .type = _dbi.type
                            }
                            s.Text = PDEntity1.EOMPrefix
                            Try
                                ' A "Private" supply type gives VoltDropSetting 1. A user-defined
                                ' limit gives 2, with LimitsPercent used for both the lighting and
                                ' general limits. If either element is missing, the exception is
                                ' ignored and the defaults stay.
                                If (PDEntity1.x.Element("VoltageDrop").Element("SupplyType").Value.ToString() = "Private") Then
                                    s.VoltDropSetting = 1
                                ElseIf (PDEntity1.x.Element("VoltageDrop").Element("IsUserDefined").Value.ToString() = "true") Then
                                    s.VoltDropSetting = 2
                                    s._max_valtage_drop_lights = PDEntity1.x.Element("VoltageDrop").Element("LimitsPercent").Value
                                    s._max_valtage_drop = PDEntity1.x.Element("VoltageDrop").Element("LimitsPercent").Value
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' Only the two source kinds SupplyGNR and SupplyTX set a method
                                ' index, 5 and 4 respectively. Other kinds keep the supply's
                                ' default, and the later symbol and transformer steps test these
                                ' two values.
                                If (PDEntity1.x.Element("EntityType").Element("EntityTypeEnum").Value.ToString() = "SupplyGNR") Then
                                    s.VELROTEC_supply_method_index = 5
                                ElseIf (PDEntity1.x.Element("EntityType").Element("EntityTypeEnum").Value.ToString() = "SupplyTX") Then
                                    s.VELROTEC_supply_method_index = 4
                                End If
                            Catch ex As Exception

                            End Try
                            Try
                                ' One Impedance value feeds the generator, zero-sequence and
                                ' transformer zero-sequence fields. For a generator (index 5), an
                                ' EarthImpedance element then replaces the zero-sequence value.
                                If (PDEntity1.x.Element("Impedance") IsNot Nothing) Then

                                    s.GeneratorImpedance = CDbl(PDEntity1.x.Element("Impedance").Value)
                                    s.GeneratorImpedanceZeroSequence = CDbl(PDEntity1.x.Element("Impedance").Value)
                                    s.TxZeroSeq = CDbl(PDEntity1.x.Element("Impedance").Value)
                                End If
                                If (s.VELROTEC_supply_method_index = 5 AndAlso PDEntity1.x.Element("EarthImpedance") IsNot Nothing) Then
                                    s.GeneratorImpedanceZeroSequence = CDbl(PDEntity1.x.Element("EarthImpedance").Value)
                                End If
                            Catch ex As Exception

                            End Try

                            Try
                                If (PDEntity1.x.Element("Rating") IsNot Nothing) Then
                                    s.TransformerKVA = CDbl(PDEntity1.x.Element("Rating").Value)
                                End If
                            Catch ex As Exception

                            End Try
                            ' Transformer supplies (index 4) take further transformer data from
                            ' the source entity.
                            If (s.VELROTEC_supply_method_index = 4) Then
                                SetTxFromPDE(s, PDEntity1)
                            End If
                            ' The main source's supply becomes the root node of the tree. Its page
                            ' label, with the "#@@#" marker stripped, is written only when
                            ' per-source pages are wanted and there is more than one source.
                            If PDEntity1 Is main_source Then
                                new_main.TreeView1.Nodes.Add(s)
                                If (s.UseHVProtection) Then
                                    s.UsingSpecialDeviceOne = True
                                End If
                                s1 = s
                                If (s2 Is Nothing) Then s2 = s
                                If (frm.CheckBoxPagesForSources.Checked AndAlso other_sources.Count > 1) Then
                                    Dim CalculatedTexti As String = s.Text.Replace("#@@#", "")
                                    Call new_main._schematics_control._ptr_root._set_layer_label(new_main.LayersComboBox.Items.Item(new_main.LayersComboBox.SelectedIndex), CalculatedTexti, "", "", "", CalculatedTexti)
                                End If
                                If (s.VELROTEC_supply_method_index = 4) Then
                                    s.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000008)
                                    ' When a bypassed device was mapped, a transformer main supply
                                    ' gets HV protection with a fixed device id. Its copied relay
                                    ' setting takes the bypassed device's rating.
                                    If (spare_dev_id_name_bypas IsNot Nothing) Then
                                        s._UseHVProtection = True
                                        s._HVProtectionID = "3C894E176E380CA65CF94D30"
                                        s.UsingSpecialDeviceOne = True
                                        s.HVdeviceSettings = ElectricalOMCommon.DeviceIn.CopySettings(s.HVProtectionDeviceIn, s.HVProtectionDeviceIn.Settings, True)
                                        CType(s.HVdeviceSettings(0).Selected, DeviceIn.DeviceSettingRelay).RelayRating = spare_dev_settings_bypas
                                    End If
                                ElseIf (s.VELROTEC_supply_method_index = 5) Then
                                    s.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000010)
                                End If
                                s.Text = PDEntity1.EOMPrefix
                                s.TAG.GeneralDescription()
                                s.TAG.SourceKind = s.SupplySymbolName
                                s.TAG._RunLayout()
                            Else
                                ' Each further source gets a fresh supply of the board's type,
                                ' copied from s through _mirror, with the "#@@#" marker removed
                                ' from its text. It is remembered so that it can get its own page
                                ' after layout.
                                Dim sss As supply = new_main._schematics_control._ptr_root._create_new_supply_from_scratch(_dbi.type)
                                sss._mirror(s)
                                s = sss
                                s.Text = PDEntity1.EOMPrefix.Replace("#@@#", "")
                                If (s.VELROTEC_supply_method_index = 5) Then
                                    s.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000010)
                                ElseIf (s.VELROTEC_supply_method_index = 4) Then
                                    s.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000008)
                                End If
                                s.TAG.GeneralDescription()
                                s.TAG.SourceKind = s.SupplySymbolName
                                s.TAG._RunLayout()
                                new_created_supplies.Add(s)
                            End If
                            ' The supply must be active before its earthing, voltage and fault
                            ' data are set and before the hidden edit form calculates.
                            new_main.SetActiveSupplyInternal(s, True)
                            s.PremisesSettings.PremisesType = PremisesSettings.EnumPremisesType.Offices
                            ' TT earthing sets index 1 and takes the electrode resistance Ra from
                            ' the file. Other earthing systems keep the default.
                            If (PDEntity1.x.Element("SystemEarthing").Value = "TT") Then
                                s.systima_paroxis_index = 1
                                s.Ra = PDEntity1.x.Element("TTEarthing").Element("Electrode_Re").Value
                            End If
                            s.VoltsPhase = PDEntity1.x.Element("_secondaryV1Nominal").Value
                            PDActiveSourceVoltsPhase = s.VoltsPhase
                            ' Phase, neutral and earth fault currents and power factors are
                            ' rounded to four decimals. The neutral values copy the phase values.
                            s.imax1 = Math.Round(CDbl(PDEntity1.x.Element("PhaseFaultCurrent").Value), 4)
                            s.pf1 = Math.Round(CDbl(PDEntity1.x.Element("PhasePowerFactor").Value), 4)
                            s.imax1n = Math.Round(CDbl(PDEntity1.x.Element("PhaseFaultCurrent").Value), 4)
                            s.pf1n = Math.Round(CDbl(PDEntity1.x.Element("PhasePowerFactor").Value), 4)
                            s.imax2 = Math.Round(CDbl(PDEntity1.x.Element("EarthFaultCurrent").Value), 4)
                            s.pf2 = Math.Round(CDbl(PDEntity1.x.Element("EarthPowerFactor").Value), 4)
                            ' The loop impedance is derived only while Re_circuit is still 0.
                            ' Zfault equals the leg voltage divided by the fault current scaled by
                            ' 1000, R equals pf times Z, and X equals the square root of Z squared
                            ' minus R squared. Example: type 1, 230 V, imax1 16 and pf1 0.5 give Z
                            ' = 230/16000 = 0.014375, R = 0.00719 and X ≈ 0.01245.
                            If (s.Re_circuit = 0.0) Then 'option to be removed
                                Dim v_leg As Double = If(s.type = 1, s.VoltsPhase, get3PhVoltsFrom1Ph(s.VoltsPhase) / Math.Sqrt(3))
                                Dim Zfault As Double = v_leg / (s.imax1 * 1000)
                                s.Re_circuit = Math.Round(s.pf1 * Zfault, 5)
                                s.Xe_circuit = Math.Round(Math.Sqrt(Zfault * Zfault - s.Re_circuit * s.Re_circuit), 5)
                                s.Rpn_circuit = Math.Round(s.pf1 * Zfault, 5)
                                s.Xpn_circuit = Math.Round(Math.Sqrt(Zfault * Zfault - s.Re_circuit * s.Re_circuit), 5)
                            End If
                            ' The same derivation for the earth path uses imax2 and pf2. A zero
                            ' imax2 divides by zero and gives an infinite Zfault.
                            If (s.Re_earth = 0.0) Then 'option to be removed
                                Dim v_leg As Double = If(s.type = 1, s.VoltsPhase, get3PhVoltsFrom1Ph(s.VoltsPhase) / Math.Sqrt(3))
                                Dim Zfault As Double = v_leg / (s.imax2 * 1000)
                                s.Re_earth = Math.Round(s.pf2 * Zfault, 5)
                                s.Xe_earth = Math.Round(Math.Sqrt(Zfault * Zfault - s.Re_earth * s.Re_earth), 5)
                            End If
                            ' A hidden 1×1 edit form runs the supply's own Isc calculation and OK
                            ' handling, so the supply is finalised by the same code the dialog
                            ' uses. It is closed immediately afterwards.
                            Dim editsupplyFrm As New editsupply With {
                                .Location = New System.Drawing.Point(0, 0),
                                .Size = New System.Drawing.Point(1, 1),
                                .supply = s,
                                .Visible = False,
                                .new_main = new_main,
                                .fromPDImport = True
                            }
                            editsupplyFrm.Show(new_main)
                            editsupplyFrm.ButtonCalcIsc.PerformClick()
                            editsupplyFrm.OK_Button.PerformClick()
                            editsupplyFrm.Close()
                            ' Undo recording is switched off while the description is rebuilt and
                            ' the main source is reoriented, then switched back on.
                            s.ExtendedTag._undo_active = False
                            s.ExtendedTag.GeneralDescription()
                            Dim neworient As Integer = new_main.getOrientationKindFromOption()
                            If (neworient >= 0 AndAlso (PDEntity1 Is main_source)) Then
                                s.ExtendedTag.Reorientate(neworient)
                            End If
                            s.ExtendedTag._undo_active = True
                            Dim symbolized_db As db = _dbi
                            setCableSymbolization(symbolized_db, False, 0, 0, symbolized_db.it)
                            s.Nodes.Add(_dbi)
                            Dim hide_conductor As Boolean = False
                            Dim hide_conductor2 As Boolean = False
                            ' The fed board's conductor is hidden when an active source feeds it
                            ' directly. If the board has no active source and no non-source
                            ' feeder, it is still hidden when its first feeder is a source, which
                            ' covers boards fed only by inactive sources.
                            For Each yy In Xel_to_PDEntities(eom_pc).Source
                                If yy.EntityType = PDEntity.PDEntiryType.source Then
                                    If (yy.x.Element("IsActive").Value.ToLower <> "true") Then
                                        Continue For
                                    End If
                                    _dbi.HideConductor = True
                                    hide_conductor = True
                                    Exit For
                                Else
                                    hide_conductor2 = True
                                End If
                            Next
                            If (hide_conductor2 = False AndAlso hide_conductor = False) Then
                                If (Xel_to_PDEntities.Item(eom_pc).Source.Count > 0) Then
                                    If (Xel_to_PDEntities.Item(eom_pc).Source(0).EntityType = PDEntity.PDEntiryType.source) Then
                                        _dbi.HideConductor = True
                                    End If
                                End If
                            End If
                            _dbi.RefreshNote()
                            element.SetNodeText(symbolized_db)
                            ' AddEOMDBs places the boards below the supply and fills dbPDprefix,
                            ' added_treenodes and m_hig_list_x. The switching step below relies on
                            ' dbPDprefix being complete.
                            AddEOMDBs(_dbi, EOMElements, Xel_to_PDEntities.Item(eom_pc), Xel_to_PDEntities, new_main, dbPDprefix, added_treenodes, m_hig_list_x)
                            Dim dictionary_db_phprefix As New Dictionary(Of PDEntity, Integer)
                            Try
                                If _MainForm.SplashScreenManager1.IsSplashFormVisible = True Then
                                    _MainForm.SplashScreenManager1.CloseWaitForm()
                                End If
                                _MainForm.SplashScreenManager1.ShowWaitForm()
                                SetWaitFormText("Creating switching arrangments")
                                ' Each parent-child pair is handled once. Its key is recorded as
                                ' "parentKey_childKey" and checked in both orders, and pairs where
                                ' the child already contains the parent are skipped. Any exception
                                ' ends the whole switching step silently.
                                For Each parent_el In dbPDprefix.Keys
                                    For Each child_map In dbPDprefix(parent_el)
                                        For Each child_el In child_map.Keys
                                            If Not child_el.Nodes.Contains(parent_el) AndAlso Not PDEntitiesProccessedByEOM.Contains(parent_el.Key & "_" & child_el.Key) AndAlso Not PDEntitiesProccessedByEOM.Contains(child_el.Key & "_" & parent_el.Key) Then
                                                PDEntitiesProccessedByEOM.Add(parent_el.Key & "_" & child_el.Key)
                                                SetWaitFormText("Switches: " & parent_el.Description)
                                                Dim selcted_s As New SupplySelectionX.SupplySelection
                                                ' The default install position is the child's last
                                                ' node. On a non-switchboard DB it moves to a spare
                                                ' slot instead: for a type-3 parent, the first
                                                ' Sienna, unoccupied spare followed by two more
                                                ' spares; otherwise the first spare not occupied by
                                                ' a switchboard.
                                                selcted_s._index = child_el.Nodes.Count - 1
                                                selcted_s._supply = child_el.Tag
                                                If child_el.TreeNodeType = 2 Then
                                                    Dim db_el As db = CType(child_el, db)
                                                    If (Not db_el.isSwitchboard) Then
                                                        For i As Integer = 0 To db_el.Nodes.Count - 1
                                                            If db_el.Nodes(i).TreeNodeType = 3 Then
                                                                Dim spare_el As spare = CType(db_el.Nodes(i), spare)
                                                                If parent_el.type = 3 Then
                                                                    If spare_el.Color <> Color.Sienna OrElse spare_el.OccupiedBySwitchboard OrElse db_el.Nodes.Count - 1 < i + 2 OrElse
                        db_el.Nodes(i + 1).TreeNodeType <> 3 OrElse db_el.Nodes(i + 2).TreeNodeType <> 3 Then
                                                                        Continue For
                                                                    End If
                                                                    selcted_s._index = i
                                                                    Exit For
                                                                Else
                                                                    If (Not spare_el.OccupiedBySwitchboard) Then
                                                                        selcted_s._index = i
                                                                        Exit For
                                                                    Else
                                                                        Continue For
                                                                    End If
                                                                End If
                                                            End If
                                                        Next
                                                    End If
                                                End If
                                                ' A copy of the parent board takes the cable or
                                                ' busbar and protection details and is handed over
                                                ' as the node to use for the new switchboard. The
                                                ' handover field is cleared right after
                                                ' installation, so later installs do not reuse it.
                                                Dim c_db_2 As db = new_main.copy_db(CType(parent_el, db))
                                                Dim pd_item As PDEntity = child_map(child_el)
                                                If pd_item.EntityType = PDEntity.PDEntiryType.cable Then
                                                    PDEntity.setEOMCableCode(pd_item, c_db_2)
                                                    setCableSymbolization(c_db_2, False, 0, 0, c_db_2.it)
                                                    PDEntity.SetProtectiveDeviceDetails(pd_item, c_db_2)
                                                ElseIf pd_item.EntityType = PDEntity.PDEntiryType.busbar Then
                                                    PDEntity.SetBusbarDetails(pd_item, c_db_2)
                                                    setCableSymbolization(c_db_2, False, 0, 0, c_db_2.it)
                                                    PDEntity.SetProtectiveDeviceDetails(pd_item, c_db_2)
                                                End If
                                                CType(selcted_s._supply, CircuitOM).given_node_for_create_switchboard_for_supply = c_db_2
                                                new_main._schematics_control._ptr_root._install_power_supply_to_switchboard(parent_el.Tag, selcted_s, True)
                                                CType(selcted_s._supply, CircuitOM).given_node_for_create_switchboard_for_supply = Nothing
                                                Dim my_eom As element = parent_el
                                                Dim c_db As SwitchBoardOM = my_eom.Tag
                                                For Each sb_item As SwitchBoardOM In c_db.Switchboards
                                                    If (selcted_s IsNot my_eom.Tag) Then
                                                        c_db = sb_item
                                                        Exit For
                                                    End If
                                                Next
                                                ' After a cable link, FixEomDevice runs with its
                                                ' errors swallowed, the supply is refreshed from the
                                                ' tree node, the CPD is raised and the parent is
                                                ' regrown. A busbar link instead re-applies the
                                                ' busbar, symbolisation and protection details to
                                                ' the installed node before the same refresh.
                                                If pd_item.EntityType = PDEntity.PDEntiryType.cable Then
                                                    Try
                                                        FixEomDevice(PDEOMCPDMapingObj)
                                                    Catch ex2 As Exception
                                                    End Try
                                                    c_db.UpdateSupplyFromTreeNode(c_db.TreeNode)
                                                    CType(c_db.TreeNode, db).RaiseCPD()
                                                    my_eom.Tag.Regrow()
                                                ElseIf pd_item.EntityType = PDEntity.PDEntiryType.busbar Then
                                                    PDEntity.SetBusbarDetails(pd_item, c_db.TreeNode)
                                                    setCableSymbolization(c_db.TreeNode, False, 0, 0, CType(c_db.TreeNode, element).it)
                                                    PDEntity.SetProtectiveDeviceDetails(pd_item, c_db.TreeNode)
                                                    Try
                                                        FixEomDevice(PDEOMCPDMapingObj)
                                                    Catch ex2 As Exception
                                                    End Try
                                                    c_db.UpdateSupplyFromTreeNode(c_db.TreeNode)
                                                    my_eom.Tag.Regrow()
                                                End If
                                            End If
                                        Next
                                    Next
                                Next
                            Catch ex As Exception

                            End Try
                            Try
                                ' Inactive sources that are not yet built are attached as extra
                                ' supplies to an existing board. The search goes two hops down
                                ' first; if that finds nothing, an ATS or switchboard directly
                                ' after the source is used, and that path marks isATS. Sources
                                ' with no destinations, or with no EOM element found, are skipped.
                                If SOURCEs.Count > 1 Then
                                    Dim ss As supply = s
                                    SetWaitFormText("Extra sources")
                                    For Each key In SOURCEs.Keys
                                        If (SOURCEs.Item(key).Element("IsActive").Value.ToLower <> "true") Then
                                            PDEntity1 = Xel_to_PDEntities.Item(key)
                                            If (Not packages_done.Contains(PDEntity1)) Then
                                                If (PDEntity1.DestinationLinks.Count = 0) Then
                                                    Continue For
                                                End If
                                                Dim DB_el As db = Nothing 'destination LV componetn from SOURCE Component. this is the protective conponent
                                                Dim isATS As Boolean = False
                                                If (PDEntity1.DestinationLinks(0).DestinationLinks.Count > 0 AndAlso EOMElements.ContainsKey(PDEntity1.DestinationLinks(0).DestinationLinks(0).Id)) Then
                                                    DB_el = EOMElements.Item(PDEntity1.DestinationLinks(0).DestinationLinks(0).Id)
                                                End If
                                                If DB_el Is Nothing Then
                                                    If PDEntity1.DestinationLinks(0).EntityType = PDEntity.PDEntiryType.ats OrElse PDEntity1.DestinationLinks(0).EntityType = PDEntity.PDEntiryType.swb Then
                                                        Try
                                                            DB_el = EOMElements.Item(PDEntity1.DestinationLinks(0).Id)
                                                            If DB_el IsNot Nothing Then
                                                                isATS = True
                                                            End If
                                                        Catch ex As Exception
                                                            DB_el = Nothing
                                                        End Try
                                                    End If
                                                End If
                                                If DB_el IsNot Nothing AndAlso DB_el.Tag IsNot Nothing Then
                                                    SetWaitFormText("Sources: " & PDEntity1.EOMPrefix)
                                                    Dim selcted_s As New SupplySelectionX.SupplySelection
                                                    Dim ss2 As supply = new_main._schematics_control._ptr_root._create_new_supply_from_scratch(DB_el.type)
                                                    Try
                                                        If (PDEntity1.x.Element("VoltageDrop").Element("SupplyType").Value.ToString() = "Private") Then
                                                            ss2.VoltDropSetting = 1
                                                        ElseIf (PDEntity1.x.Element("VoltageDrop").Element("IsUserDefined").Value.ToString() = "true") Then
                                                            ss2.VoltDropSetting = 2
                                                            ss2._max_valtage_drop_lights = PDEntity1.x.Element("VoltageDrop").Element("LimitsPercent").Value
                                                            ss2._max_valtage_drop = PDEntity1.x.Element("VoltageDrop").Element("LimitsPercent").Value
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        If (PDEntity1.x.Element("EntityType").Element("EntityTypeEnum").Value.ToString() = "SupplyGNR") Then
                                                            ss2.VELROTEC_supply_method_index = 5
                                                        ElseIf (PDEntity1.x.Element("EntityType").Element("EntityTypeEnum").Value.ToString() = "SupplyTX") Then
                                                            ss2.VELROTEC_supply_method_index = 4
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        If (PDEntity1.x.Element("Impedance") IsNot Nothing) Then

                                                            ss2.GeneratorImpedance = CDbl(PDEntity1.x.Element("Impedance").Value)
                                                            ss2.GeneratorImpedanceZeroSequence = CDbl(PDEntity1.x.Element("Impedance").Value)
                                                            ss2.TxZeroSeq = CDbl(PDEntity1.x.Element("Impedance").Value)
                                                        End If
                                                        If (ss2.VELROTEC_supply_method_index = 5 AndAlso PDEntity1.x.Element("EarthImpedance") IsNot Nothing) Then
                                                            ss2.GeneratorImpedanceZeroSequence = CDbl(PDEntity1.x.Element("EarthImpedance").Value)
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                    Try
                                                        If (PDEntity1.x.Element("Rating") IsNot Nothing) Then
                                                            ss2.TransformerKVA = CDbl(PDEntity1.x.Element("Rating").Value)
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    ss2.PremisesSettings.PremisesType = PremisesSettings.EnumPremisesType.Offices
                                                    If (PDEntity1.x.Element("SystemEarthing").Value = "TT") Then
                                                        ss2.systima_paroxis_index = 1
                                                        ss2.Ra = PDEntity1.x.Element("TTEarthing").Element("Electrode_Re").Value
                                                    End If
                                                    ss2.VoltsPhase = PDEntity1.x.Element("_secondaryV1Nominal").Value
                                                    PDActiveSourceVoltsPhase = ss2.VoltsPhase
                                                    ss2.imax1 = Math.Round(CDbl(PDEntity1.x.Element("PhaseFaultCurrent").Value), 4)
                                                    ss2.pf1 = Math.Round(CDbl(PDEntity1.x.Element("PhasePowerFactor").Value), 4)
                                                    ss2.imax1n = Math.Round(CDbl(PDEntity1.x.Element("PhaseFaultCurrent").Value), 4)
                                                    ss2.pf1n = Math.Round(CDbl(PDEntity1.x.Element("PhasePowerFactor").Value), 4)
                                                    ss2.imax2 = Math.Round(CDbl(PDEntity1.x.Element("EarthFaultCurrent").Value), 4)
                                                    ss2.pf2 = Math.Round(CDbl(PDEntity1.x.Element("EarthPowerFactor").Value), 4)
                                                    If (ss2.Re_circuit = 0.0) Then 'option to be removed
                                                        Dim v_leg As Double = If(ss2.type = 1, ss2.VoltsPhase, get3PhVoltsFrom1Ph(ss2.VoltsPhase) / Math.Sqrt(3))
                                                        Dim Zfault As Double = v_leg / (ss2.imax1 * 1000)
                                                        ss2.Re_circuit = Math.Round(ss2.pf1 * Zfault, 5)
                                                        ss2.Xe_circuit = Math.Round(Math.Sqrt(Zfault * Zfault - ss2.Re_circuit * ss2.Re_circuit), 5)
                                                        ss2.Rpn_circuit = Math.Round(ss2.pf1 * Zfault, 5)
                                                        ss2.Xpn_circuit = Math.Round(Math.Sqrt(Zfault * Zfault - ss2.Re_circuit * ss2.Re_circuit), 5)
                                                    End If
                                                    If (ss2.Re_earth = 0.0) Then 'option to be removed
                                                        Dim v_leg As Double = If(ss2.type = 1, ss2.VoltsPhase, get3PhVoltsFrom1Ph(ss2.VoltsPhase) / Math.Sqrt(3))
                                                        Dim Zfault As Double = v_leg / (ss2.imax2 * 1000)
                                                        ss2.Re_earth = Math.Round(ss2.pf2 * Zfault, 5)
                                                        ss2.Xe_earth = Math.Round(Math.Sqrt(Zfault * Zfault - ss2.Re_earth * ss2.Re_earth), 5)
                                                    End If
                                                    ss2.Text = PDEntity1.EOMPrefix
                                                    selcted_s._supply = ss2.TAG
                                                    selcted_s._index = 0
                                                    ' The extra supply is installed at index 0 of the
                                                    ' target board and then finalised through the same
                                                    ' hidden edit form as the main supplies.
                                                    new_main._schematics_control._ptr_root._install_power_supply_to_switchboard(DB_el.Tag, selcted_s, True)
                                                    Dim editsupplyFrm2 As New editsupply With {
                                                    .Location = New System.Drawing.Point(0, 0),
                                                    .Size = New System.Drawing.Point(1, 1),
                                                    .supply = ss2,
                                                    .Visible = False,
                                                    .new_main = new_main,
                                                    .fromPDImport = True
                                                    }
                                                    editsupplyFrm2.Show(new_main)
                                                    editsupplyFrm2.ButtonCalcIsc.PerformClick()
                                                    editsupplyFrm2.OK_Button.PerformClick()
                                                    editsupplyFrm2.Close()
                                                    ' For an ATS or switchboard target, the last
                                                    ' module's conductor is hidden and removed from the
                                                    ' schematic. Otherwise the last module takes the
                                                    ' cable or busbar details of the source's first link
                                                    ' and gets a drawn conductor.
                                                    If isATS Then 'hide cable
                                                        Dim switchboard_hide As SwitchBoardOM = CType(DB_el.Tag, SwitchBoardOM).Switchboards.Modules(CType(DB_el.Tag, SwitchBoardOM).Switchboards._ModulesCount - 1)
                                                        CType(switchboard_hide.TreeNode, db).HideConductor = True
                                                        Dim b_db As SwitchBoardOM = CType(DB_el.Tag, SwitchBoardOM).ActiveSwitchboard
                                                        Dim id = b_db.Switchboards.IndexOf(switchboard_hide)
                                                        If (id >= 0) Then
                                                            Dim removed_count As UInteger
                                                            CType(switchboard_hide.Tag, BaseOM).Internal._remove_conductor_other_source(id, removed_count)
                                                        End If
                                                        b_db.Regrow()
                                                    Else

                                                        Dim switchboard_cable As SwitchBoardOM = CType(DB_el.Tag, SwitchBoardOM).Switchboards.Modules(CType(DB_el.Tag, SwitchBoardOM).Switchboards._ModulesCount - 1)
                                                        If PDEntity1.DestinationLinks(0).EntityType = PDEntity.PDEntiryType.cable Then
                                                            Dim b_db As SwitchBoardOM = CType(DB_el.Tag, SwitchBoardOM).ActiveSwitchboard
                                                            PDEntity.setEOMCableCode(PDEntity1.DestinationLinks(0), switchboard_cable.TreeNode)
                                                            PDEntity.SetProtectiveDeviceDetails(PDEntity1.DestinationLinks(0), switchboard_cable.TreeNode)
                                                            Dim id = b_db.Switchboards.IndexOf(switchboard_cable)
                                                            If (id >= 0) Then
                                                                CType(switchboard_cable.Tag, BaseOM).Internal.install_conductor(id, CType(switchboard_cable.TreeNode, element).CableLabelForSchematic, Nothing, switchboard_cable.TreeNode)
                                                                b_db.Regrow()
                                                            End If
                                                        ElseIf PDEntity1.DestinationLinks(0).EntityType = PDEntity.PDEntiryType.busbar Then
                                                            PDEntity.SetBusbarDetails(PDEntity1.DestinationLinks(0), switchboard_cable.TreeNode)
                                                            setCableSymbolization(switchboard_cable.TreeNode, False, 0, 0, CType(switchboard_cable.TreeNode, element).it)
                                                            Dim b_db As SwitchBoardOM = CType(DB_el.Tag, SwitchBoardOM).ActiveSwitchboard
                                                            Dim id = b_db.Switchboards.IndexOf(switchboard_cable)
                                                            If (id >= 0) Then
                                                                CType(switchboard_cable.Tag, BaseOM).Internal.install_conductor(id, CType(switchboard_cable.TreeNode, element).CableLabelForSchematic, Nothing, switchboard_cable.TreeNode)
                                                                b_db.Regrow()
                                                            End If
                                                        End If
                                                    End If
                                                    If (ss2.VELROTEC_supply_method_index = 5) Then
                                                        ss2.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000010)
                                                    ElseIf (ss2.VELROTEC_supply_method_index = 4) Then
                                                        ss2.SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(100000008)
                                                    End If
                                                    ss2.Text = PDEntity1.EOMPrefix
                                                    ss2.TAG.GeneralDescription()
                                                    ss2.TAG.SourceKind = ss2.SupplySymbolName
                                                    ss2.TAG._RunLayout()

                                                    ' Marks the extra source as done, so the outer loop
                                                    ' will not build it again as its own package.
                                                    packages_done.Add(PDEntity1)
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' Re-activates this package's main supply after extra sources
                                    ' were attached, since installing them can change the active
                                    ' supply.
                                    new_main._schematics_control._ptr_root._activate_supply(ss.TAG)
                                End If
                            Catch ex As Exception

                            End Try

                            ' Fallback for elements whose LC magnitude had no match: the LC
                            ' selection of their device and of their incomer is set to the last
                            ' value. used_items stops the device settings from being reset twice
                            ' across packages.
                            For Each Xel In mappings_items
                                If (Xel.DeviceSettings IsNot Nothing AndAlso Not used_items.Contains(Xel)) Then
                                    used_items.Add(Xel)
                                    For Each ch In Xel.DeviceSettings
                                        For Each t In ch.Settings
                                            If (t.SettingType = DeviceIn.DeviceSetting.SettingTypes.LC) Then
                                                t.SelectedSettingIndex = t.SettingValues.Count - 1
                                            End If
                                        Next
                                    Next
                                End If
                                If (Xel.TreeNodeType = 2 AndAlso CType(Xel, db).useIncomerSC) Then
                                    Dim my_db As db = CType(Xel, db)
                                    If (my_db.DeviceSettingsIncomer IsNot Nothing) Then
                                        For Each ch In my_db.DeviceSettingsIncomer
                                            For Each t In ch.Settings
                                                If (t.SettingType = DeviceIn.DeviceSetting.SettingTypes.LC) Then
                                                    t.SelectedSettingIndex = t.SettingValues.Count - 1
                                                End If
                                            Next
                                        Next
                                    End If
                                End If
                            Next
                            If _MainForm.SplashScreenManager1.IsSplashFormVisible = True Then
                                _MainForm.SplashScreenManager1.CloseWaitForm()
                            End If
                            _MainForm.SplashScreenManager1.ShowWaitForm()
                            ' Calculations run once per package, on its fed board, before the
                            ' layout pass.
                            ApplyCalcs(_dbi, new_main, False)
                            ' Layout is enabled only for the progress run and then taken again
                            ' with a new Guid, so the next package is still built without layout.
                            ' Skip-layout leaves it suspended until the final EnableLayout.
                            If (Not frm.CheckBoxSkipLayout.Checked) Then
                                new_main.__schematics_control._ptr_root.EnableLayout(old_redraw_GUID1)
                                Dim importProgress As New Electrical2OMeditionImportProgress
                                importProgress.Label1.Text = "Fixing layout"
                                importProgress.ProgressBar1.Maximum = new_main.MultiThreadDbs.Count
                                importProgress.new_main = new_main
                                importProgress.OnlyActivePage = False
                                importProgress._redraw_guid = old_redraw_GUID
                                importProgress.supply = new_main.ActiveSupply
                                Electrical2OMeditionImportProgress.Run(importProgress)
                                old_redraw_GUID1 = new_main.__schematics_control._ptr_root.DisableLayout
                            End If
                        End If

                    Catch ex As Exception
                        ' Any failure while building a package closes the new window and stops
                        ' processing further sources. Execution still continues to the layout
                        ' block below.
                        MessageBox.Show("[1] Error importing file: " & ex.Message(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        If _MainForm.SplashScreenManager1.IsSplashFormVisible = True Then
                            _MainForm.SplashScreenManager1.CloseWaitForm()
                        End If
                        new_main.Close()
                        _MainForm.Cursor = Cursors.Default
                        Exit For
                    End Try
                End If
            Next
            GlobalData._flag_under_auto_import = False

            'layouting
            If (new_main.__schematics_control._ptr_root IsNot Nothing) Then
                new_main.__schematics_control._ptr_root.EnableLayout(old_redraw_GUID1)

                ' Each non-main supply gets its own page, and _page_post_op finishes that page.
                If (frm.CheckBoxPagesForSources.Checked) Then
                    For Each item In new_created_supplies
                        If _MainForm.SplashScreenManager1.IsSplashFormVisible = True Then
                            _MainForm.SplashScreenManager1.CloseWaitForm()
                        End If
                        _MainForm.SplashScreenManager1.ShowWaitForm()
                        SetWaitFormText("Paging: " & item.Text)
                        Dim my_tag As Object = item.TAG
                        new_main._schematics_control._ptr_root._create_layer(my_tag)
                        my_tag._page_post_op()
                    Next
                End If
                ' Returns to the first page and makes the first supply active and selected without
                ' firing tree-select events. Selection is attempted only when the node is in a
                ' tree, and its errors are ignored.
                If (s2 IsNot Nothing) Then
                    If (new_main.LayersComboBox.Items.Count > 0 AndAlso
                                new_main.LayersComboBox.SelectedIndex <> 0) Then
                        new_main.LayersComboBox.SelectedIndex = 0
                    End If
                    If (new_main.ActiveSupply IsNot s2) Then
                        With new_main.TreeView1
                            .SkipTreeSelectEvent = True
                            .BeginUpdate()
                            new_main._schematics_control._ptr_root._activate_supply(s2.TAG, False)
                            Try
                                If (s2.TreeView IsNot Nothing) Then
                                    .SelectedNode = s2
                                End If
                            Catch ex As Exception

                            End Try

                            .EndUpdate()
                        End With
                    End If
                End If
                new_main.UnderRevitSyncOrExternalImport = False
                If (new_main.TreeView1.Nodes.Count > 0 AndAlso new_main.TreeView1.Nodes(0).Nodes.Count > 0) Then
                    new_main.setActiveSupply(new_main.TreeView1.Nodes(0).Nodes(0), False)
                End If
                ' The thread-safe deserialization flag is raised only around updatecalcs and the
                ' multisource option, and cleared straight after.
                GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                new_main.updatecalcs(False)
                GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                ' User-defined diversity can only be applied after a first calculation pass, so a
                ' second updatecalcs runs when any board uses it.
                If (UserDefDiversDbs.Count > 0) Then
                    For Each item In UserDefDiversDbs
                        setDiversityToBoard(item, DesignAllowances)
                    Next
                    new_main.updatecalcs(False)
                End If

                PDImportAutoSize.PDAutoSizeAfterImport(new_main)

                If _MainForm.SplashScreenManager1.IsSplashFormVisible = True Then
                    _MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                PDImportAutoSize.PDAutoSizeReport()
                PDImportAutoSize.PDAutoSizeReset(Nothing)
                new_main._schematics_control.ActiveDoc.ZoomExtents()
                new_main._schematics_control._ptr_root.EnableRedraw(old_redraw_GUID)
                new_main.TreeView1.BeginUpdate()
                If s1 IsNot Nothing Then
                    s1.Expand()
                    If (s1.Nodes.Count > 0) Then
                        s1.Nodes(0).Expand()
                    End If
                End If
                new_main.TreeView1.EndUpdate()

                ' "*" marks the project as unsaved, matching the closing prompt to save.
                new_main.isSave = "*"
                new_main.Cursor = Cursors.Default
                new_main.TreeView1.SkipTreeSelectEvent = False
                GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                If (new_main.Options.CheckBoxTreeMultiSources.Checked) Then
                    new_main.AllowMultisourcesToolStripMenuItem.Checked = True
                End If
                GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                MessageBox.Show("Successful import. Please save the project.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Reached when the new window has no schematic root: the import is reported as
                ' failed and the window closed.
                _MainForm.Cursor = Cursors.Default
                ClearPDData()
                MessageBox.Show("Error importing the file!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                new_main.Close()
            End If

        End If
        ' Runs on every path that reaches the end, including a cancelled options dialog, so the
        ' module-level PD state does not leak into the next import.
        ClearPDData()

        _MainForm.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Local Commans and functions"
    ''' <summary>
    ''' Resolves the entry against the folder and accepts it only if the full path stays under it,
    ''' compared case-insensitively. The separator is appended first, so a sibling such as "C:\T2\x"
    ''' does not pass for folder "C:\T". Example: folder "C:\T\" with entry "..\x.txt" resolves to
    ''' "C:\x.txt" and is rejected.
    ''' </summary>
    Private Function IsZipEntryInsideFolder(ByVal folder As String, ByVal entryName As String) As Boolean
        Dim baseFull As String = System.IO.Path.GetFullPath(folder)
        If Not baseFull.EndsWith(System.IO.Path.DirectorySeparatorChar) Then
            baseFull &= System.IO.Path.DirectorySeparatorChar
        End If
        Dim target As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(baseFull, entryName))
        Return target.StartsWith(baseFull, System.StringComparison.OrdinalIgnoreCase)
    End Function



#End Region
End Module
