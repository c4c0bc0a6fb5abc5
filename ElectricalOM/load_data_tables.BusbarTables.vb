' Loads two busbar lookup tables, "BUSBAR_A" and "BUSBAR_B", into a caller-supplied Hashtable;
' each is itself a Hashtable keyed by a string such as "999/1/1". For each key, an ArrayList under
' BUSBAR_A is filled directly with 22 numbers. Then two series of 22 calls each, to AddIt and
' AddVd, pass both table names, the key and a counter reset to 0, and add further values. The same
' data is loaded under two keys, "999/1/1" and "999/2/3". The caller must pass a TABLES that does
' not already hold either table name.
Partial Module load_data_tables

    ''' <summary>
    ''' Works by mutating the shared TABLES in place. The return value is always 0, and with no As
    ''' clause it comes back as Object, so callers learn nothing from it beyond completion.
    ''' </summary>
    Friend Function load_tablesBUSBAR(ByVal TABLES As Hashtable)
        Dim P1 As String : P1 = "BUSBAR_A"
        Dim P2 As String : P2 = "BUSBAR_B"

        ' Hashtable.Add throws ArgumentException on an existing key, so a second call with the
        ' same TABLES fails here before any data is loaded. Both inner tables exist before any
        ' helper call, so AddIt and AddVd can reach either one by name.
        TABLES.Add(P1, New Hashtable)
        TABLES.Add(P2, New Hashtable)

        Dim i As Integer

        ' cr is both the row key in BUSBAR_A and an argument to the helpers. It must be set before
        ' its ArrayList is created and stay unchanged through the AddIt and AddVd series that
        ' follow.
        Dim cr As String = "999/1/1"
        ' TABLES(P1) is typed Object, so add and item are late-bound calls on the inner Hashtable
        ' and its ArrayList. The 22 values, from 2.5 to 3400, take their positions from the order
        ' of these lines.
        TABLES(P1).add(cr, New ArrayList)
        TABLES(P1).item(cr).add(2.5)
        TABLES(P1).item(cr).add(6)
        TABLES(P1).item(cr).add(15.3)
        TABLES(P1).item(cr).add(36.55)
        TABLES(P1).item(cr).add(60)
        TABLES(P1).item(cr).add(138)
        TABLES(P1).item(cr).add(200)
        TABLES(P1).item(cr).add(240)
        TABLES(P1).item(cr).add(315)
        TABLES(P1).item(cr).add(387)
        TABLES(P1).item(cr).add(400)
        TABLES(P1).item(cr).add(525)
        TABLES(P1).item(cr).add(625)
        TABLES(P1).item(cr).add(680)
        TABLES(P1).item(cr).add(1050)
        TABLES(P1).item(cr).add(1360)
        TABLES(P1).item(cr).add(1575)
        TABLES(P1).item(cr).add(2040)
        TABLES(P1).item(cr).add(2100)
        TABLES(P1).item(cr).add(2720)
        TABLES(P1).item(cr).add(2620)
        TABLES(P1).item(cr).add(3400)



        ' The counter is reset to 0 before each series of 22 helper calls, so every series starts
        ' from the same value wherever the previous one left it.
        i = 0
        AddIt(TABLES, P1, P2, cr, i, 25)
        AddIt(TABLES, P1, P2, cr, i, 40)
        AddIt(TABLES, P1, P2, cr, i, 63)
        AddIt(TABLES, P1, P2, cr, i, 100)
        AddIt(TABLES, P1, P2, cr, i, 160)
        AddIt(TABLES, P1, P2, cr, i, 250)
        AddIt(TABLES, P1, P2, cr, i, 315)
        AddIt(TABLES, P1, P2, cr, i, 400)
        AddIt(TABLES, P1, P2, cr, i, 500)
        AddIt(TABLES, P1, P2, cr, i, 630)
        AddIt(TABLES, P1, P2, cr, i, 800)
        AddIt(TABLES, P1, P2, cr, i, 1000)
        AddIt(TABLES, P1, P2, cr, i, 1200)
        AddIt(TABLES, P1, P2, cr, i, 1450)
        AddIt(TABLES, P1, P2, cr, i, 2200)
        AddIt(TABLES, P1, P2, cr, i, 2500)
        AddIt(TABLES, P1, P2, cr, i, 3000)
        AddIt(TABLES, P1, P2, cr, i, 3400)
        AddIt(TABLES, P1, P2, cr, i, 4000)
        AddIt(TABLES, P1, P2, cr, i, 4500)
        AddIt(TABLES, P1, P2, cr, i, 5000)
        AddIt(TABLES, P1, P2, cr, i, 5500)

        ' Reset again for the AddVd series, in which each call passes 0 as its last argument.
        i = 0
        AddVd(TABLES, P1, P2, cr, i, 8.22, 0)
        AddVd(TABLES, P1, P2, cr, i, 3.66, 0)
        AddVd(TABLES, P1, P2, cr, i, 1.94, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.81, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.57, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.25, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.164, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.164, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.107, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.087, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.053, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0935, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0632, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0468, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.032, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0234, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0208, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0156, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0156, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.013, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0122, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0095, 0)

        ' Under this second key, the ArrayList, AddIt and AddVd values repeat those loaded under
        ' "999/1/1" exactly. A change to one block must be copied to the other to keep both keys
        ' giving the same data.
        cr = "999/2/3"
        TABLES(P1).add(cr, New ArrayList)
        TABLES(P1).item(cr).add(2.5)
        TABLES(P1).item(cr).add(6)
        TABLES(P1).item(cr).add(15.3)
        TABLES(P1).item(cr).add(36.55)
        TABLES(P1).item(cr).add(60)
        TABLES(P1).item(cr).add(138)
        TABLES(P1).item(cr).add(200)
        TABLES(P1).item(cr).add(240)
        TABLES(P1).item(cr).add(315)
        TABLES(P1).item(cr).add(387)
        TABLES(P1).item(cr).add(400)
        TABLES(P1).item(cr).add(525)
        TABLES(P1).item(cr).add(625)
        TABLES(P1).item(cr).add(680)
        TABLES(P1).item(cr).add(1050)
        TABLES(P1).item(cr).add(1360)
        TABLES(P1).item(cr).add(1575)
        TABLES(P1).item(cr).add(2040)
        TABLES(P1).item(cr).add(2100)
        TABLES(P1).item(cr).add(2720)
        TABLES(P1).item(cr).add(2620)
        TABLES(P1).item(cr).add(3400)


        i = 0
        AddIt(TABLES, P1, P2, cr, i, 25)
        AddIt(TABLES, P1, P2, cr, i, 40)
        AddIt(TABLES, P1, P2, cr, i, 63)
        AddIt(TABLES, P1, P2, cr, i, 100)
        AddIt(TABLES, P1, P2, cr, i, 160)
        AddIt(TABLES, P1, P2, cr, i, 250)
        AddIt(TABLES, P1, P2, cr, i, 315)
        AddIt(TABLES, P1, P2, cr, i, 400)
        AddIt(TABLES, P1, P2, cr, i, 500)
        AddIt(TABLES, P1, P2, cr, i, 630)
        AddIt(TABLES, P1, P2, cr, i, 800)
        AddIt(TABLES, P1, P2, cr, i, 1000)
        AddIt(TABLES, P1, P2, cr, i, 1200)
        AddIt(TABLES, P1, P2, cr, i, 1450)
        AddIt(TABLES, P1, P2, cr, i, 2200)
        AddIt(TABLES, P1, P2, cr, i, 2500)
        AddIt(TABLES, P1, P2, cr, i, 3000)
        AddIt(TABLES, P1, P2, cr, i, 3400)
        AddIt(TABLES, P1, P2, cr, i, 4000)
        AddIt(TABLES, P1, P2, cr, i, 4500)
        AddIt(TABLES, P1, P2, cr, i, 5000)
        AddIt(TABLES, P1, P2, cr, i, 5500)

        i = 0
        AddVd(TABLES, P1, P2, cr, i, 8.22, 0)
        AddVd(TABLES, P1, P2, cr, i, 3.66, 0)
        AddVd(TABLES, P1, P2, cr, i, 1.94, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.81, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.57, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.25, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.164, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.164, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.107, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.087, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.053, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0935, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0632, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0468, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.032, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0234, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0208, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0156, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0156, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.013, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0122, 0)
        AddVd(TABLES, P1, P2, cr, i, 0.0095, 0)


        ' Reached only when every step above succeeded, because an exception from any Add
        ' propagates out of this function instead.
        Return 0
    End Function

End Module
