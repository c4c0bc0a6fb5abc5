' Walks a distribution-board tree recursively. For final circuits that match a requested kind code
' and a single- or three-phase type, it adds circuit counts and per-phase power to form-level
' totals, then writes a text summary. Sub-boards are visited with First set to False, so only the
' outermost call clears the protection tally and builds OthersCalc at the end. The phase comes
' from each element's Color: Sienna feeds L1, Black L2 and Gray L3, and in most branches White
' spreads the load evenly over all three. calcType 1 adds power derived from the load, including a
' reactive part. calcType 0 gives each circuit a nominal kVA from its protective rating, or from
' its load for motor-type kinds, and counts how many circuits share each value.
Imports System.Text
Imports System.Management
Imports System.Security.Cryptography
Imports ElectricalOMCommon
Imports JalnoRix
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.Include.Dialogs
Imports Encoder = System.Drawing.Imaging.Encoder
Imports Newtonsoft.Json
Imports MiviTro.Actions
Imports MiviTro.PaperSpace
Imports MiviTro.Professional.Constants
Imports ElectricalOMCommon.GARVAVIKWEB
Imports JalnoRix.Data
Imports JalnoRix.Data.Cable
Imports ElectricalOMCommon.Data.db
Imports ElectricalOMCommon.Tree
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.GARVAVIK


