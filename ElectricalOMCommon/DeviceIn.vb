' Holds a protective device's serialized state and derives its behaviour from the selected setting
' containers. The shared ZSI helpers and ZSIAllowed all pick out the same setting types: a
' multi-valued ST setting on its own, or an LT setting together with an SC setting.
' getSettingsString turns a settings list into report text in two passes. The earth-fault
' properties read from a caller-supplied settings list, but only when MCCBEarthFault, which is
' cached and computed from the device's own Settings, is true. Non-serialized caches start at
' their defaults after loading, so they are computed again on first use.
Imports MiviTro.Geometry
Imports ElectricalOMCommon.Configuration

<Serializable()>
Partial Public Class DeviceIn
	Public version As Integer
	''' <summary>
	''' Because the field is not serialized, it is 0 after deserialization, so ZSIAllowed
	''' re-evaluates on first call after a load.
	''' </summary>
	<NonSerialized()> Private _ZSIAllowed As Integer 'if not yet tested, -1 false, 0 not yet tested 1 true
	Private _MotorR As Double
	Private _Afd As Boolean
	Private _BiDir As Boolean
	Private _EVRCD As Boolean
	Private _P5 As Boolean
	Private _P3 As Boolean
	Private _Reflex As Boolean
	Private _MLogic As DeviceType.MlogicType
	''' <summary>
	''' Marks whether _MCCBEarthFault has been computed; not serialized, so the cache rebuilds after
	''' load.
	''' </summary>
	<NonSerialized()> Private _MCCBEarthFaultSet As Boolean
	<NonSerialized()> Private _MCCBEarthFault As Boolean
	Private _Rating As Double
	Private _Description As String
	Private _Id As String
	Public Const GenericASNZSManufacturer As String = "Generic (AS-NZS)"
	<NonSerialized()> Private _IsGeneric As Integer 'if not yet tested, -1 false, 0 not yet tested 1 true
	Private _SymbolName As String
	Private _TrLableListIndex As Integer
	Private _TrSlope As Double
	Private _MaxCurrent As Double
	Private _MinCurrent As Double
	<NonSerialized()> Private _MeanCurve As List(Of CurvePoint)
	<NonSerialized()> Private _DeviceFamelyParent As DeviceFamely
	Private _DeviceFamelyKey As String 'used in serialization for reassosiation of DeviceFamelyKey after load
	Private _Settings As List(Of DeviceSettingContainer)

	''' <summary>
	''' LTLaw value 0 (line) counts as "no law" in getSettingsString, which appends a curve name
	''' only when LTLaw is greater than zero.
	''' </summary>
	Public Const LTLawLine As Integer = 0
	Public Const LTLawI2 As Integer = 1
	Public Const LTLawSI As Integer = 2
	Public Const LTLawVI As Integer = 3
	Public Const LTLawEI As Integer = 4
	Public Const LTLawI4 As Integer = 5
	Public Const LTLawTerasakiA As Integer = 6
	Public Const LTLawTerasakiB As Integer = 7
	Public Const LTLawTerasakiC As Integer = 8
	Public Const LTLawTerasaki2 As Integer = 9
	''' <summary>
	''' ThreadStatic gives each thread its own copy, starting at the type default on every thread
	''' rather than sharing one value.
	''' </summary>
	<ThreadStatic()> Public Shared LTCurvePointsAdded As Integer
	' Multiplier for _TrSlope to account for the change of 1.125 to 1*
	Private Const TerasakiPickup As Double = 1.125
	<ThreadStatic()> Public Shared S2Active As Boolean

	Private Const LawChordTol As Double = 0.00217

	Private Const TerasakiChordTol As Double = 0.0107

	Private Shared ReadOnly AnsiCurveConstants As Dictionary(Of DeviceFamely.EnumRelayType, Double()) = New Dictionary(Of DeviceFamely.EnumRelayType, Double())() From {
	 {DeviceFamely.EnumRelayType.ANSI_EI, New Double() {28.2, 0.1217, 2.0}},
	 {DeviceFamely.EnumRelayType.ANSI_VI, New Double() {19.61, 0.491, 2.0}},
	 {DeviceFamely.EnumRelayType.ANSI_NI, New Double() {0.0086, 0.0185, 0.02}},
	 {DeviceFamely.EnumRelayType.ANSI_MI, New Double() {0.0515, 0.114, 0.02}},
	 {DeviceFamely.EnumRelayType.ANSI_LTEI, New Double() {64.07, 0.25, 2.0}},
	 {DeviceFamely.EnumRelayType.ANSI_LTVI, New Double() {28.55, 0.712, 2.0}},
	 {DeviceFamely.EnumRelayType.ANSI_LTI, New Double() {0.086, 0.185, 0.02}},
	 {DeviceFamely.EnumRelayType.SANSI_I, New Double() {44.6705, 0.8983, 2.0938}},
	 {DeviceFamely.EnumRelayType.SANSI_STI, New Double() {1.3315, 0.16965, 1.2969}},
	 {DeviceFamely.EnumRelayType.SANSI_LTI, New Double() {28.0715, 10.9296, 1.0}},
	 {DeviceFamely.EnumRelayType.SANSI_DI, New Double() {2.3985, 1.06795, 1.5625}}
	}

	Private Shared ReadOnly UsCurveConstants As Dictionary(Of DeviceFamely.EnumRelayType, Double()) = New Dictionary(Of DeviceFamely.EnumRelayType, Double())() From {
	 {DeviceFamely.EnumRelayType.CO2_P20, New Double() {0.02394, 0.01694, 0.02}},
	 {DeviceFamely.EnumRelayType.CO2_P40, New Double() {0.16758, 0.11858, 0.02}},
	 {DeviceFamely.EnumRelayType.CO2_P5, New Double() {0.1052, 0.0262, 0.8}},
	 {DeviceFamely.EnumRelayType.CO8, New Double() {5.95, 0.18, 2.0}},
	 {DeviceFamely.EnumRelayType.RECT, New Double() {45900.0, 0.0, 5.6}}
	}

	''' <summary>
	''' Caches a tri-state result: only MCCB and ACB devices can qualify. It becomes true on the
	''' first ST setting with more than one value, or once both an LT and an SC setting with more
	''' than one value have been seen, in either order.
	''' </summary>
	Public Function ZSIAllowed() As Boolean
		'if _ZSIAllowed=0 then system not yet tested
		'if _ZSIAllowed=-1 false, if _ZSIAllowed=1 true
		If _ZSIAllowed = 0 Then
			' Set to -1 before scanning so any path that finds no qualifying setting leaves the
			' cached answer false, not "untested".
			_ZSIAllowed = -1
			Dim bLongtime As Boolean = False
			Dim bSchort As Boolean = False
			If (Me.DeviceFamelyType = DeviceType.EnumDeviceInType.MCCB OrElse Me.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB) Then
				If Settings IsNot Nothing Then
					For Each cont As DeviceSettingContainer In Settings
						If cont.Selected IsNot Nothing AndAlso cont.Selected.SettingType = DeviceSetting.SettingTypes.ST Then
							If cont.Selected.SettingValues.Count > 1 Then
								_ZSIAllowed = 1
								Exit For
							End If
						ElseIf cont.Selected IsNot Nothing AndAlso cont.Selected.SettingType = DeviceSetting.SettingTypes.LT Then
							If cont.Selected.SettingValues.Count > 1 Then
								bLongtime = True
							End If
						ElseIf cont.Selected IsNot Nothing AndAlso cont.Selected.SettingType = DeviceSetting.SettingTypes.SC Then
							If cont.Selected.SettingValues.Count > 1 Then
								bSchort = True
							End If
						End If
						' Checked after every container, so the LT/SC pair is detected whichever
						' of the two comes later in the list.
						If bLongtime Then
							If bSchort Then
								_ZSIAllowed = 1
								Exit For
							End If
						End If
					Next
				End If
			End If
		End If
		Return (_ZSIAllowed = 1)
	End Function

	Public Function CheckForI2_ERA() As Boolean
		Return True
	End Function

	''' <summary>
	''' Chooses the container that carries the ZSI flag, with no device-type check: the first
	''' multi-valued ST container wins immediately. Otherwise the first multi-valued SC container is
	''' returned, but only if a multi-valued LT container also exists. For example, [LT(3 values),
	''' SC(2 values)] gives the SC container, and [SC(2 values)] alone gives Nothing.
	''' </summary>
	Public Shared Function ZSIDeviceSettingContainer(Settings As List(Of DeviceSettingContainer)) As DeviceSettingContainer
		If Settings IsNot Nothing Then
			Dim bLongtime As Boolean = False
			Dim ContSchort As DeviceSettingContainer = Nothing
			For Each cont As DeviceSettingContainer In Settings
				If cont.Selected IsNot Nothing AndAlso cont.Selected.SettingValues.Count > 1 Then
					If cont.Selected.SettingType = DeviceSetting.SettingTypes.ST Then
						Return cont
					ElseIf cont.Selected.SettingType = DeviceSetting.SettingTypes.LT Then
						bLongtime = True
					ElseIf cont.Selected.SettingType = DeviceSetting.SettingTypes.SC Then
						If ContSchort Is Nothing Then
							ContSchort = cont
						End If
					End If
				End If
			Next
			If bLongtime Then
				Return ContSchort
			End If
		End If
		Return Nothing
	End Function
	''' <summary>
	''' Writes the flag to the container chosen by ZSIDeviceSettingContainer; does nothing when none
	''' qualifies.
	''' </summary>
	Public Shared Sub SetZSI(value As Boolean, Settings As List(Of DeviceSettingContainer))
		If Settings IsNot Nothing Then
			Dim selectedCont As DeviceSettingContainer = DeviceIn.ZSIDeviceSettingContainer(Settings)
			If selectedCont IsNot Nothing Then
				selectedCont.ZSI = value
			End If
		End If
	End Sub
	''' <summary>
	''' Reads the flag from the same container SetZSI writes to, so the pair stays consistent; false
	''' when no container qualifies.
	''' </summary>
	Public Shared Function GetZSI(Settings As List(Of DeviceSettingContainer)) As Boolean
		If Settings IsNot Nothing Then
			Dim selectedCont As DeviceSettingContainer = DeviceIn.ZSIDeviceSettingContainer(Settings)
			If selectedCont IsNot Nothing Then
				Return selectedCont.ZSI
			End If
		End If
		Return False
	End Function
	''' <summary>
	''' Both devices need a DeviceFamelyParent with a DeviceType. ZSI is allowed only within one
	''' manufacture key, when both devices allow it and the upstream rating is at least the
	''' downstream one (e.g. 630 up, 400 down passes; 400 up, 630 down fails).
	''' </summary>
	Public Shared Function AllowZSIBetweenDevices(dUp As DeviceIn, dDown As DeviceIn) As Boolean
		' Add any other checks you want here
		If dUp.DeviceFamelyParent.DeviceType.ManufactureKey = dDown.DeviceFamelyParent.DeviceType.ManufactureKey AndAlso dUp.ZSIAllowed AndAlso dDown.ZSIAllowed AndAlso dUp.Rating >= dDown.Rating Then
			Return True
		End If
		Return False
	End Function

	Public Function IsTMDevice() As Boolean
		Return (Me.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse OrElse Me.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO OrElse Me.DeviceFamelyType = DeviceType.EnumDeviceInType.HPMCB OrElse DeviceType.IsMCCB(Me.DeviceFamelyType))
	End Function

	Public Function IsMicrologic2() As Boolean
		Return Me.MLogic = DeviceType.MlogicType.ML2
	End Function

	Public Function IsElectronic() As Boolean
		' Relays and ACBs always count as electronic. An MCCB counts when its family trips
		' electronically or when it has more than two setting containers.
		Return (Me.DeviceFamelyType = DeviceType.EnumDeviceInType.ACB OrElse Me.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay OrElse (DeviceType.IsMCCB(Me.DeviceFamelyType) AndAlso (Me.DeviceFamelyParent.TrippingType = DeviceFamely.EnumTrippingType.Electronic OrElse (Me.HasSettings AndAlso Me.Settings IsNot Nothing AndAlso Me.Settings.Count > 2))))
	End Function

	Public Shared Function DefaultPVFuseID() As String
		Return "DF22A904597F66D5F02AD1B9"
	End Function


	''' <summary>
	''' Earth-fault setting types (GT, GC) are gated by allowEF; every other type is gated by
	''' allowOL.
	''' </summary>
	Public Shared Function allowSetting(allowOL As Boolean, allowEF As Boolean, setting As DeviceIn.DeviceSetting.SettingTypes)
		If setting = DeviceSetting.SettingTypes.GT OrElse setting = DeviceSetting.SettingTypes.GC Then
			Return allowEF
		End If
		Return allowOL
	End Function

	''' <summary>
	''' Builds report text from the selected settings, with entries separated by line breaks or,
	''' when oneline is set, by " | ". Only settings with more than one value that pass allowSetting
	''' are listed. Relay containers are formatted separately.
	''' </summary>
	Public Shared Function getSettingsString(Settings As List(Of DeviceSettingContainer), oneline As Boolean, Optional withLabel As Boolean = True, Optional allowOL As Boolean = True, Optional allowEF As Boolean = True)
		Dim tmpText As String = ""
		Dim br As String = vbCrLf
		If oneline Then br = " | "

		Dim relayRating As Double = 0
		Dim relayRatio As Double = 0
		Dim lastRelayEF As DeviceIn.DeviceSettingRelay = Nothing
		Dim bEFDone As Boolean = False

		Dim iCountGC As Integer = 0
		Dim bHasSelected_LT As Boolean = False
		Dim bHasSelected_EFLT As Boolean = False

		' First pass: counts multi-valued LC settings (kept in iCountGC) and notes whether an LT
		' setting has controlling settings. The second pass needs both before it writes anything.
		For Each contX In Settings
			If TypeOf contX.Selected Is DeviceIn.DeviceSettingRelay Then
				' do nothing here for relay
			Else
				If contX.Selected.SettingValues.Count > 1 AndAlso allowSetting(allowOL, allowEF, contX.Selected.SettingType) Then
					If contX.Selected.SettingType = DeviceSetting.SettingTypes.LC Then
						iCountGC += 1
					End If
					If contX.Selected.SettingType = DeviceSetting.SettingTypes.LT AndAlso contX.ControlingSettings IsNot Nothing AndAlso contX.ControlingSettings.Count > 0 Then
						bHasSelected_LT = True
					End If
				End If
			End If
		Next

		For Each cont As DeviceSettingContainer In Settings
			If TypeOf cont.Selected Is DeviceIn.DeviceSettingRelay Then
				Dim deviceSettingRelay As DeviceIn.DeviceSettingRelay = cont.Selected
				If cont.DeviceIn.DeviceFamelyParent.DigitalRelay = False Then
					tmpText += "Over-current settings: IDMT Pickup - I> =" + deviceSettingRelay.Ir.ToString() + ", TMS=" + deviceSettingRelay.TMS.ToString + ", Pickup x =" + deviceSettingRelay.IrPickUp.ToString + br
				Else
					' The first digital-relay container met while no text has been written
					' supplies the phase rating and CT ratio used by the entries that follow.
					If tmpText = "" Then
						tmpText += "In: " + deviceSettingRelay.RelayRating.ToString + "A, CT Ratio " + deviceSettingRelay.relayCTPrimary.ToString + ":" + deviceSettingRelay.relayCTSecondary.ToString + br
						relayRating = deviceSettingRelay.RelayRating
						relayRatio = deviceSettingRelay.relayCTPrimary / deviceSettingRelay.relayCTSecondary
					ElseIf cont.relayCT Then
						lastRelayEF = deviceSettingRelay
						relayRating = deviceSettingRelay.RelayRating
						relayRatio = If(deviceSettingRelay.relayCTSecondary > 0, deviceSettingRelay.relayCTPrimary / deviceSettingRelay.relayCTSecondary, 0)
					Else
						If deviceSettingRelay.relayCurve = DeviceFamely.EnumRelayType.None Then
							Continue For
						End If
						' Emits the earth-fault rating header once, before the first earth-fault
						' setting, using the last CT container seen.
						If deviceSettingRelay.EFSetting AndAlso bEFDone = False AndAlso lastRelayEF IsNot Nothing Then 'add EF In and ratio
							tmpText += "Earth fault In: " + lastRelayEF.RelayRating.ToString + "A, CT Ratio " + lastRelayEF.relayCTPrimary.ToString + ":" + lastRelayEF.relayCTSecondary.ToString + br
							bEFDone = True
						End If
						Dim curDiv As Double = deviceSettingRelay.Ir
						Dim IrRelayCurr As Double = 0
						Dim IrPrimar As Double = 0
						If relayRating > 0 Then
							' Primary trip current is rating times Ir. For example, rating 100 and
							' Ir 1.2 give 120 A, and a 400:5 ratio (80) then gives a pickup of 1.5
							' A. Each value stays 0 when its input is missing, and the Trip/Pickup
							' suffix is then omitted.
							IrPrimar = Math.Round(relayRating * curDiv, 3)
						End If
						If relayRatio > 0 Then
							IrRelayCurr = Math.Round(IrPrimar / relayRatio, 3)
						End If
						Dim labels = RelayReportLabels(cont.DeviceIn, cont.relay_curve_no, deviceSettingRelay)
						tmpText += If(deviceSettingRelay.EFSetting, "Earth fault ", "") + cont.relay_curve_no.ToString + labels(0) + ". Curve type: " + deviceSettingRelay.CurveText + " | "
						tmpText += labels(1) + ":" + deviceSettingRelay.Ir.ToString() + " | " + labels(2) + ":" + deviceSettingRelay.TMS.ToString + RelayMinOpTimeReportText(deviceSettingRelay) + If(IrRelayCurr > 0 AndAlso IrPrimar > 0, " | " + "Trip:" + IrPrimar.ToString + "A | Pickup:" + IrRelayCurr.ToString + "A", "") + br

					End If
				End If
			Else
				If cont.Selected.SettingValues.Count > 1 AndAlso allowSetting(allowOL, allowEF, cont.Selected.SettingType) Then
					Dim tmpSettingText As String = ""
					' When an LT setting has controlling settings, a single "Characteristics:"
					' line comes before the first LT entry.
					If bHasSelected_LT AndAlso cont.Selected.SettingType = DeviceSetting.SettingTypes.LT AndAlso bHasSelected_EFLT = False Then
						bHasSelected_EFLT = True
						tmpSettingText += "Characteristics: " + cont.Selected.GetLabel(cont.Selected.SelectedSettingIndex, Settings) + br
					End If

					If withLabel Then
						tmpSettingText += cont.Name + " - " + cont.SettingReportLabel + ": "
					Else
						tmpSettingText += cont.Name + ": "
					End If
					If cont.Selected.SettingLabels.Count > cont.Selected.SelectedSettingIndex Then
						If cont.OverwriteIr Then
							tmpSettingText += " Fine tune " + cont.OverwriteIrValue.ToString + "A"
						Else
							Dim settingValueText As String
							' In those cases the raw value is shown instead of the label, so the
							' numeric test below can apply.
							If bHasSelected_LT AndAlso cont.Selected.SettingType = DeviceSetting.SettingTypes.LC Then
								settingValueText = cont.Selected.GetValue(cont.Selected.SelectedSettingIndex)
							ElseIf cont.IsCharacteristic Then
								settingValueText = cont.Selected.GetValue(cont.Selected.SelectedSettingIndex)
							Else
								settingValueText = cont.Selected.GetLabel(cont.Selected.SelectedSettingIndex, Settings)
							End If
							' With at least two LC settings, a numeric value of 1 or less is shown
							' as a multiplier. For example, "0.8" becomes "0.8x" and "current:" in
							' the label becomes "current setting:".
							If cont.Selected.SettingType = DeviceSetting.SettingTypes.LC AndAlso iCountGC >= 2 AndAlso settingValueText IsNot Nothing AndAlso settingValueText.Length > 0 AndAlso IsNumeric(settingValueText) AndAlso settingValueText <= 1 Then
								tmpSettingText = tmpSettingText.Replace("current:", "current setting:")
								settingValueText += "x"
							End If
							tmpSettingText += settingValueText
						End If
					End If
					' The curve name is added only for a non-line law (LTLaw > 0) on a container
					' offering more than one setting.
					If cont.Selected.SettingType = DeviceSetting.SettingTypes.LT AndAlso cont.Selected.LTLaw > 0 AndAlso cont.Settings.Count > 1 Then
						tmpSettingText += " Curve: " + LTLawName(cont.Selected.LTLaw)
					End If
					' The I²t flag is reported only for settings that have an I2T value; either
					' branch ends the entry with the separator.
					If cont.Selected.I2T > 0 Then
						Dim yE As String = "No"
						If cont.Selected.I2tEnabled Then
							yE = "Yes"
						End If
						tmpSettingText += " I" + ChrW(&HB2S) + "t Enabled: " + yE + br
					Else
						tmpSettingText += br
					End If
					tmpText += tmpSettingText
				End If
			End If
		Next
		' In one-line mode every entry ends with " | ", so the trailing separator is removed.
		If tmpText.EndsWith(" | ") Then
			tmpText = tmpText.Substring(0, tmpText.Length - 3)
		End If
		Return tmpText
	End Function


	Public Property MotorR As Double
		Get
			Return _MotorR
		End Get
		Set(value As Double)
			_MotorR = value
		End Set
	End Property
	Public Property Afd As Boolean
		Get
			Return _Afd
		End Get
		Set(value As Boolean)
			_Afd = value
		End Set
	End Property

	Public Property BiDir As Boolean
		Get
			' A fuse reports as bidirectional whatever was stored.
			Return (_BiDir OrElse DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse)
		End Get
		Set(value As Boolean)
			_BiDir = value
		End Set
	End Property

	Public Property EVRCD As Boolean
		Get
			Return _EVRCD
		End Get
		Set(value As Boolean)
			_EVRCD = value
		End Set
	End Property

	Public Property P5 As Boolean
		Get
			Return _P5
		End Get
		Set(value As Boolean)
			_P5 = value
		End Set
	End Property

	Public Property P3 As Boolean
		Get
			Return _P3
		End Get
		Set(value As Boolean)
			_P3 = value
		End Set
	End Property

	Public Property Reflex As Boolean
		Get
			Return _Reflex
		End Get
		Set(value As Boolean)
			_Reflex = value
		End Set
	End Property

	Public Property MLogic As DeviceType.MlogicType
		Get
			Return _MLogic
		End Get
		Set(value As DeviceType.MlogicType)
			_MLogic = value
		End Set
	End Property

	''' <summary>
	''' Computed once from the device's own Settings and then cached. A digital relay always counts
	''' as having earth fault; other devices count when any container is flagged. The result is
	''' false when the device has no settings.
	''' </summary>
	Public ReadOnly Property MCCBEarthFault As Boolean
		Get
			If _MCCBEarthFaultSet Then
				Return _MCCBEarthFault
			End If
			_MCCBEarthFault = False
			If Me.HasSettings AndAlso Me.Settings IsNot Nothing Then
				If DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso DeviceFamelyParent.DigitalRelay Then
					_MCCBEarthFault = True
				Else
					For Each x As DeviceSettingContainer In Me.Settings
						If x.MCCBEarthFault Then
							_MCCBEarthFault = True
							Exit For
						End If
					Next
				End If
			End If
			_MCCBEarthFaultSet = True
			Return _MCCBEarthFault
		End Get
	End Property
	''' <summary>
	''' Default indexed property: returns the I2tEnabled flag of the first GT setting in the given
	''' list, and false when MCCBEarthFault is false or no GT setting exists.
	''' </summary>
	Default Public ReadOnly Property MCCBEathFaultI2N_Enabled(_settings As List(Of DeviceSettingContainer)) As Boolean
		Get
			If Me.MCCBEarthFault Then
				For Each cont As DeviceSettingContainer In _settings
					If (cont.Selected.SettingType = DeviceSetting.SettingTypes.GT) Then
						Return cont.Selected.I2tEnabled
					End If
				Next
			End If
			Return False
		End Get
	End Property

	Public ReadOnly Property MCCBEathFaultIDN(_settings As List(Of DeviceSettingContainer)) As Double
		Get
			If Me.MCCBEarthFault Then
				If DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso DeviceFamelyParent.DigitalRelay Then
					' For a digital relay the value comes from getRelayEF_IDN, scaled by 1000 as
					' in the GC branch.
					Return getRelayEF_IDN(_settings) * 1000
				Else
					Dim i2t As Boolean = False
					Dim gc As Double
					Dim gcMoR As Boolean
					Dim gcABS As Boolean
					' If several GC settings exist the last one wins; any GT setting with an I2T
					' value turns on rating scaling.
					For Each cont As DeviceSettingContainer In _settings
						If cont.Selected.SettingType = DeviceSetting.SettingTypes.GC Then
							gc = cont.Selected.GetValue(-1) * 1000
							gcMoR = cont.Selected.GC_MultiplierOnRating
							gcABS = cont.Selected.GC_Absolute
						ElseIf cont.Selected.SettingType = DeviceSetting.SettingTypes.GT Then
							i2t = cont.Selected.I2T > 0
						End If
					Next
					' An absolute GC value takes precedence over scaling. Otherwise GT I²t or the
					' multiplier flag scales by Rating: for example, GetValue 0.2 with rating 400
					' gives 0.2×1000×400 = 80000.
					If gcABS Then
						Return gc
					ElseIf i2t OrElse gcMoR Then
						Return gc * Me.Rating
					Else
						Return gc
					End If
				End If
			End If
			Return 0
		End Get
	End Property

	''' <summary>
	''' Returns the value of the first GT setting in the given list, and 0 when there is no earth
	''' fault or no GT setting.
	''' </summary>
	Public ReadOnly Property MCCBEathFaultDelay(_settings As List(Of DeviceSettingContainer)) As Double
		Get
			If Me.MCCBEarthFault Then
				For Each cont As DeviceSettingContainer In _settings
					If (cont.Selected.SettingType = DeviceSetting.SettingTypes.GT) Then
						Return cont.Selected.GetValue(-1)
					End If
				Next
			End If
			Return 0
		End Get
	End Property

	Public ReadOnly Property IsDC As Boolean
		Get
			' Each link in the family, type and manufacturer chain is checked, so a partly loaded
			' device reports false instead of failing.
			If DeviceFamelyParent IsNot Nothing _
				AndAlso DeviceFamelyParent.DeviceType IsNot Nothing _
				AndAlso DeviceFamelyParent.DeviceType.DeviceFamelyManufacure IsNot Nothing Then
				Return DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.DC
			End If
			Return False
		End Get

	End Property
	Public ReadOnly Property IsHV As Boolean
		Get
			' Uses the same guarded chain as IsDC and reads the HV flag instead.
			If DeviceFamelyParent IsNot Nothing _
			  AndAlso DeviceFamelyParent.DeviceType IsNot Nothing _
			  AndAlso DeviceFamelyParent.DeviceType.DeviceFamelyManufacure IsNot Nothing Then
				Return DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.HV
			End If
			Return False
		End Get
	End Property

End Class
