' Builds the typed data set behind a supply report. It holds one header row, one labels row and
' one supply row, plus one load row per qualifying board when a maximum-demand report is wanted.
' Captions are chosen field by field: first the report-language enum is checked for Polish (and
' Turkish in the header), then the module-level lang value for English, and otherwise the Greek
' text is used. Figures come from the supply object and from the main board passed in. Most
' numbers go through myRound before storage, and multi-line cells are built by joining values with
' vbNewLine so the report prints them stacked. When exporting to Excel with a board in
' db_from_excel, that board stands in for maindb from the earth-fault impedance onward.
Imports SchematicsVDF.MiviTro.Advanced.Primitives
Imports MiviTro.Generics
Imports System.Data
Imports System.ComponentModel


Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.Professional.Utilities
Imports ElectricalOMCommon

Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraEditors
Imports System.Math
Imports ElectricalOMCommon.GlobalData
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports CustomVDFObjects
Imports DevExpress.XtraEditors.ButtonsPanelControl
Imports MiviTro.Professional.ComponentModel
Imports System.Security.Cryptography
Imports MiviTro.Professional.Dependencies


Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' Returns Nothing, without building anything, when main has no active supply, even though
    ''' every value below is read from the supply argument. admd switches the title to maximum
    ''' demand and adds the DBLoads rows. Excel drops the load-type suffix from board names and lets
    ''' db_from_excel replace maindb. From the earth-fault impedance onward maindb is dereferenced
    ''' with no null check, so a board must be available to get past that point.
    ''' </summary>
    Friend Function GetActiveSupplyReportDataSet(ByVal main As main, ByVal supply As ElectricalOMCommon.supply, ByVal maindb As db, Optional ByVal admd As Boolean = False, Optional ByVal Excel As Boolean = False, Optional db_from_excel As db = Nothing) As DataSet
        If main.ActiveSupply Is Nothing Then Return Nothing
        Dim ds As New ActiveSupplyDataSet
        Dim description As String = supply.Text

        ' Only the header captions have a Turkish branch; if none of the three language tests
        ' match, the caption fields keep whatever the new row holds by default.
        Dim TopFrameRow As ActiveSupplyDataSet.TopFrameRow = ds.TopFrame.NewTopFrameRow
        If (main.getLangReport = main.EnumLangReport.Turkish) Then
            TopFrameRow.Label_Date = "Tarih"
            TopFrameRow.Label_Office = "Şirket"
            TopFrameRow.Label_Engineer = "Tasarımcı"
            TopFrameRow.Label_Scenario = "Senaryo"

        ElseIf (main.getLangReport = main.EnumLangReport.Polish) Then
            TopFrameRow.Label_Date = "Data"
            TopFrameRow.Label_Office = "Firma"
            TopFrameRow.Label_Engineer = "Projektant"
            TopFrameRow.Label_Scenario = "Scenariusz"


        ElseIf lang = "_en" Then
            TopFrameRow.Label_Date = "Date"
            TopFrameRow.Label_Office = "Company"
            TopFrameRow.Label_Engineer = "Designer"
            TopFrameRow.Label_Scenario = "Scenario"

        End If


        ' The main-supply title is set first and replaced when admd is true, so a maximum-demand
        ' report shows only its own title.
        TopFrameRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.MainSupply) & " report"
        If admd Then
            TopFrameRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.MaximumDemand) & " report"
        End If

        ' Header values are read straight from the project-info controls on the options form, so
        ' the report shows whatever is entered there at call time; the date uses the current
        ' culture's short date format.
        TopFrameRow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        TopFrameRow.Office = main.Options.ProjectInfoControl1.getFirmOffice
        TopFrameRow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        TopFrameRow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        TopFrameRow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        TopFrameRow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        TopFrameRow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        ds.TopFrame.Rows.Add(TopFrameRow)

        ' The labels row carries the file path, the licence text for the active regulation, a
        ' project block and the report name used by the report footer or captions.
        Dim LabelsRow As ActiveSupplyDataSet.LabelsRow = CType(ds.Labels.NewRow, ActiveSupplyDataSet.LabelsRow)
        With LabelsRow
            .File_label = main.FILENAME_PATH
            .License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)
            ' The client caption starts as the Greek text and is replaced only for Polish or
            ' English; the project label becomes the project title, a line break, this caption and
            ' the client details.
            Dim s As String = "Πελάτης: "
            If main.getLangReport = main.EnumLangReport.Polish Then
                s = "Klient: "
            ElseIf lang = "_en" Then
                s = "Client: "
            End If
            .Project_label = _ProjectData(main).ProjectInfo.Title & vbNewLine & s & _ProjectData(main).ProjectInfo.GetClientDetail(True)
            .Report_label = reportview.ReportDescription(reportview.EnumReportType.MainSupply)
            ds.Labels.Rows.Add(LabelsRow)
        End With

        ' The supply row is fetched by the table name "supply" and cast to the typed row, so the
        ' table name must match the data set schema.
        Dim row As ActiveSupplyDataSet.supplyRow = CType(ds.Tables("supply").NewRow, ActiveSupplyDataSet.supplyRow)
        With row
            .notes_for_earthing = supply.NotesForEarthing
            ' For a DC transformer supply the conductor captions become L+ and L- with L2 and L3
            ' blank; otherwise the user's phase names and N are used.
            If supply._TransformerDC Then
                .L1_TXT = "L+"
                .L2_TXT = ""
                .L3_TXT = ""
                .N_TXT = "L-"
            Else
                .L1_TXT = main.UserL1Txt
                .L2_TXT = main.UserL2Txt
                .L3_TXT = main.UserL3Txt
                .N_TXT = "N"
            End If
            ' With a bonding conductor the cell holds its cross-section, followed by the element
            ' text in parentheses for IEC-family regulations; without one it reads N/A.
            If (supply.useBondingConductor) Then
                .main_bonding = supply.BondingConductor_CSA
                If GlobalData.IsIECFamily Then
                    .main_bonding &= " (" & supply.getBondingElText & ")"
                End If
            Else
                .main_bonding = "N/A"
            End If
            If lang = "_en" Then
                .main_bonding_label = "Main bonding conductor (mm²)"
            Else
                .main_bonding_label = "Κύρια ισοδυναμική γεφύρωση (mm²)"
            End If

            ' Description and its caption are set through the row indexer by column name rather
            ' than through typed properties.
            .Item("description") = description
            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .Item("description_label") = "Opis"
                .title1_label = "Szczegóły dostawy"
            ElseIf lang = "_en" Then
                .Item("description_label") = "Description"
                .title1_label = "Supply details"
            Else
                .Item("description_label") = "Περιγραφή"
                .title1_label = "Λεπτομέρειες πηγής"
            End If

            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .supply_method_label = "Metoda dostawy"
            ElseIf lang = "_en" Then
                .supply_method_label = "Supply method"
            Else
                .supply_method_label = "Μέθοδος τροφοδοσίας"
            End If
            .supply_method = supply._description

            ' Zero counts are lifted to one so the combined count below never drops a term. For
            ' example, 2 identical and 0 non-identical sources give 2 + 1 - 1 = 2; 2 and 3 give 2
            ' + 3 - 1 = 4.
            Dim RSC As Integer = supply.RunningParallelSourcesCount
            If RSC = 0 Then RSC = 1
            Dim RSC_ni As Integer = supply.RunningParallelNonIndenticalSourcesCount
            If RSC_ni = 0 Then RSC_ni = 1
            ' When sources run in parallel, a second line is added to the method text. The label
            ' also gets a line break so both cells keep the same number of lines.
            If supply.RunningParallelSourcesCount > 1 OrElse supply.RunningParallelNonIndenticalSourcesCount > 1 Then
                If (main.getLangReport = main.EnumLangReport.Polish) Then
                    .supply_method &= vbNewLine & "Równoległa praca " & RSC + RSC_ni - 1 & " źródeł"
                ElseIf lang = "_en" Then
                    .supply_method &= vbNewLine & "Parallel operation of " & RSC + RSC_ni - 1 & " sources"
                Else
                    .supply_method &= vbNewLine & "Παράλληλη λειτουργία " & RSC + RSC_ni - 1 & " sources"
                End If
                .supply_method_label &= vbNewLine
            End If
            ' For AC supplies with full fault calculation and a method index of 3 or more, the
            ' text lists this supply as name@kVA. It then lists each parallel source from both
            ' lists, skipping the supply itself so it is not counted twice.
            If Not supply._TransformerDC AndAlso Not supply.SimplifiedFaults AndAlso supply.VELROTEC_supply_method_index >= 3 Then
                .supply_method &= " " & supply.Text & "@" & supply.TransformerKVA & "kVA"
                If supply.RunningParallelSourcesCount > 1 OrElse supply.RunningParallelNonIndenticalSourcesCount > 1 Then
                    If Not supply._RunningParallelSources Is Nothing Then
                        For Each s In supply._RunningParallelSources
                            If s Is supply Then Continue For
                            .supply_method &= " + " & s.Text & "@" & s.TransformerKVA & "kVA"
                        Next
                    End If
                    If Not supply._RunningParallelSourcesNonIdentical Is Nothing Then
                        For Each s In supply._RunningParallelSourcesNonIdentical
                            If s Is supply Then Continue For
                            .supply_method &= " + " & s.Text & "@" & s.TransformerKVA & "kVA"
                        Next
                    End If
                End If
            End If
            ' A load-capacity line is added only for a single AC supply not running in parallel.
            ' With method index 4 it is followed by the cooling class when TxClass is non-empty.
            If Not supply.RunningParallelSourcesCount > 1 AndAlso Not supply.RunningParallelNonIndenticalSourcesCount > 1 AndAlso Not supply._TransformerDC Then
                If supply._VELROTEC_supply_method_index = 4 Then
                    .supply_method &= vbNewLine & "Load capacity: " & supply.LoadKVA & "kVA"
                    If Not supply.TxClass Is Nothing AndAlso supply.TxClass.Length > 0 Then
                        .supply_method &= " - Cooling class: " & supply.TxClass
                    End If
                Else
                    .supply_method &= vbNewLine & "Load capacity: " & supply.LoadKVA & "kVA"
                End If
            End If

            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .phase_voltage_label = "Faza/Napięcie"
            ElseIf lang = "_en" Then
                .phase_voltage_label = "Phase/Voltage"
            Else
                .phase_voltage_label = "Φάσεις/Τάση"
            End If
            ' The phase text is chosen in order: type 3 gives three-phase, then DC, then
            ' split-phase (voltage only), and everything else is single-phase. Only English or
            ' Greek wording is produced here.
            If supply.type = 3 Then
                If lang = "_en" Then
                    .phase_voltage = "Three-phase " & supply.VoltageText
                Else
                    .phase_voltage = "Τριφασική " & supply.VoltageText
                End If
            ElseIf supply._TransformerDC Then
                .phase_voltage = "DC " & supply.VoltageText
            ElseIf supply.IsSplitPhase Then
                .phase_voltage = supply.VoltageText
            Else
                If lang = "_en" Then
                    .phase_voltage = "Single-phase " & supply.VoltageText
                Else
                    .phase_voltage = "Μονοφασική " & supply.VoltageText
                End If
            End If

            'Touch
            Dim TouchVoltage As Double = 50
            ' Touch voltage defaults to 50, drops to 25 when the premises setting asks for it, and
            ' is replaced below by the board's own value whenever maindb is given.
            If supply.PremisesSettings.TouchVoltageSetting = ElectricalOMCommon.PremisesSettings.EnumTouchVoltage.TV_25 Then
                TouchVoltage = 25
            End If
            'RCD
            Dim RCD As Double = 0
            ' The residual-current rating comes from the board's RCD when one is used, otherwise
            ' from its short-circuit device. RCD stays 0 when there is no board.
            If Not maindb Is Nothing Then
                TouchVoltage = maindb.touchVolts
                If maindb.use_rcd Then
                    RCD = maindb.IDn_RCD
                Else
                    RCD = maindb.DeviceInSC.IDn_RCD(maindb.DeviceSettings)
                End If
            End If
            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .earthing_system_label = "System uziemienia"
            ElseIf lang = "_en" Then
                .earthing_system_label = "Earthing system"
            Else
                .earthing_system_label = "Σύστημα γείωσης"
            End If
            Dim _earthing_system As String = supply.systima_paroxis_description
            ' Only earthing index 1 (the arrangement labelled TT for tails further down) gets
            ' electrode advice. Any other index shows the plain earthing description.
            If supply.systima_paroxis_index = 1 Then
                If RCD > 0 Then
                    ' The limit 1000 * TouchVoltage / RCD is capped at 200 Ω. For example, 50 and
                    ' 30 give 1666.67, so the fixed 200 Ω text is shown; 50 and 300 give 166.67,
                    ' which is printed rounded to two places.
                    If ((1000 * TouchVoltage / RCD) > 200) Then
                        If (main.getLangReport = main.EnumLangReport.Polish) Then
                            .earthing_system = _earthing_system & ". Zaleca się, aby elektroda miała opór (Re) wynoszący " & supply.Ra & "Ω lub mniej" & vbNewLine &
                           "(Maksymalny zalecany RA = Re + R2 : 200Ω)"
                        ElseIf lang = "_en" Then
                            .earthing_system = _earthing_system & ". The electrode is recommended to have a resistance (Re) of " & supply.Ra & "Ω or less" & vbNewLine &
                          "(Maximum recommended RA = Re + R2 : 200Ω)"
                        Else
                            .earthing_system = _earthing_system & " με προτεινόμενη αντίσταση ηλεκτροδίου γείωσης (Re): " & supply.Ra & "Ω ή μικρότερη" & vbNewLine &
                                "(Μέγιστη επιτρεπόμενη αντίσταση RA = Re + R2 : 200Ω)"
                        End If
                    Else
                        If (main.getLangReport = main.EnumLangReport.Polish) Then
                            .earthing_system = _earthing_system & ". Zaleca się, aby elektroda miała opór (Re) wynoszący " & supply.Ra & "Ω lub mniej" & vbNewLine &
                           "(Maksymalny zalecany RA = Re + R2 : " & myRound(1000 * TouchVoltage / RCD, 2) & "Ω)"
                        ElseIf lang = "_en" Then
                            .earthing_system = _earthing_system & ". The electrode is recommended to have a resistance (Re) of " & supply.Ra & "Ω or less" & vbNewLine &
                          "(Maximum recommended RA = Re + R2 : " & myRound(1000 * TouchVoltage / RCD, 2) & "Ω)"
                        Else
                            .earthing_system = _earthing_system & " με προτεινόμενη αντίσταση ηλεκτροδίου γείωσης (Re): " & supply.Ra & "Ω ή μικρότερη" & vbNewLine &
                                "(Μέγιστη επιτρεπόμενη αντίσταση RA = Re + R2 : " & myRound(1000 * TouchVoltage / RCD, 2) & "Ω)"
                        End If
                    End If
                Else
                    ' With no residual-current rating only the recommended electrode resistance is
                    ' given, without the RA line, and the text ends with a trailing line break.
                    If (main.getLangReport = main.EnumLangReport.Polish) Then
                        .earthing_system = _earthing_system & ". Zaleca się, aby elektroda miała opór wynoszący " & supply.Ra & "Ω lub mniej" & vbNewLine
                    ElseIf lang = "_en" Then
                        .earthing_system = _earthing_system & ". The electrode is recommended to have a resistance of " & supply.Ra & "Ω or less" & vbNewLine
                    Else
                        .earthing_system = _earthing_system & " με προτεινόμενη αντίσταση ηλεκτροδίου γείωσης " & supply.Ra & "Ω ή μικρότερη" & vbNewLine
                    End If
                End If
            Else
                .earthing_system = _earthing_system
            End If

            ' Voltage factors default to 1. The 1.1 option takes precedence over 1.05 when both
            ' boxes are ticked, and cmin becomes 0.95 independently.
            Dim cMin_default As Double = 1
            Dim cMax_default As Double = 1

            If main.Options.CheckBoxCmax.Checked Then
                cMax_default = 1.1
            ElseIf main.Options.CheckBoxCmax105.Checked Then
                cMax_default = 1.05
            End If
            If main.Options.CheckBoxCmin.Checked Then cMin_default = 0.95

            ' Without a board, the maximum fault is imax1 scaled by cmax. With a board, its
            ' NonLimitedIscMaxStartingPoint is divided by 1000 and cmax is not applied.
            Dim _maxIsc As Double = If(maindb Is Nothing, supply.imax1 * cMax_default, maindb.NonLimitedIscMaxStartingPoint / 1000)
            ' The minimum fault is the smaller of the three-phase value and the phase-to-neutral
            ' value (or the earth value when imax1n is 0), scaled by cmin. For example, imax1 10,
            ' imax1n 0, imax2 8 and cmin 0.95 give 7.6.
            Dim _minIsc As Double = Math.Min(supply.imax1, If(supply.imax1n = 0, supply.imax2, supply.imax1n)) * cMin_default


            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .MinMax_Fault_label = "Poziomy minimalnego/maksymalnego zwarcia"
            Else
                .MinMax_Fault_label = "Min/Max Fault levels"
            End If

            ' RE is appended to every fault caption and stays empty here, so the captions carry no
            ' suffix.
            Dim RE As String = ""

            ' With parallel sources and a board, the caption switches to the all-sources wording
            ' and each limit becomes the larger of the supply figure and the board total. For
            ' example, 12 and maxIsc 18000 give 18.
            If supply.RunningParallelSourcesCount > 1 OrElse supply.RunningParallelNonIndenticalSourcesCount > 1 Then
                If (maindb IsNot Nothing) Then
                    If (main.getLangReport = main.EnumLangReport.Polish) Then
                        .MinMax_Fault_label = "Całkowity poziom minimalnego/maksymalnego zwarcia uwzględniający wkład ze wszystkich źródeł"
                    Else
                        .MinMax_Fault_label = "Total Min/Max fault level considering the contribution from all sources"
                    End If
                    _maxIsc = Math.Max(maindb.maxIsc / 1000, _maxIsc)
                    _minIsc = Math.Max(maindb.minIsc / 1000, _minIsc)
                End If
            End If

            ' A single-phase supply (type 1) labels its first fault line as a 1Ph fault; every
            ' other type uses the symmetrical three-phase caption.
            If (supply.type = 1) Then
                If (main.getLangReport = main.EnumLangReport.Polish) Then
                    .fault_current_3ph_label = "Przewidywane zwarcie 1-fazowe" & RE
                ElseIf lang = "_en" Then
                    .fault_current_3ph_label = "Prospective 1Ph fault" & RE
                Else
                    .fault_current_3ph_label = "Αναμενόμενη 1Ph βλάβη" & RE
                End If
            Else
                If (main.getLangReport = main.EnumLangReport.Polish) Then
                    .fault_current_3ph_label = "Przewidywane symetryczne zwarcie 3-fazowe" & RE
                ElseIf lang = "_en" Then
                    .fault_current_3ph_label = "Prospective symmetrical 3Ph fault" & RE
                Else
                    .fault_current_3ph_label = "Αναμενόμενη συμμετρική 3Ph βλάβη" & RE
                End If
            End If

            ' Impedances are the magnitude of R and X. For example, R 0.03 and X 0.04 give 0.05.
            ' The three-phase line always uses the circuit loop and imax1.
            .Isc3ph = myRound(supply.imax1, 4)
            .Ze3ph = myRound(Math.Sqrt(supply.Re_circuit * supply.Re_circuit + supply.Xe_circuit * supply.Xe_circuit), 4)
            .pf3ph = myRound(supply.pf1, 4)
            .isc_max = myRound(_maxIsc, 4)
            .isc_min = myRound(_minIsc, 4)

            ' The voltage factors are stored unrounded so the report shows the exact values
            ' applied above.
            .cmax = cMax_default
            .cmin = cMin_default

            ' The second fault caption is DC-specific for a DC transformer supply and
            ' phase-to-neutral otherwise.
            If supply._TransformerDC Then
                If (main.getLangReport = main.EnumLangReport.Polish) Then
                    .fault_current_1ph_label = "Przewidywane zwarcie DC" & RE
                ElseIf lang = "_en" Then
                    .fault_current_1ph_label = "Prospective fault DC" & RE
                Else
                    .fault_current_1ph_label = "Αναμενόμενη βλάβη DC" & RE
                End If
            Else
                If (main.getLangReport = main.EnumLangReport.Polish) Then
                    .fault_current_1ph_label = "Przewidywane zwarcie Faza do N" & RE
                ElseIf lang = "_en" Then
                    .fault_current_1ph_label = "Prospective Ph to N fault" & RE
                Else
                    .fault_current_1ph_label = "Αναμενόμενη βλάβη φάσης ουδετέρου" & RE
                End If
            End If

            ' A single-phase supply repeats the circuit-loop figures. Otherwise a zero imax1n
            ' falls back to the earth loop and imax2, and a non-zero one uses the phase-to-neutral
            ' loop. Power factor is "-" for DC.
            If (supply.type = 1) Then
                .Isc1ph = myRound(supply.imax1, 4)
                .Ze1ph = myRound(Math.Sqrt(supply.Re_circuit * supply.Re_circuit + supply.Xe_circuit * supply.Xe_circuit), 4)
                If supply._TransformerDC Then
                    .pf1ph = "-"
                Else
                    .pf1ph = myRound(supply.pf1, 4)
                End If
            Else
                If supply.imax1n = 0 Then
                    .Isc1ph = myRound(supply.imax2, 4)
                    .Ze1ph = myRound(Math.Sqrt(supply.Re_earth * supply.Re_earth + supply.Xe_earth * supply.Xe_earth), 4)
                    If supply._TransformerDC Then
                        .pf1ph = "-"
                    Else
                        .pf1ph = myRound(supply.pf2, 4)
                    End If
                Else
                    .Isc1ph = myRound(supply.imax1n, 4)
                    .Ze1ph = myRound(Math.Sqrt(supply.Rpn_circuit * supply.Rpn_circuit + supply.Xpn_circuit * supply.Xpn_circuit), 4)
                    If supply._TransformerDC Then
                        .pf1ph = "-"
                    Else
                        .pf1ph = myRound(supply.pf1n, 4)
                    End If
                End If
            End If
            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .earth_fault_label = "Przewidywane zwarcie ziemi" & RE
            ElseIf lang = "_en" Then
                .earth_fault_label = "Prospective earth fault" & RE
            Else
                .earth_fault_label = "Αναμενόμενη βλάβη προς τη γη" & RE
            End If
            ' From here on maindb refers to the Excel board when one was given, so Ze, protection,
            ' cable and load figures all come from it.
            If Excel AndAlso Not db_from_excel Is Nothing Then
                maindb = db_from_excel
            End If
            ' The earth-fault current and power factor come from the supply, while Ze is computed
            ' from the board's earth resistance and reactance.
            .Ief = myRound(supply.imax2, 4)
            .Ze = myRound(Math.Sqrt(maindb.Re_earth * maindb.Re_earth + maindb.Xe_earth * maindb.Xe_earth), 4)
            .pfef = myRound(supply.pf2, 4)
            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .Re_label = "Opór elektrody uziemiającej (Ω)"
                .earthing_conductor_Z_CSA_label = "Przewód uziemiający (mm²)"
                .earth_fault_settings_label = "Ustawienia uziemienia"
            ElseIf lang = "_en" Then
                .Re_label = "Earthing electrode resistance (Ω)"
                .earthing_conductor_Z_CSA_label = "Earthing conductor (mm²)"
                .earth_fault_settings_label = "Earthing arrangements"
            Else
                .Re_label = "Αντίσταση ηλεκτροδίου γείωσης (Ω)"
                .earthing_conductor_Z_CSA_label = "Αγωγός γείωσης (mm²)"
                .earth_fault_settings_label = "Ρυθμίσεις γείωσης"
            End If
            .Re = supply.Ra
            .earthing_conductor_Z_CSA = "-"
            ' The earthing-conductor cell stays "-" unless an earthing conductor is used, in which
            ' case it reads parallel count x cross-section.
            If supply.useEarthingConductor Then
                .earthing_conductor_Z_CSA = supply.CableSelectionEartingConductor.Parallel & "x" & supply.CableSelectionEartingConductor.S
            End If

            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .voltage_drop_limit_label = "Limit spadku napięcia"
            ElseIf lang = "_en" Then
                .voltage_drop_limit_label = "Voltage drop limit"
            Else
                .voltage_drop_limit_label = "Όριο πτώσης τάσης"
            End If
            .voltage_drop_limit = supply.VoltageDropLimitSetting

            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .premises_label = "Rodzaj pomieszczenia"
            ElseIf lang = "_en" Then
                .premises_label = "Premises type"
            Else
                .premises_label = "Είδος υποστατικού"
            End If
            .premises = supply.PremisesSettings.PremisesTypeDescription

            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .pd_suppler_label = "Ochrona przez dostawcę"
                .main_pd_label = "Główne urządzenie ochronne"
            ElseIf lang = "_en" Then
                .pd_suppler_label = "Protection by supplier"
                .main_pd_label = "Main protective device"
            Else
                .pd_suppler_label = "Προστασία από τον πάροχο"
                .main_pd_label = "Κεντρικό μέσο προστασίας"
            End If

            ' Supplier protection prefers the EAC device. The HV device is used only for method
            ' index 4 on a three-phase supply, and " - " otherwise.
            If supply.UseEACProtection Then
                .pd_supplier = supply.EACProtectionDeviceIn.getShortDescription(supply.EACdeviceSettings, supply.EACProtectionDevicePoles, supply.ParallelProtection, False, False, Nothing, True, False, True, Nothing, False, Nothing, False)
            ElseIf supply.UseHVProtection AndAlso supply.VELROTEC_supply_method_index = 4 AndAlso supply.type = 3 Then
                .pd_supplier = supply.HVProtectionDeviceIn.getShortDescription(supply.HVdeviceSettings, supply.HVProtectionDevicePoles, supply.HVParallelProtection, False, False, Nothing, True, False, True, Nothing, False, Nothing, False)
            Else
                .pd_supplier = " - "
            End If

            ' The incomer's description is used when the board has an incomer and no CPD;
            ' otherwise the board's own protection description is used.
            If Not maindb.useCPD AndAlso maindb.useIncomerSC Then
                .main_pd = maindb.getIncomerProtectionDescriptionAll(True, True, True)
            Else
                .main_pd = maindb.getProtectionDescriptionAll(True, True)
            End If

            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .main_cable_label = "Główny przewód"
            ElseIf lang = "_en" Then
                .main_cable_label = "Main conductor"
            Else
                .main_cable_label = "Κεντρικός αγωγός"
            End If
            ' The cable caption gets a TT tails note only when the board is tails and the earthing
            ' index is 1.
            If maindb.IsTails AndAlso supply.systima_paroxis_index = 1 Then
                .main_cable_label &= " (TT Tails)"
            End If

            ' The cable cell is the symbol, a line break, the short description, then a localized
            ' length caption. The same length is passed for both length arguments, followed by any
            ' allowance text.
            .main_cable = maindb._CableSymbolization & vbNewLine & maindb.CableShortDiscription
            If (main.getLangReport = main.EnumLangReport.Turkish) Then
                .main_cable &= " Uzunluk: " & element.ReportLengthText(maindb.length, maindb.length, False) & maindb.LengthAllowanceText
            ElseIf (main.getLangReport = main.EnumLangReport.Polish) Then
                .main_cable &= " Długość: " & element.ReportLengthText(maindb.length, maindb.length, False) & maindb.LengthAllowanceText
            ElseIf lang = "_en" Then
                .main_cable &= " Length: " & element.ReportLengthText(maindb.length, maindb.length, False) & maindb.LengthAllowanceText
            Else
                .main_cable &= " Μήκος: " & element.ReportLengthText(maindb.length, maindb.length, False) & maindb.LengthAllowanceText
            End If
            ' A hidden conductor blanks both caption and value after they were built, so this
            ' check must stay after the text above.
            If maindb.HideConductor Then
                .main_cable_label = "-"
                .main_cable = "-"
            End If

            If (main.getLangReport = main.EnumLangReport.Polish) Then
                .ib_label = "Obliczenia obciążenia"
                .connected_load_label = "Podłączone obciążenie (A)"
                .diversified_load_label = "Zdywersyfikowane obciążenie (A)"
                .spare_load_label = "Obciążenie projektowe (A)" & vbNewLine & "(Zdywersyfikowane + Zapasowe)"
                .spare_per_label = "Obciążenie zapasowe (A)"
                .absorbed_power_label = "Obliczenia mocy obciążenia projektowego"
                .phase_label = "Faza"
                .total_label = "Razem"
            ElseIf lang = "_en" Then
                .ib_label = "Load calculations"
                .connected_load_label = "Connected load (A)"
                .diversified_load_label = "Diversified load (A)"
                .spare_load_label = "Design load (A)" & vbNewLine & "(Diversified + Spare)"
                ' Under the EN50160_2021 regulation the English captions say "demanded" instead of
                ' "diversified"; the other languages keep their wording.
                If CoreRegulation = EnumCoreRegulation.EN50160_2021 Then
                    .diversified_load_label = "Demanded load (A)"
                    .spare_load_label = "Design load (A)" & vbNewLine & "(Demanded + Spare)"
                End If
                .spare_per_label = "Spare load (A)"
                .absorbed_power_label = "Design load power calculations"
                .phase_label = "Phase"
                .total_label = "Total"
            Else
                .ib_label = "Υπολογισμός φορτίου"
                .connected_load_label = "Εγκατεστημένο φορτίο (A)"
                .diversified_load_label = "Ετεροχρονισμένο φορτίο (A)"
                .spare_load_label = "Φορτίο σχεδίασης (A)" & vbNewLine & "(Ετεροχρονισμένο + Εφεδρικό)"
                .spare_per_label = "Εφεδρικό φορτίο (A)"
                .absorbed_power_label = "Υπολογισμοί ισχύος φορτίου σχεδίασης"
                .phase_label = "Φάση"
                .total_label = "Σύνολο"
            End If

            ' Three current blocks follow: connected, diversified and design (with spare), each
            ' per phase across all sources. The neutral shows "-" for a type 3 board with
            ' PhaseType 1, and a "NaN" result is shown as 0.
            .ib_l1 = myRound(maindb.IB_L1_connected_all_sources, 2)
            .ib_l2 = myRound(maindb.IB_L2_connected_all_sources, 2)
            .ib_l3 = myRound(maindb.IB_L3_connected_all_sources, 2)
            If maindb.type = 3 AndAlso maindb.PhaseType = 1 Then
                .ib_n = "-"
            Else
                .ib_n = myRound(maindb.Ib_connected_N, 2)
            End If
            If .ib_n = "NaN" Then
                .ib_n = "0"
            End If
            .ib_l1_df = myRound(maindb.IB_L1_df_all_sources, 2)
            .ib_l2_df = myRound(maindb.IB_L2_df_all_sources, 2)
            .ib_l3_df = myRound(maindb.IB_L3_df_all_sources, 2)
            If maindb.type = 3 AndAlso maindb.PhaseType = 1 Then
                .ib_n_df = "-"
            Else
                .ib_n_df = myRound(maindb.Ib_df_N, 2)
            End If
            If .ib_n_df = "NaN" Then
                .ib_n_df = "0"
            End If
            .ib_l1_sp = myRound(maindb.IB_L1_all_sources, 2)
            .ib_l2_sp = myRound(maindb.IB_L2_all_sources, 2)
            .ib_l3_sp = myRound(maindb.IB_L3_all_sources, 2)
            If maindb.type = 3 AndAlso maindb.PhaseType = 1 Then
                .ib_n_sp = "-"
            Else
                ' The design neutral is prefixed "L-:" on a DC board and "N:" otherwise.
                .ib_n_sp = If(maindb.DC, "L-:", "N:") & myRound(maindb.IB_N_all_sources, 2)
            End If
            If .ib_n_sp = "NaN" Then
                .ib_n_sp = If(maindb.DC, "L-:", "N:") & "0"
            End If
            ' Spare current is design minus diversified. A percentage of the diversified value is
            ' appended when the board's own diversified phase current is positive. For example, 55
            ' and 50 give "5 (10%)"; otherwise only the difference is shown.
            If maindb.IB_L1_df > 0 Then
                .spare_per_L1 = myRound(maindb.IB_L1_all_sources - maindb.IB_L1_df_all_sources, 2) & " (" & myRound(100 * (maindb.IB_L1_all_sources - maindb.IB_L1_df_all_sources) / maindb.IB_L1_df_all_sources, 0) & "%)"
            Else
                .spare_per_L1 = myRound(maindb.IB_L1_all_sources - maindb.IB_L1_df_all_sources, 2)
            End If
            If maindb.IB_L2_df > 0 Then
                .spare_per_L2 = myRound(maindb.IB_L2_all_sources - maindb.IB_L2_df_all_sources, 2) & " (" & myRound(100 * (maindb.IB_L2_all_sources - maindb.IB_L2_df_all_sources) / maindb.IB_L2_df_all_sources, 0) & "%)"
            Else
                .spare_per_L2 = myRound(maindb.IB_L2_all_sources - maindb.IB_L2_df_all_sources, 2)
            End If
            If maindb.IB_L3_df > 0 Then
                .spare_per_L3 = myRound(maindb.IB_L3_all_sources - maindb.IB_L3_df_all_sources, 2) & " (" & myRound(100 * (maindb.IB_L3_all_sources - maindb.IB_L3_df_all_sources) / maindb.IB_L3_df_all_sources, 0) & "%)"
            Else
                .spare_per_L3 = myRound(maindb.IB_L3_all_sources - maindb.IB_L3_df_all_sources, 2)
            End If

            ' Per-phase kVA values come from the board's load fields and kW is kVA times that
            ' phase's power factor. For example, 10 kVA at 0.8 gives 8 kW.
            Dim kVA_L1 As Double = maindb.load_br
            Dim kVA_L2 As Double = maindb.load_bl
            Dim kVA_L3 As Double = maindb.load_gr
            Dim kw_L1 As Double = kVA_L1 * maindb.PF_L1
            Dim kw_L2 As Double = kVA_L2 * maindb.PF_L2
            Dim kw_L3 As Double = kVA_L3 * maindb.PF_L3
            Dim KVAR_L1 As Double
            Dim KVAR_L2 As Double
            Dim KVAR_L3 As Double

            ' kVAR is the square root of kVA² minus kW². The guard returns 0 when the difference
            ' is zero or negative (for example a power factor of 1 or above), which keeps Sqrt
            ' away from negative input. 10 kVA and 8 kW give 6 kVAR.
            If kVA_L1 * kVA_L1 - kw_L1 * kw_L1 > 0 Then
                KVAR_L1 = Math.Sqrt(kVA_L1 * kVA_L1 - kw_L1 * kw_L1)
            Else
                KVAR_L1 = 0
            End If
            If kVA_L2 * kVA_L2 - kw_L2 * kw_L2 > 0 Then
                KVAR_L2 = Math.Sqrt(kVA_L2 * kVA_L2 - kw_L2 * kw_L2)
            Else
                KVAR_L2 = 0
            End If
            If kVA_L3 * kVA_L3 - kw_L3 * kw_L3 > 0 Then
                KVAR_L3 = Math.Sqrt(kVA_L3 * kVA_L3 - kw_L3 * kw_L3)
            Else
                KVAR_L3 = 0
            End If
            .kva_l1_sp = myRound(kVA_L1, 2)
            .kva_l2_sp = myRound(kVA_L2, 2)
            .kva_l3_sp = myRound(kVA_L3, 2)
            .kva_total = myRound(kVA_L1 + kVA_L2 + kVA_L3, 2)
            .kw_l1_sp = myRound(kw_L1, 2)
            .kw_l2_sp = myRound(kw_L2, 2)
            .kw_l3_sp = myRound(kw_L3, 2)
            .kw_total = myRound(kw_L1 + kw_L2 + kw_L3, 2)
            .kvar_l1_sp = myRound(KVAR_L1, 2)
            .kvar_l2_sp = myRound(KVAR_L2, 2)
            .kvar_l3_sp = myRound(KVAR_L3, 2)
            .kvar_total = myRound(KVAR_L1 + KVAR_L2 + KVAR_L3, 2)
            .pf_l1_sp = myRound(maindb.PF_L1, 5)
            .pf_l2_sp = myRound(maindb.PF_L2, 5)
            .pf_l3_sp = myRound(maindb.PF_L3, 5)
            ' The total power factor is total kW over total kVA, and it is set to 1 when there is
            ' no load, so the division never sees zero.
            If kVA_L1 + kVA_L2 + kVA_L3 > 0 Then
                .pf_total = myRound((kw_L1 + kw_L2 + kw_L3) / (kVA_L1 + kVA_L2 + kVA_L3), 5)
            Else
                .pf_total = 1
            End If
            ' Power-factor strings starting with "0" and longer than four characters are cut, not
            ' rounded, to four characters. For example, "0.84567" becomes "0.84", while "1" or
            ' "0.8" stay as they are.
            If .pf_total.Length > 4 AndAlso .pf_total.StartsWith("0") Then
                .pf_total = .pf_total.Substring(0, 4)
            End If
            If .pf_l1_sp.Length > 4 AndAlso .pf_l1_sp.StartsWith("0") Then
                .pf_l1_sp = .pf_l1_sp.Substring(0, 4)
            End If
            If .pf_l2_sp.Length > 4 AndAlso .pf_l2_sp.StartsWith("0") Then
                .pf_l2_sp = .pf_l2_sp.Substring(0, 4)
            End If
            If .pf_l3_sp.Length > 4 AndAlso .pf_l3_sp.StartsWith("0") Then
                .pf_l3_sp = .pf_l3_sp.Substring(0, 4)
            End If

            ' The meter-tail text shows the parallel count only when above 1, the cross-section,
            ' the cable's English description from the cable table, and its length.
            If supply.usemeterTails2 AndAlso Not supply.CableSelectionMeterTail Is Nothing Then
                .tails = (If(supply.CableSelectionMeterTail.Parallel > 1, supply.CableSelectionMeterTail.Parallel & "x", "") & supply.CableSelectionMeterTail.S & "mm² " & Electrical2OMeditionFunctions.getCable(supply.CableSelectionMeterTail.CableCode).Item("description_new_en") & ", L:") & element.ReportLengthText(supply.CableSelectionMeterTail.Length, supply.CableSelectionMeterTail.Length, False)
            End If
        End With
        ' The supply row is added only after every field is set, so the table holds exactly one
        ' supply row.
        ds.Tables("supply").Rows.Add(row)

        'exports all load manager loads connected to supply
        If admd Then
            ' For maximum-demand reports one row is added per board in MultiThreadDbs that allows
            ' spaces and has a tree view; other boards are skipped.
            For Each board As db In supply.MultiThreadDbs
                If board.AllowSpaces AndAlso Not board.TreeView Is Nothing Then
                    Dim DBLoadsRow As ActiveSupplyDataSet.DBLoadsRow = CType(ds.Tables("DBLoads").NewRow, ActiveSupplyDataSet.DBLoadsRow)
                    DBLoadsRow.Key = board.Key
                    DBLoadsRow.DB = board.Description
                    DBLoadsRow.DB_description = board.Description
                    If Not Excel Then
                        DBLoadsRow.DB &= " [" & board.getDBLoadTypeString & "]"
                    End If
                    ' Entries 5 and 6 of the density totals are used as supply area and load
                    ' density, and are converted from string to Double on assignment.
                    Dim totals As List(Of String) = board.getDensityTotals
                    Dim _supply_area As Double = totals.Item(5)
                    Dim _load_density As Double = totals.Item(6)

                    ' The DB cell stacks the name, area and density. A non-positive area shows N/A
                    ' for both area and density, in the stacked cell and in the separate columns.
                    If _supply_area > 0 Then
                        DBLoadsRow.DB &= vbNewLine & Math.Round(_supply_area, 2)
                        DBLoadsRow.DB &= vbNewLine & Math.Round(_load_density, 2)
                        DBLoadsRow.supply_area = Math.Round(_supply_area, 2)
                        DBLoadsRow.load_density = Math.Round(_load_density, 2)
                    Else
                        DBLoadsRow.DB &= vbNewLine & "N/A"
                        DBLoadsRow.DB &= vbNewLine & "N/A"
                        DBLoadsRow.supply_area = "N/A"
                        DBLoadsRow.load_density = "N/A"
                    End If

                    ' Each IB phase cell grows over three steps into connected, diversified and
                    ' design lines, while separate columns keep each block alone. The N cell gets
                    ' two empty lines so its design value lines up with the third line.
                    DBLoadsRow.IB_L1 = myRound(board.IB_L1_connected_all_sources, 2)
                    DBLoadsRow.IB_L2 = myRound(board.IB_L2_connected_all_sources, 2)
                    DBLoadsRow.IB_L3 = myRound(board.IB_L3_connected_all_sources, 2)
                    DBLoadsRow.connected_amps = DBLoadsRow.IB_L1 & vbNewLine & DBLoadsRow.IB_L2 & vbNewLine & DBLoadsRow.IB_L3
                    DBLoadsRow.N = ""
                    DBLoadsRow.IB_L1 &= vbNewLine & myRound(board.IB_L1_df_all_sources, 2)
                    DBLoadsRow.IB_L2 &= vbNewLine & myRound(board.IB_L2_df_all_sources, 2)
                    DBLoadsRow.IB_L3 &= vbNewLine & myRound(board.IB_L3_df_all_sources, 2)
                    DBLoadsRow.diversified_amps = myRound(board.IB_L1_df_all_sources, 2) & vbNewLine & myRound(board.IB_L2_df_all_sources, 2) & vbNewLine & myRound(board.IB_L3_df_all_sources, 2)
                    DBLoadsRow.N &= vbNewLine
                    DBLoadsRow.IB_L1 &= vbNewLine & myRound(board.IB_L1_all_sources, 2)
                    DBLoadsRow.IB_L2 &= vbNewLine & myRound(board.IB_L2_all_sources, 2)
                    DBLoadsRow.IB_L3 &= vbNewLine & myRound(board.IB_L3_all_sources, 2)
                    DBLoadsRow.diversified_spare_amps = myRound(board.IB_L1_all_sources, 2) & vbNewLine & myRound(board.IB_L2_all_sources, 2) & vbNewLine & myRound(board.IB_L3_all_sources, 2)
                    DBLoadsRow.N &= vbNewLine & myRound(board.IB_N_all_sources, 2)

                    ' volts is fixed at 1, so phase kVA is (design amps + correction) times
                    ' VoltsPhase / 1000. For example, 20 A with no correction at 230 V gives 4.6
                    ' kVA.
                    Dim volts As Double = 1
                    Dim phase As Double = board.VoltsPhase
                    DBLoadsRow.Load_L1 = Math.Round(board.LOAD_L1, 2) & vbNewLine & Math.Round(board.load_br_df, 2) & vbNewLine & Math.Round(board.load_br, 2)
                    DBLoadsRow.Load_L2 = Math.Round(board.LOAD_L2, 2) & vbNewLine & Math.Round(board.load_bl_df, 2) & vbNewLine & Math.Round(board.load_bl, 2)
                    DBLoadsRow.Load_L3 = Math.Round(board.LOAD_L3, 2) & vbNewLine & Math.Round(board.load_gr_df, 2) & vbNewLine & Math.Round(board.load_gr, 2)
                    DBLoadsRow.Load_Total = Math.Round(board.getTotalKVA_Connected(1), 2) & vbNewLine & board.getTotalkVA_df(1) & vbNewLine & board.getTotalkVA(1)
                    Dim kva_l1 As Double = (board.IB_L1_all_sources + board.TP_LOAD_Correction_sp_Total) * phase / 1000 / volts
                    Dim kva_l2 As Double = (board.IB_L2_all_sources + board.TP_LOAD_Correction_sp_Total) * phase / 1000 / volts
                    Dim kva_l3 As Double = (board.IB_L3_all_sources + board.TP_LOAD_Correction_sp_Total) * phase / 1000 / volts
                    DBLoadsRow.diversified_spare_kva = myRound(kva_l1, 2) & vbNewLine & myRound(kva_l2, 2) & vbNewLine & myRound(kva_l3, 2)
                    ' The factor cells are appended to, not assigned, and hold power factor,
                    ' diversity factor and spare percentage on three lines.
                    DBLoadsRow.Factors_L1 &= myRound(board.PF_L1, 3) & vbNewLine & board.DF_L1 & vbNewLine & board.SpareLoadPercentage
                    DBLoadsRow.Factors_L2 &= myRound(board.PF_L2, 3) & vbNewLine & board.DF_L2 & vbNewLine & board.SpareLoadPercentage
                    DBLoadsRow.Factors_L3 &= myRound(board.PF_L3, 3) & vbNewLine & board.DF_L3 & vbNewLine & board.SpareLoadPercentage


                    DBLoadsRow.power_factor = myRound(board.PF_L1, 3) & vbNewLine & myRound(board.PF_L2, 3) & vbNewLine & myRound(board.PF_L3, 3)
                    DBLoadsRow.diversity = board.DF_L1 & vbNewLine & board.DF_L2 & vbNewLine & board.DF_L3
                    DBLoadsRow.harmonics = myRound(board.Harmonics_L1_calc_per, 2) & vbNewLine & myRound(board.Harmonics_L2_calc_per, 2) & vbNewLine & myRound(board.Harmonics_L3_calc_per, 2)
                    ' On a single-phase board the colour marks the phase it uses: Sienna L1, Black
                    ' L2, Gray L3. Only that phase keeps its power factor, harmonics and
                    ' diversity, and the others show "-". Other colours keep all three.
                    If board.type = 1 Then
                        If board.Color = Color.Sienna Then
                            DBLoadsRow.power_factor = myRound(board.PF_L1, 3) & vbNewLine & "-" & vbNewLine & "-"
                            DBLoadsRow.harmonics = myRound(board.Harmonics_L1_calc_per, 2) & vbNewLine & "-" & vbNewLine & "-"
                            DBLoadsRow.diversity = board.DF_L1 & vbNewLine & "-" & vbNewLine & "-"
                        ElseIf board.Color = Color.Black Then
                            DBLoadsRow.power_factor = "-" & vbNewLine & myRound(board.PF_L2, 3) & vbNewLine & "-"
                            DBLoadsRow.harmonics = "-" & vbNewLine & myRound(board.Harmonics_L2_calc_per, 2) & vbNewLine & "-"
                            DBLoadsRow.diversity = "-" & vbNewLine & board.DF_L2 & vbNewLine & "-"
                        ElseIf board.Color = Color.Gray Then
                            DBLoadsRow.power_factor = "-" & vbNewLine & "-" & vbNewLine & myRound(board.PF_L3, 3)
                            DBLoadsRow.harmonics = "-" & vbNewLine & "-" & vbNewLine & myRound(board.Harmonics_L3_calc_per, 2)
                            DBLoadsRow.diversity = "-" & vbNewLine & "-" & vbNewLine & board.DF_L3
                        End If
                    End If
                    ' When the board returns a parallel-load allocation, its entries replace the
                    ' factor and load cells built above, so those keys must be present in the
                    ' dictionary.
                    Dim dict As Dictionary(Of String, String) = board.getParallelLoadDBAllocation
                    If Not dict Is Nothing Then
                        DBLoadsRow.Factors_L1 = dict.Item("Fs_L1")
                        DBLoadsRow.Factors_L2 = dict.Item("Fs_L2")
                        DBLoadsRow.Factors_L3 = dict.Item("Fs_L3")
                        DBLoadsRow.Load_L1 = dict.Item("L_L1")
                        DBLoadsRow.Load_L2 = dict.Item("L_L2")
                        DBLoadsRow.Load_L3 = dict.Item("L_L3")
                    End If
                    ds.Tables("DBLoads").Rows.Add(DBLoadsRow)
                End If
            Next
        End If
        ' The returned set always has one header, one labels and one supply row; DBLoads rows
        ' exist only when admd is true.
        Return ds
    End Function


End Module
