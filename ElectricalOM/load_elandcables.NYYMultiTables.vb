' Fills a caller-supplied Hashtable with the lookup data for NYY cables. Two named sub-tables are
' registered first. Four blocks follow, each keyed by a cord string. Each block stores fifteen
' conductor sizes in the first sub-table, then passes a surface value per size to AddIt and a
' voltage-drop value per size to AddVdOther, resetting the shared index to 0 before each run.
' Last, a separate size-to-value dictionary is registered under its own key. All data is written
' into TABLES, and the function returns 0.
Partial Module load_elandcables

    ''' <summary>
    ''' Every entry goes straight into TABLES. Hashtable.Add throws an ArgumentException when a key
    ''' already exists, so calling this twice on the same TABLES fails at the first Add. The Object
    ''' result is always the constant 0, so callers learn nothing from it beyond the call
    ''' completing.
    ''' </summary>
    Friend Function load_tablesNYY_Eland_M_J_O(ByVal TABLES As Hashtable) As Object
        'ELand Cables
        Dim TABLE_AL_NAME As String = "NYY-ELAND_M_A"
        ' Both sub-tables start empty. The cord keys and size lists below are added only to the
        ' one named by TABLE_AL_NAME. The other is passed alongside it to AddIt and AddVdOther.
        Dim TABLE_CU_NAME As String = "NYY-ELAND_M_B"

        ' These two keys must not already be present in TABLES, or Add throws and nothing after
        ' this line runs.
        TABLES.Add(TABLE_AL_NAME, New Hashtable)
        TABLES.Add(TABLE_CU_NAME, New Hashtable)

        ' index is handed to every AddIt and AddVdOther call. It is set back to 0 before each run
        ' of calls, so every run begins from the same starting value.
        Dim index As Integer = 0
        '==============================LOAD XLPE CABLES =====================================

        '============ NYY- ELAND_M_A AND NYY - ELAND_M_B 1 Core up to 0.6/1kV=========================================================
        Dim cord As String = "1/1/1"
        ' TABLES(...) returns Object, so the .add and .item calls here are late-bound and need
        ' Option Strict Off. A cord key repeated within the same sub-table would make this Add
        ' throw.
        TABLES(TABLE_AL_NAME).add(cord, New ArrayList)
        ' ArrayList.Add takes Object and keeps each literal's own type. 1.5 and 2.5 are stored as
        ' boxed Double, while 4 through 240 are stored as boxed Integer, so code comparing these
        ' entries by Equals against a Double must allow for that.
        TABLES(TABLE_AL_NAME).item(cord).add(1.5)
        TABLES(TABLE_AL_NAME).item(cord).add(2.5)
        TABLES(TABLE_AL_NAME).item(cord).add(4)
        TABLES(TABLE_AL_NAME).item(cord).add(6)
        TABLES(TABLE_AL_NAME).item(cord).add(10)
        TABLES(TABLE_AL_NAME).item(cord).add(16)
        TABLES(TABLE_AL_NAME).item(cord).add(25)
        TABLES(TABLE_AL_NAME).item(cord).add(35)
        TABLES(TABLE_AL_NAME).item(cord).add(50)
        TABLES(TABLE_AL_NAME).item(cord).add(70)
        TABLES(TABLE_AL_NAME).item(cord).add(95)
        TABLES(TABLE_AL_NAME).item(cord).add(120)
        TABLES(TABLE_AL_NAME).item(cord).add(150)
        TABLES(TABLE_AL_NAME).item(cord).add(185)
        TABLES(TABLE_AL_NAME).item(cord).add(240)


        'surface
        index = 0
        ' Fifteen values are passed here, one for each of the fifteen sizes listed above and in
        ' the same order. The first call passes 20 where the first size is 1.5, and the last
        ' passes 501 where the last size is 240. Adding or removing a size needs a matching change
        ' to this run and to the voltage-drop run.
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 20)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 27)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 37)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 48)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 66)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 89)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 123)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 151)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 182)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 230)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 280)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 325)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 371)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 424)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 501)

        'voltage drop
        index = 0
        ' Each first argument is exactly half the value stored for the same size in the DC
        ' dictionary at the end, for example 14.478 × 2 = 28.956 for 1.5 and 0.093 × 2 = 0.186 for
        ' 240. The second argument is always 0. The last is 2 for the "1/1/1" and "22/1/1" keys.
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 14.478, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 8.866, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 5.516, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 3.685, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 2.19, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 1.376, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.87, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.627, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.464, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.321, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.232, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.184, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.15, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.121, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.093, 0, 2)


        '============ NYY- ELAND_M_A AND NYY - ELAND_M_B 2 Core up to 0.6/1kV=========================================================
        cord = "1/2/3"
        ' The same fifteen sizes in the same order are registered again under this key, so the
        ' runs of calls below again line up with them one for one.
        TABLES(TABLE_AL_NAME).add(cord, New ArrayList)
        TABLES(TABLE_AL_NAME).item(cord).add(1.5)
        TABLES(TABLE_AL_NAME).item(cord).add(2.5)
        TABLES(TABLE_AL_NAME).item(cord).add(4)
        TABLES(TABLE_AL_NAME).item(cord).add(6)
        TABLES(TABLE_AL_NAME).item(cord).add(10)
        TABLES(TABLE_AL_NAME).item(cord).add(16)
        TABLES(TABLE_AL_NAME).item(cord).add(25)
        TABLES(TABLE_AL_NAME).item(cord).add(35)
        TABLES(TABLE_AL_NAME).item(cord).add(50)
        TABLES(TABLE_AL_NAME).item(cord).add(70)
        TABLES(TABLE_AL_NAME).item(cord).add(95)
        TABLES(TABLE_AL_NAME).item(cord).add(120)
        TABLES(TABLE_AL_NAME).item(cord).add(150)
        TABLES(TABLE_AL_NAME).item(cord).add(185)
        TABLES(TABLE_AL_NAME).item(cord).add(240)


        'surface
        index = 0
        ' This surface run uses different values from the "1/1/1" block, starting at 18 for 1.5
        ' and ending at 436 for 240, still fifteen calls long.
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 18)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 25)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 34)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 43)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 60)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 80)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 106)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 131)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 159)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 199)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 244)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 282)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 371)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 407)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 436)



        'voltage drop
        index = 0
        ' The voltage-drop first arguments repeat the "1/1/1" run unchanged. Only the last
        ' argument differs: Math.Sqrt(3), about 1.732, replaces 2 for this key and for "22/2/3".
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 14.478, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 8.866, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 5.516, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 3.685, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 2.19, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 1.376, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.87, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.627, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.464, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.321, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.232, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.184, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.15, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.121, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.093, 0, Math.Sqrt(3))

        '============ NYY- ELAND_M_A AND NYY - ELAND_M_B 1 Core up to 0.6/1kV TREFOIL=========================================================
        index = 0
        ' Keys beginning with "22" carry the blocks marked TREFOIL in the comments. Like the
        ' others, this key must be new in the sub-table.
        cord = "22/1/1"
        TABLES(TABLE_AL_NAME).add(cord, New ArrayList)
        TABLES(TABLE_AL_NAME).item(cord).add(1.5)
        TABLES(TABLE_AL_NAME).item(cord).add(2.5)
        TABLES(TABLE_AL_NAME).item(cord).add(4)
        TABLES(TABLE_AL_NAME).item(cord).add(6)
        TABLES(TABLE_AL_NAME).item(cord).add(10)
        TABLES(TABLE_AL_NAME).item(cord).add(16)
        TABLES(TABLE_AL_NAME).item(cord).add(25)
        TABLES(TABLE_AL_NAME).item(cord).add(35)
        TABLES(TABLE_AL_NAME).item(cord).add(50)
        TABLES(TABLE_AL_NAME).item(cord).add(70)
        TABLES(TABLE_AL_NAME).item(cord).add(95)
        TABLES(TABLE_AL_NAME).item(cord).add(120)
        TABLES(TABLE_AL_NAME).item(cord).add(150)
        TABLES(TABLE_AL_NAME).item(cord).add(185)
        TABLES(TABLE_AL_NAME).item(cord).add(240)

        'surface
        index = 0
        ' Trefoil surface run, fifteen values from 26 for 1.5 up to 464 for 240, in the same size
        ' order as the list above.
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 26)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 34)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 44)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 56)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 75)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 98)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 128)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 157)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 185)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 252)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 303)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 313)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 390)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 399)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 464)

        'voltage drop
        index = 0
        ' The same halved-DC first arguments and the factor 2 as the "1/1/1" voltage-drop run.
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 14.478, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 8.866, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 5.516, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 3.685, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 2.19, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 1.376, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.87, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.627, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.464, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.321, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.232, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.184, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.15, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.121, 0, 2)
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.093, 0, 2)




        '============ NYY- ELAND_M_A AND NYY - ELAND_M_B 2 Core up to 0.6/1kV TREFOIL=========================================================
        cord = "22/2/3"
        ' The sizes are again registered only under TABLE_AL_NAME, in the same fifteen-entry
        ' order.
        TABLES(TABLE_AL_NAME).add(cord, New ArrayList)
        TABLES(TABLE_AL_NAME).item(cord).add(1.5)
        TABLES(TABLE_AL_NAME).item(cord).add(2.5)
        TABLES(TABLE_AL_NAME).item(cord).add(4)
        TABLES(TABLE_AL_NAME).item(cord).add(6)
        TABLES(TABLE_AL_NAME).item(cord).add(10)
        TABLES(TABLE_AL_NAME).item(cord).add(16)
        TABLES(TABLE_AL_NAME).item(cord).add(25)
        TABLES(TABLE_AL_NAME).item(cord).add(35)
        TABLES(TABLE_AL_NAME).item(cord).add(50)
        TABLES(TABLE_AL_NAME).item(cord).add(70)
        TABLES(TABLE_AL_NAME).item(cord).add(95)
        TABLES(TABLE_AL_NAME).item(cord).add(120)
        TABLES(TABLE_AL_NAME).item(cord).add(150)
        TABLES(TABLE_AL_NAME).item(cord).add(185)
        TABLES(TABLE_AL_NAME).item(cord).add(240)

        'surface
        index = 0
        ' These fifteen values are identical to the "22/1/1" surface run, from 26 up to 464.
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 26)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 34)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 44)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 56)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 75)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 98)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 128)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 157)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 185)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 252)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 303)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 313)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 390)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 399)
        Call AddIt(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 464)

        'voltage drop
        index = 0
        ' The same first arguments as every other voltage-drop run, with Math.Sqrt(3) as the last
        ' argument, matching the "1/2/3" block.
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 14.478, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 8.866, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 5.516, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 3.685, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 2.19, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 1.376, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.87, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.627, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.464, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.321, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.232, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.184, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.15, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.121, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, TABLE_AL_NAME, TABLE_CU_NAME, cord, index, 0.093, 0, Math.Sqrt(3))

        'DC CURRENTS
        Dim TABLECU_DC As New Dictionary(Of Double, Double)
        ' The key is a literal string, not built from TABLE_CU_NAME, so renaming that sub-table
        ' does not rename this entry. Because Dictionary is a reference type, the Adds below, made
        ' after registration, are seen through TABLES.
        TABLES.Add("NYY-ELAND_M_B_DC", TABLECU_DC)
        ' Keys are Double. The integer literals 4 through 240 widen to Double, so a lookup needs a
        ' Double that equals the size exactly. Each value is twice the matching AddVdOther first
        ' argument above: 1.5 maps to 28.956 = 2 × 14.478.
        TABLECU_DC.Add(1.5, 28.956)
        TABLECU_DC.Add(2.5, 17.732)
        TABLECU_DC.Add(4, 11.032)
        TABLECU_DC.Add(6, 7.37)
        TABLECU_DC.Add(10, 4.38)
        TABLECU_DC.Add(16, 2.752)
        TABLECU_DC.Add(25, 1.74)
        TABLECU_DC.Add(35, 1.254)
        TABLECU_DC.Add(50, 0.928)
        TABLECU_DC.Add(70, 0.642)
        TABLECU_DC.Add(95, 0.464)
        TABLECU_DC.Add(120, 0.368)
        TABLECU_DC.Add(150, 0.3)
        TABLECU_DC.Add(185, 0.242)
        TABLECU_DC.Add(240, 0.186)

        ' Always 0, whatever was loaded. Any failure shows up as an exception from an Add, not as
        ' this value.
        Return 0
    End Function


End Module
