' Fills a shared Hashtable with two nested tables, registered under "4K3A" and "4K3B", for nine
' string keys. For each key it does three things. It stores a run of fourteen integers, from 50 to
' 1200, in the 4K3A table. It then makes fourteen AddIt calls with one integer each and fourteen
' AddVd calls with two decimal values each, passing both table names, the key and the counter i to
' every call. Both tables must be created before any key block runs, and each block must add its
' ArrayList before reaching it through item.
Partial Module load_data_tables
    ''' <summary>
    ''' TABLES is taken by value, but a Hashtable is a reference type, so every table and list added
    ''' here is visible to the caller afterwards. No return type is declared, so it is Object.
    ''' Calling this twice on the same Hashtable throws ArgumentException at the first Add, because
    ''' "4K3A" is already present.
    ''' </summary>
    Friend Function load_tables4K3(ByVal TABLES As Hashtable)
        ' The two table names live in locals and are passed unchanged to every AddIt and AddVd
        ' call, so changing a name here changes it for the whole function.
        Dim WithBurialTable As String = "4K3A"
        Dim WithoutBurialTable As String = "4K3B"
        ' Hashtable.Add, unlike assignment through the indexer, raises ArgumentException for a key
        ' that already exists instead of replacing the earlier table. Without this table, every
        ' TABLES(WithBurialTable) lookup below returns Nothing and the late-bound add on it fails
        ' at run time.
        TABLES.Add(WithBurialTable, New Hashtable)
        ' Nothing in this function writes to the 4K3B table directly; it is only created here and
        ' its name is handed to each AddIt and AddVd call.
        TABLES.Add(WithoutBurialTable, New Hashtable)
        ' i is a plain local Integer passed to AddIt and AddVd. It is set back to 0 before every
        ' run of calls, so any change a call makes to it does not carry into the next run.
        Dim i As Integer = 0

        ' Keys are three numbers joined by slashes, and this function loads nine distinct ones.
        ' Key is reused by every block, so each block's calls use whichever key was assigned last.
        ' A block copied without changing this line makes the ArrayList Add below throw
        ' ArgumentException for the repeated key.
        Dim Key As String = "1/25/1"

        ' TABLES(WithBurialTable) is typed Object, so add and item are bound at run time, which
        ' compiles only with Option Strict Off; a misspelt member fails only when run. The
        ' ArrayList must be added before item(Key) is used, because item returns Nothing for a
        ' missing key and the following add would then throw.
        TABLES(WithBurialTable).add(Key, New ArrayList)
        ' Fourteen integers, 50 through 1200 in rising order, are appended one at a time and
        ' stored as boxed Integers. Every key in this function gets exactly this run.
        TABLES(WithBurialTable).item(Key).add(50)
        TABLES(WithBurialTable).item(Key).add(70)
        TABLES(WithBurialTable).item(Key).add(95)
        TABLES(WithBurialTable).item(Key).add(120)
        TABLES(WithBurialTable).item(Key).add(150)
        TABLES(WithBurialTable).item(Key).add(185)
        TABLES(WithBurialTable).item(Key).add(240)
        TABLES(WithBurialTable).item(Key).add(300)
        TABLES(WithBurialTable).item(Key).add(380)
        TABLES(WithBurialTable).item(Key).add(480)
        TABLES(WithBurialTable).item(Key).add(600)
        TABLES(WithBurialTable).item(Key).add(740)
        TABLES(WithBurialTable).item(Key).add(960)
        TABLES(WithBurialTable).item(Key).add(1200)

        i = 0
        ' This run has fourteen values, the same count as the size run, and they climb from 143 to
        ' 893. Every block keeps fourteen entries in each of its three runs; lengthening one run
        ' without the others breaks that match.
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 143)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 183)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 221)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 255)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 294)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 334)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 393)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 452)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 518)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 586)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 658)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 728)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 819)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 893)

        i = 0
        ' The first value of each pair falls steeply, from 1.55 to 0.11, while the second falls
        ' gently, from 0.23 to 0.155. They meet at 0.18 and 0.18 on the tenth call, and the first
        ' is the smaller from the eleventh call on.
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.55, 0.23)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.05, 0.22)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.78, 0.21)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.62, 0.21)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.5, 0.2)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.41, 0.195)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.32, 0.19)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.26, 0.185)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.22, 0.185)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.18, 0.18)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.15, 0.175)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.135, 0.17)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.115, 0.16)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.11, 0.155)

        ' This block repeats the same pattern of ArrayList, AddIt run and AddVd run. Its AddIt
        ' values are lower than the first block's at every position, 133 against 143 at the start
        ' and 692 against 893 at the end.
        Key = "1/26/3"

        TABLES(WithBurialTable).add(Key, New ArrayList)
        TABLES(WithBurialTable).item(Key).add(50)
        TABLES(WithBurialTable).item(Key).add(70)
        TABLES(WithBurialTable).item(Key).add(95)
        TABLES(WithBurialTable).item(Key).add(120)
        TABLES(WithBurialTable).item(Key).add(150)
        TABLES(WithBurialTable).item(Key).add(185)
        TABLES(WithBurialTable).item(Key).add(240)
        TABLES(WithBurialTable).item(Key).add(300)
        TABLES(WithBurialTable).item(Key).add(380)
        TABLES(WithBurialTable).item(Key).add(480)
        TABLES(WithBurialTable).item(Key).add(600)
        TABLES(WithBurialTable).item(Key).add(740)
        TABLES(WithBurialTable).item(Key).add(960)
        TABLES(WithBurialTable).item(Key).add(1200)

        i = 0
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 133)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 168)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 202)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 233)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 267)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 303)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 354)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 405)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 452)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 501)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 550)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 596)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 651)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 692)

        i = 0
        ' The first value starts lower than in the 1/25/1 run (1.35 against 1.55) and the second
        ' starts higher (0.27 against 0.23). These same fourteen pairs reappear unchanged in the
        ' 11/26/3 block.
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.35, 0.27)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.93, 0.26)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.7, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.57, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.46, 0.24)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.38, 0.24)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.3, 0.23)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.24, 0.23)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.22, 0.22)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.195, 0.22)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.17, 0.21)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.16, 0.2)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.15, 0.185)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.145, 0.16)

        ' The AddVd pairs for this key are the same as those of 1/25/1, call for call. The two
        ' runs are separate literals, so editing one leaves the other as it was.
        Key = "11/25/1"

        TABLES(WithBurialTable).add(Key, New ArrayList)
        TABLES(WithBurialTable).item(Key).add(50)
        TABLES(WithBurialTable).item(Key).add(70)
        TABLES(WithBurialTable).item(Key).add(95)
        TABLES(WithBurialTable).item(Key).add(120)
        TABLES(WithBurialTable).item(Key).add(150)
        TABLES(WithBurialTable).item(Key).add(185)
        TABLES(WithBurialTable).item(Key).add(240)
        TABLES(WithBurialTable).item(Key).add(300)
        TABLES(WithBurialTable).item(Key).add(380)
        TABLES(WithBurialTable).item(Key).add(480)
        TABLES(WithBurialTable).item(Key).add(600)
        TABLES(WithBurialTable).item(Key).add(740)
        TABLES(WithBurialTable).item(Key).add(960)
        TABLES(WithBurialTable).item(Key).add(1200)

        i = 0
        ' Each value here exceeds the 1/25/1 value at the same position, 152 against 143 first and
        ' 952 against 893 last. The gap widens from 9 at the start to 59 at the end.
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 152)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 194)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 234)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 270)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 310)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 352)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 413)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 474)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 543)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 616)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 692)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 769)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 868)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 952)

        i = 0
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.55, 0.23)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.05, 0.22)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.78, 0.21)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.62, 0.21)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.5, 0.2)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.41, 0.195)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.32, 0.19)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.26, 0.185)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.22, 0.185)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.18, 0.18)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.15, 0.175)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.135, 0.17)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.115, 0.16)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.11, 0.155)

        ' This key shares its AddVd pairs with 1/26/3, just as 11/25/1 shares them with 1/25/1.
        Key = "11/26/3"

        TABLES(WithBurialTable).add(Key, New ArrayList)
        TABLES(WithBurialTable).item(Key).add(50)
        TABLES(WithBurialTable).item(Key).add(70)
        TABLES(WithBurialTable).item(Key).add(95)
        TABLES(WithBurialTable).item(Key).add(120)
        TABLES(WithBurialTable).item(Key).add(150)
        TABLES(WithBurialTable).item(Key).add(185)
        TABLES(WithBurialTable).item(Key).add(240)
        TABLES(WithBurialTable).item(Key).add(300)
        TABLES(WithBurialTable).item(Key).add(380)
        TABLES(WithBurialTable).item(Key).add(480)
        TABLES(WithBurialTable).item(Key).add(600)
        TABLES(WithBurialTable).item(Key).add(740)
        TABLES(WithBurialTable).item(Key).add(960)
        TABLES(WithBurialTable).item(Key).add(1200)

        i = 0
        ' Each of these fourteen values is larger than the 1/26/3 value at the same position, 141
        ' against 133 first and 756 against 692 last.
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 141)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 178)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 214)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 246)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 282)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 319)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 374)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 427)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 479)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 534)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 589)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 642)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 706)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 756)

        i = 0
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.35, 0.27)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.93, 0.26)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.7, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.57, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.46, 0.24)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.38, 0.24)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.3, 0.23)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.24, 0.23)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.22, 0.22)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.195, 0.22)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.17, 0.21)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.16, 0.2)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.15, 0.185)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.145, 0.16)

        ' This is the only key whose AddVd pairs match no other block. Its second values, 0.195
        ' down to 0.14, are the lowest second values in the function.
        Key = "11/27/3"

        TABLES(WithBurialTable).add(Key, New ArrayList)
        TABLES(WithBurialTable).item(Key).add(50)
        TABLES(WithBurialTable).item(Key).add(70)
        TABLES(WithBurialTable).item(Key).add(95)
        TABLES(WithBurialTable).item(Key).add(120)
        TABLES(WithBurialTable).item(Key).add(150)
        TABLES(WithBurialTable).item(Key).add(185)
        TABLES(WithBurialTable).item(Key).add(240)
        TABLES(WithBurialTable).item(Key).add(300)
        TABLES(WithBurialTable).item(Key).add(380)
        TABLES(WithBurialTable).item(Key).add(480)
        TABLES(WithBurialTable).item(Key).add(600)
        TABLES(WithBurialTable).item(Key).add(740)
        TABLES(WithBurialTable).item(Key).add(960)
        TABLES(WithBurialTable).item(Key).add(1200)

        i = 0
        ' At 131, this run starts with the smallest first AddIt value of the nine keys, and it
        ' rises to 880.
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 131)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 168)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 205)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 238)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 275)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 315)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 372)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 430)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 497)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 568)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 642)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 715)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 808)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 880)

        i = 0
        ' The first values are Double literals, down to three decimal places in the last pair
        ' (0.094), whereas the size run above holds Integer literals. Two pairs, the tenth and the
        ' fourteenth, have the first value at or below the second.
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.35, 0.195)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.92, 0.19)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.68, 0.185)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.54, 0.18)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.44, 0.175)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.35, 0.17)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.28, 0.165)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.22, 0.16)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.185, 0.155)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.155, 0.155)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.13, 0.15)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.115, 0.145)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.1, 0.14)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.094, 0.14)

        ' The 12/ keys carry the largest second AddVd values in the function, starting at 0.31
        ' here and 0.34 for 12/23/3. The 12/21/1 and 12/22/1 blocks share the same pairs.
        Key = "12/21/1"

        TABLES(WithBurialTable).add(Key, New ArrayList)
        TABLES(WithBurialTable).item(Key).add(50)
        TABLES(WithBurialTable).item(Key).add(70)
        TABLES(WithBurialTable).item(Key).add(95)
        TABLES(WithBurialTable).item(Key).add(120)
        TABLES(WithBurialTable).item(Key).add(150)
        TABLES(WithBurialTable).item(Key).add(185)
        TABLES(WithBurialTable).item(Key).add(240)
        TABLES(WithBurialTable).item(Key).add(300)
        TABLES(WithBurialTable).item(Key).add(380)
        TABLES(WithBurialTable).item(Key).add(480)
        TABLES(WithBurialTable).item(Key).add(600)
        TABLES(WithBurialTable).item(Key).add(740)
        TABLES(WithBurialTable).item(Key).add(960)
        TABLES(WithBurialTable).item(Key).add(1200)

        i = 0
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 168)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 212)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 259)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 299)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 340)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 389)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 457)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 520)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 583)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 655)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 724)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 802)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 866)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 938)

        i = 0
        ' The first values 1.55 and 1.05 match the opening of the 1/25/1 run, but they part from
        ' the third call on (0.81 here against 0.78 there). The second values sit higher
        ' throughout, 0.31 against 0.23 at the start.
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.55, 0.31)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.05, 0.3)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.81, 0.29)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.65, 0.29)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.53, 0.28)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.44, 0.28)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.34, 0.27)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.28, 0.26)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.26, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.22, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.195, 0.24)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.18, 0.23)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.165, 0.21)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.16, 0.18)

        Key = "12/22/1"

        TABLES(WithBurialTable).add(Key, New ArrayList)
        TABLES(WithBurialTable).item(Key).add(50)
        TABLES(WithBurialTable).item(Key).add(70)
        TABLES(WithBurialTable).item(Key).add(95)
        TABLES(WithBurialTable).item(Key).add(120)
        TABLES(WithBurialTable).item(Key).add(150)
        TABLES(WithBurialTable).item(Key).add(185)
        TABLES(WithBurialTable).item(Key).add(240)
        TABLES(WithBurialTable).item(Key).add(300)
        TABLES(WithBurialTable).item(Key).add(380)
        TABLES(WithBurialTable).item(Key).add(480)
        TABLES(WithBurialTable).item(Key).add(600)
        TABLES(WithBurialTable).item(Key).add(740)
        TABLES(WithBurialTable).item(Key).add(960)
        TABLES(WithBurialTable).item(Key).add(1200)

        i = 0
        ' These values run below those of 12/21/1 at every position, from 159 against 168 to 902
        ' against 938. The AddVd pairs that follow are identical to that block's.
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 159)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 200)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 245)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 285)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 323)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 371)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 437)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 498)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 559)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 629)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 696)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 770)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 832)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 902)

        i = 0
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.55, 0.31)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.05, 0.3)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.81, 0.29)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.65, 0.29)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.53, 0.28)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.44, 0.28)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.34, 0.27)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.28, 0.26)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.26, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.22, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.195, 0.24)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.18, 0.23)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.165, 0.21)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.16, 0.18)

        ' 12/23/3 and 12/24/3 share the AddVd pairs below.
        Key = "12/23/3"

        TABLES(WithBurialTable).add(Key, New ArrayList)
        TABLES(WithBurialTable).item(Key).add(50)
        TABLES(WithBurialTable).item(Key).add(70)
        TABLES(WithBurialTable).item(Key).add(95)
        TABLES(WithBurialTable).item(Key).add(120)
        TABLES(WithBurialTable).item(Key).add(150)
        TABLES(WithBurialTable).item(Key).add(185)
        TABLES(WithBurialTable).item(Key).add(240)
        TABLES(WithBurialTable).item(Key).add(300)
        TABLES(WithBurialTable).item(Key).add(380)
        TABLES(WithBurialTable).item(Key).add(480)
        TABLES(WithBurialTable).item(Key).add(600)
        TABLES(WithBurialTable).item(Key).add(740)
        TABLES(WithBurialTable).item(Key).add(960)
        TABLES(WithBurialTable).item(Key).add(1200)

        i = 0
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 169)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 213)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 255)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 293)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 335)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 379)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 443)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 505)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 551)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 604)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 656)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 707)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 770)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 822)

        i = 0
        ' Here the two values of each pair swap order more than once. The first is below the
        ' second on the eighth call, above it on the ninth, below again from the tenth through the
        ' thirteenth, and above on the last (0.185 against 0.165).
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.3, 0.34)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.95, 0.33)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.73, 0.32)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.6, 0.32)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.5, 0.31)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.42, 0.3)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.33, 0.29)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.28, 0.29)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.27, 0.26)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.24, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.21, 0.24)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.2, 0.22)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.19, 0.195)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.185, 0.165)

        ' This is the final block. Once it runs, this function has added nine keys to 4K3A, each
        ' mapped to its own fourteen-entry ArrayList.
        Key = "12/24/3"

        TABLES(WithBurialTable).add(Key, New ArrayList)
        TABLES(WithBurialTable).item(Key).add(50)
        TABLES(WithBurialTable).item(Key).add(70)
        TABLES(WithBurialTable).item(Key).add(95)
        TABLES(WithBurialTable).item(Key).add(120)
        TABLES(WithBurialTable).item(Key).add(150)
        TABLES(WithBurialTable).item(Key).add(185)
        TABLES(WithBurialTable).item(Key).add(240)
        TABLES(WithBurialTable).item(Key).add(300)
        TABLES(WithBurialTable).item(Key).add(380)
        TABLES(WithBurialTable).item(Key).add(480)
        TABLES(WithBurialTable).item(Key).add(600)
        TABLES(WithBurialTable).item(Key).add(740)
        TABLES(WithBurialTable).item(Key).add(960)
        TABLES(WithBurialTable).item(Key).add(1200)

        i = 0
        ' Every value is lower than the 12/23/3 value at the same position, 155 against 169 first
        ' and 774 against 822 last.
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 155)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 196)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 236)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 272)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 312)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 354)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 415)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 475)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 518)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 568)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 618)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 666)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 726)
        AddIt(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 774)

        i = 0
        ' This run repeats the 12/23/3 AddVd run exactly, so the two blocks differ only in their
        ' keys and AddIt values.
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 1.3, 0.34)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.95, 0.33)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.73, 0.32)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.6, 0.32)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.5, 0.31)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.42, 0.3)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.33, 0.29)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.28, 0.29)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.27, 0.26)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.24, 0.25)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.21, 0.24)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.2, 0.22)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.19, 0.195)
        AddVd(TABLES, WithBurialTable, WithoutBurialTable, Key, i, 0.185, 0.165)

        ' The only return path hands back 0 whatever was loaded. The data reaches the caller only
        ' through the TABLES Hashtable passed in, never through this value.
        Return 0
    End Function
End Module
