' Holds AS/NZS 3000 lookup tables as ReadOnly arrays and dictionaries, and exposes functions that
' turn installation inputs into several outputs: derating factors, earth-fault disconnection
' currents, earthing conductor sizes, selectivity verdicts and help text. Each factor function
' picks a table by method code, standard label and cable construction, finds the first tabled
' column not below the input (for ground spacings, the last not above it), and returns that entry.
' A return of -1 signals no tabled value, and some grouping functions fall back to the Table 3.33
' bunched row. Method codes are integers in the 600 range from EnumASNZSMethod, and the integer
' values of EnumASNZSTray double as array indices and dictionary key prefixes. The standard
' variant arrives either as a label string compared with ASNZS_AU/ASNZS_NZ or through GlobalData
' flags read on each call.
Partial Public Module ASNZS_Functions

    ' -----------------------------------------------------------------------
    ' AS/NZS 3000 standard variants.
    ' GlobalData.ASNZSStandard stores one of these labels.
    ' -----------------------------------------------------------------------
    Public Const ASNZS_AU As String = "AS/NZS (AU)"
    Public Const ASNZS_NZ As String = "AS/NZS (NZ)"

    ' -----------------------------------------------------------------------
    ' Operating temperatures used by AS/NZS 3000 Tables 3.44 and 3.45.
    ' These are for VD only. Rating/practical capacity remains in EOM using
    ' Table 3.31/3.32 and their Ct.
    ' -----------------------------------------------------------------------
    Public ReadOnly ASNZSOperatingTemps As Double() = {45, 60, 75, 80, 90, 110}
    ''' <summary>
    ''' When getCaForASNZS receives this conductor temperature for a cable in air, it skips the
    ''' tables and computes Ca as the rounded square root of (60 - ambient) / (60 - 25), with the
    ''' flexible-cord ambient below as the point where the factor is 1.
    ''' </summary>
    Public Const ASNZSFlexibleCordTemperature As Double = 60
    ''' <summary>
    ''' Returned by getASNZSReferenceAmbient for both flexible-cord methods, before any standard or
    ''' in-ground choice is made.
    ''' </summary>
    Public Const ASNZSFlexibleCordAmbient As Double = 25

    ' -----------------------------------------------------------------------
    ' Table 3.44 - Air
    ' (a) 150 C conductor temperature, (b) 110/90/80/75 C conductor
    ' temperatures, (c) operating temperatures, (d) ambient temperature C.
    ' -----------------------------------------------------------------------
    Private ReadOnly _Table3_44_Temps As Double() = {15, 20, 25, 30, 35, 40, 45, 50, 55, 60, 65, 70, 75, 80, 85, 90, 100, 110, 120, 130, 140}
    ''' <summary>
    ''' Keyed by conductor temperature; position i of each array is the factor for ambient
    ''' _Table3_44_Temps(i), and the 1.0 at position 5 (40 °C) matches the AU in-air reference
    ''' ambient. Columns for lower conductor temperatures are shorter: the 75 °C column ends at
    ''' position 11 (70 °C), so getCaForASNZS returns -1 for any hotter ambient on it.
    ''' </summary>
    Private ReadOnly _Table3_44 As New Dictionary(Of Double, Double()) From {
        {150, {1.11, 1.09, 1.07, 1.04, 1.02, 1.0, 0.98, 0.95, 0.93, 0.9, 0.88, 0.85, 0.83, 0.8, 0.77, 0.74, 0.67, 0.6, 0.52, 0.43, 0.3}},
        {110, {1.16, 1.13, 1.1, 1.07, 1.04, 1.0, 0.96, 0.93, 0.89, 0.85, 0.8, 0.76, 0.71, 0.65, 0.6, 0.53, 0.38}},
        {90, {1.22, 1.18, 1.14, 1.1, 1.05, 1.0, 0.95, 0.89, 0.84, 0.77, 0.71, 0.63, 0.55, 0.45, 0.32}},
        {80, {1.27, 1.22, 1.17, 1.12, 1.06, 1.0, 0.94, 0.87, 0.79, 0.71, 0.61, 0.5, 0.35}},
        {75, {1.31, 1.25, 1.2, 1.13, 1.07, 1.0, 0.93, 0.85, 0.76, 0.65, 0.53, 0.38}}
    }

    ' -----------------------------------------------------------------------
    ' Table 3.45 - Ground
    ' (a) conductor temperatures, (b) operating temperatures, (c) ambient C.
    ' -----------------------------------------------------------------------
    Private ReadOnly _Table3_45_Temps As Double() = {10, 15, 20, 25, 30, 35, 40}
    ''' <summary>
    ''' Same layout as Table 3.44 but against _Table3_45_Temps; every column has all seven entries
    ''' and reaches 1.0 at 25 °C, the AU in-ground reference ambient.
    ''' </summary>
    Private ReadOnly _Table3_45 As New Dictionary(Of Double, Double()) From {
        {110, {1.08, 1.06, 1.03, 1.0, 0.97, 0.94, 0.91}},
        {90, {1.11, 1.07, 1.04, 1.0, 0.96, 0.92, 0.88}},
        {80, {1.13, 1.09, 1.04, 1.0, 0.95, 0.9, 0.85}},
        {75, {1.14, 1.1, 1.05, 1.0, 0.95, 0.89, 0.84}}
    }

    ' -----------------------------------------------------------------------
    ' Table 3.44 - Air (NZS 3000) and Table 3.45 - Ground (NZS 3000)
    ' Columns for 90 °C and 75 °C conductor temperatures only.
    ' -----------------------------------------------------------------------
    Private ReadOnly _NZ_Air_Temps As Double() = {15, 20, 25, 30, 35, 40, 45, 50, 55}
    ''' <summary>
    ''' Only 90 °C and 75 °C columns exist, both reaching 1.0 at 30 °C, the NZ in-air reference. For
    ''' any other conductor temperature, getCaForASNZS returns 1 only when the ambient equals that
    ''' reference, and -1 otherwise.
    ''' </summary>
    Private ReadOnly _NZ_Air As New Dictionary(Of Double, Double()) From {
        {90, {1.15, 1.09, 1.05, 1.0, 0.95, 0.91, 0.85, 0.8, 0.74}},
        {75, {1.18, 1.12, 1.06, 1.0, 0.94, 0.88, 0.8, 0.72, 0.63}}
    }
    ''' <summary>
    ''' Paired with _NZ_Soil; the 1.0 at 15 °C in both columns matches the NZ in-ground reference
    ''' ambient.
    ''' </summary>
    Private ReadOnly _NZ_Soil_Temps As Double() = {10, 15, 20, 25, 30, 35, 40}
    Private ReadOnly _NZ_Soil As New Dictionary(Of Double, Double()) From {
        {90, {1.04, 1.0, 0.96, 0.93, 0.91, 0.87, 0.83}},
        {75, {1.04, 1.0, 0.95, 0.91, 0.86, 0.81, 0.75}}
    }

    ' -----------------------------------------------------------------------
    ' Table 3.33 - Grouping factors for bunched, grouped or stacked circuits,
    ' or layers on a single cable ladder/cleat rack/basket/cable tray.
    ' -----------------------------------------------------------------------
    Private ReadOnly _Table3_33_Circuits As Integer() = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 12, 14, 16, 18, 20}

    ''' <summary>
    ''' Keys of _Table3_33. getASNZSTable3_33Row maps installation methods onto the first four
    ''' members, and getCgForASNZSTray reads the two bunched rows directly.
    ''' </summary>
    Public Enum EnumASNZSTable3_33Row
        BunchedInAir = 1
        BunchedOnSurfaceOrEnclosed = 2
        SingleLayerWallTouching = 3
        SingleLayerWallSpaced = 4
        SingleLayerCeilingTouching = 5
        SingleLayerCeilingSpaced = 6
    End Enum

    ''' <summary>
    ''' Each array runs parallel to _Table3_33_Circuits. The bunched-in-air row stops after six
    ''' entries, so getCgForASNZSTable3_33 returns -1 for seven or more circuits on it.
    ''' getCgForASNZS and the catenary branch of getCgForASNZSTray then fall back to the
    ''' bunched-on-surface row.
    ''' </summary>
    Private ReadOnly _Table3_33 As New Dictionary(Of EnumASNZSTable3_33Row, Double()) From {
        {EnumASNZSTable3_33Row.BunchedInAir, {1.0, 0.87, 0.75, 0.72, 0.7, 0.67}},
        {EnumASNZSTable3_33Row.BunchedOnSurfaceOrEnclosed, {1.0, 0.8, 0.7, 0.65, 0.6, 0.57, 0.54, 0.52, 0.5, 0.48, 0.45, 0.43, 0.41, 0.39, 0.38}},
        {EnumASNZSTable3_33Row.SingleLayerWallTouching, {1.0, 0.85, 0.79, 0.75, 0.73, 0.72, 0.71, 0.7, 0.7, 0.7, 0.7, 0.7, 0.7, 0.7, 0.7}},
        {EnumASNZSTable3_33Row.SingleLayerWallSpaced, {1.0, 0.94, 0.9, 0.9, 0.9, 0.9, 0.9, 0.9, 0.9, 0.9, 0.9, 0.9, 0.9, 0.9, 0.9}},
        {EnumASNZSTable3_33Row.SingleLayerCeilingTouching, {0.95, 0.81, 0.72, 0.68, 0.66, 0.64, 0.62, 0.61, 0.61, 0.61, 0.61, 0.61, 0.61, 0.61, 0.61}},
        {EnumASNZSTable3_33Row.SingleLayerCeilingSpaced, {0.95, 0.85, 0.85, 0.85, 0.85, 0.85, 0.85, 0.85, 0.85, 0.85, 0.85, 0.85, 0.85, 0.85, 0.85}}
    }

    ' Factors for flexible cords wound on a drum, 1 to 4 layers on the drum.
    Private ReadOnly _DrumCF As Double() = {0.76, 0.58, 0.47, 0.4}


    ' -----------------------------------------------------------------------
    ' Table 3.34 - Grouping factors for single-core sheath/armour
    ' -----------------------------------------------------------------------
    Private ReadOnly _Table3_34 As New Dictionary(Of String, Double()) From {
        {"0/1", {0.95, 0.85, 0.84}},
        {"0/2", {0.92, 0.83, 0.79}},
        {"0/3", {0.91, 0.82, 0.76}},
        {"1/1", {0.97, 0.89, 0.87}},
        {"1/2", {0.94, 0.85, 0.81}},
        {"1/3", {0.93, 0.84, 0.79}},
        {"2/1", {1, 0.95, 0.94}},
        {"2/2", {0.95, 0.9, 0.88}},
        {"2/3", {0.95, 0.89, 0.85}},
        {"3/1", {0.94, 0.85, Double.NaN}},
        {"3/2", {0.92, 0.83, Double.NaN}},
        {"4/1", {0.95, 0.95, 0.94}},
        {"4/2", {0.92, 0.91, 0.87}},
        {"4/3", {0.91, 0.9, 0.85}},
        {"5/1", {0.97, 0.97, 0.96}},
        {"5/2", {0.94, 0.93, 0.89}},
        {"5/3", {0.93, 0.92, 0.86}},
        {"6/1", {1, 1, 1}},
        {"6/2", {0.95, 0.95, 0.93}},
        {"6/3", {0.95, 0.94, 0.9}},
        {"7/1", {1, 0.91, 0.89}},
        {"7/2", {1, 0.9, 0.86}}
    }
    ''' <summary>
    ''' Column i of _Table3_34 covers up to this many circuits per row. Its keys are
    ''' "&lt;EnumASNZSTray value&gt;/&lt;rows&gt;", e.g. "6/2" for LadderSpaced on two ladders. NaN
    ''' marks an empty cell, on which getCgForASNZSTray falls back to Table 3.33.
    ''' </summary>
    Private ReadOnly _Table3_34_Circuits As Integer() = {1, 2, 3}

    ' -----------------------------------------------------------------------
    ' Table 3.35 - Grouping factors for multicore sheath/armour
    ' -----------------------------------------------------------------------
    Private ReadOnly _Table3_35 As New Dictionary(Of String, Double()) From {
        {"0/1", {0.97, 0.85, 0.78, 0.75, 0.71, 0.68}},
        {"0/2", {0.97, 0.84, 0.76, 0.73, 0.68, 0.63}},
        {"0/3", {0.97, 0.83, 0.75, 0.72, 0.66, 0.61}},
        {"1/1", {1, 0.88, 0.82, 0.78, 0.76, 0.73}},
        {"1/2", {1, 0.87, 0.8, 0.76, 0.73, 0.68}},
        {"1/3", {1, 0.86, 0.79, 0.75, 0.71, 0.66}},
        {"2/1", {1, 0.87, 0.82, 0.8, 0.79, 0.78}},
        {"2/2", {1, 0.86, 0.8, 0.78, 0.76, 0.73}},
        {"2/3", {1, 0.85, 0.79, 0.76, 0.73, 0.7}},
        {"3/1", {1, 0.88, 0.82, 0.77, 0.73, 0.72}},
        {"3/2", {1, 0.88, 0.81, 0.76, 0.72, 0.7}},
        {"4/1", {0.97, 0.96, 0.94, 0.93, 0.9, Double.NaN}},
        {"4/2", {0.97, 0.95, 0.92, 0.9, 0.86, Double.NaN}},
        {"4/3", {0.97, 0.94, 0.91, 0.89, 0.84, Double.NaN}},
        {"5/1", {1, 1, 0.98, 0.95, 0.91, Double.NaN}},
        {"5/2", {1, 0.99, 0.96, 0.92, 0.87, Double.NaN}},
        {"5/3", {1, 0.98, 0.95, 0.91, 0.85, Double.NaN}},
        {"6/1", {1, 1, 1, 1, 1, Double.NaN}},
        {"6/2", {1, 0.99, 0.98, 0.97, 0.96, Double.NaN}},
        {"6/3", {1, 0.98, 0.97, 0.96, 0.93, Double.NaN}},
        {"7/1", {1, 0.91, 0.89, 0.88, 0.87, Double.NaN}},
        {"7/2", {1, 0.91, 0.88, 0.87, 0.86, Double.NaN}}
    }
    ''' <summary>
    ''' Column bounds for _Table3_35, so a row of 5 circuits reads the 6-circuit column (index 4).
    ''' The keys 4 to 7 have NaN in the last column, which sends seven to nine circuits per row on
    ''' them to the Table 3.33 fallback.
    ''' </summary>
    Private ReadOnly _Table3_35_Circuits As Integer() = {1, 2, 3, 4, 6, 9}

    ' -----------------------------------------------------------------------
    ' Table 8.1 - Maximum earth fault-loop impedance (ohms) for fuses.
    ' Row key: fuse rating. Columns: disconnection times 0.4 s / 5 s.
    ' Ia = 230 / Zs.
    ' -----------------------------------------------------------------------
    Public Const ASNZSArcingFaultFraction As Double = 0.6
    ''' <summary>
    ''' Embedded in the ASNZSEarthingSystemsInfo text as the option the user ticks, so renaming it
    ''' changes that help text too.
    ''' </summary>
    Public Const ASNZSMENLinkLabel As String = "MEN link at this board"
    Public Const ASNZSMENSystemName As String = "MEN (TN-C-S)"
    ''' <summary>
    ''' Floor applied by getASNZSMainEarthingConductorSize; ASNZSEarthingSystemsInfo prints it as
    ''' "4" through the "0" format.
    ''' </summary>
    Public Const ASNZSMinBondingCopper As Double = 4.0 ' mm², AS/NZS 3000 Clause 5.6.3.2 (a)
    ''' <summary>
    ''' Row key is the fuse rating in amperes; column 0 holds the 0.4 s and column 1 the 5 s maximum
    ''' loop impedance. getASNZSIa needs an exact key match, so a rating between rows (say 35 A)
    ''' yields no current.
    ''' </summary>
    Private ReadOnly _Table8_1_Fuses As New SortedDictionary(Of Double, Double()) From {
        {6, {11.5, 15.3}},
        {10, {6.4, 9.2}},
        {16, {3.1, 5.0}},
        {20, {2.1, 3.6}},
        {25, {1.6, 2.7}},
        {32, {1.3, 2.2}},
        {40, {1.0, 1.6}},
        {50, {0.7, 1.3}},
        {63, {0.6, 0.9}},
        {80, {0.4, 0.7}},
        {100, {0.3, 0.5}},
        {125, {0.2, 0.4}},
        {160, {0.2, 0.3}},
        {200, {0.1, 0.2}}
    }

    ' -----------------------------------------------------------------------
    ' Table 5.1 - Minimum size of protective earthing conductors.
    ' -----------------------------------------------------------------------
    Private ReadOnly _Table5_1 As New SortedDictionary(Of Double, Double()) From {
        {1, {1.0, Double.NaN}},
        {1.5, {1.5, Double.NaN}},
        {2.5, {2.5, Double.NaN}},
        {4, {2.5, Double.NaN}},
        {6, {2.5, Double.NaN}},
        {10, {4.0, Double.NaN}},
        {16, {6.0, 4.0}},
        {25, {6.0, 6.0}},
        {35, {10.0, 6.0}},
        {50, {16.0, 10.0}},
        {70, {25.0, 10.0}},
        {95, {25.0, 16.0}},
        {120, {35.0, 25.0}},
        {150, {50.0, 25.0}},
        {185, {70.0, 35.0}},
        {240, {95.0, 50.0}},
        {300, {120.0, 70.0}},
        {400, {120.0, 95.0}},
        {500, {120.0, 95.0}},
        {630, {120.0, 120.0}}
    }

    ' -----------------------------------------------------------------------
    ' Tables 3.46-3.48 - Correction factors for buried cables
    ' -----------------------------------------------------------------------
    Public ReadOnly ASNZSDepths As Double() = {0.5, 0.6, 0.8, 1.0, 1.25, 1.5, 1.75, 2.0, 2.5, 3.0}

    ''' <summary>
    ''' Row i applies to depth ASNZSDepths(i), from 0.5 to 3.0, and the first row is all 1.0. The
    ''' arrays below share this depth indexing, so each must keep exactly ten rows.
    ''' </summary>
    Private ReadOnly _Table3_46 As Double()() = {
        New Double() {1.0, 1.0, 1.0},
        New Double() {0.99, 0.98, 0.97},
        New Double() {0.97, 0.96, 0.94},
        New Double() {0.95, 0.93, 0.92},
        New Double() {0.94, 0.92, 0.89},
        New Double() {0.93, 0.9, 0.87},
        New Double() {0.92, 0.89, 0.86},
        New Double() {0.91, 0.88, 0.85},
        New Double() {0.9, 0.87, 0.84},
        New Double() {0.89, 0.85, 0.82}
    }

    ''' <summary>
    ''' Two columns per depth, rows again parallel to ASNZSDepths.
    ''' </summary>
    Private ReadOnly _Table3_47 As Double()() = {
        New Double() {1.0, 1.0},
        New Double() {0.98, 0.99},
        New Double() {0.95, 0.98},
        New Double() {0.93, 0.96},
        New Double() {0.91, 0.95},
        New Double() {0.89, 0.94},
        New Double() {0.88, 0.94},
        New Double() {0.87, 0.93},
        New Double() {0.86, 0.92},
        New Double() {0.85, 0.91}
    }

    ''' <summary>
    ''' NZ counterpart of _Table3_46 with the same three-column, ten-depth shape.
    ''' </summary>
    Private ReadOnly _NZ_DepthDirect As Double()() = {
        New Double() {1.0, 1.0, 1.0},
        New Double() {0.99, 0.98, 0.97},
        New Double() {0.97, 0.96, 0.94},
        New Double() {0.95, 0.94, 0.92},
        New Double() {0.94, 0.92, 0.9},
        New Double() {0.93, 0.91, 0.89},
        New Double() {0.92, 0.89, 0.87},
        New Double() {0.91, 0.88, 0.86},
        New Double() {0.9, 0.87, 0.85},
        New Double() {0.89, 0.86, 0.83}
    }

    ''' <summary>
    ''' NZ counterpart of _Table3_47 with the same two-column, ten-depth shape.
    ''' </summary>
    Private ReadOnly _NZ_DepthDucts As Double()() = {
        New Double() {1.0, 1.0},
        New Double() {0.98, 0.99},
        New Double() {0.95, 0.97},
        New Double() {0.93, 0.96},
        New Double() {0.9, 0.95},
        New Double() {0.89, 0.94},
        New Double() {0.88, 0.94},
        New Double() {0.87, 0.93},
        New Double() {0.86, 0.93},
        New Double() {0.85, 0.92}
    }

    ' Table 3.48 - Soil thermal resistivity correction factors.
    Public ReadOnly ASNZSSoilResistivities As Double() = {0.8, 0.9, 1.0, 1.2, 1.5, 2.0, 2.5, 3.0}
    ''' <summary>
    ''' The _Table3_48 row for this value (index 3) is all 1.0, so getCsForASNZS leaves the rating
    ''' unchanged at the reference resistivity.
    ''' </summary>
    Public Const ASNZSReferenceSoilResistivity As Double = 1.2

    ''' <summary>
    ''' Rows run parallel to ASNZSSoilResistivities. getCsForASNZS picks column 0 or 1 for direct
    ''' burial (multicore or not), and column 2, 3 or 4 for other methods (multicore, phase = 1,
    ''' otherwise).
    ''' </summary>
    Private ReadOnly _Table3_48 As Double()() = {
        New Double() {1.09, 1.16, 1.03, 1.06, 1.08},
        New Double() {1.07, 1.11, 1.02, 1.04, 1.06},
        New Double() {1.04, 1.07, 1.02, 1.03, 1.04},
        New Double() {1.0, 1.0, 1.0, 1.0, 1.0},
        New Double() {0.92, 0.9, 0.95, 0.94, 0.92},
        New Double() {0.81, 0.8, 0.88, 0.86, 0.83},
        New Double() {0.74, 0.72, 0.83, 0.8, 0.77},
        New Double() {0.69, 0.66, 0.78, 0.75, 0.71}
    }

    ' -----------------------------------------------------------------------
    ' Tables 3.36-3.43 - Grouping factors for single-core/multicore grouped
    ' circuits in ground. Rows are spacings in metres, columns are circuits.
    ' -----------------------------------------------------------------------
    Private ReadOnly _SingleRow As Integer() = {2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12}

    ''' <summary>
    ''' One ground grouping table: Values(s)(c) is the factor for spacing Spacings(s) and circuit
    ''' count Circuits(c). Values therefore needs one row per spacing, and each row one entry per
    ''' circuit count.
    ''' </summary>
    Private Class GroundGroupingTable
        Public Circuits As Integer()
        Public Spacings As Double()
        Public Values As Double()()
    End Class

    ''' <summary>
    ''' Single-core, direct burial, single row. A spacing of 0 reads row 0 unless the cables are
    ''' flat, when getCgForASNZSGround reads _Table3_36_Flat instead.
    ''' </summary>
    Private ReadOnly _Table3_36 As New GroundGroupingTable With {
        .Circuits = _SingleRow,
        .Spacings = New Double() {0, 0.15, 0.3, 0.45, 0.6},
        .Values = New Double()() {
            New Double() {0.78, 0.66, 0.61, 0.56, 0.53, 0.5, 0.49, 0.47, 0.46, 0.44, 0.43},
            New Double() {0.83, 0.73, 0.68, 0.64, 0.61, 0.59, 0.57, 0.56, 0.55, 0.54, 0.53},
            New Double() {0.88, 0.79, 0.74, 0.73, 0.71, 0.69, 0.68, 0.67, 0.67, 0.66, 0.66},
            New Double() {0.91, 0.84, 0.81, 0.79, 0.78, 0.76, 0.76, 0.75, 0.75, 0.74, 0.74},
            New Double() {0.93, 0.87, 0.85, 0.83, 0.82, 0.82, 0.81, 0.81, 0.8, 0.8, 0.8}
        }
    }
    ''' <summary>
    ''' Indexed like _SingleRow; it replaces only the touching row of _Table3_36.
    ''' </summary>
    Private ReadOnly _Table3_36_Flat As Double() = {0.81, 0.7, 0.64, 0.6, 0.57, 0.54, 0.53, 0.51, 0.5, 0.49, 0.48}

    ''' <summary>
    ''' Single-core, direct burial, multiple rows. It starts at three circuits, and
    ''' getCgForASNZSGround sends two circuits to the single-row table.
    ''' </summary>
    Private ReadOnly _Table3_37 As New GroundGroupingTable With {
        .Circuits = New Integer() {3, 4, 5, 6},
        .Spacings = New Double() {0, 0.15, 0.3, 0.45, 0.6},
        .Values = New Double()() {
            New Double() {0.66, 0.59, 0.53, 0.49},
            New Double() {0.71, 0.65, 0.58, 0.55},
            New Double() {0.76, 0.71, 0.63, 0.6},
            New Double() {0.79, 0.74, 0.66, 0.63},
            New Double() {0.8, 0.77, 0.68, 0.65}
        }
    }

    ''' <summary>
    ''' Multicore, direct burial, single row.
    ''' </summary>
    Private ReadOnly _Table3_38 As New GroundGroupingTable With {
        .Circuits = _SingleRow,
        .Spacings = New Double() {0, 0.15, 0.3, 0.45, 0.6},
        .Values = New Double()() {
            New Double() {0.81, 0.7, 0.63, 0.59, 0.55, 0.52, 0.5, 0.48, 0.47, 0.45, 0.44},
            New Double() {0.87, 0.78, 0.74, 0.7, 0.68, 0.66, 0.64, 0.63, 0.62, 0.61, 0.6},
            New Double() {0.91, 0.84, 0.81, 0.78, 0.77, 0.75, 0.75, 0.74, 0.73, 0.73, 0.72},
            New Double() {0.93, 0.88, 0.86, 0.84, 0.83, 0.82, 0.81, 0.81, 0.8, 0.8, 0.8},
            New Double() {0.95, 0.9, 0.89, 0.87, 0.87, 0.86, 0.86, 0.85, 0.85, 0.85, 0.84}
        }
    }

    ''' <summary>
    ''' Multicore, direct burial, multiple rows; columns jump from 6 to 9 to 12, so 7 circuits read
    ''' the 9 column.
    ''' </summary>
    Private ReadOnly _Table3_39 As New GroundGroupingTable With {
        .Circuits = New Integer() {3, 4, 6, 9, 12},
        .Spacings = New Double() {0, 0.15, 0.3, 0.45, 0.6},
        .Values = New Double()() {
            New Double() {0.69, 0.62, 0.53, 0.44, 0.4},
            New Double() {0.77, 0.71, 0.62, 0.53, 0.48},
            New Double() {0.81, 0.77, 0.68, 0.58, 0.53},
            New Double() {0.83, 0.8, 0.72, 0.62, 0.56},
            New Double() {0.85, 0.82, 0.74, 0.64, 0.59}
        }
    }

    ''' <summary>
    ''' UndergroundSeparate, single row. Its spacings skip 0.15 and 0.3, so a 0.3 m spacing rounds
    ''' down to the touching row.
    ''' </summary>
    Private ReadOnly _Table3_40 As New GroundGroupingTable With {
        .Circuits = _SingleRow,
        .Spacings = New Double() {0, 0.45, 0.6},
        .Values = New Double()() {
            New Double() {0.87, 0.78, 0.74, 0.7, 0.69, 0.67, 0.66, 0.65, 0.64, 0.63, 0.63},
            New Double() {0.91, 0.84, 0.81, 0.79, 0.78, 0.76, 0.76, 0.75, 0.75, 0.74, 0.74},
            New Double() {0.93, 0.87, 0.85, 0.83, 0.82, 0.82, 0.81, 0.81, 0.8, 0.8, 0.8}
        }
    }

    ''' <summary>
    ''' UndergroundSeparate, multiple rows; any spacing of 0.45 m or more reads the second row.
    ''' </summary>
    Private ReadOnly _Table3_41 As New GroundGroupingTable With {
        .Circuits = New Integer() {3, 4, 5, 6},
        .Spacings = New Double() {0, 0.45},
        .Values = New Double()() {
            New Double() {0.75, 0.69, 0.62, 0.59},
            New Double() {0.78, 0.74, 0.66, 0.63}
        }
    }

    ''' <summary>
    ''' UndergroundEnclosure and any other method, single row; no 0.15 spacing, so 0.2 m reads the
    ''' touching row.
    ''' </summary>
    Private ReadOnly _Table3_42 As New GroundGroupingTable With {
        .Circuits = _SingleRow,
        .Spacings = New Double() {0, 0.3, 0.45, 0.6},
        .Values = New Double()() {
            New Double() {0.9, 0.83, 0.79, 0.75, 0.73, 0.71, 0.7, 0.68, 0.67, 0.66, 0.66},
            New Double() {0.93, 0.88, 0.85, 0.83, 0.82, 0.81, 0.8, 0.79, 0.79, 0.78, 0.78},
            New Double() {0.95, 0.91, 0.89, 0.88, 0.87, 0.86, 0.85, 0.85, 0.85, 0.84, 0.84},
            New Double() {0.96, 0.93, 0.92, 0.91, 0.9, 0.89, 0.89, 0.89, 0.89, 0.88, 0.88}
        }
    }

    ''' <summary>
    ''' Multiple-row counterpart of _Table3_42; spacings above 0.45 m read the 0.45 row.
    ''' </summary>
    Private ReadOnly _Table3_43 As New GroundGroupingTable With {
        .Circuits = New Integer() {3, 4, 6, 9, 12},
        .Spacings = New Double() {0, 0.3, 0.45},
        .Values = New Double()() {
            New Double() {0.82, 0.77, 0.68, 0.59, 0.54},
            New Double() {0.85, 0.82, 0.74, 0.65, 0.6},
            New Double() {0.87, 0.84, 0.77, 0.68, 0.63}
        }
    }

    ''' <summary>
    ''' Codes in the 600s, as IsASNZSMethod tests. IsASNZSTrayMethod takes the contiguous 651 to 655
    ''' range, so a member inserted into that range would become a tray method.
    ''' </summary>
    Public Enum EnumASNZSMethod
        Spaced = 601
        SpacedFromSurface = 602
        Touching = 603
        ExposedToSun = 604
        Enclosed = 611
        ThermalPartially = 621
        ThermalCompletely = 622
        ThermalPartiallyEnclosed = 623
        ThermalCompletelyEnclosed = 624
        BuriedDirect = 631
        UndergroundEnclosure = 641
        UndergroundSeparate = 642
        UnperforatedTray = 651
        PerforatedTray = 652
        VerticalPerforatedTray = 653
        Ladder = 654
        Catenary = 655
        FlexibleCord = 661
        FlexibleCordDrum = 662
    End Enum

    ''' <summary>
    ''' The integer values 0 to 12 are used three ways: as indices into the image codes in
    ''' getASNZSTrayImage, as the prefix of _Table3_34/_Table3_35 keys, and (Drum1 to Drum4, less
    ''' Drum1) as indices into _DrumCF. Renumbering members breaks all three.
    ''' </summary>
    Public Enum EnumASNZSTray
        UnperforatedTouching = 0
        PerforatedTouching = 1
        LadderTouching = 2
        VerticalPerforatedTouching = 3
        UnperforatedSpaced = 4
        PerforatedSpaced = 5
        LadderSpaced = 6
        VerticalPerforatedSpaced = 7
        Catenary = 8
        Drum1 = 9
        Drum2 = 10
        Drum3 = 11
        Drum4 = 12
    End Enum

    ''' <summary>
    ''' None means no deemed rule applies; getASNZSSelectivityRuleText returns an empty string for
    ''' it.
    ''' </summary>
    Public Enum EnumASNZSSelectivityRule
        None
        NotRequired
        DeemedCircuitBreakers
        DeemedFuses
    End Enum

    ' -----------------------------------------------------------------------
    ' AS/NZS 3000 standard type and method helpers. Installation method
    ' numbers are EOM Tag-based: AS/NZS refs in the 600 range.
    ' -----------------------------------------------------------------------
    Public Function IsASNZSStandard(standard As String) As Boolean
        ' Exact, case-sensitive match against the two labels; Nothing gives False.
        Return standard IsNot Nothing AndAlso (standard = ASNZS_AU OrElse standard = ASNZS_NZ)
    End Function

    Public Function IsASNZS_NZ(standard As String) As Boolean
        Return standard IsNot Nothing AndAlso standard = ASNZS_NZ
    End Function

    Public Function IsASNZSFlexibleCordMethod(m As Integer) As Boolean
        ' Covers the plain cord and the drum method; the drum method also counts as a tray method
        ' in IsASNZSTrayMethod.
        Return m = EnumASNZSMethod.FlexibleCord OrElse m = EnumASNZSMethod.FlexibleCordDrum
    End Function

    Public Function IsASNZSMethod(m As Integer) As Boolean
        ' Pure range test: any value from 600 to 699 counts, including numbers with no
        ' EnumASNZSMethod member.
        Return m >= 600 AndAlso m < 700
    End Function

    Public Function IsASNZSGroundMethod(m As Integer) As Boolean
        Return m = EnumASNZSMethod.BuriedDirect OrElse m = EnumASNZSMethod.UndergroundEnclosure OrElse m = EnumASNZSMethod.UndergroundSeparate
    End Function

    ''' <summary>
    ''' Reference ambient at which the Ca tables read 1.0. Flexible cords get 25; otherwise NZ gets
    ''' 15 in ground or 30 in air, and AU or any other label gets 25 in ground or 40 in air.
    ''' </summary>
    Public Function getASNZSReferenceAmbient(inGround As Boolean, standard As String, Optional method As Integer = 0) As Double
        If IsASNZSFlexibleCordMethod(method) Then Return ASNZSFlexibleCordAmbient

        If IsASNZS_NZ(standard) Then
            Return If(inGround, 15, 30)
        End If

        Return If(inGround, 25, 40)
    End Function

    Public Function UseASNZSOperatingTempForVD() As Boolean
        ' True only when GlobalData reports AS/NZS 3000 and its ASNZSVDAtOperatingTemp option is
        ' set; both are read on every call.
        Return GlobalData.IsASNZS3000() AndAlso GlobalData.ASNZSVDAtOperatingTemp
    End Function

    ''' <summary>
    ''' Returns (k + ot) / (k + ratedTemp), where ot is the first tabled operating temperature at or
    ''' above operatingTemp, and k is 234.5 when cableElement is 0, else 228. E.g. rated 90,
    ''' operating 70: ot = 75, so Ct = 309.5 / 324.5 ≈ 0.954.
    ''' </summary>
    Public Function getCtForASNZS(ratedTemp As Double, operatingTemp As Double, cableElement As Integer) As Double
        ' A non-positive operating temperature, or one at or above the rating, means no
        ' correction.
        If operatingTemp <= 0 OrElse operatingTemp >= ratedTemp Then Return 1
        For Each ot As Double In ASNZSOperatingTemps
            ' The 1e-6 tolerance lets a value stored as 74.9999999 still select 75 rather than the
            ' next tabled temperature.
            If operatingTemp <= ot + 0.000001 Then
                ' Reached when the next tabled temperature is not below the rating; e.g. rated 80
                ' with operating 78 selects 80 and returns 1.
                If ot >= ratedTemp Then Return 1
                Dim k As Double = If(cableElement = 0, 234.5, 228.0)
                Return (k + ot) / (k + ratedTemp)
            End If
        Next
        ' Only reached when operatingTemp is above 110 and still below ratedTemp.
        Return 1
    End Function

    ''' <summary>
    ''' Ambient-temperature factor Ca. The ambient rounds up to the next tabled ambient, so 42 °C in
    ''' air at 90 °C (AU) reads the 45 °C entry, 0.95. -1 means no tabled value: the ambient is
    ''' above the table or past the end of a shorter column, or the conductor temperature has no
    ''' column.
    ''' </summary>
    Public Function getCaForASNZS(ambient As Double, conductorTemp As Double, inGround As Boolean, standard As String) As Double
        ' Flexible cord in air uses the formula instead of a table; e.g. ambient 35 gives sqrt(25
        ' / 35) ≈ 0.845, returned as 0.85.
        If conductorTemp = ASNZSFlexibleCordTemperature AndAlso Not inGround Then
            ' At or above 60 the formula would give zero or NaN, so -1 is returned instead.
            If ambient >= conductorTemp Then Return -1
            Return Math.Round(Math.Sqrt((conductorTemp - ambient) / (conductorTemp - ASNZSFlexibleCordAmbient)), 2)
        End If

        Dim nzs As Boolean = IsASNZS_NZ(standard)
        ' inGround chooses soil versus air and the NZ label chooses the NZS arrays; temps and
        ' table must come from the same choice so their positions line up.
        Dim temps As Double() = If(inGround, If(nzs, _NZ_Soil_Temps, _Table3_45_Temps), If(nzs, _NZ_Air_Temps, _Table3_44_Temps))
        Dim table As Dictionary(Of Double, Double()) = If(inGround, If(nzs, _NZ_Soil, _Table3_45), If(nzs, _NZ_Air, _Table3_44))

        If Not table.ContainsKey(conductorTemp) Then
            ' A missing column is accepted for NZ only at the reference ambient, where every
            ' tabled column reads 1.0. The method argument is omitted here, so the flexible-cord
            ' ambient never applies.
            Return If(nzs AndAlso (ambient = getASNZSReferenceAmbient(inGround, standard)), 1, -1)
        End If

        Dim ca As Double() = table(conductorTemp)
        For i As Integer = 0 To temps.Length - 1
            If ambient <= temps(i) Then
                ' Guards the shorter columns, whose length i can exceed when the ambient is high.
                Return If(i < ca.Length, ca(i), -1)
            End If
        Next
        Return -1
    End Function

    ' -----------------------------------------------------------------------
    ' Table 3.33 grouping factor (column by circuit count, last column repeated)
    ' -----------------------------------------------------------------------
    Public Function getCgForASNZSTable3_33(row As EnumASNZSTable3_33Row, circuits As Integer) As Double
        ' Zero or negative counts are treated as one circuit. The column is the first tabled count
        ' not below circuits, or the last column for larger counts: 11 circuits read the 12 column
        ' (index 10), and 25 read the 20 column.
        If circuits < 1 Then circuits = 1
        Dim values() As Double = _Table3_33(row)
        For i As Integer = 0 To _Table3_33_Circuits.Length - 1
            If circuits <= _Table3_33_Circuits(i) OrElse i = _Table3_33_Circuits.Length - 1 Then
                ' Returns -1 when the row is shorter than the chosen column, as BunchedInAir is
                ' beyond six circuits.
                Return If(i < values.Length, values(i), -1)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Bunched always wins. Otherwise touching and tray methods map to wall-touching, and spaced
    ''' and sun-exposed methods to wall-spaced. Catenary maps to bunched in air, and every other
    ''' method, including ground and enclosed ones, to bunched on a surface or enclosed.
    ''' </summary>
    Public Function getASNZSTable3_33Row(m As Integer, bunched As Boolean) As EnumASNZSTable3_33Row
        If bunched Then Return EnumASNZSTable3_33Row.BunchedOnSurfaceOrEnclosed
        Select Case m
            Case EnumASNZSMethod.Touching, EnumASNZSMethod.UnperforatedTray, EnumASNZSMethod.PerforatedTray, EnumASNZSMethod.VerticalPerforatedTray, EnumASNZSMethod.Ladder
                Return EnumASNZSTable3_33Row.SingleLayerWallTouching
            Case EnumASNZSMethod.Spaced, EnumASNZSMethod.SpacedFromSurface, EnumASNZSMethod.ExposedToSun
                Return EnumASNZSTable3_33Row.SingleLayerWallSpaced
            Case EnumASNZSMethod.Catenary
                Return EnumASNZSTable3_33Row.BunchedInAir
            Case Else
                Return EnumASNZSTable3_33Row.BunchedOnSurfaceOrEnclosed
        End Select
    End Function

    ''' <summary>
    ''' Chooses the row from the method and reads it. A non-positive result, e.g. catenary with
    ''' eight circuits, is replaced by the bunched-on-surface value, 0.52.
    ''' </summary>
    Public Function getCgForASNZS(m As Integer, circuits As Integer, bunched As Boolean) As Double
        Dim c As Double = getCgForASNZSTable3_33(getASNZSTable3_33Row(m, bunched), circuits)
        If c <= 0 Then c = getCgForASNZSTable3_33(EnumASNZSTable3_33Row.BunchedOnSurfaceOrEnclosed, circuits)
        Return c
    End Function

    Public Function IsASNZSTrayMethod(m As Integer) As Boolean
        ' True for 651 to 655 (unperforated, perforated and vertical perforated tray, ladder,
        ' catenary) and for the drum method 662.
        Return (m >= EnumASNZSMethod.UnperforatedTray AndAlso m <= EnumASNZSMethod.Catenary) OrElse m = EnumASNZSMethod.FlexibleCordDrum
    End Function

    ''' <summary>
    ''' Touching comes before spaced, in the same order as the names from
    ''' getASNZSTrayArrangementNames, so one UI index selects the matching arrangement in both.
    ''' </summary>
    Public Function getASNZSTrayArrangements(m As Integer) As EnumASNZSTray()
        Select Case m
            Case EnumASNZSMethod.UnperforatedTray
                Return {EnumASNZSTray.UnperforatedTouching, EnumASNZSTray.UnperforatedSpaced}
            Case EnumASNZSMethod.PerforatedTray
                Return {EnumASNZSTray.PerforatedTouching, EnumASNZSTray.PerforatedSpaced}
            Case EnumASNZSMethod.VerticalPerforatedTray
                Return {EnumASNZSTray.VerticalPerforatedTouching, EnumASNZSTray.VerticalPerforatedSpaced}
            Case EnumASNZSMethod.Ladder
                Return {EnumASNZSTray.LadderTouching, EnumASNZSTray.LadderSpaced}
            Case EnumASNZSMethod.Catenary
                Return {EnumASNZSTray.Catenary}
            Case EnumASNZSMethod.FlexibleCordDrum
                Return {EnumASNZSTray.Drum1, EnumASNZSTray.Drum2, EnumASNZSTray.Drum3, EnumASNZSTray.Drum4}
            Case Else
                Return New EnumASNZSTray() {}
        End Select
    End Function

    ''' <summary>
    ''' Returns the two touching/spaced names for every method other than catenary and drum,
    ''' including non-tray methods whose arrangement list is empty.
    ''' </summary>
    Public Function getASNZSTrayArrangementNames(m As Integer) As String()
        If m = EnumASNZSMethod.Catenary Then Return {"Bunched"}
        If m = EnumASNZSMethod.FlexibleCordDrum Then Return {"1 layer on the drum", "2 layers on the drum", "3 layers on the drum", "4 layers on the drum"}
        Return {"Circuits touching", "Circuits spaced D apart"}
    End Function

    Public Function getASNZSTrayArrangement(m As Integer, index As Integer) As EnumASNZSTray
        Dim arrangements() As EnumASNZSTray = getASNZSTrayArrangements(m)
        If arrangements.Length = 0 Then Return EnumASNZSTray.UnperforatedTouching
        ' Out-of-range indexes, including -1, select the first arrangement; methods without
        ' arrangements yield UnperforatedTouching.
        Return arrangements(If(index >= 0 AndAlso index < arrangements.Length, index, 0))
    End Function

    Public Function getASNZSTraySupportName(m As Integer) As String
        Select Case m
            Case EnumASNZSMethod.UnperforatedTray, EnumASNZSMethod.PerforatedTray, EnumASNZSMethod.VerticalPerforatedTray
                Return "Trays"
            Case EnumASNZSMethod.Ladder
                Return "Ladders"
            Case EnumASNZSMethod.FlexibleCordDrum
                Return "Drums"
            Case Else
                Return "Rows"
        End Select
    End Function

    ''' <summary>
    ''' Row counts offered for an arrangement. They match the keys in _Table3_34/_Table3_35, where
    ''' the vertical arrangements (3 and 7) only have entries for 1 and 2 rows.
    ''' </summary>
    Public Function getASNZSTrayRows(arrangement As EnumASNZSTray) As Integer()
        Select Case arrangement
            Case EnumASNZSTray.Catenary, EnumASNZSTray.Drum1, EnumASNZSTray.Drum2, EnumASNZSTray.Drum3, EnumASNZSTray.Drum4
                Return {1}
            Case EnumASNZSTray.VerticalPerforatedTouching, EnumASNZSTray.VerticalPerforatedSpaced
                Return {1, 2}
            Case Else
                Return {1, 2, 3}
        End Select
    End Function

    Public Function getASNZSTrayImage(arrangement As EnumASNZSTray, multicore As Boolean) As String
        Dim aTypes() As String = {"UT", "PT", "LT", "VT", "US", "PS", "LS", "VS", "CAT", "D1", "D2", "D3", "D4"}
        ' Builds names such as "AS_CG_M_LS" for multicore LadderSpaced. aTypes is indexed by the
        ' enum value, so it must list codes in enum order.
        Return "AS_CG_" & If(multicore, "M", "S") & "_" & aTypes(CInt(arrangement))
    End Function

    ''' <summary>
    ''' Drums read _DrumCF, and catenary reads Table 3.33 bunched in air by totalCircuits. Every
    ''' other arrangement looks up "&lt;arrangement&gt;/&lt;rows&gt;" in Table 3.35 (multicore) or
    ''' 3.34, then takes the first column whose bound is at least circuitsPerRow. E.g. multicore
    ''' PerforatedSpaced on 2 trays with 5 circuits per row reads key "5/2", column 6, factor 0.87.
    ''' </summary>
    Public Function getCgForASNZSTray(multicore As Boolean, arrangement As EnumASNZSTray, rows As Integer, circuitsPerRow As Integer, totalCircuits As Integer) As Double
        If circuitsPerRow < 1 Then circuitsPerRow = 1
        ' Drum1 to Drum4 map to _DrumCF(0) to _DrumCF(3), e.g. Drum3 gives 0.47, whatever the
        ' circuit counts.
        If arrangement >= EnumASNZSTray.Drum1 AndAlso arrangement <= EnumASNZSTray.Drum4 Then Return _DrumCF(CInt(arrangement) - EnumASNZSTray.Drum1)
        If arrangement = EnumASNZSTray.Catenary Then
            Dim direct As Double = getCgForASNZSTable3_33(EnumASNZSTable3_33Row.BunchedInAir, totalCircuits)
            ' Catenary counts all circuits together, not per row.
            Return If(direct > 0, direct, getCgForASNZSTable3_33(EnumASNZSTable3_33Row.BunchedOnSurfaceOrEnclosed, totalCircuits))
        End If

        Dim source As Dictionary(Of String, Double()) = If(multicore, _Table3_35, _Table3_34)
        Dim circuitsList() As Integer = If(multicore, _Table3_35_Circuits, _Table3_34_Circuits)
        Dim factors() As Double = Nothing
        ' Three cases fall through to the Table 3.33 bunched-on-surface value for totalCircuits: a
        ' missing key such as "3/3", a NaN cell, or more circuits per row than the last bound.
        If source.TryGetValue(CInt(arrangement) & "/" & rows, factors) Then
            For i As Integer = 0 To circuitsList.Length - 1
                If circuitsPerRow <= circuitsList(i) Then
                    If Double.IsNaN(factors(i)) Then Exit For
                    Return factors(i)
                End If
            Next
        End If
        Return getCgForASNZSTable3_33(EnumASNZSTable3_33Row.BunchedOnSurfaceOrEnclosed, totalCircuits)
    End Function

    ' -----------------------------------------------------------------------
    ' Safety and system information
    ' -----------------------------------------------------------------------
    Public Function getSelectivityFaultLimit(fault As Double, Optional prospective As Double = 0.0) As Double
        ' Under AS/NZS 3000 the current used for selectivity is capped at ASNZSArcingFaultFraction
        ' of the prospective current, or of fault when none is given. Fault 10 kA alone gives 6
        ' kA; with prospective 8 kA it gives min(10, 4.8) = 4.8 kA. Other standards return fault
        ' unchanged.
        If GlobalData.IsASNZS3000() Then Return Math.Min(fault, ASNZSArcingFaultFraction * (If(prospective > 0, prospective, fault)))
        Return fault
    End Function

    ''' <summary>
    ''' Device types treated as circuit breakers by the deemed rules; every other type, fuses
    ''' included, returns False.
    ''' </summary>
    Public Function IsASNZSSelectivityCircuitBreaker(t As DeviceType.EnumDeviceInType) As Boolean
        Select Case t
            Case DeviceType.EnumDeviceInType.MCB, DeviceType.EnumDeviceInType.RCBO,
                 DeviceType.EnumDeviceInType.MCCB, DeviceType.EnumDeviceInType.ACB,
                 DeviceType.EnumDeviceInType.HPMCB, DeviceType.EnumDeviceInType.MPCB
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Deemed selectivity from ratings alone. For two breakers, a downstream rating of 80 A or less
    ''' is NotRequired when allowed; otherwise a downstream rating below 800 A with upSetting at
    ''' least 1.5 times it is deemed. Two fuses need a ratio of 2. E.g. 100 A over 63 A breakers
    ''' without the 80 A exception: 100 ≥ 94.5, so deemed. Mixed pairs get None.
    ''' </summary>
    Public Function getASNZSDeemedSelectivity(upType As DeviceType.EnumDeviceInType, upSetting As Double, downType As DeviceType.EnumDeviceInType, downRating As Double, Optional allowNotRequired As Boolean = True, Optional allowRatios As Boolean = True) As EnumASNZSSelectivityRule
        ' Non-positive settings or ratings cannot be judged, so no rule is claimed.
        If upSetting <= 0 OrElse downRating <= 0 Then Return EnumASNZSSelectivityRule.None
        If IsASNZSSelectivityCircuitBreaker(upType) AndAlso IsASNZSSelectivityCircuitBreaker(downType) Then
            If allowNotRequired AndAlso downRating <= 80 Then Return EnumASNZSSelectivityRule.NotRequired
            If allowRatios AndAlso downRating < 800 AndAlso upSetting >= (1.5 * downRating) Then Return EnumASNZSSelectivityRule.DeemedCircuitBreakers
        ElseIf allowRatios AndAlso upType = DeviceType.EnumDeviceInType.Fuse AndAlso downType = DeviceType.EnumDeviceInType.Fuse AndAlso upSetting >= (2.0 * downRating) Then
            Return EnumASNZSSelectivityRule.DeemedFuses
        End If
        Return EnumASNZSSelectivityRule.None
    End Function

    ''' <summary>
    ''' Returns None outside AS/NZS 3000, for a missing device, across a transformer, or where
    ''' either device is HV. Otherwise it passes both device family types and the GlobalData
    ''' options, and turns off the 80 A exception when safetyService is set.
    ''' </summary>
    Public Function getASNZSDeemedSelectivity(up As DeviceIn, upSetting As Double, down As DeviceIn, downRating As Double, transformerBetween As Boolean, Optional safetyService As Boolean = False) As EnumASNZSSelectivityRule
        If Not GlobalData.IsASNZS3000() OrElse up Is Nothing OrElse down Is Nothing OrElse transformerBetween OrElse up.IsHV OrElse down.IsHV Then Return EnumASNZSSelectivityRule.None
        Return getASNZSDeemedSelectivity(up.DeviceFamelyType, upSetting, down.DeviceFamelyType, downRating, GlobalData.ASNZSSelectivity80AException AndAlso Not safetyService, GlobalData.ASNZSSelectivityDeemedRatios)
    End Function

    Public Function ASNZSEarthingSystemsInfo() As String
        ' Help text that embeds ASNZSMENLinkLabel and ASNZSMinBondingCopper, so its wording
        ' follows those constants.
        Return "AS/NZS 3000 - Earthing systems" & vbCrLf & vbCrLf &
               "MEN (TN-C-S), Clause 5.1.3: the multiple earthed neutral system is the standard distribution " &
               "system in Australia and New Zealand. The neutral conductor (PEN) of the distribution system is " &
               "earthed at the source and at each installation; within the installation the earthing system is " &
               "separated from the neutral, joined to it by the MEN connection at the main switchboard " &
               "(Clause 5.3.5.1: tick '" & ASNZSMENLinkLabel & "' on the board fed from this source)." & vbCrLf & vbCrLf &
               "TN-S, TT, IT, Clause 5.1.4: alternatives to the MEN system may be permitted where Part 1 of the " &
               "Standard is satisfied, taking into account any effects on the distribution system. Examples: " &
               "installations complying with the IEC 60364 series (EOM then checks them to IEC 60364); surface " &
               "mines to AS/NZS 3007; installations not supplied from a distribution system; an NE connection at " &
               "an owner or user operated supply substation (Clause 5.3.5.1 Exception 1) is modelled as TN-S." & vbCrLf & vbCrLf &
               "Main equipotential bonding, Clause 5.6.3.2(a): not less than " & ASNZSMinBondingCopper.ToString("0") & " mm² (copper); aluminium " &
               "and steel conductors are checked to IEC 60364 Clause 544.1 (16 / 50 mm²)."
    End Function

    Public Function IsASNZSMENPosition(el As element) As Boolean
        ' True only for an element of type db whose parent tree node is of the Supply type;
        ' Nothing or a missing parent gives False.
        Return el IsNot Nothing AndAlso TypeOf el Is db AndAlso el.Parent IsNot Nothing AndAlso el.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply
    End Function

    Public Function IsASNZSMENSupply(s As supply) As Boolean
        ' False for Nothing or when _ITSystem is set; otherwise true only when
        ' systima_paroxis_index and TN_Type are both 0.
        Return s IsNot Nothing AndAlso Not s._ITSystem AndAlso s.systima_paroxis_index = 0 AndAlso s.TN_Type = 0
    End Function

    Public Function ASNZSMENInfo(neutralSize As Double, aluminium As Boolean, table51Size As Double) As String
        Dim matName As String = If(aluminium, "Al", "Cu")
        ' The neutral size and the Table 5.1 size are inserted only when positive, each labelled
        ' Cu or Al from the aluminium flag.
        Return "AS/NZS 3000 - MEN earthing system" & vbCrLf & vbCrLf &
               "Clause 5.1.3: under the MEN system the neutral conductor (PEN) of the distribution system is " &
               "earthed at the source and at each electrical installation. Within the electrical installation " &
               "the earthing system is separated from the neutral conductor." & vbCrLf & vbCrLf &
               "Clause 5.3.5.1: in every electrical installation there shall be an MEN connection (MEN link) " &
               "at the main switchboard, connecting the main earthing terminal / bar to the main neutral bar. " &
               "Exceptions: at an earth bar within an owner or user operated supply substation; at a " &
               "distributor neutral bar within the installation (e.g. the meter panel) where the distributor " &
               "requires it; through an earthing conductor or terminal provided by the distributor." & vbCrLf & vbCrLf &
               "Tick it on the main switchboard (the board fed from the source) when its MEN link is there: " &
               "its consumer mains carry no protective earthing conductor and the earth fault current returns " &
               "on their neutral to the source; the boards and circuits below return on their protective " &
               "earthing conductors to this board (Clause 5.7.3, Appendix B Figure B5). Untick it where the " &
               "MEN connection is made upstream (an exception above) and model the earthing conductor of the " &
               "consumer mains instead." & vbCrLf & vbCrLf &
               "Clause 5.3.5.2: the MEN connection shall have a cross-sectional area capable of carrying the " &
               "maximum short-circuit current, and not less than:" & vbCrLf &
               "(a) the current-carrying capacity of the main neutral conductor" & If(neutralSize > 0, " (these consumer mains: neutral " & neutralSize & " mm² " & matName & ")", "") & "; or" & vbCrLf &
               "(b) for switchboards rated at 800 A or more per phase, as for a protective earthing " &
               "conductor from Table 5.1" & If(table51Size > 0, " (" & table51Size & " mm² " & matName & " for these consumer mains)", "") & " or by calculation." & vbCrLf &
               "It need not exceed the main earthing conductor where short-circuit protection is provided " &
               "on the supply side of the consumer mains."
    End Function

    Public Function IsASNZSSafetyService(el As element) As Boolean
        ' True when the element and its type are both present and the type reports a fire alarm.
        Return el IsNot Nothing AndAlso el.TypeElement IsNot Nothing AndAlso el.TypeElement.IsFireAlarm
    End Function

    Public Function getASNZSSelectivityRuleText(rule As EnumASNZSSelectivityRule) As String
        ' Display text for each rule; None and any unlisted value give an empty string.
        Select Case rule
            Case EnumASNZSSelectivityRule.NotRequired
                Return "Not required (C2 ≤ 80 A, AS/NZS 3000 2.5.7.2.3)"
            Case EnumASNZSSelectivityRule.DeemedCircuitBreakers
                Return "Deemed (C1 ≥ 1.5 × C2, AS/NZS 3000 2.5.7.2.3)"
            Case EnumASNZSSelectivityRule.DeemedFuses
                Return "Deemed (F1 ≥ 2 × F2, AS/NZS 3000 2.5.7.2.3)"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Breakers use a multiple of the rating chosen by curve: B 4, C 7.5, D 12.5. The curve letter
    ''' is trimmed and matched case-insensitively, and Nothing counts as empty. Fuses use Table 8.1,
    ''' so a 20 A fuse at 0.4 s gives 230 / 2.1 ≈ 109.5 A. -1 means no value.
    ''' </summary>
    Public Function getASNZSIa(isCircuitBreaker As Boolean, isFuse As Boolean, mcbCurve As String, rating As Double, time As Double) As Double
        If rating <= 0 Then Return -1
        If isCircuitBreaker Then
            ' When both flags are set, the breaker branch wins and the fuse table is never
            ' consulted.
            Select Case (If(mcbCurve, "")).Trim.ToUpper
                Case "B" : Return 4 * rating
                Case "C" : Return 7.5 * rating
                Case "D" : Return 12.5 * rating
                Case Else : Return -1
            End Select
        ElseIf isFuse Then
            ' Only times of 0.4 or 5 s (within 1e-6) have a column, matching what
            ' getASNZSDisconnectionTime returns; any other time gives -1.
            Dim timeIndex As Integer = If(Math.Abs(time - 0.4) < 0.000001, 0, If(Math.Abs(time - 5.0) < 0.000001, 1, -1))
            Dim factors() As Double = Nothing
            If timeIndex >= 0 AndAlso _Table8_1_Fuses.TryGetValue(rating, factors) Then Return 230 / factors(timeIndex)
        End If
        Return -1
    End Function

    ' Socket-outlet final circuits (<= 63 A) disconnect within 0.4 s; all other
    ' final circuits and above 63 A within 5 s.
    Public Function getASNZSDisconnectionTime(socketOutlets As Boolean, rating As Double) As Double
        ' The 63 A boundary is inclusive: a 63 A socket-outlet circuit still gets 0.4 s.
        If socketOutlets AndAlso rating <= 63 Then Return 0.4
        Return 5.0
    End Function

    ' Table 5.1 size of the protective earthing conductor for an active conductor size: the row
    ' of the smallest tabled size not below it (the last row above the table), in the aluminium
    ' column for aluminium actives where the table gives one.
    Public Function getASNZSEarthingConductorSize(activeSize As Double, aluminiumActive As Boolean) As Double
        ' Starts from the last row so sizes above 630 get 120 mm². The SortedDictionary yields
        ' keys in ascending order, which the first-match loop relies on. E.g. 5 mm² reads the 6
        ' row (2.5); 70 mm² aluminium gives 10; 10 mm² aluminium has NaN, so it falls back to 4.
        Dim row As Double() = _Table5_1.Last().Value
        For Each kv In _Table5_1
            If kv.Key >= activeSize Then row = kv.Value : Exit For
        Next
        If aluminiumActive AndAlso Not Double.IsNaN(row(1)) Then Return row(1)
        Return row(0)
    End Function

    ' Table 5.1 size of the main earthing conductor, not less than 4 mm² and
    ' not more than 120 mm².
    Public Function getASNZSMainEarthingConductorSize(consumerMainsSize As Double, aluminiumActive As Boolean) As Double
        ' E.g. 2.5 mm² mains give 2.5 from Table 5.1, raised to 4; the 120 cap matches the table's
        ' largest entry.
        Return Math.Min(120, Math.Max(ASNZSMinBondingCopper, getASNZSEarthingConductorSize(consumerMainsSize, aluminiumActive)))
    End Function

    ' -----------------------------------------------------------------------
    ' Table 3.48 soil thermal resistivity factors.
    ' -----------------------------------------------------------------------
    Public Function getCsForASNZS(m As Integer, resistivity As Double, multicore As Boolean, phase As Integer) As Double
        ' The row is the first tabled resistivity at or above the input, so 1.4 reads the 1.5 row,
        ' and anything above 3.0 returns -1. E.g. 1.4 with direct-buried single-core cable gives
        ' column 1, 0.9.
        Dim row As Integer = -1
        For i As Integer = 0 To ASNZSSoilResistivities.Length - 1
            If resistivity <= ASNZSSoilResistivities(i) + 0.000001 Then
                row = i
                Exit For
            End If
        Next
        If row < 0 Then Return -1

        Dim column As Integer
        ' Only BuriedDirect uses columns 0 and 1; every other method, in ground or not, uses
        ' columns 2 to 4.
        If m = EnumASNZSMethod.BuriedDirect Then
            column = If(multicore, 0, 1)
        Else
            column = If(multicore, 2, If(phase = 1, 3, 4))
        End If
        Return _Table3_48(row)(column)
    End Function

    ' -----------------------------------------------------------------------
    ' Tables 3.36-3.43 grouping factors for ground cables.
    ' -----------------------------------------------------------------------
    Private Function getGroundGroupingTable(m As Integer, multicore As Boolean, multipleRows As Boolean) As GroundGroupingTable
        ' Direct burial splits by multicore, and UndergroundSeparate has its own pair.
        ' UndergroundEnclosure and every other method use Tables 3.42/3.43. multipleRows picks the
        ' second table of each pair.
        Select Case m
            Case EnumASNZSMethod.BuriedDirect
                If multicore Then Return If(multipleRows, _Table3_39, _Table3_38)
                Return If(multipleRows, _Table3_37, _Table3_36)
            Case EnumASNZSMethod.UndergroundSeparate
                Return If(multipleRows, _Table3_41, _Table3_40)
            Case Else
                Return If(multipleRows, _Table3_43, _Table3_42)
        End Select
    End Function

    Public Function getASNZSGroundSpacings(m As Integer, multicore As Boolean, multipleRows As Boolean) As Double()
        ' Spacing choices for the table chosen by these arguments; getCgForASNZSGround picks its
        ' table the same way, except that two circuits force the single-row table.
        Return getGroundGroupingTable(m, multicore, multipleRows).Spacings
    End Function

    Public Function getCgForASNZSGround(m As Integer, multicore As Boolean, flat As Boolean, spacing As Double, circuits As Integer, multipleRows As Boolean) As Double
        ' A single circuit has no grouping derating.
        If circuits <= 1 Then Return 1
        ' Two circuits always read the single-row table, whose columns start at 2, even when
        ' multipleRows is set.
        Dim t As GroundGroupingTable = getGroundGroupingTable(m, multicore, multipleRows AndAlso circuits > 2)

        ' Takes the last tabled spacing not above the input, so 0.5 m in {0, 0.15, 0.3, 0.45, 0.6}
        ' reads 0.45, and a negative spacing stays at position 0.
        Dim spacingPosition As Integer = 0
        For i As Integer = 0 To t.Spacings.Length - 1
            If spacing >= t.Spacings(i) - 0.000001 Then spacingPosition = i
        Next

        ' The column is the first tabled count not below circuits; more circuits than the last
        ' column give -1. E.g. Table 3.36 with 4 circuits at 0.5 m gives Values(3)(2) = 0.81.
        For i As Integer = 0 To t.Circuits.Length - 1
            If circuits <= t.Circuits(i) Then
                ' The flat layout changes only the touching row of Table 3.36.
                If t Is _Table3_36 AndAlso spacingPosition = 0 AndAlso flat Then Return _Table3_36_Flat(i)
                Return t.Values(spacingPosition)(i)
            End If
        Next
        Return -1
    End Function

    Public Function getASNZSGroundImage(m As Integer, multicore As Boolean, flat As Boolean, multipleRows As Boolean) As String
        ' Builds names such as "AS_GG_631_F" for direct-buried, single-core flat cables in one
        ' row, or "AS_GG_641_M_R" for multicore in enclosures in several rows. The "_R" suffix
        ' follows multipleRows as passed.
        Dim img As String
        Select Case m
            Case EnumASNZSMethod.BuriedDirect
                img = "AS_GG_631_" & If(multicore, "M", If(multipleRows, "S", If(flat, "F", "T")))
            Case EnumASNZSMethod.UndergroundSeparate
                img = "AS_GG_642"
            Case Else
                img = "AS_GG_641_" & If(multicore, "M", "S")
        End Select
        Return img & If(multipleRows, "_R", "")
    End Function

End Module
