Partial Public Module load_data

    ''' <summary>
    ''' Every member has an explicit value, so the numbers do not follow declaration order:
    ''' R_522_8_10 is 5 but is declared before IEC_60364_522_6, which is 4. Members can be moved
    ''' freely. Changing a number, though, changes which rule any stored or compared integer refers
    ''' to. The "Ditto." comments add no members, so R 52.2.7 and R 52.8.10 have no value of their
    ''' own.
    ''' </summary>
    Public Enum InstallationMethodComplyEnum

        'Excel A-1 – Checklists for Energization and Periodical Inspection of New or Modified Low Voltage Installations
        ' QCS 2014 Part 15 (ANNEX A)
        'R 52.2.6.1: Current-carrying capacity of cables in air
        R_522_6_201 = 0

        'R 52.2.6.2: Current-carrying capacity of cables in ground (cable in earth)
        R_522_6_202 = 1

        'R 52.2.6.3: Current carrying capacity of cables in cable ducting and trunking
        R_522_6_203 = 2

        'R 52.2.6.4: Current carrying capacity of conduits buried in the ground.
        R_522_6_204 = 3

        'R 52.2.7: List of correction factors due to laying of cables
        'Ditto.

        'R 52.2.8: Factors for cables in buried ducts
        R_522_8_10 = 5

        'Excel A-2 – Checklists for Periodical Inspection of Existing Low Voltage Installations
        'QCS 2014 Part 15 (ANNEX J)
        'R 52.8.10: Currents carrying capacity of cables in buried duct
        'Ditto.

        'Excel A-1 – Checklists for Energization and Periodical Inspection of New or Modified Low Voltage Installations
        'QCS 2014 Part 15 (ANNEX A)
        'R 52.2.8: Current-carrying capacity of cables in air according to the IEC 60364-5-523: Annex C
        IEC_60364_522_6 = 4

        'QCS 2014 Part 15 (ANNEX B)
        'R 52.8.10: Current-carrying capacity of cables in buried ducts according to the IEC 60364-5-523: Annex C
        IEC_60364_522_8_10 = 6
    End Enum

    ''' <summary>
    ''' The values are implicit (Cu = 0, Al = 1, Steel = 2). Inserting a member anywhere but at the
    ''' end renumbers those after it, which changes the meaning of any integer already stored or
    ''' compared.
    ''' </summary>
    Public Enum kFactorMaterial
        Cu
        Al
        Steel
    End Enum

    ''' <summary>
    ''' Builds a new table on every call, so each caller gets its own instances and changing one
    ''' result does not affect another. Shape: outer key (a Double, 1.0 to 11.0), then row index 0
    ''' to 4, then conduit size (16, 20, 25, 32, 38, 50 or 63), giving a factor. The indexer needs
    ''' an exact match at every level. An outer key such as 5.5 or 6.5, a row of 5 or more, or a
    ''' size such as 40 throws instead of falling back to a nearby entry. Halves like 2.5 are exact
    ''' in binary, so literal keys match, but a key computed in floating point may miss by a tiny
    ''' amount.
    ''' </summary>
    Friend Function load_ConduitFactors() As Dictionary(Of Double, List(Of Dictionary(Of Integer, Double)))
        'Excel Sheet: E-3 Conductor //I HAVE ADDED SOME MISSING FACTORS from R 52.2.A2">
        Dim dicConduitFactors As New Dictionary(Of Double, List(Of Dictionary(Of Integer, Double)))
        ' Each outer key must be added, with exactly five empty row dictionaries, before any of
        ' its rows is filled. Indexing a key that is not yet added throws KeyNotFoundException,
        ' and indexing a row past the fifth throws ArgumentOutOfRangeException. Adding the same
        ' outer key twice, or the same size twice within one row, makes Dictionary.Add throw
        ' ArgumentException, so a duplicated line stops the whole load.
        dicConduitFactors.Add(1.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        dicConduitFactors.Add(1.5, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        dicConduitFactors.Add(2.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        dicConduitFactors.Add(2.5, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        dicConduitFactors.Add(3.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Row 0 is the same set of constants (290, 460, 800, 1400, 1900, 3500, 5600) for every key
        ' from 1.0 to 3.0, and it does not follow the 1.4/2.6/4.2 rule (1400 times 1.4 would be
        ' 1960, not 1900). From key 3.5 upward, row 0 is a shifted copy like the other rows.
        dicConduitFactors(1.0)(0).Add(16, 290)
        dicConduitFactors(1.0)(0).Add(20, 460)
        dicConduitFactors(1.0)(0).Add(25, 800)
        dicConduitFactors(1.0)(0).Add(32, 1400)
        dicConduitFactors(1.0)(0).Add(38, 1900)
        dicConduitFactors(1.0)(0).Add(50, 3500)
        dicConduitFactors(1.0)(0).Add(63, 5600)
        ' In every row except row 0 of keys 1.0 to 3.0, the 38, 50 and 63 entries equal the 32
        ' entry times 1.4, 2.6 and 4.2. Example: 947 gives 1325.8, 2462.2 and 3977.4. If a 32
        ' entry is edited, those three must be recomputed too, or the row stops following that
        ' rule.
        dicConduitFactors(1.0)(1).Add(16, 188)
        dicConduitFactors(1.0)(1).Add(20, 303)
        dicConduitFactors(1.0)(1).Add(25, 543)
        dicConduitFactors(1.0)(1).Add(32, 947)
        dicConduitFactors(1.0)(1).Add(38, 1325.8)
        dicConduitFactors(1.0)(1).Add(50, 2462.2000000000003)
        dicConduitFactors(1.0)(1).Add(63, 3977.4)
        dicConduitFactors(1.0)(2).Add(16, 177)
        dicConduitFactors(1.0)(2).Add(20, 286)
        dicConduitFactors(1.0)(2).Add(25, 514)
        dicConduitFactors(1.0)(2).Add(32, 900)
        dicConduitFactors(1.0)(2).Add(38, 1260)
        dicConduitFactors(1.0)(2).Add(50, 2340)
        dicConduitFactors(1.0)(2).Add(63, 3780)
        dicConduitFactors(1.0)(3).Add(16, 158)
        dicConduitFactors(1.0)(3).Add(20, 256)
        dicConduitFactors(1.0)(3).Add(25, 463)
        dicConduitFactors(1.0)(3).Add(32, 818)
        ' The long decimal tails come from the multiplication in double arithmetic: 818 times 1.4
        ' gives 1145.1999999999998, not 1145.2. An exact equality test against a rounded figure
        ' like 1145.2 is therefore false, so compare with a tolerance or after rounding.
        dicConduitFactors(1.0)(3).Add(38, 1145.1999999999998)
        dicConduitFactors(1.0)(3).Add(50, 2126.8)
        dicConduitFactors(1.0)(3).Add(63, 3435.6000000000004)
        ' Within each key, every size column falls from row 0 to the last filled row, for example
        ' 290, 188, 177, 158, 130 for size 16. Across keys, the same row and size also never grows
        ' as the key grows. Edits that break this ordering put this table out of line with the
        ' rest of it.
        dicConduitFactors(1.0)(4).Add(16, 130)
        dicConduitFactors(1.0)(4).Add(20, 213)
        dicConduitFactors(1.0)(4).Add(25, 388)
        dicConduitFactors(1.0)(4).Add(32, 692)
        dicConduitFactors(1.0)(4).Add(38, 968.8)
        dicConduitFactors(1.0)(4).Add(50, 1799.2)
        dicConduitFactors(1.0)(4).Add(63, 2906.4)
        dicConduitFactors(1.5)(0).Add(16, 290)
        dicConduitFactors(1.5)(0).Add(20, 460)
        dicConduitFactors(1.5)(0).Add(25, 800)
        dicConduitFactors(1.5)(0).Add(32, 1400)
        dicConduitFactors(1.5)(0).Add(38, 1900)
        dicConduitFactors(1.5)(0).Add(50, 3500)
        dicConduitFactors(1.5)(0).Add(63, 5600)
        dicConduitFactors(1.5)(1).Add(16, 182)
        dicConduitFactors(1.5)(1).Add(20, 294)
        dicConduitFactors(1.5)(1).Add(25, 528)
        dicConduitFactors(1.5)(1).Add(32, 923)
        dicConduitFactors(1.5)(1).Add(38, 1292.1999999999998)
        dicConduitFactors(1.5)(1).Add(50, 2399.8)
        dicConduitFactors(1.5)(1).Add(63, 3876.6000000000004)
        dicConduitFactors(1.5)(2).Add(16, 167)
        dicConduitFactors(1.5)(2).Add(20, 270)
        dicConduitFactors(1.5)(2).Add(25, 487)
        dicConduitFactors(1.5)(2).Add(32, 857)
        dicConduitFactors(1.5)(2).Add(38, 1199.8)
        dicConduitFactors(1.5)(2).Add(50, 2228.2000000000003)
        dicConduitFactors(1.5)(2).Add(63, 3599.4)
        dicConduitFactors(1.5)(3).Add(16, 143)
        dicConduitFactors(1.5)(3).Add(20, 233)
        dicConduitFactors(1.5)(3).Add(25, 422)
        dicConduitFactors(1.5)(3).Add(32, 750)
        dicConduitFactors(1.5)(3).Add(38, 1050)
        dicConduitFactors(1.5)(3).Add(50, 1950)
        dicConduitFactors(1.5)(3).Add(63, 3150)
        dicConduitFactors(1.5)(4).Add(16, 111)
        dicConduitFactors(1.5)(4).Add(20, 182)
        dicConduitFactors(1.5)(4).Add(25, 333)
        dicConduitFactors(1.5)(4).Add(32, 600)
        dicConduitFactors(1.5)(4).Add(38, 840)
        dicConduitFactors(1.5)(4).Add(50, 1560)
        dicConduitFactors(1.5)(4).Add(63, 2520)
        dicConduitFactors(2.0)(0).Add(16, 290)
        dicConduitFactors(2.0)(0).Add(20, 460)
        dicConduitFactors(2.0)(0).Add(25, 800)
        dicConduitFactors(2.0)(0).Add(32, 1400)
        dicConduitFactors(2.0)(0).Add(38, 1900)
        dicConduitFactors(2.0)(0).Add(50, 3500)
        dicConduitFactors(2.0)(0).Add(63, 5600)
        ' Rows 1 to 3 of key 2.0 equal rows 2 to 4 of key 1.0, so doubling the key moves the
        ' values up one row. An edit to one of these rows must be repeated in its copy.
        dicConduitFactors(2.0)(1).Add(16, 177)
        dicConduitFactors(2.0)(1).Add(20, 286)
        dicConduitFactors(2.0)(1).Add(25, 514)
        dicConduitFactors(2.0)(1).Add(32, 900)
        dicConduitFactors(2.0)(1).Add(38, 1260)
        dicConduitFactors(2.0)(1).Add(50, 2340)
        dicConduitFactors(2.0)(1).Add(63, 3780)
        dicConduitFactors(2.0)(2).Add(16, 158)
        dicConduitFactors(2.0)(2).Add(20, 256)
        dicConduitFactors(2.0)(2).Add(25, 463)
        dicConduitFactors(2.0)(2).Add(32, 818)
        dicConduitFactors(2.0)(2).Add(38, 1145.1999999999998)
        dicConduitFactors(2.0)(2).Add(50, 2126.8)
        dicConduitFactors(2.0)(2).Add(63, 3435.6000000000004)
        dicConduitFactors(2.0)(3).Add(16, 130)
        dicConduitFactors(2.0)(3).Add(20, 213)
        dicConduitFactors(2.0)(3).Add(25, 388)
        dicConduitFactors(2.0)(3).Add(32, 692)
        dicConduitFactors(2.0)(3).Add(38, 968.8)
        dicConduitFactors(2.0)(3).Add(50, 1799.2)
        dicConduitFactors(2.0)(3).Add(63, 2906.4)
        dicConduitFactors(2.0)(4).Add(16, 97)
        dicConduitFactors(2.0)(4).Add(20, 159)
        dicConduitFactors(2.0)(4).Add(25, 292)
        dicConduitFactors(2.0)(4).Add(32, 529)
        dicConduitFactors(2.0)(4).Add(38, 740.5999999999999)
        dicConduitFactors(2.0)(4).Add(50, 1375.4)
        dicConduitFactors(2.0)(4).Add(63, 2221.8)
        dicConduitFactors(2.5)(0).Add(16, 290)
        dicConduitFactors(2.5)(0).Add(20, 460)
        dicConduitFactors(2.5)(0).Add(25, 800)
        dicConduitFactors(2.5)(0).Add(32, 1400)
        dicConduitFactors(2.5)(0).Add(38, 1900)
        dicConduitFactors(2.5)(0).Add(50, 3500)
        dicConduitFactors(2.5)(0).Add(63, 5600)
        dicConduitFactors(2.5)(1).Add(16, 171)
        dicConduitFactors(2.5)(1).Add(20, 278)
        dicConduitFactors(2.5)(1).Add(25, 500)
        dicConduitFactors(2.5)(1).Add(32, 878)
        dicConduitFactors(2.5)(1).Add(38, 1229.1999999999998)
        dicConduitFactors(2.5)(1).Add(50, 2282.8)
        dicConduitFactors(2.5)(1).Add(63, 3687.6000000000004)
        dicConduitFactors(2.5)(2).Add(16, 150)
        dicConduitFactors(2.5)(2).Add(20, 244)
        dicConduitFactors(2.5)(2).Add(25, 442)
        dicConduitFactors(2.5)(2).Add(32, 783)
        dicConduitFactors(2.5)(2).Add(38, 1096.1999999999998)
        dicConduitFactors(2.5)(2).Add(50, 2035.8000000000002)
        dicConduitFactors(2.5)(2).Add(63, 3288.6000000000004)
        dicConduitFactors(2.5)(3).Add(16, 120)
        dicConduitFactors(2.5)(3).Add(20, 196)
        dicConduitFactors(2.5)(3).Add(25, 358)
        dicConduitFactors(2.5)(3).Add(32, 643)
        dicConduitFactors(2.5)(3).Add(38, 900.1999999999999)
        dicConduitFactors(2.5)(3).Add(50, 1671.8)
        dicConduitFactors(2.5)(3).Add(63, 2700.6)
        dicConduitFactors(2.5)(4).Add(16, 86)
        dicConduitFactors(2.5)(4).Add(20, 141)
        dicConduitFactors(2.5)(4).Add(25, 260)
        dicConduitFactors(2.5)(4).Add(32, 474)
        dicConduitFactors(2.5)(4).Add(38, 663.5999999999999)
        dicConduitFactors(2.5)(4).Add(50, 1232.4)
        dicConduitFactors(2.5)(4).Add(63, 1990.8000000000002)
        dicConduitFactors(3.0)(0).Add(16, 290)
        dicConduitFactors(3.0)(0).Add(20, 460)
        dicConduitFactors(3.0)(0).Add(25, 800)
        dicConduitFactors(3.0)(0).Add(32, 1400)
        dicConduitFactors(3.0)(0).Add(38, 1900)
        dicConduitFactors(3.0)(0).Add(50, 3500)
        dicConduitFactors(3.0)(0).Add(63, 5600)
        ' Rows 1 to 3 of key 3.0 equal rows 2 to 4 of key 1.5, the same doubling shift. Row 4 has
        ' no counterpart in 1.5, so it is -1 here.
        dicConduitFactors(3.0)(1).Add(16, 167)
        dicConduitFactors(3.0)(1).Add(20, 270)
        dicConduitFactors(3.0)(1).Add(25, 487)
        dicConduitFactors(3.0)(1).Add(32, 857)
        dicConduitFactors(3.0)(1).Add(38, 1199.8)
        dicConduitFactors(3.0)(1).Add(50, 2228.2000000000003)
        dicConduitFactors(3.0)(1).Add(63, 3599.4)
        dicConduitFactors(3.0)(2).Add(16, 143)
        dicConduitFactors(3.0)(2).Add(20, 233)
        dicConduitFactors(3.0)(2).Add(25, 422)
        dicConduitFactors(3.0)(2).Add(32, 750)
        dicConduitFactors(3.0)(2).Add(38, 1050)
        dicConduitFactors(3.0)(2).Add(50, 1950)
        dicConduitFactors(3.0)(2).Add(63, 3150)
        dicConduitFactors(3.0)(3).Add(16, 111)
        dicConduitFactors(3.0)(3).Add(20, 182)
        dicConduitFactors(3.0)(3).Add(25, 333)
        dicConduitFactors(3.0)(3).Add(32, 600)
        dicConduitFactors(3.0)(3).Add(38, 840)
        dicConduitFactors(3.0)(3).Add(50, 1560)
        dicConduitFactors(3.0)(3).Add(63, 2520)
        ' A value of -1 means the table has no entry for this cell; it is not a factor. Filled
        ' rows by outer key: 1.0 to 2.5 have rows 0 to 4, 3.0 to 5.0 have rows 0 to 3, and 6.0 to
        ' 10.0 have rows 0 to 2. Every remaining row still holds all seven sizes set to -1, so a
        ' size lookup on those rows succeeds and returns -1 rather than throwing. Because -1 is
        ' smaller than every real factor, a plain "at least" or "largest" comparison will never
        ' pick it, while a "smallest" comparison always will.
        dicConduitFactors(3.0)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.0)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.0)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.0)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.0)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.0)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.0)(4).Add(63, -1) 'No Values in Spreadsheet

        'Created From 2.5 and 3.0 Factors
        dicConduitFactors.Add(3.5, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Key 3.5 has no half-size key to shift from. Its rows still keep the 1.4/2.6/4.2 rule for
        ' sizes 38, 50 and 63 (911 gives 1275.4, 2368.6 and 3826.2), and row 4 is -1.
        dicConduitFactors(3.5)(0).Add(16, 179)
        dicConduitFactors(3.5)(0).Add(20, 290)
        dicConduitFactors(3.5)(0).Add(25, 521)
        dicConduitFactors(3.5)(0).Add(32, 911)
        dicConduitFactors(3.5)(0).Add(38, 1275.3999999999999)
        dicConduitFactors(3.5)(0).Add(50, 2368.6)
        dicConduitFactors(3.5)(0).Add(63, 3826.2000000000003)
        dicConduitFactors(3.5)(1).Add(16, 162)
        dicConduitFactors(3.5)(1).Add(20, 263)
        dicConduitFactors(3.5)(1).Add(25, 475)
        dicConduitFactors(3.5)(1).Add(32, 837)
        dicConduitFactors(3.5)(1).Add(38, 1171.8)
        dicConduitFactors(3.5)(1).Add(50, 2176.2000000000003)
        dicConduitFactors(3.5)(1).Add(63, 3515.4)
        dicConduitFactors(3.5)(2).Add(16, 136)
        dicConduitFactors(3.5)(2).Add(20, 222)
        dicConduitFactors(3.5)(2).Add(25, 404)
        dicConduitFactors(3.5)(2).Add(32, 720)
        dicConduitFactors(3.5)(2).Add(38, 1007.9999999999999)
        dicConduitFactors(3.5)(2).Add(50, 1872)
        dicConduitFactors(3.5)(2).Add(63, 3024)
        dicConduitFactors(3.5)(3).Add(16, 103)
        dicConduitFactors(3.5)(3).Add(20, 169)
        dicConduitFactors(3.5)(3).Add(25, 311)
        dicConduitFactors(3.5)(3).Add(32, 563)
        dicConduitFactors(3.5)(3).Add(38, 788.1999999999999)
        dicConduitFactors(3.5)(3).Add(50, 1463.8)
        dicConduitFactors(3.5)(3).Add(63, 2364.6)
        dicConduitFactors(3.5)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.5)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.5)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.5)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.5)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.5)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(3.5)(4).Add(63, -1) 'No Values in Spreadsheet

        'Created From 2.0 Factors
        dicConduitFactors.Add(4.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Rows 0 to 3 of key 4.0 equal rows 1 to 4 of key 2.0, for example 177 for size 16. The
        ' shift pushes row 4 off the end, so row 4 is -1.
        dicConduitFactors(4.0)(0).Add(16, 177)
        dicConduitFactors(4.0)(0).Add(20, 286)
        dicConduitFactors(4.0)(0).Add(25, 514)
        dicConduitFactors(4.0)(0).Add(32, 900)
        dicConduitFactors(4.0)(0).Add(38, 1260)
        dicConduitFactors(4.0)(0).Add(50, 2340)
        dicConduitFactors(4.0)(0).Add(63, 3780)
        dicConduitFactors(4.0)(1).Add(16, 158)
        dicConduitFactors(4.0)(1).Add(20, 256)
        dicConduitFactors(4.0)(1).Add(25, 463)
        dicConduitFactors(4.0)(1).Add(32, 818)
        dicConduitFactors(4.0)(1).Add(38, 1145.1999999999998)
        dicConduitFactors(4.0)(1).Add(50, 2126.8)
        dicConduitFactors(4.0)(1).Add(63, 3435.6000000000004)
        dicConduitFactors(4.0)(2).Add(16, 130)
        dicConduitFactors(4.0)(2).Add(20, 213)
        dicConduitFactors(4.0)(2).Add(25, 388)
        dicConduitFactors(4.0)(2).Add(32, 692)
        dicConduitFactors(4.0)(2).Add(38, 968.8)
        dicConduitFactors(4.0)(2).Add(50, 1799.2)
        dicConduitFactors(4.0)(2).Add(63, 2906.4)
        dicConduitFactors(4.0)(3).Add(16, 97)
        dicConduitFactors(4.0)(3).Add(20, 159)
        dicConduitFactors(4.0)(3).Add(25, 292)
        dicConduitFactors(4.0)(3).Add(32, 529)
        dicConduitFactors(4.0)(3).Add(38, 740.5999999999999)
        dicConduitFactors(4.0)(3).Add(50, 1375.4)
        dicConduitFactors(4.0)(3).Add(63, 2221.8)
        dicConduitFactors(4.0)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.0)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.0)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.0)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.0)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.0)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.0)(4).Add(63, -1) 'No Values in Spreadsheet

        'Created From 3.5 and Factors
        dicConduitFactors.Add(4.5, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Key 4.5 follows the same pattern as key 3.5: the 38, 50 and 63 entries come from the 32
        ' entry (800 gives 1120, 2080 and 3360), and row 4 is -1. Its rows 1 to 3 are copied into
        ' key 9.0, so edits here must be repeated there.
        dicConduitFactors(4.5)(0).Add(16, 174)
        dicConduitFactors(4.5)(0).Add(20, 282)
        dicConduitFactors(4.5)(0).Add(25, 507)
        dicConduitFactors(4.5)(0).Add(32, 889)
        dicConduitFactors(4.5)(0).Add(38, 1244.6)
        dicConduitFactors(4.5)(0).Add(50, 2311.4)
        dicConduitFactors(4.5)(0).Add(63, 3733.8)
        dicConduitFactors(4.5)(1).Add(16, 154)
        dicConduitFactors(4.5)(1).Add(20, 250)
        dicConduitFactors(4.5)(1).Add(25, 452)
        dicConduitFactors(4.5)(1).Add(32, 800)
        dicConduitFactors(4.5)(1).Add(38, 1120)
        dicConduitFactors(4.5)(1).Add(50, 2080)
        dicConduitFactors(4.5)(1).Add(63, 3360)
        dicConduitFactors(4.5)(2).Add(16, 125)
        dicConduitFactors(4.5)(2).Add(20, 204)
        dicConduitFactors(4.5)(2).Add(25, 373)
        dicConduitFactors(4.5)(2).Add(32, 667)
        dicConduitFactors(4.5)(2).Add(38, 933.8)
        dicConduitFactors(4.5)(2).Add(50, 1734.2)
        dicConduitFactors(4.5)(2).Add(63, 2801.4)
        dicConduitFactors(4.5)(3).Add(16, 91)
        dicConduitFactors(4.5)(3).Add(20, 149)
        dicConduitFactors(4.5)(3).Add(25, 275)
        dicConduitFactors(4.5)(3).Add(32, 500)
        dicConduitFactors(4.5)(3).Add(38, 700)
        dicConduitFactors(4.5)(3).Add(50, 1300)
        dicConduitFactors(4.5)(3).Add(63, 2100)
        dicConduitFactors(4.5)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.5)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.5)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.5)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.5)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.5)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(4.5)(4).Add(63, -1) 'No Values in Spreadsheet

        'Created From Factors
        dicConduitFactors.Add(5.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Rows 0 to 3 of key 5.0 equal rows 1 to 4 of key 2.5, for example 171, 150, 120 and 86
        ' for size 16.
        dicConduitFactors(5.0)(0).Add(16, 171)
        dicConduitFactors(5.0)(0).Add(20, 278)
        dicConduitFactors(5.0)(0).Add(25, 500)
        dicConduitFactors(5.0)(0).Add(32, 878)
        dicConduitFactors(5.0)(0).Add(38, 1229.1999999999998)
        dicConduitFactors(5.0)(0).Add(50, 2282.8)
        dicConduitFactors(5.0)(0).Add(63, 3687.6000000000004)
        dicConduitFactors(5.0)(1).Add(16, 150)
        dicConduitFactors(5.0)(1).Add(20, 244)
        dicConduitFactors(5.0)(1).Add(25, 442)
        dicConduitFactors(5.0)(1).Add(32, 783)
        dicConduitFactors(5.0)(1).Add(38, 1096.1999999999998)
        dicConduitFactors(5.0)(1).Add(50, 2035.8000000000002)
        dicConduitFactors(5.0)(1).Add(63, 3288.6000000000004)
        dicConduitFactors(5.0)(2).Add(16, 120)
        dicConduitFactors(5.0)(2).Add(20, 196)
        dicConduitFactors(5.0)(2).Add(25, 358)
        dicConduitFactors(5.0)(2).Add(32, 643)
        dicConduitFactors(5.0)(2).Add(38, 900.1999999999999)
        dicConduitFactors(5.0)(2).Add(50, 1671.8)
        dicConduitFactors(5.0)(2).Add(63, 2700.6)
        dicConduitFactors(5.0)(3).Add(16, 86)
        dicConduitFactors(5.0)(3).Add(20, 141)
        dicConduitFactors(5.0)(3).Add(25, 260)
        dicConduitFactors(5.0)(3).Add(32, 474)
        dicConduitFactors(5.0)(3).Add(38, 663.5999999999999)
        dicConduitFactors(5.0)(3).Add(50, 1232.4)
        dicConduitFactors(5.0)(3).Add(63, 1990.8000000000002)
        dicConduitFactors(5.0)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(5.0)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(5.0)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(5.0)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(5.0)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(5.0)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(5.0)(4).Add(63, -1) 'No Values in Spreadsheet

        'Created From 3.0 Factors
        dicConduitFactors.Add(6.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Rows 0 to 2 of key 6.0 equal rows 1 to 3 of key 3.0. Row 4 of key 3.0 is -1, so after
        ' the shift both rows 3 and 4 are -1.
        dicConduitFactors(6.0)(0).Add(16, 167)
        dicConduitFactors(6.0)(0).Add(20, 270)
        dicConduitFactors(6.0)(0).Add(25, 487)
        dicConduitFactors(6.0)(0).Add(32, 857)
        dicConduitFactors(6.0)(0).Add(38, 1199.8)
        dicConduitFactors(6.0)(0).Add(50, 2228.2000000000003)
        dicConduitFactors(6.0)(0).Add(63, 3599.4)
        dicConduitFactors(6.0)(1).Add(16, 143)
        dicConduitFactors(6.0)(1).Add(20, 233)
        dicConduitFactors(6.0)(1).Add(25, 422)
        dicConduitFactors(6.0)(1).Add(32, 750)
        dicConduitFactors(6.0)(1).Add(38, 1050)
        dicConduitFactors(6.0)(1).Add(50, 1950)
        dicConduitFactors(6.0)(1).Add(63, 3150)
        dicConduitFactors(6.0)(2).Add(16, 111)
        dicConduitFactors(6.0)(2).Add(20, 182)
        dicConduitFactors(6.0)(2).Add(25, 333)
        dicConduitFactors(6.0)(2).Add(32, 600)
        dicConduitFactors(6.0)(2).Add(38, 840)
        dicConduitFactors(6.0)(2).Add(50, 1560)
        dicConduitFactors(6.0)(2).Add(63, 2520)
        dicConduitFactors(6.0)(3).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(3).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(3).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(3).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(3).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(3).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(3).Add(63, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(6.0)(4).Add(63, -1) 'No Values in Spreadsheet

        'Created From 3.5 and Factors
        dicConduitFactors.Add(7.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Rows 0 to 2 of key 7.0 equal rows 1 to 3 of key 3.5, for example 162, 136 and 103 for
        ' size 16.
        dicConduitFactors(7.0)(0).Add(16, 162)
        dicConduitFactors(7.0)(0).Add(20, 263)
        dicConduitFactors(7.0)(0).Add(25, 475)
        dicConduitFactors(7.0)(0).Add(32, 837)
        dicConduitFactors(7.0)(0).Add(38, 1171.8)
        dicConduitFactors(7.0)(0).Add(50, 2176.2000000000003)
        dicConduitFactors(7.0)(0).Add(63, 3515.4)
        dicConduitFactors(7.0)(1).Add(16, 136)
        dicConduitFactors(7.0)(1).Add(20, 222)
        dicConduitFactors(7.0)(1).Add(25, 404)
        dicConduitFactors(7.0)(1).Add(32, 720)
        dicConduitFactors(7.0)(1).Add(38, 1007.9999999999999)
        dicConduitFactors(7.0)(1).Add(50, 1872)
        dicConduitFactors(7.0)(1).Add(63, 3024)
        dicConduitFactors(7.0)(2).Add(16, 103)
        dicConduitFactors(7.0)(2).Add(20, 169)
        dicConduitFactors(7.0)(2).Add(25, 311)
        dicConduitFactors(7.0)(2).Add(32, 563)
        dicConduitFactors(7.0)(2).Add(38, 788.1999999999999)
        dicConduitFactors(7.0)(2).Add(50, 1463.8)
        dicConduitFactors(7.0)(2).Add(63, 2364.6)
        dicConduitFactors(7.0)(3).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(3).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(3).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(3).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(3).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(3).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(3).Add(63, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(7.0)(4).Add(63, -1) 'No Values in Spreadsheet

        'Created From 2.0 Factors
        dicConduitFactors.Add(8.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Rows 0 to 2 of key 8.0 equal rows 1 to 3 of key 4.0. By the same shift, they also equal
        ' rows 2 to 4 of key 2.0.
        dicConduitFactors(8.0)(0).Add(16, 158)
        dicConduitFactors(8.0)(0).Add(20, 256)
        dicConduitFactors(8.0)(0).Add(25, 463)
        dicConduitFactors(8.0)(0).Add(32, 818)
        dicConduitFactors(8.0)(0).Add(38, 1145.1999999999998)
        dicConduitFactors(8.0)(0).Add(50, 2126.8)
        dicConduitFactors(8.0)(0).Add(63, 3435.6000000000004)
        dicConduitFactors(8.0)(1).Add(16, 130)
        dicConduitFactors(8.0)(1).Add(20, 213)
        dicConduitFactors(8.0)(1).Add(25, 388)
        dicConduitFactors(8.0)(1).Add(32, 692)
        dicConduitFactors(8.0)(1).Add(38, 968.8)
        dicConduitFactors(8.0)(1).Add(50, 1799.2)
        dicConduitFactors(8.0)(1).Add(63, 2906.4)
        dicConduitFactors(8.0)(2).Add(16, 97)
        dicConduitFactors(8.0)(2).Add(20, 159)
        dicConduitFactors(8.0)(2).Add(25, 292)
        dicConduitFactors(8.0)(2).Add(32, 529)
        dicConduitFactors(8.0)(2).Add(38, 740.5999999999999)
        dicConduitFactors(8.0)(2).Add(50, 1375.4)
        dicConduitFactors(8.0)(2).Add(63, 2221.8)
        dicConduitFactors(8.0)(3).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(3).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(3).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(3).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(3).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(3).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(3).Add(63, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(8.0)(4).Add(63, -1) 'No Values in Spreadsheet

        'Created From 2.0 Factors
        dicConduitFactors.Add(9.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Rows 0 to 2 of key 9.0 equal rows 1 to 3 of key 4.5, for example 154, 125 and 91 for
        ' size 16.
        dicConduitFactors(9.0)(0).Add(16, 154)
        dicConduitFactors(9.0)(0).Add(20, 250)
        dicConduitFactors(9.0)(0).Add(25, 452)
        dicConduitFactors(9.0)(0).Add(32, 800)
        dicConduitFactors(9.0)(0).Add(38, 1120)
        dicConduitFactors(9.0)(0).Add(50, 2080)
        dicConduitFactors(9.0)(0).Add(63, 3360)
        dicConduitFactors(9.0)(1).Add(16, 125)
        dicConduitFactors(9.0)(1).Add(20, 204)
        dicConduitFactors(9.0)(1).Add(25, 373)
        dicConduitFactors(9.0)(1).Add(32, 667)
        dicConduitFactors(9.0)(1).Add(38, 933.8)
        dicConduitFactors(9.0)(1).Add(50, 1734.2)
        dicConduitFactors(9.0)(1).Add(63, 2801.4)
        dicConduitFactors(9.0)(2).Add(16, 91)
        dicConduitFactors(9.0)(2).Add(20, 149)
        dicConduitFactors(9.0)(2).Add(25, 275)
        dicConduitFactors(9.0)(2).Add(32, 500)
        dicConduitFactors(9.0)(2).Add(38, 700)
        dicConduitFactors(9.0)(2).Add(50, 1300)
        dicConduitFactors(9.0)(2).Add(63, 2100)
        dicConduitFactors(9.0)(3).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(3).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(3).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(3).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(3).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(3).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(3).Add(63, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(9.0)(4).Add(63, -1) 'No Values in Spreadsheet

        'Created From 2.5 Factors
        dicConduitFactors.Add(10.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        ' Rows 0 to 2 of key 10.0 equal rows 1 to 3 of key 5.0, and so also rows 2 to 4 of key
        ' 2.5.
        dicConduitFactors(10.0)(0).Add(16, 150)
        dicConduitFactors(10.0)(0).Add(20, 244)
        dicConduitFactors(10.0)(0).Add(25, 442)
        dicConduitFactors(10.0)(0).Add(32, 783)
        dicConduitFactors(10.0)(0).Add(38, 1096.1999999999998)
        dicConduitFactors(10.0)(0).Add(50, 2035.8000000000002)
        dicConduitFactors(10.0)(0).Add(63, 3288.6000000000004)
        dicConduitFactors(10.0)(1).Add(16, 120)
        dicConduitFactors(10.0)(1).Add(20, 196)
        dicConduitFactors(10.0)(1).Add(25, 358)
        dicConduitFactors(10.0)(1).Add(32, 643)
        dicConduitFactors(10.0)(1).Add(38, 900.1999999999999)
        dicConduitFactors(10.0)(1).Add(50, 1671.8)
        dicConduitFactors(10.0)(1).Add(63, 2700.6)
        dicConduitFactors(10.0)(2).Add(16, 86)
        dicConduitFactors(10.0)(2).Add(20, 141)
        dicConduitFactors(10.0)(2).Add(25, 260)
        dicConduitFactors(10.0)(2).Add(32, 474)
        dicConduitFactors(10.0)(2).Add(38, 663.5999999999999)
        dicConduitFactors(10.0)(2).Add(50, 1232.4)
        dicConduitFactors(10.0)(2).Add(63, 1990.8000000000002)
        dicConduitFactors(10.0)(3).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(3).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(3).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(3).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(3).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(3).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(3).Add(63, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(4).Add(16, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(4).Add(20, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(4).Add(25, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(4).Add(32, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(4).Add(38, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(4).Add(50, -1) 'No Values in Spreadsheet
        dicConduitFactors(10.0)(4).Add(63, -1) 'No Values in Spreadsheet

        dicConduitFactors.Add(11.0, New List(Of Dictionary(Of Integer, Double)) From {New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double), New Dictionary(Of Integer, Double),
                              New Dictionary(Of Integer, Double)})
        For iRow As Integer = 0 To 4
            For Each iSize As Integer In {16, 20, 25, 32, 38, 50, 63}
                dicConduitFactors(11.0)(iRow).Add(iSize, -1) 'No Values in Spreadsheet
            Next
        Next

        ' The caller receives the only reference to this new dictionary. Every row here has all
        ' seven sizes, so any miss on the size key is an input outside 16, 20, 25, 32, 38, 50 and
        ' 63.
        Return dicConduitFactors

    End Function

End Module
