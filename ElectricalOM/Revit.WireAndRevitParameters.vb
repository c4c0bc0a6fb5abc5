' Transfers data from Revit XML export elements onto the program's circuit tree elements.
' rvt_UpdateNonStructure walks an XElement tree recursively. For each node it finds the matching
' element and applies description, plan prefix, points, power factor, load, protective device,
' spaces and notes. Each group of fields can be excluded, either by the element's own rvt_opt or,
' when that is Nothing, by the project-wide Revit_Exclude flags. Cable and installation-method
' data come either from explicit prof_ attributes or from a lookup keyed by element type and wire
' name. Elements whose cable data changed are queued in RVT_ElementsForCalc.
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.ElectricalDBFunctions
Imports ElectricalOMCommon.Tree
Imports JalnoRix
Imports PelmeRa.Primitives
Partial Module Revit


    ''' <summary>
    ''' Has two paths. When prof_W_ID is numeric and prof_M_ID exists and is not "None", the cable
    ''' comes from the prof_ attributes and Exit Sub skips the wire-name path. Any other prof_W_ID
    ''' value falls through to the wire-name lookup below.
    ''' </summary>
    Public Sub rvt_setWire(x As XElement, el As element, isnew As Boolean)
        ' Starts False. Each comparison is ORed in before its assignment, so it records whether
        ' any compared field differed from its old value. FilterElement, cable_element, cable_core
        ' and the short description are not compared.
        Dim hasChanges As Boolean
        If Not x.Attribute("prof_W_ID") Is Nothing Then
            If IsNumeric(x.Attribute("prof_W_ID").Value) AndAlso Not x.Attribute("prof_M_ID") Is Nothing AndAlso Not x.Attribute("prof_M_ID").Value = "None" Then
                If Not x.Attribute("prof_M_ID") Is Nothing Then

                    Dim prof_M_ID = x.Attribute("prof_M_ID").Value
                    Dim prof_W_ID = x.Attribute("prof_W_ID").Value
                    ' Only the first pipe-separated segment is kept as the cable standard, so
                    ' "A|B" gives "A".
                    Dim prof_W = x.Attribute("prof_W").Value.Split("|")(0)
                    Dim prog_cpc = x.Attribute("prof_CPC_INST").Value
                    hasChanges = hasChanges OrElse (el.cable <> CInt(prof_W_ID))

                    el.cable = CInt(prof_W_ID)

                    hasChanges = hasChanges OrElse (el.CableActualCode <> cables(el.cable)("code"))

                    el.CableActualCode = cables(el.cable)("code")


                    hasChanges = hasChanges OrElse (el.cable_code <> cables(el.cable)("code"))
                    el.cable_code = cables(el.cable)("code")
                    hasChanges = hasChanges OrElse (el._StandardForCable <> prof_W)
                    el._StandardForCable = prof_W

                    ' The temperature factor is the same fixed value whatever the conductor
                    ' material.
                    el.cable_element_temp_factor = 0.004
                    ' A conductor element of "Al" sets both FilterElement and cable_element to 1,
                    ' and any other value sets both to 0.
                    If cables(el.cable)("element") = "Al" Then
                        el.FilterElement = 1 : el.cable_element = 1
                    Else
                        el.FilterElement = 0 : el.cable_element = 0
                    End If
                    el._CableShortDiscription = getCableShortDescription(el.cable)


                    hasChanges = hasChanges OrElse (el.MethodCode <> prof_M_ID)
                    el.MethodCode = prof_M_ID
                    ' Joins the method table's fields with slashes, so method "A", submethod "1"
                    ' and phase "3" give "A/1/3".
                    el.install_method_code = methods(el.MethodCode)("method") & "/" & methods(el.MethodCode)("submethod") & "/" & methods(el.MethodCode)("phase")

                    hasChanges = hasChanges OrElse (el.CPC_Installation <> prog_cpc)
                    el.CPC_Installation = prog_cpc


                    If cables(el.cable)("core") = "M" Then
                        el.cable_core = 1
                    Else
                        el.cable_core = 0
                    End If

                    Dim ss1 As Double
                    ' s1 and s2 change only when their attribute parses as a Double. Otherwise the
                    ' old value stays and no change is recorded.
                    If Not x.Attribute("prof_SIZE") Is Nothing Then
                        If Double.TryParse(x.Attribute("prof_SIZE").Value, ss1) Then
                            hasChanges = hasChanges OrElse (el.s1 <> ss1)
                            el.s1 = ss1
                        End If
                    End If

                    Dim ss2 As Double
                    If Not x.Attribute("prof_CPC") Is Nothing Then
                        If Double.TryParse(x.Attribute("prof_CPC").Value, ss2) Then
                            hasChanges = hasChanges OrElse (el.s2 <> ss2)
                            el.s2 = ss2
                        End If
                    End If
                    ' The option checkboxes can only switch the LSF and LSZH flags on. An
                    ' unchecked box leaves the element's flag as it was.
                    If rvt_main.Options.CheckBoxLSFCable.Checked Then
                        hasChanges = hasChanges OrElse Not el._IsLSF

                        el._IsLSF = True
                    End If
                    If rvt_main.Options.CheckBoxLSZHCable.Checked Then
                        hasChanges = hasChanges OrElse Not el._IsLSZH

                        el._IsLSZH = True
                    End If
                    ' Symbolization is refreshed on every pass through this path, whether or not
                    ' anything changed.
                    ElectricalOMCommon.Electrical2OMeditionFunctions.setCableSymbolization(el, False, 0, 0, -1)
                    ' Only elements with a changed compared field are queued for recalculation.
                    If hasChanges Then
                        RVT_ElementsForCalc.Add(el)
                    End If
                End If
                Exit Sub
            End If

        End If
        ' The wire-name path is skipped when the project excludes wiring. It also needs both
        ' wire_name and wire_size, though wire_size is only checked for presence.
        If Not rvt_main.ProjectData.Revit_ExcludeWiring AndAlso Not x.Attribute("wire_name") Is Nothing AndAlso Not x.Attribute("wire_size") Is Nothing Then

            ' Called before every lookup on this path, ahead of any read of
            ' Revit_MapCableMethodCodes.
            Revit_SetMapCableMethodCodes()


            Dim ProfAssigned As Boolean = False

            ' The key joins the element type and wire name, so type 3 with wire "W1" gives "3_W1".
            ' Entry indexes used are 0 cable id, 1 method code, 2 conductor material and 3
            ' standard.
            Dim wirename As String = el.type & "_" & x.Attribute("wire_name").Value
            If Revit_MapCableMethodCodes IsNot Nothing AndAlso Revit_MapCableMethodCodes.ContainsKey(wirename) Then
                ProfAssigned = True
                el.cable = Revit_MapCableMethodCodes(wirename)(0)
                el.CableActualCode = cables(el.cable)("code")
                el.cable_code = cables(el.cable)("code")
                el._StandardForCable = Revit_MapCableMethodCodes(wirename)(3)
                el.cable_element_temp_factor = 0.004
                ' Here the conductor material comes from the map entry, not from the cables table
                ' as in the explicit path.
                If Revit_MapCableMethodCodes(wirename)(2) = "Al" Then
                    el.FilterElement = 1 : el.cable_element = 1
                Else
                    el.FilterElement = 0 : el.cable_element = 0
                End If
                If cables(el.cable)("core") = "M" Then
                    el.cable_core = 1
                Else
                    el.cable_core = 0
                End If
                el._CableShortDiscription = getCableShortDescription(el.cable)

                el.MethodCode = Revit_MapCableMethodCodes(wirename)(1)


                el.install_method_code = methods(el.MethodCode)("method") & "/" & methods(el.MethodCode)("submethod") & "/" & methods(el.MethodCode)("phase")
                ' CPC installation and symbolization are set only for new elements, and this path
                ' neither tracks changes nor queues for recalculation. For multicore cables, any
                ' armour_en other than "No" gives "Cable armour". Single-core cables keep their
                ' existing CPC installation.
                If isnew Then
                    If el.cable_core = 1 Then
                        If Not cables(el.cable)("armour_en") = "No" Then
                            el.CPC_Installation = "Cable armour"
                        Else
                            el.CPC_Installation = "Integral conductor"
                        End If
                    End If
                    setCableSymbolization(el, False, 0, 0, -1)

                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' The id comes from FamilyInstanceId when present, otherwise from rvt_id. Child elements are
    ''' visited at the end with first set to False, whether or not this node matched.
    ''' </summary>
    Public Sub rvt_UpdateNonStructure(xe As XElement, first As Boolean)
        Dim id As String
        If Not xe.Attribute("rvt_id") Is Nothing OrElse Not xe.Attribute("FamilyInstanceId") Is Nothing Then
            If Not xe.Attribute("FamilyInstanceId") Is Nothing Then
                id = xe.Attribute("FamilyInstanceId").Value
            Else
                id = xe.Attribute("rvt_id").Value
            End If
            Dim isSpare As Boolean = False
            Dim isSpace As Boolean = False
            ' A missing attribute leaves its flag at the False default. If isSpare
            ' is read before isSpace fails, its value is kept.
            Try
                If Not xe.Attribute("isSpare") Is Nothing Then isSpare = xe.Attribute("isSpare").Value
                If Not xe.Attribute("isSpace") Is Nothing Then isSpace = xe.Attribute("isSpace").Value
            Catch ex As Exception

            End Try
            ' Spare and space entries are not updated, but their children are still visited.
            If Not isSpare AndAlso Not isSpace Then

                Dim el As db = Nothing
                ' Lookups run in order: key node, then family-instance node, then the plan-prefix
                ' match. OrElse means CheckGetDBWithSameRVTPlanPrefix runs only when both id
                ' lookups fail, and it can return the panel through el.
                If Not rvt_main.getRVT_KeyNode(id) Is Nothing OrElse Not rvt_main.getRVT_FamilyInstIdNode(id) Is Nothing OrElse CheckGetDBWithSameRVTPlanPrefix(xe, first, Nothing, el) Then
                    Dim bfe As element = Nothing
                    Dim isFrI As Boolean = False
                    ' A plan-prefix match takes precedence. isFrI is set only for a
                    ' family-instance match and later decides which XML node SetPanelSpces
                    ' receives.
                    If Not el Is Nothing Then
                        bfe = el
                    ElseIf Not rvt_main.getRVT_KeyNode(id) Is Nothing Then
                        bfe = rvt_main.getRVT_KeyNode(id)
                    ElseIf Not rvt_main.getRVT_FamilyInstIdNode(id) Is Nothing Then
                        bfe = rvt_main.getRVT_FamilyInstIdNode(id)
                        isFrI = True
                    End If
                    If Not bfe Is Nothing Then
                        ' Called before any field on the element is changed.
                        RVT_RecordProperties(bfe)

                        ' The old description and point count are kept so the general description
                        ' is rebuilt only when either one changes.
                        Dim oldDesc As String = bfe.Description
                        Dim oldnum As Integer = bfe._num
                        rvt_setLength(xe, bfe)
                        rvt_setEquipmentType(xe, bfe)

                        ' The element's rvt_opt flag, when present, overrides the project-wide
                        ' exclusion. The project flag is read only when rvt_opt is Nothing.
                        If (Not bfe.rvt_opt Is Nothing AndAlso Not bfe.rvt_opt.ExcDescr) OrElse (bfe.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeDescription) Then
                            ' A panel takes its description from its first child only. That child
                            ' must itself be a panel and supplies txt, or id if txt is missing. A
                            ' non-panel first child ends the loop with the description unchanged.
                            If Not xe.Attribute("isPanel") Is Nothing AndAlso xe.Attribute("isPanel").Value Then
                                For Each c As XElement In xe.Elements
                                    If Not c.Attribute("isPanel") Is Nothing AndAlso c.Attribute("isPanel").Value Then
                                        If Not c.Attribute("txt") Is Nothing Then
                                            bfe._Description = c.Attribute("txt").Value
                                        Else
                                            bfe._Description = c.Attribute("id").Value
                                        End If
                                        Exit For
                                    Else
                                        Exit For
                                    End If

                                Next
                            Else
                                bfe._Description = xe.Attribute("load_name").Value

                            End If
                        End If

                        ' The XML id becomes the plan prefix unless prefixes are excluded or the
                        ' id equals the new description.
                        If Not rvt_main.ProjectData.Revit_ExcludePrefix AndAlso Not xe.Attribute("id") Is Nothing AndAlso Not bfe._Description = xe.Attribute("id").Value Then bfe._PlanPrefix = xe.Attribute("id").Value
                        If ((Not bfe.rvt_opt Is Nothing AndAlso Not bfe.rvt_opt.ExcNoPoints) OrElse (bfe.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludePoints)) AndAlso Not xe.Attribute("num") Is Nothing Then
                            bfe._num = CInt(xe.Attribute("num").Value)
                            ' A point count of 0 is stored as 1.
                            If bfe.num = 0 Then bfe._num = 1
                        End If
                        ' Power factor uses the per-element ExcLoad flag but the project-wide
                        ' Revit_ExcludePf flag. A numeric prof_pf overrides pf.
                        If ((Not bfe.rvt_opt Is Nothing AndAlso Not bfe.rvt_opt.ExcLoad) OrElse (bfe.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludePf)) AndAlso Not xe.Attribute("pf") Is Nothing Then
                            bfe._pf = CDbl(xe.Attribute("pf").Value)
                            If Not xe.Attribute("prof_pf") Is Nothing AndAlso IsNumeric(xe.Attribute("prof_pf").Value) Then bfe._pf = CDbl(xe.Attribute("prof_pf").Value)
                        End If
                        If (Not bfe.rvt_opt Is Nothing AndAlso Not bfe.rvt_opt.ExcLoad) OrElse (bfe.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeLoad) Then
                            If Not xe.Attribute("prof_df") Is Nothing AndAlso IsNumeric(xe.Attribute("prof_df").Value) Then
                                bfe._dfSaved = xe.Attribute("prof_df").Value
                                bfe.df = bfe._dfSaved
                            End If
                            If Not xe.Attribute("prof_harmonics") Is Nothing AndAlso IsNumeric(xe.Attribute("prof_harmonics").Value) Then
                                bfe._Harmonic = xe.Attribute("prof_harmonics").Value
                            End If
                            ' Explicit watts mark the load as not a total circuit load. The motor
                            ' starter rating then comes from getAmps at the parent panel's
                            ' voltage, which is VoltsThreePhase only for a type 3 parent that is
                            ' not phase-to-phase.
                            If Not xe.Attribute("prof_watts") Is Nothing AndAlso IsNumeric(xe.Attribute("prof_watts").Value) Then
                                bfe._watt = CDbl(xe.Attribute("prof_watts").Value)
                                bfe._TotalCircuitLoad = False
                                Dim elex As db = bfe.Parent

                                Dim VoltsPhase As Double = elex.VoltsPhase
                                If elex.IsPhPh Then
                                    VoltsPhase = elex.VoltsPhase
                                ElseIf elex.type = 3 Then
                                    VoltsPhase = elex.VoltsThreePhase

                                End If

                                bfe._MotorStarterRating = Math.Round(bfe.getAmps(bfe.type, VoltsPhase), 2)

                            ElseIf Not xe.Attribute("apparent_current") Is Nothing Then
                                bfe.Ib = xe.Attribute("apparent_current").Value
                                bfe._MotorStarterRating = Math.Round(bfe.Ib, 2)
                                If bfe.type = 3 Then
                                    Dim apparent_current_a As Double = xe.Attribute("apparent_current_a").Value
                                    Dim apparent_current_b As Double = xe.Attribute("apparent_current_b").Value
                                    Dim apparent_current_c As Double = xe.Attribute("apparent_current_c").Value
                                    Dim powerA As Double = 230 * bfe.pf * apparent_current_a
                                    Dim powerB As Double = 230 * bfe.pf * apparent_current_b

                                    Dim powerC As Double = 230 * bfe.pf * apparent_current_c

                                    bfe._watt = Math.Round(powerA + powerB + powerC)
                                Else
                                    bfe._watt = Math.Round(230 * bfe.pf * bfe.Ib)
                                End If
                                bfe._TotalCircuitLoad = True

                            End If
                        End If
                        ' Cleared first so that only rvt_setPD can request a CPD raise, which then
                        ' runs once here. The flag is cleared again after the panel spaces are
                        ' set.
                        bfe.RaiseCPDRequired = False
                        If (Not bfe.rvt_opt Is Nothing AndAlso Not bfe.rvt_opt.ExcDevice) OrElse (bfe.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeRating) Then
                            Revit.rvt_setPD(xe, bfe)
                        End If

                        If bfe.RaiseCPDRequired Then
                            bfe.RaiseCPD()

                        End If

                        rvt_setSpaces(xe, bfe)
                        If Not oldDesc = bfe.Description Or Not oldnum = bfe._num Then
                            ' Assumes ExtendedTag holds a CircuitOM.
                            CType(bfe.ExtendedTag, CircuitOM).GeneralDescription(False)

                        End If

                        SetEOM_RevitParameters(bfe, xe)
                        ' SetPanelSpces gets the node itself on the first call, for
                        ' family-instance matches, or when the node has no children. Otherwise it
                        ' gets the first child node cast to XElement.
                        If TypeOf bfe Is db Then
                            Dim panel As db = bfe
                            If first Then
                                SetPanelSpces(xe, panel)
                            ElseIf isFrI Then
                                SetPanelSpces(xe, panel)
                            ElseIf xe.FirstNode IsNot Nothing Then
                                SetPanelSpces(CType(xe.FirstNode, XElement), panel)
                            Else
                                SetPanelSpces(xe, panel)
                            End If

                        End If
                        bfe.RaiseCPDRequired = False
                        ' The note and tree text are refreshed last, so they reflect every field
                        ' set above.
                        bfe.RefreshNote(False)
                        ElectricalOMCommon.element.SetNodeText(bfe, False, Nothing, False)

                    End If
                End If
            End If
        End If

        For Each x As XElement In xe.Elements
            Revit.rvt_UpdateNonStructure(x, False)

        Next
    End Sub
    ''' <summary>
    ''' Notes are applied only when the attribute is non-empty, so an empty value keeps existing
    ''' notes. For element-type nodes that have a valvanix_row, the notes are also written to
    ''' REMARKS.
    ''' </summary>
    Public Sub SetEOM_RevitParameters(el As element, xe As XElement)

        If Not xe.Attribute("EOM_Notes") Is Nothing AndAlso Not xe.Attribute("EOM_Notes").Value Is Nothing AndAlso xe.Attribute("EOM_Notes").Value.Length > 0 Then
            el.NotesForSchematic = xe.Attribute("EOM_Notes").Value
            If el.TreeNodeType = element.EnumTreeNodeType.element AndAlso Not el.valvanix_row Is Nothing AndAlso el.NotesForSchematic.Length > 0 Then el.valvanix_row.REMARKS = el.NotesForSchematic

        End If


    End Sub
    ''' <summary>
    ''' Runs only when the old node has a tag and the new element is not an SPD. It then gives the
    ''' new element the Devices and ExternalDevices of the old node's CircuitOM tag and sets the
    ''' template, availability and recreation flags.
    ''' </summary>
    Public Sub rvt_prepare_devices(newe As element, olde As element)

        If Not CType(olde, Tree.TreeNode).Tag Is Nothing AndAlso Not newe.SPD Then
            newe.SaveTemplate = True

            newe._devices = CType(CType(olde, Tree.TreeNode).Tag, CircuitOM).Devices
            newe._external_devices = CType(CType(olde, Tree.TreeNode).Tag, CircuitOM).ExternalDevices
            newe.DevicesAvailable = True
            newe.__UnderRevitRecriation = True

        End If
    End Sub

End Module
