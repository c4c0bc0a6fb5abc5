Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Second, bottom-up part of the board pass: sums the loads of the board's circuits and
    ''' sub-boards (which have had their own Part2 already) into the board, and from them its
    ''' phase currents and design current. With recalc set the board's sums are rebuilt even if
    ''' Part2 already ran for it in this pass; otherwise a second call does nothing.
    ''' </summary>
    Public Sub updateLoadsAndCalcZePart2(ByVal DB As db, ByVal recalc As Boolean)
        If DB.___ZePart2Completed AndAlso Not recalc Then Exit Sub
        If recalc Then
            ' InitLoads also clears TotalkWhYear, which Part1 summed from the board's circuits.
            Dim kWhYear As Double = DB.TotalkWhYear
            DB._loads_need_init = True
            DB.InitLoads()
            DB.TotalkWhYear = kWhYear
        Else
            DB.InitLoads()
        End If

        ' The board's own diversity applies to the load summed from its circuits.
        Dim k() As Double = {1, 1, 1}
        If DB.AllowDiversity Then k = New Double() {DB.DF_L1, DB.DF_L2, DB.DF_L3}
        ' A three-phase UPS with a single-phase output, and a three-phase rectifier or PV inverter
        ' with its DC circuits and strings, draw their circuits' load from all three input lines.
        Dim thirdFromEachLine As Boolean = (DB.IsUPS AndAlso DB.isUPS3phTo1ph) OrElse (DB.IsRectifier AndAlso DB.type = 3)

        For Each child As ElectricalOMCommon.Tree.TreeNode In DB.Nodes
            If TypeOf child Is spare Then Continue For
            Dim d As db = TryCast(child, db)
            If d IsNot Nothing Then
                ' Inactive boards and everything below them take no part in the calculations.
                If Not d.IsActive Then Continue For
                _add_line_load(DB, 1, d.LOAD_L1, d.load_br_df, d.load_br, d.PF_L1, d.Harmonics_L1_calc, d.DC, True)
                _add_line_load(DB, 2, d.LOAD_L2, d.load_bl_df, d.load_bl, d.PF_L2, d.Harmonics_L2_calc, d.DC, True)
                _add_line_load(DB, 3, d.LOAD_L3, d.load_gr_df, d.load_gr, d.PF_L3, d.Harmonics_L3_calc, d.DC, True)
                AddSubBoardLineWatts(DB, d, k(0), k(1), k(2))
                If DB.TakeRenewablesFrom(d) Then
                    DB.RENEW_L1_W += d.RENEW_L1_W
                    DB.RENEW_L2_W += d.RENEW_L2_W
                    DB.RENEW_L3_W += d.RENEW_L3_W
                    DB.RENEW_L1_W_DF += d.RENEW_L1_W_DF
                    DB.RENEW_L2_W_DF += d.RENEW_L2_W_DF
                    DB.RENEW_L3_W_DF += d.RENEW_L3_W_DF
                    AddSubBoardRenewVA(DB, d, 1)
                    DB.FCExportCurrents_L1 += d.FCExportCurrents_L1
                    DB.FCExportCurrents_L2 += d.FCExportCurrents_L2
                    DB.FCExportCurrents_L3 += d.FCExportCurrents_L3
                    DB.BESSExportCurrents_L1 += d.BESSExportCurrents_L1
                    DB.BESSExportCurrents_L2 += d.BESSExportCurrents_L2
                    DB.BESSExportCurrents_L3 += d.BESSExportCurrents_L3
                    DB.BESSRatingKVA_L1 += d.BESSRatingKVA_L1
                    DB.BESSRatingKVA_L2 += d.BESSRatingKVA_L2
                    DB.BESSRatingKVA_L3 += d.BESSRatingKVA_L3
                    DB.BESSChargeX_L1 += d.BESSChargeX_L1
                    DB.BESSChargeX_L2 += d.BESSChargeX_L2
                    DB.BESSChargeX_L3 += d.BESSChargeX_L3
                    DB.BESSChargeY_L1 += d.BESSChargeY_L1
                    DB.BESSChargeY_L2 += d.BESSChargeY_L2
                    DB.BESSChargeY_L3 += d.BESSChargeY_L3
                End If
                Continue For
            End If

            Dim el As element = TryCast(child, element)
            If el Is Nothing OrElse Not el.IsActive OrElse el.IsSpareLocal Then Continue For
            AddFCExportCurrent(DB, el)
            Dim kva As Double = el.getkva()
            If thirdFromEachLine Then
                ' A third from each input line (a PV string's as generation).
                AddUPS3ph1PhLoad(DB, kva / 3, el)
                Continue For
            End If

            Dim share() As Double = _line_shares(el)
            Dim watts As Double = el.getWatts()
            If el.IsRenewableSource Then
                ' Generation is booked as renewable watts, not as connected load.
                If el.type = 1 AndAlso el.IsPhPh Then
                    AddRenewableLL(DB, el._PhPh, watts, watts * el.dfSaved, el.VoltsPhase)
                    Continue For
                End If
                For n As Integer = 0 To 2
                    If share(n) = 0 Then Continue For
                    Select Case n
                        Case 0
                            DB.RENEW_L1_W += watts * share(n)
                            DB.RENEW_L1_W_DF += watts * el.dfSaved * share(n)
                        Case 1
                            DB.RENEW_L2_W += watts * share(n)
                            DB.RENEW_L2_W_DF += watts * el.dfSaved * share(n)
                        Case Else
                            DB.RENEW_L3_W += watts * share(n)
                            DB.RENEW_L3_W_DF += watts * el.dfSaved * share(n)
                    End Select
                    If el.type = 1 Then AddRenewableLNVA(DB, n + 1, watts)
                Next
                Continue For
            End If

            For n As Integer = 0 To 2
                If share(n) = 0 Then Continue For
                Dim l As Double = kva * share(n)
                _add_line_load(DB, n + 1, l, l * el.df, l * el.df * DB.SpareLoadMultiplier, If(el.DC, 1, el.pf), If(el.DC, 0, l * el.df * DB.SpareLoadMultiplier * el.Harmonic / 100), el.DC, False)
                Select Case n
                    Case 0
                        DB.LOAD_L1_W += watts * share(n)
                        DB.LOAD_L1_W_DF += watts * share(n) * el.df * k(n)
                    Case 1
                        DB.LOAD_L2_W += watts * share(n)
                        DB.LOAD_L2_W_DF += watts * share(n) * el.df * k(n)
                    Case Else
                        DB.LOAD_L3_W += watts * share(n)
                        DB.LOAD_L3_W_DF += watts * share(n) * el.df * k(n)
                End Select
            Next
        Next

        ' Board totals from the load lists: connected, diversified and diversified with spare.
        Dim suffix() As String = {"br", "bl", "gr"}
        Dim connected(2), diversified(2), withSpare(2), pf(2), harmonics(2) As Double
        For n As Integer = 0 To 2
            Dim loadList As List(Of Double) = DB.loads("load_" & suffix(n))
            Dim dfList As List(Of Double) = DB.loads("load_" & suffix(n) & "_df")
            Dim spList As List(Of Double) = DB.loads("load_" & suffix(n) & "_sp")
            Dim pfList As List(Of Double) = DB.loads("pf_" & suffix(n))
            Dim hList As List(Of Double) = DB.loads("harmonic_" & suffix(n))
            Dim activePower As Double = 0
            For i As Integer = 0 To loadList.Count - 1
                connected(n) += loadList(i)
                diversified(n) += dfList(i)
                withSpare(n) += spList(i)
                activePower += loadList(i) * pfList(i)
                harmonics(n) += hList(i)
            Next
            diversified(n) *= k(n)
            withSpare(n) *= k(n)
            harmonics(n) *= k(n)
            ' The phase power factor is the phase's active power over its apparent power.
            pf(n) = If(connected(n) > 0, activePower / connected(n), 1)
        Next
        DB.LOAD_L1 = connected(0) : DB.LOAD_L2 = connected(1) : DB.LOAD_L3 = connected(2)
        DB.load_br_df = diversified(0) : DB.load_bl_df = diversified(1) : DB.load_gr_df = diversified(2)
        DB.load_br = withSpare(0) : DB.load_bl = withSpare(1) : DB.load_gr = withSpare(2)
        DB.load = DB.load_br + DB.load_bl + DB.load_gr
        DB.PF_L1 = pf(0) : DB.PF_L2 = pf(1) : DB.PF_L3 = pf(2)
        DB.Harmonics_L1_calc = harmonics(0) : DB.Harmonics_L2_calc = harmonics(1) : DB.Harmonics_L3_calc = harmonics(2)

        ' Phase currents per source, as the board's all-sources figures read them back (kVA × 1000 / V).
        Dim perSource As Double = 1000 / Math.Max(1, DB.ParallelSourcesCount)
        If DB.VoltsPhase > 0 Then
            DB.IB_L1 = DB.load_br * perSource / DB.VoltsPhase
            DB.IB_L2 = DB.load_bl * perSource / DB.VoltsPhase
            DB.IB_L3 = DB.load_gr * perSource / DB.VoltsPhase
            DB.IB_L1_df = DB.load_br_df * perSource / DB.VoltsPhase
            DB.IB_L2_df = DB.load_bl_df * perSource / DB.VoltsPhase
            DB.IB_L3_df = DB.load_gr_df * perSource / DB.VoltsPhase
            DB.IB_L1_connected = DB.LOAD_L1 * perSource / DB.VoltsPhase
            DB.IB_L2_connected = DB.LOAD_L2 * perSource / DB.VoltsPhase
            DB.IB_L3_connected = DB.LOAD_L3 * perSource / DB.VoltsPhase
        End If
        ' A DC board carries the whole load on one conductor.
        DB.Ib = If(DB.DC, DB.IB_L1 + DB.IB_L2 + DB.IB_L3, Math.Max(DB.IB_L1, Math.Max(DB.IB_L2, DB.IB_L3)))
        DB.IbNoHarmonics = DB.Ib
        _set_board_harmonics(DB)
        _set_neutral_current(DB)

        DB.___ZePart2Completed = True
    End Sub

    ''' <summary>
    ''' The part of a circuit's load on each line L1..L3: a three-phase circuit shares it equally,
    ''' a phase-phase circuit splits it over its pair, a single-phase circuit puts it on the line
    ''' of its colour.
    ''' </summary>
    Private Shared Function _line_shares(el As element) As Double()
        Dim s(2) As Double
        If el.type = 3 Then
            s(0) = 1 / 3 : s(1) = 1 / 3 : s(2) = 1 / 3
        ElseIf el.IsPhPh Then
            For n As Integer = 0 To 2
                s(n) = el.LLWattsOnLine(1, n + 1)
            Next
        ElseIf el.Color = System.Drawing.Color.Sienna Then
            s(0) = 1
        ElseIf el.Color = System.Drawing.Color.Black Then
            s(1) = 1
        ElseIf el.Color = System.Drawing.Color.Gray Then
            s(2) = 1
        End If
        Return s
    End Function

    ''' <summary>
    ''' One entry on one line of the board's load lists (the layout InitLoads and AddUPS3ph1PhLoad use).
    ''' </summary>
    Private Shared Sub _add_line_load(DB As db, line As Integer, l As Double, lDf As Double, lSp As Double, pf As Double, harmonic As Double, dc As Boolean, downstream As Boolean)
        Dim suffix As String = If(line = 1, "br", If(line = 2, "bl", "gr"))
        DB.loads("type_" & suffix).add(ElectricalOMCommon.db.EnumLoadTypeInDB.undef)
        DB.loads("load_" & suffix).add(l)
        DB.loads("load_" & suffix & "_df").add(lDf)
        DB.loads("load_" & suffix & "_sp").add(lSp)
        DB.loads("harmonic_" & suffix).add(If(dc, 0, harmonic))
        DB.loads("pf_" & suffix).add(If(dc, 1, pf))
        If line = 1 Then
            DB.loads("is_downstream").add(downstream)
            DB.loads("is_bts_section_downstream").add(False)
        End If
    End Sub

    ''' <summary>
    ''' Calculates one circuit or board against the data Part1 and Part2 left on it: its design
    ''' current, its cable's voltage drop and earth-fault loop impedance, and the checks against
    ''' its protective device. Returns the warnings of the element in the layout calcALL merges:
    ''' "element", "elementDescription", "refresh" and the parallel lists "comment",
    ''' "commendation", "type" and "category".
    ''' </summary>
    Friend Function calcElement(ByVal element As element) As Hashtable
        Dim Warnings As New Hashtable
        Warnings("element") = element
        Warnings("elementDescription") = element.DescriptionForUkForms
        Warnings("refresh") = element.Tag IsNot Nothing AndAlso ElementsDescriptionNeedsUpdate.Contains(element)
        Warnings("comment") = New List(Of String)
        Warnings("commendation") = New List(Of String)
        Warnings("type") = New List(Of String)
        Warnings("category") = New List(Of EnumWarningCategories)
        ' The element's critical warnings of this pass, one a line (HasWarnings and the reports read them).
        element.error_message = ""
        Dim en As Boolean = (lang = "_en")
        Dim board As db = TryCast(element, db)
        Dim parentDb As db = TryCast(CType(element, ElectricalOMCommon.Tree.TreeNode).Parent, db)

        ' Design current. A board's comes from its summed loads (Part2).
        If board Is Nothing Then
            ' The same choice of voltage as the current per point makes.
            Dim phase As Integer = If(element.type = 1, 1, If(element.TypeElement IsNot Nothing AndAlso element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP, 2, 3))
            element.Ib = If(element.IsSpareLocal, 0, element.getAmps(phase, If(phase = 3, element.VoltsThreePhase, element.VoltsPhase)))
            If Double.IsNaN(element.Ib) OrElse Double.IsInfinity(element.Ib) Then element.Ib = 0
            element.IbNoHarmonics = element.Ib
        End If

        ' The conductor's impedance for the size it has now.
        If board Is Nothing Then _set_conductor_from_cable(element)
        _set_iz(element)

        ' Voltage drop of the cable, per line (_cable_vd_per), over the length factor set here.
        Dim lf As Double = If(board Is Nothing, SetLengthFactor(element), element.LengthFactor)
        Dim shares() As Double = If(board Is Nothing, _line_shares(element), New Double() {1, 1, 1})
        ' With the calculations menu's "voltage drop by the overload level of the device" a
        ' distribution circuit carries its device's effective rating on each line, as its report rows show.
        Dim ratedIb As Double = -1
        If board IsNot Nothing AndAlso ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem.Checked AndAlso board.Inn > 0 Then
            Dim voltStep As Double = board.VoltageStepForFaultLevel
            ratedIb = board.getInnEffective(board.Inn, board, voltStep, Nothing)
        End If
        Dim circuitVD(2), supplyVD(2) As Double
        For n As Integer = 0 To 2
            Dim ib As Double
            Dim cosf As Double
            If board IsNot Nothing Then
                ib = If(ratedIb >= 0, ratedIb, If(n = 0, board.IB_L1, If(n = 1, board.IB_L2, board.IB_L3)))
                cosf = If(n = 0, board.PF_L1, If(n = 1, board.PF_L2, board.PF_L3))
            Else
                ib = If(shares(n) > 0, element.Ib, 0)
                cosf = element.pf
            End If
            circuitVD(n) = _cable_vd_per(element, ib, cosf)
            If parentDb IsNot Nothing Then
                supplyVD(n) = If(n = 0, parentDb.vd_L1_per, If(n = 1, parentDb.vd_L2_per, parentDb.vd_L3_per))
            End If
        Next
        element.VD_L1_CIRCUIT_REPORT = circuitVD(0) : element.VD_L2_CIRCUIT_REPORT = circuitVD(1) : element.VD_L3_CIRCUIT_REPORT = circuitVD(2)
        element.VD_L1_SUPPLY_REPORT = supplyVD(0) : element.VD_L2_SUPPLY_REPORT = supplyVD(1) : element.VD_L3_SUPPLY_REPORT = supplyVD(2)
        element.vd_L1_per = supplyVD(0) + circuitVD(0) : element.vd_L2_per = supplyVD(1) + circuitVD(1) : element.vd_L3_per = supplyVD(2) + circuitVD(2)
        element.VD_L1_TOTAL_REPORT = element.vd_L1_per : element.VD_L2_TOTAL_REPORT = element.vd_L2_per : element.VD_L3_TOTAL_REPORT = element.vd_L3_per
        element.IB_REPORT = myRound(element.Ib, 2) : element.PF_REPORT = If(board Is Nothing, element.pf, board.PF_L1)
        element.vold_drop = element.VD_TOTAL_Calcs

        Dim sup As supply = element.ActiveSupply
        If element.ForceMaxVDLimit Then
            element.maxVoldDrop = element.ForceMaxVDLimitValue
        ElseIf sup IsNot Nothing Then
            element.maxVoldDrop = sup.getMaxVDLimit(False, element)
        End If

        ' Earth-fault loop impedance at the end of the cable: the loop handed down to the
        ' element's origin (Part1) plus its own line and protective conductors, as Part1 adds them.
        Dim zsR As Double = element.Re_earth + (element.R1 + element.R2) * lf
        Dim zsX As Double = element.Xe_earth + (element.X1 + element.EffectiveX2(Options.CheckBoxSWACPCEffect.Checked)) * lf
        element.ZsOnEarthFault = Math.Sqrt(zsR * zsR + (zsX * element._FreqXMultiplier) ^ 2)

        _set_rcd_values(element) ' first: the limit below reads its maForUKForms
        ' Maximum Zs, in the order the test schedules take it: a TT or non-backup RCD limit,
        ' else the device's curve at the disconnection time.
        Dim maxZs As Double = 0
        Dim rcdLimit As Boolean = False
        If element.maForUKForms > 0 AndAlso (element.IsTT OrElse (GlobalData.Table41_5 AndAlso Not element.RCD_Backup)) Then
            maxZs = Math.Round(1000 * element.touchVolts / element.maForUKForms)
            rcdLimit = True
        ElseIf element.useCPD AndAlso element.DeviceInSC IsNot Nothing Then
            maxZs = Electrical2OMeditionPDFunctions.getMaxZsofDeviceByCurve(element.t, element.VoltsEarth, element.VoltageStepForFaultLevel, element.TimeAmperesCurve, element.DeviceInSC, element.DeviceSettings)
            If Not maxZs > 0 AndAlso (element.DeviceInSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB OrElse element.DeviceInSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO) Then
                maxZs = ElectricalOMCommon.DBRow.getBSENMaxZs(element.Inn, element.DeviceInSC.DeviceFamelyParent.DeviceType.Name & " " & element.DeviceInSC.DeviceFamelyParent.Name, element.DeviceInSC.MCBCurveType, element.t, element.DeviceInSC.DeviceFamelyType)
            End If
        End If
        If maxZs > 0 Then
            element.upper_lim_zs = maxZs
            element.max_zs_for_report = maxZs
        End If

        ' Fault levels at the end of the cable; a board's ways start from them.
        _set_fault_levels(element, board, If(board Is Nothing AndAlso parentDb IsNot Nothing, parentDb.Cmin, element.Cmin), lf)
        ' The maximum fault the limiting devices from here to the supply let through, as the
        ' supply's own figures are limited; with the menu's current limiting off, the fault itself.
        Dim limiting As Boolean = ToolStripMenuItemCalcsUseCurrentLimiting.Checked
        element.LimitedFaults_IscMax = _limited_fault(element, element.maxIsc, limiting, element.Has_LimitedFaults_IscMax)
        If board IsNot Nothing Then
            board.LimitedFaults_IscMax1ph = _limited_fault(board, board.MaxIsc1Ph, limiting, board.Has_LimitedFaults_IscMax1ph)
            board.LimitedFaults_IscMaxPhPh = _limited_fault(board, board.MaxIscPhPh, limiting, board.Has_LimitedFaults_IscMaxPhPh)
            board.LimitedFaults_IscMaxWithUPSContr = _limited_fault(board, board.maxIscWithUPSContribution, limiting, False)
            board.LimitedFaults_IscMax1phWithUPSContr = _limited_fault(board, board.maxIscWithUPSContribution1Ph, limiting, False)
        End If
        ' Cables in fire: before the checks, so the Zs check takes the loop in fire under the option.
        _calc_fire_conditions(element)

        If Not element.ExcludeFromChecks AndAlso element.IsActive Then
            If element.maxVoldDrop > 0 AndAlso Math.Abs(element.VD_TOTAL_Calcs) > element.maxVoldDrop Then
                _add_warning(Warnings, element,
                             If(en, "Voltage drop", "Πτώση τάσης"),
                             If(en, "The voltage drop at the end of the circuit is " & Math.Round(element.VD_TOTAL_Calcs, 2) & "%, above the limit of " & element.maxVoldDrop & "%.",
                                    "Η πτώση τάσης στο τέλος του κυκλώματος είναι " & Math.Round(element.VD_TOTAL_Calcs, 2) & "%, πάνω από το όριο " & element.maxVoldDrop & "%."),
                             ImportantErrorTxt, EnumWarningCategories.VoltageDrop)
            End If
            If maxZs > 0 AndAlso Not element.HideConductor AndAlso element.ZsOnEarthFault > maxZs Then
                _add_warning(Warnings, element,
                             If(en, "Earth fault loop impedance", "Σύνθετη αντίσταση βρόχου σφάλματος"),
                             If(en, "Zs = " & Math.Round(element.ZsOnEarthFault, 3) & " Ω is above the maximum " & Math.Round(maxZs, 3) & " Ω of the " & If(rcdLimit, "RCD", "protective device") & ": the circuit is not disconnected in time.",
                                    "Zs = " & Math.Round(element.ZsOnEarthFault, 3) & " Ω είναι πάνω από το μέγιστο " & Math.Round(maxZs, 3) & " Ω " & If(rcdLimit, "του RCD", "του μέσου προστασίας") & ": το κύκλωμα δεν αποσυνδέεται εγκαίρως."),
                             criticalErrorTxt, EnumWarningCategories.Calculation)
            End If
            If element.useCPD AndAlso element.Inn > 0 AndAlso element.Ib > element.Inn Then
                _add_warning(Warnings, element,
                             If(en, "Design current", "Ρεύμα σχεδιασμού"),
                             If(en, "The design current Ib = " & Math.Round(element.Ib, 2) & " A is above the protective device rating In = " & element.Inn & " A.",
                                    "Το ρεύμα σχεδιασμού Ib = " & Math.Round(element.Ib, 2) & " A είναι πάνω από την ένταση του μέσου προστασίας In = " & element.Inn & " A."),
                             criticalErrorTxt, EnumWarningCategories.Load)
            Else
                Dim allowance As String = LoadAllowanceAlarm.Check(element, element.Ib, element.Inn)
                If allowance IsNot Nothing Then
                    _add_warning(Warnings, element, If(en, "Load allowance", "Περιθώριο φορτίου"), allowance, SimpleErrorTxt, EnumWarningCategories.Load)
                End If
            End If

            ' RCD type checks.
            Dim rcdType As String = element.getEffectiveRCDtype()
            If rcdType = "AC" AndAlso GlobalData.CheckRCDTypeAC(False) Then
                _add_warning(Warnings, element, GlobalData.RCDTypeACWarning(False)(0), RCDTypeACCalcText(False), ImportantErrorTxt, EnumWarningCategories.Other)
            End If
            If board IsNot Nothing AndAlso board.getEffectiveIncomerRCDtype() = "AC" AndAlso GlobalData.CheckRCDTypeAC(False) Then
                _add_warning(Warnings, element, GlobalData.RCDTypeACWarning(True)(0), RCDTypeACCalcText(True), ImportantErrorTxt, EnumWarningCategories.Other)
            End If
            If parentDb IsNot Nothing AndAlso Not RCDtypeCoordinates(rcdType, parentDb._RCD_TYPE_FOR_COORDINATION) Then
                _add_warning(Warnings, element,
                             If(en, "RCD type coordination", "Συντονισμός τύπου RCD"),
                             If(en, "The upstream RCD type " & parentDb._RCD_TYPE_FOR_COORDINATION & " is weaker than the type " & rcdType & " of this circuit: an RCD upstream must be at least of the downstream type.",
                                    "Ο τύπος " & parentDb._RCD_TYPE_FOR_COORDINATION & " του RCD ανάντη είναι ασθενέστερος από τον τύπο " & rcdType & " αυτού του κυκλώματος: το RCD ανάντη πρέπει να είναι τουλάχιστον του τύπου κατάντη."),
                             ImportantErrorTxt, EnumWarningCategories.Other)
            End If

            ' Selectivity with the upstream device, while the calculations menu's switch is on or a
            ' recalculation forces it: the verdicts the selectivity tab's icon and the report's
            ' circuit selection read.
            If ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Checked OrElse ForceCalcDiscrimination Then
                element.SCDiscriminationIsOk = Functions.CheckDiscriminationSCMain(element, "cable")
                element.EarthDiscriminationIsOk = If(Functions.CheckDiscriminationSCMain(element, "cable", True), 1, 0)
                element.DiscriminationWarning = Not element.SCDiscriminationIsOk OrElse element.EarthDiscriminationIsOk = 0
                If Not element.SCDiscriminationIsOk Then
                    _add_warning(Warnings, element, "Selectivity is not achieved during overcurrent",
                                 "Selectivity warning with upstream device. The protective device is not suitable for selective use during overcurrent with the upstream protective device",
                                 ImportantErrorTxt, EnumWarningCategories.Discrimination)
                End If
                If element.EarthDiscriminationIsOk = 0 Then
                    _add_warning(Warnings, element, "Selectivity is not achieved during earth fault",
                                 "Selectivity warning with upstream device. The protective device is not suitable for selective use during earth fault with the upstream protective device",
                                 ImportantErrorTxt, EnumWarningCategories.Discrimination)
                End If
            End If

            If element.SPD OrElse (board IsNot Nothing AndAlso board._useIncomerSPD) Then SPDChecks(element.SPDSettings, Warnings, element)
            _check_fault_protection_of_run(element, CType(element, ElectricalOMCommon.Tree.TreeNode).Parent, Warnings)
            AddDuplicateCableIDWarning(element, Warnings)
        End If

        _set_board_values(element)
        _calc_motor_and_source(element, Warnings)
        _set_phase_fault_values(element)
        _set_earth_fault_values(element)
        _set_report_values(element)
        CheckBreakingCapacity(element, Warnings)
        _set_library_values(element)
        _set_motor_curve(element)
        _set_vd_errors(element)
        _check_energy_selectivity(element, Warnings)
        Return Warnings
    End Function

    ''' <summary>
    ''' The cable's voltage drop in % for a current at a power factor, as the maximum-length figure
    ''' reads it back: Ib × (R1·cosφ·Ct + X1·sinφ) over the length factor, twice for a single-phase loop.
    ''' </summary>
    Private Shared Function _cable_vd_per(element As element, ib As Double, cosf As Double) As Double
        If Not element.VoltsPhase > 0 OrElse element.HideConductor Then Return 0
        cosf = Math.Min(1, Math.Max(0, cosf))
        Dim loopFactor As Double = If(element.type = 1, 2, 1)
        Dim lf As Double = element.LengthFactor
        Return 100 * loopFactor * ib * (element.R1 * lf * cosf * element.Ct + element.X1 * lf * Math.Sqrt(1 - cosf * cosf)) / element.VoltsPhase
    End Function

    ''' <summary>
    ''' Prospective fault currents at the end of the element's cable, from the loops Part1 handed
    ''' down to its origin plus its own conductors, as Part1 adds a board's cable for its ways:
    ''' the maximum with the line conductor at 20 °C (once for a three-phase fault, out and back
    ''' for a single-phase loop) and Cmax, the minimum with line and neutral at operating
    ''' temperature, scaled by the length factor, and Cmin. A board also keeps its single-phase
    ''' and phase-phase values, which its single-phase and phase-phase ways start from.
    ''' </summary>
    Private Shared Sub _set_fault_levels(element As element, board As db, cmin As Double, lf As Double)
        Dim f As Double = element._FreqXMultiplier
        Dim toCold As Double = 1 + (element.NORMAL_TEMP_S1 - 20) * element.cable_element_temp_factor
        Dim r1 As Double = If(board IsNot Nothing, board.eff_R1, element.R1)
        Dim x1 As Double = If(board IsNot Nothing, board.eff_X1, element.X1)
        If element.HideConductor OrElse element.IsSpareLocal Then r1 = 0 : x1 = 0
        Dim r1ph As Double = If(element.R1_1ph > 0, element.R1_1ph, r1)
        Dim x1ph As Double = If(element.X1_1ph > 0, element.X1_1ph, x1)
        Dim rn As Double = If(element.HasArmourN OrElse element.HasBusbarN(), element.RN, r1)
        Dim xn As Double = If(element.HasArmourN OrElse element.HasBusbarN(), element.XN, x1)
        Dim u0 As Double = If(element.type = 3, element.VoltsThreePhase / Math.Sqrt(3), element.VoltsPhase)
        Dim n As Integer = If(element.type = 3, 1, 2)
        element.maxIsc = _fault(element.Cmax * u0, element.Re_circuit_max + n * r1 / toCold, element.Xe_circuit_max + n * x1, f)
        ' A board fed by sources in parallel: the admittance of them all at its busbar (Part1's, its
        ' cable included), which its ways start from too.
        If board IsNot Nothing AndAlso Not board.Y_parallel.IsZero Then element.maxIsc = element.Cmax * u0 * board.Y_parallel.Magnitude
        element.maxIscNonLimited = element.maxIsc
        element.minIsc = _fault(cmin * u0, element.Re_circuit_min + (r1 + rn) * lf, element.Xe_circuit_min + (x1 + xn) * lf, f)
        ' The earth fault current at the end of the cable, through the loop impedance Zs found above.
        element.Ief = If(element.ZsOnEarthFault > 0, cmin * element.VoltsEarth / element.ZsOnEarthFault, 0)
        If board Is Nothing Then Exit Sub
        board.MaxIsc1Ph = _fault(board.Cmax * board.VoltsPhase, board.Re_circuit_1ph_max + 2 * r1ph / toCold, board.Xe_circuit_1ph_max + 2 * x1ph, f)
        If Not board.Y_parallel_1PH.IsZero Then board.MaxIsc1Ph = board.Cmax * board.VoltsPhase * board.Y_parallel_1PH.Magnitude
        board.MaxIscPhPh = _fault(board.Cmax * board.VoltsThreePhase, board.Re_circuit_phph_max + 2 * r1ph / toCold, board.Xe_circuit_phph_max + 2 * x1ph, f)
        board.MinIsc1Ph = _fault(cmin * board.VoltsPhase, board.Re_circuit_1ph_min + 2 * r1ph * lf, board.Xe_circuit_1ph_min + 2 * x1ph * lf, f)
        board.MinIscPhPh = _fault(cmin * board.VoltsThreePhase, board.Re_circuit_phph_min + 2 * r1ph * lf, board.Xe_circuit_phph_min + 2 * x1ph * lf, f)
        board.maxIscNonLimited1Ph = board.MaxIsc1Ph
        board.maxIscNonLimitedPhPh = board.MaxIscPhPh
        board.minIscNonLimited1Ph = board.MinIsc1Ph
        board.minIscNonLimitedPhPh = board.MinIscPhPh
        ' A UPS with an internal resistance (projects of version 18 and before) feeds its ways with
        ' that resistance in parallel with the maximum loop, as Part1 hands it to them.
        If board.IsUPS AndAlso board.UPS_R > 0 Then
            Dim rUps As Double = board.UPS_R / board.ParallelSwitchesCount
            board.maxIscWithUPSContribution = _fault(element.Cmax * u0, 1 / (1 / (element.Re_circuit_max + n * r1 / toCold) + 1 / rUps), element.Xe_circuit_max + n * x1, f)
            board.maxIscWithUPSContribution1Ph = _fault(board.Cmax * board.VoltsPhase, 1 / (1 / (board.Re_circuit_1ph_max + 2 * r1ph / toCold) + 1 / rUps), board.Xe_circuit_1ph_max + 2 * x1ph, f)
        End If
    End Sub

    ''' <summary>
    ''' The line conductor's R1 and X1 and its tabulated current for its size, from its cable's
    ''' voltage-drop and current tables as the cable selection works them out: the table value ×
    ''' length over 2000 for a single-phase loop, over 1000·√3 for three phases, shared by the
    ''' parallel runs. The row is the cable's table key for the circuit's method. A cable whose
    ''' tables the program lacks keeps the values it has. A board's feeder is worked out the same way.
    ''' </summary>
    Private Shared Sub _set_conductor_from_cable(element As element)
        If element.HideConductor OrElse element.IsSpareLocal OrElse element.s1 <= 0 Then Exit Sub
        ' Boards are calculated on several threads; the cable and its tables go through shared caches.
        Dim cable, tv, ta As Hashtable
        SyncLock ElectricalOMCommon.Electrical2OMeditionFunctions.tables
            cable = ElectricalOMCommon.Electrical2OMeditionFunctions.getCable(element.cable_code)
            If cable Is Nothing OrElse cable("table_V") Is Nothing OrElse TypeOf cable("methods") IsNot String() Then Exit Sub
            tv = load_data_tables.getTableOfCable(CStr(cable("table_V")))
            ta = If(cable("table_A") Is Nothing, Nothing, load_data_tables.getTableOfCable(CStr(cable("table_A"))))
        End SyncLock
        Dim methodCodes As String() = CType(cable("methods"), String())
        Dim index As Integer = Array.IndexOf(methodCodes, element._MethodCode)
        If index < 0 Then index = Array.IndexOf(methodCodes, element.install_method_code)
        Dim keys As String() = TryCast(cable(If(element.type = 3, "methods_table", "methods_table1ph")), String())
        Dim key As String = If(keys IsNot Nothing AndAlso index >= 0 AndAlso index < keys.Length, keys(index), element.install_method_code) & "/" & element.s1
        If tv Is Nothing OrElse Not tv.ContainsKey(key) Then Exit Sub
        Dim row As IList = CType(tv(key), IList)
        Dim div As Double = If(element.type = 3, 1000 * Math.Sqrt(3), 2000) * Math.Max(1, element.ParallelCables)
        element.R1 = CDbl(row(0)) * element.length / div
        element.X1 = If(row.Count > 1, CDbl(row(1)), 0) * element.length / div
        ' A board's single-phase ways take the same conductor, as Part1 falls back to when none is set.
        If TypeOf element Is db Then element.R1_1ph = element.R1 : element.X1_1ph = element.X1
        If ta Is Nothing OrElse Not ta.ContainsKey(key) OrElse Not IsNumeric(ta(key)) Then Exit Sub
        element.it = CDbl(ta(key))
        ' Under NEC the limit of its terminals: the table's column for their temperature rating (NEC
        ' tables, "/60", "/75"); at the conductor's own rating, or where the table has none, its it.
        If element.Term_Nec Is Nothing Then Exit Sub
        Dim term = ta(key & "/" & element.Term_Nec)
        element.itTerm = If(IsNumeric(term) AndAlso CDbl(term) > 0, CDbl(term), element.it)
    End Sub

    ''' <summary>
    ''' The current-carrying capacity the cable needs (Iz), which the reports and the circuit grid
    ''' hold against its tabulated it: the overload setting that protects it (the device's effective
    ''' rating, a motor's starter overload; the design current where there is none or it is omitted)
    ''' over the correction factors the element holds, per parallel cable (a ring's two legs too).
    ''' Under NEC the element's own CalcIzNEC writes Iz and the allowable it_allowable.
    ''' </summary>
    Private Shared Sub _set_iz(element As element)
        Dim ib As Double = Math.Abs(element.Ib)
        Dim inn As Double = 0
        If element.TypeElement IsNot Nothing AndAlso element.TypeElement.IsMotor AndAlso element.UseMotorStarter Then
            inn = element.getMotorStarterRatingForCableSizing()
        ElseIf element.useCPD AndAlso Not element.OmitIn AndAlso element.Inn > 0 Then
            Dim voltStep As Double = element.VoltageStepForFaultLevel
            inn = element.getInnEffective(element.Inn, element, voltStep, Nothing)
        End If
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
            element.CalcIzNEC(ib, inn)
            Exit Sub
        End If
        Dim ck As Double = calcCorrectionFactor(element)
        Dim cables As Integer = Math.Max(1, element.ParallelCables) * If(element.ring = 4, 2, 1)
        element.Iz = If(element.HideConductor OrElse Not ck > 0, 0, Math.Round(Math.Max(ib, inn) / ck / cables, 2))
    End Sub

    ''' <summary>The rms fault the current-limiting devices up to the supply let through.</summary>
    Private Shared Function _limited_fault(element As element, isc As Double, limiting As Boolean, ByRef limited As Boolean) As Double
        limited = False
        If Not limiting OrElse Not isc > 0 Then Return isc
        Return getLimitedFault(element.ActiveSupply, element, CType(element, ElectricalOMCommon.Tree.TreeNode).Parent, isc, True, True, limited, False)
    End Function

    ''' <summary>V / |R + jX·f|; 0 where the loop has no impedance.</summary>
    Private Shared Function _fault(v As Double, r As Double, x As Double, f As Double) As Double
        Dim z As Double = Math.Sqrt(r * r + (x * f) ^ 2)
        Return If(z > 0, v / z, 0)
    End Function

    Private Sub _add_warning(Warnings As Hashtable, element As element, comment As String, commendation As String, type As String, category As EnumWarningCategories)
        Warnings("comment").add(comment)
        Warnings("commendation").add(commendation)
        Warnings("type").add(type)
        Warnings("category").add(category)
        If type = criticalErrorTxt Then
            CType(element, ElectricalOMCommon.Tree.TreeNode).HasCriticalWarning = True
            element.error_message &= vbCrLf & comment
        ElseIf type = ImportantErrorTxt Then
            CType(element, ElectricalOMCommon.Tree.TreeNode).HasImportantWarning = True
        Else
            CType(element, ElectricalOMCommon.Tree.TreeNode).HasSimpleWarning = True
        End If
    End Sub

End Class
