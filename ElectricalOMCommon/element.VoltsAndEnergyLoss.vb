' Works out voltage labels, voltage ratios to upstream boards or supplies, effective upstream
' protective-device ratings, voltage-drop limits, cable energy losses and short-circuit scenario
' text for tree elements. The getVoltStep ratios feed getInnEffective, which climbs
' ParentForSchedules until it reaches a board with its own protection or a protected supply, then
' scales the rating by that ratio. The report helpers read the element's DB, FC, Spare or Supply
' node type and the global regulation to choose their wording. The property setters share one
' pattern: record an undo entry with the old value, assign, then raise a CPD, RCD or conductor
' refresh only when the node is attached to a tagged tree view and events are not suppressed.
Imports ElectricalOMCommon
Imports System.ComponentModel
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Tree


Namespace Global.ElectricalOMCommon
    Partial Public Class element
        Inherits TreeNode
        Implements System.Runtime.Serialization.ISerializable



        ''' <summary>
        ''' Builds the multi-line voltage label for reports, rounding to two decimals; the branches
        ''' are tried in order, so DC wins over phase-to-phase, which wins over type 1. A node that
        ''' matches no branch (for example a type 3 node that is neither DB nor FC) returns Nothing.
        ''' </summary>
        Public Function getVoltsStringReport() As String
            If DC Then
                getVoltsStringReport = "DC " & Math.Round(VoltsPhase, 2) & "V"
            ElseIf IsPhPh() Then
                getVoltsStringReport = "L-L " & Math.Round(VoltsThreePhase, 2) & "V"
            ElseIf type = 1 Then
                getVoltsStringReport = "L-N " & Math.Round(VoltsPhase, 2) & "V"
            ElseIf TreeNodeType = EnumTreeNodeType.DB Then
                ' A DB of PhaseType 1 shows only its line-to-line voltage; any other DB shows both
                ' values on two lines.
                Dim db As db = CType(Me, db)
                If db.PhaseType = 1 Then
                    getVoltsStringReport = "L-L " & Math.Round(VoltsThreePhase, 2) & "V"
                Else
                    getVoltsStringReport = "L-L " & Math.Round(VoltsThreePhase, 2) & "V" & vbNewLine & "L-N " & Math.Round(VoltsPhase, 2) & "V"
                End If
            ElseIf TreeNodeType = EnumTreeNodeType.FC Then
                ' A final circuit shows both voltages only when its circuit type is TPN; with no
                ' type element it falls back to line-to-line only.
                If TypeElement IsNot Nothing AndAlso TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN Then
                    getVoltsStringReport = "L-L " & Math.Round(VoltsThreePhase, 2) & "V" & vbNewLine & "L-N " & Math.Round(VoltsPhase, 2) & "V"
                Else
                    getVoltsStringReport = "L-L " & Math.Round(VoltsThreePhase, 2) & "V"
                End If
            End If

        End Function

        ''' <summary>
        ''' Gives the unrounded voltage text used in selectivity sequences, for example "400/230V".
        ''' Unlike getVoltsStringReport it does not check DC, and the TPN test comes before the
        ''' phase-to-phase test.
        ''' </summary>
        Public Overridable Function getVoltsStringForSelectivitySequence() As String
            ' The phase voltage alone is shown only when both this element and its active supply
            ' are type 1.
            If type = 1 AndAlso ActiveSupply IsNot Nothing AndAlso ActiveSupply.type = 1 Then
                getVoltsStringForSelectivitySequence = VoltsPhase & "V"
            ElseIf TypeElement IsNot Nothing AndAlso TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN Then
                getVoltsStringForSelectivitySequence = VoltsThreePhase & "/" & VoltsPhase & "V"
            Else
                If IsPhPh() Then
                    getVoltsStringForSelectivitySequence = VoltsThreePhase & "V"
                Else
                    getVoltsStringForSelectivitySequence = VoltsThreePhase & "/" & VoltsPhase & "V"
                End If

            End If

        End Function

        ''' <summary>
        ''' Type 1 uses the phase voltage; every other type value uses the three-phase voltage.
        ''' </summary>
        Public Function getNominalVolts() As Double
            If type = 1 Then
                Return VoltsPhase
            Else
                Return VoltsThreePhase
            End If
        End Function

        ''' <summary>
        ''' Returns the ratio of the upstream node's voltage to this element's voltage, which
        ''' getInnEffective uses to scale an upstream device rating to this element's side. With no
        ''' upstream node, or an upstream node that is neither DB nor Supply, the ratio is 1.
        ''' </summary>
        Public Function getVoltStep(upstram As TreeNode) As Double
            If upstram Is Nothing Then Return 1
            ' Type 3 elements compare against three-phase voltages unless the upstream board is DC
            ' feeding an AC element. In that case phase voltages are compared.
            If type = 3 Then
                If upstram.TreeNodeType = EnumTreeNodeType.DB Then
                    Dim db As db = CType(upstram, db)

                    If db.DC AndAlso DC = False Then
                        ' Example: a DC board at 48 V feeding an AC element with VoltsPhase 24
                        ' gives a step of 2.
                        Return db.VoltsPhase / VoltsPhase
                    ElseIf db.type = 1 AndAlso db.DC = False Then 'case of PV supplied form Single Phase generator
                        ' A type 1 board that is not DC and feeds a three-phase load has no
                        ' three-phase voltage of its own. Its phase-to-phase voltage is used
                        ' directly, or a three-phase value is derived from its phase voltage and
                        ' supply connection.
                        If db.IsPhPh = True Then
                            Return db.VoltsPhase / VoltsThreePhase
                        Else
                            Return get3PhVoltsFrom1Ph(db.VoltsPhase, db.SupplyConnection) / VoltsThreePhase
                        End If
                    Else
                        Return db.VoltsThreePhase / VoltsThreePhase
                    End If
                ElseIf upstram.TreeNodeType = EnumTreeNodeType.Supply Then
                    Return CType(upstram, supply).get3phVFrom1phV / VoltsThreePhase
                End If
            Else
                ' A phase-to-phase element is rated on VoltsPhase, so a type 3 upstream
                ' contributes its three-phase voltage. Example: a 400 V board feeding an element
                ' with VoltsPhase 400 gives 1.
                If IsPhPh() Then
                    If upstram.TreeNodeType = EnumTreeNodeType.DB Then
                        If CType(upstram, db).type = 3 Then
                            Return CType(upstram, db).VoltsThreePhase / VoltsPhase
                        Else
                            Return CType(upstram, db).VoltsPhase / VoltsPhase
                        End If
                    ElseIf upstram.TreeNodeType = EnumTreeNodeType.Supply Then
                        If CType(upstram, supply).type = 3 Then
                            Return CType(upstram, supply).get3phVFrom1phV / VoltsPhase
                        Else
                            Return CType(upstram, supply).VoltsPhase / VoltsPhase
                        End If
                    End If
                Else
                    If upstram.TreeNodeType = EnumTreeNodeType.DB Then
                        Dim _ss As Integer = 1
                        ' A DC element fed from an AC board multiplies by the board's type.
                        ' Example: type 1 at 230 V feeding DC VoltsPhase 115 gives 1 × 230 / 115 =
                        ' 2.
                        If DC AndAlso CType(upstram, db).DC = False Then
                            _ss = CType(upstram, db).type
                        End If
                        Return _ss * CType(upstram, db).VoltsPhase / VoltsPhase
                    ElseIf upstram.TreeNodeType = EnumTreeNodeType.Supply Then
                        Dim _ss As Integer = 1
                        If DC AndAlso CType(upstram, supply)._TransformerDC = False Then
                            _ss = CType(upstram, supply).type
                        End If
                        Return _ss * CType(upstram, supply).VoltsPhase / VoltsPhase
                    End If
                End If
            End If
            Return 1
        End Function

        ''' <summary>
        ''' Returns False on both branches.
        ''' </summary>
        Public Function ForceOmitIn() As Boolean
            If useCPD = True Then
                Return False
            Else
                Return False
            End If

        End Function


        ''' <summary>
        ''' Finds the rating of the device that really protects this element and scales it by the
        ''' voltage step to FromEl. VoltStep and eff_elem are ByRef outputs. FromEl stays the same
        ''' through the recursion, so the step is always measured from the element that started the
        ''' walk. The result is rounded to two decimals.
        ''' </summary>
        Public Overridable Function getInnEffective(FromInn As Double, FromEl As element, ByRef VoltStep As Double, Optional ByRef eff_elem As element = Nothing) As Double
            If useCPD = False Then
                Dim uns As TreeNode = Me.ParentForSchedules
                ' A parent board with its own CPD or incomer short-circuit device ends the climb.
                ' Example: FromInn 32 and a step of 1 return 32. A board without either passes the
                ' call further up, where db may override getInnEffective.
                If uns IsNot Nothing AndAlso uns.TreeNodeType = element.EnumTreeNodeType.DB Then
                    Dim up As db = uns
                    If up.useCPD = True OrElse up.useIncomerSC = True Then
                        VoltStep = FromEl.getVoltStep(up)
                        Return Math.Round(FromInn * VoltStep, 2)
                    Else
                        Return up.getInnEffective(FromInn, FromEl, VoltStep, eff_elem)
                    End If
                ElseIf uns IsNot Nothing AndAlso uns.TreeNodeType = EnumTreeNodeType.Supply Then
                    Dim sup As supply = uns
                    ' A supply counts only when it has EAC or HV protection; otherwise control
                    ' falls through to the identity result below.
                    If sup.UseEACProtection OrElse sup.UseHVProtection Then

                        If sup.OverloadByMainIncomer = True AndAlso sup.MainDb IsNot Nothing Then
                            Dim db As db = sup.MainDb
                            ' When the main board's overload is taken at the end point and it has
                            ' no device of its own, the first device in its overload run supplies
                            ' the rating and step. The step is also cached on the board as
                            ' VoltageStepForFaultLevel.
                            If db.OverloadAtEndPoint = True AndAlso db.useCPD = False AndAlso db.useIncomerSC = False Then
                                Dim overloadRun = db.OverloadRunToDevices()
                                If overloadRun.HasDevices Then
                                    db.VoltageStepForFaultLevel = overloadRun.VoltStep
                                    VoltStep = overloadRun.VoltStep
                                    eff_elem = overloadRun.Devices(0)
                                    FromInn = overloadRun.Inn
                                    Return Math.Round(FromInn * VoltStep, 2)
                                End If
                            ElseIf db.OverloadAtEndPoint = True AndAlso db.Nodes.Count = 1 AndAlso CType(db.Nodes(0), element).VoltsPhase = db.VoltsPhase AndAlso db.DC = CType(db.Nodes(0), element).DC Then
                                Dim effectiveInn = CType(db.Nodes(0), element).getInnEffective(CType(db.Nodes(0), element).Inn, db, db.VoltageStepForFaultLevel, eff_elem)
                                If effectiveInn > 0 Then
                                    FromInn = effectiveInn
                                    VoltStep = db.VoltageStepForFaultLevel
                                    Return effectiveInn
                                End If
                            End If
                        End If
                        VoltStep = FromEl.getVoltStep(sup)
                        ' With only HV protection, the HV device's current setting converted to
                        ' the LV side replaces the incoming rating before scaling.
                        If sup.UseEACProtection = False AndAlso sup.UseHVProtection Then
                            FromInn = sup.HVProtectionDeviceIn.getIr(sup.HVdeviceSettings, False, False) * sup.GetHVtoLVVoltageMultipier
                        End If
                        Return Math.Round(FromInn * VoltStep, 2)
                    End If

                End If
            End If
            ' Reached when this element has its own CPD or no qualifying parent was found. The
            ' element protects itself, so the step is 1 and FromInn is returned only rounded.
            VoltStep = 1
            eff_elem = Me
            Return Math.Round(FromInn * VoltStep, 2)
        End Function

        ''' <summary>
        ''' Maps the CPC conductor material code to a suffix with a leading space for grid text.
        ''' Codes outside 0 to 3 fall through and return Nothing.
        ''' </summary>
        Public Function getCPCElementDescriptionForGrid()
            If cpc_el = 0 Then
                Return ""
            ElseIf cpc_el = 1 Then
                Return " Cu"
            ElseIf cpc_el = 2 Then
                Return " Al"
            ElseIf cpc_el = 3 Then
                Return " GI"
            End If
        End Function

        ''' <summary>
        ''' Maps the CPC insulation code to a suffix with a leading space. Codes outside 0 to 2
        ''' return Nothing.
        ''' </summary>
        Public Function getCPCInsulationDescriptionForGrid()
            If cpc_ins = 0 Then
                Return ""
            ElseIf cpc_ins = 1 Then
                Return " PVC"
            ElseIf cpc_ins = 2 Then
                Return " XLPE"
            End If
        End Function

        Public Function IsSupplyingSocketsForAfddCheck() As Boolean
            'here we are checking if the FC supplies socket outlets for AfddCheck

            If type = 1 AndAlso VoltsPhase < 250 AndAlso Me.TypeElement IsNot Nothing Then
                If TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.SocketOutlets OrElse TypeElement.DiversityCategory = FinalCircuitType.EnumDiversityCategories.CookingApplianceWithSocket Then
                    ' The 32 limit is inclusive. Example: Inn 32 qualifies and Inn 40 does not.
                    If Inn <= 32 Then
                        Return True
                    End If
                End If
            End If
            Return False
        End Function

        Public Function AllowAFDD() As Boolean
            ' True only for an AC type 1 circuit with its own CPD up to 250 V. Its device rating
            ' must be from 6 to 63 inclusive, its family MCB, RCBO or HPMCB, and the device must
            ' have no arc-fault detection already.
            If Me.DC = False AndAlso Me.type = 1 AndAlso useCPD = True AndAlso VoltsPhase <= 250 AndAlso DeviceInSC.Rating >= 6 AndAlso DeviceInSC.Rating <= 63 Then
                If DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCB OrElse DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO OrElse DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.HPMCB Then
                    If DeviceInSC IsNot Nothing AndAlso DeviceInSC.Afd = False Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
            Return False
        End Function

        Public Property hDayProperty As Double
            Get
                Return hDay
            End Get
            Set(value As Double)
                ' Equal values add no undo entry. The old value is captured before the assignment
                ' so undo restores it.
                If value <> hDay Then
                    _add_undo_item(New ProperyUndoAction(Me, "hDayProperty", hDay))
                    hDay = value
                End If
            End Set
        End Property

        Public Property kWhProfProperty As String
            Get
                Return kWhProf
            End Get
            Set(value As String)
                If value <> kWhProf Then
                    _add_undo_item(New ProperyUndoAction(Me, "kWhProfProperty", kWhProf))
                    kWhProf = value
                End If
            End Set
        End Property


        ''' <summary>
        ''' Returns the voltage-drop limit shown in reports. A DB reports its own split percentage
        ''' only when VoltDropSetting is 0 and it is not a transformer, or its transformer drop
        ''' includes the source; otherwise it reports maxVoldDrop. Spares report 0.
        ''' </summary>
        Public Function getMaxVdForReport(Optional split_final As Boolean = False) As Double
            If TreeNodeType = EnumTreeNodeType.DB Then
                Dim db As db = CType(Me, db)
                If db.VoltDropSetting = 0 AndAlso (db.IsTransformer = False Or db._TransformerVDIncludeSource = True) Then
                    getMaxVdForReport = db.vold_drop_percentage
                Else
                    getMaxVdForReport = maxVoldDrop
                End If
            ElseIf TreeNodeType = EnumTreeNodeType.Spare Then
                getMaxVdForReport = 0
            Else
                If split_final = False Then
                    getMaxVdForReport = maxVoldDrop
                Else
                    ' With split_final, a circuit reports only the share left after its parent
                    ' board's split. Example: maxVoldDrop 5 and a parent split of 3 give 2.
                    ' Parents that do not split report the full limit.
                    Dim db As db = CType(ParentForSchedules, db)
                    If db IsNot Nothing AndAlso db.VoltDropSetting = 0 AndAlso (db.IsTransformer = False Or db._TransformerVDIncludeSource = True) Then
                        getMaxVdForReport = maxVoldDrop - db.vold_drop_percentage
                    Else
                        getMaxVdForReport = maxVoldDrop
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Text version of the split limit. The rounded Double is converted implicitly to String,
        ''' so 2.0004 becomes "2". Nodes without a split show "N/A".
        ''' </summary>
        Public Function getSplitLimitForReport() As String
            If TreeNodeType = EnumTreeNodeType.DB Then
                Dim db As db = CType(Me, db)
                If db.VoltDropSetting = 0 AndAlso (db.IsTransformer = False Or db._TransformerVDIncludeSource = True) Then
                    Return Math.Round(db.vold_drop_percentage, 3)
                Else
                    Return "N/A"
                End If
            ElseIf TreeNodeType = EnumTreeNodeType.Spare Then
                Return "N/A"
            Else
                Dim db As db = CType(ParentForSchedules, db)
                If db IsNot Nothing AndAlso db.VoltDropSetting = 0 AndAlso (db.IsTransformer = False Or db._TransformerVDIncludeSource = True) Then
                    Return Math.Round(maxVoldDrop - db.vold_drop_percentage, 3)
                Else
                    Return "N/A"
                End If
            End If
        End Function

        ''' <summary>
        ''' Lists the display toggles for FC and DB nodes as "label: Yes/No" pairs separated by
        ''' commas. NEC_USA labels the current as Amps and leaves out the two Zs entries. Only final
        ''' circuits append the duty or demand current toggle.
        ''' </summary>
        Public Function DisplayOptionsText() As String
            If TreeNodeType = EnumTreeNodeType.FC OrElse TreeNodeType = EnumTreeNodeType.DB Then
                Dim s As String = ""
                s &= "kW: " & BoolToYesNo(_ShowWatts) & ", "

                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                    s &= "Amps: " & BoolToYesNo(_ShowIb) & ", "
                Else
                    s &= "Ib: " & BoolToYesNo(_ShowIb) & ", "
                End If

                s &= "kVA: " & BoolToYesNo(_ShowKVA) & ", "
                s &= "Pf: " & BoolToYesNo(_ShowPf) & ", "

                If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NEC_USA Then s &= "Zs: " & BoolToYesNo(_ShowZs) & ", "
                If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.NEC_USA Then s &= "Zs(m)80%: " & BoolToYesNo(_ShowZs80) & ", "
                s &= "PSCC: " & BoolToYesNo(_ShowPFC) & ", "
                s &= "LEV: " & BoolToYesNo(_ShowLEV)
                If TreeNodeType = EnumTreeNodeType.FC Then
                    If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                        s &= ", DemandAmps: " & BoolToYesNo(_ShowDIb)
                    Else
                        s &= ", DutyIb: " & BoolToYesNo(_ShowDIb)
                    End If
                End If
                Return s
            Else
                Return "N/A"
            End If
        End Function

        ''' <summary>
        ''' Overridable hook for overload omission in the CC check; the base version reports OmitIn.
        ''' </summary>
        Public Overridable Function OmitOverloadForCC() As Boolean
            Return OmitIn
        End Function

        ''' <summary>
        ''' Power lost in the cable at Ib: Ib² × conductor count × |Z| × LengthFactor. Type 1 counts
        ''' two conductors and any other type counts three. R1 is first adjusted by 1/(1 + 0.004 ×
        ''' (NORMAL_TEMP_S1 − t)), so a working temperature equal to NORMAL_TEMP_S1 leaves R1
        ''' unchanged.
        ''' </summary>
        Public Function getEnergyLossIb() As Double
            Dim t As Double = getCableWorkingTemp()
            ' Zero resistance and reactance returns 0 at once, after the working temperature has
            ' already been computed.
            If R1 = 0 AndAlso X1 = 0 Then getEnergyLossIb = 0 : Exit Function
            If type = 1 Then
                Return Ib * Ib * 2 * Math.Sqrt((R1 / (1 + 0.004 * (NORMAL_TEMP_S1 - t))) ^ 2 + X1 ^ 2) * LengthFactor
            Else
                Return Ib * Ib * 3 * Math.Sqrt((R1 / (1 + 0.004 * (NORMAL_TEMP_S1 - t))) ^ 2 + X1 ^ 2) * LengthFactor
            End If
        End Function

        ''' <summary>
        ''' Same formula without temperature adjustment. Example: type 3, Ib 10, R1 0.3 and X1 0.4
        ''' give |Z| 0.5, so 100 × 3 × 0.5 = 150 before LengthFactor.
        ''' </summary>
        Public Function getEnergyLossFull() As Double
            If type = 1 Then
                Return Ib * Ib * 2 * Math.Sqrt(R1 * R1 + X1 * X1) * LengthFactor
            Else
                Return Ib * Ib * 3 * Math.Sqrt(R1 * R1 + X1 * X1) * LengthFactor
            End If
        End Function

        ''' <summary>
        ''' Uses it × ParallelCables as the total current. Example: it 10 over 2 parallel cables
        ''' gives 20² = 400 before the conductor count and impedance are applied.
        ''' </summary>
        Public Function getEnergyLossFullIt() As Double
            If type = 1 Then
                Return (it * ParallelCables * it * ParallelCables * 2 * Math.Sqrt(R1 * R1 + X1 * X1) * LengthFactor)
            Else
                Return (it * ParallelCables * it * ParallelCables * 3 * Math.Sqrt(R1 * R1 + X1 * X1) * LengthFactor)
            End If

        End Function
        Public Function rvt_getWiringArrangment() As String
            ' cable_element 0 is shown as Cu and any other value as Al. The description comes from
            ' the cables table row at index cable, followed by the reference method.
            Return _StandardForCable & " " & If(cable_element = 0, "Cu", "Al") & " " & cables(cable)("description_new_en") & " (" & getReferenceMethod(False) & ")"
        End Function

        Public Property PDIDProp As String
            Get
                Return PDID
            End Get
            Set(value As String)
                ' This pattern is shared by the PD properties: record undo, assign, then notify
                ' only when attached to a tagged tree. Because the operator is And and not
                ' AndAlso, _no_events() is evaluated even when TreeView is Nothing.
                If value <> PDID Then
                    _add_property_undo_action("PDIDProp", PDID)
                    PDID = value
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        ' While StopRaiseCPD is set, the CPD refresh is only flagged through
                        ' RaiseCPDRequired, so batched edits raise it later instead of on every
                        ' change.
                        If StopRaiseCPD = True Then
                            RaiseCPDRequired = True
                        Else
                            RaiseCPD()
                        End If
                    End If
                End If
            End Set
        End Property

        Public Property PDIDUseProp As Boolean
            Get
                Return PDIDUse
            End Get
            Set(value As Boolean)
                If value <> PDIDUse Then
                    _add_property_undo_action("PDIDUseProp", PDIDUse)
                    PDIDUse = value
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        If StopRaiseCPD = True Then
                            RaiseCPDRequired = True
                        Else
                            RaiseCPD()
                        End If
                    End If
                End If
            End Set
        End Property

        Public Property PDCustomUseProp As Boolean
            Get
                Return PDCustomUse
            End Get
            Set(value As Boolean)
                If value <> PDCustomUse Then
                    _add_property_undo_action("PDCustomUseProp", PDCustomUse)
                    PDCustomUse = value
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        If StopRaiseCPD = True Then
                            RaiseCPDRequired = True
                        Else
                            RaiseCPD()
                        End If
                    End If
                End If
            End Set
        End Property
        Public Property PDCustomProp As String
            Get
                Return PDCustom
            End Get
            Set(value As String)
                If value <> PDCustom Then
                    _add_property_undo_action("PDCustomProp", PDCustom)
                    PDCustom = value
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        If StopRaiseCPD = True Then
                            RaiseCPDRequired = True
                        Else
                            RaiseCPD()
                        End If
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Shows CumInS as a 1-based step. Setting 3 stores 2. Any value below 1 becomes -1, so
        ''' CumInS is stored as -2 and the getter returns -1.
        ''' </summary>
        Public Property InrushStartStep As Integer
            Get
                Return CumInS + 1
            End Get
            Set(value As Integer)
                If value < 1 Then value = -1
                If value - 1 <> CumInS Then
                    ' The undo entry records the old value in step terms (CumInS + 1), matching
                    ' what the setter expects on replay.
                    _add_property_undo_action("InrushStartStep", CumInS + 1)
                    CumInS = value - 1

                End If
            End Set
        End Property

        Public Property PDHideProp As Boolean
            Get
                Return PDHide
            End Get
            Set(value As Boolean)
                If value <> PDHide Then
                    _add_property_undo_action("PDHideProp", PDHide)
                    PDHide = value
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        If StopRaiseCPD = True Then
                            RaiseCPDRequired = True
                        Else
                            RaiseCPD()
                        End If
                    End If
                End If
            End Set
        End Property
        Public Property EFIDProp As String
            Get
                Return EFID
            End Get
            Set(value As String)
                If value <> EFID Then
                    _add_property_undo_action("EFIDProp", EFID)
                    EFID = value
                    ' The EF properties refresh RCD data immediately; unlike the PD properties,
                    ' they have no deferral flag.
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        RaiseRCD()
                    End If
                End If
            End Set
        End Property

        Public Property EFIDUseProp As Boolean
            Get
                Return EFIDUse
            End Get
            Set(value As Boolean)
                If value <> EFIDUse Then
                    _add_property_undo_action("EFIDUseProp", EFIDUse)
                    EFIDUse = value
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        RaiseRCD()
                    End If
                End If
            End Set
        End Property

        Public Property EFCustomUseProp As Boolean
            Get
                Return EFCustomUse
            End Get
            Set(value As Boolean)
                If value <> EFCustomUse Then
                    _add_property_undo_action("EFCustomUseProp", EFCustomUse)
                    EFCustomUse = value
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        RaiseRCD()
                    End If
                End If
            End Set
        End Property
        Public Property EFCustomProp As String
            Get
                Return EFCustom
            End Get
            Set(value As String)
                If value <> EFCustom Then
                    _add_property_undo_action("EFCustomProp", EFCustom)
                    EFCustom = value
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                        RaiseRCD()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Pushes device IDs to the final-circuit editor and then notifies the main form with the
        ''' pending device symbol. The symbol is cleared afterwards, so each stored symbol is passed
        ''' on once.
        ''' </summary>
        Public Overridable Sub SetDeviceIDsToEditor()
            If _ActiveMain() IsNot Nothing Then _ActiveMain().FinalCircuitEditor1.SetDeviceIDs()
            If _ActiveMain() IsNot Nothing Then _ActiveMain().AfterDeviceIDChanges(_tmp_device_symbol_for_propery)
            _tmp_device_symbol_for_propery = Nothing
        End Sub

        ''' <summary>
        ''' A board counts as a connection point when its kind code is 100 or above, or when it is a
        ''' busbar trunking section whose useDForPreDefineLoad is not 1.
        ''' </summary>
        Function IsPFCConnectionDB(p As db) As Boolean
            Return CInt(p.kind) >= 100 OrElse (p.useDForPreDefineLoad <> 1 AndAlso p.BusBarTrunkingSection = True)
        End Function

        ''' <summary>
        ''' Climbs from the schedule parent past connection boards to the first board that is not
        ''' one. The climb stops early at a board whose parent is missing or is not a DB, and that
        ''' board is returned.
        ''' </summary>
        Function getPFCPanel() As db
            Dim pf As db = ParentForSchedules()
            Do While IsPFCConnectionDB(pf)

                If pf.ParentForSchedules Is Nothing OrElse pf.ParentForSchedules.TreeNodeType <> EnumTreeNodeType.DB Then Exit Do
                pf = pf.ParentForSchedules()
            Loop
            Return pf
        End Function

        Public Overridable Property HideConductor As Boolean
            Get
                Return _HideConductor
            End Get
            Set(value As Boolean)
                If value <> _HideConductor Then
                    _add_undo_item(New ProperyUndoAction(Me, "HideConductor", _HideConductor))
                    _HideConductor = value
                    ' The receiver block is updated on every change, even when events are
                    ' suppressed; only the conductor event is limited to attached nodes whose kind
                    ' is not "1000".
                    UpdateReceiverBlockByNode(False)
                    If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() AndAlso _kind <> "1000" Then
                        RaiseHideConductor()
                    End If
                End If
            End Set
        End Property

        Public Property HideCalcs As Boolean
            Get
                Return _HideCalcs
            End Get
            Set(value As Boolean)
                If value <> _HideCalcs Then
                    _add_property_undo_action("HideCalcs", _HideCalcs)
                    _HideCalcs = value
                    ' ApplyCalcsFlag is true only while GeneralDescription(True) runs, and then
                    ' only when calculations are applied. It is reset at once afterwards.
                    If CalcsApplied Then
                        ApplyCalcsFlag = True
                        If Tag IsNot Nothing AndAlso TreeView IsNot Nothing AndAlso Not _no_events() Then Tag.GeneralDescription(True)
                        ApplyCalcsFlag = False
                    End If
                End If
            End Set
        End Property

        <Browsable(True), System.ComponentModel.TypeConverter(GetType(YesNoConverter)), Category("[General]"), DefaultValue(""), System.ComponentModel.Description("Set if the calculation will be hidden for this circuit when the calculations are shown"), DisplayName("Hide Calcs")>
        Public Property HideCalcsProp As Boolean
            Get
                Return _HideCalcs
            End Get
            Set(value As Boolean)
                ' The whole change sits in one undo group, and the token u pairs the begin call
                ' with the end call. With no active main form, only the empty group is opened and
                ' closed and the value stays unchanged.
                Dim r_calcs As Boolean = False
                Dim tr As TreeView = TreeView
                Dim u As Integer
                If tr IsNot Nothing Then tr._RaiseNeedsBeginUndo("Hide Cals", False, u)
                If _ActiveMain() IsNot Nothing Then
                    ' r_calcs is decided before HideCalcs is assigned. When it is set, the node
                    ' text is refreshed and is_save is called on the main form; the schematic is
                    ' redrawn in either case.
                    If _HC <> value Then  'check if the calculations is the same, and if yes, don't do any recalculations for this circuit/db
                        r_calcs = True
                    End If
                    HideCalcs = value
                    _ActiveMain().RedrawSchematic()
                    If r_calcs = True Then
                        _set_node_text(Me, False)
                        _ActiveMain().is_save()
                    End If
                End If
                If tr IsNot Nothing Then tr._RaiseNeedsEndUndo(u)
            End Set
        End Property

        ''' <summary>
        ''' Returns {limited, non-limited} starting fault currents for the first scenario whose key
        ''' matches. A missing list, a Nothing key or no match gives the element's default starting
        ''' points in the same order.
        ''' </summary>
        Function getMaxIscScenario(key As String) As Double()
            If IscScenarios IsNot Nothing AndAlso key IsNot Nothing Then
                For Each s In IscScenarios
                    If s.ScenarioKey = key Then
                        Return {s.IscStartLim, s.IscStart}
                    End If
                Next
            End If
            Return {LimitedIscMaxStartingPoint, NonLimitedIscMaxStartingPoint}
        End Function

        ''' <summary>
        ''' Appends the names of active scenarios found in the dictionary, one per line and in
        ''' IscScenarios order. s is ByRef and only extended, so text already in s is kept.
        ''' </summary>
        Sub getIscScenarioStringForReport(scenarios As Dictionary(Of String, ShortCircuitScenario), ByRef s As String)
            If scenarios Is Nothing OrElse IscScenarios Is Nothing Then Exit Sub
            For Each sce In IscScenarios
                If scenarios.ContainsKey(sce.ScenarioKey) AndAlso scenarios(sce.ScenarioKey).Active Then
                    If s = "" Then
                        s = scenarios(sce.ScenarioKey).Name
                    Else
                        s &= vbNewLine & scenarios(sce.ScenarioKey).Name
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' For each active scenario, appends the end fault current in kA and, if larger than the
        ''' limited value, both values. Example: IscEnd 12000 and IscEndLim 8000 give "12
        ''' (Limited:8)". MaxIscForSchenarios is replaced by a new {limited, non-limited} array of
        ''' running maxima, which the caller receives through ByRef.
        ''' </summary>
        Sub getIscScenarioIscEndForReport(scenarios As Dictionary(Of String, ShortCircuitScenario), ByRef s As String, ByRef MaxIscForSchenarios As Double(), ByRef worstScenarion As String)
            If scenarios Is Nothing OrElse IscScenarios Is Nothing Then Exit Sub
            For Each sce In IscScenarios
                If scenarios.ContainsKey(sce.ScenarioKey) AndAlso scenarios(sce.ScenarioKey).Active Then
                    Dim Isc_1 = myRound(sce.IscEndLim / 1000, 2)
                    Dim Isc_ = myRound(sce.IscEnd / 1000, 2)
                    Dim resultEnd As String = ""

                    ' The worst scenario is checked against the maximum from before this scenario
                    ' is added, with >=, so on a tie the later scenario wins.
                    If sce.IscEnd >= MaxIscForSchenarios(1) Then
                        worstScenarion = scenarios(sce.ScenarioKey).Name
                    End If
                    ' The comparison uses the rounded kA values but the maxima keep raw amperes.
                    ' When the rounded values are equal or the limited one is higher, IscEnd is
                    ' used for both maxima.
                    If Isc_ > Isc_1 Then
                        resultEnd = Isc_ & " (Limited:" & Isc_1 & ")"
                        MaxIscForSchenarios = {
                           Math.Max(MaxIscForSchenarios(0), sce.IscEndLim),
                           Math.Max(MaxIscForSchenarios(1), sce.IscEnd)}


                    Else
                        resultEnd = Isc_
                        MaxIscForSchenarios = {
                           Math.Max(MaxIscForSchenarios(0), sce.IscEnd),
                           Math.Max(MaxIscForSchenarios(1), sce.IscEnd)}

                    End If
                    If s = "" Then
                        s = resultEnd
                    Else
                        s &= vbNewLine & resultEnd
                    End If
                End If
            Next
        End Sub

        Function getK2S2Result10e6()
            ' Returns k²S²/10⁶ using the total cross-section s1 × ParallelCables. Example: k 115,
            ' s1 10 and 2 cables give 13225 × 400 / 10⁶ = 5.29.
            Return myRound(k_PhaseFault * k_PhaseFault * s1 * ParallelCables * s1 * ParallelCables / 1000000, 2)
        End Function

        ''' <summary>
        ''' Two PV elements count as the same only when protection use, device ID, the listed string
        ''' electrical data, wattage, count and Kcorr all match. The first mismatch returns False.
        ''' pv_1 must not be Nothing, and both PVString objects are read from the third check
        ''' onwards.
        ''' </summary>
        Public Function CheckSamePV(pv_1 As element) As Boolean
            If useCPD <> pv_1.useCPD Then
                Return False
            ElseIf PDSCID <> pv_1.PDSCID Then
                Return False
            ElseIf PVString.Isc_stc <> pv_1.PVString.Isc_stc Then
                Return False
            ElseIf PVString.IMOD_MAX_OCPR <> pv_1.PVString.IMOD_MAX_OCPR Then
                Return False
            ElseIf PVString.Imp <> pv_1.PVString.Imp Then
                Return False
            ElseIf PVString.Uoc_stc <> pv_1.PVString.Uoc_stc Then
                Return False
            ElseIf PVString.Ump_stc <> pv_1.PVString.Ump_stc Then
                Return False
            ElseIf PVString.Uoc_MAX <> pv_1.PVString.Uoc_MAX Then
                Return False
            ElseIf watt <> pv_1.watt Then
                Return False
            ElseIf num <> pv_1.num Then
                Return False
            ElseIf PVString.Kcorr <> pv_1.PVString.Kcorr Then
                Return False
            Else
                Return True
            End If
        End Function

    End Class
End Namespace
