' Builds cable lookup data inside a caller-supplied Hashtable for four arrangements, keyed
' "1/1/1", "1/2/3", "24/1/1" and "24/2/3". For each key, load_tables3PLUSVFD first stores an
' ArrayList of 16 ascending sizes in the "3PLUSVFD_A" table. It then makes two runs of 16 helper
' calls: AddIt gets a rating, and AddVdOther gets a decreasing value, a 0 and a factor. Both
' helpers receive TABLES, both table keys, the current key and the shared nextIndex, so each run
' must follow the size list for its key and keep size order. The per-size factors for the "/1/1"
' keys are derived from in_cpc and the "/2/3" sizes, which ties all four sections together.
Partial Module load_cables_other


    ''' <summary>
    ''' Fills TABLES in place. The size lists, in_cpc and all four key sections go into
    ''' "3PLUSVFD_A", and "3PLUSVFD_B" is passed to every AddIt and AddVdOther call alongside it.
    ''' </summary>
    Friend Function load_tables3PLUSVFD(ByVal TABLES As Hashtable) As Object

        ' Holds the key of the inner table that receives every size list and in_cpc. It is passed
        ' as the second argument to each AddIt and AddVdOther call.
        Dim three_Plus_VFD_tableA As String
        three_Plus_VFD_tableA = "3PLUSVFD_A"
        ' Passed as the third argument to each helper call. Apart from the TABLES.Add below,
        ' nothing in this function writes directly into the table it names.
        Dim three_plus_VFD_A_table As String
        three_plus_VFD_A_table = "3PLUSVFD_B"
        ' Hashtable.Add throws ArgumentException if the key is already present, so a second call
        ' on the same TABLES throws. three_plus_VFD_A_table holds the "3PLUSVFD_B" key, not an
        ' "_A" one.
        TABLES.Add(three_Plus_VFD_tableA, New Hashtable)
        TABLES.Add(three_plus_VFD_A_table, New Hashtable)


        ' One counter is declared here and shared by all eight helper runs in this function. No
        ' run has its own copy.
        Dim nextIndex As Integer
        nextIndex = 0
        Dim key As String
        ' key names the section being filled and is reassigned to each of the four arrangement
        ' names in turn. Each helper call uses whatever key holds at that moment, so a call moved
        ' into the wrong block would write under the wrong arrangement.
        key = "1/1/1"

        ' The Hashtable indexer returns Object, so .add and .item here are late-bound calls that
        ' compile only with Option Strict Off. A misspelled member name therefore fails only at
        ' run time, not at build time.
        TABLES(three_Plus_VFD_tableA).add(key, New ArrayList)
        TABLES(three_Plus_VFD_tableA).item(key).add(0.75)
        TABLES(three_Plus_VFD_tableA).item(key).add(1.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(2.25)
        ' The literal 3 is an Integer while 0.75 is a Double, so this list holds a mix of boxed
        ' Integer and Double values. Code reading it back has to convert each value, because a
        ' direct cast of a boxed Integer to Double throws.
        TABLES(three_Plus_VFD_tableA).item(key).add(3)
        TABLES(three_Plus_VFD_tableA).item(key).add(4.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(7.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(12)
        TABLES(three_Plus_VFD_tableA).item(key).add(18)
        TABLES(three_Plus_VFD_tableA).item(key).add(30)
        ' 30.003, 48.003 and 149.997 keep this list strictly increasing, while in_cpc repeats 30,
        ' 48 and 150 at the same positions. This list, in_cpc and each AddIt and AddVdOther series
        ' below all have 16 entries in the same order.
        TABLES(three_Plus_VFD_tableA).item(key).add(30.003)
        TABLES(three_Plus_VFD_tableA).item(key).add(48)
        TABLES(three_Plus_VFD_tableA).item(key).add(48.003)
        TABLES(three_Plus_VFD_tableA).item(key).add(75)
        TABLES(three_Plus_VFD_tableA).item(key).add(105)
        TABLES(three_Plus_VFD_tableA).item(key).add(149.997)
        TABLES(three_Plus_VFD_tableA).item(key).add(150)

        ' in_cpc is added only here, and the other three keys add none of their own. Its values
        ' are the "1/1/1" sizes with the offsets dropped, and it is the divisor in the factors for
        ' "1/1/1" and "24/1/1".
        TABLES(three_Plus_VFD_tableA).add("in_cpc", New ArrayList)
        ' This list is aligned by position with the "1/1/1" sizes, so position 9 here is 30 where
        ' that list has 30.003.
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(0.75)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(1.5)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(2.25)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(3)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(4.5)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(7.5)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(12)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(18)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(30)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(30)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(48)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(48)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(75)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(105)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(150)
        TABLES(three_Plus_VFD_tableA).item("in_cpc").add(150)


        ' nextIndex goes back to 0 before each series of 16 calls, so each series starts again at
        ' the first size of the key.
        nextIndex = 0
        ' These ratings are the same as those for "1/2/3"; the "24/..." keys have lower ones from
        ' the third size on.
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 23)
        ' Each rating is larger than the one before it, in step with the ascending sizes. This run
        ' goes from 23 at the first size up to 621 at the sixteenth.
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 32)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 42)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 54)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 75)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 100)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 127)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 158)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 192)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 246)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 298)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 346)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 399)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 456)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 528)
        ' This is the sixteenth call, which pairs the rating 621 with the last "1/1/1" size, 150.
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 621)

        nextIndex = 0
        ' The last argument equals 2 × (size at the same index in "1/2/3") / (in_cpc at that
        ' index). For index 0 that is 2 × 1.5 / 0.75 = 4, and for index 9 it is 2 × 70 / 30 =
        ' 4.666..., using the in_cpc value 30 rather than 30.003. Changing either list means
        ' recomputing these factors.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 17.517, 0, 4)
        ' In Visual Basic the / operator always yields a Double, so 10 / 3 passes 3.333.... That
        ' is the factor for index 1: 2 × 2.5 / 1.5.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 9.666, 0, 10 / 3)
        ' For index 2 the factor is 2 × 4 / 2.25 = 3.5555..., written here as a literal rather
        ' than as a quotient.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 6.009, 0, 3.5555555555555554)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 3.976, 0, 4)
        ' For index 4 the factor is 2 × 10 / 4.5 = 4.444....
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 2.353, 0, 4.444444444444445)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 1.483, 0, 4.266666666666667)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.938, 0, 4.166666666666667)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.676, 0, 3.888888888888889)
        ' Index 8 pairs in_cpc 30 with the "1/2/3" size 50. That gives 2 × 50 / 30 = 10/3, the
        ' same factor as index 1.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.5, 0, 10 / 3)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.345, 0, 4.666666666666667)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.249, 0, 3.9583333333333335)
        ' Index 11 has the largest factor, 2 × 120 / 48 = 5. This happens because in_cpc repeats
        ' 48 while the "1/2/3" numerator rises from 95 to 120.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.197, 0, 5)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.161, 0, 4)
        ' For index 13 the factor is 2 × 185 / 105 = 3.5238....
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.128, 0, 3.5238095238095237)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.097, 0, 3.2)
        ' The last factor is 2 × 300 / 150 = 4, and 0.078 is the smallest first argument of the
        ' sixteen.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.078, 0, 4)


        ' Reassigning key here is the only thing that moves the following list and helper calls
        ' into the "1/2/3" section.
        key = "1/2/3"
        ' The "/2/3" keys list sizes 1.5 to 300 with no offset values, and these are the
        ' numerators of the "/1/1" factors.
        TABLES(three_Plus_VFD_tableA).add(key, New ArrayList)
        ' The list starts at 1.5, twice the first "1/1/1" size of 0.75, but the ratio is not
        ' fixed. It is 2 at the last position (300 against 150) and about 2.33 at index 9 (70
        ' against 30.003).
        TABLES(three_Plus_VFD_tableA).item(key).add(1.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(2.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(4)
        TABLES(three_Plus_VFD_tableA).item(key).add(6)
        TABLES(three_Plus_VFD_tableA).item(key).add(10)
        TABLES(three_Plus_VFD_tableA).item(key).add(16)
        TABLES(three_Plus_VFD_tableA).item(key).add(25)
        TABLES(three_Plus_VFD_tableA).item(key).add(35)
        TABLES(three_Plus_VFD_tableA).item(key).add(50)
        TABLES(three_Plus_VFD_tableA).item(key).add(70)
        TABLES(three_Plus_VFD_tableA).item(key).add(95)
        TABLES(three_Plus_VFD_tableA).item(key).add(120)
        TABLES(three_Plus_VFD_tableA).item(key).add(150)
        TABLES(three_Plus_VFD_tableA).item(key).add(185)
        TABLES(three_Plus_VFD_tableA).item(key).add(240)
        ' These sixteen sizes have no repeated values, so unlike the "/1/1" lists they need no
        ' offset entries to stay strictly increasing.
        TABLES(three_Plus_VFD_tableA).item(key).add(300)

        ' This reset must come after the size list above, so the AddIt run starts at position 0 of
        ' "1/2/3" and not at the position the previous run left behind.
        nextIndex = 0
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 23)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 32)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 42)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 54)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 75)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 100)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 127)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 158)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 192)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 246)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 298)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 346)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 399)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 456)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 528)
        ' This is the sixteenth rating, matched to the last "1/2/3" size, 300.
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 621)

        nextIndex = 0
        ' The "/2/3" arrangements use √3 ≈ 1.732 for every size, where the "/1/1" ones use the
        ' per-size factors above. The first argument runs from 17.517 to 0.078 in the same order
        ' for all four keys.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 17.517, 0, System.Math.Sqrt(3))
        ' Math.Sqrt(3) is evaluated again on each call, and every call in this run receives the
        ' same Double, about 1.7320508.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 9.666, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 6.009, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 3.976, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 2.353, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 1.483, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.938, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.676, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.5, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.345, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.249, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.197, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.161, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.128, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.097, 0, System.Math.Sqrt(3))
        ' This closes the "1/2/3" section. It has the same first arguments as "1/1/1", but √3 in
        ' place of the per-size factors.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.078, 0, System.Math.Sqrt(3))

        ' This starts the second pair of sections. Only the AddIt ratings differ from the "1/..."
        ' pair; the size lists and all AddVdOther arguments repeat.
        key = "24/1/1"
        ' Adding a second list under a key that is already in the inner Hashtable throws
        ' ArgumentException, so all four arrangement keys must stay distinct.
        TABLES(three_Plus_VFD_tableA).add(key, New ArrayList)
        ' These are the same sizes as "1/1/1", including the offset values, so they stay aligned
        ' position by position with in_cpc.
        TABLES(three_Plus_VFD_tableA).item(key).add(0.75)
        TABLES(three_Plus_VFD_tableA).item(key).add(1.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(2.25)
        TABLES(three_Plus_VFD_tableA).item(key).add(3)
        TABLES(three_Plus_VFD_tableA).item(key).add(4.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(7.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(12)
        TABLES(three_Plus_VFD_tableA).item(key).add(18)
        TABLES(three_Plus_VFD_tableA).item(key).add(30)
        TABLES(three_Plus_VFD_tableA).item(key).add(30.003)
        TABLES(three_Plus_VFD_tableA).item(key).add(48)
        TABLES(three_Plus_VFD_tableA).item(key).add(48.003)
        TABLES(three_Plus_VFD_tableA).item(key).add(75)
        TABLES(three_Plus_VFD_tableA).item(key).add(105)
        TABLES(three_Plus_VFD_tableA).item(key).add(149.997)
        TABLES(three_Plus_VFD_tableA).item(key).add(150)

        ' Reset so the "24/1/1" ratings begin at position 0 of this key's sizes.
        nextIndex = 0
        ' Ratings here differ from the "1/..." keys, for example 25 against 23 for the first size.
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 25)
        ' For the first three sizes these ratings are above the "1/1/1" ones (25, 33, 43 against
        ' 23, 32, 42). From the fourth size on they are lower.
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 33)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 43)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 53)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 71)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 91)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 116)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 139)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 164)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 203)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 239)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 271)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 306)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 343)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 395)
        ' The last rating, 446, compares with 621 for "1/1/1" at the same position.
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 446)

        nextIndex = 0
        ' These are the same factors as for "1/1/1", so they must be kept in step with in_cpc and
        ' the "1/2/3" sizes.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 17.517, 0, 4)
        ' The index 1 factor is again 10 / 3, from size 2.5 and in_cpc 1.5. "24/2/3" holds the
        ' same sizes as "1/2/3", so either list supplies the numerator.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 9.666, 0, 10 / 3)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 6.009, 0, 3.5555555555555554)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 3.976, 0, 4)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 2.353, 0, 4.444444444444445)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 1.483, 0, 4.266666666666667)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.938, 0, 4.166666666666667)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.676, 0, 3.888888888888889)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.5, 0, 10 / 3)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.345, 0, 4.666666666666667)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.249, 0, 3.9583333333333335)
        ' The index 11 factor is 5 here as well, from 2 × 120 / 48.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.197, 0, 5)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.161, 0, 4)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.128, 0, 3.5238095238095237)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.097, 0, 3.2)
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.078, 0, 4)

        ' This is the last section. Its sizes match "1/2/3", its AddVdOther factor is √3, and its
        ' ratings are the lowest of the four keys at every position.
        key = "24/2/3"
        TABLES(three_Plus_VFD_tableA).add(key, New ArrayList)
        TABLES(three_Plus_VFD_tableA).item(key).add(1.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(2.5)
        TABLES(three_Plus_VFD_tableA).item(key).add(4)
        TABLES(three_Plus_VFD_tableA).item(key).add(6)
        TABLES(three_Plus_VFD_tableA).item(key).add(10)
        TABLES(three_Plus_VFD_tableA).item(key).add(16)
        TABLES(three_Plus_VFD_tableA).item(key).add(25)
        TABLES(three_Plus_VFD_tableA).item(key).add(35)
        TABLES(three_Plus_VFD_tableA).item(key).add(50)
        TABLES(three_Plus_VFD_tableA).item(key).add(70)
        TABLES(three_Plus_VFD_tableA).item(key).add(95)
        TABLES(three_Plus_VFD_tableA).item(key).add(120)
        TABLES(three_Plus_VFD_tableA).item(key).add(150)
        TABLES(three_Plus_VFD_tableA).item(key).add(185)
        TABLES(three_Plus_VFD_tableA).item(key).add(240)
        TABLES(three_Plus_VFD_tableA).item(key).add(300)

        nextIndex = 0
        ' The first rating is 21 against 23 for "1/2/3", and the gap widens to 365 against 621 at
        ' the last size.
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 21)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 28)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 36)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 44)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 58)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 75)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 96)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 115)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 135)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 167)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 197)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 223)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 251)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 281)
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 324)
        ' This sixteenth rating is paired with the size 300.
        AddIt(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 365)

        ' This is the final reset. The AddVdOther run for "24/2/3" must again start at the first
        ' size.
        nextIndex = 0
        ' The first arguments here are the same as in the other three sections. Changing one value
        ' in only one section makes that section disagree with the other three at that position.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 17.517, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 9.666, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 6.009, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 3.976, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 2.353, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 1.483, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.938, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.676, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.5, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.345, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.249, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.197, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.161, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.128, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.097, 0, System.Math.Sqrt(3))
        ' After this call each of the four sections has had one size list and 32 helper calls, and
        ' nothing later in the function reads key or nextIndex.
        AddVdOther(TABLES, three_Plus_VFD_tableA, three_plus_VFD_A_table, key, nextIndex, 0.078, 0, System.Math.Sqrt(3))

        ' The result is always 0; callers read the filled tables from TABLES.
        Return 0

    End Function


End Module
