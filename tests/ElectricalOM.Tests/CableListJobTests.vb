' UI tests that drive the main project window through its own menu handlers, invoked by name
' inside Ui.Run, and check the messages it shows and the tree it builds. Two tests write the XML
' from RevitBoard as rvt_eom.xml into a fresh temporary folder set as the project's Revit link
' path, then run the sync handlers against it. The handlers' message boxes are answered by
' Confirming, which hooks Application.Idle and collects their texts. GlobalData.RevitEnabled is
' shared global state, so each test that turns it on turns it off again in a Finally.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>The Revit link's DB sync and the busbar trunking sections' numbering, from the project window.</summary>
Public Class CableListJobTests

    Public Sub New()
        ' xUnit builds a new instance for every Fact, so this preparation runs again before each
        ' test.
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' DB sync of a sub-board synced from Revit before, which the Revit model no longer holds: the
    ''' board is looked up in the browser's export (rvt_eom.xml) by its Revit id, not found, and
    ''' the user told so; the board stays.
    ''' </summary>
    <Fact>
    Public Sub DBSyncOfABoardGoneFromTheRevitExportSaysSo()
        ' The flow is a full sync that creates the boards, then removing the sub-board from the
        ' export, then a DB sync of that board alone.
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                ' The state a licence with the Revit link leaves (main window's licence loop).
                SetMember(project, "RevitAddInEnabled", True)
                ' This is a shared global flag, so the Finally below resets it even when an
                ' assertion fails and later tests never run with the Revit link on.
                GlobalData.RevitEnabled = True
                Try
                    ' A Guid in "N" format gives 32 hex digits with no hyphens, so each run gets
                    ' its own folder and never reads an export left by another run.
                    Dim link = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-dbsync-" & Guid.NewGuid().ToString("N"))).FullName
                    project.ProjectData.Revit_LinkPath = link
                    Dim export = RevitBoard()
                    export.Save(IO.Path.Combine(link, "rvt_eom.xml"))
                    ' The handler is called directly with its menu item as sender, and Confirming
                    ' presses Yes on the start warning and OK on the result.
                    texts.AddRange(Confirming(Sub() Invoke(project, "SyncToolStripMenuItem_Click", Member(project, "SyncToolStripMenuItem"), EventArgs.Empty)))
                    Assert.Contains("Message: Successful Sync", texts)
                    ' Single fails unless the sync made exactly one board with Revit key 1030,
                    ' which is DB2, the panel nested inside DB1 in the export.
                    Dim board = project.MultiThreadDbs.Single(Function(b) b.Rvt_Key = "1030")

                    ' Elements returns only the root's direct children, and DB2 is one of them, so
                    ' removing it also drops its heater circuit 1031.
                    export.Elements("elementOM").Single(Function(x) x.@rvt_id = "1030").Remove()
                    export.Save(IO.Path.Combine(link, "rvt_eom.xml"))
                    ' The DB sync acts on the tree's selected node, so the board must be selected
                    ' first.
                    project.TreeView1.SelectedNode = board
                    texts.Clear()
                    texts.AddRange(Confirming(Sub() Invoke(project, "DBSyncToolStripMenuItem_Click", Member(project, "DBSyncToolStripMenuItem"), EventArgs.Empty)))
                    ' The exact sequence is the warning and then the not-found message, with no
                    ' "Successful Sync" in between.
                    Assert.Equal({"Warning: Start Sync from Revit process? Please confirm.", "Message: Revit panel with ID: 1030 not found!"}, texts)
                    Assert.Contains(board, project.MultiThreadDbs)
                Finally
                    ' This puts the global back to its state before the test.
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Busbar trunking sections numbered from the Operations menu: a BTS inserted under the supply
    ''' gets two sections from its tree menu's "Add new BTS section" (BTS functions), and the
    ''' numbering dialog, with its prefixes and start number, names them in order.
    ''' </summary>
    <Fact>
    Public Sub SectionsAddedToABusbarTrunkingAreNumberedInOrder()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                Dim supply As supply = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() supply = Registered.InsertSupply(project), Nothing))
                project.TreeView1.SelectedNode = supply
                ' This inserts a three-phase busbar trunking system under the selected supply.
                Click(project, "SB3PhNToolStripMenuItem_Click", "BTS3phToolStripMenuItem", texts)
                ' Single fails unless exactly one busbar trunking system sits under the supply.
                Dim bts = supply.Nodes.OfType(Of db)().Single(Function(b) b.BusBarTrunkingSystem)
                ' The selection is set again on each pass because the right-click menu works on
                ' the selected node.
                For i = 1 To 2
                    project.TreeView1.SelectedNode = bts
                    Dim at = bts.Bounds
                    texts.AddRange(Answering(Of Form)(
                        Sub()
                            ' The click point is two pixels inside the node's bounds, so the hit
                            ' lands on the node itself.
                            Invoke(project, "TreeView1_RIGHTCLICK", project.TreeView1, New MouseEventArgs(MouseButtons.Right, 1, at.X + 2, at.Y + 2, 0))
                            ' Single throws if the menu lacks the item or holds it twice, so a
                            ' renamed menu text fails here.
                            Dim functions = Ctl(Of ContextMenuStrip)(project, "ContextMenuStrip1").Items.OfType(Of ToolStripMenuItem)().Single(Function(x) x.Text = "BTS functions")
                            functions.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(x) x.Text = "Add new BTS section").PerformClick()
                        End Sub, Nothing))
                Next
                ' On failure, every collected text is joined into the assertion message.
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim sections = bts.Nodes.OfType(Of db)().ToList()
                Assert.Equal(2, sections.Count)
                Assert.All(sections, Sub(s) Assert.True(s.BusBarTrunkingSection))

                project.TreeView1.SelectedNode = bts
                ' Answering waits for the BTSNumbering form and fills it with the second callback.
                texts.AddRange(Answering(Of Global.ElectricalOM.BTSNumbering)(
                    Sub() Invoke(project, "ToolStripMenuItemAutoSectionsNumberting_Click", Member(project, "ToolStripMenuItemAutoSectionsNumberting"), EventArgs.Empty),
                    Sub(f)
                        Ctl(Of TextBox)(f, "TextBoxEx1").Text = "BB"
                        Ctl(Of TextBox)(f, "TextBoxEx2").Text = "S"
                        Ctl(Of NumericUpDown)(f, "NumericUpDown1").Value = 1
                        ' BeginInvoke queues the OK click on the form's message loop, so it runs
                        ' after this callback has set the fields and returned.
                        f.BeginInvoke(New Action(Sub() Ctl(Of Button)(f, "OK_Button").PerformClick()))
                    End Sub))
                ' The numbering shows only its completion message, with no errors.
                Assert.Equal({"Message: Done!"}, texts)
                Assert.Equal({"BB", "BB"}, sections.Select(Function(s) s.PlanPrefix))
                ' With prefix "S" and start 1, the two sections in tree order become S01 and S02,
                ' with numbers padded to two digits.
                Assert.Equal({"S01", "S02"}, sections.Select(Function(s) s.DescriptionNoPrefix))
            End Sub)
    End Sub

    ''' <summary>
    ''' Sync from Revit again after a circuit was renamed in the Revit model: the project's board
    ''' is read again from the export and its circuit takes the new name.
    ''' </summary>
    <Fact>
    Public Sub SyncAgainTakesTheCircuitRenamedInRevit()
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
                    Dim link = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-resync-" & Guid.NewGuid().ToString("N"))).FullName
                    project.ProjectData.Revit_LinkPath = link
                    Dim export = RevitBoard()
                    ' Removing DB2 before the first sync leaves only DB1 and its two circuits in
                    ' the export, which is why one board is expected below.
                    export.Elements("elementOM").Single(Function(x) x.@rvt_id = "1030").Remove()
                    export.Save(IO.Path.Combine(link, "rvt_eom.xml"))
                    texts.AddRange(Confirming(Sub() Invoke(project, "SyncToolStripMenuItem_Click", Member(project, "SyncToolStripMenuItem"), EventArgs.Empty)))
                    ' Only load_name changes, from "LED 20W" to "LED 40W"; txt_sys still reads
                    ' "LED 20W".
                    export.Elements("elementOM").Single(Function(x) x.@rvt_id = "1021").SetAttributeValue("load_name", "LED 40W")
                    export.Save(IO.Path.Combine(link, "rvt_eom.xml"))
                    texts.AddRange(Confirming(Sub() Invoke(project, "SyncToolStripMenuItem_Click", Member(project, "SyncToolStripMenuItem"), EventArgs.Empty)))
                    ' Each sync gives its warning and its success message, in that order.
                    Assert.Equal({"Warning: Start Sync from Revit process? Please confirm.", "Message: Successful Sync",
                                  "Warning: Start Sync from Revit process? Please confirm.", "Message: Successful Sync"}, texts)
                    ' Assert.Single also shows the second sync updated the existing board instead
                    ' of adding another.
                    Dim board = Assert.Single(project.MultiThreadDbs.ToList())
                    ' Contains is used because the description may hold more than the load name.
                    Assert.Contains("LED 40W", board.Nodes.Cast(Of element)().Single(Function(n) n.Rvt_Key = "1021").Description)
                Finally
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

    ''' <summary>A board with a circuit and a sub-board with its circuit, as the Revit browser's export writes them.</summary>
    Friend Shared Function RevitBoard() As XElement
        ' The root DB1 (rvt_id 1020) holds circuits 1021 and 1022 and the panel DB2 (1030), which
        ' holds circuit 1031; isPanel marks the boards. The loads agree with the power factor, for
        ' example 4000 VA × 0.9 = 3600 W, split into three equal phases of 1333.33 VA.
        Return <elementOM id="1015" isSpare="False" isSpace="False" startSlot="" txt="DB1" isPanel="True" FamilyInstanceId="1015" MaxWays="0" level="" poles="3" ph_label="L1L2L3" rvt_id="1020" length="9.144" volts="230" true_load="3600" true_load_a="1200" true_load_b="1200" true_load_c="1200" apparent_load="4000" apparent_load_a="1333.3333333333333" apparent_load_b="1333.3333333333333" apparent_load_c="1333.3333333333333" apparent_current="10.0408742467761" apparent_current_a="10.0408742467761" apparent_current_b="10.0408742467761" apparent_current_c="10.0408742467761" pf="0.9" rating="20" num="1" system_type="PowerCircuit" load_class="" load_name="DB1" EOM_ATS="" EOM_Kind="0:0" EOM_Kind_Source="" EOM_supplied_by_source="False" txt_sys="DB1">
                   <elementOM id="1" isSpare="False" isSpace="False" startSlot="1" poles="1" ph_label="L1" rvt_id="1021" length="6.6333790464204165" volts="230" true_load="45" true_load_a="45" true_load_b="0" true_load_c="0" apparent_load="50" apparent_load_a="50" apparent_load_b="0" apparent_load_c="0" apparent_current="0.21739130434782608" apparent_current_a="0.21739130434782608" apparent_current_b="0" apparent_current_c="0" pf="0.9" rating="20" num="2" system_type="PowerCircuit" load_class="" load_name="LED 20W" EOM_ATS="" level="" EOM_Kind="" EOM_Kind_Source="" EOM_supplied_by_source="False" FamilyInstanceId="1017" txt_sys="LED 20W"/>
                   <elementOM id="2" isSpare="False" isSpace="False" startSlot="2" poles="1" ph_label="L2" rvt_id="1022" length="5.8452858086453858" volts="230" true_load="1800" true_load_a="0" true_load_b="1800" true_load_c="0" apparent_load="2000" apparent_load_a="0" apparent_load_b="2000" apparent_load_c="0" apparent_current="8.695652173913043" apparent_current_a="0" apparent_current_b="8.695652173913043" apparent_current_c="0" pf="0.9" rating="20" num="2" system_type="PowerCircuit" load_class="" load_name="Twin 13A" EOM_ATS="" level="" EOM_Kind="" EOM_Kind_Source="" EOM_supplied_by_source="False" FamilyInstanceId="1019" txt_sys="Twin 13A"/>
                   <elementOM id="3" isSpare="False" isSpace="False" startSlot="3" isPanel="True" FamilyInstanceId="1029" MaxWays="0" level="" poles="3" ph_label="L1L2L3" rvt_id="1030" length="4.5" volts="230" true_load="900" true_load_a="300" true_load_b="300" true_load_c="300" apparent_load="1000" apparent_load_a="333.3" apparent_load_b="333.3" apparent_load_c="333.3" apparent_current="2.5" apparent_current_a="2.5" apparent_current_b="2.5" apparent_current_c="2.5" pf="0.9" rating="20" num="1" system_type="PowerCircuit" load_class="" load_name="DB2" EOM_ATS="" EOM_Kind="0:0" EOM_Kind_Source="" EOM_supplied_by_source="False" txt_sys="DB2">
                       <elementOM id="1" isSpare="False" isSpace="False" startSlot="1" poles="1" ph_label="L1" rvt_id="1031" length="3.2" volts="230" true_load="900" true_load_a="900" true_load_b="0" true_load_c="0" apparent_load="1000" apparent_load_a="1000" apparent_load_b="0" apparent_load_c="0" apparent_current="4.3" apparent_current_a="4.3" apparent_current_b="0" apparent_current_c="0" pf="0.9" rating="20" num="2" system_type="PowerCircuit" load_class="" load_name="Heater 1kW" EOM_ATS="" level="" EOM_Kind="" EOM_Kind_Source="" EOM_supplied_by_source="False" FamilyInstanceId="1032" txt_sys="Heater 1kW"/>
                   </elementOM>
               </elementOM>
    End Function

    ''' <summary>Runs the action pressing OK or Yes in the boxes it shows; gives their texts.</summary>
    Friend Shared Function Confirming(action As Action) As List(Of String)
        ' The collected texts are returned in the order the boxes appeared.
        Dim texts As New List(Of String)
        ' WinForms raises Idle whenever the message queue empties, also inside a modal box's own
        ' loop, so boxes that block the action are still answered.
        Dim idle As EventHandler =
            Sub(s, e)
                ' ToList takes a snapshot because clicking or closing a form changes
                ' Application.OpenForms during the loop.
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        ' Each text is recorded as the box title, a colon, then its message, for
                        ' example "Message: Successful Sync".
                        texts.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
                        ' The ampersand is removed from the button text, so a mnemonic caption
                        ' like "&Yes" matches "Yes"; a box without OK or Yes is just closed.
                        Dim ok = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) {"OK", "Yes"}.Contains(b.Text.Replace("&", "")))
                        If ok IsNot Nothing Then ok.PerformClick() Else f.Close()
                    ElseIf f.GetType().Name = "UnhandleExceptionMessage" Then
                        ' The unhandled exception box is recorded with the "Unhandled: " prefix
                        ' the tests check for, then closed.
                        texts.Add("Unhandled: " & Member(f, "exeption").ToString())
                        f.Close()
                    End If
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            ' Removing the handler in the Finally stops it answering boxes shown after this call,
            ' even when the action throws.
            RemoveHandler Application.Idle, idle
        End Try
        Return texts
    End Function

End Class
