' Fills five entries of a shared method table, "E5_1" to "E5_5", each with fixed numeric codes, a
' cable code and a choice of conduit settings. The entries differ only in submethod, phase, cable
' code and "1phase_sm". Every other value is the same across all five. Lookups and calls are
' late-bound, so each entry comes back as Object and its Add and Item members are resolved at run
' time.
Partial Public Module load_data

#Region "Load Study Info"

    ''' <summary>
    ''' The caller must already have put an object with Add and Item members, such as a Hashtable,
    ''' under each key "E5_1" to "E5_5". The code only fills those objects and never creates them,
    ''' so a missing key fails on the first Add. Hashtable.Add throws on a duplicate key, so running
    ''' this twice on the same entries throws.
    ''' </summary>
    Private Sub addMethods5(ByRef methods As System.Collections.Hashtable)

        'Διέλευση Κατασκευών
        methods("E5_1").add("method", 5)
        ' The submethod rises 1 to 5 with the entry suffix, so "E5_3" holds method 5 and submethod
        ' 3.
        methods("E5_1").add("submethod", 1)
        methods("E5_1").add("info_code", "5_1")
        ' Phase is 1 here and in "E5_3" and "E5_4", and 3 in "E5_2" and "E5_5". Each cable code so
        ' appears with both phases except the twin cable.
        methods("E5_1").add("phase", 1)
        methods("E5_1").add("cable_code", "PVC70/M/Cu")
        ' Stored as a string, unlike the integer fields, so readers must compare it as text.
        methods("E5_1").add("1phase_sm", "1")
        methods("E5_1").add("reference", 3)
        methods("E5_1").add("reference17", "B")
        methods("E5_1").add("category", 2)
        ' The settings table maps a setting name to an ArrayList of allowed choices, in display
        ' order.
        methods("E5_1").add("Settings", New Hashtable)
        methods("E5_1").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("E5_1").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("E5_1").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        'Settings_en
        methods("E5_1").add("Settings_en", New Hashtable)
        methods("E5_1").item("Settings_en").add("Conduit", New ArrayList)
        methods("E5_1").item("Settings_en").item("Conduit").add("Plastic")
        methods("E5_1").item("Settings_en").item("Conduit").add("Metallic")

        methods("E5_2").add("method", 5)
        methods("E5_2").add("submethod", 2)
        methods("E5_2").add("info_code", "5_1")
        ' Same as "E5_1" except submethod and phase 3.
        methods("E5_2").add("phase", 3)
        methods("E5_2").add("cable_code", "PVC70/M/Cu")
        methods("E5_2").add("1phase_sm", "1")
        methods("E5_2").add("reference", 3)
        methods("E5_2").add("reference17", "B")
        methods("E5_2").add("category", 2)
        methods("E5_2").add("Settings", New Hashtable)
        methods("E5_2").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("E5_2").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("E5_2").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        'Settings_en
        methods("E5_2").add("Settings_en", New Hashtable)
        methods("E5_2").item("Settings_en").add("Conduit", New ArrayList)
        methods("E5_2").item("Settings_en").item("Conduit").add("Plastic")
        methods("E5_2").item("Settings_en").item("Conduit").add("Metallic")

        methods("E5_3").add("method", 5)
        methods("E5_3").add("submethod", 3)
        methods("E5_3").add("info_code", "5_1")
        methods("E5_3").add("phase", 1)
        ' The only entry with the twin cable code, and its "1phase_sm" is "3".
        methods("E5_3").add("cable_code", "TWINPVC70/M/Cu")
        methods("E5_3").add("1phase_sm", "3")
        methods("E5_3").add("reference", 3)
        methods("E5_3").add("reference17", "B")
        methods("E5_3").add("category", 2)
        methods("E5_3").add("Settings", New Hashtable)
        methods("E5_3").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("E5_3").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("E5_3").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        'Settings_en
        methods("E5_3").add("Settings_en", New Hashtable)
        methods("E5_3").item("Settings_en").add("Conduit", New ArrayList)
        methods("E5_3").item("Settings_en").item("Conduit").add("Plastic")
        methods("E5_3").item("Settings_en").item("Conduit").add("Metallic")

        methods("E5_4").add("method", 5)
        methods("E5_4").add("submethod", 4)
        methods("E5_4").add("info_code", "5_1")
        methods("E5_4").add("phase", 1)
        ' "E5_4" and "E5_5" share this cable code and "1phase_sm" value "4", and differ only in
        ' submethod and phase.
        methods("E5_4").add("cable_code", "XLPE90NA/M/Cu")
        methods("E5_4").add("1phase_sm", "4")
        methods("E5_4").add("reference", 3)
        methods("E5_4").add("reference17", "B")
        methods("E5_4").add("category", 2)
        methods("E5_4").add("Settings", New Hashtable)
        methods("E5_4").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("E5_4").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("E5_4").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        'Settings_en
        methods("E5_4").add("Settings_en", New Hashtable)
        methods("E5_4").item("Settings_en").add("Conduit", New ArrayList)
        methods("E5_4").item("Settings_en").item("Conduit").add("Plastic")
        methods("E5_4").item("Settings_en").item("Conduit").add("Metallic")

        methods("E5_5").add("method", 5)
        methods("E5_5").add("submethod", 5)
        methods("E5_5").add("info_code", "5_1")
        ' The three-phase partner of "E5_4", with phase 3 as in "E5_2".
        methods("E5_5").add("phase", 3)
        methods("E5_5").add("cable_code", "XLPE90NA/M/Cu")
        methods("E5_5").add("1phase_sm", "4")
        methods("E5_5").add("reference", 3)
        methods("E5_5").add("reference17", "B")
        methods("E5_5").add("category", 2)
        methods("E5_5").add("Settings", New Hashtable)
        methods("E5_5").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("E5_5").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("E5_5").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        'Settings_en
        methods("E5_5").add("Settings_en", New Hashtable)
        methods("E5_5").item("Settings_en").add("Conduit", New ArrayList)
        methods("E5_5").item("Settings_en").item("Conduit").add("Plastic")
        methods("E5_5").item("Settings_en").item("Conduit").add("Metallic")

    End Sub

#End Region


End Module
