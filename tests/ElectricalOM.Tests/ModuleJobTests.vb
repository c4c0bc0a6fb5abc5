Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's modules: EAC forms, CAD plan, GEMC meters, load schedules, the Revit link, libraries.</summary>
Public Class ModuleJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' The EAC forms tab joined to a project window with a board (as the licensed add-on joins it):
    ''' it shows the project's certificate details, and its 17th-edition button opens the EAC
    ''' forms with a page of circuit details for the board.
    ''' </summary>
    <Fact>
    Public Sub EACFormsOpenTheSeventeenthEditionFormsForTheProjectsBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.ThreePhase.Parent, db)
                ' The board's device rated 16 kA for the supply's 12 kA: a study with a
                ' critical warning is offered no certificate of suitability.
                board.protection_KA = 16
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                project.ProjectData.EACCertificatesData.ConsultandFullname = "A. Engineer"
                ' The insulation resistance the boards' test tab takes.
                For Each b In project.MultiThreadDbs
                    b.AHKMOhms = ">200"
                Next
                Dim eac As New Global.ElectricalOM.EAC_Forms
                texts.AddRange(Answering(Of Form)(Sub() eac.Init(project), Nothing))
                Assert.Equal("A. Engineer", Ctl(Of Control)(eac, "TextBoxEngName").Text)

                Dim pages As New List(Of String)
                texts.AddRange(Answering(Of Global.ElectricalOM.VELROTEC_FORMS_17)(
                    Sub() Invoke(eac, "ToolStripButton2_Click", Member(eac, "ToolStripButton17"), EventArgs.Empty),
                    Sub(f)
                        pages.AddRange(Ctl(Of ComboBox)(f, "ComboBox1").Items.Cast(Of Object)().Select(Function(x) x.ToString()))
                        f.Close()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Contains(pages, Function(p) p.Contains("Λεπτομέρειες Κυκλωμάτων " & board.Description))
            End Sub)
    End Sub

    ''' <summary>
    ''' The CAD plan tab joined to a project window with a board (as the licensed add-on joins it):
    ''' choosing the tab builds the plan designer in it, its circuit list offers the project's board and
    ''' its symbol pane the shipped plan symbols; Draw symbol places the chosen one where the user clicks on the plan.
    ''' </summary>
    <Fact>
    Public Sub CADPlanTabOpensThePlanWithTheProjectsBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim tab As New TabPage With {.Text = "CAD Plan Design"}
                SetMember(project, "TabPlan", tab)
                project.TabControl2.TabPages.Add(tab)
                Invoke(project, "_plan_licensed", False)

                texts.AddRange(Answering(Of Form)(Sub() project.TabControl2.SelectedTab = tab, Nothing))
                Application.DoEvents()
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim plan = Assert.Single(tab.Controls.Cast(Of Control)())
                Assert.Equal("PlanDesign", plan.GetType().Name)
                texts.AddRange(Answering(Of Form)(Sub() Invoke(plan, "RefreshCircuits"), Nothing))
                Dim boards = Ctl(Of ComboBox)(Member(plan, "scir"), "ComboBoxDBs").Items.Cast(Of Object)().Select(Function(x) x.ToString()).ToList()
                Assert.Contains(board.Description, boards)
                ' Its symbol pane lists the shipped plan symbols by category; the one chosen is the one Draw symbol places.
                Dim symbols = CType(Member(plan, "SymbolsLibraryControl"), SymbolsLibraryControlPlanTAB)
                Dim lists = CType(Member(symbols, "categories_listview"), Dictionary(Of String, ListView))
                Assert.Equal({"Luminaire"}, lists("Lights").Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
                Dim tabs = Ctl(Of TabControl)(symbols, "TabControl1")
                tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage)().Single(Function(t) t.Text = "Lights")
                lists("Lights").Items(0).Selected = True
                Assert.Equal("Luminaire", CStr(symbols.Block.XProperties("Name")))

                ' Draw symbol places it where the user clicks on the plan.
                Dim view = CType(Member(plan, "BaseControl"), Control)
                Dim doc = CType(Member(plan, "ActiveDoc"), MiviTro.Professional.vdObjects.vdDocument)
                Dim click As New MouseEventArgs(MouseButtons.Left, 1, view.Width \ 4, view.Height \ 4, 0)
                Dim at As MiviTro.Geometry.gPoint = Nothing
                AddHandler doc.OnActionJobLoop,
                    Sub(sender As Object, action As Object, ByRef cancel As Boolean)
                        If at Is Nothing Then
                            at = doc.World2PixelMatrix.GetInvertion().Transform(New MiviTro.Geometry.gPoint(click.X, click.Y, 0))
                            Invoke(view, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, click.X, click.Y, 0))
                            Invoke(view, "OnMouseDown", click)
                            Invoke(view, "OnMouseUp", click)
                        Else
                            ' The next symbol's pick: the user ends the drawing.
                            cancel = True
                        End If
                    End Sub
                texts.AddRange(Answering(Of Form)(Sub() Invoke(plan, "ButtonDrawSymbol_Click", Member(plan, "ButtonDrawSymbol"), EventArgs.Empty), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim placed = doc.Model.Entities.Cast(Of Object)().Single(Function(f) f.GetType().Name = "GeneralSymbol")
                Assert.Equal("Luminaire", CStr(placed.Insert.Block.Name))
                Assert.Equal(at.x, CDbl(placed.Insert.InsertionPoint.x), 6)
                Assert.Equal(at.y, CDbl(placed.Insert.InsertionPoint.y), 6)
            End Sub)
    End Sub

    ''' <summary>
    ''' The meter readers' item (on the Operations menu of a licence that has them) opens the meters
    ''' editor on the project's masters; a refresh there puts the read meter on the circuit it was
    ''' assigned to.
    ''' </summary>
    <Fact>
    Public Sub MeterReadersOpenOnTheProjectAndARefreshReachesTheCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net As Network = Nothing
                ' The state a licence with the meter readers leaves.
                GlobalData.GEVersion = True
                Try
                    net = BuildNetwork(texts)
                Finally
                    GlobalData.GEVersion = False
                End Try
                Dim project = net.Project
                Dim masterType = project.GetType().GetProperty("GEMCMasterForm").PropertyType.Assembly.GetType("CyriRo.GEMCMaster", True)
                ' The circuit's meter as the project keeps it: its master's serial, the meter index and phase.
                Dim stored As Object = Activator.CreateInstance(masterType, {"127.0.0.1", "8081", "admin", "pw"})
                stored.Metcfg_Serial_Num = "MC1001"
                Dim storedMeter As Object = Activator.CreateInstance(masterType.GetNestedType("GEMCMeter"))
                storedMeter.Parent = stored
                storedMeter.M_Index = 1
                storedMeter.M_Phase = [Enum].Parse(masterType.GetNestedType("Phase"), "L1")
                CObj(net.SinglePhase).GEMCReader = storedMeter

                Dim menu = Ctl(Of ToolStripMenuItem)(project, "ΛειτουργείεςToolStripMenuItem")
                Dim item = menu.DropDownItems.Cast(Of ToolStripItem)().Single(Function(x) x.Text = "Multicube Readers")
                texts.AddRange(Answering(Of Form)(Sub() item.PerformClick(), Nothing))
                Dim editor As Form = Member(project, "GEMCMasterForm")
                Assert.True(editor.Visible)
                Assert.Same(project.ProjectData.GEMCMasters, Member(editor, "_gemcmasters"))

                ' The master as a refresh read it from the device.
                Dim live As Object = Activator.CreateInstance(masterType, {"127.0.0.1", "8081", "admin", "pw"})
                live.Metcfg_Serial_Num = "MC1001"
                Dim liveMeter As Object = Activator.CreateInstance(masterType.GetNestedType("GEMCMeter"))
                liveMeter.Parent = live
                liveMeter.M_Index = 1
                liveMeter.M_Name = "Lighting"
                liveMeter.M_Phase = storedMeter.M_Phase
                liveMeter.M_3ph_A_Ph1 = 12.5
                live.Meters = Activator.CreateInstance(GetType(List(Of )).MakeGenericType(liveMeter.GetType()))
                live.Meters.Add(liveMeter)
                project.ProjectData.GEMCMasters.Add(live)
                texts.AddRange(Answering(Of Form)(Sub() Invoke(editor, "RefreshMeters", project.ProjectData.GEMCMasters), Nothing))
                editor.Close()
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Same(liveMeter, CObj(net.SinglePhase).GEMCReader)
            End Sub)
    End Sub

    ''' <summary>
    ''' The Operations menu's EEO item opens the load schedules on the project's boards: the board's
    ''' circuits are its loads, and the off-peak mark ticked for one stays on that circuit.
    ''' </summary>
    <Fact>
    Public Sub LoadSchedulesOpenOnTheProjectsBoardAndMarkACircuitOffPeak()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.SinglePhase.Parent, db)
                Dim boards As New List(Of Object), loads As New List(Of Object)
                texts.AddRange(Answering(Of Form)(
                    Sub() Invoke(net.Project, "EEOToolStripMenuItem_Click", Member(net.Project, "EEOToolStripMenuItem"), EventArgs.Empty),
                    Sub(f)
                        boards.AddRange(Ctl(Of ComboBox)(f, "ComboBox1").Items.Cast(Of Object)())
                        Dim list = Ctl(Of ListBox)(f, "ListBox1")
                        loads.AddRange(list.Items.Cast(Of Object)())
                        list.SelectedItem = net.SinglePhase
                        Ctl(Of CheckBox)(f, "CheckBox1").Checked = True
                        f.Close()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Contains(board, boards)
                Assert.Equal(New Object() {net.ThreePhase, net.SinglePhase}, loads.ToArray())
                Assert.True(net.SinglePhase.EEO_off_peak)
                Assert.False(net.ThreePhase.EEO_off_peak)
            End Sub)
    End Sub

    ''' <summary>
    ''' The Revit link's file exchange through its sync folder: a sync reads the board the Revit
    ''' browser exported (rvt_eom.xml, as its export writes it) into the project, export results
    ''' writes the project's elements with their Revit ids for the add-in (eom_rvt.xml,
    ''' eom_rvt_panels.xml), and the selection goes both ways through eom_rvt_msg.xml.
    ''' </summary>
    <Fact>
    Public Sub RevitSyncReadsTheExportedBoardAndExportResultsWritesItBack()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                ' The state a licence with the Revit link leaves (main window's licence loop).
                SetMember(project, "RevitAddInEnabled", True)
                GlobalData.RevitEnabled = True
                Try
                    Dim link = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-revit-" & Guid.NewGuid().ToString("N"))).FullName
                    project.ProjectData.Revit_LinkPath = link
                    RevitExport.Save(IO.Path.Combine(link, "rvt_eom.xml"))

                    texts.AddRange(Confirming(Sub() Invoke(project, "SyncToolStripMenuItem_Click", Member(project, "SyncToolStripMenuItem"), EventArgs.Empty)))
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                    Assert.Contains("Message: Successful Sync", texts)
                    ' The board under the project's supply, with its Revit ids, and its ways in slot order.
                    Dim board = Assert.Single(project.MultiThreadDbs.ToList())
                    Assert.Equal("1020", board.Rvt_Key)
                    Assert.Equal("1015", board.Rvt_FI_Id)
                    Assert.Equal({"1021", "1022", "1024"}, board.Nodes.Cast(Of element)().Select(Function(n) n.Rvt_Key).ToArray())
                    Assert.Contains("LED 20W", CType(board.Nodes(0), element).Description)

                    texts.Clear()
                    texts.AddRange(Confirming(Sub() Invoke(project, "ExportResultsToRevitToolStripMenuItem_Click", Member(project, "ExportResultsToRevitToolStripMenuItem"), EventArgs.Empty)))
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                    Assert.Contains(texts, Function(t) t.Contains("Successful export ElectricalOM results file"))
                    Dim results = XDocument.Load(IO.Path.Combine(link, "eom_rvt.xml")).Root
                    Assert.Equal("EOMS", results.Name.LocalName)
                    ' The main board is listed as the supply's first node and among the supply's Revit ids.
                    Dim panel = XDocument.Load(IO.Path.Combine(link, "eom_rvt_panels.xml")).Root.Elements("EOM_Panel").First()
                    Assert.Equal("1020", panel.Attribute("Id").Value)
                    Assert.Equal({"1021", "1022", "1024"}, panel.Elements("EOM_way").Select(Function(w) w.Attribute("Id").Value).ToArray())
                    Assert.Subset(New HashSet(Of String)(results.Elements("EOM").Select(Function(x) x.Attribute("id").Value)), New HashSet(Of String) From {"1020", "1021", "1022"})
                    ' The board's results carry the loads the sync read: 50 VA + 2000 VA.
                    Dim boardResults = results.Elements("EOM").First(Function(x) x.Attribute("id").Value = "1020")
                    Assert.Equal("2.05", boardResults.Elements("param").Single(Function(p) p.Attribute("name").Value = "[eom] kVA Total").Attribute("value").Value)

                    ' The selection passed both ways through the message file: the board's id to Revit,
                    ' a circuit Revit selected back into the tree.
                    project.TreeView1.SelectedNode = board
                    texts.Clear()
                    texts.AddRange(Confirming(Sub() Invoke(project, "SetToolStripMenuItem_Click", Member(project, "SetToolStripMenuItem"), EventArgs.Empty)))
                    Assert.Contains("Message: Selection set", texts)
                    Dim message = XDocument.Load(IO.Path.Combine(link, "eom_rvt_msg.xml")).Root
                    Assert.Equal({"1020", "e_r"}, {message.Attribute("id").Value, message.Attribute("t").Value})
                    Call New XElement("id", New XAttribute("id", "1022"), New XAttribute("t", "r_e")).Save(IO.Path.Combine(link, "eom_rvt_msg.xml"))
                    texts.AddRange(Confirming(Sub() Invoke(project, "GetToolStripMenuItem_Click", Member(project, "GetToolStripMenuItem"), EventArgs.Empty)))
                    Assert.Same(board.Nodes(1), project.TreeView1.SelectedNode)
                    Assert.False(IO.File.Exists(IO.Path.Combine(link, "eom_rvt_msg.xml")))
                Finally
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

    ''' <summary>A sync takes the board's spare load the Revit browser exports as a percentage: 20 gives 20 %.</summary>
    <Fact>
    Public Sub RevitSyncTakesTheBoardsSpareLoadGivenAsAPercentage()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                SetMember(project, "RevitAddInEnabled", True)
                GlobalData.RevitEnabled = True
                Try
                    Dim link = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-revit-" & Guid.NewGuid().ToString("N"))).FullName
                    project.ProjectData.Revit_LinkPath = link
                    Dim export As New XElement(RevitExport)
                    export.SetAttributeValue("mc", "true") : export.SetAttributeValue("mc_stage", "0") : export.SetAttributeValue("mc_Board_sp", "20")
                    export.Save(IO.Path.Combine(link, "rvt_eom.xml"))
                    texts.AddRange(Confirming(Sub() Invoke(project, "SyncToolStripMenuItem_Click", Member(project, "SyncToolStripMenuItem"), EventArgs.Empty)))
                    Assert.Contains("Message: Successful Sync", texts)
                    Assert.Equal(20.0, Assert.Single(project.MultiThreadDbs.ToList()).SpareLoadPercentage, 6)
                Finally
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' The Libraries menu's element types editor: a type renamed there and saved goes to the circuit
    ''' types file, and the project's circuits of that type take the new name (as the circuit
    ''' details, reports and the Revit results give it).
    ''' </summary>
    <Fact>
    Public Sub ElementTypeEditedInTheLibraryIsSavedAndTakenByTheCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim typeId = net.SinglePhase.kind
                Dim before = IO.File.ReadAllText(GlobalData.FileFinalCircuitTypes)
                Try
                    texts.AddRange(Answering(Of Form)(
                        Sub() Invoke(net.Project, "ElementTypesToolStripMenuItem_Click", Member(net.Project, "ElementTypesToolStripMenuItem"), EventArgs.Empty),
                        Sub(f)
                            ' The single-phase list, the circuit's type chosen, its name set in the grid, saved.
                            Dim types = CType(Member(f, "_list"), ListBox)
                            types.SelectedItem = types.Items.Cast(Of Data.FinalCircuits.FinalCircuitType)().Single(Function(t) t.ID = typeId)
                            CType(CType(Member(f, "_grid"), PropertyGrid).SelectedObject, Data.FinalCircuits.FinalCircuitType).DescriptionEn = "Socket outlets"
                            CType(Member(f, "_save"), Button).PerformClick()
                        End Sub))
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                    Assert.Contains("Socket outlets", IO.File.ReadAllText(GlobalData.FileFinalCircuitTypes))
                    Assert.Equal("Socket outlets", net.SinglePhase.TypeElement.Description)
                    Assert.Equal("Socket outlets", net.SinglePhase.RVT_CircuitType())
                Finally
                    ' The other tests' circuit types.
                    IO.File.WriteAllText(GlobalData.FileFinalCircuitTypes, before)
                    GlobalData.ReloadFinalCircuitTypes()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' The insulation resistance warning opens with no option chosen and OK off, so Enter takes no
    ''' default; typing a value chooses the apply-to-all option and lets OK on.
    ''' </summary>
    <Fact>
    Public Sub InsulationWarningWaitsForTheUsersChoice()
        Ui.Run(
            Sub()
                Using warning As New Global.ElectricalOM.AHKMOhmsWarning
                    warning.Show()
                    Application.DoEvents()
                    Assert.False(Ctl(Of RadioButton)(warning, "RadioButton2").Checked)
                    Assert.False(Ctl(Of Button)(warning, "OK_Button").Enabled)
                    Ctl(Of TextBox)(warning, "TextBoxEx1").Text = ">200"
                    Assert.True(Ctl(Of RadioButton)(warning, "RadioButton2").Checked)
                    Assert.True(Ctl(Of Button)(warning, "OK_Button").Enabled)
                End Using
            End Sub)
    End Sub

    ''' <summary>A board with two circuits and a spare way, as the Revit browser's export writes it.</summary>
    Private Shared ReadOnly RevitExport As XElement =
        <elementOM id="1015" isSpare="False" isSpace="False" startSlot="" txt="DB1" isPanel="True" FamilyInstanceId="1015" MaxWays="0" level="" poles="3" ph_label="L1L2L3" rvt_id="1020" length="9.144" volts="230" true_load="3600" true_load_a="1200" true_load_b="1200" true_load_c="1200" apparent_load="4000" apparent_load_a="1333.3333333333333" apparent_load_b="1333.3333333333333" apparent_load_c="1333.3333333333333" apparent_current="10.0408742467761" apparent_current_a="10.0408742467761" apparent_current_b="10.0408742467761" apparent_current_c="10.0408742467761" pf="0.9" rating="20" num="1" system_type="PowerCircuit" load_class="" load_name="DB1" EOM_ATS="" EOM_Kind="0:0" EOM_Kind_Source="" EOM_supplied_by_source="False" txt_sys="DB1">
            <elementOM id="1" isSpare="False" isSpace="False" startSlot="1" poles="1" ph_label="L1" rvt_id="1021" length="6.6333790464204165" volts="230" true_load="45" true_load_a="45" true_load_b="0" true_load_c="0" apparent_load="50" apparent_load_a="50" apparent_load_b="0" apparent_load_c="0" apparent_current="0.21739130434782608" apparent_current_a="0.21739130434782608" apparent_current_b="0" apparent_current_c="0" pf="0.9" rating="20" num="2" system_type="PowerCircuit" load_class="" load_name="LED 20W" EOM_ATS="" level="" EOM_Kind="" EOM_Kind_Source="" EOM_supplied_by_source="False" FamilyInstanceId="1017" txt_sys="LED 20W"/>
            <elementOM id="2" isSpare="False" isSpace="False" startSlot="2" poles="1" ph_label="L2" rvt_id="1022" length="5.8452858086453858" volts="230" true_load="1800" true_load_a="0" true_load_b="1800" true_load_c="0" apparent_load="2000" apparent_load_a="0" apparent_load_b="2000" apparent_load_c="0" apparent_current="8.695652173913043" apparent_current_a="0" apparent_current_b="8.695652173913043" apparent_current_c="0" pf="0.9" rating="20" num="2" system_type="PowerCircuit" load_class="" load_name="Twin 13A" EOM_ATS="" level="" EOM_Kind="" EOM_Kind_Source="" EOM_supplied_by_source="False" FamilyInstanceId="1019" txt_sys="Twin 13A"/>
            <elementOM id="3" isSpare="True" isSpace="False" startSlot="3" poles="1" ph_label="L3" EOM_Kind="" EOM_ATS="" rvt_id="1024" apparent_load="0" apparent_load_a="0" apparent_load_b="0" apparent_load_c="0" apparent_current="0" apparent_current_a="0" apparent_current_b="0" apparent_current_c="0" rating="20" load_name="Twin 13A" FamilyInstanceId="1023" txt_sys="Twin 13A"/>
        </elementOM>

    ''' <summary>Runs the action pressing OK or Yes in the boxes it shows; gives their texts.</summary>
    Private Shared Function Confirming(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
                        Dim ok = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) {"OK", "Yes"}.Contains(b.Text.Replace("&", "")))
                        If ok IsNot Nothing Then ok.PerformClick() Else f.Close()
                    ElseIf f.GetType().Name = "UnhandleExceptionMessage" Then
                        texts.Add("Unhandled: " & Member(f, "exeption").ToString())
                        f.Close()
                    End If
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            RemoveHandler Application.Idle, idle
        End Try
        Return texts
    End Function

End Class
