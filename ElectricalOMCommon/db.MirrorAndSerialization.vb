' Copies the state of one distribution board node into another and writes a board's state out for
' .NET serialization. _mirror lets the base element copy its own state first, then takes each
' board setting from the source. Nested objects are cloned rather than assigned, and the clones
' that need an owner are given Me; the incomer time–current curves are cleared instead of copied.
' GetObjectData follows the ISerializable pattern: the base writes first, then each value goes
' under a string key, several of them only when they differ from a default. Parallel switches are
' filtered of deleted boards before writing, and coupling data for a copy is written only when
' _serialize_copied_couplings is set, with node references passed through _node_of_the_copy.
Imports System.Runtime.Serialization
Imports Microsoft.VisualBasic.CompilerServices
Imports ElectricalOMCommon.Tree
Imports System.Drawing

Partial Public Class db
    Inherits element

#Region "Public Functions"

    ''' <summary>
    ''' Mirrors a db tree node
    ''' </summary>
    ''' <param name="cp"></param>
    ''' <remarks></remarks>
    Public Overrides Sub _mirror(ByVal cp As TreeNode)
        ' The base element copies its part of the state first, so the board-specific assignments
        ' below are applied on top of it.
        MyBase._mirror(cp)
        ' DirectCast throws InvalidCastException when cp is not a db, so this method can only be
        ' called with another board as the source.
        Dim dbs = DirectCast(cp, db)
        ' When the source has no premises settings, the target keeps the settings it already had
        ' rather than being set to Nothing. The same holds for the other guarded clones below,
        ' except _InvProperties.
        If dbs.PremisesSettings IsNot Nothing Then PremisesSettings = dbs.PremisesSettings.Clone()

        Me.Use_UPS_pf = dbs.Use_UPS_pf
        Me.UPS_pf = dbs.UPS_pf

        Me.UseLocalEarth = dbs.UseLocalEarth
        Me.IsolatedLocalEarth = dbs.IsolatedLocalEarth

        Me.LocalRe = dbs.LocalRe
        Me.LocalXe = dbs.LocalXe
        Me.LocalRother = dbs.LocalRother
        Me.LocalXother = dbs.LocalXother
        Me._IsTails = dbs._IsTails

        Me._UPS_KVA = dbs._UPS_KVA
        Me.UPS_Charging_Current = dbs.UPS_Charging_Current
        Me.UPS_Harmonics_Per = dbs.UPS_Harmonics_Per
        Me.UPS_CapacitorCharging = dbs.UPS_CapacitorCharging
        Me.UPS_R = dbs.UPS_R
        Me.UPS_Eff = dbs.UPS_Eff

        Me._incomer_rcd_classification_type = dbs._incomer_rcd_classification_type
        Me._ways_value = dbs._ways_value
        Me.vold_drop_percentage = dbs.vold_drop_percentage

        Me.final_vold_drop = dbs.final_vold_drop
        Me.AutoDiversityOnSubCircuits = dbs.AutoDiversityOnSubCircuits
        ' _isSwitchBoard is read through the source's isSwitchboard property rather than its
        ' field, and GetObjectData writes that same property under the key isSwitchBoard.
        Me._isSwitchBoard = dbs.isSwitchboard

        Me.DF_L1 = dbs.DF_L1
        Me.DF_L2 = dbs.DF_L2
        Me.DF_L3 = dbs.DF_L3

        Me.PreDefineLoad_L1 = dbs.PreDefineLoad_L1
        Me.PreDefineLoad_L2 = dbs.PreDefineLoad_L2
        Me.PreDefineLoad_L3 = dbs.PreDefineLoad_L3
        Me.PreDefineLoad_TmpForPhPh = dbs.PreDefineLoad_TmpForPhPh
        Me.PreDefinePF_L1 = dbs.PreDefinePF_L1
        Me.PreDefinePF_L2 = dbs.PreDefinePF_L2
        Me.PreDefinePF_L3 = dbs.PreDefinePF_L3
        Me.useDForPreDefineLoad = dbs.useDForPreDefineLoad

        Me._use_isolating_switch = dbs._use_isolating_switch
        Me._isolating_switch_ampare = dbs._isolating_switch_ampare
        Me.isolating_switch_type = dbs.isolating_switch_type

        _DeviceSettingsIncomer = DeviceIn.CopySettings(dbs.DeviceInIncomerSC, dbs._DeviceSettingsIncomer, False)
        Me._useIncomerSC = dbs._useIncomerSC
        Me._useIncomerEarth = dbs._useIncomerEarth
        Me._IncomerIDn_RCD = dbs._IncomerIDn_RCD
        Me._IncomerInn_RCD = dbs.IncomerInn_RCD
        Me.IncomerRCDAdjustableSec = dbs.IncomerRCDAdjustableSec
        Me.IncomerSCUltimeate_kA = dbs.IncomerSCUltimeate_kA
        Me.IncomerReinforced_KA = dbs.IncomerReinforced_KA
        Me.IncomerSCService_kA = dbs.IncomerSCService_kA
        Me.IncomerInn = dbs.IncomerInn
        Me.isSpare = dbs.isSpare
        Me.VELROTECZe = dbs.VELROTECZe
        Me.VELROTECRe = dbs.VELROTECRe
        Me.AHKSIsc = dbs.AHKSIsc
        Me.AHKDIsc = dbs.AHKDIsc
        Me.AHKMOhms = dbs.AHKMOhms
        Me.VELROTECSurge = dbs.VELROTECSurge
        Me._isSplitDB = dbs._isSplitDB
        Me._TransformerVoltsPhase = dbs._TransformerVoltsPhase
        Me._TransformerDC = dbs._TransformerDC
        Me.RectifierType = dbs.RectifierType
        Me._TransformerInverter = dbs._TransformerInverter
        Me._TransformerVDIncludeSource = dbs._TransformerVDIncludeSource
        Me._TransformerCTE = dbs._TransformerCTE
        ' _TxSP is copied whatever its value, but GetObjectData writes it only when it is True.
        Me._TxSP = dbs._TxSP
        Me._TransformerIsolated = dbs._TransformerIsolated
        Me._TransformerKVA = dbs._TransformerKVA
        Me._TransformerCosf = dbs._TransformerCosf
        Me._TransformerZ_per = dbs._TransformerZ_per
        Me._TransformerIpf = dbs._TransformerIpf
        Me._TransformerDetails = dbs._TransformerDetails
        Me._TransformerInrush = dbs._TransformerInrush
        _TxInrushLimit = dbs._TxInrushLimit
        _TransformerInrushDuration = dbs._TransformerInrushDuration
        ' The cumulative inrush flag, kinds, decay and voltages copied here are written by
        ' GetObjectData under short keys, and only in the cases where they differ from their
        ' defaults.
        CumulativeInrush = dbs.CumulativeInrush
        CumulativeInrushKinds = dbs.CumulativeInrushKinds
        CumulativeInrushDecay = dbs.CumulativeInrushDecay
        _TxInrushDecay = dbs._TxInrushDecay
        _TxInrushTau = dbs._TxInrushTau
        _TxDamage = dbs._TxDamage
        _TxDamageStd = dbs._TxDamageStd
        _TxDamageDry = dbs._TxDamageDry
        _TxDamagePrimStar = dbs._TxDamagePrimStar
        _TxDamageFreq = dbs._TxDamageFreq
        CumInV = dbs.CumInV
        _TxTap = dbs._TxTap
        Me._TransformerConnection = dbs._TransformerConnection
        Me._TransformerPF = dbs._TransformerPF
        Me._TransformerOutput = dbs._TransformerOutput
        _TxAutoCalc = dbs._TxAutoCalc
        Me.TransformerVoltDrop = dbs.TransformerVoltDrop
        _MotorStarterOverload = dbs._MotorStarterOverload
        _MotorStarterOverloadClass = dbs._MotorStarterOverloadClass
        _MotorStarterOverloadRelayId = dbs._MotorStarterOverloadRelayId
        _TransferSwitchLoad = dbs._TransferSwitchLoad
        Me.DinRailLevels = dbs.DinRailLevels
        Me.Harmonics_L1 = dbs.Harmonics_L1
        Me.Harmonics_L2 = dbs.Harmonics_L2
        Me.Harmonics_L3 = dbs.Harmonics_L3
        Me.IsBTS = dbs.IsBTS
        Me.BusbarCableIndex = dbs.BusbarCableIndex
        Me.BusbarCSA = dbs.BusbarCSA
        Me.BusbarIt = dbs.BusbarIt
        Me.BusbarCSAIndex = dbs.BusbarCSAIndex
        Me.BusbarMethod = dbs.BusbarMethod
        Me.BusbarParallel = dbs.BusbarParallel
        Me.UseBusbarParallel = dbs.UseBusbarParallel
        Me.BusbarCPCMethod = dbs.BusbarCPCMethod
        Me.UseLimitedIncomer = dbs.UseLimitedIncomer
        Me.SpareLoadPercentage = dbs.SpareLoadPercentage
        ' The incomer curves are cleared instead of copied, so after mirroring the target holds
        ' neither its own curves nor the source's.
        Me.IncomersTimeAmperesCurve = Nothing
        Me.IncomersTimeAmperesCurveEarth = Nothing
        _PhaseType = dbs.PhaseType
        ' Both trunking fields are assigned again further down in this method from the
        ' BusBarTrunkingSystem and BusBarTrunkingSection properties, and those later values are
        ' the ones that remain.
        _bus_bar_trunking_section = dbs._bus_bar_trunking_section
        _bus_bar_trunking_system = dbs._bus_bar_trunking_system
        Me._DC_Ikm_Incomer = dbs._DC_Ikm_Incomer
        Me._ParallelProtectionIncomer = dbs._ParallelProtectionIncomer
        Me._ParallelProtectionDeratingIncomer = dbs._ParallelProtectionDeratingIncomer
        _bus_bar_trunking_system = dbs.BusBarTrunkingSystem
        _bus_bar_trunking_section = dbs.BusBarTrunkingSection
        Me._bts_undo_section = dbs._bts_undo_section
        Me._bts_undo_bts = dbs._bts_undo_bts
        ' Parallel switches are taken from the source only when this board's ApplyCalcsFlag or
        ' GlobalData.AllowCalcsGlobalCopy is set. Otherwise the target's existing list is left
        ' unchanged.
        If Me.ApplyCalcsFlag Or GlobalData.AllowCalcsGlobalCopy Then _ParallelSwitches = dbs.ParallelSwitches

        Me._ParallelRectifiers = dbs._ParallelRectifiers
        Me._UseDesignIBForRectifiers = dbs._UseDesignIBForRectifiers
        Me._RectifierLoad = dbs._RectifierLoad
        Me._RectifierCommonN = dbs._RectifierCommonN
        Me._RectifiersSeparateConnection = dbs._RectifiersSeparateConnection
        ' Rectifier settings are rebuilt only for a rectifier source that has at least one
        ' parallel rectifier and a non-null list, and each entry is cloned into a new list. If any
        ' condition fails, the target's previous list stays in place. For example, copying from a
        ' board with _ParallelRectifiers = 0 leaves the target's own settings.
        If dbs.IsRectifier AndAlso dbs._ParallelRectifiers > 0 AndAlso dbs.RectifierSettings IsNot Nothing Then
            Me.RectifierSettings = New List(Of RectifierSetting)
            For Each rec In dbs.RectifierSettings
                Me.RectifierSettings.Add(rec.Clone)
            Next
        End If

        Me.Mounting = dbs.Mounting
        Me.IPRating = dbs.IPRating
        Me.BoardRating = dbs.BoardRating
        Me.BoardRMS1s = dbs.BoardRMS1s
        Me.BoardInAtype = dbs.BoardInAtype
        Me.BoardCLS = dbs.BoardCLS
        Me.BoardFaultLevel = dbs.BoardFaultLevel
        Me.Classification = dbs.Classification
        Me.DrawingNo = dbs.DrawingNo
        Me.StreetLight = dbs.StreetLight
        Me.StreetPublic = dbs.StreetPublic
        Me.Highway = dbs.Highway
        Me.LucyBlock = dbs.LucyBlock
        Me.UPS_3Phto1Ph = dbs.UPS_3Phto1Ph
        _AFDD_Incomer = dbs._AFDD_Incomer
        _BiDir_Incomer = dbs._BiDir_Incomer
        _BiDir_Incomer_NA = dbs._BiDir_Incomer_NA
        _rcbo_type_incomer = dbs._rcbo_type_incomer
        ' Both arc calculations are cloned with this board passed as the owner, together with a
        ' scope that separates incomer protection from incomer isolation.
        If dbs._ArcCalcIncomer IsNot Nothing Then _ArcCalcIncomer = dbs._ArcCalcIncomer.Clone(Me, ElectricalOMCommon.ArcCalc.EnumDeviceScope.IncomerProtection)

        If dbs._ArcCalcIsolator IsNot Nothing Then _ArcCalcIsolator = dbs._ArcCalcIsolator.Clone(Me, ElectricalOMCommon.ArcCalc.EnumDeviceScope.IncomerIsolation)
        If dbs.MobileEOM_DBTests IsNot Nothing Then
            ' Each test is cloned with this board passed in, and the clones go into a fresh list
            ' that replaces any tests the target had.
            MobileEOM_DBTests = New List(Of DBTest)
            For Each t As DBTest In dbs.MobileEOM_DBTests
                MobileEOM_DBTests.Add(t.Clone(Me, Nothing))
            Next
        End If
        ExcludeFromVELROTEC = dbs.ExcludeFromVELROTEC
        ' Revisions are cloned one by one into a new list, so the target's list is a different
        ' object from the source's list.
        If dbs._Revisions IsNot Nothing Then
            _Revisions = New List(Of ProjectInfo.ProjectRevision)
            For Each rev In dbs._Revisions
                _Revisions.Add(rev.Clone)
            Next
        End If
        ' Space rows are cloned with this board passed in and placed into a new list that replaces
        ' the target's previous rows.
        If dbs._SpaceRows IsNot Nothing Then
            _SpaceRows = New List(Of SpaceRow)
            For Each row In dbs.SpaceRows
                _SpaceRows.Add(row.Clone(Me))
            Next
        End If

        Me._CPDPolesIncomer = dbs._CPDPolesIncomer

        Me.MergeWithDownstream = dbs.MergeWithDownstream

        Me.LOAD_L1_W = dbs.LOAD_L1_W
        Me.LOAD_L2_W = dbs.LOAD_L2_W
        Me.LOAD_L3_W = dbs.LOAD_L3_W
        Me.LOAD_L1_W_DF = dbs.LOAD_L1_W_DF
        Me.LOAD_L2_W_DF = dbs.LOAD_L2_W_DF
        Me.LOAD_L3_W_DF = dbs.LOAD_L3_W_DF
        Me.FTXelement_TMP_DBTest = dbs.FTXelement_TMP_DBTest
        Me.FTXelement_TMP_DB = dbs.FTXelement_TMP_DB
        Me.OverloadAtEndPoint = dbs.OverloadAtEndPoint
        Me.FaultEndPoint = dbs.FaultEndPoint
        Me.UnknownNet = dbs.UnknownNet
        Me.ZeMeasured = dbs.ZeMeasured
        Me._useIncomerSPD = dbs._useIncomerSPD
        ' SPD settings are cloned only when the source uses an incomer SPD. With the flag off, the
        ' target keeps its previous settings even though _useIncomerSPD has just been copied as
        ' False.
        If dbs._useIncomerSPD AndAlso dbs._SPDSettings IsNot Nothing Then _SPDSettings = dbs._SPDSettings.Clone

        Me.OriginPoint = dbs.OriginPoint
        Me.DefineVD = dbs.DefineVD

        Me.PDInID = dbs.PDInID
        Me.EFInID = dbs.EFInID
        Me.ISOLID = dbs.ISOLID

        Me.PDInIDUse = dbs.PDInIDUse
        Me.PDInCustomUse = dbs.PDInCustomUse
        Me.PDInCustom = dbs.PDInCustom
        Me.PDInHide = dbs.PDInHide
        Me.EFInIDUse = dbs.EFInIDUse
        Me.EFInCustomUse = dbs.EFInCustomUse
        Me.EFInCustom = dbs.EFInCustom
        Me.IsolIDUse = dbs.IsolIDUse
        Me.IsolCustomUse = dbs.IsolCustomUse
        Me.IsolCustom = dbs.IsolCustom

        Me.NoSelIn = dbs.NoSelIn
        ' Unlike the other guarded clones, a missing source value is copied as Nothing here, so
        ' the target loses any inverter properties it had.
        If dbs._InvProperties IsNot Nothing Then
            _InvProperties = dbs._InvProperties.Clone
        Else
            _InvProperties = Nothing
        End If
        _HideDBLabel = dbs._HideDBLabel

        ' Predefined ways are rebuilt only when the source enables way rules: a new object is
        ' created and mirrored from the source's ways. Otherwise the target keeps its current
        ' PredefWays.
        If dbs.EnableWayRules Then
            Me.PredefWays = New db.PredefinedWays()
            Me.PredefWays._mirror(dbs.PredefWays)
        End If
        Me.BusbarSectionDivLocal = dbs.BusbarSectionDivLocal

        Me.SkipCurveMultiplier = dbs.SkipCurveMultiplier

        Me.UseOLForIz = dbs.UseOLForIz
        _HideOL = dbs.HideOL

        _SplitLoadForParallel = dbs._SplitLoadForParallel

        _NonIdenticalParalleled = dbs._NonIdenticalParalleled

        ' The reader is cloned only when the source has one; otherwise the target's reader is left
        ' as it was.
        If dbs.GEMCReader IsNot Nothing Then Me.GEMCReader = dbs.GEMCReader.Clone

        Me.EarthSys = dbs.EarthSys

        Me.OpSeqFaultIncomer = dbs.OpSeqFaultIncomer
        Me.UseDefManuf = dbs.UseDefManuf
        Me.DefManuf = dbs.DefManuf
        Me.WarnDefManuf = dbs.WarnDefManuf
        Me.BWCBent = dbs.BWCBent
        Me.VDUserLights = dbs.VDUserLights
    End Sub

    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        ' The base class writes its values first. Each board value then goes under its string key,
        ' and a reader must ask for the key rather than the member name. For example,
        ' _isolating_switch_ampare is stored as isolating_switch_ampare and GEMCReader as GEMCR.
        MyBase.GetObjectData(info, context)

        info.AddValue("SpaceRows", _SpaceRows) 'ver 341
        info.AddValue("_CPDPolesIncomer", _CPDPolesIncomer)


        info.AddValue("Revisions", _Revisions)
        info.AddValue("ExcludeFromVELROTEC", ExcludeFromVELROTEC) 'ver095
        info.AddValue("BoardFaultLevel", Me.BoardFaultLevel)
        info.AddValue("BoardRating", Me.BoardRating) 'ver096
        info.AddValue("IPRating", Me.IPRating) 'ver096
        info.AddValue("Classification", Me.Classification)
        info.AddValue("Mounting", Me.Mounting) 'ver096

        info.AddValue("MobileEOM_DBTests", Me.MobileEOM_DBTests) 'ver87

        info.AddValue("_ArcCalcIsolator", _ArcCalcIsolator)
        info.AddValue("_ArcCalcIncomer", _ArcCalcIncomer)

        info.AddValue("_rcbo_type_incomer", _rcbo_type_incomer)

        info.AddValue("_AFDD_Incomer", _AFDD_Incomer)

        info.AddValue("UPS_3Phto1Ph", UPS_3Phto1Ph) 'ver 13103

        info.AddValue("LucyBlock", LucyBlock)

        ' The rectifier list is written whatever it holds, even though _mirror clones it only for
        ' rectifier boards with parallel rectifiers.
        info.AddValue("RectifierSettings", RectifierSettings) 'ver 1206

        info.AddValue("_RectifiersSeparateConnection", _RectifiersSeparateConnection) 'ver1237
        info.AddValue("_ParallelRectifiers", _ParallelRectifiers) 'ver068

        info.AddValue("_RectifierLoad", _RectifierLoad) 'ver 1210 june 2023
        info.AddValue("_RectifierCommonN", _RectifierCommonN) 'ver 1210 june 2023

        info.AddValue("_ParallelProtectionIncomer", _ParallelProtectionIncomer) 'ver068
        info.AddValue("_ParallelProtectionDeratingIncomer", _ParallelProtectionDeratingIncomer) 'ver068

        info.AddValue("_DC_Ikm_Incomer", _DC_Ikm_Incomer)

        info.AddValue("Use_UPS_pf", Me.Use_UPS_pf) 'ver068
        info.AddValue("UPS_pf", Me.UPS_pf) 'ver068


        info.AddValue("PhaseType", _PhaseType)


        info.AddValue("PremisesSettings", Me.PremisesSettings)

        info.AddValue("_ways_value", _ways_value) 'ver067
        info.AddValue("vold_drop_percentage", Me.vold_drop_percentage) 'ver067
        info.AddValue("final_vold_drop", Me.final_vold_drop) 'ver067
        info.AddValue("AutoDiversityOnSubCircuits", Me.AutoDiversityOnSubCircuits) 'ver067


        info.AddValue("isSwitchBoard", Me.isSwitchboard) 'ver067

        info.AddValue("DF_L1", Me.DF_L1) 'ver067
        info.AddValue("DF_L2", Me.DF_L2) 'ver067
        info.AddValue("DF_L3", Me.DF_L3) 'ver067

        info.AddValue("PreDefineLoad_L1", Me.PreDefineLoad_L1) 'ver067
        info.AddValue("PreDefineLoad_L2", Me.PreDefineLoad_L2) 'ver067
        info.AddValue("PreDefineLoad_L3", Me.PreDefineLoad_L3) 'ver067

        info.AddValue("PreDefinePF_L1", Me.PreDefinePF_L1) 'ver067
        info.AddValue("PreDefinePF_L2", Me.PreDefinePF_L2) 'ver067
        info.AddValue("PreDefinePF_L3", Me.PreDefinePF_L3) 'ver067

        info.AddValue("useDForPreDefineLoad", Me.useDForPreDefineLoad) 'ver067

        info.AddValue("_use_isolating_switch", _use_isolating_switch)
        info.AddValue("isolating_switch_ampare", _isolating_switch_ampare)
        info.AddValue("isolating_switch_type", isolating_switch_type)
        info.AddValue("DeviceSettingsIncomer", _DeviceSettingsIncomer)

        info.AddValue("_useIncomerSC", _useIncomerSC)
        info.AddValue("_useIncomerEarth", _useIncomerEarth)
        info.AddValue("IncomerIDn_RCD", _IncomerIDn_RCD)
        info.AddValue("IncomerInn_RCD", _IncomerInn_RCD)
        info.AddValue("IncomerRCDAdjustableSec", IncomerRCDAdjustableSec)
        info.AddValue("IncomerSCUltimeate_kA", IncomerSCUltimeate_kA)
        info.AddValue("IncomerSCService_kA", IncomerSCService_kA) 'ver 126

        info.AddValue("IncomerInn", IncomerInn) 'ver 10607
        info.AddValue("isSpare", isSpare) 'ver 10607

        info.AddValue("VELROTECZe", VELROTECZe) 'ver 13102
        info.AddValue("VELROTECRe", VELROTECRe)
        info.AddValue("AHKSIsc", AHKSIsc)
        info.AddValue("AHKDIsc", AHKDIsc)
        info.AddValue("AHKMOhms", AHKMOhms)
        info.AddValue("VELROTECSurge", VELROTECSurge)

        info.AddValue("_isSplitDB", _isSplitDB) 'ver0816

        info.AddValue("TransformerVoltsPhase", Me._TransformerVoltsPhase) 'ver106
        info.AddValue("_TransformerDC", _TransformerDC)
        info.AddValue("_TransformerVDIncludeSource", _TransformerVDIncludeSource) '112np1

        info.AddValue("_TransformerCTE", _TransformerCTE)
        ' _TxSP is written under the short key tsp only when it is True. A board without it
        ' therefore has no such entry, and reading must allow for the key being absent.
        If _TxSP Then info.AddValue("tsp", _TxSP) 'ver 13501
        info.AddValue("_TransformerIsolated", _TransformerIsolated)
        info.AddValue("_TransformerKVA", _TransformerKVA) 'ver106

        info.AddValue("_TransformerCosf", _TransformerCosf) 'ver106
        info.AddValue("_TransformerZ_per", _TransformerZ_per) 'ver106
        info.AddValue("_TransformerIpf", _TransformerIpf) 'ver106

        info.AddValue("TransformerVoltDrop", TransformerVoltDrop) 'ver 0927
        info.AddValue("MotorStarterOverload", _MotorStarterOverload) 'ver 126
        ' The overload class is stored as its Integer value rather than as the enum.
        info.AddValue("MotorStarterOverloadClass", CInt(_MotorStarterOverloadClass)) 'ver 126
        ' The relay id is written under MSOLR only when it is non-empty; a Nothing or empty id
        ' leaves no entry at all.
        If Not String.IsNullOrEmpty(_MotorStarterOverloadRelayId) Then info.AddValue("MSOLR", _MotorStarterOverloadRelayId) 'ver 13727

        info.AddValue("TransferSwitchLoad", _TransferSwitchLoad) 'ver 126

        info.AddValue("DinRailLevels", Me.DinRailLevels)

        info.AddValue("Harmonics_L1", Me.Harmonics_L1) 'ver 126
        info.AddValue("Harmonics_L2", Me.Harmonics_L2) 'ver 126
        info.AddValue("Harmonics_L3", Me.Harmonics_L3) 'ver 126
        info.AddValue("IsBTS", Me.IsBTS)

        info.AddValue("BusbarCableIndex", Me.BusbarCableIndex)
        info.AddValue("BusbarCSA", Me.BusbarCSA)
        info.AddValue("BusbarIt", Me.BusbarIt)
        info.AddValue("BusbarCSAIndex", Me.BusbarCSAIndex)
        info.AddValue("BusbarMethod", Me.BusbarMethod)
        info.AddValue("BusbarParallel", Me.BusbarParallel)
        info.AddValue("UseBusbarParallel", Me.UseBusbarParallel)
        info.AddValue("BusbarCPCMethod", Me.BusbarCPCMethod)

        info.AddValue("UseLimitedIncomer", Me.UseLimitedIncomer)
        info.AddValue("SpareLoadPercentage", Me.SpareLoadPercentage)

        info.AddValue("incomer_rcd_classification_type", _incomer_rcd_classification_type)
        info.AddValue("UPS_KVA", _UPS_KVA)

        'ver 1033
        info.AddValue("UPS_Charging_Current", UPS_Charging_Current)
        info.AddValue("UPS_Harmonics_Per", UPS_Harmonics_Per)
        info.AddValue("UPS_CapacitorCharging", UPS_CapacitorCharging)
        info.AddValue("UPS_R", UPS_R)
        info.AddValue("UPS_Eff", UPS_Eff)

        info.AddValue("IsTails", _IsTails) 'ver 1118 
        info.AddValue("UseLocalEarth", UseLocalEarth)
        info.AddValue("IsolatedLocalEarth", IsolatedLocalEarth) 'ver 1022
        info.AddValue("LocalRe", LocalRe)
        info.AddValue("LocalXe", LocalXe)
        info.AddValue("LocalRother", LocalRother)
        info.AddValue("LocalXother", LocalXother)

        info.AddValue("BusBarTrunkingSystem", BusBarTrunkingSystem) 'ver100
        info.AddValue("BusBarTrunkingSection", BusBarTrunkingSection)


        With Me

            ' The save list is replaced on every call. A board with no parallel switches therefore
            ' writes an empty list, not Nothing and not a list left over from an earlier save.
            ._ParallelSwitchesSave = New List(Of db) 'ver101np1


            If Not ._ParallelSwitches Is Nothing Then


                ' A copy of the live list is filtered, so removing deleted boards here does not
                ' change _ParallelSwitches itself.
                ._ParallelSwitchesSave = New List(Of db)(._ParallelSwitches.ToArray)


                'remove parallel switches that have been deleted
                Dim searchDeleted As New List(Of db)
                ' An entry is dropped when it is not this board, its Tag is set, and that Tag is
                ' marked deleted or disposed. Entries whose Tag is Nothing are kept. For example,
                ' [Me, A with a deleted Tag, B with no Tag] is saved as [Me, B].
                For Each switchDb In ._ParallelSwitchesSave
                    If Not switchDb Is Me Then
                        If Not switchDb.Tag Is Nothing Then
                            Dim db1 = switchDb.Tag
                            If Not (db1 IsNot Nothing AndAlso Not db1.Internal.Deleted AndAlso Not db1.Disposed) Then
                                searchDeleted.Add(switchDb)
                            End If
                        End If
                    End If
                Next

                ' Removal happens in a second pass because removing from a List while For Each
                ' walks over it throws InvalidOperationException.
                For Each switchDb In searchDeleted
                    ._ParallelSwitchesSave.Remove(switchDb)
                Next

            End If

            info.AddValue("ParallelSwitches", ._ParallelSwitchesSave)
        End With


        info.AddValue("DrawingNo", Me.DrawingNo) 'ver100

        info.AddValue("StreetLight", Me.StreetLight) 'ver 13104
        info.AddValue("MergeWithDownstream", Me.MergeWithDownstream) 'ver 13104

        info.AddValue("_UseDesignIBForRectifiers", _UseDesignIBForRectifiers) 'ver 1215
        info.AddValue("OverloadAtEndPoint", Me.OverloadAtEndPoint)
        info.AddValue("UnknownNet", Me.UnknownNet)
        info.AddValue("ZeMeasured", Me.ZeMeasured)
        info.AddValue("_TransformerInrush", _TransformerInrush)
        info.AddValue("_TransformerInrushDuration", _TransformerInrushDuration)
        info.AddValue("_TransformerDetails", _TransformerDetails)
        info.AddValue("_TransformerConnection", _TransformerConnection)
        info.AddValue("PreDefineLoad_TmpForPhPh", PreDefineLoad_TmpForPhPh)
        info.AddValue("_TxInrushLimit", _TxInrushLimit)
        ' The inrush and damage values below are written only when they differ from a default.
        ' CumIn, TxInD, TxDm and TxDmP are written only when True, CumInK only when not All (as an
        ' Integer), and CumInV and the damage enums only when not None.
        If CumulativeInrush Then info.AddValue("CumIn", CumulativeInrush)
        If CumulativeInrushKinds <> db.EnumInrushKinds.All Then info.AddValue("CumInK", CInt(CumulativeInrushKinds))
        If CumInV <> EnumInrushVoltages.None Then info.AddValue("CumInV", CumInV) 'ver 13901
        ' Whether the decay is stored is decided by InrushDecaySaved, which is given both the
        ' cumulative inrush flag and the decay value.
        If InrushDecaySaved(CumulativeInrush, CumulativeInrushDecay) Then info.AddValue("CumInD", CumulativeInrushDecay) 'ver 13902
        If _TxInrushDecay Then info.AddValue("TxInD", _TxInrushDecay) 'ver 13903
        ' The time constant is stored only when it differs from DefaultTxInrushTau.
        If _TxInrushTau <> DefaultTxInrushTau Then info.AddValue("TxInT", _TxInrushTau) 'ver 13904
        If _TxDamage Then info.AddValue("TxDm", _TxDamage) 'ver 13901
        If _TxDamageStd <> EnumTxDamageStds.None Then info.AddValue("TxDmS", _TxDamageStd) 'ver 13901
        If _TxDamageDry <> EnumTxDamageDry.None Then info.AddValue("TxDmD", _TxDamageDry) 'ver 13901
        If _TxDamagePrimStar Then info.AddValue("TxDmP", _TxDamagePrimStar) 'ver 13901
        If _TxDamageFreq <> EnumTxDamageFreqs.None Then info.AddValue("TxDmF", _TxDamageFreq) 'ver 13901
        info.AddValue("_TransformerInverter", _TransformerInverter)
        info.AddValue("_useIncomerSPD", _useIncomerSPD)

        info.AddValue("OriginPoint", Me.OriginPoint)

        info.AddValue("DefineVD", Me.DefineVD)

        info.AddValue("PDInID", Me.PDInID)
        info.AddValue("EFInID", Me.EFInID)
        info.AddValue("ISOLID", Me.ISOLID)

        info.AddValue("PDInIDUse", Me.PDInIDUse)
        info.AddValue("PDInCustomUse", Me.PDInCustomUse)
        info.AddValue("PDInCustom", Me.PDInCustom)
        info.AddValue("PDInHide", Me.PDInHide)

        info.AddValue("EFInIDUse", Me.EFInIDUse)
        info.AddValue("EFInCustomUse", Me.EFInCustomUse)
        info.AddValue("EFInCustom", Me.EFInCustom)

        info.AddValue("IsolIDUse", Me.IsolIDUse)
        info.AddValue("IsolCustomUse", Me.IsolCustomUse)
        info.AddValue("IsolCustom", Me.IsolCustom)

        info.AddValue("RectifierType", Me.RectifierType)

        info.AddValue("NoSelIn", Me.NoSelIn)

        info.AddValue("_InvProperties", _InvProperties)
        info.AddValue("_HideDBLabel", _HideDBLabel) 'ver 13091
        info.AddValue("_TxTap", _TxTap) 'ver 127
        info.AddValue("BusbarSectionDivLocal", BusbarSectionDivLocal) 'ver 127
        info.AddValue("_TransformerPF", _TransformerPF) 'ver 127
        info.AddValue("_TransformerOutput", _TransformerOutput) 'ver 127
        info.AddValue("SkipCurveMultiplier", SkipCurveMultiplier) 'ver 127
        info.AddValue("_TxAutoCalc", _TxAutoCalc) 'ver 127
        info.AddValue("UseOLForIz", UseOLForIz) 'ver 127
        info.AddValue("_BiDir_Incomer", _BiDir_Incomer) 'ver 127
        info.AddValue("PredefWays", PredefWays) 'ver 127
        info.AddValue("_HideOL", _HideOL) 'ver134

        info.AddValue("_SplitLoadForParallel", _SplitLoadForParallel) 'ver 13611

        info.AddValue("GEMCR", GEMCReader)

        info.AddValue("_BiDir_Incomer_NA", _BiDir_Incomer_NA) 'ver 14348

        ' The earthing system is stored as its Integer value rather than as the enum.
        info.AddValue("EarthSys", CInt(EarthSys)) 'ver  14347

        info.AddValue("OSeqFIn", OpSeqFaultIncomer) 'ver  14349
        info.AddValue("UseDefManuf", UseDefManuf) 'ver  14350
        info.AddValue("DefManuf", DefManuf) 'ver  14350
        info.AddValue("WarnDefManuf", WarnDefManuf) 'ver  14350
        info.AddValue("Highway", Highway) 'ver  14351
        info.AddValue("BWCBent", BWCBent) 'ver  14353
        info.AddValue("VDUserLights", VDUserLights) 'ver  14360
        info.AddValue("FaultEndPoint", FaultEndPoint) 'ver 140

        info.AddValue("_NonIdenticalParalleled", _NonIdenticalParalleled) 'ver 141

        info.AddValue("BoardRMS1s", BoardRMS1s) 'ver 14349

        info.AddValue("BoardInAtype", BoardInAtype) 'ver 10317
        info.AddValue("BoardCLS", BoardCLS) 'ver 10317

        info.AddValue("StreetPublic", StreetPublic) '15201

        ' Coupling data of a copied board is written only when _serialize_copied_couplings is set.
        ' Both node references go through _node_of_the_copy, so a board still attached to a tree
        ' view is written as Nothing.
        If _serialize_copied_couplings Then
            info.AddValue("_copied_coupled_sections", _copied_coupled_sections)
            info.AddValue("_copied_supply_from", _node_of_the_copy(_copied_supply_from))
            info.AddValue("_copied_supply_index", _copied_supply_index)
            info.AddValue("_copied_supply_active", _copied_supply_active)
            info.AddValue("_copied_hidden_supply_way", _copied_hidden_supply_way)
            info.AddValue("_copied_layout_manager_from", _node_of_the_copy(_copied_layout_manager_from))
            info.AddValue("_copied_layout_manager_way", _copied_layout_manager_way)
            info.AddValue("_copied_layout_manager_supply", _copied_layout_manager_supply)
            info.AddValue("_copied_untethered", _copied_untethered)
            info.AddValue("_copied_central", _copied_central)
            If _copied_ties IsNot Nothing Then
                ' Only ties whose other end is present and passes _node_of_the_copy are kept, and
                ' the key is written only when at least one tie remains. For three ties, where one
                ' has no Other, one points at an attached board and one points at a detached
                ' board, a single tie is written.
                Dim ties = _copied_ties.Where(Function(t) t.Other IsNot Nothing AndAlso _node_of_the_copy(t.Other) IsNot Nothing).ToList
                If ties.Count > 0 Then info.AddValue("_copied_ties", ties)
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Returns the node only when it is not attached to a tree view. It returns Nothing for a null
    ''' node, for a node whose TreeView is set, or when reading TreeView throws, since any exception
    ''' is treated as the node not being part of the copy.
    ''' </summary>
    Private Function _node_of_the_copy(node As db) As db
        If node Is Nothing Then Return Nothing
        Try
            If node.TreeView IsNot Nothing Then Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
        Return node
    End Function

End Class
