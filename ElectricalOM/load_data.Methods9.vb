' Fills a shared lookup of group-9 cable-installation entries with fixed attributes and bilingual
' trunking choices, then attaches cable-code lookup tables to two of those entries. The caller
' passes the method table, and its entries keyed "I9_1" to "I9_9" must already hold objects that
' accept late-bound add and item calls, because nothing here creates them. Each entry first gets
' its plain attributes and then its nested Settings tables. The lookup tables are attached last,
' after the entries they target have been filled.
Imports DevExpress.XtraEditors.TextEditController
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit.Model
Imports DevExpress.XtraGrid.Columns
Imports ElectricalOM.main_grids
Imports CustomVDFObjects
Partial Public Module load_data

    ''' <summary>
    ''' The table is changed only through its existing entries, and the parameter itself is never
    ''' reassigned. Every call on an entry is late-bound, so a key with no object behind it fails at
    ''' run time on its first add rather than at compile time.
    ''' </summary>
    Private Sub addMethods9(ByRef methods As Hashtable)
        'methods
        '1ph k 3ph
        methods("I9_1").add("method", 9)
        ' The submethod equals the numeric suffix of the entry's key in all nine entries.
        methods("I9_1").add("submethod", 1)
        ' The info_code is "9_1" for every entry in this group, not the entry's own key suffix.
        methods("I9_1").add("info_code", "9_1")
        ' The phase is 1 or 3, and each three-phase entry follows a single-phase entry that has
        ' the same cable_code.
        methods("I9_1").add("phase", 1)
        methods("I9_1").add("cable_code", "PVC70/S/Cu")
        ' 1phase_sm is a string holding the submethod number of the single-phase entry with the
        ' same cable, and a single-phase entry points to itself. For example, I9_2 (three-phase,
        ' PVC70/S/Cu) stores "1", which leads back to I9_1. Comparing it with the integer
        ' submethod needs a conversion.
        methods("I9_1").add("1phase_sm", "1")
        ' The reference, reference17 and category values are the same in all nine entries.
        methods("I9_1").add("reference", 3)
        methods("I9_1").add("reference17", "B")
        methods("I9_1").add("category", 3)
        ' Each entry gets its own new Hashtable and ArrayList, so editing one entry's option list
        ' leaves the others unchanged.
        methods("I9_1").add("Settings", New Hashtable)
        methods("I9_1").item("Settings").add("Trunking", New ArrayList)
        ' The position of each option matters, because Settings_en lists the same options in the
        ' same order.
        methods("I9_1").item("Settings").item("Trunking").add("Πλαστικό")
        methods("I9_1").item("Settings").item("Trunking").add("Μεταλλικό")

        ' Settings_en mirrors Settings key for key, with English text at the same index as the
        ' Greek one. When an option is added to one list, the other list must gain it at the same
        ' position.
        methods("I9_1").add("Settings_en", New Hashtable)
        methods("I9_1").item("Settings_en").add("Trunking", New ArrayList)
        methods("I9_1").item("Settings_en").item("Trunking").add("Plastic")
        methods("I9_1").item("Settings_en").item("Trunking").add("Metallic")

        methods("I9_2").add("method", 9)
        methods("I9_2").add("submethod", 2)
        methods("I9_2").add("info_code", "9_1")
        ' I9_2 differs from I9_1 only in its submethod and its three-phase setting.
        methods("I9_2").add("phase", 3)
        methods("I9_2").add("cable_code", "PVC70/S/Cu")
        methods("I9_2").add("1phase_sm", "1")
        methods("I9_2").add("reference", 3)
        methods("I9_2").add("reference17", "B")
        methods("I9_2").add("category", 3)
        methods("I9_2").add("Settings", New Hashtable)
        methods("I9_2").item("Settings").add("Trunking", New ArrayList)
        methods("I9_2").item("Settings").item("Trunking").add("Πλαστικό")
        methods("I9_2").item("Settings").item("Trunking").add("Μεταλλικό")
        methods("I9_2").add("Settings_en", New Hashtable)
        methods("I9_2").item("Settings_en").add("Trunking", New ArrayList)
        methods("I9_2").item("Settings_en").item("Trunking").add("Plastic")
        methods("I9_2").item("Settings_en").item("Trunking").add("Metallic")

        methods("I9_3").add("method", 9)
        methods("I9_3").add("submethod", 3)
        methods("I9_3").add("info_code", "9_1")
        methods("I9_3").add("phase", 1)
        ' I9_3 and I9_4 share this cable code, and they are the only entries that receive lookup
        ' tables at the end of this routine.
        methods("I9_3").add("cable_code", "PVC70/M/Cu")
        methods("I9_3").add("1phase_sm", "3")
        methods("I9_3").add("reference", 3)
        methods("I9_3").add("reference17", "B")
        methods("I9_3").add("category", 3)
        methods("I9_3").add("Settings", New Hashtable)
        methods("I9_3").item("Settings").add("Trunking", New ArrayList)
        methods("I9_3").item("Settings").item("Trunking").add("Πλαστικό")
        methods("I9_3").item("Settings").item("Trunking").add("Μεταλλικό")
        methods("I9_3").add("Settings_en", New Hashtable)
        methods("I9_3").item("Settings_en").add("Trunking", New ArrayList)
        methods("I9_3").item("Settings_en").item("Trunking").add("Plastic")
        methods("I9_3").item("Settings_en").item("Trunking").add("Metallic")

        methods("I9_4").add("method", 9)
        methods("I9_4").add("submethod", 4)
        methods("I9_4").add("info_code", "9_1")
        methods("I9_4").add("phase", 3)
        methods("I9_4").add("cable_code", "PVC70/M/Cu")
        methods("I9_4").add("1phase_sm", "3")
        methods("I9_4").add("reference", 3)
        methods("I9_4").add("reference17", "B")
        methods("I9_4").add("category", 3)
        methods("I9_4").add("Settings", New Hashtable)
        methods("I9_4").item("Settings").add("Trunking", New ArrayList)
        methods("I9_4").item("Settings").item("Trunking").add("Πλαστικό")
        methods("I9_4").item("Settings").item("Trunking").add("Μεταλλικό")
        methods("I9_4").add("Settings_en", New Hashtable)
        methods("I9_4").item("Settings_en").add("Trunking", New ArrayList)
        methods("I9_4").item("Settings_en").item("Trunking").add("Plastic")
        methods("I9_4").item("Settings_en").item("Trunking").add("Metallic")

        methods("I9_5").add("method", 9)
        methods("I9_5").add("submethod", 5)
        methods("I9_5").add("info_code", "9_1")
        methods("I9_5").add("phase", 1)
        ' I9_5 has no three-phase partner, so its 1phase_sm refers to itself.
        methods("I9_5").add("cable_code", "TWINPVC70/M/Cu")
        methods("I9_5").add("1phase_sm", "5")
        methods("I9_5").add("reference", 3)
        methods("I9_5").add("reference17", "B")
        methods("I9_5").add("category", 3)
        methods("I9_5").add("Settings", New Hashtable)
        methods("I9_5").item("Settings").add("Trunking", New ArrayList)
        methods("I9_5").item("Settings").item("Trunking").add("Πλαστικό")
        methods("I9_5").item("Settings").item("Trunking").add("Μεταλλικό")
        methods("I9_5").add("Settings_en", New Hashtable)
        methods("I9_5").item("Settings_en").add("Trunking", New ArrayList)
        methods("I9_5").item("Settings_en").item("Trunking").add("Plastic")
        methods("I9_5").item("Settings_en").item("Trunking").add("Metallic")

        methods("I9_6").add("method", 9)
        methods("I9_6").add("submethod", 6)
        methods("I9_6").add("info_code", "9_1")
        methods("I9_6").add("phase", 1)
        ' I9_6 and I9_7 form a single-phase and three-phase pair on this cable code, and both
        ' carry "6" as their single-phase reference.
        methods("I9_6").add("cable_code", "XLPE90NA/S/Cu")
        methods("I9_6").add("1phase_sm", "6")
        methods("I9_6").add("reference", 3)
        methods("I9_6").add("reference17", "B")
        methods("I9_6").add("category", 3)
        methods("I9_6").add("Settings", New Hashtable)
        methods("I9_6").item("Settings").add("Trunking", New ArrayList)
        methods("I9_6").item("Settings").item("Trunking").add("Πλαστικό")
        methods("I9_6").item("Settings").item("Trunking").add("Μεταλλικό")
        methods("I9_6").add("Settings_en", New Hashtable)
        methods("I9_6").item("Settings_en").add("Trunking", New ArrayList)
        methods("I9_6").item("Settings_en").item("Trunking").add("Plastic")
        methods("I9_6").item("Settings_en").item("Trunking").add("Metallic")

        methods("I9_7").add("method", 9)
        methods("I9_7").add("submethod", 7)
        methods("I9_7").add("info_code", "9_1")
        methods("I9_7").add("phase", 3)
        methods("I9_7").add("cable_code", "XLPE90NA/S/Cu")
        methods("I9_7").add("1phase_sm", "6")
        methods("I9_7").add("reference", 3)
        methods("I9_7").add("reference17", "B")
        methods("I9_7").add("category", 3)
        methods("I9_7").add("Settings", New Hashtable)
        methods("I9_7").item("Settings").add("Trunking", New ArrayList)
        methods("I9_7").item("Settings").item("Trunking").add("Πλαστικό")
        methods("I9_7").item("Settings").item("Trunking").add("Μεταλλικό")
        methods("I9_7").add("Settings_en", New Hashtable)
        methods("I9_7").item("Settings_en").add("Trunking", New ArrayList)
        methods("I9_7").item("Settings_en").item("Trunking").add("Plastic")
        methods("I9_7").item("Settings_en").item("Trunking").add("Metallic")

        methods("I9_8").add("method", 9)
        methods("I9_8").add("submethod", 8)
        methods("I9_8").add("info_code", "9_1")
        methods("I9_8").add("phase", 1)
        ' I9_8 and I9_9 form the last pair, and both refer to submethod 8.
        methods("I9_8").add("cable_code", "XLPE90NA/M/Cu")
        methods("I9_8").add("1phase_sm", "8")
        methods("I9_8").add("reference", 3)
        methods("I9_8").add("reference17", "B")
        methods("I9_8").add("category", 3)
        methods("I9_8").add("Settings", New Hashtable)
        methods("I9_8").item("Settings").add("Trunking", New ArrayList)
        methods("I9_8").item("Settings").item("Trunking").add("Πλαστικό")
        methods("I9_8").item("Settings").item("Trunking").add("Μεταλλικό")
        methods("I9_8").add("Settings_en", New Hashtable)
        methods("I9_8").item("Settings_en").add("Trunking", New ArrayList)
        methods("I9_8").item("Settings_en").item("Trunking").add("Plastic")
        methods("I9_8").item("Settings_en").item("Trunking").add("Metallic")


        methods("I9_9").add("method", 9)
        methods("I9_9").add("submethod", 9)
        methods("I9_9").add("info_code", "9_1")
        methods("I9_9").add("phase", 3)
        methods("I9_9").add("cable_code", "XLPE90NA/M/Cu")
        methods("I9_9").add("1phase_sm", "8")
        methods("I9_9").add("reference", 3)
        methods("I9_9").add("reference17", "B")
        methods("I9_9").add("category", 3)
        methods("I9_9").add("Settings", New Hashtable)
        methods("I9_9").item("Settings").add("Trunking", New ArrayList)
        methods("I9_9").item("Settings").item("Trunking").add("Πλαστικό")
        methods("I9_9").item("Settings").item("Trunking").add("Μεταλλικό")
        methods("I9_9").add("Settings_en", New Hashtable)
        methods("I9_9").item("Settings_en").add("Trunking", New ArrayList)
        methods("I9_9").item("Settings_en").item("Trunking").add("Plastic")
        methods("I9_9").item("Settings_en").item("Trunking").add("Metallic")

        'tables values
        '----------------------------------------------------------------------------------------
        Dim m = 9
        ' The key is built from these numbers: m = 9 and sm = 3 give "I" & "9" & "_" & "3" =
        ' "I9_3", the entry filled above with PVC70/M/Cu.
        Dim sm = 3
        Dim table_name = "I" & CStr(m) & "_" & CStr(sm)

        'table values
        Dim table_values_codes1 As New Hashtable
        ' The lookup maps a single cable code to a slash-separated value string. It is the only
        ' key given here, so looking up any other cable code finds nothing.
        table_values_codes1.Add("PirelliLSXScreened/M/Cu", "5/1/1")
        Dim table_values_codes1_1ph As New Hashtable
        ' The single-phase lookup is a separate Hashtable that starts with the same content as the
        ' three-phase one.
        table_values_codes1_1ph.Add("PirelliLSXScreened/M/Cu", "5/1/1")

        ' These keys are added to the entry with Add. If the entry is a Hashtable, running this
        ' routine twice on it raises a duplicate-key error.
        methods(table_name).add("table_values_codes", table_values_codes1)
        methods(table_name).add("table_values_codes_1ph", table_values_codes1_1ph)
        '---------------------------------------------------------------------------
        m = 9
        ' The same variables are reused, and sm = 4 yields "I9_4". m is assigned 9 again, so it is
        ' unchanged.
        sm = 4
        table_name = "I" & CStr(m) & "_" & CStr(sm)

        'table values
        Dim table_values_codes2 As New Hashtable
        ' The three-phase lookup for I9_4 is its own new Hashtable, with a different value for the
        ' same cable code.
        table_values_codes2.Add("PirelliLSXScreened/M/Cu", "5/2/3")


        methods(table_name).add("table_values_codes", table_values_codes2)
        ' This stores the same Hashtable instance already attached to I9_3, not a copy. A change
        ' made through either entry's table_values_codes_1ph therefore shows in both.
        methods(table_name).add("table_values_codes_1ph", table_values_codes1_1ph)
    End Sub


End Module
