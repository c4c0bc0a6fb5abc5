' Lets the user pick a date range for the selected master device's energy log, then processes that
' log on a BackgroundWorker and previews the resulting report. The click handler packs the
' dialog's choices and the master into a bgParameters object and starts a new worker. The DoWork
' handler processes each master's log and builds a dataset. The completion handler hides the
' splash screen, reports any error, and previews the report or says no data was found. The shared
' bgWorker field is replaced on each run, and its old handlers are detached first.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraReports.UI

Partial Public Class GEMCMasterEditor
    Inherits Form

    Private Sub tsbEnergyLog_Click(sender As Object, e As EventArgs) Handles tsbEnergyLog.Click

        If _selectedrow IsNot Nothing Then
            Dim gemcMaster As GEMCMaster = Nothing
            gemcMaster = _selectedrow.DataBoundItem
            ' A master is usable only after its Meters list has been filled, so an empty or
            ' Nothing list gets a warning instead of a report.
            If gemcMaster IsNot Nothing AndAlso gemcMaster.Meters IsNot Nothing AndAlso gemcMaster.Meters.Count > 0 Then
                ' The Using block disposes the dialog on every path, including the early Return on
                ' cancel.
                Using datesel As New DateSelectionForm
                datesel.StartDate = DateTime.Now.AddDays(-1)
                datesel.EndDate = DateTime.Now
                datesel.SingleDate = DateTime.Now
                datesel.Size = New Size(465, 310)
                datesel.TopMost = True
                Dim dlgResult As DialogResult = datesel.ShowDialog(Me)
                If dlgResult = DialogResult.OK Then
                    Dim p As New bgParameters
                    p.ByDay = datesel.ByDay
                    ' By-day mode uses the dialog's start and end dates as they are. Single-date
                    ' mode builds both bounds from one day plus the chosen times.
                    If p.ByDay Then
                        p.StartDate = datesel.StartDate
                        p.EndDate = datesel.EndDate
                    Else
                        Dim fromtime As TimeSpan = TimeSpan.Parse(datesel.FromTime)
                        ' Turning ":00" into ":59" stretches the end time to the last minute of
                        ' its hour, so "14:00" becomes 14:59.
                        Dim totime As TimeSpan = TimeSpan.Parse(datesel.ToTime.Replace(":00", ":59"))
                        Dim sdate As DateTime = datesel.SingleDate.Date + fromtime
                        Dim edate As DateTime = datesel.SingleDate.Date + totime
                        p.StartDate = sdate
                        p.EndDate = edate
                    End If
                    p.Masters = New List(Of GEMCMaster) From {gemcMaster}
                    ' Handlers for both the energy-log and fast-log kinds are detached before the
                    ' old worker is disposed. This keeps the replacement worker from running any
                    ' stale handler.
                    If bgWorker IsNot Nothing Then
                        RemoveHandler bgWorker.DoWork, AddressOf BgWorker_DoWork_EnergyLog
                        RemoveHandler bgWorker.RunWorkerCompleted, AddressOf BgWorker_RunWorkerCompleted_EnergyLog
                        RemoveHandler bgWorker.DoWork, AddressOf BgWorker_DoWork_FastLog
                        RemoveHandler bgWorker.RunWorkerCompleted, AddressOf BgWorker_RunWorkerCompleted_FastLog
                        RemoveHandler bgWorker.DoWork, AddressOf BgWorker_DoWork_EnergyLog
                        RemoveHandler bgWorker.RunWorkerCompleted, AddressOf BgWorker_RunWorkerCompleted_EnergyLog
                        bgWorker.Dispose()
                    End If
                    bgWorker = New System.ComponentModel.BackgroundWorker
                    AddHandler bgWorker.DoWork, AddressOf BgWorker_DoWork_EnergyLog
                    AddHandler bgWorker.RunWorkerCompleted, AddressOf BgWorker_RunWorkerCompleted_EnergyLog
                    ' The splash screen is shown right after the worker starts and is hidden only
                    ' in the completion handler.
                    bgWorker.RunWorkerAsync(p)
                    SplashScreenVisible(True)
                Else
                    Return
                End If
                End Using
            Else
                MessageBox.Show("The selected master device has no meters or has not been refreshed. Please refresh the master device and try again.",
                                "Select a Meter",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning)
            End If
        Else
            MessageBox.Show("Please select the master device you want to view the Energy Log report",
                            "Select a Meter",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub BgWorker_DoWork_EnergyLog(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' Both DoWork handlers take the bgParameters object built by the click handler. They
        ' return either that object with ReportDS filled, or the first exception raised.
        Dim p As bgParameters = DirectCast(e.Argument, bgParameters)
        For Each m As GEMCMaster In p.Masters
            Try
                Dim sdate As Date = p.StartDate.Date
                ' Log processing always covers whole days. An end time of 14:59 is widened to
                ' 23:59:59 of that day. The dataset query below still receives the exact StartDate
                ' and EndDate.
                Dim edate As Date = p.EndDate.Date.AddDays(1).AddSeconds(-1)
                m.ProcessEnergyLog(sdate, edate)
            Catch ex As Exception
                ' The exception is stored as the result instead of being rethrown, so e.Error
                ' stays Nothing. The completion handler must test the result's type, and any
                ' masters after the failing one are skipped.
                e.Result = ex
                Return
            End Try
        Next
        Dim ds As DataSet = GetEnergyLogDataSet(p.Masters, p.StartDate, p.EndDate, p.ByDay)
        p.ReportDS = ds
        e.Result = p
    End Sub

    Private Sub BgWorker_DoWork_FastLog(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim p As bgParameters = DirectCast(e.Argument, bgParameters)
        For Each m As GEMCMaster In p.Masters
            Try
                Dim sdate As Date = p.StartDate.Date
                ' Same whole-day widening as the energy-log handler, applied to the fast log.
                Dim edate As Date = p.EndDate.Date.AddDays(1).AddSeconds(-1)
                m.ProcessFastLog(sdate, edate)
            Catch ex As Exception
                e.Result = ex
                Return
            End Try
        Next
        Dim ds As DataSet = GetFastLogDataSet(p.Masters, p.StartDate, p.EndDate, p.ByDay)
        p.ReportDS = ds
        e.Result = p
    End Sub

    ''' <summary>
    ''' This runs on the UI thread, so the splash screen and message boxes can be used here
    ''' directly.
    ''' </summary>
    Private Sub BgWorker_RunWorkerCompleted_EnergyLog(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' Make the splash screen invisible when the operation completes
        SplashScreenVisible(False)

        ' Handle results, errors, or cancellation
        If e.Error IsNot Nothing Then
            MessageBox.Show(Me,
                            $"An error occurred during the preparation of the report: {e.Error.Message}",
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Return
        End If

        If e.Cancelled Then
            ' Handle cancellation if applicable
            MessageBox.Show(Me,
                            "The operation was cancelled.",
                            "Cancelled",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Return
        End If

        ' This catches the exception that DoWork placed in e.Result, which is separate from
        ' e.Error.
        If TypeOf e.Result Is Exception Then
            Dim ex As Exception = DirectCast(e.Result, Exception)
            MessageBox.Show(Me,
                            $"An error occurred when processing the energy log: {ex.Message}",
                            "Error",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Return
        End If

        Dim p As bgParameters = DirectCast(e.Result, bgParameters)
        ' This assumes GetEnergyLogDataSet returns a GEMCDataSet; any other type would fail the
        ' cast.
        If CType(p.ReportDS, GEMCDataSet).dtEnergyLog.Rows.Count > 0 Then
            Dim report As New GEMCEnergyLogsReport()
            report.DataSource = p.ReportDS
            report.Parameters("StartDate").Value = p.StartDate
            report.Parameters("EndDate").Value = p.EndDate
            ' The parameter prompt is turned off because both dates are already supplied from the
            ' dialog.
            report.RequestParameters = False

            If p.ByDay = False Then
                ' In single-date mode the chart's X axis is switched to hourly units with
                ' half-hour grid spacing. This requires the report to contain a chart named
                ' XrChart1, found by recursive search.
                Dim xyDiagram As XYDiagram = DirectCast(report.FindControl("XrChart1", True), XRChart).Diagram
                Dim oDateTimeOptions As DateTimeScaleOptions = xyDiagram.AxisX.DateTimeScaleOptions
                oDateTimeOptions.MeasureUnit = DateTimeMeasureUnit.Hour
                oDateTimeOptions.GridSpacing = 0.5
                oDateTimeOptions.ScaleMode = ScaleMode.Manual
                oDateTimeOptions.GridAlignment = DateTimeGridAlignment.Hour
            End If

            report.CreateDocument()
            ' The editor's TopMost is cleared so it does not cover the preview window.
            Me.TopMost = False
            Dim printTool As New ReportPrintTool(report, False)
            If printTool.PreviewForm IsNot Nothing Then
                ' The closed handler is attached before ShowPreview, so it is already in place
                ' when the user closes the preview.
                AddHandler printTool.PreviewForm.FormClosed, AddressOf ReportTool_PreviewFormClosed
            End If
            printTool.ShowPreview(Me)
        Else
            MessageBox.Show(Me,
                            "No energy log data found for the selected period",
                            "No data found",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information)
        End If
    End Sub

End Class
