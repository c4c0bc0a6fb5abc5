' Works out how many conductors and cables a circuit puts into a conduit or trunking, looks up
' cable records by code, rewrites supply and installation descriptions between English and Greek,
' rounds numbers in stages, and picks a Cc1 value from fixed tables. The conductor count depends
' only on its arguments plus a few fixed cable codes. getCable and getCableIndex both scan the
' shared cables collection, and only getCable remembers its hits in CableCodes. The two language
' functions change the object passed in according to the shared lang value and return 0.
Imports System.Math
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Data.FinalCircuits
Imports System.IO.Stream
Imports System.Runtime.InteropServices
Imports MiviTro

Partial Public Module Electrical2OMeditionFunctions

    ''' <summary>
    ''' Returns a list in the order {k02, k03, k01}, which is not the order they are declared in.
    ''' Index 0 is the cores per cable, index 1 the number of identical cables and index 2 the
    ''' carrying count. The CPC table sets k02 and k03 first. Star-delta, changed-neutral,
    ''' cable-code and extra-core adjustments then change them, in that order. Each step works on
    ''' the result of the one before, so moving a block changes the totals.
    ''' </summary>
    Public Function getNumberOfCablesForConduit(useParallelCables As Boolean, ParallelCables As Integer, UseChangedNeutral As Boolean, ring As Integer, CPC_Installation As String, type As Integer, cable_core As Integer, cable_code As String, ThreePaseSetting As FinalCircuitType.EnumThreePhaseSettings, elementName As String, method As Integer, isStarDelta As Boolean, PhaseType As Integer, default_cpc As Boolean, ExtraCores As Integer, groupdCircuits As Integer, VFD_Cable As Boolean, duct_cofiguration As Integer) As List(Of Integer)

        Dim k01 As Integer = 1 'CurrentCarringConductorsCount
        Dim k02 As Integer = 1 'Phases_or_Cores_in_same_Cable
        Dim k03 As Integer = 1 'Number_Of_Same_Cables

        ' For methods 22 and 24, parallel cables and ring are ignored and k01 is the number of
        ' circuits per duct, rounded up. For example, groupdCircuits 5 with duct_cofiguration 2
        ' gives Ceiling(2.5) = 3. A duct_cofiguration of 0 or less leaves k01 at 1, so there is no
        ' division by zero.
        If method = 22 OrElse method = 24 Then
            k01 = 1
            If duct_cofiguration > 0 Then
                k01 = Ceiling(groupdCircuits / duct_cofiguration)
            End If
        Else
            ' For every other method k01 is at least groupdCircuits. Ring 1 with parallel cables
            ' starts from ParallelCables. Ring 4 doubles it, so 3 parallel cables give 6. Ring 4
            ' without parallel cables gives 2. For example, ring 4, no parallel cables and 5
            ' grouped circuits give Max(2, 5) = 5.
            If useParallelCables And ring = 1 Then
                k01 = ParallelCables
                k01 = Math.Max(k01, groupdCircuits)
            ElseIf useParallelCables And ring = 4 Then
                k01 = ParallelCables * 2
                k01 = Math.Max(k01, groupdCircuits)
            ElseIf ring = 4 Then
                k01 = 2
                k01 = Math.Max(k01, groupdCircuits)
            Else
                k01 = Math.Max(k01, groupdCircuits)
            End If
        End If


        ' The CPC text must equal one of the listed English or Greek strings exactly. Any other
        ' text leaves k02 and k03 at 1. Most branches split three ways: type 1 or type 3 set to
        ' DP, then TP for elements whose name does not start with "DB", then everything else. When
        ' cable_core is 0 the count goes into k03 as separate cables. Otherwise it goes into k02
        ' as cores of one cable, with the other value at 1.
        If CPC_Installation = "Separate conductor" OrElse CPC_Installation = "Χωριστά από το καλώδιο" Then
            ' The TP test calls elementName.StartsWith, so elementName must not be Nothing when
            ' the first test fails. The same holds in every CPC branch below.
            If type = 1 Or (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 2
                Else
                    ' default_cpc adds a third core to a two-core multicore cable. It has this
                    ' effect only in the single-phase case of the separate conductor, metallic
                    ' conduit and metallic trunking branches.
                    If default_cpc Then
                        k02 = 3
                    Else
                        k02 = 2
                    End If
                    k03 = 1
                End If
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 3
                Else
                    k02 = 3
                    k03 = 1
                End If
            Else
                ' PhaseType 0 counts one more conductor than any other PhaseType. Here a multicore
                ' cable gets 4 cores and not 3, and single-core cabling gets 4 cables and not 3.
                If cable_core = 0 Then
                    k02 = 1
                    If PhaseType = 0 Then
                        k03 = 4
                    Else
                        k03 = 3
                    End If
                Else
                    If PhaseType = 0 Then
                        k02 = 4
                    Else
                        k02 = 3
                    End If
                    k03 = 1
                End If
            End If
        ElseIf CPC_Installation = "Integral conductor" OrElse CPC_Installation = "Μέσα στο καλώδιο" Then
            ' Integral conductor counts one conductor more than separate conductor in every
            ' sub-case. For example, single-phase single-core gives 3 cables and TP multicore
            ' gives 4 cores. default_cpc is not consulted here.
            If type = 1 Or (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 3
                Else
                    k02 = 3
                    k03 = 1
                End If
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 4
                Else
                    k02 = 4
                    k03 = 1
                End If
            Else
                If cable_core = 0 Then
                    k02 = 1
                    If PhaseType = 0 Then
                        k03 = 5
                    Else
                        k03 = 4
                    End If
                Else
                    If PhaseType = 0 Then
                        k02 = 5
                    Else
                        k02 = 4
                    End If
                    k03 = 1
                End If
            End If
        ElseIf CPC_Installation = "Cable armour" OrElse CPC_Installation = "Θωράκιση καλωδίου" Then
            ' Armour gives the same counts as separate conductor, except that default_cpc is
            ' ignored, so a single-phase multicore cable stays at 2 cores.
            If type = 1 Or (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 2
                Else
                    k02 = 2
                    k03 = 1
                End If
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 3
                Else
                    k02 = 3
                    k03 = 1
                End If
            Else
                If cable_core = 0 Then
                    k02 = 1
                    If PhaseType = 0 Then
                        k03 = 4
                    Else
                        k03 = 3
                    End If
                Else
                    If PhaseType = 0 Then
                        k02 = 4
                    Else
                        k02 = 3
                    End If
                    k03 = 1
                End If
            End If
        ElseIf CPC_Installation = "Cable armour and separate conductor" OrElse CPC_Installation = "Cable armour And separate conductor" OrElse CPC_Installation = "Χωριστά από το καλώδιο και Θωράκιση καλωδίου" Then
            ' Matches the same counts as armour alone. The English text is accepted with both
            ' "and" and "And" spelled, and the same holds for the later combined names.
            If type = 1 Or (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 2
                Else
                    k02 = 2
                    k03 = 1
                End If
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 3
                Else
                    k02 = 3
                    k03 = 1
                End If
            Else
                If cable_core = 0 Then
                    k02 = 1
                    If PhaseType = 0 Then
                        k03 = 4
                    Else
                        k03 = 3
                    End If
                Else
                    If PhaseType = 0 Then
                        k02 = 4
                    Else
                        k02 = 3
                    End If
                    k03 = 1
                End If
            End If
        ElseIf CPC_Installation = "Cable armour and integral conductor" OrElse CPC_Installation = "Cable armour And integral conductor" OrElse CPC_Installation = "Μέσα στο καλώδιο και Θωράκιση καλωδίου" Then
            ' Gives the same counts as integral conductor alone, one more than the armour-only
            ' branch in each sub-case.
            If type = 1 Or (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 3
                Else
                    k02 = 3
                    k03 = 1
                End If
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 4
                Else
                    k02 = 4
                    k03 = 1
                End If
            Else
                If cable_core = 0 Then
                    k02 = 1
                    If PhaseType = 0 Then
                        k03 = 5
                    Else
                        k03 = 4
                    End If
                Else
                    If PhaseType = 0 Then
                        k02 = 5
                    Else
                        k02 = 4
                    End If
                    k03 = 1
                End If
            End If
        ElseIf CPC_Installation = "Integral and separate conductor" OrElse CPC_Installation = "Integral And separate conductor" OrElse CPC_Installation = "Μέσα στο καλώδιο και χωριστά από το καλώδιο" Then
            ' Fixed at one three-core cable, whatever the type, phase setting, PhaseType or
            ' cable_core.
            k02 = 3
            k03 = 1
        ElseIf CPC_Installation = "Cable armour, core and separate conductor" OrElse CPC_Installation = "Cable armour, core And separate conductor" OrElse CPC_Installation = "Χωριστά από το καλώδιο, μέσα στο καλώδιο και θωράκιση καλωδίου" Then
            ' cable_core is ignored here, so the counts always go into k02. They are the multicore
            ' values of the integral conductor branch: 3, then 4, then 5 or 4 depending on
            ' PhaseType.
            If type = 1 OrElse (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                k02 = 3
                k03 = 1
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                k02 = 4
                k03 = 1
            Else
                If PhaseType = 0 Then
                    k02 = 5
                Else
                    k02 = 4
                End If
                k03 = 1
            End If
        ElseIf CPC_Installation = "Metallic Conduit" OrElse CPC_Installation = "Μεταλλική Σωλήνωση" Then
            ' Gives the same counts as separate conductor, including the default_cpc third core
            ' for single-phase multicore.
            If type = 1 Or (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 2
                Else
                    If default_cpc Then
                        k02 = 3
                    Else
                        k02 = 2
                    End If
                    k03 = 1
                End If
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 3
                Else
                    k02 = 3
                    k03 = 1
                End If
            Else
                If cable_core = 0 Then
                    k02 = 1
                    If PhaseType = 0 Then
                        k03 = 4
                    Else
                        k03 = 3
                    End If
                Else
                    If PhaseType = 0 Then
                        k02 = 4
                    Else
                        k02 = 3
                    End If
                    k03 = 1
                End If
            End If
        ElseIf CPC_Installation = "Metallic Conduit and Separate Conductor" OrElse CPC_Installation = "Metallic Conduit And Separate Conductor" OrElse CPC_Installation = "Χωριστά από το καλώδιο και Μεταλλική Σωλήνωση" Then
            ' The same counts as metallic conduit alone. Only the order of assigning k02 and k03
            ' differs, which has no effect on the result.
            If type = 1 Or (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If cable_core = 0 Then
                    k03 = 2
                    k02 = 1
                Else
                    k03 = 1
                    If default_cpc Then
                        k02 = 3
                    Else
                        k02 = 2
                    End If
                End If
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 3
                Else
                    k02 = 3
                    k03 = 1
                End If
            Else
                If cable_core = 0 Then
                    k02 = 1
                    If PhaseType = 0 Then
                        k03 = 4
                    Else
                        k03 = 3
                    End If
                Else
                    If PhaseType = 0 Then
                        k02 = 4
                    Else
                        k02 = 3
                    End If
                    k03 = 1
                End If
            End If
        ElseIf CPC_Installation = "Metallic Trunking" OrElse CPC_Installation = "Μεταλλικό Trunking" Then
            ' Metallic trunking repeats the metallic conduit counts, default_cpc included.
            If type = 1 Or (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 2
                Else
                    If default_cpc Then
                        k02 = 3
                    Else
                        k02 = 2
                    End If
                    k03 = 1
                End If
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 3
                Else
                    k02 = 3
                    k03 = 1
                End If
            Else
                If cable_core = 0 Then
                    k02 = 1
                    If PhaseType = 0 Then
                        k03 = 4
                    Else
                        k03 = 3
                    End If
                Else
                    If PhaseType = 0 Then
                        k02 = 4
                    Else
                        k02 = 3
                    End If
                    k03 = 1
                End If
            End If
        ElseIf CPC_Installation = "Metallic Trunking and Separate Conductor" OrElse CPC_Installation = "Metallic Trunking And Separate Conductor" OrElse CPC_Installation = "Χωριστά από το καλώδιο και Μεταλλικό Trunking" Then
            ' The same counts as metallic trunking alone.
            If type = 1 Or (type = 3 And ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.DP) Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 2
                Else
                    If default_cpc Then
                        k02 = 3
                    Else
                        k02 = 2
                    End If
                    k03 = 1
                End If
            ElseIf ThreePaseSetting = FinalCircuitType.EnumThreePhaseSettings.TP And Not elementName.StartsWith("DB") Then
                If cable_core = 0 Then
                    k02 = 1
                    k03 = 3
                Else
                    k02 = 3
                    k03 = 1
                End If
            Else
                If cable_core = 0 Then
                    k02 = 1
                    If PhaseType = 0 Then
                        k03 = 4
                    Else
                        k03 = 3
                    End If
                Else
                    If PhaseType = 0 Then
                        k02 = 4
                    Else
                        k02 = 3
                    End If
                    k03 = 1
                End If
            End If
        End If

        ' A star-delta type 3 circuit adds to k03, never to k02. It adds 3 more single-core
        ' cables, or 2 more cables when multicore. For example, TP integral multicore with k02 = 4
        ' and k03 = 1 becomes k03 = 3.
        If isStarDelta = True And type = 3 Then
            If cable_core = 0 Then
                k03 = k03 + 3
            Else
                k03 = k03 + 2
            End If
        End If

        ' With PhaseType 0 and a changed neutral, one single-core cable is taken off k03. A
        ' multicore cable keeps its count, as its symbolization keeps the neutral core.
        If PhaseType = 0 Then
            If UseChangedNeutral AndAlso cable_core = 0 Then
                k03 = k03 - 1
            End If
        End If



        ' These cable codes replace k02 with a fixed core count, whatever the CPC table gave, and
        ' leave k03 and k01 as they are. The DALI and Eland codes are tested first, so they win
        ' over the VFD_Cable flag. For every other code, VFD_Cable forces 6 cores.
        If cable_code = "DALI/M/Cu" Then
            k02 = 5
        ElseIf cable_code = "Eland_VFD-1PE-2XSLCYRY" Then
            k02 = 4
        ElseIf VFD_Cable OrElse cable_code = "3PLUSVFD/M/Cu" OrElse cable_code = "NSSHOU/M/Cu" OrElse cable_code = "2XSLCHK-JB/M/Cu" Then
            k02 = 6
        ElseIf cable_code = "TFL-NKT-6C-DC/M/Cu" Then
            k02 = 6
        ElseIf cable_code = "MLEH-DC-12c/M/Cu" Then
            k02 = 6
        ElseIf cable_code = "MLEH-DC-6c/M/Cu" Then
            k02 = 3
        ElseIf cable_code = "PWR810-SE/M/Cu" OrElse cable_code = "HFE810-16M4EE/M/Cu" OrElse cable_code = "PWR806M-SE/M/Cu" OrElse cable_code = "HFE806M-16M4E/M/Cu" OrElse cable_code = "HFE806M-16M4E/M/Cu" OrElse cable_code = "PWR810M-SE/M/Cu" Then
            k02 = 8
        ElseIf cable_code = "HFE206M-4M4U/M/Cu" OrElse cable_code = "HFE206M-4SU/M/Cu" Then
            k02 = 2
        End If

        ' Extra cores are added after the cable-code overrides, so they stack on top of them. For
        ' example, the DALI code with 2 extra cores on a multicore cable gives k02 = 7.
        ' Single-core cabling gets the extras as more cables in k03.
        If ExtraCores > 0 Then
            If cable_core = 0 Then
                k03 = k03 + ExtraCores
            Else
                k02 = k02 + ExtraCores
            End If
        End If

        Return New List(Of Integer) From {k02, k03, k01}
    End Function
    ''' <summary>
    ''' Walks every key of cables and returns the first key whose entry's "code" equals the given
    ''' code, with no caching. Returning k converts the key to Integer, so keys must convert to
    ''' whole numbers. When nothing matches, 0 comes back.
    ''' </summary>
    Public Function getCableIndex(code As String) As Integer
        For Each k As Object In cables.Keys
            If cables(k).Item("code") = code Then
                Return k
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Creates CableCodes on first use and answers repeated codes from it without scanning cables
    ''' again. The cached value is the same Hashtable held in cables, so changes made through one
    ''' are seen through the other. Codes that are not found are not cached, so each such call scans
    ''' cables again and returns Nothing.
    ''' </summary>
    Public Function getCable(code As String) As Hashtable
        If CableCodes Is Nothing Then
            CableCodes = New Dictionary(Of String, Hashtable)
        End If
        If CableCodes.ContainsKey(code) Then
            Return CableCodes(code)
        End If

        For Each k As Object In cables.Keys
            If cables(k).Item("code") = code Then
                CableCodes.Add(code, cables(k))
                Return cables(k)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the ground, electrode and supply-method descriptions from their indices. English is
    ''' used when lang is "_en" and Greek for any other lang. A ground index outside 0 to 5, or an
    ''' electrode index outside 0 to 1, leaves that description unchanged. The function has no
    ''' declared return type and returns 0 as a plain value.
    ''' </summary>
    Public Function fixSupplySettingsLang(supply As supply)
        If lang = "_en" Then
            If supply.SystemDetailTTground = 0 Then
                supply.SystemDetailTTgroundDescription = "Swamplike"
            ElseIf supply.SystemDetailTTground = 1 Then
                supply.SystemDetailTTgroundDescription = "Farming / loamy / clay"
            ElseIf supply.SystemDetailTTground = 2 Then
                supply.SystemDetailTTgroundDescription = "Sandy clay"
            ElseIf supply.SystemDetailTTground = 3 Then
                supply.SystemDetailTTgroundDescription = "Moist gravel"
            ElseIf supply.SystemDetailTTground = 4 Then
                supply.SystemDetailTTgroundDescription = "Dry sandy / gravel"
            ElseIf supply.SystemDetailTTground = 5 Then
                supply.SystemDetailTTgroundDescription = "Stoney"
            End If

            If supply.SystemDetailTTelectrode = 0 Then
                supply.SystemDetailTTelectrodeDescription = "Tape / Cable"
            ElseIf supply.SystemDetailTTelectrode = 1 Then
                supply.SystemDetailTTelectrodeDescription = "Rod / Pipe"
            End If

            ' The DC flag is tested before the method index, so a DC supply gets "DC Source"
            ' whatever its index. Any index other than 0, 1 or 2, negative ones included, gives
            ' the user-defined text.
            If supply._TransformerDC Then
                supply.VELROTEC_supply_method_description = "DC Source"
            ElseIf supply.VELROTEC_supply_method_index = 0 Then
                supply.VELROTEC_supply_method_description = "Low voltage from substation With maximum rating 1000kVA"
            ElseIf supply.VELROTEC_supply_method_index = 1 Then
                supply.VELROTEC_supply_method_description = "Parallel operation Of two transformers With rating 1000kVA"
            ElseIf supply.VELROTEC_supply_method_index = 2 Then
                supply.VELROTEC_supply_method_description = "Supply Of an exclusive customer Using a transformer With rating 1600kVA"
            Else
                supply.VELROTEC_supply_method_description = "User defined source"

            End If
            ' _description is copied from the method description after it is set, so both hold the
            ' same text in the current language.
            supply._description = supply.VELROTEC_supply_method_description
        Else
            If supply.SystemDetailTTground = 0 Then
                supply.SystemDetailTTgroundDescription = "Ελώδες"
            ElseIf supply.SystemDetailTTground = 1 Then
                supply.SystemDetailTTgroundDescription = "Αργιλώδες / Πηλώδες / Αγρού"
            ElseIf supply.SystemDetailTTground = 2 Then
                supply.SystemDetailTTgroundDescription = "Υγρή Άμμος"
            ElseIf supply.SystemDetailTTground = 3 Then
                supply.SystemDetailTTgroundDescription = "Υγροί Χάλικες"
            ElseIf supply.SystemDetailTTground = 4 Then
                supply.SystemDetailTTgroundDescription = "Ξηρή Άμμος / Ξηροί Χάλικες"
            ElseIf supply.SystemDetailTTground = 5 Then
                supply.SystemDetailTTgroundDescription = "Πετρώδες"
            End If

            If supply.SystemDetailTTelectrode = 0 Then
                supply.SystemDetailTTelectrodeDescription = "Ταινία / Καλώδιο"
            ElseIf supply.SystemDetailTTelectrode = 1 Then
                supply.SystemDetailTTelectrodeDescription = "Ράβδος / Σωλήνα"
            End If

            If supply._TransformerDC Then
                supply.VELROTEC_supply_method_description = "DC Source"
            ElseIf supply.VELROTEC_supply_method_index = 0 Then
                supply.VELROTEC_supply_method_description = "Χαμηλής τάσης από υποσταθμό με μέγιστη ισχύ 1000kVA"
            ElseIf supply.VELROTEC_supply_method_index = 1 Then
                supply.VELROTEC_supply_method_description = "Παράλληλη λειτουργία δύο Μετασχηματιστών Ισχύος 1000kVA"
            ElseIf supply.VELROTEC_supply_method_index = 2 Then
                supply.VELROTEC_supply_method_description = "Τροφοδότηση αποκλειστικού πελάτη από Μετασχηματιστή Ισχύος 1600 kVA"
            Else
                supply.VELROTEC_supply_method_description = "Διαμορφωμένος Μετασχηματιστής"

            End If
            supply._description = supply.VELROTEC_supply_method_description
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Translates InstallationSetting by replacing whole known phrases, choosing the phrase from
    ''' keyword tests. Only the first branch whose keywords match runs, and conduit is tested before
    ''' trunking. If the keywords are present but the exact phrase is not, the text stays unchanged.
    ''' An empty setting is skipped. The function returns 0.
    ''' </summary>
    Public Function fixInstallationSettingsLang(element As element)
        If element.InstallationSetting.Length > 0 Then
            If lang = "_en" Then
                ' With lang "_en" the Greek phrases become English; with any other lang the branch
                ' below turns English back into Greek. A setting already in the target language
                ' matches no keyword pair, so it is left as it is.
                If element.InstallationSetting.Contains("Σωλήν") And element.InstallationSetting.Contains("Πλαστ") Then
                    element.InstallationSetting = element.InstallationSetting.Replace("Πλαστική Σωλήνωση", "Plastic Conduit")
                ElseIf element.InstallationSetting.Contains("Σωλήν") And element.InstallationSetting.Contains("Μεταλ") Then
                    element.InstallationSetting = element.InstallationSetting.Replace("Μεταλλική Σωλήνωση", "Metallic Conduit")
                ElseIf element.InstallationSetting.Contains("Trunk") And element.InstallationSetting.Contains("Πλαστ") Then
                    element.InstallationSetting = element.InstallationSetting.Replace("Πλαστικό Trunking διαστάσεων", "Plastic Trunking dimensions")
                ElseIf element.InstallationSetting.Contains("Trunk") And element.InstallationSetting.Contains("Μεταλ") Then
                    element.InstallationSetting = element.InstallationSetting.Replace("Μεταλλικό Trunking διαστάσεων", "Metallic Trunking dimensions")
                End If
            Else
                If element.InstallationSetting.Contains("Cond") And element.InstallationSetting.Contains("Plast") Then
                    element.InstallationSetting = element.InstallationSetting.Replace("Plastic Conduit", "Πλαστική Σωλήνωση")
                ElseIf element.InstallationSetting.Contains("Cond") And element.InstallationSetting.Contains("Metal") Then
                    element.InstallationSetting = element.InstallationSetting.Replace("Metallic Conduit", "Μεταλλική Σωλήνωση")
                ElseIf element.InstallationSetting.Contains("Trunk") And element.InstallationSetting.Contains("Plast") Then
                    element.InstallationSetting = element.InstallationSetting.Replace("Plastic Trunking dimensions", "Πλαστικό Trunking διαστάσεων")
                ElseIf element.InstallationSetting.Contains("Trunk") And element.InstallationSetting.Contains("Metal") Then
                    element.InstallationSetting = element.InstallationSetting.Replace("Metallic Trunking dimensions", "Μεταλλικό Trunking διαστάσεων")
                End If
            End If
        End If
        Return 0
    End Function

    Function isElementHMEquipment(kind As String, phase As Integer) As Boolean
        ' The phase number is turned into its string form to key the final circuit type data, and
        ' kind then selects the entry whose flag is returned.
        Return GlobalData.FinalCircuitTypes.Data(phase.ToString)(kind).ElectroMechanicalEquipment
    End Function

    ''' <summary>
    ''' Rounds away from zero three times, from digits + 2 places down to digits, so a value near a
    ''' half can be carried upward at each step. For example, with the usual double arithmetic,
    ''' myRound(2.45) rounds to 2.45, then to 2.5, then to 3. A single Round(2.45, 0,
    ''' MidpointRounding.AwayFromZero) gives 2.
    ''' </summary>
    Function myRound(num As Double, Optional ByVal digits As Integer = 0) As Double
        Return Round(Round(Round(num, digits + 2, MidpointRounding.AwayFromZero), digits + 1, MidpointRounding.AwayFromZero), digits, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>
    ''' A nonzero el.Cc1Value is returned as it is, so the tables below apply only when it is 0. An
    ''' index above the last table position gives 0, and so does an m outside 21 to 24 when the
    ''' standard is neither "Is" nor "SANS".
    ''' </summary>
    Function getDepthFromCc1_index(el As element, index As Integer, m As Integer) As Double
        If el.Cc1Value <> 0 Then
            Return el.Cc1Value
        End If

        Dim hrr As Double = 0

        Dim array_Cc1 As New ArrayList
        ' The "Is" and "SANS" tables each have six entries, positions 0 to 5, and do not depend on
        ' m. An index of -1 selects the first entry. For example, SANS with index 3 returns 1.
        If el._StandardForCable = "Is" Then
            If index > 5 Then
                hrr = 0
            Else
                If index = -1 Then index = 0
                array_Cc1.Add(0.75)
                array_Cc1.Add(0.9)
                array_Cc1.Add(1.05)
                array_Cc1.Add(1.2)
                array_Cc1.Add(1.5)
                array_Cc1.Add(1.8)
                hrr = array_Cc1(index)
            End If
        ElseIf el._StandardForCable = "SANS" Then
            If index > 5 Then
                hrr = 0
            Else
                If index = -1 Then index = 0
                array_Cc1.Add(0.5)
                array_Cc1.Add(0.6)
                array_Cc1.Add(0.8)
                array_Cc1.Add(1)
                array_Cc1.Add(1.25)
                array_Cc1.Add(1.5)
                hrr = array_Cc1(index)
            End If
        Else
            ' Methods 21 and 22 use a ten-entry table, where index -1 gives the first entry, 0.5.
            ' For example, index 9 returns 3.
            If m = 21 Or m = 22 Then
                If index > 9 Then
                    hrr = 0
                Else
                    If index = -1 Then index = 0
                    array_Cc1.Add(0.5)
                    array_Cc1.Add(0.6)
                    array_Cc1.Add(0.8)
                    array_Cc1.Add(1)
                    array_Cc1.Add(1.25)
                    array_Cc1.Add(1.5)
                    array_Cc1.Add(1.75)
                    array_Cc1.Add(2)
                    array_Cc1.Add(2.5)
                    array_Cc1.Add(3)
                    hrr = array_Cc1(index)
                End If
            ElseIf m = 23 Or m = 24 Then
                ' Methods 23 and 24 use a nine-entry table, and index -1 maps to position 1
                ' instead of 0, so it returns 0.7 and not 0.5. Index 8 returns 3, and index 9 is
                ' already out of range and gives 0.
                If index > 8 Then
                    hrr = 0
                Else
                    If index = -1 Then index = 1
                    array_Cc1.Add(0.5)
                    array_Cc1.Add(0.7)
                    array_Cc1.Add(1)
                    array_Cc1.Add(1.25)
                    array_Cc1.Add(1.5)
                    array_Cc1.Add(1.75)
                    array_Cc1.Add(2)
                    array_Cc1.Add(2.5)
                    array_Cc1.Add(3)
                    hrr = array_Cc1(index)
                End If
            End If
        End If

        Return hrr
    End Function

End Module
