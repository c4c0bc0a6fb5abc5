Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The protective-device editor as the main window's menu opens it: it loads the generic and the
''' manufacturers' catalogues from its fixed files, a curve point is moved and one added on a
''' device, and the saved catalogue gives the device its new curve.
''' </summary>
Public Class PDEditorTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    ''' <summary>The 32 A gG fuse of ProtectiveDeviceTests, in the editor's catalogue form.</summary>
    Private Shared Function Catalogue() As XElement
        Return <Manufactures>
                   <Manufacture Name="Test fuses" Version="1">
                       <DeviceType Id="TF" Name="Fuses" Type=<%= CInt(DeviceType.EnumDeviceInType.Fuse) %>>
                           <DeviceFamely Id="FG" Name="gG fuse" Compliance="BS 88-2" TrippingType="0">
                               <Devices>
                                   <DeviceIn Id="F32" Rating="32">
                                       <CurveMax><P x="60" y="1000"/><P x="90" y="100"/><P x="150" y="10"/><P x="250" y="1"/><P x="400" y="0.1"/></CurveMax>
                                   </DeviceIn>
                               </Devices>
                           </DeviceFamely>
                       </DeviceType>
                   </Manufacture>
               </Manufactures>
    End Function

    <Fact>
    Public Sub MovedAndAddedCurvePointsAreSavedToTheCatalogue()
        ProgramData.StartHost()
        ' The editor reads and writes c:\tmp\gdevs.xml and c:\tmp\devs.xml; here (no drive letters)
        ' those name files in the working folder, in its c:/tmp folder where Mono maps backslashes.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "eom-pdeditor-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "c:", "tmp"))
        Dim previous = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            Call New XElement("Manufactures").Save("c:\tmp\gdevs.xml")
            Catalogue().Save("c:\tmp\devs.xml")

            Using editor As New PDEditor() With {.pdselector = InitVariables.ProdectiveDeviceSelector}
                editor.Show()
                Dim tree = FormDriver.Find(Of TreeView)(editor, "TreeView1")
                Dim device = tree.Nodes.Find("Test fuses\Fuses\gG fuse\32 A", True).Single()
                tree.SelectedNode = device
                Dim grid = FormDriver.Find(Of DataGridView)(editor, "DataGridViewTimeAmpearsMax")
                Assert.Equal(6, grid.Rows.Count)

                ' The 0.1 s point moves from 400 A to 420 A (typed with a comma), and a 0.01 s
                ' point at 600 A is typed into the new row.
                Type(grid, 4, 0, "420,0")
                Type(grid, 5, 0, "600")
                Type(grid, 5, 1, "0.01")
                FormDriver.Item(editor, "ToolStripButtonSaveCurve").PerformClick()
                Dim points = CType(device.Tag, XElement).Element("CurveMax").Elements.Select(Function(p) (CDbl(p.@x), CDbl(p.@y)))
                Assert.Equal({(60.0, 1000.0), (90, 100), (150, 10), (250, 1), (420, 0.1), (600, 0.01)}, points)

                Assert.Equal({"Message"}, FormDriver.Answering(Sub() FormDriver.Item(editor, "ToolStripButtonSave").PerformClick()))
            End Using

            ' The program builds the fuse from the saved catalogue with the new curve.
            Dim m As New Manufacture(XDocument.Load("c:\tmp\devs.xml").Root.Elements.Single())
            Dim fuse = m.DeviceTypesList(0).DeviceFamelyList(0).DeviceInList.Single()
            Dim curve = fuse.CreateCurve(Nothing, False, 0, 1, False, 1, False, Nothing)
            Assert.Equal({60.0, 90, 150, 250, 420, 600}, curve.Select(Function(p) p.x))
            Assert.Equal(0.01, curve(5).y)
        Finally
            Environment.CurrentDirectory = previous
        End Try
    End Sub

    <Fact>
    Public Sub DeleteOnTheOnlyFamilyOfItsMakerLeavesItsTablesAsTheyAre()
        ProgramData.StartHost()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "eom-pdeditor-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(folder, "c:", "tmp"))
        Dim previous = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            Call New XElement("Manufactures").Save("c:\tmp\gdevs.xml")
            Catalogue().Save("c:\tmp\devs.xml")
            Using editor As New PDEditor() With {.pdselector = InitVariables.ProdectiveDeviceSelector}
                editor.Show()
                Dim tree = FormDriver.Find(Of TreeView)(editor, "TreeView1")
                tree.SelectedNode = tree.Nodes.Find("Test fuses\Fuses\gG fuse", True).Single()
                ' The maker has no other family, so the downstream list is empty.
                Dim tabs = FormDriver.Find(Of TabControl)(editor, "TabControl1")
                tabs.SelectedTab = tabs.TabPages("TabPageDiscriminationTables")
                Dim before = tree.SelectedNode.Tag.ToString()
                FormDriver.Find(Of Button)(editor, "ButtonDeleteDescrimination").PerformClick()
                Assert.Equal(before, tree.SelectedNode.Tag.ToString())
            End Using
        Finally
            Environment.CurrentDirectory = previous
        End Try
    End Sub

    ''' <summary>Types a value into a cell of the grid as a user does.</summary>
    Private Shared Sub Type(grid As DataGridView, row As Integer, column As Integer, text As String)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        Assert.True(grid.BeginEdit(True))
        grid.EditingControl.Text = text
        grid.NotifyCurrentCellDirty(True)
        Assert.True(grid.EndEdit())
    End Sub

End Class
