' Builds an AS/NZS cable catalogue and its installation methods, and turns embedded text tables
' into per-cable current, resistance and reactance tables held in the caller's Hashtables.
' addMethodsASNZS and addMethodDescriptionsASNZS copy _Methods and its descriptions into method
' tables. load_cables_ASNZS numbers the lazily built, cached cable list into cable entries whose
' table_A, table_V, table_A_DC and table_DC names are exactly the names load_tablesASNZS accepts.
' On such a request loadCableTablesASNZS builds all four tables of that cable at once, reading
' text tables that parsedTable parses once and caches under a lock. A cable's MethodColumn list
' ties each method code to a table column.
Imports System.Globalization
Imports ElectricalOMCommon.ASNZS_Functions

''' <summary>
''' Module-level state is the lazily built cable list _Cables and the parse cache _Parsed;
''' everything else is constant data that the methods read.
''' </summary>
Public Module load_data_asnzs

    ''' <summary>
    ''' Describes one installation method variant. Family and Submethod together identify it, Phase
    ''' says whether its capacities come from a cable's 1-phase (1) or 3-phase (3) table, and
    ''' Category is collected into a cable's sorted category list. In _Methods submethod 1 always
    ''' has phase 1, and submethods 2 and 3 always have phase 3.
    ''' </summary>
    Private Class MethodASNZS

        ''' <summary>
        ''' Its integer value is the number that Code, TableKey and TableKey1Ph print. The digits in
        ''' MethodColumn codes such as "AS601_1" therefore only resolve when they equal CInt of some
        ''' member.
        ''' </summary>
        Public Family As EnumASNZSMethod

        ''' <summary>
        ''' 1 for the first variant of a family. 2 and 3 appear only for three-phase layouts, and 3
        ''' only for the families whose InfoCode has _T and _F variants.
        ''' </summary>
        Public Submethod As Integer

        ''' <summary>
        ''' Either 1 or 3 in _Methods. load_cables_ASNZS and loadCableTablesASNZS use it to choose
        ''' Table1Ph or Table3Ph, and loadCableTablesASNZS also uses it to pick the factor 2 or √3
        ''' applied to R and X.
        ''' </summary>
        Public Phase As Integer

        ''' <summary>
        ''' Key into the description table built by addMethodDescriptionsASNZS, and every InfoCode
        ''' in _Methods has an entry there. Both submethods of a family without trefoil or flat
        ''' layouts share one code, e.g. AS_611 for 611.1 and 611.2.
        ''' </summary>
        Public InfoCode As String

        ''' <summary>
        ''' Grouping number copied to the method entry and gathered, without duplicates and sorted,
        ''' into each cable's "categories" array. _Methods uses 1, 2, 4, 5 and 6, e.g. 6 for the
        ''' spaced, spaced-from-surface, sun, tray, ladder, catenary and cord families.
        ''' </summary>
        Public Category As Integer

        Public Sub New(familyValue As EnumASNZSMethod, submethodValue As Integer, phaseValue As Integer, infoCodeValue As String, categoryValue As Integer)

            Me.Family = familyValue
            Me.Submethod = submethodValue
            Me.Phase = phaseValue
            Me.InfoCode = infoCodeValue
            Me.Category = categoryValue

        End Sub

        ''' <summary>
        ''' Method identifier, used as the key of the method table and matched by getMethodASNZS
        ''' against MethodColumn.Code. With CInt(Family) = F and Submethod = 2 it is "AS", then F,
        ''' then "_2". Duplicate Family/Submethod pairs would therefore give duplicate keys and make
        ''' addMethodsASNZS throw.
        ''' </summary>
        Public ReadOnly Property Code As String
            Get
                Return "AS" & CInt(Family) & "_" & Submethod
            End Get
        End Property

        ''' <summary>
        ''' Key of this method inside a cable's _A, _B and _A_DC tables, and the prefix of its
        ''' per-section keys. Family value F, submethod 2 and phase 3 give "F/2/3", and a 16 mm²
        ''' section then appears under "F/2/3/16".
        ''' </summary>
        Public ReadOnly Property TableKey As String
            Get
                Return CInt(Family) & "/" & Submethod & "/" & Phase
            End Get
        End Property

        ''' <summary>
        ''' Key of the family's submethod 1, which in _Methods is always its single-phase variant,
        ''' so each listed method also carries the key of its family's 1-phase entry. For example, a
        ''' 3-phase "F/3/3" maps to "F/1/1".
        ''' </summary>
        Public ReadOnly Property TableKey1Ph As String
            Get
                Return CInt(Family) & "/1/1"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Ties a method code to a column of a cable's capacity tables, with layout flags that
    ''' loadCableTablesASNZS applies to the reactance. Flat moves a single-core 3-phase method to
    ''' the flat reactance columns, and Spaced adds a fixed reactance step from 25 mm² upward.
    ''' </summary>
    Private Class MethodColumn

        ''' <summary>
        ''' Must equal some MethodASNZS.Code in _Methods, for example "AS603_2". getMethodASNZS
        ''' throws for any other value, which aborts load_cables_ASNZS or loadCableTablesASNZS for
        ''' the cable using the list.
        ''' </summary>
        Public Code As String

        ''' <summary>
        ''' Column in tables
        ''' </summary>
        Public Column As Integer

        ''' <summary>
        ''' Cables laid flat
        ''' </summary>
        Public Flat As Boolean

        ''' <summary>
        ''' Cables spaced
        ''' </summary>
        Public Spaced As Boolean

        ''' <summary>
        ''' Flat and Spaced default to False, so most entries give only the code and the 1-based
        ''' column. The single-core AS601_2 entries are the only ones with both flags set.
        ''' </summary>
        Public Sub New(codeValue As String, columnValue As Integer, Optional flatValue As Boolean = False, Optional spacedValue As Boolean = False)

            Me.Code = codeValue
            Me.Column = columnValue
            Me.Flat = flatValue
            Me.Spaced = spacedValue

        End Sub

    End Class

    ''' <summary>
    ''' One cable type as offered to the caller. The table fields hold the full text of capacity
    ''' tables, not their names. Nothing in Table1Ph or Table3Ph removes every method of that phase
    ''' for the cable, and Methods, when set, replaces the default single-core or multicore column
    ''' list.
    ''' </summary>
    Private Class CableASNZS

        ''' <summary>
        ''' Unique key of the cable, e.g. "ASNZS-AU-V75/S/Cu". load_cables_ASNZS maps it to the
        ''' cable's integer id, and Run75Code fields refer to it. A duplicate would make the
        ''' Dictionary.Add there throw.
        ''' </summary>
        Public Code As String
        ''' <summary>
        ''' Base of the four generated table names: "ASNZS-AU-X90-S-CU" gives "ASNZS-AU-X90-S-CU_A",
        ''' "_B", "_A_DC" and "_DC". load_tablesASNZS compares requested names against exactly these
        ''' four suffixes.
        ''' </summary>
        Public TableCode As String
        ''' <summary>
        ''' Copied into the cable entry's short_description, while Description fills all four
        ''' description keys with the same text.
        ''' </summary>
        Public ShortDescription As String
        Public Description As String

        ''' <summary>
        ''' Is multicore
        ''' </summary>
        Public Multicore As Boolean

        ''' <summary>
        ''' Is aluminium
        ''' </summary>
        Public Aluminium As Boolean

        ''' <summary>
        ''' Normal working temperature
        ''' </summary>
        Public NormalTemperature As Integer

        ''' <summary>
        ''' 1-phase table
        ''' </summary>
        Public Table1Ph As String

        ''' <summary>
        ''' 3-phase table
        ''' </summary>
        Public Table3Ph As String

        ''' <summary>
        ''' 1-phase table for DC circuits
        ''' </summary>
        Public Table1PhDC As String

        ''' <summary>
        ''' Tables references
        ''' </summary>
        Public TableNames As String

        ''' <summary>
        ''' Temperature column of the resistance tables
        ''' </summary>
        Public RColumn As Integer

        ''' <summary>
        ''' Insulated/cable type
        ''' </summary>
        Public InsulationX As EnumInsulationX

        ''' <summary>
        ''' Long insulated/cable type
        ''' </summary>
        Public Insulation As String

        ''' <summary>
        ''' Final temperature a in short-circuit
        ''' </summary>
        Public FinalTemp1 As Integer

        ''' <summary>
        ''' Final temperature b in short-circuit
        ''' </summary>
        Public FinalTemp2 As Integer

        ''' <summary>
        ''' Short-circuit factor K1
        ''' </summary>
        Public K1 As Double

        ''' <summary>
        ''' Short-circuit factor K2
        ''' </summary>
        Public K2 As Double

        ''' <summary>
        ''' Code of the cable whose rating applies when run at 75°C
        ''' </summary>
        Public Run75Code As String

        ''' <summary>
        ''' Is flexible
        ''' </summary>
        Public Flexible As Boolean

        ''' <summary>
        ''' Methods, if not default
        ''' </summary>
        Public Methods As MethodColumn()

        ''' <summary>
        ''' Factor to multiply R
        ''' </summary>
        Public RFactor As Double = 1.0

        ''' <summary>
        ''' Standard
        ''' </summary>
        Public Standard As String = "AS/NZS (AU)"

        ''' <summary>
        ''' Aluminium columns interleaved with copper columns
        ''' </summary>
        Public Interleaved As Boolean = True

    End Class

    ''' <summary>
    ''' Every method variant the module knows, in the order addMethodsASNZS registers them.
    ''' getMethodASNZS scans it linearly by Code, and each MethodColumn list refers to these entries
    ''' only through that code.
    ''' </summary>
    Private ReadOnly _Methods() As MethodASNZS = {
        New MethodASNZS(EnumASNZSMethod.Spaced, 1, 1, "AS_601", 6), 'AS/NZS 601.1
        New MethodASNZS(EnumASNZSMethod.Spaced, 2, 3, "AS_601", 6), 'AS/NZS 601.2
        New MethodASNZS(EnumASNZSMethod.SpacedFromSurface, 1, 1, "AS_602", 6), 'AS/NZS 602.1
        New MethodASNZS(EnumASNZSMethod.SpacedFromSurface, 2, 3, "AS_602_T", 6), 'AS/NZS 602.2
        New MethodASNZS(EnumASNZSMethod.SpacedFromSurface, 3, 3, "AS_602_F", 6), 'AS/NZS 602.3
        New MethodASNZS(EnumASNZSMethod.Touching, 1, 1, "AS_603", 1), 'AS/NZS 603.1
        New MethodASNZS(EnumASNZSMethod.Touching, 2, 3, "AS_603_T", 1), 'AS/NZS 603.2
        New MethodASNZS(EnumASNZSMethod.Touching, 3, 3, "AS_603_F", 1), 'AS/NZS 603.3
        New MethodASNZS(EnumASNZSMethod.ExposedToSun, 1, 1, "AS_604", 6), 'AS/NZS 604.1
        New MethodASNZS(EnumASNZSMethod.ExposedToSun, 2, 3, "AS_604", 6), 'AS/NZS 604.2
        New MethodASNZS(EnumASNZSMethod.Enclosed, 1, 1, "AS_611", 2), 'AS/NZS 611.1
        New MethodASNZS(EnumASNZSMethod.Enclosed, 2, 3, "AS_611", 2), 'AS/NZS 611.2
        New MethodASNZS(EnumASNZSMethod.ThermalPartially, 1, 1, "AS_621", 5), 'AS/NZS 621.1
        New MethodASNZS(EnumASNZSMethod.ThermalPartially, 2, 3, "AS_621", 5), 'AS/NZS 621.2
        New MethodASNZS(EnumASNZSMethod.ThermalCompletely, 1, 1, "AS_622", 5), 'AS/NZS 622.1
        New MethodASNZS(EnumASNZSMethod.ThermalCompletely, 2, 3, "AS_622", 5), 'AS/NZS 622.2
        New MethodASNZS(EnumASNZSMethod.ThermalPartiallyEnclosed, 1, 1, "AS_623", 5), 'AS/NZS 623.1
        New MethodASNZS(EnumASNZSMethod.ThermalPartiallyEnclosed, 2, 3, "AS_623", 5), 'AS/NZS 623.2
        New MethodASNZS(EnumASNZSMethod.ThermalCompletelyEnclosed, 1, 1, "AS_624", 5), 'AS/NZS 624.1
        New MethodASNZS(EnumASNZSMethod.ThermalCompletelyEnclosed, 2, 3, "AS_624", 5), 'AS/NZS 624.2
        New MethodASNZS(EnumASNZSMethod.BuriedDirect, 1, 1, "AS_631", 4), 'AS/NZS 631.1
        New MethodASNZS(EnumASNZSMethod.BuriedDirect, 2, 3, "AS_631_T", 4), 'AS/NZS 631.2
        New MethodASNZS(EnumASNZSMethod.BuriedDirect, 3, 3, "AS_631_F", 4), 'AS/NZS 631.3
        New MethodASNZS(EnumASNZSMethod.UndergroundEnclosure, 1, 1, "AS_641", 4), 'AS/NZS 641.1
        New MethodASNZS(EnumASNZSMethod.UndergroundEnclosure, 2, 3, "AS_641", 4), 'AS/NZS 641.2
        New MethodASNZS(EnumASNZSMethod.UndergroundSeparate, 1, 1, "AS_642", 4), 'AS/NZS 642.1
        New MethodASNZS(EnumASNZSMethod.UndergroundSeparate, 2, 3, "AS_642", 4), 'AS/NZS 642.2
        New MethodASNZS(EnumASNZSMethod.UnperforatedTray, 1, 1, "AS_651", 6), 'AS/NZS 651.1
        New MethodASNZS(EnumASNZSMethod.UnperforatedTray, 2, 3, "AS_651_T", 6), 'AS/NZS 651.2
        New MethodASNZS(EnumASNZSMethod.UnperforatedTray, 3, 3, "AS_651_F", 6), 'AS/NZS 651.3
        New MethodASNZS(EnumASNZSMethod.PerforatedTray, 1, 1, "AS_652", 6), 'AS/NZS 652.1
        New MethodASNZS(EnumASNZSMethod.PerforatedTray, 2, 3, "AS_652_T", 6), 'AS/NZS 652.2
        New MethodASNZS(EnumASNZSMethod.PerforatedTray, 3, 3, "AS_652_F", 6), 'AS/NZS 652.3
        New MethodASNZS(EnumASNZSMethod.VerticalPerforatedTray, 1, 1, "AS_653", 6), 'AS/NZS 653.1
        New MethodASNZS(EnumASNZSMethod.VerticalPerforatedTray, 2, 3, "AS_653_T", 6), 'AS/NZS 653.2
        New MethodASNZS(EnumASNZSMethod.VerticalPerforatedTray, 3, 3, "AS_653_F", 6), 'AS/NZS 653.3
        New MethodASNZS(EnumASNZSMethod.Ladder, 1, 1, "AS_654", 6), 'AS/NZS 654.1
        New MethodASNZS(EnumASNZSMethod.Ladder, 2, 3, "AS_654_T", 6), 'AS/NZS 654.2
        New MethodASNZS(EnumASNZSMethod.Ladder, 3, 3, "AS_654_F", 6), 'AS/NZS 654.3
        New MethodASNZS(EnumASNZSMethod.Catenary, 1, 1, "AS_655", 6), 'AS/NZS 655.1
        New MethodASNZS(EnumASNZSMethod.Catenary, 2, 3, "AS_655_T", 6), 'AS/NZS 655.2
        New MethodASNZS(EnumASNZSMethod.Catenary, 3, 3, "AS_655_F", 6), 'AS/NZS 655.3
        New MethodASNZS(EnumASNZSMethod.FlexibleCord, 1, 1, "AS_661", 6), 'AS/NZS 661.1
        New MethodASNZS(EnumASNZSMethod.FlexibleCord, 2, 3, "AS_661", 6), 'AS/NZS 661.2
        New MethodASNZS(EnumASNZSMethod.FlexibleCordDrum, 1, 1, "AS_662", 6), 'AS/NZS 662.1
        New MethodASNZS(EnumASNZSMethod.FlexibleCordDrum, 2, 3, "AS_662", 6)} 'AS/NZS 662.2

    ''' <summary>
    ''' Default column map for AU single-core cables, used by MethodsOf when Methods is Nothing.
    ''' Columns are odd, 1 to 19, because the AU tables interleave copper and aluminium:
    ''' loadCableTablesASNZS reads index column-1 for copper and index column for aluminium. AS603_1
    ''' (column 5) therefore reads index 4 for Cu and 5 for Al. Tray, ladder and catenary methods
    ''' reuse column 3, and every submethod 3 entry is marked Flat.
    ''' </summary>
    Private ReadOnly _SingleCoreMethods() As MethodColumn = {
        New MethodColumn("AS601_1", 1, False, True),
        New MethodColumn("AS601_2", 1, True, True),
        New MethodColumn("AS602_1", 3),
        New MethodColumn("AS602_2", 3),
        New MethodColumn("AS602_3", 3, True),
        New MethodColumn("AS603_1", 5),
        New MethodColumn("AS603_2", 5),
        New MethodColumn("AS603_3", 5, True),
        New MethodColumn("AS604_1", 7),
        New MethodColumn("AS604_2", 7, True),
        New MethodColumn("AS611_1", 9),
        New MethodColumn("AS611_2", 9, True),
        New MethodColumn("AS621_1", 11),
        New MethodColumn("AS621_2", 11, True),
        New MethodColumn("AS622_1", 13),
        New MethodColumn("AS622_2", 13, True),
        New MethodColumn("AS631_1", 15),
        New MethodColumn("AS631_2", 15),
        New MethodColumn("AS631_3", 15, True),
        New MethodColumn("AS641_1", 17),
        New MethodColumn("AS641_2", 17),
        New MethodColumn("AS642_1", 19, False, True),
        New MethodColumn("AS642_2", 19, False, True),
        New MethodColumn("AS651_1", 3),
        New MethodColumn("AS651_2", 3),
        New MethodColumn("AS651_3", 3, True),
        New MethodColumn("AS652_1", 3),
        New MethodColumn("AS652_2", 3),
        New MethodColumn("AS652_3", 3, True),
        New MethodColumn("AS653_1", 3),
        New MethodColumn("AS653_2", 3),
        New MethodColumn("AS653_3", 3, True),
        New MethodColumn("AS654_1", 3),
        New MethodColumn("AS654_2", 3),
        New MethodColumn("AS654_3", 3, True),
        New MethodColumn("AS655_1", 3),
        New MethodColumn("AS655_2", 3),
        New MethodColumn("AS655_3", 3, True)}

    ''' <summary>
    ''' Default column map for AU multicore cables, over the same 20-value interleaved rows. It has
    ''' no AS602 or AS642 entries but adds AS623 and AS624. It also has no submethod 3 entries, so
    ''' multicore cables never get flat layouts. Tray, ladder and catenary methods reuse column 1,
    ''' the AS601 column.
    ''' </summary>
    Private ReadOnly _MulticoreMethods() As MethodColumn = {
        New MethodColumn("AS601_1", 1),
        New MethodColumn("AS601_2", 1),
        New MethodColumn("AS603_1", 3),
        New MethodColumn("AS603_2", 3),
        New MethodColumn("AS604_1", 5),
        New MethodColumn("AS604_2", 5),
        New MethodColumn("AS611_1", 7),
        New MethodColumn("AS611_2", 7),
        New MethodColumn("AS621_1", 9),
        New MethodColumn("AS621_2", 9),
        New MethodColumn("AS623_1", 11),
        New MethodColumn("AS623_2", 11),
        New MethodColumn("AS622_1", 13),
        New MethodColumn("AS622_2", 13),
        New MethodColumn("AS624_1", 15),
        New MethodColumn("AS624_2", 15),
        New MethodColumn("AS631_1", 17),
        New MethodColumn("AS631_2", 17),
        New MethodColumn("AS641_1", 19),
        New MethodColumn("AS641_2", 19),
        New MethodColumn("AS651_1", 1),
        New MethodColumn("AS651_2", 1),
        New MethodColumn("AS652_1", 1),
        New MethodColumn("AS652_2", 1),
        New MethodColumn("AS653_1", 1),
        New MethodColumn("AS653_2", 1),
        New MethodColumn("AS654_1", 1),
        New MethodColumn("AS654_2", 1),
        New MethodColumn("AS655_1", 1),
        New MethodColumn("AS655_2", 1)}

    ''' <summary>
    ''' Used only by the multicore flexible cord, whose table T3_27 has a single value column, so
    ''' every entry points at column 1 and both phases read the same capacity.
    ''' </summary>
    Private ReadOnly _FlexibleCordMethods() As MethodColumn = {
        New MethodColumn("AS661_1", 1),
        New MethodColumn("AS661_2", 1),
        New MethodColumn("AS662_1", 1),
        New MethodColumn("AS662_2", 1)}

    ''' <summary>
    ''' Used by the single-core HT150 cable with the four-column T3_28. Columns 1 and 2 serve
    ''' submethod 1 (phase 1) of AS603 and AS611, and columns 3 and 4 serve their 3-phase variants.
    ''' AS603_3 shares column 3 but takes the flat reactance column.
    ''' </summary>
    Private ReadOnly _HighTempSingleCoreMethods() As MethodColumn = {
        New MethodColumn("AS603_1", 1),
        New MethodColumn("AS603_2", 3),
        New MethodColumn("AS603_3", 3, True),
        New MethodColumn("AS611_1", 2),
        New MethodColumn("AS611_2", 4)}

    ''' <summary>
    ''' Same as the single-core high-temperature list without the flat AS603_3 entry, read against
    ''' the same T3_28 table by the multicore HT150 cable.
    ''' </summary>
    Private ReadOnly _HighTempMulticoreMethods() As MethodColumn = {
        New MethodColumn("AS603_1", 1),
        New MethodColumn("AS603_2", 3),
        New MethodColumn("AS611_1", 2),
        New MethodColumn("AS611_2", 4)}

    ''' <summary>
    ''' Column map for NZ single-core cables, whose tables have nine value columns. They are not
    ''' interleaved, so columns run 1 to 9 and column-1 is the index for copper and aluminium alike,
    ''' each metal having its own table. AS601 and AS642 keep Spaced, and tray, ladder and catenary
    ''' methods reuse column 2, the AS602 column.
    ''' </summary>
    Private ReadOnly _NZSingleCoreMethods() As MethodColumn = {
        New MethodColumn("AS601_1", 1, False, True),
        New MethodColumn("AS601_2", 1, True, True),
        New MethodColumn("AS602_1", 2),
        New MethodColumn("AS602_2", 2),
        New MethodColumn("AS602_3", 2, True),
        New MethodColumn("AS603_1", 3),
        New MethodColumn("AS603_2", 3),
        New MethodColumn("AS603_3", 3, True),
        New MethodColumn("AS611_1", 4),
        New MethodColumn("AS611_2", 4, True),
        New MethodColumn("AS621_1", 5),
        New MethodColumn("AS621_2", 5, True),
        New MethodColumn("AS622_1", 6),
        New MethodColumn("AS622_2", 6, True),
        New MethodColumn("AS631_1", 7),
        New MethodColumn("AS631_2", 7),
        New MethodColumn("AS631_3", 7, True),
        New MethodColumn("AS641_1", 8),
        New MethodColumn("AS641_2", 8),
        New MethodColumn("AS642_1", 9, False, True),
        New MethodColumn("AS642_2", 9, False, True),
        New MethodColumn("AS651_1", 2),
        New MethodColumn("AS651_2", 2),
        New MethodColumn("AS651_3", 2, True),
        New MethodColumn("AS652_1", 2),
        New MethodColumn("AS652_2", 2),
        New MethodColumn("AS652_3", 2, True),
        New MethodColumn("AS653_1", 2),
        New MethodColumn("AS653_2", 2),
        New MethodColumn("AS653_3", 2, True),
        New MethodColumn("AS654_1", 2),
        New MethodColumn("AS654_2", 2),
        New MethodColumn("AS654_3", 2, True),
        New MethodColumn("AS655_1", 2),
        New MethodColumn("AS655_2", 2),
        New MethodColumn("AS655_3", 2, True)}

    ''' <summary>
    ''' Column map for NZ multicore V75 cables, whose tables (NZ_T3_13, NZ_T3_14, NZ_T3_24,
    ''' NZ_T3_25) have eight value columns. It includes AS623 at column 5, which the other NZ
    ''' multicore list lacks.
    ''' </summary>
    Private ReadOnly _NZMulticorePVCMethods() As MethodColumn = {
        New MethodColumn("AS601_1", 1),
        New MethodColumn("AS601_2", 1),
        New MethodColumn("AS603_1", 2),
        New MethodColumn("AS603_2", 2),
        New MethodColumn("AS611_1", 3),
        New MethodColumn("AS611_2", 3),
        New MethodColumn("AS621_1", 4),
        New MethodColumn("AS621_2", 4),
        New MethodColumn("AS623_1", 5),
        New MethodColumn("AS623_2", 5),
        New MethodColumn("AS622_1", 6),
        New MethodColumn("AS622_2", 6),
        New MethodColumn("AS631_1", 7),
        New MethodColumn("AS631_2", 7),
        New MethodColumn("AS641_1", 8),
        New MethodColumn("AS641_2", 8),
        New MethodColumn("AS651_1", 1),
        New MethodColumn("AS651_2", 1),
        New MethodColumn("AS652_1", 1),
        New MethodColumn("AS652_2", 1),
        New MethodColumn("AS653_1", 1),
        New MethodColumn("AS653_2", 1),
        New MethodColumn("AS654_1", 1),
        New MethodColumn("AS654_2", 1),
        New MethodColumn("AS655_1", 1),
        New MethodColumn("AS655_2", 1)}

    ''' <summary>
    ''' Column map for the other NZ multicore cables, whose tables have seven value columns. Because
    ''' AS623 is absent, AS622 and later methods sit one column lower than in the PVC list, e.g.
    ''' AS631 reads column 6 here but 7 there.
    ''' </summary>
    Private ReadOnly _NZMulticoreMethods() As MethodColumn = {
        New MethodColumn("AS601_1", 1),
        New MethodColumn("AS601_2", 1),
        New MethodColumn("AS603_1", 2),
        New MethodColumn("AS603_2", 2),
        New MethodColumn("AS611_1", 3),
        New MethodColumn("AS611_2", 3),
        New MethodColumn("AS621_1", 4),
        New MethodColumn("AS621_2", 4),
        New MethodColumn("AS622_1", 5),
        New MethodColumn("AS622_2", 5),
        New MethodColumn("AS631_1", 6),
        New MethodColumn("AS631_2", 6),
        New MethodColumn("AS641_1", 7),
        New MethodColumn("AS641_2", 7),
        New MethodColumn("AS651_1", 1),
        New MethodColumn("AS651_2", 1),
        New MethodColumn("AS652_1", 1),
        New MethodColumn("AS652_2", 1),
        New MethodColumn("AS653_1", 1),
        New MethodColumn("AS653_2", 1),
        New MethodColumn("AS654_1", 1),
        New MethodColumn("AS654_2", 1),
        New MethodColumn("AS655_1", 1),
        New MethodColumn("AS655_2", 1)}

    ''' <summary>
    ''' Cache of parsed text tables, keyed by the table text itself. parsedTable fills it under
    ''' SyncLock on this object, and every caller receives the same SortedDictionary instance, so a
    ''' caller that changed it would change it for all later readers.
    ''' </summary>
    Private ReadOnly _Parsed As New Dictionary(Of String, SortedDictionary(Of Double, Double()))

    ''' <summary>
    ''' Temperatures of the eight resistance columns of T4_5A/B and T4_6A/B. loadCableTablesASNZS
    ''' finds RColumn here with Array.IndexOf, e.g. 90 gives index 6. A value that is not listed
    ''' gives -1, and the later row indexing then throws.
    ''' </summary>
    Private ReadOnly _T4_5_Temps() As Integer = {25, 30, 45, 60, 75, 80, 90, 110}
    ''' <summary>
    ''' Temperatures of the seven columns of T4_7, T4_8, T4_10 and T4_11. It lacks the 80 of the
    ''' single-core list, so 90 maps to index 5 here and the cord's RColumn 60 maps to 3.
    ''' </summary>
    Private ReadOnly _T4_7_Temps() As Integer = {25, 30, 45, 60, 75, 90, 110}

    ''' <summary>
    ''' Looks up a method by its Code with a linear scan of _Methods. Codes are unique there, so the
    ''' first match is the only one.
    ''' </summary>
    Private Function getMethodASNZS(code As String) As MethodASNZS

        For Each method In _Methods
            If method.Code = code Then Return method
        Next
        ' Reached when a MethodColumn names a code that no _Methods entry produces. The exception
        ' propagates out of load_cables_ASNZS or loadCableTablesASNZS, and entries already added
        ' to the caller's tables stay there.
        Throw New ArgumentException("Unknown AS/NZS installation method " & code)

    End Function

    ''' <summary>
    ''' Adds one Hashtable per _Methods entry to the caller's method table, keyed by Code.
    ''' Hashtable.Add throws on an existing key, so calling this twice on the same table, or on one
    ''' already holding these codes, fails at the first method.
    ''' </summary>
    Friend Sub addMethodsASNZS(ByRef methods As Hashtable)

        For Each method In _Methods
            Dim hm As New Hashtable
            methods.Add(method.Code, hm)
            hm.Add("method", CInt(method.Family))
            hm.Add("submethod", method.Submethod)
            hm.Add("info_code", method.InfoCode)
            hm.Add("phase", method.Phase)
            ' Every method names the same reference cable, the single-core copper X90, whose code
            ' cablesASNZS builds first.
            hm.Add("cable_code", CABLE_REFERENCE)
            ' Constant 1, the same submethod number that TableKey1Ph hard-codes.
            hm.Add("1phase_sm", 1)
            ' IsASNZSGroundMethod, given the family value, chooses between two fixed labels,
            ' whereas reference17 is "AS" for every method.
            hm.Add("reference", If(IsASNZSGroundMethod(CInt(method.Family)), "Υπογ", "AS"))
            hm.Add("reference17", "AS")
            ' The same number that load_cables_ASNZS gathers into each cable's categories array.
            hm.Add("category", method.Category)
        Next

    End Sub

    ''' <summary>
    ''' Adds one description entry per InfoCode used in _Methods through addMethodDescriptionASNZS.
    ''' For some codes the single-core and multicore texts differ, and each call's last argument
    ''' becomes the id and m_id. Calling this twice on the same table throws at the first duplicate
    ''' code.
    ''' </summary>
    Friend Sub addMethodDescriptionsASNZS(ByRef icode As Hashtable)

        ' The arguments run: code, short description, description, multicore short description,
        ' multicore description, small label, table. For AS_601 the single-core and multicore
        ' texts are identical.
        addMethodDescriptionASNZS(icode, "AS_601",
                                  "Unenclosed - spaced",
                                  "Unenclosed cables with the minimum spacings shown, spaced from a wall or vertical surface, supported on ladders, racks, perforated trays, cleats or hangers, or suspended from a catenary wire",
                                  "Unenclosed - spaced",
                                  "Unenclosed cables with the minimum spacings shown, spaced from a wall or vertical surface, supported on ladders, racks, perforated trays, cleats or hangers, or suspended from a catenary wire",
                                  "Spaced",
                                  "3.5")
        ' The _T and _F variants repeat the base descriptions. Only the short description and the
        ' small label carry the trefoil or flat suffix, the same pattern the loop over infos
        ' produces for the tray codes.
        addMethodDescriptionASNZS(icode, "AS_602",
                                  "Unenclosed - spaced from surface",
                                  "Unenclosed single-core cables spaced 0.3 D from a wall or vertical surface, supported on ladders, racks, perforated or unperforated trays, cleats or hangers, in a switchboard or similar enclosure, or suspended from a catenary wire",
                                  "Unenclosed - spaced from surface",
                                  "Unenclosed single-core cables spaced 0.3 D from a wall or vertical surface, supported on ladders, racks, perforated or unperforated trays, cleats or hangers, in a switchboard or similar enclosure, or suspended from a catenary wire",
                                  "Spaced from surface",
                                  "3.5")
        addMethodDescriptionASNZS(icode, "AS_602_T",
                                  "Unenclosed - spaced from surface, trefoil",
                                  "Unenclosed single-core cables spaced 0.3 D from a wall or vertical surface, supported on ladders, racks, perforated or unperforated trays, cleats or hangers, in a switchboard or similar enclosure, or suspended from a catenary wire",
                                  "Unenclosed - spaced from surface",
                                  "Unenclosed single-core cables spaced 0.3 D from a wall or vertical surface, supported on ladders, racks, perforated or unperforated trays, cleats or hangers, in a switchboard or similar enclosure, or suspended from a catenary wire",
                                  "Spaced from surface trefoil",
                                  "3.5")
        addMethodDescriptionASNZS(icode, "AS_602_F",
                                  "Unenclosed - spaced from surface, flat",
                                  "Unenclosed single-core cables spaced 0.3 D from a wall or vertical surface, supported on ladders, racks, perforated or unperforated trays, cleats or hangers, in a switchboard or similar enclosure, or suspended from a catenary wire",
                                  "Unenclosed - spaced from surface",
                                  "Unenclosed single-core cables spaced 0.3 D from a wall or vertical surface, supported on ladders, racks, perforated or unperforated trays, cleats or hangers, in a switchboard or similar enclosure, or suspended from a catenary wire",
                                  "Spaced from surface flat",
                                  "3.5")
        ' Here the multicore description differs from the single-core one, while both short
        ' descriptions stay the same.
        addMethodDescriptionASNZS(icode, "AS_603",
                                  "Unenclosed - touching",
                                  "Cables of the one circuit touching: clipped direct to a wall, floor, ceiling or similar surface, in a ventilated trench or open trunking, buried direct in plaster or render on a wall, or in a switchboard or similar enclosure",
                                  "Unenclosed - touching",
                                  "Cables clipped direct to a wall, floor, ceiling or similar surface, buried direct in concrete or masonry above the ground or in plaster or render on a wall, in a ventilated trench or open trunking, or spaced from a wall or vertical surface",
                                  "Touching",
                                  "3.5")
        addMethodDescriptionASNZS(icode, "AS_603_T",
                                  "Unenclosed - touching, trefoil",
                                  "Cables of the one circuit touching: clipped direct to a wall, floor, ceiling or similar surface, in a ventilated trench or open trunking, buried direct in plaster or render on a wall, or in a switchboard or similar enclosure",
                                  "Unenclosed - touching",
                                  "Cables clipped direct to a wall, floor, ceiling or similar surface, buried direct in concrete or masonry above the ground or in plaster or render on a wall, in a ventilated trench or open trunking, or spaced from a wall or vertical surface",
                                  "Touching trefoil",
                                  "3.5")
        addMethodDescriptionASNZS(icode, "AS_603_F",
                                  "Unenclosed - touching, flat",
                                  "Cables of the one circuit touching: clipped direct to a wall, floor, ceiling or similar surface, in a ventilated trench or open trunking, buried direct in plaster or render on a wall, or in a switchboard or similar enclosure",
                                  "Unenclosed - touching",
                                  "Cables clipped direct to a wall, floor, ceiling or similar surface, buried direct in concrete or masonry above the ground or in plaster or render on a wall, in a ventilated trench or open trunking, or spaced from a wall or vertical surface",
                                  "Touching flat",
                                  "3.5")
        addMethodDescriptionASNZS(icode, "AS_604",
                                  "Unenclosed - exposed to direct sunlight",
                                  "Unenclosed cables exposed to direct sunlight",
                                  "Unenclosed - exposed to direct sunlight",
                                  "Unenclosed cables exposed to direct sunlight",
                                  "Exposed to sun",
                                  "3.5")
        ' From here to AS_624 the table argument is 3.6 instead of 3.5; it is stored unchanged as
        ' the id and m_id strings.
        addMethodDescriptionASNZS(icode, "AS_611",
                                  "Enclosed - wiring enclosure in air",
                                  "Cables in wiring enclosures installed in air, in plaster, cement render, masonry or concrete in a wall or floor, in a concrete slab on or above the surface of the ground or in a ventilated trench; cables in a wiring enclosure on a wall or in an enclosed trench with a removable cover",
                                  "Enclosed - wiring enclosure in air",
                                  "Cables in wiring enclosures installed in air, in plaster, cement render, masonry or concrete in a wall or floor, in a concrete slab on or above the surface of the ground or in a ventilated trench; cables in closed trunking or wiring enclosures on a wall or in an enclosed trench with a removable cover",
                                  "Wiring enclosure in air",
                                  "3.6")
        addMethodDescriptionASNZS(icode, "AS_621",
                                  "Partially surrounded by thermal insulation",
                                  "Cables enclosed or unenclosed partially surrounded by thermal insulation material, or in an enclosed trench",
                                  "Unenclosed - partially surrounded by thermal insulation",
                                  "Unenclosed cables partially surrounded by thermal insulation",
                                  "Partially in thermal insulation",
                                  "3.6")
        addMethodDescriptionASNZS(icode, "AS_622",
                                  "Completely surrounded by thermal insulation",
                                  "Unenclosed cables completely surrounded by thermal insulation",
                                  "Unenclosed - completely surrounded by thermal insulation",
                                  "Unenclosed cables completely surrounded by thermal insulation",
                                  "Completely in thermal insulation",
                                  "3.6")
        ' AS_623 and AS_624 are read only by the multicore lists (AS_623 also by
        ' _NZMulticorePVCMethods), yet they still get full single-core texts.
        addMethodDescriptionASNZS(icode, "AS_623",
                                  "Enclosed - partially surrounded by thermal insulation",
                                  "Enclosed cables partially surrounded by thermal insulation",
                                  "Enclosed - partially surrounded by thermal insulation",
                                  "Cables in a wiring enclosure partially surrounded by thermal insulation",
                                  "Enclosed, partially in thermal insulation",
                                  "3.6")
        addMethodDescriptionASNZS(icode, "AS_624",
                                  "Enclosed - completely surrounded by thermal insulation",
                                  "Enclosed cables completely surrounded by thermal insulation",
                                  "Enclosed - completely surrounded by thermal insulation",
                                  "Cables in a wiring enclosure completely surrounded by thermal insulation",
                                  "Enclosed, completely in thermal insulation",
                                  "3.6")

        ' Tray, ladder and catenary codes each need a base, _T and _F entry with the same texts,
        ' so they are listed once here and expanded in the loop below. The description field holds
        ' the single-core text and m_description the multicore text.
        Dim infos() As (info_code As String, short_description As String, description As String,
                        m_description As String, description_small As String) = {
            ("AS_651", "On unperforated trays", "Single-core cables on unperforated trays, horizontal trays not less than 300 mm apart vertically (Table 3.34)",
             "Multicore cables on unperforated trays, horizontal trays not less than 300 mm apart vertically (Table 3.35)",
             "Unperforated tray"),
            ("AS_652", "On perforated trays", "Single-core cables on perforated trays running horizontally, trays not less than 300 mm apart vertically (Table 3.34)",
             "Multicore cables on perforated trays running horizontally, trays not less than 300 mm apart vertically (Table 3.35)",
             "Perforated tray"),
            ("AS_653", "On vertical perforated trays", "Single-core cables on vertical perforated trays, trays mounted back to back not less than 230 mm apart (Table 3.34)",
             "Multicore cables on vertical perforated trays, trays mounted back to back not less than 230 mm apart (Table 3.35)",
             "Vertical perforated tray"),
            ("AS_654", "On ladder supports, racks or cleats", "Single-core cables on ladder supports, racks or cleats, horizontal supports not less than 300 mm apart vertically (Table 3.34)",
             "Multicore cables on ladder supports, racks or cleats, horizontal supports not less than 300 mm apart vertically (Table 3.35)",
             "Ladder"),
            ("AS_655", "Suspended from a catenary wire", "Single-core cables bunched, suspended from a catenary wire (Table 3.33)",
             "Multicore cables bunched, suspended from a catenary wire (Table 3.33)",
             "Catenary wire")}
        For Each info In infos
            ' Base entry: short_description also serves as the multicore short description, so
            ' both short texts are identical.
            addMethodDescriptionASNZS(icode, info.info_code, info.short_description, info.description, info.short_description,
                                      info.m_description, info.description_small, "3.5")
            ' Trefoil entry. ", trefoil" is appended to the single-core short description and "
            ' trefoil" to the small label, giving e.g. "On perforated trays, trefoil" and
            ' "Perforated tray trefoil", while the multicore short description stays plain.
            addMethodDescriptionASNZS(icode, info.info_code & "_T", info.short_description & ", trefoil", info.description, info.short_description,
                                      info.m_description, info.description_small & " trefoil", "3.5")
            ' Flat entry, built the same way with ", flat" and " flat"; _Methods uses these _F
            ' codes for submethod 3.
            addMethodDescriptionASNZS(icode, info.info_code & "_F", info.short_description & ", flat", info.description, info.short_description,
                                      info.m_description, info.description_small & " flat", "3.5")
        Next

        ' Ground methods use "3.7" for direct burial and, below, "3.8" for underground enclosures
        ' as their ids.
        addMethodDescriptionASNZS(icode, "AS_631",
                                  "Buried direct in the ground",
                                  "Single-core cables buried direct in the ground: three cables touching in trefoil, or two or three cables touching laid flat.",
                                  "Buried direct in the ground",
                                  "Multicore cables laid singly, buried direct in the ground.",
                                  "Buried direct",
                                  "3.7")
        addMethodDescriptionASNZS(icode, "AS_631_T",
                                  "Buried direct in the ground, trefoil",
                                  "Single-core cables buried direct in the ground: three cables touching in trefoil, or two or three cables touching laid flat.",
                                  "Buried direct in the ground",
                                  "Multicore cables laid singly, buried direct in the ground.",
                                  "Buried direct trefoil",
                                  "3.7")
        addMethodDescriptionASNZS(icode, "AS_631_F",
                                  "Buried direct in the ground, flat",
                                  "Single-core cables buried direct in the ground: three cables touching in trefoil, or two or three cables touching laid flat.",
                                  "Buried direct in the ground",
                                  "Multicore cables laid singly, buried direct in the ground.",
                                  "Buried direct flat",
                                  "3.7")
        addMethodDescriptionASNZS(icode, "AS_641",
                                  "In an underground wiring enclosure",
                                  "Single-core cables of a circuit in a single underground wiring enclosure.",
                                  "In an underground wiring enclosure",
                                  "A multicore cable in a single underground wiring enclosure.",
                                  "Underground enclosure",
                                  "3.8")
        ' AS_642 is used only by the AU and NZ single-core lists, where it is marked Spaced.
        addMethodDescriptionASNZS(icode, "AS_642",
                                  "In separate underground wiring enclosures",
                                  "Single-core cables in separate underground wiring enclosures: two enclosures side by side touching, or three in trefoil or laid flat touching.",
                                  "In separate underground wiring enclosures",
                                  "Single-core cables in separate underground wiring enclosures.",
                                  "Separate underground enclosures",
                                  "3.8")
        ' Cord methods carry "3.27", matching the TableNames of the cord cable whose capacities
        ' come from T3_27.
        addMethodDescriptionASNZS(icode, "AS_661",
                                  "Flexible cord (not installation wiring)",
                                  "A flexible cord not used for installation wiring, e.g. connecting equipment: rated at a maximum conductor temperature of 60 °C to limit its surface temperature, in a 25 °C ambient (Table 3.27).",
                                  "Flexible cord (not installation wiring)",
                                  "A flexible cord not used for installation wiring, e.g. connecting equipment: rated at a maximum conductor temperature of 60 °C to limit its surface temperature, in a 25 °C ambient (Table 3.27).",
                                  "Flexible cord",
                                  "3.27")
        addMethodDescriptionASNZS(icode, "AS_662",
                                  "Flexible cord wound on a drum",
                                  "A flexible cord not used for installation wiring wound on a drum: the CCC of Table 3.27 times the CF of the number of layers (Table 3.27 Note 2).",
                                  "Flexible cord wound on a drum",
                                  "A flexible cord not used for installation wiring wound on a drum: the CCC of Table 3.27 times the CF of the number of layers (Table 3.27 Note 2).",
                                  "Cord on a drum",
                                  "3.27")

    End Sub

    ''' <summary>
    ''' Creates the Hashtable for one InfoCode and stores each text twice, under a plain key and an
    ''' _en key with the same value. Image names are derived from the code: "AS_602_T" gives img1
    ''' "AS_602_T_1" and m_img3 "AS_602_T_m3".
    ''' </summary>
    Private Sub addMethodDescriptionASNZS(icode As Hashtable, info_code As String,
                                          short_description As String, description As String,
                                          m_short_description As String, m_description As String, description_small As String, table As String)

        Dim hm As New Hashtable
        ' Hashtable.Add throws if info_code is already present, so each code may be passed only
        ' once per table.
        icode.Add(info_code, hm)
        hm.Add("description_method", description)
        hm.Add("description_method_en", description)
        hm.Add("short_description", short_description)
        hm.Add("short_description_en", short_description)
        hm.Add("m_description_method", m_description)
        hm.Add("m_description_method_en", m_description)
        hm.Add("m_short_description", m_short_description)
        hm.Add("m_short_description_en", m_short_description)
        ' The table string is stored for both the single-core (id) and multicore (m_id) use.
        hm.Add("id", table)
        hm.Add("m_id", table)
        hm.Add("img1", info_code & "_1")
        hm.Add("img3", info_code & "_3")
        hm.Add("m_img1", info_code & "_m1")
        hm.Add("m_img3", info_code & "_m3")
        ' Fixed 0.09 for every method description; nothing in this module reads it back.
        hm.Add("lamda", 0.09)
        hm.Add("description_small", description_small)

    End Sub

    ''' <summary>
    ''' Resolves a cable's method-to-column map: its own Methods when set, otherwise the AU
    ''' single-core or multicore default. Every NZ, cord and HT150 cable sets Methods, so only AU
    ''' cables with Methods left Nothing reach the defaults.
    ''' </summary>
    Private Function MethodsOf(c As CableASNZS) As MethodColumn()

        Dim m() As MethodColumn = c.Methods
        If m Is Nothing Then
            If Not c.Multicore Then
                m = _SingleCoreMethods
            Else
                m = _MulticoreMethods
            End If
        End If
        Return m

    End Function

    ''' <summary>
    ''' Insulation class used as a column index. Its implicit values are Elastomer 0, PVC 1 and XLPE
    ''' 2, and loadCableTablesASNZS reads reactance column CInt(InsulationX), plus 3 for flat
    ''' single-core layouts. Reordering the members would change which reactance column every cable
    ''' reads. Only PVC makes load_cables_ASNZS add RunTempNormalUse.
    ''' </summary>
    Private Enum EnumInsulationX

        Elastomer

        PVC

        XLPE

    End Enum

#Region "Cables & Data Tables"

    ''' <summary>
    ''' Cable list built on the first cablesASNZS call and reused afterwards. Its order fixes each
    ''' cable's integer id in load_cables_ASNZS.
    ''' </summary>
    Private _Cables As List(Of CableASNZS)

    ''' <summary>
    ''' Code prefixes. Every cable Code and TableCode starts with one of them, so AU and NZ cables
    ''' of the same type never share a key.
    ''' </summary>
    Private Const AU As String = "ASNZS-AU-"
    Private Const NZ As String = "ASNZS-NZ-"

    ''' <summary>
    ''' The same string that cablesASNZS builds as the Code of its first cable, the single-core
    ''' copper X90.
    ''' </summary>
    Private Const CABLE_REFERENCE As String = AU & "X90/S/Cu"

    ''' <summary>
    ''' Returns the cached cable list, building it once in a fixed order. The order is: AU X90, V75,
    ''' V90 and X110 for each core type and metal; the flexible copper types; the cord; HT150; R90
    ''' and R110; the NZ types; then the two TriCab types. In every loop single-core (m = False)
    ''' comes before multicore, and copper before aluminium.
    ''' </summary>
    Private Function cablesASNZS() As List(Of CableASNZS)

        ' Once built, the same List instance is returned to every caller.
        If _Cables IsNot Nothing Then Return _Cables

        Dim l As New List(Of CableASNZS)

        ' m selects multicore: it picks the M/S letter, the description word and, through If(m,
        ' ...), the multicore or single-core tables. a selects aluminium, which changes the code
        ' suffix, the K factors and, through Aluminium, the resistance tables and columns that
        ' loadCableTablesASNZS reads.
        For Each m In {False, True}
            Dim ms = If(m, "M", "S")
            Dim mn = If(m, "Multicore", "Single-core")
            For Each a In {False, True}
                Dim an = If(a, "Al", "Cu")
                ' X90 uses the 90 °C tables (T3_10/T3_13 single-core, T3_16/T3_19 multicore), and
                ' its Run75Code is the V75 cable of the same core type and metal. With m True and
                ' a True it gives Code "ASNZS-AU-X90/M/Al" and TableCode "ASNZS-AU-X90-M-AL".
                l.Add(New CableASNZS With {
                      .Code = AU & "X90/" & ms & "/" & an,
                      .TableCode = AU & "X90-" & ms & "-" & an.ToUpper(),
                      .ShortDescription = "X-90/" & ms & "/" & an,
                      .Description = mn & " X-90 XLPE insulated (X-90, X-90UV, X-HF-90, 90°C)",
                      .Multicore = m,
                      .Aluminium = a,
                      .NormalTemperature = 90,
                      .Table1Ph = If(m, T3_16, T3_10),
                      .Table3Ph = If(m, T3_19, T3_13),
                      .TableNames = If(m, "3.16/3.19", "3.10/3.13"),
                      .Table1PhDC = If(m, T3_25, T3_22),
                      .RColumn = 90,
                      .InsulationX = EnumInsulationX.XLPE,
                      .Insulation = "XLPE",
                      .FinalTemp1 = 250,
                      .FinalTemp2 = 250,
                      .K1 = If(a, 94, 143),
                      .K2 = If(a, 94, 143),
                      .Run75Code = AU & "V75/" & ms & "/" & an
                      })
                ' V75 sets no Run75Code, so its entry gets no Run70, RunTemp or RunTempNormalUse
                ' keys. It is itself the target of the X90, V90 and R90 links.
                l.Add(New CableASNZS With {
                      .Code = AU & "V75/" & ms & "/" & an,
                      .TableCode = AU & "V75-" & ms & "-" & an.ToUpper(),
                      .ShortDescription = "V-75/" & ms & "/" & an,
                      .Description = mn & " V-75 thermoplastic insulated (V-75, HFI-75-TP, TPE-75, 75°C)",
                      .Multicore = m,
                      .Aluminium = a,
                      .NormalTemperature = 75,
                      .Table1Ph = If(m, T3_15, T3_9),
                      .Table3Ph = If(m, T3_18, T3_12),
                      .TableNames = If(m, "3.15/3.18", "3.9/3.12"),
                      .Table1PhDC = If(m, T3_24, T3_21),
                      .RColumn = 75,
                      .InsulationX = EnumInsulationX.PVC,
                      .Insulation = "PVC",
                      .FinalTemp1 = 160,
                      .FinalTemp2 = 140,
                      .K1 = If(a, 74, 111),
                      .K2 = If(a, 65, 99)
                      })
                ' V90 shares the 90 °C tables of X90 but has the PVC InsulationX. It therefore
                ' reads the PVC reactance column and, since it has a Run75Code, also receives
                ' RunTempNormalUse.
                l.Add(New CableASNZS With {
                      .Code = AU & "V90/" & ms & "/" & an,
                      .TableCode = AU & "V90-" & ms & "-" & an.ToUpper(),
                      .ShortDescription = "V-90/" & ms & "/" & an,
                      .Description = mn & " V-90 thermoplastic insulated (V-90, V-90HT, HFI-90-TP, TP-90, 90°C)",
                      .Multicore = m,
                      .Aluminium = a,
                      .NormalTemperature = 90,
                      .Table1Ph = If(m, T3_16, T3_10),
                      .Table3Ph = If(m, T3_19, T3_13),
                      .TableNames = If(m, "3.16/3.19", "3.10/3.13"),
                      .Table1PhDC = If(m, T3_25, T3_22),
                      .RColumn = 90,
                      .InsulationX = EnumInsulationX.PVC,
                      .Insulation = "PVC",
                      .FinalTemp1 = 160,
                      .FinalTemp2 = 140,
                      .K1 = If(a, 66, 100),
                      .K2 = If(a, 57, 86),
                      .Run75Code = AU & "V75/" & ms & "/" & an
                      })
                ' X110 uses the 110 °C tables T3_11/T3_14, T3_17/T3_20 and T3_23/T3_26, and has no
                ' Run75Code.
                l.Add(New CableASNZS With {
                      .Code = AU & "X110/" & ms & "/" & an,
                      .TableCode = AU & "X110-" & ms & "-" & an.ToUpper(),
                      .ShortDescription = "X-110/" & ms & "/" & an,
                      .Description = mn & " X-110 XLPE insulated (X-HF-110, 110°C)",
                      .Multicore = m,
                      .Aluminium = a,
                      .NormalTemperature = 110,
                      .Table1Ph = If(m, T3_17, T3_11),
                      .Table3Ph = If(m, T3_20, T3_14),
                      .TableNames = If(m, "3.17/3.20", "3.11/3.14"),
                      .Table1PhDC = If(m, T3_26, T3_23),
                      .RColumn = 110,
                      .InsulationX = EnumInsulationX.XLPE,
                      .Insulation = "XLPE",
                      .FinalTemp1 = 250,
                      .FinalTemp2 = 250,
                      .K1 = If(a, 87, 132),
                      .K2 = If(a, 87, 132)
                      })
            Next
        Next

        'Additions

        For Each m In {False, True}
            Dim ms = If(m, "M", "S")
            Dim mn = If(m, "Multicore", "Single-core")
            ' The flexible additions leave Aluminium False, so they read copper columns. Flexible
            ' True sends loadCableTablesASNZS to the flexible resistance and reactance tables
            ' T4_10, T4_11 and T4_2.
            l.Add(New CableASNZS With {.Code = AU & "FV75/" & ms & "/Cu",
                                           .TableCode = AU & "FV75-" & ms & "-CU",
                                           .ShortDescription = "Flex V-75/" & ms & "/Cu",
                                           .Description = mn & " flexible V-75 thermoplastic insulated (75°C)",
                                           .Multicore = m,
                                           .NormalTemperature = 75,
                                           .Flexible = True,
                                           .Table1Ph = If(m, T3_15, T3_9),
                                           .Table3Ph = If(m, T3_18, T3_12),
                                           .TableNames = If(m, "3.15/3.18", "3.9/3.12"),
                                           .Table1PhDC = If(m, T3_24, T3_21),
                                           .RColumn = 75,
                                           .InsulationX = EnumInsulationX.PVC,
                                           .Insulation = "PVC",
                                           .FinalTemp1 = 160,
                                           .FinalTemp2 = 140,
                                           .K1 = 111,
                                           .K2 = 99})
            ' FV90 links to FV75 rather than to V75, and because it is PVC it also gets
            ' RunTempNormalUse.
            l.Add(New CableASNZS With {.Code = AU & "FV90/" & ms & "/Cu",
                                           .TableCode = AU & "FV90-" & ms & "-CU",
                                           .ShortDescription = "Flex V-90/" & ms & "/Cu",
                                           .Description = mn & " flexible V-90 thermoplastic insulated (90°C)",
                                           .Multicore = m,
                                           .NormalTemperature = 90,
                                           .Flexible = True,
                                           .Table1Ph = If(m, T3_16, T3_10),
                                           .Table3Ph = If(m, T3_19, T3_13),
                                           .TableNames = If(m, "3.16/3.19", "3.10/3.13"),
                                           .Table1PhDC = If(m, T3_25, T3_22),
                                           .RColumn = 90,
                                           .InsulationX = EnumInsulationX.PVC,
                                           .Insulation = "PVC",
                                           .FinalTemp1 = 160,
                                           .FinalTemp2 = 140,
                                           .K1 = 100,
                                           .K2 = 86, .Run75Code = AU & "FV75/" & ms & "/Cu"})
            ' FR90 has the Elastomer InsulationX, which selects reactance column 0, while its
            ' Insulation text is only copied into the cable entry.
            l.Add(New CableASNZS With {.Code = AU & "FR90/" & ms & "/Cu",
                                           .TableCode = AU & "FR90-" & ms & "-CU",
                                           .ShortDescription = "Flex R-90/" & ms & "/Cu",
                                           .Description = mn & " flexible 90°C elastomeric insulated (R-EP-90, R-CPE-90, R-HF-90, R-CSP-90)",
                                           .Multicore = m,
                                           .NormalTemperature = 90,
                                           .Flexible = True,
                                           .Table1Ph = If(m, T3_16, T3_10),
                                           .Table3Ph = If(m, T3_19, T3_13),
                                           .TableNames = If(m, "3.16/3.19", "3.10/3.13"),
                                           .Table1PhDC = If(m, T3_25, T3_22),
                                           .RColumn = 90,
                                           .InsulationX = EnumInsulationX.Elastomer,
                                           .Insulation = "XLPE",
                                           .FinalTemp1 = 250,
                                           .FinalTemp2 = 250,
                                           .K1 = 143,
                                           .K2 = 143, .Run75Code = AU & "FV75/" & ms & "/Cu"})
            ' FR110 reads the 110 °C tables and has no Run75Code.
            l.Add(New CableASNZS With {.Code = AU & "FR110/" & ms & "/Cu",
                                           .TableCode = AU & "FR110-" & ms & "-CU",
                                           .ShortDescription = "Flex R-110/" & ms & "/Cu",
                                           .Description = mn & " flexible 110°C elastomeric insulated (R-HF-110, R-E-110)",
                                           .Multicore = m,
                                           .NormalTemperature = 110,
                                           .Flexible = True,
                                           .Table1Ph = If(m, T3_17, T3_11),
                                           .Table3Ph = If(m, T3_20, T3_14),
                                           .TableNames = If(m, "3.17/3.20", "3.11/3.14"),
                                           .Table1PhDC = If(m, T3_26, T3_23),
                                           .RColumn = 110,
                                           .InsulationX = EnumInsulationX.Elastomer,
                                           .Insulation = "XLPE",
                                           .FinalTemp1 = 250,
                                           .FinalTemp2 = 250,
                                           .K1 = 132,
                                           .K2 = 132})
        Next
        ' The only cord: multicore and copper, with T3_27 as its 1-phase, 3-phase and DC table and
        ' _FlexibleCordMethods as its map, so every method reads column 1. Its RColumn 60 finds
        ' index 3 in _T4_7_Temps.
        l.Add(New CableASNZS With {.Code = AU & "FCORD/M/Cu",
                                       .TableCode = AU & "FCORD-M-CU",
                                       .ShortDescription = "Flex cord/M/Cu",
                                       .Description = "Multicore flexible cord, thermoplastic insulated (60°C)",
                                       .Multicore = True,
                                       .NormalTemperature = 60,
                                       .Flexible = True,
                                       .Methods = _FlexibleCordMethods,
                                       .Table1Ph = T3_27,
                                       .Table3Ph = T3_27,
                                       .TableNames = "3.27",
                                       .Table1PhDC = T3_27,
                                       .RColumn = 60,
                                       .InsulationX = EnumInsulationX.PVC,
                                       .Insulation = "PVC",
                                       .FinalTemp1 = 160,
                                       .FinalTemp2 = 160,
                                       .K1 = 122,
                                       .K2 = 122})

        For Each m In {False, True}
            Dim ms = If(m, "M", "S")
            Dim mn = If(m, "Multicore", "Single-core")
            ' HT150 reads T3_28 for all three capacity tables and takes resistance from the 25
            ' column (index 0) scaled by RFactor. Single-core 1 mm², for example, reads 19.9 from
            ' T4_10A, which becomes 19.9 × 1.4816955684007707 ≈ 29.49 before the phase factor.
            l.Add(New CableASNZS With {
                  .Code = AU & "HT150/" & ms & "/Cu",
                  .TableCode = AU & "HT150-" & ms & "-CU",
                  .ShortDescription = "HT-150/" & ms & "/Cu",
                  .Description = mn & " high temperature R-S-150, Type 150 fibrous or 150°C fluoropolymer (Table 3.28)",
                  .Multicore = m,
                  .NormalTemperature = 150,
                  .Flexible = True,
                  .Methods = If(m, _HighTempMulticoreMethods, _HighTempSingleCoreMethods),
                  .Table1Ph = T3_28,
                  .Table3Ph = T3_28,
                  .TableNames = "3.28",
                  .Table1PhDC = T3_28,
                  .RColumn = 25,
                  .RFactor = 1.4816955684007707,
                  .InsulationX = EnumInsulationX.Elastomer,
                  .Insulation = "XLPE",
                  .FinalTemp1 = 350,
                  .FinalTemp2 = 350,
                  .K1 = 146, .K2 = 146
                  })
        Next

        For Each m In {False, True}
            Dim ms = If(m, "M", "S")
            Dim mn = If(m, "Multicore", "Single-core")
            For Each a In {False, True}
                Dim an = If(a, "Al", "Cu")
                ' R90 matches X90 in tables, K factors and Run75Code, but carries the Elastomer
                ' InsulationX, so it reads reactance column 0 instead of 2.
                l.Add(New CableASNZS With {
                      .Code = AU & "R90/" & ms & "/" & an,
                      .TableCode = AU & "R90-" & ms & "-" & an.ToUpper(),
                      .ShortDescription = "R-90/" & ms & "/" & an,
                      .Description = mn & " R-90 elastomeric insulated (R-EP-90, R-CPE-90, R-HF-90, R-CSP-90, 90°C)",
                      .Multicore = m,
                      .Aluminium = a,
                      .NormalTemperature = 90,
                      .Table1Ph = If(m, T3_16, T3_10),
                      .Table3Ph = If(m, T3_19, T3_13),
                      .TableNames = If(m, "3.16/3.19", "3.10/3.13"),
                      .Table1PhDC = If(m, T3_25, T3_22),
                      .RColumn = 90,
                      .InsulationX = EnumInsulationX.Elastomer,
                      .Insulation = "XLPE",
                      .FinalTemp1 = 250,
                      .FinalTemp2 = 250,
                      .K1 = If(a, 94, 143),
                      .K2 = If(a, 94, 143),
                      .Run75Code = AU & "V75/" & ms & "/" & an
                      })
                ' R110 mirrors X110 but with the Elastomer InsulationX.
                l.Add(New CableASNZS With {
                      .Code = AU & "R110/" & ms & "/" & an,
                      .TableCode = AU & "R110-" & ms & "-" & an.ToUpper(),
                      .ShortDescription = "R-110/" & ms & "/" & an,
                      .Description = mn & " R-110 elastomeric insulated (R-HF-110, R-E-110, 110°C)",
                      .Multicore = m,
                      .Aluminium = a,
                      .NormalTemperature = 110,
                      .Table1Ph = If(m, T3_17, T3_11),
                      .Table3Ph = If(m, T3_20, T3_14),
                      .TableNames = If(m, "3.17/3.20", "3.11/3.14"),
                      .Table1PhDC = If(m, T3_26, T3_23),
                      .RColumn = 110,
                      .InsulationX = EnumInsulationX.Elastomer,
                      .Insulation = "XLPE",
                      .FinalTemp1 = 250,
                      .FinalTemp2 = 250,
                      .K1 = If(a, 87, 132),
                      .K2 = If(a, 87, 132)
                      })
            Next
        Next

        'New Zealand cables

        For Each m In {False, True}
            Dim ms = If(m, "M", "S")
            Dim mn = If(m, "Multicore", "Single-core")
            For Each a In {False, True}
                Dim an = If(a, "Al", "Cu")
                ' T3 is the NZ V75 capacity table for both 1-phase AC and DC: NZ_T3_7/NZ_T3_8 for
                ' single-core Cu/Al and NZ_T3_13/NZ_T3_14 for multicore Cu/Al.
                Dim T3 As String = If(m, If(a, NZ_T3_14, NZ_T3_13), If(a, NZ_T3_8, NZ_T3_7))
                ' 3-phase NZ V75 tables: NZ_T3_18/NZ_T3_19 for single-core Cu/Al and
                ' NZ_T3_24/NZ_T3_25 for multicore Cu/Al.
                Dim T3_31 As String = If(m, If(a, NZ_T3_25, NZ_T3_24), If(a, NZ_T3_19, NZ_T3_18))
                ' 1-phase and DC table of the NZ X90 and R90 cables. Multicore aluminium gets
                ' Nothing, which drops every phase-1 method of those two cables in both
                ' load_cables_ASNZS and loadCableTablesASNZS.
                Dim T3DC As String = If(m, If(a, Nothing, NZ_T3_15), If(a, NZ_T3_10, NZ_T3_9))
                ' 3-phase table of the NZ X90 and R90 cables: NZ_T3_20/NZ_T3_21 for single-core
                ' Cu/Al and NZ_T3_26/NZ_T3_27 for multicore Cu/Al.
                Dim T_31 As String = If(m, If(a, NZ_T3_27, NZ_T3_26), If(a, NZ_T3_21, NZ_T3_20))
                ' NZ V75. Interleaved False keeps the column index at column-1 even for aluminium.
                ' Table1PhDC equals Table1Ph, so dcCccTable returns the same text and DC
                ' capacities equal the 1-phase AC ones. Multicore uses the eight-column PVC map.
                l.Add(New CableASNZS With {
                      .Code = NZ & "V75/" & ms & "/" & an,
                      .TableCode = NZ & "V75-" & ms & "-" & an.ToUpper(),
                      .ShortDescription = "V-75/" & ms & "/" & an & " (NZ)",
                      .Description = mn & " thermoplastic insulated (V-75, V-90, V-90HT, 75°C), NZ",
                      .Multicore = m,
                      .Aluminium = a,
                      .NormalTemperature = 75,
                      .Standard = "AS/NZS (NZ)",
                      .Interleaved = False,
                      .Methods = If(m, _NZMulticorePVCMethods, _NZSingleCoreMethods),
                      .Table1Ph = T3,
                      .Table3Ph = T3_31,
                      .Table1PhDC = T3,
                      .TableNames = If(m, If(a, "3.14/3.25", "3.13/3.24"), If(a, "3.8/3.19", "3.7/3.18")),
                      .RColumn = 75,
                      .InsulationX = EnumInsulationX.PVC,
                      .Insulation = "PVC",
                      .FinalTemp1 = 160,
                      .FinalTemp2 = 140,
                      .K1 = If(a, 74, 111),
                      .K2 = If(a, 65, 99)
                      })
                ' X90 and R90 differ only in code, description and InsulationX. ShortDescription
                ' inserts a hyphen after the first letter, so "X90" becomes "X-90" and "R90"
                ' becomes "R-90".
                Dim insulation = {
                    (info_code:="X90", description:="X-90 XLPE insulated (X-90, X-90UV, X-HF-90, 90°C)", insulationx:=EnumInsulationX.XLPE),
                    (info_code:="R90", description:="R-90 elastomeric insulated (R-EP-90, R-CPE-90, R-HF-90, R-CSP-90, 90°C)", insulationx:=EnumInsulationX.Elastomer)}
                For Each i In insulation
                    ' Multicore uses _NZMulticoreMethods, whose seven columns match NZ_T3_15,
                    ' NZ_T3_26 and NZ_T3_27. TableNames is "3.27" alone for multicore aluminium
                    ' because that cable has no 1-phase table.
                    l.Add(New CableASNZS With {
                          .Code = NZ & i.info_code & "/" & ms & "/" & an,
                          .TableCode = NZ & i.info_code & "-" & ms & "-" & an.ToUpper(),
                          .ShortDescription = i.info_code.Insert(1, "-") & "/" & ms & "/" & an & " (NZ)",
                          .Description = mn & " " & i.description & ", NZ",
                          .Multicore = m,
                          .Aluminium = a,
                          .NormalTemperature = 90,
                          .Standard = "AS/NZS (NZ)",
                          .Interleaved = False,
                          .Methods = If(m, _NZMulticoreMethods, _NZSingleCoreMethods),
                          .Table1Ph = T3DC,
                          .Table3Ph = T_31,
                          .Table1PhDC = T3DC,
                          .TableNames = If(m, If(a, "3.27", "3.15/3.26"), If(a, "3.10/3.21", "3.9/3.20")),
                          .RColumn = 90,
                          .InsulationX = i.insulationx,
                          .Insulation = "XLPE",
                          .FinalTemp1 = 250,
                          .FinalTemp2 = 250,
                          .K1 = If(a, 94, 143),
                          .K2 = If(a, 94, 143),
                          .Run75Code = NZ & "V75/" & ms & "/" & an
                          })
                Next
            Next
            ' NZ flexible X90, copper only. NZ_T3_11 or NZ_T3_16 serves both 1-phase AC and DC,
            ' and NZ_T3_22 or NZ_T3_28 serves 3-phase. Flexible switches it to the T4_10, T4_11
            ' and T4_2 resistance and reactance tables.
            l.Add(New CableASNZS With {
                      .Code = NZ & "FX90/" & ms & "/Cu",
                      .TableCode = NZ & "FX90-" & ms & "-CU",
                      .ShortDescription = "Flex X-90/" & ms & "/Cu (NZ)",
                      .Description = mn & " flexible X-90 XLPE insulated (90°C), NZ",
                      .Multicore = m,
                      .NormalTemperature = 90,
                      .Flexible = True,
                      .Standard = "AS/NZS (NZ)",
                      .Interleaved = False,
                      .Methods = If(m, _NZMulticoreMethods, _NZSingleCoreMethods),
                      .Table1Ph = If(m, NZ_T3_16, NZ_T3_11),
                      .Table3Ph = If(m, NZ_T3_28, NZ_T3_22),
                      .Table1PhDC = If(m, NZ_T3_16, NZ_T3_11),
                      .TableNames = If(m, "3.16/3.28", "3.11/3.22"),
                      .RColumn = 90,
                      .InsulationX = EnumInsulationX.XLPE,
                      .Insulation = "XLPE",
                      .FinalTemp1 = 250,
                      .FinalTemp2 = 250,
                      .K1 = 143,
                      .K2 = 143
                      })
            ' NZ flexible 110 °C copper cable using NZ_T3_12/NZ_T3_17 for 1-phase and DC and
            ' NZ_T3_23/NZ_T3_29 for 3-phase.
            l.Add(New CableASNZS With {
                      .Code = NZ & "FX110/" & ms & "/Cu",
                      .TableCode = NZ & "FX110-" & ms & "-CU",
                      .ShortDescription = "Flex X-HF-110/" & ms & "/Cu (NZ)",
                      .Description = mn & " flexible X-HF-110 XLPE insulated (110°C), NZ",
                      .Multicore = m,
                      .NormalTemperature = 110,
                      .Flexible = True,
                      .Standard = "AS/NZS (NZ)",
                      .Interleaved = False,
                      .Methods = If(m, _NZMulticoreMethods, _NZSingleCoreMethods),
                      .Table1Ph = If(m, NZ_T3_17, NZ_T3_12),
                      .Table3Ph = If(m, NZ_T3_29, NZ_T3_23),
                      .Table1PhDC = If(m, NZ_T3_17, NZ_T3_12),
                      .TableNames = If(m, "3.17/3.29", "3.12/3.23"),
                      .RColumn = 110,
                      .InsulationX = EnumInsulationX.XLPE,
                      .Insulation = "XLPE",
                      .FinalTemp1 = 250,
                      .FinalTemp2 = 250,
                      .K1 = 132,
                      .K2 = 132
                      })
        Next

        'TriCab single and multicore flexible cables

        For Each m In {False, True}
            Dim ms = If(m, "M", "S")
            Dim mn = If(m, "Multicore", "Single-core")
            ' CU-FLEX sets Flexible True, so it reads the flexible resistance and reactance
            ' tables. Its capacities come from the AU 110 °C tables and its columns from the
            ' default AU method lists.
            l.Add(New CableASNZS With {
                  .Code = AU & "TCUFLEX/" & ms & "/Cu",
                  .TableCode = AU & "TCUFLEX-" & ms & "-CU",
                  .ShortDescription = "TriCab CU-FLEX/" & ms & "/Cu",
                  .Description = mn & " TriCab CU-FLEX flexible copper, X-HF-110 (LSFLEX R-70) 110°C",
                  .Multicore = m,
                  .NormalTemperature = 110,
                  .Flexible = True,
                  .Table1Ph = If(m, T3_17, T3_11),
                  .Table3Ph = If(m, T3_20, T3_14),
                  .TableNames = If(m, "3.17/3.20", "3.11/3.14"),
                  .Table1PhDC = If(m, T3_26, T3_23),
                  .RColumn = 110,
                  .InsulationX = EnumInsulationX.Elastomer,
                  .Insulation = "XLPE",
                  .FinalTemp1 = 250,
                  .FinalTemp2 = 250,
                  .K1 = 132,
                  .K2 = 132})
            ' ALI-FLEX sets Aluminium True but not Flexible, so loadCableTablesASNZS treats it as
            ' a solid aluminium cable. It reads T4_5B/T4_6B or T4_7B/T4_8B resistances, which
            ' start at 16 mm², and the aluminium (odd-index) columns of the interleaved tables.
            l.Add(New CableASNZS With {
                  .Code = AU & "TALIFLEX/" & ms & "/Al",
                  .TableCode = AU & "TALIFLEX-" & ms & "-AL",
                  .ShortDescription = "TriCab ALI-FLEX/" & ms & "/Al",
                  .Description = mn & " TriCab ALI-FLEX flexible aluminium, X-HF-110 (LSFLEX R-70) 110°C",
                  .Multicore = m,
                  .Aluminium = True,
                  .NormalTemperature = 110,
                  .Table1Ph = If(m, T3_17, T3_11),
                  .Table3Ph = If(m, T3_20, T3_14),
                  .TableNames = If(m, "3.17/3.20", "3.11/3.14"),
                  .Table1PhDC = If(m, T3_26, T3_23),
                  .RColumn = 110,
                  .InsulationX = EnumInsulationX.Elastomer,
                  .Insulation = "XLPE",
                  .FinalTemp1 = 250,
                  .FinalTemp2 = 250,
                  .K1 = 87,
                  .K2 = 87})
        Next

        ' Assigned only after the whole list is built, so an exception above leaves _Cables
        ' Nothing and the next call builds from scratch.
        _Cables = l

        Return _Cables

    End Function

    ''' <summary>
    ''' Adds one entry per cable to the caller's cable table, keyed by a new integer id. The first
    ''' pass assigns all ids before any entry is written, so Run75Code links can point forward; the
    ''' X90 cable, built before V75, still finds V75's id.
    ''' </summary>
    Friend Sub load_cables_ASNZS(ByRef cables As Hashtable)

        Dim d As New Dictionary(Of String, Integer)

        For Each c In cablesASNZS()
            ' Ids continue from the table's current count: with 10 existing entries the first
            ' cable gets 10 and the second 11. A duplicate Code throws here, and the later
            ' cables.Add throws if an existing key already uses one of these integers.
            d.Add(c.Code, cables.Count + d.Count)
        Next

        For Each c In cablesASNZS()

            Dim z As New Hashtable
            ' The id from the first pass, so ids follow the cablesASNZS order.
            cables.Add(d(c.Code), z)

            'cable data

            z.Add("Standard", c.Standard)
            z.Add("description", c.Description)
            z.Add("description_en", c.Description)
            z.Add("description_new", c.Description)
            z.Add("description_new_en", c.Description)
            z.Add("short_description", c.ShortDescription)
            z.Add("element", If(c.Aluminium, "Al", "Cu"))
            z.Add("core", If(c.Multicore, "M", "S"))
            ' FinalTemp1 and FinalTemp2 go out as the two maximum temperatures, while
            ' min_temperature is fixed at 20 for every cable.
            z.Add("max_temperature1", c.FinalTemp1)
            z.Add("max_temperature2", c.FinalTemp2)
            z.Add("min_temperature", 20)
            z.Add("normal_temperature", c.NormalTemperature)
            z.Add("k1_PhaseFault", c.K1)
            z.Add("k2_PhaseFault", c.K2)
            ' TableNames is display text such as "3.10/3.13"; the four keys below carry the names
            ' that load_tablesASNZS accepts.
            z.Add("table", c.TableNames)
            z.Add("table_A", c.TableCode & "_A")
            ' The table_V entry names the _B table, which loadCableTablesASNZS fills with the R
            ' and X pairs.
            z.Add("table_V", c.TableCode & "_B")
            z.Add("table_A_DC", c.TableCode & "_A_DC")
            ' table_A_DC and table_DC name the DC capacity table and the DC loop resistance table.
            z.Add("table_DC", c.TableCode & "_DC")
            z.Add("code", c.Code)
            z.Add("cpc_default", False)
            ' armour, armour_en, insulation form and the LSF flag hold the same fixed values for
            ' every AS/NZS cable.
            z.Add("armour", "Όχι")
            z.Add("armour_en", "No")
            z.Add("insulation", c.Insulation)
            z.Add("form_code", "O")
            z.Add("hide_lsf_lszh", True)

            ' Only cables with a Run75Code get these keys. Run70 is the integer id, taken from d,
            ' of the linked cable, and RunTemp is 75. A Run75Code missing from d would throw
            ' KeyNotFoundException.
            If c.Run75Code IsNot Nothing Then
                z.Add("Run70", d(c.Run75Code))
                z.Add("RunTemp", 75)
                ' Among linked cables only the PVC ones (V90 and FV90) get RunTempNormalUse; XLPE
                ' and elastomer ones get no such key.
                If c.InsulationX = EnumInsulationX.PVC Then
                    z.Add("RunTempNormalUse", True)
                End If
            End If

            'Methods

            Dim m() As MethodColumn = MethodsOf(c)
            ' Four lists filled in step: methods holds codes, methodsT the matching TableKeys,
            ' methods1Ph each family's 1-phase key, and cats the distinct categories.
            Dim methods As New List(Of String)
            Dim methodsT As New List(Of String)
            Dim methods1Ph As New List(Of String)
            Dim cats As New List(Of Integer)
            For Each x In m
                ' Throws ArgumentException if the list names a code that is not in _Methods.
                Dim mc = getMethodASNZS(x.Code)
                ' A method is listed only if the cable has a table for its phase, so the NZ
                ' multicore aluminium X90 and R90, with Table1Ph Nothing, list only their 3-phase
                ' methods. This test matches the one in loadCableTablesASNZS, which keeps every
                ' listed key present in the generated tables.
                If (If(mc.Phase = 1, c.Table1Ph, c.Table3Ph)) IsNot Nothing Then
                    methods.Add(mc.Code)
                    methodsT.Add(mc.TableKey)
                    methods1Ph.Add(mc.TableKey1Ph)
                    ' The Contains check keeps cats distinct. AU single-core methods, for example,
                    ' yield 6, 1, 2, 5 and 4 in that first-seen order.
                    If Not cats.Contains(mc.Category) Then cats.Add(mc.Category)
                End If
            Next
            ' Sorted so that the categories array is ascending, e.g. 6, 1, 2, 5, 4 becomes 1, 2,
            ' 4, 5, 6.
            cats.Sort()
            z.Add("categories", cats.ToArray())
            z.Add("methods", methods.ToArray())
            z.Add("methods_table", methodsT.ToArray())
            z.Add("methods_table1ph", methods1Ph.ToArray())

        Next

    End Sub

    ''' <summary>
    ''' Takes one table name, finds the cable whose TableCode plus _A, _B, _A_DC or _DC equals it,
    ''' and loads all four of its tables, so a request for any one fills the other three too. A name
    ''' matching no cable leaves TABLES unchanged.
    ''' </summary>
    Friend Sub load_tablesASNZS(TABLES As Hashtable, TableCode As String)

        For Each c In cablesASNZS()
            If TableCode = c.TableCode & "_A" OrElse TableCode = c.TableCode & "_B" OrElse
               TableCode = c.TableCode & "_A_DC" OrElse TableCode = c.TableCode & "_DC" Then
                loadCableTablesASNZS(TABLES, c)
                ' Returns after the first match; TableCodes are unique, so no other cable could
                ' match.
                Return
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds a cable's four tables and adds them to TABLES. _A holds capacities per method and
    ''' section, _B the [R, X] pairs, _A_DC the DC capacities, and _DC the loop resistance per
    ''' section. It returns at once if the _A table exists, so repeated requests do no work. The
    ''' four Add calls at the end throw if only some of the names are already present.
    ''' </summary>
    Private Sub loadCableTablesASNZS(TABLES As Hashtable, c As CableASNZS)

        Dim codeA As String = c.TableCode & "_A"
        Dim codeB As String = c.TableCode & "_B"

        If TABLES.ContainsKey(codeA) Then Return

        ' Called before any key text is built. The per-section keys below turn a Double into text
        ' with the thread's current culture, so 0.5 becomes "0.5" or "0,5" depending on its
        ' decimal separator.
        ElectricalOMCommon.Functions.SetCulture(True)

        Dim tableA As New Hashtable
        Dim tableB As New Hashtable
        Dim tableADC As New Hashtable
        Dim tableDC As New Hashtable

        Dim r As SortedDictionary(Of Double, Double())
        Dim rDC As SortedDictionary(Of Double, Double())
        Dim rIndex As Integer
        Dim x As SortedDictionary(Of Double, Double())

        ' Flexible is tested first, so a flexible cable uses the flexible tables whatever its
        ' Aluminium flag. Those tables have seven temperature columns, hence _T4_7_Temps.
        If c.Flexible Then
            ' T4_10A/T4_10B give AC resistance for single-core/multicore, T4_11A/T4_11B DC
            ' resistance, and T4_2A/T4_2B reactance.
            r = parsedTable(If(c.Multicore, T4_10B, T4_10A))
            rDC = parsedTable(If(c.Multicore, T4_11B, T4_11A))
            rIndex = Array.IndexOf(_T4_7_Temps, c.RColumn)
            x = parsedTable(If(c.Multicore, T4_2B, T4_2A))
        ElseIf c.Multicore Then
            r = parsedTable(If(c.Aluminium, T4_7B, T4_7A))
            rDC = parsedTable(If(c.Aluminium, T4_8B, T4_8A))
            rIndex = Array.IndexOf(_T4_7_Temps, c.RColumn)
            x = parsedTable(T4_1B)
        Else
            r = parsedTable(If(c.Aluminium, T4_5B, T4_5A))
            rDC = parsedTable(If(c.Aluminium, T4_6B, T4_6A))
            rIndex = Array.IndexOf(_T4_5_Temps, c.RColumn)
            x = parsedTable(T4_1A)
        End If

        'DC resistance of the loop

        For Each section In rDC.Keys
            ' Loop resistance is twice the per-conductor DC value at the RColumn temperature,
            ' scaled by RFactor. Single-core copper V75 at 16 mm², for example, reads 1.40 from
            ' T4_6A index 4 and stores 2.8. Every section of the DC resistance table is stored,
            ' including sizes that no method later lists.
            tableDC.Add(section, 2 * rDC(section)(rIndex) * c.RFactor)
        Next

        ' Methods run in list order. Each one whose phase has a table adds one key to _A and
        ' _A_DC, matching the keys that load_cables_ASNZS listed.
        For Each mcol In MethodsOf(c)

            Dim method = getMethodASNZS(mcol.Code)
            Dim phase As Integer = method.Phase

            ' Same test as in load_cables_ASNZS; methods whose phase table is Nothing get no
            ' entries.
            If (If(phase = 1, c.Table1Ph, c.Table3Ph)) IsNot Nothing Then

                ' AC capacities come from Table1Ph for phase 1 and from Table3Ph for phase 3.
                Dim ccc = parsedTable(If(phase = 1, c.Table1Ph, c.Table3Ph))
                ' Every method gets DC capacities: phase 1 reads the DC table chosen by
                ' dcCccTable, and phase 3 reuses the 3-phase AC table.
                Dim cccDC = If(phase = 1, parsedTable(dcCccTable(c, mcol.Column)), ccc)
                Dim key As String = method.TableKey
                ' Zero-based index into each row: column-1, plus 1 for aluminium only in
                ' interleaved (AU) tables. AS603_1 at column 5 on T3_9 row 16 reads index 4 (72)
                ' for copper and index 5 (56) for aluminium. NZ aluminium has its own table, so
                ' both metals read the same index there.
                Dim column As Integer = mcol.Column - 1 + If(Not c.Aluminium OrElse Not c.Interleaved, 0, 1)

                'DC current-carrying capacities

                Dim sectionsDC As New ArrayList
                ' The key maps to the list of sections that pass the check, in ascending order
                ' because a SortedDictionary enumerates its keys in order.
                tableADC.Add(key, sectionsDC)
                For Each section In cccDC.Keys
                    Dim value As Double = cccDC(section)(column)
                    ' A section gets a DC capacity only when its cell is not "-" (NaN) and the
                    ' section also has a DC loop resistance. Aluminium at 10 mm² on T3_21, for
                    ' example, is "-" and is skipped.
                    If Not Double.IsNaN(value) AndAlso tableDC.ContainsKey(section) Then
                        sectionsDC.Add(section)
                        tableADC.Add(key & "/" & section, value)
                    End If
                Next

                'AC current-carrying capacities, resistance and reactance

                Dim xColumn As Integer
                ' Multicore reactance is read only from columns 0 to 2, so the insulation class
                ' alone picks the column.
                If c.Multicore Then
                    xColumn = CInt(c.InsulationX)
                Else
                    ' Single-core 3-phase flat layouts read the flat half of T4_1A or T4_2A. PVC
                    ' gives column 1, or 4 when flat, so 16 mm² in T4_1A reads 0.111 or 0.126.
                    xColumn = CInt(c.InsulationX) + If(phase = 3 AndAlso mcol.Flat, 3, 0)
                End If
                ' R and X are both scaled by this factor: 2 for phase 1 and √3 (about 1.732) for
                ' phase 3.
                Dim factor As Double = If(phase = 1, 2.0, Math.Sqrt(3.0))

                Dim sections As New ArrayList
                tableA.Add(key, sections)
                For Each section In ccc.Keys
                    Dim value As Double = ccc(section)(column)
                    ' A section is kept only if its capacity is not "-", the resistance table has
                    ' the section with a number at rIndex, and the reactance table has the
                    ' section. The 0.5 and 0.75 mm² rows of T3_9 are therefore dropped for solid
                    ' single-core cables, because T4_5A and T4_1A start at 1 mm².
                    If Not Double.IsNaN(value) AndAlso r.ContainsKey(section) AndAlso Not Double.IsNaN(r(section)(rIndex)) AndAlso x.ContainsKey(section) Then
                        Dim reactance As Double = x(section)(xColumn)
                        ' Spaced layouts add 0.0435 to the tabulated reactance from 25 mm² up. PVC
                        ' single-core AS601_1 at 25 mm² gives 0.106 + 0.0435 = 0.1495, stored as
                        ' 0.299 after the factor 2.
                        If mcol.Spaced AndAlso section >= 25 Then
                            reactance += 0.0435
                        End If
                        sections.Add(section)
                        ' The capacity here and the [R, X] pair in tableB share the same key, so
                        ' both tables list exactly the same sections.
                        tableA.Add(key & "/" & section, value)
                        Dim rx As New ArrayList
                        ' R at the RColumn temperature, times RFactor and the phase factor.
                        ' Single-core copper X90 (RColumn 90, index 6) at 2.5 mm² reads 9.45 from
                        ' T4_5A, giving 18.9 for phase 1 or about 16.37 for phase 3.
                        rx.Add(r(section)(rIndex) * c.RFactor * factor)
                        ' X after any spacing addition, times the same phase factor, e.g. 0.111 ×
                        ' √3 ≈ 0.192.
                        rx.Add(reactance * factor)
                        tableB.Add(key & "/" & section, rx)
                    End If
                Next

            End If

        Next

        ' All four tables are added only after every method has succeeded, so an exception above
        ' leaves TABLES without any of them and a later request tries again.
        TABLES.Add(codeA, tableA)
        TABLES.Add(codeB, tableB)
        TABLES.Add(c.TableCode & "_A_DC", tableADC)
        TABLES.Add(c.TableCode & "_DC", tableDC)

    End Sub

    ''' <summary>
    ''' Chooses the text table for 1-phase DC capacities: the cable's Table1PhDC, except that with
    ''' T3_24 columns 17 and up (AS631 and AS641 in the multicore list) fall back to the 1-phase AC
    ''' table. Multicore copper V75 buried direct at 4 mm² thus reads 52 from T3_15 instead of 60
    ''' from T3_24.
    ''' </summary>
    Private Function dcCccTable(c As CableASNZS, column As Integer) As String

        ' The = compares string contents, so any cable whose Table1PhDC holds the T3_24 text
        ' matches; here those are the AU V75 and FV75 multicore cables.
        If c.Table1PhDC = T3_24 AndAlso column >= 17 Then
            Return c.Table1Ph
        End If
        Return c.Table1PhDC

    End Function

    ''' <summary>
    ''' Parses a whitespace-separated table into a SortedDictionary from each row's first number
    ''' (the section) to the remaining numbers, with "-" becoming NaN. Results are cached in _Parsed
    ''' by their full text, so each constant is parsed once. Callers must not pass Nothing, which
    ''' the method loops avoid by testing the table field first.
    ''' </summary>
    Private Function parsedTable(text As String) As SortedDictionary(Of Double, Double())

        ' The lock covers lookup, parse and insert, so two threads cannot both parse the same text
        ' and collide on Add.
        SyncLock _Parsed

            Dim table As SortedDictionary(Of Double, Double()) = Nothing
            If _Parsed.TryGetValue(text, table) Then Return table

            table = New SortedDictionary(Of Double, Double())
            ' Splitting on both CR and LF with RemoveEmptyEntries handles either line ending and
            ' drops the empty first line that follows each constant's opening quote.
            For Each line In text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim parts = line.Split({" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                ' Rows with fewer than two tokens carry no value and are skipped.
                If parts.Length >= 2 Then
                    ' One slot per token after the section, e.g. 20 for a T3_9 row and 1 for a
                    ' T3_27 row. A column index used later must stay below this length for every
                    ' row it reads, or the indexing throws.
                    Dim values(parts.Length - 2) As Double
                    For k = 1 To parts.Length - 1
                        ' Numbers are parsed with the invariant culture, so decimal points read
                        ' the same under any thread culture. Any token other than a number or "-"
                        ' throws FormatException.
                        values(k - 1) = If(parts(k) = "-", Double.NaN, Double.Parse(parts(k), CultureInfo.InvariantCulture))
                    Next
                    ' The section becomes the key, so a section repeated in one table would make
                    ' Add throw.
                    table.Add(Double.Parse(parts(0), CultureInfo.InvariantCulture), values)
                End If
            Next
            ' Stored before returning, so the next call with the same text returns this instance.
            _Parsed.Add(text, table)
            Return table

        End SyncLock

    End Function

    ''' <summary>
    ''' 1-phase AC capacities of AU single-core V75 and FV75 cables, in 20 value columns with copper
    ''' and aluminium interleaved: for method column n, copper is value n and aluminium value n+1.
    ''' Aluminium cells are "-" below 16 mm², and the pair read by AS622 (column 13) is "-" from 50
    ''' mm² up.
    ''' </summary>
    Private Const T3_9 As String = "
0.5   12 - 12 - 9 - 5 - 10 - 8 - 5 - 17 - 13 - 15 -
0.75  15 - 15 - 12 - 7 - 12 - 10 - 6 - 22 - 16 - 19 -
1     16 - 16 - 13 - 8 - 13 - 11 - 6 - 24 - 18 - 21 -
1.5   21 - 21 - 16 - 10 - 18 - 14 - 8 - 31 - 23 - 26 -
2.5   30 - 29 - 23 - 13 - 24 - 20 - 12 - 43 - 32 - 36 -
4     40 - 39 - 31 - 18 - 32 - 25 - 16 - 56 - 41 - 47 -
6     51 - 49 - 40 - 22 - 41 - 33 - 20 - 71 - 52 - 58 -
10    69 - 67 - 54 - 30 - 54 - 44 - 27 - 94 - 69 - 77 -
16    92 72 89 69 72 56 39 30 70 54 56 43 36 28 122 95 89 69 99 77
25    124 96 119 92 97 75 50 39 94 73 75 58 48 38 158 123 116 90 129 100
35    153 119 145 113 119 92 61 47 112 87 90 70 59 46 190 147 139 108 155 120
50    187 145 177 137 146 113 72 56 138 107 110 86 - - 225 174 168 130 186 145
70    238 184 223 173 184 143 89 69 170 132 136 105 - - 277 215 206 160 228 177
95    295 229 276 214 230 178 107 83 212 164 169 131 - - 332 257 252 195 278 215
120   344 267 321 249 267 208 122 95 242 188 193 150 - - 378 294 287 223 316 245
150   395 307 367 285 308 239 137 106 282 219 225 175 - - 424 329 329 255 354 274
185   459 357 424 331 358 279 154 120 320 249 256 199 - - 480 374 373 291 408 317
240   549 427 505 394 428 334 177 138 381 298 305 238 - - 556 434 438 342 472 368
300   636 495 582 456 495 388 198 155 432 338 346 271 - - 628 491 496 388 546 425
400   744 583 676 535 577 456 221 175 510 403 408 323 - - 713 564 575 454 621 487
500   867 685 780 624 668 535 245 196 578 463 463 370 - - 805 644 649 520 721 570
630   1014 808 897 730 770 627 269 219 681 554 544 443 - - 904 737 750 611 816 652"

    ''' <summary>
    ''' 1-phase AC capacities of AU single-core 90 °C cables (X90, V90, R90, FV90, FR90), laid out
    ''' like T3_9. At 25 mm², AS601_1 (column 1) reads 151 for copper and 117 for aluminium.
    ''' </summary>
    Private Const T3_10 As String = "
0.5   14 - 14 - 11 - 9 - 12 - 10 - 6 - 20 - 15 - 17 -
0.75  18 - 18 - 14 - 11 - 15 - 12 - 7 - 25 - 19 - 22 -
1     20 - 20 - 16 - 12 - 16 - 13 - 8 - 28 - 20 - 24 -
1.5   26 - 25 - 20 - 15 - 21 - 16 - 10 - 36 - 26 - 30 -
2.5   36 - 36 - 28 - 21 - 30 - 24 - 14 - 50 - 36 - 41 -
4     48 - 47 - 37 - 28 - 38 - 30 - 19 - 64 - 46 - 53 -
6     61 - 60 - 47 - 36 - 47 - 38 - 24 - 80 - 58 - 66 -
10    84 - 82 - 65 - 48 - 65 - 52 - 32 - 107 - 78 - 87 -
16    112 87 108 84 86 67 64 50 84 65 67 52 43 33 139 107 100 78 112 87
25    151 117 145 112 117 91 86 66 113 87 90 70 58 45 179 139 131 102 146 114
35    186 144 177 137 144 111 105 81 135 105 108 84 72 56 215 167 157 122 175 136
50    228 177 216 167 176 136 127 99 166 129 133 103 - - 255 198 189 147 211 164
70    291 226 273 212 224 174 160 124 204 159 164 127 - - 313 243 233 181 258 200
95    361 280 338 262 278 216 197 153 255 198 204 158 - - 375 291 285 221 309 239
120   422 328 393 305 325 253 229 178 292 226 233 181 - - 427 332 325 252 358 278
150   486 377 451 350 375 291 262 204 329 255 263 204 - - 480 372 365 283 401 311
185   565 439 522 406 436 340 303 236 387 301 309 241 - - 543 423 423 329 463 359
240   678 527 622 485 522 408 359 280 461 360 369 288 - - 630 492 497 388 536 417
300   787 612 718 562 605 473 413 323 523 409 419 327 - - 711 556 562 440 620 482
400   923 723 836 660 708 559 478 377 618 488 495 391 - - 808 638 653 516 706 553
500   1078 850 966 772 821 656 550 439 702 561 562 449 - - 913 729 739 590 800 632
630   1261 1003 1113 904 950 772 629 511 828 672 662 538 - - 1026 833 856 695 930 740"

    ''' <summary>
    ''' 1-phase AC capacities of AU single-core 110 °C cables (X110, R110, FR110 and both TriCab
    ''' types). At 25 mm², AS642_1 (column 19) reads 164 for copper and 127 for aluminium.
    ''' </summary>
    Private Const T3_11 As String = "
0.5   17 - 17 - 13 - 11 - 13 - 11 - 7 - 22 - 16 - 19 -
0.75  22 - 21 - 17 - 14 - 17 - 14 - 8 - 28 - 21 - 24 -
1     24 - 23 - 18 - 16 - 18 - 15 - 9 - 31 - 23 - 26 -
1.5   30 - 30 - 24 - 20 - 23 - 19 - 12 - 39 - 29 - 33 -
2.5   43 - 42 - 34 - 29 - 34 - 27 - 17 - 55 - 40 - 46 -
4     57 - 56 - 44 - 38 - 44 - 35 - 22 - 71 - 52 - 59 -
6     73 - 71 - 56 - 48 - 55 - 44 - 28 - 89 - 64 - 74 -
10    100 - 97 - 77 - 65 - 76 - 61 - 39 - 119 - 87 - 97 -
16    133 103 128 99 103 80 86 67 99 77 80 62 52 40 154 119 112 87 125 97
25    180 139 172 133 139 108 116 90 135 104 108 84 70 54 199 154 147 114 164 127
35    221 172 211 163 171 133 142 110 163 126 131 101 86 66 239 185 176 137 195 151
50    271 210 257 199 210 162 174 135 202 157 162 125 - - 283 219 213 165 236 183
70    346 268 325 252 267 207 220 171 253 196 202 157 - - 347 269 261 203 289 224
95    429 332 402 311 332 257 272 211 318 246 254 197 - - 417 323 320 248 345 268
120   502 389 468 363 388 301 317 246 367 285 293 228 - - 475 368 365 283 400 311
150   577 447 536 416 447 347 365 283 417 323 333 258 - - 533 413 411 318 449 348
185   671 521 621 483 520 405 422 329 490 381 392 305 - - 603 469 476 370 518 402
240   805 625 740 577 623 486 504 392 592 461 473 369 - - 700 545 560 436 601 467
300   934 726 855 667 722 564 581 454 676 528 541 422 - - 791 617 634 495 696 540
400   1097 857 996 784 845 666 678 534 808 637 647 509 - - 899 708 737 580 792 619
500   1282 1008 1153 918 982 782 784 624 926 737 741 590 - - 1018 810 835 665 899 708
630   1501 1190 1332 1076 1139 921 905 731 1109 896 887 717 - - 1147 927 970 784 1047 831"

    ''' <summary>
    ''' 3-phase AC capacities of AU single-core V75 and FV75. At 95 mm², AS611_2 (column 9) reads
    ''' 183 for copper and 142 for aluminium.
    ''' </summary>
    Private Const T3_12 As String = "
0.5   11 - 10 - 9 - 5 - 9 - 7 - 5 - 15 - 11 - 14 -
0.75  14 - 12 - 12 - 7 - 11 - 9 - 6 - 19 - 14 - 17 -
1     16 - 14 - 13 - 8 - 12 - 10 - 6 - 21 - 16 - 19 -
1.5   20 - 17 - 16 - 10 - 15 - 12 - 8 - 27 - 20 - 24 -
2.5   29 - 25 - 23 - 13 - 21 - 17 - 12 - 37 - 27 - 33 -
4     38 - 33 - 31 - 18 - 28 - 23 - 16 - 49 - 36 - 43 -
6     49 - 42 - 40 - 22 - 35 - 28 - 20 - 61 - 45 - 53 -
10    67 - 58 - 54 - 30 - 47 - 37 - 27 - 81 - 59 - 70 -
16    89 69 77 59 72 56 39 30 62 48 50 39 36 28 104 81 78 60 90 70
25    120 93 103 80 97 75 50 39 81 63 64 50 48 38 134 104 100 78 117 91
35    148 115 127 98 119 92 61 47 100 78 80 62 59 46 160 124 122 94 140 108
50    181 141 156 121 146 113 72 56 119 92 95 74 - - 190 147 144 112 168 131
70    230 179 197 153 184 143 89 69 152 118 122 94 - - 233 181 180 140 205 159
95    287 222 246 191 230 178 107 83 183 142 147 114 - - 279 216 217 168 250 194
120   335 260 287 223 267 208 122 95 217 169 173 135 - - 317 247 252 196 283 220
150   385 298 330 256 308 239 137 106 244 190 195 152 - - 356 276 283 220 317 246
185   447 347 383 299 357 278 154 120 284 222 227 177 - - 402 313 325 253 365 284
240   535 417 457 358 426 334 176 138 331 259 265 207 - - 465 364 377 295 422 329
300   620 483 529 415 492 387 197 155 388 305 311 244 - - 524 412 434 341 488 380
400   726 570 615 488 573 455 219 175 442 351 353 281 - - 593 471 492 391 553 434
500   846 669 710 571 661 532 242 196 523 421 418 337 - - 668 537 571 459 641 507
630   990 789 817 668 760 622 265 219 588 481 471 385 - - 748 612 639 523 723 578"

    ''' <summary>
    ''' 3-phase capacities of AU single-core 90 °C cables. At 50 mm², AS631_2 and AS631_3 (column
    ''' 15) both read 214 for copper; only their reactance column differs.
    ''' </summary>
    Private Const T3_13 As String = "
0.5   14 - 12 - 11 - 9 - 10 - 8 - 6 - 18 - 13 - 16 -
0.75  17 - 15 - 14 - 11 - 13 - 11 - 7 - 22 - 16 - 20 -
1     19 - 16 - 16 - 12 - 15 - 12 - 8 - 24 - 18 - 22 -
1.5   25 - 21 - 20 - 15 - 18 - 15 - 10 - 31 - 22 - 27 -
2.5   35 - 30 - 28 - 21 - 25 - 20 - 14 - 42 - 31 - 38 -
4     46 - 40 - 37 - 28 - 33 - 26 - 19 - 55 - 40 - 49 -
6     59 - 50 - 47 - 36 - 42 - 34 - 24 - 68 - 50 - 60 -
10    81 - 69 - 65 - 48 - 56 - 45 - 32 - 91 - 67 - 79 -
16    108 84 92 71 86 67 64 50 72 56 58 45 43 33 117 91 86 66 101 79
25    146 113 125 97 117 91 86 66 97 75 77 60 58 45 151 117 113 87 132 103
35    180 140 154 119 144 111 105 81 120 93 96 75 72 56 180 140 137 106 158 122
50    221 171 188 146 176 136 127 99 143 111 114 89 - - 214 166 163 126 190 147
70    282 219 240 186 224 174 160 124 183 142 146 114 - - 262 203 203 158 232 180
95    350 271 298 232 278 216 197 153 220 171 176 137 - - 313 243 244 190 276 214
120   410 318 349 271 325 253 229 178 261 203 209 162 - - 356 277 284 221 320 248
150   472 366 403 313 375 291 262 203 295 229 236 183 - - 400 310 320 249 358 277
185   550 427 468 365 435 339 302 235 335 261 268 209 - - 452 352 363 283 413 321
240   660 513 560 438 521 407 358 280 399 312 320 250 - - 523 409 426 333 477 371
300   766 596 648 508 602 472 410 322 469 368 375 294 - - 589 463 491 385 552 430
400   899 705 756 599 702 557 474 376 534 424 427 339 - - 668 530 557 442 626 491
500   1051 829 874 703 812 652 544 437 633 509 506 407 - - 752 604 648 520 707 559
630   1230 978 1010 824 938 765 621 507 714 583 571 466 - - 843 688 727 593 820 654"

    ''' <summary>
    ''' 3-phase capacities of AU single-core 110 °C cables, including both TriCab types; at 240 mm²,
    ''' AS603_2 (column 5) reads 621 for copper.
    ''' </summary>
    Private Const T3_14 As String = "
0.5   16 - 14 - 13 - 11 - 12 - 9 - 7 - 19 - 14 - 18 -
0.75  21 - 18 - 17 - 14 - 15 - 12 - 8 - 24 - 18 - 22 -
1     23 - 20 - 18 - 16 - 17 - 13 - 9 - 27 - 20 - 24 -
1.5   29 - 25 - 24 - 20 - 21 - 17 - 12 - 34 - 25 - 30 -
2.5   41 - 36 - 34 - 29 - 30 - 24 - 17 - 47 - 35 - 42 -
4     55 - 47 - 44 - 38 - 39 - 31 - 22 - 61 - 44 - 54 -
6     70 - 60 - 56 - 48 - 50 - 40 - 28 - 76 - 56 - 67 -
10    96 - 82 - 77 - 65 - 67 - 54 - 39 - 101 - 75 - 88 -
16    128 99 110 85 103 80 86 67 88 68 70 54 52 40 130 101 96 74 113 87
25    173 135 149 115 139 108 116 90 119 92 95 74 70 54 167 130 126 98 148 115
35    214 166 183 142 171 133 142 110 149 115 119 92 86 66 200 155 154 119 176 136
50    262 203 224 174 210 162 174 135 179 139 143 111 - - 237 184 183 142 212 164
70    335 260 286 222 267 207 220 171 231 179 185 144 - - 290 225 229 177 259 201
95    416 322 356 275 332 257 272 211 282 218 225 175 - - 348 270 275 213 309 239
120   487 378 416 323 387 301 317 246 334 259 267 207 - - 396 307 320 249 358 277
150   561 435 480 372 447 347 364 282 379 294 303 235 - - 444 344 360 279 400 310
185   653 507 558 434 519 404 422 328 434 338 347 270 - - 502 391 408 318 462 359
240   784 609 667 521 621 485 502 392 524 409 419 327 - - 582 454 480 375 534 415
300   910 708 773 605 719 563 579 453 621 487 497 389 - - 656 514 553 433 618 481
400   1069 836 902 714 839 664 673 532 714 565 571 452 - - 744 588 628 497 702 549
500   1250 984 1046 837 972 778 776 621 859 688 688 550 - - 840 672 732 586 793 626
630   1464 1162 1210 983 1125 913 893 726 979 795 783 636 - - 944 766 823 668 921 733"

    ''' <summary>
    ''' 1-phase AC capacities of AU multicore V75 and FV75, 20 interleaved columns ending at 500
    ''' mm². It is also the DC table that dcCccTable substitutes for T3_24 at columns 17 and 19. The
    ''' AS622 and AS624 pairs (columns 13 and 15) are "-" from 50 mm² up.
    ''' </summary>
    Private Const T3_15 As String = "
