' Registers the lookup tables for one cable family into a caller-supplied Hashtable, so a later
' reader can fetch them by name. The function creates two empty Hashtables under two fixed names.
' For each of four cable_type keys it stores an ordered ArrayList of sizes in the first table,
' then passes matching runs of values to AddIt and then AddVd, one per size in the same order,
' along with both table names, the key and the counter cc. Each size list is filled before its
' runs start, and cc is zeroed before every run. A final Dictionary keyed by the same nineteen
' sizes as the "24/..." lists is stored under the second name with "_DC" appended.
Partial Module load_elandcables

    ''' <summary>
    ''' Mutates TABLES in place and always returns the boxed Integer 0, so the return value carries
    ''' no status and failures surface only as exceptions. Hashtable.Add throws ArgumentException on
    ''' an existing key, so calling this twice with the same TABLES fails at the first Add before
    ''' anything new is stored.
    ''' </summary>
    Friend Function load_tablesEland_NEW_Rubber85Single(ByVal TABLES As Hashtable) As Object
        Dim table_name_A As String = "Eland_NEW_H07-4H2-S.16A"
        ' This name is also the stem of the "_DC" key built at the end, so renaming it renames
        ' that entry too.
        Dim table_name = "Eland_NEW_H07-4H2-S.16B"
        ' Both sub-tables must exist before any size list or AddIt/AddVd call, since everything
        ' below reaches them through TABLES.Item. If only the second name already exists, this Add
        ' succeeds and the next one throws, leaving a half-registered entry.
        TABLES.Add(table_name_A, New Hashtable)
        ' Nothing in this function writes into this table directly; it is reached only through the
        ' AddIt and AddVd calls, which receive its name.
        TABLES.Add(table_name, New Hashtable)
        ' cc is passed to every AddIt and AddVd call and is set back to zero before each run, so
        ' every run starts from zero whatever earlier runs left in it.
        Dim cc As Integer = 0

        ' cable_type is the key for the size list and is also passed to AddIt and AddVd. It is
        ' reassigned for each of the four blocks below, so the calls between two reassignments
        ' belong to that block's key.
        Dim cable_type As String = "1/1/1"

        ' TABLES.Item returns Object, so .add and .item here are late-bound calls resolved at run
        ' time; a misspelled member or missing key fails only when the line runs, not at compile
        ' time. Adding the same cable_type twice throws, because Hashtable.Add rejects duplicate
        ' keys.
        TABLES.Item(table_name_A).add(cable_type, New ArrayList)

        ' Sizes are appended in ascending order, and list position is the only link between a size
        ' and the values in the runs below. These are Integer literals, so this list holds boxed
        ' Integers.
        TABLES.Item(table_name_A).item(cable_type).add(35)

        TABLES.Item(table_name_A).item(cable_type).add(50)

        TABLES.Item(table_name_A).item(cable_type).add(70)

        TABLES.Item(table_name_A).item(cable_type).add(95)

        TABLES.Item(table_name_A).item(cable_type).add(120)

        TABLES.Item(table_name_A).item(cable_type).add(150)

        TABLES.Item(table_name_A).item(cable_type).add(185)

        TABLES.Item(table_name_A).item(cable_type).add(240)

        TABLES.Item(table_name_A).item(cable_type).add(300)

        TABLES.Item(table_name_A).item(cable_type).add(400)

        TABLES.Item(table_name_A).item(cable_type).add(500)

        TABLES.Item(table_name_A).item(cable_type).add(630)

        cc = 0


        ' Twelve AddIt values follow, one for each of the twelve sizes above in the same order:
        ' the first, 192, sits alongside 35, and the last, 1190, alongside 630. Inserting or
        ' removing a size means editing this run and the AddVd run at the same position.
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 192)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 240)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 297)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 354)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 414)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 476)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 540)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 645)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 741)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 885)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 1017)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 1190)
        cc = 0
        ' Each AddVd call takes two numbers, and for this type both are nonzero for every size.
        ' The first falls from 1.44 at the 35 entry to 0.085 at the 630 entry, while the second
        ' stays between 0.17 and 0.21.
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 1.44, 0.21)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 1, 0.21)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.71, 0.2)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.54, 0.195)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.42, 0.19)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.34, 0.19)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.27, 0.19)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.21, 0.185)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.173, 0.18)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.132, 0.175)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.107, 0.17)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.085, 0.17)

        ' Reassigning cable_type starts the second block; the "1/1/1" list is untouched because
        ' each block stores its own New ArrayList under its key.
        cable_type = "1/2/3"

        TABLES.Item(table_name_A).add(cable_type, New ArrayList)

        ' This list has fourteen sizes starting at 4, so both runs below also have fourteen calls
        ' each.
        TABLES.Item(table_name_A).item(cable_type).add(4)

        TABLES.Item(table_name_A).item(cable_type).add(6)

        TABLES.Item(table_name_A).item(cable_type).add(10)

        TABLES.Item(table_name_A).item(cable_type).add(16)

        TABLES.Item(table_name_A).item(cable_type).add(25)

        TABLES.Item(table_name_A).item(cable_type).add(35)

        TABLES.Item(table_name_A).item(cable_type).add(50)

        TABLES.Item(table_name_A).item(cable_type).add(70)

        TABLES.Item(table_name_A).item(cable_type).add(95)

        TABLES.Item(table_name_A).item(cable_type).add(120)

        TABLES.Item(table_name_A).item(cable_type).add(150)

        TABLES.Item(table_name_A).item(cable_type).add(185)

        TABLES.Item(table_name_A).item(cable_type).add(240)

        TABLES.Item(table_name_A).item(cable_type).add(300)

        cc = 0


        ' Fourteen values, one per size: 36 pairs with 4 and 537 with 300.
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 36)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 47)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 64)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 86)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 114)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 140)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 170)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 216)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 262)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 303)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 348)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 397)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 467)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 537)
        cc = 0
        ' The second argument is passed as 0 for the first four sizes, 4 to 16, and is nonzero
        ' from the 25 entry onward.
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 11.1, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 7.4, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 4.4, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 2.7, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 1.73, 0.15)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 1.22, 0.15)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.91, 0.145)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.62, 0.14)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.47, 0.135)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.37, 0.135)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.29, 0.13)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.24, 0.13)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.188, 0.13)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.147, 0.125)

        ' Both "24/..." blocks use a nineteen-size list from 1.5 to 630, longer than the two
        ' earlier blocks.
        cable_type = "24/1/1"

        TABLES.Item(table_name_A).add(cable_type, New ArrayList)

        ' 1.5 and 2.5 are Double literals while the whole numbers after them are Integer, so this
        ' ArrayList mixes boxed Double and boxed Integer. A boxed comparison such as IndexOf(4.0)
        ' finds no match for the stored Integer 4.
        TABLES.Item(table_name_A).item(cable_type).add(1.5)

        TABLES.Item(table_name_A).item(cable_type).add(2.5)

        TABLES.Item(table_name_A).item(cable_type).add(4)

        TABLES.Item(table_name_A).item(cable_type).add(6)

        TABLES.Item(table_name_A).item(cable_type).add(10)

        TABLES.Item(table_name_A).item(cable_type).add(16)

        TABLES.Item(table_name_A).item(cable_type).add(25)

        TABLES.Item(table_name_A).item(cable_type).add(35)

        TABLES.Item(table_name_A).item(cable_type).add(50)

        TABLES.Item(table_name_A).item(cable_type).add(70)

        TABLES.Item(table_name_A).item(cable_type).add(95)

        TABLES.Item(table_name_A).item(cable_type).add(120)

        TABLES.Item(table_name_A).item(cable_type).add(150)

        TABLES.Item(table_name_A).item(cable_type).add(185)

        TABLES.Item(table_name_A).item(cable_type).add(240)

        TABLES.Item(table_name_A).item(cable_type).add(300)

        TABLES.Item(table_name_A).item(cable_type).add(400)

        TABLES.Item(table_name_A).item(cable_type).add(500)

        TABLES.Item(table_name_A).item(cable_type).add(630)

        cc = 0

        ' Nineteen AddIt values, one per size, from 21 alongside 1.5 up to 645 alongside 630. The
        ' "24/2/3" block repeats exactly this run as separate literals, so editing one does not
        ' change the other.
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 21)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 27)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 35)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 44)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 59)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 77)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 100)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 121)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 150)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 184)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 217)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 251)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 287)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 323)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 379)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 429)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 500)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 565)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 645)
        cc = 0
        ' Here the second argument is 0 for the first six sizes, 1.5 to 16, and nonzero from the
        ' 25 entry on. The first figures for 1.5 to 25 (32, 19, 12, 7.8, 4.6, 2.9, 1.85) are the
        ' same numbers the "_DC" dictionary stores for those sizes.
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 32, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 19, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 12, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 7.8, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 4.6, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 2.9, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 1.85, 0.32)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 1.35, 0.31)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 1, 0.3)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.68, 0.29)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.51, 0.28)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.4, 0.27)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.33, 0.27)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.27, 0.27)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.21, 0.26)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.155, 0.18)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.12, 0.175)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.099, 0.17)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.079, 0.17)

        ' Fourth block: the same nineteen sizes and the same AddIt run as "24/1/1", with its own
        ' AddVd figures.
        cable_type = "24/2/3"

        TABLES.Item(table_name_A).add(cable_type, New ArrayList)

        TABLES.Item(table_name_A).item(cable_type).add(1.5)

        TABLES.Item(table_name_A).item(cable_type).add(2.5)

        TABLES.Item(table_name_A).item(cable_type).add(4)

        TABLES.Item(table_name_A).item(cable_type).add(6)

        TABLES.Item(table_name_A).item(cable_type).add(10)

        TABLES.Item(table_name_A).item(cable_type).add(16)

        TABLES.Item(table_name_A).item(cable_type).add(25)

        TABLES.Item(table_name_A).item(cable_type).add(35)

        TABLES.Item(table_name_A).item(cable_type).add(50)

        TABLES.Item(table_name_A).item(cable_type).add(70)

        TABLES.Item(table_name_A).item(cable_type).add(95)

        TABLES.Item(table_name_A).item(cable_type).add(120)

        TABLES.Item(table_name_A).item(cable_type).add(150)

        TABLES.Item(table_name_A).item(cable_type).add(185)

        TABLES.Item(table_name_A).item(cable_type).add(240)

        TABLES.Item(table_name_A).item(cable_type).add(300)

        TABLES.Item(table_name_A).item(cable_type).add(400)

        TABLES.Item(table_name_A).item(cable_type).add(500)

        TABLES.Item(table_name_A).item(cable_type).add(630)

        cc = 0

        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 21)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 27)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 35)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 44)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 59)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 77)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 100)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 121)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 150)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 184)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 217)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 251)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 287)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 323)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 379)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 429)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 500)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 565)
        AddIt(TABLES, table_name_A, table_name, cable_type, cc, 645)
        cc = 0
        ' As in "24/1/1", the second argument is 0 for the first six sizes, 1.5 to 16.
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 27, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 16, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 10, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 6.77, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 4, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 2.5, 0)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 1.6, 0.28)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 1.15, 0.27)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.87, 0.26)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.6, 0.25)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.44, 0.25)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.35, 0.24)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.29, 0.24)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.23, 0.23)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.18, 0.23)
        ' The last four rows, sizes 300 to 630, carry figures with more digits than the rows
        ' above, and the last two share the same second value.
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.13423, 0.15588)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.10392, 0.15155)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.085734, 0.14722000000000002)
        AddVd(TABLES, table_name_A, table_name, cable_type, cc, 0.068414, 0.14722000000000002)


        ' The key is the second table's name plus "_DC", giving "Eland_NEW_H07-4H2-S.16B_DC", a
        ' third top-level entry in TABLES alongside the two Hashtables.
        Dim table_nameDC = table_name & "_DC"
        ' Unlike the other two entries, this is a Dictionary(Of Double, Double), so it cannot be
        ' cast to Hashtable by code reading TABLES.
        Dim temp_dict As New Dictionary(Of Double, Double)
        ' It is registered before being filled; the Dictionary is a reference type, so the Adds
        ' below land in the same object that TABLES holds.
        TABLES.Add(table_nameDC, temp_dict)

        ' Keys are stored as Double, with Integer literals such as 4 widened, so a lookup must use
        ' a numerically equal size. A size not in this list, such as 0.75, makes the indexer throw
        ' KeyNotFoundException, and adding a size twice throws ArgumentException.
        temp_dict.Add(1.5, 32)
        temp_dict.Add(2.5, 19)
        temp_dict.Add(4, 12)
        temp_dict.Add(6, 7.8)
        temp_dict.Add(10, 4.6)
        temp_dict.Add(16, 2.9)
        temp_dict.Add(25, 1.85)
        temp_dict.Add(35, 1.42)
        temp_dict.Add(50, 1)
        temp_dict.Add(70, 0.71)
        temp_dict.Add(95, 0.54)
        temp_dict.Add(120, 0.42)
        temp_dict.Add(150, 0.34)
        temp_dict.Add(185, 0.27)
        temp_dict.Add(240, 0.21)
        temp_dict.Add(300, 0.167)
        temp_dict.Add(400, 0.127)
        temp_dict.Add(500, 0.1)
        temp_dict.Add(630, 0.074)

        Return 0
    End Function

End Module
