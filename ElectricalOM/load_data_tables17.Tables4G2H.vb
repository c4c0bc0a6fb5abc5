' Fills a caller's Hashtable with one family of lookup pages. Under the key "4G2AH" it stores
' seventeen page entries, each an ArrayList of conductor cross-sections, and it adds an empty
' Hashtable under "4G2BH". Every page block runs the same steps in the same order: register the
' page key, append its sections, zero the counter, make one AddIt call per section, zero the
' counter again, then make one AddVd call per section. No call names a section, so which rating or
' voltage-drop pair belongs to which section follows only from the order of the calls. Eleven
' pages list sixteen sections, 1 to 240, and six list eight, 1 to 25.
Partial Module load_data_tables17

    ''' <summary>
    ''' Builds the "4G2AH" table of 17 pages and creates the empty "4G2BH" table beside it. Each
    ''' page key maps to an ArrayList of conductor cross-sections. The ratings and voltage-drop
    ''' values for that page go to AddIt and AddVd, which are given no cross-section, so they can
    ''' only be matched to sections by position. TABLES must not be Nothing and must not already
    ''' hold either key. Any failure surfaces as an exception, and pages added before it stay in
    ''' TABLES.
    ''' </summary>
    Friend Function load_17_tables4G2H(ByVal TABLES As Hashtable)
        ' Both key strings are used as Hashtable keys with the default comparer, so they match
        ' exactly, case included.
        Dim TABLE_JIS As String = "4G2AH"
        ' Keeping the support key in a local means one spelling is handed to the Add below and to
        ' every AddIt and AddVd call in the method, so changing this literal changes all of them
        ' at once.
        Dim TABLE_JIS_SUPORT As String = "4G2BH"
        ' Hashtable.Add throws ArgumentException when the key is already present, so a second call
        ' with the same TABLES fails here. If only "4G2BH" is already there, this line succeeds
        ' and the next one throws, leaving an empty "4G2AH" behind.
        TABLES.Add(TABLE_JIS, New Hashtable)
        ' This method never writes to the "4G2BH" table itself; it is only passed on to every
        ' AddIt and AddVd call.
        TABLES.Add(TABLE_JIS_SUPORT, New Hashtable)

        ' Counter passed to every AddIt and AddVd call. It is set back to 0 before every run of
        ' AddIt calls and before every run of AddVd calls, so a new page needs both resets.
        Dim i As Integer = 0


        ' Page keys must be unique within "4G2AH", because the add on the next line is
        ' Hashtable.Add and throws on a repeated key. Reassigning page later does not disturb this
        ' page, since its list stays stored under this key.
        Dim page As String = "1/1/1"
        ' TABLES(TABLE_JIS) is typed Object, so add and item are bound at run time. This compiles
        ' only with Option Strict Off, and a misspelt member name fails only when the line runs.
        TABLES(TABLE_JIS).add(page, New ArrayList)
        ' Literals such as 1 and 4 are stored as boxed Integer, while 1.5 and 2.5 are stored as
        ' boxed Double, so one list holds both types. Readers should convert to one numeric type
        ' before comparing, since a boxed Integer never Equals a boxed Double. There are sixteen
        ' sections, 1 to 240, in rising order.
        TABLES(TABLE_JIS).item(page).add(1)
        ' Positions count from 0, so 1.5 sits at index 1. It pairs with the second AddIt argument,
        ' 31, and with the second AddVd pair, 31 and 0.
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        ' Section 4 lands at index 3, so it takes the fourth rating, 55, and the fourth
        ' voltage-drop pair, 12 and 0.
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        ' Section 16, at index 6, is the last section on this page whose second voltage-drop value
        ' is 0. Its rating is 127.
        TABLES(TABLE_JIS).item(page).add(16)
        ' Section 25, at index 7, is the first section to get a non-zero second value. It takes
        ' the eighth rating, 166, and the eighth pair, 1.85 and 0.18.
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        ' Section 120 is at index 12, so the thirteenth calls give it rating 424 and the pair 0.41
        ' and 0.16.
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        ' After this line the page list has a Count of 16, and 240 is at index 15, where both the
        ' sixteenth AddIt call and the sixteenth AddVd call land.
        TABLES(TABLE_JIS).item(page).add(240)
        ' Nothing between the counter's declaration and this line writes to it, so on this first
        ' page it already holds 0 here. The reset still keeps this block shaped like every later
        ' page block.
        i = 0
        ' Sixteen ratings, one per cross-section in the list's order: here 1 pairs with 24 and 240
        ' pairs with 643. A missing or extra call would shift every later rating onto the wrong
        ' section.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 24)
        ' On this page each rating is larger than the one before, from 24 up to 643. A value out
        ' of rising order therefore points to a call that was inserted, dropped or moved.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 31)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 42)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 55)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 70)
        ' The sixth rating, 96 for section 10, is also the sixth rating on 11/2/3. The seventh,
        ' 127 for section 16, matches there as well, although the two pages differ at most other
        ' sections.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 96)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 127)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 166)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 203)
        ' This tenth call, 251, is for section 50 at index 9. It is 21 above the 230 that 1/2/3
        ' gives the same section.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 251)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 307)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 369)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 424)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 485)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 550)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 643)
        ' The voltage-drop run must also give exactly one pair per section, sixteen on this page.
        i = 0

        ' Each call gives two values. The first falls as the section grows, here from 47 at 1 down
        ' to 0.21 at 240.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47, 0)
        ' On this page 31 is both the rating and the first voltage-drop value of section 1.5. The
        ' two runs are separate, and only their position ties each of them to 1.5.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 31, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 19, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 12, 0)
        ' For the small sections the first value times the section stays close to 47: 1 × 47 = 47,
        ' 6 × 7.8 = 46.8 and 10 × 4.7 = 47. This gives a quick arithmetic check when editing an
        ' entry.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 7.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.7, 0)
        ' 3.0 is written with a decimal point, so it is a Double literal, while 47, 31, 19 and 12
        ' above it are Integer literals. Whether they reach the table as different numeric types
        ' depends on the declared parameter type of AddVd.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 3.0, 0)
        ' On every page the second value is 0 for the seven smallest sections, 1 to 16, and
        ' non-zero from 25 upward. Here 25 gets 1.85 and 0.18.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.85, 0.18)
        ' Section 35 is at index 8, and 1.35 × 35 = 47.25, close to the products of the smaller
        ' sections. From 50 upward the product drifts higher, to 0.21 × 240 = 50.4.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.35, 0.175)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.0, 0.17)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.69, 0.165)
        ' From here the second value no longer falls at every step: 95 and 120 both get 0.16, and
        ' 185 and 240 both get 0.15.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.51, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.41, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.33, 0.155)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.27, 0.15)
        ' This is the sixteenth pair, for 240. The next statement switches page, so any further
        ' AddVd call placed here would still pass "1/1/1" and would be a seventeenth pair with no
        ' section at that position.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.21, 0.15)


        ' Every key ending in /1 uses the 47, 31, 19 series for the first voltage-drop value, and
        ' every key ending in /3 uses the 40.0, 27, 16 series. This page's second values run from
        ' 0.23 down to 0.195.
        page = "1/2/3"

        ' From this line on, every call reads the new value of page. If this Add were removed,
        ' item(page) on the next line would return Nothing and the late-bound add would throw
        ' NullReferenceException.
        TABLES(TABLE_JIS).add(page, New ArrayList)
        ' The section list repeats that of 1/1/1 value for value. Across the long pages only the
        ' ratings and voltage-drop pairs change, never the sections listed.
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        ' Whatever value the earlier runs left in the counter, this reset restarts the ratings for
        ' 1/2/3 from the first position.
        i = 0
        ' Ratings here run slightly below those of 1/1/1 from 1.5 upward, for example 30 against
        ' 31 at 1.5 and 572 against 643 at 240.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 24)
        ' The gap to 1/1/1 widens as the section grows: 1 at 1.5, 21 at 50 (251 against 230) and
        ' 41 at 120 (424 against 383).
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 30)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 41)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 53)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 67)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 91)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 119)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 154)
        ' This ninth rating, 187, belongs to section 35 at index 8.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 187)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 230)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 280)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 334)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 383)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 435)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 492)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 572)
        ' This reset starts the voltage-drop run of 1/2/3. Without it, the first pair would not
        ' start at the first position the way the ratings do.
        i = 0

        ' In this series the first value times the section stays close to 40 for the small
        ' sections: 1 × 40.0 = 40, 2.5 × 16 = 40 and 4 × 10 = 40.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        ' Here the second value falls by 0.01 every two sections: 0.23, 0.23, 0.22, 0.22, 0.21,
        ' 0.21, 0.2, 0.2, then 0.195 at 240. Of all the pages, only 1/2/3 and 11/2/3 carry this
        ' series.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.23)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.15, 0.23)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.88, 0.22)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.61, 0.22)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.46, 0.21)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.37, 0.21)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.31, 0.2)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.26, 0.2)
        ' This last pair, for 240, gives 0.22 × 240 = 52.8, well above the product of about 40
        ' that holds for the small sections of this series.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.22, 0.195)


        ' This page matches the first voltage-drop values of 1/2/3 up to 35 and sits slightly
        ' lower from 50 upward, 0.87 against 0.88. Its second values, 0.16 down to 0.13, recur on
        ' 11/3/3 and 12/5/3.
        page = "1/3/3"
        ' Hashtable does not keep insertion order, so enumerating the "4G2AH" pages will not
        ' return them in the order written here.
        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        i = 0
        ' Among the long pages this one has the lowest ratings, 20 at 1 up to 544 at 240. It is
        ' below 1/2/3 at every one of the sixteen sections.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 20)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 26)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 35)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 59)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 81)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 107)
        ' The eighth rating, 140, is for section 25. The first eight ratings here, 20 to 140,
        ' recur in full on 1/10/3.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 140)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 171)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 212)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 260)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 312)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 359)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 410)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 465)
        ' 544 for 240 closes the run. It is 28 below the 572 that 1/2/3 gives the same section.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 544)
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        ' At 25 this page keeps the first value 1.6 from 1/2/3 but gives the second value as 0.16
        ' instead of 0.23.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.15, 0.155)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.87, 0.15)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.6, 0.145)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.45, 0.14)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.36, 0.135)
        ' Second values repeat in pairs near the end: 0.135 for both 120 and 150, then 0.13 for
        ' both 185 and 240.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.29, 0.135)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.23, 0.13)
        ' 0.18 for 240 is the smallest first value given anywhere in this method, and it appears
        ' only on this series: 1/3/3, 11/3/3 and 12/5/3.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.18, 0.13)


        ' This page repeats the voltage-drop pairs of 1/1/1 exactly but has higher ratings, 26 to
        ' 697. 12/1/1 and 12/2/1 repeat this page in full. A change here is not carried over to
        ' them, because each page has its own list and its own calls.
        page = "11/1/1"

        ' The keys are compared as whole strings, so "11/1/1" and "1/1/1" are separate entries,
        ' and a lookup for one never returns the other.
        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        i = 0
        ' The lead over 1/1/1 grows with the section: 2 at 1 (26 against 24), 13 at 25 (179
        ' against 166) and 54 at 240 (697 against 643).
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 26)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 33)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 45)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 60)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 76)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 104)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 137)
        ' 179 is the rating for 25 at index 7. The same first eight ratings, 26 to 179, appear on
        ' 11/8/1 and 13/3/1.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 179)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 220)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 272)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 333)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 400)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 460)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 526)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 596)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 697)
        i = 0

        ' This series of sixteen pairs is carried by four pages: 1/1/1, 11/1/1, 12/1/1 and 12/2/1.
        ' An edit to any pair has to be repeated on each of them to keep them equal.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 31, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 19, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 12, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 7.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.7, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 3.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.85, 0.18)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.35, 0.175)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.0, 0.17)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.69, 0.165)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.51, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.41, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.33, 0.155)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.27, 0.15)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.21, 0.15)


        ' This page repeats the voltage-drop pairs of 1/2/3; only the ratings differ, 25 at 1 to
        ' 617 at 240.
        page = "11/2/3"

        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        i = 0
        ' This page's ratings sit between two others at both ends: 25 at 1 lies between 24 on
        ' 1/2/3 and 26 on 11/1/1, and 617 at 240 lies between 572 and 697.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 25)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 32)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 43)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 56)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 71)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 96)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 127)
        ' For section 25 this page gives 164, ten more than the 154 on 1/2/3.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 164)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 200)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 247)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 300)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 359)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 411)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 469)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 530)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 617)
        i = 0

        ' The voltage-drop run starts again from the first position, with 40.0 for section 1,
        ' exactly as on 1/2/3.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.23)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.15, 0.23)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.88, 0.22)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.61, 0.22)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.46, 0.21)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.37, 0.21)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.31, 0.2)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.26, 0.2)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.22, 0.195)
        ' This page repeats the voltage-drop pairs of 1/3/3, with ratings from 22 to 584. 12/5/3
        ' repeats this page in full.
        page = "11/3/3"

        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        i = 0
        ' Every rating here is higher than the one 1/3/3 gives the same section and lower than the
        ' one 11/2/3 gives: for section 1 that is 22 against 20 and 25, and for 240 it is 584
        ' against 544 and 617.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 22)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 28)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 38)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 50)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 64)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 87)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 115)
        ' 150 is the rating for 25. The first eight ratings here, 22 to 150, are repeated on
        ' 11/9/3 and 13/4/3.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 150)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 184)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 228)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 279)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 335)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 385)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 441)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 500)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 584)
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        ' At 25 this page gives 0.16, while the short /3 pages give the same section 0.125 with
        ' the same first value, 1.6.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.15, 0.155)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.87, 0.15)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.6, 0.145)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.45, 0.14)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.36, 0.135)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.29, 0.135)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.23, 0.13)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.18, 0.13)


        ' Same sections, ratings and voltage-drop pairs as 11/1/1, stored under its own key.
        page = "12/1/1"
        ' With 11/1/1 and 12/2/1, this key makes three entries whose lists and call arguments are
        ' equal, so looking up any of them yields the same values.
        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        i = 0
        ' These are the same sixteen ratings as 11/1/1. The 137 given to section 16 here is also
        ' the rating of section 16 on 12/4/3.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 26)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 33)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 45)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 60)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 76)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 104)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 137)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 179)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 220)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 272)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 333)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 400)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 460)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 526)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 596)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 697)
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 31, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 19, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 12, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 7.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.7, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 3.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.85, 0.18)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.35, 0.175)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.0, 0.17)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.69, 0.165)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.51, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.41, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.33, 0.155)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.27, 0.15)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.21, 0.15)

        ' Another copy of 11/1/1 under its own key.
        page = "12/2/1"

        ' This block is the third with the same arguments as 11/1/1. Only the key string passed as
        ' page sets it apart.
        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        i = 0
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 26)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 33)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 45)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 60)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 76)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 104)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 137)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 179)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 220)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 272)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 333)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 400)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 460)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 526)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 596)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 697)
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 31, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 19, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 12, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 7.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.7, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 3.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.85, 0.18)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.35, 0.175)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.0, 0.17)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.69, 0.165)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.51, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.41, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.33, 0.155)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.27, 0.15)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.21, 0.15)

        ' This page has the highest ratings in the family, 32 at 1 up to 704 at 240. It also has
        ' its own second voltage-drop values, 0.31 at 25 down to 0.25 at 240.
        page = "12/3/3"

        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        i = 0
        ' The lead over 11/1/1 is uneven: 6 at 1 (32 against 26), 45 at 120 (505 against 460), 39
        ' at 150 (565 against 526) and only 7 at 240 (704 against 697).
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 32)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 54)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 70)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 89)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 120)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 157)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 204)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 248)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 304)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 370)
        ' 441 is given to 95 here, to 120 on 12/4/3 and to 150 on 11/3/3. A rating value alone
        ' therefore does not identify a section; only its position does.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 441)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 505)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 565)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 629)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 704)
        i = 0

        ' The first seven pairs, 40.0 down to 2.6 with second values of 0, are the same as on
        ' every other /3 page.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        ' From 35 upward the first values differ from the other /3 pages, for example 1.2 at 35
        ' against 1.15.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.31)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.2, 0.3)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.9, 0.29)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.63, 0.29)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.48, 0.28)
        ' Second values repeat in pairs here too: 0.29 for 50 and 70, and 0.28 for 95 and 120.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.39, 0.28)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.34, 0.27)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.29, 0.26)
        ' 0.26 for 240 is the largest first value given to 240 on any page, against 0.18 to 0.22
        ' on the others.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.26, 0.25)
        ' Shares every voltage-drop pair with 12/3/3 but has lower ratings, 28 to 624.
        page = "12/4/3"

        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        i = 0
        ' This page is below 12/3/3 at every section, by 4 at 1 (28 against 32) and by 80 at 240
        ' (624 against 704).
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 28)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 35)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 61)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 78)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 105)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 137)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 178)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 216)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 266)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 323)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 385)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 441)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 498)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 557)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 624)
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        ' 0.31 at 25 is the largest second value in this method. The only series with the same
        ' value at 25 is this one, shared by 12/3/3 and 12/4/3.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.31)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.2, 0.3)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.9, 0.29)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.63, 0.29)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.48, 0.28)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.39, 0.28)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.34, 0.27)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.29, 0.26)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.26, 0.25)

        ' A copy of 11/3/3: the same ratings, 22 to 584, and the same voltage-drop pairs.
        page = "12/5/3"

        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        TABLES(TABLE_JIS).item(page).add(35)
        TABLES(TABLE_JIS).item(page).add(50)
        TABLES(TABLE_JIS).item(page).add(70)
        TABLES(TABLE_JIS).item(page).add(95)
        TABLES(TABLE_JIS).item(page).add(120)
        TABLES(TABLE_JIS).item(page).add(150)
        TABLES(TABLE_JIS).item(page).add(185)
        TABLES(TABLE_JIS).item(page).add(240)
        i = 0
        ' These sixteen ratings equal those of 11/3/3 one for one, 22 at 1 up to 584 at 240.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 22)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 28)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 38)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 50)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 64)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 87)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 115)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 150)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 184)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 228)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 279)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 335)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 385)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 441)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 500)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 584)
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.16)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.15, 0.155)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.87, 0.15)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.6, 0.145)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.45, 0.14)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.36, 0.135)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.29, 0.135)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.23, 0.13)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 0.18, 0.13)

        ' The remaining six pages stop at 25. Each of their section lists, rating runs and
        ' voltage-drop runs has eight entries instead of sixteen, and these pages hold nothing for
        ' sections above 25. This page takes the first eight ratings of 1/1/1.
        page = "1/9/1"

        ' This list gets eight entries, so it has no index 8 or higher. ArrayList access at such
        ' an index throws ArgumentOutOfRangeException rather than returning a value.
        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        ' 25 is both the last and the largest section on this page, at index 7.
        TABLES(TABLE_JIS).item(page).add(25)
        ' Short pages reset the counter twice as well, so a page's block looks the same whether it
        ' has eight entries or sixteen.
        i = 0
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 24)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 31)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 42)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 55)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 70)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 96)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 127)
        ' 166 for section 25 is the eighth and last rating here, the same as the eighth rating of
        ' 1/1/1.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 166)
        i = 0

        ' The first seven pairs match those of 1/1/1 exactly. The only difference is in the eighth
        ' call.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 31, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 19, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 12, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 7.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.7, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 3.0, 0)
        ' At 25 the second value is 0.145, not the 0.18 that 1/1/1 gives the same section,
        ' although the first value, 1.85, is the same. The short pages are therefore not plain
        ' truncations of the long ones.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.85, 0.145)
        ' This page takes the first eight ratings of 1/3/3.
        page = "1/10/3"

        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        ' This list stops at 25, just as 1/9/1 does, so the rating and voltage-drop runs below
        ' each stop after eight calls.
        TABLES(TABLE_JIS).item(page).add(25)
        i = 0
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 20)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 26)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 35)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 59)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 81)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 107)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 140)
        i = 0

        ' These seven small-section pairs are the same ones every /3 page gives, starting from
        ' 40.0 at section 1.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        ' The last pair, 1.6 and 0.125, also differs in its second value from the long /3 pages at
        ' 25, which give 0.16 or 0.23.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.125)
        ' This page takes the first eight ratings of 11/1/1 and the same voltage-drop pairs as
        ' 1/9/1, including 0.145 at 25.
        page = "11/8/1"

        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        i = 0
        ' 26 to 179 are also the first eight ratings of 12/1/1 and 12/2/1, not only of 11/1/1.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 26)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 33)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 45)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 60)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 76)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 104)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 137)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 179)
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 31, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 19, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 12, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 7.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.7, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 3.0, 0)
        ' This eighth pair ends the page. Any extra call here would take index 8, a position for
        ' which the list above has no section.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.85, 0.145)

        ' This page takes the first eight ratings of 11/3/3 and the same voltage-drop pairs as
        ' 1/10/3, including 0.125 at 25.
        page = "11/9/3"

        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        i = 0
        ' These ratings lie above those of 1/10/3 at each of the eight sections: 22 against 20 at
        ' 1 and 150 against 140 at 25.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 22)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 28)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 38)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 50)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 64)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 87)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 115)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 150)
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        ' 1.6 × 25 = 40, the same product that the small sections of the /3 series give.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.125)
        ' A copy of 11/8/1: ratings 26 to 179, ending with 1.85 and 0.145 at 25.
        page = "13/3/1"

        ' Every argument on this page equals those of 11/8/1, so the two entries differ only by
        ' key.
        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        i = 0
        ' These eight ratings run from 26 to 179, the same as the first eight on 11/1/1, 12/1/1,
        ' 12/2/1 and 11/8/1.
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 26)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 33)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 45)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 60)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 76)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 104)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 137)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 179)
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 47, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 31, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 19, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 12, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 7.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.7, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 3.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.85, 0.145)
        ' A copy of 11/9/3: ratings 22 to 150, ending with 1.6 and 0.125 at 25.
        page = "13/4/3"

        ' This is the last page block. Its data equals that of 11/9/3 and 1/10/3 except for the
        ' ratings, which here run 22 to 150.
        TABLES(TABLE_JIS).add(page, New ArrayList)
        TABLES(TABLE_JIS).item(page).add(1)
        TABLES(TABLE_JIS).item(page).add(1.5)
        TABLES(TABLE_JIS).item(page).add(2.5)
        TABLES(TABLE_JIS).item(page).add(4)
        TABLES(TABLE_JIS).item(page).add(6)
        TABLES(TABLE_JIS).item(page).add(10)
        TABLES(TABLE_JIS).item(page).add(16)
        TABLES(TABLE_JIS).item(page).add(25)
        i = 0
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 22)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 28)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 38)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 50)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 64)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 87)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 115)
        AddIt(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 150)
        ' This is the last reset in the method. The eight AddVd calls that follow end the
        ' voltage-drop data of the whole family.
        i = 0

        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 40.0, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 27, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 16, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 10, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 6.8, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 4.1, 0)
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 2.6, 0)
        ' This final call gives section 25 the pair 1.6 and 0.125. No reset or further call
        ' follows before the function returns.
        AddVd(TABLES, TABLE_JIS, TABLE_JIS_SUPORT, page, i, 1.6, 0.125)

        ' The function has no As clause, so it returns Object holding a boxed Integer 0 on every
        ' path. Callers get no count or status from it.
        Return 0
    End Function

End Module
