' Fills a caller-supplied Hashtable with cable tables for 22 section keys, each a string of three
' numbers separated by slashes. Each section block runs the same steps in order: add an empty
' ArrayList under the key, append its sizes, reset x, call AddIt once per size with a whole-number
' rating, reset x again, then call AddVd once per size with two decimals. Both helpers receive
' TABLES, both table names, the current section and x, so section and x are the only state carried
' between calls. A size-to-value dictionary comes last. This function only adds entries and
' replaces or removes none.
Partial Module load_data_tables17

    ''' <summary>
    ''' Fills TABLES with three entries. "4K2A" maps each section key to an ArrayList of conductor
    ''' sizes. "4K2B" starts empty and is passed to every AddIt and AddVd call. "4K2B_DC" maps each
    ''' size to one DC resistance value. Callers always get 0 back, so a failure reaches them only
    ''' as an exception.
    ''' </summary>
    Friend Function load_17_tables4K2(ByVal TABLES As Hashtable) As Object
        ' This call comes before any table is touched, and nothing later in the function undoes
        ' it. Whatever it sets therefore stays in place for every AddIt and AddVd call below and
        ' after the function returns.
        Call ElectricalOMCommon.Functions.SetCulture(True)

        'UG Low Voltage 24kV XLPE
        Const TABLE_4K2A As String = "4K2A"
        ' This string keys the companion table and, with "_DC" appended at the end of the
        ' function, the dictionary too. Renaming this constant therefore moves both keys together.
        ' None of the three keys may already exist in TABLES.
        Const TABLE_4K2B As String = "4K2B"


        ' Hashtable.Add throws ArgumentException if the key already exists. Calling this twice on
        ' the same TABLES therefore fails here, and a repeated section key further down fails the
        ' same way.
        TABLES.Add(TABLE_4K2A, New Hashtable)
        ' This function adds nothing to 4K2B itself; whatever it ends up holding comes from AddIt
        ' and AddVd, which both receive it.
        TABLES.Add(TABLE_4K2B, New Hashtable)

        ' x goes to every AddIt and AddVd call and is set back to 0 before each run of calls. Each
        ' run therefore starts from the same value, whatever the previous run left in it.
        Dim x As Integer = 0
        ' The first block uses this initial value and has no section assignment of its own. Every
        ' later block sets section before its first add, and every call in a block reads it. A
        ' block moved above its own assignment would therefore attach its values to the previous
        ' key.
        Dim section As String = "1/9/1"
        ' TABLES(...) returns Object, so .add and .item are resolved at run time by late binding.
        ' A misspelt member name still compiles and fails only when this line runs.
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        ' Sizes are listed smallest first. The calls below never name a size, so values pair with
        ' sizes by position only. Each section's AddIt run and AddVd run must have exactly as many
        ' entries as this list, in the same order: here seven sizes, seven ratings and seven
        ' voltage-drop pairs.
        TABLES(TABLE_4K2A).item(section).add(16)
        ' Index 0 of this ArrayList holds 16, and the seventh add puts 120 at index 6. These
        ' values are boxed Integers, while the dictionary at the end keys the same sizes as
        ' Double, so one size is held under two types.
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        ' 120 closes every seven-size list and is the seventh entry of every twelve-size list. The
        ' first seven entries of both kinds are therefore the same sizes in the same order.
        TABLES(TABLE_4K2A).item(section).add(120)

        ' x is still 0 from its declaration here, so this first reset changes nothing. Each later
        ' reset comes after x has been passed to a whole run of calls.
        x = 0
        ' Worked pairing for 1/9/1: size 16 takes 66 and the seventh size, 120, takes 226.
        ' Inserting or removing one value here, without the same change to the size list, moves
        ' every later value onto the wrong size.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 66)
        ' Each rating in this run is larger than the one before, and every AddIt run in the
        ' function rises the same way. Within one section, a larger size never gets a smaller
        ' rating.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 83)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 103)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 125)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 160)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 195)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 226)

        x = 0
        ' Each AddVd call takes two numbers for the size in the same position. In the seven-size
        ' sections the first number equals the "_DC" entry for that size: 16 gives 4.5 and 120
        ' gives 0.6. The second number is 0.000 for 16 and from 0.150 to 0.175 for the other
        ' sizes.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        ' For 25 the pair is 2.9 and 0.175. The second number is at its highest here and falls to
        ' 0.150 by 120, with 0.170 appearing twice, for 35 and 50.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        ' The pair for 120, 0.6 and 0.150, ends the run at the seventh call, matching the seventh
        ' and last size in the list.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        ' Keys ending in /3 carry twelve sizes, from 16 to 400. Keys ending in /1 carry seven,
        ' from 16 to 120. The two keys starting with 24/ differ, with eight sizes from 50 to 300.
        section = "1/10/3"
        ' A Hashtable keeps no insertion order, so where a block sits in the code has no effect on
        ' how its section is stored or found. Only the key string matters.
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        ' Sizes 150 to 300 appear in the twelve-size lists and the 24/ lists, while 400 appears
        ' only in the twelve-size lists.
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        ' ArrayList indices here run from 0 for 16 to 11 for 400, five more than a seven-size
        ' list.
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        ' The ratings for 1/10/3, from 59 up to 408, appear in no other section.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 59)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 73)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 90)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 110)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 140)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 170)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 197)
        ' 227, the eighth value, pairs with 150, the first size that a seven-size list lacks.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 227)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 259)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 305)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 351)
        ' 408 for size 400 ends the run. Only 11/9/3 and 13/4/3 go higher for that size, at 437.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 408)

        x = 0
        ' From 16 to 120, the first numbers in the twelve-size sections differ from the seven-size
        ' ones, for example 3.9 against 4.5 for size 16. They equal the "_DC" entries only from
        ' 150 upward, where 150 gives 0.42.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        ' The second numbers in this run step from 0.150 down to 0.130 and never rise from one
        ' size to the next. At each shared size from 25 to 120 they are lower than the seven-size
        ' run's, for example 0.150 against 0.175 for 25.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        ' Traced for size 150: it sits at index 7 of the list, takes the eighth AddIt value, 227,
        ' and takes this eighth AddVd pair, 0.42 and 0.135.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        ' The twelfth pair, 0.18 and 0.130, lines up with 400, the twelfth size, so this run and
        ' the size list end together.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)


        ' The ratings of 2/5/1, 54 up to 181, repeat unchanged in 5/1/1, 7/3/1, 8/3/1, 9/3/1 and
        ' 10/3/1. Each block is a separate literal copy, so changing one does not carry over to
        ' the others.
        section = "2/5/1"
        ' An exception from here on leaves every earlier section in 4K2A, because nothing in the
        ' function removes entries when a later step fails.
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        ' Each section gets a new ArrayList of its own, so two sections with the same sizes hold
        ' separate lists. A change made to one after loading leaves the other as it was.
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)

        x = 0
        ' The ratings run from 54 for 16 up to 181 for 120, lower at every size than 1/9/1's 66 up
        ' to 226.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 54)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 71)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 86)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 104)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 131)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 157)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 181)

        x = 0
        ' Every seven-size section uses this same run of AddVd pairs, and every twelve-size
        ' section shares one other run. Each copy is written out separately.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        ' Traced for size 25 in this section: it sits at index 1 of the list, takes the second
        ' AddIt value, 71, and takes this second AddVd pair, 2.9 and 0.175.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        ' The ratings of 2/6/3, 48 up to 304, repeat unchanged in 5/2/3, 7/4/3, 8/4/3, 9/4/3 and
        ' 10/4/3, again as separate literal copies.
        section = "2/6/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        ' Worked pairing: 48 goes with 16, 160 with 120, 176 with 150 and 304 with 400. At the
        ' sizes shared with 2/5/1 the values again come out lower, 48 against 54 for 16.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 48)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 62)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 77)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 92)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 116)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 139)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 160)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 176)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 199)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 232)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 265)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 304)

        x = 0
        ' These are the same twelve pairs as in 1/10/3, so each size gets the same pair in both
        ' sections even though their ratings differ.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)

        ' From here through 10/4/3, each /1 block repeats 2/5/1 and each /3 block repeats 2/6/3,
        ' value for value. Only the key differs.
        section = "5/1/1"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)

        x = 0
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 54)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 71)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 86)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 104)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 131)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 157)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 181)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        ' Like 1/10/3 after 1/9/1 and 2/6/3 after 2/5/1, this /3 key directly follows its /1
        ' partner, with a middle number one higher: 5/1/1 pairs with 5/2/3.
        section = "5/2/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        ' The ratings run from 48 up to 304, the same run as 2/6/3. For 240, the tenth size, the
        ' rating is 232.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 48)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 62)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 77)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 92)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 116)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 139)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 160)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 176)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 199)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 232)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 265)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 304)

        x = 0
        ' The tenth call of this run gives 240 the pair 0.26 and 0.130, the same value as its
        ' dictionary entry at the end.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)

        ' 7/3/1 and 7/4/3 form the next pair of keys. The two keys of every pair in this function
        ' share their first number.
        section = "7/3/1"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)

        x = 0
        ' These are the same ratings as 2/5/1. For 70, the fifth size, the run gives 131.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 54)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 71)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 86)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 104)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 131)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 157)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 181)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        ' This block has twelve adds again. When editing any /3 block, check that the number of
        ' adds matches the twelve AddIt calls and twelve AddVd calls below it.
        section = "7/4/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        ' For 185, the ninth size, the rating is 199, and the ninth AddVd pair below is 0.34 and
        ' 0.135.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 48)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 62)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 77)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 92)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 116)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 139)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 160)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 176)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 199)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 232)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 265)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 304)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)

        ' 8/3/1 and 8/4/3 carry the same numbers as the 7/ pair; only the first number of each key
        ' changes.
        section = "8/3/1"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)

        x = 0
        ' For 95, the sixth size, the rating is 157 here, as in every copy of 2/5/1.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 54)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 71)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 86)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 104)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 131)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 157)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 181)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        section = "8/4/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 48)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 62)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 77)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 92)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 116)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 139)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 160)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 176)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 199)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 232)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 265)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 304)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)

        ' 9/3/1 again repeats 2/5/1. Its AddVd run below is the seven-pair run that every /1 key
        ' uses except 24/27/1.
        section = "9/3/1"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)

        x = 0
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 54)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 71)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 86)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 104)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 131)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 157)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 181)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        section = "9/4/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 48)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 62)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 77)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 92)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 116)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 139)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 160)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 176)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 199)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 232)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 265)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 304)

        x = 0
        ' Every /3 key uses this twelve-pair run except 24/28/3.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)

        ' 10/3/1 is the last key in the code that copies 2/5/1.
        section = "10/3/1"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)

        x = 0
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 54)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 71)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 86)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 104)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 131)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 157)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 181)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        ' 10/4/3 is the last copy of 2/6/3. The blocks after it carry their own ratings again.
        section = "10/4/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 48)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 62)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 77)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 92)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 116)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 139)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 160)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 176)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 199)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 232)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 265)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 304)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)

        ' The 6/ pair sits after the 10/ pair in the code, so a search that follows numeric order
        ' through the keys will not find it where expected.
        section = "6/2/1"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)

        x = 0
        ' 6/2/1 and 6/3/3 carry the lowest ratings in this function: 44 for size 16 here, against
        ' 54 in 2/5/1 and 66 in 1/9/1.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 44)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 58)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 71)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 86)
        ' For 70, the fifth size, this run gives 108, against 131 in 2/5/1 and 160 in 1/9/1.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 108)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 130)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 150)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        section = "6/3/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        ' The ratings run from 41 up to 272. At each size from 16 to 120 they are lower than
        ' 6/2/1's, for example 135 against 150 for 120.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 41)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 53)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 65)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 78)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 98)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 118)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 135)
        ' 155 goes with 150, the eighth size. The run ends with 272 for 400, the lowest rating for
        ' 400 in the function.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 155)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 176)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 207)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 237)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 272)

        x = 0
        ' The twelve-pair run is again unchanged from 1/10/3. The pairs stay the same across all
        ' twelve-size sections while the ratings differ from section to section.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)

        ' 11/8/1 and 13/3/1 carry identical ratings, 73 up to 244. In the same way, 11/9/3 and
        ' 13/4/3 share 61 up to 437.
        section = "11/8/1"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)

        x = 0
        ' At every size this is the highest of the seven-size runs: 73 against 66 in 1/9/1 for 16,
        ' and 244 against 226 for 120.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 73)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 89)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 111)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 135)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 173)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 210)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 244)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        section = "11/9/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        ' The ratings run from 61 up to 437, the highest twelve-size run at every size, above
        ' 1/10/3's 59 up to 408.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 61)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 78)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 96)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 117)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 150)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 183)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 212)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 245)
        ' 280, the ninth value, pairs with 185. After it, 330 goes with 240, 381 with 300 and 437
        ' with 400.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 280)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 330)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 381)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 437)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)

        ' 13/3/1 repeats 11/8/1 exactly, from its seven sizes to its seven pairs.
        section = "13/3/1"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)

        x = 0
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 73)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 89)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 111)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 135)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 173)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 210)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 244)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 4.5, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.9, 0.175)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.1, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.55, 0.170)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.05, 0.165)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.77, 0.160)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.6, 0.150)

        ' 13/4/3 repeats 11/9/3 in the same way: the same twelve sizes, ratings and pairs.
        section = "13/4/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(16)
        TABLES(TABLE_4K2A).item(section).add(25)
        TABLES(TABLE_4K2A).item(section).add(35)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)
        TABLES(TABLE_4K2A).item(section).add(400)

        x = 0
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 61)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 78)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 96)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 117)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 150)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 183)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 212)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 245)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 280)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 330)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 381)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 437)

        x = 0
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 3.9, 0.000)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 2.5, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.8, 0.150)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.18, 0.130)

        ' This section and 24/28/3 start at size 50, so their first rating, 109 here and 91 there,
        ' belongs to 50 rather than 16.
        section = "24/27/1"
        ' This list holds none of 16, 25, 35 or 400. Index 0 is 50 and index 7 is 300, so an index
        ' means a different size here than in the other sections: index 3 is 120 here but 50
        ' elsewhere.
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)

        x = 0
        ' Each rating here is higher than 24/28/3's at the same size, 109 against 91 for 50, and
        ' 296 against 247 for 300.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 109)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 135)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 159)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 180)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 204)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 228)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 262)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 296)

        x = 0
        ' Both 24/ sections begin their AddVd run with the 1.35, 0.145 pair that the twelve-size
        ' sections use for 50. They end at 0.21, 0.130 for 300.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        ' The whole run equals positions 4 to 11 of the twelve-pair run, leaving out its first
        ' three pairs and its last one, so no pair here has a zero second number.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)

        ' 24/28/3 has the same eight sizes as 24/27/1 and keeps the /1 then /3 order of the other
        ' pairs, but lists eight sizes instead of twelve.
        section = "24/28/3"
        TABLES(TABLE_4K2A).add(section, New ArrayList)
        TABLES(TABLE_4K2A).item(section).add(50)
        TABLES(TABLE_4K2A).item(section).add(70)
        TABLES(TABLE_4K2A).item(section).add(95)
        TABLES(TABLE_4K2A).item(section).add(120)
        TABLES(TABLE_4K2A).item(section).add(150)
        TABLES(TABLE_4K2A).item(section).add(185)
        TABLES(TABLE_4K2A).item(section).add(240)
        TABLES(TABLE_4K2A).item(section).add(300)

        x = 0
        ' The ratings run from 91 up to 247, lower at each of the eight sizes than 24/27/1's, as
        ' every /3 run is against its /1 partner.
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 91)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 112)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 132)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 150)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 169)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 190)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 218)
        AddIt(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 247)

        x = 0
        ' These are the same eight pairs as in 24/27/1, again written out as a separate copy.
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 1.35, 0.145)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.9, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.67, 0.140)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.53, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.42, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.34, 0.135)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.26, 0.130)
        AddVd(TABLES, TABLE_4K2A, TABLE_4K2B, section, x, 0.21, 0.130)

        ' Keys are Double, so the Integer literals below are widened when added, and a lookup
        ' needs the size as a Double. Reading a size that is not listed through the indexer throws
        ' KeyNotFoundException.
        Dim section_4K2B_DC As New Dictionary(Of Double, Double)
        ' The dictionary is added to TABLES before it is filled. Dictionary is a reference type,
        ' so the entries added below are visible through TABLES. If this Add throws because the
        ' key exists, 4K2A and 4K2B are already filled and stay in TABLES.
        TABLES.Add(TABLE_4K2B & "_DC", section_4K2B_DC)
        ' The keys cover exactly the sizes used by the sections above, from 16 to 400. This one
        ' table serves every section key, whatever the per-section AddVd values are.
        section_4K2B_DC.Add(16, 4.5)
        ' Each value is smaller than the one before, so a larger size always maps to a smaller
        ' value, from 4.5 for 16 down to 0.18 for 400.
        section_4K2B_DC.Add(25, 2.9)
        section_4K2B_DC.Add(35, 2.1)
        section_4K2B_DC.Add(50, 1.55)
        section_4K2B_DC.Add(70, 1.05)
        section_4K2B_DC.Add(95, 0.77)
        section_4K2B_DC.Add(120, 0.6)
        section_4K2B_DC.Add(150, 0.42)
        section_4K2B_DC.Add(185, 0.34)
        section_4K2B_DC.Add(240, 0.26)
        section_4K2B_DC.Add(300, 0.21)
        ' Dictionary.Add throws ArgumentException on a key already present. A size entered twice
        ' would fail here, after 4K2A and 4K2B are complete and already in TABLES.
        section_4K2B_DC.Add(400, 0.18)


        ' The Integer 0 is boxed to fit the Object return type.
        Return 0
    End Function

End Module
