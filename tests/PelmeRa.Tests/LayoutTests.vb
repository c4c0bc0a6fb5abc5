Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports PelmeRa
Imports Xunit

Public Class LayoutTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>Each final circuit of a board gets a way of its own: no two stand on the same place.</summary>
    <Fact>
    Sub CircuitsOfABoardTakeSeparatePlaces()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                SchematicJobTests.BuildNetwork(root, board, ProgramData.LightingKind)
                Dim mids = board.Nodes.Cast(Of element)().Select(Function(n) SchematicJobTests.BoxOf(n).MidPoint).ToList()
                For i = 0 To mids.Count - 1
                    For j = i + 1 To mids.Count - 1
                        Assert.False(mids(i).AreEqual(mids(j)), "FC" & (i + 1) & " and FC" & (j + 1) & " stand at " & mids(i).ToString())
                    Next
                Next
            End Sub)
    End Sub

    ''' <summary>Tethering a board's distribution circuits hands its after-layout handling back: another step can take and release it.</summary>
    <Fact>
    Sub TetheringReleasesTheAfterLayoutHandling()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                SchematicJobTests.BuildNetwork(root, board)
                Dim layout = CType(board.ExtendedTag, Primitives.LayoutOM)
                layout._tether_distribution_circuits()
                Dim token = layout.DisableLayoutHandlerAfter()
                Assert.NotEqual(Guid.Empty, token)
                layout.EnableLayoutHandlerAfter(token)
            End Sub)
    End Sub
    ''' <summary>
    ''' A three-phase circuit of a three-phase board made single-phase, as the project window's change
    ''' of phase does it: it keeps the wire of its own way, and the two ways it no longer covers keep none.
    ''' </summary>
    <Fact>
    Sub CircuitMadeSinglePhaseLeavesNoWiresOnTheWaysItDrops()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim sb As db = Nothing
                SchematicJobTests.BuildNetwork(root, sb, type:=3)
                Dim id = root.DisableRedraw()
                Dim board As New db With {.Text = "DB1", .isSwitchboard = False, .type = 3, .useCPD = False,
                                          .useIncomerSC = False, .useIncomerEarth = False, .use_isolating_switch = False, ._ways_value = 3}
                sb.Nodes.Add(board)
                Dim fc As New element With {.Text = "C1", .type = 3, .useCPD = False, .kind = ProgramData.LightingKind}
                board.Nodes.Add(fc)
                root.EnableRedraw(id, True)
                Application.DoEvents()
                Dim wires As Object = CObj(CType(board.ExtendedTag, Primitives.CircuitOM).Internal)._conductor_extensions
                Assert.Equal({1, 1, 1}, Enumerable.Range(0, 3).Select(Function(w) CInt(wires._devices(w).Count)))

                ' The phase the circuit had is taken first, then its type and colour change (main's ChangePhase).
                Dim ph = element._find_phase(fc)
                fc.type = 1
                fc.Color = Drawing.Color.Sienna
                fc.Tag.ChangeOfKindHandler(ph)
                Application.DoEvents()
                Assert.Equal({1, 0, 0}, Enumerable.Range(0, 3).Select(Function(w) CInt(wires._devices(w).Count)))
            End Sub)
    End Sub
End Class
