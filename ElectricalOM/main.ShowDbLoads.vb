' Fills the dbloads panel with per-phase load, current, renewable and BESS figures for the
' distribution board tied to the selected tree node, then switches the editor area to the matching
' editor. show_db_loads first resolves the board: a Main_Form node uses its first child if that
' child is a db, a db node is used as is, and a circuit or spare uses its parent. It then writes
' the connected, diversified and third load sets with their currents, scales the progress bars,
' and hides the L2, L3 and neutral controls for DC boards. Painting of dbloads is suspended while
' the values change and resumed before the editor is chosen. For db and db_circuit nodes it
' finally hands the node to DBCircuitEditor1 or FinalCircuitEditor1.
Imports Newtonsoft.Json.Linq
Imports SchematicsVDF
Imports ElectricalOMCommon


Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    ''' <summary>
    ''' TreeView1.SelectedNode is read many times with no null check, so a node is expected to be
    ''' selected on every call.
    ''' </summary>
    Private Sub show_db_loads()
        ' While UnderRevitSyncOrExternalImport is set, nothing is refreshed and the panel keeps
        ' its earlier values.
        If UnderRevitSyncOrExternalImport Then Exit Sub
        ' x0 and x1 start at 0 and receive the largest per-phase connected and diversified loads,
        ' which become the common scale for the progress bars.
        Dim x0 As Double
        Dim x1 As Double

        Dim node As ElectricalOMCommon.Tree.TreeNode
        Dim d As ElectricalOMCommon.db
        Dim el As ElectricalOMCommon.element


        ' A root node reaches a board only through its first child, and in this branch the
        ' description and labels are not refreshed.
        If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Main_Form Then

            If TreeView1.SelectedNode.Nodes.Count > 0 AndAlso TreeView1.SelectedNode.Nodes(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                node = TreeView1.SelectedNode.Nodes(0)
            Else
                Exit Sub
            End If
        ElseIf TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
            node = TreeView1.SelectedNode
            ' Description and the DC flag come from the element view of the board and drive
            ' SetLabels.
            dbloads.TextBox.Text = CType(node, ElectricalOMCommon.element).Description
            dbloads.SetLabels(CType(node, ElectricalOMCommon.element).DC)
        ElseIf TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db_circuit OrElse TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.spare Then
            ' For a circuit or spare the board is its parent; a parent of type Main_Form means
            ' there is no board, so only the yearly energy box is cleared.
            node = TreeView1.SelectedNode.Parent
            If Not node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Main_Form Then
                dbloads.TextBox.Text = CType(node, ElectricalOMCommon.element).Description
                dbloads.SetLabels(CType(node, ElectricalOMCommon.element).DC)
            Else
                dbloads.TextBoxkWhYear.Text = ""
                Exit Sub
            End If
        Else
            ' Any other node type clears only the yearly energy box, and every other field keeps
            ' the previous board's values.
            dbloads.TextBoxkWhYear.Text = ""
            Exit Sub
        End If


        ' Paint stays suspended until ResumePaint further down; every exit before this point
        ' returns without suspending, and both later exits come after the resume.
        ElectricalOMCommon.ControlSuspendLayout.SuspendPaint(dbloads)
        ' This is a narrowing assignment with no explicit cast, so the resolved node must really
        ' be a db.
        d = node
        dbloads.TextBoxkWhYear.Text = d.TotalkWhYear

        ' The three-phase menu item is first enabled for any board that is not single-phase; the
        ' spare, UPS and transformer checks after it can only disable it, so they must stay after
        ' this step.
        If d.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
            ThreePhElementToolStripMenuItem.Enabled = False
        Else
            ThreePhElementToolStripMenuItem.Enabled = True
        End If


        If TypeOf TreeView1.SelectedNode Is ElectricalOMCommon.spare AndAlso CType(TreeView1.SelectedNode, ElectricalOMCommon.spare).OccupiedBySwitchboard Then
            ThreePhElementToolStripMenuItem.Enabled = False
        End If

        ' AndAlso binds tighter than OrElse, so the condition reads (IsUPS AndAlso isUPS3phTo1ph)
        ' OrElse _TransformerDC.
        If d.IsUPS AndAlso d.isUPS3phTo1ph OrElse d._TransformerDC Then
            ThreePhElementToolStripMenuItem.Enabled = False
        End If

        ' This is the connected-load row. For DC the total replaces the L1 value, for example L1
        ' 2, L2 3 and L3 1 show 6 in TextBox2, and the L2 and L3 boxes are hidden later.
        dbloads.TextBox2.Text = myRound(d.LOAD_L1, 2)
        dbloads.TextBox3.Text = myRound(d.LOAD_L2, 2)
        dbloads.TextBox4.Text = myRound(d.LOAD_L3, 2)
        dbloads.TextBox1.Text = myRound(d.LOAD_L1 + d.LOAD_L2 + d.LOAD_L3, 2)
        If d.DC Then dbloads.TextBox2.Text = dbloads.TextBox1.Text

        ' Currents are shown only when the total connected load is above zero; otherwise all four
        ' boxes show 0.
        If d.LOAD_L1 + d.LOAD_L2 + d.LOAD_L3 > 0 Then
            dbloads.TextBox53.Text = myRound(d.IB_L1_connected_all_sources, 2)
            dbloads.TextBox50.Text = myRound(d.IB_L2_connected_all_sources, 2)
            dbloads.TextBox49.Text = myRound(d.IB_L3_connected_all_sources, 2)

            If d.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                If d.IsPhPh Then
                    dbloads.TextBoxConnectedN.Text = "-"
                Else
                    If d.IsRectifier Then
                        dbloads.TextBoxConnectedN.Text = "N:" & myRound(d.IB_N, 2)
                    Else
                        ' A single-phase board's neutral carries its own phase current, chosen by
                        ' Color: Sienna gives L1, Black gives L2 and any other color gives L3.
                        ' Rectifiers use IB_N instead, and phase-to-phase boards have no neutral
                        ' and show "-".
                        dbloads.TextBoxConnectedN.Text = "N:" & myRound(If(d.Color = Color.Sienna, d.IB_L1_connected_all_sources, If(d.Color = Color.Black, d.IB_L2_connected_all_sources, d.IB_L3_connected_all_sources)), 2)
                    End If
                End If
            Else
                If d.PhaseType = ElectricalOMCommon.db.EnumPhaseType.OnlyThreePhase Then
                    dbloads.TextBoxConnectedN.Text = "-"
                Else
                    ' A three-phase board with a neutral shows Ib_connected_N; an OnlyThreePhase
                    ' board shows "-".
                    dbloads.TextBoxConnectedN.Text = "N:" & myRound(d.Ib_connected_N, 2)
                End If
            End If

            If d.DC Then
                ' For DC the three phase currents are summed into the first box, and the neutral
                ' box repeats that sum with a leading minus, so 4.5 gives "-4.5".
                dbloads.TextBox53.Text = myRound(d.IB_L1_connected_all_sources + d.IB_L2_connected_all_sources + d.IB_L3_connected_all_sources, 2)
                dbloads.TextBoxConnectedN.Text = "-" & dbloads.TextBox53.Text
            End If

        Else
            ' The integer 0 is converted implicitly and appears as "0".
            dbloads.TextBox53.Text = 0 'running
            dbloads.TextBox50.Text = 0 'running
            dbloads.TextBox49.Text = 0 'running
            dbloads.TextBoxConnectedN.Text = 0 'running
        End If

        ' The diversified row follows the same pattern as the connected row, using the load_*_df
        ' values.
        dbloads.TextBox40.Text = myRound(d.load_br_df, 2)
        dbloads.TextBox38.Text = myRound(d.load_bl_df, 2)
        dbloads.TextBox37.Text = myRound(d.load_gr_df, 2)
        dbloads.TextBox39.Text = myRound(d.load_br_df + d.load_bl_df + d.load_gr_df, 2)
        If d.DC Then dbloads.TextBox40.Text = dbloads.TextBox39.Text

        ' This test uses the connected load sum, not the diversified sum, so diversified currents
        ' are zeroed whenever the connected load is zero.
        If d.LOAD_L1 + d.LOAD_L2 + d.LOAD_L3 > 0 Then
            dbloads.TextBox56.Text = myRound(d.IB_L1_df_all_sources, 2)
            dbloads.TextBox58.Text = myRound(d.IB_L2_df_all_sources, 2)
            dbloads.TextBox57.Text = myRound(d.IB_L3_df_all_sources, 2)

            If d.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                If d.IsPhPh Then
                    dbloads.TextBoxDivN.Text = "-"
                Else
                    If d.IsRectifier Then
                        dbloads.TextBoxDivN.Text = "N:" & myRound(d.IB_N, 2)
                    Else
                        dbloads.TextBoxDivN.Text = "N:" & myRound(If(d.Color = Color.Sienna, d.IB_L1_df_all_sources, If(d.Color = Color.Black, d.IB_L2_df_all_sources, d.IB_L3_df_all_sources)), 2)
                    End If
                End If
            Else
                If d.PhaseType = ElectricalOMCommon.db.EnumPhaseType.OnlyThreePhase Then
                    dbloads.TextBoxDivN.Text = "-"
                Else
                    dbloads.TextBoxDivN.Text = "N:" & myRound(d.Ib_df_N, 2)
                End If
            End If

            If d.DC Then
                dbloads.TextBox56.Text = myRound(d.IB_L1_df_all_sources + d.IB_L2_df_all_sources + d.IB_L3_df_all_sources, 2)
                dbloads.TextBoxDivN.Text = "-" & dbloads.TextBox56.Text
            End If

        Else
            dbloads.TextBox56.Text = 0 'running
            dbloads.TextBox58.Text = 0 'running
            dbloads.TextBox57.Text = 0 'running
            dbloads.TextBoxDivN.Text = 0 'running
        End If

        ' The third load set uses the load_br, load_bl and load_gr values; its total is rounded to
        ' 1 decimal while every other box uses 2.
        dbloads.TextBoxKVAspL1.Text = myRound(d.load_br, 2)
        dbloads.TextBoxKVAspL2.Text = myRound(d.load_bl, 2)
        dbloads.TextBoxKVAspL3.Text = myRound(d.load_gr, 2)
        dbloads.TextBoxKVAspTotal.Text = myRound(d.load_br + d.load_bl + d.load_gr, 1)
        If d.DC Then dbloads.TextBoxKVAspL1.Text = dbloads.TextBoxKVAspTotal.Text

        ' Same gate on the connected load, and the neutral here uses IB_N_all_sources for
        ' three-phase boards.
        If d.LOAD_L1 + d.LOAD_L2 + d.LOAD_L3 > 0 Then
            dbloads.TextBoxAspL1.Text = myRound(d.IB_L1_all_sources, 2)
            dbloads.TextBoxAspL2.Text = myRound(d.IB_L2_all_sources, 2)
            dbloads.TextBoxAspL3.Text = myRound(d.IB_L3_all_sources, 2)

            If d.type = ElectricalOMCommon.element.EnumType.SinglePhase Then
                If d.IsPhPh Then
                    dbloads.TextBoxDivSpN.Text = "-"
                Else
                    If d.IsRectifier Then
                        dbloads.TextBoxDivSpN.Text = "N:" & myRound(d.IB_N, 2)
                    Else
                        dbloads.TextBoxDivSpN.Text = "N:" & myRound(If(d.Color = Color.Sienna, d.IB_L1_all_sources, If(d.Color = Color.Black, d.IB_L2_all_sources, d.IB_L3_all_sources)), 2)
                    End If
                End If
            Else
                If d.PhaseType = ElectricalOMCommon.db.EnumPhaseType.OnlyThreePhase Then
                    dbloads.TextBoxDivSpN.Text = "-"
                Else
                    dbloads.TextBoxDivSpN.Text = "N:" & myRound(d.IB_N_all_sources, 2)
                End If
            End If

            If d.DC Then
                dbloads.TextBoxAspL1.Text = myRound(d.IB_L1_all_sources + d.IB_L2_all_sources + d.IB_L3_all_sources, 2)
                dbloads.TextBoxDivSpN.Text = "-" & dbloads.TextBoxAspL1.Text
            End If

        Else
            dbloads.TextBoxAspL1.Text = 0 'running
            dbloads.TextBoxAspL2.Text = 0 'running
            dbloads.TextBoxAspL3.Text = 0 'running
            dbloads.TextBoxDivSpN.Text = 0 'running
        End If

        ' The phase boxes show VA divided by 1000, but the total sums the W values, so the total
        ' need not equal the sum of the phase boxes. For example, 1000 VA and 900 W on each phase
        ' show 1 per phase and 2.7 in total.
        dbloads.TextBoxKVARenewL1.Text = myRound(d.getRENEW_L1_VA / 1000, 2)
        dbloads.TextBoxKVARenewL2.Text = myRound(d.getRENEW_L2_VA / 1000, 2)
        dbloads.TextBoxKVARenewL3.Text = myRound(d.getRENEW_L3_VA / 1000, 2)
        dbloads.TextBoxKVARenewTotal.Text = myRound(d.RENEW_L1_W / 1000 + d.RENEW_L2_W / 1000 + d.RENEW_L3_W / 1000, 2)
        If d.DC Then dbloads.TextBoxKVARenewL1.Text = dbloads.TextBoxKVARenewTotal.Text

        ' BESS panel
        Dim bessL1 As Double = d.BESSRatingKVA_L1
        ' BESS ratings are shown as stored, with no DC folding into L1.
        Dim bessL2 As Double = d.BESSRatingKVA_L2
        Dim bessL3 As Double = d.BESSRatingKVA_L3
        dbloads.TextBoxKVABESSL1.Text = myRound(bessL1, 2)
        dbloads.TextBoxKVABESSL2.Text = myRound(bessL2, 2)
        dbloads.TextBoxKVABESSL3.Text = myRound(bessL3, 2)
        dbloads.TextBoxKVABESSTotal.Text = myRound(bessL1 + bessL2 + bessL3, 2)

        ' Normalise BESS progress bars to the largest phase value (max-based)
        Dim bessMax As Double = Math.Max(bessL1, Math.Max(bessL2, bessL3))
        ' Each BESS bar is scaled against the largest of the three ratings, so 4, 2 and 1 give
        ' 100, 50 and 25; when all ratings are 0 every bar is 0, which avoids a division by zero.
        dbloads.SmoothProgressBarBESS_L1.Value = CInt(If(bessMax > 0, 100 * bessL1 / bessMax, 0))
        dbloads.SmoothProgressBarBESS_L2.Value = CInt(If(bessMax > 0, 100 * bessL2 / bessMax, 0))
        dbloads.SmoothProgressBarBESS_L3.Value = CInt(If(bessMax > 0, 100 * bessL3 / bessMax, 0))

        ' Compute values for each load type explicitly
        Dim l1_2_df As Double = d.load_br_df
        Dim l2_2_df As Double = d.load_bl_df
        Dim l3_2_df As Double = d.load_gr_df
        Dim l_tot_2_df As Double = l1_2_df + l2_2_df + l3_2_df
        ' For DC the whole diversified load is moved onto L1 and L2 and L3 are set to 0, so the L1
        ' bar reflects the total and the hidden bars stay empty.
        If d.DC Then
            l1_2_df = l_tot_2_df
            l2_2_df = 0
            l3_2_df = 0
        End If

        Dim l1_2 As Double = d.load_br
        Dim l2_2 As Double = d.load_bl
        Dim l3_2 As Double = d.load_gr
        Dim l_tot_2 As Double = l1_2 + l2_2 + l3_2
        If d.DC Then
            l1_2 = l_tot_2
            l2_2 = 0
            l3_2 = 0
        End If

        ' The connected load gets the same DC folding as the diversified and third sets above.
        Dim l1 As Double = d.LOAD_L1
        Dim l2 As Double = d.LOAD_L2
        Dim l3 As Double = d.LOAD_L3
        Dim l_tot As Double = d.LOAD_L1 + d.LOAD_L2 + d.LOAD_L3
        If d.DC Then
            l1 = l_tot
            l2 = 0
            l3 = 0
        End If

        Dim l1_3 As Double = d.getRENEW_L1_VA
        Dim l2_3 As Double = d.getRENEW_L2_VA
        Dim l3_3 As Double = d.getRENEW_L3_VA
        ' As in the displayed values, the renewable total sums W while the per-phase values are
        ' VA.
        Dim l_tot_3 As Double = d.RENEW_L1_W + d.RENEW_L2_W + d.RENEW_L3_W
        If d.DC Then
            l1_3 = l_tot_3
            l2_3 = 0
            l3_3 = 0
        End If

        ' Every bar is reset first, so when all loads are zero the bars show empty instead of the
        ' previous board's values.
        dbloads.SmoothProgressBar1.Value = 0
        dbloads.SmoothProgressBar2.Value = 0
        dbloads.SmoothProgressBar3.Value = 0
        dbloads.SmoothProgressBar4.Value = 0
        dbloads.SmoothProgressBar5.Value = 0
        dbloads.SmoothProgressBar6.Value = 0
        dbloads.SmoothProgressBarSpL1.Value = 0
        dbloads.SmoothProgressBarSpL2.Value = 0
        dbloads.SmoothProgressBarSpL3.Value = 0

        dbloads.SmoothProgressBarRenew_L1.Value = 0
        dbloads.SmoothProgressBarRenew_L2.Value = 0
        dbloads.SmoothProgressBarRenew_L3.Value = 0

        ' These branches pick the largest of the three values, and a tie goes to the first
        ' matching branch. If no branch matches, for example with a NaN value, x0 stays 0.
        If l1 >= l2 And l1 >= l3 Then
            x0 = l1
        ElseIf l2 >= l1 And l2 >= l3 Then
            x0 = l2
        ElseIf l3 >= l1 And l3 >= l2 Then
            x0 = l3
        End If

        If l1_2_df >= l2_2_df And l1_2_df >= l3_2_df Then
            x1 = l1_2_df
        ElseIf l2_2_df >= l1_2_df And l2_2_df >= l3_2_df Then
            x1 = l2_2_df
        ElseIf l3_2_df >= l1_2_df And l3_2_df >= l2_2_df Then
            x1 = l3_2_df
        End If


        ' x1 is raised to at least x0, and x2 to at least x1 below, so the scale is never smaller
        ' than any earlier set's largest phase.
        If x1 < x0 Then x1 = x0

        Dim x2 As Double
        If l1_2 >= l2_2 And l1_2 >= l3_2 Then
            x2 = l1_2
        ElseIf l2_2 >= l1_2 And l2_2 >= l3_2 Then
            x2 = l2_2
        ElseIf l3_2 >= l1_2 And l3_2 >= l2_2 Then
            x2 = l3_2
        End If

        If x2 < x1 Then x2 = x1

        Dim x3 As Double
        If l1_3 >= l2_3 And l1_3 >= l3_3 Then
            x3 = l1_3
        ElseIf l2_3 >= l1_3 And l2_3 >= l3_3 Then
            x3 = l2_3
        ElseIf l3_3 >= l1_3 And l3_3 >= l2_3 Then
            x3 = l3_3
        End If

        ' maxLoad equals x2 after the raises above. Because all three load sets share this one
        ' scale, their bars can be compared with each other: with a connected maximum of 10 and a
        ' diversified maximum of 8, an L1 diversified load of 6 fills 60.
        Dim maxLoad As Double = Math.Max(x0, Math.Max(x1, x2))
        If maxLoad > 0 Then
            ' The Double is converted implicitly to the bar's integer Value. For non-negative
            ' loads each ratio is at most 1, so values stay within 0 to 100.
            dbloads.SmoothProgressBar1.Value = 100 * (l1 / maxLoad)
            dbloads.SmoothProgressBar2.Value = 100 * (l2 / maxLoad)
            dbloads.SmoothProgressBar3.Value = 100 * (l3 / maxLoad)
            dbloads.SmoothProgressBar4.Value = 100 * (l1_2_df / maxLoad)
            dbloads.SmoothProgressBar5.Value = 100 * (l2_2_df / maxLoad)
            dbloads.SmoothProgressBar6.Value = 100 * (l3_2_df / maxLoad)
            dbloads.SmoothProgressBarSpL1.Value = 100 * (l1_2 / maxLoad)
            dbloads.SmoothProgressBarSpL2.Value = 100 * (l2_2 / maxLoad)
            dbloads.SmoothProgressBarSpL3.Value = 100 * (l3_2 / maxLoad)
        End If

        ' Renewable bars use their own scale, x3, which is not raised by the load maxima.
        If x3 > 0 Then
            dbloads.SmoothProgressBarRenew_L1.Value = 100 * (l1_3 / x3)
            dbloads.SmoothProgressBarRenew_L2.Value = 100 * (l2_3 / x3)
            dbloads.SmoothProgressBarRenew_L3.Value = 100 * (l3_3 / x3)
        End If

        ' DC boards use only the L1 controls, so the L2, L3 and neutral boxes and bars are hidden.
        If d.DC Then

            dbloads.SmoothProgressBar2.Visible = False
            dbloads.SmoothProgressBar3.Visible = False
            dbloads.SmoothProgressBar5.Visible = False
            dbloads.SmoothProgressBar6.Visible = False
            dbloads.SmoothProgressBarSpL2.Visible = False
            dbloads.SmoothProgressBarSpL3.Visible = False
            dbloads.SmoothProgressBarRenew_L2.Visible = False
            dbloads.SmoothProgressBarRenew_L3.Visible = False

            dbloads.TextBox3.Visible = False
            dbloads.TextBox50.Visible = False
            dbloads.TextBox4.Visible = False
            dbloads.TextBox49.Visible = False
            dbloads.TextBox38.Visible = False
            dbloads.TextBox58.Visible = False
            dbloads.TextBox37.Visible = False
            dbloads.TextBox57.Visible = False
            dbloads.TextBoxKVAspL2.Visible = False
            dbloads.TextBoxKVAspL3.Visible = False
            dbloads.TextBoxAspL2.Visible = False
            dbloads.TextBoxAspL3.Visible = False
            dbloads.TextBoxKVARenewL2.Visible = False
            dbloads.TextBoxKVARenewL3.Visible = False
            dbloads.TextBoxConnectedN.Visible = False
            dbloads.TextBoxDivN.Visible = False
            dbloads.TextBoxDivSpN.Visible = False

        Else

            ' SmoothProgressBar2's visibility stands for the whole group, so every control in this
            ' list must be hidden and shown together or some would stay hidden after a DC board.
            If Not dbloads.SmoothProgressBar2.Visible Then

                dbloads.SmoothProgressBar2.Visible = True
                dbloads.SmoothProgressBar3.Visible = True
                dbloads.SmoothProgressBar5.Visible = True
                dbloads.SmoothProgressBar6.Visible = True
                dbloads.SmoothProgressBarSpL2.Visible = True
                dbloads.SmoothProgressBarSpL3.Visible = True
                dbloads.SmoothProgressBarRenew_L2.Visible = True
                dbloads.SmoothProgressBarRenew_L3.Visible = True

                dbloads.TextBox3.Visible = True
                dbloads.TextBox50.Visible = True
                dbloads.TextBox4.Visible = True
                dbloads.TextBox49.Visible = True
                dbloads.TextBox38.Visible = True
                dbloads.TextBox58.Visible = True
                dbloads.TextBox37.Visible = True
                dbloads.TextBox57.Visible = True
                dbloads.TextBoxKVAspL2.Visible = True
                dbloads.TextBoxKVAspL3.Visible = True
                dbloads.TextBoxAspL2.Visible = True
                dbloads.TextBoxAspL3.Visible = True
                dbloads.TextBoxKVARenewL2.Visible = True
                dbloads.TextBoxKVARenewL3.Visible = True
                dbloads.TextBoxConnectedN.Visible = True
                dbloads.TextBoxDivN.Visible = True
                dbloads.TextBoxDivSpN.Visible = True

            End If

        End If
        ' Painting of dbloads is resumed here, before any editor switch, so both later Exit Sub
        ' paths leave the panel repainted.
        ElectricalOMCommon.ControlSuspendLayout.ResumePaint(dbloads, True)

        ' Only boards and circuits go on to the editor area, so spare nodes and root nodes stop
        ' here.
        If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db_circuit OrElse TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
            el = TreeView1.SelectedNode
            ' Voltage drop results are filled for both boards and circuits before the editor is
            ' chosen.
            VoltageDropInfoPanel.FillVDResults(TreeView1.SelectedNode)
            If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db_circuit Then
                ' For a circuit, the circuit side of SplitEditorCircuits is shown and the
                ' non-empty side of SplitEditorWithEmpty is kept.
                ElectricalOMCommon.ControlSuspendLayout.SuspendPaint(SplitEditorWithEmpty)
                SplitEditorCircuits.Panel2Collapsed = False
                SplitEditorCircuits.Panel1Collapsed = True
                SplitEditorWithEmpty.Panel1Collapsed = False
                SplitEditorWithEmpty.Panel2Collapsed = True
                ' this is assigned before Dialog1_Load so the load reads the new node, and it is
                ' assigned even when the load is skipped during a save or while
                ' SkipCircuitEditorLoad is set.
                FinalCircuitEditor1.this = TreeView1.SelectedNode
                If Not FinalCircuitEditor1.UnderSave AndAlso Not SkipCircuitEditorLoad Then
                    FinalCircuitEditor1.Dialog1_Load()
                End If
                ' The split is repainted only if the circuit edit tab is selected or TabControl2
                ' does not hold that tab.
                ElectricalOMCommon.ControlSuspendLayout.ResumePaint(SplitEditorWithEmpty, TabControl2.SelectedTab Is TabPageCircuitEdit OrElse Not TabControl2.TabPages.Contains(TabPageCircuitEdit))
                Exit Sub

            ElseIf TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then

                ElectricalOMCommon.ControlSuspendLayout.SuspendPaint(SplitEditorWithEmpty)
                ' For a board, the other side of SplitEditorCircuits is shown, and
                ' DBCircuitEditor1 is loaded under the same save and skip rules.
                SplitEditorCircuits.Panel1Collapsed = False
                SplitEditorCircuits.Panel2Collapsed = True
                SplitEditorWithEmpty.Panel1Collapsed = False
                SplitEditorWithEmpty.Panel2Collapsed = True
                DBCircuitEditor1.this = TreeView1.SelectedNode
                If Not DBCircuitEditor1.UnderSave AndAlso Not SkipCircuitEditorLoad Then
                    DBCircuitEditor1.Dialog1_Load()
                End If
                ElectricalOMCommon.ControlSuspendLayout.ResumePaint(SplitEditorWithEmpty, TabControl2.SelectedTab Is TabPageCircuitEdit OrElse Not TabControl2.TabPages.Contains(TabPageCircuitEdit))
                Exit Sub

            Else

                SplitEditorWithEmpty.Panel2Collapsed = False
                SplitEditorWithEmpty.Panel1Collapsed = True

            End If
        End If
    End Sub

End Class
