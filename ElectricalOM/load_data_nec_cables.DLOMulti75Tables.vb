' Builds the lookup data for one cable family under two fixed TABLES keys: a table entry holding
' per-arrangement label lists, and a group entry that this code creates empty and only passes on
' to the helpers. For each of two arrangement keys, it adds 28 conductor sizes converted by
' AWGtomm2, then one AddIt pass of 28 ampere values and one AddVdOther pass of 28 voltage-drop
' value pairs, all three matched by position. The running index i is set to 0 before every pass.
' The two arrangements share their sizes, amperes and value pairs and differ only in the last
' AddVdOther argument. A DC table keyed from the group name is added last.
Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables

    ''' <summary>
    ''' Fills two entries of TABLES under fixed keys and then a DC table, so TABLES must not already
    ''' hold any of these keys. Every member call on a TABLES item is late bound, so a misspelled
    ''' member name fails only at run time.
    ''' </summary>
    Public Sub load_tablesNEC_DLO_75_MULTI_USA(ByVal TABLES As Hashtable)
        ' The table entry under this key maps each arrangement key to its list of sizes; this key
        ' and name_group are both passed to every AddIt and AddVdOther call, so those helpers can
        ' reach both entries.
        Dim name As String = "NEC-USA-DLO-75-M_A"
        Dim name_group As String = "NEC-USA-DLO-75-M_B"
        ' Hashtable.Add throws ArgumentException on an existing key, so a second load into the
        ' same TABLES stops here before anything else is added.
        TABLES.Add(name, New Hashtable)
        ' Nothing in this file writes into the name_group entry directly; it starts empty here,
        ' and any content it gets comes through AddIt or AddVdOther, which receive its key.
        TABLES.Add(name_group, New Hashtable)
        ' An Integer starts at 0 in Visual Basic, but the explicit resets before each pass keep
        ' every pass independent of whatever i holds after the earlier calls it was passed to.
        Dim i As Integer

        'labels
        Dim k As String = "1/1/1"
        ' These 28 sizes set the row order for this arrangement. The ampere and voltage-drop lists
        ' below are matched to them by position, so adding or removing a size needs a value at the
        ' same place in both lists.
        TABLES.Item(name).add(k, New ArrayList)
        ' Sizes run from smallest to largest conductor: AWG 14 down to 1, then 1/0 to 4/0, then
        ' 250 up to 1111, each converted by AWGtomm2 before it is stored. Every line looks TABLES
        ' up by name and then by k again, because the late-bound Item returns Object.
        TABLES.Item(name).item(k).add(AWGtomm2(14))
        TABLES.Item(name).item(k).add(AWGtomm2(12))
        TABLES.Item(name).item(k).add(AWGtomm2(10))
        TABLES.Item(name).item(k).add(AWGtomm2(8))
        TABLES.Item(name).item(k).add(AWGtomm2(6))
        TABLES.Item(name).item(k).add(AWGtomm2(4))
        TABLES.Item(name).item(k).add(AWGtomm2(3))
        TABLES.Item(name).item(k).add(AWGtomm2(2))
        TABLES.Item(name).item(k).add(AWGtomm2(1))
        ' 1/0 through 4/0 are passed as strings. The plain gauge numbers and the sizes from 250 up
        ' are passed as numbers.
        TABLES.Item(name).item(k).add(AWGtomm2("1/0"))
        TABLES.Item(name).item(k).add(AWGtomm2("2/0"))
        TABLES.Item(name).item(k).add(AWGtomm2("3/0"))
        TABLES.Item(name).item(k).add(AWGtomm2("4/0"))
        TABLES.Item(name).item(k).add(AWGtomm2(250))
        TABLES.Item(name).item(k).add(AWGtomm2(262))
        TABLES.Item(name).item(k).add(AWGtomm2(313))
        TABLES.Item(name).item(k).add(AWGtomm2(350))
        TABLES.Item(name).item(k).add(AWGtomm2(444))
        TABLES.Item(name).item(k).add(AWGtomm2(500))
        TABLES.Item(name).item(k).add(AWGtomm2(535))
        TABLES.Item(name).item(k).add(AWGtomm2(646))
        TABLES.Item(name).item(k).add(AWGtomm2(750))
        TABLES.Item(name).item(k).add(AWGtomm2(777))
        TABLES.Item(name).item(k).add(AWGtomm2(800))
        TABLES.Item(name).item(k).add(AWGtomm2(900))
        TABLES.Item(name).item(k).add(AWGtomm2(929))
        TABLES.Item(name).item(k).add(AWGtomm2(1000))
        ' This is label 28, the last one; the ampere and voltage-drop passes below must each make
        ' exactly 28 calls to stay aligned with it.
        TABLES.Item(name).item(k).add(AWGtomm2(1111))

        ' Each pass starts at index 0 so that its first value pairs with the first label.
        i = 0
        'add amperes
        AddIt(TABLES, name, name_group, k, i, 18)
        ' Amperes rise strictly with size, from 18 for AWG 14 in the call above to 641 for 1111.
        ' Call n pairs with label n, so the 10th call, 153, goes with 1/0.
        AddIt(TABLES, name, name_group, k, i, 28)
        AddIt(TABLES, name, name_group, k, i, 37)
        AddIt(TABLES, name, name_group, k, i, 51)
        AddIt(TABLES, name, name_group, k, i, 67)
        AddIt(TABLES, name, name_group, k, i, 87)
        AddIt(TABLES, name, name_group, k, i, 101)
        AddIt(TABLES, name, name_group, k, i, 116)
        AddIt(TABLES, name, name_group, k, i, 134)
        AddIt(TABLES, name, name_group, k, i, 153)
        AddIt(TABLES, name, name_group, k, i, 176)
        AddIt(TABLES, name, name_group, k, i, 201)
        AddIt(TABLES, name, name_group, k, i, 232)
        AddIt(TABLES, name, name_group, k, i, 267)
        AddIt(TABLES, name, name_group, k, i, 274)
        AddIt(TABLES, name, name_group, k, i, 303)
        AddIt(TABLES, name, name_group, k, i, 325)
        AddIt(TABLES, name, name_group, k, i, 371)
        AddIt(TABLES, name, name_group, k, i, 396)
        AddIt(TABLES, name, name_group, k, i, 409)
        AddIt(TABLES, name, name_group, k, i, 469)
        AddIt(TABLES, name, name_group, k, i, 513)
        AddIt(TABLES, name, name_group, k, i, 517)
        AddIt(TABLES, name, name_group, k, i, 530)
        AddIt(TABLES, name, name_group, k, i, 562)
        AddIt(TABLES, name, name_group, k, i, 565)
        AddIt(TABLES, name, name_group, k, i, 605)
        AddIt(TABLES, name, name_group, k, i, 641)

        ' Starts again at index 0 so the voltage-drop values line up with the same labels as the
        ' amperes.
        i = 0
        'add vd
        AddVdOther(TABLES, name, name_group, k, i, 10.2, 0.15833333333333333, 2)
        ' Each row gives two per-size values and a last argument of 2 that is the same on all 28
        ' rows of "1/1/1". The first value falls strictly with size, from 10.2 on AWG 14 above to
        ' 0.045 on 1111. The second does not always fall: 0.1425 on AWG 8 is higher than 0.1367 on
        ' AWG 10.
        AddVdOther(TABLES, name, name_group, k, i, 6.6, 0.1475, 2)
        AddVdOther(TABLES, name, name_group, k, i, 3.9, 0.1366666666666667, 2)
        AddVdOther(TABLES, name, name_group, k, i, 2.56, 0.14250000000000002, 2)
        AddVdOther(TABLES, name, name_group, k, i, 1.61, 0.13916666666666666, 2)
        AddVdOther(TABLES, name, name_group, k, i, 1.02, 0.13083333333333333, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.82, 0.12833333333333333, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.62, 0.12333333333333332, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.49, 0.12583333333333332, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.39, 0.11999999999999998, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.33, 0.11749999999999998, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.253, 0.115, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.203, 0.1125, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.171, 0.1125, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.165, 0.1125, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.139, 0.1125, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.125, 0.10916666666666668, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.1, 0.10916666666666668, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.089, 0.10666666666666667, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.084, 0.10666666666666667, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.071, 0.10666666666666667, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.062, 0.10416666666666667, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.061, 0.10416666666666667, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.059, 0.10416666666666667, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.054, 0.10416666666666667, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.053, 0.10416666666666667, 2)
        AddVdOther(TABLES, name, name_group, k, i, 0.049, 0.10083333333333333, 2)
        ' Row 28 pairs with size 1111. A 29th row here would have no label to match.
        AddVdOther(TABLES, name, name_group, k, i, 0.045, 0.10083333333333333, 2)

        'labels
        k = "1/2/3"
        ' A second key under the same table entry. Reusing "1/1/1" would make Add throw.
        TABLES.Item(name).add(k, New ArrayList)
        ' The same 28 sizes as the "1/1/1" list, built into a new ArrayList of its own, so a later
        ' change to one arrangement's list does not touch the other.
        TABLES.Item(name).item(k).add(AWGtomm2(14))
        TABLES.Item(name).item(k).add(AWGtomm2(12))
        TABLES.Item(name).item(k).add(AWGtomm2(10))
        TABLES.Item(name).item(k).add(AWGtomm2(8))
        TABLES.Item(name).item(k).add(AWGtomm2(6))
        TABLES.Item(name).item(k).add(AWGtomm2(4))
        TABLES.Item(name).item(k).add(AWGtomm2(3))
        TABLES.Item(name).item(k).add(AWGtomm2(2))
        TABLES.Item(name).item(k).add(AWGtomm2(1))
        TABLES.Item(name).item(k).add(AWGtomm2("1/0"))
        TABLES.Item(name).item(k).add(AWGtomm2("2/0"))
        TABLES.Item(name).item(k).add(AWGtomm2("3/0"))
        TABLES.Item(name).item(k).add(AWGtomm2("4/0"))
        TABLES.Item(name).item(k).add(AWGtomm2(250))
        TABLES.Item(name).item(k).add(AWGtomm2(262))
        TABLES.Item(name).item(k).add(AWGtomm2(313))
        TABLES.Item(name).item(k).add(AWGtomm2(350))
        TABLES.Item(name).item(k).add(AWGtomm2(444))
        TABLES.Item(name).item(k).add(AWGtomm2(500))
        TABLES.Item(name).item(k).add(AWGtomm2(535))
        TABLES.Item(name).item(k).add(AWGtomm2(646))
        TABLES.Item(name).item(k).add(AWGtomm2(750))
        TABLES.Item(name).item(k).add(AWGtomm2(777))
        TABLES.Item(name).item(k).add(AWGtomm2(800))
        TABLES.Item(name).item(k).add(AWGtomm2(900))
        TABLES.Item(name).item(k).add(AWGtomm2(929))
        TABLES.Item(name).item(k).add(AWGtomm2(1000))
        TABLES.Item(name).item(k).add(AWGtomm2(1111))

        ' Reset again before this arrangement's amperes. These 28 values are the same as in the
        ' "1/1/1" pass, so in this table both arrangements carry equal amperes for each size.
        i = 0
        'add amperes
        AddIt(TABLES, name, name_group, k, i, 18)
        AddIt(TABLES, name, name_group, k, i, 28)
        AddIt(TABLES, name, name_group, k, i, 37)
        AddIt(TABLES, name, name_group, k, i, 51)
        AddIt(TABLES, name, name_group, k, i, 67)
        AddIt(TABLES, name, name_group, k, i, 87)
        AddIt(TABLES, name, name_group, k, i, 101)
        AddIt(TABLES, name, name_group, k, i, 116)
        AddIt(TABLES, name, name_group, k, i, 134)
        AddIt(TABLES, name, name_group, k, i, 153)
        AddIt(TABLES, name, name_group, k, i, 176)
        AddIt(TABLES, name, name_group, k, i, 201)
        AddIt(TABLES, name, name_group, k, i, 232)
        AddIt(TABLES, name, name_group, k, i, 267)
        AddIt(TABLES, name, name_group, k, i, 274)
        AddIt(TABLES, name, name_group, k, i, 303)
        AddIt(TABLES, name, name_group, k, i, 325)
        AddIt(TABLES, name, name_group, k, i, 371)
        AddIt(TABLES, name, name_group, k, i, 396)
        AddIt(TABLES, name, name_group, k, i, 409)
        AddIt(TABLES, name, name_group, k, i, 469)
        AddIt(TABLES, name, name_group, k, i, 513)
        AddIt(TABLES, name, name_group, k, i, 517)
        AddIt(TABLES, name, name_group, k, i, 530)
        AddIt(TABLES, name, name_group, k, i, 562)
        AddIt(TABLES, name, name_group, k, i, 565)
        AddIt(TABLES, name, name_group, k, i, 605)
        AddIt(TABLES, name, name_group, k, i, 641)

        ' Reset so this arrangement's voltage-drop rows also start at the first label, AWG 14.
        i = 0
        'add vd
        AddVdOther(TABLES, name, name_group, k, i, 10.2, 0.15833333333333333, Math.Sqrt(3))
        ' From here on, the value pairs repeat those of "1/1/1" row for row. Only the final
        ' argument changes, from 2 to Math.Sqrt(3), about 1.732, which is 0.866 of the earlier
        ' value. For example, row 2 (6.6 and 0.1475, for AWG 12) now comes with 1.732 instead of
        ' 2.
        AddVdOther(TABLES, name, name_group, k, i, 6.6, 0.1475, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 3.9, 0.1366666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 2.56, 0.14250000000000002, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 1.61, 0.13916666666666666, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 1.02, 0.13083333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.82, 0.12833333333333333, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.62, 0.12333333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.49, 0.12583333333333332, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.39, 0.11999999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.33, 0.11749999999999998, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.253, 0.115, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.203, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.171, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.165, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.139, 0.1125, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.125, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.1, 0.10916666666666668, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.089, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.084, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.071, 0.10666666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.062, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.061, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.059, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.054, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.053, 0.10416666666666667, Math.Sqrt(3))
        AddVdOther(TABLES, name, name_group, k, i, 0.049, 0.10083333333333333, Math.Sqrt(3))
        ' Row 28 of "1/2/3". After it, both arrangement keys hold 28 sizes, each matched by 28
        ' ampere calls and 28 voltage-drop calls.
        AddVdOther(TABLES, name, name_group, k, i, 0.045, 0.10083333333333333, Math.Sqrt(3))

        ' The DC key is built from name_group, so renaming name_group also renames the DC table.
        Call AddDCtoTables(TABLES, name_group & "_DC", False, True)
    End Sub

End Module
