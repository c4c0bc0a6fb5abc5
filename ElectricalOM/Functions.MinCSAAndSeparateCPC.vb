' Works out the minimum protective-conductor cross-section for a cable, estimates reactance for an
' unknown cable from its size band, and supplies resistance/reactance pairs for protective
' conductors run separately from the circuit. getMinCSA_Table52_dot_3 reads a cable record as a
' Hashtable and branches on the machine-equipment flag, the AS/NZS mode, the regulation, the
' circuit category and the material. The R/X tables live in the module fields _CPCSeparateRX2
' (keyed in mm²) and _CPCSeparateRX2_AWA (keyed by AWG sizes converted to mm²). getCPCSeparateRX2
' builds both fields on first use. getRX2SeparateSpaced then picks the table, the
' "PVC"/"XLPE"/"GI" sub-table and one of three column pairs.
Imports System.Windows.Forms
Imports Schematics

Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Generics
Imports MiviTro.Serialize


Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Model
Imports JalnoRix


Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraSpreadsheet.Import.Xls
Imports ElectricalOMCommon.Housing_Data.Installationmethods
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Element_Data
Imports ElectricalOMCommon.Classes
Imports ElectricalOMCommon.Housing_Data
Imports ElectricalOMCommon.Data
Imports System.Collections.Generic
Imports ElectricalOMCommon.electrical_model
Imports ElectricalOMCommon.Code_Standard
Imports System.Drawing

