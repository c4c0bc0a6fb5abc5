' Builds catalogue records for DC-only copper cables and supplies correction factors for ambient
' temperature, burial depth and soil resistivity. Each load routine creates a Hashtable of
' string-keyed properties and files it in the caller's collection under the collection's current
' count. It then fills that Hashtable, and because the collection holds a reference, properties
' added after filing still appear there. The factor functions keep no state. Each walks a ladder
' of upper bounds, returns the factor of the first bound the input does not exceed, and falls back
' to a fixed value when no bound or branch matches.
Partial Module load_cables_other


    ''' <summary>
    ''' Adds one DC-only record keyed by cables.Count at the moment of the call. Keys therefore run
    ''' 0, 1, 2 and so on only while every entry is added this way. If the collection already holds
    ''' a key equal to Count, Hashtable.Add throws ArgumentException and nothing is filed.
    ''' </summary>
    Public Sub load_cables_dc_TFL_NKT(ByRef cables As Hashtable)


        Dim scable As Hashtable
        scable = New Hashtable
        ' The record is filed before it is filled. Because scable is a reference, every Add below
        ' lands in the record the collection already holds.
        cables.Add(cables.Count, scable)

        scable.Add("Standard", "EN")
        scable.Add("description", "NKT TFL DC IEC 60228 Class 5")
        scable.Add("description_en", "NKT TFL DC cable IEC 60228 Class 5")
        scable.Add("description_new", "NKT TFL DC cable IEC 60228 Class 5")
        scable.Add("description_new_en", "NKT TFL DC cable IEC 60228 Class 5")
        scable.Add("short_description", "TFL-NKT-DC/M/Cu")
        scable.Add("element", "Cu")
        scable.Add("core", "M")
        ' The temperature limits and the two k constants are plain numbers stored by name, and
        ' every record in this module uses the same six values.
        scable.Add("max_temperature1", 250)
        scable.Add("max_temperature2", 250)
        scable.Add("min_temperature", 20)
        scable.Add("normal_temperature", 90)
        scable.Add("k1_PhaseFault", 143)
        scable.Add("k2_PhaseFault", 143)
        scable.Add("table", "TFL")
        scable.Add("table_A", "TFL-NKTA")
        scable.Add("table_V", "TFL-NKTB")
        scable.Add("table_DC", "TFL-NKTB_DC")
        scable.Add("code", "TFL-NKT-DC/M/Cu")
        scable.Add("cpc_default", False)
        ' armour holds the localised text and armour_en the English text, and both say the cable
        ' has no armour.
        scable.Add("armour", "Όχι")
        scable.Add("armour_en", "No")
        ' DC_only is True in every record this module builds.
        scable.Add("DC_only", True)
        scable.Add("insulation", "XLPE")
        scable.Add("form_code", "TFL")
        scable.Add("categories", {1, 6})
        ' methods, methods_table and methods_table1ph are each built with nine entries in matching
        ' order. When adding or removing a method, keep the three arrays the same length and in
        ' step.
        scable.Add("methods", {"A1_16", "A1_29", "A1_36",
                               "K11_14", "K11_31", "K11_34", "K11_37", "K11_40",
                               "M13_10"})
        scable.Add("methods_table", {"1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1"})
        scable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1"})


        ' cpc_separate_extra maps a Double key to a list of Doubles. The Integer literal 25 below
        ' widens to the key 25.0, so a lookup with 25 or 25.0 finds it.
        scable.Add("cpc_separate_extra", New Dictionary(Of Double, List(Of Double)))
        Dim lstTemp As Dictionary(Of Double, List(Of Double))
        ' Reading through the Hashtable indexer returns Object, so this assignment needs an
        ' implicit narrowing conversion, which compiles only with Option Strict Off. lstTemp then
        ' refers to the same Dictionary stored in the record, so adding to it fills the record.
        lstTemp = scable.Item("cpc_separate_extra")
        ' The list under key 25 holds exactly two values, in this order: 1.7 then 0.
        lstTemp.Add(25, New List(Of Double))
        lstTemp.Item(25).Add(1.7)
        lstTemp.Item(25).Add(0)

    End Sub

    ''' <summary>
    ''' Uses the same property set and numeric values as load_cables_dc_TFL_NKT; only the
    ''' descriptions, code and table names differ. It also adds one record keyed by the collection's
    ''' count.
    ''' </summary>
    Public Sub load_cables_dc_TFL_NKT_6C(ByRef cables As Hashtable)


        Dim scable As Hashtable
        scable = New Hashtable
        cables.Add(cables.Count, scable)

        scable.Add("Standard", "EN")
        scable.Add("description", "NKT TFL 6 core DC IEC 60228 Class 5")
        scable.Add("description_en", "NKT TFL 6 Core DC cable IEC 60228 Class 5")
        scable.Add("description_new", "NKT TFL 6 Core DC cable IEC 60228 Class 5")
        scable.Add("description_new_en", "NKT TFL 6 Core DC cable IEC 60228 Class 5")
        scable.Add("short_description", "TFL-NKT-6C-DC/M/Cu")
        scable.Add("element", "Cu")
        scable.Add("core", "M")
        scable.Add("max_temperature1", 250)
        scable.Add("max_temperature2", 250)
        scable.Add("min_temperature", 20)
        scable.Add("normal_temperature", 90)
        scable.Add("k1_PhaseFault", 143)
        scable.Add("k2_PhaseFault", 143)
        scable.Add("table", "TFL")
        scable.Add("table_A", "TFL-NKT-6C_A")
        scable.Add("table_V", "TFL-NKT-6C_B")
        scable.Add("table_DC", "TFL-NKT-6C_B_DC")
        scable.Add("code", "TFL-NKT-6C-DC/M/Cu")
        scable.Add("cpc_default", False)
        scable.Add("armour", "Όχι")
        scable.Add("armour_en", "No")
        scable.Add("DC_only", True)
        scable.Add("insulation", "XLPE")
        scable.Add("form_code", "TFL")
        scable.Add("categories", {1, 6})
        scable.Add("methods", {"A1_16", "A1_29", "A1_36",
                               "K11_14", "K11_31", "K11_34", "K11_37", "K11_40",
                               "M13_10"})
        scable.Add("methods_table", {"1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1"})
        scable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1"})


        scable.Add("cpc_separate_extra", New Dictionary(Of Double, List(Of Double)))
        Dim lstTemp As Dictionary(Of Double, List(Of Double))
        lstTemp = scable.Item("cpc_separate_extra")
        lstTemp.Add(25, New List(Of Double))
        lstTemp.Item(25).Add(1.7)
        lstTemp.Item(25).Add(0)

    End Sub

    ''' <summary>
    ''' This record has no form_code and no cpc_separate_extra. Reading either key through the
    ''' Hashtable indexer yields Nothing, so anything reading them must cope with that.
    ''' </summary>
    Public Sub load_cables_dc_NKT_RQAQ_Xtra_Dual_core(ByRef cables As Hashtable)


        Dim scable As Hashtable
        scable = New Hashtable
        cables.Add(cables.Count, scable)

        scable.Add("Standard", "EN")
        scable.Add("description", "NKT RQAQ Xtra Dual-core")
        scable.Add("description_en", "NKT RQAQ Xtra Dual-core")
        scable.Add("description_new", "NKT RQAQ Xtra Dual-core")
        scable.Add("description_new_en", "NKT RQAQ Xtra Dual-core")
        scable.Add("short_description", "NKT-RQAQ-Xtra")
        scable.Add("element", "Cu")
        scable.Add("core", "M")
        scable.Add("max_temperature1", 250)
        scable.Add("max_temperature2", 250)
        scable.Add("min_temperature", 20)
        scable.Add("normal_temperature", 90)
        scable.Add("k1_PhaseFault", 143)
        scable.Add("k2_PhaseFault", 143)
        scable.Add("table", "NKT")
        scable.Add("table_A", "NKT-RQAQ-XtraA")
        scable.Add("table_V", "NKT-RQAQ-XtraB")
        scable.Add("table_DC", "NKT-RQAQ-XtraB_DC")
        scable.Add("code", "NKT-RQAQ-Xtra-DC/M/Cu")
        scable.Add("cpc_default", False)
        scable.Add("armour", "Όχι")
        scable.Add("armour_en", "No")
        scable.Add("DC_only", True)
        scable.Add("insulation", "XLPE")
        scable.Add("categories", {1, 6})
        scable.Add("methods", {"A1_16", "A1_29", "A1_36",
                               "K11_14", "K11_31", "K11_34", "K11_37", "K11_40",
                               "M13_10"})
        scable.Add("methods_table", {"1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1"})
        scable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1"})

    End Sub

    ''' <summary>
    ''' Adds four records in a fixed order, each keyed by the count at the moment it is added; with
    ''' an empty collection they get keys 0, 1, 2 and 3. The one variable scable is reused for all
    ''' four, and repointing it at a new Hashtable leaves the already filed record unchanged.
    ''' </summary>
    Public Sub load_cables_dc(ByRef cables As Hashtable)


        Dim scable As Hashtable
        scable = New Hashtable
        cables.Add(cables.Count, scable)

        scable.Add("Standard", "EN")
        scable.Add("description", "Ericsson TFL DC IEC 60228 Class 5")
        scable.Add("description_en", "Ericsson TFL DC cable IEC 60228 Class 5")
        scable.Add("description_new", "Ericsson TFL DC cable IEC 60228 Class 5")
        scable.Add("description_new_en", "Ericsson TFL DC cable IEC 60228 Class 5")
        scable.Add("short_description", "TFL-DC/M/Cu")
        scable.Add("element", "Cu")
        scable.Add("core", "M")
        scable.Add("max_temperature1", 250)
        scable.Add("max_temperature2", 250)
        scable.Add("min_temperature", 20)
        scable.Add("normal_temperature", 90)
        scable.Add("k1_PhaseFault", 143)
        scable.Add("k2_PhaseFault", 143)
        scable.Add("table", "TFL")
        scable.Add("table_A", "TFLA")
        scable.Add("table_V", "TFLB")
        scable.Add("table_DC", "TFLB_DC")
        scable.Add("code", "TFL-DC/M/Cu")
        scable.Add("cpc_default", False)
        scable.Add("armour", "Όχι")
        scable.Add("armour_en", "No")
        scable.Add("DC_only", True)
        scable.Add("insulation", "XLPE")
        scable.Add("form_code", "TFL")
        scable.Add("categories", {1, 6})
        scable.Add("methods", {"A1_16", "A1_29", "A1_36",
                               "K11_14", "K11_31", "K11_34", "K11_37", "K11_40",
                               "M13_10"})
        scable.Add("methods_table", {"1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1"})
        scable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1"})


        ' This first record, like the two TFL records above, carries 1.7 under key 25.
        scable.Add("cpc_separate_extra", New Dictionary(Of Double, List(Of Double)))
        Dim lstTemp As Dictionary(Of Double, List(Of Double))
        lstTemp = scable.Item("cpc_separate_extra")
        lstTemp.Add(25, New List(Of Double))
        lstTemp.Item(25).Add(1.7)
        lstTemp.Item(25).Add(0)

        ' A fresh Hashtable is required here. Reusing the previous one would make Add throw
        ' ArgumentException on the first repeated property name, "Standard".
        scable = New Hashtable
        cables.Add(cables.Count, scable)

        scable.Add("Standard", "EN")
        scable.Add("description", "Hybrid Power Cables (MLEH) - 6 core (per pair)")
        scable.Add("description_en", "Hybrid Power Cables (MLEH) - 6 core (per pair)")
        scable.Add("description_new", "Hybrid Power Cables (MLEH) - 6 core (per pair)")
        scable.Add("description_new_en", "Hybrid Power Cables (MLEH) - 6 core (per pair)")
        scable.Add("short_description", "MLEH-DC-6c/M/Cu")
        scable.Add("element", "Cu")
        scable.Add("core", "M")
        scable.Add("max_temperature1", 250)
        scable.Add("max_temperature2", 250)
        scable.Add("min_temperature", 20)
        scable.Add("normal_temperature", 90)
        scable.Add("k1_PhaseFault", 143)
        scable.Add("k2_PhaseFault", 143)
        scable.Add("table", "MLEH-6")
        scable.Add("table_A", "MLEH-6A")
        scable.Add("table_V", "MLEH-6B")
        scable.Add("table_DC", "MLEH-6B_DC")
        scable.Add("code", "MLEH-DC-6c/M/Cu")
        scable.Add("cpc_default", False)
        scable.Add("armour", "Όχι")
        scable.Add("armour_en", "No")
        scable.Add("DC_only", True)
        scable.Add("insulation", "XLPE")
        scable.Add("form_code", "MLEH")
        scable.Add("categories", {1, 6})
        scable.Add("methods", {"A1_16", "A1_29", "A1_36",
                               "K11_14", "K11_31", "K11_34", "K11_37", "K11_40",
                               "M13_10"})
        scable.Add("methods_table", {"1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1"})
        scable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1"})


        scable.Add("cpc_separate_extra", New Dictionary(Of Double, List(Of Double)))
        ' Each record gets its own variable for its Dictionary. The first value under key 25 is
        ' 1.66 here and in the 12-core record, against 1.7 in the first record.
        Dim lstTemp2 As Dictionary(Of Double, List(Of Double))
        lstTemp2 = scable.Item("cpc_separate_extra")
        lstTemp2.Add(25, New List(Of Double))
        lstTemp2.Item(25).Add(1.66)
        lstTemp2.Item(25).Add(0)

        scable = New Hashtable
        cables.Add(cables.Count, scable)

        scable.Add("Standard", "EN")
        scable.Add("description", "Hybrid Power Cables (MLEH) - 12 core (per pair)")
        scable.Add("description_en", "Hybrid Power Cables (MLEH) - 12 core (per pair)")
        scable.Add("description_new", "Hybrid Power Cables (MLEH) - 12 core (per pair)")
        scable.Add("description_new_en", "Hybrid Power Cables (MLEH) - 12 core (per pair)")
        scable.Add("short_description", "MLEH-DC-12c/M/Cu")
        scable.Add("element", "Cu")
        scable.Add("core", "M")
        scable.Add("max_temperature1", 250)
        scable.Add("max_temperature2", 250)
        scable.Add("min_temperature", 20)
        scable.Add("normal_temperature", 90)
        scable.Add("k1_PhaseFault", 143)
        scable.Add("k2_PhaseFault", 143)
        scable.Add("table", "MLEH-12")
        scable.Add("table_A", "MLEH-12A")
        scable.Add("table_V", "MLEH-12B")
        scable.Add("table_DC", "MLEH-12B_DC")
        scable.Add("code", "MLEH-DC-12c/M/Cu")
        scable.Add("cpc_default", False)
        scable.Add("armour", "Όχι")
        scable.Add("armour_en", "No")
        scable.Add("DC_only", True)
        scable.Add("insulation", "XLPE")
        scable.Add("form_code", "MLEH")
        scable.Add("categories", {1, 6})
        scable.Add("methods", {"A1_16", "A1_29", "A1_36",
                               "K11_14", "K11_31", "K11_34", "K11_37", "K11_40",
                               "M13_10"})
        scable.Add("methods_table", {"1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1"})
        scable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1"})


        scable.Add("cpc_separate_extra", New Dictionary(Of Double, List(Of Double)))
        Dim lstTemp3 As Dictionary(Of Double, List(Of Double))
        lstTemp3 = scable.Item("cpc_separate_extra")
        lstTemp3.Add(25, New List(Of Double))
        lstTemp3.Item(25).Add(1.66)
        lstTemp3.Item(25).Add(0)

        ' The last record carries no cpc_separate_extra, so reading that key from it yields
        ' Nothing.
        scable = New Hashtable
        cables.Add(cables.Count, scable)

        scable.Add("Standard", "EN")
        scable.Add("description", "Rosenberger DC Cable")
        scable.Add("description_en", "Rosenberger DC Cable")
        scable.Add("description_new", "Rosenberger DC Cable")
        scable.Add("description_new_en", "Rosenberger DC Cable")
        scable.Add("short_description", "RSNBR-DC/M/Cu")
        scable.Add("element", "Cu")
        scable.Add("core", "M")
        scable.Add("max_temperature1", 250)
        scable.Add("max_temperature2", 250)
        scable.Add("min_temperature", 20)
        scable.Add("normal_temperature", 90)
        scable.Add("k1_PhaseFault", 143)
        scable.Add("k2_PhaseFault", 143)
        scable.Add("table", "RSNBR")
        scable.Add("table_A", "RSNBRA")
        scable.Add("table_V", "RSNBRB")
        scable.Add("table_DC", "RSNBRB_DC")
        scable.Add("code", "RSNBR/M/Cu")
        scable.Add("cpc_default", False)
        scable.Add("armour", "Όχι")
        scable.Add("armour_en", "No")
        scable.Add("DC_only", True)
        scable.Add("insulation", "XLPE")
        scable.Add("form_code", "RSNBR")
        scable.Add("categories", {1, 6})
        scable.Add("methods", {"A1_16", "A1_29", "A1_36",
                               "K11_14", "K11_31", "K11_34", "K11_37", "K11_40",
                               "M13_10"})
        scable.Add("methods_table", {"1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                     "1/1/1"})
        scable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                        "1/1/1"})


    End Sub

#Region "Other cable corrections"

    ''' <summary>
    '''  Cc1: for clause IS (Buried directly in ground)
    ''' </summary>
    Friend Function getCc1ForIS(InstallationMethod As Integer, Depth As Double, CableCore As Integer, s1 As Double) As Double

        'table 7 
        'laid direct (buried directly in ground)
        '(Ground Correction Factors for Depths Other than 75cm)
        'Depth Upto 300mm2 CSA above 300mm2 CSA

        getCc1ForIS = 1
        ' The section s1 picks one of three depth ladders: below 25, from 25 up to and including
        ' 300, and above 300. InstallationMethod and CableCore are not read. Example: s1 = 95 with
        ' Depth = 1.0 fails the 0.75 and 0.9 tests and stops at 1.05, giving 0.97.
        If s1 < 25.0# Then
            ' A depth of 0.75 or less gives 1 in every ladder. Anything beyond 1.5 takes the Else
            ' value, so there is no upper depth limit.
            If Depth <= 0.75# Then
                getCc1ForIS = 1
            ElseIf Depth <= 0.9 Then
                getCc1ForIS = 0.99
            ElseIf Depth <= 1.05 Then
                getCc1ForIS = 0.98
            ElseIf Depth <= 1.2 Then
                getCc1ForIS = 0.97
            ElseIf Depth <= 1.5 Then
                getCc1ForIS = 0.96
            Else
                getCc1ForIS = 0.95
            End If
        ElseIf s1 <= 300.0# Then
            If Depth <= 0.75# Then
                getCc1ForIS = 1
            ElseIf Depth <= 0.9 Then
                getCc1ForIS = 0.98
            ElseIf Depth <= 1.05 Then
                getCc1ForIS = 0.97
            ElseIf Depth <= 1.2 Then
                getCc1ForIS = 0.96
            ElseIf Depth <= 1.5 Then
                getCc1ForIS = 0.94
            Else
                getCc1ForIS = 0.93
            End If
        Else
            ' Larger sections lose more with depth: at Depth = 2.0 the three ladders give 0.95,
            ' 0.93 and 0.91.
            If Depth <= 0.75# Then
                getCc1ForIS = 1
            ElseIf Depth <= 0.9 Then
                getCc1ForIS = 0.97
            ElseIf Depth <= 1.05 Then
                getCc1ForIS = 0.96
            ElseIf Depth <= 1.2 Then
                getCc1ForIS = 0.95
            ElseIf Depth <= 1.5 Then
                getCc1ForIS = 0.92
            Else
                getCc1ForIS = 0.91
            End If
        End If
    End Function

    ''' <summary>
    '''  Cc2: for clause SANS (Ducts)
    ''' </summary>
    Friend Function getCc2ForSANS(InstallationMethod As Integer, Resistivity As Double, CableCore As Integer) As Double
        'table 43
        'Correction factors for 1 circuit of 2 cables in horizontally spaced ducts
        'armored three-core cables up to and including 300 mm2 as given in table 43
        'Correction Factors for cables laid in ducts
        'Ducts buried in soil having a thermal resistivity of

        getCc2ForSANS = 1
        ' Only methods 23 and 24 have ladders, and any other method keeps the default 1; CableCore
        ' is not read. A resistivity above 4.0 matches no branch and also returns 1. Example:
        ' method 23 with 1.8 fails every test up to 1.5 and stops at 2.0, giving 0.83.
        If InstallationMethod = 23 Then
            If Resistivity <= 0.7 Then
                getCc2ForSANS = 1.17
            ElseIf Resistivity <= 0.8 Then
                getCc2ForSANS = 1.13
            ElseIf Resistivity <= 0.9 Then
                getCc2ForSANS = 1.09
            ElseIf Resistivity <= 1.0 Then
                getCc2ForSANS = 1.06
            ElseIf Resistivity <= 1.2 Then
                ' 1.2 is the neutral point of both ladders: lower resistivities raise the factor
                ' above 1 and higher ones lower it.
                getCc2ForSANS = 1
            ElseIf Resistivity <= 1.5 Then
                getCc2ForSANS = 0.93
            ElseIf Resistivity <= 2.0 Then
                getCc2ForSANS = 0.83
            ElseIf Resistivity <= 2.5 Then
                getCc2ForSANS = 0.76
            ElseIf Resistivity <= 3.0 Then
                getCc2ForSANS = 0.71
            ElseIf Resistivity <= 3.5 Then
                getCc2ForSANS = 0.65
            ElseIf Resistivity <= 4.0 Then
                getCc2ForSANS = 0.61
            End If
        ElseIf InstallationMethod = 24 Then
            ' Method 24 falls less steeply than method 23: at 4.0 it gives 0.77 against 0.61.
            If Resistivity <= 0.7 Then
                getCc2ForSANS = 1.07
            ElseIf Resistivity <= 0.8 Then
                getCc2ForSANS = 1.05
            ElseIf Resistivity <= 0.9 Then
                getCc2ForSANS = 1.04
            ElseIf Resistivity <= 1.0 Then
                getCc2ForSANS = 1.02
            ElseIf Resistivity <= 1.2 Then
                getCc2ForSANS = 1
            ElseIf Resistivity <= 1.5 Then
                getCc2ForSANS = 0.96
            ElseIf Resistivity <= 2.0 Then
                getCc2ForSANS = 0.91
            ElseIf Resistivity <= 2.5 Then
                getCc2ForSANS = 0.87
            ElseIf Resistivity <= 3.0 Then
                getCc2ForSANS = 0.83
            ElseIf Resistivity <= 3.5 Then
                getCc2ForSANS = 0.8
            ElseIf Resistivity <= 4.0 Then
                getCc2ForSANS = 0.77
            End If
        End If
    End Function

    ''' <summary>
    '''  Cc2: for clause KSA (Ducts)
    ''' </summary>
    Friend Function getCc2ForKSA(InstallationMethod As Integer, Resistivity As Double, CableCore As Integer) As Double
        'table 44
        'Modifying factor for daTa given in table 43 - KSA
        'Correction Factors for cables laid in ducts
        'Ducts buried in soil having a thermal resistivity of

        getCc2ForKSA = 1
        ' Here the Else branches catch every resistivity above 2.5, so methods 23 and 24 always
        ' receive a ladder value; other methods still return 1, and CableCore is not read. The
        ' neutral point is 1.5. Example: method 24 with 0.6 fails 0.5 and stops at 0.7, giving
        ' 1.09.
        If InstallationMethod = 23 Then
            If Resistivity <= 0.5 Then
                getCc2ForKSA = 1.47
            ElseIf Resistivity <= 0.7 Then
                getCc2ForKSA = 1.27
            ElseIf Resistivity <= 1.0 Then
                getCc2ForKSA = 1.17
            ElseIf Resistivity <= 1.5 Then
                getCc2ForKSA = 1
            ElseIf Resistivity <= 2.0 Then
                getCc2ForKSA = 0.88
            ElseIf Resistivity <= 2.5 Then
                getCc2ForKSA = 0.78
            Else
                getCc2ForKSA = 0.7
            End If
        ElseIf InstallationMethod = 24 Then
            If Resistivity <= 0.5 Then
                getCc2ForKSA = 1.16
            ElseIf Resistivity <= 0.7 Then
                getCc2ForKSA = 1.09
            ElseIf Resistivity <= 1.0 Then
                getCc2ForKSA = 1.07
            ElseIf Resistivity <= 1.5 Then
                getCc2ForKSA = 1
            ElseIf Resistivity <= 2.0 Then
                getCc2ForKSA = 0.95
            ElseIf Resistivity <= 2.5 Then
                getCc2ForKSA = 0.91
            Else
                getCc2ForKSA = 0.87
            End If
        End If
    End Function

    ''' <summary>
    '''  Cc2: for clause IS (Ducts)
    ''' </summary>
    Friend Function getCc2ForIS(InstallationMethod As Integer, Resistivity As Double, CableCore As Integer) As Double
        'table 9
        'laid in single way duct
        'Correction Factors for cables laid in ducts
        'Ducts buried in soil having a thermal resistivity of
        'AS >300mm2
        'Three core

        'table 10
        'laid in single way duct
        'Correction Factors for cables laid in ducts
        'Ducts buried in soil having a thermal resistivity of
        'AS >300mm2
        'Single core

        getCc2ForIS = 1
        ' CableCore = 0 picks the first pair of ladders and any other value picks the second.
        ' Within each pair, methods 23 and 24 hold identical values. A resistivity above 3.0, or
        ' any other method, keeps the default 1.
        If CableCore = 0 Then
            If InstallationMethod = 23 Then
                If Resistivity <= 1.0 Then
                    getCc2ForIS = 1.2
                ElseIf Resistivity <= 1.2 Then
                    getCc2ForIS = 1.1
                ElseIf Resistivity <= 1.5 Then
                    getCc2ForIS = 1.0
                ElseIf Resistivity <= 2.0 Then
                    getCc2ForIS = 0.9
                ElseIf Resistivity <= 2.5 Then
                    getCc2ForIS = 0.81
                ElseIf Resistivity <= 3.0 Then
                    getCc2ForIS = 0.74
                End If
            ElseIf InstallationMethod = 24 Then
                If Resistivity <= 1.0 Then
                    getCc2ForIS = 1.2
                ElseIf Resistivity <= 1.2 Then
                    getCc2ForIS = 1.1
                ElseIf Resistivity <= 1.5 Then
                    getCc2ForIS = 1.0
                ElseIf Resistivity <= 2.0 Then
                    getCc2ForIS = 0.9
                ElseIf Resistivity <= 2.5 Then
                    getCc2ForIS = 0.81
                ElseIf Resistivity <= 3.0 Then
                    getCc2ForIS = 0.74
                End If
            End If
        Else
            ' Example: a non-zero core with method 24 and resistivity 2.2 fails every bound up to
            ' 2.0 and stops at 2.5, giving 0.82.
            If InstallationMethod = 23 Then
                If Resistivity <= 1.0 Then
                    getCc2ForIS = 1.16
                ElseIf Resistivity <= 1.2 Then
                    getCc2ForIS = 1.08
                ElseIf Resistivity <= 1.5 Then
                    getCc2ForIS = 1.0
                ElseIf Resistivity <= 2.0 Then
                    getCc2ForIS = 0.9
                ElseIf Resistivity <= 2.5 Then
                    getCc2ForIS = 0.82
                ElseIf Resistivity <= 3.0 Then
                    getCc2ForIS = 0.76
                End If
            ElseIf InstallationMethod = 24 Then
                If Resistivity <= 1.0 Then
                    getCc2ForIS = 1.16
                ElseIf Resistivity <= 1.2 Then
                    getCc2ForIS = 1.08
                ElseIf Resistivity <= 1.5 Then
                    getCc2ForIS = 1.0
                ElseIf Resistivity <= 2.0 Then
                    getCc2ForIS = 0.9
                ElseIf Resistivity <= 2.5 Then
                    getCc2ForIS = 0.82
                ElseIf Resistivity <= 3.0 Then
                    getCc2ForIS = 0.76
                End If
            End If
        End If
    End Function
#End Region

    ''' <summary>
    ''' Every branch assigns a value: 10 or less gives 1.15, anything above 35 gives 0.82, and the
    ''' factor is 1.0 for temperatures above 20 up to 25. Example: 22 fails the 20 test and stops at
    ''' 25, giving 1.0.
    ''' </summary>
    Friend Function getCaGroundForSANS(AmbientTemp As Double) As Double
        'table5
        'laid in ground
        'Correction factors for ambient soil temperatures other than 20°C
        If AmbientTemp <= 10.0# Then
            getCaGroundForSANS = 1.15
        ElseIf AmbientTemp <= 15.0# Then
            getCaGroundForSANS = 1.11
        ElseIf AmbientTemp <= 20.0# Then
            getCaGroundForSANS = 1.05
        ElseIf AmbientTemp <= 25.0# Then
            getCaGroundForSANS = 1.0
        ElseIf AmbientTemp <= 30.0# Then
            getCaGroundForSANS = 0.94
        ElseIf AmbientTemp <= 35.0# Then
            getCaGroundForSANS = 0.88
        Else
            getCaGroundForSANS = 0.82
        End If
    End Function

    ''' <summary>
    ''' isGround picks the buried ladders, which reach 1.0 at 30, or the in-air ladders, which reach
    ''' 1.0 at 40. insulation must equal "PVC", "HRPVC" or "XLPE" as written, and any other string
    ''' returns 1.0 for either setting.
    ''' </summary>
    Friend Function getCaForIS(AmbientTemp As Double, insulation As String, isGround As Boolean) As Double
        'table 3 / 4
        'laid in ground / unground

        If isGround Then
            ' The buried ladders stop at 45, so anything hotter takes the Else value.
            If insulation = "PVC" Then
                If AmbientTemp <= 15.0# Then
                    getCaForIS = 1.17
                ElseIf AmbientTemp <= 20.0# Then
                    getCaForIS = 1.12
                ElseIf AmbientTemp <= 25.0# Then
                    getCaForIS = 1.06
                ElseIf AmbientTemp <= 30.0# Then
                    getCaForIS = 1.0
                ElseIf AmbientTemp <= 35.0# Then
                    getCaForIS = 0.94
                ElseIf AmbientTemp <= 40.0# Then
                    getCaForIS = 0.87
                ElseIf AmbientTemp <= 45.0# Then
                    getCaForIS = 0.79
                Else
                    getCaForIS = 0.71
                End If
            ElseIf insulation = "HRPVC" Then
                If AmbientTemp <= 15.0# Then
                    getCaForIS = 1.13
                ElseIf AmbientTemp <= 20.0# Then
                    getCaForIS = 1.09
                ElseIf AmbientTemp <= 25.0# Then
                    getCaForIS = 1.04
                ElseIf AmbientTemp <= 30.0# Then
                    getCaForIS = 1.0
                ElseIf AmbientTemp <= 35.0# Then
                    getCaForIS = 0.95
                ElseIf AmbientTemp <= 40.0# Then
                    getCaForIS = 0.9
                ElseIf AmbientTemp <= 45.0# Then
                    getCaForIS = 0.85
                Else
                    getCaForIS = 0.8
                End If
            ElseIf insulation = "XLPE" Then
                If AmbientTemp <= 15.0# Then
                    getCaForIS = 1.12
                ElseIf AmbientTemp <= 20.0# Then
                    getCaForIS = 1.08
                ElseIf AmbientTemp <= 25.0# Then
                    getCaForIS = 1.04
                ElseIf AmbientTemp <= 30.0# Then
                    getCaForIS = 1.0
                ElseIf AmbientTemp <= 35.0# Then
                    getCaForIS = 0.96
                ElseIf AmbientTemp <= 40.0# Then
                    getCaForIS = 0.91
                ElseIf AmbientTemp <= 45.0# Then
                    getCaForIS = 0.87
                Else
                    getCaForIS = 0.82
                End If
            Else
                getCaForIS = 1.0
            End If
        Else
            ' In air the PVC ladder ends at 45, while HRPVC and XLPE continue to 50; at 48, PVC
            ' gives 0.8 and XLPE 0.88. Example: XLPE at 33 fails the 30 test and stops at 35,
            ' giving 1.06.
            If insulation = "PVC" Then
                If AmbientTemp <= 20.0# Then
                    getCaForIS = 1.32
                ElseIf AmbientTemp <= 25.0# Then
                    getCaForIS = 1.25
                ElseIf AmbientTemp <= 30.0# Then
                    getCaForIS = 1.16
                ElseIf AmbientTemp <= 35.0# Then
                    getCaForIS = 1.09
                ElseIf AmbientTemp <= 40.0# Then
                    getCaForIS = 1.0
                ElseIf AmbientTemp <= 45.0# Then
                    getCaForIS = 0.9
                Else
                    getCaForIS = 0.8
                End If
            ElseIf insulation = "HRPVC" Then
                If AmbientTemp <= 20.0# Then
                    getCaForIS = 1.22
                ElseIf AmbientTemp <= 25.0# Then
                    getCaForIS = 1.17
                ElseIf AmbientTemp <= 30.0# Then
                    getCaForIS = 1.12
                ElseIf AmbientTemp <= 35.0# Then
                    getCaForIS = 1.06
                ElseIf AmbientTemp <= 40.0# Then
                    getCaForIS = 1.0
                ElseIf AmbientTemp <= 45.0# Then
                    getCaForIS = 0.94
                ElseIf AmbientTemp <= 50.0# Then
                    getCaForIS = 0.87
                Else
                    getCaForIS = 0.8
                End If
            ElseIf insulation = "XLPE" Then
                If AmbientTemp <= 20.0# Then
                    getCaForIS = 1.2
                ElseIf AmbientTemp <= 25.0# Then
                    getCaForIS = 1.16
                ElseIf AmbientTemp <= 30.0# Then
                    getCaForIS = 1.11
                ElseIf AmbientTemp <= 35.0# Then
                    getCaForIS = 1.06
                ElseIf AmbientTemp <= 40.0# Then
                    getCaForIS = 1.0
                ElseIf AmbientTemp <= 45.0# Then
                    getCaForIS = 0.95
                ElseIf AmbientTemp <= 50.0# Then
                    getCaForIS = 0.88
                Else
                    getCaForIS = 0.82
                End If
            Else
                getCaForIS = 1.0
            End If
        End If

    End Function

    ''' <summary>
    ''' The ambient temperature factor of a 70 °C thermoplastic (normal temperature below 80 °C)
    ''' or 90 °C thermosetting cable: in air IEC 60364-5-52 Table B.52.14 (BS 7671 Table 4B1),
    ''' reference 30 °C; in the ground Table B.52.15, reference 20 °C. An ambient between columns
    ''' takes the next hotter one; past the cable's last column it gives -1 (no factor).
    ''' </summary>
    Friend Function getCaForBS(AmbientTemp As Double, normalTemperature As Double, isGround As Boolean) As Double
        ' temps has 15 columns, but the loop below is bounded by the length of values. The
        ' 11-value thermoplastic rows therefore use only the columns up to 60, and temps must keep
        ' at least as many entries as the longest row.
        Dim temps = {10, 15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65, 70, 75, 80}
        Dim values As Double()
        If isGround Then
            ' normalTemperature below 80 selects the thermoplastic row, and 80 or above selects
            ' the thermosetting row. Both buried rows reach 1.0 at 20, while the in-air rows below
            ' reach 1.0 at 30.
            values = If(normalTemperature < 80, {1.1, 1.05, 1.0, 0.95, 0.89, 0.84, 0.77, 0.71, 0.63, 0.55, 0.45},
                                                {1.07, 1.04, 1.0, 0.96, 0.93, 0.89, 0.85, 0.8, 0.76, 0.71, 0.65, 0.6, 0.53, 0.46, 0.38})
        Else
            values = If(normalTemperature < 80, {1.22, 1.17, 1.12, 1.06, 1.0, 0.94, 0.87, 0.79, 0.71, 0.61, 0.5},
                                                {1.15, 1.12, 1.08, 1.04, 1.0, 0.96, 0.91, 0.87, 0.82, 0.76, 0.71, 0.65, 0.58, 0.5, 0.41})
        End If
        ' A linear scan for the first column not below the ambient, so an ambient of 10 or less
        ' takes the first value. Example: a thermosetting cable in air at 32 passes 10 through 30
        ' and stops at 35 (index 5), giving 0.96.
        For i As Integer = 0 To values.Length - 1
            If AmbientTemp <= temps(i) Then Return values(i)
        Next
        ' Reached when the ambient exceeds the row's last column (60 for thermoplastic, 80 for
        ' thermosetting) or is NaN. -1 is a flag, not a factor, and multiplying a rating by it
        ' would flip the rating's sign.
        Return -1
    End Function

    ''' <summary>
    ''' The soil thermal resistivity factor for reference method D (IEC 60364-5-52 Table B.52.16,
    ''' BS 7671 Table 4B3, reference 2.5 K.m/W): method 24 in buried ducts, method 23 direct in
    ''' the ground. A resistivity between columns takes the next higher one. Other methods give 1.
    ''' </summary>
    Friend Function getCc2ForBS(InstallationMethod As Integer, Resistivity As Double) As Double
        ' resistivities and both value rows have seven entries each, so index i pairs a
        ' resistivity with its factor. Both rows reach 1.0 at 2.5.
        Dim resistivities = {0.5, 0.7, 1, 1.5, 2, 2.5, 3}
        Dim values As Double()
        If InstallationMethod = 24 Then
            values = {1.28, 1.2, 1.18, 1.1, 1.05, 1.0, 0.96}
        ElseIf InstallationMethod = 23 Then
            values = {1.88, 1.62, 1.5, 1.28, 1.12, 1.0, 0.9}
        Else
            Return 1
        End If
        ' Example: method 23 with 1.2 passes 0.5, 0.7 and 1, then stops at 1.5 (index 3), giving
        ' 1.28.
        For i As Integer = 0 To values.Length - 1
            If Resistivity <= resistivities(i) Then Return values(i)
        Next
        ' A resistivity above 3, or NaN, falls through every test and takes the last column's
        ' factor, 0.96 for method 24 or 0.9 for method 23. This differs from getCaForBS, which
        ' returns the -1 flag instead.
        Return values(values.Length - 1)
    End Function

End Module
