' Fills the per-method entries for method 7 (keys G7_1 to G7_9) inside the shared methods
' Hashtable. Each entry gets fixed descriptive fields, a pair of matching Greek and English
' conduit option lists, and, for G7_3 and G7_4 only, cable-code lookup tables. The single routine
' addMethods7 changes the caller's table in place, and each G7_n entry must already hold an object
' with late-bound add and item members before it runs. Every key is inserted with add, so a second
' run on the same table fails at the first duplicate key. Apart from G7_5, the entries come in
' single-phase and three-phase pairs that share a cable code.
Partial Public Module load_data


    ''' <summary>
    ''' Συναρτήσεις που προσθέτουν τα δεδομένα των πινάκων μεθόδων στη μεταβλητή method
    ''' record με ονομασία G[method]_[submethod. Φορτώνει τις μεθόδους όπου υπάρχει table data (από 1 έως 27)
    ''' </summary>
    ''' <param name="methods">η μεταβλητή που αποθηκεύονται τα στοιχεία των μεθόδων</param>
    Private Sub addMethods7(ByRef methods As Hashtable)
        ' i and j carry the method and submethod numbers used to build the key G. Only the
        ' lookup-table section at the end uses them; the descriptive section writes each key
        ' literally.
        Dim i As Integer
        Dim j As Integer
        Dim G As String
        ' These two tables map a cable code to a value code string. Each is created with New for
        ' its entry, except where the G7_4 section below reuses one.
        Dim table_values_codes As Hashtable
        Dim table_values_codes_1ph As Hashtable


        'Μέθοδος G7.1
        methods.Item("G7_1").add("method", 7)
        ' The submethod matches the digit after the underscore in the key. Phase is 1 here and 3
        ' for the partner entry G7_2, which has the same cable code.
        methods.Item("G7_1").add("submethod", 1)
        methods.Item("G7_1").add("info_code", "7_1")
        methods.Item("G7_1").add("phase", 1)
        methods.Item("G7_1").add("cable_code", "PVC70/S/Cu")
        ' 1phase_sm holds, as a string, the submethod number of the single-phase entry for this
        ' cable code. It is "1" here and again in G7_2, so both halves of the pair point at G7_1.
        methods.Item("G7_1").add("1phase_sm", "1")
        methods.Item("G7_1").add("reference", 3)

        methods.Item("G7_1").add("reference17", "B")
        methods.Item("G7_1").add("category", 2)
        methods.Item("G7_1").add("Settings", New Hashtable)
        ' Settings maps a Greek option name to its allowed values, and Settings_en mirrors it in
        ' English. Both lists are filled in the same order, so position 0 (Πλαστική / Plastic) and
        ' position 1 (Μεταλλική / Metallic) line up. Every entry in this routine gets its own
        ' newly created copy of these same two-choice lists.
        methods.Item("G7_1").item("Settings").add("Σωλήνωση", New ArrayList)
        methods.Item("G7_1").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods.Item("G7_1").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods.Item("G7_1").add("Settings_en", New Hashtable)
        methods.Item("G7_1").item("Settings_en").add("Conduit", New ArrayList)
        methods.Item("G7_1").item("Settings_en").item("Conduit").add("Plastic")
        methods.Item("G7_1").item("Settings_en").item("Conduit").add("Metallic")


        'Μέθοδος G7.2
        methods.Item("G7_2").add("method", 7)
        methods.Item("G7_2").add("submethod", 2)
        ' info_code stays "7_1" for every entry through G7_9, so it does not follow the submethod
        ' the way the key does.
        methods.Item("G7_2").add("info_code", "7_1")
        methods.Item("G7_2").add("phase", 3)
        methods.Item("G7_2").add("cable_code", "PVC70/S/Cu")
        methods.Item("G7_2").add("1phase_sm", "1")
        methods.Item("G7_2").add("reference", 3)

        methods.Item("G7_2").add("reference17", "B")
        methods.Item("G7_2").add("category", 2)
        methods.Item("G7_2").add("Settings", New Hashtable)
        methods.Item("G7_2").item("Settings").add("Σωλήνωση", New ArrayList)
        methods.Item("G7_2").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods.Item("G7_2").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods.Item("G7_2").add("Settings_en", New Hashtable)
        methods.Item("G7_2").item("Settings_en").add("Conduit", New ArrayList)
        methods.Item("G7_2").item("Settings_en").item("Conduit").add("Plastic")
        methods.Item("G7_2").item("Settings_en").item("Conduit").add("Metallic")


        'Μέθοδος G7.3
        methods.Item("G7_3").add("method", 7)
        methods.Item("G7_3").add("submethod", 3)
        methods.Item("G7_3").add("info_code", "7_1")
        methods.Item("G7_3").add("phase", 1)
        methods.Item("G7_3").add("cable_code", "PVC70/M/Cu")
        ' Here 1phase_sm is "3", the entry's own submethod, because G7_3 is the single-phase entry
        ' for PVC70/M/Cu. Its three-phase partner G7_4 repeats "3".
        methods.Item("G7_3").add("1phase_sm", "3")
        methods.Item("G7_3").add("reference", 3)

        methods.Item("G7_3").add("reference17", "B")
        methods.Item("G7_3").add("category", 2)
        methods.Item("G7_3").add("Settings", New Hashtable)
        methods.Item("G7_3").item("Settings").add("Σωλήνωση", New ArrayList)
        methods.Item("G7_3").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods.Item("G7_3").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods.Item("G7_3").add("Settings_en", New Hashtable)
        methods.Item("G7_3").item("Settings_en").add("Conduit", New ArrayList)
        methods.Item("G7_3").item("Settings_en").item("Conduit").add("Plastic")
        methods.Item("G7_3").item("Settings_en").item("Conduit").add("Metallic")


        'Μέθοδος G7.4
        methods.Item("G7_4").add("method", 7)
        methods.Item("G7_4").add("submethod", 4)
        methods.Item("G7_4").add("info_code", "7_1")
        methods.Item("G7_4").add("phase", 3)
        methods.Item("G7_4").add("cable_code", "PVC70/M/Cu")
        methods.Item("G7_4").add("1phase_sm", "3")
        methods.Item("G7_4").add("reference", 3)

        methods.Item("G7_4").add("reference17", "B")
        methods.Item("G7_4").add("category", 2)
        methods.Item("G7_4").add("Settings", New Hashtable)
        methods.Item("G7_4").item("Settings").add("Σωλήνωση", New ArrayList)
        methods.Item("G7_4").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods.Item("G7_4").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods.Item("G7_4").add("Settings_en", New Hashtable)
        methods.Item("G7_4").item("Settings_en").add("Conduit", New ArrayList)
        methods.Item("G7_4").item("Settings_en").item("Conduit").add("Plastic")
        methods.Item("G7_4").item("Settings_en").item("Conduit").add("Metallic")


        'Μέθοδος G7.5
        methods.Item("G7_5").add("method", 7)
        methods.Item("G7_5").add("submethod", 5)
        methods.Item("G7_5").add("info_code", "7_1")
        methods.Item("G7_5").add("phase", 1)
        ' G7_5 is single-phase with cable TWINPVC70/M/Cu and has no three-phase partner after it,
        ' so its 1phase_sm is simply its own number, "5".
        methods.Item("G7_5").add("cable_code", "TWINPVC70/M/Cu")
        methods.Item("G7_5").add("1phase_sm", "5")
        methods.Item("G7_5").add("reference", 3)

        methods.Item("G7_5").add("reference17", "B")
        methods.Item("G7_5").add("category", 2)
        methods.Item("G7_5").add("Settings", New Hashtable)
        methods.Item("G7_5").item("Settings").add("Σωλήνωση", New ArrayList)
        methods.Item("G7_5").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods.Item("G7_5").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods.Item("G7_5").add("Settings_en", New Hashtable)
        methods.Item("G7_5").item("Settings_en").add("Conduit", New ArrayList)
        methods.Item("G7_5").item("Settings_en").item("Conduit").add("Plastic")
        methods.Item("G7_5").item("Settings_en").item("Conduit").add("Metallic")

        'Μέθοδος G7.6
        methods.Item("G7_6").add("method", 7)
        methods.Item("G7_6").add("submethod", 6)
        methods.Item("G7_6").add("info_code", "7_1")
        methods.Item("G7_6").add("phase", 1)
        methods.Item("G7_6").add("cable_code", "XLPE90NA/S/Cu")
        methods.Item("G7_6").add("1phase_sm", "6")
        methods.Item("G7_6").add("reference", 3)

        methods.Item("G7_6").add("reference17", "B")
        methods.Item("G7_6").add("category", 2)
        methods.Item("G7_6").add("Settings", New Hashtable)
        methods.Item("G7_6").item("Settings").add("Σωλήνωση", New ArrayList)
        methods.Item("G7_6").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods.Item("G7_6").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods.Item("G7_6").add("Settings_en", New Hashtable)
        methods.Item("G7_6").item("Settings_en").add("Conduit", New ArrayList)
        methods.Item("G7_6").item("Settings_en").item("Conduit").add("Plastic")
        methods.Item("G7_6").item("Settings_en").item("Conduit").add("Metallic")

        'Μέθοδος G7.7
        methods.Item("G7_7").add("method", 7)
        methods.Item("G7_7").add("submethod", 7)
        methods.Item("G7_7").add("info_code", "7_1")
        methods.Item("G7_7").add("phase", 3)
        methods.Item("G7_7").add("cable_code", "XLPE90NA/S/Cu")
        ' G7_7 is the three-phase partner of G7_6, so it carries G7_6's "6" rather than its own
        ' "7".
        methods.Item("G7_7").add("1phase_sm", "6")
        methods.Item("G7_7").add("reference", 3)

        methods.Item("G7_7").add("reference17", "B")
        methods.Item("G7_7").add("category", 2)
        methods.Item("G7_7").add("Settings", New Hashtable)
        methods.Item("G7_7").item("Settings").add("Σωλήνωση", New ArrayList)
        methods.Item("G7_7").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods.Item("G7_7").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods.Item("G7_7").add("Settings_en", New Hashtable)
        methods.Item("G7_7").item("Settings_en").add("Conduit", New ArrayList)
        methods.Item("G7_7").item("Settings_en").item("Conduit").add("Plastic")
        methods.Item("G7_7").item("Settings_en").item("Conduit").add("Metallic")


        'Μέθοδος G7.8
        methods.Item("G7_8").add("method", 7)
        methods.Item("G7_8").add("submethod", 8)
        methods.Item("G7_8").add("info_code", "7_1")
        methods.Item("G7_8").add("phase", 1)
        methods.Item("G7_8").add("cable_code", "XLPE90NA/M/Cu")
        methods.Item("G7_8").add("1phase_sm", "8")
        methods.Item("G7_8").add("reference", 3)

        methods.Item("G7_8").add("reference17", "B")
        methods.Item("G7_8").add("category", 2)
        methods.Item("G7_8").add("Settings", New Hashtable)
        methods.Item("G7_8").item("Settings").add("Σωλήνωση", New ArrayList)
        methods.Item("G7_8").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods.Item("G7_8").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods.Item("G7_8").add("Settings_en", New Hashtable)
        methods.Item("G7_8").item("Settings_en").add("Conduit", New ArrayList)
        methods.Item("G7_8").item("Settings_en").item("Conduit").add("Plastic")
        methods.Item("G7_8").item("Settings_en").item("Conduit").add("Metallic")

        'Μέθοδος G7.9
        methods.Item("G7_9").add("method", 7)
        methods.Item("G7_9").add("submethod", 9)
        methods.Item("G7_9").add("info_code", "7_1")
        methods.Item("G7_9").add("phase", 3)
        methods.Item("G7_9").add("cable_code", "XLPE90NA/M/Cu")
        ' In the same way, G7_9 points back to its single-phase partner G7_8 with "8".
        methods.Item("G7_9").add("1phase_sm", "8")
        methods.Item("G7_9").add("reference", 3)

        methods.Item("G7_9").add("reference17", "B")
        methods.Item("G7_9").add("category", 2)
        methods.Item("G7_9").add("Settings", New Hashtable)
        methods.Item("G7_9").item("Settings").add("Σωλήνωση", New ArrayList)
        methods.Item("G7_9").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods.Item("G7_9").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods.Item("G7_9").add("Settings_en", New Hashtable)
        methods.Item("G7_9").item("Settings_en").add("Conduit", New ArrayList)
        methods.Item("G7_9").item("Settings_en").item("Conduit").add("Plastic")
        methods.Item("G7_9").item("Settings_en").item("Conduit").add("Metallic")


        'Πίνακες τιμών G7.3
        i = 7
        ' Only G7_3 and G7_4 receive lookup tables. Entries G7_1, G7_2 and G7_5 to G7_9 finish
        ' this routine with no table_values_codes or table_values_codes_1ph key at all.
        j = 3
        ' Worked example: with i = 7 and j = 3 the concatenation gives "G" & "7" & "_" & "3" =
        ' "G7_3", the same key written literally in the section above.
        G = "G" & i & "_" & j
        'table_values_codes
        table_values_codes = New Hashtable
        ' Both tables for G7_3 map the one cable code PirelliLSXScreened/M/Cu to the same value
        ' code, "5/1/1". This lookup key differs from the entry's own cable_code, PVC70/M/Cu.
        table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
        'table_values_codes_1ph
        table_values_codes_1ph = New Hashtable
        table_values_codes_1ph.Add("PirelliLSXScreened/M/Cu", "5/1/1")
        ' Each Hashtable is stored by reference, so the entry holds the very table built just
        ' above, not a copy of it.
        methods.Item(G).add("table_values_codes", table_values_codes)
        methods.Item(G).add("table_values_codes_1ph", table_values_codes_1ph)


        'Πίνακες τιμών G7.4
        i = 7
        j = 4
        G = "G" & i & "_" & j
        'table_values_codes
        table_values_codes = New Hashtable
        ' G7_4 gets a new table_values_codes of its own, which maps the same cable to a different
        ' value code, "5/2/3".
        table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
        methods.Item(G).add("table_values_codes", table_values_codes)
        ' table_values_codes_1ph is not created anew for G7_4, so this line stores the same
        ' Hashtable instance that G7_3 already holds. A change made through either entry shows up
        ' in both.
        methods.Item(G).add("table_values_codes_1ph", table_values_codes_1ph)


    End Sub


End Module
