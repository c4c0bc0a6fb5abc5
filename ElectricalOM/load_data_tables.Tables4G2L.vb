' Fills the caller's lookup Hashtable with fixed parameter rows for the 4G2L family, keyed first
' by a model or subdevice code and then by a voltage key string. load_tables4G2L adds two nested
' Hashtables to TABLES. Then, for each of 17 voltage keys, it stores a four-entry ArrayList in the
' model table and passes four values each to AddIt and AddVd, together with TABLES, both keys and
' the counter K. K is set to 0 before every group of four calls, so each group starts from the
' same counter value. Because Hashtable.Add rejects keys that already exist, the function can run
' only once against a given TABLES.
Partial Module load_data_tables

    'Data in the tables loaded here are based on STD EC-TEC-MV-42-31-00_5_0 75 STM 300_Reference Parameters_For First Draft_29_01_2018

#Region "4G2L"
    ''' <summary>
    ''' TABLES is changed in place. With no As clause the function returns Object, and the result
    ''' says nothing beyond the fact that the end was reached. Calls such as TABLES(model).add are
    ''' late-bound because Hashtable items come back as Object, so this code relies on Option Strict
    ''' being off.
    ''' </summary>
    Friend Function load_tables4G2L(TABLES As Hashtable)

        ' Consumers must look up rows with these exact strings, since a Hashtable with the default
        ' comparer matches string keys case-sensitively.
        Dim model As String = "4G2AL"
        Dim subdevice As String = "4G2BL"
        ' Both family keys are added before any row. If the model key already exists, Add throws
        ' ArgumentException and nothing is stored. If only the subdevice key clashes, the model
        ' table has already been added and is left empty.
        TABLES.Add(model, New Hashtable)
        TABLES.Add(subdevice, New Hashtable)

        ' K is the counter passed to every AddIt and AddVd call. Before each group of four calls
        ' it is set back to 0, so whatever those helpers do with it, every group sees the same
        ' starting value; the reset just below repeats this first 0.
        Dim K As Integer = 0
        ' Possible voltages
        Dim Voltage As String = "1/1/1" '22kV
        ' Every voltage key gets its own ArrayList with the same four entries. The literals are
        ' mixed types: 1 and 4 box as Integer, 1.5 and 2.5 as Double. A reader that uses
        ' DirectCast to one numeric type on every element throws InvalidCastException on some of
        ' them and must convert instead.
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' Each key gets four AddIt values, as many as the ArrayList entries above, and in every
        ' block they rise in order, here 22, 28, 38, 51. The 1/9/1 block repeats this exact set.
        AddIt(TABLES, model, subdevice, Voltage, K, 22)
        AddIt(TABLES, model, subdevice, Voltage, K, 28)
        AddIt(TABLES, model, subdevice, Voltage, K, 38)
        AddIt(TABLES, model, subdevice, Voltage, K, 51)

        K = 0
        ' In every block the AddVd values fall and the second number is 0. Across the function,
        ' keys ending in /1 use 47, 31, 19, 12 and keys ending in /3 use 40, 27, 16, 10; changing
        ' one group without the others breaks that pattern.
        AddVd(TABLES, model, subdevice, Voltage, K, 47, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 31, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 19, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 12, 0)

        ' Each later block repeats the same three steps for a new key. Keys must be distinct
        ' within the model table, or the Add on the ArrayList line throws ArgumentException and
        ' stops the load partway, with earlier keys already stored.
        Voltage = "1/2/3"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' The values 21, 27, 36, 47 appear for no other key.
        AddIt(TABLES, model, subdevice, Voltage, K, 21)
        AddIt(TABLES, model, subdevice, Voltage, K, 27)
        AddIt(TABLES, model, subdevice, Voltage, K, 36)
        AddIt(TABLES, model, subdevice, Voltage, K, 47)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)

        Voltage = "1/3/3"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' The 1/10/3 block uses these same AddIt values, 19, 24, 33, 44, so editing one without
        ' the other makes the pair diverge.
        AddIt(TABLES, model, subdevice, Voltage, K, 19)
        AddIt(TABLES, model, subdevice, Voltage, K, 24)
        AddIt(TABLES, model, subdevice, Voltage, K, 33)
        AddIt(TABLES, model, subdevice, Voltage, K, 44)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)


        Voltage = "11/1/1"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' The AddIt set 24, 31, 41, 54 is shared by 11/1/1, 12/1/1, 12/2/1, 11/8/1 and 13/3/1, the
        ' largest group of identical rows here.
        AddIt(TABLES, model, subdevice, Voltage, K, 24)
        AddIt(TABLES, model, subdevice, Voltage, K, 31)
        AddIt(TABLES, model, subdevice, Voltage, K, 41)
        AddIt(TABLES, model, subdevice, Voltage, K, 54)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 47, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 31, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 19, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 12, 0)

        Voltage = "11/2/3"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' The set 23, 29, 39, 51 is used only by this key.
        AddIt(TABLES, model, subdevice, Voltage, K, 23)
        AddIt(TABLES, model, subdevice, Voltage, K, 29)
        AddIt(TABLES, model, subdevice, Voltage, K, 39)
        AddIt(TABLES, model, subdevice, Voltage, K, 51)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)
        Voltage = "11/3/3"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' 11/3/3, 12/5/3, 11/9/3 and 13/4/3 all carry 21, 26, 35, 46.
        AddIt(TABLES, model, subdevice, Voltage, K, 21)
        AddIt(TABLES, model, subdevice, Voltage, K, 26)
        AddIt(TABLES, model, subdevice, Voltage, K, 35)
        AddIt(TABLES, model, subdevice, Voltage, K, 46)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)

        Voltage = "12/1/1"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' This is the second of five /1 keys with the 24, 31, 41, 54 set. Its AddVd group below is
        ' the /1 pattern, 47, 31, 19, 12.
        AddIt(TABLES, model, subdevice, Voltage, K, 24)
        AddIt(TABLES, model, subdevice, Voltage, K, 31)
        AddIt(TABLES, model, subdevice, Voltage, K, 41)
        AddIt(TABLES, model, subdevice, Voltage, K, 54)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 47, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 31, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 19, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 12, 0)

        Voltage = "12/2/1"
        ' 12/2/1 duplicates 12/1/1 entry for entry, in the ArrayList, AddIt and AddVd alike.
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        AddIt(TABLES, model, subdevice, Voltage, K, 24)
        AddIt(TABLES, model, subdevice, Voltage, K, 31)
        AddIt(TABLES, model, subdevice, Voltage, K, 41)
        AddIt(TABLES, model, subdevice, Voltage, K, 54)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 47, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 31, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 19, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 12, 0)

        Voltage = "12/3/3"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' This key has the largest AddIt values in the function, from 29 up to 64, and no other
        ' key repeats them.
        AddIt(TABLES, model, subdevice, Voltage, K, 29)
        AddIt(TABLES, model, subdevice, Voltage, K, 37)
        AddIt(TABLES, model, subdevice, Voltage, K, 49)
        AddIt(TABLES, model, subdevice, Voltage, K, 64)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)

        Voltage = "12/4/3"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' The set 26, 33, 43, 56 is unique to 12/4/3, while its AddVd group follows the /3
        ' pattern.
        AddIt(TABLES, model, subdevice, Voltage, K, 26)
        AddIt(TABLES, model, subdevice, Voltage, K, 33)
        AddIt(TABLES, model, subdevice, Voltage, K, 43)
        AddIt(TABLES, model, subdevice, Voltage, K, 56)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)

        Voltage = "12/5/3"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' 12/5/3 uses the shared /3 set 21, 26, 35, 46, unlike its neighbours 12/3/3 and 12/4/3.
        AddIt(TABLES, model, subdevice, Voltage, K, 21)
        AddIt(TABLES, model, subdevice, Voltage, K, 26)
        AddIt(TABLES, model, subdevice, Voltage, K, 35)
        AddIt(TABLES, model, subdevice, Voltage, K, 46)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)

        Voltage = "1/9/1"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' 1/9/1 repeats the 1/1/1 rows for both AddIt and AddVd.
        AddIt(TABLES, model, subdevice, Voltage, K, 22)
        AddIt(TABLES, model, subdevice, Voltage, K, 28)
        AddIt(TABLES, model, subdevice, Voltage, K, 38)
        AddIt(TABLES, model, subdevice, Voltage, K, 51)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 47, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 31, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 19, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 12, 0)

        Voltage = "1/10/3"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' 1/10/3 mirrors 1/3/3 in both its AddIt and AddVd groups.
        AddIt(TABLES, model, subdevice, Voltage, K, 19)
        AddIt(TABLES, model, subdevice, Voltage, K, 24)
        AddIt(TABLES, model, subdevice, Voltage, K, 33)
        AddIt(TABLES, model, subdevice, Voltage, K, 44)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)

        Voltage = "11/8/1"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' 11/8/1 matches 11/1/1 in every value.
        AddIt(TABLES, model, subdevice, Voltage, K, 24)
        AddIt(TABLES, model, subdevice, Voltage, K, 31)
        AddIt(TABLES, model, subdevice, Voltage, K, 41)
        AddIt(TABLES, model, subdevice, Voltage, K, 54)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 47, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 31, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 19, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 12, 0)

        Voltage = "11/9/3"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' 11/9/3 matches 11/3/3 in every value.
        AddIt(TABLES, model, subdevice, Voltage, K, 21)
        AddIt(TABLES, model, subdevice, Voltage, K, 26)
        AddIt(TABLES, model, subdevice, Voltage, K, 35)
        AddIt(TABLES, model, subdevice, Voltage, K, 46)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)

        Voltage = "13/3/1"
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        ' 13/3/1 is the last /1 key and again uses 24, 31, 41, 54.
        AddIt(TABLES, model, subdevice, Voltage, K, 24)
        AddIt(TABLES, model, subdevice, Voltage, K, 31)
        AddIt(TABLES, model, subdevice, Voltage, K, 41)
        AddIt(TABLES, model, subdevice, Voltage, K, 54)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 47, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 31, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 19, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 12, 0)

        Voltage = "13/4/3"
        ' After this block the model table holds 17 voltage keys, each with a four-entry
        ' ArrayList.
        TABLES(model).add(Voltage, New ArrayList) 'For the NoL and Sn equation.
        TABLES(model).item(Voltage).add(1)
        TABLES(model).item(Voltage).add(1.5)
        TABLES(model).item(Voltage).add(2.5)
        TABLES(model).item(Voltage).add(4)   'maximum demand

        K = 0
        AddIt(TABLES, model, subdevice, Voltage, K, 21)
        AddIt(TABLES, model, subdevice, Voltage, K, 26)
        AddIt(TABLES, model, subdevice, Voltage, K, 35)
        AddIt(TABLES, model, subdevice, Voltage, K, 46)

        K = 0
        AddVd(TABLES, model, subdevice, Voltage, K, 40, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 27, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 16, 0)
        AddVd(TABLES, model, subdevice, Voltage, K, 10, 0)

        ' This point is reached only when every Add succeeded. A duplicate key ends the function
        ' with an exception instead, so callers cannot use the returned 0 to detect failure.
        Return 0
    End Function
#End Region


End Module
