' Fills a caller's Hashtable with lookup data stored under two table keys. For each section key,
' it first stores an ArrayList of sizes in tb1's inner table. It then passes one value per size
' through AddIt and one through AddVd; each helper receives both table keys, the section and a
' shared index variable. Within a section, the AddIt calls and the AddVd calls each match the list
' length (5, 14, 15 and 15). A separate Dictionary mapping size to one value is added last under
' tb2's key plus "_DC".
Partial Module load_elandcables

    ''' <summary>
    ''' Returns 0 on its only exit, and with no As clause the return type is Object. TABLES is
    ''' filled in place, so callers read the Hashtable they passed in, not the result.
    ''' </summary>
    Friend Function load_tablesEland_NEW_Rubber85Multi(ByVal TABLES As Hashtable)


        Dim tb1 As String = "Eland_NEW_H07-4H2-M.16A"
        Dim tb2 As String = "Eland_NEW_H07-4H2-M.16B"
        ' Hashtable.Add throws ArgumentException when the key is already present, so a second call
        ' on the same TABLES fails here before anything else is added.
        TABLES.Add(tb1, New Hashtable)
        ' Nothing adds to tb2's inner table directly in this method; only AddIt and AddVd, which
        ' receive both keys, can put entries in it.
        TABLES.Add(tb2, New Hashtable)
        Dim index As Integer = 0
        Dim Section As String = "1/1/1"
        ' TABLES(tb1) comes back as Object, so Add and Item are late-bound calls resolved on the
        ' inner Hashtable at run time. Section and section name the same variable, because
        ' identifiers ignore case.
        TABLES(tb1).add(Section, New ArrayList)
        TABLES(tb1).item(section).add(4)
        TABLES(tb1).item(section).add(6)
        TABLES(tb1).item(section).add(10)
        TABLES(tb1).item(section).add(16)
        TABLES(tb1).item(section).add(25)

        ' index is set back to zero before each run of AddIt or AddVd calls, and that one variable
        ' is handed to every call in the run. The values are given in the same number and order as
        ' the sizes above.
        index = 0
        AddIt(TABLES, tb1, tb2, section, index, 41)
        AddIt(TABLES, tb1, tb2, section, index, 53)
        AddIt(TABLES, tb1, tb2, section, index, 73)
        AddIt(TABLES, tb1, tb2, section, index, 99)
        AddIt(TABLES, tb1, tb2, section, index, 131)

        index = 0
        AddVd(TABLES, tb1, tb2, section, index, 13)
        AddVd(TABLES, tb1, tb2, section, index, 8.4)
        AddVd(TABLES, tb1, tb2, section, index, 5)
        AddVd(TABLES, tb1, tb2, section, index, 3.1)
        ' The second argument first appears at size 25 in this section and in both 24/ sections,
        ' but at size 50 in 1/2/3. Every earlier entry passes only one value.
        AddVd(TABLES, tb1, tb2, section, index, 2, 0.175)


        'HOW MANY PAIRS IN A CABLE
        Section = "1/2/3"
        ' Reassigning Section gives tb1's table a new key; reusing an existing section key would
        ' make this Add throw.
        TABLES(tb1).add(Section, New ArrayList)
        TABLES(tb1).item(section).add(4)
        TABLES(tb1).item(section).add(6)
        TABLES(tb1).item(section).add(10)
        TABLES(tb1).item(section).add(16)
        TABLES(tb1).item(section).add(25)
        TABLES(tb1).item(section).add(35)
        TABLES(tb1).item(section).add(50)
        TABLES(tb1).item(section).add(70)
        TABLES(tb1).item(section).add(95)
        TABLES(tb1).item(section).add(120)
        TABLES(tb1).item(section).add(150)
        TABLES(tb1).item(section).add(185)
        TABLES(tb1).item(section).add(240)
        TABLES(tb1).item(section).add(300)

        ' Fourteen values, one per size from 4 to 300, in list order.
        index = 0
        AddIt(TABLES, tb1, tb2, section, index, 36)
        AddIt(TABLES, tb1, tb2, section, index, 47)
        AddIt(TABLES, tb1, tb2, section, index, 64)
        AddIt(TABLES, tb1, tb2, section, index, 86)
        AddIt(TABLES, tb1, tb2, section, index, 114)
        AddIt(TABLES, tb1, tb2, section, index, 140)
        AddIt(TABLES, tb1, tb2, section, index, 170)
        AddIt(TABLES, tb1, tb2, section, index, 216)
        AddIt(TABLES, tb1, tb2, section, index, 262)
        AddIt(TABLES, tb1, tb2, section, index, 303)
        AddIt(TABLES, tb1, tb2, section, index, 348)
        AddIt(TABLES, tb1, tb2, section, index, 397)
        AddIt(TABLES, tb1, tb2, section, index, 467)
        AddIt(TABLES, tb1, tb2, section, index, 537)

        index = 0
        AddVd(TABLES, tb1, tb2, section, index, 11)
        AddVd(TABLES, tb1, tb2, section, index, 7.3)
        AddVd(TABLES, tb1, tb2, section, index, 4.3)
        AddVd(TABLES, tb1, tb2, section, index, 2.7)
        ' From size 50 onward, every entry in this section carries the second argument.
        AddVd(TABLES, tb1, tb2, section, index, 1.7, 0.15)
        AddVd(TABLES, tb1, tb2, section, index, 1.2, 0.15)
        AddVd(TABLES, tb1, tb2, section, index, 0.9, 0.145)
        AddVd(TABLES, tb1, tb2, section, index, 0.61, 0.14)
        AddVd(TABLES, tb1, tb2, section, index, 0.46, 0.135)
        AddVd(TABLES, tb1, tb2, section, index, 0.36, 0.135)
        AddVd(TABLES, tb1, tb2, section, index, 0.29, 0.135)
        AddVd(TABLES, tb1, tb2, section, index, 0.24, 0.13)
        AddVd(TABLES, tb1, tb2, section, index, 0.185, 0.13)
        AddVd(TABLES, tb1, tb2, section, index, 0.145, 0.125)


        'HOW MANY PAIRS IN A CABLE
        Section = "24/1/1"
        ' The Call keyword changes nothing about these calls. This list starts at 1.5 and 2.5, so
        ' it holds 15 sizes against 14 in 1/2/3, even though it stops at 240 rather than 300.
        Call TABLES(tb1).add(Section, New ArrayList)
        Call TABLES(tb1).item(section).add(1.5)
        Call TABLES(tb1).item(section).add(2.5)
        Call TABLES(tb1).item(section).add(4)
        Call TABLES(tb1).item(section).add(6)
        Call TABLES(tb1).item(section).add(10)
        Call TABLES(tb1).item(section).add(16)
        Call TABLES(tb1).item(section).add(25)
        Call TABLES(tb1).item(section).add(35)
        Call TABLES(tb1).item(section).add(50)
        Call TABLES(tb1).item(section).add(70)
        Call TABLES(tb1).item(section).add(95)
        Call TABLES(tb1).item(section).add(120)
        Call TABLES(tb1).item(section).add(150)
        Call TABLES(tb1).item(section).add(185)
        Call TABLES(tb1).item(section).add(240)


        ' Fifteen values, one per size from 1.5 to 240.
        index = 0
        AddIt(TABLES, tb1, tb2, section, index, 23)
        AddIt(TABLES, tb1, tb2, section, index, 30)
        AddIt(TABLES, tb1, tb2, section, index, 39)
        AddIt(TABLES, tb1, tb2, section, index, 49)
        AddIt(TABLES, tb1, tb2, section, index, 66)
        AddIt(TABLES, tb1, tb2, section, index, 86)
        AddIt(TABLES, tb1, tb2, section, index, 111)
        AddIt(TABLES, tb1, tb2, section, index, 136)
        AddIt(TABLES, tb1, tb2, section, index, 168)
        AddIt(TABLES, tb1, tb2, section, index, 207)
        AddIt(TABLES, tb1, tb2, section, index, 245)
        AddIt(TABLES, tb1, tb2, section, index, 284)
        AddIt(TABLES, tb1, tb2, section, index, 324)
        AddIt(TABLES, tb1, tb2, section, index, 364)
        AddIt(TABLES, tb1, tb2, section, index, 428)

        index = 0
        AddVd(TABLES, tb1, tb2, section, index, 34.88)
        AddVd(TABLES, tb1, tb2, section, index, 20.71)
        AddVd(TABLES, tb1, tb2, section, index, 13.2)
        AddVd(TABLES, tb1, tb2, section, index, 8.5)
        AddVd(TABLES, tb1, tb2, section, index, 5.1)
        AddVd(TABLES, tb1, tb2, section, index, 3.2)
        AddVd(TABLES, tb1, tb2, section, index, 2.03, 0.175)
        ' These long decimals are passed as Double literals exactly as written. This first
        ' argument, about 1.4077, is not the 1.42 stored for size 35 in the _DC dictionary below.
        AddVd(TABLES, tb1, tb2, section, index, 1.4076921199999999, 0.17307689999999998)
        AddVd(TABLES, tb1, tb2, section, index, 1.04999986, 0.16730767)
        AddVd(TABLES, tb1, tb2, section, index, 0.71538452, 0.16153844)
        AddVd(TABLES, tb1, tb2, section, index, 0.54230762, 0.15576921)
        AddVd(TABLES, tb1, tb2, section, index, 0.42692302, 0.15576921)
        AddVd(TABLES, tb1, tb2, section, index, 0.33461534, 0.14999998)
        AddVd(TABLES, tb1, tb2, section, index, 0.27692303999999995, 0.14999998)
        AddVd(TABLES, tb1, tb2, section, index, 0.21692304799999998, 0.14999998)

        'HOW MANY PAIRS IN A CABLE
        Section = "24/2/3"
        Call TABLES(tb1).add(Section, New ArrayList)
        Call TABLES(tb1).item(section).add(1.5)
        Call TABLES(tb1).item(section).add(2.5)
        Call TABLES(tb1).item(section).add(4)
        Call TABLES(tb1).item(section).add(6)
        Call TABLES(tb1).item(section).add(10)
        Call TABLES(tb1).item(section).add(16)
        Call TABLES(tb1).item(section).add(25)
        Call TABLES(tb1).item(section).add(35)
        Call TABLES(tb1).item(section).add(50)
        Call TABLES(tb1).item(section).add(70)
        Call TABLES(tb1).item(section).add(95)
        Call TABLES(tb1).item(section).add(120)
        Call TABLES(tb1).item(section).add(150)
        Call TABLES(tb1).item(section).add(185)
        Call TABLES(tb1).item(section).add(240)

        ' Fifteen values again; at each position they are lower than those for 24/1/1, for example
        ' 19 against 23 at size 1.5.
        index = 0
        AddIt(TABLES, tb1, tb2, section, index, 19)
        AddIt(TABLES, tb1, tb2, section, index, 25)
        AddIt(TABLES, tb1, tb2, section, index, 32)
        AddIt(TABLES, tb1, tb2, section, index, 41)
        AddIt(TABLES, tb1, tb2, section, index, 55)
        AddIt(TABLES, tb1, tb2, section, index, 72)
        AddIt(TABLES, tb1, tb2, section, index, 93)
        AddIt(TABLES, tb1, tb2, section, index, 114)
        AddIt(TABLES, tb1, tb2, section, index, 141)
        AddIt(TABLES, tb1, tb2, section, index, 174)
        AddIt(TABLES, tb1, tb2, section, index, 206)
        AddIt(TABLES, tb1, tb2, section, index, 238)
        AddIt(TABLES, tb1, tb2, section, index, 272)
        AddIt(TABLES, tb1, tb2, section, index, 306)
        AddIt(TABLES, tb1, tb2, section, index, 360)

        index = 0
        ' At each position the first argument is below its 24/1/1 counterpart, for example 1.73
        ' against 2.03 at size 25.
        AddVd(TABLES, tb1, tb2, section, index, 29.430000000000003)
        AddVd(TABLES, tb1, tb2, section, index, 17.44)
        AddVd(TABLES, tb1, tb2, section, index, 11.1)
        AddVd(TABLES, tb1, tb2, section, index, 7.4)
        AddVd(TABLES, tb1, tb2, section, index, 4.4)
        AddVd(TABLES, tb1, tb2, section, index, 2.7)
        AddVd(TABLES, tb1, tb2, section, index, 1.73, 0.15)
        AddVd(TABLES, tb1, tb2, section, index, 1.22, 0.15)
        AddVd(TABLES, tb1, tb2, section, index, 0.91, 0.145)
        AddVd(TABLES, tb1, tb2, section, index, 0.62, 0.14)
        AddVd(TABLES, tb1, tb2, section, index, 0.47, 0.135)
        AddVd(TABLES, tb1, tb2, section, index, 0.37, 0.135)
        AddVd(TABLES, tb1, tb2, section, index, 0.29, 0.13)
        AddVd(TABLES, tb1, tb2, section, index, 0.24, 0.13)
        AddVd(TABLES, tb1, tb2, section, index, 0.188, 0.13)

        ' HH is stored in TABLES before it is filled. The Dictionary is a reference type, so the
        ' Add calls below still reach the stored object.
        Dim HH As New Dictionary(Of Double, Double)
        ' The "_DC" entry sits at the top level of TABLES beside tb1 and tb2, not inside tb2's
        ' table, and it is a Dictionary(Of Double, Double) rather than a Hashtable.
        TABLES.Add(tb2 & "_DC", HH)
        ' The keys are the 15 sizes of the 24/ sections. The first seven values equal the first
        ' seven AddVd values of 24/1/1; for example, 1.5 maps to 34.88 and 25 to 2.03. A repeated
        ' key would make Dictionary.Add throw.
        HH.Add(1.5, 34.88)
        HH.Add(2.5, 20.71)
        HH.Add(4, 13.2)
        HH.Add(6, 8.5)
        HH.Add(10, 5.1)
        HH.Add(16, 3.2)
        HH.Add(25, 2.03)
        HH.Add(35, 1.42)
        HH.Add(50, 1)
        HH.Add(70, 0.71)
        HH.Add(95, 0.54)
        HH.Add(120, 0.42)
        HH.Add(150, 0.34)
        HH.Add(185, 0.27)
        HH.Add(240, 0.21)
        Return 0
    End Function

End Module
