' Builds the lookup tables for one cable family inside a Hashtable supplied by the caller: two
' nested Hashtables under fixed names, and a Dictionary under a third name. For each of four
' arrangement keys, it first writes an ordered ArrayList of sizes into the first table. It then
' runs AddIt once per size and AddVd or AddVdOther once per size, passing both table names, the
' key and the shared COUNTER to every call. Each run of helper calls restarts COUNTER at zero and
' has exactly as many calls as the key has sizes (16, 16, 15, 15). A DC Dictionary keyed by size
' is filled last, and the function returns 0.
Partial Module load_elandcables
    ''' <summary>
    ''' No return type is declared, so the result is an Object boxing the final 0. The add and item
    ''' calls on TABLES entries are late-bound: they compile only with Option Strict Off and resolve
    ''' against Hashtable and ArrayList at run time.
    ''' </summary>
    Friend Function load_tablesEland_New_H07RNFMulti(ByVal TABLES As Hashtable)
        ' These two names are fixed keys. The DC key further down is a separate literal that
        ' equals the second name plus _DC, so renaming here does not carry over to it.
        Dim _ElandcableTable_M As String = "Eland_New_H07-4F2A-M"
        Dim _ElandcableTable_MU As String = "Eland_New_H07-4F2B-M"
        ' Hashtable.Add throws ArgumentException if the name is already present. Calling this
        ' function a second time on the same TABLES therefore fails here, before any sizes are
        ' written.
        TABLES.Add(_ElandcableTable_M, New Hashtable)
        ' The second table only receives an empty Hashtable here. Nothing in this function writes
        ' into it directly, but it is passed to every helper call below.
        TABLES.Add(_ElandcableTable_MU, New Hashtable)

        ' COUNTER is the same variable handed to every helper call. It is set back to zero before
        ' each run of calls, so every run starts from the same value.
        Dim COUNTER As Integer = 0
        ' CONVNAME is both the key in the first table and an argument to the helpers. It must stay
        ' unchanged from a block's size list through the end of that block's helper calls.
        Dim CONVNAME As String = "1/1/1"

        ' Adding the key creates an empty ArrayList, and the following lines append sizes in
        ' ascending order, so positions run 1 to 16 as the trailing notes count. A literal such as
        ' 1.5 boxes as Double, while 4 or 300 box as Integer, so the list holds mixed numeric
        ' types.
        TABLES(_ElandcableTable_M).add(CONVNAME, New ArrayList)
        TABLES(_ElandcableTable_M).item(CONVNAME).add(1.5) '1
        TABLES(_ElandcableTable_M).item(CONVNAME).add(2.5) '2
        TABLES(_ElandcableTable_M).item(CONVNAME).add(4) '3
        TABLES(_ElandcableTable_M).item(CONVNAME).add(6) '4
        TABLES(_ElandcableTable_M).item(CONVNAME).add(10) '5
        TABLES(_ElandcableTable_M).item(CONVNAME).add(16) '6
        TABLES(_ElandcableTable_M).item(CONVNAME).add(25) '7
        TABLES(_ElandcableTable_M).item(CONVNAME).add(35) '8
        TABLES(_ElandcableTable_M).item(CONVNAME).add(50) '9
        TABLES(_ElandcableTable_M).item(CONVNAME).add(70) '10
        TABLES(_ElandcableTable_M).item(CONVNAME).add(95) '11
        TABLES(_ElandcableTable_M).item(CONVNAME).add(120) '12
        TABLES(_ElandcableTable_M).item(CONVNAME).add(150) '13
        TABLES(_ElandcableTable_M).item(CONVNAME).add(185) '14
        TABLES(_ElandcableTable_M).item(CONVNAME).add(240) '15
        TABLES(_ElandcableTable_M).item(CONVNAME).add(300) '16

        COUNTER = 0
        ' Sixteen AddIt calls, one per size above and in the same order: the first value, 16, sits
        ' beside size 1.5, and the last, 560, beside 300.
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 16)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 25)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 42)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 55)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 76)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 103)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 136)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 146)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 177)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 225)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 273)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 316)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 363)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 414)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 487)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 560)

        ' Reset so the AddVd run starts from the same COUNTER value as the AddIt run did.
        COUNTER = 0
        ' The first two rows go through AddVdOther with an extra 1.09. Note that 32 × 1.09 = 34.88
        ' and 19 × 1.09 = 20.71, which are the DC entries for sizes 1.5 and 2.5 at the end of the
        ' function.
        AddVdOther(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 32, Nothing, 1.09)
        AddVdOther(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 19, Nothing, 1.09)
        ' For sizes 4 to 25, the first value (13.2, 8.5, 5.1, 3.2, 2.03) equals the DC entry for
        ' the same size. The second argument is Nothing up to size 16 and a number from size 25
        ' onward.
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 13.2, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 8.5, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 5.1, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 3.2, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 2.03, 0.175)
        ' Long decimals such as 1.4076921199999999 are kept exactly as written. This one is close
        ' to, but not equal to, the DC entry for the same size, 35, which is 1.42.
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 1.4076921199999999, 0.17307689999999998)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 1.04999986, 0.16730767)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.71538452, 0.16153844)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.54230762, 0.15576921)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.42692302, 0.15576921)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.33461534, 0.14999998)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.27692303999999995, 0.14999998)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.21692304799999998, 0.14999998)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.169615362, 0.14423075)

        ' Second key: the same sixteen sizes are added again under a new key. Reusing an existing
        ' key would make Hashtable.Add throw.
        CONVNAME = "1/2/3"

        TABLES(_ElandcableTable_M).add(CONVNAME, New ArrayList)
        TABLES(_ElandcableTable_M).item(CONVNAME).add(1.5) '1
        TABLES(_ElandcableTable_M).item(CONVNAME).add(2.5) '2
        TABLES(_ElandcableTable_M).item(CONVNAME).add(4) '3
        TABLES(_ElandcableTable_M).item(CONVNAME).add(6) '4
        TABLES(_ElandcableTable_M).item(CONVNAME).add(10) '5
        TABLES(_ElandcableTable_M).item(CONVNAME).add(16) '6
        TABLES(_ElandcableTable_M).item(CONVNAME).add(25) '7
        TABLES(_ElandcableTable_M).item(CONVNAME).add(35) '8
        TABLES(_ElandcableTable_M).item(CONVNAME).add(50) '9
        TABLES(_ElandcableTable_M).item(CONVNAME).add(70) '10
        TABLES(_ElandcableTable_M).item(CONVNAME).add(95) '11
        TABLES(_ElandcableTable_M).item(CONVNAME).add(120) '12
        TABLES(_ElandcableTable_M).item(CONVNAME).add(150) '13
        TABLES(_ElandcableTable_M).item(CONVNAME).add(185) '14
        TABLES(_ElandcableTable_M).item(CONVNAME).add(240) '15
        TABLES(_ElandcableTable_M).item(CONVNAME).add(300) '16


        COUNTER = 0
        ' Sixteen AddIt values, again in size order. They differ from the first key's values at
        ' the start but match them from 146 (size 35) through 560 (size 300).
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 20)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 26)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 37)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 49)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 66)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 89)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 119)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 146)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 177)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 225)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 273)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 316)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 363)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 414)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 487)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 560)

        COUNTER = 0
        ' Only AddVd is used for this key, with no AddVdOther rows. The second argument is Nothing
        ' for sizes 1.5 to 16 and a number from size 25 on.
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 29.430000000000003, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 17.44, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 11.1, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 7.4, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 4.4, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 2.7, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 1.73, 0.15)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 1.22, 0.15)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.91, 0.145)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.62, 0.14)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.47, 0.135)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.37, 0.135)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.29, 0.13)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.24, 0.13)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.188, 0.13)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.147, 0.125)


        ' The third key lists fifteen sizes and stops at 240, so its AddIt and AddVd runs below
        ' are fifteen calls each, keeping the three counts equal.
        CONVNAME = "24/1/1"

        TABLES(_ElandcableTable_M).add(CONVNAME, New ArrayList)
        TABLES(_ElandcableTable_M).item(CONVNAME).add(1.5) '1
        TABLES(_ElandcableTable_M).item(CONVNAME).add(2.5) '2
        TABLES(_ElandcableTable_M).item(CONVNAME).add(4) '3
        TABLES(_ElandcableTable_M).item(CONVNAME).add(6) '4
        TABLES(_ElandcableTable_M).item(CONVNAME).add(10) '5
        TABLES(_ElandcableTable_M).item(CONVNAME).add(16) '6
        TABLES(_ElandcableTable_M).item(CONVNAME).add(25) '7
        TABLES(_ElandcableTable_M).item(CONVNAME).add(35) '8
        TABLES(_ElandcableTable_M).item(CONVNAME).add(50) '9
        TABLES(_ElandcableTable_M).item(CONVNAME).add(70) '10
        TABLES(_ElandcableTable_M).item(CONVNAME).add(95) '11
        TABLES(_ElandcableTable_M).item(CONVNAME).add(120) '12
        TABLES(_ElandcableTable_M).item(CONVNAME).add(150) '13
        TABLES(_ElandcableTable_M).item(CONVNAME).add(185) '14
        TABLES(_ElandcableTable_M).item(CONVNAME).add(240) '15

        COUNTER = 0
        ' Fifteen values, from 22 up to 490, aligned by position with sizes 1.5 up to 240.
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 22)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 30)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 40)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 51)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 66)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 91)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 119)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 144)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 175)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 222)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 269)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 312)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 355)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 417)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 490)

        COUNTER = 0
        ' The first values, 32 and 19, equal the raw figures the first key sent to AddVdOther.
        ' Here they go through plain AddVd with no 1.09 argument.
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 32, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 19, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 12, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 7.7, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 4.6, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 2.9, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 1.85, 0.175)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 1.3, 0.17)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.97, 0.17)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.66, 0.165)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.49, 0.16)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.39, 0.16)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.31, 0.155)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.25, 0.155)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.195, 0.15)

        ' Fourth key: again fifteen sizes ending at 240, with fifteen calls in each helper run.
        CONVNAME = "24/2/3"

        TABLES(_ElandcableTable_M).add(CONVNAME, New ArrayList)
        TABLES(_ElandcableTable_M).item(CONVNAME).add(1.5) '1
        TABLES(_ElandcableTable_M).item(CONVNAME).add(2.5) '2
        TABLES(_ElandcableTable_M).item(CONVNAME).add(4) '3
        TABLES(_ElandcableTable_M).item(CONVNAME).add(6) '4
        TABLES(_ElandcableTable_M).item(CONVNAME).add(10) '5
        TABLES(_ElandcableTable_M).item(CONVNAME).add(16) '6
        TABLES(_ElandcableTable_M).item(CONVNAME).add(25) '7
        TABLES(_ElandcableTable_M).item(CONVNAME).add(35) '8
        TABLES(_ElandcableTable_M).item(CONVNAME).add(50) '9
        TABLES(_ElandcableTable_M).item(CONVNAME).add(70) '10
        TABLES(_ElandcableTable_M).item(CONVNAME).add(95) '11
        TABLES(_ElandcableTable_M).item(CONVNAME).add(120) '12
        TABLES(_ElandcableTable_M).item(CONVNAME).add(150) '13
        TABLES(_ElandcableTable_M).item(CONVNAME).add(185) '14
        TABLES(_ElandcableTable_M).item(CONVNAME).add(240) '15


        COUNTER = 0
        ' Fifteen values from 19.5 to 500 in size order; 19.5 is the only fractional value passed
        ' to AddIt in this function.
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 19.5)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 26)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 35)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 44)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 60)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 80)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 105)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 128)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 154)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 194)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 233)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 325)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 373)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 425)
        AddIt(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 500)

        COUNTER = 0
        ' Fifteen AddVd rows. The second argument is Nothing through size 16, then runs from 0.15
        ' down to 0.13 from size 25 on.
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 26, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 16, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 10, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 6.7, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 4, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 2.5, Nothing)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 1.6, 0.15)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 1.15, 0.15)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.84, 0.145)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.58, 0.14)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.43, 0.14)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.34, 0.135)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.27, 0.135)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.22, 0.13)
        AddVd(TABLES, _ElandcableTable_M, _ElandcableTable_MU, CONVNAME, COUNTER, 0.17, 0.13)

        '---  DC Current TABLES
        Dim Rdc As New Dictionary(Of Double, Double)
        ' The Dictionary is stored in TABLES before it is filled. Because TABLES holds a reference
        ' to the same object, the Add calls below are visible through TABLES. Unlike the two
        ' nested Hashtables, this entry is a Dictionary(Of Double, Double), so a reader must cast
        ' to that type.
        TABLES.Add("Eland_New_H07-4F2B-M_DC", Rdc)
        ' Keys are Double sizes, so a lookup hits only on an exact match such as 1.5 or 4.0; the
        ' integer literal 4 converts to 4.0. The sixteen entries run from 1.5 to 300.
        ' Dictionary.Add throws if a size is repeated.
        Rdc.Add(1.5, 34.88)
        Rdc.Add(2.5, 20.71)
        Rdc.Add(4, 13.2)
        Rdc.Add(6, 8.5)
        Rdc.Add(10, 5.1)
        Rdc.Add(16, 3.2)
        Rdc.Add(25, 2.03)
        Rdc.Add(35, 1.42)
        ' Size 50 maps to exactly 1. Compare size 25 above, whose value 2.03 equals the first
        ' key's AddVd value at that size.
        Rdc.Add(50, 1)
        Rdc.Add(70, 0.71)
        Rdc.Add(95, 0.54)
        Rdc.Add(120, 0.42)
        Rdc.Add(150, 0.34)
        Rdc.Add(185, 0.27)
        Rdc.Add(240, 0.21)
        ' Size 300 appears here although the third and fourth keys stop at 240.
        Rdc.Add(300, 0.167)

        ' The 0 is the only direct result; callers read the built tables through the TABLES
        ' argument they passed in.
        Return 0
    End Function
End Module
