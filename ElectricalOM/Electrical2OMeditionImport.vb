' Imports a project saved as an encrypted .elx file into a new main window.
' ImportElectrical2OMedition decrypts the file to a temporary copy and parses it as XML, builds
' one supply per "Supply" child through SetSupplyFromXMLNode, and then calls AddChildNodes
' recursively to create db, element and spare nodes through SetDBFromXMLNode and
' SetElementFromXMLNode. While these nodes are filled, stored protective-device descriptions are
' matched to catalogue IDs by getDeviceIdFromProtection_description, which caches its hits in
' OLdDeviceMap. Every db created is collected in AllDbs and stays in compacted mode until the
' whole tree exists; after that the list is walked to leave that mode, and FinalizeE2OMImport runs
' the layout passes, recalculates and marks the project unsaved. Layout and redraw are disabled by
' guid while loading and must be re-enabled with those same guids, and the decimal separators must
' be set before any numeric attribute is parsed.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports System.Xml.Serialization
Imports CustomVDFObjects
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraSpreadsheet.Commands
Imports ElectricalOMCommon.Electrical2OMeditionPDFunctions
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DeviceType
Imports PelmeRa
Imports PelmeRa.Primitives


Module Electrical2OMeditionImport

    ''' <summary>
    ''' Cache from the key built in getDeviceIdFromProtection_description to the catalogue device ID
    ''' it resolved. Only hits are stored, so a description that finds nothing is searched again on
    ''' every call. The field is public and this module never clears it, so entries carry over from
    ''' one import to the next for the life of the process.
    ''' </summary>
    Public OLdDeviceMap As New Dictionary(Of String, String)

    ''' <summary>
    ''' DBs created during the current import, in creation order. ImportElectrical2OMedition
    ''' replaces it with a new list before parsing, AddChildNodes appends each db it creates, and
    ''' once every supply is built the list is walked to take each DB out of compacted mode.
    ''' AddChildNodes relies on that reset having happened, since it calls Add on this field
    ''' directly.
    ''' </summary>
    Private AllDbs As List(Of db)

    ''' <summary>
    ''' Builds tree nodes for the children of one XML node under ParentNode and recurses into DB
    ''' children, so nested boards end up beneath their parent db. The node kind comes from the
    ''' prefix of the "name" attribute: "DB", "ELEMENT" or "Spare". Children with any other prefix
    ''' are ignored. A child with no name attribute throws, because Attributes.Item returns Nothing
    ''' for a missing attribute. new_main is only handed on to the recursive call.
    ''' </summary>
    Private Sub AddChildNodes(ByVal XMLNode As XmlNode, ByVal ParentNode As ElectricalOMCommon.Tree.TreeNode, new_main As main)

        For Each ChildXMLNode As XmlNode In XMLNode.ChildNodes
            Dim EnableContextMenu As Boolean = False
            If ChildXMLNode.Attributes.Item("name").Value.StartsWith("DB") Then
                Dim db_node As New ElectricalOMCommon.db
                AllDbs.Add(db_node)

                ' The stop flags are raised and the required flags cleared before loading. Any CPD
                ' request that comes up while SetDBFromXMLNode and setCableSymbolization run
                ' therefore shows up afterwards in RaiseCPDRequired or RaiseCPDRequiredIncomer and
                ' is acted on once below, after every attribute is in place. The circuit CPD and
                ' the incomer are handled by separate flag pairs.
                db_node.StopRaiseCPD = True
                db_node.RaiseCPDRequired = False
                db_node.StopRaiseCPDIncomer = True
                db_node.RaiseCPDRequiredIncomer = False

                ' Fills every stored property, including the catalogue device IDs. A missing
                ' required attribute throws out of here and ends the whole import through the
                ' outer catch in ImportElectrical2OMedition.
                SetDBFromXMLNode(db_node, ChildXMLNode)

                ' Cable symbolization runs again here with the loaded it value. SetDBFromXMLNode
                ' has already run it once with -1 as its last step.
                setCableSymbolization(db_node, True, 0, 0, db_node.it)

                ' The deferred circuit CPD raise runs only if a request was flagged during
                ' loading. Both flags are then reset, so the db leaves its loading state.
                If db_node.RaiseCPDRequired Then
                    db_node.RaiseCPD()
                End If
                db_node.StopRaiseCPD = False
                db_node.RaiseCPDRequired = False


                ' Same deferral for the incomer: IncomerSCHandler on the Tag's Source runs here
                ' only when a request was flagged during loading.
                If db_node.RaiseCPDRequiredIncomer Then
                    db_node.Tag.Source.IncomerSCHandler()
                End If
                db_node.StopRaiseCPDIncomer = False
                db_node.RaiseCPDRequiredIncomer = False


                ' The db is attached to ParentNode before the paging test below, which depends on
                ' db_node.Parent already being set.
                ParentNode.Nodes.Add(db_node)
                db_node.RefreshNote(False)
                element.SetNodeText(db_node, False, Nothing, False)

                ' Every handler in this block is guarded on Tag. The Tag is put in manual mode
                ' first, and then the incomer isolator, short-circuit and earth handlers run,
                ' followed by the RCD and then the CPD, in that order.
                If db_node.Tag IsNot Nothing Then CType(db_node.Tag, CircuitOM).IsManualMode = True

                ' Unlike the deferred calls above, these run whether or not a request was flagged.
                ' Each db therefore gets its incomer and circuit devices refreshed once after
                ' loading.
                If db_node.Tag IsNot Nothing Then db_node.Tag.Source.IncomerIsolatorHandler()
                If db_node.Tag IsNot Nothing Then db_node.Tag.Source.IncomerSCHandler()
                If db_node.Tag IsNot Nothing Then db_node.Tag.Source.IncomerEarthHandler()
                If db_node.Tag IsNot Nothing Then db_node.RaiseRCD()
                If db_node.Tag IsNot Nothing Then db_node.RaiseCPD()

                ' A positive kind on a db that is not a switchboard is pushed into its Tag with
                ' Kind(0, kind), and the ways are then adjusted with _FixDBWays(True). A kind of
                ' 0, and every switchboard, leave the Tag as it is. kind is text, so it is
                ' compared numerically here.
                If db_node.kind > 0 AndAlso Not db_node.isSwitchboard Then
                    db_node.Tag.Kind(0, db_node.kind)

                    db_node._FixDBWays(True)
                End If

                ' Adjusts the CPC language text once the db's Kind and ways are settled.
                FixCPCLang(db_node)

                ' Wait-form updates sit in empty catches, so any failure from the splash manager
                ' is ignored and the import carries on.
                Try
                    _MainForm.SplashScreenManager1.SetWaitFormDescription("Creating " & db_node.Description)
                Catch ex As Exception

                End Try

                ' Small3ph is copied from the global setting before the Tag enters compacted mode.
                ' The Tag stays compacted until ImportElectrical2OMedition walks AllDbs and calls
                ' _leave_compacted_mode_internal, which happens after all supplies are built.
                CType(db_node.Tag, LayoutOM).Small3ph = GlobalData.UseSmall3ph
                RootContainer._enter_compacted_mode_internal(db_node.Tag)

                ' A db is paged onto its parent's page only when it sits directly under another
                ' db, is not a split DB, and has a kind below 100. For example, kind "5" under a
                ' db is paged, while kind "120", or any db directly under a supply, is not. The
                ' Tag is held in old_page so that its db labels can be recreated after Page runs.
                If TypeOf db_node.Parent Is db AndAlso Not db_node.isSplitDB AndAlso CInt(db_node.kind) < 100 Then
                    Dim old_page = db_node.Tag
                    Try
                        _MainForm.SplashScreenManager1.SetWaitFormDescription("Paging " & db_node.Description)
                    Catch ex As Exception

                    End Try
                    db_node.Parent.Tag.Page(old_page)
                    old_page._recreate_db_labels()
                End If

                ' The recursion runs only after this db is loaded, attached, compacted and paged.
                ' Child dbs therefore find a parent whose Tag is already set up for their own
                ' paging call.
                If ChildXMLNode.ChildNodes.Count > 0 Then
                    AddChildNodes(ChildXMLNode, db_node, new_main)
                End If

            ElseIf ChildXMLNode.Attributes.Item("name").Value.StartsWith("ELEMENT") Then

                ' Elements follow the same deferred-CPD pattern as dbs. They have no incomer flags
                ' and are never paged or compacted.
                Dim element_node As New ElectricalOMCommon.element
                element_node.StopRaiseCPD = True
                element_node.RaiseCPDRequired = False


                SetElementFromXMLNode(element_node, ChildXMLNode)

                ' Kind "1000" is the only element kind that skips cable symbolization here.
                If element_node._kind <> "1000" Then
                    setCableSymbolization(element_node, True, 0, 0, element_node.it)
                End If

                If element_node.RaiseCPDRequired Then
                    element_node.RaiseCPD()
                End If
                element_node.StopRaiseCPD = False
                element_node.RaiseCPDRequired = False

                ' Unlike dbs, elements get the CPC language adjustment before they are added to
                ' the tree rather than after.
                FixCPCLang(element_node)

                ' Elements are added after loading and are never recursed into, so any XML
                ' children under an element node are not read.
                ParentNode.Nodes.Add(element_node)
                element_node.RefreshNote(False)
                element.SetNodeText(element_node, False, Nothing, False)

                If Not EnableContextMenu Then EnableContextMenu = True


            ElseIf ChildXMLNode.Attributes.Item("name").Value.StartsWith("Spare") Then
                ' A spare carries only name, type, watt and num. Its display text is a fixed word
                ' picked by lang ("empty" when lang is "_en") and is not read from the file.
                Dim spare_node As New ElectricalOMCommon.spare
                spare_node.Name = ChildXMLNode.Attributes.Item("name").Value
                If lang = "_en" Then
                    spare_node.Text = "empty"
                Else
                    spare_node.Text = "Κενό"
                End If
                ' type and num are parsed as integers, and watt goes through the separator swap.
                ' Each one throws if its attribute is missing.
                spare_node.type = CInt(ChildXMLNode.Attributes.Item("type").Value)
                spare_node._watt = CDbl(ChildXMLNode.Attributes.Item("watt").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
                spare_node.num = CInt(ChildXMLNode.Attributes.Item("num").Value)

                ParentNode.Nodes.Add(spare_node)

                spare_node.RefreshNote(False)
                element.SetNodeText(spare_node, False, Nothing, False)

            End If

        Next
    End Sub

    ''' <summary>
    ''' Maps a stored protective-device description to a device ID from the current catalogue. PD is
    ''' the joined descriptor text, KA the breaking capacity as text, and Rating the nominal current
    ''' as text. The search goes from groups to families to items. A group is accepted when its "T"
    ''' device type fits keywords in PD, and a family when its "N" name shares the curve type,
    ''' sensitivity, timing or fuse standard with PD. The first item whose "R" equals Rating
    ''' supplies the "I" ID. Returns Nothing when no item fits.
    ''' </summary>
    Friend Function getDeviceIdFromProtection_description(PD As String, KA As String, Rating As String) As String

        ' Cache key. For example, PD "MCB Type B 32", Rating "32" and KA "6" give "MCB Type B 32
        ' 32A 6kA". Callers pass protection_KA as a Double, which is converted implicitly to its
        ' culture-dependent text.
        Dim deviceKey As String = PD & " " & Rating & "A " & KA & "kA"

        ' Only successful lookups are ever in the map, so a hit returns at once without touching
        ' the catalogue.
        If OLdDeviceMap.ContainsKey(deviceKey) Then Return OLdDeviceMap(deviceKey)

        ' Residual-current sensitivities used to match RCBO, RCD and RCCB families. A family is
        ' accepted only when the same string appears in both PD and the family name. No entry is a
        ' substring of another, so "300mA" in PD never also matches "30mA".
        Dim broken_rating_array As String() = {"10mA", "30mA", "100mA", "300mA", "500mA"}

        ' Init runs on every cache miss before the catalogue is read. Only the first entry of
        ' manufactureIndex is searched.
        _PotectiveDeviceSelector.Init()

        For Each dmanufacture In _PotectiveDeviceSelector.manufactureIndex(0).Elements()

            Dim copass_device As Boolean = False

            ' Each group stores its device type in "T" as an integer, which is taken here as an
            ' EnumDeviceInType.
            Dim device_type As ElectricalOMCommon.DeviceType.EnumDeviceInType = CInt(dmanufacture.Attribute("T").Value)

            ' Keywords in PD select the device category. The MCB and MCCB tests do not collide,
            ' because "MCCB" does not contain "MCB". If PD names none of these categories, no
            ' group is accepted and the function ends with Nothing.
            If device_type = EnumDeviceInType.MCB AndAlso (PD.Contains("MCB") Or PD.Contains("Miniature Circuit Breakers")) Then
                copass_device = True
            ElseIf device_type = EnumDeviceInType.Fuse AndAlso PD.Contains("Fuse") Then
                copass_device = True
            ElseIf DeviceType.IsMCCB(device_type) AndAlso (PD.Contains("MCCB") Or PD.Contains("Moulded Case Circuit Breakers")) Then
                copass_device = True
            ElseIf device_type = EnumDeviceInType.RCBO AndAlso PD.Contains("RCBO") Then
                copass_device = True
            ElseIf device_type = EnumDeviceInType.RCCB AndAlso PD.Contains("RCCB") Then
                copass_device = True
            ElseIf device_type = EnumDeviceInType.RCD AndAlso PD.Contains("RCD") Then
                copass_device = True
            ElseIf device_type = EnumDeviceInType.ACB AndAlso (PD.Contains("ACB") Or PD.Contains("Air Circuit Breakers")) Then
                copass_device = True
            End If


            If copass_device Then

                For Each dfamily In dmanufacture.Elements()

                    ' EndHere marks a family whose name agrees with PD on the feature that
                    ' distinguishes families of this device type.
                    Dim EndHere = False
                    ' MCB and RCBO families are matched on a type label: the first of "Type B",
                    ' "Type C", "Type D" or "Type 1" to "Type 4" that appears in both PD and the
                    ' family name. For example, PD "MCB Type C 16" accepts a family named with
                    ' "Type C" and rejects one named with "Type B".
                    If device_type = EnumDeviceInType.MCB Or device_type = EnumDeviceInType.RCBO Then


                        If PD.Contains("Type B") AndAlso dfamily.Attribute("N").Value.Contains("Type B") Then
                            EndHere = True
                        ElseIf PD.Contains("Type C") AndAlso dfamily.Attribute("N").Value.Contains("Type C") Then
                            EndHere = True
                        ElseIf PD.Contains("Type D") AndAlso dfamily.Attribute("N").Value.Contains("Type D") Then
                            EndHere = True
                        ElseIf PD.Contains("Type 1") AndAlso dfamily.Attribute("N").Value.Contains("Type 1") Then
                            EndHere = True
                        ElseIf PD.Contains("Type 2") AndAlso dfamily.Attribute("N").Value.Contains("Type 2") Then
                            EndHere = True
                        ElseIf PD.Contains("Type 3") AndAlso dfamily.Attribute("N").Value.Contains("Type 3") Then
                            EndHere = True
                        ElseIf PD.Contains("Type 4") AndAlso dfamily.Attribute("N").Value.Contains("Type 4") Then
                            EndHere = True
                        End If

                        ' RCBOs also need a matching sensitivity after the type label. For
                        ' example, "RCBO Type B 30mA 16" accepts a Type B 30mA family but not a
                        ' Type B 100mA one.
                        If EndHere AndAlso device_type = EnumDeviceInType.RCBO Then
                            EndHere = False
                            For Each scBroken_rating In broken_rating_array
                                If PD.Contains(scBroken_rating) AndAlso dfamily.Attribute("N").Value.Contains(scBroken_rating) Then
                                    EndHere = True
                                    Exit For
                                End If
                            Next
                        End If

                    ElseIf device_type = EnumDeviceInType.RCD Or device_type = EnumDeviceInType.RCCB Then
                        ' RCD and RCCB families are matched on sensitivity alone. Their trip
                        ' timing is checked in the FlagKA step below.
                        For Each scBroken_rating In broken_rating_array
                            If PD.Contains(scBroken_rating) AndAlso dfamily.Attribute("N").Value.Contains(scBroken_rating) Then
                                EndHere = True
                                Exit For
                            End If
                        Next
                    ElseIf device_type = EnumDeviceInType.Fuse Then
                        ' Fuse families are matched on the BS88, BS3036 or BS1361 standard named
                        ' in PD. When PD names none of the three, every fuse family is accepted,
                        ' and the first one that passes the kA check wins.
                        If PD.Contains("BS88") AndAlso dfamily.Attribute("N").Value.Contains("BS88") Then
                            EndHere = True
                        ElseIf PD.Contains("BS3036") AndAlso dfamily.Attribute("N").Value.Contains("BS3036") Then
                            EndHere = True
                        ElseIf PD.Contains("BS1361") AndAlso dfamily.Attribute("N").Value.Contains("BS1361") Then
                            EndHere = True
                        ElseIf Not (PD.Contains("BS88") OrElse PD.Contains("BS3036") OrElse PD.Contains("BS1361")) Then
                            EndHere = True
                        End If
                    Else
                        ' Every other accepted category, such as MCCB or ACB, takes any family.
                        ' The choice then rests on the kA check and the rating.
                        EndHere = True
                    End If

                    ' FlagKA marks the family as passing its second test. FlagAdjustable lets the
                    ' item loop below ignore the rating.
                    Dim FlagKA As Boolean = False
                    Dim FlagAdjustable As Boolean = False
                    If EndHere Then
                        ' For RCCB and RCD the second test is trip timing. "Instantaneous" in PD
                        ' needs "Instant" in the family name, "Time Delayed" needs "Delay S", and
                        ' "Adjustable" needs "Adjustable". KA is not consulted for these types.
                        If device_type = EnumDeviceInType.RCCB Or device_type = EnumDeviceInType.RCD Then
                            If PD.Contains("Instantaneous") AndAlso dfamily.Attribute("N").Value.Contains("Instant") Then
                                FlagKA = True
                            ElseIf PD.Contains("Time Delayed") AndAlso dfamily.Attribute("N").Value.Contains("Delay S") Then
                                FlagKA = True
                            ElseIf PD.Contains("Adjustable") AndAlso dfamily.Attribute("N").Value.Contains("Adjustable") Then
                                FlagKA = True
                                FlagAdjustable = True
                            End If
                        Else
                            ' For all other types only the family's first item is inspected. It
                            ' passes when its KA_415 or KA_240 attribute equals KA as text, and
                            ' the loop exits after that one item whether it matched or not. For
                            ' example, KA "6" matches KA_415="6" but not "6.0".
                            For Each dItem In dfamily.Elements()
                                If dItem.Attribute("KA_415") IsNot Nothing AndAlso dItem.Attribute("KA_415").Value = KA Then
                                    FlagKA = True
                                    Exit For
                                ElseIf dItem.Attribute("KA_240") IsNot Nothing AndAlso dItem.Attribute("KA_240").Value = KA Then
                                    FlagKA = True
                                    Exit For
                                Else
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    If EndHere Then
                        If FlagKA Then
                            For Each Item As XElement In dfamily.Elements()
                                ' The first item in document order whose "R" equals Rating exactly
                                ' is returned and cached. With FlagAdjustable set, the very first
                                ' item of the family is returned. For example, Rating "32" matches
                                ' R="32" but not R="32.0".
                                If Item.Attribute("R").Value = Rating Or FlagAdjustable Then
                                    Dim IdToReturn As String = Item.Attribute("I").Value
                                    If Not OLdDeviceMap.ContainsKey(deviceKey) Then
                                        OLdDeviceMap.Add(deviceKey, IdToReturn)
                                    End If

                                    Return IdToReturn
                                End If
                            Next
                        End If
                    End If

                Next

            End If

        Next

        ' Nothing means no catalogue entry fits. Callers then leave the device ID unset; for dbs
        ' they also write the descriptor text to the console.
        Return Nothing

    End Function


    ''' <summary>
    ''' Copies a supply node's attributes onto supply_node. Attributes read before the first Try are
    ''' required, and a missing one throws and ends the import. Inside the Try, attributes are read
    ''' in order until the first missing or malformed one; everything after it keeps the supply's
    ''' default and the error is swallowed. VoltDropSetting and Frequency are read only when
    ''' present. Decimals go through the separator swap, so REPLACE_SEPARATOR and SYSTEM_SEPARATOR
    ''' must already be set.
    ''' </summary>
    Friend Sub SetSupplyFromXMLNode(ByRef supply_node As supply, ByVal XMLNode As XmlNode)

        supply_node.Name = XMLNode.Attributes.Item("name").Value
        supply_node.Text = XMLNode.Attributes.Item("text").Value
        supply_node.supply_count = CInt(XMLNode.Attributes.Item("supply_count").Value)
        supply_node.type = CInt(XMLNode.Attributes.Item("type").Value)
        supply_node.pf1 = CDbl(XMLNode.Attributes.Item("pf1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        supply_node.pf2 = CDbl(XMLNode.Attributes.Item("pf2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        supply_node.velrotec_index = CInt(XMLNode.Attributes.Item("velrotec_index").Value)
        supply_node.Description = XMLNode.Attributes.Item("text").Value

        supply_node.systima_paroxis_index = CInt(XMLNode.Attributes.Item("systima_paroxis_index").Value)
        supply_node.imax1 = CDbl(XMLNode.Attributes.Item("imax1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        supply_node.imax1n = CDbl(XMLNode.Attributes.Item("imax1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        supply_node.imax2 = CDbl(XMLNode.Attributes.Item("imax2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        supply_node._max_valtage_drop = CDbl(XMLNode.Attributes.Item("max_valtage_drop").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

        ' The order inside this block decides what a partial file still provides. For example, a
        ' file without "Re_circuit" still loads everything from TransformerKVA through
        ' SystemDetailTTDepth, but Re_circuit and every line after it, including the cable length
        ' and meter tails, keep their defaults. New attributes belong at the end of this block or
        ' in a Try of their own.
        Try
            supply_node.TransformerKVA = CDbl(XMLNode.Attributes.Item("TransformerKVA").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.SystemDetail = XMLNode.Attributes.Item("SystemDetail").Value

            ' PremisesSettings is created on demand before its description is set. The
            ' touch-voltage test below writes into the same object.
            If supply_node.PremisesSettings Is Nothing Then
                supply_node.PremisesSettings = New PremisesSettings
            End If
            supply_node.PremisesSettings.PremisesTypeDescription = XMLNode.Attributes.Item("SystemDetailDescription").Value
            supply_node.SystemDetailTTelectrode = XMLNode.Attributes.Item("SystemDetailTTelectrode").Value
            supply_node.SystemDetailTTelectrodeDescription = XMLNode.Attributes.Item("SystemDetailTTelectrodeDescription").Value

            supply_node.SystemDetailTTground = XMLNode.Attributes.Item("SystemDetailTTground").Value
            supply_node.SystemDetailTTgroundDescription = XMLNode.Attributes.Item("SystemDetailTTgroundDescription").Value

            supply_node.SystemetailTTLength = CDbl(XMLNode.Attributes.Item("SystemetailTTLength").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.SystemDetailTTDiameter = CDbl(XMLNode.Attributes.Item("SystemDetailTTDiameter").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.SystemDetailTTDepth = CDbl(XMLNode.Attributes.Item("SystemDetailTTDepth").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            supply_node.Re_circuit = CDbl(XMLNode.Attributes.Item("Re_circuit").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.Xe_circuit = CDbl(XMLNode.Attributes.Item("Xe_circuit").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.Re_earth = CDbl(XMLNode.Attributes.Item("Re_earth").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.Xe_earth = CDbl(XMLNode.Attributes.Item("Xe_earth").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            supply_node.Ra = CDbl(XMLNode.Attributes.Item("Ra").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.Xa = CDbl(XMLNode.Attributes.Item("Xa").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            ' A stored maxAllowVolts of exactly 1 selects the 25 V touch-voltage setting; any
            ' other value leaves it unchanged.
            If CDbl(XMLNode.Attributes.Item("maxAllowVolts").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR)) = 1 AndAlso supply_node.PremisesSettings IsNot Nothing Then
                supply_node.PremisesSettings.TouchVoltageSetting = PremisesSettings.EnumTouchVoltage.TV_25
            End If

            ' cable_length is parsed as a decimal and then rounded by CInt, which rounds halves to
            ' even: 12.5 becomes 12, 13.5 becomes 14, and 12.6 becomes 13.
            supply_node.cable_length = CInt(CDbl(XMLNode.Attributes.Item("cable_length").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR)))

            supply_node.cable_description = XMLNode.Attributes.Item("cable_description").Value
            supply_node.VELROTEC_supply_method_index = XMLNode.Attributes.Item("VELROTEC_supply_method_index").Value
            supply_node.VELROTEC_supply_method_description = XMLNode.Attributes.Item("VELROTEC_supply_method_description").Value
            supply_node.BackUpKA = XMLNode.Attributes.Item("BackUpKA").Value
            supply_node.useInDescriminationCheck = XMLNode.Attributes.Item("useInDescriminationCheck").Value
            supply_node.useMeterTails = XMLNode.Attributes.Item("useMeterTails").Value
            supply_node.meterTailsMethod1 = XMLNode.Attributes.Item("meterTailsMethod1").Value
            supply_node.meterTailsMethod2 = XMLNode.Attributes.Item("meterTailsMethod2").Value
            supply_node.meterTailsCable1Code = XMLNode.Attributes.Item("meterTailsCable1Code").Value
            supply_node.meterTailsCable2Code = XMLNode.Attributes.Item("meterTailsCable2Code").Value

            supply_node.meterTailsLength1 = CDbl(XMLNode.Attributes.Item("meterTailsLength1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.meterTailsLength2 = CDbl(XMLNode.Attributes.Item("meterTailsLength2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            supply_node.meterTailsS1 = CDbl(XMLNode.Attributes.Item("meterTailsS1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.meterTailsS2 = CDbl(XMLNode.Attributes.Item("meterTailsS2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            supply_node.meterTailsR1 = CDbl(XMLNode.Attributes.Item("meterTailsR1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.meterTailsR2 = CDbl(XMLNode.Attributes.Item("meterTailsR2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            supply_node.meterTailsX1 = CDbl(XMLNode.Attributes.Item("meterTailsX1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.meterTailsX2 = CDbl(XMLNode.Attributes.Item("meterTailsX2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            supply_node.AirGround = CInt(XMLNode.Attributes.Item("AirGround").Value)
            supply_node.VoltsPhase = CDbl(XMLNode.Attributes.Item("VoltsPhase").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            supply_node.useBondingConductor = CBool(XMLNode.Attributes.Item("useBondingConductor").Value)
        Catch ex As Exception

        End Try
        ' usemeterTails2 has its own Try, so its absence does not cut short the block above. When
        ' it is missing, the property keeps its default.
        Try
            supply_node.usemeterTails2 = CBool(XMLNode.Attributes.Item("usemeterTails2").Value)
        Catch ex As Exception
            Dim s = supply_node.type
        End Try



        ' Both attributes are optional and keep the property's default when absent.
        ' ImportElectrical2OMedition later overwrites VoltDropSetting with 2 for every imported
        ' supply anyway.
        If XMLNode.Attributes.Item("VoltDropSetting") IsNot Nothing Then
            supply_node.VoltDropSetting = CInt(XMLNode.Attributes.Item("VoltDropSetting").Value)
        End If
        If XMLNode.Attributes.Item("Frequency") IsNot Nothing Then
            supply_node.Frequency = CInt(XMLNode.Attributes.Item("Frequency").Value)
        End If
    End Sub

    ''' <summary>
    ''' Copies a db node's attributes onto db_node in stages. Reads outside any Try are required and
    ''' throw when missing. Each Try stage stops at its first missing attribute and leaves the rest
    ''' at their defaults. The trailing attributes are read only when present. Four catalogue IDs
    ''' are resolved along the way: circuit short-circuit, circuit earth, incomer short-circuit and
    ''' incomer earth. The method ends with cable symbolization and a language adjustment of the
    ''' installation settings.
    ''' </summary>
    Friend Sub SetDBFromXMLNode(ByRef db_node As db, ByVal ChildXMLNode As XmlNode)
        db_node.Name = ChildXMLNode.Attributes.Item("name").Value


        db_node.db_count = CInt(ChildXMLNode.Attributes.Item("db_count").Value)
        db_node._type = CInt(ChildXMLNode.Attributes.Item("type").Value)
        db_node._ways_value = CInt(ChildXMLNode.Attributes.Item("ways_value").Value)
        db_node.final_vold_drop = CDbl(ChildXMLNode.Attributes.Item("final_vold_drop").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.max_element_vold_drop = CDbl(ChildXMLNode.Attributes.Item("max_element_vold_drop").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        ' kind is kept as raw text. AddChildNodes later compares it numerically, both for the
        ' positive-kind test and for the below-100 paging test.
        db_node._kind = ChildXMLNode.Attributes.Item("kind").Value



        ' The colour is stored by name. Color.FromName does not throw on an unknown name.
        db_node.__color = System.Drawing.Color.FromName(ChildXMLNode.Attributes.Item("color").Value)

        ' A stored count of 0 is raised to 1. For example, num "0" becomes 1 and num "3" stays 3.
        db_node._num = CInt(ChildXMLNode.Attributes.Item("num").Value)
        If db_node._num = 0 Then
            db_node._num = 1
        End If

        ' watt tolerates a blank or non-numeric value by leaving _watt at its default instead of
        ' throwing. IsNumeric is tested on the raw text before the separator swap.
        If ChildXMLNode.Attributes.Item("watt").Value.Length > 0 AndAlso IsNumeric(ChildXMLNode.Attributes.Item("watt").Value) Then
            db_node._watt = CDbl(ChildXMLNode.Attributes.Item("watt").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If

        db_node._pf = CDbl(ChildXMLNode.Attributes.Item("pf").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.load = CDbl(ChildXMLNode.Attributes.Item("load").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.load_br = CDbl(ChildXMLNode.Attributes.Item("load_br").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.load_bl = CDbl(ChildXMLNode.Attributes.Item("load_bl").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.load_gr = CDbl(ChildXMLNode.Attributes.Item("load_gr").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.length = CDbl(ChildXMLNode.Attributes.Item("length").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.length_lights = CDbl(ChildXMLNode.Attributes.Item("length_lights").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.Ib = CDbl(ChildXMLNode.Attributes.Item("Ib").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.upper_lim_zs = CDbl(ChildXMLNode.Attributes.Item("upper_lim_zs").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.vold_drop = CDbl(ChildXMLNode.Attributes.Item("vold_drop").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.install_method = CInt(ChildXMLNode.Attributes.Item("install_method").Value)
        db_node.cable = CInt(ChildXMLNode.Attributes.Item("cable").Value)

        ' CableActualCode is first taken from the cables table using the stored index. It is
        ' overwritten by the file's cable_code a few lines down, and may be overwritten again from
        ' the table after the cable index is remapped near the end of this method.
        db_node.CableActualCode = cables(db_node.cable)("code")

        db_node.cable_core = CInt(ChildXMLNode.Attributes.Item("cable_core").Value)
        db_node.cable_element = CInt(ChildXMLNode.Attributes.Item("cable_element").Value)
        db_node.it = CDbl(ChildXMLNode.Attributes.Item("it").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.Iz = CDbl(ChildXMLNode.Attributes.Item("Iz").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.Inn = CDbl(ChildXMLNode.Attributes.Item("Inn").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.Inn_RCD = CDbl(ChildXMLNode.Attributes.Item("Inn_RCD").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.use_rcd = CBool(ChildXMLNode.Attributes.Item("use_rcd").Value)
        db_node.Ief = CDbl(ChildXMLNode.Attributes.Item("Ief").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.minIsc = CDbl(ChildXMLNode.Attributes.Item("minIsc").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.maxIsc = CDbl(ChildXMLNode.Attributes.Item("maxIsc").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.Ci = CDbl(ChildXMLNode.Attributes.Item("Ci").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.Ci_index = CInt(ChildXMLNode.Attributes.Item("Ci_index").Value)

        db_node.Cg = CDbl(ChildXMLNode.Attributes.Item("Cg").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.Cg_index = CInt(ChildXMLNode.Attributes.Item("Cg_index").Value)
        db_node.Ca = CDbl(ChildXMLNode.Attributes.Item("Ca").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.Ca_index = CInt(ChildXMLNode.Attributes.Item("Ca_index").Value)
        db_node.s1 = CDbl(ChildXMLNode.Attributes.Item("s1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.s1_index = CInt(ChildXMLNode.Attributes.Item("s1_index").Value)
        db_node.s1_auto = CBool(ChildXMLNode.Attributes.Item("s1_auto").Value)

        db_node.s2 = CDbl(ChildXMLNode.Attributes.Item("s2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

        db_node.s2_index = CInt(ChildXMLNode.Attributes.Item("s2_index").Value)
        db_node.s2_auto = CBool(ChildXMLNode.Attributes.Item("s2_auto").Value)
        db_node.cpc = CDbl(ChildXMLNode.Attributes.Item("cpc").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.t = CDbl(ChildXMLNode.Attributes.Item("t").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.k = CDbl(ChildXMLNode.Attributes.Item("k").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

        ' k_PhaseFault has its own Try, so a file without it keeps the default and the required
        ' reads after it still run.
        Try
            db_node.k_PhaseFault = CDbl(ChildXMLNode.Attributes.Item("k_PhaseFault").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        Catch ex As Exception

        End Try

        db_node.dfSaved = CDbl(ChildXMLNode.Attributes.Item("df").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

        db_node.R1 = CDbl(ChildXMLNode.Attributes.Item("R1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.X1 = CDbl(ChildXMLNode.Attributes.Item("X1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        ' R2 falls back to 0 on a blank or non-numeric value, unlike R1, X1 and X2, which throw.
        If ChildXMLNode.Attributes.Item("R2").Value.Length > 0 AndAlso IsNumeric(ChildXMLNode.Attributes.Item("R2").Value) Then
            db_node.R2 = CDbl(ChildXMLNode.Attributes.Item("R2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        Else
            db_node.R2 = 0
        End If
        db_node.X2 = CDbl(ChildXMLNode.Attributes.Item("X2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.cable_code = ChildXMLNode.Attributes.Item("cable_code").Value
        db_node.CableActualCode = ChildXMLNode.Attributes.Item("cable_code").Value

        db_node.install_method_code = ChildXMLNode.Attributes.Item("install_method_code").Value
        db_node.protection_KA = CDbl(ChildXMLNode.Attributes.Item("protection_KA").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

        db_node.use_isolating_switch = CBool(ChildXMLNode.Attributes.Item("use_isolating_switch").Value)
        db_node.isolating_switch_ampare = CDbl(ChildXMLNode.Attributes.Item("isolating_switch_ampare").Value)
        db_node.isolating_switch_type = ChildXMLNode.Attributes.Item("isolating_switch_type").Value

        db_node.NORMAL_TEMP_S1 = CDbl(ChildXMLNode.Attributes.Item("NORMAL_TEMP_S1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.R1_1ph = CDbl(ChildXMLNode.Attributes.Item("R1_1ph").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        db_node.X1_1ph = CDbl(ChildXMLNode.Attributes.Item("X1_1ph").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

        ' Stage two loads the voltage-drop figures, resolves the circuit device IDs, and then
        ' reads the earth-fault values. A file without "AutoDiversityOnSubCircuits", for example,
        ' also loses both device IDs and every Re and Xe value after it.
        Try
            db_node.vold_drop_percentage = CDbl(ChildXMLNode.Attributes.Item("vold_drop_percentage").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.FromSource_vold_drop_L1 = CDbl(ChildXMLNode.Attributes.Item("FromSource_vold_drop_L1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.FromSource_vold_drop_L2 = CDbl(ChildXMLNode.Attributes.Item("FromSource_vold_drop_L2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.FromSource_vold_drop_L3 = CDbl(ChildXMLNode.Attributes.Item("FromSource_vold_drop_L3").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.AutoDiversityOnSubCircuits = CBool(ChildXMLNode.Attributes.Item("AutoDiversityOnSubCircuits").Value)


            ' The three descriptor parts are joined with spaces into PD, and SC4 is reused as the
            ' Rating. For example, "MCB", "Type B", "32" with protection_KA 6 looks up "MCB Type B
            ' 32" at 32 A and 6 kA. A miss leaves _PDSCId unset.
            Dim PDDescriptorSC2_plus_SC3_plus_SC4 = ChildXMLNode.Attributes.Item("PDDescriptorSC2").Value & " " & ChildXMLNode.Attributes.Item("PDDescriptorSC3").Value & " " & ChildXMLNode.Attributes.Item("PDDescriptorSC4").Value
            Dim deviceId As String = getDeviceIdFromProtection_description(PDDescriptorSC2_plus_SC3_plus_SC4, db_node.protection_KA, ChildXMLNode.Attributes.Item("PDDescriptorSC4").Value)
            If deviceId IsNot Nothing Then
                db_node._PDSCId = deviceId
            Else
                Console.WriteLine(PDDescriptorSC2_plus_SC3_plus_SC4)
            End If

            ' The earth device is looked up with an empty kA. The match therefore rests on the
            ' category, sensitivity and timing tests; RCD and RCCB families skip the kA comparison
            ' altogether.
            deviceId = getDeviceIdFromProtection_description(ChildXMLNode.Attributes.Item("PDDescriptorEARTH2").Value & " " & ChildXMLNode.Attributes.Item("PDDescriptorEARTH3").Value & " " & ChildXMLNode.Attributes.Item("PDDescriptorEARTH4").Value, "", ChildXMLNode.Attributes.Item("PDDescriptorEARTH4").Value)
            If deviceId IsNot Nothing Then
                db_node._RCDId = deviceId
            Else
                Console.WriteLine(PDDescriptorSC2_plus_SC3_plus_SC4)
            End If

            ' An "Adjustable MCCB" descriptor sets the service breaking capacity to 35. db nodes
            ' do not read protectionService_KA from the file, so this is the only source of that
            ' value here.
            If ChildXMLNode.Attributes.Item("PDDescriptorSC3").Value = "Adjustable MCCB" Then
                db_node.protectionService_KA = 35
            End If



            db_node.timer_for_maxZs = CInt(ChildXMLNode.Attributes.Item("timer_for_maxZs").Value)
            db_node.Re_circuit = CDbl(ChildXMLNode.Attributes.Item("Re_circuit").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.Xe_circuit = CDbl(ChildXMLNode.Attributes.Item("Xe_circuit").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.Re_earth = CDbl(ChildXMLNode.Attributes.Item("Re_earth").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.Xe_earth = CDbl(ChildXMLNode.Attributes.Item("Xe_earth").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.Re_circuit_min = CDbl(ChildXMLNode.Attributes.Item("Re_circuit_min").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.Re_earth_min = CDbl(ChildXMLNode.Attributes.Item("Re_earth_min").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.Re_circuit_max = CDbl(ChildXMLNode.Attributes.Item("Re_circuit_max").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.Re_earth_max = CDbl(ChildXMLNode.Attributes.Item("Re_earth_max").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.cable_element_temp_factor = CDbl(ChildXMLNode.Attributes.Item("cable_element_temp_factor").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.touchVolts = CDbl(ChildXMLNode.Attributes.Item("touchVolts").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            db_node.total_s2 = CDbl(ChildXMLNode.Attributes.Item("total_s2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.cable_armour = ChildXMLNode.Attributes.Item("cable_armour").Value
            db_node.CPC_Installation = ChildXMLNode.Attributes.Item("CPC_Installation").Value
        Catch ex As Exception

        End Try

        ' Stage three covers installation, switchboard, diversity, incomer and cabling settings.
        ' Every "Tracking" in InstallationSetting is rewritten as "Trunking". A failure anywhere
        ' in this stage falls into the catch below, which retries only IncomerInn_RCD.
        Try
            db_node.InstallationSetting = ChildXMLNode.Attributes.Item("InstallationSetting").Value.Replace("Tracking", "Trunking")
            db_node.install_method_reference = ChildXMLNode.Attributes.Item("install_method_reference").Value
            db_node.isSwitchboard = ChildXMLNode.Attributes.Item("isSwitchBoard").Value
            db_node.phaseForSwitchBoard = ChildXMLNode.Attributes.Item("phaseForSwitchBoard").Value
            db_node.DF_L1 = CDbl(ChildXMLNode.Attributes.Item("DF_L1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.DF_L2 = CDbl(ChildXMLNode.Attributes.Item("DF_L2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.DF_L3 = CDbl(ChildXMLNode.Attributes.Item("DF_L3").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            db_node.PreDefineLoad_L1 = CDbl(ChildXMLNode.Attributes.Item("PreDefineLoad_L1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.PreDefineLoad_L2 = CDbl(ChildXMLNode.Attributes.Item("PreDefineLoad_L2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.PreDefineLoad_L3 = CDbl(ChildXMLNode.Attributes.Item("PreDefineLoad_L3").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            db_node.PreDefinePF_L1 = CDbl(ChildXMLNode.Attributes.Item("PreDefinePF_L1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.PreDefinePF_L2 = CDbl(ChildXMLNode.Attributes.Item("PreDefinePF_L2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.PreDefinePF_L3 = CDbl(ChildXMLNode.Attributes.Item("PreDefinePF_L3").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            db_node.useDForPreDefineLoad = CDbl(ChildXMLNode.Attributes.Item("useDForPreDefineLoad").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            db_node.CgSimultaneous = ChildXMLNode.Attributes.Item("CgSimultaneous").Value

            db_node.useIncomerSC = ChildXMLNode.Attributes.Item("useIncomerSC").Value
            db_node.useIncomerEarth = ChildXMLNode.Attributes.Item("useIncomerEarth").Value
            db_node.IncomerSCUltimeate_kA = CDbl(ChildXMLNode.Attributes.Item("IncomerSCUltimeate_kA").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))


            db_node.IncomerSCService_kA = CDbl(ChildXMLNode.Attributes.Item("IncomerSCService_kA").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.IncomerInn = CDbl(ChildXMLNode.Attributes.Item("IncomerInn").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))


            ' Incomer devices are resolved the same way as circuit devices. IncomerSCUltimeate_kA
            ' serves as the kA, and the SC4 and EARTH4 incomer descriptors serve as the ratings.
            Dim PDDescriptorSC2_plus_SC3_plus_SC4 = ChildXMLNode.Attributes.Item("IncomersPDDescriptorSC2").Value & " " & ChildXMLNode.Attributes.Item("IncomersPDDescriptorSC3").Value & " " & ChildXMLNode.Attributes.Item("IncomersPDDescriptorSC4").Value
            Dim deviceId As String = getDeviceIdFromProtection_description(PDDescriptorSC2_plus_SC3_plus_SC4, db_node.IncomerSCUltimeate_kA, ChildXMLNode.Attributes.Item("IncomersPDDescriptorSC4").Value)
            If deviceId IsNot Nothing Then
                db_node._PDSCIncomerId = deviceId
            Else
                Console.WriteLine(PDDescriptorSC2_plus_SC3_plus_SC4)
            End If

            Dim PDDescriptorEARTH2_plus_EARTH3_plus_EARTH4 = ChildXMLNode.Attributes.Item("IncomersPDDescriptorEARTH2").Value & " " & ChildXMLNode.Attributes.Item("IncomersPDDescriptorEARTH3").Value & " " & ChildXMLNode.Attributes.Item("IncomersPDDescriptorEARTH4").Value
            Dim deviceId2 As String = getDeviceIdFromProtection_description(PDDescriptorEARTH2_plus_EARTH3_plus_EARTH4, "", ChildXMLNode.Attributes.Item("IncomersPDDescriptorEARTH4").Value)
            If deviceId2 IsNot Nothing Then
                db_node._RCDIncomerId = deviceId2
            Else
                Console.WriteLine(PDDescriptorEARTH2_plus_EARTH3_plus_EARTH4)
            End If

            db_node.ParallelCables = ChildXMLNode.Attributes.Item("ParallelCables").Value
            db_node.useParallelCables = ChildXMLNode.Attributes.Item("useParallelCables").Value
            db_node.CableShortDiscription = ChildXMLNode.Attributes.Item("CableShortDiscription").Value

            db_node.Cc1 = CDbl(ChildXMLNode.Attributes.Item("Cc1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.Cc2 = CDbl(ChildXMLNode.Attributes.Item("Cc2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.Cc1_index = CDbl(ChildXMLNode.Attributes.Item("Cc1_index").Value)
            db_node.Cc2_index = CDbl(ChildXMLNode.Attributes.Item("Cc2_index").Value)

            db_node.UndergroundSpacing = CDbl(ChildXMLNode.Attributes.Item("UndergroundSpacing").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.ConduitBends = ChildXMLNode.Attributes.Item("ConduitBends").Value
            db_node.ConduitDiameter = ChildXMLNode.Attributes.Item("ConduitDiameter").Value

            db_node.ConduitType = ChildXMLNode.Attributes.Item("ConduitType").Value
            db_node.TrunkingDimension = ChildXMLNode.Attributes.Item("TrunkingDimension").Value
            db_node.TrunkingConduitCheck = ChildXMLNode.Attributes.Item("TrunkingConduitCheck").Value

            db_node.useCPD = ChildXMLNode.Attributes.Item("useCPD").Value

            db_node.RCDAdjustableSec = CDbl(ChildXMLNode.Attributes.Item("RCDAdjustableSec").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            db_node.IncomerRCDAdjustableSec = CDbl(ChildXMLNode.Attributes.Item("IncomerRCDAdjustableSec").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.IncomerInn_RCD = CDbl(ChildXMLNode.Attributes.Item("IncomerInn_RCD").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            db_node.VELROTECComments = ChildXMLNode.Attributes.Item("VELROTECComments").Value
            db_node.VELROTECZs = ChildXMLNode.Attributes.Item("VELROTECZs").Value
            db_node.AHKR2 = ChildXMLNode.Attributes.Item("AHKR2").Value
            db_node.AHKR1R2 = ChildXMLNode.Attributes.Item("AHKR1R2").Value

            db_node.AHKLL = ChildXMLNode.Attributes.Item("AHKLL").Value
            db_node.AHKLN = ChildXMLNode.Attributes.Item("AHKLN").Value
            db_node.AHKLE = ChildXMLNode.Attributes.Item("AHKLE").Value
            db_node.AHKNE = ChildXMLNode.Attributes.Item("AHKNE").Value

            db_node.useStudyValuesForVELROTEC = ChildXMLNode.Attributes.Item("useStudyValuesForVELROTEC").Value

            db_node.VELROTECZe = ChildXMLNode.Attributes.Item("VELROTECZe").Value
            db_node.VELROTECRe = ChildXMLNode.Attributes.Item("VELROTECRe").Value
            db_node.AHKSIsc = ChildXMLNode.Attributes.Item("AHKSIsc").Value
            db_node.AHKDIsc = ChildXMLNode.Attributes.Item("AHKDIsc").Value
            db_node.AHKMOhms = ChildXMLNode.Attributes.Item("AHKMOhms").Value


            db_node.cable_armour_diameter = CDbl(ChildXMLNode.Attributes.Item("cable_armour_diameter").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            db_node.isSplitDB = ChildXMLNode.Attributes.Item("isSplitDB").Value
            ' A split DB also gets its conductor hidden.
            If db_node._isSplitDB Then db_node._HideConductor = True

            db_node.TransformerVoltsPhase = CDbl(ChildXMLNode.Attributes.Item("TransformerVoltsPhase").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.MotorStarterOverload = CDbl(ChildXMLNode.Attributes.Item("MotorStarterOverload").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.TransformerVoltDrop = CDbl(ChildXMLNode.Attributes.Item("TransformerVoltDrop").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        Catch ex As Exception
            ' Fallback when stage three fails. IncomerInn_RCD is retried from its own attribute,
            ' and if that also fails, it is parsed from IncomersPDDescriptorSC4. For example, a
            ' file missing "ParallelCables" never reaches IncomerInn_RCD inside the stage, but the
            ' first retry still sets it. If both reads fail, the default stays.
            Try
                db_node.IncomerInn_RCD = CDbl(ChildXMLNode.Attributes.Item("IncomerInn_RCD").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            Catch ex_1 As Exception
                Try
                    db_node.IncomerInn_RCD = CDbl(ChildXMLNode.Attributes.Item("IncomersPDDescriptorSC4").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
                Catch ex_2 As Exception

                End Try
            End Try
        End Try


        ' The description falls back to "text" when "Description" is missing. If both are missing,
        ' DescriptionNoPrefix keeps its default.
        Try
            db_node.DescriptionNoPrefix = ChildXMLNode.Attributes.Item("Description").Value
        Catch ex As Exception
            If ChildXMLNode.Attributes.Item("text") IsNot Nothing Then
                db_node.DescriptionNoPrefix = ChildXMLNode.Attributes.Item("text").Value
            End If
        End Try

        Try
            db_node.DinRailLevels = ChildXMLNode.Attributes.Item("DinRailLevels").Value
        Catch ex As Exception

        End Try

        Try
            db_node.UseChangedNeutral = ChildXMLNode.Attributes.Item("UseChangedNeutral").Value
            db_node.sN = CDbl(ChildXMLNode.Attributes.Item("sN").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.sN_index = CInt(ChildXMLNode.Attributes.Item("sN_index").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.RN = CDbl(ChildXMLNode.Attributes.Item("RN").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.XN = CDbl(ChildXMLNode.Attributes.Item("XN").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            db_node.ItN = CDbl(ChildXMLNode.Attributes.Item("ItN").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        Catch ex As Exception

        End Try

        Try
            db_node.UseParallelNeutral = ChildXMLNode.Attributes.Item("UseParallelNeutral").Value
            db_node.ParallelNeutral = CInt(ChildXMLNode.Attributes.Item("ParallelNeutral").Value)

            db_node.UseParallelCPC = ChildXMLNode.Attributes.Item("UseParallelCPC").Value
            db_node.ParallelCPC = CInt(ChildXMLNode.Attributes.Item("ParallelCPC").Value)
        Catch ex As Exception

        End Try

        ' Without a stored CPDPoles, the db's type value is used. For example, type 3 gives
        ' CPDPoles 3.
        Try
            If ChildXMLNode.Attributes.Item("CPDPoles") Is Nothing Then
                db_node.CPDPoles = db_node.type
            Else
                db_node.CPDPoles = CInt(ChildXMLNode.Attributes.Item("CPDPoles").Value)
            End If

            If ChildXMLNode.Attributes.Item("ExcludeFromChecks") IsNot Nothing Then
                db_node.ExcludeFromChecks = CBool(ChildXMLNode.Attributes.Item("ExcludeFromChecks").Value)
            End If
        Catch ex As Exception

        End Try
        If ChildXMLNode.Attributes.Item("InstallMethodNum") IsNot Nothing Then
            db_node.InstallMethodNum = CInt(ChildXMLNode.Attributes.Item("InstallMethodNum").Value)
        End If


        If ChildXMLNode.Attributes.Item("VoltDropSetting") IsNot Nothing Then
            db_node.VoltDropSetting = CInt(ChildXMLNode.Attributes.Item("VoltDropSetting").Value)
        End If

        ' Whether VoltDropPercentageUserDefined is present decides how cable is treated. When it
        ' is present, the stored index is kept. When it is absent, the index is passed through
        ' getCableIndexFromComboboxIndex with the db type, and CableActualCode is reread from
        ' cables, replacing the cable_code read earlier.
        If ChildXMLNode.Attributes.Item("VoltDropPercentageUserDefined") IsNot Nothing Then
            db_node.VoltDropPercentageUserDefined = CDbl(ChildXMLNode.Attributes.Item("VoltDropPercentageUserDefined").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        Else
            db_node.cable = getCableIndexFromComboboxIndex(db_node.type, db_node.cable)
            db_node.CableActualCode = cables(db_node.cable)("code")
        End If

        If ChildXMLNode.Attributes.Item("IsLSF") IsNot Nothing Then
            db_node.IsLSF = CBool(ChildXMLNode.Attributes.Item("IsLSF").Value)
        End If

        If ChildXMLNode.Attributes.Item("IsFlexible") IsNot Nothing Then
            db_node.IsFlexible = CBool(ChildXMLNode.Attributes.Item("IsFlexible").Value)
        End If

        If ChildXMLNode.Attributes.Item("IsRunTo70") IsNot Nothing Then
            db_node.IsRunTo70 = CBool(ChildXMLNode.Attributes.Item("IsRunTo70").Value)
        End If

        If ChildXMLNode.Attributes.Item("FilterInsulation") IsNot Nothing Then
            db_node.FilterInsulation = CInt(ChildXMLNode.Attributes.Item("FilterInsulation").Value)
        End If
        If ChildXMLNode.Attributes.Item("FilterElement") IsNot Nothing Then
            db_node.FilterElement = CInt(ChildXMLNode.Attributes.Item("FilterElement").Value)
        End If

        ' A one-time adjustment guarded by SYSTEM_fixedRCD. When the attribute is missing, cable
        ' indexes 7 and 8, taken after any remapping above, force FilterElement to 1. The
        ' attribute is then added to the in-memory XML node so the same node is not adjusted
        ' twice. This runs after FilterElement is read, so the forced value wins over the stored
        ' one.
        If ChildXMLNode.Attributes.Item("SYSTEM_fixedRCD") Is Nothing Then
            If db_node.cable = 7 Or db_node.cable = 8 Then db_node.FilterElement = 1
            Dim new_att As XmlAttribute = ChildXMLNode.OwnerDocument.CreateAttribute("SYSTEM_fixedRCD")
            new_att.Value = "1"
            ChildXMLNode.Attributes.Append(new_att)
        End If

        If ChildXMLNode.Attributes.Item("FilterArmourKind") IsNot Nothing Then
            db_node.FilterArmourKind = CInt(ChildXMLNode.Attributes.Item("FilterArmourKind").Value)
        End If

        If ChildXMLNode.Attributes.Item("Harmonics_L1") IsNot Nothing Then
            db_node.Harmonics_L1 = CDbl(ChildXMLNode.Attributes.Item("Harmonics_L1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If
        If ChildXMLNode.Attributes.Item("Harmonics_L2") IsNot Nothing Then
            db_node.Harmonics_L2 = CDbl(ChildXMLNode.Attributes.Item("Harmonics_L2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If
        If ChildXMLNode.Attributes.Item("Harmonics_L3") IsNot Nothing Then
            db_node.Harmonics_L3 = CDbl(ChildXMLNode.Attributes.Item("Harmonics_L3").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If

        If ChildXMLNode.Attributes.Item("BusbarLength") IsNot Nothing Then
            db_node.BusbarLength = CDbl(ChildXMLNode.Attributes.Item("BusbarLength").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If

        If ChildXMLNode.Attributes.Item("IsBusbar") IsNot Nothing Then
            db_node.IsBusbar = CBool(ChildXMLNode.Attributes.Item("IsBusbar").Value)
        End If

        If ChildXMLNode.Attributes.Item("BusbarCableIndex") IsNot Nothing Then
            db_node.BusbarCableIndex = CInt(ChildXMLNode.Attributes.Item("BusbarCableIndex").Value)
        End If

        If ChildXMLNode.Attributes.Item("BusbarCSA") IsNot Nothing Then
            db_node.BusbarCSA = CDbl(ChildXMLNode.Attributes.Item("BusbarCSA").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If

        If ChildXMLNode.Attributes.Item("BusbarIt") IsNot Nothing Then
            db_node.BusbarIt = CDbl(ChildXMLNode.Attributes.Item("BusbarIt").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If

        If ChildXMLNode.Attributes.Item("BusbarCSAIndex") IsNot Nothing Then
            db_node.BusbarCSAIndex = CInt(ChildXMLNode.Attributes.Item("BusbarCSAIndex").Value)
        End If

        If ChildXMLNode.Attributes.Item("BusbarMethod") IsNot Nothing Then
            db_node.BusbarMethod = CStr(ChildXMLNode.Attributes.Item("BusbarMethod").Value)
        End If

        If ChildXMLNode.Attributes.Item("BusbarParallel") IsNot Nothing Then
            db_node.BusbarParallel = CInt(ChildXMLNode.Attributes.Item("BusbarParallel").Value)
        End If

        If ChildXMLNode.Attributes.Item("UseBusbarParallel") IsNot Nothing Then
            db_node.UseBusbarParallel = CBool(ChildXMLNode.Attributes.Item("UseBusbarParallel").Value)
        End If

        If ChildXMLNode.Attributes.Item("BusbarCPCMethod") IsNot Nothing Then
            db_node.BusbarCPCMethod = CInt(ChildXMLNode.Attributes.Item("BusbarCPCMethod").Value)
        End If

        If ChildXMLNode.Attributes.Item("CPC_In") IsNot Nothing Then
            db_node.CPC_In = CDbl(ChildXMLNode.Attributes.Item("CPC_In").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If


        ' Unlike elements, a db without MethodCategory is set to 0 explicitly.
        If ChildXMLNode.Attributes.Item("MethodCategory") IsNot Nothing Then
            db_node.MethodCategory = CInt(ChildXMLNode.Attributes.Item("MethodCategory").Value)
        Else
            db_node.MethodCategory = 0
        End If

        If ChildXMLNode.Attributes.Item("_MethodCode") IsNot Nothing Then
            db_node._MethodCode = ChildXMLNode.Attributes.Item("_MethodCode").Value
        End If

        If ChildXMLNode.Attributes.Item("UseCgForParallel") IsNot Nothing Then
            db_node.UseCgForParallel = CBool(ChildXMLNode.Attributes.Item("UseCgForParallel").Value)
        End If

        If ChildXMLNode.Attributes.Item("CgArrIndex") IsNot Nothing Then
            db_node.CgArrIndex = CInt(ChildXMLNode.Attributes.Item("CgArrIndex").Value)
        End If

        If ChildXMLNode.Attributes.Item("CgArrText") IsNot Nothing Then
            db_node.CgArrText = ChildXMLNode.Attributes.Item("CgArrText").Value
        End If

        If ChildXMLNode.Attributes.Item("CgTrays") IsNot Nothing Then
            db_node.CgTrays = CInt(ChildXMLNode.Attributes.Item("CgTrays").Value)
        End If

        If ChildXMLNode.Attributes.Item("CgCablesPerTray") IsNot Nothing Then
            db_node.CgCablesPerTray = ChildXMLNode.Attributes.Item("CgCablesPerTray").Value
        End If

        If ChildXMLNode.Attributes.Item("UseLimited") IsNot Nothing Then
            db_node.UseLimited = CBool(ChildXMLNode.Attributes.Item("UseLimited").Value)
        End If

        If ChildXMLNode.Attributes.Item("UseLimitedIncomer") IsNot Nothing Then
            db_node.UseLimitedIncomer = CBool(ChildXMLNode.Attributes.Item("UseLimitedIncomer").Value)
        End If

        If ChildXMLNode.Attributes.Item("PhaseType") IsNot Nothing Then
            db_node.PhaseType = CInt(ChildXMLNode.Attributes.Item("PhaseType").Value)
        End If

        ' Runs cable symbolization with -1 and the installation-settings language adjustment,
        ' ignoring any failure. AddChildNodes runs the symbolization again with the loaded it
        ' value.
        Try
            setCableSymbolization(db_node, True, 0, 0, -1)
            fixInstallationSettingsLang(db_node)
        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Copies an element node's attributes onto element_node, using the same staged scheme as
    ''' SetDBFromXMLNode. Required reads throw, each Try stage keeps defaults after its first
    ''' missing attribute, and the trailing attributes are read only when present. Only the circuit
    ''' short-circuit and earth device IDs are resolved, and failed lookups are dropped without any
    ''' console output.
    ''' </summary>
    Friend Sub SetElementFromXMLNode(ByRef element_node As element, ByVal ChildXMLNode As XmlNode)
        element_node.Name = ChildXMLNode.Attributes.Item("name").Value

        element_node._type = CInt(ChildXMLNode.Attributes.Item("type").Value)
        element_node._kind = ChildXMLNode.Attributes.Item("kind").Value

        ' For type 1, kinds 3 to 7 collapse to 2. For example, type 1 with kind "5" is stored as
        ' 2, while kind "8", or any kind on another type, is kept. The text kind is compared
        ' numerically here.
        If element_node.type = 1 AndAlso (element_node._kind > 2 And element_node._kind < 8) Then
            element_node._kind = 2
        End If

        element_node.__color = System.Drawing.Color.FromName(ChildXMLNode.Attributes.Item("color").Value)

        element_node._num = CInt(ChildXMLNode.Attributes.Item("num").Value)
        If element_node._num = 0 Then
            element_node._num = 1
        End If
        ' watt is required for elements and must parse, unlike the db version, which tolerates a
        ' blank value.
        element_node._watt = CDbl(ChildXMLNode.Attributes.Item("watt").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node._pf = CDbl(ChildXMLNode.Attributes.Item("pf").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.load = CDbl(ChildXMLNode.Attributes.Item("load").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.load_br = CDbl(ChildXMLNode.Attributes.Item("load_br").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.load_bl = CDbl(ChildXMLNode.Attributes.Item("load_bl").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.load_gr = CDbl(ChildXMLNode.Attributes.Item("load_gr").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.length = CDbl(ChildXMLNode.Attributes.Item("length").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.length_lights = CDbl(ChildXMLNode.Attributes.Item("length_lights").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.Ib = CDbl(ChildXMLNode.Attributes.Item("Ib").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.upper_lim_zs = CDbl(ChildXMLNode.Attributes.Item("upper_lim_zs").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.vold_drop = CDbl(ChildXMLNode.Attributes.Item("vold_drop").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.install_method = CInt(ChildXMLNode.Attributes.Item("install_method").Value)
        element_node.cable = CInt(ChildXMLNode.Attributes.Item("cable").Value)

        ' CableActualCode follows the same overwrite sequence as for dbs: table lookup, then the
        ' file's cable_code, then possibly a remap near the end.
        element_node.CableActualCode = cables(element_node.cable)("code")

        element_node.cable_core = CInt(ChildXMLNode.Attributes.Item("cable_core").Value)
        element_node.cable_element = CInt(ChildXMLNode.Attributes.Item("cable_element").Value)
        element_node.it = CDbl(ChildXMLNode.Attributes.Item("it").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.Iz = CDbl(ChildXMLNode.Attributes.Item("Iz").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.Inn = CDbl(ChildXMLNode.Attributes.Item("Inn").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.Inn_RCD = CDbl(ChildXMLNode.Attributes.Item("Inn_RCD").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.use_rcd = CBool(ChildXMLNode.Attributes.Item("use_rcd").Value)
        element_node.Ief = CDbl(ChildXMLNode.Attributes.Item("Ief").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.minIsc = CDbl(ChildXMLNode.Attributes.Item("minIsc").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.maxIsc = CDbl(ChildXMLNode.Attributes.Item("maxIsc").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.Ci = CDbl(ChildXMLNode.Attributes.Item("Ci").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.Ci_index = CInt(ChildXMLNode.Attributes.Item("Ci_index").Value)

        element_node.Cg = CDbl(ChildXMLNode.Attributes.Item("Cg").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.Cg_index = CInt(ChildXMLNode.Attributes.Item("Cg_index").Value)
        element_node.Ca = CDbl(ChildXMLNode.Attributes.Item("Ca").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.Ca_index = CInt(ChildXMLNode.Attributes.Item("Ca_index").Value)
        element_node.s1 = CDbl(ChildXMLNode.Attributes.Item("s1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.s1_index = CInt(ChildXMLNode.Attributes.Item("s1_index").Value)
        element_node.s1_auto = CBool(ChildXMLNode.Attributes.Item("s1_auto").Value)
        element_node.s2 = CDbl(ChildXMLNode.Attributes.Item("s2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.s2_index = CInt(ChildXMLNode.Attributes.Item("s2_index").Value)
        element_node.s2_auto = CBool(ChildXMLNode.Attributes.Item("s2_auto").Value)
        element_node.cpc = CDbl(ChildXMLNode.Attributes.Item("cpc").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.t = CDbl(ChildXMLNode.Attributes.Item("t").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.k = CDbl(ChildXMLNode.Attributes.Item("k").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

        Try
            element_node.k_PhaseFault = CDbl(ChildXMLNode.Attributes.Item("k_PhaseFault").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        Catch ex As Exception

        End Try

        element_node.dfSaved = CDbl(ChildXMLNode.Attributes.Item("df").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

        element_node.R1 = CDbl(ChildXMLNode.Attributes.Item("R1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.X1 = CDbl(ChildXMLNode.Attributes.Item("X1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        If ChildXMLNode.Attributes.Item("R2").Value.Length > 0 AndAlso IsNumeric(ChildXMLNode.Attributes.Item("R2").Value) Then
            element_node.R2 = CDbl(ChildXMLNode.Attributes.Item("R2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        Else
            element_node.R2 = 0
        End If
        element_node.X2 = CDbl(ChildXMLNode.Attributes.Item("X2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.cable_code = ChildXMLNode.Attributes.Item("cable_code").Value

        element_node.CableActualCode = ChildXMLNode.Attributes.Item("cable_code").Value
        element_node.install_method_code = ChildXMLNode.Attributes.Item("install_method_code").Value
        element_node.protection_KA = CDbl(ChildXMLNode.Attributes.Item("protection_KA").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.R1_1ph = CDbl(ChildXMLNode.Attributes.Item("R1_1ph").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.X1_1ph = CDbl(ChildXMLNode.Attributes.Item("X1_1ph").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        element_node.NORMAL_TEMP_S1 = CDbl(ChildXMLNode.Attributes.Item("NORMAL_TEMP_S1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

        ' Stage two for elements reads the lighting-run impedances first, then resolves the device
        ' IDs, then reads the fault values. A missing lighting attribute therefore also skips both
        ' device lookups.
        Try
            element_node.length_first_light = CDbl(ChildXMLNode.Attributes.Item("length_first_light").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.R1_Lights = CDbl(ChildXMLNode.Attributes.Item("R1_Lights").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.X1_Lights = CDbl(ChildXMLNode.Attributes.Item("X1_Lights").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.R1_Lights_first = CDbl(ChildXMLNode.Attributes.Item("R1_Lights_first").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.X1_Lights_first = CDbl(ChildXMLNode.Attributes.Item("X1_Lights_first").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            Dim deviceId As String = getDeviceIdFromProtection_description(
                ChildXMLNode.Attributes.Item("PDDescriptorSC2").Value & " " &
                ChildXMLNode.Attributes.Item("PDDescriptorSC3").Value & " " &
                ChildXMLNode.Attributes.Item("PDDescriptorSC4").Value,
                element_node.protection_KA, ChildXMLNode.Attributes.Item("PDDescriptorSC4").Value)
            If deviceId IsNot Nothing Then
                element_node._PDSCId = deviceId
            End If


            deviceId = getDeviceIdFromProtection_description(
                ChildXMLNode.Attributes.Item("PDDescriptorEARTH2").Value & " " &
                ChildXMLNode.Attributes.Item("PDDescriptorEARTH3").Value & " " &
                ChildXMLNode.Attributes.Item("PDDescriptorEARTH4").Value,
                "", ChildXMLNode.Attributes.Item("PDDescriptorEARTH4").Value)
            If deviceId IsNot Nothing Then
                element_node._RCDId = deviceId
            End If


            ' Unlike dbs, elements read protectionService_KA from the file before the "Adjustable
            ' MCCB" override. For example, a stored 25 with SC3 "Adjustable MCCB" ends up as 35.
            element_node.protectionService_KA = CDbl(ChildXMLNode.Attributes.Item("protectionService_KA").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            If ChildXMLNode.Attributes.Item("PDDescriptorSC3").Value = "Adjustable MCCB" Then
                element_node.protectionService_KA = 35
            End If
            element_node.timer_for_maxZs = CInt(ChildXMLNode.Attributes.Item("timer_for_maxZs").Value)
            element_node.Re_circuit = CDbl(ChildXMLNode.Attributes.Item("Re_circuit").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.Xe_circuit = CDbl(ChildXMLNode.Attributes.Item("Xe_circuit").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.Re_earth = CDbl(ChildXMLNode.Attributes.Item("Re_earth").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.Xe_earth = CDbl(ChildXMLNode.Attributes.Item("Xe_earth").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))

            element_node.Re_circuit_min = CDbl(ChildXMLNode.Attributes.Item("Re_circuit_min").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.Re_earth_min = CDbl(ChildXMLNode.Attributes.Item("Re_earth_min").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.Re_circuit_max = CDbl(ChildXMLNode.Attributes.Item("Re_circuit_max").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.Re_earth_max = CDbl(ChildXMLNode.Attributes.Item("Re_earth_max").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.cable_element_temp_factor = CDbl(ChildXMLNode.Attributes.Item("cable_element_temp_factor").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.touchVolts = CDbl(ChildXMLNode.Attributes.Item("touchVolts").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.total_s2 = CDbl(ChildXMLNode.Attributes.Item("total_s2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.cable_armour = ChildXMLNode.Attributes.Item("cable_armour").Value
            element_node.CPC_Installation = ChildXMLNode.Attributes.Item("CPC_Installation").Value
        Catch ex As Exception

        End Try

        ' Stage three covers cabling, conduit, test-result and motor settings. A failure stops the
        ' rest of the stage with no fallback read.
        Try
            element_node.InstallationSetting = ChildXMLNode.Attributes.Item("InstallationSetting").Value.Replace("Tracking", "Trunking")
            element_node.install_method_reference = ChildXMLNode.Attributes.Item("install_method_reference").Value
            element_node.CgSimultaneous = ChildXMLNode.Attributes.Item("CgSimultaneous").Value

            element_node.ParallelCables = CInt(ChildXMLNode.Attributes.Item("ParallelCables").Value)
            element_node.useParallelCables = CBool(ChildXMLNode.Attributes.Item("useParallelCables").Value)
            element_node.CableShortDiscription = ChildXMLNode.Attributes.Item("CableShortDiscription").Value

            element_node.Cc1 = CDbl(ChildXMLNode.Attributes.Item("Cc1").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.Cc2 = CDbl(ChildXMLNode.Attributes.Item("Cc2").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.Cc1_index = CDbl(ChildXMLNode.Attributes.Item("Cc1_index").Value)
            element_node.Cc2_index = CDbl(ChildXMLNode.Attributes.Item("Cc2_index").Value)

            element_node.UndergroundSpacing = CDbl(ChildXMLNode.Attributes.Item("UndergroundSpacing").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.MotorEfficiency = CDbl(ChildXMLNode.Attributes.Item("MotorEfficiency").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.ConduitBends = ChildXMLNode.Attributes.Item("ConduitBends").Value
            element_node.ConduitDiameter = ChildXMLNode.Attributes.Item("ConduitDiameter").Value

            element_node.ConduitType = ChildXMLNode.Attributes.Item("ConduitType").Value
            element_node.TrunkingDimension = ChildXMLNode.Attributes.Item("TrunkingDimension").Value
            element_node.TrunkingConduitCheck = ChildXMLNode.Attributes.Item("TrunkingConduitCheck").Value

            element_node.useCPD = ChildXMLNode.Attributes.Item("useCPD").Value

            element_node.RCDAdjustableSec = CDbl(ChildXMLNode.Attributes.Item("RCDAdjustableSec").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))


            element_node.VELROTECComments = ChildXMLNode.Attributes.Item("VELROTECComments").Value
            element_node.VELROTECZs = ChildXMLNode.Attributes.Item("VELROTECZs").Value
            element_node.AHKR2 = ChildXMLNode.Attributes.Item("AHKR2").Value
            element_node.AHKR1R2 = ChildXMLNode.Attributes.Item("AHKR1R2").Value

            element_node.AHKLL = ChildXMLNode.Attributes.Item("AHKLL").Value
            element_node.AHKLN = ChildXMLNode.Attributes.Item("AHKLN").Value
            element_node.AHKLE = ChildXMLNode.Attributes.Item("AHKLE").Value
            element_node.AHKNE = ChildXMLNode.Attributes.Item("AHKNE").Value

            element_node.useStudyValuesForVELROTEC = ChildXMLNode.Attributes.Item("useStudyValuesForVELROTEC").Value

            element_node.cable_armour_diameter = CDbl(ChildXMLNode.Attributes.Item("cable_armour_diameter").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))


            element_node.MotorStartingCurrentM = CDbl(ChildXMLNode.Attributes.Item("MotorStartingCurrentM").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.MotorStartingCurentDuration = CDbl(ChildXMLNode.Attributes.Item("MotorStartingCurentDuration").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
            element_node.TwoPhaseType = ChildXMLNode.Attributes.Item("TwoPhaseType").Value
            element_node.phaseForSwitchBoard = ChildXMLNode.Attributes.Item("phaseForSwitchBoard").Value
            element_node.MotorType = ChildXMLNode.Attributes.Item("MotorType").Value
            element_node.MotorStarDeltaPosition = CInt(ChildXMLNode.Attributes.Item("MotorStarDeltaPosition").Value)

        Catch ex As Exception

        End Try

        Try
            element_node.DescriptionNoPrefix = ChildXMLNode.Attributes.Item("Description").Value
        Catch ex As Exception
            If ChildXMLNode.Attributes.Item("text") IsNot Nothing Then
                element_node.DescriptionNoPrefix = ChildXMLNode.Attributes.Item("text").Value
            End If
        End Try


        ' TotalCircuitLoad, MotorUseType and IsActive share one Try, so a missing TotalCircuitLoad
        ' also leaves IsActive at its default.
        Try
            element_node.TotalCircuitLoad = CBool(ChildXMLNode.Attributes.Item("TotalCircuitLoad").Value)

            element_node.MotorUseType = CInt(ChildXMLNode.Attributes.Item("MotorUseType").Value)
            element_node.IsActive = CBool(ChildXMLNode.Attributes.Item("IsActive").Value)
        Catch ex As Exception

        End Try

        Try
            element_node.UseParallelCPC = CBool(ChildXMLNode.Attributes.Item("UseParallelCPC").Value)
            element_node.ParallelCPC = CInt(ChildXMLNode.Attributes.Item("ParallelCPC").Value)
        Catch ex As Exception

        End Try

        Try
            If ChildXMLNode.Attributes.Item("CPDPoles") Is Nothing Then
                element_node.CPDPoles = element_node.type
            Else
                element_node.CPDPoles = CInt(ChildXMLNode.Attributes.Item("CPDPoles").Value)
            End If
        Catch ex As Exception

        End Try

        If ChildXMLNode.Attributes.Item("InstallMethodNum") IsNot Nothing Then
            element_node.InstallMethodNum = CInt(ChildXMLNode.Attributes.Item("InstallMethodNum").Value)
        End If


        If ChildXMLNode.Attributes.Item("VoltDropSetting") IsNot Nothing Then
            element_node.VoltDropSetting = CInt(ChildXMLNode.Attributes.Item("VoltDropSetting").Value)
        End If

        ' Same cable rule as for dbs. Without VoltDropPercentageUserDefined, the index is remapped
        ' with the element type and CableActualCode is reread from cables.
        If ChildXMLNode.Attributes.Item("VoltDropPercentageUserDefined") IsNot Nothing Then
            element_node.VoltDropPercentageUserDefined = CDbl(ChildXMLNode.Attributes.Item("VoltDropPercentageUserDefined").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        Else
            element_node.cable = getCableIndexFromComboboxIndex(element_node.type, element_node.cable)
            element_node.CableActualCode = cables(element_node.cable)("code")
        End If

        If ChildXMLNode.Attributes.Item("IsLSF") IsNot Nothing Then
            element_node.IsLSF = CBool(ChildXMLNode.Attributes.Item("IsLSF").Value)
        End If

        If ChildXMLNode.Attributes.Item("IsFlexible") IsNot Nothing Then
            element_node.IsFlexible = CBool(ChildXMLNode.Attributes.Item("IsFlexible").Value)
        End If

        If ChildXMLNode.Attributes.Item("IsRunTo70") IsNot Nothing Then
            element_node.IsRunTo70 = CBool(ChildXMLNode.Attributes.Item("IsRunTo70").Value)
        End If

        If ChildXMLNode.Attributes.Item("FilterInsulation") IsNot Nothing Then
            element_node.FilterInsulation = CInt(ChildXMLNode.Attributes.Item("FilterInsulation").Value)
        End If
        If ChildXMLNode.Attributes.Item("FilterElement") IsNot Nothing Then
            element_node.FilterElement = CInt(ChildXMLNode.Attributes.Item("FilterElement").Value)
        End If

        ' Same one-time SYSTEM_fixedRCD adjustment as for dbs, applied after FilterElement is read
        ' and to the possibly remapped cable index.
        If ChildXMLNode.Attributes.Item("SYSTEM_fixedRCD") Is Nothing Then
            If element_node.cable = 7 Or element_node.cable = 8 Then element_node.FilterElement = 1
            Dim new_att As XmlAttribute = ChildXMLNode.OwnerDocument.CreateAttribute("SYSTEM_fixedRCD")
            new_att.Value = "1"
            ChildXMLNode.Attributes.Append(new_att)
        End If

        If ChildXMLNode.Attributes.Item("FilterArmourKind") IsNot Nothing Then
            element_node.FilterArmourKind = CInt(ChildXMLNode.Attributes.Item("FilterArmourKind").Value)
        End If

        ' Elements carry a single Harmonic value, whereas dbs store one per phase.
        If ChildXMLNode.Attributes.Item("Harmonic") IsNot Nothing Then
            element_node.Harmonic = CDbl(ChildXMLNode.Attributes.Item("Harmonic").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If
        If ChildXMLNode.Attributes.Item("BusbarLength") IsNot Nothing Then
            element_node.BusbarLength = CDbl(ChildXMLNode.Attributes.Item("BusbarLength").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If

        If ChildXMLNode.Attributes.Item("CPC_In") IsNot Nothing Then
            element_node.CPC_In = CDbl(ChildXMLNode.Attributes.Item("CPC_In").Value.Replace(REPLACE_SEPARATOR, SYSTEM_SEPARATOR))
        End If

        If ChildXMLNode.Attributes.Item("MethodCategory") IsNot Nothing Then
            element_node.MethodCategory = CInt(ChildXMLNode.Attributes.Item("MethodCategory").Value)
        End If

        If ChildXMLNode.Attributes.Item("_MethodCode") IsNot Nothing Then
            element_node._MethodCode = CStr(ChildXMLNode.Attributes.Item("_MethodCode").Value)
        End If

        If ChildXMLNode.Attributes.Item("UseCgForParallel") IsNot Nothing Then
            element_node.UseCgForParallel = CBool(ChildXMLNode.Attributes.Item("UseCgForParallel").Value)
        End If

        If ChildXMLNode.Attributes.Item("UseRCDNotRequired") IsNot Nothing Then
            element_node.UseRCDNotRequired = CBool(ChildXMLNode.Attributes.Item("UseRCDNotRequired").Value)
        End If

        If ChildXMLNode.Attributes.Item("CgArrIndex") IsNot Nothing Then
            element_node.CgArrIndex = CInt(ChildXMLNode.Attributes.Item("CgArrIndex").Value)
        End If

        If ChildXMLNode.Attributes.Item("CgArrText") IsNot Nothing Then
            element_node.CgArrText = ChildXMLNode.Attributes.Item("CgArrText").Value
        End If

        If ChildXMLNode.Attributes.Item("CgTrays") IsNot Nothing Then
            element_node.CgTrays = CInt(ChildXMLNode.Attributes.Item("CgTrays").Value)
        End If

        If ChildXMLNode.Attributes.Item("CgCablesPerTray") IsNot Nothing Then
            element_node.CgCablesPerTray = ChildXMLNode.Attributes.Item("CgCablesPerTray").Value
        End If

        If ChildXMLNode.Attributes.Item("UseLimited") IsNot Nothing Then
            element_node.UseLimited = CBool(ChildXMLNode.Attributes.Item("UseLimited").Value)
        End If

    End Sub

    ''' <summary>
    ''' Key and IV both come from one SHA-512 digest of the password's character codes. The key is
    ''' bytes 0 to 31 and CreateIV takes bytes 32 to 47, so the two never overlap, and both must be
    ''' built from the same string for decryption to work.
    ''' </summary>
    Private Function CreateKey(ByVal strPassword As String) As Byte()
        'Convert strPassword to an array and store in chrData.
        Dim chrData() As Char = strPassword.ToCharArray
        'Use intLength to get strPassword size.
        Dim intLength As Integer = chrData.GetUpperBound(0)
        'Declare bytDataToHash and make it the same size as PasswordData.
        Dim bytDataToHash(intLength) As Byte
        'Use For Next to convert and store chrData into bytDataToHash.
        For i As Integer = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = CByte(Asc(chrData(i)))
        Next
        'Declare what hash to use.
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed
        'Declare bytResult, Hash bytDataToHash and store it in bytResult.
        Dim bytResult() As Byte = SHA512.ComputeHash(bytDataToHash)
        'Declare bytKey(31).  It will hold 256 bits.
        Dim bytKey(31) As Byte
        'Use For Next to put a specific size (256 bits) of 
        'bytResult into bytKey. The 0 To 31 will put the first 256 bits 
        'of 512 bits into bytKey.
        For i As Integer = 0 To 31
            bytKey(i) = bytResult(i)
        Next
        'Return the key.
        Return bytKey
    End Function

    ''' <summary>
    ''' Recomputes the same digest as CreateKey instead of sharing it, so the two calls are
    ''' independent but agree for equal input.
    ''' </summary>
    Private Function CreateIV(ByVal strPassword As String) As Byte()
        'Convert strPassword to an array and store in chrData.
        Dim chrData() As Char = strPassword.ToCharArray
        'Use intLength to get strPassword size.
        Dim intLength As Integer = chrData.GetUpperBound(0)
        'Declare bytDataToHash and make it the same size as 
        'PasswordData.
        Dim bytDataToHash(intLength) As Byte
        'Use For Next to convert and store chrData into 
        'bytDataToHash.
        For i As Integer = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = CByte(Asc(chrData(i)))
        Next
        'Declare what hash to use.
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed

        'Declare bytResult, Hash bytDataToHash and store it in 
        'bytResult.
        Dim bytResult() As Byte = SHA512.ComputeHash(bytDataToHash)
        'Declare bytIV(15). It will hold 128 bits.
        Dim bytIV(15) As Byte
        'Use For Next to put a specific size (128 bits) of 
        'bytResult into bytIV.
        'The 32 To 47 will put the second 128 bits of 512 bits 
        'into bytIV.
        For i As Integer = 32 To 47
            bytIV(i - 32) = bytResult(i)
        Next

        'Return the IV.
        Return bytIV
    End Function

    ''' <summary>
    ''' Only ActionDecrypt is used within this module.
    ''' </summary>
    Private Enum CryptoAction
        'Define the enumeration for CryptoAction.
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum

    ''' <summary>
    ''' Streams strInputFile through a Rijndael CryptoStream into strOutputFile. With the library's
    ''' defaults the block size is 128 bits, the mode is CBC and the padding is PKCS7, which fits
    ''' the 32-byte key from CreateKey and the 16-byte IV from CreateIV. The CryptoStream wraps the
    ''' output stream in write mode, so input bytes are transformed as they are written. Closing it
    ''' flushes the final block, which is where decryption strips the padding.
    ''' </summary>
    Private Sub EncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String, ByVal bytKey() As Byte, ByVal bytIV() As Byte, ByVal Direction As CryptoAction)

        'Instantiate the file streams.
        Dim fsInputFile As System.IO.FileStream = Nothing
        Dim fsOutputFile As System.IO.FileStream = Nothing
        Try
            'Get the FileStream that reads the input file.
            fsInputFile = New System.IO.FileStream(strInputFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)

            'Get the FileStream that writes to the output file.
            fsOutputFile = New System.IO.FileStream(strOutputFile, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Write)

            'Empty the output file.
            fsOutputFile.SetLength(0)

            'Declare and set the size of bytBuffer.
            Dim bytBuffer(4096) As Byte

            'Declare intBytesReadFromFile and initialize
            'intBytesWrittenToFile.
            Dim intBytesReadFromFile As Integer
            Dim intBytesWrittenToFile As Long = 0
            'Declare lngFileSize and set it to the length of 
            'the input file.
            Dim lngFileSize As Long
            ' The loop compares bytes read against this length. For example, a 10,000-byte input
            ' is read as 4096, 4096 and 1808 bytes, after which the counter equals the length and
            ' the loop ends.
            lngFileSize = fsInputFile.Length

            'Declare csStream and set it to the CryptoStream.
            Dim csStream As System.Security.Cryptography.CryptoStream = Nothing

            'Initialize the RijndaelManaged object.
            Dim rjmCrypto As New System.Security.Cryptography.RijndaelManaged

            'Use Select Case for Direction to either encrypt or 
            'decrypt the input file.
            Select Case Direction

                'Encrypts inputfile to outputfile.
                Case CryptoAction.ActionEncrypt

                    'Set csStream to the CryptoStream and 
                    'encrypt the input file.
                    csStream = New System.Security.Cryptography. _
                        CryptoStream(fsOutputFile, _
                        rjmCrypto.CreateEncryptor(bytKey, bytIV), _
                        System.Security.Cryptography.CryptoStreamMode.Write)

                    Exit Select

                    'Decrypts inputfile to outputfile.
                Case CryptoAction.ActionDecrypt

                    'Set csStream to the CryptoStream and 
                    'decrypt the input file.
                    csStream = New System.Security.Cryptography. _
                        CryptoStream(fsOutputFile, _
                        rjmCrypto.CreateDecryptor(bytKey, bytIV), _
                        System.Security.Cryptography.CryptoStreamMode.Write)

                    Exit Select

                Case Else

                    Exit Select
            End Select

            While intBytesWrittenToFile < lngFileSize
                'Read the input file.
                intBytesReadFromFile = fsInputFile.Read(bytBuffer, 0, 4096)
                'Encrypt or Decrypt the input file and write it to 
                'the output stream.  
                csStream.Write(bytBuffer, 0, intBytesReadFromFile)
                intBytesWrittenToFile = intBytesWrittenToFile + intBytesReadFromFile
            End While

            'Close the CryptoStream.
            csStream.Close()
            'Close the input stream.
            fsInputFile.Close()
            'Close the output stream.
            fsOutputFile.Close()

        Catch
            ' Any failure shows this message and is then passed on to the caller.
            MessageBox.Show("INTERNAL ERROR...")
            'Close the input stream.
            If fsInputFile IsNot Nothing Then fsInputFile.Close()
            'Close the output stream.
            If fsOutputFile IsNot Nothing Then fsOutputFile.Close()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Undoes the import's setup when it stops early. Layout is re-enabled with the guid that
    ''' DisableLayout returned, the wait form is closed if it is showing, and the speed flag is
    ''' turned off. The caller must pass the same guid it received from DisableLayout.
    ''' </summary>
    Private Sub EndFailedImport(new_main As main, redraw_guid As Guid)
        new_main.__schematics_control._ptr_root.EnableLayout(redraw_guid)
        Try
            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        Catch ex As Exception
        End Try
        ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = False
    End Sub

    ''' <summary>
    ''' Entry point of the import. After the file is chosen, idle first windows are closed and a new
    ''' main window is opened with layout disabled. The decrypted XML's root attributes become
    ''' project data, and each supply subtree is built. Layout is re-enabled, every DB leaves
    ''' compacted mode, and FinalizeE2OMImport runs. Early failures go through EndFailedImport.
    ''' Later failures reach the outer catch, and the wait form and speed flag are reset at the end
    ''' on every path.
    ''' </summary>
    Public Sub ImportElectrical2OMedition()

        ' Stops before anything changes when CheckNewMainError reports a problem.
        If _MainForm.CheckNewMainError() Then Exit Sub

        ' SkipExtensionForImportSpeed stays on while nodes are built. It is turned off after all
        ' supplies are loaded, in EndFailedImport on an early exit, and once more at the end of
        ' this method.
        ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True


        AllDbs = New List(Of db)

        Try
            _MainForm.SplashScreenManager1.ShowWaitForm()
            _MainForm.SplashScreenManager1.SetWaitFormDescription("Import from 16th edition")
        Catch ex As Exception

        End Try

        Try

            Dim fd As OpenFileDialog = New OpenFileDialog()

            Try
                ' Falls back to My Documents if LastDir cannot be assigned.
                fd.InitialDirectory = LastDir
            Catch ex As Exception
                fd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End Try

            fd.Filter = "ELECTRICAL2 (*.elx)|*.elx"

            If (fd.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then

                ' Before a new window opens, every MDI child flagged isFirstMain whose isSave is
                ' not "*" is closed. Windows marked "*" stay open.
                For Each eachForm As System.Windows.Forms.Form In _MainForm.MdiChildren
                    Dim childMain As main = eachForm
                    If childMain.isSave <> "*" And childMain.isFirstMain Then
                        childMain.Close()
                    End If
                Next


                Dim new_main As New main With {.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi, .AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)}

                ' Layout stays disabled while the whole tree is built. This guid is needed to
                ' re-enable it, either after supply loading or in EndFailedImport.
                Dim _redraw_guid As Guid = new_main.__schematics_control._ptr_root.DisableLayout()
                _MainForm.ShowNewForm(new_main, Nothing)

                ' Project data is created for the new window and stamped with the licence serial
                ' number and power before anything is read from the file.
                _GlobalData.AddProjectData(New ProjectData(_GlobalData), new_main)
                new_main.ProjectData.SaveSerialNumber = LicenseManager.SerialNumber(True)
                new_main.ProjectData.SaveLicensePower = stateVars("Power")

                Dim xmldoc As New XmlDocument


                Dim TextXMLM = ""

                Dim path = fd.FileName

                Try


                    ' A missing file shows a message in the current language and unwinds through
                    ' EndFailedImport; the new window itself stays open.
                    If Not IO.File.Exists(path) Then
                        If lang = "_en" Then
                            MessageBox.Show("File not found", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Το αρχείο δεν βρέθηκε", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        EndFailedImport(new_main, _redraw_guid)
                        Exit Sub
                    End If
                    ' The .elx file is decrypted into a sibling file named by appending "_temp" to
                    ' its full path. That file is read back as UTF-8 text and deleted, so only the
                    ' in-memory string is parsed. Key and IV come from the same fixed password
                    ' literal.
                    EncryptOrDecryptFile(path, path & "_temp", CreateKey("12345"), CreateIV("12345"), CryptoAction.ActionDecrypt)
                    Dim objReader As New StreamReader(New FileStream(path & "_temp", FileMode.Open), System.Text.Encoding.UTF8)
                    TextXMLM = objReader.ReadToEnd()
                    objReader.Close()
                    If IO.File.Exists(path & "_temp") Then
                        FileIO.FileSystem.DeleteFile(path & "_temp")
                    End If
                    ' Any decryption, read or XML parse failure lands in the catch below. On
                    ' success, xmldoc holds the whole project.
                    xmldoc.LoadXml(TextXMLM)

                Catch ex As Exception
                    If lang = "_en" Then
                        MessageBox.Show("Error opening file:" & vbCrLf & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Παρουσιάστηκε σφάλμα κατά το άνοιγμα:" & vbCrLf & ex.Message, "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    ' A failed decryption leaves its partial temp file behind.
                    If IO.File.Exists(path & "_temp") Then FileIO.FileSystem.DeleteFile(path & "_temp")
                    EndFailedImport(new_main, _redraw_guid)
                    Exit Sub
                End Try

                ' The new window starts unchanged and unsaved, titled with its file path.
                new_main.isChanged = 0
                new_main.isSave = ""
                new_main.Text = new_main.FILENAME_PATH & new_main.isSave


                ' Only a root element named "ELECTRICAL" is imported; any other root skips all
                ' loading and finalization.
                If xmldoc.DocumentElement.Name = "ELECTRICAL" Then


                    ' project, engineer and logo are required on the root, and a missing one
                    ' throws to the outer catch. The date, the contractor, consultant and customer
                    ' details, the limits and the active supply name are each in their own Try, so
                    ' a partial set leaves the rest at their defaults.
                    new_main.PROJECT_NAME = xmldoc.DocumentElement.Attributes.Item("project").Value
                    new_main.ProjectData.EACCertificatesData.ConsultandFullname = xmldoc.DocumentElement.Attributes.Item("engineer").Value
                    new_main.FILENAME_LOGO = xmldoc.DocumentElement.Attributes.Item("logo").Value
                    Try
                        new_main.ProjectData.ProjectInfo.DesignDate = CDate(xmldoc.DocumentElement.Attributes.Item("project_date").Value)
                    Catch ex As Exception
                    End Try
                    Try
                        new_main.ProjectData.EACCertificatesData.CondructorAddress = xmldoc.DocumentElement.Attributes.Item("optionsCondructorAddress").Value
                        new_main.ProjectData.EACCertificatesData.CondructorFullname = xmldoc.DocumentElement.Attributes.Item("optionsCondructorFullname").Value
                        new_main.ProjectData.EACCertificatesData.CondructorHMY = xmldoc.DocumentElement.Attributes.Item("optionsCondructorHMY").Value
                        new_main.ProjectData.EACCertificatesData.CondructorOrganisation = xmldoc.DocumentElement.Attributes.Item("optionsCondructorOrganisation").Value
                        new_main.ProjectData.EACCertificatesData.CondructorTEL = xmldoc.DocumentElement.Attributes.Item("optionsCondructorTEL").Value
                        new_main.ProjectData.EACCertificatesData.CondructorTK = xmldoc.DocumentElement.Attributes.Item("optionsCondructorTK").Value
                        new_main.ProjectData.EACCertificatesData.ConsultandAddress = xmldoc.DocumentElement.Attributes.Item("optionsConsultandAddress").Value
                        new_main.ProjectData.EACCertificatesData.ConsultandHMY = xmldoc.DocumentElement.Attributes.Item("optionsConsultandHMY").Value
                        new_main.ProjectData.EACCertificatesData.ConsultandETEK = xmldoc.DocumentElement.Attributes.Item("optionsConsultandETEK").Value
                        new_main.ProjectData.EACCertificatesData.ConsultandOrganisation = xmldoc.DocumentElement.Attributes.Item("optionsConsultandOrganisation").Value
                        new_main.ProjectData.EACCertificatesData.ConsultandTEL = xmldoc.DocumentElement.Attributes.Item("optionsConsultandTEL").Value
                        new_main.ProjectData.EACCertificatesData.ConsultandTK = xmldoc.DocumentElement.Attributes.Item("optionsConsultandTK").Value

                        new_main.ProjectData.EACCertificatesData.CustomerAddress = xmldoc.DocumentElement.Attributes.Item("optionsCustomerAddress").Value
                        new_main.ProjectData.EACCertificatesData.CustomerFullaname = xmldoc.DocumentElement.Attributes.Item("optionsCustomerFullaname").Value
                        new_main.ProjectData.EACCertificatesData.CustomerTEL = xmldoc.DocumentElement.Attributes.Item("optionsCustomerTEL").Value
                        new_main.ProjectData.EACCertificatesData.CustomerTK = xmldoc.DocumentElement.Attributes.Item("optionsCustomerTK").Value
                        new_main.ProjectData.EACCertificatesData.ProjectAddress = xmldoc.DocumentElement.Attributes.Item("optionsProjectAddress").Value
                        new_main.ProjectData.EACCertificatesData.ProjectTK = xmldoc.DocumentElement.Attributes.Item("optionsProjectTK").Value
                        new_main.ProjectData.EACCertificatesData.ProjectType = CInt(xmldoc.DocumentElement.Attributes.Item("optionsProjectType").Value)

                    Catch ex As Exception
                    End Try
                    Try
                        new_main.ProjectData.EACCertificatesData.ConsultandLimit = xmldoc.DocumentElement.Attributes.Item("optionsConsultandLimit").Value
                        new_main.ProjectData.EACCertificatesData.CondructorLimit = xmldoc.DocumentElement.Attributes.Item("optionsCondructorLimit").Value
                        new_main.ProjectData.EACCertificatesData.ProjectTeretory = xmldoc.DocumentElement.Attributes.Item("optionsProjectTeretory").Value
                        new_main.ProjectData.EACCertificatesData.ProjectID = xmldoc.DocumentElement.Attributes.Item("optionsProjectID").Value

                    Catch ex As Exception
                    End Try

                    ' The active supply's name is kept in the tree's Tag. It is an empty string
                    ' when the file has none.
                    Try
                        new_main.TreeView1.Tag = xmldoc.DocumentElement.Attributes.Item("ActiveSupplyName").Value
                    Catch ex As Exception
                        new_main.TreeView1.Tag = ""
                    End Try


                    ' Formatting 1.1 in the current culture shows which decimal separator the
                    ' system uses. If the result contains a dot, commas in the file are turned
                    ' into dots, so "0,85" parses as 0.85. Otherwise dots become commas, so "0.85"
                    ' becomes "0,85". This must run before any supply or node attribute is parsed.
                    Dim d As Double = 1.1
                    If d.ToString.Contains(".") Then
                        REPLACE_SEPARATOR = ","
                        SYSTEM_SEPARATOR = "."
                    Else
                        REPLACE_SEPARATOR = "."
                        SYSTEM_SEPARATOR = ","
                    End If


                    new_main.Cursor = Cursors.WaitCursor
                    Dim _redraw_guid_supplies As Guid = Guid.NewGuid()
                    ' Redraw is disabled as well as layout. This guid goes to FinalizeE2OMImport,
                    ' which re-enables redraw.
                    _redraw_guid_supplies = new_main.__schematics_control._ptr_root.DisableRedraw()
                    Dim createFromScratch As Boolean = False


                    Dim All_supplies As New List(Of supply)

                    ' Only root children whose name starts with "Supply" are loaded. A generator
                    ' that is not stand-alone is skipped, and a missing GeneratorIsStandAlone
                    ' counts as stand-alone.
                    For Each ChildXMLNode As XmlNode In xmldoc.DocumentElement.ChildNodes
                        If ChildXMLNode.Attributes.Item("name").Value.StartsWith("Supply") Then

                            If ChildXMLNode.Attributes.Item("GeneratorIsStandAlone") Is Nothing OrElse CBool(ChildXMLNode.Attributes.Item("GeneratorIsStandAlone").Value) = True Then

                                new_main.TreeView1.BeginUpdate()

                                Dim supply_node As New supply
                                ' A supply of type 1 uses image index 1; every other type uses 0.
                                If CDbl(ChildXMLNode.Attributes.Item("type").Value) = 1 Then
                                    supply_node.SelectedImageIndex = 1
                                    supply_node.ImageIndex = 1
                                Else
                                    supply_node.SelectedImageIndex = 0
                                    supply_node.ImageIndex = 0
                                End If

                                ' Throws out to the outer catch if a required supply attribute is
                                ' missing.
                                SetSupplyFromXMLNode(supply_node, ChildXMLNode)

                                ' Whatever voltage-drop setting the file holds, imported supplies
                                ' always get 2.
                                supply_node.VoltDropSetting = 2

                                new_main.ActiveSupply = supply_node

                                ' The first loaded supply is added to the tree directly. Each
                                ' later one is first created from scratch for its type. The tree's
                                ' first node is taken as the new active supply, the loaded data is
                                ' mirrored into it, supply_node switches to that node, and its
                                ' layer is created. A failure in creation closes the new window
                                ' and ends the import.
                                If createFromScratch Then
                                    new_main.__schematics_control._ptr_root.DisableRedraw()
                                    new_main.Cursor = Cursors.WaitCursor

                                    Try
                                        new_main._schematics_control._ptr_root._create_new_supply_from_scratch(supply_node.type)
                                        new_main.ActiveSupply = new_main.TreeView1.Nodes.Item(0)
                                        new_main.ActiveSupply._mirror(supply_node)
                                        supply_node = new_main.ActiveSupply
                                        supply_node.Tag.GeneralDescription() 'update all labels desc

                                    Catch ex As Exception
                                        MessageBox.Show("Error: " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                        new_main.Cursor = Cursors.Default
                                        new_main.TreeView1.EndUpdate()
                                        EndFailedImport(new_main, _redraw_guid)
                                        new_main.Close()
                                        Exit Sub
                                    End Try
                                    Dim supplyTag = supply_node.ExtendedTag
                                    new_main._schematics_control._ptr_root._create_layer(supplyTag, True, True)
                                    supplyTag._page_post_op()
                                Else
                                    new_main.TreeView1.Nodes.Add(supply_node)
                                End If
                                All_supplies.Add(supply_node)
                                If ChildXMLNode.ChildNodes.Count > 0 Then
                                    AddChildNodes(ChildXMLNode, supply_node, new_main)
                                End If

                                new_main.TreeView1.EndUpdate()
                                ' After the first loaded supply, every later one goes through the
                                ' from-scratch path.
                                createFromScratch = True

                            End If

                        End If
                    Next

                    ' Layout is re-enabled only once every supply and its subtree exist.
                    new_main.__schematics_control._ptr_root.EnableLayout(_redraw_guid)

                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = False

                    ' Every DB collected by AddChildNodes leaves compacted mode here, after the
                    ' speed flag is off.
                    For Each db In AllDbs
                        Try
                            _MainForm.SplashScreenManager1.SetWaitFormDescription("Fixing " & db.Description)
                        Catch ex As Exception

                        End Try
                        PelmeRa.RootContainer._leave_compacted_mode_internal(db.Tag)
                    Next

                    ' Finalization runs with redraw still disabled and receives the supplies in
                    ' file order.
                    FinalizeE2OMImport(new_main, _redraw_guid_supplies, All_supplies)
                End If


            End If
        Catch ex As Exception
            ' This catch does not call EndFailedImport. Only the wait form and the speed flag are
            ' reset below, and the new window is left as it is.
            MessageBox.Show("Error importing ELECTRICAL2 OM edition file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


        ' Reached on every path that does not exit early.
        Try
            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        Catch ex As Exception

        End Try

        ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = False

    End Sub

    ''' <summary>
    ''' Runs the layout passes for each supply and finishes the window. With revit_import set, the
    ''' finalizing pass, the redraw re-enable, the recalculation and the success message are
    ''' skipped. revit_supply_exists additionally skips the zoom. title appears in the success
    ''' message unless revit_import replaces it.
    ''' </summary>
    Friend Sub FinalizeE2OMImport(new_main As main, _redraw_guid As Guid, SUPPLIES As List(Of supply), Optional revit_import As Boolean = False, Optional revit_supply_exists As Boolean = False, Optional title As String = "ELECTRICAL2 OM edition")

        Dim _title As String = title
        If revit_import Then _title = "Revit EOM link"

        ' Each supply is activated and expanded before its progress run. The run's maximum is the
        ' number of DBs under that supply.
        For Each supply In SUPPLIES

            new_main._schematics_control._ptr_root._activate_supply(supply.ExtendedTag, False, False)
            supply.Expand()

            Dim building_progress As New Electrical2OMeditionImportProgress
            With building_progress
                .Text = "Building layouts"
                .E2OMImport = True
                .Label1.Text = "Building layouts for " & supply.Text
                ' The progress maximum is the number of DBs under this supply.
                .ProgressBar1.Maximum = CountDbs(supply)
                .new_main = new_main
                ._redraw_guid = _redraw_guid
                .supply = supply
            End With
            Electrical2OMeditionImportProgress.Run(building_progress)

            ' The second, finalizing pass runs only for a normal import and uses the same supply
            ' and redraw guid.
            If Not revit_import Then
                Dim finalizing_progress As New Electrical2OMeditionImportProgress
                With finalizing_progress
                    .Label1.Text = "Finalizing layout " & supply.Text
                    .ProgressBar1.Maximum = CountDbs(supply)
                    .new_main = new_main
                    ._redraw_guid = _redraw_guid
                    .supply = supply
                End With
                Electrical2OMeditionImportProgress.Run(finalizing_progress)
            End If

        Next

        ' Selects the first tree node when the tree has any nodes.
        If new_main.TreeView1.Nodes.Count > 0 Then
            new_main.TreeView1.SelectedNode = new_main.TreeView1.Nodes.Item(0)
        End If

        ' On the normal path, redraw is re-enabled with the guid from ImportElectrical2OMedition.
        ' The file path is cleared, so the window is not tied to the imported file.
        If revit_import Then
            If Not revit_supply_exists Then
                new_main._schematics_control.ActiveDoc.ZoomAll()
            End If
        Else
            new_main._schematics_control.ActiveDoc.ZoomAll()
            new_main.__schematics_control._ptr_root.EnableRedraw(_redraw_guid, True)
            If Not revit_import Then new_main.FILENAME_PATH = ""
            new_main.TreeView1.ExpandAll()
            new_main.TreeView1.Select()
            If new_main.TreeView1.SelectedNode IsNot Nothing Then new_main.TreeView1.SelectedNode.EnsureVisible()
            new_main.isChanged = 0
            If Not revit_import Then new_main.isSave = ""
        End If


        If Not revit_import Then

            ' flag_load and FromOpen mark the recalculation as a load; FromOpen is cleared again
            ' right after it.
            new_main.flag_load = True
            new_main.FromOpen = True

            ' The thread-safe deserialization flag is on only for the duration of this full
            ' recalculation.
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
            new_main.updatecalcs(False)
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False

            new_main.ActiveAutoLayoutModeToolStripMenuItem.Checked = True

            new_main.FromOpen = False

            If new_main.EAC IsNot Nothing Then new_main.EAC.Init(new_main)

            ' A window that is closing skips the final UI steps and the message. Otherwise the
            ' project is marked "*" and titled "Imported *", so it shows as unsaved and the user
            ' is told to save it.
            If Not new_main.UnderCloasing Then
                new_main.TreeView1.ExpandAll()
                new_main.TreeView1.Select()
                new_main.isChanged = 0
                new_main.isSave = "*"
                If Not revit_import Then new_main.Text = "Imported *"
                new_main.Cursor = Cursors.Default

                MessageBox.Show("Successful import of " & _title & " file. Please save the project.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts DB nodes in the subtree below node, not counting node itself. It descends through
    ''' every child, not only DBs. For example, a supply holding DB1, which holds DB2 and an
    ''' element, gives 2.
    ''' </summary>
    Private Function CountDbs(node As ElectricalOMCommon.Tree.TreeNode) As Integer
        Dim n As Integer = 0
        For Each child As ElectricalOMCommon.Tree.TreeNode In node.Nodes
            If child.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then n += 1
            n += CountDbs(child)
        Next
        Return n
    End Function

    ''' <summary>
    ''' Lays out one DB after its sub-DBs, so the deepest boards are laid out first. Only direct DB
    ''' children are followed; a DB under a non-DB child is not reached from here. e2 supplies the
    ''' OnlyActivePage option.
    ''' </summary>
    Friend Sub LayoutDb(M As main, db As db, e2 As Electrical2OMeditionImportProgress)

        ' Shows the wait form if it is hidden, since a nested call may have closed it.
        If Not _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.ShowWaitForm()
        _MainForm.SplashScreenManager1.SetWaitFormDescription("Layout " & db.Description)

        For Each subdb As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If subdb.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                LayoutDb(M, subdb, e2)
            End If
        Next

        Dim g = CType(db.ExtendedTag, LayoutOM)

        Dim LayoutDbCanDo As Boolean = True

        ' With OnlyActivePage set, only DBs whose layer is the one selected in the layers combo
        ' are laid out. The recursion above still visits every sub-DB.
        If e2.OnlyActivePage Then
            LayoutDbCanDo = db.ExtendedTag.Layer Is M.LayersComboBox.SelectedItem.Tag
        End If

        ' Under a busbar trunking section, a DB is laid out only if it has at least one DB child.
        ' This replaces the OnlyActivePage result, so such a DB on another layer still becomes
        ' eligible. A DB that is itself a busbar trunking section is never passed to LayoutNode.
        If db.Parent IsNot Nothing AndAlso db.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso DirectCast(db.Parent, db).BusBarTrunkingSection Then
            LayoutDbCanDo = False
            For Each sub_node As ElectricalOMCommon.Tree.TreeNode In db.Nodes
                If sub_node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                    LayoutDbCanDo = True
                    Exit For
                End If
            Next
        End If

        If LayoutDbCanDo Then
            If db.BusBarTrunkingSection = False Then
                M.LayoutNode(db, Nothing)
            End If

        End If

        ' Closes the wait form once a DB directly under a supply finishes, which happens once per
        ' top-level DB; nested calls leave it open.
        If db.Parent IsNot Nothing AndAlso db.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SUPPLY Then
            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        End If


    End Sub

End Module
