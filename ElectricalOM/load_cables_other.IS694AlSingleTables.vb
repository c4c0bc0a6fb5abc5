' Builds two lookup tables of cable data, keyed "IS694AlS_A" and "IS694AlS_B", inside a Hashtable
' the caller supplies, then fills them for two categories, "1/1/1" and "1/2/3". For each category
' the code stores an ArrayList of 19 conductor sizes in the first table, then makes one run of 19
' AddIt calls and one run of 19 AddVdOther calls, and each run restarts sectionIndex at 0. Each
' run is written in the same order as the size list, so the n-th value in a run sits against the
' n-th size. The function can run only once per TABLES object, because Hashtable.Add rejects keys
' that are already present.
Partial Module load_cables_other


    'Amp
    'V
    'VD for unit current OHM PER KM
    'Reactance OHM PER KM
    'COS PHI 


    Friend Function load_tablesIS694Al_Single(ByVal TABLES As Collections.Hashtable)
        ' Both keys are fixed strings, so the tables always land at the same two keys; a second
        ' call on the same TABLES, or another loader that uses either key, makes Hashtable.Add
        ' throw ArgumentException.
        Dim tag As String = "IS694AlS_A"
        Dim tagname As String = "IS694AlS_B"
        ' Each key gets an empty inner Hashtable; the size lists go into the tag table here, and
        ' tagname is passed to AddIt and AddVdOther alongside it.
        TABLES.Add(tag, New Collections.Hashtable)
        TABLES.Add(tagname, New Collections.Hashtable)
        ' qmmcategory holds the current category key and is reused by every call below, so it must
        ' be set before each category's size list and helper runs.
        Dim qmmcategory As String
        ' sectionIndex is passed to every helper call and is set back to 0 before each run; the
        ' code here never advances it.
        Dim sectionIndex As Integer = 0
        ' Members are reached late-bound through the Hashtable's Object values, so a misspelled
        ' member name fails only at run time. The 19 sizes rise from 1.5 to 630 and mix Double and
        ' Integer literals, which are boxed into the ArrayList as those two types.
        qmmcategory = "1/1/1" : TABLES(tag).add(qmmcategory, New ArrayList) : TABLES(tag).item(qmmcategory).add(1.5) : TABLES(tag).item(qmmcategory).add(2.5) : TABLES(tag).item(qmmcategory).add(4) : TABLES(tag).item(qmmcategory).add(6) : TABLES(tag).item(qmmcategory).add(10) : TABLES(tag).item(qmmcategory).add(16) : TABLES(tag).item(qmmcategory).add(25) : TABLES(tag).item(qmmcategory).add(35) : TABLES(tag).item(qmmcategory).add(50) : TABLES(tag).item(qmmcategory).add(70) : TABLES(tag).item(qmmcategory).add(95) : TABLES(tag).item(qmmcategory).add(120) : TABLES(tag).item(qmmcategory).add(150) : TABLES(tag).item(qmmcategory).add(185) : TABLES(tag).item(qmmcategory).add(240) : TABLES(tag).item(qmmcategory).add(300) : TABLES(tag).item(qmmcategory).add(400) : TABLES(tag).item(qmmcategory).add(500) : TABLES(tag).item(qmmcategory).add(630)
        ' Restarting at 0 lines the first AddIt value, 16.0, up with the first size, 1.5.
        sectionIndex = 0
        ' Nineteen values, one per size, rising from 16.0 to 630.0; for example the third, 27.0,
        ' sits against size 4.
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 16.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 21.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 27.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 35.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 48.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 65.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 84.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 105.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 125.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 150.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 185.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 210.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 240.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 280.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 325.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 380.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 460.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 535.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 630.0)

        'amp
        'reactance
        'vd km
        'tan

        sectionIndex = 0
        ' Each call takes three numbers after sectionIndex, and in this category the last is
        ' always 2. The first falls from 17.024 to 0.0648 as sizes grow. The second is 0.0 for the
        ' first two sizes, 1.5 and 2.5, and lies between 0.069 and 0.098 for the rest.
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 17.024, 0.0, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 10.2144, 0.0, 2)
        ' Third entry, against size 4: 9.48 with 0.098, the largest second value in the run.
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 9.48, 0.098, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 5.9, 0.09, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 3.94, 0.084, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 2.44, 0.08, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 1.54, 0.08, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 1.11, 0.08, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.82, 0.078, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.567, 0.077, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.411, 0.074, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.325, 0.072, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.265, 0.072, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.211, 0.072, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.162, 0.072, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.13, 0.071, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.1023, 0.07, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.0808, 0.07, 2)
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.0648, 0.069, 2)


        'Triphase
        qmmcategory = "1/2/3" : TABLES(tag).add(qmmcategory, New ArrayList) : TABLES(tag).item(qmmcategory).add(1.5) : TABLES(tag).item(qmmcategory).add(2.5) : TABLES(tag).item(qmmcategory).add(4) : TABLES(tag).item(qmmcategory).add(6) : TABLES(tag).item(qmmcategory).add(10) : TABLES(tag).item(qmmcategory).add(16) : TABLES(tag).item(qmmcategory).add(25) : TABLES(tag).item(qmmcategory).add(35) : TABLES(tag).item(qmmcategory).add(50) : TABLES(tag).item(qmmcategory).add(70) : TABLES(tag).item(qmmcategory).add(95) : TABLES(tag).item(qmmcategory).add(120) : TABLES(tag).item(qmmcategory).add(150) : TABLES(tag).item(qmmcategory).add(185) : TABLES(tag).item(qmmcategory).add(240) : TABLES(tag).item(qmmcategory).add(300) : TABLES(tag).item(qmmcategory).add(400) : TABLES(tag).item(qmmcategory).add(500) : TABLES(tag).item(qmmcategory).add(630)
        ' The second category repeats the first one's sizes and AddIt values unchanged, and only
        ' the last AddVdOther argument differs, so a change to any shared value must be made in
        ' both blocks.
        sectionIndex = 0
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 16.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 21.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 27.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 35.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 48.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 65.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 84.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 105.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 125.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 150.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 185.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 210.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 240.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 280.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 325.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 380.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 460.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 535.0)
        AddIt(TABLES, tag, tagname, qmmcategory, sectionIndex, 630.0)

        'amp
        'reactance
        'vd km
        'tan

        sectionIndex = 0
        ' Math.Sqrt(3.0), about 1.7321, replaces the 2 used for "1/1/1"; it is recomputed on each
        ' of the 19 calls but gives the same value every time.
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 17.024, 0.0, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 10.2144, 0.0, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 9.48, 0.098, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 5.9, 0.09, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 3.94, 0.084, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 2.44, 0.08, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 1.54, 0.08, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 1.11, 0.08, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.82, 0.078, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.567, 0.077, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.411, 0.074, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.325, 0.072, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.265, 0.072, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.211, 0.072, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.162, 0.072, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.13, 0.071, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.1023, 0.07, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.0808, 0.07, Math.Sqrt(3.0))
        AddVdOther(TABLES, tag, tagname, qmmcategory, sectionIndex, 0.0648, 0.069, Math.Sqrt(3.0))
        ' The function declares no return type, so it returns Object; the 0 is constant and says
        ' nothing about success, because any failure surfaces as an exception instead.
        Return 0
    End Function


End Module
