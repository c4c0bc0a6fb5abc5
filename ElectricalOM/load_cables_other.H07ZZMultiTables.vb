' Fills a shared Hashtable with lookup data for one cable family. It creates two nested
' Hashtables, one per table name, and a Dictionary for DC values. For each of two string keys, it
' stores an ArrayList of 17 cross sections in table A. It then passes that key, a running index
' and one value per section to AddIt, AddVdOther and AddVd, and each of these calls also receives
' both table names. The first three Vd rows go through AddVdOther with the factor f0, and the rest
' go through AddVd with two numbers each, while the DC Dictionary is filled directly, keyed by
' section.
Imports System.Reflection

Partial Module load_cables_other
    ''' <summary>
    ''' Fills TABLES in place and returns 0, so callers read the data back from TABLES by name
    ''' rather than from the return value. Hashtable.Add throws on a key that is already present, so
    ''' a second call with the same TABLES fails at the first Add.
    ''' </summary>
    Friend Function load_tablesH07ZZ_M(ByVal TABLES As Hashtable) As Object

        Dim table_nameA As String = "H07ZZ_M_A"
        Dim table_nameB As String = "H07ZZ_M_B"
        Dim f0 As Double

        ' TABLES.Item returns Object, so the .add and .item calls on these entries below are
        ' late-bound and need Option Strict Off.
        TABLES.Add(table_nameA, New Hashtable)

        ' Table B is not written directly here; it is handed to each helper call together with
        ' table A.
        TABLES.Add(table_nameB, New Hashtable)

        Dim index As Integer = 0
        ' data is the key shared by the section list in table A and by every helper call that
        ' follows, until it is reassigned for the next group.
        Dim data As String = "1/1/1"


        'A

        TABLES.Item(table_nameA).add(data, New ArrayList)

        ' Seventeen sections are added in ascending order, from 1 to 300; each later series in
        ' this group also has seventeen calls, one per listed section.
        TABLES.Item(table_nameA).item(data).add(1)

        TABLES.Item(table_nameA).item(data).add(1.5)

        TABLES.Item(table_nameA).item(data).add(2.5)

        TABLES.Item(table_nameA).item(data).add(4)

        TABLES.Item(table_nameA).item(data).add(6)

        TABLES.Item(table_nameA).item(data).add(10)

        TABLES.Item(table_nameA).item(data).add(16)

        TABLES.Item(table_nameA).item(data).add(25)

        TABLES.Item(table_nameA).item(data).add(35)

        TABLES.Item(table_nameA).item(data).add(50)

        TABLES.Item(table_nameA).item(data).add(70)

        TABLES.Item(table_nameA).item(data).add(95)

        TABLES.Item(table_nameA).item(data).add(120)

        TABLES.Item(table_nameA).item(data).add(150)

        TABLES.Item(table_nameA).item(data).add(185)

        TABLES.Item(table_nameA).item(data).add(240)

        TABLES.Item(table_nameA).item(data).add(300)

        'Imax (Control and Power)
        index = 0

        '10 °C
        AddIt(TABLES, table_nameA, table_nameB, data, index, 10)
        ' Each AddIt call passes one current value for the next section in list order, 10 for
        ' section 1 and 16 for 1.5, up to 560 for 300; index, set to 0 just above, goes with every
        ' call.
        AddIt(TABLES, table_nameA, table_nameB, data, index, 16)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 25)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 42)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 55)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 76)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 103)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 136)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 146)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 177)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 225)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 273)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 316)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 363)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 414)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 487)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 560)

        'Vd Phase - Phase

        index = 0
        ' f0 is set once here and reused for the second key and for the DC table below; it is
        ' applied only to the three smallest sections.
        f0 = 1.09 'k1 value

        '20 °C
        AddVdOther(TABLES, table_nameA, table_nameB, data, index, 46, 0, f0)
        ' AddVdOther gets f0 alongside the base value for sections 1, 1.5 and 2.5; the DC table
        ' below stores the same three base values already multiplied by f0.
        AddVdOther(TABLES, table_nameA, table_nameB, data, index, 32, 0, f0)
        AddVdOther(TABLES, table_nameA, table_nameB, data, index, 19, 0, f0)

        '20 °C
        AddVd(TABLES, table_nameA, table_nameB, data, index, 13.2, 0)
        ' From section 4 on, AddVd takes two numbers per section; the second is 0 up to section 16
        ' and nonzero from 25 upward.
        AddVd(TABLES, table_nameA, table_nameB, data, index, 8.5, 0)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 5.1, 0)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 3.2, 0)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 2.03, 0.175)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 1.4076921199999999, 0.17307689999999998)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 1.04999986, 0.16730767)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.71538452, 0.16153844)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.54230762, 0.15576921)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.42692302, 0.15576921)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.33461534, 0.14999998)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.27692303999999995, 0.14999998)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.21692304799999998, 0.14999998)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.169615362, 0.14423075)

        'A

        data = "1/2/3"

        ' Repeats the layout of the first key with the same 17 sections; Add throws if this key
        ' already exists in table A.
        TABLES.Item(table_nameA).add(data, New ArrayList)

        TABLES.Item(table_nameA).item(data).add(1)

        TABLES.Item(table_nameA).item(data).add(1.5)

        TABLES.Item(table_nameA).item(data).add(2.5)

        TABLES.Item(table_nameA).item(data).add(4)

        TABLES.Item(table_nameA).item(data).add(6)

        TABLES.Item(table_nameA).item(data).add(10)

        TABLES.Item(table_nameA).item(data).add(16)

        TABLES.Item(table_nameA).item(data).add(25)

        TABLES.Item(table_nameA).item(data).add(35)

        TABLES.Item(table_nameA).item(data).add(50)

        TABLES.Item(table_nameA).item(data).add(70)

        TABLES.Item(table_nameA).item(data).add(95)

        TABLES.Item(table_nameA).item(data).add(120)

        TABLES.Item(table_nameA).item(data).add(150)

        TABLES.Item(table_nameA).item(data).add(185)

        TABLES.Item(table_nameA).item(data).add(240)

        TABLES.Item(table_nameA).item(data).add(300)

        'Imax (Control and Power)
        index = 0
        '10 °C
        AddIt(TABLES, table_nameA, table_nameB, data, index, 10)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 16)
        ' These currents match the 1/1/1 ones except at sections 2.5 through 25, where they are
        ' lower, for example 20 instead of 25 at 2.5 and 119 instead of 136 at 25.
        AddIt(TABLES, table_nameA, table_nameB, data, index, 20)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 37)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 49)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 66)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 89)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 119)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 146)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 177)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 225)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 273)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 316)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 363)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 414)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 487)
        AddIt(TABLES, table_nameA, table_nameB, data, index, 560)

        'Vd Phase - Phase

        index = 0

        '20 °C
        AddVdOther(TABLES, table_nameA, table_nameB, data, index, 46, 0, f0)
        AddVdOther(TABLES, table_nameA, table_nameB, data, index, 32, 0, f0)
        AddVdOther(TABLES, table_nameA, table_nameB, data, index, 19, 0, f0)

        '20 °C
        AddVd(TABLES, table_nameA, table_nameB, data, index, 11.1, 0)
        ' The first AddVd value for this key is lower than for 1/1/1 at every section, for example
        ' 11.1 against 13.2 at section 4.
        AddVd(TABLES, table_nameA, table_nameB, data, index, 7.4, 0)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 4.4, 0)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 2.7, 0)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 1.73, 0.15)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 1.22, 0.15)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.91, 0.145)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.62, 0.14)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.47, 0.135)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.37, 0.135)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.29, 0.13)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.24, 0.13)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.188, 0.13)
        AddVd(TABLES, table_nameA, table_nameB, data, index, 0.147, 0.125)


        'DC
        'B

        Dim table_nameBdc As String = "H07ZZ_M_B_DC"

        ' Unlike tables A and B, the DC table is a typed Dictionary keyed directly by section,
        ' with one value per section and no string key.
        Dim dictB As New Dictionary(Of Double, Double)

        ' Registering the Dictionary before filling it works because TABLES holds a reference to
        ' it, so the entries added below are visible through TABLES.
        TABLES.Add(table_nameBdc, dictB)

        ' The three smallest sections take the base values scaled by f0: 46 × 1.09 = 50.14, 32 ×
        ' 1.09 = 34.88 and 19 × 1.09 = 20.71; Dictionary.Add throws on a repeated section.
        dictB.Add(1, 46 * f0)
        dictB.Add(1.5, 32 * f0)
        dictB.Add(2.5, 19 * f0)
        ' From section 4 on the values are stored unscaled; sections 4 through 25 equal the first
        ' AddVd arguments of the 1/1/1 group.
        dictB.Add(4, 13.2)
        dictB.Add(6, 8.5)
        dictB.Add(10, 5.1)
        dictB.Add(16, 3.2)
        dictB.Add(25, 2.03)
        dictB.Add(35, 1.42)
        dictB.Add(50, 1)
        dictB.Add(70, 0.71)
        dictB.Add(95, 0.54)
        dictB.Add(120, 0.42)
        dictB.Add(150, 0.34)
        dictB.Add(185, 0.27)
        dictB.Add(240, 0.21)
        dictB.Add(300, 0.167)


        ' The return value carries no data; 0 is reached only when every Add above has succeeded.
        Return 0

    End Function

End Module
