Partial Public Class db
    ''' <summary>
    ''' The board form of element.SkipReport: skipped when the board is unchecked for the reports,
    ''' or when existing parts are being skipped and this board is excluded from checks.
    ''' </summary>
    Public Function SkipReportDB(skip_existing As Boolean) As Boolean
        Return Me.ReportUnChecked OrElse (skip_existing AndAlso Me.ExcludeFromChecks)
    End Function

    ''' <summary>
    ''' True for the boards whose load may come from sub-circuits, a predefined load or load
    ''' densities of spaces (useDForPreDefineLoad 0, 1, 2): plain boards, not busbar trunking or
    ''' split boards, and switchboards only of kind "0" (the rule element's tree text uses for
    ''' showing the load type).
    ''' </summary>
    Public Function AllowSpaces() As Boolean
        If Me.BusBarTrunkingSection OrElse Me.BusBarTrunkingSystem OrElse Me.isSplitDB Then Return False
        Return Not Me.isSwitchboard OrElse Me.kind = "0"
    End Function

    ''' <summary>
    ''' The way figures of the board schedule, as text: "Total" the circuit ways of the board,
    ''' "Spare" the spare circuits (elements named ELEMENT_ of a spare type, not SPDs), "Empty" the
    ''' free ways (spare nodes no switchboard occupies) and "Spare_capacity_per" the free ways as a
    ''' percentage of the phase-ways in use, counted over the same nodes as the board schedule.
    ''' </summary>
    Public Function getWaySpareSpaceDetails() As Dictionary(Of String, String)
        Dim nodes As New List(Of Tree.TreeNode)
        db.SetNodes(Me, nodes, True, Nothing)
        Dim spare_ways As Integer = 0
        Dim empty_ways As Integer = 0
        Dim phase_ways As Integer = 0
        For Each nod In nodes
            If Not TypeOf nod Is element Then Continue For
            Dim el As element = CType(nod, element)
            phase_ways += el.type
            If TypeOf nod Is spare AndAlso Not DirectCast(nod, spare).OccupiedBySwitchboard Then
                empty_ways += 1
            ElseIf el.Name.StartsWith("ELEMENT_") AndAlso el.TypeElement IsNot Nothing AndAlso el.TypeElement.IsSpare AndAlso Not el.SPD Then
                spare_ways += 1
            End If
        Next
        Dim result As New Dictionary(Of String, String)
        result.Add("Total", CStr(Me.ways_value))
        result.Add("Spare", CStr(spare_ways))
        result.Add("Empty", CStr(empty_ways))
        result.Add("Spare_capacity_per", If(phase_ways = 0, "0", CStr(Math.Round(100 * empty_ways / phase_ways))))
        Return result
    End Function

    ''' <summary>The change of the board's voltage drop found by a calculation pass; each pass starts it at Nothing.</summary>
    Public VoltDropChange As Double?

    ''' <summary>
    ''' Set on a board changed from three phase to single phase (cleared by any other change of its type):
    ''' when the board is copied, each of its ways gives three.
    ''' </summary>
    Public Property ways_factor As Boolean
        Get
            Return _ways_factor
        End Get
        Set(value As Boolean)
            _ways_factor = value
        End Set
    End Property

    ''' <summary>
    ''' The load-density totals of the board's spaces, as text rounded to 2 places: 0 amps, 1 kW,
    ''' 2 kVA, 3 kVAr, 4 power factor, 5 the area of the W/m² spaces (m²) and 6 their load density
    ''' (W/m²). A board without spaces gives zeros.
    ''' </summary>
    Public Function getDensityTotals() As List(Of String)
        Dim w, vAr, amps, area, areaW As Double
        If SpaceRows IsNot Nothing Then
            For Each r As SpaceRow In SpaceRows
                If r.pf <= 0 Then Continue For
                w += r.W
                vAr += r.VAr
                amps += r.A
                If r.DensityMethod = SpaceRow.EnumDensityMethod.WattPerM2 Then
                    area += r.AreaOrUnits
                    areaW += r.W
                End If
            Next
        End If
        Dim va As Double = Math.Sqrt(w * w + vAr * vAr)
        Return New List(Of String) From {
            CStr(Math.Round(amps, 2)), CStr(Math.Round(w / 1000, 2)), CStr(Math.Round(va / 1000, 2)),
            CStr(Math.Round(vAr / 1000, 2)), CStr(Math.Round(If(va > 0, w / va, 1), 2)),
            CStr(Math.Round(area, 2)), CStr(Math.Round(If(area > 0, areaW / area, 0), 2))}
    End Function

    ''' <summary>
    ''' For a main panel whose overload protection is at the end point: True when it feeds a single
    ''' way at its own voltage and AC/DC kind that has a protective device (its own, or the
    ''' incomer of a board). endPointElement is that way and endPointValue its effective rating,
    ''' as the main incomer's overload rule in getInnEffective takes it.
    ''' </summary>
    Public Function CheckOverloadAtEndPointForMainPanel(ByRef endPointValue As Double, ByRef endPointElement As element) As Boolean
        endPointElement = Nothing
        If Not OverloadAtEndPoint OrElse Nodes.Count <> 1 Then Return False
        Dim child = TryCast(Nodes(0), element)
        If child Is Nothing OrElse child.VoltsPhase <> VoltsPhase OrElse child.DC <> DC Then Return False
        Dim childDb = TryCast(child, db)
        If Not child.useCPD AndAlso Not (childDb IsNot Nothing AndAlso childDb.useIncomerSC) Then Return False
        Dim voltStep As Double = VoltageStepForFaultLevel
        endPointValue = child.getInnEffective(child.Inn, Me, voltStep)
        If endPointValue <= 0 Then Return False
        endPointElement = child
        Return True
    End Function
    ''' <summary>
    ''' True for the boards whose load is summed from their circuits, so a diversity factor
    ''' (DF_L1..DF_L3) applies: the same boards as AllowSpaces (plain boards and switchboards of
    ''' kind "0", not busbar trunking or split boards).
    ''' </summary>
    Public Function AllowDiversity() As Boolean
        Return AllowSpaces()
    End Function
End Class
