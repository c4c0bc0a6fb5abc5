' Builds the typed BriefCalculationsDataSet that feeds the brief calculations report for one
' distribution board. It adds one TopFrame row with project details, one Labels row with localized
' captions, and one DB row that summarizes the board's own checks as "value ≤ limit" strings. It
' then adds one ELEMENT row for each visible circuit under the board, plus Fail rows that carry
' the circuits' error and provision messages. Every check value is read from properties already
' computed on the db and element objects, and this code only selects and formats them. The rows
' are linked by key: ELEMENT.DBKey holds the board key and Fail.ELEMENT_key holds the circuit key.
Imports System.Math
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits

Partial Module ReportDataSetFunctions
    ''' <summary>
    ''' Returns Nothing instead of the data set when no circuit rows were produced and the board
    ''' itself is hidden or excluded from checks, so callers must handle a null result.
    ''' </summary>
    Friend Function GetBriefCalculationReportDataSet(main As main, db As db) As DataSet

        Dim s As New BriefCalculationsDataSet

        ' Key and relation constraints between the tables are not checked while rows are added, so
        ' ELEMENT and Fail rows can be added in any order relative to the rows they point to.
        s.EnforceConstraints = False


        Dim ds As BriefCalculationsDataSet.TopFrameRow

        ds = s.TopFrame.NewTopFrameRow

        ' Turkish and Polish are chosen by the report language setting and English by the
        ' edition's lang suffix. There is no Else branch, so in any other case these TopFrame
        ' captions are not assigned here.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            ds.Label_Date = "Tarih"
            ds.Label_Office = "Şirket"
            ds.Label_Engineer = "Tasarımcı"
            ds.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            ds.Label_Date = "Data"
            ds.Label_Office = "Firma"
            ds.Label_Engineer = "Projektant"
            ds.Label_Scenario = "Scenariusz"
        ElseIf Electrical2OMeditionFunctions.lang = "_en" Then
            ds.Label_Date = "Date"
            ds.Label_Office = "Company"
            ds.Label_Engineer = "Designer"
            ds.Label_Scenario = "Scenario"
        End If

        ' The title joins the report type's description with this board's description.
        ds.ReportTitle = $"{reportview.ReportDescription(reportview.EnumReportType.BriefCalculations)} report : {db.Description}"

        ds.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        ds.Office = main.Options.ProjectInfoControl1.getFirmOffice
        ds.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        ds.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        ds.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        ' The date is formatted with the current culture's short date pattern.
        ds._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        ds.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        s.TopFrame.Rows.Add(ds)

        Dim labels As BriefCalculationsDataSet.LabelsRow = s.Labels.NewRow

        ' The language order matches the TopFrame block, but here the Else branch supplies Greek
        ' captions, so every case assigns every label.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            labels.BreakingCapacityCheck_label = "Kesme kapasitesi kontrolü"
            labels.circuit_label = "Devre"
            labels.CurrentChecks_label = "Akım eşitsizliği kontrolü"
            labels.description_label = "Açıklama"
            labels.maxZsCheck_label = "Toprak arızası sırasında en fazla Zs"
            labels.phase_adiabatic_check_label = "Faz arızası adyabatik kontrolü"
            labels.phase_label = "Faz"
            labels.s2_totalVSs2_max_label = "DKİ adyabatik kontrolü"
            labels.voltdrop_label = "Gerilim düşümü kontrolü"
            labels.disconnectionTimeAtEarthFault = "Toprak arızası açma süresi"
            labels.way_label = "Yol"
            labels.status_label = "Durum"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            labels.BreakingCapacityCheck_label = "Sprawdzenie zdolności wyłączania"
            labels.circuit_label = "Obwód"
            labels.CurrentChecks_label = "Sprawdzenie nierówności prądowych"
            labels.description_label = "Opis"
            labels.maxZsCheck_label = "Maksymalna wartość Zs przy zwarciu doziemnym"
            labels.phase_adiabatic_check_label = "Sprawdzenie adiabatyk dla zwarcia międzyfazowego"
            labels.phase_label = "Faza"
            labels.s2_totalVSs2_max_label = "Sprawdzenie adiabatyk dla przewodu ochronnego (CPC)"
            labels.voltdrop_label = "Sprawdzenie spadku napięcia"
            labels.disconnectionTimeAtEarthFault = "Czas odłączenia przy zwarciu doziemnym"
            labels.way_label = "Droga"
            labels.status_label = "Status"
        ElseIf Electrical2OMeditionFunctions.lang = "_en" Then
            labels.BreakingCapacityCheck_label = "Breaking capacity check"
            ' Under the NEC core regulation, the English caption for the same check is replaced by
            ' the North American wording.
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NORTH_AMERICA_NEC Then labels.BreakingCapacityCheck_label = "Interrupting rating check"

            labels.circuit_label = "Circuit"
            labels.CurrentChecks_label = "Current inequalities check"
            labels.description_label = "Description"
            labels.maxZsCheck_label = "Maximum Zs at earth fault"
            labels.phase_adiabatic_check_label = "Phase fault adiabatic check"
            labels.phase_label = "Phase"
            labels.s2_totalVSs2_max_label = "CPC adiabatic check"
            labels.voltdrop_label = "Voltage drop check"
            labels.disconnectionTimeAtEarthFault = "Earth fault disconnection time"
            labels.way_label = "Way"
            labels.status_label = "Status"
        Else
            labels.BreakingCapacityCheck_label = "Ικονότητας διακοπής μέσου προστασίας"
            labels.circuit_label = "Κύκλωμα"
            labels.CurrentChecks_label = "Ανισότητες ρευμάτων"
            labels.description_label = "Περιγραφή"
            labels.maxZsCheck_label = "Μέγιστο Zs κατά τη βλάβη προς τη γη"
            labels.phase_adiabatic_check_label = "Αδιαβατικός έλεγχος βλάβης βραχυκυκλώματος"
            labels.phase_label = "Φάση"
            labels.s2_totalVSs2_max_label = "Αδιαβατικός έλεγχος CPC"
            labels.disconnectionTimeAtEarthFault = "Χρόνος λειτουργίας κατά τη βλάβη προς τη γη"
            labels.voltdrop_label = "Πτώση τάσης"
            labels.way_label = "Θέση"
            labels.status_label = "Κατάσταση"
        End If


        labels.File_label = main.FILENAME_PATH

        labels.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, False)

        ' The Greek tag is the default and only Polish and English replace it, so the Turkish
        ' setting keeps the default tag.
        Dim clientTag = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            clientTag = "Klient: "
        ElseIf Electrical2OMeditionFunctions.lang = "_en" Then
            clientTag = "Client: "
        End If

        ' The project title and the client detail are placed on separate lines of the same label.
        labels.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & clientTag & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

        labels.Report_label = $"{reportview.ReportDescription(reportview.EnumReportType.BriefCalculations)}: {db.Description}"

        s.Labels.Rows.Add(labels)

        ' The wait form text is updated only when a board was passed in.
        If Not db Is Nothing Then SetWaitFormText($"{reportview.ReportDescription(reportview.EnumReportType.BriefCalculations)}{vbNewLine}{db.Description}")

        Dim currentDB = s.DB.NewDBRow()

        currentDB.key = db.Key

        ' Boards excluded from checks get a banner message, in English only for the "_en" edition
        ' and in Greek otherwise.
        If db.ExcludeFromChecks Then
            If Electrical2OMeditionFunctions.lang = "_en" Then
                currentDB.checks = "***Existing installation - Νο checks are performed***"
            Else
                currentDB.checks = "***Υφιστάμενη εγκατάσταση - Δεν έχουν γίνει έλεγχοι***"
            End If
        Else
            currentDB.checks = ""
        End If

        currentDB.description = db.Description

        ' A "From:" line is appended only when the parent is a Supply or another db. Any other
        ' parent type adds nothing.
        If Not db.ParentForSchedules Is Nothing Then
            If db.ParentForSchedules.TreeNodeType = element.EnumTreeNodeType.Supply Then
                currentDB.description &= vbNewLine & "From: " & db.ParentForSchedules.Text
            ElseIf db.ParentForSchedules.TreeNodeType = element.EnumTreeNodeType.db Then
                currentDB.description &= vbNewLine & "From: " & DirectCast(db.ParentForSchedules, db).Description
            End If
        End If

        ' An empty error_message means the board passed. Later steps can still overwrite the
        ' status with OFF or N/A, and the last assignment wins.
        If db.error_message.Length > 0 Then
            currentDB.status = "Fail"
        Else
            currentDB.status = "OK"
        End If

        If db.IsActive = False Then currentDB.status = "OFF"
        ' The node colour selects the phase. Sienna maps to L1, Black to L2 and Gray to L3, and
        ' any other colour falls through to the worst of the three phases. For example, with L1
        ' 2.1, L2 3.4 and L3 2.8, the Else branch shows "3.4 ≤ max".
        If db.Color = Color.Sienna Then
            currentDB.color = main.UserL1Txt
            currentDB.vdVSvdmax = db.vd_L1_per & " ≤ " & db.maxVoldDrop
        ElseIf db.Color = Color.Black Then
            currentDB.color = main.UserL2Txt
            currentDB.vdVSvdmax = db.vd_L2_per & " ≤ " & db.maxVoldDrop
        ElseIf db.Color = Color.Gray Then
            currentDB.color = main.UserL3Txt
            currentDB.vdVSvdmax = db.vd_L3_per & " ≤ " & db.maxVoldDrop
        Else
            currentDB.color = main.UserL1L2L3Txt
            currentDB.vdVSvdmax = Max(db.vd_L1_per, Max(db.vd_L2_per, db.vd_L3_per)) & " ≤ " & db.maxVoldDrop
        End If

        ' A phase-to-phase board replaces the per-phase figure with its total voltage drop,
        ' rounded to 4 places.
        If db.IsPhPh Then
            currentDB.vdVSvdmax = myRound(CType(db, element).VD_TOTAL_Calcs, 4) & " ≤ " & db.maxVoldDrop
        End If

        ' DC overrides the phase text chosen above.
        If CType(db, element).DC Then
            currentDB.color = "DC"
        End If

        currentDB.ProvisionMessage = ""
        currentDB.FailMessage = db.error_message

        ' Newlines become ", " and then the first character is removed. For example,
        ' CRLF+"A"+CRLF+"B" becomes ", A, B" and then " A, B", which is finally shown as "Fails -
        ' " followed by that text.
        If currentDB.FailMessage.Length > 0 Then
            currentDB.FailMessage = db.error_message.Replace(vbNewLine, ", ").Remove(0, 1)
            currentDB.FailMessage = $"Fails - {currentDB.FailMessage}"
        End If

        ' Any non-empty Report419 text becomes the provision message for the board.
        If Not db.Report419 Is Nothing AndAlso db.Report419.Length > 0 Then currentDB.ProvisionMessage = db.Report419

        ' Under NEC, the board's design current is taken from nec_total_load instead of Ib.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NORTH_AMERICA_NEC Then
            currentDB.ibVsIn = Electrical2OMeditionFunctions.myRound(db.nec_total_load, 2) & " ≤ " & db.getInnEffective(db.Inn, db, db.VoltageStepForFaultLevel, Nothing)
        Else
            currentDB.ibVsIn = Electrical2OMeditionFunctions.myRound(db.Ib, 2) & " ≤ " & db.getInnEffective(db.Inn, db, db.VoltageStepForFaultLevel, Nothing)
        End If

        currentDB.minIzVsIt = myRound(db.Iz, 2) & " ≤ " & db.it
        currentDB.I2tVsk2s2 = db.BriefCalcs_I2t_K2S2

        currentDB.zs_totalVsMaxZs = Electrical2OMeditionFunctions.myRound(db.ZsOnEarthFault, 4) & " ≤ " & Electrical2OMeditionFunctions.myRound(db.upper_lim_zs, 4)

        ' A positive VSD clearing time makes the Zs comparison not applicable.
        If db.VSDClearingTimeInEffect > 0 Then currentDB.zs_totalVsMaxZs = "N/A"

        currentDB.tVsmaxt = Electrical2OMeditionFunctions.myRound(db.pdActualTimeAtEarthFault, 2) & " ≤ " & db.t

        ' The starting fault level is used by default. When the board has no protective device but
        ' uses the incomer short-circuit level, the incomer figure is divided by 1000 instead, so
        ' 12500 becomes 12.5 before rounding.
        Dim ISCtemp = db.LimitedIscMaxStartingPointKA

        If Not db.useCPD AndAlso db.useIncomerSC Then
            ISCtemp = db.LimitedFaults_IscMax / 1000
        End If

        ' When a positive reinforced rating is set, it is used as the limit in place of
        ' protection_KA.
        If db.reinforced_KA > 0 Then
            currentDB.maxIscVsIcu = Electrical2OMeditionFunctions.myRound(ISCtemp, 2) & " ≤ " & db.reinforced_KA
        Else
            currentDB.maxIscVsIcu = Electrical2OMeditionFunctions.myRound(ISCtemp, 2) & " ≤ " & db.protection_KA
        End If

        ' This comparison runs the other way: the available size must be at least the required CPC
        ' size.
        currentDB.s2_totalVSs2_max = Electrical2OMeditionFunctions.myRound(db.total_s2, 2) & " ≥ " & Electrical2OMeditionFunctions.myRound(db.cpc, 2)


        ' Class 2 boards, tails, and boards at or below the minimum earth voltage have no Zs or
        ' disconnection-time check. The CPC check is blanked only in the three listed sub-cases.
        If db.Class2 OrElse db.VoltsEarth <= db.MinVoltsForEarth OrElse db.IsTails Then
            currentDB.zs_totalVsMaxZs = "-"
            currentDB.tVsmaxt = "-"
            If main.elv_with_no_cpc_check(db) Then
                currentDB.s2_totalVSs2_max = "-"
            ElseIf db.IsTails Then
                currentDB.s2_totalVSs2_max = "-"
            ElseIf CType(db, element)._Class2 Then
                currentDB.s2_totalVSs2_max = "-"
            End If
        End If

        ' This comes after the dash rules, so under NEC without IEC shock protection these two
        ' cells show "N/A" even where "-" was set.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NORTH_AMERICA_NEC AndAlso
            GlobalData.NEC_IEC_ShockProtection = False Then
            currentDB.zs_totalVsMaxZs = "N/A"
            currentDB.tVsmaxt = "N/A"
        End If

        ' Here a supply parent is recognised by its name prefix, while the description block above
        ' uses TreeNodeType.
        If Not db.ParentForSchedules Is Nothing AndAlso db.ParentForSchedules.Name.StartsWith("Supply") Then
            currentDB.supply_from = db.ParentForSchedules.Text
        ElseIf Not db.ParentForSchedules Is Nothing AndAlso db.ParentForSchedules.TreeNodeType = element.EnumTreeNodeType.db Then
            currentDB.supply_from = DirectCast(db.ParentForSchedules, db).Description
        End If

        ' A split-phase source text, when one is returned, replaces the supply_from value set
        ' above.
        Dim phase_supply = SplitPhaseSupplyFrom(db, main)

        If Not phase_supply Is Nothing Then currentDB.supply_from = phase_supply

        ' Exclusion or hidden conductors override every earlier value, so all check cells show "-"
        ' and the status is "N/A".
        If db.ExcludeFromChecks OrElse db.HideConductor Then
            currentDB.status = "N/A"
            currentDB.ibVsIn = "-"
            currentDB.minIzVsIt = "-"
            currentDB.I2tVsk2s2 = "-"
            currentDB.zs_totalVsMaxZs = "-"
            currentDB.maxIscVsIcu = "-"
            currentDB.s2_totalVSs2_max = "-"
            currentDB.vdVSvdmax = "-"
            currentDB.tVsmaxt = "-"
        End If

        s.DB.Rows.Add(currentDB)

        ' Counts ways in fractions of a way, adding the circuit's type divided by the board's
        ' type, so single-phase circuits on a three-phase board add one third each.
        Dim way As Double = 0
        Dim Nodes As List(Of TreeNode) = New Generic.List(Of TreeNode)
        Dim parallelsuppliesDb As List(Of element) = New Generic.List(Of element)
        ' The main boards of the other running parallel sources, both non-identical and identical,
        ' are collected. They are listed as circuits of this board and later marked "Parallel
        ' supply"; the board itself is skipped.
        If db.ParallelNonIdenticalSuppliesCount > 1 Then
            For Each source In DirectCast(db.Parent, Supply)._RunningParallelSourcesNonIdentical

                If source.MainDb Is db Then
                    Continue For
                End If

                Dim db_1 = source.MainDbForParallelSource

                If db_1 Is Nothing = False AndAlso Not db_1 Is db Then
                    Nodes.Add(db_1)
                    parallelsuppliesDb.Add(db_1)
                End If

            Next
        End If

        If db.ParallelSuppliesCount > 1 Then
            For Each source In DirectCast(db.Parent, Supply)._RunningParallelSources

                If source.MainDb Is db Then
                    Continue For
                End If

                Dim db_1 = source.MainDbForParallelSource

                If db_1 Is Nothing = False AndAlso Not db_1 Is db Then
                    Nodes.Add(db_1)
                    parallelsuppliesDb.Add(db_1)
                End If

            Next
        End If

        ' Nodes already holds the parallel-supply boards when it is passed to SetNodes, and the
        ' loop below walks whatever list results.
        db.SetNodes(db, Nodes, True, Nothing)


        For Each node As TreeNode In Nodes
            ' Only element nodes are reported, and neutral/CPC nodes are skipped.
            If Not TypeOf node Is element OrElse node.TreeNodeType = element.EnumTreeNodeType.NeutralCPC Then Continue For

            Dim e As element = DirectCast(node, element)

            ' Hidden conductors and elements whose kind is "1000" get no row at all.
            If e.HideConductor = False AndAlso e.kind <> "1000" Then

                Dim ee = s.ELEMENT.NewELEMENTRow

                ee.DBKey = db.Key
                ee.key = e.Key

                If e.error_message.Length > 0 Then
                    ee.status = "Fail"
                Else
                    ee.status = "OK"
                End If

                If e.IsActive = False Then ee.status = "OFF"
                ' Direct children of the board get a computed way number. Any other node takes its
                ' way from getElementWayNoForSchedules.
                If db.Nodes.Contains(e) Then

                    ' On a switchboard, each circuit takes a whole way unless SwitchBoardWaysASDB
                    ' is on and the board kind is "0", in which case the fractional counting below
                    ' applies.
                    If db.isSwitchboard Then
                        If GlobalData.SwitchBoardWaysASDB = False OrElse db.kind <> "0" Then
                            way += 1
                            ee.way = Ceiling(way - 0.1)
                            GoTo label1
                        End If
                    End If
                    ' Subtracting 0.1 before Ceiling absorbs floating-point error from adding
                    ' thirds. With db.type 3 and three single-phase circuits, way goes 0.333,
                    ' 0.667 and 1.0, and each of these gives way 1. A fourth circuit gives 1.333,
                    ' which is way 2.
                    way += (e.type / db.type)

                    ee.way = Ceiling(way - 0.1)

                    ' A three-phase circuit rounds the running count up to a whole way, so the
                    ' next circuit starts a new way.
                    If e.type = 3 Then
                        way = Ceiling(way - 0.1)
                    ElseIf db.type = 3 AndAlso e.Index > 0 AndAlso Not e.Parent Is Nothing Then
                        Dim prev_element As element = e.Parent.Nodes(e.Index - 1)
                        ' When IncreaseNextWayCheck accepts a single-phase predecessor, the
                        ' counter jumps. For example, from way 1 it becomes 1 + 1 - 2/3 = 1.333,
                        ' so the next single-phase circuit reaches 1.667 and lands on way 2, and
                        ' this row's way is raised by one.
                        If prev_element.type = 1 AndAlso IncreaseNextWayCheck(prev_element, e, Ceiling(way - 0.1)) Then
                            way = Ceiling(way - 0.1) + 1 - 2 / 3
                            ee.way = ee.way + 1
                        End If
                    End If

                Else
                    ee.way = element.getElementWayNoForSchedules(e, Nothing, False)
                End If