0.5   11 - 10 - 8 - 9 - 8 - 7 - 5 - 5 - 16 - 12 -
0.75  14 - 13 - 10 - 12 - 10 - 9 - 6 - 6 - 20 - 15 -
1     15 - 14 - 11 - 13 - 11 - 10 - 7 - 6 - 22 - 17 -
1.5   19 - 18 - 14 - 16 - 14 - 13 - 9 - 8 - 28 - 21 -
2.5   27 - 26 - 20 - 23 - 20 - 19 - 13 - 12 - 40 - 30 -
4     37 - 34 - 27 - 30 - 27 - 24 - 17 - 15 - 52 - 39 -
6     46 - 44 - 34 - 39 - 35 - 31 - 22 - 20 - 65 - 50 -
10    64 - 60 - 46 - 52 - 48 - 42 - 30 - 26 - 87 - 66 -
16    85 66 80 62 60 47 68 52 64 49 54 42 40 31 34 26 114 88 86 66
25    113 88 107 83 79 62 90 70 85 66 72 56 53 41 45 35 147 114 112 87
35    139 108 131 101 97 75 112 87 105 81 90 70 65 51 56 43 178 138 136 106
50    170 132 159 124 116 90 133 103 127 99 107 83 - - - - 211 163 162 126
70    215 167 201 156 145 112 170 132 161 125 136 105 - - - - 259 201 202 157
95    265 205 248 192 175 136 204 158 198 154 163 127 - - - - 311 241 243 189
120   307 239 288 224 202 157 241 187 230 179 192 150 - - - - 355 276 282 220
150   351 272 328 255 227 177 271 210 263 204 217 168 - - - - 398 309 317 246
185   403 314 377 294 258 201 313 244 302 235 250 195 - - - - 449 350 363 283
240   477 373 446 349 300 235 364 285 357 279 291 228 - - - - 520 406 421 329
300   547 429 511 401 339 266 424 333 409 321 340 266 - - - - 586 460 483 379
400   631 500 589 467 384 305 482 383 471 373 386 306 - - - - 663 526 548 434
500   716 575 668 536 429 345 561 451 534 429 449 360 - - - - 741 595 628 504"

    ''' <summary>
    ''' 1-phase AC capacities of AU multicore 90 °C cables. At 10 mm², AS603_1 (column 3) reads 73
    ''' for copper, and aluminium cells are "-" below 16 mm².
    ''' </summary>
    Private Const T3_16 As String = "
