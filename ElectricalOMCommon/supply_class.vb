Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.db
Imports ElectricalOMCommon.Tree

Partial Public Class supply
    Inherits TreeNode
    Implements ISerializable


#Region "Mirror"


    ''' <summary>
    ''' Fills this node from cp, which must really be a supply, or the DirectCast throws
    ''' InvalidCastException. The base copy runs first, so any member set both there and here ends
    ''' with the value assigned below.
    ''' </summary>
    Public Overrides Sub _mirror(ByVal cp As TreeNode)
        MyBase._mirror(cp)
        Dim cp2 = DirectCast(cp, supply)
        ' The identity is not copied: Key comes from a fresh getGUID call and Name is built from
        ' it ("Supply_" followed by the new key), while Text is still taken from cp. The mirror
        ' therefore shows the same caption under a different key and name.
        Key = getGUID(False)
        Name = "Supply_" & Key
        Text = cp.Text

        _SupplySymbolName = cp2._SupplySymbolName
        UseEACProtection = cp2.UseEACProtection
        CumulativeInrush = cp2.CumulativeInrush
        CumulativeInrushKinds = cp2.CumulativeInrushKinds
        CumulativeInrushDecay = cp2.CumulativeInrushDecay

        TxDamage = cp2.TxDamage
        TxDamageStd = cp2.TxDamageStd
        TxDamageDry = cp2.TxDamageDry
        TxDamagePrimStar = cp2.TxDamagePrimStar
        TxDamageFreq = cp2.TxDamageFreq

        _UseHVProtection = cp2._UseHVProtection
        UseCurrentLimitngEACProtection = cp2.UseCurrentLimitngEACProtection
        UseCurrentLimitingHVProtection = cp2.UseCurrentLimitingHVProtection

        ' The Nothing checks keep Clone from being called on a missing value. String.Clone returns
        ' the same string instance typed as Object, so CStr turns it back into a String.
        If cp2._EACProtectionID IsNot Nothing Then _EACProtectionID = CStr(cp2._EACProtectionID.Clone())
        If cp2._HVProtectionID IsNot Nothing Then _HVProtectionID = CStr(cp2._HVProtectionID.Clone())

        ' These four time-ampere curve fields are cleared rather than copied, so the mirror starts
        ' with none of them whatever the source held.
        _BackUpTimeAmperesCurve = Nothing
        _BackUpTimeAmperesCurveEarth = Nothing
        _HVTimeAmperesCurve = Nothing
        _HVTimeAmperesCurveEarth = Nothing
        ' The EAC and HV settings are not taken from cp2 directly. Each is assigned the result of
        ' DeviceIn.CopySettings, given the source's device-in value, its settings and False.
        EACdeviceSettings = DeviceIn.CopySettings(cp2.EACProtectionDeviceIn, cp2.EACdeviceSettings, False)
        EACProtectionDevicePoles = cp2.EACProtectionDevicePoles
        HVRatingPercent = cp2.HVRatingPercent
        HVdeviceSettings = DeviceIn.CopySettings(cp2.HVProtectionDeviceIn, cp2.HVdeviceSettings, False)
        HVProtectionDevicePoles = cp2.HVProtectionDevicePoles
        ' Pattern used for most reference members below: when the source member is Nothing, no
        ' assignment happens, so this node keeps whatever value it already had instead of being
        ' reset to Nothing.
        If cp2.CableSelectionMeterTail IsNot Nothing Then CableSelectionMeterTail = cp2.CableSelectionMeterTail.Clone()
        If cp2.CableSelectionEartingConductor IsNot Nothing Then CableSelectionEartingConductor = cp2.CableSelectionEartingConductor.Clone()
        If cp2.PremisesSettings IsNot Nothing Then Me.PremisesSettings = cp2.PremisesSettings.Clone()
        type = cp2.type
        SinglePhaseType = cp2.SinglePhaseType
        _SplitPhase = cp2._SplitPhase
        pf1 = cp2.pf1
        pf1n = cp2.pf1n
        pf2 = cp2.pf2
        supply_count = cp2.supply_count
        velrotec_index = cp2.velrotec_index
        If cp2._description IsNot Nothing Then _description = cp2._description.Clone()
        systima_paroxis_index = cp2.systima_paroxis_index

        _imax1 = cp2._imax1
        _imax1n = cp2._imax1n
        _imax2 = cp2._imax2
        _max_valtage_drop = cp2._max_valtage_drop
        _max_valtage_drop_lights = cp2._max_valtage_drop_lights
        kind = cp2.kind

        BondingConductor_CSA = cp2.BondingConductor_CSA
        TransformerKVA = cp2.TransformerKVA
        TxClass = cp2.TxClass
        _LoadKVA = cp2._LoadKVA
        SystemDetail = cp2.SystemDetail
        SystemDetailTTelectrode = cp2.SystemDetailTTelectrode
        If cp2.SystemDetailTTelectrodeDescription IsNot Nothing Then SystemDetailTTelectrodeDescription = cp2.SystemDetailTTelectrodeDescription.Clone()
        SystemDetailTTground = cp2.SystemDetailTTground
        If cp2.SystemDetailTTgroundDescription IsNot Nothing Then SystemDetailTTgroundDescription = cp2.SystemDetailTTgroundDescription.Clone()
        SystemetailTTLength = cp2.SystemetailTTLength

        SystemDetailTTDiameter = cp2.SystemDetailTTDiameter
        SystemDetailTTDepth = cp2.SystemDetailTTDepth
        Re_circuit = cp2.Re_circuit
        Rpn_circuit = cp2.Rpn_circuit
        Xe_circuit = cp2.Xe_circuit
        Xpn_circuit = cp2.Xpn_circuit
        Re_earth = cp2.Re_earth
        Xe_earth = cp2.Xe_earth
        Ra = cp2.Ra
        Xa = cp2.Xa
        earthingConductorR = cp2.earthingConductorR
        earthingConductorX = cp2.earthingConductorX

        If cp2._EASetup IsNot Nothing Then _EASetup = cp2._EASetup.Clone()
        cable_length = cp2.cable_length
        If cp2.cable_description IsNot Nothing Then cable_description = cp2.cable_description.Clone()
        ' The field is filled from the source's property, while the description beside it is
        ' cloned only when present.
        _VELROTEC_supply_method_index = cp2.VELROTEC_supply_method_index
        If cp2.VELROTEC_supply_method_description IsNot Nothing Then VELROTEC_supply_method_description = cp2.VELROTEC_supply_method_description.Clone()
        OverloadByMainIncomer = cp2.OverloadByMainIncomer
        BackUpKA = cp2.BackUpKA
        useInDescriminationCheck = cp2.useInDescriminationCheck
        GeneratorImpedance = cp2.GeneratorImpedance
        GeneratorImpedanceZeroSequence = cp2.GeneratorImpedanceZeroSequence
        GeneratorImpedanceSubTr = cp2.GeneratorImpedanceSubTr
        TxZeroSeq = cp2.TxZeroSeq
        useMeterTails = cp2.useMeterTails
        If cp2.meterTailsCable1Code IsNot Nothing Then meterTailsCable1Code = cp2.meterTailsCable1Code.Clone()
        If cp2.meterTailsCable2Code IsNot Nothing Then meterTailsCable2Code = cp2.meterTailsCable2Code.Clone()
        meterTailsLength1 = cp2.meterTailsLength1
        meterTailsLength2 = cp2.meterTailsLength2
        If cp2.meterTailsMethod1 IsNot Nothing Then meterTailsMethod1 = cp2.meterTailsMethod1.Clone()
        If cp2.meterTailsMethod2 IsNot Nothing Then meterTailsMethod2 = cp2.meterTailsMethod2.Clone()
        meterTailsS1 = cp2.meterTailsS1
        meterTailsS2 = cp2.meterTailsS2
        meterTailsR1 = cp2.meterTailsR1
        meterTailsX1 = cp2.meterTailsX1
        meterTailsR2 = cp2.meterTailsR2
        meterTailsX2 = cp2.meterTailsX2
        meterTailsR1_1Ph = cp2.meterTailsR1_1Ph
        meterTailsX1_1Ph = cp2.meterTailsX1_1Ph
        meterTailsR2_1Ph = cp2.meterTailsR2_1Ph
        meterTailsX2_1Ph = cp2.meterTailsX2_1Ph

        usemeterTails2 = cp2.usemeterTails2

        AirGround = cp2.AirGround
        VoltsPhase = cp2.VoltsPhase

        useBondingConductor = cp2.useBondingConductor
        IpLimited = cp2.IpLimited
        IpnLimited = cp2.IpnLimited
        useEarthingConductor = cp2.useEarthingConductor
        PrimaryVoltage = cp2.PrimaryVoltage
        PrimaryMVA = cp2.PrimaryMVA
        VoltDropSetting = cp2.VoltDropSetting
        Frequency = cp2.Frequency
        TN_Type = cp2.TN_Type
        _TransformerDC = cp2._TransformerDC
        _using_special_device_one = cp2._using_special_device_one
        _using_special_device_two = cp2._using_special_device_two
        _using_special_device_three = cp2._using_special_device_three
        _using_special_device_four = cp2._using_special_device_four
        _DC_Ikm = cp2._DC_Ikm

        _ITSystem = cp2._ITSystem
        _ParallelProtection = cp2._ParallelProtection
        _ParallelProtectionDerating = cp2._ParallelProtectionDerating

        UseCT = cp2.UseCT
        CTR_Primary = cp2.CTR_Primary
        CTR_Secondary = cp2.CTR_Secondary
        CT_ALF = cp2.CT_ALF
        CT_Check = cp2.CT_Check
        CT_Class = cp2.CT_Class
        CT_VA = cp2.CT_VA
        CT_Rct = cp2.CT_Rct
        CT_Rb = cp2.CT_Rb
        CT_Ek = cp2.CT_Ek

        UseMVCable = cp2.UseMVCable
        MVCableID = cp2.MVCableID
        MVCableSize = cp2.MVCableSize
        MVCableInstallationMethod = cp2.MVCableInstallationMethod
        mvcablelength = cp2.MVCableLength
        mvcableparallel = cp2.MVCableParallel
        MVUseArcFlash = cp2.MVUseArcFlash
        ' The arc-flash object is read through cp2's ArcCalcMV property, and its Clone is given
        ' Me, the node being filled. The result is stored straight into the _ArcCalcMV field.
        If cp2.ArcCalcMV IsNot Nothing Then _ArcCalcMV = cp2.ArcCalcMV.Clone(Me)

        ' The dictionary is rebuilt key by key with new lists, and each InspectedItem is cloned
        ' individually. For example, a source holding {"A": [i1, i2]} gives a new dictionary {"A":
        ' [i1.Clone(), i2.Clone()]}, so adding to or removing from a list here does not touch
        ' cp2's lists.
        If cp2.MobileInspectionItems IsNot Nothing Then
            MobileInspectionItems = New Dictionary(Of String, List(Of InspectedItem))

            For Each key2 In cp2.MobileInspectionItems.Keys
                MobileInspectionItems.Add(key2, New List(Of InspectedItem))
                For Each item In cp2.MobileInspectionItems(key2)
                    MobileInspectionItems(key2).Add(item.Clone())
                Next
            Next

        End If

        ' Observations and limitations are copied the same way: a new list, with each element's
        ' Clone called with Nothing as its argument. A source list that is Nothing leaves this
        ' node's list as it was.
        If cp2.MobileObservations IsNot Nothing Then
            MobileObservations = New List(Of DBObservation)
            For Each mobileObservation In cp2.MobileObservations
                MobileObservations.Add(mobileObservation.Clone(Nothing))
            Next
        End If

        If cp2.MobileLimitations IsNot Nothing Then
            MobileLimitations = New List(Of Limitation)
            For Each mobileLimitation In cp2.MobileLimitations
                MobileLimitations.Add(mobileLimitation.Clone(Nothing))
            Next
        End If

        UseTableForEarthCheck = cp2.UseTableForEarthCheck

        MVIsc = cp2.MVIsc
        _HideSupplyDetails = cp2.HideSupplyDetails
        SupplyConnection = cp2.SupplyConnection
        VoltageRegulationSetting = cp2.VoltageRegulationSetting
        If cp2._BateryIsc IsNot Nothing Then _BateryIsc = cp2._BateryIsc.Clone()
        NotesForEarthing = cp2.NotesForEarthing

        _HideSupplyPhaseFault = cp2._HideSupplyPhaseFault
        _HideSupplyVoltage = cp2._HideSupplyVoltage
        _HideSupplyRating = cp2._HideSupplyRating
        _HideSupplyEarthFault = cp2._HideSupplyEarthFault
        _HideSupplyZe = cp2._HideSupplyZe
        _HideSupplyEarthingSystem = cp2._HideSupplyEarthingSystem
        _SplitLoadForParallelSources = cp2._SplitLoadForParallelSources

        VRiseLimit = cp2.VRiseLimit
        BESSSupportsPeak = cp2.BESSSupportsPeak
        ' Unlike the guarded clones above, _GMP is explicitly set to Nothing when the source has
        ' none, so a previous value on this node does not survive the mirror.
        If cp2._GMP IsNot Nothing Then
            _GMP = cp2._GMP.Clone()
        Else
            _GMP = Nothing
        End If
        Prosumer = cp2.Prosumer
        Ztol = cp2.Ztol
        _PartNo = cp2._PartNo
        _BoqDesc = cp2._BoqDesc

        SimplifiedFaults = cp2.SimplifiedFaults
        Rvt_FI_Id = cp2.Rvt_FI_Id
        InrushMult = cp2.InrushMult
        InrushDuration = cp2.InrushDuration
        BondingEl = cp2.BondingEl
        _EqTag = cp2._EqTag
        _EqTagColor = cp2._EqTagColor
        OpSeqFault = cp2.OpSeqFault
        OpSeqFaultHV = cp2.OpSeqFaultHV


        ' SelMarks follows the same rule as _GMP through the If operator: it becomes Nothing when
        ' the source's is Nothing.
        SelMarks = If(cp2.SelMarks IsNot Nothing, cp2.SelMarks.Clone(), Nothing)

        Reg411_3_1_2 = cp2.Reg411_3_1_2
        TNCStype = cp2.TNCStype

    End Sub
#End Region

    ''' <summary>
    ''' Writes this node's state into info for a formatter. The base class writes first into the
    ''' same info. SerializationInfo.AddValue throws SerializationException on a name that was
    ''' already added, so names used here must not repeat each other or the base's names.
    ''' </summary>
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
        ' The strings are the names values are stored under, and reading back needs the same
        ' strings. Several differ from the member names, for example "imax1" for _imax1,
        ' "UseHVProtection" for _UseHVProtection, "TN_type" for TN_Type and "SortIndex" for Index.
        info.AddValue("OverloadByMainIncomer", OverloadByMainIncomer)

        info.AddValue("UseCT", UseCT)
        info.AddValue("CTR_Primary", CTR_Primary)
        info.AddValue("CTR_Secondary", CTR_Secondary)
        info.AddValue("CT_ALF", CT_ALF)
        info.AddValue("CT_Check", CT_Check)
        info.AddValue("CT_Class", CT_Class)
        info.AddValue("CT_VA", CT_VA)
        info.AddValue("CT_Rct", CT_Rct)
        info.AddValue("CT_Rb", CT_Rb)
        info.AddValue("CT_Ek", CT_Ek)

        info.AddValue("UseMVCable", UseMVCable)
        info.AddValue("MVCableID", MVCableID)
        info.AddValue("MVCableInstallationMethod", MVCableInstallationMethod)
        info.AddValue("MVCableSize", MVCableSize)
        info.AddValue("MVCableLength", mvcablelength)
        info.AddValue("MVCableParallel", mvcableparallel)
        info.AddValue("MVUseArcFlash", MVUseArcFlash)

        info.AddValue("ArcCalcMV", _ArcCalcMV)
        info.AddValue("UseTableForEarthCheck", UseTableForEarthCheck)

        info.AddValue("_ITSystem", _ITSystem)
        info.AddValue("TN_type", TN_Type)
        info.AddValue("SinglePhaseType", SinglePhaseType)

        ' From here on several values are written only when they are not at their default: flags
        ' only when True and numbers only when nonzero. A default value therefore leaves no entry
        ' at all, and reading back must handle the missing name.
        If _SplitPhase = True Then
            info.AddValue("ssp", _SplitPhase)
        End If

        info.AddValue("UseEACProtection", UseEACProtection)


        If CumulativeInrush = True Then
            info.AddValue("CumIn", CumulativeInrush)
        End If

        ' The inrush-kinds enum is stored as an Integer, and only when it is not
        ' EnumInrushKinds.All; All is represented by the absence of "CumInK".
        If CumulativeInrushKinds <> EnumInrushKinds.All Then
            info.AddValue("CumInK", CInt(CumulativeInrushKinds))
        End If

        ' Whether the decay value is stored depends on both the cumulative-inrush flag and the
        ' decay value itself, as decided by db.InrushDecaySaved.
        If db.InrushDecaySaved(CumulativeInrush, CumulativeInrushDecay) Then
            info.AddValue("CumInD", CumulativeInrushDecay)
        End If

        ' Transformer-damage settings use the same write-if-not-default rule. For example,
        ' TxDamageStd = 0 writes nothing, while TxDamageStd = 2 writes "TxDmS" = 2.
        If TxDamage = True Then
            info.AddValue("TxDm", TxDamage)
        End If

        If TxDamageStd <> 0 Then
            info.AddValue("TxDmS", TxDamageStd)
        End If

        If TxDamageDry <> 0 Then
            info.AddValue("TxDmD", TxDamageDry)
        End If

        If TxDamagePrimStar = True Then
            info.AddValue("TxDmP", TxDamagePrimStar)
        End If

        If TxDamageFreq <> 0 Then
            info.AddValue("TxDmF", TxDamageFreq)
        End If


        info.AddValue("UseCurrentLimitingHVProtection", UseCurrentLimitingHVProtection)
        info.AddValue("UseCurrentLimitngEACProtection", UseCurrentLimitngEACProtection)
        ' Protection IDs and device settings are written as they stand, including Nothing, so
        ' these names are always present in the stream.
        info.AddValue("_EACProtectionID", _EACProtectionID)
        info.AddValue("EACdeviceSettings", EACdeviceSettings)
        info.AddValue("EACProtectionDevicePoles", EACProtectionDevicePoles)


        info.AddValue("HVRatingPercent", HVRatingPercent)


        info.AddValue("UseHVProtection", _UseHVProtection)
        info.AddValue("_HVProtectionID", _HVProtectionID)
        info.AddValue("HVdeviceSettings", HVdeviceSettings)
        info.AddValue("HVProtectionDevicePoles", HVProtectionDevicePoles)

        info.AddValue("CableSelectionMeterTail", CableSelectionMeterTail)
        info.AddValue("CableSelectionEartingConductor", CableSelectionEartingConductor)
        info.AddValue("PremisesSettings", Me.PremisesSettings)
        info.AddValue("type", type)
        info.AddValue("pf1", pf1)
        info.AddValue("pf2", pf2)
        info.AddValue("supply_count", supply_count)
        info.AddValue("velrotec_index", velrotec_index)
        info.AddValue("_description", _description)
        info.AddValue("systima_paroxis_index", systima_paroxis_index)
        info.AddValue("systima_paroxis_description", systima_paroxis_description)
        info.AddValue("imax1", _imax1)
        info.AddValue("imax2", _imax2)
        info.AddValue("max_valtage_drop", _max_valtage_drop)
        info.AddValue("kind", kind)
        info.AddValue("BondingConductor_CSA", BondingConductor_CSA)
        info.AddValue("TransformerKVA", TransformerKVA)


        info.AddValue("SystemDetail", SystemDetail)
        info.AddValue("SystemDetailTTelectrode", SystemDetailTTelectrode)
        info.AddValue("SystemDetailTTelectrodeDescription", SystemDetailTTelectrodeDescription)
        info.AddValue("SystemDetailTTground", SystemDetailTTground)
        info.AddValue("SystemDetailTTgroundDescription", SystemDetailTTgroundDescription)
        info.AddValue("SystemetailTTLength", SystemetailTTLength)
        info.AddValue("SystemDetailTTDiameter", SystemDetailTTDiameter)
        info.AddValue("SystemDetailTTDepth", SystemDetailTTDepth)


        info.AddValue("Re_circuit", Re_circuit)

        info.AddValue("Xe_circuit", Xe_circuit)

        info.AddValue("Re_earth", Re_earth)
        info.AddValue("Xe_earth", Xe_earth)
        info.AddValue("Ra", Ra)
        info.AddValue("Xa", Xa)


        info.AddValue("earthingConductorR", earthingConductorR)
        info.AddValue("earthingConductorX", earthingConductorX)

        info.AddValue("EASetup", _EASetup)
        info.AddValue("cable_length", cable_length)
        info.AddValue("cable_description", cable_description)
        info.AddValue("VELROTEC_supply_method_index", VELROTEC_supply_method_index)
        info.AddValue("VELROTEC_supply_method_description", VELROTEC_supply_method_description)


        info.AddValue("BackUpKA", BackUpKA)

        info.AddValue("useInDescriminationCheck", useInDescriminationCheck)
        info.AddValue("GeneratorImpedance", GeneratorImpedance)
        info.AddValue("GeneratorImpedanceZeroSequence", GeneratorImpedanceZeroSequence)
        info.AddValue("GeneratorImpedanceSubTr", GeneratorImpedanceSubTr)
        info.AddValue("useMeterTails", useMeterTails)
        info.AddValue("meterTailsCable1Code", meterTailsCable1Code)
        info.AddValue("meterTailsCable2Code", meterTailsCable2Code)
        info.AddValue("meterTailsLength1", meterTailsLength1)
        info.AddValue("meterTailsLength2", meterTailsLength2)
        info.AddValue("meterTailsMethod1", meterTailsMethod1)
        info.AddValue("meterTailsMethod2", meterTailsMethod2)

        info.AddValue("meterTailsS1", meterTailsS1)
        info.AddValue("meterTailsS2", meterTailsS2)
        info.AddValue("meterTailsR1", meterTailsR1)
        info.AddValue("meterTailsX1", meterTailsX1)
        info.AddValue("meterTailsR2", meterTailsR2)
        info.AddValue("meterTailsX2", meterTailsX2)

        info.AddValue("meterTailsR1_1Ph", meterTailsR1_1Ph)
        info.AddValue("meterTailsX1_1Ph", meterTailsX1_1Ph)
        info.AddValue("meterTailsR2_1Ph", meterTailsR2_1Ph)
        info.AddValue("meterTailsX2_1Ph", meterTailsX2_1Ph)
        info.AddValue("usemeterTails2", usemeterTails2)
        info.AddValue("AirGround", AirGround)
        info.AddValue("VoltsPhase", VoltsPhase)
        info.AddValue("useBondingConductor", useBondingConductor)
        info.AddValue("IpLimited", IpLimited)
        info.AddValue("IpnLimited", IpnLimited)
        info.AddValue("useEarthingConductor", useEarthingConductor)
        info.AddValue("VoltDropSetting", VoltDropSetting)
        info.AddValue("Frequency", Frequency)
        ' Key is written here. _mirror replaces Key, so a mirrored node serializes with its own
        ' key, not its source's.
        info.AddValue("Key", Key)

        info.AddValue("_SupplySymbolName", _SupplySymbolName)
        info.AddValue("PrimaryVoltage", PrimaryVoltage)
        info.AddValue("PrimaryMVA", PrimaryMVA)

        info.AddValue("Reg411_3_1_2", Me.Reg411_3_1_2)

        ' Both save lists are reset on every call. When ParallelNonIndenticalSources or
        ' ParallelSources is Nothing, an empty list rather than Nothing is serialized under its
        ' name. The lists are kept in fields on this instance, so they remain filled after the
        ' call.
        _ParallelSourcesSave = New List(Of supply)
        _ParallelNonIndenticalSourcesSave = New List(Of supply)

        Dim s = Me
        ' A copy of the source list is filtered in two passes. The first pass collects every
        ' entry, other than this node, whose Tag is set but refers to an object that is
        ' Internal.Deleted or Disposed. The second pass removes the collected entries, since
        ' removing from a List inside its own For Each throws InvalidOperationException. Entries
        ' with no Tag are kept, and so is this node. Example: [Me, A (live Tag), B (deleted Tag),
        ' C (no Tag)] becomes [Me, A, C].
        If s.ParallelNonIndenticalSources IsNot Nothing Then
            s._ParallelNonIndenticalSourcesSave = New List(Of supply)(s.ParallelNonIndenticalSources.ToArray())
            Dim toDe As New List(Of supply)
            For Each s1 As supply In s._ParallelNonIndenticalSourcesSave
                If s1 IsNot s Then
                    If s1.Tag IsNot Nothing Then
                        Dim s2 = s1.Tag
                        ' The condition is the negation of "Tag present, not deleted and not
                        ' disposed", so an entry is dropped when its Tag object is deleted or
                        ' disposed.
                        If Not (s2 IsNot Nothing AndAlso Not s2.Internal.Deleted AndAlso Not s2.Disposed) Then
                            toDe.Add(s1)
                        End If
                    End If
                End If
            Next

            For Each s1 As supply In toDe
                s._ParallelNonIndenticalSourcesSave.Remove(s1)
            Next


        End If


        ' Same copy-then-prune steps as above, applied to ParallelSources and stored in
        ' _ParallelSourcesSave.
        If s.ParallelSources IsNot Nothing Then
            s._ParallelSourcesSave = New List(Of supply)(s.ParallelSources.ToArray())
            Dim toDe As New List(Of supply)
            For Each s1 As supply In s._ParallelSourcesSave
                If s1 IsNot s Then
                    If s1.Tag IsNot Nothing Then
                        Dim s2 = s1.Tag
                        If Not (s2 IsNot Nothing AndAlso Not s2.Internal.Deleted AndAlso Not s2.Disposed) Then
                            toDe.Add(s1)
                        End If
                    End If
                End If
            Next

            For Each s1 As supply In toDe
                s._ParallelSourcesSave.Remove(s1)
            Next

        End If

        ' The filtered list holds supply objects, so the listed supplies become part of the
        ' serialized object graph along with this node. The non-identical list is written further
        ' down, under "ParallelNonIndenticalSources".
        info.AddValue("ParallelSources", _ParallelSourcesSave)
        info.AddValue("_TransformerDC", _TransformerDC)

        info.AddValue("_using_special_device_one", _using_special_device_one)
        info.AddValue("_using_special_device_two", _using_special_device_two)
        info.AddValue("_using_special_device_three", _using_special_device_three)
        info.AddValue("_using_special_device_four", _using_special_device_four)
        info.AddValue("_DC_Ikm", _DC_Ikm)

        info.AddValue("_ParallelProtection", _ParallelProtection)
        info.AddValue("_ParallelProtectionDerating", _ParallelProtectionDerating)
        ' The mobile inspection dictionary, observations and limitations are written as whole
        ' objects, Nothing included, so their element types must themselves be serializable by the
        ' formatter in use.
        info.AddValue("MobileInspectionItems", MobileInspectionItems)
        info.AddValue("MobileObservations", MobileObservations)
        info.AddValue("MobileLimitations", MobileLimitations)

        info.AddValue("MVIsc", MVIsc)
        info.AddValue("_HideSupplyDetails", _HideSupplyDetails)
        info.AddValue("SupplyConnection", SupplyConnection)

        info.AddValue("ParallelNonIndenticalSources", _ParallelNonIndenticalSourcesSave)
        info.AddValue("VoltageRegulationSetting", VoltageRegulationSetting)
        info.AddValue("_max_valtage_drop_lights", _max_valtage_drop_lights)
        info.AddValue("_BateryIsc", _BateryIsc)

        info.AddValue("NotesForEarthing", NotesForEarthing)
        info.AddValue("_HideSupplyPhaseFault", _HideSupplyPhaseFault)
        info.AddValue("_HideSupplyEarthingSystem", _HideSupplyEarthingSystem)
        info.AddValue("_HideSupplyVoltage", _HideSupplyVoltage)
        info.AddValue("_HideSupplyRating", _HideSupplyRating)
        info.AddValue("_HideSupplyEarthFault", _HideSupplyEarthFault)
        info.AddValue("_HideSupplyZe", _HideSupplyZe)
        info.AddValue("_SplitLoadForParallelSources", _SplitLoadForParallelSources)
        info.AddValue("VRiseLimit", VRiseLimit)
        info.AddValue("BESSSupportsPeak", BESSSupportsPeak)

        info.AddValue("_GMP", _GMP)
        info.AddValue("Prosumer", Prosumer)

        info.AddValue("Ztol", Ztol)

        info.AddValue("_PartNo", _PartNo)
        info.AddValue("_BoqDesc", _BoqDesc)

        ' The neutral current and power factor values are written here under "imax1n" and "pf1n",
        ' apart from their phase counterparts "imax1" and "pf1" above; each name still has to be
        ' read under its own string.
        info.AddValue("imax1n", _imax1n)
        info.AddValue("pf1n", pf1n)

        ' The phase-neutral loop resistance and reactance are written here, not beside Re_circuit
        ' and Xe_circuit; the order of AddValue calls does not matter, only the names do.
        info.AddValue("Rpn_circuit", Rpn_circuit)
        info.AddValue("Xpn_circuit", Xpn_circuit)
        info.AddValue("SimplifiedFaults", SimplifiedFaults)

        info.AddValue("TxZeroSeq", TxZeroSeq)

        ' The node's Index is stored under "SortIndex", so reading back must look for that name,
        ' not "Index".
        info.AddValue("SortIndex", Index)

        info.AddValue("Rvt_FI_Id", Rvt_FI_Id)

        info.AddValue("InrushMult", InrushMult)
        info.AddValue("InrushDuration", InrushDuration)

        info.AddValue("BondingEl", BondingEl)
        info.AddValue("_EqTag", _EqTag)
        info.AddValue("_EqTagColor", _EqTagColor)

        info.AddValue("_LoadKVA", _LoadKVA)
        info.AddValue("TxClass", TxClass)

        info.AddValue("OpSeqFault", OpSeqFault)
        info.AddValue("OpSeqFaultHV", OpSeqFaultHV)

        ' SelMarks is written as it stands, so a Nothing value is stored under its name as
        ' Nothing.
        info.AddValue("SelMarks", SelMarks)
        info.AddValue("TNCStype", Me.TNCStype)

    End Sub


End Class
