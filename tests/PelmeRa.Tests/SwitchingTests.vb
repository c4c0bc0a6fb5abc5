Imports ElectricalOMCommon
Imports PelmeRa
Imports Xunit

Public Class SwitchingTests
    Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A switchboard given a back-up supply: the switch arrangement is saved as a configuration
    ''' naming the board and the supply it is closed to, and closing the switch to the other
    ''' supply changes the supply feeding the board.
    ''' </summary>
    <Fact>
    Sub SwitchArrangementIsSavedAndSwitched()
        Ui.Run(
            Sub()
                Dim host As New TestMain
                Dim root = host.Open()
                Dim board As db = Nothing
                SchematicJobTests.BuildNetwork(root, board)
                Dim sb = CType(board.ExtendedTag, Primitives.SwitchBoardOM)
                AddHandler host.TreeView1._NeedCopyDistributionCircuit, AddressOf CopyBoard
                Dim backup = root._create_new_supply_from_scratch(3)
                root._install_power_supply_to_switchboard(sb, Nothing, False, CType(backup.ExtendedTag, Primitives.CircuitOM), -1)
                Application.DoEvents()
                Assert.Equal(2, sb.Supplies.Modules.Length)
                Assert.Equal(0, sb.ActiveSupplyIndex)

                root._save_switches_configuration("Normal")
                Dim item = root._switches_configurations._find("Normal")._switches_configuration_items.Single()
                Assert.Same(sb, item._switchboard)
                Assert.Equal(0, item._supply_index)

                ' The user closes the board's switch to the back-up supply (way indices follow the board's circuits).
                root._close_switch_action(sb, CObj(sb).Atoms.Length + 1, False)
                Assert.Equal(1, sb.ActiveSupplyIndex)
            End Sub)
    End Sub

    ''' <summary>The project window's copy of a board node for the board's copy under another supply (its copy_db).</summary>
    Private Shared Sub CopyBoard(node As Tree.TreeNode, ByRef out As Tree.TreeNode)
        Dim b = CType(node, db)
        out = New db With {.Text = b.Text, .isSwitchboard = b.isSwitchboard, .BusbarSectionDivLocal = b.BusbarSectionDivLocal, ._ways_value = b._ways_value, .useCPD = b.useCPD}
    End Sub
End Class
