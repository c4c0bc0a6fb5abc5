''' <summary>
''' Builds the catalogue record for one copper single-core cable type as a Hashtable of named
''' properties and appends it to a caller-supplied collection. The record holds text, temperature
''' and factor values, lookup table names, and three parallel arrays of 62 entries that tie
''' installation method codes to table codes.
''' </summary>
Module load_data_imperial_cable

#Region "table london unerg_cable"


    ''' <summary>
    ''' The new record's key is cables.Count, so it lands at n when keys 0..n-1 are already present;
    ''' if the keys are not contiguous from zero, that key may already exist and Hashtable.Add
    ''' throws ArgumentException.
    ''' </summary>
    Public Sub load_cable_Imperial(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        cable = New Hashtable()
        ' The record is stored before it is filled; because the collection holds a reference,
        ' every later Add below still shows through cables.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Imperial cable single-core (Obs)")
        cable.Add("description_en", "Imperial cable single-core (Obs)")
        cable.Add("description_new", "Imperial cable single-core (Obs)")
        cable.Add("description_new_en", "Imperial cable single-core (Obs)")
        cable.Add("short_description", "Imperial/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")

        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "Imperial")
        cable.Add("table_A", "Imperial_S_A")
        cable.Add("table_V", "Imperial_S_B")
        cable.Add("table_DC", "Imperial_S_B_DC")
        cable.Add("code", "Imperial/S/Cu")
        cable.Add("NOIEC", True)
        cable.Add("cpc_default", False)
        ' Text values come in pairs, a plain key and an _en key, as with the description keys
        ' above.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")

        ' New Integer(5) sets upper bound 5, which gives six entries.
        cable.Add("categories", New Integer(5) {1, 2, 3, 6, 7, 8})

        ' String(61) sets upper bound 61, which gives 62 codes, and the initializer must supply
        ' exactly that many.
        cable.Add("methods", New String(61) {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5",
        "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
        "F6_4", "F6_5",
        "D4_7", "D4_8", "D4_9", "D4_10",
        "G7_8", "G7_9",
        "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11",
        "I9_8", "I9_9",
        "K11_14", "K11_15", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
        "M13_8", "M13_9", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})

        ' Index i here pairs with index i in methods: A1_14 at 0 maps to 1/1/1 and A1_15 at 1 to
        ' 1/2/3, and the values alternate across all 62 entries.
        cable.Add("methods_table", New String(61) {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
       "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
     "1/1/1", "1/2/3",
     "1/1/1", "1/2/3", "1/1/1", "1/2/3",
     "1/1/1", "1/2/3",
     "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
     "1/1/1", "1/2/3",
     "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
     "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})

        ' This array pairs with methods by position in the same way, but all 62 entries are 1/1/1.
        cable.Add("methods_table1ph", New String(61) {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
          "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
          "1/1/1", "1/1/1",
          "1/1/1", "1/1/1", "1/1/1", "1/1/1",
          "1/1/1", "1/1/1",
          "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
          "1/1/1", "1/1/1",
          "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
          "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})



    End Sub

#End Region


End Module
