' Adds the family 3 entries to a table of per-method Hashtables. Each entry gets integer and text
' attributes, category 2 entries get conduit options in two languages, and the generated entries
' get maps from cable code to a lookup code. Keys C3_1 to C3_4 are filled with literal values.
' When ElectricalCalc is True, sixteen more entries, C3_7 to C3_22, are created with Hashtable.Add
' in one-phase and three-phase pairs. Each generated entry gets its own table_values_codes map,
' and all sixteen hold the one table_values_codes_1ph object. The generated blocks pass number2,
' subNumber and unsertedSm3p from one to the next, so every key, info_code and 1phase_sm depends
' on the blocks before it, and the blocks must run in the order written.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOM.load_data

Partial Public Module load_data

    ''' <summary>
    ''' Fills the family 3 method entries in the table it is given, in place. C3_1 to C3_4 must
    ''' already hold a Hashtable each: indexing a missing key gives Nothing, and the late-bound add
    ''' on it then throws. Every sub-key goes in through Add, so running this twice on the same
    ''' table throws ArgumentException at the first repeated key. Hashtable enumeration order is not
    ''' insertion order, so nothing may rely on the order in which entries are added here.
    ''' </summary>
    Private Sub addMethods3(ByRef methods As Hashtable)
        ' These calls are late-bound on Object and need Option Strict Off. A misspelled member
        ' fails only at run time, not at compile time.
        methods("C3_1").add("method", 3)
        ' method and submethod hold Integers that repeat the parts of the key: C3_1 gets 3 and 1.
        ' Every entry in this method keeps that match. The generated ones keep it too, because
        ' their key is built from the same number1 and number2 that are stored.
        methods("C3_1").add("submethod", 1)
        ' All four literal entries, C3_1 to C3_4, carry the same info_code "3_1" while their
        ' submethod runs from 1 to 4, so info_code alone cannot tell them apart. It is stored as a
        ' String, unlike method and submethod.
        methods("C3_1").add("info_code", "3_1")
        ' This family alternates one-phase and three-phase entries, starting with phase 1 here and
        ' 3 in C3_2. Each three-phase entry repeats the 1phase_sm of the one-phase entry just
        ' before it.
        methods("C3_1").add("phase", 1)
        methods("C3_1").add("cable_code", "PVC70/S/Cu")
        ' The value equals the submethod of the one-phase entry that opens the pair: "1" for C3_1
        ' and C3_2, and "3" for C3_3 and C3_4.
        methods("C3_1").add("1phase_sm", "1")
        ' reference is 3 and reference17 is "B" in every entry this method writes, literal and
        ' generated alike, so neither value distinguishes one entry of this family from another.
        methods("C3_1").add("reference", 3)
        methods("C3_1").add("reference17", "B")
        ' Across this method category takes the values 2, 3 and 5, stored as Integers. In every
        ' generated pair both halves carry the same category.
        methods("C3_1").add("category", 2)

        ' In this family only category 2 entries carry Settings and Settings_en: C3_1 to C3_4,
        ' C3_9, C3_10 and C3_17 to C3_20. Category 3 and 5 entries have neither key, and reading
        ' it there gives Nothing.
        methods("C3_1").add("Settings", New Hashtable)
        ' The key and values here are Greek text. A lookup must use the same string, accents
        ' included.
        methods("C3_1").item("Settings").add("Σωλήνωση", New ArrayList)
        ' ArrayList keeps the order of its Add calls, so index 0 of this list is the first Greek
        ' option and index 1 the second. The English Conduit list below puts its options at the
        ' same positions, so an index chosen in one list picks the matching option in the other.
        methods("C3_1").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("C3_1").item("Settings").item("Σωλήνωση").add("Μεταλλική")

        ' Built in the same order as the Greek list above, two options each. An option added to
        ' one list and not the other leaves them of different lengths.
        methods("C3_1").add("Settings_en", New Hashtable)
        ' The English table uses its own key, "Conduit", not the Greek one, so a key taken from
        ' Settings finds nothing in Settings_en. Position in the list is the only link between the
        ' two tables' options.
        methods("C3_1").item("Settings_en").add("Conduit", New ArrayList)
        methods("C3_1").item("Settings_en").item("Conduit").add("Plastic")
        methods("C3_1").item("Settings_en").item("Conduit").add("Metallic")
        '9_1

        '9_2
        methods("C3_2").add("method", 3)
        methods("C3_2").add("submethod", 2)
        methods("C3_2").add("info_code", "3_1")
        methods("C3_2").add("phase", 3)
        methods("C3_2").add("cable_code", "PVC70/S/Cu")
        methods("C3_2").add("1phase_sm", "1")
        methods("C3_2").add("reference", 3)
        methods("C3_2").add("reference17", "B")
        methods("C3_2").add("category", 2)

        methods("C3_2").add("Settings", New Hashtable)
        methods("C3_2").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("C3_2").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("C3_2").item("Settings").item("Σωλήνωση").add("Μεταλλική")

        methods("C3_2").add("Settings_en", New Hashtable)
        methods("C3_2").item("Settings_en").add("Conduit", New ArrayList)
        methods("C3_2").item("Settings_en").item("Conduit").add("Plastic")
        methods("C3_2").item("Settings_en").item("Conduit").add("Metallic")
        '9_2

        '9_3
        methods("C3_3").add("method", 3)
        methods("C3_3").add("submethod", 3)
        methods("C3_3").add("info_code", "3_1")
        methods("C3_3").add("phase", 1)
        methods("C3_3").add("cable_code", "XLPE90NA/S/Cu")
        ' C3_3 and C3_4 differ from C3_1 and C3_2 in two ways: cable XLPE90NA/S/Cu, and 1phase_sm
        ' "3" in place of "1".
        methods("C3_3").add("1phase_sm", "3")
        methods("C3_3").add("reference", 3)
        methods("C3_3").add("reference17", "B")
        methods("C3_3").add("category", 2)

        methods("C3_3").add("Settings", New Hashtable)
        methods("C3_3").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("C3_3").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("C3_3").item("Settings").item("Σωλήνωση").add("Μεταλλική")

        methods("C3_3").add("Settings_en", New Hashtable)
        methods("C3_3").item("Settings_en").add("Conduit", New ArrayList)
        methods("C3_3").item("Settings_en").item("Conduit").add("Plastic")
        methods("C3_3").item("Settings_en").item("Conduit").add("Metallic")
        '9_3

        '9_4
        methods("C3_4").add("method", 3)
        methods("C3_4").add("submethod", 4)
        methods("C3_4").add("info_code", "3_1")
        methods("C3_4").add("phase", 3)
        methods("C3_4").add("cable_code", "XLPE90NA/S/Cu")
        methods("C3_4").add("1phase_sm", "3")
        methods("C3_4").add("reference", 3)
        methods("C3_4").add("reference17", "B")
        methods("C3_4").add("category", 2)

        methods("C3_4").add("Settings", New Hashtable)
        methods("C3_4").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("C3_4").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("C3_4").item("Settings").item("Σωλήνωση").add("Μεταλλική")

        methods("C3_4").add("Settings_en", New Hashtable)
        methods("C3_4").item("Settings_en").add("Conduit", New ArrayList)
        methods("C3_4").item("Settings_en").item("Conduit").add("Plastic")
        methods("C3_4").item("Settings_en").item("Conduit").add("Metallic")
        '9_4

        If ElectricalCalc Then
            ' If ElectricalCalc is False none of this block runs, and the table ends with only the
            ' four literal entries. In that case no entry has table_values_codes or
            ' table_values_codes_1ph, and keys C3_7 to C3_22 are absent.
            Dim number1 As Integer
            Dim number2 As Integer
            ' m_type stays "C" throughout, and number1 is set to 3 again before every entry, so
            ' each key begins "C3_". number2 gives the rest of the key and also the submethod.
            Dim m_type As String = "C"
            ' "PVC70/S/Cu" is a key in every table_values_codes map built below, so the default
            ' cable_code of each generated entry always finds a lookup code: "3/1/1" in a
            ' one-phase entry and "3/2/3" in a three-phase one.
            Dim cablecode = "PVC70/S/Cu"
            number1 = 3
            number2 = 7
            ' Holds the 1phase_sm value that each one-phase entry shares with the three-phase
            ' entry after it. It is reassigned only before the one-phase entry of a pair, so C3_7
            ' and C3_8 both get "7".
            Dim unsertedSm3p As Integer = 7
            ' Builds the key in the same "C3_n" form as the literal keys above: "C" & 3 & "_" & 7
            ' gives "C3_7". Any other form would create an entry that does not match keys written
            ' as literals.
            Dim index As String = m_type & number1 & "_" & number2
            ' Unlike the literal entries, which must already exist, each generated key is created
            ' here with Hashtable.Add. That call throws ArgumentException when the key is present,
            ' so a table that already holds any key from C3_7 to C3_22 fails at that key's block.
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            ' info_code is a literal for C3_7 to C3_12: "3_3", "3_4" and "3_5", one per pair. The
            ' later pairs compute theirs from subNumber.
            methods(index).add("info_code", "3_3")
            methods(index).add("phase", 1)
            methods(index).add("cable_code", cablecode)
            ' Stored as a string, while submethod is stored as an Integer. Comparing the two needs
            ' a conversion.
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 5)
            ' Maps each cable code to a lookup code for the rating tables. Only the extended
            ' entries have this key; C3_1 to C3_4 do not. A cable code missing from the map reads
            ' back as Nothing. In one-phase entries every code ends in "/1", for example "3/1/1".
            ' In three-phase entries every code ends in "/3", for example "3/2/3".
            Dim table_values_codes As Hashtable = New Hashtable
            ' In these maps every code for a key containing "/S/" starts with 3, and every code
            ' for a "/M/" key starts with 5. The one exception is TWINXLPE90/M/Cu, whose code is
            ' "8/8/1".
            table_values_codes.Add("PVC70/S/Cu", "3/1/1")
            table_values_codes.Add("6381Y/S/Cu", "3/1/1")
            table_values_codes.Add("6181Y/S/Cu", "3/1/1")
            table_values_codes.Add("PVC70/S/Al", "3/1/1")
            ' The XLPE90NA keys differ from the PVC70 ones only in the middle part of the code:
            ' "3/3/1" here against "3/1/1". Keys that differ only in their last part, /Cu or /Al,
            ' get the same code.
            table_values_codes.Add("XLPE90NA/S/Cu", "3/3/1")
            table_values_codes.Add("XLPE90NA/S/Al", "3/3/1")
            table_values_codes.Add("PVC70/M/Cu", "5/1/1")
            table_values_codes.Add("PVC70/M/Al", "5/1/1")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/4/1")
            table_values_codes.Add("XLPE90NA/M/Al", "5/4/1")
            table_values_codes.Add("TWINPVC70/M/Cu", "5/3/1")
            table_values_codes.Add("TWINXLPE90/M/Cu", "8/8/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/1/1")
            ' XLPE90/M/Cu and XLPE90NA/M/Cu are different keys with the same code, "5/4/1" here.
            ' The three-phase maps keep them paired as well, with both at "5/5/3".
            table_values_codes.Add("XLPE90/M/Cu", "5/4/1")

            ' Built once and stored under every extended entry from C3_7 to C3_22. They all share
            ' this one instance, so changing it through any entry changes it for all of them.
            ' Apart from C3_7's own table, it is the only map here that holds the TWINPVC70 and
            ' TWINXLPE90 keys.
            Dim table_values_codes_1ph As Hashtable = New Hashtable
            ' These 15 pairs are the same as the ones just added to C3_7's map, but they live in a
            ' second object. A change to C3_7's table_values_codes therefore does not reach this
            ' shared map, nor the reverse.
            table_values_codes_1ph.Add("PVC70/S/Cu", "3/1/1")
            table_values_codes_1ph.Add("6381Y/S/Cu", "3/1/1")
            table_values_codes_1ph.Add("6181Y/S/Cu", "3/1/1")
            table_values_codes_1ph.Add("PVC70/S/Al", "3/1/1")
            table_values_codes_1ph.Add("XLPE90NA/S/Cu", "3/3/1")
            table_values_codes_1ph.Add("XLPE90NA/S/Al", "3/3/1")
            table_values_codes_1ph.Add("PVC70/M/Cu", "5/1/1")
            table_values_codes_1ph.Add("PVC70/M/Al", "5/1/1")
            table_values_codes_1ph.Add("XLPE90NA/M/Cu", "5/4/1")
            table_values_codes_1ph.Add("XLPE90NA/M/Al", "5/4/1")
            table_values_codes_1ph.Add("TWINPVC70/M/Cu", "5/3/1")
            table_values_codes_1ph.Add("TWINXLPE90/M/Cu", "8/8/1")
            table_values_codes_1ph.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes_1ph.Add("SWAPVC70/M/Cu", "5/1/1")
            table_values_codes_1ph.Add("XLPE90/M/Cu", "5/4/1")
            ' Hashtable string keys compare exactly and case-sensitively, so a lookup must use the
            ' cable code spelled exactly as written here.
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)

            number1 = 3
            number2 = 8
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", "3_3")
            ' C3_8 is the three-phase half of the first generated pair. Apart from phase, its key
            ' and submethod, its scalar values match C3_7's; only its own lookup map differs.
            methods(index).add("phase", 3)
            methods(index).add("cable_code", cablecode)
            ' Uses unsertedSm3p unchanged, so this three-phase entry gets the same "7" as C3_7.
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 5)
            ' Each entry needs its own new Hashtable. Refilling the previous one would throw on
            ' its first repeated key, since the earlier table is still stored under C3_7. Unlike
            ' C3_7's table, C3_8's has no TWIN keys.
            table_values_codes = New Hashtable
            ' Each three-phase code here follows from the one-phase code for the same key: the
            ' middle part rises by one and the last part changes from 1 to 3. For example, "3/1/1"
            ' becomes "3/2/3", "3/3/1" becomes "3/4/3" and "5/4/1" becomes "5/5/3".
            table_values_codes.Add("PVC70/S/Cu", "3/2/3")
            table_values_codes.Add("6381Y/S/Cu", "3/2/3")
            table_values_codes.Add("6181Y/S/Cu", "3/2/3")
            table_values_codes.Add("PVC70/S/Al", "3/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/4/3")
            table_values_codes.Add("XLPE90NA/S/Al", "3/4/3")
            table_values_codes.Add("PVC70/M/Cu", "5/2/3")
            table_values_codes.Add("PVC70/M/Al", "5/2/3")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/5/3")
            table_values_codes.Add("XLPE90NA/M/Al", "5/5/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/2/3")
            table_values_codes.Add("XLPE90/M/Cu", "5/5/3")
            methods(index).add("table_values_codes", table_values_codes)
            ' In a three-phase entry the two maps disagree on every shared key. For "PVC70/S/Cu",
            ' C3_8's table_values_codes gives "3/2/3" while table_values_codes_1ph gives "3/1/1".
            ' The TWIN keys are reached through table_values_codes_1ph only.
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)

            ' cablecode is set again to the same value. Every extended entry defaults to
            ' "PVC70/S/Cu".
            cablecode = "PVC70/S/Cu"
            number1 = 3
            number2 = 9
            ' Set to 9 to match this entry's submethod, as 7 matched C3_7. C3_10 then reuses the
            ' value unchanged.
            unsertedSm3p = 9
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", "3_4")
            methods(index).add("phase", 1)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            ' Category 2 makes C3_9 the first generated entry with Settings and Settings_en. They
            ' are built exactly as in C3_1, as new objects owned by this entry alone.
            methods(index).add("category", 2)
            methods(index).add("Settings", New Hashtable)
            methods(index).item("Settings").add("Σωλήνωση", New ArrayList)
            methods(index).item("Settings").item("Σωλήνωση").add("Πλαστική")
            methods(index).item("Settings").item("Σωλήνωση").add("Μεταλλική")

            methods(index).add("Settings_en", New Hashtable)
            methods(index).item("Settings_en").add("Conduit", New ArrayList)
            methods(index).item("Settings_en").item("Conduit").add("Plastic")
            methods(index).item("Settings_en").item("Conduit").add("Metallic")

            ' C3_9's map holds 13 pairs, the same keys and codes as C3_7's map without the two
            ' TWIN keys.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/1/1")
            table_values_codes.Add("6381Y/S/Cu", "3/1/1")
            table_values_codes.Add("6181Y/S/Cu", "3/1/1")
            table_values_codes.Add("PVC70/S/Al", "3/1/1")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/3/1")
            table_values_codes.Add("XLPE90NA/S/Al", "3/3/1")
            table_values_codes.Add("PVC70/M/Cu", "5/1/1")
            table_values_codes.Add("PVC70/M/Al", "5/1/1")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/4/1")
            table_values_codes.Add("XLPE90NA/M/Al", "5/4/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/1/1")
            table_values_codes.Add("XLPE90/M/Cu", "5/4/1")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)

            ' number2 is written as a literal here and in the blocks up to C3_12. From C3_13
            ' onward it is raised by one from whatever the previous block left.
            number1 = 3
            number2 = 10
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", "3_4")
            methods(index).add("phase", 3)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 2)
            methods(index).add("Settings", New Hashtable)
            methods(index).item("Settings").add("Σωλήνωση", New ArrayList)
            methods(index).item("Settings").item("Σωλήνωση").add("Πλαστική")
            methods(index).item("Settings").item("Σωλήνωση").add("Μεταλλική")

            methods(index).add("Settings_en", New Hashtable)
            methods(index).item("Settings_en").add("Conduit", New ArrayList)
            methods(index).item("Settings_en").item("Conduit").add("Plastic")
            methods(index).item("Settings_en").item("Conduit").add("Metallic")

            ' These are the same 13 three-phase pairs as C3_8's map, in the same order, held in a
            ' separate object.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/2/3")
            table_values_codes.Add("6381Y/S/Cu", "3/2/3")
            table_values_codes.Add("6181Y/S/Cu", "3/2/3")
            table_values_codes.Add("PVC70/S/Al", "3/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/4/3")
            table_values_codes.Add("XLPE90NA/S/Al", "3/4/3")
            table_values_codes.Add("PVC70/M/Cu", "5/2/3")
            table_values_codes.Add("PVC70/M/Al", "5/2/3")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/5/3")
            table_values_codes.Add("XLPE90NA/M/Al", "5/5/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/2/3")
            table_values_codes.Add("XLPE90/M/Cu", "5/5/3")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)
            '9_1a

            cablecode = "PVC70/S/Cu"
            number1 = 3
            number2 = 11
            ' 11 again equals the submethod of this one-phase entry. This is the last block where
            ' that holds: the counted blocks after it raise unsertedSm3p by one per pair while
            ' number2 rises by two.
            unsertedSm3p = 11
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", "3_5")
            methods(index).add("phase", 1)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 5)

            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/1/1")
            table_values_codes.Add("6381Y/S/Cu", "3/1/1")
            table_values_codes.Add("6181Y/S/Cu", "3/1/1")
            table_values_codes.Add("PVC70/S/Al", "3/1/1")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/3/1")
            table_values_codes.Add("XLPE90NA/S/Al", "3/3/1")
            table_values_codes.Add("PVC70/M/Cu", "5/1/1")
            ' These are the same 13 pairs as C3_9's map, though SWAPVC70/M/Cu and XLPE90/M/Cu are
            ' added at different points. The order of Add calls does not change what the Hashtable
            ' holds.
            table_values_codes.Add("SWAPVC70/M/Cu", "5/1/1")
            table_values_codes.Add("PVC70/M/Al", "5/1/1")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/4/1")
            table_values_codes.Add("XLPE90/M/Cu", "5/4/1")
            table_values_codes.Add("XLPE90NA/M/Al", "5/4/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)
            '9_1b

            number1 = 3
            number2 = 12
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", "3_5")
            methods(index).add("phase", 3)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 5)
            ' C3_12's map holds the same 13 pairs as the maps of C3_8 and C3_10, added in a
            ' different order, so lookups give the same codes.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/2/3")
            table_values_codes.Add("6381Y/S/Cu", "3/2/3")
            table_values_codes.Add("6181Y/S/Cu", "3/2/3")
            table_values_codes.Add("PVC70/S/Al", "3/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/4/3")
            table_values_codes.Add("XLPE90NA/S/Al", "3/4/3")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/2/3")
            table_values_codes.Add("PVC70/M/Cu", "5/2/3")
            table_values_codes.Add("PVC70/M/Al", "5/2/3")
            table_values_codes.Add("XLPE90/M/Cu", "5/5/3")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/5/3")
            table_values_codes.Add("XLPE90NA/M/Al", "5/5/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)

            ' subNumber starts at 5 so its first increment gives 6, which follows the literal
            ' "3_5" of C3_11 and C3_12. From here each pair of entries advances subNumber and
            ' unsertedSm3p by one and number2 by two. Every counter continues from the value the
            ' block above left behind, so inserting or reordering a block shifts every later key
            ' and code. Worked: number2 goes from 12 to 13, giving key "C3_13", info_code "3_6"
            ' and 1phase_sm "12". The next pair is C3_15/C3_16 with "3_7" and "13", and so on up
            ' to C3_21/C3_22 with "3_10" and "16".
            Dim subNumber As Integer = 5
            cablecode = "PVC70/S/Cu"
            number1 = 3
            ' The counters must change before index is rebuilt. If number2 were raised after the
            ' line that builds index, the key would still be "C3_12", which already exists, and
            ' methods.Add would throw ArgumentException.
            subNumber = subNumber + 1
            number2 = number2 + 1
            ' number2 is now 13 and unsertedSm3p is 12, so from here a one-phase entry's 1phase_sm
            ' is lower than its own submethod. For C3_7, C3_9 and C3_11 the two were equal; by
            ' C3_21 the gap is 5, with 16 against 21.
            unsertedSm3p = unsertedSm3p + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            ' The & operator turns both Integers into text, so 3, "_" and 6 give the String "3_6",
            ' the same form as the literal codes above.
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 1)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            ' C3_13 and C3_14 are the first category 3 entries in this method.
            methods(index).add("category", 3)
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/1/1")
            table_values_codes.Add("6381Y/S/Cu", "3/1/1")
            table_values_codes.Add("6181Y/S/Cu", "3/1/1")
            table_values_codes.Add("PVC70/S/Al", "3/1/1")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/3/1")
            table_values_codes.Add("XLPE90NA/S/Al", "3/3/1")
            table_values_codes.Add("PVC70/M/Cu", "5/1/1")
            table_values_codes.Add("PVC70/M/Al", "5/1/1")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/4/1")
            table_values_codes.Add("XLPE90NA/M/Al", "5/4/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/1/1")
            table_values_codes.Add("XLPE90/M/Cu", "5/4/1")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)

            number1 = 3
            ' Only number2 advances for the three-phase half. subNumber and unsertedSm3p stay as
            ' they are, so C3_14 repeats C3_13's info_code "3_6" and 1phase_sm "12".
            number2 = number2 + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 3)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 3)
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/2/3")
            table_values_codes.Add("6381Y/S/Cu", "3/2/3")
            table_values_codes.Add("6181Y/S/Cu", "3/2/3")
            table_values_codes.Add("PVC70/S/Al", "3/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/4/3")
            table_values_codes.Add("XLPE90NA/S/Al", "3/4/3")
            table_values_codes.Add("PVC70/M/Cu", "5/2/3")
            table_values_codes.Add("PVC70/M/Al", "5/2/3")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/5/3")
            table_values_codes.Add("XLPE90NA/M/Al", "5/5/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/2/3")
            table_values_codes.Add("XLPE90/M/Cu", "5/5/3")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)
            '9_5b

            cablecode = "PVC70/S/Cu"
            number1 = 3
            ' Second counted pair: subNumber 7, number2 15 and unsertedSm3p 13 give the key
            ' "C3_15", info_code "3_7" and 1phase_sm "13".
            subNumber = subNumber + 1
            number2 = number2 + 1
            unsertedSm3p = unsertedSm3p + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 1)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 3)
            ' This map holds 11 pairs when it is stored under C3_15. The two Add calls after the
            ' store bring it to the same 13 pairs as C3_9's map.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/1/1")
            table_values_codes.Add("6381Y/S/Cu", "3/1/1")
            table_values_codes.Add("6181Y/S/Cu", "3/1/1")
            table_values_codes.Add("PVC70/S/Al", "3/1/1")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/3/1")
            table_values_codes.Add("XLPE90NA/S/Al", "3/3/1")
            table_values_codes.Add("PVC70/M/Cu", "5/1/1")
            table_values_codes.Add("PVC70/M/Al", "5/1/1")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/4/1")
            table_values_codes.Add("XLPE90NA/M/Al", "5/4/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)
            ' These two keys go in after the table was stored for C3_15, and they still reach that
            ' entry. The entry holds a reference to this same Hashtable object. They must stay
            ' before the New Hashtable below, or they would land in C3_16's table, which adds both
            ' keys itself and would then throw on the repeat.
            table_values_codes.Add("SWAPVC70/M/Cu", "5/1/1")
            table_values_codes.Add("XLPE90/M/Cu", "5/4/1")

            number1 = 3
            number2 = number2 + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            ' C3_16 repeats C3_15's info_code "3_7" and 1phase_sm "13"; only number2 moves.
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 3)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 3)
            ' From here C3_16 has a separate table, so the two late adds above do not reach it. It
            ' lists SWAPVC70/M/Cu and XLPE90/M/Cu through its own Add calls.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/2/3")
            table_values_codes.Add("6381Y/S/Cu", "3/2/3")
            table_values_codes.Add("6181Y/S/Cu", "3/2/3")
            table_values_codes.Add("PVC70/S/Al", "3/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/4/3")
            table_values_codes.Add("XLPE90NA/S/Al", "3/4/3")
            table_values_codes.Add("PVC70/M/Cu", "5/2/3")
            table_values_codes.Add("PVC70/M/Al", "5/2/3")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/5/3")
            table_values_codes.Add("XLPE90NA/M/Al", "5/5/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/2/3")
            table_values_codes.Add("XLPE90/M/Cu", "5/5/3")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)

            '9_6a

            cablecode = "PVC70/S/Cu"
            number1 = 3
            ' Third counted pair: key "C3_17", info_code "3_8", 1phase_sm "14" and category 2, so
            ' this pair carries Settings and Settings_en again.
            subNumber = subNumber + 1
            number2 = number2 + 1
            unsertedSm3p = unsertedSm3p + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 1)

            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 2)

            ' These Settings tables are new for C3_17, built with the same Greek and English
            ' options, in the same order, as those of C3_1.
            methods(index).add("Settings", New Hashtable)
            methods(index).item("Settings").add("Σωλήνωση", New ArrayList)
            methods(index).item("Settings").item("Σωλήνωση").add("Πλαστική")
            methods(index).item("Settings").item("Σωλήνωση").add("Μεταλλική")

            methods(index).add("Settings_en", New Hashtable)
            methods(index).item("Settings_en").add("Conduit", New ArrayList)
            methods(index).item("Settings_en").item("Conduit").add("Plastic")
            methods(index).item("Settings_en").item("Conduit").add("Metallic")

            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/1/1")
            table_values_codes.Add("6381Y/S/Cu", "3/1/1")
            table_values_codes.Add("6181Y/S/Cu", "3/1/1")
            table_values_codes.Add("PVC70/S/Al", "3/1/1")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/3/1")
            table_values_codes.Add("XLPE90NA/S/Al", "3/3/1")
            table_values_codes.Add("PVC70/M/Cu", "5/1/1")
            table_values_codes.Add("PVC70/M/Al", "5/1/1")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/4/1")
            table_values_codes.Add("XLPE90NA/M/Al", "5/4/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/1/1")
            table_values_codes.Add("XLPE90/M/Cu", "5/4/1")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)

            ' C3_18 gets its own new Settings tables too, so it shares no option list with C3_17.
            number1 = 3
            number2 = number2 + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 3)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 2)

            methods(index).add("Settings", New Hashtable)
            methods(index).item("Settings").add("Σωλήνωση", New ArrayList)
            methods(index).item("Settings").item("Σωλήνωση").add("Πλαστική")
            methods(index).item("Settings").item("Σωλήνωση").add("Μεταλλική")

            methods(index).add("Settings_en", New Hashtable)
            methods(index).item("Settings_en").add("Conduit", New ArrayList)
            methods(index).item("Settings_en").item("Conduit").add("Plastic")
            methods(index).item("Settings_en").item("Conduit").add("Metallic")

            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/2/3")
            table_values_codes.Add("6381Y/S/Cu", "3/2/3")
            table_values_codes.Add("6181Y/S/Cu", "3/2/3")
            table_values_codes.Add("PVC70/S/Al", "3/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/4/3")
            table_values_codes.Add("XLPE90NA/S/Al", "3/4/3")
            table_values_codes.Add("PVC70/M/Cu", "5/2/3")
            table_values_codes.Add("PVC70/M/Al", "5/2/3")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/5/3")
            table_values_codes.Add("XLPE90NA/M/Al", "5/5/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/2/3")
            table_values_codes.Add("XLPE90/M/Cu", "5/5/3")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)
            '9_6b

            cablecode = "PVC70/S/Cu"
            number1 = 3
            ' Fourth counted pair: subNumber 9, number2 19 and unsertedSm3p 15 give "C3_19", "3_9"
            ' and "15". The category stays at 2.
            subNumber = subNumber + 1
            number2 = number2 + 1
            unsertedSm3p = unsertedSm3p + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 1)

            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 2)

            methods(index).add("Settings", New Hashtable)
            methods(index).item("Settings").add("Σωλήνωση", New ArrayList)
            methods(index).item("Settings").item("Σωλήνωση").add("Πλαστική")
            methods(index).item("Settings").item("Σωλήνωση").add("Μεταλλική")

            methods(index).add("Settings_en", New Hashtable)
            methods(index).item("Settings_en").add("Conduit", New ArrayList)
            methods(index).item("Settings_en").item("Conduit").add("Plastic")
            methods(index).item("Settings_en").item("Conduit").add("Metallic")

            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/1/1")
            table_values_codes.Add("6381Y/S/Cu", "3/1/1")
            table_values_codes.Add("6181Y/S/Cu", "3/1/1")
            table_values_codes.Add("PVC70/S/Al", "3/1/1")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/3/1")
            table_values_codes.Add("XLPE90NA/S/Al", "3/3/1")
            table_values_codes.Add("PVC70/M/Cu", "5/1/1")
            table_values_codes.Add("PVC70/M/Al", "5/1/1")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/4/1")
            table_values_codes.Add("XLPE90NA/M/Al", "5/4/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/1/1")
            table_values_codes.Add("XLPE90/M/Cu", "5/4/1")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)

            ' C3_20 closes the second category 2 pair, repeating "3_9" and "15" with phase 3.
            number1 = 3
            number2 = number2 + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 3)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 2)

            methods(index).add("Settings", New Hashtable)
            methods(index).item("Settings").add("Σωλήνωση", New ArrayList)
            methods(index).item("Settings").item("Σωλήνωση").add("Πλαστική")
            methods(index).item("Settings").item("Σωλήνωση").add("Μεταλλική")

            methods(index).add("Settings_en", New Hashtable)
            methods(index).item("Settings_en").add("Conduit", New ArrayList)
            methods(index).item("Settings_en").item("Conduit").add("Plastic")
            methods(index).item("Settings_en").item("Conduit").add("Metallic")

            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/2/3")
            table_values_codes.Add("6381Y/S/Cu", "3/2/3")
            table_values_codes.Add("6181Y/S/Cu", "3/2/3")
            table_values_codes.Add("PVC70/S/Al", "3/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/4/3")
            table_values_codes.Add("XLPE90NA/S/Al", "3/4/3")
            table_values_codes.Add("PVC70/M/Cu", "5/2/3")
            table_values_codes.Add("PVC70/M/Al", "5/2/3")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/5/3")
            table_values_codes.Add("XLPE90NA/M/Al", "5/5/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/2/3")
            table_values_codes.Add("XLPE90/M/Cu", "5/5/3")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)
            '9_7a

            cablecode = "PVC70/S/Cu"
            number1 = 3
            ' Last counted pair: subNumber 10, number2 21 and unsertedSm3p 16 give "C3_21", "3_10"
            ' and "16". The category drops to 3, so this pair has no Settings.
            subNumber = subNumber + 1
            number2 = number2 + 1
            unsertedSm3p = unsertedSm3p + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 1)

            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 3)

            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/1/1")
            table_values_codes.Add("6381Y/S/Cu", "3/1/1")
            table_values_codes.Add("6181Y/S/Cu", "3/1/1")
            table_values_codes.Add("PVC70/S/Al", "3/1/1")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/3/1")
            table_values_codes.Add("XLPE90NA/S/Al", "3/3/1")
            table_values_codes.Add("PVC70/M/Cu", "5/1/1")
            table_values_codes.Add("PVC70/M/Al", "5/1/1")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/4/1")
            table_values_codes.Add("XLPE90NA/M/Al", "5/4/1")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/1/1")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/1/1")
            table_values_codes.Add("XLPE90/M/Cu", "5/4/1")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)

            ' C3_22 is the last entry. When the block ends, number2 is 22, subNumber is 10 and
            ' unsertedSm3p is 16, so a pair copied after this one would continue as "C3_23",
            ' "3_11" and "17".
            number1 = 3
            number2 = number2 + 1
            index = m_type & number1 & "_" & number2
            methods.Add(index, New Hashtable)
            methods(index).add("method", number1)
            methods(index).add("submethod", number2)
            methods(index).add("info_code", number1 & "_" & subNumber)
            methods(index).add("phase", 3)
            methods(index).add("cable_code", cablecode)
            methods(index).add("1phase_sm", unsertedSm3p.ToString)
            methods(index).add("reference", 3)
            methods(index).add("reference17", "B")
            methods(index).add("category", 3)
            ' These are the same 13 three-phase pairs as C3_8's map, in a new object used by C3_22
            ' alone.
            table_values_codes = New Hashtable
            table_values_codes.Add("PVC70/S/Cu", "3/2/3")
            table_values_codes.Add("6381Y/S/Cu", "3/2/3")
            table_values_codes.Add("6181Y/S/Cu", "3/2/3")
            table_values_codes.Add("PVC70/S/Al", "3/2/3")
            table_values_codes.Add("XLPE90NA/S/Cu", "3/4/3")
            table_values_codes.Add("XLPE90NA/S/Al", "3/4/3")
            table_values_codes.Add("PVC70/M/Cu", "5/2/3")
            table_values_codes.Add("PVC70/M/Al", "5/2/3")
            table_values_codes.Add("XLPE90NA/M/Cu", "5/5/3")
            table_values_codes.Add("XLPE90NA/M/Al", "5/5/3")
            table_values_codes.Add("PirelliLSXScreened/M/Cu", "5/2/3")
            table_values_codes.Add("SWAPVC70/M/Cu", "5/2/3")
            table_values_codes.Add("XLPE90/M/Cu", "5/5/3")
            methods(index).add("table_values_codes", table_values_codes)
            methods(index).add("table_values_codes_1ph", table_values_codes_1ph)
            '9_7b
        End If
    End Sub

End Module
