' Defines part of the distribution-board node class, which extends the base element with
' board-specific settings, display flags and design-current read-outs. Setters for the board's own
' flags record an undo entry holding the old value before storing the new one, then refresh the
' diagram label or the tree description where one is attached. The two-argument constructor sets
' every default first and only then copies from a source board. The three mirror methods overlay
' calculation results, conductor data or protective-device data from another board in separate
' passes, so a caller can copy just the group it needs.
Imports Microsoft.Win32
Imports System
Imports System.Drawing
Imports System.Collections
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports DevExpress.XtraBars
Imports CustomVDFObjects
Imports System.Threading.Thread
Imports MathNet.Numerics
Imports MathNet.Numerics.Integration
Imports System.Reflection
Imports System.Runtime.InteropServices
Partial Public Class db
    Inherits element
    Implements Runtime.Serialization.ISerializable

    ''' <summary>
    ''' Browsable(False) keeps this out of the property grid, so it is changed from code or from the
    ''' final-circuit editor rather than edited directly.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <ComponentModel.TypeConverter(GetType(YesNoConverter))>
    <ComponentModel.Category("Display options")>
    <ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("Set if the Duty Current (Ib x Diversity factor) will be displayed with the description")>
    <System.ComponentModel.DisplayName("8.Show Duty Current")>
    Public Overridable Shadows Property ShowDutyIb() As Boolean
        Get
            Return _ShowDIb
        End Get
        Set(ByVal value As Boolean)
            If value <> _ShowDIb Then
                ' The undo entry captures the old value before the assignment, so undoing restores
                ' what was shown before.
                _add_undo_item(New Tree.ProperyUndoAction(Me, "ShowDIb", _ShowDIb))
                _ShowDIb = value

                ' Regenerating the description and redrawing run only when all of these hold:
                ' description changes are not disabled, the node has a tag, it sits in a tree
                ' view, and events are not suppressed. Otherwise only the stored flag changes.
                If Not _disableGeneralDiscrChange Then
                    If Not Tag Is Nothing AndAlso Not TreeView Is Nothing Then
                        If Not _no_events() Then
                            Tag.GeneralDescription()
                            Tag.Document.Redraw(True)
                        End If
                    End If
                End If

                ' Main is typed Object, so the editor and tree calls below are late-bound. Any
                ' exception from them, including a missing member, is swallowed and leaves the
                ' stored value already changed.
                Try
                    Dim main As Object = ___main
                    If Not main Is Nothing Then
                        ' Only final-circuit nodes push the flag into the final-circuit editor and
                        ' rebuild their tree text; other node types keep just the stored value.
                        If TreeNodeType = EnumTreeNodeType.FC Then
                            main.FinalCircuitEditor1.DescriptionShowDutyIb() = value
                            SetNodeText(Me, True, main.getTreeShowOptions, False)
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If

        End Set
    End Property

    ''' <summary>
    ''' The override only changes the setter for busbar trunking sections; the getter always defers
    ''' to the base.
    ''' </summary>
    Public Overrides Property length() As Double
        Get
            Return MyBase.length()
        End Get
        Set(ByVal value As Double)
            ' The old length, read through the getter, goes into the undo action before the field
            ' is overwritten. If the section flag is off, or the value is unchanged, the base
            ' setter handles it instead, including for an unchanged value on a section.
            If BusBarTrunkingSection AndAlso value <> _length Then
                _add_property_undo_action("length", length)
                _length = value
                _refresh_diagram_for_section_length()
            Else
                MyBase.length() = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same split as length: busbar sections store the flag locally and relabel the
    ''' diagram, and everything else goes to the base setter.
    ''' </summary>
    Public Overrides Property ShowLength() As Boolean
        Get
            Return MyBase.ShowLength()
        End Get
        Set(ByVal value As Boolean)
            If BusBarTrunkingSection AndAlso value <> _ShowLength Then
                _add_property_undo_action("ShowLength", _ShowLength)
                _ShowLength = value
                _refresh_diagram_for_section_length()
            Else
                MyBase.ShowLength() = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' True only when premises settings exist and their touch-voltage setting is anything other
    ''' than TV_50. A board with no premises settings is never treated as special.
    ''' </summary>
    Public Overrides Function IsSpecialLocation() As Boolean
        Return If(Me.PremisesSettings IsNot Nothing, Me.PremisesSettings.TouchVoltageSetting <> PremisesSettings.EnumTouchVoltage.TV_50, False)
    End Function

    ''' <summary>
    ''' Returns 120 for a DC board and 50 otherwise.
    ''' </summary>
    Public Overrides Function MinVoltsForEarth() As Double
        Return If(DC, 120, 50)
    End Function

    Protected ReadOnly Property _section_units As String
        Get
            Return "m"
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the alternate diagram label for a busbar section from its length. For example, a
    ''' length of 12.5 gives "12.5m"; the number is formatted with the current culture, so a comma
    ''' decimal separator can appear. The label is cleared when length display is off or the
    ''' conductor is hidden, and nothing happens without a tag or while events are suppressed.
    ''' </summary>
    Public Sub _refresh_diagram_for_section_length()
        If Not Tag Is Nothing AndAlso Not _no_events() Then
            If ShowLength Then
                If HideConductor Then
                    Tag._apply_alternate_label("")
                Else
                    Tag._apply_alternate_label(_length.ToString + _section_units)
                End If
            Else
                Tag._apply_alternate_label("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only records undo and stores the flag. It does not relabel the diagram; the length and
    ''' ShowLength setters do that for sections.
    ''' </summary>
    Public Property BusBarTrunkingSection As Boolean
        Get
            Return _bus_bar_trunking_section
        End Get
        Set(value As Boolean)
            If value <> _bus_bar_trunking_section Then
                ' The getter is read before the assignment, so the undo action holds the previous
                ' flag.
                _add_undo_item(New Tree.ProperyUndoAction(Me, "BusBarTrunkingSection", BusBarTrunkingSection))
                _bus_bar_trunking_section = value
            End If
        End Set
    End Property

    Public Property BusBarTrunkingSystem As Boolean
        Get
            Return _bus_bar_trunking_system
        End Get
        Set(value As Boolean)
            If value <> _bus_bar_trunking_system Then
                _add_undo_item(New Tree.ProperyUndoAction(Me, "BusBarTrunkingSystem", BusBarTrunkingSystem))
                _bus_bar_trunking_system = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Every db child is checked: a busbar section recurses into its own children and gives
    ''' False if that does, and any other db gives False. Children that are not db are skipped,
    ''' and a node with no db children gives True.
    ''' </summary>
    Public Shared Function IsOnlyFinalLoadsBTS(ByVal BTS As db) As Boolean
        For Each node As element In BTS.Nodes
            If TypeOf node Is db Then
                If CType(node, db).BusBarTrunkingSection Then
                    If Not IsOnlyFinalLoadsBTS(CType(node, db)) Then Return False
                Else
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Appends the strings "1" to "100" to the shared Ways list. The list is not cleared first, so
    ''' calling it twice duplicates every entry.
    ''' </summary>
    Public Shared Sub InitWays()
        For i As Integer = 1 To 100
            Ways.Add(CStr(i))
        Next
    End Sub
    ''' <summary>
    ''' Appends "2", "4", and so on up to "100", 50 even entries, to the shared vertical list, again
    ''' without clearing it.
    ''' </summary>
    Public Shared Sub InitWaysVertical()
        For i As Integer = 2 To 100 Step 2
            WaysVertical.Add(CStr(i))
        Next
    End Sub

    <System.Reflection.Obfuscation(Feature:="renaming")>
    <ComponentModel.Browsable(False)>
    <ComponentModel.Category("[Settings]")>
    <ComponentModel.DefaultValue("")>
    <System.ComponentModel.TypeConverter(GetType(WaysTypeConverter))>
    <System.ComponentModel.Description("Select the circuit ways of the distribution board")>
    <System.ComponentModel.DisplayName("Circuit ways")>
    Public Property WaySelection() As String
        Get
            ' The getter reports the current ways count as text. The setter never writes that
            ' field itself.
            Return CStr(_ways_value)
        End Get
        Set(ByVal value As String)
            ' The change is passed to the active main form's ChangeWays only when a main form is
            ' active and this board sits in a tree view. In any other state the setter has no
            ' effect. CInt throws on text that is not numeric.
            Dim main As Object = Functions._GlobalData._MainFormObject.ActiveMain()
            If Not main Is Nothing Then
                If Not TreeView Is Nothing Then
                    If Not main.ChangeWays(Me, CInt(value)) Then
                        value = CStr(_ways_value)
                    End If
                End If
            End If
        End Set
    End Property

    <System.Reflection.Obfuscation(Feature:="renaming")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.Category("Design current")>
    <ComponentModel.DefaultValue("")>
    <System.ComponentModel.DisplayName("L1")>
    Public ReadOnly Property InfoDesignLoad_L1() As String
        Get
            Dim strResults As String
            ' This phase is reported when the board's color is Sienna, when type equals 3, or when
            ' a phase-to-phase board includes L1. Otherwise the text is "0.00", with no "A"
            ' suffix.
            If Color = Drawing.Color.Sienna OrElse [type] = 3 OrElse (IsPhPh() AndAlso PhPhHasL1()) Then
                If ParallelSourcesCount > 1 Then
                    ' With parallel sources, the per-source current is multiplied by the source
                    ' count, rounded to 3 places, then shown with 2. For example, 2 sources at
                    ' 10.1234 A gives 20.2468, then 20.247, then "20.25A".
                    strResults = System.Math.Round(ParallelSourcesCount * IB_L1, 3).ToString("F2") & "A"
                Else
                    strResults = Electrical2OMeditionFunctions.myRound(IB_L1, 3).ToString("F2") & "A"
                End If
            Else
                strResults = "0.00"
            End If

            Return strResults
        End Get
    End Property

    <System.Reflection.Obfuscation(Feature:="renaming")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.Category("Design current")>
    <ComponentModel.DefaultValue("")>
    <System.ComponentModel.DisplayName("L2")>
    Public ReadOnly Property InfoDesignLoad_L2() As String
        Get
            Dim strResults As String
            ' Works like L1, but selects L2 by the color Black or a phase-to-phase board that
            ' includes L2.
            If Color = Drawing.Color.Black OrElse [type] = 3 OrElse (IsPhPh() AndAlso PhPhHasL2()) Then
                If ParallelSourcesCount > 1 Then
                    ' Shows the total over all parallel sources, scaled the same way as L1.
                    strResults = System.Math.Round(ParallelSourcesCount * IB_L2, 3).ToString("F2") & "A"
                Else
                    strResults = Electrical2OMeditionFunctions.myRound(IB_L2, 3).ToString("F2") & "A"
                End If
            Else
                strResults = "0.00"
            End If

            Return strResults
        End Get
    End Property

    <System.Reflection.Obfuscation(Feature:="renaming")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.Category("Design current")>
    <ComponentModel.DefaultValue("")>
    <System.ComponentModel.DisplayName("L3")>
    Public ReadOnly Property InfoDesignLoad_L3() As String
        Get
            Dim strResults As String
            ' Works like L1, but selects L3 by the color Gray or a phase-to-phase board that
            ' includes L3.
            If Color = Drawing.Color.Gray OrElse [type] = 3 OrElse (IsPhPh() AndAlso PhPhHasL3()) Then
                If ParallelSourcesCount > 1 Then
                    ' Shows the total over all parallel sources, scaled the same way as L1.
                    strResults = System.Math.Round(ParallelSourcesCount * IB_L3, 3).ToString("F2") & "A"
                Else
                    strResults = Electrical2OMeditionFunctions.myRound(IB_L3, 3).ToString("F2") & "A"
                End If
            Else
                strResults = "0.00"
            End If

            Return strResults
        End Get
    End Property

    ''' <summary>
    ''' Sets the defaults for a new board. Any value set here can be overwritten by _mirror at
    ''' the end.
    ''' </summary>
    ''' <summary>
    ''' A new board with the defaults below and nothing copied, and a key of its own that its
    ''' name is built from ("DB_" and the key), as every board's is.
    ''' </summary>
    Public Sub New()
        ' Passing Nothing means the copy step at the end of the other constructor is skipped. The
        ' key and name are then set after all defaults are in place.
        Me.New(Nothing, 0)
        Key = Functions.getGUID(False)
        Name = "DB_" & Key
    End Sub

    Public Sub New(ByVal db As db, ByVal e As Integer)
        ' The base constructor receives the same source and integer before any board defaults are
        ' applied.
        MyBase.New(db, e)
        Me.PremisesSettings = New PremisesSettings()
        ZeMeasured = 0.1
        Mounting = "Surface"
        IPRating = "IP 4X"
        Classification = ""
        BoardRating = ""
        BoardFaultLevel = ""
        BoardRMS1s = ""

        Use_UPS_pf = False
        UPS_pf = 1
        UPS_R = 0
        UPS_Eff = 100
        UPS_Harmonics_Per = 3
        UPS_Charging_Current = 1
        _UPS_KVA = 10

        _incomer_rcd_classification_type = "A"
        _ways_value = 4
        FromSource_vold_drop_L1 = 0
        FromSource_vold_drop_L2 = 0
        FromSource_vold_drop_L3 = 0
        FromSource_vold_drop_L1_per = 0
        FromSource_vold_drop_L2_per = 0
        FromSource_vold_drop_L3_per = 0

        FromSource_vold_rise_L1 = 0
        FromSource_vold_rise_L2 = 0
        FromSource_vold_rise_L3 = 0
        FromSource_vold_rise_L1_per = 0
        FromSource_vold_rise_L2_per = 0
        FromSource_vold_rise_L3_per = 0
        max_element_vold_drop = 0
        db_count = 0
        ' This takes whatever SplitHalfWindingR holds at this point in construction, not a fixed
        ' number.
        vold_drop_percentage = SplitHalfWindingR
        loads = New Hashtable
        final_vold_drop = 0
        IsBalanced = True
        AutoDiversityOnSubCircuits = False
        _isSwitchBoard = False
        _copied_hidden_supply_way = -1
        ' Each board gets its own new lists and arrays here, so boards built from defaults share
        ' no collections.
        _SpaceRows = New List(Of SpaceRow)()
        DF_L1 = 1
        DF_L2 = 1
        DF_L3 = 1
        PreDefineLoad_L1 = 2.3
        PreDefineLoad_L2 = 2.3
        PreDefineLoad_L3 = 2.3
        PreDefinePF_L1 = 1
        PreDefinePF_L2 = 1
        PreDefinePF_L3 = 1
        PreDefineLoad_TmpForPhPh = -1
        useDForPreDefineLoad = 0
        IsolatedLocalEarth = False
        UseLocalEarth = False
        LocalRe = 0
        LocalXe = 0
        LocalRother = 0
        LocalXother = 0
        _use_isolating_switch = True
        _isolating_switch_ampare = 63
        isolating_switch_type = "AC21"
        StopRaiseCPDIncomer = False
        RaiseCPDRequiredIncomer = False
        StopRaiseEarthIncomer = False
        RaiseEarthRequiredIncomer = False
        _DeviceSettingsIncomer = New List(Of DeviceIn.DeviceSettingContainer)
        _useIncomerSC = False
        _useIncomerEarth = False
        _IncomerIDn_RCD = 30
        _IncomerInn_RCD = 40
        _IncomerRCDAdjustableSec = 0.04
        IncomerSCUltimeate_kA = 10
        IncomerSCService_kA = 7.5
        _DC_Ikm_Incomer = 1
        IncomersEarthDiscriminationIsOk = 1
        IncomersSCDiscriminationIsOk = True
        isSpare = False
        VELROTECSurge = ""
        VELROTECZe = ""
        VELROTECRe = ""
        AHKSIsc = ""
        AHKDIsc = ""
        AHKMOhms = ""
        HasPFC = False
        PFCValue = 1
        _ParallelProtectionIncomer = 1
        _ParallelProtectionDeratingIncomer = 1
        _isSplitDB = False
        Generator = Nothing
        DBCloneName = ""
        DBClone = Nothing
        Re_circuit_1ph = 0
        Xe_circuit_1ph = 0
        Re_circuit_1ph_min = 0
        Re_circuit_1ph_max = 0
        Xe_circuit_1ph_min = 0
        Xe_circuit_1ph_max = 0
        MaxIscPhPh = 0
        MaxIsc1Ph = 0
        MinIscPhPh = 0
        MinIsc1Ph = 0

        _TransformerVoltsPhase = 12
        _TransformerKVA = 10
        _TransformerZ_per = 6
        _TransformerCosf = 0.8
        _TransformerPF = 1
        _TransformerIpf = 1.52
        _TransformerInrush = 10
        _TransformerInrushDuration = 0.1
        _TxInrushTau = DefaultTxInrushTau
        _TxTap = 0
        LLWattsPF = 1
        TransformerVoltDrop = 8

        _MotorStarterOverload = 10

        _MotorStarterOverloadClass = OverloadRelayCurve.EnumOverloadClass.NA
        _TransferSwitchLoad = 10
        Me.DinRailLevels = 1
        Harmonics_L1 = 0
        Harmonics_L2 = 0
        Harmonics_L3 = 0
        Harmonic_total_per = 0
        Harmonic_total_amps = 0
        Point_Load_L1 = New myPoint()
        Point_Load_L2 = New myPoint()
        Point_Load_L3 = New myPoint()
        Point_Load_df_L1 = New myPoint()
        Point_Load_df_L2 = New myPoint()
        Point_Load_df_L3 = New myPoint()
        Point_Harmonic_L1 = New myPoint()
        Point_Harmonic_L2 = New myPoint()
        Point_Harmonic_L3 = New myPoint()
        IsBTS = False
        BusbarCableIndex = 30
        BusbarCSA = 2.5
        BusbarIt = 2.5
        BusbarCSAIndex = 0
        BusbarMethod = "999"
        BusbarParallel = 1

        UseBusbarParallel = False

        BusbarCPCMethod = 0
        UseLimitedIncomer = False

        ElementsMoreThanTwo = False
        SpareLoadPercentage = 0
        _PhaseType = EnumPhaseType.threephase

        _ParallelSwitchesSave = New List(Of db)
        _ParallelSwitches = New List(Of db)
#Region "Rectifier"
        _ParallelRectifiers = 1
        _RectifierLoad = 1
        _IbRectifierDownstream = 0
#End Region
        _rcbo_type_incomer = "A"
        _CPDPolesIncomer = 1
        ExcludeFromVELROTEC = False
        _TMP_STAR_DELTA_CONNECTION = False

        ' Single(1) allocates two elements, indices 0 and 1, for each of these per-phase and
        ' phase-pair load arrays.
        _P_load_br = New Single(1) {}
        _P_load_bl = New Single(1) {}
        _P_load_gr = New Single(1) {}
        _P_load_br_sp = New Single(1) {}
        _P_load_bl_sp = New Single(1) {}
        _P_load_gr_sp = New Single(1) {}

        _P_load_l1 = New Single(1) {}
        _P_load_l2 = New Single(1) {}
        _P_load_l3 = New Single(1) {}


        _P_load_brbl = New Single(1) {}
        _P_load_blgr = New Single(1) {}
        _P_load_brgr = New Single(1) {}

        _P_load_brbl_sp = New Single(1) {}
        _P_load_blgr_sp = New Single(1) {}
        _P_load_brgr_sp = New Single(1) {}

        _P_load_l1l2 = New Single(1) {}
        _P_load_l2l3 = New Single(1) {}
        _P_load_l1l3 = New Single(1) {}

        ' The flag is set so the load figures are marked as still to be initialised for this new
        ' board.
        _loads_need_init = True


        _Revisions = New List(Of ProjectInfo.ProjectRevision)()

        TP_LOAD_Correction = 0
        TP_LOAD_Correction_df = 0
        TP_LOAD_Correction_sp = 0

        TP_LOAD_Correction_from_downstream = 0
        TP_LOAD_Correction_df_from_downstream = 0
        TP_LOAD_Correction_sp_from_downstream = 0

        MaxPVStringIsc_stc_local = -1

        _tmp_is_main_db_not_protected = False
        ___SkipJBMotorStarter = False

        ' Copying happens only when the source's runtime type is exactly db. A derived type fails
        ' the GetType comparison, so such a source leaves only the defaults.
        If db IsNot Nothing AndAlso db.GetType() Is GetType(db) Then
            _mirror(db)
        End If

    End Sub


    ''' <summary>
    ''' Copies voltages, fault currents, impedances, voltage-drop and report values, correction
    ''' factors and per-phase currents from another board. It does nothing when the source is marked
    ''' NonIdenticalParalleled, so a non-identical parallel board keeps its own results.
    ''' </summary>
    Public Overridable Sub _mirror_calcs(ByVal _from_node As db)
        If Not _from_node.NonIdenticalParalleled Then
            _VoltsPhase = _from_node._VoltsPhase
            _VoltsThreePhase = _from_node._VoltsThreePhase
            VoltsEarth = _from_node.VoltsEarth
            protection_KA = _from_node.protection_KA
            protectionService_KA = _from_node.protectionService_KA
            Iz = _from_node.Iz
            Ib = _from_node.Ib
            Inn = _from_node.Inn
            it = _from_node.it
            MultiplierForInn = _from_node.MultiplierForInn
            vold_drop = _from_node.vold_drop
            maxIsc = _from_node.maxIsc
            minIsc = _from_node.minIsc
            minIscNonLimited1Ph = _from_node.minIscNonLimited1Ph
            Ief = _from_node.Ief
            _ParentForParalleled = _from_node._ParentForParalleled
            BriefCalcs_I2t_K2S2 = _from_node.BriefCalcs_I2t_K2S2
            pdActualTimeAtEarthFault = _from_node.pdActualTimeAtEarthFault
            pdTimeAtEarthFaultWithstand = _from_node.pdTimeAtEarthFaultWithstand
            t = _from_node.t
            RCDuseDescription = _from_node.RCDuseDescription
            InstallationSetting = _from_node.InstallationSetting


            Has_LimitedFaults_Ief = _from_node.Has_LimitedFaults_Ief
            Has_LimitedFaults_IscMin = _from_node.Has_LimitedFaults_IscMin
            Has_LimitedFaults_IscMax = _from_node.Has_LimitedFaults_IscMax
            Has_LimitedFaults_IscMax1ph = _from_node.Has_LimitedFaults_IscMax1ph
            Has_LimitedFaults_IscMaxPhPh = _from_node.Has_LimitedFaults_IscMaxPhPh
            LimitedFaults_Ief = _from_node.LimitedFaults_Ief
            LimitedFaults_IscMin = _from_node.LimitedFaults_IscMin
            LimitedFaults_IscMax = _from_node.LimitedFaults_IscMax
            LimitedFaults_IscMax1ph = _from_node.LimitedFaults_IscMax1ph
            LimitedFaults_IscMaxPhPh = _from_node.LimitedFaults_IscMaxPhPh
            LimitedFaults_IscMaxWithUPSContr = _from_node.LimitedFaults_IscMaxWithUPSContr
            LimitedFaults_IscMax1phWithUPSContr = _from_node.LimitedFaults_IscMax1phWithUPSContr
            LimitedIscMaxStartingPointKA = _from_node.LimitedIscMaxStartingPointKA

            PhaseFaultCPD_LetThroughOrDisconnectionTime = _from_node.PhaseFaultCPD_LetThroughOrDisconnectionTime
            PhaseFaultCable_WithstandEnergyOrWithstandDuration = _from_node.PhaseFaultCable_WithstandEnergyOrWithstandDuration
            PhaseFaultCPD_LetThroughOrDisconnectionTxt = _from_node.PhaseFaultCPD_LetThroughOrDisconnectionTxt
            PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt = _from_node.PhaseFaultCable_WithstandEnergyOrWithstandDurationTxt

            ' The report fields are filled from the source's public properties rather than its
            ' matching report fields.
            _NonLimitedIscMaxStartingPoint_report = _from_node.NonLimitedIscMaxStartingPoint
            _LimitedIscMaxStartingPointKA_report = _from_node.LimitedIscMaxStartingPointKA
            _NonLimitedIscMinStartingPoint_report = _from_node.NonLimitedIscMinStartingPoint

            TouchV = _from_node.TouchV
            touchVolts = _from_node.touchVolts
            LimitedFaults_IscMax = _from_node.LimitedFaults_IscMax
            ZsOnEarthFault = _from_node.ZsOnEarthFault
            upper_lim_zs = _from_node.upper_lim_zs
            cpc = _from_node.cpc
            max_zs_for_report = _from_node.max_zs_for_report
            VD_L1_CIRCUIT_REPORT = _from_node.VD_L1_CIRCUIT_REPORT
            VD_L2_CIRCUIT_REPORT = _from_node.VD_L2_CIRCUIT_REPORT
            VD_L3_CIRCUIT_REPORT = _from_node.VD_L3_CIRCUIT_REPORT
            VD_L1_SUPPLY_REPORT = _from_node.VD_L1_SUPPLY_REPORT
            VD_L2_SUPPLY_REPORT = _from_node.VD_L2_SUPPLY_REPORT
            VD_L3_SUPPLY_REPORT = _from_node.VD_L3_SUPPLY_REPORT
            VD_L1_TOTAL_REPORT = _from_node.VD_L1_TOTAL_REPORT
            VD_L2_TOTAL_REPORT = _from_node.VD_L2_TOTAL_REPORT
            VD_L3_TOTAL_REPORT = _from_node.VD_L3_TOTAL_REPORT
            vd_L1_per = _from_node.vd_L1_per
            vd_L2_per = _from_node.vd_L2_per
            vd_L3_per = _from_node.vd_L3_per
            Z1_REPORT = _from_node.Z1_REPORT
            R1_REPORT = _from_node.R1_REPORT
            X1_REPORT = _from_node.X1_REPORT
            Harmonics_L1_calc_per = _from_node.Harmonics_L1_calc_per
            Harmonics_L2_calc_per = _from_node.Harmonics_L2_calc_per
            Harmonics_L3_calc_per = _from_node.Harmonics_L3_calc_per
            PF_L1 = _from_node.PF_L1
            PF_L2 = _from_node.PF_L2
            PF_L3 = _from_node.PF_L3
            DF_L1 = _from_node.DF_L1
            DF_L2 = _from_node.DF_L2
            DF_L3 = _from_node.DF_L3

            load_br = _from_node.load_br
            load_bl = _from_node.load_bl
            load_gr = _from_node.load_gr

            Re_circuit = _from_node.Re_circuit
            Xe_circuit = _from_node.Xe_circuit
            Re_circuit_min = _from_node.Re_circuit_min
            Xe_circuit_min = _from_node.Xe_circuit_min

            Ct = _from_node.Ct
            Ca = _from_node.Ca
            Ci = _from_node.Ci
            Cg = _from_node.Cg
            Cc1 = _from_node.Cc1
            Cc2 = _from_node.Cc2
            Cuv = _from_node.Cuv
            Cfire = _from_node.Cfire
            Ib = _from_node.Ib
            IB_REPORT = _from_node.IB_REPORT
            PF_REPORT = _from_node.PF_REPORT
            pf = _from_node.pf
            R1 = _from_node.R1
            X1 = _from_node.X1

            eff_R1 = _from_node.eff_R1
            eff_X1 = _from_node.eff_X1

            IB_L1 = _from_node.IB_L1
            IB_L2 = _from_node.IB_L2
            IB_L3 = _from_node.IB_L3
            IB_N = _from_node.IB_N
            maxVoldDrop = _from_node.maxVoldDrop
            MotorEffectiveDF = _from_node.MotorEffectiveDF
            error_message = _from_node.error_message

        End If
    End Sub

    ''' <summary>
    ''' The base copy runs first. The board-only conductor data below is added only when the source
    ''' reports the DB node type, and DirectCast throws if such a source is not actually a db.
    ''' </summary>
    Public Overrides Sub _mirror_conductor(ByVal _from_node As element, ByVal Optional for_parallel_sources As Boolean = False, ByVal Optional CopyLength As Boolean = True, ByVal Optional CopyCorrectionFactors As Boolean = True)
        MyBase._mirror_conductor(_from_node, for_parallel_sources, CopyLength, CopyCorrectionFactors)
        If _from_node.TreeNodeType() = EnumTreeNodeType.DB Then
            Dim node As db = DirectCast(_from_node, db)
            ' Hidden-conductor state is not copied when mirroring for parallel sources, so each
            ' parallel source keeps its own visibility.
            If Not for_parallel_sources Then
                _HideConductor = node._HideConductor
            End If
            VoltDropSetting = node.VoltDropSetting
            vold_drop_percentage = node.vold_drop_percentage
            BusbarMethod = node.BusbarMethod
            eff_R1 = node.eff_R1
            eff_X1 = node.eff_X1
            BWCBent = node.BWCBent
        End If
    End Sub

    ''' <summary>
    ''' The base call always receives True for every incomer flag and the SPD flag, whatever the
    ''' caller passes. The caller's incomer and SPD flags only gate the board-specific copying
    ''' below.
    ''' </summary>
    Public Overrides Sub _mirror_devices(ByVal _from_node As element, ByVal Optional ocpd As Boolean = True, ByVal Optional rcd As Boolean = True, ByVal Optional incomer_ocpd As Boolean = True, ByVal Optional incomer_rcd As Boolean = True, ByVal Optional incomer_isolator As Boolean = True, ByVal Optional spd As Boolean = True)
        MyBase._mirror_devices(_from_node, ocpd, rcd, True, True, True, True)
        If _from_node.TreeNodeType() = EnumTreeNodeType.DB Then
            Dim node As db = DirectCast(_from_node, db)
            If incomer_ocpd Then
                ' Clearing the time-current curve means the incomer protection curve is not shared
                ' with the source after the device identifiers are copied.
                IncomersTimeAmperesCurve = Nothing
                _useIncomerSC = node._useIncomerSC
                _PDSCIncomerId = node._PDSCIncomerId
                ' Incomer device settings are copied only when the source's incomer device has
                ' settings and its settings list exists. Otherwise this board keeps its current
                ' settings list.
                If node.DeviceInIncomerSC.HasSettings AndAlso node.DeviceSettingsIncomer IsNot Nothing Then
                    DeviceSettingsIncomer = DeviceIn.CopySettings(node.DeviceInIncomerSC, node.DeviceSettingsIncomer, True)
                End If

                _rcbo_type_incomer = node._rcbo_type_incomer

                _BiDir_Incomer = node._BiDir_Incomer
                _BiDir_Incomer_NA = node._BiDir_Incomer_NA

            End If

            If incomer_rcd Then
                _useIncomerEarth = node._useIncomerEarth
                ' The bidirectional flags are copied here as well as in the overcurrent branch, so
                ' copying only the RCD still brings them across.
                _BiDir_Incomer = node._BiDir_Incomer
                _BiDir_Incomer_NA = node._BiDir_Incomer_NA
                _incomer_rcd_classification_type = node._incomer_rcd_classification_type
                ' The earth-fault curve is cleared for the same reason as the overcurrent curve.
                IncomersTimeAmperesCurveEarth = Nothing
                _RCDIncomerId = node._RCDIncomerId
                _IncomerRCDAdjustableSec = node._IncomerRCDAdjustableSec
                _IncomerInn_RCD = node._IncomerInn_RCD
                _IncomerIDn_RCD = node._IncomerIDn_RCD
            End If
            If incomer_isolator Then
                _use_isolating_switch = node._use_isolating_switch
                isolating_switch_type = node.isolating_switch_type
                _isolating_switch_ampare = node._isolating_switch_ampare
            End If
            If spd Then
                _useIncomerSPD = node._useIncomerSPD
                ' The SPD settings are cloned so that the two boards do not share one object. If
                ' the source has none, this board keeps its own.
                If node.SPDSettings IsNot Nothing Then _SPDSettings = node.SPDSettings.Clone()
            End If
        End If
    End Sub
End Class
