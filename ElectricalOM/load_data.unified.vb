' Fills a caller-supplied Hashtable of calculation-method entries with twelve entries, V22_1 to
' V22_12, for method 22. Its own summary describes method 22 as the preliminary design of an
' underground cable network. The caller must already have placed an object under each of those
' twelve keys, because every line calls a late-bound add on the existing entry rather than
' creating it. The entries form six consecutive pairs that share a cable_code: the odd member is
' single-phase (phase 1) and the even member is three-phase (phase 3). Each entry also gets its
' own Settings and Settings_en tables, which list the conduit choices in Greek and in English.
Partial Public Module load_data

    ''' <summary>
    ''' Only adds keys and never replaces them. If the inner entries are Hashtables, Hashtable.Add
    ''' throws ArgumentException for a key already present, so a second run on the same table fails
    ''' at the first add. A missing V22_n entry is Nothing, and the late-bound add on it throws
    ''' NullReferenceException. The parameter is never reassigned; all changes happen inside the
    ''' existing inner objects.
    ''' </summary>
    Private Sub addMethods22(ByRef methods As Hashtable)
        '''<summary>
        '''method 22 : δίκτυο υπογείων καλωδίων-προμελέτη
        '''</summary>

        methods("V22_1").add("method", 22) '    κωδικός μεθόδου
        ' submethod runs from 1 to 12 and always equals the number in the entry's key. For
        ' example, V22_7 has submethod 7.
        methods("V22_1").add("submethod", 1) '                  κωδικός πεδίου της tblcables
        ' info_code is the same string "22_1" in all twelve entries, not "22_n", so every
        ' submethod points at the one calculation-info code.
        methods("V22_1").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        ' phase alternates with the key: odd submethods get 1 and even ones get 3. It is stored as
        ' an Integer, while info_code and 1phase_sm are strings, so a comparison against a string
        ' "1" would not match it.
        methods("V22_1").add("phase", 1) '                        είδος (μονοφασικό 1/τριφασικό 3)
        ' cable_code is what pairs the entries. The members of each pair (1-2, 3-4, 5-6, 7-8, 9-10
        ' and 11-12) share one code, giving six distinct codes in total.
        methods("V22_1").add("cable_code", "XLPE90/M/Cu") '        κωδικός καλωδίου 
        ' 1phase_sm holds, as a string, the submethod number of the single-phase member of this
        ' cable pair. Here it is the entry's own number. The three-phase twin V22_2 also carries
        ' "1", so both members of a pair hold the same value.
        methods("V22_1").add("1phase_sm", "1")

        ' reference, reference17 and category hold the same values in all twelve entries. Only
        ' method-specific fields vary: submethod, phase, cable_code and 1phase_sm.
        methods("V22_1").add("reference", "Υπογ")
        methods("V22_1").add("reference17", "ERA")
        methods("V22_1").add("category", 4)

        ' Each entry gets a fresh Hashtable and ArrayList. The option lists are therefore not
        ' shared between entries, and editing one entry's choices leaves the other eleven
        ' unchanged.
        methods("V22_1").add("Settings", New Hashtable)
        ' The Greek key Σωλήνωση (conduit) maps to the list of allowed choices. The order of the
        ' adds, plastic then metallic, fixes their indexes as 0 and 1.
        methods("V22_1")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_1")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_1")("Settings")("Σωλήνωση").add("Μεταλλική")


        ' Settings_en mirrors Settings with the English key Conduit and the same choices in the
        ' same order. Index 0 is Plastic/Πλαστική and index 1 is Metallic/Μεταλλική in both lists,
        ' so an option added to one list needs the same position in the other.
        methods("V22_1").add("Settings_en", New Hashtable)
        methods("V22_1")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_1")("Settings_en")("Conduit").add("Plastic")
        methods("V22_1")("Settings_en")("Conduit").add("Metallic")


        ' Second member of the first pair: it has the same cable_code and 1phase_sm as V22_1 but
        ' phase 3.
        methods("V22_2").add("method", 22) '    κωδικός μεθόδου
        methods("V22_2").add("submethod", 2) '                  κωδικός πεδίου της tblcables
        methods("V22_2").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_2").add("phase", 3) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_2").add("cable_code", "XLPE90/M/Cu") '        κωδικός καλωδίου 
        methods("V22_2").add("1phase_sm", "1")

        methods("V22_2").add("reference", "Υπογ")
        methods("V22_2").add("reference17", "ERA")
        methods("V22_2").add("category", 4)

        methods("V22_2").add("Settings", New Hashtable)
        methods("V22_2")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_2")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_2")("Settings")("Σωλήνωση").add("Μεταλλική")


        methods("V22_2").add("Settings_en", New Hashtable)
        methods("V22_2")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_2")("Settings_en")("Conduit").add("Plastic")
        methods("V22_2")("Settings_en")("Conduit").add("Metallic")

        ' Second pair (V22_3, V22_4) uses cable XLPE90NA/S/Cu.
        methods("V22_3").add("method", 22) '    κωδικός μεθόδου
        methods("V22_3").add("submethod", 3) '                  κωδικός πεδίου της tblcables
        methods("V22_3").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_3").add("phase", 1) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_3").add("cable_code", "XLPE90NA/S/Cu") '        κωδικός καλωδίου 
        ' Worked value: pair k (k from 1 to 6) has 1phase_sm equal to 2k - 1. Pair 2 therefore
        ' gets "3", the submethod of its single-phase member.
        methods("V22_3").add("1phase_sm", "3")


        methods("V22_3").add("reference", "Υπογ")
        methods("V22_3").add("reference17", "ERA")
        methods("V22_3").add("category", 4)

        methods("V22_3").add("Settings", New Hashtable)
        methods("V22_3")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_3")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_3")("Settings")("Σωλήνωση").add("Μεταλλική")


        methods("V22_3").add("Settings_en", New Hashtable)
        methods("V22_3")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_3")("Settings_en")("Conduit").add("Plastic")
        methods("V22_3")("Settings_en")("Conduit").add("Metallic")

        ' Three-phase twin of V22_3. It keeps 1phase_sm "3" rather than its own submethod 4.
        methods("V22_4").add("method", 22) '    κωδικός μεθόδου
        methods("V22_4").add("submethod", 4) '                  κωδικός πεδίου της tblcables
        methods("V22_4").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_4").add("phase", 3) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_4").add("cable_code", "XLPE90NA/S/Cu") '        κωδικός καλωδίου 
        methods("V22_4").add("1phase_sm", "3")


        methods("V22_4").add("reference", "Υπογ")
        methods("V22_4").add("reference17", "ERA")
        methods("V22_4").add("category", 4)

        methods("V22_4").add("Settings", New Hashtable)
        methods("V22_4")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_4")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_4")("Settings")("Σωλήνωση").add("Μεταλλική")


        methods("V22_4").add("Settings_en", New Hashtable)
        methods("V22_4")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_4")("Settings_en")("Conduit").add("Plastic")
        methods("V22_4")("Settings_en")("Conduit").add("Metallic")


        ' Third pair (V22_5, V22_6) uses XLPE90NA/M/Cu, and 1phase_sm is "5" for both members.
        methods("V22_5").add("method", 22) '    κωδικός μεθόδου
        methods("V22_5").add("submethod", 5) '                  κωδικός πεδίου της tblcables
        methods("V22_5").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_5").add("phase", 1) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_5").add("cable_code", "XLPE90NA/M/Cu") '        κωδικός καλωδίου 
        methods("V22_5").add("1phase_sm", "5")

        methods("V22_5").add("reference", "Υπογ")
        methods("V22_5").add("reference17", "ERA")
        methods("V22_5").add("category", 4)

        methods("V22_5").add("Settings", New Hashtable)
        methods("V22_5")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_5")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_5")("Settings")("Σωλήνωση").add("Μεταλλική")


        methods("V22_5").add("Settings_en", New Hashtable)
        methods("V22_5")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_5")("Settings_en")("Conduit").add("Plastic")
        methods("V22_5")("Settings_en")("Conduit").add("Metallic")


        ' Three-phase twin of V22_5, with the same cable_code and 1phase_sm "5".
        methods("V22_6").add("method", 22) '    κωδικός μεθόδου
        methods("V22_6").add("submethod", 6) '                  κωδικός πεδίου της tblcables
        methods("V22_6").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_6").add("phase", 3) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_6").add("cable_code", "XLPE90NA/M/Cu") '        κωδικός καλωδίου 
        methods("V22_6").add("1phase_sm", "5")

        methods("V22_6").add("reference", "Υπογ")
        methods("V22_6").add("reference17", "ERA")
        methods("V22_6").add("category", 4)

        methods("V22_6").add("Settings", New Hashtable)
        methods("V22_6")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_6")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_6")("Settings")("Σωλήνωση").add("Μεταλλική")


        methods("V22_6").add("Settings_en", New Hashtable)
        methods("V22_6")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_6")("Settings_en")("Conduit").add("Plastic")
        methods("V22_6")("Settings_en")("Conduit").add("Metallic")


        ' Fourth pair (V22_7, V22_8) uses XLPE90/M/Al. The base code matches the first pair, but
        ' the suffix changes from Cu to Al, and 1phase_sm is "7".
        methods("V22_7").add("method", 22) '    κωδικός μεθόδου
        methods("V22_7").add("submethod", 7) '                  κωδικός πεδίου της tblcables
        methods("V22_7").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_7").add("phase", 1) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_7").add("cable_code", "XLPE90/M/Al") '        κωδικός καλωδίου 
        methods("V22_7").add("1phase_sm", "7")


        methods("V22_7").add("reference", "Υπογ")
        methods("V22_7").add("reference17", "ERA")
        methods("V22_7").add("category", 4)

        methods("V22_7").add("Settings", New Hashtable)
        methods("V22_7")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_7")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_7")("Settings")("Σωλήνωση").add("Μεταλλική")


        methods("V22_7").add("Settings_en", New Hashtable)
        methods("V22_7")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_7")("Settings_en")("Conduit").add("Plastic")
        methods("V22_7")("Settings_en")("Conduit").add("Metallic")

        ' Three-phase twin of V22_7. Its submethod is 8, but 1phase_sm still points at "7".
        methods("V22_8").add("method", 22) '    κωδικός μεθόδου
        methods("V22_8").add("submethod", 8) '                  κωδικός πεδίου της tblcables
        methods("V22_8").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_8").add("phase", 3) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_8").add("cable_code", "XLPE90/M/Al") '        κωδικός καλωδίου 
        methods("V22_8").add("1phase_sm", "7")


        methods("V22_8").add("reference", "Υπογ")
        methods("V22_8").add("reference17", "ERA")
        methods("V22_8").add("category", 4)

        methods("V22_8").add("Settings", New Hashtable)
        methods("V22_8")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_8")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_8")("Settings")("Σωλήνωση").add("Μεταλλική")


        methods("V22_8").add("Settings_en", New Hashtable)
        methods("V22_8")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_8")("Settings_en")("Conduit").add("Plastic")
        methods("V22_8")("Settings_en")("Conduit").add("Metallic")


        ' Fifth pair (V22_9, V22_10) brings in the first SWAPVC70 code, SWAPVC70/M/Al, and
        ' 1phase_sm is "9".
        methods("V22_9").add("method", 22) '    κωδικός μεθόδου
        methods("V22_9").add("submethod", 9) '                  κωδικός πεδίου της tblcables
        methods("V22_9").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_9").add("phase", 1) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_9").add("cable_code", "SWAPVC70/M/Al") '        κωδικός καλωδίου 
        methods("V22_9").add("1phase_sm", "9")


        methods("V22_9").add("reference", "Υπογ")
        methods("V22_9").add("reference17", "ERA")
        methods("V22_9").add("category", 4)


        methods("V22_9").add("Settings", New Hashtable)
        methods("V22_9")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_9")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_9")("Settings")("Σωλήνωση").add("Μεταλλική")


        methods("V22_9").add("Settings_en", New Hashtable)
        methods("V22_9")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_9")("Settings_en")("Conduit").add("Plastic")
        methods("V22_9")("Settings_en")("Conduit").add("Metallic")


        ' Three-phase twin of V22_9, with phase 3 and 1phase_sm "9".
        methods("V22_10").add("method", 22) '    κωδικός μεθόδου
        methods("V22_10").add("submethod", 10) '                  κωδικός πεδίου της tblcables
        methods("V22_10").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_10").add("phase", 3) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_10").add("cable_code", "SWAPVC70/M/Al") '        κωδικός καλωδίου 
        methods("V22_10").add("1phase_sm", "9")

        methods("V22_10").add("reference", "Υπογ")
        methods("V22_10").add("reference17", "ERA")
        methods("V22_10").add("category", 4)


        methods("V22_10").add("Settings", New Hashtable)
        methods("V22_10")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_10")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_10")("Settings")("Σωλήνωση").add("Μεταλλική")

        methods("V22_10").add("Settings_en", New Hashtable)
        methods("V22_10")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_10")("Settings_en")("Conduit").add("Plastic")
        methods("V22_10")("Settings_en")("Conduit").add("Metallic")


        ' Last pair (V22_11, V22_12) uses SWAPVC70/M/Cu, and 1phase_sm is "11".
        methods("V22_11").add("method", 22) '    κωδικός μεθόδου
        methods("V22_11").add("submethod", 11) '                  κωδικός πεδίου της tblcables
        methods("V22_11").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_11").add("phase", 1) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_11").add("cable_code", "SWAPVC70/M/Cu") '        κωδικός καλωδίου 
        methods("V22_11").add("1phase_sm", "11")


        methods("V22_11").add("reference", "Υπογ")
        methods("V22_11").add("reference17", "ERA")
        methods("V22_11").add("category", 4)

        methods("V22_11").add("Settings", New Hashtable)
        methods("V22_11")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_11")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_11")("Settings")("Σωλήνωση").add("Μεταλλική")


        methods("V22_11").add("Settings_en", New Hashtable)
        methods("V22_11")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_11")("Settings_en")("Conduit").add("Plastic")
        methods("V22_11")("Settings_en")("Conduit").add("Metallic")

        ' V22_12 closes the range. A further submethod would need its entry placed in methods
        ' before this routine runs, as well as its own block of adds here.
        methods("V22_12").add("method", 22) '    κωδικός μεθόδου
        methods("V22_12").add("submethod", 12) '                  κωδικός πεδίου της tblcables
        methods("V22_12").add("info_code", "22_1") '    κωδικός πεδιού της tblinfo_elec_calculation
        methods("V22_12").add("phase", 3) '                        είδος (μονοφασικό 1/τριφασικό 3)
        methods("V22_12").add("cable_code", "SWAPVC70/M/Cu") '        κωδικός καλωδίου 
        methods("V22_12").add("1phase_sm", "11")


        methods("V22_12").add("reference", "Υπογ")
        methods("V22_12").add("reference17", "ERA")
        methods("V22_12").add("category", 4)


        methods("V22_12").add("Settings", New Hashtable)
        methods("V22_12")("Settings").add("Σωλήνωση", New ArrayList)
        methods("V22_12")("Settings")("Σωλήνωση").add("Πλαστική")
        methods("V22_12")("Settings")("Σωλήνωση").add("Μεταλλική")

        methods("V22_12").add("Settings_en", New Hashtable)
        methods("V22_12")("Settings_en").add("Conduit", New ArrayList)
        methods("V22_12")("Settings_en")("Conduit").add("Plastic")
        ' After this add the routine returns. Its whole effect is the keys added to the twelve
        ' entries of the table that was passed in.
        methods("V22_12")("Settings_en")("Conduit").add("Metallic")

    End Sub

End Module
