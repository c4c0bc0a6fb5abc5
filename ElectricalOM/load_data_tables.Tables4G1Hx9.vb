' Registers two new Hashtables in TABLES under fixed keys and fills the first with seventeen rows,
' each an ArrayList of sizes stored under a slash-separated key. For each row, x is set and the
' row's size list is added. Then one AddIt call per size carries a rating, and one AddVd call per
' size carries a resistive and a reactive value. Every AddIt and AddVd call receives TABLES, both
' sub-table keys, the current row key and EART. Eleven rows list sixteen sizes, and the last six
' list eight.
Imports System.Net.Http
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraEditors
Partial Module load_data_tables
    ''' <summary>
    ''' Adds two new sub-tables to TABLES under fixed keys and loads seventeen rows into the first,
    ''' each keyed by a slash-separated string. TABLES must not be Nothing and must not already hold
    ''' either key.
    ''' </summary>
    Function load_tables4G1Hx9(ByVal TABLES As Hashtable) As Object

        ' Key of the sub-table that holds the row lists. After this function, that sub-table maps
        ' each of the seventeen row keys to its own ArrayList of sizes. Hashtable compares string
        ' keys character for character and with case, so a caller must spell this key exactly,
        ' including the dot, to find the rows.
        Dim ba1a1 As String = "4G1AHx0.9"
        ' The key ends with a space, and that space is part of the key. A lookup for "4G1BH"
        ' without the trailing space will not find this entry.
        Dim ba1beq As String = "4G1BH "
        ' Holds the current row key. It is assigned once per row and then read by every call until
        ' the next assignment. Assigning a new key before a row's AddVd run has finished would
        ' send the remaining values to a different row, so each row's three runs must stay
        ' together below its own assignment.
        Dim x As String
        ' Hashtable.Add throws ArgumentException when the key already exists. Calling this
        ' function a second time on the same TABLES, or after either key was added elsewhere,
        ' fails here before any row is written.
        TABLES.Add(ba1a1, New Hashtable)
        ' This function never writes into this table directly. It reaches it only as the ba1beq
        ' argument of every AddIt and AddVd call.
        TABLES.Add(ba1beq, New Hashtable)
        ' Passed to every AddIt and AddVd call, and never given any value but 0 in this function.
        ' The declaration value does not matter, because a reset runs before the first AddIt call.
        Dim EART As Integer = 0

        ' Every row follows the same three steps while x stays fixed: the list of cross-sections,
        ' then one AddIt per cross-section, then one AddVd per cross-section. The counts match and
        ' the calls follow the sizes by position. The first AddIt and first AddVd line up with
        ' size 1 and the last with 240, so adding or dropping a size means editing all three runs
        ' together.
        x = "1/1/1"
        ' TABLES(ba1a1) is typed Object, so .add and .item are bound at run time. A misspelt
        ' member name or a different element type surfaces as a run-time exception, not a compile
        ' error.
        TABLES(ba1a1).add(x, New ArrayList)
        ' The sizes are added in ascending order, sixteen values from 1 to 240, and every full row
        ' in this function repeats this same list.
        TABLES(ba1a1).item(x).add(1)
        ' The list mixes boxed Integer values (1, 4, 6, 10, 16 and up) with boxed Double values
        ' (1.5 and 2.5). ArrayList.IndexOf and Contains compare with Equals, and an Integer never
        ' equals a Double. A search for the Double 4.0 therefore does not find the stored Integer
        ' 4, so a lookup has to use the stored type or convert first.
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        ' Size 25 sits at index 7, the last index that the short rows further down also have.
        ' Indexes 8 to 15, sizes 35 to 240, exist only in the eleven full rows.
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        ' EART is 0 before every AddIt and AddVd run in this function.
        EART = 0
        ' Every rating in this function equals 0.9 times a whole or half number, for example 17.55
        ' = 0.9 × 19.5 and 462.6 = 0.9 × 514. Within a row, the ratings rise with cross-section.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 17.55)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 22.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 30.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 40.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 51.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 69.3)
        ' Worked pairing: this sixth rating, 69.3, belongs to the sixth size, 10 at index 5, and
        ' 69.3 = 0.9 × 77.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 91.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 119.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 146.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 181.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 222.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 266.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 306.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 349.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 396.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 462.6)

        EART = 0
        ' Each AddVd passes a resistive value followed by a reactive value. The resistive value
        ' falls as the size grows. The reactive value is 0.0 for sizes 1 through 16 and nonzero
        ' from 25 up, so size 16 gets (2.6, 0.0) and size 25 gets (1.65, 0.2).
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 42.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 28.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 17.0, 0.0)
        ' For sizes 1 to 35, each resistive value in a /1 row is close to 42 divided by the size,
        ' for example 42 / 10 = 4.2 and 42 / 35 = 1.2. Above 35 the listed values run higher than
        ' that quotient: 0.89 against 0.84 at 50, and 0.19 against 0.175 at 240.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 10.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 7.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 4.2, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.6, 0.0)
        ' From size 25 to 240, the reactive value only moves from 0.2 to 0.16, while the resistive
        ' value drops from 1.65 to 0.19. At 240 the two are therefore of similar size.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.65, 0.2)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.2, 0.195)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.89, 0.185)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.62, 0.18)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.46, 0.175)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.37, 0.17)
        ' Sizes 120 and 150 share the reactive value 0.17. In every row of this function, the
        ' reactive series from size 25 upward never rises with size, but it can repeat a value.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.3, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.25, 0.165)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.19, 0.16)

        ' In every row of this function, a key ending in /1 carries the resistive series 42, 28,
        ' 17, 10 and so on. A key ending in /3 carries 36, 24, 14, 9.1 and so on.
        x = "1/2/3"
        ' Each row key must differ from every earlier one, because Add on an existing key throws.
        ' The seventeen keys in this function are all distinct.
        TABLES(ba1a1).add(x, New ArrayList)
        ' The row list is added just above, so .item(x) finds it. If the add were moved below this
        ' line, .item(x) would return Nothing and this late-bound .add would throw
        ' NullReferenceException.
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        ' Each 1/2/3 rating is lower than the 1/1/1 rating for the same size, from 16.2 against
        ' 17.55 at size 1 to 411.3 against 462.6 at 240.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 16.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 20.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 27.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 36.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 46.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 63.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 82.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 108.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 132.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 162.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 198.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 237.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 272.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 311.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 352.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 411.3)

        EART = 0
        ' Against 1/1/1, every resistive value up to size 16 is smaller here (36.0 against 42.0 at
        ' size 1, 2.3 against 2.6 at 16). Every reactive value from size 25 up is larger (0.25
        ' against 0.2 at 25).
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.25)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.05, 0.24)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.79, 0.24)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.55, 0.23)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.41, 0.22)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.33, 0.22)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.29, 0.21)
        ' At size 185 this resistive value equals the 1/1/1 value, 0.25. At 240 it is higher, 0.21
        ' against 0.19, so the /3 resistive series is not below the /1 series at every size.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.25, 0.21)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.21, 0.2)

        x = "1/3/3"
        TABLES(ba1a1).add(x, New ArrayList)
        ' VB late binding matches member names without regard to case, so .add and .item reach
        ' Hashtable.Add and Hashtable.Item. These calls on an Object-typed value compile only with
        ' Option Strict Off.
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        ' Each 1/3/3 rating is lower again than the 1/2/3 rating for the same size, from 14.4
        ' against 16.2 at size 1 to 390.6 against 411.3 at 240. 14.4 = 0.9 × 16.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 14.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 18.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 25.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 33.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 43.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 58.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 77.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 100.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 123.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 152.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 186.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 224.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 257.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 294.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 333.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 390.6)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        ' From size 25 on, this row parts from 1/2/3. Its reactive values are smaller (0.17
        ' against 0.25 here). From size 50 its resistive values are smaller too: 0.78 against 0.79
        ' at 50, widening to 0.165 against 0.21 at 240.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.05, 0.165)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.78, 0.16)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.54, 0.155)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.4, 0.15)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.32, 0.15)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.26, 0.145)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.21, 0.14)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.165, 0.14)

        ' The ratings here differ from 1/1/1, but the voltage drops are identical. Values are
        ' written out literally in each row, so correcting a number in one row leaves its copies
        ' in other rows unchanged.
        x = "11/1/1"
        ' This key does not collide with 1/1/1. Keys are compared as whole strings, and "11/1/1"
        ' is a different string even though it ends with "1/1/1".
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        ' Each 11/1/1 rating exceeds the 1/1/1 rating for the same size, from 18.9 against 17.55
        ' at size 1 to 496.8 against 462.6 at 240. That is a ratio of about 1.077 at the first
        ' size and about 1.074 at the last.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 18.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 23.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 32.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 42.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 54.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 73.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 98.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 127.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 156.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 193.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 237.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 285.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 327.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 374.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 424.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 496.8)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 42.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 28.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 17.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 10.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 7.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 4.2, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.65, 0.2)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.2, 0.195)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.89, 0.185)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.62, 0.18)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.46, 0.175)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.37, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.3, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.25, 0.165)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.19, 0.16)

        x = "11/2/3"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        ' 11/2/3 has the same ratings as 1/1/1 at sizes 2.5 through 16 (30.6, 40.5, 51.3, 69.3 and
        ' 91.8). It starts higher at size 1 (18.0 against 17.55) and ends lower at 240 (446.4
        ' against 462.6).
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 18.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 23.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 30.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 40.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 51.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 69.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 91.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 118.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 144.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 178.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 216.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 260.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 297.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 339.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 383.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 446.4)

        EART = 0
        ' This run repeats the 1/2/3 voltage drops pair for pair, so the two /2/3 rows differ only
        ' in their ratings.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.25)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.05, 0.24)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.79, 0.24)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.55, 0.23)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.41, 0.22)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.33, 0.22)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.29, 0.21)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.25, 0.21)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.21, 0.2)

        x = "11/3/3"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        ' 15.75 = 0.9 × 17.5. Against 1/2/3, these ratings are lower up to size 10 and equal at
        ' sizes 16, 25 and 35 (82.8, 108.0, 132.3). From size 50 up they are higher, ending at
        ' 419.4 against 411.3 at 240.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 15.75)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 19.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 27.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 36.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 45.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 62.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 82.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 108.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 132.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 163.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 200.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 240.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 277.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 316.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 359.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 419.4)

        EART = 0
        ' These voltage drops equal the 1/3/3 run pair for pair. Together with the 12/5/3 copy
        ' further down, three full rows carry one identical series.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.05, 0.165)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.78, 0.16)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.54, 0.155)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.4, 0.15)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.32, 0.15)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.26, 0.145)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.21, 0.14)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.165, 0.14)

        ' 12/1/1 and the following 12/2/1 repeat 11/1/1 value for value, in both ratings and
        ' voltage drops.
        x = "12/1/1"
        ' Each of 11/1/1, 12/1/1 and 12/2/1 gets its own New ArrayList. A later change to one
        ' row's size list therefore does not reach the other two, even though their contents
        ' match.
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 18.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 23.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 32.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 42.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 54.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 73.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 98.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 127.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 156.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 193.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 237.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 285.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 327.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 374.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 424.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 496.8)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 42.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 28.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 17.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 10.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 7.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 4.2, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.65, 0.2)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.2, 0.195)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.89, 0.185)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.62, 0.18)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.46, 0.175)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.37, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.3, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.25, 0.165)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.19, 0.16)

        x = "12/2/1"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 18.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 23.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 32.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 42.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 54.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 73.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 98.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 127.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 156.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 193.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 237.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 285.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 327.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 374.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 424.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 496.8)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 42.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 28.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 17.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 10.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 7.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 4.2, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.65, 0.2)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.2, 0.195)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.89, 0.185)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.62, 0.18)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.46, 0.175)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.37, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.3, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.25, 0.165)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.19, 0.16)

        ' 12/3/3 and 12/4/3 use a larger reactive series than the other /3 rows, from 0.32 at size
        ' 25 down to 0.25 at 240. The two rows share identical voltage drops but have different
        ' ratings.
        x = "12/3/3"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        ' At every size, 12/3/3 carries the largest rating of the seventeen rows. For example, it
        ' has 22.5 against 18.9 for 11/1/1 at size 1, and 508.5 against 496.8 at 240.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 22.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 28.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 38.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 50.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 63.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 85.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 112.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 145.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 177.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 217.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 264.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 315.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 361.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 408.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 456.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 508.5)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        ' The resistive values match 1/2/3 and 1/3/3 at sizes 25 and 35 (1.45, 1.05). From size 50
        ' up they run above both: 0.82 against 0.79 and 0.78 at 50, and 0.26 against 0.21 and
        ' 0.165 at 240.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.32)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.05, 0.31)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.82, 0.31)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.58, 0.3)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.44, 0.29)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.36, 0.28)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.32, 0.27)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.28, 0.26)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.26, 0.25)

        x = "12/4/3"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        ' Against 11/1/1, the 12/4/3 ratings are higher up to size 16 (19.8 against 18.9 at size
        ' 1) and equal at 25 (127.8). They are lower from 35 up, 155.7 against 156.6 at 35 and
        ' 447.3 against 496.8 at 240.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 19.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 25.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 33.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 44.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 55.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 75.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 99.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 127.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 155.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 191.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 233.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 278.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 317.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 360.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 401.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 447.3)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.32)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.05, 0.31)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.82, 0.31)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.58, 0.3)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.44, 0.29)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.36, 0.28)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.32, 0.27)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.28, 0.26)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.26, 0.25)

        ' 12/5/3 repeats the ratings and voltage drops of 11/3/3 exactly.
        x = "12/5/3"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)
        TABLES(ba1a1).item(x).add(35)
        TABLES(ba1a1).item(x).add(50)
        TABLES(ba1a1).item(x).add(70)
        TABLES(ba1a1).item(x).add(95)
        TABLES(ba1a1).item(x).add(120)
        TABLES(ba1a1).item(x).add(150)
        TABLES(ba1a1).item(x).add(185)
        TABLES(ba1a1).item(x).add(240)

        EART = 0
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 15.75)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 19.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 27.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 36.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 45.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 62.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 82.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 108.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 132.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 163.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 200.7)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 240.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 277.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 316.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 359.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 419.4)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.17)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.05, 0.165)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.78, 0.16)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.54, 0.155)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.4, 0.15)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.32, 0.15)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.26, 0.145)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.21, 0.14)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 0.165, 0.14)

        ' From here on, rows list only the eight sizes 1 to 25, with eight ratings and eight
        ' voltage-drop pairs each. These rows hold no entry for any size above 25.
        x = "1/9/1"
        ' The short list has a Count of 8, so valid indexes run from 0 to 7. Reading index 8 or
        ' higher throws ArgumentOutOfRangeException, so code that walks a row has to use the row's
        ' own Count rather than assume sixteen entries.
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)

        EART = 0
        ' These eight ratings equal the first eight of 1/1/1. In the same way, 1/10/3 copies
        ' 1/3/3, 11/8/1 and 13/3/1 copy 11/1/1, and 11/9/3 and 13/4/3 copy 11/3/3.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 17.55)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 22.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 30.6)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 40.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 51.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 69.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 91.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 119.7)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 42.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 28.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 17.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 10.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 7.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 4.2, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.6, 0.0)
        ' Only the reactive value at size 25 differs from the full row this one copies: 0.145
        ' here, against 0.2 in 1/1/1.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.65, 0.145)

        x = "1/10/3"
        ' As for every row, a fresh list is created here rather than shared with 1/9/1. Both lists
        ' end at 25, but each is its own object.
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)

        EART = 0
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 14.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 18.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 25.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 33.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 43.2)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 58.5)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 77.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 100.8)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        ' Only the reactive value at size 25 differs from 1/3/3: 0.125 here, against 0.17 there.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.125)

        x = "11/8/1"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)

        EART = 0
        ' The rating at size 25, 127.8, is also the rating that 12/4/3 carries at size 25.
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 18.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 23.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 32.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 42.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 54.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 73.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 98.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 127.8)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 42.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 28.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 17.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 10.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 7.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 4.2, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.6, 0.0)
        ' Only the reactive value at size 25 differs from 11/1/1: 0.145 here, against 0.2 there.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.65, 0.145)

        ' 11/9/3 and 13/4/3 carry the same eight ratings, 15.75 at size 1 up to 108.0 at size 25,
        ' and both end with the pair (1.45, 0.125).
        x = "11/9/3"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)

        EART = 0
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 15.75)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 19.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 27.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 36.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 45.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 62.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 82.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 108.0)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        ' Only the reactive value at size 25 differs from 11/3/3: 0.125 here, against 0.17 there.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.125)

        ' 13/3/1 and 11/8/1 match over all eight sizes, in ratings and in voltage drops. 1/9/1
        ' ends with the same pair, (1.65, 0.145), but has lower ratings: 119.7 against 127.8 at
        ' size 25.
        x = "13/3/1"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)

        EART = 0
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 18.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 23.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 32.4)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 42.3)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 54.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 73.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 98.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 127.8)

        EART = 0
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 42.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 28.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 17.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 10.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 7.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 4.2, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.6, 0.0)
        ' As in 11/8/1, the reactive value at size 25 is 0.145, not the 0.2 of the full 11/1/1
        ' row.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.65, 0.145)

        ' This is the last row. Once it is loaded, the first sub-table holds seventeen keys: 11 ×
        ' 16 + 6 × 8 = 176 + 48 = 224 size entries. These are matched by 224 AddIt calls and 224
        ' AddVd calls across the function.
        x = "13/4/3"
        TABLES(ba1a1).add(x, New ArrayList)
        TABLES(ba1a1).item(x).add(1)
        TABLES(ba1a1).item(x).add(1.5)
        TABLES(ba1a1).item(x).add(2.5)
        TABLES(ba1a1).item(x).add(4)
        TABLES(ba1a1).item(x).add(6)
        TABLES(ba1a1).item(x).add(10)
        TABLES(ba1a1).item(x).add(16)
        TABLES(ba1a1).item(x).add(25)

        EART = 0
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 15.75)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 19.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 27.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 36.0)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 45.9)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 62.1)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 82.8)
        Call AddIt(TABLES, ba1a1, ba1beq, x, EART, 108.0)

        EART = 0
        ' In the three short /1 rows, the reactive value at size 25 is 0.145. In the three short
        ' /3 rows it is 0.125. Changing either value for all short rows means editing three
        ' separate calls.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 36.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 24.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 14.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 9.1, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 6.0, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 3.6, 0.0)
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 2.3, 0.0)
        ' As in 11/9/3, the reactive value at size 25 is 0.125, not the 0.17 of the full 11/3/3
        ' row.
        Call AddVd(TABLES, ba1a1, ba1beq, x, EART, 1.45, 0.125)

        ' The result is always 0. A failure does not change the returned value; it surfaces as an
        ' exception from Hashtable.Add or from the late-bound calls, and any rows added before it
        ' stay in TABLES.
        load_tables4G1Hx9 = 0
    End Function

End Module
