' Decides whether a node's protective device discriminates against the protection above it, for
' three checks chosen by checkType: "HV" for a supply, "cable" for a circuit element and "incomer"
' for a board incomer. Each branch finds the upstream device by looking at the parent board's
' incomer, CPD, RCD or incomer-earth device, or climbing further boards or up to a supply's EAC or
' HV protection. It picks that device's time–current curve and trip value, pairs them with the
' node's own, and returns the result of checkDesctiminationByCurve. Earth-fault checks use earth
' curves and residual trip values divided by 1000, scaled by a voltage step when a transformer
' board lies upstream. True comes back whenever no comparison applies, False when a needed device
' or curve is absent, and the ByRef completed flag is set to True only on some earth-fault cable
' paths.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Partial Module Functions
    ''' <summary>
    ''' The node is converted by checkType: to supply for "HV", to element for "cable" and to db for
    ''' "incomer". Only the "HV" branch tests the type first, so callers must pass a matching node
    ''' to the other checks. In every call below, the upstream curve, upstream trip, downstream
    ''' curve and downstream trip are passed in a fixed argument order, followed by the fault
    ''' current and two parallel factors.
    ''' </summary>
    Public Function CheckDiscriminationSCMain(element As TreeNode, checkType As String, Optional EarthFault As Boolean = False, Optional ByRef completed As Boolean = False) As Boolean

        ' A "HV" request for a node that is not a supply matches no branch and reaches the final
        ' Return True.
        If checkType = "HV" AndAlso TypeOf element Is supply Then

            ' With DNO selectivity switched off, the supply is reported as selective without any
            ' comparison.
            If Not GlobalData.DNOSelectivity Then Return True
            Dim supplyNode As supply = element
            ' Only supplies with type 3 and method index 4 are compared. Any other supply, or one
            ' without an HV device, falls through to the final Return True.
            If supplyNode.type = 3 AndAlso supplyNode.VELROTEC_supply_method_index = 4 Then
                If supplyNode.UseHVProtection AndAlso supplyNode.HVProtectionDeviceIn IsNot Nothing Then


                    ' EAC protection that is switched on but has no device cannot be compared, so
                    ' the check fails rather than skipping it.
                    If supplyNode.UseEACProtection AndAlso supplyNode.EACProtectionDeviceIn Is Nothing Then
                        Return False
                    End If

                    If supplyNode.UseEACProtection Then

                        ' parent is the same node as supplyNode, so the DirectCast calls below
                        ' read the same supply's EAC device and settings.
                        Dim parent = element
                        ' The fault current passed on is imax1 scaled by 1000. For example, an
                        ' imax1 of 12.5 gives an iscal of 12500.
                        Dim iscal As Double = supplyNode.imax1 * 1000
                        Dim p_breakingCapacity As Double
                        ' Fuses ask getIr for (True, True) and other families ask for (False,
                        ' False). The value becomes the downstream trip, and the HV side always
                        ' uses the fixed upstream trip of 1000000.
                        If DirectCast(parent, supply).EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                            p_breakingCapacity = DirectCast(parent, supply).EACProtectionDeviceIn.getIr(DirectCast(parent, supply).EACdeviceSettings, False, True)
                        Else
                            p_breakingCapacity = DirectCast(parent, supply).EACProtectionDeviceIn.getIr(DirectCast(parent, supply).EACdeviceSettings, False, False)
                        End If

                        ' The HV curve takes the upstream position and the EAC backup curve takes
                        ' the downstream position, with both parallel factors set to 1.
                        Return checkDesctiminationByCurve(supplyNode.HVTimeAmperesCurve, supplyNode.BackUpTimeAmperesCurve, 1000000, p_breakingCapacity, iscal, 1, 1)
                    Else
                        ' Without EAC protection, the HV device is graded against the main board
                        ' instead. A supply with no main board fails.
                        If supplyNode.MainDb Is Nothing Then Return False
                        ' The main board's CPD is preferred over its incomer. A board with neither
                        ' reaches the final Return True.
                        If supplyNode.MainDb.useCPD Then

                            Dim iscal As Double = supplyNode.imax1 * 1000
                            Dim p_breakingCapacity As Double
                            If supplyNode.MainDb.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                p_breakingCapacity = supplyNode.MainDb.DeviceInSC.getIr(supplyNode.MainDb.DeviceSettings, False, True)
                            Else
                                p_breakingCapacity = supplyNode.MainDb.DeviceInSC.getIr(supplyNode.MainDb.DeviceSettings, False, False)
                            End If

                            Return checkDesctiminationByCurve(supplyNode.HVTimeAmperesCurve, supplyNode.MainDb.TimeAmperesCurve, 1000000, p_breakingCapacity, iscal, 1, 1)
                        ElseIf supplyNode.MainDb.useIncomerSC Then

                            Dim iscal As Double = supplyNode.imax1 * 1000
                            Dim p_breakingCapacity As Double
                            If supplyNode.MainDb.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                p_breakingCapacity = supplyNode.MainDb.DeviceInIncomerSC.getIr(supplyNode.MainDb.DeviceSettingsIncomer, False, True)
                            Else
                                p_breakingCapacity = supplyNode.MainDb.DeviceInIncomerSC.getIr(supplyNode.MainDb.DeviceSettingsIncomer, False, False)
                            End If

                            ' This is the same comparison as the CPD case, but it uses the
                            ' incomer's curve, device and settings.
                            Return checkDesctiminationByCurve(supplyNode.HVTimeAmperesCurve, supplyNode.MainDb.IncomersTimeAmperesCurve, 1000000, p_breakingCapacity, iscal, 1, 1)
                        End If
                    End If
                End If
            End If
        ElseIf checkType = "cable" Then
            ' Each quick flag gates its own kind of fault. When the flag for the requested kind is
            ' off, the element counts as selective and nothing below runs.
            Dim cableElement As element = element
            If EarthFault Then
                If Not cableElement.ProcceedWithSelectivityEarthQuick Then Return True
            Else
                If Not cableElement.ProcceedWithSelectivityQuick Then Return True
            End If

            ' The fault current for the comparison is the non-limited maximum short-circuit
            ' current at the starting point, or Ief for an earth fault.
            Dim parent_Isc = cableElement.NonLimitedIscMaxStartingPoint
            If EarthFault Then
                parent_Isc = cableElement.Ief
            End If


            ' protectionEarth records whether the element's own device trips on residual current.
            ' Later steps accept an upstream residual device only when this is True, and the
            ' short-circuit-style fallbacks run only when it is False.
            Dim protectionEarth = False
            Dim Itrip As Double
            If EarthFault Then
                'Lets check the rcds
                Dim pCurve As TimeAmparesCurve = Nothing
                Dim isUpstreamTransformer = False
                ' The element's device is chosen in order: its own RCD, then a CPD with a residual
                ' setting, then a plain CPD. Residual settings are divided by 1000, so an IDn_RCD
                ' of 30 gives an Itrip of 0.03.
                If cableElement._use_rcd Then
                    pCurve = cableElement.TimeAmperesCurveEarth
                    Itrip = cableElement.IDn_RCD / 1000
                    protectionEarth = True
                ElseIf cableElement._useCPD AndAlso cableElement.DeviceInSC.IDn_RCD(cableElement.DeviceSettings) > 0 Then
                    pCurve = cableElement.TimeAmperesCurveEarth
                    Itrip = cableElement.DeviceInSC.IDn_RCD(cableElement.DeviceSettings) / 1000
                    protectionEarth = True
                ElseIf cableElement._useCPD AndAlso cableElement.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso cableElement.DeviceInSC.IDn_RCD(cableElement.DeviceSettings) > 0 Then
                    pCurve = cableElement.TimeAmperesCurveEarth
                    Itrip = cableElement.DeviceInSC.IDn_RCD(cableElement.DeviceSettings) / 1000
                    protectionEarth = True
                ElseIf cableElement._useCPD Then
                    pCurve = cableElement.TimeAmperesCurve
                    Itrip = cableElement.Inn
                End If

                ' With no RCD and no CPD, there is nothing to grade, and the earth-fault check
                ' fails.
                If pCurve Is Nothing Then Return False

                ' Behind a UPS board that carries transformer details, or an isolated transformer
                ' board, the earth-fault path ends here. completed is set and the result is
                ' selective.
                If TypeOf cableElement.ActualParent Is db AndAlso DirectCast(cableElement.ActualParent, db).IsUPS AndAlso (DirectCast(cableElement.ActualParent, db))._TransformerDetails Then
                    completed = True
                    Return True
                End If


                If TypeOf cableElement.ActualParent Is db AndAlso DirectCast(cableElement.ActualParent, db).IsTransformer AndAlso DirectCast(cableElement.ActualParent, db).TransformerIsolated Then
                    completed = True
                    Return True
                End If

                ' A transformer board that is not isolated does not end the check. It only marks
                ' that upstream trip values must be scaled by the voltage step further down.
                If TypeOf cableElement.ActualParent Is db AndAlso DirectCast(cableElement.ActualParent, db).IsTransformer Then
                    isUpstreamTransformer = True
                End If

                ' Boards take this branch. Any other kind of parent is handled as a supply in the
                ' Else part near the end.
                If TypeOf cableElement.ActualParent Is db Then
                    Dim parentBoard = DirectCast(cableElement.ActualParent, db)

                    ' The search climbs further boards only when this element has residual-current
                    ' protection and its own board has no device of any kind. It stops at the
                    ' first board carrying residual-current or incomer-earth protection, which
                    ' then replaces parentBoard. If none is found, parentBoard stays the immediate board. The climb
                    ' follows Parent and ends at the first node that is not a board.
                    If protectionEarth AndAlso Not parentBoard.useCPD AndAlso Not parentBoard.use_rcd AndAlso Not parentBoard.useIncomerSC AndAlso Not parentBoard.useIncomerEarth Then

                        'First get if we have more db upstream
                        Dim parentdb As TreeNode = parentBoard
                        Do While parentdb IsNot Nothing AndAlso parentdb.TreeNodeType = TreeNode.EnumTreeNodeType.db
                            Dim upstreamDb = DirectCast(parentdb, db)

                            ' On the first pass the loop looks at the immediate board itself. That
                            ' board has no device at all, so the match test below cannot succeed
                            ' there. Only the UPS and isolated-transformer exits can end the check
                            ' on that pass.
                            If upstreamDb.IsUPS AndAlso upstreamDb._TransformerDetails Then
                                completed = True
                                Return True
                            End If


                            If upstreamDb.IsTransformer AndAlso upstreamDb.TransformerIsolated Then
                                completed = True
                                Return True
                            End If
                            ' Boards are visited only up to the one that is chosen, so a
                            ' transformer above the chosen board never sets this flag.
                            If upstreamDb.IsTransformer Then
                                isUpstreamTransformer = True
                            End If

                            ' A board qualifies if it has an RCD or incomer-earth device, a CPD
                            ' with a positive residual setting, or an incomer with a positive
                            ' residual setting.
                            If upstreamDb.use_rcd OrElse upstreamDb.useIncomerEarth OrElse (upstreamDb.useCPD AndAlso (upstreamDb.DeviceInSC.IDn_RCD(upstreamDb.DeviceSettings) > 0 OrElse (upstreamDb.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso upstreamDb.DeviceInSC.IDn_RCD(upstreamDb.DeviceSettings) > 0))) OrElse (upstreamDb.useIncomerSC AndAlso upstreamDb.DeviceInIncomerSC.IDn_RCD(upstreamDb.DeviceSettingsIncomer) > 0) Then
                                parentBoard = upstreamDb
                                Exit Do
                            End If
                            ' When Parent is a supply or Nothing, the While condition ends the
                            ' climb without a match, and parentBoard stays the immediate board.
                            parentdb = parentdb.Parent
                        Loop
                    End If


                    ' This tests the immediate board, not parentBoard. A board with no device fed straight
                    ' from a supply is graded against the supply's protection. A supply with HV
                    ' protection but no EAC protection fails; one with neither falls through.
                    If TypeOf cableElement.ActualParent Is db AndAlso Not DirectCast(cableElement.ActualParent, db).useCPD AndAlso Not DirectCast(cableElement.ActualParent, db).use_rcd AndAlso Not DirectCast(cableElement.ActualParent, db).useIncomerSC AndAlso Not DirectCast(cableElement.ActualParent, db).useIncomerEarth AndAlso TypeOf cableElement.ActualParent.Parent Is supply Then
                        Dim p_supply As supply = cableElement.ActualParent.Parent
                        If Not GlobalData.DNOSelectivity Then Return True
                        ' Because And is not short-circuited, both flags are read. The result is
                        ' False only when HV protection is present and EAC protection is absent.
                        If Not p_supply.UseEACProtection And p_supply.UseHVProtection Then Return False
                        If p_supply.UseEACProtection Then
                            ' The supply's backup curve is used as the upstream curve. A fuse
                            ' reads its trip with getIr (True, True), and other device families
                            ' use (False, False).
                            If p_supply.EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, pCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, True, True), Itrip, parent_Isc, 1, 1)
                            Else
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, pCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), Itrip, parent_Isc, 1, 1)
                            End If
                        End If

                    End If

                    ' The default step of 1 leaves trip values unchanged when no transformer sits
                    ' upstream.
                    Dim iVoltSteP As Double = 1

                    ' The step comes from the element for the chosen board. For example, a step of
                    ' 2 turns an upstream residual trip of 0.3 into 0.6.
                    If isUpstreamTransformer Then iVoltSteP = cableElement.getVoltStep(parentBoard)

                    ' Incomer devices are tried before the board's RCD or CPD. If useIncomerEarth
                    ' is set but the element has no residual device, the incomer-SC case is
                    ' skipped and the checks continue below.
                    If parentBoard.useIncomerEarth Then
                        If protectionEarth Then
                            Dim p_Curve As TimeAmparesCurve
                            Dim p_ITrip As Double
                            p_Curve = parentBoard.IncomersTimeAmperesCurveEarth
                            p_ITrip = parentBoard.IncomerIDn_RCD / 1000
                            If isUpstreamTransformer Then
                                ' Across a transformer, both the curve and the trip value are
                                ' swapped for their voltage-stepped forms, so the upstream device
                                ' is compared on the element's side of the transformer.
                                p_Curve = parentBoard.getIncomersTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                                p_ITrip = p_ITrip * iVoltSteP
                            End If

                            completed = True
                            Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, parentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                        End If
                    ElseIf parentBoard.useIncomerSC Then
                        If protectionEarth Then
                            Dim p_Curve As TimeAmparesCurve
                            Dim p_ITrip As Double
                            p_Curve = parentBoard.IncomersTimeAmperesCurveEarth
                            p_ITrip = parentBoard.DeviceInIncomerSC.IDn_RCD(parentBoard.DeviceSettingsIncomer) / 1000
                            If isUpstreamTransformer Then
                                p_Curve = parentBoard.getIncomersTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                                p_ITrip = p_ITrip * iVoltSteP
                            End If

                            ' The scaled curve and trip value are used only if the incomer
                            ' actually has a residual setting. Otherwise the board's own RCD or
                            ' CPD is tried next.
                            If parentBoard.DeviceInIncomerSC.IDn_RCD(parentBoard.DeviceSettingsIncomer) > 0 Then
                                completed = True
                                Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, parentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                            End If
                        End If
                    End If


                    ' This chain runs separately from the incomer chain above and is reached only
                    ' when that chain did not return. The board's RCD is tried before its CPD.
                    If parentBoard.use_rcd Then
                        If protectionEarth Then
                            Dim p_Curve As TimeAmparesCurve
                            Dim p_ITrip As Double
                            p_Curve = parentBoard.TimeAmperesCurveEarth
                            p_ITrip = parentBoard.IDn_RCD / 1000
                            If isUpstreamTransformer Then
                                p_Curve = parentBoard.getTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                                p_ITrip = p_ITrip * iVoltSteP
                            End If

                            completed = True
                            Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, parentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                        End If
                    ElseIf parentBoard._useCPD Then
                        If protectionEarth Then
                            Dim p_Curve As TimeAmparesCurve
                            Dim p_ITrip As Double
                            p_Curve = parentBoard.TimeAmperesCurveEarth
                            p_ITrip = parentBoard.DeviceInSC.IDn_RCD(parentBoard.DeviceSettings) / 1000
                            If isUpstreamTransformer Then
                                p_Curve = parentBoard.getTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                                p_ITrip = p_ITrip * iVoltSteP
                            End If
                            ' A CPD without a residual setting cannot grade a residual device. In
                            ' that case the code moves on to the ACB and fuse cases below.
                            If parentBoard.DeviceInSC.IDn_RCD(parentBoard.DeviceSettings) > 0 Then
                                completed = True
                                Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, parentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                            End If
                        End If
                    End If


                    ' The residual-element cases have all returned above, so this case is reached
                    ' only for a non-residual element. An ACB incomer with a residual setting is
                    ' still graded on its earth curve.
                    If parentBoard.useIncomerSC AndAlso parentBoard.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso parentBoard.DeviceInIncomerSC.IDn_RCD(parentBoard.DeviceSettingsIncomer) > 0 Then
                        Dim p_Curve As TimeAmparesCurve
                        Dim p_ITrip As Double
                        p_Curve = parentBoard.IncomersTimeAmperesCurveEarth
                        p_ITrip = parentBoard.DeviceInIncomerSC.IDn_RCD(parentBoard.DeviceSettingsIncomer) / 1000
                        If isUpstreamTransformer Then
                            p_Curve = parentBoard.getIncomersTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                            p_ITrip = p_ITrip * iVoltSteP
                        End If

                        completed = True
                        Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, parentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                    ElseIf parentBoard._useCPD AndAlso parentBoard.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                        Return checkDesctiminationByCurve(parentBoard.TimeAmperesCurve, pCurve, parentBoard.DeviceInSC.getIr(parentBoard.DeviceSettings, True, True), Itrip, parent_Isc, parentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                    ElseIf parentBoard.useIncomerSC And Not protectionEarth Then
                        Return checkDesctiminationByCurve(parentBoard.IncomersTimeAmperesCurve, pCurve, parentBoard.DeviceInIncomerSC.getIr(parentBoard.DeviceSettingsIncomer, False, False), Itrip, parent_Isc, parentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                    ElseIf Not protectionEarth Then

                        ' The climb starts at the element's Parent, or at ActualParent when Parent
                        ' is Nothing. It keeps going only while boards share the element's DC
                        ' setting and are not transformers.
                        Dim upstreamBoard As db = cableElement.Parent
                        If upstreamBoard Is Nothing Then
                            upstreamBoard = cableElement.ActualParent
                        End If
                        Dim p_Curve As TimeAmparesCurve = Nothing
                        Dim p_ITrip As Double
                        Dim parentSupply As supply = Nothing
                        ' The first board with an incomer or CPD supplies the curve and the
                        ' nominal current. For example, if board A has no device and is fed from
                        ' board B with a CPD, B's TimeAmperesCurve and Inn are used.
                        Do While upstreamBoard IsNot Nothing AndAlso upstreamBoard.DC = cableElement.DC AndAlso Not upstreamBoard.IsTransformer
                            If upstreamBoard.useIncomerSC Then
                                p_Curve = upstreamBoard.IncomersTimeAmperesCurve
                                p_ITrip = upstreamBoard.IncomerInn
                                Exit Do
                            ElseIf upstreamBoard.useCPD Then
                                p_Curve = upstreamBoard.TimeAmperesCurve
                                p_ITrip = upstreamBoard.Inn
                                Exit Do
                            ElseIf TypeOf upstreamBoard.Parent Is db Then
                                upstreamBoard = upstreamBoard.Parent
                                ' The climb stops at a transformer board without taking a curve
                                ' from it, so that board is examined only by the isolation test
                                ' below.
                                If upstreamBoard.IsTransformer Then
                                    Exit Do
                                End If
                            ElseIf upstreamBoard.Parent IsNot Nothing AndAlso upstreamBoard.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                                parentSupply = upstreamBoard.Parent
                                Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                        ' upstreamBoard is the last board visited. This includes a board the loop
                        ' never entered because its DC setting differed.
                        If upstreamBoard.IsTransformer AndAlso upstreamBoard.TransformerIsolated Then
                            Return True
                        End If
                        If p_Curve IsNot Nothing Then
                            ' The parallel factor comes from the board that provided the curve,
                            ' not from the element's immediate board.
                            Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, upstreamBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                        ElseIf parentSupply IsNot Nothing Then
                            If Not GlobalData.DNOSelectivity Then Return True
                            Dim p_supply As supply = parentSupply
                            If p_supply.UseEACProtection Then
                                ' protectionEarth is False on this path, so pCurve and Itrip
                                ' already equal cableElement.TimeAmperesCurve and cableElement.Inn. The supply's
                                ' parallel factor is ParallelProtection, not the selectivity-check
                                ' variant used for boards.
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, cableElement.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), cableElement.Inn, parent_Isc, p_supply.ParallelProtection, cableElement.ParallelProtection)
                            ElseIf p_supply.UseHVProtection Then
                                ' The HV side uses the fixed trip of 1000000 and a parallel factor
                                ' of 1. Only the element's side keeps its own ParallelProtection.
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, cableElement.TimeAmperesCurve, 1000000, cableElement.Inn, parent_Isc, 1, cableElement.ParallelProtection)
                            Else
                                Return False
                            End If
                        Else

                            ' When the climb finds no device and no supply, there is nothing to
                            ' grade against, so the element is treated as selective.
                            Return True
                        End If
                    Else

                        ' This is reached only by a residual element whose board has no usable
                        ' residual device. The upstream node recorded under "parent_element" in
                        ' the board's IDN_forTTResults is used, but only when the "idn" entry
                        ' there is positive.
                        If protectionEarth AndAlso TypeOf parentBoard Is db AndAlso parentBoard.IDN_forTTResults IsNot Nothing AndAlso parentBoard.IDN_forTTResults("idn") > 0 AndAlso parentBoard.IDN_forTTResults("parent_element") IsNot Nothing Then
                            Dim p_node As TreeNode = parentBoard.IDN_forTTResults("parent_element")

                            'if the node is db
                            If p_node.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                                Dim ttParentBoard = DirectCast(p_node, db)

                                ' Unlike the climb above, these comparisons apply no voltage step
                                ' and do not set completed.
                                If ttParentBoard.IsTransformer AndAlso ttParentBoard.TransformerIsolated Then
                                    Return True
                                End If

                                ' The device is chosen in order: incomer-earth, incomer with a
                                ' residual setting, RCD, then CPD with a residual setting. A board
                                ' with none of these is treated as selective.
                                If ttParentBoard.useIncomerEarth Then
                                    Return checkDesctiminationByCurve(ttParentBoard.IncomersTimeAmperesCurveEarth, pCurve, ttParentBoard.IncomerIDn_RCD / 1000, Itrip, parent_Isc, ttParentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                                ElseIf ttParentBoard.useIncomerSC AndAlso ttParentBoard.DeviceInIncomerSC.IDn_RCD(ttParentBoard.DeviceSettingsIncomer) > 0 Then
                                    Return checkDesctiminationByCurve(ttParentBoard.IncomersTimeAmperesCurveEarth, pCurve, ttParentBoard.DeviceInIncomerSC.IDn_RCD(ttParentBoard.DeviceSettingsIncomer) / 1000, Itrip, parent_Isc, ttParentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                                ElseIf ttParentBoard.use_rcd Then
                                    Return checkDesctiminationByCurve(ttParentBoard.TimeAmperesCurveEarth, pCurve, ttParentBoard.IDn_RCD / 1000, Itrip, parent_Isc, ttParentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                                ElseIf ttParentBoard.useCPD AndAlso ttParentBoard.DeviceInSC.IDn_RCD(ttParentBoard.DeviceSettings) > 0 Then
                                    Return checkDesctiminationByCurve(ttParentBoard.TimeAmperesCurveEarth, pCurve, ttParentBoard.DeviceInSC.IDn_RCD(ttParentBoard.DeviceSettings) / 1000, Itrip, parent_Isc, ttParentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                                Else

                                    Return True
                                End If
                            ElseIf p_node.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                                If Not GlobalData.DNOSelectivity Then Return True
                                Dim p_node_supply As supply = p_node
                                ' A supply is graded only through an EAC device with a positive
                                ' residual setting, using the backup earth curve and a parallel
                                ' factor of 1. Any other supply counts as selective.
                                If p_node_supply.UseEACProtection AndAlso p_node_supply.EACProtectionDeviceIn.IDn_RCD(p_node_supply.EACdeviceSettings) > 0 Then
                                    Return checkDesctiminationByCurve(p_node_supply.BackUpTimeAmperesCurveEarth, pCurve, p_node_supply.EACProtectionDeviceIn.IDn_RCD(p_node_supply.EACdeviceSettings) / 1000, Itrip, parent_Isc, 1, cableElement.ParallelProtectionForSelectivityCheck)
                                Else
                                    Return True
                                End If

                            Else
                                ' A recorded parent that is neither a board nor a supply fails the
                                ' check.
                                Return False

                            End If
                        Else
                            Return True
                        End If
                    End If

                Else
                    ' A parent that is not a board is converted to a supply here.
                    If Not GlobalData.DNOSelectivity Then Return True
                    Dim p_supply As supply = cableElement.ActualParent
                    ' Only a non-residual element is graded against supply protection. A residual
                    ' element reaches the final Return True.
                    If p_supply.UseEACProtection And Not protectionEarth Then
                        Dim p_parall As Double = 1
                        ' When the load is split over several parallel sources, the main board's
                        ' source count becomes the upstream parallel factor. For example, with 3
                        ' sources p_parall is 3.
                        If p_supply.SplitLoadForParallelSources AndAlso p_supply.ParallelSourcesCount > 1 AndAlso p_supply.MainDb IsNot Nothing Then
                            p_parall = p_supply.MainDb.ParallelSourcesCount
                        End If
                        If p_supply.EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                            Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, pCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, True, True), Itrip, parent_Isc, CInt(p_parall), 1)
                        Else
                            ' For non-fuse EAC devices the factor is ParallelProtection multiplied
                            ' by p_parall, then passed through CInt. For example, 2 and 3 give 6.
                            Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, pCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), Itrip, parent_Isc, CInt(p_supply.ParallelProtection * p_parall), 1)
                        End If
                    ElseIf p_supply.UseHVProtection AndAlso p_supply.VELROTEC_supply_method_index = 4 AndAlso p_supply.type = 3 AndAlso Not protectionEarth Then
                        Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, pCurve, 1000000, Itrip, parent_Isc, 1, 1)
                    End If
                End If
            Else
                ' The short-circuit cable check grades only elements with a CPD. Any other element
                ' reaches the final Return True.
                If cableElement.useCPD Then

                    If TypeOf cableElement.ActualParent Is db Then
                        Dim parentBoard As db = cableElement.ActualParent
                        ' On the short-circuit path, any transformer board ends the check as
                        ' selective, whether or not it is isolated.
                        If parentBoard.IsTransformer Then
                            Return True
                        End If
                        ' On the element's own board, the incomer is preferred over the CPD. The
                        ' CPD case uses the board's Inn as the upstream trip.
                        If parentBoard.useIncomerSC Then
                            Return checkDesctiminationByCurve(parentBoard.IncomersTimeAmperesCurve, cableElement.TimeAmperesCurve, parentBoard.DeviceInIncomerSC.getIr(parentBoard.DeviceSettingsIncomer, False, False), cableElement.Inn, parent_Isc, parentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                        ElseIf Not parentBoard.useCPD AndAlso TypeOf parentBoard.Parent Is supply Then
                            If Not GlobalData.DNOSelectivity Then Return True
                            Dim p_supply As supply = parentBoard.Parent
                            If p_supply.UseEACProtection Then
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, cableElement.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), cableElement.Inn, parent_Isc, p_supply.ParallelProtection, cableElement.ParallelProtection)
                            ElseIf p_supply.UseHVProtection Then
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, cableElement.TimeAmperesCurve, 1000000, cableElement.Inn, parent_Isc, 1, cableElement.ParallelProtection)
                            Else
                                Return False
                            End If
                        ElseIf parentBoard.useCPD Then
                            Return checkDesctiminationByCurve(parentBoard.TimeAmperesCurve, cableElement.TimeAmperesCurve, parentBoard.Inn, cableElement.Inn, parent_Isc, parentBoard.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                        Else

                            ' This is reached when the immediate board has no incomer or CPD and
                            ' is not fed from a supply. The first pass examines that board again
                            ' and then moves up through Parent.
                            Dim parentdb As db = cableElement.Parent
                            If parentdb Is Nothing Then
                                parentdb = cableElement.ActualParent
                            End If
                            Dim p_Curve As TimeAmparesCurve = Nothing
                            Dim p_Inn As Double
                            Dim parentSupply As supply = Nothing
                            ' The loop matches the climb in the earth-fault branch. A transformer
                            ' or a non-board parent leaves p_Curve as Nothing, so the result comes
                            ' from the supply or from Return True.
                            Do While parentdb IsNot Nothing AndAlso parentdb.DC = cableElement.DC AndAlso Not parentdb.IsTransformer
                                If parentdb.useIncomerSC Then
                                    p_Curve = parentdb.IncomersTimeAmperesCurve
                                    p_Inn = parentdb.IncomerInn
                                    Exit Do
                                ElseIf parentdb.useCPD Then
                                    p_Curve = parentdb.TimeAmperesCurve
                                    p_Inn = parentdb.Inn
                                    Exit Do
                                ElseIf TypeOf parentdb.Parent Is db Then
                                    parentdb = parentdb.Parent
                                    If parentdb.IsTransformer Then
                                        Exit Do
                                    End If
                                ElseIf parentdb.Parent IsNot Nothing AndAlso parentdb.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                                    parentSupply = parentdb.Parent
                                    Exit Do
                                Else
                                    Exit Do
                                End If
                            Loop
                            If p_Curve IsNot Nothing Then
                                ' The parallel factor comes from parentdb, the board where the
                                ' climb stopped and whose curve was taken.
                                Return checkDesctiminationByCurve(p_Curve, cableElement.TimeAmperesCurve, p_Inn, cableElement.Inn, parent_Isc, parentdb.ParallelProtectionForSelectivityCheck, cableElement.ParallelProtectionForSelectivityCheck)
                            ElseIf parentSupply IsNot Nothing Then
                                If Not GlobalData.DNOSelectivity Then Return True
                                Dim p_supply As supply = parentSupply
                                If p_supply.UseEACProtection Then
                                    Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, cableElement.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), cableElement.Inn, parent_Isc, p_supply.ParallelProtection, cableElement.ParallelProtection)
                                ElseIf p_supply.UseHVProtection Then
                                    Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, cableElement.TimeAmperesCurve, 1000000, cableElement.Inn, parent_Isc, 1, cableElement.ParallelProtection)
                                Else
                                    Return False
                                End If
                            Else

                                Return True
                            End If
                        End If
                    Else
                        ' An element hanging directly off a supply is graded against that supply.
                        ' Its parent is converted to supply here.
                        If Not GlobalData.DNOSelectivity Then Return True
                        Dim p_supply As supply = cableElement.ActualParent
                        If p_supply.UseEACProtection Then
                            Dim p_parall As Double = 1
                            If p_supply.SplitLoadForParallelSources AndAlso p_supply.ParallelSourcesCount > 1 AndAlso p_supply.MainDb IsNot Nothing Then
                                p_parall = p_supply.MainDb.ParallelSourcesCount
                            End If
                            If p_supply.EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                ' Unlike the earth-fault supply case, both device families pass
                                ' CInt(p_parall) alone as the upstream parallel factor.
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, cableElement.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, True, True), cableElement.Inn, parent_Isc, CInt(p_parall), 1)
                            Else
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, cableElement.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), cableElement.Inn, parent_Isc, CInt(p_parall), 1)
                            End If
                        ElseIf p_supply.UseHVProtection AndAlso p_supply.VELROTEC_supply_method_index = 4 AndAlso p_supply.type = 3 Then
                            If p_supply.HVProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, cableElement.TimeAmperesCurve, p_supply.HVProtectionDeviceIn.getIr(p_supply.HVdeviceSettings, True, True) * 1000 * p_supply.PrimaryVoltage / p_supply.get3phVFrom1phV, cableElement.Inn, parent_Isc, 1, 1)
                            Else
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, cableElement.TimeAmperesCurve, 1000000, cableElement.Inn, parent_Isc, 1, 1)
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf checkType = "incomer" Then
            ' In the "incomer" check, the board's incomer is the downstream device, and the
            ' board's own RCD or CPD curve takes the first curve position.
            Dim board As db = element
            If EarthFault Then
                Dim p_Curve As TimeAmparesCurve = Nothing
                Dim p_ITrip As Double
                Dim protectionEarth As Boolean
                ' The incomer's device is chosen in order: incomer-earth, incomer with a residual
                ' setting, an ACB incomer with an earth curve, then a plain incomer. Only the
                ' first two set protectionEarth.
                If board._useIncomerEarth Then
                    p_Curve = board.IncomersTimeAmperesCurveEarth
                    p_ITrip = board.IncomerIDn_RCD / 1000
                    protectionEarth = True
                ElseIf board._useIncomerSC AndAlso board.DeviceInIncomerSC.IDn_RCD(board.DeviceSettingsIncomer) > 0 Then
                    p_Curve = board.IncomersTimeAmperesCurveEarth
                    p_ITrip = board.DeviceInIncomerSC.IDn_RCD(board.DeviceSettingsIncomer) / 1000
                    protectionEarth = True
                ElseIf board._useIncomerSC AndAlso board.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso board.IncomersTimeAmperesCurveEarth IsNot Nothing Then
                    p_Curve = board.IncomersTimeAmperesCurveEarth
                    ' An ACB incomer without a residual setting is graded on its earth curve, with
                    ' its trip read through getIr (True, True).
                    p_ITrip = board.DeviceInIncomerSC.getIr(board._DeviceSettingsIncomer, True, True)
                ElseIf board._useIncomerSC Then
                    p_Curve = board.IncomersTimeAmperesCurve
                    p_ITrip = board.IncomerInn
                End If

                ' A board without an incomer device cannot be graded and fails. A transformer
                ' board is treated as selective.
                If p_Curve Is Nothing Then Return False


                If board.IsTransformer Then
                    Return True
                End If


                ' A residual incomer is compared with the board's RCD, or with its CPD when that
                ' CPD has a residual setting. Ief is the fault current, and the board's
                ' selectivity-check factor is used on both sides.
                If board.use_rcd And protectionEarth Then
                    Return checkDesctiminationByCurve(board.TimeAmperesCurveEarth, p_Curve, board.IDn_RCD / 1000, p_ITrip, board.Ief, board.ParallelProtectionForSelectivityCheck, board.ParallelProtectionForSelectivityCheck)
                ElseIf board._useCPD Then
                    If protectionEarth AndAlso board.DeviceInSC.IDn_RCD(board.DeviceSettings) > 0 Then
                        Return checkDesctiminationByCurve(board.TimeAmperesCurveEarth, p_Curve, board.DeviceInSC.IDn_RCD(board.DeviceSettings) / 1000, p_ITrip, board.Ief, board.ParallelProtectionForSelectivityCheck, board.ParallelProtectionForSelectivityCheck)
                    End If
                End If

                ' An ACB CPD with an earth curve is compared regardless of protectionEarth. A
                ' plain CPD is compared on its normal curve only when the incomer is not residual.
                ' Any other combination reaches Return True.
                If board._useCPD AndAlso board.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso board.TimeAmperesCurveEarth IsNot Nothing Then
                    Return checkDesctiminationByCurve(board.TimeAmperesCurveEarth, p_Curve, board.DeviceInSC.getIr(board._DeviceSettings, True, True), p_ITrip, board.Ief, board.ParallelProtectionForSelectivityCheck, board.ParallelProtectionForSelectivityCheck)
                ElseIf board._useCPD And Not protectionEarth Then
                    Return checkDesctiminationByCurve(board.TimeAmperesCurve, p_Curve, board.Inn, p_ITrip, board.Ief, board.ParallelProtectionForSelectivityCheck, board.ParallelProtectionForSelectivityCheck)
                End If
            Else
                ' The short-circuit incomer check runs only for boards that use an incomer. Other
                ' boards reach Return True.
                If board.useIncomerSC Then

                    ' These three hold the device chosen to grade the incomer against. The final
                    ' comparison runs only if the flag is set and a curve was found.
                    Dim fault_idn2_flag = False
                    Dim idn2_Curve As TimeAmparesCurve = Nothing
                    Dim idn2_ITrip As Double


                    If TypeOf board.Parent Is db AndAlso board.IsTransformer Then
                        Return True
                    End If

                    ' The board's own CPD is used first. Next comes a parent board with the same
                    ' DC setting, not a transformer, that has an incomer or CPD.
                    If board.useCPD OrElse (TypeOf board.Parent Is db AndAlso DirectCast(board.Parent, db).DC = board.DC AndAlso Not DirectCast(board.Parent, db).IsTransformer AndAlso (DirectCast(board.Parent, db).useCPD OrElse DirectCast(board.Parent, db).useIncomerSC)) Then
                        fault_idn2_flag = True

                        If board.useCPD Then
                            idn2_Curve = board.TimeAmperesCurve
                            idn2_ITrip = board.Inn
                        ElseIf TypeOf board.Parent Is db AndAlso DirectCast(board.Parent, db).useIncomerSC Then
                            idn2_Curve = DirectCast(board.Parent, db).IncomersTimeAmperesCurve
                            idn2_ITrip = DirectCast(board.Parent, db).IncomerInn
                        ElseIf TypeOf board.Parent Is db AndAlso DirectCast(board.Parent, db).useCPD Then
                            idn2_Curve = DirectCast(board.Parent, db).TimeAmperesCurve
                            idn2_ITrip = DirectCast(board.Parent, db).Inn
                        End If
                    ElseIf TypeOf board.Parent Is supply Then
                        ' The supply is taken from ActualParent, even though the test above looked
                        ' at Parent.
                        Dim p_supply = CType(board.ActualParent, supply)
                        If Not GlobalData.DNOSelectivity Then Return True
                        If p_supply.UseEACProtection Then
                            fault_idn2_flag = True

                            If board.useCPD Then
                                Return False
                            Else
                                ' The incomer is graded against the supply's EAC backup curve,
                                ' using board.maxIsc as the fault current. The factors are the
                                ' supply's ParallelProtection and the board's
                                ' ParallelProtectionIncomer.
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, board.IncomersTimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), board.DeviceInIncomerSC.getIr(board.DeviceSettingsIncomer, False, False), board.maxIsc, p_supply.ParallelProtection, board.ParallelProtectionIncomer)
                            End If

                        ElseIf p_supply.UseHVProtection AndAlso p_supply.VELROTEC_supply_method_index = 4 AndAlso p_supply.type = 3 Then
                            fault_idn2_flag = True
                            If board.useCPD Then
                                Return False
                            Else
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, board.IncomersTimeAmperesCurve, 1000000, board.DeviceInIncomerSC.getIr(board.DeviceSettingsIncomer, False, False), board.maxIsc, 1, board.ParallelProtectionIncomer)
                            End If

                        End If
                    ElseIf TypeOf board.Parent Is db Then
                        ' This is reached when the parent board did not qualify above. The climb
                        ' starts at that parent board itself.
                        Dim p_parent As db = board.Parent
                        If p_parent Is Nothing Then
                            p_parent = board.ActualParent
                        End If

                        Dim p_span As supply = Nothing
                        ' The first board with an incomer or CPD sets the flag and the curve. If
                        ' the climb reaches a supply, that supply is recorded in p_span for
                        ' grading instead.
                        Do While p_parent IsNot Nothing AndAlso p_parent.DC = board.DC AndAlso Not p_parent.IsTransformer
                            If p_parent.useIncomerSC Then
                                fault_idn2_flag = True
                                idn2_Curve = p_parent.IncomersTimeAmperesCurve
                                idn2_ITrip = p_parent.IncomerInn
                                Exit Do
                            ElseIf p_parent.useCPD Then
                                fault_idn2_flag = True
                                idn2_Curve = p_parent.TimeAmperesCurve
                                idn2_ITrip = p_parent.Inn
                                Exit Do
                            ElseIf TypeOf p_parent.Parent Is supply Then
                                p_span = p_parent.Parent
                                Exit Do
                            ElseIf TypeOf p_parent.Parent Is db Then
                                p_parent = p_parent.Parent
                                If p_parent.IsTransformer Then
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                        Loop
                        ' p_parent is the last board visited. An isolated transformer there makes
                        ' the incomer selective.
                        If p_parent.IsTransformer AndAlso p_parent.TransformerIsolated Then
                            Return True
                        End If
                        ' If DNOSelectivity is off, or the supply has no qualifying protection,
                        ' nothing returns here. The flag is still unset, so the check ends at
                        ' False below.
                        If p_span IsNot Nothing AndAlso GlobalData.DNOSelectivity Then
                            If p_span.UseEACProtection Then
                                Return checkDesctiminationByCurve(p_span.BackUpTimeAmperesCurve, board.IncomersTimeAmperesCurve, p_span.EACProtectionDeviceIn.getIr(p_span.EACdeviceSettings, False, False), board.DeviceInIncomerSC.getIr(board.DeviceSettingsIncomer, False, False), board.maxIsc, p_span.ParallelProtection, board.ParallelProtectionIncomer)
                            ElseIf p_span.UseHVProtection AndAlso p_span.VELROTEC_supply_method_index = 4 AndAlso p_span.type = 3 Then
                                Return checkDesctiminationByCurve(p_span.HVTimeAmperesCurve, board.IncomersTimeAmperesCurve, 1000000, board.DeviceInIncomerSC.getIr(board.DeviceSettingsIncomer, False, False), board.maxIsc, 1, board.ParallelProtectionIncomer)
                            End If

                        End If
                    End If
                    ' The check fails when no upstream device was found, or when the chosen device
                    ' has no curve.
                    If Not fault_idn2_flag OrElse idn2_Curve Is Nothing Then
                        Return False
                    End If
                    ' The chosen upstream curve is compared with the incomer's curve, using the
                    ' incomer's getIr (False, False) trip and board.maxIsc. The board's
                    ' selectivity-check factor is used on both sides.
                    Return checkDesctiminationByCurve(idn2_Curve, board.IncomersTimeAmperesCurve, idn2_ITrip, board.DeviceInIncomerSC.getIr(board.DeviceSettingsIncomer, False, False), board.maxIsc, board.ParallelProtectionForSelectivityCheck, board.ParallelProtectionForSelectivityCheck)
                End If
            End If
            ' Incomer checks that matched none of the cases above are reported as selective.
            Return True
        End If

        ' An unrecognised checkType, or an "HV" case that did not qualify, is reported as
        ' selective.
        Return True
    End Function

End Module
