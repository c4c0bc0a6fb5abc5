Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Partial Module Functions
    ''' <summary>
    ''' Returns True when the pair is selective or when no check applies, and False when it is not
    ''' selective or required protection is missing. checkType "HV" checks a supply, "cable" a cable
    ''' element and "incomer" a board's incomer. completed is set to True only on earth-fault cable
    ''' paths that stop at a UPS or isolated transformer or that compare two residual-current
    ''' curves. Nothing here sets it to False, so on every other path the caller's value stands.
    ''' </summary>
    Public Function CheckDiscriminationSCMain(element As TreeNode, checkType As String, Optional EarthFault As Boolean = False, Optional ByRef completed As Boolean = False) As Boolean

        If checkType = "HV" AndAlso TypeOf element Is supply Then

            ' With DNO selectivity off, every comparison against supply-side protection is skipped
            ' and counted as selective; the same rule recurs below.
            If Not GlobalData.DNOSelectivity Then Return True
            Dim p4 As supply = element
            ' Only a supply with type 3 and method index 4 is checked. Any other supply, or one
            ' without an HV device, returns True at the end.
            If p4.type = 3 AndAlso p4.VELROTEC_supply_method_index = 4 Then
                If p4.UseHVProtection AndAlso p4.HVProtectionDeviceIn IsNot Nothing Then


                    ' EAC protection switched on without a device fails the check rather than
                    ' being skipped.
                    If p4.UseEACProtection AndAlso p4.EACProtectionDeviceIn Is Nothing Then
                        Return False
                    End If

                    If p4.UseEACProtection Then

                        Dim parent = element
                        ' imax1 is scaled by 1000 before use as the fault current, e.g. 16 becomes
                        ' 16000.
                        Dim iscal As Double = p4.imax1 * 1000
                        Dim p_breakingCapacity As Double
                        ' Fuses and other devices call getIr with a different third flag. The same
                        ' split appears in the fuse tests below, though the flags passed vary by
                        ' branch.
                        If DirectCast(parent, supply).EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                            p_breakingCapacity = DirectCast(parent, supply).EACProtectionDeviceIn.getIr(DirectCast(parent, supply).EACdeviceSettings, False, True)
                        Else
                            p_breakingCapacity = DirectCast(parent, supply).EACProtectionDeviceIn.getIr(DirectCast(parent, supply).EACdeviceSettings, False, False)
                        End If

                        ' In this function the HV curve is always given a fixed 1000000 as its
                        ' trip value, and here both parallel factors are 1.
                        Return checkDesctiminationByCurve(p4.HVTimeAmperesCurve, p4.BackUpTimeAmperesCurve, 1000000, p_breakingCapacity, iscal, 1, 1)
                    Else
                        ' Without a main board there is nothing downstream to grade against, so
                        ' the check fails. The board's CPD takes precedence over its incomer, and
                        ' a board with neither passes.
                        If p4.MainDb Is Nothing Then Return False
                        If p4.MainDb.useCPD Then

                            Dim iscal As Double = p4.imax1 * 1000
                            Dim p_breakingCapacity As Double
                            If p4.MainDb.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                p_breakingCapacity = p4.MainDb.DeviceInSC.getIr(p4.MainDb.DeviceSettings, False, True)
                            Else
                                p_breakingCapacity = p4.MainDb.DeviceInSC.getIr(p4.MainDb.DeviceSettings, False, False)
                            End If

                            Return checkDesctiminationByCurve(p4.HVTimeAmperesCurve, p4.MainDb.TimeAmperesCurve, 1000000, p_breakingCapacity, iscal, 1, 1)
                        ElseIf p4.MainDb.useIncomerSC Then

                            Dim iscal As Double = p4.imax1 * 1000
                            Dim p_breakingCapacity As Double
                            If p4.MainDb.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                p_breakingCapacity = p4.MainDb.DeviceInIncomerSC.getIr(p4.MainDb.DeviceSettingsIncomer, False, True)
                            Else
                                p_breakingCapacity = p4.MainDb.DeviceInIncomerSC.getIr(p4.MainDb.DeviceSettingsIncomer, False, False)
                            End If

                            Return checkDesctiminationByCurve(p4.HVTimeAmperesCurve, p4.MainDb.IncomersTimeAmperesCurve, 1000000, p_breakingCapacity, iscal, 1, 1)
                        End If
                    End If
                End If
            End If
        ElseIf checkType = "cable" Then
            Dim p2 As element = element
            ' The quick flags gate the whole check; when a flag is clear, the cable passes without
            ' comparison.
            If EarthFault Then
                If Not p2.ProcceedWithSelectivityEarthQuick Then Return True
            Else
                If Not p2.ProcceedWithSelectivityQuick Then Return True
            End If

            ' The fault current for the comparison is the non-limited maximum at the starting
            ' point, or Ief for an earth fault.
            Dim parent_Isc = p2.NonLimitedIscMaxStartingPoint
            If EarthFault Then
                parent_Isc = p2.Ief
            End If


            Dim protectionEarth = False
            Dim Itrip As Double
            If EarthFault Then
                'Lets check the rcds
                Dim pCurve As TimeAmparesCurve = Nothing
                Dim isUpstreamTransformer = False
                If p2._use_rcd Then
                    pCurve = p2.TimeAmperesCurveEarth
                    ' Residual-current ratings are divided by 1000 before comparison, so a rating
                    ' of 30 becomes 0.03. The same scaling is applied to every upstream IDn below.
                    Itrip = p2.IDn_RCD / 1000
                    protectionEarth = True
                ElseIf p2._useCPD AndAlso p2.DeviceInSC.IDn_RCD(p2.DeviceSettings) > 0 Then
                    pCurve = p2.TimeAmperesCurveEarth
                    Itrip = p2.DeviceInSC.IDn_RCD(p2.DeviceSettings) / 1000
                    protectionEarth = True
                ElseIf p2._useCPD AndAlso p2.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso p2.DeviceInSC.IDn_RCD(p2.DeviceSettings) > 0 Then
                    pCurve = p2.TimeAmperesCurveEarth
                    Itrip = p2.DeviceInSC.IDn_RCD(p2.DeviceSettings) / 1000
                    protectionEarth = True
                ElseIf p2._useCPD Then
                    pCurve = p2.TimeAmperesCurve
                    Itrip = p2.Inn
                End If

                ' An element with neither RCD nor CPD fails the earth-fault check.
                If pCurve Is Nothing Then Return False

                ' An earth fault is not followed past a UPS with transformer details or an
                ' isolated transformer, so the check passes and is marked completed.
                If TypeOf p2.ActualParent Is db AndAlso DirectCast(p2.ActualParent, db).IsUPS AndAlso (DirectCast(p2.ActualParent, db))._TransformerDetails Then
                    completed = True
                    Return True
                End If


                If TypeOf p2.ActualParent Is db AndAlso DirectCast(p2.ActualParent, db).IsTransformer AndAlso DirectCast(p2.ActualParent, db).TransformerIsolated Then
                    completed = True
                    Return True
                End If

                If TypeOf p2.ActualParent Is db AndAlso DirectCast(p2.ActualParent, db).IsTransformer Then
                    isUpstreamTransformer = True
                End If

                If TypeOf p2.ActualParent Is db Then
                    Dim p1 = DirectCast(p2.ActualParent, db)

                    ' The search climbs further boards only when this element has residual-current
                    ' protection and its own board has no device of any kind. It stops at the
                    ' first board carrying residual-current or incomer-earth protection, which
                    ' then replaces p1. If none is found, p1 stays the immediate board. The climb
                    ' follows Parent and ends at the first node that is not a board.
                    If protectionEarth AndAlso Not p1.useCPD AndAlso Not p1.use_rcd AndAlso Not p1.useIncomerSC AndAlso Not p1.useIncomerEarth Then

                        'First get if we have more db upstream
                        Dim parentdb As TreeNode = p1
                        Do While parentdb IsNot Nothing AndAlso parentdb.TreeNodeType = TreeNode.EnumTreeNodeType.db
                            Dim upstreamDb = DirectCast(parentdb, db)

                            ' A UPS with transformer details or an isolated transformer met during
                            ' the climb ends the earth-fault chain: the check passes and completed
                            ' is set.
                            If upstreamDb.IsUPS AndAlso upstreamDb._TransformerDetails Then
                                completed = True
                                Return True
                            End If


                            If upstreamDb.IsTransformer AndAlso upstreamDb.TransformerIsolated Then
                                completed = True
                                Return True
                            End If
                            ' A non-isolated transformer does not stop the climb. Any one met on
                            ' the way makes the upstream curves and trip values below be rescaled
                            ' by the voltage step.
                            If upstreamDb.IsTransformer Then
                                isUpstreamTransformer = True
                            End If

                            If upstreamDb.use_rcd OrElse upstreamDb.useIncomerEarth OrElse (upstreamDb.useCPD AndAlso (upstreamDb.DeviceInSC.IDn_RCD(upstreamDb.DeviceSettings) > 0 OrElse (upstreamDb.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso upstreamDb.DeviceInSC.IDn_RCD(upstreamDb.DeviceSettings) > 0))) OrElse (upstreamDb.useIncomerSC AndAlso upstreamDb.DeviceInIncomerSC.IDn_RCD(upstreamDb.DeviceSettingsIncomer) > 0) Then
                                p1 = upstreamDb
                                Exit Do
                            End If
                            parentdb = parentdb.Parent
                        Loop
                    End If


                    ' This tests the immediate board, not p1. A board with no device fed straight
                    ' from a supply is graded against the supply's protection. A supply with HV
                    ' protection but no EAC protection fails; one with neither falls through.
                    If TypeOf p2.ActualParent Is db AndAlso Not DirectCast(p2.ActualParent, db).useCPD AndAlso Not DirectCast(p2.ActualParent, db).use_rcd AndAlso Not DirectCast(p2.ActualParent, db).useIncomerSC AndAlso Not DirectCast(p2.ActualParent, db).useIncomerEarth AndAlso TypeOf p2.ActualParent.Parent Is supply Then
                        Dim p_supply As supply = p2.ActualParent.Parent
                        If Not GlobalData.DNOSelectivity Then Return True
                        If Not p_supply.UseEACProtection And p_supply.UseHVProtection Then Return False
                        If p_supply.UseEACProtection Then
                            If p_supply.EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, pCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, True, True), Itrip, parent_Isc, 1, 1)
                            Else
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, pCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), Itrip, parent_Isc, 1, 1)
                            End If
                        End If

                    End If

                    ' A step of 1 leaves the upstream values unchanged. With a transformer
                    ' upstream, both the curve and the trip value are rescaled, e.g. p_ITrip 0.3
                    ' with a step of 2 becomes 0.6.
                    Dim iVoltSteP As Double = 1

                    If isUpstreamTransformer Then iVoltSteP = p2.getVoltStep(p1)

                    ' Upstream precedence on the board for residual-current grading is: incomer
                    ' earth device, incomer with built-in RCD, board RCD, then board CPD with
                    ' built-in RCD. An incomer or CPD whose IDn_RCD is 0 does not return here and
                    ' falls through to the overcurrent checks below.
                    If p1.useIncomerEarth Then
                        If protectionEarth Then
                            Dim p_Curve As TimeAmparesCurve
                            Dim p_ITrip As Double
                            p_Curve = p1.IncomersTimeAmperesCurveEarth
                            p_ITrip = p1.IncomerIDn_RCD / 1000
                            If isUpstreamTransformer Then
                                p_Curve = p1.getIncomersTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                                p_ITrip = p_ITrip * iVoltSteP
                            End If

                            completed = True
                            Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, p1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                        End If
                    ElseIf p1.useIncomerSC Then
                        If protectionEarth Then
                            Dim p_Curve As TimeAmparesCurve
                            Dim p_ITrip As Double
                            p_Curve = p1.IncomersTimeAmperesCurveEarth
                            p_ITrip = p1.DeviceInIncomerSC.IDn_RCD(p1.DeviceSettingsIncomer) / 1000
                            If isUpstreamTransformer Then
                                p_Curve = p1.getIncomersTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                                p_ITrip = p_ITrip * iVoltSteP
                            End If

                            If p1.DeviceInIncomerSC.IDn_RCD(p1.DeviceSettingsIncomer) > 0 Then
                                completed = True
                                Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, p1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                            End If
                        End If
                    End If


                    If p1.use_rcd Then
                        If protectionEarth Then
                            Dim p_Curve As TimeAmparesCurve
                            Dim p_ITrip As Double
                            p_Curve = p1.TimeAmperesCurveEarth
                            p_ITrip = p1.IDn_RCD / 1000
                            If isUpstreamTransformer Then
                                p_Curve = p1.getTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                                p_ITrip = p_ITrip * iVoltSteP
                            End If

                            completed = True
                            Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, p1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                        End If
                    ElseIf p1._useCPD Then
                        If protectionEarth Then
                            Dim p_Curve As TimeAmparesCurve
                            Dim p_ITrip As Double
                            p_Curve = p1.TimeAmperesCurveEarth
                            p_ITrip = p1.DeviceInSC.IDn_RCD(p1.DeviceSettings) / 1000
                            If isUpstreamTransformer Then
                                p_Curve = p1.getTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                                p_ITrip = p_ITrip * iVoltSteP
                            End If
                            If p1.DeviceInSC.IDn_RCD(p1.DeviceSettings) > 0 Then
                                completed = True
                                Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, p1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                            End If
                        End If
                    End If


                    ' This branch also runs when protectionEarth is False, so a downstream
                    ' overcurrent curve can be graded against an incomer's residual-current curve.
                    If p1.useIncomerSC AndAlso p1.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso p1.DeviceInIncomerSC.IDn_RCD(p1.DeviceSettingsIncomer) > 0 Then
                        Dim p_Curve As TimeAmparesCurve
                        Dim p_ITrip As Double
                        p_Curve = p1.IncomersTimeAmperesCurveEarth
                        p_ITrip = p1.DeviceInIncomerSC.IDn_RCD(p1.DeviceSettingsIncomer) / 1000
                        If isUpstreamTransformer Then
                            p_Curve = p1.getIncomersTimeAmperesCurveEarthWithVoltageStep(iVoltSteP)
                            p_ITrip = p_ITrip * iVoltSteP
                        End If

                        completed = True
                        Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, p1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                    ElseIf p1._useCPD AndAlso p1.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                        ' An upstream LV fuse is graded on its overcurrent curve whatever the
                        ' downstream protection is, using getIr with both flags True.
                        Return checkDesctiminationByCurve(p1.TimeAmperesCurve, pCurve, p1.DeviceInSC.getIr(p1.DeviceSettings, True, True), Itrip, parent_Isc, p1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                    ElseIf p1.useIncomerSC And Not protectionEarth Then
                        Return checkDesctiminationByCurve(p1.IncomersTimeAmperesCurve, pCurve, p1.DeviceInIncomerSC.getIr(p1.DeviceSettingsIncomer, False, False), Itrip, parent_Isc, p1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                    ElseIf Not protectionEarth Then

                        ' Reached only when the downstream device is overcurrent-only and the
                        ' board has neither incomer SC nor CPD. The climb stays on boards with the
                        ' same DC flag and stops at the first incomer SC or CPD, at a transformer,
                        ' or at a supply.
                        Dim parentdb1 As db = p2.Parent
                        If parentdb1 Is Nothing Then
                            parentdb1 = p2.ActualParent
                        End If
                        Dim p_Curve As TimeAmparesCurve = Nothing
                        Dim p_ITrip As Double
                        Dim parentSupply As supply = Nothing
                        Do While parentdb1 IsNot Nothing AndAlso parentdb1.DC = p2.DC AndAlso Not parentdb1.IsTransformer
                            If parentdb1.useIncomerSC Then
                                p_Curve = parentdb1.IncomersTimeAmperesCurve
                                p_ITrip = parentdb1.IncomerInn
                                Exit Do
                            ElseIf parentdb1.useCPD Then
                                p_Curve = parentdb1.TimeAmperesCurve
                                p_ITrip = parentdb1.Inn
                                Exit Do
                            ElseIf TypeOf parentdb1.Parent Is db Then
                                parentdb1 = parentdb1.Parent
                                If parentdb1.IsTransformer Then
                                    Exit Do
                                End If
                            ElseIf parentdb1.Parent IsNot Nothing AndAlso parentdb1.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                                parentSupply = parentdb1.Parent
                                Exit Do
                            Else
                                Exit Do
                            End If
                        Loop
                        If parentdb1.IsTransformer AndAlso parentdb1.TransformerIsolated Then
                            Return True
                        End If
                        ' A device found on the climb is graded first, then a reached supply. If
                        ' neither was found, as when the first board's DC flag differs, the check
                        ' passes.
                        If p_Curve IsNot Nothing Then
                            Return checkDesctiminationByCurve(p_Curve, pCurve, p_ITrip, Itrip, parent_Isc, parentdb1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                        ElseIf parentSupply IsNot Nothing Then
                            If Not GlobalData.DNOSelectivity Then Return True
                            Dim p_supply As supply = parentSupply
                            If p_supply.UseEACProtection Then
                                ' protectionEarth is False on this path, so pCurve and Itrip
                                ' already equal p2.TimeAmperesCurve and p2.Inn. The supply's
                                ' parallel factor is ParallelProtection, not the selectivity-check
                                ' variant used for boards.
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, p2.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), p2.Inn, parent_Isc, p_supply.ParallelProtection, p2.ParallelProtection)
                            ElseIf p_supply.UseHVProtection Then
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, p2.TimeAmperesCurve, 1000000, p2.Inn, parent_Isc, 1, p2.ParallelProtection)
                            Else
                                Return False
                            End If
                        Else

                            Return True
                        End If
                    Else

                        ' With residual-current protection and no suitable device on the board,
                        ' the upstream node recorded in IDN_forTTResults is used. This happens
                        ' only when its "idn" is above 0 and "parent_element" is set; otherwise
                        ' the check passes.
                        If protectionEarth AndAlso TypeOf p1 Is db AndAlso (DirectCast(p1, db)).IDN_forTTResults IsNot Nothing AndAlso DirectCast(p1, db).IDN_forTTResults("idn") > 0 AndAlso DirectCast(p1, db).IDN_forTTResults("parent_element") IsNot Nothing Then
                            Dim p_node As TreeNode = DirectCast(p1, db).IDN_forTTResults("parent_element")

                            'if the node is db
                            If p_node.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                                Dim p1DB = DirectCast(p_node, db)

                                If p1DB.IsTransformer AndAlso p1DB.TransformerIsolated Then
                                    Return True
                                End If

                                If p1DB.useIncomerEarth Then
                                    Return checkDesctiminationByCurve(p1DB.IncomersTimeAmperesCurveEarth, pCurve, p1DB.IncomerIDn_RCD / 1000, Itrip, parent_Isc, p1DB.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                                ElseIf p1DB.useIncomerSC AndAlso p1DB.DeviceInIncomerSC.IDn_RCD(p1DB.DeviceSettingsIncomer) > 0 Then
                                    Return checkDesctiminationByCurve(p1DB.IncomersTimeAmperesCurveEarth, pCurve, p1DB.DeviceInIncomerSC.IDn_RCD(p1DB.DeviceSettingsIncomer) / 1000, Itrip, parent_Isc, p1DB.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                                ElseIf p1DB.use_rcd Then
                                    Return checkDesctiminationByCurve(p1DB.TimeAmperesCurveEarth, pCurve, p1DB.IDn_RCD / 1000, Itrip, parent_Isc, p1DB.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                                ElseIf p1DB.useCPD AndAlso p1DB.DeviceInSC.IDn_RCD(p1DB.DeviceSettings) > 0 Then
                                    Return checkDesctiminationByCurve(p1DB.TimeAmperesCurveEarth, pCurve, p1DB.DeviceInSC.IDn_RCD(p1DB.DeviceSettings) / 1000, Itrip, parent_Isc, p1DB.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                                Else

                                    Return True
                                End If
                            ElseIf p_node.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                                If Not GlobalData.DNOSelectivity Then Return True
                                Dim p_node_supply As supply = p_node
                                If p_node_supply.UseEACProtection AndAlso p_node_supply.EACProtectionDeviceIn.IDn_RCD(p_node_supply.EACdeviceSettings) > 0 Then
                                    Return checkDesctiminationByCurve(p_node_supply.BackUpTimeAmperesCurveEarth, pCurve, p_node_supply.EACProtectionDeviceIn.IDn_RCD(p_node_supply.EACdeviceSettings) / 1000, Itrip, parent_Isc, 1, p2.ParallelProtectionForSelectivityCheck)
                                Else
                                    Return True
                                End If

                            Else
                                ' A recorded upstream node that is neither a board nor a supply
                                ' fails the check.
                                Return False

                            End If
                        Else
                            Return True
                        End If
                    End If

                Else
                    If Not GlobalData.DNOSelectivity Then Return True
                    Dim p_supply As supply = p2.ActualParent
                    ' Residual-current protection directly below a supply is never graded against
                    ' it; those cases end at the final Return True.
                    If p_supply.UseEACProtection And Not protectionEarth Then
                        Dim p_parall As Double = 1
                        ' With split load across parallel sources, the supply device's factor
                        ' becomes the main board's source count, and CInt rounds it. For example,
                        ' with three sources a fuse passes 3, while a breaker with
                        ' ParallelProtection 2 passes 2 * 3 = 6.
                        If p_supply.SplitLoadForParallelSources AndAlso p_supply.ParallelSourcesCount > 1 AndAlso p_supply.MainDb IsNot Nothing Then
                            p_parall = p_supply.MainDb.ParallelSourcesCount
                        End If
                        If p_supply.EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                            Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, pCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, True, True), Itrip, parent_Isc, CInt(p_parall), 1)
                        Else
                            Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, pCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), Itrip, parent_Isc, CInt(p_supply.ParallelProtection * p_parall), 1)
                        End If
                    ElseIf p_supply.UseHVProtection AndAlso p_supply.VELROTEC_supply_method_index = 4 AndAlso p_supply.type = 3 AndAlso Not protectionEarth Then
                        Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, pCurve, 1000000, Itrip, parent_Isc, 1, 1)
                    End If
                End If
            Else
                ' For short circuits only an element with a CPD is checked; any other passes.
                If p2.useCPD Then

                    If TypeOf p2.ActualParent Is db Then
                        Dim p1 As db = p2.ActualParent
                        ' A parent board that is itself a transformer is not graded against for
                        ' short circuits.
                        If p1.IsTransformer Then
                            Return True
                        End If
                        ' On the parent board the incomer takes precedence over the CPD.
                        If p1.useIncomerSC Then
                            Return checkDesctiminationByCurve(p1.IncomersTimeAmperesCurve, p2.TimeAmperesCurve, p1.DeviceInIncomerSC.getIr(p1.DeviceSettingsIncomer, False, False), p2.Inn, parent_Isc, p1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                        ElseIf Not p1.useCPD AndAlso TypeOf p1.Parent Is supply Then
                            If Not GlobalData.DNOSelectivity Then Return True
                            Dim p_supply As supply = p1.Parent
                            If p_supply.UseEACProtection Then
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, p2.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), p2.Inn, parent_Isc, p_supply.ParallelProtection, p2.ParallelProtection)
                            ElseIf p_supply.UseHVProtection Then
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, p2.TimeAmperesCurve, 1000000, p2.Inn, parent_Isc, 1, p2.ParallelProtection)
                            Else
                                Return False
                            End If
                        ElseIf p1.useCPD Then
                            Return checkDesctiminationByCurve(p1.TimeAmperesCurve, p2.TimeAmperesCurve, p1.Inn, p2.Inn, parent_Isc, p1.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                        Else

                            Dim parentdb As db = p2.Parent
                            If parentdb Is Nothing Then
                                parentdb = p2.ActualParent
                            End If
                            Dim p_Curve As TimeAmparesCurve = Nothing
                            Dim p_Inn As Double
                            Dim parentSupply As supply = Nothing
                            Do While parentdb IsNot Nothing AndAlso parentdb.DC = p2.DC AndAlso Not parentdb.IsTransformer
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
                                ' The parallel factor comes from the board where the climb
                                ' stopped, not from the immediate parent.
                                Return checkDesctiminationByCurve(p_Curve, p2.TimeAmperesCurve, p_Inn, p2.Inn, parent_Isc, parentdb.ParallelProtectionForSelectivityCheck, p2.ParallelProtectionForSelectivityCheck)
                            ElseIf parentSupply IsNot Nothing Then
                                If Not GlobalData.DNOSelectivity Then Return True
                                Dim p_supply As supply = parentSupply
                                If p_supply.UseEACProtection Then
                                    Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, p2.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), p2.Inn, parent_Isc, p_supply.ParallelProtection, p2.ParallelProtection)
                                ElseIf p_supply.UseHVProtection Then
                                    Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, p2.TimeAmperesCurve, 1000000, p2.Inn, parent_Isc, 1, p2.ParallelProtection)
                                Else
                                    Return False
                                End If
                            Else

                                Return True
                            End If
                        End If
                    Else
                        If Not GlobalData.DNOSelectivity Then Return True
                        Dim p_supply As supply = p2.ActualParent
                        If p_supply.UseEACProtection Then
                            Dim p_parall As Double = 1
                            If p_supply.SplitLoadForParallelSources AndAlso p_supply.ParallelSourcesCount > 1 AndAlso p_supply.MainDb IsNot Nothing Then
                                p_parall = p_supply.MainDb.ParallelSourcesCount
                            End If
                            If p_supply.EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, p2.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, True, True), p2.Inn, parent_Isc, CInt(p_parall), 1)
                            Else
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, p2.TimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), p2.Inn, parent_Isc, CInt(p_parall), 1)
                            End If
                        ElseIf p_supply.UseHVProtection AndAlso p_supply.VELROTEC_supply_method_index = 4 AndAlso p_supply.type = 3 Then
                            If p_supply.HVProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                ' The HV fuse's trip value is scaled by 1000 and by the
                                ' primary-to-low-voltage ratio so it can be set against the LV
                                ' device. For example getIr 0.05, PrimaryVoltage 11000 and
                                ' get3phVFrom1phV 400 give 0.05 * 1000 * 11000 / 400 = 1375.
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, p2.TimeAmperesCurve, p_supply.HVProtectionDeviceIn.getIr(p_supply.HVdeviceSettings, True, True) * 1000 * p_supply.PrimaryVoltage / p_supply.get3phVFrom1phV, p2.Inn, parent_Isc, 1, 1)
                            Else
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, p2.TimeAmperesCurve, 1000000, p2.Inn, parent_Isc, 1, 1)
                            End If
                        End If
                    End If
                End If
            End If
        ElseIf checkType = "incomer" Then
            Dim p1 As db = element
            If EarthFault Then
                Dim p_Curve As TimeAmparesCurve = Nothing
                Dim p_ITrip As Double
                Dim protectionEarth As Boolean
                ' Incomer precedence for earth faults is: incomer earth device, incomer with
                ' built-in RCD, power breaker with an earth curve, then the plain overcurrent
                ' curve. Only the first two set protectionEarth.
                If p1._useIncomerEarth Then
                    p_Curve = p1.IncomersTimeAmperesCurveEarth
                    p_ITrip = p1.IncomerIDn_RCD / 1000
                    protectionEarth = True
                ElseIf p1._useIncomerSC AndAlso p1.DeviceInIncomerSC.IDn_RCD(p1.DeviceSettingsIncomer) > 0 Then
                    p_Curve = p1.IncomersTimeAmperesCurveEarth
                    p_ITrip = p1.DeviceInIncomerSC.IDn_RCD(p1.DeviceSettingsIncomer) / 1000
                    protectionEarth = True
                ElseIf p1._useIncomerSC AndAlso p1.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso p1.IncomersTimeAmperesCurveEarth IsNot Nothing Then
                    ' A power breaker with an earth curve uses its getIr pick-up as the trip
                    ' value, not an IDn.
                    p_Curve = p1.IncomersTimeAmperesCurveEarth
                    p_ITrip = p1.DeviceInIncomerSC.getIr(p1._DeviceSettingsIncomer, True, True)
                ElseIf p1._useIncomerSC Then
                    p_Curve = p1.IncomersTimeAmperesCurve
                    p_ITrip = p1.IncomerInn
                End If

                ' A board with no incomer fails the earth-fault check.
                If p_Curve Is Nothing Then Return False


                ' A transformer board passes without comparison.
                If p1.IsTransformer Then
                    Return True
                End If


                ' The board's own main device is passed in the upstream position and its incomer
                ' downstream. The board's Ief is the fault current, and its parallel factor is
                ' used on both sides.
                If p1.use_rcd And protectionEarth Then
                    Return checkDesctiminationByCurve(p1.TimeAmperesCurveEarth, p_Curve, p1.IDn_RCD / 1000, p_ITrip, p1.Ief, p1.ParallelProtectionForSelectivityCheck, p1.ParallelProtectionForSelectivityCheck)
                ElseIf p1._useCPD Then
                    ' A CPD without a built-in RCD does not return here and falls to the
                    ' power-breaker test below.
                    If protectionEarth AndAlso p1.DeviceInSC.IDn_RCD(p1.DeviceSettings) > 0 Then
                        Return checkDesctiminationByCurve(p1.TimeAmperesCurveEarth, p_Curve, p1.DeviceInSC.IDn_RCD(p1.DeviceSettings) / 1000, p_ITrip, p1.Ief, p1.ParallelProtectionForSelectivityCheck, p1.ParallelProtectionForSelectivityCheck)
                    End If
                End If

                If p1._useCPD AndAlso p1.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB AndAlso p1.TimeAmperesCurveEarth IsNot Nothing Then
                    Return checkDesctiminationByCurve(p1.TimeAmperesCurveEarth, p_Curve, p1.DeviceInSC.getIr(p1._DeviceSettings, True, True), p_ITrip, p1.Ief, p1.ParallelProtectionForSelectivityCheck, p1.ParallelProtectionForSelectivityCheck)
                ElseIf p1._useCPD And Not protectionEarth Then
                    Return checkDesctiminationByCurve(p1.TimeAmperesCurve, p_Curve, p1.Inn, p_ITrip, p1.Ief, p1.ParallelProtectionForSelectivityCheck, p1.ParallelProtectionForSelectivityCheck)
                End If
            Else
                If p1.useIncomerSC Then

                    Dim fault_idn2_flag = False
                    Dim idn2_Curve As TimeAmparesCurve = Nothing
                    Dim idn2_ITrip As Double


                    ' A transformer board fed from another board passes; one fed from a supply is
                    ' still checked.
                    If TypeOf p1.Parent Is db AndAlso p1.IsTransformer Then
                        Return True
                    End If

                    ' The board's own CPD is tried first. Next comes a parent board on the same DC
                    ' flag that is not a transformer, taking its incomer before its CPD.
                    If p1.useCPD OrElse (TypeOf p1.Parent Is db AndAlso DirectCast(p1.Parent, db).DC = p1.DC AndAlso Not DirectCast(p1.Parent, db).IsTransformer AndAlso (DirectCast(p1.Parent, db).useCPD OrElse DirectCast(p1.Parent, db).useIncomerSC)) Then
                        fault_idn2_flag = True

                        If p1.useCPD Then
                            idn2_Curve = p1.TimeAmperesCurve
                            idn2_ITrip = p1.Inn
                        ElseIf TypeOf p1.Parent Is db AndAlso DirectCast(p1.Parent, db).useIncomerSC Then
                            idn2_Curve = DirectCast(p1.Parent, db).IncomersTimeAmperesCurve
                            idn2_ITrip = DirectCast(p1.Parent, db).IncomerInn
                        ElseIf TypeOf p1.Parent Is db AndAlso DirectCast(p1.Parent, db).useCPD Then
                            idn2_Curve = DirectCast(p1.Parent, db).TimeAmperesCurve
                            idn2_ITrip = DirectCast(p1.Parent, db).Inn
                        End If
                    ElseIf TypeOf p1.Parent Is supply Then
                        Dim p_supply = CType(p1.ActualParent, supply)
                        If Not GlobalData.DNOSelectivity Then Return True
                        If p_supply.UseEACProtection Then
                            fault_idn2_flag = True

                            If p1.useCPD Then
                                Return False
                            Else
                                Return checkDesctiminationByCurve(p_supply.BackUpTimeAmperesCurve, p1.IncomersTimeAmperesCurve, p_supply.EACProtectionDeviceIn.getIr(p_supply.EACdeviceSettings, False, False), p1.DeviceInIncomerSC.getIr(p1.DeviceSettingsIncomer, False, False), p1.maxIsc, p_supply.ParallelProtection, p1.ParallelProtectionIncomer)
                            End If

                        ElseIf p_supply.UseHVProtection AndAlso p_supply.VELROTEC_supply_method_index = 4 AndAlso p_supply.type = 3 Then
                            fault_idn2_flag = True
                            If p1.useCPD Then
                                Return False
                            Else
                                Return checkDesctiminationByCurve(p_supply.HVTimeAmperesCurve, p1.IncomersTimeAmperesCurve, 1000000, p1.DeviceInIncomerSC.getIr(p1.DeviceSettingsIncomer, False, False), p1.maxIsc, 1, p1.ParallelProtectionIncomer)
                            End If

                        End If
                    ElseIf TypeOf p1.Parent Is db Then
                        ' A parent on another DC flag, or one that is a transformer, ends the
                        ' climb at once with nothing found. A parent with no device leads the
                        ' climb further up.
                        Dim p_parent As db = p1.Parent
                        If p_parent Is Nothing Then
                            p_parent = p1.ActualParent
                        End If

                        Dim p_span As supply = Nothing
                        Do While p_parent IsNot Nothing AndAlso p_parent.DC = p1.DC AndAlso Not p_parent.IsTransformer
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
                        ' Reaching an isolated transformer passes the check.
                        If p_parent.IsTransformer AndAlso p_parent.TransformerIsolated Then
                            Return True
                        End If
                        If p_span IsNot Nothing AndAlso GlobalData.DNOSelectivity Then
                            If p_span.UseEACProtection Then
                                Return checkDesctiminationByCurve(p_span.BackUpTimeAmperesCurve, p1.IncomersTimeAmperesCurve, p_span.EACProtectionDeviceIn.getIr(p_span.EACdeviceSettings, False, False), p1.DeviceInIncomerSC.getIr(p1.DeviceSettingsIncomer, False, False), p1.maxIsc, p_span.ParallelProtection, p1.ParallelProtectionIncomer)
                            ElseIf p_span.UseHVProtection AndAlso p_span.VELROTEC_supply_method_index = 4 AndAlso p_span.type = 3 Then
                                Return checkDesctiminationByCurve(p_span.HVTimeAmperesCurve, p1.IncomersTimeAmperesCurve, 1000000, p1.DeviceInIncomerSC.getIr(p1.DeviceSettingsIncomer, False, False), p1.maxIsc, 1, p1.ParallelProtectionIncomer)
                            End If

                        End If
                    End If
                    ' No upstream device found, e.g. a parent on a different DC flag, fails the
                    ' incomer check. The cable branch passes in the same case.
                    If Not fault_idn2_flag OrElse idn2_Curve Is Nothing Then
                        Return False
                    End If
                    ' The incomer's own parallel factor is used for both sides, including when the
                    ' upstream curve comes from the parent board.
                    Return checkDesctiminationByCurve(idn2_Curve, p1.IncomersTimeAmperesCurve, idn2_ITrip, p1.DeviceInIncomerSC.getIr(p1.DeviceSettingsIncomer, False, False), p1.maxIsc, p1.ParallelProtectionForSelectivityCheck, p1.ParallelProtectionForSelectivityCheck)
                End If
            End If
            Return True
        End If

        ' Any other checkType, and every path that finds nothing to compare, passes.
        Return True
    End Function

End Module
