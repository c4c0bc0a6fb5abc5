' Reads one circuit node from the XML and creates, reuses or replaces the matching element under
' panel db. rvt_AddCircuit first builds the circuit's key and looks up any earlier node for that
' key through rvt_main.getRVT_KeyNode. It then keeps, copies or rebuilds that element and applies
' the spare, load, device and wiring data from the XML. Finally it places the element in db.Nodes,
' filling freed slots with spares and choosing phase colours, and refreshes CPD and the
' description. It writes to shared lists and counters (rvt_found_ids, Rvt_Fc_Count, FloadingLoads,
' RVT_FloatingLoadsOrigins, RVT_AllNodesAdded) that the rest of the import reads. isRvtBTSSection
' is a separate test on the EOM_Kind attribute.
Imports System.Xml
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.Primitives
Imports MathNet.Numerics
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.vdMath
Partial Public Module Revit

    ''' <summary>
    ''' Builds or refreshes the element for circuit node xe inside panel db. NewObject stays True
    ''' unless a switchboard reuses or copies the existing node. already_exists only records whether
    ''' an element was found for the key. Together the two flags decide whether a default kind is
    ''' set, whether a cable ID is generated, and whether CPD is raised again at the end.
    ''' </summary>
    Public Sub rvt_AddCircuit(ByVal xe As Xml.Linq.XElement, ByVal db As db, ByVal index_xml As Integer, ByRef next_num As String, ByRef running_way As Integer)
        Dim new_element As element
        Dim NewObject As Boolean = True
        Dim already_exists As Boolean = False
        ' The id attribute must be present. It becomes Rvt_Way, the default plan prefix and part
        ' of a generated key.
        Dim circuit_id As String = xe.Attribute("id").Value
        Dim rvt_Prof_Family As String
        Dim rvt_EOM_Kind As String
        If xe.Attribute("EOM_Kind") IsNot Nothing Then
            rvt_EOM_Kind = xe.Attribute("EOM_Kind").Value
        Else
            rvt_EOM_Kind = ""
        End If
        ' Both flags must be present as attributes; their text is converted to Boolean, so values
        ' such as True and False are expected.
        Dim isSpare As Boolean = xe.Attribute("isSpare").Value
        Dim isSpace As Boolean = xe.Attribute("isSpace").Value
        Dim rvt_id As String
        ' Key rules: an explicit rvt_id attribute wins. Otherwise the circuit id is prefixed with
        ' the panel's Rvt_Key, or with m: when the panel has none. Example: Rvt_Key P1 and id 12
        ' give P1:12, and no key gives m:12.
        If xe.Attribute("rvt_id") IsNot Nothing Then
            rvt_id = xe.Attribute("rvt_id").Value
        ElseIf db.Rvt_Key Is Nothing OrElse db.Rvt_Key.Length = 0 Then
            rvt_id = "m:" + circuit_id
        Else
            rvt_id = db.Rvt_Key + ":" + circuit_id
        End If
        ' When the attribute is absent, rvt_Prof_Family stays Nothing and is copied as such into
        ' Rvt_Fam.
        If xe.Attribute("prof_Family") IsNot Nothing Then
            rvt_Prof_Family = xe.Attribute("prof_Family").Value
        End If
        ' Holds the old position of a replaced node so spares can refill it later; -1 means there
        ' is no slot to refill.
        Dim existing_index As Integer = -1
        ' The floating origin and the user figures are captured before the old node is removed, so
        ' a rebuilt element can get them back.
        Dim FloatingOriginPoint As gPoint = Nothing
        Dim _rvt_UserFiguresOf As List(Of vdFigure) = Nothing
        ' Only a key node that is an element counts as an existing circuit; any other node falls
        ' through to the new-element branch.
        If rvt_main.getRVT_KeyNode(rvt_id) IsNot Nothing AndAlso TypeOf (rvt_main.getRVT_KeyNode(rvt_id)) Is element Then
            already_exists = True
            _rvt_UserFiguresOf = RVT_UserFiguresOf(rvt_main.getRVT_KeyNode(rvt_id))
            If CType(rvt_main.getRVT_KeyNode(rvt_id), element).Floating Then
                FloatingOriginPoint = DirectCast(rvt_main.getRVT_KeyNode(rvt_id).ExtendedTag, LayoutOM).Origin(False).Clone
            End If
            ' Outside a switchboard the circuit is always rebuilt as a fresh element. It mirrors
            ' the old one, keeps its Key and receives devices from a copy of the old node, and the
            ' old node is then detached from its parent.
            If Not db.isSwitchboard Then
                new_element = New element()
                rvt_main.InitValvanix_elementLoad(new_element)
                ' RVT_ForceReplace marks the panel as changed. The reuse test in the switchboard
                ' branch reads this flag on the parent.
                db.RVT_ForceReplace = True
                Dim existing_element As element = rvt_main.getRVT_KeyNode(rvt_id)
                new_element._mirror(existing_element)
                new_element.Key = existing_element.Key
                new_element.SetName()
                ' The copy passed here is made while the old node is still attached, since the
                ' node is removed just after.
                rvt_prepare_devices(new_element, rvt_main.copy_element(rvt_main.getRVT_KeyNode(rvt_id)))
                If rvt_main.getRVT_KeyNode(rvt_id).Parent IsNot Nothing Then
                    rvt_main.getRVT_KeyNode(rvt_id).Remove()
                End If
            Else
                ' Inside a switchboard, a changed EOM kind discards the old node and starts a new
                ' element mirrored from it.
                If CType(rvt_main.getRVT_KeyNode(rvt_id), element).Rvt_EOM_Kind <> rvt_EOM_Kind Then
                    rvt_main.getRVT_KeyNode(rvt_id).Remove()
                    new_element = New element()
                    new_element._mirror(rvt_main.getRVT_KeyNode(rvt_id))
                    rvt_main.InitValvanix_elementLoad(new_element)
                    db.RVT_ForceReplace = True
                ElseIf rvt_main.getRVT_KeyNode(rvt_id).Parent IsNot Nothing AndAlso CType(rvt_main.getRVT_KeyNode(rvt_id).Parent, element).Rvt_Way = db.Rvt_Way AndAlso CType(rvt_main.getRVT_KeyNode(rvt_id), element).Rvt_Way = circuit_id AndAlso Not CType(rvt_main.getRVT_KeyNode(rvt_id).Parent, db).RVT_ForceReplace Then
                    new_element = rvt_main.getRVT_KeyNode(rvt_id)
                    RVT_RecordProperties(new_element)
                    rvt_prepare_devices(new_element, rvt_main.copy_element(rvt_main.getRVT_KeyNode(rvt_id)))
                    NewObject = False
                Else
                    ' Otherwise a copy takes the node's place. The parent is flagged and the old
                    ' index is saved before removal, so the slot can be refilled with spares
                    ' during placement.
                    new_element = rvt_main.copy_element(rvt_main.getRVT_KeyNode(rvt_id), True)
                    rvt_prepare_devices(new_element, rvt_main.copy_element(rvt_main.getRVT_KeyNode(rvt_id)))
                    If rvt_main.getRVT_KeyNode(rvt_id).Parent IsNot Nothing Then
                        CType(rvt_main.getRVT_KeyNode(rvt_id).Parent, db).RVT_ForceReplace = True
                        existing_index = rvt_main.getRVT_KeyNode(rvt_id).Index
                        rvt_main.getRVT_KeyNode(rvt_id).Remove()
                    End If
                    NewObject = False
                End If
            End If

        Else
            ' No matching element exists, so a blank element is initialised and the panel is
            ' flagged for replacement.
            new_element = New element()
            rvt_main.InitValvanix_elementLoad(new_element)
            db.RVT_ForceReplace = True
        End If
        ' Description and count are captured before any XML is applied. The comparison at the end
        ' uses them to regenerate the general description only when either value changed.
        Dim ElDescr As String = new_element.Description
        Dim ElNum As Integer = new_element._num 'evitare conferme inutili CPD
        new_element.Rvt_Key = rvt_id
        new_element.Rvt_Way = circuit_id
        new_element.Rvt_EOM_Kind = rvt_EOM_Kind
        new_element.Rvt_Fam = rvt_Prof_Family
        ' Every processed key is recorded in rvt_found_ids. Under the key rules above, rvt_id is
        ' empty only when an rvt_id attribute is present and empty.
        If rvt_id.Length > 0 Then
            rvt_found_ids.Add(rvt_id)
        End If
        ' Spare and space circuits take this short path. Only new objects get kind 1000, zero
        ' watts and a default description, so a reused spare keeps its earlier values.
        If isSpace OrElse isSpare Then
            If NewObject Then
                With new_element
                    ._kind = "1000"
                    ._PlanPrefix = circuit_id
                    ._watt = 0
                    ' A three-pole spare becomes three-phase only in a switchboard whose panel
                    ' type is 3.
                    If db.isSwitchboard AndAlso db.type = 3 AndAlso xe.Attribute("poles") IsNot Nothing AndAlso xe.Attribute("poles").Value = "3" Then
                        ._type = 3
                    End If
                    If isSpace Then
                        .Rvt_Type = element.EnumRevitType.Space
                        If xe.Attribute("load_name") IsNot Nothing Then
                            ._Description = xe.Attribute("load_name").Value
                        Else
                            ._Description = "Spare"
                        End If
                        ._useCPD = False
                    Else
                        .Rvt_Type = element.EnumRevitType.Spare
                        If xe.Attribute("load_name") IsNot Nothing Then
                            ._Description = xe.Attribute("load_name").Value
                        Else
                            ._Description = "Spare"
                        End If
                    End If
                    mapValvanixKind(new_element)
                End With
            End If
            ' Single-phase panels pass their own colour down. Otherwise the colour follows the
            ' preceding node in the cycle Sienna, Black, Gray, Sienna. Example: a Black
            ' predecessor gives Gray. An unknown colour, no predecessor or an empty panel gives
            ' Sienna.
            If db.type = 1 Then
                new_element.__color = db.__color
            ElseIf db.Nodes.Count > 0 Then
                Dim lastel_last As element = Nothing
                ' If the element is already in the panel, its own predecessor is used, so the
                ' first node has none and gets Sienna. Otherwise the panel's last node counts as
                ' the predecessor.
                If db.Nodes.Contains(new_element) Then
                    Dim current_index As Integer = db.Nodes.IndexOf(new_element)
                    If current_index > 0 Then
                        lastel_last = db.Nodes(current_index - 1)
                    End If
                Else
                    lastel_last = db.Nodes(db.Nodes.Count - 1)
                End If
                If lastel_last Is Nothing Then
                    new_element.__color = Drawing.Color.Sienna
                ElseIf lastel_last.Color = Drawing.Color.Gray Then
                    new_element.__color = Drawing.Color.Sienna
                ElseIf lastel_last.Color = Drawing.Color.Black Then
                    new_element.__color = Drawing.Color.Gray
                ElseIf lastel_last.Color = Drawing.Color.Sienna Then
                    new_element.__color = Drawing.Color.Black
                Else
                    new_element.__color = Drawing.Color.Sienna
                End If
            Else
                new_element.__color = Drawing.Color.Sienna
            End If
        Else
            ' Ordinary circuits: CPD automation is held off during the import, and the phase type
            ' is read from the XML before any kind or load is applied.
            new_element.Rvt_Type = element.EnumRevitType.Circuit
            new_element.RaiseCPDRequired = False 'durante lesportazione eview non fa le operazioni automatiche
            rvt_setType(xe, new_element, db)
            If isSpace OrElse isSpare Then
                With new_element
                    ._kind = "1000"
                    ._PlanPrefix = circuit_id
                    ._watt = 0
                    If db.isSwitchboard AndAlso db.type = 3 AndAlso xe.Attribute("poles") IsNot Nothing AndAlso xe.Attribute("poles").Value = "3" Then
                        ._type = 3
                    End If
                    If isSpace Then
                        .Rvt_Type = element.EnumRevitType.Space
                        If xe.Attribute("load_name") IsNot Nothing Then
                            ._Description = xe.Attribute("load_name").Value
                        ElseIf circuit_id.ToLower <> "spare" Then
                            ._Description = "Spare"
                        End If
                        ._useCPD = False
                    Else
                        .Rvt_Type = element.EnumRevitType.Spare
                        If xe.Attribute("load_name") IsNot Nothing Then
                            ._Description = xe.Attribute("load_name").Value
                        ElseIf circuit_id.ToLower <> "spare" Then
                            ._Description = "Spare"
                        End If
                    End If
                    mapValvanixKind(new_element)
                End With
            Else
                ' Only a circuit that is new to the model gets a default kind, 7 for three-phase
                ' and 25 otherwise. rvt_setKind may then override it.
                If NewObject AndAlso Not already_exists Then
                    If new_element.type = 3 Then
                        new_element._kind = "7"
                    Else
                        new_element._kind = "25"
                    End If
                    mapValvanixKind(new_element)
                End If
                rvt_setKind(xe, new_element, NewObject AndAlso Not already_exists)
                rvt_setLength(xe, new_element)
                rvt_setEquipmentType(xe, new_element)
                ' Each block below uses the same gate: the element's own rvt_opt exclusion decides
                ' when it is present, otherwise the project-wide Revit exclusion setting does.
                If (new_element.rvt_opt IsNot Nothing AndAlso Not new_element.rvt_opt.ExcDescr) OrElse (new_element.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeDescription) Then
                    If xe.Attribute("load_name") IsNot Nothing Then
                        new_element._Description = xe.Attribute("load_name").Value
                    End If
                End If
                If Not rvt_main.ProjectData.Revit_ExcludePrefix AndAlso xe.Attribute("id") IsNot Nothing Then
                    new_element._PlanPrefix = xe.Attribute("id").Value
                End If
                If (new_element.rvt_opt IsNot Nothing AndAlso Not new_element.rvt_opt.ExcNoPoints) OrElse (new_element.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludePoints) Then

                    ' A count of 0 or below is forced to 1.
                    If xe.Attribute("num") IsNot Nothing Then
                        new_element._num = xe.Attribute("num").Value
                        If new_element._num <= 0 Then
                            new_element._num = 1
                        End If
                    End If
                End If
                If (new_element.rvt_opt IsNot Nothing AndAlso Not new_element.rvt_opt.ExcLoad) OrElse (new_element.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludePf) Then
                    ' A numeric prof_pf overrides pf. The result must lie above 0 and up to 1; for
                    ' example, 1.2 or 0 becomes 1. Without a pf attribute, prof_pf is ignored.
                    If xe.Attribute("pf") IsNot Nothing Then
                        new_element._pf = xe.Attribute("pf").Value
                        If xe.Attribute("prof_pf") IsNot Nothing AndAlso IsNumeric(xe.Attribute("prof_pf").Value) Then
                            new_element._pf = xe.Attribute("prof_pf").Value
                        End If
                        If new_element._pf <= 0 OrElse new_element._pf > 1 Then
                            new_element._pf = 1
                        End If
                    End If
                End If
                If (new_element.rvt_opt IsNot Nothing AndAlso Not new_element.rvt_opt.ExcLoad) OrElse (new_element.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeLoad) Then
                    ' A numeric prof_df is stored both in _dfSaved and in the live df value.
                    If xe.Attribute("prof_df") IsNot Nothing AndAlso IsNumeric(xe.Attribute("prof_df").Value) Then
                        new_element._dfSaved = xe.Attribute("prof_df").Value
                        new_element.df = new_element._dfSaved
                    End If
                    If xe.Attribute("prof_harmonics") IsNot Nothing AndAlso IsNumeric(xe.Attribute("prof_harmonics").Value) Then
                        new_element._Harmonic = xe.Attribute("prof_harmonics").Value
                    End If
                    ' Load priority: a numeric prof_watts sets the watts directly and a current is
                    ' derived from them. Otherwise apparent_current sets Ib and the watts are
                    ' derived from it. _TotalCircuitLoad records which of the two was given.
                    If xe.Attribute("prof_watts") IsNot Nothing AndAlso IsNumeric(xe.Attribute("prof_watts").Value) Then
                        new_element._watt = xe.Attribute("prof_watts").Value
                        new_element._TotalCircuitLoad = False
                        ' The voltage passed to getAmps is the phase voltage, except for a type-3
                        ' panel that is not IsPhPh, which uses the three-phase voltage.
                        Dim DB_Un As Double = db.VoltsPhase
                        If db.IsPhPh Then
                            DB_Un = db.VoltsPhase
                        Else
                            If db.type = 3 Then
                                DB_Un = db.VoltsThreePhase
                            End If
                        End If
                        ' The current from getAmps, rounded to two decimals, is stored as
                        ' _MotorStarterRating.
                        new_element._MotorStarterRating = Math.Round(new_element.getAmps(new_element.type, DB_Un), 2)
                    ElseIf xe.Attribute("apparent_current") IsNot Nothing Then
                        new_element.Ib = xe.Attribute("apparent_current").Value
                        new_element._MotorStarterRating = Math.Round(new_element.Ib, 2)
                        ' Watts are 230 times pf times current, summed per phase for three-phase
                        ' circuits, which then need the a, b and c attributes. Example: pf 0.9 and
                        ' phase currents of 10, 10 and 12 A give 207 × 32 = 6624 W.
                        If new_element.type = 3 Then
                            Dim current_a As Double = xe.Attribute("apparent_current_a").Value
                            Dim current_b As Double = xe.Attribute("apparent_current_b").Value
                            Dim current_c As Double = xe.Attribute("apparent_current_c").Value
                            Dim wa As Double = 230 * new_element.pf * current_a
                            Dim wb As Double = 230 * new_element.pf * current_b
                            Dim wc As Double = 230 * new_element.pf * current_c
                            new_element._watt = Math.Round(wa + wb + wc)
                        Else
                            new_element._watt = Math.Round(230 * new_element.pf * new_element.Ib)
                        End If
                        new_element._TotalCircuitLoad = True
                    End If
                End If
            End If
            ' The counter advances for every non-spare circuit, so generated cable IDs such as
            ' rvt-f-5 differ across the import. Elements that already existed keep their cable ID.
            Rvt_Fc_Count += 1
            If NewObject Then
                If Not already_exists Then
                    new_element._CableID = "rvt-f-" & Rvt_Fc_Count
                End If
                ' For new objects, the last character of EOM_Kind selects a special role. 1 gives
                ' kind 999 with the panel type and unit values. 2 turns on SPD at kind 1000 with
                ' zero watts and new SPDSettings initialised for the type and DC flag. 3 marks the
                ' load as floating.
                If rvt_EOM_Kind.EndsWith("1") Then
                    new_element._kind = "999"
                    new_element.type = db.type
                    new_element.pf = 1
                    new_element._num = 1
                    new_element._TotalCircuitLoad = False
                ElseIf rvt_EOM_Kind.EndsWith("2") Then
                    new_element._kind = "1000"
                    new_element.type = db.type
                    new_element.pf = 1
                    new_element._num = 1
                    new_element.SPD = True
                    new_element.SPDSettings = New SPDSettings()
                    new_element.SPDSettings.Init(new_element.type, new_element.DC)
                    new_element._watt = 0
                    mapValvanixKind(new_element)
                ElseIf rvt_EOM_Kind.EndsWith("3") Then
                    new_element.Floating = True
                End If
            End If
        End If
        ' A single-phase panel holds only single-phase circuits. A three-phase one is reset to
        ' kind 25 after a warning, and the splash form is closed before the message box is shown.
        If db.type = 1 Then
            new_element.__color = db.__color
            If new_element._type = 3 Then
                new_element._kind = "25"
                If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    _MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                MessageBox.Show("Please check circuit: " & new_element.Description & " (ID:" & rvt_id & ") in Panel:" & db.Description & " for phase consistency." & vbNewLine & vbNewLine & "Please make sure the phases are defined correctly in the Revit model!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            new_element._type = 1
        End If
        ' Without a TypeElement, a kind is set from the phase: 25 for single-phase and 8 for
        ' three-phase.
        If new_element.TypeElement Is Nothing Then
            If new_element.type = 1 Then
                new_element._kind = "25"
            ElseIf new_element.type = 3 Then
                new_element._type = 3
                new_element._kind = "8"
            End If
        End If
        new_element.RaiseCPDRequired = False 'durante lesportazione eview non fa le operazioni automatiche
        ' The device, spaces, Revit parameters and wiring are applied only after type and kind are
        ' settled. Rating and wiring follow the same exclusion gate as the load data.
        If (new_element.rvt_opt IsNot Nothing AndAlso Not new_element.rvt_opt.ExcDevice) OrElse (new_element.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeRating) Then
            rvt_setPD(xe, new_element)
        End If
        rvt_setSpaces(xe, new_element)
        SetEOM_RevitParameters(new_element, xe)
        new_element.InstallationMethodComply = True
        If (new_element.rvt_opt IsNot Nothing AndAlso Not new_element.rvt_opt.ExcCable) OrElse (new_element.rvt_opt Is Nothing AndAlso Not rvt_main.ProjectData.Revit_ExcludeWiring) Then
            ' The last argument tells rvt_setWire whether the circuit is new to the model.
            rvt_setWire(xe, new_element, NewObject AndAlso Not already_exists)
        End If
        ' Floating loads are queued. The origin saved at the start is attached when the replaced
        ' node was floating.
        If new_element.Floating Then
            FloadingLoads.Add(new_element)
            If FloatingOriginPoint IsNot Nothing Then
                RVT_FloatingLoadsOrigins.Add(new_element, FloatingOriginPoint)
            End If
        End If
        ' Placement runs only when the element is not already a child of db, so a node reused in
        ' place skips it.
        If new_element.Parent IsNot db Then
            If db IsNot Nothing AndAlso db.TreeNodeType = element.EnumTreeNodeType.Element Then
                ' A three-phase circuit under an element-type panel that is DC or has
                ' _TransformerDC set is refused. A warning is shown and the method returns without
                ' adding the circuit.
                If DirectCast(db, element).DC OrElse db._TransformerDC Then
                    If new_element.type = 3 Then
                        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then
                            _MainForm.SplashScreenManager1.CloseWaitForm()
                        End If
                        MessageBox.Show("The 3 Phase equipment" & """" + new_element.Description + """" + " cannot be connected to the DC system: " + db.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub

                    End If
                End If
            End If
            ' Tree changes are bracketed by the start and stop pasting calls, and every path
            ' between them reaches the stop call.
            rvt_main.TreeView1.RaiseStartPastingTree()
            If new_element.Parent IsNot Nothing Then
                If TypeOf (new_element.Parent) Is db Then
                    If Not DirectCast(new_element.Parent, db).isSwitchboard Then
                        With DirectCast(new_element.Parent, db)
                            Dim old_index As Integer = new_element.Index
                            new_element.Remove()
                            ' When a replaced circuit leaves a non-switchboard parent, spares hold
                            ' its old slot. A three-phase circuit leaves three spares and any other
                            ' circuit leaves one.
                            If existing_index >= 0 Then
                                ' The spares are inserted from the old index onwards. On a
                                ' single-phase parent each takes the parent's colour; otherwise
                                ' they take Sienna, Black and Gray in turn.
                                For j As Integer = 0 To If(new_element.type = 3, 2, 0)
                                    Dim sp As New spare()
                                    If .type = 1 Then
                                        sp.__color = .Color
                                    Else
                                        If j = 0 Then
                                            sp.__color = Drawing.Color.Sienna
                                        ElseIf j = 1 Then
                                            sp.__color = Drawing.Color.Black
                                        ElseIf j = 2 Then
                                            sp.__color = Drawing.Color.Gray
                                        End If
                                    End If
                                    .Nodes.Insert(existing_index + j, sp)
                                Next
                            End If
                        End With
                    Else
                        new_element.Remove()
                    End If
                Else
                    new_element.Remove()
                End If
            End If
            ' In a switchboard the element is appended after CheckAddSpares, unless the panel is a
            ' busbar trunking system or section, in which case it is not added here.
            If db.isSwitchboard Then
                If Not db.BusBarTrunkingSystem AndAlso Not db.BusBarTrunkingSection Then
                    CheckAddSpares(db, new_element.Color)
                    db.Nodes.Add(new_element)
                End If
            Else
                ' A space under a normal panel is not stored as the parsed element. A fresh
                ' element with the load name and kind 1000 replaces it, or a plain spare when the
                ' name is missing, space or spare; either way it inherits the panel's DC flag.
                If isSpace Then
                    If xe.Attribute("load_name") IsNot Nothing AndAlso xe.Attribute("load_name").Value.ToLower <> "space" AndAlso xe.Attribute("load_name").Value.ToLower <> "spare" Then
                        new_element = New element()
                        new_element._Description = xe.Attribute("load_name").Value
                        new_element._kind = "1000"

                    Else
                        new_element = New spare()
                    End If
                    new_element._DC = db._DC
                    ' The colour continues the Sienna, Black, Gray cycle only when the last node
                    ' is single-phase; otherwise it is left unset here.
                    If db.Nodes.Count > 0 Then
                        With CType(db.Nodes(db.Nodes.Count - 1), element)
                            If .type = 1 Then
                                If .Color = Drawing.Color.Sienna Then
                                    new_element.__color = Drawing.Color.Black
                                ElseIf .Color = Drawing.Color.Black Then
                                    new_element.__color = Drawing.Color.Gray
                                ElseIf .Color = Drawing.Color.Gray Then
                                    new_element.__color = Drawing.Color.Sienna
                                End If
                            End If

                        End With
                    End If
                    db.Nodes.Add(new_element)
                Else
                    CheckAddSpares(db, new_element.Color)
                    db.Nodes.Add(new_element)
                End If
            End If
            ' Only nodes that have an ExtendedTag are passed to RVT_UndoInactive and recorded in
            ' RVT_AllNodesAdded.
            If new_element.ExtendedTag IsNot Nothing Then
                RVT_UndoInactive(new_element.ExtendedTag)
                RVT_AllNodesAdded.Add(new_element)
            End If
            rvt_main.TreeView1.RaiseStopPastingTree()
        End If
        ' Post-processing for nodes with an ExtendedTag. The progress text shows the panel and
        ' circuit prefixes. CPD is raised for reused or previously existing circuits that use CPD
        ' or RCD. The saved user figures are then handed back.
        If new_element.ExtendedTag IsNot Nothing Then
            _MainForm.SplashScreenManager1.SetWaitFormDescription("Revit Sync " & db._PlanPrefix & vbNewLine & new_element._PlanPrefix)
            If Not NewObject OrElse already_exists Then
                If new_element.useCPD OrElse new_element.use_rcd Then
                    new_element.RaiseCPD()
                End If
            End If
            If ElDescr <> new_element.Description Or ElNum <> new_element._num Then
                ' The ExtendedTag is expected to be a CircuitOM here.
                CType(new_element.ExtendedTag, CircuitOM).GeneralDescription()
            End If
            RVT_GiveUserFigures(new_element, _rvt_UserFiguresOf)
        End If
        ' The flag is cleared again after the CPD step above, and then the note and the tree text
        ' are refreshed.
        new_element.RaiseCPDRequired = False 'durante lesportazione eview non fa le operazioni automatiche
        new_element.RefreshNote()
        element.SetNodeText(new_element)
    End Sub

    ''' <summary>
    ''' Returns True only when EOM_Kind has the form 0:k with k equal to 6 or 7. Example: 0:7 gives
    ''' True, while 1:7, 0:5 and a missing attribute give False.
    ''' </summary>
    Function isRvtBTSSection(ByVal x As Xml.Linq.XElement) As Boolean
        If x.Attribute("EOM_Kind") IsNot Nothing Then
            Dim rvt_EOM_Kind As String = x.Attribute("EOM_Kind").Value
            If rvt_EOM_Kind.StartsWith("0:") Then
                Dim kind As String
                kind = rvt_EOM_Kind.Split(":")(1)
                If kind = "7" OrElse kind = "6" Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
End Module
