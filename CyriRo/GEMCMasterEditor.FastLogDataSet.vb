' Builds a report DataSet from the fast-log readings of a list of masters, keeping only readings
' inside a date range. For each master that has logs, the readings outside the range are first
' removed from the master's own list. That same list is then grouped three times by (time key,
' meter index, phase index) to produce Min, Avg and Max rows in dtFastLog. The average rows are
' written a second time into dtFastLogTotals. The ByDay flag picks the time key: DateValue gives
' one group per day, and DateTimeValue gives one group per distinct timestamp. Once a master is
' processed its FastLogs is set to Nothing, so the call consumes the masters' log data and a
' second call over the same masters adds no rows for them.
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports CyriRo.GEMCMasterTable_V2


Partial Public Class GEMCMasterEditor
    Inherits Form

#Region "Reports"

#Region "DataSet Generation"

    ''' <summary>
    ''' Returns Nothing only when no masters are given. Otherwise it returns a GEMCDataSet, which
    ''' may hold no rows if every master's FastLogs is Nothing or ends up empty after filtering. The
    ''' masters passed in are changed: each list is pruned to the range and then released, so a
    ''' caller that still needs the raw readings must copy them before calling. Both ends of the
    ''' range are inclusive.
    ''' </summary>
    Private Function GetFastLogDataSet(_masters As List(Of GEMCMaster), _startdate As System.DateTime, _enddate As System.DateTime, ByDay As Boolean) As DataSet

        ' A null or empty list is the only path that returns Nothing, so a caller that binds the
        ' result must check for it before use.
        If IsNothing(_masters) OrElse _masters.Count < 1 Then Return Nothing

        ' A single typed dataset collects rows from every master, so rows from different masters
        ' share the same two tables and are told apart by SerialNo and MasterDesc.
        Dim fastlogds As New GEMCDataSet

        ' ByDay decides the key used for both the range filter and the grouping. The two branches
        ' are otherwise line for line the same, so a change to the row layout in one branch has to
        ' be copied into the other.
        If ByDay Then

            ' Masters are processed one at a time, and each master's list is dropped at the end of
            ' its own pass, before the next master's logs are read.
            For Each master As GEMCMaster In _masters
                ' A master whose FastLogs is Nothing adds no rows and is left unchanged. This
                ' includes a master already passed through this method.
                If Not IsNothing(master.FastLogs) Then
                    ' RemoveAll edits the master's own list in place, so all three groupings below
                    ' see the same filtered set. A log whose DateValue equals _startdate or
                    ' _enddate is kept, because only strictly earlier or later values are removed.
                    master.FastLogs.RemoveAll(Function(log) log.DateValue < _startdate OrElse log.DateValue > _enddate)
                    ' Grouping on a value tuple puts logs with equal date, meter index and phase
                    ' index into one group, since tuples compare part by part. GroupBy never
                    ' yields an empty group, so Min cannot fail for lack of elements. Example:
                    ' three logs for meter 1, phase 2 on one day with Amps 10, 12 and 17 form one
                    ' group whose Amps minimum is 10.
                    Dim dailyMins = master.FastLogs _
                        .GroupBy(Function(log) (log.DateValue, log.MeterIndex, log.PhaseIndex)) _
                        .Select(Function(group) New With {
                                group.Key.DateValue,
                                group.Key.MeterIndex,
                                group.Key.PhaseIndex,
                                .PhaseVolts = group.Min(Function(log) log.PhaseVolts),
                                .LineVolts = group.Min(Function(log) log.LineVolts),
                                .Amps = group.Min(Function(log) log.Amps),
                                .kW = group.Min(Function(log) log.kW),
                                .kVA = group.Min(Function(log) log.kVA),
                                .kVAr = group.Min(Function(log) log.kVAr),
                                .PeakAmps = group.Min(Function(log) log.PeakAmps),
                                .PowerFactor = group.Min(Function(log) log.PowerFactor),
                                .System_kW = group.Min(Function(log) log.System_kW),
                                .System_kVA = group.Min(Function(log) log.System_kVA),
                                .System_kVAr = group.Min(Function(log) log.System_kVAr),
                                .System_kWDemand = group.Min(Function(log) log.System_kWDemand),
                                .System_PowerFactor = group.Min(Function(log) log.System_PowerFactor),
                                .System_NeutralCurrent = group.Min(Function(log) log.System_NeutralCurrent),
                                .AmpsDemand = group.Min(Function(log) log.AmpsDemand),
                                .VoltsDemand = group.Min(Function(log) log.VoltsDemand),
                                .PeakVolts = group.Min(Function(log) log.PeakVolts),
                                .Frequency = group.Min(Function(log) log.Frequency),
                                .System_kVADemand = group.Min(Function(log) log.System_kVADemand),
                                .System_kVArDemand = group.Min(Function(log) log.System_kVArDemand),
                                .System_PeakHoldkWDemand = group.Min(Function(log) log.System_PeakHoldkWDemand),
                                .System_PeakHoldkVADemand = group.Min(Function(log) log.System_PeakHoldkVADemand),
                                .System_PeakHoldkVArDemand = group.Min(Function(log) log.System_PeakHoldkVArDemand),
                                .System_Frequency = group.Min(Function(log) log.System_Frequency)
                            }).ToList()

                    ' One dtFastLog row is written per group, and groups come out in the order in
                    ' which each key first appears in FastLogs.
                    For Each log In dailyMins
                        ' NewdtFastLogRow gives a detached row with the table's columns. It only
                        ' joins the table when AdddtFastLogRow runs at the end of the loop body,
                        ' so every column must be filled before that call.
                        Dim newdt As GEMCDataSet.dtFastLogRow = fastlogds.dtFastLog.NewdtFastLogRow
                        ' SerialNo and MasterDesc are what tie the row to its master, because
                        ' MeterIndex and Phase come only from the group key.
                        newdt.SerialNo = master.Metcfg_Serial_Num
                        ' MeterIndex and Phase are copied from the group key. Together with
                        ' LogDate and ValueType they are the columns that distinguish rows from
                        ' the same master.
                        newdt.MeterIndex = log.MeterIndex
                        newdt.Phase = log.PhaseIndex
                        ' In this branch LogDate holds the per-day DateValue shared by every log
                        ' in the group.
                        newdt.LogDate = log.DateValue
                        ' Every reading is rounded to a whole number. With zero digits, Math.Round
                        ' sends a value exactly halfway between two integers to the even one, so
                        ' 10.5 becomes 10 and 11.5 becomes 12; a minimum taken from whole readings
                        ' such as 10 is stored unchanged.
                        newdt.PhaseVolts = Math.Round(log.PhaseVolts, 0)
                        newdt.LineVolts = Math.Round(log.LineVolts, 0)
                        newdt.Amps = Math.Round(log.Amps, 0)
                        newdt.kW = Math.Round(log.kW, 0)
                        newdt.kVA = Math.Round(log.kVA, 0)
                        newdt.kVAr = Math.Round(log.kVAr, 0)
                        newdt.PeakAmps = Math.Round(log.PeakAmps, 0)
                        newdt.PowerFactor = Math.Round(log.PowerFactor, 0)
                        newdt.System_kW = Math.Round(log.System_kW, 0)
                        newdt.System_kVA = Math.Round(log.System_kVA, 0)
                        newdt.System_kVAr = Math.Round(log.System_kVAr, 0)
                        newdt.System_kWDemand = Math.Round(log.System_kWDemand, 0)
                        newdt.System_PowerFactor = Math.Round(log.System_PowerFactor, 0)
                        newdt.System_NeutralCurrent = Math.Round(log.System_NeutralCurrent, 0)
                        newdt.AmpsDemand = Math.Round(log.AmpsDemand, 0)
                        newdt.VoltsDemand = Math.Round(log.VoltsDemand, 0)
                        newdt.PeakVolts = Math.Round(log.PeakVolts, 0)
                        newdt.Frequency = Math.Round(log.Frequency, 0)
                        newdt.System_kVADemand = Math.Round(log.System_kVADemand, 0)
                        newdt.System_kVArDemand = Math.Round(log.System_kVArDemand, 0)
                        newdt.System_PeakHoldkWDemand = Math.Round(log.System_PeakHoldkWDemand, 0)
                        newdt.System_PeakHoldkVADemand = Math.Round(log.System_PeakHoldkVADemand, 0)
                        newdt.System_PeakHoldkVArDemand = Math.Round(log.System_PeakHoldkVArDemand, 0)
                        newdt.System_Frequency = Math.Round(log.System_Frequency, 0)
                        ' ValueType is the only column that separates the Min, Avg and Max rows
                        ' that share the same key in dtFastLog.
                        newdt.ValueType = "Min"
                        ' MasterDesc takes the master's ToString, so the report text follows
                        ' whatever that method returns.
                        newdt.MasterDesc = master.ToString
                        ' MeterDesc is set only when the master has a Meters list and one of its
                        ' entries has an M_Index equal to the group's MeterIndex. If several
                        ' entries share that index, the first in list order supplies the name.
                        If Not IsNothing(master.Meters) Then
                            Dim mtr As GEMCMaster.GEMCMeter = master.Meters.FirstOrDefault(Function(meter) meter.M_Index = log.MeterIndex)
                            ' When no meter matches, the assignment is skipped and the column
                            ' keeps a new row's default. The row is still added, just without a
                            ' meter name.
                            If Not IsNothing(mtr) Then newdt.MeterDesc = mtr.M_Name
                        End If
                        ' Rows are added as they are built, so for each master the table receives
                        ' all Min rows, then all Avg rows, then all Max rows.
                        fastlogds.dtFastLog.AdddtFastLogRow(newdt)
                    Next


                    ' The same filtered list is grouped again with the same key, so these groups
                    ' match the Min groups one to one and in the same order. Average yields a
                    ' fractional result: Amps 10, 12 and 17 average to 13, while Amps 10 and 11
                    ' average to 10.5.
                    Dim dailyAvgs = master.FastLogs _
                        .GroupBy(Function(log) (log.DateValue, log.MeterIndex, log.PhaseIndex)) _
                        .Select(Function(group) New With {
                                 group.Key.DateValue,
                                 group.Key.MeterIndex,
                                 group.Key.PhaseIndex,
                                 .PhaseVolts = group.Average(Function(log) log.PhaseVolts),
                                 .LineVolts = group.Average(Function(log) log.LineVolts),
                                 .Amps = group.Average(Function(log) log.Amps),
                                 .kW = group.Average(Function(log) log.kW),
                                 .kVA = group.Average(Function(log) log.kVA),
                                 .kVAr = group.Average(Function(log) log.kVAr),
                                 .PeakAmps = group.Average(Function(log) log.PeakAmps),
                                 .PowerFactor = group.Average(Function(log) log.PowerFactor),
                                 .System_kW = group.Average(Function(log) log.System_kW),
                                 .System_kVA = group.Average(Function(log) log.System_kVA),
                                 .System_kVAr = group.Average(Function(log) log.System_kVAr),
                                 .System_kWDemand = group.Average(Function(log) log.System_kWDemand),
                                 .System_PowerFactor = group.Average(Function(log) log.System_PowerFactor),
                                 .System_NeutralCurrent = group.Average(Function(log) log.System_NeutralCurrent),
                                 .AmpsDemand = group.Average(Function(log) log.AmpsDemand),
                                 .VoltsDemand = group.Average(Function(log) log.VoltsDemand),
                                 .PeakVolts = group.Average(Function(log) log.PeakVolts),
                                 .Frequency = group.Average(Function(log) log.Frequency),
                                 .System_kVADemand = group.Average(Function(log) log.System_kVADemand),
                                 .System_kVArDemand = group.Average(Function(log) log.System_kVArDemand),
                                 .System_PeakHoldkWDemand = group.Average(Function(log) log.System_PeakHoldkWDemand),
                                 .System_PeakHoldkVADemand = group.Average(Function(log) log.System_PeakHoldkVADemand),
                                 .System_PeakHoldkVArDemand = group.Average(Function(log) log.System_PeakHoldkVArDemand),
                                 .System_Frequency = group.Average(Function(log) log.System_Frequency)
                             }).ToList()


                    ' Averages are rounded with the same rule, so the 10.5 from the example above
                    ' is stored as 10 and 13 stays 13.
                    For Each log In dailyAvgs
                        ' Each Avg row is a new row in the same dtFastLog table as the Min rows,
                        ' not an update of them.
                        Dim newdt As GEMCDataSet.dtFastLogRow = fastlogds.dtFastLog.NewdtFastLogRow
                        newdt.SerialNo = master.Metcfg_Serial_Num
                        newdt.MeterIndex = log.MeterIndex
                        newdt.Phase = log.PhaseIndex
                        ' LogDate, MeterIndex and Phase equal those of the matching Min row
                        ' because both come from identical group keys.
                        newdt.LogDate = log.DateValue
                        newdt.PhaseVolts = Math.Round(log.PhaseVolts, 0)
                        newdt.LineVolts = Math.Round(log.LineVolts, 0)
                        newdt.Amps = Math.Round(log.Amps, 0)
                        newdt.kW = Math.Round(log.kW, 0)
                        newdt.kVA = Math.Round(log.kVA, 0)
                        newdt.kVAr = Math.Round(log.kVAr, 0)
                        newdt.PeakAmps = Math.Round(log.PeakAmps, 0)
                        newdt.PowerFactor = Math.Round(log.PowerFactor, 0)
                        newdt.System_kW = Math.Round(log.System_kW, 0)
                        newdt.System_kVA = Math.Round(log.System_kVA, 0)
                        newdt.System_kVAr = Math.Round(log.System_kVAr, 0)
                        newdt.System_kWDemand = Math.Round(log.System_kWDemand, 0)
                        newdt.System_PowerFactor = Math.Round(log.System_PowerFactor, 0)
                        newdt.System_NeutralCurrent = Math.Round(log.System_NeutralCurrent, 0)
                        newdt.AmpsDemand = Math.Round(log.AmpsDemand, 0)
                        newdt.VoltsDemand = Math.Round(log.VoltsDemand, 0)
                        newdt.PeakVolts = Math.Round(log.PeakVolts, 0)
                        newdt.Frequency = Math.Round(log.Frequency, 0)
                        newdt.System_kVADemand = Math.Round(log.System_kVADemand, 0)
                        newdt.System_kVArDemand = Math.Round(log.System_kVArDemand, 0)
                        newdt.System_PeakHoldkWDemand = Math.Round(log.System_PeakHoldkWDemand, 0)
                        newdt.System_PeakHoldkVADemand = Math.Round(log.System_PeakHoldkVADemand, 0)
                        newdt.System_PeakHoldkVArDemand = Math.Round(log.System_PeakHoldkVArDemand, 0)
                        newdt.System_Frequency = Math.Round(log.System_Frequency, 0)
                        ' Apart from ValueType and the readings, an Avg row carries the same key
                        ' and description columns as the Min row for the same group.
                        newdt.ValueType = "Avg"
                        newdt.MasterDesc = master.ToString
                        If Not IsNothing(master.Meters) Then
                            ' The meter list is searched again for every row, so each master's
                            ' meter names are looked up once per group in every pass.
                            Dim mtr As GEMCMaster.GEMCMeter = master.Meters.FirstOrDefault(Function(meter) meter.M_Index = log.MeterIndex)
                            If Not IsNothing(mtr) Then newdt.MeterDesc = mtr.M_Name
                        End If
                        fastlogds.dtFastLog.AdddtFastLogRow(newdt)
                    Next


                    ' The third grouping of the same list gives maxima: Amps 10, 12 and 17 give
                    ' 17. For any group Min ≤ Avg ≤ Max, and the order survives rounding because
                    ' rounding never swaps two values.
                    Dim dailyMaxs = master.FastLogs _
                        .GroupBy(Function(log) (log.DateValue, log.MeterIndex, log.PhaseIndex)) _
                        .Select(Function(group) New With {
                                  group.Key.DateValue,
                                  group.Key.MeterIndex,
                                  group.Key.PhaseIndex,
                                  .PhaseVolts = group.Max(Function(log) log.PhaseVolts),
                                  .LineVolts = group.Max(Function(log) log.LineVolts),
                                  .Amps = group.Max(Function(log) log.Amps),
                                  .kW = group.Max(Function(log) log.kW),
                                  .kVA = group.Max(Function(log) log.kVA),
                                  .kVAr = group.Max(Function(log) log.kVAr),
                                  .PeakAmps = group.Max(Function(log) log.PeakAmps),
                                  .PowerFactor = group.Max(Function(log) log.PowerFactor),
                                  .System_kW = group.Max(Function(log) log.System_kW),
                                  .System_kVA = group.Max(Function(log) log.System_kVA),
                                  .System_kVAr = group.Max(Function(log) log.System_kVAr),
                                  .System_kWDemand = group.Max(Function(log) log.System_kWDemand),
                                  .System_PowerFactor = group.Max(Function(log) log.System_PowerFactor),
                                  .System_NeutralCurrent = group.Max(Function(log) log.System_NeutralCurrent),
                                  .AmpsDemand = group.Max(Function(log) log.AmpsDemand),
                                  .VoltsDemand = group.Max(Function(log) log.VoltsDemand),
                                  .PeakVolts = group.Max(Function(log) log.PeakVolts),
                                  .Frequency = group.Max(Function(log) log.Frequency),
                                  .System_kVADemand = group.Max(Function(log) log.System_kVADemand),
                                  .System_kVArDemand = group.Max(Function(log) log.System_kVArDemand),
                                  .System_PeakHoldkWDemand = group.Max(Function(log) log.System_PeakHoldkWDemand),
                                  .System_PeakHoldkVADemand = group.Max(Function(log) log.System_PeakHoldkVADemand),
                                  .System_PeakHoldkVArDemand = group.Max(Function(log) log.System_PeakHoldkVArDemand),
                                  .System_Frequency = group.Max(Function(log) log.System_Frequency)
                              }).ToList()

                    ' Max rows complete the three rows written per key into dtFastLog.
                    For Each log In dailyMaxs
                        Dim newdt As GEMCDataSet.dtFastLogRow = fastlogds.dtFastLog.NewdtFastLogRow
                        newdt.SerialNo = master.Metcfg_Serial_Num
                        newdt.MeterIndex = log.MeterIndex
                        newdt.Phase = log.PhaseIndex
                        newdt.LogDate = log.DateValue
                        ' Maxima are rounded in the same way as minima and averages, so all three
                        ' rows of a key use whole-number readings.
                        newdt.PhaseVolts = Math.Round(log.PhaseVolts, 0)
                        newdt.LineVolts = Math.Round(log.LineVolts, 0)
                        newdt.Amps = Math.Round(log.Amps, 0)
                        newdt.kW = Math.Round(log.kW, 0)
                        newdt.kVA = Math.Round(log.kVA, 0)
                        newdt.kVAr = Math.Round(log.kVAr, 0)
                        newdt.PeakAmps = Math.Round(log.PeakAmps, 0)
                        newdt.PowerFactor = Math.Round(log.PowerFactor, 0)
                        newdt.System_kW = Math.Round(log.System_kW, 0)
                        newdt.System_kVA = Math.Round(log.System_kVA, 0)
                        newdt.System_kVAr = Math.Round(log.System_kVAr, 0)
                        newdt.System_kWDemand = Math.Round(log.System_kWDemand, 0)
                        newdt.System_PowerFactor = Math.Round(log.System_PowerFactor, 0)
                        newdt.System_NeutralCurrent = Math.Round(log.System_NeutralCurrent, 0)
                        newdt.AmpsDemand = Math.Round(log.AmpsDemand, 0)
                        newdt.VoltsDemand = Math.Round(log.VoltsDemand, 0)
                        newdt.PeakVolts = Math.Round(log.PeakVolts, 0)
                        newdt.Frequency = Math.Round(log.Frequency, 0)
                        newdt.System_kVADemand = Math.Round(log.System_kVADemand, 0)
                        newdt.System_kVArDemand = Math.Round(log.System_kVArDemand, 0)
                        newdt.System_PeakHoldkWDemand = Math.Round(log.System_PeakHoldkWDemand, 0)
                        newdt.System_PeakHoldkVADemand = Math.Round(log.System_PeakHoldkVADemand, 0)
                        newdt.System_PeakHoldkVArDemand = Math.Round(log.System_PeakHoldkVArDemand, 0)
                        newdt.System_Frequency = Math.Round(log.System_Frequency, 0)
                        ' Consumers of dtFastLog select a statistic by filtering on the strings
                        ' Min, Avg and Max set in these loops.
                        newdt.ValueType = "Max"
                        newdt.MasterDesc = master.ToString
                        If Not IsNothing(master.Meters) Then
                            Dim mtr As GEMCMaster.GEMCMeter = master.Meters.FirstOrDefault(Function(meter) meter.M_Index = log.MeterIndex)
                            If Not IsNothing(mtr) Then newdt.MeterDesc = mtr.M_Name
                        End If
                        fastlogds.dtFastLog.AdddtFastLogRow(newdt)
                    Next


                    ' The averages are written a second time, into dtFastLogTotals, one row per
                    ' group. Reusing the dailyAvgs list avoids a fourth grouping and guarantees
                    ' the totals match the Avg rows exactly.
                    For Each log In dailyAvgs
                        ' dtFastLogTotals rows get the same key and rounded average readings as
                        ' the Avg rows in dtFastLog, but no ValueType is assigned to them.
                        Dim newdt As GEMCDataSet.dtFastLogTotalsRow = fastlogds.dtFastLogTotals.NewdtFastLogTotalsRow
                        newdt.SerialNo = master.Metcfg_Serial_Num
                        newdt.MeterIndex = log.MeterIndex
                        newdt.Phase = log.PhaseIndex
                        newdt.LogDate = log.DateValue
                        ' The rounding here repeats that of the Avg rows, so a totals row and its
                        ' Avg row hold identical readings, for example 10 for averaged Amps of
                        ' 10.5.
                        newdt.PhaseVolts = Math.Round(log.PhaseVolts, 0)
                        newdt.LineVolts = Math.Round(log.LineVolts, 0)
                        newdt.Amps = Math.Round(log.Amps, 0)
                        newdt.kW = Math.Round(log.kW, 0)
                        newdt.kVA = Math.Round(log.kVA, 0)
                        newdt.kVAr = Math.Round(log.kVAr, 0)
                        newdt.PeakAmps = Math.Round(log.PeakAmps, 0)
                        newdt.PowerFactor = Math.Round(log.PowerFactor, 0)
                        newdt.System_kW = Math.Round(log.System_kW, 0)
                        newdt.System_kVA = Math.Round(log.System_kVA, 0)
                        newdt.System_kVAr = Math.Round(log.System_kVAr, 0)
                        newdt.System_kWDemand = Math.Round(log.System_kWDemand, 0)
                        newdt.System_PowerFactor = Math.Round(log.System_PowerFactor, 0)
                        newdt.System_NeutralCurrent = Math.Round(log.System_NeutralCurrent, 0)
                        newdt.AmpsDemand = Math.Round(log.AmpsDemand, 0)
                        newdt.VoltsDemand = Math.Round(log.VoltsDemand, 0)
                        newdt.PeakVolts = Math.Round(log.PeakVolts, 0)
                        newdt.Frequency = Math.Round(log.Frequency, 0)
                        newdt.System_kVADemand = Math.Round(log.System_kVADemand, 0)
                        newdt.System_kVArDemand = Math.Round(log.System_kVArDemand, 0)
                        newdt.System_PeakHoldkWDemand = Math.Round(log.System_PeakHoldkWDemand, 0)
                        newdt.System_PeakHoldkVADemand = Math.Round(log.System_PeakHoldkVADemand, 0)
                        newdt.System_PeakHoldkVArDemand = Math.Round(log.System_PeakHoldkVArDemand, 0)
                        newdt.System_Frequency = Math.Round(log.System_Frequency, 0)
                        ' Master and meter descriptions are filled exactly as for dtFastLog, so
                        ' the two tables can be matched on these columns as well as on SerialNo,
                        ' MeterIndex, Phase and LogDate.
                        newdt.MasterDesc = master.ToString
                        If Not IsNothing(master.Meters) Then
                            Dim mtr As GEMCMaster.GEMCMeter = master.Meters.FirstOrDefault(Function(meter) meter.M_Index = log.MeterIndex)
                            If Not IsNothing(mtr) Then newdt.MeterDesc = mtr.M_Name
                        End If
                        ' Totals rows go into their own table, which keeps them apart from the
                        ' Min, Avg and Max rows in dtFastLog.
                        fastlogds.dtFastLogTotals.AdddtFastLogTotalsRow(newdt)
                    Next

                    'clear logs from the masters to free up some memory
                    master.FastLogs = Nothing
                End If
            Next

        Else
            ' Without ByDay each distinct DateTimeValue is its own key, so readings are merged
            ' only when they share the exact timestamp, meter and phase.
            For Each master As GEMCMaster In _masters
                ' As in the ByDay branch, a master with no FastLogs list adds nothing and keeps
                ' its state.
                If Not IsNothing(master.FastLogs) Then
                    ' The range test uses DateTimeValue here, so the time of day in _startdate and
                    ' _enddate decides which logs remain. A log stamped exactly at either end is
                    ' kept.
                    master.FastLogs.RemoveAll(Function(log) log.DateTimeValue < _startdate OrElse log.DateTimeValue > _enddate)
                    ' The tuple key uses DateTimeValue, and the anonymous type renames it to
                    ' DateValue so the row code below can read log.DateValue in both branches.
                    ' Example: two logs for meter 3, phase 1 at the same timestamp with kW 40 and
                    ' 44 form one group with minimum 40.
                    Dim dailyMins = master.FastLogs _
                        .GroupBy(Function(log) (log.DateTimeValue, log.MeterIndex, log.PhaseIndex)) _
                        .Select(Function(group) New With {
                                .DateValue = group.Key.DateTimeValue,
                                group.Key.MeterIndex,
                                group.Key.PhaseIndex,
                                .PhaseVolts = group.Min(Function(log) log.PhaseVolts),
                                .LineVolts = group.Min(Function(log) log.LineVolts),
                                .Amps = group.Min(Function(log) log.Amps),
                                .kW = group.Min(Function(log) log.kW),
                                .kVA = group.Min(Function(log) log.kVA),
                                .kVAr = group.Min(Function(log) log.kVAr),
                                .PeakAmps = group.Min(Function(log) log.PeakAmps),
                                .PowerFactor = group.Min(Function(log) log.PowerFactor),
                                .System_kW = group.Min(Function(log) log.System_kW),
                                .System_kVA = group.Min(Function(log) log.System_kVA),
                                .System_kVAr = group.Min(Function(log) log.System_kVAr),
                                .System_kWDemand = group.Min(Function(log) log.System_kWDemand),
                                .System_PowerFactor = group.Min(Function(log) log.System_PowerFactor),
                                .System_NeutralCurrent = group.Min(Function(log) log.System_NeutralCurrent),
                                .AmpsDemand = group.Min(Function(log) log.AmpsDemand),
                                .VoltsDemand = group.Min(Function(log) log.VoltsDemand),
                                .PeakVolts = group.Min(Function(log) log.PeakVolts),
                                .Frequency = group.Min(Function(log) log.Frequency),
                                .System_kVADemand = group.Min(Function(log) log.System_kVADemand),
                                .System_kVArDemand = group.Min(Function(log) log.System_kVArDemand),
                                .System_PeakHoldkWDemand = group.Min(Function(log) log.System_PeakHoldkWDemand),
                                .System_PeakHoldkVADemand = group.Min(Function(log) log.System_PeakHoldkVADemand),
                                .System_PeakHoldkVArDemand = group.Min(Function(log) log.System_PeakHoldkVArDemand),
                                .System_Frequency = group.Min(Function(log) log.System_Frequency)
                            }).ToList()

                    ' The row layout matches the ByDay branch. When a timestamp key holds a single
                    ' log, its Min, Avg and Max equal that log's values, so the three rows differ
                    ' only in ValueType.
                    For Each log In dailyMins
                        Dim newdt As GEMCDataSet.dtFastLogRow = fastlogds.dtFastLog.NewdtFastLogRow
                        newdt.SerialNo = master.Metcfg_Serial_Num
                        newdt.MeterIndex = log.MeterIndex
                        newdt.Phase = log.PhaseIndex
                        ' LogDate receives DateTimeValue through the renamed DateValue property,
                        ' so the row keeps the time of day.
                        newdt.LogDate = log.DateValue
                        ' Rounding here follows the same midpoint-to-even rule, so a kW minimum of
                        ' 40 stays 40.
                        newdt.PhaseVolts = Math.Round(log.PhaseVolts, 0)
                        newdt.LineVolts = Math.Round(log.LineVolts, 0)
                        newdt.Amps = Math.Round(log.Amps, 0)
                        newdt.kW = Math.Round(log.kW, 0)
                        newdt.kVA = Math.Round(log.kVA, 0)
                        newdt.kVAr = Math.Round(log.kVAr, 0)
                        newdt.PeakAmps = Math.Round(log.PeakAmps, 0)
                        newdt.PowerFactor = Math.Round(log.PowerFactor, 0)
                        newdt.System_kW = Math.Round(log.System_kW, 0)
                        newdt.System_kVA = Math.Round(log.System_kVA, 0)
                        newdt.System_kVAr = Math.Round(log.System_kVAr, 0)
                        newdt.System_kWDemand = Math.Round(log.System_kWDemand, 0)
                        newdt.System_PowerFactor = Math.Round(log.System_PowerFactor, 0)
                        newdt.System_NeutralCurrent = Math.Round(log.System_NeutralCurrent, 0)
                        newdt.AmpsDemand = Math.Round(log.AmpsDemand, 0)
                        newdt.VoltsDemand = Math.Round(log.VoltsDemand, 0)
                        newdt.PeakVolts = Math.Round(log.PeakVolts, 0)
                        newdt.Frequency = Math.Round(log.Frequency, 0)
                        newdt.System_kVADemand = Math.Round(log.System_kVADemand, 0)
                        newdt.System_kVArDemand = Math.Round(log.System_kVArDemand, 0)
                        newdt.System_PeakHoldkWDemand = Math.Round(log.System_PeakHoldkWDemand, 0)
                        newdt.System_PeakHoldkVADemand = Math.Round(log.System_PeakHoldkVADemand, 0)
                        newdt.System_PeakHoldkVArDemand = Math.Round(log.System_PeakHoldkVArDemand, 0)
                        newdt.System_Frequency = Math.Round(log.System_Frequency, 0)
                        ' These Min rows are the first of the three kinds written for this master
                        ' in the per-timestamp branch.
                        newdt.ValueType = "Min"
                        newdt.MasterDesc = master.ToString
                        If Not IsNothing(master.Meters) Then
                            Dim mtr As GEMCMaster.GEMCMeter = master.Meters.FirstOrDefault(Function(meter) meter.M_Index = log.MeterIndex)
                            ' A missing meter only leaves MeterDesc unset and does not stop the
                            ' row from being added.
                            If Not IsNothing(mtr) Then newdt.MeterDesc = mtr.M_Name
                        End If
                        fastlogds.dtFastLog.AdddtFastLogRow(newdt)
                    Next


                    ' Second grouping of the same list. kW 40 and 44 average to 42, which is
                    ' already whole and stays 42 after rounding.
                    Dim dailyAvgs = master.FastLogs _
                        .GroupBy(Function(log) (log.DateTimeValue, log.MeterIndex, log.PhaseIndex)) _
                        .Select(Function(group) New With {
                                 .DateValue = group.Key.DateTimeValue,
                                 group.Key.MeterIndex,
                                 group.Key.PhaseIndex,
                                 .PhaseVolts = group.Average(Function(log) log.PhaseVolts),
                                 .LineVolts = group.Average(Function(log) log.LineVolts),
                                 .Amps = group.Average(Function(log) log.Amps),
                                 .kW = group.Average(Function(log) log.kW),
                                 .kVA = group.Average(Function(log) log.kVA),
                                 .kVAr = group.Average(Function(log) log.kVAr),
                                 .PeakAmps = group.Average(Function(log) log.PeakAmps),
                                 .PowerFactor = group.Average(Function(log) log.PowerFactor),
                                 .System_kW = group.Average(Function(log) log.System_kW),
                                 .System_kVA = group.Average(Function(log) log.System_kVA),
                                 .System_kVAr = group.Average(Function(log) log.System_kVAr),
                                 .System_kWDemand = group.Average(Function(log) log.System_kWDemand),
                                 .System_PowerFactor = group.Average(Function(log) log.System_PowerFactor),
                                 .System_NeutralCurrent = group.Average(Function(log) log.System_NeutralCurrent),
                                 .AmpsDemand = group.Average(Function(log) log.AmpsDemand),
                                 .VoltsDemand = group.Average(Function(log) log.VoltsDemand),
                                 .PeakVolts = group.Average(Function(log) log.PeakVolts),
                                 .Frequency = group.Average(Function(log) log.Frequency),
                                 .System_kVADemand = group.Average(Function(log) log.System_kVADemand),
                                 .System_kVArDemand = group.Average(Function(log) log.System_kVArDemand),
                                 .System_PeakHoldkWDemand = group.Average(Function(log) log.System_PeakHoldkWDemand),
                                 .System_PeakHoldkVADemand = group.Average(Function(log) log.System_PeakHoldkVADemand),
                                 .System_PeakHoldkVArDemand = group.Average(Function(log) log.System_PeakHoldkVArDemand),
                                 .System_Frequency = group.Average(Function(log) log.System_Frequency)
                             }).ToList()


                    ' Avg rows are added after all Min rows of this master, in the same key order.
                    For Each log In dailyAvgs
                        Dim newdt As GEMCDataSet.dtFastLogRow = fastlogds.dtFastLog.NewdtFastLogRow
                        newdt.SerialNo = master.Metcfg_Serial_Num
                        newdt.MeterIndex = log.MeterIndex
                        newdt.Phase = log.PhaseIndex
                        ' The full timestamp is stored, so each Avg row lines up with the Min row
                        ' of the same DateTimeValue, meter and phase.
                        newdt.LogDate = log.DateValue
                        newdt.PhaseVolts = Math.Round(log.PhaseVolts, 0)
                        newdt.LineVolts = Math.Round(log.LineVolts, 0)
                        newdt.Amps = Math.Round(log.Amps, 0)
                        newdt.kW = Math.Round(log.kW, 0)
                        newdt.kVA = Math.Round(log.kVA, 0)
                        newdt.kVAr = Math.Round(log.kVAr, 0)
                        newdt.PeakAmps = Math.Round(log.PeakAmps, 0)
                        newdt.PowerFactor = Math.Round(log.PowerFactor, 0)
                        newdt.System_kW = Math.Round(log.System_kW, 0)
                        newdt.System_kVA = Math.Round(log.System_kVA, 0)
                        newdt.System_kVAr = Math.Round(log.System_kVAr, 0)
                        newdt.System_kWDemand = Math.Round(log.System_kWDemand, 0)
                        newdt.System_PowerFactor = Math.Round(log.System_PowerFactor, 0)
                        newdt.System_NeutralCurrent = Math.Round(log.System_NeutralCurrent, 0)
                        newdt.AmpsDemand = Math.Round(log.AmpsDemand, 0)
                        newdt.VoltsDemand = Math.Round(log.VoltsDemand, 0)
                        newdt.PeakVolts = Math.Round(log.PeakVolts, 0)
                        newdt.Frequency = Math.Round(log.Frequency, 0)
                        newdt.System_kVADemand = Math.Round(log.System_kVADemand, 0)
                        newdt.System_kVArDemand = Math.Round(log.System_kVArDemand, 0)
                        newdt.System_PeakHoldkWDemand = Math.Round(log.System_PeakHoldkWDemand, 0)
                        newdt.System_PeakHoldkVADemand = Math.Round(log.System_PeakHoldkVADemand, 0)
                        newdt.System_PeakHoldkVArDemand = Math.Round(log.System_PeakHoldkVArDemand, 0)
                        newdt.System_Frequency = Math.Round(log.System_Frequency, 0)
                        ' Only this string and the readings separate the Avg row from the other
                        ' rows with the same key.
                        newdt.ValueType = "Avg"
                        newdt.MasterDesc = master.ToString
                        If Not IsNothing(master.Meters) Then
                            Dim mtr As GEMCMaster.GEMCMeter = master.Meters.FirstOrDefault(Function(meter) meter.M_Index = log.MeterIndex)
                            If Not IsNothing(mtr) Then newdt.MeterDesc = mtr.M_Name
                        End If
                        fastlogds.dtFastLog.AdddtFastLogRow(newdt)
                    Next


                    ' Third grouping with the same key. kW 40 and 44 give a maximum of 44.
                    Dim dailyMaxs = master.FastLogs _
                        .GroupBy(Function(log) (log.DateTimeValue, log.MeterIndex, log.PhaseIndex)) _
                        .Select(Function(group) New With {
                                  .DateValue = group.Key.DateTimeValue,
                                  group.Key.MeterIndex,
                                  group.Key.PhaseIndex,
                                  .PhaseVolts = group.Max(Function(log) log.PhaseVolts),
                                  .LineVolts = group.Max(Function(log) log.LineVolts),
                                  .Amps = group.Max(Function(log) log.Amps),
                                  .kW = group.Max(Function(log) log.kW),
                                  .kVA = group.Max(Function(log) log.kVA),
                                  .kVAr = group.Max(Function(log) log.kVAr),
                                  .PeakAmps = group.Max(Function(log) log.PeakAmps),
                                  .PowerFactor = group.Max(Function(log) log.PowerFactor),
                                  .System_kW = group.Max(Function(log) log.System_kW),
                                  .System_kVA = group.Max(Function(log) log.System_kVA),
                                  .System_kVAr = group.Max(Function(log) log.System_kVAr),
                                  .System_kWDemand = group.Max(Function(log) log.System_kWDemand),
                                  .System_PowerFactor = group.Max(Function(log) log.System_PowerFactor),
                                  .System_NeutralCurrent = group.Max(Function(log) log.System_NeutralCurrent),
                                  .AmpsDemand = group.Max(Function(log) log.AmpsDemand),
                                  .VoltsDemand = group.Max(Function(log) log.VoltsDemand),
                                  .PeakVolts = group.Max(Function(log) log.PeakVolts),
                                  .Frequency = group.Max(Function(log) log.Frequency),
                                  .System_kVADemand = group.Max(Function(log) log.System_kVADemand),
                                  .System_kVArDemand = group.Max(Function(log) log.System_kVArDemand),
                                  .System_PeakHoldkWDemand = group.Max(Function(log) log.System_PeakHoldkWDemand),
                                  .System_PeakHoldkVADemand = group.Max(Function(log) log.System_PeakHoldkVADemand),
                                  .System_PeakHoldkVArDemand = group.Max(Function(log) log.System_PeakHoldkVArDemand),
                                  .System_Frequency = group.Max(Function(log) log.System_Frequency)
                              }).ToList()

                    ' Max rows close the dtFastLog output for this master in the per-timestamp
                    ' branch.
                    For Each log In dailyMaxs
                        Dim newdt As GEMCDataSet.dtFastLogRow = fastlogds.dtFastLog.NewdtFastLogRow
                        newdt.SerialNo = master.Metcfg_Serial_Num
                        newdt.MeterIndex = log.MeterIndex
                        newdt.Phase = log.PhaseIndex
                        ' The timestamp comes from the same key as in the Min and Avg loops, so
                        ' the three rows of a key share one LogDate.
                        newdt.LogDate = log.DateValue
                        newdt.PhaseVolts = Math.Round(log.PhaseVolts, 0)
                        newdt.LineVolts = Math.Round(log.LineVolts, 0)
                        newdt.Amps = Math.Round(log.Amps, 0)
                        newdt.kW = Math.Round(log.kW, 0)
                        newdt.kVA = Math.Round(log.kVA, 0)
                        newdt.kVAr = Math.Round(log.kVAr, 0)
                        newdt.PeakAmps = Math.Round(log.PeakAmps, 0)
                        newdt.PowerFactor = Math.Round(log.PowerFactor, 0)
                        newdt.System_kW = Math.Round(log.System_kW, 0)
                        newdt.System_kVA = Math.Round(log.System_kVA, 0)
                        newdt.System_kVAr = Math.Round(log.System_kVAr, 0)
                        newdt.System_kWDemand = Math.Round(log.System_kWDemand, 0)
                        newdt.System_PowerFactor = Math.Round(log.System_PowerFactor, 0)
                        newdt.System_NeutralCurrent = Math.Round(log.System_NeutralCurrent, 0)
                        newdt.AmpsDemand = Math.Round(log.AmpsDemand, 0)
                        newdt.VoltsDemand = Math.Round(log.VoltsDemand, 0)
                        newdt.PeakVolts = Math.Round(log.PeakVolts, 0)
                        newdt.Frequency = Math.Round(log.Frequency, 0)
                        newdt.System_kVADemand = Math.Round(log.System_kVADemand, 0)
                        newdt.System_kVArDemand = Math.Round(log.System_kVArDemand, 0)
                        newdt.System_PeakHoldkWDemand = Math.Round(log.System_PeakHoldkWDemand, 0)
                        newdt.System_PeakHoldkVADemand = Math.Round(log.System_PeakHoldkVADemand, 0)
                        newdt.System_PeakHoldkVArDemand = Math.Round(log.System_PeakHoldkVArDemand, 0)
                        newdt.System_Frequency = Math.Round(log.System_Frequency, 0)
                        ' With Min 40, Avg 42 and Max 44 in the example, the three rows for that
                        ' key differ only in these readings and in ValueType.
                        newdt.ValueType = "Max"
                        newdt.MasterDesc = master.ToString
                        If Not IsNothing(master.Meters) Then
                            Dim mtr As GEMCMaster.GEMCMeter = master.Meters.FirstOrDefault(Function(meter) meter.M_Index = log.MeterIndex)
                            If Not IsNothing(mtr) Then newdt.MeterDesc = mtr.M_Name
                        End If
                        fastlogds.dtFastLog.AdddtFastLogRow(newdt)
                    Next


                    ' Totals again reuse the averaged list, so each timestamp key gets one
                    ' dtFastLogTotals row with the same rounded averages as its Avg row.
                    For Each log In dailyAvgs
                        Dim newdt As GEMCDataSet.dtFastLogTotalsRow = fastlogds.dtFastLogTotals.NewdtFastLogTotalsRow
                        newdt.SerialNo = master.Metcfg_Serial_Num
                        newdt.MeterIndex = log.MeterIndex
                        newdt.Phase = log.PhaseIndex
                        ' In this branch LogDate in the totals holds the full timestamp, while the
                        ' ByDay branch stores the per-day DateValue.
                        newdt.LogDate = log.DateValue
                        newdt.PhaseVolts = Math.Round(log.PhaseVolts, 0)
                        newdt.LineVolts = Math.Round(log.LineVolts, 0)
                        newdt.Amps = Math.Round(log.Amps, 0)
                        newdt.kW = Math.Round(log.kW, 0)
                        newdt.kVA = Math.Round(log.kVA, 0)
                        newdt.kVAr = Math.Round(log.kVAr, 0)
                        newdt.PeakAmps = Math.Round(log.PeakAmps, 0)
                        newdt.PowerFactor = Math.Round(log.PowerFactor, 0)
                        newdt.System_kW = Math.Round(log.System_kW, 0)
                        newdt.System_kVA = Math.Round(log.System_kVA, 0)
                        newdt.System_kVAr = Math.Round(log.System_kVAr, 0)
                        newdt.System_kWDemand = Math.Round(log.System_kWDemand, 0)
                        newdt.System_PowerFactor = Math.Round(log.System_PowerFactor, 0)
                        newdt.System_NeutralCurrent = Math.Round(log.System_NeutralCurrent, 0)
                        newdt.AmpsDemand = Math.Round(log.AmpsDemand, 0)
                        newdt.VoltsDemand = Math.Round(log.VoltsDemand, 0)
                        newdt.PeakVolts = Math.Round(log.PeakVolts, 0)
                        newdt.Frequency = Math.Round(log.Frequency, 0)
                        newdt.System_kVADemand = Math.Round(log.System_kVADemand, 0)
                        newdt.System_kVArDemand = Math.Round(log.System_kVArDemand, 0)
                        newdt.System_PeakHoldkWDemand = Math.Round(log.System_PeakHoldkWDemand, 0)
                        newdt.System_PeakHoldkVADemand = Math.Round(log.System_PeakHoldkVADemand, 0)
                        newdt.System_PeakHoldkVArDemand = Math.Round(log.System_PeakHoldkVArDemand, 0)
                        newdt.System_Frequency = Math.Round(log.System_Frequency, 0)
                        ' Descriptions are filled in the same way as for the dtFastLog rows of
                        ' this master.
                        newdt.MasterDesc = master.ToString
                        If Not IsNothing(master.Meters) Then
                            Dim mtr As GEMCMaster.GEMCMeter = master.Meters.FirstOrDefault(Function(meter) meter.M_Index = log.MeterIndex)
                            If Not IsNothing(mtr) Then newdt.MeterDesc = mtr.M_Name
                        End If
                        ' Totals rows for a master are added only after all of its dtFastLog rows.
                        fastlogds.dtFastLogTotals.AdddtFastLogTotalsRow(newdt)
                    Next

                    'clear logs from the masters to free up some memory
                    master.FastLogs = Nothing
                End If
            Next
        End If

        ' Reached once every master has been handled. The dataset is returned even when it holds
        ' no rows, and every master that had logs now has FastLogs set to Nothing.
        Return fastlogds
    End Function


#End Region


#End Region


End Class
