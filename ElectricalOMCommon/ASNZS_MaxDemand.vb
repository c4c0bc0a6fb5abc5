Public Module ASNZS_MaxDemand

#Region "Data Classes"

    ''' <summary>
    ''' Represents a demand load.
    ''' </summary>
    Public Class ASNZSDemandItem
        ''' <summary>Load type, it will influence the applicable diversity factor.
        ''' </summary>
        Public Kind As EnumASNZSLoadKind
        ''' <summary>Description, for reporting purposes.
        ''' </summary>
        Public Description As String = ""
        ''' <summary>Phase currents. Populate just the corresponding phases for single-phase loads; populate all three phases for lighting circuits balanced across phases (multiply amps by number of phases).
        ''' </summary>
        Public PhaseAmps(2) As Double
        ''' <summary>Number of outlets or equipment, for lighting circuits the aggregated number of outlets that consume the same amps.
        ''' </summary>
        Public Points As Integer = 1
        ''' <summary>For socket-outlets, their maximum rated current in amps.
        ''' </summary>
        Public SocketRating As Double = 10
        ''' <summary>For socket-outlets, whether they are in an area heated or cooled by the air-conditioning system.
        ''' </summary>
        Public HeatedOrCooledArea As Boolean
        ''' <summary>Whether the load is on a communal circuit.
        ''' </summary>
        Public Communal As Boolean
        ''' <summary>Name of the residential unit this load serves.</summary>
        Public Unit As String
        ''' <summary>For welding equipment, the type.</summary>
        Public ResistanceWelding As EnumASNZSResistanceWelding = EnumASNZSResistanceWelding.VaryingManual
        ''' <summary>For welding equipment with a specific duty cycle, the percentage.</summary>
        Public DutyCycle As Double = 50
        ''' <summary>Diversity factor to use for other equipment.
        ''' </summary>
        Public AssessedFactor As Double = 1.0
        ''' <summary>The heaviest phase amps.</summary>
        Public Function MaxPhaseAmps() As Double
            Return Math.Max(PhaseAmps(0), Math.Max(PhaseAmps(1), PhaseAmps(2)))
        End Function
    End Class


    ''' <summary>
    ''' Single line for a maximum demand report.
    ''' </summary>
    Public Class ASNZSDemandLine
        ''' <summary>
        ''' Phase is 0-based, from 0 to 2.
        ''' </summary>
        Public Phase As Integer
        Public Group As String
        Public Text As String
        Public Amps As Double

        Public Overrides Function ToString() As String
            ' Phases are shown 1-based, as L1 to L3.
            Return "L" & (Phase + 1) & " " & Group & " " & Text & ": " & Math.Round(Amps, 2) & " A"
        End Function
    End Class

    ''' <summary>
    ''' Maximum demand result.
    ''' </summary>
    Public Class ASNZSDemandResult
        Public PhaseAmps(2) As Double
        Public Lines As New List(Of ASNZSDemandLine)


        Public ReadOnly Property HeaviestPhase As Integer
            Get
                Dim p As Integer = 0
                For i = 1 To 2
                    ' The strict comparison gives ties to the lowest phase index.
                    If PhaseAmps(i) > PhaseAmps(p) Then p = i
                Next
                Return p
            End Get
        End Property

        Public ReadOnly Property MaximumDemand As Double
            Get
                Return PhaseAmps(HeaviestPhase)
            End Get
        End Property
    End Class


    Public Enum EnumASNZSLoadKind As Integer
        ''' <summary>Lighting - Table C1 item (a)(i)</summary>
        Lighting
        ''' <summary>Flood lighting, pool or tennis court lighting - Table C1 item (a)(ii)</summary>
        OutdoorLighting
        ''' <summary>Socket-outlets - Table C1 item (b)</summary>
        SocketOutlet
        ''' <summary>Fixed equipment not exceeding 10 A - Table C1 item (k)</summary>
        SmallFixedEquipment
        ''' <summary>Ranges, ovens, hotplates - Table C1 item (c)</summary>
        Cooking
        ''' <summary>Clothes dryers, washing machines - Table C1 item (c)</summary>
        Laundry
        ''' <summary>Fixed space heating or airconditioning - Table C1 item (d)</summary>
        HeatingCooling
        ''' <summary>Saunas - Table C1 item (d)</summary>
        Sauna
        ''' <summary>Instantaneous water heaters - Table C1 item (e)</summary>
        InstantaneousWaterHeater
        ''' <summary>Storage water heaters - Table C1 item (f)</summary>
        StorageWaterHeater
        ''' <summary>Thermal storage space heaters - Table C1 item (d)</summary>
        ThermalStorageHeater
        ''' <summary>Spa heaters - Table C1 item (g)</summary>
        Spa
        ''' <summary>Swimming pool heaters - Table C1 item (g)</summary>
        SwimmingPool
        ''' <summary>Electric vehicle charging equipment - Table C1 item (j), Table C2 item (c)(ii)</summary>
        EVCharger
        ''' <summary>Lift motors - Table C1 item (k), Table C2 item (e)</summary>
        Lift
        ''' <summary>Motors, Table C1 item (l) or Table C2 item (d)</summary>
        Motor
        ''' <summary>Fuel dispensing pump motor - Table C2 item (f)(i)</summary>
        FuelDispensingMotor
        ''' <summary>Fuel dispensing pump lighting - Table C2 item (f)(ii)</summary>
        FuelDispensingLighting
        ''' <summary>Arc welder, Table C2(h)</summary>
        ArcWelder
        ''' <summary>Resistance welder, Table C2(h)</summary>
        ResistanceWelder
        ''' <summary>X-ray, Table C2(i)</summary>
        XRay
        ''' <summary>Other or assessed equipment items - Table C1 item (m), Table C2 item (j)</summary>
        Other
    End Enum


    Public Function getASNZSLoadKindName(kind As EnumASNZSLoadKind) As String
        Select Case kind
            Case EnumASNZSLoadKind.Lighting : Return "Lighting"
            Case EnumASNZSLoadKind.OutdoorLighting : Return "Floodlighting, pool or tennis court lighting"
            Case EnumASNZSLoadKind.SocketOutlet : Return "Socket-outlets"
            Case EnumASNZSLoadKind.SmallFixedEquipment : Return "Fixed equipment not exceeding 10 A"
            Case EnumASNZSLoadKind.Cooking : Return "Ranges, ovens, hotplates"
            Case EnumASNZSLoadKind.Laundry : Return "Clothes dryers, washing machines"
            Case EnumASNZSLoadKind.HeatingCooling : Return "Fixed space heating or airconditioning"
            Case EnumASNZSLoadKind.Sauna : Return "Saunas"
            Case EnumASNZSLoadKind.InstantaneousWaterHeater : Return "Instantaneous water heaters"
            Case EnumASNZSLoadKind.StorageWaterHeater : Return "Storage water heaters"
            Case EnumASNZSLoadKind.ThermalStorageHeater : Return "Thermal storage space heaters"
            Case EnumASNZSLoadKind.Spa : Return "Spa heaters"
            Case EnumASNZSLoadKind.SwimmingPool : Return "Swimming pool heaters"
            Case EnumASNZSLoadKind.EVCharger : Return "Electric vehicle charging equipment"
            Case EnumASNZSLoadKind.Lift : Return "Lift motors"
            Case EnumASNZSLoadKind.Motor : Return "Motors"
            Case EnumASNZSLoadKind.FuelDispensingMotor : Return "Fuel dispensing unit motors"
            Case EnumASNZSLoadKind.FuelDispensingLighting : Return "Fuel dispensing unit lighting"
            Case EnumASNZSLoadKind.ArcWelder : Return "Arc welding machines"
            Case EnumASNZSLoadKind.ResistanceWelder : Return "Resistance welding machines"
            Case EnumASNZSLoadKind.XRay : Return "X-ray equipment"
            Case Else : Return "Other equipment, by assessment"
        End Select

    End Function


    ''' <summary>
    ''' Determines the maximum demand based on individual loads.
    ''' </summary>
    ''' <param name="voltage">For non-domestic tables, the power frequency AC voltage. (V)</param>
    Public Function getASNZSMaximumDemand(items As IEnumerable(Of ASNZSDemandItem), table As EnumASNZSDemandTable, Optional voltage As Double = 230.0) As ASNZSDemandResult
        Dim result As New ASNZSDemandResult
        ' The list is built once because it is enumerated many times for each phase.
        Dim all = items.ToList

        For phase = 0 To 2

            ' Only items drawing positive current on this phase take part in its calculation.
            ' Welding and X-ray items are read from the full list instead.
            Dim onPhase = all.Where(Function(i) i.PhaseAmps(phase) > 0).ToList

            ' Residential and Commercial both use the non-domestic rules; the Commercial flag only
            ' selects the Col. 3 factors.
            If table = EnumASNZSDemandTable.Domestic Then DomesticPhase(result, onPhase, all, phase) Else NonDomesticPhase(result, onPhase, all, phase, table = EnumASNZSDemandTable.Commercial, voltage)

            ' The phase total is the sum of the lines added for this phase. It relies on Add
            ' dropping zero and negative amounts.
            result.PhaseAmps(phase) = result.Lines.Where(Function(l) l.Phase = phase).Sum(Function(l) l.Amps)
        Next

        Return result
    End Function

    ''' <summary>
    ''' Adds a maximum demand line, if amps are positive.
    ''' </summary>
    Private Sub Add(result As ASNZSDemandResult, phase As Integer, group As String, text As String, amps As Double)
        ' Zero and negative results are left out of both the report lines and the phase totals.
        If amps > 0 Then
            result.Lines.Add(New ASNZSDemandLine() With {.Phase = phase, .Group = group, .Text = text, .Amps = amps})
        End If
    End Sub

    ''' <summary>
    ''' Per the points based demand rule, e.g. lighting or socket-outlets.
    ''' </summary>
    Private Function PointsDemand(points As Integer, first20 As Double, each20 As Double) As Double
        If points <= 0 Then Return 0
        ' The first 20 points cost first20, and each started block of 20 after that costs each20.
        ' For example, 45 lighting points at (3, 2) give 3 + 2 × ceil(25 / 20) = 7 A.
        Return first20 + each20 * Math.Ceiling(Math.Max(points - 20, 0) / 20.0)
    End Function


    ''' <summary>
    ''' Table C1 of AS/NZS 3000 defined most demand rules for residential (and other domestic) loads.
    ''' The number of units on the phase (for spread loads, such as lighting or socket-outlets) determines the column.
    ''' </summary>
    ''' <param name="unitsOnPhase">Number of units on a phase.</param>
    ''' <returns>Appropriate column by residential unit usage.</returns>
    Public Function getASNZSTableC1Column(unitsOnPhase As Integer) As Integer
        ' Zero or one unit selects column 2, the same column used outside unit mode.
        If unitsOnPhase <= 1 Then
            Return 2
        ElseIf unitsOnPhase <= 5 Then
            Return 3
        ElseIf unitsOnPhase <= 20 Then
            Return 4
        Else
            Return 5
        End If
    End Function

    Private Function Ranked(amps As IEnumerable(Of Double), ParamArray factors() As Double) As Double
        ' Non-positive currents are dropped before sorting, so they never take a ranked slot.
        Dim sorted = amps.Where(Function(a) a > 0).OrderByDescending(Function(a) a).ToList
        Dim result As Double = 0

        For i = 0 To sorted.Count - 1
            ' The index is clamped, so every load past the last factor gets the last factor. For
            ' example, lifts of 20, 10, 10 and 8 A with factors 1.25, 0.75 and 0.5 give 25 + 7.5 +
            ' 5 + 4 = 41.5 A.
            result += sorted(i) * factors(Math.Min(i, factors.Length - 1))
        Next

        Return result
    End Function

    Private Function SpaPool(items As List(Of ASNZSDemandItem), phase As Integer) As Double
        ' Items with no current on this phase sort to the end and add nothing.
        Dim spas = items.Where(Function(i) i.Kind = EnumASNZSLoadKind.Spa).Select(Function(i) i.PhaseAmps(phase)).OrderByDescending(Function(a) a).ToList
        Dim pools = items.Where(Function(i) i.Kind = EnumASNZSLoadKind.SwimmingPool).Select(Function(i) i.PhaseAmps(phase)).OrderByDescending(Function(a) a).ToList
        Dim result As Double = 0

        If spas.Count > 0 Then
            ' The largest spa counts at 75 % and every other at 25 %; pools follow the same rule
            ' separately.
            result += 3 / 4 * spas(0) + 1 / 4 * spas.Skip(1).Sum
        End If
        If pools.Count > 0 Then
            result += 3 / 4 * pools(0) + 1 / 4 * pools.Skip(1).Sum
        End If

        Return result
    End Function

    Private Function Sum(items As IEnumerable(Of ASNZSDemandItem), phase As Integer, ParamArray kinds() As EnumASNZSLoadKind) As Double
        ' Only Other items are scaled by AssessedFactor; every other kind counts at full current.
        Return items.Where(Function(i) kinds.Contains(i.Kind)).Sum(Function(i) i.PhaseAmps(phase) * If(i.Kind = EnumASNZSLoadKind.Other, i.AssessedFactor, 1))
    End Function

    Private Function UnitsWith(items As IEnumerable(Of ASNZSDemandItem), ParamArray kinds() As EnumASNZSLoadKind) As Integer
        ' Items with no Unit are not counted. Unit names are compared as exact strings.
        Return items.Where(Function(i) kinds.Contains(i.Kind) AndAlso i.Unit IsNot Nothing).Select(Function(i) i.Unit).Distinct.Count
    End Function

    Private Function OfKinds(items As List(Of ASNZSDemandItem), kinds() As EnumASNZSLoadKind) As List(Of ASNZSDemandItem)
        Return items.Where(Function(i) kinds.Contains(i.Kind)).ToList
    End Function

    Private Sub DomesticPhase(result As ASNZSDemandResult, onPhase As List(Of ASNZSDemandItem), all As List(Of ASNZSDemandItem), p As Integer)
        ' Unit mode starts as soon as any item in the whole list names a Unit. Only in unit mode
        ' are communal items split out and the per-unit columns used; otherwise every item, even
        ' one flagged Communal, is treated as non-communal.
        Dim unitCalc As Boolean = all.Any(Function(i) i.Unit IsNot Nothing)
        Dim nonCommunal = onPhase.Where(Function(i) Not unitCalc OrElse Not i.Communal).ToList
        Dim communal = onPhase.Where(Function(i) unitCalc AndAlso i.Communal).ToList

        ' Outdoor lighting goes into the lighting item only while all non-communal outdoor
        ' lighting, summed over all three phases at a fixed 230 V, stays at or under 1000 VA. For
        ' example, 4 A in total gives 920 VA. The decision is taken from the whole list, so it is
        ' the same on every phase, and it is true when there is no outdoor lighting at all.
        Dim smallOutdoorLighting As Boolean = all.Where(Function(i) i.Kind = EnumASNZSLoadKind.OutdoorLighting AndAlso (Not unitCalc OrElse Not i.Communal)).Sum(Function(i) i.PhaseAmps.Sum * 230) <= 1000
        Dim lightingKinds = If(smallOutdoorLighting, {EnumASNZSLoadKind.Lighting, EnumASNZSLoadKind.OutdoorLighting}, {EnumASNZSLoadKind.Lighting})

        ' Item (a)(i)
        ' includes outdoor lighting not exceeding 1000 VA
        Dim lighting = OfKinds(nonCommunal, lightingKinds)
        If lighting.Count > 0 Then
            Dim unitsOnPhase = UnitsWith(nonCommunal, lightingKinds)
            Dim unitColumn = If(unitCalc, getASNZSTableC1Column(unitsOnPhase), 2)

            Select Case unitColumn
                Case 2
                    Dim points = lighting.Sum(Function(i) i.Points)
                    ' For example, 25 points give 3 + 2 × 1 = 5 A.
                    Add(result, p, "C1 (a)(i)", points & " lighting points", PointsDemand(points, 3, 2))
                Case 3
                    Add(result, p, "C1 (a)(i)", "lighting, " & unitsOnPhase & " units", 6.0)
                Case 4
                    ' For example, 10 units give 5 + 10 / 4 = 7.5 A.
                    Add(result, p, "C1 (a)(i)", "lighting, " & unitsOnPhase & " units", 5 + 1 / 4 * unitsOnPhase)
                Case 5
                    Add(result, p, "C1 (a)(i)", "lighting, " & unitsOnPhase & " units", 1 / 2 * unitsOnPhase)
            End Select
        End If

        ' Item (a)(ii)
        ' outdoor lighting above 1000 VA
        If Not smallOutdoorLighting AndAlso Not unitCalc Then
            ' Outside unit mode, large outdoor lighting counts at 75 % of this phase's current.
            Add(result, p, "C1 (a)(ii)", "outdoor lighting, 75 %", 3 / 4 * Sum(nonCommunal, p, EnumASNZSLoadKind.OutdoorLighting))
        End If

        ' Item (b)(i)
        ' socket-outlets up to 10 A and small fixed equipment
        Dim sockets = nonCommunal.Where(Function(i) i.Kind = EnumASNZSLoadKind.SocketOutlet AndAlso i.SocketRating <= 10 OrElse i.Kind = EnumASNZSLoadKind.SmallFixedEquipment).ToList

        ' In the filter above, AndAlso binds tighter than OrElse, so it reads as (socket-outlet
        ' with rating ≤ 10) OrElse small fixed equipment. Small fixed equipment counts whatever
        ' its SocketRating is.
        If sockets.Count > 0 Then

            ' Small fixed equipment also counts toward the unit total here, since it is part of
            ' the sockets list.
            Dim unitsOnPhase = sockets.Where(Function(i) i.Unit IsNot Nothing).Select(Function(i) i.Unit).Distinct.Count
            Dim unitColumn = If(unitCalc, getASNZSTableC1Column(unitsOnPhase), 2)
            Select Case unitColumn
                Case 2
                    Dim points = sockets.Sum(Function(i) i.Points)
                    Add(result, p, "C1 (b)(i)", points & " socket-outlet points", PointsDemand(points, 10, 5))
                Case 3
                    ' For example, 4 units give 10 + 20 = 30 A.
                    Add(result, p, "C1 (b)(i)", "socket-outlets, " & unitsOnPhase & " units", 10 + 5 * unitsOnPhase)
                Case 4
                    ' For example, 12 units give 15 + 45 = 60 A.
                    Add(result, p, "C1 (b)(i)", "socket-outlets, " & unitsOnPhase & " units", 15 + 15 / 4 * unitsOnPhase)
                Case 5
                    ' For example, 30 units give 50 + 57 = 107 A.
                    Add(result, p, "C1 (b)(i)", "socket-outlets, " & unitsOnPhase & " units", 50 + 19 / 10 * unitsOnPhase)
            End Select
        End If

        ' Item (b)(iii)
        If nonCommunal.Any(Function(i) i.Kind = EnumASNZSLoadKind.SocketOutlet AndAlso i.SocketRating > 15) Then
            ' A flat 15 A per phase, whatever the number of outlets. When it applies, the 15 A
            ' outlet item is not added as well.
            Add(result, p, "C1 (b)(iii)", "20 A socket-outlets", 15)
        Else
            ' Item (b)(ii)
            If nonCommunal.Any(Function(i) i.Kind = EnumASNZSLoadKind.SocketOutlet AndAlso i.SocketRating > 10) Then
                Add(result, p, "C1 (b)(ii)", "15 A socket-outlets", 10)
            End If
        End If

        ' Item (c)
        Dim cookingAndLaundry = {EnumASNZSLoadKind.Cooking, EnumASNZSLoadKind.Laundry}
        ' Column 2 takes 50 % of the connected current, column 3 a flat 15 A, and columns 4 and 5
        ' take 2.8 A per unit. For example, 10 units give 28 A.
        If OfKinds(nonCommunal, cookingAndLaundry).Count > 0 Then
            Dim unitsOnPhase = UnitsWith(nonCommunal, cookingAndLaundry)
            Dim unitColumn = If(unitCalc, getASNZSTableC1Column(unitsOnPhase), 2)
            Select Case unitColumn
                Case 2
                    Add(result, p, "C1 (c)", "cooking and laundry, 50 %", 1 / 2 * Sum(nonCommunal, p, cookingAndLaundry))
                Case 3
                    Add(result, p, "C1 (c)", "cooking and laundry, " & unitsOnPhase & " units", 15)
                Case Else
                    Add(result, p, "C1 (c)", "cooking and laundry, " & unitsOnPhase & " units", 14 / 5 * unitsOnPhase)
            End Select
        End If

        ' Item (d)
        Add(result, p, "C1 (d)", "heating / airconditioning, 75 %", 3 / 4 * Sum(nonCommunal, p, EnumASNZSLoadKind.HeatingCooling, EnumASNZSLoadKind.Sauna, EnumASNZSLoadKind.ThermalStorageHeater))

        ' Items (e) and (f)
        For Each hk In {(EnumASNZSLoadKind.InstantaneousWaterHeater, "C1 (e)", 0.333), (EnumASNZSLoadKind.StorageWaterHeater, "C1 (f)", 1.0)}
            ' Each tuple holds (kind, group label, column-2 factor). Instantaneous heaters count
            ' at 0.333 of their current and storage heaters at 100 %.
            Dim hkHeaters = {hk.Item1}
            If OfKinds(nonCommunal, hkHeaters).Count > 0 Then
                Dim unitsOnPhase = UnitsWith(nonCommunal, hkHeaters)
                Dim unitColumn = If(unitCalc, getASNZSTableC1Column(unitsOnPhase), 2)
                Select Case unitColumn
                    Case 2
                        Add(result, p, hk.Item2, "water heaters", hk.Item3 * Sum(nonCommunal, p, hk.Item1))
                    Case 3, 4
                        ' Columns 3 and 4 share the same rule of 6 A per unit.
                        Add(result, p, hk.Item2, "water heaters, " & unitsOnPhase & " units", 6 * unitsOnPhase)
                    Case 5
                        ' For example, 25 units give 100 + 20 = 120 A.
                        Add(result, p, hk.Item2, "water heaters, " & unitsOnPhase & " units", 100 + 4 / 5 * unitsOnPhase)
                End Select
            End If
        Next

        ' Item (g)
        Add(result, p, "C1 (g)", "spa and swimming pool heaters", SpaPool(nonCommunal, p))

        ' Item (j).
        Dim evChargers = Sum(nonCommunal, p, EnumASNZSLoadKind.EVCharger) + Sum(communal, p, EnumASNZSLoadKind.EVCharger)
        If evChargers > 0 Then
            Dim ef As Double = 1
            If unitCalc Then
                Select Case getASNZSTableC1Column(UnitsWith(nonCommunal, EnumASNZSLoadKind.EVCharger))
                    Case 4
                        ef = 0.9
                    Case 5
                        ef = 0.75
                End Select
            End If

            Add(result, p, "C1 (j)(iv)", "electric vehicle charging", ef * evChargers)
        End If

        ' Item (k)
        Dim everything = nonCommunal.Concat(communal).ToList
        ' Lifts and motors combine communal and non-communal items. For lifts, the largest counts
        ' at 125 %, the next at 75 % and the rest at 50 %.
        Add(result, p, "C1 (k)", "lifts (C2 (e))", Ranked(everything.Where(Function(i) i.Kind = EnumASNZSLoadKind.Lift).Select(Function(i) i.PhaseAmps(p)), 1.25, 3 / 4, 1 / 2))

        ' Item (l)
        Add(result, p, "C1 (l)", "motors (C2 (d) Col. 2)", Ranked(everything.Where(Function(i) i.Kind = EnumASNZSLoadKind.Motor).Select(Function(i) i.PhaseAmps(p)), 1, 1 / 2))

        ' Item (m)
        Add(result, p, "C1 (m)", "other equipment, by assessment", nonCommunal.Where(Function(i) i.Kind = EnumASNZSLoadKind.Other AndAlso i.PhaseAmps(p) > 5).Sum(Function(i) i.PhaseAmps(p) * i.AssessedFactor))

        ' The communal list can only be non-empty in unit mode.
        If communal.Count > 0 Then
            ' Item (h)
            Add(result, p, "C1 (h)", "communal lighting", Sum(communal, p, EnumASNZSLoadKind.Lighting, EnumASNZSLoadKind.OutdoorLighting))

            ' Item (i)
            Dim sockets2 = communal.Where(Function(i) i.Kind = EnumASNZSLoadKind.SocketOutlet AndAlso i.SocketRating <= 10 OrElse i.Kind = EnumASNZSLoadKind.SmallFixedEquipment).ToList
            Dim points = sockets2.Sum(Function(i) i.Points)

            ' 2 A per communal point, capped at 15 A. For example, 5 points give 10 A, and 10
            ' points give 15 A rather than 20 A.
            Add(result, p, "C1 (i)", points & " communal socket-outlet points", Math.Min(2 * points, 15))

            ' Item (j)
            Add(result, p, "C1 (j)(i)", "communal laundry and water heaters, 50 %", 1 / 2 * Sum(communal, p, EnumASNZSLoadKind.Laundry, EnumASNZSLoadKind.InstantaneousWaterHeater, EnumASNZSLoadKind.StorageWaterHeater))
            Add(result, p, "C1 (j)(ii)", "communal heating / airconditioning, 75 %", 3 / 4 * Sum(communal, p, EnumASNZSLoadKind.HeatingCooling, EnumASNZSLoadKind.Sauna, EnumASNZSLoadKind.ThermalStorageHeater))
            Add(result, p, "C1 (j)(iii)", "communal spa and swimming pool heaters", SpaPool(communal, p))

            ' communal (m)
            Add(result, p, "C1 (m)", "communal other equipment, by assessment", communal.Where(Function(i) (i.Kind = EnumASNZSLoadKind.Other OrElse i.Kind = EnumASNZSLoadKind.Cooking OrElse i.Kind = EnumASNZSLoadKind.SocketOutlet AndAlso i.SocketRating > 10) AndAlso i.PhaseAmps(p) > 10).Sum(Function(i) i.PhaseAmps(p) * i.AssessedFactor))
        End If

    End Sub

    Private Sub NonDomesticPhase(result As ASNZSDemandResult, onPhase As List(Of ASNZSDemandItem), all As List(Of ASNZSDemandItem), p As Integer, commercial As Boolean, voltage As Double)
        Dim columnNumber = If(commercial, " (Col. 3)", " (Col. 2)")

        ' Item (a)
        Add(result, p, "C2 (a)", "lighting", If(commercial, 1.0, 3 / 4) * Sum(onPhase, p, EnumASNZSLoadKind.Lighting, EnumASNZSLoadKind.OutdoorLighting))

        ' Item (b)(i)
        Dim nonHeatedSockets = onPhase.Where(Function(i) i.Kind = EnumASNZSLoadKind.SocketOutlet AndAlso i.SocketRating <= 10 AndAlso Not i.HeatedOrCooledArea).Sum(Function(i) i.Points)
        If nonHeatedSockets > 0 Then
            ' The first outlet counts 1000 VA and each further one 750 VA (commercial) or 400 VA.
            ' For example, 5 commercial outlets at 230 V give 4000 / 230 ≈ 17.39 A.
            Add(result, p, "C2 (b)(i)", nonHeatedSockets & " socket-outlets", (1000 + (nonHeatedSockets - 1) * If(commercial, 750, 400)) / voltage)
        End If

        ' Item (b)(ii)
        Dim heatedSockets = onPhase.Where(Function(i) i.Kind = EnumASNZSLoadKind.SocketOutlet AndAlso i.SocketRating <= 10 AndAlso i.HeatedOrCooledArea).Sum(Function(i) i.Points)
        If heatedSockets > 0 Then
            ' 100 VA for each outlet after the first. For example, 11 outlets at 230 V give 2000 /
            ' 230 ≈ 8.70 A.
            Add(result, p, "C2 (b)(ii)", heatedSockets & " socket-outlets, heated / cooled area", (1000 + (heatedSockets - 1) * 100) / voltage)
        End If

        ' Item (b)(iii)
        Dim socket15Amps = onPhase.Where(Function(i) i.Kind = EnumASNZSLoadKind.SocketOutlet AndAlso i.SocketRating > 10).SelectMany(Function(i) Enumerable.Repeat(i.SocketRating, Math.Max(i.Points, 1)))
        Add(result, p, "C2 (b)(iii)", "socket-outlets over 10 A" & columnNumber, Ranked(socket15Amps, 1, If(commercial, 3 / 4, 1 / 2)))

        ' Item (c)(i)
        Add(result, p, "C2 (c)(i)", "cooking, heating and cooling" & columnNumber, Ranked(onPhase.Where(Function(i) i.Kind = EnumASNZSLoadKind.Cooking OrElse i.Kind = EnumASNZSLoadKind.Laundry OrElse i.Kind = EnumASNZSLoadKind.HeatingCooling OrElse i.Kind = EnumASNZSLoadKind.InstantaneousWaterHeater).Select(Function(i) i.PhaseAmps(p)), 1, If(commercial, 3 / 4, 1 / 2)))

        ' Item (c)(ii)
        Add(result, p, "C2 (c)(ii)", "electric vehicle charging", Ranked(onPhase.Where(Function(i) i.Kind = EnumASNZSLoadKind.EVCharger).Select(Function(i) i.PhaseAmps(p)), 1, 3 / 4))

        ' Item (d)
        Dim motors = onPhase.Where(Function(i) i.Kind = EnumASNZSLoadKind.Motor).Select(Function(i) i.PhaseAmps(p))
        ' The commercial column ranks motors as 100 %, 75 %, then 50 %; the other column uses 100
        ' %, then 50 %.
        Add(result, p, "C2 (d)", "motors" & columnNumber, If(commercial, Ranked(motors, 1, 3 / 4, 1 / 2), Ranked(motors, 1, 1 / 2)))

        ' Item (e)
        Add(result, p, "C2 (e)", "lifts", Ranked(onPhase.Where(Function(i) i.Kind = EnumASNZSLoadKind.Lift).Select(Function(i) i.PhaseAmps(p)), 1.25, 3 / 4, 1 / 2))

        ' Item (f)(i)
        Add(result, p, "C2 (f)(i)", "fuel dispensing motors", Ranked(onPhase.Where(Function(i) i.Kind = EnumASNZSLoadKind.FuelDispensingMotor).Select(Function(i) i.PhaseAmps(p)), 1, 1 / 2, 1 / 4))

        ' Item (f)(ii)
        Add(result, p, "C2 (f)(ii)", "fuel dispensing lighting", Sum(onPhase, p, EnumASNZSLoadKind.FuelDispensingLighting))

        ' Item (g)
        Add(result, p, "C2 (g)", "thermal storage heating", Sum(onPhase, p, EnumASNZSLoadKind.StorageWaterHeater, EnumASNZSLoadKind.ThermalStorageHeater, EnumASNZSLoadKind.Spa, EnumASNZSLoadKind.SwimmingPool, EnumASNZSLoadKind.Sauna))

        ' Item (h)
        Add(result, p, "C2 (h)", "arc welding machines", WeldingOnPhase(all, p, EnumASNZSLoadKind.ArcWelder))

        Add(result, p, "C2 (h)", "resistance welding machines", WeldingOnPhase(all, p, EnumASNZSLoadKind.ResistanceWelder))

        ' Item (i)
        Dim xrays = all.Where(Function(i) i.Kind = EnumASNZSLoadKind.XRay)
        ' Only the single X-ray item with the heaviest phase, searched across all items, is
        ' counted. On a phase where it draws nothing, Add drops the zero line.
        Dim largestXRay = xrays.OrderByDescending(Function(i) i.MaxPhaseAmps).FirstOrDefault
        If largestXRay IsNot Nothing Then
            Add(result, p, "C2 (i)", "X-ray equipment, 50 % of the largest", 1 / 2 * largestXRay.PhaseAmps(p))
        End If

        ' Item (j)
        Add(result, p, "C2 (j)", "other equipment, by assessment", Sum(onPhase, p, EnumASNZSLoadKind.Other))
    End Sub

    Private Function WeldingOnPhase(all As List(Of ASNZSDemandItem), p As Integer, kind As EnumASNZSLoadKind) As Double
        Dim welders = all.Where(Function(i) i.Kind = kind).ToList
        If welders.Count = 0 Then Return 0

        Dim result As Double = 0

        If kind = EnumASNZSLoadKind.ArcWelder Then
            Dim ef = New Double() {1, 1, 0.85, 0.7, 0.6}

            ' Welders are ranked by their heaviest phase across all items, not by this phase's
            ' amps, so the order is the same on every phase. Factors are 100 % for the first two,
            ' then 85 % and 70 %, then 60 % for the fifth and any after it.
            Dim w = welders.OrderByDescending(Function(i) i.MaxPhaseAmps).ToList
            For i = 0 To w.Count - 1
                result += ef(Math.Min(i, ef.Length - 1)) * w(i).PhaseAmps(p)
            Next

            Return result
        Else

            ' Resistance welders are ranked by their largest per-phase demand after the type
            ' multiplier. The first gets 100 % and every later one 60 %.
            Dim w = welders.OrderByDescending(Function(i) Enumerable.Range(0, 3).Max(Function(ph) getASNZSResistanceWelderDemand(i, ph))).ToList
            For i = 0 To w.Count - 1
                result += If(i = 0, 1, 0.6) * getASNZSResistanceWelderDemand(w(i), p)
            Next

            Return result
        End If
    End Function
