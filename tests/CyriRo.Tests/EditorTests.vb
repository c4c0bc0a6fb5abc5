Imports System.IO
Imports System.Reflection
Imports CyriRo
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraPrinting.Preview
Imports Microsoft.Web.WebView2.WinForms
Imports Xunit

''' <summary>
''' The jobs of the Multicube master devices editor, run as the main window opens it.
''' </summary>
Public Class EditorTests

    ''' <summary>
    ''' Device reply for the refresh tests: header fields and two meters. Meter 1 has M_Type "1" on
    ''' phase L1, and meter 2 has M_Type "0" on L1L2L3. The serial MC1001 is what the refresh tests
    ''' expect in the grid's Column3, and the two meters give the two lines checked in the meter
    ''' view.
    ''' </summary>
    Private Const Outputs As String =
        "{""Metcfg_Name"":""Plant room"",""Metcfg_Model"":""MC-3"",""Metcfg_Serial_Num"":""MC1001"",""MeterTime"":""14/12/2026 10:00:00""," &
        """Meters"":[{""M_Index"":1,""M_Name"":""Lighting"",""M_System_Name"":""DB1"",""M_Type"":""1"",""M_Phase"":""L1"",""M_Ct_Prim"":100,""M_3ph_V_Ph1"":231,""M_3ph_A_Ph1"":12.5,""M_3ph_Kw_Ph1"":2.8}," &
        "{""M_Index"":2,""M_Name"":""Chiller"",""M_System_Name"":""DB2"",""M_Type"":""0"",""M_Phase"":""L1L2L3"",""M_3ph_V_Ph1"":230,""M_3ph_A_Ph1"":40,""M_3ph_A_Ph2"":42,""M_3ph_A_Ph3"":41,""M_3ph_Kw_Sys"":27.5,""M_3ph_Kwh_Sys"":1520}]}"

    ''' <summary>
    ''' Runs once, before the class is first used, and sets the variable for the whole test process.
    ''' The Guid gives each run a folder of its own, so runs never share an alerts log.
    ''' </summary>
    Shared Sub New()
        ' The alerts log lives in the user's application data folder: keep it in a scratch folder.
        Dim cfg As String = Path.Combine(Path.GetTempPath(), "cyriro-tests-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(cfg)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", cfg)
    End Sub

    ''' <summary>
    ''' Builds a master that no server answers, with two meters whose Parent points back to it.
    ''' MC1001 and "Plant room" match the log file names and the "Master Device" header checked by
    ''' the report tests. Meter 1's 12.5 A on phase 1 is the reading the alerts test compares with a
    ''' threshold of 10.
    ''' </summary>
    Private Shared Function NewMaster() As GEMCMaster
        Dim m As New GEMCMaster("127.0.0.1", "8081", "admin", "pw") With {.Metcfg_Name = "Plant room", .Metcfg_Serial_Num = "MC1001"}
        m.Meters = New List(Of GEMCMaster.GEMCMeter) From {
            New GEMCMaster.GEMCMeter With {.Parent = m, .M_Index = 1, .M_Name = "Lighting", .M_System_Name = "DB1", .M_Type = "1", .M_Phase = GEMCMaster.Phase.L1, .M_3ph_A_Ph1 = 12.5},
            New GEMCMaster.GEMCMeter With {.Parent = m, .M_Index = 2, .M_Name = "Chiller", .M_System_Name = "DB2", .M_Type = "0", .M_Phase = GEMCMaster.Phase.L1L2L3, .M_3ph_A_Ph2 = 42}}
        Return m
    End Function

    ''' <summary>
    ''' Sets the editor's master list directly before Show, so the grid read below has one row per
    ''' master passed in. An empty ParamArray opens the editor with no masters.
    ''' </summary>
    Private Shared Function OpenEditor(main As TestMain, ParamArray masters As GEMCMaster()) As GEMCMasterEditor
        Dim editor As New GEMCMasterEditor(main)
        editor._gemcmasters = masters.ToList()
        editor.Show()
        WaitFor(Function() editor.Visible)
        ' The user picks the first master, as before any of the editor's jobs.
        Dim grid As DataGridView = Find(Of DataGridView)(editor, "dgvMCMasters")
        ' With no masters there is no row to pick, so the selection is skipped and the editor
        ' starts with nothing selected.
        If grid.Rows.Count > 0 Then grid.CurrentCell = grid.Rows(0).Cells("Column3")
        Return editor
    End Function

    <Fact>
    Public Sub AddButtonAddsAMasterRow()
        Ui.Run(
            Sub()
                Dim editor As GEMCMasterEditor = OpenEditor(New TestMain())
                ' Starting from an empty list, one click of the add button must give exactly one
                ' master and one grid row.
                ToolButton(editor, "ToolStripButton1").PerformClick()
                Assert.Single(editor._gemcmasters)
                Assert.Equal(1, Find(Of DataGridView)(editor, "dgvMCMasters").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Public Sub MoveDownAndDeleteReorderAndRemoveMasters()
        Ui.Run(
            Sub()
                Dim first As GEMCMaster = NewMaster()
                Dim second As New GEMCMaster("127.0.0.2", "8081", "admin", "pw") With {.Metcfg_Serial_Num = "MC2002"}
                Dim editor As GEMCMasterEditor = OpenEditor(New TestMain(), first, second)
                Dim grid As DataGridView = Find(Of DataGridView)(editor, "dgvMCMasters")
                ' Moves the selected first master down one place: [first, second] becomes [second,
                ' first], and row 0 then shows MC2002.
                ToolButton(editor, "ToolStripButton6").PerformClick()
                Assert.Equal(New GEMCMaster() {second, first}, editor._gemcmasters.ToArray())
                Assert.Equal("MC2002", CStr(grid.Rows(0).Cells("Column3").Value))
                ' Selects the row that now holds first, so the delete below removes it and not
                ' second.
                grid.CurrentCell = grid.Rows(1).Cells("Column3")
                ' The confirmation box titled "Delete Master Device" is answered with its Yes
                ' button. The handler is registered before the delete click, because that click
                ' opens the box.
                OnForm(Of Form)(Sub(box) box.Controls.OfType(Of Button)().First(Function(b) b.Text.Contains("Yes")).PerformClick(), "Delete Master Device")
                ToolButton(editor, "ToolStripButton3").PerformClick()
                Assert.Equal(1, grid.Rows.Count)
                Assert.Equal(New GEMCMaster() {second}, editor._gemcmasters.ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub MoveDownTwiceCarriesTheSelectedMasterOnDown()
        Ui.Run(
            Sub()
                Dim first As GEMCMaster = NewMaster()
                Dim second As New GEMCMaster("127.0.0.2", "8081", "admin", "pw") With {.Metcfg_Serial_Num = "MC2002"}
                Dim third As New GEMCMaster("127.0.0.3", "8081", "admin", "pw") With {.Metcfg_Serial_Num = "MC3003"}
                Dim editor As GEMCMasterEditor = OpenEditor(New TestMain(), first, second, third)
                ' The first click turns [first, second, third] into [second, first, third]. The
                ' second click gives [second, third, first] only if the selection moved down with
                ' first.
                ToolButton(editor, "ToolStripButton6").PerformClick()
                ToolButton(editor, "ToolStripButton6").PerformClick()
                Assert.Equal(New GEMCMaster() {second, third, first}, editor._gemcmasters.ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub RefreshReadsTheDeviceIntoTheGridAndTheMeterTable()
        ' The server is disposed only after Ui.Run returns, so it answers for the whole refresh.
        Using dev As New DeviceServer(Outputs)
            Ui.Run(
                Sub()
                    Dim master As New GEMCMaster("127.0.0.1", dev.Port.ToString(), "admin", "pw")
                    Dim editor As GEMCMasterEditor = OpenEditor(New TestMain(), master)
                    Dim grid As DataGridView = Find(Of DataGridView)(editor, "dgvMCMasters")
                    ToolButton(editor, "ToolStripButton2").PerformClick()
                    Dim view As WebView2 = Find(Of WebView2)(editor, "wvMeters")
                    ' The refresh finishes later than the click. The wait ends on meter text or on
                    ' an error, so a failed read is reported with its message instead of timing
                    ' out.
                    Assert.True(WaitFor(Function() view.DisplayedText <> "" OrElse master.HasError), "refresh did not finish")
                    Assert.False(master.HasError, master.ErrorMessage)
                    Assert.Equal("MC1001", CStr(grid.Rows(0).Cells("Column3").Value))
                    Assert.Contains("Meter Time: 14/12/2026 10:00:00", view.DisplayedText)
                    ' Lines are tab-separated. The three-phase meter shows "Sys" and "3-Ph", while
                    ' the single-phase one shows its phase "1" and "1-Ph", as set by M_Type and
                    ' M_Phase in Outputs.
                    Assert.Contains("2" & vbTab & "Sys" & vbTab & "Chiller" & vbTab & "3-Ph", view.DisplayedText)
                    Assert.Contains("1" & vbTab & "1" & vbTab & "Lighting" & vbTab & "1-Ph", view.DisplayedText)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshOfAnUnreachableDeviceMarksTheRowWithTheError()
        Ui.Run(
            Sub()
                ' Port taken from DeviceServer.FreePort with no server started on it, so the
                ' refresh cannot connect and the master gets an error.
                Dim master As New GEMCMaster("127.0.0.1", DeviceServer.FreePort().ToString(), "admin", "pw")
                Dim editor As GEMCMasterEditor = OpenEditor(New TestMain(), master)
                Dim grid As DataGridView = Find(Of DataGridView)(editor, "dgvMCMasters")
                ToolButton(editor, "ToolStripButton2").PerformClick()
                ' The test takes the grid being enabled again as the end of the refresh, so the
                ' wait needs both the error and the re-enabled grid.
                Assert.True(WaitFor(Function() master.HasError AndAlso grid.Enabled), "the failed refresh was not reported")
                ' The master's error message must show as the ErrorText of that master's Column8
                ' cell.
                Assert.Equal(master.ErrorMessage, grid.Rows(0).Cells("Column8").ErrorText)
            End Sub)
    End Sub

    <Fact>
    Public Sub AlertsListTheCircuitsWhoseMeterIsOverItsThreshold()
        Ui.Run(
            Sub()
                Dim main As New TestMain()
                Dim master As GEMCMaster = NewMaster()
                ' Lighting reads 12.5 A against 10, so it is over. Chiller's 42 A on phase 2 is
                ' under 50, so only the Lighting circuit should be listed.
                master.Meters(0).ThresholdAmps = 10
                master.Meters(1).ThresholdAmps = 50
                Dim board As TreeNode = main.TreeView1.Nodes.Add("Main board")
                Dim over As New ReaderNode("Lighting circuit", master.Meters(0))
                board.Nodes.Add(over)
                board.Nodes.Add(New ReaderNode("Chiller supply", master.Meters(1)))
                Dim editor As GEMCMasterEditor = OpenEditor(main, master)
                ToolButton(editor, "ToolStripButtonAlerts").PerformClick()
                ' The alerts button opens an AlertNodes form, and Single also checks that exactly
                ' one is open.
                Dim alerts As AlertNodes = Application.OpenForms.OfType(Of AlertNodes)().Single()
                ' Called directly so the open alerts form is filled before its list and log are
                ' read.
                editor.popAlerts()
                Dim list As ListBox = Find(Of ListBox)(alerts, "ListBox1")
                Assert.Equal(New Object() {over}, list.Items.Cast(Of Object)().ToArray())
                Dim log As DataGridView = Find(Of DataGridView)(alerts, "DataGridView1")
                ' Each log row gives the circuit name in column 3, and column 2 holds the reading
                ' and the threshold as "12.5>10".
                Assert.Contains(log.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells(3).Value) = "Lighting circuit" AndAlso CStr(r.Cells(2).Value).Contains("12.5>10"))
            End Sub)
    End Sub

    <Fact>
    Public Sub RightClickOnAMeterRowSelectsItsCircuitOnTheSchematics()
        Ui.Run(
            Sub()
                Dim main As New TestMain()
                Dim master As GEMCMaster = NewMaster()
                ' The circuit holds its own copy of the meter, as a loaded project does.
                Dim stored As GEMCMaster.GEMCMeter = master.Meters(0).Clone()
                Dim board As TreeNode = main.TreeView1.Nodes.Add("Main board")
                board.Nodes.Add(New ReaderNode("Chiller supply", master.Meters(1).Clone()))
                Dim circuit As New ReaderNode("Lighting circuit", stored)
                board.Nodes.Add(circuit)
                Dim editor As GEMCMasterEditor = OpenEditor(main, master)
                Dim view As WebView2 = Find(Of WebView2)(editor, "wvMeters")
                ' Split on both line ending styles so the line index matches the displayed line
                ' whatever ending the view uses.
                Dim lines As String() = view.DisplayedText.Split({vbCrLf, vbLf}, StringSplitOptions.None)
                ' Right-clicks the Lighting meter's line, which sets which meter the context menu
                ' acts on.
                view.RightClickLine(Array.FindIndex(lines, Function(l) l.Contains("Lighting")))
                ' The menu is a private field, so it is read by reflection; its first item is the
                ' one that selects on the schematics.
                Dim menu As ContextMenuStrip = CType(GetType(GEMCMasterEditor).GetField("contextMenu", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(editor), ContextMenuStrip)
                menu.Items(0).PerformClick()
                ' The circuit is found even though its node holds the Clone and not the master's
                ' own meter object.
                Assert.Same(circuit, main.TreeView1.SelectedNode)
            End Sub)
    End Sub

    <Fact>
    Public Sub SelectOnSchematicsWithNoMasterRowSelectedDoesNothing()
        Using dev As New DeviceServer(Outputs)
            Ui.Run(
                Sub()
                    Dim main As New TestMain()
                    Dim master As New GEMCMaster("127.0.0.1", dev.Port.ToString(), "admin", "pw")
                    Dim editor As GEMCMasterEditor = OpenEditor(main, master)
                    Dim grid As DataGridView = Find(Of DataGridView)(editor, "dgvMCMasters")
                    Dim view As WebView2 = Find(Of WebView2)(editor, "wvMeters")
                    ' The user clears the master selection, then refreshes: the meters of the last master show again.
                    grid.ClearSelection()
                    ToolButton(editor, "ToolStripButton2").PerformClick()
                    Assert.True(WaitFor(Function() view.DisplayedText <> "" AndAlso grid.Enabled), "refresh did not finish")
                    ' The circuit is added after the refresh, from the meter the refresh read, so
                    ' a match would be possible if a master row were selected.
                    main.TreeView1.Nodes.Add("Main board").Nodes.Add(New ReaderNode("Lighting circuit", master.Meters(0).Clone()))
                    Dim lines As String() = view.DisplayedText.Split({vbCrLf, vbLf}, StringSplitOptions.None)
                    view.RightClickLine(Array.FindIndex(lines, Function(l) l.Contains("Lighting")))
                    Dim menu As ContextMenuStrip = CType(GetType(GEMCMasterEditor).GetField("contextMenu", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(editor), ContextMenuStrip)
                    menu.Items(0).PerformClick()
                    ' With the master selection cleared, the menu item must leave the tree with no
                    ' selected node.
                    Assert.Null(main.TreeView1.SelectedNode)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub PostingSettingsAreWrittenBackOnOk()
        Ui.Run(
            Sub()
                Dim master As GEMCMaster = NewMaster()
                Dim editor As GEMCMasterEditor = OpenEditor(New TestMain(), master)
                Dim grid As DataGridView = Find(Of DataGridView)(editor, "dgvMCMasters")
                ' Registered before the cell click, because the click opens FtpDetailsForm; the
                ' handler fills every field and presses OK.
                OnForm(Of FtpDetailsForm)(
                    Sub(f)
                        f.PostingMethod = "SFTP"
                        f.ServerUrl = "127.0.0.1"
                        f.PortNumber = "2222"
                        f.RemoteDirectory = "/logs"
                        f.Username = "meters"
                        f.Password = "secret"
                        Find(Of Button)(f, "btnOk").PerformClick()
                    End Sub)
                ' OnCellContentClick is protected on DataGridView, so it is invoked by reflection
                ' to act as a click on row 0's Column11 cell.
                GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns("Column11").Index, 0)})
                ' After OK, each field entered on the form must have been copied into the master's
                ' matching FTP_ property.
                Assert.Equal("SFTP", master.FTP_PostingMethod)
                Assert.Equal("127.0.0.1", master.FTP_IP)
                Assert.Equal("2222", master.FTP_Port)
                Assert.Equal("/logs", master.FTP_Directory)
                Assert.Equal("meters", master.FTP_Username)
                Assert.Equal("secret", master.FTP_Password)
            End Sub)
    End Sub

    ''' <summary>
    ''' Opens the preview the editor shows for a report and returns the texts of its pages, after
    ''' checking that the document exports to PDF.
    ''' </summary>
    Private Shared Function PreviewTexts() As List(Of String)
        ' The preview opens after the report is built, so the test waits for it instead of reading
        ' OpenForms at once.
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of PrintPreviewFormEx)().Any()), "no report preview opened")
        Dim ps As PrintingSystemBase = Application.OpenForms.OfType(Of PrintPreviewFormEx)().First().PrintingSystem
        Assert.NotEmpty(ps.Pages)
        Using pdf As New MemoryStream()
            ' A PDF starts with the ASCII bytes "%PDF", so checking the first four bytes shows the
            ' export wrote a PDF stream.
            ps.ExportToPdf(pdf)
            Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(pdf.ToArray(), 0, 4))
        End Using
        Dim texts As New List(Of String)
        For Each p As Page In ps.Pages
            ' Walks the bricks nested in the page and keeps visual brick texts in the order met,
            ' which the min/avg/max check relies on to find the values side by side.
            Dim it As New NestedBrickIterator(p.InnerBricks)
            While it.MoveNext()
                Dim vb As VisualBrick = TryCast(it.CurrentBrick, VisualBrick)
                If vb IsNot Nothing AndAlso vb.Text IsNot Nothing Then texts.Add(vb.Text)
            End While
        Next
        Return texts
    End Function

    <Fact>
    Public Sub EnergyLogReportShowsTheDailyMinAvgMaxOfThePostedLogs()
        Using ftp As New FtpServer()
            ' The file name is the serial MC1001, then _EnergyLog_ and the day as yyyyMMdd. Its
            ' two rows give Lighting 1.5 and 2.5 and Chiller 10 and 30.
            Dim day As Date = Date.Today.AddDays(-2)
            File.WriteAllText(Path.Combine(ftp.Folder, "MC1001_EnergyLog_" & day.ToString("yyyyMMdd") & ".csv"),
                "DateTime,Lighting,Chiller" & vbCrLf &
                day.ToString("yyyy-MM-dd") & " 00:30:00,1.5,10" & vbCrLf &
                day.ToString("yyyy-MM-dd") & " 01:00:00,2.5,30" & vbCrLf)
            Ui.Run(
                Sub()
                    Dim master As GEMCMaster = NewMaster()
                    ' Points the master's posting at the local FTP server, with the server's root
                    ' folder as the log directory.
                    master.FTP_PostingMethod = "FTP" : master.FTP_IP = "127.0.0.1" : master.FTP_Port = ftp.Port.ToString()
                    master.FTP_Username = "meters" : master.FTP_Password = "secret" : master.FTP_Directory = "/"
                    Dim editor As GEMCMasterEditor = OpenEditor(New TestMain(), master)
                    ' The date dialog opens when the report button is clicked, so its handler is
                    ' registered first; the range runs from the log's day to the next day.
                    OnForm(Of DateSelectionForm)(
                        Sub(f)
                            f.ByDay = True
                            f.StartDate = day
                            f.EndDate = day.AddDays(1)
                            Find(Of Button)(f, "btnOK").PerformClick()
                        End Sub)
                    ToolButton(editor, "tsbEnergyLog").PerformClick()
                    Dim texts As List(Of String) = PreviewTexts()
                    Assert.Contains("Master Device: Plant room (MC1001)", texts)
                    Assert.Contains("Chiller", texts)
                    ' Chiller on that day: min 10, average 20, max 30.
                    Dim i As Integer = texts.IndexOf("10")
                    Assert.True(i >= 0 AndAlso texts(i + 1) = "20" AndAlso texts(i + 2) = "30", String.Join("|", texts))
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FastLogReportShowsTheChosenQuantitiesOfThePostedLogs()
        Using ftp As New FtpServer()
            Dim day As Date = Date.Today.AddDays(-1)
            ' Two fast-log rows for meter 1, phase 1, with Amps 11 and 13; their average (11+13)/2
            ' = 12 is the value checked below.
            File.WriteAllText(Path.Combine(ftp.Folder, "MC1001_FastLog_" & day.ToString("yyyyMMdd") & ".csv"),
                "DateTimeValue,MeterIndex,PhaseIndex,PhaseVolts,Amps" & vbCrLf &
                day.ToString("yyyy-MM-dd") & " 10:00:00,1,1,229,11" & vbCrLf &
                day.ToString("yyyy-MM-dd") & " 10:01:00,1,1,233,13" & vbCrLf)
            Ui.Run(
                Sub()
                    Dim master As GEMCMaster = NewMaster()
                    master.FTP_PostingMethod = "FTP" : master.FTP_IP = "127.0.0.1" : master.FTP_Port = ftp.Port.ToString()
                    master.FTP_Username = "meters" : master.FTP_Password = "secret" : master.FTP_Directory = "/"
                    Dim editor As GEMCMasterEditor = OpenEditor(New TestMain(), master)
                    OnForm(Of DateSelectionForm)(
                        Sub(f)
                            f.ByDay = True
                            f.StartDate = day
                            ' Start and end are the same day, so the range is that single day.
                            f.EndDate = day
                            Dim quantities As CheckedListBox = Find(Of CheckedListBox)(f, "clbFastLog")
                            ' Checks only Amps, so Amps is the quantity the report is expected to
                            ' show.
                            quantities.SetItemChecked(quantities.Items.IndexOf("Amps"), True)
                            Find(Of Button)(f, "btnOK").PerformClick()
                        End Sub)
                    ToolButton(editor, "tsbFastLog").PerformClick()
                    Dim texts As List(Of String) = PreviewTexts()
                    Assert.Contains("Master Device: Plant room (MC1001)", texts)
                    Assert.Contains("Amps", texts)
                    Assert.Contains("12", texts)
                End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FastLogReportTakesReadingsOfAMeterTheMasterDoesNotList()
        Using ftp As New FtpServer()
            Dim day As Date = Date.Today.AddDays(-1)
            ' The rows are for meter index 3, while NewMaster lists only meters 1 and 2.
            File.WriteAllText(Path.Combine(ftp.Folder, "MC1001_FastLog_" & day.ToString("yyyyMMdd") & ".csv"),
                "DateTimeValue,MeterIndex,PhaseIndex,PhaseVolts,Amps" & vbCrLf &
                day.ToString("yyyy-MM-dd") & " 10:00:00,3,1,229,11" & vbCrLf &
                day.ToString("yyyy-MM-dd") & " 10:01:00,3,1,233,13" & vbCrLf)
            Ui.Run(
                Sub()
                    Dim master As GEMCMaster = NewMaster()
                    master.FTP_PostingMethod = "FTP" : master.FTP_IP = "127.0.0.1" : master.FTP_Port = ftp.Port.ToString()
                    master.FTP_Username = "meters" : master.FTP_Password = "secret" : master.FTP_Directory = "/"
                    Dim editor As GEMCMasterEditor = OpenEditor(New TestMain(), master)
                    OnForm(Of DateSelectionForm)(
                        Sub(f)
                            f.ByDay = True
                            f.StartDate = day
                            f.EndDate = day
                            Dim quantities As CheckedListBox = Find(Of CheckedListBox)(f, "clbFastLog")
                            quantities.SetItemChecked(quantities.Items.IndexOf("Amps"), True)
                            Find(Of Button)(f, "btnOK").PerformClick()
                        End Sub)
                    ' Closes any box titled "Error" that opens, so it cannot block the report.
                    OnForm(Of Form)(Sub(box) box.Close(), "Error")
                    ToolButton(editor, "tsbFastLog").PerformClick()
                    ' The average of 11 and 13 still appears for the meter the master does not
                    ' list.
                    Assert.Contains("12", PreviewTexts())
                End Sub)
        End Using
    End Sub

End Class
