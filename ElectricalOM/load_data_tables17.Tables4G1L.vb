' Builds two paired lookup tables of numeric figures and stores them in a caller-supplied
' Hashtable under the keys "4G1AL" and "4G1BL". For each of seventeen slash-separated string keys,
' it first puts a four-entry ArrayList (1, 1.5, 2.5, 4) into the A table. It then hands that key,
' both table keys and a running subKey to AddIt four times and to AddVd four times. The B table is
' created empty here and is reached only through those two helpers. All access to the nested
' tables is late bound, so the module relies on Option Strict being off.
Partial Module load_data_tables17
    ''' <summary>
    ''' TABLES is passed ByVal, but Hashtable is a reference type, so the entries added here land in
    ''' the caller's object. The function has no As clause, so it returns Object, and its only exit
    ''' returns 0.
    ''' </summary>
    Friend Function load_17_tables4G1L(ByVal TABLES As Hashtable)
        ' Both key names are reused in every call below, so renaming one here changes where the
        ' whole set of entries lands.
        Dim tableCurrentKey4G1A = "4G1AL"
        Dim tableCurrentKey4G1B = "4G1BL"

        ' Hashtable.Add throws ArgumentException when the key already exists, so this function can
        ' run only once per TABLES instance. A second call fails here before any row is written.
        TABLES.Add(tableCurrentKey4G1A, New Hashtable)
        ' The B table starts empty and nothing in this function writes to it directly, so its
        ' contents come only from the AddIt and AddVd calls that receive its key.
        TABLES.Add(tableCurrentKey4G1B, New Hashtable)

        ' subKey is handed to every AddIt and AddVd call and set back to 0 before each group of
        ' four, so each group starts from the same value whatever the helpers do with it in
        ' between.
        Dim subKey As Integer = 0

        'EXTERNAL COND 780L
        Dim Ar = "1/1/1"
        ' Each block keys the A table by the string in Ar, and Hashtable.Add throws on a repeated
        ' key, so every Ar in this function must be distinct, as all seventeen here are. The list
        ' is in place before AddIt and AddVd run, so any lookup they make of Ar under the A key
        ' finds it.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        ' TABLES(key) returns Object, so .add and .item are bound at run time. item(Ar) returns
        ' the ArrayList just stored; if Ar were missing it would yield Nothing and this .add would
        ' throw NullReferenceException.
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        ' The literals 1 and 4 are boxed as Integer while 1.5 and 2.5 are boxed as Double, so code
        ' that reads this list by casting rather than converting must handle both types.
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        ' subKey is already 0 at this point; the reset keeps every block the same shape, so a
        ' block can be copied or moved without carrying a stale subKey from the block before.
        subKey = 0
        ' Four AddIt calls follow, as many as the entries just put in the A list. Within every
        ' block of this file their values rise, here 18.5, 23, 31, 40.
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 18.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 23)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 31)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 40)
        ' Reset again so the AddVd group starts from the same subKey as the AddIt group, whatever
        ' value the four AddIt calls left behind.
        subKey = 0
        ' Four AddVd values follow, falling from 42 to 10. The last argument is 0 in every AddVd
        ' call in this file.
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 42, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 17, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 10, 0)

        'EXTERNAL COND 1220L
        Ar = "1/2/3"
        ' Same layout as the first block; only the key and the AddIt row differ. Across the file,
        ' each key ending in /3 gets the AddVd row 36, 24, 14, 9.1 and each key ending in /1 gets
        ' 42, 28, 17, 10.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        ' This AddIt row (17, 21, 29, 38) appears under no other key in the file.
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 17)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 21)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 29)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 38)
        subKey = 0
        ' 9.1 is the only non-integer AddVd value and always sits last in the /3 row.
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)


        'EXTERNAL COND1520L
        Ar = "1/3/3"
        ' Shares its AddIt row 15, 19, 26, 35 with "1/10/3" further down. Each block passes its
        ' own literals, so a change to one does not carry over to the other.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 15)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 19)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 26)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 35)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)


        'INTERNAL COND 780L
        Ar = "11/1/1"
        ' First key with 11 as its leading segment. Its AddIt row 19.5, 25, 33, 44 is reused
        ' unchanged by "12/1/1", "12/2/1", "11/8/1" and "13/3/1".
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        ' Compared with "1/1/1", each AddIt value here is higher by 1, 2, 2 and 4 in turn, while
        ' the AddVd row is identical.
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 19.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 25)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 33)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 44)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 42, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 17, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 10, 0)

        'INTERNAL COND 1220L
        Ar = "11/2/3"
        ' Its AddIt row 18, 23, 31, 41 is unique in the file, and its AddVd row is the /3 one.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 18)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 23)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 31)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 41)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)

        'INTERNAL COND 1520L
        Ar = "11/3/3"
        ' The AddIt row 16.5, 21, 28, 37 here is repeated for "12/5/3", "11/9/3" and "13/4/3".
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 16.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 21)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 37)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)

        '       CONDUCTOR 480L

        'EXTERNAL COND 780L
        Ar = "12/1/1"
        ' Five keys share the leading segment 12, with middle segments 1 to 5 in order.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 19.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 25)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 33)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 44)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 42, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 17, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 10, 0)

        'EXTERNAL COND 1220L
        Ar = "12/2/1"
        ' Key "12/2/1" carries exactly the same AddIt and AddVd figures as "12/1/1". They are
        ' separate entries, so editing one leaves the other unchanged.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 19.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 25)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 33)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 44)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 42, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 17, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 10, 0)

        'EXTERNAL COND 1520L
        Ar = "12/3/3"
        ' Holds the largest AddIt values in the file, up to 51, paired with the /3 AddVd row.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 23)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 29)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 39)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 51)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)

        'INTERNAL COND 1220L
        Ar = "12/4/3"
        ' The AddIt row 20, 26, 34, 45 is unique to this key.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 20)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 26)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 34)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 45)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)

        'INTERNAL COND 1520L
        Ar = "12/5/3"
        ' Last of the 12-prefixed keys, with the same figures as "11/3/3".
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 16.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 21)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 37)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)

        '       CONDUCTOR 300L

        'EXTERNAL COND 780L
        Ar = "1/9/1"
        ' Leading segment 1 returns here with middle segments 9 and 10, so middle segments do not
        ' form a contiguous run per prefix and lookups must use the exact string. The figures
        ' match "1/1/1".
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 18.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 23)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 31)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 40)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 42, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 17, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 10, 0)

        'EXTERNAL COND 1220L
        Ar = "1/10/3"
        ' Same figures as "1/3/3", under a key that differs in both its middle segment and its
        ' position in the file.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 15)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 19)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 26)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 35)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)

        'INTERNAL COND 780L
        Ar = "11/8/1"
        ' Same figures as "11/1/1"; the key differs only in its middle segment.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 19.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 25)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 33)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 44)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 42, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 17, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 10, 0)

        'INTERNAL COND 1220L
        Ar = "11/9/3"
        ' Same figures as "11/3/3", including the /3 AddVd row.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 16.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 21)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 37)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)

        'EXTERNAL COND 1520L
        Ar = "13/3/1"
        ' Leading segment 13 appears only in this key and the next. The AddIt row is the 19.5 to
        ' 44 one shared with four other keys.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 19.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 25)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 33)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 44)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 42, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 17, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 10, 0)

        'INTERNAL COND 1520L
        Ar = "13/4/3"
        ' Last block; after it the A table holds seventeen entries, each a four-item ArrayList of
        ' 1, 1.5, 2.5 and 4.
        TABLES(tableCurrentKey4G1A).add(Ar, New ArrayList)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1)
        TABLES(tableCurrentKey4G1A).item(Ar).add(1.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(2.5)
        TABLES(tableCurrentKey4G1A).item(Ar).add(4)
        subKey = 0
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 16.5)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 21)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 28)
        AddIt(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 37)
        subKey = 0
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 36, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 24, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 14, 0)
        AddVd(TABLES, tableCurrentKey4G1A, tableCurrentKey4G1B, Ar, subKey, 9.1, 0)

        ' The return value is constant. The real output is the entries left in TABLES, and
        ' failures such as duplicate keys surface as exceptions rather than through this value.
        Return 0
    End Function

End Module