label1:
                ' Whichever branch ran above, the way value finally kept in the row is
                ' e.WaysPosition. The running count only affects later iterations.
                ee.way = e.WaysPosition

                ee.description = e.Description

                ' Motor starters show their overload setting, e.g. " (O/L:12A)".
                If e.TreeNodeType = element.EnumTreeNodeType.db AndAlso DirectCast(e, db).IsMotorStarter Then
                    ee.description &= $" (O/L:{DirectCast(e, db).MotorStarterOverload}A)"
                End If

                ' The parallel-supply boards collected earlier replace their way number with a
                ' fixed text and show where they are fed from.
                If parallelsuppliesDb.Contains(e) Then
                    ee.way = "Parallel supply"
                    If Not e.ParentForSchedules Is Nothing Then
                        ee.description = ee.description & vbNewLine & "From: " & e.ParentForSchedules.Text
                    End If
                End If


                ' Colour maps to a phase as for the board. A db with no phase colour shows all
                ' three phases. A circuit whose type has its three-phase setting Off shows its
                ' two-phase type text instead, and in every fallback the voltage drop is the worst
                ' of the three phases.
                If e.Color = Color.Sienna Then
                    ee.color = main.UserL1Txt
                    ee.vdVSvdmax = e.vd_L1_per & " ≤ " & e.maxVoldDrop
                ElseIf e.Color = Color.Black Then
                    ee.color = main.UserL2Txt
                    ee.vdVSvdmax = e.vd_L2_per & " ≤ " & e.maxVoldDrop
                ElseIf e.Color = Color.Gray Then
                    ee.color = main.UserL3Txt
                    ee.vdVSvdmax = e.vd_L3_per & " ≤ " & e.maxVoldDrop
                ElseIf e.TreeNodeType = element.EnumTreeNodeType.db Then
                    ee.color = main.UserL1L2L3Txt
                    ee.vdVSvdmax = Max(e.vd_L1_per, Max(e.vd_L2_per, e.vd_L3_per)) & " ≤ " & e.maxVoldDrop
                Else
                    If Not e.TypeElement Is Nothing AndAlso e.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.Off Then
                        ee.color = e.TwoPhaseType
                        ee.vdVSvdmax = Max(e.vd_L1_per, Max(e.vd_L2_per, e.vd_L3_per)) & " ≤ " & e.maxVoldDrop
                    Else
                        ee.color = main.UserL1L2L3Txt
                        ee.vdVSvdmax = Max(e.vd_L1_per, Max(e.vd_L2_per, e.vd_L3_per)) & " ≤ " & e.maxVoldDrop
                    End If
                End If

                ' A non-zero phase-to-phase setting replaces the phase text with PhPhString.
                If e.PhPh <> 0 Then
                    ee.color = e.PhPhString
                End If

                If e.IsPhPh Then
                    ee.vdVSvdmax = myRound(e.VD_TOTAL_Calcs, 4) & " ≤ " & e.maxVoldDrop
                End If

                If e.DC Then ee.color = "DC"

                ' Under NEC, continuous loads are checked at 125%, so an Ib of 16 is shown as 20 ≤
                ' In.
                Dim ib_multiply_factor As Double = 1

                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NORTH_AMERICA_NEC Then
                    If e.NECContLoad Then
                        ib_multiply_factor = 1.25
                    End If

                End If

                ee.ibVsIn = myRound(e.Ib * ib_multiply_factor, 2) & " ≤ " & e.getInnEffective(e.Inn, e, e.VoltageStepForFaultLevel, Nothing)

                ' NEC compares Iz against it_allowable, while other regulations use it.
                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NORTH_AMERICA_NEC Then
                    ee.minIzVsIt = myRound(e.Iz, 2) & " ≤ " & e.it_allowable
                Else
                    ee.minIzVsIt = myRound(e.Iz, 2) & " ≤ " & e.it
                End If


                ee.I2tVsk2s2 = e.BriefCalcs_I2t_K2S2

                ee.zs_totalVsMaxZs = Electrical2OMeditionFunctions.myRound(e.ZsOnEarthFault, 4) & " ≤ " & Electrical2OMeditionFunctions.myRound(e.upper_lim_zs, 4)

                If e.VSDClearingTimeInEffect > 0 Then ee.zs_totalVsMaxZs = "N/A"

                If e.reinforced_KA > 0 Then
                    ee.maxIscVsIcu = Electrical2OMeditionFunctions.myRound(e.LimitedIscMaxStartingPointKA, 2) & " ≤ " & e.reinforced_KA
                Else
                    ee.maxIscVsIcu = Electrical2OMeditionFunctions.myRound(e.LimitedIscMaxStartingPointKA, 2) & " ≤ " & e.protection_KA
                End If

                ee.tVsmaxt = Electrical2OMeditionFunctions.myRound(e.pdActualTimeAtEarthFault, 2) & " ≤ " & e.t

                ee.s2_totalVSs2_max = Electrical2OMeditionFunctions.myRound(e.total_s2, 2) & " ≥ " & Electrical2OMeditionFunctions.myRound(e.cpc, 2)

                ' Same dash rules as for the board row. A db is treated as tails only when its
                ' IsTails flag is set.
                If e.Class2 OrElse e.VoltsEarth <= e.MinVoltsForEarth OrElse (TypeOf e Is db AndAlso DirectCast(e, db).IsTails) Then
                    ee.zs_totalVsMaxZs = "-"
                    ee.tVsmaxt = "-"
                    If e._Class2 Then
                        ee.s2_totalVSs2_max = "-"
                    ElseIf main.elv_with_no_cpc_check(e) Then
                        ee.s2_totalVSs2_max = "-"
                    ElseIf TypeOf e Is db AndAlso DirectCast(e, db).IsTails Then
                        ee.s2_totalVSs2_max = "-"
                    End If

                End If

                ' Inverter-fed loads, and inverter boards that are not rectifier-inverters, have
                ' most checks blanked. The Ib/In cell survives only when a protective device is
                ' used or a db uses the incomer short-circuit level.
                If (e.TreeNodeType = element.EnumTreeNodeType.NonDBisload AndAlso e.InverterLoad) OrElse
                   (e.TreeNodeType = element.EnumTreeNodeType.db AndAlso
                   e.InverterLoad AndAlso DirectCast(e, db).IsRectifierInverter = False) Then

                    If e.useCPD = False Then
                        If e.TreeNodeType <> TreeNode.EnumTreeNodeType.db OrElse DirectCast(e, db).useIncomerSC = False Then
                            ee.ibVsIn = "-"
                        End If

                    End If

                    ee.I2tVsk2s2 = "-"
                    ee.zs_totalVsMaxZs = "-"
                    ee.maxIscVsIcu = "-"
                    ee.s2_totalVSs2_max = "-"
                    ee.vdVSvdmax = "-"
                    ee.tVsmaxt = "-"
                End If

                ' As for the board, this comes after the dash rules and so overrides them with
                ' "N/A".
                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NORTH_AMERICA_NEC AndAlso
                    GlobalData.NEC_IEC_ShockProtection = False Then
                    ee.zs_totalVsMaxZs = "N/A"
                    ee.tVsmaxt = "N/A"
                End If

                ' All of these operands are evaluated because Or does not short-circuit, so
                ' SkipReport is always called. Any one of them blanks the row. The status is then
                ' refined in order, and the last match wins: OFF for an inactive non-spare load,
                ' N/A for an excluded board, and Exc for a skipped existing element.
                If e.Name.StartsWith("Spare") Or e.IsActive = False Or (Not e.TypeElement Is Nothing AndAlso e.TypeElement.IsSpare) Or db.ExcludeFromChecks Or e.HideConductor OrElse e.SkipReport(main.ProjectData.ExcludeExisting) Then

                    ee.status = "-"
                    ee.ibVsIn = "-"
                    ee.minIzVsIt = "-"
                    ee.I2tVsk2s2 = "-"
                    ee.zs_totalVsMaxZs = "-"
                    ee.maxIscVsIcu = "-"
                    ee.s2_totalVSs2_max = "-"
                    ee.vdVSvdmax = "-"
                    ee.tVsmaxt = "-"

                    If e.TreeNodeType = element.EnumTreeNodeType.NonDBisload AndAlso (e.TypeElement Is Nothing OrElse e.TypeElement.IsSpare = False) AndAlso e.IsActive = False Then
                        ee.status = "OFF"
                    End If

                    If db.ExcludeFromChecks Then ee.status = "N/A"

                    If e.SkipReport(main.ProjectData.ExcludeExisting) Then ee.status = "Exc"

                Else


                    ' Fail rows are written only for reported circuits. A circuit can get two Fail
                    ' rows: one built from its error text with Simple False, and one from its
                    ' provision text with Simple True.
                    If e.error_message.Length > 0 Then

                        Dim fail As BriefCalculationsDataSet.FailRow

                        fail = s.Fail.NewRow

                        fail.ELEMENT_key = e.Key
                        fail.Simple = False
                        fail.FailMessage = e.error_message

                        If fail.FailMessage.Length > 0 Then
                            ' Uses the same newline-to-comma and first-character removal as the
                            ' board's FailMessage.
                            fail.FailMessage = e.error_message.Replace(vbNewLine, ", ").Remove(0, 1)
                            fail.FailMessage = $"Fails - {fail.FailMessage}"
                        End If

                        s.Fail.Rows.Add(fail)

                    End If

                    If Not e.Report419 Is Nothing AndAlso e.Report419.Length > 0 Then

                        Dim fail As BriefCalculationsDataSet.FailRow

                        fail = s.Fail.NewRow

                        fail.ELEMENT_key = e.Key
                        fail.FailMessage = e.Report419
                        fail.Simple = True

                        s.Fail.Rows.Add(fail)

                    End If
                End If

                ' The ELEMENT row is added after its Fail rows, which is allowed because
                ' constraint checking is off.
                s.ELEMENT.Rows.Add(ee)

            End If
        Next

        ' A board with no circuit rows still yields a data set unless it is hidden or excluded
        ' from checks.
        If s.ELEMENT.Rows.Count = 0 AndAlso (db.HideConductor OrElse db.ExcludeFromChecks) Then
            GetBriefCalculationReportDataSet = Nothing
        Else
            GetBriefCalculationReportDataSet = s
        End If

    End Function


End Module