0.5   13 - 12 - 11 - 11 - 10 - 9 - 6 - 6 - 19 - 14 -
0.75  17 - 16 - 14 - 14 - 13 - 11 - 8 - 7 - 24 - 18 -
1     18 - 17 - 15 - 16 - 14 - 12 - 9 - 8 - 26 - 19 -
1.5   24 - 22 - 19 - 20 - 18 - 16 - 11 - 10 - 33 - 24 -
2.5   34 - 31 - 27 - 28 - 25 - 23 - 16 - 14 - 46 - 34 -
4     45 - 42 - 36 - 37 - 33 - 29 - 21 - 18 - 60 - 45 -
6     57 - 53 - 46 - 46 - 42 - 37 - 27 - 23 - 75 - 56 -
10    78 - 73 - 63 - 63 - 58 - 51 - 36 - 32 - 101 - 75 -
16    104 81 97 75 83 64 82 63 78 60 66 51 49 38 41 32 132 102 98 75
25    140 109 131 102 111 86 110 85 105 81 88 68 66 51 55 43 170 132 128 99
35    173 134 162 125 136 106 132 102 129 100 106 82 81 63 66 51 205 159 154 119
50    211 163 197 153 165 128 162 126 158 122 130 101 - - - - 244 189 185 144
70    268 208 250 194 208 162 200 155 200 155 160 124 - - - - 300 233 228 177
95    331 257 309 239 255 198 250 194 247 192 200 155 - - - - 360 279 279 216
120   385 299 359 279 295 230 285 222 287 223 228 177 - - - - 410 319 318 247
150   441 342 411 319 336 261 332 257 328 255 265 206 - - - - 460 357 365 283
185   509 396 473 369 385 300 377 293 379 295 301 235 - - - - 520 405 413 322
240   604 472 562 439 454 354 448 350 449 351 358 280 - - - - 603 471 485 379
300   694 544 645 505 518 406 523 410 516 404 418 328 - - - - 680 533 558 437
400   804 636 745 590 594 470 596 472 596 472 477 378 - - - - 771 610 633 501
500   915 734 848 680 671 538 695 557 678 544 556 446 - - - - 862 691 728 583"

    ''' <summary>
    ''' 1-phase AC capacities of AU multicore 110 °C cables, including both TriCab types; at 2.5
    ''' mm², AS611_1 (column 7) reads 32.
    ''' </summary>
    Private Const T3_17 As String = "
