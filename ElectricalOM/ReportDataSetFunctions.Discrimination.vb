' Builds the data set behind the selectivity report for one board. It adds a header row and a
' captions row in the chosen report language, then one Discrimination row per upstream/downstream
' device pair, holding devices, ratings, settings, RCD details, short-circuit values, check
' results and, unless the report is simple, a JPEG of the time-current curves. A caller can pass
' an existing data set through dataExist so several boards share it: the header rows are written
' once and pair rows accumulate. withMainSupply compares the supply with the board, IncomerInBoard
' compares the board's two devices, and otherwise each child of actualParent or each entry of
' singleDevices is compared with the board. Curves come from pointing
' main.DiscriminationStudyControl1 at each node in turn, so rows are built strictly one after
' another. Nothing is returned for an inactive or skipped board, when no pair was examined, or
' when the Discrimination table is empty.
Imports ElectricalOMCommon
Imports MiviTro.Render

Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' act_supp is the supply: it is the upstream side in the withMainSupply paths, and it names
    ''' the upstream side when MainDesctiptionSupply is set. db is the board whose description,
    ''' devices and results fill most rows. actualParent supplies the children looped over and is
    ''' where the upstream RCD search starts. simple replaces the curve image with
    ''' SetSimpleDiscrRow. onlyOverCurrent and onlyEarthFault pick the title wording and, through
    ''' the two flags below, what the settings strings include. singleDevices, when given, replaces
    ''' actualParent.Nodes as the list of downstream items.
    ''' </summary>
    Friend Function GetDiscriminationReportDataSet(main As main, act_supp As supply, db As db, actualParent As db, Optional withMainSupply As Boolean = False,
                                                Optional MainDesctiptionSupply As Boolean = False,
                                                Optional withMainSupplyHV As Boolean = False,
                                                Optional simple As Boolean = False,
                                               Optional ByRef dataExist As DiscriminationReportDataSet = Nothing,
                                               Optional IncomerInBoard As Boolean = False,
                                               Optional onlyOverCurrent As Boolean = False,
                                               Optional onlyEarthFault As Boolean = False,
                                               Optional singleDevices As List(Of element) = Nothing) As DataSet



        ' Both flags go as the last two arguments of every DeviceIn.getSettingsString call in this
        ' method. Traced: onlyOverCurrent True and onlyEarthFault False give GetShortCurcuit True
        ' and GetOverCurrent False. With both False, both flags are True, so a full report asks
        ' for both parts.
        Dim GetShortCurcuit As Boolean = Not onlyEarthFault
        Dim GetOverCurrent As Boolean = Not onlyOverCurrent


        ' An inactive board yields no data set even when dataExist was passed; dataExist itself is
        ' never reassigned in this method.
        If Not db.IsActive Then Return Nothing


        ' Declared As Object, so Labels, TopFrame and Discrimination are resolved late, at run
        ' time. This works the same for a fresh DiscriminationReportDataSet and for the one passed
        ' in through dataExist, whose tables are then appended to.
        Dim ds As Object
        If dataExist Is Nothing Then
            'الحصول على ملف البيانات التي سوف يتم عرضها
            ds = New DiscriminationReportDataSet

        Else
            ds = dataExist
        End If


        Dim HeadData As DiscriminationReportDataSet.TopFrameRow
        ' The header row and the captions row are created only while the Labels table is empty.
        ' When one data set is reused across several boards, the first call writes both rows, with
        ' that board's description in Report_label, and later calls only append Discrimination
        ' rows.
        If ds.Labels.Rows.Count = 0 Then

            HeadData = ds.TopFrame.NewTopFrameRow

            ' Header captions have branches only for Turkish, Polish and the "_en" setting; with
            ' any other language these four caption fields keep whatever the new row holds.
            If main.getLangReport = main.EnumLangReport.Turkish Then
                HeadData.Label_Date = "Tarih"
                HeadData.Label_Office = "Şirket"
                HeadData.Label_Engineer = "Tasarımcı"
                HeadData.Label_Scenario = "Senaryo"
            ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                HeadData.Label_Date = "Data"
                HeadData.Label_Office = "Firma"
                HeadData.Label_Engineer = "Projektant"
                HeadData.Label_Scenario = "Scenariusz"
            ElseIf lang = "_en" Then
                HeadData.Label_Date = "Date"
                HeadData.Label_Office = "Company"
                HeadData.Label_Engineer = "Designer"
                HeadData.Label_Scenario = "Scenario"
            End If
            ' Title priority: simple wins, then a set CurveReportType, then onlyOverCurrent, then
            ' onlyEarthFault, then the general kind. With both only-flags True the overcurrent
            ' wording is used. Each description gets " report" appended.
            If simple Then
                HeadData.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.DiscriminationSimple) & " report"
            Else
                If SelectivityCurveReports.CurveReportType.HasValue Then
                    HeadData.ReportTitle = reportview.ReportDescription(SelectivityCurveReports.CurveReportType.Value) & " report"
                ElseIf onlyOverCurrent Then
                    HeadData.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.DiscriminationOvercurrent) & " report"
                ElseIf onlyEarthFault Then
                    HeadData.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.DiscriminationEarthFault) & " report"
                Else
                    HeadData.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.Discrimination) & " report"
                End If
            End If


            ''# logo
            HeadData.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)

            ' Project header fields are read straight from the controls of
            ' main.Options.ProjectInfoControl1, so the report shows what is currently entered
            ' there. The date goes through ToShortDateString and therefore follows the current
            ' culture's short date format.
            HeadData.Office = main.Options.ProjectInfoControl1.getFirmOffice
            HeadData.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
            HeadData.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
            HeadData.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
            HeadData._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
            HeadData.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text


            ' The header row is added before the captions row is built; both sit inside the same
            ' empty-Labels test, so TopFrame also gets one row per data set.
            ds.TopFrame.Rows.Add(HeadData)

            'الحصول علي عناوين الجداول المستخدمة

            Dim LabelsRow As DiscriminationReportDataSet.LabelsRow = ds.Labels.NewRow

            ' Captions for the pair tables. Unlike the header block this chain ends in an Else, so
            ' any language other than Turkish, Polish or the "_en" setting gets the Greek
            ' captions.
            If main.getLangReport = main.EnumLangReport.Turkish Then
                LabelsRow.Title = "Selektivite çalışması"
                LabelsRow.SignleLine = "Tek hat şeması"
                LabelsRow.UpstreamCircuit = "Yukarı akım devresi"
                LabelsRow.DownstreamCircuit = "Aşağı akım devresi"
                LabelsRow.ResultEarthFault = "Toprak hatası"
                LabelsRow.ResultEnergy = "Enerji temelli"
                LabelsRow.ResultOvercurrent = "Zaman- akım eğrileri"
                LabelsRow.Results = "Yukarı akım ve aşağı akım cihazları arasındaki selektivite kontrolleri"
                LabelsRow.Rating = "Değer"
                LabelsRow.Settings = "Ayarlar"
                LabelsRow.Device = "Cihaz"
                LabelsRow.UpstreamDevice = "Yukarı akım"
                LabelsRow.DownstreamDevice = "Aşağı akım"
                LabelsRow.Circuits = "Devre"
                LabelsRow.Manufacturer = "Üretici"
                LabelsRow.Type = "Tip"
                LabelsRow.Famely = "Aile"
                LabelsRow.CalcResults = "Aşağı akım devresi hesaplamaları"


            ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                LabelsRow.Title = "Badanie selektywności"
                LabelsRow.SignleLine = "Schemat jednoliniiowy"
                LabelsRow.UpstreamCircuit = "Obwód zasilający"
                LabelsRow.DownstreamCircuit = "Obwód odbiorczy"

                LabelsRow.ResultEarthFault = "Zwarcie doziemne"
                LabelsRow.ResultEnergy = "Na podstawie energii"
                LabelsRow.ResultOvercurrent = "Krzywe czas-prąd"

                LabelsRow.Results = "Kontrola selektywności pomiędzy urządzeniami zasilającymi i odbiorczymi"
                LabelsRow.Rating = "Ocena"
                LabelsRow.Settings = "Ustawienia"
                LabelsRow.Device = "Urządzenie"
                LabelsRow.UpstreamDevice = "Zasilające"
                LabelsRow.DownstreamDevice = "Odbiorcze"
                LabelsRow.Circuits = "Obwody"
                LabelsRow.Manufacturer = "Producent"
                LabelsRow.Type = "Typ"
                LabelsRow.Famely = "Rodzina"
                LabelsRow.CalcResults = "Obliczenia obwodu odbiorczego"

            ElseIf lang = "_en" Then
                LabelsRow.Title = "Selectivity study"
                LabelsRow.SignleLine = "Single line diagram"
                LabelsRow.UpstreamCircuit = "Upstream circuit"
                LabelsRow.DownstreamCircuit = "Downstream circuit"
                LabelsRow.ResultEarthFault = "Earth fault"
                ' Under the UL core regulation the English earth-fault caption becomes "Ground
                ' fault"; the other languages have no such switch.
                If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.UL Then
                    LabelsRow.ResultEarthFault = "Ground fault"
                End If
                LabelsRow.ResultEnergy = "Energy based"
                LabelsRow.ResultOvercurrent = "Time-Current curves"

                LabelsRow.Results = "Selectivity checks between Upstream and Downstream devices"
                LabelsRow.Rating = "Rating"
                LabelsRow.Settings = "Settings"
                LabelsRow.Device = "Device"
                LabelsRow.UpstreamDevice = "Upstream"
                LabelsRow.DownstreamDevice = "Downstream"
                LabelsRow.Circuits = "Circuit"
                LabelsRow.Manufacturer = "Manufacturer"
                LabelsRow.Type = "Type"
                LabelsRow.Famely = "Family"
                LabelsRow.CalcResults = "Downstream Circuit Calculations"
            Else
                LabelsRow.Title = "Μελέτη επιλεκτικότητας"
                LabelsRow.SignleLine = "Μονογραμμικό διάγραμμα"
                LabelsRow.UpstreamCircuit = "Κύκλωμα Upstream"
                LabelsRow.DownstreamCircuit = "Κύκλωμα Downstream"
                LabelsRow.ResultEarthFault = "Βλάβη προς τη γη"
                LabelsRow.ResultEnergy = "Energy based"
                LabelsRow.ResultOvercurrent = "Καμπύλες Χρόνου-Ρεύματος"

                LabelsRow.Results = "Ελέγχοι επιλεκτικότητας μεταξύ συσκευών Upstream και Downstream"
                LabelsRow.Rating = "Ένταση"
                LabelsRow.Settings = "Ρυθμίσεις"
                LabelsRow.Device = "Συσκευή"
                LabelsRow.UpstreamDevice = "Upstream"
                LabelsRow.DownstreamDevice = "Downstream"
                LabelsRow.Circuits = "Κύκλωμα"
                LabelsRow.Manufacturer = "Κατασκευαστής"
                LabelsRow.Type = "Τύπος"
                LabelsRow.Famely = "Οικογένεια"
                LabelsRow.CalcResults = "Υπολογισμοί κυκλώματος Downstream"
            End If
            ' The two short-circuit captions are fixed English text whatever the language. They
            ' state kA, matching the rows below, which divide the stored currents by 1000 before
            ' rounding.
            LabelsRow.maxIsc = "Max Isc (origin | incomer/load-end) (kA)"
            LabelsRow.minIsc = "Min Isc (incomer/load-end) (kA)"

            ' File_label carries main.FILENAME_PATH, and License_label carries the text
            ' ReportLicenseLabel builds from main.RegulationString.
            LabelsRow.File_label = main.FILENAME_PATH


            LabelsRow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)


            ' The client prefix starts as the Greek label, and only the Polish language and the
            ' "_en" setting replace it. Project_label then holds the project title, a new line,
            ' this prefix and the client detail.
            Dim cust_label As String = "Πελάτης: "
            If main.getLangReport = main.EnumLangReport.Polish Then
                cust_label = "Klient: "
            ElseIf lang = "_en" Then
                cust_label = "Client: "
            End If

            LabelsRow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & cust_label & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

            ' Same priority as the title but without a simple case, followed by ": " and the board
            ' description. For example, a description "X" and a board "DB1" give "X: DB1".
            If SelectivityCurveReports.CurveReportType.HasValue Then
                LabelsRow.Report_label = reportview.ReportDescription(SelectivityCurveReports.CurveReportType.Value) & ": " & db.Description
            ElseIf onlyOverCurrent Then
                LabelsRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.DiscriminationOvercurrent) & ": " & db.Description
            ElseIf onlyEarthFault Then
                LabelsRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.DiscriminationEarthFault) & ": " & db.Description
            Else
                LabelsRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.Discrimination) & ": " & db.Description
            End If

            ds.Labels.Rows.Add(LabelsRow)

        End If


        ' Sets the wait form text to the same report description as Report_label, with the board
        ' description on a second line. This runs on every call, also when the header rows were
        ' already written.
        If Not db Is Nothing Then
            If SelectivityCurveReports.CurveReportType.HasValue Then
                PDimportFunctions.SetWaitFormText(reportview.ReportDescription(SelectivityCurveReports.CurveReportType.Value) & vbNewLine & db.Description)
            ElseIf onlyOverCurrent Then
                PDimportFunctions.SetWaitFormText(reportview.ReportDescription(reportview.EnumReportType.DiscriminationOvercurrent) & vbNewLine & db.Description)
            ElseIf onlyEarthFault Then
                PDimportFunctions.SetWaitFormText(reportview.ReportDescription(reportview.EnumReportType.DiscriminationEarthFault) & vbNewLine & db.Description)
            Else
                PDimportFunctions.SetWaitFormText(reportview.ReportDescription(reportview.EnumReportType.Discrimination) & vbNewLine & db.Description)
            End If
        End If

        ' hasData records that a pair was examined, not that a row was added. It is set before the
        ' curve check can still drop the row, so the final row count decides whether a data set is
        ' returned.
        Dim hasData As Boolean = False

        ' The supply path first leaves with Nothing when the board's SkipSelectivityReport, given
        ' the project's ExcludeExisting option, asks to skip it.
        If withMainSupply Then
            If db.SkipSelectivityReport(main.ProjectData.ExcludeExisting) Then Return Nothing
            '#Incomer vs Board
            hasData = True

            ' Only one Discrimination row is built in this path. It is added at the end unless the
            ' curve check sets skip.
            Dim DiscrRow = ds.Discrimination.NewDiscriminationRow


            ' With withMainSupplyHV and EAC protection on the supply, the row compares the
            ' supply's own HV device (upstream) with its EAC device (downstream). Both sides are
            ' named by the supply's tree text with " (HV)" or " (LV)".
            If withMainSupplyHV Then
                If act_supp.UseEACProtection Then
                    DiscrRow.Title = CType(act_supp, TreeNode).Text & " (HV) vs " & CType(act_supp, TreeNode).Text & " (LV)"
                    DiscrRow.UpstreamCircuit = CType(act_supp, TreeNode).Text & " (HV)"
                    DiscrRow.DownstreamCircuit = CType(act_supp, TreeNode).Text & " (LV)"

                    ' Manufacturer, type and family are read through DeviceFamelyParent and its
                    ' DeviceType; the same chain fills these columns in every branch.
                    DiscrRow.UpstreamManufacturer = act_supp.HVProtectionDeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                    DiscrRow.UpstreamType = act_supp.HVProtectionDeviceIn.DeviceFamelyParent.DeviceType.Name
                    DiscrRow.UpstreamFamely = act_supp.HVProtectionDeviceIn.DeviceFamelyParent.Name

                    DiscrRow.DownstreamManufacturer = act_supp.EACProtectionDeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                    DiscrRow.DownstreamType = act_supp.EACProtectionDeviceIn.DeviceFamelyParent.DeviceType.Name
                    DiscrRow.DownstreamFamely = act_supp.EACProtectionDeviceIn.DeviceFamelyParent.Name

                    ' All three result columns get one shared text from DiscriminationHVIsOk: "OK"
                    ' when it is True, "Fail" otherwise.
                    Dim discr_res As String = "OK"
                    If Not act_supp.DiscriminationHVIsOk Then
                        discr_res = "Fail"
                    End If

                    DiscrRow.ResultTextEnergy = discr_res
                    DiscrRow.ResultTextOvercurrent = discr_res
                    DiscrRow.ResultTextEarthFault = discr_res

                    ' Ib comes from the board, while Ief, MaxIsc and MinIsc come from the supply's
                    ' imax2 and imax1, with no division by 1000 as used in the other rows. MaxIsc
                    ' and MinIsc both receive imax1.
                    DiscrRow.Ib = Math.Round(db.Ib, 3)
                    DiscrRow.Ief = act_supp.imax2
                    DiscrRow.MaxIsc = act_supp.imax1
                    DiscrRow.MinIsc = act_supp.imax1

                    Dim prot_paral_up As String = ""
                    ' A count above one prefixes a rating: ParallelProtection 2 gives "In (A): 2x"
                    ' followed by RatingForReport. In this branch the prefix is applied to the
                    ' downstream EAC rating only.
                    If act_supp.ParallelProtection > 1 Then
                        prot_paral_up = CType(act_supp.ParallelProtection, String) & "x"
                    End If


                    DiscrRow.UpstreamRating = "In (A): " & act_supp.HVProtectionDeviceIn.RatingForReport(act_supp.HVdeviceSettings)
                    DiscrRow.DownstreamRating = "In (A): " & prot_paral_up & act_supp.EACProtectionDeviceIn.RatingForReport(act_supp.EACdeviceSettings)
                    ' Adjustable devices get their set current appended. A rating "100" with getIr
                    ' giving 80 becomes "In (A): 100 (Set to 80A)".
                    If act_supp.HVProtectionDeviceIn.IsAdjustable Then
                        DiscrRow.UpstreamRating = DiscrRow.UpstreamRating & " (Set to " & act_supp.HVProtectionDeviceIn.getIr(act_supp.HVdeviceSettings) & "A)"
                    End If
                    If act_supp.EACProtectionDeviceIn.IsAdjustable Then
                        DiscrRow.DownstreamRating = DiscrRow.DownstreamRating & " (Set to " & act_supp.EACProtectionDeviceIn.getIr(act_supp.EACdeviceSettings) & "A)"
                    End If
                    ' Both RCD columns are "-" in the HV-to-LV comparison.
                    DiscrRow.DownstreamRCD = "-"
                    DiscrRow.UpstreamRCD = "-"
                    DiscrRow.DownstreamSettings = "-"
                    ' Settings text is produced only when the device reports HasSettings and its
                    ' settings list is non-empty; otherwise the "-" written just before stays.
                    If act_supp.EACProtectionDeviceIn.HasSettings AndAlso act_supp.EACdeviceSettings.Count > 0 Then
                        Dim settings As String = DeviceIn.getSettingsString(act_supp.EACdeviceSettings, False, True, GetShortCurcuit, GetOverCurrent)
                        DiscrRow.DownstreamSettings = settings
                    End If

                    DiscrRow.UpstreamSettings = "-"

                    ' The HV device's settings follow the same HasSettings and non-empty rule,
                    ' with the same two report flags.
                    If act_supp.HVProtectionDeviceIn.HasSettings AndAlso act_supp.HVdeviceSettings.Count > 0 Then
                        Dim settings As String = DeviceIn.getSettingsString(act_supp.HVdeviceSettings, False, True, GetShortCurcuit, GetOverCurrent)
                        DiscrRow.UpstreamSettings = settings
                    End If

                    ' skip stays False for simple reports, so a simple row is always added. In a
                    ' full report the row is dropped when the curve check fails.
                    Dim skip = False
                    If Not simple Then
                        ' Points the shared discrimination control at the board, initialises it
                        ' and zooms it to extents; only this HV-to-LV branch calls ZoomExtents.
                        ' Everything read afterwards from PdViewer1.CurveViewer1 follows the node
                        ' selected last, so these calls come before the checks and the rendering.
                        main.DiscriminationStudyControl1.SelectedNode = db
                        main.DiscriminationStudyControl1.Init()
                        main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.ZoomExtents()

                        ' The row is skipped when an earth-fault-only report finds no earth faults
                        ' on the viewer, or when ShowReportCurve returns False for the supply.
                        If (onlyEarthFault AndAlso Not main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.FlagHasEarthFaults) OrElse Not SelectivityCurveReports.ShowReportCurve(main, act_supp) Then
                            skip = True
                        Else

                            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)

                            ' The bitmap is CInt(14.6*100) by CInt(9.92*100) pixels, that is 1460
                            ' by 992, the size the child loop uses directly. The model is rendered
                            ' into it over the viewer's RenderExtents and stored in Curve as JPEG
                            ' bytes.
                            Dim cmW As Double = 14.6
                            Dim cmH As Double = 9.92
                            Dim bm = New Bitmap(CInt(cmW * 100), CInt(cmH * 100), BitmapWrapper.DefaultPixelFormat)
                            Dim g = Graphics.FromImage(bm)
                            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Model.RenderToGraphics(g, main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.RenderExtents, bm.Width, bm.Height)
                            DiscrRow.Curve = ElectricalOMCommon.Functions.ImageToByte(bm, Drawing.Imaging.ImageFormat.Jpeg)
                            ' The Graphics object is disposed only after the image has been turned
                            ' into bytes.
                            g.Dispose()
                        End If


                    Else
                        ' Simple reports do no viewer work; SetSimpleDiscrRow fills the row
                        ' instead of a curve.
                        SetSimpleDiscrRow(DiscrRow)
                    End If

                    If Not skip Then
                        ds.Discrimination.Rows.Add(DiscrRow)
                    End If


                Else
                    ' For the HV side against the board, the check is dropped in two cases. One is
                    ' when the board uses its circuit protection (useCPD) and NoSel is set. The
                    ' other is when it does not use useCPD, uses its incomer short-circuit device
                    ' and NoSelIn is set. No row is built then, yet hasData is already True.
                    Dim ProceedCheck As Boolean = True
                    ' And evaluates both operands, unlike AndAlso; with two Booleans the result is
                    ' the same.
                    If db.useCPD And db.NoSel Then
                        ProceedCheck = False
                    End If

                    If Not db.useCPD AndAlso db._useIncomerSC AndAlso db.NoSelIn Then
                        ProceedCheck = False
                    End If

                    If ProceedCheck Then

                        ' The title joins the supply's tree text plus "(HV)" with the board's tree
                        ' text; the downstream circuit uses the board's Description instead.
                        DiscrRow.Title = CType(act_supp, TreeNode).Text & "(HV) vs " & CType(db, TreeNode).Text
                        DiscrRow.UpstreamCircuit = CType(act_supp, TreeNode).Text
                        DiscrRow.DownstreamCircuit = db.Description

                        DiscrRow.UpstreamManufacturer = act_supp.HVProtectionDeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                        DiscrRow.UpstreamType = act_supp.HVProtectionDeviceIn.DeviceFamelyParent.DeviceType.Name
                        DiscrRow.UpstreamFamely = act_supp.HVProtectionDeviceIn.DeviceFamelyParent.Name

                        ' With useCPD off and _useIncomerSC on, the board side is its incomer
                        ' device. The energy result is then "N/A" and the incomer overcurrent and
                        ' earth texts are used. Otherwise the board's circuit device and its three
                        ' texts are used. The same test picks the downstream rating and settings
                        ' below.
                        If Not db.useCPD AndAlso db._useIncomerSC Then
                            DiscrRow.DeviceIDDown = db.PDInID
                            DiscrRow.DownstreamManufacturer = db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                            DiscrRow.DownstreamType = db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.Name
                            DiscrRow.DownstreamFamely = db.DeviceInIncomerSC.DeviceFamelyParent.Name

                            DiscrRow.ResultTextEnergy = "N/A"
                            DiscrRow.ResultTextOvercurrent = db.DiscriminationIncomerOvercurrentTxt
                            DiscrRow.ResultTextEarthFault = db.DiscriminationIncomerEarthTxt
                        Else
                            DiscrRow.DeviceIDDown = db.PDID
                            DiscrRow.DownstreamManufacturer = db.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                            DiscrRow.DownstreamType = db.DeviceInSC.DeviceFamelyParent.DeviceType.Name
                            DiscrRow.DownstreamFamely = db.DeviceInSC.DeviceFamelyParent.Name

                            DiscrRow.ResultTextEnergy = db.DiscriminationEnergyTxt
                            DiscrRow.ResultTextOvercurrent = db.DiscriminationOvercurrentTxt
                            DiscrRow.ResultTextEarthFault = db.DiscriminationEarthTxt
                        End If


                        ' The grading margin is "N/A" unless GM exists with a GradingPoint; then
                        ' it is T rounded to 2 decimals. The minimum is GM.MinT when EnableMin is
                        ' on, and RedMargin flags T below MinT. For example, T 0.15 with MinT 0.2
                        ' gives True, while T 0.25 gives False.
                        DiscrRow.GrandingMargin = "N/A"
                        DiscrRow.GrandingMarginMin = If(Not db.GM Is Nothing AndAlso db.GM.EnableMin, db.GM.MinT, "N/A")
                        If Not db.GM Is Nothing AndAlso Not db.GM.GradingPoint Is Nothing Then
                            DiscrRow.GrandingMargin = Math.Round(db.GM.T, 2)
                            If db.GM.EnableMin Then
                                DiscrRow.GrandingMarginMin = db.GM.MinT
                                DiscrRow.RedMargin = db.GM.T < db.GM.MinT
                            End If
                        End If

                        ' Currents come from the board. Ib is rounded to 3 decimals; the others
                        ' are divided by 1000 and passed to myRound with 4. For example,
                        ' LimitedIscMaxStartingPoint 25000 and maxIsc 12500 enter myRound as 25
                        ' and 12.5 in the "Origin: … | Incomer: …" text.
                        DiscrRow.Ib = Math.Round(db.Ib, 3)
                        DiscrRow.Ief = myRound(db.Ief / 1000, 4)
                        DiscrRow.MaxIsc = "Origin: " & myRound(db.LimitedIscMaxStartingPoint / 1000, 4) & "   |   Incomer: " & myRound(db.maxIsc / 1000, 4)
                        DiscrRow.MinIsc = myRound(db.minIsc / 1000, 4)


                        ' The parallel count comes from the board's ParallelProtection and is put
                        ' before the downstream (board) rating; the upstream HV rating gets no
                        ' prefix.
                        Dim prot_paral_up As String = ""
                        If db.ParallelProtection > 1 Then
                            prot_paral_up = CType(db.ParallelProtection, String) & "x"
                        End If

                        DiscrRow.UpstreamRating = "In (A): " & act_supp.HVProtectionDeviceIn.RatingForReport(act_supp.HVdeviceSettings)
                        If Not db.useCPD AndAlso db._useIncomerSC Then
                            DiscrRow.DownstreamRating = "In (A): " & prot_paral_up & db.DeviceInIncomerSC.RatingForReport(db.DeviceSettingsIncomer)
                        Else
                            DiscrRow.DownstreamRating = "In (A): " & prot_paral_up & db.DeviceInSC.RatingForReport(db.DeviceSettings)
                        End If
                        If act_supp.HVProtectionDeviceIn.IsAdjustable Then
                            DiscrRow.UpstreamRating = DiscrRow.UpstreamRating & " (Set to " & act_supp.HVProtectionDeviceIn.getIr(act_supp.HVdeviceSettings) & "A)"
                        End If
                        If Not db.useCPD AndAlso db._useIncomerSC Then
                            If db.DeviceInIncomerSC.IsAdjustable Then
                                DiscrRow.DownstreamRating = DiscrRow.DownstreamRating & " (Set to " & db.DeviceInIncomerSC.getIr(db.DeviceSettingsIncomer) & "A)"

                            End If
                        Else
                            If db.DeviceInSC.IsAdjustable Then
                                DiscrRow.DownstreamRating = DiscrRow.DownstreamRating & " (Set to " & db.DeviceInSC.getIr(db.DeviceSettings) & "A)"
                            End If
                        End If

                        ' The downstream RCD text is the board's RCD description when use_rcd is
                        ' set, else its incomer earth-fault description, else "-". The HV side
                        ' always shows "-".
                        If db.use_rcd Then
                            DiscrRow.DownstreamRCD = db.getUseRCDDescription(True, True)
                        ElseIf db.useIncomerEarth Then
                            DiscrRow.DownstreamRCD = db.getUseIncomerRCDDescription(True)
                        Else
                            DiscrRow.DownstreamRCD = "-"
                        End If

                        DiscrRow.UpstreamRCD = "-"

                        DiscrRow.DownstreamSettings = "-"
                        ' The device and settings list for the downstream settings column default
                        ' to the circuit device. They switch to the incomer device and
                        ' _DeviceSettingsIncomer under the same useCPD/_useIncomerSC test as
                        ' above.
                        Dim downstream_device_in = db.DeviceInSC
                        Dim downstream_device_set = db.DeviceSettings
                        If Not db.useCPD AndAlso db._useIncomerSC Then
                            downstream_device_in = db.DeviceInIncomerSC
                            downstream_device_set = db._DeviceSettingsIncomer
                        End If

                        If downstream_device_in.HasSettings AndAlso downstream_device_set.Count > 0 Then
                            Dim settings As String = DeviceIn.getSettingsString(downstream_device_set, False, True, GetShortCurcuit, GetOverCurrent)
                            DiscrRow.DownstreamSettings = settings
                        End If

                        DiscrRow.UpstreamSettings = "-"

                        If act_supp.HVProtectionDeviceIn.HasSettings AndAlso act_supp.HVdeviceSettings.Count > 0 Then
                            Dim settings As String = DeviceIn.getSettingsString(act_supp.HVdeviceSettings, False, True, GetShortCurcuit, GetOverCurrent)
                            DiscrRow.UpstreamSettings = settings
                        End If

                        ' Same curve sequence as the HV-to-LV branch but without ZoomExtents;
                        ' ShowReportCurve is asked about the board rather than the supply.
                        Dim skip = False
                        If Not simple Then

                            main.DiscriminationStudyControl1.SelectedNode = db
                            main.DiscriminationStudyControl1.Init()

                            If (onlyEarthFault AndAlso Not main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.FlagHasEarthFaults) OrElse Not SelectivityCurveReports.ShowReportCurve(main, db) Then
                                skip = True
                            Else

                                main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)

                                Dim cmW As Double = 14.6
                                Dim cmH As Double = 9.92
                                Dim bm = New Bitmap(CInt(cmW * 100), CInt(cmH * 100), BitmapWrapper.DefaultPixelFormat)
                                Dim g = Graphics.FromImage(bm)
                                main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Model.RenderToGraphics(g, main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.RenderExtents, bm.Width, bm.Height)
                                DiscrRow.Curve = ElectricalOMCommon.Functions.ImageToByte(bm, Drawing.Imaging.ImageFormat.Jpeg)
                                g.Dispose()
                            End If

                        Else
                            SetSimpleDiscrRow(DiscrRow)
                        End If

                        If Not skip Then
                            ds.Discrimination.Rows.Add(DiscrRow)
                        End If
                    End If
                End If
            Else
                ' For the supply against the board, the ProceedCheck rules match the HV branch.
                ' The upstream side is always the supply's EAC device. The board side is chosen as
                ' before, but the incomer case here takes DiscriminationEnergyIncomerTxt rather
                ' than "N/A".
                Dim ProceedCheck As Boolean = True
                If db.useCPD And db.NoSel Then
                    ProceedCheck = False
                End If

                If Not db.useCPD AndAlso db._useIncomerSC AndAlso db.NoSelIn Then
                    ProceedCheck = False
                End If

                If ProceedCheck Then
                    ' The title joins the tree texts of supply and board with " vs "; the
                    ' downstream circuit again uses the board's Description.
                    DiscrRow.Title = CType(act_supp, TreeNode).Text & " vs " & CType(db, TreeNode).Text
                    DiscrRow.UpstreamCircuit = CType(act_supp, TreeNode).Text
                    DiscrRow.DownstreamCircuit = db.Description

                    DiscrRow.UpstreamManufacturer = act_supp.EACProtectionDeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                    DiscrRow.UpstreamType = act_supp.EACProtectionDeviceIn.DeviceFamelyParent.DeviceType.Name
                    DiscrRow.UpstreamFamely = act_supp.EACProtectionDeviceIn.DeviceFamelyParent.Name

                    If Not db.useCPD AndAlso db._useIncomerSC Then
                        DiscrRow.DeviceIDDown = db.PDInID
                        DiscrRow.DownstreamManufacturer = db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                        DiscrRow.DownstreamType = db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.Name
                        DiscrRow.DownstreamFamely = db.DeviceInIncomerSC.DeviceFamelyParent.Name

                        DiscrRow.ResultTextEnergy = db.DiscriminationEnergyIncomerTxt
                        DiscrRow.ResultTextOvercurrent = db.DiscriminationIncomerOvercurrentTxt
                        DiscrRow.ResultTextEarthFault = db.DiscriminationIncomerEarthTxt
                    Else
                        DiscrRow.DeviceIDDown = db.PDID
                        DiscrRow.DownstreamManufacturer = db.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                        DiscrRow.DownstreamType = db.DeviceInSC.DeviceFamelyParent.DeviceType.Name
                        DiscrRow.DownstreamFamely = db.DeviceInSC.DeviceFamelyParent.Name

                        DiscrRow.ResultTextEnergy = db.DiscriminationEnergyTxt
                        DiscrRow.ResultTextOvercurrent = db.DiscriminationOvercurrentTxt
                        DiscrRow.ResultTextEarthFault = db.DiscriminationEarthTxt
                    End If

                    ' ZSI is reported when the board's incomer settings enable it and
                    ' AllowZSIBetweenDevices accepts the board's circuit and incomer devices. A
                    ' simple report gets "Yes" or "N/A"; the full one gets the advisory sentence
                    ' or an empty string.
                    If DeviceIn.GetZSI(db._DeviceSettingsIncomer) AndAlso DeviceIn.AllowZSIBetweenDevices(db.DeviceInSC, db.DeviceInIncomerSC) Then
                        DiscrRow.ZSI = If(simple, "Yes", "The ZSI scheme is considered for total selectivity during fault conditions. Advise from the manufacturer is highly recommended")
                    Else
                        DiscrRow.ZSI = If(simple, "N/A", "")
                    End If

                    DiscrRow.GrandingMargin = "N/A"
                    DiscrRow.GrandingMarginMin = If(Not db.GM Is Nothing AndAlso db.GM.EnableMin, db.GM.MinT, "N/A")
                    If Not db.GM Is Nothing AndAlso Not db.GM.GradingPoint Is Nothing Then
                        DiscrRow.GrandingMargin = Math.Round(db.GM.T, 2)
                        If db.GM.EnableMin Then
                            DiscrRow.GrandingMarginMin = db.GM.MinT
                            DiscrRow.RedMargin = db.GM.T < db.GM.MinT
                        End If
                    End If

                    DiscrRow.Ib = Math.Round(db.Ib, 3)
                    DiscrRow.Ief = myRound(db.Ief / 1000, 4)
                    DiscrRow.MaxIsc = "Origin: " & myRound(db.LimitedIscMaxStartingPoint / 1000, 4) & "   |   Incomer: " & myRound(db.maxIsc / 1000, 4)
                    DiscrRow.MinIsc = myRound(db.minIsc / 1000, 4)


                    ' Both sides may get a prefix here. Upstream takes the supply's
                    ' ParallelProtection. Downstream takes ParallelProtectionIncomer or
                    ' ParallelProtection, depending on which board device is in use. For example,
                    ' with the incomer in use and ParallelProtectionIncomer 3, "In (A): 3x"
                    ' precedes the incomer rating.
                    Dim prot_paral_up As String = ""
                    If act_supp.ParallelProtection > 1 Then
                        prot_paral_up = CType(act_supp.ParallelProtection, String) & "x"
                    End If

                    Dim prot_paral_down As String = ""
                    If Not db.useCPD AndAlso db._useIncomerSC Then
                        If db.ParallelProtectionIncomer > 1 Then
                            prot_paral_down = CType(db.ParallelProtectionIncomer, String) & "x"
                        End If
                    Else
                        If db.ParallelProtection > 1 Then
                            prot_paral_down = CType(db.ParallelProtection, String) & "x"
                        End If
                    End If

                    DiscrRow.UpstreamRating = "In (A): " & prot_paral_up & act_supp.EACProtectionDeviceIn.RatingForReport(act_supp.EACdeviceSettings)
                    If Not db.useCPD AndAlso db._useIncomerSC Then
                        DiscrRow.DownstreamRating = "In (A): " & prot_paral_down & db.DeviceInIncomerSC.RatingForReport(db.DeviceSettingsIncomer)
                    Else
                        DiscrRow.DownstreamRating = "In (A): " & prot_paral_down & db.DeviceInSC.RatingForReport(db.DeviceSettings)
                    End If

                    If act_supp.EACProtectionDeviceIn.IsAdjustable Then
                        DiscrRow.UpstreamRating = DiscrRow.UpstreamRating & " (Set to " & act_supp.EACProtectionDeviceIn.getIr(act_supp.EACdeviceSettings) & "A)"
                    End If
                    If Not db.useCPD AndAlso db._useIncomerSC Then
                        If db.DeviceInIncomerSC.IsAdjustable Then
                            DiscrRow.DownstreamRating = DiscrRow.DownstreamRating & " (Set to " & db.DeviceInIncomerSC.getIr(db.DeviceSettingsIncomer) & "A)"
                        End If
                    Else
                        If db.DeviceInSC.IsAdjustable Then
                            DiscrRow.DownstreamRating = DiscrRow.DownstreamRating & " (Set to " & db.DeviceInSC.getIr(db.DeviceSettings) & "A)"
                        End If
                    End If

                    If db.use_rcd Then
                        DiscrRow.DownstreamRCD = db.getUseRCDDescription(True, True)
                    ElseIf db.useIncomerEarth Then
                        DiscrRow.DownstreamRCD = db.getUseIncomerRCDDescription(True)
                    Else
                        DiscrRow.DownstreamRCD = "-"
                    End If


                    DiscrRow.UpstreamRCD = "-"

                    DiscrRow.DownstreamSettings = "-"
                    Dim downstream_device_in = db.DeviceInSC
                    Dim downstream_device_set = db.DeviceSettings
                    If Not db.useCPD AndAlso db._useIncomerSC Then
                        downstream_device_in = db.DeviceInIncomerSC
                        downstream_device_set = db._DeviceSettingsIncomer
                    End If
                    If downstream_device_in.HasSettings AndAlso downstream_device_set.Count > 0 Then
                        Dim settings As String = DeviceIn.getSettingsString(downstream_device_set, False, True, GetShortCurcuit, GetOverCurrent)
                        DiscrRow.DownstreamSettings = settings
                    End If

                    DiscrRow.UpstreamSettings = "-"

                    ' Upstream settings come from the supply's EAC device and EACdeviceSettings,
                    ' under the same HasSettings and non-empty rule.
                    If act_supp.EACProtectionDeviceIn.HasSettings AndAlso act_supp.EACdeviceSettings.Count > 0 Then
                        Dim settings As String = DeviceIn.getSettingsString(act_supp.EACdeviceSettings, False, True, GetShortCurcuit, GetOverCurrent)

                        DiscrRow.UpstreamSettings = settings
                    End If

                    ' The curve steps match the HV-to-board branch: select the board, Init, check,
                    ' Redraw, then render.
                    Dim skip = False
                    If Not simple Then

                        'createCurve graph
                        main.DiscriminationStudyControl1.SelectedNode = db
                        main.DiscriminationStudyControl1.Init()

                        If (onlyEarthFault AndAlso Not main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.FlagHasEarthFaults) OrElse Not SelectivityCurveReports.ShowReportCurve(main, db) Then
                            skip = True
                        Else

                            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)

                            Dim cmW As Double = 14.6
                            Dim cmH As Double = 9.92
                            Dim bm = New Bitmap(CInt(cmW * 100), CInt(cmH * 100), BitmapWrapper.DefaultPixelFormat)
                            Dim g = Graphics.FromImage(bm)
                            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Model.RenderToGraphics(g, main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.RenderExtents, bm.Width, bm.Height)
                            DiscrRow.Curve = ElectricalOMCommon.Functions.ImageToByte(bm, Drawing.Imaging.ImageFormat.Jpeg)
                            g.Dispose()
                        End If

                    Else
                        SetSimpleDiscrRow(DiscrRow)
                    End If

                    If Not skip Then
                        ds.Discrimination.Rows.Add(DiscrRow)
                    End If

                End If
            End If
        Else
            ' IncomerInBoard compares two devices of the same board: the circuit protection
            ' (DeviceInSC, PDID) as upstream and the incomer protection (DeviceInIncomerSC,
            ' PDInID) as downstream. It leaves with Nothing when NoSelIn is set or when
            ' SkipSelectivityReport asks to skip the board.
            If IncomerInBoard Then
                '#Incomer vs Board
                If db.NoSelIn OrElse db.SkipSelectivityReport(main.ProjectData.ExcludeExisting) Then Return Nothing
                hasData = True
                Dim DiscrRow = ds.Discrimination.NewDiscriminationRow


                ' Both circuit names are the board's Description with a role suffix.
                DiscrRow.Title = db.Description & " Circuit Protection  vs Incomer Protection"
                DiscrRow.UpstreamCircuit = db.Description & " (Circuit Protection)"
                DiscrRow.DownstreamCircuit = db.Description & " (Incomer Protection)"

                DiscrRow.DeviceIDUp = db.PDID
                DiscrRow.UpstreamManufacturer = db.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                DiscrRow.UpstreamType = db.DeviceInSC.DeviceFamelyParent.DeviceType.Name
                DiscrRow.UpstreamFamely = db.DeviceInSC.DeviceFamelyParent.Name

                DiscrRow.DeviceIDDown = db.PDInID
                DiscrRow.DownstreamManufacturer = db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                DiscrRow.DownstreamType = db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.Name
                DiscrRow.DownstreamFamely = db.DeviceInIncomerSC.DeviceFamelyParent.Name

                ' All three results are the board's incomer texts. Ib is rounded to 2 decimals
                ' here, against 3 elsewhere, and MaxIsc holds only the incomer value, without the
                ' origin part.
                DiscrRow.ResultTextEnergy = db.DiscriminationEnergyIncomerTxt
                DiscrRow.ResultTextOvercurrent = db.DiscriminationIncomerOvercurrentTxt
                DiscrRow.ResultTextEarthFault = db.DiscriminationIncomerEarthTxt

                DiscrRow.Ib = Math.Round(db.Ib, 2)
                DiscrRow.Ief = myRound(db.Ief / 1000, 4)
                DiscrRow.MaxIsc = myRound(db.maxIsc / 1000, 4)
                DiscrRow.MinIsc = myRound(db.minIsc / 1000, 4)


                ' The ZSI test uses the board's incomer settings and its two devices, with the
                ' same texts as the supply branch.
                If DeviceIn.GetZSI(db.DeviceSettingsIncomer) AndAlso DeviceIn.AllowZSIBetweenDevices(db.DeviceInSC, db.DeviceInIncomerSC) Then
                    DiscrRow.ZSI = If(simple, "Yes", "The ZSI scheme is considered for total selectivity during fault conditions. Advise from the manufacturer is highly recommended")
                Else
                    DiscrRow.ZSI = If(simple, "N/A", "")
                End If

                ' Both prefixes come from ParallelProtectionForSelectivityCheck, so the two
                ' ratings always carry the same count; a value of 2 puts "2x" on each side.
                Dim prot_paral_up As String = ""
                If db.ParallelProtectionForSelectivityCheck > 1 Then
                    prot_paral_up = CType(db.ParallelProtectionForSelectivityCheck, String) & "x"
                End If
                Dim prot_paral_down As String = ""
                If db.ParallelProtectionForSelectivityCheck > 1 Then
                    prot_paral_down = CType(db.ParallelProtectionForSelectivityCheck, String) & "x"
                End If

                DiscrRow.UpstreamRating = "In (A): " & prot_paral_up & db.DeviceInSC.RatingForReport(db.DeviceSettings)
                DiscrRow.DownstreamRating = "In (A): " & prot_paral_down & db.DeviceInIncomerSC.RatingForReport(db.DeviceSettingsIncomer)
                If db.DeviceInSC.IsAdjustable Then
                    DiscrRow.UpstreamRating = DiscrRow.UpstreamRating & " (Set to " & db.DeviceInSC.getIr(db.DeviceSettings) & "A)"
                End If
                If db.DeviceInIncomerSC.IsAdjustable Then
                    DiscrRow.DownstreamRating = DiscrRow.DownstreamRating & " (Set to " & db.DeviceInIncomerSC.getIr(db.DeviceSettingsIncomer) & "A)"
                End If

                ' The downstream RCD here uses only the incomer earth-fault description; the
                ' board's use_rcd is not consulted for this side.
                If db.useIncomerEarth Then
                    DiscrRow.DownstreamRCD = db.getUseIncomerRCDDescription(True)
                Else
                    DiscrRow.DownstreamRCD = "-"
                End If

                ' Upstream RCD search: start at actualParent and climb ParentForSchedules while it
                ' is a db, stopping at the first board with incomer earth protection or use_rcd;
                ' incomer earth wins on the same board. A board other than db adds "(From Incomer:
                ' name)" or "(From: name)". db itself adds "(Incomer)" for incomer earth and
                ' nothing for an RCD. For example, if actualParent A has neither and its parent B
                ' uses an RCD, the result is B's RCD text plus "(From: B)". A non-db or Nothing
                ' parent ends the loop with "-".
                Dim pp As db = actualParent
                DiscrRow.UpstreamRCD = "-"
                While True
                    If pp.useIncomerEarth Then
                        DiscrRow.UpstreamRCD = pp.getUseIncomerRCDDescription(True)

                        If Not pp Is db Then
                            DiscrRow.UpstreamRCD = DiscrRow.UpstreamRCD & "(From Incomer: " & pp.Description & ")"
                        Else
                            DiscrRow.UpstreamRCD = DiscrRow.UpstreamRCD & "(Incomer)"
                        End If
                        Exit While
                    ElseIf pp.use_rcd Then
                        DiscrRow.UpstreamRCD = pp.getUseRCDDescription(True, True)
                        If Not pp Is db Then
                            DiscrRow.UpstreamRCD = DiscrRow.UpstreamRCD & "(From: " & pp.Description & ")"
                        End If
                        Exit While
                    Else
                        If TypeOf pp.ParentForSchedules Is db Then
                            pp = pp.ParentForSchedules
                        Else
                            Exit While
                        End If
                    End If
                End While

                ' Downstream settings are the incomer's and upstream settings the circuit
                ' device's; each stays "-" when its device has no settings or the list is empty.
                DiscrRow.DownstreamSettings = "-"
                If db.DeviceInIncomerSC.HasSettings AndAlso db.DeviceSettingsIncomer.Count > 0 Then
                    Dim settings As String = DeviceIn.getSettingsString(db.DeviceSettingsIncomer, False, True, GetShortCurcuit, GetOverCurrent)
                    DiscrRow.DownstreamSettings = settings
                End If

                DiscrRow.UpstreamSettings = "-"
                If db.DeviceInSC.HasSettings AndAlso db.DeviceSettings.Count > 0 Then
                    Dim settings As String = DeviceIn.getSettingsString(db.DeviceSettings, False, True, GetShortCurcuit, GetOverCurrent)
                    DiscrRow.UpstreamSettings = settings

                End If

                Dim skip = False
                If Not simple Then

                    ' Runs once per main: the flag is set first, then TabControl2 switches to the
                    ' discrimination tab and straight back to the page that was selected, so the
                    ' visible tab is unchanged.
                    If Not main._visitedDiscriminationForReportZoomIssue Then
                        main._visitedDiscriminationForReportZoomIssue = True

                        Dim selpage As TabPage = main.TabControl2.SelectedTab
                        main.TabControl2.SelectedTab = main.TabPageDiscriminationStudy
                        main.TabControl2.SelectedTab = selpage
                    End If


                    ' The control is made visible before it is selected and initialised. This
                    ' branch calls neither Redraw nor ZoomExtents before rendering.
                    main.DiscriminationStudyControl1.Visible = True

                    main.DiscriminationStudyControl1.SelectedNode = db
                    main.DiscriminationStudyControl1.Init()
                    If (onlyEarthFault AndAlso Not main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.FlagHasEarthFaults) OrElse Not SelectivityCurveReports.ShowReportCurve(main, db) Then
                        skip = True
                    Else

                        ' Same 1460 by 992 JPEG curve as the other branches, rendered over
                        ' RenderExtents.
                        Dim cmW As Double = 14.6
                        Dim cmH As Double = 9.92
                        Dim bm = New Bitmap(CInt(cmW * 100), CInt(cmH * 100), BitmapWrapper.DefaultPixelFormat)
                        Dim g = Graphics.FromImage(bm)
                        main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Model.RenderToGraphics(g, main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.RenderExtents, bm.Width, bm.Height)

                        DiscrRow.Curve = ElectricalOMCommon.Functions.ImageToByte(bm, Drawing.Imaging.ImageFormat.Jpeg)
                        g.Dispose()


                    End If
                Else
                    SetSimpleDiscrRow(DiscrRow)
                End If

                If Not skip Then
                    ds.Discrimination.Rows.Add(DiscrRow)
                End If

            Else

                'get subbranch
                Dim use_singles As Boolean = Not singleDevices Is Nothing

                ' In the default path, each child node of actualParent, or each entry of
                ' singleDevices when given, is a downstream candidate compared with db. For Each
                ' casts every item to element.
                Dim collection As IEnumerable = actualParent.Nodes
                If use_singles Then collection = singleDevices
                For Each ctl_obj As element In collection


                    ' Spare items are passed over before any other test.
                    If Not (TypeOf ctl_obj Is spare) Then
                        Dim load_cond As Boolean = True
                        ' When reportview.VisitedElements exists, an element already in it is not
                        ' reported again. A new one is added before the remaining rules run, so it
                        ' counts as visited even if those rules then exclude it. Without the list
                        ' no such filtering happens.
                        If Not reportview.VisitedElements Is Nothing Then
                            If reportview.VisitedElements.Contains(ctl_obj) Then
                                load_cond = False
                            Else
                                reportview.VisitedElements.Add(ctl_obj)
                            End If
                        End If

                        ' Exclusion rules: an item on its circuit protection with NoSel is left
                        ' out, and a board on its incomer device with NoSelIn is left out. The
                        ' incomer test is reached only for db-typed nodes, so the TryCast always
                        ' finds a db.
                        If ctl_obj.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                            If ctl_obj.useCPD AndAlso ctl_obj.NoSel Then
                                load_cond = False
                            ElseIf TryCast(ctl_obj, db).useIncomerSC AndAlso TryCast(ctl_obj, db).NoSelIn Then
                                load_cond = False
                            End If
                        Else
                            If ctl_obj.useCPD AndAlso ctl_obj.NoSel Then
                                load_cond = False
                            End If
                        End If

                        ' With the project's ExcludeSpareSelectivity option, items whose kind is
                        ' "1000" are also left out.
                        If ctl_obj.kind = "1000" AndAlso main.ProjectData.ExcludeSpareSelectivity Then
                            load_cond = False
                        End If


                        If load_cond Then


                            ' isDeviceType is True for items not on their circuit protection,
                            ' unless they are boards on their incomer device. isIncomerUS further
                            ' needs non-singles mode and either ReportsStartingCurveOnly accepting
                            ' the item or reportview.SingleDeviceInProject being set. Traced: a
                            ' plain element with useCPD False gives isDeviceType True; with
                            ' ReportsStartingCurveOnly False and SingleDeviceInProject Nothing,
                            ' isIncomerUS is False.
                            Dim isDeviceType = Not ctl_obj.useCPD AndAlso (ctl_obj.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.db OrElse Not CType(ctl_obj, db).useIncomerSC)


                            Dim isIncomerUS = Not use_singles AndAlso isDeviceType AndAlso (ReportsStartingCurveOnly(ctl_obj) OrElse Not reportview.SingleDeviceInProject Is Nothing)

                            ' Outside singles mode an item needs the same DC as actualParent plus
                            ' one of three: useCPD, a board on its incomer device, or isIncomerUS.
                            ' The element traced above meets none of them and gets no row; the
                            ' same element with useCPD True passes.
                            If use_singles OrElse (ctl_obj.DC = actualParent.DC AndAlso (ctl_obj.useCPD OrElse (ctl_obj.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(ctl_obj, db).useIncomerSC) OrElse isIncomerUS)) Then

                                '++ SPD plan selectivity check
                                If Not ctl_obj.SPD OrElse main.Options.CheckBoxSPDSelectivity.Checked Then
                                    ' Items marked SPD reach this line only when
                                    ' CheckBoxSPDSelectivity is ticked. The item must also be
                                    ' active and not excluded by SkipSelectivityReport with
                                    ' ExcludeExisting.
                                    If Not ctl_obj.SkipSelectivityReport(main.ProjectData.ExcludeExisting) AndAlso ctl_obj.IsActive Then

                                        hasData = True

                                        ' One new row per qualifying item; it is filled field by
                                        ' field and added only when skip stays False.
                                        Dim DiscrRow = ds.Discrimination.NewDiscriminationRow

                                        ' In singles mode the title is only the item's tree text.
                                        ' Otherwise it is the supply's tree text (with
                                        ' MainDesctiptionSupply) or db's Description, then " vs "
                                        ' and the item.
                                        If use_singles Then
                                            DiscrRow.Title = CType(ctl_obj, TreeNode).Text
                                        Else
                                            If MainDesctiptionSupply Then
                                                DiscrRow.Title = CType(act_supp, TreeNode).Text & " vs " & CType(ctl_obj, TreeNode).Text
                                            Else
                                                DiscrRow.Title = db.Description & " vs " & CType(ctl_obj, TreeNode).Text
                                            End If
                                        End If

                                        ' up_is_incomer_dev tests the item, not db: it is True for
                                        ' a board checked through its incomer device with useCPD
                                        ' off. It selects the incomer device, texts, rating and
                                        ' settings for the downstream side below.
                                        Dim up_is_incomer_dev = Not ctl_obj.useCPD AndAlso (ctl_obj.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(ctl_obj, db).useIncomerSC)

                                        Dim DeviceInSC_up As DeviceIn = Nothing
                                        ' Singles mode has no upstream device: the four fields are
                                        ' "-" and DeviceInSC_up stays Nothing. The ZSI test checks
                                        ' use_singles first, so Nothing is never passed on.
                                        If use_singles Then
                                            DiscrRow.UpstreamCircuit = "-"
                                            DiscrRow.UpstreamManufacturer = "-"
                                            DiscrRow.UpstreamType = "-"
                                            DiscrRow.UpstreamFamely = "-"

                                        Else
                                            ' Otherwise the upstream side is db's incomer device
                                            ' when db.useIncomerSC is set, else its circuit
                                            ' device, named after the supply when
                                            ' MainDesctiptionSupply is set. The same useIncomerSC
                                            ' test later picks the upstream rating and settings.
                                            If db.useIncomerSC Then
                                                DiscrRow.UpstreamCircuit = db.Description & " (Incomer Protection)"


                                                DiscrRow.DeviceIDUp = db.PDInID
                                                DiscrRow.UpstreamManufacturer = db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                                                DiscrRow.UpstreamType = db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.Name
                                                DiscrRow.UpstreamFamely = db.DeviceInIncomerSC.DeviceFamelyParent.Name
                                                DeviceInSC_up = db.DeviceInIncomerSC
                                                Dim DeviceSettingsUp As List(Of DeviceIn.DeviceSettingContainer) = db.DeviceSettingsIncomer
                                            Else
                                                If MainDesctiptionSupply Then
                                                    DiscrRow.UpstreamCircuit = CType(act_supp, TreeNode).Text
                                                Else
                                                    DiscrRow.UpstreamCircuit = db.Description

                                                End If

                                                DiscrRow.DeviceIDUp = db.PDID
                                                DiscrRow.UpstreamManufacturer = db.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                                                DiscrRow.UpstreamType = db.DeviceInSC.DeviceFamelyParent.DeviceType.Name
                                                DiscrRow.UpstreamFamely = db.DeviceInSC.DeviceFamelyParent.Name
                                                DeviceInSC_up = db.DeviceInSC
                                                Dim DeviceSettingsUp As List(Of DeviceIn.DeviceSettingContainer) = db._DeviceSettings

                                            End If
                                        End If


                                        ' DeviceSettings_down starts without a value; every path
                                        ' of the following If assigns it, with Nothing in the
                                        ' isIncomerUS case.
                                        Dim DeviceInSC_down As DeviceIn = Nothing
                                        Dim DeviceSettings_down As List(Of DeviceIn.DeviceSettingContainer)

                                        ' The downstream device and settings chosen here are
                                        ' reused by the ZSI, rating and settings steps. A board on
                                        ' its incomer gives its incomer device, incomer settings
                                        ' and incomer result texts.
                                        If up_is_incomer_dev Then

                                            Dim ctl_db As db = CType(ctl_obj, db)

                                            DiscrRow.DownstreamCircuit = ctl_obj.Description & " (Incomer Protection)"

                                            DiscrRow.DeviceIDDown = ctl_db.PDInID
                                            DiscrRow.DownstreamManufacturer = ctl_db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                                            DiscrRow.DownstreamType = ctl_db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.Name
                                            DiscrRow.DownstreamFamely = ctl_db.DeviceInIncomerSC.DeviceFamelyParent.Name

                                            DiscrRow.ResultTextEnergy = ctl_db.DiscriminationEnergyIncomerTxt
                                            DiscrRow.ResultTextOvercurrent = ctl_db.DiscriminationIncomerOvercurrentTxt
                                            DiscrRow.ResultTextEarthFault = ctl_db.DiscriminationIncomerEarthTxt


                                            DeviceInSC_down = ctl_db.DeviceInIncomerSC
                                            DeviceSettings_down = ctl_db.DeviceSettingsIncomer
                                        Else
                                            ' In a full report, when the item's tree parent is a
                                            ' db, the circuit name gets a way suffix. The path is
                                            ' getDescriptionToDBParent when ParentForSchedules
                                            ' exists and differs from that parent, else the
                                            ' parent's Description. " > " and WaysPosition follow.
                                            ' For example, parent "DB1" and WaysPosition 3 give
                                            ' "Name (Way: DB1 > 3)".
                                            DiscrRow.DownstreamCircuit = ctl_obj.Description

                                            If Not simple Then


                                                Dim ctl_base_parent As TreeNode = CType(ctl_obj, TreeNode).Parent

                                                If TypeOf ctl_base_parent Is db Then
                                                    If Not ctl_obj.ParentForSchedules Is Nothing AndAlso Not ctl_obj.ParentForSchedules Is ctl_base_parent Then
                                                        DiscrRow.DownstreamCircuit = DiscrRow.DownstreamCircuit & (" (Way: " & ctl_obj.getDescriptionToDBParent(ctl_base_parent) & " > " & ctl_obj.WaysPosition & ")")
                                                    Else
                                                        DiscrRow.DownstreamCircuit = DiscrRow.DownstreamCircuit & " (Way: " & CType(ctl_base_parent, db).Description & " > " & ctl_obj.WaysPosition & ")"
                                                    End If

                                                End If
                                            End If
                                            ' An isIncomerUS item carries no downstream device:
                                            ' its identifiers and names are "-" and both device
                                            ' variables are Nothing. The ZSI, rating and settings
                                            ' steps test isIncomerUS before touching them.
                                            If isIncomerUS Then
                                                DiscrRow.DeviceIDDown = "-"
                                                DiscrRow.DownstreamManufacturer = "-"
                                                DiscrRow.DownstreamType = "-"
                                                DiscrRow.DownstreamFamely = "-"
                                                DeviceInSC_down = Nothing
                                                DeviceSettings_down = Nothing
                                            Else
                                                DiscrRow.DeviceIDDown = ctl_obj.PDID
                                                DiscrRow.DownstreamManufacturer = ctl_obj.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                                                DiscrRow.DownstreamType = ctl_obj.DeviceInSC.DeviceFamelyParent.DeviceType.Name
                                                DiscrRow.DownstreamFamely = ctl_obj.DeviceInSC.DeviceFamelyParent.Name

                                                DiscrRow.ResultTextEnergy = ctl_obj.DiscriminationEnergyTxt
                                                DiscrRow.ResultTextOvercurrent = ctl_obj.DiscriminationOvercurrentTxt
                                                DiscrRow.ResultTextEarthFault = ctl_obj.DiscriminationEarthTxt

                                                DeviceInSC_down = ctl_obj.DeviceInSC
                                                DeviceSettings_down = ctl_obj._DeviceSettings
                                            End If
                                        End If

                                        ' ZSI needs a real pair: not singles mode, not
                                        ' isIncomerUS, ZSI enabled in the downstream settings and
                                        ' the pair accepted by AllowZSIBetweenDevices. AndAlso
                                        ' stops before any Nothing device is passed.
                                        If Not use_singles AndAlso Not isIncomerUS AndAlso DeviceIn.GetZSI(DeviceSettings_down) AndAlso DeviceIn.AllowZSIBetweenDevices(DeviceInSC_up, DeviceInSC_down) Then
                                            DiscrRow.ZSI = If(simple, "Yes", "The ZSI scheme is considered for total selectivity during fault conditions. Advise from the manufacturer is highly recommended")
                                        Else
                                            DiscrRow.ZSI = If(simple, "N/A", "")
                                        End If

                                        ' Equals use_singles OrElse isIncomerUS. In either case
                                        ' the three result texts become "N/A", overwriting any set
                                        ' above, and GM is not read.
                                        Dim usesingles_or_isIncomerUS As Boolean = If(use_singles, True, isIncomerUS)
                                        If usesingles_or_isIncomerUS Then
                                            DiscrRow.ResultTextEnergy = "N/A"
                                            DiscrRow.ResultTextOvercurrent = "N/A"
                                            DiscrRow.ResultTextEarthFault = "N/A"
                                        End If


                                        ' The item's grading margin comes from GM.getMarginResult
                                        ' rather than rounding T as the board branches do, while
                                        ' RedMargin still compares T with MinT.
                                        DiscrRow.GrandingMargin = "N/A"
                                        DiscrRow.GrandingMarginMin = If(Not usesingles_or_isIncomerUS AndAlso Not ctl_obj.GM Is Nothing AndAlso ctl_obj.GM.EnableMin, ctl_obj.GM.MinT, "N/A")
                                        If Not usesingles_or_isIncomerUS AndAlso Not ctl_obj.GM Is Nothing AndAlso Not ctl_obj.GM.GradingPoint Is Nothing Then

                                            DiscrRow.GrandingMargin = ctl_obj.GM.getMarginResult
                                            If ctl_obj.GM.EnableMin Then
                                                DiscrRow.GrandingMarginMin = ctl_obj.GM.MinT
                                                DiscrRow.RedMargin = ctl_obj.GM.T < ctl_obj.GM.MinT
                                            End If
                                        End If


                                        DiscrRow.Ib = Math.Round(ctl_obj.Ib, 3)
                                        DiscrRow.Ief = myRound(ctl_obj.Ief / 1000, 4)

                                        ' A board on its incomer shows only its maxIsc, so 8000
                                        ' enters myRound as 8. Other items show origin and incomer
                                        ' values in the "Origin: … | Incomer: …" form.
                                        If up_is_incomer_dev Then
                                            Dim ctl_db As db = CType(ctl_obj, db)
                                            DiscrRow.MaxIsc = myRound(ctl_db.maxIsc / 1000, 4)
                                        Else
                                            DiscrRow.MaxIsc = "Origin: " & myRound(ctl_obj.LimitedIscMaxStartingPoint / 1000, 4) & "   |   Incomer: " & myRound(ctl_obj.maxIsc / 1000, 4)
                                        End If
                                        DiscrRow.MinIsc = myRound(ctl_obj.minIsc / 1000, 4)
                                        ' The note names the short-circuit value used by the
                                        ' energy checks: "…based on the Max Isc" when
                                        ' RadioButtonUseMaxIsc is checked, "…based on the Min Isc"
                                        ' otherwise.
                                        DiscrRow.IscNote = "Let-through Energy based selectivity checks based on the "
                                        If main.Options.RadioButtonUseMaxIsc.Checked Then
                                            DiscrRow.IscNote = DiscrRow.IscNote & "Max Isc"
                                        Else
                                            DiscrRow.IscNote = DiscrRow.IscNote & "Min Isc"
                                        End If
                                        ' The upstream prefix comes from
                                        ' db.ParallelProtectionForSelectivityCheck. The downstream
                                        ' prefix comes from the item's
                                        ' ParallelProtectionForSelectivityCheck when it is a
                                        ' board, else its ParallelProtection; an element with 2
                                        ' gets "2x".
                                        Dim prot_paral_up As String = ""
                                        If db.ParallelProtectionForSelectivityCheck > 1 Then
                                            prot_paral_up = CType(db.ParallelProtectionForSelectivityCheck, String) & "x"
                                        End If
                                        Dim prot_paral_down As String = ""
                                        If TypeOf ctl_obj Is db Then
                                            If CType(ctl_obj, db).ParallelProtectionForSelectivityCheck > 1 Then
                                                prot_paral_down = CType(ctl_obj, db).ParallelProtectionForSelectivityCheck & "x"
                                            End If
                                        Else
                                            If ctl_obj.ParallelProtection > 1 Then
                                                prot_paral_down = ctl_obj.ParallelProtection & "x"
                                            End If
                                        End If


                                        ' The upstream rating is "-" in singles mode, else db's
                                        ' incomer or circuit device under the same useIncomerSC
                                        ' test as the upstream names, with "(Set to …A)" for
                                        ' adjustable devices.
                                        If use_singles Then
                                            DiscrRow.UpstreamRating = "-"
                                        ElseIf db.useIncomerSC Then
                                            DiscrRow.UpstreamRating = "In (A): " & prot_paral_up & db.DeviceInIncomerSC.RatingForReport(db.DeviceSettingsIncomer)
                                            If db.DeviceInIncomerSC.IsAdjustable Then
                                                DiscrRow.UpstreamRating = DiscrRow.UpstreamRating & " (Set to " & db.DeviceInIncomerSC.getIr(db.DeviceSettingsIncomer) & "A)"
                                            End If
                                        Else
                                            DiscrRow.UpstreamRating = "In (A): " & prot_paral_up & db.DeviceInSC.RatingForReport(db.DeviceSettings)
                                            If db.DeviceInSC.IsAdjustable Then
                                                DiscrRow.UpstreamRating = DiscrRow.UpstreamRating & " (Set to " & db.DeviceInSC.getIr(db.DeviceSettings) & "A)"
                                            End If
                                        End If

                                        ' The downstream rating uses the incomer device chosen
                                        ' above for a board on its incomer, "-" for isIncomerUS,
                                        ' else the item's circuit device with DeviceSettings.
                                        If up_is_incomer_dev Then
                                            DiscrRow.DownstreamRating = "In (A): " & prot_paral_down & DeviceInSC_down.RatingForReport(DeviceSettings_down)
                                            If DeviceInSC_down.IsAdjustable Then
                                                DiscrRow.DownstreamRating = DiscrRow.DownstreamRating & " (Set to " & DeviceInSC_down.getIr(DeviceSettings_down) & "A)"
                                            End If
                                        Else
                                            If isIncomerUS Then
                                                DiscrRow.DownstreamRating = "-"
                                            Else
                                                DiscrRow.DownstreamRating = "In (A): " & prot_paral_down & ctl_obj.DeviceInSC.RatingForReport(ctl_obj.DeviceSettings)
                                                If ctl_obj.DeviceInSC.IsAdjustable Then
                                                    DiscrRow.DownstreamRating = DiscrRow.DownstreamRating & " (Set to " & ctl_obj.DeviceInSC.getIr(ctl_obj.DeviceSettings) & "A)"
                                                End If
                                            End If
                                        End If


                                        ' Downstream RCD: the item's own RCD description first; a
                                        ' board on its incomer falls back to its incomer earth
                                        ' description; else "-".
                                        If ctl_obj.use_rcd Then
                                            DiscrRow.DownstreamRCD = ctl_obj.getUseRCDDescription(True, True)
                                        ElseIf up_is_incomer_dev AndAlso CType(ctl_obj, db).useIncomerEarth Then
                                            DiscrRow.DownstreamRCD = CType(ctl_obj, db).getUseIncomerRCDDescription(True)
                                        Else
                                            DiscrRow.DownstreamRCD = "-"
                                        End If


                                        ' Same upstream RCD climb as the incomer branch: from
                                        ' actualParent up through ParentForSchedules while it is a
                                        ' db, stopping at incomer earth or an RCD, with suffixes
                                        ' chosen by whether the board found is db.
                                        Dim pp As db = actualParent
                                        DiscrRow.UpstreamRCD = "-"
                                        ' The condition uses only use_singles, ctl_obj and
                                        ' actualParent, none of which change in the loop, so it
                                        ' acts as an entry test. In singles mode no search is made
                                        ' for the item that is actualParent itself, so its
                                        ' upstream RCD stays "-".
                                        While Not use_singles OrElse Not ctl_obj Is actualParent
                                            If pp.useIncomerEarth Then
                                                DiscrRow.UpstreamRCD = pp.getUseIncomerRCDDescription(True)

                                                If Not pp Is db Then
                                                    DiscrRow.UpstreamRCD = DiscrRow.UpstreamRCD & "(From Incomer: " & pp.Description & ")"
                                                Else
                                                    DiscrRow.UpstreamRCD = DiscrRow.UpstreamRCD & "(Incomer)"
                                                End If
                                                Exit While
                                            ElseIf pp.use_rcd Then
                                                DiscrRow.UpstreamRCD = pp.getUseRCDDescription(True, True)
                                                If Not pp Is db Then
                                                    DiscrRow.UpstreamRCD = DiscrRow.UpstreamRCD & "(From: " & pp.Description & ")"
                                                End If
                                                Exit While
                                            Else
                                                If TypeOf pp.ParentForSchedules Is db Then
                                                    pp = pp.ParentForSchedules
                                                Else
                                                    Exit While
                                                End If
                                            End If
                                        End While

                                        ' Downstream settings follow the device chosen above;
                                        ' isIncomerUS items keep "-".
                                        DiscrRow.DownstreamSettings = "-"
                                        If up_is_incomer_dev Then
                                            If DeviceInSC_down.HasSettings AndAlso DeviceSettings_down.Count > 0 Then
                                                Dim settings As String = DeviceIn.getSettingsString(DeviceSettings_down, False, True, GetShortCurcuit, GetOverCurrent)
                                                DiscrRow.DownstreamSettings = settings
                                            End If
                                        Else
                                            If Not isIncomerUS AndAlso ctl_obj.DeviceInSC.HasSettings AndAlso ctl_obj.DeviceSettings.Count > 0 Then
                                                Dim settings As String = DeviceIn.getSettingsString(ctl_obj.DeviceSettings, False, True, GetShortCurcuit, GetOverCurrent)
                                                DiscrRow.DownstreamSettings = settings
                                            End If
                                        End If

                                        ' The lambda returns an empty string for N/A, and
                                        ' otherwise a space followed by the class text.
                                        Dim getOverloadRelayClassString As New Func(Of OverloadRelayCurve.EnumOverloadClass, String)(
                                            Function(cls) As String
                                                If cls = OverloadRelayCurve.EnumOverloadClass.NA Then Return "" Else Return " " & OverloadRelayCurve.ClassText(cls)
                                            End Function
                                       )
                                        ' Motor overload details. For a motor element, "O/L:",
                                        ' MotorStarterRating, "A" and the class text are appended,
                                        ' with a lone "-" dropped first; "-" with rating 12 and
                                        ' class NA gives "O/L:12A". A board that is a motor
                                        ' starter gets its settings replaced by its overload value
                                        ' and class.
                                        If ctl_obj.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                                            If ctl_obj.TypeElement.IsMotor Then
                                                DiscrRow.DownstreamSettings = (If(DiscrRow.DownstreamSettings = "-", "", DiscrRow.DownstreamSettings) & "O/L:" & ctl_obj.MotorStarterRating & "A" & getOverloadRelayClassString.Invoke(ctl_obj.MotorOverloadClass))
                                            End If
                                        ElseIf ctl_obj.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(ctl_obj, db).IsMotorStarter Then
                                            DiscrRow.DownstreamSettings = ("O/L:" & CType(ctl_obj, db).MotorStarterOverload & "A" & getOverloadRelayClassString.Invoke(CType(ctl_obj, db).MotorStarterOverloadClass))
                                        End If
                                        '#Will skip if main is board and actualparent incomer
                                        DiscrRow.UpstreamSettings = "-"
                                        ' Upstream settings are those of db's incomer or circuit
                                        ' device, chosen by useIncomerSC as for the names and
                                        ' rating; singles mode keeps "-".
                                        If Not use_singles Then
                                            If db.useIncomerSC Then

                                                If db.DeviceInIncomerSC.HasSettings AndAlso db.DeviceSettingsIncomer.Count > 0 Then
                                                    Dim settings As String = DeviceIn.getSettingsString(db.DeviceSettingsIncomer, False, True, GetShortCurcuit, GetOverCurrent)


                                                    DiscrRow.UpstreamSettings = settings
                                                End If
                                            Else
                                                If db.DeviceInSC.HasSettings AndAlso db.DeviceSettings.Count > 0 Then
                                                    Dim settings As String = DeviceIn.getSettingsString(db.DeviceSettings, False, True, GetShortCurcuit, GetOverCurrent)

                                                    DiscrRow.UpstreamSettings = settings
                                                End If
                                            End If
                                        End If

                                        Dim skip = False
                                        If Not simple Then
                                            ' Same once-only tab switch as the incomer branch. The
                                            ' control is then made visible and pointed at the item
                                            ' rather than db, so the curve check and rendering
                                            ' concern this item's pair.
                                            If Not main._visitedDiscriminationForReportZoomIssue Then
                                                main._visitedDiscriminationForReportZoomIssue = True

                                                Dim selpage As TabPage = main.TabControl2.SelectedTab
                                                main.TabControl2.SelectedTab = main.TabPageDiscriminationStudy
                                                main.TabControl2.SelectedTab = selpage
                                            End If

                                            main.DiscriminationStudyControl1.Visible = True
                                            'createCurve graph
                                            main.DiscriminationStudyControl1.SelectedNode = ctl_obj
                                            main.DiscriminationStudyControl1.Init()
                                            If (onlyEarthFault AndAlso Not main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.FlagHasEarthFaults) OrElse Not SelectivityCurveReports.ShowReportCurve(main, ctl_obj) Then
                                                skip = True
                                            Else
                                                ' Fixed 1460 by 992 pixel bitmap, the size the other
                                                ' branches derive from 14.6 and 9.92. Unlike the
                                                ' supply branches, no Redraw precedes the rendering
                                                ' here.
                                                Dim bm = New Bitmap(1460, 992, BitmapWrapper.DefaultPixelFormat)
                                                Dim g = Graphics.FromImage(bm)
                                                main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Model.RenderToGraphics(g, main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.RenderExtents, bm.Width, bm.Height)
                                                DiscrRow.Curve = ElectricalOMCommon.Functions.ImageToByte(bm, Drawing.Imaging.ImageFormat.Jpeg)
                                                g.Dispose()

                                            End If

                                        Else
                                            ' In simple rows, singles mode shows "-" as the
                                            ' upstream device, and isIncomerUS repeats the
                                            ' downstream circuit name as the downstream device.
                                            SetSimpleDiscrRow(DiscrRow)
                                            If use_singles Then
                                                DiscrRow.UpstreamDeviceSimple = "-"
                                            End If
                                            If isIncomerUS Then
                                                DiscrRow.DownstreamDeviceSimple = DiscrRow.DownstreamCircuit
                                            End If
                                        End If
                                        ' Each surviving item adds one row, so a board with
                                        ' several qualifying children yields several rows from one
                                        ' call.
                                        If Not skip Then
                                            ds.Discrimination.Rows.Add(DiscrRow)
                                        End If

                                    End If
                                End If

                            End If
                        End If
                    End If
                Next
            End If
        End If


        ' hasData without rows still yields Nothing. The count covers every row in the table,
        ' including rows from earlier calls through dataExist, so a reused set that already had
        ' rows is returned even if this call added none. The TypeOf test always holds, since ds is
        ' either a new DiscriminationReportDataSet or dataExist of that type.
        If (hasData) Then
            If TypeOf ds Is DiscriminationReportDataSet AndAlso CType(ds, DiscriminationReportDataSet).Discrimination.Rows.Count = 0 Then
                Return Nothing ' empty content
            End If
            Return ds
        End If
        ' Reached when no pair was examined, for example when the child loop found no qualifying
        ' item.
        Return Nothing
    End Function

End Module
