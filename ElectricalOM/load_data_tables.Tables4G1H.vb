' Loads a fixed set of numeric reference data into a caller-supplied Hashtable of tables, as one
' part of the load_data_tables module. Under the name 4G1AH it stores seventeen keys, each mapped
' to an ArrayList of sizes in rising order; eleven of these lists run from 1 to 240 and six stop
' at 25. For every key, two runs follow the list: one AddIt call per size and then one AddVd call
' per size, in list order. Each call is passed TABLES, both table names, the key and the shared
' sectionIndex variable, which is set back to 0 before every run. All values are literals written
' into the calls, so changing the data means editing the calls themselves.
Partial Module load_data_tables
    ''' <summary>
    ''' Creates the tables 4G1AH and 4G1BH inside TABLES and fills them one key at a time. TABLES
    ''' must not be Nothing. Hashtable.Add throws ArgumentException if either name is already
    ''' present, so this can run only once per TABLES instance. No return type is declared, so the
    ''' function returns Object, and the value is always 0.
    ''' </summary>
    Friend Function load_tables4G1H(ByVal TABLES As Hashtable) 'page 102

        ' The inner table for every key below is stored in TABLES under this exact string, so any
        ' reader of TABLES has to use the same text, capital letters included, to reach it.
        Dim TableName1 As String = "4G1AH"
        ' Kept in a local so that the same string reaches TABLES.Add and each of the 448 AddIt and
        ' AddVd calls; changing the text here renames the second inner table for all of them at
        ' once.
        Dim TableName2 As String = "4G1BH"
        ' As an Integer local it starts at 0 on each call of this function. It is handed to every
        ' AddIt and AddVd call and set back to 0 in front of each run, so no run starts from
        ' whatever value the run before it left.
        Dim sectionIndex As Integer
        ' Holds the key of the block being loaded. Each block assigns it before its first add, and
        ' every add, item, AddIt and AddVd call that follows reads the string it holds at that
        ' moment, so a block's calls cannot be moved above its Key assignment.
        Dim Key As String


        ' Both inner tables exist before the first AddIt or AddVd call, and every call is passed
        ' both names. TableName2 gets no entries directly in this function.
        TABLES.Add(TableName1, New Hashtable)
        ' If this Add throws because 4G1BH is already in TABLES, the 4G1AH entry added just before
        ' stays behind with an empty inner table, since nothing undoes the first Add.
        TABLES.Add(TableName2, New Hashtable)

        sectionIndex = 0
        ' Keys are three numbers joined by "/" with no spaces. Hashtable matches keys by exact
        ' string equality, so a lookup must build the same string.
        Key = "1/1/1"
        ' Each key can be added only once per table; a repeated Key would make Hashtable.Add throw
        ' ArgumentException. TABLES(TableName1) returns Object, so add and item are late-bound and
        ' resolved at run time. A misspelt member only fails when this line runs.
        TABLES(TableName1).add(Key, New ArrayList)
        ' The sizes go in rising order: 16 of them, from 1 to 240. Whole-number literals box as
        ' Integer and 1.5 boxes as Double, so the list holds mixed numeric types. Code that reads
        ' it has to convert before comparing.
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        ' The adds run left to right, so each size's position in the list is fixed by its place
        ' across these two lines: 1 sits at index 0, 25 at index 7 and 240 at index 15. Every add
        ' repeats the lookup of TABLES(TableName1) and then item(Key), two Hashtable lookups per
        ' size, because no local holds the list.
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        ' Each run below has exactly one call per size listed above, in the same order, and starts
        ' with sectionIndex at 0. For example, 2.5 is third in the size list and 34 is the third AddIt
        ' value.
        sectionIndex = 0
        ' The values rise with size, from 19.5 for size 1 to 514 for size 240.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 19.5) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 25) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 34) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 45) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 57) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 77) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 102) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 133) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 163) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 202) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 247) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 296) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 340) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 388) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 440) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 514)
        ' Putting sectionIndex back to 0 gives the AddVd run the same start as the AddIt run,
        ' whatever the sixteen AddIt calls did to the variable. The first AddVd call, 42 and 0,
        ' and the first AddIt call, 19.5, both come at this starting value.
        sectionIndex = 0
        ' The first argument falls as size grows, from 42 for 1 down to 0.19 for 240. The second
        ' argument is 0 for the seven sizes from 1 to 16 and non-zero from 25 upward. So the
        ' seventh call, 2.6 and 0, pairs with 16, and the eighth, 1.65 and 0.2, pairs with 25.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 42, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 28, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 17, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 10, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 7, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 4.2, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.65, 0.2) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.2, 0.195) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.89, 0.185) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.62, 0.18) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.46, 0.175) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.37, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.3, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.25, 0.165) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.19, 0.16)


        ' 11/2/3 repeats this AddVd run value for value, but its AddIt run starts at 20 rather
        ' than 18. A correction to one block is not carried over to the other.
        Key = "1/2/3"
        ' The lower-case add and item still reach the Hashtable and ArrayList members, because the
        ' late binder matches member names without regard to case. This form of call compiles only
        ' with Option Strict Off, which late binding requires.
        TABLES(TableName1).add(Key, New ArrayList)
        ' Same sixteen sizes as 1/1/1, in the same order. The calls for this key follow that
        ' order, so the third call of each run, 31 for AddIt and then 14 with 0 for AddVd, belongs
        ' to size 2.5.
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        ' Reset before the AddIt run of 1/2/3, whatever sectionIndex held after the sixteen AddVd
        ' calls for 1/1/1.
        sectionIndex = 0
        ' The values run from 18 for size 1 to 457 for size 240.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 18) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 23) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 31) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 41) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 52) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 70) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 92) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 120) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 147) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 181) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 221) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 264) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 303) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 346) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 392) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 457)
        ' With this reset the AddVd run starts at 0 as the AddIt run did. The eleventh call of
        ' each run, 221 for AddIt and 0.55 with 0.23 for AddVd, is the one paired by position with
        ' size 70, the eleventh entry.
        sectionIndex = 0
        ' The second argument is again 0 up to size 16; from 25 upward it runs from 0.25 down to
        ' 0.2.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.25) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.05, 0.24) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.79, 0.24) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.55, 0.23) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.41, 0.22) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.33, 0.22) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.29, 0.21) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.25, 0.21) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.21, 0.2)


        ' 11/3/3 and 12/5/3 repeat this AddVd run, though their AddIt runs are higher. 1/10/3
        ' reuses the first eight values of both runs here, except for the second argument of the
        ' eighth AddVd call.
        Key = "1/3/3"
        ' Each key gets a New ArrayList of its own, so lists with equal content, such as the
        ' sixteen-size lists of 1/2/3 and 1/3/3, are still separate objects; adding to one leaves
        ' the other unchanged.
        TABLES(TableName1).add(Key, New ArrayList)
        ' A size inserted here would need an extra AddIt call and an extra AddVd call at the
        ' matching position in both runs below, or each run would be one call short of the list.
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        ' Each of the thirty-four runs in this function, two for each of the seventeen keys, is
        ' preceded by a reset like this one.
        sectionIndex = 0
        ' The values run from 16 for size 1 to 434 for size 240.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 16) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 21) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 28) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 37) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 48) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 65) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 86) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 112) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 137) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 169) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 207) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 249) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 286) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 327) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 371) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 434)
        ' The first seven AddVd calls here, 36 down to 2.3 with second argument 0, are the same in
        ' every key whose last number is 3. Keys ending in 1 use 42 down to 2.6 for those seven
        ' calls instead.
        sectionIndex = 0
        ' From size 25 upward the second argument runs from 0.17 down to 0.14, lower than for
        ' 1/2/3.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.05, 0.165) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.78, 0.16) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.54, 0.155) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.4, 0.15) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.32, 0.15) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.26, 0.145) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.21, 0.14) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.165, 0.14)

        ' 12/1/1 and 12/2/1 repeat this whole block value for value, so each copy has to be edited
        ' on its own. The AddVd run is the same as for 1/1/1. The AddIt run is higher, for example
        ' 21 against 19.5 for size 1 and 552 against 514 for size 240. 11/8/1 and 13/3/1 reuse the
        ' first eight AddIt values.
        Key = "11/1/1"
        ' 11/1/1 and 1/1/1 are different strings, so both entries sit side by side in 4G1AH.
        ' Nothing in this function splits a key at its slashes; each key is matched only as a
        ' whole string.
        TABLES(TableName1).add(Key, New ArrayList)
        ' Same size list as the keys before it. With eleven long keys built this way, 4G1AH ends
        ' up holding eleven separate sixteen-entry lists with equal content.
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        sectionIndex = 0
        ' Each value is above the 1/1/1 value at the same position. At size 25, the eighth call,
        ' it is 142 against 133, a gap of 9.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 21) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 26) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 36) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 47) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 60) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 82) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 109) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 142) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 174) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 215) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 264) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 317) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 364) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 416) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 472) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 552)
        sectionIndex = 0
        ' Same sixteen pairs as 1/1/1. Once it is non-zero, the second argument never rises, but
        ' it repeats 0.17 for sizes 120 and 150, so a reader must not assume that it strictly
        ' falls.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 42, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 28, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 17, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 10, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 7, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 4.2, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.65, 0.2) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.2, 0.195) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.89, 0.185) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.62, 0.18) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.46, 0.175) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.37, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.3, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.25, 0.165) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.19, 0.16)

        ' The AddVd run is copied from 1/2/3; only the AddIt run belongs to this key.
        Key = "11/2/3"
        ' As in every block, this Add throws ArgumentException if 11/2/3 is already in 4G1AH, and
        ' then none of the AddIt or AddVd calls for this key run.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        ' These entries pair by position with the AddIt run below, so 132 belongs to size 25 and
        ' 496 to size 240.
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        sectionIndex = 0
        ' Set against 1/1/1, this run is higher at the first two sizes, 20 against 19.5 and 26
        ' against 25. It is equal from 2.5 through 16, where the five values run 34 to 102, and
        ' lower from 25 upward, for example 132 against 133 at 25.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 20) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 26) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 34) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 45) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 57) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 77) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 102) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 132) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 161) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 198) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 241) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 289) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 331) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 377) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 426) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 496)
        sectionIndex = 0
        ' Several neighbouring sizes share a second argument: 35 and 50 both have 0.24, 95 and 120
        ' both have 0.22, and 150 and 185 both have 0.21.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.25) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.05, 0.24) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.79, 0.24) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.55, 0.23) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.41, 0.22) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.33, 0.22) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.29, 0.21) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.25, 0.21) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.21, 0.2)

        ' 12/5/3 repeats this whole block value for value. Its first eight entries reappear in
        ' 11/9/3 and 13/4/3, except for the second argument of the eighth AddVd call.
        Key = "11/3/3"
        ' Hashtable.Add never replaces an existing entry, so a Key string repeated from an earlier
        ' block stops the function here instead of overwriting that block's list.
        TABLES(TableName1).add(Key, New ArrayList)
        ' For 11/3/3 the sixteenth size, 240, pairs with the sixteenth AddIt value, 466, and with
        ' the sixteenth AddVd pair, 0.165 and 0.14.
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        sectionIndex = 0
        ' At sizes 16, 25 and 35 the values 92, 120 and 147 equal those of 1/2/3. Below 16 each
        ' value here is lower than the 1/2/3 value, and above 35 each is higher, for example 466
        ' against 457 at 240. Only the first value, 17.5, has a fraction, so it boxes as Double
        ' while the other fifteen box as Integer.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 17.5) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 22) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 30) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 40) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 51) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 69) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 92) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 120) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 147) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 182) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 223) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 267) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 308) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 352) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 399) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 466)
        sectionIndex = 0
        ' From size 25 the second argument falls by 0.005 per size up to 70, through 0.17, 0.165,
        ' 0.16 and 0.155. It then holds at 0.15 for 95 and 120, drops to 0.145 at 150, and holds
        ' at 0.14 for 185 and 240.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.05, 0.165) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.78, 0.16) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.54, 0.155) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.4, 0.15) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.32, 0.15) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.26, 0.145) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.21, 0.14) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.165, 0.14)

        ' Identical to 11/1/1 in every value.
        Key = "12/1/1"
        ' A lookup of 11/1/1, 12/1/1 or 12/2/1 gets equal numbers back from 4G1AH, but three
        ' distinct list objects, one per key.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        sectionIndex = 0
        ' Each value is larger than the one before, so the run rises with the size list. The
        ' largest step, 80, is the last one, from 472 at size 185 to 552 at size 240.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 21) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 26) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 36) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 47) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 60) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 82) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 109) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 142) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 174) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 215) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 264) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 317) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 364) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 416) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 472) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 552)
        sectionIndex = 0
        ' The first argument of the last call, 0.19 for size 240, is less than a two-hundredth of
        ' the first, 42 for size 1. The second argument stays between 0.16 and 0.2 once it is
        ' non-zero.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 42, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 28, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 17, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 10, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 7, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 4.2, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.65, 0.2) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.2, 0.195) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.89, 0.185) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.62, 0.18) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.46, 0.175) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.37, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.3, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.25, 0.165) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.19, 0.16)

        ' Identical to 11/1/1 and 12/1/1 in every value.
        Key = "12/2/1"
        ' The middle number is the only difference from 12/1/1. As string keys the two are
        ' unrelated, even though their data is the same.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        sectionIndex = 0
        ' The thirteenth call, 364, pairs with size 120, the thirteenth entry of the size list.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 21) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 26) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 36) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 47) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 60) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 82) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 109) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 142) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 174) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 215) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 264) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 317) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 364) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 416) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 472) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 552)
        sectionIndex = 0
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 42, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 28, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 17, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 10, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 7, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 4.2, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.65, 0.2) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.2, 0.195) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.89, 0.185) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.62, 0.18) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.46, 0.175) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.37, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.3, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.25, 0.165) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.19, 0.16)

        ' 12/4/3 shares this AddVd run. From size 25 upward its second arguments, 0.32 down to
        ' 0.25, are the largest of any key in this function. This AddIt run is also the highest of
        ' all keys, from 25 for size 1 up to 565 for size 240.
        Key = "12/3/3"
        ' No other key in this function has any of this key's sixteen AddIt values at the same
        ' position.
        TABLES(TableName1).add(Key, New ArrayList)
        ' The sizes from 1 to 6 on this first line pair with the first five calls of each run,
        ' which for this key's AddIt run are 25, 32, 43, 56 and 71.
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        sectionIndex = 0
        ' The values run from 25 for size 1 to 565 for size 240.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 25) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 32) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 43) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 56) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 71) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 95) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 125) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 162) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 197) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 242) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 294) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 351) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 402) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 454) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 507) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 565)
        sectionIndex = 0
        ' From size 50 upward, each first argument here (0.82, 0.58, 0.44, 0.36, 0.32, 0.28, 0.26)
        ' is the largest at its size among the keys ending in 3. At 25 and 35, every such key that
        ' reaches those sizes has 1.45 and 1.05.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.32) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.05, 0.31) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.82, 0.31) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.58, 0.3) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.44, 0.29) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.36, 0.28) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.32, 0.27) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.28, 0.26) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.26, 0.25)

        ' The AddVd run is the same as for 12/3/3. The AddIt run is lower, from 22 for size 1 to
        ' 497 for size 240.
        Key = "12/4/3"
        ' 12/4/3 shares only its AddVd run with 12/3/3. Its size list is a separate New ArrayList
        ' with the same sixteen entries.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        sectionIndex = 0
        ' At size 25 this run gives 142, the same value as 11/1/1. Below 25 each value is slightly
        ' above the 11/1/1 value at the same position, and above 25 each is below it, down to 497
        ' against 552 at size 240.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 22) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 28) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 37) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 49) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 62) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 84) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 110) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 142) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 173) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 213) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 259) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 309) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 353) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 400) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 446) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 497)
        sectionIndex = 0
        ' In this run the first argument stays above the second at every size, down to 0.26
        ' against 0.25 at size 240.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.32) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.05, 0.31) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.82, 0.31) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.58, 0.3) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.44, 0.29) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.36, 0.28) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.32, 0.27) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.28, 0.26) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.26, 0.25)

        ' Identical to 11/3/3 in every value.
        Key = "12/5/3"
        ' A lookup of 12/5/3 returns the same sixteen sizes as 11/3/3, held in a separate list
        ' object.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25) : TABLES(TableName1).item(Key).add(35) : TABLES(TableName1).item(Key).add(50) : TABLES(TableName1).item(Key).add(70) : TABLES(TableName1).item(Key).add(95) : TABLES(TableName1).item(Key).add(120) : TABLES(TableName1).item(Key).add(150) : TABLES(TableName1).item(Key).add(185) : TABLES(TableName1).item(Key).add(240)
        sectionIndex = 0
        ' CInt(17.5) gives 18, not 17, because it rounds halves to the even number. A reader that
        ' converts these boxed values with CInt would therefore see 18 for size 1.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 17.5) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 22) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 30) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 40) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 51) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 69) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 92) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 120) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 147) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 182) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 223) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 267) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 308) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 352) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 399) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 466)
        sectionIndex = 0
        ' Sixteen pairs identical to those of 1/3/3 and 11/3/3, which makes this the third key to
        ' carry this exact AddVd run.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.17) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.05, 0.165) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.78, 0.16) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.54, 0.155) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.4, 0.15) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.32, 0.15) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.26, 0.145) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.21, 0.14) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 0.165, 0.14)

        ' This key lists only the eight sizes from 1 to 25, so it offers no entry above 25. AddIt
        ' matches the first eight values of 1/1/1. AddVd also matches, except that size 25 gets
        ' 0.145 as its second argument in place of 0.2.
        Key = "1/9/1"
        ' This key's list ends up with Count 8. Reading index 8 or above from it throws
        ' ArgumentOutOfRangeException, whereas in the long keys index 15 holds 240.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        ' The list stops at 25, so each run below has eight calls rather than sixteen.
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25)
        sectionIndex = 0
        ' Eight AddIt calls to match the eight sizes; the last, 133, goes with size 25 at index 7
        ' of this key's list.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 19.5) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 25) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 34) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 45) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 57) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 77) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 102) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 133)
        sectionIndex = 0
        ' The eighth call belongs to size 25 and is the only one here with a non-zero second
        ' argument.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 42, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 28, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 17, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 10, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 7, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 4.2, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.65, 0.145)


        ' This key also stops at size 25. AddIt matches the first eight values of 1/3/3. AddVd
        ' matches too, except that size 25 gets 0.125 as its second argument in place of 0.17.
        Key = "1/10/3"
        ' The short keys here are 1/9/1, 1/10/3, 11/8/1, 11/9/3, 13/3/1 and 13/4/3; this is the
        ' second of the six to be added.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25)
        sectionIndex = 0
        ' No key in this function has a lower AddIt value at any of these eight sizes; 1/3/3 has
        ' the same eight.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 16) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 21) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 28) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 37) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 48) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 65) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 86) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 112)
        sectionIndex = 0
        ' As in every short table, only the last call, for size 25, has a non-zero second
        ' argument.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.125)

        ' This key stops at size 25, and 13/3/1 repeats it value for value. AddIt matches the
        ' first eight values of 11/1/1, and AddVd matches 1/9/1, including 0.145 for size 25.
        Key = "11/8/1"
        ' All short keys ending in 1 share one AddVd run, and all short keys ending in 3 share
        ' another.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25)
        sectionIndex = 0
        ' The last value, 142 for size 25, is the largest AddIt value in any short key; only
        ' 13/3/1 matches it.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 21) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 26) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 36) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 47) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 60) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 82) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 109) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 142)
        sectionIndex = 0
        ' Among the keys ending in 1, size 25 gets 0.2 as its second argument where the list goes
        ' on to 240, and 0.145 where the list stops at 25, as it does here.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 42, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 28, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 17, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 10, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 7, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 4.2, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.65, 0.145)

        ' This key stops at size 25, and 13/4/3 repeats it value for value. AddIt matches the
        ' first eight values of 11/3/3, and AddVd matches 1/10/3, including 0.125 for size 25.
        Key = "11/9/3"
        ' Hashtable enumeration does not follow insertion order. The order of these blocks
        ' therefore matters only for which Add throws first when a key is repeated.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25)
        sectionIndex = 0
        ' The values 92 and 120 at sizes 16 and 25 equal the 1/2/3 values there, while the first
        ' six values sit 0.5 or 1 below those of 1/2/3.
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 17.5) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 22) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 30) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 40) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 51) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 69) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 92) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 120)
        sectionIndex = 0
        ' Among the keys ending in 3, size 25 gets 0.125 in the short keys and 0.17, 0.25 or 0.32
        ' in the long ones. The second argument at 25 thus depends on whether the list stops
        ' there.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.125)


        ' Identical to 11/8/1 in every value.
        Key = "13/3/1"
        ' Fifth of the six short keys. A lookup of 13/3/1 finds a list separate from the 11/8/1
        ' list, even though both hold the sizes 1 through 25.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25)
        sectionIndex = 0
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 21) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 26) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 36) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 47) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 60) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 82) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 109) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 142)
        sectionIndex = 0
        ' With this run, all three short keys ending in 1 carry 1.65 and 0.145 at size 25.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 42, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 28, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 17, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 10, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 7, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 4.2, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.65, 0.145)

        ' Identical to 11/9/3 in every value.
        Key = "13/4/3"
        ' Seventeenth and last key added to 4G1AH; ten of the seventeen keys end in 3 and seven
        ' end in 1.
        TABLES(TableName1).add(Key, New ArrayList)
        TABLES(TableName1).item(Key).add(1) : TABLES(TableName1).item(Key).add(1.5) : TABLES(TableName1).item(Key).add(2.5) : TABLES(TableName1).item(Key).add(4) : TABLES(TableName1).item(Key).add(6)
        TABLES(TableName1).item(Key).add(10) : TABLES(TableName1).item(Key).add(16) : TABLES(TableName1).item(Key).add(25)
        sectionIndex = 0
        AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 17.5) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 22) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 30) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 40) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 51) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 69) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 92) : AddIt(TABLES, TableName1, TableName2, Key, sectionIndex, 120)
        sectionIndex = 0
        ' By the end of this run, 224 sizes have been added across the seventeen lists, and AddIt
        ' and AddVd have each been called 224 times: sixteen times for each of the eleven long
        ' keys and eight times for each of the six short ones.
        AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 36, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 24, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 14, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 9.1, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 3.6, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 2.3, 0) : AddVd(TABLES, TableName1, TableName2, Key, sectionIndex, 1.45, 0.125)

        ' The result carries no status: it is 0 on every path that reaches this line. A duplicate
        ' table name or key ends the function earlier with an exception from Hashtable.Add.
        Return 0
    End Function
End Module
