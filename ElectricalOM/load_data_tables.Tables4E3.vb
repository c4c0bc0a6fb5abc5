' Builds a set of cable lookup tables inside a Hashtable supplied by the caller. load_tables4E3
' first adds two empty inner Hashtables under the keys "4E3A" and "4E3B". It then fills nine table
' blocks, each keyed by a string such as "1/27/1". Every block follows one fixed order: add an
' ArrayList of the same thirteen sizes under its key in the "4E3A" table, reset k, make thirteen
' AddIt calls, reset k, then make thirteen AddVd calls. Each helper call receives both outer keys,
' the current key and k, so the state shared across blocks is TABLES plus the reused Tablestring
' and k variables.
Partial Module load_data_tables
    ''' <summary>
    ''' TABLES is passed ByVal, but a Hashtable is a reference type, so every Add here changes the
    ''' caller's object. It must not be Nothing. When all nine blocks finish, the function returns
    ''' the boxed Integer 0. A failing Add throws out of the method partway, leaving TABLES with
    ''' whatever keys were already added. Calls on TABLES(...) are late-bound because the Hashtable
    ''' indexer returns Object, so .add and .item are resolved at run time against the inner
    ''' Hashtable and ArrayList.
    ''' </summary>
    Friend Function load_tables4E3(ByVal TABLES As Hashtable) As Object
        ' Key of the inner Hashtable that receives one ArrayList of sizes per table key. Every
        ' block in the method adds its list through this variable.
        Dim EngineeringLibraryCIGRE4E3 As String = "4E3A"
        ' Key of the second inner Hashtable. The method creates it empty and never adds to it
        ' directly; it only hands this key to AddIt and AddVd on every call.
        Dim VoltageDropCIGRE4E3 As String = "4E3B"


        ' Both inner tables exist before any block runs, since every later statement indexes
        ' TABLES(EngineeringLibraryCIGRE4E3) and every helper call receives both keys.
        ' Hashtable.Add throws ArgumentException when the key is already present. A second call
        ' with the same outer table therefore fails at the first of these two keys that already
        ' exists.
        TABLES.Add(EngineeringLibraryCIGRE4E3, New Hashtable)
        TABLES.Add(VoltageDropCIGRE4E3, New Hashtable)

        ' One counter serves all eighteen runs of helper calls, two per block. It is set back to 0
        ' before each run instead of being declared per block. A run that lost its reset would
        ' start from whatever value k held after the run before it.
        Dim k As Integer = 0
        'Iz
        'CIGRE - 4E3

        Dim Tablestring As String = "1/27/1"
        'LowVoltageUndergroundCable  
        TABLES(EngineeringLibraryCIGRE4E3).add(Tablestring, New ArrayList)
        ' Sizes go in ascending order from 50 to 1000, thirteen in all, and the ArrayList stores
        ' them as boxed Integers. Each block keeps three sequences of thirteen in the same source
        ' order: these sizes, the AddIt values and the AddVd pairs. In this first block, 50 lines
        ' up with 237 and (0.99, 0.21), and 1000 with 1261 and (0.092, 0.155). Adding or dropping
        ' an entry in one sequence without the other two shifts every later position out of line.
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(50)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(70)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(95)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(120)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(150)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(185)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(240)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(300)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(400)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(500)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(630)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(800)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(1000)

        ' Reset before the AddIt run for "1/27/1", so this run begins at k = 0 like every other
        ' run in the method.
        k = 0
        ' Each AddIt call gets the two outer keys, the current table key, k and one whole-number
        ' value. The ArrayList for Tablestring is already in the "4E3A" table at this point, so
        ' the entry for this key exists before the first helper call for it.
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 237)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 303)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 367)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 345)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 488)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 557)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 656)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 755)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 853)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 962)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1082)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1170)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1261)

        ' Second reset in the block. The AddVd run starts from 0 again, whatever value the AddIt
        ' run left in k.
        k = 0
        ' Each AddVd call passes two Double literals after k. This run for "1/27/1" matches the
        ' run for "11/28/1" pair for pair. Each block writes its own literals, so changing figures
        ' in one block leaves the other untouched.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.99, 0.21)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.68, 0.2)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.51, 0.195)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.41, 0.19)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.33, 0.185)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.27, 0.185)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.21, 0.18)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.17, 0.175)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.145, 0.17)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.125, 0.17)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.105, 0.165)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.09, 0.16)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.092, 0.155)
        'XLPE/XLPE 3C

        Tablestring = "1/28/3"
        'LowVoltageUndergroundCable  
        TABLES(EngineeringLibraryCIGRE4E3).add(Tablestring, New ArrayList)
        ' Same thirteen sizes as the first block. All nine blocks add exactly this list, so every
        ' table key ends up with an ArrayList of the same length and order.
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(50)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(70)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(95)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(120)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(150)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(185)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(240)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(300)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(400)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(500)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(630)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(800)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(1000)

        ' Reset before the AddIt run for "1/28/3"; without it, this run would inherit k from the
        ' previous block's AddVd run.
        k = 0
        ' Thirteen AddIt values for "1/28/3", rising from 220 to 961 and written in the same order
        ' as the sizes above. So 220 sits by position with 50, and 961 with 1000.
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 220)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 277)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 333)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 383)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 437)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 496)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 579)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 662)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 717)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 791)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 861)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 904)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 961)

        ' Reset before the AddVd run for "1/28/3".
        k = 0
        ' AddVd pairs for "1/28/3", matching the "11/29/3" block pair for pair. Four pairs of
        ' blocks in the method share identical AddVd runs: "1/27/1" with "11/28/1", "1/28/3" with
        ' "11/29/3", "12/25/1" with "12/26/1", and "12/27/3" with "12/28/3". In each of these
        ' pairs the AddIt runs do not match.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.84, 0.25)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.6, 0.25)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.46, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.38, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.31, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.26, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.21, 0.22)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.17, 0.22)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.16, 0.21)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.145, 0.2)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.135, 0.195)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.13, 0.18)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.125, 0.17)

        '30
        'XLPE/XLPE 1C

        Tablestring = "11/28/1"
        'LowVoltageUndergroundCable  
        TABLES(EngineeringLibraryCIGRE4E3).add(Tablestring, New ArrayList)
        ' Third block, keyed "11/28/1". The inner Hashtable compares keys as whole strings, so
        ' "11/28/1" and "1/28/3" are separate entries even though they share characters.
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(50)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(70)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(95)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(120)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(150)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(185)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(240)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(300)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(400)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(500)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(630)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(800)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(1000)

        ' Reset before the AddIt run for "11/28/1".
        k = 0
        ' AddIt values for "11/28/1" rise from 253 at size 50 to 1345 at size 1000. Each is higher
        ' than the first block's value at the same position, although the two blocks share their
        ' AddVd pairs.
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 253)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 322)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 389)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 449)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 516)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 587)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 689)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 792)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 899)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1016)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1146)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1246)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1345)

        ' Reset before the AddVd run for "11/28/1".
        k = 0
        ' This run is the same as the first block's, pair for pair. A change meant for both tables
        ' has to be made in both places, because nothing links the two lists.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.99, 0.21)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.68, 0.2)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.51, 0.195)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.41, 0.19)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.33, 0.185)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.27, 0.185)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.21, 0.18)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.17, 0.175)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.145, 0.17)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.125, 0.17)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.105, 0.165)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.09, 0.16)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.092, 0.155)

        '29
        'XLPE/XLPE 3C

        Tablestring = "11/29/3"
        'LowVoltageUndergroundCable  
        TABLES(EngineeringLibraryCIGRE4E3).add(Tablestring, New ArrayList)
        ' Fourth block, keyed "11/29/3", with the standard thirteen sizes in ascending order.
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(50)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(70)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(95)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(120)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(150)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(185)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(240)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(300)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(400)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(500)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(630)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(800)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(1000)

        ' Reset before the AddIt run for "11/29/3".
        k = 0
        ' AddIt values for "11/29/3" run from 232 at size 50 up to 1055 at size 1000. Each is
        ' higher than the "1/28/3" value at the same position: for example, 232 against 220 and
        ' 1055 against 961.
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 232)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 293)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 352)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 405)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 462)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 524)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 612)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 700)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 767)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 851)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 935)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 987)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1055)

        ' Reset before the AddVd run for "11/29/3".
        k = 0
        ' Same AddVd run as the "1/28/3" block, thirteen pairs in the same order.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.84, 0.25)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.6, 0.25)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.46, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.38, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.31, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.26, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.21, 0.22)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.17, 0.22)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.16, 0.21)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.145, 0.2)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.135, 0.195)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.13, 0.18)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.125, 0.17)


        ' Tablestring is reassigned for each block rather than a new variable being declared.
        ' Every helper call reads whatever key was set last, so all of a block's calls must come
        ' before the next assignment.
        Tablestring = "11/30/3"
        'LowVoltageUndergroundCable  
        TABLES(EngineeringLibraryCIGRE4E3).add(Tablestring, New ArrayList)
        ' Sizes for "11/30/3", again the same thirteen values from 50 to 1000.
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(50)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(70)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(95)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(120)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(150)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(185)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(240)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(300)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(400)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(500)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(630)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(800)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(1000)

        ' Reset before the AddIt run for "11/30/3".
        k = 0
        ' AddIt values for "11/30/3" run from 222 to 1214. Unlike the other eight blocks, this one
        ' has no partner block with the same AddVd pairs.
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 222)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 285)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 346)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 402)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 463)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 529)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 625)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 720)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 815)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 918)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1027)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1119)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1214)

        ' Reset before the AddVd run for "11/30/3".
        k = 0
        ' AddVd run for "11/30/3": twelve calls here plus one more after the blank line, thirteen
        ' in total to match the thirteen sizes.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.86, 0.19)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.59, 0.18)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.44, 0.175)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.35, 0.17)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.29, 0.165)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.23, 0.16)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.18, 0.16)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.145, 0.155)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.125, 0.15)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.105, 0.145)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.092, 0.145)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.086, 0.14)

        ' Thirteenth AddVd call for "11/30/3", not the start of a new run. Tablestring is
        ' unchanged and k has not been reset, so this call stands at the position of size 1000.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.08, 0.135)

        ' Sixth block, "12/25/1". Its ArrayList goes under a new key; Hashtable.Add would throw
        ' ArgumentException if an earlier block had already used this key.
        Tablestring = "12/25/1"
        'LowVoltageUndergroundCable  
        TABLES(EngineeringLibraryCIGRE4E3).add(Tablestring, New ArrayList)
        ' Same thirteen sizes, added in ascending order as boxed Integers.
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(50)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(70)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(95)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(120)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(150)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(185)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(240)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(300)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(400)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(500)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(630)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(800)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(1000)

        ' Reset before the AddIt run for "12/25/1".
        k = 0
        ' AddIt values for "12/25/1" run from 282 to 1289. Each is higher than the "12/26/1" value
        ' at the same position, while the two blocks share their AddVd pairs.
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 282)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 357)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 436)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 504)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 566)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 643)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 749)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 842)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 929)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1032)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1139)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1204)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1289)

        ' Reset before the AddVd run for "12/25/1".
        k = 0
        ' AddVd pairs for "12/25/1", the same run as the "12/26/1" block.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.98, 0.29)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.69, 0.29)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.53, 0.28)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.43, 0.27)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.36, 0.27)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.3, 0.26)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.24, 0.26)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.195, 0.25)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.18, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.165, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.15, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.145, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.14, 0.21)

        ' Seventh block, "12/26/1", built in the same order as the others.
        Tablestring = "12/26/1"
        'LowVoltageUndergroundCable  
        TABLES(EngineeringLibraryCIGRE4E3).add(Tablestring, New ArrayList)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(50)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(70)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(95)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(120)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(150)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(185)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(240)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(300)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(400)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(500)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(630)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(800)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(1000)

        ' Reset before the AddIt run for "12/26/1".
        k = 0
        ' AddIt values for "12/26/1", from 266 at size 50 to 1238 at size 1000.
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 266)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 337)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 412)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 477)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 539)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 614)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 714)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 805)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 889)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 989)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1092)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1155)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1238)

        ' Reset before the AddVd run for "12/26/1".
        k = 0
        ' Same pairs as the "12/25/1" block, written out again as separate literals.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.98, 0.29)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.69, 0.29)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.53, 0.28)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.43, 0.27)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.36, 0.27)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.3, 0.26)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.24, 0.26)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.195, 0.25)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.18, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.165, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.15, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.145, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.14, 0.21)

        ' Eighth block, "12/27/3". From here to the end the steps are unchanged: sizes, reset,
        ' AddIt run, reset, AddVd run.
        Tablestring = "12/27/3"

        ' The new ArrayList goes under the fresh key, so a block copied from here needs its own
        ' Tablestring, or this Add throws.
        TABLES(EngineeringLibraryCIGRE4E3).add(Tablestring, New ArrayList)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(50)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(70)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(95)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(120)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(150)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(185)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(240)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(300)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(400)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(500)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(630)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(800)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(1000)

        ' Reset before the AddIt run for "12/27/3".
        k = 0
        ' AddIt values for "12/27/3" run from 288 to 1110. Each is higher than the "12/28/3" value
        ' at the same position, for example 288 against 266.
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 288)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 358)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 425)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 485)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 549)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 618)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 715)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 810)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 848)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 923)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 992)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1042)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1110)

        ' Reset before the AddVd run for "12/27/3".
        k = 0
        ' AddVd pairs for "12/27/3", identical to the "12/28/3" run; thirteen pairs, as in every
        ' run.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.84, 0.33)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.62, 0.32)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.49, 0.31)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.41, 0.3)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.34, 0.29)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.29, 0.29)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.24, 0.28)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.2, 0.27)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.2, 0.27)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.19, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.175, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.175, 0.195)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.165, 0.18)

        ' Ninth and last block, "12/28/3".
        Tablestring = "12/28/3"

        TABLES(EngineeringLibraryCIGRE4E3).add(Tablestring, New ArrayList)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(50)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(70)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(95)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(120)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(150)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(185)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(240)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(300)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(400)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(500)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(630)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(800)
        TABLES(EngineeringLibraryCIGRE4E3).item(Tablestring).add(1000)

        ' Reset before the AddIt run for "12/28/3".
        k = 0
        ' AddIt values for "12/28/3", from 266 at size 50 to 1041 at size 1000.
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 266)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 331)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 393)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 449)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 510)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 574)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 666)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 755)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 797)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 871)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 940)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 978)
        AddIt(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 1041)

        ' Reset before the final AddVd run of the method.
        k = 0
        ' Last AddVd run, for "12/28/3". Once it ends, the "4E3A" table holds nine size lists of
        ' thirteen entries each, plus whatever AddIt and AddVd stored.
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.84, 0.33)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.62, 0.32)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.49, 0.31)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.41, 0.3)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.34, 0.29)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.29, 0.29)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.24, 0.28)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.2, 0.27)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.2, 0.27)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.19, 0.24)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.175, 0.23)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.175, 0.195)
        AddVd(TABLES, EngineeringLibraryCIGRE4E3, VoltageDropCIGRE4E3, Tablestring, k, 0.165, 0.18)

        ' The boxed Integer 0 is the only result. Callers get no count or status beyond the method
        ' returning without an exception.
        Return 0
    End Function

End Module
