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
End Class
