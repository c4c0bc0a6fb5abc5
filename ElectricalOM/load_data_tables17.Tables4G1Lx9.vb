Partial Module load_data_tables17


 
    ''' <summary>
    ''' Adds two new tables to TABLES and fills the first with one row per arrangement key.
    ''' Hashtable.Add throws ArgumentException if either table name is already in TABLES, so this
    ''' can run only once against a given TABLES. It always returns 0, so the caller can't tell from
    ''' the result whether anything went wrong; failures show up only as exceptions.
    ''' </summary>
    Friend Function load_17_tables4G1Lx9(ByVal TABLES As System.Collections.Hashtable) As Object

        ' Both names are passed unchanged to every AddIt and AddVd call, so editing either string
        ' here also changes which tables those calls are told to use.
        Dim TABLE_NAME_A As String = "4G1ALx0.9"
        ' The trailing space is part of the key, so lookups must use this exact string with the
        ' space included.
        Dim TABLE_NAME_B As String = "4G1BL "
        ' Table A must be added before any row is written to it, because the Hashtable indexer
        ' returns Nothing for a missing key, and the late-bound .add on Nothing would throw.
        TABLES.Add(TABLE_NAME_A, New System.Collections.Hashtable)
        ' Table B is created empty here and is only handed to AddIt and AddVd.
        TABLES.Add(TABLE_NAME_B, New System.Collections.Hashtable)

        Dim I As Integer = 0
        ' key is reused for every row. Each block reassigns it first, and every call in that
        ' block, including AddIt and AddVd, works on its current value.
        Dim key As String = "1/1/1"
        ' TABLES(...) returns Object, so the .add and .item calls are late bound and need Option
        ' Strict Off. Adding a key already present in table A throws, so every key in this
        ' function must be distinct.
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        ' Sizes in square millimetres. The four ratings and four voltage-drop figures below are
        ' listed in the same order, so changing a size means changing the rating and voltage drop
        ' at the same position.
        TABLES(TABLE_NAME_A).item(key).add(1)
        ' 1 and 4 are Integer literals while 1.5 and 2.5 are Double, so each ArrayList holds boxed
        ' values of two types. Code that reads the sizes back with Equals or a typed cast must
        ' allow for both.
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 16.650000000000002)
        ' 20.7 = 23 × 0.9, 27.900000000000002 = 31 × 0.9 and 36.0 = 40 × 0.9. In every row of this
        ' function the four ratings rise with the size.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 20.7)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 27.900000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36.0)
        ' The second reset makes the voltage-drop group start from 0 even if the AddIt calls
        ' changed I.
        I = 0
        ' Voltage-drop figures fall as the size rises. In this function every key ending in /1
        ' uses 42, 28, 17, 10 and every key ending in /3 uses 36, 24, 14, 9.1. The trailing 0 is
        ' the same on every AddVd call here.
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 42, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 28, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 10, 0)

        ' 1/3/3 and 1/10/3 follow this same pattern and carry identical figures to each other.
        key = "1/2/3"
        ' Only this key has this set of four ratings, although it shares the lower voltage-drop
        ' figures with the other keys ending in /3.
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        ' 15.3 = 17 × 0.9 and 34.2 = 38 × 0.9.
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 15.3)
        ' 18.900000000000002 = 21 × 0.9 and 26.1 = 29 × 0.9.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 18.900000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 26.1)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 34.2)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)

        ' 1/3/3 has the lowest four ratings in this function, starting at 13.5 = 15 × 0.9.
        key = "1/3/3"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 13.5)
        ' 17.1 = 19 × 0.9, 23.400000000000002 = 26 × 0.9 and 31.5 = 35 × 0.9.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17.1)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 23.400000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 31.5)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)


        ' The rows 11/1/1, 12/1/1, 12/2/1, 11/8/1 and 13/3/1 hold identical figures, and 1/9/1
        ' repeats 1/1/1. Each row still has its own ArrayList, so a correction has to be repeated
        ' in every copy.
        key = "11/1/1"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        ' 17.55 = 19.5 × 0.9 and 39.6 = 44 × 0.9.
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17.55)
        ' 22.5 = 25 × 0.9 and 29.7 = 33 × 0.9.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 22.5)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 29.7)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 39.6)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 42, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 28, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 10, 0)

        ' 11/2/3 shares its middle two ratings, 20.7 and 27.900000000000002, with 1/1/1 and 1/9/1,
        ' but it takes the voltage-drop set of the /3 keys instead of theirs.
        key = "11/2/3"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        ' This is the only row with these ratings: 16.2 = 18 × 0.9 and 36.9 = 41 × 0.9.
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 16.2)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 20.7)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 27.900000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36.9)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)

        key = "11/3/3"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        ' 14.85 = 16.5 × 0.9 and 33.300000000000004 = 37 × 0.9. The same four ratings recur under
        ' 12/5/3, 11/9/3 and 13/4/3.
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14.85)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 18.900000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 25.2)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 33.300000000000004)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)

        key = "12/1/1"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17.55)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 22.5)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 29.7)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 39.6)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 42, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 28, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 10, 0)

        ' Keys are not consecutive. Under prefix 12 the middle part runs from 1 to 5, while under
        ' prefix 1 it jumps from 3 to 9, so the key list cannot be produced by a simple loop over
        ' the middle part.
        key = "12/2/1"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17.55)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 22.5)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 29.7)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 39.6)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 42, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 28, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 10, 0)

        key = "12/3/3"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        ' 12/3/3 has the highest ratings in this function: 45.9 = 51 × 0.9.
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 20.7)
        ' 26.1 = 29 × 0.9 and 35.1 = 39 × 0.9. Although these are the highest ratings, the row
        ' keeps the same voltage-drop set as every other /3 key, so the two groups of figures vary
        ' independently of each other.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 26.1)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 35.1)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 45.9)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)

        key = "12/4/3"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        ' 18.0 = 20 × 0.9 and 40.5 = 45 × 0.9.
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 18.0)
        ' 23.400000000000002 = 26 × 0.9 and 30.6 = 34 × 0.9. The same 23.400000000000002 literal
        ' sits at the third size in 1/3/3 and 1/10/3 but at the second size here, so a value alone
        ' does not identify a size.
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 23.400000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 30.6)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 40.5)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)

        ' 12/5/3 carries the figures of 11/3/3, not those of 12/3/3 or 12/4/3, so rows under one
        ' prefix need not share values.
        key = "12/5/3"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14.85)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 18.900000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 25.2)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 33.300000000000004)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)

        ' 1/9/1 comes after the prefix-12 rows. A Hashtable keeps no insertion order and finds
        ' keys by value, so where a row sits in this function has no effect on lookups.
        key = "1/9/1"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 16.650000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 20.7)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 27.900000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36.0)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 42, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 28, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 10, 0)

        key = "1/10/3"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 13.5)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17.1)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 23.400000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 31.5)
        I = 0
        ' 36, 24 and 14 are Integer literals while 9.1 is a Double, so how each figure is stored
        ' depends on the parameter types of AddVd.
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)

        key = "11/8/1"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17.55)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 22.5)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 29.7)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 39.6)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 42, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 28, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 10, 0)


        key = "11/9/3"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14.85)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 18.900000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 25.2)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 33.300000000000004)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)


        ' 13/3/1 and 13/4/3 are the only prefix-13 rows. They pair the most repeated /1 ratings,
        ' the 17.55 set used five times, with the most repeated /3 ratings, the 14.85 set used
        ' four times.
        key = "13/3/1"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17.55)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 22.5)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 29.7)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 39.6)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 42, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 28, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 17, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 10, 0)


        key = "13/4/3"
        TABLES(TABLE_NAME_A).add(key, New ArrayList)
        TABLES(TABLE_NAME_A).item(key).add(1)
        TABLES(TABLE_NAME_A).item(key).add(1.5)
        TABLES(TABLE_NAME_A).item(key).add(2.5)
        TABLES(TABLE_NAME_A).item(key).add(4)
        I = 0 : AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14.85)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 18.900000000000002)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 25.2)
        AddIt(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 33.300000000000004)
        I = 0
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 36, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 24, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 14, 0)
        AddVd(TABLES, TABLE_NAME_A, TABLE_NAME_B, key, I, 9.1, 0)

        ' An exception from any add, AddIt or AddVd call ends the function before this point.
        ' TABLES then keeps both new tables and only the rows built so far, and because both names
        ' are already present, a second run would throw at the first TABLES.Add.
        Return 0

    End Function

End Module
