' Builds the text that board schedule reports show for a distribution board. FillDbRowForSchedule
' fills one BoardScheduleDataSet.DBRow with status, phase label, supply source, cable, protection,
' per-phase factors and currents, and spare percentage. Its supply column starts from the parent
' tree node and is replaced by SplitPhaseSupplyFrom when the board is, or hangs directly under, a
' split-phase transformer. SplitPhaseVoltageText separately formats the voltage label for a
' split-phase transformer or anything fed from one. Wording follows main.getLangReport for Turkish
' and Polish; otherwise the module-level lang value chooses English or Greek.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports EnumLangReport = ElectricalOM.main.EnumLangReport

Partial Module ReportDataSetFunctions

    ' Returns the supply info string for a split-phase load db, or Nothing if not applicable.
    ' Handles the split-phase transformer itself and a board fed directly from it.
    Public Function SplitPhaseSupplyFrom(d As ElectricalOMCommon.db, main As main) As String
        Dim transformerDb As ElectricalOMCommon.db
        Dim isNested As Boolean

        ' Two cases are accepted: d is the split-phase transformer itself, or d's schedule parent
        ' is one. isNested records the second case so the "via" suffix is added later. Anything
        ' else returns Nothing, so callers keep their own supply text.
        If d.IsTransformer AndAlso d.IsSplitPhase Then
            ' The element is itself the split-phase transformer
            transformerDb = d
            isNested = False
        ElseIf TypeOf CType(d, ElectricalOMCommon.element).ParentForSchedules() Is ElectricalOMCommon.db AndAlso
               CType(CType(d, ElectricalOMCommon.element).ParentForSchedules(), ElectricalOMCommon.db).IsTransformer AndAlso
               CType(CType(d, ElectricalOMCommon.element).ParentForSchedules(), ElectricalOMCommon.db).IsSplitPhase Then
            transformerDb = CType(CType(d, ElectricalOMCommon.element).ParentForSchedules(), ElectricalOMCommon.db)
            isNested = True
        Else
            Return Nothing
        End If

        ' The supply is described from the transformer's own schedule parent, not from d. With no
        ' parent there is nothing to name, so Nothing is returned.
        Dim parent = transformerDb.ParentForSchedules()
        If parent Is Nothing Then Return Nothing

        Dim parentDesc As String
        ' A board parent is named by its description plus the transformer's way position. For
        ' example, description "DB1", the English way word and position "3" give "DB1 way 3". Any
        ' other parent node uses its tree text.
        If TypeOf parent Is ElectricalOMCommon.db Then
            Dim theWay As String
            ' Turkish and Polish come from the report language setting; otherwise the module-level
            ' lang picks English or Greek.
            If main.getLangReport = EnumLangReport.Turkish Then
                theWay = "yol"
            ElseIf main.getLangReport = EnumLangReport.Polish Then
                theWay = "droga"
            Else
                If lang = "_en" Then
                    theWay = "way"
                Else
                    theWay = "θέση"
                End If
            End If
            parentDesc = CType(parent, ElectricalOMCommon.db).Description & " " & theWay & " " & transformerDb.getWayPosition(False, False)
        Else
            parentDesc = CType(parent, ElectricalOMCommon.Tree.TreeNode).Text
        End If

        Dim phStr As String = ""
        ' A phase-to-phase transformer shows the pair it spans, joined with a hyphen, with the
        ' L1+L3 pair written L3 first. A single-phase one maps its colour Sienna, Black or Gray to
        ' L1, L2 or L3. No match leaves the label empty.
        If transformerDb.IsPhPh Then
            If transformerDb.PhPhHasL1 AndAlso transformerDb.PhPhHasL2 Then
                phStr = main.UserL1Txt & "-" & main.UserL2Txt
            ElseIf transformerDb.PhPhHasL2 AndAlso transformerDb.PhPhHasL3 Then
                phStr = main.UserL2Txt & "-" & main.UserL3Txt
            ElseIf transformerDb.PhPhHasL1 AndAlso transformerDb.PhPhHasL3 Then
                phStr = main.UserL3Txt & "-" & main.UserL1Txt
            End If
        ElseIf transformerDb.Color = Color.Sienna Then
            phStr = main.UserL1Txt
        ElseIf transformerDb.Color = Color.Black Then
            phStr = main.UserL2Txt
        ElseIf transformerDb.Color = Color.Gray Then
            phStr = main.UserL3Txt
        End If
        ' The comma is only added when a phase label exists. For example, "DB1 way 3", label L1
        ' and VoltsPhase 230.004 give "DB1 way 3 (L1, 230 V)"; with no label the result is "DB1
        ' way 3 (230 V)".
        Dim colorStr As String = If(phStr.Length > 0, phStr & ", ", "")
        Dim tText As String = parentDesc & " (" & colorStr & CStr(Math.Round(transformerDb.VoltsPhase, 2)) & " V)"

        ' Only a board fed from the transformer names the transformer after the supply text. The
        ' Turkish form places its word after the description, while the others place it before.
        If isNested Then
            If main.getLangReport = EnumLangReport.Turkish Then
                tText &= ", " & transformerDb.Description & " üzerinden"
            ElseIf main.getLangReport = EnumLangReport.Polish Then
                tText &= " przez " & transformerDb.Description
            Else
                If lang = "_en" Then
                    tText &= " via " & transformerDb.Description
                Else
                    tText &= " μέσω " & transformerDb.Description
                End If
            End If
        End If

        Return tText
    End Function

    ' Returns a short split-phase voltage description for a circuit/db element, or Nothing.
    ' For the split-phase transformer node itself: shows LL and L-N voltage.
    ' For circuits/dbs on a split-phase board: shows phase direction and voltage.
    Public Function SplitPhaseVoltageText(e As ElectricalOMCommon.element) As String
        ' DC elements never get a split-phase label, and a null element also returns Nothing.
        If e Is Nothing OrElse e.DC Then Return Nothing
        Dim asDb = TryCast(e, ElectricalOMCommon.db)
        ' A split-phase db reports its line-to-line voltage and half of it as line-to-neutral. For
        ' example, SplitPhaseVoltsLL of 240 gives "Split-phase 240/120V L1-N-L2".
        If asDb IsNot Nothing AndAlso asDb.IsSplitPhase() Then
            Dim volts = asDb.SplitPhaseVoltsLL()
            Return "Split-phase " & CStr(myRound(volts, 2)) & "/" & CStr(myRound(volts / 2, 2)) & "V L1-N-L2"
        ElseIf e.IsOnSplitPhaseBoard Then
            ' This branch depends on e.Parent being a db, because it is cast without a type check.
            Dim spTransformerV = CType(e.Parent, ElectricalOMCommon.db).SplitPhaseVoltsLL()
            Dim spSuffix = " (split-phase " & CStr(myRound(spTransformerV, 2)) & "/" & CStr(myRound(spTransformerV / 2, 2)) & "V)"
            ' A phase-to-phase load spans both halves and gets the full voltage. Otherwise Black
            ' means L2 and every other colour is labelled L1, both at half voltage. For example,
            ' 240 gives "L2-N 120V (split-phase 240/120V)".
            If e.IsPhPh Then
                Return "L1-L2 " & CStr(myRound(spTransformerV, 2)) & "V" & spSuffix
            Else
                Return If(e.Color = Color.Black, "L2-N ", "L1-N ") & CStr(myRound(spTransformerV / 2, 2)) & "V" & spSuffix
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Fills db_row for one board. parent is the tree node the board is scheduled under, and
    ''' with_incomers switches protection text to the incomer devices and divides currents among
    ''' parallel sources. Later blocks overwrite earlier ones, so their order decides which value
    ''' wins.
    ''' </summary>
    Public Sub FillDbRowForSchedule(db As ElectricalOMCommon.db, parent As ElectricalOMCommon.Tree.TreeNode, ByRef db_row As BoardScheduleDataSet.DBRow, with_incomers As Boolean, main As main)
        Dim values As New Dictionary(Of String, String)
        db_row.key = db.Key

        'status
        If db.error_message.Length > 0 Then
            ' Any non-empty error message gives Fail, but an inactive board is shown as OFF
            ' regardless of errors.
            db_row.status = "Fail"
        Else
            db_row.status = "OK"
        End If
        If db.IsActive = False Then db_row.status = "OFF"

        'incomer
        If lang = "_en" Then
            ' Unlike most labels here, this one ignores the report language and consults only
            ' lang, so it is English for "_en" and Greek otherwise.
            db_row.incomer = "Incomer"
        Else
            db_row.incomer = "Άφιξη"
        End If

        'description
        db_row.description = db.Description

        'color
        If db.IsPhPh Then
            ' Phase pairs are concatenated without a separator here, unlike the hyphenated pair in
            ' the split-phase supply text.
            If db.PhPhHasL1 AndAlso db.PhPhHasL2 Then
                db_row.color = main.UserL1Txt & main.UserL2Txt
            ElseIf db.PhPhHasL1 AndAlso db.PhPhHasL3 Then
                db_row.color = main.UserL1Txt & main.UserL3Txt
            ElseIf db.PhPhHasL2 AndAlso db.PhPhHasL3 Then
                db_row.color = main.UserL2Txt & main.UserL3Txt
            End If
        Else
            If db.Color = Color.Sienna Then
                db_row.color = main.UserL1Txt
            ElseIf db.Color = Color.Black Then
                db_row.color = main.UserL2Txt
            ElseIf db.Color = Color.Gray Then
                db_row.color = main.UserL3Txt
            Else ' for 4pole d (Color = Color.Transparent - Empty string)
                db_row.color = main.UserL1L2L3Txt
            End If
        End If

        ' if 6 pulse - 12 pulse
        If db.RectifiersInParallel > 1 OrElse (db.type = TypeEnum.ThreePhase AndAlso db.Is1PhActingAs3ph) Then
            ' Several rectifiers in parallel, or a three-phase board with Is1PhActingAs3ph set,
            ' replace the label with all three phases, whatever colour was chosen above.
            db_row.color = main.UserL1L2L3Txt
        End If

        If db.DC Then ' if DC
            ' DC is applied last, so it overrides every phase label.
            db_row.color = "DC"
        End If

        'supply from
        If parent.Name.StartsWith("Supply") Then
            ' A parent whose name has the Supply prefix shows its tree text, and a DB parent shows
            ' its description. Any other parent leaves supply_from unset.
            db_row.supply_from = parent.Text
        ElseIf parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
            db_row.supply_from = CType(parent, ElectricalOMCommon.db).Description
        End If

        Dim spSupplyFrom = SplitPhaseSupplyFrom(db, main)
        ' Split-phase supply text takes precedence over the parent-based value whenever it
        ' applies.
        If spSupplyFrom IsNot Nothing Then db_row.supply_from = spSupplyFrom

        'description
        db_row.description = db.Description

        'cable
        db_row.cable = db.CableSymbolization & vbCrLf & db.CableShortDiscription & If((db.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableID OrElse db.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso db.CableID IsNot Nothing AndAlso db.CableID.Length > 0,
                vbCrLf & db.CableID, "")
        'length
        If Not main.ProjectData.ExcludeLengthFromSchedules Then
            ' Length goes on its own line after the cable text. The same length is passed as both
            ' arguments to ReportLengthText, and any allowance text follows it directly.
            If main.getLangReport = EnumLangReport.Turkish Then
                db_row.cable &= vbCrLf & "Uzunluk: " & ElectricalOMCommon.element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            ElseIf main.getLangReport = EnumLangReport.Polish Then
                db_row.cable &= vbCrLf & "Długość: " & ElectricalOMCommon.element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
            Else
                If lang = "_en" Then
                    db_row.cable &= vbCrLf & "Length: " & ElectricalOMCommon.element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
                Else
                    db_row.cable &= vbCrLf & "Μήκος: " & ElectricalOMCommon.element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
                End If
            End If
        End If
        ' This runs after the length is appended, so the whole cable cell, including length and
        ' cable ID, becomes a single dash.
        If db.HideConductor Then db_row.cable = "-"
        'protective devices
        If with_incomers Then
            ' With incomers, the incomer protection description is used instead of the board's
            ' general protection description.
            db_row.ProtectiveDevices = db.getIncomerProtectionDescriptionAll(False, , True)
        Else
            db_row.ProtectiveDevices = db.getProtectionDescriptionAll(False)
        End If


        'Load factors and IB
        Dim number_of_parallel_sources As Double = 1
        ' The divisor stays 1 unless incomers are shown and a positive source count exists, which
        ' keeps zero out of the divisions below. For example, 120 A shared by 2 sources prints 60.
        If with_incomers AndAlso db.ParallelSourcesCount > 0 Then number_of_parallel_sources = db.ParallelSourcesCount
        ' Each factors cell stacks PF at 5 decimals, then DF and harmonic percentage at 2, on
        ' separate lines. Each load cell stacks the connected, df and total IB values. Only phases
        ' the board uses are filled, and the others keep the row's existing values.
        If db.IsPhPh Then
            If db.PhPhHasL1 Then
                db_row.factors_l1 = CStr(myRound(db.PF_L1, 5)) & vbCrLf & CStr(myRound(db.DF_L1, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L1_calc_per, 2))
                db_row.load_l1 = CStr(myRound(db.IB_L1_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L1_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L1_all_sources / number_of_parallel_sources, 2))
            End If
            If db.PhPhHasL2 Then
                db_row.factors_l2 = CStr(myRound(db.PF_L2, 5)) & vbCrLf & CStr(myRound(db.DF_L2, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L2_calc_per, 2))
                db_row.load_l2 = CStr(myRound(db.IB_L2_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L2_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L2_all_sources / number_of_parallel_sources, 2))
            End If
            If db.PhPhHasL3 Then
                db_row.factors_l3 = CStr(myRound(db.PF_L3, 5)) & vbCrLf & CStr(myRound(db.DF_L3, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L3_calc_per, 2))
                db_row.load_l3 = CStr(myRound(db.IB_L3_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L3_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L3_all_sources / number_of_parallel_sources, 2))
            End If
        Else
            ' A single-phase board fills only the phase matching its colour. The final branch
            ' covers a board with none of the three colours and fills all phases.
            If db.Color = Color.Sienna Then ' L1 
                db_row.factors_l1 = CStr(myRound(db.PF_L1, 5)) & vbCrLf & CStr(myRound(db.DF_L1, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L1_calc_per, 2))
                db_row.load_l1 = CStr(myRound(db.IB_L1_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L1_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L1_all_sources / number_of_parallel_sources, 2))
            ElseIf db.Color = Color.Black Then ' L2 
                db_row.factors_l2 = CStr(myRound(db.PF_L2, 5)) & vbCrLf & CStr(myRound(db.DF_L2, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L2_calc_per, 2))
                db_row.load_l2 = CStr(myRound(db.IB_L2_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L2_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L2_all_sources / number_of_parallel_sources, 2))
            ElseIf db.Color = Color.Gray Then ' L3 
                db_row.factors_l3 = CStr(myRound(db.PF_L3, 5)) & vbCrLf & CStr(myRound(db.DF_L3, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L3_calc_per, 2))
                db_row.load_l3 = CStr(myRound(db.IB_L3_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L3_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L3_all_sources / number_of_parallel_sources, 2))
            Else ' 4 pole C or D (Color = Color.Transparent - Empty string) - Sum of all phases
                db_row.factors_l1 = CStr(myRound(db.PF_L1, 5)) & vbCrLf & CStr(myRound(db.DF_L1, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L1_calc_per, 2))
                db_row.factors_l2 = CStr(myRound(db.PF_L2, 5)) & vbCrLf & CStr(myRound(db.DF_L2, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L2_calc_per, 2))
                db_row.factors_l3 = CStr(myRound(db.PF_L3, 5)) & vbCrLf & CStr(myRound(db.DF_L3, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L3_calc_per, 2))
                db_row.load_l1 = CStr(myRound(db.IB_L1_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L1_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L1_all_sources / number_of_parallel_sources, 2))
                db_row.load_l2 = CStr(myRound(db.IB_L2_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L2_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L2_all_sources / number_of_parallel_sources, 2))
                db_row.load_l3 = CStr(myRound(db.IB_L3_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L3_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L3_all_sources / number_of_parallel_sources, 2))
            End If
        End If
        ' if 6 pulse - 12 pulse
        If db.RectifiersInParallel > 1 OrElse (db.type = TypeEnum.ThreePhase AndAlso db.Is1PhActingAs3ph) Then
            ' This overwrites all three phases with the currents, divided by the parallel source
            ' count when incomers are shown.
            db_row.factors_l1 = CStr(myRound(db.PF_L1, 5)) & vbCrLf & CStr(myRound(db.DF_L1, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L1_calc_per, 2))
            db_row.factors_l2 = CStr(myRound(db.PF_L2, 5)) & vbCrLf & CStr(myRound(db.DF_L2, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L2_calc_per, 2))
            db_row.factors_l3 = CStr(myRound(db.PF_L3, 5)) & vbCrLf & CStr(myRound(db.DF_L3, 2)) & vbCrLf & CStr(myRound(db.Harmonics_L3_calc_per, 2))
            db_row.load_l1 = CStr(myRound(db.IB_L1_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L1_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L1_all_sources / number_of_parallel_sources, 2))
            db_row.load_l2 = CStr(myRound(db.IB_L2_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L2_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L2_all_sources / number_of_parallel_sources, 2))
            db_row.load_l3 = CStr(myRound(db.IB_L3_connected_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L3_df_all_sources / number_of_parallel_sources, 2)) & vbCrLf & CStr(myRound(db.IB_L3_all_sources / number_of_parallel_sources, 2))
        End If
        ' A non-null allocation replaces all six phase cells computed above, so it wins over both
        ' the per-phase and the rectifier results. The dictionary must hold the six keys read
        ' here, because a missing key makes the indexer throw KeyNotFoundException.
        values = db.getParallelLoadDBAllocation
        If values IsNot Nothing Then
            db_row.factors_l1 = values("F_L1")
            db_row.factors_l2 = values("F_L2")
            db_row.factors_l3 = values("F_L3")
            db_row.load_l1 = values("L_L1")
            db_row.load_l2 = values("L_L2")
            db_row.load_l3 = values("L_L3")
        End If

        'spare
        db_row.spare_per = CStr(db.SpareLoadPercentage) & "%"

    End Sub

End Module
