Option Strict Off
Option Explicit On

Partial Module ReportDataSetFunctions

    Friend Function GetMotorStartingAnalysisReport(ByVal main As ElectricalOM.main) As System.Data.DataSet

        Dim dataset As New ElectricalOM.MotorStartingAnalysisReportDataSet

        Dim LabelsRow As MotorStartingAnalysisReportDataSet.LabelsRow
        Dim ReportTitle As String

        Dim TopFrameRow As MotorStartingAnalysisReportDataSet.TopFrameRow
        TopFrameRow = dataset.TopFrame.NewTopFrameRow
        If main.getLangReport = ElectricalOM.main.EnumLangReport.Turkish Then
            TopFrameRow.Label_Date = "Tarih"
            TopFrameRow.Label_Office = "Şirket"
            TopFrameRow.Label_Engineer = "Tasarımcı"
            TopFrameRow.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = ElectricalOM.main.EnumLangReport.Polish Then
            TopFrameRow.Label_Date = "Data"
            TopFrameRow.Label_Office = "Firma"
            TopFrameRow.Label_Engineer = "Projektant"
            TopFrameRow.Label_Scenario = "Scenariusz"
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            TopFrameRow.Label_Date = "Date"
            TopFrameRow.Label_Office = "Company"
            TopFrameRow.Label_Engineer = "Designer"
            TopFrameRow.Label_Scenario = "Scenario"
        End If
        TopFrameRow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.MotorStartingAnalysis) & " report"

        TopFrameRow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)

        TopFrameRow.Office = main.Options.ProjectInfoControl1.getFirmOffice
        TopFrameRow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        TopFrameRow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        TopFrameRow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        TopFrameRow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        TopFrameRow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        dataset.TopFrame.Rows.Add(TopFrameRow)

        ReportTitle = ElectricalOM.reportview.ReportDescription(ElectricalOM.reportview.EnumReportType.MotorStartingAnalysis)
        LabelsRow = dataset.Labels.NewRow
        If main.getLangReport = ElectricalOM.main.EnumLangReport.Turkish Then
            LabelsRow.Motor = "Motor"
            LabelsRow.From = "Beslemeden"
            LabelsRow.StartingCurrent = "Başlangıç Akımı (A)"
            LabelsRow.StartingTime = "Başlangıç Süresi (sn)"
            LabelsRow.PhaseVolts = "Faz Napiyı"
            LabelsRow.MotorType = "Başlatıcı Tipi"
            LabelsRow.VoltageDropStarting = "Başlangıçtaki Gerilim Düşüşü (%)"
            LabelsRow.efficiency = "Verimlilik"
            LabelsRow.device = "Aşırı Akım Koruması"
            LabelsRow.trips_device_at_starting = "Başlangıç sırasında koruma cihazı devreye girme"
            LabelsRow.ContributionToFault = "Hata Katkısı"
            LabelsRow.VDStartingLimit = "Başlangıçtaki Gerilim Düşüşü Limiti (%)"
        ElseIf main.getLangReport = ElectricalOM.main.EnumLangReport.Polish Then
            LabelsRow.Motor = "Silnik"
            LabelsRow.From = "Zasilane z"
            LabelsRow.StartingCurrent = "Prąd rozruchowy (A)"
            LabelsRow.StartingTime = "Czas rozruchu (sek)"
            LabelsRow.PhaseVolts = "Napięcie fazy"
            LabelsRow.MotorType = "Typ rozrusznika"
            LabelsRow.VoltageDropStarting = "Spadek napięcia przy rozruchu (%)"
            LabelsRow.efficiency = "Sprawność"
            LabelsRow.device = "Ochrona przed przeciążeniem"
            LabelsRow.trips_device_at_starting = "Zadziałanie urządzenia ochronnego podczas rozruchu"
            LabelsRow.ContributionToFault = "Wkład w zwarcie"
            LabelsRow.VDStartingLimit = "Limit spadku napięcia przy rozruchu (%)"
        Else
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                LabelsRow.Motor = "Motor"
                LabelsRow.From = "Supplied from"
                LabelsRow.StartingCurrent = "Starting Current (A)"
                LabelsRow.StartingTime = "Starting Duration (sec)"
                LabelsRow.PhaseVolts = "Phase"
                LabelsRow.MotorType = "Starter type"
                LabelsRow.VoltageDropStarting = "Voltage Drop at Starting(%)"
                LabelsRow.efficiency = "Efficiency"
                LabelsRow.device = "Overcurrent protection"
                LabelsRow.trips_device_at_starting = "Protective device tripping during starting"
                LabelsRow.ContributionToFault = "Fault contribution"
                LabelsRow.VDStartingLimit = "Voltage Drop at Starting Limit(%)"
            Else
                LabelsRow.Motor = "Κινητήρας"
                LabelsRow.From = "Παροχή από"
                LabelsRow.StartingCurrent = "Ρεύμα εκκίνησης (A)"
                LabelsRow.StartingTime = "Διάρκεια εκκίνησης (sec)"
                LabelsRow.PhaseVolts = "Φάση" & vbNewLine & "Τάση (V)"
                LabelsRow.MotorType = "Τύπος εκκινητή"
                LabelsRow.VoltageDropStarting = "Πτώση τάσης κατά την εκκίνηση (%)"
                LabelsRow.efficiency = "Απόδοση"
                LabelsRow.device = "Προστασία από υπερένταση"
                LabelsRow.trips_device_at_starting = "Διακοπή μέσου προστασίας κατά την εκκίνηση"
                LabelsRow.ContributionToFault = "Συνεισφορά στο σφάλμα"
                LabelsRow.VDStartingLimit = "Όριο πτώση τάσης κατά την εκκίνηση (%)"
            End If
        End If

        LabelsRow.File_label = main.FILENAME_PATH
        LabelsRow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString, True)
        Dim kl As String = "Πελάτης: "
        If main.getLangReport = ElectricalOM.main.EnumLangReport.Polish Then
            kl = "Klient: "
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            kl = "Client: "
        End If
        LabelsRow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & kl & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

        LabelsRow.Report_label = ReportTitle
        dataset.Labels.Rows.Add(LabelsRow)

        Dim MotorRow As MotorStartingAnalysisReportDataSet.MotorRow

        For Each ell As ElectricalOMCommon.element In main.MotorsInNetwork
            If ell.SkipReport(main.ProjectData.ExcludeExisting) = False Then
                MotorRow = dataset.Motor.NewRow
                MotorRow.VDStartingLimit = ell._MotorStartingVoltageDrop
                MotorRow.Motor = ell.Description
                MotorRow.pf_start = ell._MotorStartingPF
                MotorRow.From = ell.getPatentDBFrefix
                MotorRow.pf = ell.pf
                MotorRow.efficiency = ell.MotorEfficiency
                MotorRow.StartingCurrent = Math.Round(ell.MotorStartingCurrentM * ell.IbNoContinuous, 2)
                MotorRow.MotorType = ell.MotorType
                MotorRow.Watts = Math.Round(ell.watt / 1000, 2)
                MotorRow.ContributionToFault = ElectricalOMCommon.Functions.BoolToYesNo(ell._UseMotorContribution)
                MotorRow.StartingTime = ell.MotorStartingCurentDuration
                Dim volt = ElectricalOMCommon.Electrical2OMeditionFunctions.getVolts(CType(ell.ParentForSchedules, ElectricalOMCommon.db), 1, False)
                Dim volts As Double = ell.VoltsPhase
                If ell.Color = Color.Sienna Then
                    MotorRow.VoltageDropStarting = ell._MotorStartingVoltageDropPerCalced_L1
                    MotorRow.PhaseVolts = main.UserL1Txt & ", " & volts & "V"
                ElseIf ell.Color = Color.Black Then
                    MotorRow.VoltageDropStarting = ell._MotorStartingVoltageDropPerCalced_L2
                    MotorRow.PhaseVolts = main.UserL2Txt & ", " & volts & "V"
                ElseIf ell.Color = Color.Gray Then
                    MotorRow.VoltageDropStarting = ell._MotorStartingVoltageDropPerCalced_L3
                    MotorRow.PhaseVolts = main.UserL3Txt & ", " & volts & "V"
                Else
                    MotorRow.VoltageDropStarting = Math.Max(ell._MotorStartingVoltageDropPerCalced_L1, Math.Max(ell._MotorStartingVoltageDropPerCalced_L2, ell._MotorStartingVoltageDropPerCalced_L3))
                    MotorRow.PhaseVolts = main.UserL1L2L3Txt & ", " & ell.VoltsThreePhase & "V"
                End If
                MotorRow.device = ell.protection_description(False, False)
                MotorRow.Overload = Math.Round(ell.MotorStarterRating, 2)
                MotorRow.trips_device_at_starting = ElectricalOMCommon.Functions.BoolToYesNo(ell._MotorStartError)
                dataset.Motor.Rows.Add(MotorRow)
            End If

        Next
        Return dataset
    End Function
End Module
