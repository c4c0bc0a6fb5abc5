' Fills a caller-supplied Hashtable of installation-method entries for method 1, where each entry
' is itself a Hashtable of named fields stored under a key such as "A1_4". Entries A1_1 to A1_19
' only gain fields. A1_25 to A1_38 are created, and only when
' Electrical2OMeditionFunctions.ElectricalCalc is set. Entries refer to one another by numbers
' held in strings, not by object: 1phase_sm names a single-phase submethod, and the per-cable
' tables on A1_29 to A1_38 map cable codes to three-number strings that, outside the CEI_0_21
' branches, match entries built here. For A1_36 to A1_38, reference17 and table_values_codes
' depend on GlobalData.Regulation at the time of the call.
Imports DevExpress.Docs
Imports ElectricalOMCommon

Partial Public Module load_data

    ''' <summary>
    ''' Fills the installation methods of method 1 into methods, keyed by codes such as "A1_4".
    ''' Entries A1_1 to A1_19 must already be in methods as Hashtables, because this only adds
    ''' fields to them. Entries from A1_25 on are created here and must not exist yet, since
    ''' Hashtable.Add throws ArgumentException on a key already present. The same applies to every
    ''' field, so running this twice on the same table throws on the first field of A1_1.
    ''' </summary>
    Private Sub addMethods1(ByRef methods As Hashtable)
        ' Holds the key of the entry being filled. Every .add that follows uses the code assigned
        ' last, so each block's assignment must come before its first .add. A block pasted without
        ' its own assignment would write into the previous entry and throw on the repeated field
        ' name.
        Dim code As String

        ' methods(code) is typed Object, so each .add is resolved at run time. A code absent from
        ' methods gives Nothing, and the call fails only when it runs, with no compile-time check.
        code = "A1_1"
        ' Each entry receives the same nine fields. method, submethod, phase, reference and
        ' category are stored as Integer; info_code, cable_code, 1phase_sm and reference17 are
        ' stored as String. Across the whole method, method is always 1 and reference is always 1.
        ' submethod equals the number after the underscore in the code, so A1_1 has submethod 1
        ' and A1_19 has submethod 19.
        methods(code).add("method", 1)
        methods(code).add("submethod", 1)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 1)
        ' cable_code strings use the same spelling as the keys of the per-cable tables built
        ' further down. The default Hashtable compares String keys exactly, case included, so
        ' "PVC70/S/Cu" and "pvc70/s/cu" would be two different keys.
        methods(code).add("cable_code", "PVC70/S/Cu")
        methods(code).add("1phase_sm", "1") 'corretto dopo
        methods(code).add("reference", 1)
        ' reference17 is "C" on every entry except A1_36 to A1_38 when GlobalData.Regulation is
        ' CEI_0_21. In that case those three get "B".
        methods(code).add("reference17", "C")
        ' category is 1 for A1_1 to A1_19, A1_25 to A1_28 and A1_36 to A1_38. It is 6 for A1_29 to
        ' A1_31 and 5 for A1_32 to A1_35.
        methods(code).add("category", 1)

        ' 1phase_sm holds, as a string, the submethod of the single-phase entry for the same
        ' cable. A1_2 is three-phase PVC70/S/Cu and points to "1", the submethod of A1_1, while
        ' single-phase entries point to themselves. submethod is stored as an Integer and
        ' 1phase_sm as a String, so comparing the two needs a conversion.
        code = "A1_2"
        ' A1_2 repeats A1_1's fields apart from submethod and phase.
        methods(code).add("method", 1)
        methods(code).add("submethod", 2)
        methods(code).add("info_code", "1_1")
        ' phase is 1 or 3 in every entry here. Entries come in runs: one single-phase entry,
        ' followed by any three-phase entries for the same cable. Each three-phase entry's
        ' 1phase_sm names the nearest single-phase entry above it, so A1_12 and A1_13 both give
        ' "11".
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "PVC70/S/Cu")
        methods(code).add("1phase_sm", "1")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        ' Among A1_1 to A1_19, only A1_3 and A1_13 carry info_code "1_2". Both are three-phase
        ' single-core cables, and their 1phase_sm still points at the single-phase entry, "1" and
        ' "11".
        code = "A1_3"
        ' A1_3 repeats A1_2's fields apart from submethod and info_code.
        methods(code).add("method", 1)
        methods(code).add("submethod", 3)
        methods(code).add("info_code", "1_2")
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "PVC70/S/Cu")
        methods(code).add("1phase_sm", "1")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        ' A1_4 and A1_5 are the XLPE90/M/Cu pair. Their submethods reappear in the per-cable
        ' tables, as "1/4/1" in the single-phase ones and "1/5/3" in the three-phase ones.
        ' Renumbering either entry therefore means editing every table that names it.
        code = "A1_4"
        methods(code).add("method", 1)
        methods(code).add("submethod", 4)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 1)
        methods(code).add("cable_code", "XLPE90/M/Cu")
        methods(code).add("1phase_sm", "4")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        code = "A1_5"
        methods(code).add("method", 1)
        methods(code).add("submethod", 5)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "XLPE90/M/Cu")
        methods(code).add("1phase_sm", "4")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        ' SWAPVC70/M/Cu pair, named by the non-CEI tables as "1/6/1" and "1/7/3".
        code = "A1_6"
        methods(code).add("method", 1)
        methods(code).add("submethod", 6)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 1)
        methods(code).add("cable_code", "SWAPVC70/M/Cu")
        methods(code).add("1phase_sm", "6")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        code = "A1_7"
        methods(code).add("method", 1)
        methods(code).add("submethod", 7)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "SWAPVC70/M/Cu")
        methods(code).add("1phase_sm", "6")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        ' A1_8, TWINPVC70/M/Cu, is single-phase and has no three-phase entry after it; the next
        ' entry starts a different cable. TWINPVC70/M/Cu is also not a key in any per-cable table
        ' built here, so a lookup of it in those tables gives Nothing.
        code = "A1_8"
        methods(code).add("method", 1)
        methods(code).add("submethod", 8)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 1)
        methods(code).add("cable_code", "TWINPVC70/M/Cu")
        methods(code).add("1phase_sm", "8")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        ' A1_9 and A1_10 are the PVC70/M/Cu pair. Outside the CEI_0_21 branches, the tables also
        ' use them for PVC70/M/Al, the multi-core mineral cables and PirelliLSXScreened/M/Cu,
        ' which all map to "1/9/1" or "1/10/3".
        code = "A1_9"
        methods(code).add("method", 1)
        methods(code).add("submethod", 9)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 1)
        methods(code).add("cable_code", "PVC70/M/Cu")
        methods(code).add("1phase_sm", "9")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        code = "A1_10"
        methods(code).add("method", 1)
        methods(code).add("submethod", 10)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "PVC70/M/Cu")
        methods(code).add("1phase_sm", "9")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        ' A1_11 to A1_13 repeat the shape of A1_1 to A1_3 for XLPE90NA/S/Cu: one single-phase
        ' entry and two three-phase entries told apart by info_code. The three-phase tables choose
        ' between them, with A1_30 mapping XLPE90NA/S/Cu to "1/12/3" and A1_31 mapping it to
        ' "1/13/3".
        code = "A1_11"
        methods(code).add("method", 1)
        methods(code).add("submethod", 11)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 1)
        methods(code).add("cable_code", "XLPE90NA/S/Cu")
        methods(code).add("1phase_sm", "11")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        code = "A1_12"
        methods(code).add("method", 1)
        methods(code).add("submethod", 12)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "XLPE90NA/S/Cu")
        methods(code).add("1phase_sm", "11")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        code = "A1_13"
        methods(code).add("method", 1)
        methods(code).add("submethod", 13)
        methods(code).add("info_code", "1_2")
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "XLPE90NA/S/Cu")
        methods(code).add("1phase_sm", "11")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        ' XLPE90NA/M/Cu pair. Aluminium XLPE90NA/M/Al has no entry of its own and, outside
        ' CEI_0_21, maps to these two as "1/14/1" and "1/15/3".
        code = "A1_14"
        methods(code).add("method", 1)
        methods(code).add("submethod", 14)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 1)
        methods(code).add("cable_code", "XLPE90NA/M/Cu")
        methods(code).add("1phase_sm", "14")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        code = "A1_15"
        methods(code).add("method", 1)
        methods(code).add("submethod", 15)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "XLPE90NA/M/Cu")
        methods(code).add("1phase_sm", "14")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        ' A1_16 to A1_19 are the aluminium entries: XLPE90/M/Al and SWAPVC70/M/Al, each as a
        ' single-phase and three-phase pair.
        code = "A1_16"
        methods(code).add("method", 1)
        methods(code).add("submethod", 16)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 1)
        methods(code).add("cable_code", "XLPE90/M/Al")
        methods(code).add("1phase_sm", "16")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        code = "A1_17"
        methods(code).add("method", 1)
        methods(code).add("submethod", 17)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "XLPE90/M/Al")
        methods(code).add("1phase_sm", "16")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        code = "A1_18"
        methods(code).add("method", 1)
        methods(code).add("submethod", 18)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 1)
        methods(code).add("cable_code", "SWAPVC70/M/Al")
        methods(code).add("1phase_sm", "18")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        ' A1_19 is the last entry this method fills without creating it. No code between A1_19 and
        ' A1_25 is touched here.
        code = "A1_19"
        methods(code).add("method", 1)
        methods(code).add("submethod", 19)
        methods(code).add("info_code", "1_1")
        methods(code).add("phase", 3)
        methods(code).add("cable_code", "SWAPVC70/M/Al")
        methods(code).add("1phase_sm", "18")
        methods(code).add("reference", 1)
        methods(code).add("reference17", "C")
        methods(code).add("category", 1)

        'aggiunti calculation
        If Electrical2OMeditionFunctions.ElectricalCalc Then
            ' Methods from A1_25 on exist only when ElectricalCalc is set. With it off, methods
            ' stops at A1_19 and none of the entries built here, nor their table_values_codes, are
            ' present.
            Dim met, subm, ref As Integer, cable As String
            ' met stays 1 in every block of this branch, and subm is set to the new submethod
            ' before each code is built. Dim met, subm, ref As Integer makes all three Integer.
            ' method and submethod are therefore stored with the same type as the literals used
            ' for A1_1 to A1_19.
            met = 1
            subm = 25
            ' This cable feeds the cable_code of A1_25 and of A1_26. In the later tables, those
            ' two entries become the targets "1/25/1" and "1/26/3" for both copper and aluminium
            ' AWAPVC70/S.
            cable = "AWAPVC70/S/Cu"
            ' Codes are built from met and subm, so met = 1 and subm = 25 give "A1_25". The result
            ' must match the literal form used above, because entries are found by this exact
            ' string key.
            code = "A" & met & "_" & subm
            ' The entry is created first, because the .add calls below reach it only by reading
            ' methods(code) back.
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_1")
            methods(code).add("phase", 1)
            methods(code).add("cable_code", cable)
            ' The literal "25" has the same String form that ref.ToString gives later, so
            ' 1phase_sm is a String in every entry.
            methods(code).add("1phase_sm", "25")
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 1)
            ' cable is not reset here, so A1_26 keeps "AWAPVC70/S/Cu" from A1_25. The same
            ' carry-over gives A1_28 the cable set for A1_27.
            met = 1
            subm = 26
            ' A1_26 is the only three-phase entry for AWAPVC70/S/Cu. It carries info_code "1_2",
            ' where A1_2 and A1_12 carry "1_1". Only the full three-phase tables list AWAPVC70, as
            ' "1/26/3". The single-core tables of A1_31 and A1_38 leave it out.
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_2")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", "25")
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 1)

            met = 1
            subm = 27
            ' AWAXLPE90/S/Cu mirrors the AWAPVC70 pair: A1_27 is single-phase and A1_28 is
            ' three-phase with info_code "1_2". The tables name them as "1/27/1" and "1/28/3".
            cable = "AWAXLPE90/S/Cu"
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_1")
            methods(code).add("phase", 1)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", "27")
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 1)
            met = 1
            subm = 28
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_2")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", "27")
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 1)

            ' From here on, each entry's own cable_code is PVC70/S/Cu. The other cables are
            ' reached through the table_values_codes tables attached to each entry.
            cable = "PVC70/S/Cu"
            'A1_29
            met = 1
            ' A1_29 to A1_38 come in groups, each opening with a single-phase entry: 29 to 31, 32
            ' and 33, 34 and 35, 36 to 38. Within a group, info_code and category are shared,
            ' except that A1_31 has "1_5" and A1_38 has "1_9".
            subm = 29
            ' ref is set only in the single-phase blocks (29, 32, 34, 36) and is carried into the
            ' three-phase blocks that follow. That makes 1phase_sm "29" for A1_29, A1_30 and
            ' A1_31, and "36" for A1_36, A1_37 and A1_38. A three-phase block moved above its
            ' single-phase block would pick up the previous group's ref.
            ref = 29
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_4")
            methods(code).add("phase", 1)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 6)

            ' Maps each cable code to three numbers separated by "/". In every table here, the
            ' last number equals the phase of the entry that owns the table. In the tables outside
            ' the CEI_0_21 branches, the first two numbers match the method and submethod of an
            ' entry above for that kind of cable: XLPE90/M/Cu maps to "1/4/1", which is A1_4.
            ' Cables without an entry of their own reuse another entry's numbers, so PVC70/S/Al
            ' maps to "1/1/1". Listing a cable twice in one table makes Add throw.
            Dim Per_3_1_1 As New Hashtable()
            ' The full single-phase tables in this method hold the same 31 pairs in the same
            ' order. They are this one, _1phase, A1_32's, A1_34's and A1_36's Else table. A change
            ' to one cable's code has to be repeated in each copy.
            Per_3_1_1.Add("PVC70/S/Cu", "1/1/1")
            Per_3_1_1.Add("6381Y/S/Cu", "1/1/1")
            Per_3_1_1.Add("6181Y/S/Cu", "1/1/1")
            Per_3_1_1.Add("PVC70/S/Al", "1/1/1")
            Per_3_1_1.Add("XLPE90NA/S/Cu", "1/11/1")
            Per_3_1_1.Add("XLPE90NA/S/Al", "1/11/1")
            Per_3_1_1.Add("XLPE90/M/Cu", "1/4/1")
            Per_3_1_1.Add("SWAPVC70/M/Cu", "1/6/1")
            Per_3_1_1.Add("XLPE90/M/Al", "1/16/1")
            Per_3_1_1.Add("SWAPVC70/M/Al", "1/18/1")
            ' Aluminium AWAPVC70/S and AWAXLPE90/S have no entries of their own. They share the
            ' copper entries A1_25 and A1_27, which were created earlier in this branch.
            Per_3_1_1.Add("AWAPVC70/S/Cu", "1/25/1")
            Per_3_1_1.Add("AWAPVC70/S/Al", "1/25/1")
            Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/27/1")
            Per_3_1_1.Add("AWAXLPE90/S/Al", "1/27/1")
            Per_3_1_1.Add("PVC70/M/Cu", "1/9/1")
            Per_3_1_1.Add("PVC70/M/Al", "1/9/1")
            Per_3_1_1.Add("XLPE90NA/M/Cu", "1/14/1")
            Per_3_1_1.Add("XLPE90NA/M/Al", "1/14/1")
            ' Every /S/ mineral key maps to "1/1/1", A1_1. Every /M/ mineral key maps to "1/9/1",
            ' A1_9.
            Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "1/9/1")

            ' _1phase is built once, and the same object is stored as table_values_codes_1ph on
            ' every entry from A1_29 to A1_38. A change made through one entry therefore shows in
            ' all of them. It holds the same pairs as A1_29's table_values_codes but is a separate
            ' object.
            Dim _1phase As New Hashtable()
            ' _1phase gets the same 31 pairs as the table above. It is never replaced afterwards,
            ' so it keeps these values even where GlobalData.Regulation changes the
            ' table_values_codes of A1_36 to A1_38.
            _1phase.Add("PVC70/S/Cu", "1/1/1")
            _1phase.Add("6381Y/S/Cu", "1/1/1")
            _1phase.Add("6181Y/S/Cu", "1/1/1")
            _1phase.Add("PVC70/S/Al", "1/1/1")
            _1phase.Add("XLPE90NA/S/Cu", "1/11/1")
            _1phase.Add("XLPE90NA/S/Al", "1/11/1")
            _1phase.Add("XLPE90/M/Cu", "1/4/1")
            _1phase.Add("SWAPVC70/M/Cu", "1/6/1")
            _1phase.Add("XLPE90/M/Al", "1/16/1")
            _1phase.Add("SWAPVC70/M/Al", "1/18/1")
            _1phase.Add("AWAPVC70/S/Cu", "1/25/1")
            _1phase.Add("AWAPVC70/S/Al", "1/25/1")
            _1phase.Add("AWAXLPE90/S/Cu", "1/27/1")
            _1phase.Add("AWAXLPE90/S/Al", "1/27/1")
            _1phase.Add("PVC70/M/Cu", "1/9/1")
            _1phase.Add("PVC70/M/Al", "1/9/1")
            _1phase.Add("XLPE90NA/M/Cu", "1/14/1")
            _1phase.Add("XLPE90NA/M/Al", "1/14/1")
            _1phase.Add("MineralLightCoveredExp/S/Cu", "1/1/1")
            _1phase.Add("MineralLightBareExp/S/Cu", "1/1/1")
            _1phase.Add("MineralLightCoveredExp/M/Cu", "1/9/1")
            _1phase.Add("MineralLightBareExp/M/Cu", "1/9/1")
            _1phase.Add("MineralHeavyCoveredExp/S/Cu", "1/1/1")
            _1phase.Add("MineralHeavyBareExp/S/Cu", "1/1/1")
            _1phase.Add("MineralLightBareNotExp/S/Cu", "1/1/1")
            _1phase.Add("MineralHeavyBareNotExp/S/Cu", "1/1/1")
            _1phase.Add("MineralHeavyCoveredExp/M/Cu", "1/9/1")
            _1phase.Add("MineralHeavyBareExp/M/Cu", "1/9/1")
            _1phase.Add("MineralLightBareNotExp/M/Cu", "1/9/1")
            _1phase.Add("MineralHeavyBareNotExp/M/Cu", "1/9/1")
            _1phase.Add("PirelliLSXScreened/M/Cu", "1/9/1")

            ' These two Adds must stay before code is changed for the next block, or the tables
            ' land on the wrong entry.
            methods(code).add("table_values_codes", Per_3_1_1)
            ' Only A1_29 to A1_38 get table_values_codes and table_values_codes_1ph. On the
            ' entries before A1_29, a lookup of either key gives Nothing from the Hashtable
            ' indexer.
            methods(code).add("table_values_codes_1ph", _1phase)

            ' A1_30 matches A1_29 in cable_code, info_code "1_4", category 6 and 1phase_sm. Only
            ' submethod, phase and the table differ.
            met = 1
            subm = 30
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_4")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 6)

            ' A new Hashtable is needed here, not Clear(). The previous table is still referenced
            ' by A1_29, and clearing it would empty that entry's lookups too.
            Per_3_1_1 = New Hashtable()
            ' Three-phase tables end in 3 and line up with three-phase entries: PVC70/S/Cu maps to
            ' "1/2/3", matching A1_2, and XLPE90/M/Cu maps to "1/5/3", matching A1_5.
            Per_3_1_1.Add("PVC70/S/Cu", "1/2/3")
            Per_3_1_1.Add("6381Y/S/Cu", "1/2/3")
            Per_3_1_1.Add("6181Y/S/Cu", "1/2/3")
            Per_3_1_1.Add("PVC70/S/Al", "1/2/3")
            Per_3_1_1.Add("XLPE90NA/S/Cu", "1/12/3")
            Per_3_1_1.Add("XLPE90NA/S/Al", "1/12/3")
            Per_3_1_1.Add("XLPE90/M/Cu", "1/5/3")
            Per_3_1_1.Add("SWAPVC70/M/Cu", "1/7/3")
            Per_3_1_1.Add("XLPE90/M/Al", "1/17/3")
            Per_3_1_1.Add("SWAPVC70/M/Al", "1/19/3")
            Per_3_1_1.Add("AWAPVC70/S/Cu", "1/26/3")
            Per_3_1_1.Add("AWAPVC70/S/Al", "1/26/3")
            Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/28/3")
            Per_3_1_1.Add("AWAXLPE90/S/Al", "1/28/3")
            Per_3_1_1.Add("PVC70/M/Cu", "1/10/3")
            Per_3_1_1.Add("PVC70/M/Al", "1/10/3")
            Per_3_1_1.Add("XLPE90NA/M/Cu", "1/15/3")
            Per_3_1_1.Add("XLPE90NA/M/Al", "1/15/3")
            Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "1/10/3")

            ' Example: A1_30's table maps SWAPVC70/M/Al to "1/19/3". A1_19 is the three-phase
            ' SWAPVC70/M/Al entry, and its 1phase_sm "18" matches the "1/18/1" that _1phase gives
            ' for the same cable. The two tables stay consistent only while both are edited
            ' together.
            methods(code).add("table_values_codes", Per_3_1_1)
            ' Three-phase entries still get the shared single-phase table, so the single-phase
            ' codes for each cable stay reachable from them.
            methods(code).add("table_values_codes_1ph", _1phase)

            ' A1_31 shares phase, category and 1phase_sm with A1_30. It differs in info_code,
            ' "1_5", and in the shorter single-core table below.
            met = 1
            subm = 31
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_5")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 6)

            ' A1_31 lists only single-core (/S/) cables, so looking up a multi-core code in its
            ' table gives Nothing from the Hashtable indexer. The same holds for A1_38. Its middle
            ' numbers, 3 and 13, match A1_3 and A1_13, the info_code "1_2" entries.
            Per_3_1_1 = New Hashtable()
            Per_3_1_1.Add("PVC70/S/Cu", "1/3/3")
            Per_3_1_1.Add("6381Y/S/Cu", "1/3/3")
            Per_3_1_1.Add("6181Y/S/Cu", "1/3/3")
            Per_3_1_1.Add("PVC70/S/Al", "1/3/3")
            Per_3_1_1.Add("XLPE90NA/S/Cu", "1/13/3")
            Per_3_1_1.Add("XLPE90NA/S/Al", "1/13/3")
            Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/3/3")
            Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/3/3")
            Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/3/3")
            Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/3/3")
            Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/3/3")
            Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/3/3")

            ' Only 12 single-core keys are present here, while the shared single-phase table has
            ' all 31. A multi-core cable is therefore found through table_values_codes_1ph on this
            ' entry, but not through table_values_codes.
            methods(code).add("table_values_codes", Per_3_1_1)
            methods(code).add("table_values_codes_1ph", _1phase)

            ' cable is set again to the value it already holds, so cable_code stays PVC70/S/Cu on
            ' every remaining entry.
            cable = "PVC70/S/Cu"
            'A1_32
            met = 1
            subm = 32
            ' New group: ref becomes 32, so A1_32 and A1_33 both store 1phase_sm "32".
            ref = 32
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            ' info_code "1_6" and category 5 are shared by A1_32 and A1_33. A1_34 and A1_35 also
            ' use category 5, with info_code "1_7".
            methods(code).add("info_code", "1_6")
            methods(code).add("phase", 1)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 5)

            ' This table has the same pairs as A1_29's single-phase table but is a separate
            ' object, so editing one does not change the other.
            Per_3_1_1 = New Hashtable()
            Per_3_1_1.Add("PVC70/S/Cu", "1/1/1")
            Per_3_1_1.Add("6381Y/S/Cu", "1/1/1")
            Per_3_1_1.Add("6181Y/S/Cu", "1/1/1")
            Per_3_1_1.Add("PVC70/S/Al", "1/1/1")
            Per_3_1_1.Add("XLPE90NA/S/Cu", "1/11/1")
            Per_3_1_1.Add("XLPE90NA/S/Al", "1/11/1")
            Per_3_1_1.Add("XLPE90/M/Cu", "1/4/1")
            Per_3_1_1.Add("SWAPVC70/M/Cu", "1/6/1")
            Per_3_1_1.Add("XLPE90/M/Al", "1/16/1")
            Per_3_1_1.Add("SWAPVC70/M/Al", "1/18/1")
            Per_3_1_1.Add("AWAPVC70/S/Cu", "1/25/1")
            Per_3_1_1.Add("AWAPVC70/S/Al", "1/25/1")
            Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/27/1")
            Per_3_1_1.Add("AWAXLPE90/S/Al", "1/27/1")
            Per_3_1_1.Add("PVC70/M/Cu", "1/9/1")
            Per_3_1_1.Add("PVC70/M/Al", "1/9/1")
            Per_3_1_1.Add("XLPE90NA/M/Cu", "1/14/1")
            Per_3_1_1.Add("XLPE90NA/M/Al", "1/14/1")
            Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "1/9/1")

            methods(code).add("table_values_codes", Per_3_1_1)
            methods(code).add("table_values_codes_1ph", _1phase)

            ' A1_33 repeats A1_32's fields except submethod, phase and the table.
            met = 1
            subm = 33
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_6")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 5)

            ' This table has the same 31 pairs as A1_30's three-phase table, again as a separate
            ' object. The table_values_codes of A1_30, A1_33, A1_35, and of A1_37 outside
            ' CEI_0_21, therefore return the same strings for every cable.
            Per_3_1_1 = New Hashtable()
            Per_3_1_1.Add("PVC70/S/Cu", "1/2/3")
            Per_3_1_1.Add("6381Y/S/Cu", "1/2/3")
            Per_3_1_1.Add("6181Y/S/Cu", "1/2/3")
            Per_3_1_1.Add("PVC70/S/Al", "1/2/3")
            Per_3_1_1.Add("XLPE90NA/S/Cu", "1/12/3")
            Per_3_1_1.Add("XLPE90NA/S/Al", "1/12/3")
            Per_3_1_1.Add("XLPE90/M/Cu", "1/5/3")
            Per_3_1_1.Add("SWAPVC70/M/Cu", "1/7/3")
            Per_3_1_1.Add("XLPE90/M/Al", "1/17/3")
            Per_3_1_1.Add("SWAPVC70/M/Al", "1/19/3")
            Per_3_1_1.Add("AWAPVC70/S/Cu", "1/26/3")
            Per_3_1_1.Add("AWAPVC70/S/Al", "1/26/3")
            Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/28/3")
            Per_3_1_1.Add("AWAXLPE90/S/Al", "1/28/3")
            Per_3_1_1.Add("PVC70/M/Cu", "1/10/3")
            Per_3_1_1.Add("PVC70/M/Al", "1/10/3")
            Per_3_1_1.Add("XLPE90NA/M/Cu", "1/15/3")
            Per_3_1_1.Add("XLPE90NA/M/Al", "1/15/3")
            Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "1/10/3")

            methods(code).add("table_values_codes", Per_3_1_1)
            methods(code).add("table_values_codes_1ph", _1phase)

            cable = "PVC70/S/Cu"
            'A1_34
            met = 1
            subm = 34
            ' ref becomes 34, giving 1phase_sm "34" to A1_34 and A1_35.
            ref = 34
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_7")
            methods(code).add("phase", 1)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 5)

            ' Another separate copy of the full single-phase table, with the same 31 pairs as
            ' _1phase.
            Per_3_1_1 = New Hashtable()
            Per_3_1_1.Add("PVC70/S/Cu", "1/1/1")
            Per_3_1_1.Add("6381Y/S/Cu", "1/1/1")
            Per_3_1_1.Add("6181Y/S/Cu", "1/1/1")
            Per_3_1_1.Add("PVC70/S/Al", "1/1/1")
            Per_3_1_1.Add("XLPE90NA/S/Cu", "1/11/1")
            Per_3_1_1.Add("XLPE90NA/S/Al", "1/11/1")
            Per_3_1_1.Add("XLPE90/M/Cu", "1/4/1")
            Per_3_1_1.Add("SWAPVC70/M/Cu", "1/6/1")
            Per_3_1_1.Add("XLPE90/M/Al", "1/16/1")
            Per_3_1_1.Add("SWAPVC70/M/Al", "1/18/1")
            Per_3_1_1.Add("AWAPVC70/S/Cu", "1/25/1")
            Per_3_1_1.Add("AWAPVC70/S/Al", "1/25/1")
            Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/27/1")
            Per_3_1_1.Add("AWAXLPE90/S/Al", "1/27/1")
            Per_3_1_1.Add("PVC70/M/Cu", "1/9/1")
            Per_3_1_1.Add("PVC70/M/Al", "1/9/1")
            Per_3_1_1.Add("XLPE90NA/M/Cu", "1/14/1")
            Per_3_1_1.Add("XLPE90NA/M/Al", "1/14/1")
            Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/1/1")
            Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/9/1")
            Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "1/9/1")

            methods(code).add("table_values_codes", Per_3_1_1)
            methods(code).add("table_values_codes_1ph", _1phase)


            ' A1_35 is the three-phase partner of A1_34, with the same info_code "1_7" and
            ' category 5.
            met = 1
            subm = 35
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_7")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            methods(code).add("reference17", "C")
            methods(code).add("category", 5)

            Per_3_1_1 = New Hashtable()
            Per_3_1_1.Add("PVC70/S/Cu", "1/2/3")
            Per_3_1_1.Add("6381Y/S/Cu", "1/2/3")
            Per_3_1_1.Add("6181Y/S/Cu", "1/2/3")
            Per_3_1_1.Add("PVC70/S/Al", "1/2/3")
            Per_3_1_1.Add("XLPE90NA/S/Cu", "1/12/3")
            Per_3_1_1.Add("XLPE90NA/S/Al", "1/12/3")
            Per_3_1_1.Add("XLPE90/M/Cu", "1/5/3")
            Per_3_1_1.Add("SWAPVC70/M/Cu", "1/7/3")
            Per_3_1_1.Add("XLPE90/M/Al", "1/17/3")
            Per_3_1_1.Add("SWAPVC70/M/Al", "1/19/3")
            Per_3_1_1.Add("AWAPVC70/S/Cu", "1/26/3")
            Per_3_1_1.Add("AWAPVC70/S/Al", "1/26/3")
            Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/28/3")
            Per_3_1_1.Add("AWAXLPE90/S/Al", "1/28/3")
            Per_3_1_1.Add("PVC70/M/Cu", "1/10/3")
            Per_3_1_1.Add("PVC70/M/Al", "1/10/3")
            Per_3_1_1.Add("XLPE90NA/M/Cu", "1/15/3")
            Per_3_1_1.Add("XLPE90NA/M/Al", "1/15/3")
            Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/2/3")
            Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/10/3")
            Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "1/10/3")


            methods(code).add("table_values_codes", Per_3_1_1)
            methods(code).add("table_values_codes_1ph", _1phase)

            cable = "PVC70/S/Cu"
            'A1_36
            met = 1
            subm = 36
            ref = 36
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_8")
            methods(code).add("phase", 1)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            ' A1_36 to A1_38 use category 1, unlike the category 5 and 6 groups just before them.
            ' reference17 is left out of the common fields here and is set by the If below.
            methods(code).add("category", 1)

            ' The regulation is read once, when this runs. A1_36 to A1_38 keep the reference17 and
            ' table chosen at that moment, and a later change of GlobalData.Regulation does not
            ' reach them unless methods is rebuilt. reference17 is added inside each branch so it
            ' is set exactly once; a default added before the If would make the branch's Add
            ' throw.
            If GlobalData.Regulation = GlobalData.EnumRegulation.CEI_0_21 Then
                methods(code).add("reference17", "B")
                'servono il prossimo
                Per_3_1_1 = New Hashtable()
                ' Under CEI_0_21 only some cables get codes starting with 3 or 5: PVC70, 6381Y,
                ' 6181Y, XLPE90NA, copper XLPE90/M and SWAPVC70/M, and PirelliLSXScreened. The
                ' other cables keep the same codes as in the Else branch, so a change to one of
                ' them has to be made in both branches.
                Per_3_1_1.Add("PVC70/S/Cu", "3/1/1")
                ' Example: under CEI_0_21, A1_36 maps PVC70/S/Cu to "3/1/1", where the Else branch
                ' gives "1/1/1". Every entry built in this method has method 1, so strings
                ' starting with 3 or 5 name no entry created here.
                Per_3_1_1.Add("6381Y/S/Cu", "3/1/1")
                Per_3_1_1.Add("6181Y/S/Cu", "3/1/1")
                Per_3_1_1.Add("PVC70/S/Al", "3/1/1")
                Per_3_1_1.Add("XLPE90NA/S/Cu", "3/3/1")
                Per_3_1_1.Add("XLPE90NA/S/Al", "3/3/1")
                ' XLPE90/M/Cu and XLPE90NA/M/Cu both map to "5/4/1" here, though the Else branch
                ' gives them different codes, "1/4/1" and "1/14/1". Likewise SWAPVC70/M/Cu,
                ' PVC70/M and PirelliLSXScreened/M/Cu all share "5/1/1".
                Per_3_1_1.Add("XLPE90/M/Cu", "5/4/1")
                Per_3_1_1.Add("SWAPVC70/M/Cu", "5/1/1")
                Per_3_1_1.Add("XLPE90/M/Al", "1/16/1")
                Per_3_1_1.Add("SWAPVC70/M/Al", "1/18/1")
                Per_3_1_1.Add("AWAPVC70/S/Cu", "1/25/1")
                Per_3_1_1.Add("AWAPVC70/S/Al", "1/25/1")
                Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/27/1")
                Per_3_1_1.Add("AWAXLPE90/S/Al", "1/27/1")
                Per_3_1_1.Add("PVC70/M/Cu", "5/1/1")
                Per_3_1_1.Add("PVC70/M/Al", "5/1/1")
                Per_3_1_1.Add("XLPE90NA/M/Cu", "5/4/1")
                Per_3_1_1.Add("XLPE90NA/M/Al", "5/4/1")
                Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "5/1/1")

            Else
                ' Outside CEI_0_21, A1_36 gets reference17 "C" like every earlier entry. The table
                ' below holds the same 31 pairs as _1phase.
                methods(code).add("reference17", "C")
                Per_3_1_1 = New Hashtable()
                Per_3_1_1.Add("PVC70/S/Cu", "1/1/1")
                Per_3_1_1.Add("6381Y/S/Cu", "1/1/1")
                Per_3_1_1.Add("6181Y/S/Cu", "1/1/1")
                Per_3_1_1.Add("PVC70/S/Al", "1/1/1")
                Per_3_1_1.Add("XLPE90NA/S/Cu", "1/11/1")
                Per_3_1_1.Add("XLPE90NA/S/Al", "1/11/1")
                Per_3_1_1.Add("XLPE90/M/Cu", "1/4/1")
                Per_3_1_1.Add("SWAPVC70/M/Cu", "1/6/1")
                Per_3_1_1.Add("XLPE90/M/Al", "1/16/1")
                Per_3_1_1.Add("SWAPVC70/M/Al", "1/18/1")
                Per_3_1_1.Add("AWAPVC70/S/Cu", "1/25/1")
                Per_3_1_1.Add("AWAPVC70/S/Al", "1/25/1")
                Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/27/1")
                Per_3_1_1.Add("AWAXLPE90/S/Al", "1/27/1")
                Per_3_1_1.Add("PVC70/M/Cu", "1/9/1")
                Per_3_1_1.Add("PVC70/M/Al", "1/9/1")
                Per_3_1_1.Add("XLPE90NA/M/Cu", "1/14/1")
                Per_3_1_1.Add("XLPE90NA/M/Al", "1/14/1")
                Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/1/1")
                Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/9/1")
                Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "1/9/1")

            End If
            ' This single Add after the If serves both branches. A1_37 adds inside each branch
            ' instead, and since only one path runs, each entry still gets the key once.
            methods(code).add("table_values_codes", Per_3_1_1)
            ' _1phase does not depend on the regulation. Under CEI_0_21, A1_36's two tables
            ' therefore disagree: table_values_codes maps PVC70/S/Cu to "3/1/1", while
            ' table_values_codes_1ph still maps it to "1/1/1".
            methods(code).add("table_values_codes_1ph", _1phase)


            ' A1_37 is the three-phase partner of A1_36, sharing info_code "1_8" and category 1.
            ' Its reference17 again comes from the If.
            met = 1
            subm = 37
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_8")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            methods(code).add("category", 1)

            If GlobalData.Regulation = GlobalData.EnumRegulation.CEI_0_21 Then
                methods(code).add("reference17", "B")
                'servono il prossimo
                Per_3_1_1 = New Hashtable()
                ' Compared with A1_36's CEI_0_21 table, each changed code keeps its first number,
                ' moves its middle number from 1 to 2, 3 to 4 or 4 to 5, and ends in 3. For
                ' example, PVC70/S/Cu goes from "3/1/1" to "3/2/3" and XLPE90/M/Cu from "5/4/1" to
                ' "5/5/3".
                Per_3_1_1.Add("PVC70/S/Cu", "3/2/3")
                Per_3_1_1.Add("6381Y/S/Cu", "3/2/3")
                Per_3_1_1.Add("6181Y/S/Cu", "3/2/3")
                Per_3_1_1.Add("PVC70/S/Al", "3/2/3")
                Per_3_1_1.Add("XLPE90NA/S/Cu", "3/4/3")
                Per_3_1_1.Add("XLPE90NA/S/Al", "3/4/3")
                Per_3_1_1.Add("XLPE90/M/Cu", "5/5/3")
                Per_3_1_1.Add("SWAPVC70/M/Cu", "5/2/3")
                Per_3_1_1.Add("XLPE90/M/Al", "1/17/3")
                Per_3_1_1.Add("SWAPVC70/M/Al", "1/19/3")
                Per_3_1_1.Add("AWAPVC70/S/Cu", "1/26/3")
                Per_3_1_1.Add("AWAPVC70/S/Al", "1/26/3")
                Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/28/3")
                Per_3_1_1.Add("AWAXLPE90/S/Al", "1/28/3")
                Per_3_1_1.Add("PVC70/M/Cu", "5/2/3")
                Per_3_1_1.Add("PVC70/M/Al", "5/2/3")
                Per_3_1_1.Add("XLPE90NA/M/Cu", "5/5/3")
                Per_3_1_1.Add("XLPE90NA/M/Al", "5/5/3")
                ' Cables left on method 1 under CEI_0_21 use the same three-phase codes as the
                ' Else branch, such as "1/2/3" for the single-core mineral cables.
                Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "5/2/3")

                ' Moving these Adds after the If means removing both branch copies, or the key is
                ' added twice and Add throws.
                methods(code).add("table_values_codes", Per_3_1_1)
                methods(code).add("table_values_codes_1ph", _1phase)

            Else
                methods(code).add("reference17", "C")
                Per_3_1_1 = New Hashtable()
                ' This table has the same 31 pairs as A1_30's three-phase table.
                Per_3_1_1.Add("PVC70/S/Cu", "1/2/3")
                Per_3_1_1.Add("6381Y/S/Cu", "1/2/3")
                Per_3_1_1.Add("6181Y/S/Cu", "1/2/3")
                Per_3_1_1.Add("PVC70/S/Al", "1/2/3")
                Per_3_1_1.Add("XLPE90NA/S/Cu", "1/12/3")
                Per_3_1_1.Add("XLPE90NA/S/Al", "1/12/3")
                Per_3_1_1.Add("XLPE90/M/Cu", "1/5/3")
                Per_3_1_1.Add("SWAPVC70/M/Cu", "1/7/3")
                Per_3_1_1.Add("XLPE90/M/Al", "1/17/3")
                Per_3_1_1.Add("SWAPVC70/M/Al", "1/19/3")
                Per_3_1_1.Add("AWAPVC70/S/Cu", "1/26/3")
                Per_3_1_1.Add("AWAPVC70/S/Al", "1/26/3")
                Per_3_1_1.Add("AWAXLPE90/S/Cu", "1/28/3")
                Per_3_1_1.Add("AWAXLPE90/S/Al", "1/28/3")
                Per_3_1_1.Add("PVC70/M/Cu", "1/10/3")
                Per_3_1_1.Add("PVC70/M/Al", "1/10/3")
                Per_3_1_1.Add("XLPE90NA/M/Cu", "1/15/3")
                Per_3_1_1.Add("XLPE90NA/M/Al", "1/15/3")
                Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralLightCoveredExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralLightBareExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/2/3")
                Per_3_1_1.Add("MineralHeavyCoveredExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralHeavyBareExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralLightBareNotExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("MineralHeavyBareNotExp/M/Cu", "1/10/3")
                Per_3_1_1.Add("PirelliLSXScreened/M/Cu", "1/10/3")

                methods(code).add("table_values_codes", Per_3_1_1)
                methods(code).add("table_values_codes_1ph", _1phase)
            End If

            ' A1_38 is three-phase, and with ref still 36, its 1phase_sm is "36", pointing at
            ' A1_36.
            met = 1
            ' A1_38 has info_code "1_9" and, like A1_31, a table that lists single-core cables
            ' only. Its Else table holds the same 12 pairs as A1_31's.
            subm = 38
            code = "A" & met & "_" & subm
            methods.Add(code, New Hashtable())
            methods(code).add("method", met)
            methods(code).add("submethod", subm)
            methods(code).add("info_code", "1_9")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable)
            methods(code).add("1phase_sm", ref.ToString) 'corretto dopo
            methods(code).add("reference", 1)
            methods(code).add("category", 1)

            ' As for A1_36, reference17 is set inside the branch and the table is attached once,
            ' after End If.
            If GlobalData.Regulation = GlobalData.EnumRegulation.CEI_0_21 Then
                methods(code).add("reference17", "B")
                'servono il prossimo
                Per_3_1_1 = New Hashtable()
                ' Under CEI_0_21, the single-core PVC70, 6381Y, 6181Y and XLPE90NA codes are the
                ' same as for A1_37 ("3/2/3", "3/4/3"). The mineral cables keep "1/3/3", as in the
                ' Else branch.
                Per_3_1_1.Add("PVC70/S/Cu", "3/2/3")
                Per_3_1_1.Add("6381Y/S/Cu", "3/2/3")
                Per_3_1_1.Add("6181Y/S/Cu", "3/2/3")
                Per_3_1_1.Add("PVC70/S/Al", "3/2/3")
                Per_3_1_1.Add("XLPE90NA/S/Cu", "3/4/3")
                Per_3_1_1.Add("XLPE90NA/S/Al", "3/4/3")
                ' The CEI_0_21 table has the same 12 keys as the Else branch. The set of cables
                ' A1_38 can look up is therefore the same under either regulation; only some
                ' values change.
                Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/3/3")
            Else
                methods(code).add("reference17", "C")
                Per_3_1_1 = New Hashtable()
                Per_3_1_1.Add("PVC70/S/Cu", "1/3/3")
                Per_3_1_1.Add("6381Y/S/Cu", "1/3/3")
                Per_3_1_1.Add("6181Y/S/Cu", "1/3/3")
                Per_3_1_1.Add("PVC70/S/Al", "1/3/3")
                Per_3_1_1.Add("XLPE90NA/S/Cu", "1/13/3")
                Per_3_1_1.Add("XLPE90NA/S/Al", "1/13/3")
                Per_3_1_1.Add("MineralLightCoveredExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralLightBareExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralHeavyCoveredExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralHeavyBareExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralLightBareNotExp/S/Cu", "1/3/3")
                Per_3_1_1.Add("MineralHeavyBareNotExp/S/Cu", "1/3/3")

            End If
            ' Exactly one of the two tables built above lands on A1_38. table_values_codes_1ph
            ' again receives the shared _1phase object, its last use here.
            methods(code).add("table_values_codes", Per_3_1_1)
            methods(code).add("table_values_codes_1ph", _1phase)

        End If
    End Sub

End Module
