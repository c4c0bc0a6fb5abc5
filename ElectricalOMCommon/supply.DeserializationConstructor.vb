' Rebuilds a supply tree node from a SerializationInfo bag during deserialization. The base
' TreeNode constructor restores inherited state first. The loop then walks every stored entry,
' copies each recognised key into its field or property and ignores names it does not recognise.
' After the loop, defaults are filled for values that were absent or zero in the stream, the
' stored inrush decay flag is reconciled through db.InrushDecayLoaded, and the EAC and HV
' protection setting lists are re-linked to their DeviceIn objects. Those fix-ups read several
' values at once that may arrive in any order, so they must stay after the loop.
Imports System.Runtime.Serialization

Partial Public Class supply
    Inherits Tree.TreeNode

    ''' <summary>
    ''' Deserialization constructor the formatter calls with the stored entries. Any member whose
    ''' key is missing from the stream keeps the value it was given when the object was created,
    ''' because nothing here assigns it.
    ''' </summary>
    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        ' The base class reads its own entries from the same info first. The enumeration below
        ' also sees those entries, but only acts on the names it matches.
        MyBase.New(info, context)
        ' Becomes True only when the "CumInD" entry is present. After the loop it is passed to
        ' db.InrushDecayLoaded with the loaded inrush values, so that call knows whether
        ' CumulativeInrushDecay came from the stream or is still its initial value.
        Dim propertiesMarksLoaded As Boolean = False
        ' Records whether "_SplitLoadForParallelSources" was stored. If it was not, that field is
        ' forced to True after the loop. A stored False therefore survives, but an absent key does
        ' not leave the field at its initial value.
        Dim split_done As Boolean = False
        ' Enumerating the entries, rather than calling GetValue for each expected name, lets the
        ' stream omit any key. GetValue throws for a name that is not present, but here it is only
        ' called for names the enumerator has just produced.
        Dim enumerator As SerializationInfoEnumerator = info.GetEnumerator()
        Do While enumerator.MoveNext()
            ' Only the entry's Name is used. The value is fetched again through info.GetValue with
            ' an explicit type, which converts the stored object to that type before it is
            ' assigned.
            Dim hashEntry As SerializationEntry = enumerator.Current
            ' Each branch handles one key. Keys must stay spelled exactly as written here, because
            ' they must match the names used when the object was serialized. Several keys differ
            ' from the member they fill, for example "ssp" fills _SplitPhase and "CumIn" fills
            ' CumulativeInrush.
            If hashEntry.Name = "SinglePhaseType" Then
                ' GetValue returns Object, and the assignment relies on implicit conversion.
                ' Members without a leading underscore are assigned through Me, so any setter they
                ' have runs at this point, possibly before other entries have been read.
                Me.SinglePhaseType = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "ssp" Then
                ' The short key "ssp" is written straight to the backing field _SplitPhase,
                ' bypassing any property logic.
                _SplitPhase = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "UseEACProtection" Then
                UseEACProtection = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "CumIn" Then
                ' "CumIn", "CumInK" and "CumInD" are short keys for the three cumulative inrush
                ' members. Their values are combined after the loop.
                CumulativeInrush = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "CumInK" Then
                CumulativeInrushKinds = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "CumInD" Then
                CumulativeInrushDecay = info.GetValue(hashEntry.Name, GetType(Boolean))
                ' This is the only place the marker is set, so a stream without "CumInD" leaves it
                ' False.
                propertiesMarksLoaded = True
            ElseIf hashEntry.Name = "TxDm" Then
                ' The "TxDm…" keys map one-to-one onto the TxDamage members, with suffixes S, D, P
                ' and F selecting which member is filled.
                TxDamage = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "TxDmS" Then
                TxDamageStd = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "TxDmD" Then
                TxDamageDry = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "TxDmP" Then
                TxDamagePrimStar = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "TxDmF" Then
                TxDamageFreq = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "_EACProtectionID" Then
                ' The protection device identifier is stored as a string in the backing field.
                _EACProtectionID = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "EACdeviceSettings" Then
                ' Each container deserialized here does not yet point to a DeviceIn. Its _din
                ' link, and the link on each of its settings, are restored after the loop, and
                ' only when UseEACProtection is True.
                Me.EACdeviceSettings = info.GetValue(hashEntry.Name, GetType(List(Of DeviceIn.DeviceSettingContainer)))
            ElseIf hashEntry.Name = "EACProtectionDevicePoles" Then
                EACProtectionDevicePoles = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "HVRatingPercent" Then
                HVRatingPercent = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "UseHVProtection" Then
                ' The key "UseHVProtection" fills the field _UseHVProtection. The check after the
                ' loop reads the UseHVProtection property instead.
                _UseHVProtection = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_HVProtectionID" Then
                _HVProtectionID = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "HVdeviceSettings" Then
                ' The HV list is treated like the EAC list: its containers are re-linked to the HV
                ' DeviceIn after the loop.
                Me.HVdeviceSettings = info.GetValue(hashEntry.Name, GetType(List(Of DeviceIn.DeviceSettingContainer)))
            ElseIf hashEntry.Name = "HVProtectionDevicePoles" Then
                HVProtectionDevicePoles = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "CableSelectionMeterTail" Then
                ' A whole CableSelection object is restored from the stream. The key
                ' "CableSelectionEartingConductor" below must keep its spelling.
                Me.CableSelectionMeterTail = info.GetValue(hashEntry.Name, GetType(CableSelection))
            ElseIf hashEntry.Name = "CableSelectionEartingConductor" Then
                Me.CableSelectionEartingConductor = info.GetValue(hashEntry.Name, GetType(CableSelection))

            ElseIf hashEntry.Name = "PremisesSettings" Then
                Me.PremisesSettings = info.GetValue(hashEntry.Name, GetType(PremisesSettings))
            ElseIf hashEntry.Name = "type" Then
                ' The key "type" is written to the field _type.
                Me._type = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "pf1" Then
                Me.pf1 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "pf2" Then
                Me.pf2 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "supply_count" Then
                Me.supply_count = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "velrotec_index" Then
                Me.velrotec_index = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "_description" Then
                Me._description = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "systima_paroxis_index" Then
                Me.systima_paroxis_index = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "imax1" Then
                ' The keys "imax1" and "imax2" fill the fields _imax1 and _imax2.
                Me._imax1 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "imax2" Then
                Me._imax2 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "max_valtage_drop" Then
                ' The key "max_valtage_drop" and the field _max_valtage_drop must keep this
                ' spelling to match stored data.
                Me._max_valtage_drop = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "kind" Then
                ' kind is read as UInteger, unlike most of the integer values here, which are read
                ' as Integer.
                Me.kind = info.GetValue(hashEntry.Name, GetType(UInteger))
            ElseIf hashEntry.Name = "BondingConductor_CSA" Then
                Me.BondingConductor_CSA = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "TransformerKVA" Then
                ' TransformerKVA is also the fallback for _LoadKVA after the loop, which is why
                ' that fallback cannot run until every entry has been seen.
                Me.TransformerKVA = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "SystemDetail" Then
                Me.SystemDetail = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "SystemDetailTTelectrode" Then
                Me.SystemDetailTTelectrode = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "SystemDetailTTelectrodeDescription" Then
                Me.SystemDetailTTelectrodeDescription = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "SystemDetailTTground" Then
                Me.SystemDetailTTground = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "SystemDetailTTgroundDescription" Then
                Me.SystemDetailTTgroundDescription = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "SystemetailTTLength" Then
                ' Both the key "SystemetailTTLength" and the member use this spelling, so renaming
                ' either one breaks loading of existing data.
                Me.SystemetailTTLength = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "SystemDetailTTDiameter" Then
                Me.SystemDetailTTDiameter = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "SystemDetailTTDepth" Then
                Me.SystemDetailTTDepth = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "Re_circuit" Then
                Me.Re_circuit = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "Xe_circuit" Then
                Me.Xe_circuit = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "Re_earth" Then
                Me.Re_earth = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "Xe_earth" Then
                Me.Xe_earth = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "Ra" Then
                Me.Ra = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "Xa" Then
                Me.Xa = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "earthingConductorR" Then
                Me.earthingConductorR = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "earthingConductorX" Then
                Me.earthingConductorX = info.GetValue(hashEntry.Name, GetType(Double))

            ElseIf hashEntry.Name = "EASetup" Then
                ' The key "EASetup" fills the field _EASetup with an EarthResistanceSetup object.
                Me._EASetup = info.GetValue(hashEntry.Name, GetType(EarthResistanceSetup))

            ElseIf hashEntry.Name = "cable_length" Then
                ' cable_length is read as Integer, while the other lengths in this constructor are
                ' read as Double.
                Me.cable_length = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "cable_description" Then
                Me.cable_description = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "VELROTEC_supply_method_index" Then
                ' The key "VELROTEC_supply_method_index" fills the field
                ' _VELROTEC_supply_method_index, while the description key fills its member
                ' through Me.
                Me._VELROTEC_supply_method_index = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "VELROTEC_supply_method_description" Then
                Me.VELROTEC_supply_method_description = info.GetValue(hashEntry.Name, GetType(String))

            ElseIf hashEntry.Name = "BackUpKA" Then
                Me.BackUpKA = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "useInDescriminationCheck" Then
                Me.useInDescriminationCheck = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "GeneratorImpedance" Then
                ' GeneratorImpedance is also used after the loop as the fallback when
                ' GeneratorImpedanceSubTr is zero.
                Me.GeneratorImpedance = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "GeneratorImpedanceZeroSequence" Then
                Me.GeneratorImpedanceZeroSequence = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "GeneratorImpedanceSubTr" Then
                Me.GeneratorImpedanceSubTr = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "useMeterTails" Then
                ' The meter tail members come in pairs, with suffix 1 and suffix 2, and each has
                ' its own key.
                Me.useMeterTails = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "meterTailsCable1Code" Then
                Me.meterTailsCable1Code = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "meterTailsCable2Code" Then
                Me.meterTailsCable2Code = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "meterTailsLength1" Then
                Me.meterTailsLength1 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsLength2" Then
                Me.meterTailsLength2 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsMethod1" Then
                Me.meterTailsMethod1 = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "meterTailsMethod2" Then
                Me.meterTailsMethod2 = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "meterTailsS1" Then
                Me.meterTailsS1 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsS2" Then
                Me.meterTailsS2 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsR1" Then
                Me.meterTailsR1 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsX1" Then
                Me.meterTailsX1 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsR2" Then
                Me.meterTailsR2 = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsX2" Then
                Me.meterTailsX2 = info.GetValue(hashEntry.Name, GetType(Double))

            ElseIf hashEntry.Name = "meterTailsR1_1Ph" Then
                ' The "_1Ph" keys carry separate resistance and reactance values alongside the
                ' plain meter tail R and X keys.
                Me.meterTailsR1_1Ph = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsX1_1Ph" Then
                Me.meterTailsX1_1Ph = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsR2_1Ph" Then
                Me.meterTailsR2_1Ph = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "meterTailsX2_1Ph" Then
                Me.meterTailsX2_1Ph = info.GetValue(hashEntry.Name, GetType(Double))

            ElseIf hashEntry.Name = "usemeterTails2" Then
                Me.usemeterTails2 = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "AirGround" Then
                Me.AirGround = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "VoltsPhase" Then
                Me.VoltsPhase = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "useBondingConductor" Then
                Me.useBondingConductor = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "IpLimited" Then
                Me.IpLimited = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "IpnLimited" Then
                Me.IpnLimited = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "useEarthingConductor" Then
                Me.useEarthingConductor = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "VoltDropSetting" Then
                Me.VoltDropSetting = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "Frequency" Then
                Me.Frequency = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "Key" Then
                ' The Key member is restored from an entry that is itself named "Key".
                Me.Key = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "_SupplySymbolName" Then
                Me._SupplySymbolName = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "TN_type" Then
                ' The key "TN_type" fills the member TN_Type, which differs only in letter case.
                Me.TN_Type = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "PrimaryVoltage" Then
                Me.PrimaryVoltage = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "PrimaryMVA" Then
                Me.PrimaryMVA = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "ParallelSources" Then
                ' Each entry in this list is a nested supply, which is rebuilt by this same
                ' constructor. Objects handed back by GetValue during deserialization may not have
                ' finished their own restoration yet, so nothing in this loop reads their
                ' contents.
                Me._ParallelSources = info.GetValue(hashEntry.Name, GetType(List(Of supply)))
            ElseIf hashEntry.Name = "_TransformerDC" Then
                Me._TransformerDC = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_using_special_device_one" Then
                ' The four special device flags are stored under their field names and written
                ' directly to the fields.
                Me._using_special_device_one = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_using_special_device_two" Then
                Me._using_special_device_two = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_using_special_device_three" Then
                Me._using_special_device_three = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_using_special_device_four" Then
                Me._using_special_device_four = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_DC_Ikm" Then
                Me._DC_Ikm = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "_ITSystem" Then
                Me._ITSystem = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_ParallelProtection" Then
                ' _ParallelProtection is read as Integer and its derating as Double.
                Me._ParallelProtection = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "_ParallelProtectionDerating" Then
                Me._ParallelProtectionDerating = info.GetValue(hashEntry.Name, GetType(Double))

            ElseIf hashEntry.Name = "MobileInspectionItems" Then
                ' A dictionary of lists is restored in one call, with the keys and nested
                ' InspectedItem objects rebuilt by the formatter.
                Me.MobileInspectionItems = info.GetValue(hashEntry.Name, GetType(Dictionary(Of String, List(Of InspectedItem))))
            ElseIf hashEntry.Name = "MobileObservations" Then
                Me.MobileObservations = info.GetValue(hashEntry.Name, GetType(List(Of DBObservation)))
            ElseIf hashEntry.Name = "MobileLimitations" Then
                Me.MobileLimitations = info.GetValue(hashEntry.Name, GetType(List(Of Limitation)))
            ElseIf hashEntry.Name = "UseTableForEarthCheck" Then
                Me.UseTableForEarthCheck = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "UseCurrentLimitingHVProtection" Then
                Me.UseCurrentLimitingHVProtection = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "UseCurrentLimitngEACProtection" Then
                ' The key "UseCurrentLimitngEACProtection" and its member must keep this spelling
                ' to match stored data.
                Me.UseCurrentLimitngEACProtection = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "UseCT" Then
                Me.UseCT = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "CTR_Primary" Then
                ' The CT ratio primary and secondary values are read as Integer, while the CT_VA,
                ' CT_Rct, CT_Rb and CT_Ek values are read as Double.
                Me.CTR_Primary = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "CTR_Secondary" Then
                Me.CTR_Secondary = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "CT_ALF" Then
                Me.CT_ALF = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "CT_Check" Then
                Me.CT_Check = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "CT_Class" Then
                Me.CT_Class = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "CT_VA" Then
                Me.CT_VA = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "CT_Rct" Then
                Me.CT_Rct = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "CT_Rb" Then
                Me.CT_Rb = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "CT_Ek" Then
                Me.CT_Ek = info.GetValue(hashEntry.Name, GetType(Double))

            ElseIf hashEntry.Name = "UseMVCable" Then
                Me.UseMVCable = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "MVCableID" Then
                Me.MVCableID = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "MVCableInstallationMethod" Then
                Me.MVCableInstallationMethod = info.GetValue(hashEntry.Name, GetType(Integer))

            ElseIf hashEntry.Name = "MVCableSize" Then
                Me.MVCableSize = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "MVCableLength" Then
                Me.MVCableLength = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "MVCableParallel" Then
                Me.MVCableParallel = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "MVUseArcFlash" Then
                Me.MVUseArcFlash = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "ArcCalcMV" Then
                ' The ArcCalc object is stored without a usable reference back to this supply, so
                ' one is assigned as soon as the object is obtained.
                Me._ArcCalcMV = info.GetValue(hashEntry.Name, GetType(ArcCalc))
                ' The null check covers an entry whose stored value is Nothing. If the key is
                ' absent altogether, this line never runs and _ArcCalcMV keeps its initial value.
                If Me._ArcCalcMV IsNot Nothing Then Me._ArcCalcMV.supply = Me

            ElseIf hashEntry.Name = "OverloadByMainIncomer" Then
                Me.OverloadByMainIncomer = info.GetValue(hashEntry.Name, GetType(Boolean))

            ElseIf hashEntry.Name = "MVIsc" Then
                Me.MVIsc = info.GetValue(hashEntry.Name, GetType(Double))

            ElseIf hashEntry.Name = "_HideSupplyDetails" Then
                ' The _HideSupply… flags are each stored under their own field name and written
                ' directly to those fields.
                Me._HideSupplyDetails = info.GetValue(hashEntry.Name, GetType(Boolean))

            ElseIf hashEntry.Name = "SupplyConnection" Then
                Me.SupplyConnection = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "ParallelNonIndenticalSources" Then
                ' The key "ParallelNonIndenticalSources" and its field must keep this spelling.
                ' Like ParallelSources, the list holds nested supply objects.
                Me._ParallelNonIndenticalSources = info.GetValue(hashEntry.Name, GetType(List(Of supply)))
            ElseIf hashEntry.Name = "VoltageRegulationSetting" Then
                Me.VoltageRegulationSetting = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "_max_valtage_drop_lights" Then
                Me._max_valtage_drop_lights = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "_BateryIsc" Then
                ' The key "_BateryIsc" fills the field of type BateryIsc, and both keep that
                ' spelling.
                Me._BateryIsc = info.GetValue(hashEntry.Name, GetType(BateryIsc))
            ElseIf hashEntry.Name = "NotesForEarthing" Then
                Me.NotesForEarthing = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "_HideSupplyPhaseFault" Then
                Me._HideSupplyPhaseFault = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_HideSupplyEarthingSystem" Then
                Me._HideSupplyEarthingSystem = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_HideSupplyVoltage" Then
                Me._HideSupplyVoltage = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_HideSupplyRating" Then
                Me._HideSupplyRating = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_HideSupplyEarthFault" Then
                Me._HideSupplyEarthFault = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_HideSupplyZe" Then
                Me._HideSupplyZe = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_SplitLoadForParallelSources" Then
                Me._SplitLoadForParallelSources = info.GetValue(hashEntry.Name, GetType(Boolean))
                ' Marks the split flag as present in the stream, so the default applied after the
                ' loop is skipped.
                split_done = True
            ElseIf hashEntry.Name = "VRiseLimit" Then
                Me.VRiseLimit = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "BESSSupportsPeak" Then
                Me.BESSSupportsPeak = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "_GMP" Then
                ' _GMP is restored as a single CurvePoint object.
                Me._GMP = info.GetValue(hashEntry.Name, GetType(CurvePoint))
            ElseIf hashEntry.Name = "Prosumer" Then
                Me.Prosumer = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "Ztol" Then
                Me.Ztol = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "_PartNo" Then
                Me._PartNo = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "_BoqDesc" Then
                Me._BoqDesc = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "imax1n" Then
                ' The key "imax1n" fills the field _imax1n, following the imax1 and imax2 pattern.
                Me._imax1n = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "pf1n" Then
                Me.pf1n = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "Rpn_circuit" Then
                Me.Rpn_circuit = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "Xpn_circuit" Then
                Me.Xpn_circuit = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "SimplifiedFaults" Then
                Me.SimplifiedFaults = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "TxZeroSeq" Then
                Me.TxZeroSeq = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "SortIndex" Then
                ' SortIndex is read as Integer.
                Me.SortIndex = info.GetValue(hashEntry.Name, GetType(Integer))

            ElseIf hashEntry.Name = "Rvt_FI_Id" Then
                Me.Rvt_FI_Id = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "InrushMult" Then
                Me.InrushMult = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "InrushDuration" Then
                Me.InrushDuration = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "BondingEl" Then
                Me.BondingEl = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "_EqTag" Then
                Me._EqTag = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "_EqTagColor" Then
                Me._EqTagColor = info.GetValue(hashEntry.Name, GetType(Integer))
            ElseIf hashEntry.Name = "_LoadKVA" Then
                ' A stored zero here is treated the same as a missing value by the fallback after
                ' the loop.
                Me._LoadKVA = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "TxClass" Then
                Me.TxClass = info.GetValue(hashEntry.Name, GetType(String))
            ElseIf hashEntry.Name = "OpSeqFault" Then
                Me.OpSeqFault = info.GetValue(hashEntry.Name, GetType(Double))

            ElseIf hashEntry.Name = "OpSeqFaultHV" Then
                Me.OpSeqFaultHV = info.GetValue(hashEntry.Name, GetType(Double))
            ElseIf hashEntry.Name = "SelMarks" Then
                ' SelMarks is restored as a whole SelectivityMarks object.
                Me.SelMarks = info.GetValue(hashEntry.Name, GetType(SelectivityMarks))
            ElseIf hashEntry.Name = "Reg411_3_1_2" Then
                Me.Reg411_3_1_2 = info.GetValue(hashEntry.Name, GetType(Boolean))
            ElseIf hashEntry.Name = "TNCStype" Then
                ' Keys not matched by any branch, including those handled by the base constructor,
                ' fall through the chain without effect.
                Me.TNCStype = info.GetValue(hashEntry.Name, GetType(Integer))

            End If
        Loop

        ' This reconciliation runs after the loop because "CumIn" and "CumInD" may arrive in any
        ' order. It receives the cumulative inrush flag, the decay value as loaded, and whether
        ' that value was actually stored, and it writes back the final decay flag.
        Me.CumulativeInrushDecay = db.InrushDecayLoaded(Me.CumulativeInrush, Me.CumulativeInrushDecay, propertiesMarksLoaded)

        ' The fallback runs when the load kVA is zero, either because it was stored as zero or
        ' because its key was absent. For example, a stream without "_LoadKVA" but with
        ' TransformerKVA 500 ends with _LoadKVA 500. If both values are zero, the result stays
        ' zero.
        If _LoadKVA = 0 Then
            _LoadKVA = TransformerKVA
        End If

        ' The sub-transient generator impedance falls back to the plain generator impedance. For
        ' example, if GeneratorImpedanceSubTr is 0 and GeneratorImpedance is 0.2, both end up at
        ' 0.2. A stored non-zero value is kept.
        If GeneratorImpedanceSubTr = 0 Then
            GeneratorImpedanceSubTr = GeneratorImpedance
        End If

        ' If the key was absent, the field becomes True. If the key was present, whatever was
        ' stored, including False, is left alone.
        If Not split_done Then Me._SplitLoadForParallelSources = True

        ' The EAC setting containers are re-linked only when EAC protection is enabled. With the
        ' flag off, the loaded containers and their settings keep no DeviceIn reference.
        If Me.UseEACProtection Then

            ' The DeviceIn is fetched once and then shared by every container and every setting in
            ' the list.
            Dim din As DeviceIn = Me.EACProtectionDeviceIn
            ' The list is Nothing here when the stream had no "EACdeviceSettings" entry and the
            ' member has no initial value, so the loop is skipped in that case.
            If Me.EACdeviceSettings IsNot Nothing Then
                For Each dsetCont As DeviceIn.DeviceSettingContainer In Me.EACdeviceSettings
                    ' Each container gets the same DeviceIn, and the inner loop then pushes that
                    ' same reference down to each of its settings.
                    dsetCont._din = din

                    For Each dset In dsetCont.Settings
                        ' The type of dset is inferred from the Settings collection. Each setting
                        ' ends up pointing at the same DeviceIn as its container.
                        dset._DeviceIn = din
                    Next
                Next
            End If
        End If

        ' The HV block mirrors the EAC block. It reads the property UseHVProtection, while the
        ' loop loaded the field _UseHVProtection.
        If Me.UseHVProtection Then

            ' The HV DeviceIn is obtained once and assigned to every HV container and setting
            ' below.
            Dim din As DeviceIn = Me.HVProtectionDeviceIn
            ' A missing "HVdeviceSettings" entry leaves the list as it was initialised, and the
            ' loop is skipped if that is Nothing.
            If Me.HVdeviceSettings IsNot Nothing Then
                For Each dsetCont As DeviceIn.DeviceSettingContainer In Me.HVdeviceSettings
                    ' Each container is linked back to the HV DeviceIn before its settings are
                    ' linked.
                    dsetCont._din = din

                    For Each dset In dsetCont.Settings
                        ' Every setting in every HV container ends up pointing at the same HV
                        ' DeviceIn.
                        dset._DeviceIn = din
                    Next
                Next
            End If
        End If

    End Sub

End Class
