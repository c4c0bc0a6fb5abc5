' Defines element, a node of the electrical tree that inherits TreeNode and carries a circuit's
' inputs, display switches, Revit link data and the many results that calculations and reports
' fill in. Almost all of this state is held in public fields that other code reads and writes
' directly. Two properties handle motor values and route edits through the undo stack: each setter
' compares with the current value and, only on a real change, pushes a ProperyUndoAction holding
' the old value before assigning. The overload relay id is read from the parent motor starter
' board when one is found, so an element's own stored id shows only when no such board exists and
' the element uses a motor starter.
Imports UKFormsShares
Imports CyriRo.GEMCMaster
Imports CyriRo.GEMCMaster.GEMCMeasurements
Imports ElectricalOMCommon.db


<Serializable()>
Partial Public Class element
   Inherits ElectricalOMCommon.Tree.TreeNode
   Implements System.Runtime.Serialization.ISerializable

   Public _prevent_undo_active As Boolean
   Public _PVString As PV
   Public _TestResOW As TestOW
   Private _valvanix_row As valvanix_row
   Private _GM As GradingMargin
   Private _SelMarks As SelectivityMarks
   Public ___tmp_mark_needs_save_due_to_fix_NYY As Boolean
   Public ExtrCPC As ExtraCPCCalc
   Public SaveTemplate As Boolean


#Region "Revit From here"
   'Revit Details Here
   Public Key As String
   Public Rvt_Key As String
   Public Rvt_FI_Id As String
   Public Rvt_Way As String
   Public Rvt_Type As EnumRevitType
   Public Rvt_Fam As String

   'AS/NZS Load Type
   Private _ASNZSHeatedOrCooledArea As Boolean
   Private _ASNZSExtraPoints() As Data.FinalCircuits.ASNZSExtraPoint

#End Region

   Public _usePowerFactorPanel As Boolean
   Public _PowerFactorPanel As PowerFactorPanel

   Public EEO_Schedule_Guid As String
   Public EEO_off_peak As Boolean


#Region "Report"
   Public Nway As Boolean
   Public _CgFixed As Boolean
   Public _CgBunched As Integer
   Protected _calcs_applied As Boolean
   Public ApplyCalcsFlag As Boolean
   Public _DC_ELV_CPC_Check As Boolean
   Public _UseELVCPC As Boolean
   Public _CableClass As String
   Public _CableID As String
   Public _Remarks As String
   Public _HC As Boolean
   Public _PlanPrefix As String
   Public StreetLigtingCircuitType As EnumStreetLigtingCircuitType

   Public _PhPh As Integer

   Public WayNoFromSchematicPossition As Integer
   Private _NotesForSchematic As String

   Public _ArcCalc As ArcCalc
   Public _ArcCalcLoadEnd As ArcCalc

   Public MobileEOM_Test As List(Of DBRow)
   Private _DateModifiedMobileEOM As String
   Private _DateCreatedMobileEOM As String

   Public DefineKind As Boolean

   ''' <summary>
   ''' Drawing.Color is a value type, so this field is never Nothing. Its default is Color.Empty,
   ''' with all components zero and IsEmpty True.
   ''' </summary>
   Public __color As Drawing.Color

   Public _allow_ac_rcd As Boolean

   'pdcustom:
   Public _devices As Object
   Public _external_devices As Object
   Private _devices_available As Boolean
   Public _post_change_of_phase_contact_devices As Object
   Private _post_change_of_phase_contact_devices_available As Boolean

   Public _Lfire As Double

   Public VDFirePer As Double
   ''' <summary>
   ''' Declared as an ordinary instance field rather than a Const, so each element holds its own
   ''' copy and any code can change it.
   ''' </summary>
   Public Cfire As Double 'constant  1.5x

   Public _ShowLength As Boolean
   Public DisableCableSymbolizationRaise As Boolean
   Public RaiseCableSymbolizatioRequired As Boolean
   Public GapCPC As Boolean


   Public _ShowMeth As Boolean

   'calculated results here

   Public Ib_old As Double
   Public Zs_old As Double
   Public PFC_old As Double

   Public EffectiveTTForIncomerReport As Boolean
   Public EffectiveTxIsolated2ndEarthFault As Boolean

   Public itTerm As Double
   Public it_allowable As Double
   Public _InnForSelectivity As Double

   Public UserDefinedIt As Boolean
   Public UserDefinedItValue As Double

   Public UseEarthLeakage As Boolean
   Public EarthLeakage As Double


   Public _GEMCReader As GEMCMeter


   Public _rcd_load_end As Boolean
   Public _gemcreader_load_end As Boolean

   Public InstallationMethodComply As Boolean

   Public SPD As Boolean
   Public _SPDSettings As SPDSettings
   Public _AFDDNotRequired As Boolean
   Public _AFDD As Boolean
   Public _cpd_load_end As Boolean

   Public _BiDir_NA As Boolean
   Public _BiDir As Boolean

   Public Ief_sep_cpc As Double

   Public Ief_armour_cpc As Double

   Public Cuv As Boolean
   Public _CgSimultaneous As Boolean

   Public _GroundFlat As Integer

   Public GroundMultipleRows As Boolean


   Public OmitSWA As Boolean


   Public reinforced_KA As Double

   'Discrimination of protection setting:
   Public DiscriminationWarning As Boolean
   Public DiscriminationEnergyTxt As String
   Public DiscriminationEnergyIncomerTxt As String
   Public DiscriminationOvercurrentTxt As String
   Public DiscriminationEarthTxt As String

   Public DiscriminationIncomerOvercurrentTxt As String
   Public DiscriminationIncomerEarthTxt As String





   ''' <summary>
   ''' Three separate fields rather than an array, so code that handles each line has to name each
   ''' field explicitly.
   ''' </summary>
   Public RENEW_L1_VAx As Double
   Public RENEW_L2_VAx As Double
   Public RENEW_L3_VAx As Double


