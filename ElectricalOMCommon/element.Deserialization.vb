' Declares every per-circuit field of element with its default value and rebuilds an element from
' serialized data. The deserialization constructor first lets TreeNode restore its own part. It
' then hands each stored entry to SerializeEntryElement and, once all entries are read, applies
' defaults for entries that were not found, relinks device settings and applies repairs for older
' stored data. The repairs map old RCD classifications to "AC" and fill or correct the Cc and Ci
' values and indexes. FixNYYSoilThermalResistivityFromVDEtoIEC is a separate shared repair that
' walks a whole element tree and reports through a ByRef flag whether it changed anything.
Imports ElectricalOMCommon.OverloadRelayCurve

Partial Public Class element
    Inherits ElectricalOMCommon.Tree.TreeNode
    Implements System.Runtime.Serialization.ISerializable

    ''' <summary>
    ''' In Visual Basic, field initializers run after MyBase.New returns and before the rest of the
    ''' constructor body. So each value below is what a deserialized element keeps when its stream
    ''' gives no replacement.
    ''' </summary>
    Public _Description As String = ""
    Public _kind As String = "0"
    Public kind_description As String = "Lights"
    Public _type As Integer = 1
    Public _num As Integer = 1
    Public _rcbo_type As String = "A"
    Public _rcd_classification_type As String = "A"
    Public _extra_watts As Double = 0
    Public _watt As Double = 100
    Public _pf As Double = 1
    Public load As Double = 0
    Public load_br As Double = 0
    Public load_bl As Double = 0
    Public load_gr As Double = 0
    Public load_br_df As Double = 0
    Public load_bl_df As Double = 0
    Public load_gr_df As Double = 0
    Public _VDFireLimit As Double = 4
    Public _length As Double = 15
    Public GapCPC_L As Double = 15
    Public length_lights As Double = 0
    Public Ib As Double = 0
    Public IbNoHarmonics As Double = 0
    Public R1_1ph As Double = 0
    Public X1_1ph As Double = 0
    Public upper_lim_zs As Double = 2.4
    Public max_zs_for_report As Double = 2.4
    Public vold_drop As Double = 0
    Public install_method As Integer = 3
    Public install_method_code As String = "3/1/1"
    Public cable As Integer = 0
    Public cable_code As String = "PVC70/S/Cu"
    Public CableActualCode As String = "PVC70/S/Cu"

    Public cable_core As Integer = 0
    Public cable_element As Integer = 0
    Public it As Double = 13.5
    Public Iz As Double = 6
    Public _Inn As Double = 6
    Public _Inn_RCD As Double = 40
    Public _IDn_RCD As Double = 30
    Public InstallationMethodNeedsComply As String = "Comply with regulations: 522.6"

    Public _use_rcd As Boolean = False
    Public _RCD_Backup As Boolean = False
    Public Ief As Double = 0
    Public minIsc As Double = 0
    Public maxIsc As Double = 0
    Public maxIscWithUPSContribution As Double = 0
    Public maxIscWithUPSContribution1Ph As Double = 0
    Public maxIscNonLimited As Double = 0
    Public maxIscNonLimitedPhPh As Double = 0
    Public maxIscNonLimited1Ph As Double = 0
    Public minIscNonLimited1Ph As Double = 0
    Public minIscNonLimitedPhPh As Double = 0
    Public Ch As Double = 1
    Public Ci As Double = 1
    ''' <summary>
    ''' Read together with Ci by FixCiIndexesForDeserialization, which rewrites this index after
    ''' loading when it is 5.
    ''' </summary>
    Public Ci_index As Integer = 0
    Public Cg As Double = 1
    Public RDF As Double = 1

    Public Cg_index As Integer = 14
    Public Spaced2De As Boolean = False
    Public Ct As Double = 1
    Public Cd As Double = 1
    Public Ca As Double = 1
    Public Ca_index As Integer = 4 'def value non buried insulated
    Public s1 As Double = 1
    Public s1_index As Integer = 0
    Public s1_auto As Boolean = False
    Public s2 As Double = 1
    Public s2_index As Integer = 0
    Public s2_auto As Boolean = False
    Public cpc As Double = 0
    Public min_egc As Double = 0
    Public t As Double = 5
    Public k As Double = 115
    Public k_cpc_m As Double = 1
    Public df As Double = 1
    Public _dfSaved As Double = 1
    Public R1 As Double = 0.33
    Public X1 As Double = 0
    Public R2 As Double = 0.33
    Public X2 As Double = 0

    Public NORMAL_TEMP_S1 As Double = 70

    Public protection_KA As Double = 10

    Public VR_L1 As Double = 0 'real voltage at end of cable of L1 phase
    Public VR_L2 As Double = 0
    Public VR_L3 As Double = 0
    Public VD_L1 As Double = 0 'ammount of voltage drop from vol at end of cable and start of cable as percentage of start of cable voltage at that phase
    Public VD_L2 As Double = 0
    Public VD_L3 As Double = 0
    Public PF_L1 As Double = 0
    Public PF_L2 As Double = 0
    Public PF_L3 As Double = 0
    Public IB_L1 As Double = 0
    Public IB_L2 As Double = 0
    Public IB_L3 As Double = 0
    Public IB_L1_df As Double = 0
    Public IB_L2_df As Double = 0
    Public IB_L3_df As Double = 0
    Public IB_L1_connected As Double = 0
    Public IB_L2_connected As Double = 0
    Public IB_L3_connected As Double = 0
    Public IB_N As Double = 0
    Public IB_L1_df_NO_LL As Double = 0
    Public IB_L2_df_NO_LL As Double = 0
    Public IB_L3_df_NO_LL As Double = 0
    Public IB_L1_connected_NO_LL As Double = 0
    Public IB_L2_connected_NO_LL As Double = 0
    Public IB_L3_connected_NO_LL As Double = 0
    Public PF_L1_NO_LL As Double = 1
    Public PF_L2_NO_LL As Double = 1
    Public PF_L3_NO_LL As Double = 1
    Public PF_L1_DF_NO_LL As Double = 1
    Public PF_L2_DF_NO_LL As Double = 1
    Public PF_L3_DF_NO_LL As Double = 1

    Public LOAD_L1_W As Double = 0
    Public LOAD_L2_W As Double = 0
    Public LOAD_L3_W As Double = 0
    Public LOAD_L1_W_DF As Double = 0
    Public LOAD_L2_W_DF As Double = 0
    Public LOAD_L3_W_DF As Double = 0

    Public RENEW_L1_W As Double = 0
    Public RENEW_L2_W As Double = 0
    Public RENEW_L3_W As Double = 0

    Public RENEW_L1_W_DF As Double = 0
    Public RENEW_L2_W_DF As Double = 0
    Public RENEW_L3_W_DF As Double = 0

    Public ParentRENEW_L1_W As Double = 0
    Public ParentRENEW_L2_W As Double = 0
    Public ParentRENEW_L3_W As Double = 0

    Public RENEW_L1_Isc_STC As Double = 0
    Public RENEW_L2_Isc_STC As Double = 0
    Public RENEW_L3_Isc_STC As Double = 0
    Public RENEW_L1_Isc_STC_MAX As Double = 0
    Public RENEW_L2_Isc_STC_MAX As Double = 0
    Public RENEW_L3_Isc_STC_MAX As Double = 0
    Public RENEW_Imp_STC As Double = 0

    Public RenewableVolts As Double = 0
    Public RenewableVoltsMin As Double = 0
    Public LOAD_L1 As Double = 0
    Public LOAD_L2 As Double = 0
    Public LOAD_L3 As Double = 0
    Public length_first_light As Double = 7.5
    Public R1_Lights As Double = 0
    Public X1_Lights As Double = 0
    Public R1_Lights_first As Double = 0
    Public X1_Lights_first As Double = 0
    Public k_PhaseFault As Double = 115

    Public StopRaiseCPD As Boolean = False
    Public RaiseCPDRequired As Boolean = False

    ''' <summary>
    ''' When _useCPD is set, the constructor repoints every container here, and every setting inside
    ''' each one, at the element's DeviceInSC instance.
    ''' </summary>
    Public _DeviceSettings As New List(Of DeviceIn.DeviceSettingContainer)

    Public _PDSCIncomerId As String = "D974045FD52292B4A1FDA04"
    Public _PDSCId As String = "D974045FD52292B4A1FDA04"
    Public _RCDId As String = "FD380D095F595E4B28AD5D78"
    Public _RCDIncomerId As String = "ECAD3FECE84C455621CB6AC7"
    Public _GEMCReaderId As String = "FD380D095F595E4B28AD5D79"

    Public protectionService_KA As Double = 7.5

    Public timer_for_maxZs As Integer = 1

    Public Re_circuit As Double = 0
    Public Xe_circuit As Double = 0

    Public Re_earth As Double = 0
    Public Xe_earth As Double = 0

    Public Re_circuit_phph_max As Double = 0
    Public Xe_circuit_phph_max As Double = 0
    Public Re_circuit_phph_min As Double = 0
    Public Xe_circuit_phph_min As Double = 0

    Public Re_circuit_min As Double = 0
    Public Xe_circuit_min As Double = 0

    Public Re_earth_min As Double = 0

    Public Re_circuit_max As Double = 0
    Public Xe_circuit_max As Double = 0

    Public Re_earth_max As Double = 0

    Public R2_from_source As Double = 0
    Public X2_from_source As Double = 0

    Public cable_element_temp_factor As Double = 0.004

    Public _touchVolts As Double = 50

    Public total_s2 As Double = 1

    Public cable_armour As String = "Όχι"
    Public cable_armour_diameter As Double = 0
    Public CPC_Installation As String = "Separate conductor"
    Public MultiplierForInn As Double = 1
    Public ZsOnEarthFault As Double = 0
    Public pdActualTimeAtEarthFault As Double = 0
    Public pdTimeAtEarthFaultWithstand As Double = 0
    Public PDLetThrough As Double = 0
    Public CableK2S2 As Double = 0
    Public RCDuseDescription As String = ""
    Public TouchV As String = "-"

    Public _CableSymbolization As String = "2x1Cx1mm² + 1x1mm² E"
    Public SDCgResult As Double = 1
    Public _CableShortDiscription As String = "PVC70/S/Cu"
    Public InstallationSetting As String = ""
    Public install_method_reference As String = "3"

    Public Ra_tt_e As Double = 0
    Public Xa_tt_e As Double = 0
    Public Ra_tt_e_min As Double = 0
    Public Xa_tt_e_min As Double = 0
    Public EarthDiscriminationIsOk As Integer = 1
    Public SCDiscriminationIsOk As Boolean = True

    Public _MotorStartingVoltageDrop As Double = 15

    Public useParallelCables As Boolean = False
    Public _ParallelCables As Integer = 1
    Public _ParallelProtection As Integer = 1
    Public _ParallelProtectionDerating As Double = 1

    Public Cc1 As Double = 1
    Public Cc2 As Double = 1
    ''' <summary>
    ''' Declared as Double although used as table positions, so the repair methods pass it through
    ''' CInt before each lookup. FixNYYSoilThermalResistivityFromVDEtoIEC can reset Cc2_index to 2.
    ''' </summary>
    Public Cc1_index As Double = 0
    Public Cc2_index As Double = 3

    Public UndergroundSpacing As Double = 0
    Public _MotorEfficiency As Double = 1
    Public ConduitBends As Integer = 1
    Public ConduitType As String = "Light"
    Public ConduitDiameter As Integer = 20
    Public TrunkingDimension As String = "50x38"
    Public TrunkingConduitCheck As Integer = 0

    Public _StandardForCable As String = "BS"

    Public _ReducedNeutral As Boolean = False
    Public UseChangedNeutral As Boolean = False
    Public HasArmourN As Boolean = False
    Public sN As Double = 1
    Public sN_index As Integer = 0
    Public RN As Double = 0.33
    Public XN As Double = 0
    Public ItN As Double = 0

    Public UseParallelNeutral As Boolean = False
    Public _ParallelNeutral As Integer = 1
    Public _MotorStartingPF As Double = 0.35
    Public _UseMotorStarter As Boolean = True
    Public _MotorStarterRating As Double = 5.22

    Public _MotorOverloadClass As EnumOverloadClass = EnumOverloadClass.NA

    Public _useCPD As Boolean = True
    Public _RCDAdjustableSec As Double = 0.04

    Public useStudyValuesForVELROTEC As Boolean = True

    Public AHKR2 As String = ""
    Public AHKR1R2 As String = ""
    Public AHKLL As String = ""
    Public AHKLN As String = ""
    Public AHKLE As String = ""
    Public AHKNE As String = ""
    Public VELROTECComments As String = ""
    Public VELROTECCheck1 As Boolean = True
    Public VELROTECCheck2 As Boolean = True
    Public VELROTECZs As String = ""
    Public parentTypeForSplitDB As Integer = 1
    Public isFromSplit As Boolean = False
    Public isFirstFromSplit As Boolean = False
    Public isLastFromSplit As Boolean = False

    Public FromSplitDBParentText As String = ""
    Public FromSplitDBParentTextDirectionLeft As Boolean = True

    Public VELROTECTime As String = "  -"
    Public AHKmA As String = "  -"
    Public VELROTECUseRCDForMAXZs As Boolean = False

    Public BESSRatingKVA As Double = 50

    Public MotorStartingCurrentM As Double = 1
    Public MotorStartingCurentDuration As Double = 3.9
    Public _MotorType As String = "Direct On Line" '“Direct On Line", "Star Delta", "Soft Starter", "VSD"
    Public MotorStarDeltaPosition As Integer = 0
    Public VSDClearingTime As Double = 0.01
    Public VSDClearingTimeUsed As Double = -1
    Public _TwoPhaseType As String = "L1, L2"

    ''' <summary>
    ''' Declared with Dim rather than Public, so unlike the surrounding fields it is private to
    ''' element.
    ''' </summary>
    Dim force_phaseForSwitchboardFromColor As Boolean = False

    Public VoltsEarth As Double = 230

    Public _VoltsPhase As Double = 230
    Public _VoltsThreePhase As Double = 400

    Public CTE As Boolean = False

    Public vd_L1_per As Double = 0

    Public vd_L2_per As Double = 0

    Public vd_L3_per As Double = 0

    Public vr_L1_per As Double = 0

    Public vr_L2_per As Double = 0

    Public vr_L3_per As Double = 0

    Public vd_transforment_limit As Double = -1

    Public PhaseFaultCPD_LetThroughOrDisconnectionTime As String = ""
    Public PhaseFaultCPD_LetThroughOrDisconnectionTxt As String = ""
    Public PhaseFaultCPD_LetThroughOrDisconnectionTxt_error As String = ""

    Public PhaseFaultCable_WithstandEnergyOrWithstandDuration As String = ""
    Public PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt As String = ""
    Public PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt_error As String = ""
    Public mAForReport As String = ""
    Public IaForTT As Double = 0
    Public IaOrIDnLablel As String = "Ia"

    Public next_way As Integer = 1

    Public Has_LimitedFaults_Ief As Boolean = False
    Public Has_LimitedFaults_IscMin As Boolean = False
    Public Has_LimitedFaults_IscMax As Boolean = False
    Public Has_LimitedFaults_IscMax1ph As Boolean = False
    Public Has_LimitedFaults_IscMaxPhPh As Boolean = False

    Public _TotalCircuitLoad As Boolean = False

    Public MotorUseType As Integer = 0

    Public IsActive As Boolean = True
    Public _IsActiveSaved As Boolean = True
    Public _IsStandBy As Boolean = False

    Public UseParallelCPC As Boolean = False
    Public _ParallelCPC As Integer = 1
    Public UseParallelCPCCores As Boolean = False
    Public _ParallelCPCCores As Integer = 1
    Public _CPDPoles As Integer = 1
    Public InstallMethodNum As Integer = -1
    Public VoltDropSetting As Integer = 0 'none
    Public VoltDropPercentageUserDefined As Double = 4

    Public _IsLSF As Boolean = False
    Public _IsLSZH As Boolean = False
    Public _IsFP As Boolean = False
    Public IsFlexible As Boolean = False
    Public _IsRunTo70 As Boolean = False
    Public FilterInsulation As Integer = 0
    Public FilterArmourKind As Integer = 0
    Public FilterElement As Integer = 0

    Public _Harmonic As Double = 0
    Public Harmonics_L1_calc As Double = 0
    Public Harmonics_L2_calc As Double = 0
    Public Harmonics_L3_calc As Double = 0
    Public Harmonics_IB_L1_calc As Double = 0
    Public Harmonics_IB_L2_calc As Double = 0
    Public Harmonics_IB_L3_calc As Double = 0
    Public Harmonics_L1_calc_per As Double = 0
    Public Harmonics_L2_calc_per As Double = 0
    Public Harmonics_L3_calc_per As Double = 0
    Public IsBusbar As Boolean = False
    Public BusbarId As String = ""
    Public BusbarLength As Double = 0
    Public BusbarR1 As Double = 0
    Public BusbarR2 As Double = 0

    Public CPC_In As Double = 0

    Public MethodCategory As Integer = 0
    Public _MethodCode As String = ""

    Public UseCgForParallel As Boolean = False
    Public UseRCDNotRequired As Boolean = False

    Public CgArrIndex As Integer = 0
    Public CgArrText As String = ""
    Public CgTrays As Integer = 0
    Public CgCablesPerTray As String = ""

    Public UseLimited As Boolean = False
    Public LimitedIscMaxStartingPointKA As Double = 0
    Public Cmax As Double = 1
    Public Cmin As Double = 1
    Public maxVoldDrop As Double = 0

    ''' <summary>
    ''' New elements start at 1.6, but a deserialized element whose stream leaves ___motorAFFound
    ''' False is set to 1 by the constructor. The same element type therefore has two different
    ''' effective defaults.
    ''' </summary>
    Public MotorAF As Double = 1.6

    Public _DC_Ikm As Double = 1
    Public _TVL_IT As Double = 50
    Public maForTouchV As Double = 0
    Public LengthFactor As Double = 1
    Public _CableDisplayShceme As EnumCableDisplayShceme = EnumCableDisplayShceme.Makeup

    Public __UnderRevitRecriation As Boolean = False

    Public VoltageStepForFaultLevel As Double = 1
    Public UpstreamVoltageStepForSelectivity As Double = 1

    Public _FreqXMultiplier As Double = 1
    Public CostingCode As String = ""
    Public Cc_calc As Double = 1

    ''' <summary>
    ''' Applies a single repair to an element and then to every descendant. The element must use
    ''' standard "EN", a copper NYY-J code (S or M) and installation method 21 to 24. If its Cc2
    ''' entry matches either old marker, the value becomes 1 at index 2 and the element is flagged
    ''' for saving. found is only ever set True, never cleared, so the caller must start it False
    ''' and reads it afterwards to learn whether any node in the subtree changed.
    ''' </summary>
    Public Shared Sub FixNYYSoilThermalResistivityFromVDEtoIEC(element As element, ByRef found As Boolean)
        If element._StandardForCable = "EN" Then
            If element.CableActualCode = "NYY-J/S/Cu" OrElse element.CableActualCode = "NYY-J/M/Cu" Then
                ' Only the "method" entry of the installation-method lookup is used, converted to
                ' Integer. It selects the four underground methods that this repair covers.
                Dim _method As Integer = Electrical2OMeditionFunctions.getInstallationMethod(element.MethodCode)("method")

                If _method = 21 OrElse _method = 22 OrElse _method = 23 OrElse _method = 24 Then
                    ' Either condition is enough on its own. For example, Cc2_index 6 with
                    ' Cc2Value 1.5 is still rewritten to value 1 at index 2.
                    If element.Cc2_index = 6 OrElse element.Cc2Value = 2.5 Then
                        element.Cc2Value = 1
                        element.Cc2_index = 2
                        element.___tmp_mark_needs_save_due_to_fix_NYY = True
                        found = True
                    End If
                End If
            End If
        End If

        ' The loop variable is typed element, so every child in Nodes must be an element.
        ' Recursion passes the same found flag down, so a change at any depth is reported to the
        ' top caller.
        For Each element0 As element In element.Nodes
            FixNYYSoilThermalResistivityFromVDEtoIEC(element0, found)
        Next
    End Sub

    ''' <summary>
    ''' Changes Ci_index only when it is 5, and decides using the loaded Ci. With Ci 1 the index
    ''' becomes 0, and with Ci 0.5 it stays 5. Any other Ci, such as 0.8, gives index 6. Indexes
    ''' other than 5 are left as loaded.
    ''' </summary>
    Public Sub FixCiIndexesForDeserialization()
        If Ci_index = 5 AndAlso Ci = 1 Then
            Ci_index = 0
        ElseIf Ci_index = 5 AndAlso Not Ci = 0.5 Then
            Ci_index = 6
        End If
    End Sub

    ''' <summary>
    ''' Fills Cc2Value and Cc1Value from their indexes when the stream marked Cc2Value as absent.
    ''' The Cc2 and Cc1 lookups are independent. Both run only for methods 21 to 24 and only while
    ''' the stored value is 0, which counts as unset. Each lookup result above zero is stored;
    ''' otherwise -1 is stored. After this method neither value is 0 for those methods, so a second
    ''' call does no further lookups.
    ''' </summary>
    Public Sub FixCCIndexesForDeserialization()
        If Not Cc2ValueExist Then
            '1. fix for previous cos on previous version  did not save Cc2Value
            Dim _method As Integer = Electrical2OMeditionFunctions.getInstallationMethod(MethodCode)("method")

            ' The shift below depends on MethodCode and _StandardForCable. Both must already be
            ' restored, which is why this method runs only after the entry loop.
            If Cc2Value = 0 AndAlso (_method = 21 OrElse _method = 22 OrElse _method = 23 OrElse _method = 24) Then
                ' For methods 22 and 23 under any standard except IS, Oblatra and SANS, indexes
                ' above 2 and up to 7 are looked up one position higher. For example, Cc2_index 4
                ' is read from table position 5. Every other case uses the index unchanged.
                If (_method = 22 OrElse _method = 23) AndAlso _StandardForCable <> "IS" AndAlso _StandardForCable <> "Oblatra" AndAlso _StandardForCable <> "SANS" Then
                    If Cc2_index > 2 AndAlso Cc2_index <= 7 Then
                        Dim depth = Electrical2OMeditionFunctions.getSoilResistivityFromCc2_index(Me, CInt(Cc2_index + 1), _method)

                        ' -1 separates an index whose table lookup found no positive value from a
                        ' value that was never filled. Later code will never see 0 here and take
                        ' it for a real value.
                        If depth > 0 Then
                            Cc2Value = depth
                        Else
                            Cc2Value = -1
                        End If
                    Else
                        Dim depth = Electrical2OMeditionFunctions.getSoilResistivityFromCc2_index(Me, CInt(Cc2_index), _method)

                        If depth > 0 Then
                            Cc2Value = depth
                        Else
                            Cc2Value = -1
                        End If
                    End If
                Else
                    Dim depth2 = Electrical2OMeditionFunctions.getSoilResistivityFromCc2_index(Me, CInt(Cc2_index), _method)

                    If depth2 > 0 Then
                        Cc2Value = depth2
                    Else
                        Cc2Value = -1
                    End If
                End If
            End If

            ' Cc1Value uses the depth table with the index unchanged for all four methods and all
            ' standards. The position shift applies only to Cc2.
            If Cc1Value = 0 AndAlso (_method = 21 OrElse _method = 22 OrElse _method = 23 OrElse _method = 24) Then
                Dim depth = Electrical2OMeditionFunctions.getDepthFromCc1_index(Me, CInt(Cc1_index), _method)

                If depth > 0 Then
                    Cc1Value = depth
                Else
                    Cc1Value = -1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Serialization constructor. MyBase.New runs first so the TreeNode part of the object,
    ''' including its child nodes, is restored before any element field is read or repaired.
    ''' </summary>
    Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
        ' Call the base class's serialization constructor.
        MyBase.New(info, context)
        ' The whole body is conditional. When the stored type name is anything other than exactly
        ' "element", no entries are read and no defaults or repairs below are applied, so only the
        ' base data and field initializers remain.
        If info.ObjectType.Name = "element" Then
            Dim infoEnum As System.Runtime.Serialization.SerializationInfoEnumerator
            ' Loop through each item.
            infoEnum = info.GetEnumerator
            ' Entries are visited in the order the stream holds them. Each is passed with the full
            ' info so SerializeEntryElement can handle it on its own.
            While infoEnum.MoveNext
                Dim currentObj As System.Runtime.Serialization.SerializationEntry = infoEnum.Current
                SerializeEntryElement(currentObj, info)
            End While

            ' The flag is checked only after every entry has been handled. A False value here
            ' forces _RDCDD to True whatever its initializer gave.
            If ___EVRDCDD_FOUND = False Then
                _RDCDD = True
            End If

            If ___motorAFFound = False Then
                MotorAF = 1
            End If

            ' Device settings are linked to a device only when _useCPD is set. Otherwise they keep
            ' whatever device references they were loaded with.
            If _useCPD Then
                ' DeviceInSC is read once, so every container and every setting inside it shares
                ' one and the same device reference.
                Dim PDSC As DeviceIn = DeviceInSC
                ' The Nothing check prevents a failure when there is no list. An empty list simply
                ' relinks nothing.
                If _DeviceSettings IsNot Nothing Then
                    For Each devSettings In _DeviceSettings
                        devSettings._din = PDSC
                        For Each devSetting In devSettings.Settings
                            devSetting._DeviceIn = PDSC
                        Next
                    Next
                End If
            End If

            If _use_rcd Then
                Dim RCD As DeviceIn = DeviceInRCD
            End If

            ' Both values are rewritten to "AC", so no loaded element keeps them. The comparison
            ' is case-sensitive, so a value such as "si" is left unchanged.
            If _rcd_classification_type = "SI" OrElse _rcd_classification_type = "SiE" Then
                _rcd_classification_type = "AC"
            End If

            ' These two repairs touch separate fields, Cc1 and Cc2 in the first and Ci_index in
            ' the second, so their order does not matter. Both must follow the entry loop and the
            ' defaults above, because they read values restored from the stream.
            FixCCIndexesForDeserialization()
            FixCiIndexesForDeserialization()
        End If
    End Sub

End Class
