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
End Class