#End Region

#Region "Welding Equipment"

    ''' <summary>
    ''' Lookup depends on this ascending order of duty cycle.
    ''' </summary>
    Private ReadOnly _DutyCycleMultipliers As (Double, Double)() = {(5, 0.22), (7.5, 0.27), (10, 0.32), (15, 0.39), (20, 0.45), (25, 0.5), (30, 0.55), (40, 0.63), (50, 0.71)}

    ''' <summary>
    ''' Returns the welder demand multiplier based on duty cycle.
    ''' </summary>
    ''' <param name="dutyCycle">Percentage duty cycle, rated at 40 °C.</param>
    Public Function getASNZSWeldingDutyMultiplier(dutyCycle As Double) As Double
        For Each dcm In _DutyCycleMultipliers
            ' Pairs are (maximum duty %, multiplier) in ascending order, and the first row at or
            ' above the given duty cycle wins. For example, 12 % takes the 15 % row, 0.39. Zero or
            ' negative duty cycles give 0.22.
            If dutyCycle <= dcm.Item1 Then Return dcm.Item2
        Next

        ' Above 50 %, the multiplier is the square root of the duty fraction, capped at 1. For
        ' example, 64 % gives 0.8.
        Return Math.Min(1, Math.Sqrt(dutyCycle / 100))
    End Function


    ''' <summary>
    ''' Returns the resistance welder amps, based on the type in the item.
    ''' </summary>
    ''' <param name="item">A welder.</param>
    ''' <param name="phase">The item phase to evaluate.</param>
    Public Function getASNZSResistanceWelderDemand(item As ASNZSDemandItem, phase As Integer) As Double
        Select Case item.ResistanceWelding
            Case EnumASNZSResistanceWelding.VaryingAutomatic
                Return 0.7 * item.PhaseAmps(phase)
            Case EnumASNZSResistanceWelding.VaryingManual
                Return 0.5 * item.PhaseAmps(phase)
            Case Else
                ' Specific welders use the duty-cycle table instead of a fixed factor.
                Return getASNZSWeldingDutyMultiplier(item.DutyCycle) * item.PhaseAmps(phase)
        End Select
    End Function

    ''' <summary>
    ''' Resistance welding equipment type.
    ''' </summary>
    Public Enum EnumASNZSResistanceWelding
        ''' <summary>> 20 kVA, pedestal, gun, projection, or seam welding, Table C3.</summary>
        VaryingAutomatic
        ''' <summary>> 20 kVA, press welding, butt welding, flash welding, Table C3.</summary>
        VaryingManual
        ''' <summary>≤ 20 kVA, regardless of the equipment type, refer to the corresponding specific duty cycle table, Table C4.</summary>
        Specific
    End Enum

