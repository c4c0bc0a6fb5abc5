Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits
Imports Xunit

''' <summary>
''' The load types editor the circuit editor opens (its "Edit types" button): a load type added
''' and filled in is saved to the load types file and shows again when the editor is reopened.
''' </summary>
Public Class LoadTypesEditorTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    <Fact>
    Public Sub AddedLoadTypeIsSavedToItsFileAndReopens()
        ProgramData.StartHost()
        ' The editor is opened from a project, and a new single-phase type links to the shipped circuit kind 25.
        Dim main = CType(Functions._GlobalData._MainFormObject, ProgramData.TestMain)
        main.Active = New Object
        Functions._GlobalData.AddProjectData(New ProjectData(Functions._GlobalData))
        Dim kind = ProjectData.GetFinalCircuitType("25", 1)
        Try
            Using editor As New VALVANIXLoadTypesEditor
                editor.Show()
                Dim tree = FormDriver.Find(Of TreeView)(editor, "TreeView1")
                tree.SelectedNode = tree.Nodes(0)
                tree.ContextMenuStrip.Items("AddToolStripMenuItem").PerformClick()
                Dim added = tree.SelectedNode
                Assert.Same(tree.Nodes(0), added.Parent)
                FormDriver.Find(Of TextBox)(editor, "TextBoxDescription").Text = "Kettle"
                FormDriver.Find(Of TextBox)(editor, "TextBoxWatts").Text = "2000"
                FormDriver.Find(Of TextBox)(editor, "TextBoxPF").Text = "0.95"
                Assert.Equal("1PH - Kettle", added.Text)
                Assert.EndsWith("*", editor.Text)

                Dim boxes = FormDriver.Answering(Sub() FormDriver.Item(editor, "ToolStripButtonSave").PerformClick())
                Assert.Equal({"Message"}, boxes)
                Assert.False(editor.Text.EndsWith("*"))
            End Using

            ' The circuit editor reloads the types after the dialog closes.
            GlobalData._valvanixTypes = Nothing
            Dim saved = GlobalData.getVALVANIXTypes().SinglePhaseVALVANIXLoadTypes.Single(Function(t) t.Description = "Kettle")
            Assert.Equal(2000.0, saved.Watts)
            Assert.Equal(0.95, saved.PF)
            Assert.Equal("25", saved.EOM)

            Using editor As New VALVANIXLoadTypesEditor
                editor.Show()
                Dim tree = FormDriver.Find(Of TreeView)(editor, "TreeView1")
                tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = "1PH - Kettle")
                Assert.Equal("2000", FormDriver.Find(Of TextBox)(editor, "TextBoxWatts").Text)
                Assert.Same(kind, FormDriver.Find(Of ComboBox)(editor, "ComboBoxEOMKinds").SelectedItem)
            End Using
        Finally
            Functions._GlobalData.ProjectsData.Remove(main.Active)
            main.Active = Nothing
        End Try
    End Sub

End Class
