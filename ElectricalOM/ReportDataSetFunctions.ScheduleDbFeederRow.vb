' Fills one schedule row describing the incoming feeder of a distribution board: its status, phase
' label, supply source, cable text, protective devices and, for boards fed in parallel, per-phase
' factors and load currents. The single routine reads the board, its parent tree node and the
' passed main board, and it uses the phase labels, project settings and report language held by
' main, plus the module-level lang value. Row text is filled first from the board itself. Then
' main_DB is replaced by its effective board, and only the two parallel branches at the end write
' the factor and load columns.
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraRichEdit
Imports ElectricalOMCommon
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Reflection.Metadata
Imports DevExpress.DXperience.Demos

Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' db is the board whose incomer is described and parent is its tree parent. In the parallel
    ''' branches db is reassigned to the effective main board, so every field written after that
    ''' point comes from main_DB.
    ''' </summary>
    Public Sub FillDbRowForScheduleFeeders(db As db, parent As Tree.TreeNode, ByRef db_row As BoardScheduleDataSet.DB_FeedersRow, main_DB As db, main As main)
        ' The key is taken before main_DB is swapped for its effective board at the
        ' getEffectiveDBForLoadCalcs call, so the row keeps the passed board's key.
        db_row.DBKey = main_DB.Key
        ' Status is "Fail" when any error message is present and "OK" otherwise. The inactive
        ' check runs afterwards and overrides both, so an inactive board with an error still shows
        ' "OFF".
        If db.error_message.Length > 0 Then
            db_row.status = "Fail"
        Else
            db_row.status = "OK"
        End If
        If db.IsActive = False Then
            db_row.status = "OFF"
        End If

        ' This is the default label; both parallel branches below overwrite it with "Parallel
        ' incomer".
        db_row.incomer = "Incomer"
        db_row.description = db.Description

        ' A phase-to-phase board joins the labels of the two phases it carries, testing L1+L2,
        ' then L1+L3, then L2+L3. If none of these pairs is flagged, color stays unset.
        If db.IsPhPh = True Then
            If db.PhPhHasL1 = True AndAlso db.PhPhHasL2 = True Then
                db_row.color = main.UserL1Txt & main.UserL2Txt
            ElseIf db.PhPhHasL1 = True AndAlso db.PhPhHasL3 = True Then
                db_row.color = main.UserL1Txt & main.UserL3Txt
            ElseIf db.PhPhHasL2 = True AndAlso db.PhPhHasL3 = True Then
                db_row.color = main.UserL2Txt & main.UserL3Txt
            End If
        Else
            ' On other boards the drawing colour picks the phase: Sienna gives L1, Black gives L2
            ' and Gray gives L3. Any other colour is treated as all three phases.
            If db.Color = Color.Sienna Then
                db_row.color = main.UserL1Txt
            ElseIf db.Color = Color.Black Then
                db_row.color = main.UserL2Txt
            ElseIf db.Color = Color.Gray Then
                db_row.color = main.UserL3Txt
            Else
                db_row.color = main.UserL1L2L3Txt
            End If
        End If

        ' DC replaces whatever phase label was chosen above.
        If db.DC = True Then db_row.color = "DC"

        ' A parent whose name starts with "Supply" gives its node text, and a table-arrangement
        ' parent gives its board description. Any other parent leaves the field unset unless the
        ' split-phase lookup below returns a value, which always wins.
        If parent.Name.StartsWith("Supply") Then
            db_row.supply_from = parent.Text
        ElseIf parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.TableArrangment Then
            db_row.supply_from = CType(parent, db).Description
        End If
        Dim supply_from = SplitPhaseSupplyFrom(db, main)
        If supply_from IsNot Nothing Then db_row.supply_from = supply_from

        db_row.description = db.Description
        ' The cable cell holds the symbolization and the short description on separate lines. The
        ' cable ID is added on a third line only when the display scheme includes the ID and the
        ' ID is non-empty.
        db_row.cable = db.CableSymbolization(True) & vbNewLine & db.CableShortDiscription & If((db.CableDisplayShceme = element.EnumCableDisplayShceme.MankupAndCableID OrElse db.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso db.CableID IsNot Nothing AndAlso db.CableID.Length > 0, vbNewLine & db.CableID, "")
        ' Turkish and Polish labels are chosen from the report language, English from the
        ' module-level lang value "_en", and every other case gets the Greek label. The same
        ' length is passed for both length arguments, and the allowance text follows it.
        If main.ProjectData.ExcludeLengthFromSchedules = False Then
            If main.getLangReport = main.EnumLangReport.Turkish Then
                db_row.cable &= vbNewLine & "Uzunluk: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                db_row.cable &= vbNewLine & "Długość: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            ElseIf lang = "_en" Then
                db_row.cable &= vbNewLine & "Length: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            Else
                db_row.cable &= vbNewLine & "Μήκος: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            End If
        End If

        ' Hiding the conductor discards all the cable text built above, including the length line.
        If db.HideConductor = True Then db_row.cable = "-"

        db_row.ProtectiveDevices = db.getIncomerProtectionDescriptionAll(False, False, True)

        ' From here on, the parallel tests and all load figures use the effective board rather
        ' than the passed one.
        main_DB = main_DB.getEffectiveDBForLoadCalcs

        ' Collects, without duplicates, every supply running in parallel with the effective
        ' board's schedule parent, from both the identical and the non-identical lists.
        Dim sources As New List(Of supply)
        If TypeOf main_DB.ParentForSchedules Is supply Then
            Dim parentSupply = CType(main_DB.ParentForSchedules, supply)
            If parentSupply._RunningParallelSources IsNot Nothing Then
                For Each sup As supply In parentSupply._RunningParallelSources
                    If Not sources.Contains(sup) Then sources.Add(sup)
                Next
            End If
            If parentSupply._RunningParallelSourcesNonIdentical IsNot Nothing Then
                For Each sup As supply In parentSupply._RunningParallelSourcesNonIdentical
                    If Not sources.Contains(sup) Then sources.Add(sup)
                Next
            End If
        End If

        ' AndAlso binds tighter than OrElse, so this reads (more than one parallel source AndAlso
        ' parent is one of those supplies) OrElse db is a parallel switch. A board listed in
        ' ParallelSwitches therefore takes this branch even when the source count is 1 or less.
        If main_DB.ParallelSourcesCount > 1 AndAlso (TypeOf parent Is supply AndAlso sources.Contains(CType(parent, supply))) OrElse main_DB.ParallelSwitches.Contains(db) Then
            db_row.incomer = "Parallel incomer"
            ' The original board is dropped here, and all factors and loads below come from the
            ' effective main board.
            db = main_DB

            ' The divisor stays 1 when no parallel source count is set, so the currents are shown
            ' undivided. For example, with 3 sources and 300 on IB_L1_all_sources, L1 shows 100.
            ' Each load cell holds three lines (connected, after the diversity factor, final)
            ' rounded to 2 decimals. Each factors cell holds the power factor to 5 decimals, then
            ' the diversity factor and the harmonics percentage to 2.
            Dim ParallelCount As Double = 1

            If db.ParallelSourcesCount > 0 Then
                ParallelCount = db.ParallelSourcesCount
            End If

            ' Phase columns are filled with the same rules as the phase label: the flagged phases
            ' for phase-to-phase boards, the colour's phase otherwise, and all three for an
            ' unrecognised colour.
            If db.IsPhPh = True Then
                If db.PhPhHasL1 = True Then
                    db_row.factors_l1 = myRound(db.PF_L1, 5) & vbNewLine & myRound(db.DF_L1, 2) & vbNewLine & myRound(db.Harmonics_L1_calc_per, 2)
                    db_row.load_l1 = myRound(db.IB_L1_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_all_sources / ParallelCount, 2)
                End If
                If db.PhPhHasL2 = True Then
                    db_row.factors_l2 = myRound(db.PF_L2, 5) & vbNewLine & myRound(db.DF_L2, 2) & vbNewLine & myRound(db.Harmonics_L2_calc_per, 2)
                    db_row.load_l2 = myRound(db.IB_L2_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_all_sources / ParallelCount, 2)
                End If
                If db.PhPhHasL3 = True Then
                    db_row.factors_l3 = myRound(db.PF_L3, 5) & vbNewLine & myRound(db.DF_L3, 2) & vbNewLine & myRound(db.Harmonics_L3_calc_per, 2)
                    db_row.load_l3 = myRound(db.IB_L3_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_all_sources / ParallelCount, 2)
                End If
            Else
                If db.Color = Color.Sienna Then
                    db_row.factors_l1 = myRound(db.PF_L1, 5) & vbNewLine & myRound(db.DF_L1, 2) & vbNewLine & myRound(db.Harmonics_L1_calc_per, 2)
                    db_row.load_l1 = myRound(db.IB_L1_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_all_sources / ParallelCount, 2)
                ElseIf db.Color = Color.Black Then
                    db_row.factors_l2 = myRound(db.PF_L2, 5) & vbNewLine & myRound(db.DF_L2, 2) & vbNewLine & myRound(db.Harmonics_L2_calc_per, 2)
                    db_row.load_l2 = myRound(db.IB_L2_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_all_sources / ParallelCount, 2)
                ElseIf db.Color = Color.Gray Then
                    db_row.factors_l3 = myRound(db.PF_L3, 5) & vbNewLine & myRound(db.DF_L3, 2) & vbNewLine & myRound(db.Harmonics_L3_calc_per, 2)
                    db_row.load_l3 = myRound(db.IB_L3_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_all_sources / ParallelCount, 2)
                Else
                    db_row.factors_l1 = myRound(db.PF_L1, 5) & vbNewLine & myRound(db.DF_L1, 2) & vbNewLine & myRound(db.Harmonics_L1_calc_per, 2)
                    db_row.factors_l2 = myRound(db.PF_L2, 5) & vbNewLine & myRound(db.DF_L2, 2) & vbNewLine & myRound(db.Harmonics_L2_calc_per, 2)
                    db_row.factors_l3 = myRound(db.PF_L3, 5) & vbNewLine & myRound(db.DF_L3, 2) & vbNewLine & myRound(db.Harmonics_L3_calc_per, 2)
                    db_row.load_l1 = myRound(db.IB_L1_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_all_sources / ParallelCount, 2)
                    db_row.load_l2 = myRound(db.IB_L2_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_all_sources / ParallelCount, 2)
                    db_row.load_l3 = myRound(db.IB_L3_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_all_sources / ParallelCount, 2)
                End If

            End If
            ' This runs after the phase blocks and overrides them. Parallel rectifiers and
            ' single-phase boards acting as three-phase show all three phases using the board's
            ' own currents, with no division and no all-sources totals.
            If (db.IsRectifier AndAlso db.RectifiersInParallel > 1) OrElse (db.type = TypeEnum.ThreePhase AndAlso db.Is1PhActingAs3ph()) Then
                db_row.factors_l1 = myRound(db.PF_L1, 5) & vbNewLine & myRound(db.DF_L1, 2) & vbNewLine & myRound(db.Harmonics_L1_calc_per, 2)
                db_row.factors_l2 = myRound(db.PF_L2, 5) & vbNewLine & myRound(db.DF_L2, 2) & vbNewLine & myRound(db.Harmonics_L2_calc_per, 2)
                db_row.factors_l3 = myRound(db.PF_L3, 5) & vbNewLine & myRound(db.DF_L3, 2) & vbNewLine & myRound(db.Harmonics_L3_calc_per, 2)
                db_row.load_l1 = myRound(db.IB_L1_connected, 2) & vbNewLine & myRound(db.IB_L1_df, 2) & vbNewLine & myRound(db.IB_L1, 2)
                db_row.load_l2 = myRound(db.IB_L2_connected, 2) & vbNewLine & myRound(db.IB_L2_df, 2) & vbNewLine & myRound(db.IB_L2, 2)
                db_row.load_l3 = myRound(db.IB_L3_connected, 2) & vbNewLine & myRound(db.IB_L3_df, 2) & vbNewLine & myRound(db.IB_L3, 2)
            End If

        ElseIf parent IsNot Nothing AndAlso parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supplies Then
            ' This branch is reached only when the parallel test above failed and the parent is a
            ' Supplies node, so the cast to supply matches the node type.
            Dim sour As supply = CType(parent, supply)
            ' Only more than one running non-identical parallel source qualifies. Otherwise the
            ' factor and load columns are left unset.
            If sour.RunningParallelNonIndenticalSourcesCount > 1 Then

                ' Looks for a parallel source whose first child is a spare node pointing at this
                ' board, compared by reference with db.Tag. The loop stops at the first match, and
                ' without one no figures are written.
                Dim right_supply As Boolean = False
                For Each sup As supply In sour._RunningParallelSourcesNonIdentical
                    If sup.Nodes.Count > 0 AndAlso sup.Nodes(0).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.spare AndAlso CType(sup.Nodes(0), spare).Switchboard Is db.Tag Then
                        right_supply = True
                        Exit For
                    End If
                Next
                If right_supply Then
                    db_row.incomer = "Parallel incomer"

                    ' The divider is read from the original board before db is reassigned on the
                    ' next line. Swapping these two steps would take the divider from the main
                    ' board instead.
                    Dim ParallelCount As Double = db.getIBDeviderForNonIdenticalParallelSources

                    db = main_DB
                    ' This branch has no phase-to-phase case, so such boards fall through the
                    ' colour tests to the final case, which fills all three phases.
                    If db.Color = Color.Sienna Then
                        db_row.factors_l1 = myRound(db.PF_L1, 5) & vbNewLine & myRound(db.DF_L1, 2) & vbNewLine & myRound(db.Harmonics_L1_calc_per, 2)
                        db_row.load_l1 = myRound(db.IB_L1_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_all_sources / ParallelCount, 2)
                    ElseIf db.Color = Color.Black Then
                        db_row.factors_l2 = myRound(db.PF_L2, 5) & vbNewLine & myRound(db.DF_L2, 2) & vbNewLine & myRound(db.Harmonics_L2_calc_per, 2)
                        db_row.load_l2 = myRound(db.IB_L2_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_all_sources / ParallelCount, 2)
                    ElseIf db.Color = Color.Gray Then
                        db_row.factors_l3 = myRound(db.PF_L3, 5) & vbNewLine & myRound(db.DF_L3, 2) & vbNewLine & myRound(db.Harmonics_L3_calc_per, 2)
                        db_row.load_l3 = myRound(db.IB_L3_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_all_sources / ParallelCount, 2)
                    Else
                        db_row.factors_l1 = myRound(db.PF_L1, 5) & vbNewLine & myRound(db.DF_L1, 2) & vbNewLine & myRound(db.Harmonics_L1_calc_per, 2)
                        db_row.factors_l2 = myRound(db.PF_L2, 5) & vbNewLine & myRound(db.DF_L2, 2) & vbNewLine & myRound(db.Harmonics_L2_calc_per, 2)
                        db_row.factors_l3 = myRound(db.PF_L3, 5) & vbNewLine & myRound(db.DF_L3, 2) & vbNewLine & myRound(db.Harmonics_L3_calc_per, 2)
                        db_row.load_l1 = myRound(db.IB_L1_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L1_all_sources / ParallelCount, 2)
                        db_row.load_l2 = myRound(db.IB_L2_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L2_all_sources / ParallelCount, 2)
                        db_row.load_l3 = myRound(db.IB_L3_connected_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_df_all_sources / ParallelCount, 2) & vbNewLine & myRound(db.IB_L3_all_sources / ParallelCount, 2)
                    End If
                End If
            End If
        End If
    End Sub

End Module
