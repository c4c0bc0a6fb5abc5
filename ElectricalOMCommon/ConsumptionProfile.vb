''' <summary>
'''  contains the definition of the demand profile usage by the load/user.
'''  consists of week usage profile, month usage profile, yea.
''' </summary>
''' <remarks></remarks>
<Serializable>
Public Class ConsumptionProfile
    Public Property Description As String = "Profile"
    Public Property ID As String = ""
    Public Property WeekUsage As Double() = {100, 100, 100, 100, 100, 100, 100}
    Public Property MonthUsage As Double() = {100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100, 100}
    Public Property YearDayFactor As Double = 1
    ''' <summary>
    ''' Returns Description with Year Day Factor (i.e. total days in year) suffix
    ''' </summary>
    ''' <value>string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DescriptionWithYearDayFactor() As String
        Get
            Return Description & " (Days in year:" & DaysInYear & ")"
        End Get
    End Property
    ''' <summary>
    ''' Reads the stored YearDayFactor, so call CalcYearDayFactor after changing WeekUsage or
    ''' MonthUsage.
    ''' </summary>
    Public ReadOnly Property DaysInYear() As Double
        Get
            Return Math.Round(365 * YearDayFactor, 2)

        End Get
    End Property
    'YearDayFactor as the average day factor of the year... 
    '   the average day factor is calculate, for every month, as the total days of the month (per average multiplied by the factor of each month) divided by the total days of thr year (365/366)... the total factor of year can be greater than 1 or lee than 1
    '   the average week usage is calculated by average the usage factor of every day of the week(7 days). (Calculated as 0-1 at CalcYearDayFactor() sub) and then is divided by 7 in order to get 0-1
    'total YearDayFactor =  sum(months:total_days_of_each_month*month_factor) * sum(0-1 of every day) /365/7 .
    Public Sub New()

    End Sub
    ''' <summary>
    ''' MonthUsage needs at least 12 entries and WeekUsage at least 7. Percentages above 100 give a
    ''' factor over 1. Example: all months at 100, weekdays 100 and weekend 0 give 500/7/100 ≈ 0.714
    ''' when the month days total 365, and DaysInYear then shows 260.71.
    ''' </summary>
    Public Sub CalcYearDayFactor()
        Dim month_total_sum As Double = 0.0
        Dim week_total As Double = 0.0

        For month_index As Integer = 0 To 11
            Dim days_in_month As Integer = DaysInMonth(month_index)
            Dim usage_factor As Double = MonthUsage(month_index) / 100
            month_total_sum += days_in_month * usage_factor / 365
        Next
        For d As Integer = 0 To 6
            week_total += WeekUsage(d)
        Next

        week_total /= 7
        week_total /= 100

        YearDayFactor = month_total_sum * week_total
    End Sub

    ''' <summary>
    ''' The usage arrays are assigned by reference, so the clone shares them with this profile.
    ''' </summary>
    Public Function Clone() As ConsumptionProfile
        Dim newclone As New ConsumptionProfile()
        For Each p In Me.GetType().GetProperties()
            If p.CanRead AndAlso p.CanWrite Then
                newclone.GetType().GetProperty(p.Name).SetValue(newclone, p.GetValue(Me, Nothing), Nothing)
            End If
        Next
        Return newclone
    End Function

End Class
