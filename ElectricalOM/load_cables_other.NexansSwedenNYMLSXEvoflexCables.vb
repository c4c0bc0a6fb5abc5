' Builds a catalogue of wiring cable types by appending one Hashtable per cable to a collection
' the caller passes in. Each record is keyed by the collection's count at the moment it is
' inserted. Each of the five Subs only adds records and never reads, removes or replaces one, so
' the order in which a caller runs them decides which integer key each record gets. Every record
' is a flat map from string keys to strings, numbers, Booleans, arrays or a list, and not every
' key appears in every record. The first two Subs take the collection as Object and reach Add and
' Count through late binding, while the last three require a Hashtable.
Imports ElectricalOM.ElectricalOMApp.Converters

Imports ExpandableGridView.DataGrid
Imports DevExpress.XtraEditors

Module load_cables_other

    ''' <summary>
    ''' Appends four Nexans records in a fixed order. Because cables is typed Object, Add and Count
    ''' are bound at run time, so an argument without those members fails only when this runs, with
    ''' a MissingMemberException.
    ''' </summary>
    Friend Sub load_Nexans_NexansSweden(ByRef cables As Object)
        'NEXANS ALSECURE
        Dim hash As Hashtable = Nothing

        'ΝΕΟ ΚΑΛΩΔΙΟ LSZH/FR NexansALSECUREPREMIUM Cu 300/500 V
        hash = New Hashtable()
        ' The record is registered before its fields are filled, and the later Adds still show up
        ' because the collection holds a reference to this same Hashtable. The key is the count
        ' before insertion: a Hashtable holding keys 0 to 4 gets this record at 5 and the next
        ' three at 6, 7 and 8. With non-contiguous keys such as {0, 2}, Count is 2 and
        ' Hashtable.Add throws on the duplicate key.
        cables.Add(cables.Count, hash)
        ' Each key is added once per record, because Hashtable.Add throws on a repeat. A throw
        ' part way through leaves a partly filled record already in cables.
        hash.Add("Standard", "EN")
        hash.Add("description", "Nexans ALSECURE® PREMIUM INFIT LSZH Fire Resistant 300/500V")
        hash.Add("description_en", "Nexans ALSECURE® PREMIUM INFIT LSZH Fire Resistant 300/500V")
        hash.Add("description_new", "Nexans ALSECURE® PREMIUM INFIT LSZH Fire Resistant 300/500V")
        hash.Add("description_new_en", "Nexans ALSECURE® PREMIUM INFIT LSZH Fire Resistant 300/500V")
        hash.Add("short_description", "Cu/INFIT/LSZH/FR")
        hash.Add("element", "Cu")
        hash.Add("core", "M")
        ' In every record of this module the temperatures come in one of two fixed sets that go
        ' with the table names. Records on the 4E2 tables use 250 and 250 with a normal
        ' temperature of 90, and records on the 4D2 tables use 160 and 140 with 70.
        hash.Add("max_temperature1", 250)
        hash.Add("max_temperature2", 250)
        hash.Add("min_temperature", 20)
        hash.Add("normal_temperature", 90)

        ' The k pair follows the same split: 143 and 143 with the 4E2 tables, and 115 and 103 with
        ' the 4D2 tables.
        hash.Add("k1_PhaseFault", 143)
        hash.Add("k2_PhaseFault", 143)

        hash.Add("table", "IEC")
        ' table_DC is always table_V with _DC appended, in each record that sets it.
        hash.Add("table_A", "4E2A")
        hash.Add("table_V", "4E2B")
        hash.Add("table_DC", "4E2B_DC")

        ' Run70 appears only here and in the two screened-cable records. A lookup of it in any
        ' other record returns Nothing from the Hashtable indexer.
        hash.Add("Run70", 4)

        hash.Add("code", "NexansALSECUREPREMIUM")

        ' cpc_default is False in the Nexans, NYM-J and EVOFLEX E records and True in both
        ' screened records and eVo IDC.
        hash.Add("cpc_default", False)
        hash.Add("hide_fr_lsf", True)

        ' FP is set in this record only.
        hash.Add("FP", True)

        ' armour holds the Greek word for "No" and armour_en the English one. Every record here
        ' stores this same pair.
        hash.Add("armour", "Όχι")
        hash.Add("armour_en", "No")

        hash.Add("insulation", "XLPE")

        hash.Add("form_code", "O")

        ' These limits are boxed as Double here, but some later records store them as Integer
        ' literals. Code that unboxes them therefore needs a numeric conversion rather than a
        ' direct cast.
        hash.Add("ItLimitsMin", 1.5)
        hash.Add("ItLimitsMax", 4.0)

        ' This set leaves out 4, which only the FQLQ and EQLQ records include.
        hash.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        ' This list has the same entries as the EVOFLEX E record's. Each record gets its own array
        ' instance, so editing one does not change the other.
        hash.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})

        ' table_value_cable_code pairs with the tables in every record: XLPE90NA goes with 4E2 and
        ' normal 90, and PVC70 goes with 4D2 and normal 70.
        hash.Add("table_value_cable_code", "XLPE90NA/M/Cu")


        'Nexans FQLQ 450/750 V
        hash = New Hashtable()
        ' This record is keyed one above the ALSECURE record. Unlike it, it has no Run70 or FP
        ' key.
        cables.Add(cables.Count, hash)
        hash.Add("Standard", "EN")
        hash.Add("description", "Nexans FQLQ 450/750 V")
        hash.Add("description_en", "Nexans FQLQ 450/750 V")
        hash.Add("description_new", "Nexans FQLQ 450/750 V")
        hash.Add("description_new_en", "Nexans FQLQ 450/750 V")
        hash.Add("short_description", "Cu/FQLQ")
        hash.Add("element", "Cu")
        hash.Add("core", "M")
        hash.Add("max_temperature1", 160)
        hash.Add("max_temperature2", 140)
        hash.Add("min_temperature", 20)
        hash.Add("normal_temperature", 70)

        hash.Add("k1_PhaseFault", 115)
        hash.Add("k2_PhaseFault", 103)

        hash.Add("table", "IEC")
        hash.Add("table_A", "4D2A")
        hash.Add("table_V", "4D2B")
        hash.Add("table_DC", "4D2B_DC")

        hash.Add("code", "NexansFQLQ")

        hash.Add("cpc_default", False)
        hash.Add("hide_fr_lsf", True)

        hash.Add("armour", "Όχι")
        hash.Add("armour_en", "No")

        hash.Add("insulation", "XLPE")

        hash.Add("form_code", "O")

        hash.Add("ItLimitsMin", 1.5)
        ' FQLQ and EQLQ share the widest limit range in the module, 1.5 to 300.
        hash.Add("ItLimitsMax", 300.0)

        hash.Add("table_value_cable_code", "PVC70/M/Cu")

        ' Only FQLQ and EQLQ include category 4.
        hash.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})

        ' FQLQ and EQLQ have identical method lists and are the only ones with T24_21, T24_22,
        ' S23_17 and S23_18. The FQAR-PG and NYM-J lists are these same entries without those
        ' four.
        hash.Add("methods", New String() {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                                          "E5_1", "E5_2", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14",
                                          "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3",
                                          "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "H8_16", "H8_17",
                                          "H8_10", "H8_11", "I9_3", "I9_4", "K11_8", "K11_9", "K11_31", "K11_32", "K11_35", "K11_34",
                                          "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4", "T24_21", "T24_22", "S23_17", "S23_18"})


        'Nexans EQLQ Easy 450/750 V
        hash = New Hashtable()
        cables.Add(cables.Count, hash)
        hash.Add("Standard", "EN")
        hash.Add("description", "Nexans EQLQ Easy® 450/750 V")
        hash.Add("description_en", "Nexans EQLQ Easy® 450/750 V")
        hash.Add("description_new", "Nexans EQLQ Easy® 450/750 V")
        hash.Add("description_new_en", "Nexans EQLQ Easy® 450/750 V")
        hash.Add("short_description", "Cu/EQLQ")
        hash.Add("element", "Cu")
        hash.Add("core", "M")
        hash.Add("max_temperature1", 160)
        hash.Add("max_temperature2", 140)
        hash.Add("min_temperature", 20)
        hash.Add("normal_temperature", 70)

        hash.Add("k1_PhaseFault", 115)
        hash.Add("k2_PhaseFault", 103)

        hash.Add("table", "IEC")
        hash.Add("table_A", "4D2A")
        hash.Add("table_V", "4D2B")
        hash.Add("table_DC", "4D2B_DC")
        ' Apart from the three text fields, code is the only value that sets this record apart
        ' from the FQLQ one. Every record in the module has a distinct code.
        hash.Add("code", "NexansEQLQEasy")

        hash.Add("cpc_default", False)
        hash.Add("hide_fr_lsf", True)

        hash.Add("armour", "Όχι")
        hash.Add("armour_en", "No")

        hash.Add("insulation", "XLPE")

        hash.Add("form_code", "O")

        hash.Add("ItLimitsMin", 1.5)
        hash.Add("ItLimitsMax", 300.0)
        hash.Add("table_value_cable_code", "PVC70/M/Cu")
        hash.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})

        hash.Add("methods", New String() {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                                          "E5_1", "E5_2", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14",
                                          "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3",
                                          "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "H8_16", "H8_17",
                                          "H8_10", "H8_11", "I9_3", "I9_4", "K11_8", "K11_9", "K11_31", "K11_32", "K11_35", "K11_34",
                                          "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4", "T24_21", "T24_22", "S23_17", "S23_18"})

        'Nexans - FQAR-PG 150/250 V
        hash = New Hashtable()
        ' This is the fourth and last record this Sub appends, keyed three above the ALSECURE
        ' record when the earlier keys are contiguous.
        cables.Add(cables.Count, hash)
        hash.Add("Standard", "EN")
        hash.Add("description", "Nexans FQAR-PG 150/250 V")
        hash.Add("description_en", "Nexans FQAR-PG 150/250 V")
        hash.Add("description_new", "Nexans FQAR-PG 150/250 V")
        hash.Add("description_new_en", "Nexans FQAR-PG 150/250 V")
        hash.Add("short_description", "Cu/FQAR-PG")
        hash.Add("element", "Cu")
        hash.Add("core", "M")
        hash.Add("max_temperature1", 160)
        hash.Add("max_temperature2", 140)
        hash.Add("min_temperature", 20)
        hash.Add("normal_temperature", 70)
        hash.Add("k1_PhaseFault", 115)
        hash.Add("k2_PhaseFault", 103)
        hash.Add("table", "IEC")
        hash.Add("table_A", "4D2A")
        hash.Add("table_V", "4D2B")
        hash.Add("table_DC", "4D2B_DC")
        hash.Add("code", "NexansFQAR-PG")
        hash.Add("cpc_default", False)
        hash.Add("hide_fr_lsf", True)
        hash.Add("armour", "Όχι")
        hash.Add("armour_en", "No")
        hash.Add("insulation", "XLPE")
        hash.Add("form_code", "O")
        ' Min and max are both 1.0, so the range admits a single value.
        hash.Add("ItLimitsMin", 1.0)
        hash.Add("ItLimitsMax", 1.0)
        hash.Add("table_value_cable_code", "PVC70/M/Cu")
        ' Leaves out category 4, unlike FQLQ and EQLQ.
        hash.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        hash.Add("methods", New String() {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                                          "E5_1", "E5_2", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14",
                                          "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3",
                                          "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "H8_16", "H8_17",
                                          "H8_10", "H8_11", "I9_3", "I9_4", "K11_8", "K11_9", "K11_31", "K11_32", "K11_35", "K11_34",
                                          "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4"})


    End Sub

    ''' <summary>
    ''' Appends a single record. Like load_Nexans_NexansSweden, it binds Add and Count on the Object
    ''' parameter at run time.
    ''' </summary>
    Friend Sub load_NYM_J(ByRef cables As Object)
        'NYM-J
        Dim hash As Hashtable = Nothing
        'CU 300/500 V
        hash = New Hashtable()
        ' Key is the collection's count before this Add, following the same rule and duplicate-key
        ' failure as the Nexans records.
        cables.Add(cables.Count, hash)
        hash.Add("Standard", "EN")
        hash.Add("description", "NYM-J PVC Cable 300/500V")
        hash.Add("description_en", "NYM-J PVC Cable 300/500V")
        hash.Add("description_new", "NYM-J PVC Cable 300/500V")
        hash.Add("description_new_en", "NYM-J PVC Cable 300/500V")
        hash.Add("short_description", "NYM-J/M/Cu")
        hash.Add("element", "Cu")
        hash.Add("core", "M")
        hash.Add("max_temperature1", 160)
        hash.Add("max_temperature2", 140)
        hash.Add("min_temperature", 20)
        hash.Add("normal_temperature", 70)

        hash.Add("k1_PhaseFault", 115)
        hash.Add("k2_PhaseFault", 103)

        ' table is NYM-J rather than IEC, while table_A, table_V and table_DC are the same 4D2
        ' names that the Nexans 70-degree records use.
        hash.Add("table", "NYM-J")
        hash.Add("table_A", "4D2A")
        hash.Add("table_V", "4D2B")
        hash.Add("table_DC", "4D2B_DC")

        hash.Add("code", "NYM-J/M/Cu")

        hash.Add("cpc_default", False)
        hash.Add("hide_fr_lsf", True)

        hash.Add("armour", "Όχι")
        hash.Add("armour_en", "No")

        ' insulation is XLPE in every record of this module, including those on the 4D2 tables
        ' with the PVC70 code, so it does not tell the two groups apart.
        hash.Add("insulation", "XLPE")

        hash.Add("form_code", "O")

        hash.Add("ItLimitsMin", 1.5)
        hash.Add("ItLimitsMax", 35.0)

        hash.Add("table_value_cable_code", "PVC70/M/Cu")

        hash.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})

        ' This list is identical to the FQAR-PG one.
        hash.Add("methods", New String() {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                                          "E5_1", "E5_2", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14",
                                          "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3",
                                          "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "H8_16", "H8_17",
                                          "H8_10", "H8_11", "I9_3", "I9_4", "K11_8", "K11_9", "K11_31", "K11_32", "K11_35", "K11_34",
                                          "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4"})

    End Sub

    ''' <summary>
    ''' Appends one screened-cable record. The Hashtable parameter lets Add and Count bind at
    ''' compile time.
    ''' </summary>
    Friend Sub load_LSXGeneric(ByRef cables As Hashtable)
        Dim hash As Hashtable = Nothing


        'ΝΕΟ ΚΑΛΩΔΙΟ LSZH/FR Cu 300/500 V
        hash = New Hashtable()
        cables.Add(cables.Count, hash)
        ' This record and every later one in the module omit the Standard key that the Nexans and
        ' NYM-J records set.
        hash.Add("description", "Screened Wiring Cable LSZH BS 8436")
        hash.Add("description_en", "Screened Wiring Cable LSZH BS 8436")
        hash.Add("description_new", "Screened Wiring Cable LSZH BS 8436")
        hash.Add("description_new_en", "Screened Wiring Cable LSZH BS 8436")
        hash.Add("short_description", "BS8436 LSX/Cu")
        hash.Add("element", "Cu")
        hash.Add("core", "M")
        hash.Add("max_temperature1", 250)
        hash.Add("max_temperature2", 250)
        hash.Add("min_temperature", 20)
        hash.Add("normal_temperature", 90)

        hash.Add("k1_PhaseFault", 143)
        hash.Add("k2_PhaseFault", 143)

        hash.Add("table", "BS8436")
        hash.Add("table_A", "4E2A")
        hash.Add("table_V", "4E2B")
        hash.Add("table_DC", "4E2B_DC")

        hash.Add("Run70", 4)
        hash.Add("code", "BS8436LSX/M/Cu")
        hash.Add("armour", "Όχι")
        hash.Add("armour_en", "No")
        ' Wherever s_limit is set in this module it equals ItLimitsMax: 10 here, in IS273 and in
        ' EVOFLEX E, and 2.5 in eVo IDC.
        hash.Add("s_limit", 10)
        ' Both limits are Integer literals here, unlike the Double values in the Nexans records.
        hash.Add("ItLimitsMin", 1)
        hash.Add("ItLimitsMax", 10)

        hash.Add("cpc_default", True)
        ' A List(Of Double) with four sizes, while other list-valued fields are arrays. Each
        ' record gets its own instance.
        hash.Add("cpc_screened_BS8436_csa", New List(Of Double)({1.0, 1.5, 2.5, 4.0}))
        ' This note key is set only in this record; the IS273 variant leaves it out.
        hash.Add("cpc_screened_BS8436_note", 2)
        hash.Add("insulation", "XLPE")
        hash.Add("hide_fr_lsf", True)
        ' form_code is LSX only in the two screened records and O everywhere else.
        hash.Add("form_code", "LSX")
        hash.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        hash.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})

        hash.Add("table_value_cable_code", "XLPE90NA/M/Cu")

    End Sub


    ''' <summary>
    ''' Appends a variant of the load_LSXGeneric record. It differs only in its text fields, table,
    ''' code and the missing cpc_screened_BS8436_note key.
    ''' </summary>
    Friend Sub load_LSXGenericIS273(ByRef cables As Hashtable)
        Dim hash As Hashtable = Nothing


        'ΝΕΟ ΚΑΛΩΔΙΟ LSZH/FR 6A/IEC 60755, IS 273 Cu 300/500 V
        hash = New Hashtable()
        ' Key is the collection's count before insertion, so running this after load_LSXGeneric on
        ' contiguous keys gives the next integer.
        cables.Add(cables.Count, hash)
        hash.Add("description", "Screened Wiring Cable LSZH BS 8436, IS 273")
        hash.Add("description_en", "Screened Wiring Cable LSZH BS 8436, IS 273")
        hash.Add("description_new", "Screened Wiring Cable LSZH BS 8436, IS 273")
        hash.Add("description_new_en", "Screened Wiring Cable LSZH BS 8436, IS 273")
        hash.Add("short_description", "BS8436/IS273 LSX")
        hash.Add("element", "Cu")
        hash.Add("core", "M")
        hash.Add("max_temperature1", 250)
        hash.Add("max_temperature2", 250)
        hash.Add("min_temperature", 20)
        hash.Add("normal_temperature", 90)

        hash.Add("k1_PhaseFault", 143)
        hash.Add("k2_PhaseFault", 143)

        ' table equals the shared prefix of table_A and table_V, unlike the BS8436 name the other
        ' screened record uses.
        hash.Add("table", "4E2")
        hash.Add("table_A", "4E2A")
        hash.Add("table_V", "4E2B")
        hash.Add("table_DC", "4E2B_DC")

        hash.Add("Run70", 4)
        hash.Add("code", "BS8436/IS273LSX/M/Cu")
        hash.Add("armour", "Όχι")
        hash.Add("armour_en", "No")
        hash.Add("s_limit", 10)
        hash.Add("ItLimitsMin", 1)
        hash.Add("ItLimitsMax", 10)

        hash.Add("cpc_default", True)
        hash.Add("cpc_screened_BS8436_csa", New List(Of Double)({1.0, 1.5, 2.5, 4.0}))
        hash.Add("insulation", "XLPE")
        hash.Add("hide_fr_lsf", True)
        hash.Add("form_code", "LSX")
        hash.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        hash.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})

        hash.Add("table_value_cable_code", "XLPE90NA/M/Cu")

    End Sub

    ''' <summary>
    ''' load APEX cables
    ''' </summary>
    Friend Sub load_evoflex(ByRef cables As Hashtable)
        ' Appends two APEX records, EVOFLEX E then eVo IDC, through a typed Hashtable parameter.
        Dim hash As Hashtable = Nothing

        'APEX EVOFLEX 
        hash = New Hashtable()
        ' Key is the count before insertion, and the eVo IDC record below gets the next integer.
        cables.Add(cables.Count, hash)
        hash.Add("description", "APEX EVOFLEX E Modular 3 Core Wiring Cable XLPE LSZH")
        hash.Add("description_en", "APEX EVOFLEX E Modular 3 Core Wiring Cable XLPE LSZH")
        hash.Add("description_new", "APEX EVOFLEX E Modular 3 Core Wiring Cable XLPE LSZH")
        hash.Add("description_new_en", "APEX EVOFLEX E Modular 3 Core Wiring Cable XLPE LSZH")
        hash.Add("short_description", "APEX EVOFLEX")
        hash.Add("element", "Cu")
        hash.Add("core", "M")
        hash.Add("max_temperature1", 250)
        hash.Add("max_temperature2", 250)
        hash.Add("min_temperature", 20)
        hash.Add("normal_temperature", 90)

        hash.Add("k1_PhaseFault", 143)
        hash.Add("k2_PhaseFault", 143)

        hash.Add("table", "APEX")
        hash.Add("table_A", "4E2A")
        hash.Add("table_V", "4E2B")
        hash.Add("table_DC", "4E2B_DC")
        hash.Add("code", "APEXEVOFLEXE/M/Cu")

        hash.Add("cpc_default", False)
        ' NOIEC is set only in the two APEX records, and these two are also the only ones without
        ' hide_fr_lsf.
        hash.Add("NOIEC", True)

        hash.Add("armour", "Όχι")
        hash.Add("armour_en", "No")
        hash.Add("s_limit", 10)
        hash.Add("ItLimitsMin", 1.5)
        ' ItLimitsMax is an Integer here while ItLimitsMin is a Double, so the two limits of this
        ' record have different boxed types.
        hash.Add("ItLimitsMax", 10)

        hash.Add("insulation", "XLPE")

        hash.Add("form_code", "O")
        hash.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        hash.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})

        hash.Add("table_value_cable_code", "XLPE90NA/M/Cu")

        ' 1-8
        ' 2-7.1
        ' 1-32m - 
        ' 5-3
        ' 6-1
        ' 7-5
        ' 8-5, 8-13, 8-2
        ' 9-5 
        ' 11-10 
        ' 13-5 

        'APEX eVo IDC 300/500V
        hash = New Hashtable()
        ' This record uses the same 4E2 tables, temperatures and k values as EVOFLEX E but has a
        ' much narrower range of methods and sizes.
        cables.Add(cables.Count, hash)
        hash.Add("description", "APEX eVo IDC Modular Wiring Cable XLPE LSZH")
        hash.Add("description_en", "APEX eVo IDC Modular Wiring Cable XLPE LSZH")
        hash.Add("description_new", "APEX eVo IDC Modular Wiring Cable XLPE LSZH")
        hash.Add("description_new_en", "APEX eVo IDC Modular Wiring Cable XLPE LSZH")
        hash.Add("short_description", "APEX eVo IDC")
        hash.Add("element", "Cu")
        hash.Add("core", "M")
        hash.Add("max_temperature1", 250)
        hash.Add("max_temperature2", 250)
        hash.Add("min_temperature", 20)
        hash.Add("normal_temperature", 90)

        hash.Add("k1_PhaseFault", 143)
        hash.Add("k2_PhaseFault", 143)

        hash.Add("table", "APEX")
        hash.Add("table_A", "4E2A")
        hash.Add("table_V", "4E2B")
        ' This record sets no table_DC, so a lookup of that key here returns Nothing.
        hash.Add("code", "APEXEVOIDC/M/Cu")

        hash.Add("armour", "Όχι")
        hash.Add("armour_en", "No")

        ' cpc_default is True here but False in the EVOFLEX E record above.
        hash.Add("cpc_default", True)
        hash.Add("NOIEC", True)

        hash.Add("insulation", "XLPE")

        hash.Add("form_code", "O")

        ' Leaves out both 4 and 7, the smallest category set in the module.
        hash.Add("categories", New Integer() {1, 2, 3, 5, 6})
        ' A short list of twelve codes, and the only one here with B2 entries.
        hash.Add("methods", New String() {"A1_14", "B2_8", "B2_88", "E5_4", "F6_4", "G7_8", "H8_8", "H8_16", "H8_10", "I9_8", "K11_14", "M13_8"})
        ' methods_img is set only in this record. Its twelve entries follow the numbered note list
        ' above the record, and keeping it the same length and order as methods keeps each method
        ' next to its image code by index.
        hash.Add("methods_img", New String() {"1_8", "2_7", "1_32m", "5_3", "6_1", "7_5", "8_5", "8_13", "8_2", "9_5", "11_10", "13_5"})
        ' s_limit and ItLimitsMax are both 2.5, the lowest upper limit among the records that set
        ' s_limit.
        hash.Add("s_limit", 2.5)
        hash.Add("ItLimitsMin", 1.5)
        hash.Add("ItLimitsMax", 2.5)

        hash.Add("table_value_cable_code", "XLPE90NA/M/Cu")

    End Sub

End Module
