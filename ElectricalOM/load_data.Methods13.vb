' Fills the method table for method 13 by attaching parameter entries to fifteen existing entries,
' "M13_1" through "M13_15", that another part of the program must create first. Each entry gets
' the same set of keys: method, submethod, info code, phase, cable code, single-phase partner,
' references and category. Most values are shared, and the entries differ mainly in phase and
' cable code. At the end, M13_3 and M13_4 also get lookup tables keyed by cable code.
Imports System.ComponentModel
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon.cls_general
Imports System.Text.Json
Imports SchematicsVDF
Imports SmartThreadPool

Partial Public Module load_data
    ''' <summary>
    ''' Each methods("M13_n") is read through the Hashtable indexer, which returns Nothing for a
    ''' missing key. A late-bound add on that would throw NullReferenceException, so every key from
    ''' M13_1 to M13_15 must already hold an object with an add method before this runs.
    ''' </summary>
    Private Sub addMethods13(ByRef methods As Hashtable)


        ' In most cables a single-phase submethod (phase 1) is followed by a three-phase one
        ' (phase 3) with the same cable code. M13_5 is the only single-phase entry with no
        ' three-phase partner.
        methods("M13_1").add("method", 13)
        methods("M13_1").add("submethod", 1)
        methods("M13_1").add("info_code", "12_1")
        methods("M13_1").add("phase", 1)
        methods("M13_1").add("cable_code", "XLPE90/M/Cu")
        ' "1phase_sm" holds, as a string, the submethod number of the single-phase entry that uses
        ' this cable code. For a single-phase entry that is its own number. For example, M13_1
        ' stores "1", and its three-phase partner M13_2 also stores "1".
        methods("M13_1").add("1phase_sm", "1")
        methods("M13_1").add("reference", 13)
        methods("M13_1").add("reference17", "E")
        methods("M13_1").add("category", 6)

        methods("M13_2").add("method", 13)
        methods("M13_2").add("submethod", 2)
        methods("M13_2").add("info_code", "12_1")
        methods("M13_2").add("phase", 3)
        methods("M13_2").add("cable_code", "XLPE90/M/Cu")
        ' Three-phase entries point back to their single-phase partner. Here "1" refers to M13_1,
        ' which has the same cable code "XLPE90/M/Cu".
        methods("M13_2").add("1phase_sm", "1")
        methods("M13_2").add("reference", 13)
        methods("M13_2").add("reference17", "E")
        methods("M13_2").add("category", 6)

        methods("M13_3").add("method", 13)
        methods("M13_3").add("submethod", 3)
        methods("M13_3").add("info_code", "12_1")
        methods("M13_3").add("phase", 1)
        methods("M13_3").add("cable_code", "PVC70/M/Cu")
        methods("M13_3").add("1phase_sm", "3")
        methods("M13_3").add("reference", 13)
        methods("M13_3").add("reference17", "E")
        methods("M13_3").add("category", 6)

        methods("M13_4").add("method", 13)
        methods("M13_4").add("submethod", 4)
        methods("M13_4").add("info_code", "12_1")
        methods("M13_4").add("phase", 3)
        methods("M13_4").add("cable_code", "PVC70/M/Cu")
        methods("M13_4").add("1phase_sm", "3")
        methods("M13_4").add("reference", 13)
        methods("M13_4").add("reference17", "E")
        methods("M13_4").add("category", 6)

        ' This one stores "5" as its own single-phase reference, because no three-phase entry uses
        ' "TWINPVC70/M/Cu".
        methods("M13_5").add("method", 13)
        methods("M13_5").add("submethod", 5)
        methods("M13_5").add("info_code", "12_1")
        methods("M13_5").add("phase", 1)
        methods("M13_5").add("cable_code", "TWINPVC70/M/Cu")
        methods("M13_5").add("1phase_sm", "5")
        methods("M13_5").add("reference", 13)
        methods("M13_5").add("reference17", "E")
        methods("M13_5").add("category", 6)

        methods("M13_6").add("method", 13)
        methods("M13_6").add("submethod", 6)
        methods("M13_6").add("info_code", "12_1")
        methods("M13_6").add("phase", 1)
        methods("M13_6").add("cable_code", "SWAPVC70/M/Cu")
        methods("M13_6").add("1phase_sm", "6")
        methods("M13_6").add("reference", 13)
        methods("M13_6").add("reference17", "E")
        methods("M13_6").add("category", 6)

        methods("M13_7").add("method", 13)
        methods("M13_7").add("submethod", 7)
        methods("M13_7").add("info_code", "12_1")
        methods("M13_7").add("phase", 3)
        methods("M13_7").add("cable_code", "SWAPVC70/M/Cu")
        ' The next submethod number, 6, is used here because M13_5 has no pair. That is why the
        ' partner reference is "6" and not "7".
        methods("M13_7").add("1phase_sm", "6")
        methods("M13_7").add("reference", 13)
        methods("M13_7").add("reference17", "E")
        methods("M13_7").add("category", 6)

        methods("M13_8").add("method", 13)
        methods("M13_8").add("submethod", 8)
        methods("M13_8").add("info_code", "12_1")
        methods("M13_8").add("phase", 1)
        methods("M13_8").add("cable_code", "XLPE90NA/M/Cu")
        methods("M13_8").add("1phase_sm", "8")
        methods("M13_8").add("reference", 13)
        methods("M13_8").add("reference17", "E")
        methods("M13_8").add("category", 6)

        methods("M13_9").add("method", 13)
        methods("M13_9").add("submethod", 9)
        methods("M13_9").add("info_code", "12_1")
        methods("M13_9").add("phase", 3)
        methods("M13_9").add("cable_code", "XLPE90NA/M/Cu")
        methods("M13_9").add("1phase_sm", "8")
        methods("M13_9").add("reference", 13)
        methods("M13_9").add("reference17", "E")
        methods("M13_9").add("category", 6)


        ' From this entry on, the cable codes end in "/Al" instead of "/Cu". The phase-1/phase-3
        ' pairing continues in the same way, ending with M13_14 and M13_15.
        methods("M13_10").add("method", 13)
        methods("M13_10").add("submethod", 10)
        methods("M13_10").add("info_code", "12_1")
        methods("M13_10").add("phase", 1)
        methods("M13_10").add("cable_code", "XLPE90/M/Al")
        methods("M13_10").add("1phase_sm", "10")
        methods("M13_10").add("reference", 13)
        methods("M13_10").add("reference17", "E")
        methods("M13_10").add("category", 6)

        methods("M13_11").add("method", 13)
        methods("M13_11").add("submethod", 11)
        methods("M13_11").add("info_code", "12_1")
        methods("M13_11").add("phase", 3)
        methods("M13_11").add("cable_code", "XLPE90/M/Al")
        methods("M13_11").add("1phase_sm", "10")
        methods("M13_11").add("reference", 13)
        methods("M13_11").add("reference17", "E")
        methods("M13_11").add("category", 6)

        methods("M13_12").add("method", 13)
        methods("M13_12").add("submethod", 12)
        methods("M13_12").add("info_code", "12_1")
        methods("M13_12").add("phase", 1)
        methods("M13_12").add("cable_code", "SWAPVC70/M/Al")
        methods("M13_12").add("1phase_sm", "12")
        methods("M13_12").add("reference", 13)
        methods("M13_12").add("reference17", "E")
        methods("M13_12").add("category", 6)

        methods("M13_13").add("method", 13)
        methods("M13_13").add("submethod", 13)
        methods("M13_13").add("info_code", "12_1")
        methods("M13_13").add("phase", 3)
        methods("M13_13").add("cable_code", "SWAPVC70/M/Al")
        methods("M13_13").add("1phase_sm", "12")
        methods("M13_13").add("reference", 13)
        methods("M13_13").add("reference17", "E")
        methods("M13_13").add("category", 6)

        methods("M13_14").add("method", 13)
        methods("M13_14").add("submethod", 14)
        methods("M13_14").add("info_code", "12_1")
        methods("M13_14").add("phase", 1)
        methods("M13_14").add("cable_code", "PVC70/M/Al")
        methods("M13_14").add("1phase_sm", "14")
        methods("M13_14").add("reference", 13)
        methods("M13_14").add("reference17", "E")
        methods("M13_14").add("category", 6)

        methods("M13_15").add("method", 13)
        methods("M13_15").add("submethod", 15)
        methods("M13_15").add("info_code", "12_1")
        methods("M13_15").add("phase", 3)
        methods("M13_15").add("cable_code", "PVC70/M/Al")
        methods("M13_15").add("1phase_sm", "14")
        methods("M13_15").add("reference", 13)
        methods("M13_15").add("reference17", "E")
        methods("M13_15").add("category", 6)

        Dim method As Integer = 13
        Dim submethod As Integer = 3
        ' The name is built by concatenation. With method 13 and submethod 3 it gives "M13_3",
        ' which is the entry filled above with cable code "PVC70/M/Cu".
        Dim methodName As String = "M" & method & "_" & submethod
        Dim table_values_codes As New Hashtable
        ' The key is a cable code and the value is a slash-separated string. Here M13_3 maps the
        ' cable code to "11/8/1".
        table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/8/1")
        Dim table_values_codes_1ph As New Hashtable
        table_values_codes_1ph.Add("PirelliLSXScreened/M/Cu", "11/8/1")
        ' These two tables hang off M13_3 as nested values, alongside its plain scalar keys.
        methods(methodName).add("table_values_codes", table_values_codes)
        methods(methodName).add("table_values_codes_1ph", table_values_codes_1ph)

        method = 13
        submethod = 4
        ' The method and submethod variables are reused, so methodName becomes "M13_4", the
        ' three-phase partner of M13_3.
        methodName = "M" & method & "_" & submethod
        ' table_values_codes gets a new Hashtable so that M13_4 has its own mapping, "11/9/3",
        ' separate from M13_3's "11/8/1".
        table_values_codes = New Hashtable
        table_values_codes.Add("PirelliLSXScreened/M/Cu", "11/9/3")
        methods(methodName).add("table_values_codes", table_values_codes)
        ' table_values_codes_1ph is not reassigned, so M13_4 receives the same Hashtable instance
        ' as M13_3. Any later change to one entry's single-phase table shows up in the other's.
        methods(methodName).add("table_values_codes_1ph", table_values_codes_1ph)

    End Sub
End Module
