Imports ElectricalOMCommon
Imports MiviTro.Professional.vdPrimaries
Imports PelmeRa
Imports Xunit

Public Class SaveReadBackTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Function Figure(node As Tree.TreeNode) As vdFigure
        Return CType(CType(node.ExtendedTag, Primitives.CircuitOM).Internal, vdFigure)
    End Function

    ''' <summary>The program's symbol library holds the board symbol the layout names; the plain library here stands it in.</summary>
    Private Shared Sub AddBoardSymbol(doc As MiviTro.Professional.vdObjects.vdDocument)
        Dim b = CType(doc.Blocks.FindName("General").Clone(doc), vdBlock)
        b.Name = "distribution_board_h15_"
        doc.Blocks.AddItem(b)
    End Sub

    ''' <summary>The schematic's RootContainer is written as the project file holds it and read back into a new window with the same network.</summary>
    <Fact>
    Sub SavedSchematicReadsBackWithTheSameNetwork()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                AddBoardSymbol(root._doc)
                Dim s = SchematicJobTests.BuildNetwork(root, board)
                Dim outlines = {SchematicJobTests.BoxOf(s), SchematicJobTests.BoxOf(board), Figure(s).BoundingBox}
                Dim facing = CType(Figure(s), VDFTypes.Receiver)._real_receiver_orientation().GetType()
                Dim places = New Tree.TreeNode() {board}.Concat(board.Nodes.Cast(Of Tree.TreeNode)()).Select(Function(n) Figure(n).BoundingBox).ToList()
                Dim entities = root._doc.Model.Entities.Count

                ' As the project window's SaveProjectToStream writes it.
                Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
                Dim data As New IO.MemoryStream
                root._begin_serialization()
                Try
                    bf.Serialize(data, root)
                Finally
                    root._finish_serialization()
                End Try
                data.Position = 0

                ' As LoadProjectFromStream reads it into a new project window, which then joins it.
                Dim opened As New TestMain
                opened.Show()
                Dim doc = opened._schematics_control.vdfBaseControl.ActiveDocument
                ElectricalOMCommon.Library._initialize_symbols(doc, True, False)
                AddBoardSymbol(doc)
                ' The symbol library's stand-in for a symbol the drawing no longer finds (the tests' devices use plain ones).
                Dim missing = CType(doc.Blocks.FindName("General").Clone(doc), vdBlock)
                missing.Name = "General_missing"
                doc.Blocks.AddItem(missing)
                opened._schematics_control._ptr_root._begin_deserialization()
                opened.OpenedRoot = CType(bf.Deserialize(data), RootContainer)
                opened.OpenedRoot._doc = doc
                Dim back = opened.Open(True)
                Assert.Null(opened.OpenedRoot)

                ' The tree holds supply -> board -> FC1..FC3, and each one's figure stands on the read-back page.
                Dim sup = Assert.IsType(Of supply)(opened.TreeView1.Nodes(0))
                Assert.Equal(1, sup.Nodes.Count)
                Dim board2 = Assert.IsType(Of db)(sup.Nodes(0))
                Assert.Equal({"FC1", "FC2", "FC3"}, board2.Nodes.Cast(Of element)().Select(Function(n) n.Text).ToArray())
                Dim figures = back._doc.Model.Entities.Cast(Of vdFigure)().ToList()
                Dim page = Figure(sup).Layer
                Assert.NotEqual("0", page.Name)
                ' The saved page is the active one again, and no figure (such as an undrawn conductor) was added.
                Assert.Same(page, back._doc.ActiveLayer)
                Assert.Equal(entities, figures.Count)
                For Each n As Tree.TreeNode In New Tree.TreeNode() {sup, board2}.Concat(board2.Nodes.Cast(Of Tree.TreeNode)())
                    Assert.Contains(Figure(n), figures)
                    Assert.Same(page, Figure(n).Layer)
                Next
                ' The board and the final circuits stand where they stood, with the same outlines.
                Dim i = 0
                For Each n In New Tree.TreeNode() {board2}.Concat(board2.Nodes.Cast(Of Tree.TreeNode)())
                    Dim b = Figure(n).BoundingBox
                    Assert.True(b.Min.AreEqual(places(i).Min) AndAlso b.Max.AreEqual(places(i).Max), n.Text & " at " & b.Min.ToString() & " / " & b.Max.ToString())
                    i += 1
                Next
                ' So do the supply's symbol (facing the same way) and the supply's and board's outlines.
                Assert.Same(facing, CType(Figure(sup), VDFTypes.Receiver)._real_receiver_orientation().GetType())
                Dim outlines2 = {SchematicJobTests.BoxOf(sup), SchematicJobTests.BoxOf(board2), Figure(sup).BoundingBox}
                For i = 0 To 2
                    Assert.True(outlines2(i).Min.AreEqual(outlines(i).Min) AndAlso outlines2(i).Max.AreEqual(outlines(i).Max), i & ": " & outlines(i).Min.ToString() & " / " & outlines(i).Max.ToString() & " -> " & outlines2(i).Min.ToString() & " / " & outlines2(i).Max.ToString())
                Next
            End Sub)
    End Sub
End Class
