' Fills five pre-existing entries of a shared method table, keyed "F6_1" to "F6_5", with fixed
' parameters for method 6: submethod number, phase count, cable code, reference values, category
' and a set of conduit options. The entries are reached through late-bound Hashtable indexing, so
' each key must already hold an object with an add method before this runs. Every entry gets the
' same Greek "Settings" and English "Settings_en" option lists, so a caller can read either
' language from the same entry.
Imports System.ComponentModel
Imports System.IO.File
Imports System.Text.Json
Imports Newtonsoft.Json
Imports NumDataReader

Partial Public Module load_data
#Region "HELKE"
    ''' <summary>
    ''' Writes into the caller's table in place. Because add on the Hashtables created here throws
    ''' when a key is already present, running it twice on the same entries fails instead of
    ''' overwriting.
    ''' </summary>
    Private Sub addMethods6(ByRef methods As Hashtable)
        ' methods("F6_1") returns Nothing if the key is absent, and the late-bound add call on
        ' Nothing throws, so the table must be seeded with these keys first.
        methods("F6_1").add("method", 6)
        methods("F6_1").add("submethod", 1)
        methods("F6_1").add("info_code", "4_1")
        methods("F6_1").add("phase", 1)
        methods("F6_1").add("cable_code", "TWINPVC70/M/Cu")
        ' "1phase_sm" is stored as a string while "submethod" and "phase" are integers, so code
        ' that compares these values must match each type.
        methods("F6_1").add("1phase_sm", "1")
        methods("F6_1").add("reference", 6)
        methods("F6_1").add("reference17", "A")
        methods("F6_1").add("category", 2)
        ' A fresh Hashtable is created for each entry, so changing one entry's options leaves the
        ' others untouched.
        methods("F6_1").add("Settings", New Hashtable)
        methods("F6_1").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("F6_1").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("F6_1").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        ' The English list keeps the same order as the Greek list, so position 0 is plastic and
        ' position 1 is metallic in both, and an index chosen in one language selects the same
        ' option in the other.
        methods("F6_1").add("Settings_en", New Hashtable)
        methods("F6_1").item("Settings_en").add("Conduit", New ArrayList)
        methods("F6_1").item("Settings_en").item("Conduit").add("Plastic")
        methods("F6_1").item("Settings_en").item("Conduit").add("Metallic")

        ' F6_2 differs from F6_1 in cable code, "1phase_sm" ("2" instead of "1") and reference (4
        ' instead of 6). All other values match.
        methods("F6_2").add("method", 6)
        methods("F6_2").add("submethod", 2)
        methods("F6_2").add("info_code", "4_1")
        methods("F6_2").add("phase", 1)
        methods("F6_2").add("cable_code", "PVC70/M/Cu")
        methods("F6_2").add("1phase_sm", "2")
        methods("F6_2").add("reference", 4)
        methods("F6_2").add("reference17", "A")
        methods("F6_2").add("category", 2)
        methods("F6_2").add("Settings", New Hashtable)
        methods("F6_2").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("F6_2").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("F6_2").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods("F6_2").add("Settings_en", New Hashtable)
        methods("F6_2").item("Settings_en").add("Conduit", New ArrayList)
        methods("F6_2").item("Settings_en").item("Conduit").add("Plastic")
        methods("F6_2").item("Settings_en").item("Conduit").add("Metallic")

        ' F6_3 repeats F6_2 except that phase is 3 instead of 1.
        methods("F6_3").add("method", 6)
        methods("F6_3").add("submethod", 3)
        methods("F6_3").add("info_code", "4_1")
        methods("F6_3").add("phase", 3)
        methods("F6_3").add("cable_code", "PVC70/M/Cu")
        methods("F6_3").add("1phase_sm", "2")
        methods("F6_3").add("reference", 4)
        methods("F6_3").add("reference17", "A")
        methods("F6_3").add("category", 2)
        methods("F6_3").add("Settings", New Hashtable)
        methods("F6_3").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("F6_3").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("F6_3").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods("F6_3").add("Settings_en", New Hashtable)
        methods("F6_3").item("Settings_en").add("Conduit", New ArrayList)
        methods("F6_3").item("Settings_en").item("Conduit").add("Plastic")
        methods("F6_3").item("Settings_en").item("Conduit").add("Metallic")

        ' F6_4 uses the XLPE90NA cable with "1phase_sm" "4" and is single-phase.
        methods("F6_4").add("method", 6)
        methods("F6_4").add("submethod", 4)
        methods("F6_4").add("info_code", "4_1")
        methods("F6_4").add("phase", 1)
        methods("F6_4").add("cable_code", "XLPE90NA/M/Cu")
        methods("F6_4").add("1phase_sm", "4")
        methods("F6_4").add("reference", 4)
        methods("F6_4").add("reference17", "A")
        methods("F6_4").add("category", 2)
        methods("F6_4").add("Settings", New Hashtable)
        methods("F6_4").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("F6_4").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("F6_4").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods("F6_4").add("Settings_en", New Hashtable)
        methods("F6_4").item("Settings_en").add("Conduit", New ArrayList)
        methods("F6_4").item("Settings_en").item("Conduit").add("Plastic")
        methods("F6_4").item("Settings_en").item("Conduit").add("Metallic")

        ' F6_5 matches F6_4 except that phase is 3, the same single-phase/three-phase pairing as
        ' F6_2 and F6_3.
        methods("F6_5").add("method", 6)
        methods("F6_5").add("submethod", 5)
        methods("F6_5").add("info_code", "4_1")
        methods("F6_5").add("phase", 3)
        methods("F6_5").add("cable_code", "XLPE90NA/M/Cu")
        methods("F6_5").add("1phase_sm", "4")
        methods("F6_5").add("reference", 4)
        methods("F6_5").add("reference17", "A")
        methods("F6_5").add("category", 2)
        methods("F6_5").add("Settings", New Hashtable)
        methods("F6_5").item("Settings").add("Σωλήνωση", New ArrayList)
        methods("F6_5").item("Settings").item("Σωλήνωση").add("Πλαστική")
        methods("F6_5").item("Settings").item("Σωλήνωση").add("Μεταλλική")
        methods("F6_5").add("Settings_en", New Hashtable)
        methods("F6_5").item("Settings_en").add("Conduit", New ArrayList)
        methods("F6_5").item("Settings_en").item("Conduit").add("Plastic")
        methods("F6_5").item("Settings_en").item("Conduit").add("Metallic")

    End Sub
#End Region
End Module
