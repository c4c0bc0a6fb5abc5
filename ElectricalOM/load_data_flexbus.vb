' Loads one aluminium flexible conductor type into the program's shared tables: a cable record,
' installation-method records, method descriptions, and current-rating and voltage-drop tables.
' Everything is generated from two arrays: Sizes pairs each cross-section with a base rating, and
' FleXbusMethods lists the installation cases with their derating factors. Key and TableKey turn a
' method and a phase into the strings that link the cable's method lists to the method records and
' to the FLEXBUS_A/FLEXBUS_B tables. Every loader uses Hashtable.Add, so running one twice on the
' same table throws on the duplicate keys.
Imports System.Globalization
Module load_data_flexbus
    Public Const FleXbusStandard As String = "FleXbus"

    Const TablePrefix As String = "FLEXBUS"
    ''' <summary>
    ''' Base resistivity used by R90; Rho90Factor scales it to the 90 °C value written into the
    ''' voltage-drop and DC tables.
    ''' </summary>
    Const Rho20 As Double = 0.027
    Const Rho90Factor As Double = 1.28
    ''' <summary>
    ''' Per-conductor reactance, passed to the voltage-drop tables and also stored as "lamda" on
    ''' every method description.
    ''' </summary>
    Const Xpm As Double = 0.13
    Const BuriedNote As String = " Factors for 20 °C ground and 2.5 K.m/W soil (nVent). Where part of the route is in air, check the air part as well and use the worse case."

    ''' <summary>
    ''' One installation case: Method is the method number, Sm1 the single-phase submethod
    ''' (three-phase uses Sm1 + 1), Factor the multiplier on the base rating, and Info the key for
    ''' its description record.
    ''' </summary>
    Private Class FleXbusMethod
        Public Info As String
        Public Method As Integer
        Public Sm1 As Integer
        Public Factor As Double
        Public Category As Integer
        Public Id As String
        Public ShortText As String
        Public LongText As String
    End Class

    ''' <summary>
    ''' Cross-sections in ascending order, each with its base rating; the A table, the current
    ''' ratings and the DC resistances all follow this order.
    ''' </summary>
    Private ReadOnly Sizes As (mm2 As Double, Iz As Double)() =
        {(220, 666), (360, 901), (545, 1127), (640, 1233), (800, 1533), (960, 1761), (1280, 1984), (1810, 2356)}

    ''' <summary>
    ''' Within one Method number, Sm1 values must differ by at least 2, because phase 3 takes Sm1 +
    ''' 1 and the generated keys must stay unique for Hashtable.Add.
    ''' </summary>
    Private ReadOnly FleXbusMethods As FleXbusMethod() =
        {
        New FleXbusMethod With {.Info = "FX_AIR", .Method = 12, .Sm1 = 101, .Factor = 1.0, .Category = 6, .Id = "FX1", .ShortText = "FleXbus in free air on supports", .LongText = "FleXbus conductors in free air on FleXbus supports, flat or on edge, spaced by the supports."},
        New FleXbusMethod With {.Info = "FX_TRAY", .Method = 12, .Sm1 = 103, .Factor = 1.0, .Category = 6, .Id = "FX2", .ShortText = "FleXbus on tray or ladder", .LongText = "FleXbus conductors on a perforated cable tray, wire mesh tray or ladder."},
        New FleXbusMethod With {.Info = "FX_WALL", .Method = 12, .Sm1 = 105, .Factor = 1.0, .Category = 1, .Id = "FX3", .ShortText = "FleXbus fixed to a wall or ceiling", .LongText = "FleXbus conductors fixed directly to a wall or ceiling."},
        New FleXbusMethod With {.Info = "FX_C90P", .Method = 24, .Sm1 = 101, .Factor = 0.75, .Category = 4, .Id = "FX4", .ShortText = "Conduit 90°C, plugged, no water (k 0.75)", .LongText = "One FleXbus conductor per buried conduit or sheath rated 90 °C, non-magnetic, conduits at least 50 mm apart, plugged at both ends, without water presence. Factor 0.75 on In."},
        New FleXbusMethod With {.Info = "FX_C90N", .Method = 24, .Sm1 = 109, .Factor = 0.75, .Category = 4, .Id = "FX5", .ShortText = "Conduit 90°C, not plugged, no water, any length (k 0.75)", .LongText = "One FleXbus conductor per buried conduit or sheath rated 90 °C, non-magnetic, conduits at least 50 mm apart, not plugged, without water presence. Factor 0.75 on In, nVent's factor for conduits over 5 m, the worst case for any length."},
        New FleXbusMethod With {.Info = "FX_C60W", .Method = 24, .Sm1 = 111, .Factor = 0.64, .Category = 4, .Id = "FX6", .ShortText = "Conduit 60°C or more, water / flood-prone (k 0.64)", .LongText = "One FleXbus conductor per buried conduit or sheath rated 60 °C or more, non-magnetic, plugged or not, water or flood-prone. Factor 0.64 on In."},
        New FleXbusMethod With {.Info = "FX_DP", .Method = 24, .Sm1 = 113, .Factor = 0.83, .Category = 4, .Id = "FX7", .ShortText = "Cable ducting, plugged, no water (k 0.83)", .LongText = "FleXbus conductors on FleXbus supports in a buried cable ducting, not touching the ducting, plugged at both ends, without water presence. Factor 0.83 on In."},
        New FleXbusMethod With {.Info = "FX_DPW", .Method = 24, .Sm1 = 115, .Factor = 0.71, .Category = 4, .Id = "FX8", .ShortText = "Cable ducting, plugged, water / flood-prone (k 0.71)", .LongText = "FleXbus conductors on FleXbus supports in a buried cable ducting, not touching the ducting, plugged at both ends, water or flood-prone. Factor 0.71 on In."},
        New FleXbusMethod With {.Info = "FX_DN", .Method = 24, .Sm1 = 123, .Factor = 0.83, .Category = 4, .Id = "FX9", .ShortText = "Cable ducting, not plugged, no water, any length (k 0.83)", .LongText = "FleXbus conductors on FleXbus supports in a buried cable ducting, not touching the ducting, not plugged, without water presence. Factor 0.83 on In, nVent's factor for ducting over 5 m, the worst case for any length."},
        New FleXbusMethod With {.Info = "FX_SCC", .Method = 24, .Sm1 = 125, .Factor = 0.84, .Category = 4, .Id = "FX10", .ShortText = "Closed service channel, no water (k 0.84)", .LongText = "FleXbus conductors on FleXbus supports in a closed buried service channel, plugged at both ends, without water presence. Conductors occupy at most 30 % of the channel. Factor 0.84 on In."},
        New FleXbusMethod With {.Info = "FX_SCCW", .Method = 24, .Sm1 = 127, .Factor = 0.77, .Category = 4, .Id = "FX11", .ShortText = "Closed service channel, water / flood-prone (k 0.77)", .LongText = "FleXbus conductors on FleXbus supports in a closed buried service channel, plugged at both ends, water or flood-prone. Conductors occupy at most 30 % of the channel. Factor 0.77 on In."},
        New FleXbusMethod With {.Info = "FX_SCO", .Method = 24, .Sm1 = 129, .Factor = 0.95, .Category = 4, .Id = "FX12", .ShortText = "Open service channel, no UV, no water (k 0.95)", .LongText = "FleXbus conductors on FleXbus supports in an open or ventilated buried service channel, conductors not exposed to UV, without water presence. Factor 0.95 on In."},
        New FleXbusMethod With {.Info = "FX_SCOUW", .Method = 24, .Sm1 = 131, .Factor = 0.77, .Category = 4, .Id = "FX13", .ShortText = "Open service channel, UV exposed, water / flood-prone (k 0.77)", .LongText = "FleXbus conductors on FleXbus supports in an open buried service channel, conductors exposed to UV, water or flood-prone. Factor 0.77 on In."},
        New FleXbusMethod With {.Info = "FX_TR", .Method = 23, .Sm1 = 101, .Factor = 0.72, .Category = 4, .Id = "FX14", .ShortText = "Trench, direct in ground (k 0.72)", .LongText = "FleXbus conductors buried direct in a trench at 0.5 m or deeper, between two 0.10 m layers of river sand or loose earth, at least 50 mm apart, mechanical protection (EN 50520) 0.10 m above, no supports. Factor 0.72 on In."}
        }

    ''' <summary>
    ''' Only 12, 23 and 24 map to a letter; every entry in FleXbusMethods uses one of these, and any
    ''' other value throws.
    ''' </summary>
    Private Function MethodLetter(ByVal method As Integer) As String
        Select Case method
            Case 12 : Return "L"
            Case 23 : Return "S"
            Case 24 : Return "T"
            Case Else : Throw New ArgumentException("No FleXbus method " & method)
        End Select
    End Function

    ''' <summary>
    ''' Builds the method-record key from letter, method number and submethod, for example method 12
    ''' with Sm1 101 gives "L12_101" for phase 1 and "L12_102" for phase 3. Any phase other than 1
    ''' takes the three-phase submethod.
    ''' </summary>
    Private Function Key(ByVal m As FleXbusMethod, ByVal phase As Integer) As String
        Return MethodLetter(m.Method) & m.Method & "_" & (If(phase = 1, m.Sm1, m.Sm1 + 1))
    End Function

    ''' <summary>
    ''' Builds the table key as method/submethod/phase, for example "12/102/3" for the first entry
    ''' in three-phase use; load_FleXbus_Tables uses the same function, so the cable's lists always
    ''' match the table keys.
    ''' </summary>
    Private Function TableKey(ByVal m As FleXbusMethod, ByVal phase As Integer) As String
        Return m.Method & "/" & (If(phase = 1, m.Sm1, m.Sm1 + 1)) & "/" & phase
    End Function

    Public Function IsFleXbus(ByVal cable As Hashtable) As Boolean
        ' A missing "Standard" entry gives Nothing, so String.Equals returns False rather than
        ' throwing.
        Return cable IsNot Nothing AndAlso FleXbusStandard.Equals(cable("Standard"))
    End Function

    ''' <summary>
    ''' Correction for soil resistivity: 2.5 or less gives 1; above that, method 23 gives 0.9 and
    ''' any other method 0.96, so a resistivity of 3.0 with method 24 returns 0.96.
    ''' </summary>
    Public Function getCc2ForFleXbus(ByVal InstallationMethod As Integer, ByVal Resistivity As Double) As Double
        If Resistivity <= 2.5 Then Return 1
        Return If(InstallationMethod = 23, 0.9, 0.96)
    End Function

    Public Sub load_cables_FleXbus(ByRef cables As Hashtable)
        Dim cable As New Hashtable
        ' The cable's key is the current count, so each call appends a new record instead of
        ' replacing an earlier one.
        cables.Add(cables.Count, cable)
        Dim description As String = "nVent ERIFLEX FleXbus conductor (CCA, TPE, 1 kV)"
        cable.Add("Standard", FleXbusStandard)
        cable.Add("description", description)
        cable.Add("description_en", description)
        cable.Add("description_new", description)
        cable.Add("description_new_en", description)
        cable.Add("short_description", FleXbusStandard)
        cable.Add("element", "Al")
        cable.Add("core", "S")
        cable.Add("insulation", "TPE")
        cable.Add("normal_temperature", 90)
        cable.Add("max_temperature1", 140)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("k1_PhaseFault", 57)
        cable.Add("k2_PhaseFault", 57)
        cable.Add("table", "nVent")
        cable.Add("table_A", "FLEXBUS_A")
        cable.Add("table_V", "FLEXBUS_B")
        cable.Add("table_DC", "FLEXBUS_B_DC")
        cable.Add("code", "FLEXBUS/S/Al")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("form_code", "O")
        ' Categories 1, 4 and 6 cover every Category used in FleXbusMethods.
        cable.Add("categories", New Integer() {1, 4, 6})
        ' The three lists are filled in step, so index i in each refers to the same method and
        ' phase; with 14 methods and two phases each list has 28 entries.
        Dim methods As New List(Of String), methods_table As New List(Of String), methods_table1ph As New List(Of String)
        For Each m In FleXbusMethods
            For Each phase In {1, 3}
                methods.Add(Key(m, phase))
                methods_table.Add(TableKey(m, phase))
                ' Adds the single-phase table key for both phases, so a three-phase entry still
                ' points at its method's single-phase table.
                methods_table1ph.Add(TableKey(m, 1))
            Next
        Next
        cable.Add("methods", methods.ToArray)
        cable.Add("methods_table", methods_table.ToArray)
        cable.Add("methods_table1ph", methods_table1ph.ToArray)
        cable.Add("link", "https://www.nvent.com/en-gb/eriflex/products/nvent-eriflex-flexbus-conductor")
    End Sub


    ''' <summary>
    ''' Creates two records per method, one per phase, under the same keys as the cable's "methods"
    ''' list.
    ''' </summary>
    Friend Sub addMethodsFleXbus(ByRef methods As Hashtable)
        For Each m In FleXbusMethods
            For Each phase In {1, 3}
                Dim ch As New Hashtable
                methods.Add(Key(m, phase), ch)
                ch.Add("method", m.Method)
                ch.Add("submethod", If(phase = 1, m.Sm1, m.Sm1 + 1))
                ch.Add("info_code", m.Info)
                ch.Add("phase", phase)
                ch.Add("cable_code", "FLEXBUS/S/Al")
                ' Stores the single-phase submethod as text, fixed to invariant culture so the
                ' number is written the same way on any system locale.
                ch.Add("1phase_sm", m.Sm1.ToString(CultureInfo.InvariantCulture))
                ch.Add("reference", If(m.Method = 12, 12, "Υπογ"))
                ch.Add("reference17", m.Id)
                ch.Add("category", m.Category)
            Next
        Next
    End Sub


    ''' <summary>
    ''' Description records are keyed by Info, one per method and shared by both phases; method 12
    ''' gets the ambient note and every buried method gets BuriedNote appended.
    ''' </summary>
    Friend Sub addMethodDescriptionsFleXbus(ByVal icode As Hashtable)
        For Each m In FleXbusMethods
            Dim description As String = m.LongText & If(m.Method = 12, " Rating In at 30 °C ambient (nVent).", BuriedNote)
            Dim ch0 As New Hashtable
            icode.Add(m.Info, ch0)
            ' Each field is written twice, plain and with the "m_" prefix, both holding the same
            ' text.
            For Each prefix In {"", "m_"}
                ch0.Add(prefix & "description_method", description)
                ch0.Add(prefix & "description_method_en", description)
                ch0.Add(prefix & "short_description", m.ShortText)
                ch0.Add(prefix & "short_description_en", m.ShortText)
                ch0.Add(prefix & "img1", m.Info)
                ch0.Add(prefix & "img3", m.Info)
                ch0.Add(prefix & "id", m.Id)
            Next
            ch0.Add("lamda", Xpm)
            ch0.Add("description_small", m.ShortText)
            ch0.Add("RefIsId", True)
        Next
    End Sub

    ''' <summary>
    ''' For each method and phase, FLEXBUS_A gets a size list under the table key, then
    ''' load_data_tables17 adds the derated currents and the voltage-drop values for the same sizes.
    ''' Late-bound calls on TABLES entries need Option Strict Off.
    ''' </summary>
    Friend Sub load_FleXbus_Tables(ByVal TABLES As Hashtable)
        Dim TableNameA As String = "FLEXBUS_A"
        Dim TableNameV As String = "FLEXBUS_B"

        TABLES.Add(TableNameA, New Hashtable)
        TABLES.Add(TableNameV, New Hashtable)

        For Each m In FleXbusMethods
            For Each phase In {1, 3}
                Dim HeatingKey As String = TableKey(m, phase)
                TABLES(TableNameA).add(HeatingKey, New ArrayList)
                For Each Size As (mm2 As Double, Iz As Double) In Sizes
                    TABLES(TableNameA).item(HeatingKey).add(Size.mm2)
                Next

                Dim IE As Integer = 0
                For Each Size As (mm2 As Double, Iz As Double) In Sizes
                    ' Rating is the base current times the method factor, for example 666 × 0.72 =
                    ' 479.52 A for the 220 mm² size buried in a trench.
                    load_data_tables17.AddIt(TABLES, TableNameA, TableNameV, HeatingKey, IE, Size.Iz * m.Factor)
                Next

                ' IE goes back to 0 so the voltage-drop pass starts from the first size, the same
                ' as the current pass.
                IE = 0
                For Each Size As (mm2 As Double, Iz As Double) In Sizes
                    ' The multiplier is 2 for single-phase, counting the outgoing and return
                    ' conductors, and √3 for three-phase line-to-line drop.
                    load_data_tables17.AddVdOther(TABLES, TableNameA, TableNameV, HeatingKey, IE, R90(Size.mm2), Xpm, If(phase = 1, 2.0, System.Math.Sqrt(3)))
                Next
            Next
        Next

        ' Unlike the other tables, the DC table is a size-keyed Dictionary and does not depend on
        ' the installation method.
        Dim FleXbusResistanceDC As New Dictionary(Of Double, Double)
        TABLES.Add("FLEXBUS_B_DC", FleXbusResistanceDC)
        For Each Size As (mm2 As Double, Iz As Double) In Sizes
            ' Stores the resistance of two conductors, for example R90(220) ≈ 0.15709 gives
            ' 0.3142.
            FleXbusResistanceDC.Add(Size.mm2, Math.Round(R90(Size.mm2) * 2, 4))
        Next
    End Sub

    ''' <summary>
    ''' Resistance per conductor falls with size: 0.027 / 220 × 1000 × 1.28 ≈ 0.15709 for the
    ''' smallest size.
    ''' </summary>
    Private Function R90(ByVal size As Double) As Double
        Return Rho20 / size * 1000 * Rho90Factor
    End Function

End Module