0.5   16 - 14 - 13 - 13 - 12 - 10 - 7 - 6 - 21 - 16 -
0.75  20 - 19 - 17 - 16 - 15 - 13 - 9 - 8 - 26 - 20 -
1     22 - 20 - 19 - 18 - 16 - 14 - 10 - 9 - 29 - 22 -
1.5   28 - 26 - 24 - 23 - 21 - 18 - 13 - 11 - 36 - 27 -
2.5   40 - 37 - 34 - 32 - 30 - 26 - 19 - 16 - 51 - 38 -
4     53 - 49 - 45 - 42 - 39 - 34 - 25 - 21 - 67 - 50 -
6     67 - 63 - 57 - 53 - 50 - 43 - 31 - 27 - 84 - 62 -
10    92 - 86 - 79 - 74 - 69 - 59 - 43 - 37 - 112 - 84 -
16    123 95 116 89 105 81 97 75 92 71 78 60 58 45 49 38 146 113 109 84
25    166 129 155 121 140 109 132 102 124 96 105 82 78 60 66 51 189 147 143 111
35    204 158 191 148 172 133 160 124 153 119 128 99 96 74 80 62 228 176 172 133
50    250 193 234 181 210 162 199 154 187 145 159 123 - - - - 271 210 208 161
70    317 246 296 230 265 205 248 192 237 184 198 154 - - - - 333 258 256 199
95    391 303 366 283 326 252 311 241 293 227 249 193 - - - - 400 310 313 243
120   455 354 425 330 377 293 359 279 340 264 287 223 - - - - 455 353 357 277
150   521 404 486 377 430 333 417 323 389 301 333 258 - - - - 511 396 409 317
185   601 468 560 436 494 384 476 371 448 349 381 296 - - - - 577 449 464 361
240   714 557 665 519 584 455 572 446 532 415 457 357 - - - - 670 523 545 425
300   821 642 764 597 668 523 673 526 611 478 538 421 - - - - 756 591 627 491
400   950 750 883 698 770 608 772 609 707 558 617 488 - - - - 858 678 713 563
500   1084 865 1006 803 874 698 909 726 805 643 728 581 - - - - 962 768 821 655"

    ''' <summary>
    ''' 3-phase AC capacities of AU multicore V75 and FV75; at 1.5 mm², AS641_2 (column 19) reads
    ''' 18.
    ''' </summary>
    Private Const T3_18 As String = "
