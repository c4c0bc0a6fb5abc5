' Fills the shared method table with the nine variants of method 10, keyed J10_1 through J10_9.
' Each variant gets the same set of attributes: method and submethod numbers, an info code, a
' phase count, a cable code, a pointer to a single-phase submethod, two reference values, a
' category, and two parallel option tables. Most variants come in single-phase and three-phase
' pairs that share a cable code. The three-phase member of each pair points back to its
' single-phase partner through 1phase_sm. Each key's entry must already exist in the table,
' because every call goes through methods.Item(key) and nothing here creates the entry.
Imports System.CodeDom
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Design
Imports System.Linq.Expressions
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Serialize
Imports JalnoRix.PlanDesign
Partial Public Module load_data

    ''' <summary>
    ''' Every call is late-bound: methods.Item(key) returns Object, and .add and .item are resolved
    ''' at run time, so each entry must expose both (a Hashtable does). If a key such as J10_1 is
    ''' absent, Item returns Nothing and the first .add throws a NullReferenceException. If the
    ''' entries are Hashtables, a second run on the same table throws ArgumentException on the
    ''' duplicate "method" key. The parameter is never reassigned, so all effects are changes to the
    ''' table object the caller passed.
    ''' </summary>
    Private Sub addMethods10(ByRef methods As Hashtable)
        'method 10
        methods.Item("J10_1").add("method", 10)
        methods.Item("J10_1").add("submethod", 1)
        ' Every variant of method 10 gets the same info_code "10_1", reference 3, reference17 "B"
        ' and category 3. Only submethod, phase, cable_code and 1phase_sm differ between them.
        methods.Item("J10_1").add("info_code", "10_1")
        ' Phase is 1 or 3 in this table, and it does not follow odd/even submethods (J10_6 is
        ' phase 1, J10_7 is phase 3), so read this field rather than inferring it from the number.
        methods.Item("J10_1").add("phase", 1)
        methods.Item("J10_1").add("cable_code", "PVC70/S/Cu")
        ' 1phase_sm stores a single-phase submethod number as a string, while submethod is stored
        ' as an integer. For a single-phase variant it names itself ("1" here).
        methods.Item("J10_1").add("1phase_sm", "1")
        methods.Item("J10_1").add("reference", 3)
        methods.Item("J10_1").add("reference17", "B")
        methods.Item("J10_1").add("category", 3)
        ' Settings maps an option name to its list of Greek choices. A new Hashtable and ArrayList
        ' are created for each variant, so editing one variant's choices leaves the others
        ' unchanged.
        methods.Item("J10_1").add("Settings", New Hashtable)
        methods.Item("J10_1").item("Settings").add("Trunking", New ArrayList)
        ' Settings and Settings_en lists are parallel, so index 0 is plastic and index 1 metallic
        ' in both languages; the order of these adds matters.
        methods.Item("J10_1").item("Settings").item("Trunking").add("Πλαστικό")
        methods.Item("J10_1").item("Settings").item("Trunking").add("Μεταλλικό")
        'English
        methods.Item("J10_1").add("Settings_en", New Hashtable)
        methods.Item("J10_1").item("Settings_en").add("Trunking", New ArrayList)
        methods.Item("J10_1").item("Settings_en").item("Trunking").add("Plastic")
        methods.Item("J10_1").item("Settings_en").item("Trunking").add("Metallic")

        ' Three-phase partner of J10_1: same cable code and 1phase_sm "1", differing only in
        ' submethod and phase.
        methods.Item("J10_2").add("method", 10)
        methods.Item("J10_2").add("submethod", 2)
        methods.Item("J10_2").add("info_code", "10_1")
        methods.Item("J10_2").add("phase", 3)
        methods.Item("J10_2").add("cable_code", "PVC70/S/Cu")
        ' Points to J10_1, the single-phase variant on the same cable, rather than to itself.
        methods.Item("J10_2").add("1phase_sm", "1")
        methods.Item("J10_2").add("reference", 3)
        methods.Item("J10_2").add("reference17", "B")
        methods.Item("J10_2").add("category", 3)
        methods.Item("J10_2").add("Settings", New Hashtable)
        methods.Item("J10_2").item("Settings").add("Trunking", New ArrayList)
        methods.Item("J10_2").item("Settings").item("Trunking").add("Πλαστικό")
        methods.Item("J10_2").item("Settings").item("Trunking").add("Μεταλλικό")
        'English
        methods.Item("J10_2").add("Settings_en", New Hashtable)
        methods.Item("J10_2").item("Settings_en").add("Trunking", New ArrayList)
        methods.Item("J10_2").item("Settings_en").item("Trunking").add("Plastic")
        methods.Item("J10_2").item("Settings_en").item("Trunking").add("Metallic")

        ' The second pair (J10_3 single-phase, J10_4 three-phase) uses cable code PVC70/M/Cu
        ' instead of PVC70/S/Cu.
        methods.Item("J10_3").add("method", 10)
        methods.Item("J10_3").add("submethod", 3)
        methods.Item("J10_3").add("info_code", "10_1")
        methods.Item("J10_3").add("phase", 1)
        methods.Item("J10_3").add("cable_code", "PVC70/M/Cu")
        ' Self-reference, as for every single-phase variant: submethod 3 gives 1phase_sm "3".
        methods.Item("J10_3").add("1phase_sm", "3")
        methods.Item("J10_3").add("reference", 3)
        methods.Item("J10_3").add("reference17", "B")
        methods.Item("J10_3").add("category", 3)
        methods.Item("J10_3").add("Settings", New Hashtable)
        methods.Item("J10_3").item("Settings").add("Trunking", New ArrayList)
        methods.Item("J10_3").item("Settings").item("Trunking").add("Πλαστικό")
        methods.Item("J10_3").item("Settings").item("Trunking").add("Μεταλλικό")
        'English
        methods.Item("J10_3").add("Settings_en", New Hashtable)
        methods.Item("J10_3").item("Settings_en").add("Trunking", New ArrayList)
        methods.Item("J10_3").item("Settings_en").item("Trunking").add("Plastic")
        methods.Item("J10_3").item("Settings_en").item("Trunking").add("Metallic")

        methods.Item("J10_4").add("method", 10)
        methods.Item("J10_4").add("submethod", 4)
        methods.Item("J10_4").add("info_code", "10_1")
        methods.Item("J10_4").add("phase", 3)
        methods.Item("J10_4").add("cable_code", "PVC70/M/Cu")
        ' This variant is three-phase, so 1phase_sm names J10_3 ("3").
        methods.Item("J10_4").add("1phase_sm", "3")
        methods.Item("J10_4").add("reference", 3)
        methods.Item("J10_4").add("reference17", "B")
        methods.Item("J10_4").add("category", 3)
        methods.Item("J10_4").add("Settings", New Hashtable)
        methods.Item("J10_4").item("Settings").add("Trunking", New ArrayList)
        methods.Item("J10_4").item("Settings").item("Trunking").add("Πλαστικό")
        methods.Item("J10_4").item("Settings").item("Trunking").add("Μεταλλικό")
        'English
        methods.Item("J10_4").add("Settings_en", New Hashtable)
        methods.Item("J10_4").item("Settings_en").add("Trunking", New ArrayList)
        methods.Item("J10_4").item("Settings_en").item("Trunking").add("Plastic")
        methods.Item("J10_4").item("Settings_en").item("Trunking").add("Metallic")

        ' J10_5 stands alone: it is single-phase, no other variant shares its cable code
        ' TWINPVC70/M/Cu, and its 1phase_sm "5" points to itself.
        methods.Item("J10_5").add("method", 10)
        methods.Item("J10_5").add("submethod", 5)
        methods.Item("J10_5").add("info_code", "10_1")
        methods.Item("J10_5").add("phase", 1)
        methods.Item("J10_5").add("cable_code", "TWINPVC70/M/Cu")
        methods.Item("J10_5").add("1phase_sm", "5")
        methods.Item("J10_5").add("reference", 3)
        methods.Item("J10_5").add("reference17", "B")
        methods.Item("J10_5").add("category", 3)
        methods.Item("J10_5").add("Settings", New Hashtable)
        methods.Item("J10_5").item("Settings").add("Trunking", New ArrayList)
        methods.Item("J10_5").item("Settings").item("Trunking").add("Πλαστικό")
        methods.Item("J10_5").item("Settings").item("Trunking").add("Μεταλλικό")
        'English
        methods.Item("J10_5").add("Settings_en", New Hashtable)
        methods.Item("J10_5").item("Settings_en").add("Trunking", New ArrayList)
        methods.Item("J10_5").item("Settings_en").item("Trunking").add("Plastic")
        methods.Item("J10_5").item("Settings_en").item("Trunking").add("Metallic")

        ' From here the single-phase member of each pair has an even submethod: J10_6 (phase 1)
        ' pairs with J10_7 (phase 3) on XLPE90NA/S/Cu.
        methods.Item("J10_6").add("method", 10)
        methods.Item("J10_6").add("submethod", 6)
        methods.Item("J10_6").add("info_code", "10_1")
        methods.Item("J10_6").add("phase", 1)
        methods.Item("J10_6").add("cable_code", "XLPE90NA/S/Cu")
        methods.Item("J10_6").add("1phase_sm", "6")
        methods.Item("J10_6").add("reference", 3)
        methods.Item("J10_6").add("reference17", "B")
        methods.Item("J10_6").add("category", 3)
        methods.Item("J10_6").add("Settings", New Hashtable)
        methods.Item("J10_6").item("Settings").add("Trunking", New ArrayList)
        methods.Item("J10_6").item("Settings").item("Trunking").add("Πλαστικό")
        methods.Item("J10_6").item("Settings").item("Trunking").add("Μεταλλικό")
        'English
        methods.Item("J10_6").add("Settings_en", New Hashtable)
        methods.Item("J10_6").item("Settings_en").add("Trunking", New ArrayList)
        methods.Item("J10_6").item("Settings_en").item("Trunking").add("Plastic")
        methods.Item("J10_6").item("Settings_en").item("Trunking").add("Metallic")

        methods.Item("J10_7").add("method", 10)
        methods.Item("J10_7").add("submethod", 7)
        methods.Item("J10_7").add("info_code", "10_1")
        methods.Item("J10_7").add("phase", 3)
        methods.Item("J10_7").add("cable_code", "XLPE90NA/S/Cu")
        ' "6" ties this three-phase variant to J10_6, not to its own submethod 7.
        methods.Item("J10_7").add("1phase_sm", "6")
        methods.Item("J10_7").add("reference", 3)
        methods.Item("J10_7").add("reference17", "B")
        methods.Item("J10_7").add("category", 3)
        methods.Item("J10_7").add("Settings", New Hashtable)
        methods.Item("J10_7").item("Settings").add("Trunking", New ArrayList)
        methods.Item("J10_7").item("Settings").item("Trunking").add("Πλαστικό")
        methods.Item("J10_7").item("Settings").item("Trunking").add("Μεταλλικό")
        'English
        methods.Item("J10_7").add("Settings_en", New Hashtable)
        methods.Item("J10_7").item("Settings_en").add("Trunking", New ArrayList)
        methods.Item("J10_7").item("Settings_en").item("Trunking").add("Plastic")
        methods.Item("J10_7").item("Settings_en").item("Trunking").add("Metallic")

        ' Last pair: J10_8 single-phase and J10_9 three-phase, both on XLPE90NA/M/Cu.
        methods.Item("J10_8").add("method", 10)
        methods.Item("J10_8").add("submethod", 8)
        methods.Item("J10_8").add("info_code", "10_1")
        methods.Item("J10_8").add("phase", 1)
        methods.Item("J10_8").add("cable_code", "XLPE90NA/M/Cu")
        methods.Item("J10_8").add("1phase_sm", "8")
        methods.Item("J10_8").add("reference", 3)
        methods.Item("J10_8").add("reference17", "B")
        methods.Item("J10_8").add("category", 3)
        methods.Item("J10_8").add("Settings", New Hashtable)
        methods.Item("J10_8").item("Settings").add("Trunking", New ArrayList)
        methods.Item("J10_8").item("Settings").item("Trunking").add("Πλαστικό")
        methods.Item("J10_8").item("Settings").item("Trunking").add("Μεταλλικό")
        'English
        methods.Item("J10_8").add("Settings_en", New Hashtable)
        methods.Item("J10_8").item("Settings_en").add("Trunking", New ArrayList)
        methods.Item("J10_8").item("Settings_en").item("Trunking").add("Plastic")
        methods.Item("J10_8").item("Settings_en").item("Trunking").add("Metallic")

        methods.Item("J10_9").add("method", 10)
        methods.Item("J10_9").add("submethod", 9)
        methods.Item("J10_9").add("info_code", "10_1")
        methods.Item("J10_9").add("phase", 3)
        methods.Item("J10_9").add("cable_code", "XLPE90NA/M/Cu")
        ' "8" links back to J10_8, following the same rule as the earlier three-phase entries.
        methods.Item("J10_9").add("1phase_sm", "8")
        methods.Item("J10_9").add("reference", 3)
        methods.Item("J10_9").add("reference17", "B")
        methods.Item("J10_9").add("category", 3)
        methods.Item("J10_9").add("Settings", New Hashtable)
        methods.Item("J10_9").item("Settings").add("Trunking", New ArrayList)
        methods.Item("J10_9").item("Settings").item("Trunking").add("Πλαστικό")
        methods.Item("J10_9").item("Settings").item("Trunking").add("Μεταλλικό")
        'English
        methods.Item("J10_9").add("Settings_en", New Hashtable)
        ' As in every variant, the English Trunking list mirrors the Greek one entry for entry. A
        ' new choice must be added to both lists at the same position.
        methods.Item("J10_9").item("Settings_en").add("Trunking", New ArrayList)
        methods.Item("J10_9").item("Settings_en").item("Trunking").add("Plastic")
        methods.Item("J10_9").item("Settings_en").item("Trunking").add("Metallic")

    End Sub


End Module
