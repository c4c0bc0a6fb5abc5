Imports ElectricalOMCommon
Imports PelmeRa
Imports Xunit

Public Class MultiSupplyTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A switchboard fed by two supplies draws as a multi-source board; a change of its
    ''' protective devices raised on it (as the Revit link's sync does) reaches the board's
    ''' incomer, and the board keeps both supplies.
    ''' </summary>
    <Fact>
    Sub BoardWithTwoSuppliesTakesAChangedProtectiveDevice()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                For Each n In {"switch_open_", "switch_close_"}
                    Dim b As New MiviTro.Professional.vdPrimaries.vdBlock(root._doc, n)
                    b.Entities.AddItem(New MiviTro.Professional.vdFigures.vdRect(root._doc, New MiviTro.Geometry.gPoint(-2, -4, 0), 4, 8, 0))
                    root._doc.Blocks.AddItem(b)
                Next
                SchematicJobTests.BuildNetwork(root, board)
                AddHandler host.TreeView1._NeedCopyDistributionCircuit, AddressOf CopyBoard
                Dim sb = CType(board.ExtendedTag, Primitives.SwitchBoardOM)
                Dim backup = root._create_new_supply_from_scratch(3)
                root._install_power_supply_to_switchboard(sb, Nothing, False, CType(backup.ExtendedTag, Primitives.CircuitOM), -1)
                Application.DoEvents()
                Assert.Equal(2, sb.Supplies.Modules.Length)

                ' As the Revit link's sync raises them after it set the board's devices.
                board.RaiseCPD()
                board.RaiseRCD()
                Assert.Equal(2, sb.Supplies.Modules.Length)
                Assert.Equal(0, sb.ActiveSupplyIndex)
            End Sub)
    End Sub

    ''' <summary>A three-phase switchboard is not offered the single-phase board beside it as a supply.</summary>
    <Fact>
    Sub ThreePhaseBoardIsNotOfferedASinglePhaseBoard()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                Dim s = SchematicJobTests.BuildNetwork(root, board, type:=3)
                Dim id = root.DisableRedraw()
                Dim beside As New db With {.Text = "DB1", .type = 0, ._ways_value = 0, .useCPD = False}
                s.Nodes.Add(beside)
                beside.Nodes.Add(New element With {.Text = "FC", .useCPD = False, .kind = "1000"})
                root.EnableRedraw(id, True)
                Application.DoEvents()
                Assert.True(CType(beside.ExtendedTag, Primitives.GroupOM)._single_ph())
                Assert.DoesNotContain(CType(beside.ExtendedTag, Primitives.ComparableBaseOM), root._available_supplies(CType(board.ExtendedTag, Primitives.GroupOM)))
            End Sub)
    End Sub

    ''' <summary>The project window's copy of a board node for the board's copy under another supply.</summary>
    Private Shared Sub CopyBoard(node As Tree.TreeNode, ByRef out As Tree.TreeNode)
        Dim b = CType(node, db)
        out = New db With {.Text = b.Text, .isSwitchboard = b.isSwitchboard, .BusbarSectionDivLocal = b.BusbarSectionDivLocal, ._ways_value = b._ways_value, .useCPD = b.useCPD}
    End Sub
End Class