0.5   9 - 9 - 7 - 8 - 7 - 6 - 4 - 4 - 14 - 10 -
0.75  12 - 11 - 9 - 10 - 9 - 8 - 5 - 5 - 17 - 13 -
1     13 - 12 - 9 - 11 - 9 - 9 - 6 - 5 - 19 - 14 -
1.5   16 - 15 - 12 - 14 - 12 - 11 - 8 - 7 - 24 - 18 -
2.5   23 - 22 - 17 - 20 - 17 - 16 - 11 - 10 - 34 - 25 -
4     31 - 29 - 23 - 25 - 23 - 20 - 15 - 13 - 44 - 33 -
6     40 - 37 - 29 - 33 - 30 - 26 - 19 - 16 - 55 - 42 -
10    54 - 51 - 39 - 44 - 41 - 35 - 25 - 22 - 74 - 55 -
16    72 56 68 53 51 40 58 45 54 42 47 36 34 26 29 23 96 75 73 56
25    97 75 91 71 67 52 76 59 73 57 60 47 46 35 38 29 125 97 94 73
35    120 93 112 87 82 64 94 73 90 69 75 58 56 43 47 36 150 117 114 89
50    146 113 137 106 99 77 112 87 109 85 89 69 - - - - 178 138 136 105
70    185 143 172 134 123 96 142 111 138 107 114 88 - - - - 219 170 170 132
95    228 177 213 165 150 116 177 137 170 132 142 110 - - - - 263 204 208 161
120   265 206 247 192 172 134 202 157 198 154 162 126 - - - - 300 233 237 184
150   303 235 282 219 194 151 228 177 226 175 182 142 - - - - 336 261 266 207
185   348 272 324 253 220 172 263 206 259 203 211 165 - - - - 379 296 304 237
240   412 323 383 301 256 200 316 248 307 240 253 198 - - - - 438 344 359 281
300   472 372 438 345 288 227 356 281 351 276 285 225 - - - - 493 388 404 318
400   544 434 504 402 326 260 420 335 404 322 336 268 - - - - 557 444 468 374
500   616 498 571 461 363 294 470 380 457 369 376 304 - - - - 620 501 522 422"

    ''' <summary>
    ''' 3-phase capacities of AU multicore 90 °C cables; at 35 mm², aluminium AS601_2 (column 1,
    ''' index 1) reads 114.
    ''' </summary>
    Private Const T3_19 As String = "
0.5   11 - 10 - 9 - 9 - 8 - 8 - 5 - 5 - 16 - 12 -
0.75  14 - 13 - 12 - 12 - 11 - 9 - 7 - 6 - 20 - 15 -
1     16 - 14 - 13 - 13 - 12 - 10 - 7 - 6 - 22 - 16 -
1.5   20 - 19 - 16 - 16 - 15 - 13 - 9 - 8 - 28 - 20 -
2.5   28 - 26 - 23 - 24 - 21 - 19 - 13 - 12 - 39 - 29 -
4     38 - 35 - 30 - 30 - 28 - 24 - 18 - 15 - 51 - 37 -
6     48 - 45 - 39 - 38 - 36 - 30 - 22 - 19 - 63 - 46 -
10    66 - 62 - 53 - 53 - 49 - 42 - 31 - 26 - 85 - 63 -
16    88 68 83 64 70 54 68 53 66 51 55 42 41 32 34 26 110 85 81 63
25    119 93 111 86 94 73 91 71 89 69 73 57 56 43 46 36 143 111 107 83
35    147 114 137 106 115 89 114 88 110 85 91 71 69 53 57 44 172 133 130 101
50    180 140 168 130 140 109 136 105 134 104 108 84 - - - - 204 159 155 120
70    229 178 213 165 177 137 173 134 170 132 138 107 - - - - 251 195 193 150
95    283 220 263 204 217 168 209 162 210 163 167 129 - - - - 302 234 233 181
120   330 256 306 238 251 195 246 192 245 190 197 153 - - - - 344 267 270 210
150   377 293 350 272 285 222 277 216 280 218 222 172 - - - - 385 299 304 236
185   436 340 404 315 327 255 322 251 323 252 257 201 - - - - 435 340 348 272
240   517 405 479 375 385 302 386 303 383 300 309 242 - - - - 504 395 411 322
300   594 467 549 432 439 345 437 344 439 345 349 275 - - - - 567 446 463 365
400   685 546 632 504 502 400 496 395 506 403 396 316 - - - - 640 510 524 417
500   779 629 718 579 566 457 577 466 574 463 462 373 - - - - 714 577 601 485"

    ''' <summary>
    ''' 3-phase capacities of AU multicore 110 °C cables. Tray methods read column 1, so AS651_2 at
    ''' 300 mm² gives 703 for copper.
    ''' </summary>
    Private Const T3_20 As String = "
0.5   13 - 12 - 11 - 11 - 10 - 9 - 6 - 5 - 17 - 13 -
0.75  17 - 16 - 14 - 14 - 13 - 11 - 8 - 7 - 22 - 16 -
1     18 - 17 - 16 - 15 - 14 - 12 - 9 - 7 - 24 - 18 -
1.5   24 - 22 - 20 - 19 - 18 - 15 - 11 - 9 - 31 - 23 -
2.5   34 - 31 - 29 - 27 - 25 - 22 - 16 - 14 - 43 - 32 -
4     45 - 42 - 38 - 35 - 33 - 28 - 21 - 18 - 56 - 41 -
6     57 - 53 - 48 - 45 - 43 - 36 - 27 - 22 - 70 - 52 -
10    78 - 73 - 67 - 62 - 59 - 50 - 37 - 31 - 94 - 70 -
16    105 81 98 76 89 69 81 63 78 61 65 50 49 38 41 31 122 95 91 70
25    141 110 132 103 119 92 111 86 106 82 89 69 66 51 55 43 159 123 119 93
35    174 135 163 126 146 113 139 107 130 101 111 86 81 63 69 54 191 148 146 113
50    213 165 199 154 178 138 167 129 159 123 134 104 - - - - 227 176 173 134
70    271 210 253 196 225 175 215 167 202 157 172 134 - - - - 279 216 217 168
95    335 260 312 242 277 215 262 203 250 193 210 163 - - - - 335 260 261 203
120   390 303 363 282 321 250 310 241 290 226 248 193 - - - - 382 297 304 236
150   446 346 415 322 366 284 351 273 332 258 281 218 - - - - 427 332 341 265
185   515 402 479 373 421 328 411 320 383 298 328 256 - - - - 483 377 391 305
240   612 479 567 444 497 389 498 389 454 355 398 312 - - - - 560 438 462 362
300   703 552 651 511 568 446 567 445 521 409 453 356 - - - - 631 496 521 409
400   811 644 750 596 653 518 647 514 600 477 518 411 - - - - 714 567 590 469
500   924 743 853 686 739 594 763 613 683 549 610 491 - - - - 798 641 678 545"

    ''' <summary>
    ''' Reactance of solid single-core cables: columns 0 to 2 by InsulationX (Elastomer, PVC, XLPE),
    ''' and columns 3 to 5 for the same classes in flat layouts. Rows start at 1 mm²; XLPE at 16 mm²
    ''' reads 0.106, or 0.122 when flat.
    ''' </summary>
    Private Const T4_1A As String = "
1     0.173 0.168 0.166 0.188 0.184 0.181
1.5   0.161 0.157 0.155 0.177 0.172 0.170
2.5   0.147 0.143 0.141 0.162 0.159 0.156
4     0.137 0.137 0.131 0.152 0.152 0.146
6     0.128 0.128 0.123 0.143 0.143 0.138
10    0.118 0.118 0.114 0.134 0.134 0.129
16    0.111 0.111 0.106 0.126 0.126 0.122
25    0.106 0.106 0.102 0.121 0.121 0.118
35    0.101 0.101 0.0982 0.117 0.117 0.113
50    0.0962 0.0962 0.0924 0.111 0.111 0.108
70    0.0917 0.0917 0.0893 0.107 0.107 0.104
95    0.0904 0.0904 0.0868 0.106 0.106 0.102
120   0.0870 0.0870 0.0844 0.102 0.102 0.0996
150   0.0868 0.0868 0.0844 0.102 0.102 0.0996
185   0.0862 0.0862 0.0835 0.101 0.101 0.0988
240   0.0847 0.0847 0.0818 0.0999 0.0999 0.0970
300   0.0839 0.0839 0.0809 0.0991 0.0991 0.0961
400   0.0829 0.0829 0.0802 0.0982 0.0982 0.0955
500   0.0820 0.0820 0.0796 0.0973 0.0973 0.0948
630   0.0800 0.0800 0.0787 0.0952 0.0952 0.0940"

    ''' <summary>
    ''' Reactance of solid multicore cables, read only in columns 0 to 2 by InsulationX. The last
    ''' two columns, "-" below 16 mm², are never read here. XLPE at 16 mm² reads 0.0805.
    ''' </summary>
    Private Const T4_1B As String = "
1     0.128 0.119 0.114 - -
1.5   0.119 0.111 0.107 - -
2.5   0.109 0.102 0.0988 - -
4     0.102 0.102 0.0930 - -
6     0.0967 0.0967 0.0887 - -
10    0.0906 0.0906 0.0840 - -
16    0.0861 0.0861 0.0805 0.0794 0.0742
25    0.0853 0.0853 0.0808 0.0786 0.0744
35    0.0826 0.0826 0.0786 0.0761 0.0725
50    0.0797 0.0797 0.0751 0.0734 0.0692
70    0.0770 0.0770 0.0741 0.0710 0.0683
95    0.0766 0.0766 0.0725 0.0706 0.0668
120   0.0743 0.0743 0.0713 0.0685 0.0657
150   0.0745 0.0745 0.0718 0.0687 0.0662
185   0.0744 0.0744 0.0720 0.0686 0.0663
240   0.0735 0.0735 0.0709 0.0678 0.0653
300   0.0732 0.0732 0.0704 0.0675 0.0649
400   0.0728 0.0728 0.0702 0.0671 0.0647
500   0.0723 0.0723 0.0700 0.0666 0.0645"

    ''' <summary>
    ''' AC resistance of solid single-core copper, with columns by _T4_5_Temps from 25 to 110.
    ''' RColumn 90 at 2.5 mm² reads 9.45.
    ''' </summary>
    Private Const T4_5A As String = "
1     21.6 22.0 23.3 24.5 25.8 26.2 27.0 28.7
1.5   13.9 14.1 14.9 15.7 16.5 16.8 17.3 18.4
2.5   7.56 7.70 8.14 8.57 9.01 9.16 9.45 10.0
4     4.70 4.79 5.06 5.33 5.61 5.70 5.88 6.24
6     3.14 3.20 3.38 3.56 3.75 3.81 3.93 4.17
10    1.87 1.90 2.01 2.12 2.23 2.26 2.33 2.48
16    1.17 1.20 1.26 1.33 1.40 1.42 1.47 1.56
25    0.742 0.756 0.799 0.842 0.884 0.899 0.927 0.984
35    0.535 0.545 0.576 0.607 0.638 0.648 0.668 0.710
50    0.395 0.403 0.426 0.448 0.471 0.479 0.494 0.524
70    0.274 0.279 0.295 0.311 0.327 0.332 0.342 0.363
95    0.198 0.202 0.213 0.225 0.236 0.240 0.247 0.262
120   0.158 0.161 0.170 0.179 0.188 0.191 0.197 0.208
150   0.129 0.131 0.138 0.145 0.153 0.155 0.160 0.169
185   0.104 0.106 0.111 0.117 0.123 0.125 0.129 0.136
240   0.0805 0.0819 0.0862 0.0905 0.0948 0.0962 0.0991 0.105
300   0.0658 0.0669 0.0703 0.0736 0.0770 0.0781 0.0803 0.0849
400   0.0536 0.0544 0.0569 0.0595 0.0620 0.0629 0.0646 0.0681
500   0.0442 0.0448 0.0467 0.0487 0.0506 0.0512 0.0525 0.0551
630   0.0371 0.0375 0.0389 0.0404 0.0418 0.0423 0.0432 0.0452"

    ''' <summary>
    ''' AC resistance of solid single-core aluminium, only from 16 mm², so smaller aluminium
    ''' single-core sections get no AC entries. RColumn 110 at 25 mm² reads 1.64, about 2.84 after
    ''' √3.
    ''' </summary>
    Private Const T4_5B As String = "
16    1.95 1.99 2.10 2.22 2.33 2.37 2.45 2.60
25    1.22 1.25 1.32 1.39 1.47 1.49 1.54 1.64
35    0.886 0.903 0.956 1.01 1.06 1.08 1.11 1.18
50    0.654 0.667 0.706 0.745 0.783 0.796 0.822 0.874
70    0.452 0.461 0.488 0.515 0.542 0.551 0.568 0.604
95    0.327 0.334 0.353 0.372 0.392 0.398 0.411 0.437
120   0.259 0.264 0.279 0.295 0.310 0.315 0.325 0.346
150   0.211 0.216 0.228 0.240 0.253 0.257 0.265 0.282
185   0.169 0.172 0.182 0.192 0.202 0.205 0.212 0.225
240   0.130 0.132 0.140 0.147 0.155 0.157 0.162 0.172
300   0.105 0.107 0.113 0.119 0.125 0.127 0.130 0.138
400   0.0830 0.0845 0.0890 0.0936 0.0981 0.0997 0.103 0.109
500   0.0664 0.0675 0.0709 0.0744 0.0779 0.0790 0.0813 0.0860
630   0.0537 0.0545 0.0571 0.0597 0.0623 0.0632 0.0649 0.0685"

    ''' <summary>
    ''' AC resistance of solid multicore copper in seven columns by _T4_7_Temps. RColumn 90 (index
    ''' 5) at 50 mm² reads 0.494, stored as 0.988 for phase 1.
    ''' </summary>
    Private Const T4_7A As String = "
1     21.6 22.0 23.3 24.5 25.8 27.0 28.7
1.5   13.9 14.1 14.9 15.7 16.5 17.3 18.4
2.5   7.56 7.70 8.14 8.57 9.01 9.45 10.0
4     4.70 4.79 5.06 5.33 5.61 5.88 6.24
6     3.14 3.20 3.38 3.56 3.75 3.93 4.17
10    1.87 1.90 2.01 2.12 2.23 2.33 2.48
16    1.17 1.20 1.26 1.33 1.40 1.47 1.56
25    0.742 0.756 0.799 0.842 0.884 0.927 0.984
35    0.535 0.545 0.576 0.607 0.638 0.669 0.710
50    0.395 0.403 0.426 0.449 0.471 0.494 0.525
70    0.275 0.280 0.295 0.311 0.327 0.343 0.364
95    0.199 0.202 0.214 0.225 0.236 0.248 0.263
120   0.158 0.161 0.170 0.179 0.188 0.197 0.209
150   0.129 0.132 0.139 0.146 0.153 0.160 0.170
185   0.104 0.106 0.112 0.118 0.123 0.129 0.137
240   0.0813 0.0827 0.0870 0.0912 0.0955 0.0998 0.105
300   0.0668 0.0679 0.0712 0.0745 0.0778 0.0812 0.0856
400   0.0547 0.0555 0.0580 0.0605 0.0630 0.0656 0.0690
500   0.0461 0.0468 0.0486 0.0506 0.0525 0.0544 0.0570"

    ''' <summary>
    ''' AC resistance of solid multicore aluminium from 16 mm²; RColumn 75 (index 4) at 120 mm²
    ''' reads 0.310.
    ''' </summary>
    Private Const T4_7B As String = "
16    1.95 1.99 2.10 2.22 2.33 2.45 2.60
25    1.22 1.25 1.32 1.39 1.47 1.54 1.64
35    0.886 0.903 0.956 1.01 1.06 1.11 1.18
50    0.654 0.667 0.706 0.745 0.784 0.822 0.874
70    0.453 0.462 0.488 0.515 0.542 0.569 0.604
95    0.328 0.334 0.353 0.373 0.392 0.411 0.437
120   0.259 0.265 0.280 0.295 0.310 0.325 0.346
150   0.212 0.216 0.228 0.241 0.253 0.265 0.282
185   0.169 0.173 0.182 0.192 0.202 0.212 0.225
240   0.130 0.133 0.140 0.148 0.155 0.162 0.172
300   0.105 0.107 0.113 0.119 0.125 0.131 0.138
400   0.0838 0.0853 0.0897 0.0943 0.0988 0.103 0.108
500   0.0684 0.0695 0.0730 0.0765 0.0800 0.0835 0.0872"

    ''' <summary>
    ''' 1-phase DC capacities of AU single-core V75 and FV75, laid out like T3_9. Rows up to 50 mm²
    ''' equal those of T3_9, and larger sizes differ: 630 mm² copper AS601_1 reads 1061 here against
    ''' 1014 there.
    ''' </summary>
    Private Const T3_21 As String = "
0.5   12 - 12 - 9 - 5 - 10 - 8 - 5 - 17 - 13 - 15 -
0.75  15 - 15 - 12 - 7 - 12 - 10 - 6 - 22 - 16 - 19 -
1     16 - 16 - 13 - 8 - 13 - 11 - 6 - 24 - 18 - 21 -
1.5   21 - 21 - 16 - 10 - 18 - 14 - 8 - 31 - 23 - 26 -
2.5   30 - 29 - 23 - 13 - 24 - 20 - 12 - 43 - 32 - 36 -
4     40 - 39 - 31 - 18 - 32 - 25 - 16 - 56 - 41 - 47 -
6     51 - 49 - 40 - 22 - 41 - 33 - 20 - 71 - 52 - 58 -
10    69 - 67 - 54 - 30 - 54 - 44 - 27 - 94 - 69 - 77 -
16    92 72 89 69 72 56 39 30 70 54 56 43 36 28 122 95 89 69 99 77
25    124 96 119 92 97 75 50 39 94 73 75 58 48 38 158 123 116 90 129 100
35    153 119 145 113 119 92 61 47 112 87 90 70 59 46 190 147 139 108 155 120
50    187 145 177 137 146 113 72 56 138 107 110 86 - - 225 174 168 130 186 145
70    238 184 224 174 185 143 89 69 170 132 136 105 - - 277 215 206 160 228 177
95    295 229 277 214 230 178 107 83 212 164 170 132 - - 332 258 252 195 278 215
120   345 268 322 250 268 208 123 95 242 188 194 151 - - 379 294 288 223 316 245
150   396 307 369 286 309 239 137 106 283 219 226 175 - - 426 330 330 256 355 275
185   460 357 427 331 360 279 155 120 322 250 258 200 - - 483 374 376 291 409 317
240   552 428 511 396 433 336 179 139 386 299 309 239 - - 563 436 444 344 476 369
300   642 497 593 459 505 390 201 156 440 341 352 272 - - 640 495 505 391 551 426
400   757 587 697 541 595 462 228 177 526 408 421 326 - - 735 570 592 459 632 490
500   891 692 820 636 702 545 257 200 608 472 486 377 - - 846 657 683 530 742 576
630   1061 822 973 754 835 647 292 226 739 572 591 458 - - 981 761 814 631 857 664"

    ''' <summary>
    ''' 1-phase DC capacities of AU single-core 90 °C cables. AS604_1 (column 7) at 70 mm² reads 161
    ''' here and 160 in the AC table T3_10.
    ''' </summary>
    Private Const T3_22 As String = "
0.5   14 - 14 - 11 - 9 - 12 - 10 - 6 - 20 - 15 - 17 -
0.75  18 - 18 - 14 - 11 - 15 - 12 - 7 - 25 - 19 - 22 -
1     20 - 20 - 16 - 12 - 16 - 13 - 8 - 28 - 20 - 24 -
1.5   26 - 25 - 20 - 15 - 21 - 16 - 10 - 36 - 26 - 30 -
2.5   36 - 36 - 28 - 21 - 30 - 24 - 14 - 50 - 36 - 41 -
4     48 - 47 - 37 - 28 - 38 - 30 - 19 - 64 - 46 - 53 -
6     61 - 60 - 47 - 36 - 47 - 38 - 24 - 80 - 58 - 66 -
10    84 - 82 - 65 - 48 - 65 - 52 - 32 - 107 - 78 - 87 -
16    112 87 108 84 86 67 64 50 84 65 67 52 43 33 139 107 100 78 112 87
25    151 117 145 112 117 91 86 66 113 87 90 70 58 45 179 139 131 102 146 114
35    186 144 177 137 144 111 105 81 135 105 108 84 72 56 215 167 157 122 175 136
50    228 177 216 167 176 136 127 99 166 129 133 103 - - 255 198 190 147 211 164
70    291 226 274 212 224 174 161 125 205 159 164 127 - - 313 243 233 181 258 200
95    361 280 338 262 279 216 198 153 256 198 204 158 - - 376 291 285 221 309 239
120   423 328 394 306 326 253 230 178 292 227 234 181 - - 429 332 326 252 358 278
150   487 377 453 350 377 292 263 204 330 255 264 204 - - 482 373 367 284 402 311
185   567 440 525 407 439 340 305 236 389 302 311 241 - - 546 424 426 330 464 360
240   682 528 629 487 528 409 363 281 467 361 373 289 - - 637 494 503 390 540 418
300   794 614 731 565 616 476 420 325 533 412 426 330 - - 724 560 573 443 626 484
400   938 727 861 667 729 565 492 382 637 494 509 395 - - 832 645 673 521 718 556
500   1106 858 1014 786 861 668 577 447 737 572 590 457 - - 957 743 775 601 823 639
630   1315 1019 1202 931 1026 795 680 527 894 693 715 554 - - 1108 858 925 716 972 753"

    ''' <summary>
    ''' 1-phase DC capacities of AU single-core 110 °C cables, used for phase-1 methods only;
    ''' 3-phase methods take their DC values from T3_14.
    ''' </summary>
    Private Const T3_23 As String = "
0.5   17 - 17 - 13 - 11 - 13 - 11 - 7 - 22 - 16 - 19 -
0.75  22 - 21 - 17 - 14 - 17 - 14 - 8 - 28 - 21 - 24 -
1     24 - 23 - 18 - 16 - 18 - 15 - 9 - 31 - 23 - 26 -
1.5   30 - 30 - 24 - 20 - 23 - 19 - 12 - 39 - 29 - 33 -
2.5   43 - 42 - 34 - 29 - 34 - 27 - 17 - 55 - 40 - 46 -
4     57 - 56 - 44 - 38 - 44 - 35 - 22 - 71 - 52 - 59 -
6     73 - 71 - 56 - 48 - 55 - 44 - 28 - 89 - 64 - 74 -
10    100 - 97 - 77 - 65 - 76 - 61 - 39 - 119 - 87 - 97 -
16    133 103 128 99 103 80 86 67 99 77 80 62 52 40 154 119 112 87 125 97
25    180 139 172 133 139 108 116 90 135 104 108 84 70 54 199 154 147 114 164 127
35    221 172 211 163 171 133 142 110 163 126 131 101 86 66 239 185 176 137 195 151
50    271 210 257 199 210 162 174 135 202 157 162 125 - - 283 219 213 165 236 183
70    346 268 325 252 267 207 220 171 253 196 202 157 - - 348 269 262 203 289 224
95    429 332 402 311 332 257 273 211 318 246 255 197 - - 417 323 320 248 346 268
120   502 389 469 363 389 301 318 246 367 285 294 228 - - 476 369 366 284 401 311
150   579 447 538 416 449 347 366 283 418 323 335 259 - - 534 413 412 319 450 348
185   673 522 625 484 523 406 425 329 493 382 395 306 - - 606 470 478 371 520 403
240   809 626 748 579 629 487 509 394 598 463 478 370 - - 707 547 566 438 605 468
300   943 728 869 671 734 567 591 457 687 531 550 425 - - 804 621 644 497 701 542
400   1112 861 1023 792 868 672 696 539 830 643 664 514 - - 923 715 756 586 804 623
500   1312 1016 1204 933 1025 795 819 635 967 749 774 600 - - 1063 824 871 675 922 715
630   1558 1207 1427 1106 1221 946 970 751 1189 921 951 736 - - 1229 952 1040 805 1089 843"

    ''' <summary>
    ''' 1-phase DC capacities of AU multicore V75 and FV75. dcCccTable bypasses it for columns 17
    ''' and up, so its AS631 and AS641 values (e.g. 60 at 4 mm² in column 17) are never read.
    ''' </summary>
    Private Const T3_24 As String = "
0.5   11 - 10 - 8 - 9 - 8 - 7 - 5 - 5 - 19 - 14 -
0.75  14 - 13 - 10 - 12 - 10 - 9 - 6 - 6 - 24 - 18 -
1     15 - 14 - 11 - 13 - 11 - 10 - 7 - 6 - 26 - 19 -
1.5   19 - 18 - 14 - 16 - 14 - 13 - 9 - 8 - 33 - 24 -
2.5   27 - 26 - 20 - 23 - 20 - 19 - 13 - 12 - 46 - 34 -
4     37 - 34 - 27 - 30 - 27 - 24 - 17 - 15 - 60 - 45 -
6     46 - 44 - 34 - 39 - 35 - 31 - 22 - 20 - 75 - 56 -
10    64 - 60 - 46 - 52 - 48 - 42 - 30 - 26 - 101 - 75 -
16    85 66 80 62 60 47 68 52 64 49 54 42 40 31 34 26 132 102 98 75
25    113 88 107 83 79 62 90 70 85 66 72 56 53 41 45 35 170 132 128 99
35    139 108 131 101 97 75 112 87 105 81 90 70 65 51 56 43 205 159 154 119
50    170 132 159 124 116 90 133 103 128 99 107 83 - - - - 244 189 185 144
70    215 167 202 156 145 112 170 132 161 125 136 105 - - - - 300 233 228 177
95    265 205 249 193 176 136 205 159 199 154 164 127 - - - - 361 280 280 217
120   308 239 289 224 202 157 241 187 231 179 193 150 - - - - 411 319 319 248
150   352 273 330 255 228 177 272 211 264 204 218 168 - - - - 462 358 366 284
185   406 315 380 295 260 202 315 245 304 236 252 196 - - - - 524 406 416 323
240   484 375 453 351 304 236 369 286 362 281 295 229 - - - - 611 473 492 381
300   560 433 523 404 347 268 434 336 418 323 347 269 - - - - 694 537 570 441
400   654 507 610 473 398 309 500 388 488 378 400 310 - - - - 798 618 655 508
500   757 588 706 548 454 352 593 460 565 438 475 368 - - - - 909 705 768 595"

    ''' <summary>
    ''' 1-phase DC capacities of AU multicore 90 °C cables; 95 mm² copper AS601_1 reads 332 here
    ''' against 331 in T3_16.
    ''' </summary>
    Private Const T3_25 As String = "
0.5   13 - 12 - 11 - 11 - 10 - 9 - 6 - 6 - 19 - 14 -
0.75  17 - 16 - 14 - 14 - 13 - 11 - 8 - 7 - 24 - 18 -
1     18 - 17 - 15 - 16 - 14 - 12 - 9 - 8 - 26 - 19 -
1.5   24 - 22 - 19 - 20 - 18 - 16 - 11 - 10 - 33 - 24 -
2.5   34 - 31 - 27 - 28 - 25 - 23 - 16 - 14 - 46 - 34 -
4     45 - 42 - 36 - 37 - 33 - 29 - 21 - 18 - 60 - 45 -
6     57 - 53 - 46 - 46 - 42 - 37 - 27 - 23 - 75 - 56 -
10    78 - 73 - 63 - 63 - 58 - 51 - 36 - 32 - 101 - 75 -
16    104 81 97 75 83 64 82 63 78 60 66 51 49 38 41 32 132 102 98 75
25    140 109 131 102 111 86 110 85 105 81 88 68 66 51 55 43 170 132 128 99
35    173 134 162 125 136 106 132 102 129 100 106 82 81 63 66 51 205 159 154 119
50    211 164 197 153 165 128 162 126 158 122 130 101 - - - - 244 189 185 144
70    268 208 250 194 209 162 200 155 200 155 160 124 - - - - 300 233 228 177
95    332 257 309 240 256 198 250 194 248 192 200 155 - - - - 361 280 280 217
120   386 300 360 279 296 230 286 222 288 224 229 178 - - - - 411 319 319 248
150   443 343 413 319 338 261 333 258 330 255 267 206 - - - - 462 358 366 284
185   513 397 477 370 388 301 380 294 382 296 304 235 - - - - 524 406 416 323
240   612 474 569 441 460 356 454 352 455 353 363 281 - - - - 611 473 492 381
300   709 548 659 509 529 409 534 413 527 407 427 331 - - - - 694 537 570 441
400   832 645 771 598 615 477 617 478 617 478 493 382 - - - - 798 618 655 508
500   966 749 894 694 708 549 733 568 716 555 586 455 - - - - 909 705 768 595"

    ''' <summary>
    ''' 1-phase DC capacities of AU multicore 110 °C cables, including both TriCab types.
    ''' </summary>
    Private Const T3_26 As String = "
0.5   16 - 14 - 13 - 13 - 12 - 10 - 7 - 6 - 21 - 16 -
0.75  20 - 19 - 17 - 16 - 15 - 13 - 9 - 8 - 26 - 20 -
1     22 - 20 - 19 - 18 - 16 - 14 - 10 - 9 - 29 - 22 -
1.5   28 - 26 - 24 - 23 - 21 - 18 - 13 - 11 - 36 - 27 -
2.5   40 - 37 - 34 - 32 - 30 - 26 - 19 - 16 - 51 - 38 -
4     53 - 49 - 45 - 42 - 39 - 34 - 25 - 21 - 67 - 50 -
6     67 - 63 - 57 - 53 - 50 - 43 - 31 - 27 - 84 - 62 -
10    92 - 86 - 79 - 74 - 69 - 59 - 43 - 37 - 112 - 84 -
16    123 95 116 89 105 81 97 75 92 71 78 60 58 45 49 38 146 113 109 84
25    166 129 155 121 140 109 132 102 124 96 105 82 78 60 66 51 189 147 143 111
35    204 158 191 148 172 133 160 124 153 119 128 99 96 74 80 62 228 176 172 133
50    250 193 234 181 210 162 199 154 187 145 159 123 - - - - 271 210 208 161
70    317 246 297 230 265 206 248 192 237 184 199 154 - - - - 333 258 256 199
95    392 304 366 284 326 252 312 242 293 227 250 193 - - - - 401 310 314 243
120   457 354 426 331 378 293 360 279 341 264 288 223 - - - - 457 354 358 278
150   523 404 488 377 432 334 418 324 391 302 335 259 - - - - 513 397 411 318
185   605 469 564 437 497 385 480 372 451 350 384 297 - - - - 581 450 467 362
240   722 559 673 521 591 457 579 448 538 417 463 358 - - - - 678 525 552 427
300   836 646 778 601 681 526 686 530 623 481 548 424 - - - - 771 596 639 494
400   980 759 911 706 794 615 796 616 729 564 637 493 - - - - 885 686 735 569
500   1137 881 1055 818 916 710 954 739 844 654 763 591 - - - - 1009 782 861 667"

    ''' <summary>
    ''' DC resistance of solid single-core copper in eight columns by _T4_5_Temps. RColumn 75 at 185
    ''' mm² reads 0.121, giving a loop value of 0.242.
    ''' </summary>
    Private Const T4_6A As String = "
1     21.6 22.0 23.3 24.5 25.8 26.2 27.0 28.7
1.5   13.9 14.1 14.9 15.7 16.5 16.8 17.3 18.4
2.5   7.56 7.70 8.14 8.57 9.01 9.16 9.45 10.0
4     4.70 4.79 5.06 5.33 5.61 5.70 5.88 6.24
6     3.14 3.20 3.38 3.56 3.75 3.81 3.93 4.17
10    1.87 1.90 2.01 2.12 2.23 2.26 2.33 2.48
16    1.17 1.20 1.26 1.33 1.40 1.42 1.47 1.56
25    0.741 0.756 0.798 0.841 0.884 0.898 0.927 0.984
35    0.534 0.545 0.575 0.606 0.637 0.648 0.668 0.709
50    0.395 0.402 0.425 0.448 0.471 0.478 0.493 0.524
70    0.273 0.279 0.294 0.310 0.326 0.331 0.342 0.363
95    0.197 0.201 0.212 0.223 0.235 0.239 0.246 0.261
120   0.156 0.159 0.168 0.177 0.186 0.189 0.195 0.207
150   0.126 0.129 0.136 0.143 0.151 0.153 0.158 0.168
185   0.101 0.103 0.109 0.115 0.121 0.122 0.126 0.134
240   0.0769 0.0784 0.0828 0.0873 0.0917 0.0932 0.0961 0.102
300   0.0613 0.0625 0.0660 0.0695 0.0731 0.0743 0.0766 0.0814
400   0.0479 0.0488 0.0516 0.0544 0.0572 0.0581 0.0599 0.0636
500   0.0373 0.0380 0.0402 0.0424 0.0445 0.0452 0.0467 0.0495
630   0.0289 0.0294 0.0311 0.0327 0.0344 0.0350 0.0361 0.0383"

    ''' <summary>
    ''' DC resistance of solid single-core aluminium from 16 mm². RColumn 90 (index 6) at 630 mm²
    ''' reads 0.0601, which becomes 0.1202 for the loop.
    ''' </summary>
    Private Const T4_6B As String = "
16    1.95 1.99 2.10 2.22 2.33 2.37 2.45 2.60
25    1.22 1.25 1.32 1.39 1.47 1.49 1.54 1.64
35    0.885 0.903 0.955 1.01 1.06 1.08 1.11 1.18
50    0.654 0.667 0.706 0.744 0.783 0.796 0.822 0.873
70    0.452 0.461 0.488 0.514 0.541 0.550 0.568 0.604
95    0.326 0.333 0.352 0.372 0.391 0.397 0.410 0.436
120   0.258 0.263 0.278 0.294 0.309 0.314 0.324 0.345
150   0.210 0.214 0.227 0.239 0.252 0.256 0.264 0.281
185   0.167 0.171 0.181 0.190 0.200 0.204 0.210 0.223
240   0.128 0.130 0.138 0.145 0.153 0.155 0.160 0.170
300   0.102 0.104 0.110 0.116 0.122 0.124 0.128 0.136
400   0.0794 0.0809 0.0856 0.0903 0.0950 0.0966 0.0997 0.106
500   0.0617 0.0629 0.0666 0.0703 0.0739 0.0751 0.0776 0.0824
630   0.0478 0.0488 0.0516 0.0545 0.0573 0.0582 0.0601 0.0639"

    ''' <summary>
    ''' DC resistance of solid multicore copper in seven columns; RColumn 110 at 500 mm² reads
    ''' 0.0505, stored as 0.101.
    ''' </summary>
    Private Const T4_8A As String = "
1     21.6 22.0 23.3 24.5 25.8 27.0 28.7
1.5   13.9 14.1 14.9 15.7 16.5 17.3 18.4
2.5   7.56 7.70 8.14 8.57 9.01 9.45 10.0
4     4.70 4.79 5.06 5.33 5.61 5.88 6.24
6     3.14 3.20 3.38 3.56 3.75 3.93 4.17
10    1.87 1.90 2.01 2.12 2.23 2.33 2.48
16    1.17 1.20 1.26 1.33 1.40 1.47 1.56
25    0.741 0.756 0.798 0.841 0.884 0.927 0.984
35    0.534 0.545 0.575 0.606 0.637 0.668 0.709
50    0.395 0.402 0.425 0.448 0.471 0.493 0.524
70    0.273 0.279 0.294 0.310 0.326 0.342 0.363
95    0.197 0.201 0.212 0.223 0.235 0.246 0.261
120   0.156 0.159 0.168 0.177 0.186 0.195 0.207
150   0.126 0.129 0.136 0.143 0.151 0.158 0.168
185   0.101 0.103 0.109 0.115 0.121 0.126 0.134
240   0.0769 0.0784 0.0828 0.0873 0.0917 0.0961 0.102
300   0.0613 0.0625 0.0660 0.0695 0.0731 0.0766 0.0814
400   0.0479 0.0488 0.0516 0.0544 0.0572 0.0599 0.0636
500   0.0380 0.0388 0.0410 0.0432 0.0454 0.0476 0.0505"

    ''' <summary>
    ''' DC resistance of solid multicore aluminium from 16 mm². Aluminium DC capacities are kept
    ''' only for sections that this table supplies.
    ''' </summary>
    Private Const T4_8B As String = "
16    1.95 1.99 2.10 2.22 2.33 2.45 2.60
25    1.22 1.25 1.32 1.39 1.47 1.54 1.64
35    0.885 0.903 0.955 1.01 1.06 1.11 1.18
50    0.654 0.667 0.706 0.744 0.783 0.822 0.873
70    0.452 0.461 0.488 0.514 0.541 0.568 0.604
95    0.326 0.333 0.352 0.372 0.391 0.410 0.436
120   0.258 0.263 0.278 0.294 0.309 0.324 0.345
150   0.210 0.214 0.227 0.239 0.252 0.264 0.281
185   0.167 0.171 0.181 0.190 0.200 0.210 0.223
240   0.128 0.130 0.138 0.145 0.153 0.160 0.170
300   0.102 0.104 0.110 0.116 0.122 0.128 0.136
400   0.0794 0.0809 0.0856 0.0903 0.0950 0.0997 0.106
500   0.0629 0.0642 0.0679 0.0716 0.0754 0.0791 0.0841"

    ''' <summary>
    ''' Cord capacities in one value column, up to 4 mm². As the 1-phase, 3-phase and DC table, it
    ''' gives every cord method the same value, e.g. 20 at 2.5 mm².
    ''' </summary>
    Private Const T3_27 As String = "
0.5   3
0.75  7.5
1     10
1.5   16
2.5   20
4     25"

    ''' <summary>
    ''' HT150 capacities in four columns: columns 1 and 2 serve submethod 1 of AS603 and AS611, and
    ''' 3 and 4 their 3-phase variants. At 6 mm² they read 87, 67, 74 and 55.
    ''' </summary>
    Private Const T3_28 As String = "
0.5   19 15 15 13
0.75  24 20 20 16
1     28 23 24 19
1.5   37 28 31 24
2.5   50 38 43 32
4     67 50 58 42
6     87 67 74 55
10    120 90 105 76
16    165 119 140 99
25    215 160 185 135
35    265 194 230 163"

    ''' <summary>
    ''' Reactance of flexible single-core cables, with columns like T4_1A (three insulation classes,
    ''' then their flat forms) but starting at 0.5 mm². Elastomer at 6 mm² reads 0.121, or 0.136
    ''' when flat.
    ''' </summary>
    Private Const T4_2A As String = "
0.5   0.182 0.177 0.175 0.197 0.193 0.190
0.75  0.169 0.165 0.162 0.184 0.180 0.177
1     0.164 0.160 0.157 0.179 0.175 0.173
1.5   0.152 0.148 0.146 0.167 0.163 0.161
2.5   0.140 0.136 0.134 0.155 0.151 0.149
4     0.129 0.129 0.124 0.144 0.144 0.139
6     0.121 0.121 0.116 0.136 0.136 0.131
10    0.112 0.112 0.107 0.127 0.127 0.122
16    0.104 0.104 0.100 0.120 0.120 0.116
25    0.100 0.100 0.0968 0.115 0.115 0.112
35    0.0953 0.0953 0.0923 0.111 0.111 0.107
50    0.0927 0.0927 0.0892 0.108 0.108 0.104
70    0.0890 0.0890 0.0866 0.104 0.104 0.102
95    0.0878 0.0878 0.0843 0.103 0.103 0.0996
120   0.0854 0.0854 0.0828 0.101 0.101 0.0981
150   0.0851 0.0851 0.0828 0.100 0.100 0.0980
185   0.0848 0.0848 0.0821 0.100 0.100 0.0974
240   0.0837 0.0837 0.0809 0.0989 0.0989 0.0962
300   0.0831 0.0831 0.0801 0.0983 0.0983 0.0953
400   0.0817 0.0817 0.0791 0.0969 0.0969 0.0943
500   0.0809 0.0809 0.0786 0.0962 0.0962 0.0938
630   0.0794 0.0794 0.0782 0.0947 0.0947 0.0935"

    ''' <summary>
    ''' Reactance of flexible multicore cables in three columns by InsulationX. The PVC cord reads
    ''' 0.0993 at 2.5 mm², which becomes 0.1986 after the factor 2.
    ''' </summary>
    Private Const T4_2B As String = "
0.5   0.153 0.129 0.123
0.75  0.142 0.119 0.114
1     0.136 0.115 0.111
1.5   0.127 0.107 0.103
2.5   0.118 0.0993 0.0957
4     0.108 0.0986 0.0898
6     0.103 0.0933 0.0855
10    0.0936 0.0875 0.0809
16    0.0887 0.0832 0.0776
25    0.0871 0.0826 0.0781
35    0.0839 0.0796 0.0757
50    0.0832 0.0793 0.0749
70    0.0800 0.0770 0.0742
95    0.0796 0.0767 0.0726
120   0.0774 0.0753 0.0723
150   0.0775 0.0754 0.0727
185   0.0771 0.0754 0.0730
240   0.0764 0.0750 0.0723
300   0.0761 0.0747 0.0719
400   0.0750 0.0740 0.0715
500   0.0743 0.0736 0.0714"

    ''' <summary>
    ''' AC resistance of flexible single-core cables in seven columns by _T4_7_Temps. RColumn 90
    ''' (index 5) at 1.5 mm² reads 17.0, which becomes 34.0 for phase 1.
    ''' </summary>
    Private Const T4_10A As String = "
0.5   39.8 40.5 42.8 45.1 47.4 49.7 52.8
0.75  26.5 27.0 28.6 30.1 31.6 33.2 35.2
1     19.9 20.3 21.4 22.6 23.7 24.9 26.4
1.5   13.6 13.8 14.6 15.4 16.2 17.0 18.0
2.5   8.14 8.29 8.76 9.23 9.70 10.2 10.8
4     5.05 5.14 5.44 5.73 6.02 6.31 6.70
6     3.36 3.43 3.62 3.82 4.01 4.21 4.47
10    1.95 1.99 2.10 2.21 2.32 2.44 2.59
16    1.23 1.26 1.33 1.40 1.47 1.54 1.64
25    0.796 0.811 0.857 0.903 0.949 0.995 1.06
35    0.565 0.576 0.609 0.641 0.674 0.707 0.750
50    0.394 0.402 0.425 0.447 0.470 0.493 0.523
70    0.278 0.284 0.300 0.316 0.332 0.348 0.369
95    0.211 0.215 0.227 0.240 0.252 0.264 0.280
120   0.166 0.169 0.178 0.188 0.197 0.207 0.219
150   0.134 0.136 0.144 0.151 0.159 0.166 0.176
185   0.111 0.113 0.119 0.125 0.131 0.137 0.145
240   0.0852 0.0867 0.0912 0.0958 0.100 0.105 0.111
300   0.0697 0.0709 0.0745 0.0780 0.0817 0.0853 0.0901
400   0.0552 0.0560 0.0586 0.0613 0.0639 0.0666 0.0702
500   0.0459 0.0466 0.0486 0.0506 0.0526 0.0547 0.0574
630   0.0375 0.0380 0.0394 0.0408 0.0423 0.0438 0.0457"

    ''' <summary>
    ''' AC resistance of flexible multicore cables, ending at 500 mm². The cord's RColumn 60 (index
    ''' 3) at 2.5 mm² reads 9.23, which becomes 18.46 after the factor 2.
    ''' </summary>
    Private Const T4_10B As String = "
0.5   39.8 40.5 42.8 45.1 47.4 49.7 52.8
0.75  26.5 27.0 28.6 30.1 31.6 33.2 35.2
1     19.9 20.3 21.4 22.6 23.7 24.9 26.4
1.5   13.6 13.8 14.6 15.4 16.2 17.0 18.0
2.5   8.14 8.29 8.76 9.23 9.70 10.2 10.8
4     5.05 5.14 5.44 5.73 6.02 6.31 6.70
6     3.36 3.43 3.62 3.82 4.01 4.21 4.47
10    1.95 1.99 2.10 2.21 2.32 2.44 2.59
16    1.23 1.26 1.33 1.40 1.47 1.54 1.64
25    0.796 0.811 0.857 0.903 0.949 0.995 1.06
35    0.565 0.576 0.609 0.642 0.674 0.707 0.750
50    0.394 0.402 0.425 0.447 0.470 0.493 0.523
70    0.279 0.284 0.300 0.316 0.332 0.348 0.369
95    0.212 0.216 0.228 0.240 0.252 0.264 0.280
120   0.166 0.169 0.179 0.188 0.198 0.207 0.220
150   0.134 0.137 0.144 0.152 0.159 0.167 0.177
185   0.111 0.113 0.119 0.126 0.132 0.138 0.146
240   0.0859 0.0874 0.0919 0.0965 0.101 0.106 0.112
300   0.0706 0.0718 0.0753 0.0789 0.0824 0.0860 0.0907
400   0.0562 0.0571 0.0597 0.0623 0.0649 0.0675 0.0709
500   0.0472 0.0478 0.0498 0.0517 0.0537 0.0557 0.0583"

    ''' <summary>
    ''' DC resistance of flexible single-core cables, up to 630 mm², giving the DC loop entries of
    ''' the flexible single-core types.
    ''' </summary>
    Private Const T4_11A As String = "
0.5   39.8 40.5 42.8 45.1 47.4 49.7 52.8
0.75  26.5 27.0 28.6 30.1 31.6 33.2 35.2
1     19.9 20.3 21.4 22.6 23.7 24.9 26.4
1.5   13.6 13.8 14.6 15.4 16.2 17.0 18.0
2.5   8.14 8.29 8.76 9.23 9.70 10.2 10.8
4     5.05 5.14 5.44 5.73 6.02 6.31 6.70
6     3.36 3.43 3.62 3.82 4.01 4.21 4.47
10    1.95 1.99 2.10 2.21 2.32 2.44 2.59
16    1.23 1.26 1.33 1.40 1.47 1.54 1.64
25    0.795 0.811 0.857 0.903 0.949 0.995 1.06
35    0.565 0.576 0.608 0.641 0.674 0.706 0.750
50    0.394 0.401 0.424 0.447 0.469 0.492 0.523
70    0.277 0.283 0.299 0.315 0.331 0.347 0.368
95    0.210 0.214 0.226 0.238 0.251 0.263 0.279
120   0.164 0.167 0.177 0.186 0.196 0.205 0.218
150   0.132 0.134 0.142 0.149 0.157 0.164 0.175
185   0.108 0.110 0.116 0.123 0.129 0.135 0.143
240   0.0817 0.0832 0.0880 0.0927 0.0974 0.102 0.108
300   0.0654 0.0666 0.0704 0.0742 0.0780 0.0817 0.0868
400   0.0496 0.0505 0.0534 0.0562 0.0591 0.0620 0.0658
500   0.0392 0.0399 0.0422 0.0444 0.0467 0.0490 0.0520
630   0.0293 0.0298 0.0315 0.0332 0.0349 0.0366 0.0389"

    ''' <summary>
    ''' DC resistance of flexible multicore cables: the same rows as T4_11A without the 630 row, so
    ''' flexible multicore DC loop entries end at 500 mm².
    ''' </summary>
    Private Const T4_11B As String = "
0.5   39.8 40.5 42.8 45.1 47.4 49.7 52.8
0.75  26.5 27.0 28.6 30.1 31.6 33.2 35.2
1     19.9 20.3 21.4 22.6 23.7 24.9 26.4
1.5   13.6 13.8 14.6 15.4 16.2 17.0 18.0
2.5   8.14 8.29 8.76 9.23 9.70 10.2 10.8
4     5.05 5.14 5.44 5.73 6.02 6.31 6.70
6     3.36 3.43 3.62 3.82 4.01 4.21 4.47
10    1.95 1.99 2.10 2.21 2.32 2.44 2.59
16    1.23 1.26 1.33 1.40 1.47 1.54 1.64
25    0.795 0.811 0.857 0.903 0.949 0.995 1.06
35    0.565 0.576 0.608 0.641 0.674 0.706 0.750
50    0.394 0.401 0.424 0.447 0.469 0.492 0.523
70    0.277 0.283 0.299 0.315 0.331 0.347 0.368
95    0.210 0.214 0.226 0.238 0.251 0.263 0.279
120   0.164 0.167 0.177 0.186 0.196 0.205 0.218
150   0.132 0.134 0.142 0.149 0.157 0.164 0.175
185   0.108 0.110 0.116 0.123 0.129 0.135 0.143
240   0.0817 0.0832 0.0880 0.0927 0.0974 0.102 0.108
300   0.0654 0.0666 0.0704 0.0742 0.0780 0.0817 0.0868
400   0.0496 0.0505 0.0534 0.0562 0.0591 0.0620 0.0658
500   0.0392 0.0399 0.0422 0.0444 0.0467 0.0490 0.0520"

    ''' <summary>
    ''' 1-phase AC and DC capacities of NZ single-core copper V75 in nine columns, read by
    ''' _NZSingleCoreMethods at column-1. AS631_1 (column 7) at 16 mm² reads 134. Column 6 (AS622)
    ''' is "-" from 50 mm², and columns 4 to 6 from 300 mm².
    ''' </summary>
    Private Const NZ_T3_7 As String = "
1 18 18 15 15 13 7 24 20 23
1.5 24 24 18 21 16 9 31 25 29
2.5 34 33 26 27 23 14 43 35 40
4 46 44 35 36 29 18 56 45 52
6 58 56 46 47 38 23 71 57 64
10 79 76 62 62 50 31 94 76 85
16 105 101 82 80 64 41 134 98 109
25 141 136 111 107 86 55 174 128 142
35 174 165 136 128 103 67 209 153 171
50 213 202 166 157 125 - 248 185 205
70 271 254 210 194 155 - 305 227 251
95 336 315 262 242 193 - 365 277 306
120 392 366 304 276 220 - 416 316 348
150 450 418 351 321 257 - 466 362 389
185 523 483 408 365 292 - 528 410 449
240 626 576 488 434 348 - 612 482 519
300 725 663 564 - - - 691 546 601
400 848 771 658 - - - 784 633 683
500 988 889 762 - - - 886 714 793
630 1156 1023 878 - - - 994 825 898"

    ''' <summary>
    ''' Aluminium counterpart of NZ_T3_7, starting at 16 mm²; AS642_1 (column 9, Spaced) at 25 mm²
    ''' reads 110.
    ''' </summary>
    Private Const NZ_T3_8 As String = "
16 82 79 64 62 49 32 105 76 85
25 109 105 86 83 66 42 135 99 110
35 136 129 105 99 80 52 162 119 132
50 165 156 129 122 98 - 191 143 160
70 210 197 163 150 120 - 237 176 195
95 261 244 203 187 149 - 283 215 237
120 304 284 237 214 171 - 323 245 270
150 350 325 272 250 200 - 362 281 301
185 407 377 318 284 227 - 411 320 349
240 487 449 381 340 271 - 477 376 405
300 564 520 442 - - - 540 427 468
400 665 610 520 - - - 620 499 536
500 781 711 610 - - - 708 572 627
630 921 832 715 - - - 811 672 717"

    ''' <summary>
    ''' 1-phase AC and DC capacities of NZ single-core copper X90 and R90; AS603_1 (column 3) at 10
    ''' mm² reads 72.
    ''' </summary>
    Private Const NZ_T3_9 As String = "
1 22 22 18 18 14 9 21 21 26
1.5 29 28 22 23 18 11 28 28 32
2.5 40 40 31 33 26 15 39 39 44
4 53 52 41 42 33 21 49 49 57
6 67 66 52 52 42 26 62 62 71
10 92 90 72 72 57 35 83 83 93
16 123 119 95 92 74 47 149 107 120
25 166 160 129 124 99 64 192 140 156
35 205 195 158 149 119 79 230 168 187
50 251 238 194 183 146 - 273 202 226
70 320 300 246 224 180 - 335 249 276
95 397 372 306 281 224 - 401 305 331
120 464 432 358 321 256 - 457 348 383
150 535 496 413 362 289 - 514 391 429
185 622 574 480 426 340 - 581 453 495
240 746 684 574 507 406 - 674 532 574
300 866 790 666 - - - 761 601 663
400 1015 920 779 - - - 865 699 755
500 1186 1063 903 - - - 977 791 856
630 1387 1224 1045 - - - 1098 916 995"

    ''' <summary>
    ''' Aluminium counterpart of NZ_T3_9, starting at 16 mm², for the NZ single-core X90 and R90.
    ''' </summary>
    Private Const NZ_T3_10 As String = "
16 96 92 74 72 57 36 114 83 93
25 129 123 100 96 77 50 149 109 122
35 158 151 122 116 92 62 179 131 146
50 195 184 150 142 113 - 212 157 175
70 249 233 191 175 140 - 260 194 214
95 308 288 238 218 174 - 311 236 256
120 361 336 278 249 199 - 355 270 297
150 415 385 320 281 224 - 398 303 333
185 483 447 374 331 265 - 453 352 384
240 580 534 449 396 317 - 526 415 446
300 673 618 520 - - - 595 471 516
400 795 726 615 - - - 683 552 592
500 935 849 722 - - - 780 631 676
630 1103 994 849 - - - 891 744 792"

    ''' <summary>
    ''' 1-phase AC and DC capacities of the NZ single-core flexible X90, in the nine-column
    ''' single-core layout.
    ''' </summary>
    Private Const NZ_T3_11 As String = "
1 23 23 18 19 14 9 21 22 26
1.5 29 29 22 23 18 11 28 28 32
2.5 39 37 30 31 26 15 39 37 44
4 51 51 40 41 33 21 49 48 57
6 65 64 51 51 42 26 62 60 71
10 91 89 70 70 57 35 83 82 93
16 121 117 94 90 74 47 149 105 120
25 162 155 125 120 99 64 192 136 156
35 201 191 155 145 119 79 230 165 187
50 254 240 196 184 146 - 273 203 226
70 321 301 248 224 180 - 335 248 276
95 386 361 298 273 224 - 401 295 331
120 460 428 354 315 256 - 457 341 383
150 531 493 410 370 289 - 514 394 429
185 611 563 471 415 340 - 581 441 495
240 735 674 567 497 406 - 674 520 574
300 849 776 653 - - - 761 586 663
400 1026 927 787 - - - 865 696 755
500 1199 1073 913 - - - 977 784 856
630 1417 1249 1066 - - - 1098 920 995"

    ''' <summary>
    ''' 1-phase AC and DC capacities of the NZ single-core flexible 110 °C cable; AS611_1 (column 4)
    ''' at 4 mm² reads 48.
    ''' </summary>
    Private Const NZ_T3_12 As String = "
1 28 28 22 22 17 11 24 25 28
1.5 34 34 28 27 21 14 31 32 35
2.5 46 45 36 35 30 19 42 41 49
4 61 60 48 48 40 25 56 54 63
6 78 75 61 60 49 32 70 68 78
10 109 105 86 82 66 43 93 91 103
16 144 138 112 109 89 57 163 119 135
25 190 182 149 142 117 77 210 152 173
35 236 225 184 179 141 94 252 187 207
50 299 281 233 221 175 - 299 228 250
70 376 352 292 281 218 - 367 282 305
95 452 423 352 334 275 - 441 331 373
120 535 499 417 389 317 - 501 381 424
150 617 574 482 456 368 - 563 439 475
185 706 654 552 515 422 - 637 492 548
240 850 783 664 624 509 - 740 581 636
300 980 900 766 - - - 836 669 736
400 1182 1076 920 - - - 952 778 837
500 1380 1245 1069 - - - 1079 906 976
630 1636 1454 1250 - - - 1217 1036 1108"

    ''' <summary>
    ''' 1-phase AC and DC capacities of NZ multicore copper V75, in eight columns for
    ''' _NZMulticorePVCMethods. At 16 mm², AS623_1 (column 5) reads 62 and AS631_1 (column 7) reads
    ''' 125.
    ''' </summary>
    Private Const NZ_T3_13 As String = "
1 17 16 15 13 11 8 19 19
1.5 22 21 18 16 15 10 23 23
2.5 31 30 26 23 22 15 33 33
4 42 39 34 31 27 19 43 43
6 52 50 44 40 35 25 55 55
10 73 68 59 55 48 34 73 73
16 97 91 78 73 62 46 125 95
25 129 122 103 97 82 60 162 123
35 158 149 128 120 103 74 196 150
50 194 181 152 145 122 - 232 178
70 245 229 194 184 155 - 285 222
95 302 283 233 226 186 - 342 267
120 350 328 275 262 219 - 391 310
150 400 374 309 300 247 - 438 349
185 459 430 357 344 285 - 494 399
240 544 508 415 407 332 - 572 463
300 624 583 483 466 388 - 645 531
400 719 671 549 537 440 - 729 603"

    ''' <summary>
    ''' Aluminium counterpart of NZ_T3_13, starting at 16 mm², for the NZ multicore V75.
    ''' </summary>
    Private Const NZ_T3_14 As String = "
16 75 71 59 56 48 35 97 73
25 100 95 80 75 64 47 125 96
35 123 115 99 92 80 58 152 117
50 150 141 117 113 95 - 179 139
70 190 178 150 143 120 - 221 173
95 234 219 180 176 145 - 265 208
120 272 255 213 204 171 - 304 242
150 310 291 239 233 192 - 340 271
185 358 335 278 268 222 - 385 311
240 425 398 325 318 260 - 447 362
300 489 457 380 366 303 - 506 417
400 570 532 437 425 349 - 579 477"

    ''' <summary>
    ''' 1-phase AC and DC capacities of NZ multicore copper X90 and R90, in seven columns for
    ''' _NZMulticoreMethods. AS631_1 (column 6) at 16 mm² reads 141, and column 5 (AS622) is "-"
    ''' from 50 mm².
    ''' </summary>
    Private Const NZ_T3_15 As String = "
1 20 19 18 15 10 20 20
1.5 26 24 22 20 12 26 26
2.5 37 34 31 28 18 36 36
4 50 46 41 36 23 48 48
6 63 58 51 46 30 60 60
10 86 80 69 64 40 80 80
16 114 107 90 86 54 141 105
25 154 144 121 116 73 182 137
35 190 178 145 142 89 219 165
50 232 217 178 174 - 261 198
70 295 275 220 220 - 321 244
95 364 340 275 272 - 385 299
120 424 395 314 316 - 439 340
150 485 452 365 361 - 492 391
185 560 520 415 417 - 556 442
240 664 618 493 494 - 645 519
300 763 710 575 568 - 728 597
400 884 820 656 656 - 825 677"

    ''' <summary>
    ''' 1-phase AC and DC capacities of the NZ multicore flexible X90, in the same seven-column
    ''' layout.
    ''' </summary>
    Private Const NZ_T3_16 As String = "
1 21 20 18 15 10 20 21
1.5 26 25 22 20 12 26 27
2.5 35 33 30 28 18 36 35
4 47 44 39 36 23 48 46
6 61 56 48 46 30 60 58
10 86 79 68 64 40 80 79
16 113 106 88 86 54 141 102
25 150 141 117 116 73 182 133
35 186 174 142 142 89 219 161
50 234 219 179 174 - 261 199
70 296 276 228 220 - 321 247
95 354 330 266 272 - 385 290
120 419 391 318 316 - 439 340
150 482 449 361 361 - 492 385
185 549 510 413 417 - 556 435
240 656 609 483 494 - 645 508
300 750 696 561 568 - 728 582
400 892 826 655 656 - 825 675"

    ''' <summary>
    ''' 1-phase AC and DC capacities of the NZ multicore flexible 110 °C cable, in the seven-column
    ''' layout.
    ''' </summary>
    Private Const NZ_T3_17 As String = "
1 26 25 21 16 12 23 24
1.5 32 30 26 20 15 30 31
2.5 43 41 34 29 20 41 39
4 57 54 46 39 28 54 52
6 72 67 58 48 35 68 66
10 101 94 80 64 48 90 89
16 133 124 107 87 63 154 116
25 174 165 138 114 85 199 147
35 216 203 174 142 104 240 181
50 272 255 216 171 - 284 222
70 340 320 275 219 - 350 275
95 408 382 324 268 - 420 322
120 482 450 387 315 - 479 378
150 551 516 441 356 - 537 427
185 627 585 507 416 - 607 483
240 747 698 617 503 - 705 573
300 855 797 702 574 - 796 648
400 1015 946 857 658 - 904 771"

    ''' <summary>
    ''' 3-phase capacities of NZ single-core copper V75 in nine columns; AS601_2 (column 1) at 10
    ''' mm² reads 76.
    ''' </summary>
    Private Const NZ_T3_18 As String = "
1 18 16 15 14 11 7 18 18 21
1.5 23 19 18 17 14 9 22 22 26
2.5 33 29 26 24 19 14 30 30 36
4 43 38 35 32 26 18 40 40 47
6 56 48 46 40 32 23 50 50 58
10 76 66 62 54 42 31 65 65 77
16 101 88 82 71 57 41 114 86 99
25 137 117 111 92 73 55 147 110 129
35 169 145 136 114 91 67 176 134 154
50 206 178 166 136 108 - 209 158 185
70 262 225 210 173 139 - 256 198 226
95 327 280 262 209 168 - 307 239 275
120 382 327 304 247 197 - 349 277 311
150 439 376 351 278 222 - 392 311 349
185 510 437 407 324 259 - 442 358 402
240 610 521 486 377 302 - 512 415 464
300 707 603 561 442 355 - 576 477 537
400 828 701 653 504 402 - 652 541 608
500 964 809 754 596 477 - 735 628 705
630 1129 931 866 670 537 - 823 703 795"

    ''' <summary>
    ''' 3-phase capacities of NZ single-core aluminium V75, starting at 16 mm².
    ''' </summary>
    Private Const NZ_T3_19 As String = "
16 79 67 64 55 44 32 89 66 77
25 106 91 86 72 57 43 114 86 100
35 131 112 105 89 71 52 136 103 119
50 161 138 129 105 84 - 162 123 144
70 204 174 163 135 107 - 199 154 175
95 253 218 203 162 130 - 238 185 213
120 296 254 237 193 154 - 272 216 242
150 340 292 272 217 173 - 304 242 271
185 396 341 317 253 202 - 344 278 312
240 475 408 381 307 236 - 400 325 362
300 551 473 441 348 278 - 453 375 418
400 650 556 519 400 320 - 518 430 477
500 763 651 606 480 384 - 591 505 558
630 899 762 709 548 439 - 673 575 636"

    ''' <summary>
    ''' 3-phase capacities of NZ single-core copper X90 and R90, in nine columns.
    ''' </summary>
    Private Const NZ_T3_20 As String = "
1 21 18 18 17 13 9 19 19 24
1.5 28 23 22 20 17 11 24 24 29
2.5 39 33 31 28 22 15 33 33 41
4 51 44 41 36 29 21 43 43 52
6 65 55 52 46 37 26 54 54 64
10 89 76 72 62 50 35 72 72 85
16 119 101 95 79 64 47 125 92 108
25 161 138 129 107 85 64 162 121 141
35 198 169 158 132 106 79 193 147 169
50 243 207 194 157 125 - 229 174 203
70 310 264 246 201 161 - 280 217 248
95 385 328 306 242 194 - 335 261 295
120 451 384 358 287 230 - 381 304 342
150 519 443 413 325 260 - 428 342 383
185 616 515 479 369 295 - 484 388 442
240 726 616 573 439 352 - 560 456 510
300 843 713 662 516 413 - 630 525 591
400 989 832 772 587 470 - 715 596 670
500 1156 961 893 696 557 - 805 693 756
630 1353 1111 1032 785 628 - 902 778 877"

    ''' <summary>
    ''' 3-phase capacities of NZ single-core aluminium X90 and R90, starting at 16 mm².
    ''' </summary>
    Private Const NZ_T3_21 As String = "
16 92 78 74 62 50 36 97 71 85
25 124 107 100 83 66 50 125 93 110
35 154 131 122 102 83 62 150 113 131
50 188 161 150 122 98 - 178 135 157
70 241 205 191 156 125 - 217 169 193
95 298 255 238 188 151 - 260 203 229
120 350 298 278 223 178 - 296 236 265
150 403 344 320 252 201 - 332 266 296
185 470 402 373 287 230 - 377 303 343
240 564 482 448 343 275 - 438 356 397
300 656 559 519 405 323 - 495 412 460
400 776 659 613 466 373 - 567 473 525
500 912 773 717 560 448 - 646 556 598
630 1076 906 842 641 513 - 736 635 700"

    ''' <summary>
    ''' 3-phase capacities of the NZ single-core flexible X90.
    ''' </summary>
    Private Const NZ_T3_22 As String = "
1 22 19 18 17 13 9 19 20 24
1.5 28 24 22 21 17 11 24 25 29
2.5 36 32 30 26 22 15 33 32 41
4 50 42 40 34 29 21 43 41 52
6 63 54 51 45 37 26 54 52 64
10 88 76 70 61 50 35 72 71 85
16 117 100 94 80 64 47 125 91 108
25 156 133 125 103 85 64 162 117 141
35 195 166 155 130 106 79 193 143 169
50 245 210 196 158 125 - 229 174 203
70 311 265 248 201 161 - 280 217 248
95 375 319 298 235 194 - 335 254 295
120 447 381 354 282 230 - 381 299 342
150 517 440 409 320 260 - 428 338 383
185 594 505 470 367 295 - 484 382 442
240 716 608 565 430 352 - 560 445 510
300 827 701 650 504 413 - 630 513 591
400 1000 840 780 586 470 - 715 593 670
500 1168 972 903 693 557 - 805 687 756
630 1382 1133 1052 791 628 - 902 780 877"

    ''' <summary>
    ''' 3-phase capacities of the NZ single-core flexible 110 °C cable.
    ''' </summary>
    Private Const NZ_T3_23 As String = "
1 27 24 22 22 15 11 21 22 25
1.5 33 29 28 28 19 14 27 28 32
2.5 45 39 36 36 27 19 38 36 45
4 59 51 48 47 35 25 49 47 57
6 75 65 61 58 44 32 60 58 71
10 106 91 86 81 61 43 82 81 93
16 139 120 112 103 79 57 138 103 122
25 185 159 149 133 107 77 178 133 157
35 229 197 184 160 129 94 213 160 187
50 289 249 232 199 156 - 251 199 225
70 364 312 292 243 200 - 308 243 275
95 439 378 352 284 244 - 369 284 334
120 521 447 417 335 288 - 420 335 378
150 601 516 482 378 327 - 472 378 424
185 689 592 552 428 384 - 533 428 489
240 829 712 663 510 470 - 618 510 565
300 958 820 764 575 536 - 696 575 654
400 1155 982 915 687 615 - 791 687 742
500 1348 1138 1059 773 740 - 894 773 864
630 1598 1327 1235 878 842 - 1004 878 975"

    ''' <summary>
    ''' 3-phase capacities of NZ multicore copper V75 in eight columns. From 300 mm², rows have
    ''' values only in columns 1, 2, 7 and 8, so only AS601 and the tray methods (column 1), AS603
    ''' (2), AS631 (7) and AS641 (8) reach those sizes.
    ''' </summary>
    Private Const NZ_T3_24 As String = "
1 15 14 13 10 10 7 15 15
1.5 18 17 16 14 13 9 20 20
2.5 26 25 23 19 18 13 28 28
4 35 33 29 26 23 17 36 36
6 46 42 38 34 30 22 46 46
10 62 58 50 47 40 29 61 61
16 82 78 66 62 54 39 106 80
25 111 104 87 83 68 52 138 103
35 137 128 107 103 86 64 165 125
50 166 156 128 124 101 - 196 150
70 211 196 162 157 130 - 241 187
95 260 243 202 194 162 - 289 229
120 302 282 230 226 185 - 330 261
150 345 321 260 258 207 - 370 293
185 397 369 300 295 241 - 417 334
240 470 437 360 350 288 - 482 395
300 538 499 - - - - 542 444
400 620 575 - - - - 613 515"

    ''' <summary>
    ''' 3-phase capacities of NZ multicore aluminium V75, from 16 mm², with the same gaps from 300
    ''' mm² as NZ_T3_24.
    ''' </summary>
    Private Const NZ_T3_25 As String = "
16 64 60 51 48 41 30 83 62
25 86 81 67 65 54 40 107 80
35 106 99 83 79 66 49 129 98
50 129 121 99 97 79 - 152 116
70 163 153 127 122 100 - 187 145
95 202 188 156 150 125 - 224 177
120 235 219 179 176 144 - 256 202
150 268 250 202 200 162 - 287 228
185 310 288 235 231 188 - 326 261
240 368 343 283 274 226 - 378 309
300 424 393 - - - - 427 350
400 495 458 - - - - 488 411"

    ''' <summary>
    ''' 3-phase capacities of NZ multicore copper X90 and R90, in seven columns.
    ''' </summary>
    Private Const NZ_T3_26 As String = "
1 18 15 14 13 8 17 17
1.5 22 21 18 17 10 21 21
2.5 31 29 26 23 14 31 31
4 42 39 33 31 20 40 40
6 53 50 42 40 24 49 49
10 73 68 58 54 34 67 67
16 97 91 75 73 45 118 87
25 131 122 100 98 62 153 114
35 162 151 125 121 76 184 139
50 198 185 150 147 - 218 166
70 252 234 190 187 - 269 207
95 311 289 230 231 - 323 249
120 363 337 271 270 - 368 289
150 415 385 305 308 - 412 325
185 480 444 354 355 - 465 372
240 569 527 425 421 - 539 440
300 653 604 - - - 607 495
400 754 695 - - - 685 561"

    ''' <summary>
    ''' 3-phase capacities of NZ multicore aluminium X90 and R90. This is the only capacity table
    ''' those cables have, because their 1-phase table is Nothing.
    ''' </summary>
    Private Const NZ_T3_27 As String = "
16 75 70 58 56 35 91 67
25 102 95 78 76 47 119 89
35 125 117 97 94 58 142 108
50 154 143 116 114 - 170 128
70 196 182 147 145 - 209 161
95 242 224 178 179 - 250 194
120 282 262 211 209 - 286 225
150 322 299 238 240 - 320 253
185 374 347 276 277 - 364 291
240 446 413 333 330 - 423 345
300 514 475 - - - 477 391
400 601 554 - - - 546 446"

    ''' <summary>
    ''' 3-phase capacities of the NZ multicore flexible X90, in seven columns.
    ''' </summary>
    Private Const NZ_T3_28 As String = "
1 18 17 15 13 8 17 18
1.5 22 21 19 17 10 21 22
2.5 30 29 25 23 14 31 30
4 40 37 32 31 20 40 39
6 51 47 41 40 24 49 48
10 73 67 57 54 34 67 66
16 96 89 74 73 45 118 85
25 128 119 98 98 62 153 110
35 158 149 122 121 76 184 136
50 200 187 150 147 - 218 166
70 253 235 190 187 - 269 207
95 303 282 222 231 - 323 242
120 360 333 266 270 - 368 285
150 413 383 301 308 - 412 321
185 471 436 345 355 - 465 363
240 562 519 417 421 - 539 430
300 642 593 - - - 607 484
400 761 702 - - - 685 575"

    ''' <summary>
    ''' 3-phase capacities of the NZ multicore flexible 110 °C cable, in seven columns.
    ''' </summary>
    Private Const NZ_T3_29 As String = "
1 22 20 18 14 10 20 21
1.5 28 26 22 17 13 25 25
2.5 36 34 29 25 18 35 33
4 48 45 39 32 24 46 43
6 61 58 49 41 30 56 54
10 86 80 70 55 41 75 75
16 113 106 90 73 54 129 96
25 150 140 120 100 72 167 125
35 185 173 147 120 89 201 152
50 233 218 187 149 - 240 189
70 292 273 232 185 - 294 230
95 350 327 281 231 - 353 275
120 414 385 327 266 - 402 316
150 475 442 381 308 - 452 361
185 540 503 430 352 - 510 404
240 644 598 523 426 - 591 480
300 736 683 - - - 667 540
400 874 809 - - - 756 642"

#End Region


End Module
