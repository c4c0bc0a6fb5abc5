' Partial class for a distribution board node. It builds report and bill-of-quantities text, and
' it adds the impedance of an auto-calculated AC transformer to the impedance values that its
' overrides return. It also works out generation and battery export currents for protection
' checks, and finds the upstream protective device. Its main job is to collect final circuits and
' sub-boards into AS/NZS maximum demand items. getASNZSMaximumDemand calls getASNZSDemandItems,
' which recurses through CollectASNZSDemandItems, and the result is cached in ASNZSDemand. The
' nested PredefinedWays and WayRule classes hold default way settings that are copied between
' boards.
Partial Public Class db
    Inherits element
    Implements System.Runtime.Serialization.ISerializable

    Public BoardRating As String

    ''' <summary>
    ''' Any non-zero value makes CollectASNZSDemandItems treat this board as one lump load taken
    ''' from its _P_load_l1.._l3 phasors, instead of recursing into its circuits.
    ''' </summary>
    Public useDForPreDefineLoad As Integer

    Public _isolating_switch_ampare As Double

    Public IncomersTimeAmperesCurve As TimeAmparesCurve
    Public IncomersTimeAmperesCurveEarth As TimeAmparesCurve
    Public StreetPublic As Boolean
    Public _TransformerIsolated As Boolean
    Public _TransformerDC As Boolean
    Public _TransformerKVA As Double
    ''' <summary>
    ''' Transformer impedance in percent. The getters divide it by 100 before scaling by volts
    ''' squared over VA.
    ''' </summary>
    Public _TransformerZ_per As Double
    Public _TxAutoCalc As Boolean
    Public RectifierType As Integer

    ''' <summary>
    ''' Holds the last result of getASNZSMaximumDemand for the AS_C1C2 method. It is reset to
    ''' Nothing at the start of every call, so it is stale for the other methods.
    ''' </summary>
    <NonSerialized()>
    Public ASNZSDemand As ASNZS_MaxDemand.ASNZSDemandResult

    ''' <summary>
    ''' Builds the description from a "[&lt;type&gt;Ph] " prefix and a phrase chosen by kind: "0" is
    ''' DIN rail, "1" to "4" is solid busbar, and "100" to "104" are switchboard variants. A defined
    ''' kind with a non-empty description replaces the whole text. DescForCounts is only written
    ''' when the caller passes a non-Nothing string. It receives result, which is only filled in the
    ''' defined-kind branch and otherwise becomes Nothing.
    ''' </summary>
    Public Function getDescriptionForBoQ(Optional ByRef DescForCounts As String = Nothing) As String
        Dim trID As Boolean
        Dim res = "[" & type & "Ph] "

        Dim result As String = Nothing

        If Me.DefineKind AndAlso kind_description.Length > 0 Then
            res = kind_description
            result = res

            If CostingCode.Length > 0 Then result &= " - " & CostingCode
            If trID AndAlso _EqTag IsNot Nothing Then
                result += " - " & _EqTag
            End If

        ElseIf Not isSwitchboard Then
            If kind = "0" Then
                res &= "Distribution Board - DIN Rail (" & ways_value & " circuits)"
            ElseIf IsNumeric(kind) AndAlso kind >= 1 AndAlso kind <= 4 Then
                res &= "Distribution Board - Solid Busbar (" & ways_value & " circuits)"
            End If
        Else
            If kind = "100" Then
                If StreetLight Then
                    If StreetPublic Then
                        res &= "Lighting Column (Public)"
                    Else
                        res &= "Lighting Column"
                    End If
                ElseIf UnknownNet Then
                    res &= "Unknown Network"
                Else
                    res &= "Junction Box"
                End If
            ElseIf kind = "101" Then
                res &= "Transfer Switch " & Me.TransferSwitchLoad & "A"
            ElseIf kind = "102" Then
                If _TransformerDC Then
                    If Me.RectifierType = 1 Then
                        res &= "Inverter"
                    ElseIf Me.RectifierType = 2 Then
                        res &= "DC/DC Converter"
                    Else
                        res &= "Rectifier"
                    End If
                Else
                    If _TransformerIsolated Then
                        res &= "Isolation Transformer"
                    Else
                        res &= "Transformer"
                    End If
                End If
            ElseIf kind = "103" Then
                Dim str As String = "Motor starter"
                ' Looks up the motor only when the starter has child nodes, so an empty starter is
                ' described as plain "Motor starter".
                If Nodes.Count > 0 Then
                    Dim t As element = getMotor()
                    If t IsNot Nothing Then
                        str &= " - " & t.MotorType
                    End If
                End If
                res &= str
            ElseIf kind = "104" Then
                res &= "UPS " & UPS_KVA & "kVA"
            Else
                res &= "Switchboard"
            End If
        End If

        If DescForCounts IsNot Nothing Then
            DescForCounts = result
        End If

        Return res
    End Function

    ''' <summary>
    ''' Equipment kinds are checked in a fixed order: UPS, transformer, transfer switch, motor
    ''' starter, then board rating. A board that is none of these and has no rating gives an empty
    ''' string.
    ''' </summary>
    Public Function getSizeOfEquipmentforReport() As String
        If Me.IsUPS Then
            Return Me.UPS_KVA & " kVA"
        ElseIf Me.IsTransformer Then
            Return Me._TransformerKVA & " kVA"
        ElseIf Me.IsTransferSwitch Then
            Return Me.TransferSwitchLoad & " A"
        ElseIf Me.IsMotorStarter Then
            Return Me.MotorStarterOverload & " A"
        ElseIf BoardRating IsNot Nothing AndAlso BoardRating.Length > 0 Then
            Return BoardRating & " A"
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Takes the largest string count among direct children: a sub-board's NoOfPVStrings or a final
    ''' circuit's num. A board with no such children gives 0.
    ''' </summary>
    Public Function getMaxNoOfStringsPerMPPT() As Integer
        Dim mf As Integer = 0
        For Each n As element In Nodes
            If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim db As db = n
                mf = Math.Max(mf, db.NoOfPVStrings)
            ElseIf n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                mf = Math.Max(mf, n.num)
            End If
        Next
        Return mf
    End Function

    ''' <summary>
    ''' Starts with the worst phase of renewable current plus battery export current at this board.
    ''' For example, phase currents of 10, 12 and 8 A with no export give 12. With
    ''' CheckReveseCurrents it also walks up through ancestor boards, keeping the largest VA per
    ''' phase. The walk stops after the first board that has a CPD or an incomer short-circuit
    ''' device. That VA is turned back into amps with this board's phase voltage, and the larger of
    ''' the two figures is returned.
    ''' </summary>
    Public Function GetIgs(CheckReveseCurrents As Boolean)
        With Me
            Dim IgsL1L2L3 = Math.Round(Math.Max(.getRENEW_L1_A + Me.BESSExportCurrents_L1, Math.Max(.getRENEW_L2_A + Me.BESSExportCurrents_L2, .getRENEW_L3_A + Me.BESSExportCurrents_L3)), 2)
            Dim IgsVA = 0.0

            If CheckReveseCurrents Then
                Dim node = .Parent
                Dim PL1 As Double = 0
                Dim PL2 As Double = 0
                Dim PL3 As Double = 0
                While node IsNot Nothing
                    If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                        Dim n As db = node
                        ' Export current is turned into VA with the ancestor's own phase voltage,
                        ' so boards at different voltages are compared by power.
                        PL1 = Math.Max(n.getRENEW_L1_VA + (n.BESSExportCurrents_L1 * n.VoltsPhase), PL1)
                        PL2 = Math.Max(n.getRENEW_L2_VA + (n.BESSExportCurrents_L2 * n.VoltsPhase), PL2)
                        PL3 = Math.Max(n.getRENEW_L3_VA + (n.BESSExportCurrents_L3 * n.VoltsPhase), PL3)

                        If n.useCPD OrElse n.useIncomerSC Then
                            Exit While
                        End If
                    End If
                    node = node.Parent
                End While

                IgsVA = Math.Round(Math.Max(PL1 / .VoltsPhase, Math.Max(PL2 / .VoltsPhase, PL3 / .VoltsPhase)), 2)
            End If

            ' A DC board with an inverter load reports zero from both the local and upstream
            ' figures.
            If .DC AndAlso .InverterLoad Then
                IgsL1L2L3 = 0.0
                IgsVA = 0.0
            End If

            Return Math.Max(IgsL1L2L3, IgsVA)
        End With
    End Function

    ''' <summary>
    ''' When the direct parent is an AC transformer with details entered and auto-calculation on,
    ''' its resistance is added: r = Z%/100 * V^2 / (1000*kVA) * cosf. For example, 5 %, 400 V, 500
    ''' kVA gives z = 0.016 ohm, and with cosf 0.3 that makes r = 0.0048 ohm. The base is always
    ''' called with get_eff_R1().
    ''' </summary>
    Public Overrides Function getR1MAX(Optional eff_r As Double = -1) As Double
        If ActualParent IsNot Nothing AndAlso ActualParent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(ActualParent, db).IsTransformerAC AndAlso CType(ActualParent, db)._TransformerDetails AndAlso CType(ActualParent, db)._TxAutoCalc Then
            Dim tx As db = CType(ActualParent, db)
            ' A three-phase transformer uses its three-phase voltage; other types use the phase
            ' voltage.
            Dim volts As Double = If(tx.type = 3, tx.getTransformer3PhVoltage(), tx.TransformerVoltsPhase)
            Dim r As Double = tx._TransformerZ_per / 100 * volts * volts / (1000 * tx._TransformerKVA) * tx.TransformerCosf
            Return MyBase.getR1MAX(get_eff_R1()) + r
        Else
            Return MyBase.getR1MAX(get_eff_R1())
        End If
    End Function

    ''' <summary>
    ''' Adds the transformer reactance x = sqrt(z^2 - r^2). Using the 0.016 ohm, cosf 0.3 example
    ''' this is about 0.0153 ohm. The same parent conditions apply as in getR1MAX.
    ''' </summary>
    Public Overrides Function getX1MAX() As Double
        If ActualParent IsNot Nothing AndAlso ActualParent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(ActualParent, db).IsTransformerAC AndAlso CType(ActualParent, db)._TransformerDetails AndAlso CType(ActualParent, db)._TxAutoCalc Then
            Dim tx As db = CType(ActualParent, db)
            Dim volts As Double = If(tx.type = 3, tx.getTransformer3PhVoltage(), tx.TransformerVoltsPhase)
            Dim z As Double = tx._TransformerZ_per / 100 * volts * volts / (1000 * tx._TransformerKVA)
            Dim r As Double = z * tx.TransformerCosf
            Dim x As Double = Math.Sqrt(z * z - r * r)
            Return MyBase.getX1MAX() + x
        Else
            Return MyBase.getX1MAX()
        End If
    End Function

    ''' <summary>
    ''' Same transformer resistance term as getR1MAX, added to the minimum-condition base value.
    ''' </summary>
    Public Overrides Function getR1MIN(Optional eff_r As Double = -1) As Double
        If ActualParent IsNot Nothing AndAlso ActualParent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(ActualParent, db).IsTransformerAC AndAlso CType(ActualParent, db)._TransformerDetails AndAlso CType(ActualParent, db)._TxAutoCalc Then
            Dim tx As db = CType(ActualParent, db)
            Dim volts As Double = If(tx.type = 3, tx.getTransformer3PhVoltage(), tx.TransformerVoltsPhase)
            Dim r As Double = tx._TransformerZ_per / 100 * volts * volts / (1000 * tx._TransformerKVA) * tx.TransformerCosf
            Return MyBase.getR1MIN(get_eff_R1()) + r
        Else
            Return MyBase.getR1MIN(get_eff_R1())
        End If
    End Function

    ''' <summary>
    ''' Same transformer reactance term as getX1MAX, added to the minimum-condition base value.
    ''' </summary>
    Public Overrides Function getX1MIN() As Double
        If ActualParent IsNot Nothing AndAlso ActualParent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(ActualParent, db).IsTransformerAC AndAlso CType(ActualParent, db)._TransformerDetails AndAlso CType(ActualParent, db)._TxAutoCalc Then
            Dim tx As db = CType(ActualParent, db)
            Dim volts As Double = If(tx.type = 3, tx.getTransformer3PhVoltage(), tx.TransformerVoltsPhase)
            Dim z As Double = tx._TransformerZ_per / 100 * volts * volts / (1000 * tx._TransformerKVA)
            Dim r As Double = z * tx.TransformerCosf
            Dim x As Double = Math.Sqrt(z * z - r * r)
            Return MyBase.getX1MIN() + x
        Else
            Return MyBase.getX1MIN()
        End If
    End Function

    ''' <summary>
    ''' Adds the transformer resistance to the combined R1+R2 value, using the same conditions and
    ''' formula as getR1MAX.
    ''' </summary>
    Public Overrides Function getR1R2(Optional eff_r As Double = -1) As Double
        If ActualParent IsNot Nothing AndAlso ActualParent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(ActualParent, db).IsTransformerAC AndAlso CType(ActualParent, db)._TransformerDetails AndAlso CType(ActualParent, db)._TxAutoCalc Then
            Dim tx As db = CType(ActualParent, db)
            Dim volts As Double = If(tx.type = 3, tx.getTransformer3PhVoltage(), tx.TransformerVoltsPhase)
            Dim r As Double = tx._TransformerZ_per / 100 * volts * volts / (1000 * tx._TransformerKVA) * tx.TransformerCosf
            Return MyBase.getR1R2(get_eff_R1()) + r
        Else
            Return MyBase.getR1R2(get_eff_R1())
        End If
    End Function

    ''' <summary>
    ''' Adds the transformer reactance to the combined X1+X2 value, using the same formula as
    ''' getX1MAX.
    ''' </summary>
    Public Overrides Function getX1X2() As Double
        If ActualParent IsNot Nothing AndAlso ActualParent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(ActualParent, db).IsTransformerAC AndAlso CType(ActualParent, db)._TransformerDetails AndAlso CType(ActualParent, db)._TxAutoCalc Then
            Dim tx As db = CType(ActualParent, db)
            Dim volts As Double = If(tx.type = 3, tx.getTransformer3PhVoltage(), tx.TransformerVoltsPhase)
            Dim z As Double = tx._TransformerZ_per / 100 * volts * volts / (1000 * tx._TransformerKVA)
            Dim r As Double = z * tx.TransformerCosf
            Dim x As Double = Math.Sqrt(z * z - r * r)
            Return MyBase.getX1X2() + x
        Else
            Return MyBase.getX1X2()
        End If
    End Function

    ''' <summary>
    ''' Walks the tree depth first with this board ahead of its descendants and collects every board
    ''' marked as a busbar trunking section. Child boards are searched even when this board is not a
    ''' section.
    ''' </summary>
    Public Function getAllBTSSections() As List(Of db)
        Dim res As New List(Of db)
        If BusBarTrunkingSection Then
            res.Add(Me)
        End If
        For Each n As Tree.TreeNode In Nodes
            If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim d As db = n
                res.AddRange(d.getAllBTSSections())
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Three-phase elements use all three phases. Phase-to-phase elements use their two flagged
    ''' phases. Single-phase elements are mapped by drawing colour: Sienna is L1, Black is L2 and
    ''' Gray is L3. Any other colour gives all False.
    ''' </summary>
    Public Shared Function getElementPhases(el As element) As Boolean()
        If el.type = 3 Then
            Return New Boolean() {True, True, True}
        ElseIf el.IsPhPh() Then
            Return New Boolean() {el.PhPhHasL1(), el.PhPhHasL2(), el.PhPhHasL3()}
        Else
            Return New Boolean() {el.Color = System.Drawing.Color.Sienna, el.Color = System.Drawing.Color.Black, el.Color = System.Drawing.Color.Gray}
        End If
    End Function

    Public Function getASNZSDemandItems() As List(Of ASNZS_MaxDemand.ASNZSDemandItem)
        Dim items As New List(Of ASNZS_MaxDemand.ASNZSDemandItem)
        ' Items collected beneath a multiple-domestic board can be marked communal or given a unit
        ' key; otherwise every item has no unit.
        Dim inBlock As Boolean = Me.PremisesSettings IsNot Nothing AndAlso Me.PremisesSettings.PremisesType = ElectricalOMCommon.PremisesSettings.EnumPremisesType.MultipleDomestic
        CollectASNZSDemandItems(Me, items, Nothing, inBlock)
        Return items
    End Function

    ''' <summary>
    ''' Recursive collector. Final circuits become demand items. Boards with a predefined load
    ''' become a single "Other" item. Other active boards are descended into, passing down a unit
    ''' key so that each single-domestic unit's loads stay grouped.
    ''' </summary>
    Private Shared Sub CollectASNZSDemandItems(board As db, items As List(Of ASNZS_MaxDemand.ASNZSDemandItem), unit As String, inBlock As Boolean)
        Dim loadTypes = GlobalData.getASNZSLoadTypes()
        For Each c As Tree.TreeNode In board.Nodes
            If c.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                Dim el As element = c
                ' Inactive, standby, spare, power-factor-correction, renewable-source and untyped
                ' circuits add nothing to demand.
                If el.IsActive AndAlso Not el.IsStandBy AndAlso el.TypeElement IsNot Nothing AndAlso Not el.TypeElement.IsSpare AndAlso Not el.TypeElement.IsPFC AndAlso el.TypeElement.DiversityCategory <> Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.RenewableSource Then
                    Dim socketRating As Double
                    Dim loadKind As Integer = el.getASNZSLoad(socketRating)
                    Dim amps As Double
                    If el.type = 3 Then
                        amps = el.getAmps(3, el.VoltsThreePhase)
                    ElseIf el.IsPhPh() Then
                        ' A phase-to-phase current comes from watts / (pf * line voltage *
                        ' efficiency). Both pf and efficiency are floored at 0.01 to avoid
                        ' division by zero.
                        amps = el.getWatts() / (Math.Max(el.pf, 0.01) * el.VoltsThreePhase * Math.Max(el.MotorEfficiency, 0.01))
                    Else
                        amps = el.getAmps(1, el.VoltsPhase)
                    End If
                    Dim phases As Boolean() = getElementPhases(el)
                    ' Spreads one current onto the phases that the element uses and puts zero on
                    ' the rest.
                    Dim toPhaseAmps = Function(current As Double) New Double() {If(phases(0), current, 0.0), If(phases(1), current, 0.0), If(phases(2), current, 0.0)}
                    Dim watts As Double = el.getWatts()
                    Dim extraWatts As Double = el.getASNZSExtraWatts()
                    ' The extra points are split off the circuit's own load. For example, 1000 W
                    ' with 400 W of extras gives share 0.6. An extra point of 2 x 100 W on a 5 A
                    ' circuit gets 5 * 2 * 100 / 1000 = 1 A.
                    Dim share As Double = 1
                    If extraWatts > 0 AndAlso watts > 0 Then
                        share = Math.Max(0, watts - extraWatts) / watts
                        Dim phase As Integer = If(el.TypeElement.Phase = 1, 1, 3)
                        For Each pt In el.ASNZSExtraPoints
                            Dim lt = loadTypes.GetLoadType(pt.ID, phase)
                            If lt IsNot Nothing AndAlso lt.Kind >= 0 AndAlso pt.Points > 0 AndAlso pt.Watts > 0 Then
                                items.Add(New ASNZS_MaxDemand.ASNZSDemandItem With {
                                    .Kind = CType(lt.Kind, ASNZS_MaxDemand.EnumASNZSLoadKind),
                                    .Description = el.Text & " - " & lt.Description,
                                    .Points = Math.Max(CInt(pt.Points), 1),
                                    .SocketRating = lt.SocketRating,
                                    .HeatedOrCooledArea = el.ASNZSHeatedOrCooledArea,
                                    .Unit = unit,
                                    .Communal = inBlock AndAlso unit Is Nothing,
                                    .PhaseAmps = toPhaseAmps(amps * pt.Points * pt.Watts / watts)})
                            End If
                        Next
                    End If
                    ' The circuit's own item is dropped when its kind is negative or when the
                    ' extras take all of its watts.
                    If loadKind >= 0 AndAlso share > 0 Then
                        items.Add(New ASNZS_MaxDemand.ASNZSDemandItem With {
                            .Kind = CType(loadKind, ASNZS_MaxDemand.EnumASNZSLoadKind),
                            .Description = el.Text,
                            .Points = Math.Max(el.num, 1),
                            .SocketRating = socketRating,
                            .HeatedOrCooledArea = el.ASNZSHeatedOrCooledArea,
                            .Unit = unit,
                            .Communal = inBlock AndAlso unit Is Nothing,
                            .PhaseAmps = toPhaseAmps(amps * share)})
                    End If
                End If
            ElseIf c.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim child As db = c
                If child.IsActive Then
                    Dim childUnit As String
                    If child.useDForPreDefineLoad <> 0 Then
                        ' Only the magnitude of each phase load is used, so the predefined load
                        ' becomes plain amps per phase.
                        Dim loadAmps As Double() = {Magnitude(child._P_load_l1), Magnitude(child._P_load_l2), Magnitude(child._P_load_l3)}
                        items.Add(New ASNZS_MaxDemand.ASNZSDemandItem With {
                            .Kind = ASNZS_MaxDemand.EnumASNZSLoadKind.Other,
                            .Description = child.Text,
                            .PhaseAmps = loadAmps,
                            .Unit = unit,
                            .Communal = inBlock AndAlso unit Is Nothing})
                    Else
                        childUnit = unit
                        If inBlock AndAlso unit Is Nothing AndAlso child.PremisesSettings IsNot Nothing AndAlso child.PremisesSettings.PremisesType = ElectricalOMCommon.PremisesSettings.EnumPremisesType.SingleDomestic Then
                            ' The key comes from the object's identity hash, which is distinct for
                            ' each live board during one collection. Nested boards inherit it, so
                            ' their items count toward the same unit.
                            childUnit = "U" & System.Runtime.CompilerServices.RuntimeHelpers.GetHashCode(child)
                        End If
                        CollectASNZSDemandItems(child, items, childUnit, inBlock)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Treats the first two entries as the components of a phasor, so {3, 4} gives 5. A missing or
    ''' short array gives 0.
    ''' </summary>
    Private Shared Function Magnitude(v As Single()) As Double
        If v Is Nothing OrElse v.Length < 2 Then
            Return 0
        End If
        Return Math.Sqrt(v(0) * v(0) + v(1) * v(1))
    End Function

    ''' <summary>
    ''' Returns demand amps per phase, or Nothing when AS/NZS demand is off or the method is
    ''' unknown. connected is set to the summed connected amps only for AS_C1C2. It is Nothing for
    ''' AS_C3 and AS_C4, and it stays all zeros when the method is disabled or unknown.
    ''' </summary>
    Public Function getASNZSMaximumDemand(ByRef connected As Double()) As Double()
        connected = New Double(2) {}
        ASNZSDemand = Nothing
        If Me.PremisesSettings Is Nothing OrElse Not Me.PremisesSettings.UsesASNZSDemand() Then
            Return Nothing
        End If

        Dim method As String = Me.PremisesSettings.ASNZSDemandMethod()
        Dim energyVA As Double = Me.PremisesSettings.ASNZSEnergyDemandVA()
        ' The energy-based method needs a positive energy figure; without one the load-item method
        ' is used instead.
        If method = "AS_C3" AndAlso energyVA <= 0 Then
            method = "AS_C1C2"
        End If

        Select Case method
            Case "AS_C3"
                Dim phases As Boolean() = getElementPhases(Me)
                Dim phaseCount As Integer = phases.Count(Function(p) p)
                Dim amps As Double = ASNZS_MaxDemand.getASNZSEnergyDemandCurrent(energyVA, phaseCount, VoltsPhase)
                connected = Nothing
                Return New Double() {If(phases(0), amps, 0.0), If(phases(1), amps, 0.0), If(phases(2), amps, 0.0)}

            ' Adds the rated current of each active child that has a CPD onto the phases it uses.
            ' The total is then scaled by a diversity factor looked up from the number of such
            ' feeds.
            Case "AS_C4"
                Dim sums(2) As Double
                Dim feeds As Integer = 0
                For Each n As Tree.TreeNode In Nodes
                    If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC OrElse n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                        Dim el As element = n
                        If el.IsActive AndAlso el.useCPD AndAlso el.Inn > 0 Then
                            feeds += 1
                            Dim ph As Boolean() = getElementPhases(el)
                            For i = 0 To 2
                                If ph(i) Then
                                    sums(i) += el.Inn
                                End If
                            Next
                        End If
                    End If
                Next
                Dim diversity As Double = ASNZS_MaxDemand.getASNZSSwitchboardDiversity(feeds)
                connected = Nothing
                Return New Double() {diversity * sums(0), diversity * sums(1), diversity * sums(2)}

            Case "AS_C1C2"
                Dim items As List(Of ASNZS_MaxDemand.ASNZSDemandItem) = getASNZSDemandItems()
                For Each item In items
                    For i = 0 To 2
                        connected(i) += item.PhaseAmps(i)
                    Next
                Next
                ASNZSDemand = ASNZS_MaxDemand.getASNZSMaximumDemand(items, Me.PremisesSettings.ASNZSDemandTable(), VoltsPhase)
                Return ASNZSDemand.PhaseAmps

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' factor = (demand + unlisted) / connected for each phase, where unlisted is the board current
    ''' not covered by the items. For example, demand 20, items 30 and board 40 give (20 + 10) / 40
    ''' = 0.75. Phases with zero board current keep a factor of 1.
    ''' </summary>
    Public Shared Function getASNZSDemandFactors(demand As Double(), itemsConnected As Double(), boardConnected As Double()) As Double()
        Dim factors As Double() = {1.0, 1.0, 1.0}
        For i = 0 To 2
            If boardConnected(i) > 0 Then
                Dim unlisted As Double = If(itemsConnected Is Nothing, 0.0, Math.Max(0.0, boardConnected(i) - itemsConnected(i)))
                factors(i) = (demand(i) + unlisted) / boardConnected(i)
            End If
        Next
        Return factors
    End Function

    ''' <summary>
    ''' The board's own CPD is used first; otherwise the search moves to the boards above. setting
    ''' receives the device's Ir.
    ''' </summary>
    Public Function getIncomerUpstreamDevice(ByRef setting As Double) As DeviceIn
        If useCPD Then
            setting = DeviceInSC.getIr(DeviceSettings, False, False)
            Return DeviceInSC
        Else
            Return getIncomerUpstreamDeviceAbove(setting)
        End If
    End Function

    ''' <summary>
    ''' Climbs through parent boards of the same AC/DC kind and stops at a transformer. At each
    ''' board the incomer short-circuit device is checked before the CPD. Returns Nothing if neither
    ''' is found, in which case setting is left unchanged.
    ''' </summary>
    Public Function getIncomerUpstreamDeviceAbove(ByRef setting As Double) As DeviceIn
        Dim board As db = TryCast(Parent, db)
        While board IsNot Nothing AndAlso (board.DC = DC AndAlso Not board.IsTransformer)
            If board.useIncomerSC Then
                setting = board.DeviceInIncomerSC.getIr(board.DeviceSettingsIncomer, False, False)
                Return board.DeviceInIncomerSC
            End If
            If board.useCPD Then
                setting = board.DeviceInSC.getIr(board.DeviceSettings, False, False)
                Return board.DeviceInSC
            End If
            board = TryCast(board.Parent, db)
        End While
        Return Nothing
    End Function

    Public Overrides Sub setDefault()
        MyBase.setDefault()
        vold_drop_percentage = 2
        ' Assumes the base setDefault leaves PremisesSettings non-null.
        Me.PremisesSettings.PremisesType = ElectricalOMCommon.PremisesSettings.EnumPremisesType.Other
        _isolating_switch_ampare = 100
        IncomersTimeAmperesCurve = Nothing
        IncomersTimeAmperesCurveEarth = Nothing
    End Sub

    ''' <summary>
    ''' Applies the NEC sizing rule. The required current is the larger of load and device rating,
    ''' except that the next-size-up rule may lower it when the device exceeds the allowable
    ''' ampacity on a non-motor circuit. The result is stored in Iz per parallel cable and
    ''' it_allowable; the return value is always 0.
    ''' </summary>
    Public Overrides Function CalcIzNEC(eff_ib As Double, Innn As Double) As Double
        Dim ampacity As Double = Math.Round(it * Cg * Ca, 1)
        Dim termAmpacity As Double = itTerm
        ' Allowable ampacity is the lower of the derated cable rating and the terminal rating,
        ' unless the user has fixed It.
        Dim allowable As Double = Math.Min(ampacity, termAmpacity)
        Dim required As Double = Math.Max(eff_ib, Innn)
        If Not IsMotorConnection() AndAlso Innn > eff_ib AndAlso Innn > allowable AndAlso Not GlobalData.NEC_Disable_NextSizeUp Then
            required = USA_Functions.getPrevRatingForNextSizeUpRule(Innn)
        End If
        If ampacity < termAmpacity Then
            it_allowable = ampacity
        Else
            it_allowable = itTerm
        End If
        If UserDefinedIt Then
            it_allowable = it
        End If
        Iz = Math.Round(required / ParallelCables, 2)
        If HideConductor Then
            Iz = 0
        End If
        Return 0
    End Function

    ''' <summary>
    ''' An earth-fault incomer gives its RCD classification, and an RCBO short-circuit incomer gives
    ''' its RCBO type. Any other incomer gives Nothing.
    ''' </summary>
    Public Function getEffectiveIncomerRCDtype() As String
        If useIncomerEarth Then
            Return incomer_rcd_classification_type
        ElseIf useIncomerSC AndAlso DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO Then
            Return rcbo_type_incomer
        Else
            Return Nothing
        End If
    End Function

    Public Class OverloadRun

        Public Kind As OverloadRunKind = OverloadRunKind.None
        Public Inn As Double
        Public Devices As New List(Of element)
        Public Ratings As New List(Of Double)
        Public Through As New List(Of db)
        Public RunLength As Double
        Public VoltStep As Double = 1
        Public ReadOnly Property HasDevices As Boolean
            Get
                ' Only single, parallel and interlocked feed runs with a positive rating count as
                ' having devices.
                Return (Kind = OverloadRunKind.SingleDevice OrElse Kind = OverloadRunKind.ParallelFeeds OrElse Kind = OverloadRunKind.InterlockedFeeds) AndAlso Inn > 0
            End Get
        End Property
    End Class

    <Serializable()>
    Public Class PredefinedWays
        Public _Icu As Double = 0
        Public _enable_way_rules As Boolean
        Public _way_rule_in_sc As Boolean
        Public _way_rule_in_sc_id As String = ProjectData.DefaultDeviceIdSC()
        Public _in_rcbo_type As String

        Public _in_device_settings As List(Of DeviceIn.DeviceSettingContainer)

        Public _in_poles As Integer

        Public _way_rule_in_ef As Boolean
        Public _way_rule_in_ef_id As String = ProjectData.DefaultDeviceIdRCCB()
        Public _in_rcd_In As Double
        Public _in_rcd_IDN As Double
        Public _in_rcd_adj_sec As Double
        Public _in_rcd_type As String

        Public _way_rule_in_isol As Boolean
        Public _way_rule_in_isol_id As String = "AC22:63"

        Public _way_rules As New List(Of db.WayRule)

        ''' <summary>
        ''' New defaults: RCBO and RCD type "A", 0.2 s RCD delay, 100 residual-current setting, and
        ''' poles equal to the given type.
        ''' </summary>
        Public Shared Function _get_new_with_defs(type As Integer) As PredefinedWays
            Dim res As New PredefinedWays
            res._in_rcbo_type = "A"
            res._in_poles = type
            res._in_rcd_type = "A"
            res._in_rcd_adj_sec = 0.2
            res._in_rcd_IDN = 100
            Return res
        End Function

        ''' <summary>
        ''' Rule flags and device ids are always copied. Poles, RCBO/RCD types and RCD values are
        ''' copied only when set in the source, so zero or Nothing values keep the current ones. Way
        ''' rules are cloned and appended to the existing list, not swapped in.
        ''' </summary>
        Public Sub _mirror(p As PredefinedWays)

            Me._Icu = p._Icu

            Me._enable_way_rules = p._enable_way_rules

            Me._way_rule_in_sc = p._way_rule_in_sc
            Me._way_rule_in_sc_id = p._way_rule_in_sc_id
            Me._way_rule_in_ef = p._way_rule_in_ef
            Me._way_rule_in_ef_id = p._way_rule_in_ef_id
            Me._way_rule_in_isol = p._way_rule_in_isol
            Me._way_rule_in_isol_id = p._way_rule_in_isol_id

            If p._in_poles > 0 Then Me._in_poles = p._in_poles

            If p._in_device_settings IsNot Nothing Then
                ' Device settings are rebuilt against the source's short-circuit device id.
                Me._in_device_settings = DeviceIn.CopySettings(ProjectData.getDeviceIn(p._way_rule_in_sc_id, False), p._in_device_settings, False)
            End If
            If p._in_rcbo_type IsNot Nothing Then Me._in_rcbo_type = p._in_rcbo_type
            If p._in_rcd_type IsNot Nothing Then Me._in_rcd_type = p._in_rcd_type
            If p._in_rcd_adj_sec > 0 Then Me._in_rcd_adj_sec = p._in_rcd_adj_sec
            If p._in_rcd_IDN > 0 Then Me._in_rcd_IDN = p._in_rcd_IDN

            If p._way_rules IsNot Nothing Then
                For Each w In p._way_rules
                    Me._way_rules.Add(w.Clone)
                Next
            End If


        End Sub

        ''' <summary>
        ''' Returns True at the first way, up to index, whose rule phase type differs from the
        ''' board's child at that position. Rules with no matching child are skipped.
        ''' </summary>
        Public Function CheckPhaseMisMatchTillIndex(db As db, index As Integer, type As Integer) As Boolean
            For i = 0 To Math.Min(index, _way_rules.Count - 1)
                If db.Nodes.Count > i Then
                    Dim n As element = db.Nodes(i)
                    If Me._way_rules(i).WayType <> n.type Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Function

    End Class

    <Serializable()>
    Partial Public Class WayRule
        Public DeviceSettings As List(Of DeviceIn.DeviceSettingContainer)

    End Class

End Class
