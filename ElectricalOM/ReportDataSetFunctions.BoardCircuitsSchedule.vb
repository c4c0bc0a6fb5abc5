' Builds the typed BoardScheduleDataSet behind a board schedule report and its variants: incomers,
' kWh consumption, conductor energy losses, short-circuit scenarios and transfer switch. A single
' function fills the tables in a fixed order. It adds one TopFrame row of project header data, one
' Labels row of localized captions and one DB row with the board's supply, fault, voltage-drop and
' earthing data. It may then add DB_Feeders rows for a switchboard's incomers, followed by ELEMENT
' rows for the circuit nodes that db.SetNodes collects. Spare, empty and total way counts gathered
' during the node walk are written back onto the already-added DB row at the end.
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Electrical2OMeditionPDFunctions
Imports ElectricalOMCommon.Connected_custom_object
Imports ElectricalOMCommon.Functions
Imports CustomVDFObjects
Imports PelmeRa.Enumerations
Imports ElectricalOMCommon
Imports ElectricalOMCommon.ShortCircuitScenario
Imports ElectricalOMCommon.PhaseAngles

Partial Module ReportDataSetFunctions

#Region "Labels"


#Region "Board Schedule"


    ''' <summary>
    ''' The optional flags pick the report variant. When more than one is True, the title takes the
    ''' first match in the order ats_schedule, with_incomers, consumption, energyLoss, iscsenarions.
    ''' Report_label only tells apart with_incomers and energyLoss, so those two texts can name
    ''' different report types. The result is either the filled dataset or Nothing, for an
    ''' energy-loss request whose ELEMENT table is empty.
    ''' </summary>
    Friend Function GetBoardCircuitsScheduleReportDataSet(main As main, db As db,
                                                          Optional with_incomers As Boolean = False, Optional consumption As Boolean = False, Optional energyLoss As Boolean = False, Optional iscsenarions As Boolean = False, Optional ats_schedule As Boolean = False) As DataSet

        ' A new dataset is built on every call, so reports never share rows.
        Dim ChartsDataSet As New BoardScheduleDataSet
        ' Rows are added without the typed dataset checking its constraints. Columns left unset in
        ' some branches, such as PF_DF_Harmonics_label for Turkish or IsolRating without an
        ' isolating switch, therefore do not raise on Add.
        ChartsDataSet.EnforceConstraints = False


        Dim newrowT = ChartsDataSet.TopFrame.NewTopFrameRow
        ' Turkish and Polish come from main.getLangReport, and English from the lang value. With
        ' no Else here, any other language leaves the four header captions unset.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            newrowT.Label_Date = "Tarih"
            newrowT.Label_Office = "Şirket"
            newrowT.Label_Engineer = "Tasarımcı"
            newrowT.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            newrowT.Label_Date = "Data"
            newrowT.Label_Office = "Firma"
            newrowT.Label_Engineer = "Projektant"
            newrowT.Label_Scenario = "Scenariusz"
        ElseIf lang = "_en" Then
            newrowT.Label_Date = "Date"
            newrowT.Label_Office = "Company"
            newrowT.Label_Engineer = "Designer"
            newrowT.Label_Scenario = "Scenario"
        End If

        ' Each title is the report type's description followed by " report : " and the board
        ' description. For example, a board described as "DB-1" with no flags set gets the
        ' load-schedule description followed by " report : DB-1".
        If ats_schedule Then
            newrowT.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.ATSSchedule) & " report : " & db.Description
        ElseIf with_incomers Then
            newrowT.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.DBLoadScheduleWithIncomers) & " report : " & db.Description

        ElseIf consumption Then
            newrowT.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.kWhoursConsumption) & " report : " & db.Description

        ElseIf energyLoss Then
            newrowT.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.ConductorEnergyLosses) & " report : " & db.Description

        ElseIf iscsenarions Then
            newrowT.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.ShortCircuitScenarios) & " report : " & db.Description
        Else

            newrowT.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.DBLoadSchedule) & " report : " & db.Description
        End If

        ' The header is read straight from the project-info controls on the options form, so it
        ' reflects whatever the user currently has entered there.
        newrowT.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        newrowT.Office = main.Options.ProjectInfoControl1.getFirmOffice
        newrowT.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        newrowT.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        newrowT.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        ' ToShortDateString formats the date with the current culture.
        newrowT._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        newrowT.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        ChartsDataSet.TopFrame.Rows.Add(newrowT)

        Dim newrow As BoardScheduleDataSet.LabelsRow
        newrow = ChartsDataSet.Labels.NewRow
        ' Unlike the header block, this one ends in an Else branch, so any language not matched
        ' above gets the Greek captions. The Turkish branch puts the spare percentage into
        ' spare_per_label itself. The other languages show only the caption, and the figure goes
        ' into the DB row's spare_per.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            newrow.description_label = "Açıklama"
            newrow.phase_label = "Faz"
            newrow.way_label = "Yol"
            newrow.cable_label = "İletken"
            newrow.protectivedevices_label = "Koruyucu cihazlar"
            newrow.IB_label = "Bağlı yük (A)" & vbNewLine & _
                                "Divers. sonrası yük (A)" & vbNewLine & _
                                "Divers. sonrası+Yedek yük (A)"

            newrow.spare_per_label = "Yedek yük:" & CType(db.SpareLoadPercentage, String) & "%"
            newrow.SpareWays = "Yedek ways"
            newrow.EmptyWays = "Empty ways"
            newrow.TotalWays = "Total circuit ways"
            newrow.From_Description = "From description"
            newrow.supply_conductors = "Besleme İletkenleri"
            newrow.main_switch = "Ana Anahtar/Kesici/İzolatör"
            newrow.VoltageLabel = "Voltage"
            newrow.Location = "Location"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            newrow.description_label = "Opis"
            newrow.phase_label = "Faza"
            newrow.way_label = "Droga"
            newrow.cable_label = "Przewód"
            newrow.protectivedevices_label = "Urządzenia ochronne"
            newrow.PF_DF_Harmonics_label = "Współczynnik mocy" & vbNewLine & _
                                           "Współczynnik różnorodności" & vbNewLine & _
                                           "3. harmoniczna (%)"
            newrow.IB_label = "Obc. podł. (A)" & vbNewLine & _
                                "Obc. zróżn. (A)" & vbNewLine & _
                                "Obc. zróżn. + zap. (A)"
            newrow.spare_per_label = "Obciążenie zapasowe"
            newrow.SpareWays = "Zapasowe drogi"
            newrow.EmptyWays = "Puste drogi"
            newrow.TotalWays = "Całkowita liczba dróg obwodów"
            newrow.From_Description = "Z opisu"
            newrow.supply_conductors = "Przewody zasilające"
            newrow.main_switch = "Główny przełącznik/wyłącznik/izolator"
            newrow.VoltageLabel = "Napięcie"
            newrow.Location = "Lokalizacja"

        ElseIf lang = "_en" Then
            newrow.description_label = "Description"
            newrow.phase_label = "Phase"
            newrow.way_label = "Way"
            newrow.cable_label = "Conductor"
            newrow.protectivedevices_label = "Protective devices"
            newrow.PF_DF_Harmonics_label = "Power factor" & vbNewLine & _
                                           "Diversity factor" & vbNewLine & _
                                           "3rd Harmonics %"
            newrow.IB_label = "Connected load (A)" & vbNewLine & _
                                "Diversified load (A)" & vbNewLine & _
                                "Diversified+Spare load (A)"
            ' This runs after the default English IB_label and replaces it, so only English
            ' reports under IEC 60364 say "Demand" instead of "Diversified".
            If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.IEC_60364 Then
                newrow.IB_label = "Connected load (A)" & vbNewLine & _
                                "Demand load (A)" & vbNewLine & _
                                "Demand + Spare load (A)"
            End If

            newrow.spare_per_label = "Spare load"
            newrow.SpareWays = "Spare ways"
            newrow.EmptyWays = "Empty ways"
            newrow.TotalWays = "Total circuit ways"
            newrow.From_Description = "From description"
            newrow.supply_conductors = "Supply Conductors"
            newrow.main_switch = "Main Switch/Disconnect/Isolator"
            newrow.VoltageLabel = "Voltage"
            newrow.Location = "Location"

        Else
            newrow.description_label = "Περιγραφή"
            newrow.phase_label = "Φάση"
            newrow.way_label = "Θέση"
            newrow.cable_label = "Αγωγός"
            newrow.protectivedevices_label = "Μέσα προστασίας"
            newrow.PF_DF_Harmonics_label = "cos φ" & vbNewLine & _
                                            "Ετεροχρονισμός" & vbNewLine & _
                                            "3rd Harmonics %"
            newrow.IB_label = "Εγκατεστ. φορτίο (A)" & vbNewLine & _
                                "Ετεροχρονισμ. φορτίο(A)" & vbNewLine & _
                                "Ετεροχρονισμ.+Εφεδρικό (A)"
            newrow.spare_per_label = "Εφεδρικό φορτίο"
            newrow.SpareWays = "Εφεδρικές θέσεις"
            newrow.EmptyWays = "Κενές θέσεις"
            newrow.TotalWays = "Συνολικές θέσεις κυκλωμάτων"
            newrow.From_Description = "Περιγραφή παροχής"
            newrow.supply_conductors = "Καλώδια παροχής"
            newrow.main_switch = "Κύριος διακόπτης/Isolator"
            newrow.VoltageLabel = "Τάση"
            newrow.Location = "Τοποθεσία"
        End If


        newrow.File_label = main.FILENAME_PATH
        newrow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)

        ' The Greek prefixes are the defaults, and only Polish and English replace them.
        Dim client_label As String = "Πελάτης: "
        Dim location_label As String = "Τοποθεσία: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            client_label = "Klient: "
            location_label = "Lokalizacja: "
        ElseIf lang = "_en" Then
            client_label = "Client: "
            location_label = "Location: "
        End If
        ' Project_label has two lines: the project title, then the client prefix followed by the
        ' client details from the project data.
        newrow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & client_label & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        ' Alongside the caption, SetWaitFormText shows the report type and board description on
        ' the wait form while the dataset is being built. Every other flag falls into the
        ' load-schedule text here.
        If with_incomers Then
            newrow.Report_label = reportview.ReportDescription(reportview.EnumReportType.DBLoadScheduleWithIncomers) & ": " & db.Description & "  /  " & location_label & db.PremisesSettings.PremisesTypeDescription
            If db IsNot Nothing Then PDimportFunctions.SetWaitFormText(reportview.ReportDescription(reportview.EnumReportType.DBLoadScheduleWithIncomers) & vbNewLine & db.Description)
        ElseIf energyLoss Then
            newrow.Report_label = reportview.ReportDescription(reportview.EnumReportType.ConductorEnergyLosses) & ": " & db.Description & "  /  " & location_label & db.PremisesSettings.PremisesTypeDescription
            If db IsNot Nothing Then PDimportFunctions.SetWaitFormText(reportview.ReportDescription(reportview.EnumReportType.ConductorEnergyLosses) & vbNewLine & db.Description)
        Else
            newrow.Report_label = reportview.ReportDescription(reportview.EnumReportType.DBLoadSchedule) & ": " & db.Description & "  /  " & location_label & db.PremisesSettings.PremisesTypeDescription
            If db IsNot Nothing Then PDimportFunctions.SetWaitFormText(reportview.ReportDescription(reportview.EnumReportType.DBLoadSchedule) & vbNewLine & db.Description)
        End If


        newrow.L1TXT = main.UserL1Txt()
        newrow.L2TXT = main.UserL2Txt()
        newrow.L3TXT = main.UserL3Txt()


        ChartsDataSet.Labels.Rows.Add(newrow)

        Dim newrow_db As BoardScheduleDataSet.DBRow = ChartsDataSet.DB.NewDBRow
        Dim ac_dc As String = "AC"
        If db.DC Then ac_dc = "DC"

        newrow_db.served_from = "Served From: " & db.getServedFromDescription

        ' Tails boards show just the design Zs. Other boards show design Zs against max Zs. Both
        ' values are rounded to 4 decimals, for example 0.123456 → "0.1235".
        If db.IsTails Then
            newrow_db.DesignZe = "Design Zs: " & CType(myRound(db.ZsOnEarthFault, 4), String) & "Ω"
        Else
            newrow_db.DesignZe = "Design Zs/MaxZs: " & CType(myRound(db.ZsOnEarthFault, 4), String) & "/" & CType(myRound(db.max_zs_for_report, 4), String) & "Ω"
        End If
        ' Ief and maxIsc are divided by 1000 for kA, for example 12345 A → "Design Ief: 12.345kA".
        newrow_db.DesignIef = "Design Ief: " & CType(myRound(db.Ief / 1000, 4), String) & "kA"
        newrow_db.DesignIsc = "Design Isc: " & CType(myRound(db.maxIsc / 1000, 4), String) & "kA"
        If ats_schedule Then
            newrow_db.LimitedNote = "Transfer switch load rating: " & CStr(db._TransferSwitchLoad) & "A"
            If db.Notes IsNot Nothing AndAlso db.Notes.Length > 0 Then
                newrow_db.LimitedNote &= vbNewLine & "Notes: " & db.Notes
            End If
        End If
        newrow_db.DesignVD = "Voltage drop: " & CType(db.VD_TOTAL_REPORT, String) & "%"
        newrow_db.DesignVDatInput = "Voltage at input Terminals (" & ac_dc & "): "
        ' Worked single-phase example with VoltsPhase 230 and VD_TOTAL_REPORT 2.5: the drop is
        ' 230*2.5/100 = 5.75 V, so DesignVD reads "… @ 230V = 5.75V" and the input voltage reads
        ' 224.25V.
        If db.type = 1 Then 'Single Phase
            newrow_db.DesignVD &= " @ " & CStr(db.VoltsPhase) & "V = " & CStr(myRound(db.VoltsPhase * db.VD_TOTAL_REPORT / 100, 2)) & "V"
            newrow_db.DesignVDatInput &= CStr(db.VoltsPhase - myRound(db.VoltsPhase * db.VD_TOTAL_REPORT / 100, 2)) & "V"
        Else
            ' Three-phase adds the line-to-line figure. At 400 V with 2.5%, the drop is 10 V and
            ' the input is 390 V. For the line-to-line value, the subtraction is rounded. For the
            ' phase value, the drop is rounded first and then subtracted.
            newrow_db.DesignVD &= " @ " & CStr(db.VoltsPhase) & "V / " & CStr(db.VoltsThreePhase) & "V  = " & CStr(myRound(db.VoltsPhase * db.VD_TOTAL_REPORT / 100, 2)) & "V" &
                " / " & CStr(myRound(db.VoltsThreePhase * db.VD_TOTAL_REPORT / 100, 2)) & "V"
            newrow_db.DesignVDatInput &= CStr(db.VoltsPhase - myRound(db.VoltsPhase * db.VD_TOTAL_REPORT / 100, 2)) & "V" & " / " & CStr(myRound(db.VoltsThreePhase - db.VoltsThreePhase * db.VD_TOTAL_REPORT / 100, 2)) & "V"
        End If
        newrow_db.Frequency = "Frequency: " & CStr(main.ActiveSupply.Frequency) & "Hz"
        ' Boards flagged for TT on the incomer report always show TT. Otherwise an Upstream
        ' setting is resolved to the active supply's earthing system, and any other setting shows
        ' its enum name.
        If db.EffectiveTTForIncomerReport Then
            newrow_db.EarthingArrangements = "Earthing Arrangements: TT"
        Else
            newrow_db.EarthingArrangements = "Earthing Arrangements: " & If(db.EarthSysEffective = ElectricalOMCommon.db.EnumEarthSys.Upstream, main.ActiveSupply.EarthingSystemForPropertyGrid, db.EarthSysEffective.ToString)
        End If
        newrow_db.ConnectedFrom = db.SupplyFromPrefix
        newrow_db.Mounting = db.Mounting
        newrow_db.IPRating = db.IPRating

        ' faultIsLimited becomes True only when a current-limited value is returned. With the menu option
        ' unchecked it stays False. The peak then comes from RMStoPeak, using the board's Re and
        ' Xe with Xe scaled for the supply frequency.
        Dim Ipeak As Double = db.maxIsc
        Dim faultIsLimited As Boolean = False
        Dim limited_fauls_max As Double = 0
        Dim Desc As String = ""
        ' getLimitedFault is only consulted when the current-limiting menu option is checked.
        ' Otherwise limited_fauls_max stays 0 and faultIsLimited stays False.
        If main.ToolStripMenuItemCalcsUseCurrentLimiting.Checked Then
            limited_fauls_max = getLimitedFault(db.ActiveSupply, db, db.Parent, Ipeak, False, False, faultIsLimited, True, Desc, False, False)
        End If
        If faultIsLimited Then
            ' The limited value is in amps and is shown in kA to 2 decimals, for example 25437 A →
            ' 25.44.
            limited_fauls_max = System.Math.Round(limited_fauls_max / 1000, 2)
        Else
            limited_fauls_max = System.Math.Round(RMStoPeak(Ipeak, db.Re_circuit, db.Xe_circuit * db.ActiveSupply.FreqXMultiplier, db.DC) / 1000, 2)
        End If

        newrow_db.BoardRating = db.BoardRating
        newrow_db.peakF = limited_fauls_max
        ' The " (Limited)" suffix lets the report tell a current-limited peak apart from the
        ' RMStoPeak value.
        If faultIsLimited Then newrow_db.peakF &= " (Limited)"

        newrow_db.Isc_board = db.MaxFautlAtBoardForReport

        Dim isolIscR As Double = 0
        newrow_db.IsolIsc = ""
        ' BoardRMS1s and BoardFaultLevel are text, and each is shown only when it parses to a
        ' positive number. "50" and "105" give "RMS/1s: 50kA", a new line, then "Peak: 105kA". If
        ' only "105" parses, the field is just "Peak: 105kA" with no leading line break.
        If Double.TryParse(db.BoardRMS1s, isolIscR) AndAlso isolIscR > 0 Then
            newrow_db.IsolIsc = "RMS/1s: " & db.BoardRMS1s & "kA"
        End If
        isolIscR = 0
        If Double.TryParse(db.BoardFaultLevel, isolIscR) AndAlso isolIscR > 0 Then
            newrow_db.IsolIsc &= If(newrow_db.IsolIsc IsNot Nothing AndAlso newrow_db.IsolIsc.Length > 0, vbNewLine, "") & "Peak: " & db.BoardFaultLevel & "kA"
        End If
        newrow_db.ScheduleRef = db.DrawingNo
        newrow_db.Zs = CStr(myRound(db.ZsOnEarthFault, 4))

        newrow_db.kWhYear = CType(Math.Round(db.TotalkWhYear, 2), String)

        If db.use_isolating_switch Then
            newrow_db.IsolRating = db.isolating_switch_ampare
        End If
        newrow_db.PFC = db.MaxFautlAtBoardForReport
        newrow_db.DBIncomer = db.getIncomerProtectionDescriptionAll(True, True, True)

        newrow_db.SPD = db.getSPDDescription
        ' This runs after the columns above are set and before the row is added.
        ' ParentForSchedules is handed in as the upstream board.
        FillDbRowForSchedule(db, db.ParentForSchedules, newrow_db, with_incomers, main)

        ' The row is added here, but Phase, Voltage, Location and the later way counts are
        ' assigned afterwards. Those later writes still reach the table because newrow_db is the
        ' same DataRow object that was added.
        ChartsDataSet.DB.Rows.Add(newrow_db)
        Dim v_or_kv As String
        ' Single-phase AC at 230 V and 50 Hz gives "230V AC 50Hz" with SP&N, or the phase-to-phase
        ' label. DC gives "230V DC" with DC. Split phase replaces both with L1NL2 and the
        ' split-phase voltage text. The frequency is left out when there is no active supply.
        If db.type = 1 Then
            v_or_kv = "V AC " & If(db.ActiveSupply IsNot Nothing, CStr(db.ActiveSupply.Frequency) & "Hz", "")
            If db.DC Then
                v_or_kv = "V DC"
                newrow_db.Phase = "DC"
            Else
                If db.IsPhPh() Then
                    newrow_db.Phase = element.PhaseLabelPhPh(db)
                Else
                    newrow_db.Phase = "SP&N"
                End If
            End If
            newrow_db.Voltage = CStr(db.VoltsPhase) & v_or_kv
            If (Not db.DC) Then
                If db.IsSplitPhase Then
                    newrow_db.Phase = "L1NL2"
                    newrow_db.Voltage = db.SplitPhaseVoltsForSchedules & v_or_kv
                End If
            End If
        Else
            ' Three-phase with PhaseType 1 shows only the line voltage with TP, for example "400V
            ' AC 50Hz". Otherwise the line/phase pair is shown with TP&N, for example "400/230V AC
            ' 50Hz".
            If db.PhaseType = 1 Then
                newrow_db.Voltage = CStr(db.VoltsThreePhase) & "V AC " & If(db.ActiveSupply IsNot Nothing, CStr(db.ActiveSupply.Frequency) & "Hz", "")
                newrow_db.Phase = "TP"
            Else
                newrow_db.Voltage = CStr(db.VoltsThreePhase) & "/" & CStr(db.VoltsPhase) & "V AC " & If(db.ActiveSupply IsNot Nothing, CStr(db.ActiveSupply.Frequency) & "Hz", "")
                newrow_db.Phase = "TP&N"
            End If
        End If

        newrow_db.Location = db.PremisesSettings.PremisesTypeDescription

        newrow_db.spare_per = CStr(db.SpareLoadPercentage) & "%"

        ' The two-element limitediscs array, holding the limited and non-limited Isc, is passed
        ' into the scenario helpers below and also seeded here.
        Dim limitediscs(1) As Double
        Dim worst_case_Isc_s As String = "N/A"
        If iscsenarions Then

            Dim scs As Dictionary(Of String, ShortCircuitScenario) = main.ProjectData.GetScenarionsDic
            newrow_db.Scenarios = "N/A"

            Dim limited_max As Double = myRound(db.LimitedFaults_IscMax / 1000, 2)
            Dim nonlimited_max As Double = myRound(db.maxIscNonLimited / 1000, 2)
            Dim isc_scen As String = ""
            ' With non-limited 25.4 kA and limited 18.2 kA, the text is "25.4 (Limited:18.2)" and
            ' the array holds {limited, non-limited}. Otherwise both entries hold the non-limited
            ' value.
            If nonlimited_max > limited_max Then
                isc_scen = CStr(nonlimited_max) & " (Limited:" & CStr(limited_max) & ")"
                limitediscs = {db.LimitedFaults_IscMax, db.maxIscNonLimited}
            Else
                isc_scen = CStr(nonlimited_max)
                limitediscs = {db.maxIscNonLimited, db.maxIscNonLimited}
            End If
            newrow_db.IscScenario = isc_scen

            ' When both the project and the board have scenarios, the defaults are cleared, along
            ' with a new zeroed array. The board's two report helpers then build Scenarios,
            ' IscScenario, limitediscs and worst_case_Isc_s.
            If scs IsNot Nothing AndAlso scs.Count > 0 AndAlso db.IscScenarios IsNot Nothing AndAlso db.IscScenarios.Count > 0 Then

                newrow_db.Scenarios = ""
                newrow_db.IscScenario = ""
                worst_case_Isc_s = ""
                limitediscs = New Double(1) {}
                db.getIscScenarioStringForReport(scs, newrow_db.Scenarios)
                db.getIscScenarioIscEndForReport(scs, newrow_db.IscScenario, limitediscs, worst_case_Isc_s)

                ' For a switchboard group, the other boards' scenarios are written into the same
                ' row fields. Before each, _ParentForSchedules is set to the supply at the board's
                ' own index in Switchboards, which relies on Supplies and Switchboards being
                ' index-aligned. This changes state on those other boards.
                If TypeOf db.Tag Is SwitchBoardOM Then
                    Dim sw_group As SwitchBoardOM = DirectCast(db.Tag, SwitchBoardOM)
                    For Each circ As SwitchBoardOM In sw_group.Switchboards
                        If circ.TreeNode Is db Then Continue For
                        DirectCast(circ.TreeNode, db)._ParentForSchedules = circ.Supplies(circ.Switchboards.IndexOf(circ)).TreeNode
                        If DirectCast(circ.TreeNode, db).IscScenarios IsNot Nothing AndAlso DirectCast(circ.TreeNode, db).IscScenarios.Count > 0 Then

                            DirectCast(circ.TreeNode, db).getIscScenarioStringForReport(scs, newrow_db.Scenarios)
                            DirectCast(circ.TreeNode, db).getIscScenarioIscEndForReport(scs, newrow_db.IscScenario, limitediscs, worst_case_Isc_s)
                        End If
                    Next
                End If
            End If
            ' worst_case_Isc_s stays "N/A" unless scenarios were built, and it is later passed to
            ' every ELEMENT row.
            newrow_db.WorstCaseIsc = worst_case_Isc_s
        End If

        ' Incomer rows are produced only for switchboards that are not of kind "103" and are not
        ' busbar trunking systems or sections.
        If with_incomers AndAlso db.isSwitchboard AndAlso db.kind <> "103" AndAlso Not db.BusBarTrunkingSystem AndAlso Not db.BusBarTrunkingSection Then
            Dim sw As SwitchBoardOM = TryCast(db.Tag, SwitchBoardOM)
            If sw IsNot Nothing Then
                For Each circ As CircuitOM In sw.Switchboards
                    If circ.TreeNode Is db Then Continue For
                    ' The incomer caption is chosen in priority order: parallel supply counts
                    ' above 1, then membership in ParallelSwitches, then a coupled non-central
                    ' section, then a plain incomer. It is overwritten on each iteration, so the
                    ' last incomer's caption is what remains.
                    If db.ParallelSuppliesCount > 1 OrElse db.ParallelNonIdenticalSuppliesCount > 1 Then
                        newrow_db.incomer = "Parallel incomer"
                    ElseIf db.ParallelSwitches.Contains(DirectCast(circ.TreeNode, db)) Then
                        newrow_db.incomer = "Parallel incomer"
                    ElseIf TypeOf circ Is SwitchBoardOM AndAlso DirectCast(circ, SwitchBoardOM).IsCoupled AndAlso Not DirectCast(circ, SwitchBoardOM)._is_central Then
                        newrow_db.incomer = "Main Coupler Section"
                    Else
                        newrow_db.incomer = "Incomer"
                    End If
                    If db.type <> 1 Then
                        ' don't add incomer rows for single phase
                        Dim newrowfeeders As BoardScheduleDataSet.DB_FeedersRow = ChartsDataSet.DB_Feeders.NewDB_FeedersRow
                        ' The feeder cable is the supply at the same index as the incomer in
                        ' Switchboards.
                        Dim feeder_cable = DirectCast(circ, SwitchBoardOM).Supplies(sw.Switchboards.IndexOf(circ)).TreeNode
                        ' With rectifiers in parallel, the board itself is passed as the source in
                        ' place of each incomer's board.
                        If db.RectifiersInParallel > 1 Then
                            FillDbRowForScheduleFeeders(db, feeder_cable, newrowfeeders, db, main)
                        Else
                            FillDbRowForScheduleFeeders(DirectCast(circ.TreeNode, db), feeder_cable, newrowfeeders, db, main)
                        End If

                        ChartsDataSet.DB_Feeders.Rows.Add(newrowfeeders)
                    End If
                Next
            End If
        End If

        ' real_parralel_count is a running total passed to each ELEMENT row. Auto-node spares add
        ' 1 each. Switchboard-occupied spares that are skipped add 1/db.type, so on a three-phase
        ' board three such ways add up to 1.
        Dim real_parralel_count As Double = 0
        Dim node_list As New List(Of ElectricalOMCommon.Tree.TreeNode)
        ' node_list receives the board's circuit nodes, and their order is the order of the
        ' ELEMENT rows.
        db.SetNodes(db, node_list, True, Nothing)
        Dim _spare_1phase As Integer = 0
        Dim _spare_3phase As Integer = 0
        Dim _spare_total As Integer = 0
        Dim _total As Integer = 0

        For Each nod In node_list
            If TypeOf nod Is element Then
                Dim add_parallel As Boolean = False
                Dim add As Boolean = True
                Dim is_auto_node_not_switchboard_occupied As Boolean = False
                Dim el As element = CType(nod, element)
                ' _total counts ways by element type. Two three-phase circuits and one
                ' single-phase circuit give 3+3+1 = 7.
                _total += el.type
                ' Free spare nodes count as empty ways. Spare-type ELEMENT_ circuits that are not
                ' SPDs count as spare ways, split by phase.
                If TypeOf nod Is spare AndAlso Not DirectCast(nod, spare).OccupiedBySwitchboard Then
                    _spare_total += 1
                ElseIf el.Name.StartsWith("ELEMENT_") AndAlso el.TypeElement.IsSpare AndAlso Not el.SPD Then
                    If el.type = 3 Then
                        _spare_3phase += 1
                    Else
                        _spare_1phase += 1
                    End If
                End If

                ' An auto-node spare taken by a parallel board is filled with a Nothing element.
                ' Otherwise the row shows the switchboard's own tree node and is flagged.
                If TypeOf nod Is spare AndAlso CType(nod, spare)._auto_node Then
                    If CType(nod, spare).OccupiedParallelDB IsNot Nothing Then
                        el = Nothing
                        real_parralel_count += 1
                    Else
                        el = CType(nod, spare).Switchboard.Treenode
                        is_auto_node_not_switchboard_occupied = True
                        real_parralel_count += 1
                    End If
                ElseIf TypeOf nod Is spare AndAlso CType(nod, spare).OccupiedBySwitchboard Then
                    el = CType(nod, spare).Switchboard.Treenode
                    If el.type = 3 AndAlso CType(nod, element).Color = Color.Sienna Then
                        Dim parent_sw_spare As db = DirectCast(DirectCast(DirectCast(nod, spare).Switchboard, SwitchBoardOM).ActiveSwitchboard, CircuitOM).TreeNode

                        If parent_sw_spare.ParallelSwitches.Contains(el) Then
                            el = parent_sw_spare
                        Else
                            is_auto_node_not_switchboard_occupied = True
                        End If
                    Else
                        real_parralel_count += 1 / db.type
                        add = False
                    End If
                ElseIf TypeOf el Is db AndAlso db.isSwitchboard Then
                    If DirectCast(el, db).ParallelSwitchesCount > 0 Then
                    End If

                End If

                If add Then
                    Dim newrowE As BoardScheduleDataSet.ELEMENTRow = ChartsDataSet.Tables("ELEMENT").NewRow
                    FillElementRowForSchedule(newrowE, el, db, real_parralel_count, is_auto_node_not_switchboard_occupied, main, energyLoss, worst_case_Isc_s)
                    If add_parallel Then
                        newrowE.Description &= vbNewLine & "(Parallel)"
                    End If
                    ' Switchboard rows are left out of energy-loss and scenario reports. All other
                    ' rows are still added (the node kind name switchboard is the board kind's).
                    Dim is_switchboard As Boolean = el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.switchboard AndAlso CType(el, db).isSwitchboard
                    If Not energyLoss OrElse Not is_switchboard Then
                        If Not iscsenarions OrElse Not is_switchboard Then
                            ChartsDataSet.ELEMENT.Rows.Add(newrowE)
                        End If
                    End If
                End If
            End If
        Next

        ' For energy-loss reports, the board itself becomes the first ELEMENT row. The totals are
        ' divided by 1000 and rounded to 4 decimals, for example 12345.678 → 12.3457.
        If energyLoss Then
            Dim newrowB As BoardScheduleDataSet.ELEMENTRow = CType(ChartsDataSet.Tables("ELEMENT").NewRow, BoardScheduleDataSet.ELEMENTRow)
            FillElementRowForSchedule(newrowB, db, db, real_parralel_count, False, main, energyLoss, worst_case_Isc_s)
            ChartsDataSet.ELEMENT.Rows.InsertAt(newrowB, 0)

            newrow_db.TotalEnergyIb = System.Math.Round(db.getTotalEnergyIb / 1000, 4)
            newrow_db.TotalEnergyFull = System.Math.Round(db.getTotalEnergyFull / 1000, 4)
        Else
            newrow_db.TotalEnergyIb = ""
            newrow_db.TotalEnergyIb = ""
        End If

        ' TotalWays comes from the "Total" entry of getWaySpareSpaceDetails. Three-phase boards
        ' split spare ways by phase, so 2 and 3 give "3Ph: 2 , 1Ph: 3".
        If db.type = 3 Then
            newrow_db.TotalWays = db.getWaySpareSpaceDetails()("Total")
            newrow_db.SpareWays = "3Ph: " & CStr(_spare_3phase) & " , 1Ph: " & CStr(_spare_1phase)
        Else
            newrow_db.TotalWays = db.getWaySpareSpaceDetails()("Total")
            newrow_db.SpareWays = CStr(_spare_1phase)
        End If

        ' The zero check keeps the percentage from dividing by zero. With 4 free spares out of 20
        ' ways, EmptyWays reads "1Ph: 4 (20%)". Math.Round rounds halves to even, so 12.5% shows
        ' as 12%.
        If _total = 0 Then
            newrow_db.EmptyWays = "0"
        Else
            newrow_db.EmptyWays = "1Ph: " & CStr(_spare_total) & " (" & CStr(Math.Round(100 * _spare_total / _total)) & "%)"
        End If
        newrow_db.Switchboard = db.isSwitchboard

        If energyLoss AndAlso ChartsDataSet.ELEMENT.Rows.Count = 0 Then
            Return Nothing
        Else
            Return ChartsDataSet
        End If

    End Function


#End Region

#End Region

End Module
