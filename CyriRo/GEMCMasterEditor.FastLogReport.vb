' Turns the finished fast-log background run into a print preview of the fast-log report.
' tsbFastLog_Click fills the FastLogProperties field with one True or False per measurement,
' passes a bgParameters to the worker and attaches BgWorker_RunWorkerCompleted_FastLog, which
' receives the worker's result. The handler first hides the splash screen, then reports an error,
' a cancellation or an Exception result. Otherwise it builds a GEMCFastLogsReport over ReportDS,
' sets its period and rescales the chart X axes for hour ranges. It then uses FastLogProperties to
' dispose unwanted charts, close the gaps and fill the six table columns. Finally it generates the
' document and shows the preview, dropping TopMost here; ReportTool_PreviewFormClosed restores it
' when the preview closes.
Imports CyriRo
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI
Imports GemCloudSync
Imports CyriRo.My.Resources
Imports Microsoft.Web.WebView2.Core
Imports Newtonsoft.Json
Imports Renci.SshNet
Imports Renci.SshNet.Common
Imports System.Buffers
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.IO.Ports
Imports System.Management
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Net.Mail
Imports System.Net.WebRequestMethods
Imports System.Runtime.InteropServices
Imports System.Security.Principal
Imports System.Web.Services.Description
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports TableLayoutPanelCellPosition = System.Windows.Forms.TableLayoutPanelCellPosition

Namespace Global.CyriRo
Partial Public Class GEMCMasterEditor
    Inherits System.Windows.Forms.Form

