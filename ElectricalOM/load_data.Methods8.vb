' Adds the method-8 configuration records to the caller's Hashtable of methods. The first part
' fills nine entries, H8_1 to H8_9, which must already exist. When ElectricalCalc is True, a
' second part creates H8_10 to H8_17 and adds cable-to-table lookup maps to them and to H8_3 and
' H8_4. Each record is a Hashtable under fixed string keys ("method", "submethod", "phase",
' "cable_code", "1phase_sm" and so on), plus nested "Settings" and "Settings_en" Hashtables
' holding the trunking choices in Greek and English. Hashtable.Add throws on a key that is already
' present, so the method can run only once per table.
Imports ElectricalOMCommon

Partial Module load_data

    ''' <summary>
    ''' Writes into the Hashtable the caller passed and into the Hashtables nested in it, and
    ''' returns nothing. The indexer methods("H8_n") returns Object, so every .add and .item call on
    ''' it is resolved at run time. If any of H8_1 to H8_9 is absent, the lookup yields Nothing and
    ''' the first .add on it throws a NullReferenceException. If a key such as "method" is already
    ''' in an entry, the .add throws an ArgumentException instead.
    ''' </summary>
    Private Sub addMethods8(ByRef methods As Hashtable)
        ' The "method" and "submethod" values repeat the numbers in the entry's key: "H8_1" gives
        ' 8 and 1. A reader can therefore get these numbers without parsing the key string.
        methods("H8_1").add("method", 8)
        methods("H8_1").add("submethod", 1)
        ' "8_1" is the info_code shared by every one of H8_1 to H8_9. Only the ElectricalCalc
        ' entries further down use other codes ("8_2", "8_3", "8_4").
        methods("H8_1").add("info_code", "8_1")
        ' Phase alternates through the block: 1 for single-phase records and 3 for their
        ' three-phase partners, which follow them directly (H8_2, H8_4, H8_7, H8_9).
        methods("H8_1").add("phase", 1)
        ' The cable code is a three-part string, insulation/construction/conductor. In this file
        ' the middle part is S or M and the conductor is Cu or Al. The same strings serve as
        ' lookup keys in the table_values_codes maps below.
        methods("H8_1").add("cable_code", "PVC70/S/Cu")
        ' This value is stored as a String, not an Integer. In every entry of this file it equals
        ' the submethod number of the single-phase record of the pair. H8_1 stores "1" and its
        ' three-phase partner H8_2 stores "1" as well.
        methods("H8_1").add("1phase_sm", "1")
        ' "reference" is 3, "reference17" is "B" and "category" is 3 in every record this method
        ' writes, including H8_10 to H8_17.
        methods("H8_1").add("reference", 3)
        methods("H8_1").add("reference17", "B")
        methods("H8_1").add("category", 3)

        ' "Settings" is a nested Hashtable, not a flat value. Each option name maps to an
        ' ArrayList of the allowed choices, so readers must cast twice to reach a list.
        methods("H8_1").add("Settings", New Hashtable)
        methods("H8_1").item("Settings").add("Trunking", New ArrayList)
        ' The Greek list holds the same two choices as the English list under "Settings_en", in
        ' the same order: plastic first, metallic second. Keep the two lists in step, so that an
        ' index taken from one names the same choice in the other.
        methods("H8_1").item("Settings").item("Trunking").add("Πλαστικό")
        methods("H8_1").item("Settings").item("Trunking").add("Μεταλλικό")

        ' Built as a separate Hashtable and ArrayList rather than shared with "Settings". Editing
        ' one language's list therefore never changes the other.
        methods("H8_1").add("Settings_en", New Hashtable)
        methods("H8_1").item("Settings_en").add("Trunking", New ArrayList)
        methods("H8_1").item("Settings_en").item("Trunking").add("Plastic")
        methods("H8_1").item("Settings_en").item("Trunking").add("Metallic")

        '----------------------------------------------------------------------------

        methods("H8_2").add("method", 8)
        methods("H8_2").add("submethod", 2)
        methods("H8_2").add("info_code", "8_1")
        methods("H8_2").add("phase", 3)
        methods("H8_2").add("cable_code", "PVC70/S/Cu")
        ' "1" here points back to H8_1, the single-phase record for the same cable, and not to
        ' this entry's own submethod 2.
        methods("H8_2").add("1phase_sm", "1")
        methods("H8_2").add("reference", 3)
        methods("H8_2").add("reference17", "B")
        methods("H8_2").add("category", 3)

        methods("H8_2").add("Settings", New Hashtable)
        methods("H8_2").item("Settings").add("Trunking", New ArrayList)
        methods("H8_2").item("Settings").item("Trunking").add("Πλαστικό")
        methods("H8_2").item("Settings").item("Trunking").add("Μεταλλικό")

        methods("H8_2").add("Settings_en", New Hashtable)
        methods("H8_2").item("Settings_en").add("Trunking", New ArrayList)
        methods("H8_2").item("Settings_en").item("Trunking").add("Plastic")
        methods("H8_2").item("Settings_en").item("Trunking").add("Metallic")

        '----------------------------------------------------------------------------

        methods("H8_3").add("method", 8)
        methods("H8_3").add("submethod", 3)
        methods("H8_3").add("info_code", "8_1")
        methods("H8_3").add("phase", 1)
        methods("H8_3").add("cable_code", "PVC70/M/Cu")
        ' "3" equals H8_3's own submethod. The three-phase partner H8_4 also stores "3".
        methods("H8_3").add("1phase_sm", "3")
        methods("H8_3").add("reference", 3)
        methods("H8_3").add("reference17", "B")
        methods("H8_3").add("category", 3)

        methods("H8_3").add("Settings", New Hashtable)
        methods("H8_3").item("Settings").add("Trunking", New ArrayList)
        methods("H8_3").item("Settings").item("Trunking").add("Πλαστικό")
        methods("H8_3").item("Settings").item("Trunking").add("Μεταλλικό")

        methods("H8_3").add("Settings_en", New Hashtable)
        methods("H8_3").item("Settings_en").add("Trunking", New ArrayList)
        methods("H8_3").item("Settings_en").item("Trunking").add("Plastic")
        methods("H8_3").item("Settings_en").item("Trunking").add("Metallic")

        '----------------------------------------------------------------------------

        methods("H8_4").add("method", 8)
        methods("H8_4").add("submethod", 4)
        methods("H8_4").add("info_code", "8_1")
        methods("H8_4").add("phase", 3)
        methods("H8_4").add("cable_code", "PVC70/M/Cu")
        methods("H8_4").add("1phase_sm", "3")
        methods("H8_4").add("reference", 3)
        methods("H8_4").add("reference17", "B")
        methods("H8_4").add("category", 3)

        methods("H8_4").add("Settings", New Hashtable)
        methods("H8_4").item("Settings").add("Trunking", New ArrayList)
        methods("H8_4").item("Settings").item("Trunking").add("Πλαστικό")
        methods("H8_4").item("Settings").item("Trunking").add("Μεταλλικό")

        methods("H8_4").add("Settings_en", New Hashtable)
        methods("H8_4").item("Settings_en").add("Trunking", New ArrayList)
        methods("H8_4").item("Settings_en").item("Trunking").add("Plastic")
        methods("H8_4").item("Settings_en").item("Trunking").add("Metallic")

        '----------------------------------------------------------------------------

        methods("H8_5").add("method", 8)
        methods("H8_5").add("submethod", 5)
        methods("H8_5").add("info_code", "8_1")
        methods("H8_5").add("phase", 1)
        methods("H8_5").add("cable_code", "TWINPVC70/M/Cu")
        ' "5" is H8_5's own submethod, because H8_5 is its own single-phase reference.
        methods("H8_5").add("1phase_sm", "5")
        methods("H8_5").add("reference", 3)
        methods("H8_5").add("reference17", "B")
        methods("H8_5").add("category", 3)

        methods("H8_5").add("Settings", New Hashtable)
        methods("H8_5").item("Settings").add("Trunking", New ArrayList)
        methods("H8_5").item("Settings").item("Trunking").add("Πλαστικό")
        methods("H8_5").item("Settings").item("Trunking").add("Μεταλλικό")

        methods("H8_5").add("Settings_en", New Hashtable)
        methods("H8_5").item("Settings_en").add("Trunking", New ArrayList)
        methods("H8_5").item("Settings_en").item("Trunking").add("Plastic")
        methods("H8_5").item("Settings_en").item("Trunking").add("Metallic")

        '----------------------------------------------------------------------------

        methods("H8_6").add("method", 8)
        methods("H8_6").add("submethod", 6)
        methods("H8_6").add("info_code", "8_1")
        methods("H8_6").add("phase", 1)
        methods("H8_6").add("cable_code", "XLPE90NA/S/Cu")
        ' "6" is shared with H8_7. Both entries carry the same XLPE90NA/S/Cu cable.
        methods("H8_6").add("1phase_sm", "6")
        methods("H8_6").add("reference", 3)
        methods("H8_6").add("reference17", "B")
        methods("H8_6").add("category", 3)

        methods("H8_6").add("Settings", New Hashtable)
        methods("H8_6").item("Settings").add("Trunking", New ArrayList)
        methods("H8_6").item("Settings").item("Trunking").add("Πλαστικό")
        methods("H8_6").item("Settings").item("Trunking").add("Μεταλλικό")

        methods("H8_6").add("Settings_en", New Hashtable)
        methods("H8_6").item("Settings_en").add("Trunking", New ArrayList)
        methods("H8_6").item("Settings_en").item("Trunking").add("Plastic")
        methods("H8_6").item("Settings_en").item("Trunking").add("Metallic")

        '----------------------------------------------------------------------------

        methods("H8_7").add("method", 8)
        methods("H8_7").add("submethod", 7)
        methods("H8_7").add("info_code", "8_1")
        methods("H8_7").add("phase", 3)
        methods("H8_7").add("cable_code", "XLPE90NA/S/Cu")
        methods("H8_7").add("1phase_sm", "6")
        methods("H8_7").add("reference", 3)
        methods("H8_7").add("reference17", "B")
        methods("H8_7").add("category", 3)

        methods("H8_7").add("Settings", New Hashtable)
        methods("H8_7").item("Settings").add("Trunking", New ArrayList)
        methods("H8_7").item("Settings").item("Trunking").add("Πλαστικό")
        methods("H8_7").item("Settings").item("Trunking").add("Μεταλλικό")

        methods("H8_7").add("Settings_en", New Hashtable)
        methods("H8_7").item("Settings_en").add("Trunking", New ArrayList)
        methods("H8_7").item("Settings_en").item("Trunking").add("Plastic")
        methods("H8_7").item("Settings_en").item("Trunking").add("Metallic")

        '----------------------------------------------------------------------------

        methods("H8_8").add("method", 8)
        methods("H8_8").add("submethod", 8)
        methods("H8_8").add("info_code", "8_1")
        methods("H8_8").add("phase", 1)
        methods("H8_8").add("cable_code", "XLPE90NA/M/Cu")
        ' "8" is also stored by H8_9, the three-phase partner.
        methods("H8_8").add("1phase_sm", "8")
        methods("H8_8").add("reference", 3)
        methods("H8_8").add("reference17", "B")
        methods("H8_8").add("category", 3)

        methods("H8_8").add("Settings", New Hashtable)
        methods("H8_8").item("Settings").add("Trunking", New ArrayList)
        methods("H8_8").item("Settings").item("Trunking").add("Πλαστικό")
        methods("H8_8").item("Settings").item("Trunking").add("Μεταλλικό")

        methods("H8_8").add("Settings_en", New Hashtable)
        methods("H8_8").item("Settings_en").add("Trunking", New ArrayList)
        methods("H8_8").item("Settings_en").item("Trunking").add("Plastic")
        methods("H8_8").item("Settings_en").item("Trunking").add("Metallic")

        '----------------------------------------------------------------------------

        methods("H8_9").add("method", 8)
        methods("H8_9").add("submethod", 9)
        methods("H8_9").add("info_code", "8_1")
        methods("H8_9").add("phase", 3)
        methods("H8_9").add("cable_code", "XLPE90NA/M/Cu")
        methods("H8_9").add("1phase_sm", "8")
        methods("H8_9").add("reference", 3)
        methods("H8_9").add("reference17", "B")
        methods("H8_9").add("category", 3)

        methods("H8_9").add("Settings", New Hashtable)
        methods("H8_9").item("Settings").add("Trunking", New ArrayList)
        methods("H8_9").item("Settings").item("Trunking").add("Πλαστικό")
        methods("H8_9").item("Settings").item("Trunking").add("Μεταλλικό")

        methods("H8_9").add("Settings_en", New Hashtable)
        methods("H8_9").item("Settings_en").add("Trunking", New ArrayList)
        methods("H8_9").item("Settings_en").item("Trunking").add("Plastic")
        methods("H8_9").item("Settings_en").item("Trunking").add("Metallic")

        ' Everything below runs only when ElectricalCalc is True. When it is False, the table
        ' holds only H8_1 to H8_9, and H8_3 and H8_4 get no table_values_codes maps.
        If ElectricalCalc Then
            ' These locals are reused from one record to the next. A value that is not reassigned
            ' before a record carries over from the previous one.
            Dim codeMethodName, cable_code, chartype As String
            ' The local "reference" is unrelated to the "reference" key, which stays 3. The local
            ' feeds only the "1phase_sm" value.
            Dim method, subterm, reference As Integer

            chartype = "H"
            cable_code = "PVC70/S/Cu"
            method = 8
            subterm = 10
            reference = 10
            ' The & operator converts the Integers to text, so "H", 8, "_" and 10 give the key
            ' "H8_10".
            codeMethodName = chartype & method & "_" & subterm

            ' Unlike H8_1 to H8_9, this entry is created here. methods.Add throws an
            ' ArgumentException if "H8_10" is already in the table.
            methods.Add(codeMethodName, New Hashtable)
            methods(codeMethodName).add("method", method)
            methods(codeMethodName).add("submethod", subterm)
            methods(codeMethodName).add("info_code", "8_2")
            methods(codeMethodName).add("phase", 1)
            methods(codeMethodName).add("cable_code", cable_code)
            ' reference is 10 at this point, so "1phase_sm" becomes the string "10", the submethod
            ' of this same single-phase record.
            methods(codeMethodName).add("1phase_sm", reference.ToString)
            methods(codeMethodName).add("reference", 3)
            methods(codeMethodName).add("reference17", "B")
            methods(codeMethodName).add("category", 3)

            methods(codeMethodName).add("Settings", New Hashtable)
            methods(codeMethodName).item("Settings").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings").item("Trunking").add("Πλαστικό")
            methods(codeMethodName).item("Settings").item("Trunking").add("Μεταλλικό")

            methods(codeMethodName).add("Settings_en", New Hashtable)
            methods(codeMethodName).item("Settings_en").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Plastic")
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Metallic")

            ' Maps a cable code to a string of three numbers separated by slashes. Each method-8
            ' value matches method/submethod/phase of an H8_1 to H8_9 record carrying that cable
            ' type. For example, PVC70/S/Cu maps to "8/1/1", and H8_1 is method 8, submethod 1,
            ' phase 1. A cable code missing from the map gives Nothing from the Hashtable indexer.
            Dim table_values_codes As New Hashtable
            ' Cables of the same construction share one value. All four single-core PVC-type
            ' codes, Cu or Al, point to "8/1/1".
            table_values_codes.Add("PVC70/S/Cu", "8/1/1")
            table_values_codes.Add("6381Y/S/Cu", "8/1/1")
            table_values_codes.Add("6181Y/S/Cu", "8/1/1")
            table_values_codes.Add("PVC70/S/Al", "8/1/1")
            ' XLPE90NA single-core cables point to "8/6/1", matching H8_6 (XLPE90NA/S/Cu,
            ' single-phase).
            table_values_codes.Add("XLPE90NA/S/Cu", "8/6/1")
            table_values_codes.Add("XLPE90NA/S/Al", "8/6/1")
            ' PVC70 multi-core cables point to "8/3/1", matching H8_3, and XLPE90NA multi-core
            ' cables point to "8/8/1", matching H8_8.
            table_values_codes.Add("PVC70/M/Cu", "8/3/1")
            table_values_codes.Add("PVC70/M/Al", "8/3/1")
            table_values_codes.Add("XLPE90NA/M/Cu", "8/8/1")
            table_values_codes.Add("XLPE90NA/M/Al", "8/8/1")
            ' These cables point into method 5 rather than method 8. TWINXLPE90 is the exception:
            ' it maps to "8/8/1", the same value as XLPE90NA multi-core.
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes.Add("TWINPVC70/M/Cu", "5/3/1")
            table_values_codes.Add("TWINXLPE90/M/Cu", "8/8/1")
            table_values_codes.Add("ET_TWINPVC70/M/Cu", "5/3/1")
            ' For H8_10, the single-phase map holds exactly the same keys and values as
            ' table_values_codes. It is still a separate Hashtable object.
            Dim table_values_codes_1ph As New Hashtable
            table_values_codes_1ph.Add("PVC70/S/Cu", "8/1/1")
            table_values_codes_1ph.Add("6381Y/S/Cu", "8/1/1")
            table_values_codes_1ph.Add("6181Y/S/Cu", "8/1/1")
            table_values_codes_1ph.Add("PVC70/S/Al", "8/1/1")
            table_values_codes_1ph.Add("XLPE90NA/S/Cu", "8/6/1")
            table_values_codes_1ph.Add("XLPE90NA/S/Al", "8/6/1")
            table_values_codes_1ph.Add("PVC70/M/Cu", "8/3/1")
            table_values_codes_1ph.Add("PVC70/M/Al", "8/3/1")
            table_values_codes_1ph.Add("XLPE90NA/M/Cu", "8/8/1")
            table_values_codes_1ph.Add("XLPE90NA/M/Al", "8/8/1")
            table_values_codes_1ph.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes_1ph.Add("TWINPVC70/M/Cu", "5/3/1")
            table_values_codes_1ph.Add("TWINXLPE90/M/Cu", "8/8/1")
            table_values_codes_1ph.Add("ET_TWINPVC70/M/Cu", "5/3/1")
            ' The Hashtable objects themselves are stored, not copies. The next records reuse the
            ' table_values_codes_1ph variable, so they point to this same object.
            methods(codeMethodName).add("table_values_codes", table_values_codes)
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)

            ' cable_code and reference are not reassigned for H8_11. It therefore inherits
            ' "PVC70/S/Cu" and reference 10 from H8_10.
            method = 8
            subterm = 11
            codeMethodName = chartype & method & "_" & subterm

            methods.Add(codeMethodName, New Hashtable)
            methods(codeMethodName).add("method", method)
            methods(codeMethodName).add("submethod", subterm)
            methods(codeMethodName).add("info_code", "8_2")
            ' H8_11 is the three-phase partner of H8_10, and shares its info_code "8_2".
            methods(codeMethodName).add("phase", 3)
            methods(codeMethodName).add("cable_code", cable_code)
            ' Stores "10", the single-phase partner H8_10, because reference still holds 10.
            methods(codeMethodName).add("1phase_sm", reference.ToString)
            methods(codeMethodName).add("reference", 3)
            methods(codeMethodName).add("reference17", "B")
            methods(codeMethodName).add("category", 3)

            methods(codeMethodName).add("Settings", New Hashtable)
            methods(codeMethodName).item("Settings").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings").item("Trunking").add("Πλαστικό")
            methods(codeMethodName).item("Settings").item("Trunking").add("Μεταλλικό")

            methods(codeMethodName).add("Settings_en", New Hashtable)
            methods(codeMethodName).item("Settings_en").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Plastic")
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Metallic")

            ' H8_11 gets a fresh three-phase map. Every value ends in "/3" and matches a
            ' three-phase record, for example PVC70/S/Cu → "8/2/3" = H8_2. The map has 11 keys and
            ' no TWIN cables, so a TWIN cable code looks up to Nothing here.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "8/2/3")
            table_values_codes.Add("6381Y/S/Cu", "8/2/3")
            table_values_codes.Add("6181Y/S/Cu", "8/2/3")
            table_values_codes.Add("PVC70/S/Al", "8/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "8/7/3")
            table_values_codes.Add("XLPE90NA/S/Al", "8/7/3")
            table_values_codes.Add("PVC70/M/Cu", "8/4/3")
            table_values_codes.Add("PVC70/M/Al", "8/4/3")
            table_values_codes.Add("XLPE90NA/M/Cu", "8/9/3")
            table_values_codes.Add("XLPE90NA/M/Al", "8/9/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            methods(codeMethodName).add("table_values_codes", table_values_codes)
            ' This is the same Hashtable instance stored for H8_10, because the variable was not
            ' reassigned. A change made through either entry shows up in both.
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)

            ' The H8_12/H8_13 pair starts here. Re-setting cable_code to the value it already
            ' holds keeps the pair independent of what came before.
            cable_code = "PVC70/S/Cu"
            method = 8
            subterm = 12
            ' reference becomes 12, so H8_12 and H8_13 both store "12" under "1phase_sm".
            reference = 12
            codeMethodName = chartype & method & "_" & subterm

            methods.Add(codeMethodName, New Hashtable)
            methods(codeMethodName).add("method", method)
            methods(codeMethodName).add("submethod", subterm)
            ' The info_code changes to "8_3". H8_16 and H8_17 later reuse the same code.
            methods(codeMethodName).add("info_code", "8_3")
            methods(codeMethodName).add("phase", 1)
            methods(codeMethodName).add("cable_code", cable_code)
            methods(codeMethodName).add("1phase_sm", reference.ToString)
            methods(codeMethodName).add("reference", 3)
            methods(codeMethodName).add("reference17", "B")
            methods(codeMethodName).add("category", 3)

            methods(codeMethodName).add("Settings", New Hashtable)
            methods(codeMethodName).item("Settings").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings").item("Trunking").add("Πλαστικό")
            methods(codeMethodName).item("Settings").item("Trunking").add("Μεταλλικό")

            methods(codeMethodName).add("Settings_en", New Hashtable)
            methods(codeMethodName).item("Settings_en").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Plastic")
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Metallic")

            ' Unlike H8_10's map, this one has no XLPE90NA multi-core or TWIN keys. Those cable
            ' codes return Nothing when looked up for H8_12.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "8/1/1")
            table_values_codes.Add("6381Y/S/Cu", "8/1/1")
            table_values_codes.Add("6181Y/S/Cu", "8/1/1")
            table_values_codes.Add("PVC70/S/Al", "8/1/1")
            table_values_codes.Add("XLPE90NA/S/Cu", "8/6/1")
            table_values_codes.Add("XLPE90NA/S/Al", "8/6/1")
            table_values_codes.Add("PVC70/M/Cu", "8/3/1")
            table_values_codes.Add("PVC70/M/Al", "8/3/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1") 'coressponds to the first page table A32(V32)
            methods(codeMethodName).add("table_values_codes", table_values_codes)
            ' This is still the single-phase map object created for H8_10. H8_10 to H8_15 all end
            ' up sharing that one instance.
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)

            ' H8_13 is the three-phase partner of H8_12. It inherits cable_code and reference from
            ' the lines above.
            method = 8
            subterm = 13
            codeMethodName = chartype & method & "_" & subterm

            methods.Add(codeMethodName, New Hashtable)
            methods(codeMethodName).add("method", method)
            methods(codeMethodName).add("submethod", subterm)
            methods(codeMethodName).add("info_code", "8_3")
            methods(codeMethodName).add("phase", 3)
            methods(codeMethodName).add("cable_code", cable_code)
            ' The value is "12", the submethod of H8_12.
            methods(codeMethodName).add("1phase_sm", reference.ToString)
            methods(codeMethodName).add("reference", 3)
            methods(codeMethodName).add("reference17", "B")
            methods(codeMethodName).add("category", 3)

            methods(codeMethodName).add("Settings", New Hashtable)
            methods(codeMethodName).item("Settings").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings").item("Trunking").add("Πλαστικό")
            methods(codeMethodName).item("Settings").item("Trunking").add("Μεταλλικό")

            methods(codeMethodName).add("Settings_en", New Hashtable)
            methods(codeMethodName).item("Settings_en").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Plastic")
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Metallic")

            ' Same keys as H8_12's map, with the three-phase values, for example PVC70/M/Cu →
            ' "8/4/3" = H8_4.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "8/2/3")
            table_values_codes.Add("6381Y/S/Cu", "8/2/3")
            table_values_codes.Add("6181Y/S/Cu", "8/2/3")
            table_values_codes.Add("PVC70/S/Al", "8/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "8/7/3")
            table_values_codes.Add("XLPE90NA/S/Al", "8/7/3")
            table_values_codes.Add("PVC70/M/Cu", "8/4/3")
            table_values_codes.Add("PVC70/M/Al", "8/4/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3") 'coressponds to the first page table A32 (V32)
            methods(codeMethodName).add("table_values_codes", table_values_codes)
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)

            ' The H8_14/H8_15 pair starts here, with info_code "8_4" and reference 14.
            cable_code = "PVC70/S/Cu"
            method = 8
            subterm = 14
            reference = 14
            codeMethodName = chartype & method & "_" & subterm

            methods.Add(codeMethodName, New Hashtable)
            methods(codeMethodName).add("method", method)
            methods(codeMethodName).add("submethod", subterm)
            ' "8_4" is used only by H8_14 and H8_15.
            methods(codeMethodName).add("info_code", "8_4")
            methods(codeMethodName).add("phase", 1)
            methods(codeMethodName).add("cable_code", cable_code)
            methods(codeMethodName).add("1phase_sm", reference.ToString)
            methods(codeMethodName).add("reference", 3)
            methods(codeMethodName).add("reference17", "B")
            methods(codeMethodName).add("category", 3)

            methods(codeMethodName).add("Settings", New Hashtable)
            methods(codeMethodName).item("Settings").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings").item("Trunking").add("Πλαστικό")
            methods(codeMethodName).item("Settings").item("Trunking").add("Μεταλλικό")

            methods(codeMethodName).add("Settings_en", New Hashtable)
            methods(codeMethodName).item("Settings_en").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Plastic")
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Metallic")

            ' Same nine keys and single-phase values as H8_12's map, held in its own Hashtable.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "8/1/1")
            table_values_codes.Add("6381Y/S/Cu", "8/1/1")
            table_values_codes.Add("6181Y/S/Cu", "8/1/1")
            table_values_codes.Add("PVC70/S/Al", "8/1/1")
            table_values_codes.Add("XLPE90NA/S/Cu", "8/6/1")
            table_values_codes.Add("XLPE90NA/S/Al", "8/6/1")
            table_values_codes.Add("PVC70/M/Cu", "8/3/1")
            table_values_codes.Add("PVC70/M/Al", "8/3/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            methods(codeMethodName).add("table_values_codes", table_values_codes)
            ' The shared H8_10 single-phase map is stored again here.
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)

            ' H8_15 is the three-phase partner of H8_14, and inherits reference 14 and the
            ' PVC70/S/Cu cable.
            method = 8
            subterm = 15
            codeMethodName = chartype & method & "_" & subterm

            methods.Add(codeMethodName, New Hashtable)
            methods(codeMethodName).add("method", method)
            methods(codeMethodName).add("submethod", subterm)
            methods(codeMethodName).add("info_code", "8_4")
            ' H8_15 is the only record in this method that also carries the singular keys
            ' "table_values_code" and "table_values_code_1ph", as fixed strings. It has them
            ' alongside the per-cable maps below.
            methods(codeMethodName).add("table_values_code", "8/2/3")
            methods(codeMethodName).add("table_values_code_1ph", "8/1/1")
            methods(codeMethodName).add("phase", 3)
            methods(codeMethodName).add("cable_code", cable_code)
            methods(codeMethodName).add("1phase_sm", reference.ToString)
            methods(codeMethodName).add("reference", 3)
            methods(codeMethodName).add("reference17", "B")
            methods(codeMethodName).add("category", 3)

            methods(codeMethodName).add("Settings", New Hashtable)
            methods(codeMethodName).item("Settings").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings").item("Trunking").add("Πλαστικό")
            methods(codeMethodName).item("Settings").item("Trunking").add("Μεταλλικό")

            methods(codeMethodName).add("Settings_en", New Hashtable)
            methods(codeMethodName).item("Settings_en").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Plastic")
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Metallic")

            ' Three-phase values for the same nine cables as H8_13's map.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "8/2/3")
            table_values_codes.Add("6381Y/S/Cu", "8/2/3")
            table_values_codes.Add("6181Y/S/Cu", "8/2/3")
            table_values_codes.Add("PVC70/S/Al", "8/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "8/7/3") 'Paper 2.13
            table_values_codes.Add("XLPE90NA/S/Al", "8/7/3")
            table_values_codes.Add("PVC70/M/Cu", "8/4/3")
            table_values_codes.Add("PVC70/M/Al", "8/4/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3") 'coressponds to the first page table A32 (V32)

            methods(codeMethodName).add("table_values_codes", table_values_codes)
            ' This is the last record to receive the H8_10 single-phase map object.
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)

            ' The existing H8_3 and H8_4 records get lookup maps here, so uses ".add" on the entry
            ' rather than methods.Add. The earlier block gave those entries no map keys, so these
            ' adds do not collide.
            method = 8
            subterm = 3
            ' The key is rebuilt as "H8_3". It must match the key filled earlier in this method,
            ' or the indexer returns Nothing and the .add fails.
            codeMethodName = chartype & method & "_" & subterm
            table_values_codes = New Hashtable
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            ' Assigning a new Hashtable ends the sharing. From here on, the variable no longer
            ' points to the H8_10 map, and that map keeps its 14 keys.
            table_values_codes_1ph = New Hashtable
            table_values_codes_1ph.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            ' H8_3's maps hold one key, PirelliLSXScreened/M/Cu. Every other cable code looks up
            ' to Nothing for H8_3.
            methods(codeMethodName).add("table_values_codes", table_values_codes)
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)

            ' Same pattern for H8_4, with the three-phase value "5/2/3".
            method = 8
            subterm = 4
            codeMethodName = chartype & method & "_" & subterm
            table_values_codes = New Hashtable
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            methods(codeMethodName).add("table_values_codes", table_values_codes)
            ' H8_4 receives the very Hashtable created for H8_3 as its single-phase map, so the
            ' two entries share it.
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)
            '--------------------------------------------------------------------------------------End_H8_4
            '----------------------------------------------------------------------------------Start_H8_5/H8_6
            cable_code = "PVC70/S/Cu"
            ' The H8_16/H8_17 pair reuses info_code "8_3", the same code as H8_12 and H8_13, but
            ' with reference 16 and fuller cable maps.
            method = 8
            subterm = 16
            reference = 16
            codeMethodName = chartype & method & "_" & subterm

            methods.Add(codeMethodName, New Hashtable)
            methods(codeMethodName).add("method", method)
            methods(codeMethodName).add("submethod", subterm)
            ' "8_3" is deliberately the same code as H8_12 and H8_13, even though the cable maps
            ' differ.
            methods(codeMethodName).add("info_code", "8_3")
            methods(codeMethodName).add("phase", 1)
            methods(codeMethodName).add("cable_code", cable_code)
            methods(codeMethodName).add("1phase_sm", reference.ToString)
            methods(codeMethodName).add("reference", 3)
            methods(codeMethodName).add("reference17", "B")
            methods(codeMethodName).add("category", 3)

            methods(codeMethodName).add("Settings", New Hashtable)
            methods(codeMethodName).item("Settings").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings").item("Trunking").add("Πλαστικό")
            methods(codeMethodName).item("Settings").item("Trunking").add("Μεταλλικό")

            methods(codeMethodName).add("Settings_en", New Hashtable)
            methods(codeMethodName).item("Settings_en").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Plastic")
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Metallic")

            ' This map has the full 14 keys, like H8_10's, including XLPE90NA multi-core and the
            ' TWIN cables.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "8/1/1") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("6381Y/S/Cu", "8/1/1") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("6181Y/S/Cu", "8/1/1") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("PVC70/S/Al", "8/1/1") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("XLPE90NA/S/Cu", "8/6/1") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("XLPE90NA/S/Al", "8/6/1") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("PVC70/M/Cu", "8/3/1") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("PVC70/M/Al", "8/3/1") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("XLPE90NA/M/Cu", "8/8/1")
            table_values_codes.Add("XLPE90NA/M/Al", "8/8/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("TWINPVC70/M/Cu", "5/3/1")
            table_values_codes.Add("TWINXLPE90/M/Cu", "8/8/1")
            table_values_codes.Add("ET_TWINPVC70/M/Cu", "5/3/1")
            ' A new single-phase map is built, so H8_16 and H8_17 do not share the H8_10 or H8_3
            ' instances. Its contents match H8_10's map key for key.
            table_values_codes_1ph = New Hashtable
            table_values_codes_1ph.Add("PVC70/S/Cu", "8/1/1")
            table_values_codes_1ph.Add("6381Y/S/Cu", "8/1/1")
            table_values_codes_1ph.Add("6181Y/S/Cu", "8/1/1")
            table_values_codes_1ph.Add("PVC70/S/Al", "8/1/1")
            table_values_codes_1ph.Add("XLPE90NA/S/Cu", "8/6/1")
            table_values_codes_1ph.Add("XLPE90NA/S/Al", "8/6/1")
            table_values_codes_1ph.Add("PVC70/M/Cu", "8/3/1")
            table_values_codes_1ph.Add("PVC70/M/Al", "8/3/1")
            table_values_codes_1ph.Add("XLPE90NA/M/Cu", "8/8/1")
            table_values_codes_1ph.Add("XLPE90NA/M/Al", "8/8/1")
            table_values_codes_1ph.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes_1ph.Add("TWINPVC70/M/Cu", "5/3/1")
            table_values_codes_1ph.Add("TWINXLPE90/M/Cu", "8/8/1")
            table_values_codes_1ph.Add("ET_TWINPVC70/M/Cu", "5/3/1")

            ' After this point, edits to the local variables cannot reach H8_16's maps except
            ' through the stored references.
            methods(codeMethodName).add("table_values_codes", table_values_codes)
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)

            ' H8_17 is the three-phase partner of H8_16, and inherits cable_code and reference 16.
            method = 8
            subterm = 17
            codeMethodName = chartype & method & "_" & subterm

            methods.Add(codeMethodName, New Hashtable)
            methods(codeMethodName).add("method", method)
            methods(codeMethodName).add("submethod", subterm)
            methods(codeMethodName).add("info_code", "8_3")
            methods(codeMethodName).add("phase", 3)
            methods(codeMethodName).add("cable_code", cable_code)
            ' The value is "16", pointing to H8_16.
            methods(codeMethodName).add("1phase_sm", reference.ToString)
            methods(codeMethodName).add("reference", 3)
            methods(codeMethodName).add("reference17", "B")
            methods(codeMethodName).add("category", 3)

            methods(codeMethodName).add("Settings", New Hashtable)
            methods(codeMethodName).item("Settings").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings").item("Trunking").add("Πλαστικό")
            methods(codeMethodName).item("Settings").item("Trunking").add("Μεταλλικό")

            methods(codeMethodName).add("Settings_en", New Hashtable)
            methods(codeMethodName).item("Settings_en").add("Trunking", New ArrayList)
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Plastic")
            methods(codeMethodName).item("Settings_en").item("Trunking").add("Metallic")

            ' Unlike the H8_13 and H8_15 three-phase maps, this one includes XLPE90NA multi-core →
            ' "8/9/3", which matches H8_9. It still has no TWIN keys.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "8/2/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("6381Y/S/Cu", "8/2/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("6181Y/S/Cu", "8/2/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("PVC70/S/Al", "8/2/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("XLPE90NA/S/Cu", "8/7/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("XLPE90NA/S/Al", "8/7/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("PVC70/M/Cu", "8/4/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("PVC70/M/Al", "8/4/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("XLPE90NA/M/Cu", "8/9/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("XLPE90NA/M/Al", "8/9/3") 'coressponds to the first page table A32(V32)
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3") 'coressponds to the first page table A32(V32)

            methods(codeMethodName).add("table_values_codes", table_values_codes)
            ' H8_17 stores the same single-phase map instance as H8_16, created at the start of
            ' this pair.
            methods(codeMethodName).add("table_values_codes_1ph", table_values_codes_1ph)
        End If
    End Sub

End Module
