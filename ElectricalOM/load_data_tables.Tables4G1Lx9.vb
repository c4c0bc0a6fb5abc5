' Fills a caller-supplied Hashtable with two new sub-tables, keyed by code1 and code2, for
' seventeen keyed categories. Each category follows the same fixed sequence. First it sets the key
' in no and stores an ArrayList of four values under that key in the code1 sub-table. It then
' makes one run of four AddIt calls and one run of four AddVd calls. Each call gets both codes,
' the key, the counter i reset to 0, and a value. Calling the function twice on the same TABLES
' fails, because Hashtable.Add rejects keys that are already present.
Partial Module load_data_tables
    ''' <summary>
    ''' Declared without an As clause, so the return type is Object. TABLES is filled in place, and
    ''' the caller gets back only a boxed Integer 0.
    ''' </summary>
    Friend Function load_tables4G1Lx9(ByVal TABLES As Hashtable)
        ' Counter passed to every AddIt and AddVd call; this method itself only ever sets it to 0.
        Dim i As Integer
        ' Current category key, reassigned at the start of each category block and then used by
        ' every call in that block.
        Dim no As String


        ' Key of the sub-table that receives each category's ArrayList directly; the code2
        ' sub-table is never written here, only passed along to AddIt and AddVd.
        Dim code1 As String = "4G1ALx0.9"
        ' The key ends in a space, so any lookup of this sub-table must use the same string,
        ' trailing space included.
        Dim code2 As String = "4G1BL "


        ' Hashtable.Add throws ArgumentException if TABLES already holds either key, so a second
        ' call on the same TABLES stops here before anything else is written.
        TABLES.Add(code1, New Hashtable)
        TABLES.Add(code2, New Hashtable)

        'L.V.CABLES
        'Cat 1
        i = 0
        ' Category keys must be distinct, because adding the same key twice to the code1 sub-table
        ' throws at the Add that follows.
        no = "1/1/1"
        ' TABLES(code1) is typed Object, so add and item bind late at run time; this only compiles
        ' with Option Strict Off.
        TABLES(code1).add(no, New ArrayList)
        ' The literals box to different types: 1 and 4 are stored as Integer, while 1.5 and 2.5
        ' are stored as Double. Any reader that casts or compares these entries by type sees that
        ' difference.
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)

        ' i is set back to 0 before each run of four calls, so every run starts at 0 whatever the
        ' previous run left in it.
        i = 0
        ' Each AddIt run passes four values, as many as the list for this key holds. In every
        ' category they rise; here they go from 16.650000000000002 to 36.
        AddIt(TABLES, code1, code2, no, i, 16.650000000000002)
        AddIt(TABLES, code1, code2, no, i, 20.7)
        AddIt(TABLES, code1, code2, no, i, 27.900000000000002)
        AddIt(TABLES, code1, code2, no, i, 36)


        i = 0
        ' The last argument is 0 in every AddVd call in this function. The four values always
        ' fall, and which set is used follows the last field of the key. Keys ending in /1 get 42,
        ' 28, 17, 10, and keys ending in /3 get 36, 24, 14, 9.1.
        AddVd(TABLES, code1, code2, no, i, 42, 0)
        AddVd(TABLES, code1, code2, no, i, 28, 0)
        AddVd(TABLES, code1, code2, no, i, 17, 0)
        AddVd(TABLES, code1, code2, no, i, 10, 0)

        'Cat 2
        no = "1/2/3"
        ' Same block shape as the first category; only the key and the AddIt values differ. This
        ' key ends in /3, so AddVd receives the 36, 24, 14, 9.1 set.
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)

        i = 0
        AddIt(TABLES, code1, code2, no, i, 15.3)

        AddIt(TABLES, code1, code2, no, i, 18.900000000000002)
        AddIt(TABLES, code1, code2, no, i, 26.1)

        AddIt(TABLES, code1, code2, no, i, 34.2)


        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)


        'Cat 3
        no = "1/3/3"
        ' Cat 13 further down repeats this category's values under key 1/10/3. The two are
        ' separate entries, so editing one does not change the other.
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)

        i = 0
        AddIt(TABLES, code1, code2, no, i, 13.5)

        AddIt(TABLES, code1, code2, no, i, 17.1)
        AddIt(TABLES, code1, code2, no, i, 23.400000000000002)

        AddIt(TABLES, code1, code2, no, i, 31.5)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)

        'Cat 4
        no = "11/1/1"
        ' Cats 7, 8, 14 and 16 carry the same AddIt values (17.55 to 39.6) and the same /1 AddVd
        ' set as this one, each under its own key and written out separately.
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)
        i = 0
        AddIt(TABLES, code1, code2, no, i, 17.55)

        AddIt(TABLES, code1, code2, no, i, 22.5)
        AddIt(TABLES, code1, code2, no, i, 29.7)

        AddIt(TABLES, code1, code2, no, i, 39.6)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 42, 0)
        AddVd(TABLES, code1, code2, no, i, 28, 0)
        AddVd(TABLES, code1, code2, no, i, 17, 0)
        AddVd(TABLES, code1, code2, no, i, 10, 0)

        'Cat 5
        no = "11/2/3"
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)
        i = 0
        ' Unlike its neighbours, this run shares only its middle two AddIt values with Cat 1,
        ' while its first and last values differ.
        AddIt(TABLES, code1, code2, no, i, 16.2)

        AddIt(TABLES, code1, code2, no, i, 20.7)
        AddIt(TABLES, code1, code2, no, i, 27.900000000000002)

        AddIt(TABLES, code1, code2, no, i, 36.9)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)

        'Cat 6
        no = "11/3/3"

        ' Cats 11, 15 and 17 reuse this category's values: 14.85, 18.900000000000002, 25.2,
        ' 33.300000000000004 for AddIt and the /3 set for AddVd.
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)
        i = 0
        AddIt(TABLES, code1, code2, no, i, 14.85)

        AddIt(TABLES, code1, code2, no, i, 18.900000000000002)
        AddIt(TABLES, code1, code2, no, i, 25.2)

        AddIt(TABLES, code1, code2, no, i, 33.300000000000004)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)

        'Cat 7
        no = "12/1/1"
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)

        i = 0
        AddIt(TABLES, code1, code2, no, i, 17.55)

        AddIt(TABLES, code1, code2, no, i, 22.5)
        AddIt(TABLES, code1, code2, no, i, 29.7)

        AddIt(TABLES, code1, code2, no, i, 39.6)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 42, 0)
        AddVd(TABLES, code1, code2, no, i, 28, 0)
        AddVd(TABLES, code1, code2, no, i, 17, 0)
        AddVd(TABLES, code1, code2, no, i, 10, 0)

        'Cat 8
        no = "12/2/1"
        ' Key 12/2/1 ends in /1 while the following keys 12/3/3 to 12/5/3 end in /3, so only this
        ' one of that group takes the 42, 28, 17, 10 set.
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)

        i = 0
        AddIt(TABLES, code1, code2, no, i, 17.55)

        AddIt(TABLES, code1, code2, no, i, 22.5)
        AddIt(TABLES, code1, code2, no, i, 29.7)
        AddIt(TABLES, code1, code2, no, i, 39.6)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 42, 0)
        AddVd(TABLES, code1, code2, no, i, 28, 0)
        AddVd(TABLES, code1, code2, no, i, 17, 0)
        AddVd(TABLES, code1, code2, no, i, 10, 0)

        'Cat 9

        no = "12/3/3"
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)

        i = 0
        ' These are the highest AddIt values in the function, rising to 45.9, yet AddVd still
        ' receives the ordinary /3 set.
        AddIt(TABLES, code1, code2, no, i, 20.7)

        AddIt(TABLES, code1, code2, no, i, 26.1)
        AddIt(TABLES, code1, code2, no, i, 35.1)

        AddIt(TABLES, code1, code2, no, i, 45.9)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)

        'Cat 10
        no = "12/4/3"
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)

        i = 0
        ' A whole-number literal here, 18, is passed where the other first values are fractional,
        ' so its boxed type may differ from theirs.
        AddIt(TABLES, code1, code2, no, i, 18)

        AddIt(TABLES, code1, code2, no, i, 23.400000000000002)
        AddIt(TABLES, code1, code2, no, i, 30.6)

        AddIt(TABLES, code1, code2, no, i, 40.5)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)

        'Cat 11
        no = "12/5/3"
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)

        i = 0
        AddIt(TABLES, code1, code2, no, i, 14.85)

        AddIt(TABLES, code1, code2, no, i, 18.900000000000002)
        AddIt(TABLES, code1, code2, no, i, 25.2)

        AddIt(TABLES, code1, code2, no, i, 33.300000000000004)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)
        '///////////////////////////////////////////////////////////////////////////////
        '///////////////////////////////////////////////////////////////////////////////
        '///////////////////////////////////////////////////////////////////////////////
        '///////////////////////////////////////////////////////////////////////////////
        '///////////////////////////////////////////////////////////////////////////////
        'Cat 12
        no = "1/9/1"
        ' Repeats Cat 1 value for value under key 1/9/1, with the same list, AddIt run and /1
        ' AddVd set.
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)
        i = 0
        AddIt(TABLES, code1, code2, no, i, 16.650000000000002)

        AddIt(TABLES, code1, code2, no, i, 20.7)
        AddIt(TABLES, code1, code2, no, i, 27.900000000000002)

        AddIt(TABLES, code1, code2, no, i, 36)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 42, 0)
        AddVd(TABLES, code1, code2, no, i, 28, 0)
        AddVd(TABLES, code1, code2, no, i, 17, 0)
        AddVd(TABLES, code1, code2, no, i, 10, 0)

        'Cat 13
        no = "1/10/3"
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)
        i = 0
        AddIt(TABLES, code1, code2, no, i, 13.5)

        AddIt(TABLES, code1, code2, no, i, 17.1)
        AddIt(TABLES, code1, code2, no, i, 23.400000000000002)

        AddIt(TABLES, code1, code2, no, i, 31.5)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)

        'Cat 14
        no = "11/8/1"
        ' Same values as Cat 4 under key 11/8/1.
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)
        i = 0
        AddIt(TABLES, code1, code2, no, i, 17.55)

        AddIt(TABLES, code1, code2, no, i, 22.5)
        AddIt(TABLES, code1, code2, no, i, 29.7)

        AddIt(TABLES, code1, code2, no, i, 39.6)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 42, 0)
        AddVd(TABLES, code1, code2, no, i, 28, 0)
        AddVd(TABLES, code1, code2, no, i, 17, 0)
        AddVd(TABLES, code1, code2, no, i, 10, 0)

        'Cat 15
        no = "11/9/3"
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)
        i = 0
        AddIt(TABLES, code1, code2, no, i, 14.85)

        AddIt(TABLES, code1, code2, no, i, 18.900000000000002)
        AddIt(TABLES, code1, code2, no, i, 25.2)

        AddIt(TABLES, code1, code2, no, i, 33.300000000000004)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)

        'Cat 16
        no = "13/3/1"
        ' Key 13/3/1 ends in /1 and takes the /1 set, following the same rule as every other key
        ' in this function.
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)
        i = 0
        AddIt(TABLES, code1, code2, no, i, 17.55)

        AddIt(TABLES, code1, code2, no, i, 22.5)
        AddIt(TABLES, code1, code2, no, i, 29.7)

        AddIt(TABLES, code1, code2, no, i, 39.6)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 42, 0)
        AddVd(TABLES, code1, code2, no, i, 28, 0)
        AddVd(TABLES, code1, code2, no, i, 17, 0)
        AddVd(TABLES, code1, code2, no, i, 10, 0)

        'Cat 17
        no = "13/4/3"
        ' The last category; its values match Cat 6, and like every block it resets i to 0 before
        ' each run.
        TABLES(code1).add(no, New ArrayList)
        TABLES(code1).item(no).add(1)
        TABLES(code1).item(no).add(1.5)
        TABLES(code1).item(no).add(2.5)
        TABLES(code1).item(no).add(4)
        i = 0
        AddIt(TABLES, code1, code2, no, i, 14.85)

        AddIt(TABLES, code1, code2, no, i, 18.900000000000002)
        AddIt(TABLES, code1, code2, no, i, 25.2)

        AddIt(TABLES, code1, code2, no, i, 33.300000000000004)

        i = 0
        AddVd(TABLES, code1, code2, no, i, 36, 0)
        AddVd(TABLES, code1, code2, no, i, 24, 0)
        AddVd(TABLES, code1, code2, no, i, 14, 0)
        AddVd(TABLES, code1, code2, no, i, 9.1, 0)
        '---------------------------------------------------------------------------------------

        Return 0
    End Function
End Module
