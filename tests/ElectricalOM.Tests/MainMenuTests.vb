Imports ElectricalOMCommon
Imports Xunit

''' <summary>The main window's menu items of import and export and of maintenance, as their clicks reach them.</summary>
Public Class MainMenuTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub


    ''' <summary>
    ''' Runs the action as the user would: each new form it shows is given to the first answer not
    ''' used yet that takes it (returns True); message boxes are closed and their texts returned.
    ''' </summary>
    Private Shared Function Answer(action As Action, ParamArray answers As Func(Of Form, Boolean)()) As List(Of String)
        Dim texts As New List(Of String)
        Dim left As New List(Of Func(Of Form, Boolean))(answers)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)))
                        f.Close()
                    ElseIf f.GetType().Name = "UnhandleExceptionMessage" Then
                        texts.Add("Unhandled: " & Member(f, "exeption").ToString())
                        f.Close()
                    ElseIf Not seen.Contains(f) Then
                        For Each a In left
                            If a(f) Then
                                seen.Add(f)
                                left.Remove(a)
                                Exit For
                            End If
                        Next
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

    ''' <summary>The main window's menu item clicked: its handler called as the click reaches it.</summary>
    Private Shared Function Click(window As Global.ElectricalOM.mainform, item As String) As Action
        Return Sub() Invoke(window, item & "_Click", Member(window, item), EventArgs.Empty)
    End Function

    Private Shared Function NewFile(ext As String) As String
        Return IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-menu-" & Guid.NewGuid().ToString("N"))).FullName, "Export" & ext)
    End Function

    ' Import, Fast Test opens the FastTest export window; its Open button reads the export (a zip
    ' holding the job's XML) and lists the client, the installation, its board and the board's circuit.
    <Fact>
    Public Sub FastTestExportListsTheClientsBoardAndCircuit()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim window As Global.ElectricalOM.mainform = Nothing
                texts.AddRange(Answering(Of Form)(Sub() window = Registered.OpenMainWindow(), Nothing))
                Dim job = <Export>
                              <Client><ClientID>C1</ClientID><CompanyName>Test Client</CompanyName></Client>
                              <ClientInstallations><ClientInstallationID>I1</ClientInstallationID><ClientID>C1</ClientID><InstallationName>House</InstallationName></ClientInstallations>
                              <Boards><BoardID>B1</BoardID><ClientInstallationID>I1</ClientInstallationID><BoardName>DB1</BoardName><IsMain>true</IsMain><Phases>1</Phases></Boards>
                              <CircuitDetails><CircuitDetailsID>K1</CircuitDetailsID><BoardID>B1</BoardID><CircuitNumber>1</CircuitNumber><CircuitName>Lights</CircuitName><Phases>2</Phases></CircuitDetails>
                          </Export>
                Dim file = NewFile(".zip")
                Using zip = IO.Compression.ZipFile.Open(file, IO.Compression.ZipArchiveMode.Create)
                    Using w As New IO.StreamWriter(zip.CreateEntry("job.xml").Open())
                        w.Write(job.ToString())
                    End Using
                End Using

                texts.AddRange(Answering(Of Form)(Click(window, "FastTestToolStripMenuItem"), Nothing))
                Dim ft = CType(Member(window, "activeFt"), Form)
                Assert.True(ft IsNot Nothing AndAlso ft.Visible, String.Join(vbLf, texts))
                texts.AddRange(Answer(Sub() Invoke(ft, "Button1_Click_1", Member(ft, "Button1"), EventArgs.Empty), Function(f) ChooseFile(f, file)))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("Error")), String.Join(vbLf, texts))

                ' One client: it is chosen at once and its tree built.
                Dim tree = CType(Member(ft, "TreeView1"), TreeView)
                Dim client = Assert.Single(tree.Nodes.Cast(Of TreeNode)())
                Assert.Equal("Test Client", client.Text)
                Dim house = Assert.Single(client.Nodes.Cast(Of TreeNode)())
                Assert.Equal("House", house.Text)
                Dim boards = house.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Boards")
                Dim board = Assert.IsType(Of db)(Assert.Single(boards.Nodes.Cast(Of TreeNode)()))
                Assert.Equal("DB1", board.PlanPrefix)
                ' The circuit, single-phase on L1, is taken for lighting by its name.
                Dim circuit = Assert.IsType(Of element)(Assert.Single(board.Nodes.Cast(Of TreeNode)()))
                Assert.Equal("Lights", circuit.PlanPrefix)
                Assert.Equal(1, circuit.type)
                Assert.Equal("0", circuit.kind)
            End Sub)
    End Sub

    ' Support, Maintenance, Maintenance mode: the item's tick is the program's maintenance mode.
    <Fact>
    Public Sub MaintenanceModeItemSwitchesTheMaintenanceMode()
        Ui.Run(
            Sub()
                Dim window As Global.ElectricalOM.mainform = Nothing
                Answering(Of Form)(Sub() window = Registered.OpenMainWindow(), Nothing)
                Dim item = CType(Member(window, "MaintenanceModeToolStripMenuItem"), ToolStripMenuItem)
                item.PerformClick()
                Assert.True(item.Checked)
                Assert.True(GlobalData.MaintenanceMode)
                item.PerformClick()
                Assert.False(GlobalData.MaintenanceMode)
            End Sub)
    End Sub

    ' Support, Maintenance, Update devices on the active project: the project is recalculated with
    ' its devices as the library has them, and is marked changed.
    <Fact>
    Public Sub UpdateDevicesMarksTheActiveProjectChanged()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                SetMember(project, "isSave", "")
                Assert.Equal("", project.isSave)
                texts.AddRange(Answering(Of Form)(Click(window, "UpdateDevicesOnTheActiveProjectToolStripMenuItem"), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Equal("*", project.isSave)
            End Sub)
    End Sub

    ' Import, MobileEOM of a file that is no MobileEOM export (not XML): the import says it cannot
    ' open it and the project stays as it was.
    <Fact>
    Public Sub MobileEomImportOfAFileOfAnotherKindSaysSo()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim file = NewFile(".MobileEOM")
                IO.File.WriteAllBytes(file, {&H50, &H4B, 3, 4, 0, 0})
                texts.AddRange(Answer(Click(window, "MobileEOMToolStripMenuItem"), Function(f) ChooseFile(f, file)))
                Dim said = Assert.Single(texts)
                Assert.StartsWith("Message: Error opening file:", said)
                Assert.Equal(0, project.TreeView1.Nodes.Count)
                Assert.Single(window.MdiChildren)
            End Sub)
    End Sub

End Class
