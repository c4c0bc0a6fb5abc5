' Fills a DevExpress worksheet template for one board by replacing placeholder cells with text or
' numbers. Cells whose text begins with "&f" hold board-level values, and cells beginning with
' "&c" hold per-row values. FillReport fills every "&f" cell once, then records the "&c" cells of
' the template row. For each schedule record it writes that row, copies the template formatting
' onto it and inserts a new row below for the next record. The two mapper functions turn one code
' into a value, reading either the board's valvanix_row records or the elements of its tree, and
' Merge then joins cells vertically.
Imports ElectricalOM.VALVANIXFunctions.VALVANIX
Imports ElectricalOMCommon
Imports ElectricalOMCommon.SharedClass
Imports ElectricalOM.code
Imports ElectricalOM.Tree


Imports DevExpress.Spreadsheet

Module valvanix_schedules_functions
    ''' <summary>
    ''' A zero becomes an empty string, so zero point totals leave a blank cell; any other value,
    ''' negative included, becomes its digits, e.g. 5 gives "5" and -3 gives "-3".
    ''' </summary>
    Public Function IntOrEmtpy(int As Integer) As String
        If int = 0 Then
            Return ""
        Else
            Return int.ToString()
        End If
    End Function

    ''' <summary>
    ''' Maps one placeholder code to text for the VALVANIX_DB_SCHEDULE template. &amp;f codes read only
    ''' DB, so r may be Nothing for them. &amp;c codes read r.
    ''' </summary>
    Public Function mapValueVALVANIX_Load_Schedule(DB As db, r As valvanix_row, cell_code As String) As String
        ' Codes are matched by prefix, case-sensitively and in this order, so a template must
        ' spell them as here: this mapper uses "&f_Location", the other one "&f_location". A
        ' trailing underscore keeps numbered codes apart: "&c_P10_" does not start with "&c_P1_",
        ' so it reaches its own branch.
        If cell_code.StartsWith("&f_Location") Then
            Return DB.Valvanix_DB_Schedule.Location
        ElseIf cell_code.StartsWith("&f_Project") Then
            Return DB.Valvanix_DB_Schedule.Project
        ElseIf cell_code.StartsWith("&f_office") Then
            Return DB.Valvanix_DB_Schedule.Office
        ElseIf cell_code.StartsWith("&f_DBNo") Then
            Return DB.Valvanix_DB_Schedule.DBNO
        ElseIf cell_code.StartsWith("&f_FEDFrom") Then
            Return DB.Valvanix_DB_Schedule.FedFrom
        ElseIf cell_code.StartsWith("&c_SLNO") Then
            ' The &c fields are the ones valvanix_row.Fix writes when it places the row.
            Return r.SLNO
        ElseIf cell_code.StartsWith("&f_CableSize") Then
            Return DB.Valvanix_DB_Schedule.CableSize

        ElseIf cell_code.StartsWith("&f_Abbreviations") Then
            Return DB.Valvanix_DB_Schedule.Abbreviations

        ElseIf cell_code = "&c_RatingIncomer" Then
            ' One incomer line covers the whole board. With an isolating switch rated 63, a
            ' single-phase board gives "63A SPN ISOLATOR" and any other board type gives "63A TPN
            ' ISOLATOR"; without a switch the cell is blank. This code is matched exactly, not by
            ' prefix.
            If DB.use_isolating_switch Then
                If DB.type = TypeEnum.SinglePhase Then
                    Return DB.isolating_switch_ampare & "A SPN ISOLATOR"
                Else
                    Return DB.isolating_switch_ampare & "A TPN ISOLATOR"
                End If
            End If
            Return ""
        ElseIf cell_code = "&c_ELCB" Then
            ' Fix sets ELCB to the description of the circuit's parent board when that parent is a
            ' db, otherwise blank; FillReport later merges runs of rows that share one parent.
            Return r.ELCB
        ElseIf cell_code.StartsWith("&c_CIRNO") Then
            ' Fix writes the circuit number with its phase letter on a three-phase board, e.g.
            ' circuit 3 on phase Y gives "3Y", and the bare "3" on a single-phase board.
            Return r.CIRNO
        ElseIf cell_code.StartsWith("&c_MCB") Then
            ' Fix writes the rating with an A suffix, e.g. 32 gives "32A", or blank when Inn is
            ' not above zero.
            Return r.MCB
        ElseIf cell_code.StartsWith("&c_CCT") Then
            Return r.CCT
        ElseIf cell_code.StartsWith("&c_ECC") Then
            ' EEC holds the cpc size with an "mm²" suffix as Fix sets it.
            Return r.EEC
        ElseIf cell_code.StartsWith("&c_ROOM") Then
            Return r.ROOM
        ElseIf cell_code.StartsWith("&c_P1_") Then
            Return r.P1
        ElseIf cell_code.StartsWith("&c_P2_") Then
            Return r.P2
        ElseIf cell_code.StartsWith("&c_P3_") Then
            Return r.P3
        ElseIf cell_code.StartsWith("&c_P4_") Then
            Return r.P4
        ElseIf cell_code.StartsWith("&c_P5_") Then
            Return r.P5
        ElseIf cell_code.StartsWith("&c_P6_") Then
            Return r.P6
        ElseIf cell_code.StartsWith("&c_P7_") Then
            Return r.P7
        ElseIf cell_code.StartsWith("&c_P8_") Then
            Return r.P8
        ElseIf cell_code.StartsWith("&c_P9_") Then
            Return r.P9
        ElseIf cell_code.StartsWith("&c_P10_") Then
            Return r.P10
        ElseIf cell_code.StartsWith("&c_P11_") Then
            Return r.P11
        ElseIf cell_code.StartsWith("&c_P12_") Then
            Return r.P12
        ElseIf cell_code.StartsWith("&c_P13_") Then
            Return r.P13
        ElseIf cell_code.StartsWith("&c_P14_") Then
            Return r.P14
        ElseIf cell_code.StartsWith("&c_WUNIT") Then
            ' Watts per point as Fix rounds it: the row's watts divided by the point count,
            ' floored at 1. So 600 W on 6 points gives "100", and a circuit with 0 points shows
            ' its full watts.
            Return r.WattUnit
        ElseIf cell_code.StartsWith("&c_R_") Then
            ' Fix fills only the field matching the row's phase and blanks the other two, so each
            ' row shows its watts in just one of the R, Y and B columns.
            Return r.WATTSR
        ElseIf cell_code.StartsWith("&c_Y_") Then
            Return r.WATTSY
        ElseIf cell_code.StartsWith("&c_B_") Then
            Return r.WATTSB
        ElseIf cell_code.StartsWith("&c_REMARKS") Then
            Return r.RemarksDescription
        ElseIf cell_code.StartsWith("&f_A1_") Then
            Return DB.Valvanix_DB_Schedule.A1
        ElseIf cell_code.StartsWith("&f_A2_") Then
            Return DB.Valvanix_DB_Schedule.A2
        ElseIf cell_code.StartsWith("&f_A3_") Then
            Return DB.Valvanix_DB_Schedule.A3
        ElseIf cell_code.StartsWith("&f_A4_") Then
            Return DB.Valvanix_DB_Schedule.A4
        ElseIf cell_code.StartsWith("&f_A5_") Then
            Return DB.Valvanix_DB_Schedule.A5
        ElseIf cell_code.StartsWith("&f_A6_") Then
            Return DB.Valvanix_DB_Schedule.A6
        ElseIf cell_code.StartsWith("&f_A7_") Then
            Return DB.Valvanix_DB_Schedule.A7
        ElseIf cell_code.StartsWith("&f_A8_") Then
            Return DB.Valvanix_DB_Schedule.A8
        ElseIf cell_code.StartsWith("&f_A9_") Then
            Return DB.Valvanix_DB_Schedule.A9
        ElseIf cell_code.StartsWith("&f_A10_") Then
            Return DB.Valvanix_DB_Schedule.A10
        ElseIf cell_code.StartsWith("&f_A11_") Then
            Return DB.Valvanix_DB_Schedule.A11
        ElseIf cell_code.StartsWith("&f_A12_") Then
            Return DB.Valvanix_DB_Schedule.A12
        ElseIf cell_code.StartsWith("&f_A13_") Then
            Return DB.Valvanix_DB_Schedule.A13
        ElseIf cell_code.StartsWith("&f_A14_") Then
            Return DB.Valvanix_DB_Schedule.A14
        ElseIf cell_code.StartsWith("&f_TA1_") Then
            ' Point totals are integers, and IntOrEmtpy leaves a zero total blank instead of
            ' writing 0.
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA1)
        ElseIf cell_code.StartsWith("&f_TA2_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA2)
        ElseIf cell_code.StartsWith("&f_TA3_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA3)
        ElseIf cell_code.StartsWith("&f_TA4_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA4)
        ElseIf cell_code.StartsWith("&f_TA5_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA5)
        ElseIf cell_code.StartsWith("&f_TA6_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA6)
        ElseIf cell_code.StartsWith("&f_TA7_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA7)
        ElseIf cell_code.StartsWith("&f_TA8_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA8)
        ElseIf cell_code.StartsWith("&f_TA9_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA9)
        ElseIf cell_code.StartsWith("&f_TA10_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA10)
        ElseIf cell_code.StartsWith("&f_TA11_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA11)
        ElseIf cell_code.StartsWith("&f_TA12_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA12)
        ElseIf cell_code.StartsWith("&f_TA13_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA13)
        ElseIf cell_code.StartsWith("&f_TA14_") Then
            Return IntOrEmtpy(DB.Valvanix_DB_Schedule.TA14)
        ElseIf cell_code.StartsWith("&f_TR_") Then
            ' These are watts as Valvanix_DB_Schedule.Fill stores them (1000 times the board's
            ' kW), turned into text unrounded. The trailing underscore keeps "&f_TRYB" out of this
            ' branch.
            Return DB.Valvanix_DB_Schedule.TR
        ElseIf cell_code.StartsWith("&f_TY_") Then
            Return DB.Valvanix_DB_Schedule.TY
        ElseIf cell_code.StartsWith("&f_TB_") Then
            Return DB.Valvanix_DB_Schedule.TB
        ElseIf cell_code.StartsWith("&f_TRYB") Then
            Return DB.Valvanix_DB_Schedule.TRYB
        ElseIf cell_code.StartsWith("&f_phase") Then
            ' Any board type other than SinglePhase is labelled "(3-Phase)".
            If DB.type = TypeEnum.SinglePhase Then
                Return "(1-Phase)"
            Else
                Return "(3-Phase)"
            End If
        Else
            ' An unknown code gives an empty string, which blanks the cell.
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Selects the template layout: which mapper FillReport calls and whether Merge does anything.
    ''' </summary>
    Public Enum EnumVALVANIXExcelTemplateType
        ''' <summary>
        ''' With None, FillReport calls neither mapper, so every "&amp;f" cell is set to an empty
        ''' string, and it writes no rows because no element list is chosen.
        ''' </summary>
        None = -1
        VALVANIX_DB_SCHEDULE = 0
        MDBs_and_SMDBs_schedule = 1
    End Enum

    ''' <summary>
    ''' Maps a placeholder for the MDB/SMDB schedule, where r is one element of the board's tree: a
    ''' sub-board, a circuit or a spare. Numbers reach the String result through implicit
    ''' conversion. Codes are matched by prefix in the order written, so "&amp;f_ph" also answers
    ''' any longer code beginning with those letters.
    ''' </summary>
    Public Function mapValueVALVANIX_DB_Schedule(db As db, r As element, cell_code As String) As String
        If cell_code.StartsWith("&f_location") Then
            Return db.Valvanix_DB_Schedule.Location
        ElseIf cell_code.StartsWith("&f_project") Then
            Return db.Valvanix_DB_Schedule.Project
        ElseIf cell_code.StartsWith("&f_title") Then
            Return db.Valvanix_DB_Schedule.title
        ElseIf cell_code.StartsWith("&f_office") Then
            Return db.Valvanix_DB_Schedule.Office

        ElseIf cell_code.StartsWith("&f_ACB_ISOL") Then
            ' Boards whose parent is a supply node are labelled "ACB"; all others are labelled
            ' "ISOL".
            If TypeOf db.Parent Is supply Then
                Return "ACB"
            Else
                Return "ISOL"
            End If
        ElseIf cell_code.StartsWith("&f_isolator") Then
            ' The incomer device's rating takes precedence over the isolating switch; with
            ' neither, the cell is blank.
            If db.useIncomerSC Then
                Return db.IncomerInn

            ElseIf db.use_isolating_switch Then
                Return db.isolating_switch_ampare
            End If
            Return ""

        ElseIf cell_code.StartsWith("&c_isolator") Then
            ' A spare occupied by a switchboard reports that board's device rating when the board
            ' uses a protective device. An empty spare, or an element without useCPD, gives blank.
            If TypeOf r Is spare Then
                Dim spare As spare = r
                If spare.OccupiedBySwitchboard AndAlso DirectCast(r, spare).Switchboard.Treenode.useCPD Then
                    Return DirectCast(r, spare).Switchboard.Treenode.DeviceInSC.Rating
                End If
            Else
                Dim element As element = r
                If element.useCPD Then
                    Return element.Inn
                End If
            End If
            Return ""
        ElseIf cell_code.StartsWith("&f_ka") Then
            Return db.protection_KA
        ElseIf cell_code.StartsWith("&c_ka") Then
            ' A spare not occupied by a switchboard leaves this branch without a value and reaches
            ' the final Return "", so its cell is blank.
            If TypeOf r Is spare Then
                Dim spare As spare = r
                If spare.OccupiedBySwitchboard Then
                    Return DirectCast(r, spare).Switchboard.Treenode.protection_KA
                End If
            Else
                Return r.protection_KA
            End If
        ElseIf cell_code.StartsWith("&f_elcb") Then
            ' The incomer device's RCD sensitivity under the incomer settings is used only when
            ' above zero. Otherwise, with an earth incomer, IncomerIDn_RCD is shown.
            If db.useIncomerSC AndAlso db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer) > 0 Then
                Return db.DeviceInIncomerSC.IDn_RCD(db.DeviceSettingsIncomer)
            ElseIf db.useIncomerEarth Then
                Return db.IncomerIDn_RCD
            End If
            Return ""

        ElseIf cell_code.StartsWith("&c_elcb") Then
            ' Rows follow the same rule as the board: the device's RCD value when positive, else
            ' IDn_RCD when use_rcd is on. A spare reports the switchboard that occupies it.
            If TypeOf r Is spare Then
                Dim spare As spare = r

                If spare.OccupiedBySwitchboard Then
                    Dim db_tmp As db = DirectCast(r, spare).Switchboard.Treenode
                    If db_tmp.useCPD AndAlso db_tmp.DeviceInSC.IDn_RCD(db_tmp.DeviceSettings) > 0 Then
                        Return db_tmp.DeviceInSC.IDn_RCD(db_tmp.DeviceSettings)
                    ElseIf db_tmp.use_rcd Then
                        Return db_tmp.IDn_RCD
                    End If
                End If
            Else
                Dim element As element = r
                If element.useCPD AndAlso element.DeviceInSC.IDn_RCD(element.DeviceSettings) > 0 Then
                    Return element.DeviceInSC.IDn_RCD(element.DeviceSettings)
                ElseIf element.use_rcd Then
                    Return element.IDn_RCD
                End If
            End If

            Return ""

        ElseIf cell_code.StartsWith("&f_ph") Then
            If db.type = TypeEnum.SinglePhase Then
                Return "SP"
            Else
                Return "TP"
            End If
        ElseIf cell_code.StartsWith("&c_ph") Then
            ' Each row's own type decides SP or TP, independent of the board's type.
            If r.type = TypeEnum.SinglePhase Then
                Return "SP"
            Else
                Return "TP"
            End If
        ElseIf cell_code.StartsWith("&f_panel_reference") Then
            Return db.PreficForSchedules
        ElseIf cell_code.StartsWith("&f_from") Then
            Return db.Valvanix_DB_Schedule.FedFrom
        ElseIf cell_code.StartsWith("&f_DB") Then
            Return db.PreficForSchedules
        ElseIf cell_code.StartsWith("&c_No_DB") Then
            ' Builds the way label; a row on a split board gets the board's next_way and a dot in
            ' front. Parent next_way 2, row next_way 5 and prefix "DB1" give "2.5) DB1", and an
            ' empty spare gives "2.5) empty". An occupied spare uses the occupying board's
            ' auto_node_way and adds " - Open Switch)".
            Dim str As String = ""
            Dim parentDB As db = r.Parent
            If parentDB.isSplitDB Then
                str = parentDB.next_way & "."
            End If

            If TypeOf r Is spare AndAlso CType(r, spare).OccupiedBySwitchboard Then
                Return str & DirectCast(r, spare).Switchboard.Treenode.auto_node_way & " - Open Switch) " & DirectCast(r, spare).Switchboard.Treenode.PreficForSchedules
            ElseIf TypeOf r Is spare Then
                Return str & r.next_way & ") empty"
            Else
                Return str & r.next_way & ") " & r.PreficForSchedules
            End If
        ElseIf cell_code.StartsWith("&f_length") Then
            If db.HideConductor Then
                Return ""
            End If
            ' The board's length goes through element.ReportLength and is rounded to two decimals,
            ' e.g. 12.347 gives 12.35.
            Return Math.Round(element.ReportLength(db.length), 2)
        ElseIf cell_code.StartsWith("&c_length") Then
            ' Rows whose TypeElement is a spare get no cable details. A spare holding a
            ' switchboard shows that board's cable unless that board hides its conductor, and a db
            ' that hides its conductor is blank. Every other element shows its own value; the
            ' &c_cores, &c_type, &c_s1 and &c_s2 branches below follow the same rule.
            If r.TypeElement.IsSpare Then
                Return ""
            End If

            If TypeOf r Is spare AndAlso CType(r, spare).OccupiedBySwitchboard Then
                If Not CType(DirectCast(r, spare).Switchboard.Treenode, db).HideConductor Then
                    Return Math.Round(element.ReportLength(CType(DirectCast(r, spare).Switchboard.Treenode, db).length), 2)
                Else
                    Return ""
                End If
            ElseIf TypeOf r Is db AndAlso CType(r, db).HideConductor Then
                Return ""
            Else
                Return Math.Round(element.ReportLength(r.length), 2)
            End If
        ElseIf (cell_code.StartsWith("&c_load1") OrElse cell_code.StartsWith("&c_load2") OrElse cell_code.StartsWith("&c_load3")) AndAlso r.IsPhPh Then
            Dim l As Integer = cell_code.Substring(7, 1)

            Dim hasL As Boolean
            If l = 2 Then
                hasL = r.PhPhHasL2()
            ElseIf l = 1 Then
                hasL = r.PhPhHasL1()
            Else
                hasL = r.PhPhHasL3()
            End If

            ' A phase-to-phase circuit not connected to line l reports 0 for that line.
            If Not hasL Then
                Return 0
            End If
            If TypeOf r Is db Then
                If l = 2 Then
                    Return r.getTotalkWatts_Connected_L2(1)
                ElseIf l = 1 Then
                    Return r.getTotalkWatts_Connected_L1(1)
                Else
                    Return r.getTotalkWatts_Connected_L3(1)
                End If
            Else
                ' Elements whose kind is "999" get a blank load instead of a number; the same
                ' check recurs in each load branch below.
                If r.kind = "999" Then

                    Return ""
                End If
                ' Other phase-to-phase elements pass their connected watts in kW (2400 W as 2.4)
                ' to LLWattsOnLine together with the line number.
                Return r.LLWattsOnLine((r.getWattsConnected() / 1000), l)
            End If

        ElseIf cell_code.StartsWith("&c_load1") Then
            If TypeOf r Is db Then
                ' A board reports its connected kW on this line when it is three-phase, or
                ' single-phase with Color Sienna; otherwise it reports 0.
                If r.type = TypeEnum.ThreePhase OrElse (r.type = TypeEnum.SinglePhase AndAlso r.Color = Color.Sienna) Then
                    Return r.getTotalkWatts_Connected_L1(1)
                Else
                    Return 0
                End If
            Else
                If r.kind = "999" Then
                    Return ""
                End If
                ' A single-phase circuit counts wholly on the line its Color names: Sienna for L1,
                ' Black for L2 and Gray for L3. A three-phase circuit is split evenly, so 6000 W
                ' shows 2 kW on each line, and any other case shows 0.
                If r.type = TypeEnum.SinglePhase AndAlso r.Color = Color.Sienna Then
                    Return (r.getWattsConnected() / 1000)
                ElseIf r.type = TypeEnum.ThreePhase Then
                    Return ((r.getWattsConnected() / 3) / 1000)
                Else
                    Return 0
                End If
            End If
        ElseIf cell_code.StartsWith("&c_load2") Then
            If TypeOf r Is db Then
                ' L2 applies the L1 rules with Color Black in place of Sienna.
                If r.type = TypeEnum.ThreePhase OrElse (r.type = TypeEnum.SinglePhase AndAlso r.Color = Color.Black) Then
                    Return r.getTotalkWatts_Connected_L2(1)
                Else
                    Return 0
                End If
            Else
                If r.kind = "999" Then


                    Return ""

                End If
                If r.type = TypeEnum.SinglePhase AndAlso r.Color = Color.Black Then
                    Return (r.getWattsConnected() / 1000)
                ElseIf r.type = TypeEnum.ThreePhase Then
                    Return ((r.getWattsConnected() / 3) / 1000)
                Else
                    Return 0
                End If
            End If
        ElseIf cell_code.StartsWith("&c_load3") Then
            If TypeOf r Is db Then
                ' L3 applies the same rules with Color Gray.
                If r.type = TypeEnum.ThreePhase OrElse (r.type = TypeEnum.SinglePhase AndAlso r.Color = Color.Gray) Then
                    Return r.getTotalkWatts_Connected_L3(1)
                Else
                    Return 0
                End If
            Else
                If r.kind = "999" Then


                    Return ""
                End If
                If r.type = TypeEnum.SinglePhase AndAlso r.Color = Color.Gray Then
                    Return (r.getWattsConnected() / 1000)
                ElseIf r.type = TypeEnum.ThreePhase Then
                    Return ((r.getWattsConnected() / 3) / 1000)
                Else
                    Return 0
                End If
            End If
        ElseIf cell_code.StartsWith("&c_load_total") Then
            If TypeOf r Is db Then
                Return r.getTotalkWatts_Connected(1)
            Else
                If r.kind = "999" Then
                    Return ""
                End If
                ' Only the non-board total is rounded here, to two decimals: 1234 W gives 1.23 kW.
                Return Math.Round((r.getWattsConnected() / 1000), 2)
            End If
        ElseIf cell_code.StartsWith("&f_CableSize") Then
            Return db.Valvanix_DB_Schedule.CableSize
        ElseIf cell_code = "&c_RatingIncomer" Then
            If db.use_isolating_switch Then
                If db.type = TypeEnum.SinglePhase Then
                    Return db.isolating_switch_ampare & "A SPN ISOLATOR"
                Else
                    Return db.isolating_switch_ampare & "A TPN ISOLATOR"
                End If
            End If
            Return ""

        ElseIf cell_code.StartsWith("&f_load1") Then
            ' Fill stores TR, TY and TB as 1000 times the board's kW per line, so dividing by 1000
            ' brings them back to kW; TR 4500 gives 4.5.
            Return db.Valvanix_DB_Schedule.TR / 1000
        ElseIf cell_code.StartsWith("&f_load2") Then
            Return db.Valvanix_DB_Schedule.TY / 1000
        ElseIf cell_code.StartsWith("&f_load3") Then
            Return db.Valvanix_DB_Schedule.TB / 1000
        ElseIf cell_code.StartsWith("&f_load_total0") Then
            Return db.Valvanix_DB_Schedule.TRYB / 1000
        ElseIf cell_code.StartsWith("&f_load_total1") Then
            Return db.Valvanix_DB_Schedule.TRYB / 1000
        ElseIf cell_code.StartsWith("&f_load_total2") Then
            Return db.Valvanix_DB_Schedule.TRYB / 1000
        ElseIf cell_code.StartsWith("&f_max_demand") Then
            ' MaxDemand is the board's diversified watts from Fill. DemandFactor is that value
            ' over connected watts, rounded to two places, or 1 when nothing is connected; 3000 of
            ' 4000 W gives 0.75.
            Return db.Valvanix_DB_Schedule.MaxDemand
        ElseIf cell_code.StartsWith("&f_demand_factor") Then
            Return db.Valvanix_DB_Schedule.DemandFactor
        ElseIf cell_code.StartsWith("&f_cores") Then
            ' A board that hides its conductor leaves each &f cable cell blank: length, cores,
            ' type, s1 and s2.
            If db.HideConductor Then
                Return ""
            End If
            Return db.getNumOfCoresVALVANIX
        ElseIf cell_code.StartsWith("&c_cores") Then
            If r.TypeElement.IsSpare Then
                Return ""
            End If

            If TypeOf r Is spare AndAlso CType(r, spare).OccupiedBySwitchboard Then
                If Not CType(DirectCast(r, spare).Switchboard.Treenode, db).HideConductor Then
                    Return CType(DirectCast(r, spare).Switchboard.Treenode, db).getNumOfCoresVALVANIX
                Else
                    Return ""
                End If
            ElseIf TypeOf r Is db AndAlso CType(r, db).HideConductor Then
                Return ""
            Else
                Return r.getNumOfCoresVALVANIX
            End If
        ElseIf cell_code.StartsWith("&f_type") Then
            If db.HideConductor Then
                Return ""
            End If
            Return db.getCableTypeVALVANIX
        ElseIf cell_code.StartsWith("&c_type") Then
            If r.TypeElement.IsSpare Then
                Return ""
            End If

            If TypeOf r Is spare AndAlso CType(r, spare).OccupiedBySwitchboard Then
                If Not CType(DirectCast(r, spare).Switchboard.Treenode, db).HideConductor Then
                    Return CType(DirectCast(r, spare).Switchboard.Treenode, db).getCableTypeVALVANIX
                Else
                    Return ""
                End If
            ElseIf TypeOf r Is db AndAlso CType(r, db).HideConductor Then
                Return ""
            Else
                Return r.getCableTypeVALVANIX
            End If

        ElseIf cell_code.StartsWith("&f_s1") Then
            If db.HideConductor Then
                Return ""
            End If
            Return db.s1
        ElseIf cell_code.StartsWith("&c_s1") Then
            If r.TypeElement.IsSpare Then
                Return ""
            End If

            If TypeOf r Is spare AndAlso CType(r, spare).OccupiedBySwitchboard Then
                If Not CType(DirectCast(r, spare).Switchboard.Treenode, db).HideConductor Then
                    Return CType(DirectCast(r, spare).Switchboard.Treenode, db).s1
                Else
                    Return ""
                End If
            ElseIf TypeOf r Is db AndAlso CType(r, db).HideConductor Then
                Return ""
            Else
                Return r.s1
            End If

        ElseIf cell_code.StartsWith("&f_s2") Then
            If db.HideConductor Then
                Return ""
            End If
            Return db.getECCforVALVANIX
        ElseIf cell_code.StartsWith("&c_s2") Then
            If r.TypeElement.IsSpare Then
                Return ""
            End If

            If TypeOf r Is spare AndAlso CType(r, spare).OccupiedBySwitchboard Then
                If Not CType(DirectCast(r, spare).Switchboard.Treenode, db).HideConductor Then
                    Return CType(DirectCast(r, spare).Switchboard.Treenode, db).getECCforVALVANIX
                Else
                    Return ""
                End If
            ElseIf TypeOf r Is db AndAlso CType(r, db).HideConductor Then
                Return ""
            Else
                Return r.getECCforVALVANIX
            End If
        End If
        ' Unmatched codes, and branches that fall through without a value, give an empty cell.
        Return ""
    End Function

    ''' <summary>
    ''' Fills the worksheet in place from the template it already holds. The &amp;f pass runs before
    ''' any row is inserted, so positions read from the used range are still the template's. The
    ''' &amp;c pass then collects placeholder positions once and reuses them for every record,
    ''' shifted down by offset.
    ''' </summary>
    Friend Sub FillReport(DB As db, type As EnumVALVANIXExcelTemplateType, ws As Worksheet)
        PDimportFunctions.SetWaitFormText(DB.Description)
        Dim RowIndex As Integer
        Dim range As CellRange = ws.GetUsedRange()
        For j As Integer = 0 To range.RowCount - 1
            For k As Integer = 0 To range.ColumnCount - 1
                Dim c As Cell = range(j, k)

                ' Header and footer cells are filled once, with r set to Nothing because no row is
                ' involved.
                If CType(c, CellRange).Value.ToString().StartsWith("&f") Then
                    Dim v As String = ""
                    If type = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE Then
                        v = mapValueVALVANIX_Load_Schedule(DB, Nothing, CType(c, CellRange).Value.ToString)
                    ElseIf type = EnumVALVANIXExcelTemplateType.MDBs_and_SMDBs_schedule Then
                        v = mapValueVALVANIX_DB_Schedule(DB, Nothing, CType(c, CellRange).Value.ToString)
                    End If


                    ' Numeric text is stored as a number so the sheet can calculate with it, e.g.
                    ' "2.5" becomes 2.5; empty or non-numeric text, and Nothing, are stored as
                    ' given.
                    If v IsNot Nothing AndAlso v.Length > 0 AndAlso IsNumeric(v) Then
                        CType(c, CellRange).Value = CDbl(v)
                    Else
                        CType(c, CellRange).Value = v
                    End If
                End If
            Next
        Next

        ' Column and starting row of the incomer and ELCB cells, used by the vertical merges
        ' during and after the fill.
        Dim indexMergeForCB As Integer = 0
        Dim indexColumnMergeForCB As Integer = 0
        Dim indexMergeForELCB As Integer = 0
        Dim indexColumnMergeForELCB As Integer = 0
        ' Parent board of the current run of rows whose circuits hang under a board other than DB;
        ' it is Nothing when no run is open.
        Dim ElcbMerge As db = Nothing
        ' Each entry is {template row, column, code, template cell}; the cell is kept so its
        ' formatting can be copied onto every written row.
        Dim placeholderCells As New List(Of Object())
        For j As Integer = 0 To range.RowCount - 1
            For k As Integer = 0 To range.ColumnCount - 1
                Dim c As Cell = range(j, k)

                If CType(c, CellRange).Value.ToString().StartsWith("&c") Then
                    placeholderCells.Add({j, k, CType(c, CellRange).Value.ToString(), c})

                    If type = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE Then
                        If CType(c, CellRange).Value.ToString = "&c_RatingIncomer" Then
                            indexMergeForCB = j
                            indexColumnMergeForCB = k
                        End If
                        If CType(c, CellRange).Value.ToString = "&c_ELCB" Then
                            indexMergeForELCB = j
                            indexColumnMergeForELCB = k
                        End If
                    End If

                End If
            Next
        Next
        ' offset counts the rows inserted so far, so record n writes to the template row plus n.
        ' RowCount counts the rows inserted since the current ELCB run began.
        Dim offset As Integer = 0
        Dim RowCount As Integer = 0
        ' Declared as Object so the loop, Count and the index call below bind late and work for
        ' both the valvanix_row list and the tree-node list.
        Dim elements As Object = Nothing
        If type = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE Then
            elements = DB.Valvanix_DB_Schedule.Rows
        ElseIf type = EnumVALVANIXExcelTemplateType.MDBs_and_SMDBs_schedule Then
            ' The MDB/SMDB schedule lists the nodes that SetNodes collects from DB, leaving out
            ' split boards.
            Dim splitBoards As New List(Of element)
            Dim nodes As New List(Of ElectricalOMCommon.Tree.TreeNode)
            db.SetNodes(DB, nodes, True, Nothing)
            For Each node As element In nodes
                If TypeOf node Is db AndAlso CType(node, db).isSplitDB Then
                    splitBoards.Add(node)
                End If
            Next
            ' Removal runs in a separate loop because removing from nodes while a For Each
            ' enumerates it would throw.
            For Each r2 As element In splitBoards
                nodes.Remove(r2)
            Next

            elements = nodes
        End If

        If elements IsNot Nothing Then
            For Each row In elements
                For Each o In placeholderCells
                    Dim cell As Cell = o(3)
                    ' Target cell for this record: the placeholder's template row moved down by
                    ' the number of rows inserted so far.
                    Dim c As Cell = range(o(0) + offset, o(1))
                    ' Kept so the next record's row can be inserted directly below this one.
                    RowIndex = c.RowIndex
                    Dim v As String = ""
                    If type = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE Then
                        v = mapValueVALVANIX_Load_Schedule(DB, row, o(2))
                        ' Only the first row carries the incomer text, because the incomer column
                        ' is merged over all rows at the end and a merged range shows its top-left
                        ' value.
                        If o(2) = "&c_RatingIncomer" AndAlso offset > 0 Then
                            v = ""
                        End If
                        ' Groups consecutive rows by their circuit's parent board. A row under
                        ' another board opens a run, or merges the finished run and opens a new
                        ' one when the parent changes; a row directly on DB closes any open run.
                        ' At the first row of the next run, RowCount - 1 is the run's length less
                        ' one, so a two-row run gives 1 and merges two cells.
                        If o(2) = "&c_ELCB" Then
                            If CType(row, valvanix_row)._element.Parent IsNot DB Then
                                If ElcbMerge Is Nothing Then
                                    ElcbMerge = CType(row, valvanix_row)._element.Parent
                                    indexMergeForELCB = o(0) + offset
                                    RowCount = 0
                                Else
                                    If CType(row, valvanix_row)._element.Parent IsNot ElcbMerge Then
                                        Merge(ws, type, indexMergeForELCB, indexColumnMergeForELCB, "&c_ELCB", ElcbMerge, RowCount - 1)

                                        ElcbMerge = CType(row, valvanix_row)._element.Parent
                                        indexMergeForELCB = o(0) + offset
                                        RowCount = 0
                                    End If
                                End If
                            Else
                                If ElcbMerge IsNot Nothing Then
                                    Merge(ws, type, indexMergeForELCB, indexColumnMergeForELCB, "&c_ELCB", ElcbMerge, RowCount - 1)
                                End If
                                ElcbMerge = Nothing
                                indexMergeForELCB = o(0) + offset
                                RowCount = 0
                            End If
                        End If
                    ElseIf type = EnumVALVANIXExcelTemplateType.MDBs_and_SMDBs_schedule Then
                        v = mapValueVALVANIX_DB_Schedule(DB, row, o(2))
                    End If

                    If v IsNot Nothing AndAlso v.Length > 0 AndAlso IsNumeric(v) Then
                        CType(c, CellRange).Value = CDbl(v)
                    Else
                        CType(c, CellRange).Value = v
                    End If

                    ' Copies font, fill, alignment and borders from the template cell so each
                    ' written row looks like the template row, whatever format the inserted row
                    ' took.
                    Dim templateFont As SpreadsheetFont = CType(cell, Formatting).Font
                    Dim targetFont As SpreadsheetFont = CType(c, Formatting).Font
                    targetFont.Name = templateFont.Name
                    targetFont.Size = templateFont.Size
                    targetFont.Color = templateFont.Color
                    targetFont.Bold = templateFont.Bold
                    targetFont.UnderlineType = templateFont.UnderlineType
                    CType(c, CellRange).FillColor = CType(cell, CellRange).FillColor

                    CType(c, Formatting).Alignment.Horizontal = CType(cell, Formatting).Alignment.Horizontal
                    CType(c, Formatting).Alignment.Vertical = CType(cell, Formatting).Alignment.Vertical
                    CType(c, Formatting).Alignment.Indent = CType(cell, Formatting).Alignment.Indent
                    CType(c, Formatting).Alignment.RotationAngle = CType(cell, Formatting).Alignment.RotationAngle
                    CType(c, Formatting).Alignment.ShrinkToFit = CType(cell, Formatting).Alignment.ShrinkToFit
                    CType(c, Formatting).Alignment.WrapText = CType(cell, Formatting).Alignment.WrapText

                    CType(c, Formatting).Borders.TopBorder.Color = CType(cell, Formatting).Borders.TopBorder.Color
                    CType(c, Formatting).Borders.TopBorder.LineStyle = CType(cell, Formatting).Borders.TopBorder.LineStyle

                    CType(c, Formatting).Borders.RightBorder.Color = CType(cell, Formatting).Borders.RightBorder.Color
                    CType(c, Formatting).Borders.RightBorder.LineStyle = CType(cell, Formatting).Borders.RightBorder.LineStyle

                    CType(c, Formatting).Borders.LeftBorder.Color = CType(cell, Formatting).Borders.LeftBorder.Color
                    CType(c, Formatting).Borders.LeftBorder.LineStyle = CType(cell, Formatting).Borders.LeftBorder.LineStyle

                    CType(c, Formatting).Borders.BottomBorder.Color = CType(cell, Formatting).Borders.BottomBorder.Color
                    CType(c, Formatting).Borders.BottomBorder.LineStyle = CType(cell, Formatting).Borders.BottomBorder.LineStyle

                    ' Per-cell merge for three-phase circuits; Merge does not use the passed value
                    ' on that path.
                    Merge(ws, type, o(0) + offset, o(1), o(2), row, CType(c, CellRange).Value.ToString())

                Next
                ' No row is inserted after the last record, so the table grows by the number of
                ' records less one. FormatAsNext gives the inserted row the format of the row
                ' below it.
                If row IsNot elements(elements.Count - 1) Then
                    ws.Rows.Insert(RowIndex + 1, 1, RowFormatMode.FormatAsNext)
                    offset += 1
                    RowCount += 1
                End If
            Next

            ' Closes a run still open at the end. RowCount is not reduced by one here: no row was
            ' inserted after the last record, so it already equals the run's length less one.
            If ElcbMerge IsNot Nothing Then
                Merge(ws, type, indexMergeForELCB, indexColumnMergeForELCB, "&c_ELCB", ElcbMerge, RowCount)
            End If

            If type = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE Then
                ' The incomer cell spans every written row, offset + 1 rows from its template row;
                ' four records give offset 3 and four merged cells.
                Merge(ws, type, indexMergeForCB, indexColumnMergeForCB, "&c_RatingIncomer", DB, offset)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Merges cells for the VALVANIX_DB_SCHEDULE type only. The MDBs_and_SMDBs_schedule sheet is never
    ''' merged here.
    ''' </summary>
    Public Sub Merge(ws As Worksheet, type As EnumVALVANIXExcelTemplateType, row As Integer, column As Integer, column_code As String, element As Object, value As String)
        Dim doMerge As Boolean = False

        If type = EnumVALVANIXExcelTemplateType.VALVANIX_DB_SCHEDULE Then

            ' A db arrives only from FillReport's explicit incomer and ELCB calls, and value is
            ' then the number of rows below the start to include. Row indexes are zero-based while
            ' sheet addresses are one-based, hence row + 1: row 5 with value 3 in column C gives
            ' "C6:C9".
            If TypeOf element Is db Then
                If column_code = "&c_RatingIncomer" OrElse column_code = "&c_ELCB" Then
                    Dim letter As String = ws.Columns(column).Heading
                    ws.MergeCells(ws.Range(letter & row + 1 & ":" & letter & row + 1 + CInt(value)))
                    Exit Sub
                End If
            End If

            ' Any element that is not a db must be a valvanix_row; the assignment converts it at
            ' run time.
            Dim r As valvanix_row = element


            ' Fix marks the B row of a three-phase circuit as Three, so this merge runs once per
            ' circuit, on its last row, joining that row with the two above it. Row 10 in column C
            ' gives "C9:C11", the sheet rows of the circuit's R, Y and B lines.
            If r._element.type = TypeEnum.ThreePhase AndAlso r._Phase = valvanix_row.RWB.Three Then
                ' Serial number, circuit number and the three watt columns differ per line and
                ' stay unmerged; the incomer column has its own merge.
                If column_code <> "&c_RatingIncomer" AndAlso column_code <> "&c_SLNO" AndAlso column_code <> "&c_CIRNO" AndAlso column_code <> "&c_R_" AndAlso column_code <> "&c_Y_" AndAlso column_code <> "&c_B_" Then
                    doMerge = True
                End If
            End If

            If doMerge Then
                Dim letter As String = ws.Columns(column).Heading
                ws.MergeCells(ws.Range(letter & row - 1 & ":" & letter & row + 1))
            End If
        End If
    End Sub
End Module
