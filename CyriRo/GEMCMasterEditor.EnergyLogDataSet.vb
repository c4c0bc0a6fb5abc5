' Builds a GEMCDataSet of energy-log statistics for a set of masters over a date range. Each
' master's EnergyLogs list is first trimmed in place to the range, then grouped by date and column
' index. Each group produces separate Min, Avg and Max rows in dtEnergyLog and one combined row in
' dtEnergyLogTotals. ByDay chooses whether groups and the range filter use each log's DateValue or
' its DateTimeValue. Afterwards each processed master's EnergyLogs is set to Nothing, so the
' caller must reload logs before asking for another range.
Partial Public Class GEMCMasterEditor
    Inherits Form

    ''' <summary>
    ''' Returns Nothing for a null or empty master list. Otherwise it returns a GEMCDataSet, which
    ''' has no rows if every master's EnergyLogs is Nothing or no log falls inside the range.
    ''' </summary>
    Private Function GetEnergyLogDataSet(_masters As List(Of GEMCMaster), _startdate As Date, _enddate As Date, ByDay As Boolean) As DataSet
        If _masters Is Nothing OrElse _masters.Count < 1 Then Return Nothing
        Dim MyDataSet As New GEMCDataSet

        ' The by-day branch keys both the filter and the grouping on DateValue. The Else branch
        ' repeats the same steps on DateTimeValue.
        If ByDay Then
            For Each m In _masters
                If Not m.EnergyLogs Is Nothing Then
                    ' Keeps only logs with _startdate <= DateValue < _enddate. With a start of 1
                    ' Jan and an end of 2 Jan, a log dated exactly 2 Jan is dropped. This changes
                    ' the caller's list, not a copy.
                    m.EnergyLogs.RemoveAll(Function(log) log.DateValue < _startdate OrElse log.DateValue >= _enddate)
                    ' Each distinct (DateValue, ColumnIndex) pair becomes one group. For example,
                    ' three logs for column 0 on the same date with values 10, 20 and 33 give a
                    ' Min of 10.
                    Dim LogMins = m.EnergyLogs _
                        .GroupBy(Function(log) (log.DateValue, log.ColumnIndex)) _
                        .Select(Function(group) New With {.DateValue = group.Key.DateValue, .ColumnIndex = group.Key.ColumnIndex, .Value = group.Min(Function(log) log.Value)}) _
                        .ToList()
                    For Each d In LogMins
                        Dim row As GEMCDataSet.dtEnergyLogRow = MyDataSet.dtEnergyLog.NewdtEnergyLogRow
                        row.SerialNo = m.Metcfg_Serial_Num
                        ' ColumnIndex is zero-based and is still used unchanged for the Meters
                        ' lookup below. Only the stored MeterIndex is shifted, so column 0 is
                        ' stored as 1.
                        row.MeterIndex = d.ColumnIndex + 1  ' we need 1 only here
                        row.LogDate = d.DateValue
                        ' Math.Round with 0 digits rounds midpoints to even, so 2.5 becomes 2 and
                        ' 3.5 becomes 4.
                        row.LogValue = Math.Round(d.Value, 0)
                        row.ValueType = "Min"
                        row.MasterDesc = m.ToString()
                        ' MeterDesc is left unset when Meters is Nothing or has no entry at this
                        ' column. This avoids an out-of-range index.
                        If Not m.Meters Is Nothing AndAlso m.Meters.Count > d.ColumnIndex Then
                            row.MeterDesc = m.Meters(d.ColumnIndex).M_Name
                        End If
                        MyDataSet.dtEnergyLog.AdddtEnergyLogRow(row)
                    Next
                    ' The same grouping is recomputed for each statistic. The Avg rows go into the
                    ' same dtEnergyLog table and are told apart only by ValueType. For the 10, 20,
                    ' 33 example the average is 21.
                    Dim LogAvgs = m.EnergyLogs _
                        .GroupBy(Function(log) (log.DateValue, log.ColumnIndex)) _
                        .Select(Function(group) New With {.DateValue = group.Key.DateValue, .ColumnIndex = group.Key.ColumnIndex, .Value = group.Average(Function(log) log.Value)}) _
                        .ToList()
                    For Each d In LogAvgs
                        Dim row As GEMCDataSet.dtEnergyLogRow = MyDataSet.dtEnergyLog.NewdtEnergyLogRow
                        row.SerialNo = m.Metcfg_Serial_Num
                        row.MeterIndex = d.ColumnIndex + 1  ' we need 1 only here
                        row.LogDate = d.DateValue
                        row.LogValue = Math.Round(d.Value, 0)
                        row.ValueType = "Avg"
                        row.MasterDesc = m.ToString()
                        If Not m.Meters Is Nothing AndAlso m.Meters.Count > d.ColumnIndex Then
                            row.MeterDesc = m.Meters(d.ColumnIndex).M_Name
                        End If
                        MyDataSet.dtEnergyLog.AdddtEnergyLogRow(row)
                    Next
                    ' The Max pass appends after all of this master's Min and Avg rows. The table
                    ' therefore holds rows ordered by statistic within each master, not
                    ' interleaved per date. In the example the Max is 33.
                    Dim LogMaxs = m.EnergyLogs _
                        .GroupBy(Function(log) (log.DateValue, log.ColumnIndex)) _
                        .Select(Function(group) New With {.DateValue = group.Key.DateValue, .ColumnIndex = group.Key.ColumnIndex, .Value = group.Max(Function(log) log.Value)}) _
                        .ToList()
                    For Each d In LogMaxs
                        Dim row As GEMCDataSet.dtEnergyLogRow = MyDataSet.dtEnergyLog.NewdtEnergyLogRow
                        row.SerialNo = m.Metcfg_Serial_Num
                        row.MeterIndex = d.ColumnIndex + 1  ' we need 1 only here
                        row.LogDate = d.DateValue
                        row.LogValue = Math.Round(d.Value, 0)
                        row.ValueType = "Max"
                        row.MasterDesc = m.ToString()
                        If Not m.Meters Is Nothing AndAlso m.Meters.Count > d.ColumnIndex Then
                            row.MeterDesc = m.Meters(d.ColumnIndex).M_Name
                        End If
                        MyDataSet.dtEnergyLog.AdddtEnergyLogRow(row)
                    Next
                    ' Computes all three statistics per group in one pass, giving a single row
                    ' with Min, Avg and Max columns. The example yields 10, 21 and 33 on one
                    ' dtEnergyLogTotals row.
                    Dim LogTotals = m.EnergyLogs _
                        .GroupBy(Function(log) (log.DateValue, log.ColumnIndex)) _
                        .Select(Function(group) New With {.DateValue = group.Key.DateValue, .ColumnIndex = group.Key.ColumnIndex, .MinValue = group.Min(Function(log) log.Value), .AvgValue = group.Average(Function(log) log.Value), .MaxValue = group.Max(Function(log) log.Value)}) _
                        .ToList()
                    For Each d In LogTotals
                        Dim row As GEMCDataSet.dtEnergyLogTotalsRow = MyDataSet.dtEnergyLogTotals.NewdtEnergyLogTotalsRow
                        row.SerialNo = m.Metcfg_Serial_Num
                        row.MeterIndex = d.ColumnIndex + 1  ' we need 1 only here
                        row.LogDate = d.DateValue
                        row.Min = Math.Round(d.MinValue, 0)
                        row.Avg = Math.Round(d.AvgValue, 0)
                        row.Max = Math.Round(d.MaxValue, 0)
                        row.MasterDesc = m.ToString()
                        If Not m.Meters Is Nothing AndAlso m.Meters.Count > d.ColumnIndex Then
                            row.MeterDesc = m.Meters(d.ColumnIndex).M_Name
                        End If
                        MyDataSet.dtEnergyLogTotals.AdddtEnergyLogTotalsRow(row)
                    Next
                    ' Releases the filtered logs once their rows are built. A later call with the
                    ' same masters skips this one, because the Nothing check above fails.
                    m.EnergyLogs = Nothing
                End If
            Next
        Else
            ' The same four passes as the by-day branch, but keyed on DateTimeValue. Several
            ' timestamps on one day therefore stay separate groups instead of being merged.
            For Each m In _masters
                If Not m.EnergyLogs Is Nothing Then
                    ' Uses the same half-open range as the by-day branch, compared against
                    ' DateTimeValue. A log stamped exactly at _enddate is excluded.
                    m.EnergyLogs.RemoveAll(Function(log) log.DateTimeValue < _startdate OrElse log.DateTimeValue >= _enddate)
                    Dim LogMins = m.EnergyLogs _
                        .GroupBy(Function(log) (log.DateTimeValue, log.ColumnIndex)) _
                        .Select(Function(group) New With {.DateValue = group.Key.DateTimeValue, .ColumnIndex = group.Key.ColumnIndex, .Value = group.Min(Function(log) log.Value)}) _
                        .ToList()
                    For Each d In LogMins
                        Dim row As GEMCDataSet.dtEnergyLogRow = MyDataSet.dtEnergyLog.NewdtEnergyLogRow
                        row.SerialNo = m.Metcfg_Serial_Num
                        ' As in the by-day branch, the stored index is one-based while the Meters
                        ' lookup below stays zero-based.
                        row.MeterIndex = d.ColumnIndex + 1
                        row.LogDate = d.DateValue
                        row.LogValue = Math.Round(d.Value, 0)
                        row.ValueType = "Min"
                        row.MasterDesc = m.ToString()
                        If Not m.Meters Is Nothing AndAlso m.Meters.Count > d.ColumnIndex Then
                            row.MeterDesc = m.Meters(d.ColumnIndex).M_Name
                        End If
                        MyDataSet.dtEnergyLog.AdddtEnergyLogRow(row)
                    Next
                    Dim LogAvgs = m.EnergyLogs _
                        .GroupBy(Function(log) (log.DateTimeValue, log.ColumnIndex)) _
                        .Select(Function(group) New With {.DateValue = group.Key.DateTimeValue, .ColumnIndex = group.Key.ColumnIndex, .Value = group.Average(Function(log) log.Value)}) _
                        .ToList()
                    For Each d In LogAvgs
                        Dim row As GEMCDataSet.dtEnergyLogRow = MyDataSet.dtEnergyLog.NewdtEnergyLogRow
                        row.SerialNo = m.Metcfg_Serial_Num
                        row.MeterIndex = d.ColumnIndex + 1
                        row.LogDate = d.DateValue
                        row.LogValue = Math.Round(d.Value, 0)
                        row.ValueType = "Avg"
                        row.MasterDesc = m.ToString()
                        If Not m.Meters Is Nothing AndAlso m.Meters.Count > d.ColumnIndex Then
                            row.MeterDesc = m.Meters(d.ColumnIndex).M_Name
                        End If
                        MyDataSet.dtEnergyLog.AdddtEnergyLogRow(row)
                    Next
                    Dim LogMaxs = m.EnergyLogs _
                        .GroupBy(Function(log) (log.DateTimeValue, log.ColumnIndex)) _
                        .Select(Function(group) New With {.DateValue = group.Key.DateTimeValue, .ColumnIndex = group.Key.ColumnIndex, .Value = group.Max(Function(log) log.Value)}) _
                        .ToList()
                    For Each d In LogMaxs
                        Dim row As GEMCDataSet.dtEnergyLogRow = MyDataSet.dtEnergyLog.NewdtEnergyLogRow
                        row.SerialNo = m.Metcfg_Serial_Num
                        row.MeterIndex = d.ColumnIndex + 1
                        row.LogDate = d.DateValue
                        row.LogValue = Math.Round(d.Value, 0)
                        row.ValueType = "Max"
                        row.MasterDesc = m.ToString()
                        If Not m.Meters Is Nothing AndAlso m.Meters.Count > d.ColumnIndex Then
                            row.MeterDesc = m.Meters(d.ColumnIndex).M_Name
                        End If
                        MyDataSet.dtEnergyLog.AdddtEnergyLogRow(row)
                    Next
                    ' One totals row per (DateTimeValue, ColumnIndex) group. Its Min, Avg and Max
                    ' use the same rounding as the separate rows, so both tables agree for each
                    ' group.
                    Dim LogTotals = m.EnergyLogs _
                        .GroupBy(Function(log) (log.DateTimeValue, log.ColumnIndex)) _
                        .Select(Function(group) New With {.DateValue = group.Key.DateTimeValue, .ColumnIndex = group.Key.ColumnIndex, .MinValue = group.Min(Function(log) log.Value), .AvgValue = group.Average(Function(log) log.Value), .MaxValue = group.Max(Function(log) log.Value)}) _
                        .ToList()
                    For Each d In LogTotals
                        Dim row As GEMCDataSet.dtEnergyLogTotalsRow = MyDataSet.dtEnergyLogTotals.NewdtEnergyLogTotalsRow
                        row.SerialNo = m.Metcfg_Serial_Num
                        row.MeterIndex = d.ColumnIndex + 1
                        row.LogDate = d.DateValue
                        row.Min = Math.Round(d.MinValue, 0)
                        row.Avg = Math.Round(d.AvgValue, 0)
                        row.Max = Math.Round(d.MaxValue, 0)
                        row.MasterDesc = m.ToString()
                        If Not m.Meters Is Nothing AndAlso m.Meters.Count > d.ColumnIndex Then
                            row.MeterDesc = m.Meters(d.ColumnIndex).M_Name
                        End If
                        MyDataSet.dtEnergyLogTotals.AdddtEnergyLogTotalsRow(row)
                    Next
                    ' Clears the logs here too, so after either branch every master that had logs
                    ' ends with EnergyLogs set to Nothing.
                    m.EnergyLogs = Nothing
                End If
            Next
        End If
        ' Both tables are filled in the same order that masters appear in _masters.
        Return MyDataSet
    End Function

End Class
