Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports PelmeRa
Imports Xunit

Public Class SchematicJobTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A supply feeding a switchboard with three final circuits, built as the project window does:
    ''' the supply through the schematic, the board and circuits added to the tree with redraw held
    ''' off meanwhile. No protective device catalogue is shipped here, so they use none.
    ''' </summary>
    Friend Shared Function BuildNetwork(root As RootContainer, ByRef board As db, Optional kind As String = "1000") As supply
        Dim s = root._create_new_supply_from_scratch(3)
        Dim id = root.DisableRedraw()
        board = New db With {.isSwitchboard = True, .BusbarSectionDivLocal = True, ._ways_value = 0, .useCPD = False}
        s.Nodes.Add(board)
        For i = 1 To 3
            board.Nodes.Add(New element With {.Text = "FC" & i, .useCPD = False, .kind = kind})
        Next
        root.EnableRedraw(id, True)
        Application.DoEvents()
        Return s
    End Function

    Friend Shared Function BoxOf(node As Tree.TreeNode) As Box
        Return CType(node.ExtendedTag, Primitives.CircuitOM).BoundingBox
    End Function

    <Fact>
    Sub NetworkIsDrawnByTheAutoLayout()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                Dim s = BuildNetwork(root, board)

                Assert.IsAssignableFrom(Of Primitives.SwitchBoardOM)(board.ExtendedTag)
                Dim supplyFigure As MiviTro.Professional.vdPrimaries.vdFigure = CType(s.ExtendedTag, Primitives.CircuitOM).Internal
                Dim figures = root._doc.Model.Entities.Cast(Of MiviTro.Professional.vdPrimaries.vdFigure)().ToList()
                Assert.Contains(supplyFigure, figures)
                For Each fc As element In board.Nodes
                    Dim c = CType(fc.ExtendedTag, Primitives.CircuitOM)
                    ' Each circuit's figure is on the page, and stands clear of the supply's symbol.
                    Assert.Contains(CType(c.Internal, MiviTro.Professional.vdPrimaries.vdFigure), figures)
                    Dim b = c.BoundingBox
                    Assert.False(b.IsEmpty)
                    Assert.True(b.Min.x >= supplyFigure.BoundingBox.Max.x OrElse b.Max.y <= supplyFigure.BoundingBox.Min.y OrElse b.Min.y >= supplyFigure.BoundingBox.Max.y,
                                fc.Text & " overlaps the supply symbol: " & b.Min.ToString() & " / " & b.Max.ToString())
                Next
            End Sub)
    End Sub
End Class
