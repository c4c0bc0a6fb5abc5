''' <summary>
''' Builds the lookup tables for one cable family inside a caller-supplied Hashtable, filling it in
''' place and returning 0. Under two keys it adds two nested Hashtables: the first maps a layout ID
''' to its ordered list of 17 sections, and the second is passed only to AddIt and AddVdOther,
''' together with the ID and an Index set to 0 before each run of calls. The IDs "1/1/1" and "1/2/3"
''' get the same sections and the same AddIt values but different AddVdOther values. A Dictionary
''' keyed by section is added last under its own key.
''' </summary>
Module load_cables_other

    ''' <summary>
    ''' TABLES must not already hold any of the three keys added here, since Hashtable.Add throws
    ''' ArgumentException on a duplicate key, so a second call on the same table fails at its first
    ''' Add. Items come back as Object, so the later add and item calls are late-bound and resolved
    ''' at run time.
    ''' </summary>
    Function load_tablesH07ZZ_F_P_S_M(ByVal TABLES As Hashtable)

        'Tipo VDF
        Dim TIPO As String = "H07ZZ_F_P_S_M_A"
        'Tipo
        Dim TIPO_ITEM As String = "H07ZZ_F_P_S_M_B"

        'Tabla de tipos
        TABLES.Add(TIPO, New Hashtable)
        'Tabla de conductores en función del tipo
        TABLES.Add(TIPO_ITEM, New Hashtable)

        ' Index is handed to every AddIt and AddVdOther call and is set back to 0 before each run
        ' of 17 calls, so every run starts from the beginning.
        Dim Index As Integer = 0
        Dim ID As String = "1/1/1"

        ' Sections are listed in ascending order, 1.5 up to 400, 17 in all; whole numbers are
        ' boxed as Integer and 1.5 and 2.5 as Double, so code reading this list must convert
        ' before comparing.
        TABLES(TIPO).add(ID, New ArrayList())
        TABLES(TIPO).item(ID).add(1.5)
        TABLES(TIPO).item(ID).add(2.5)
        TABLES(TIPO).item(ID).add(4)
        TABLES(TIPO).item(ID).add(6)
        TABLES(TIPO).item(ID).add(10)
        TABLES(TIPO).item(ID).add(16)
        TABLES(TIPO).item(ID).add(25)
        TABLES(TIPO).item(ID).add(35)
        TABLES(TIPO).item(ID).add(50)
        TABLES(TIPO).item(ID).add(70)
        TABLES(TIPO).item(ID).add(95)
        TABLES(TIPO).item(ID).add(120)
        TABLES(TIPO).item(ID).add(150)
        TABLES(TIPO).item(ID).add(185)
        TABLES(TIPO).item(ID).add(240)
        TABLES(TIPO).item(ID).add(300)
        TABLES(TIPO).item(ID).add(400)

        ' Seventeen values, one per section in listing order, rising from 19.5 to 656; the same
        ' run is repeated for "1/2/3".
        Index = 0
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 19.5)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 27)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 36)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 48)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 63)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 85)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 110)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 137)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 167)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 216)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 264)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 308)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 356)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 409)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 485)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 561)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 656)

        Index = 0
        ' Values fall from 31 to 0.631 and are given directly; from the eleventh call on they are
        ' written as a quotient by the square root of 3. The last two arguments, 0 and 1, are the
        ' same on every call.
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 31, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 19, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 12, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 7.66, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 4.43, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 2.81, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 1.81, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 1.29, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.896, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.631, 0, 1)
        ' Worked number: 0.828 / 1.732 is about 0.478. The ! makes 3 a Single literal, which is
        ' widened to Double for Math.Sqrt.
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.828 / Math.Sqrt(3!), 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.64 / Math.Sqrt(3!), 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.518 / Math.Sqrt(3!), 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.426 / Math.Sqrt(3!), 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.322 / Math.Sqrt(3!), 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.258 / Math.Sqrt(3!), 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.114 / Math.Sqrt(3!), 0, 1)

        ' The same two nested tables receive a second ID key here.
        ID = "1/2/3"

        TABLES(TIPO).add(ID, New ArrayList())
        TABLES(TIPO).item(ID).add(1.5)
        TABLES(TIPO).item(ID).add(2.5)
        TABLES(TIPO).item(ID).add(4)
        TABLES(TIPO).item(ID).add(6)
        TABLES(TIPO).item(ID).add(10)
        TABLES(TIPO).item(ID).add(16)
        TABLES(TIPO).item(ID).add(25)
        TABLES(TIPO).item(ID).add(35)
        TABLES(TIPO).item(ID).add(50)
        TABLES(TIPO).item(ID).add(70)
        TABLES(TIPO).item(ID).add(95)
        TABLES(TIPO).item(ID).add(120)
        TABLES(TIPO).item(ID).add(150)
        TABLES(TIPO).item(ID).add(185)
        TABLES(TIPO).item(ID).add(240)
        TABLES(TIPO).item(ID).add(300)
        TABLES(TIPO).item(ID).add(400)

        Index = 0
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 19.5)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 27)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 36)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 48)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 63)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 85)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 110)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 137)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 167)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 216)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 264)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 308)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 356)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 409)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 485)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 561)
        AddIt(TABLES, TIPO, TIPO_ITEM, ID, Index, 656)

        Index = 0
        ' Every value for this ID is written directly and each is lower than the matching "1/1/1"
        ' value, for example 27 against 31 at 1.5, and 0.057 against about 0.066 at 400.
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 27, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 16, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 10, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 6.63, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 3.84, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 2.43, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 1.57, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 1.11, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.776, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.546, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.414, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.32, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.259, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.213, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.161, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.129, 0, 1)
        AddVdOther(TABLES, TIPO, TIPO_ITEM, ID, Index, 0.057, 0, 1)

        ' The Dictionary is stored in TABLES before it is filled; because it is held by reference,
        ' the entries added afterwards are visible through TABLES. Keys are Double, with whole
        ' numbers widened, so a lookup needs the exact section value.
        Dim TABLEDC As New Dictionary(Of Double, Double)
        TABLES.Add(("H07ZZ_F_P_S_M_B_DC"), TABLEDC)
        TABLEDC.Add(1.5, 31)
        TABLEDC.Add(2.5, 19)
        TABLEDC.Add(4, 12)
        ' 13.26 / 1.732 is about 7.656, matching 7.66 in the "1/1/1" run; with 31, 19 and 12 above
        ' and the same quotients from 95 on, this table repeats that run keyed by section.
        TABLEDC.Add(6, 13.26 / Math.Sqrt(3))
        TABLEDC.Add(10, 7.68 / Math.Sqrt(3))
        TABLEDC.Add(16, 4.86 / Math.Sqrt(3))
        TABLEDC.Add(25, 3.14 / Math.Sqrt(3))
        TABLEDC.Add(35, 2.22 / Math.Sqrt(3))
        TABLEDC.Add(50, 1.552 / Math.Sqrt(3))
        TABLEDC.Add(70, 1.092 / Math.Sqrt(3))
        TABLEDC.Add(95, 0.828 / Math.Sqrt(3))
        TABLEDC.Add(120, 0.64 / Math.Sqrt(3))
        TABLEDC.Add(150, 0.518 / Math.Sqrt(3))
        TABLEDC.Add(185, 0.426 / Math.Sqrt(3))
        TABLEDC.Add(240, 0.322 / Math.Sqrt(3))
        TABLEDC.Add(300, 0.258 / Math.Sqrt(3))
        TABLEDC.Add(400, 0.114 / Math.Sqrt(3))

        ' The result is always 0; with no As clause the function returns Object.
        Return 0
    End Function

End Module
