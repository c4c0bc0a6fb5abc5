' Fills in the attributes of the B2 table rows in a shared Hashtable of method records, one keyed
' record per row. Each record is looked up by its key and given the same nine attributes. Rows
' mostly come in single-phase and three-phase pairs for one cable code, and the three-phase row
' points back to its single-phase partner. The routine only adds attributes, so the records must
' already be in the table before it runs.
Partial Public Module load_data

#Region "Methods"

    ''' <summary>
    ''' Each methods("...") lookup is late-bound on the Hashtable value. If a key such as "B2_1" is
    ''' absent, the indexer returns Nothing and the add call then fails, so whatever creates the B2
    ''' records has to run first.
    ''' </summary>
    Private Sub addMethods2(ByRef methods As Hashtable)


        'Στοιχεία κατά την έκταση του δικτύου & πίνακα B2.
        methods("B2_1").add("method", 2)
        methods("B2_1").add("submethod", 1)
        methods("B2_1").add("info_code", "1_6")
        methods("B2_1").add("phase", 1)
        methods("B2_1").add("cable_code", "XLPE90/M/Cu")
        methods("B2_1").add("1phase_sm", "1")
        methods("B2_1").add("reference", 1)
        methods("B2_1").add("reference17", "C")
        methods("B2_1").add("category", 5)

        ' This is the three-phase partner of B2_1, with the same cable code and info_code. Its
        ' 1phase_sm "1" names the single-phase row's submethod rather than its own submethod 2.
        methods("B2_2").add("method", 2)
        methods("B2_2").add("submethod", 2)
        methods("B2_2").add("info_code", "1_6")
        methods("B2_2").add("phase", 3)
        methods("B2_2").add("cable_code", "XLPE90/M/Cu")
        methods("B2_2").add("1phase_sm", "1")
        methods("B2_2").add("reference", 1)
        methods("B2_2").add("reference17", "C")
        methods("B2_2").add("category", 5)

        methods("B2_3").add("method", 2)
        methods("B2_3").add("submethod", 3)
        methods("B2_3").add("info_code", "1_6")
        methods("B2_3").add("phase", 1)
        methods("B2_3").add("cable_code", "SWAPVC70/M/Cu")
        methods("B2_3").add("1phase_sm", "3")
        methods("B2_3").add("reference", 1)
        methods("B2_3").add("reference17", "C")
        methods("B2_3").add("category", 5)

        ' The same pairing holds for another cable: B2_3 is single-phase with submethod 3, and
        ' this three-phase row carries 1phase_sm "3".
        methods("B2_4").add("method", 2)
        methods("B2_4").add("submethod", 4)
        methods("B2_4").add("info_code", "1_6")
        methods("B2_4").add("phase", 3)
        methods("B2_4").add("cable_code", "SWAPVC70/M/Cu")
        methods("B2_4").add("1phase_sm", "3")
        methods("B2_4").add("reference", 1)
        methods("B2_4").add("reference17", "C")
        methods("B2_4").add("category", 5)

        methods("B2_5").add("method", 2)
        methods("B2_5").add("submethod", 5)
        methods("B2_5").add("info_code", "1_6")
        methods("B2_5").add("phase", 1)
        methods("B2_5").add("cable_code", "PVC70/M/Cu")
        methods("B2_5").add("1phase_sm", "5")
        methods("B2_5").add("reference", 1)
        methods("B2_5").add("reference17", "C")
        methods("B2_5").add("category", 5)

        methods("B2_6").add("method", 2)
        methods("B2_6").add("submethod", 6)
        methods("B2_6").add("info_code", "1_6")
        methods("B2_6").add("phase", 3)
        methods("B2_6").add("cable_code", "PVC70/M/Cu")
        methods("B2_6").add("1phase_sm", "5")
        methods("B2_6").add("reference", 1)
        methods("B2_6").add("reference17", "C")
        methods("B2_6").add("category", 5)

        ' B2_7 has no three-phase partner in this table, and its 1phase_sm simply repeats its own
        ' submethod 7.
        methods("B2_7").add("method", 2)
        methods("B2_7").add("submethod", 7)
        methods("B2_7").add("info_code", "1_6")
        methods("B2_7").add("phase", 1)
        methods("B2_7").add("cable_code", "TWINPVC70/M/Cu")
        methods("B2_7").add("1phase_sm", "7")
        methods("B2_7").add("reference", 1)
        methods("B2_7").add("reference17", "C")
        methods("B2_7").add("category", 5)

        ' This row copies B2_7 except for info_code "1_7". Because both rows share submethod 7,
        ' only the hashtable key tells them apart.
        methods("B2_77").add("method", 2)
        methods("B2_77").add("submethod", 7)
        methods("B2_77").add("info_code", "1_7")
        methods("B2_77").add("phase", 1)
        methods("B2_77").add("cable_code", "TWINPVC70/M/Cu")
        methods("B2_77").add("1phase_sm", "7")
        methods("B2_77").add("reference", 1)
        methods("B2_77").add("reference17", "C")
        methods("B2_77").add("category", 5)

        methods("B2_8").add("method", 2)
        methods("B2_8").add("submethod", 8)
        methods("B2_8").add("info_code", "1_6")
        methods("B2_8").add("phase", 1)
        methods("B2_8").add("cable_code", "XLPE90NA/M/Cu")
        methods("B2_8").add("1phase_sm", "8")
        methods("B2_8").add("reference", 1)
        methods("B2_8").add("reference17", "C")
        methods("B2_8").add("category", 5)

        methods("B2_88").add("method", 2)
        methods("B2_88").add("submethod", 8)
        methods("B2_88").add("info_code", "1_7")
        methods("B2_88").add("phase", 1)
        methods("B2_88").add("cable_code", "XLPE90NA/M/Cu")
        methods("B2_88").add("1phase_sm", "8")
        methods("B2_88").add("reference", 1)
        methods("B2_88").add("reference17", "C")
        methods("B2_88").add("category", 5)

        ' This is the three-phase row for the XLPE90NA/M/Cu cable. Its 1phase_sm "8" matches the
        ' submethod of both B2_8 and B2_88.
        methods("B2_9").add("method", 2)
        methods("B2_9").add("submethod", 9)
        methods("B2_9").add("info_code", "1_6")
        methods("B2_9").add("phase", 3)
        methods("B2_9").add("cable_code", "XLPE90NA/M/Cu")
        methods("B2_9").add("1phase_sm", "8")
        methods("B2_9").add("reference", 1)
        methods("B2_9").add("reference17", "C")
        methods("B2_9").add("category", 5)

        ' The rows with /Al cable codes pair up the same way: B2_10 with B2_11, and B2_12 with
        ' B2_13 below.
        methods("B2_10").add("method", 2)
        methods("B2_10").add("submethod", 10)
        methods("B2_10").add("info_code", "1_6")
        methods("B2_10").add("phase", 1)
        methods("B2_10").add("cable_code", "XLPE90/M/Al")
        methods("B2_10").add("1phase_sm", "10")
        methods("B2_10").add("reference", 1)
        methods("B2_10").add("reference17", "C")
        methods("B2_10").add("category", 5)

        methods("B2_11").add("method", 2)
        methods("B2_11").add("submethod", 11)
        methods("B2_11").add("info_code", "1_6")
        methods("B2_11").add("phase", 3)
        methods("B2_11").add("cable_code", "XLPE90/M/Al")
        methods("B2_11").add("1phase_sm", "10")
        methods("B2_11").add("reference", 1)
        methods("B2_11").add("reference17", "C")
        methods("B2_11").add("category", 5)

        methods("B2_12").add("method", 2)
        methods("B2_12").add("submethod", 12)
        methods("B2_12").add("info_code", "1_6")
        methods("B2_12").add("phase", 1)
        methods("B2_12").add("cable_code", "SWAPVC70/M/Al")
        methods("B2_12").add("1phase_sm", "12")
        methods("B2_12").add("reference", 1)
        methods("B2_12").add("reference17", "C")
        methods("B2_12").add("category", 5)

        ' Every row in this routine has method 2, reference 1, reference17 "C" and category 5.
        ' Only submethod, info_code, phase, cable_code and 1phase_sm tell the rows apart.
        methods("B2_13").add("method", 2)
        methods("B2_13").add("submethod", 13)
        methods("B2_13").add("info_code", "1_6")
        methods("B2_13").add("phase", 3)
        methods("B2_13").add("cable_code", "SWAPVC70/M/Al")
        methods("B2_13").add("1phase_sm", "12")
        methods("B2_13").add("reference", 1)
        methods("B2_13").add("reference17", "C")
        methods("B2_13").add("category", 5)


    End Sub


#End Region



End Module
