Imports ElectricalOMCommon
Imports Xunit

''' <summary>The main window's imports taken through to the project: Fast Test and MobileEOM.</summary>
Public Class ImportJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Runs the action: each new form it shows is given to the first answer not used yet that takes
    ''' it (returns True); message boxes are closed and their texts returned.
    ''' </summary>
    Private Shared Function Answer(action As Action, ParamArray answers As Func(Of Form, Boolean)()) As List(Of String)
        Dim texts As New List(Of String)
        Dim left As New List(Of Func(Of Form, Boolean))(answers)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim idle As EventHandler =
            Sub(s, e)
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible).ToList()
                    If f.GetType().Name = "MessageBoxForm" Then
                        texts.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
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

    Private Shared Function NewFile(ext As String) As String
        Return IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-import-" & Guid.NewGuid().ToString("N"))).FullName, "Export" & ext)
    End Function

    ' Import, Fast Test, into an empty project: the export's board chosen in the FastTest window and
    ' its insert button pressed; a supply of the board's phases is made (single-phase, as no circuit
    ' names a PhaseID), and the board and its circuits come under it in the project tree with their
    ' names, phases, kinds and points, each drawn on the schematic.
    <Fact>
    Public Sub FastTestBoardInsertedIntoTheProject()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim job = <Export>
                              <Client><ClientID>C1</ClientID><CompanyName>Test Client</CompanyName></Client>
                              <ClientInstallations><ClientInstallationID>I1</ClientInstallationID><ClientID>C1</ClientID><InstallationName>House</InstallationName></ClientInstallations>
                              <Boards><BoardID>B1</BoardID><ClientInstallationID>I1</ClientInstallationID><BoardName>DB1</BoardName><IsMain>true</IsMain><Phases>1</Phases></Boards>
                              <CircuitDetails><CircuitDetailsID>K1</CircuitDetailsID><BoardID>B1</BoardID><CircuitNumber>1</CircuitNumber><CircuitName>Pump</CircuitName><Phases>2</Phases><NoOfPoints>6</NoOfPoints></CircuitDetails>
                              <CircuitDetails><CircuitDetailsID>K2</CircuitDetailsID><BoardID>B1</BoardID><CircuitNumber>2</CircuitNumber><CircuitName>Fan</CircuitName><Phases>3</Phases></CircuitDetails>
                          </Export>
                Dim file = NewFile(".zip")
                Using zip = IO.Compression.ZipFile.Open(file, IO.Compression.ZipArchiveMode.Create)
                    Using w As New IO.StreamWriter(zip.CreateEntry("job.xml").Open())
                        w.Write(job.ToString())
                    End Using
                End Using

                texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "FastTestToolStripMenuItem_Click", Member(window, "FastTestToolStripMenuItem"), EventArgs.Empty), Nothing))
                Dim ft = CType(Member(window, "activeFt"), Form)
                texts.AddRange(Answer(Sub() Invoke(ft, "Button1_Click_1", Member(ft, "Button1"), EventArgs.Empty), Function(f) ChooseFile(f, file)))
                Dim tree = CType(Member(ft, "TreeView1"), TreeView)
                Assert.True(tree.Nodes.Count = 1, String.Join(vbLf, texts))
                tree.SelectedNode = tree.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Boards").Nodes(0)
                texts.AddRange(Answer(Sub() Invoke(ft, "ToolStripButtonInsertDBSchematic_Click", Member(ft, "ToolStripButtonInsertDBSchematic"), EventArgs.Empty)))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("Error") OrElse t.StartsWith("Message")), String.Join(vbLf, texts))

                Dim sup = Assert.IsType(Of supply)(Assert.Single(project.TreeView1.Nodes.Cast(Of TreeNode)()))
                Dim board = Assert.IsType(Of db)(Assert.Single(sup.Nodes.Cast(Of TreeNode)()))
                Assert.Equal("DB1", board.PlanPrefix)
                Assert.Equal(element.cnPh1, board.type)
                Assert.Equal(element.cnPh1, sup.type)
                Assert.Equal({"Pump", "Fan"}, board.Nodes.Cast(Of element)().Select(Function(c) c.PlanPrefix).ToArray())
                Assert.Equal({element.cnPh1, element.cnPh1}, board.Nodes.Cast(Of element)().Select(Function(c) c.type).ToArray())
                Assert.Equal({"25", "25"}, board.Nodes.Cast(Of element)().Select(Function(c) c.kind).ToArray())
                Assert.Equal(6, CType(board.Nodes(0), element).num)
                Assert.All(board.Nodes.Cast(Of element)(), Sub(c) Assert.NotNull(c.Tag))
            End Sub)
    End Sub


    ' Import, Fast Test, of a board whose installation's certificate conditions give only a fault
    ' current (no device standard or rating, no measured external loop impedance): the supply is
    ' still made, with the fault current as imax1, and the external earth loop left at its default.
    <Fact>
    Public Sub FastTestConditionsWithOnlyAFaultCurrentMakeTheSupply()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim file = NewFile(".zip")
                Using zip = IO.Compression.ZipFile.Open(file, IO.Compression.ZipArchiveMode.Create)
                    Using w As New IO.StreamWriter(zip.CreateEntry("job.xml").Open())
                        w.Write(<Export>
                                    <Client><ClientID>C1</ClientID><CompanyName>Test Client</CompanyName></Client>
                                    <ClientInstallations><ClientInstallationID>I1</ClientInstallationID><ClientID>C1</ClientID><InstallationName>House</InstallationName><CertificateDetailID>D1</CertificateDetailID></ClientInstallations>
                                    <ElectricalCondition><CertificateDetailID>D1</CertificateDetailID><FaultCurrent>16</FaultCurrent></ElectricalCondition>
                                    <Boards><BoardID>B1</BoardID><ClientInstallationID>I1</ClientInstallationID><BoardName>DB1</BoardName><IsMain>true</IsMain><Phases>1</Phases></Boards>
                                </Export>.ToString())
                    End Using
                End Using
                texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "FastTestToolStripMenuItem_Click", Member(window, "FastTestToolStripMenuItem"), EventArgs.Empty), Nothing))
                Dim ft = CType(Member(window, "activeFt"), Form)
                texts.AddRange(Answer(Sub() Invoke(ft, "Button1_Click_1", Member(ft, "Button1"), EventArgs.Empty), Function(f) ChooseFile(f, file)))
                Dim tree = CType(Member(ft, "TreeView1"), TreeView)
                tree.SelectedNode = tree.Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Boards").Nodes(0)
                texts.AddRange(Answer(Sub() Invoke(ft, "ToolStripButtonInsertDBSchematic_Click", Member(ft, "ToolStripButtonInsertDBSchematic"), EventArgs.Empty)))

                Dim sup = Assert.IsType(Of supply)(Assert.Single(project.TreeView1.Nodes.Cast(Of TreeNode)()))
                Assert.Equal(16.0, sup.imax1)
                Assert.NotEqual(16.0, sup.Re_earth)
            End Sub)
    End Sub

    ' Export, MobileEOM, All of a project, then Import, MobileEOM of that file with a new empty
    ' project active: the new project is filled from the file with the supply, the board and its
    ' two circuits, by their names, phases, kinds and sizes (read in the program's culture); the
    ' supply three-phase as the board (its phase code 6, L123).
    <Fact>
    Public Sub MobileEomExportImportedIntoANewProject()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                ' The calculation takes the registration away when no licence serial is stored (see
                ' EditingTests): set again as a passed check leaves it, or the new project closes.
                Functions.stateVars("IsReg") = True
                ' The import reads each circuit's RCD from the library: the circuits name the 30 mA
                ' RCCB the tests' library holds (the default RCD is the installer's).
                For Each c In {net.ThreePhase, net.SinglePhase}
                    c.RCDId = "ECAD3FECE84C455621CB6AC7"
                Next
                ' A circuit of 2.5 mm², and the separators the program starts with (no supply editor opened).
                net.SinglePhase.s1 = 2.5
                Dim start = GetType(Global.ElectricalOM.main).Assembly.GetType("ElectricalOM.Functions")
                start.GetField("SYSTEM_SEPARATOR").SetValue(Nothing, ",") : start.GetField("REPLACE_SEPARATOR").SetValue(Nothing, ".")
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                Dim board = CType(net.ThreePhase.Parent, db)
                Dim file = NewFile(".MobileEOM")
                Try
                    texts.AddRange(Answer(Sub() Invoke(window, "AllToolStripMenuItem_Click", Member(window, "AllToolStripMenuItem"), EventArgs.Empty),
                                          AddressOf Finishing, Function(f) Not TypeOf f Is Global.ElectricalOM.main AndAlso Not TypeOf f Is Global.ElectricalOM.mainform AndAlso ChooseFile(f, file)))
                    Assert.Contains("Message: Successful export of MobileEOM file", texts)

                    texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "ShowNewForm", Member(window, "NewFileToolStripMenuItem"), EventArgs.Empty), Nothing))
                    Dim project = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m IsNot net.Project)
                    Assert.Same(project, window.ActiveMain)
                    texts.AddRange(Answer(Sub() Invoke(window, "MobileEOMToolStripMenuItem_Click", Member(window, "MobileEOMToolStripMenuItem"), EventArgs.Empty), Function(f) ChooseFile(f, file)))
                    Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("Error") OrElse t.StartsWith("Message: Error")), String.Join(vbLf, texts))

                    Dim sup = Assert.IsType(Of supply)(Assert.Single(project.TreeView1.Nodes.Cast(Of TreeNode)()))
                    Assert.Equal(net.Supply.Text, sup.Text)
                    Assert.Equal(net.Supply.type, sup.type)
                    Dim imported = Assert.IsType(Of db)(Assert.Single(sup.Nodes.Cast(Of TreeNode)()))
                    Assert.Equal(board.PlanPrefix, imported.PlanPrefix)
                    Assert.Equal(board.type, imported.type)
                    Assert.Equal(board.Nodes.Count, imported.Nodes.Count)
                    Dim circuits = imported.Nodes.Cast(Of element)().Where(Function(c) Not TypeOf c Is spare).ToList()
                    Assert.Equal({net.ThreePhase.PlanPrefix, net.SinglePhase.PlanPrefix}, circuits.Select(Function(c) c.PlanPrefix).ToArray())
                    Assert.Equal({element.cnPh3, element.cnPh1}, circuits.Select(Function(c) c.type).ToArray())
                    Assert.Equal({net.ThreePhase.kind, net.SinglePhase.kind}, circuits.Select(Function(c) c.kind).ToArray())
                    Assert.Equal(2.5, circuits(1).s1)
                Finally
                    MobileEOMFunctions.dicCableID_CPCTypes = Nothing
                    MobileEOMFunctions.dicCPCID_Description = Nothing
                End Try
            End Sub)
    End Sub

    ''' <summary>The export wizard taken on with Next to its end and Finish; False for any other form.</summary>
    Private Shared Function Finishing(f As Form) As Boolean
        If Not TypeOf f Is Global.ElectricalOM.MobileEOMExportWizard Then Return False
        Dim buttons = Ctl(Of Control)(f, "WizardControl1").Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().ToList()
        For i = 1 To 10
            If f.DialogResult = DialogResult.OK Then Exit For
            Dim finish = buttons.Single(Function(b) b.Text = "Finish")
            If finish.Visible Then finish.PerformClick() Else buttons.Single(Function(b) b.Text = "Next >").PerformClick()
        Next
        Return True
    End Function

    ''' <summary>A board of a MobileEOM file that has no circuits is kept among the file's boards, so the sync does not remove it.</summary>
    <Fact>
    Public Sub MobileEOMBoardWithoutCircuitsIsKeyedAsABoard()
        Ui.Run(
            Sub()
                Dim board As New System.Windows.Forms.TreeNode With {.Tag = XElement.Parse("<DB ID=""1""/>")}
                board.Nodes.Add(New System.Windows.Forms.TreeNode With {.Tag = XElement.Parse("<DB ID=""2""/>")})
                Dim keys As New List(Of String)
                Using f As New Global.ElectricalOM.MobileEOMImport
                    f.GetAllMobileEOMKeys(board, keys)
                End Using
                Assert.Equal({"DB_1", "DB_2"}, keys)
            End Sub)
    End Sub

    ''' <summary>A Fast Test JSON export whose Sub Mains test feeds two boards, a circuit after it: both boards and the circuit reach the MobileEOM XML.</summary>
    <Fact>
    Public Sub FastTestJsonSubMainsFeedingTwoBoardsConverts()
        Dim form = Function(fd As Object) New With {.formData = Newtonsoft.Json.JsonConvert.SerializeObject(fd)}
        Dim file = NewFile(".json")
        IO.File.WriteAllText(file, Newtonsoft.Json.JsonConvert.SerializeObject({New With {.forms = {
            form(New With {.id = "B1", .distributionDesignation = "DB1", .tests = {New With {.id = "S1", .circuitNo = "1", .circuitDesignation = "Sub Mains(1)"}, New With {.id = "C1", .circuitNo = "2", .circuitDesignation = "Lights", .noOfPointsServed = "6", .liveMm = "1.5", .cpcMm = "1.0"}}}),
            form(New With {.id = "B2", .distributionDesignation = "DB2", .parentBoardId = "B1", .supplyCableId = "S1"}),
            form(New With {.id = "B3", .distributionDesignation = "DB3", .parentBoardId = "B1", .supplyCableId = "S1"})}}}))
        Dim ftn = ProgramType("FTN_ImportFunctions")
        Dim tree = CType(Invoke(ftn, "getTreeFT", file), List(Of TreeNode))
        Dim db1 = CType(Invoke(ftn, "ConvertJsonToMobileEOMXml", tree(0)), XDocument).Root.Element("Origin").Element("DB")
        Assert.Equal({"DB2", "DB3"}, db1.Elements("DB").Select(Function(d) d.@Prefix))
        Assert.Equal({"C1"}, db1.Elements("FC").Select(Function(f) f.@ID))
    End Sub

End Class