#Region "DC PD"
   Public _pre_make_close_op As Boolean
#End Region


#Region "Sides"

#End Region

   Public ShowArcFlash As Boolean
   ''' <summary>
   ''' NonSerialized keeps this field out of the formatter's automatic field-by-field serialization.
   ''' Because the class implements ISerializable, its GetObjectData decides what is persisted, so
   ''' after deserialization this field holds its default unless other code sets it.
   ''' </summary>
   <NonSerialized()> Public _DeviceInSCTmp As DeviceIn




#Region "Report"

   Public TimeAmperesCurve As TimeAmparesCurve
   Public TimeAmperesCurveEarth As TimeAmparesCurve
   Public MotorTimeAmperesCurve As TimeAmparesCurve

   Public _useMotorStartingVoltageDrop As Boolean

   Public _MotorStartingVoltageDropPerCalced_L1 As Double
   Public _MotorStartingVoltageDropPerCalced_L2 As Double
   Public _MotorStartingVoltageDropPerCalced_L3 As Double

   Public Cc1Value As Double
   Public Cc2Value As Double
   Public Cc2ValueExist As Boolean
   Public timeAtPhaseFault As Double
   Public BriefCalcs_I2t_K2S2 As String


#End Region 'end of report



   Public EC As Integer


   Public OmitIn As Boolean

   Public _UseMotorContribution As Boolean

   Public _MotorStartError As Boolean

   Public SDCg As Boolean

   Private _motorOverloadCurveRelay As String
   Public MotorOverloadCurve As TimeAmparesCurve
   Private _motorOverloadCurveIr As Double
   Private _motorOverloadCurveClass As OverloadRelayCurve.EnumOverloadClass
   Private _motorOverloadCurveCutBy As TimeAmparesCurve



   ''' <summary>
   ''' Keyed by a value tuple of an element and a Boolean. Tuple equality uses element's Equals and
   ''' GetHashCode, so lookups with the same node and flag reach the same entry. Also marked
   ''' NonSerialized.
   ''' </summary>
   <NonSerialized()> Private _protectionCurvesAtVolts As Dictionary(Of (element, Boolean), ProtectionCurveAtVolts)


   Public Reg419 As Boolean
   Public Report419 As String
   ''' <summary>
   ''' Non-generic Hashtable, so keys and values are Object and must be cast when read. A missing
   ''' key returns Nothing from the indexer rather than throwing.
   ''' </summary>
   Public energyDiscriminationResults As Hashtable
   Public energyDiscriminationResultsIncomer As Hashtable


   'Invertor properties XL STUFF

   Public LEDSC As Boolean
   Public ExportVoltageRisePer As Double



   Public UseVSDClearingTime As Boolean


   Public _use_actual_volts As Boolean


   Public EarthSysEffective As db.EnumEarthSys

   Public Z1_REPORT As Double
   Public R1_REPORT As Double
   Public X1_REPORT As Double
   Public R1_REPORT_full As Double
   Public X1_REPORT_full As Double

   Public PF_REPORT As Double
   Public IB_REPORT As Double
   Public BTS_PEAK_KA_REPORT As String
   Public BTS_PEAK_CALC_KA_REPORT As String
   Public extra_vd_report As Double
   Public extra_vd_for_max_vd_length As Double
   Public VD_L1_CIRCUIT_REPORT As Double
   Public VD_L1_SUPPLY_REPORT As Double
   Public VD_L1_TOTAL_REPORT As Double
   Public VD_L2_CIRCUIT_REPORT As Double
   Public VD_L2_SUPPLY_REPORT As Double
   Public VD_L2_TOTAL_REPORT As Double
   Public VD_L3_CIRCUIT_REPORT As Double
   Public VD_L3_SUPPLY_REPORT As Double
   Public VD_L3_TOTAL_REPORT As Double
   Public VD_L1_ERROR As Integer
   Public VD_L2_ERROR As Integer
   Public VD_L3_ERROR As Integer
   Public VR_L1_ERROR As Integer
   Public VR_L2_ERROR As Integer
   Public VR_L3_ERROR As Integer
   Public VD_ERROR_Split As Integer

   Public PhaseFaultCPD_LetThroughOrDisconnectionTime_value As Double

   Public PhaseFaultCable_WithstandEnergyOrWithstandDuration_value As Double
   Public CableWithStandDuration As Double

   Public maForUKForms As Double


