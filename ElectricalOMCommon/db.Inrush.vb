' Computes a board's cumulative inrush: which downstream transformers, motors and other loads add
' a startup current, how large each part is once scaled to this board's voltage, and why any part
' is left out. addInrushContributions walks the tree on every call. CollectInrushNodes instead
' stores a flat worklist of contributing nodes with their accumulated voltage scale, stamped with
' the shared InrushPass counter, and getInrushContributionsForCalc reuses that list while the
' stamp still matches. Both paths build each part through getInrushCircuit and scale it through
' scaledPart. Transformer inrush and damage settings and the view choice are wrapped in properties
' that record the previous value for undo before changing it.
Imports ElectricalOMCommon
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.NorneToreditionFunctions

Namespace Global.ElectricalOMCommon
<Serializable()>
Partial Public Class db
    Inherits element
    Implements ISerializable

#Region " Inrush (cumulative)"

    ''' <summary>Whether the cumulative inrush value is calculated for this board.</summary>
    Public CumulativeInrush As Boolean
    ''' <summary>Which kinds of startup currents feed the cumulative inrush value.</summary>
    Public CumulativeInrushKinds As EnumInrushKinds
    ''' <summary>Include exponential decay in cumulative inrush calculations.</summary>
    Public CumulativeInrushDecay As Boolean
    ''' <summary>Internal: tells whether the decay key has already been read.</summary>
    Friend _cumInrushDecayRead As Boolean
    ''' <summary>Which sort of view to display</summary>
    Public CumInV As Integer

    ''' <summary>
    ''' Named values for CumInV, chosen through CumulativeInrushView: all contributions, the worst
    ''' case, or none.
    ''' </summary>
    Public Const InrushViewAll As Integer = 0
    Public Const InrushViewWorst As Integer = -1
    Public Const InrushViewNone As Integer = -2

    ''' <summary>Per-node collection flag.</summary>
    <NonSerialized> Public InrushCollect As Boolean

    ''' <summary>The indexed worklist, valid for _inrushNodesPass, the collecting pass.</summary>
    <NonSerialized> Private _inrushNodes As List(Of InrushNode)
    ''' <summary>
    ''' Holds the InrushPass value that was current when _inrushNodes was built. A worklist is
    ''' reused only while this equals InrushPass, so changing the shared counter makes every board's
    ''' stored worklist stale at once without clearing any of them.
    ''' </summary>
    <NonSerialized> Private _inrushNodesPass As Integer
    ''' <summary>Tags the indexed worklists with the pass that collected them.</summary>
    Public Shared InrushPass As Integer

#End Region

    Public _MotorStarterOverloadRelayId As String
    Public OverloadRunUsed As OverloadRun
    Public _PredefWays As PredefinedWays
    Public _InvProperties As InverterProperties
    Public CoupledMainDBForParallel As db
    Protected _bus_bar_trunking_system As Boolean
    Protected _bus_bar_trunking_section As Boolean
    Public Shared SaveCounter As Integer
    Private _predefwaystmp As PredefinedWays
    Private __Highway_tmp As Boolean
    <NonSerialized> Public NewForMENDefault As Boolean
    Public DrawingNo As String
    Public ReportUnChecked As Boolean
    Public EarthSys As EnumEarthSys
    Private _L1onTop As Boolean
    Private _ways_factor As Boolean
    Public MobileEOM_DBTests As List(Of DBTest)
    Public _ArcCalcIncomer As ArcCalc
    Public _ArcCalcIsolator As ArcCalc
    Public _ecs_matrix As MiviTro.Geometry.Matrix
    Private _orientation_available As Object
    Private _no_regrow As Boolean
    Public _HideOL As Boolean
    Private _IsTails As Boolean
    Public OriginPoint As Boolean
    Public DefineVD As Boolean
    Public ZeMeasured As Double
    Public Mounting As String
    Public IPRating As String
    Public Classification As String
    Public BoardInAtype As Integer
    Public BoardCLS As Double
    Public BoardFaultLevel As String
    Public BoardRMS1s As String
    Public Use_UPS_pf As Boolean
    Public UPS_pf As Double
    Public UPS_CapacitorCharging As Boolean
    Public UPS_Eff As Double
    Public UPS_Harmonics_Per As Double
    Public UPS_Charging_Current As Double
    Public UPS_Connected_Ib As Double
    Public _UPS_KVA As Double
    Public _incomer_rcd_classification_type As String
    Public _ways_value As Integer
    Public FromSource_vold_drop_L1 As Double
    Public FromSource_vold_drop_L2 As Double
    Public FromSource_vold_drop_L3 As Double
    Public FromSource_vold_drop_L1_per As Double
    Public FromSource_vold_drop_L2_per As Double
    Public FromSource_vold_drop_L3_per As Double
    Public FromSource_vold_rise_L1 As Double
    Public FromSource_vold_rise_L2 As Double
    Public FromSource_vold_rise_L3 As Double
    Public FromSource_vold_rise_L1_per As Double
    Public FromSource_vold_rise_L2_per As Double
    Public FromSource_vold_rise_L3_per As Double
    Public max_element_vold_drop As Double
    Public db_count As Integer
    Public VDUserLights As Double
    Public final_vold_drop As Double
    Public IsBalanced As Boolean
    Public AutoDiversityOnSubCircuits As Boolean
    <NonSerialized> Public _copied_ties As List(Of CopiedTie)
    Public Shared _serialize_copied_couplings As Boolean
    <NonSerialized> Public _copied_coupled_sections As List(Of CopiedCoupledSection)
    <NonSerialized> Public _copied_supply_from As db
    <NonSerialized> Public _copied_supply_index As Integer
    <NonSerialized> Public _copied_layout_manager_from As db
    <NonSerialized> Public _copied_hidden_supply_way As Integer
    <NonSerialized> Public _copied_layout_manager_way As Integer
    <NonSerialized> Public _copied_layout_manager_supply As Integer
    <NonSerialized> Public _copied_untethered As Boolean
    <NonSerialized> Public _from_a_template As Boolean
    <NonSerialized> Public _copied_central As Boolean
    <NonSerialized> Public _copied_paged As Boolean
    <NonSerialized> Public _copied_supply_active As Boolean
    <NonSerialized> Public _copied_from_node As db
    <NonSerialized> Private _kept_auto_spare As spare
    Public _SpaceRows As List(Of SpaceRow)
    Public PreDefineLoad_L1 As Double
    Public PreDefineLoad_L2 As Double
    Public PreDefineLoad_L3 As Double
    Public PreDefinePF_L1 As Double
    Public PreDefinePF_L2 As Double
    Public PreDefinePF_L3 As Double
    Public PreDefineLoad_TmpForPhPh As Double
    Public IsolatedLocalEarth As Boolean
    Public UseLocalEarth As Boolean
    Public LocalRe As Double
    Public LocalXe As Double
    Public LocalRother As Double
    Public LocalXother As Double
    Public _use_isolating_switch As Boolean
    Public isolating_switch_type As String
    Public _useIncomerSPD As Boolean
    Public _GEMCReader As CyriRo.GEMCMaster.GEMCMeter
    <NonSerialized> Public _DeviceInIncomerSCTmp As DeviceIn
    Public StopRaiseEarthIncomer As Boolean
    Public RaiseEarthRequiredIncomer As Boolean
    Public _useIncomerSC As Boolean
    Public _useIncomerEarth As Boolean
    Public IncomerInn As Double
    Public _IncomerIDn_RCD As Double
    Public _IncomerInn_RCD As Double
    Public _IncomerRCDAdjustableSec As Double
    Public IncomerSCUltimeate_kA As Double
    Public IncomerSCService_kA As Double
    Public IncomerReinforced_KA As Double
    Public _DC_Ikm_Incomer As Double
    Public IncomersEarthDiscriminationIsOk As Integer
    Public IncomersSCDiscriminationIsOk As Boolean
    Public isSpare As Boolean
    Public VELROTECSurge As String
    Public VELROTECZe As String
    Public VELROTECRe As String
    Public AHKSIsc As String
    Public AHKDIsc As String
    Public AHKMOhms As String
    Public HasPFC As Boolean
    Public PFCValue As Double
    Public Load_L1_NotCorrected_sp As Double
    Public Load_L2_NotCorrected_sp As Double
    Public Load_L3_NotCorrected_sp As Double
    Public _bts_undo_section As db
    Public _bts_undo_bts As db
    Public _bts_needs_fix As Boolean
    Public _ParallelProtectionIncomer As Integer
    Public _ParallelProtectionDeratingIncomer As Double
    Public _isSplitDB As Boolean
    Public Generator As supply
    Public DBCloneName As String
    Public DBClone As db
    Public FinalCircuit As Boolean
    Public Highway As Boolean
    Public LucyBlock As Boolean
    Public _TransformerVDIncludeSource As Boolean
    Public _TransformerCTE As Boolean
    Public _TxSP As Boolean
    <NonSerialized> Public CableAs3W As Boolean
    Public _TransformerInverter As Boolean
    Public _TransformerVoltsPhase As Double
    Public _TransformerCosf As Double
    Public _TransformerPF As Double
    Public _TransformerOutput As Boolean
    Public _TransformerIpf As Double
    ''' <summary>
    ''' Read by transformerSkipReason: a value of 1 or less, or a duration in the next field under
    ''' 0.01, marks the transformer NoInrushSet. Changed with undo through TransformerInrushProp.
    ''' </summary>
    Public _TransformerInrush As Double
    Public _TransformerInrushDuration As Double
    Public _TransformerConnection As Integer
    ''' <summary>
    ''' When set, transformerSkipReason returns Limiter before it looks at the inrush values, so the
    ''' transformer's inrush is left out of the total.
    ''' </summary>
    Public _TxInrushLimit As Boolean
    ''' <summary>
    ''' Together with a positive _TxInrushTau, selects exponential decay in ApplyInrushDecay.
    ''' Otherwise, when decay is on for the root, the transformer falls back to Points decay with
    ''' DefaultTxInrushTau.
    ''' </summary>
    Public _TxInrushDecay As Boolean
    Public _TxInrushTau As Double
    ''' <summary>
    ''' Tau used by ApplyInrushDecay for Points decay when a transformer has no exponential settings
    ''' of its own.
    ''' </summary>
    Public Const DefaultTxInrushTau As Double = 0.12
    Public _TxDamage As Boolean
    Public _TxDamageStd As Integer
    Public _TxDamageDry As Integer
    Public _TxDamagePrimStar As Boolean
    Public _TxDamageFreq As Integer
    Public _TxTap As Double
    Public SplitI_L1 As Double
    Public SplitI_L2 As Double
    Public SplitI_N As Double
    Public LLWattsPF As Double
    Public LLWattsLeading As Boolean
    Public Const SplitHalfWindingR As Double = 1.5
    Public Const SplitHalfWindingX As Double = 1.2
    Public SplitZr As Double
    Public SplitZx As Double
    Public TransformerVoltDrop As Double
    Public _MotorStarterOverload As Double
    Public UseOLForIz As Boolean
    Public _MotorStarterOverloadClass As OverloadRelayCurve.EnumOverloadClass
    Public _TransferSwitchLoad As Double
    Public DinRailLevels As Integer
    Public Harmonics_L1 As Double
    Public Harmonics_L2 As Double
    Public Harmonics_L3 As Double
    Public Harmonic_total_per As Double
    Public Point_Load_L1 As myPoint
    Public Point_Load_L2 As myPoint
    Public Point_Load_L3 As myPoint
    Public Point_Load_df_L1 As myPoint
    Public Point_Load_df_L2 As myPoint
    Public Point_Load_df_L3 As myPoint
    Public Point_Harmonic_L1 As myPoint
    Public Point_Harmonic_L2 As myPoint
    Public Point_Harmonic_L3 As myPoint
    Public IsBTS As Boolean
    Public BusbarCableIndex As Integer
    Public BusbarCSA As Double
    Public BusbarIt As Double
    Public BusbarCSAIndex As Integer
    Public BusbarMethod As String
    Public BusbarParallel As Integer
    Public UseBusbarParallel As Boolean
    Public BusbarCPCMethod As Integer
    Public UseLimitedIncomer As Boolean
    Public ElementsMoreThanTwo As Boolean
    Public _ParallelSwitchesSave As List(Of db)
    Public UPS_3Phto1Ph As Boolean
    Public _ParallelRectifiers As Integer
    Public _UseDesignIBForRectifiers As Boolean
    Public _RectifierCommonN As Boolean
    Public _RectifierLoad As Double
    Public _IbRectifierDownstream As Double
    Public _rcbo_type_incomer As String
    Public _AFDD_Incomer As Boolean
    Public _BiDir_Incomer As Boolean
    Public TotalLengthToSupply_only_calcs As Double
    Public _CPDPolesIncomer As Integer
    Public RVT_ForceReplace As Boolean
    Public RVT_tmp_under_creation As Boolean
    Public ExcludeFromVELROTEC As Boolean
    Public _TMP_STAR_DELTA_CONNECTION As Boolean
    Public TotalEarthLeakageDownstream As Double
    Public nec_total_load As Double
    Public Valvanix_DB_Schedule As Valvanix_DB_Schedule
    Public _Revisions As List(Of ProjectInfo.ProjectRevision)
    Public ParallelNonIdenticalSources As Dictionary(Of db, List(Of supply))
    Public _tmp_disposeSelfForSectionFunctions As Boolean
    Public tmp_prev_ways_for_mobeom_sync As Integer
    Public Amps_Total_Valvanix As Double
    Public mc_tmp_pf As Double
    Public ISOLID As String
    Public IsolIDUse As Boolean
    Public IsolCustomUse As Boolean
    Public IsolCustom As String
    Public NoSelIn As Boolean
    Public NoDownDiv As Boolean
    Public _HideDBLabel As Boolean
    Public BusbarSectionDivLocal As Boolean
    Public _temp_rvt_ats_2nd_db_start_slot As Integer
    Public _temp_rvt_ats_2nd_db As db
    Public _temp_rvt_ats_2nd_slot As element
    Public OVERWRITE_IB As Double
    Public MotorEffectiveDF As Double
    Public _SplitLoadForParallel As Boolean
    Public _NonIdenticalParalleled As Boolean
    Public _tmp_is_main_db_not_protected As Boolean
    Public _tmp_pasted_couplers As List(Of db)
    Public ___SkipJBMotorStarter As Boolean
    Public OpSeqFaultIncomer As Double
    Public UseDefManuf As Boolean
    Public DefManuf As String
    Public WarnDefManuf As Boolean
    Public BWCBent As Boolean
    Public CoupledSwitchboardLoadSourceDB As db
    <NonSerialized> Public ASNZSDemandFactors As Double()
    Public _RCD_TYPE_FOR_COORDINATION As String

    ''' <summary>
    ''' Shared by all instances: one list for the type, not one per board.
    ''' </summary>
    Public Shared Ways As New List(Of String)
    Public Shared WaysVertical As New List(Of String)

#Region " Inrush (cumulative)"

    ''' <summary>Add the transformer Inrush current as a property to allow undo/redo.</summary>
    <Browsable(False)>
    Public Property TransformerInrushProp() As Double
        Get
            Return _TransformerInrush
        End Get
        Set(value As Double)
            ' Equal values record nothing, so entering the same number again adds no undo step.
            ' The old value is passed before the field is overwritten, so the undo action holds
            ' the value to restore.
            If value <> _TransformerInrush Then
                _add_property_undo_action("TransformerInrushProp", _TransformerInrush)
                _TransformerInrush = value
            End If
        End Set
    End Property

    ''' <summary>Add the transformer Inrush duration as a property to allow undo/redo.</summary>
    <Browsable(False)>
    Public Property TransformerInrushDurationProp() As Double
        Get
            Return _TransformerInrushDuration
        End Get
        Set(value As Double)
            If value <> _TransformerInrushDuration Then
                _add_property_undo_action("TransformerInrushDurationProp", _TransformerInrushDuration)
                _TransformerInrushDuration = value
            End If
        End Set
    End Property

    ''' <summary>Add the transformer damage standard as a property to allow undo/redo.</summary>
    <Browsable(False)>
    Public Property TxDamageStdProp() As Integer
        Get
            Return _TxDamageStd
        End Get
        Set(value As Integer)
            If value <> _TxDamageStd Then
                _add_property_undo_action("TxDamageStdProp", _TxDamageStd)
                _TxDamageStd = value
            End If
        End Set
    End Property

    ''' <summary>Add the transformer damage dry/encapsulated state as a property to allow undo/redo.</summary>
    <Browsable(False)>
    Public Property TxDamageDryProp() As Integer
        Get
            Return _TxDamageDry
        End Get
        Set(value As Integer)
            If value <> _TxDamageDry Then
                _add_property_undo_action("TxDamageDryProp", _TxDamageDry)
                _TxDamageDry = value
            End If
        End Set
    End Property

    ''' <summary>Add the transformer damage primary star flag as a property to allow undo/redo.</summary>
    <Browsable(False)>
    Public Property TxDamagePrimStarProp() As Boolean
        Get
            Return _TxDamagePrimStar
        End Get
        Set(value As Boolean)
            If value <> _TxDamagePrimStar Then
                _add_property_undo_action("TxDamagePrimStarProp", _TxDamagePrimStar)
                _TxDamagePrimStar = value
            End If
        End Set
    End Property

    ''' <summary>Add the transformer damage frequency flag as a property to allow undo/redo.</summary>
    <Browsable(False)>
    Public Property TxDamageFreqProp() As Integer
        Get
            Return _TxDamageFreq
        End Get
        Set(value As Integer)
            If value <> _TxDamageFreq Then
                _add_property_undo_action("TxDamageFreqProp", _TxDamageFreq)
                _TxDamageFreq = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Rated current of this transformer times a multiplier. The phase voltage is turned into a
    ''' current from _TransformerKVA, and the result is rounded to two decimals.
    ''' </summary>
    Public Function InrushTxCurrentAt(multiplier As Double) As Double
        Dim voltage As Double = VoltsPhase
        ' For a board of type 3, the phase voltage is converted with the supply connection before
        ' the line-current formula below is applied.
        If type = 3 Then voltage = get3PhVoltsFrom1Ph(voltage, SupplyConnection)
        ' Zero or negative voltage returns 0 instead of dividing by zero.
        If voltage <= 0 Then Return 0
        Dim currentAtVoltsPhase As Double
        ' Type 1 uses I = kVA·1000 / V, and every other type uses I = kVA·1000 / (V·√3). The rated
        ' current is rounded to 0.1 A before the multiplier is applied. For example, 100 kVA at
        ' 400 V gives 144.3 A, and a multiplier of 12 gives 1731.6 A; 50 kVA at 230 V for type 1
        ' gives 217.4 A.
        If type = 1 Then currentAtVoltsPhase = myRound(_TransformerKVA * 1000 / voltage, 1) Else currentAtVoltsPhase = myRound(_TransformerKVA * 1000 / (voltage * Math.Sqrt(3)), 1)
        Return Math.Round(multiplier * currentAtVoltsPhase, 2)
    End Function

    ''' <summary>
    ''' Value to write for the decay setting. It is False only when check is False and decay is
    ''' True; every other combination gives True.
    ''' </summary>
    Public Shared Function InrushDecaySaved(check As Boolean, decay As Boolean) As Boolean
        Return check OrElse Not decay
    End Function

    ''' <summary>
    ''' Value to use after loading. When the key was read, the stored decay is returned as it is.
    ''' Without the key, the result is the opposite of check: check True gives False, and check
    ''' False gives True.
    ''' </summary>
    Public Shared Function InrushDecayLoaded(check As Boolean, decay As Boolean, keyRead As Boolean) As Boolean
        If keyRead Then Return decay
        Return Not check
    End Function

    ''' <summary>
    ''' Only db and supply roots carry the setting; any other node type turns decay off.
    ''' </summary>
    Public Shared Function InrushDecayOf(root As Tree.TreeNode) As Boolean
        Dim sourceDB = TryCast(root, db)
        If sourceDB IsNot Nothing Then Return sourceDB.CumulativeInrushDecay
        Dim sourceSupply = TryCast(root, supply)
        If sourceSupply IsNot Nothing Then Return sourceSupply.CumulativeInrushDecay
        Return False
    End Function

    ''' <summary>
    ''' Changes each transformer part in place and leaves parts of any other kind untouched. A part
    ''' is a reference object, so the caller's list sees the new Decay and Tau.
    ''' </summary>
    Public Shared Sub ApplyInrushDecay(parts As IEnumerable(Of InrushContribution), decay As Boolean)
        For Each it As InrushContribution In parts
            If it.Kind = EnumInrushKinds.Transformers Then
                Dim tx As db = TryCast(it.Node, db)
                ' There are three outcomes. If decay is off or the node is not a db, the part gets
                ' None with tau 0. If the transformer has _TxInrushDecay and a positive
                ' _TxInrushTau, it gets Exponential with that tau. Otherwise it gets Points with
                ' DefaultTxInrushTau; for example, _TxInrushDecay True with a tau of 0 gives
                ' Points at 0.12.
                If Not decay OrElse tx Is Nothing Then
                    it.Decay = InrushDecay.None
                    it.Tau = 0
                ElseIf tx._TxInrushDecay AndAlso tx._TxInrushTau > 0 Then
                    it.Decay = InrushDecay.Exponential
                    it.Tau = tx._TxInrushTau
                Else
                    it.Decay = InrushDecay.Points
                    it.Tau = DefaultTxInrushTau
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same undo-recording pattern as the transformer properties, applied to CumInV; see the
    ''' InrushView constants for the named values.
    ''' </summary>
    Public Property CumulativeInrushView() As Integer
        Get
            Return CumInV
        End Get
        Set(value As Integer)
            If value <> CumInV Then
                _add_property_undo_action("CumulativeInrushView", CumInV)
                CumInV = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Walks from this board using its own root scale. When this board is itself a transformer,
    ''' every part comes back already multiplied by its InrushCurrentRatio.
    ''' </summary>
    Public Function getInrushContributions(kinds As EnumInrushKinds, Optional skipped As List(Of InrushContribution) = Nothing) As List(Of InrushContribution)
        Return getInrushContributionsBelow(Me, kinds, skipped)
    End Function

    ''' <summary>
    ''' Performs a plain recursive walk on every call; getInrushContributionsForCalc yields the same
    ''' kinds of parts from a stored worklist. Parts that are left out come back only through
    ''' skipped, and only when the caller supplies that list.
    ''' </summary>
    Public Shared Function getInrushContributionsBelow(root As Tree.TreeNode, kinds As EnumInrushKinds, Optional skipped As List(Of InrushContribution) = Nothing) As List(Of InrushContribution)
        Dim list As New List(Of InrushContribution)
        addInrushContributions(root, kinds, list, skipped, InrushRootScale(root))
        Return list
    End Function

    ''' <summary>Ratio of the transformer rated voltage to the connection voltage.</summary>
    Public Function InrushCurrentRatio() As Double
        ' Non-transformers, and boards with a non-positive voltage on either side, give 1, which
        ' leaves currents unchanged. Otherwise downstream currents are multiplied by
        ' TransformerVoltsPhase / VoltsPhase. With 230 and 400 the ratio is 0.575, so 100 A below
        ' the transformer counts as 57.5 A here.
        If Not IsTransformer OrElse VoltsPhase <= 0 OrElse TransformerVoltsPhase <= 0 Then Return 1
        Return TransformerVoltsPhase / VoltsPhase
    End Function

    ''' <summary>A UPS board stops the recursion, its downstream inrush is unknown.</summary>
    Public ReadOnly Property InrushStopsAtUPS As Boolean
        Get
            ' Requires both the UPS flag and transformer details. A UPS without details is walked
            ' like an ordinary board.
            Return IsUPS AndAlso _TransformerDetails
        End Get
    End Property

    ''' <summary>A transformer root is measured at the transformer, at its own voltage ratio.</summary>
    Public Shared Function InrushRootScale(root As Tree.TreeNode) As Double
        ' Any root that is not a db, or a db that is not a transformer, gives a scale of 1.
        Dim sourceDB = TryCast(root, db)
        If sourceDB IsNot Nothing Then Return sourceDB.InrushCurrentRatio()
        Return 1
    End Function

    ''' <summary>
    ''' Multiplies the part's Inrush and Running in place and returns the same object; Duration,
    ''' PeakFactor and Stage are not scaled. Nothing and a scale of exactly 1 pass through
    ''' untouched. Every caller passes a part just built by getInrushCircuit, so the change reaches
    ''' no other list.
    ''' </summary>
    Private Shared Function scaledPart(part As InrushContribution, scale As Double) As InrushContribution
        If part Is Nothing OrElse scale = 1 Then Return part
        part.Inrush *= scale : part.Running *= scale
        Return part
    End Function

    ''' <summary>
    ''' Visits only direct children, skipping non-elements and inactive elements, and recurses board
    ''' by board. A transformer's downstream parts are appended before the transformer's own part,
    ''' because the recursion runs before the append at the end of the loop body. Children that are
    ''' neither boards nor final circuits add nothing.
    ''' </summary>
    Private Shared Sub addInrushContributions(board As Tree.TreeNode, kinds As EnumInrushKinds, list As List(Of InrushContribution), skipped As List(Of InrushContribution), scale As Double)
        For Each childNode As Tree.TreeNode In board.Nodes
            Dim el As element = TryCast(childNode, element)
            If el Is Nothing OrElse Not el.IsActive Then Continue For
            Dim it As InrushContribution = Nothing
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                ' The DB node type is relied on to mean the element is a db; the conversion fails
                ' if it is not.
                Dim childDB As db = el
                If childDB.IsTransformer Then
                    ' A transformer: it contributes its inrush, scaled to this board's voltage, and the recursion continues on its secondary side.
                    it = scaledPart(getInrushCircuit(childDB, kinds), scale)
                    ' Ratios compound along a chain. A transformer with ratio 0.5 fed from one
                    ' with ratio 0.4 gives its own downstream loads a scale of 0.2.
                    addInrushContributions(childDB, kinds, list, skipped, scale * childDB.InrushCurrentRatio())
                ElseIf childDB.InrushStopsAtUPS Then
                    ' A UPS board: stop the recursion and add nothing but its running current, the downstream inrush is unknown.
                    it = New InrushContribution() With {.Node = childDB, .Running = childDB.Ib * scale, .Skipped = InrushSkipReason.UPS}
                Else
                    ' An ordinary sub-board adds no part of its own and passes the same scale
                    ' down, so its loads count at this board's voltage.
                    addInrushContributions(childDB, kinds, list, skipped, scale)
                End If
            ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                ' A final circuit without any inrush kind comes back as Nothing and is dropped
                ' below.
                it = scaledPart(getInrushCircuit(el, kinds), scale)
            End If
            If it Is Nothing Then Continue For
            ' Parts with a skip reason are reported only when the caller supplies skipped;
            ' otherwise they are discarded.
            If it.Skipped = InrushSkipReason.None Then list.Add(it) Else If skipped IsNot Nothing Then skipped.Add(it)
        Next
    End Sub

    ''' <summary>
    ''' Must run on a board before its stored list can be used. It stamps the list with the current
    ''' InrushPass, and addInrushNodes on a parent, or getInrushContributionsForCalc, reuses the
    ''' list only while the pass is unchanged. Collecting deeper boards first in a pass lets each
    ''' parent splice in its children's lists instead of walking them again.
    ''' </summary>
    Public Sub CollectInrushNodes()
        Dim list = New List(Of InrushNode)()
        addInrushNodes(Me, list, InrushRootScale(Me))
        _inrushNodes = list
        _inrushNodesPass = InrushPass
    End Sub

    ''' <summary>
    ''' Records nodes, not contributions. The kinds filter and the skip reasons are applied later by
    ''' getInrushCircuit, so a final circuit is listed whenever it has any inrush kind. A UPS board
    ''' is listed with the current scale and ends its branch. A transformer is listed before its
    ''' downstream nodes, which is the reverse of the order used by addInrushContributions.
    ''' </summary>
    Private Shared Sub addInrushNodes(board As Tree.TreeNode, list As List(Of InrushNode), scale As Double)
        For Each childNode As Tree.TreeNode In board.Nodes
            Dim el As element = TryCast(childNode, element)
            If el Is Nothing OrElse Not el.IsActive Then Continue For
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim childDB As db = el
                If childDB.InrushStopsAtUPS Then
                    list.Add(New InrushNode() With {.Node = childDB, .Scale = scale})
                    Continue For
                End If
                If childDB.IsTransformer Then list.Add(New InrushNode() With {.Node = childDB, .Scale = scale})
                ' A child's stored list was built with the child's own root scale, which is its
                ' InrushCurrentRatio. Multiplying each entry by this level's scale therefore gives
                ' the factor the walk below would give. For example, scale 2 with a stored entry
                ' of 0.25 gives 0.5, the same as walking at 2 × 0.25. A stale stamp falls through
                ' to the walk.
                If childDB._inrushNodes IsNot Nothing AndAlso childDB._inrushNodesPass = InrushPass Then
                    For Each subNode As InrushNode In childDB._inrushNodes
                        list.Add(New InrushNode() With {.Node = subNode.Node, .Scale = scale * subNode.Scale})
                    Next
                    Continue For
                End If
                addInrushNodes(childDB, list, scale * childDB.InrushCurrentRatio())
            ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso inrushKindOf(el) <> EnumInrushKinds.None Then
                list.Add(New InrushNode() With {.Node = el, .Scale = scale})
            End If
        Next
    End Sub

    ''' <summary>Indexed form, analysis time: reads the worklist collected into the root, falls back to a plain walk when the worklist belongs to an older pass or is not present yet.</summary>
    Public Shared Function getInrushContributionsForCalc(root As Tree.TreeNode, kinds As EnumInrushKinds, Optional skipped As List(Of InrushContribution) = Nothing) As List(Of InrushContribution)
        Dim targetDB As db = TryCast(root, db)
        Dim nodes As List(Of InrushNode)
        ' The fallback list is built only for this call and is not stored, so the root's worklist
        ' stays as it was.
        If targetDB IsNot Nothing AndAlso targetDB._inrushNodes IsNot Nothing AndAlso targetDB._inrushNodesPass = InrushPass Then
            nodes = targetDB._inrushNodes
        Else
            nodes = New List(Of InrushNode)()
            addInrushNodes(root, nodes, InrushRootScale(root))
        End If
        Dim list As New List(Of InrushContribution)()
        For Each it As InrushNode In nodes
            Dim el As element = it.Node
            Dim part As InrushContribution
            ' Only UPS boards and transformers appear as db entries in a worklist. A db that is
            ' not a transformer is therefore taken as a UPS stop: it gets its running current
            ' only, scaled, with the UPS skip reason.
            If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso Not CType(el, db).IsTransformer Then
                part = New InrushContribution() With {.Node = el, .Running = el.Ib * it.Scale, .Skipped = InrushSkipReason.UPS}
            Else
                ' Transformers and final circuits are built fresh and scaled by the accumulated
                ' factor stored with the node.
                part = scaledPart(getInrushCircuit(el, kinds), it.Scale)
            End If
            If part Is Nothing Then Continue For
            If part.Skipped = InrushSkipReason.None Then list.Add(part) Else If skipped IsNot Nothing Then skipped.Add(part)
        Next
        Return list
    End Function

    ''' <summary>One circuit's part in the cumulative inrush, Nothing if it contributes nothing in any case.</summary>
    Public Shared Function getInrushCircuit(el As element, kinds As EnumInrushKinds) As InrushContribution
        ' Parts returned from here are unscaled; the callers apply the voltage scale.
        Dim it As InrushContribution = Nothing
        If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            Dim txDB As db = el
            ' An ordinary board contributes nothing here.
            If Not txDB.IsTransformer Then Return Nothing
            ' The part is built even when it is skipped, so that its reason and running current
            ' can still be reported.
            it = New InrushContribution() With {.Node = txDB, .Kind = EnumInrushKinds.Transformers, .Running = txDB.Ib, .Duration = txDB._TransformerInrushDuration, .Skipped = transformerSkipReason(txDB, kinds)}
            ' Inrush stays at its default unless details are present and the unit is not a
            ' rectifier or inverter. A transformer with details that is skipped as Limiter,
            ' NoInrushSet or NotIncluded still carries its inrush value.
            If txDB._TransformerDetails AndAlso it.Skipped <> InrushSkipReason.RectifierInverter Then it.Inrush = txDB.getInrushTxCurrent()
        ElseIf el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
            Dim kind As EnumInrushKinds = inrushKindOf(el)
            If kind = EnumInrushKinds.None Then Return Nothing
            Dim motor As Boolean = (kind = EnumInrushKinds.Motors)
            Dim duration As Double = el.MotorStartingCurentDuration
            ' For a motor with MotorAF above 1, a set duration of 0.1 s or less becomes 0.15 s.
            ' For example, 0.05 s becomes 0.15 s, while 0.2 s stays as set.
            If motor AndAlso el.MotorAF > 1 AndAlso duration <= 0.1 Then duration = 0.15
            ' Inrush is the non-continuous running current times the starting multiple, for
            ' example 20 A × 6 = 120 A. PeakFactor is MotorAF for motors, never below 1, and 1 for
            ' other loads. A kind missing from the requested flags is marked NotIncluded rather
            ' than dropped.
            it = New InrushContribution() With {.Node = el, .Kind = kind, .Inrush = el.IbNoContinuous() * el.MotorStartingCurrentM, .Running = el.Ib, .Duration = duration, .PeakFactor = If(motor, Math.Max(el.MotorAF, 1), 1), .Skipped = If((kinds And kind) <> 0, InrushSkipReason.None, InrushSkipReason.NotIncluded)}
        Else
            Return Nothing
        End If
        it.Stage = el.InrushStartStep
        ' A stage below 1 marks the part NotStarted, but only when no earlier reason was set, so
        ' the first reason wins.
        If it.Skipped = InrushSkipReason.None AndAlso it.Stage < 1 Then it.Skipped = InrushSkipReason.NotStarted
        Return it
    End Function

    Private Shared Function transformerSkipReason(tx As db, kinds As EnumInrushKinds) As InrushSkipReason
        ' Checks run in order and the first match wins. A DC or inverter unit reports
        ' RectifierInverter even when transformers are not among the requested kinds.
        If tx._TransformerDC OrElse tx.IsInverter Then Return InrushSkipReason.RectifierInverter
        If Not tx._TransformerDetails Then Return InrushSkipReason.NoDetails
        If tx._TxInrushLimit Then Return InrushSkipReason.Limiter
        ' A multiple of 1 or less, or a duration under 0.01 s, counts as no inrush set; for
        ' example, 8 at 0.005 s is skipped.
        If tx._TransformerInrush <= 1 OrElse tx._TransformerInrushDuration < 0.01 Then Return InrushSkipReason.NoInrushSet
        If (kinds And EnumInrushKinds.Transformers) = 0 Then Return InrushSkipReason.NotIncluded
        Return InrushSkipReason.None
    End Function

    Private Shared Function inrushKindOf(el As element) As EnumInrushKinds
        ' Checks run in order, and any failure gives None, which drops the circuit from both
        ' walks. The circuit's type must declare a starting current.
        If el.TypeElement Is Nothing OrElse Not el.TypeElement.HasStartingCurrent Then Return EnumInrushKinds.None
        ' Batteries and renewable sources that are not motors never count.
        If el.IsBESS OrElse (el.IsRenewableSource AndAlso Not el.TypeElement.IsMotor) Then Return EnumInrushKinds.None
        ' Uses the same thresholds as transformers: a multiple above 1 and a duration of at least
        ' 0.01 s.
        If el.MotorStartingCurrentM <= 1 OrElse el.MotorStartingCurentDuration < 0.01 Then Return EnumInrushKinds.None
        If el.TypeElement.IsMotor Then Return EnumInrushKinds.Motors
        ' A load that is not a motor counts only when LEDSC is set. It is then Lighting if its
        ' diversity category is lighting, and OtherLoads otherwise.
        If Not el.LEDSC Then Return EnumInrushKinds.None
        If el.TypeElement.DiversityCategory = Data.FinalCircuits.FinalCircuitType.EnumDiversityCategories.Lighting Then Return EnumInrushKinds.Lighting
        Return EnumInrushKinds.OtherLoads
    End Function

#End Region

End Class
End Namespace
