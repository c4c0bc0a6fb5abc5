' Fills two report data sets by walking the project's tree of supplies, boards and devices.
' AddCascading writes one row for each board's protective device, and a second row for its incomer
' when that is enabled, then recurses into child boards so rows follow depth-first tree order.
' GetArcFlashStudyReportDataSet builds the header and label rows, then passes each supply's MV
' panel and main board to AddArcFlashRows. That routine picks the arc calculation matching the
' requested device scope and initialises it against the project's short-circuit scenarios before
' reading any result. It lists all of a board's direct children before descending into their own
' loads.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Type
Imports DevExpress.DXperience.Demos
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.Utils.Layout
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.XtraPrinting.Preview
Imports ElectricalOMCommon
Imports ElectricalOMCommon.ArcCalc
Imports ElectricalOMCommon.lvdevices
Imports Newtonsoft.Json
Imports org.pdfclown.files
Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' Adds the cascading row for one board, either for its outgoing device (incomer False) or for
    ''' its incomer device (incomer True), to data. Only non-incomer calls recurse, so callers start
    ''' from a top board with incomer False.
    ''' </summary>
    Public Sub AddCascading(db As db, incomer As Boolean, ByRef data As CascadingReportDataSet)
        ' A row is written only when the matching option is on, but the recursion below still runs
        ' when it is off, so child boards are still reported.
        If (Not incomer AndAlso db.useCPD) OrElse (incomer AndAlso db.useIncomerSC) Then


            'DEVICE
            Dim dr As CascadingReportDataSet.CacadingRow
            dr = data.Cacading.NewCacadingRow()
            dr.DB = db.Description
            Dim maxIsc As Double
            Dim peak As Double
            Dim FaultOut As Double
            Dim limited As Boolean
            Dim FaultOut1ph As Double
            If Not incomer Then
                ' Device text is built as manufacturer\family\rating with an "A" suffix, taken
                ' from the device in the short-circuit study.
                dr.PD = db.DeviceInSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & db.DeviceInSC.DeviceFamelyParent.Name & "\" & db.DeviceInSC.Rating & "A"
                dr.UseLimiting = BoolToYesNo(db.DeviceInSC.HasCurrentLimitingCurve)
                ' A zero or negative reinforced rating is shown as "N/A" rather than as a number.
                If db.reinforced_KA > 0 Then
                    dr.reinforced_ka = db.reinforced_KA
                Else
                    dr.reinforced_ka = "N/A"
                End If
                ' maxIsc is the unlimited fault level at this board and is the reference for the
                ' limited amount and percentage further down.
                maxIsc = db.NonLimitedIscMaxStartingPoint

                Dim maxIscIncomer As Double = 0
                ' The upstream fault level feeds the single-phase output. For a supply it uses
                ' imax1n, falling back to imax1 when imax1n is zero, and scales it by 1000. A
                ' parent board's values are used unscaled.
                If TypeOf db.Parent Is supply Then
                    maxIscIncomer = 0
                    With CType(db.Parent, supply)
                        If .imax1n = 0 Then
                            maxIscIncomer = .imax1
                        Else
                            maxIscIncomer = .imax1n
                        End If
                        maxIscIncomer *= 1000
                    End With
                Else
                    ' Boards flagged IsPhPh use the parent's phase-to-phase level in place of its
                    ' single-phase level.
                    If db.IsPhPh Then
                        maxIscIncomer = CType(db.Parent, db).MaxIscPhPh
                    Else
                        maxIscIncomer = CType(db.Parent, db).MaxIsc1Ph
                    End If
                End If
                ' With a current-limiting curve, the let-through peak comes from the curve and is
                ' converted back to an RMS output. The same Re, Xe times frequency multiplier and
                ' DC values are passed to both conversions, so they stay consistent.
                If db.DeviceInSC.HasCurrentLimitingCurve Then
                    peak = getLimitCurrent(db.DeviceInSC, maxIsc, db.VoltageStepForFaultLevel, False, db.Re_circuit, db.Xe_circuit * db._FreqXMultiplier, db.DC, db.Icu_from_device, limited)
                    FaultOut = PeakToRMS(peak, db.Re_circuit, db.Xe_circuit * db._FreqXMultiplier, db.DC)
                    FaultOut1ph = FaultOut
                    ' For HRC fuse boards only, the single-phase output is recalculated from the
                    ' curve using the upstream level, with the fourth argument set to True.
                    If db.type = ElectricalOMCommon.element.enumType.HRC_FUSE Then
                        FaultOut1ph = getLimitCurrent(db.DeviceInSC, maxIscIncomer, db.VoltageStepForFaultLevel, True, db.Re_circuit, db.Xe_circuit * db._FreqXMultiplier, db.DC, db.Icu_from_device, limited)
                    End If
                Else
                    ' Without a limiting curve nothing is reduced: output equals input, and the
                    ' peak is derived from the RMS level.
                    FaultOut = maxIsc
                    FaultOut1ph = maxIscIncomer
                    peak = RMStoPeak(maxIsc, db.Re_circuit, db.Xe_circuit * db._FreqXMultiplier, db.DC)
                End If

            Else
                With dr
                    ' The row is new, so appending to PD gives the "Incomer: " prefix followed by
                    ' the manufacturer\family\rating text of the incomer device.
                    .PD &= "Incomer: " & db.DeviceInIncomerSC.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & db.DeviceInIncomerSC.DeviceFamelyParent.Name & "\" & db.DeviceInIncomerSC.Rating & "A"
                    .UseLimiting = BoolToYesNo(db.UseLimitedIncomer)
                    If db.IncomerReinforced_KA > 0 Then
                        dr.reinforced_ka = db.IncomerReinforced_KA
                    Else
                        dr.reinforced_ka = "N/A"
                    End If
                End With


                'use limited curve
                maxIsc = db.maxIsc
                ' The incomer is treated as limiting only when the board opts in and the incomer
                ' device also has a limiting curve. Either condition alone falls through to the
                ' unlimited branch.
                If db.UseLimitedIncomer AndAlso db.DeviceInIncomerSC.HasCurrentLimitingCurve Then
                    peak = getLimitCurrent(db.DeviceInIncomerSC, maxIsc, db.VoltageStepForFaultLevel, False, db.Re_circuit, db.Xe_circuit * db._FreqXMultiplier, db.DC, db.Icu_from_device_incomer, limited)
                    FaultOut = PeakToRMS(peak, db.Re_circuit, db.Xe_circuit * db._FreqXMultiplier, db.DC)
                    FaultOut1ph = FaultOut
                    If db.type = ElectricalOMCommon.element.enumType.HRC_FUSE Then
                        FaultOut1ph = getLimitCurrent(db.DeviceInIncomerSC, db.MaxIsc1Ph, db.VoltageStepForFaultLevel, True, db.Re_circuit, db.Xe_circuit * db._FreqXMultiplier, db.DC, db.Icu_from_device_incomer, limited)
                    End If
                Else
                    ' Unlimited incomer: output equals the board's maxIsc, and the single-phase
                    ' value is chosen between phase-to-phase and single-phase by IsPhPh.
                    FaultOut = maxIsc
                    If db.IsPhPh Then
                        FaultOut1ph = db.MaxIscPhPh
                    Else
                        FaultOut1ph = db.MaxIsc1Ph
                    End If
                    peak = RMStoPeak(maxIsc, db.Re_circuit, db.Xe_circuit * db._FreqXMultiplier, db.DC)
                End If
            End If
            ' All currents are divided by 1000 and rounded to two decimals for display.
            dr.peakOut = Math.Round(peak / 1000, 2)
            dr.FaultIn = Math.Round(maxIsc / 1000, 2)
            dr.FaultOut = Math.Round(FaultOut / 1000, 2)
            dr.FaultOut1ph = Math.Round(FaultOut1ph / 1000, 2)

            ' Worked example: maxIsc 25000 and FaultOut 10000 give FaultIn 25, FaultOut 10,
            ' FaultLimited 15 and "60%". If FaultOut exceeds maxIsc, the clamp makes both the
            ' limited amount and the percentage zero.
            Dim kaLimited As Double = maxIsc - FaultOut
            If kaLimited < 0 Then kaLimited = 0
            dr.FaultLimited = myRound(kaLimited / 1000, 2)
            Dim percentage As Double = 0
            ' A zero maxIsc leaves the percentage at 0 instead of dividing by zero.
            If maxIsc > 0 Then
                percentage = myRound(100 * kaLimited / maxIsc, 2)
            End If
            dr.LimitedPercentage = percentage & "%"
            data.Cacading.Rows.Add(dr)
        End If

        ' Order per board is device row, then incomer row, then child boards depth-first. Nodes
        ' that are not boards are ignored.
        If Not incomer Then
            If db.useIncomerSC Then
                AddCascading(db, True, data)
            End If
            'add childs
            For Each el As element In db.Nodes
                If TypeOf el Is db Then
                    AddCascading(CType(el, db), False, data)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds the arc flash report: one header row, one label row, then arc rows for every supply
    ''' in the main tree view.
    ''' </summary>
    Friend Function GetArcFlashStudyReportDataSet(main As main) As DataSet
        Dim dataset As New ArcFashDataSet
        dataset.EnforceConstraints = False
        Dim topRow As ArcFashDataSet.TopFrameRow = dataset.TopFrame.NewTopFrameRow
        With topRow
            ' Header captions are set for Turkish or Polish. Otherwise they are set to English
            ' only when lang is "_en", and left as the data set's defaults for any other language.
            If main.getLangReport = main.EnumLangReport.Turkish Then
                .Label_Date = "Tarih"
                .Label_Office = "Şirket"
                .Label_Engineer = "Tasarımcı"
                .Label_Scenario = "Senaryo"
            ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                .Label_Date = "Data"
                .Label_Office = "Firma"
                .Label_Engineer = "Projektant"
                .Label_Scenario = "Scenariusz"
            Else
                If lang = "_en" Then
                    .Label_Date = "Date"
                    .Label_Office = "Company"
                    .Label_Engineer = "Designer"
                    .Label_Scenario = "Scenario"
                End If
            End If
            .ReportTitle = reportview.ReportDescription(reportview.EnumReportType.ArcFlash) & " report"
            ' Logo and project details are copied from the project info control at the time of the
            ' call.
            .Logo = ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
            .Office = main.Options.ProjectInfoControl1.getFirmOffice
            .Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
            .ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
            .Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
            ._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
            .Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
            dataset.TopFrame.Rows.Add(topRow)
        End With


        Dim lrow As ArcFashDataSet.LabelsRow = CType(dataset.Labels.NewRow, ArcFashDataSet.LabelsRow)
        lrow.File_label = main.FILENAME_PATH
        lrow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)
        ' The client prefix keeps its initial text unless the report language is Polish, or lang
        ' is "_en" for English.
        Dim clientEndNote As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            clientEndNote = "Klient: "
        Else
            If lang = "_en" Then
                clientEndNote = "Client: "
            End If
        End If
        ' Project label is the project title and the client detail on two lines.
        lrow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbNewLine & clientEndNote & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        lrow.Report_label = reportview.ReportDescription(reportview.EnumReportType.ArcFlash)
        dataset.Labels.Rows.Add(lrow)


        ' Each supply can contribute an MV panel row, which needs an MV calculation and HV
        ' protection both used and allowed. It then contributes the rows for its main board tree,
        ' in that order.
        For Each sup As supply In main.TreeView1.Nodes
            If sup IsNot Nothing Then
                If sup.ArcCalcMV IsNot Nothing AndAlso sup.UseHVProtection AndAlso sup.AllowHVProtection Then
                    AddArcFlashRows(main, sup, dataset, EnumDeviceScope.mv_panel)
                End If
            End If
            If sup.MainDb IsNot Nothing Then
                AddArcFlashRows(main, sup.MainDb, dataset, EnumDeviceScope.all)
            End If
        Next

        Return dataset
    End Function

    ''' <summary>
    ''' Adds arc flash rows for el under the given scope. DoSelf False skips el's own rows and
    ''' DoDownStream False skips its children. Only the "all" scope descends the tree and adds the
    ''' extra panel and load-end rows.
    ''' </summary>
    Friend Sub AddArcFlashRows(main As main, el As Tree.TreeNode, ByRef DATA As ArcFashDataSet, device_scope As EnumDeviceScope, Optional DoDownStream As Boolean = True, Optional DoSelf As Boolean = True)

        If DoSelf Then
            Dim use_as_element As Boolean = False
            Dim AC As ArcCalc = Nothing


            ' Incomer and Isolator scopes apply only to boards. LoadEnd applies only to elements
            ' that have a device in the short-circuit study.
            If device_scope = EnumDeviceScope.Incomer Then
                If TypeOf el Is db Then
                    use_as_element = (Not CType(el, db).SkipReport(main.ProjectData.ExcludeExisting)) AndAlso CType(el, db).ArcCalcIncomer IsNot Nothing
                    AC = CType(el, db).ArcCalcIncomer
                End If

            ElseIf device_scope = EnumDeviceScope.Isolator Then
                If TypeOf el Is db Then
                    use_as_element = (Not CType(el, db).SkipReport(main.ProjectData.ExcludeExisting)) AndAlso CType(el, db).ArcCalcIsolator IsNot Nothing
                    AC = CType(el, db).ArcCalcIsolator
                End If

            ElseIf device_scope = EnumDeviceScope.LoadEnd Then
                If TypeOf el Is element AndAlso CType(el, element).DeviceInSC IsNot Nothing Then
                    use_as_element = (Not CType(el, element).SkipReport(main.ProjectData.ExcludeExisting)) AndAlso CType(el, element).ArcCalcLoadEnd IsNot Nothing
                    AC = CType(el, element).ArcCalcLoadEnd
                End If
            Else
                ' The "all" and mv_panel scopes use an element's general calculation, or a
                ' supply's MV calculation. Supplies skip the SkipReport check that applies to
                ' elements.
                If TypeOf el Is element Then
                    use_as_element = (Not CType(el, element).SkipReport(main.ProjectData.ExcludeExisting)) AndAlso CType(el, element).ArcCalc IsNot Nothing
                    AC = CType(el, element).ArcCalc
                ElseIf TypeOf el Is supply Then
                    use_as_element = CType(el, supply).ArcCalcMV IsNot Nothing
                    AC = CType(el, supply).ArcCalcMV
                End If
            End If


            ' End devices that are spares or SPDs never get a row, even when they have an active
            ' calculation.
            If use_as_element AndAlso TypeOf el Is ElectricalOMCommon.element AndAlso el.TreeNodeType = ElectricalOMCommon.element.EnumTreeNodeType.End_device Then
                With CType(el, element)
                    If .TypeElement IsNot Nothing AndAlso .TypeElement.IsSpare Then
                        use_as_element = False
                    ElseIf .SPD Then
                        use_as_element = False
                    End If
                End With
            End If

            ' A row is added only when the chosen calculation exists and is marked Active.
            If use_as_element AndAlso AC IsNot Nothing AndAlso AC.Active Then
                Dim draw1 As ArcFashDataSet.ArcRow = CType(DATA.Arc.NewRow, ArcFashDataSet.ArcRow)

                If TypeOf el Is element Then
                    With CType(el, element)
                        ' Items fed directly from a board are prefixed with their ways position in
                        ' brackets. Items under any other parent use only their description.
                        draw1.Reference = If(el.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db, "", "[" & .WaysPosition & "] ") & .DescriptionWithPrefix
                    End With
                Else
                    draw1.Reference = el.Text
                End If

                ' The suffix follows the calculation's own DeviceScope, not the scope argument, so
                ' the label matches how the calculation was set up.
                If AC.DeviceScope = EnumDeviceScope.Incomer Then
                    draw1.Reference &= " (Incomer Protection)"
                ElseIf AC.DeviceScope = EnumDeviceScope.Isolator Then
                    draw1.Reference &= " (Panel)"
                ElseIf AC.DeviceScope = EnumDeviceScope.LoadEnd Then
                    draw1.Reference &= " (Load End)"
                ElseIf AC.DeviceScope = EnumDeviceScope.all Then
                    draw1.Reference &= " (Protective Device)"
                ElseIf AC.DeviceScope = EnumDeviceScope.mv_panel Then
                    draw1.Reference &= " (MV Panel)"
                End If

                ' Supplies are shown as fed from the network. Elements show their schedule parent,
                ' using the supply text or the parent element's description.
                If TypeOf el Is supply Then
                    draw1.From = "HV/MV Network"
                Else
                    With CType(el, element)
                        If TypeOf .ParentForSchedules Is supply Then
                            draw1.From = .ParentForSchedules.Text
                        Else
                            draw1.From = CType(.ParentForSchedules, element).DescriptionWithPrefix
                        End If
                    End With
                End If

                'innit values
                AC.InitElement(main.ProjectData.ShortCircuitSchenarios)

                ' Results are read only after InitElement above, so they reflect the project's
                ' short-circuit scenarios.
                Dim IncidentEnergy As Double = AC.Incident_Energy()
                draw1.Device = AC.Device
                draw1.Gap = AC.G
                If AC.DC Then
                    draw1.ElectrodeType = "N/A"
                Else
                    draw1.ElectrodeType = AC.ElectrodeConfigurationIEEE2018.ToString
                End If

                draw1.EnclosureType = AC.getEnclosureTypeForReport(True)
                draw1.scenario = AC.getScenarioString(main.ProjectData.ShortCircuitSchenarios)


                draw1.ArcTime = AC._schematic_t
                draw1.Isc = Math.Round(AC.Isc, 2)
                draw1.ArcEnergy = AC._schematic_e_rating
                draw1.ArcFault = Math.Round(AC._schematic_ia, 2)


                ' Both distances are divided by 1000 for display. The boundary is rounded to two
                ' decimals and the working distance to three.
                draw1.ArcDistance = Math.Round(AC.Flash_Protection_Boundary() / 1000, 2)
                draw1.WorkDistance = Math.Round(AC.DistancePerson / 1000, 3)

                ' For DC, the Strokes method is reported first. Otherwise the AC standard setting
                ' decides whether Max Power is shown. For AC, the standard is shown as "1584" and
                ' its year on two lines.
                If AC.DC Then
                    If AC.StandardDC = EnumArcFlashStudyStandardDC.Strokes Then
                        draw1.Standard = "DC Strokes Method"
                    ElseIf AC.Standard = EnumArcFlashStudyStandard.ieee_1584_2018 Then
                        draw1.Standard = "DC Max Power Method"
                    End If
                Else
                    If AC.Standard = EnumArcFlashStudyStandard.ieee_1584_2002 Then
                        draw1.Standard = "1584" & vbNewLine & "2002"
                    ElseIf AC.Standard = EnumArcFlashStudyStandard.ieee_1584_2018 Then
                        draw1.Standard = "1584" & vbNewLine & "2018"
                    End If
                End If

                ' Voltages under 1 kV are shown in volts: V 0.4 gives "400V AC", while V 11 gives
                ' "11kV AC".
                draw1.Voltage = If(AC.V < 1, AC.V * 1000 & "V", AC.V & "kV") & If(AC.DC, " DC", " AC")

                Dim _enum As String = ""
                Dim riskColor As Color
                Dim dangerous As Boolean
                ' cal fills the rank text, colour and danger flag from the incident energy. The
                ' colour is stored as ARGB, and "Danger" is removed from the rank text.
                AC.cal(_enum, riskColor, IncidentEnergy, dangerous)
                draw1.RiskColor = riskColor.ToArgb
                draw1.ArcRank = _enum.Replace("Danger", "")

                DATA.Arc.Rows.Add(draw1)
            End If
            ' Under the "all" scope, the same element also gets its panel row and load-end row, in
            ' that order. Those calls use other scopes, so they add no downstream rows.
            If device_scope = EnumDeviceScope.all Then
                If TypeOf el Is db AndAlso CType(el, db).ArcCalcIsolator IsNot Nothing Then
                    AddArcFlashRows(main, el, DATA, EnumDeviceScope.Isolator)
                End If
                If CType(el, element).ArcCalcLoadEnd IsNot Nothing AndAlso CType(el, element).DeviceInSC IsNot Nothing Then
                    AddArcFlashRows(main, el, DATA, EnumDeviceScope.LoadEnd)
                End If

            End If
        End If
        ' Direct children that are end devices are handled completely here. Other children get
        ' only their own rows first and are collected. Spares are skipped.
        If DoDownStream AndAlso device_scope = EnumDeviceScope.all Then
            Dim loads As New List(Of element)
            For Each el1 As element In el.Nodes
                If TypeOf el1 IsNot spare Then
                    If el1.TreeNodeType = ElectricalOMCommon.element.EnumTreeNodeType.End_device Then
                        AddArcFlashRows(main, el1, DATA, EnumDeviceScope.all)
                    Else
                        AddArcFlashRows(main, el1, DATA, EnumDeviceScope.all, False)
                        loads.Add(el1)
                    End If
                End If
            Next

            ' Only after every direct child has its row does each collected board descend, with
            ' DoSelf False so its own row is not added twice.
            For Each ld In loads
                AddArcFlashRows(main, ld, DATA, EnumDeviceScope.all, True, False)
            Next
        End If
    End Sub
End Module