#Region "TT"
   Public IsTT As Boolean
   Public HMYpage As Integer


   Public AHKpage As Integer
   Public TESTpage As Integer


   ''' <summary>
   ''' Also a non-generic Hashtable, with the same Object keys and values and the same
   ''' Nothing-on-missing-key behaviour.
   ''' </summary>
   Public IDN_forTTResults As Hashtable


   Public auto_node_way As Integer
   Public CableCores As Integer

   Public CablesNum As Integer
   Public CableCoresCheck As Integer

   Public LimitedFaults_Ief As Double
   Public LimitedFaults_IscMin As Double
   Public LimitedFaults_IscMax As Double
   Public LimitedFaults_IscMax1ph As Double
   Public LimitedFaults_IscMaxPhPh As Double
   Public LimitedFaults_IscMaxWithUPSContr As Double
   Public LimitedFaults_IscMax1phWithUPSContr As Double

#End Region

   'Operator of protection start
   Public Floating As Boolean

   Public _ductsConfig As Integer
   Public _ducts As Integer



   Public WarningNote As String
   Public Notes As String

   Public ActualParent As Tree.TreeNode
   Public ActualThis As Tree.TreeNode

   Private fromOpen As Boolean

   Public _DC As Boolean
   Public InverterLoad As Boolean


   Private __IsolatedNoEarth As Boolean
   Private __IsolationPointNode As db
   Public _Class2 As Boolean


   Public _DC_Source3PHRectifier As Boolean
   Public _AmpientTemp As Integer

   Public ReportUnCheckedCircuit As Boolean
   Public ReportUnCheckedSelectivity As Boolean

   Public _UseUserMaxTemp As Boolean
   Public _UserMaxTemp As Double

   Public _UseLengthAllowance As Boolean
   Public _LengthAllowance As Double
#Region "Grouping Ver 1.5.0"
   Public OmitSWAColorIndex As Integer
   Public _ColorGroup As ColorGroup
   Public _ParentForParalleled As Tree.TreeNode
   Public _ParentForSchedules As Tree.TreeNode

