Imports ElectricalOMCommon
Imports Xunit

''' <summary>The Revit link's DB sync of a board, from the project window.</summary>
Public Class RevitDbSyncTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' DB sync of a sub-board that the Revit export still holds, after its circuit was renamed in
    ''' Revit: the board is read again from the export (its feeding circuit by its Revit id) and
    ''' its circuit takes the new name.
    ''' </summary>
    <Fact>
    Public Sub DBSyncOfASubBoardTakesItsCircuitRenamedInRevit()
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
                    Dim link = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-dbsync-" & Guid.NewGuid().ToString("N"))).FullName
                    project.ProjectData.Revit_LinkPath = link
                    ' As the browser writes a sub-board: the circuit feeding it, holding the board's panel.
                    Dim export = CableListJobTests.RevitBoard()
                    Dim feed = export.Elements("elementOM").Single(Function(x) x.@rvt_id = "1030")
                    Dim panel As New XElement("elementOM", New XAttribute("isPanel", "True"), New XAttribute("txt", "DB2"), New XAttribute("FamilyInstanceId", "1029"), New XAttribute("MaxWays", "0"), feed.Elements())
                    feed.Elements().Remove()
                    feed.Attributes("isPanel").Remove()
                    feed.Attributes("txt").Remove()
                    feed.Add(panel)
                    export.Save(IO.Path.Combine(link, "rvt_eom.xml"))
                    texts.AddRange(CableListJobTests.Confirming(Sub() Invoke(project, "SyncToolStripMenuItem_Click", Member(project, "SyncToolStripMenuItem"), EventArgs.Empty)))
                    Assert.Contains("Message: Successful Sync", texts)

                    panel.Elements("elementOM").Single().SetAttributeValue("load_name", "Heater 2kW")
                    export.Save(IO.Path.Combine(link, "rvt_eom.xml"))
                    project.TreeView1.SelectedNode = project.MultiThreadDbs.Single(Function(b) b.Rvt_Key = "1030")
                    texts.Clear()
                    texts.AddRange(CableListJobTests.Confirming(Sub() Invoke(project, "DBSyncToolStripMenuItem_Click", Member(project, "DBSyncToolStripMenuItem"), EventArgs.Empty)))
                    Assert.Equal({"Warning: Start Sync from Revit process? Please confirm.", "Message: Successful Sync"}, texts)
                    Dim board = project.MultiThreadDbs.Single(Function(b) b.Rvt_Key = "1030")
                    Assert.Contains("Heater 2kW", board.Nodes.Cast(Of element)().Single(Function(n) n.Rvt_Key = "1031").Description)
                Finally
                    GlobalData.RevitEnabled = False
                End Try
            End Sub)
    End Sub

End Class
