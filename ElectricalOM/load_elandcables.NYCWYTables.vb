' Fills a caller-supplied Hashtable with four lookup sections, keyed "1/1/1", "1/2/3", "24/1/1"
' and "24/2/3". Each section pairs a size list with a rating series and a voltage-drop series. The
' function first creates two empty sub-tables under fixed string keys. It then writes each
' section's eleven sizes directly into the first sub-table. For each rating and each voltage-drop
' value, it passes both sub-table keys, the section key and id to the helpers AddIt and
' AddVdOther. Only the size lists are written here; anything in the second sub-table comes from
' the helpers.
Partial Module load_elandcables

    ''' <summary>
    ''' Adds two sub-tables to TABLES, keyed "ElandNYCWY_A" and "ElandNYCWY_B". Hashtable.Add throws
    ''' ArgumentException on a key already present, so calling this twice on the same TABLES fails
    ''' at the first Add. The add and item calls are late-bound, so this file needs Option Strict
    ''' Off. The return value is always 0.
    ''' </summary>
    Friend Function load_tablesElandNYCWY(ByVal TABLES As Hashtable)
        ' Each string is used both as the key in TABLES and as the argument the helpers receive.
        ' Code that reads these tables later must use exactly this text, because Hashtable's
        ' default key comparison is case-sensitive.
        Dim ElandNYCWY_A As String = "ElandNYCWY_A"
        Dim ElandNYCWY_B As String = "ElandNYCWY_B"
        ' Both sub-tables start empty, and every later write reaches them through TABLES(key), so
        ' these Adds must run before any section. This function never writes to ElandNYCWY_B
        ' directly; it only passes that key on to the helpers.
        TABLES.Add(ElandNYCWY_A, New Hashtable)
        TABLES.Add(ElandNYCWY_B, New Hashtable)
        ' id is an Integer local that starts at 0 and is handed to every helper call. This
        ' function changes it only by resetting it to 0, so any other change between calls can
        ' come only from the helpers.
        Dim id As Integer = 0
        ' Each section adds 11 sizes under one mindex key, then 11 ratings and 11 voltage-drop
        ' values in the same ascending-size order. The three counts must stay equal so that the
        ' nth value lines up with the nth size. Reusing a mindex key throws on its Add.
        Dim mindex As String = "1/1/1"

        ' TABLES(ElandNYCWY_A) is typed Object at compile time. At run time the add call binds to
        ' that Hashtable's Add and stores a new, empty ArrayList under the section key.
        TABLES(ElandNYCWY_A).add(mindex, New ArrayList)
        ' Each item(mindex).add appends a boxed Integer, and positions are zero-based. After this
        ' block, TABLES("ElandNYCWY_A")("1/1/1")(0) is 10 and index 10 is 240, the eleventh and
        ' last size.
        TABLES(ElandNYCWY_A).item(mindex).add(10)
        TABLES(ElandNYCWY_A).item(mindex).add(16)
        TABLES(ElandNYCWY_A).item(mindex).add(25)
        TABLES(ElandNYCWY_A).item(mindex).add(35)
        TABLES(ElandNYCWY_A).item(mindex).add(50)
        TABLES(ElandNYCWY_A).item(mindex).add(70)
        TABLES(ElandNYCWY_A).item(mindex).add(95)
        TABLES(ElandNYCWY_A).item(mindex).add(120)
        TABLES(ElandNYCWY_A).item(mindex).add(150)
        TABLES(ElandNYCWY_A).item(mindex).add(185)
        TABLES(ElandNYCWY_A).item(mindex).add(240)
        ' id is set back to 0 before every group of AddIt or AddVdOther calls, so each group is
        ' given the same starting id.
        id = 0

        ' Ratings are passed in the same position order as the sizes above. The first call carries
        ' 60 for position 0 (size 10), and the last carries 443 for position 10 (size 240).
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 60)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 80)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 106)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 129)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 157)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 199)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 249)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 289)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 329)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 377)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 443)
        id = 0

        ' Every row passes a voltage-drop value followed by 0 and 2. The two trailing numbers are
        ' identical on all eleven rows of this section, so only the first value varies. The values
        ' fall from 2.19 to 0.09 as the sizes rise.
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 2.19, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 1.38, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.87, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.63, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.46, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.32, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.23, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.18, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.15, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.12, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.09, 0, 2)

        ' This section repeats the sizes, ratings and voltage-drop values of "1/1/1". It differs
        ' only in its key and in the last AddVdOther argument.
        mindex = "1/2/3"
        ' This key must differ from "1/1/1", because it is added to the same sub-table. The
        ' ArrayList is a new object, so this section's size list is separate from the earlier one
        ' and does not change it.
        TABLES(ElandNYCWY_A).add(mindex, New ArrayList)
        TABLES(ElandNYCWY_A).item(mindex).add(10)
        TABLES(ElandNYCWY_A).item(mindex).add(16)
        TABLES(ElandNYCWY_A).item(mindex).add(25)
        TABLES(ElandNYCWY_A).item(mindex).add(35)
        TABLES(ElandNYCWY_A).item(mindex).add(50)
        TABLES(ElandNYCWY_A).item(mindex).add(70)
        TABLES(ElandNYCWY_A).item(mindex).add(95)
        TABLES(ElandNYCWY_A).item(mindex).add(120)
        TABLES(ElandNYCWY_A).item(mindex).add(150)
        TABLES(ElandNYCWY_A).item(mindex).add(185)
        TABLES(ElandNYCWY_A).item(mindex).add(240)
        id = 0

        ' These eleven ratings, 60 up to 443, are written out again rather than shared with
        ' "1/1/1". An edit to one series does not carry over to the other, so both must be changed
        ' together wherever they should stay equal.
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 60)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 80)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 106)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 129)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 157)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 199)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 249)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 289)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 329)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 377)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 443)
        id = 0

        ' Math.Sign(3) evaluates to 1, so these rows pass 1 as the last argument where the "1/1/1"
        ' and "24/1/1" sections pass 2.
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 2.19, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 1.38, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.87, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.63, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.46, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.32, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.23, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.18, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.15, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.12, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.09, 0, Math.Sign(3))

        ' The "24/..." sections have their own ratings, from 79 up to 463, for the same 11 sizes.
        ' Their voltage-drop values match the "1/..." sections.
        mindex = "24/1/1"
        ' This is the third section key in the same sub-table. Its size list is built from scratch
        ' with the same eleven sizes, 10 through 240.
        TABLES(ElandNYCWY_A).add(mindex, New ArrayList)
        TABLES(ElandNYCWY_A).item(mindex).add(10)
        TABLES(ElandNYCWY_A).item(mindex).add(16)
        TABLES(ElandNYCWY_A).item(mindex).add(25)
        TABLES(ElandNYCWY_A).item(mindex).add(35)
        TABLES(ElandNYCWY_A).item(mindex).add(50)
        TABLES(ElandNYCWY_A).item(mindex).add(70)
        TABLES(ElandNYCWY_A).item(mindex).add(95)
        TABLES(ElandNYCWY_A).item(mindex).add(120)
        TABLES(ElandNYCWY_A).item(mindex).add(150)
        TABLES(ElandNYCWY_A).item(mindex).add(185)
        TABLES(ElandNYCWY_A).item(mindex).add(240)
        id = 0

        ' 79.0# is a Double literal, while the other ratings in this file are Integer literals.
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 79.0#)
        ' After the first Double entry, the ratings here are Integer literals again, rising from
        ' 102 to 463. At every position they are higher than in "1/1/1"; for example, size 16 gets
        ' 102 here against 80 there.
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 102)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 133)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 160)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 190)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 234)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 280)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 319)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 357)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 402)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 463)
        id = 0

        ' The trailing arguments 0 and 2 match "1/1/1" on every row. As a result, "24/1/1" differs
        ' from "1/1/1" only in its ratings list.
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 2.19, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 1.38, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.87, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.63, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.46, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.32, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.23, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.18, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.15, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.12, 0, 2)
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.09, 0, 2)

        mindex = "24/2/3"
        ' This is the fourth and last section key. Like the other three, it must be unique within
        ' ElandNYCWY_A, or this Add throws before any of its sizes are stored.
        TABLES(ElandNYCWY_A).add(mindex, New ArrayList)
        TABLES(ElandNYCWY_A).item(mindex).add(10)
        TABLES(ElandNYCWY_A).item(mindex).add(16)
        TABLES(ElandNYCWY_A).item(mindex).add(25)
        TABLES(ElandNYCWY_A).item(mindex).add(35)
        TABLES(ElandNYCWY_A).item(mindex).add(50)
        TABLES(ElandNYCWY_A).item(mindex).add(70)
        TABLES(ElandNYCWY_A).item(mindex).add(95)
        TABLES(ElandNYCWY_A).item(mindex).add(120)
        TABLES(ElandNYCWY_A).item(mindex).add(150)
        TABLES(ElandNYCWY_A).item(mindex).add(185)
        TABLES(ElandNYCWY_A).item(mindex).add(240)
        id = 0

        ' These ratings are identical to "24/1/1", including the Double 79.0# in the first
        ' position. "24/2/3" therefore differs from "24/1/1" only in its key and its trailing
        ' AddVdOther argument.
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 79.0#)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 102)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 133)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 160)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 190)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 234)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 280)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 319)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 357)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 402)
        AddIt(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 463)
        id = 0

        ' As in "1/2/3", Math.Sign(3) passes 1 here, not 3.
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 2.19, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 1.38, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.87, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.63, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.46, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.32, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.23, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.18, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.15, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.12, 0, Math.Sign(3))
        AddVdOther(TABLES, ElandNYCWY_A, ElandNYCWY_B, mindex, id, 0.09, 0, Math.Sign(3))

        ' The function has no As clause, so its return type is Object and the 0 reaches callers
        ' boxed. Reaching this line means all four sections were added without an exception.
        Return 0
    End Function


End Module