#End Region


   Public NodeLevelForReport As String
   Public QR As String
   Public _EqTag As String
   Public _EqTagColor As Integer

   Public _disableGeneralDiscrChange As Boolean 'no need for restore when load fromm db

   Public _ShowWatts As Boolean
   Public _DOSL As Boolean
   Public _ShowKVA As Boolean
   Public _ShowIb As Boolean
   Public _ShowZs As Boolean
   Public _ShowZs80 As Boolean
   Public _ShowPFC As Boolean
   Public _ShowPf As Boolean
   Public _ShowLEV As Boolean

   Public _ShowDIb As Boolean

   Public tmp_Revit_Areas As List(Of String)
   Public _HideKA As Boolean
   Public FTXelement_TMP As System.Xml.Linq.XElement

   Public FTXelement_TMP_DB As System.Xml.Linq.XElement ' use as temporary holder during recalc db etc in mailn calc
   Public FTXelement_TMP_DBTest As System.Xml.Linq.XElement ' use as temporary holder during recalc db etc in closeupstreamdevices function if known as temporary

   Public SupplyConnection As supply.EnumSupplyConnection

   Public _FaultContributionFromMotors As Double
   ''' <summary>
   ''' Unlike _FaultContributionFromMotors just above, this field carries NonSerialized, so the two
   ''' fault contributions do not get the same serialization treatment.
   ''' </summary>
   <NonSerialized()> Public _FaultContributionFromParallelSources As Double


   Public _CalculatedFlag As Boolean
#Region "Upstream device Properties"
   Public ProcceedWithSelectivityEarthQuick As Boolean
   Public ProcceedWithSelectivityQuick As Boolean
   Public UpsteamDeviceExistsForInn As Boolean
   Public UpsteamDeviceExists As Boolean
   Public UpsteamDeviceEarthExists As Boolean

   Public UpsteamTxExists As Boolean