Partial Public Class VELROTEC_FORMS_17
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' type is 1 for single-phase or 3 for three-phase, which sets the multiplier V. kind is a
    ''' string compared with each element's kind code. Shared totals such as powers, elementsCalced,
    ''' InverterCount and the category counters are only added to here and are never cleared.
    ''' </summary>
    Friend Sub countElementAndCalcPower(ByVal db As element, kind As String, type As Integer, calcType As Integer, Optional ByVal First As Boolean = True)


        ' e2 is a circuit's nominal kVA in calcType 0, e2int is the same value in watts, and V is
        ' 1 for single-phase or 3 for three-phase.
        Dim e2 As Double
        Dim e2int As Integer
        Dim ItsM As Boolean

        Dim V As Integer

        ' Only the outermost call resets these, so the recursive calls for sub-boards add to one
        ' shared tally.
        If First Then
            ProtectionPerCircuit.Clear()
            OthersCalc = ""
            OtherCircuitCount = 0
        End If

        ' An inactive board contributes nothing. If it is the outermost call, OthersCalc stays
        ' empty because the closing summary block is never reached.
        If Not db.IsActive Then Exit Sub

        For Each CC As ElectricalOMCommon.Tree.TreeNode In CType(db, ElectricalOMCommon.Tree.TreeNode).Nodes

            ' Children whose name starts with "RCD" are skipped entirely, including anything
            ' beneath them.
            If CC.Name.StartsWith("RCD") Then Continue For

            Dim d1 As element = CType(CC, element)
            If Not d1.IsActiveSaved Then Continue For
            If d1.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim mydb As ElectricalOMCommon.db = d1

                ' A rectifier/inverter board counts as one inverter and adds its load, but it is
                ' not descended into, so circuits beneath it are not added. Every other board is
                ' recursed into for any kind.
                If kind = "inverter" AndAlso mydb.IsRectifierInverter Then

                    InverterCount += 1
                    ' The first entry has no leading plus, so two boards of 5 and 3 give "5kW +
                    ' 3kW ".
                    If InverterCalcs = "" Then
                        InverterCalcs += CStr(mydb._RectifierLoad) + "kW "
                    Else
                        InverterCalcs += "+ " + CStr(mydb._RectifierLoad) + "kW "
                    End If

                    ' The load is in kW and is multiplied by 1000 to get watts. For example, a 9
                    ' kW White board adds 3000 W to each phase. A colour outside these four adds
                    ' nothing.
                    If d1.Color = Color.Sienna Then
                        powers("L1X") += CDbl(mydb._RectifierLoad) * 1000 : powers("L1Y") += 0
                    ElseIf d1.Color = Color.Black Then
                        powers("L2X") += CDbl(mydb._RectifierLoad) * 1000 : powers("L2Y") += 0
                    ElseIf d1.Color = Color.Gray Then
                        powers("L3X") += CDbl(mydb._RectifierLoad) * 1000 : powers("L3Y") += 0
                    ElseIf d1.Color = Color.White Then
                        powers("L1X") += CDbl(mydb._RectifierLoad) * 1000 / 3 : powers("L1Y") += 0
                        powers("L2X") += CDbl(mydb._RectifierLoad) * 1000 / 3 : powers("L2Y") += 0
                        powers("L3X") += CDbl(mydb._RectifierLoad) * 1000 / 3 : powers("L3Y") += 0
                    End If
                Else
                    countElementAndCalcPower(d1, kind, type, calcType, False)
                End If

            ElseIf d1.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.FC Then

                ItsM = False

                ' A motor whose kind code is not numeric still matches when the requested kind is
                ' "25" for single-phase or "7" for three-phase, even though its kind string
                ' differs.
                If type = 1 AndAlso d1.type = 1 Then
                    If kind = "25" AndAlso Not IsNumeric(d1.kind) Then      'MOTOR "monofase" without ΙΝ
                        ItsM = True
                    End If
                ElseIf type = 3 AndAlso d1.type = 3 Then
                    If kind = "7" AndAlso Not IsNumeric(d1.kind) Then       'MOTOR "triphase"  without ΙΝ
                        ItsM = True
                    End If
                End If

                If ItsM OrElse (d1.kind = kind And d1.type = type) Then

                    'Τροφοδοτικά ανεξαρτητα από το ποσοστο που τροφοδοτεί 
                    'είναι αυάλκη για όλες τις γραμμες της συγκεκριμένης ομαδας
                    If Not d1.TypeElement.IsPFC AndAlso Not d1.TypeElement.IsSpare Then

                        If calcType = 1 Then

                            ' elementsCalced adds the circuit's num (its number of points), not 1
                            ' per circuit.
                            elementsCalced += d1.num
                            ' Kinds "0" and "26" count as lighting, "1" as ring, and numeric 2 to
                            ' 7 as radial. A non-numeric single-phase kind counts as radial when
                            ' it is not a ring circuit and its diversity category is Lighting.
                            ' IsNumeric is tested before CDbl, so non-numeric codes never reach
                            ' the conversion.
                            If d1.type = 1 And (d1.kind = "0" Or d1.kind = "26") Then LightCircuitCount += 1
                            If d1.type = 1 And d1.kind = "1" Then RingSocketsCount += 1
                            If IsNumeric(d1.kind) Then
                                If d1.type = 1 And CDbl(d1.kind) >= 2 And CDbl(d1.kind) <= 7 Then RadialSocketsCount += 1
                            ElseIf d1.type = 1 AndAlso Not d1.TypeElement.RingCircuit AndAlso d1.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                                RadialSocketsCount += 1
                            End If
                            If d1.type = 3 And d1.kind = "9" Then
                                ThreePhSocketsCount += 1
                            ElseIf d1.type = 3 AndAlso Not d1.TypeElement.RingCircuit AndAlso d1.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                                ThreePhSocketsCount += 1
                            End If


                            ' X receives watts/(pf·efficiency) and Y receives that value times
                            ' sqrt(1−(pf·efficiency)²). For 1000 W at pf 0.8 with efficiency 1, X
                            ' gains 1250 and Y gains 1250×0.6 = 750.
                            If d1.Color = Color.Sienna Then
                                powers("L1X") += d1.getWatts / (d1.pf * d1.MotorEfficiency) : powers("L1Y") += d1.getWatts / (d1.pf * d1.MotorEfficiency) * Math.Sqrt(1 - (d1.pf * d1.MotorEfficiency) * (d1.pf * d1.MotorEfficiency))
                            ElseIf d1.Color = Color.Black Then
                                powers("L2X") += d1.getWatts / (d1.pf * d1.MotorEfficiency) : powers("L2Y") += d1.getWatts / (d1.pf * d1.MotorEfficiency) * Math.Sqrt(1 - (d1.pf * d1.MotorEfficiency) * (d1.pf * d1.MotorEfficiency))
                            ElseIf d1.Color = Color.Gray Then
                                powers("L3X") += d1.getWatts / (d1.pf * d1.MotorEfficiency) : powers("L3Y") += d1.getWatts / (d1.pf * d1.MotorEfficiency) * Math.Sqrt(1 - (d1.pf * d1.MotorEfficiency) * (d1.pf * d1.MotorEfficiency))
                            ElseIf d1.Color = Color.White Then
                                powers("L1X") += d1.getWatts / 3 / (d1.pf * d1.MotorEfficiency) : powers("L1Y") += d1.getWatts / 3 / (d1.pf * d1.MotorEfficiency) * Math.Sqrt(1 - (d1.pf * d1.MotorEfficiency) * (d1.pf * d1.MotorEfficiency))
                                powers("L2X") += d1.getWatts / 3 / (d1.pf * d1.MotorEfficiency) : powers("L2Y") += d1.getWatts / 3 / (d1.pf * d1.MotorEfficiency) * Math.Sqrt(1 - (d1.pf * d1.MotorEfficiency) * (d1.pf * d1.MotorEfficiency))
                                powers("L3X") += d1.getWatts / 3 / (d1.pf * d1.MotorEfficiency) : powers("L3Y") += d1.getWatts / 3 / (d1.pf * d1.MotorEfficiency) * Math.Sqrt(1 - (d1.pf * d1.MotorEfficiency) * (d1.pf * d1.MotorEfficiency))
                            End If

                        ElseIf calcType = 0 Then

                            e2 = 0
                            V = If(type = 1, 1, 3)

                            ' Motor and equipment kinds take their kVA from the load. For example,
                            ' 4000 W at pf 0.8 with efficiency 1 gives 5 kVA. All other circuits
                            ' fall to the rating bands below.
                            If isElementHMEquipment(kind, type) Or (type = 1 And kind = "25") Or (type = 3 And (kind = "7" Or kind = "8" Or kind = "11")) Then
                                e2 = d1.getWatts / (d1.pf * d1.MotorEfficiency) / 1000
                            ElseIf d1.Inn <= 6 And Not (isElementHMEquipment(kind, type) Or (type = 1 And kind = "25") Or (type = 3 And (kind = "7" Or kind = "8" Or kind = "11"))) Then
                                ' Ratings up to 6 A give 1.5 kVA, up to 16 A give 3, up to 20 A
                                ' give 4, and up to 32 A give 6, each multiplied by V. A 16 A
                                ' three-phase circuit gives 3×3 = 9 kVA.
                                e2 = 1.5 * V
                            ElseIf d1.Inn <= 16 And Not (isElementHMEquipment(kind, type) Or (type = 1 And kind = "25") Or (type = 3 And (kind = "7" Or kind = "8" Or kind = "11"))) Then
                                e2 = 3 * V
                            ElseIf d1.Inn <= 20 And Not (isElementHMEquipment(kind, type) Or (type = 1 And kind = "25") Or (type = 3 And (kind = "7" Or kind = "8" Or kind = "11"))) Then
                                e2 = 4 * V
                            ElseIf (d1.Inn <= 32 Or d1.Inn <= 30) And Not (isElementHMEquipment(kind, type) Or (type = 1 And kind = "25") Or (type = 3 And (kind = "7" Or kind = "8" Or kind = "11"))) Then
                                e2 = 6 * V
                            Else
                                ' Above 32 A the value is Inn/5 rounded, times 3 for three-phase.
                                ' Example: 63 A single-phase gives 13.
                                e2 = myRound(d1.Inn / 5, 0) * V
                            End If

                            ' Only positive values are tallied, and identical values share one
                            ' entry. Three 16 A single-phase circuits give key 3 with a count of
                            ' 3.
                            If e2 > 0 Then
                                If ProtectionPerCircuit.ContainsKey(e2) Then
                                    ProtectionPerCircuit(e2) += 1.0
                                Else
                                    ProtectionPerCircuit.Add(e2, 1.0)
                                End If
                            End If

                            ' OtherCircuitCount counts circuits while elementsCalced counts
                            ' points, and the closing block compares the two.
                            OtherCircuitCount += 1
                            elementsCalced += d1.num

                            If d1.type = 1 And (d1.kind = "0" Or d1.kind = "26") Then LightCircuitCount += 1
                            If d1.type = 1 And d1.kind = "1" Then RingSocketsCount += 1
                            If IsNumeric(d1.kind) Then
                                If d1.type = 1 And CDbl(d1.kind) >= 2 And CDbl(d1.kind) <= 7 Then RadialSocketsCount += 1
                            ElseIf d1.type = 1 AndAlso Not d1.TypeElement.RingCircuit AndAlso d1.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                                RadialSocketsCount += 1
                            End If
                            If d1.type = 3 And d1.kind = "9" Then
                                ThreePhSocketsCount += 1
                            ElseIf d1.type = 3 AndAlso Not d1.TypeElement.RingCircuit AndAlso d1.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                                ThreePhSocketsCount += 1
                            End If

                            ' Lighting adds 100 W per point, but only for the three single-phase
                            ' colours. powerPerCircuit is overwritten for each circuit, so after
                            ' the walk it holds the value of the last circuit handled.
                            If (d1.type = 1 And (d1.kind = "0" Or d1.kind = "26")) Then
                                powerPerCircuit = 0.1
                                If d1.Color = Color.Sienna Then
                                    powers("L1X") += 100 * d1.num : powers("L1Y") += 0
                                ElseIf d1.Color = Color.Black Then
                                    powers("L2X") += 100 * d1.num : powers("L2Y") += 0
                                ElseIf d1.Color = Color.Gray Then
                                    powers("L3X") += 100 * d1.num : powers("L3Y") += 0
                                End If
                            ElseIf 0 And d1.type = 1 And d1.kind = "1" Then
                                powerPerCircuit = 6
                                If d1.Color = Color.Sienna Then
                                    powers("L1X") += 6000 : powers("L1Y") += 0
                                ElseIf d1.Color = Color.Black Then
                                    powers("L2X") += 6000 : powers("L2Y") += 0
                                ElseIf d1.Color = Color.Gray Then
                                    powers("L3X") += 6000 : powers("L3Y") += 0
                                End If
                            Else

                                ' The same rating bands are used, now in watts. Any colour other
                                ' than Sienna, Black or Gray is split into thirds. For example, a
                                ' 40 A three-phase circuit gives round(8)×3 = 24 kVA, which is
                                ' 24000 W, and if it is Gray all of it goes to L3X.
                                If Not (isElementHMEquipment(kind, type) Or (type = 1 And kind = "25") Or (type = 3 And (kind = "7" Or kind = "8" Or kind = "11"))) Then

                                    e2int = 0
                                    If d1.Inn <= 6 Then
                                        powerPerCircuit = 1.5 * V : e2int = 1500 * V
                                    ElseIf d1.Inn <= 16 Then
                                        powerPerCircuit = 3 * V : e2int = 3000 * V
                                    ElseIf d1.Inn <= 20 Then
                                        powerPerCircuit = 4 * V : e2int = 4000 * V
                                    ElseIf d1.Inn <= 32 Or d1.Inn <= 30 Then
                                        powerPerCircuit = 6 * V : e2int = 6000 * V
                                    Else
                                        powerPerCircuit = myRound(d1.Inn / 5, 0) * V
                                        e2int = CInt(1000 * myRound(d1.Inn / 5, 0) * V)
                                    End If

                                    If d1.Color = Color.Sienna Then
                                        powers("L1X") += e2int : powers("L1Y") += 0
                                    ElseIf d1.Color = Color.Black Then
                                        powers("L2X") += e2int : powers("L2Y") += 0
                                    ElseIf d1.Color = Color.Gray Then
                                        powers("L3X") += e2int : powers("L3Y") += 0
                                    Else
                                        powers("L1X") += e2int / 3 : powers("L1Y") += 0
                                        powers("L2X") += e2int / 3 : powers("L2Y") += 0
                                        powers("L3X") += e2int / 3 : powers("L3Y") += 0
                                    End If
                                Else

                                    ' Motor kinds add watts/(pf·efficiency) to X with no reactive
                                    ' part, unlike the calcType 1 path.
                                    If d1.Color = Color.Sienna Then
                                        powers("L1X") += d1.getWatts / (d1.pf * d1.MotorEfficiency) : powers("L1Y") += 0
                                    ElseIf d1.Color = Color.Black Then
                                        powers("L2X") += d1.getWatts / (d1.pf * d1.MotorEfficiency) : powers("L2Y") += 0
                                    ElseIf d1.Color = Color.Gray Then
                                        powers("L3X") += d1.getWatts / (d1.pf * d1.MotorEfficiency) : powers("L3Y") += 0
                                    ElseIf d1.Color = Color.White Then
                                        powers("L1X") += d1.getWatts / 3 / (d1.pf * d1.MotorEfficiency) : powers("L1Y") += 0
                                        powers("L2X") += d1.getWatts / 3 / (d1.pf * d1.MotorEfficiency) : powers("L2Y") += 0
                                        powers("L3X") += d1.getWatts / 3 / (d1.pf * d1.MotorEfficiency) : powers("L3Y") += 0
                                    End If
                                End If

                            End If

                        End If
                    End If
                End If
            End If
        Next

        ' The summary is built once, after the whole tree under the outermost board has been
        ' walked.
        If First Then
            OthersCalc = ""
            ' The kVA breakdown is produced only for calcType 0 with CheckBox65 ticked and at
            ' least one tallied value.
            If calcType = 0 And CheckBox65.Checked And ProtectionPerCircuit.Count > 0 Then
                If ProtectionPerCircuit.Count = 1 Then
                    For Each e As Double In ProtectionPerCircuit.Keys
                        ' With a single value, four circuits at 3 kVA give "4x3kVA=12kVA".
                        OthersCalc = ProtectionPerCircuit(e) & "x" & myRound(e, 1) & "kVA=" & myRound(ProtectionPerCircuit(e) * e, 1) & "kVA"
                    Next
                Else
                    ' With several values, each term is count × kVA and the total is appended. For
                    ' example, two circuits at 3 and one at 9 give "2x3kVA+1x9kVA=15kVA".
                    Dim e2Sum As Double = 0
                    For Each e As Double In ProtectionPerCircuit.Keys
                        e2Sum += ProtectionPerCircuit(e) * e
                        If OthersCalc = "" Then
                            OthersCalc = ProtectionPerCircuit(e) & "x" & myRound(e, 1) & "kVA"
                        Else
                            OthersCalc &= "+" & ProtectionPerCircuit(e) & "x" & myRound(e, 1) & "kVA"
                        End If
                    Next
                    OthersCalc += "=" + CStr(myRound(e2Sum, 1)) + "kVA"
                End If
                Dim tAdd As Boolean = False
                ' Three-phase kind "9" and single-phase kinds "1" and "2" always get the points
                ' count appended.
                If (type = 3 And kind = "9") OrElse (type = 1 And kind = "1") OrElse (type = 1 And kind = "2") Then
                    tAdd = True
                End If
                ' OthersCalc is non-empty at this point, so the suffix is also added whenever the
                ' points total differs from the circuit count. Three circuits with 12 points in
                ' all would add " (σημεία:12)". elementsCalced is not cleared in this method, so
                ' the total includes whatever it held before the first call.
                If tAdd OrElse (Not OtherCircuitCount = elementsCalced And OthersCalc <> "") Then
                    OthersCalc += " (σημεία:" + CStr(elementsCalced) + ")"
                End If
            Else
                ' In every other case, OthersCalc is just the points total.
                OthersCalc = CStr(elementsCalced)
            End If
        End If

    End Sub

End Class
