' Loads one fixed cable data set into a shared Hashtable in a single pass, so the data is ready
' for lookups elsewhere. Nine slash-separated row keys each get the same 21-entry list of sizes,
' from 1.5 to 1000, in one inner table. Each key then gets a run of load_data_tables17.AddIt calls
' and a run of load_data_tables17.AddVdOther calls. Both runs receive both inner table names, the
' current key and nokat. A closing Dictionary(Of Double, Double) maps the same 21 sizes to values
' that are each exactly twice the first AddVdOther argument for that size. The order of steps
' matters: both inner tables exist before any row, each key's list exists before the calls that
' take that key, and nokat is set to 0 before every run.
Partial Module load_data_ksa
    ''' <summary>
    ''' Fills the shared TABLES hashtable with this cable range. It adds three top-level keys:
    ''' TABLE_A_INSTALLED, TABLE_B_GROUND and "KSA_Velsania_Single_XLPE_B_DC". Every add uses Add, so
    ''' running this twice on the same TABLES throws ArgumentException at the first key. If only the
    ''' DC key already exists, both tables have already been added when the exception comes, which
    ''' leaves TABLES partly loaded. TABLES must not be Nothing.
    ''' </summary>
    Friend Function load_KSA_Velsania_Single_Xlpe(ByVal TABLES As Hashtable)
        ' Holds the row key currently being filled. It is reassigned nine times, and every AddIt
        ' and AddVdOther call passes the value current at that moment, so a call placed in the
        ' wrong block would file its data under the neighbouring key. The keys are plain strings
        ' in a Hashtable with the default comparer, so a reader must build exactly the same text,
        ' slashes included, to find a row.
        Dim index As String
        ' Passed as the same variable to every load_data_tables17 call in this function. It is set
        ' to 0 before each run of AddIt calls and before each run of AddVdOther calls, so every
        ' run starts from 0 whatever value the previous run left in it. Nothing in this function
        ' reads it directly.
        Dim nokat As Integer
        ' Used twice: as the top-level key in TABLES for the inner Hashtable that receives the
        ' size lists, and as an argument to every load_data_tables17 call. Renaming this text
        ' changes the key under which other code must look the rows up.
        Dim TABLE_A_INSTALLED As String = "KSA_Velsania_Single_XLPE_A"
        Dim TABLE_B_GROUND As String = "KSA_Velsania_Single_XLPE_B"
        ' The new inner Hashtable is held only by TABLES, so every later step reaches it by
        ' looking up TABLES(TABLE_A_INSTALLED). That lookup returns Object, which makes the .add
        ' and .item calls that follow late-bound and needs Option Strict Off. Both inner tables
        ' must exist before the first row is written, which is why they are created before
        ' anything else.
        TABLES.Add(TABLE_A_INSTALLED, New Hashtable)
        ' Nothing in this function writes into this inner Hashtable directly. Its name is only
        ' handed to the AddIt and AddVdOther calls, so whatever it ends up holding comes from
        ' those calls.
        TABLES.Add(TABLE_B_GROUND, New Hashtable)
        ' Declared here but assigned only near the end, when the size-to-value dictionary is
        ' built. Until then it is Nothing and is not used.
        Dim cnt As System.Collections.Generic.Dictionary(Of Double, Double)

        nokat = 0
        ' Every key has three slash-separated parts. The first is 11, 23 or 24 and the last is 1
        ' or 3. Checked key by key, each key ending in "/1" gets factor 2 in its AddVdOther run
        ' and each key ending in "/3" gets Math.Sqrt(3), so a new key should follow the same
        ' pairing to stay consistent with the rest.
        index = "11/1/1"
        ' Each key gets its own new ArrayList, so no two rows share a list object and a later
        ' change to one list cannot show up under another key. The late-bound .add resolves to
        ' Hashtable.Add, which throws ArgumentException if the same index text is used twice in
        ' this function.
        TABLES(TABLE_A_INSTALLED).add(index, New ArrayList)
        ' The late-bound call boxes each literal as it stands. 1.5 and 2.5 go in as Double, and
        ' the other 19 sizes, such as 4 or 1000, go in as Integer. A reader that compares entries
        ' as Object would find Integer 4 and Double 4.0 unequal; converting an entry to Double
        ' first makes it match the Double keys of the dictionary built at the end.
        TABLES(TABLE_A_INSTALLED).item(index).add(1.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(2.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(4)
        TABLES(TABLE_A_INSTALLED).item(index).add(6)
        TABLES(TABLE_A_INSTALLED).item(index).add(10)
        TABLES(TABLE_A_INSTALLED).item(index).add(16)
        TABLES(TABLE_A_INSTALLED).item(index).add(25)
        TABLES(TABLE_A_INSTALLED).item(index).add(35)
        TABLES(TABLE_A_INSTALLED).item(index).add(50)
        TABLES(TABLE_A_INSTALLED).item(index).add(70)
        TABLES(TABLE_A_INSTALLED).item(index).add(95)
        TABLES(TABLE_A_INSTALLED).item(index).add(120)
        TABLES(TABLE_A_INSTALLED).item(index).add(150)
        TABLES(TABLE_A_INSTALLED).item(index).add(185)
        TABLES(TABLE_A_INSTALLED).item(index).add(240)
        TABLES(TABLE_A_INSTALLED).item(index).add(300)
        TABLES(TABLE_A_INSTALLED).item(index).add(400)
        TABLES(TABLE_A_INSTALLED).item(index).add(500)
        TABLES(TABLE_A_INSTALLED).item(index).add(630)
        TABLES(TABLE_A_INSTALLED).item(index).add(800)
        ' The list ends at 1000 with 21 entries, in ascending order. The same 21 sizes, in the
        ' same order, are written for all nine keys and again as the keys of the closing
        ' dictionary.
        TABLES(TABLE_A_INSTALLED).item(index).add(1000)

        ' Set to 0 before the first AddIt run. The list fill above does not read nokat, so this is
        ' the value the run starts from.
        nokat = 0
        ' Starts a run of 21 AddIt calls, one per size, in the same order as the list above: the
        ' first call sits at the position of 1.5 and the last at the position of 1000. The values
        ' are Integer literals and rise strictly, here from 23 to 1276. Adding or dropping a call
        ' without the matching size breaks the one-to-one count between the run and the list.
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 23)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 31)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 41)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 52)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 70)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 93)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 125)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 154)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 189)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 240)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 297)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 346)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 400)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 464)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 553)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 641)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 743)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 862)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 986)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1116)
        ' The last call of the run, at the position of 1000 in the list. Its value 1276 is the
        ' largest in this run.
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1276)
        ' Set back to 0 so the AddVdOther run does not start from whatever value the AddIt run
        ' left in nokat.
        nokat = 0

        ' Starts the 21 AddVdOther calls for this key, again one per size in list order. The first
        ' number is exactly half the closing dictionary's value for the same size: 15.4287 × 2 =
        ' 30.8574, the entry for 1.5. The second number falls or stays equal as the size grows,
        ' from 0.14583333333333334 to 0.07333333333333333. The last argument is 2, as for every
        ' key ending in "/1".
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 15.4287, 0.14583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 9.4485, 0.13416666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 5.8782, 0.125, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 3.9274, 0.1175, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 2.3335, 0.11166666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1.4665, 0.10416666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.9273, 0.10083333333333333, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.6686, 0.09583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.4941, 0.09, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.3428, 0.08666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.2476, 0.08499999999999999, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.197, 0.08333333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1605, 0.0825, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1294, 0.08166666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1002, 0.08, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0817, 0.07833333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0663, 0.07833333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0545, 0.07666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0454, 0.07666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.039, 0.07583333333333334, 2)
        ' The last call sits at the position of 1000 in the list. Its first number, 0.0346,
        ' doubled gives 0.0692, which is the dictionary value for key 1000.
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0346, 0.07333333333333333, 2)

        nokat = 0
        ' This second key ends in "/3". It reuses, unchanged, the AddIt values of "11/1/1" and the
        ' same AddVdOther number pairs, and differs from that key only in the Math.Sqrt(3) factor
        ' passed to AddVdOther.
        index = "11/2/3"
        ' A fresh ArrayList again, not the one filled for "11/1/1", even though the sizes written
        ' into it are identical. The two keys therefore stay independent.
        TABLES(TABLE_A_INSTALLED).add(index, New ArrayList)
        TABLES(TABLE_A_INSTALLED).item(index).add(1.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(2.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(4)
        TABLES(TABLE_A_INSTALLED).item(index).add(6)
        TABLES(TABLE_A_INSTALLED).item(index).add(10)
        TABLES(TABLE_A_INSTALLED).item(index).add(16)
        TABLES(TABLE_A_INSTALLED).item(index).add(25)
        TABLES(TABLE_A_INSTALLED).item(index).add(35)
        TABLES(TABLE_A_INSTALLED).item(index).add(50)
        TABLES(TABLE_A_INSTALLED).item(index).add(70)
        TABLES(TABLE_A_INSTALLED).item(index).add(95)
        TABLES(TABLE_A_INSTALLED).item(index).add(120)
        TABLES(TABLE_A_INSTALLED).item(index).add(150)
        TABLES(TABLE_A_INSTALLED).item(index).add(185)
        TABLES(TABLE_A_INSTALLED).item(index).add(240)
        TABLES(TABLE_A_INSTALLED).item(index).add(300)
        TABLES(TABLE_A_INSTALLED).item(index).add(400)
        TABLES(TABLE_A_INSTALLED).item(index).add(500)
        TABLES(TABLE_A_INSTALLED).item(index).add(630)
        TABLES(TABLE_A_INSTALLED).item(index).add(800)
        TABLES(TABLE_A_INSTALLED).item(index).add(1000)

        nokat = 0
        ' This run is the same 21 values, 23 through 1276, as the run for "11/1/1". Changing one
        ' of the two runs leaves the other key with the old values.
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 23)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 31)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 41)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 52)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 70)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 93)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 125)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 154)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 189)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 240)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 297)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 346)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 400)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 464)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 553)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 641)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 743)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 862)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 986)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1116)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1276)
        nokat = 0

        ' Math.Sqrt(3) is about 1.7320508075688772 and is worked out again on each of the 21
        ' calls, always giving the same Double. The number pairs match those of the "/1" keys; for
        ' example 9.4485 × 2 = 18.897, the dictionary value for 2.5.
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 15.4287, 0.14583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 9.4485, 0.13416666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 5.8782, 0.125, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 3.9274, 0.1175, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 2.3335, 0.11166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1.4665, 0.10416666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.9273, 0.10083333333333333, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.6686, 0.09583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.4941, 0.09, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.3428, 0.08666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.2476, 0.08499999999999999, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.197, 0.08333333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1605, 0.0825, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1294, 0.08166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1002, 0.08, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0817, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0663, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0545, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0454, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.039, 0.07583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0346, 0.07333333333333333, Math.Sqrt(3))

        ' No reset comes with this key. The list fill does not read nokat, and the reset just
        ' before the AddIt run sets it to 0 before any call uses it.
        index = "11/3/1"
        ' Hashtable.Add on the inner table needs this key to be new; it is distinct from the two
        ' keys filled before it, so the add succeeds.
        TABLES(TABLE_A_INSTALLED).add(index, New ArrayList)
        TABLES(TABLE_A_INSTALLED).item(index).add(1.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(2.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(4)
        TABLES(TABLE_A_INSTALLED).item(index).add(6)
        TABLES(TABLE_A_INSTALLED).item(index).add(10)
        TABLES(TABLE_A_INSTALLED).item(index).add(16)
        TABLES(TABLE_A_INSTALLED).item(index).add(25)
        TABLES(TABLE_A_INSTALLED).item(index).add(35)
        TABLES(TABLE_A_INSTALLED).item(index).add(50)
        TABLES(TABLE_A_INSTALLED).item(index).add(70)
        TABLES(TABLE_A_INSTALLED).item(index).add(95)
        TABLES(TABLE_A_INSTALLED).item(index).add(120)
        TABLES(TABLE_A_INSTALLED).item(index).add(150)
        TABLES(TABLE_A_INSTALLED).item(index).add(185)
        TABLES(TABLE_A_INSTALLED).item(index).add(240)
        TABLES(TABLE_A_INSTALLED).item(index).add(300)
        TABLES(TABLE_A_INSTALLED).item(index).add(400)
        TABLES(TABLE_A_INSTALLED).item(index).add(500)
        TABLES(TABLE_A_INSTALLED).item(index).add(630)
        TABLES(TABLE_A_INSTALLED).item(index).add(800)
        TABLES(TABLE_A_INSTALLED).item(index).add(1000)

        nokat = 0
        ' This run has higher values than the first two keys at every position. At 1.5 the value
        ' is 31 against 23, and at 1000 it is 1674 against 1276. The same 21 values are used again
        ' for "11/4/3".
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 31)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 40)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 53)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 68)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 91)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 121)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 161)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 198)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 240)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 304)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 374)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 434)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 499)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 577)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 688)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 797)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 928)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1084)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1257)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1440)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1674)
        nokat = 0

        ' Factor 2 matches the "/1" ending. The number pairs are the same as for the other keys;
        ' for example 5.8782 × 2 = 11.7564, the dictionary value for size 4.
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 15.4287, 0.14583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 9.4485, 0.13416666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 5.8782, 0.125, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 3.9274, 0.1175, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 2.3335, 0.11166666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1.4665, 0.10416666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.9273, 0.10083333333333333, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.6686, 0.09583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.4941, 0.09, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.3428, 0.08666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.2476, 0.08499999999999999, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.197, 0.08333333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1605, 0.0825, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1294, 0.08166666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1002, 0.08, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0817, 0.07833333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0663, 0.07833333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0545, 0.07666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0454, 0.07666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.039, 0.07583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0346, 0.07333333333333333, 2)

        nokat = 0
        ' Pairs with "11/3/1" in the same way "11/2/3" pairs with "11/1/1": the same AddIt values
        ' and AddVdOther pairs, with Math.Sqrt(3) in place of 2.
        index = "11/4/3"
        TABLES(TABLE_A_INSTALLED).add(index, New ArrayList)
        TABLES(TABLE_A_INSTALLED).item(index).add(1.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(2.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(4)
        TABLES(TABLE_A_INSTALLED).item(index).add(6)
        TABLES(TABLE_A_INSTALLED).item(index).add(10)
        TABLES(TABLE_A_INSTALLED).item(index).add(16)
        TABLES(TABLE_A_INSTALLED).item(index).add(25)
        TABLES(TABLE_A_INSTALLED).item(index).add(35)
        TABLES(TABLE_A_INSTALLED).item(index).add(50)
        TABLES(TABLE_A_INSTALLED).item(index).add(70)
        TABLES(TABLE_A_INSTALLED).item(index).add(95)
        TABLES(TABLE_A_INSTALLED).item(index).add(120)
        TABLES(TABLE_A_INSTALLED).item(index).add(150)
        TABLES(TABLE_A_INSTALLED).item(index).add(185)
        TABLES(TABLE_A_INSTALLED).item(index).add(240)
        TABLES(TABLE_A_INSTALLED).item(index).add(300)
        TABLES(TABLE_A_INSTALLED).item(index).add(400)
        TABLES(TABLE_A_INSTALLED).item(index).add(500)
        TABLES(TABLE_A_INSTALLED).item(index).add(630)
        TABLES(TABLE_A_INSTALLED).item(index).add(800)
        TABLES(TABLE_A_INSTALLED).item(index).add(1000)

        nokat = 0
        ' Repeats the "11/3/1" run, 31 through 1674, value for value.
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 31)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 40)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 53)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 68)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 91)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 121)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 161)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 198)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 240)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 304)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 374)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 434)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 499)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 577)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 688)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 797)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 928)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1084)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1257)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1440)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1674)
        nokat = 0

        ' With Math.Sqrt(3) as the factor, the first numbers again halve the dictionary values;
        ' for example 3.9274 × 2 = 7.8548, the entry for size 6.
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 15.4287, 0.14583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 9.4485, 0.13416666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 5.8782, 0.125, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 3.9274, 0.1175, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 2.3335, 0.11166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1.4665, 0.10416666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.9273, 0.10083333333333333, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.6686, 0.09583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.4941, 0.09, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.3428, 0.08666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.2476, 0.08499999999999999, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.197, 0.08333333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1605, 0.0825, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1294, 0.08166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1002, 0.08, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0817, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0663, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0545, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0454, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.039, 0.07583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0346, 0.07333333333333333, Math.Sqrt(3))

        ' This is the only key whose AddIt values appear once in the function, with no partner key
        ' ending in "/1". Like the other keys, its list is created before any call that takes this
        ' index.
        index = "11/5/3"
        TABLES(TABLE_A_INSTALLED).add(index, New ArrayList)
        TABLES(TABLE_A_INSTALLED).item(index).add(1.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(2.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(4)
        TABLES(TABLE_A_INSTALLED).item(index).add(6)
        TABLES(TABLE_A_INSTALLED).item(index).add(10)
        TABLES(TABLE_A_INSTALLED).item(index).add(16)
        TABLES(TABLE_A_INSTALLED).item(index).add(25)
        TABLES(TABLE_A_INSTALLED).item(index).add(35)
        TABLES(TABLE_A_INSTALLED).item(index).add(50)
        TABLES(TABLE_A_INSTALLED).item(index).add(70)
        TABLES(TABLE_A_INSTALLED).item(index).add(95)
        TABLES(TABLE_A_INSTALLED).item(index).add(120)
        TABLES(TABLE_A_INSTALLED).item(index).add(150)
        TABLES(TABLE_A_INSTALLED).item(index).add(185)
        TABLES(TABLE_A_INSTALLED).item(index).add(240)
        TABLES(TABLE_A_INSTALLED).item(index).add(300)
        TABLES(TABLE_A_INSTALLED).item(index).add(400)
        TABLES(TABLE_A_INSTALLED).item(index).add(500)
        TABLES(TABLE_A_INSTALLED).item(index).add(630)
        TABLES(TABLE_A_INSTALLED).item(index).add(800)
        TABLES(TABLE_A_INSTALLED).item(index).add(1000)

        nokat = 0
        ' Values start equal to the "11/1/1" run, 23 at the position of 1.5, and then run lower.
        ' At the position of 70 the value is 233 against 240, and at 1000 it is 1234 against 1276.
        ' The values still rise strictly across all 21 positions.
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 23)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 30)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 40)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 50)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 68)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 91)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 122)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 150)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 183)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 233)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 288)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 335)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 388)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 450)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 536)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 620)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 720)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 834)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 955)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1078)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1234)
        nokat = 0

        ' The factor is Math.Sqrt(3), in line with the "/3" ending. The pairs are unchanged from
        ' the other keys; for example 2.3335 × 2 = 4.667, the dictionary value for size 10.
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 15.4287, 0.14583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 9.4485, 0.13416666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 5.8782, 0.125, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 3.9274, 0.1175, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 2.3335, 0.11166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1.4665, 0.10416666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.9273, 0.10083333333333333, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.6686, 0.09583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.4941, 0.09, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.3428, 0.08666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.2476, 0.08499999999999999, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.197, 0.08333333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1605, 0.0825, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1294, 0.08166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1002, 0.08, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0817, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0663, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0545, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0454, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.039, 0.07583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0346, 0.07333333333333333, Math.Sqrt(3))

        ' The first key with 23 as its first part. It starts the last four keys, which come in
        ' "/1" and "/3" pairs in the same way as the earlier ones.
        index = "23/1/1"
        TABLES(TABLE_A_INSTALLED).add(index, New ArrayList)
        TABLES(TABLE_A_INSTALLED).item(index).add(1.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(2.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(4)
        TABLES(TABLE_A_INSTALLED).item(index).add(6)
        TABLES(TABLE_A_INSTALLED).item(index).add(10)
        TABLES(TABLE_A_INSTALLED).item(index).add(16)
        TABLES(TABLE_A_INSTALLED).item(index).add(25)
        TABLES(TABLE_A_INSTALLED).item(index).add(35)
        TABLES(TABLE_A_INSTALLED).item(index).add(50)
        TABLES(TABLE_A_INSTALLED).item(index).add(70)
        TABLES(TABLE_A_INSTALLED).item(index).add(95)
        TABLES(TABLE_A_INSTALLED).item(index).add(120)
        TABLES(TABLE_A_INSTALLED).item(index).add(150)
        TABLES(TABLE_A_INSTALLED).item(index).add(185)
        TABLES(TABLE_A_INSTALLED).item(index).add(240)
        TABLES(TABLE_A_INSTALLED).item(index).add(300)
        TABLES(TABLE_A_INSTALLED).item(index).add(400)
        TABLES(TABLE_A_INSTALLED).item(index).add(500)
        TABLES(TABLE_A_INSTALLED).item(index).add(630)
        TABLES(TABLE_A_INSTALLED).item(index).add(800)
        TABLES(TABLE_A_INSTALLED).item(index).add(1000)

        nokat = 0
        ' This run, 27 through 807, is shared with "23/2/3". It starts above the "11/1/1" run, at
        ' 27 against 23, but ends well below it, at 807 against 1276 at the position of 1000. It
        ' still rises at every step.
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 27)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 36)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 46)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 57)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 75)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 97)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 124)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 149)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 175)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 214)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 257)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 291)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 327)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 369)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 425)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 479)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 539)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 604)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 674)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 739)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 807)
        nokat = 0

        ' Factor 2 for the "/1" ending. The pairs are the same as for every key; for example
        ' 1.4665 × 2 = 2.933, the dictionary value for size 16.
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 15.4287, 0.14583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 9.4485, 0.13416666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 5.8782, 0.125, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 3.9274, 0.1175, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 2.3335, 0.11166666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1.4665, 0.10416666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.9273, 0.10083333333333333, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.6686, 0.09583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.4941, 0.09, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.3428, 0.08666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.2476, 0.08499999999999999, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.197, 0.08333333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1605, 0.0825, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1294, 0.08166666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1002, 0.08, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0817, 0.07833333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0663, 0.07833333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0545, 0.07666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0454, 0.07666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.039, 0.07583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0346, 0.07333333333333333, 2)

        nokat = 0
        ' The "/3" partner of "23/1/1". Only the AddVdOther factor differs between the two keys.
        index = "23/2/3"
        TABLES(TABLE_A_INSTALLED).add(index, New ArrayList)
        TABLES(TABLE_A_INSTALLED).item(index).add(1.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(2.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(4)
        TABLES(TABLE_A_INSTALLED).item(index).add(6)
        TABLES(TABLE_A_INSTALLED).item(index).add(10)
        TABLES(TABLE_A_INSTALLED).item(index).add(16)
        TABLES(TABLE_A_INSTALLED).item(index).add(25)
        TABLES(TABLE_A_INSTALLED).item(index).add(35)
        TABLES(TABLE_A_INSTALLED).item(index).add(50)
        TABLES(TABLE_A_INSTALLED).item(index).add(70)
        TABLES(TABLE_A_INSTALLED).item(index).add(95)
        TABLES(TABLE_A_INSTALLED).item(index).add(120)
        TABLES(TABLE_A_INSTALLED).item(index).add(150)
        TABLES(TABLE_A_INSTALLED).item(index).add(185)
        TABLES(TABLE_A_INSTALLED).item(index).add(240)
        TABLES(TABLE_A_INSTALLED).item(index).add(300)
        TABLES(TABLE_A_INSTALLED).item(index).add(400)
        TABLES(TABLE_A_INSTALLED).item(index).add(500)
        TABLES(TABLE_A_INSTALLED).item(index).add(630)
        TABLES(TABLE_A_INSTALLED).item(index).add(800)
        TABLES(TABLE_A_INSTALLED).item(index).add(1000)

        nokat = 0
        ' The same 21 values as the "23/1/1" run. The two runs have to be edited together to keep
        ' the two keys in step.
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 27)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 36)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 46)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 57)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 75)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 97)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 124)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 149)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 175)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 214)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 257)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 291)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 327)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 369)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 425)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 479)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 539)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 604)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 674)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 739)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 807)
        nokat = 0

        ' Math.Sqrt(3) factor for the "/3" ending. For example, 0.9273 × 2 = 1.8546, the
        ' dictionary value for size 25.
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 15.4287, 0.14583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 9.4485, 0.13416666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 5.8782, 0.125, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 3.9274, 0.1175, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 2.3335, 0.11166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1.4665, 0.10416666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.9273, 0.10083333333333333, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.6686, 0.09583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.4941, 0.09, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.3428, 0.08666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.2476, 0.08499999999999999, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.197, 0.08333333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1605, 0.0825, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1294, 0.08166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1002, 0.08, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0817, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0663, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0545, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0454, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.039, 0.07583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0346, 0.07333333333333333, Math.Sqrt(3))

        ' The first key with 24 as its first part. Its AddIt values are the lowest in the function
        ' at every position.
        index = "24/1/1"
        TABLES(TABLE_A_INSTALLED).add(index, New ArrayList)
        TABLES(TABLE_A_INSTALLED).item(index).add(1.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(2.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(4)
        TABLES(TABLE_A_INSTALLED).item(index).add(6)
        TABLES(TABLE_A_INSTALLED).item(index).add(10)
        TABLES(TABLE_A_INSTALLED).item(index).add(16)
        TABLES(TABLE_A_INSTALLED).item(index).add(25)
        TABLES(TABLE_A_INSTALLED).item(index).add(35)
        TABLES(TABLE_A_INSTALLED).item(index).add(50)
        TABLES(TABLE_A_INSTALLED).item(index).add(70)
        TABLES(TABLE_A_INSTALLED).item(index).add(95)
        TABLES(TABLE_A_INSTALLED).item(index).add(120)
        TABLES(TABLE_A_INSTALLED).item(index).add(150)
        TABLES(TABLE_A_INSTALLED).item(index).add(185)
        TABLES(TABLE_A_INSTALLED).item(index).add(240)
        TABLES(TABLE_A_INSTALLED).item(index).add(300)
        TABLES(TABLE_A_INSTALLED).item(index).add(400)
        TABLES(TABLE_A_INSTALLED).item(index).add(500)
        TABLES(TABLE_A_INSTALLED).item(index).add(630)
        TABLES(TABLE_A_INSTALLED).item(index).add(800)
        TABLES(TABLE_A_INSTALLED).item(index).add(1000)

        nokat = 0
        ' The run goes from 20 at the position of 1.5 to 766 at the position of 1000, below the
        ' "23/1/1" run at each of the 21 positions, and rises strictly. The same values are used
        ' for "24/2/3".
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 20)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 26)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 34)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 42)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 56)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 73)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 96)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 117)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 140)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 174)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 212)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 243)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 277)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 316)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 371)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 422)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 482)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 549)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 619)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 688)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 766)
        nokat = 0

        ' Factor 2 for the "/1" ending. For example, 0.6686 × 2 = 1.3372, the dictionary value for
        ' size 35.
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 15.4287, 0.14583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 9.4485, 0.13416666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 5.8782, 0.125, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 3.9274, 0.1175, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 2.3335, 0.11166666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1.4665, 0.10416666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.9273, 0.10083333333333333, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.6686, 0.09583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.4941, 0.09, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.3428, 0.08666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.2476, 0.08499999999999999, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.197, 0.08333333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1605, 0.0825, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1294, 0.08166666666666668, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1002, 0.08, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0817, 0.07833333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0663, 0.07833333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0545, 0.07666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0454, 0.07666666666666667, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.039, 0.07583333333333334, 2)
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0346, 0.07333333333333333, 2)

        nokat = 0
        ' The ninth and last row key. Once its list is added, the inner table named by
        ' TABLE_A_INSTALLED holds nine lists, each with the same 21 sizes.
        index = "24/2/3"
        TABLES(TABLE_A_INSTALLED).add(index, New ArrayList)
        TABLES(TABLE_A_INSTALLED).item(index).add(1.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(2.5)
        TABLES(TABLE_A_INSTALLED).item(index).add(4)
        TABLES(TABLE_A_INSTALLED).item(index).add(6)
        TABLES(TABLE_A_INSTALLED).item(index).add(10)
        TABLES(TABLE_A_INSTALLED).item(index).add(16)
        TABLES(TABLE_A_INSTALLED).item(index).add(25)
        TABLES(TABLE_A_INSTALLED).item(index).add(35)
        TABLES(TABLE_A_INSTALLED).item(index).add(50)
        TABLES(TABLE_A_INSTALLED).item(index).add(70)
        TABLES(TABLE_A_INSTALLED).item(index).add(95)
        TABLES(TABLE_A_INSTALLED).item(index).add(120)
        TABLES(TABLE_A_INSTALLED).item(index).add(150)
        TABLES(TABLE_A_INSTALLED).item(index).add(185)
        TABLES(TABLE_A_INSTALLED).item(index).add(240)
        TABLES(TABLE_A_INSTALLED).item(index).add(300)
        TABLES(TABLE_A_INSTALLED).item(index).add(400)
        TABLES(TABLE_A_INSTALLED).item(index).add(500)
        TABLES(TABLE_A_INSTALLED).item(index).add(630)
        TABLES(TABLE_A_INSTALLED).item(index).add(800)
        TABLES(TABLE_A_INSTALLED).item(index).add(1000)

        nokat = 0
        ' Repeats the "24/1/1" run, 20 through 766, value for value.
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 20)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 26)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 34)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 42)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 56)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 73)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 96)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 117)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 140)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 174)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 212)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 243)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 277)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 316)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 371)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 422)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 482)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 549)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 619)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 688)
        load_data_tables17.AddIt(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 766)
        nokat = 0

        ' This last AddVdOther run uses the Math.Sqrt(3) factor; for example 0.4941 × 2 = 0.9882,
        ' the dictionary value for size 50. nokat is not reset after this run, and nothing below
        ' reads it.
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 15.4287, 0.14583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 9.4485, 0.13416666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 5.8782, 0.125, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 3.9274, 0.1175, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 2.3335, 0.11166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 1.4665, 0.10416666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.9273, 0.10083333333333333, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.6686, 0.09583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.4941, 0.09, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.3428, 0.08666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.2476, 0.08499999999999999, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.197, 0.08333333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1605, 0.0825, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1294, 0.08166666666666668, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.1002, 0.08, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0817, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0663, 0.07833333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0545, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0454, 0.07666666666666667, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.039, 0.07583333333333334, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, TABLE_A_INSTALLED, TABLE_B_GROUND, index, nokat, 0.0346, 0.07333333333333333, Math.Sqrt(3))

        ' The keys are typed Double, so the Integer literals used below, such as 4 or 1000, widen
        ' to 4.0 and 1000.0 on Add. A lookup with a Double of the same value finds them.
        cnt = New System.Collections.Generic.Dictionary(Of Double, Double)
        ' The dictionary is stored in TABLES while still empty. This works because TABLES holds a
        ' reference to the same object, so the entries added below are visible through the
        ' "KSA_Velsania_Single_XLPE_B_DC" key once this function returns.
        TABLES.Add("KSA_Velsania_Single_XLPE_B_DC", cnt)
        ' Each value is exactly twice the first AddVdOther argument passed for the same size in
        ' every key, for example 30.8574 = 2 × 15.4287. A change here should be matched there, and
        ' the other way round, to keep that relation. Dictionary.Add throws ArgumentException on a
        ' repeated size.
        cnt.Add(1.5, 30.8574)
        cnt.Add(2.5, 18.897)
        cnt.Add(4, 11.7564)
        cnt.Add(6, 7.8548)
        cnt.Add(10, 4.667)
        cnt.Add(16, 2.933)
        cnt.Add(25, 1.8546)
        cnt.Add(35, 1.3372)
        cnt.Add(50, 0.9882)
        ' The value 0.6856 for size 70 is 2 × 0.3428, the AddVdOther first number at the position
        ' of 70 in every key's run.
        cnt.Add(70, 0.6856)
        cnt.Add(95, 0.4952)
        cnt.Add(120, 0.394)
        cnt.Add(150, 0.321)
        cnt.Add(185, 0.2588)
        cnt.Add(240, 0.2004)
        cnt.Add(300, 0.1634)
        cnt.Add(400, 0.1326)
        cnt.Add(500, 0.109)
        cnt.Add(630, 0.0908)
        cnt.Add(800, 0.078)
        ' The last of 21 entries, with the same sizes as each row list. The values fall strictly
        ' from 30.8574 at 1.5 to 0.0692 at 1000.
        cnt.Add(1000, 0.0692)

        ' The function is declared without an As clause, so it returns Object and the result is a
        ' boxed Integer 0. Every run that gets this far returns 0; a duplicate key or a Nothing
        ' TABLES ends the function with an exception instead.
        Return 0
    End Function

End Module
