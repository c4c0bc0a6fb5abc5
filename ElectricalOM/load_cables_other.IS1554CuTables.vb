' Fills a caller-supplied Hashtable with copper cable lookup data under two new entries,
' "IS1554Cu_A" and "IS1554Cu_B", the second of which this function creates empty. For each of
' eight string keys it stores a 17-entry list of size values in the A table. It then makes two
' runs of 17 helper calls, AddIt and AddVdOther, passing each call both tables, the key, a counter
' set back to zero before every run, and per-row numbers. A final "reducedneutral" dictionary goes
' into the A table beside the eight key lists and maps each size value to a smaller size value or
' to 0. Every key block repeats the same order: add the list, fill it, run AddIt, then run
' AddVdOther.
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES is a reference type passed ByVal, so every Add lands in the caller's own Hashtable.
    ''' If TABLES is Nothing, the first Add throws a NullReferenceException and nothing is stored.
    ''' The function has no As clause, so its declared return type is Object.
    ''' </summary>
    Friend Function load_tablesIS1554Cu(ByVal TABLES As Hashtable)

        ' The two top-level names are each spelled once, here, and every later statement refers to
        ' them through these locals. Renaming an entry therefore means changing only the literal
        ' on this line or the next.
        Dim TYPE_A_MAX = "IS1554Cu_A"
        Dim TYPE_B_MAX = "IS1554Cu_B"
        ' Hashtable.Add throws ArgumentException when the key already exists. Running this loader
        ' twice on the same TABLES, or after something else has used "IS1554Cu_A", stops here
        ' before any data is written. If only the B name collides, the empty A table from this
        ' line has already been added and stays behind.
        TABLES.Add(TYPE_A_MAX, New Hashtable)
        ' Apart from this empty Hashtable, the function itself writes nothing under the B name.
        ' The B table reaches the data only through the helper calls below, each of which receives
        ' TYPE_B_MAX.
        TABLES.Add(TYPE_B_MAX, New Hashtable)
        ' counter is set back to 0 before every AddIt run and every AddVdOther run. That way each
        ' run for each key starts from the same value, whatever an earlier run left in the
        ' variable.
        Dim counter = 0
        ' Keys are used as opaque three-part strings. The eight keys come in four pairs that share
        ' the first part and end in "/1/1" or "/2/3". Within every pair, the "/2/3" key gets lower
        ' AddIt values at each position, and Math.Sqrt(3) instead of 2 as the last AddVdOther
        ' argument.
        Dim key = "13/1/1"

        ' TABLES(...) returns Object, so add and item are resolved by late binding at run time,
        ' which needs Option Strict Off. A misspelt member name compiles but fails only when the
        ' line runs. The ArrayList must be added first because a Hashtable returns Nothing for a
        ' missing key, and the adds below would then fail.
        TABLES(TYPE_A_MAX).add(key, New ArrayList)
        ' Seventeen ascending values, from 4 to 630, stored as boxed Integer. The same seventeen
        ' values are repeated for all eight keys and are also the seventeen keys of the
        ' reducedneutral dictionary at the end. Adding or removing a size here therefore means
        ' matching it in nine places.
        TABLES(TYPE_A_MAX).item(key).add(4)
        TABLES(TYPE_A_MAX).item(key).add(6)
        TABLES(TYPE_A_MAX).item(key).add(10)
        TABLES(TYPE_A_MAX).item(key).add(16)
        TABLES(TYPE_A_MAX).item(key).add(25)
        TABLES(TYPE_A_MAX).item(key).add(35)
        TABLES(TYPE_A_MAX).item(key).add(50)
        TABLES(TYPE_A_MAX).item(key).add(70)
        TABLES(TYPE_A_MAX).item(key).add(95)
        TABLES(TYPE_A_MAX).item(key).add(120)
        TABLES(TYPE_A_MAX).item(key).add(150)
        TABLES(TYPE_A_MAX).item(key).add(185)
        TABLES(TYPE_A_MAX).item(key).add(240)
        TABLES(TYPE_A_MAX).item(key).add(300)
        TABLES(TYPE_A_MAX).item(key).add(400)
        TABLES(TYPE_A_MAX).item(key).add(500)
        TABLES(TYPE_A_MAX).item(key).add(630)

        ' Both helper runs for this key have exactly 17 calls, as many as the list above has
        ' entries. Keep the list and the two runs the same length and in the same order when
        ' editing.
        counter = 0
        ' Only the last argument changes from call to call. For "13/1/1" it rises from 35 to 785,
        ' and it rises at every step in all eight AddIt runs.
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 35)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 45)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 60)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 78)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 105)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 125)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 155)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 195)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 230)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 265)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 305)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 350)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 410)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 465)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 530)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 605)
        ' The last step of this run is the largest in the file, from 605 to 785. In the "13/2/3"
        ' run the same step goes from 520 to 675.
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 785)

        ' Reset again so the AddVdOther run does not continue from the value the AddIt run
        ' finished with.
        counter = 0
        ' Each call passes two per-row numbers and a constant last argument. The first number
        ' falls from 5.53 to 0.0368 and the second from 0.098 to 0.072 over the 17 rows. Both
        ' columns are identical for all eight keys; only the last argument differs between keys
        ' ending "/1/1" (2) and "/2/3" (Math.Sqrt(3)).
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 5.53, 0.098, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 3.7, 0.096, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 2.2, 0.091, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 1.38, 0.085, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.87, 0.083, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.63, 0.082, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.464, 0.082, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.322, 0.076, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.232, 0.076, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.184, 0.075, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1488, 0.074, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1189, 0.074, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0912, 0.073, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0733, 0.073, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.058, 0.072, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0459, 0.072, 2)
        ' Final row of the "13/1/1" block. The second column here equals the two rows before it
        ' (0.072), so that column is non-increasing rather than strictly falling.
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0368, 0.072, 2)
        ' Second key of the "13" pair. Its size list and both AddVdOther columns match "13/1/1".
        ' Its AddIt values are lower position by position, for example 30 against 35 in the first
        ' row and 675 against 785 in the last.
        key = "13/2/3"

        ' Each key needs its own ArrayList. Reusing one list object for several keys would make
        ' all of them share later changes.
        TABLES(TYPE_A_MAX).add(key, New ArrayList)
        TABLES(TYPE_A_MAX).item(key).add(4)
        TABLES(TYPE_A_MAX).item(key).add(6)
        TABLES(TYPE_A_MAX).item(key).add(10)
        TABLES(TYPE_A_MAX).item(key).add(16)
        TABLES(TYPE_A_MAX).item(key).add(25)
        TABLES(TYPE_A_MAX).item(key).add(35)
        TABLES(TYPE_A_MAX).item(key).add(50)
        TABLES(TYPE_A_MAX).item(key).add(70)
        TABLES(TYPE_A_MAX).item(key).add(95)
        TABLES(TYPE_A_MAX).item(key).add(120)
        TABLES(TYPE_A_MAX).item(key).add(150)
        TABLES(TYPE_A_MAX).item(key).add(185)
        TABLES(TYPE_A_MAX).item(key).add(240)
        TABLES(TYPE_A_MAX).item(key).add(300)
        TABLES(TYPE_A_MAX).item(key).add(400)
        TABLES(TYPE_A_MAX).item(key).add(500)
        TABLES(TYPE_A_MAX).item(key).add(630)


        counter = 0
        ' AddIt values for "13/2/3", rising from 30 to 675.
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 30)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 39)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 52)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 66)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 90)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 110)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 135)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 165)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 200)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 230)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 265)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 305)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 355)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 400)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 435)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 520)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 675)
        ' In this block the reset comes straight after the AddIt run instead of just before the
        ' AddVdOther calls. The effect is the same, because nothing in between uses counter.
        counter = 0

        ' Same two columns as the "13/1/1" run, with Math.Sqrt(3), about 1.7320508, in place of 2.
        ' Math.Sqrt(3) is evaluated again on each call and always yields the same Double.
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 5.53, 0.098, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 3.7, 0.096, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 2.2, 0.091, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 1.38, 0.085, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.87, 0.083, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.63, 0.082, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.464, 0.082, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.322, 0.076, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.232, 0.076, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.184, 0.075, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1488, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1189, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0912, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0733, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.058, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0459, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0368, 0.072, Math.Sqrt(3))


        ' The "3" pair follows the same layout as the "13" pair. Only the AddIt values differ,
        ' while the size list and the AddVdOther columns are the same.
        key = "3/1/1"

        TABLES(TYPE_A_MAX).add(key, New ArrayList)
        TABLES(TYPE_A_MAX).item(key).add(4)
        TABLES(TYPE_A_MAX).item(key).add(6)
        TABLES(TYPE_A_MAX).item(key).add(10)
        TABLES(TYPE_A_MAX).item(key).add(16)
        TABLES(TYPE_A_MAX).item(key).add(25)
        TABLES(TYPE_A_MAX).item(key).add(35)
        TABLES(TYPE_A_MAX).item(key).add(50)
        TABLES(TYPE_A_MAX).item(key).add(70)
        TABLES(TYPE_A_MAX).item(key).add(95)
        TABLES(TYPE_A_MAX).item(key).add(120)
        TABLES(TYPE_A_MAX).item(key).add(150)
        TABLES(TYPE_A_MAX).item(key).add(185)
        TABLES(TYPE_A_MAX).item(key).add(240)
        TABLES(TYPE_A_MAX).item(key).add(300)
        TABLES(TYPE_A_MAX).item(key).add(400)
        TABLES(TYPE_A_MAX).item(key).add(500)
        TABLES(TYPE_A_MAX).item(key).add(630)

        counter = 0
        ' AddIt values for "3/1/1" rise from 35 to 550. The first value matches "13/1/1", but the
        ' later ones are lower, for example 550 against 785 in the last row.
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 35)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 44)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 58)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 75)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 97)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 120)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 145)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 180)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 215)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 235)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 270)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 300)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 345)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 385)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 460)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 485)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 550)


        counter = 0
        ' The constant 2 marks this as the "/1/1" member of the pair, just as it does in the
        ' "13/1/1", "23/1/1" and "24/1/1" blocks.
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 5.53, 0.098, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 3.7, 0.096, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 2.2, 0.091, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 1.38, 0.085, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.87, 0.083, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.63, 0.082, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.464, 0.082, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.322, 0.076, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.232, 0.076, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.184, 0.075, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1488, 0.074, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1189, 0.074, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0912, 0.073, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0733, 0.073, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.058, 0.072, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0459, 0.072, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0368, 0.072, 2)
        ' Partner of "3/1/1". Its AddIt values are lower at every position, from 30 against 35 up
        ' to 470 against 550.
        key = "3/2/3"

        TABLES(TYPE_A_MAX).add(key, New ArrayList)
        TABLES(TYPE_A_MAX).item(key).add(4)
        TABLES(TYPE_A_MAX).item(key).add(6)
        TABLES(TYPE_A_MAX).item(key).add(10)
        TABLES(TYPE_A_MAX).item(key).add(16)
        TABLES(TYPE_A_MAX).item(key).add(25)
        TABLES(TYPE_A_MAX).item(key).add(35)
        TABLES(TYPE_A_MAX).item(key).add(50)
        TABLES(TYPE_A_MAX).item(key).add(70)
        TABLES(TYPE_A_MAX).item(key).add(95)
        TABLES(TYPE_A_MAX).item(key).add(120)
        TABLES(TYPE_A_MAX).item(key).add(150)
        TABLES(TYPE_A_MAX).item(key).add(185)
        TABLES(TYPE_A_MAX).item(key).add(240)
        TABLES(TYPE_A_MAX).item(key).add(300)
        TABLES(TYPE_A_MAX).item(key).add(400)
        TABLES(TYPE_A_MAX).item(key).add(500)
        TABLES(TYPE_A_MAX).item(key).add(630)

        counter = 0
        ' The increments here are smaller near the top than in "3/1/1": the last step is 390 to
        ' 470, where "3/1/1" goes from 485 to 550.
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 30)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 38)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 50)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 64)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 81)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 99)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 125)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 150)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 175)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 195)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 225)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 255)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 295)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 335)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 360)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 390)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 470)


        counter = 0
        ' AddVdOther run for "3/2/3", using Math.Sqrt(3) as the last argument like the other
        ' "/2/3" keys.
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 5.53, 0.098, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 3.7, 0.096, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 2.2, 0.091, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 1.38, 0.085, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.87, 0.083, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.63, 0.082, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.464, 0.082, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.322, 0.076, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.232, 0.076, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.184, 0.075, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1488, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1189, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0912, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0733, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.058, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0459, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0368, 0.072, Math.Sqrt(3))


        ' The "23" pair. Its AddIt values are exactly the same as the "24" pair's further down
        ' ("23/1/1" equals "24/1/1", "23/2/3" equals "24/2/3"). A change to one pair's values has
        ' to be copied to the other to keep them equal.
        key = "23/1/1"

        TABLES(TYPE_A_MAX).add(key, New ArrayList)
        TABLES(TYPE_A_MAX).item(key).add(4)
        TABLES(TYPE_A_MAX).item(key).add(6)
        TABLES(TYPE_A_MAX).item(key).add(10)
        TABLES(TYPE_A_MAX).item(key).add(16)
        TABLES(TYPE_A_MAX).item(key).add(25)
        TABLES(TYPE_A_MAX).item(key).add(35)
        TABLES(TYPE_A_MAX).item(key).add(50)
        TABLES(TYPE_A_MAX).item(key).add(70)
        TABLES(TYPE_A_MAX).item(key).add(95)
        TABLES(TYPE_A_MAX).item(key).add(120)
        TABLES(TYPE_A_MAX).item(key).add(150)
        TABLES(TYPE_A_MAX).item(key).add(185)
        TABLES(TYPE_A_MAX).item(key).add(240)
        TABLES(TYPE_A_MAX).item(key).add(300)
        TABLES(TYPE_A_MAX).item(key).add(400)
        TABLES(TYPE_A_MAX).item(key).add(500)
        TABLES(TYPE_A_MAX).item(key).add(630)

        counter = 0
        ' AddIt values for "23/1/1" rise from 41 to 640 and are identical, row for row, to the
        ' "24/1/1" run.
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 41)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 50)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 70)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 90)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 115)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 140)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 165)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 205)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 240)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 275)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 310)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 350)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 405)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 450)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 490)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 540)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 640)

        counter = 0
        ' Same AddVdOther columns and factor 2 as every other "/1/1" key.
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 5.53, 0.098, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 3.7, 0.096, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 2.2, 0.091, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 1.38, 0.085, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.87, 0.083, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.63, 0.082, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.464, 0.082, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.322, 0.076, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.232, 0.076, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.184, 0.075, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1488, 0.074, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1189, 0.074, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0912, 0.073, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0733, 0.073, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.058, 0.072, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0459, 0.072, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0368, 0.072, 2)
        ' Partner of "23/1/1". Its AddIt values run from 36 to 555, lower at each of the 17
        ' positions (36 against 41 up to 555 against 640).
        key = "23/2/3"

        TABLES(TYPE_A_MAX).add(key, New ArrayList)
        TABLES(TYPE_A_MAX).item(key).add(4)
        TABLES(TYPE_A_MAX).item(key).add(6)
        TABLES(TYPE_A_MAX).item(key).add(10)
        TABLES(TYPE_A_MAX).item(key).add(16)
        TABLES(TYPE_A_MAX).item(key).add(25)
        TABLES(TYPE_A_MAX).item(key).add(35)
        TABLES(TYPE_A_MAX).item(key).add(50)
        TABLES(TYPE_A_MAX).item(key).add(70)
        TABLES(TYPE_A_MAX).item(key).add(95)
        TABLES(TYPE_A_MAX).item(key).add(120)
        TABLES(TYPE_A_MAX).item(key).add(150)
        TABLES(TYPE_A_MAX).item(key).add(185)
        TABLES(TYPE_A_MAX).item(key).add(240)
        TABLES(TYPE_A_MAX).item(key).add(300)
        TABLES(TYPE_A_MAX).item(key).add(400)
        TABLES(TYPE_A_MAX).item(key).add(500)
        TABLES(TYPE_A_MAX).item(key).add(630)


        counter = 0
        ' This run is repeated unchanged for "24/2/3".
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 36)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 45)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 60)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 77)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 99)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 120)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 145)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 175)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 210)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 240)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 270)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 300)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 345)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 385)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 425)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 470)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 555)

        counter = 0
        ' Math.Sqrt(3) run for "23/2/3", with the shared columns from 5.53/0.098 down to
        ' 0.0368/0.072.
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 5.53, 0.098, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 3.7, 0.096, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 2.2, 0.091, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 1.38, 0.085, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.87, 0.083, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.63, 0.082, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.464, 0.082, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.322, 0.076, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.232, 0.076, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.184, 0.075, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1488, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1189, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0912, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0733, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.058, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0459, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0368, 0.072, Math.Sqrt(3))


        ' The "24" pair repeats the "23" pair's numbers. The two pairs differ only in their key
        ' strings, so a caller gets the same data under either key.
        key = "24/1/1"

        TABLES(TYPE_A_MAX).add(key, New ArrayList)
        TABLES(TYPE_A_MAX).item(key).add(4)
        TABLES(TYPE_A_MAX).item(key).add(6)
        TABLES(TYPE_A_MAX).item(key).add(10)
        TABLES(TYPE_A_MAX).item(key).add(16)
        TABLES(TYPE_A_MAX).item(key).add(25)
        TABLES(TYPE_A_MAX).item(key).add(35)
        TABLES(TYPE_A_MAX).item(key).add(50)
        TABLES(TYPE_A_MAX).item(key).add(70)
        TABLES(TYPE_A_MAX).item(key).add(95)
        TABLES(TYPE_A_MAX).item(key).add(120)
        TABLES(TYPE_A_MAX).item(key).add(150)
        TABLES(TYPE_A_MAX).item(key).add(185)
        TABLES(TYPE_A_MAX).item(key).add(240)
        TABLES(TYPE_A_MAX).item(key).add(300)
        TABLES(TYPE_A_MAX).item(key).add(400)
        TABLES(TYPE_A_MAX).item(key).add(500)
        TABLES(TYPE_A_MAX).item(key).add(630)

        counter = 0
        ' Identical to the "23/1/1" AddIt run, from 41 to 640.
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 41)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 50)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 70)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 90)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 115)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 140)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 165)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 205)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 240)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 275)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 310)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 350)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 405)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 450)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 490)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 540)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 640)

        counter = 0
        ' AddVdOther run for "24/1/1" with factor 2. It matches the "13/1/1", "3/1/1" and "23/1/1"
        ' runs exactly.
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 5.53, 0.098, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 3.7, 0.096, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 2.2, 0.091, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 1.38, 0.085, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.87, 0.083, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.63, 0.082, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.464, 0.082, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.322, 0.076, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.232, 0.076, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.184, 0.075, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1488, 0.074, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1189, 0.074, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0912, 0.073, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0733, 0.073, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.058, 0.072, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0459, 0.072, 2)
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0368, 0.072, 2)
        ' Last key of the eight and partner of "24/1/1". Its data matches "23/2/3" in every list
        ' and run.
        key = "24/2/3"

        TABLES(TYPE_A_MAX).add(key, New ArrayList)
        TABLES(TYPE_A_MAX).item(key).add(4)
        TABLES(TYPE_A_MAX).item(key).add(6)
        TABLES(TYPE_A_MAX).item(key).add(10)
        TABLES(TYPE_A_MAX).item(key).add(16)
        TABLES(TYPE_A_MAX).item(key).add(25)
        TABLES(TYPE_A_MAX).item(key).add(35)
        TABLES(TYPE_A_MAX).item(key).add(50)
        TABLES(TYPE_A_MAX).item(key).add(70)
        TABLES(TYPE_A_MAX).item(key).add(95)
        TABLES(TYPE_A_MAX).item(key).add(120)
        TABLES(TYPE_A_MAX).item(key).add(150)
        TABLES(TYPE_A_MAX).item(key).add(185)
        TABLES(TYPE_A_MAX).item(key).add(240)
        TABLES(TYPE_A_MAX).item(key).add(300)
        TABLES(TYPE_A_MAX).item(key).add(400)
        TABLES(TYPE_A_MAX).item(key).add(500)
        TABLES(TYPE_A_MAX).item(key).add(630)


        counter = 0
        ' Identical to the "23/2/3" AddIt run, from 36 to 555.
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 36)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 45)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 60)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 77)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 99)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 120)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 145)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 175)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 210)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 240)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 270)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 300)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 345)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 385)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 425)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 470)
        AddIt(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 555)

        counter = 0
        ' Last helper run in the function. After this, counter is not used again.
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 5.53, 0.098, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 3.7, 0.096, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 2.2, 0.091, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 1.38, 0.085, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.87, 0.083, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.63, 0.082, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.464, 0.082, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.322, 0.076, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.232, 0.076, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.184, 0.075, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1488, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.1189, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0912, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0733, 0.073, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.058, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0459, 0.072, Math.Sqrt(3))
        AddVdOther(TABLES, TYPE_A_MAX, TYPE_B_MAX, key, counter, 0.0368, 0.072, Math.Sqrt(3))


        ' This entry sits in the A table beside the eight key lists, so code that walks every
        ' entry of that table meets one Dictionary(Of Double, Double) among the ArrayLists. Its
        ' keys are the same 17 sizes, held as Double while the lists hold Integer. Sizes 4 through
        ' 16 map to 0, and each larger size maps to a smaller size from the same list: 25 and 35
        ' both give 16, 150 gives 70, and 630 gives 300. The mapped values never decrease as the
        ' key grows.
        TABLES(TYPE_A_MAX).Add("reducedneutral", New Dictionary(Of Double, Double) From {
            {4, 0},
            {6, 0},
            {10, 0},
            {16, 0},
            {25, 16},
            {35, 16},
            {50, 25},
            {70, 35},
            {95, 50},
            {120, 70},
            {150, 70},
            {185, 95},
            {240, 120},
            {300, 150},
            {400, 185},
            {500, 240},
            {630, 300}
        })
        ' Every call that completes returns 0, whatever was loaded. Failures reach the caller only
        ' as exceptions from the Add calls, and whatever was added before the exception stays in
        ' TABLES.
        Return 0
    End Function

End Module
