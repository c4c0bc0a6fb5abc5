' Turns a circuit element's already computed protection, load current, cable, earthing and
' impedance values into display strings, plus one dictionary, for the RVT_ exports. Each function
' reads properties of Me and builds text from them. Protective-device text appears only when
' useCPD is set. Figures that exist only for distribution boards are read by casting Me to db when
' TreeNodeType is DB. Earthing outputs become "-" when VoltsEarth does not exceed
' MinVoltsForEarth.
Imports System.Math
Imports ElectricalOMCommon.Data.Devices
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.DeviceIn
Imports ElectricalOMCommon.Tree

Partial Public Class element
    Inherits Tree.TreeNode
    Implements System.Runtime.Serialization.ISerializable


    'Minimum Area (phase) Calculation

    'Minimum Area (phase) + Earthing Calculation

    'Impedance Calculation

    'External Impedance Calculation

    'Minimum Area (phase) + Earthing + installation Details Calculation


    ''New Calculations 18-01-2016
    ''End of New Calculations 18-01-2016

    ''New Calculations 13-09-2017 (MOTOR)

#Region "RVT"
    ''' <summary>
    ''' Gives the device family type, a space, then CPDPoles with "P" appended, for example a type
    ''' followed by "4P" when CPDPoles is 4. The result is empty when useCPD is false.
    ''' </summary>
    Public Function RVT_ProtectiveDeviceType() As String
        Dim s As String = ""
        With Me
            If Me.useCPD Then
                s = .DeviceInSC.DeviceFamelyType.ToString + " " + CStr(.CPDPoles) + "P"
            End If
        End With
        Return s
    End Function


    ''' <summary>
    ''' Same as RVT_ProtectiveDeviceType but without the pole suffix; empty when no protective
    ''' device is used.
    ''' </summary>
    Public Function RVT_ProtectiveDeviceTypeSimple() As String
        Dim s As String = ""
        With Me
            If Me.useCPD Then
                s = .DeviceInSC.DeviceFamelyType.ToString
            End If
        End With
        Return s
    End Function


    ''' <summary>
    ''' Returns the device's MCB curve text as stored, or an empty string when useCPD is false.
    ''' </summary>
    Public Function RVT_ProtectiveDeviceCurve() As String
        Dim s As String = ""
        With Me
            If Me.useCPD Then
                s = .DeviceInSC.MCBCurveType
            End If
        End With
        Return s
    End Function


    Public Function RVT_ProtectiveDevicePoles() As String
        Dim s As String = ""
        With Me
            If Me.useCPD Then
                s = CStr(.CPDPoles) + "P"
                ' This is a single-line If whose Else holds another If, so P5 wins over P3 and
                ' either flag replaces the CPDPoles text. For example, CPDPoles 4 with P3 set
                ' gives "3P".
                If DeviceInSC.P5 Then s = "5P" Else If DeviceInSC.P3 Then s = "3P"
            End If
        End With
        Return s
    End Function
    Public Function RVT_ProtectiveDeviceBSEN() As String
        ' Reads the backing field _useCPD instead of the useCPD property that the neighbouring
        ' functions test.
        If Me._useCPD Then
            Return Me.DeviceInSC.DeviceFamelyParent.Compliance
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds "manufacturer, family". When ParallelProtection is above 1 it adds the count and
    ''' derating, e.g. 2 and 0.9 give "... -  Parallel assembly: 2x / de-rating factor: 0.9".
    ''' </summary>
    Public Function RVT_ProtectiveDeviceDetails() As String
        Dim s As String = ""
        If Me.useCPD Then
            s = DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name + ", " + DeviceInSC.DeviceFamelyParent.Name
            If Me.ParallelProtection > 1 Then
                s = s + " -  Parallel assembly: " + CStr(Me.ParallelProtection) + "x / de-rating factor: " + CStr(Me.ParallelProtectionDerating)
            End If
        End If
        Return s
    End Function
    Public Function RVT_ProtectiveDeviceDetailsIncomer() As String
        Dim s As String = ""


        ' Only distribution boards have an incomer device. Every other node type returns an empty
        ' string.
        If Me.TreeNodeType = EnumTreeNodeType.DB Then
            ' The cast assumes every node whose TreeNodeType is DB is a db instance.
            With CType(Me, db)
                If .useIncomerSC Then

                    s = .DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name + ", " + .DeviceInIncomerSC.DeviceFamelyParent.Name

                    If .ParallelProtectionIncomer > 1 Then
                        s = s + " -  Parallel assembly: " + CStr(.ParallelProtectionIncomer) + "x / de-rating factor: " + CStr(.ParallelProtectionDeratingIncomer)
                    End If
                End If

            End With

        End If


        Return s
    End Function

    Public Function RVT_RCDmA() As String
        Dim s As String = ""
        ' The device's residual current rating comes first when a CPD is used and the rating is
        ' positive. Otherwise the element's own IDn_RCD is used if _use_rcd is set. If neither
        ' holds, the result is empty.
        If useCPD AndAlso DeviceInSC.IDn_RCD(DeviceSettings) > 0 Then
            s = DeviceInSC.IDn_RCD(DeviceSettings).ToString
        ElseIf _use_rcd Then
            s = IDn_RCD.ToString
        End If
        Return s
    End Function
    ''' <summary>
    ''' Returns four fixed keys: installation, total CPC area, conductor text and armour text. All
    ''' four keys are present on every path, so callers can index them directly.
    ''' </summary>
    Public Function RVT_CPCInstallation() As Dictionary(Of String, String)
        With Me
            Dim cpc_installation As String = .CPC_Installation.ToLower

            Dim d As New Dictionary(Of String, String)
            d.Add("CPC_installation", "")
            d.Add("CPC_total", "")
            d.Add("CPC_conductor", "")
            d.Add("CPC_armour", "")

            ' When earth voltage is at or below the threshold, there is no CPC to report. All four
            ' entries become "-" and the function returns early.
            If .VoltsEarth <= .MinVoltsForEarth() Then
                d("CPC_installation") = "-"
                d("CPC_total") = "-"
                d("CPC_conductor") = "-"
                d("CPC_armour") = "-"
                Return d
            Else
                d("CPC_installation") = .CPC_Installation

                ' The core-count note is added only for "integral" installations with parallel CPC
                ' cores enabled and more than one core. Matching uses the lower-cased copy, so it
                ' ignores case.
                If cpc_installation.Contains("integral") AndAlso .UseParallelCPCCores AndAlso .ParallelCPCCores > 1 Then
                    d("CPC_installation") += " (" + CStr(.ParallelCPCCores) + " cores for cpc)"
                End If

                d("CPC_total") = CStr(Math.Round(.total_s2, 2))

                ' A busbar linked to a BusbarId has no separate conductor or armour figures.
                If .IsBusbar AndAlso .BusbarId <> "" Then
                    d("CPC_conductor") = "-"
                    d("CPC_armour") = "-"
                Else


                    ' Conductor size, prefixed by the parallel count, e.g. ParallelCPC 2 and s2 16
                    ' give "2x16". A zero or negative s2 gives "0".
                    If .s2 > 0 Then
                        If .ParallelCPC > 1 Then
                            d("CPC_conductor") = CStr(.ParallelCPC) + "x" + CStr(.s2)
                        Else
                            d("CPC_conductor") = CStr(.s2)
                        End If


                    Else
                        d("CPC_conductor") = CStr(0)
                    End If


                    ' For integral CPCs with a positive CPC_In, the in-core figure is appended
                    ' when the installation is also "separate"; otherwise it replaces the
                    ' conductor text. Without CPC_In, mixed integral/separate installations append
                    ' the phase size s1, e.g. 3 cores and s1 2.5 give " In: 3x2.5".
                    If .CPC_In > 0 AndAlso cpc_installation.Contains("integral") Then
                        If cpc_installation.Contains("separate") Then
                            d("CPC_conductor") += " In: " + CStr(.CPC_In)
                        Else
                            d("CPC_conductor") = "In: " + CStr(.CPC_In)
                        End If

                    ElseIf cpc_installation.Contains("separate") AndAlso cpc_installation.Contains("integral") Then
                        If .ParallelCPCCores > 1 Then
                            d("CPC_conductor") += " In: " + CStr(.ParallelCPCCores) + "x" + CStr(.s1)

                        Else
                            d("CPC_conductor") += " In:" + CStr(.s1)


                        End If

                    End If


                    ' Metallic CPCs report the armour diameter. The label is the first keyword
                    ' matched in the order armour, conduit, trunking, sheath, case, so "armour"
                    ' wins over the others. A description containing only "metal" shows the
                    ' diameter with no label.
                    If cpc_installation.Contains("metal") _
                    OrElse cpc_installation.Contains("armour") _
                        OrElse cpc_installation.Contains("sheath") _
                           OrElse cpc_installation.Contains("case") Then

                        Dim s As String = ""
                        If cpc_installation.Contains("armour") Then
                            s = "armour"
                        ElseIf cpc_installation.Contains("conduit") Then
                            s = "conduit"
                        ElseIf cpc_installation.Contains("trunking") Then
                            s = "trunking"
                        ElseIf cpc_installation.Contains("sheath") Then
                            s = "sheath"
                        ElseIf cpc_installation.Contains("case") Then
                            s = "case"

                        End If

                        d("CPC_armour") = CStr(.cable_armour_diameter)

                        If s.Length > 0 Then
                            d("CPC_armour") += " (" + s + ")"
                        End If
                    Else
                        d("CPC_armour") = CStr(0)
                    End If


                End If

                Return d


            End If
        End With
    End Function
    ''' <summary>
    ''' Builds the supply description with voltages from getVolts. The earth-meter suffix is added
    ''' only when CTE is set and shows VoltsEarth to one decimal place.
    ''' </summary>
    Public Function RVT_PhaseVoltage() As String
        Dim s As String = ""
        Dim l As String = ""
        With Me
            Dim meter As String = ""
            If .CTE Then
                meter = " | E@" + CStr(Math.Round(.VoltsEarth, 1)) + "V"
            End If
            ' For single-phase circuits the phase label comes from the element colour: Sienna for
            ' L1, Black for L2, Gray for L3. Any other colour leaves the label empty, so the text
            ' ends in "/ ".
            If .type = 1 Then  'is one
                If .Color = Drawing.Color.Sienna Then
                    l = "L1"
                ElseIf .Color = Drawing.Color.Black Then
                    l = "L2"
                ElseIf .Color = Drawing.Color.Gray Then
                    l = "L3"


                End If

                If .DC Then
                    s = "DC" + " (" + CStr(getVolts(Me, 1, False)) + "V" + meter + ")"
                Else
                    s = "1Ph + N" + " (" + CStr(getVolts(Me, 1, False)) + "V" + meter + ")" + " / " + l


                End If


            ' A three-phase type whose final-circuit setting is DP is shown as two-phase, with
            ' TwoPhaseType as the label.
            ElseIf .type = 3 AndAlso .TypeElement IsNot Nothing AndAlso .TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP Then
                l = .TwoPhaseType
                s = "2Ph" + " (" + CStr(getVolts(Me, 3, False)) + "V" + meter + ")" + " / " + .TwoPhaseType

            Else


                l = "L1,L2,L3"
                ' No neutral is shown for final circuits set to TP or for boards that are only
                ' three-phase. Each AndAlso short-circuits on the node-type test, so the db cast
                ' runs only for DB nodes. Every other case lists both the line and the phase
                ' voltage.
                If (.TreeNodeType = EnumTreeNodeType.FC AndAlso .TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP) _
                    Or (.TreeNodeType = EnumTreeNodeType.DB AndAlso CType(Me, db).PhaseType = db.EnumPhaseType.OnlyThreePhase) Then

                    s = "3Ph" + " (" + CStr(getVolts(Me, 3, False)) + "V" + meter + ")" + " / " + l

                Else
                    s = "3Ph + N" + " (" + CStr(getVolts(Me, 3, False)) + "V" + " and " + CStr(getVolts(Me, 1, False)) + "V" + meter + ")" + " / " + l

                End If

            End If

        End With

        Return s
    End Function
    ''' <summary>
    ''' Boards use kind_description. Other nodes use the final-circuit type description, plus the
    ''' power-factor setting for PFC types or the motor type and efficiency for non-spare motors.
    ''' The PFC text is English when lang is "_en" and Greek otherwise.
    ''' </summary>
    Public Function RVT_CircuitType() As String
        With Me
            Dim s As String = ""
            If .TreeNodeType = EnumTreeNodeType.DB Then
                s = .kind_description
            Else
                s = .TypeElement.Description
                If .TypeElement.IsPFC Then
                    If lang = "_en" Then
                        s = s + ". Cosφ correction setting " + CStr(.pf)
                    Else
                        s = s + ". Cosφ ρύθμιση διόρθωσης " + CStr(.pf)
                    End If
                ElseIf Not .TypeElement.IsSpare AndAlso .TypeElement.IsMotor Then

                    s = s + " Type " + .MotorType + " Efficiency = " + CStr(.MotorEfficiency)
                End If
            End If

            Return s
        End With
    End Function

    ''' <summary>
    ''' The design current is scaled before display: 1.8 for final circuits with lighting gear
    ''' losses, 1.25 for NEC continuous loads. Gear losses are checked first, so Ib 10 with gear
    ''' losses gives "18".
    ''' </summary>
    Public Function RVT_Ib() As String
        Dim s As String = ""
        Dim fc_lighting As Double = 1
        With Me

            If Me.TreeNodeType = EnumTreeNodeType.FC Then
                If Me.TypeElement.LightingWithGearLosses Then
                    fc_lighting = 1.8
                ElseIf GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA AndAlso Me.NECContLoad Then
                    fc_lighting = 1.25

                End If
            End If
            s = CStr(myRound(.Ib * fc_lighting, 2))

        End With

        Return s
    End Function
    ''' <summary>
    ''' Boards report the per-phase current. Every other node repeats Ib on each phase, and
    ''' RVT_Ib_L2 and RVT_Ib_L3 follow the same rule.
    ''' </summary>
    Public Function RVT_Ib_L1() As String
        Dim s As String = ""
        With Me
            If Me.TreeNodeType = EnumTreeNodeType.DB Then
                s = CStr(myRound(.IB_L1, 2))
            Else
                s = CStr(myRound(.Ib, 2))
            End If
        End With

        Return s
    End Function
    Public Function RVT_Ib_L2() As String
        Dim s As String = ""
        With Me
            If Me.TreeNodeType = EnumTreeNodeType.DB Then
                s = CStr(myRound(.IB_L2, 2))
            Else
                s = CStr(myRound(.Ib, 2))
            End If
        End With

        Return s
    End Function
    Public Function RVT_Ib_L3() As String
        Dim s As String = ""
        With Me
            If Me.TreeNodeType = EnumTreeNodeType.DB Then
                s = CStr(myRound(.IB_L3, 2))
            Else
                s = CStr(myRound(.Ib, 2))
            End If
        End With

        Return s
    End Function
    ''' <summary>
    ''' A single-phase circuit's neutral carries Ib. A multi-phase board reports IB_N, rounded with
    ''' Math.Round rather than myRound. Other multi-phase nodes give 0.
    ''' </summary>
    Public Function RVT_Ib_N() As String
        Dim s As String = ""

        With Me
            If .type = 1 Then
                s = CStr(myRound(.Ib, 2))
            Else
                If Me.TreeNodeType = EnumTreeNodeType.DB Then
                    s = CStr(Math.Round(.IB_N, 2))
                Else
                    s = CStr(0)
                End If
            End If

        End With

        Return s
    End Function
    ''' <summary>
    ''' Precedence is incomer protective device, then incomer earth device, then isolating switch
    ''' with its rating in amps. Boards with none of these, and non-board nodes, give "N/A".
    ''' </summary>
    Public Function RVT_IncomerDevice() As String
        If TypeOf Me Is db Then
            With CType(Me, db)
                If .useIncomerSC Then
                    Return .protection_description_incomer(True, False)
                ElseIf .useIncomerEarth Then
                    Return .IncomerDescriptionEARTH(True)
                ElseIf .use_isolating_switch Then
                    Return .isolating_switch_type + " " + CStr(.isolating_switch_ampare) + "A"
                Else
                    Return "N/A"
                End If

            End With
        Else
            Return "N/A"
        End If

    End Function
    Public Function RVT_Iz() As String
        Dim s As String = ""
        With Me
            s = CStr(myRound(.Iz, 2))
            ' The total multiplies the rounded Iz, e.g. 2 cables of 40.123 give "40.12
            ' (2x40.12=80.24)".
            If .ParallelCables > 1 Then
                s += " (" + CStr(.ParallelCables) + "x" + CStr(myRound(.Iz, 2)) + "=" + CStr(.ParallelCables * myRound(.Iz, 2)) + ")"
            End If
        End With
        Return s
    End Function
    ''' <summary>
    ''' Same layout as RVT_Iz, but uses it unrounded.
    ''' </summary>
    Public Function RVT_It() As String
        Dim s As String = ""
        With Me
            s = CStr(.it)
            If .ParallelCables > 1 Then
                s += " (" + CStr(.ParallelCables) + "x" + CStr(.it) + "=" + CStr(.ParallelCables * .it) + ")"
            End If
        End With
        Return s
    End Function
    ''' <summary>
    ''' The impedance magnitude is sqrt(R1² + (X1·m)²), where m scales the reactance. For example,
    ''' R1 0.3, X1 0.04 and m 1 give sqrt(0.0916), shown as "0.30265".
    ''' </summary>
    Public Function RVT_PhaseConsuctorImpedance(FreqXMultiplier As Double) As String
        With Me
            Dim z1_value As Double = Math.Sqrt(.R1 * .R1 + .X1 * FreqXMultiplier * .X1 * FreqXMultiplier)
            Return CStr(myRound(z1_value, 5))
        End With

    End Function
    ''' <summary>
    ''' Same calculation with R2 and X2, but returns "-" when earth voltage is at or below the
    ''' threshold, matching RVT_CPCInstallation.
    ''' </summary>
    Public Function RVT_EarthingConsuctorImpedance(FreqXMultiplier As Double) As String
        With Me
            If .VoltsEarth <= .MinVoltsForEarth() Then
                Return "-"
            End If
            Dim z2_value As Double = Math.Sqrt(.R2 * .R2 + .X2 * FreqXMultiplier * .X2 * FreqXMultiplier)
            Return CStr(myRound(z2_value, 5))
        End With

    End Function
    ''' <summary>
    ''' Magnitude of the external earth-fault impedance from Re_earth_min and Xe_earth, rounded to
    ''' four decimals.
    ''' </summary>
    Public Function RVT_ExternalImpedanceEarthFault(FreqXMultiplier As Double) As String
        With Me

            Dim imp As Double = Math.Sqrt(.Re_earth_min * .Re_earth_min + .Xe_earth * .Xe_earth)
            Return CStr(myRound(imp, 4))

        End With

    End Function
    ''' <summary>
    ''' Magnitude of the external phase-fault impedance from Re_circuit_min and Xe_circuit, rounded
    ''' to four decimals.
    ''' </summary>
    Public Function RVT_ExternalImpedancePahseFault(FreqXMultiplier As Double) As String
        With Me

            Dim imp As Double = Math.Sqrt(.Re_circuit_min * .Re_circuit_min + .Xe_circuit * .Xe_circuit)
            Return CStr(myRound(imp, 4))

        End With

    End Function
    ''' <summary>
    ''' A Nothing note becomes an empty string, so callers never receive Nothing.
    ''' </summary>
    Public Function RVT_NotesForSchematic() As String
        If Me.NotesForSchematic Is Nothing Then Return ""
        Return Me.NotesForSchematic
    End Function

    ''' <summary>
    ''' Reads the _Remarks backing field and replaces Nothing with an empty string.
    ''' </summary>
    Public Function RVT_CableRemarks() As String
        If Me._Remarks Is Nothing Then Return ""
        Return Me._Remarks
    End Function
#End Region

End Class
