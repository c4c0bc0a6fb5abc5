' Adds the definitions for method 24 to a shared Hashtable keyed by strings such as "T24_13", each
' value being a nested Hashtable of properties, and does so only when
' Electrical2OMeditionFunctions.ElectricalCalc is True. Four keys (T24_1, T24_2, T24_11, T24_12)
' are filled in place and so must already be present, while the other fourteen are created here
' with Add, which makes the work a one-time step per table. Entries come in consecutive pairs that
' share a cable code: a phase-1 entry followed by a phase-3 entry whose 1phase_sm names the
' phase-1 submethod. Every entry gets a Greek Settings list and an English Settings_en list of the
' same two Conduit options, and only the final pair also receives lookup tables from other cable
' codes to code strings.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ElectricalOMCommon

Partial Public Module load_data
#Region "DATA_CODE"

    ''' <summary>
    ''' Works on the caller's table in place and never reassigns the parameter. Precondition:
    ''' methods already maps T24_1, T24_2, T24_11 and T24_12 to Hashtables that lack the keys added
    ''' below, because Item returns Nothing for a missing key and the late-bound add then fails, and
    ''' Hashtable.Add throws ArgumentException on a key already present. Since T24_13 onward are
    ''' created with Add, a second call on the same table throws at T24_13 after T24_1 has already
    ''' thrown on its duplicate "method" key.
    ''' </summary>
    Private Sub addMethods24(ByRef methods As Hashtable)
        ' Everything is gated on this flag: when ElectricalCalc is False nothing is added, so the
        ' four pre-existing entries stay as the caller left them and none of the others are
        ' created.
        If Electrical2OMeditionFunctions.ElectricalCalc = True Then
            ' T24_1 is filled rather than created; because Item returns Object, each add call here
            ' is resolved by late binding at run time, so a typo in a key only shows up when the
            ' line runs.
            methods.Item("T24_1").add("method", 24)
            methods.Item("T24_1").add("submethod", 1)
            ' method, info_code, reference, reference17 and category take the same values in every
            ' entry this method touches, so only submethod, phase, cable_code and 1phase_sm tell
            ' entries apart.
            methods.Item("T24_1").add("info_code", "24_1")
            methods.Item("T24_1").add("phase", 1)
            ' T24_1 and T24_2 share this cable code and differ only in submethod (1 and 2) and
            ' phase (1 and 3); every later pair follows the same phase-1 then phase-3 shape.
            methods.Item("T24_1").add("cable_code", "XLPE90/M/Cu")
            ' 1phase_sm is stored as a String, while submethod is an Integer; in each phase-1
            ' entry here 1phase_sm equals its own submethod as text ("1" for submethod 1), so
            ' comparing the two needs a conversion.
            methods.Item("T24_1").add("1phase_sm", "1")
            methods.Item("T24_1").add("reference", "Υπογ")
            methods.Item("T24_1").add("reference17", "D")
            methods.Item("T24_1").add("category", 4)
            'Settings για Excel
            methods.Item("T24_1").add("Settings", New Hashtable)
            ' Settings maps each option name to an ArrayList of choices, here the two Greek
            ' conduit values. Each entry gets its own fresh Hashtable and ArrayList, so changing
            ' one entry's options never alters another entry.
            methods.Item("T24_1").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_1").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_1").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_1").add("Settings_en", New Hashtable)
            ' Settings_en holds the English labels in the same order as the Greek list, so Plastic
            ' and Metallic sit at positions 0 and 1 like their Greek counterparts; adding an
            ' option to one list but not the other breaks that positional match.
            methods.Item("T24_1").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_1").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_1").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            ' T24_2 is the phase-3 partner of T24_1 and, like it, must already exist in methods
            ' before this call.
            methods.Item("T24_2").add("method", 24)
            methods.Item("T24_2").add("submethod", 2)
            methods.Item("T24_2").add("info_code", "24_1")
            methods.Item("T24_2").add("phase", 3)
            methods.Item("T24_2").add("cable_code", "XLPE90/M/Cu")
            ' The phase-3 entry points back to the phase-1 submethod: "1" here matches T24_1's
            ' submethod 1, not T24_2's own submethod 2.
            methods.Item("T24_2").add("1phase_sm", "1")
            methods.Item("T24_2").add("reference", "Υπογ")
            methods.Item("T24_2").add("reference17", "D")
            methods.Item("T24_2").add("category", 4)
            'Settings για Excel
            methods.Item("T24_2").add("Settings", New Hashtable)
            methods.Item("T24_2").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_2").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_2").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_2").add("Settings_en", New Hashtable)
            methods.Item("T24_2").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_2").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_2").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            ' T24_11 is the last pre-existing key filled in place before T24_12; its key suffix
            ' and submethod both read 11.
            methods.Item("T24_11").add("method", 24)
            methods.Item("T24_11").add("submethod", 11)
            methods.Item("T24_11").add("info_code", "24_1")
            methods.Item("T24_11").add("phase", 1)
            ' This pair switches to cable SWAPVC70/M/Cu and to single-phase submethod 11, with the
            ' phase-3 entry T24_12 using submethod 12.
            methods.Item("T24_11").add("cable_code", "SWAPVC70/M/Cu")
            methods.Item("T24_11").add("1phase_sm", "11")
            methods.Item("T24_11").add("reference", "Υπογ")
            methods.Item("T24_11").add("reference17", "D")
            methods.Item("T24_11").add("category", 4)
            'Settings για Excel
            methods.Item("T24_11").add("Settings", New Hashtable)
            methods.Item("T24_11").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_11").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_11").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_11").add("Settings_en", New Hashtable)
            methods.Item("T24_11").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_11").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_11").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            methods.Item("T24_12").add("method", 24)
            methods.Item("T24_12").add("submethod", 12)
            methods.Item("T24_12").add("info_code", "24_1")
            methods.Item("T24_12").add("phase", 3)
            methods.Item("T24_12").add("cable_code", "SWAPVC70/M/Cu")
            ' As in every phase-3 entry, 1phase_sm repeats the partner's submethod ("11" from
            ' T24_11) rather than this entry's 12.
            methods.Item("T24_12").add("1phase_sm", "11")
            methods.Item("T24_12").add("reference", "Υπογ")
            methods.Item("T24_12").add("reference17", "D")
            methods.Item("T24_12").add("category", 4)
            'Settings για Excel
            methods.Item("T24_12").add("Settings", New Hashtable)
            methods.Item("T24_12").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_12").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_12").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_12").add("Settings_en", New Hashtable)
            methods.Item("T24_12").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_12").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_12").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '13
            methods.Add("T24_13", New Hashtable)
            ' The Hashtable just added under T24_13 is filled here; from this key on every entry
            ' is created with methods.Add first, which throws if the caller already supplied the
            ' key.
            methods.Item("T24_13").add("method", 24)
            ' Submethod 1 is reused: T24_1, T24_13, T24_19 and T24_23 all carry submethod 1, so a
            ' submethod number alone does not identify an entry and cable_code is what separates
            ' them.
            methods.Item("T24_13").add("submethod", 1)
            methods.Item("T24_13").add("info_code", "24_1")
            methods.Item("T24_13").add("phase", 1)
            ' Same submethods as the T24_1/T24_2 pair, but with cable XLPE90/M/Al.
            methods.Item("T24_13").add("cable_code", "XLPE90/M/Al")
            methods.Item("T24_13").add("1phase_sm", "1")
            methods.Item("T24_13").add("reference", "Υπογ")
            methods.Item("T24_13").add("reference17", "D")
            methods.Item("T24_13").add("category", 4)
            'Settings για Excel
            methods.Item("T24_13").add("Settings", New Hashtable)
            methods.Item("T24_13").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_13").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_13").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_13").add("Settings_en", New Hashtable)
            methods.Item("T24_13").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_13").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_13").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '14
            methods.Add("T24_14", New Hashtable)
            methods.Item("T24_14").add("method", 24)
            ' Phase-3 partner of T24_13; submethod 2 is likewise shared with T24_2, T24_20 and
            ' T24_24.
            methods.Item("T24_14").add("submethod", 2)
            methods.Item("T24_14").add("info_code", "24_1")
            methods.Item("T24_14").add("phase", 3)
            methods.Item("T24_14").add("cable_code", "XLPE90/M/Al")
            ' "1" points at T24_13's submethod, so the pair shares its single-phase reference with
            ' the T24_1/T24_2 pair even though the cable codes differ.
            methods.Item("T24_14").add("1phase_sm", "1")
            methods.Item("T24_14").add("reference", "Υπογ")
            methods.Item("T24_14").add("reference17", "D")
            methods.Item("T24_14").add("category", 4)
            'Settings για Excel
            methods.Item("T24_14").add("Settings", New Hashtable)
            methods.Item("T24_14").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_14").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_14").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_14").add("Settings_en", New Hashtable)
            methods.Item("T24_14").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_14").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_14").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '17
            methods.Add("T24_17", New Hashtable)
            methods.Item("T24_17").add("method", 24)
            ' T24_17 follows the T24_11 pattern (submethod 11, 1phase_sm "11") with cable
            ' SWAPVC70/M/Al.
            methods.Item("T24_17").add("submethod", 11)
            methods.Item("T24_17").add("info_code", "24_1")
            methods.Item("T24_17").add("phase", 1)
            methods.Item("T24_17").add("cable_code", "SWAPVC70/M/Al")
            methods.Item("T24_17").add("1phase_sm", "11")
            methods.Item("T24_17").add("reference", "Υπογ")
            methods.Item("T24_17").add("reference17", "D")
            methods.Item("T24_17").add("category", 4)
            'Settings για Excel
            methods.Item("T24_17").add("Settings", New Hashtable)
            methods.Item("T24_17").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_17").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_17").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_17").add("Settings_en", New Hashtable)
            methods.Item("T24_17").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_17").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_17").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '18
            methods.Add("T24_18", New Hashtable)
            methods.Item("T24_18").add("method", 24)
            ' Phase-3 partner of T24_17; submethod 12 is also carried by T24_12 and T24_22.
            methods.Item("T24_18").add("submethod", 12)
            methods.Item("T24_18").add("info_code", "24_1")
            methods.Item("T24_18").add("phase", 3)
            methods.Item("T24_18").add("cable_code", "SWAPVC70/M/Al")
            methods.Item("T24_18").add("1phase_sm", "11")
            methods.Item("T24_18").add("reference", "Υπογ")
            methods.Item("T24_18").add("reference17", "D")
            methods.Item("T24_18").add("category", 4)
            'Settings για Excel
            methods.Item("T24_18").add("Settings", New Hashtable)
            methods.Item("T24_18").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_18").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_18").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_18").add("Settings_en", New Hashtable)
            methods.Item("T24_18").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_18").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_18").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '19
            methods.Add("T24_19", New Hashtable)
            methods.Item("T24_19").add("method", 24)
            ' The T24_19/T24_20 pair reuses submethods 1 and 2 with cable XLPE90NA/M/Cu.
            methods.Item("T24_19").add("submethod", 1)
            methods.Item("T24_19").add("info_code", "24_1")
            methods.Item("T24_19").add("phase", 1)
            methods.Item("T24_19").add("cable_code", "XLPE90NA/M/Cu")
            methods.Item("T24_19").add("1phase_sm", "1")
            methods.Item("T24_19").add("reference", "Υπογ")
            methods.Item("T24_19").add("reference17", "D")
            methods.Item("T24_19").add("category", 4)
            'Settings για Excel
            methods.Item("T24_19").add("Settings", New Hashtable)
            methods.Item("T24_19").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_19").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_19").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_19").add("Settings_en", New Hashtable)
            methods.Item("T24_19").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_19").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_19").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '20
            methods.Add("T24_20", New Hashtable)
            methods.Item("T24_20").add("method", 24)
            methods.Item("T24_20").add("submethod", 2)
            methods.Item("T24_20").add("info_code", "24_1")
            methods.Item("T24_20").add("phase", 3)
            methods.Item("T24_20").add("cable_code", "XLPE90NA/M/Cu")
            methods.Item("T24_20").add("1phase_sm", "1")
            methods.Item("T24_20").add("reference", "Υπογ")
            methods.Item("T24_20").add("reference17", "D")
            methods.Item("T24_20").add("category", 4)
            'Settings για Excel
            methods.Item("T24_20").add("Settings", New Hashtable)
            methods.Item("T24_20").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_20").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_20").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_20").add("Settings_en", New Hashtable)
            methods.Item("T24_20").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_20").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_20").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '21
            methods.Add("T24_21", New Hashtable)
            methods.Item("T24_21").add("method", 24)
            ' The T24_21/T24_22 pair reuses submethods 11 and 12 with cable PVC70/M/Cu.
            methods.Item("T24_21").add("submethod", 11)
            methods.Item("T24_21").add("info_code", "24_1")
            methods.Item("T24_21").add("phase", 1)
            methods.Item("T24_21").add("cable_code", "PVC70/M/Cu")
            methods.Item("T24_21").add("1phase_sm", "11")
            methods.Item("T24_21").add("reference", "Υπογ")
            methods.Item("T24_21").add("reference17", "D")
            methods.Item("T24_21").add("category", 4)
            'Settings για Excel
            methods.Item("T24_21").add("Settings", New Hashtable)
            methods.Item("T24_21").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_21").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_21").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_21").add("Settings_en", New Hashtable)
            methods.Item("T24_21").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_21").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_21").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '22
            methods.Add("T24_22", New Hashtable)
            methods.Item("T24_22").add("method", 24)
            methods.Item("T24_22").add("submethod", 12)
            methods.Item("T24_22").add("info_code", "24_1")
            methods.Item("T24_22").add("phase", 3)
            methods.Item("T24_22").add("cable_code", "PVC70/M/Cu")
            methods.Item("T24_22").add("1phase_sm", "11")
            methods.Item("T24_22").add("reference", "Υπογ")
            methods.Item("T24_22").add("reference17", "D")
            methods.Item("T24_22").add("category", 4)
            'Settings για Excel
            methods.Item("T24_22").add("Settings", New Hashtable)
            methods.Item("T24_22").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_22").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_22").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_22").add("Settings_en", New Hashtable)
            methods.Item("T24_22").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_22").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_22").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            methods.Add("T24_23", New Hashtable)
            methods.Item("T24_23").add("method", 24)
            ' T24_23 and T24_24 again reuse submethods 1 and 2, this time with cable
            ' XLPE90NA/S/Cu.
            methods.Item("T24_23").add("submethod", 1)
            methods.Item("T24_23").add("info_code", "24_1")
            methods.Item("T24_23").add("phase", 1)
            methods.Item("T24_23").add("cable_code", "XLPE90NA/S/Cu")
            methods.Item("T24_23").add("1phase_sm", "1")
            methods.Item("T24_23").add("reference", "Υπογ")
            methods.Item("T24_23").add("reference17", "D")
            methods.Item("T24_23").add("category", 4)
            'Settings για Excel
            methods.Item("T24_23").add("Settings", New Hashtable)
            methods.Item("T24_23").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_23").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_23").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_23").add("Settings_en", New Hashtable)
            methods.Item("T24_23").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_23").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_23").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            methods.Add("T24_24", New Hashtable)
            methods.Item("T24_24").add("method", 24)
            methods.Item("T24_24").add("submethod", 2)
            methods.Item("T24_24").add("info_code", "24_1")
            methods.Item("T24_24").add("phase", 3)
            methods.Item("T24_24").add("cable_code", "XLPE90NA/S/Cu")
            methods.Item("T24_24").add("1phase_sm", "1")
            methods.Item("T24_24").add("reference", "Υπογ")
            methods.Item("T24_24").add("reference17", "D")
            methods.Item("T24_24").add("category", 4)
            'Settings για Excel
            methods.Item("T24_24").add("Settings", New Hashtable)
            methods.Item("T24_24").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_24").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_24").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_24").add("Settings_en", New Hashtable)
            methods.Item("T24_24").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_24").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_24").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '25
            methods.Add("T24_25", New Hashtable)
            methods.Item("T24_25").add("method", 24)
            ' From T24_25 the submethod again equals the key suffix; the phase-1 entry points
            ' 1phase_sm at itself ("25"), as every phase-1 entry here does.
            methods.Item("T24_25").add("submethod", 25)
            methods.Item("T24_25").add("info_code", "24_1")
            methods.Item("T24_25").add("phase", 1)
            methods.Item("T24_25").add("cable_code", "PVC70/S/Cu")
            methods.Item("T24_25").add("1phase_sm", "25")
            methods.Item("T24_25").add("reference", "Υπογ")
            methods.Item("T24_25").add("reference17", "D")
            methods.Item("T24_25").add("category", 4)
            'Settings για Excel
            methods.Item("T24_25").add("Settings", New Hashtable)
            methods.Item("T24_25").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_25").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_25").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_25").add("Settings_en", New Hashtable)
            methods.Item("T24_25").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_25").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_25").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '26
            methods.Add("T24_26", New Hashtable)
            methods.Item("T24_26").add("method", 24)
            methods.Item("T24_26").add("submethod", 26)
            methods.Item("T24_26").add("info_code", "24_1")
            methods.Item("T24_26").add("phase", 3)
            methods.Item("T24_26").add("cable_code", "PVC70/S/Cu")
            ' The phase-3 entry keeps "25", its partner's submethod, not its own 26.
            methods.Item("T24_26").add("1phase_sm", "25")
            methods.Item("T24_26").add("reference", "Υπογ")
            methods.Item("T24_26").add("reference17", "D")
            methods.Item("T24_26").add("category", 4)
            'Settings για Excel
            methods.Item("T24_26").add("Settings", New Hashtable)
            methods.Item("T24_26").item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item("T24_26").item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item("T24_26").item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item("T24_26").add("Settings_en", New Hashtable)
            methods.Item("T24_26").item("Settings_en").add("Conduit", New ArrayList)
            methods.Item("T24_26").item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item("T24_26").item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            '27
            Dim cable_code As String = "PVC70/S/Al"
            Dim method_no As Integer = 24
            Dim submethod_no As Integer = 27
            Dim sm_1phase As Integer = 27
            ' Worked example: "T" & 24 & "_" & 27 concatenates to "T24_27", because & converts the
            ' Integer operands to text.
            Dim key As String = "T" & method_no & "_" & submethod_no
            methods.Add(key, New Hashtable)
            ' method and submethod are stored from Integer variables, so their types match the
            ' literal Integer values used in the earlier entries.
            methods.Item(key).add("method", method_no)
            methods.Item(key).add("submethod", submethod_no)
            methods.Item(key).add("info_code", "24_1")
            methods.Item(key).add("phase", 1)
            methods.Item(key).add("cable_code", cable_code)
            ' ToString keeps 1phase_sm a String ("27") like the literal entries above instead of
            ' storing an Integer.
            methods.Item(key).add("1phase_sm", sm_1phase.ToString())
            methods.Item(key).add("reference", "Υπογ")
            methods.Item(key).add("reference17", "D")
            methods.Item(key).add("category", 4)
            'Settings για Excel
            methods.Item(key).add("Settings", New Hashtable)
            methods.Item(key).item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item(key).item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item(key).item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item(key).add("Settings_en", New Hashtable)
            methods.Item(key).item("Settings_en").add("Conduit", New ArrayList)
            methods.Item(key).item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item(key).item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            ' table_values_codes maps three other cable codes to "24/27/1", whose parts equal this
            ' entry's method, submethod and phase; the entry's own cable code PVC70/S/Al is not
            ' among the keys, so a lookup by it returns Nothing.
            Dim table_codes As Hashtable = New Hashtable
            table_codes.Add("XLPE90/S/Al", "24/27/1")
            table_codes.Add("PVC70/M/Al", "24/27/1")
            table_codes.Add("XLPE90NA/M/Al", "24/27/1")
            ' The _1ph table uses the same three keys and, for this phase-1 entry, the same value
            ' "24/27/1".
            Dim table_codes_1ph As Hashtable = New Hashtable
            table_codes_1ph.Add("XLPE90/S/Al", "24/27/1")
            table_codes_1ph.Add("PVC70/M/Al", "24/27/1")
            table_codes_1ph.Add("XLPE90NA/M/Al", "24/27/1")
            ' Among the entries this method creates, only T24_27 and T24_28 receive
            ' table_values_codes and table_values_codes_1ph; Item returns Nothing for these keys
            ' on the rest.
            methods.Item(key).add("table_values_codes", table_codes)
            methods.Item(key).add("table_values_codes_1ph", table_codes_1ph)
            '28
            method_no = 24
            submethod_no = 28
            ' sm_1phase stays 27 so the phase-3 entry points at T24_27, giving 1phase_sm "27".
            sm_1phase = 27
            ' Worked example: with submethod_no now 28 the key becomes "T24_28"; reusing 27 would
            ' make methods.Add throw for a duplicate key.
            key = "T" & method_no & "_" & submethod_no
            methods.Add(key, New Hashtable)
            methods.Item(key).add("method", method_no)
            methods.Item(key).add("submethod", submethod_no)
            methods.Item(key).add("info_code", "24_1")
            ' Phase 3 is the only literal that differs from the T24_27 block apart from the
            ' submethod.
            methods.Item(key).add("phase", 3)
            methods.Item(key).add("cable_code", cable_code)
            methods.Item(key).add("1phase_sm", sm_1phase.ToString())
            methods.Item(key).add("reference", "Υπογ")
            methods.Item(key).add("reference17", "D")
            methods.Item(key).add("category", 4)
            'Settings για Excel
            methods.Item(key).add("Settings", New Hashtable)
            methods.Item(key).item("Settings").add("Σωλήνωση", New ArrayList)
            methods.Item(key).item("Settings").item("Σωλήνωση").add("Πλαστική") 'Πλαστική
            methods.Item(key).item("Settings").item("Σωλήνωση").add("Μεταλλική")  'Μεταλλική
            'Settings για Αγγλικό
            methods.Item(key).add("Settings_en", New Hashtable)
            methods.Item(key).item("Settings_en").add("Conduit", New ArrayList)
            methods.Item(key).item("Settings_en").item("Conduit").add("Plastic") 'Πλαστική
            methods.Item(key).item("Settings_en").item("Conduit").add("Metallic")  'Μεταλλική
            ' A new Hashtable is required: T24_27 still holds a reference to the previous
            ' table_codes object, so calling Add on it again would throw for the repeated keys,
            ' and clearing or editing it would also change T24_27's data.
            table_codes = New Hashtable
            ' For T24_28 the values read "24/28/3", matching this entry's method, submethod and
            ' phase.
            table_codes.Add("XLPE90/S/Al", "24/28/3")
            table_codes.Add("PVC70/M/Al", "24/28/3")
            table_codes.Add("XLPE90NA/M/Al", "24/28/3")
            ' A separate instance again keeps T24_27's single-phase table unshared; its values
            ' still read "24/27/1", the phase-1 partner, consistent with 1phase_sm "27".
            table_codes_1ph = New Hashtable
            table_codes_1ph.Add("XLPE90/S/Al", "24/27/1")
            table_codes_1ph.Add("PVC70/M/Al", "24/27/1")
            table_codes_1ph.Add("XLPE90NA/M/Al", "24/27/1")
            ' Both tables are attached to T24_28 only after they are fully filled.
            methods.Item(key).add("table_values_codes", table_codes)
            methods.Item(key).add("table_values_codes_1ph", table_codes_1ph)
        End If
    End Sub
#End Region

End Module
