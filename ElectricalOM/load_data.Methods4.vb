' Registers the method-4 cable installation descriptors in a shared Hashtable keyed by codes of
' the form "D4_n", where each descriptor is itself a Hashtable of named properties. Entries D4_1
' to D4_4 are filled into Hashtables that must already be in the table. Entries D4_5 to D4_10 are
' created here, and only when ElectricalCalc is True. Those later entries also carry two lookup
' tables that map a cable code string to a slash-separated code string. All access to the nested
' tables is late-bound through Object, so the code relies on Option Strict being off.
Imports GARVAVIKConnectionCore
Imports System.Web
Imports Newtonsoft.Json
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ELOBS
Imports JalnoRix
Imports MiviTro.Geometry
Imports ELOOS
Imports DevExpress.Utils

Partial Public Module load_data

    ''' <summary>
    ''' Precondition: keys D4_1 to D4_4 must already hold Hashtables, because each is dereferenced
    ''' without a check. A missing key yields Nothing, and the late-bound .add then fails. Every
    ''' property is written with Hashtable.Add, which throws on a key that is already present, so a
    ''' descriptor can be filled only once.
    ''' </summary>
    Private Sub addMethods4(ByRef methods As Hashtable)
        ' D4_1 and D4_2 differ only in submethod and phase (1 and 3). D4_3 and D4_4 form the same
        ' kind of pair, with the XLPE cable code.
        methods("D4_1").add("method", 4)
        methods("D4_1").add("submethod", 1)
        methods("D4_1").add("info_code", "4_1")
        methods("D4_1").add("phase", 1)
        methods("D4_1").add("cable_code", "PVC70/S/Cu")
        ' 1phase_sm is a string holding the submethod number of the single-phase member of the
        ' pair. Here it is "1", which D4_2 repeats so the three-phase entry can find D4_1.
        methods("D4_1").add("1phase_sm", "1")
        methods("D4_1").add("reference", 4)
        methods("D4_1").add("reference17", "A")
        methods("D4_1").add("category", 2)
        ' Settings maps an option name to an ArrayList of choices, and Settings_en mirrors it in
        ' English in the same order. Index i of one list matches index i of the other, so both
        ' lists must be kept aligned when a choice is added.
        methods("D4_1").add("Settings", New Hashtable)
        methods("D4_1").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("D4_1").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("D4_1").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods("D4_1").add("Settings_en", New Hashtable)
        methods("D4_1").item("Settings_en").add("Conduit", New ArrayList)
        methods("D4_1").item("Settings_en").item("Conduit").add("Plastic")
        methods("D4_1").item("Settings_en").item("Conduit").add("Metallic")

        methods("D4_2").add("method", 4)
        methods("D4_2").add("submethod", 2)
        methods("D4_2").add("info_code", "4_1")
        methods("D4_2").add("phase", 3)
        methods("D4_2").add("cable_code", "PVC70/S/Cu")
        methods("D4_2").add("1phase_sm", "1")
        methods("D4_2").add("reference", 4)
        methods("D4_2").add("reference17", "A")
        methods("D4_2").add("category", 2)
        methods("D4_2").add("Settings", New Hashtable)
        methods("D4_2").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("D4_2").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("D4_2").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods("D4_2").add("Settings_en", New Hashtable)
        methods("D4_2").item("Settings_en").add("Conduit", New ArrayList)
        methods("D4_2").item("Settings_en").item("Conduit").add("Plastic")
        methods("D4_2").item("Settings_en").item("Conduit").add("Metallic")

        methods("D4_3").add("method", 4)
        methods("D4_3").add("submethod", 3)
        methods("D4_3").add("info_code", "4_1")
        methods("D4_3").add("phase", 1)
        methods("D4_3").add("cable_code", "XLPE90NA/S/Cu")
        ' "3" matches D4_3's own submethod, and D4_4 repeats it to point back at D4_3.
        methods("D4_3").add("1phase_sm", "3")
        methods("D4_3").add("reference", 4)
        methods("D4_3").add("reference17", "A")
        methods("D4_3").add("category", 2)
        methods("D4_3").add("Settings", New Hashtable)
        methods("D4_3").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("D4_3").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("D4_3").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods("D4_3").add("Settings_en", New Hashtable)
        methods("D4_3").item("Settings_en").add("Conduit", New ArrayList)
        methods("D4_3").item("Settings_en").item("Conduit").add("Plastic")
        methods("D4_3").item("Settings_en").item("Conduit").add("Metallic")

        methods("D4_4").add("method", 4)
        methods("D4_4").add("submethod", 4)
        methods("D4_4").add("info_code", "4_1")
        methods("D4_4").add("phase", 3)
        methods("D4_4").add("cable_code", "XLPE90NA/S/Cu")
        methods("D4_4").add("1phase_sm", "3")
        methods("D4_4").add("reference", 4)
        methods("D4_4").add("reference17", "A")
        methods("D4_4").add("category", 2)
        methods("D4_4").add("Settings", New Hashtable)
        methods("D4_4").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("D4_4").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("D4_4").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods("D4_4").add("Settings_en", New Hashtable)
        methods("D4_4").item("Settings_en").add("Conduit", New ArrayList)
        methods("D4_4").item("Settings_en").item("Conduit").add("Plastic")
        methods("D4_4").item("Settings_en").item("Conduit").add("Metallic")

        ' Each entry in this block is created with methods.Add, which throws ArgumentException if
        ' the code is already in the table. This is the reverse of the precondition for D4_1 to
        ' D4_4.
        If ElectricalCalc = True Then
            ' These locals are reused for all six entries. Any value that is not reassigned
            ' carries over from the previous entry.
            Dim cable_code As String
            Dim method, submethod, sm As Integer
            Dim letter As String = "D"
            Dim temp, temp1 As Hashtable
            Dim code As String
            'first code D4_5 /method=4/submethod=5/
            cable_code = "PVC70/S/Cu"
            method = 4
            submethod = 5
            sm = 5
            ' Builds the key as letter, method, underscore, submethod, for example "D" & "4" & "_"
            ' & "5" = "D4_5".
            code = letter & CStr(method) & "_" & CStr(submethod)

            methods.Add(code, New Hashtable)
            methods(code).add("method", method)
            methods(code).add("submethod", submethod)
            methods(code).add("info_code", "4_2")
            methods(code).add("phase", 1)
            methods(code).add("cable_code", cable_code)
            ' sm equals this entry's submethod (5). It is kept unchanged for D4_6 so the
            ' three-phase entry points back here.
            methods(code).add("1phase_sm", sm.ToString)
            methods(code).add("reference", 4)
            methods(code).add("reference17", "A")
            methods(code).add("category", 5)
            ' Own-phase table for the six /S/ cable codes. In every table of this block, the last
            ' segment of the value equals the entry's phase: "/1" here and "/3" in D4_6.
            temp = New Hashtable
            temp.Add("PVC70/S/Cu", "4/1/1")
            temp.Add("6381Y/S/Cu", "4/1/1")
            temp.Add("6181Y/S/Cu", "4/1/1")
            temp.Add("PVC70/S/Al", "4/1/1")
            temp.Add("XLPE90NA/S/Cu", "4/3/1")
            temp.Add("XLPE90NA/S/Al", "4/3/1")
            ' Single-phase table with eleven codes, including the five /M/ ones. It is built only
            ' once, and the same instance is stored as table_values_codes_1ph in every entry from
            ' D4_5 to D4_10. A change made through one entry is therefore seen by all six.
            temp1 = New Hashtable
            temp1.Add("PVC70/S/Cu", "4/1/1")
            temp1.Add("6381Y/S/Cu", "4/1/1")
            temp1.Add("6181Y/S/Cu", "4/1/1")
            temp1.Add("PVC70/S/Al", "4/1/1")
            temp1.Add("XLPE90NA/S/Cu", "4/3/1")
            temp1.Add("XLPE90NA/S/Al", "4/3/1")
            temp1.Add("PVC70/M/Cu", "6/2/1")
            temp1.Add("PVC70/M/Al", "6/2/1")
            temp1.Add("XLPE90NA/M/Cu", "6/4/1")
            temp1.Add("XLPE90NA/M/Al", "6/4/1")
            temp1.Add("PirelliLSXScreened/M/Cu", "6/2/1")
            methods(code).add("table_values_codes", temp)
            methods(code).add("table_values_codes_1ph", temp1)

            'first code D4_6 /method=4/submethod=6/
            method = 4
            ' cable_code and sm are not reassigned, so D4_6 inherits "PVC70/S/Cu" and 1phase_sm
            ' "5" from D4_5.
            submethod = 6

            code = letter & CStr(method) & "_" & CStr(submethod)

            methods.Add(code, New Hashtable)
            methods(code).add("method", method)
            methods(code).add("submethod", submethod)
            methods(code).add("info_code", "4_2")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable_code)
            methods(code).add("1phase_sm", sm.ToString)
            methods(code).add("reference", 4)
            methods(code).add("reference17", "A")
            methods(code).add("category", 5)
            ' A fresh table is needed here. Reusing temp would add keys already present, which
            ' throws, and would also alter D4_5's table.
            temp = New Hashtable
            temp.Add("PVC70/S/Cu", "4/2/3")
            temp.Add("6381Y/S/Cu", "4/2/3")
            temp.Add("6181Y/S/Cu", "4/2/3")
            temp.Add("PVC70/S/Al", "4/2/3")
            temp.Add("XLPE90NA/S/Cu", "4/4/3")
            temp.Add("XLPE90NA/S/Al", "4/4/3")
            methods(code).add("table_values_codes", temp)
            ' Same shared temp1 instance as D4_5.
            methods(code).add("table_values_codes_1ph", temp1)

            'first code D4_7 /method=4/submethod=7/
            cable_code = "PVC70/S/Cu"
            method = 4
            submethod = 7
            ' Starts the next pair. D4_7 and D4_8 both record 1phase_sm "7".
            sm = 7

            code = letter & CStr(method) & "_" & CStr(submethod)

            methods.Add(code, New Hashtable)
            methods(code).add("method", method)
            methods(code).add("submethod", submethod)
            methods(code).add("info_code", "4_3")
            methods(code).add("phase", 1)
            methods(code).add("cable_code", cable_code)
            methods(code).add("1phase_sm", sm.ToString)
            methods(code).add("reference", 4)
            methods(code).add("reference17", "A")
            ' Both info_code and category change from the D4_5 pair ("4_3" and 7 instead of "4_2"
            ' and 5).
            methods(code).add("category", 7)
            ' Unlike D4_5, this own-phase table also lists the /M/ codes, so it holds the same
            ' eleven keys and values as temp1.
            temp = New Hashtable
            temp.Add("PVC70/S/Cu", "4/1/1")
            temp.Add("6381Y/S/Cu", "4/1/1")
            temp.Add("6181Y/S/Cu", "4/1/1")
            temp.Add("PVC70/S/Al", "4/1/1")
            temp.Add("XLPE90NA/S/Cu", "4/3/1")
            temp.Add("XLPE90NA/S/Al", "4/3/1")
            temp.Add("PVC70/M/Cu", "6/2/1")
            temp.Add("PVC70/M/Al", "6/2/1")
            temp.Add("XLPE90NA/M/Cu", "6/4/1")
            temp.Add("XLPE90NA/M/Al", "6/4/1")
            temp.Add("PirelliLSXScreened/M/Cu", "6/2/1")
            methods(code).add("table_values_codes", temp)
            methods(code).add("table_values_codes_1ph", temp1)

            'first code D4_8 /method=4/submethod=8/
            method = 4
            ' D4_8 is the three-phase partner of D4_7 and keeps sm = 7.
            submethod = 8

            code = letter & CStr(method) & "_" & CStr(submethod)

            methods.Add(code, New Hashtable)
            methods(code).add("method", method)
            methods(code).add("submethod", submethod)
            methods(code).add("info_code", "4_3")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable_code)
            methods(code).add("1phase_sm", sm.ToString)
            methods(code).add("reference", 4)
            methods(code).add("reference17", "A")
            methods(code).add("category", 7)
            ' Three-phase variant. /S/ values end in "/3", and /M/ values use "6/3/3" and "6/5/3"
            ' where the single-phase table has "6/2/1" and "6/4/1".
            temp = New Hashtable
            temp.Add("PVC70/S/Cu", "4/2/3")
            temp.Add("6381Y/S/Cu", "4/2/3")
            temp.Add("6181Y/S/Cu", "4/2/3")
            temp.Add("PVC70/S/Al", "4/2/3")
            temp.Add("XLPE90NA/S/Cu", "4/4/3")
            temp.Add("XLPE90NA/S/Al", "4/4/3")
            temp.Add("PVC70/M/Cu", "6/3/3")
            temp.Add("PVC70/M/Al", "6/3/3")
            temp.Add("XLPE90NA/M/Cu", "6/5/3")
            temp.Add("XLPE90NA/M/Al", "6/5/3")
            temp.Add("PirelliLSXScreened/M/Cu", "6/3/3")
            methods(code).add("table_values_codes", temp)
            methods(code).add("table_values_codes_1ph", temp1)

            'first code D4_9 /method=4/submethod=9/
            cable_code = "PVC70/S/Cu"
            method = 4
            submethod = 9
            ' D4_9 and D4_10 repeat the D4_7 and D4_8 tables exactly. They differ in submethod,
            ' 1phase_sm "9" and info_code "4_4", and keep category 7.
            sm = 9

            code = letter & CStr(method) & "_" & CStr(submethod)

            methods.Add(code, New Hashtable)
            methods(code).add("method", method)
            methods(code).add("submethod", submethod)
            methods(code).add("info_code", "4_4")
            methods(code).add("phase", 1)
            methods(code).add("cable_code", cable_code)
            methods(code).add("1phase_sm", sm.ToString)
            methods(code).add("reference", 4)
            methods(code).add("reference17", "A")
            methods(code).add("category", 7)
            temp = New Hashtable
            temp.Add("PVC70/S/Cu", "4/1/1")
            temp.Add("6381Y/S/Cu", "4/1/1")
            temp.Add("6181Y/S/Cu", "4/1/1")
            temp.Add("PVC70/S/Al", "4/1/1")
            temp.Add("XLPE90NA/S/Cu", "4/3/1")
            temp.Add("XLPE90NA/S/Al", "4/3/1")
            temp.Add("PVC70/M/Cu", "6/2/1")
            temp.Add("PVC70/M/Al", "6/2/1")
            temp.Add("XLPE90NA/M/Cu", "6/4/1")
            temp.Add("XLPE90NA/M/Al", "6/4/1")
            temp.Add("PirelliLSXScreened/M/Cu", "6/2/1")
            methods(code).add("table_values_codes", temp)
            methods(code).add("table_values_codes_1ph", temp1)

            'first code D4_10 /method=4/submethod=10/
            method = 4
            ' sm stays 9, so D4_10 points back at D4_9 as its single-phase partner.
            submethod = 10

            code = letter & CStr(method) & "_" & CStr(submethod)

            methods.Add(code, New Hashtable)
            methods(code).add("method", method)
            methods(code).add("submethod", submethod)
            methods(code).add("info_code", "4_4")
            methods(code).add("phase", 3)
            methods(code).add("cable_code", cable_code)
            methods(code).add("1phase_sm", sm.ToString)
            methods(code).add("reference", 4)
            methods(code).add("reference17", "A")
            methods(code).add("category", 7)
            ' A new instance again, so D4_10 does not share or collide with D4_9's own-phase
            ' table.
            temp = New Hashtable
            temp.Add("PVC70/S/Cu", "4/2/3")
            temp.Add("6381Y/S/Cu", "4/2/3")
            temp.Add("6181Y/S/Cu", "4/2/3")
            temp.Add("PVC70/S/Al", "4/2/3")
            temp.Add("XLPE90NA/S/Cu", "4/4/3")
            temp.Add("XLPE90NA/S/Al", "4/4/3")
            temp.Add("PVC70/M/Cu", "6/3/3")
            temp.Add("PVC70/M/Al", "6/3/3")
            temp.Add("XLPE90NA/M/Cu", "6/5/3")
            temp.Add("XLPE90NA/M/Al", "6/5/3")
            temp.Add("PirelliLSXScreened/M/Cu", "6/3/3")
            methods(code).add("table_values_codes", temp)
            ' Last use of the shared temp1. No further entries are added in this block.
            methods(code).add("table_values_codes_1ph", temp1)
        End If


    End Sub


End Module
