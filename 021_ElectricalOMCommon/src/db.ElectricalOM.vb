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
End Class
