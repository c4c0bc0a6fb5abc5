' Copies the state of one element into another. _mirror_conductor copies only cable, conductor and
' installation settings from a source node, and its flags can leave this node's identifiers,
' length values or correction factors as they are. _element_mirror copies nearly the whole
' element: it gives the copy a new Key and name, clones nested objects into fresh instances, and
' copies stored calculation results only when calculation copying is enabled. The _mirror override
' runs the base tree-node copy and then _element_mirror, and the two properties at the end record
' an undo action before they change a value.
Imports ElectricalOMCommon.Data.FinalCircuits

Partial Public Class element
    Inherits Tree.TreeNode

    ''' <summary>
    ''' Copies the conductor settings of _from_node into this element and leaves non-cable data such
    ''' as load, protection and motor values alone. With for_parallel_sources True, this node keeps
    ''' its own _CableID, _Remarks and _HideConductor. With CopyLength False, it keeps its own run
    ''' length, first-light length, fire length and limit, and length allowance. With
    ''' CopyCorrectionFactors False, it keeps its own derating factors. For example, (src, True,
    ''' False) takes src's cable type, sizes, impedances and neutral or CPC data but keeps this
    ''' node's ID, remarks, visibility and lengths.
    ''' </summary>
    Public Overridable Sub _mirror_conductor(ByVal _from_node As element, Optional ByVal for_parallel_sources As Boolean = False, Optional ByVal CopyLength As Boolean = True, Optional ByVal CopyCorrectionFactors As Boolean = True)

        ' The DC flag and the voltages are copied with the cable, and the phase voltages are read
        ' from the source's backing fields rather than through its properties.
        DC = _from_node.DC
        VoltsEarth = _from_node.VoltsEarth
        _VoltsPhase = _from_node._VoltsPhase
        _VoltsThreePhase = _from_node._VoltsThreePhase

        cable = _from_node.cable
        ' Parallel sources each keep their own cable identifier and remarks, so only the physical
        ' cable definition is shared with the source.
        If Not for_parallel_sources Then _CableID = _from_node._CableID
        _CableClass = _from_node._CableClass
        If Not for_parallel_sources Then _Remarks = _from_node._Remarks
        CableActualCode = _from_node.CableActualCode
        cable_armour = _from_node.cable_armour
        cable_armour_diameter = _from_node.cable_armour_diameter
        cable_element_temp_factor = _from_node.cable_element_temp_factor
        FilterElement = _from_node.FilterElement
        cable_core = _from_node.cable_core
        cable_element = _from_node.cable_element
        ' Each conductor size is copied together with its index value, so the value and its
        ' selection in a list stay paired on this node.
        s1 = _from_node.s1
        s1_index = _from_node.s1_index
        s2 = _from_node.s2
        s2_index = _from_node.s2_index
        total_s2 = _from_node.total_s2
        it = _from_node.it

        ' This block holds every length-related value, so a caller can reuse a cable definition on
        ' a run of a different length by passing CopyLength False.
        If CopyLength Then
            _length = _from_node._length
            length_first_light = _from_node.length_first_light
            _Lfire = _from_node._Lfire
            _VDFireLimit = _from_node._VDFireLimit
            _UseLengthAllowance = _from_node._UseLengthAllowance
            _LengthAllowance = _from_node._LengthAllowance
            LengthFactor = _from_node.LengthFactor
        End If


        ' Resistance and reactance values are taken as stored on the source and are not derived
        ' here from the cable or length. They are copied even when CopyLength is False.
        R1 = _from_node.R1
        R2 = _from_node.R2
        X1 = _from_node.X1
        X2 = _from_node.X2
        R1_1ph = _from_node.R1_1ph
        X1_1ph = _from_node.X1_1ph


        NORMAL_TEMP_S1 = _from_node.NORMAL_TEMP_S1

        ' The on/off flags and the counts for parallel phase conductors and parallel CPCs are
        ' copied as a set, so a count never arrives without its matching flag.
        useParallelCables = _from_node.useParallelCables
        UseParallelCPC = _from_node.UseParallelCPC
        UseParallelCPCCores = _from_node.UseParallelCPCCores
        ParallelCables = _from_node.ParallelCables
        ParallelCPC = _from_node.ParallelCPC
        ParallelCPCCores = _from_node.ParallelCPCCores

        Spaced2De = _from_node.Spaced2De
        sN_index = _from_node.sN_index
        sN = _from_node.sN
        k = _from_node.k
        k_cpc_m = _from_node.k_cpc_m

        ' CPC material, insulation, configuration and gap values follow the source, along with the
        ' k values copied just above.
        cpc_el = _from_node.cpc_el
        cpc_ins = _from_node.cpc_ins
        cpc_config = _from_node.cpc_config
        GapCPC = _from_node.GapCPC
        GapCPC_L = _from_node.GapCPC_L

        ' The reduced or changed neutral settings, including the neutral's own impedances (RN, XN)
        ' and rating (ItN), are copied in this group whatever the flags say.
        _ReducedNeutral = _from_node._ReducedNeutral
        EC = _from_node.EC

        UseChangedNeutral = _from_node.UseChangedNeutral
        HasArmourN = _from_node.HasArmourN
        RN = _from_node.RN
        XN = _from_node.XN
        ItN = _from_node.ItN
        UseParallelNeutral = _from_node.UseParallelNeutral
        ParallelNeutral = _from_node.ParallelNeutral


        ' Derating factors and their selection state (index, arrangement text, cables per tray,
        ' fixed, bunched and simultaneous grouping) are copied only when CopyCorrectionFactors is
        ' True. Otherwise this node keeps its own ambient, grouping, insulation and soil factors.
        If CopyCorrectionFactors Then
            Cuv = _from_node.Cuv
            RDF = _from_node.RDF
            Cg = _from_node.Cg
            CgArrIndex = _from_node.CgArrIndex
            Cg_index = _from_node.Cg_index
            CgArrText = _from_node.CgArrText
            CgCablesPerTray = _from_node.CgCablesPerTray
            _CgFixed = _from_node._CgFixed
            _CgBunched = _from_node._CgBunched
            _CgSimultaneous = _from_node._CgSimultaneous
            Cfire = _from_node.Cfire
            Cc_calc = _from_node.Cc_calc
            Ca = _from_node.Ca
            Ca_index = _from_node.Ca_index
            _AmpientTemp = _from_node._AmpientTemp
            Ci = _from_node.Ci
            Ci_index = _from_node.Ci_index
            Cc1 = _from_node.Cc1
            Cc1Value = _from_node.Cc1Value
            Cc1_index = _from_node.Cc1_index
            Cc2 = _from_node.Cc2
            Cc2Value = _from_node.Cc2Value
            Cc2_index = _from_node.Cc2_index
            UndergroundSpacing = _from_node.UndergroundSpacing
        End If

        ' Conduit and trunking data, display and symbol settings, busbar link and
        ' installation-method values are copied under every flag combination.
        ConduitBends = _from_node.ConduitBends
        ConduitType = _from_node.ConduitType
        ConduitDiameter = _from_node.ConduitDiameter
        TrunkingDimension = _from_node.TrunkingDimension
        TrunkingConduitCheck = _from_node.TrunkingConduitCheck
        ParallelCables = _from_node.ParallelCables
        _CableShortDiscription = _from_node._CableShortDiscription
        _CableSymbolization = _from_node._CableSymbolization
        BusbarId = _from_node.BusbarId
        UserDefinedIt = _from_node.UserDefinedIt
        UserDefinedItValue = _from_node.UserDefinedItValue
        CPC_Installation = _from_node.CPC_Installation
        _Class2 = _from_node._Class2
        InstallationMethodComply = _from_node.InstallationMethodComply
        InstallationMethodNeedsComply = _from_node.InstallationMethodNeedsComply
        _CableDisplayShceme = _from_node._CableDisplayShceme
        _HC = _from_node._HC
        _UseELVCPC = _from_node._UseELVCPC
        _DC_ELV_CPC_Check = _from_node._DC_ELV_CPC_Check
        install_method = _from_node.install_method
        install_method_code = _from_node.install_method_code
        InstallationSetting = _from_node.InstallationSetting
        install_method_reference = _from_node.install_method_reference

        InstallMethodNum = _from_node.InstallMethodNum
        cable_element_temp_factor = _from_node.cable_element_temp_factor
        _touchVolts = _from_node._touchVolts
        total_s2 = _from_node.total_s2
        cable_armour = _from_node.cable_armour
        cable_armour_diameter = _from_node.cable_armour_diameter
        _CableSymbolization = _from_node._CableSymbolization
        'INSTALLATION CATEGORY RELATED
        InstallationSetting = _from_node.InstallationSetting
        install_method_reference = _from_node.install_method_reference

        ' Cable insulation and property flags are copied together with the filter values used for
        ' cable selection.
        _IsLSF = _from_node._IsLSF
        _IsLSZH = _from_node._IsLSZH
        _IsFP = _from_node._IsFP
        IsFlexible = _from_node.IsFlexible
        _IsRunTo70 = _from_node._IsRunTo70
        FilterInsulation = _from_node.FilterInsulation
        FilterArmourKind = _from_node.FilterArmourKind
        FilterElement = _from_node.FilterElement

        _StandardForCable = _from_node._StandardForCable
        CPC_In = _from_node.CPC_In


        MethodCategory = _from_node.MethodCategory
        _MethodCode = _from_node._MethodCode
        UseCgForParallel = _from_node.UseCgForParallel


        ' Duct settings and display flags are copied. _HideConductor follows the same
        ' for_parallel_sources exception as the ID and remarks above.
        _ducts = _from_node._ducts
        _ductsConfig = _from_node._ductsConfig
        _ShowLength = _from_node._ShowLength
        If Not for_parallel_sources Then _HideConductor = _from_node._HideConductor
        _ShowMeth = _from_node._ShowMeth
        OmitSWA = _from_node.OmitSWA
        CableCoresCheck = _from_node.CableCoresCheck
        ' ExtrCPC is cloned only when the source has one. When the source's ExtrCPC is Nothing,
        ' this node's existing ExtrCPC stays as it was and is not cleared.
        If _from_node.ExtrCPC IsNot Nothing Then
            ExtrCPC = _from_node.ExtrCPC.Clone()
        End If
        VoltDropSetting = _from_node.VoltDropSetting
        VoltDropPercentageUserDefined = _from_node.VoltDropPercentageUserDefined
        EFViaPh = _from_node.EFViaPh
        ShowPages = _from_node.ShowPages

        PVHeat = _from_node.PVHeat


        ComNE = _from_node.ComNE

        ' Cg_nec follows the same rule: it is cloned when present, and this node's value stays
        ' unchanged when the source has none.
        If _from_node.Cg_nec IsNot Nothing Then
            Cg_nec = _from_node.Cg_nec.Clone
        End If

        Term_Nec = _from_node.Term_Nec
        itTerm = _from_node.itTerm
        NecParEx = _from_node.NecParEx

        Ins_Nec = _from_node.Ins_Nec


    End Sub


    ''' <summary>
    ''' Copies nearly all element data from cp into this node so that this node becomes a separate
    ''' duplicate. The copy gets a fresh Key, and its name is prefixed by node type. Nested objects
    ''' that carry an owner (test rows, arc calculations, the valvanix row) are cloned with Me, so
    ''' the clones belong to this node. Calculated report values are copied only when ApplyCalcsFlag
    ''' or GlobalData.AllowCalcsGlobalCopy is set. Time-current curves are always cleared.
    ''' </summary>
    Public Sub _element_mirror(ByVal cp As element)

        ' _element and cp refer to the same object, and both names are used below to read from the
        ' source.
        Dim _element As element = cp

        ' The new Key keeps the copy's identity apart from the source's. For example, with an FC
        ' source and a new key G, the name becomes "ELEMENT_" & G. For any node type other than
        ' FC, DB or Spare, MyBase.Name is left unchanged.
        Key = getGUID(False)
        If _element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
            MyBase.Name = "ELEMENT_" & Key
        ElseIf _element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            MyBase.Name = "DB_" & Key
        ElseIf _element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Spare Then
            MyBase.Name = "Spare_" & Key
        End If

        DC = cp.DC
        VoltsEarth = cp.VoltsEarth
        _VoltsPhase = cp._VoltsPhase
        _VoltsThreePhase = cp._VoltsThreePhase

        ' The Rvt_ link fields are copied as they are, so the copy keeps the same values as the
        ' source.
        Rvt_FI_Id = _element.Rvt_FI_Id
        Rvt_Key = _element.Rvt_Key
        Rvt_Way = _element.Rvt_Way
        Rvt_Type = _element.Rvt_Type
        Rvt_EOM_Kind = _element.Rvt_EOM_Kind


        _AmpientTemp = _element._AmpientTemp


        EC = _element.EC
        _ReducedNeutral = _element._ReducedNeutral
        UseChangedNeutral = _element.UseChangedNeutral
        HasArmourN = _element.HasArmourN
        sN = _element.sN
        sN_index = _element.sN_index
        RN = _element.RN
        XN = _element.XN
        ItN = _element.ItN
        UseParallelNeutral = _element.UseParallelNeutral
        ParallelNeutral = _element.ParallelNeutral


        _HideConductor = _element._HideConductor
        WarningNote = _element.WarningNote
        Notes = _element.Notes
        InstallationMethodComply = _element.InstallationMethodComply
        InstallationMethodNeedsComply = _element.InstallationMethodNeedsComply


        _kind = _element._kind
        _NotesForSchematic = _element._NotesForSchematic
        _PlanPrefix = _element._PlanPrefix
        _Description = _element._Description
        kind_description = _element.kind_description
        _CableClass = _element._CableClass
        _CableID = _element._CableID
        _CableDisplayShceme = _element._CableDisplayShceme
        _HC = _element._HC
        _Remarks = _element._Remarks
        _UseELVCPC = _element._UseELVCPC
        _DC_ELV_CPC_Check = _element._DC_ELV_CPC_Check
        _MotorStartingPF = _element._MotorStartingPF
        _UseMotorContribution = _element._UseMotorContribution
        _UseMotorStarter = _element._UseMotorStarter
        _MotorStarterRating = _element._MotorStarterRating
        _MotorOverloadClass = _element._MotorOverloadClass
        _MotorOverloadRelayId = _element._MotorOverloadRelayId

        SDCg = _element.SDCg

        _MotorStartingVoltageDrop = _element._MotorStartingVoltageDrop
        _useMotorStartingVoltageDrop = _element._useMotorStartingVoltageDrop

        ' The RCD classification type is read through the source's rcd_classification_type member,
        ' while the value is stored straight into this node's backing field.
        _rcd_classification_type = _element.rcd_classification_type
        _type = _element._type
        __color = _element.__color
        _num = _element._num
        _watt = _element._watt
        _extra_watts = _element._extra_watts
        _pf = _element._pf
        load = _element.load
        _length = _element._length
        _ShowLength = _element._ShowLength
        length_lights = _element.length_lights

        Ib = _element.Ib
        R1_1ph = _element.R1_1ph
        X1_1ph = _element.X1_1ph


        upper_lim_zs = _element.upper_lim_zs
        vold_drop = _element.vold_drop

        install_method = _element.install_method
        install_method_code = _element.install_method_code

        cable = _element.cable
        cable_code = _element.cable_code
        cable_core = _element.cable_core
        cable_element = _element.cable_element
        UserDefinedIt = _element.UserDefinedIt
        UserDefinedItValue = _element.UserDefinedItValue

        it = _element.it

        Iz = _element.Iz

        Inn = _element.Inn
        _Inn_RCD = _element._Inn_RCD
        _IDn_RCD = _element._IDn_RCD
        _use_rcd = _element._use_rcd


        Ch = _element.Ch
        Ci = _element.Ci
        Ci_index = _element.Ci_index
        Cg = _element.Cg
        _CgSimultaneous = _element._CgSimultaneous
        Cg_index = _element.Cg_index
        Spaced2De = _element.Spaced2De
        Ct = _element.Ct
        Cd = _element.Cd
        Ca = _element.Ca
        Cc_calc = _element.Cc_calc
        Ca_index = _element.Ca_index


        s1 = _element.s1
        s1_index = _element.s1_index

        s1_auto = _element.s1_auto

        s2 = _element.s2
        s2_index = _element.s2_index

        s2_auto = _element.s2_auto

        cpc = _element.cpc

        t = _element.t
        k = _element.k
        k_cpc_m = _element.k_cpc_m
        df = _element.df
        _dfSaved = _element._dfSaved
        R1 = _element.R1
        X1 = _element.X1
        R2 = _element.R2
        X2 = _element.X2


        NORMAL_TEMP_S1 = _element.NORMAL_TEMP_S1


        protection_KA = _element.protection_KA
        reinforced_KA = _element.reinforced_KA
        length_first_light = _element.length_first_light
        R1_Lights = _element.R1_Lights
        X1_Lights = _element.X1_Lights
        R1_Lights_first = _element.R1_Lights_first
        X1_Lights_first = _element.X1_Lights_first

        k_PhaseFault = _element.k_PhaseFault

        ' Device settings are rebuilt with DeviceIn.CopySettings from the source's DeviceInSC and
        ' _DeviceSettings, rather than by a plain assignment.
        _DeviceSettings = DeviceIn.CopySettings(_element.DeviceInSC, _element._DeviceSettings, False)

        _PDSCIncomerId = _element._PDSCIncomerId
        _PDSCId = _element._PDSCId
        _RCDId = _element._RCDId
        _RCDIncomerId = _element._RCDIncomerId


        protectionService_KA = _element.protectionService_KA
        timer_for_maxZs = _element.timer_for_maxZs

        cable_element_temp_factor = _element.cable_element_temp_factor
        _touchVolts = _element._touchVolts
        total_s2 = _element.total_s2
        cable_armour = _element.cable_armour
        cable_armour_diameter = _element.cable_armour_diameter
        CPC_Installation = _element.CPC_Installation
        _CableSymbolization = _element._CableSymbolization
        'INSTALLATION CATEGORY RELATED
        InstallationSetting = _element.InstallationSetting
        install_method_reference = _element.install_method_reference

        'clear
        TimeAmperesCurve = Nothing
        ' Together with TimeAmperesCurve just above, the time-current curves are set to Nothing
        ' rather than copied, so after mirroring this node holds no curve from the source.
        MotorTimeAmperesCurve = Nothing
        TimeAmperesCurveEarth = Nothing

        useParallelCables = _element.useParallelCables
        ParallelCables = _element.ParallelCables

        _ParallelProtection = _element._ParallelProtection
        _ParallelProtectionDerating = _element._ParallelProtectionDerating
        '=========================

        _CableShortDiscription = _element._CableShortDiscription

        ' The Cc1 and Cc2 factors are copied with their index and value fields, along with the
        ' underground spacing.
        Cc1 = _element.Cc1
        Cc2 = _element.Cc2
        Cc1_index = _element.Cc1_index
        Cc2_index = _element.Cc2_index
        Cc1Value = _element.Cc1Value
        Cc2Value = _element.Cc2Value
        UndergroundSpacing = _element.UndergroundSpacing

        _MotorEfficiency = _element._MotorEfficiency
        ConduitBends = _element.ConduitBends

        ' ConduitType is cloned only when the source has one. When it is Nothing, this node's
        ' existing ConduitType stays as it was.
        If _element.ConduitType IsNot Nothing Then
            ConduitType = _element.ConduitType.Clone
        End If
        ConduitDiameter = _element.ConduitDiameter
        TrunkingDimension = _element.TrunkingDimension
        TrunkingConduitCheck = _element.TrunkingConduitCheck

        _useCPD = _element._useCPD
        _RCDAdjustableSec = _element._RCDAdjustableSec

        useStudyValuesForVELROTEC = _element.useStudyValuesForVELROTEC
        AHKR2 = _element.AHKR2
        AHKR1R2 = _element.AHKR1R2
        AHKLL = _element.AHKLL
        AHKLN = _element.AHKLN
        AHKLE = _element.AHKLE
        AHKNE = _element.AHKNE
        VELROTECComments = _element.VELROTECComments
        VELROTECZs = _element.VELROTECZs
        VELROTECCheck1 = _element.VELROTECCheck1
        VELROTECCheck2 = _element.VELROTECCheck2

        MotorStartingCurrentM = _element.MotorStartingCurrentM
        MotorStartingCurentDuration = _element.MotorStartingCurentDuration

        BESSRatingKVA = _element.BESSRatingKVA


        _MotorType = _element._MotorType
        MotorStarDeltaPosition = _element.MotorStarDeltaPosition
        TwoPhaseType = _element.TwoPhaseType

        _phaseForSwitchBoard = _element._phaseForSwitchBoard
        _TotalCircuitLoad = _element._TotalCircuitLoad
        MotorUseType = _element.MotorUseType

        _IsActiveSaved = _element._IsActiveSaved
        _IsStandBy = _element._IsStandBy

        UseParallelCPC = _element.UseParallelCPC
        ParallelCPC = _element.ParallelCPC
        UseParallelCPCCores = _element.UseParallelCPCCores
        ParallelCPCCores = _element.ParallelCPCCores

        '=======================================================================================================================================================
        _CPDPoles = _element._CPDPoles


        InstallMethodNum = _element.InstallMethodNum
        VoltDropSetting = _element.VoltDropSetting
        VoltDropPercentageUserDefined = _element.VoltDropPercentageUserDefined
        'INSTALLATION CATEGORY RELATED
        _IsLSF = _element._IsLSF
        _IsLSZH = _element._IsLSZH
        _IsFP = _element._IsFP
        IsFlexible = _element.IsFlexible
        _IsRunTo70 = _element._IsRunTo70

        FilterInsulation = _element.FilterInsulation
        FilterArmourKind = _element.FilterArmourKind
        FilterElement = _element.FilterElement


        _StandardForCable = _element._StandardForCable


        _Harmonic = _element._Harmonic


        IsBusbar = _element.IsBusbar
        BusbarId = _element.BusbarId
        BusbarLength = _element.BusbarLength
        BusbarR1 = _element.BusbarR1
        BusbarR2 = _element.BusbarR2

        CPC_In = _element.CPC_In


        MethodCategory = _element.MethodCategory
        _MethodCode = _element._MethodCode
        UseCgForParallel = _element.UseCgForParallel

        UseRCDNotRequired = _element.UseRCDNotRequired


        'to catch last index of Cg
        CgArrIndex = _element.CgArrIndex
        CgArrText = _element.CgArrText
        CgTrays = _element.CgTrays
        CgCablesPerTray = _element.CgCablesPerTray


        UseLimited = _element.UseLimited
        CableActualCode = _element.CableActualCode

        Ief = _element.Ief
        VELROTECTime = _element.VELROTECTime
        AHKmA = _element.AHKmA
        VELROTECUseRCDForMAXZs = _element.VELROTECUseRCDForMAXZs
        ' The per-phase volt-drop percentages are copied here without any condition, and are
        ' copied again inside the gated block below.
        vd_L1_per = _element.vd_L1_per
        vd_L2_per = _element.vd_L2_per
        vd_L3_per = _element.vd_L3_per

        ZsOnEarthFault = _element.ZsOnEarthFault
        TouchV = _element.TouchV

        ' Stored results (fault currents, impedances, volt drops, limited-fault values,
        ' discrimination text and report fields) are copied only when ApplyCalcsFlag or
        ' GlobalData.AllowCalcsGlobalCopy is True. Otherwise this node keeps whatever results it
        ' had. VB's Or evaluates both operands.
        If ApplyCalcsFlag Or GlobalData.AllowCalcsGlobalCopy Then
            extra_vd_report = _element.extra_vd_report
            Z1_REPORT = _element.Z1_REPORT
            PF_REPORT = _element.PF_REPORT
            IB_REPORT = _element.IB_REPORT

            vd_L1_per = _element.vd_L1_per
            vd_L2_per = _element.vd_L2_per
            vd_L3_per = _element.vd_L3_per


            maxIsc = _element.maxIsc
            minIsc = _element.minIsc
            Ra_tt_e = _element.Ra_tt_e
            Xa_tt_e = _element.Xa_tt_e
            Ra_tt_e_min = _element.Ra_tt_e_min
            Xa_tt_e_min = _element.Xa_tt_e_min
            Re_earth = _element.Re_earth
            Xe_earth = _element.Xe_earth
            max_zs_for_report = _element.max_zs_for_report
            maxVoldDrop = _element.maxVoldDrop

            LimitedFaults_Ief = _element.LimitedFaults_Ief
            LimitedFaults_IscMax = _element.LimitedFaults_IscMax
            LimitedFaults_IscMin = _element.LimitedFaults_IscMin
            LimitedFaults_IscMax1ph = _element.LimitedFaults_IscMax1ph
            LimitedFaults_IscMaxPhPh = _element.LimitedFaults_IscMaxPhPh
            Has_LimitedFaults_Ief = _element.Has_LimitedFaults_Ief
            Has_LimitedFaults_IscMax = _element.Has_LimitedFaults_IscMax
            Has_LimitedFaults_IscMin = _element.Has_LimitedFaults_IscMin
            Has_LimitedFaults_IscMax1ph = _element.Has_LimitedFaults_IscMax1ph
            Has_LimitedFaults_IscMaxPhPh = _element.Has_LimitedFaults_IscMaxPhPh

            VD_L1_CIRCUIT_REPORT = _element.VD_L1_CIRCUIT_REPORT
            VD_L2_CIRCUIT_REPORT = _element.VD_L2_CIRCUIT_REPORT
            VD_L3_CIRCUIT_REPORT = _element.VD_L3_CIRCUIT_REPORT
            vd_L1_per = _element.vd_L1_per
            vd_L2_per = _element.vd_L2_per
            vd_L3_per = _element.vd_L3_per
            ' Inside this block the voltages are set through the VoltsPhase and VoltsThreePhase
            ' members, whereas the backing fields were already copied directly at the start of the
            ' method.
            VoltsPhase = _element.VoltsPhase
            VoltsThreePhase = _element.VoltsThreePhase

            'DIAG


            DiscriminationEarthTxt = _element.DiscriminationEarthTxt
            DiscriminationEnergyTxt = _element.DiscriminationEnergyTxt
            DiscriminationOvercurrentTxt = _element.DiscriminationOvercurrentTxt

            MultiplierForInn = _element.MultiplierForInn

            BTS_PEAK_CALC_KA_REPORT = _element.BTS_PEAK_CALC_KA_REPORT
            BTS_PEAK_KA_REPORT = _element.BTS_PEAK_KA_REPORT


        End If
        ' _calcs_applied is copied whether or not the result fields above were copied.
        _calcs_applied = _element._calcs_applied

        _DC = _element._DC


        _DC_Ikm = _element._DC_Ikm

        'PPL
        _GroundFlat = _element._GroundFlat
        GroundMultipleRows = _element.GroundMultipleRows


        _usePowerFactorPanel = _element._usePowerFactorPanel
        ' The power factor panel is cloned only when _usePowerFactorPanel is True. That case
        ' requires the source's _PowerFactorPanel to be non-null, or the Clone call raises
        ' NullReferenceException.
        If _usePowerFactorPanel Then _PowerFactorPanel = _element._PowerFactorPanel.Clone


        'OTHERS

        _RCD_Backup = _element._RCD_Backup

        _AFDD = _element._AFDD


        _BiDir = _element._BiDir
        _BiDir_NA = _element._BiDir_NA
        _AFDDNotRequired = _element._AFDDNotRequired


        _rcbo_type = _element._rcbo_type
        _allow_ac_rcd = _element._allow_ac_rcd

        SPD = _element.SPD
        ' The same rule holds for the SPD: when SPD is True, the source's _SPDSettings must exist
        ' for the Clone call.
        If SPD Then _SPDSettings = _element._SPDSettings.Clone
        UseEarthLeakage = _element.UseEarthLeakage
        EarthLeakage = _element.EarthLeakage
        ExcludeFromChecks = _element.ExcludeFromChecks

        ExcBOQ = _element.ExcBOQ

        Nway = _element.Nway
        ' The mobile test rows go into a new list, and each row is cloned with Me as its owner, so
        ' the rows belong to this node. When the source list is Nothing, this node's list stays as
        ' it was.
        If _element.MobileEOM_Test IsNot Nothing Then
            MobileEOM_Test = New List(Of DBRow)
            For Each b In _element.MobileEOM_Test
                MobileEOM_Test.Add(b.Clone(Me, Nothing, True))
            Next
        End If

        _ColorGroup = _element._ColorGroup

        If _element._ArcCalc IsNot Nothing Then
            ' Both arc calculations are cloned with this node as owner, each with its own scope:
            ' CircuitProtection here and LoadEnd below. Unlike ExtrCPC, each one is set to Nothing
            ' when the source has none.
            _ArcCalc = _element._ArcCalc.Clone(Me, ElectricalOMCommon.ArcCalc.EnumDeviceScope.CircuitProtection)
        Else
            _ArcCalc = Nothing
        End If
        If _element._ArcCalcLoadEnd IsNot Nothing Then
            _ArcCalcLoadEnd = _element._ArcCalcLoadEnd.Clone(Me, ElectricalOMCommon.ArcCalc.EnumDeviceScope.LoadEnd)
        Else
            _ArcCalcLoadEnd = Nothing
        End If

        ' The valvanix row is cloned with Me as owner, or set to Nothing when the source has none.
        If _element._valvanix_row IsNot Nothing Then
            _valvanix_row = _element._valvanix_row.Clone(Me)
        Else
            _valvanix_row = Nothing
        End If
        _ASNZSLoadTypeID = _element._ASNZSLoadTypeID
        _ASNZSHeatedOrCooledArea = _element._ASNZSHeatedOrCooledArea
        ' The extra points are cloned one by one into a new array, so the arrays are not shared. A
        ' Nothing array stays Nothing.
        _ASNZSExtraPoints = If(
    _element._ASNZSExtraPoints Is Nothing,
    Nothing,
    _element._ASNZSExtraPoints.Select(Function(p) p.Clone()).ToArray()
)

        _CgFixed = _element._CgFixed
        _CgBunched = _element._CgBunched
        _PhPh = _element._PhPh

        SaveTemplate = _element.SaveTemplate

        ' The device lists are assigned only when the source's SaveTemplate is True, and the
        ' assignment is a reference assignment with no Clone call.
        If SaveTemplate Then
            _devices = _element._devices
            _external_devices = _element._external_devices
        End If

        _UseUserMaxTemp = _element._UseUserMaxTemp
        _UserMaxTemp = _element._UserMaxTemp
        _UseLengthAllowance = _element._UseLengthAllowance
        _LengthAllowance = _element._LengthAllowance
        LengthFactor = _element.LengthFactor
        _Class2 = _element._Class2
        _TVL_IT = _element._TVL_IT
        _EqTag = _element._EqTag
        QR = _element.QR
        _EqTagColor = _element._EqTagColor
        DefineKind = _element.DefineKind
        Reg419 = _element.Reg419
        UseVSDClearingTime = _element.UseVSDClearingTime
        VSDClearingTime = _element.VSDClearingTime
        _DOSL = _element._DOSL

        _ShowWatts = _element._ShowWatts
        _ShowIb = _element._ShowIb
        _ShowKVA = _element._ShowKVA
        _ShowPFC = _element._ShowPFC
        _ShowZs = _element._ShowZs
        _ShowZs80 = _element._ShowZs80
        _ShowPf = _element._ShowPf
        _ShowLEV = _element._ShowLEV
        _ShowDIb = _element._ShowDIb

        _HideKA = _element._HideKA

        Floating = _element.Floating
        OmitIn = _element.OmitIn
        _Lfire = _element._Lfire
        _VDFireLimit = _element._VDFireLimit
        FTXelement_TMP = _element.FTXelement_TMP
        cpc_config = _element.cpc_config

        hDay = _element.hDay
        kWhProf = _element.kWhProf
        _rcd_load_end = _element._rcd_load_end
        _cpd_load_end = _element._cpd_load_end

        Rvt_Fam = _element.Rvt_Fam

        cpc_el = _element.cpc_el
        cpc_ins = _element.cpc_ins

        Cuv = _element.Cuv
        LEDSC = _element.LEDSC


        _ductsConfig = _element._ductsConfig
        _ducts = _element._ducts

        PDID = _element.PDID
        EFID = _element.EFID


        Me.PDIDUse = _element.PDIDUse
        Me.PDCustomUse = _element.PDCustomUse
        Me.PDCustom = _element.PDCustom
        Me.PDHide = _element.PDHide
        Me.CumInS = _element.CumInS

        Me.EFIDUse = _element.EFIDUse
        Me.EFCustomUse = _element.EFCustomUse
        Me.EFCustom = _element.EFCustom

        NoSel = _element.NoSel

        ' _GM, _SelMarks and _PVString are each cloned when present and set to Nothing when
        ' absent, so any previous value on this node is removed.
        If _element._GM IsNot Nothing Then
            _GM = _element._GM.Clone()
        Else
            _GM = Nothing
        End If
        _SelMarks = If(_element._SelMarks IsNot Nothing, _element._SelMarks.Clone(), Nothing)
        If _element._PVString IsNot Nothing Then
            _PVString = _element._PVString.Clone
        Else
            _PVString = Nothing

        End If

        _HideCalcs = _element._HideCalcs

        ' The short-circuit scenarios and cable routes are rebuilt as new lists of clones. When
        ' the source list is Nothing, this node's list is left untouched.
        If _element.IscScenarios IsNot Nothing Then
            IscScenarios = New List(Of ShortCircuitCalc)
            For Each itm In _element.IscScenarios
                IscScenarios.Add(itm.Clone())
            Next
        End If
        EnableRoutes = _element.EnableRoutes
        RoutesForControl = _element.RoutesForControl
        If _element.Routes IsNot Nothing Then
            Routes = New List(Of CableRoute)
            For Each itm In _element.Routes
                Routes.Add(itm.Clone())
            Next
        End If

        GapCPC = _element.GapCPC
        GapCPC_L = _element.GapCPC_L

        RDF = _element.RDF
        _FreqXMultiplier = _element._FreqXMultiplier
        _ShowMeth = _element._ShowMeth
        ' The test results object follows the clone-or-clear rule: it is set to Nothing when the
        ' source has none.
        If _element._TestResOW IsNot Nothing Then
            _TestResOW = _element._TestResOW.Clone()
        Else
            _TestResOW = Nothing
        End If

        OmitSWA = _element.OmitSWA
        CableCoresCheck = _element.CableCoresCheck
        If _element.ExtrCPC IsNot Nothing Then
            ExtrCPC = _element.ExtrCPC.Clone()
        End If

        CostingCode = _element.CostingCode
        ' GEMCReader is cloned only when present. When the source has none, this node keeps its
        ' existing reader.
        If _element.GEMCReader IsNot Nothing Then
            GEMCReader = _element.GEMCReader.Clone
        End If
        EFViaPh = _element.EFViaPh
        ShowPages = _element.ShowPages

        PVHeat = _element.PVHeat


        ComNE = _element.ComNE
        _RDCDD = _element._RDCDD
        OpSeqFault = _element.OpSeqFault

        MotorAF = _element.MotorAF
        NECContLoad = _element.NECContLoad

        If _element.Cg_nec IsNot Nothing Then
            Cg_nec = _element.Cg_nec.Clone()
        End If

        Term_Nec = _element.Term_Nec
        Ins_Nec = _element.Ins_Nec
        itTerm = _element.itTerm
        NecParEx = _element.NecParEx

        ' _rvt_opt is cloned only when the source has one. Otherwise this node's value is
        ' unchanged.
        If _element._rvt_opt IsNot Nothing Then _rvt_opt = _element._rvt_opt.Clone

    End Sub

    ''' <summary>
    ''' Runs the base tree-node copy first and the element copy second. For any member that both
    ''' set, such as the node name, the value written by _element_mirror is the one that remains.
    ''' </summary>
    Public Overrides Sub _mirror(ByVal cp As Tree.TreeNode)

        MyBase._mirror(cp)
        ' cp is passed as a Tree.TreeNode into an element parameter. The conversion is implicit,
        ' and it fails at runtime with InvalidCastException if cp is not an element.
        _element_mirror(cp)
    End Sub



    ''' <summary>
    ''' Exposes the valvanix row, and every set records an undo action that holds the previous
    ''' value.
    ''' </summary>
    Public Property valvanix_row As valvanix_row
        Get
            Return _valvanix_row
        End Get
        Set(value As valvanix_row)
            ' The setter has no equality check, so assigning the same row again still adds an undo
            ' item.
            _add_undo_item(New Tree.ProperyUndoAction(Me, "valvanix_row", _valvanix_row))
            _valvanix_row = value
        End Set
    End Property


    ''' <summary>
    ''' Exposes the load type identifier, which is always held as a string and never as Nothing.
    ''' </summary>
    Public Property ASNZSLoadTypeID As String
        Get
            Return _ASNZSLoadTypeID
        End Get
        Set(value As String)
            ' Nothing is turned into an empty string before the comparison. For example, setting
            ' Nothing when the current value is "" compares "" with "" and exits before any undo
            ' item is recorded.
            If value Is Nothing Then value = ""
            ' An unchanged value leaves without recording an undo step, so only real changes reach
            ' the undo history.
            If _ASNZSLoadTypeID = value Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "ASNZSLoadTypeID", _ASNZSLoadTypeID))
            _ASNZSLoadTypeID = value
        End Set
    End Property

End Class
