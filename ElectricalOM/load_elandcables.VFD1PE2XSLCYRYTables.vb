' Builds two named tables of cable figures inside a Hashtable supplied by the caller. The table
' under tt receives, for eight layout keys of the form "a/b/c", the same fourteen-entry list of
' conductor sizes, plus one "in_cpc" size list; the table under ttt is created empty and is only
' handed on to the helpers. Each layout section creates its size list first, then makes one run of
' fourteen AddIt calls and one run of fourteen AddVdOther calls. Every helper call receives
' TABLES, both table names, the current key t and the counter idxd, so t is the only thing that
' ties a run to its key. The function can succeed only once per TABLES, because Hashtable.Add
' throws ArgumentException on a key that already exists.
Partial Module load_elandcables
    ''' <summary>
    ''' Fills TABLES in place. With no As clause the return type is Object, and the result is the
    ''' boxed Integer 0 whenever the function completes. If any Add throws, the exception
    ''' propagates, and whatever was already added to TABLES and its inner tables stays there.
    ''' </summary>
    Friend Function load_tablesEland_VFD_1PE_2XSLCYRY(ByVal TABLES As Hashtable)
        ' tt holds the name of the table that gets the size lists. It is passed to every AddIt and
        ' AddVdOther call.
        Dim tt As String
        ' ttt holds the name of the second table. This function never writes into that table
        ' itself; it only passes the name on to AddIt and AddVdOther.
        Dim ttt As String
        ' t holds the current layout key. It is reassigned at the start of each of the eight
        ' sections and is read by every Add, AddIt and AddVdOther call within that section.
        Dim t As String
        ' idxd is passed to every helper call, and it is set to 0 before each run of fourteen
        ' calls.
        Dim idxd As Integer

        ' Both names become keys of TABLES, so neither may match a key that TABLES already holds
        ' when the function is called.
        tt = "Eland_VFD-1PE-2XSLCYRY_A"
        ttt = "Eland_VFD-1PE-2XSLCYRY_B"

        ' These two Adds throw if either name is already present, so a repeated load into the same
        ' TABLES fails here, before any size list is written.
        TABLES.Add(tt, New Hashtable)
        TABLES.Add(ttt, New Hashtable)
        idxd = 0

        ' Each section starts by pointing t at a new layout key. All eight keys are distinct,
        ' which they must be, because adding a repeated key to the inner Hashtable would throw.
        t = "1/1/1"
        ' TABLES.Item returns Object, so .add and .item are late-bound calls on the inner
        ' Hashtable and ArrayList. This relies on Option Strict Off, and a misspelt member name
        ' fails only at run time, with a MissingMemberException.
        TABLES.Item(tt).add(t, New ArrayList)
        ' A literal such as 1.5 is boxed as Double, while whole numbers such as 4, 10 and 185 are
        ' boxed as Integer, so each size list holds both types. A search by Object equality, as
        ' done by ArrayList.IndexOf or Contains, will not match an Integer 4 against a Double 4.0.
        TABLES.Item(tt).item(t).add(1.5)
        TABLES.Item(tt).item(t).add(2.5)
        TABLES.Item(tt).item(t).add(4)
        TABLES.Item(tt).item(t).add(6)
        TABLES.Item(tt).item(t).add(10)
        TABLES.Item(tt).item(t).add(16)
        TABLES.Item(tt).item(t).add(25)
        TABLES.Item(tt).item(t).add(35)
        TABLES.Item(tt).item(t).add(50)
        TABLES.Item(tt).item(t).add(70)
        TABLES.Item(tt).item(t).add(95)
        TABLES.Item(tt).item(t).add(120)
        TABLES.Item(tt).item(t).add(150)
        TABLES.Item(tt).item(t).add(185)
        ' "in_cpc" is added only once, inside the first section, and lists the same fourteen sizes
        ' in the same order. It sits in the tt table next to the eight layout keys, so enumerating
        ' that table's keys yields nine entries, not eight.
        TABLES.Item(tt).add("in_cpc", New ArrayList)
        TABLES.Item(tt).item("in_cpc").add(1.5)
        TABLES.Item(tt).item("in_cpc").add(2.5)
        TABLES.Item(tt).item("in_cpc").add(4)
        TABLES.Item(tt).item("in_cpc").add(6)
        TABLES.Item(tt).item("in_cpc").add(10)
        TABLES.Item(tt).item("in_cpc").add(16)
        TABLES.Item(tt).item("in_cpc").add(25)
        TABLES.Item(tt).item("in_cpc").add(35)
        TABLES.Item(tt).item("in_cpc").add(50)
        TABLES.Item(tt).item("in_cpc").add(70)
        TABLES.Item(tt).item("in_cpc").add(95)
        TABLES.Item(tt).item("in_cpc").add(120)
        TABLES.Item(tt).item("in_cpc").add(150)
        TABLES.Item(tt).item("in_cpc").add(185)

        ' Resetting idxd before every run gives each run the same starting value, whatever the
        ' previous run left behind.
        idxd = 0

        ' Ratings are listed smallest conductor first, in the order of the size list above. The
        ' "1/1/1" and "1/2/3" runs are identical.
        ' The "3/…", "11/…" and "24/…" pairs also repeat their ratings, so check both members of a
        ' pair when correcting a figure.
        AddIt(TABLES, tt, ttt, t, idxd, 22)
        AddIt(TABLES, tt, ttt, t, idxd, 30)
        AddIt(TABLES, tt, ttt, t, idxd, 40)
        AddIt(TABLES, tt, ttt, t, idxd, 52)
        AddIt(TABLES, tt, ttt, t, idxd, 71)
        AddIt(TABLES, tt, ttt, t, idxd, 96)
        AddIt(TABLES, tt, ttt, t, idxd, 119)
        AddIt(TABLES, tt, ttt, t, idxd, 147)
        AddIt(TABLES, tt, ttt, t, idxd, 179)
        AddIt(TABLES, tt, ttt, t, idxd, 229)
        AddIt(TABLES, tt, ttt, t, idxd, 278)
        AddIt(TABLES, tt, ttt, t, idxd, 322)
        AddIt(TABLES, tt, ttt, t, idxd, 371)
        AddIt(TABLES, tt, ttt, t, idxd, 424)
        ' The AddVdOther run that follows has fourteen calls, the same count as the fourteen
        ' entries in the size list for t.
        idxd = 0
        ' Each call passes two figures and a trailing 1. In the "/1/1" sections the first figure
        ' falls steadily across the run, from 31 down to 0.23. The second figure is 0 for the
        ' first six calls and becomes non-zero at the seventh call, and the seventh size in the
        ' list is 25.
        AddVdOther(TABLES, tt, ttt, t, idxd, 31, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 19, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 12, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 7.9, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 4.7, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 2.9, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.85, 0.16, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.35, 0.151, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.99, 0.155, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.67, 0.15, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.5, 0.15, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.4, 0.145, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.32, 0.145, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.23, 0.145, 1)


        ' Each "/2/3" section shares its partner's AddIt ratings but not its AddVdOther figures.
        ' Every "/2/3" key gets the series beginning 27, 16, 10, and every "/1/1" key gets the
        ' series beginning 31, 19, 12, so a correction to either series has to be made in four
        ' sections.
        t = "1/2/3"
        ' Unlike the first section, this section adds no "in_cpc" list; only the key held in t
        ' receives a size list.
        TABLES.Item(tt).add(t, New ArrayList)
        TABLES.Item(tt).item(t).add(1.5)
        TABLES.Item(tt).item(t).add(2.5)
        TABLES.Item(tt).item(t).add(4)
        TABLES.Item(tt).item(t).add(6)
        TABLES.Item(tt).item(t).add(10)
        TABLES.Item(tt).item(t).add(16)
        TABLES.Item(tt).item(t).add(25)
        TABLES.Item(tt).item(t).add(35)
        TABLES.Item(tt).item(t).add(50)
        TABLES.Item(tt).item(t).add(70)
        TABLES.Item(tt).item(t).add(95)
        TABLES.Item(tt).item(t).add(120)
        TABLES.Item(tt).item(t).add(150)
        TABLES.Item(tt).item(t).add(185)
        idxd = 0

        AddIt(TABLES, tt, ttt, t, idxd, 22)
        AddIt(TABLES, tt, ttt, t, idxd, 30)
        AddIt(TABLES, tt, ttt, t, idxd, 40)
        AddIt(TABLES, tt, ttt, t, idxd, 52)
        AddIt(TABLES, tt, ttt, t, idxd, 71)
        AddIt(TABLES, tt, ttt, t, idxd, 96)
        AddIt(TABLES, tt, ttt, t, idxd, 119)
        AddIt(TABLES, tt, ttt, t, idxd, 147)
        AddIt(TABLES, tt, ttt, t, idxd, 179)
        AddIt(TABLES, tt, ttt, t, idxd, 229)
        AddIt(TABLES, tt, ttt, t, idxd, 278)
        AddIt(TABLES, tt, ttt, t, idxd, 322)
        AddIt(TABLES, tt, ttt, t, idxd, 371)
        AddIt(TABLES, tt, ttt, t, idxd, 424)
        ' This reset is needed because the AddIt run just above also received idxd.
        idxd = 0
        ' In this series the first figure falls from 27 to 0.22. As in the "/1/1" series, the
        ' second figure stays 0 through the sixth call and turns non-zero at the seventh, here
        ' with 0.14.
        AddVdOther(TABLES, tt, ttt, t, idxd, 27, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 16, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 10, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 6.8, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 4, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 2.5, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.6, 0.14, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.15, 0.135, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.86, 0.1351, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.59, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.43, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.34, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.28, 0.125, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.22, 0.125, 1)

        ' The "3/…" ratings are below the "1/…" ratings at every size, for example 19.5 against 22
        ' for the smallest size and 340 against 424 for the largest.
        t = "3/1/1"
        TABLES.Item(tt).add(t, New ArrayList)
        TABLES.Item(tt).item(t).add(1.5)
        TABLES.Item(tt).item(t).add(2.5)
        TABLES.Item(tt).item(t).add(4)
        TABLES.Item(tt).item(t).add(6)
        TABLES.Item(tt).item(t).add(10)
        TABLES.Item(tt).item(t).add(16)
        TABLES.Item(tt).item(t).add(25)
        TABLES.Item(tt).item(t).add(35)
        TABLES.Item(tt).item(t).add(50)
        TABLES.Item(tt).item(t).add(70)
        TABLES.Item(tt).item(t).add(95)
        TABLES.Item(tt).item(t).add(120)
        TABLES.Item(tt).item(t).add(150)
        TABLES.Item(tt).item(t).add(185)
        idxd = 0

        ' Ratings in every run rise strictly from call to call, here from 19.5 to 340. This
        ' matches the rising order of the size list, so a value inserted out of order would break
        ' that pattern.
        AddIt(TABLES, tt, ttt, t, idxd, 19.5)
        AddIt(TABLES, tt, ttt, t, idxd, 26)
        AddIt(TABLES, tt, ttt, t, idxd, 35)
        AddIt(TABLES, tt, ttt, t, idxd, 44)
        AddIt(TABLES, tt, ttt, t, idxd, 60)
        AddIt(TABLES, tt, ttt, t, idxd, 80)
        AddIt(TABLES, tt, ttt, t, idxd, 105)
        AddIt(TABLES, tt, ttt, t, idxd, 128)
        AddIt(TABLES, tt, ttt, t, idxd, 154)
        AddIt(TABLES, tt, ttt, t, idxd, 194)
        AddIt(TABLES, tt, ttt, t, idxd, 233)
        AddIt(TABLES, tt, ttt, t, idxd, 268)
        AddIt(TABLES, tt, ttt, t, idxd, 300)
        AddIt(TABLES, tt, ttt, t, idxd, 340)
        idxd = 0
        ' This run matches the AddVdOther run under "1/1/1" figure for figure, so it follows the
        ' "/1/1" series rule, not this group's ratings.
        AddVdOther(TABLES, tt, ttt, t, idxd, 31, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 19, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 12, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 7.9, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 4.7, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 2.9, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.85, 0.16, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.35, 0.151, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.99, 0.155, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.67, 0.15, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.5, 0.15, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.4, 0.145, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.32, 0.145, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.23, 0.145, 1)

        ' Same size list and same ratings as "3/1/1"; only the AddVdOther series below differs.
        t = "3/2/3"
        TABLES.Item(tt).add(t, New ArrayList)
        TABLES.Item(tt).item(t).add(1.5)
        TABLES.Item(tt).item(t).add(2.5)
        TABLES.Item(tt).item(t).add(4)
        TABLES.Item(tt).item(t).add(6)
        TABLES.Item(tt).item(t).add(10)
        TABLES.Item(tt).item(t).add(16)
        TABLES.Item(tt).item(t).add(25)
        TABLES.Item(tt).item(t).add(35)
        TABLES.Item(tt).item(t).add(50)
        TABLES.Item(tt).item(t).add(70)
        TABLES.Item(tt).item(t).add(95)
        TABLES.Item(tt).item(t).add(120)
        TABLES.Item(tt).item(t).add(150)
        TABLES.Item(tt).item(t).add(185)
        idxd = 0
        AddIt(TABLES, tt, ttt, t, idxd, 19.5)
        AddIt(TABLES, tt, ttt, t, idxd, 26)
        AddIt(TABLES, tt, ttt, t, idxd, 35)
        AddIt(TABLES, tt, ttt, t, idxd, 44)
        AddIt(TABLES, tt, ttt, t, idxd, 60)
        AddIt(TABLES, tt, ttt, t, idxd, 80)
        AddIt(TABLES, tt, ttt, t, idxd, 105)
        AddIt(TABLES, tt, ttt, t, idxd, 128)
        AddIt(TABLES, tt, ttt, t, idxd, 154)
        AddIt(TABLES, tt, ttt, t, idxd, 194)
        AddIt(TABLES, tt, ttt, t, idxd, 233)
        AddIt(TABLES, tt, ttt, t, idxd, 268)
        AddIt(TABLES, tt, ttt, t, idxd, 300)
        AddIt(TABLES, tt, ttt, t, idxd, 340)
        idxd = 0
        ' This is the "/2/3" series, identical to the run under "1/2/3".
        AddVdOther(TABLES, tt, ttt, t, idxd, 27, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 16, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 10, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 6.8, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 4, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 2.5, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.6, 0.14, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.15, 0.135, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.86, 0.1351, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.59, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.43, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.34, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.28, 0.125, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.22, 0.125, 1)


        ' The "11/…" ratings are the highest in the file, and each one is above the "1/…" figure
        ' for the same size: 23 against 22 at the first size, 456 against 424 at the last. Across
        ' all eight keys the order at every size is therefore "11/…", then "1/…", then "3/…", then
        ' "24/…".
        t = "11/1/1"
        TABLES.Item(tt).add(t, New ArrayList)
        TABLES.Item(tt).item(t).add(1.5)
        TABLES.Item(tt).item(t).add(2.5)
        TABLES.Item(tt).item(t).add(4)
        TABLES.Item(tt).item(t).add(6)
        TABLES.Item(tt).item(t).add(10)
        TABLES.Item(tt).item(t).add(16)
        TABLES.Item(tt).item(t).add(25)
        TABLES.Item(tt).item(t).add(35)
        TABLES.Item(tt).item(t).add(50)
        TABLES.Item(tt).item(t).add(70)
        TABLES.Item(tt).item(t).add(95)
        TABLES.Item(tt).item(t).add(120)
        TABLES.Item(tt).item(t).add(150)
        TABLES.Item(tt).item(t).add(185)

        idxd = 0
        ' This run climbs from 23 to 456 over the fourteen sizes.
        AddIt(TABLES, tt, ttt, t, idxd, 23)
        AddIt(TABLES, tt, ttt, t, idxd, 32)
        AddIt(TABLES, tt, ttt, t, idxd, 42)
        AddIt(TABLES, tt, ttt, t, idxd, 54)
        AddIt(TABLES, tt, ttt, t, idxd, 75)
        AddIt(TABLES, tt, ttt, t, idxd, 100)
        AddIt(TABLES, tt, ttt, t, idxd, 127)
        AddIt(TABLES, tt, ttt, t, idxd, 158)
        AddIt(TABLES, tt, ttt, t, idxd, 192)
        AddIt(TABLES, tt, ttt, t, idxd, 246)
        AddIt(TABLES, tt, ttt, t, idxd, 298)
        AddIt(TABLES, tt, ttt, t, idxd, 346)
        AddIt(TABLES, tt, ttt, t, idxd, 399)
        AddIt(TABLES, tt, ttt, t, idxd, 456)
        idxd = 0
        ' AddVdOther figures here depend only on the "/1/1" suffix, not on the leading "11", so
        ' they repeat the "1/1/1" series unchanged.
        AddVdOther(TABLES, tt, ttt, t, idxd, 31, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 19, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 12, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 7.9, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 4.7, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 2.9, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.85, 0.16, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.35, 0.151, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.99, 0.155, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.67, 0.15, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.5, 0.15, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.4, 0.145, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.32, 0.145, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.23, 0.145, 1)

        ' Mirrors "11/1/1" for the ratings; the "/2/3" AddVdOther series follows.
        t = "11/2/3"
        TABLES.Item(tt).add(t, New ArrayList)
        TABLES.Item(tt).item(t).add(1.5)
        TABLES.Item(tt).item(t).add(2.5)
        TABLES.Item(tt).item(t).add(4)
        TABLES.Item(tt).item(t).add(6)
        TABLES.Item(tt).item(t).add(10)
        TABLES.Item(tt).item(t).add(16)
        TABLES.Item(tt).item(t).add(25)
        TABLES.Item(tt).item(t).add(35)
        TABLES.Item(tt).item(t).add(50)
        TABLES.Item(tt).item(t).add(70)
        TABLES.Item(tt).item(t).add(95)
        TABLES.Item(tt).item(t).add(120)
        TABLES.Item(tt).item(t).add(150)
        TABLES.Item(tt).item(t).add(185)

        idxd = 0
        AddIt(TABLES, tt, ttt, t, idxd, 23)
        AddIt(TABLES, tt, ttt, t, idxd, 32)
        AddIt(TABLES, tt, ttt, t, idxd, 42)
        AddIt(TABLES, tt, ttt, t, idxd, 54)
        AddIt(TABLES, tt, ttt, t, idxd, 75)
        AddIt(TABLES, tt, ttt, t, idxd, 100)
        AddIt(TABLES, tt, ttt, t, idxd, 127)
        AddIt(TABLES, tt, ttt, t, idxd, 158)
        AddIt(TABLES, tt, ttt, t, idxd, 192)
        AddIt(TABLES, tt, ttt, t, idxd, 246)
        AddIt(TABLES, tt, ttt, t, idxd, 298)
        AddIt(TABLES, tt, ttt, t, idxd, 346)
        AddIt(TABLES, tt, ttt, t, idxd, 399)
        AddIt(TABLES, tt, ttt, t, idxd, 456)
        idxd = 0
        ' This is the "/2/3" series again, unchanged from the "1/2/3" and "3/2/3" sections.
        AddVdOther(TABLES, tt, ttt, t, idxd, 27, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 16, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 10, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 6.8, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 4, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 2.5, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.6, 0.14, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.15, 0.135, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.86, 0.1351, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.59, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.43, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.34, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.28, 0.125, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.22, 0.125, 1)

        ' The "24/…" ratings are the lowest in the file and fall below the "3/…" ratings at every
        ' size.
        t = "24/1/1"
        TABLES.Item(tt).add(t, New ArrayList)
        TABLES.Item(tt).item(t).add(1.5)
        TABLES.Item(tt).item(t).add(2.5)
        TABLES.Item(tt).item(t).add(4)
        TABLES.Item(tt).item(t).add(6)
        TABLES.Item(tt).item(t).add(10)
        TABLES.Item(tt).item(t).add(16)
        TABLES.Item(tt).item(t).add(25)
        TABLES.Item(tt).item(t).add(35)
        TABLES.Item(tt).item(t).add(50)
        TABLES.Item(tt).item(t).add(70)
        TABLES.Item(tt).item(t).add(95)
        TABLES.Item(tt).item(t).add(120)
        TABLES.Item(tt).item(t).add(150)
        TABLES.Item(tt).item(t).add(185)

        idxd = 0
        ' The gap to "3/1/1" widens as size grows: at the smallest size 18 is 1.5 below 19.5,
        ' while at the largest 243 is 97 below 340.
        AddIt(TABLES, tt, ttt, t, idxd, 18)
        AddIt(TABLES, tt, ttt, t, idxd, 24)
        AddIt(TABLES, tt, ttt, t, idxd, 30)
        AddIt(TABLES, tt, ttt, t, idxd, 38)
        AddIt(TABLES, tt, ttt, t, idxd, 50)
        AddIt(TABLES, tt, ttt, t, idxd, 64)
        AddIt(TABLES, tt, ttt, t, idxd, 82)
        AddIt(TABLES, tt, ttt, t, idxd, 98)
        AddIt(TABLES, tt, ttt, t, idxd, 116)
        AddIt(TABLES, tt, ttt, t, idxd, 143)
        AddIt(TABLES, tt, ttt, t, idxd, 169)
        AddIt(TABLES, tt, ttt, t, idxd, 192)
        AddIt(TABLES, tt, ttt, t, idxd, 217)
        AddIt(TABLES, tt, ttt, t, idxd, 243)
        idxd = 0
        ' This is the "/1/1" series once more, so all four "/1/1" keys carry identical AddVdOther
        ' figures.
        AddVdOther(TABLES, tt, ttt, t, idxd, 31, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 19, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 12, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 7.9, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 4.7, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 2.9, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.85, 0.16, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.35, 0.151, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.99, 0.155, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.67, 0.15, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.5, 0.15, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.4, 0.145, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.32, 0.145, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.23, 0.145, 1)

        ' This is the last section. Once it completes, the tt table holds nine keys, and each of
        ' the eight layout keys has a fourteen-entry size list.
        t = "24/2/3"
        TABLES.Item(tt).add(t, New ArrayList)
        TABLES.Item(tt).item(t).add(1.5)
        TABLES.Item(tt).item(t).add(2.5)
        TABLES.Item(tt).item(t).add(4)
        TABLES.Item(tt).item(t).add(6)
        TABLES.Item(tt).item(t).add(10)
        TABLES.Item(tt).item(t).add(16)
        TABLES.Item(tt).item(t).add(25)
        TABLES.Item(tt).item(t).add(35)
        TABLES.Item(tt).item(t).add(50)
        TABLES.Item(tt).item(t).add(70)
        TABLES.Item(tt).item(t).add(95)
        TABLES.Item(tt).item(t).add(120)
        TABLES.Item(tt).item(t).add(150)
        TABLES.Item(tt).item(t).add(185)

        idxd = 0
        ' These ratings are identical to those of "24/1/1".
        AddIt(TABLES, tt, ttt, t, idxd, 18)
        AddIt(TABLES, tt, ttt, t, idxd, 24)
        AddIt(TABLES, tt, ttt, t, idxd, 30)
        AddIt(TABLES, tt, ttt, t, idxd, 38)
        AddIt(TABLES, tt, ttt, t, idxd, 50)
        AddIt(TABLES, tt, ttt, t, idxd, 64)
        AddIt(TABLES, tt, ttt, t, idxd, 82)
        AddIt(TABLES, tt, ttt, t, idxd, 98)
        AddIt(TABLES, tt, ttt, t, idxd, 116)
        AddIt(TABLES, tt, ttt, t, idxd, 143)
        AddIt(TABLES, tt, ttt, t, idxd, 169)
        AddIt(TABLES, tt, ttt, t, idxd, 192)
        AddIt(TABLES, tt, ttt, t, idxd, 217)
        AddIt(TABLES, tt, ttt, t, idxd, 243)
        idxd = 0
        ' This is the fourth and last copy of the "/2/3" series.
        AddVdOther(TABLES, tt, ttt, t, idxd, 27, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 16, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 10, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 6.8, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 4, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 2.5, 0, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.6, 0.14, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 1.15, 0.135, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.86, 0.1351, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.59, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.43, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.34, 0.13, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.28, 0.125, 1)
        AddVdOther(TABLES, tt, ttt, t, idxd, 0.22, 0.125, 1)


        ' This line is reached only if every Add and every helper call returned without throwing;
        ' the value 0 carries no count or other status.
        Return 0


    End Function
End Module
