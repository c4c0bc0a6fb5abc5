' Fills one row of the board schedule dataset from a circuit element and the board it hangs from.
' It sets the status, way, description, cable and length text, the per-phase PF/DF/harmonics and
' current columns, the protective-device short-circuit check and the energy figures. It then
' blanks most columns for spare, inactive, SPD or skipped elements. The caller passes next_way by
' reference, so calls made for a board's children in node order share one running way counter.
' Later blocks overwrite fields set by earlier ones, so the order of the blocks decides what each
' column finally shows.
Imports System.Security.Claims
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon
Imports System.Math

Partial Module ReportDataSetFunctions
    Public Sub FillElementRowForSchedule(ByRef element_row As BoardScheduleDataSet.ELEMENTRow, element As ElectricalOMCommon.element, db As ElectricalOMCommon.db, ByRef next_way As Double, ibzero As Boolean, main As main, energyLoss As Boolean, WorstCaseScenarion As String)

        ' Divisor for the per-phase current columns. It is the db's ParallelSwitchesCount only
        ' when that count is above 1, and 1 otherwise, so the division leaves other rows
        ' unchanged.
        Dim parallel As Integer = 1
        If TypeOf element Is db AndAlso CType(element, db).ParallelSwitchesCount > 1 Then
            parallel = CType(element, db).ParallelSwitchesCount
        End If
        element_row.DBKey = db.Key
        ' Initial status: "Fail" when the element carries an error message, else "OK", with "OFF"
        ' taking precedence for an inactive element. The short-circuit block further down assigns
        ' status again in every branch.
        If element.error_message.Length > 0 Then
            element_row.status = "Fail"
        Else
            element_row.status = "OK"
        End If
        If Not element.IsActive Then
            element_row.status = "OFF"
        End If
        ' The way counter only advances for the board's direct children. Elements reached some
        ' other way take their way from auto_node_way or from getElementWayNoForSchedules instead.
        If db.Nodes.Contains(element) Then
            element_row.way = element.WaysPosition
            ' Switchboards give every child a whole way, unless SwitchBoardWaysASDB is set and the
            ' board kind is "0", in which case they are numbered like an ordinary board.
            If db.isSwitchboard AndAlso (Not GlobalData.SwitchBoardWaysASDB OrElse db.kind <> "0") Then
                next_way += 1
                element_row.way = Math.Ceiling(next_way - 0.1)
            Else

                ' On an ordinary board the counter advances by the element's share of one way.
                ' Example on a type 3 board: three type 1 elements take next_way to 0.333, 0.667
                ' and 1.0, all giving way Ceiling(x - 0.1) = 1. A fourth reaches 1.333 and gets
                ' way 2. Subtracting 0.1 keeps a floating sum such as 1.0000000001 from rounding
                ' up to 2.
                next_way += element.type / db.type
                element_row.way = Math.Ceiling(next_way - 0.1)

                ' A full-width element closes the partly used way. Example: after one single-phase
                ' element (0.333), a type 3 element reaches 1.333, shows way 2, and next_way snaps
                ' to 2, so the next element starts a fresh way.
                If element.type = 3 Then
                    next_way = Math.Ceiling(next_way - 0.1)
                ElseIf db.type = 3 AndAlso element.Index > 0 AndAlso element.Parent IsNot Nothing Then
                    Dim prev_sibiling As element = CType(element.Parent.Nodes.Item(element.Index - 1), element)

                    If prev_sibiling.type = 1 AndAlso Electrical2OMeditionFunctions.IncreaseNextWayCheck(prev_sibiling, element, CInt(Math.Ceiling(next_way - 0.1))) Then
                        ' Example: next_way 1.667 gives way Ceiling(1.567) = 2. It then becomes
                        ' Ceiling(1.567) + 1 - 2/3 = 2.333, one third into way 3, and the row way
                        ' becomes 3.
                        next_way = Math.Ceiling(next_way - 0.1) + 1 - 1 / 3 * 2
                        element_row.way += 1
                    End If
                End If
            End If

        Else
            ' A node with an auto way shows the phase it sits on, taken from its type or colour,
            ' followed by "(open)". This colour text can still be replaced by the per-phase block
            ' below when ibzero is False.
            If element.auto_node_way > 0 Then
                element_row.way = element.auto_node_way
                If element.type = 3 Then
                    element_row.color = main.UserL1L2L3Txt()
                ElseIf element.Color = Color.Sienna Then
                    element_row.color = main.UserL1Txt()
                ElseIf element.Color = Color.Black Then
                    element_row.color = main.UserL2Txt()
                ElseIf element.Color = Color.Gray Then
                    element_row.color = main.UserL3Txt()
                End If
                element_row.color += vbCrLf & "(open)"

            Else
                element_row.way = ElectricalOMCommon.element.getElementWayNoForSchedules(element, Nothing, False)
            End If
        End If
        ' The row's way is finally WaysPosition. The branches above still matter for the next_way
        ' they pass to the following call and for the auto-node colour.
        element_row.way = element.WaysPosition

        element_row.Description = element.Description


        ' ibzero marks the row as open. It also skips the whole per-phase PF/DF/current block
        ' further down, leaving those columns as the row already held them.
        If ibzero Then
            element_row.Description += vbCrLf & "(Open)"
        End If


        ' Motor starters append their overload setting in amps to the description.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(element, db).IsMotorStarter Then
            element_row.Description += vbCrLf & "O/L:" & CType(element, db).MotorStarterOverload & "A"
        End If
        ' The cable ID is appended only for the cable-ID display schemes and only when it is
        ' non-empty.
        element_row.Cable = element.CableSymbolization(True) & vbCrLf & element.CableShortDiscription & (If((element.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableID OrElse element.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso element.CableID IsNot Nothing AndAlso element.CableID.Length > 0, vbCrLf & element.CableID, ""))
        ' The length line is labelled in the report language: Turkish, Polish, English when the
        ' edition language is "_en", and Greek otherwise.
        If Not main.ProjectData.ExcludeLengthFromSchedules Then
            If main.getLangReport = ElectricalOM.main.EnumLangReport.Turkish Then
                element_row.Cable += vbCrLf & "Uzunluk: " & ElectricalOMCommon.element.ReportLengthText(element.length, element.length, False) & element.LengthAllowanceText()
            ElseIf main.getLangReport = ElectricalOM.main.EnumLangReport.Polish Then
                element_row.Cable += vbCrLf & "Długość: " & ElectricalOMCommon.element.ReportLengthText(element.length, element.length, False) & element.LengthAllowanceText()
            Else
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    element_row.Cable += vbCrLf & "Length: " & ElectricalOMCommon.element.ReportLengthText(element.length, element.length, False) & element.LengthAllowanceText()
                Else
                    element_row.Cable += vbCrLf & "Μήκος: " & ElectricalOMCommon.element.ReportLengthText(element.length, element.length, False) & element.LengthAllowanceText()
                End If

            End If
        End If
        ' A hidden conductor clears the whole cable text, length included, after it has been
        ' built.
        If element.HideConductor Then element_row.Cable = ""

        element_row.ProtectiveDevices = element.getProtectionDescriptionAll(False, True)
        If Not ibzero Then
            ' Phase-to-phase elements fill only the phases flagged by PhPhHasL1/L2/L3, and the
            ' other phase columns are left untouched. For a db, each current cell lists connected,
            ' diversified, and diversified times SpareLoadMultiplier, each divided by parallel.
            ' For a plain element it lists Ib, Ib times dfSaved, and "-".
            If element.IsPhPh Then 'PhPh
                element_row.color = element.PhPhString()
                If element.PhPhHasL1 Then
                    If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        Dim d As db = CType(element, db)
                        element_row.PF_DF_Harmonics_L1 = myRound(element.PF_L1, 5) & vbCrLf & myRound(CType(element, db).DF_L1, 2) & vbCrLf & myRound(element.Harmonics_L1_calc_per, 2)
                        element_row.Ib_con_div_sp_L1 = myRound(d.IB_L1_connected_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L1_df_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L1_df_all_sources * d.SpareLoadMultiplier() / parallel, 2)
                    Else
                        element_row.PF_DF_Harmonics_L1 = myRound(element.pf, 5) & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                        element_row.Ib_con_div_sp_L1 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                    End If
                End If

                If element.PhPhHasL2 Then
                    If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        Dim d As db = CType(element, db)
                        element_row.PF_DF_Harmonics_L2 = myRound(element.PF_L2, 5) & vbCrLf & myRound(CType(element, db).DF_L2, 2) & vbCrLf & myRound(element.Harmonics_L2_calc_per, 2)
                        element_row.Ib_con_div_sp_L2 = myRound(d.IB_L2_connected_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L2_df_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L2_df_all_sources * d.SpareLoadMultiplier() / parallel, 2)
                    Else
                        element_row.PF_DF_Harmonics_L2 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                        element_row.Ib_con_div_sp_L2 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                    End If
                End If

                If element.PhPhHasL3 Then
                    If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        Dim d As db = CType(element, db)
                        element_row.PF_DF_Harmonics_L3 = myRound(element.PF_L3, 5) & vbCrLf & myRound(CType(element, db).DF_L3, 2) & vbCrLf & myRound(element.Harmonics_L3_calc_per, 2)
                        element_row.Ib_con_div_sp_L3 = myRound(d.IB_L3_connected_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L3_df_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L3_df_all_sources * d.SpareLoadMultiplier() / parallel, 2)
                    Else
                        element_row.PF_DF_Harmonics_L3 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                        element_row.Ib_con_div_sp_L3 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                    End If
                End If
            Else
                ' Single-phase elements are placed by colour: Sienna is L1, Black is L2 and Gray
                ' is L3. Only that phase's two columns are written.
                If element.Color = Color.Sienna Then
                    element_row.color = main.UserL1Txt()
                    If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        Dim d As db = CType(element, db)
                        element_row.PF_DF_Harmonics_L1 = myRound(element.PF_L1, 5) & vbCrLf & myRound(CType(element, db).DF_L1, 2) & vbCrLf & myRound(element.Harmonics_L1_calc_per, 2)
                        element_row.Ib_con_div_sp_L1 = myRound(d.IB_L1_connected_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L1_df_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L1_df_all_sources * d.SpareLoadMultiplier() / parallel, 2)
                    Else
                        element_row.PF_DF_Harmonics_L1 = myRound(element.pf, 5) & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                        element_row.Ib_con_div_sp_L1 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                    End If
                ElseIf element.Color = Color.Black Then
                    element_row.color = main.UserL2Txt()
                    If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        Dim d As db = CType(element, db)
                        element_row.PF_DF_Harmonics_L2 = myRound(element.PF_L2, 5) & vbCrLf & myRound(CType(element, db).DF_L2, 2) & vbCrLf & myRound(element.Harmonics_L2_calc_per, 2)
                        element_row.Ib_con_div_sp_L2 = myRound(d.IB_L2_connected_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L2_df_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L2_df_all_sources * d.SpareLoadMultiplier() / parallel, 2)
                    Else
                        element_row.PF_DF_Harmonics_L2 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                        element_row.Ib_con_div_sp_L2 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                    End If
                ElseIf element.Color = Color.Gray Then
                    element_row.color = main.UserL3Txt()
                    If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        Dim d As db = CType(element, db)
                        element_row.PF_DF_Harmonics_L3 = myRound(element.PF_L3, 5) & vbCrLf & myRound(CType(element, db).DF_L3, 2) & vbCrLf & myRound(element.Harmonics_L3_calc_per, 2)
                        element_row.Ib_con_div_sp_L3 = myRound(d.IB_L3_connected_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L3_df_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L3_df_all_sources * d.SpareLoadMultiplier() / parallel, 2)
                    Else
                        element_row.PF_DF_Harmonics_L3 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                        element_row.Ib_con_div_sp_L3 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                    End If
                Else
                    ' No phase colour matched. A db fills all three phases from its own per-phase
                    ' totals.
                    If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                        Dim d As db = CType(element, db)
                        element_row.color = main.UserL1L2L3Txt()
                        element_row.PF_DF_Harmonics_L1 = myRound(element.PF_L1, 5) & vbCrLf & myRound(CType(element, db).DF_L1, 2) & vbCrLf & myRound(element.Harmonics_L1_calc_per, 2)
                        element_row.PF_DF_Harmonics_L2 = myRound(element.PF_L2, 5) & vbCrLf & myRound(CType(element, db).DF_L2, 2) & vbCrLf & myRound(element.Harmonics_L2_calc_per, 2)
                        element_row.PF_DF_Harmonics_L3 = myRound(element.PF_L3, 5) & vbCrLf & myRound(CType(element, db).DF_L3, 2) & vbCrLf & myRound(element.Harmonics_L3_calc_per, 2)
                        element_row.Ib_con_div_sp_L1 = myRound(d.IB_L1_connected_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L1_df_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L1_df_all_sources * d.SpareLoadMultiplier() / parallel, 2)
                        element_row.Ib_con_div_sp_L2 = myRound(d.IB_L2_connected_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L2_df_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L2_df_all_sources * d.SpareLoadMultiplier() / parallel, 2)
                        element_row.Ib_con_div_sp_L3 = myRound(d.IB_L3_connected_all_sources / parallel, 2) & vbCrLf & myRound(d.IB_L3_df_all_sources / parallel, 2) & vbCrLf & myRound((d.IB_L3_df_all_sources * d.SpareLoadMultiplier()) / parallel, 2)
                    ElseIf element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TwoPhase Then
                        element_row.color = element.TwoPhaseType
                        If element.TwoPhaseType.Contains("1") Then
                            element_row.PF_DF_Harmonics_L1 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                            element_row.Ib_con_div_sp_L1 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                        End If
                        If element.TwoPhaseType.Contains("2") Then
                            element_row.PF_DF_Harmonics_L2 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                            element_row.Ib_con_div_sp_L2 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"

                        End If
                        If element.TwoPhaseType.Contains("3") Then
                            element_row.PF_DF_Harmonics_L3 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                            element_row.Ib_con_div_sp_L3 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"

                        End If


                    Else
                        ' Any other element is treated as three-phase, with the same pf, df,
                        ' harmonic and current text on every phase.
                        element_row.color = main.UserL1L2L3Txt()

                        element_row.PF_DF_Harmonics_L1 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                        element_row.PF_DF_Harmonics_L2 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                        element_row.PF_DF_Harmonics_L3 = element.pf & vbCrLf & If(element.IsStandBy, "Standby", element.df) & vbCrLf & element.Harmonic
                        element_row.Ib_con_div_sp_L1 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                        element_row.Ib_con_div_sp_L2 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                        element_row.Ib_con_div_sp_L3 = myRound(element.Ib / parallel, 2) & vbCrLf & myRound((element.Ib * element.dfSaved) / parallel, 2) & vbCrLf & "-"
                    End If

                End If

                ' Board-level overrides run after the colour-based choice, so they win over it.
                If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    Dim d As db = CType(element, db)
                    ' With parallel rectifiers, all three phases are shown. The third current line
                    ' is IB_Lx_all_sources, and none of the figures are divided by parallel.
                    If d.ParallelRectifiers > 1 Then
                        element_row.PF_DF_Harmonics_L1 = myRound(element.PF_L1, 5) & vbCrLf & myRound(CType(element, db).DF_L1, 2) & vbCrLf & myRound(element.Harmonics_L1_calc_per, 2)
                        element_row.PF_DF_Harmonics_L2 = myRound(element.PF_L2, 5) & vbCrLf & myRound(CType(element, db).DF_L2, 2) & vbCrLf & myRound(element.Harmonics_L2_calc_per, 2)
                        element_row.PF_DF_Harmonics_L3 = myRound(element.PF_L3, 5) & vbCrLf & myRound(CType(element, db).DF_L3, 2) & vbCrLf & myRound(element.Harmonics_L3_calc_per, 2)
                        element_row.Ib_con_div_sp_L1 = myRound(d.IB_L1_connected_all_sources, 2) & vbCrLf & myRound(d.IB_L1_df_all_sources, 2) & vbCrLf & myRound(d.IB_L1_all_sources, 2)
                        element_row.Ib_con_div_sp_L2 = myRound(d.IB_L2_connected_all_sources, 2) & vbCrLf & myRound(d.IB_L2_df_all_sources, 2) & vbCrLf & myRound(d.IB_L2_all_sources, 2)
                        element_row.Ib_con_div_sp_L3 = myRound(d.IB_L3_connected_all_sources, 2) & vbCrLf & myRound(d.IB_L3_df_all_sources, 2) & vbCrLf & myRound(d.IB_L3_all_sources, 2)
                    End If
                    ' When the board returns a parallel-load allocation, its prepared strings
                    ' replace all six phase columns and the colour. The keys F_L1..F_L3,
                    ' L_L1..L_L3 and W must all be present, because the Dictionary indexer throws
                    ' KeyNotFoundException on a missing key.
                    Dim dic As Dictionary(Of String, String) = d.getParallelLoadDBAllocation()
                    If dic IsNot Nothing Then
                        element_row.PF_DF_Harmonics_L1 = dic("F_L1")
                        element_row.PF_DF_Harmonics_L2 = dic("F_L2")
                        element_row.PF_DF_Harmonics_L3 = dic("F_L3")
                        element_row.Ib_con_div_sp_L1 = dic("L_L1")
                        element_row.Ib_con_div_sp_L2 = dic("L_L2")
                        element_row.Ib_con_div_sp_L3 = dic("L_L3")
                        element_row.color = dic("W")
                    End If
                End If
            End If
        End If
        ' DC elements show "DC" in the colour column whatever phase text was chosen above.
        If element.DC Then element_row.color = "DC"
        If element.TypeElement IsNot Nothing AndAlso element.TypeElement.IsSpare Then element_row.Cable = ""
        ' With a coordinated protective device, the rating comes from the device's report text;
        ' otherwise it is the rounded Inn. Both Inn and Icu are cleared again below when useCPD is
        ' False.
        element_row.Inn = If(element.useCPD, element.DeviceInSC.RatingForReport(element.DeviceSettings), Math.Round(element.Inn))


        element_row.Ib = element.IB_REPORT
        element_row.Icu = Math.Round(element.protection_KA, 2)
        ' Short-circuit check, which replaces the status assigned at the top of the method.
        If element.useCPD Then
            Dim peaks As Double()
            ' A scenario name longer than five characters selects that scenario's peaks. Otherwise
            ' the element's own limited and non-limited starting-point values are used. Index 0 is
            ' the limited peak and index 1 is the non-limited peak.
            If WorstCaseScenarion IsNot Nothing AndAlso WorstCaseScenarion.Length > 5 Then
                peaks = element.getMaxIscScenario(WorstCaseScenarion)
            Else
                peaks = {element.LimitedIscMaxStartingPoint, element.NonLimitedIscMaxStartingPoint}
            End If
            ' Peaks are divided by 1000 so they compare against the kA ratings. Example: 8500
            ' becomes 8.5.
            element_row.maxIsc_lim = Math.Round(peaks(0) / 1000, 2)
            element_row.maxIsc = Math.Round(peaks(1) / 1000, 2)

            ' A back-up (reinforced) rating is checked against the non-limited peak. Without one,
            ' the device's own protection_KA is checked against the limited peak. Example:
            ' protection_KA 10 with peaks(0) 8500 gives 8.5 and "Pass"; with peaks(0) 12000 it
            ' gives 12 and "Fail".
            If element.reinforced_KA > 0.0 Then
                element_row.BackUpkA = element.reinforced_KA
                If element.reinforced_KA >= peaks(1) / 1000 Then
                    element_row.status = "Pass"
                Else
                    element_row.status = "Fail"
                End If
            Else
                element_row.BackUpkA = "N/A"
                If element.protection_KA >= peaks(0) / 1000 Then
                    element_row.status = "Pass"
                Else
                    element_row.status = "Fail"
                End If
            End If
        Else
            element_row.BackUpkA = "N/A"
            element_row.status = "N/A"
        End If
        If Not element.useCPD Then
            element_row.Inn = ""
            element_row.Icu = ""
        End If
        ' Energy columns depend on node type. Node types other than element, Spare and db keep
        ' only this "-" profile and leave the other energy fields as they were.
        element_row.utilisationProfile = "-"
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
            ' Diversified watts become kW. The yearly kWh comes from getkWhYear using the hours
            ' per day and the consumption profile. An unknown or missing profile is reported as
            ' undefined with 365 days.
            element_row.kWdf = Math.Round(element.getWattsDiversified() / 1000, 2)
            element_row.kWhHoursDay = element.hDay
            element_row.kWhYear = Math.Round(getkWhYear(element.hDay, element.getWattsDiversified(), element.kWhProf, main.ProjectData), 2)
            element_row.utilisationProfile = If(element.kWhProf IsNot Nothing AndAlso main.ProjectData.ConsumptionProfiles IsNot Nothing AndAlso main.ProjectData.ConsumptionProfiles.ContainsKey(element.kWhProf), main.ProjectData.ConsumptionProfiles(element.kWhProf).DescriptionWithYearDayFactor, "Undefined (Days in year: 365)")
        ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
            element_row.kWhYear = 0
            element_row.kWdf = 0
            element_row.kWhHoursDay = "-"
        ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
            ' Boards report their accumulated yearly kWh and diversified total kW.
            element_row.kWhYear = Math.Round(CType(element, db).TotalkWhYear, 2)
            element_row.kWdf = Math.Round(CType(element, db).getTotalkWatts_DF(1), 2)
            element_row.kWhHoursDay = "-"
        End If
        ' Elements of kind "1000" or "999" show dashes in the usage columns, whatever their node
        ' type set above.
        If element._kind = "1000" OrElse element._kind = "999" Then
            element_row.kWhHoursDay = "-"
            element_row.utilisationProfile = "-"
            element_row.kWhYear = "-"
        End If
        ' Points are listed only for ordinary elements. Boards, spares and the "999"/"1000" kinds
        ' leave the cell empty.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso element.kind <> "999" AndAlso element.kind <> "1000" Then
            element_row.Points = element.num
        Else
            element_row.Points = ""
        End If
        ' The separate Length column follows the same hide and exclude rules as the length line in
        ' the cable text.
        If Not element.HideConductor AndAlso element.kind <> "999" AndAlso element.kind <> "1000" Then
            element_row.Length = If(main.ProjectData.ExcludeLengthFromSchedules, "", ElectricalOMCommon.element.ReportLength(element.length) & element.LengthAllowanceText())
        Else
            element_row.Length = ""
        End If
        ' Loss figures are divided by 1000 and rounded to four places. It is scaled by the number
        ' of parallel cables. The working temperature is 0 when there is no load current, no
        ' rating, or the node is a spare. When energyLoss is False, It, ActualTemp and MaxTemp
        ' keep whatever the row held.
        If energyLoss Then
            element_row.EnegyIb = Math.Round(element.getEnergyLossIb / 1000, 4)
            element_row.EnergyFull = Math.Round(element.getEnergyLossFull / 1000, 4)
            element_row.It = element.it * element.ParallelCables
            element_row.ActualTemp = If(element.Ib = 0.0 OrElse element.it = 0.0 OrElse element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare, 0, element.getCableWorkingTemp())
            element_row.MaxTemp = If(element.HideConductor, 0, element.NORMAL_TEMP_S1)
        Else
            element_row.EnegyIb = "-"
            element_row.EnergyFull = "-"

        End If


        ' Spares, inactive elements, SPDs and elements skipped by SkipReport keep only descriptive
        ' columns. Every computed value set above is blanked or dashed here.
        If element.Name.StartsWith("Spare") Or Not element.IsActive Or element.SPD OrElse element.SkipReport(main.ProjectData.ExcludeExisting) Then


            element_row.peak_lim = ""
            element_row.maxIsc_lim = ""
            element_row.BackUpkA = ""
            element_row.maxIsc = ""
            element_row.status = ""
            element_row.Ib = ""
            element_row.Inn = ""
            element_row.Icu = ""
            element_row.Length = ""

            element_row.PF_DF_Harmonics_L1 = ""
            element_row.PF_DF_Harmonics_L2 = ""
            element_row.PF_DF_Harmonics_L3 = ""
            element_row.Ib_con_div_sp_L1 = ""
            element_row.Ib_con_div_sp_L2 = ""
            element_row.Ib_con_div_sp_L3 = ""
            element_row.EnegyIb = "-"
            element_row.EnergyFull = "-"
            element_row.It = "-"
            element_row.ActualTemp = "-"
            ' An inactive ordinary element shows "OFF" and keeps its cable text. Spares, SPDs and
            ' skipped elements lose the cable.
            If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element AndAlso Not element.SPD AndAlso Not element.IsActive Then
                element_row.status = "OFF"
            Else
                element_row.Cable = ""
            End If


            ' An SPD shows its own conductor description in place of the cleared cable.
            If element.SPD Then
                element_row.Cable = element.SPDSettings.getConductorDescription(False, element.HideConductor)
            End If
            ' A board excluded from checks shows "N/A" for every such row, overriding "OFF".
            If db.ExcludeFromChecks = True Then
                element_row.status = "N/A"
            End If
            ' Spare rows also drop the device text. Any element whose name starts with "Spare"
            ' must be a spare instance, or CType throws InvalidCastException. A spare taken by a
            ' switchboard is labelled as a connection.
            If element.Name.StartsWith("Spare") Then
                element_row.ProtectiveDevices = ""
                element_row.Inn = ""
                element_row.Icu = ""
                If CType(element, spare).OccupiedBySwitchboard Then
                    element_row.Description = "Connection"
                End If
            End If
            ' Elements skipped by SkipReport also lose their protective-device text.
            If element.SkipReport(main.ProjectData.ExcludeExisting) Then
                element_row.ProtectiveDevices = ""

            End If
        End If
    End Sub

End Module
