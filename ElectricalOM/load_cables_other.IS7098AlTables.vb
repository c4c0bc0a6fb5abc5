' Builds the aluminium cable lookup data in a caller-supplied Hashtable under two names,
' "IS7098Al_A" and "IS7098Al_B". Eight string keys each get an ascending list of seventeen sizes,
' from 4 to 630, stored in table A. For each key, two runs of seventeen calls follow, one run to
' AddIt and one to AddVdOther, one call per size in list order. Each run starts with the shared
' counter i set back to 0. A final "reducedneutral" dictionary in table A maps each of the same
' seventeen sizes to a second size. The function must run only once per Hashtable, because every
' key is inserted with Add.
Partial Module load_cables_other

    ''' <summary>
    ''' Fills TABLES in place and returns the boxed Integer 0 on every path; no other result is
    ''' produced. TABLES must be an existing, non-null Hashtable that does not yet hold "IS7098Al_A"
    ''' or "IS7098Al_B". Otherwise the first Add throws ArgumentException, and nothing has been
    ''' added yet at that point. If a later Add throws, the inner tables already created stay in
    ''' TABLES partly filled. With no As clause, the return type is Object.
    ''' </summary>
    Friend Function load_tablesIS7098Al(TABLES As Hashtable) ' GENERAL

        ' Name of the table that receives the size lists and the "reducedneutral" dictionary. It
        ' is passed to every AddIt and AddVdOther call, so both helpers reach the same inner
        ' Hashtable by name.
        Dim table_name_A As String = "IS7098Al_A"
        ' This function never writes into this table directly. It only creates it and passes its
        ' name to every AddIt and AddVdOther call, so anything it ends up holding comes from those
        ' helpers.
        Dim table_name_B As String = "IS7098Al_B"

        ' Hashtable.Add throws on a duplicate key rather than replacing it. Running this twice on
        ' the same TABLES fails here instead of silently resetting the data. The inner table is a
        ' plain Hashtable, so the later TABLES(table_name_A).add and .item calls are late-bound
        ' (Option Strict Off) and are checked only at run time.
        TABLES.Add(table_name_A, New Hashtable)
        ' Created before any helper call, so the table already exists by the time AddIt and
        ' AddVdOther receive its name.
        TABLES.Add(table_name_B, New Hashtable)

        ' Counter shared by every AddIt and AddVdOther call. It is set back to 0 before each run
        ' of seventeen calls, so each run starts from the first size in the current key's list.
        Dim i As Integer = 0

        ' Reassigned once per block. Each AddIt and AddVdOther call in a block receives the
        ' current value, so every call in a block refers to the list created just above it.
        Dim key As String

        ' Al 1c 3p
        key = "13/1/1"
        ' Each key gets its own new ArrayList; keys are not shared between blocks. A misspelt key
        ' here would leave the later .item(key) calls with Nothing, and the first .add on it would
        ' throw at run time.
        TABLES(table_name_A).add(key, New ArrayList)
        ' Sizes are appended in strictly ascending order, 4 through 630, seventeen entries. The
        ' trailing comments on the following AddIt and AddVdOther lines name these sizes in the
        ' same order. Inserting or removing a size means editing the list, both runs of helper
        ' calls and the "reducedneutral" dictionary together.
        TABLES(table_name_A).item(key).add(4)
        TABLES(table_name_A).item(key).add(6)
        TABLES(table_name_A).item(key).add(10)
        TABLES(table_name_A).item(key).add(16)
        TABLES(table_name_A).item(key).add(25)
        TABLES(table_name_A).item(key).add(35)
        TABLES(table_name_A).item(key).add(50)
        TABLES(table_name_A).item(key).add(70)
        TABLES(table_name_A).item(key).add(95)
        TABLES(table_name_A).item(key).add(120)
        TABLES(table_name_A).item(key).add(150)
        TABLES(table_name_A).item(key).add(185)
        TABLES(table_name_A).item(key).add(240)
        TABLES(table_name_A).item(key).add(300)
        TABLES(table_name_A).item(key).add(400)
        TABLES(table_name_A).item(key).add(500)
        ' Last of the seventeen entries. Every block in this function uses the same seventeen
        ' sizes, so position 16 (zero-based) is 630 for every key.
        TABLES(table_name_A).item(key).add(630)

        ' Reset so the first AddIt call of this run lines up with the first list entry (4), not
        ' with wherever a previous run left the counter.
        i = 0
        ' One call per list entry, in list order. The trailing comment names the size the value
        ' belongs to; here 30.0 goes with 4. The value rises with the size across the run, from
        ' 30.0 to 723.0.
        AddIt(TABLES, table_name_A, table_name_B, key, i, 30.0) '4
        AddIt(TABLES, table_name_A, table_name_B, key, i, 40.0) '6
        AddIt(TABLES, table_name_A, table_name_B, key, i, 53.0) '10
        AddIt(TABLES, table_name_A, table_name_B, key, i, 70.0) '16
        AddIt(TABLES, table_name_A, table_name_B, key, i, 99.0) '25
        AddIt(TABLES, table_name_A, table_name_B, key, i, 117.0) '35
        AddIt(TABLES, table_name_A, table_name_B, key, i, 140.0) '50
        AddIt(TABLES, table_name_A, table_name_B, key, i, 176.0) '70
        AddIt(TABLES, table_name_A, table_name_B, key, i, 221.0) '95
        AddIt(TABLES, table_name_A, table_name_B, key, i, 258.0) '120
        AddIt(TABLES, table_name_A, table_name_B, key, i, 294.0) '150
        AddIt(TABLES, table_name_A, table_name_B, key, i, 339.0) '185
        AddIt(TABLES, table_name_A, table_name_B, key, i, 402.0) '240
        AddIt(TABLES, table_name_A, table_name_B, key, i, 461.0) '300
        AddIt(TABLES, table_name_A, table_name_B, key, i, 542.0) '400
        AddIt(TABLES, table_name_A, table_name_B, key, i, 624.0) '500
        ' Seventeenth AddIt call, matching the seventeenth list entry (630). The number of calls
        ' equals the list length, so an extra or missing call would pair every later value with
        ' the wrong size.
        AddIt(TABLES, table_name_A, table_name_B, key, i, 723.0) '630

        ' Reset again because the AddVdOther run walks the same seventeen sizes from the start,
        ' independently of the AddIt run just above.
        i = 0
        ' Each call passes two numbers per size and a final factor. In blocks whose key ends in
        ' "/1/1" that factor is the literal 2. In blocks whose key ends in "/2/3" it is
        ' Math.Sqrt(3). The first number falls with size (9.480 at 4 down to 0.0648 at 630), while
        ' the second stays between 0.098 and 0.069.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 9.480, 0.098, 2)               '4
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 5.900, 0.090, 2)               '6
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 3.940, 0.084, 2)               '10
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 2.440, 0.080, 2)               '16
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.540, 0.080, 2)               '25
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.110, 0.080, 2)               '35
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.820, 0.078, 2)               '50
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.567, 0.077, 2)               '70
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.411, 0.074, 2)               '95
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.325, 0.072, 2)               '120
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.265, 0.072, 2)               '150
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.211, 0.072, 2)               '185
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.162, 0.072, 2)               '240
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.130, 0.071, 2)               '300
        ' The last three rows carry four decimal places instead of three. They are still plain
        ' Double literals, so the extra digit only changes the stored value, not the type.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.1023, 0.0700, 2)             '400
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0808, 0.0700, 2)             '500
        ' Closes the run for "13/1/1" with the seventeenth call, matching 630. The identical pair
        ' of numbers per size is repeated in every later block; only the final factor changes.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0648, 0.0690, 2)             '630

        ' Al 3c 3p 
        key = "13/2/3"
        ' Second key; its list is built identically to "13/1/1", but as a separate ArrayList.
        ' Editing one list leaves the other untouched.
        TABLES(table_name_A).add(key, New ArrayList)
        TABLES(table_name_A).item(key).add(4)
        TABLES(table_name_A).item(key).add(6)
        TABLES(table_name_A).item(key).add(10)
        TABLES(table_name_A).item(key).add(16)
        TABLES(table_name_A).item(key).add(25)
        TABLES(table_name_A).item(key).add(35)
        TABLES(table_name_A).item(key).add(50)
        TABLES(table_name_A).item(key).add(70)
        TABLES(table_name_A).item(key).add(95)
        TABLES(table_name_A).item(key).add(120)
        TABLES(table_name_A).item(key).add(150)
        TABLES(table_name_A).item(key).add(185)
        TABLES(table_name_A).item(key).add(240)
        TABLES(table_name_A).item(key).add(300)
        TABLES(table_name_A).item(key).add(400)
        TABLES(table_name_A).item(key).add(500)
        TABLES(table_name_A).item(key).add(630)

        i = 0
        ' The values in this run track the "13/1/1" run size by size, again starting at 30.0 for
        ' 4. The blocks keep separate copies, so a change to one run does not carry over to the
        ' other.
        AddIt(TABLES, table_name_A, table_name_B, key, i, 30.0) '4
        AddIt(TABLES, table_name_A, table_name_B, key, i, 40.0) '6
        AddIt(TABLES, table_name_A, table_name_B, key, i, 53.0) '10
        AddIt(TABLES, table_name_A, table_name_B, key, i, 70.0) '16
        AddIt(TABLES, table_name_A, table_name_B, key, i, 99.0) '25
        AddIt(TABLES, table_name_A, table_name_B, key, i, 117.0) '35
        AddIt(TABLES, table_name_A, table_name_B, key, i, 140.0) '50
        AddIt(TABLES, table_name_A, table_name_B, key, i, 176.0) '70
        AddIt(TABLES, table_name_A, table_name_B, key, i, 221.0) '95
        AddIt(TABLES, table_name_A, table_name_B, key, i, 258.0) '120
        AddIt(TABLES, table_name_A, table_name_B, key, i, 294.0) '150
        AddIt(TABLES, table_name_A, table_name_B, key, i, 339.0) '185
        AddIt(TABLES, table_name_A, table_name_B, key, i, 402.0) '240
        AddIt(TABLES, table_name_A, table_name_B, key, i, 460.0) '300
        AddIt(TABLES, table_name_A, table_name_B, key, i, 542.0) '400
        AddIt(TABLES, table_name_A, table_name_B, key, i, 624.0) '500
        AddIt(TABLES, table_name_A, table_name_B, key, i, 723.0) '630

        i = 0
        ' Math.Sqrt(3) is about 1.7320508 and is evaluated on each call. This is the only
        ' difference from the "13/1/1" AddVdOther run, whose calls pass 2 with otherwise identical
        ' numbers.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 9.480, 0.098, Math.Sqrt(3))               '4
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 5.900, 0.090, Math.Sqrt(3))               '6
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 3.940, 0.084, Math.Sqrt(3))               '10
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 2.440, 0.080, Math.Sqrt(3))               '16
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.540, 0.080, Math.Sqrt(3))               '25
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.110, 0.080, Math.Sqrt(3))               '35
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.820, 0.078, Math.Sqrt(3))               '50
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.567, 0.077, Math.Sqrt(3))               '70
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.411, 0.074, Math.Sqrt(3))               '95
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.325, 0.072, Math.Sqrt(3))               '120
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.265, 0.072, Math.Sqrt(3))               '150
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.211, 0.072, Math.Sqrt(3))               '185
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.162, 0.072, Math.Sqrt(3))               '240
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.130, 0.071, Math.Sqrt(3))               '300
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.1023, 0.0700, Math.Sqrt(3))             '400
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0808, 0.0700, Math.Sqrt(3))             '500
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0648, 0.0690, Math.Sqrt(3))             '630


        ' Al 1c 1p
        key = "3/1/1"
        ' Third key, again with the seventeen sizes from 4 to 630.
        TABLES(table_name_A).add(key, New ArrayList)
        TABLES(table_name_A).item(key).add(4)
        TABLES(table_name_A).item(key).add(6)
        TABLES(table_name_A).item(key).add(10)
        TABLES(table_name_A).item(key).add(16)
        TABLES(table_name_A).item(key).add(25)
        TABLES(table_name_A).item(key).add(35)
        TABLES(table_name_A).item(key).add(50)
        TABLES(table_name_A).item(key).add(70)
        TABLES(table_name_A).item(key).add(95)
        TABLES(table_name_A).item(key).add(120)
        TABLES(table_name_A).item(key).add(150)
        TABLES(table_name_A).item(key).add(185)
        TABLES(table_name_A).item(key).add(240)
        TABLES(table_name_A).item(key).add(300)
        TABLES(table_name_A).item(key).add(400)
        TABLES(table_name_A).item(key).add(500)
        TABLES(table_name_A).item(key).add(630)

        i = 0
        ' This key's AddIt run uses a lower set of values than the "13" keys. For example, size 4
        ' gets 28.0 here against 30.0, and 630 gets 470.0 against 723.0. The same set is reused
        ' for "3/2/3".
        AddIt(TABLES, table_name_A, table_name_B, key, i, 28.0) '4
        AddIt(TABLES, table_name_A, table_name_B, key, i, 37.0) '6
        AddIt(TABLES, table_name_A, table_name_B, key, i, 48.0) '10
        AddIt(TABLES, table_name_A, table_name_B, key, i, 61.0) '16
        AddIt(TABLES, table_name_A, table_name_B, key, i, 80.0) '25
        AddIt(TABLES, table_name_A, table_name_B, key, i, 94.0) '35
        AddIt(TABLES, table_name_A, table_name_B, key, i, 110.0) '50
        AddIt(TABLES, table_name_A, table_name_B, key, i, 140.0) '70
        AddIt(TABLES, table_name_A, table_name_B, key, i, 165.0) '95
        AddIt(TABLES, table_name_A, table_name_B, key, i, 185.0) '120
        AddIt(TABLES, table_name_A, table_name_B, key, i, 210.0) '150
        AddIt(TABLES, table_name_A, table_name_B, key, i, 235.0) '185
        AddIt(TABLES, table_name_A, table_name_B, key, i, 270.0) '240
        AddIt(TABLES, table_name_A, table_name_B, key, i, 305.0) '300
        AddIt(TABLES, table_name_A, table_name_B, key, i, 350.0) '400
        AddIt(TABLES, table_name_A, table_name_B, key, i, 405.0) '500
        AddIt(TABLES, table_name_A, table_name_B, key, i, 470.0) '630

        i = 0
        ' Same per-size numbers as the "13/1/1" AddVdOther run, with the final factor 2 to match
        ' the "/1/1" key ending.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 9.480, 0.098, 2)               '4
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 5.900, 0.090, 2)               '6
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 3.940, 0.084, 2)               '10
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 2.440, 0.080, 2)               '16
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.540, 0.080, 2)               '25
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.110, 0.080, 2)               '35
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.820, 0.078, 2)               '50
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.567, 0.077, 2)               '70
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.411, 0.074, 2)               '95
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.325, 0.072, 2)               '120
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.265, 0.072, 2)               '150
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.211, 0.072, 2)               '185
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.162, 0.072, 2)               '240
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.130, 0.071, 2)               '300
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.1023, 0.0700, 2)             '400
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0808, 0.0700, 2)             '500
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0648, 0.0690, 2)             '630

        ' Al 3c 1p 
        key = "3/2/3"
        ' Fourth key, paired with "3/1/1": it uses the same list and AddIt values but a different
        ' final AddVdOther factor.
        TABLES(table_name_A).add(key, New ArrayList)
        TABLES(table_name_A).item(key).add(4)
        TABLES(table_name_A).item(key).add(6)
        TABLES(table_name_A).item(key).add(10)
        TABLES(table_name_A).item(key).add(16)
        TABLES(table_name_A).item(key).add(25)
        TABLES(table_name_A).item(key).add(35)
        TABLES(table_name_A).item(key).add(50)
        TABLES(table_name_A).item(key).add(70)
        TABLES(table_name_A).item(key).add(95)
        TABLES(table_name_A).item(key).add(120)
        TABLES(table_name_A).item(key).add(150)
        TABLES(table_name_A).item(key).add(185)
        TABLES(table_name_A).item(key).add(240)
        TABLES(table_name_A).item(key).add(300)
        TABLES(table_name_A).item(key).add(400)
        TABLES(table_name_A).item(key).add(500)
        TABLES(table_name_A).item(key).add(630)

        i = 0
        ' Copies the "3/1/1" AddIt values exactly, from 28.0 at size 4 to 470.0 at 630.
        AddIt(TABLES, table_name_A, table_name_B, key, i, 28.0) '4
        AddIt(TABLES, table_name_A, table_name_B, key, i, 37.0) '6
        AddIt(TABLES, table_name_A, table_name_B, key, i, 48.0) '10
        AddIt(TABLES, table_name_A, table_name_B, key, i, 61.0) '16
        AddIt(TABLES, table_name_A, table_name_B, key, i, 80.0) '25
        AddIt(TABLES, table_name_A, table_name_B, key, i, 94.0) '35
        AddIt(TABLES, table_name_A, table_name_B, key, i, 110.0) '50
        AddIt(TABLES, table_name_A, table_name_B, key, i, 140.0) '70
        AddIt(TABLES, table_name_A, table_name_B, key, i, 165.0) '95
        AddIt(TABLES, table_name_A, table_name_B, key, i, 185.0) '120
        AddIt(TABLES, table_name_A, table_name_B, key, i, 210.0) '150
        AddIt(TABLES, table_name_A, table_name_B, key, i, 235.0) '185
        AddIt(TABLES, table_name_A, table_name_B, key, i, 270.0) '240
        AddIt(TABLES, table_name_A, table_name_B, key, i, 305.0) '300
        AddIt(TABLES, table_name_A, table_name_B, key, i, 350.0) '400
        AddIt(TABLES, table_name_A, table_name_B, key, i, 405.0) '500
        AddIt(TABLES, table_name_A, table_name_B, key, i, 470.0) '630

        i = 0
        ' Passes Math.Sqrt(3) as the final factor, as every "/2/3" key does; the two numbers per
        ' size match all other blocks.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 9.480, 0.098, Math.Sqrt(3))               '4
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 5.900, 0.090, Math.Sqrt(3))               '6
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 3.940, 0.084, Math.Sqrt(3))               '10
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 2.440, 0.080, Math.Sqrt(3))               '16
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.540, 0.080, Math.Sqrt(3))               '25
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.110, 0.080, Math.Sqrt(3))               '35
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.820, 0.078, Math.Sqrt(3))               '50
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.567, 0.077, Math.Sqrt(3))               '70
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.411, 0.074, Math.Sqrt(3))               '95
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.325, 0.072, Math.Sqrt(3))               '120
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.265, 0.072, Math.Sqrt(3))               '150
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.211, 0.072, Math.Sqrt(3))               '185
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.162, 0.072, Math.Sqrt(3))               '240
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.130, 0.071, Math.Sqrt(3))               '300
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.1023, 0.0700, Math.Sqrt(3))             '400
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0808, 0.0700, Math.Sqrt(3))             '500
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0648, 0.0690, Math.Sqrt(3))             '630

        ' Al 1c 3p  semipogonata
        key = "23/1/1"
        ' Fifth key; its AddIt values below form a third set.
        TABLES(table_name_A).add(key, New ArrayList)
        TABLES(table_name_A).item(key).add(4)
        TABLES(table_name_A).item(key).add(6)
        TABLES(table_name_A).item(key).add(10)
        TABLES(table_name_A).item(key).add(16)
        TABLES(table_name_A).item(key).add(25)
        TABLES(table_name_A).item(key).add(35)
        TABLES(table_name_A).item(key).add(50)
        TABLES(table_name_A).item(key).add(70)
        TABLES(table_name_A).item(key).add(95)
        TABLES(table_name_A).item(key).add(120)
        TABLES(table_name_A).item(key).add(150)
        TABLES(table_name_A).item(key).add(185)
        TABLES(table_name_A).item(key).add(240)
        TABLES(table_name_A).item(key).add(300)
        TABLES(table_name_A).item(key).add(400)
        TABLES(table_name_A).item(key).add(500)
        TABLES(table_name_A).item(key).add(630)

        i = 0
        ' Third value set: 34.0 at size 4, rising to 537.0 at 630. At small sizes these exceed the
        ' "13" set (34.0 against 30.0 at 4), but at large sizes they fall below it (537.0 against
        ' 723.0 at 630). The "23" and "24" keys all use this set.
        AddIt(TABLES, table_name_A, table_name_B, key, i, 34.0) '4
        AddIt(TABLES, table_name_A, table_name_B, key, i, 43.0) '6
        AddIt(TABLES, table_name_A, table_name_B, key, i, 57.0) '10
        AddIt(TABLES, table_name_A, table_name_B, key, i, 78.0) '16
        AddIt(TABLES, table_name_A, table_name_B, key, i, 95.0) '25
        AddIt(TABLES, table_name_A, table_name_B, key, i, 116.0) '35
        AddIt(TABLES, table_name_A, table_name_B, key, i, 140.0) '50
        AddIt(TABLES, table_name_A, table_name_B, key, i, 170.0) '70
        AddIt(TABLES, table_name_A, table_name_B, key, i, 200.0) '95
        AddIt(TABLES, table_name_A, table_name_B, key, i, 225.0) '120
        AddIt(TABLES, table_name_A, table_name_B, key, i, 255.0) '150
        AddIt(TABLES, table_name_A, table_name_B, key, i, 285.0) '185
        AddIt(TABLES, table_name_A, table_name_B, key, i, 325.0) '240
        AddIt(TABLES, table_name_A, table_name_B, key, i, 370.0) '300
        AddIt(TABLES, table_name_A, table_name_B, key, i, 435.0) '400
        AddIt(TABLES, table_name_A, table_name_B, key, i, 481.0) '500
        AddIt(TABLES, table_name_A, table_name_B, key, i, 537.0) '630

        i = 0
        ' Final factor 2 for this "/1/1" key, with the same per-size pair as every other block.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 9.480, 0.098, 2)               '4
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 5.900, 0.090, 2)               '6
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 3.940, 0.084, 2)               '10
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 2.440, 0.080, 2)               '16
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.540, 0.080, 2)               '25
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.110, 0.080, 2)               '35
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.820, 0.078, 2)               '50
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.567, 0.077, 2)               '70
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.411, 0.074, 2)               '95
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.325, 0.072, 2)               '120
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.265, 0.072, 2)               '150
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.211, 0.072, 2)               '185
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.162, 0.072, 2)               '240
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.130, 0.071, 2)               '300
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.1023, 0.0700, 2)             '400
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0808, 0.0700, 2)             '500
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0648, 0.0690, 2)             '630

        ' Al 3c 1p  semipogonata
        key = "23/2/3"
        ' Sixth key; it repeats the "23/1/1" sizes in its own ArrayList.
        TABLES(table_name_A).add(key, New ArrayList)
        TABLES(table_name_A).item(key).add(4)
        TABLES(table_name_A).item(key).add(6)
        TABLES(table_name_A).item(key).add(10)
        TABLES(table_name_A).item(key).add(16)
        TABLES(table_name_A).item(key).add(25)
        TABLES(table_name_A).item(key).add(35)
        TABLES(table_name_A).item(key).add(50)
        TABLES(table_name_A).item(key).add(70)
        TABLES(table_name_A).item(key).add(95)
        TABLES(table_name_A).item(key).add(120)
        TABLES(table_name_A).item(key).add(150)
        TABLES(table_name_A).item(key).add(185)
        TABLES(table_name_A).item(key).add(240)
        TABLES(table_name_A).item(key).add(300)
        TABLES(table_name_A).item(key).add(400)
        TABLES(table_name_A).item(key).add(500)
        TABLES(table_name_A).item(key).add(630)

        i = 0
        ' Same values as "23/1/1", 34.0 through 537.0, one per size in list order.
        AddIt(TABLES, table_name_A, table_name_B, key, i, 34.0) '4
        AddIt(TABLES, table_name_A, table_name_B, key, i, 43.0) '6
        AddIt(TABLES, table_name_A, table_name_B, key, i, 57.0) '10
        AddIt(TABLES, table_name_A, table_name_B, key, i, 78.0) '16
        AddIt(TABLES, table_name_A, table_name_B, key, i, 95.0) '25
        AddIt(TABLES, table_name_A, table_name_B, key, i, 116.0) '35
        AddIt(TABLES, table_name_A, table_name_B, key, i, 140.0) '50
        AddIt(TABLES, table_name_A, table_name_B, key, i, 170.0) '70
        AddIt(TABLES, table_name_A, table_name_B, key, i, 200.0) '95
        AddIt(TABLES, table_name_A, table_name_B, key, i, 225.0) '120
        AddIt(TABLES, table_name_A, table_name_B, key, i, 255.0) '150
        AddIt(TABLES, table_name_A, table_name_B, key, i, 285.0) '185
        AddIt(TABLES, table_name_A, table_name_B, key, i, 325.0) '240
        AddIt(TABLES, table_name_A, table_name_B, key, i, 370.0) '300
        AddIt(TABLES, table_name_A, table_name_B, key, i, 435.0) '400
        AddIt(TABLES, table_name_A, table_name_B, key, i, 481.0) '500
        AddIt(TABLES, table_name_A, table_name_B, key, i, 537.0) '630

        i = 0
        ' Math.Sqrt(3) again, following the "/2/3" pattern shared by all four such keys.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 9.480, 0.098, Math.Sqrt(3))               '4
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 5.900, 0.090, Math.Sqrt(3))               '6
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 3.940, 0.084, Math.Sqrt(3))               '10
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 2.440, 0.080, Math.Sqrt(3))               '16
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.540, 0.080, Math.Sqrt(3))               '25
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.110, 0.080, Math.Sqrt(3))               '35
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.820, 0.078, Math.Sqrt(3))               '50
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.567, 0.077, Math.Sqrt(3))               '70
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.411, 0.074, Math.Sqrt(3))               '95
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.325, 0.072, Math.Sqrt(3))               '120
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.265, 0.072, Math.Sqrt(3))               '150
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.211, 0.072, Math.Sqrt(3))               '185
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.162, 0.072, Math.Sqrt(3))               '240
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.130, 0.071, Math.Sqrt(3))               '300
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.1023, 0.0700, Math.Sqrt(3))             '400
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0808, 0.0700, Math.Sqrt(3))             '500
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0648, 0.0690, Math.Sqrt(3))             '630


        ' Al 1c 4p 
        key = "24/1/1"
        ' Seventh key; its list and AddIt run below are the same as for the "23" keys.
        TABLES(table_name_A).add(key, New ArrayList)
        TABLES(table_name_A).item(key).add(4)
        TABLES(table_name_A).item(key).add(6)
        TABLES(table_name_A).item(key).add(10)
        TABLES(table_name_A).item(key).add(16)
        TABLES(table_name_A).item(key).add(25)
        TABLES(table_name_A).item(key).add(35)
        TABLES(table_name_A).item(key).add(50)
        TABLES(table_name_A).item(key).add(70)
        TABLES(table_name_A).item(key).add(95)
        TABLES(table_name_A).item(key).add(120)
        TABLES(table_name_A).item(key).add(150)
        TABLES(table_name_A).item(key).add(185)
        TABLES(table_name_A).item(key).add(240)
        TABLES(table_name_A).item(key).add(300)
        TABLES(table_name_A).item(key).add(400)
        TABLES(table_name_A).item(key).add(500)
        TABLES(table_name_A).item(key).add(630)

        i = 0
        ' Uses the third value set unchanged, so "24/1/1" and "23/1/1" receive identical AddIt
        ' values for every size.
        AddIt(TABLES, table_name_A, table_name_B, key, i, 34.0) '4
        AddIt(TABLES, table_name_A, table_name_B, key, i, 43.0) '6
        AddIt(TABLES, table_name_A, table_name_B, key, i, 57.0) '10
        AddIt(TABLES, table_name_A, table_name_B, key, i, 78.0) '16
        AddIt(TABLES, table_name_A, table_name_B, key, i, 95.0) '25
        AddIt(TABLES, table_name_A, table_name_B, key, i, 116.0) '35
        AddIt(TABLES, table_name_A, table_name_B, key, i, 140.0) '50
        AddIt(TABLES, table_name_A, table_name_B, key, i, 170.0) '70
        AddIt(TABLES, table_name_A, table_name_B, key, i, 200.0) '95
        AddIt(TABLES, table_name_A, table_name_B, key, i, 225.0) '120
        AddIt(TABLES, table_name_A, table_name_B, key, i, 255.0) '150
        AddIt(TABLES, table_name_A, table_name_B, key, i, 285.0) '185
        AddIt(TABLES, table_name_A, table_name_B, key, i, 325.0) '240
        AddIt(TABLES, table_name_A, table_name_B, key, i, 370.0) '300
        AddIt(TABLES, table_name_A, table_name_B, key, i, 435.0) '400
        AddIt(TABLES, table_name_A, table_name_B, key, i, 481.0) '500
        AddIt(TABLES, table_name_A, table_name_B, key, i, 537.0) '630

        i = 0
        ' Final factor 2, so this block's AddVdOther run matches "23/1/1" call for call.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 9.480, 0.098, 2)               '4
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 5.900, 0.090, 2)               '6
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 3.940, 0.084, 2)               '10
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 2.440, 0.080, 2)               '16
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.540, 0.080, 2)               '25
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.110, 0.080, 2)               '35
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.820, 0.078, 2)               '50
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.567, 0.077, 2)               '70
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.411, 0.074, 2)               '95
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.325, 0.072, 2)               '120
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.265, 0.072, 2)               '150
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.211, 0.072, 2)               '185
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.162, 0.072, 2)               '240
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.130, 0.071, 2)               '300
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.1023, 0.0700, 2)             '400
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0808, 0.0700, 2)             '500
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0648, 0.0690, 2)             '630

        ' Al 3c 1p 
        key = "24/2/3"
        ' Eighth and last list key. After this block table A holds eight size lists, all with the
        ' same seventeen sizes.
        TABLES(table_name_A).add(key, New ArrayList)
        TABLES(table_name_A).item(key).add(4)
        TABLES(table_name_A).item(key).add(6)
        TABLES(table_name_A).item(key).add(10)
        TABLES(table_name_A).item(key).add(16)
        TABLES(table_name_A).item(key).add(25)
        TABLES(table_name_A).item(key).add(35)
        TABLES(table_name_A).item(key).add(50)
        TABLES(table_name_A).item(key).add(70)
        TABLES(table_name_A).item(key).add(95)
        TABLES(table_name_A).item(key).add(120)
        TABLES(table_name_A).item(key).add(150)
        TABLES(table_name_A).item(key).add(185)
        TABLES(table_name_A).item(key).add(240)
        TABLES(table_name_A).item(key).add(300)
        TABLES(table_name_A).item(key).add(400)
        TABLES(table_name_A).item(key).add(500)
        TABLES(table_name_A).item(key).add(630)

        i = 0
        ' Third value set again. Four keys ("23/1/1", "23/2/3", "24/1/1", "24/2/3") share these
        ' seventeen numbers, so a change has to be made in four places.
        AddIt(TABLES, table_name_A, table_name_B, key, i, 34.0) '4
        AddIt(TABLES, table_name_A, table_name_B, key, i, 43.0) '6
        AddIt(TABLES, table_name_A, table_name_B, key, i, 57.0) '10
        AddIt(TABLES, table_name_A, table_name_B, key, i, 78.0) '16
        AddIt(TABLES, table_name_A, table_name_B, key, i, 95.0) '25
        AddIt(TABLES, table_name_A, table_name_B, key, i, 116.0) '35
        AddIt(TABLES, table_name_A, table_name_B, key, i, 140.0) '50
        AddIt(TABLES, table_name_A, table_name_B, key, i, 170.0) '70
        AddIt(TABLES, table_name_A, table_name_B, key, i, 200.0) '95
        AddIt(TABLES, table_name_A, table_name_B, key, i, 225.0) '120
        AddIt(TABLES, table_name_A, table_name_B, key, i, 255.0) '150
        AddIt(TABLES, table_name_A, table_name_B, key, i, 285.0) '185
        AddIt(TABLES, table_name_A, table_name_B, key, i, 325.0) '240
        AddIt(TABLES, table_name_A, table_name_B, key, i, 370.0) '300
        AddIt(TABLES, table_name_A, table_name_B, key, i, 435.0) '400
        AddIt(TABLES, table_name_A, table_name_B, key, i, 481.0) '500
        AddIt(TABLES, table_name_A, table_name_B, key, i, 537.0) '630

        i = 0
        ' Final run; Math.Sqrt(3) as for every "/2/3" key. After it, i is left at whatever the
        ' last call set; nothing below reads it.
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 9.480, 0.098, Math.Sqrt(3))               '4
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 5.900, 0.090, Math.Sqrt(3))               '6
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 3.940, 0.084, Math.Sqrt(3))               '10
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 2.440, 0.080, Math.Sqrt(3))               '16
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.540, 0.080, Math.Sqrt(3))               '25
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 1.110, 0.080, Math.Sqrt(3))               '35
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.820, 0.078, Math.Sqrt(3))               '50
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.567, 0.077, Math.Sqrt(3))               '70
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.411, 0.074, Math.Sqrt(3))               '95
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.325, 0.072, Math.Sqrt(3))               '120
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.265, 0.072, Math.Sqrt(3))               '150
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.211, 0.072, Math.Sqrt(3))               '185
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.162, 0.072, Math.Sqrt(3))               '240
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.130, 0.071, Math.Sqrt(3))               '300
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.1023, 0.0700, Math.Sqrt(3))             '400
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0808, 0.0700, Math.Sqrt(3))             '500
        AddVdOther(TABLES, table_name_A, table_name_B, key, i, 0.0648, 0.0690, Math.Sqrt(3))             '630


        ' The only entry in table A that is not an ArrayList, so code enumerating table A meets
        ' one Dictionary(Of Double, Double) among eight lists. Keys are the same seventeen sizes.
        ' Values are 0 for sizes up to 16 and a smaller size from 25 upward: 25 maps to 16, 95
        ' maps to 50 and 630 maps to 300. Keys are Double, so an Integer size such as 25 from a
        ' list widens to 25.0 and finds 16.
        TABLES(table_name_A).Add("reducedneutral", New Dictionary(Of Double, Double) From {
                    {4, 0},
                    {6, 0},
                    {10, 0},
                    {16, 0},
                    {25, 16},
                    {35, 16},
                    {50, 25},
                    {70, 35},
                    {95, 50},
                    {120, 70},
                    {150, 70},
                    {185, 95},
                    {240, 120},
                    {300, 150},
                    {400, 185},
                    {500, 240},
                    {630, 300}
                })

        ' Constant result; callers cannot tell from it whether anything was added, because any
        ' failure surfaces as an exception from Add instead.
        Return 0
    End Function


End Module
