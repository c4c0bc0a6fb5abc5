' Builds the typed data sets behind two schedule reports for a given db node: a busbar trunking
' tap-off schedule and a lighting columns schedule. Each function first fills one TopFrame row
' with project details and localized captions, then one Labels row with column headings, then one
' summary row drawn from the db and its subtree. For the busbar report, AddBTSSectionRows walks
' the tree recursively and adds one Section row per section that has a tap-off; each carries the
' busbar key. The lighting report adds its totals row first and then hands the totals key to
' AddLightingColumnRows, so the column rows link back to it.
Imports System.Drawing.Imaging
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Partial Module ReportDataSetFunctions


    ''' <summary>
    ''' Returns a single BTS summary row plus its section rows for the busbar whose node is db,
    ''' inside a fresh BTSreportData set. The typed set is returned as a plain DataSet. main
    ''' supplies the report language, project details and options controls.
    ''' </summary>
    Friend Function GetBTSReportDataSet(ByVal main As main, db As db) As DataSet

        Dim dsBTS As New BTSreportData
        ' Constraint checking is switched off, so rows are added in whatever order suits the code.
        ' Section rows that carry the busbar key go in before the BTS row itself is added at the
        ' end.
        dsBTS.EnforceConstraints = False

        ' NewTopFrameRow gives a detached row. It belongs to the table only once Rows.Add is
        ' called after all its fields are set.
        Dim topframerow As BTSreportData.TopFrameRow = dsBTS.TopFrame.NewTopFrameRow
        ' Turkish and Polish are tested on the report language before the English edition is
        ' checked. If none of the three matches, these four labels are left unset.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            topframerow.Label_Date = "Tarih"
            topframerow.Label_Office = "Şirket"
            topframerow.Label_Engineer = "Tasarımcı"
            topframerow.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            topframerow.Label_Date = "Data"
            topframerow.Label_Office = "Firma"
            topframerow.Label_Engineer = "Projektant"
            topframerow.Label_Scenario = "Scenariusz"
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            topframerow.Label_Date = "Date"
            topframerow.Label_Office = "Company"
            topframerow.Label_Engineer = "Designer"
            topframerow.Label_Scenario = "Scenario"
        End If
        ' " report : " stays in English whatever the report language.
        topframerow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.BTSTapOffSchedule) & " report : " & db.Description
        ' The logo image from the options picture box is converted to bytes so it can be stored in
        ' the row's binary column.
        topframerow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
        topframerow.Office = main.Options.ProjectInfoControl1.getFirmOffice
        topframerow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        topframerow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        topframerow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        ' The date uses the current culture's short pattern, not the report language.
        topframerow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        topframerow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        ' The top frame table holds this one row per report.
        dsBTS.TopFrame.Rows.Add(topframerow)


        ' NewRow returns a DataRow that the typed table builds as a LabelsRow, so the assignment
        ' to the typed variable holds at run time.
        Dim LabelsRow As BTSreportData.LabelsRow = dsBTS.Labels.NewRow
        ' The language order is the same as for the top frame. Unlike that chain, this one ends in
        ' an Else, so any report that matches none of Turkish, Polish or the English edition gets
        ' Greek headings.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            LabelsRow.Description = "Açıklama"
            LabelsRow.Section = "Kesit"
            ' Length headings embed the report length unit. For example, with a unit of "m" the
            ' English heading reads "Length(m)".
            LabelsRow.Length = "Uzunluk(" & element.ReportLengthUnit & ")"
            LabelsRow.TotalLength = "Toplam uzunluk(" & element.ReportLengthUnit & ")"
            ' The vbCrLf breaks make a three-line heading whose lower lines name the two stacked
            ' values in each section's voltage drop cell.
            LabelsRow.VoltageDrop = "Gerilim düşümü (%)" & vbCrLf & "Kesit" & vbCrLf & "Toplam"
            ' The Load heading follows the same pattern: a title line, then one line each for the
            ' connected and diversified values shown in the section IB cell.
            LabelsRow.Load = "Yük (A)" & vbCrLf & "Bağlı" & vbCrLf & "Diversiteden sonra"
            LabelsRow.TOLoad = "Tap-off" & vbCrLf & "Design Load (A)"
            LabelsRow.Location = "Konum"
            LabelsRow.SuppliedFrom = "Supplied from"
            LabelsRow.TapOffDetails = "Kademe (Tap) detayları"
            LabelsRow.Voltage = "Gerilim"
            LabelsRow.Details = "Busbar detayları"
            LabelsRow.MaxVd = "En fazla gerilim düşümü (%)"
            LabelsRow.TotalLoad = "Toplam yük (A)"
            LabelsRow.TotalConnected = "Total load connected (A)"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            LabelsRow.Description = "Opis"
            LabelsRow.Section = "Przekrój"
            LabelsRow.Length = "Długość (" & element.ReportLengthUnit & ")"
            LabelsRow.TotalLength = "Całkowita długość (" & element.ReportLengthUnit & ")"
            LabelsRow.VoltageDrop = "Spadek napięcia (%)" & vbCrLf & "Przekrój" & vbCrLf & "Całkowity"
            LabelsRow.Load = "Obciążenie sekcji (A)" & vbCrLf & "Podłączone" & vbCrLf & "Zróżnicowane"
            LabelsRow.TOLoad = "Odgałęzienie" & vbCrLf & "Obciążenie projektowe (A)"
            LabelsRow.Location = "Lokalizacja"
            LabelsRow.SuppliedFrom = "Zasilane z"
            LabelsRow.TapOffDetails = "Szczegóły odgałęzienia"
            LabelsRow.Voltage = "Napięcie"
            LabelsRow.Details = "Szczegóły szyny zbiorczej"
            LabelsRow.MaxVd = "Maks. spadek napięcia (%)"
            LabelsRow.TotalLoad = "Całkowite obciążenie zróżnicowane (A)"
            LabelsRow.TotalConnected = "Całkowite obciążenie podłączone (A)"
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            LabelsRow.Description = "Description"
            LabelsRow.Section = "Section"
            LabelsRow.Length = "Length(" & element.ReportLengthUnit & ")"
            LabelsRow.TotalLength = "Total length(" & element.ReportLengthUnit & ")"
            LabelsRow.VoltageDrop = "Voltage drop (%)" & vbCrLf & "Section" & vbCrLf & "Total"
            LabelsRow.Load = "Section Load (A)" & vbCrLf & "Connected" & vbCrLf & "Diversified"
            LabelsRow.TOLoad = "Tap-off" & vbCrLf & "Design Load (A)"
            LabelsRow.Location = "Location"
            LabelsRow.SuppliedFrom = "Supplied from"
            LabelsRow.TapOffDetails = "Tap-off details"
            LabelsRow.Voltage = "Voltage"
            LabelsRow.Details = "Busbar details"
            LabelsRow.MaxVd = "Max. volt drop (%)"
            LabelsRow.TotalLoad = "Total load diversified (A)"
            LabelsRow.TotalConnected = "Total load connected (A)"
        Else
            LabelsRow.Description = "Περιγραφή"
            LabelsRow.Section = "Τμήμα"
            LabelsRow.Length = "Μήκος(" & element.ReportLengthUnit & ")"
            LabelsRow.TotalLength = "Συνολικό μήκος(" & element.ReportLengthUnit & ")"
            LabelsRow.VoltageDrop = "Πτώση τάσης (%)" & vbCrLf & "Τμήμα" & vbCrLf & "Συνολικά"
            LabelsRow.Load = "Φορτίο (A)" & vbCrLf & "Συνδεδεμένο" & vbCrLf & "Ετεροχρονισμένο"
            ' In the Greek heading the design-load line comes first and "Tap-off" second, the
            ' reverse of the other languages.
            LabelsRow.TOLoad = "Σχεδ. Φορτίο (A)" & vbCrLf & "Tap-off"
            LabelsRow.Location = "Τοποθεσία"
            LabelsRow.SuppliedFrom = "Παροχή από"
            LabelsRow.TapOffDetails = "Λεπτομέρειες Tap-off"
            LabelsRow.Voltage = "Τάση"
            LabelsRow.Details = "Λεπτομέρειες Busbar"
            LabelsRow.MaxVd = "Μεγ. πτώση τάσης (%)"
            LabelsRow.TotalLoad = "Φορτίο ετεροχρονισμένο(A)"
            LabelsRow.TotalConnected = "Φορτίο συνδεδεμένο(A)"
        End If
        ' The file label shows the project file path. The licence label is derived from the
        ' regulation string.
        LabelsRow.File_label = main.FILENAME_PATH
        LabelsRow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)
        ' Starts as the Greek prefix. Only a Polish report language or the English edition
        ' replaces it, so a Turkish report also gets this one.
        Dim tt As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            tt = "Klient: "
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            tt = "Client: "
        End If
        ' The label has two lines: the project title, then the client prefix and client details.
        LabelsRow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbCrLf & tt & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        LabelsRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.BTSTapOffSchedule)
        dsBTS.Labels.Rows.Add(LabelsRow)

        ' This is the single summary row for the busbar. Its key, db.Key, is also written into
        ' every section row as BTS_key.
        Dim BTSRow As BTSreportData.BTSRow = dsBTS.BTS.NewRow
        BTSRow.key = db.Key
        BTSRow.Description = db.Description
        ' TotalLoad takes the diversified report current of the busbar node itself.
        BTSRow.TotalLoad = db.IB_REPORT
        ' Connected load is the highest of the three phase currents, rounded to 2 places. For
        ' example, L1 12.345, L2 20.116 and L3 18 give 20.12.
        BTSRow.TotalConnectedLoad = Math.Round(Math.Max(db.IB_L1_connected, Math.Max(db.IB_L2_connected, db.IB_L3_connected)), 2)

        'search Tap off for largest load to report.
        Dim db_tapoff As db = Nothing
        ' Only the direct children of the busbar are scanned, and only db children count. The one
        ' with the largest Ib is chosen, and the strict < keeps the first one found on a tie. For
        ' example, children with Ib 40, 63 and 63 select the first 63.
        For Each dbtree As Tree.TreeNode In db.Nodes
            If TypeOf (dbtree) Is db Then
                If db_tapoff Is Nothing Then
                    db_tapoff = CType(dbtree, db)
                Else
                    If db_tapoff.Ib < CType(dbtree, db).Ib Then db_tapoff = CType(dbtree, db)
                End If
            End If
        Next
        ' With no db child, the protection, derating and short-circuit fields stay unset.
        If db_tapoff IsNot Nothing Then
            ' The child is chosen by its Ib, but the value reported here is its IB_REPORT.
            BTSRow.Ib = db_tapoff.IB_REPORT
            ' Inn is rounded with Math.Round, while Iz on the next line goes through the edition's
            ' myRound.
            BTSRow.Inn = Math.Round(db_tapoff.Inn, 2)
            BTSRow.Iz = Electrical2OMeditionFunctions.myRound(db_tapoff.Iz, 2)
            BTSRow.It = db_tapoff.it
            ' The text joins the device description with manufacturer, the rating worked out for
            ' the device's current settings, and " A".
            BTSRow.ProtectiveDevice = db_tapoff.DeviceInSC.DescriptionWithManufacturer & " " & db_tapoff.DeviceInSC.RatingForReport(db_tapoff.DeviceSettings) & " A"
            ' "(Set to x A)" is appended only when the setting differs from the device rating and
            ' overload is not handled at the end point. For example, a 100 A device set to 80
            ' gives "... 100 A (Set to 80A)".
            If db_tapoff.Inn <> db_tapoff.DeviceInSC.Rating AndAlso db_tapoff.OverloadAtEndPoint = False Then
                ' Inn is appended with default number formatting, so 80 prints as "80" and 80.5 as
                ' "80.5".
                BTSRow.ProtectiveDevice &= " (Set to " & db_tapoff.Inn & "A)"
            End If
            BTSRow.Ca = db_tapoff.Ca
            BTSRow.Ch = db_tapoff.Ch
            BTSRow.Temp = db_tapoff.AmpientTemp
            BTSRow.Harm = db_tapoff.Harmonic_total_per
            BTSRow.CalcPeak = db_tapoff.BTS_PEAK_CALC_KA_REPORT
            BTSRow.CalcA2t = db_tapoff.PhaseFaultCPD_LetThroughOrDisconnectionTime
            BTSRow.BusbarPeak = db_tapoff.BTS_PEAK_KA_REPORT
            BTSRow.BusbarA2t = db_tapoff.PhaseFaultCable_WithstandEnergyOrWithstandDuration
            ' Line breaks are replaced with spaces so each value prints on one line.
            BTSRow.CPDLetThroughOrTime = db_tapoff.PhaseFaultCPD_LetThroughOrDisconnectionTxt.Replace(vbCrLf, " ")
            BTSRow.CableWithStandOrDuration = db_tapoff.PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt.Replace(vbCrLf, " ")
        End If

        'vd
        Dim connectedandmaxDIC As New Dictionary(Of db, Double)
        ' BTS_get_maxVd receives the busbar node and the empty dictionary, and fills the
        ' dictionary with db keys. The loop below uses those keys to find the highest total
        ' voltage drop.
        db.BTS_get_maxVd(db, connectedandmaxDIC)
        Dim db_maxvd As db = Nothing
        For Each dbtreeVD As db In connectedandmaxDIC.Keys
            If db_maxvd Is Nothing Then
                db_maxvd = dbtreeVD
            Else
                ' The test uses >=, so when totals are equal the last key enumerated wins. The
                ' dictionary values are not read here, only its keys.
                If dbtreeVD.VD_TOTAL_REPORT >= db_maxvd.VD_TOTAL_REPORT Then db_maxvd = dbtreeVD
            End If
        Next
        If db_maxvd IsNot Nothing Then
            ' The value is followed by the description of the node that has it, with no percent
            ' sign. For example, 2.4 at "TO3" gives "2.4 (TO3)". The "0%" fallback covers an empty
            ' dictionary.
            BTSRow.MaxVd = db_maxvd.VD_TOTAL_REPORT & " (" & db_maxvd.Description & ")"
        Else
            BTSRow.MaxVd = "0%"
        End If

        'location
        BTSRow.Location = db.PremisesSettings.PremisesTypeDescription
        'insulator
        BTSRow.Voltage = db.VoltageText
        'total length
        BTSRow.TotalLength = 0
        'bts
        If db.Nodes.Count > 0 AndAlso TypeOf db.Nodes.Item(0) Is db Then
            ' getTotalBTSLength is converted into the report length unit by element.ReportLength,
            ' matching the unit shown in the TotalLength heading.
            BTSRow.TotalLength = element.ReportLength(CType(db.Nodes.Item(0), db).getTotalBTSLength)
            BTSRow.BTS = CType(db.Nodes.Item(0), db).getBTSDetails
        End If

        ' If the parent is neither a supply nor a db, SuppliedFrom is left unset.
        If TypeOf db.ParentForSchedules() Is supply Then
            BTSRow.SuppliedFrom = CType(db.ParentForSchedules, supply).Text
        ElseIf TypeOf db.ParentForSchedules() Is db Then
            BTSRow.SuppliedFrom = CType(db.ParentForSchedules, db).Description
        End If

        ' The busbar key is passed so that every section row found at any depth links to this BTS
        ' row.
        AddBTSSectionRows(db.Key, db, BTSRow, dsBTS)

        ' The summary row is added last, after all its section rows are in the Section table.
        dsBTS.BTS.Rows.Add(BTSRow)
        Return dsBTS
    End Function

    ''' <summary>
    ''' Walks the tree depth first. The key k stays the key of the top busbar, so every section row
    ''' at any depth links to the single BTS row. It only descends through children that are
    ''' trunking sections. A section without a tap-off adds no row, but its children are still
    ''' visited.
    ''' </summary>
    Friend Sub AddBTSSectionRows(k As String, db As db, ByRef BTSRow As BTSreportData.BTSRow, ByRef DATA As BTSreportData)


        ' Only this node's direct children are looped over. Deeper levels are reached through the
        ' recursive call.
        For Each tn As Tree.TreeNode In db.Nodes
            If TypeOf tn Is db Then
                Dim dbs As db = CType(tn, db)
                If dbs.BusBarTrunkingSection = True Then
                    If dbs.BTSSectionHasTapOff Then
                        Dim SectionRow As BTSreportData.SectionRow = DATA.Section.NewRow
                        SectionRow.BTS_key = k
                        SectionRow.Description = dbs.Description
                        ' The cell text is the length in report units followed directly by the
                        ' section's length allowance text.
                        SectionRow.Length = element.ReportLength(dbs.length) & dbs.LengthAllowanceText
                        ' This is a two-line cell, connected above and diversified below. It lines
                        ' up with the "Connected" and "Diversified" lines of the Load label.
                        SectionRow.IB = Math.Round(Math.Max(dbs.IB_L1_connected, Math.Max(dbs.IB_L2_connected, dbs.IB_L3_connected)), 2) & vbCrLf & Math.Round(dbs.IB_REPORT, 2)
                        ' Section drop is above and total drop below, matching the Section/Total
                        ' lines of the VoltageDrop label.
                        SectionRow.VD = (dbs.VD_CIRCUIT_REPORT & vbCrLf & dbs.VD_TOTAL_REPORT)
                        ' TO1 holds the tap-off description and TOLoads its loads. These fill the
                        ' cells under the two-line Tap-off/Design Load heading.
                        SectionRow.TO1 = dbs.getBTSSectionTapOffDesctription
                        SectionRow.TOLoads = dbs.BTSTapOffLoads
                        ' Each row is added before the recursive call. As a result, section rows
                        ' appear in pre-order, with each section ahead of the sections below it.
                        DATA.Section.Rows.Add(SectionRow)
                    End If

                    AddBTSSectionRows(k, CType(tn, db), BTSRow, DATA)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the lighting columns schedule for db, the first column of a run.
    ''' db.ParentForSchedules must be a db, because it is cast with CType without a type test for
    ''' the key, description and location. It returns one TopFrame row, one Labels row and one
    ''' ColumnTotals row, and the column rows are added by AddLightingColumnRows.
    ''' </summary>
    Friend Function GetLightingColumnReportDataSet(ByVal main As main, db As db) As DataSet


        Dim dsLightingColumns As New LightingColumnsData
        dsLightingColumns.EnforceConstraints = False

        Dim topframerow As LightingColumnsData.TopFrameRow = dsLightingColumns.TopFrame.NewTopFrameRow
        ' The top frame uses the same three-way language chain as the busbar report. With no Else,
        ' an unmatched language leaves the four captions unset.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            topframerow.Label_Date = "Tarih"
            topframerow.Label_Office = "Şirket"
            topframerow.Label_Engineer = "Tasarımcı"
            topframerow.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            topframerow.Label_Date = "Data"
            topframerow.Label_Office = "Firma"
            topframerow.Label_Engineer = "Projektant"
            topframerow.Label_Scenario = "Scenariusz"
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            topframerow.Label_Date = "Date"
            topframerow.Label_Office = "Company"
            topframerow.Label_Engineer = "Designer"
            topframerow.Label_Scenario = "Scenario"
        End If
        ' The title is the lighting columns schedule description, the fixed English " report : "
        ' text, and the first column's description.
        topframerow.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.LightingColumnsSchedule) & " report : " & db.Description
        topframerow.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
        topframerow.Office = main.Options.ProjectInfoControl1.getFirmOffice
        topframerow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        topframerow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        topframerow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        topframerow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        topframerow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        dsLightingColumns.TopFrame.Rows.Add(topframerow)

        Dim LabelsRow As LightingColumnsData.LabelsRow = dsLightingColumns.Labels.NewRow
        ' Only the edition decides here. Anything other than "_en" gets Greek labels, even when
        ' the report language is Turkish or Polish.
        If Electrical2OMeditionFunctions.lang = "_en" Then
            ' The English summary labels end with a colon, while the table headings such as
            ' Column, Section and Load do not.
            LabelsRow.FirstColumn = "First column:"
            LabelsRow.Column = "Column"
            LabelsRow.LightingPoint = "Lighting"
            LabelsRow.Description = "Description"
            LabelsRow.Section = "Section"
            LabelsRow.Length = "Length(" & element.ReportLengthUnit & ")"
            LabelsRow.LightingPointLength = "Column height(m)"
            LabelsRow.TotalLength = "Total length(" & element.ReportLengthUnit & "):"
            LabelsRow.VoltageDrop = "Voltage drop (%)" & vbCrLf & "Section" & vbCrLf & "Total"
            LabelsRow.Load = "Load(A)"
            LabelsRow.Location = "Location:"
            LabelsRow.SuppliedFrom = "Supplied from"
            LabelsRow.Voltage = "Voltage:"
            LabelsRow.Details = "Busbar details"
            LabelsRow.TotalLoad = "Total load (A):"
            LabelsRow.MaxVd = "Max. volt drop/Limit:"
            LabelsRow.WattsPerPoint = "Watts"
            LabelsRow.Protection = "Protective devices"
            LabelsRow.Cable = "Cable to column"
            LabelsRow.LightingPointCable = "Cable to lighting"
            LabelsRow.StartingFrom = "Supplied from:"
            LabelsRow.CableColumns = "Cables to Columns:"
            LabelsRow.CablePoints = "Cables to Lightings:"
        Else
            LabelsRow.FirstColumn = "Πρώτος στύλος:"
            LabelsRow.Column = "Στύλος"
            LabelsRow.LightingPoint = "Φωτιστικό"
            LabelsRow.Description = "Περιγραφή"
            LabelsRow.Section = "Τμήμα"
            LabelsRow.Length = "Μήκος τμήματος(" & element.ReportLengthUnit & ")"
            LabelsRow.LightingPointLength = "Ύψος στύλου(m)"
            LabelsRow.TotalLength = "Συνολικό μήκος(" & element.ReportLengthUnit & "):"
            ' The Greek voltage drop heading is a single line, unlike the English three-line
            ' Section/Total heading.
            LabelsRow.VoltageDrop = "Πτώση τάσης (%)"
            LabelsRow.Load = "Φορτίο (A)"
            LabelsRow.Location = "Τοποθεσία:"
            LabelsRow.SuppliedFrom = "Παροχή από:"
            LabelsRow.Voltage = "Τάση"
            LabelsRow.Details = "Λεπτομέρειες Busbar"
            LabelsRow.TotalLoad = "Συνολικό φορτίο (A):"
            LabelsRow.MaxVd = "Μεγ. πτώση τάσης/Όριο:"
            LabelsRow.WattsPerPoint = "Watts"
            LabelsRow.Protection = "Μέσα προστασίας"
            LabelsRow.Cable = "Καλώδιο προς το στύλο"
            LabelsRow.LightingPointCable = "Καλώδιο προς το φωτιστικό"
            LabelsRow.StartingFrom = "Παροχή από:"
            LabelsRow.CableColumns = "Καλώδια προς τους στύλους:"
            LabelsRow.CablePoints = "Καλώδια προς τα φωτιστικά:"
        End If
        LabelsRow.File_label = main.FILENAME_PATH
        LabelsRow.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)
        ' The client prefix is chosen exactly as in the busbar report: Greek by default, replaced
        ' only for a Polish report language or the English edition.
        Dim tt As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            tt = "Klient: "
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            tt = "Client: "
        End If
        LabelsRow.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & vbCrLf & tt & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        LabelsRow.Report_label = reportview.ReportDescription(reportview.EnumReportType.LightingColumnsSchedule)
        dsLightingColumns.Labels.Rows.Add(LabelsRow)

        Dim LightingColumnsRow As LightingColumnsData.ColumnTotalsRow = dsLightingColumns.ColumnTotals.NewRow
        ' The key joins the parent's key and the first column's key with an underscore. For
        ' example, parent "P1" and column "C4" give "P1_C4". The column rows are created with this
        ' key.
        LightingColumnsRow.key = CType(db.ParentForSchedules, db).Key & "_" & db.Key
        ' SuppliedFrom is the parent db's description. It is assigned again with the same value
        ' before the row is added.
        LightingColumnsRow.SuppliedFrom = CType(db.ParentForSchedules, db).Description
        ' TotalLoad is the report current of the first column, which heads the run.
        LightingColumnsRow.TotalLoad = db.IB_REPORT
        LightingColumnsRow.FirstColumn = db.Description

        ' The dictionary is keyed by element rather than db, so the maximum drop can belong to any
        ' element that LightColumn_get_maxVd puts in it.
        Dim connectedandmaxDIC As New Dictionary(Of element, Double)
        db.LightColumn_get_maxVd(db, connectedandmaxDIC)
        Dim elmaxvd As element = Nothing
        For Each dbtreeVD As element In connectedandmaxDIC.Keys
            If elmaxvd Is Nothing Then
                elmaxvd = dbtreeVD
            Else
                ' The selection works as in the busbar report: the largest VD_TOTAL_REPORT wins,
                ' and on equal values the later key replaces the earlier one.
                If dbtreeVD.VD_TOTAL_REPORT >= elmaxvd.VD_TOTAL_REPORT Then elmaxvd = dbtreeVD
            End If
        Next
        If elmaxvd IsNot Nothing Then
            ' Unlike the busbar report, a percent sign follows the value here. For example, 3.1 at
            ' "L12" gives "3.1% (L12)".
            LightingColumnsRow.MaxVD = elmaxvd.VD_TOTAL_REPORT & "% (" & elmaxvd.Description & ")"
        Else
            LightingColumnsRow.MaxVD = "0%"
        End If
        ' Appends the lighting drop limit of the active supply. For example, "3.1% (L12)" becomes
        ' "3.1% (L12)/" followed by the limit.
        LightingColumnsRow.MaxVD &= "/" & main.ActiveSupply.VoltageDropLimitSettingLights

        Dim cables_under_columns As New List(Of Integer)
        Dim cables_under_points As New List(Of Integer)
        ' These locals start at 0 and are filled by the totals call below through its arguments.
        Dim TotalLength_columns, TotalLength_Points As Double
        Dim TotalColumns, TotalPoints As Integer

        ' Totals and both cable lists come back through the arguments. The lists hold row indexes
        ' into the cables table.
        db.LightColumn_get_Totals(db, TotalLength_columns, TotalLength_Points, TotalColumns, TotalPoints, cables_under_columns, cables_under_points)
        ' i only tells the first entry apart from the rest, so no leading line break is written.
        Dim i As Integer = 0
        ' Descriptions are joined one per line. With an empty list, CableColumns is never
        ' assigned.
        For Each index As Integer In cables_under_columns
            If i = 0 Then
                ' The column name depends on the edition, e.g. "description_new_en" when lang is
                ' "_en".
                LightingColumnsRow.CableColumns = Electrical2OMeditionFunctions.cables(index)("description_new" & Electrical2OMeditionFunctions.lang)
            Else
                LightingColumnsRow.CableColumns &= vbCrLf & Electrical2OMeditionFunctions.cables(index)("description_new" & Electrical2OMeditionFunctions.lang)
            End If
            i += 1
        Next

        i = 0
        ' The lighting point cables are joined the same way. With an empty list, CablePoints stays
        ' unassigned.
        For Each index As Integer In cables_under_points
            If i = 0 Then
                LightingColumnsRow.CablePoints = Electrical2OMeditionFunctions.cables(index)("description_new" & Electrical2OMeditionFunctions.lang)
            Else
                LightingColumnsRow.CablePoints &= vbCrLf & Electrical2OMeditionFunctions.cables(index)("description_new" & Electrical2OMeditionFunctions.lang)
            End If
            i += 1
        Next

        ' The counts are written as returned. The lengths on the next lines are converted to the
        ' report length unit first.
        LightingColumnsRow.TotalColumns = TotalColumns
        LightingColumnsRow.TotalPoints = TotalPoints
        LightingColumnsRow.TotalLengthColumns = element.ReportLength(TotalLength_columns)
        LightingColumnsRow.TotalLengthPoints = element.ReportLength(TotalLength_Points)

        ' Location comes from the parent db's premises settings, not from the column's own.
        LightingColumnsRow.Location = CType(db.ParentForSchedules, db).PremisesSettings.PremisesTypeDescription
        'insulator
        LightingColumnsRow.Voltage = db.VoltageText


        LightingColumnsRow.SuppliedFrom = CType(db.ParentForSchedules, db).Description

        ' The totals row is added before the column rows are built, so those rows can find it by
        ' key.
        dsLightingColumns.ColumnTotals.Rows.Add(LightingColumnsRow)

        Dim maxVd As Double
        ' AddLightingColumnRows receives the totals key so each column row it adds can be matched
        ' to the totals row already in the set.
        AddLightingColumnRows(LightingColumnsRow.key, db, dsLightingColumns, maxVd)

        ' The set is returned with its top frame, labels, totals row and the column rows added by
        ' the call above.
        Return dsLightingColumns

    End Function

End Module