Partial Module Functions

    ''' <summary>
    ''' Returns a minimum size in mm² by working through fixed cases in order. Flags that end the
    ''' search early (machine equipment, PFC or spare, AS/NZS flexible or new circuit, new-circuit
    ''' category) are tested before the material is checked. Only the final non-AS/NZS branch
    ''' collects its answer in r and returns it at the end. A Nothing typeElement skips every
    ''' category test and reaches the regulation/material fallback, unless AS/NZS mode is active.
    ''' </summary>
    Public Function getMinCSA_Table52_dot_3(cable_id As Integer, typeElement As ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType, Flexible_class_5 As Boolean, reg As GlobalData.EnumRegulation) As Double
        ' The cable record is a Hashtable indexed by string keys such as "element", "core",
        ' "insulation", "code" and "flexible_cable". A key that is absent reads back as Nothing,
        ' so a missing "element" makes the "Cu" test false.
        Dim cable As Hashtable = CType(ElectricalOMCommon.Electrical2OMeditionFunctions.cables(cable_id), Hashtable)
        ' An unknown cable id gives 1 mm² straight away, without looking at the circuit type or
        ' regulation.
        If cable Is Nothing Then Return 1
        Dim r As Double
        ' Machine-equipment circuits have their own ladder: any non-copper element gives 16.
        ' Copper gives 1 or 1.5 for core "S" and 0.75 for any other core value.
        If typeElement IsNot Nothing AndAlso typeElement.EN60204Device Then
            'pour Machine section minimale 16mm2 (52.3)
            If Not cable("element") = "Cu" Then Return 16

            ''CPC
            'For Flexible, section mini = 1mm2 
            If cable.ContainsKey("flexible_cable") Then
                ' Flexible_class_5 is passed by value, so this only changes the local copy used
                ' just below. A "flexible_cable" key therefore counts as class 5 even when the
                ' caller passed False.
                Flexible_class_5 = True
            End If

            ' Example: a copper record with core "S" and a "flexible_cable" key returns 1. The
            ' same record without the key, called with Flexible_class_5 False, returns 1.5.
            If cable("core") = "S" Then
                'For rigid, section mini = 1.5mm2
                If Flexible_class_5 Then
                    Return 1
                Else
                    Return 1.5
                End If
            Else
                Return 0.75
            End If

        Else
            ' PFC and spare circuits return 1 before the material is read, so an aluminium cable
            ' on such a circuit also gets 1.
            If typeElement IsNot Nothing AndAlso (typeElement.IsPFC OrElse typeElement.IsSpare) Then
                Return 1
            End If
            Dim copper As Boolean = True

            ' Anything other than an exact "Cu" element, including a missing key, is treated as
            ' non-copper from here on.
            If Not cable("element") = "Cu" Then copper = False

            ' In AS/NZS mode the order matters. Flexible cable (key or argument) returns 0.75 and
            ' the new-circuit category returns 0.5, both before the aluminium check. So a flexible
            ' aluminium cable gets 0.75, not 16.
            If GlobalData.IsASNZS3000() Then
                If cable.ContainsKey("flexible_cable") OrElse Flexible_class_5 Then 'Flexible class 5 Copper Ke cable flexible ke cable
                    Return 0.75
                ElseIf typeElement IsNot Nothing AndAlso typeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.aus_new_circuit Then
                    Return 0.5
                Else
                    ' Non-flexible aluminium outside the new-circuit category always returns 16
                    ' here, whatever the circuit category.
                    If copper = False Then Return 16 ' Not use 4mm2 for Aluminum
                    ' For copper, only the EVPoint category raises the minimum to 2.5. Every other
                    ' copper circuit, and a Nothing typeElement, gets 1.
                    If typeElement IsNot Nothing AndAlso (typeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.EVPoint OrElse typeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.EVPoint) Then
                        Return 2.5
                    Else
                        Return 1
                    End If
                End If
            Else

                If typeElement IsNot Nothing Then
                    ' Outside AS/NZS, the new-circuit category returns 0.1 before the flexible,
                    ' insulation or material checks.
                    If typeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.aus_new_circuit Then
                        Return 0.1
                    End If

                    ' A "flexible_cable" key sets 0.75 for every material and regulation, and the
                    ' MIC and regulation branches below are skipped.
                    If cable.ContainsKey("flexible_cable") Then
                        r = 0.75
                    ElseIf cable("insulation") = "MIC" AndAlso cable("code").ToString.Contains("Bare") Then
                        ' MIC-insulated records whose "code" text contains "Bare" get their own
                        ' ladder. For lighting circuits, copper gets 1.5 only under EU_Ger_EA; for
                        ' other circuits, copper gets 1.5 under UK or EU_Ger_EA. Aluminium gets 16
                        ' in both cases.
                        If typeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                            If copper Then
                                If reg = GlobalData.EnumRegulation.EU_Ger_EA Then
                                    r = 1.5
                                Else
                                    r = 1
                                End If
                            Else
                                r = 16
                            End If
                        Else
                            If copper Then
                                ' Example: a bare MIC copper cable on a non-lighting circuit gives
                                ' 1.5 under UK, but 1 under any regulation not listed in this
                                ' Case.
                                Select Case reg
                                    Case GlobalData.EnumRegulation.UK, GlobalData.EnumRegulation.EU_Ger_EA
                                        r = 1.5
                                    Case Else
                                        r = 1
                                End Select
                            Else
                                r = 16
                            End If
                        End If
                    Else

                        ' For ordinary cables, EU_Ger_EA takes precedence over the circuit
                        ' category: copper 1.5, aluminium 10. This is the only branch where
                        ' aluminium gets less than 16.
                        If reg = GlobalData.EnumRegulation.EU_Ger_EA Then
                            If copper Then
                                r = 1.5
                            Else
                                r = 10
                            End If
                        Else
                            ' Under other regulations, lighting copper gets 1 even under UK. A
                            ' non-lighting circuit gets 1.5 only under UK, so UK lighting and UK
                            ' power differ (1 against 1.5).
                            If typeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                                If copper Then
                                    r = 1
                                Else
                                    r = 16
                                End If
                            Else
                                If copper Then
                                    If reg = GlobalData.EnumRegulation.UK Then
                                        r = 1.5
                                    Else
                                        r = 1
                                    End If
                                Else
                                    r = 16
                                End If
                            End If
                        End If
                    End If
                ElseIf copper Then
                    ' Reached only when typeElement is Nothing. Copper gets 1.5 under UK or
                    ' EU_Ger_EA and 1 otherwise; aluminium gets 16.
                    Select Case reg
                        Case GlobalData.EnumRegulation.UK, GlobalData.EnumRegulation.EU_Ger_EA
                            r = 1.5
                        Case Else
                            r = 1
                    End Select
                Else
                    r = 16
                End If
                ' Every path through the non-AS/NZS branch assigns r before this point, so the
                ' Double default of 0 is never returned.
                Return r

            End If
        End If
    End Function

    ''' <summary>
    ''' Returns a fixed reactance for a size s by testing ascending upper bounds and returning at
    ''' the first bound s fits under; sizes above the last bound get the final constant. core = 0
    ''' uses the multicore ladder and any other value uses the single-core ladder. The values are
    ''' returned as written, not computed from the commented sums above them.
    ''' </summary>
    Public Function getXForUnknownCable(s As Double, core As Integer) As Double
        '0 multicoer
        If core = 0 Then
            '0.0819 Multi 
            '0.0462 single
            'for Multi core (jusk25mm    2 ) 9.7242+0.1292
            'for Multi core (jusk35mm    2 ) 9.7242+0.1241
            'for Multi core (jusk50mm    2 ) 9.7242+0.1196
            'for Multi core (jusk70mm    2 ) 9.7242+0.1161
            'for Multi core (jusk95mm    2 ) 9.7242+0.1131
            'for Multi core (jusk120mm   2 ) 9.7242+0.1109
            'for Multi core (jusk150mm   2 ) 9.7242+0.1094
            'for Multi core (jusk185mm   2 ) 9.7242+0.1077
            'for Multi core (jusk240mm   2 ) 9.7242+0.1059
            If s <= 25 Then Return 0.106
            ' Example: s = 60 passes 25, 35 and 50 and stops at 70, returning 0.097. Adjacent
            ' bands share values (35/50, 70/95), so sizes from 26 to 50 all give 0.101.
            If s <= 35 Then Return 0.101
            If s <= 50 Then Return 0.101
            If s <= 70 Then Return 0.097
            If s <= 95 Then Return 0.097
            If s <= 120 Then Return 0.0939
            If s <= 150 Then Return 0.0928
            If s <= 185 Then Return 0.0908
            If s <= 240 Then Return 0.0902
            ' Any multicore size above 240, and also zero or negative sizes (which stop at the
            ' first test), get a value without a range error.
            Return 0.09
        Else
            '29.8091 Single  25                8.3091+0.13
            '29.7146 Single  35                8.3091+0.1185
            '29.7298 Single  50                8.3091+0.1146

            If s <= 25 Then Return 0.0813
            ' Example for single-core: s = 60 gives 0.0751, and any size above 70 gives 0.075.
            If s <= 35 Then Return 0.0783
            If s <= 50 Then Return 0.0779
            If s <= 70 Then Return 0.0751
            Return 0.075
        End If
    End Function

    ''' <summary>
    ''' Returns the shared dictionaries themselves, not copies, so a caller that edits an entry
    ''' changes it for every later lookup. NEC selects the AWG-keyed table, otherwise the mm²-keyed
    ''' table is returned.
    ''' </summary>
    Public Function getCPCSeparateRX2(NEC As Boolean) As Dictionary(Of String, Dictionary(Of Double, Double()))
        ' Only _CPCSeparateRX2 is tested. Init_CPCSeparateRX2 always fills both fields together,
        ' so a Nothing here means neither table has been built yet.
        If _CPCSeparateRX2 Is Nothing Then Init_CPCSeparateRX2()
        If NEC Then Return _CPCSeparateRX2_AWA
        Return _CPCSeparateRX2
    End Function
    ''' <summary>
    ''' Rebuilds both tables from scratch, replacing any dictionaries handed out earlier. Each size
    ''' maps to six numbers read as three (R, X) pairs in Ω/km. getRX2SeparateSpaced chooses between
    ''' the pairs at offsets 0, 2 and 4 according to the configuration.
    ''' </summary>
    Public Sub Init_CPCSeparateRX2()
        _CPCSeparateRX2 = New Dictionary(Of String, Dictionary(Of Double, Double()))
        _CPCSeparateRX2_AWA = New Dictionary(Of String, Dictionary(Of Double, Double()))

        ' The NEC dictionaries go into _CPCSeparateRX2_AWA and the plain ones into
        ' _CPCSeparateRX2. All four are local until added under "PVC" or "XLPE".
        Dim CPCSeparateRX2_PVC As New Dictionary(Of Double, Double())
        Dim CPCSeparateRX2_PVC_NEC As New Dictionary(Of Double, Double())

        Dim CPCSeparateRX2_XLPE As New Dictionary(Of Double, Double())
        Dim CPCSeparateRX2_XLPE_NEC As New Dictionary(Of Double, Double())

        '1.Separate-conductor In air R,X (Ω/km)
        '------------------------------------------------------------------------------------------------------------------
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(18), {52.9992, 0.31666666666666665, 52.9992, 0.31666666666666665, 52.9992, 0.31666666666666665})
        ' Keys come from AWGtomm2, so an NEC lookup only hits when the caller passes exactly the
        ' converted value. Dictionary.Add throws if two sizes convert to the same key. In the NEC
        ' tables, all three pairs in each row are identical, so the chosen configuration does not
        ' change the result.
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(16), {33.3994, 0.31666666666666665, 33.3994, 0.31666666666666665, 33.3994, 0.31666666666666665})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(14), {20.8, 0.31666666666666665, 20.8, 0.31666666666666665, 20.8, 0.31666666666666665})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(12), {13.14, 0.295, 13.14, 0.295, 13.14, 0.295})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(10), {8.296, 0.2733333333333334, 8.296, 0.2733333333333334, 8.296, 0.2733333333333334})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(8), {5.158, 0.28500000000000003, 5.158, 0.28500000000000003, 5.158, 0.28500000000000003})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(6), {3.342, 0.2783333333333333, 3.342, 0.2783333333333333, 3.342, 0.2783333333333333})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(4), {2.106, 0.26166666666666666, 2.106, 0.26166666666666666, 2.106, 0.26166666666666666})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(3), {1.666, 0.25666666666666665, 1.666, 0.25666666666666665, 1.666, 0.25666666666666665})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(2), {1.322, 0.24666666666666665, 1.322, 0.24666666666666665, 1.322, 0.24666666666666665})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1), {1.048, 0.25166666666666665, 1.048, 0.25166666666666665, 1.048, 0.25166666666666665})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2("1/0"), {0.83, 0.23999999999999996, 0.83, 0.23999999999999996, 0.83, 0.23999999999999996})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2("2/0"), {0.658, 0.23499999999999996, 0.658, 0.23499999999999996, 0.658, 0.23499999999999996})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2("3/0"), {0.522, 0.23, 0.522, 0.23, 0.522, 0.23})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2("4/0"), {0.41, 0.225, 0.41, 0.225, 0.41, 0.225})

        ' The larger gauges are passed to AWGtomm2 as plain integers (250 to 2000), while the 1/0
        ' to 4/0 sizes are passed as strings.
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(250), {0.3506, 0.225, 0.3506, 0.225, 0.3506, 0.225})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(300), {0.2926, 0.225, 0.2926, 0.225, 0.2926, 0.225})

        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(350), {0.2504, 0.21833333333333335, 0.2504, 0.21833333333333335, 0.2504, 0.21833333333333335})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(400), {0.2168, 0.21833333333333335, 0.2168, 0.21833333333333335, 0.2168, 0.21833333333333335})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(500), {0.1738, 0.21333333333333335, 0.1738, 0.21333333333333335, 0.1738, 0.21333333333333335})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(600), {0.1464, 0.21333333333333335, 0.1464, 0.21333333333333335, 0.1464, 0.21333333333333335})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(700), {0.1244, 0.20833333333333334, 0.1244, 0.20833333333333334, 0.1244, 0.20833333333333334})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(750), {0.1158, 0.20833333333333334, 0.1158, 0.20833333333333334, 0.1158, 0.20833333333333334})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(800), {0.1088, 0.20833333333333334, 0.1088, 0.20833333333333334, 0.1088, 0.20833333333333334})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(900), {0.0962, 0.20833333333333334, 0.0962, 0.20833333333333334, 0.0962, 0.20833333333333334})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1000), {0.0868, 0.20166666666666666, 0.0868, 0.20166666666666666, 0.0868, 0.20166666666666666})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1250), {0.0694, 0.20166666666666666, 0.0694, 0.20166666666666666, 0.0694, 0.20166666666666666})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1500), {0.05628, 0.20166666666666666, 0.05628, 0.20166666666666666, 0.05628, 0.20166666666666666})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1750), {0.0482, 0.20166666666666666, 0.0482, 0.20166666666666666, 0.0482, 0.20166666666666666})
        CPCSeparateRX2_PVC_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(2000), {0.04218, 0.20166666666666666, 0.04218, 0.20166666666666666, 0.04218, 0.20166666666666666})
        '------------------------------------------------------------------------------------------------------------------

        '2.Separate-conductor In free air R,X (Ω/km)
        '------------------------------------------------------------------------------------------------------------------
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(18), {55.5678, 0.31666666666666665, 55.5678, 0.31666666666666665, 55.5678, 0.31666666666666665})
        ' The second NEC table has the same size keys and reactances as the first, with slightly
        ' higher resistances. It is stored under "XLPE".
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(16), {35.0182, 0.31666666666666665, 35.0182, 0.31666666666666665, 35.0182, 0.31666666666666665})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(14), {21.8078, 0.31666666666666665, 21.8078, 0.31666666666666665, 21.8078, 0.31666666666666665})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(12), {13.7766, 0.295, 13.7766, 0.295, 13.7766, 0.295})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(10), {8.698, 0.2733333333333334, 8.698, 0.2733333333333334, 8.698, 0.2733333333333334})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(8), {5.408, 0.28500000000000003, 5.408, 0.28500000000000003, 5.408, 0.28500000000000003})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(6), {3.504, 0.2783333333333333, 3.504, 0.2783333333333333, 3.504, 0.2783333333333333})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(4), {2.208, 0.26166666666666666, 2.208, 0.26166666666666666, 2.208, 0.26166666666666666})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(3), {1.7468, 0.25666666666666665, 1.7468, 0.25666666666666665, 1.7468, 0.25666666666666665})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(2), {1.386, 0.24666666666666665, 1.386, 0.24666666666666665, 1.386, 0.24666666666666665})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1), {1.0988, 0.25166666666666665, 1.0988, 0.25166666666666665, 1.0988, 0.25166666666666665})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2("1/0"), {0.8702, 0.23999999999999996, 0.8702, 0.23999999999999996, 0.8702, 0.23999999999999996})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2("2/0"), {0.6898, 0.23499999999999996, 0.6898, 0.23499999999999996, 0.6898, 0.23499999999999996})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2("3/0"), {0.5472, 0.23, 0.5472, 0.23, 0.5472, 0.23})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2("4/0"), {0.4298, 0.225, 0.4298, 0.225, 0.4298, 0.225})

        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(250), {0.3676, 0.225, 0.3676, 0.225, 0.3676, 0.225})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(300), {0.3068, 0.225, 0.3068, 0.225, 0.3068, 0.225})

        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(350), {0.2626, 0.21833333333333335, 0.2626, 0.21833333333333335, 0.2626, 0.21833333333333335})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(400), {0.2274, 0.21833333333333335, 0.2274, 0.21833333333333335, 0.2274, 0.21833333333333335})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(500), {0.1822, 0.21333333333333335, 0.1822, 0.21333333333333335, 0.1822, 0.21333333333333335})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(600), {0.1534, 0.21333333333333335, 0.1534, 0.21333333333333335, 0.1534, 0.21333333333333335})

        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(700), {0.1304, 0.20833333333333334, 0.1304, 0.20833333333333334, 0.1304, 0.20833333333333334})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(750), {0.1214, 0.20833333333333334, 0.1214, 0.20833333333333334, 0.1214, 0.20833333333333334})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(800), {0.114, 0.20833333333333334, 0.114, 0.20833333333333334, 0.114, 0.20833333333333334})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(900), {0.1008, 0.20833333333333334, 0.1008, 0.20833333333333334, 0.1008, 0.20833333333333334})

        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1000), {0.091, 0.20166666666666666, 0.091, 0.20166666666666666, 0.091, 0.20166666666666666})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1250), {0.0728, 0.20166666666666666, 0.0728, 0.20166666666666666, 0.0728, 0.20166666666666666})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1500), {0.059, 0.20166666666666666, 0.059, 0.20166666666666666, 0.059, 0.20166666666666666})
        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(1750), {0.0506, 0.20166666666666666, 0.0506, 0.20166666666666666, 0.0506, 0.20166666666666666})

        CPCSeparateRX2_XLPE_NEC.Add(ElectricalOMCommon.USA_Functions.AWGtomm2(2000), {0.0442, 0.20166666666666666, 0.0442, 0.20166666666666666, 0.0442, 0.20166666666666666})
        '------------------------------------------------------------------------------------------------------------------
        _CPCSeparateRX2_AWA.Add("PVC", CPCSeparateRX2_PVC_NEC)
        ' The NEC table now holds "PVC" and "XLPE". "GI" is added at the end, after the shared GI
        ' dictionary is built.
        _CPCSeparateRX2_AWA.Add("XLPE", CPCSeparateRX2_XLPE_NEC)


        '1.Separate-conductor In air R,X (Ω/km)
        '------------------------------------------------------------------------------------------------------------------
        CPCSeparateRX2_PVC.Add(1, {44, 0, 44, 0, 44, 0})
        ' mm² keys are plain literals, so getRX2SeparateSpaced matches them exactly (2.5 hits,
        ' 2.50001 does not). Up to 16 mm² every pair has X = 0 and the same R.
        CPCSeparateRX2_PVC.Add(1.5, {29, 0, 29, 0, 29, 0})
        CPCSeparateRX2_PVC.Add(2.5, {18, 0, 18, 0, 18, 0})
        CPCSeparateRX2_PVC.Add(4, {11, 0, 11, 0, 11, 0})
        CPCSeparateRX2_PVC.Add(6, {7.3, 0, 7.3, 0, 7.3, 0})
        CPCSeparateRX2_PVC.Add(10, {4.4, 0, 4.4, 0, 4.4, 0})
        CPCSeparateRX2_PVC.Add(16, {2.8, 0, 2.8, 0, 2.8, 0})
        ' From 25 mm² the three pairs differ: the third pair has the lowest reactance, and the
        ' first pair usually has the highest resistance.
        CPCSeparateRX2_PVC.Add(25, {1.8, 0.33, 1.75, 0.29, 1.75, 0.2})
        CPCSeparateRX2_PVC.Add(35, {1.3, 0.31, 1.25, 0.28, 1.25, 0.195})
        CPCSeparateRX2_PVC.Add(50, {0.95, 0.3, 0.93, 0.28, 0.93, 0.19})
        CPCSeparateRX2_PVC.Add(70, {0.65, 0.29, 0.63, 0.27, 0.63, 0.185})
        CPCSeparateRX2_PVC.Add(95, {0.49, 0.28, 0.47, 0.27, 0.47, 0.18})
        CPCSeparateRX2_PVC.Add(120, {0.39, 0.27, 0.37, 0.26, 0.37, 0.175})
        CPCSeparateRX2_PVC.Add(150, {0.31, 0.27, 0.29, 0.26, 0.3, 0.175})
        CPCSeparateRX2_PVC.Add(185, {0.25, 0.27, 0.24, 0.26, 0.24, 0.17})
        CPCSeparateRX2_PVC.Add(240, {0.195, 0.26, 0.185, 0.25, 0.185, 0.165})
        CPCSeparateRX2_PVC.Add(300, {0.16, 0.26, 0.15, 0.25, 0.15, 0.165})
        CPCSeparateRX2_PVC.Add(400, {0.13, 0.26, 0.115, 0.25, 0.12, 0.16})
        CPCSeparateRX2_PVC.Add(500, {0.11, 0.26, 0.093, 0.24, 0.098, 0.155})
        CPCSeparateRX2_PVC.Add(630, {0.094, 0.25, 0.076, 0.24, 0.081, 0.155})
        CPCSeparateRX2_PVC.Add(800, {0.061, 0.24, 0.061, 0.24, 0.068, 0.15})
        CPCSeparateRX2_PVC.Add(1000, {0.05, 0.24, 0.05, 0.24, 0.059, 0.15})
        '------------------------------------------------------------------------------------------------------------------

        '2.Separate-conductor In BS7671
        '------------------------------------------------------------------------------------------------------------------
        CPCSeparateRX2_XLPE.Add(1, {46, 0, 46, 0, 46, 0})
        ' The mm² "XLPE" table has the same keys as the "PVC" table, so a size found in one is
        ' also found in the other.
        CPCSeparateRX2_XLPE.Add(1.5, {31, 0, 31, 0, 31, 0})
        CPCSeparateRX2_XLPE.Add(2.5, {19, 0, 19, 0, 19, 0})
        CPCSeparateRX2_XLPE.Add(4, {12, 0, 12, 0, 12, 0})
        CPCSeparateRX2_XLPE.Add(6, {7.9, 0, 7.9, 0, 7.9, 0})
        CPCSeparateRX2_XLPE.Add(10, {4.7, 0, 4.7, 0, 4.7, 0})
        CPCSeparateRX2_XLPE.Add(16, {2.9, 0, 2.9, 0, 2.9, 0})
        CPCSeparateRX2_XLPE.Add(25, {1.85, 0.31, 1.85, 0.28, 1.85, 0.19})
        CPCSeparateRX2_XLPE.Add(35, {1.35, 0.29, 1.35, 0.27, 1.35, 0.18})
        CPCSeparateRX2_XLPE.Add(50, {1, 0.29, 0.99, 0.27, 0.99, 0.18})
        CPCSeparateRX2_XLPE.Add(70, {0.7, 0.28, 0.68, 0.26, 0.68, 0.175})
        CPCSeparateRX2_XLPE.Add(95, {0.51, 0.27, 0.49, 0.26, 0.49, 0.17})
        CPCSeparateRX2_XLPE.Add(120, {0.41, 0.26, 0.39, 0.25, 0.39, 0.165})
        CPCSeparateRX2_XLPE.Add(150, {0.33, 0.26, 0.32, 0.25, 0.32, 0.165})
        CPCSeparateRX2_XLPE.Add(185, {0.27, 0.26, 0.25, 0.25, 0.26, 0.165})
        CPCSeparateRX2_XLPE.Add(240, {0.21, 0.26, 0.195, 0.25, 0.2, 0.16})
        CPCSeparateRX2_XLPE.Add(300, {0.175, 0.25, 0.155, 0.25, 0.16, 0.16})
        CPCSeparateRX2_XLPE.Add(400, {0.14, 0.25, 0.125, 0.24, 0.13, 0.155})
        CPCSeparateRX2_XLPE.Add(500, {0.12, 0.25, 0.098, 0.24, 0.105, 0.155})
        CPCSeparateRX2_XLPE.Add(630, {0.1, 0.25, 0.078, 0.24, 0.086, 0.155})
        CPCSeparateRX2_XLPE.Add(800, {0.064, 0.24, 0.064, 0.24, 0.072, 0.15})
        CPCSeparateRX2_XLPE.Add(1000, {0.054, 0.24, 0.054, 0.24, 0.063, 0.15})
        '------------------------------------------------------------------------------------------------------------------
        _CPCSeparateRX2.Add("PVC", CPCSeparateRX2_PVC)
        ' Only "PVC" and "XLPE" exist so far. A "GI" lookup made before the next block runs would
        ' throw KeyNotFoundException.
        _CPCSeparateRX2.Add("XLPE", CPCSeparateRX2_XLPE)


        ' GI rows are not taken from a table of values. Each R is derived from one constant
        ' divided by the size, so resistance falls in inverse proportion to size.
        Dim GICPCSeparateRX2_spaced As New Dictionary(Of Double, Double())


        ' tmpRI is 331.2 and tmpRX is 0.0006 for every GI row. The third pair's X is 0 in each
        ' row.
        Dim tmpRI As Double = 276 * 1.2
        Dim tmpRX As Double = 0.0006
        Dim size As Double = 75
        ' Example: size 75 gives R = 331.2 / 75 = 4.416 in every pair, stored as {4.416, 0.0006,
        ' 4.416, 0.0006, 4.416, 0}.
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        '            s150: 306 276
        size = 150
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        '
        '            s250:306 276
        size = 250
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        '            s120_2:200 276
        '            s240_2:200 276
        size = 192
        ' size 192 gives R = 331.2 / 192 = 1.725, and 320 gives 1.035. The sizes are not added in
        ' ascending order; this does not matter, because lookups are by exact key.
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        'eyebolts  414 276
        'Back 306-1.25+0.4
        '            s200_2:276 276
        size = 320
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        'eyebolts  414 276
        'Back 306-1.25+0.4
        '            s120_3:200 276
        '            s240_3:200 276
        size = 240
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        '            s320_3:276 276
        size = 400
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        '            s120_4:200 276
        '            s240_4:200 276
        size = 300
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        '            s400_4:276 276
        size = 500
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        size = 600
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        size = 650
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        ' Each size may appear only once: reusing a value already added (for example a second 450)
        ' would make Add throw.
        size = 450
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        size = 750
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        size = 900
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        size = 1000
        GICPCSeparateRX2_spaced.Add(size, {(tmpRI / size), tmpRX, (tmpRI / size), tmpRX, (tmpRI / size), 0})
        ' The same GI dictionary instance goes into both tables, so GI lookups give identical
        ' results whether NEC is True or False.
        _CPCSeparateRX2.Add("GI", GICPCSeparateRX2_spaced)
        _CPCSeparateRX2_AWA.Add("GI", GICPCSeparateRX2_spaced)
    End Sub
    ''' <summary>
    ''' Returns a two-element {R, X} array for one size, or Nothing when the size is not an exact
    ''' key of the chosen sub-table, so callers must check for Nothing. The table is chosen by NEC
    ''' and the sub-table by element and insulation. The column pair is chosen by the element and
    ''' the configuration.
    ''' </summary>
    Public Function getRX2SeparateSpaced(NEC As Boolean, size As Double, CPC_Insulation As ElectricalOMCommon.element.CPC_Insulation, config As ElectricalOMCommon.element.CPCConfigEnum, Copper As Boolean, CPC_ELEMENT As ElectricalOMCommon.element.CPC_Element) As Double()
        ' GI is tested before insulation, so a GI element always uses "GI" even if XLPE insulation
        ' is passed. Every insulation value other than XLPE falls back to "PVC".
        Dim CPCSeparateRX2 As String = "PVC"
        If CPC_ELEMENT = ElectricalOMCommon.element.CPC_Element.GI Then
            CPCSeparateRX2 = "GI"
        ElseIf CPC_Insulation = ElectricalOMCommon.element.CPC_Insulation.XLPE Then
            CPCSeparateRX2 = "XLPE"
        End If
        ' ContainsKey compares Double keys exactly. With NEC, the size has to be the value
        ' AWGtomm2 produced for the table, not a rounded mm² figure.
        If getCPCSeparateRX2(NEC)(CPCSeparateRX2).ContainsKey(size) = False Then Return Nothing
        Dim index As Integer = 0

        ' Pair 0 is the default, s120_2 (and every GI lookup) uses pair 2, and s200_2 uses pair 4.
        ' Because GI forces pair 2, a GI result is always {331.2 / size, 0.0006}; for example,
        ' size 150 gives {2.208, 0.0006}.
        If CPC_ELEMENT = ElectricalOMCommon.element.CPC_Element.GI OrElse config = ElectricalOMCommon.element.CPCConfigEnum.s120_2 Then
            index = 2
        ElseIf config = ElectricalOMCommon.element.CPCConfigEnum.s200_2 Then
            index = 4
        End If

        ' Both elements come from the same row, at index and index + 1. index is at most 4, so
        ' index + 1 stays within the six-element array.
        Return {getCPCSeparateRX2(NEC)(CPCSeparateRX2)(size)(index), getCPCSeparateRX2(NEC)(CPCSeparateRX2)(size)(index + 1)}
    End Function

End Module
