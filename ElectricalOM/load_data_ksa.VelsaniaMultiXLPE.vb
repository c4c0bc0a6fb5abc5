' Fills the shared TABLES Hashtable with three lookup entries for the KSA Velsania multi XLPE
' range: two nested Hashtables under the _A and _B names, and a Dictionary of per-size DC values.
' For each of six slash-separated keys it stores an 18-entry size list in the _A table, then
' passes one value per size to AddIt and two values plus a multiplier per size to AddVdOther,
' always with both table names and the key. The three keys whose middle field is 1 use the
' multiplier 2 and have eight nonzero AddIt values padded with zeros. The three keys whose middle
' field is 2 use the square root of 3 and have eighteen nonzero values. A key's list is created
' before its AddIt and AddVdOther series, and the function can run only once per TABLES instance
' because every Add rejects an existing key.
Partial Module load_data_ksa

    ''' <summary>
    ''' TABLES is mutated in place and is the real output of this function. The parameter has no
    ''' declared element types, so every TABLES(name).add and .item call below is late-bound on
    ''' Object and compiles only with Option Strict Off.
    ''' </summary>
    Friend Function load_KSA_Velsania_Multi_Xlpe(ByVal TABLES As Hashtable)

        ' The _A table maps each key string to an ArrayList of sizes, and each key is also the
        ' handle passed to AddIt and AddVdOther for that key's series.
        Dim name1 = "KSA_Velsania_Multi_XLPE_A"
        ' The _B table is created empty here, and name2 is passed to every AddIt and AddVdOther
        ' call. Nothing else in this function writes to it by name.
        Dim name2 = "KSA_Velsania_Multi_XLPE_B"
        ' Hashtable.Add throws ArgumentException if the key already exists, so a second call with
        ' the same TABLES fails here before any data is touched. Both nested tables must exist
        ' before the first TABLES(name1).add below.
        TABLES.Add(name1, New Hashtable)
        TABLES.Add(name2, New Hashtable)

        ' i is handed to every AddIt and AddVdOther call, and it is set back to 0 before each
        ' series so that every series starts from the same value.
        Dim i As Integer

        'For TEMP 30 '90c
        i = 0
        ' First key. The key string is the only link between a size list and the AddIt and
        ' AddVdOther values for it, so a typo here splits them apart silently.
        Dim temp As String = "1/1/1"                 '    xx/x/x       core/type/species
        ' The ArrayList has to be added under temp before the .item(temp).add calls below. If it
        ' were not, item(temp) would return Nothing and the late-bound add would fail at run time.
        TABLES(name1).add(temp, New ArrayList)

        ' Literal types decide what gets boxed into the list: 1.5 and 2.5 are stored as Double,
        ' while 4 through 500 are stored as boxed Integer. Code that reads these entries must
        ' convert before comparing, because a boxed Integer 4 does not Equals a Double 4.0.
        TABLES(name1).item(temp).add(1.5)
        TABLES(name1).item(temp).add(2.5)
        TABLES(name1).item(temp).add(4)
        TABLES(name1).item(temp).add(6)
        TABLES(name1).item(temp).add(10)
        TABLES(name1).item(temp).add(16)
        TABLES(name1).item(temp).add(25)
        TABLES(name1).item(temp).add(35)
        TABLES(name1).item(temp).add(50)
        TABLES(name1).item(temp).add(70)
        TABLES(name1).item(temp).add(95)
        TABLES(name1).item(temp).add(120)
        TABLES(name1).item(temp).add(150)
        TABLES(name1).item(temp).add(185)
        TABLES(name1).item(temp).add(240)
        TABLES(name1).item(temp).add(300)
        TABLES(name1).item(temp).add(400)
        ' The list ends with 500 and holds exactly 18 entries, which is the count each AddIt and
        ' AddVdOther series below is written to match one-for-one.
        TABLES(name1).item(temp).add(500)

        'larray: 28,36,48,61,82,110,149,183

        i = 0
        ' The AddIt calls pair with the size list by position, so the first call goes with 1.5 and
        ' the eighteenth with 500. Inserting or dropping a call shifts every later value onto the
        ' wrong size.
        AddIt(TABLES, name1, name2, temp, i, 28)
        AddIt(TABLES, name1, name2, temp, i, 36)
        AddIt(TABLES, name1, name2, temp, i, 48)
        AddIt(TABLES, name1, name2, temp, i, 61)
        AddIt(TABLES, name1, name2, temp, i, 82)
        AddIt(TABLES, name1, name2, temp, i, 110)
        AddIt(TABLES, name1, name2, temp, i, 149)
        AddIt(TABLES, name1, name2, temp, i, 183)
        ' For this key only the first eight sizes, 1.5 through 35, get a nonzero value. The ten
        ' zeros pad the series to 18 so that it stays aligned with sizes 50 through 500.
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)

        'vd values
        i = 0

        ' The first argument falls as size rises (15.4287 at 1.5 down to 0.0561 at 500). The
        ' second argument changes much less (0.1067 down to 0.0708). The last argument is 2 for
        ' every row of this key, and the trailing comment names the size each row belongs to.
        AddVdOther(TABLES, name1, name2, temp, i, 15.4287, 0.10666666666666667, 2)              '1.5
        AddVdOther(TABLES, name1, name2, temp, i, 9.4485, 0.09833333333333333, 2)              '2.5
        AddVdOther(TABLES, name1, name2, temp, i, 5.8782, 0.09416666666666668, 2)              '4
        AddVdOther(TABLES, name1, name2, temp, i, 3.9274, 0.08833333333333333, 2)              '6
        AddVdOther(TABLES, name1, name2, temp, i, 2.3336, 0.08583333333333333, 2)              '10
        AddVdOther(TABLES, name1, name2, temp, i, 1.4667, 0.08166666666666668, 2)              '16
        AddVdOther(TABLES, name1, name2, temp, i, 0.9275, 0.08166666666666668, 2)              '25
        AddVdOther(TABLES, name1, name2, temp, i, 0.6688, 0.08, 2)              '35
        AddVdOther(TABLES, name1, name2, temp, i, 0.4944, 0.07666666666666667, 2)              '50
        AddVdOther(TABLES, name1, name2, temp, i, 0.3431, 0.075, 2)              '70
        AddVdOther(TABLES, name1, name2, temp, i, 0.2481, 0.07333333333333333, 2)              '95
        AddVdOther(TABLES, name1, name2, temp, i, 0.1976, 0.07333333333333333, 2)              '120
        AddVdOther(TABLES, name1, name2, temp, i, 0.1612, 0.07333333333333333, 2)              '150
        AddVdOther(TABLES, name1, name2, temp, i, 0.1302, 0.07333333333333333, 2)              '185
        AddVdOther(TABLES, name1, name2, temp, i, 0.1012, 0.0725, 2)              '240
        AddVdOther(TABLES, name1, name2, temp, i, 0.0829, 0.07166666666666667, 2)              '300
        AddVdOther(TABLES, name1, name2, temp, i, 0.0676, 0.07083333333333335, 2)              '400
        ' This is the eighteenth AddVdOther call, matching the eighteenth size, 500.
        AddVdOther(TABLES, name1, name2, temp, i, 0.0561, 0.07083333333333335, 2)              '500


        'For TEMP 40  '90c
        i = 0
        ' Reusing temp moves all following writes to the new key. The middle field here is 2, and
        ' that goes with the square-root-of-3 multiplier and the full eighteen-value AddIt series
        ' below.
        temp = "1/2/3"                 '    xx/x/x       core/type/species
        ' A key that repeated an earlier one would make Hashtable.Add throw here and stop the rest
        ' of the loading.
        TABLES(name1).add(temp, New ArrayList)

        TABLES(name1).item(temp).add(1.5)
        TABLES(name1).item(temp).add(2.5)
        TABLES(name1).item(temp).add(4)
        TABLES(name1).item(temp).add(6)
        TABLES(name1).item(temp).add(10)
        TABLES(name1).item(temp).add(16)
        TABLES(name1).item(temp).add(25)
        TABLES(name1).item(temp).add(35)
        TABLES(name1).item(temp).add(50)
        TABLES(name1).item(temp).add(70)
        TABLES(name1).item(temp).add(95)
        TABLES(name1).item(temp).add(120)
        TABLES(name1).item(temp).add(150)
        TABLES(name1).item(temp).add(185)
        TABLES(name1).item(temp).add(240)
        TABLES(name1).item(temp).add(300)
        TABLES(name1).item(temp).add(400)
        TABLES(name1).item(temp).add(500)

        'larray: 23,30,40,51,70,93,126,141,173,220,271,317,360,416,495,570,665,764 

        i = 0
        ' Unlike the keys whose middle field is 1, this series has a nonzero value for all 18
        ' sizes, rising from 23 at 1.5 to 764 at 500.
        AddIt(TABLES, name1, name2, temp, i, 23)
        AddIt(TABLES, name1, name2, temp, i, 30)
        AddIt(TABLES, name1, name2, temp, i, 40)
        AddIt(TABLES, name1, name2, temp, i, 51)
        AddIt(TABLES, name1, name2, temp, i, 70)
        AddIt(TABLES, name1, name2, temp, i, 93)
        AddIt(TABLES, name1, name2, temp, i, 126)
        AddIt(TABLES, name1, name2, temp, i, 141)
        AddIt(TABLES, name1, name2, temp, i, 173)
        AddIt(TABLES, name1, name2, temp, i, 220)
        AddIt(TABLES, name1, name2, temp, i, 271)
        AddIt(TABLES, name1, name2, temp, i, 317)
        AddIt(TABLES, name1, name2, temp, i, 360)
        AddIt(TABLES, name1, name2, temp, i, 416)
        AddIt(TABLES, name1, name2, temp, i, 495)
        AddIt(TABLES, name1, name2, temp, i, 570)
        AddIt(TABLES, name1, name2, temp, i, 665)
        AddIt(TABLES, name1, name2, temp, i, 764)

        'vd values
        i = 0

        ' The first two arguments repeat the "1/1/1" rows value for value, so only the multiplier
        ' differs: Math.Sqrt(3), about 1.7321, instead of 2. Math.Sqrt already returns Double, so
        ' CDbl does not change the value, and it is evaluated again on each call.
        AddVdOther(TABLES, name1, name2, temp, i, 15.4287, 0.10666666666666667, CDbl(System.Math.Sqrt(3)))              '1.5
        AddVdOther(TABLES, name1, name2, temp, i, 9.4485, 0.09833333333333333, CDbl(System.Math.Sqrt(3)))              '2.5
        AddVdOther(TABLES, name1, name2, temp, i, 5.8782, 0.09416666666666668, CDbl(System.Math.Sqrt(3)))              '4
        AddVdOther(TABLES, name1, name2, temp, i, 3.9274, 0.08833333333333333, CDbl(System.Math.Sqrt(3)))              '6
        AddVdOther(TABLES, name1, name2, temp, i, 2.3336, 0.08583333333333333, CDbl(System.Math.Sqrt(3)))              '10
        AddVdOther(TABLES, name1, name2, temp, i, 1.4667, 0.08166666666666668, CDbl(System.Math.Sqrt(3)))              '16
        AddVdOther(TABLES, name1, name2, temp, i, 0.9275, 0.08166666666666668, CDbl(System.Math.Sqrt(3)))              '25
        AddVdOther(TABLES, name1, name2, temp, i, 0.6688, 0.08, CDbl(System.Math.Sqrt(3)))              '35
        AddVdOther(TABLES, name1, name2, temp, i, 0.4944, 0.07666666666666667, CDbl(System.Math.Sqrt(3)))              '50
        AddVdOther(TABLES, name1, name2, temp, i, 0.3431, 0.075, CDbl(System.Math.Sqrt(3)))              '70
        AddVdOther(TABLES, name1, name2, temp, i, 0.2481, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '95
        AddVdOther(TABLES, name1, name2, temp, i, 0.1976, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '120
        AddVdOther(TABLES, name1, name2, temp, i, 0.1612, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '150
        AddVdOther(TABLES, name1, name2, temp, i, 0.1302, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '185
        AddVdOther(TABLES, name1, name2, temp, i, 0.1012, 0.0725, CDbl(System.Math.Sqrt(3)))              '240
        AddVdOther(TABLES, name1, name2, temp, i, 0.0829, 0.07166666666666667, CDbl(System.Math.Sqrt(3)))              '300
        AddVdOther(TABLES, name1, name2, temp, i, 0.0676, 0.07083333333333335, CDbl(System.Math.Sqrt(3)))              '400
        ' Last row of the "1/2/3" series, paired with size 500.
        AddVdOther(TABLES, name1, name2, temp, i, 0.0561, 0.07083333333333335, CDbl(System.Math.Sqrt(3)))              '500

        'For TEMP 30 '90c
        temp = "23/1/1"                 '    xx/x/x       core/type/species
        TABLES(name1).add(temp, New ArrayList)

        TABLES(name1).item(temp).add(1.5)
        TABLES(name1).item(temp).add(2.5)
        TABLES(name1).item(temp).add(4)
        TABLES(name1).item(temp).add(6)
        TABLES(name1).item(temp).add(10)
        TABLES(name1).item(temp).add(16)
        TABLES(name1).item(temp).add(25)
        TABLES(name1).item(temp).add(35)
        TABLES(name1).item(temp).add(50)
        TABLES(name1).item(temp).add(70)
        TABLES(name1).item(temp).add(95)
        TABLES(name1).item(temp).add(120)
        TABLES(name1).item(temp).add(150)
        TABLES(name1).item(temp).add(185)
        TABLES(name1).item(temp).add(240)
        TABLES(name1).item(temp).add(300)
        TABLES(name1).item(temp).add(400)
        TABLES(name1).item(temp).add(500)

        'larray: 33,43,56,69,91,118,153,183

        i = 0
        ' This series has the same shape as "1/1/1": eight nonzero values from 33 to 183, then
        ' zeros. Only the numbers differ.
        AddIt(TABLES, name1, name2, temp, i, 33)
        AddIt(TABLES, name1, name2, temp, i, 43)
        AddIt(TABLES, name1, name2, temp, i, 56)
        AddIt(TABLES, name1, name2, temp, i, 69)
        AddIt(TABLES, name1, name2, temp, i, 91)
        AddIt(TABLES, name1, name2, temp, i, 118)
        AddIt(TABLES, name1, name2, temp, i, 153)
        AddIt(TABLES, name1, name2, temp, i, 183)
        ' Zero padding for sizes 50 through 500 keeps this series at 18 calls.
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)

        'vd values
        i = 0

        ' These rows are identical to the "1/1/1" rows, including the multiplier 2. Editing one
        ' key's values does not change the others, because each call is made separately.
        AddVdOther(TABLES, name1, name2, temp, i, 15.4287, 0.10666666666666667, 2)              '1.5
        AddVdOther(TABLES, name1, name2, temp, i, 9.4485, 0.09833333333333333, 2)              '2.5
        AddVdOther(TABLES, name1, name2, temp, i, 5.8782, 0.09416666666666668, 2)              '4
        AddVdOther(TABLES, name1, name2, temp, i, 3.9274, 0.08833333333333333, 2)              '6
        AddVdOther(TABLES, name1, name2, temp, i, 2.3336, 0.08583333333333333, 2)              '10
        AddVdOther(TABLES, name1, name2, temp, i, 1.4667, 0.08166666666666668, 2)              '16
        AddVdOther(TABLES, name1, name2, temp, i, 0.9275, 0.08166666666666668, 2)              '25
        AddVdOther(TABLES, name1, name2, temp, i, 0.6688, 0.08, 2)              '35
        AddVdOther(TABLES, name1, name2, temp, i, 0.4944, 0.07666666666666667, 2)              '50
        AddVdOther(TABLES, name1, name2, temp, i, 0.3431, 0.075, 2)              '70
        AddVdOther(TABLES, name1, name2, temp, i, 0.2481, 0.07333333333333333, 2)              '95
        AddVdOther(TABLES, name1, name2, temp, i, 0.1976, 0.07333333333333333, 2)              '120
        AddVdOther(TABLES, name1, name2, temp, i, 0.1612, 0.07333333333333333, 2)              '150
        AddVdOther(TABLES, name1, name2, temp, i, 0.1302, 0.07333333333333333, 2)              '185
        AddVdOther(TABLES, name1, name2, temp, i, 0.1012, 0.0725, 2)              '240
        AddVdOther(TABLES, name1, name2, temp, i, 0.0829, 0.07166666666666667, 2)              '300
        AddVdOther(TABLES, name1, name2, temp, i, 0.0676, 0.07083333333333335, 2)              '400
        ' Last row of the "23/1/1" series, paired with size 500.
        AddVdOther(TABLES, name1, name2, temp, i, 0.0561, 0.07083333333333335, 2)              '500


        'For TEMP 40  '90c
        i = 0
        ' i is set to 0 just before this line, but key and list creation do not use it. Only the
        ' series below depend on that reset.
        temp = "23/2/3"                 '    xx/x/x       core/type/species
        TABLES(name1).add(temp, New ArrayList)

        TABLES(name1).item(temp).add(1.5)
        TABLES(name1).item(temp).add(2.5)
        TABLES(name1).item(temp).add(4)
        TABLES(name1).item(temp).add(6)
        TABLES(name1).item(temp).add(10)
        TABLES(name1).item(temp).add(16)
        TABLES(name1).item(temp).add(25)
        TABLES(name1).item(temp).add(35)
        TABLES(name1).item(temp).add(50)
        TABLES(name1).item(temp).add(70)
        TABLES(name1).item(temp).add(95)
        TABLES(name1).item(temp).add(120)
        TABLES(name1).item(temp).add(150)
        TABLES(name1).item(temp).add(185)
        TABLES(name1).item(temp).add(240)
        TABLES(name1).item(temp).add(300)
        TABLES(name1).item(temp).add(400)
        TABLES(name1).item(temp).add(500)

        'larray: 27,35,46,57,75,97,126,144,171,209,251,286,319,361,417,470,533,598

        i = 0
        ' A full eighteen-value series from 27 to 598. At every position it is higher than the
        ' matching "24/2/3" value: at 1.5 it is 27 against 18.
        AddIt(TABLES, name1, name2, temp, i, 27)
        AddIt(TABLES, name1, name2, temp, i, 35)
        AddIt(TABLES, name1, name2, temp, i, 46)
        AddIt(TABLES, name1, name2, temp, i, 57)
        AddIt(TABLES, name1, name2, temp, i, 75)
        AddIt(TABLES, name1, name2, temp, i, 97)
        AddIt(TABLES, name1, name2, temp, i, 126)
        AddIt(TABLES, name1, name2, temp, i, 144)
        AddIt(TABLES, name1, name2, temp, i, 171)
        AddIt(TABLES, name1, name2, temp, i, 209)
        AddIt(TABLES, name1, name2, temp, i, 251)
        AddIt(TABLES, name1, name2, temp, i, 286)
        AddIt(TABLES, name1, name2, temp, i, 319)
        AddIt(TABLES, name1, name2, temp, i, 361)
        AddIt(TABLES, name1, name2, temp, i, 417)
        AddIt(TABLES, name1, name2, temp, i, 470)
        AddIt(TABLES, name1, name2, temp, i, 533)
        AddIt(TABLES, name1, name2, temp, i, 598)

        'vd values
        i = 0

        ' Same two per-size values as every other key, with the square-root-of-3 multiplier that
        ' all keys with middle field 2 use.
        AddVdOther(TABLES, name1, name2, temp, i, 15.4287, 0.10666666666666667, CDbl(System.Math.Sqrt(3)))              '1.5
        AddVdOther(TABLES, name1, name2, temp, i, 9.4485, 0.09833333333333333, CDbl(System.Math.Sqrt(3)))              '2.5
        AddVdOther(TABLES, name1, name2, temp, i, 5.8782, 0.09416666666666668, CDbl(System.Math.Sqrt(3)))              '4
        AddVdOther(TABLES, name1, name2, temp, i, 3.9274, 0.08833333333333333, CDbl(System.Math.Sqrt(3)))              '6
        AddVdOther(TABLES, name1, name2, temp, i, 2.3336, 0.08583333333333333, CDbl(System.Math.Sqrt(3)))              '10
        AddVdOther(TABLES, name1, name2, temp, i, 1.4667, 0.08166666666666668, CDbl(System.Math.Sqrt(3)))              '16
        AddVdOther(TABLES, name1, name2, temp, i, 0.9275, 0.08166666666666668, CDbl(System.Math.Sqrt(3)))              '25
        AddVdOther(TABLES, name1, name2, temp, i, 0.6688, 0.08, CDbl(System.Math.Sqrt(3)))              '35
        AddVdOther(TABLES, name1, name2, temp, i, 0.4944, 0.07666666666666667, CDbl(System.Math.Sqrt(3)))              '50
        AddVdOther(TABLES, name1, name2, temp, i, 0.3431, 0.075, CDbl(System.Math.Sqrt(3)))              '70
        AddVdOther(TABLES, name1, name2, temp, i, 0.2481, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '95
        AddVdOther(TABLES, name1, name2, temp, i, 0.1976, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '120
        AddVdOther(TABLES, name1, name2, temp, i, 0.1612, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '150
        AddVdOther(TABLES, name1, name2, temp, i, 0.1302, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '185
        AddVdOther(TABLES, name1, name2, temp, i, 0.1012, 0.0725, CDbl(System.Math.Sqrt(3)))              '240
        AddVdOther(TABLES, name1, name2, temp, i, 0.0829, 0.07166666666666667, CDbl(System.Math.Sqrt(3)))              '300
        AddVdOther(TABLES, name1, name2, temp, i, 0.0676, 0.07083333333333335, CDbl(System.Math.Sqrt(3)))              '400
        ' Last row of the "23/2/3" series, paired with size 500.
        AddVdOther(TABLES, name1, name2, temp, i, 0.0561, 0.07083333333333335, CDbl(System.Math.Sqrt(3)))              '500

        'For TEMP 30 '90c
        temp = "24/1/1"                 '    xx/x/x       core/type/species
        ' Fifth key, with middle field 1, so its AddIt series below is eight values plus padding
        ' and its AddVdOther rows use the multiplier 2.
        TABLES(name1).add(temp, New ArrayList)

        TABLES(name1).item(temp).add(1.5)
        TABLES(name1).item(temp).add(2.5)
        TABLES(name1).item(temp).add(4)
        TABLES(name1).item(temp).add(6)
        TABLES(name1).item(temp).add(10)
        TABLES(name1).item(temp).add(16)
        TABLES(name1).item(temp).add(25)
        TABLES(name1).item(temp).add(35)
        TABLES(name1).item(temp).add(50)
        TABLES(name1).item(temp).add(70)
        TABLES(name1).item(temp).add(95)
        TABLES(name1).item(temp).add(120)
        TABLES(name1).item(temp).add(150)
        TABLES(name1).item(temp).add(185)
        TABLES(name1).item(temp).add(240)
        TABLES(name1).item(temp).add(300)
        TABLES(name1).item(temp).add(400)
        TABLES(name1).item(temp).add(500)

        'larray: 22,29,38,48,63,83,110,133

        i = 0
        ' Eight nonzero values from 22 to 133 cover sizes 1.5 through 35 by position.
        AddIt(TABLES, name1, name2, temp, i, 22)
        AddIt(TABLES, name1, name2, temp, i, 29)
        AddIt(TABLES, name1, name2, temp, i, 38)
        AddIt(TABLES, name1, name2, temp, i, 48)
        AddIt(TABLES, name1, name2, temp, i, 63)
        AddIt(TABLES, name1, name2, temp, i, 83)
        AddIt(TABLES, name1, name2, temp, i, 110)
        AddIt(TABLES, name1, name2, temp, i, 133)
        ' From here to the end of the series every value is 0, filling positions 9 to 18, which
        ' are sizes 50 to 500.
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)
        AddIt(TABLES, name1, name2, temp, i, 0)

        'vd values
        i = 0

        ' Per-size values are copied unchanged from the other keys. Only the key and the
        ' multiplier 2 place these rows.
        AddVdOther(TABLES, name1, name2, temp, i, 15.4287, 0.10666666666666667, 2)              '1.5
        AddVdOther(TABLES, name1, name2, temp, i, 9.4485, 0.09833333333333333, 2)              '2.5
        AddVdOther(TABLES, name1, name2, temp, i, 5.8782, 0.09416666666666668, 2)              '4
        AddVdOther(TABLES, name1, name2, temp, i, 3.9274, 0.08833333333333333, 2)              '6
        AddVdOther(TABLES, name1, name2, temp, i, 2.3336, 0.08583333333333333, 2)              '10
        AddVdOther(TABLES, name1, name2, temp, i, 1.4667, 0.08166666666666668, 2)              '16
        AddVdOther(TABLES, name1, name2, temp, i, 0.9275, 0.08166666666666668, 2)              '25
        AddVdOther(TABLES, name1, name2, temp, i, 0.6688, 0.08, 2)              '35
        AddVdOther(TABLES, name1, name2, temp, i, 0.4944, 0.07666666666666667, 2)              '50
        AddVdOther(TABLES, name1, name2, temp, i, 0.3431, 0.075, 2)              '70
        AddVdOther(TABLES, name1, name2, temp, i, 0.2481, 0.07333333333333333, 2)              '95
        AddVdOther(TABLES, name1, name2, temp, i, 0.1976, 0.07333333333333333, 2)              '120
        AddVdOther(TABLES, name1, name2, temp, i, 0.1612, 0.07333333333333333, 2)              '150
        AddVdOther(TABLES, name1, name2, temp, i, 0.1302, 0.07333333333333333, 2)              '185
        AddVdOther(TABLES, name1, name2, temp, i, 0.1012, 0.0725, 2)              '240
        AddVdOther(TABLES, name1, name2, temp, i, 0.0829, 0.07166666666666667, 2)              '300
        AddVdOther(TABLES, name1, name2, temp, i, 0.0676, 0.07083333333333335, 2)              '400
        ' Last row of the "24/1/1" series, paired with size 500.
        AddVdOther(TABLES, name1, name2, temp, i, 0.0561, 0.07083333333333335, 2)              '500


        'For TEMP 40  '90c
        i = 0
        ' Sixth and last key added to the _A table. A seventh key would need its own unique
        ' string, a fresh 18-entry list and 18 calls in each series to stay aligned.
        temp = "24/2/3"                 '    xx/x/x       core/type/species
        TABLES(name1).add(temp, New ArrayList)

        TABLES(name1).item(temp).add(1.5)
        TABLES(name1).item(temp).add(2.5)
        TABLES(name1).item(temp).add(4)
        TABLES(name1).item(temp).add(6)
        TABLES(name1).item(temp).add(10)
        TABLES(name1).item(temp).add(16)
        TABLES(name1).item(temp).add(25)
        TABLES(name1).item(temp).add(35)
        TABLES(name1).item(temp).add(50)
        TABLES(name1).item(temp).add(70)
        TABLES(name1).item(temp).add(95)
        TABLES(name1).item(temp).add(120)
        TABLES(name1).item(temp).add(150)
        TABLES(name1).item(temp).add(185)
        TABLES(name1).item(temp).add(240)
        TABLES(name1).item(temp).add(300)
        TABLES(name1).item(temp).add(400)
        TABLES(name1).item(temp).add(500)

        'larray: 18,24,31,39,53,69,92,105,127,159,193,223,252,288,339,386,444,505

        i = 0
        ' Full eighteen-value series, 18 at 1.5 rising to 505 at 500. At each position it is the
        ' lowest of the three keys with middle field 2.
        AddIt(TABLES, name1, name2, temp, i, 18)
        AddIt(TABLES, name1, name2, temp, i, 24)
        AddIt(TABLES, name1, name2, temp, i, 31)
        AddIt(TABLES, name1, name2, temp, i, 39)
        AddIt(TABLES, name1, name2, temp, i, 53)
        AddIt(TABLES, name1, name2, temp, i, 69)
        AddIt(TABLES, name1, name2, temp, i, 92)
        AddIt(TABLES, name1, name2, temp, i, 105)
        AddIt(TABLES, name1, name2, temp, i, 127)
        AddIt(TABLES, name1, name2, temp, i, 159)
        AddIt(TABLES, name1, name2, temp, i, 193)
        AddIt(TABLES, name1, name2, temp, i, 223)
        AddIt(TABLES, name1, name2, temp, i, 252)
        AddIt(TABLES, name1, name2, temp, i, 288)
        AddIt(TABLES, name1, name2, temp, i, 339)
        AddIt(TABLES, name1, name2, temp, i, 386)
        AddIt(TABLES, name1, name2, temp, i, 444)
        AddIt(TABLES, name1, name2, temp, i, 505)

        'vd values
        i = 0

        ' Same per-size values again, paired with Math.Sqrt(3).
        AddVdOther(TABLES, name1, name2, temp, i, 15.4287, 0.10666666666666667, CDbl(System.Math.Sqrt(3)))              '1.5
        AddVdOther(TABLES, name1, name2, temp, i, 9.4485, 0.09833333333333333, CDbl(System.Math.Sqrt(3)))              '2.5
        AddVdOther(TABLES, name1, name2, temp, i, 5.8782, 0.09416666666666668, CDbl(System.Math.Sqrt(3)))              '4
        AddVdOther(TABLES, name1, name2, temp, i, 3.9274, 0.08833333333333333, CDbl(System.Math.Sqrt(3)))              '6
        AddVdOther(TABLES, name1, name2, temp, i, 2.3336, 0.08583333333333333, CDbl(System.Math.Sqrt(3)))              '10
        AddVdOther(TABLES, name1, name2, temp, i, 1.4667, 0.08166666666666668, CDbl(System.Math.Sqrt(3)))              '16
        AddVdOther(TABLES, name1, name2, temp, i, 0.9275, 0.08166666666666668, CDbl(System.Math.Sqrt(3)))              '25
        AddVdOther(TABLES, name1, name2, temp, i, 0.6688, 0.08, CDbl(System.Math.Sqrt(3)))              '35
        AddVdOther(TABLES, name1, name2, temp, i, 0.4944, 0.07666666666666667, CDbl(System.Math.Sqrt(3)))              '50
        AddVdOther(TABLES, name1, name2, temp, i, 0.3431, 0.075, CDbl(System.Math.Sqrt(3)))              '70
        AddVdOther(TABLES, name1, name2, temp, i, 0.2481, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '95
        AddVdOther(TABLES, name1, name2, temp, i, 0.1976, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '120
        AddVdOther(TABLES, name1, name2, temp, i, 0.1612, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '150
        AddVdOther(TABLES, name1, name2, temp, i, 0.1302, 0.07333333333333333, CDbl(System.Math.Sqrt(3)))              '185
        AddVdOther(TABLES, name1, name2, temp, i, 0.1012, 0.0725, CDbl(System.Math.Sqrt(3)))              '240
        AddVdOther(TABLES, name1, name2, temp, i, 0.0829, 0.07166666666666667, CDbl(System.Math.Sqrt(3)))              '300
        AddVdOther(TABLES, name1, name2, temp, i, 0.0676, 0.07083333333333335, CDbl(System.Math.Sqrt(3)))              '400
        ' Last row of the "24/2/3" series, paired with size 500. After this, all six keys carry 18
        ' sizes, 18 AddIt values and 18 AddVdOther rows.
        AddVdOther(TABLES, name1, name2, temp, i, 0.0561, 0.07083333333333335, CDbl(System.Math.Sqrt(3)))              '500

        'DC
        Dim temp_hash As Dictionary(Of Double, Double) = New Dictionary(Of Double, Double)

        ' The dictionary is stored in TABLES before it is filled. This works because Dictionary is
        ' a reference type: the entries added below are visible through TABLES. The literal name
        ' ends in _B_DC but is its own top-level entry, separate from the _B table.
        TABLES.Add("KSA_Velsania_Multi_XLPE_B_DC", temp_hash)

        ' Each value is about twice the first AddVdOther argument for the same size. For 1.5 it is
        ' exactly 30.8574 = 2 × 15.4287, while for 10 it is 4.667 against 2.3336, which is close
        ' but not exact.
        temp_hash.Add(1.5, 30.8574)
        temp_hash.Add(2.5, 18.897)
        ' Keys are written as 4.0, 6.0 and so on, so they are Double. Dictionary.Add throws on a
        ' repeated key, so each size appears once.
        temp_hash.Add(4.0, 11.7564)
        temp_hash.Add(6.0, 7.8548)
        temp_hash.Add(10.0, 4.667)
        temp_hash.Add(16.0, 2.933)
        temp_hash.Add(25.0, 1.8546)
        temp_hash.Add(35.0, 1.3372)
        temp_hash.Add(50.0, 0.9882)
        temp_hash.Add(70.0, 0.6856)
        temp_hash.Add(95.0, 0.4952)
        temp_hash.Add(120.0, 0.394)
        temp_hash.Add(150.0, 0.321)
        temp_hash.Add(185.0, 0.2588)
        temp_hash.Add(240.0, 0.2004)
        temp_hash.Add(300.0, 0.1634)
        temp_hash.Add(400.0, 0.1326)
        ' The dictionary ends at 500, like the size lists, and holds the same 18 sizes in the same
        ' order.
        temp_hash.Add(500.0, 0.109)

        ' The result is always 0 when the function finishes, since any failed Add throws instead
        ' of returning. Callers get the data only through the mutated TABLES.
        Return 0

    End Function

End Module
