Imports ElectricalOMCommon
Imports Xunit

''' <summary>The main window's imports and exports of other programs' files, the quick cable calc, and the help and support items.</summary>
Public Class ImportExportTests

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

    ''' <summary>The main window's menu item clicked: its handler called as the click reaches it.</summary>
    Private Shared Function Click(window As Global.ElectricalOM.mainform, item As String) As Action
        Return Sub() Invoke(window, item & "_Click", Member(window, item), EventArgs.Empty)
    End Function

    Private Shared Function NewFile(name As String) As String
        Return IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-io-" & Guid.NewGuid().ToString("N"))).FullName, name)
    End Function

    Private Shared Function Failed(texts As List(Of String)) As Boolean
        Return texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("Error") OrElse t.StartsWith("EXC"))
    End Function

    ' Import, ELECTRICAL2 OM edition project: an .elx file (the older edition's project XML,
    ' encrypted by the program's own file cipher) becomes a new project with its supply.
    <Fact>
    Public Sub OlderEditionProjectBecomesANewProjectWithItsSupply()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim window As Global.ElectricalOM.mainform = Nothing
                texts.AddRange(Answering(Of Form)(Sub() window = Registered.OpenMainWindow(), Nothing))
                Dim project = <ELECTRICAL project="Old house" engineer="A. Engineer" logo="">
                                  <NODE name="Supply1" text="Old supply" supply_count="1" type="3" pf1="0.85" pf2="0.85" velrotec_index="0"
                                      systima_paroxis_index="0" imax1="10" imax2="10" max_valtage_drop="4"/>
                              </ELECTRICAL>
                Dim plain = NewFile("project.xml")
                project.Save(plain)
                ' The older edition's writer: the program's own file cipher, the way its reader undoes it.
                Dim import = ProgramType("Electrical2OMeditionImport")
                Dim encrypt = [Enum].Parse(import.GetNestedType("CryptoAction", Reflection.BindingFlags.NonPublic), "ActionEncrypt")
                Dim file = IO.Path.ChangeExtension(plain, ".elx")
                Invoke(import, "EncryptOrDecryptFile", plain, file, Invoke(import, "CreateKey", "12345"), Invoke(import, "CreateIV", "12345"), encrypt)
                Assert.NotEqual(IO.File.ReadAllBytes(plain).Take(12), IO.File.ReadAllBytes(file).Take(12))

                texts.AddRange(Answer(Click(window, "ELECTRICAL2OMEditionProjectToolStripMenuItem"), Function(f) ChooseFile(f, file)))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.Contains("Message: Successful import of ELECTRICAL2 OM edition file. Please save the project.", texts)
                Dim imported = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) CStr(Member(m, "PROJECT_NAME")) = "Old house")
                Dim supply = Assert.IsType(Of supply)(Assert.Single(imported.TreeView1.Nodes.Cast(Of TreeNode)()))
                Assert.StartsWith("Old supply", supply.Description)
                Assert.Equal(3, supply.type)
                Assert.Equal("*", imported.isSave)
                Assert.False(IO.File.Exists(file & "_temp"))
            End Sub)
    End Sub

    ' Export, Tysoft EasyCert: the active supply's board and its circuits, as EasyCert's MAIN and TESTRESULTS.
    <Fact>
    Public Sub TysoftExportWritesTheBoardAndItsCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                Dim file = NewFile("export.easycert")
                texts.AddRange(Answer(Click(window, "TysoftEasyCertToolStripMenuItem"), Function(f) ChooseFile(f, file)))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.Contains("Message: Successful export of Tysoft EasyCert file", texts)
                Dim data = XDocument.Load(file).Root
                Dim board = CType(net.Supply.Nodes(0), db)
                Assert.Equal(board.Description, data.Element("MAIN").Element("DBDESIGNATION").Value)
                Dim rows = data.Element("TESTRESULTS").Elements().ToList()
                Assert.True(rows.Count >= 2, data.ToString())
            End Sub)
    End Sub

    ' Import, Tysoft EasyCert project: the project (a zip holding certificate.easycert, written here by
    ' the program's own Tysoft export: a three-phase board and its two circuits, one on armoured XLPE)
    ' lists its boards, with their circuits on the cables their wiring maps to, to add to the project.
    <Fact>
    Public Sub TysoftProjectListsItsBoardWithItsCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                Dim board = CType(net.Supply.Nodes(0), db)
                ' The three-phase circuit on steel wire armoured XLPE cable (EasyCert's wiring "G", table 4E4), clipped direct.
                Dim swa = Electrical2OMeditionFunctions.cables.Keys.Cast(Of Integer)().Single(Function(k) CStr(Electrical2OMeditionFunctions.cables(k)("code")) = "XLPE90/M/Cu")
                net.ThreePhase.cable = swa
                net.ThreePhase.cable_code = "XLPE90/M/Cu"
                net.ThreePhase.CableActualCode = "XLPE90/M/Cu"
                net.ThreePhase._MethodCode = "A1_5"
                net.ThreePhase.install_method_code = "1/5/3"
                Dim file = NewFile("project.zip")
                Using zip = IO.Compression.ZipFile.Open(file, IO.Compression.ZipArchiveMode.Create)
                    Dim certificate = CType(Invoke(ProgramType("TySoftExport"), "TySoftExportSupply", net.Supply), XDocument)
                    Using stream = zip.CreateEntry("certificate.easycert").Open()
                        certificate.Save(stream)
                    End Using
                End Using

                texts.AddRange(Answer(Click(window, "TysoftEasyCertProjectToolStripMenuItem"), Function(f) ChooseFile(f, file)))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim import = CType(Member(window, "TysoftImport"), Form)
                Assert.True(import IsNot Nothing AndAlso import.Visible, String.Join(vbLf, texts))
                Dim listed = Assert.IsType(Of db)(Assert.Single(CType(Member(import, "TreeView1"), TreeView).Nodes.Cast(Of TreeNode)()))
                Assert.Equal("[" & listed.type & "Ph] " & board.Description, listed.Text)
                Assert.Equal(board.Description, listed.Description)
                Assert.Equal(3, listed.type)
                Dim circuits = listed.Nodes.OfType(Of element)().Where(Function(c) Not TypeOf c Is spare).ToList()
                ' A row a way: the two circuits and the board's spare ways, each on the cable its wiring maps
                ' to with its size: the armoured XLPE circuit on the catalogue's XLPE90/M/Cu.
                Assert.True(circuits.Count >= 2, circuits.Count.ToString())
                Assert.All(circuits, Sub(c) Assert.True(c.s1 > 0 AndAlso Electrical2OMeditionFunctions.cables.ContainsKey(c.cable), c.cable_code & " " & c.s1))
                Dim armoured = Assert.Single(circuits, Function(c) c.cable_code = "XLPE90/M/Cu")
                Assert.Equal(swa, armoured.cable)
                Assert.Equal("A1_5", armoured._MethodCode)
            End Sub)
    End Sub

    ' Export, Tysoft EasyCert: a circuit on an RCBO and no separate RCD takes its RCD fields from the RCBO.
    <Fact>
    Public Sub TysoftExportTakesAnRcbosRcdFieldsFromTheRcbo()
        Ui.Run(
            Sub()
                Dim net = BuildNetwork(New List(Of String))
                Dim rcbo = GlobalData.DeviceFamilyDic.Keys.Select(Function(k) ProjectData.getDeviceIn(k)).First(Function(d) d.DeviceFamelyType.ToString() = "RCBO" AndAlso d.IDn_RCD(Nothing) > 0 AndAlso d.Rating <> net.SinglePhase.DeviceInRCD.Rating)
                net.SinglePhase.use_rcd = False
                net.SinglePhase.PDSCID = rcbo.Id
                Dim certificate = CType(Invoke(ProgramType("TySoftExport"), "TySoftExportSupply", net.Supply), XDocument)
                Dim row = certificate.Root.Element("TESTRESULTS").Elements().Single(Function(r) r.Element("CIRCUITDESCRIPTION").Value = net.SinglePhase.Description)
                Assert.Equal(rcbo.Rating.ToString(), row.Element("RCDRATING").Value)
                Assert.Equal(rcbo.DeviceFamelyParent.Compliance, row.Element("RCDBSEN").Value)
            End Sub)
    End Sub

    ' Import, Tysoft EasyCert project: a board whose first row is an unused L3 row is still listed.
    <Fact>
    Public Sub TysoftProjectWithAnUnusedL3RowFirstListsItsBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                Dim certificate = CType(Invoke(ProgramType("TySoftExport"), "TySoftExportSupply", net.Supply), XDocument)
                Dim unused = New XElement(certificate.Root.Element("TESTRESULTS").Elements().First(Function(r) r.Element("CIRCUITDESCRIPTION").Value <> "Spare"))
                unused.SetElementValue("CIRCUITNUMBER", "1L3")
                unused.SetElementValue("CIRCUITDESCRIPTION", "Unused")
                certificate.Root.Element("TESTRESULTS").AddFirst(unused)
                Dim file = NewFile("project.zip")
                Using zip = IO.Compression.ZipFile.Open(file, IO.Compression.ZipArchiveMode.Create), stream = zip.CreateEntry("certificate.easycert").Open()
                    certificate.Save(stream)
                End Using
                texts.AddRange(Answer(Click(window, "TysoftEasyCertProjectToolStripMenuItem"), Function(f) ChooseFile(f, file)))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim listed = Assert.IsType(Of db)(Assert.Single(CType(Member(Member(window, "TysoftImport"), "TreeView1"), TreeView).Nodes.Cast(Of TreeNode)()))
                Assert.Equal(CType(net.Supply.Nodes(0), db).Description, listed.Description)
            End Sub)
    End Sub

    ' Export, Electra Form: the active supply's board and its circuits as JSON.
    <Fact>
    Public Sub ElectraFormExportWritesTheBoardAsJson()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim window = CType(net.Project.MdiParent, Global.ElectricalOM.mainform)
                Dim file = NewFile("export.json")
                texts.AddRange(Answer(Click(window, "ElectraFormToolStripMenuItem"), Function(f) ChooseFile(f, file)))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Dim json = Newtonsoft.Json.Linq.JObject.Parse(IO.File.ReadAllText(file))
                Dim board = CType(net.Supply.Nodes(0), db)
                Assert.Equal(board.Description, CStr(json("DB")("@Name")))
                Assert.Equal("3", CStr(json("DB")("@NoOfPhases")))
            End Sub)
    End Sub

    ' File, Quick cable calc: a new project for a calculation only, which stays marked unsaved.
    <Fact>
    Public Sub QuickCableCalcOpensAProjectKeptUnsaved()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim window As Global.ElectricalOM.mainform = Nothing
                texts.AddRange(Answering(Of Form)(Sub() window = Registered.OpenMainWindow(), Nothing))
                Dim before = window.MdiChildren.Length
                texts.AddRange(Answer(Click(window, "QuickCableCalcToolStripMenuItem")))
                Assert.Equal(before + 1, window.MdiChildren.Length)
                Dim quick = window.ActiveMain
                Assert.True(CBool(Member(quick, "IsQuickCalc")))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(quick), Nothing))
                Assert.False(Failed(texts), String.Join(vbLf, texts))
                Assert.Equal("*", quick.isSave)
            End Sub)
    End Sub

    ' Import, PD of a file that is no PD design (not an archive): the import says the file is wrong and opens no project.
    <Fact>
    Public Sub PdImportOfAFileOfAnotherKindSaysSo()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim window As Global.ElectricalOM.mainform = Nothing
                texts.AddRange(Answering(Of Form)(Sub() window = Registered.OpenMainWindow(), Nothing))
                Dim before = window.MdiChildren.Length
                Dim file = NewFile("design.pd")
                IO.File.WriteAllText(file, "not a design")
                texts.AddRange(Answer(Click(window, "PDToolStripMenuItem"), Function(f) ChooseFile(f, file)))
                Assert.Equal("Error: [0]. Error in selected file", Assert.Single(texts))
                Assert.Equal(before, window.MdiChildren.Length)
            End Sub)
    End Sub

    ' Help, About: the box shows the licence holder the licence start-up left.
    <Fact>
    Public Sub AboutShowsTheLicenceHolder()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim window As Global.ElectricalOM.mainform = Nothing
                texts.AddRange(Answering(Of Form)(Sub() window = Registered.OpenMainWindow(), Nothing))
                Dim holder As String = Nothing
                texts.AddRange(Answering(Of Form)(Click(window, "AboutToolStripMenuItem"),
                    Sub(f)
                        If f.GetType().Name <> "AboutBox" Then Return
                        holder = CType(Member(f, "Label4"), Label).Text
                        f.DialogResult = DialogResult.Cancel
                    End Sub))
                ' No box: a licence type the About box doesn't know shows "Error in license!" and ends the program.
                Assert.Empty(texts)
                Assert.Equal("Test client", holder)
            End Sub)
    End Sub

    ' Support, Update: the licence server is asked and, here, refuses (its stand-in): the check says
    ' so and nothing leaves this machine.
    <Fact>
    Public Sub UpdateCheckIsRefusedByTheLicenceServerStandIn()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim window As Global.ElectricalOM.mainform = Nothing
                texts.AddRange(Answering(Of Form)(Sub() window = Registered.OpenMainWindow(), Nothing))
                texts.AddRange(Answer(Click(window, "UpdateToolStripMenuItem")))
                Dim said = Assert.Single(texts)
                Assert.StartsWith("Error: Error:", said)
                Assert.Contains("Make sure you have an active internet connection", said)
            End Sub)
    End Sub

    ' Support, Activate: the activation dialog sends the serial number to the licence server, whose
    ' stand-in refuses: the dialog says so and the licence stays as it was.
    <Fact>
    Public Sub ActivationIsRefusedByTheLicenceServerStandIn()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim window As Global.ElectricalOM.mainform = Nothing
                texts.AddRange(Answering(Of Form)(Sub() window = Registered.OpenMainWindow(), Nothing))
                Dim shown As Boolean
                texts.AddRange(Answer(Click(window, "ActivateToolStripMenuItem"),
                    Function(f)
                        If f.GetType().Name <> "ActivationInternetElectricalCalc" Then Return False
                        shown = True
                        CType(Member(f, "TextBox1"), TextBox).Text = "EOM-0000-0000-0000-01"
                        CType(Member(f, "OK_Button"), Button).PerformClick()
                        f.DialogResult = DialogResult.Cancel
                        Return True
                    End Function))
                Assert.True(shown)
                Dim said = Assert.Single(texts)
                Assert.StartsWith("Activation: The licence could not be activated (", said)
                Assert.Equal("EOM-TEST-0001", CStr(Functions.stateVars("serialnumber")))
                Assert.False(window.IsDisposed)
            End Sub)
    End Sub

    ' Export, BOQ from folder (Excel): the projects saved in a folder are counted into one Excel bill of quantities.
    <Fact>
    Public Sub BoqFromAFolderWritesTheExcelFile()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                Dim folder = IO.Path.GetDirectoryName(NewFile("x"))
                project.FILENAME_PATH = IO.Path.Combine(folder, "Boq project.eom")
                texts.AddRange(Answering(Of Form)(Sub() Invoke(window, "SaveToolStripMenuItem_Click", Member(window, "SaveFileToolStripMenuItem"), EventArgs.Empty), Nothing))
                Assert.True(IO.File.Exists(project.FILENAME_PATH), String.Join(vbLf, texts))
                texts.AddRange(Answering(Of Form)(Sub() project.Close(), Nothing))
                ' The state a passed licence check leaves: the export is refused in the demo.
                SetMember(window, "LicenseMethodRunning", Global.ElectricalOM.LicenseMethod.Licensed)
                Dim output = IO.Path.Combine(IO.Path.GetDirectoryName(NewFile("x")), "boq.xlsx")
                Try
                    Dim item = CType(Member(window, "_boqExportMenuItem"), ToolStripMenuItem)
                    texts.AddRange(Answer(Sub() item.PerformClick(),
                        Function(f)
                            If f.GetType().Name <> "BoqFolderExportDialog" Then Return False
                            CType(Member(f, "_folder"), Control).Text = folder
                            CType(Member(f, "_output"), Control).Text = output
                            CType(f.AcceptButton, Button).PerformClick()
                            Return True
                        End Function))
                Finally
                    SetMember(window, "LicenseMethodRunning", Global.ElectricalOM.LicenseMethod.NotSet)
                End Try
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.True(IO.File.Exists(output), String.Join(vbLf, texts))
                Assert.Contains(texts, Function(t) t.StartsWith("BOQ export: Bill of quantities of 1 of 1 projects exported to"))
            End Sub)
    End Sub

End Class