#End Region

   'xl:

   Public cpc_config As Integer
   Public cpc_el As Integer
   Public cpc_ins As Integer

   Public hDay As Double
   Public kWhProf As String

   Public Frequency As Double

   Public ForceMaxVDLimit As Boolean
   Public ForceMaxVDLimitValue As Double
   Public ForceMaxVDLimitValueLights As Double

   Public PDID As String
   Public PDIDUse As Boolean

   Public PDCustomUse As Boolean
   Public PDCustom As String
   Public CumInS As Integer

   Public PDHide As Boolean
   ' Incomer device IDs and labels; only boards (db) set them.
   Public PDInID As String
   Public PDInIDUse As Boolean
   Public PDInCustomUse As Boolean
   Public PDInCustom As String
   Public PDInHide As Boolean
   Public EFInID As String
   Public EFInIDUse As Boolean
   Public EFInCustomUse As Boolean
   Public EFInCustom As String


   Public EFID As String
   Public EFIDUse As Boolean
   Public EFCustomUse As Boolean
   Public EFCustom As String

   Public _tmp_device_symbol_for_propery As Object

   Public NoSel As Boolean
   Public _HideConductor As Boolean

   Public IsSpareLocal As Boolean

   Public _HideCalcs As Boolean


   Public ActiveSupply As supply

   Public IscScenarios As List(Of ShortCircuitCalc)

   '''''''IEC 2019 

   Public EnableRoutes As Boolean
   Public RoutesForControl As Boolean
   Public Routes As List(Of CableRoute)

   Public _tmp_fix_protection_motor_starter_pd_imp As String
   Public _tmp_fix_eom_motor_starter_pd_im As element
   Public _tmp_way_possition As String

   Public ComNE As Boolean
   Public EFViaPh As Boolean
   Public ShowPages As Boolean
   Public PVHeat As Boolean

   Public _NonLimitedIscMaxStartingPoint_report As Double
   Public _LimitedIscMaxStartingPointKA_report As Double
   Public _NonLimitedIscMinStartingPoint_report As Double
   ''' <summary>
   ''' NonSerialized, like _DeviceInSCTmp, so formatter field serialization skips it.
   ''' </summary>
   <NonSerialized()> Public Opt As db.InverterProperties.Optimiser

   Public ActiveUpstreamDeviceTreeNode As Tree.TreeNode
   Public _RDCDD As Boolean

   Public _pf_xel_pd_im As System.Xml.Linq.XElement

   Public OpSeqFault As Double
   Public Cg_nec As NEC_US_Cg
   Public NECContLoad As Boolean
   Public Term_Nec As String
   Public NecParEx As Boolean
   Public Ins_Nec As String

   Public _rvt_opt As rvt_options
   ''' <summary>
   ''' Shared, so one value serves every element. It is Public and neither ReadOnly nor Const, so an
   ''' assignment anywhere changes it for all instances at once.
   ''' </summary>
   Public Shared __ZeroResistance As Double = 0.0000001
#End Region

   ''' <summary>
   ''' Browsable(False) hides this property from property grids. The getter passes MotorAF through
   ''' unchanged, and the setter is the undo-aware way to change it.
   ''' </summary>
   <System.ComponentModel.Browsable(False)> Public Property MotorAFProp() As Double
      Get
         Return MotorAF
      End Get
      Set(ByVal value As Double)
         ' Uses an exact Double comparison. Setting 0.8 when MotorAF is already 0.8 adds no undo
         ' entry, but 0.80000001 does, and that entry stores the old 0.8 under the name
         ' MotorAFProp.
         If value <> MotorAF Then
            _add_property_undo_action("MotorAFProp", MotorAF)
            MotorAF = value
         End If
      End Set
   End Property



   ''' <summary>
   ''' Reads follow a fixed order. When ParentMotorStarter returns a board, that board always
   ''' supplies the id. Otherwise the element's own id is shown only while _UseMotorStarter is True,
   ''' and an empty string is returned in the other case; neither of these two branches returns
   ''' Nothing.
   ''' </summary>
   Public Property MotorOverloadRelayId As String
      Get
         Dim _db As db = ParentMotorStarter()
         If _db Is Nothing Then
            ' Example: with no parent board, _UseMotorStarter True and a stored id of Nothing, the
            ' result is "". With _UseMotorStarter False, a stored id "R1" stays in the field but
            ' reads as "".
            If _UseMotorStarter Then
               Return If(_MotorOverloadRelayId, "")
            End If
            Return ""
         End If
         Return _db.MotorStarterOverloadRelayId
      End Get
      Set(value As String)
         ' Nothing is normalised to an empty string before comparing and storing, so a value
         ' assigned through this setter is never Nothing.
         If value Is Nothing Then value = ""
         ' The field may still be Nothing if it was never set here. Coalescing it to "" means that
         ' assigning "" or Nothing to such an element changes nothing and adds no undo entry.
         If If(_MotorOverloadRelayId, "") <> value Then
            ' The undo entry keeps the raw old field value, which can be Nothing. The setter
            ' writes only the element's own field, so while a parent motor starter board exists,
            ' the getter keeps reporting the board's id after the assignment.
            _add_undo_item(New Tree.ProperyUndoAction(Me, "MotorOverloadRelayId", _MotorOverloadRelayId))
            _MotorOverloadRelayId = value
         End If
      End Set
   End Property


   ''' <summary>
   ''' The node kind is the same for every instance, whatever its fields hold, so it cannot follow
   ''' the element's settings.
   ''' </summary>
   Public Overrides ReadOnly Property TreeNodeType As Tree.TreeNode.EnumTreeNodeType
      Get
         Return EnumTreeNodeType.FC
      End Get
   End Property


   ''' <summary>
   ''' Both parameters lack an As clause and so are typed Object. The name goes through CStr and the
   ''' value is passed on unchanged, which lets callers hand over any property's old value, as
   ''' MotorAFProp does with a Double.
   ''' </summary>
   Protected Sub _add_property_undo_action(ByVal _property_name, ByVal _property_value)
      _add_undo_item(New Tree.ProperyUndoAction(Me, CStr(_property_name), _property_value))
   End Sub


End Class
