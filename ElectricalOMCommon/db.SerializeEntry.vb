' SerializeEntryDB restores one stored value per call while an object of this class is read back
' from a SerializationInfo. It compares the entry's name with a long chain of keys and fetches the
' value under the type that key is read as. It then writes that value to a field or member of this
' instance, and names it does not know go to SerializeEntryElement. Some state carries over from
' call to call: _predefwaystmp collects old-format way-rule entries, _cumInrushDecayRead and
' __Highway_tmp record that particular keys were present, and the DBRatingType branch reads
' BoardFaultLevel. For those branches, the order of entries in the stream changes the result.
' Every call ends with two adjustments that depend on fields set by earlier calls.
Imports MiviTro.Geometry
Imports MiviTro.Serialize

Imports System.Runtime.Serialization
Imports System.Runtime.CompilerServices

Partial Public Class db
    Inherits element
    Implements ISerializable

    ''' <summary>
    ''' Called once per stored entry. Each branch reads the entry by the same name that the save
    ''' side wrote, so renaming a key here or there (including the short ones such as "tsp", "CumIn"
    ''' or "TxDm") stops existing project files from restoring that value. Names not matched here
    ''' fall through to the general element loader. The checks after the If block run after every
    ''' entry, not once per load.
    ''' </summary>
    Public Sub SerializeEntryDB(entry As SerializationEntry, info As SerializationInfo)

        ' Each branch compares entry.Name and then passes the same literal to GetValue. Keep the
        ' two strings identical when editing, or GetValue will look up a different entry than the
        ' one being handled.
        If entry.Name = "_copied_coupled_sections" Then
            ' A stored Nothing reaches the field as Nothing, not as an empty list, because CType
            ' of Nothing to a reference type yields Nothing. The same holds for every list and
            ' object branch below.
            _copied_coupled_sections = CType(info.GetValue("_copied_coupled_sections", GetType(List(Of CopiedCoupledSection))), List(Of CopiedCoupledSection))
        ElseIf entry.Name = "_copied_supply_from" Then
            ' The db reference is taken as it comes out of the serialized object graph. This
            ' method does not check that it is set or that it differs from Me.
            _copied_supply_from = CType(info.GetValue("_copied_supply_from", GetType(db)), db)
        ElseIf entry.Name = "_copied_supply_index" Then
            ' When the stored value's type differs from the requested one, GetValue converts it
            ' through the formatter's converter and throws if that is impossible. So if the save
            ' side changes the type it writes, the matching entry fails to load here.
            _copied_supply_index = CType(info.GetValue("_copied_supply_index", GetType(Integer)), Integer)
        ElseIf entry.Name = "_copied_supply_active" Then
            _copied_supply_active = CType(info.GetValue("_copied_supply_active", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_copied_hidden_supply_way" Then
            ' This Integer is restored as stored. It is not range-checked against anything in the
            ' current layout, and neither are the other _copied_ Integers.
            _copied_hidden_supply_way = CType(info.GetValue("_copied_hidden_supply_way", GetType(Integer)), Integer)
        ElseIf entry.Name = "_copied_layout_manager_from" Then
            _copied_layout_manager_from = CType(info.GetValue("_copied_layout_manager_from", GetType(db)), db)
        ElseIf entry.Name = "_copied_layout_manager_way" Then
            _copied_layout_manager_way = CType(info.GetValue("_copied_layout_manager_way", GetType(Integer)), Integer)
        ElseIf entry.Name = "_copied_layout_manager_supply" Then
            _copied_layout_manager_supply = CType(info.GetValue("_copied_layout_manager_supply", GetType(Integer)), Integer)
        ElseIf entry.Name = "_copied_untethered" Then
            _copied_untethered = CType(info.GetValue("_copied_untethered", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_copied_central" Then
            _copied_central = CType(info.GetValue("_copied_central", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_copied_ties" Then
            ' The tie list replaces whatever the field held before. Nothing is appended to or
            ' merged with an existing list.
            _copied_ties = CType(info.GetValue("_copied_ties", GetType(List(Of CopiedTie))), List(Of CopiedTie))
        ElseIf entry.Name = "UPS_pf" Then
            ' UPS_pf and Use_UPS_pf are separate keys with no cross-check. A file holding only one
            ' of them restores just that one, and the other keeps the value it had before loading.
            UPS_pf = CType(info.GetValue("UPS_pf", GetType(Double)), Double)
        ElseIf entry.Name = "Use_UPS_pf" Then
            Use_UPS_pf = CType(info.GetValue("Use_UPS_pf", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "PhaseType" Then
            ' The entry is requested as a String and then converted to Integer. A stored text that
            ' is not numeric makes the conversion throw, and the whole entry fails to load.
            _PhaseType = CType(info.GetValue("PhaseType", GetType(String)), Integer)
        ElseIf entry.Name = "PremisesSettings" Then
            ' PremisesSettings names both the member written and the type passed to GetType. The
            ' stored object replaces the current one as a whole.
            PremisesSettings = CType(info.GetValue("PremisesSettings", GetType(PremisesSettings)), PremisesSettings)
        ElseIf entry.Name = "_ways_value" Then
            _ways_value = CInt(info.GetValue("_ways_value", GetType(Integer)))
        ElseIf entry.Name = "vold_drop_percentage" Then
            ' The key spelling "vold" is part of the stored format. This key and "final_vold_drop"
            ' must be spelled the same way on save and load, or the percentage and the final drop
            ' silently keep their pre-load values.
            vold_drop_percentage = CType(info.GetValue("vold_drop_percentage", GetType(Double)), Double)
        ElseIf entry.Name = "final_vold_drop" Then
            final_vold_drop = CType(info.GetValue("final_vold_drop", GetType(Double)), Double)
        ElseIf entry.Name = "AutoDiversityOnSubCircuits" Then
            AutoDiversityOnSubCircuits = CType(info.GetValue("AutoDiversityOnSubCircuits", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "isSwitchBoard" Then
            _isSwitchBoard = CType(info.GetValue("isSwitchBoard", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "DF_L1" Then
            ' The three phase values are independent keys. A file that holds DF_L1 but not DF_L3
            ' leaves DF_L3 at whatever it held before the load, because no branch resets a missing
            ' entry.
            DF_L1 = CType(info.GetValue("DF_L1", GetType(Double)), Double)
        ElseIf entry.Name = "DF_L2" Then
            DF_L2 = CType(info.GetValue("DF_L2", GetType(Double)), Double)
        ElseIf entry.Name = "DF_L3" Then
            DF_L3 = CType(info.GetValue("DF_L3", GetType(Double)), Double)

        ElseIf entry.Name = "PreDefineLoad_L1" Then
            ' The PreDefineLoad triple follows the same per-phase pattern as DF_L1 to DF_L3, and
            ' each key restores one phase only.
            PreDefineLoad_L1 = CType(info.GetValue("PreDefineLoad_L1", GetType(Double)), Double)
        ElseIf entry.Name = "PreDefineLoad_L2" Then
            PreDefineLoad_L2 = CType(info.GetValue("PreDefineLoad_L2", GetType(Double)), Double)
        ElseIf entry.Name = "PreDefineLoad_L3" Then
            PreDefineLoad_L3 = CType(info.GetValue("PreDefineLoad_L3", GetType(Double)), Double)

        ElseIf entry.Name = "PreDefinePF_L1" Then
            ' The power-factor triple has no zero-check here, unlike _TransformerPF at the end of
            ' the method, so a stored 0 stays 0.
            PreDefinePF_L1 = CType(info.GetValue("PreDefinePF_L1", GetType(Double)), Double)
        ElseIf entry.Name = "PreDefinePF_L2" Then
            PreDefinePF_L2 = CType(info.GetValue("PreDefinePF_L2", GetType(Double)), Double)
        ElseIf entry.Name = "PreDefinePF_L3" Then
            PreDefinePF_L3 = CType(info.GetValue("PreDefinePF_L3", GetType(Double)), Double)

        ElseIf entry.Name = "useDForPreDefineLoad" Then
            ' This value is read as an Integer. If a Boolean is ever stored under this key,
            ' GetValue's conversion turns True into 1 and False into 0.
            useDForPreDefineLoad = CInt(info.GetValue("useDForPreDefineLoad", GetType(Integer)))
        ElseIf entry.Name = "_use_isolating_switch" Then
            _use_isolating_switch = CType(info.GetValue("_use_isolating_switch", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "isolating_switch_ampare" Then
            ' Several branches assign the underscored field rather than a property of a similar
            ' name. Any setter logic on such a property does not run while loading.
            _isolating_switch_ampare = CType(info.GetValue("isolating_switch_ampare", GetType(Double)), Double)
        ElseIf entry.Name = "isolating_switch_type" Then
            ' The isolating switch settings are three independent entries. The type text is kept
            ' as stored and is not matched against any list during load.
            isolating_switch_type = CStr(info.GetValue("isolating_switch_type", GetType(String)))
        ElseIf entry.Name = "DeviceSettingsIncomer" Then    'retrocompatibility vers. <= 13
            ' A file without this key leaves _DeviceSettingsIncomer untouched. When the key is
            ' present, the stored list replaces the field's list entirely.
            _DeviceSettingsIncomer = CType(info.GetValue("DeviceSettingsIncomer", GetType(List(Of DeviceIn.DeviceSettingContainer))), List(Of DeviceIn.DeviceSettingContainer))
        ElseIf entry.Name = "_useIncomerSC" Then    'retrocompatibility vers. <= 14
            ' _useIncomerSC and _useIncomerEarth are restored straight into their fields. A file
            ' lacking either key keeps that field's pre-load value.
            _useIncomerSC = CType(info.GetValue("_useIncomerSC", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_useIncomerEarth" Then     'retrocompatibility vers. <= 14
            _useIncomerEarth = CType(info.GetValue("_useIncomerEarth", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "IncomerIDn_RCD" Then
            ' The RCD trip and rated values of the incomer are separate Doubles. Nothing here
            ' relates one to the other or limits their range.
            _IncomerIDn_RCD = CType(info.GetValue("IncomerIDn_RCD", GetType(Double)), Double)
        ElseIf entry.Name = "IncomerInn_RCD" Then
            _IncomerInn_RCD = CType(info.GetValue("IncomerInn_RCD", GetType(Double)), Double)
        ElseIf entry.Name = "IncomerRCDAdjustableSec" Then
            IncomerRCDAdjustableSec = CType(info.GetValue("IncomerRCDAdjustableSec", GetType(Double)), Double)
        ElseIf entry.Name = "IncomerSCUltimeate_kA" Then
            ' The key keeps the spelling "Ultimeate". The save side must write exactly this text,
            ' or the value is lost.
            IncomerSCUltimeate_kA = CType(info.GetValue("IncomerSCUltimeate_kA", GetType(Double)), Double)
        ElseIf entry.Name = "IncomerSCService_kA" Then
            IncomerSCService_kA = CType(info.GetValue("IncomerSCService_kA", GetType(Double)), Double)
        ElseIf entry.Name = "IncomerInn" Then   'obsolete. kept for compatibility versions <= 18
            ' Although the key is marked obsolete, its value is still written to IncomerInn
            ' whenever a file contains it.
            IncomerInn = CType(info.GetValue("IncomerInn", GetType(Double)), Double)
        ElseIf entry.Name = "isSpare" Then
            isSpare = CType(info.GetValue("isSpare", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "VELROTECZe" Then
            ' The VELROTEC and AHK values are kept as text exactly as stored. Nothing here parses
            ' them into numbers, so a non-numeric string loads without error.
            VELROTECZe = CType(info.GetValue("VELROTECZe", GetType(String)), String)
        ElseIf entry.Name = "VELROTECRe" Then
            VELROTECRe = CType(info.GetValue("VELROTECRe", GetType(String)), String)
        ElseIf entry.Name = "AHKSIsc" Then
            AHKSIsc = CType(info.GetValue("AHKSIsc", GetType(String)), String)
        ElseIf entry.Name = "AHKDIsc" Then
            AHKDIsc = CType(info.GetValue("AHKDIsc", GetType(String)), String)
        ElseIf entry.Name = "AHKMOhms" Then
            AHKMOhms = CType(info.GetValue("AHKMOhms", GetType(String)), String)
        ElseIf entry.Name = "VELROTECSurge" Then
            VELROTECSurge = CType(info.GetValue("VELROTECSurge", GetType(String)), String)
        ElseIf entry.Name = "_isSplitDB" Then
            _isSplitDB = CType(info.GetValue("_isSplitDB", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "TransformerVoltsPhase" Then
            ' This key drops the leading underscore that the field has, while several transformer
            ' keys below keep it. Each key therefore has to be copied exactly and cannot be
            ' derived from the field name.
            _TransformerVoltsPhase = CType(info.GetValue("TransformerVoltsPhase", GetType(Double)), Double)
        ElseIf entry.Name = "_TransformerDC" Then
            _TransformerDC = CType(info.GetValue("_TransformerDC", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_TransformerVDIncludeSource" Then
            _TransformerVDIncludeSource = CType(info.GetValue("_TransformerVDIncludeSource", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_TransformerCTE" Then
            _TransformerCTE = CType(info.GetValue("_TransformerCTE", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "tsp" Then
            ' The stored key "tsp" differs from the field name _TxSP. The key is what the file
            ' contains, so it must stay as it is.
            _TxSP = CType(info.GetValue("tsp", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_TransformerIsolated" Then
            _TransformerIsolated = CType(info.GetValue("_TransformerIsolated", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_TransformerKVA" Then
            _TransformerKVA = CType(info.GetValue("_TransformerKVA", GetType(Double)), Double)
        ElseIf entry.Name = "_TransformerIpf" Then
            _TransformerIpf = CType(info.GetValue("_TransformerIpf", GetType(Double)), Double)
        ElseIf entry.Name = "_TransformerCosf" Then
            ' _TransformerCosf is stored as read. Only _TransformerPF is replaced when it is 0, so
            ' a stored Cosf of 0 survives loading.
            _TransformerCosf = CType(info.GetValue("_TransformerCosf", GetType(Double)), Double)
        ElseIf entry.Name = "_TransformerZ_per" Then
            _TransformerZ_per = CType(info.GetValue("_TransformerZ_per", GetType(Double)), Double)
        ElseIf entry.Name = "TransformerVoltDrop" Then
            TransformerVoltDrop = CType(info.GetValue("TransformerVoltDrop", GetType(Double)), Double)
        ElseIf entry.Name = "MotorStarterOverload" Then
            _MotorStarterOverload = CType(info.GetValue("MotorStarterOverload", GetType(Double)), Double)
        ElseIf entry.Name = "MotorStarterOverloadClass" Then
            ' The stored Integer is cast to the enum without a range check. A value with no
            ' matching member is kept as it is.
            _MotorStarterOverloadClass = CType(info.GetValue("MotorStarterOverloadClass", GetType(Integer)), OverloadRelayCurve.EnumOverloadClass)
        ElseIf entry.Name = "MSOLR" Then
            ' The short key "MSOLR" holds the overload relay identifier as text. No lookup of that
            ' identifier happens during load.
            _MotorStarterOverloadRelayId = CType(info.GetValue("MSOLR", GetType(String)), String)
        ElseIf entry.Name = "TransferSwitchLoad" Then
            _TransferSwitchLoad = CType(info.GetValue("TransferSwitchLoad", GetType(Double)), Double)
        ElseIf entry.Name = "DinRailLevels" Then
            ' The level count is an Integer taken without range limits.
            DinRailLevels = CType(info.GetValue("DinRailLevels", GetType(Integer)), Integer)
        ElseIf entry.Name = "ExcludeFromChecks" Then
            ExcludeFromChecks = CType(info.GetValue("ExcludeFromChecks", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "Harmonics_L1" Then
            ' The harmonic values follow the same per-phase pattern as DF_L1 to DF_L3.
            Harmonics_L1 = CType(info.GetValue("Harmonics_L1", GetType(Double)), Double)
        ElseIf entry.Name = "Harmonics_L2" Then
            Harmonics_L2 = CType(info.GetValue("Harmonics_L2", GetType(Double)), Double)
        ElseIf entry.Name = "Harmonics_L3" Then
            Harmonics_L3 = CType(info.GetValue("Harmonics_L3", GetType(Double)), Double)

        ElseIf entry.Name = "IsBTS" Then
            IsBTS = CType(info.GetValue("IsBTS", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "BusbarCableIndex" Then
            ' BusbarCableIndex and BusbarCSAIndex are stored positions. They are restored without
            ' being checked against any table, so an index outside the current table reaches later
            ' code unchanged.
            BusbarCableIndex = CType(info.GetValue("BusbarCableIndex", GetType(Integer)), Integer)
        ElseIf entry.Name = "BusbarCSA" Then
            BusbarCSA = CType(info.GetValue("BusbarCSA", GetType(Double)), Double)
        ElseIf entry.Name = "BusbarIt" Then
            BusbarIt = CType(info.GetValue("BusbarIt", GetType(Double)), Double)
        ElseIf entry.Name = "BusbarCSAIndex" Then
            BusbarCSAIndex = CType(info.GetValue("BusbarCSAIndex", GetType(Integer)), Integer)
        ElseIf entry.Name = "BusbarMethod" Then
            ' BusbarMethod is read as text, while BusbarCPCMethod further down is read as an
            ' Integer. Each must be saved in a form GetValue can convert to the type read here.
            BusbarMethod = CType(info.GetValue("BusbarMethod", GetType(String)), String)
        ElseIf entry.Name = "BusbarParallel" Then
            ' The parallel count and the UseBusbarParallel flag are independent entries, so the
            ' count is restored even when the flag is False.
            BusbarParallel = CType(info.GetValue("BusbarParallel", GetType(Integer)), Integer)
        ElseIf entry.Name = "UseBusbarParallel" Then
            UseBusbarParallel = CType(info.GetValue("UseBusbarParallel", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "BusbarCPCMethod" Then
            BusbarCPCMethod = CType(info.GetValue("BusbarCPCMethod", GetType(Integer)), Integer)

        ElseIf entry.Name = "UseLimitedIncomer" Then
            UseLimitedIncomer = CType(info.GetValue("UseLimitedIncomer", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "SpareLoadPercentage" Then
            ' The percentage is taken as stored, without limits.
            SpareLoadPercentage = CType(info.GetValue("SpareLoadPercentage", GetType(Double)), Double)
        ElseIf entry.Name = "incomer_rcd_classification_type" Then
            _incomer_rcd_classification_type = CType(info.GetValue("incomer_rcd_classification_type", GetType(String)), String)
        ElseIf entry.Name = "UPS_KVA" Then
            _UPS_KVA = CType(info.GetValue("UPS_KVA", GetType(Double)), Double)
        ElseIf entry.Name = "UPS_Charging_Current" Then
            UPS_Charging_Current = CType(info.GetValue("UPS_Charging_Current", GetType(Double)), Double)
        ElseIf entry.Name = "UPS_Harmonics_Per" Then
            UPS_Harmonics_Per = CType(info.GetValue("UPS_Harmonics_Per", GetType(Double)), Double)
        ElseIf entry.Name = "UPS_R" Then    'UPS_R obsolete. kept for compatibility versions <= 18
            ' Although marked obsolete, the value is still restored into UPS_R when a file has it.
            UPS_R = CType(info.GetValue("UPS_R", GetType(Double)), Double)
        ElseIf entry.Name = "UPS_Eff" Then
            UPS_Eff = CType(info.GetValue("UPS_Eff", GetType(Double)), Double)
        ElseIf entry.Name = "IsTails" Then
            _IsTails = CType(info.GetValue("IsTails", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "UseLocalEarth" Then
            UseLocalEarth = CType(info.GetValue("UseLocalEarth", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "IsolatedLocalEarth" Then
            IsolatedLocalEarth = CType(info.GetValue("IsolatedLocalEarth", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "LocalRe" Then
            LocalRe = CType(info.GetValue("LocalRe", GetType(Double)), Double)
        ElseIf entry.Name = "LocalXe" Then
            LocalXe = CType(info.GetValue("LocalXe", GetType(Double)), Double)
        ElseIf entry.Name = "LocalRother" Then
            LocalRother = CType(info.GetValue("LocalRother", GetType(Double)), Double)
        ElseIf entry.Name = "LocalXother" Then
            LocalXother = CType(info.GetValue("LocalXother", GetType(Double)), Double)

        ElseIf entry.Name = "BusBarTrunkingSystem" Then
            ' These keys do not follow the field names. The pair "BusBarTrunkingSystem" and
            ' "BusBarTrunkingSection" must match what the save side writes.
            _bus_bar_trunking_system = CType(info.GetValue("BusBarTrunkingSystem", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "BusBarTrunkingSection" Then
            _bus_bar_trunking_section = CType(info.GetValue("BusBarTrunkingSection", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "ParallelSwitches" Then
            ' Each element of this list is another db from the serialized graph. The whole list
            ' replaces the field's current list.
            _ParallelSwitches = CType(info.GetValue("ParallelSwitches", GetType(List(Of db))), List(Of db))
        ElseIf entry.Name = "_DC_Ikm_Incomer" Then
            _DC_Ikm_Incomer = CType(info.GetValue("_DC_Ikm_Incomer", GetType(Double)), Double)
        ElseIf entry.Name = "_ParallelProtectionDeratingIncomer" Then
            _ParallelProtectionDeratingIncomer = CType(info.GetValue("_ParallelProtectionDeratingIncomer", GetType(Double)), Double)
        ElseIf entry.Name = "_ParallelProtectionIncomer" Then
            _ParallelProtectionIncomer = CType(info.GetValue("_ParallelProtectionIncomer", GetType(Integer)), Integer)
        ElseIf entry.Name = "DrawingNo" Then
            DrawingNo = CType(info.GetValue("DrawingNo", GetType(String)), String)
        ElseIf entry.Name = "StreetLight" Then
            StreetLight = CType(info.GetValue("StreetLight", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_RectifierLoad" Then
            ' The rectifier load, common-neutral flag, parallel count and separate-connection flag
            ' are four independent entries with no consistency check between them.
            _RectifierLoad = CType(info.GetValue("_RectifierLoad", GetType(Double)), Double)
        ElseIf entry.Name = "_RectifierCommonN" Then
            _RectifierCommonN = CType(info.GetValue("_RectifierCommonN", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_ParallelRectifiers" Then
            _ParallelRectifiers = CType(info.GetValue("_ParallelRectifiers", GetType(Integer)), Integer)
        ElseIf entry.Name = "_RectifiersSeparateConnection" Then
            _RectifiersSeparateConnection = CType(info.GetValue("_RectifiersSeparateConnection", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "RectifierSettings" Then
            ' The stored settings list replaces the current one whole, and its length is not
            ' compared with _ParallelRectifiers.
            RectifierSettings = CType(info.GetValue("RectifierSettings", GetType(List(Of RectifierSetting))), List(Of RectifierSetting))
        ElseIf entry.Name = "LucyBlock" Then
            LucyBlock = CType(info.GetValue("LucyBlock", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "UPS_3Phto1Ph" Then
            UPS_3Phto1Ph = CType(info.GetValue("UPS_3Phto1Ph", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_AFDD_Incomer" Then
            _AFDD_Incomer = CType(info.GetValue("_AFDD_Incomer", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_rcbo_type_incomer" Then
            _rcbo_type_incomer = CType(info.GetValue("_rcbo_type_incomer", GetType(String)), String)
        ElseIf entry.Name = "_ArcCalcIncomer" Then
            ' Whatever element the stored ArcCalc carried is overwritten with Me just below.
            _ArcCalcIncomer = CType(info.GetValue("_ArcCalcIncomer", GetType(ArcCalc)), ArcCalc)
            ' The loaded ArcCalc is pointed back at this board. A stored Nothing is left as
            ' Nothing and no link is made.
            If _ArcCalcIncomer IsNot Nothing Then
                _ArcCalcIncomer.element = Me
            End If
        ElseIf entry.Name = "_ArcCalcIsolator" Then
            _ArcCalcIsolator = CType(info.GetValue("_ArcCalcIsolator", GetType(ArcCalc)), ArcCalc)
            ' This is the same back-link as the incomer ArcCalc, done for the isolator.
            If _ArcCalcIsolator IsNot Nothing Then
                _ArcCalcIsolator.element = Me
            End If
        ElseIf entry.Name = "MobileEOM_DBTests" Then
            ' The stored test list replaces the current one whole.
            MobileEOM_DBTests = CType(info.GetValue("MobileEOM_DBTests", GetType(List(Of DBTest))), List(Of DBTest))
        ElseIf entry.Name = "Mounting" Then
            Mounting = CType(info.GetValue("Mounting", GetType(String)), String)
        ElseIf entry.Name = "IPRating" Then
            IPRating = CType(info.GetValue("IPRating", GetType(String)), String)
        ElseIf entry.Name = "Classification" Then
            Classification = CType(info.GetValue("Classification", GetType(String)), String)
        ElseIf entry.Name = "BoardFaultLevel" Then
            ' The DBRatingType branch may move this text into BoardRMS1s. If "DBRatingType" with
            ' value 1 comes first, it moves the pre-load BoardFaultLevel instead, and this entry
            ' then sets the field normally.
            BoardFaultLevel = CStr(info.GetValue("BoardFaultLevel", GetType(String)))
        ElseIf entry.Name = "BoardRating" Then
            BoardRating = CStr(info.GetValue("BoardRating", GetType(String)))
        ElseIf entry.Name = "ExcludeFromVELROTEC" Then
            ExcludeFromVELROTEC = CType(info.GetValue("ExcludeFromVELROTEC", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "UPS_CapacitorCharging" Then
            UPS_CapacitorCharging = CType(info.GetValue("UPS_CapacitorCharging", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "Revisions" Then
            ' The revision list is restored into the backing field, replacing the current list.
            _Revisions = CType(info.GetValue("Revisions", GetType(List(Of ProjectInfo.ProjectRevision))), List(Of ProjectInfo.ProjectRevision))

        ElseIf entry.Name = "_CPDPolesIncomer" Then
            _CPDPolesIncomer = CType(info.GetValue("_CPDPolesIncomer", GetType(Integer)), Integer)

        ElseIf entry.Name = "SpaceRows" Then
            ' The row list is restored into the backing field as stored.
            _SpaceRows = CType(info.GetValue("SpaceRows", GetType(List(Of SpaceRow))), List(Of SpaceRow))

        ElseIf entry.Name = "MergeWithDownstream" Then      'kept for compatibility versions <= 20
            ' Although kept only for older files, the value is still applied whenever the key is
            ' present.
            MergeWithDownstream = CType(info.GetValue("MergeWithDownstream", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "_UseDesignIBForRectifiers" Then
            _UseDesignIBForRectifiers = CType(info.GetValue("_UseDesignIBForRectifiers", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "OverloadAtEndPoint" Then
            OverloadAtEndPoint = CType(info.GetValue("OverloadAtEndPoint", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "UnknownNet" Then
            UnknownNet = CType(info.GetValue("UnknownNet", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "ZeMeasured" Then
            ' CDbl here does the same job as the CType calls used elsewhere, and the value is
            ' taken as stored.
            ZeMeasured = CDbl(info.GetValue("ZeMeasured", GetType(Double)))
        ElseIf entry.Name = "_TransformerInrush" Then
            ' The inrush value and its duration are two independent Doubles with no check that
            ' both are present.
            _TransformerInrush = CDbl(info.GetValue("_TransformerInrush", GetType(Double)))
        ElseIf entry.Name = "_TransformerInrushDuration" Then
            _TransformerInrushDuration = CDbl(info.GetValue("_TransformerInrushDuration", GetType(Double)))
        ElseIf entry.Name = "_TransformerDetails" Then
            _TransformerDetails = CType(info.GetValue("_TransformerDetails", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_TransformerConnection" Then
            ' The connection is an Integer code restored without a range check.
            _TransformerConnection = CType(info.GetValue("_TransformerConnection", GetType(Integer)), Integer)
        ElseIf entry.Name = "PreDefineLoad_TmpForPhPh" Then
            PreDefineLoad_TmpForPhPh = CType(info.GetValue("PreDefineLoad_TmpForPhPh", GetType(Double)), Double)

        ElseIf entry.Name = "_TxInrushLimit" Then
            _TxInrushLimit = CType(info.GetValue("_TxInrushLimit", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "CumIn" Then
            ' The short key "CumIn" fills CumulativeInrush. The saved name and the property name
            ' differ on purpose and must not be aligned by renaming the key.
            CumulativeInrush = CType(info.GetValue("CumIn", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "CumInK" Then
            ' The Integer is cast to EnumInrushKinds without validation. An undefined number
            ' survives as an unnamed enum value.
            CumulativeInrushKinds = CType(info.GetValue("CumInK", GetType(Integer)), EnumInrushKinds)
        ElseIf entry.Name = "CumInV" Then
            ' The key "CumInV" and the member CumInV share a name. The other cumulative-inrush
            ' keys "CumIn", "CumInK" and "CumInD" map to differently named CumulativeInrush
            ' members.
            CumInV = CType(info.GetValue("CumInV", GetType(Integer)), Integer)
        ElseIf entry.Name = "CumInD" Then
            ' The presence flag is set only after GetValue returns. An entry that fails to convert
            ' therefore leaves _cumInrushDecayRead False, which is the opposite of the order in
            ' the Highway branch.
            CumulativeInrushDecay = CType(info.GetValue("CumInD", GetType(Boolean)), Boolean)
            ' This records that a "CumInD" entry was present in the file. That cannot be told from
            ' CumulativeInrushDecay alone when the stored value is False.
            _cumInrushDecayRead = True
        ElseIf entry.Name = "TxInD" Then
            ' TxInD and TxInT fill _TxInrushDecay and _TxInrushTau independently. The tau value is
            ' accepted even when the decay flag is False or absent.
            _TxInrushDecay = CType(info.GetValue("TxInD", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "TxInT" Then
            _TxInrushTau = CType(info.GetValue("TxInT", GetType(Double)), Double)
        ElseIf entry.Name = "TxDm" Then
            ' The TxDm keys restore the damage settings, each from its own short key: a flag, the
            ' Integer codes TxDmS, TxDmD and TxDmF, and the TxDmP flag. None of the Integer codes
            ' is range-checked.
            _TxDamage = CType(info.GetValue("TxDm", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "TxDmS" Then
            _TxDamageStd = CType(info.GetValue("TxDmS", GetType(Integer)), Integer)
        ElseIf entry.Name = "TxDmD" Then
            _TxDamageDry = CType(info.GetValue("TxDmD", GetType(Integer)), Integer)
        ElseIf entry.Name = "TxDmP" Then
            _TxDamagePrimStar = CType(info.GetValue("TxDmP", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "TxDmF" Then
            _TxDamageFreq = CType(info.GetValue("TxDmF", GetType(Integer)), Integer)

        ElseIf entry.Name = "_TransformerInverter" Then
            _TransformerInverter = CType(info.GetValue("_TransformerInverter", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "_useIncomerSPD" Then
            _useIncomerSPD = CType(info.GetValue("_useIncomerSPD", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "OriginPoint" Then
            OriginPoint = CType(info.GetValue("OriginPoint", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "DefineVD" Then
            DefineVD = CType(info.GetValue("DefineVD", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "PDInID" Then
            ' The PD, EF and Isol groups each have an identifier, a use-identifier flag, a
            ' use-custom flag and custom text. They are restored field by field, so this method
            ' accepts any combination of the flags, including both True or both False.
            PDInID = CType(info.GetValue("PDInID", GetType(String)), String)
        ElseIf entry.Name = "EFInID" Then
            EFInID = CType(info.GetValue("EFInID", GetType(String)), String)
        ElseIf entry.Name = "ISOLID" Then
            ISOLID = CType(info.GetValue("ISOLID", GetType(String)), String)
        ElseIf entry.Name = "PDInIDUse" Then
            PDInIDUse = CType(info.GetValue("PDInIDUse", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "PDInCustomUse" Then
            PDInCustomUse = CType(info.GetValue("PDInCustomUse", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "PDInCustom" Then
            PDInCustom = CType(info.GetValue("PDInCustom", GetType(String)), String)
        ElseIf entry.Name = "PDInHide" Then
            PDInHide = CType(info.GetValue("PDInHide", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "EFInIDUse" Then
            EFInIDUse = CType(info.GetValue("EFInIDUse", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "EFInCustomUse" Then
            EFInCustomUse = CType(info.GetValue("EFInCustomUse", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "EFInCustom" Then
            EFInCustom = CType(info.GetValue("EFInCustom", GetType(String)), String)
        ElseIf entry.Name = "IsolIDUse" Then
            IsolIDUse = CType(info.GetValue("IsolIDUse", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "IsolCustomUse" Then
            IsolCustomUse = CType(info.GetValue("IsolCustomUse", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "IsolCustom" Then
            IsolCustom = CType(info.GetValue("IsolCustom", GetType(String)), String)

        ElseIf entry.Name = "RectifierType" Then
            ' The rectifier type is an Integer restored without a range check.
            RectifierType = CInt(info.GetValue("RectifierType", GetType(Integer)))
        ElseIf entry.Name = "NoSelIn" Then
            NoSelIn = CType(info.GetValue("NoSelIn", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_InvProperties" Then
            ' The inverter properties object replaces the current one. Unlike the ArcCalc
            ' branches, no back-link to Me is set.
            _InvProperties = CType(info.GetValue("_InvProperties", GetType(InverterProperties)), InverterProperties)
        ElseIf entry.Name = "_HideDBLabel" Then
            _HideDBLabel = CType(info.GetValue("_HideDBLabel", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_TxTap" Then
            ' The tap value is a Double taken as stored.
            _TxTap = CType(info.GetValue("_TxTap", GetType(Double)), Double)

        ElseIf entry.Name = "_EnableWayRulesN" Then 'tmp retrocompatibility
            ' Old-format way-rule entries are gathered into a temporary PredefinedWays. Whichever
            ' of these entries arrives first creates it, so their order in the file does not
            ' matter. The container is adopted as PredefWays by the check at the end of this
            ' method.
            If _predefwaystmp Is Nothing Then _predefwaystmp = New PredefinedWays
            ' The flag goes straight into a field of the temporary container. Only the check at
            ' the end of this call moves the container into PredefWays.
            _predefwaystmp._enable_way_rules = CType(info.GetValue("_EnableWayRulesN", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_WayRulesN" Then   'tmp retrocompatibility
            If _predefwaystmp Is Nothing Then _predefwaystmp = New PredefinedWays
            ' The stored way-rule list is placed in the temporary container, replacing any list it
            ' already held.
            _predefwaystmp._way_rules = CType(info.GetValue("_WayRulesN", GetType(List(Of WayRule))), List(Of WayRule))

        ElseIf entry.Name = "BusbarSectionDivLocal" Then
            BusbarSectionDivLocal = CType(info.GetValue("BusbarSectionDivLocal", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "_TransformerPF" Then
            ' A stored 0 does not outlive this call. For example, 0 becomes 1 in the check at the
            ' end of the method, while 0.85 is kept.
            _TransformerPF = CType(info.GetValue("_TransformerPF", GetType(Double)), Double)

        ElseIf entry.Name = "_TransformerOutput" Then
            _TransformerOutput = CType(info.GetValue("_TransformerOutput", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "SkipCurveMultiplier" Then
            SkipCurveMultiplier = CType(info.GetValue("SkipCurveMultiplier", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_TxAutoCalc" Then
            _TxAutoCalc = CType(info.GetValue("_TxAutoCalc", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "UseOLForIz" Then
            UseOLForIz = CType(info.GetValue("UseOLForIz", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_BiDir_Incomer" Then
            ' _BiDir_Incomer and _BiDir_Incomer_NA are separate keys restored independently of
            ' each other.
            _BiDir_Incomer = CType(info.GetValue("_BiDir_Incomer", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "_way_rule_in_sc" Then  'retrocompatibility versions <= 18
            ' These are the same temporary container and the same lazy creation as the
            ' _EnableWayRulesN branch. Each old entry fills one field of it.
            If _predefwaystmp Is Nothing Then _predefwaystmp = New PredefinedWays
            _predefwaystmp._way_rule_in_sc = CType(info.GetValue("_way_rule_in_sc", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_way_rule_in_sc_id" Then   'retrocompatibility versions <= 18
            If _predefwaystmp Is Nothing Then _predefwaystmp = New PredefinedWays
            _predefwaystmp._way_rule_in_sc_id = CType(info.GetValue("_way_rule_in_sc_id", GetType(String)), String)

        ElseIf entry.Name = "_way_rule_in_ef" Then  'retrocompatibility versions <= 18
            If _predefwaystmp Is Nothing Then _predefwaystmp = New PredefinedWays
            _predefwaystmp._way_rule_in_ef = CType(info.GetValue("_way_rule_in_ef", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_way_rule_in_ef_id" Then   'retrocompatibility versions <= 18
            If _predefwaystmp Is Nothing Then _predefwaystmp = New PredefinedWays
            _predefwaystmp._way_rule_in_ef_id = CType(info.GetValue("_way_rule_in_ef_id", GetType(String)), String)

        ElseIf entry.Name = "_way_rule_in_isol" Then   'retrocompatibility versions <= 18
            If _predefwaystmp Is Nothing Then _predefwaystmp = New PredefinedWays
            _predefwaystmp._way_rule_in_isol = CType(info.GetValue("_way_rule_in_isol", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_way_rule_in_isol_id" Then   'retrocompatibility versions <= 18
            If _predefwaystmp Is Nothing Then _predefwaystmp = New PredefinedWays
            _predefwaystmp._way_rule_in_isol_id = CType(info.GetValue("_way_rule_in_isol_id", GetType(String)), String)

        ElseIf entry.Name = "_HideOL" Then
            _HideOL = CType(info.GetValue("_HideOL", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "_SplitLoadForParallel" Then
            _SplitLoadForParallel = CType(info.GetValue("_SplitLoadForParallel", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "GEMCR" Then
            ' The short key "GEMCR" fills GEMCReader, and the stored key must stay as it is.
            GEMCReader = CType(info.GetValue("GEMCR", GetType(CyriRo.GEMCMaster.GEMCMeter)), CyriRo.GEMCMaster.GEMCMeter)
        ElseIf entry.Name = "_BiDir_Incomer_NA" Then
            _BiDir_Incomer_NA = CType(info.GetValue("_BiDir_Incomer_NA", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "PredefWays" Then
            ' This assignment replaces any container already adopted from old-format entries. If
            ' the stored value is Nothing and a temporary container exists, the check at the end
            ' of this same call can adopt that container again.
            PredefWays = CType(info.GetValue("PredefWays", GetType(PredefinedWays)), PredefinedWays)
        ElseIf entry.Name = "EarthSys" Then
            ' The stored Integer is cast to EnumEarthSys without a range check.
            EarthSys = CType(info.GetValue("EarthSys", GetType(Integer)), EnumEarthSys)

        ElseIf entry.Name = "OSeqFIn" Then
            ' The short key "OSeqFIn" fills OpSeqFaultIncomer with a Double.
            OpSeqFaultIncomer = CType(info.GetValue("OSeqFIn", GetType(Double)), Double)

        ElseIf entry.Name = "UseDefManuf" Then
            ' The manufacturer flag, name and warning flag are three independent entries, and the
            ' name text is not checked against anything.
            UseDefManuf = CType(info.GetValue("UseDefManuf", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "DefManuf" Then
            DefManuf = CType(info.GetValue("DefManuf", GetType(String)), String)
        ElseIf entry.Name = "WarnDefManuf" Then
            WarnDefManuf = CType(info.GetValue("WarnDefManuf", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "DBRatingType" Then
            ' Only the value 1 triggers the conversion; any other DBRatingType is read and
            ' discarded. The move copies whatever BoardFaultLevel holds at this moment. It
            ' therefore relies on the "BoardFaultLevel" entry having been read earlier in the same
            ' pass. If that entry comes later, it sets BoardFaultLevel after the move and stays
            ' there. A "BoardRMS1s" entry read afterwards overwrites the moved text.
            If CInt(info.GetValue("DBRatingType", GetType(Integer))) = 1 Then       'retro-compatibility version <= 18
                ' After the move, the text lives in BoardRMS1s and BoardFaultLevel is emptied.
                ' Example: BoardFaultLevel "16" with DBRatingType 1 gives BoardRMS1s "16" and
                ' BoardFaultLevel "".
                BoardRMS1s = BoardFaultLevel : BoardFaultLevel = ""
            End If

        ElseIf entry.Name = "Highway" Then
            ' This marks that a "Highway" entry was present in the file. The mark is independent
            ' of the Boolean value that follows.
            __Highway_tmp = True
            ' __Highway_tmp is set before GetValue runs. If reading the value throws, the flag
            ' still says the entry was present while Highway keeps its earlier value.
            Highway = CType(info.GetValue("Highway", GetType(Boolean)), Boolean)
        ElseIf entry.Name = "BWCBent" Then
            BWCBent = CType(info.GetValue("BWCBent", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "VDUserLights" Then
            VDUserLights = CType(info.GetValue("VDUserLights", GetType(Double)), Double)

        ElseIf entry.Name = "FaultEndPoint" Then
            ' The flag is restored as stored.
            FaultEndPoint = CType(info.GetValue("FaultEndPoint", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "_NonIdenticalParalleled" Then
            _NonIdenticalParalleled = CType(info.GetValue("_NonIdenticalParalleled", GetType(Boolean)), Boolean)

        ElseIf entry.Name = "BoardRMS1s" Then
            ' When the file has no "DBRatingType" entry with value 1, BoardRMS1s is filled only by
            ' this key.
            BoardRMS1s = CStr(info.GetValue("BoardRMS1s", GetType(String)))

        ElseIf entry.Name = "BoardInAtype" Then
            ' The type is an Integer code restored without a range check.
            BoardInAtype = CType(info.GetValue("BoardInAtype", GetType(Integer)), Integer)

        ElseIf entry.Name = "BoardCLS" Then
            BoardCLS = CType(info.GetValue("BoardCLS", GetType(Double)), Double)

        ElseIf entry.Name = "StreetPublic" Then
            ' StreetPublic is separate from StreetLight, and the two are restored independently.
            StreetPublic = CType(info.GetValue("StreetPublic", GetType(Boolean)), Boolean)

        Else
            ' Anything not matched above is handed to the element loader. A name handled in this
            ' method never reaches it, so a key shared with the element loader would be taken here
            ' instead.
            SerializeEntryElement(entry, info)
        End If

        ' A transformer power factor of 0 is treated as unset and replaced by 1. Because this runs
        ' after every entry, a stored 0 becomes 1 as soon as it is read. A load that has no
        ' "_TransformerPF" entry still ends with 1 after the first entry. A value other than 0 is
        ' never changed here.
        If _TransformerPF = 0 Then _TransformerPF = 1

        ' The temporary way-rule container is adopted only while PredefWays is still Nothing.
        ' Old-format entries read after PredefWays has been set stay in _predefwaystmp and are not
        ' adopted. A "PredefWays" entry read later replaces whatever was adopted, because its
        ' branch assigns unconditionally.
        If _predefwaystmp IsNot Nothing AndAlso Me.PredefWays Is Nothing Then
            ' As a trace, take an old file holding "_WayRulesN" and then "_way_rule_in_sc" with no
            ' "PredefWays" key. The first call creates _predefwaystmp, sets its rule list and
            ' adopts it here. The second call finds _predefwaystmp already created and writes its
            ' flag into that same container.
            Me.PredefWays = _predefwaystmp
        End If

    End Sub

End Class
