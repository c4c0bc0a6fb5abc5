' Prepares and reads the per-board state that a db uses in load, fault-current and earth-conductor
' checks. InitLoads runs only while _loads_need_init is set. It zeroes the phase and renewable
' accumulators and rebuilds the string-keyed loads table with empty lists. The fault-current
' starting-point properties read the already-computed values of the parent db or supply and scale
' them by Cmax or Cmin. The earth-conductor helpers walk down through db children. RCD_Backup,
' NoCableParentToSupply and FixInn walk up through Parent. RefreshArcFlashCalcs drives each
' attached arc-flash calculator through a fixed call sequence.
Imports ElectricalOMCommon.Tree

Partial Public Class db
    Inherits element

    ''' <summary>
    ''' Read from the parent in the starting-point properties: when it is above 0 and the board
    ''' IsUPS, the fault values that include the UPS contribution replace the plain ones.
    ''' </summary>
    Public UPS_R As Double
    ''' <summary>
    ''' Emptied and refilled by InitLoads with one typed List per string key. A key is added only
    ''' once per reset, so callers look lists up by exact key.
    ''' </summary>
    Public loads As Hashtable

    ''' <summary>
    ''' The three-phase and split-phase 3W maxima and minima that NonLimitedIscMaxStartingPoint and
    ''' NonLimitedIscMinStartingPoint give to a type 1 child. Which one is used depends on the
    ''' child's IsPhPh.
    ''' </summary>
    Public MaxIscPhPh As Double
    Public MaxIsc1Ph As Double
    Public MinIscPhPh As Double
    Public MinIsc1Ph As Double

    ''' <summary>
    ''' Together with IsUPS, makes a child's starting fault come from TransformerFault times the
    ''' switch count rather than from the board's own fault fields.
    ''' </summary>
    Public _TransformerDetails As Boolean
    ''' <summary>
    ''' Each of these arrays is reallocated by InitLoads as ReDim(1), which gives two zeroed
    ''' elements, indices 0 and 1.
    ''' </summary>
    Public _P_load_br() As Single
    Public _P_load_bl() As Single
    Public _P_load_gr() As Single

    Public _P_load_br_sp() As Single
    Public _P_load_bl_sp() As Single
    Public _P_load_gr_sp() As Single

    Public _P_load_l1() As Single
    Public _P_load_l2() As Single
    Public _P_load_l3() As Single

    Public _P_load_brbl() As Single
    Public _P_load_blgr() As Single
    Public _P_load_brgr() As Single

    Public _P_load_brbl_sp() As Single
    Public _P_load_blgr_sp() As Single
    Public _P_load_brgr_sp() As Single

    Public _P_load_l1l2() As Single
    Public _P_load_l2l3() As Single
    Public _P_load_l1l3() As Single

    ''' <summary>
    ''' Created only under the NEC_USA core regulation. Under any other regulation InitLoads leaves
    ''' them untouched.
    ''' </summary>
    Public nec_load_cont As nec_loads
    Public nec_load_noncont As nec_loads
    Public nec_load_cont_spaces As nec_loads
    Public nec_load_noncont_spaces As nec_loads
    Public nec_load_cont_from_downstream As nec_loads
    Public nec_load_noncont_from_downstream As nec_loads

    ''' <summary>
    ''' Gate for InitLoads. The method clears it, so something must set it to True again before the
    ''' next reset has any effect.
    ''' </summary>
    Public _loads_need_init As Boolean

    '=========================================================
    '=========================================================

    Public TP_LOAD_Correction As Double
    Public TP_LOAD_Correction_df As Double
    Public TP_LOAD_Correction_sp As Double
    Public TP_LOAD_Correction_from_downstream As Double
    Public TP_LOAD_Correction_df_from_downstream As Double
    Public TP_LOAD_Correction_sp_from_downstream As Double

    ''' <summary>
    ''' Both flags are read by FixInn: OverloadAtEndPoint together with useIncomerSC, and
    ''' FaultEndPoint together with the short-length test.
    ''' </summary>
    Public OverloadAtEndPoint As Boolean
    Public FaultEndPoint As Boolean

    Public TotalkWhYear As Double

    'renewables  ========================================


    '------------------------------
    'PV sync MAX current per phase
    'at the input of the way 
    Public MaxPVStringIsc_stc As Double
    ''' <summary>
    ''' Reset to -1 by InitLoads, while the other PV counters and currents reset to 0.
    ''' </summary>
    Public MaxPVStringIsc_stc_local As Double
    Public NoOfPVStrings As Integer
    Public NoOfPVStringsNonProtected As Integer
    Public NoOfLocalPVStrings As Integer
    Public PV_IMOD_MAX As Double
    Public IscMax_1String As Double
    '------------------------------

    'INVERTER FC
    Public InverterDesignCurrents_L1 As Double
    Public InverterDesignCurrents_L2 As Double
    Public InverterDesignCurrents_L3 As Double
    Public InverterDesignCurrents_Eff As Double
    Public InverterDesignCurrents_PF As Double
    Public FCExportCurrents_L1 As Double
    Public FCExportCurrents_L2 As Double
    Public FCExportCurrents_L3 As Double

    Public BESSChargeX_L1 As Double
    Public BESSChargeX_L2 As Double
    Public BESSChargeX_L3 As Double
    Public BESSChargeY_L1 As Double
    Public BESSChargeY_L2 As Double
    Public BESSChargeY_L3 As Double

    ''' <summary>
    ''' Set back to Nothing, not to an empty set, on every reset.
    ''' </summary>
    Private _renewables_taken_from As HashSet(Of TreeNode)
    Public BESSRatingKVA_L1 As Double
    Public BESSRatingKVA_L2 As Double
    Public BESSRatingKVA_L3 As Double
    Public BESSExportCurrents_L1 As Double
    Public BESSExportCurrents_L2 As Double
    Public BESSExportCurrents_L3 As Double
    ''' <summary>
    ''' Added to ParallelSwitchesCount to give the multiplier on TransformerFault in the
    ''' UPS-with-transformer-details branch of each starting-point property.
    ''' </summary>
    Public ___ReverseParalleledSwitches As Integer

    Public ___ZePart2Completed As Boolean

    ''' <summary>
    ''' Resets everything accumulated for this board before a new calculation pass. It returns at
    ''' once unless _loads_need_init is True.
    ''' </summary>
    Sub InitLoads()

        'optimisation 02-01-2023
        If Not _loads_need_init Then Exit Sub
        ' The flag is cleared before any reset work, so a second call in the same pass returns
        ' immediately.
        _loads_need_init = False

        'init counters first ok 12 02 2021
        'init phase loads

        '06/06/2019

        'init calculations if not assigned by parent db object
        ___ZePart2Completed = False

        ' The table is emptied before the Add calls below, because Hashtable.Add throws on a key
        ' that is already present.
        ClearLoad()
        loads.Clear()

        ' ReDim without Preserve discards the previous totals and leaves two zero elements per
        ' array.
        ReDim _P_load_br(1)
        ReDim _P_load_bl(1)
        ReDim _P_load_gr(1)

        ReDim _P_load_br_sp(1)
        ReDim _P_load_bl_sp(1)
        ReDim _P_load_gr_sp(1)

        ReDim _P_load_l1(1)
        ReDim _P_load_l2(1)
        ReDim _P_load_l3(1)

        ReDim _P_load_brbl(1)
        ReDim _P_load_blgr(1)
        ReDim _P_load_brgr(1)

        ReDim _P_load_brbl_sp(1)
        ReDim _P_load_blgr_sp(1)
        ReDim _P_load_brgr_sp(1)

        ReDim _P_load_l1l2(1)
        ReDim _P_load_l2l3(1)
        ReDim _P_load_l1l3(1)

        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then

            nec_load_cont = New nec_loads
            nec_load_noncont = New nec_loads
            nec_load_cont_spaces = New nec_loads
            nec_load_noncont_spaces = New nec_loads
            nec_load_cont_from_downstream = New nec_loads
            nec_load_noncont_from_downstream = New nec_loads

        End If

        ' The type lists per phase and per phase pair hold EnumLoadTypeInDB values. The lists that
        ' follow hold Boolean or Double values, so the element type depends on the key.
        loads.Add("type_br", New List(Of EnumLoadTypeInDB))
        loads.Add("type_bl", New List(Of EnumLoadTypeInDB))
        loads.Add("type_gr", New List(Of EnumLoadTypeInDB))
        loads.Add("type_brbl", New List(Of EnumLoadTypeInDB))
        loads.Add("type_blgr", New List(Of EnumLoadTypeInDB))
        loads.Add("type_brgr", New List(Of EnumLoadTypeInDB))

        loads.Add("is_downstream", New List(Of Boolean))
        loads.Add("is_bts_section_downstream", New List(Of Boolean))

        loads.Add("load_br", New List(Of Double))
        loads.Add("load_bl", New List(Of Double))
        loads.Add("load_gr", New List(Of Double))
        loads.Add("load_br_df", New List(Of Double))
        loads.Add("load_bl_df", New List(Of Double))
        loads.Add("load_gr_df", New List(Of Double))

        loads.Add("load_br_sp", New List(Of Double))
        loads.Add("load_bl_sp", New List(Of Double))
        loads.Add("load_gr_sp", New List(Of Double))

        loads.Add("pf_br", New List(Of Double))
        loads.Add("pf_bl", New List(Of Double))
        loads.Add("pf_gr", New List(Of Double))

        loads.Add("pf_br_normal", New List(Of Double))
        loads.Add("pf_bl_normal", New List(Of Double))
        loads.Add("pf_gr_normal", New List(Of Double))

        loads.Add("harmonic_br", New List(Of Double))
        loads.Add("harmonic_bl", New List(Of Double))
        loads.Add("harmonic_gr", New List(Of Double))

        loads.Add("load_brbl", New List(Of Double))
        loads.Add("load_blgr", New List(Of Double))
        loads.Add("load_brgr", New List(Of Double))
        loads.Add("load_brbl_df", New List(Of Double))
        loads.Add("load_blgr_df", New List(Of Double))
        loads.Add("load_brgr_df", New List(Of Double))

        loads.Add("load_brbl_sp", New List(Of Double))
        loads.Add("load_blgr_sp", New List(Of Double))
        loads.Add("load_brgr_sp", New List(Of Double))

        loads.Add("pf_brbl", New List(Of Double))
        loads.Add("pf_blgr", New List(Of Double))
        loads.Add("pf_brgr", New List(Of Double))

        loads.Add("pf_brbl_normal", New List(Of Double))
        loads.Add("pf_blgr_normal", New List(Of Double))
        loads.Add("pf_brgr_normal", New List(Of Double))

        loads.Add("harmonic_brbl", New List(Of Double))
        loads.Add("harmonic_blgr", New List(Of Double))
        loads.Add("harmonic_brgr", New List(Of Double))

        '10-12-2021
        TP_LOAD_Correction_from_downstream = 0
        TP_LOAD_Correction_df_from_downstream = 0
        TP_LOAD_Correction_sp_from_downstream = 0

        TP_LOAD_Correction = 0
        TP_LOAD_Correction_df = 0
        TP_LOAD_Correction_sp = 0

        MaxPVStringIsc_stc = 0
        NoOfPVStrings = 0
        IscMax_1String = 0
        NoOfPVStringsNonProtected = 0
        NoOfLocalPVStrings = 0
        PV_IMOD_MAX = 0
        ' MaxPVStringIsc_stc_local starts at -1, unlike the zeroed counters around it.
        MaxPVStringIsc_stc_local = -1
        TotalkWhYear = 0

        LOAD_L1_W = 0
        LOAD_L2_W = 0
        LOAD_L3_W = 0

        LOAD_L1_W_DF = 0
        LOAD_L2_W_DF = 0
        LOAD_L3_W_DF = 0

        RENEW_L1_W = 0
        RENEW_L2_W = 0
        RENEW_L3_W = 0

        RENEW_L1_VAx = 0
        RENEW_L2_VAx = 0
        RENEW_L3_VAx = 0

        RENEW_L1_W_DF = 0
        RENEW_L2_W_DF = 0
        RENEW_Imp_STC = 0

        RENEW_L3_W_DF = 0

        RENEW_L1_Isc_STC = 0
        RENEW_L2_Isc_STC = 0
        RENEW_L3_Isc_STC = 0

        RENEW_L1_Isc_STC_MAX = 0
        RENEW_L2_Isc_STC_MAX = 0
        RENEW_L3_Isc_STC_MAX = 0

        RenewableVolts = 0
        RenewableVoltsMin = 0

        '20-01-2022
        InverterDesignCurrents_L1 = 0
        InverterDesignCurrents_L2 = 0
        InverterDesignCurrents_L3 = 0
        ' Efficiency and PF are reset to 1, while every current around them is reset to 0.
        InverterDesignCurrents_Eff = 1
        InverterDesignCurrents_PF = 1
        FCExportCurrents_L1 = 0
        FCExportCurrents_L2 = 0
        FCExportCurrents_L3 = 0

        BESSChargeX_L1 = 0
        BESSChargeX_L2 = 0
        BESSChargeX_L3 = 0
        BESSChargeY_L1 = 0
        BESSChargeY_L2 = 0
        BESSChargeY_L3 = 0

        _renewables_taken_from = Nothing
        BESSRatingKVA_L1 = 0
        BESSRatingKVA_L2 = 0
        BESSRatingKVA_L3 = 0
        BESSExportCurrents_L1 = 0
        BESSExportCurrents_L2 = 0
        BESSExportCurrents_L3 = 0

    End Sub

    ''' <summary>
    ''' Returns s1 of the board chosen by getConsumerMainsBoardForMainEarthConductorTableCheck,
    ''' multiplied by ParallelCables when useParallelCables is set. For example, s1 = 95 with 2
    ''' parallel cables gives 190. It returns 0 when no board is found.
    ''' </summary>
    Function getPhaseConductorSizeForMainEarthConductorTableCheck()
        Dim mb = getConsumerMainsBoardForMainEarthConductorTableCheck()
        If mb Is Nothing Then Return 0
        Dim nParallel = 1
        'BUG 6684
        If mb.useParallelCables Then
            nParallel = mb.ParallelCables
        End If
        Return mb.s1 * nParallel
    End Function

    ''' <summary>
    ''' Returns this board when its conductor is shown. Otherwise it descends through the first db
    ''' child, recursively. Only that first db child is followed: its result, Nothing included, is
    ''' returned without trying later children. Nothing is returned when there is no db child.
    ''' </summary>
    Public Function getConsumerMainsBoardForMainEarthConductorTableCheck() As db
        '05-12-2022
        'Tree v4 implementation
        If Not HideConductor Then
            Return Me
        End If
        For Each childElement As element In Nodes
            If TypeOf childElement Is db Then
                Return DirectCast(childElement, db).getConsumerMainsBoardForMainEarthConductorTableCheck
            End If
        Next


        Return Nothing
    End Function

    ''' <summary>
    ''' Gives the RCD time for the adiabatic check on the main earth conductor. It tries the board's
    ''' own RCD first, then, for TT with tails, the incomer RCD. On a main TT board whose time is
    ''' still 0, it uses the shortest positive time among its direct db children. It returns 0 when
    ''' no branch applies.
    ''' </summary>
    Function getRCDTimeForMainEarthConductorAdiabaticCheck(isTT As Boolean, Optional isMain As Boolean = True)
        With Me
            Dim ___rcdTime As Double
            ' For TT the board's own RCD always counts. Otherwise the RCD counts only when it is
            ' not marked as backup.
            If .use_rcd AndAlso (isTT OrElse Not .RCD_Backup) Then
                If .DeviceInRCD.RCD_Adjustable Then
                    ' Ief is scaled by 1000 before it is compared with IDn_RCD. If it is below,
                    ' the fixed value 10000 is used instead of a device time. For example, Ief =
                    ' 0.2 gives 200, which is below IDn_RCD = 300, so the result is 10000.
                    If Ief * 1000 < .IDn_RCD Then
                        ___rcdTime = 10000
                    Else
                        ___rcdTime = .RCDAdjustableSec
                    End If
                Else
                    If .Ief * 1000 < .IDn_RCD Then
                        ___rcdTime = 10000
                    Else
                        ' For a non-adjustable device the time comes from getRCDTime for the
                        ' device at Ief.
                        ___rcdTime = getRCDTime(.DeviceInRCD, Ief, Nothing)
                    End If
                End If
            ElseIf isTT Then
                'incomer earth case
                If .IsTails Then
                    ' The incomer RCD is considered only for tails boards with useIncomerEarth.
                    ' Otherwise the time stays 0 and the child fallback below may apply.
                    If .useIncomerEarth Then
                        If .DeviceInIncomerRCD.RCD_Adjustable Then
                            If Ief * 1000 < .IncomerIDn_RCD Then
                                ___rcdTime = 10000
                            Else
                                ___rcdTime = .IncomerRCDAdjustableSec
                            End If
                        Else
                            If .Ief * 1000 < .IncomerIDn_RCD Then
                                ___rcdTime = 10000
                            Else
                                ___rcdTime = getRCDTime(.DeviceInIncomerRCD, Ief, Nothing)
                            End If
                        End If
                    End If
                End If
            End If

            ' Children are queried with isMain False, so the fallback reaches only one level down.
            ' Their own fallback never runs.
            If isMain Then
                If isTT Then
                    If ___rcdTime = 0 Then
                        Dim value = 0.0
                        For Each childElement As element In .Nodes
                            If TypeOf childElement Is db Then
                                Dim tmpTime = DirectCast(childElement, db).getRCDTimeForMainEarthConductorAdiabaticCheck(isTT, False)
                                If tmpTime > 0 Then
                                    ' value = 0 marks "nothing found yet", so children returning 0
                                    ' are ignored. For example, children returning 0.3, 0 and 0.04
                                    ' give 0.04.
                                    If value = 0 Then
                                        value = tmpTime
                                    Else
                                        value = Math.Min(value, CDbl(tmpTime))
                                    End If
                                End If
                            End If
                        Next
                        If value > 0 Then
                            ___rcdTime = value
                        End If
                    End If
                End If
            End If

            Return ___rcdTime

        End With

    End Function

    '03-05-2022
    Public Overrides ReadOnly Property LimitedIscMaxStartingPoint As Double
        Get
            ' Without a parent there is no source to start from, so 0 is returned.
            If ActualParent Is Nothing Then Return 0

            ' DC inverter loads start from their own Ib instead of any fault value.
            If InverterLoad AndAlso DC Then
                Return Ib
            ElseIf ActualParent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                Dim s As supply = ActualParent
                ' Under a supply, the result is the larger of this element's maxIsc and the
                ' supply's larger contribution, scaled by 1000 and Cmax.
                Return Math.Max(maxIsc, Math.Max(s.getFaultContribIpkA, s.IpnLimitedCalced) * 1000 * Cmax)
            Else
                Dim _db As db = ActualParent
                Dim valuee As Double = _db.LimitedFaults_IscMax
                ' A type 1 child of a three-phase or split-phase 3W board takes the phase-to-phase
                ' or the single-phase limited maximum, chosen by IsPhPh.
                If type = 1 AndAlso (_db.type = 3 OrElse _db.IsSplitPhase3W) Then
                    valuee = If(IsPhPh(), _db.LimitedFaults_IscMaxPhPh, _db.LimitedFaults_IscMax1ph)
                End If

                ' When the UPS applies, the UPS-contribution value replaces the one chosen above.
                ' The single-phase form is used only for a single-phase, non-PhPh child of a type
                ' 3 board.
                If _db.UPS_R > 0 AndAlso _db.IsUPS Then
                    valuee = If(type = 1 AndAlso _db.type = 3 AndAlso Not IsPhPh(), _db.LimitedFaults_IscMax1phWithUPSContr, _db.LimitedFaults_IscMaxWithUPSContr)
                End If

                ' These overrides are checked last and in this order, so a transformer board wins
                ' over the UPS and junction-box cases. They replace any value picked above.
                If _db.IsTransformer Then
                    valuee = TransformerFaultForWay(_db, False) * 1000 * Cmax
                ElseIf _db.IsUPS AndAlso _db._TransformerDetails Then
                    ' For example, TransformerFault = 10 with 2 parallel and 1 reverse-paralleled
                    ' switch gives 10 × 1000 × 3 × Cmax.
                    valuee = _db.TransformerFault * 1000 * (_db.ParallelSwitchesCount + _db.___ReverseParalleledSwitches) * Cmax
                ElseIf _db.UnknownNet AndAlso _db.IsJunctionBox Then
                    '22-04-2021
                    valuee = _db.TransformerFault * 1000 * Cmax
                End If
                Return valuee
            End If
        End Get
    End Property

    ''' <summary>
    ''' Follows the same choice order as LimitedIscMaxStartingPoint but reads the non-limited
    ''' fields: maxIsc, MaxIsc1Ph, MaxIscPhPh and the maxIscWithUPSContribution values.
    ''' </summary>
    Public Overrides ReadOnly Property NonLimitedIscMaxStartingPoint() As Double
        Get
            If ActualParent Is Nothing Then Return 0

            If InverterLoad AndAlso DC Then
                Return Ib
            ElseIf ActualParent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                Dim s As supply = ActualParent
                Return Math.Max(maxIsc, Math.Max(s.IpnNonLimited, s.getFaultContribIpkA) * 1000 * Cmax)
            Else
                Dim _db As db = ActualParent
                Dim valuee As Double = _db.maxIsc
                If _db.type = 3 OrElse _db.IsSplitPhase3W Then
                    If type = 1 Then
                        If Not IsPhPh() Then
                            valuee = _db.MaxIsc1Ph
                        Else
                            valuee = _db.MaxIscPhPh
                        End If
                    End If
                End If
                If _db.UPS_R > 0 AndAlso _db.IsUPS Then
                    valuee = If(type = 1 AndAlso _db.type = 3 AndAlso Not IsPhPh(),
                                _db.maxIscWithUPSContribution1Ph, _db.maxIscWithUPSContribution)
                End If
                If _db.IsTransformer Then
                    valuee = TransformerFaultForWay(_db, False) * 1000 * Cmax
                ElseIf _db.IsUPS AndAlso _db._TransformerDetails Then
                    valuee = _db.TransformerFault * 1000 * (_db.ParallelSwitchesCount + _db.___ReverseParalleledSwitches) * Cmax
                ElseIf _db.UnknownNet AndAlso _db.IsJunctionBox Then
                    '22-04-2021
                    valuee = _db.TransformerFault * 1000 * Cmax
                End If
                Return valuee
            End If
        End Get
    End Property

    ''' <summary>
    ''' Minimum counterpart that uses Cmin. Every supply branch is floored at this element's own
    ''' minIsc through Math.Max.
    ''' </summary>
    Public Overrides ReadOnly Property NonLimitedIscMinStartingPoint() As Double
        Get
            If ActualParent Is Nothing Then Return 0

            If InverterLoad AndAlso DC Then
                Return Ib
            ElseIf ActualParent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                Dim s As supply = ActualParent
                ' Split-phase supplies, and three-phase supplies feeding a child whose PhaseType
                ' is not 1, use the smaller of IpnNonLimited and IpNonLimited.
                If s.IsSplitPhase Then
                    Return Math.Max(Math.Min(s.IpnNonLimited, s.IpNonLimited) * 1000 * Cmin, minIsc)
                Else
                    If s.type = 1 Then
                        Return Math.Max(s.IpNonLimited * 1000 * Cmin, minIsc)
                    Else
                        If PhaseType = 1 Then
                            Return Math.Max(s.IpNonLimited * 1000 * Cmin, minIsc)
                        Else
                            Return Math.Max(Math.Min(s.IpnNonLimited, s.IpNonLimited) * 1000 * Cmin, minIsc)
                        End If
                    End If
                End If
            Else
                Dim _db As db = ActualParent
                Dim valuee As Double = _db.minIsc
                ' Split-phase 3W is checked before type 3, so a board that is both follows only
                ' the first branch.
                If _db.IsSplitPhase3W AndAlso type = 1 Then
                    valuee = If(IsPhPh(), _db.MinIscPhPh, _db.MinIsc1Ph)
                ElseIf _db.type = 3 Then
                    If type = 1 Then
                        If IsPhPh() Then
                            valuee = _db.MinIscPhPh
                        Else
                            valuee = _db.MinIsc1Ph
                        End If
                    ElseIf PhaseType = 1 AndAlso _db.PhaseType = 0 Then '27/06/2019
                        valuee = VoltsThreePhase / Math.Sqrt(Math.Pow(Re_circuit_phph_min, 2) + Math.Pow(Xe_circuit_phph_min * _FreqXMultiplier, 2)) '17/03/2017 uses phph impedance to calculate the 1ph Isc
                    End If
                End If
                If _db.IsTransformer Then
                    ' True is passed here, while the maximum properties pass False.
                    valuee = TransformerFaultForWay(_db, True) * 1000 * Cmin
                ElseIf _db.IsUPS AndAlso _db._TransformerDetails Then
                    valuee = _db.TransformerFault * 1000 * (_db.ParallelSwitchesCount + _db.___ReverseParalleledSwitches) * Cmin
                ElseIf _db.UnknownNet AndAlso _db.IsJunctionBox Then
                    '22-04-2021
                    valuee = _db.TransformerFault * 1000 * Cmin
                End If
                Return valuee
            End If
        End Get
    End Property


    ''' <summary>
    ''' Earth-fault starting point. Unlike the Isc properties, no Cmax or Cmin factor is applied
    ''' anywhere in it.
    ''' </summary>
    Public Overrides ReadOnly Property LimitedIefStartingPoint() As Double
        Get
            If ActualParent Is Nothing Then Return 0

            If InverterLoad AndAlso DC Then
                Return Ib
            ElseIf ActualParent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                ' A supply parent gives imax2 scaled by 1000.
                Return DirectCast(ActualParent, supply).imax2 * 1000
            Else
                Dim _db As db = ActualParent
                Dim valuee As Double = _db.LimitedFaults_Ief
                ' AndAlso binds tighter than OrElse, so this reads IsTransformer OrElse (IsUPS
                ' AndAlso _TransformerDetails).
                If _db.IsTransformer OrElse _db.IsUPS AndAlso _db._TransformerDetails Then
                    valuee = _db.TransformerFault * 1000
                ElseIf _db.IsRectifier Then
                    valuee = _db.TransformerFault * 1000
                ElseIf _db.UnknownNet AndAlso _db.IsJunctionBox Then
                    '22-04-2021
                    valuee = _db.TransformerFault * 1000
                End If
                Return valuee
            End If
        End Get
    End Property

    ''' <summary>
    ''' Each of the three arc-flash calculators that is present is run through the same sequence:
    ''' attach this element, InitElement with the scenarios, Incident_Energy,
    ''' Flash_Protection_Boundary and then cal. The local results are discarded, so the calls matter
    ''' only for the state they leave in each calculator.
    ''' </summary>
    Public Overrides Sub RefreshArcFlashCalcs(scenarios As Dictionary(Of String, ShortCircuitScenario))

        '17/06/2019 ArcFlash Edited
        If ArcCalc IsNot Nothing Then
            With ArcCalc
                ArcCalc.element = Me
                .InitElement(scenarios)
                Dim DstA As Double = .Incident_Energy(Nothing)        'if the plot position changes then the internal variables should change
                Dim DstC As Double
                .Flash_Protection_Boundary(0, DstC)
                Dim error_msg As String = ""
                Dim isOutOfDate As Boolean
                Dim arcColor As Color
                .cal(error_msg, arcColor, DstA, isOutOfDate)
            End With
        End If

        '02-09-2020
        If ArcCalcIncomer IsNot Nothing Then
            With ArcCalcIncomer
                ArcCalcIncomer.element = Me
                .InitElement(scenarios)
                Dim DstA As Double = .Incident_Energy(Nothing)        'if the plot position changes then the internal variables should change
                Dim DstC As Double
                ' The incomer calculator gets its boundary call with the arguments in the opposite
                ' positions from the other two calculators.
                .Flash_Protection_Boundary(DstC, 0)
                Dim error_msg As String = ""
                Dim isOutOfDate As Boolean
                Dim arcColor As Color
                .cal(error_msg, arcColor, DstA, isOutOfDate)
            End With
        End If

        '09-09-2020
        If ArcCalcIsolator IsNot Nothing Then
            With ArcCalcIsolator
                ArcCalcIsolator.element = Me
                .InitElement(scenarios)
                Dim DstA As Double = .Incident_Energy(Nothing)        'if the plot position changes then the internal variables should change
                Dim DstC As Double
                .Flash_Protection_Boundary(0, DstC)
                Dim error_msg As String = ""
                Dim isOutOfDate As Boolean
                Dim arcColor As Color
                .cal(error_msg, arcColor, DstA, isOutOfDate)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Returns the tree nodes of the other switchboards in Tag.Switchboards. The list is empty
    ''' unless this is a switchboard whose kind is not "103", which is not busbar trunking in either
    ''' role and which has a Tag.
    ''' </summary>
    Public Function getParallelIncomerNodes() As List(Of db)

        Dim out As New List(Of db)
        If isSwitchboard AndAlso kind <> "103" AndAlso BusBarTrunkingSystem = False _
            AndAlso BusBarTrunkingSection = False AndAlso Tag IsNot Nothing Then
            For Each s In Tag.Switchboards
                If s.TreeNode IsNot Me Then
                    out.Add(s.TreeNode)
                    ' Side effect: each returned board gets _ParentForSchedules set to the supply
                    ' node at the same index in Tag.Supplies. Supplies must therefore have an
                    ' entry for every switchboard index.
                    DirectCast(s.TreeNode, db)._ParentForSchedules =
                    s.Supplies(Tag.Switchboards.IndexOf(s)).TreeNode
                End If
            Next
        End If
        Return out
    End Function

    ''' <summary>
    ''' A busbar trunking section reports the backup flag of its nearest BusBarTrunkingSystem
    ''' ancestor. Reading it requires such a db ancestor.
    ''' </summary>
    Public Overrides Property RCD_Backup As Boolean
        Get
            If BusBarTrunkingSection Then
                Dim _db As db = Parent
                While Not _db.BusBarTrunkingSystem
                    _db = _db.Parent
                End While
                Return _db._RCD_Backup
            Else
                Return MyBase.RCD_Backup
            End If
        End Get
        Set(ByVal value As Boolean)
            ' The setter always writes this element's own base flag, so on a section the value
            ' written is not the value read back.
            MyBase.RCD_Backup = value
        End Set
    End Property

    Function Allow433_2_2() As Boolean
        ' Returns False only for busbar trunking sections.
        Return Not BusBarTrunkingSection
    End Function

    ''' <summary>
    ''' True when the parent is a supply, or the parent is a hidden-conductor db directly under a
    ''' supply, or no cable separates this board from the supply, or NoDeviceUpToSupply returns
    ''' something. AndAlso groups before OrElse here.
    ''' </summary>
    Function ConditionForIncomerAsMainProtection() As Boolean
        Return TypeOf Parent Is supply OrElse
            TypeOf Parent Is db AndAlso TypeOf Parent.Parent Is supply AndAlso DirectCast(Parent, db).HideConductor OrElse
            NoCableParentToSupply() OrElse NoDeviceUpToSupply() IsNot Nothing
    End Function

    ''' <summary>
    ''' Walks up consecutive db ancestors and stops at the first ancestor that is not a db. It gives
    ''' False as soon as one shows its conductor or uses a CPD or an incomer SC. With no db
    ''' ancestors it returns True.
    ''' </summary>
    Function NoCableParentToSupply()
        Dim ancestorNode = Parent
        Dim out = True
        While ancestorNode IsNot Nothing AndAlso ancestorNode.TreeNodeType = TreeNode.EnumTreeNodeType.DB
            With DirectCast(ancestorNode, db)
                If Not .HideConductor OrElse .useCPD OrElse .useIncomerSC Then
                    out = False
                    Exit While
                End If
            End With
            ancestorNode = ancestorNode.Parent
        End While
        Return out
    End Function

    Public Overrides Function getVoltsForPDSelection() As Double
        If InverterLoad AndAlso Not IsRectifierInverter Then
            ' A positive OptimisedPV_Volts takes priority over RenewableVolts for inverter loads
            ' that are not rectifier-inverters.
            Return If(OptimisedPV_Volts > 0, OptimisedPV_Volts, RenewableVolts)
        Else
            If type = 3 Then
                Return VoltsThreePhase
            Else
                Return VoltsPhase
            End If
        End If
    End Function


    ''' <summary>
    ''' Copies the upstream protective rating into Inn for short fault end points. A board with its
    ''' own CPD, or one with an incomer SC at an overload end point, keeps its Inn.
    ''' </summary>
    Sub FixInn()

        If _useCPD Then Return
        If useIncomerSC AndAlso OverloadAtEndPoint Then Return
        ' The copy happens only for FaultEndPoint boards of length 3 or less that have a parent.
        ' For example, length 2.5 under a db copies that db's incomer SC setting, or its Inn when
        ' it has no incomer SC.
        If FaultEndPoint AndAlso length <= 3 AndAlso Parent IsNot Nothing Then
            If Parent.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                With DirectCast(Parent, db)
                    If .useIncomerSC Then
                        Inn = .DeviceInIncomerSC.getIr(.DeviceSettingsIncomer, False, False)
                    Else
                        Inn = .Inn
                    End If
                End With
            ElseIf Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                Dim _s As supply = Parent
                ' A supply parent with neither EAC nor HV protection leaves Inn unchanged. The HV
                ' rating is converted through HVDeviceRatingToLV.
                If _s.UseEACProtection Then
                    Inn = _s.EACProtectionDeviceIn.getIr(_s.EACdeviceSettings, False, False)
                ElseIf _s.UseHVProtection Then
                    Inn = _s.HVDeviceRatingToLV(_s.HVProtectionDeviceIn, _s.HVdeviceSettings)
                End If
            End If
        End If

    End Sub

End Class
