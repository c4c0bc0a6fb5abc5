' Restores one named serialized value into the matching field or property of an element. Each call
' handles one SerializationEntry, so a caller that walks a SerializationInfo rebuilds the whole
' object by passing each entry in turn. Each Case reads the value back with info.GetValue under
' the entry's own name, converts it to the requested type and assigns it. Names with no Case leave
' the element untouched. A few keys are translated rather than copied: some Boolean keys become
' enum or integer values, text is parsed into ASNZSExtraPoint items, and nested ArcCalc objects
' get a reference back to this element. Several keys write the same field, so when both appear in
' one info the entry processed later wins.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Data.FinalCircuits
Imports CyriRo.GEMCMaster

Partial Public Class element


	Inherits Tree.TreeNode
	Implements ISerializable

	''' <summary>
	''' Handles a single entry per call. The entry supplies only the key, and the value is fetched
	''' again from info by that key, so info must be the SerializationInfo the entry came from. Any
	''' field whose key is absent from the stream keeps whatever value it held before these calls.
	''' </summary>
	Public Sub SerializeEntryElement(entry As SerializationEntry, info As SerializationInfo)
		' Matching is on the key text, not on the member name. If a key string here is renamed,
		' streams that use the previous text fall through every Case and that value is silently
		' dropped.
		Select Case entry.Name
			'AC Installation Method
			Case "InstallationMethodComply"
				' Every case follows the same pattern. GetValue converts the stored object to the
				' requested Type through the info's formatter converter and throws if it cannot;
				' for example, a stored Integer 3 requested as Double arrives as 3.0. CType then
				' narrows the Object result to the field's type.
				InstallationMethodComply = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "InstallationMethodNeedsComply"
				' InstallationMethodNeedsComply is text while InstallationMethodComply is a
				' Boolean, so the two neighbouring keys are read with different requested Types.
				InstallationMethodNeedsComply = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_kind"
				' _kind and the other text keys assign the stored String as is, so a Nothing
				' stored under them leaves the field Nothing.
				_kind = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_Description"
				_Description = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_PlanPrefix"
				_PlanPrefix = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_CableClass"
				_CableClass = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_UseCableID"
				' Translates a Boolean flag into the display-scheme enum. True selects
				' EnumCableDisplayShceme.CableID, while False leaves _CableDisplayShceme as it
				' was. If the same info also holds "_CableDisplayShceme", whichever of the two
				' entries is processed later decides the final scheme.
				If CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean) = True Then
					_CableDisplayShceme = EnumCableDisplayShceme.CableID
				End If
			Case "_CableDisplayShceme"
				' The scheme is stored as its Integer value and cast back. CType to an Enum does
				' not check that the number names a defined member, so an unknown value is kept as
				' that raw number.
				_CableDisplayShceme = CType(info.GetValue(entry.Name, GetType(Integer)), EnumCableDisplayShceme)
			Case "_CableID"
				_CableID = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_HC"
				_HC = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_Remarks"
				_Remarks = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_UseELVCPC"
				_UseELVCPC = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_DC_ELV_CPC_Check"
				_DC_ELV_CPC_Check = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_NotesForSchematic"
				_NotesForSchematic = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "kind_description"
				kind_description = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "type"
				' The key "type" fills _type. Here and in several other cases (watt, pf, length,
				' touchVolts) the key lacks the field's underscore, so it is the key text that
				' must stay stable.
				_type = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "color"
				' The key "color" is requested as a Color structure and fills __color, the field
				' with two leading underscores.
				__color = CType(info.GetValue(entry.Name, GetType(Color)), Color)
			Case "_num"
				_num = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "watt"
				_watt = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_extra_watts"
				_extra_watts = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "pf"
				_pf = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "load"

				' One stored value seeds two fields, so load and load_gr_df start out equal; a
				' stored 12.5 gives load = 12.5 and load_gr_df = 12.5. No Case in this method
				' fills load_gr_df from a key of its own.
				load = CType(info.GetValue(entry.Name, GetType(Double)), Double)
				load_gr_df = CType(info.GetValue(entry.Name, GetType(Double)), Double)

			Case "_ShowLength"
				_ShowLength = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "length"
				_length = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "length_lights"
				length_lights = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Ib"
				Ib = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "R1_1ph"
				R1_1ph = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "X1_1ph"
				X1_1ph = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "upper_lim_zs"
				upper_lim_zs = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "vold_drop"
				vold_drop = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "install_method"
				' install_method is an Integer, while install_method_code and
				' install_method_reference are text. The three are restored independently, and
				' nothing here checks that they agree.
				install_method = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "install_method_code"
				install_method_code = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "cable"
				' The same split applies to the cable keys: cable, cable_core and cable_element
				' are Integers, while cable_code is text, each under its own key.
				cable = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "cable_code"
				cable_code = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "cable_core"
				cable_core = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "cable_element"
				cable_element = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "UserDefinedIt"
				UserDefinedIt = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "UserDefinedItValue"
				UserDefinedItValue = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "it"
				it = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Iz"
				Iz = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Inn"
				Inn = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Inn_RCD"
				' Inn_RCD and IDn_RCD fill _Inn_RCD and _IDn_RCD, and _use_rcd is a separate flag.
				' Nothing here checks that the ratings arrive together or that the flag agrees
				' with them.
				_Inn_RCD = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "IDn_RCD"
				_IDn_RCD = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_use_rcd"
				_use_rcd = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Ch"
				Ch = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Ci"
				Ci = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Ci_index"
				' Ci, Cg, Ca, s1 and s2 are each stored with an _index companion under a separate
				' key. Value and index are restored independently, so a stream can yield an index
				' and a value that do not correspond.
				Ci_index = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "Cg"
				Cg = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "CgSimultaneous"
				' The key "CgSimultaneous" fills the Boolean _CgSimultaneous. Cg and Cg_index have
				' keys of their own.
				_CgSimultaneous = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Cg_index"
				Cg_index = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "Ct"
				Ct = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Cd"
				Cd = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Ca"
				Ca = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Ca_index"
				Ca_index = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "s1"
				s1 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "s1_index"
				s1_index = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "s1_auto"
				s1_auto = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "s2"
				s2 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "s2_index"
				s2_index = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "s2_auto"
				s2_auto = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "cpc"
				cpc = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "t"
				t = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "k"
				k = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "df"
				df = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "dfSaved"
				' dfSaved fills _dfSaved separately from df, so both factors come back exactly as
				' stored, even when they differ.
				_dfSaved = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "R1"
				R1 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "X1"
				X1 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "R2"
				R2 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "X2"
				X2 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "NORMAL_TEMP_S1"
				NORMAL_TEMP_S1 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "protection_KA"
				protection_KA = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "length_first_light"
				length_first_light = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "R1_Lights"
				R1_Lights = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "X1_Lights"
				X1_Lights = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "X1_Lights"
				X1_Lights = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "R1_Lights_first"
				R1_Lights_first = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "X1_Lights_first"
				X1_Lights_first = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "k_PhaseFault"
				k_PhaseFault = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "DeviceSettings"
				' DeviceSettings restores a whole Generic.List of DeviceIn.DeviceSettingContainer
				' in one GetValue. A stored Nothing leaves _DeviceSettings as Nothing.
				_DeviceSettings = CType(info.GetValue(entry.Name, GetType(Generic.List(Of DeviceIn.DeviceSettingContainer))), Generic.List(Of DeviceIn.DeviceSettingContainer))
			Case "_PDSCIncomerId"
				_PDSCIncomerId = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_PDSCId"
				_PDSCId = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_RCDId"
				_RCDId = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_RCDIncomerId"
				_RCDIncomerId = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "protectionService_KA"
				protectionService_KA = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "timer_for_maxZs"
				' timer_for_maxZs is requested as Integer. A stored Double would be converted by
				' rounding rather than truncation.
				timer_for_maxZs = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "cable_element_temp_factor"
				cable_element_temp_factor = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "touchVolts"
				_touchVolts = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "total_s2"
				total_s2 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "cable_armour"
				cable_armour = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "cable_armour_diameter"
				cable_armour_diameter = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "CPC_Installation"
				CPC_Installation = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_CableSymbolization"
				_CableSymbolization = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "InstallationSetting"
				InstallationSetting = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "install_method_reference"
				install_method_reference = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "install_method_reference"
				install_method_reference = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "useParallelCables"
				useParallelCables = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ParallelCables"
				' ParallelCables is an Integer count restored beside the useParallelCables flag.
				' Zero, or any other number, is assigned as stored.
				ParallelCables = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_ParallelProtection"
				_ParallelProtection = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_ParallelProtectionDerating"
				_ParallelProtectionDerating = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_CableShortDiscription"
				_CableShortDiscription = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "Cc1"
				Cc1 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Cc2"
				Cc2 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Cc1_index"
				' Cc1_index and Cc2_index are requested as Double, unlike the Integer-typed index
				' keys above, so the stored values are converted to Double before assignment.
				Cc1_index = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Cc2_index"
				Cc2_index = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Cc1Value"
				Cc1Value = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "Cc2Value"
				Cc2Value = CType(info.GetValue(entry.Name, GetType(Double)), Double)
				' Cc2ValueExist is raised only when this key is present and is never cleared in
				' this method. It therefore records that the stream carried Cc2Value, even when
				' that value is zero.
				Cc2ValueExist = True
			Case "UndergroundSpacing"
				UndergroundSpacing = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "MotorEfficiency"
				_MotorEfficiency = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "ConduitBends"
				ConduitBends = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "ConduitType"
				ConduitType = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "ConduitDiameter"
				ConduitDiameter = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "TrunkingDimension"
				TrunkingDimension = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "TrunkingConduitCheck"
				TrunkingConduitCheck = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_useCPD"
				_useCPD = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "RCDAdjustableSec"
				_RCDAdjustableSec = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "useStudyValuesForVELROTEC"
				useStudyValuesForVELROTEC = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "AHKR2"
				AHKR2 = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "AHKR1R2"
				AHKR1R2 = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "AHKLL"
				AHKLL = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "AHKLN"
				AHKLN = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "AHKLE"
				AHKLE = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "AHKNE"
				AHKNE = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "VELROTECComments"
				VELROTECComments = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "VELROTECCheck1"
				VELROTECCheck1 = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "VELROTECCheck2"
				VELROTECCheck2 = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "VELROTECZs"
				VELROTECZs = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "MotorStartingCurrentM"
				MotorStartingCurrentM = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "MotorStartingCurentDuration"
				MotorStartingCurentDuration = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "BESSRatingKVA"
				BESSRatingKVA = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "MotorType"
				_MotorType = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "MotorStarDeltaPosition"
				MotorStarDeltaPosition = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "TwoPhaseType"
				_TwoPhaseType = CType(info.GetValue(entry.Name, GetType(String)), String)
			' This label has no statement, so an entry with this name is consumed and its value
			' discarded. VB Select Case never falls through, so the TotalCircuitLoad assignment
			' below does not run for this key.
			Case "phaseForSwitchBoard"

			Case "TotalCircuitLoad"
				' The key "TotalCircuitLoad" is read as a Boolean into _TotalCircuitLoad.
				_TotalCircuitLoad = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "MotorUseType"
				MotorUseType = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "IsActiveSaved"
				_IsActiveSaved = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "UseParallelCPC"
				UseParallelCPC = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ParallelCPC"
				ParallelCPC = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "UseParallelCPCCores"
				UseParallelCPCCores = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ParallelCPCCores"
				ParallelCPCCores = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "CPDPoles"
				_CPDPoles = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "InstallMethodNum"
				InstallMethodNum = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "VoltDropSetting"
				VoltDropSetting = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "VoltDropPercentageUserDefined"
				VoltDropPercentageUserDefined = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "IsLSF"
				' IsLSF fills _IsLSF, while the related _IsLSZH and _IsFP keys keep the
				' underscore. Each key must be written exactly as spelled in its Case.
				_IsLSF = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_IsLSZH"
				_IsLSZH = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_IsFP"
				_IsFP = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "IsFlexible"
				IsFlexible = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "IsFlexible"
				IsFlexible = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "IsRunTo70"
				_IsRunTo70 = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "FilterInsulation"
				' 0 = TPE 1 = Rubber - FilterArmourKind
				FilterInsulation = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "FilterArmourKind"
				'2 = Round Wire/Tape Armour 3 = Flat Wire/Round Wire Armour
				FilterArmourKind = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "FilterElement"
				FilterElement = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "Harmonic"
				_Harmonic = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "IsBusbar"
				IsBusbar = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "BusbarId"
				BusbarId = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "BusbarLength"
				BusbarLength = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "BusbarR1"
				BusbarR1 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "BusbarR2"
				BusbarR2 = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "CPC_In"
				CPC_In = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "MethodCategory"
				MethodCategory = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_MethodCode"
				_MethodCode = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "UseCgForParallel"
				UseCgForParallel = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "UseRCDNotRequired"
				UseRCDNotRequired = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "CgArrIndex"
				CgArrIndex = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "CgArrText"
				CgArrText = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "CgTrays"
				CgTrays = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "CgCablesPerTray"
				CgCablesPerTray = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_HideConductor"
				_HideConductor = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "UseLimited"
				UseLimited = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Key"
				Key = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "Rvt_Key"
				Rvt_Key = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "Rvt_Way"
				Rvt_Way = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "Rvt_EOM_Kind"
				Rvt_EOM_Kind = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "Rvt_Type"
				' Rvt_Type is stored as an Integer and cast to EnumRevitType with no check that it
				' is a defined member.
				Rvt_Type = CType(info.GetValue(entry.Name, GetType(Integer)), EnumRevitType)
			Case "rcd_classification_type"
				_rcd_classification_type = CType(info.GetValue(entry.Name, GetType(String)), String)

			Case "_MotorStarterRating"
				_MotorStarterRating = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_MotorOverloadClass"
				' The overload class arrives as an Integer and is cast to
				' OverloadRelayCurve.EnumOverloadClass, again without a range check.
				_MotorOverloadClass = CType(info.GetValue(entry.Name, GetType(Integer)), OverloadRelayCurve.EnumOverloadClass)
			Case "MOLR"
				' The short key "MOLR" fills _MotorOverloadRelayId.
				_MotorOverloadRelayId = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_MotorStartingPF"
				_MotorStartingPF = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_UseMotorContribution"
				_UseMotorContribution = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_UseMotorStarter"
				_UseMotorStarter = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "CableActualCode"
				CableActualCode = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "CalcsApplied"
				CalcsApplied = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_StandardForCable"
				_StandardForCable = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_ReducedNeutral"
				_ReducedNeutral = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "PFCuseNeutral"

				' PFCuseNeutral maps onto EC: True sets EC to 1, and False leaves EC unchanged. A
				' later "EC" entry in the same info overrides this, and an earlier one is
				' overwritten when the flag is True.
				If CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean) = True Then
					EC = 1
				End If
			Case "UseChangedNeutral"
				UseChangedNeutral = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "HasArmourN"
				HasArmourN = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "sN"
				sN = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "sN_index"
				sN_index = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "RN"
				RN = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "XN"
				XN = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "ItN"
				ItN = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "UseParallelNeutral"
				UseParallelNeutral = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ParallelNeutral"
				ParallelNeutral = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_AmpientTemp"
				' _AmpientTemp is requested as Integer, so a fractional stored value would be
				' rounded on conversion.
				_AmpientTemp = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_MotorStartingVoltageDrop"
				_MotorStartingVoltageDrop = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_useMotorStartingVoltageDrop"
				_useMotorStartingVoltageDrop = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "WarningNote"
				WarningNote = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "EEO_Schedule_Guid"
				EEO_Schedule_Guid = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "EEO_off_peak"
				EEO_off_peak = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_DC"
				_DC = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_DC_Source3PHRectifier"
				_DC_Source3PHRectifier = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_DC_Ikm"
				_DC_Ikm = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_GroundFlat"
				_GroundFlat = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "GroundMultipleRows"
				GroundMultipleRows = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_usePowerFactorPanel"
				_usePowerFactorPanel = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_PowerFactorPanel"
				' _PowerFactorPanel is a nested object restored whole. Unlike the ArcCalc cases
				' below, no reference back to this element is set on it.
				_PowerFactorPanel = CType(info.GetValue(entry.Name, GetType(PowerFactorPanel)), PowerFactorPanel)
			Case "RCD_Backup"
				_RCD_Backup = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_AFDD"
				_AFDD = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_rcbo_type"
				'array 0 - normal 1 - bidirectional
				_rcbo_type = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "SPD"
				'if true show VOLTAGE AND up/pv 
				SPD = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_SPDSettings"

				' _SPDSettings is restored as an SPDSettings object in one call. A stored Nothing
				' leaves the field Nothing.
				_SPDSettings = CType(info.GetValue(entry.Name, GetType(SPDSettings)), SPDSettings)

			Case "UseEarthLeakage"
				UseEarthLeakage = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "EarthLeakage"
				EarthLeakage = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "ExcludeFromChecks"
				ExcludeFromChecks = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Nway"
				Nway = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "MobileEOM_Test"
				' MobileEOM_Test receives a Generic.List of DBRow restored as one object.
				MobileEOM_Test = CType(info.GetValue(entry.Name, GetType(Generic.List(Of DBRow))), Generic.List(Of DBRow))
			Case "_ColorGroup"
				' _ColorGroup is a ColorGroup object restored as a unit, with no link back to this
				' element.
				_ColorGroup = CType(info.GetValue(entry.Name, GetType(ColorGroup)), ColorGroup)
			Case "_ArcCalc"
				_ArcCalc = CType(info.GetValue(entry.Name, GetType(ArcCalc)), ArcCalc)
				' The ArcCalc is deserialized without knowing its owner, so its element member is
				' pointed back at this instance. The null check matters because the key may hold
				' Nothing, and assigning through Nothing would throw NullReferenceException.
				If _ArcCalc IsNot Nothing Then
					_ArcCalc.element = Me
				End If
			Case "_ArcCalcLoadEnd"
				_ArcCalcLoadEnd = CType(info.GetValue(entry.Name, GetType(ArcCalc)), ArcCalc)
				' This sets the same back-link as for _ArcCalc, on the separate load-end
				' calculation object.
				If _ArcCalcLoadEnd IsNot Nothing Then
					_ArcCalcLoadEnd.element = Me
				End If
			Case "_valvanix_row"
				' _valvanix_row is restored as a valvanix_row object in one call.
				_valvanix_row = CType(info.GetValue(entry.Name, GetType(valvanix_row)), valvanix_row)

			Case "_ASNZSLoadTypeID"
				' If(x, "") returns the stored value unless it is Nothing, so a Nothing stored
				' under this key becomes an empty String. After this case runs, _ASNZSLoadTypeID
				' is never Nothing.
				_ASNZSLoadTypeID = CStr(If(info.GetValue(entry.Name, GetType(String)), ""))

			Case "_ASNZSHeatedOrCooledArea"
				_ASNZSHeatedOrCooledArea = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ASXP"
				' ASXP stores the extra points as text, which ASNZSExtraPoint.FromText turns into
				' _ASNZSExtraPoints. The _ASNZSExtraPoints key below stores the array directly,
				' and when both are present the later entry replaces the earlier result.
				_ASNZSExtraPoints = ASNZSExtraPoint.FromText(CType(info.GetValue(entry.Name, GetType(String)), String))
			Case "_ASNZSExtraPoints"

				_ASNZSExtraPoints = CType(info.GetValue(entry.Name, GetType(ASNZSExtraPoint())), ASNZSExtraPoint())
			Case "_CgFixed"
				_CgFixed = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_PhPh"
				_PhPh = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "Notes"
				Notes = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "Spaced2De"
				' Spaced2De is requested as a String and then converted by CType under VB's
				' String-to-Boolean rules. "True" or "False" convert by name and a numeric string
				' gives True when nonzero, so "0" gives False. Other text throws
				' InvalidCastException.
				Spaced2De = CType(info.GetValue(entry.Name, GetType(String)), Boolean)
			Case "_devices"
				' _devices receives the stored object with no cast, so the field holds whatever
				' type was serialized under this key.
				_devices = info.GetValue(entry.Name, GetType(Object))
			Case "_external_devices"
				'since external devices rely on the final device, serialise them as objects and merge on post serialisation
				_external_devices = info.GetValue(entry.Name, GetType(Object))
			Case "_UseUserMaxTemp"
				_UseUserMaxTemp = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_UserMaxTemp"
				_UserMaxTemp = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "UseLenAllow"
				' UseLenAllow and LenAllow (below) are short keys for _UseLengthAllowance and
				' _LengthAllowance.
				_UseLengthAllowance = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "LenAllow"
				_LengthAllowance = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_Class2"
				_Class2 = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_TVL_IT"
				_TVL_IT = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_EqTag"
				_EqTag = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_EqTagColor"
				' _EqTagColor is held as an Integer rather than a Color, unlike the "color" key
				' above.
				_EqTagColor = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "DefineKind"
				DefineKind = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)


			Case "Reg419"
				Reg419 = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "UseVSDClearingTime"
				UseVSDClearingTime = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "VSDClearingTime"
				VSDClearingTime = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_ShowWatts"
				_ShowWatts = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_ShowPf"
				_ShowPf = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ExcBOQ"
				ExcBOQ = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_HideKA"
				_HideKA = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Floating"
				Floating = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "OmitIn"
				OmitIn = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_Lfire"
				_Lfire = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "_VDFireLimit"
				_VDFireLimit = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "cpc_config"
				cpc_config = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_AFDDNotRequired"
				_AFDDNotRequired = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_allow_ac_rcd"
				_allow_ac_rcd = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)

			Case "hDay"
				hDay = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "kWhProf"
				kWhProf = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_rcd_load_end"
				_rcd_load_end = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Rvt_Fam"
				Rvt_Fam = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_ShowIb"
				_ShowIb = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_ShowZs"
				_ShowZs = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_ShowPFC"
				_ShowPFC = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "cpc_el"
				cpc_el = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "Cuv"
				Cuv = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "LEDSC"
				LEDSC = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Rvt_FI_id"
				' The key is spelled "Rvt_FI_id" while the member is Rvt_FI_Id. It is the key
				' spelling, not the member name, that must match the stream.
				Rvt_FI_Id = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_ductsConfig"
				_ductsConfig = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_ducts"
				_ducts = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "SDCg"
				SDCg = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "PDID"
				PDID = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "EFID"
				EFID = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "PDIDUse"
				PDIDUse = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "PDCustomUse"
				PDCustomUse = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "PDCustom"
				PDCustom = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "PDHide"
				PDHide = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "CumInS"
				CumInS = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "EFIDUse"
				EFIDUse = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "EFCustomUse"
				EFCustomUse = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "EFCustom"
				EFCustom = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "NoSel"
				NoSel = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_GM"
				' _GM and SelMarks restore a GradingMargin and a SelectivityMarks object, and
				' SelMarks fills _SelMarks.
				_GM = CType(info.GetValue(entry.Name, GetType(GradingMargin)), GradingMargin)
			Case "SelMarks"
				_SelMarks = CType(info.GetValue(entry.Name, GetType(SelectivityMarks)), SelectivityMarks)
			Case "_PVString"
				' _PVString is restored as a PV object as a unit.
				_PVString = CType(info.GetValue(entry.Name, GetType(PV)), PV)
			Case "_HideCalcs"
				_HideCalcs = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "IscScenarios"
				' IscScenarios and Routes (below) are lists of ShortCircuitCalc and CableRoute
				' objects, each restored whole in one call.
				IscScenarios = CType(info.GetValue(entry.Name, GetType(Generic.List(Of ShortCircuitCalc))), Generic.List(Of ShortCircuitCalc))
			Case "GapCPC"
				GapCPC = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "GapCPC_L"
				GapCPC_L = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "RDF"
				RDF = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "EnableRoutes"
				EnableRoutes = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Routes"
				Routes = CType(info.GetValue(entry.Name, GetType(Generic.List(Of CableRoute))), Generic.List(Of CableRoute))
			Case "_CgBu"
				' Converts the Boolean _CgBu into the integer _CgBunched: True gives 1 and False
				' gives 0. The "_CgB" key below writes the same field directly as an Integer, and
				' whichever entry is processed later wins.
				If CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean) = True Then
					_CgBunched = 1
				Else
					_CgBunched = 0
				End If
			Case "_CgB"
				_CgBunched = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_ShowMeth"
				_ShowMeth = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_TestResOW"
				' _TestResOW is restored as a TestOW object in one call.
				_TestResOW = CType(info.GetValue(entry.Name, GetType(TestOW)), TestOW)
			Case "_RFCtrl"
				' The key and member names differ here: _RFCtrl fills RoutesForControl, and _Cores
				' below fills CableCoresCheck.
				RoutesForControl = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "OmitSWA"
				OmitSWA = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_Cores"
				CableCoresCheck = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "Reg419_Ph"
			'do nothing
			Case "ExtrCPC"

				' ExtrCPC restores an ExtraCPCCalc object as a unit.
				ExtrCPC = CType(info.GetValue(entry.Name, GetType(ExtraCPCCalc)), ExtraCPCCalc)
			Case "k_cpc_m"
				k_cpc_m = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "EC"
				' EC may also have been set to 1 by the PFCuseNeutral case. The value from
				' whichever of the two entries is processed last remains.
				EC = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "_ShowKVA"
				_ShowKVA = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_BiDir"
				_BiDir = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "CostingCode"
				CostingCode = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "GEMCR"
				' The key "GEMCR" fills GEMCReader with a GEMCMeter from the CyriRo
				' library.
				GEMCReader = CType(info.GetValue(entry.Name, GetType(GEMCMeter)), GEMCMeter)
			Case "_BiDir_NA"
				_BiDir_NA = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "EFViaPh"
				EFViaPh = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ShowPages"
				ShowPages = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "PVHeat"
				PVHeat = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ShowLEV"
				_ShowLEV = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "_DOSL"
				_DOSL = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ComNE"
				ComNE = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "RDCDD"
				_RDCDD = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
				' ___EVRDCDD_FOUND is raised only when this key appears and is never cleared here.
				' It therefore records that the stream carried RDCDD, whatever its Boolean value.
				___EVRDCDD_FOUND = True
			Case "QR"
				QR = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "OSeqF"
				' The short key "OSeqF" fills OpSeqFault as a Double.
				OpSeqFault = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "MotorAF"
				MotorAF = CType(info.GetValue(entry.Name, GetType(Double)), Double)
				' ___motorAFFound works like ___EVRDCDD_FOUND: it marks that MotorAF came from the
				' stream, so a stored zero can be told apart from an absent key.
				___motorAFFound = True
			Case "_cpd_load_end"
				_cpd_load_end = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "cpc_ins"
				cpc_ins = CType(info.GetValue(entry.Name, GetType(Integer)), Integer)
			Case "IsStBy"
				' The key "IsStBy" fills _IsStandBy, and "ShowDIb" below fills _ShowDIb.
				_IsStandBy = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "ShowDIb"
				_ShowDIb = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "NECContLoad"
				NECContLoad = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Cg_nec"
				' Cg_nec is a nested NEC_US_Cg object restored whole.
				Cg_nec = CType(info.GetValue(entry.Name, GetType(NEC_US_Cg)), NEC_US_Cg)
			Case "_ShowZs80"
				_ShowZs80 = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Term_Nec"
				Term_Nec = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "itTerm"
				itTerm = CType(info.GetValue(entry.Name, GetType(Double)), Double)
			Case "NecParEx"
				NecParEx = CType(info.GetValue(entry.Name, GetType(Boolean)), Boolean)
			Case "Ins_Nec"
				Ins_Nec = CType(info.GetValue(entry.Name, GetType(String)), String)
			Case "_rvt_opt"
				' This is the last case: _rvt_opt is restored as an rvt_options object. Any key
				' not listed above reaches End Select and is ignored without error.
				_rvt_opt = CType(info.GetValue(entry.Name, GetType(rvt_options)), rvt_options)
		End Select
	End Sub


End Class
