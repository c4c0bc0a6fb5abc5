' Fills existing entries of a shared Hashtable with installation-method attributes: one entry
' keyed "O15_1" for method 15 and ten entries keyed "U21_1" to "U21_10" for method 21. Each sub
' looks up an entry by key and calls add on it late-bound. So every listed key must already map to
' an object with an add method before these subs run; a missing key returns Nothing and the call
' fails. Every entry receives the same nine attribute keys, so callers can read any entry the same
' way.
Partial Public Module load_data
    ''' <summary>
    ''' Adds the single method-15 entry. Its "reference" is the integer 15, whereas the method-21
    ''' entries store a string there, so code reading "reference" must accept both types.
    ''' </summary>
    Private Sub addMethods15(ByRef methods As Hashtable)
        methods("O15_1").add("method", 15)
        methods("O15_1").add("submethod", 1)
        methods("O15_1").add("info_code", "15_1")
        methods("O15_1").add("phase", 1)
        methods("O15_1").add("cable_code", "TWINPVC70/M/Cu")
        methods("O15_1").add("1phase_sm", "1")
        methods("O15_1").add("reference", 15)
        methods("O15_1").add("reference17", "A")
        methods("O15_1").add("category", 5)

    End Sub

    ''' <summary>
    ''' Adds ten method-21 entries in pairs. Each odd submethod is phase 1, and the even one after
    ''' it is phase 3 with the same cable_code and 1phase_sm. For example, U21_5 and U21_6 both use
    ''' "XLPE90/M/Al" and "5". The 1phase_sm value is the pair's odd submethod number written as a
    ''' string.
    ''' </summary>
    Private Sub addMethods21(ByRef methods As Hashtable)
        methods("U21_1").add("method", 21)
        methods("U21_1").add("submethod", 1)
        methods("U21_1").add("info_code", "21_1")
        methods("U21_1").add("phase", 1)
        methods("U21_1").add("cable_code", "XLPE90/M/Cu")
        ' 1phase_sm is stored as a string while submethod is an integer, so comparing the two
        ' relies on conversion.
        methods("U21_1").add("1phase_sm", "1")
        methods("U21_1").add("reference", "Υπογ")
        methods("U21_1").add("reference17", "ERA")
        methods("U21_1").add("category", 4)

        methods("U21_2").add("method", 21)
        methods("U21_2").add("submethod", 2)
        methods("U21_2").add("info_code", "21_1")
        methods("U21_2").add("phase", 3)
        methods("U21_2").add("cable_code", "XLPE90/M/Cu")
        methods("U21_2").add("1phase_sm", "1")
        methods("U21_2").add("reference", "Υπογ")
        methods("U21_2").add("reference17", "ERA")
        methods("U21_2").add("category", 4)

        methods("U21_3").add("method", 21)
        methods("U21_3").add("submethod", 3)
        ' Only the XLPE90NA pair (submethods 3 and 4) uses info_code "21_2"; all eight other
        ' method-21 entries use "21_1".
        methods("U21_3").add("info_code", "21_2")
        methods("U21_3").add("phase", 1)
        methods("U21_3").add("cable_code", "XLPE90NA/M/Cu")
        methods("U21_3").add("1phase_sm", "3")
        methods("U21_3").add("reference", "Υπογ")
        methods("U21_3").add("reference17", "ERA")
        methods("U21_3").add("category", 4)


        methods("U21_4").add("method", 21)
        methods("U21_4").add("submethod", 4)
        methods("U21_4").add("info_code", "21_2")
        methods("U21_4").add("phase", 3)
        methods("U21_4").add("cable_code", "XLPE90NA/M/Cu")
        methods("U21_4").add("1phase_sm", "3")
        methods("U21_4").add("reference", "Υπογ")
        methods("U21_4").add("reference17", "ERA")
        methods("U21_4").add("category", 4)

        methods("U21_5").add("method", 21)
        methods("U21_5").add("submethod", 5)
        methods("U21_5").add("info_code", "21_1")
        methods("U21_5").add("phase", 1)
        methods("U21_5").add("cable_code", "XLPE90/M/Al")
        methods("U21_5").add("1phase_sm", "5")
        methods("U21_5").add("reference", "Υπογ")
        methods("U21_5").add("reference17", "ERA")
        methods("U21_5").add("category", 4)

        methods("U21_6").add("method", 21)
        methods("U21_6").add("submethod", 6)
        methods("U21_6").add("info_code", "21_1")
        methods("U21_6").add("phase", 3)
        methods("U21_6").add("cable_code", "XLPE90/M/Al")
        methods("U21_6").add("1phase_sm", "5")
        methods("U21_6").add("reference", "Υπογ")
        methods("U21_6").add("reference17", "ERA")
        methods("U21_6").add("category", 4)

        ' The U21_7/U21_8 pair and the U21_9/U21_10 pair differ only in conductor suffix (Al
        ' versus Cu) and in their 1phase_sm values ("7" versus "9").
        methods("U21_7").add("method", 21)
        methods("U21_7").add("submethod", 7)
        methods("U21_7").add("info_code", "21_1")
        methods("U21_7").add("phase", 1)
        methods("U21_7").add("cable_code", "SWAPVC70/M/Al")
        methods("U21_7").add("1phase_sm", "7")
        methods("U21_7").add("reference", "Υπογ")
        methods("U21_7").add("reference17", "ERA")
        methods("U21_7").add("category", 4)

        methods("U21_8").add("method", 21)
        methods("U21_8").add("submethod", 8)
        methods("U21_8").add("info_code", "21_1")
        methods("U21_8").add("phase", 3)
        methods("U21_8").add("cable_code", "SWAPVC70/M/Al")
        methods("U21_8").add("1phase_sm", "7")
        methods("U21_8").add("reference", "Υπογ")
        methods("U21_8").add("reference17", "ERA")
        methods("U21_8").add("category", 4)

        methods("U21_9").add("method", 21)
        methods("U21_9").add("submethod", 9)
        methods("U21_9").add("info_code", "21_1")
        methods("U21_9").add("phase", 1)
        methods("U21_9").add("cable_code", "SWAPVC70/M/Cu")
        methods("U21_9").add("1phase_sm", "9")
        methods("U21_9").add("reference", "Υπογ")
        methods("U21_9").add("reference17", "ERA")
        methods("U21_9").add("category", 4)

        ' This is the last pair. It shares the copper SWAPVC70 cable with U21_9, and its 1phase_sm
        ' "9" points back to that phase-1 submethod.
        methods("U21_10").add("method", 21)
        methods("U21_10").add("submethod", 10)
        methods("U21_10").add("info_code", "21_1")
        methods("U21_10").add("phase", 3)
        methods("U21_10").add("cable_code", "SWAPVC70/M/Cu")
        methods("U21_10").add("1phase_sm", "9")
        methods("U21_10").add("reference", "Υπογ")
        methods("U21_10").add("reference17", "ERA")
        methods("U21_10").add("category", 4)

    End Sub

End Module
