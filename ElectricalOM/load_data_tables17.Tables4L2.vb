' Loads fixed lookup data for twenty-two cable keys into the caller's Hashtable, all from literals
' written into one function with no loops, no branches and no input other than TABLES. Control
' runs key by key: each key first gets its own ArrayList of sizes under "4L2A", then one AddIt
' call per rating and one AddVd call per value pair, each call given both table names, the key and
' the shared counter i. After the last key, a Dictionary(Of Double, Double) with one value per
' size is stored as "4L2B_DC" and filled. TABLES is the only state shared with other code, and the
' function's own reads of it are lookups of lists it has just added. The Imports line lets members
' of ElectricalOMCommon.Functions be called without qualification.
Imports ElectricalOMCommon.Functions

Partial Module load_data_tables17

    ''' <summary>
    ''' Adds the 4L2 lookup data to TABLES under three new keys: "4L2A" holds one size list per
    ''' cable key, "4L2B" is filled only through AddIt and AddVd, and "4L2B_DC" holds one value per
    ''' size. Hashtable.Add throws ArgumentException on an existing key. So a second call on the
    ''' same TABLES fails on the first Add, as does a call after another loader has used any of
    ''' these keys. The function has no As clause and its only return is 0, so problems show up as
    ''' exceptions, not as a return value.
    ''' </summary>
    Friend Function load_17_tables4L2(ByVal TABLES As Hashtable)


        ' SetCulture is called once, before the first table is created, so anything it sets is
        ' already in effect for every Add and every AddIt and AddVd call that follows. There is no
        ' second call anywhere in the function, so whatever it sets stays in effect after the
        ' function returns, including when an Add throws part way through.
        SetCulture(True)

        ' Each of these two strings is used in two places: as a key for TABLES.Add just below, and
        ' as an argument to every AddIt and AddVd call. Because they are held in variables, one
        ' edit here renames a table in both places. Unless TABLES was created with another
        ' comparer, Hashtable compares string keys with case-sensitive ordinal equality, so code
        ' that looks the tables up by text must use exactly "4L2A" and "4L2B".
        Dim CableTableIndexStr = "4L2A"
        ' The third table name, "4L2B_DC", is written as a literal further down rather than built
        ' from this variable, so renaming "4L2B" here does not rename the dictionary of per-size
        ' values.
        Dim CableRatingsIndexStr = "4L2B"

        ' TABLES and both inner containers are Hashtables, whose items come back as Object. Every
        ' add and item call on TABLES(...) below is therefore late bound, and a misspelled member
        ' compiles and only fails when it runs.
        TABLES.Add(CableTableIndexStr, New Hashtable)
        ' Nothing in this function writes to the "4L2B" table directly. Its contents come only
        ' from the AddIt and AddVd calls, which are given its name together with the "4L2A" name
        ' and the current key.
        TABLES.Add(CableRatingsIndexStr, New Hashtable)

        ' i has no As clause, so its type comes from type inference, and with Option Infer on it
        ' is an Integer. The function itself never reads i: it only sets it to 0 and passes it to
        ' AddIt and AddVd, so whatever i means between calls is decided inside those two helpers.
        Dim i = 0
        ' Each cable key is filled in three runs in this order: its size list, one AddIt per size,
        ' then one AddVd per size, all in the same ascending size order. Here there are seven
        ' sizes (16 to 120), seven ratings (84 to 280) and seven pairs (4.8/0.0 to 0.648/0.15).
        ' For example, the third size, 35, lines up with rating 126 and the pair 2.2, 0.16.
        Dim keyA = "1/14/1"

        ' The inner Hashtable.Add also throws on a repeated key, so each key string may appear
        ' only once in this function.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        ' Sizes are stored as boxed Integer values, while "4L2B_DC" below is keyed by Double. A
        ' size read from one of these lists has to become a Double before it can be used with that
        ' dictionary.
        TABLES(CableTableIndexStr).item(keyA).add(16)
        ' ArrayList.Add appends, so each size's index follows the order of these lines: 16 is at
        ' index 0 and 120 at index 6. A size inserted between two of these lines needs its rating
        ' and its pair inserted at the same place in the two runs below, or every later size would
        ' line up with its neighbour's figures.
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)

        ' i goes back to 0 before every AddIt and AddVd run, so each run starts from the same
        ' value whatever the previous run left in i.
        i = 0
        ' No size is passed to AddIt. Apart from the table names, the key and the counter, its
        ' only argument is the rating, so the size a rating belongs to is set by call order alone.
        ' Here 84 pairs with 16 only because it is the first call after i is reset.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 84)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 101)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 126)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 154)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 198)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 241)
        ' 280 is the last of seven ratings and matches the seventh and last size, 120. The ratings
        ' rise strictly from first to last in this run, as they do in every AddIt run in the
        ' function.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 280)

        i = 0
        ' Each pair has two values per size, and the pair for 16 has 0.0 as its second value. This
        ' seven-pair series is used unchanged by every key ending in /1 that starts at 16.
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        ' Across the seven pairs, the first value falls strictly from 4.8 at 16 to 0.648 at 120.
        ' The second value stays between 0.15 and 0.165 after the 0.0 given for 16. For example,
        ' the sixth pair, 0.82, 0.15, goes with the sixth size, 95, and the sixth rating, 241.
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)

        ' Keys ending in /3 carry twelve sizes, 16 to 400, against seven for keys ending in /1.
        ' Each /1 key here is followed by a /3 key with the same first part and a middle part one
        ' higher. This one has ratings 76 to 505.
        keyA = "1/15/3"
        ' Each key gets a New ArrayList of its own, even where two keys hold the same sizes, so
        ' adding to or clearing one key's list leaves every other key's list as it was.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        ' The Hashtable indexer returns Nothing for a key it does not hold, so these
        ' item(keyA).add calls work only after the add(keyA, New ArrayList) line above. If they
        ' were moved before it, the late-bound add on Nothing would throw a NullReferenceException
        ' instead of creating the list.
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        ' Sizes 150 and up occur only in the twelve-size /3 lists and the two "24/..." lists,
        ' because each seven-size /1 list stops at 120. A seven-size /1 key and its /3 partner
        ' therefore agree on the first seven sizes and on nothing beyond them.
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)


        i = 0
        ' Traced by position, the eighth call here, 283, belongs to size 150, the eighth list
        ' entry, and its pair is the eighth AddVd call below, 0.45, 0.13. The first call, 76,
        ' belongs to 16 and is below the 84 that "1/14/1" gives the same size.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 76)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 90)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 112)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 136)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 174)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 211)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 245)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 283)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 323)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 382)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 440)
        ' 505 is the twelfth rating and goes with 400, the last size in the list. The run has one
        ' call per size, twelve in all, and no rating for any size the list does not hold.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 505)

        i = 0
        ' This twelve-pair series, 4.2/0.0 down to 0.2/0.125, is repeated unchanged in every /3
        ' run that starts at 16. Its first values differ from the /1 pairs for the same size, for
        ' example 4.2 here against 4.8 for 16.
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)

        ' From "2/8/1" through "10/9/3", every /1 key has the same ratings (72 to 242) and every
        ' /3 key has the same ratings (64 to 418). The lists are separate literals, so a change to
        ' one key does not reach the others.
        keyA = "2/8/1"
        ' Nothing in the function catches exceptions. If any Add from here on throws, the keys and
        ' entries added before it stay in TABLES and the later ones are never added, and the
        ' caller gets the exception instead of the 0 at the end.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)


        i = 0
        ' Compared size for size with "1/14/1", every rating in this run is lower: 72 against 84
        ' for 16, 138 against 154 for 50, and 242 against 280 for 120. The fourth call, 138, lines
        ' up with size 50 and the fourth pair below, 1.65, 0.16.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 72)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 94)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 115)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 138)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 175)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 210)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 242)

        i = 0
        ' The drop pairs of every /1 run that starts at 16 are the same across all keys, including
        ' "1/14/1". Only the ratings tell these keys apart.
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)

        keyA = "2/9/3"
        ' For any two keys in this function that share a first part, the /3 rating is lower than
        ' the /1 rating at each size both lists hold. Here 64 stands against 72 for 16, and 216
        ' against 242 for 120. The same ordering holds for each of the eleven such pairs of keys.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)

        i = 0
        ' Traced by position, the tenth call, 318, goes with size 240, the tenth list entry, and
        ' with the tenth pair below, 0.28, 0.125. The twelfth call, 418, goes with 400.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 64)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 84)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 103)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 124)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 156)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 188)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 216)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 240)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 272)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 318)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 364)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 418)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)


        ' The middle parts here are 4 and 5, not 8 and 9. Even so, the data matches the "2/8/1"
        ' and "2/9/3" runs line for line.
        keyA = "5/4/1"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        ' Nothing in this function splits a key into its parts, and each key is only ever used as
        ' a whole string. The data under a key therefore depends only on the literals written
        ' beneath it, whatever its middle part.
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)

        i = 0
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 72)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 94)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 115)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 138)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 175)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 210)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 242)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)

        keyA = "5/5/3"
        ' As in every key here, the size list, the AddIt run and the AddVd run have the same
        ' length, which is twelve for this key. Keeping the three lengths equal is what lets a
        ' position in one stand for the same size in the other two.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)


        i = 0
        ' Traced by position, the sixth call, 188, belongs to size 95 and to the sixth pair below,
        ' 0.71, 0.13.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 64)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 84)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 103)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 124)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 156)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 188)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 216)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 240)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 272)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 318)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 364)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 418)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)


        keyA = "7/8/1"
        ' ArrayList.Contains and IndexOf compare with Object.Equals, and a boxed Integer 16 is not
        ' equal to a boxed Double 16.0. A search of this list for a size held as a Double
        ' therefore finds nothing unless the value is turned back into an Integer first.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)

        i = 0
        ' Traced by position, the second call, 94, goes with size 25 and the second pair below,
        ' 3.1, 0.165.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 72)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 94)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 115)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 138)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 175)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 210)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 242)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)

        keyA = "7/9/3"
        ' Hashtable does not keep insertion order. Enumerating the "4L2A" table returns its
        ' twenty-two keys in hash order, not in the order they are added here, so a caller cannot
        ' rely on this order when it walks the keys.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)


        i = 0
        ' The seventh call, 216, goes with size 120, the seventh entry, and with the seventh pair
        ' below, 0.56, 0.13. For the same size, "7/8/1" gives 242.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 64)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 84)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 103)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 124)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 156)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 188)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 216)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 240)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 272)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 318)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 364)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 418)


        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)


        keyA = "8/8/1"
        ' Keys compare as exact strings, so "8/8/1 " with a trailing space, or "8/8/01", would be
        ' a different key. A lookup must build the text exactly as it is written here.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)

        i = 0
        ' Traced by position, the third call, 115, goes with size 35 and with the pair 2.2, 0.16.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 72)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 94)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 115)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 138)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 175)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 210)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 242)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)

        keyA = "8/9/3"
        ' The middle parts 8 and 9 are used here and by the "2", "7", "9", "10" and "13" key
        ' pairs, and all of these pairs except "13" carry the same figures.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)

        i = 0
        ' The eleventh call, 364, goes with size 300, and the eleventh pair below is 0.23, 0.125.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 64)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 84)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 103)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 124)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 156)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 188)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 216)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 240)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 272)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 318)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 364)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 418)


        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)


        keyA = "9/8/1"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)

        i = 0
        ' The steps between neighbouring ratings in this run range from 21 to 37: 72, 94 (+22),
        ' 115 (+21), 138 (+23), 175 (+37), 210 (+35), 242 (+32).
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 72)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 94)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 115)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 138)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 175)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 210)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 242)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)

        keyA = "9/9/3"
        ' Like the other twelve-size /3 lists, this one ends at 400. That is also the largest key
        ' in "4L2B_DC", and no list in the function holds a size beyond it.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)

        i = 0
        ' Against "9/8/1", this run is lower by 8 to 26 at each shared size: 64 against 72, 84
        ' against 94, 103 against 115, 124 against 138, 156 against 175, 188 against 210 and 216
        ' against 242.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 64)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 84)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 103)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 124)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 156)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 188)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 216)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 240)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 272)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 318)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 364)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 418)


        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)


        keyA = "10/8/1"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)

        i = 0
        ' The fifth call, 175, goes with size 70 and the fifth pair below, 1.1, 0.155. The
        ' "4L2B_DC" entry for 70 is also 1.1.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 72)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 94)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 115)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 138)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 175)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 210)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 242)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)

        keyA = "10/9/3"
        ' This is the last key to use the 64 to 418 ratings. The /3 keys after it use other
        ' figures.
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)

        i = 0
        ' Traced by position, the ninth call, 272, goes with size 185 and with the ninth pair
        ' below, 0.37, 0.13.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 64)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 84)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 103)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 124)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 156)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 188)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 216)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 240)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 272)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 318)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 364)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 418)


        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)


        ' "6/4/1" and "6/5/3" share the 4 and 5 middle parts of the "5/..." keys but have lower
        ' ratings: 60 to 201 for seven sizes and 55 to 359 for twelve.
        keyA = "6/4/1"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        ' The size list is the same seven entries as for every other sixteen-start /1 key. Only
        ' the ratings below set this key apart from "5/4/1", whose middle part it shares.
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)

        i = 0
        ' At each of its seven sizes, these are the lowest ratings of any /1 key in the function.
        ' For 16 that is 60 against 72, 84 and 91, and for 120 it is 201 against 211, 242, 280 and
        ' 300.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 60)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 78)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 96)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 115)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 145)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 175)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 201)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)


        keyA = "6/5/3"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)

        i = 0
        ' Among the twelve-size /3 keys, these are the lowest ratings at every size: 55 for 16 and
        ' 359 for 400, against 64 and 418 in the shared /3 series.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 55)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 71)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 87)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 104)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 131)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 157)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 180)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 206)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 233)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 273)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 313)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 359)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)


        ' "11/14/1" shares the middle part 14 with "1/14/1" but not its ratings: 91 to 300 here
        ' against 84 to 280 there.
        keyA = "11/14/1"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)

        i = 0
        ' These are the highest /1 ratings at every size they hold, from 91 for 16 to 300 for 120.
        ' At 50 and 70, for example, they give 164 and 211, against 128 and 158 for "24/27/1".
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 91)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 108)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 135)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 164)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 211)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 257)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 300)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)

        ' The ratings of "11/15/3", 77 to 541, are the highest /3 figures in this function, and
        ' "13/9/3" below repeats them.
        keyA = "11/15/3"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)

        i = 0
        ' The fifth call, 187, goes with size 70 and with the fifth pair below, 0.96, 0.135.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 77)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 97)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 120)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 146)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 187)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 227)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 263)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 304)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 347)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 409)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 471)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 541)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)


        ' "13/8/1" and "13/9/3" repeat the "11/14/1" and "11/15/3" data exactly, even though their
        ' middle parts, 8 and 9, match the "2/..." keys instead.
        keyA = "13/8/1"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)

        i = 0
        ' Traced by position, the last call, 300, goes with size 120 and with the last pair below,
        ' 0.648, 0.15, the same as in "11/14/1".
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 91)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 108)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 135)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 164)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 211)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 257)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 300)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.8, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 3.1, 0.165)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.2, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)

        keyA = "13/9/3"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(16)
        TABLES(CableTableIndexStr).item(keyA).add(25)
        TABLES(CableTableIndexStr).item(keyA).add(35)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)
        TABLES(CableTableIndexStr).item(keyA).add(400)

        i = 0
        ' The twelfth call, 541, is the largest rating anywhere in the function and goes with size
        ' 400.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 77)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 97)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 120)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 146)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 187)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 227)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 263)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 304)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 347)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 409)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 471)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 541)

        i = 0
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 4.2, 0.0)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 2.7, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.9, 0.14)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.2, 0.125)


        ' The "24/..." keys start at 50 and stop at 300, giving eight sizes, eight ratings and
        ' eight pairs. Sizes 16 to 35 and 400 do not appear in these lists.
        keyA = "24/27/1"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        ' This list starts at 50, so index 0 here stands for 50, while index 0 in every other list
        ' except "24/28/3" stands for 16. A position taken from one of those lists does not carry
        ' over to a "24/..." key.
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)

        i = 0
        ' Traced by position, the first call, 128, goes with size 50 and the pair 1.65, 0.16, and
        ' the last call, 346, goes with 300 and the pair 0.28, 0.27. At 50 this rating lies
        ' between the 115 of "6/4/1" and the 138 of the "2/..." keys.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 128)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 158)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 186)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 211)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 238)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 267)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 307)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 346)

        i = 0
        ' The first four pairs repeat the 50 to 120 pairs of the other /1 runs. The four pairs for
        ' 150 to 300 appear nowhere else in this function, and their first values (0.54, 0.45,
        ' 0.34, 0.28) equal the "4L2B_DC" entries for those sizes. For example, 150 goes with
        ' rating 238 and the pair 0.54, 0.28.
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.65, 0.16)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.1, 0.155)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.82, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.648, 0.15)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.54, 0.28)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.28)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.34, 0.27)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.27)

        keyA = "24/28/3"
        TABLES(CableTableIndexStr).add(keyA, New ArrayList)
        TABLES(CableTableIndexStr).item(keyA).add(50)
        TABLES(CableTableIndexStr).item(keyA).add(70)
        TABLES(CableTableIndexStr).item(keyA).add(95)
        TABLES(CableTableIndexStr).item(keyA).add(120)
        TABLES(CableTableIndexStr).item(keyA).add(150)
        TABLES(CableTableIndexStr).item(keyA).add(185)
        TABLES(CableTableIndexStr).item(keyA).add(240)
        TABLES(CableTableIndexStr).item(keyA).add(300)

        i = 0
        ' Traced by position, the fifth call, 197, goes with size 150 and with the fifth pair
        ' below, 0.45, 0.13.
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 106)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 130)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 154)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 174)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 197)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 220)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 253)
        AddIt(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 286)

        i = 0
        ' These eight pairs are the 50 to 300 part of the twelve-pair /3 series above. The series
        ' starts at its 50 entry, so 1.4, 0.135 is the first pair, beside size 50 and rating 106.
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 1.4, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.96, 0.135)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.71, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.56, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.45, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.37, 0.13)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.28, 0.125)
        AddVd(TABLES, CableTableIndexStr, CableRatingsIndexStr, keyA, i, 0.23, 0.125)

        ' Unlike the two Hashtables, this is a typed Dictionary(Of Double, Double), and readers
        ' get it back from TABLES as Object and must cast it. Its twelve keys, 16 to 400, cover
        ' every size used in the lists above. Its indexer throws KeyNotFoundException for any
        ' other size, and Add throws on a repeated key.
        Dim DCTable As New Dictionary(Of Double, Double)
        ' Dictionary is a reference type, so TABLES holds a reference to DCTable and the twelve
        ' entries added after this line are seen through TABLES("4L2B_DC"). This is the last Add
        ' on TABLES. If the key is already present, the throw comes after all twenty-two keys have
        ' been loaded, which leaves the other two tables filled and the existing "4L2B_DC" entry
        ' untouched.
        TABLES.Add("4L2B_DC", DCTable)

        ' The Integer literals widen to Double keys, so 16 is stored as 16.0 and a lookup with 16
        ' finds it. For example, 120 maps to 0.648.
        DCTable.Add(16, 4.8)
        ' The keys follow the same order, 16 to 400, as the twelve-size lists, although a
        ' Dictionary lookup does not depend on the order of adds. For example, DCTable(25.0)
        ' returns 3.1, the same value as the first half of the pair AddVd receives for 25 in the
        ' /1 runs.
        DCTable.Add(25, 3.1)
        DCTable.Add(35, 2.2)
        DCTable.Add(50, 1.6)
        DCTable.Add(70, 1.1)
        DCTable.Add(95, 0.82)
        DCTable.Add(120, 0.648)
        ' Keys 150 to 400 can only be reached with sizes from the twelve-size /3 lists or the
        ' "24/..." lists, because the seven-size /1 lists end at 120. For example, 185 gives 0.45
        ' and 400 gives 0.23.
        DCTable.Add(150, 0.54)
        DCTable.Add(185, 0.45)
        DCTable.Add(240, 0.34)
        DCTable.Add(300, 0.28)
        DCTable.Add(400, 0.23)

        ' Every call that gets this far returns 0, and there is no other return value.
        Return 0

    End Function


End Module
