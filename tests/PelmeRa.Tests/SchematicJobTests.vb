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
    ''' off meanwhile. No protective device catalogue is shipped here, so they use none. Type 3 makes
    ''' the switchboard three-phase, as the three-phase switchboard item does: only such a one takes
    ''' a three-phase board or circuit.
    ''' </summary>
    Friend Shared Function BuildNetwork(root As RootContainer, ByRef board As db, Optional kind As String = "1000", Optional type As Integer = 0) As supply
        Dim s = root._create_new_supply_from_scratch(3)
        Dim id = root.DisableRedraw()
        board = New db With {.isSwitchboard = True, .type = type, .BusbarSectionDivLocal = True, ._ways_value = 0, .useCPD = False}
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

    ''' <summary>The symbol names a figure and its parts ask for that the drawing draws with another block (General) or none.</summary>
    Friend Shared Sub MissingSymbols(f As MiviTro.Professional.vdPrimaries.vdFigure, missing As List(Of String))
        Dim symbol = TryCast(f, VDFTypes.CustomFigure)
        If symbol IsNot Nothing AndAlso (symbol._insert.Block Is Nothing OrElse Not String.Equals(symbol._insert.Block.Name, symbol._kind, StringComparison.OrdinalIgnoreCase)) Then missing.Add(symbol._kind)
        Dim shape = TryCast(f, MiviTro.Professional.vdPrimaries.vdShape)
        If shape Is Nothing Then Return
        Dim parts As New MiviTro.Professional.vdCollections.vdEntities
        shape.FillShapeEntities(parts)
        For Each part As MiviTro.Professional.vdPrimaries.vdFigure In parts
            MissingSymbols(part, missing)
        Next
    End Sub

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
                ' Every figure finds its symbol in the shipped library: none falls back to the General box.
                Dim missing As New List(Of String)
                For Each f In figures
                    MissingSymbols(f, missing)
                Next
                Assert.Empty(missing)
                ' On the black drawing area the symbols show as lines in the foreground colour, their fills transparent.
                Dim place = root._doc.Model.Entities.GetBoundingBox(True, True)
                Dim pixels As New List(Of Integer)
                Using bmp As New Bitmap(300, 300)
                    Using gr = Graphics.FromImage(bmp)
                        root._doc.Model.RenderToGraphics(gr, place, bmp.Width, bmp.Height)
                    End Using
                    For x = 0 To bmp.Width - 1
                        For y = 0 To bmp.Height - 1
                            pixels.Add(bmp.GetPixel(x, y).ToArgb())
                        Next
                    Next
                End Using
                Dim background = pixels.GroupBy(Function(p) p).OrderByDescending(Function(g) g.Count()).First().Key
                Dim lit = pixels.Where(Function(p) p <> background).Count()
                Assert.True(lit > 300 AndAlso lit < pixels.Count / 10, "drawn pixels: " & lit & " on " & Color.FromArgb(background).ToString())
            End Sub)
    End Sub

    ''' <summary>
    ''' A board disconnected from its supply: the project window first takes the supply's devices
    ''' off (keeping bridges, spacers and special devices), so two fuses on the supply both go.
    ''' </summary>
    <Fact>
    Sub DisconnectedBoardsSupplyKeepsNoDevices()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                Dim s = BuildNetwork(root, board)
                Dim source = CType(CType(s.ExtendedTag, Primitives.CircuitOM).Internal, VDFTypes.PowerSource)
                source.install_external_device(New VDFTypes.CPD("Fuse", "F1"), 0)
                source.install_external_device(New VDFTypes.CPD("Fuse", "F2"), 0)
                Assert.Equal(2, source._external_devices(0).OfType(Of VDFTypes.CPD)().Count())

                source._remove_devices_for_orphan()
                Assert.Empty(source._external_devices(0).OfType(Of VDFTypes.CPD)())
            End Sub)
    End Sub
End Class
