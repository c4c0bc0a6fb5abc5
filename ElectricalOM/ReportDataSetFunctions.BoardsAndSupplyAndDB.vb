' Fills the typed data sets behind three reports: lighting columns with their points, the boards
' schedule, and the list of supplies and distribution equipment. The two report functions each
' build one localized TopFrame row and one Labels row. They then walk the boards, passing a shared
' shading colour and visited list by reference into AddBoardRows or AddSupplyAndDBRows, which add
' one Board row per node. The visited list keeps any tree node from producing more than one row in
' a report, and the colour carries alternating shading from one board row to the next, so call
' order decides the shading. AddLightingColumnRows recurses through street-light boards and keeps
' a running cable length in its ByRef total.
Imports ElectricalOMCommon.Data.FinalCircuits
Imports PelmeRa
Imports PelmeRa.Primitives

Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' Adds one Column row for db and a Point row for each of its lighting type children, then
    ''' recurses into child boards flagged StreetLight. The total is ByRef and the same variable is
    ''' handed to every street-light child, so it accumulates in visit order: columns of 30 then 25
    ''' report 30 then 55. A later sibling's total also includes the lengths of earlier siblings and
    ''' their descendants.
    ''' </summary>
    Friend Sub AddLightingColumnRows(k As String, db As ElectricalOMCommon.db, ByRef DATA As lightingColumnsData, ByRef tot_legth_up_to_colomn As Double)


        With db

            ' The row is filled here but only added at the end of this board's point loop, so its
            ' point rows are added to the Point table before it.
            Dim row_l = DirectCast(DATA.Column.NewRow(), lightingColumnsData.ColumnRow)
            ' Key is this board's own key, but ParentKey is the caller's k, which is passed
            ' unchanged into the recursion. Every nested column in one chain therefore shares the
            ' top key as parent, while point rows link to this board's key.
            row_l.key = .key
            row_l.ParentKey = k
            ' Prefixes the description with a bracketed phase label derived from the element's
            ' colour.
            row_l.Description = "[" & ElectricalOMCommon.element.SwitchboardPhaseFromColor(.Color) & "] " & .Description
            ' The formatted length is followed directly by the allowance text, with no separator
            ' added here.
            row_l.Length = ElectricalOMCommon.element.ReportLength(.length) & .LengthAllowanceText

            ' Length is added before the total is formatted, so the reported total includes this
            ' column itself.
            tot_legth_up_to_colomn += .length
            row_l.TotalLengthUpToColumn = ElectricalOMCommon.element.ReportLength(tot_legth_up_to_colomn)


            If .HideConductor = False Then
                ' The cable ID is appended only for the two cable-ID display schemes and only when
                ' it is non-empty.
                row_l.Cable = .CableSymbolization() & ", " & .CableShortDiscription & If((.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableID Or .CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso .CableID IsNot Nothing AndAlso .CableID.Length > 0, " ," & .CableID, "")
            Else
                ' A hidden conductor shows a dash instead of cable text.
                row_l.Cable = "-"
            End If

            row_l.Load = System.Math.Round(.Ib, 2)
            ' ParentForSchedules is cast to db here, so this method expects a board whose schedule
            ' parent is another board.
            row_l.From = DirectCast(db.ParentForSchedules, ElectricalOMCommon.db).Description

            ' Without a CPD the protection starts empty, so the incomer merge below uses the
            ' incomer text alone rather than a leading line break.
            If .useCPD = True Then
                row_l.protection = .getProtectionDescriptionAll(True, False)
            Else
                row_l.protection = ""
            End If

            ' When both texts exist, the incomer text goes on a new line labelled "Incomer:" after
            ' the protection text.
            Dim incomers As String = .getIncomerProtectionDescriptionAll(True, False)
            If incomers.Length > 0 Then
                If row_l.protection.Length > 0 Then
                    row_l.protection &= vbCrLf & "Incomer: " & incomers
                Else
                    row_l.protection = incomers
                End If
            End If

            For Each sublevel As ElectricalOMCommon.element In .Nodes
                ' Only type nodes in the lighting diversity category become point rows; other
                ' children are skipped here.
                If sublevel.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.type Then
                    ' TypeElement is checked for Nothing before its diversity category is read.
                    If sublevel.TypeElement IsNot Nothing AndAlso sublevel.TypeElement.DiversityCategory = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then
                        Dim rowPT = DirectCast(DATA.Point.NewRow(), lightingColumnsData.PointRow)
                        rowPT.ParentKey = .key
                        ' Zs is kept to 4 decimals. maxIsc is divided by 1000 and kept to 2
                        ' decimals, so 6250 becomes 6.25.
                        rowPT.Zs = System.Math.Round(sublevel.ZsOnEarthFault, 4)
                        rowPT.ISC = System.Math.Round(sublevel.maxIsc / 1000.0, 2)
                        rowPT.VD = sublevel.VD_TOTAL_REPORT & "%"
                        rowPT.PF = sublevel.pf
                        rowPT.Harmonics = sublevel.Harmonic & "%"
                        rowPT.Points = sublevel.num
                        rowPT.Length = ElectricalOMCommon.element.ReportLength(sublevel.length) & sublevel.LengthAllowanceText

                        ' With TotalCircuitLoad the watt value is shown as is; otherwise it is
                        ' shown per point, so 4 points of 18 give "4x18W".
                        If sublevel.TotalCircuitLoad = True Then
                            rowPT.WattsPerPoint = sublevel.watt
                        Else
                            rowPT.WattsPerPoint = sublevel.num & "x" & sublevel.watt & "W"
                        End If

                        rowPT.Description = "[" & ElectricalOMCommon.element.SwitchboardPhaseFromColor(sublevel.Color) & "] " & sublevel.Description
                        If sublevel.useCPD = True Then
                            rowPT.Protection = sublevel.getProtectionDescriptionAll(True, False)
                        Else
                            ' Point rows use "-" when there is no CPD, whereas the column row uses
                            ' an empty string.
                            rowPT.Protection = "-"
                        End If

                        ' Built the same way as the column's cable text, but without a
                        ' HideConductor check, so point rows always show cable details.
                        rowPT.Cable = sublevel.CableSymbolization() & ", " & sublevel.CableShortDiscription & If((sublevel.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableID Or sublevel.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso sublevel.CableID IsNot Nothing AndAlso sublevel.CableID.Length > 0, " ," & sublevel.CableID, "")

                        DATA.Point.Rows.Add(rowPT)
                    End If
                End If
            Next

            ' Added before the recursion, so column rows come out in depth-first order, each
            ' parent before its street-light descendants.
            DATA.Column.Rows.Add(row_l)

            ' Only child boards flagged StreetLight continue the chain; every other child is
            ' ignored, and the recursion keeps the original k.
            For Each sublevel As ElectricalOMCommon.element In db.Nodes
                If TypeOf sublevel Is ElectricalOMCommon.db Then
                    If DirectCast(sublevel, ElectricalOMCommon.db).StreetLight = True Then
                        AddLightingColumnRows(k, DirectCast(sublevel, ElectricalOMCommon.db), DATA, tot_legth_up_to_colomn)
                    End If
                End If
            Next


        End With

    End Sub

    ''' <summary>
    ''' Builds the boards schedule data set. For each listed board it adds that board's row, then
    ''' any split-board connections found in the board's schematic group, so those rows follow their
    ''' board directly.
    ''' </summary>
    Friend Function GetBoardsReportDataSet(main As main, dbs As List(Of RootContainer.BoardInfo), Optional ByVal with_incomers As Boolean = False) As DataSet


        Dim DATA As New DataSetBoards
        ' Constraint checking is off, so rows are added without the data set validating keys or
        ' relations while it is filled.
        DATA.EnforceConstraints = False

        Dim TopFrameRowObject As DataSetBoards.TopFrameRow = DATA.TopFrame.NewTopFrameRow
        ' Labels are set for Turkish, Polish or the "_en" language only; in any other case this
        ' row's labels are left unset.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            TopFrameRowObject.Label_Date = "Tarih"
            TopFrameRowObject.Label_Office = "Şirket"
            TopFrameRowObject.Label_Engineer = "Tasarımcı"
            TopFrameRowObject.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            TopFrameRowObject.Label_Date = "Data"
            TopFrameRowObject.Label_Office = "Firma"
            TopFrameRowObject.Label_Engineer = "Projektant"
            TopFrameRowObject.Label_Scenario = "Scenariusz"
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            TopFrameRowObject.Label_Date = "Date"
            TopFrameRowObject.Label_Office = "Company"
            TopFrameRowObject.Label_Engineer = "Designer"
            TopFrameRowObject.Label_Scenario = "Scenario"
        End If

        TopFrameRowObject.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.BoardsSchedule) & " report"
        ' The logo image from the project info control is stored as a byte array in the row.
        TopFrameRowObject.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
        TopFrameRowObject.Office = main.Options.ProjectInfoControl1.getFirmOffice
        TopFrameRowObject.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        TopFrameRowObject.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        TopFrameRowObject.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        ' ToShortDateString formats the date with the current culture's short date pattern.
        TopFrameRowObject._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        TopFrameRowObject.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        DATA.TopFrame.Rows.Add(TopFrameRowObject)

        'visual stile
        Dim visualRowObject As DataSetBoards.LabelsRow = DATA.Labels.NewRow

        ' Column headers for the report. The final Else branch is the fallback whenever the report
        ' is not Turkish or Polish and lang is not "_en".
        If main.getLangReport = main.EnumLangReport.Turkish Then
            visualRowObject.description = "Pano açıklaması"
            visualRowObject.supply_from = "Supply from"
            visualRowObject.volts = "Volt (V)"
            visualRowObject.cable = "İletken"
            visualRowObject.protection = "Koruyucu cihazlar"
            visualRowObject.incomer = "Besleme cihazları"
            visualRowObject.location = "Konum"
            visualRowObject.phase = "Faz"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            visualRowObject.description = "Opis rozdzielnicy"
            visualRowObject.supply_from = "Zasilane z"
            visualRowObject.volts = "Napięcie (V)"
            visualRowObject.cable = "Przewód"
            visualRowObject.protection = "Urządzenia ochronne"
            visualRowObject.incomer = "Urządzenia zasilające"
            visualRowObject.location = "Lokalizacja"
            visualRowObject.phase = "Faza"
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            visualRowObject.description = "Board description"
            visualRowObject.supply_from = "Supply from"
            visualRowObject.volts = "Volts (V)"
            visualRowObject.cable = "Conductor"
            visualRowObject.protection = "Protective devices"
            visualRowObject.incomer = "Incomer devices"
            visualRowObject.location = "Location"
            visualRowObject.phase = "Phase"
        Else
            visualRowObject.description = "Περιγραφή πίνακα"
            visualRowObject.supply_from = "Παροχή από"
            visualRowObject.volts = "Τάση (V)"
            visualRowObject.cable = "Αγωγός"
            visualRowObject.protection = "Μέσα προστασίας"
            visualRowObject.incomer = "Συσκευές άφιξης"
            visualRowObject.location = "Τοποθεσία"
            visualRowObject.phase = "Φάση"
        End If

        visualRowObject.File_label = main.FILENAME_PATH
        visualRowObject.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)

        ' The prefix defaults to the Greek text and is replaced only for Polish reports or when
        ' lang is "_en".
        Dim client As String = "Πελάτης: "

        If main.getLangReport = main.EnumLangReport.Polish Then
            client = "Klient: "
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            client = "Client: "
        End If

        ' Title and client detail are joined with a CR LF pair, so they print on two lines.
        visualRowObject.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & Chr(13) & Chr(10) & client & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        visualRowObject.Report_label = reportview.ReportDescription(reportview.EnumReportType.BoardsSchedule)

        ' User-defined phase names for L1 to L3 are copied into the labels row.
        visualRowObject.L1TXT = main.UserL1Txt
        visualRowObject.L2TXT = main.UserL2Txt
        visualRowObject.L3TXT = main.UserL3Txt

        DATA.Labels.Rows.Add(visualRowObject)
        ' Shading starts Transparent, so the first board row gets an empty BackColor and the next
        ' shaded one gets the lavender colour.
        Dim runningColor As Color = Color.Transparent
        ' Shared across all boards of this report, so a board reached both from the list and from
        ' a group is added only once.
        Dim visited As New List(Of ElectricalOMCommon.Tree.TreeNode)

        For Each info In dbs
            If info.DB IsNot Nothing Then
                AddBoardRows(info.DB, DATA, main, runningColor, visited)

                ' Group lookups need both dictionaries: board to group, then group to board info.
                ' A board with no group gets no extra rows.
                If main._schematics_control._ptr_root.DBGroupDic.ContainsKey(info.DB) = True Then
                    Dim group As PelmeRa.Primitives.GroupOM = main._schematics_control._ptr_root.DBGroupDic(info.DB)
                    If group IsNot Nothing Then
                        If main._schematics_control._ptr_root.GroupBoardInfoDic.ContainsKey(group) = True Then
                            Dim db_info = main._schematics_control._ptr_root.GroupBoardInfoDic(group)
                            For Each node As CircuitOM In db_info.AllNodes
                                If TypeOf node.TreeNode Is ElectricalOMCommon.db Then
                                    Dim subBoard As ElectricalOMCommon.db = DirectCast(node.TreeNode, ElectricalOMCommon.db)
                                    ' Only sub-boards with a hidden conductor whose schedule
                                    ' parent is a board marked as a split board are added here.
                                    ' They are the split-board connections that AddBoardRows
                                    ' labels and shades with their parent.
                                    If subBoard IsNot Nothing _
                                    AndAlso subBoard.HideConductor = True AndAlso subBoard.ParentForSchedules IsNot Nothing AndAlso TypeOf (subBoard.ParentForSchedules) Is ElectricalOMCommon.db AndAlso DirectCast(subBoard.ParentForSchedules, ElectricalOMCommon.db).IsSplitBoardForEXCEL_Reports = True Then
                                        AddBoardRows(subBoard, DATA, main, runningColor, visited)
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If

            End If
        Next


        Return DATA
    End Function

    ''' <summary>
    ''' Adds one Board row for db, taking the shading from runningColor and updating it for the next
    ''' row.
    ''' </summary>
    Public Sub AddBoardRows(db As ElectricalOMCommon.db, ByRef DATA As DataSetBoards, main As main, ByRef runningColor As Color, ByRef visited As List(Of ElectricalOMCommon.Tree.TreeNode))

        ' The board is marked visited before the report check, so a board that fails the check is
        ' also never tried again.
        If visited.Contains(db) Then Exit Sub
        visited.Add(db)

        ' Boards that fail check_for_Boards_Report produce no row.
        If check_for_Boards_Report(db) = False Then Exit Sub

        Dim BoardsRowObject As DataSetBoards.BoardRow = DATA.Board.NewBoardRow

        ' The supply text is used when the schedule parent is a supply; any other parent is cast
        ' to db for its description.
        If TypeOf db.ParentForSchedules Is ElectricalOMCommon.supply Then
            BoardsRowObject.Supply_from = DirectCast(db.ParentForSchedules, ElectricalOMCommon.supply).Text
        Else
            BoardsRowObject.Supply_from = DirectCast(db.ParentForSchedules, ElectricalOMCommon.db).Description
        End If

        BoardsRowObject.Description = db.Description
        BoardsRowObject.location = db.PremisesSettings.PremisesTypeDescription

        ' SinglePhase gives SPN. Otherwise the threephase PhaseType gives TP, and any other phase
        ' type gives TPN.
        If db.type = TypeEnum.SinglePhase Then
            BoardsRowObject.phase = "SPN"
        Else
            If db.PhaseType = ElectricalOMCommon.db.EnumPhaseType.threephase Then
                BoardsRowObject.phase = "TP"
            Else
                BoardsRowObject.phase = "TPN"
            End If
        End If

        ' The row takes the current colour, then the colour toggles for the next row unless this
        ' board, or its parent board, is a split board. Three plain boards A, B, C get "",
        ' lavender and "". A split board and its split children keep one shade together. ToArgb
        ' for this lavender is -4144897.
        If runningColor = Color.Transparent Then
            BoardsRowObject.BackColor = ""
            If db.IsSplitBoardForEXCEL_Reports = False AndAlso ((TypeOf db.ParentForSchedules Is ElectricalOMCommon.db) = False OrElse (DirectCast(db.ParentForSchedules, ElectricalOMCommon.db).IsSplitBoardForEXCEL_Reports = False)) Then runningColor = Color.FromArgb(192, 192, 255)
        Else
            BoardsRowObject.BackColor = runningColor.ToArgb
            If db.IsSplitBoardForEXCEL_Reports = False AndAlso ((TypeOf db.ParentForSchedules Is ElectricalOMCommon.db) = False OrElse (DirectCast(db.ParentForSchedules, ElectricalOMCommon.db).IsSplitBoardForEXCEL_Reports = False)) Then runningColor = Color.Transparent
        End If

        ' With the conductor hidden, the cable text is blank unless the board is a split-board
        ' connection.
        If db.HideConductor = True Then
            BoardsRowObject.cable = ""

            ' For a split-board connection, BackColor is set from the same unchanged colour as
            ' above, so the whole split group shares one shade.
            If db.ParentForSchedules IsNot Nothing AndAlso TypeOf (db.ParentForSchedules) Is ElectricalOMCommon.db AndAlso DirectCast(db.ParentForSchedules, ElectricalOMCommon.db).IsSplitBoardForEXCEL_Reports = True Then
                BoardsRowObject.cable = "Split board connection"
                If runningColor = Color.Transparent Then
                    BoardsRowObject.BackColor = ""

                Else
                    BoardsRowObject.BackColor = runningColor.ToArgb
                End If

                ' Only the parent's last child node toggles the colour, so the row after the split
                ' group starts the other shade.
                If db.ParentForSchedules.Nodes(db.ParentForSchedules.Nodes.Count - 1) Is db Then
                    If runningColor = Color.Transparent Then
                        runningColor = Color.FromArgb(192, 192, 255)

                    Else
                        runningColor = Color.Transparent
                    End If

                End If

            End If

        Else
            ' Board cable text uses line breaks between symbol, short description and optional
            ' cable ID, whereas the lighting rows use commas.
            BoardsRowObject.cable = db.CableSymbolization() & vbNewLine & db.CableShortDiscription & If((db.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableID Or db.CableDisplayShceme = ElectricalOMCommon.element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso db.CableID IsNot Nothing AndAlso db.CableID.Length > 0, vbNewLine & db.CableID, "")

            ' A localized length line is appended unless the project excludes lengths from
            ' schedules; Greek is the fallback label.
            If main.ProjectData.ExcludeLengthFromSchedules = False Then

                If main.getLangReport = main.EnumLangReport.Turkish Then
                    BoardsRowObject.cable &= vbNewLine & "Uzunluk: " & ElectricalOMCommon.element.ReportLengthText(db.length, db.length) & db.LengthAllowanceText
                ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                    BoardsRowObject.cable &= vbNewLine & "Długość: " & ElectricalOMCommon.element.ReportLengthText(db.length, db.length) & db.LengthAllowanceText
                ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                    BoardsRowObject.cable &= vbNewLine & "Length: " & ElectricalOMCommon.element.ReportLengthText(db.length, db.length) & db.LengthAllowanceText
                Else
                    BoardsRowObject.cable &= vbNewLine & "Μήκος: " & ElectricalOMCommon.element.ReportLengthText(db.length, db.length) & db.LengthAllowanceText
                End If
            End If

        End If

        ' Single phase shows only the rounded phase voltage. Otherwise it shows both, so 400 and
        ' 230.9401 give "400 / 230.94".
        If db.type = TypeEnum.SinglePhase Then
            BoardsRowObject.volts = System.Math.Round(db.VoltsPhase, 2)
        Else
            BoardsRowObject.volts = System.Math.Round(db.VoltsThreePhase, 2) & " / " & System.Math.Round(db.VoltsPhase, 2)
        End If

        ' Protection and incomer descriptions are read with default arguments, unlike the lighting
        ' rows, which pass True and False.
        BoardsRowObject.Protection = db.getProtectionDescriptionAll

        BoardsRowObject.Incomer = db.getIncomerProtectionDescriptionAll

        'Harmonic current
        BoardsRowObject.H1 = System.Math.Round(db.Harmonics_IB_L1_calc, 2)
        ' Each phase's harmonic current and percentage are rounded to 2 decimals.
        BoardsRowObject.H1_per = System.Math.Round(db.Harmonics_L1_calc_per, 2)

        BoardsRowObject.H2 = System.Math.Round(db.Harmonics_IB_L2_calc, 2)
        BoardsRowObject.H2_per = System.Math.Round(db.Harmonics_L2_calc_per, 2)

        BoardsRowObject.H3 = System.Math.Round(db.Harmonics_IB_L3_calc, 2)
        BoardsRowObject.H3_per = System.Math.Round(db.Harmonics_L3_calc_per, 2)

        ' The neutral values are the plain sums of the three unrounded phase values, rounded after
        ' adding, so 1.2, 2.3 and 3.4 give 6.9.
        BoardsRowObject.HN = System.Math.Round(db.Harmonics_IB_L1_calc + db.Harmonics_IB_L2_calc + db.Harmonics_IB_L3_calc, 2)
        BoardsRowObject.HN_per = System.Math.Round(db.Harmonics_L1_calc_per + db.Harmonics_L2_calc_per + db.Harmonics_L3_calc_per, 2)

        DATA.Board.Rows.Add(BoardsRowObject)

    End Sub


    ''' <summary>
    ''' Builds the list of supplies and distribution equipment. It reuses the Board table of
    ''' DataSetBoards, adding one row per top-level supply and then one per listed board.
    ''' </summary>
    Friend Function GetAddSupplyAndDBReportDataSet(main As main, dbs As List(Of RootContainer.BoardInfo)) As DataSet
        Dim DATA As New DataSetBoards
        ' Constraint checking is off while rows are added.
        DATA.EnforceConstraints = False


        ' The header labels follow the same language order as the boards schedule; other languages
        ' leave them unset.
        Dim TopFrameRowObject As DataSetBoards.TopFrameRow = DATA.TopFrame.NewTopFrameRow
        If main.getLangReport = main.EnumLangReport.Turkish Then
            TopFrameRowObject.Label_Date = "Tarih"
            TopFrameRowObject.Label_Office = "Şirket"
            TopFrameRowObject.Label_Engineer = "Tasarımcı"
            TopFrameRowObject.Label_Scenario = "Senaryo"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            TopFrameRowObject.Label_Date = "Data"
            TopFrameRowObject.Label_Office = "Firma"
            TopFrameRowObject.Label_Engineer = "Projektant"
            TopFrameRowObject.Label_Scenario = "Scenariusz"
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            TopFrameRowObject.Label_Date = "Date"
            TopFrameRowObject.Label_Office = "Company"
            TopFrameRowObject.Label_Engineer = "Designer"
            TopFrameRowObject.Label_Scenario = "Scenario"
        End If

        ' The report title uses the sources and distribution equipment report type.
        TopFrameRowObject.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.ListOfSourcesAndDistributionEquipment) & " report"
        TopFrameRowObject.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image)
        TopFrameRowObject.Office = main.Options.ProjectInfoControl1.getFirmOffice
        TopFrameRowObject.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        TopFrameRowObject.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        TopFrameRowObject.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        TopFrameRowObject._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        TopFrameRowObject.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

        DATA.TopFrame.Rows.Add(TopFrameRowObject)

        'visual stile
        Dim visualRowObject As DataSetBoards.LabelsRow = DATA.Labels.NewRow

        ' Board columns are reused under other headers: description holds type, supply_from holds
        ' part number, phase holds description, volts holds notes and cable holds project.
        ' AddSupplyAndDBRows fills them to match.
        If main.getLangReport = main.EnumLangReport.Turkish Then
            visualRowObject.description = "Tip"
            visualRowObject.supply_from = "Parça No."
            visualRowObject.phase = "Açıklama"
            visualRowObject.volts = "Şematik Notlar"
            ' The project header is "Project" in every language branch.
            visualRowObject.cable = "Project"
        ElseIf main.getLangReport = main.EnumLangReport.Polish Then
            visualRowObject.description = "Typ"
            visualRowObject.supply_from = "Nr części"
            visualRowObject.phase = "Opis"
            visualRowObject.volts = "Uwagi schematyczne"
            visualRowObject.cable = "Project"
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            visualRowObject.description = "Type"
            visualRowObject.supply_from = "Part no."
            visualRowObject.phase = "Description"
            visualRowObject.volts = "Schematic notes"
            visualRowObject.cable = "Project"
        Else
            visualRowObject.description = "Τύπος"
            visualRowObject.supply_from = "Αριθμός στοιχείου"
            visualRowObject.phase = "Περιγραφή"
            visualRowObject.volts = "Σημειώσεις σχεδίου"
            visualRowObject.cable = "Project"
        End If

        visualRowObject.File_label = main.FILENAME_PATH
        visualRowObject.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString)

        ' The client prefix defaults to Greek, with the same Polish and "_en" overrides as the
        ' boards schedule.
        Dim client As String = "Πελάτης: "
        If main.getLangReport = main.EnumLangReport.Polish Then
            client = "Klient: "
        ElseIf ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
            client = "Client: "
        End If

        visualRowObject.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title & Chr(13) & Chr(10) & client & ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)
        visualRowObject.Report_label = reportview.ReportDescription(reportview.EnumReportType.ListOfSourcesAndDistributionEquipment)

        DATA.Labels.Rows.Add(visualRowObject)
        Dim runningColor As Color = Color.Transparent
        Dim visited As New List(Of ElectricalOMCommon.Tree.TreeNode)
        ' Only top-level tree nodes of type supply are read here, and before the board list, so
        ' supply rows come before board rows.
        For Each node As ElectricalOMCommon.Tree.TreeNode In main.TreeView1.Nodes
            If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply Then
                AddSupplyAndDBRows(node, DATA, main, runningColor, visited)
            End If
        Next

        ' Boards already added through the shared visited list are skipped.
        For Each info In dbs
            If info.DB IsNot Nothing Then
                AddSupplyAndDBRows(info.DB, DATA, main, runningColor, visited)
            End If
        Next

        Return DATA
    End Function

    ''' <summary>
    ''' Adds at most one row for the given node, for a board or a supply; children are not visited.
    ''' </summary>
    Public Sub AddSupplyAndDBRows(dbs As ElectricalOMCommon.Tree.TreeNode, ByRef DATA As DataSetBoards, main As main, ByRef runningColor As Color, ByRef visited As List(Of ElectricalOMCommon.Tree.TreeNode))
        ' Marked visited before the ExcBOQ test, so an excluded board is never reconsidered.
        If visited.Contains(dbs) Then Exit Sub
        visited.Add(dbs)

        If dbs.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
            Dim supplyRowObject As DataSetBoards.BoardRow = DATA.Board.NewBoardRow
            Dim boardNode As ElectricalOMCommon.db = DirectCast(dbs, ElectricalOMCommon.db)

            ' Boards flagged ExcBOQ get no row.
            If boardNode.ExcBOQ = False Then

                supplyRowObject.Description = boardNode.getDescriptionForBoQ
                ' The costing code fills the part-number column, matching the supply rows' PartNo.
                supplyRowObject.Supply_from = boardNode.CostingCode
                supplyRowObject.phase = boardNode.Description
                supplyRowObject.cable = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
                supplyRowObject.volts = boardNode.NotesForSchematic

                ' The Zs column carries equipment size and the Protection column carries active
                ' supplies for this report.
                supplyRowObject.Zs = boardNode.getSizeOfEquipmentforReport
                supplyRowObject.Protection = boardNode.getActiveSuppliesForReport
                DATA.Board.Rows.Add(supplyRowObject)
            End If

        End If

        If dbs.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply Then
            Dim supplyRowObject As DataSetBoards.BoardRow = DATA.Board.NewBoardRow
            Dim supplyNode As ElectricalOMCommon.supply = DirectCast(dbs, ElectricalOMCommon.supply)
            supplyRowObject.Description = supplyNode.getDescriptionForBoQ
            supplyRowObject.Supply_from = supplyNode.PartNo
            supplyRowObject.phase = supplyNode.Text

            ' Supplies have no notes. The Zs column shows the load with a " kVA" suffix, so 250
            ' becomes "250 kVA", and protection is "N/A".
            supplyRowObject.volts = ""
            supplyRowObject.cable = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
            supplyRowObject.Zs = supplyNode.LoadKVA & " kVA"
            supplyRowObject.Protection = "N/A"
            DATA.Board.Rows.Add(supplyRowObject)
        End If

    End Sub

End Module
