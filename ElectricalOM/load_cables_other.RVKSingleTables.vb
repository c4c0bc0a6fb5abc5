' Fills a caller-supplied Hashtable with lookup data for one cable family, writing everything into
' TABLES and returning only a placeholder 0. Two empty inner Hashtables are registered first. Then
' four layout keys are filled in turn: each gets an ArrayList of sixteen ascending conductor
' sections in the first inner table, followed by sixteen AddIt calls with one whole number per
' section and sixteen AddVdOther calls, each passing one per-section figure, a zero and a
' multiplier. The counter ind is set to 0 before every series of calls, whatever the previous
' series left in it. Last, a section-to-value Dictionary is registered under its own key, and
' because every insert uses Add, the function can run only once per TABLES instance.
Partial Module load_cables_other
    ''' <summary>
    ''' The result comes only from the side effects on TABLES. Hashtable.Add throws
    ''' ArgumentException when a key already exists, so if "RV-K_S_A", "RV-K_S_B" or "RV-K_S_B_DC"
    ''' is already present the call throws, and keys added before that point stay in TABLES.
    ''' </summary>
    Friend Function load_tablesRV_K_S(ByVal TABLES As Hashtable) As Object
        Dim TABLE_NAME As String = "RV-K_S_A"
        Dim TABLE_NAME_B As String = "RV-K_S_B"
        ' Both inner tables are registered before any layout key is filled. TABLES(...) returns
        ' Object, so the .add and .item calls below are late-bound and resolve to Hashtable and
        ' ArrayList members at run time.
        TABLES.Add(TABLE_NAME, New Hashtable)
        TABLES.Add(TABLE_NAME_B, New Hashtable)

        ' ind is handed to AddIt and AddVdOther on every call. This function never changes it
        ' except by setting it back to 0 before each series.
        Dim ind As Integer = 0
        ' MyIndex is reused as the inner key for all four layouts, so it must be reassigned before
        ' each new block. Adding the same key to the inner Hashtable a second time would throw.
        Dim MyIndex As String = "1/1/1"
        ' Each layout key gets a fresh ArrayList. The sixteen sections are appended in ascending
        ' order, from 1.5 up to 300.
        TABLES(TABLE_NAME).add(MyIndex, New ArrayList)
        ' 1.5 and 2.5 are boxed as Double, while the whole-number sections that follow are boxed
        ' as Integer. Code reading this list therefore meets mixed element types.
        TABLES(TABLE_NAME).item(MyIndex).add(1.5) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(2.5) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(4) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(6) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(10) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(16) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(25) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(35) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(50) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(70) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(95) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(120) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(150) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(185) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(240) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(300) '"XLPE"
        ' Sets ind to 0 before the AddIt series. Every series in this function is preceded by such
        ' a reset, so no block depends on what earlier calls left in ind.
        ind = 0
        ' Sixteen AddIt calls follow, one per section in the same order as the list above. The
        ' first value, 23, sits at the same position as 1.5, and the last, 783, at the same
        ' position as 300. Adding or removing a section means changing the section list and both
        ' call runs together.
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 23) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 32) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 42) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 54) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 75) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 100) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 161) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 200) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 242) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 310) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 377) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 437) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 504) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 575) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 679) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 783) '"air XLPE 1/1/1 cu"
        ' Sets ind to 0 again before the AddVdOther series for the same key.
        ind = 0
        ' Sixteen AddVdOther calls, again in section order, each passing a per-section figure, 0,
        ' and 2 as the last argument for this layout. The figures fall from 16.96 at 1.5 to 0.08
        ' at 300. Each is exactly half the matching entry in the dictionary built at the end, for
        ' example 16.96 × 2 = 33.92.
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 16.96, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 10.18, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 6.31, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 4.21, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 2.44, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 1.54, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.99, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.71, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.49, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.35, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.26, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.21, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.16, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.14, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.1, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.08, 0, 2)

        ' Second layout key. Its section list holds the same sixteen values as "1/1/1".
        MyIndex = "1/2/3"
        TABLES(TABLE_NAME).add(MyIndex, New ArrayList)
        TABLES(TABLE_NAME).item(MyIndex).add(1.5) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(2.5) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(4) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(6) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(10) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(16) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(25) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(35) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(50) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(70) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(95) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(120) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(150) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(185) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(240) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(300) '"XLPE 3 * 1"
        ind = 0
        ' The first six values here (23 to 100) equal those of "1/1/1". From the seventh section,
        ' 25, onward each one is lower, for example 135 here against 161 there, and 703 against
        ' 783 at 300.
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 23) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 32) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 42) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 54) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 75) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 100) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 135) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 169) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 207) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 268) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 328) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 383) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 444) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 510) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 607) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 703) '"air XLPE 1/1/1 cu"

        ind = 0
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.71, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.35, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.26, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.14, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.1, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.08, 0, Math.Sqrt(3))


        ind = 0
        ' Third layout key. ind was already set to 0 on the line above and is set to 0 again
        ' before the AddIt series.
        MyIndex = "22/1/1"
        TABLES(TABLE_NAME).add(MyIndex, New ArrayList)
        TABLES(TABLE_NAME).item(MyIndex).add(1.5) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(2.5) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(4) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(6) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(10) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(16) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(25) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(35) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(50) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(70) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(95) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(120) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(150) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(185) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(240) '"XLPE"
        TABLES(TABLE_NAME).item(MyIndex).add(300) '"XLPE"
        ind = 0
        ' Compared with "1/1/1", the values for this key are higher for the three smallest
        ' sections (25 against 23 at 1.5) and from 6 onward are lower, ending far lower (446
        ' against 783 at 300).
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 25) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 33) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 43) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 53) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 71) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 91) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 116) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 139) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 164) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 203) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 239) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 271) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 306) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 343) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 395) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 446) '"air XLPE 1/1/1 cu"
        ind = 0
        ' Identical to the "1/1/1" AddVdOther run, figures and the multiplier 2 included.
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 16.96, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 10.18, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 6.31, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 4.21, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 2.44, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 1.54, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.99, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.71, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.49, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.35, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.26, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.21, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.16, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.14, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.1, 0, 2)
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.08, 0, 2)

        ' Fourth and last layout key, built in the same three steps as the others.
        MyIndex = "22/2/3"
        TABLES(TABLE_NAME).add(MyIndex, New ArrayList)
        TABLES(TABLE_NAME).item(MyIndex).add(1.5) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(2.5) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(4) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(6) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(10) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(16) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(25) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(35) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(50) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(70) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(95) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(120) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(150) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(185) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(240) '"XLPE 3 * 1"
        TABLES(TABLE_NAME).item(MyIndex).add(300) '"XLPE 3 * 1"
        ind = 0
        ' Each value here is lower than the value at the same section under "22/1/1", from 21
        ' against 25 at 1.5 up to 365 against 446 at 300.
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 21) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 28) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 36) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 44) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 58) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 75) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 96) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 115) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 135) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 167) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 197) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 223) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 251) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 281) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 324) '"air XLPE 1/1/1 cu"
        AddIt(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 365) '"air XLPE 1/1/1 cu"

        ind = 0
        ' Same figures and Math.Sqrt(3) multiplier as the "1/2/3" run.
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.71, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.35, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.26, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.14, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.1, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NAME, TABLE_NAME_B, MyIndex, ind, 0.08, 0, Math.Sqrt(3))

        ' Unlike the inner tables, this is a typed Dictionary keyed by section as a Double. A
        ' lookup must use a key equal to one of these sixteen Doubles. For a section that is not
        ' listed, the indexer throws KeyNotFoundException, so callers need TryGetValue or
        ' ContainsKey.
        Dim TABLE_DC_B As New Dictionary(Of Double, Double)
        ' The dictionary is registered before it is filled. TABLES holds a reference to this same
        ' object, so the Adds below are visible through TABLES.
        TABLES.Add("RV-K_S_B_DC", TABLE_DC_B)
        ' Each value is exactly twice the AddVdOther figure for the same section, for example
        ' 16.96 × 2 = 33.92 at 1.5 and 0.08 × 2 = 0.16 at 300. Integer keys such as 4 widen to the
        ' Double 4.0.
        TABLE_DC_B.Add(1.5, 33.92)
        TABLE_DC_B.Add(2.5, 20.36)
        TABLE_DC_B.Add(4, 12.62)
        TABLE_DC_B.Add(6, 8.42)
        TABLE_DC_B.Add(10, 4.88)
        TABLE_DC_B.Add(16, 3.08)
        TABLE_DC_B.Add(25, 1.98)
        TABLE_DC_B.Add(35, 1.42)
        TABLE_DC_B.Add(50, 0.98)
        TABLE_DC_B.Add(70, 0.7)
        TABLE_DC_B.Add(95, 0.52)
        TABLE_DC_B.Add(120, 0.42)
        TABLE_DC_B.Add(150, 0.32)
        TABLE_DC_B.Add(185, 0.28)
        TABLE_DC_B.Add(240, 0.2)
        TABLE_DC_B.Add(300, 0.16)

        ' Always returns a boxed 0. Callers get the data only through TABLES.
        Return 0
    End Function

End Module
