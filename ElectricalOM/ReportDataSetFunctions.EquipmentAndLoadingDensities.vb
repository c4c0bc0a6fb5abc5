' Builds the typed DataSets behind three reports: equipment loads grouped by type for one board, a
' schedule of every tagged element across the project's boards, and the load densities of one
' board. Each builder first fills a TopFrame header row and a Labels row from the project info
' controls, choosing captions from main.getLangReport and the module-level lang value. It then
' adds the data rows. Detail rows are tied to their parent row by a GUID key copied into them.
' GetEqTagReportDataSet gathers and sorts the elements and then hands them to AddEqRows, which
' writes one Board row per element.
Imports ElectricalOMCommon
Imports PelmeRa

Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' Returns an EquipmentTypesTotalLoadsDataSet with one BoardTotals row for db and one
    ''' EquipmentTypeTotal child row per equipment type found among db's direct nodes.
    ''' </summary>
    Friend Function GetEqTypeLoadsReportDataSet(ByVal db As db, ByVal main As main) As DataSet

        Dim DATA As New EquipmentTypesTotalLoadsDataSet
        ' Constraint checks are off, so rows can be added and filled in any order without the
        ' typed dataset rejecting them.
        DATA.EnforceConstraints = False

        Dim row1 As EquipmentTypesTotalLoadsDataSet.TopFrameRow
        Dim row2 As EquipmentTypesTotalLoadsDataSet.LabelsRow
        Dim row3 As EquipmentTypesTotalLoadsDataSet.BoardTotalsRow
        Dim row4 As EquipmentTypesTotalLoadsDataSet.EquipmentTypeTotalRow

        Dim dic As Dictionary(Of String, Dictionary(Of String, Double))
        Dim labeltxt As String

        row1 = DATA.TopFrame.NewTopFrameRow
        ' Turkish and Polish get their own captions. Otherwise the captions are set only when lang
        ' is "_en", and the columns keep their dataset defaults.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            row1.Label_Date = "Tarih"
            row1.Label_Office = "Şirket"
            row1.Label_Engineer = "Tasarımcı"
            row1.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            row1.Label_Date = "Data"
            row1.Label_Office = "Firma"
            row1.Label_Engineer = "Projektant"
            row1.Label_Scenario = "Scenariusz"
        Else
            If lang = "_en" Then
                row1.Label_Date = "Date"
                row1.Label_Office = "Company"
                row1.Label_Engineer = "Designer"
                row1.Label_Scenario = "Scenario"
            End If
        End If
        row1.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.EquipmentTypeLoads) + " report"
        row1.Logo = ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)

        row1.Office = main.Options.ProjectInfoControl1.getFirmOffice
        row1.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        row1.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        row1.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        row1._Date = CStr(main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString)
        row1.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        DATA.TopFrame.Rows.Add(row1)

        row2 = DATA.Labels.NewRow
        row2.File_label = main.FILENAME_PATH
        row2.License_label = ReportLicenseLabel(main.RegulationString, False)
        ' The initial caption is kept when the report language is not Polish and lang is not
        ' "_en". That includes Turkish, which this block does not test.
        labeltxt = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            labeltxt = "Klient: "
        Else
            If lang = "_en" Then
                labeltxt = "Client: "
            End If
        End If
        row2.Project_label = _ProjectData(main).ProjectInfo.Title + vbCrLf + labeltxt + _ProjectData(main).ProjectInfo.GetClientDetail(True)
        row2.Report_label = reportview.ReportDescription(reportview.EnumReportType.EquipmentTypeLoads)
        DATA.Labels.Rows.Add(row2)

        row3 = DATA.BoardTotals.NewBoardTotalsRow
        ' The row is added before its fields are set. Later assignments go through the same row
        ' object, so they still reach the table.
        DATA.BoardTotals.AddBoardTotalsRow(row3)
        ' Each EquipmentTypeTotal row copies this key into its Key column, which links the type
        ' rows to this board row.
        row3.EquipmentTypeTotalKey = getGUID(False)

        row3.Board = db.Description

        ' The connected load is scaled up so that the spare percentage stays free. For example, 90
        ' kVA connected with 10% spare gives 90 / 0.9 = 100 kVA allowed. A spare of 100% or more
        ' would divide by zero or a negative number, so the allowed total is set to 0 instead.
        row3.TotalAllowed_KVA = If(db.SpareLoadPercentage >= 100, 0.0, Math.Round(db.getTotalKVA_Connected(1) / (1 - db.SpareLoadPercentage / 100), 2))
        row3.TotalAllowed_KW = If(db.SpareLoadPercentage >= 100, 0.0, Math.Round(db.getTotalkWatts_Connected(1) / (1 - db.SpareLoadPercentage / 100), 2))


        ' Keyed by equipment tag, or by "Downstream boards". Each inner dictionary holds running
        ' "count", "kva" and "kw" sums, and a "pf" entry that is initialised to zero.
        dic = New Dictionary(Of String, Dictionary(Of String, Double))

        For Each el As element In db.Nodes
            ' Only circuit nodes with a non-empty EqTag are grouped by tag. Downstream boards are
            ' pooled under one key. Every other node type is skipped.
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit AndAlso el.EqTag IsNot Nothing AndAlso el.EqTag.Length > 0 Then
                If Not dic.ContainsKey(el.EqTag) Then
                    dic.Add(el.EqTag, New Dictionary(Of String, Double))
                    dic(el.EqTag).Add("count", 0)
                    dic(el.EqTag).Add("kva", 0)
                    dic(el.EqTag).Add("kw", 0)
                    dic(el.EqTag).Add("pf", 0)
                End If
                ' Diversified watts are converted to kVA through the power factor. For example,
                ' 2300 W at pf 0.92 gives 2.5 kVA and 2.3 kW.
                Dim VA As Double = (el.getWattsDiversified) / el.pf / 1000.0
                Dim W As Double = (el.getWattsDiversified) / 1000.0
                dic(el.EqTag)("count") += 1
                ' Each per-type sum adds values already rounded to two decimals, while the board
                ' totals below add the unrounded values. For example, three circuits of 1.234 kVA
                ' give 3.69 for the type but 3.70 for the board.
                dic(el.EqTag)("kva") += Math.Round(VA, 2)
                dic(el.EqTag)("kw") += Math.Round(W, 2)

                row3.TotalUsedKVA += VA
                row3.TotalUsedKW += W
            ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Downstream_board Then
                Dim EQ_TYPE_DB As String = "Downstream boards"
                If Not dic.ContainsKey(EQ_TYPE_DB) Then
                    dic.Add(EQ_TYPE_DB, New Dictionary(Of String, Double))
                    dic(EQ_TYPE_DB).Add("count", 0)
                    dic(EQ_TYPE_DB).Add("kva", 0)
                    dic(EQ_TYPE_DB).Add("kw", 0)
                    dic(EQ_TYPE_DB).Add("pf", 0)
                End If
                ' A node whose tree type is Downstream_board is expected to be a db. DirectCast
                ' throws if it is not.
                Dim DOWNSTREAM_DB As db = DirectCast(el, db)
                ' A downstream board contributes its own connected totals at factor 1, not the
                ' diversified watts used for circuits.
                Dim VA As Double = DOWNSTREAM_DB.getTotalKVA_Connected(1)
                Dim W As Double = DOWNSTREAM_DB.getTotalkWatts_Connected(1)
                dic(EQ_TYPE_DB)("count") += 1
                dic(EQ_TYPE_DB)("kva") += Math.Round(VA, 2)
                dic(EQ_TYPE_DB)("kw") += Math.Round(W, 2)

                row3.TotalUsedKVA += VA
                row3.TotalUsedKW += W
            End If
        Next

        ' The allowed pf, the used pf and the spare percentage are computed before the used totals
        ' are rounded, so they use the full-precision sums. For example, 80 kVA used of 100 kVA
        ' allowed gives SparePer 20.
        row3.pf = Math.Round(row3.TotalAllowed_KW / row3.TotalAllowed_KVA, 2)
        row3.pf_used = Math.Round(row3.TotalUsedKW / row3.TotalUsedKVA, 2)
        row3.SparePer = Math.Round(100 * (1 - (row3.TotalUsedKVA / row3.TotalAllowed_KVA)), 2)

        row3.TotalUsedKVA = Math.Round(row3.TotalUsedKVA, 2)
        row3.TotalUsedKW = Math.Round(row3.TotalUsedKW, 2)

        ' With no tagged circuits and no downstream boards, the dataset still carries the header
        ' rows and the board totals row, but no type rows.
        If dic.Count > 0 Then

            ' Rows follow the dictionary's enumeration order and are not sorted.
            For Each eq_type As String In dic.Keys
                row4 = DATA.EquipmentTypeTotal.NewEquipmentTypeTotalRow
                row4.Key = row3.EquipmentTypeTotalKey
                row4.EquipmentType = eq_type
                row4.NumberOfCircuits = CInt(dic(eq_type)("count"))
                row4.KVA = dic(eq_type)("kva")
                row4.KW = dic(eq_type)("kw")
                ' The per-type pf is the ratio of the rounded kW and kVA sums, e.g. 2.3 / 2.5 =
                ' 0.92.
                row4.pf = Math.Round(row4.KW / row4.KVA, 2)
                DATA.EquipmentTypeTotal.AddEquipmentTypeTotalRow(row4)
            Next
        End If


        Return DATA
    End Function


    ''' <summary>
    ''' Returns a DataSetBoards for the whole project: header rows, localized column captions, and
    ''' one Board row per distinct element that carries an EqTag.
    ''' </summary>
    Friend Function GetEqTagReportDataSet(ByVal main As main) As DataSet

        Dim DATA As New DataSetBoards
        DATA.EnforceConstraints = False

        Dim row1 As DataSetBoards.TopFrameRow
        Dim row2 As DataSetBoards.LabelsRow
        Dim labeltxt As String

        row1 = DATA.TopFrame.NewTopFrameRow
        If main.getLangReport = main.EnumLangReport.Turkish Then
            row1.Label_Date = "Tarih"
            row1.Label_Office = "Şirket"
            row1.Label_Engineer = "Tasarımcı"
            row1.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            row1.Label_Date = "Data"
            row1.Label_Office = "Firma"
            row1.Label_Engineer = "Projektant"
            row1.Label_Scenario = "Scenariusz"
        Else
            If lang = "_en" Then
                row1.Label_Date = "Date"
                row1.Label_Office = "Company"
                row1.Label_Engineer = "Designer"
                row1.Label_Scenario = "Scenario"
            End If
        End If

        row1.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.EquipmentTag) + " report"
        row1.Logo = ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)

        row1.Office = main.Options.ProjectInfoControl1.getFirmOffice
        row1.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        row1.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        row1.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        row1._Date = CStr(main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString)
        row1.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        DATA.TopFrame.Rows.Add(row1)

        row2 = DATA.Labels.NewRow

        ' Unlike the header captions, the column captions have an explicit fallback in the final
        ' Else when lang is not "_en".
        If main.getLangReport = main.EnumLangReport.Turkish Then
            row2.EqTag = "Equipment Type"
            row2.EqDescription = "Açıklaması"
            row2.supply_from = "Supply from"
            row2.volts = "Volt (V)"
            row2.cable = "İletken"
            row2.protection = "Koruyucu cihazlar"
            row2.incomer = "Besleme cihazları"
            row2.location = "Konum"
            row2.phase = "Faz"

        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            row2.EqTag = "Typ urządzenia"
            row2.EqDescription = "Opis urządzenia"
            row2.supply_from = "Zasilane z"
            row2.volts = "Napięcie (V)"
            row2.cable = "Przewód"
            row2.protection = "Urządzenia ochronne"
            row2.incomer = "Urządzenia zasilające"
            row2.location = "Lokalizacja"
            row2.phase = "Faza"
        Else
            If lang = "_en" Then
                row2.EqTag = "Equipment Type"
                row2.EqDescription = "Equipment Description"
                row2.supply_from = "Supply from"
                row2.volts = "Volts (V)"
                row2.cable = "Conductor"
                row2.protection = "Protective devices"
                row2.incomer = "Incomer devices"
                row2.location = "Location"
                row2.phase = "Phase"
            Else
                row2.EqTag = "Είδος Εξοπλισμού"
                row2.EqDescription = "Περιγραφή Εξοπλισμού"
                row2.supply_from = "Παροχή από"
                row2.volts = "Τάση (V)"
                row2.cable = "Αγωγός"
                row2.protection = "Μέσα προστασίας"
                row2.incomer = "Συσκευές άφιξης"
                row2.location = "Τοποθεσία"
                row2.phase = "Φάση"
            End If
        End If

        row2.File_label = main.FILENAME_PATH
        row2.License_label = ReportLicenseLabel(main.RegulationString, False)
        labeltxt = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            labeltxt = "Klient: "
        Else
            If lang = "_en" Then
                labeltxt = "Client: "
            End If
        End If
        row2.Project_label = _ProjectData(main).ProjectInfo.Title + vbCrLf + labeltxt + _ProjectData(main).ProjectInfo.GetClientDetail(True)
        row2.Report_label = reportview.ReportDescription(reportview.EnumReportType.EquipmentTag)
        DATA.Labels.Rows.Add(row2)


        ' All boards come from the schematics root. The shown call passes main.MultiThreadDbs and
        ' False, with Nothing for the two remaining arguments.
        Dim BOARDS As List(Of RootContainer.BoardInfo) = main._schematics_control._ptr_root.getAllBoards(main.MultiThreadDbs, Nothing, Nothing, False)
        Dim tagged_boards As New List(Of element)

        For Each boardInfo As RootContainer.BoardInfo In BOARDS
            ' getWaysForBoQ yields tree nodes. Only those that are elements can carry an EqTag, so
            ' the others are ignored.
            For Each t As Tree.TreeNode In boardInfo.getWaysForBoQ
                If TypeOf t Is element Then
                    Dim b = DirectCast(t, element)
                    ' The same element can be reached from more than one board. List.Contains
                    ' drops the repeats, at the cost of a linear scan for each candidate.
                    If b.EqTag IsNot Nothing AndAlso b.EqTag.Length > 0 AndAlso Not tagged_boards.Contains(b) Then
                        tagged_boards.Add(b)
                    End If
                End If
            Next
        Next

        If tagged_boards.Count > 0 Then
            ' Elements are sorted by String.CompareTo on EqTag, which is culture-sensitive.
            ' List.Sort is not stable, so elements sharing a tag may appear in any relative order.
            tagged_boards.Sort(Function(x, y) x.EqTag.CompareTo(y.EqTag))
            AddEqRows(tagged_boards, DATA, main)
        End If

        Return DATA
    End Function

    ''' <summary>
    ''' Appends one Board row per element, in list order, so the caller's sorting decides the
    ''' schedule order.
    ''' </summary>
    Sub AddEqRows(ByVal list As List(Of element), ByRef DATA As DataSetBoards, ByVal main As main)

        For Each be As element In list
            Dim row As DataSetBoards.BoardRow = DATA.Board.NewBoardRow
            Dim parent As Tree.TreeNode = be.ParentForSchedules

            ' Supply_from is left unset when the schedule parent is neither a supply nor a db.
            If TypeOf parent Is supply Then
                row.Supply_from = DirectCast(parent, supply).Text
            ElseIf TypeOf parent Is db Then
                row.Supply_from = DirectCast(parent, db).Description
            End If
            row.Description = be.Description
            row.EqTag = be.EqTag

            ' A hidden conductor shows "-" for both cable and length. Otherwise the cable cell
            ' stacks the symbolization, the short description and, for the two CableID display
            ' schemes with a non-empty ID, the cable ID, on separate lines.
            If be.HideConductor Then
                row.cable = "-"
                row.Length = "-"
            Else
                row.cable =
                be.CableSymbolization(True) + vbCrLf +
                be.CableShortDiscription +
                If(((be.CableDisplayShceme = element.EnumCableDisplayShceme.CableID) OrElse (be.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup)) AndAlso (be.CableID IsNot Nothing) AndAlso (be.CableID.Length > 0), vbCrLf + be.CableID, "")
                ' When the project excludes lengths from schedules, the cell is empty rather than
                ' "-". This keeps it distinct from a hidden conductor.
                row.Length = If(main.ProjectData.ExcludeLengthFromSchedules, "", CStr(element.ReportLength(be.length)) + be.LengthAllowanceText)
            End If

            ' Type 1 shows only the phase voltage. Other types show both voltages, e.g. "400 /
            ' 230".
            If be.type = 1 Then
                row.volts = CStr(Math.Round(be.VoltsPhase, 2))
            Else
                row.volts = CStr(Math.Round(be.VoltsThreePhase, 2)) + " / " + CStr(Math.Round(be.VoltsPhase, 2))
            End If
            row.Inn = CStr(be.Inn)

            row.VD = CStr(be.VD_TOTAL_REPORT)

            ' maxIsc is divided by 1000 before being passed to myRound with 2.
            row.Isc = CStr(myRound(be.maxIsc / 1000, 2))

            ' Zs is rounded to four decimals only where the current regulation allows earth faults
            ' for this element. Otherwise the cell reads "N/A".
            If be.AllowEarthFaults(main.Options.Regulation) Then
                row.Zs = CStr(Math.Round(be.ZsOnEarthFault, 4))
            Else
                row.Zs = "N/A"
            End If
            DATA.Board.Rows.Add(row)
        Next
    End Sub

    ''' <summary>
    ''' Returns a LoadDensitiesReportDataSet for one board: header rows, one DB summary row, and one
    ''' Density row per space row of db.
    ''' </summary>
    Friend Function GetLoadingDensitieDataSet(ByVal db As db, ByVal main As main) As DataSet

        Dim DATA As New LoadDensitiesReportDataSet
        DATA.EnforceConstraints = False

        Dim row1 As LoadDensitiesReportDataSet.TopFrameRow
        Dim row2 As LoadDensitiesReportDataSet.LabelsRow
        Dim row3 As LoadDensitiesReportDataSet.DBRow
        Dim row4 As LoadDensitiesReportDataSet.DensityRow

        row1 = DATA.TopFrame.NewTopFrameRow

        ' The English captions are set first, so any language other than Turkish or Polish ends up
        ' with English header captions, whatever lang holds.
        row1.Label_Date = "Date"
        row1.Label_Office = "Company"
        row1.Label_Engineer = "Designer"
        row1.Label_Scenario = "Scenario"
        If main.getLangReport = main.EnumLangReport.Turkish Then
            row1.Label_Date = "Tarih"
            row1.Label_Office = "Şirket"
            row1.Label_Engineer = "Tasarımcı"
            row1.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            row1.Label_Date = "Data"
            row1.Label_Office = "Firma"
            row1.Label_Engineer = "Projektant"
            row1.Label_Scenario = "Scenariusz"
        Else
            If lang = "_en" Then
                row1.Label_Date = "Date"
                row1.Label_Office = "Company"
                row1.Label_Engineer = "Designer"
                row1.Label_Scenario = "Scenario"
            End If
        End If

        row1.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.LoadDensities) + " report : " + db.Description
        row1.Logo = ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)

        row1.Office = main.Options.ProjectInfoControl1.getFirmOffice
        row1.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        row1.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        row1.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        row1._Date = CStr(main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString)
        row1.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        DATA.TopFrame.Rows.Add(row1)

        row2 = DATA.Labels.NewRow
        row2.File_label = main.FILENAME_PATH
        row2.License_label = ReportLicenseLabel(main.RegulationString, False)
        Dim labeltxt As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            labeltxt = "Klient: "
        Else
            If lang = "_en" Then
                labeltxt = "Client: "
            End If
        End If
        row2.Project_label = _ProjectData(main).ProjectInfo.Title + vbCrLf + labeltxt + _ProjectData(main).ProjectInfo.GetClientDetail(True)
        row2.Report_label = reportview.ReportDescription(reportview.EnumReportType.LoadDensities) + " report : " + db.Description
        DATA.Labels.Rows.Add(row2)

        row3 = DATA.DB.NewDBRow
        row3.key = getGUID(False)
        ' SupplyFrom stays unset when the board's schedule parent is neither a supply nor a db.
        If TypeOf db.ParentForSchedules Is supply Then
            row3.SupplyFrom = DirectCast(db.ParentForSchedules, supply).Text
        ElseIf TypeOf db.ParentForSchedules Is db Then
            row3.SupplyFrom = DirectCast(db.ParentForSchedules, db).Description
        End If

        row3.Description = db.Description
        ' A split-phase AC single-phase board shows, for example, "1Ph 3W/…V". Other single-phase
        ' boards show e.g. "1Ph/230V". Three-phase boards show e.g. "3Ph/400 / 230", with no
        ' trailing V.
        If db.type = 1 AndAlso Not db.DC AndAlso db.IsSplitPhase Then
            row3.Voltage = "1Ph 3W/" + db.SplitPhaseVoltsForSchedules + "V"
        ElseIf db.type = 1 Then
            row3.Voltage = "1Ph/" + CStr(Math.Round(db.VoltsPhase, 2)) + "V"
        Else
            row3.Voltage = "3Ph/" + CStr(Math.Round(db.VoltsThreePhase, 2)) + " / " + CStr(Math.Round(db.VoltsPhase, 2))
        End If

        ' The totals are read by position (amps, kW, kVA, kVAr, pf), so the list must hold at
        ' least five entries or the indexing throws.
        Dim val As List(Of String) = db.getDensityTotals()
        row3.Amps = val(0)
        row3.kW = val(1)
        row3.kVA = val(2)
        row3.kVAr = val(3)
        row3.pf = val(4)
        row3.loadtype = db.getDBLoadTypeString
        DATA.DB.Rows.Add(row3)

        For Each sr As SpaceRow In db.SpaceRows
            row4 = DATA.Density.NewDensityRow
            ' Every density row copies the DB row's GUID so the report can nest it under the
            ' board.
            row4.db_key = row3.key
            row4.description = sr.Name
            row4.floor = sr.Level
            row4.density_name = sr.Type
            row4.pf = sr.pf
            row4.area_units = CStr(sr.AreaOrUnits)
            row4.diversity = CStr(sr.Diversity)
            row4.harmonics = CStr(sr.HarmonicPer)
            ' Space-row watts are shown as kW to two decimals, e.g. 12500 W becomes "12.5".
            row4.W = CStr(Math.Round(sr.W / 1000, 2))
            row4.density_value = CStr(sr.Density)
            row4.unit = sr.DensityMethodString
            DATA.Density.Rows.Add(row4)
        Next

        Return DATA

    End Function

End Module
