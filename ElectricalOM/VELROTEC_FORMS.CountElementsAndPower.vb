' Walks an element tree recursively and, for each active element that matches a given kind and
' phase type, updates form-level counters and per-line power totals in the powers dictionary. PFC
' entries, spare entries and anything under a node whose name starts with "RCD" are left out. With
' calcType 1 it counts points and circuits and adds active and reactive power per line from watts,
' power factor and efficiency. With calcType 0 it also tallies circuits by a kVA allowance and
' adds only the X (active) parts. The top-level call, with First left True, clears the per-call
' tally and afterwards writes the summary into OthersCalc; recursive calls pass False so they add
' to the same totals.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kind and type are passed down unchanged, so every matching element has the same kind and
    ''' type as these arguments, and the later tests on the parameters agree with tests on the
    ''' element. The function always returns 0; its results are the shared fields it changes.
    ''' elementsCalced, the circuit counters and powers are only added to, never reset here, so
    ''' anything left from an earlier call carries over.
    ''' </summary>
    Friend Function countElementAndCalcPower(db As element, kind As String, type As Integer, calcType As Integer, Optional First As Boolean = True)

        ' Only the outermost call resets these, so the floor-by-floor recursion adds into one
        ' tally instead of wiping it at each floor.
        If First Then
            ProtectionPerCircuit.Clear()
            OthersCalc = ""
            OtherCircuitCount = 0
        End If

        ' Children are visited in Nodes order; a Floor child is fully walked before the next
        ' sibling is looked at.
        For Each x As Tree.TreeNode In db.Nodes

            ' Continue For also skips recursion, so nothing under an RCD-named node is counted,
            ' even on nested floors.
            If x.Name.StartsWith("RCD") Then
                Continue For
            End If

            ' Inactive nodes are skipped together with their whole subtree, because recursion
            ' happens only inside this test.
            If CType(x, element).IsActiveSaved Then

                ' Floors only group elements: they add nothing themselves and pass First = False
                ' so the summary is built once at the top.
                If CType(x, element).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Floor Then
                    countElementAndCalcPower(x, kind, type, calcType, False)
                ElseIf CType(x, element).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Element Then
                    If CType(x, element).kind = kind And CType(x, element).type = type Then
                        ' PFC and spare elements match on kind and type but are still left out of
                        ' every count and power total.
                        If Not CType(x, element).TypeElement.IsPFC AndAlso Not CType(x, element).TypeElement.IsSpare Then

                            ' Any calcType other than 0 or 1 walks the tree but changes nothing.
                            If calcType = 1 Then 'counts 

                                ' num is the number of points in one element, so elementsCalced
                                ' totals points while the circuit counters below add 1 per
                                ' element.
                                elementsCalced += CType(x, element).num
                                ' Single-phase kinds "0" and "26" are counted as lighting
                                ' circuits; the same rule is repeated in the calcType 0 branch.
                                If CType(x, element).type = Tree.TreeNode.EnumType.SinglePhase And (CType(x, element).kind = "0" Or CType(x, element).kind = "26") Then
                                    LightCircuitCount += 1
                                End If

                                If CType(x, element).type = Tree.TreeNode.EnumType.SinglePhase And CType(x, element).kind = "1" Then
                                    RingSocketsCount += 1
                                End If

                                ' Numeric kinds are classified by their number alone; other kinds
                                ' fall back to the element type's RingCircuit flag and diversity
                                ' category.
                                If IsNumeric(CType(x, element).kind) Then
                                    ' kind is compared as a number here, so single-phase kinds 2
                                    ' through 7 count as radial socket circuits; kind "1" was
                                    ' counted as a ring above and is not counted again.
                                    If CType(x, element).type = Tree.TreeNode.EnumType.SinglePhase And CType(x, element).kind >= 2 And CType(x, element).kind <= 7 Then
                                        RadialSocketsCount += 1
                                    End If
                                Else
                                    If CType(x, element).type = Tree.TreeNode.EnumType.SinglePhase Then
                                        If Not CType(x, element).TypeElement.RingCircuit Then
                                            If CType(x, element).TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                                                RadialSocketsCount += 1
                                            End If
                                        End If
                                    End If
                                End If

                                ' Three-phase kind "9" always counts; any other three-phase
                                ' element counts only if its type is a non-ring socket-outlet
                                ' circuit. This applies whether or not kind is numeric.
                                If CType(x, element).type = Tree.TreeNode.EnumType.ThreePhase And CType(x, element).kind = "9" Then
                                    ThreePhSocketsCount += 1
                                ElseIf CType(x, element).type = Tree.TreeNode.EnumType.ThreePhase Then
                                    If Not CType(x, element).TypeElement.RingCircuit Then
                                        If CType(x, element).TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                                            ThreePhSocketsCount += 1
                                        End If
                                    End If
                                End If


                                ' Color picks the line: Sienna is L1, Black is L2, Gray is L3, and
                                ' White is spread evenly over all three. Any other color adds no
                                ' power.
                                If CType(x, element).Color = Color.Sienna Then 'v_brwn
                                    ' X is apparent power W / (pf × efficiency), and Y is X ×
                                    ' sqrt(1 − (pf × efficiency)²). Example: 2000 W, pf 0.8,
                                    ' efficiency 1 gives X = 2500 and Y = 2500 × 0.6 = 1500.
                                    powers("L1X") += CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                    powers("L1Y") += CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency) * Math.Sqrt(1 - CType(x, element).pf * CType(x, element).MotorEfficiency * (CType(x, element).pf * CType(x, element).MotorEfficiency))
                                ElseIf CType(x, element).Color = Color.Black Then 'dark_grn
                                    powers("L2X") += CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                    powers("L2Y") += CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency) * Math.Sqrt(1 - CType(x, element).pf * CType(x, element).MotorEfficiency * (CType(x, element).pf * CType(x, element).MotorEfficiency))
                                ElseIf CType(x, element).Color = Color.Gray Then
                                    powers("L3X") += CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                    powers("L3Y") += CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency) * Math.Sqrt(1 - CType(x, element).pf * CType(x, element).MotorEfficiency * (CType(x, element).pf * CType(x, element).MotorEfficiency))
                                ElseIf CType(x, element).Color = Color.White Then
                                    'γραμμη 1
                                    powers("L1X") += CType(x, element).getWatts / 3 / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                    ' For White, each line gets a third of the load. The 2000 W,
                                    ' pf 0.8 example gives about 833.3 on each X and 500 on each
                                    ' Y.
                                    powers("L1Y") += CType(x, element).getWatts / 3 / (CType(x, element).pf * CType(x, element).MotorEfficiency) * Math.Sqrt(1 - CType(x, element).pf * CType(x, element).MotorEfficiency * (CType(x, element).pf * CType(x, element).MotorEfficiency))
                                    'γραμμη 2
                                    powers("L2X") += CType(x, element).getWatts / 3 / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                    powers("L2Y") += CType(x, element).getWatts / 3 / (CType(x, element).pf * CType(x, element).MotorEfficiency) * Math.Sqrt(1 - CType(x, element).pf * CType(x, element).MotorEfficiency * (CType(x, element).pf * CType(x, element).MotorEfficiency))
                                    'γραμμη 3
                                    powers("L3X") += CType(x, element).getWatts / 3 / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                    powers("L3Y") += CType(x, element).getWatts / 3 / (CType(x, element).pf * CType(x, element).MotorEfficiency) * Math.Sqrt(1 - CType(x, element).pf * CType(x, element).MotorEfficiency * (CType(x, element).pf * CType(x, element).MotorEfficiency))
                                End If

                            ElseIf calcType = 0 Then 'calculations
                                ' The value is in kVA and becomes the key of ProtectionPerCircuit,
                                ' so circuits with equal allowances are counted together.
                                Dim perCircuitProtection As Double = 0

                                ' Equipment-type elements are those for which isElementHMEquipment
                                ' is true, plus single-phase kind "25" and three-phase kinds "7",
                                ' "8" and "11". They are rated from their real load, for example
                                ' 2000 W / 0.8 / 1000 = 2.5 kVA. All other elements use the
                                ' stepped table below.
                                If isElementHMEquipment(kind, type) Or (type = Tree.TreeNode.EnumType.SinglePhase And kind = "25") Or (type = Tree.TreeNode.EnumType.ThreePhase And (kind = "7" Or kind = "8" Or kind = "11")) Then
                                    perCircuitProtection = CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency) / 1000
                                ElseIf CType(x, element).Inn <= 6 And Not (isElementHMEquipment(kind, type) Or (type = Tree.TreeNode.EnumType.SinglePhase And kind = "25") Or (type = Tree.TreeNode.EnumType.ThreePhase And (kind = "7" Or kind = "8" Or kind = "11"))) Then
                                    perCircuitProtection = 1.5
                                ElseIf CType(x, element).Inn <= 16 And Not (isElementHMEquipment(kind, type) Or (type = Tree.TreeNode.EnumType.SinglePhase And kind = "25") Or (type = Tree.TreeNode.EnumType.ThreePhase And (kind = "7" Or kind = "8" Or kind = "11"))) Then
                                    perCircuitProtection = 3
                                ElseIf CType(x, element).Inn <= 20 And Not (isElementHMEquipment(kind, type) Or (type = Tree.TreeNode.EnumType.SinglePhase And kind = "25") Or (type = Tree.TreeNode.EnumType.ThreePhase And (kind = "7" Or kind = "8" Or kind = "11"))) Then
                                    perCircuitProtection = 4
                                ElseIf (CType(x, element).Inn <= 32 Or CType(x, element).Inn <= 30) And Not (isElementHMEquipment(kind, type) Or (type = Tree.TreeNode.EnumType.SinglePhase And kind = "25") Or (type = Tree.TreeNode.EnumType.ThreePhase And (kind = "7" Or kind = "8" Or kind = "11"))) Then
                                    perCircuitProtection = 6
                                Else
                                    ' Above 32 the allowance is Inn / 5 rounded with myRound to 0
                                    ' digits; for example, Inn 40 gives 8 kVA.
                                    perCircuitProtection = myRound(CType(x, element).Inn / 5, 0)
                                End If

                                ' An allowance of zero or less, such as equipment with zero watts,
                                ' is not tallied, but the element is still counted below.
                                If perCircuitProtection > 0 Then
                                    If ProtectionPerCircuit.ContainsKey(perCircuitProtection) Then
                                        ProtectionPerCircuit(perCircuitProtection) += 1.0
                                    Else
                                        ProtectionPerCircuit.Add(perCircuitProtection, 1.0)
                                    End If
                                End If

                                ' OtherCircuitCount counts one per matching element, whatever its
                                ' allowance. It is later compared with elementsCalced to decide
                                ' whether the summary shows a point count.
                                OtherCircuitCount += 1

                                ' These counters are updated the same way as in the calcType 1
                                ' branch, so both modes give the same circuit and point counts.
                                elementsCalced += CType(x, element).num

                                If CType(x, element).type = Tree.TreeNode.EnumType.SinglePhase And (CType(x, element).kind = "0" Or CType(x, element).kind = "26") Then
                                    LightCircuitCount += 1
                                End If

                                If CType(x, element).type = Tree.TreeNode.EnumType.SinglePhase And CType(x, element).kind = "1" Then
                                    RingSocketsCount += 1
                                End If

                                If IsNumeric(CType(x, element).kind) Then
                                    If CType(x, element).type = Tree.TreeNode.EnumType.SinglePhase And CType(x, element).kind >= 2 And CType(x, element).kind <= 7 Then
                                        RadialSocketsCount += 1
                                    End If
                                Else
                                    If CType(x, element).type = Tree.TreeNode.EnumType.SinglePhase Then
                                        If Not CType(x, element).TypeElement.RingCircuit Then
                                            If CType(x, element).TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                                                RadialSocketsCount += 1
                                            End If
                                        End If
                                    End If
                                End If

                                If CType(x, element).type = Tree.TreeNode.EnumType.ThreePhase And CType(x, element).kind = "9" Then
                                    ThreePhSocketsCount += 1
                                ElseIf CType(x, element).type = Tree.TreeNode.EnumType.ThreePhase Then
                                    If Not CType(x, element).TypeElement.RingCircuit Then
                                        If CType(x, element).TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.SocketOutlets Then
                                            ThreePhSocketsCount += 1
                                        End If
                                    End If
                                End If

                                'powerPerCircuit calculation
                                If CType(x, element).type = Tree.TreeNode.EnumType.SinglePhase And (CType(x, element).kind = "0" Or CType(x, element).kind = "26") Then
                                    ' In this mode lighting adds 100 W per point on its line, with
                                    ' no reactive part. White or any other color adds no lighting
                                    ' power, though the circuit was tallied above.
                                    powerPerCircuit = 0.1
                                    If CType(x, element).Color = Color.Sienna Then 'v_brwn
                                        powers("L1X") += 100 * CType(x, element).num
                                        powers("L1Y") += 0
                                    ElseIf CType(x, element).Color = Color.Black Then 'dark_grn
                                        powers("L2X") += 100 * CType(x, element).num
                                        powers("L2Y") += 0
                                    ElseIf CType(x, element).Color = Color.Gray Then
                                        powers("L3X") += 100 * CType(x, element).num
                                        powers("L3Y") += 0
                                    End If
                                ElseIf Not (isElementHMEquipment(kind, type) Or (type = Tree.TreeNode.EnumType.SinglePhase And kind = "25") Or (type = Tree.TreeNode.EnumType.ThreePhase And (kind = "7" Or kind = "8" Or kind = "11"))) Then
                                    ' Ordinary circuits add the same stepped allowance as the
                                    ' protection table, in watts. For example, Inn 16 adds 3000 W,
                                    ' and Inn 40 adds 1000 × 8 = 8000 W.
                                    Dim perCirc_power As Integer = 0
                                    If CType(x, element).Inn <= 6 Then
                                        powerPerCircuit = 1.5
                                        perCirc_power = 1500
                                    ElseIf CType(x, element).Inn <= 16 Then
                                        powerPerCircuit = 3
                                        perCirc_power = 3000
                                    ElseIf CType(x, element).Inn <= 20 Then
                                        powerPerCircuit = 4
                                        perCirc_power = 4000
                                    ElseIf CType(x, element).Inn <= 32 Or CType(x, element).Inn <= 30 Then
                                        powerPerCircuit = 6
                                        perCirc_power = 6000
                                    Else
                                        powerPerCircuit = myRound(CType(x, element).Inn / 5, 0)
                                        perCirc_power = 1000 * myRound(CType(x, element).Inn / 5, 0)
                                    End If

                                    If CType(x, element).Color = Color.Sienna Then 'v_brwn
                                        powers("L1X") += perCirc_power
                                        powers("L1Y") += 0
                                    ElseIf CType(x, element).Color = Color.Black Then 'dark_grn
                                        powers("L2X") += perCirc_power
                                        powers("L2Y") += 0
                                    ElseIf CType(x, element).Color = Color.Gray Then
                                        powers("L3X") += perCirc_power
                                        powers("L3Y") += 0
                                    Else
                                        ' Unlike the calcType 1 branch, any color other than
                                        ' Sienna, Black or Gray, not only White, is split evenly
                                        ' over the three lines.
                                        powers("L1X") += perCirc_power / 3
                                        powers("L1Y") += 0
                                        powers("L2X") += perCirc_power / 3
                                        powers("L2Y") += 0
                                        powers("L3X") += perCirc_power / 3
                                        powers("L3Y") += 0
                                    End If
                                Else
                                    ' Equipment adds its apparent power W / (pf × efficiency) to
                                    ' X. Y receives nothing in this mode.
                                    If CType(x, element).Color = Color.Sienna Then 'v_brwn

                                        powers("L1X") += CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                        powers("L1Y") += 0

                                    ElseIf CType(x, element).Color = Color.Black Then 'dark_grn
                                        powers("L2X") += CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                        powers("L2Y") += 0

                                    ElseIf CType(x, element).Color = Color.Gray Then
                                        powers("L3X") += CType(x, element).getWatts / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                        powers("L3Y") += 0

                                    ElseIf CType(x, element).Color = Color.White Then
                                        'γραμμη 1
                                        powers("L1X") += CType(x, element).getWatts / 3 / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                        powers("L1Y") += 0

                                        'γραμμη 2
                                        powers("L2X") += CType(x, element).getWatts / 3 / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                        powers("L2Y") += 0

                                        'γραμμη 3
                                        powers("L3X") += CType(x, element).getWatts / 3 / (CType(x, element).pf * CType(x, element).MotorEfficiency)
                                        powers("L3Y") += 0
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next


        ' The summary text is built only by the outermost call, after the whole tree has been
        ' walked.
        If First Then

            OthersCalc = ""

            ' The breakdown text is built only for calcType 0, with CheckBox65 ticked and at least
            ' one circuit tallied. Otherwise OthersCalc becomes the plain point count.
            If calcType = 0 And CheckBox65.Checked And ProtectionPerCircuit.Count > 0 Then
                If ProtectionPerCircuit.Count = 1 Then
                    For Each ProtType As Double In ProtectionPerCircuit.Keys
                        ' With one allowance the text is count x kVA = total; for example, 3
                        ' circuits at 3 kVA give "3x3kVA=9kVA".
                        OthersCalc = ProtectionPerCircuit(ProtType) & "x" & myRound(ProtType, 1) & "kVA=" & myRound(ProtectionPerCircuit(ProtType) * ProtType, 1) & "kVA"
                    Next
                Else
                    ' With several allowances the terms are joined with "+" in the dictionary's
                    ' key order, and the total is added at the end. For example, 2 circuits at 3
                    ' and 1 at 6 give "2x3kVA+1x6kVA=12kVA".
                    Dim sum_OtherProtectionCircuits As Double = 0
                    For Each ProtType As Double In ProtectionPerCircuit.Keys
                        sum_OtherProtectionCircuits += ProtectionPerCircuit(ProtType) * ProtType
                        If OthersCalc = "" Then
                            OthersCalc = ProtectionPerCircuit(ProtType) & "x" & myRound(ProtType, 1) & "kVA"
                        Else
                            OthersCalc &= "+" & ProtectionPerCircuit(ProtType) & "x" & myRound(ProtType, 1) & "kVA"
                        End If
                    Next
                    OthersCalc &= "=" & myRound(sum_OtherProtectionCircuits, 1) & "kVA"
                End If

                Dim showElementsCalced As Boolean = False
                ' And binds tighter than Or, so this is true for three-phase kind "9",
                ' single-phase kind "1" or single-phase kind "2".
                If type = Tree.TreeNode.EnumType.ThreePhase And kind = "9" Or type = Tree.TreeNode.EnumType.SinglePhase And kind = "1" Or type = Tree.TreeNode.EnumType.SinglePhase And kind = "2" Then
                    showElementsCalced = True
                End If

                ' The point count is appended when the kind is one of those socket kinds, or when
                ' the circuit count differs from the point count. For example, 4 circuits holding
                ' 10 points add " (σημεία:10)".
                If showElementsCalced Or Not OtherCircuitCount = elementsCalced And Not OthersCalc = "" Then
                    OthersCalc &= " (σημεία:" & elementsCalced & ")"
                End If
            Else
                ' Here the summary is just elementsCalced turned into text, which includes any
                ' total left from earlier calls.
                OthersCalc = elementsCalced
            End If
        End If

        ' The constant return value carries no result; callers read the shared fields instead.
        Return 0
    End Function


End Class
