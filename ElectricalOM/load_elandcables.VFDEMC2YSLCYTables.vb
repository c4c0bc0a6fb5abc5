' Fills a caller-supplied Hashtable in place with lookup data for one cable family, adding two
' nested Hashtables under fixed names. Two arrangements are built, keyed "1/1/1" and "1/2/3". Each
' gets a 15-entry list of numbers, then 15 AddIt calls and 15 AddVdOther calls that receive both
' table names, the current key and a shared counter. The local key and counter are the only state
' carried between steps. Each block must therefore set key before its calls and reset counter
' before each series. The caller sees the results only through the changed TABLES argument.
Partial Module load_elandcables
    ''' <summary>
    ''' Hashtable.Add throws ArgumentException on a duplicate key, so this can run only once per
    ''' TABLES instance. A second call fails at the first Add, before anything is changed.
    ''' </summary>
    Friend Function load_tablesVFD_EMC_2YSLCY(ByVal TABLES As Hashtable) As Object
        Dim item_data = "VFD-EMC-2YSLCY_A"
        Dim item_data_B = "VFD-EMC-2YSLCY_B"

        ' Values taken back out of TABLES are typed Object, so every later .add and .item call on
        ' them is late-bound and needs Option Strict Off. A misspelled member fails only at run
        ' time.
        TABLES.Add(item_data, New Hashtable)
        ' The B table starts empty and gets no direct entries here; it is only handed on to AddIt
        ' and AddVdOther.
        TABLES.Add(item_data_B, New Hashtable)


        Dim counter = 0
        ' This one variable is reused for both arrangements, so calls pick up whichever key was
        ' assigned last.
        Dim key As String = "1/1/1"
        'add  key
        TABLES(item_data).add(key, New ArrayList)
        'section
        TABLES(item_data).item(key).add(0.75) '1.5 mm2
        TABLES(item_data).item(key).add(1.5) '1.5 mm2
        TABLES(item_data).item(key).add(2.25) '2.5mm2
        TABLES(item_data).item(key).add(3) '4 mm2
        TABLES(item_data).item(key).add(4.5) '6 mm2
        TABLES(item_data).item(key).add(7.5) '7.5 mm2
        TABLES(item_data).item(key).add(12) '10 mm2
        TABLES(item_data).item(key).add(18) '18 mm2
        TABLES(item_data).item(key).add(30) '25 mm2
        ' The 0.003 offset here, and the same offset on 48.003, keeps this list strictly
        ' increasing with all 15 values distinct.
        TABLES(item_data).item(key).add(30.003) '25 mm2
        TABLES(item_data).item(key).add(48) '35 mm2
        TABLES(item_data).item(key).add(48.003) '35 mm2
        TABLES(item_data).item(key).add(75) ' 65 mm2
        TABLES(item_data).item(key).add(105) 'mm2
        TABLES(item_data).item(key).add(150) 'mm2


        ' The in_cpc list is created once, under item_data only, with no counterpart for "1/2/3".
        ' It holds the same values as the 1/1/1 list, except that 30 and 48 each appear twice
        ' exactly.
        TABLES(item_data).add("in_cpc", New ArrayList)
        'section
        TABLES(item_data).item("in_cpc").add(0.75) '1.5 mm2
        TABLES(item_data).item("in_cpc").add(1.5) '1.5 mm2
        TABLES(item_data).item("in_cpc").add(2.25) '2.5mm2
        TABLES(item_data).item("in_cpc").add(3) '4 mm2
        TABLES(item_data).item("in_cpc").add(4.5) '6 mm2
        TABLES(item_data).item("in_cpc").add(7.5) '7.5 mm2
        TABLES(item_data).item("in_cpc").add(12) '10 mm2
        TABLES(item_data).item("in_cpc").add(18) '18 mm2
        TABLES(item_data).item("in_cpc").add(30) '25 mm2
        TABLES(item_data).item("in_cpc").add(30) '25 mm2
        TABLES(item_data).item("in_cpc").add(48) '35 mm2
        TABLES(item_data).item("in_cpc").add(48) '35 mm2
        TABLES(item_data).item("in_cpc").add(75) ' 65 mm2
        TABLES(item_data).item("in_cpc").add(105) 'mm2
        TABLES(item_data).item("in_cpc").add(150) 'mm2
        ' Counter is set back to 0 so the AddIt series starts from 0, whatever the list-building
        ' above did.
        counter = 0

        ' The last argument rises from 18 to 453 across 15 calls, the same count as the entries in
        ' the key list.
        AddIt(TABLES, item_data, item_data_B, key, counter, 18) '1.5 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 26) '2.5 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 34) '4 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 44) '6 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 61) '10 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 82) '16 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 108) '25 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 135) '35mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 168) '50 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 207) '70 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 250) '95 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 292) '120 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 335) '150 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 382) '185 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 453) '240mm^2

        ' Reset again so the AddVdOther series also begins at 0, whatever value the AddIt calls
        ' left in counter.
        counter = 0
        ' The second numeric argument is 0 in every call, and the first falls from 15.91 to 0.1.
        ' The third is a different literal per row here, while the 1/2/3 block passes the same
        ' Math.Sqrt(3), about 1.732, to all 15 calls.
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 15.91, 0, 4) '1.5mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 9.55, 0, 3.3333333333333335) '2.5mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 5.92, 0, 3.5555555555555554) '4mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 3.95, 0, 4) ' 6mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 2.29, 0, 4.444444444444445) '10mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 1.45, 0, 4.266666666666667) '16 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.93, 0, 4.166666666666667) '25 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.66, 0, 3.888888888888889) '35 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.46, 0, 3.3333333333333335) '50 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.33, 0, 4.666666666666667) '70 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.25, 0, 3.9583333333333335) '95 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.19, 0, 5) '120 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.15, 0, 4) '150 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.13, 0, 3.5238095238095237) '185 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.1, 0, 3.2) '240 mm^2


        ' The assignment must come before the Add on the next line and before both helper series,
        ' since all of them read key.
        key = "1/2/3"
        ' This list runs strictly upward from 1.5 to 240 in 15 entries with no offset duplicates,
        ' matching the 15 calls in each series below.
        TABLES(item_data).add(key, New ArrayList)
        'section
        TABLES(item_data).item(key).add(1.5) '1.5 mm2
        TABLES(item_data).item(key).add(2.5)
        TABLES(item_data).item(key).add(4)
        TABLES(item_data).item(key).add(6)
        TABLES(item_data).item(key).add(10)
        TABLES(item_data).item(key).add(16)
        TABLES(item_data).item(key).add(25)
        TABLES(item_data).item(key).add(35)
        TABLES(item_data).item(key).add(50)
        TABLES(item_data).item(key).add(70)
        TABLES(item_data).item(key).add(95)
        TABLES(item_data).item(key).add(120)
        TABLES(item_data).item(key).add(150)
        TABLES(item_data).item(key).add(185)
        TABLES(item_data).item(key).add(240)

        ' These AddIt arguments are identical to the 1/1/1 series; only key differs.
        counter = 0
        AddIt(TABLES, item_data, item_data_B, key, counter, 18) '1.5 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 26) '2.5 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 34) '4 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 44) '6 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 61) '10 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 82) '16 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 108) '25 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 135) '35 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 168) '50 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 207) '70 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 250) '95 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 292) '120 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 335) '150 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 382) '185 mm^2
        AddIt(TABLES, item_data, item_data_B, key, counter, 453) '240 mm^2
        counter = 0
        ' The first arguments repeat the 1/1/1 series exactly; only the constant third argument
        ' differs.
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 15.91, 0, Math.Sqrt(3)) '1.5mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 9.55, 0, Math.Sqrt(3)) '2.5mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 5.92, 0, Math.Sqrt(3)) '4mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 3.95, 0, Math.Sqrt(3)) ' 6mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 2.29, 0, Math.Sqrt(3)) '10mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 1.45, 0, Math.Sqrt(3)) '16 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.93, 0, Math.Sqrt(3)) '25 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.66, 0, Math.Sqrt(3)) '35 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.46, 0, Math.Sqrt(3)) '50 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.33, 0, Math.Sqrt(3)) '70 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.25, 0, Math.Sqrt(3)) '95 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.19, 0, Math.Sqrt(3)) '120 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.15, 0, Math.Sqrt(3)) '150 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.13, 0, Math.Sqrt(3)) '185 mm^2
        AddVdOther(TABLES, item_data, item_data_B, key, counter, 0.1, 0, Math.Sqrt(3)) '240 mm^2


        ' The result is always the Integer 0 and carries no data; everything built lives in
        ' TABLES.
        Return 0
    End Function


End Module
