' Builds catalogue entries and lookup tables for three cables: a single-core copper HFFR cable and
' two steel-strip armoured four-core XLPE cables, one copper and one aluminium.
' load_cables_Oblatra adds one Hashtable per cable through NewCable, which records table names
' derived from a prefix and the installation-method codes together with their rating-table labels.
' load_Oblatra_Tables receives a table code and, by prefix, fills the rating (_A), voltage-drop
' (_B) and DC-resistance (_B_DC) tables. HFFR data comes from fixed per-row ratings and "r:x"
' strings, while multicore data uses ratings plus an AC resistance from RacSector and a per-size
' reactance. The method labels and table names stored in each entry must equal the keys and names
' these loaders create.
Imports ElectricalOM
Namespace Global.MidaTra
Module load_data_oblatra

    ''' <summary>
    ''' Written to every entry's "Standard" key, and one of the two values IsIndianStandard accepts.
    ''' </summary>
    Public Const OblatraStandard = "Oblatra"
    ''' <summary>
    ''' Joined to each cable's pdf file name to form the "link" value.
    ''' </summary>
    Private Const LinkFolder = "https://www.cabledocs.example/cables/oblatra/"

    ' Conductor temperature coefficients.
    Private Const AlphaCu As Double = 0.00393
    ''' <summary>
    ''' Both coefficients feed (1 + alpha × 70) in load_Multi_Tables and RacSector, which raises a
    ''' 20 °C resistance by 70 degrees. For copper that factor is 1.2751.
    ''' </summary>
    Private Const AlphaAl As Double = 0.00403

    ' ---------- HFFR single-core (70 °C, 1.1 kV) ----------
    ' Rows(i) = (A mm2, R Ohm/km, B/1/1, B/2/3, C/1/1, C/2/3, F/1/1, F/2/3, F/3/3, G/1/1 & G/2/3, G/3/1 & G/4/3)
    Private ReadOnly HffrRows As (Double, Double, Double, Double, Double, Double, Double, Double, Double, Double, Double)() = {
        (1, 18.1, 12, 10, 13, 12, 0, 0, 0, 0, 0),
        (1.5, 12.1, 15, 13, 17, 16, 0, 0, 0, 0, 0),
        (2.5, 7.41, 21, 18, 23, 22, 0, 0, 0, 0, 0),
        (4, 4.61, 28, 24, 32, 29, 0, 0, 0, 0, 0),
        (6, 3.08, 36, 31, 41, 37, 0, 0, 0, 0, 0),
        (10, 1.83, 50, 44, 57, 51, 0, 0, 0, 0, 0),
        (16, 1.15, 66, 59, 76, 69, 0, 0, 0, 0, 0),
        (25, 0.727, 88, 77, 99, 90, 114, 99, 96, 127, 113),
        (35, 0.524, 109, 96, 123, 112, 141, 124, 119, 157, 141),
        (50, 0.387, 131, 117, 158, 145, 171, 151, 145, 191, 171),
        (70, 0.268, 167, 149, 204, 186, 218, 196, 188, 244, 221),
        (95, 0.193, 202, 180, 247, 227, 264, 239, 230, 297, 271),
        (120, 0.153, 234, 208, 287, 264, 306, 279, 268, 345, 315),
        (150, 0.124, 261, 228, 331, 304, 353, 324, 310, 397, 365),
        (185, 0.0991, 297, 258, 379, 348, 403, 371, 356, 453, 418),
        (240, 0.0754, 348, 301, 448, 411, 475, 441, 422, 535, 495),
        (300, 0.0601, 398, 343, 517, 474, 547, 511, 488, 617, 573),
        (400, 0.047, 475, 406, 604, 552, 656, 599, 571, 741, 692),
        (500, 0.0366, 545, 464, 689, 629, 755, 686, 652, 854, 800),
        (630, 0.0283, 626, 532, 786, 719, 874, 787, 744, 990, 931)}

    ' Voltage drop per conductor row as "r:x"; the columns are picked per label in HffrTables.
    Private ReadOnly Vd4D1B As (String, String, String, String, String, String, String)() = {
        ("44:0", "38:0", "44:0", "38:0", "38:0", "", ""),
        ("29:0", "25:0", "29:0", "25:0", "25:0", "", ""),
        ("18:0", "15:0", "18:0", "15:0", "15:0", "", ""),
        ("11:0", "9.5:0", "11:0", "9.5:0", "9.5:0", "", ""),
        ("7.3:0", "6.4:0", "7.3:0", "6.4:0", "6.4:0", "", ""),
        ("4.4:0", "3.8:0", "4.4:0", "3.8:0", "3.8:0", "", ""),
        ("2.8:0", "2.4:0", "2.8:0", "2.4:0", "2.4:0", "", ""),
        ("1.8:0.33", "1.5:0.29", "1.75:0.2", "1.5:0.25", "1.5:0.175", "1.75:0.29", "1.5:0.32"),
        ("1.3:0.31", "1.1:0.27", "1.25:0.195", "1.1:0.24", "1.1:0.17", "1.25:0.28", "1.1:0.32"),
        ("0.95:0.3", "0.81:0.26", "0.93:0.19", "0.8:0.24", "0.8:0.165", "0.93:0.28", "0.8:0.32"),
        ("0.65:0.29", "0.56:0.25", "0.63:0.185", "0.55:0.24", "0.55:0.16", "0.63:0.27", "0.55:0.31"),
        ("0.49:0.28", "0.42:0.24", "0.47:0.18", "0.41:0.23", "0.41:0.155", "0.47:0.27", "0.4:0.31"),
        ("0.39:0.27", "0.33:0.23", "0.37:0.175", "0.32:0.23", "0.32:0.15", "0.37:0.26", "0.32:0.3"),
        ("0.31:0.27", "0.27:0.23", "0.3:0.175", "0.26:0.23", "0.26:0.15", "0.29:0.26", "0.26:0.3"),
        ("0.25:0.27", "0.22:0.23", "0.24:0.17", "0.21:0.22", "0.21:0.145", "0.24:0.26", "0.21:0.3"),
        ("0.195:0.26", "0.17:0.23", "0.185:0.165", "0.16:0.22", "0.16:0.145", "0.185:0.25", "0.16:0.29"),
        ("0.16:0.26", "0.14:0.23", "0.15:0.165", "0.13:0.22", "0.13:0.14", "0.15:0.25", "0.13:0.29"),
        ("0.13:0.26", "0.12:0.22", "0.12:0.16", "0.105:0.21", "0.105:0.14", "0.115:0.25", "0.1:0.29"),
        ("0.11:0.26", "0.1:0.22", "0.098:0.155", "0.086:0.21", "0.086:0.135", "0.093:0.24", "0.081:0.29"),
        ("0.094:0.25", "0.08:0.22", "0.081:0.155", "0.072:0.21", "0.072:0.135", "0.076:0.24", "0.066:0.28")
    }

    ' label -> (current rating accessor, voltage drop accessor)
    Private ReadOnly HffrTables As (String, Func(Of Integer, Double), Func(Of Integer, String))() = {
        ("B/1/1", Function(i) HffrRows(i).Item3, Function(i) Vd4D1B(i).Item1),
        ("B/2/3", Function(i) HffrRows(i).Item4, Function(i) Vd4D1B(i).Item2),
        ("C/1/1", Function(i) HffrRows(i).Item5, Function(i) Vd4D1B(i).Item3),
        ("C/2/3", Function(i) HffrRows(i).Item6, Function(i) Vd4D1B(i).Item4),
        ("F/1/1", Function(i) HffrRows(i).Item7, Function(i) Vd4D1B(i).Item3),
        ("F/2/3", Function(i) HffrRows(i).Rest.Item1, Function(i) Vd4D1B(i).Item4),
        ("F/3/3", Function(i) HffrRows(i).Rest.Item2, Function(i) Vd4D1B(i).Item5),
        ("G/1/1", Function(i) HffrRows(i).Rest.Item3, Function(i) Vd4D1B(i).Item6),
        ("G/2/3", Function(i) HffrRows(i).Rest.Item3, Function(i) Vd4D1B(i).Item7),
        ("G/3/1", Function(i) HffrRows(i).Rest.Item4, Function(i) Vd4D1B(i).Item6),
        ("G/4/3", Function(i) HffrRows(i).Rest.Item4, Function(i) Vd4D1B(i).Item7)
    }

    ''' <summary>
    ''' Each tuple is (method code, three-phase label, single-phase label). NewCable splits these
    ''' into the parallel arrays methods, methods_table and methods_table1ph, so one index ties all
    ''' three together. Every label must be a key of HffrTables, and each single-phase label is
    ''' B/1/1, C/1/1, F/1/1, G/1/1 or G/3/1.
    ''' </summary>
    Private ReadOnly HffrMethods As (String, String, String)() = {
        ("C3_1", "B/1/1", "B/1/1"), ("C3_2", "B/2/3", "B/1/1"), ("G7_1", "B/1/1", "B/1/1"), ("G7_2", "B/2/3", "B/1/1"),
        ("H8_1", "B/1/1", "B/1/1"), ("H8_2", "B/2/3", "B/1/1"),
        ("H8_12", "B/1/1", "B/1/1"), ("H8_13", "B/2/3", "B/1/1"), ("H8_10", "B/1/1", "B/1/1"), ("H8_11", "B/2/3", "B/1/1"), ("H8_14", "B/1/1", "B/1/1"), ("H8_15", "B/2/3", "B/1/1"),
        ("I9_1", "B/1/1", "B/1/1"), ("I9_2", "B/2/3", "B/1/1"),
        ("C3_9", "B/1/1", "B/1/1"), ("C3_10", "B/2/3", "B/1/1"), ("C3_13", "B/1/1", "B/1/1"), ("C3_14", "B/2/3", "B/1/1"),
        ("C3_15", "B/1/1", "B/1/1"), ("C3_16", "B/2/3", "B/1/1"), ("C3_17", "B/1/1", "B/1/1"), ("C3_18", "B/2/3", "B/1/1"),
        ("C3_19", "B/1/1", "B/1/1"), ("C3_20", "B/2/3", "B/1/1"),
        ("A1_1", "C/1/1", "C/1/1"), ("A1_2", "C/2/3", "C/1/1"), ("A1_3", "C/2/3", "C/1/1"),
        ("A1_29", "C/1/1", "C/1/1"), ("A1_30", "C/2/3", "C/1/1"), ("A1_31", "C/2/3", "C/1/1"),
        ("K11_1", "F/1/1", "F/1/1"), ("K11_2", "F/2/3", "F/1/1"), ("K11_3", "F/3/3", "F/1/1"),
        ("K11_31", "F/1/1", "F/1/1"), ("K11_32", "F/2/3", "F/1/1"), ("K11_33", "F/3/3", "F/1/1"),
        ("K11_34", "F/1/1", "F/1/1"), ("K11_35", "F/2/3", "F/1/1"), ("K11_36", "F/3/3", "F/1/1"),
        ("K11_37", "F/1/1", "F/1/1"), ("K11_38", "F/2/3", "F/1/1"), ("K11_39", "F/3/3", "F/1/1"),
        ("K11_40", "F/1/1", "F/1/1"), ("K11_41", "F/2/3", "F/1/1"), ("K11_42", "F/3/3", "F/1/1"),
        ("L12_1", "G/1/1", "G/1/1"), ("L12_3", "G/2/3", "G/1/1"), ("L12_2", "G/3/1", "G/3/1"), ("L12_4", "G/4/3", "G/3/1"),
        ("L12_5", "F/3/3", "F/1/1"),
        ("L12_29", "G/1/1", "G/1/1"), ("L12_30", "G/2/3", "G/1/1"), ("L12_33", "G/1/1", "G/1/1"), ("L12_34", "G/2/3", "G/1/1"),
        ("L12_37", "G/1/1", "G/1/1"), ("L12_38", "G/2/3", "G/1/1"), ("L12_31", "G/3/1", "G/3/1"), ("L12_32", "G/4/3", "G/3/1"),
        ("L12_35", "G/3/1", "G/3/1"), ("L12_36", "G/4/3", "G/3/1"), ("L12_39", "G/3/1", "G/3/1"), ("L12_40", "G/4/3", "G/3/1")
    }

    ' ---------- XLPE 4-core cables (2XFY / A2XFY, 90 °C, 1.1 kV), steel strip armoured ----------
    ' Reactance per conductor size.
    Private ReadOnly MultiX As New Dictionary(Of Double, Double) From {
        {16, 0.08}, {25, 0.08}, {35, 0.08}, {50, 0.078}, {70, 0.077}, {95, 0.074}, {120, 0.072}, {150, 0.072}, {185, 0.072}, {240, 0.072}, {300, 0.071}, {400, 0.07}
    }

    ' Rows(i) = (A mm2, R Ohm/km at 20 °C, insulation thickness mm, ..., ..., rating in ground, rating in ducts, rating in free air)
    Private ReadOnly CuRows As (Double, Double, Double, Double, Double, Double, Double, Double)() = {
        (16, 1.15, 0.7, 1.4, 20, 95, 79, 89),
        (25, 0.727, 0.9, 1.4, 23, 122, 102, 119),
        (35, 0.524, 0.9, 1.4, 25, 146, 122, 147),
        (50, 0.387, 1, 1.56, 28, 173, 144, 179),
        (70, 0.268, 1.1, 1.56, 32, 212, 177, 226),
        (95, 0.193, 1.1, 1.56, 35, 254, 212, 279),
        (120, 0.153, 1.2, 1.72, 39, 287, 240, 320),
        (150, 0.124, 1.4, 1.88, 43.5, 321, 269, 365),
        (185, 0.0991, 1.6, 2.04, 48, 362, 304, 422),
        (240, 0.0754, 1.7, 2.2, 54, 418, 352, 500),
        (300, 0.0601, 1.8, 2.36, 59.5, 469, 396, 574)
    }

    ''' <summary>
    ''' Same layout as CuRows, plus a 400 mm² row. MultiX is indexed by size with no fallback, so it
    ''' must hold a reactance for every size in both tables.
    ''' </summary>
    Private ReadOnly AlRows As (Double, Double, Double, Double, Double, Double, Double, Double)() = {
        (16, 1.91, 0.7, 1.4, 20, 74, 61, 69),
        (25, 1.2, 0.9, 1.4, 23, 95, 79, 93),
        (35, 0.868, 0.9, 1.4, 25, 114, 94, 114),
        (50, 0.641, 1, 1.56, 28, 134, 112, 138),
        (70, 0.443, 1.1, 1.56, 32, 164, 137, 175),
        (95, 0.32, 1.1, 1.56, 35, 197, 164, 216),
        (120, 0.253, 1.2, 1.72, 39, 223, 187, 249),
        (150, 0.206, 1.4, 1.88, 43, 249, 209, 284),
        (185, 0.164, 1.6, 2.04, 48, 282, 238, 329),
        (240, 0.125, 1.7, 2.2, 54, 327, 276, 392),
        (300, 0.1, 1.8, 2.36, 59.5, 369, 312, 452),
        (400, 0.0778, 2, 2.68, 66.5, 420, 356, 526)
    }

    ''' <summary>
    ''' Labels must equal the keys load_Multi_Tables builds (group name plus "/1/1" or "/2/3"). Both
    ''' four-core cables share this list.
    ''' </summary>
    Private ReadOnly MultiMethods As (String, String, String)() = {
        ("K11_16", "AIR/1/1", "AIR/1/1"), ("K11_17", "AIR/2/3", "AIR/1/1"),
        ("K11_31", "AIR/1/1", "AIR/1/1"), ("K11_32", "AIR/2/3", "AIR/1/1"), ("K11_34", "AIR/1/1", "AIR/1/1"), ("K11_35", "AIR/2/3", "AIR/1/1"),
        ("K11_37", "AIR/1/1", "AIR/1/1"), ("K11_38", "AIR/2/3", "AIR/1/1"), ("K11_40", "AIR/1/1", "AIR/1/1"), ("K11_41", "AIR/2/3", "AIR/1/1"),
        ("M13_10", "AIR/1/1", "AIR/1/1"), ("M13_11", "AIR/2/3", "AIR/1/1"),                          ' 4-core free-air
        ("S23_11", "DIR/1/1", "DIR/1/1"), ("S23_12", "DIR/2/3", "DIR/1/1"),                          ' 4-core buried
        ("T24_13", "DUCT/1/1", "DUCT/1/1"), ("T24_14", "DUCT/2/3", "DUCT/1/1")                       ' 4-core duct
    }

    Public Function IsIndianStandard(ByVal standard As Object) As Boolean
        ' True only for a non-null value whose string form is "IS" or OblatraStandard.
        Return standard IsNot Nothing AndAlso (CType(standard, String) = "IS" OrElse CType(standard, String) = OblatraStandard)
    End Function

    ' Temperature-correction coefficient Ca
    Public Function getCaForOblatra(ByVal AmbientTemp As Double, normalTemperature As Double, ByVal isGround As Boolean) As Double
        ' The reference temperature is 30 for buried installation and 40 otherwise.
        Dim groundTemperature As Double = If(isGround, 30, 40)
        ' When ambient is at or above the conductor's normal temperature, the function returns 0
        ' instead of taking a root of a zero or negative ratio.
        If AmbientTemp >= normalTemperature Then
            Return 0
        Else
            ' Example: normal 70, ambient 30, not ground, gives √(40/30) = 1.1547, rounded to
            ' 1.15. The same inputs with isGround True give √(40/40) = 1.
            Return Math.Round(Math.Sqrt((normalTemperature - AmbientTemp) / (normalTemperature - groundTemperature)), 2)
        End If
    End Function

    ' Common cable entry (the "Standard" is always "Oblatra").
    Private Function NewCable(ByVal cables As Hashtable, ByVal description As String, ByVal short_description As String, ByVal element As String, ByVal core As String,
                              ByVal insulation As String, ByVal normalTemperature As Integer,
                              ByVal table As String, ByVal tablePrefix As String, ByVal code As String, ByVal form_code As String, ByVal categories As Integer(),
                              ByVal methods As (String, String, String)(), ByVal pdf As String) As Hashtable
        Dim ch As New Hashtable

        ' The entry is stored before it is filled, and because Hashtable is a reference type the
        ' later Adds appear in the catalogue. The key is the current count, so keys run 0, 1, 2…
        ' only if the caller's table already holds consecutive integer keys. An existing key equal
        ' to Count makes Add throw.
        cables.Add(cables.Count, ch)

        ' Only 90 °C counts as XLPE. Any other temperature gets the 160/140 limits and the lower k
        ' factors.
        Dim isXLPE As Boolean = (normalTemperature = 90)
        ch.Add("Standard", OblatraStandard)
        ch.Add("description", description)
        ch.Add("description_en", description)
        ch.Add("description_new", description)
        ch.Add("description_new_en", description)
        ch.Add("short_description", short_description)
        ch.Add("element", element)
        ch.Add("core", core)
        ch.Add("max_temperature1", If(isXLPE, 250, 160))
        ch.Add("max_temperature2", If(isXLPE, 250, 140))
        ch.Add("min_temperature", 20)
        ch.Add("normal_temperature", normalTemperature)
        ' Any element other than "Cu" takes the aluminium k values.
        If element = "Cu" Then
            ch.Add("k1_PhaseFault", If(isXLPE, 143, 115))
            ch.Add("k2_PhaseFault", If(isXLPE, 143, 103))
        Else
            ch.Add("k1_PhaseFault", If(isXLPE, 94, 76))
            ch.Add("k2_PhaseFault", If(isXLPE, 94, 68))
        End If
        ch.Add("table", table)
        ' These names must equal the table names built by load_Oblatra_Tables: "_A" holds ratings,
        ' "_B" voltage drops and "_B_DC" DC resistance.
        ch.Add("table_A", tablePrefix & "_A")
        ch.Add("table_V", tablePrefix & "_B")
        ch.Add("table_DC", tablePrefix & "_B_DC")
        ch.Add("code", code)
        ch.Add("cpc_default", False)
        ' Unarmoured by default. SetStripArmour later overwrites these two keys.
        ch.Add("armour", "Όχι")
        ch.Add("armour_en", "No")
        ch.Add("insulation", insulation)
        ch.Add("form_code", form_code)
        ch.Add("categories", categories)
        ' The three arrays below keep the order of methods, so index n in each refers to the same
        ' installation method.
        ch.Add("methods", methods.Select(Function(m) m.Item1).ToArray())
        ch.Add("methods_table", methods.Select(Function(m) m.Item2).ToArray())
        ch.Add("methods_table1ph", methods.Select(Function(m) m.Item3).ToArray())

        ch.Add("link", LinkFolder & pdf)

        ch.Add("manuf", True)

        ' The entry is returned so the caller can pass it straight to SetStripArmour.
        Return ch
    End Function

    ' Steel strip armour.
    Private Sub SetStripArmour(ByVal ch As Hashtable)
        ' Uses the indexer because NewCable already added these keys. The Adds that follow would
        ' throw if this ran twice on the same entry.
        ch("armour") = "Χάλυβας"
        ch("armour_en") = "Steel"
        ch.Add("armourCoefficientR", 0.159)
        ch.Add("armourCoefficientX", 0)
        ch.Add("k_CPC_ARMOUR", 46)
        ch.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)
        SetISArmour(ch, IS7098Strip4Core)
    End Sub

    ''' <summary>
    ''' Entries are keyed by catalogue count in this order. Only the two XLPE cables receive armour
    ''' data.
    ''' </summary>
    Public Sub load_cables_Oblatra(ByRef cables As Hashtable)
        ' HFFR single-core 1.1 kV.
        NewCable(cables, "HFFR-01Z-R single-core 70°C HFFR insulated 1.1 kV", "HFFR-01Z-R/S/Cu", "Cu", "S", "HFFR", 70, "HFFR-01Z-R", "OBLATRA_HFFR", "Oblatra-HFFR-01Z-R/S/Cu", "A", New Integer() {1, 2, 3, 6}, HffrMethods, "HFFR CU Singles.pdf")
        ' IS 7098 (Part 1) - XLPE insulated 4-core 1.1 kV, steel strip armoured.
        SetStripArmour(NewCable(cables, "2XFY 4-core 90°C XLPE steel strip armoured IS 7098-1", "2XFY/M/Cu", "Cu", "M",
                           "XLPE", 90, "2XFY", "OBLATRA_2XFY", "Oblatra-2XFY/M/Cu", "G", New Integer() {1, 4, 6}, MultiMethods, "IS 7098 4C SWA CU.pdf"))
        SetStripArmour(NewCable(cables, "A2XFY 4-core 90°C XLPE steel strip armoured IS 7098-1", "A2XFY/M/Al", "Al", "M",
                           "XLPE", 90, "A2XFY", "OBLATRA_A2XFY", "Oblatra-A2XFY/M/Al", "G", New Integer() {1, 4, 6}, MultiMethods, "IS 7098 4C SWA AL.pdf"))
    End Sub

    ' Tables loader dispatch. Each prefix covers exactly one table
    ' family ("OBLATRA_HFFR" vs "OBLATRA_2XFY" vs "OBLATRA_A2XFY").
    Friend Sub load_Oblatra_Tables(ByVal TABLES As System.Collections.Hashtable, ByVal TableCode As String)
        ' Matches by prefix, and a code matching no branch adds nothing. Each loader adds its
        ' tables with Add, so loading the same family twice into one TABLES throws.
        If TableCode.StartsWith("OBLATRA_HFFR") Then
            load_HFFR_Tables(TABLES)
        ElseIf TableCode.StartsWith("OBLATRA_2XFY") Then
            load_Multi_Tables(TABLES, "OBLATRA_2XFY", CuRows, AlphaCu)
        ElseIf TableCode.StartsWith("OBLATRA_A2XFY") Then
            load_Multi_Tables(TABLES, "OBLATRA_A2XFY", AlRows, AlphaAl)
        End If
    End Sub

    Private Sub load_HFFR_Tables(ByVal TABLES As System.Collections.Hashtable)

        ' "_A" maps each label to its size list, and per-size data is then added through AddIt and
        ' AddVd. "_B" is the second table handed to them.
        Dim ltableName As String = "OBLATRA_HFFR_A"
        Dim ltableName2 As String = "OBLATRA_HFFR_B"
        TABLES.Add(ltableName, New Hashtable)
        TABLES.Add(ltableName2, New Hashtable)

        For i As Integer = 0 To HffrTables.Length - 1
            Dim col = HffrTables(i)
            ' Keeps only rows with a positive rating. The zeros in the F and G columns for 1–16
            ' mm² drop those sizes, so those labels start at 25 mm² and their empty voltage-drop
            ' strings are never split.
            Dim indexes = Enumerable.Range(0, HffrRows.Length).Where(Function(r) col.Item2(r) > 0).ToList()

            ' The size list for this label holds the same rows, in the same order, as the ratings
            ' and drops added below.
            TABLES(ltableName).add(col.Item1, New ArrayList)
            For Each j In indexes
                TABLES(ltableName).item(col.Item1).add(HffrRows(j).Item1)
            Next

            ' The counter starts at 0 for each label's ratings.
            Dim s As Integer = 0
            For Each j In indexes
                AddIt(TABLES, ltableName, ltableName2, col.Item1, s, col.Item2(j))
            Next
            ' The counter is reset so the voltage drops are added against the same row sequence as
            ' the ratings.
            s = 0
            For Each j In indexes
                ' "1.8:0.33" splits into "1.8" and "0.33", and Val turns these into 1.8 and 0.33.
                ' A kept row whose string lacks a colon would fail at n(1).
                Dim n = col.Item3(j).Split(":"c)
                AddVd(TABLES, ltableName, ltableName2, col.Item1, s, Val(n(0)), Val(n(1)))
            Next
        Next

        ' DC resistance
        Dim dc As New Dictionary(Of Double, Double)
        TABLES.Add("OBLATRA_HFFR_B_DC", dc)
        For Each row In HffrRows
            ' The factor 1.1965 equals 1 + AlphaCu × 50. Example, 1 mm²: 18.1 × 1.1965 × 2 =
            ' 43.3133.
            dc.Add(row.Item1, Math.Round(row.Item2 * 1.1965 * 2, 4))
        Next

    End Sub

    ' Shared Oblatra XLPE multicore (Cu/Al, 1.1 kV). prefix selects the table set ("OBLATRA_2XFY" /
    ' "OBLATRA_A2XFY"), rows the conductor table (CuRows / AlRows), alpha the conductor temperature coefficient.
    Private Sub load_Multi_Tables(ByVal TABLES As System.Collections.Hashtable, ByVal prefix As String, ByVal rows As (Double, Double, Double, Double, Double, Double, Double, Double)(), ByVal alpha As Double)
        ' Names built from prefix must equal the table_A, table_V and table_DC values NewCable
        ' stored for the cable.
        Dim ltableName As String = prefix & "_A"
        Dim ltableName2 As String = prefix & "_B"
        TABLES.Add(ltableName, New Hashtable)
        TABLES.Add(ltableName2, New Hashtable)

        ' AIR = free air, DIR = direct in ground, DUCT = in ducts; /1/1 single-phase, /2/3 three-phase.
        For Each g In {("AIR", 0), ("DIR", 1), ("DUCT", 2)}
            ' Layout 1 produces the single-phase "/1/1" key and layout 3 the three-phase "/2/3"
            ' key, giving six keys in all: AIR, DIR and DUCT, each with both suffixes.
            For Each layout As Integer In {1, 3}
                Dim lk As String = g.Item1 & If(layout = 1, "/1/1", "/2/3")
                TABLES(ltableName).add(lk, New ArrayList)
                ' Every row is used here, with no zero filter, so each size in rows appears under
                ' every key.
                For Each r In rows
                    TABLES(ltableName).item(lk).add(r.Item1)
                Next
                Dim s As Integer = 0
                For Each r In rows
                    ' Group 0 (AIR) reads the eighth item, free-air rating; group 1 (DIR) reads
                    ' the in-ground rating; and group 2 (DUCT) reads the in-duct rating.
                    AddIt(TABLES, ltableName, ltableName2, lk, s, If(g.Item2 = 0, r.Rest.Item1, If(g.Item2 = 1, r.Item6, r.Item7)))
                Next
                s = 0
                For Each r In rows
                    ' Resistance comes from RacSector and reactance from MultiX by size. The last
                    ' argument is 2 for "/1/1" keys and √3 for "/2/3" keys.
                    AddVdOther(TABLES, ltableName, ltableName2, lk, s, RacSector(r.Item1, r.Item2, r.Item3, alpha), MultiX(r.Item1), If(layout = 1, 2, Math.Sqrt(3)))
                Next
            Next
        Next

        ' DC resistance
        Dim dc As New Dictionary(Of Double, Double)
        TABLES.Add(prefix & "_B_DC", dc)
        For Each row In rows
            ' The resistance is raised to 90 °C and doubled. Example, 16 mm² copper: 1.15 × 1.2751
            ' × 2 = 2.93273, rounded to 2.9327.
            dc.Add(row.Item1, Math.Round(row.Item2 * (1 + alpha * 70) * 2, 4))
        Next
    End Sub

    ' AC resistance of a sector-shaped multicore conductor (skin and proximity effect).
    Private Function RacSector(ByVal size As Double, ByVal r20 As Double, ByVal insulation As Double, ByVal alpha As Double) As Double
        ' Raises the 20 °C resistance to 90 °C. For 300 mm² copper this gives 0.0601 × 1.2751 ≈
        ' 0.07663 Ohm/km.
        Dim r0 As Double = r20 * (1 + alpha * 70)
        ' The frequency is 50 Hz, and dividing by 1000 turns Ohm/km into Ohm/m. For 300 mm²
        ' copper, x = 1256.64 / 0.00007663 × 10⁻⁷ ≈ 1.640.
        Dim x As Double = (8 * Math.PI * 50 / (r0 / 1000)) * 0.0000001
        ' The skin-effect term. For 300 mm² copper, 2.689 / 194.15 ≈ 0.0139, about 1.4%. For 16
        ' mm², x ≈ 0.086 gives about 0.00004, so small sizes stay close to their DC value.
        Dim ys As Double = (x * x) / (192 + 0.8 * x * x)
        ' The proximity term reuses x scaled by 0.8 and then squared, in the same form as the skin
        ' term.
        Dim xp As Double = (0.8 * x) ^ 2
        Dim yp As Double = xp / (192 + 0.8 * xp)
        ' The diameter of a round conductor with the same cross-section, used even though the
        ' conductor is sector-shaped.
        Dim d As Double = Math.Sqrt(4 * size / Math.PI)
        ' The ratio of conductor diameter to diameter over insulation, which is always below 1 for
        ' positive insulation thickness.
        Dim xs As Double = d / (d + (2 * insulation))
        ' The result is r0 increased by the skin term and by two thirds of the proximity term,
        ' weighted by the diameter ratio.
        Return r0 * (1 + ys + (2 / 3 * yp * xs ^ 2 * (0.312 * (xs ^ 2) + 1.18 / (yp + 0.27))))
    End Function

End Module
End Namespace
