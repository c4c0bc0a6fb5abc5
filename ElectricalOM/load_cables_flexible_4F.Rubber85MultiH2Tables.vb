' Fills a shared Hashtable of lookup tables for one flexible cable family, adding two named sheets
' and a size-keyed dictionary. For each of four cable names, it first records an ascending list of
' section sizes under the first sheet. It then makes one AddIt call per size, and after that one
' AddVd call per size with a pair of figures, in the same order, with sectionIndex reset to 0
' before each run. The caller passes TABLES in and reads the filled tables from it afterwards.
' Entries are added with Add, so the sheet keys and "4H2.16B_DC" must not already be present.
Imports ElectricalOMCommon.Utils
Imports ExtensionMethods
Imports MathNet.Numerics
Imports Mode.Calculations.CablesLibrary.SharedClasses
Partial Module load_cables_flexible_4F
    ''' <summary>
    ''' The function changes TABLES in place and always returns 0 boxed as Object, so the result
    ''' tells the caller nothing. TABLES must not be null. If either sheet key already exists,
    ''' Hashtable.Add throws ArgumentException.
    ''' </summary>
    Friend Function load_tablesRubber85MultiH2(ByVal TABLES As Hashtable) As Object

        Dim sheet As String
        Dim sheetDC As String
        Dim sectionIndex As Integer
        Dim cableName As String

        ' Both sheet names are passed to every AddIt and AddVd call below. The DC dictionary key
        ' near the end is a separate literal, so it would not follow a change to sheetDC.
        sheet = "4H2.16A"
        sheetDC = "4H2.16B"
        ' Only the sheet table gets direct writes in this function. Any content in sheetDC can
        ' come only through the calls it is passed to.
        TABLES.Add(sheet, New Hashtable)
        TABLES.Add(sheetDC, New Hashtable)

        sectionIndex = 0
        cableName = "1/1/1"
        ' TABLES(sheet) is typed Object, so .add and .item are late-bound and resolved at run time
        ' against the Hashtable and ArrayList. A misspelt member only fails when the line runs.
        ' Adding the same cable name twice would throw.
        TABLES(sheet).add(cableName, New ArrayList)
        TABLES(sheet).item(cableName).add(4)
        TABLES(sheet).item(cableName).add(6)
        TABLES(sheet).item(cableName).add(10)
        TABLES(sheet).item(cableName).add(16)
        TABLES(sheet).item(cableName).add(25)

        sectionIndex = 0
        ' This run has exactly one call per size listed above, in the same order, so the fifth
        ' figure, 131, lines up with size 25. Adding a size to the list needs a matching extra
        ' call here and in the AddVd run.
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 41)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 53)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 73)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 99)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 131)

        sectionIndex = 0
        ' sectionIndex is reset before each run so the run starts at the first size again. The second figure
        ' is 0 up to size 16 and non-zero from 25 upward.
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 13, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 8.4, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 5, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 3.1, 0)
        ' Only the largest size of this cable gets a non-zero second figure, 0.175.
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 2, 0.175)

        ' This cable lists fourteen sizes, from 4 to 300, so each of its two runs below also holds
        ' fourteen calls.
        cableName = "1/2/3"
        TABLES(sheet).add(cableName, New ArrayList)
        TABLES(sheet).item(cableName).add(4)
        TABLES(sheet).item(cableName).add(6)
        TABLES(sheet).item(cableName).add(10)
        TABLES(sheet).item(cableName).add(16)
        TABLES(sheet).item(cableName).add(25)
        TABLES(sheet).item(cableName).add(35)
        TABLES(sheet).item(cableName).add(50)
        TABLES(sheet).item(cableName).add(70)
        TABLES(sheet).item(cableName).add(95)
        TABLES(sheet).item(cableName).add(120)
        TABLES(sheet).item(cableName).add(150)
        TABLES(sheet).item(cableName).add(185)
        TABLES(sheet).item(cableName).add(240)
        TABLES(sheet).item(cableName).add(300)

        sectionIndex = 0
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 36)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 47)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 64)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 86)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 114)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 140)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 170)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 216)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 262)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 303)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 348)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 397)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 467)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 537)

        sectionIndex = 0
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 11, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 7.3, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 4.3, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 2.7, 0)
        ' From size 25 on, the second figure shrinks slowly, from 0.15 down to 0.125 at size 300.
        ' Over the same sizes, the first figure falls roughly in inverse proportion to size: 11 ×
        ' 4 = 44, 1.7 × 25 = 42.5 and 0.145 × 300 = 43.5.
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 1.7, 0.15)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 1.2, 0.15)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.9, 0.145)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.61, 0.14)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.46, 0.135)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.36, 0.135)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.29, 0.135)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.24, 0.13)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.185, 0.13)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.145, 0.125)


        ' This cable uses the same five sizes as 1/1/1, but with its own figures. The first four
        ' of its first figures (12, 7.7, 4.6, 2.9) reappear in the dictionary at the end.
        cableName = "24/1/1"
        TABLES(sheet).add(cableName, New ArrayList)
        TABLES(sheet).item(cableName).add(4)
        TABLES(sheet).item(cableName).add(6)
        TABLES(sheet).item(cableName).add(10)
        TABLES(sheet).item(cableName).add(16)
        TABLES(sheet).item(cableName).add(25)

        sectionIndex = 0
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 43)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 53)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 71)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 91)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 116)

        sectionIndex = 0
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 12, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 7.7, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 4.6, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 2.9, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 1.85, 0.175)

        ' This cable has thirteen sizes, stopping at 240, so both runs below hold thirteen calls,
        ' one fewer than for 1/2/3.
        cableName = "24/2/3"
        TABLES(sheet).add(cableName, New ArrayList)
        TABLES(sheet).item(cableName).add(4)
        TABLES(sheet).item(cableName).add(6)
        TABLES(sheet).item(cableName).add(10)
        TABLES(sheet).item(cableName).add(16)
        TABLES(sheet).item(cableName).add(25)
        TABLES(sheet).item(cableName).add(35)
        TABLES(sheet).item(cableName).add(50)
        TABLES(sheet).item(cableName).add(70)
        TABLES(sheet).item(cableName).add(95)
        TABLES(sheet).item(cableName).add(120)
        TABLES(sheet).item(cableName).add(150)
        TABLES(sheet).item(cableName).add(185)
        TABLES(sheet).item(cableName).add(240)

        sectionIndex = 0
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 36)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 44)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 58)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 75)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 96)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 115)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 135)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 167)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 197)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 223)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 251)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 281)
        Call AddIt(TABLES, sheet, sheetDC, cableName, sectionIndex, 324)

        sectionIndex = 0
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 10, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 6.7, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 4, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 2.5, 0)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 1.6, 0.15)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 1.15, 0.15)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.84, 0.145)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.58, 0.14)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.43, 0.14)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.34, 0.135)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.27, 0.135)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.22, 0.13)
        Call AddVd(TABLES, sheet, sheetDC, cableName, sectionIndex, 0.17, 0.13)


        ' Keys and values are both Double, so the integer literals below widen to 4.0, 6.0 and so
        ' on. Only sizes 4 to 25 get an entry, so a direct lookup for a larger size throws
        ' KeyNotFoundException.
        Dim TABLESDC As New Dictionary(Of Double, Double)
        ' The dictionary is registered before it is filled. The Hashtable holds a reference to
        ' this same dictionary, so the entries added in the With block are visible through TABLES.
        TABLES.Add("4H2.16B_DC", TABLESDC)
        With TABLESDC
            .Add(4, 12.0)
            .Add(6, 7.7)
            .Add(10, 4.6)
            .Add(16, 2.9)
            .Add(25, 1.8)
        End With

        Return 0

    End Function

End Module
