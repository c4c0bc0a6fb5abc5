' Fills a caller-supplied Hashtable with lookup data for two cable-type keys: eight sections of
' sizes, each paired with rising AddIt values and falling AddVd value pairs, plus a size-keyed
' dictionary stored under a third key. The one function adds two Hashtables to TABLES. For each
' section name it creates an ArrayList of sizes inside the cableType1 table, then streams the
' matching values through load_data_tables17.AddIt and AddVd, passing both cable-type keys, the
' section name and the counter c each time. Every run of values is listed in the same order as
' that section's sizes, so position n in a run lines up with size n. Because every insertion uses
' Add, a given TABLES can be filled only once unless these keys are removed first; a second call
' throws on the first duplicate key.
Partial Module load_elandcables
    ''' <summary>
    ''' Works by side effect on TABLES, which must be a non-null Hashtable that does not yet hold
    ''' either cable-type key or the "_DC" key. Passing Nothing fails at the first Add. An existing
    ''' key makes Hashtable.Add throw ArgumentException, which leaves TABLES partly filled if the
    ''' clash comes after the first key. The inner tables are reached through Object values, so the
    ''' .add and .item calls on them are resolved late, at run time.
    ''' </summary>
    Friend Function load_tablesEland_Old_Rubber85Multi(ByVal TABLES As Hashtable) As Object

        'http://www.nexans-bel-belgium.com/index.php?option=com_docman&task=doc_download&gid=1252&lang=ro
        'http://www.cablu.eu/cabluri-speciale-h07rn-f-0-6-1-kv.html
        Dim cableType1 As String = "Eland_Old_H07-4H2.16A"
        ' Both keys are created below, but only the cableType1 table receives size lists directly
        ' in this function. The cableType key is only handed to every AddIt and AddVd call, and it
        ' also prefixes the "_DC" key at the end.
        Dim cableType As String = "Eland_Old_H07-4H2.16B"

        ' cableType1's table must exist before the first section is built. TABLES(cableType1)
        ' returns Nothing for an absent key, and the late-bound .add on it would then fail.
        TABLES.Add(cableType1, New Hashtable)
        ' Created empty; this function adds nothing to it directly and only passes its key on to
        ' AddIt and AddVd.
        TABLES.Add(cableType, New Hashtable)

        ' Holds the current section key. It is reassigned at the top of each section, and that
        ' same value goes to the section's ArrayList and to every call in that section.
        Dim secName As String = ""

        ' Counter passed to every AddIt and AddVd call. It is set back to 0 before each run, so no
        ' run starts from whatever value the previous run left in it.
        Dim c As Integer = 0

        '####################################################################################
        secName = "3/1/1"
        ' Creates this section's size list; seventeen sizes from 1 to 300 follow. Hashtable.Add
        ' throws if the section name already exists in cableType1's table, so each secName must be
        ' unique within a cable type.
        TABLES(cableType1).add(secName, New ArrayList)
        ' Whole-number literals such as 1 and 4 are stored as boxed Integer, while 1.5 and 2.5 are
        ' stored as boxed Double. The list therefore mixes the two types, and code reading it
        ' should convert each entry before comparing.
        TABLES(cableType1).item(secName).add(1)
        TABLES(cableType1).item(secName).add(1.5)
        TABLES(cableType1).item(secName).add(2.5)
        TABLES(cableType1).item(secName).add(4)
        TABLES(cableType1).item(secName).add(6)
        TABLES(cableType1).item(secName).add(10)
        TABLES(cableType1).item(secName).add(16)
        TABLES(cableType1).item(secName).add(25)
        TABLES(cableType1).item(secName).add(35)
        TABLES(cableType1).item(secName).add(50)
        TABLES(cableType1).item(secName).add(70)
        TABLES(cableType1).item(secName).add(95)
        TABLES(cableType1).item(secName).add(120)
        TABLES(cableType1).item(secName).add(150)
        TABLES(cableType1).item(secName).add(185)
        TABLES(cableType1).item(secName).add(240)
        TABLES(cableType1).item(secName).add(300)

        ' First run: 17 AddIt values, one per size above and in the same order, rising with size.
        ' For example, the eighth size, 25, lines up with 114.
        c = 0
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 16.5)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 21)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 29)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 38)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 48)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 66)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 87)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 114)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 139)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 167)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 211)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 254)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 292)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 320)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 368)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 439)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 509)

        ' Second run: 17 AddVd pairs, again in size order, so size 25 lines up with 1.85 and
        ' 0.175. The first value falls roughly in inverse proportion to size, and its product with
        ' the size stays near 46: 46 × 1 = 46, 4.6 × 10 = 46, 0.155 × 300 = 46.5.
        c = 0
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 46.0, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 31, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 19, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 12, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 7.7, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 4.6, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 2.9, 0)
        ' The second value is 0 for every size up to 16. It turns non-zero from size 25 upward,
        ' starting at 0.175 and easing down to 0.15 at size 300.
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.85, 0.175)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.3, 0.17)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.97, 0.17)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.66, 0.165)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.49, 0.16)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.39, 0.16)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.31, 0.155)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.25, 0.155)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.195, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.155, 0.15)
        '####################################################################################

        '####################################################################################
        secName = "3/2/3"
        ' Same 17 sizes as 3/1/1, but the AddIt values below are lower at every size; for example,
        ' size 1 gets 14.5 against 16.5.
        TABLES(cableType1).add(secName, New ArrayList)
        TABLES(cableType1).item(secName).add(1)
        TABLES(cableType1).item(secName).add(1.5)
        TABLES(cableType1).item(secName).add(2.5)
        TABLES(cableType1).item(secName).add(4)
        TABLES(cableType1).item(secName).add(6)
        TABLES(cableType1).item(secName).add(10)
        TABLES(cableType1).item(secName).add(16)
        TABLES(cableType1).item(secName).add(25)
        TABLES(cableType1).item(secName).add(35)
        TABLES(cableType1).item(secName).add(50)
        TABLES(cableType1).item(secName).add(70)
        TABLES(cableType1).item(secName).add(95)
        TABLES(cableType1).item(secName).add(120)
        TABLES(cableType1).item(secName).add(150)
        TABLES(cableType1).item(secName).add(185)
        TABLES(cableType1).item(secName).add(240)
        TABLES(cableType1).item(secName).add(300)

        ' AddIt values for this section, in the same size order; size 300 lines up with 436,
        ' against 509 in 3/1/1.
        c = 0
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 14.5)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 18.5)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 25)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 33)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 43)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 58)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 77)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 100)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 122)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 147)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 185)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 222)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 256)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 287)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 326)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 381)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 436)

        ' Every section ending in /2/3 lists exactly these AddVd pairs, just as every section
        ' ending in /1/1 shares the 3/1/1 pairs. Here the first value times size stays near 40: 40
        ' × 1 = 40 and 0.135 × 300 = 40.5.
        c = 0
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 40.0, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 26, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 16, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 10, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 6.7, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 4, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 2.5, 0)
        ' As in the /1/1 sections, the second value turns non-zero at size 25, here running from
        ' 0.15 down to 0.13.
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.6, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.15, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.84, 0.145)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.58, 0.14)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.43, 0.14)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.34, 0.135)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.27, 0.135)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.22, 0.13)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.17, 0.13)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.135, 0.13)
        '####################################################################################

        '####################################################################################
        secName = "1/1/1"
        ' Same 17 sizes again. Only the AddIt run differs from 3/1/1, since the AddVd pairs below
        ' repeat those of 3/1/1 value for value.
        TABLES(cableType1).add(secName, New ArrayList)
        TABLES(cableType1).item(secName).add(1)
        TABLES(cableType1).item(secName).add(1.5)
        TABLES(cableType1).item(secName).add(2.5)
        TABLES(cableType1).item(secName).add(4)
        TABLES(cableType1).item(secName).add(6)
        TABLES(cableType1).item(secName).add(10)
        TABLES(cableType1).item(secName).add(16)
        TABLES(cableType1).item(secName).add(25)
        TABLES(cableType1).item(secName).add(35)
        TABLES(cableType1).item(secName).add(50)
        TABLES(cableType1).item(secName).add(70)
        TABLES(cableType1).item(secName).add(95)
        TABLES(cableType1).item(secName).add(120)
        TABLES(cableType1).item(secName).add(150)
        TABLES(cableType1).item(secName).add(185)
        TABLES(cableType1).item(secName).add(240)
        TABLES(cableType1).item(secName).add(300)

        ' Higher than 3/1/1 at each size, from 18 at size 1 up to 636 at size 300.
        c = 0
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 18)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 23)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 32)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 43)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 55)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 76)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 103)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 136)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 168)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 201)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 256)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 310)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 359)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 413)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 470)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 553)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 636)

        ' Each /1/1 section lists its own copy of these pairs, so keeping them equal means editing
        ' every copy.
        c = 0
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 46.0, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 31, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 19, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 12, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 7.7, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 4.6, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 2.9, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.85, 0.175)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.3, 0.17)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.97, 0.17)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.66, 0.165)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.49, 0.16)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.39, 0.16)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.31, 0.155)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.25, 0.155)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.195, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.155, 0.15)
        '####################################################################################

        '####################################################################################
        secName = "1/2/3"
        ' Pairs with 1/1/1 the way 3/2/3 pairs with 3/1/1: the same sizes, lower AddIt values, and
        ' the shared /2/3 AddVd pairs.
        TABLES(cableType1).add(secName, New ArrayList)
        TABLES(cableType1).item(secName).add(1)
        TABLES(cableType1).item(secName).add(1.5)
        TABLES(cableType1).item(secName).add(2.5)
        TABLES(cableType1).item(secName).add(4)
        TABLES(cableType1).item(secName).add(6)
        TABLES(cableType1).item(secName).add(10)
        TABLES(cableType1).item(secName).add(16)
        TABLES(cableType1).item(secName).add(25)
        TABLES(cableType1).item(secName).add(35)
        TABLES(cableType1).item(secName).add(50)
        TABLES(cableType1).item(secName).add(70)
        TABLES(cableType1).item(secName).add(95)
        TABLES(cableType1).item(secName).add(120)
        TABLES(cableType1).item(secName).add(150)
        TABLES(cableType1).item(secName).add(185)
        TABLES(cableType1).item(secName).add(240)
        TABLES(cableType1).item(secName).add(300)

        ' Runs from 16 at size 1 to 555 at size 300, where 1/1/1 has 18 and 636.
        c = 0
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 16)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 20)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 28)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 37)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 48)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 66)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 88)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 117)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 144)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 174)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 222)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 269)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 312)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 359)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 409)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 482)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 555)
        ' Reset before the AddVd run, as in every section; without it, the run would begin from
        ' whatever c holds after the 17 AddIt calls.
        c = 0
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 40.0, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 26, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 16, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 10, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 6.7, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 4, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 2.5, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.6, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.15, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.84, 0.145)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.58, 0.14)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.43, 0.14)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.34, 0.135)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.27, 0.135)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.22, 0.13)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.17, 0.13)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.135, 0.13)
        '####################################################################################

        '####################################################################################
        secName = "11/1/1"
        ' Same 17 sizes again. This section's AddIt values are the highest of the six 17-size
        ' sections at every size.
        TABLES(cableType1).add(secName, New ArrayList)
        TABLES(cableType1).item(secName).add(1)
        TABLES(cableType1).item(secName).add(1.5)
        TABLES(cableType1).item(secName).add(2.5)
        TABLES(cableType1).item(secName).add(4)
        TABLES(cableType1).item(secName).add(6)
        TABLES(cableType1).item(secName).add(10)
        TABLES(cableType1).item(secName).add(16)
        TABLES(cableType1).item(secName).add(25)
        TABLES(cableType1).item(secName).add(35)
        TABLES(cableType1).item(secName).add(50)
        TABLES(cableType1).item(secName).add(70)
        TABLES(cableType1).item(secName).add(95)
        TABLES(cableType1).item(secName).add(120)
        TABLES(cableType1).item(secName).add(150)
        TABLES(cableType1).item(secName).add(185)
        TABLES(cableType1).item(secName).add(240)
        TABLES(cableType1).item(secName).add(300)

        ' Runs from 19.5 at size 1 to 675 at size 300; the eighth value, 144, lines up with size
        ' 25.
        c = 0
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 19.5)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 25)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 34)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 46)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 59)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 81)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 109)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 144)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 177)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 213)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 272)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 329)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 381)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 438)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 499)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 587)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 675)
        c = 0
        ' The shared /1/1 pairs again: size 1 gets 46 with 0, and size 300 gets 0.155 with 0.15.
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 46.0, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 31, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 19, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 12, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 7.7, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 4.6, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 2.9, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.85, 0.175)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.3, 0.17)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.97, 0.17)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.66, 0.165)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.49, 0.16)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.39, 0.16)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.31, 0.155)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.25, 0.155)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.195, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.155, 0.15)
        '####################################################################################

        '####################################################################################
        secName = "11/2/3"
        ' Lower counterpart of 11/1/1, with the same sizes and the shared /2/3 AddVd pairs.
        TABLES(cableType1).add(secName, New ArrayList)
        TABLES(cableType1).item(secName).add(1)
        TABLES(cableType1).item(secName).add(1.5)
        TABLES(cableType1).item(secName).add(2.5)
        TABLES(cableType1).item(secName).add(4)
        TABLES(cableType1).item(secName).add(6)
        TABLES(cableType1).item(secName).add(10)
        TABLES(cableType1).item(secName).add(16)
        TABLES(cableType1).item(secName).add(25)
        TABLES(cableType1).item(secName).add(35)
        TABLES(cableType1).item(secName).add(50)
        TABLES(cableType1).item(secName).add(70)
        TABLES(cableType1).item(secName).add(95)
        TABLES(cableType1).item(secName).add(120)
        TABLES(cableType1).item(secName).add(150)
        TABLES(cableType1).item(secName).add(185)
        TABLES(cableType1).item(secName).add(240)
        TABLES(cableType1).item(secName).add(300)

        ' Runs from 17.5 at size 1 to 593 at size 300, below 11/1/1 at every size but above 1/2/3
        ' at every size.
        c = 0
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 17.5)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 22)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 30)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 40)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 52)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 71)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 94)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 123)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 151)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 186)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 237)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 287)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 333)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 383)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 437)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 515)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 593)
        c = 0
        ' The twelfth pair, 0.43 with 0.14, lines up with the twelfth size, 95.
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 40.0, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 26, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 16, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 10, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 6.7, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 4, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 2.5, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.6, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.15, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.84, 0.145)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.58, 0.14)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.43, 0.14)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.34, 0.135)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.27, 0.135)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.22, 0.13)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.17, 0.13)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.135, 0.13)
        '####################################################################################

        '####################################################################################
        secName = "24/1/1"
        ' Unlike the sections above, this list has 13 sizes, from 4 to 240. Each run below must
        ' therefore also have exactly 13 values to keep the positions aligned.
        TABLES(cableType1).add(secName, New ArrayList)
        ' Position 1 here is size 4, so this section's first AddIt and AddVd values belong to size
        ' 4, not size 1.
        TABLES(cableType1).item(secName).add(4)
        TABLES(cableType1).item(secName).add(6)
        TABLES(cableType1).item(secName).add(10)
        TABLES(cableType1).item(secName).add(16)
        TABLES(cableType1).item(secName).add(25)
        TABLES(cableType1).item(secName).add(35)
        TABLES(cableType1).item(secName).add(50)
        TABLES(cableType1).item(secName).add(70)
        TABLES(cableType1).item(secName).add(95)
        TABLES(cableType1).item(secName).add(120)
        TABLES(cableType1).item(secName).add(150)
        TABLES(cableType1).item(secName).add(185)
        TABLES(cableType1).item(secName).add(240)
        c = 0
        ' Thirteen AddIt values; 40 belongs to size 4 and 490 to size 240.
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 40)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 51)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 66)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 91)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 119)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 144)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 175)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 222)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 269)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 312)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 355)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 417)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 490)
        c = 0
        ' These are the /1/1 pairs from size 4 onward: 12 is the value the other /1/1 sections
        ' give size 4. The run stops at 0.195, their size-240 value, leaving out their sizes 1 to
        ' 2.5 and 300.
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 12, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 7.7, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 4.6, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 2.9, 0)
        ' The fifth entry, size 25, is where the second value first turns non-zero, as in the
        ' 17-size /1/1 sections.
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.85, 0.175)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.3, 0.17)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.97, 0.17)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.66, 0.165)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.49, 0.16)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.39, 0.16)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.31, 0.155)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.25, 0.155)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.195, 0.15)
        '####################################################################################

        '####################################################################################
        secName = "24/2/3"
        ' Fifteen sizes, 1.5 to 240. The list drops size 1 and size 300 of the full list but,
        ' unlike 24/1/1, keeps 1.5 and 2.5.
        TABLES(cableType1).add(secName, New ArrayList)
        TABLES(cableType1).item(secName).add(1.5)
        TABLES(cableType1).item(secName).add(2.5)
        TABLES(cableType1).item(secName).add(4)
        TABLES(cableType1).item(secName).add(6)
        TABLES(cableType1).item(secName).add(10)
        TABLES(cableType1).item(secName).add(16)
        TABLES(cableType1).item(secName).add(25)
        TABLES(cableType1).item(secName).add(35)
        TABLES(cableType1).item(secName).add(50)
        TABLES(cableType1).item(secName).add(70)
        TABLES(cableType1).item(secName).add(95)
        TABLES(cableType1).item(secName).add(120)
        TABLES(cableType1).item(secName).add(150)
        TABLES(cableType1).item(secName).add(185)
        TABLES(cableType1).item(secName).add(240)
        c = 0
        ' 19.5 belongs to size 1.5, and the run ends with 500 at size 240.
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 19.5)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 26)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 35)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 44)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 60)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 80)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 105)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 128)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 154)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 194)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 233)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 325)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 373)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 425)
        load_data_tables17.AddIt(TABLES, cableType1, cableType, secName, c, 500)
        c = 0
        ' The shared /2/3 pairs, starting at their size-1.5 entry, 26, and ending at their
        ' size-240 entry, 0.17 with 0.13.
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 26, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 16, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 10, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 6.7, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 4, 0)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 2.5, 0)
        ' The seventh entry, size 25, is where the second value becomes non-zero.
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.6, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 1.15, 0.15)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.84, 0.145)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.58, 0.14)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.43, 0.14)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.34, 0.135)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.27, 0.135)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.22, 0.13)
        load_data_tables17.AddVd(TABLES, cableType1, cableType, secName, c, 0.17, 0.13)
        '####################################################################################
        Dim tmpDC As New Dictionary(Of Double, Double)
        ' Registered under cableType plus "_DC" before it is filled. TABLES holds a reference to
        ' this same object, so the Add calls below are visible through TABLES. A clash on this key
        ' throws after all the sections above are already in place.
        TABLES.Add(cableType & "_DC", tmpDC)
        ' Integer key literals are widened to Double by the typed Add, so a lookup with 1 or 1.0
        ' finds this entry. A duplicate key would make Add throw ArgumentException.
        tmpDC.Add(1, 46)
        tmpDC.Add(1.5, 31)
        tmpDC.Add(2.5, 18)
        tmpDC.Add(4, 12)
        tmpDC.Add(6, 7.7)
        tmpDC.Add(10, 4.6)
        tmpDC.Add(16, 2.9)
        ' Values follow the same inverse pattern as the first AddVd values of the /1/1 sections,
        ' with the product against size staying near 46; for example, 1.8 × 25 = 45.
        tmpDC.Add(25, 1.8)
        tmpDC.Add(35, 1.3)
        tmpDC.Add(50, 0.95)
        tmpDC.Add(70, 0.65)
        tmpDC.Add(95, 0.48)
        tmpDC.Add(120, 0.38)
        tmpDC.Add(150, 0.3)
        tmpDC.Add(185, 0.25)
        tmpDC.Add(240, 0.19)
        ' Seventeen keys in all, covering the full size range 1 to 300 used by the 17-size
        ' sections.
        tmpDC.Add(300, 0.15)



        ' The returned 0 carries no information; every result of this function is what it has
        ' added to TABLES.
        Return 0
    End Function

End Module
