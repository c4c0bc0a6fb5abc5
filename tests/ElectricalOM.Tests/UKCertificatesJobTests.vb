' Works a project window's UK certificates tab as a user would: creating certificates through the
' Create dialog, opening every Settings sub-dialog, and copying, converting, saving and reopening
' certificates. EnterTab joins the add-in and enters the tab, and must run before the tab's
' UKForms control is used. Message boxes are handled in two ways: Answering closes them, and
' AnsweringNo replies No. Their texts are gathered and checked for error prefixes. One test needs
' no window and clones a condition report directly.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>The UK certificates tab of a project window, as its user works it: create, close, copy, save and reopen.</summary>
Public Class UKCertificatesJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Function EnterTab(project As Global.ElectricalOM.main, texts As List(Of String)) As WelneZo.UKForms
        texts.AddRange(Answering(Of Form)(Sub() project.SetUKFormAddin(), Nothing))
        texts.AddRange(Answering(Of Form)(Sub() project.UKFormsEnter(project.TabUKForms, EventArgs.Empty), Nothing))
        Return CType(Member(project, "UKForms"), WelneZo.UKForms)
    End Function

    Private Shared Sub NoErrors(texts As List(Of String))
        ' Compared with the other test classes, this check also rejects texts that start with
        ' "Error".
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("Error")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>
    ''' Create opens its dialog; an installation certificate and a condition report chosen there open
    ''' in the editor with their pages in it, and the editor's Close brings the list back.
    ''' </summary>
    <Fact>
    Public Sub CreatedCertificatesOpenWithTheirPagesAndClose()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim uk = EnterTab(project, texts)
                project.TabControl2.SelectedTab = project.TabUKForms
                ' Both kinds are created one after the other in the same project, so they build up
                ' in its certificate list in that order.
                For Each kind In {"Electrical Installation Certificate", "Electrical Installation Condition Report"}
                    texts.AddRange(Answering(Of WelneZo.CreateCertificate)(Sub() Ctl(Of ToolStripItem)(uk, "ToolStripButtonCreate").PerformClick(),
                        Sub(f)
                            Dim tree = Ctl(Of TreeView)(f, "TreeView1")
                            ' First throws if the dialog's first root node has no child with
                            ' exactly this text.
                            tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = kind)
                            Ctl(Of Button)(f, "OK_Button").PerformClick()
                        End Sub))
                    NoErrors(texts)
                    Dim editor = uk.ActiveCertificateForm
                    Assert.True(editor IsNot Nothing, String.Join(vbLf, texts))
                    Assert.True(editor.Contains(editor.TabPane1), "pages not in the editor")
                    Assert.True(editor.TabPane1.Visible)

                    ' ToolStripButton1 is the editor's Close button; afterwards the editor must be
                    ' disposed and the list shown again.
                    texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripItem)(editor, "ToolStripButton1").PerformClick(), Nothing))
                    NoErrors(texts)
                    Assert.Null(uk.ActiveCertificateForm)
                    Assert.True(editor.IsDisposed)
                    Assert.True(uk.GridControl1.Visible)
                Next
                ' The categories are compared as integers, in creation order, so the assertion
                ' checks both the order and the domestic categories the Create dialog picked.
                Assert.Equal({CInt(CertificateBase.EnumCertificateCategory.EIC_Domestic_26), CInt(CertificateBase.EnumCertificateCategory.EICR_Domestic_26)},
                             project.ProjectData.Certificates.Select(Function(c) CInt(c.Category)))
            End Sub)
    End Sub

    ''' <summary>The tab's Settings, and in it each dialog its buttons open (database, instruments, companies, e-mail submission), open and close.</summary>
    <Fact>
    Public Sub SettingsDialogsOpenAndClose()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim uk = EnterTab(project, texts)
                Dim shown As New List(Of String)
                ' A colour saved empty (as the dialog's OK saved it while a new database held no settings row) comes back transparent.
                GlobalData.UKFormsFAColor = Color.FromArgb(Color.Empty.ToArgb())
                texts.AddRange(Answering(Of WelneZo.UKFormsSettings)(Sub() Ctl(Of ToolStripItem)(uk, "ToolStripButtonSettings").PerformClick(),
                    Sub(settings)
                        ' Button2 (engineers) is disabled in the dialog's design.
                        For Each b In {"Button1", "Button3", "Button4", "Button5"}
                            Dim button = Ctl(Of Button)(settings, b)
                            ' Button.PerformClick does nothing when the button cannot be selected,
                            ' so the tab page that holds each button is brought forward first; the
                            ' cast assumes each button sits directly on a TabPage inside a
                            ' TabControl.
                            CType(button.Parent.Parent, TabControl).SelectedTab = CType(button.Parent, TabPage)
                            texts.AddRange(Answering(Of Form)(Sub() button.PerformClick(),
                                Sub(dialog)
                                    shown.Add(dialog.GetType().Name)
                                    dialog.Close()
                                End Sub))
                        Next
                        settings.Close()
                    End Sub))
                NoErrors(texts)
                ' The dialogs are recorded in the order their buttons are clicked.
                Assert.Equal({"DatabaseSettings", "TestInstrumentDevicesList", "CompaniesList", "EmailSubmission"}, shown)
                Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is WelneZo.UKFormsSettings)
                ' The colour is set back on the shared global setting so later tests do not start
                ' with the empty one.
                GlobalData.UKFormsFAColor = Color.Blue
            End Sub)
    End Sub

    ''' <summary>
    ''' The list menu's Copy (keeping the number) and Convert to condition report add certificates
    ''' that the project saves beside the original; reopened, the project shows them with their values.
    ''' </summary>
    <Fact>
    Public Sub CopiesAreSavedBesideTheOriginalAndComeBackOnReopen()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                Dim uk = EnterTab(project, texts)
                Dim c = CType(WelneZo.UKForms.NewCertificate(WelneZo.CreateCertificate.EnumStandard.BS7671_2026, CertificateBase.EnumCertificateType.ElectricalInstallation, False), ElectricalInstallationCertificate)
                ' A fresh ID is set so that the copies can be shown to get IDs of their own.
                c.ID = Functions.getGUID(False)
                c.CertificateNumber = "EIC-7"
                c.P1_Client = "Mrs Ada Smith"
                Dim board As New DBTest(Nothing, c, False, 1) With {.Description = "DB1"}
                board.AddDBRow(New DBRow(Nothing, board, 1) With {.CircuitNo = "1", .Zs = "0.83"})
                c.AddDBTest(board)
                project.ProjectData.Certificates.Add(c)
                uk.LoadCertificates()
                ' Copy and Convert act on the focused grid row, so the original is focused again
                ' before each of them.
                uk.GridView1.FocusedRowHandle = 0
                ' Copy asks a question that is answered No; after the reopen, both installation
                ' certificates carry the number EIC-7.
                texts.AddRange(AnsweringNo(Sub() Ctl(Of ToolStripItem)(uk, "CopyToolStripMenuItem").PerformClick()))
                uk.GridView1.FocusedRowHandle = 0
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripItem)(uk, "ConvertToEICToolStripMenuItem").PerformClick(), Nothing))
                ' The original, its copy and the converted report make three.
                Assert.Equal(3, project.ProjectData.Certificates.Count)

                Dim window = CType(project.MdiParent, Global.ElectricalOM.mainform)
                ' A folder with a new GUID in its name keeps runs apart from each other and from
                ' any earlier files.
                Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-certs-" & Guid.NewGuid().ToString("N"))).FullName
                project.FILENAME_PATH = IO.Path.Combine(folder, "Certificates.eom")
                texts.AddRange(Answering(Of Form)(Sub() window.save(False, Nothing), Nothing))
                NoErrors(texts)
                Assert.Equal(3, project.ProjectData.Certificates.Select(Function(x) x.ID).Distinct().Count())

                Dim flags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
                Dim copy = IO.Path.Combine(folder, "Reopened.eom")
                ' Reopening a copy under another name gives the second project window a path that
                ' differs from the first, so Single can find it by FILENAME_PATH.
                IO.File.Copy(project.FILENAME_PATH, copy)
                window.openfromout = 1
                ' OpenFile and outopenfilename are non-public, so they are reached through
                ' reflection with the flags above; openfromout = 1 and this field carry the path
                ' the test opens.
                GetType(Global.ElectricalOM.mainform).GetField("outopenfilename", flags).SetValue(window, copy)
                texts.AddRange(Answering(Of Form)(Sub() GetType(Global.ElectricalOM.mainform).GetMethod("OpenFile", flags).Invoke(window, {Nothing, EventArgs.Empty}), Nothing))
                Dim reopened = window.MdiChildren.OfType(Of Global.ElectricalOM.main)().Single(Function(m) m.FILENAME_PATH = copy)
                ' OfType drops the converted report, leaving the original and its copy, which both
                ' keep the number.
                Assert.Equal({"EIC-7", "EIC-7"}, reopened.ProjectData.Certificates.OfType(Of ElectricalInstallationCertificate)().Select(Function(x) x.CertificateNumber))
                ' CallByName reads P1_Client late-bound, so one check covers certificates of
                ' different types.
                Assert.All(reopened.ProjectData.Certificates, Sub(x) Assert.Equal("Mrs Ada Smith", CallByName(x, "P1_Client", CallType.Get)))
                Assert.All(reopened.ProjectData.Certificates, Sub(x) Assert.Equal("0.83", x.DBTests.Single().DBRows.Single().Zs))
                ' The reopened project's tab lists all three certificates.
                Assert.Equal(3, EnterTab(reopened, texts).GridView1.RowCount)
                NoErrors(texts)
            End Sub)
    End Sub

    ''' <summary>The list menu's Copy clones a condition report with its FI note choice and its observations' sorting.</summary>
    <Fact>
    Public Sub CopiedConditionReportKeepsItsFiNoteAndSorting()
        ' This test needs no window: it clones a plain object in memory.
        Dim c As New ElectricalInstallationConditionReport With {.FISatisfactory = True, .ObservationsSorting = 2}
        Dim copy = CType(c.Clone(), ElectricalInstallationConditionReport)

        Assert.True(copy.FISatisfactory)
        Assert.Equal(2, copy.ObservationsSorting)
    End Sub

    ''' <summary>Runs the action answering No to each question box, giving the boxes' texts.</summary>
    Private Shared Function AnsweringNo(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' Application.Idle also fires inside a modal box's message loop, which is how this handler
        ' reaches each question box while action is still running.
        Dim idle As EventHandler =
            Sub(s, e)
                ' ToList takes a snapshot, because closing a form changes Application.OpenForms
                ' while it is being looped over; forms are matched by type name.
                For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Visible AndAlso x.GetType().Name = "MessageBoxForm").ToList()
                    texts.Add(f.Text & ": " & CStr(Member(f, "msgbox_text")))
                    ' Setting DialogResult on a modal box closes it with No.
                    f.DialogResult = DialogResult.No
                Next
            End Sub
        AddHandler Application.Idle, idle
        Try
            action()
        Finally
            ' The handler is removed in Finally, so boxes shown after this call, or after a
            ' failure, are not answered by it.
            RemoveHandler Application.Idle, idle
        End Try
        Return texts
    End Function

End Class
