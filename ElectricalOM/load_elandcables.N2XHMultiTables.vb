' Fills a shared Hashtable with the tables for one multicore cable family, under two new top-level
' keys. Each of four filter strings gets an ArrayList of 17 cross-sections in ascending order,
' then 17 AddIt calls and 17 AddVdOther calls whose values line up with those sizes by position.
' The two in-air sections share one set of current values and the two in-ground sections share
' another, while all four pass the same per-size values to AddVdOther. Single-phase and
' three-phase sections differ only in their filter key and in the last factor passed to
' AddVdOther, which is 2 or Sqrt(3).
Imports Newtonsoft.Json
Imports ElectricalOMCommon

Partial Module load_elandcables


    ''' <summary>
    ''' Has no As clause, so it returns Object, and the result is always 0. Calling it a second time
    ''' on the same TABLES throws, because Hashtable.Add rejects the keys already added by the first
    ''' call.
    ''' </summary>
    Friend Function load_tablesElandN2XH_Multicore(ByVal TABLES As Hashtable)

        ' Key names the table that gets one size list per filter. KeyB names a second table that
        ' is created empty here and is only ever passed on to AddIt and AddVdOther.
        Dim Key As String
        Dim KeyB As String
        'ELAND_N2XH_multicore
        Key = "ElandN2XHM_A"
        KeyB = "ElandN2XHM_B"

        ' Both keys are added with Add rather than by assignment, so TABLES must not already
        ' contain either name.
        TABLES.Add(Key, New Hashtable)
        TABLES.Add(KeyB, New Hashtable)

        ' Position counter handed to every AddIt and AddVdOther call. It is set back to 0 before
        ' each run of 17 calls, so every run starts level with the first size in the current list.
        Dim kk As Integer = 0
        ' Filter is the inner key for one section. The same string is used for the size list and
        ' for the helper calls that follow it, which is what ties a run of values to that section.
        Dim Filter As String
        'installation at air 60C 

        Filter = "1/1/1"
        ' TABLES.Item(Key) is typed Object, so this .add and the .item lookups below are
        ' late-bound and depend on Option Strict being off. The nested Add throws if the same
        ' filter string is added twice.
        TABLES.Item(Key).add(Filter, New ArrayList)
        TABLES.Item(Key).item(Filter).add(1.5)
        TABLES.Item(Key).item(Filter).add(2.5)
        TABLES.Item(Key).item(Filter).add(4)
        TABLES.Item(Key).item(Filter).add(6)
        TABLES.Item(Key).item(Filter).add(10)
        TABLES.Item(Key).item(Filter).add(16)
        TABLES.Item(Key).item(Filter).add(25)
        TABLES.Item(Key).item(Filter).add(35)
        TABLES.Item(Key).item(Filter).add(50)
        TABLES.Item(Key).item(Filter).add(70)
        TABLES.Item(Key).item(Filter).add(95)
        TABLES.Item(Key).item(Filter).add(120)
        TABLES.Item(Key).item(Filter).add(150)
        TABLES.Item(Key).item(Filter).add(185)
        TABLES.Item(Key).item(Filter).add(240)
        TABLES.Item(Key).item(Filter).add(300)
        TABLES.Item(Key).item(Filter).add(400)

        ' The 17 values in this run match the 17 sizes above by position. For example, the first
        ' value, 24, stands level with 1.5, and the last, 746, stands level with 400. Adding or
        ' removing a size means adding or removing the call at the same position.
        kk = 0
        AddIt(TABLES, Key, KeyB, Filter, kk, 24)
        AddIt(TABLES, Key, KeyB, Filter, kk, 32)
        AddIt(TABLES, Key, KeyB, Filter, kk, 42)
        AddIt(TABLES, Key, KeyB, Filter, kk, 53)
        AddIt(TABLES, Key, KeyB, Filter, kk, 73)
        AddIt(TABLES, Key, KeyB, Filter, kk, 96)
        AddIt(TABLES, Key, KeyB, Filter, kk, 130)
        AddIt(TABLES, Key, KeyB, Filter, kk, 160)
        AddIt(TABLES, Key, KeyB, Filter, kk, 195)
        AddIt(TABLES, Key, KeyB, Filter, kk, 247)
        AddIt(TABLES, Key, KeyB, Filter, kk, 305)
        AddIt(TABLES, Key, KeyB, Filter, kk, 355)
        AddIt(TABLES, Key, KeyB, Filter, kk, 407)
        AddIt(TABLES, Key, KeyB, Filter, kk, 469)
        AddIt(TABLES, Key, KeyB, Filter, kk, 551)
        AddIt(TABLES, Key, KeyB, Filter, kk, 638)
        AddIt(TABLES, Key, KeyB, Filter, kk, 746)

        ' kk goes back to 0 so that this second run is counted from the first size again, not from
        ' where the AddIt run finished.
        kk = 0
        ' 0 * 24 evaluates to 0, so this argument is zero in every call in the file. The first
        ' value, 15.471, sits level with 1.5, and the values fall as the sizes rise, down to 0.06
        ' for 400. The last argument, 2, is used in both single-phase sections.
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 15.471, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 9.474, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 5.894, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 3.938, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 2.344, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 1.47, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.93, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.67, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.495, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.343, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.247, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.196, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.159, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.127, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.096, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.077, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.06, 0 * 24, 2)

        '/////////3ph

        Filter = "1/2/3"
        ' This three-phase in-air section repeats the single-phase in-air sizes and AddIt values
        ' unchanged. Only the filter key differs here, and the factor in the AddVdOther run below.
        TABLES.Item(Key).add(Filter, New ArrayList)
        TABLES.Item(Key).item(Filter).add(1.5)
        TABLES.Item(Key).item(Filter).add(2.5)
        TABLES.Item(Key).item(Filter).add(4)
        TABLES.Item(Key).item(Filter).add(6)
        TABLES.Item(Key).item(Filter).add(10)
        TABLES.Item(Key).item(Filter).add(16)
        TABLES.Item(Key).item(Filter).add(25)
        TABLES.Item(Key).item(Filter).add(35)
        TABLES.Item(Key).item(Filter).add(50)
        TABLES.Item(Key).item(Filter).add(70)
        TABLES.Item(Key).item(Filter).add(95)
        TABLES.Item(Key).item(Filter).add(120)
        TABLES.Item(Key).item(Filter).add(150)
        TABLES.Item(Key).item(Filter).add(185)
        TABLES.Item(Key).item(Filter).add(240)
        TABLES.Item(Key).item(Filter).add(300)
        TABLES.Item(Key).item(Filter).add(400)

        kk = 0
        AddIt(TABLES, Key, KeyB, Filter, kk, 24)
        AddIt(TABLES, Key, KeyB, Filter, kk, 32)
        AddIt(TABLES, Key, KeyB, Filter, kk, 42)
        AddIt(TABLES, Key, KeyB, Filter, kk, 53)
        AddIt(TABLES, Key, KeyB, Filter, kk, 73)
        AddIt(TABLES, Key, KeyB, Filter, kk, 96)
        AddIt(TABLES, Key, KeyB, Filter, kk, 130)
        AddIt(TABLES, Key, KeyB, Filter, kk, 160)
        AddIt(TABLES, Key, KeyB, Filter, kk, 195)
        AddIt(TABLES, Key, KeyB, Filter, kk, 247)
        AddIt(TABLES, Key, KeyB, Filter, kk, 305)
        AddIt(TABLES, Key, KeyB, Filter, kk, 355)
        AddIt(TABLES, Key, KeyB, Filter, kk, 407)
        AddIt(TABLES, Key, KeyB, Filter, kk, 469)
        AddIt(TABLES, Key, KeyB, Filter, kk, 551)
        AddIt(TABLES, Key, KeyB, Filter, kk, 638)
        AddIt(TABLES, Key, KeyB, Filter, kk, 746)

        kk = 0
        ' Same 17 per-size values as the single-phase run, but the last argument is
        ' System.Math.Sqrt(3), about 1.732, instead of 2. That factor is the only argument that
        ' tells the two in-air AddVdOther runs apart.
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 15.471, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 9.474, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 5.894, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 3.938, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 2.344, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 1.47, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.93, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.67, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.495, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.343, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.247, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.196, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.159, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.127, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.096, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.077, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.06, 0 * 24, System.Math.Sqrt(3))


        '/////installed in ground temp 20 soil th=1
        '/////////1ph
        Filter = "24/1/1"
        ' The in-ground sections reuse the same 17 sizes, so each of their runs also has to stay
        ' exactly 17 calls long to keep positions matched.
        TABLES.Item(Key).add(Filter, New ArrayList)
        TABLES.Item(Key).item(Filter).add(1.5)
        TABLES.Item(Key).item(Filter).add(2.5)
        TABLES.Item(Key).item(Filter).add(4)
        TABLES.Item(Key).item(Filter).add(6)
        TABLES.Item(Key).item(Filter).add(10)
        TABLES.Item(Key).item(Filter).add(16)
        TABLES.Item(Key).item(Filter).add(25)
        TABLES.Item(Key).item(Filter).add(35)
        TABLES.Item(Key).item(Filter).add(50)
        TABLES.Item(Key).item(Filter).add(70)
        TABLES.Item(Key).item(Filter).add(95)
        TABLES.Item(Key).item(Filter).add(120)
        TABLES.Item(Key).item(Filter).add(150)
        TABLES.Item(Key).item(Filter).add(185)
        TABLES.Item(Key).item(Filter).add(240)
        TABLES.Item(Key).item(Filter).add(300)
        TABLES.Item(Key).item(Filter).add(400)

        kk = 0
        ' The in-ground current values differ from the in-air ones at every size. For example, 1.5
        ' gets 30 here against 24 in air, and 400 gets 653 against 746. They rise with size, with
        ' a jump from 411 at 185 to 511 at 240.
        AddIt(TABLES, Key, KeyB, Filter, kk, 30)
        AddIt(TABLES, Key, KeyB, Filter, kk, 40)
        AddIt(TABLES, Key, KeyB, Filter, kk, 52)
        AddIt(TABLES, Key, KeyB, Filter, kk, 64)
        AddIt(TABLES, Key, KeyB, Filter, kk, 86)
        AddIt(TABLES, Key, KeyB, Filter, kk, 111)
        AddIt(TABLES, Key, KeyB, Filter, kk, 143)
        AddIt(TABLES, Key, KeyB, Filter, kk, 173)
        AddIt(TABLES, Key, KeyB, Filter, kk, 205)
        AddIt(TABLES, Key, KeyB, Filter, kk, 252)
        AddIt(TABLES, Key, KeyB, Filter, kk, 303)
        AddIt(TABLES, Key, KeyB, Filter, kk, 346)
        AddIt(TABLES, Key, KeyB, Filter, kk, 390)
        AddIt(TABLES, Key, KeyB, Filter, kk, 411)
        AddIt(TABLES, Key, KeyB, Filter, kk, 511)
        AddIt(TABLES, Key, KeyB, Filter, kk, 580)
        AddIt(TABLES, Key, KeyB, Filter, kk, 653)

        kk = 0
        ' This run is identical to the single-phase in-air AddVdOther run: same values, zero
        ' argument and factor 2. Only the filter key differs.
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 15.471, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 9.474, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 5.894, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 3.938, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 2.344, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 1.47, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.93, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.67, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.495, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.343, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.247, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.196, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.159, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.127, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.096, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.077, 0 * 24, 2)
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.06, 0 * 24, 2)


        '/////////3ph
        Filter = "24/2/3"
        ' This three-phase in-ground section pairs with "24/2/3" and repeats the "24/1/1" sizes
        ' and AddIt values unchanged.
        TABLES.Item(Key).add(Filter, New ArrayList)
        TABLES.Item(Key).item(Filter).add(1.5)
        TABLES.Item(Key).item(Filter).add(2.5)
        TABLES.Item(Key).item(Filter).add(4)
        TABLES.Item(Key).item(Filter).add(6)
        TABLES.Item(Key).item(Filter).add(10)
        TABLES.Item(Key).item(Filter).add(16)
        TABLES.Item(Key).item(Filter).add(25)
        TABLES.Item(Key).item(Filter).add(35)
        TABLES.Item(Key).item(Filter).add(50)
        TABLES.Item(Key).item(Filter).add(70)
        TABLES.Item(Key).item(Filter).add(95)
        TABLES.Item(Key).item(Filter).add(120)
        TABLES.Item(Key).item(Filter).add(150)
        TABLES.Item(Key).item(Filter).add(185)
        TABLES.Item(Key).item(Filter).add(240)
        TABLES.Item(Key).item(Filter).add(300)
        TABLES.Item(Key).item(Filter).add(400)

        kk = 0
        AddIt(TABLES, Key, KeyB, Filter, kk, 30)
        AddIt(TABLES, Key, KeyB, Filter, kk, 40)
        AddIt(TABLES, Key, KeyB, Filter, kk, 52)
        AddIt(TABLES, Key, KeyB, Filter, kk, 64)
        AddIt(TABLES, Key, KeyB, Filter, kk, 86)
        AddIt(TABLES, Key, KeyB, Filter, kk, 111)
        AddIt(TABLES, Key, KeyB, Filter, kk, 143)
        AddIt(TABLES, Key, KeyB, Filter, kk, 173)
        AddIt(TABLES, Key, KeyB, Filter, kk, 205)
        AddIt(TABLES, Key, KeyB, Filter, kk, 252)
        AddIt(TABLES, Key, KeyB, Filter, kk, 303)
        AddIt(TABLES, Key, KeyB, Filter, kk, 346)
        AddIt(TABLES, Key, KeyB, Filter, kk, 390)
        AddIt(TABLES, Key, KeyB, Filter, kk, 411)
        AddIt(TABLES, Key, KeyB, Filter, kk, 511)
        AddIt(TABLES, Key, KeyB, Filter, kk, 580)
        AddIt(TABLES, Key, KeyB, Filter, kk, 653)

        kk = 0
        ' Same values as the in-ground single-phase run with factor Sqrt(3). This mirrors the
        ' pairing of the in-air sections, so all four sections share the per-size list passed to
        ' AddVdOther.
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 15.471, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 9.474, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 5.894, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 3.938, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 2.344, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 1.47, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.93, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.67, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.495, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.343, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.247, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.196, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.159, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.127, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.096, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.077, 0 * 24, System.Math.Sqrt(3))
        AddVdOther(TABLES, Key, KeyB, Filter, kk, 0.06, 0 * 24, System.Math.Sqrt(3))

        ' The return value is a constant. Callers get nothing from it about success; the work is
        ' in what was added to TABLES.
        Return 0
    End Function

End Module
