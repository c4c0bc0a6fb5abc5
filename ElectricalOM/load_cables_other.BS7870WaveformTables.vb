' Builds two keyed lookup tables for six "sizeID" groups and stores them in the caller's
' Hashtable. The lists are aligned by position. For each group, an ArrayList of base values goes
' under TABLES("BS7870W_A")(sizeID). The shared helpers AddIt and AddVdOther then receive both
' table keys, the same sizeID and a running index, so each entry they add lines up with one base
' value. The three groups ending "/1/1" repeat the same six-entry data. The three ending "/2/3"
' share four base values and AddVdOther rows but differ in their AddIt values.
Partial Module load_cables_other
    Friend Function load_tablesWaveformBS7870(ByVal TABLES As System.Collections.Hashtable)
        ' Both keys are fixed, so Hashtable.Add throws ArgumentException if this function runs
        ' twice on the same TABLES or the caller already holds either key.
        Dim ID1 As String = "BS7870W_A"
        Dim ID2 As String = "BS7870W_B"
        ' Both inner tables must exist before any group is added, because every helper call below
        ' gets both keys.
        TABLES.Add(ID1, New System.Collections.Hashtable)
        TABLES.Add(ID2, New System.Collections.Hashtable)
        ' This one counter is reused by every AddIt and AddVdOther run. It is set back to 0 before
        ' each run so each run starts again at the first position of the current group.
        Dim index As Integer = 0

        Dim sizeID As String = "13/1/1"
        ' TABLES.Item returns Object, so this call and the .item and .add calls below are
        ' late-bound and need Option Strict Off. The result for this group is
        ' TABLES("BS7870W_A")("13/1/1") = {16, 25, 35, 50, 70, 95}.
        TABLES.Item(ID1).add(sizeID, New ArrayList)
        TABLES.Item(ID1).item(sizeID).add(16)
        TABLES.Item(ID1).item(sizeID).add(25)
        TABLES.Item(ID1).item(sizeID).add(35)
        TABLES.Item(ID1).item(sizeID).add(50)
        TABLES.Item(ID1).item(sizeID).add(70)
        TABLES.Item(ID1).item(sizeID).add(95)
        ' The number of AddIt calls in a group must equal the number of base values added just
        ' above (6 here, 4 in the "/2/3" groups). If the counts differ, the entries stop lining up
        ' by position.
        index = 0
        AddIt(TABLES, ID1, ID2, sizeID, index, 82)
        AddIt(TABLES, ID1, ID2, sizeID, index, 108)
        AddIt(TABLES, ID1, ID2, sizeID, index, 132)
        AddIt(TABLES, ID1, ID2, sizeID, index, 159)
        AddIt(TABLES, ID1, ID2, sizeID, index, 201)
        AddIt(TABLES, ID1, ID2, sizeID, index, 242)

        index = 0
        ' Each row passes two numbers and a last argument. In every "/1/1" group the last argument
        ' is 1, and the first row's second number is 0.
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 4.8, 0, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 3.1, 0.165, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 2.2, 0.16, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 1.165, 0.16, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 1.1, 0.155, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.82, 0.15, 1)

        ' Only four base values go into this group. Its AddIt and AddVdOther runs therefore have
        ' four calls each.
        sizeID = "13/2/3"
        TABLES.Item(ID1).add(sizeID, New ArrayList)
        TABLES.Item(ID1).item(sizeID).add(95)
        TABLES.Item(ID1).item(sizeID).add(185)
        TABLES.Item(ID1).item(sizeID).add(240)
        TABLES.Item(ID1).item(sizeID).add(300)
        index = 0
        AddIt(TABLES, ID1, ID2, sizeID, index, 255)
        AddIt(TABLES, ID1, ID2, sizeID, index, 385)
        AddIt(TABLES, ID1, ID2, sizeID, index, 455)
        AddIt(TABLES, ID1, ID2, sizeID, index, 525)

        index = 0
        ' Every "/2/3" group passes Math.Sqrt(3), about 1.732, as the last argument instead of 1.
        ' The first two numbers are the same in all three "/2/3" groups.
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.398, 0.0735, Math.Sqrt(3))
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.205, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.157, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.126, 0.0725, Math.Sqrt(3))

        sizeID = "23/1/1"
        TABLES.Item(ID1).add(sizeID, New ArrayList)
        TABLES.Item(ID1).item(sizeID).add(16)
        TABLES.Item(ID1).item(sizeID).add(25)
        TABLES.Item(ID1).item(sizeID).add(35)
        TABLES.Item(ID1).item(sizeID).add(50)
        TABLES.Item(ID1).item(sizeID).add(70)
        TABLES.Item(ID1).item(sizeID).add(95)
        index = 0
        AddIt(TABLES, ID1, ID2, sizeID, index, 82)
        AddIt(TABLES, ID1, ID2, sizeID, index, 108)
        AddIt(TABLES, ID1, ID2, sizeID, index, 132)
        AddIt(TABLES, ID1, ID2, sizeID, index, 159)
        AddIt(TABLES, ID1, ID2, sizeID, index, 201)
        AddIt(TABLES, ID1, ID2, sizeID, index, 242)

        index = 0
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 4.8, 0, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 3.1, 0.165, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 2.2, 0.16, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 1.165, 0.16, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 1.1, 0.155, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.82, 0.15, 1)

        sizeID = "23/2/3"
        TABLES.Item(ID1).add(sizeID, New ArrayList)
        TABLES.Item(ID1).item(sizeID).add(95)
        TABLES.Item(ID1).item(sizeID).add(185)
        TABLES.Item(ID1).item(sizeID).add(240)
        TABLES.Item(ID1).item(sizeID).add(300)
        index = 0
        ' The base values and AddVdOther rows match "13/2/3", but these AddIt values differ, for
        ' example 245 here against 255 there for the first entry.
        AddIt(TABLES, ID1, ID2, sizeID, index, 245)
        AddIt(TABLES, ID1, ID2, sizeID, index, 355)
        AddIt(TABLES, ID1, ID2, sizeID, index, 415)
        AddIt(TABLES, ID1, ID2, sizeID, index, 465)

        index = 0
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.398, 0.0735, Math.Sqrt(3))
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.205, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.157, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.126, 0.0725, Math.Sqrt(3))

        sizeID = "24/1/1"
        TABLES.Item(ID1).add(sizeID, New ArrayList)
        TABLES.Item(ID1).item(sizeID).add(16)
        TABLES.Item(ID1).item(sizeID).add(25)
        TABLES.Item(ID1).item(sizeID).add(35)
        TABLES.Item(ID1).item(sizeID).add(50)
        TABLES.Item(ID1).item(sizeID).add(70)
        TABLES.Item(ID1).item(sizeID).add(95)
        index = 0
        AddIt(TABLES, ID1, ID2, sizeID, index, 82)
        AddIt(TABLES, ID1, ID2, sizeID, index, 108)
        AddIt(TABLES, ID1, ID2, sizeID, index, 132)
        AddIt(TABLES, ID1, ID2, sizeID, index, 159)
        AddIt(TABLES, ID1, ID2, sizeID, index, 201)
        AddIt(TABLES, ID1, ID2, sizeID, index, 242)

        index = 0
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 4.8, 0, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 3.1, 0.165, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 2.2, 0.16, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 1.165, 0.16, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 1.1, 0.155, 1)
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.82, 0.15, 1)

        sizeID = "24/2/3"
        TABLES.Item(ID1).add(sizeID, New ArrayList)
        TABLES.Item(ID1).item(sizeID).add(95)
        TABLES.Item(ID1).item(sizeID).add(185)
        TABLES.Item(ID1).item(sizeID).add(240)
        TABLES.Item(ID1).item(sizeID).add(300)
        index = 0
        ' The AddIt values here (205, 300, 350, 395) are the lowest of the three "/2/3" groups at
        ' every position.
        AddIt(TABLES, ID1, ID2, sizeID, index, 205)
        AddIt(TABLES, ID1, ID2, sizeID, index, 300)
        AddIt(TABLES, ID1, ID2, sizeID, index, 350)
        AddIt(TABLES, ID1, ID2, sizeID, index, 395)

        index = 0
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.398, 0.0735, Math.Sqrt(3))
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.205, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.157, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, ID1, ID2, sizeID, index, 0.126, 0.0725, Math.Sqrt(3))

        ' The function has no As clause, so it returns Object. The 0 is a fixed value; the tables
        ' are the real result, written into the caller's Hashtable.
        Return 0
    End Function
End Module
