' Builds two nested Hashtables inside the caller's TABLES under two fixed keys, then fills the
' first with seventeen groups of numeric data. Each group key is a slash-separated string. The
' first table gets an ArrayList of four numbers under that key. AddIt is then called four times
' and AddVd four times, each call with both table keys, the group key, a counter reset to zero and
' one more value. Every other number in the group goes only to those two helpers, so what the
' second table holds depends on them. Each key is inserted with Add, so the load can run only once
' per TABLES instance.
Partial Module load_data_tables

    ''' <summary>
    ''' TABLES must not hold either key yet, because Hashtable.Add throws ArgumentException on a
    ''' duplicate key. A second call with the same TABLES throws at the first Add. The nested tables
    ''' are reached through the Object that the Hashtable indexer returns. The .add and .item calls
    ''' below are therefore late-bound, which needs Option Strict Off, and a misspelt member shows
    ''' up only at run time.
    ''' </summary>
    Friend Function load_tables4G1L(ByVal TABLES As Hashtable) As Object

        ' Both literal keys go to every helper call as well as to TABLES. Changing one here
        ' changes the key under which its table is stored and the key each helper receives.
        Dim keyg1 As String = "4G1AL"

        Dim keyg2 As String = "4G1BL"

        TABLES.Add(keyg1, New Hashtable)
        ' No line in this function writes into the second table directly. It reaches AddIt and
        ' AddVd only through keyg2.
        TABLES.Add(keyg2, New Hashtable)

        ' One counter serves every group. It is set back to 0 before each run of AddIt calls and
        ' again before each run of AddVd calls. Every run therefore starts from 0, whatever the
        ' earlier helper calls left in it.
        Dim i As Integer = 0

        ' Group keys are compared as plain strings, so "1/1/1" and "01/1/1" would be different
        ' keys. The seventeen keys here are all distinct. A repeated key would make the inner Add
        ' throw and leave the groups before it loaded.
        Dim z As String = "1/1/1"
        TABLES(keyg1).add(z, New ArrayList)
        ' Every group stores 1, 1.5, 2.5 and 4 in that order. The literals 1 and 4 box as Integer
        ' while 1.5 and 2.5 box as Double, so each list holds mixed types. Code that reads an
        ' entry by casting to one type has to allow for both.
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        ' In every group the four AddIt values rise, here 18.5, 23, 31 and 40. That is the same
        ' count as the entries in the list above.
        AddIt(TABLES, keyg1, keyg2, z, i, 18.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 23)
        AddIt(TABLES, keyg1, keyg2, z, i, 31)
        AddIt(TABLES, keyg1, keyg2, z, i, 40)
        i = 0
        ' Every AddVd run falls in value and passes 0 as its last argument. Only two sets occur.
        ' Keys ending in 1 get 42, 28, 17, 10, and keys ending in 3 get 36, 24, 14, 9.1.
        AddVd(TABLES, keyg1, keyg2, z, i, 42, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 28, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 17, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 10, 0)

        ' This group has the same layout as the first. From here on only the key and the eight
        ' helper values change.
        z = "1/2/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 17)
        AddIt(TABLES, keyg1, keyg2, z, i, 21)
        AddIt(TABLES, keyg1, keyg2, z, i, 29)
        AddIt(TABLES, keyg1, keyg2, z, i, 38)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        ' This group differs from 1/2/3 only in its AddIt values, 15 to 35 instead of 17 to 38.
        z = "1/3/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 15)
        AddIt(TABLES, keyg1, keyg2, z, i, 19)
        AddIt(TABLES, keyg1, keyg2, z, i, 26)
        AddIt(TABLES, keyg1, keyg2, z, i, 35)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        ' 11/1/1, 12/1/1, 12/2/1, 11/8/1 and 13/3/1 carry identical data: AddIt 19.5, 25, 33, 44
        ' and the AddVd set starting at 42. An edit to one of them does not carry over to the
        ' others.
        z = "11/1/1"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 19.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 25)
        AddIt(TABLES, keyg1, keyg2, z, i, 33)
        AddIt(TABLES, keyg1, keyg2, z, i, 44)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 42, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 28, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 17, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 10, 0)

        z = "11/2/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 18)
        AddIt(TABLES, keyg1, keyg2, z, i, 23)
        AddIt(TABLES, keyg1, keyg2, z, i, 31)
        AddIt(TABLES, keyg1, keyg2, z, i, 41)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        ' 11/3/3, 12/5/3, 11/9/3 and 13/4/3 all pass AddIt 16.5, 21, 28, 37 and the AddVd set
        ' starting at 36.
        z = "11/3/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 16.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 21)
        AddIt(TABLES, keyg1, keyg2, z, i, 28)
        AddIt(TABLES, keyg1, keyg2, z, i, 37)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        z = "12/1/1"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 19.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 25)
        AddIt(TABLES, keyg1, keyg2, z, i, 33)
        AddIt(TABLES, keyg1, keyg2, z, i, 44)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 42, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 28, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 17, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 10, 0)

        z = "12/2/1"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 19.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 25)
        AddIt(TABLES, keyg1, keyg2, z, i, 33)
        AddIt(TABLES, keyg1, keyg2, z, i, 44)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 42, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 28, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 17, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 10, 0)

        ' 12/3/3 has the largest AddIt values in the function, running from 23 up to 51.
        z = "12/3/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 23)
        AddIt(TABLES, keyg1, keyg2, z, i, 29)
        AddIt(TABLES, keyg1, keyg2, z, i, 39)
        AddIt(TABLES, keyg1, keyg2, z, i, 51)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        ' 12/4/3 is the only group with AddIt values 20, 26, 34, 45. Its AddVd run follows the set
        ' for keys ending in 3.
        z = "12/4/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 20)
        AddIt(TABLES, keyg1, keyg2, z, i, 26)
        AddIt(TABLES, keyg1, keyg2, z, i, 34)
        AddIt(TABLES, keyg1, keyg2, z, i, 45)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        z = "12/5/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 16.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 21)
        AddIt(TABLES, keyg1, keyg2, z, i, 28)
        AddIt(TABLES, keyg1, keyg2, z, i, 37)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        ' 1/9/1 repeats 1/1/1 exactly, and 1/10/3 below repeats 1/3/3. Changing one of the pair
        ' leaves the other as it was.
        z = "1/9/1"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 18.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 23)
        AddIt(TABLES, keyg1, keyg2, z, i, 31)
        AddIt(TABLES, keyg1, keyg2, z, i, 40)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 42, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 28, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 17, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 10, 0)

        z = "1/10/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 15)
        AddIt(TABLES, keyg1, keyg2, z, i, 19)
        AddIt(TABLES, keyg1, keyg2, z, i, 26)
        AddIt(TABLES, keyg1, keyg2, z, i, 35)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        z = "11/8/1"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 19.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 25)
        AddIt(TABLES, keyg1, keyg2, z, i, 33)
        AddIt(TABLES, keyg1, keyg2, z, i, 44)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 42, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 28, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 17, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 10, 0)

        z = "11/9/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 16.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 21)
        AddIt(TABLES, keyg1, keyg2, z, i, 28)
        AddIt(TABLES, keyg1, keyg2, z, i, 37)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        z = "13/3/1"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 19.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 25)
        AddIt(TABLES, keyg1, keyg2, z, i, 33)
        AddIt(TABLES, keyg1, keyg2, z, i, 44)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 42, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 28, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 17, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 10, 0)

        ' This is the last group. After it the first table holds seventeen keys, each with a
        ' four-entry list.
        z = "13/4/3"
        TABLES(keyg1).add(z, New ArrayList)
        TABLES(keyg1).item(z).add(1)
        TABLES(keyg1).item(z).add(1.5)
        TABLES(keyg1).item(z).add(2.5)
        TABLES(keyg1).item(z).add(4)
        i = 0
        AddIt(TABLES, keyg1, keyg2, z, i, 16.5)
        AddIt(TABLES, keyg1, keyg2, z, i, 21)
        AddIt(TABLES, keyg1, keyg2, z, i, 28)
        AddIt(TABLES, keyg1, keyg2, z, i, 37)
        i = 0
        AddVd(TABLES, keyg1, keyg2, z, i, 36, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 24, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 14, 0)
        AddVd(TABLES, keyg1, keyg2, z, i, 9.1, 0)

        ' The return value carries no information, since it is 0 whenever the function completes.
        ' Any failure shows up as an exception from an Add call instead, and the tables and groups
        ' added before it stay in TABLES.
        load_tables4G1L = 0
    End Function

End Module
