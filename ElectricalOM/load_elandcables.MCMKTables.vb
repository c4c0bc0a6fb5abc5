' Fills a caller-supplied Hashtable with two nested tables and populates one of them with four
' keyed lists of numbers. Each key is handled in the same three steps: a 14-element ArrayList of
' ascending values is stored under the key in the "ElandMCMK_A" table, then 14 AddIt calls run
' with a counter reset to zero, then 14 AddVdOther calls run with the counter reset again. Both
' helpers get the outer Hashtable, both inner-table keys and the current key, so the later steps
' rely on the list already being stored under that key. The "ElandMCMK_B" table gets no entries
' directly in this code; it is handed to the helpers.
#Region "Expansion Module"
Imports DevExpress.XtraEditors
Imports System.ComponentModel.Design
Imports ExpandableGridView
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Partial Module load_elandcables

    ''' <summary>
    ''' Has no declared return type, so it returns Object, and every path that completes returns 0.
    ''' The calls use late binding on Hashtable entries, which needs Option Strict to be off. Any
    ''' failure from Add or from the helpers propagates to the caller, leaving TABLES partly filled.
    ''' </summary>
    Friend Function load_tablesElandMCMK(ByVal TABLES As Hashtable)

        ' These two strings are the keys of the inner tables in TABLES, and they are passed
        ' unchanged to every AddIt and AddVdOther call.
        Dim kindA As String = "ElandMCMK_A"
        Dim kindB As String = "ElandMCMK_B"

        ' Hashtable.Add throws ArgumentException if the key is already present, so a second call
        ' with the same TABLES fails here before anything else is added.
        TABLES.Add(kindA, New Hashtable)
        TABLES.Add(kindB, New Hashtable)
        ' The counter is passed to every helper call. It is set back to 0 before each run of 14
        ' calls, so each run starts from zero no matter where the previous run left it.
        Dim c As Integer = 0
        Dim oneHT As String = "1/1/1"
        ' The inner Hashtable is reached as Object, so add and item resolve at run time. The
        ' ArrayList stored here is then filled with 14 values in ascending order, from 1.5 to 240.
        TABLES(kindA).add(oneHT, New ArrayList)
        TABLES(kindA).item(oneHT).add(1.5)
        TABLES(kindA).item(oneHT).add(2.5)
        TABLES(kindA).item(oneHT).add(6)
        TABLES(kindA).item(oneHT).add(10)

        TABLES(kindA).item(oneHT).add(16)
        TABLES(kindA).item(oneHT).add(25)

        TABLES(kindA).item(oneHT).add(35)
        TABLES(kindA).item(oneHT).add(50)
        TABLES(kindA).item(oneHT).add(70)
        TABLES(kindA).item(oneHT).add(95)
        TABLES(kindA).item(oneHT).add(120)
        TABLES(kindA).item(oneHT).add(150)
        TABLES(kindA).item(oneHT).add(185)
        TABLES(kindA).item(oneHT).add(240)

        ' Fourteen AddIt calls follow, one per entry in the list above. For this key the values
        ' rise from 14 to 425.
        c = 0
        AddIt(TABLES, kindA, kindB, oneHT, c, 14)
        AddIt(TABLES, kindA, kindB, oneHT, c, 20)
        AddIt(TABLES, kindA, kindB, oneHT, c, 33)
        AddIt(TABLES, kindA, kindB, oneHT, c, 62)
        AddIt(TABLES, kindA, kindB, oneHT, c, 82)
        AddIt(TABLES, kindA, kindB, oneHT, c, 107)
        AddIt(TABLES, kindA, kindB, oneHT, c, 135)
        AddIt(TABLES, kindA, kindB, oneHT, c, 160)

        AddIt(TABLES, kindA, kindB, oneHT, c, 200)
        AddIt(TABLES, kindA, kindB, oneHT, c, 245)

        AddIt(TABLES, kindA, kindB, oneHT, c, 280)
        AddIt(TABLES, kindA, kindB, oneHT, c, 320)
        AddIt(TABLES, kindA, kindB, oneHT, c, 365)
        AddIt(TABLES, kindA, kindB, oneHT, c, 425)

        ' The counter is reset again before the AddVdOther run, whose first arguments fall from
        ' 14.48 to 0.09. The second-to-last argument is 0 in all 56 AddVdOther calls in this
        ' function.
        c = 0
        ' For keys "1/1/1" and "24/1/1" the last argument is the literal 2.
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 14.48, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 8.87, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 3.69, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 2.19, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 1.38, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 0.87, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 0.63, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 0.46, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 0.32, 0, 2)

        AddVdOther(TABLES, kindA, kindB, oneHT, c, 0.23, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 0.18, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 0.15, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 0.12, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneHT, c, 0.09, 0, 2)
        ' The second key gets a list with the same 14 values as "1/1/1", in the same order.
        Dim oneTPLHT As String = "1/2/3"
        TABLES(kindA).add(oneTPLHT, New ArrayList)
        TABLES(kindA).item(oneTPLHT).add(1.5)
        TABLES(kindA).item(oneTPLHT).add(2.5)
        TABLES(kindA).item(oneTPLHT).add(6)
        TABLES(kindA).item(oneTPLHT).add(10)

        TABLES(kindA).item(oneTPLHT).add(16)
        TABLES(kindA).item(oneTPLHT).add(25)

        TABLES(kindA).item(oneTPLHT).add(35)
        TABLES(kindA).item(oneTPLHT).add(50)
        TABLES(kindA).item(oneTPLHT).add(70)
        TABLES(kindA).item(oneTPLHT).add(95)
        TABLES(kindA).item(oneTPLHT).add(120)
        TABLES(kindA).item(oneTPLHT).add(150)
        TABLES(kindA).item(oneTPLHT).add(185)
        TABLES(kindA).item(oneTPLHT).add(240)
        ' This AddIt run passes the same 14 values as the "1/1/1" run. The "24/2/3" run below does
        ' the same.
        c = 0
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 14)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 20)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 33)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 62)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 82)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 107)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 135)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 160)

        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 200)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 245)

        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 280)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 320)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 365)
        AddIt(TABLES, kindA, kindB, oneTPLHT, c, 425)

        c = 0
        ' Math.Sign(3) evaluates to 1, so for "1/2/3" and "24/2/3" the last argument is 1 rather
        ' than the 2 used for the other two keys. The first arguments are the same 14 values used
        ' for every key.
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 14.48, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 8.87, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 3.69, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 2.19, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 1.38, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 0.87, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 0.63, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 0.46, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 0.32, 0, Math.Sign(3))

        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 0.23, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 0.18, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 0.15, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 0.12, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLHT, c, 0.09, 0, Math.Sign(3))
        ' The third key's list again holds the same 14 values.
        Dim oneSPHT As String = "24/1/1"
        TABLES(kindA).add(oneSPHT, New ArrayList)
        TABLES(kindA).item(oneSPHT).add(1.5)
        TABLES(kindA).item(oneSPHT).add(2.5)
        TABLES(kindA).item(oneSPHT).add(6)
        TABLES(kindA).item(oneSPHT).add(10)

        TABLES(kindA).item(oneSPHT).add(16)
        TABLES(kindA).item(oneSPHT).add(25)

        TABLES(kindA).item(oneSPHT).add(35)
        TABLES(kindA).item(oneSPHT).add(50)
        TABLES(kindA).item(oneSPHT).add(70)
        TABLES(kindA).item(oneSPHT).add(95)
        TABLES(kindA).item(oneSPHT).add(120)
        TABLES(kindA).item(oneSPHT).add(150)
        TABLES(kindA).item(oneSPHT).add(185)
        TABLES(kindA).item(oneSPHT).add(240)
        c = 0
        ' Only this key uses a different AddIt sequence. The values rise from 26 to 480 and are
        ' larger at every position than the 14…425 run used for the other three keys. For example,
        ' the first call passes 26 here against 14 elsewhere, and the last passes 480 against 425.
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 26)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 35)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 57)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 77)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 100)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 130)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 160)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 190)

        AddIt(TABLES, kindA, kindB, oneSPHT, c, 240)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 285)

        AddIt(TABLES, kindA, kindB, oneSPHT, c, 325)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 370)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 420)
        AddIt(TABLES, kindA, kindB, oneSPHT, c, 480)

        c = 0
        ' This run is identical to the "1/1/1" run, including the final argument of 2.
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 14.48, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 8.87, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 3.69, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 2.19, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 1.38, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 0.87, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 0.63, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 0.46, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 0.32, 0, 2)

        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 0.23, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 0.18, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 0.15, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 0.12, 0, 2)
        AddVdOther(TABLES, kindA, kindB, oneSPHT, c, 0.09, 0, 2)
        ' The fourth key repeats the three-step pattern: list, AddIt run, then AddVdOther run.
        ' Because Hashtable.Add is used, each key string has to be distinct within the
        ' "ElandMCMK_A" table, or an ArgumentException is thrown.
        Dim oneTPLSPHT As String = "24/2/3"
        TABLES(kindA).add(oneTPLSPHT, New ArrayList)
        TABLES(kindA).item(oneTPLSPHT).add(1.5)
        TABLES(kindA).item(oneTPLSPHT).add(2.5)
        TABLES(kindA).item(oneTPLSPHT).add(6)
        TABLES(kindA).item(oneTPLSPHT).add(10)

        TABLES(kindA).item(oneTPLSPHT).add(16)
        TABLES(kindA).item(oneTPLSPHT).add(25)

        TABLES(kindA).item(oneTPLSPHT).add(35)
        TABLES(kindA).item(oneTPLSPHT).add(50)
        TABLES(kindA).item(oneTPLSPHT).add(70)
        TABLES(kindA).item(oneTPLSPHT).add(95)
        TABLES(kindA).item(oneTPLSPHT).add(120)
        TABLES(kindA).item(oneTPLSPHT).add(150)
        TABLES(kindA).item(oneTPLSPHT).add(185)
        TABLES(kindA).item(oneTPLSPHT).add(240)
        c = 0
        ' This run uses the same 14 values as "1/1/1" and "1/2/3", not the larger run used for
        ' "24/1/1".
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 14)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 20)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 33)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 62)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 82)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 107)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 135)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 160)

        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 200)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 245)

        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 280)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 320)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 365)
        AddIt(TABLES, kindA, kindB, oneTPLSPHT, c, 425)
        c = 0
        ' As for "1/2/3", the last argument evaluates to 1 because of Math.Sign(3).
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 14.48, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 8.87, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 3.69, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 2.19, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 1.38, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 0.87, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 0.63, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 0.46, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 0.32, 0, Math.Sign(3))

        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 0.23, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 0.18, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 0.15, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 0.12, 0, Math.Sign(3))
        AddVdOther(TABLES, kindA, kindB, oneTPLSPHT, c, 0.09, 0, Math.Sign(3))
        ' The constant 0 is returned whatever the helpers did, so the result does not indicate
        ' success. The tables themselves are returned through the TABLES object the caller passed
        ' in.
        Return 0
    End Function
End Module
#End Region
