' Fills rows of several circuit-detail DataGridViews: load density per space, Revit export
' options, load figures, yearly energy use and voltage drop. Each pop method builds a string array
' with one cell per column and appends it with dg.Rows.Add. It then bolds cell 1 through a shared
' cache of bold fonts and records which element or space row sits at which row index, so later
' code can map a row back to its source object. Rows appear in the order the caller invokes these
' methods, and HighLight paints the new row light green.
Imports ElectricalOMCommon
Imports System.ComponentModel
Imports System.Collections.Generic

Partial Public Class CircuitDetailsDataGrids
    Inherits UserControl

    ''' <summary>
    ''' Adds one row for a space and maps the new row index to the SpaceRow in DicRowIndexSpaceRow.
    ''' Numeric properties become cell text through implicit conversion into the String array.
    ''' </summary>
    Public Sub popLoadDensities(dg As DataGridView, spaceRow As SpaceRow)
        ' r(12) declares 13 slots; only 0 to 11 are filled, so the last cell value stays Nothing.
        Dim r(12) As String

        r(0) = spaceRow.DB.Name
        r(1) = spaceRow.DB.TextForCircuitDetailsGrids()
        r(2) = spaceRow.Name
        r(3) = spaceRow.Level
        r(4) = spaceRow.Type
        r(5) = spaceRow.Density
        r(6) = spaceRow.DensityMethodString
        r(7) = spaceRow.AreaOrUnits
        r(8) = spaceRow.Diversity
        r(9) = spaceRow.HarmonicPer
        r(10) = spaceRow.pf
        ' Watts shown as kW to two decimals, e.g. W = 2500 gives 2.5.
        r(11) = Math.Round(spaceRow.W / 1000.0, 2)

        ' Rows.Add returns the index of the appended row, which serves both for styling and as the
        ' map key.
        Dim index = dg.Rows.Add(r)
        ' Only the circuit text cell is bold. Rows share one bold Font per base font.
        dg.Rows(index).Cells(1).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
        ' The key is the row position at the time of adding, so the map matches the grid only
        ' while rows keep their order.
        DicRowIndexSpaceRow.Add(index, spaceRow)

    End Sub

    ''' <summary>
    ''' Cache of bold variants keyed by the grid's base font, so every row reuses one Font object
    ''' instead of creating one per cell.
    ''' </summary>
    Private ReadOnly _boldRowFonts As New Dictionary(Of Font, Font)

    ''' <summary>
    ''' Returns the cached bold version of baseFont, creating and storing it on first request for
    ''' that font.
    ''' </summary>
    Private Function BoldRowFont(baseFont As Font) As Font
        Dim bold As Font = Nothing
        If Not _boldRowFonts.TryGetValue(baseFont, bold) Then
            bold = New Font(baseFont, FontStyle.Bold)
            _boldRowFonts.Add(baseFont, bold)
        End If
        Return bold
    End Function

    ''' <summary>
    ''' Adds one row of Revit exclusion options for an element, then maps element to row index in
    ''' this grid's ElemetsRows entry.
    ''' </summary>
    Public Sub popRevit(dg As DataGridView, element As element, HighLight As Boolean, level As String)
        Dim r(10) As String

        r(0) = element.Name
        If element Is _headNode Then     'level 0
            r(1) = element.TextForCircuitDetailsGrids()
        Else
            r(1) = level & "_ " & element.TextForCircuitDetailsGrids
        End If

        r(1) = element.TextForCircuitDetailsGrids
        r(2) = element.Rvt_Key
        r(3) = element.Rvt_Fam
        ' Each option column falls back to "No" when the element has no rvt_opt.
        r(4) = If(element.rvt_opt IsNot Nothing, ElectricalOMCommon.Functions.BoolToYesNo(element.rvt_opt.ExcDescr), "No")
        r(5) = If(element.rvt_opt IsNot Nothing, ElectricalOMCommon.Functions.BoolToYesNo(element.rvt_opt.ExcLength), "No")
        r(6) = If(element.rvt_opt IsNot Nothing, ElectricalOMCommon.Functions.BoolToYesNo(element.rvt_opt.ExcCable), "No")
        r(7) = If(element.rvt_opt IsNot Nothing, ElectricalOMCommon.Functions.BoolToYesNo(element.rvt_opt.ExcDevice), "No")
        ' Only Load nodes have load, point-count and load-kind exclusions; every other node type
        ' shows N/A in cells 8 to 10.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Load Then
            r(8) = If(element.rvt_opt IsNot Nothing, ElectricalOMCommon.Functions.BoolToYesNo(element.rvt_opt.ExcLoad), "No")
            r(9) = If(element.rvt_opt IsNot Nothing, ElectricalOMCommon.Functions.BoolToYesNo(element.rvt_opt.ExcNoPoints), "No")
            r(10) = If(element.rvt_opt IsNot Nothing, ElectricalOMCommon.Functions.BoolToYesNo(element.rvt_opt.ExcLoadKind), "No")
        Else
            r(8) = "N/A"
            r(9) = "N/A"
            r(10) = "N/A"
        End If
        Dim index = dg.Rows.Add(r)
        dg.Rows(index).Cells(1).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
        ElemetsRows(dg).Add(element, index)
        If HighLight Then
            ' Rows.Count - 1 is the row just appended, the same row as index.
            dg.Rows(dg.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' True only when every link holds: the parent is a db with auto diversity on sub-circuits, it
    ''' has PremisesSettings with DFApplicable set, and the element has a TypeElement that is
    ''' neither spare nor PFC. A parent that is not a db, or any Nothing along the way, gives False.
    ''' popLoad uses it to tag the diversity cell "(auto)".
    ''' </summary>
    Private Shared Function DiversityIsAuto(element As element) As Boolean
        Dim parentDb = TryCast(element.Parent, db)
        Return parentDb IsNot Nothing AndAlso parentDb.AutoDiversityOnSubCircuits AndAlso parentDb.PremisesSettings IsNot Nothing AndAlso
          parentDb.PremisesSettings.DFApplicable AndAlso element.TypeElement IsNot Nothing AndAlso Not element.TypeElement.IsSpare AndAlso Not element.TypeElement.IsPFC
    End Function

    ''' <summary>
    ''' Adds one load row of 22 cells; sub-boards (SubElectricalTable) later overwrite many of the
    ''' generic cells with board-level values.
    ''' </summary>
    Public Sub popLoad(dg As DataGridView, element As element, HighLight As Boolean, level As String)
        Dim r(21) As String

        r(0) = element.Name
        If element Is _headNode Then     'level 0
            r(1) = element.TextForCircuitDetailsGrids()
        Else
            r(1) = level & "_ " & element.TextForCircuitDetailsGrids
        End If


        r(1) = element.TextForCircuitDetailsGrids
        If element.IsActiveSaved Then
            r(2) = "Active"
        Else
            r(2) = "Off"
        End If
        ' Type description: boards and spares show "-", surge devices a fixed text; otherwise a
        ' VALVANIX lookup or the TypeElement description.
        If TypeOf element Is db OrElse TypeOf element Is spare Then
            r(3) = "-"
        ElseIf element.SPD Then
            r(3) = "Surge protection device"
        Else
            If _main.Options.LocalRegME() AndAlso element.valvanix_row IsNot Nothing Then
                ' Lookup by the row's load ID and the element type; no match gives "Undefined".
                Dim valvanixLoadtype As VALVANIXLoadType = GlobalData.getVALVANIXTypes.GetVALVANIXLoadType(element.valvanix_row.ID_Load, element.type)

                If valvanixLoadtype IsNot Nothing Then
                    r(3) = valvanixLoadtype.TreeText
                Else
                    r(3) = "Undefined"
                End If
            Else
                ' Any language code other than "_en" shows the Greek description.
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    r(3) = element.TypeElement.Description
                Else
                    r(3) = element.TypeElement.DescriptionGreek
                End If
            End If
        End If

        ' BESS elements show their per-point rating instead of watts and amps; both are rounded to
        ' two decimals.
        r(4) = Math.Round(If(element.IsBESS, element.BESSRatingWattsPerPoint(), element.watt), 2)
        r(5) = Math.Round(If(element.IsBESS, element.BESSRatingAmpsPerPoint(), element.getAmpsPerPoint), 2)
        r(6) = element._num.ToString
        r(7) = (Math.Round(element.pf, 2)).ToString
        r(8) = element.Harmonic & " %"


        ' Diversity cell for boards: a non-negative MotorEffectiveDF wins; predefined load
        ' (useDForPreDefineLoad = 1) or disallowed diversity shows "-".
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubElectricalTable Then
            Dim board = DirectCast(element, db)

            If board.MotorEffectiveDF >= 0.0R Then
                r(9) = board.MotorEffectiveDF.ToString
            ElseIf board.useDForPreDefineLoad = 1 OrElse Not board.AllowDiversity() Then
                r(9) = "-"
            Else
                ' A type 3 board lists all three phase factors, e.g. "0.8|0.7|0.9". Other boards
                ' pick one by colour (Sienna L1, Black L2, Gray L3); any other colour leaves the
                ' cell empty.
                If board.type = 3 Then
                    r(9) = board.DF_L1 & "|" & board.DF_L2 & "|" & board.DF_L3
                Else
                    If board.Color = Color.Sienna Then
                        r(9) = board.DF_L1
                    ElseIf board.Color = Color.Black Then
                        r(9) = board.DF_L2
                    ElseIf board.Color = Color.Gray Then
                        r(9) = board.DF_L3
                    End If
                End If
            End If
        Else
            ' Standby loads show "Standby" instead of a diversity factor.
            If element.IsStandBy Then
                r(9) = "Standby"
            Else
                If DiversityIsAuto(element) Then
                    r(9) = element.dfSaved.ToString() + " (auto)"
                Else
                    r(9) = element.dfSaved.ToString()
                End If
            End If

        End If
        If element.TotalCircuitLoad Then
            r(10) = "Yes"
        Else
            r(10) = "No"
        End If

        If element.NECContLoad Then
            r(11) = "Yes"
        Else
            r(11) = "No"
        End If

        r(12) = Math.Round(element.getWattsConnected / 1000, 2)
        ' Diversified current, e.g. Ib 10 with dfSaved 0.8 gives 8.
        r(13) = Math.Round(element.Ib * element.dfSaved, 2)
        r(14) = element.EqTag

        ' Default load-source text; only boards that allow spaces replace it below.
        r(15) = "-"
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubElectricalTable Then
            Dim el As db = DirectCast(element, db)

            ' Highest of the three phase power factors, rounded to four decimals.
            Dim pfMax As Double = Math.Round(Math.Max(el.PF_L1, Math.Max(el.PF_L2, el.PF_L3)), 4)

            r(3) = "-"
            ' With predefined loads, watts is the largest phase value of 1000 × load × PF, e.g. L1
            ' 2 at 0.9 gives 1800, L2 1 at 1.0 gives 1000, so 1800 is shown.
            r(4) = If(el.useDForPreDefineLoad = 1, Math.Round(Math.Max(1000.0 * el.PreDefineLoad_L1 * el.PreDefinePF_L1, Math.Max(1000.0 * el.PreDefineLoad_L2 * el.PreDefinePF_L2, 1000.0 * el.PreDefineLoad_L3 * el.PreDefinePF_L3)), 2), "-")
            ' Amps is the largest 1000 × load / VoltsPhase, e.g. 2 at 230 V gives 8.7. Being
            ' Double division, a zero VoltsPhase yields Infinity or NaN rather than an exception.
            r(5) = If(el.useDForPreDefineLoad = 1, Math.Round(Math.Max(1000.0 * el.PreDefineLoad_L1 / el.VoltsPhase, Math.Max(1000.0 * el.PreDefineLoad_L2 / el.VoltsPhase, 1000.0 * el.PreDefineLoad_L3 / el.VoltsPhase)), 2), "-")
            r(6) = "-"
            r(7) = pfMax
            r(8) = "-"
            r(ColCableID) = "-"
            r(11) = "-"
            r(12) = Math.Round(el.getTotalkWatts(1), 2)
            ' Board current is scaled by MotorEffectiveDF when that is non-negative; otherwise
            ' plain Ib.
            r(13) = Math.Round(If(el.MotorEffectiveDF >= 0.0R, el.Ib * el.MotorEffectiveDF, el.Ib), 2)
            If DirectCast(element, db).AllowSpaces() Then
                Dim spacesDb As db = DirectCast(element, db)
                ' Mode 0 is sub-circuits, 1 predefined, 2 load density; any other value keeps "-".
                If spacesDb.useDForPreDefineLoad = 0 Then
                    r(15) = "Sub-Circuits"
                ElseIf spacesDb.useDForPreDefineLoad = 1 Then
                    r(15) = "Predefined"
                ElseIf spacesDb.useDForPreDefineLoad = 2 Then
                    r(15) = "Load density"
                End If
            End If
        Else
            ' Kind "1000" surge devices blank all numeric cells; every kind "1000" element keeps
            ' "-" as load source.
            If element._kind = "1000" Then
                If element.SPD Then
                    r(4) = "-"
                    r(5) = "-"
                    r(6) = "-"
                    r(7) = "-"
                    r(8) = "-"
                    r(9) = "-"
                    r(ColCableID) = "-"
                    r(11) = "-"
                    r(11) = "-"
                    r(12) = "-"
                    r(13) = "-"
                End If

                r(15) = "-"
            End If
        End If

        ' Spare nodes show "-" for the exclude-from-checks flag; all others show Yes or No.
        r(CableIDIconSize) = If(element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare, "-", ElectricalOMCommon.Functions.BoolToYesNo(element.ExcludeFromChecks))
        r(ListButtonWidth) = element.DisplayOptionsText()
        ' A sub-board without PremisesSettings leaves this cell empty.
        r(18) = If(element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubElectricalTable, DirectCast(element, db).PremisesSettings?.PremisesTypeDescription, "-")
        ' Notes longer than 11 characters show the first 10 plus "..."; an 11-character note is
        ' shown whole, and Nothing shows empty.
        r(19) = If(element.Notes Is Nothing, "", If(element.Notes.Length > 11, element.Notes.Substring(0, 10) & "...", element.Notes))

        ' Fault level and 1 s RMS exist only for boards.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubElectricalTable Then
            r(20) = (TryCast(element, db)).BoardFaultLevel
            r(21) = (TryCast(element, db)).BoardRMS1s
        Else
            r(20) = "N/A"
            r(21) = "N/A"
        End If

        Dim index = dg.Rows.Add(r)
        dg.Rows(index).Cells(1).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
        ElemetsRows(dg).Add(element, index)

        If HighLight Then
            dg.Rows(dg.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen
        End If
    End Sub


    ''' <summary>
    ''' Adds one energy row: type, diversified kW, hours per day, consumption profile and yearly
    ''' kWh.
    ''' </summary>
    Public Sub popConsumption(dg As DataGridView, element As element, HighLight As Boolean, level As String)
        Dim r(6) As String

        r(0) = element.Name
        If element Is _headNode Then     'level 0
            r(1) = element.TextForCircuitDetailsGrids()
        Else
            r(1) = level & "_ " & element.TextForCircuitDetailsGrids
        End If

        r(1) = element.TextForCircuitDetailsGrids
        ' Boards show their kind description and total diversified kW from getTotalkWatts_DF(1).
        If TypeOf element Is db Then
            Dim el As db = DirectCast(element, db)
            r(2) = el.kind_description
            r(3) = Math.Round(el.getTotalkWatts_DF(1), 2)
        Else
            If element.SPD Then
                r(2) = "Surge protection device"
            Else
                If _main.Options.LocalRegME() AndAlso element.valvanix_row IsNot Nothing Then
                    Dim valvanixLoadtype As VALVANIXLoadType = GlobalData.getVALVANIXTypes.GetVALVANIXLoadType(element.valvanix_row.ID_Load, element.type)

                    If valvanixLoadtype IsNot Nothing Then
                        r(2) = valvanixLoadtype.TreeText
                    Else
                        r(2) = "Undefined"
                    End If
                Else
                    If Electrical2OMeditionFunctions.lang = "_en" Then
                        r(2) = element.TypeElement.Description
                    Else
                        r(2) = element.TypeElement.DescriptionGreek
                    End If
                End If
            End If

            ' Surge devices and spares count as 0 kW.
            If element.SPD Then
                r(3) = "0"
            Else
                If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
                    r(3) = "0"
                Else
                    ' Diversified watts as kW, e.g. 1500 W gives 1.5.
                    r(3) = (Math.Round(element.getWattsDiversified / 1000, 2))
                End If
            End If

        End If

        r(4) = "-"
        r(5) = "-"

        ' Only Load nodes have hours and a profile; a missing profile key, a Nothing key or no
        ' profile dictionary all fall back to the 365-day text.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Load Then
            r(4) = element.hDay
            r(5) = If(element.kWhProf IsNot Nothing AndAlso _main.ProjectData.ConsumptionProfiles IsNot Nothing AndAlso _main.ProjectData.ConsumptionProfiles.ContainsKey(element.kWhProf),
                _main.ProjectData.ConsumptionProfiles(element.kWhProf).DescriptionWithYearDayFactor,
                "Undefined (Days in year: 365)")
            ' Yearly kWh comes from getkWhYear using hours per day, diversified watts, the profile
            ' key and project data.
            r(6) = Math.Round(Functions.getkWhYear(element.hDay, element.getWattsDiversified, element.kWhProf, _main.ProjectData), 2)
        ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubElectricalTable Then
            ' Boards show their stored yearly total.
            r(6) = (TryCast(element, db)).TotalkWhYear
        Else
            r(6) = "-"
        End If

        ' Runs after the load branch, so kinds "1000" and "999" lose hours and profile text but
        ' keep any computed kWh in cell 6.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SubElectricalTable OrElse element._kind = "1000" OrElse element._kind = "999" Then
            r(4) = "-"
            r(5) = "-"
        End If

        Dim index = dg.Rows.Add(r)
        dg.Rows(index).Cells(1).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
        ElemetsRows(dg).Add(element, index)

        If HighLight Then
            dg.Rows(dg.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Adds one voltage-drop row: supply, circuit and total drop, limit, limit source, fire section
    ''' and voltages, then marks failures in red.
    ''' </summary>
    Public Sub popVD(dg As DataGridView, element As element, HighLight As Boolean, level As String)
        Dim r(11) As String
        Dim specificStandards As Boolean
        Dim VdropNoStandPer As Double

        r(0) = element.Name
        If element Is _headNode Then     'level 0
            r(1) = element.TextForCircuitDetailsGrids()
        Else
            r(1) = level & "_ " & element.TextForCircuitDetailsGrids
        End If

        r(1) = element.TextForCircuitDetailsGrids
        ' Defaults to the standard limit with 1.5 % as fallback; a db with VoltDropSetting 0 uses
        ' its own vold_drop_percentage instead.
        specificStandards = True
        VdropNoStandPer = 1.5
        If TypeOf element Is db Then
            If DirectCast(element, db).VoltDropSetting = 0 Then
                specificStandards = False
                VdropNoStandPer = DirectCast(element, db).vold_drop_percentage
            End If
        End If

        ' Type 1 phase-to-phase circuits use the combined figures; others pick the phase by
        ' colour, and any other colour leaves cells 2 to 4 empty.
        If element.type = 1 Then
            If element.IsPhPh Then
                r(2) = element.VD_SUPPLY_REPORT & " %"
                r(3) = element.VD_CIRCUIT_REPORT & " %"
                r(4) = element.VD_TOTAL_REPORT & " %"
            Else
                If element.Color = Color.Sienna Then
                    r(2) = element.VD_L1_SUPPLY_REPORT & " %"
                    r(3) = element.VD_L1_CIRCUIT_REPORT & " %"
                    r(4) = element.VD_L1_TOTAL_REPORT & " %"
                ElseIf element.Color = Color.Black Then
                    r(2) = element.VD_L2_SUPPLY_REPORT & " %"
                    r(3) = element.VD_L2_CIRCUIT_REPORT & " %"
                    r(4) = element.VD_L2_TOTAL_REPORT & " %"
                ElseIf element.Color = Color.Gray Then
                    r(2) = element.VD_L3_SUPPLY_REPORT & " %"
                    r(3) = element.VD_L3_CIRCUIT_REPORT & " %"
                    r(4) = element.VD_L3_TOTAL_REPORT & " %"
                End If
            End If
        Else

            ' Other types show the phase with the largest total; ties go to L1, then L2. E.g. L1
            ' 2.1, L2 3.0, L3 1.5 selects L2.
            If (element.VD_L1_TOTAL_REPORT >= element.VD_L2_TOTAL_REPORT And element.VD_L1_TOTAL_REPORT >= element.VD_L3_TOTAL_REPORT) Then
                r(2) = element.VD_L1_SUPPLY_REPORT & " %"
                r(3) = element.VD_L1_CIRCUIT_REPORT & " %"
                r(4) = element.VD_L1_TOTAL_REPORT & " %"
            ElseIf element.VD_L2_TOTAL_REPORT >= element.VD_L1_TOTAL_REPORT And element.VD_L2_TOTAL_REPORT >= element.VD_L3_TOTAL_REPORT Then
                r(2) = element.VD_L2_SUPPLY_REPORT & " %"
                r(3) = element.VD_L2_CIRCUIT_REPORT & " %"
                r(4) = element.VD_L2_TOTAL_REPORT & " %"
            ElseIf (element.VD_L3_TOTAL_REPORT >= element.VD_L1_TOTAL_REPORT And element.VD_L2_TOTAL_REPORT >= element.VD_L2_TOTAL_REPORT) Then
                r(2) = element.VD_L3_SUPPLY_REPORT & " %"
                r(3) = element.VD_L3_CIRCUIT_REPORT & " %"
                r(4) = element.VD_L3_TOTAL_REPORT & " %"
            End If
        End If

        ' The limit column shows the element's maxVoldDrop under standards, otherwise the board's
        ' own percentage.
        If specificStandards Then

            r(5) = element.maxVoldDrop & " %"
        Else
            r(5) = VdropNoStandPer & " %"
        End If

        ' "Yes" marks a board using its own percentage, "No" any other board, "N/A" non-boards.
        r(6) = "N/A"
        If TypeOf element Is db Then
            If DirectCast(element, db).VoltDropSetting = 0 Then
                r(6) = "Yes"
            Else
                r(6) = "No"
            End If
        End If

        ' Fire-rated length over total length, e.g. "5/40".
        r(7) = element.Lfire & "/" & element.length

        ' Fire voltage drop figures apply only when there is a fire-rated length.
        If element.Lfire > 0.0R Then
            r(8) = element.VDFirePer
            r(9) = element.VDFireLimit
        Else
            r(8) = "N/A"
            r(9) = "N/A"
        End If

        r(10) = element.getVoltsString
        r(11) = element.InfoVoltsLoadEnd

        Dim index = dg.Rows.Add(r)
        dg.Rows(index).Cells(1).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
        ElemetsRows(dg).Add(element, index)

        If HighLight Then
            dg.Rows(dg.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen
        End If

        ' Red marking needs a positive reported total on some phase. Under standards any phase
        ' error marks it; otherwise a board is also marked by VD_ERROR_Split.
        If element.VD_L1_TOTAL_REPORT > 0.0 OrElse element.VD_L2_TOTAL_REPORT > 0.0 OrElse element.VD_L3_TOTAL_REPORT > 0.0 Then
            If specificStandards Then
                If element.VD_L1_ERROR > 0 Or element.VD_L2_ERROR > 0 Or element.VD_L3_ERROR > 0 Then

                    With dg.Rows(dg.Rows.Count - 1)
                        .Cells(1).Style.ForeColor = Color.Red
                        .Cells(4).Style.ForeColor = Color.Red
                    End With
                End If
            Else
                If TypeOf element Is db Then
                    If DirectCast(element, db).VD_ERROR_Split > 0 OrElse (element.VD_L1_ERROR > 0 Or element.VD_L2_ERROR > 0 Or element.VD_L3_ERROR > 0) Then

                        With dg.Rows(dg.Rows.Count - 1)
                            .Cells(1).Style.ForeColor = Color.Red
                            .Cells(4).Style.ForeColor = Color.Red
                        End With
                    End If
                End If

            End If
        End If
        ' Checked separately: a fire-section drop above its limit reddens the name and the fire
        ' drop cell even when the normal drop passed.
        If element.Lfire > 0 AndAlso element.VDFirePer > element.VDFireLimit Then
            With dg.Rows(dg.Rows.Count - 1)
                .Cells(1).Style.ForeColor = Color.Red
                .Cells(8).Style.ForeColor = Color.Red
            End With
        End If

    End Sub


End Class
