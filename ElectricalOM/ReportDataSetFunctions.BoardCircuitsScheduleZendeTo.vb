' Fills report datasets for electrical boards. AddBoardRowsHarmonic walks a board and its
' sub-boards depth first. For each qualifying board it adds one row with supply, phase, cable,
' voltage, protection and per-phase harmonic figures, and it carries a ByRef band colour between
' calls so that consecutive boards alternate shading. GetBoardCircuitsScheduleReportDataSetZendeTo
' builds a schedule dataset for a single board: one DB header row, then ELEMENT rows for its
' circuits, each linked to the header through the header's generated key. The two routines share
' no state, and the banding starts from whatever colour value the caller passes in.
Imports ElectricalOMCommon
Imports DevExpress.DataAccess.Native.Data
Imports ElectricalOM.DataSetBoards
Imports System.Data
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.Utils.Base
Imports System.Linq

Partial Module ReportDataSetFunctions

    ''' <summary>
    ''' Rows are appended in pre-order: a board's own row comes before the rows of its sub-boards,
    ''' because the recursion at the end runs after the row is added. A board for which
    ''' check_for_Boards_Report returns False gets no row, but its child boards are still visited.
    ''' </summary>
    Sub AddBoardRowsHarmonic(db As db, ByRef DATA As DataSetBoards, main As main, ByRef runningColor As System.Drawing.Color)
        If check_for_Boards_Report(db) Then
            Dim newboard As BoardRow = DATA.Board.NewBoardRow
            ' A board fed directly from a supply shows the supply's text; otherwise the parent is
            ' treated as a board and its description is used.
            If TypeOf db.ParentForSchedules Is supply Then
                newboard.Supply_from = db.ParentForSchedules.Text
            Else
                newboard.Supply_from = DirectCast(db.ParentForSchedules, db).Description
            End If
            newboard.Description = db.Description

            newboard.location = db.PremisesSettings.PremisesTypeDescription

            ' Type 1 is reported as "SPN"; for other types, PhaseType 1 gives "TP" and any other
            ' value gives "TPN".
            If db.type = 1 Then
                newboard.phase = "SPN"
            Else
                If db.PhaseType = 1 Then
                    newboard.phase = "TP"
                Else
                    newboard.phase = "TPN"
                End If
            End If

            ' The row takes the current colour (blank when transparent), and the colour then flips
            ' for the next board. The flip is skipped for a split board and for a board whose
            ' parent is a split board, so a split board and its parts share one band. For example,
            ' starting from transparent, board A gets a blank colour and the colour becomes
            ' (192,192,255); board B then gets that colour's ARGB value, and the colour returns to
            ' transparent.
            If runningColor = System.Drawing.Color.Transparent Then
                newboard.BackColor = ""
                If Not db.IsSplitBoardForEXCEL_Reports Then
                    If Not (TypeOf db.ParentForSchedules Is db AndAlso DirectCast(db.ParentForSchedules, db).IsSplitBoardForEXCEL_Reports) Then
                        runningColor = System.Drawing.Color.FromArgb(192, 192, 255)
                    End If
                End If
            Else
                newboard.BackColor = runningColor.ToArgb
                If Not db.IsSplitBoardForEXCEL_Reports Then
                    If Not (TypeOf db.ParentForSchedules Is db AndAlso DirectCast(db.ParentForSchedules, db).IsSplitBoardForEXCEL_Reports) Then
                        runningColor = System.Drawing.Color.Transparent
                    End If
                End If

            End If

            ' Boards with a hidden conductor show no cable text, except parts of a split board,
            ' which are labelled as a split board connection.
            If db.HideConductor Then
                newboard.cable = ""
                If TypeOf db.ParentForSchedules Is db AndAlso DirectCast(db.ParentForSchedules, db).IsSplitBoardForEXCEL_Reports Then
                    newboard.cable = "Split board connection"
                    ' Re-applies the group's band colour. The colour flips only when this board is
                    ' the last node of the split parent, which closes the group's band.
                    If runningColor = System.Drawing.Color.Transparent Then
                        newboard.BackColor = ""
                    Else
                        newboard.BackColor = runningColor.ToArgb
                    End If
                    If db.ParentForSchedules.Nodes(db.ParentForSchedules.Nodes.Count - 1) Is db Then
                        If runningColor = System.Drawing.Color.Transparent Then
                            runningColor = System.Drawing.Color.FromArgb(192, 192, 255)
                        Else
                            runningColor = System.Drawing.Color.Transparent
                        End If
                    End If
                End If
            Else
                ' Cable text is built as separate lines: symbolization, short description, the
                ' cable ID when the display scheme includes it and the ID is non-empty, then the
                ' length unless the project excludes lengths.
                newboard.cable = db.CableSymbolization(True) & ControlChars.NewLine & db.CableShortDiscription

                If (db.CableDisplayShceme = element.EnumCableDisplayShceme.CableID OrElse db.CableDisplayShceme = element.EnumCableDisplayShceme.CableIDAndMankup) AndAlso db.CableID IsNot Nothing AndAlso db.CableID.Length > 0 Then
                    newboard.cable &= ControlChars.NewLine & db.CableID
                End If

                If Not main.ProjectData.ExcludeLengthFromSchedules Then
                    ' The length label follows the report language: Turkish, Polish, English when
                    ' lang is "_en", and Greek for anything else.
                    If main.getLangReport = main.EnumLangReport.Turkish Then
                        newboard.cable &= "" & ControlChars.NewLine & "Uzunluk: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
                    ElseIf main.getLangReport = main.EnumLangReport.Polish Then
                        newboard.cable &= "" & ControlChars.NewLine & "Długość: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
                    ElseIf lang = "_en" Then
                        newboard.cable &= "" & ControlChars.NewLine & "Length: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
                    Else
                        newboard.cable &= "" & ControlChars.NewLine & "Μήκος: " & element.ReportLengthText(db.length, db.length, False) & db.LengthAllowanceText
                    End If
                End If


            End If


            ' Single-phase boards show the phase voltage; other boards show "line / phase". Both
            ' values are rounded to two decimals.
            If db.type = 1 Then
                newboard.volts = Math.Round(db.VoltsPhase, 2)
            Else
                newboard.volts = Math.Round(db.VoltsThreePhase, 2) & " / " & Math.Round(db.VoltsPhase, 2)
            End If

            newboard.Protection = db.getProtectionDescriptionAll(False, True)

            newboard.Incomer = db.getIncomerProtectionDescriptionAll(False, True, True)

            newboard.H1 = Math.Round(db.Harmonics_IB_L1_calc, 2)
            newboard.H1_per = Math.Round(db.Harmonics_L1_calc_per, 2)
            newboard.H2 = Math.Round(db.Harmonics_IB_L2_calc, 2)
            newboard.H2_per = Math.Round(db.Harmonics_L2_calc_per, 2)
            newboard.H3 = Math.Round(db.Harmonics_IB_L3_calc, 2)
            newboard.H3_per = Math.Round(db.Harmonics_L3_calc_per, 2)
            ' The neutral figures are sums of the three phase values, taken before rounding, so HN
            ' can differ from the sum of the rounded H1 to H3. For example, 1.004 on each phase
            ' gives HN 3.01, while each rounded phase shows 1.00.
            newboard.HN = Math.Round(db.Harmonics_IB_L1_calc + db.Harmonics_IB_L2_calc + db.Harmonics_IB_L3_calc, 2)
            newboard.HN_per = Math.Round(db.Harmonics_L1_calc_per + db.Harmonics_L2_calc_per + db.Harmonics_L3_calc_per, 2)

            DATA.Board.Rows.Add(newboard)

        End If

        ' Only child nodes that are boards are followed; circuits are ignored here. The same ByRef
        ' colour is passed down, so banding continues across the whole tree.
        For Each dbint As Tree.TreeNode In db.Nodes
            If TypeOf dbint Is db Then AddBoardRowsHarmonic(dbint, DATA, main, runningColor)
        Next


    End Sub


    ''' <summary>
    ''' Returns the typed schedule dataset as a plain DataSet: a header DB row, plus one ELEMENT row
    ''' per phase of each listed circuit.
    ''' </summary>
    Friend Function GetBoardCircuitsScheduleReportDataSetZendeTo(main As main, db As db) As DataSet
        Dim ds As New HLDBScheduleDataSet
        ' With constraints off, adding rows does not raise constraint exceptions from the
        ' dataset's keys or relations while columns are still being filled.
        ds.EnforceConstraints = False

        Dim dbrow As HLDBScheduleDataSet.DBRow = ds.DB.NewDBRow
        ' This generated key links every ELEMENT row to the header through DBkey.
        dbrow.key = getGUID(False)

        ' tpn is true only for type 3 boards.
        dbrow.tpn = db.type = 3

        dbrow.BoardRef = db.Description
        dbrow.Location = db.PremisesSettings.PremisesTypeDescription
        ' Switchboards report their child count instead of ways_value, and report 1 when they have
        ' no children.
        dbrow.NoOfWays = db.ways_value
        If db.isSwitchboard Then
            If db.Nodes.Count = 0 Then
                dbrow.NoOfWays = 1
            Else
                dbrow.NoOfWays = db.Nodes.Count
            End If
        End If

        ' Single-phase voltage text is the phase voltage followed by "V AC" and the supply
        ' frequency when an active supply exists. For example, 230 phase volts on a 50 Hz supply
        ' gives "230V AC 50Hz". DC replaces the suffix with "V DC". Split-phase AC boards then
        ' override both the phase label and the voltage.
        If db.type = 1 Then
            Dim str = "V AC " & If(db.ActiveSupply IsNot Nothing, db.ActiveSupply.Frequency & "Hz", "")

            If db.DC Then
                str = "V DC"
                dbrow.Phase = "DC"
            ElseIf db.IsPhPh Then
                dbrow.Phase = element.PhaseLabelPhPh(db)
            Else
                dbrow.Phase = "SP&N"
            End If


            dbrow.Voltage = db.VoltsPhase & str
            If Not db.DC AndAlso db.IsSplitPhase Then
                dbrow.Phase = "L1NL2"
                dbrow.Voltage = db.SplitPhaseVoltsForSchedules & str
            End If
        Else
            ' PhaseType 1 shows only the line voltage as TP; otherwise the text is "line/phase" as
            ' TP&N, for example "400/230V AC 50Hz".
            If db.PhaseType = 1 Then
                dbrow.Voltage = db.VoltsThreePhase & "V AC " & If(db.ActiveSupply IsNot Nothing, db.ActiveSupply.Frequency & "Hz", "")
                dbrow.Phase = "TP"
            Else
                dbrow.Voltage = db.VoltsThreePhase & "/" & db.VoltsPhase & "V AC " & If(db.ActiveSupply IsNot Nothing, db.ActiveSupply.Frequency & "Hz", "")
                dbrow.Phase = "TP&N"
            End If
        End If

        dbrow.ConnectedFrom = db.SupplyFromPrefix
        dbrow.Project = main.ProjectData.ProjectInfo.Title
        dbrow.Mounting = db.Mounting
        dbrow.IPRating = db.IPRating
        dbrow.ScheduleRef = db.DrawingNo

        dbrow.BoardRating = db.BoardRating & " A"

        dbrow.IsolIsc = db.BoardFaultLevel & " kA"
        dbrow.ProjectNo = main.ProjectData.ProjectInfo.ProjectNo

        ' Isolator fields are filled only when an isolating switch is used, and the pole count
        ' equals the board type.
        If db.use_isolating_switch Then
            dbrow.IsolRating = db.isolating_switch_ampare & " A"
            dbrow.IsolPoles = db.type
        End If

        ds.DB.Rows.Add(dbrow)

        Dim waynumber As Double = 0.0

        ' Switchboards and type 3 boards list their direct child nodes; other boards fill the list
        ' through SetNodes.
        Dim nodeTORunBOARD As New List(Of Tree.TreeNode)

        If db.isSwitchboard OrElse db.type = 3 Then
            For Each node As Tree.TreeNode In db.Nodes
                nodeTORunBOARD.Add(node)
            Next
        Else
            db.SetNodes(db, nodeTORunBOARD, True, Nothing)
        End If

        ' Only element nodes produce rows; other node types are skipped.
        For Each item As Tree.TreeNode In nodeTORunBOARD
            If TypeOf item Is element Then

                Dim el As element = DirectCast(item, element)
                Dim wayno As String
                If db.Nodes.Contains(el) Then
                    If db.isSwitchboard Then

                        If Not GlobalData.SwitchBoardWaysASDB OrElse db.kind <> "0" Then
                            waynumber += 1
                            wayno = Math.Ceiling(waynumber - 1 / 10)
                            GoTo a1
                        End If

                    End If

                    waynumber += el.type / db.type
                    wayno = Math.Ceiling(waynumber - 1 / 10)
                    If el.type = 3 Then
                        waynumber = Math.Ceiling(waynumber - 1 / 10)
                    ElseIf db.type = 3 AndAlso el.Index > 0 Then
                        If el.Parent IsNot Nothing Then
                            Dim prev As element = DirectCast(el.Parent.Nodes(el.Index - 1), element)

                            If prev.type = 1 AndAlso Electrical2OMeditionFunctions.IncreaseNextWayCheck(prev, el, Math.Ceiling(waynumber - 1 / 10)) Then
                                waynumber = Math.Ceiling(waynumber - 1 / 10) + 1 - 1 / 3 * 2
                                wayno += 1
                            End If
                        End If
                    End If
                Else
                    wayno = element.getElementWayNoForSchedules(el, Nothing, False)
                End If
' The way label written to the rows comes from the element's WaysPosition.
a1:
                wayno = el.WaysPosition


                ' One ELEMENT row is written for each phase the element occupies: a single row for
                ' type 1 and three rows for type 3.
                For i As Integer = 0 To el.type - 1
                    Dim elrow As HLDBScheduleDataSet.ELEMENTRow = CType(ds.Tables("ELEMENT").NewRow, HLDBScheduleDataSet.ELEMENTRow)
                    elrow.DBkey = dbrow.key
                    elrow.key = getGUID(False)
                    elrow.Way = wayno
                    elrow.tpn = el.type = 3

                    ' On boards that are not single-phase, the Way cell is cleared except on
                    ' single-phase rows of a switchboard, single-phase circuits coloured black,
                    ' and the middle row of a three-phase circuit. This way, a three-phase circuit
                    ' shows its way only once.
                    If db.type <> 1 Then
                        If Not db.isSwitchboard OrElse el.type <> 1 Then
                            If Not (el.type = 1 AndAlso el.Color = Drawing.Color.Black) Then
                                If Not (el.type = 3 AndAlso i = 1) Then
                                    elrow.Way = ""
                                End If
                            End If
                        End If
                    End If

                    ' Sienna circuits and the first row of a three-phase circuit get L1; black
                    ' circuits and the second row get L2; everything else gets L3. Phase-to-phase
                    ' circuits use their own label instead.
                    If el.Color = Drawing.Color.Sienna OrElse (el.type = 3 AndAlso i = 0) Then
                        elrow.Phase = main.UserL1Txt
                    ElseIf el.Color = Drawing.Color.Black OrElse (el.type = 3 AndAlso i = 1) Then
                        elrow.Phase = main.UserL2Txt
                    Else
                        elrow.Phase = main.UserL3Txt
                    End If
                    If el.IsPhPh Then elrow.Phase = el.PhPhString


                    ' Among the load and cable columns, spare rows get only "Spare". For other
                    ' circuits, details are filled on single-phase rows and on the middle row of a
                    ' three-phase circuit, so its first and third rows carry just way and phase.
                    If TypeOf item Is spare Then
                        elrow.LoadDescription = "Spare"
                    ElseIf (el.type = 3 AndAlso i = 1) OrElse el.type = 1 Then
                        Dim h1 As Hashtable = getCable(el.CableActualCode)
                        ' With its own device, the device family gives the type. The time-current
                        ' text is the MCB curve for MCB, RCBO and HPMCB, and "gC" for fuses ("gM"
                        ' for motor circuits). On switchboards, other devices get "ELC." if
                        ' electronic and "TMD" otherwise.
                        If el.useCPD Then
                            elrow.CPDType = el.DeviceInSC.DeviceFamelyType.ToString
                            If el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCB OrElse el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO OrElse el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.HPMCB Then
                                elrow.CPDTCChar = el.DeviceInSC.DeviceFamelyParent.MCBCurveType
                            ElseIf el.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                elrow.CPDTCChar = "gC"
                                If Not TypeOf el Is db AndAlso el.TypeElement.IsMotor Then elrow.CPDTCChar = "gM"
                            ElseIf db.isSwitchboard Then
                                If el.DeviceInSC.IsElectronic Then
                                    elrow.CPDTCChar = "ELC."
                                Else
                                    elrow.CPDTCChar = "TMD"
                                End If
                            End If
                            elrow.CPDIn = el.DeviceInSC.Rating
                            ' The earth-leakage rating comes from the device's own RCD value when
                            ' it is positive, otherwise from the element's RCD setting if one is
                            ' used.
                            If el.DeviceInSC.IDn_RCD(el.DeviceSettings) > 0 Then
                                elrow.CPDEarthmA = el.DeviceInSC.IDn_RCD(el.DeviceSettings)
                            ElseIf el.use_rcd Then
                                elrow.CPDEarthmA = el.IDn_RCD
                            End If
                            elrow.CPDIcs = el.protectionService_KA
                            elrow.SwPoles = el.CPDPoles
                        Else
                            ' Without a circuit device, an RCD alone gives its rating, marked "EF"
                            ' on switchboards. A sub-board instead reports its incomer device
                            ' under the same rules as above, or only the incomer earth-fault
                            ' rating when that is all it has.
                            If el.use_rcd Then
                                If db.isSwitchboard Then
                                    elrow.CPDTCChar = "EF"
                                End If
                                elrow.CPDEarthmA = el.IDn_RCD
                            ElseIf TypeOf el Is db Then
                                Dim dbL As db = CType(el, db)
                                If dbL.useIncomerSC Then
                                    elrow.CPDType = dbL.DeviceInIncomerSC.DeviceFamelyType.ToString
                                    If dbL.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.MCB OrElse dbL.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO OrElse dbL.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.HPMCB Then
                                        elrow.CPDTCChar = dbL.DeviceInIncomerSC.DeviceFamelyParent.MCBCurveType
                                    ElseIf dbL.DeviceInIncomerSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                                        elrow.CPDTCChar = "gC"
                                        If Not TypeOf el Is db AndAlso el.TypeElement.IsMotor Then elrow.CPDTCChar = "gM"
                                    ElseIf db.isSwitchboard Then
                                        If dbL.DeviceInIncomerSC.IsElectronic Then
                                            elrow.CPDTCChar = "ELC."
                                        Else
                                            elrow.CPDTCChar = "TMD"
                                        End If
                                    End If
                                    elrow.CPDIn = dbL.DeviceInIncomerSC.Rating
                                    If dbL.DeviceInIncomerSC.IDn_RCD(dbL._DeviceSettingsIncomer) > 0 Then
                                        elrow.CPDEarthmA = dbL.DeviceInIncomerSC.IDn_RCD(dbL._DeviceSettingsIncomer)
                                    ElseIf dbL._useIncomerEarth Then
                                        elrow.CPDEarthmA = dbL.IncomerIDn_RCD
                                    End If
                                    elrow.CPDIcs = dbL.IncomerSCUltimeate_kA
                                ElseIf dbL._useIncomerEarth Then
                                    If db.isSwitchboard Then
                                        elrow.CPDTCChar = "EF"
                                    End If
                                    elrow.CPDEarthmA = dbL.IncomerIDn_RCD
                                End If
                            End If
                        End If
                        elrow.LoadDescription = el.Description

                        ' Surge protective device connections get fixed cable values: one
                        ' conductor per phase, none for neutral, a ticked separate CPC, and method
                        ' "SPD".
                        If el.SPD Then
                            elrow.CableDescription = "Surge protective device connection"
                            elrow.CableCSA = el.SPDSettings.ConductorSize
                            elrow.CPCCable = TickSymbol()
                            elrow.CPCCableCSA = el.SPDSettings.getCPCSize
                            elrow.CableQTYPerNewtral = 0
                            elrow.CableQTYPerPhase = 1
                            elrow.CableInstallationMethod = "SPD"
                        ElseIf Not el.HideConductor Then
                            ' Cable columns are filled only for sub-boards or non-spare circuits
                            ' with a visible conductor; "Ring" is used only for ring circuits that
                            ' are not boards.
                            If TypeOf el Is db OrElse Not el.TypeElement.IsSpare Then
                                If Not TypeOf el Is db AndAlso el.TypeElement.RingCircuit Then
                                    elrow.Ring_Radial = "Ring"
                                Else
                                    elrow.Ring_Radial = "Radial"
                                End If

                                elrow.CableCSA = el.s1

                                ' A parallel cable count below 2 is reported as 1, and the neutral
                                ' quantity always matches the phase quantity.
                                If el.ParallelCables > 1 Then
                                    elrow.CableQTYPerPhase = el.ParallelCables
                                Else
                                    elrow.CableQTYPerPhase = 1
                                End If
                                elrow.CableQTYPerNewtral = elrow.CableQTYPerPhase
                                elrow.CableInstallationMethod = el.getReferenceMethod(True)
                                ' A table suffix is appended to the getCable description only when
                                ' that text starts with a digit. Three-phase circuits use
                                ' "table3Ph" when that key exists and otherwise fall back to
                                ' "table".
                                elrow.CableDescription = h1.Item("description_new_en")
                                If el.type = 3 AndAlso h1.ContainsKey("table3Ph") Then
                                    If h1.Item("table3Ph") IsNot Nothing Then
                                        If h1.Item("table3Ph").ToString.Length > 0 AndAlso IsNumeric(h1.Item("table3Ph").ToString.Chars(0)) Then
                                            elrow.CableDescription &= " " & h1.Item("table3Ph")
                                        End If
                                    End If
                                Else
                                    If h1.Item("table") IsNot Nothing Then
                                        If h1.Item("table").ToString.Length > 0 AndAlso IsNumeric(h1.Item("table").ToString.Chars(0)) Then
                                            elrow.CableDescription &= " " & h1.Item("table")
                                        End If
                                    End If
                                End If
                                ' A separate CPC is detected from the installation text in Greek
                                ' or English, and its size s2 is then shown. Armour is checked
                                ' independently.
                                If el.CPC_Installation.ToLower.Contains("χωριστά") OrElse el.CPC_Installation.ToLower.Contains("separate") Then
                                    elrow.CPCCable = TickSymbol()
                                    elrow.CPCCableCSA = el.s2
                                End If

                                If el.CPC_Installation.ToLower.Contains("armour") Then
                                    elrow.CPCArmour = TickSymbol()
                                End If

                                ' The cable arrangement is ticked only for tray or ladder
                                ' installations or for reference methods E and F. Parallel cables
                                ' without UseCgForParallel are marked spaced. Otherwise the
                                ' arrangement is trefoil or spaced from the method text, then
                                ' spaced from CgArrText, and flat by default.
                                Dim med As String = el.MethodDescription
                                If med IsNot Nothing Then med = med.ToLower
                                If (med IsNot Nothing AndAlso (med.Contains("tray") OrElse med.Contains("ladder"))) OrElse (elrow.CableInstallationMethod = "E" OrElse elrow.CableInstallationMethod = "F") Then

                                    If el.ParallelCables > 1 AndAlso Not el.UseCgForParallel Then
                                        elrow.Spaced = TickSymbol()
                                    ElseIf med IsNot Nothing AndAlso med.Contains("trefoil") Then
                                        elrow.Trefoil = TickSymbol()
                                    ElseIf med IsNot Nothing AndAlso med.Contains("spaced") Then
                                        elrow.Spaced = TickSymbol()
                                    ElseIf el.CgArrText IsNot Nothing AndAlso el.CgArrText.ToString.ToLower.Contains("spaced") Then
                                        elrow.Spaced = TickSymbol()
                                    Else
                                        elrow.Flat = TickSymbol()
                                    End If

                                End If
                            End If
                        End If
                    End If

                    ds.ELEMENT.Rows.Add(elrow)
                Next
            End If
        Next

        Return ds
    End Function


End Module
