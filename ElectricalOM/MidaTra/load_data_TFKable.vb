' Fills a caller-supplied collection with fixed property sets for fire-rated copper cables from
' one manufacturer. Each routine builds one Hashtable per cable, keyed by string property names.
' It stores each table in the shared collection under the integer key equal to the collection's
' count at that moment. Nothing is computed here: every value is a literal. Readers of these
' tables must cope with keys that only some entries define and with values of mixed numeric types.
Imports ElectricalOM
Namespace Global.MidaTra
Public Module load_data_TFKable

    ''' <summary>
    ''' Appends exactly one cable entry; with an empty collection it lands under key 0, after one
    ''' earlier entry under key 1.
    ''' </summary>
    Friend Sub load_cables_TFKable_Flame_X_950_Series_1(ByRef cables As Hashtable)

        Dim cable As Hashtable = Nothing

        'FLAME-X 950 SERIES 1 450/750V
        cable = New Hashtable
        ' The entry is stored before it is filled; because the Hashtable is held by reference, the
        ' later Add calls still show up in the stored entry. Using Count as the key assumes the
        ' collection's keys are 0 to Count-1; any other existing key equal to Count makes
        ' Hashtable.Add throw ArgumentException.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "TFKable")
        cable.Add("description", "FLAME-X 950 SERIES 1 450/750V")
        cable.Add("description_en", "FLAME-X 950 SERIES 1 450/750V")
        cable.Add("description_new", "FLAME-X 950 SERIES 1 450/750V")
        cable.Add("description_new_en", "FLAME-X 950 SERIES 1 450/750V")
        cable.Add("short_description", "FLAME-X 950 1")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Integer literals here are boxed as Integer, while the limit values below are Double, so
        ' consumers must convert rather than cast directly.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "TFKable")
        cable.Add("table_A", "4E1A")
        cable.Add("table_V", "4E1B")
        ' Only this entry defines the DC table key, so lookups on other entries return Nothing for
        ' it.
        cable.Add("table_DC", "4E1B_DC")
        cable.Add("code", "FLAME-X 950-1/S/Cu")
        cable.Add("code_tables", "XLPE90NA/S/Cu")
        ' False here, whereas both entries in the next routine set True.
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Also unique to this entry; readers that test this flag on other entries get Nothing, not
        ' False.
        cable.Add("hide_fr_lsf", True)
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 6.0)
        cable.Add("FP", True)

        ' Category numbers and method codes are stored as plain arrays of Integer and String;
        ' every key in a single Hashtable must be unique or Add throws.
        cable.Add("categories", {2, 3})
        cable.Add("methods", {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                              "C3_3", "C3_4",
                              "G7_6", "G7_7",
                              "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11",
                              "I9_6", "I9_7",
                              "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22"})
        cable.Add("link", "https://www.midatra.com/cables/tfkable/FLAME-X 950 SERIES 1 750V BS TWP-00272 JW-29-01-2025_ENG (002).pdf")
        cable.Add("manuf", True)


    End Sub

    ''' <summary>
    ''' Appends two entries in order; if the collection starts with N items they receive keys N and
    ''' N+1.
    ''' </summary>
    Friend Sub load_cables_TFKable_FLAME_X_950(ByRef cables As Hashtable)

        Dim cable As Hashtable = Nothing

        'FLAME-X 950 SERIES 2 (Standard) 300/500V
        cable = New Hashtable
        ' Same reference-then-fill pattern as above; the count is read before this entry's
        ' properties are added.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "TFKable")
        cable.Add("description", "FLAME-X 950 SERIES 2 (Standard) 300/500V")
        cable.Add("description_en", "FLAME-X 950 SERIES 2 (Standard) 300/500V")
        cable.Add("description_new", "FLAME-X 950 SERIES 2 (Standard) 300/500V")
        cable.Add("description_new_en", "FLAME-X 950 SERIES 2 (Standard) 300/500V")
        cable.Add("short_description", "FLAME-X 950 2")
        cable.Add("element", "Cu")
        cable.Add("FP", True)
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 160)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 115)
        cable.Add("table", "TFKable")
        cable.Add("table_A", "PirelliLSXScreened_A")
        cable.Add("table_V", "PirelliLSXScreened_B")
        cable.Add("code", "FLAME-X-950-2/M/Cu")
        cable.Add("code_tables", "PirelliLSXScreened/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "A")
        cable.Add("ItLimitsMin", 1.0)
        cable.Add("ItLimitsMax", 4.0)

        ' Wider category and method lists than the first routine, but this list and the one for
        ' the second entry below are identical.
        cable.Add("categories", {1, 2, 3, 5, 6, 7})
        cable.Add("methods", {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                              "E5_1", "E5_2",
                              "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                              "F6_2", "F6_3",
                              "D4_7", "D4_8", "D4_9", "D4_10",
                              "G7_3", "G7_4",
                              "H8_3", "H8_4",
                              "I9_3", "I9_4",
                              "K11_8", "K11_9", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
                              "M13_3", "M13_4"})

        ' The localized value and its "_en" counterpart are kept as a pair, as in the first
        ' routine.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

        cable.Add("link", "https://www.midatra.com/cables/tfkable/TT1-7752_FLAME-X 950 SERIES 2_(Standard)_PH120__500V_DP-24-05-2024 LPCBv4 IET.pdf")
        cable.Add("manuf", True)

        'FLAME-X 950 SERIES 2e (Enhanced 120) 300/500V
        cable = New Hashtable
        ' Count has grown by one after the previous Add, so this entry gets the next integer key.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "TFKable")
        cable.Add("description", "FLAME-X 950 SERIES 2e (Enhanced 120) 300/500V")
        cable.Add("description_en", "FLAME-X 950 SERIES 2e (Enhanced 120) 300/500V")
        cable.Add("description_new", "FLAME-X 950 SERIES 2e (Enhanced 120) 300/500V")
        cable.Add("description_new_en", "FLAME-X 950 SERIES 2e (Enhanced 120) 300/500V")
        cable.Add("short_description", "FLAME-X 950 2e")
        cable.Add("element", "Cu")
        cable.Add("FP", True)
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 160)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 115)
        cable.Add("table", "TFKable")
        cable.Add("table_A", "PirelliLSXScreened_A")
        cable.Add("table_V", "PirelliLSXScreened_B")
        ' Apart from the description strings, short description, code and link, this entry repeats
        ' the previous one value for value, so a change to shared ratings must be made in both.
        cable.Add("code", "FLAME-X-950-2e/M/Cu")
        cable.Add("code_tables", "PirelliLSXScreened/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "A")
        cable.Add("ItLimitsMin", 1.0)
        cable.Add("ItLimitsMax", 4.0)

        cable.Add("categories", {1, 2, 3, 5, 6, 7})
        cable.Add("methods", {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                              "E5_1", "E5_2",
                              "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                              "F6_2", "F6_3",
                              "D4_7", "D4_8", "D4_9", "D4_10",
                              "G7_3", "G7_4",
                              "H8_3", "H8_4",
                              "I9_3", "I9_4",
                              "K11_8", "K11_9", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41",
                              "M13_3", "M13_4"})

        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

        cable.Add("link", "https://www.midatra.com/cables/tfkable/TT1-7753_FLAME-X 950 SERIES 2e _(Enhanced)_500V_DP-24-05-2024_LPCBv4 IET.pdf")
        ' Both routines end with this flag set to True on every entry they create.
        cable.Add("manuf", True)

    End Sub


End Module
End Namespace
