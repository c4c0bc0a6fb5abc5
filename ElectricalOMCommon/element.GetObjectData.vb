' Writes an element's state into a SerializationInfo so that .NET's ISerializable serialization
' can persist it. The TreeNode base writes its own entries first, and then every value goes in
' under a string key. Many keys drop the field's underscore or use a shorter name, so any reader
' of this data has to use exactly these keys rather than the field names. Enums are stored as
' Integers and the extra points as text. Some entries are written only when they hold a value or
' when SaveTemplate is set, so a reader must cope with their absence. ExtrCPCProp wraps the
' ExtrCPC field and records an undo step before each change.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Data.FinalCircuits
Imports ElectricalOMCommon.Tree

Partial Public Class element
    Inherits Tree.TreeNode
    Implements ISerializable

    ''' <summary>
    ''' Overrides the TreeNode version, so serializing an element always includes the base node data
    ''' followed by the element's electrical, display and link settings. Most values are written
    ''' without any check, so their keys are present in every stream this method produces.
    ''' </summary>
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        ' The base call runs first and adds its own keys to the same SerializationInfo. AddValue
        ' throws a SerializationException when a name is already in use, so no key below may
        ' repeat one that TreeNode writes.
        MyBase.GetObjectData(info, context)
        info.AddValue("_valvanix_row", _valvanix_row)
        info.AddValue("_ASNZSLoadTypeID", _ASNZSLoadTypeID)
        info.AddValue("_ASNZSHeatedOrCooledArea", _ASNZSHeatedOrCooledArea)
        ' The extra points go through ASNZSExtraPoint.ToText, so the stream holds a text form
        ' under "ASXP" rather than the _ASNZSExtraPoints value itself. Reading it back needs the
        ' matching conversion from text.
        info.AddValue("ASXP", ASNZSExtraPoint.ToText(_ASNZSExtraPoints))
        info.AddValue("_ArcCalc", _ArcCalc)
        info.AddValue("_ArcCalcLoadEnd", _ArcCalcLoadEnd)
        info.AddValue("_ColorGroup", _ColorGroup)
        info.AddValue("MobileEOM_Test", MobileEOM_Test)
        info.AddValue("CableActualCode", CableActualCode)
        info.AddValue("InstallationMethodComply", InstallationMethodComply)
        info.AddValue("InstallationMethodNeedsComply", InstallationMethodNeedsComply)
        info.AddValue("_kind", _kind)
        info.AddValue("_Description", _Description)
        info.AddValue("_PlanPrefix", _PlanPrefix)
        info.AddValue("_CableClass", _CableClass)
        ' CInt stores the display scheme as a plain Integer, which keeps the stream free of the
        ' enum type. The key spelling has to be matched exactly when the value is read.
        info.AddValue("_CableDisplayShceme", CInt(_CableDisplayShceme))
        info.AddValue("_CableID", _CableID)
        info.AddValue("_HC", _HC)
        info.AddValue("_Remarks", _Remarks)
        info.AddValue("_UseELVCPC", _UseELVCPC)
        info.AddValue("_DC_ELV_CPC_Check", _DC_ELV_CPC_Check)
        info.AddValue("_NotesForSchematic", _NotesForSchematic)
        info.AddValue("kind_description", kind_description)
        info.AddValue("type", type)
        ' From here on several keys differ from their fields, for example "color" for _color,
        ' "watt" for _watt and "pf" for _pf. The key list, not the field list, defines the stored
        ' format.
        info.AddValue("color", _color)
        info.AddValue("_num", _num)
        info.AddValue("watt", _watt)
        info.AddValue("_extra_watts", _extra_watts)
        info.AddValue("pf", _pf)
        info.AddValue("load", load)
        info.AddValue("_ShowLength", _ShowLength)
        info.AddValue("length", _length)
        info.AddValue("length_lights", length_lights)
        info.AddValue("Ib", Ib)
        info.AddValue("R1_1ph", R1_1ph)
        info.AddValue("X1_1ph", X1_1ph)
        info.AddValue("upper_lim_zs", upper_lim_zs)
        info.AddValue("vold_drop", vold_drop)
        info.AddValue("install_method", install_method)
        info.AddValue("install_method_code", install_method_code)
        info.AddValue("cable", cable)
        info.AddValue("cable_code", cable_code)
        info.AddValue("cable_core", cable_core)
        info.AddValue("cable_element", cable_element)
        info.AddValue("UserDefinedIt", UserDefinedIt)
        info.AddValue("UserDefinedItValue", UserDefinedItValue)
        info.AddValue("it", it)
        info.AddValue("Iz", Iz)
        info.AddValue("Inn", Inn)
        ' "Inn_RCD" and "IDn_RCD" drop the underscore of the backing fields _Inn_RCD and _IDn_RCD,
        ' while "_use_rcd" keeps it. Each key is its own literal.
        info.AddValue("Inn_RCD", _Inn_RCD)
        info.AddValue("IDn_RCD", _IDn_RCD)
        info.AddValue("_use_rcd", _use_rcd)
        info.AddValue("Ch", Ch)
        info.AddValue("Ci", Ci)
        info.AddValue("Ci_index", Ci_index)
        info.AddValue("Cg", Cg)
        info.AddValue("CgSimultaneous", _CgSimultaneous)
        info.AddValue("Cg_index", Cg_index)
        info.AddValue("Ct", Ct)
        info.AddValue("Cd", Cd)
        info.AddValue("Ca", Ca)
        info.AddValue("Ca_index", Ca_index)
        info.AddValue("s1", s1)
        info.AddValue("s1_index", s1_index)
        info.AddValue("s1_auto", s1_auto)
        info.AddValue("s2", s2)
        info.AddValue("s2_index", s2_index)
        info.AddValue("s2_auto", s2_auto)
        info.AddValue("cpc", cpc)
        info.AddValue("t", t)
        info.AddValue("k", k)
        info.AddValue("df", df)
        ' Both df and the backing field _dfSaved are written, under separate keys "df" and
        ' "dfSaved". Restoring one therefore does not restore the other.
        info.AddValue("dfSaved", _dfSaved)
        info.AddValue("R1", R1)
        info.AddValue("X1", X1)
        info.AddValue("R2", R2)
        info.AddValue("X2", X2)
        info.AddValue("NORMAL_TEMP_S1", NORMAL_TEMP_S1)
        info.AddValue("protection_KA", protection_KA)
        info.AddValue("length_first_light", length_first_light)
        info.AddValue("R1_Lights", R1_Lights)
        info.AddValue("X1_Lights", X1_Lights)
        info.AddValue("R1_Lights_first", R1_Lights_first)
        info.AddValue("X1_Lights_first", X1_Lights_first)
        info.AddValue("k_PhaseFault", k_PhaseFault)
        ' The whole _DeviceSettings object is added rather than an ID or a text form. The
        ' formatter then has to serialize that object's graph as well.
        info.AddValue("DeviceSettings", _DeviceSettings)
        info.AddValue("_PDSCIncomerId", _PDSCIncomerId)
        info.AddValue("_PDSCId", _PDSCId)
        info.AddValue("_RCDId", _RCDId)
        info.AddValue("_RCDIncomerId", _RCDIncomerId)
        info.AddValue("protectionService_KA", protectionService_KA)
        info.AddValue("timer_for_maxZs", timer_for_maxZs)
        info.AddValue("cable_element_temp_factor", cable_element_temp_factor)
        info.AddValue("touchVolts", _touchVolts)
        info.AddValue("total_s2", total_s2)
        info.AddValue("cable_armour", cable_armour)
        info.AddValue("cable_armour_diameter", cable_armour_diameter)
        info.AddValue("CPC_Installation", CPC_Installation)
        info.AddValue("_CableSymbolization", _CableSymbolization)
        info.AddValue("InstallationSetting", InstallationSetting)
        info.AddValue("install_method_reference", install_method_reference)
        info.AddValue("_HideConductor", _HideConductor)
        info.AddValue("useParallelCables", useParallelCables)
        info.AddValue("ParallelCables", ParallelCables)
        info.AddValue("_ParallelProtection", _ParallelProtection)
        info.AddValue("_ParallelProtectionDerating", _ParallelProtectionDerating)
        info.AddValue("_CableShortDiscription", _CableShortDiscription)
        info.AddValue("Cc1", Cc1)
        info.AddValue("Cc2", Cc2)
        info.AddValue("Cc1_index", Cc1_index)
        info.AddValue("Cc2_index", Cc2_index)
        info.AddValue("Cc1Value", Cc1Value)
        info.AddValue("Cc2Value", Cc2Value)
        info.AddValue("UndergroundSpacing", UndergroundSpacing)
        info.AddValue("MotorEfficiency", _MotorEfficiency)
        info.AddValue("ConduitBends", ConduitBends)
        info.AddValue("ConduitType", ConduitType)
        info.AddValue("ConduitDiameter", ConduitDiameter)
        info.AddValue("TrunkingDimension", TrunkingDimension)
        info.AddValue("TrunkingConduitCheck", TrunkingConduitCheck)
        info.AddValue("_useCPD", _useCPD)
        ' _RCDAdjustableSec is stored under "RCDAdjustableSec" without its underscore.
        info.AddValue("RCDAdjustableSec", _RCDAdjustableSec)
        info.AddValue("useStudyValuesForVELROTEC", useStudyValuesForVELROTEC)
        info.AddValue("AHKR2", AHKR2)
        info.AddValue("AHKR1R2", AHKR1R2)
        info.AddValue("AHKLL", AHKLL)
        info.AddValue("AHKLN", AHKLN)
        info.AddValue("AHKLE", AHKLE)
        info.AddValue("AHKNE", AHKNE)
        info.AddValue("VELROTECComments", VELROTECComments)

        ' The VELROTEC check flags and the Zs value are stored beside the AHK values and comments
        ' above, each under its own key.
        info.AddValue("VELROTECCheck1", VELROTECCheck1)
        info.AddValue("VELROTECCheck2", VELROTECCheck2)
        info.AddValue("VELROTECZs", VELROTECZs)

        info.AddValue("MotorStartingCurrentM", MotorStartingCurrentM)
        info.AddValue("MotorStartingCurentDuration", MotorStartingCurentDuration)
        info.AddValue("BESSRatingKVA", BESSRatingKVA)
        info.AddValue("MotorType", _MotorType)
        info.AddValue("MotorStarDeltaPosition", MotorStarDeltaPosition)
        info.AddValue("TwoPhaseType", TwoPhaseType)
        info.AddValue("phaseForSwitchBoard", _phaseForSwitchBoard)
        info.AddValue("CablesNum", CablesNum)
        info.AddValue("TotalCircuitLoad", _TotalCircuitLoad)
        info.AddValue("MotorUseType", MotorUseType)
        ' The stored value comes from the backing field _IsActiveSaved, not from any live active
        ' state.
        info.AddValue("IsActiveSaved", _IsActiveSaved)
        info.AddValue("UseParallelCPC", UseParallelCPC)
        info.AddValue("ParallelCPC", ParallelCPC)
        info.AddValue("UseParallelCPCCores", UseParallelCPCCores)
        info.AddValue("ParallelCPCCores", ParallelCPCCores)
        info.AddValue("CPDPoles", _CPDPoles)
        info.AddValue("InstallMethodNum", InstallMethodNum)
        info.AddValue("VoltDropSetting", VoltDropSetting)
        info.AddValue("VoltDropPercentageUserDefined", VoltDropPercentageUserDefined)
        info.AddValue("IsLSF", _IsLSF)
        info.AddValue("_IsLSZH", _IsLSZH)
        info.AddValue("_IsFP", _IsFP)
        info.AddValue("IsFlexible", IsFlexible)
        info.AddValue("IsRunTo70", _IsRunTo70)
        info.AddValue("FilterInsulation", FilterInsulation)
        info.AddValue("FilterArmourKind", FilterArmourKind)
        info.AddValue("FilterElement", FilterElement)
        info.AddValue("Harmonic", _Harmonic)
        info.AddValue("BusbarId", BusbarId)
        info.AddValue("IsBusbar", IsBusbar)
        info.AddValue("BusbarLength", BusbarLength)
        info.AddValue("BusbarR1", BusbarR1)
        info.AddValue("BusbarR2", BusbarR2)
        info.AddValue("CPC_In", CPC_In)
        info.AddValue("MethodCategory", MethodCategory)
        info.AddValue("_MethodCode", _MethodCode)
        info.AddValue("UseCgForParallel", UseCgForParallel)
        info.AddValue("UseRCDNotRequired", UseRCDNotRequired)
        info.AddValue("CgArrIndex", CgArrIndex)
        info.AddValue("CgArrText", CgArrText)
        info.AddValue("CgTrays", CgTrays)
        info.AddValue("CgCablesPerTray", CgCablesPerTray)
        info.AddValue("UseLimited", UseLimited)
        info.AddValue("Key", Key)
        info.AddValue("Rvt_Key", Rvt_Key)
        info.AddValue("Rvt_Way", Rvt_Way)
        info.AddValue("Rvt_EOM_Kind", Rvt_EOM_Kind)
        ' Rvt_Type is converted with CInt, like the other enums here, so only its numeric value is
        ' stored.
        info.AddValue("Rvt_Type", CInt(Rvt_Type))
        info.AddValue("rcd_classification_type", _rcd_classification_type)
        info.AddValue("_UseMotorStarter", _UseMotorStarter)
        info.AddValue("_MotorStartingPF", _MotorStartingPF)
        info.AddValue("_UseMotorContribution", _UseMotorContribution)
        info.AddValue("_MotorStarterRating", _MotorStarterRating)
        ' The overload class enum is stored as an Integer under a key that keeps the field's
        ' underscore.
        info.AddValue("_MotorOverloadClass", CInt(_MotorOverloadClass))
        ' The relay ID is written only when it has text. Both Nothing and an empty string leave
        ' "MOLR" out of the stream, so a missing key means no relay ID was set.
        If Not String.IsNullOrEmpty(_MotorOverloadRelayId) Then
            info.AddValue("MOLR", _MotorOverloadRelayId)
        End If
        info.AddValue("CalcsApplied", CalcsApplied)
        info.AddValue("_StandardForCable", _StandardForCable)
        info.AddValue("_ReducedNeutral", _ReducedNeutral)
        info.AddValue("UseChangedNeutral", UseChangedNeutral)
        info.AddValue("HasArmourN", HasArmourN)
        info.AddValue("sN", sN)
        info.AddValue("sN_index", sN_index)
        info.AddValue("RN", RN)
        info.AddValue("XN", XN)
        info.AddValue("ItN", ItN)
        info.AddValue("UseParallelNeutral", UseParallelNeutral)
        info.AddValue("ParallelNeutral", ParallelNeutral)
        info.AddValue("_AmpientTemp", _AmpientTemp)
        info.AddValue("_MotorStartingVoltageDrop", _MotorStartingVoltageDrop)
        info.AddValue("_useMotorStartingVoltageDrop", _useMotorStartingVoltageDrop)
        info.AddValue("WarningNote", WarningNote)
        info.AddValue("EEO_Schedule_Guid", EEO_Schedule_Guid)
        info.AddValue("EEO_off_peak", EEO_off_peak)
        info.AddValue("_DC", _DC)
        info.AddValue("_DC_Source3PHRectifier", _DC_Source3PHRectifier)
        info.AddValue("_DC_Ikm", _DC_Ikm)
        info.AddValue("_GroundFlat", _GroundFlat)
        info.AddValue("GroundMultipleRows", GroundMultipleRows)
        info.AddValue("_usePowerFactorPanel", _usePowerFactorPanel)
        info.AddValue("_PowerFactorPanel", _PowerFactorPanel)
        info.AddValue("RCD_Backup", _RCD_Backup)
        info.AddValue("_AFDD", _AFDD)
        info.AddValue("SPD", SPD)
        info.AddValue("_SPDSettings", _SPDSettings)
        info.AddValue("UseEarthLeakage", UseEarthLeakage)
        info.AddValue("EarthLeakage", EarthLeakage)
        info.AddValue("ExcludeFromChecks", ExcludeFromChecks)
        info.AddValue("Nway", Nway)
        info.AddValue("_rcbo_type", _rcbo_type)
        info.AddValue("_CgFixed", _CgFixed)
        info.AddValue("_PhPh", _PhPh)
        info.AddValue("Notes", Notes)
        info.AddValue("Spaced2De", Spaced2De)
        ' The device lists are included only when SaveTemplate is True. For example, with
        ' SaveTemplate False neither "_devices" nor "_external_devices" appears, and a reader must
        ' not expect them.
        If SaveTemplate Then
            info.AddValue("_devices", _devices)
            info.AddValue("_external_devices", _external_devices)
        End If
        info.AddValue("_UserMaxTemp", _UserMaxTemp)
        info.AddValue("_UseUserMaxTemp", _UseUserMaxTemp)
        info.AddValue("_Class2", _Class2)
        info.AddValue("_TVL_IT", _TVL_IT)
        info.AddValue("_EqTag", _EqTag)
        info.AddValue("_EqTagColor", _EqTagColor)
        info.AddValue("DefineKind", DefineKind)
        info.AddValue("Reg419", Reg419)
        info.AddValue("UseVSDClearingTime", UseVSDClearingTime)
        info.AddValue("VSDClearingTime", VSDClearingTime)
        info.AddValue("_ShowWatts", _ShowWatts)
        info.AddValue("_ShowPf", _ShowPf)
        info.AddValue("ExcBOQ", ExcBOQ)
        info.AddValue("_HideKA", _HideKA)
        info.AddValue("Floating", Floating)
        info.AddValue("OmitIn", OmitIn)
        info.AddValue("_Lfire", _Lfire)
        info.AddValue("_VDFireLimit", _VDFireLimit)
        info.AddValue("cpc_config", cpc_config)
        info.AddValue("_AFDDNotRequired", _AFDDNotRequired)
        info.AddValue("_allow_ac_rcd", _allow_ac_rcd)
        info.AddValue("hDay", hDay)
        info.AddValue("kWhProf", kWhProf)
        info.AddValue("_rcd_load_end", _rcd_load_end)
        info.AddValue("Rvt_Fam", Rvt_Fam)
        info.AddValue("_ShowIb", _ShowIb)
        info.AddValue("_ShowZs", _ShowZs)
        info.AddValue("_ShowPFC", _ShowPFC)
        info.AddValue("cpc_el", cpc_el)
        info.AddValue("Cuv", Cuv)
        info.AddValue("LEDSC", LEDSC)
        info.AddValue("Rvt_FI_id", Rvt_FI_Id)
        info.AddValue("_ductsConfig", _ductsConfig)
        info.AddValue("_ducts", _ducts)
        info.AddValue("SDCg", SDCg)
        info.AddValue("PDID", PDID)
        info.AddValue("EFID", EFID)
        info.AddValue("PDIDUse", PDIDUse)
        info.AddValue("PDCustomUse", PDCustomUse)
        info.AddValue("PDCustom", PDCustom)
        info.AddValue("PDHide", PDHide)
        ' CumInS is written only when it is non-zero. A value of 0 leaves no "CumInS" key, while a
        ' value of 16 is stored as is.
        If CumInS <> 0 Then info.AddValue("CumInS", CumInS)
        info.AddValue("EFIDUse", EFIDUse)
        info.AddValue("EFCustomUse", EFCustomUse)
        info.AddValue("EFCustom", EFCustom)


        info.AddValue("NoSel", NoSel)
        info.AddValue("_GM", _GM)
        info.AddValue("SelMarks", _SelMarks)
        info.AddValue("_PVString", _PVString)
        info.AddValue("_HideCalcs", _HideCalcs)
        ' IscScenarios is added only when it is not Nothing. An absent "IscScenarios" key
        ' therefore stands for Nothing.
        If IscScenarios IsNot Nothing Then info.AddValue("IscScenarios", IscScenarios)
        info.AddValue("GapCPC", GapCPC)
        info.AddValue("GapCPC_L", GapCPC_L)
        info.AddValue("RDF", RDF)
        info.AddValue("EnableRoutes", EnableRoutes)
        ' Routes follows the same rule: it is written only when set. The EnableRoutes flag above,
        ' by contrast, is always written.
        If Routes IsNot Nothing Then info.AddValue("Routes", Routes)
        ' _CgBunched is stored under the shorter key "_CgB".
        info.AddValue("_CgB", _CgBunched)
        info.AddValue("_ShowMeth", _ShowMeth)
        info.AddValue("_TestResOW", _TestResOW)
        ' RoutesForControl goes under "_RFCtrl" and is written without a Nothing check, unlike
        ' Routes.
        info.AddValue("_RFCtrl", RoutesForControl)
        info.AddValue("OmitSWA", OmitSWA)
        ' CableCoresCheck is stored under "_Cores", a key that does not reflect the member name.
        info.AddValue("_Cores", CableCoresCheck)


        ' ExtrCPC, the field behind ExtrCPCProp, is written only when assigned. Writing the field
        ' directly avoids the property setter and its undo entry.
        If ExtrCPC IsNot Nothing Then info.AddValue("ExtrCPC", ExtrCPC)
        info.AddValue("k_cpc_m", k_cpc_m)
        info.AddValue("EC", EC)
        info.AddValue("_ShowKVA", _ShowKVA)
        info.AddValue("_BiDir", _BiDir)
        info.AddValue("CostingCode", CostingCode)
        ' GEMCReader is saved under "GEMCR" and only when it is not Nothing.
        If GEMCReader IsNot Nothing Then
            info.AddValue("GEMCR", GEMCReader)
        End If
        info.AddValue("_BiDir_NA", _BiDir_NA)
        info.AddValue("EFViaPh", EFViaPh)
        info.AddValue("ShowPages", ShowPages)
        info.AddValue("PVHeat", PVHeat)
        info.AddValue("ShowLEV", _ShowLEV)
        info.AddValue("_DOSL", _DOSL)
        info.AddValue("ComNE", ComNE)
        info.AddValue("RDCDD", _RDCDD)
        info.AddValue("QR", QR)
        ' OpSeqFault is stored under "OSeqF" and _IsStandBy under "IsStBy" a few lines later. Both
        ' keys are abbreviations that do not match the member names.
        info.AddValue("OSeqF", OpSeqFault)
        info.AddValue("MotorAF", MotorAF)
        info.AddValue("_cpd_load_end", _cpd_load_end)
        info.AddValue("cpc_ins", cpc_ins)
        info.AddValue("IsStBy", _IsStandBy)
        info.AddValue("ShowDIb", _ShowDIb)

        info.AddValue("NECContLoad", NECContLoad)
        ' Cg_nec is optional in the stream, while NECContLoad above is always written.
        If Cg_nec IsNot Nothing Then
            info.AddValue("Cg_nec", Cg_nec)
        End If

        info.AddValue("_ShowZs80", _ShowZs80)
        ' Term_Nec is written only when set. The itTerm and NecParEx values after it are written
        ' unconditionally.
        If Term_Nec IsNot Nothing Then
            info.AddValue("Term_Nec", Term_Nec)
        End If
        info.AddValue("itTerm", itTerm)
        info.AddValue("NecParEx", NecParEx)

        ' Ins_Nec is added only when it is not Nothing, the same pattern used for the other NEC
        ' objects.
        If Ins_Nec IsNot Nothing Then
            info.AddValue("Ins_Nec", Ins_Nec)
        End If

        ' _rvt_opt is kept under its field name and appears only when it has been assigned.
        If _rvt_opt IsNot Nothing Then
            info.AddValue("_rvt_opt", _rvt_opt)
        End If
        ' Only a True value is ever written, under "UseLenAllow". A stream without the key came
        ' from an element where the flag was False.
        If _UseLengthAllowance Then
            info.AddValue("UseLenAllow", _UseLengthAllowance)
        End If
        ' The allowance is written under "LenAllow" only when it is non-zero. For example, 0
        ' leaves the key out, while 2.5 is stored.
        If _LengthAllowance <> 0 Then
            info.AddValue("LenAllow", _LengthAllowance)
        End If
    End Sub

    ''' <summary>
    ''' Gives property-style access to the ExtrCPC field. Unlike a direct field write, the setter
    ''' registers an undo action before the change.
    ''' </summary>
    Public Property ExtrCPCProp As ExtraCPCCalc
        Get
            Return ExtrCPC
        End Get
        Set(value As ExtraCPCCalc)
            ' The undo action is built from the element, the property's own name and the current
            ' ExtrCPC value. It is created before the assignment because afterwards the previous
            ' value would no longer be available to record.
            _add_undo_item(New ProperyUndoAction(Me, "ExtrCPCProp", ExtrCPC))

            ' The new value replaces ExtrCPC, including when it is Nothing. GetObjectData then
            ' leaves "ExtrCPC" out of the stream.
            ExtrCPC = value
        End Set
    End Property

End Class
