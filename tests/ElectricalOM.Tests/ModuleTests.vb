Imports ElectricalOMCommon
Imports Xunit

''' <summary>The project window's modules: the UK certificates tab.</summary>
Public Class ModuleTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' The UK certificates tab joined to a project window with a board (as the licensed add-on joins
    ''' it): entering the tab loads the certificates, and the certificate's board test results read
    ''' the project's boards by name from the main program.
    ''' </summary>
    <Fact>
    Public Sub UKFormsTabListsTheProjectsBoard()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                Dim supply As supply = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() supply = Registered.InsertSupply(project), Nothing))
                project.TreeView1.SelectedNode = supply
                texts.AddRange(Answering(Of Form)(Sub() Invoke(project, "TPNToolStripMenuItem_Click", Member(project, "TPNToolStripMenuItem"), EventArgs.Empty), Nothing))
                Dim board = CType(supply.Nodes(0), db)

                texts.AddRange(Answering(Of Form)(Sub() project.SetUKFormAddin(), Nothing))
                Assert.Contains(project.TabUKForms, project.TabControl2.TabPages.Cast(Of TabPage)())
                texts.AddRange(Answering(Of Form)(Sub() project.UKFormsEnter(project.TabUKForms, EventArgs.Empty), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))

                Dim results = Activator.CreateInstance(Member(project, "UKForms").GetType().Assembly.GetType("WelneZo.DB_TestResults", True))
                SetMember(results, "_main", project)
                Invoke(results, "RefreshMapElements")
                Assert.Same(board, CType(Member(results, "_map_elements"), Dictionary(Of String, element))(board.Name))
            End Sub)
    End Sub

End Class
