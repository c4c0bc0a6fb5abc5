' Drives the master-device editor form: a grid bound to the _gemcmasters list, a WebView2 panel
' that renders the selected master's meters as an HTML table, toolbar buttons that delete and
' reorder masters or launch a Fast Log report, and a timer for periodic auto-refresh.
' dgvMCMasters_BindData binds the grid, and each selection change passes the chosen row's
' GEMCMaster to dgvMCMeters_BindData, which fills an HTML template through GenerateTableRows. The
' Fast Log button reads a date range and property choices from a dialog, keeps them in the shared
' fields SelectedProperties and FastLogProperties, and hands a bgParameters object to a fresh
' BackgroundWorker. The refresh combo starts or stops _timer, whose ticks re-run
' ToolStripButton2_Click behind a re-entrancy flag. Cell events mask the password column, validate
' username, password, IP and port edits, and fill Column12 from Main_url after binding.
Imports System.ComponentModel
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class GEMCMasterEditor
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Puts the editor back on top once a report preview closes, so it stays above other windows
    ''' after the preview has been shown.
    ''' </summary>
    Private Sub ReportTool_PreviewFormClosed(sender As Object, e As EventArgs)

        Me.TopMost = True

    End Sub


    ''' <summary>
    ''' Opens the Fast Log dialog for the selected master and, on OK, starts the report on a
    ''' background worker. The report is built from the single GEMCMaster bound to _selectedrow, so
    ''' a row must have been selected through dgvMCMasters_SelectionChanged first.
    ''' </summary>
    Private Sub tsbFastLog_Click(sender As Object, e As EventArgs) Handles tsbFastLog.Click

        If _selectedrow IsNot Nothing Then
            Dim m As GEMCMaster = Nothing
            m = _selectedrow.DataBoundItem


            ' A master with no Meters list, or an empty one, gets the refresh warning below
            ' instead of the dialog.
            If m IsNot Nothing AndAlso m.Meters IsNot Nothing AndAlso m.Meters.Count > 0 Then
                ' The Using block disposes the dialog on every path, including Cancel, after its
                ' values have been copied into params.
                Using repform As New DateSelectionForm()
                repform.ReportName = "FastLog"
                repform.StartDate = Date.Now.AddDays(-1)
                repform.EndDate = Date.Now
                repform.SingleDate = Date.Now


                ' Add fast log properties to the checkbox list
                Dim fastLogItems() As String = {"PhaseVolts", "LineVolts", "Amps", "kW", "kVA", "kVAr",
                                                 "AmpsDemand", "VoltsDemand", "PeakAmps",
                                                 "PeakVolts", "Frequency", "PowerFactor",
                                                 "System_kW", "System_kVA", "System_kVAr",
                                                 "System_kWDemand", "System_kVADemand", "System_kVArDemand",
                                                 "System_PeakHoldkWDemand", "System_PeakHoldkVADemand", "System_PeakHoldkVArDemand",
                                                 "System_PowerFactor", "System_NeutralCurrent", "System_Frequency"}


                repform.clbFastLog.Items.AddRange(fastLogItems)

                ' Re-checks the properties chosen the last time the dialog was confirmed, so the
                ' user's choice carries over between runs; when SelectedProperties is Nothing
                ' every box starts unchecked.
                If SelectedProperties IsNot Nothing AndAlso SelectedProperties.Count > 0 Then
                    For i As Integer = 0 To repform.clbFastLog.Items.Count - 1
                        If SelectedProperties.Contains(repform.clbFastLog.Items(i).ToString()) Then
                            repform.clbFastLog.SetItemChecked(i, True)
                        End If
                    Next
                End If


                ' Create a custom size for the form

                repform.Size = New Size(750, 310)
                repform.TopMost = True

                ' ShowDialog(Me) makes the editor the owner, so the TopMost dialog stays in front
                ' of it until closed.
                If repform.ShowDialog(Me) = DialogResult.OK Then

                    Dim params As New bgParameters
                    params.ByDay = repform.ByDay
                    ' ByDay takes the dialog's start and end dates as they are; otherwise the
                    ' range is one day, SingleDate, limited to the chosen From and To times.
                    If repform.ByDay Then
                        params.StartDate = repform.StartDate
                        params.EndDate = repform.EndDate
                    Else
                        Dim startTimeSpan As TimeSpan = TimeSpan.Parse(repform.FromTime)
                        ' Every ":00" in the end time becomes ":59", so the last minute of the
                        ' chosen hour is included; for example "14:00" parses to 14:59, and with
                        ' SingleDate 2nd of a month the range ends at 14:59 on that day. A time
                        ' such as "14:30" is left unchanged.
                        Dim stopTimeSpan As TimeSpan = TimeSpan.Parse(repform.ToTime.Replace(":00", ":59"))

                        ' Combine the date and time
                        Dim startDateTime As DateTime = repform.SingleDate.Date + startTimeSpan
                        Dim stopDateTime As DateTime = repform.SingleDate.Date + stopTimeSpan

                        params.StartDate = startDateTime
                        params.EndDate = stopDateTime

                    End If

                    ' The report always covers just the one selected master.
                    params.Masters = New List(Of GEMCMaster) From {m}

                    params.UnSelectedProperties = New List(Of String)

                    ' FastLogProperties is rebuilt from scratch on each run with one entry per
                    ' list item, True when checked and False when not; UnSelectedProperties
                    ' collects the same unchecked names for the worker.
                    FastLogProperties = New Dictionary(Of String, Boolean)

                    ' Add the checked properties to the Fast Log properties
                    For i As Integer = 0 To repform.clbFastLog.Items.Count - 1
                        If Not repform.clbFastLog.GetItemChecked(i) Then
                            FastLogProperties.Add(repform.clbFastLog.Items(i).ToString, False)
                            params.UnSelectedProperties.Add(repform.clbFastLog.Items(i).ToString)
                        Else
                            FastLogProperties.Add(repform.clbFastLog.Items(i).ToString, True)
                        End If
                    Next

                    ' Saves the checked names for pre-checking next time; with nothing checked the
                    ' field is cleared to Nothing rather than left as an empty list.
                    If repform.clbFastLog.CheckedItems.Count > 0 Then
                        SelectedProperties = New List(Of String)
                        For i As Integer = 0 To repform.clbFastLog.Items.Count - 1
                            If repform.clbFastLog.GetItemChecked(i) Then
                                SelectedProperties.Add(repform.clbFastLog.Items(i).ToString)
                            End If
                        Next
                    Else
                        SelectedProperties = Nothing
                    End If

                    ' bgWorker is shared with the energy log report, so handlers of both reports
                    ' are detached before disposal; detaching a handler that was never attached
                    ' does nothing. A new worker is then made so only the Fast Log handlers are
                    ' wired.
                    If bgWorker IsNot Nothing Then
                        RemoveHandler bgWorker.DoWork, AddressOf BgWorker_DoWork_EnergyLog
                        RemoveHandler bgWorker.RunWorkerCompleted, AddressOf BgWorker_RunWorkerCompleted_EnergyLog
                        RemoveHandler bgWorker.DoWork, AddressOf BgWorker_DoWork_FastLog
                        RemoveHandler bgWorker.RunWorkerCompleted, AddressOf BgWorker_RunWorkerCompleted_FastLog
                        bgWorker.Dispose()
                    End If
                    bgWorker = New BackgroundWorker
                    AddHandler bgWorker.DoWork, AddressOf BgWorker_DoWork_FastLog
                    AddHandler bgWorker.RunWorkerCompleted, AddressOf BgWorker_RunWorkerCompleted_FastLog
                    ' params reaches BgWorker_DoWork_FastLog as the DoWork event's Argument.
                    bgWorker.RunWorkerAsync(params)

                    ' The splash screen is shown after the work has started; hiding it is left to
                    ' the completion handler.
                    SplashScreenVisible(True)


                End If
                End Using
            Else
                MessageBox.Show("The selected master device has no meters or has not been refreshed. Please refresh the master device and try again.", "Select a Meter", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            MessageBox.Show("Please select the master device you want to view the Fast Log report", "Select a Meter", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the row that holds the first selected cell after a Yes confirmation.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        'Delete selected

        If dgvMCMasters.RowCount > 0 Then
            If dgvMCMasters.SelectedRows.Count > 0 OrElse dgvMCMasters.SelectedCells.Count > 0 Then
                If dgvMCMasters.SelectedCells.Count > 0 Then
                    ' Promotes a selected cell to a selected row, since the removal below reads
                    ' SelectedRows(0).
                    dgvMCMasters.SelectedCells(0).OwningRow.Selected = True
                End If
                If MessageBox.Show("Are you sure you want to delete the selected master device?", "Delete Master Device",
                                   MessageBoxButtons.YesNo) = DialogResult.Yes Then

                    ' BindingSource.RemoveAt removes the item from its underlying list, which is
                    ' _gemcmasters, so the master is dropped from the data and not just from the
                    ' grid.
                    CType(dgvMCMasters.DataSource, BindingSource).RemoveAt(dgvMCMasters.SelectedRows.Item(0).Index)
                    dgvMCMasters_RefreshData()
                End If
            Else
                MessageBox.Show("Please select the master device you want to delete", "Select Master Device")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Swaps the selected master with the one above it in _gemcmasters and moves the grid selection
    ''' up by one; row 0 is not moved.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click

        'Move up
        If dgvMCMasters.RowCount > 0 Then
            If dgvMCMasters.SelectedRows.Count > 0 OrElse dgvMCMasters.SelectedCells.Count > 0 Then
                If dgvMCMasters.SelectedCells.Count > 0 Then
                    dgvMCMasters.SelectedCells(0).OwningRow.Selected = True
                End If

                'Save current selected index
                Dim idx As Integer = dgvMCMasters.SelectedCells.Item(0).OwningRow.Index

                'Move current index up
                If idx > 0 AndAlso idx < _gemcmasters.Count Then
                    ' Example: with idx = 2 the masters at positions 1 and 2 trade places and the
                    ' current cell then moves to row 1.
                    Dim _master As GEMCMaster = _gemcmasters(idx - 1)
                    _gemcmasters(idx - 1) = _gemcmasters(idx)
                    _gemcmasters(idx) = _master
                End If

                _selectedrow = dgvMCMasters.SelectedCells(0).OwningRow

                ' Selects the row above and makes its first cell current, so the highlight follows
                ' the master that was moved.
                If _selectedrow.Index > 0 And _selectedrow.Index < dgvMCMasters.RowCount + 1 Then
                    dgvMCMasters.Rows(_selectedrow.Index - 1).Selected = True
                    dgvMCMasters.CurrentCell = dgvMCMasters.Rows(idx - 1).Cells(0)
                End If

                dgvMCMasters_RefreshData()
            Else
                MessageBox.Show("Please select the meter you want to reorder", "Reorder Meter")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Swaps the selected master with the one below it and moves the selection down one row; the
    ''' last item in _gemcmasters is not moved.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click

        'Move down
        If dgvMCMasters.RowCount > 0 Then
            If dgvMCMasters.SelectedRows.Count > 0 OrElse dgvMCMasters.SelectedCells.Count > 0 Then
                If dgvMCMasters.SelectedCells.Count > 0 Then
                    dgvMCMasters.SelectedCells(0).OwningRow.Selected = True
                End If

                'Save current selected index
                Dim idx As Integer = dgvMCMasters.SelectedCells.Item(0).OwningRow.Index

                'Move current index down
                If idx >= 0 AndAlso idx < _gemcmasters.Count - 1 Then
                    ' Example: with five masters and idx = 2, positions 2 and 3 trade places; with
                    ' idx = 4 the guard above skips the swap.
                    Dim _master As GEMCMaster = _gemcmasters(idx + 1)
                    _gemcmasters(idx + 1) = _gemcmasters(idx)
                    _gemcmasters(idx) = _master
                End If

                _selectedrow = dgvMCMasters.SelectedCells(0).OwningRow

                ' Only moves the selection when a row exists below; for the last row the highlight
                ' stays where it is.
                If _selectedrow.Index >= 0 And _selectedrow.Index < dgvMCMasters.RowCount - 1 Then
                    dgvMCMasters.Rows(_selectedrow.Index + 1).Selected = True
                    dgvMCMasters.CurrentCell = dgvMCMasters.Rows(idx + 1).Cells(0)
                End If

                dgvMCMasters_RefreshData()

            Else
                MessageBox.Show("Please select the meter you want to reorder", "Reorder Meter")
            End If
        End If

    End Sub


    ''' <summary>
    ''' Any entry other than "Off" is read as a number of seconds, so each non-"Off" item in the
    ''' combo must parse as an integer or Convert.ToInt32 throws.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        Dim selection As String = ToolStripComboBox1.SelectedItem.ToString()

        Select Case selection
            Case "Off"
                ' Stop the timer
                _AutoRefreshOn = False
                EnableEditing(True)
                _timer.Stop()
                RaiseEvent OnAutoRefreshChanged(Me, False)
            Case Else
                ' Convert the selection to an integer (seconds)
                _AutoRefreshOn = True
                EnableEditing(False)
                ' Example: "30" gives an interval of 30 * 1000 = 30000 ms. Editing is turned off
                ' while auto-refresh runs, and OnAutoRefreshChanged tells listeners of the new
                ' state.
                Dim intervalSeconds As Integer = Convert.ToInt32(selection)
                ' Set the timer interval
                _timer.Interval = intervalSeconds * 1000
                ' Start the timer
                _timer.Start()
                MessageBox.Show("The auto-refresh option for MCReaders is On. You will no longer be able to edit the MCReader assignment and settings from the Final circuit and DB editor.", "MCReaders auto-refresh is On", MessageBoxButtons.OK, MessageBoxIcon.Information)
                RaiseEvent OnAutoRefreshChanged(Me, True)
        End Select

        ' The chosen index, not the interval, is saved on the main form so the same combo entry
        ' can be restored later.
        If _main IsNot Nothing Then _main._gemcrefreshrate = ToolStripComboBox1.SelectedIndex

    End Sub

    ''' <summary>
    ''' Turns the grid and its toolbar on or off together with the auto-refresh state, and clears
    ''' the meters view on every normal call.
    ''' </summary>
    Private Sub EnableEditing(enable As Boolean)

        ' In read-only mode the grid and the edit and reorder buttons stay locked whatever enable
        ' is; only tsbEnergyLog follows it, and the meters view is left untouched.
        If _ReadOnlyMode Then

            dgvMCMasters.ReadOnly = True
            ToolStripButton1.Enabled = False
            ToolStripButton3.Enabled = False
            ToolStripButton4.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton6.Enabled = False
            tsbEnergyLog.Enabled = enable

            Exit Sub

        End If
        ' Disabling hides and blanks the meters view, so a stale table is not shown while editing
        ' is off; it is redrawn on the next selection change.
        dgvMCMasters.Enabled = enable
        wvMeters.Visible = enable
        wvMeters.NavigateToString("")
        ToolStripButton1.Enabled = enable
        ToolStripButton2.Enabled = enable
        ToolStripButton3.Enabled = enable
        ToolStripButton4.Enabled = enable
        tsbEnergyLog.Enabled = enable
    End Sub

    ''' <summary>
    ''' Guards against a new tick starting while the previous tick's work is still running.
    ''' </summary>
    Private Sub _timer_Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        ' If a timer_Tick event is already fired, don't start another one
        If Not _isTickRunning Then

            ' Exceptions from the tick's work are caught and dropped so the timer keeps running;
            ' the flag is reset in Finally so one failure does not block every later tick.
            _isTickRunning = True
            Try
                PerformTickActions(sender, e)
            Catch ex As Exception
            Finally
                _isTickRunning = False
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Stops the timer if the form is being torn down, otherwise runs the same handler as a click
    ''' on ToolStripButton2.
    ''' </summary>
    Private Sub PerformTickActions(sender As Object, e As EventArgs)

        If Me.IsDisposed OrElse Me.Disposing Then
            _timer.Stop()

        Else
            ToolStripButton2_Click(sender, e)
        End If

    End Sub


    ''' <summary>
    ''' Rebinds the grid to _gemcmasters through a new BindingSource, maps, prunes and orders the
    ''' columns, marks rows with errors, and restores the previously selected row.
    ''' </summary>
    Private Sub dgvMCMasters_BindData()
        Try
            ' -1 means no cell was selected, so no selection is restored at the end.
            Dim _selRow As Integer = -1
            'Save current selected row
            If dgvMCMasters.SelectedCells.Count > 0 Then
                _selRow = dgvMCMasters.SelectedCells(0).RowIndex
                dgvMCMasters.Columns.Item("Column9").DataPropertyName = Nothing
            End If

            ' Binding always gets a list, empty if none has been loaded yet.
            If _gemcmasters Is Nothing Then _gemcmasters = New List(Of GEMCMaster)

            Dim _datasource As New BindingSource
            _datasource.DataSource = _gemcmasters

            dgvMCMasters.SuspendLayout()

            ' The columns are mapped before the grid is bound: Mono binds a column to its property
            ' only when the data source is set.
            dgvMCMasters.Columns.Item("Column1").DataPropertyName = "Metcfg_Name"
            dgvMCMasters.Columns.Item("Column2").DataPropertyName = "Metcfg_Model"
            dgvMCMasters.Columns.Item("Column3").DataPropertyName = "Metcfg_Serial_Num"
            dgvMCMasters.Columns.Item("Column4").DataPropertyName = "IP"
            dgvMCMasters.Columns.Item("Column5").DataPropertyName = "Port"
            dgvMCMasters.Columns.Item("Column6").DataPropertyName = "Username"
            dgvMCMasters.Columns.Item("Column7").DataPropertyName = "Password"
            dgvMCMasters.Columns.Item("Column8").DataPropertyName = "LastRefresh"
            dgvMCMasters.Columns.Item("Column10").DataPropertyName = "MeterTime"

            dgvMCMasters.DataSource = _datasource


            Dim columnsToRemove As New List(Of DataGridViewColumn)

            ' Columns the grid generated automatically from GEMCMaster's properties have no
            ' "Column" prefix and are removed, leaving only the designer columns; they are
            ' collected first because the collection cannot change while it is enumerated.
            For Each column As DataGridViewColumn In dgvMCMasters.Columns
                ' If the column's name doesn't start with "Column", add it to the list
                If Not column.Name.StartsWith("Column") Then
                    columnsToRemove.Add(column)
                End If
            Next

            For Each column As DataGridViewColumn In columnsToRemove
                dgvMCMasters.Columns.Remove(column)
            Next

            ' Display order is set explicitly, showing connection details first (IP, Port,
            ' Username, Password, Column12, Column11), then name, model and serial number, then
            ' the time columns, with Column9 last.
            If dgvMCMasters IsNot Nothing AndAlso dgvMCMasters.Columns("Column1") IsNot Nothing Then
                dgvMCMasters.Columns.Item("Column4").DisplayIndex = 0
                dgvMCMasters.Columns.Item("Column5").DisplayIndex = 1
                dgvMCMasters.Columns.Item("Column6").DisplayIndex = 2
                dgvMCMasters.Columns.Item("Column7").DisplayIndex = 3
                dgvMCMasters.Columns.Item("Column12").DisplayIndex = 4
                dgvMCMasters.Columns.Item("Column11").DisplayIndex = 5
                dgvMCMasters.Columns.Item("Column1").DisplayIndex = 6
                dgvMCMasters.Columns.Item("Column2").DisplayIndex = 7
                dgvMCMasters.Columns.Item("Column3").DisplayIndex = 8
                dgvMCMasters.Columns.Item("Column10").DisplayIndex = 9
                dgvMCMasters.Columns.Item("Column8").DisplayIndex = 10
                dgvMCMasters.Columns.Item("Column9").DisplayIndex = 11

                Dim row As DataGridViewRow
                For Each row In dgvMCMasters.Rows

                    ' Check whether there are any errors in the current row's data
                    Dim curDataRow = DirectCast(row.DataBoundItem, GEMCMaster)

                    ' A master whose HasError is set shows its ErrorMessage as an error icon on
                    ' its LastRefresh cell.
                    If curDataRow.HasError Then
                        ' Display the error message caused by this row entry
                        row.Cells("Column8").ErrorText = curDataRow.ErrorMessage
                    End If
                Next


                ' Reselects the saved row through its Column9 cell.
                If _selRow > -1 Then


                    dgvMCMasters.Rows(_selRow).Cells("Column9").Selected = True

                End If
            End If

            dgvMCMasters.ResumeLayout()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the HTML meter table for one master and shows it in the WebView2 panel; the template
    ''' must hold the {MeterTime} and {TableRows} placeholders.
    ''' </summary>
    Private Sub dgvMCMeters_BindData(_meters As List(Of GEMCMaster.GEMCMeter), _master As GEMCMaster)

        Dim htmlContent As String = HtmlTemplate.GetTemplate()
        Dim tableRows As String = GenerateTableRows(_meters)

        ' MeterTime is HTML-encoded here; the table rows are inserted as they are, because
        ' GenerateTableRows has already encoded each value.
        htmlContent = htmlContent.Replace("{MeterTime}", WebUtility.HtmlEncode(_master.MeterTime))
        htmlContent = htmlContent.Replace("{TableRows}", tableRows)

        ' Display the HTML content in the WebView2 control
        wvMeters.NavigateToString(htmlContent)

    End Sub


    ''' <summary>
    ''' Convert.ToString turns Nothing into an empty string, so a missing value gives an empty cell
    ''' instead of an exception.
    ''' </summary>
    Private Shared Function HtmlText(value As Object) As String
        Return WebUtility.HtmlEncode(Convert.ToString(value))
    End Function

    ''' <summary>
    ''' Returns one &lt;tr&gt; per meter, with 25 cells in a fixed order: index, phase, name, type,
    ''' CT primary, then per-phase volts, amps, kW, kVAr and power factor (the last three with a
    ''' system value), then system kWh and kVArh.
    ''' </summary>
    Public Function GenerateTableRows(data As List(Of GEMCMaster.GEMCMeter)) As String
        Dim tableRowsBuilder As New StringBuilder()

        ' Meters with a blank M_Name or M_System_Name are skipped entirely and get no row.
        For Each meter In data.Where(Function(x) Not String.IsNullOrWhiteSpace(x.M_Name) AndAlso Not String.IsNullOrWhiteSpace(x.M_System_Name))
            Dim meterType As String
            ' M_Type codes "0" and "2" both show as "3-Ph" and "1" as "1-Ph"; any other value
            ' shows "N/A".
            Select Case meter.M_Type
                Case "0"
                    meterType = "3-Ph"
                Case "1"
                    meterType = "1-Ph"
                Case "2"
                    meterType = "3-Ph"
                Case Else
                    meterType = "N/A"
            End Select

            Dim phaseText As String
            ' The phase column shows 1, 2 or 3 for a single phase and "Sys" for L1L2L3; the phase
            ' and type strings are fixed literals, so they are not encoded.
            Select Case meter.M_Phase
                Case GEMCMaster.Phase.L1
                    phaseText = "1"
                Case GEMCMaster.Phase.L2
                    phaseText = "2"
                Case GEMCMaster.Phase.L3
                    phaseText = "3"
                Case GEMCMaster.Phase.L1L2L3
                    phaseText = "Sys"
                Case Else
                    phaseText = "N/A"
            End Select

            tableRowsBuilder.Append("<tr>")
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_Index))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", phaseText)
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_Name))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", meterType)
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_Ct_Prim))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_V_Ph1))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_V_Ph2))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_V_Ph3))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_A_Ph1))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_A_Ph2))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_A_Ph3))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kw_Ph1))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kw_Ph2))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kw_Ph3))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kw_Sys))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kvar_Ph1))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kvar_Ph2))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kvar_Ph3))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kvar_Sys))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Pf_Ph1))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Pf_Ph2))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Pf_Ph3))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Pf_Sys))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kwh_Sys))
            tableRowsBuilder.AppendFormat("<td>{0}</td>", HtmlText(meter.M_3ph_Kvarh_Sys))


            tableRowsBuilder.Append("</tr>")
        Next

        Return tableRowsBuilder.ToString()
    End Function


    ''' <summary>
    ''' Cycles the grid's Enabled state and leaves it disabled while auto-refresh is on, matching
    ''' what EnableEditing(False) set; exceptions here are dropped.
    ''' </summary>
    Private Sub dgvMCMasters_RefreshData()
        Try
            dgvMCMasters.Enabled = False
            dgvMCMasters.Enabled = True
            dgvMCMasters.Enabled = Not AutoRefreshOn
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the meters of the newly selected master; _selectedrow records that row for this
    ''' handler and for the Fast Log button.
    ''' </summary>
    Private Sub dgvMCMasters_SelectionChanged(sender As Object, e As EventArgs) Handles dgvMCMasters.SelectionChanged

        If dgvMCMasters.SelectedCells.Count > 0 Then
            ' Nothing is rebuilt when the selection stays on the same row or the cell is being
            ' edited, so moving between cells of one row does not reload the meters view.
            If Not dgvMCMasters.SelectedCells(0).OwningRow.Equals(_selectedrow) AndAlso Not dgvMCMasters.SelectedCells(0).IsInEditMode Then
                _selectedrow = dgvMCMasters.SelectedCells(0).OwningRow

                Dim m As GEMCMaster = Nothing
                m = _selectedrow.DataBoundItem

                ' A master with no meters, or one not yet read, shows an empty view.
                If m.Meters IsNot Nothing AndAlso m.Meters.Count > 0 Then
                    dgvMCMeters_BindData(m.Meters, m)

                Else
                    wvMeters.NavigateToString("")
                End If
            End If
        Else
            wvMeters.NavigateToString("")

        End If

    End Sub

    ''' <summary>
    ''' Row and column headers (index -1) are skipped.
    ''' </summary>
    Private Sub dgvMCMasters_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvMCMasters.CellFormatting

        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Exit Sub

        If dgvMCMasters.Columns(e.ColumnIndex).Name = "Column7" Then
            If e.Value IsNot Nothing Then
                ' The password column shows one asterisk per character, for example "abc123"
                ' becomes "******"; FormattingApplied stops the grid from formatting the value any
                ' further.
                e.Value = New String("*"c, e.Value.ToString().Length)
                e.FormattingApplied = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' The text-box editor would otherwise start from the formatted value, which for the password
    ''' column is the asterisk mask, so it is loaded with the cell's real Value instead.
    ''' </summary>
    Private Sub dgvMCMasters_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvMCMasters.EditingControlShowing
        If dgvMCMasters.SelectedCells.Count > 0 Then
            Dim tb As TextBox = TryCast(e.Control, TextBox)
            If tb IsNot Nothing Then
                If dgvMCMasters.SelectedCells.Item(0).Value IsNot Nothing Then
                    ' Uses the first selected cell, which is taken to be the cell being edited.
                    tb.Text = dgvMCMasters.SelectedCells.Item(0).Value.ToString()
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Rejects edits that leave Username or Password empty or that give an invalid IP or port;
    ''' e.Cancel keeps focus in the cell until the value is fixed or the edit is cancelled.
    ''' </summary>
    Private Sub dgvMCMasters_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgvMCMasters.CellValidating

        ' Only cells being edited are checked, so simply moving focus past existing values never
        ' triggers validation.
        If Not dgvMCMasters.IsCurrentCellInEditMode Then Return
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Return

        If dgvMCMasters.Columns(e.ColumnIndex).Name = "Column6" OrElse dgvMCMasters.Columns(e.ColumnIndex).Name = "Column7" Then
            ' Confirm that the cell is not empty.
            If String.IsNullOrWhiteSpace(e.FormattedValue.ToString()) Then
                dgvMCMasters.Rows(e.RowIndex).ErrorText =
                    "Cell value cannot be empty!"
                e.Cancel = True
            Else
                ' Clear the row error in case the user presses ESC.
                dgvMCMasters.Rows(e.RowIndex).ErrorText = String.Empty
            End If
        ElseIf dgvMCMasters.Columns(e.ColumnIndex).Name = "Column4" Then
            ' Confirm that the cell value is an IP address
            Dim pattern As String = "^(25[0-5]|2[0-4][0-9]|1[0-9][0-9]|[1-9]?[0-9])\.(25[0-5]|2[0-4][0-9]|1[0-9][0-9]|[1-9]?[0-9])\.(25[0-5]|2[0-4][0-9]|1[0-9][0-9]|[1-9]?[0-9])\.(25[0-5]|2[0-4][0-9]|1[0-9][0-9]|[1-9]?[0-9])$"
            Dim regex As New Regex(pattern)
            If Not regex.IsMatch(e.FormattedValue.ToString()) Then
                dgvMCMasters.Rows(e.RowIndex).ErrorText =
                    "Invalid value for IP!"
                e.Cancel = True
            Else
                ' Clear the row error in case the user presses ESC.
                dgvMCMasters.Rows(e.RowIndex).ErrorText = String.Empty
            End If
        ElseIf dgvMCMasters.Columns(e.ColumnIndex).Name = "Column5" Then

            'Port
            Dim pattern = "^([0-9]{1,4}|[1-5][0-9]{4}|6[0-4][0-9]{3}|65[0-4][0-9]{2}|655[0-2][0-9]|6553[0-5])$"
            ' Accepts 0-65535; the first branch allows up to four digits, so "0080" passes, while
            ' the five-digit branches stop at 65535, so "65536" fails.
            Dim regex As New Regex(pattern)
            If Not regex.IsMatch(e.FormattedValue.ToString()) Then
                dgvMCMasters.Rows(e.RowIndex).ErrorText =
                    "Invalid value for Port!"
                e.Cancel = True
            Else
                ' Clear the row error in case the user presses ESC.
                dgvMCMasters.Rows(e.RowIndex).ErrorText = String.Empty
            End If
        End If

    End Sub

    ''' <summary>
    ''' Column12 has no DataPropertyName, so after each binding its cells are filled by hand from
    ''' each master's Main_url; the new-row placeholder has no master and is skipped.
    ''' </summary>
    Private Sub dgvMCMasters_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvMCMasters.DataBindingComplete
        For Each row As DataGridViewRow In dgvMCMasters.Rows
            If Not row.IsNewRow Then
                Dim master As GEMCMaster = DirectCast(row.DataBoundItem, GEMCMaster)
                If master IsNot Nothing Then
                    row.Cells("Column12").Value = master.Main_url
                End If
            End If
        Next

    End Sub


    Private Sub GEMCMAsterEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

End Class