#Region "Print Reports"
    ''' <summary>
    ''' Runs when the worker started in tsbFastLog_Click finishes. That worker is started from a UI
    ''' event handler, so BackgroundWorker raises this event back on the UI thread, which lets this
    ''' method create report controls, show message boxes and change TopMost directly.
    ''' SplashScreenVisible(False) comes before every branch, so the splash screen shown after
    ''' RunWorkerAsync is hidden on success, error, cancellation and empty data alike.
    ''' </summary>
    Private Sub BgWorker_RunWorkerCompleted_FastLog(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

        ' First, handle the case where an exception was thrown.

        SplashScreenVisible(False)
        ' Result may only be read once Error and Cancelled are ruled out, because reading it in
        ' those cases throws, so this order must stay.
        If (e.Error IsNot Nothing) Then
            ' e.Error holds an exception that escaped the worker's DoWork handler; only its
            ' Message is shown and no report is built.
            MessageBox.Show(Me, String.Format("An error occurred during the preparation of the report: {0}", e.Error.Message), "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        ElseIf (e.Cancelled) Then
            ' Cancellation builds no report either.
            MessageBox.Show(Me, "The operation was cancelled.", "Cancelled", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        ElseIf (TypeOf e.Result Is Exception) Then
            ' This branch covers a failure that the worker handed back as its Result instead of
            ' throwing it; its message begins differently from the e.Error one.
            Dim EX As Exception = CType(e.Result, Exception)
            MessageBox.Show(Me, String.Format("An error occurred when processing the fast log: {0}", EX.Message), "Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Else
            ' Any other Result is taken to be the bgParameters object, and a result of another
            ' type makes this cast throw. Only its ReportDS, StartDate, EndDate and ByDay are read
            ' below.
            Dim parameters As bgParameters = CType(e.Result, bgParameters)
            ' An empty fast log table produces an information message instead of a report.
            If parameters.ReportDS.dtFastLog.Rows.Count > 0 Then
                ' A new report is built on each run, so the charts and labels disposed below are
                ' removed only from this instance, and the next run starts again from the report's
                ' own layout.
                Dim report As New GEMCFastLogsReport() With {.DataSource = parameters.ReportDS}
                ' The period parameters are set before CreateDocument so the generated pages use
                ' them.
                report.Parameters("StartDate").Value = parameters.StartDate
                ' For an hour range these bounds come from tsbFastLog_Click. For example, with
                ' FromTime "08:00" and ToTime "10:00" on the chosen SingleDate, StartDate is 08:00
                ' and EndDate is 10:59 of that day, and those are the values printed as the
                ' period.
                report.Parameters("EndDate").Value = parameters.EndDate

                ' Suppress the default parameters request dialog (the confusing grid)
                report.RequestParameters = False
                ' This runs before any chart is disposed, because it looks up all 24 charts
                ' (XrChart_0 to XrChart_23). A chart that is already gone would make the cast
                ' return Nothing and the Diagram access throw.
                If parameters.ByDay = False Then
                    ' Puts the X axis of every chart on a manual, hour-aligned scale with a grid
                    ' spacing of 0.5 hour units.
                    For index = 0 To 23
                        ' The True argument to FindControl makes the name lookup ignore case, so
                        ' "XrChart_5" also matches a control named "XRChart_5". The diagram is
                        ' cast to XYDiagram, so a chart whose diagram is not of that type would
                        ' make this line throw.
                        Dim chartDiagram = CType(CType(report.FindControl("XrChart_" & index.ToString, True), XRChart).Diagram, XYDiagram)
                        With chartDiagram
                            ' AxisX is cast to Axis to reach its DateTimeScaleOptions, which hold
                            ' the date-time settings for the argument axis.
                            With CType(.AxisX, DevExpress.XtraCharts.Axis).DateTimeScaleOptions
                                .MeasureUnit = DevExpress.XtraCharts.DateTimeMeasureUnit.Hour
                                .GridSpacing = 0.5
                                ' Manual mode makes the axis use the MeasureUnit set above instead
                                ' of choosing one from the data.
                                .ScaleMode = DevExpress.XtraCharts.ScaleMode.Manual
                                .GridAlignment = DevExpress.XtraCharts.DateTimeGridAlignment.Hour
                            End With
                        End With
                    Next
                End If

                ' Layout in report units: the first chart starts 50 below the band top and each
                ' chart slot is 220 high.
                Dim iVoffset = 50
                ' offset is the running total height of the charts hidden so far. With nothing
                ' hidden it stays 0, and chart N lands at 50 + N * 220; for example, chart 5 goes
                ' to 1150.
                Dim offset = 0
                ' The charts are moved but never resized, so 220 is used only as the step between
                ' slots and as the height taken away for each hidden chart.
                Dim chartHeight = 220


                ' When there are no properties, every chart and table column keeps its designer
                ' position and content.
                If FastLogProperties IsNot Nothing Then
                    ' Closes the gap left by each hidden chart. Each key controls chart N, and the
                    ' chart after it (N+1) is moved up by the total height of all hidden charts so
                    ' far. Offset only grows as the loop goes on, so the keys must be enumerated
                    ' in chart order (PhaseVolts first, System_Frequency last). Keys that match no
                    ' branch are ignored. Example: PhaseVolts and Amps are False. Chart 1 goes to
                    ' 50 + 220 - 220 = 50, chart 2 to 50 + 440 - 220 = 270, and chart 3 to 50 +
                    ' 660 - 440 = 270, which is the slot chart 2 leaves when Amps hides it.
                    For Each key In FastLogProperties.Keys

                        ' tsbFastLog_Click adds keys to FastLogProperties in the order of its item
                        ' list. That list runs in the same order as the chart numbers handled
                        ' here, from PhaseVolts for chart 0 to System_Frequency for chart 23.
                        If key = "PhaseVolts" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_0", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            ' Chart 1 is placed even when PhaseVolts stays shown; with offset 0 it
                            ' goes to 50 + 220 = 270. Chart 0 itself is never moved.
                            CType(report.FindControl("XrChart_1", True), XRChart).LocationF = New PointF(0, (iVoffset) + (1 * chartHeight) - offset)
                        ElseIf key = "LineVolts" Then
                            ' LineVolts controls chart 1, which the previous branch may have just
                            ' moved; disposing it after that move leaves its slot to chart 2.
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_1", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            ' Each later branch follows the same pattern, putting chart N + 1 at
                            ' 50 + (N + 1) * 220 - offset. With nothing hidden yet, chart 2 goes
                            ' to 50 + 440 = 490.
                            CType(report.FindControl("XrChart_2", True), XRChart).LocationF = New PointF(0, (iVoffset) + (2 * chartHeight) - offset)
                        ElseIf key = "Amps" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_2", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_3", True), XRChart).LocationF = New PointF(0, (iVoffset) + (3 * chartHeight) - offset)
                        ElseIf key = "kW" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_3", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_4", True), XRChart).LocationF = New PointF(0, (iVoffset) + (4 * chartHeight) - offset)
                        ElseIf key = "kVA" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_4", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_5", True), XRChart).LocationF = New PointF(0, (iVoffset) + (5 * chartHeight) - offset)
                        ElseIf key = "kVAr" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_5", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_6", True), XRChart).LocationF = New PointF(0, (iVoffset) + (6 * chartHeight) - offset)
                        ElseIf key = "AmpsDemand" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_6", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_7", True), XRChart).LocationF = New PointF(0, (iVoffset) + (7 * chartHeight) - offset)
                        ElseIf key = "VoltsDemand" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_7", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_8", True), XRChart).LocationF = New PointF(0, (iVoffset) + (8 * chartHeight) - offset)
                        ElseIf key = "PeakAmps" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_8", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_9", True), XRChart).LocationF = New PointF(0, (iVoffset) + (9 * chartHeight) - offset)
                        ElseIf key = "PeakVolts" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_9", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_10", True), XRChart).LocationF = New PointF(0, (iVoffset) + (10 * chartHeight) - offset)
                        ElseIf key = "Frequency" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_10", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            ' With Frequency as the only hidden measurement, offset is 220 from
                            ' here on. Chart 11 then goes to 50 + 2420 - 220 = 2250, the slot
                            ' chart 10 had.
                            CType(report.FindControl("XrChart_11", True), XRChart).LocationF = New PointF(0, (iVoffset) + (11 * chartHeight) - offset)
                        ElseIf key = "PowerFactor" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_11", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_12", True), XRChart).LocationF = New PointF(0, (iVoffset) + (12 * chartHeight) - offset)
                        ElseIf key = "System_kW" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_12", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_13", True), XRChart).LocationF = New PointF(0, (iVoffset) + (13 * chartHeight) - offset)
                        ElseIf key = "System_kVA" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_13", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_14", True), XRChart).LocationF = New PointF(0, (iVoffset) + (14 * chartHeight) - offset)
                        ElseIf key = "System_kVAr" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_14", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_15", True), XRChart).LocationF = New PointF(0, (iVoffset) + (15 * chartHeight) - offset)
                        ElseIf key = "System_kWDemand" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_15", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_16", True), XRChart).LocationF = New PointF(0, (iVoffset) + (16 * chartHeight) - offset)
                        ElseIf key = "System_kVADemand" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_16", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_17", True), XRChart).LocationF = New PointF(0, (iVoffset) + (17 * chartHeight) - offset)
                        ElseIf key = "System_kVArDemand" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_17", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_18", True), XRChart).LocationF = New PointF(0, (iVoffset) + (18 * chartHeight) - offset)
                        ElseIf key = "System_PeakHoldkWDemand" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_18", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_19", True), XRChart).LocationF = New PointF(0, (iVoffset) + (19 * chartHeight) - offset)
                        ElseIf key = "System_PeakHoldkVADemand" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_19", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_20", True), XRChart).LocationF = New PointF(0, (iVoffset) + (20 * chartHeight) - offset)
                        ElseIf key = "System_PeakHoldkVArDemand" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_20", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_21", True), XRChart).LocationF = New PointF(0, (iVoffset) + (21 * chartHeight) - offset)
                        ElseIf key = "System_PowerFactor" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_21", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            CType(report.FindControl("XrChart_22", True), XRChart).LocationF = New PointF(0, (iVoffset) + (22 * chartHeight) - offset)
                        ElseIf key = "System_NeutralCurrent" Then
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_22", True), XRChart).Dispose()
                                offset = offset + chartHeight
                            End If
                            ' Chart 23 is the last chart moved. If all 23 earlier measurements are
                            ' hidden it goes to 50 + 5060 - 5060 = 50, the first slot.
                            CType(report.FindControl("XrChart_23", True), XRChart).LocationF = New PointF(0, (iVoffset) + (23 * chartHeight) - offset)
                        ElseIf key = "System_Frequency" Then
                            ' System_Frequency hides the last chart, so offset is not raised: no
                            ' chart follows it to be moved up.
                            If FastLogProperties(key) = False Then
                                CType(report.FindControl("XrChart_23", True), XRChart).Dispose()
                            End If
                        End If
                    Next

                    ' index is reset for the table loop. After the loop it holds how many of the
                    ' six columns were filled, from 0 to 6, and the label cleanup below branches
                    ' on it.
                    Dim index = 0
                    ' Fills the six table columns in key order with the first six enabled
                    ' measurements; any further enabled keys are not shown. Each column is a
                    ' header label and a value label, in this order: 6/12, 7/13, 8/14, 17/18,
                    ' 16/19, 15/20. Index counts the columns filled.
                    For Each key In FastLogProperties.Keys
                        ' Only shown measurements take a column, so the table lists measurements
                        ' whose charts were kept, up to six of them.
                        If FastLogProperties(key) = True Then
                            ' The label pairs are fixed per position, so a measurement's column
                            ' depends only on how many shown measurements come before it in key
                            ' order. Example: with only kW and Frequency checked, kW fills
                            ' XRLabel6 and XRLabel12, and Frequency fills XRLabel7 and XRLabel13.
                            If index = 0 Then
                                ' The header shows the key with underscores turned into spaces,
                                ' for example "System_kW" becomes "System kW".
                                CType(report.FindControl("XRLabel6", True), XRLabel).Text = key.Replace("_", " ")
                                ' The value cell binds to "[key]", so each enabled key must match
                                ' a field of that exact name in the report data source.
                                CType(report.FindControl("XRLabel12", True), XRLabel).ExpressionBindings(0).Expression = "[" & key & "]"
                            ElseIf index = 1 Then
                                CType(report.FindControl("XRLabel7", True), XRLabel).Text = key.Replace("_", " ")
                                CType(report.FindControl("XRLabel13", True), XRLabel).ExpressionBindings(0).Expression = "[" & key & "]"
                            ElseIf index = 2 Then
                                CType(report.FindControl("XRLabel8", True), XRLabel).Text = key.Replace("_", " ")
                                CType(report.FindControl("XRLabel14", True), XRLabel).ExpressionBindings(0).Expression = "[" & key & "]"
                            ElseIf index = 3 Then
                                CType(report.FindControl("XRLabel17", True), XRLabel).Text = key.Replace("_", " ")
                                CType(report.FindControl("XRLabel18", True), XRLabel).ExpressionBindings(0).Expression = "[" & key & "]"
                            ElseIf index = 4 Then
                                CType(report.FindControl("XRLabel16", True), XRLabel).Text = key.Replace("_", " ")
                                CType(report.FindControl("XRLabel19", True), XRLabel).ExpressionBindings(0).Expression = "[" & key & "]"
                            ElseIf index = 5 Then
                                CType(report.FindControl("XRLabel15", True), XRLabel).Text = key.Replace("_", " ")
                                CType(report.FindControl("XRLabel20", True), XRLabel).ExpressionBindings(0).Expression = "[" & key & "]"
                            End If
                            ' index grows only for shown keys, so unchecked keys leave no empty
                            ' column between filled ones.
                            index = index + 1
                        End If
                        ' Stop as soon as all six columns are filled.
                        If index > 5 Then Exit For
                    Next

                    ' With 1 to 5 columns used, the last used column gets a closing border and
                    ' every column after it is disposed. The header gets all four sides and the
                    ' value cell gets left, right and bottom, so the header's bottom edge serves
                    ' as the value cell's top. With six columns nothing is removed. With none
                    ' enabled, all labels keep their designer text and bindings.
                    If index = 1 Then
                        ' Example: with only kW checked, index is 1, so XRLabel6 and XRLabel12 are
                        ' kept and the ten labels of the other five columns are disposed. The kept
                        ' labels are not moved or widened.
                        CType(report.FindControl("XRLabel6", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.All
                        ' BorderSide values are separate flags, so adding them here has the same
                        ' effect as combining them with Or.
                        CType(report.FindControl("XRLabel12", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.Left + Global.DevExpress.XtraPrinting.BorderSide.Right + Global.DevExpress.XtraPrinting.BorderSide.Bottom
                        CType(report.FindControl("XRLabel7", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel13", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel8", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel14", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel17", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel18", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel16", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel19", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel15", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel20", True), XRLabel).Dispose()
                    ElseIf index = 2 Then
                        ' With two columns, XRLabel7 and XRLabel13 become the closing pair, and
                        ' the labels of columns three to six are disposed.
                        CType(report.FindControl("XRLabel7", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.All
                        CType(report.FindControl("XRLabel13", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.Left + Global.DevExpress.XtraPrinting.BorderSide.Right + Global.DevExpress.XtraPrinting.BorderSide.Bottom
                        CType(report.FindControl("XRLabel8", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel14", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel17", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel18", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel16", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel19", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel15", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel20", True), XRLabel).Dispose()
                    ElseIf index = 3 Then
                        CType(report.FindControl("XRLabel8", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.All
                        CType(report.FindControl("XRLabel14", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.Left + Global.DevExpress.XtraPrinting.BorderSide.Right + Global.DevExpress.XtraPrinting.BorderSide.Bottom
                        CType(report.FindControl("XRLabel17", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel18", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel16", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel19", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel15", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel20", True), XRLabel).Dispose()
                    ElseIf index = 4 Then
                        ' With four columns, XRLabel17 and XRLabel18 close the table. The pairs
                        ' here follow the column order used by the fill loop, not the label
                        ' numbers.
                        CType(report.FindControl("XRLabel17", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.All
                        CType(report.FindControl("XRLabel18", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.Left + Global.DevExpress.XtraPrinting.BorderSide.Right + Global.DevExpress.XtraPrinting.BorderSide.Bottom
                        CType(report.FindControl("XRLabel16", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel19", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel15", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel20", True), XRLabel).Dispose()
                    ElseIf index = 5 Then
                        ' With five columns, only the sixth pair, XRLabel15 and XRLabel20, is
                        ' disposed.
                        CType(report.FindControl("XRLabel16", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.All
                        CType(report.FindControl("XRLabel19", True), XRLabel).Borders = Global.DevExpress.XtraPrinting.BorderSide.Left + Global.DevExpress.XtraPrinting.BorderSide.Right + Global.DevExpress.XtraPrinting.BorderSide.Bottom
                        CType(report.FindControl("XRLabel15", True), XRLabel).Dispose()
                        CType(report.FindControl("XRLabel20", True), XRLabel).Dispose()
                    End If
                End If
                ' Create the report document; alternatively, it will be created automatically.
                report.CreateDocument()
                ' The editor stops being topmost; otherwise it would stay in front of the preview
                ' window opened below.
                Me.TopMost = False

                ' Show the report in print preview.
                Dim tool As New ReportPrintTool(report, False)
                ' The close handler is attached before ShowPreview so that closing the preview is
                ' always observed.
                If Not tool.PreviewForm Is Nothing Then
                    ' ReportTool_PreviewFormClosed sets TopMost back to True, so the editor comes
                    ' back to the front only once the preview is closed. If PreviewForm is
                    ' Nothing, no handler is attached and TopMost stays False after the preview.
                    AddHandler tool.PreviewForm.FormClosed, AddressOf ReportTool_PreviewFormClosed
                End If

                ' ShowPreview opens the preview with the editor as owner and returns without
                ' waiting for it to close, so this handler ends while the preview is still open.
                tool.ShowPreview(Me)
            Else
                ' Reached when the worker succeeded but dtFastLog has no rows. TopMost is left
                ' unchanged here, since no preview opens.
                MessageBox.Show(Me, "No fast log data found for the selected period", "No data found", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
