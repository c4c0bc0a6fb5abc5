' Handles the meters web view, the link from a meter row to the main window's schematic tree, the
' alerts window, and the master grid's refresh and cell actions. On load, WebView2 is set up with
' a per-user data folder, the web-message handler is attached and the context menu is built. A
' right-click message from the page sets selReader from the selected master's meters. The menu's
' "Select on Schematics" item then walks _main.TreeView1 to select the node whose meter matches.
' The same tree walk, run in alert mode, fills the alerts list with over-threshold meters and
' collects every meter it finds, while refreshes run RefreshRowAsync per master row, rebind the
' meter grid, raise OnRefreshMeters and repopulate a visible alerts window.
Imports System.ComponentModel
Imports Microsoft.Web.WebView2.Core

Partial Public Class GEMCMasterEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when a main window is attached and the editor is not modal. The message's third
    ''' colon-separated part holds the clicked row's tab-separated cells.
    ''' </summary>
    Private Sub wvMeters_WebMessageReceived(sender As Object, e As CoreWebView2WebMessageReceivedEventArgs)
        If _main Is Nothing OrElse Me.Modal Then Exit Sub
        Dim jsonMessage As String = e.TryGetWebMessageAsString()
        If jsonMessage.StartsWith("RightClickRow:") Then
            ' Split the message into parts at the ":" separator
            Dim parts As String() = jsonMessage.Split(":"c)

            ' Extract the clicked row's tab-separated values
            Dim clickedRow As String = parts(2)
            ' Rows whose first character is not a digit are ignored, so neither the menu nor
            ' selReader changes for them.
            If IsNumeric(clickedRow.Substring(0, 1)) Then
                Dim screenCursorPos As Point = Cursor.Position
                ' The menu is shown before selReader is set; Show does not wait for a choice, so
                ' the menu item's click later sees the updated selReader.
                contextMenu.Show(screenCursorPos)
                Dim rowParts As String() = clickedRow.Split(vbTab)

                Dim selgemcmast As GEMCMaster = Nothing
                If dgvMCMasters.SelectedCells.Count > 0 Then
                    Dim ph As GEMCMaster.Phase
                    ' The master comes from the row of the first selected cell in the masters
                    ' grid, not from the web page.
                    selgemcmast = dgvMCMasters.Rows(dgvMCMasters.SelectedCells.Item(0).RowIndex).DataBoundItem
                    ' The second cell picks the phase: "1", "2" and "3" map to L1, L2 and L3, and
                    ' any other text maps to L1L2L3. If no meter has that phase, Find leaves
                    ' selReader Nothing and the menu action does nothing.
                    Select Case (rowParts(1))
                        Case "1"
                            ph = GEMCMaster.Phase.L1
                        Case "2"
                            ph = GEMCMaster.Phase.L2
                        Case "3"
                            ph = GEMCMaster.Phase.L3
                        Case Else
                            ph = GEMCMaster.Phase.L1L2L3
                    End Select
                    selReader = selgemcmast.Meters.Find(Function(x) x.M_Phase = ph)

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the tree walk in select mode, which either highlights the schematic node for selReader
    ''' or warns that none exists.
    ''' </summary>
    Private Sub MenuItem_Click(sender As Object, e As EventArgs)
        If _main Is Nothing OrElse selReader Is Nothing Then Exit Sub

        Dim popalert As Boolean = False
        IterateTreeView(popalert)

    End Sub

    ''' <summary>
    ''' Depth-first walk over parentNode's descendants, reading a GEMCReader property by reflection
    ''' so any node type exposing one counts as a meter node. In select mode it selects the first
    ''' node matching selReader and returns True, which propagates up and stops every outer loop. In
    ''' alert mode it never returns True, so every node is visited, each distinct meter is added
    ''' once to allmeters when a list is given, and each node whose meter reached its threshold is
    ''' added to the alerts list.
    ''' </summary>
    Private Function IterateTreeViewNodes(ByVal parentNode As TreeNode, Optional ByVal popalerts As Boolean = False, Optional ByRef allmeters As List(Of GEMCMaster.GEMCMeter) = Nothing) As Boolean
        ' Loop through all child nodes
        For Each node As TreeNode In parentNode.Nodes
            ' Check if the node has a meter property
            Dim pinfo = node.[GetType]().GetProperty("GEMCReader")
            If pinfo IsNot Nothing Then
                ' Access the meter property
                Dim meter As GEMCMaster.GEMCMeter = TryCast(pinfo.GetValue(node), GEMCMaster.GEMCMeter)
                If meter IsNot Nothing Then
                    If popalerts Then
                        If allmeters IsNot Nothing Then
                            If Not allmeters.Contains(meter) Then
                                allmeters.Add(meter)
                            End If
                        End If

                        If meter.ThresholdAmpsReached Then
                            Alerts.ListBox1.Items.Add(node)
                            ' The label is "Parent->Node" for child nodes and just the node text
                            ' for root nodes; with maxAmps 12 and ThresholdAmps 10 the message
                            ' ends in "12>10".
                            Alerts.AppendAlert(Now, If(node.Parent Is Nothing, "", node.Parent.Text + "->") + node.Text, "Alert! Threashold Amps: " + CStr(meter.maxAmps) + ">" + CStr(meter.ThresholdAmps), node)
                        End If
                    Else
                        ' A meter matches on master serial number, meter index and phase, so a
                        ' different object describing the same meter still matches.
                        If meter.Parent.Metcfg_Serial_Num = selReader.Parent.Metcfg_Serial_Num AndAlso meter.M_Index = selReader.M_Index AndAlso meter.M_Phase = selReader.M_Phase Then
                            node.TreeView.SelectedNode = node
                            Return True
                        End If
                    End If
                End If
            End If

            ' If the node has children, recursively call this function
            If node.Nodes.Count > 0 AndAlso IterateTreeViewNodes(node, popalerts, allmeters) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Walks each root of the main window's tree, stopping at the first root whose subtree reports
    ''' a selection. The warning appears only in select mode when nothing matched; in alert mode the
    ''' walk never stops early and shows no message.
    ''' </summary>
    Private Sub IterateTreeView(Optional ByVal alerts As Boolean = False, Optional ByRef allmeters As List(Of GEMCMaster.GEMCMeter) = Nothing)
        ' Loop through the root nodes
        Dim treeSelected As Boolean = False
        For Each pnode As TreeNode In _main.TreeView1.Nodes
            If IterateTreeViewNodes(pnode, alerts, allmeters) Then
                treeSelected = True
                Exit For
            End If
        Next
        If Not alerts AndAlso Not treeSelected Then
            MessageBox.Show("No device found with the selected meter assigned to it", "Device not found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Tells OnAutoRefreshChanged handlers that auto-refresh is off for this editor when it closes.
    ''' </summary>
    Private Sub GEMCMasterEditor_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        RaiseEvent OnAutoRefreshChanged(Me, False)
    End Sub

    Private Sub ToolStripButtonAlerts_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAlerts.Click
        If _main Is Nothing Then Exit Sub
        ' Each click creates a new alerts window and replaces the reference in Alerts; being owned
        ' by this form, it stays above it and closes with it.
        Alerts = New AlertNodes With {
            .TopMost = True
        }
        Alerts.Show(Me)
    End Sub

    ''' <summary>
    ''' The list is cleared and refilled between BeginUpdate and EndUpdate so it redraws once, with
    ''' _flag_loading raised for the whole rebuild.
    ''' </summary>
    Public Sub popAlerts()
        Alerts._flag_loading = True
        Alerts.ListBox1.BeginUpdate()
        Alerts.ListBox1.Items.Clear()
        Dim allmeters As New List(Of GEMCMaster.GEMCMeter)
        IterateTreeView(True, allmeters)
        Alerts.ListBox1.EndUpdate()
        Alerts._flag_loading = False
        ' With random mode on, each collected meter gets a new threshold near its maximum;
        ' Random.Next excludes the upper bound, so maxAmps 10 yields 8 to 11. Thresholds change
        ' after the alert pass, so they only affect the next call.
        If ToolStripButtonRandom.Checked Then
            For Each m In allmeters
                If m IsNot Nothing Then
                    m.ThresholdAmps = _random.Next(m.maxAmps - 2, m.maxAmps + 2)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' One generator shared by every instance of the form.
    ''' </summary>
    Private Shared ReadOnly _random As New Random()

    ''' <summary>
    ''' Forwards the given masters to OnRefreshMeters handlers without refreshing any rows itself.
    ''' </summary>
    Public Sub RefreshMeters(ByVal _gemcmast As List(Of GEMCMaster))
        RaiseEvent OnRefreshMeters(Me, _gemcmast)
    End Sub

    ''' <summary>
    ''' Carries a date range, a by-day flag, a list of masters, a GEMCDataSet and a list of
    ''' unselected property names as one object; the class only stores them.
    ''' </summary>
    Public Class bgParameters
        Private _StartDate As Date
        Public Property StartDate() As Date
            Get
                Return _StartDate
            End Get
            Set(ByVal value As Date)
                _StartDate = value
            End Set
        End Property

        Private _EndDate As Date
        Public Property EndDate() As Date
            Get
                Return _EndDate
            End Get
            Set(ByVal value As Date)
                _EndDate = value
            End Set
        End Property

        Private _ByDay As Boolean
        Public Property ByDay() As Boolean
            Get
                Return _ByDay
            End Get
            Set(ByVal value As Boolean)
                _ByDay = value
            End Set
        End Property

        Private _Masters As List(Of GEMCMaster)
        Public Property Masters() As List(Of GEMCMaster)
            Get
                Return _Masters
            End Get
            Set(ByVal value As List(Of GEMCMaster))
                _Masters = value
            End Set
        End Property

        Private _ReportDS As GEMCDataSet
        Public Property ReportDS() As GEMCDataSet
            Get
                Return _ReportDS
            End Get
            Set(ByVal value As GEMCDataSet)
                _ReportDS = value
            End Set
        End Property

        Private _UnSelectedProperties As List(Of String)
        Public Property UnSelectedProperties() As List(Of String)
            Get
                Return _UnSelectedProperties
            End Get
            Set(ByVal value As List(Of String))
                _UnSelectedProperties = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' WebView2 must be ready before its settings or message handler are used, so both awaits come
    ''' first. The data folder sits under the roaming application data folder and is created when
    ''' missing.
    ''' </summary>
    Private Async Sub GEMCMAsterEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Create or specify a user data folder (you can specify any folder you have write access to)

        Dim userDataFolder As String = System.IO.Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), "GARVAVIK Ltd\ElectricalOM\Temp")

        ' Ensure the directory exists
        If Not System.IO.Directory.Exists(userDataFolder) Then
            System.IO.Directory.CreateDirectory(userDataFolder)
        End If

        ' Initialize the WebView2 control with the specified user data folder
        Dim environment As CoreWebView2Environment = Await CoreWebView2Environment.CreateAsync(userDataFolder:=userDataFolder)

        Await wvMeters.EnsureCoreWebView2Async(environment)

        ' Built-in context menus are turned off so the form's own menu is the only one on
        ' right-click.
        wvMeters.CoreWebView2.Settings.AreDefaultContextMenusEnabled = False
        ' Ensure JavaScript is enabled
        wvMeters.CoreWebView2.Settings.IsScriptEnabled = True


        AddHandler wvMeters.WebMessageReceived, AddressOf wvMeters_WebMessageReceived

        ' Create the context menu
        contextMenu = New ContextMenuStrip()
        Dim menuItem1 As New ToolStripMenuItem("Select on Schematics")
        AddHandler menuItem1.Click, AddressOf MenuItem_Click
        contextMenu.Items.Add(menuItem1)
        contextMenu.Items.Add(New ToolStripSeparator())
        Dim menuItem2 As New ToolStripMenuItem("Cancel")
        contextMenu.Items.Add(menuItem2)

        ' Modal editors hide the refresh-all button, the combo with its label and a separator, and
        ' fix the combo to its first entry.
        If Me.Modal Then
            'Disable show on Schematics
            ToolStripButton2.Visible = False
            ToolStripLabel1.Visible = False
            ToolStripComboBox1.Visible = False
            ToolStripSeparator1.Visible = False
            ToolStripComboBox1.SelectedIndex = 0
        End If
        ToolStripButton4.Visible = False

        ' Otherwise the combo takes the main window's refresh rate, which must be a valid index
        ' into its items, before the grid is bound.
        If Not Me.Modal AndAlso _main IsNot Nothing Then ToolStripComboBox1.SelectedIndex = _main._gemcrefreshrate
        dgvMCMasters_BindData()

    End Sub

    ''' <summary>
    ''' Refreshes every master row concurrently: the grid is disabled and the web view blanked, then
    ''' one RefreshRowAsync task per row is awaited together. An exception from any row is swallowed
    ''' so the rest of the handler still runs.
    ''' </summary>
    Private Async Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        dgvMCMasters.Enabled = False
        wvMeters.NavigateToString("")
        Dim refreshTasks As New List(Of Task)
        For i As Integer = 0 To dgvMCMasters.RowCount - 1
            refreshTasks.Add(RefreshRowAsync(dgvMCMasters.Rows(i)))
        Next
        If refreshTasks IsNot Nothing AndAlso refreshTasks.Any(Function(t) t IsNot Nothing) Then
            Try
                Await Task.WhenAll(refreshTasks.Where(Function(t) t IsNot Nothing))
            Catch ex As Exception
            End Try
        End If
        ' The form may have closed during the awaits, so no control is touched after disposal.
        If Not Me.IsDisposed AndAlso Not Me.Disposing Then
            ' Only the remembered selected row's meters are rebound, and only when it has at least
            ' one meter.
            If _selectedrow IsNot Nothing Then
                Dim selgemcmast As GEMCMaster = Nothing
                selgemcmast = _selectedrow.DataBoundItem
                If selgemcmast.Meters IsNot Nothing AndAlso selgemcmast.Meters.Count > 0 Then
                    dgvMCMeters_BindData(selgemcmast.Meters, selgemcmast)
                End If
            End If
            ' The grid stays disabled while auto-refresh is on.
            dgvMCMasters.Enabled = Not AutoRefreshOn
            If Not Me.Modal Then
                RaiseEvent OnRefreshMeters(Me, _gemcmasters)
            End If
            If Alerts IsNot Nothing AndAlso Alerts.Visible Then
                popAlerts()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dispatches by column name: Column9 refreshes that row and rebinds its meters, Column11 edits
    ''' the master's FTP settings in a dialog, and Column12 opens the cell's path in Explorer.
    ''' Clicks with an index of -1 are ignored.
    ''' </summary>
    Private Async Sub dgvMCMasters_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvMCMasters.CellContentClick
        If e.ColumnIndex = -1 Or e.RowIndex = -1 Then Exit Sub
        If dgvMCMasters.Columns(e.ColumnIndex).Name = "Column9" Then
            Dim refreshed As Boolean = Await RefreshRowAsync(dgvMCMasters.Rows(e.RowIndex))
            If Not Me.IsDisposed AndAlso Not Me.Disposing Then
                Dim selgemcmast As GEMCMaster = Nothing
                ' The row count is checked again after the await because the grid may have been
                ' rebound in the meantime.
                If dgvMCMasters.Rows.Count > e.RowIndex Then
                    selgemcmast = dgvMCMasters.Rows(e.RowIndex).DataBoundItem
                    If selgemcmast.Meters IsNot Nothing AndAlso selgemcmast.Meters.Count > 0 Then
                        dgvMCMeters_BindData(selgemcmast.Meters, selgemcmast)
                        If Not Me.Modal Then
                            ' Only this one master is passed to OnRefreshMeters, whereas the
                            ' refresh-all button sends the full list.
                            RaiseEvent OnRefreshMeters(Me, New List(Of GEMCMaster)({selgemcmast}))
                        End If
                    End If
                End If
            End If
        ElseIf dgvMCMasters.Columns(e.ColumnIndex).Name = "Column11" Then
            ' In read-only mode the FTP dialog never opens.
            If Not _ReadOnlyMode Then
                Dim selgemcmast As GEMCMaster = Nothing
                If dgvMCMasters.Rows.Count > e.RowIndex Then
                    selgemcmast = dgvMCMasters.Rows(e.RowIndex).DataBoundItem
                    If selgemcmast IsNot Nothing Then
                        Using ftpForm As New FtpDetailsForm With {
                            .PostingMethod = selgemcmast.FTP_PostingMethod,
                            .ServerUrl = selgemcmast.FTP_IP,
                            .PortNumber = selgemcmast.FTP_Port,
                            .RemoteDirectory = selgemcmast.FTP_Directory,
                            .Username = selgemcmast.FTP_Username,
                            .Password = selgemcmast.FTP_Password,
                            .TopMost = True
                        }
                        ' Values are copied back only on OK; cancelling leaves the master
                        ' unchanged.
                        If ftpForm.ShowDialog(Me) = DialogResult.OK Then
                            selgemcmast.FTP_PostingMethod = ftpForm.PostingMethod
                            selgemcmast.FTP_IP = ftpForm.ServerUrl
                            selgemcmast.FTP_Port = ftpForm.PortNumber
                            selgemcmast.FTP_Directory = ftpForm.RemoteDirectory
                            selgemcmast.FTP_Username = ftpForm.Username
                            selgemcmast.FTP_Password = ftpForm.Password
                        End If
                        End Using
                    End If
                End If
            End If
        ElseIf dgvMCMasters.Columns(e.ColumnIndex).Name = "Column12" AndAlso dgvMCMasters.Rows(e.RowIndex).Cells("Column12").Value IsNot Nothing Then
            ' The cell's text is passed as Explorer's argument, which opens that folder.
            Dim folderPath As String = dgvMCMasters.Rows(e.RowIndex).Cells("Column12").Value.ToString()
            Process.Start("explorer.exe", folderPath)
        End If
    End Sub

End Class