#End Region

#Region "Energy Demand"

    ''' <summary>ASNZS 3000 demand table types.
    ''' </summary>
    Public Enum EnumASNZSDemandTable As Integer
        Domestic
        Residential
        Commercial
    End Enum

    ''' <summary>ASNZS 3000 demand loads for Table 4.4 - Maximum demand, Classification of consumers loads for electrical energy consumption.
    ''' </summary>
    Public ReadOnly ASNZSEnergyDemand As (kind As String, load As String, a As Double, b As Double, c As Double)() = {
        ("Offices", "Light and power", 40, 60, 50),
        ("Offices", "Airconditioning - cooling", 30, 40, 35),
        ("Offices", "Airconditioning - reverse cycle", 20, 30, 25),
        ("Offices", "Airconditioning - zonal reheat", 40, 60, 50),
        ("Offices", "Airconditioning - variable volume", 20, 20, 20),
        ("Carparks", "Open air", 0, 10, 5),
        ("Carparks", "Open air - EV charging", 5, 15, 10),
        ("Carparks", "Basement", 10, 20, 15),
        ("Carparks", "Basement - EV charging", 10, 30, 20),
        ("Retail shops", "Light and power", 40, 100, 70),
        ("Retail shops", "Airconditioning", 20, 40, 30),
        ("Warehouses", "Light and power", 5, 15, 10),
        ("Warehouses", "Ventilation", 5, 5, 5),
        ("Light industrial", "Light and power", 10, 20, 15),
        ("Light industrial", "Ventilation", 10, 20, 15),
        ("Light industrial", "Airconditioning", 30, 50, 40),
        ("Taverns, licensed clubs", "Total", 60, 100, 80),
        ("Theatres", "Total", 80, 120, 100)}

    ''' <summary>
    ''' Demand current for the given type of an ASNZS 3000 consumer load.
    ''' </summary>
    ''' <param name="totalVA">Total VA</param>
    ''' <param name="phases">Number of supply phases.</param>
    ''' <param name="phaseVoltage">Per phase supply voltage.</param>
    Public Function getASNZSEnergyDemandCurrent(totalVA As Double, phases As Integer, Optional phaseVoltage As Double = 230.0) As Double
        ' Fewer than one phase is treated as one. For example, 23000 VA on 3 phases at 230 V gives
        ' 33.33 A.
        Return totalVA / (Math.Max(phases, 1) * phaseVoltage)
    End Function

    Public Function getASNZSSwitchboardDiversity(devices As Integer) As Double
        ' Zero or negative device counts get no diversity.
        If devices <= 1 Then
            Return 1
        ElseIf devices <= 3 Then
            Return 0.9
        ElseIf devices <= 5 Then
            Return 0.8
        ElseIf devices <= 9 Then
            Return 0.7
        Else
            Return 0.6
        End If
    End Function

    ''' <summary>Per-point contribution from AS/NZS 3000 Table C9 for points (lighting points and socket-outlets) connected to a final sub-circuit. Returns NaN if the slot is unconstrained; -1 if the configuration is non-compliant.</summary>
    ''' <param name="kind">0 = lighting, 2 = socket-outlets; other kinds are unconstrained.</param>
    ''' <param name="socketRating">Socket-outlet rating in amps: 10, 15 or 20.</param>
    ''' <param name="breaker">Final sub-circuit breaker rating in amps.</param>
    ''' <param name="csa">Conductor cross-sectional area in mm².</param>
    ''' <param name="tenAmpOneAmp">For 10 A socket-outlets, True for a contribution of 1 A, False for 2 A.</param>
    Public Function getASNZSTableC9Contribution(kind As Integer, socketRating As Double, breaker As Double, csa As Double, tenAmpOneAmp As Boolean) As Double
        Select Case kind
            Case 0 ' lighting points
                Return 0.5
            Case 2 ' socket-outlets; csa must be at least 2.5 mm²
                ' The conductor size is checked before the rating, so undersized conductors report
                ' -1 for every socket rating.
                If csa < 2.5 Then Return -1
                Select Case socketRating
                    Case 10
                        ' 10 A outlets need a breaker above 10 A.
                        If breaker <= 10 Then
                            Return -1
                        End If
                        ' The returned value is amps per point.
                        Return If(tenAmpOneAmp, 1, 2)
                    Case 15
                        If breaker < 16 Then Return -1
                        ' For example, two 15 A outlets on a 16 A breaker add up to 30 A, which
                        ' exceeds the rating.
                        If breaker < 20 Then Return 15
                        If breaker < 25 Then Return 12
                        If breaker < 32 Then Return 10
                        Return 8
                    Case 20
                        If breaker < 20 Then Return -1
                        If breaker < 25 Then Return 20
                        If breaker < 32 Then Return 18
                        Return 16
                End Select
        End Select
        ' Kinds other than 0 and 2, and socket ratings other than 10, 15 or 20, fall through to
        ' NaN and are skipped by the check.
        Return Double.NaN
    End Function

    ''' <summary>Checks the points connected to a final sub-circuit against AS/NZS 3000 Table C9. Sums points × per-point contribution and warns when a configuration is not permitted or the total exceeds the breaker rating.</summary>
    ''' <param name="points">(kind, socketRating, count) per layout connection — kind 0 = lighting, 2 = socket-outlets.</param>
    ''' <param name="breaker">Final sub-circuit breaker rating in amps.</param>
    ''' <param name="csa">Conductor cross-sectional area in mm².</param>
    ''' <param name="tenAmpOneAmp">For 10 A socket-outlets, True for a contribution of 1 A, False for 2 A.</param>
    ''' <returns>List of warning messages.</returns>
    Public Function checkASNZSTableC9(points As IEnumerable(Of (kind As Integer, socketRating As Double, points As Double)), breaker As Double, csa As Double, tenAmpOneAmp As Boolean) As List(Of String)
        Dim result As New List(Of String)
        ' A zero or negative breaker rating produces no warnings.
        If breaker <= 0 Then Return result

        Dim total As Double = 0
        Dim parts As New List(Of String)

        For Each p In points
            If p.points <= 0 Then Continue For
            Dim temp = getASNZSTableC9Contribution(p.kind, p.socketRating, breaker, csa, tenAmpOneAmp)
            If Double.IsNaN(temp) Then Continue For

            Dim label = If(p.kind = 0, "lighting points", p.socketRating & " A socket-outlets")
            If temp < 0 Then
                ' The conductor-size message applies only to socket-outlets, since lighting never
                ' returns -1.
                If csa < 2.5 AndAlso p.kind = 2 Then
                    result.Add("AS/NZS 3000 Table C9: " & label & " are not permitted on conductors smaller than 2.5 mm² (" & csa & " mm²)")
                Else
                    result.Add("AS/NZS 3000 Table C9: " & label & " are not permitted on a " & breaker & " A circuit-breaker")
                End If
                Continue For
            End If

            total += p.points * temp
            parts.Add(label & " " & p.points & " × " & temp & " A")
        Next

        ' The small tolerance stops a total exactly equal to the rating from warning. For example,
        ' 20 lighting points × 0.5 on a 10 A breaker gives exactly 10 A and no warning.
        If total > breaker + 0.000001 Then
            result.Add("AS/NZS 3000 Table C9: the points' contribution " & Math.Round(total, 2) & " A (" & String.Join(" + ", parts) & ") exceeds the " & breaker & " A circuit-breaker rating")
        End If

        Return result
    End Function

    ''' <summary>Socket-outlet design-current check from AS/NZS 3000. Returns a warning message when the per-outlet design current exceeds the socket-outlets' rating, otherwise null.</summary>
    ''' <param name="socketRating">Rated current of the socket-outlets, in amps.</param>
    ''' <param name="points">Number of socket-outlets the load amps are spread over.</param>
    ''' <param name="amps">Total design current of the load, in amps.</param>
    ''' <returns>Warning string or null.</returns>
    Public Function checkASNZSSocketOutletLoad(socketRating As Double, points As Double, amps As Double) As String
        ' Any non-positive input gives Nothing instead of a warning.
        If socketRating <= 0 OrElse points <= 0 OrElse amps <= 0 Then Return Nothing
        Dim perOutlet = amps / points
        ' For example, 32 A spread over 2 points of 15 A outlets is 16 A per outlet, which warns.
        If perOutlet > socketRating + 0.000001 Then
            Return "AS/NZS 3000: the design current per socket-outlet " & Math.Round(perOutlet, 2) & " A (Ib " & Math.Round(amps, 2) & " A / " & points & " points) exceeds the socket-outlets' " & socketRating & " A rating"
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the cooking demand current for the given watts per phase.
    ''' </summary>
    Public Function getASNZSCookingDemand(wattsPerPhase As Double) As Double
        ' Each band includes its upper limit. For example, exactly 8000 W gives 20 A.
        If wattsPerPhase <= 5000 Then
            Return 16
        ElseIf wattsPerPhase <= 8000 Then
            Return 20
        ElseIf wattsPerPhase <= 10000 Then
            Return 25
        ElseIf wattsPerPhase <= 13000 Then
            Return 32
        Else
            Return 40
        End If
    End Function


#End Region

End Module
