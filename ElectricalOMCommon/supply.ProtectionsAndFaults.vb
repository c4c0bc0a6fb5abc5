' The partial supply class gives a new source node its defaults and works out its protection
' rating, its fault and earth-loop labels and its voltage regulation from stored impedances and
' device settings. Protection devices are looked up by ID through ProjectData on each read. The
' parallel-protection getters return the stored count and derating only when that device is a
' fuse, which is what getProtectionInn relies on. Most setters record an undo action before
' changing a field. When the node has a Tag and TreeView and events are not suppressed, they then
' refresh the Tag's description and source kind.
Imports System.ComponentModel
Imports DXDimension
Imports ThreadingTimer = System.Threading.Timer

Partial Public Class supply
    Inherits Tree.TreeNode

    ''' <summary>
    ''' Sets every default before the node joins a tree. Key is assigned last because the base Name
    ''' is built from it as "Supply_" followed by the key.
    ''' </summary>
    Public Sub New()
        TNCStype = EnumTNCSType.PME
        SortIndex = -1
        Me.PremisesSettings = New PremisesSettings()
        _SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(CStr(100000009))
        ' Parallel counts and deratings start at 1, so the products in getProtectionInn leave a
        ' device rating unchanged until a user sets them.
        _ParallelProtection = 1
        _ParallelProtectionDerating = 1
        _HVParallelProtection = 1
        _HVParallelProtectionDerating = 1
        PrimaryVoltage = 11
        PrimaryMVA = 250
        SinglePhaseType = 1
        UseCT = False
        CTR_Primary = 100
        CTR_Secondary = 5
        CT_Check = False
        CT_Class = 0
        CT_ALF = 20
        CT_VA = 0
        CT_Rct = 0
        CT_Rb = 0
        CT_Ek = 0
        UseMVCable = False
        MVCableID = "XLPE-MV/S/Cu"
        MVCableSize = 16
        MVCableLength = 15
        MVCableParallel = 1
        MVUseArcFlash = False
        EACProtectionDevicePoles = 1
        EACdeviceSettings = New List(Of DeviceIn.DeviceSettingContainer)
        UseEACProtection = False
        UseCurrentLimitngEACProtection = False
        UseCurrentLimitingHVProtection = False
        _EACProtectionID = "1064A95020BEB1DF6B2928EE"
        HVRatingPercent = 100
        HVProtectionDevicePoles = 1
        HVdeviceSettings = New List(Of DeviceIn.DeviceSettingContainer)
        _UseHVProtection = False
        _HVProtectionID = "A2378589A4349686A2726ADF"
        ' Cmax and Cmin stay at 1 until SetCmaxCminFromMain applies the application options.
        Cmax = 1
        Cmin = 1
        CableSelectionEartingConductor = New CableSelection()
        CableSelectionMeterTail = New CableSelection()
        _type = 1
        pf1 = 0.3
        pf1n = 0.3
        pf2 = 0.5
        supply_count = 0
        velrotec_index = 0
        _description = "User defined source"
        systima_paroxis_index = 0
        _imax1 = 12.027911
        _imax2 = 6.916089
        _max_valtage_drop = 4
        VRiseLimit = 2
        kind = 0UI
        BondingConductor_CSA = 10
        BondingEl = 0
        TransformerKVA = 500
        TxClass = ""
        SystemDetail = 0
        SystemDetailTTelectrode = 1
        SystemDetailTTelectrodeDescription = "Ράβδος / Σωλήνα"
        SystemDetailTTground = 1
        SystemDetailTTgroundDescription = "Αργιλώδες / Πηλώδες / Αγρού"
        SystemetailTTLength = 1
        SystemDetailTTDiameter = 0.025
        SystemDetailTTDepth = 0.5
        Re_circuit = 0.00576
        Xe_circuit = 0.01832
        Rpn_circuit = 0.00576
        Xpn_circuit = 0.01832
        Re_earth = 0.01662
        Xe_earth = 0.02879
        Ra = 0
        Xa = 0
        earthingConductorR = 0
        earthingConductorX = 0
        cable_length = 0
        cable_description = "35mm² Al"
        _VELROTEC_supply_method_index = 3
        VELROTEC_supply_method_description = "User defined source"
        _DC_Ikm = 1
        OverloadByMainIncomer = False
        _VoltageStep = 1
        BackUpKA = 80
        useInDescriminationCheck = True
        GeneratorImpedance = 10
        GeneratorImpedanceZeroSequence = 6
        GeneratorImpedanceSubTr = 0
        TxZeroSeq = 6
        useMeterTails = False
        meterTailsCable1Code = "XLPE90/M/Al"
        meterTailsCable2Code = "XLPE90/M/Al"
        meterTailsLength1 = 20
        meterTailsLength2 = 10
        meterTailsMethod1 = "Στο έδαφος"
        meterTailsMethod2 = "Επιφανιακά"
        meterTailsS1 = 16
        meterTailsS2 = 16
        meterTailsR1 = 0.0375
        meterTailsX1 = 0
        meterTailsR2 = 0.01875
        meterTailsX2 = 0
        meterTailsR1_1Ph = 0.065625
        meterTailsX1_1Ph = 0
        meterTailsR2_1Ph = 0.0328125
        meterTailsX2_1Ph = 0
        usemeterTails2 = False
        AirGround = 0
        VoltsPhase = 230
        useBondingConductor = True
        isFaultLimited = False
        useEarthingConductor = False
        VoltDropSetting = 0
        Frequency = 50
        CumulativeInrushKinds = db.EnumInrushKinds.All
        CumulativeInrushDecay = True
        ' All four parallel-source lists start empty rather than Nothing, so callers can count or
        ' iterate them at once.
        _ParallelSources = New List(Of supply)
        _ParallelSourcesSave = New List(Of supply)
        _ParallelNonIndenticalSourcesSave = New List(Of supply)
        _ParallelNonIndenticalSources = New List(Of supply)
        FreqXMultiplier = 1
        ' Each warning table and lookup dictionary is created empty, so a new supply can collect
        ' warnings and keys without null checks.
        DiscriminationWarnings = New Hashtable
        CalculationWarnings = New Hashtable
        VoltageDropWarnings = New Hashtable
        LoadWarnings = New Hashtable
        InActiveWarnings = New Hashtable
        TestResultsWarnings = New Hashtable
        CriticalWarnings = New Hashtable
        warning_elements = New List(Of Tree.TreeNode)
        Warning_commendation = New List(Of String)
        AllWarnings = New Dictionary(Of Tree.TreeNode, Hashtable)
        MultiThreadDbs = New List(Of db)
        MultiThreadSWBs = New List(Of db)
        TotalDbs = 0
        TotalFCs = 0
        TotalDbsNoCable = 0
        NodeKeys = New Dictionary(Of String, Tree.TreeNode)
        RVT_Keys = New Dictionary(Of String, Tree.TreeNode)
        Rvt_FamelyInstIds = New Dictionary(Of String, Tree.TreeNode)
        DBFCLimits = New Dictionary(Of db, Integer)
        PowerFactors = New List(Of element)
        UpstreamVoltageStepForSelectivity = 1
        MotorsContributing = New List(Of element)
        UPSs_Tx_Rect = New List(Of db)
        Key = Functions.getGUID(False)
        MyBase.Name = "Supply_" & Key
    End Sub
    ''' <summary>
    ''' Returns LoadKVA only when SimplifiedFaults is on and the method index is 3; every other
    ''' combination uses TransformerKVA. For example, with SimplifiedFaults off, index 3 still
    ''' returns TransformerKVA.
    ''' </summary>
    Public Function getkVAForParallelLoads() As Double
        Dim kva As Double
        If (SimplifiedFaults) Then
            If (_VELROTEC_supply_method_index = 3) Then
                kva = LoadKVA
            Else
                kva = TransformerKVA
            End If
        Else
            kva = TransformerKVA
        End If
        Return kva
    End Function
    Public Property GMP As CurvePoint
        Get
            Return _GMP
        End Get
        Set(value As CurvePoint)
            ' There is no equality check here, so assigning the same curve point still adds an
            ' undo entry holding the old value.
            _add_undo_item(New Tree.ProperyUndoAction(Me, "GMP", _GMP))
            _GMP = value
        End Set
    End Property
    Public Function CalcVoltageRegulation() As Double
        If (VoltageRegulationSetting = EnumVoltageRegulationSetting.None) Then
            Return 0
        Else
            Dim V1Phase = VoltsPhase
            Dim V3Phase = get3phVFrom1phV()
            Dim S As Double = 0
            Dim pf As Double = 1
            If (MainDb IsNot Nothing) Then
                ' Without a MainDb the power factor stays at 1, so the angle is 0 and the sine
                ' terms vanish.
                pf = MainDb.pf
            End If
            If (VoltageRegulationSetting = EnumVoltageRegulationSetting.RunningLoad) Then
                If (MainDb IsNot Nothing) Then
                    ' The three phase loads are summed and divided by the parallel source count,
                    ' so each source carries only its share of the board's load.
                    S = (MainDb.load_br + MainDb.load_bl + MainDb.load_gr) / MainDb.ParallelSourcesCount
                End If
            ElseIf (VoltageRegulationSetting = EnumVoltageRegulationSetting.FullLoad) Then
                S = TransformerKVA
            End If


            Dim I As Double = 1000 * S / V1Phase
            If (type = 3) Then
                ' Three-phase supplies convert kVA to line current using the line voltage times
                ' root 3 instead of the phase voltage.
                I = 1000 * S / (V3Phase * Math.Sqrt(3))
            End If
            'special for running load
            If (VoltageRegulationSetting = EnumVoltageRegulationSetting.RunningLoad AndAlso MainDb IsNot Nothing) Then
                ' For RunningLoad with a MainDb, the board's Ib replaces the current derived from
                ' S, so S only drives the result in the FullLoad case.
                I = MainDb.Ib
            End If

            ' The regulation uses the earth-loop resistance and reactance, not the phase-neutral
            ' circuit values.
            Dim r As Double = Re_earth
            Dim x As Double = Xe_earth
            Dim fi = Math.Acos(pf)
            ' Voltage drop in volts from the supply's earth-loop R and X. The first term is the
            ' in-phase drop; the second is a small quadrature correction over twice the phase voltage. pf must
            ' lie between -1 and 1, otherwise Math.Acos returns NaN and so does the result.
            Dim Vd As Double = I * (r * pf + x * Math.Sin(fi)) + (I * x * pf - I * r * Math.Sin(fi)) ^ 2 / (2 * V1Phase)
            Return 100 * Vd / V1Phase
        End If
    End Function
    ''' <summary>
    ''' LV protection is checked before HV, and 0 means no protection. Parallel fuses multiply the
    ''' rating: a 100 A fuse with 2 in parallel and derating 0.9 gives 180 A. Devices with settings
    ''' report getIr for the current settings, and HV devices are converted through
    ''' HVDeviceRatingToLV.
    ''' </summary>
    Public Function getProtectionInn() As Double
        If (UseEACProtection) Then
            Dim Inn As Double = EACProtectionDeviceIn.Rating
            ' The ParallelProtection getter already reads 1 for non-fuses, so the count test alone
            ' would also exclude them.
            If (EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso ParallelProtection > 1) Then
                Return Math.Round(Inn * ParallelProtection * ParallelProtectionDerating, 2)
            ElseIf (EACProtectionDeviceIn.HasSettings) Then
                Return Math.Round(EACProtectionDeviceIn.getIr(EACdeviceSettings, False, False), 2)
            Else
                Return Inn
            End If
        ElseIf (UseHVProtection) Then
            Return HVDeviceRatingToLV(HVProtectionDeviceIn, HVdeviceSettings)
        End If
        Return 0
    End Function
    ''' <summary>
    ''' True only when the device family supports ARMS, the device has settings, the settings list
    ''' exists and at least one container has ARMS enabled. An empty list gives False.
    ''' </summary>
    Public Function HVARMSEnabled() As Boolean
        If (HVProtectionDeviceIn.DeviceFamelyParent.HasARMS AndAlso HVdeviceSettings IsNot Nothing AndAlso HVProtectionDeviceIn.HasSettings) Then
            For Each set1 As DeviceIn.DeviceSettingContainer In HVdeviceSettings
                If (set1.ARMS_Enabled) Then Return True
            Next
        End If
        Return False
    End Function
    Public Property SupplySymbolName As String
        Get
            Return _SupplySymbolName
        End Get
        Set(value As String)
            ' Assigning the same name returns early, so it adds no undo entry and no relayout.
            If (_SupplySymbolName = value) Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "SupplySymbolName", _SupplySymbolName))
            _SupplySymbolName = value
            ' Pushes the new symbol name to the Tag and reruns its layout, so the schematic shows
            ' the new symbol.
            If (Tag IsNot Nothing AndAlso TreeView IsNot Nothing) And Not _no_events() Then
                Tag.SourceKind = value
                Tag._RunLayout()
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter stores any count, but the getter reads 1 unless the looked-up EAC device is a
    ''' fuse. A missing device also reads 1. A stored count reappears if the device is switched back
    ''' to a fuse.
    ''' </summary>
    Public Property ParallelProtection As Integer
        Get
            If (EACProtectionDeviceIn IsNot Nothing AndAlso EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse) Then
                Return _ParallelProtection
            Else
                Return 1
            End If
        End Get
        Set(ByVal Value As Integer)
            _ParallelProtection = Value
        End Set
    End Property
    Public Property ParallelProtectionDerating As Double
        Get
            ' Derating also needs a stored count above 1. For example, a count of 1 with a
            ' derating of 0.8 reads as 1.
            If (EACProtectionDeviceIn IsNot Nothing AndAlso EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso _ParallelProtection > 1) Then
                Return _ParallelProtectionDerating
            Else
                Return 1
            End If
        End Get
        Set(ByVal Value As Double)
            _ParallelProtectionDerating = Value
        End Set
    End Property
    Public Property HVParallelProtection As Integer
        Get
            ' This is the HV counterpart of ParallelProtection and follows the same fuse-only rule
            ' against the HV device.
            If (HVProtectionDeviceIn IsNot Nothing AndAlso HVProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse) Then
                Return _HVParallelProtection
            Else
                Return 1
            End If
        End Get
        Set(ByVal Value As Integer)
            _HVParallelProtection = Value
        End Set
    End Property
    Public Property HVParallelProtectionDerating As Double
        Get
            ' Like ParallelProtectionDerating, this reads 1 unless the HV device is a fuse and the
            ' stored HV count is above 1.
            If (HVProtectionDeviceIn IsNot Nothing AndAlso HVProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso _HVParallelProtection > 1) Then
                Return _HVParallelProtectionDerating
            Else
                Return 1
            End If
        End Get
        Set(ByVal Value As Double)
            _HVParallelProtectionDerating = Value
        End Set
    End Property
    ''' <summary>
    ''' Split phase applies only to single-phase (type 1) supplies that are not from a DC
    ''' transformer, whatever the stored flag says.
    ''' </summary>
    Public Function IsSplitPhase() As Boolean
        Return _SplitPhase AndAlso type = 1 AndAlso Not _TransformerDC
    End Function
    Public Function VoltsLNForFaults() As Double
        If (Not IsSplitPhase()) Then Return VoltsPhase
        ' On split phase, line-to-neutral fault voltage is half the phase voltage: 230 V becomes
        ' 115 V.
        Return VoltsPhase / 2
    End Function
    Public Function getPhaseColor() As Color
        ' Only single-phase supplies get a colour by SinglePhaseType; every other type is drawn
        ' white.
        If (Me.type = 1) Then
            If (SinglePhaseType = 1) Then
                Return Color.Sienna
            ElseIf (SinglePhaseType = 2) Then
                Return Color.Black
            Else
                Return Color.Gray
            End If
        End If
        Return Color.White
    End Function
    'special
    Public Property EACdeviceSettingsForUndo As List(Of DeviceIn.DeviceSettingContainer)
        Get
            Return EACdeviceSettings
        End Get
        Set(ByVal value As List(Of DeviceIn.DeviceSettingContainer))
            ' A relayout is wanted only when both lists are non-empty, their first selections
            ' share a type and the computed Ir differs. It is cancelled when both first selections
            ' name different devices by key.
            Dim need_r_layout As Boolean = False
            If (EACdeviceSettings IsNot Nothing AndAlso value IsNot Nothing AndAlso EACdeviceSettings.Count > 0 AndAlso value.Count > 0 AndAlso EACdeviceSettings(0).Selected.GetType() Is value(0).Selected.GetType()) Then
                Dim newiR As Double = EACProtectionDeviceIn.getIr(EACdeviceSettings, False, False)
                Dim oldIR As Double = EACProtectionDeviceIn.getIr(value, False, False)
                If (newiR <> oldIR) Then need_r_layout = True

                If (need_r_layout AndAlso value(0).Selected.DeviceIn IsNot Nothing AndAlso EACdeviceSettings(0).Selected.DeviceIn IsNot Nothing AndAlso EACdeviceSettings(0).Selected.DeviceIn.Key <> value(0).Selected.DeviceIn.Key) Then need_r_layout = False
            End If
            ' The undo entry names this property, so undoing restores the whole previous list
            ' through the same setter.
            _add_undo_item(New Tree.ProperyUndoAction(Me, "EACdeviceSettingsForUndo", EACdeviceSettings))
            EACdeviceSettings = value

            ' Both cached backup curves are cleared on every assignment, even when the Ir
            ' comparison found no change.
            Me._BackUpTimeAmperesCurve = Nothing
            Me._BackUpTimeAmperesCurveEarth = Nothing

            If (EACdeviceSettings IsNot Nothing AndAlso EACdeviceSettings.Count > 0) Then
                If (need_r_layout) Then
                    If (Tag IsNot Nothing AndAlso TreeView IsNot Nothing) And Not _no_events() Then
                        ' The relayout runs only through HandleSpecialDeviceTwo, and only when the
                        ' special-device-two mode is active.
                        If (_using_special_device_two) Then Tag.Source.HandleSpecialDeviceTwo()
                    End If
                End If
            End If
        End Set
    End Property
    Public Function HasSupplyProtectionLVorMV() As Boolean
        ' True if either LV or HV protection is in use. UseHVProtection already includes the
        ' method-index rule.
        Return UseEACProtection OrElse UseHVProtection
    End Function
    Public Property EACProtectionID As String
        Get
            Return _EACProtectionID
        End Get
        Set(ByVal value As String)
            ' An unchanged ID returns early, so no undo entry is added and no special-device
            ' handling runs.
            If (value = _EACProtectionID) Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "EACProtectionID", _EACProtectionID))
            _EACProtectionID = value
            If (Tag IsNot Nothing AndAlso TreeView IsNot Nothing) And Not _no_events() Then
                If (_using_special_device_two) Then Tag.Source.HandleSpecialDeviceTwo()
            End If
        End Set
    End Property
    Public ReadOnly Property EACProtectionDeviceIn As DeviceIn
        Get
            ' The device is fetched from ProjectData on every read, so a changed ID takes effect
            ' on the next access.
            Return ProjectData.getDeviceIn(_EACProtectionID, False)
        End Get
    End Property
    Public Property HVdeviceSettingsForUndo As List(Of DeviceIn.DeviceSettingContainer)
        Get
            Return HVdeviceSettings
        End Get
        Set(ByVal value As List(Of DeviceIn.DeviceSettingContainer))
            ' Unlike the EAC version, no comparison is made: each assignment adds an undo entry
            ' and clears both HV curves.
            _add_undo_item(New Tree.ProperyUndoAction(Me, "HVdeviceSettingsForUndo", HVdeviceSettings))
            HVdeviceSettings = value

            Me._HVTimeAmperesCurve = Nothing
            Me._HVTimeAmperesCurveEarth = Nothing
        End Set
    End Property
    Public ReadOnly Property UseHVProtection() As Boolean
        Get
            ' The stored flag counts only when the method index is 4. Any other index hides the
            ' flag without clearing it.
            Return (_UseHVProtection AndAlso AllowHVProtection())
        End Get
    End Property
    Public Function AllowHVProtection() As Boolean
        Return _VELROTEC_supply_method_index = 4
    End Function
    Public Property HVProtectionID As String
        Get
            Return _HVProtectionID
        End Get
        Set(ByVal value As String)
            If (value = _HVProtectionID) Then Exit Property
            _add_undo_item(New Tree.ProperyUndoAction(Me, "HVProtectionID", _HVProtectionID))
            _HVProtectionID = value
        End Set
    End Property
    Public ReadOnly Property HVProtectionDeviceIn As DeviceIn
        Get
            Return ProjectData.getDeviceIn(_HVProtectionID, False)
        End Get
    End Property

    ''' <summary>
    ''' _m is late-bound as Object, so its Options and check boxes are resolved at run time. The 1.1
    ''' box wins over 1.05 when both are checked.
    ''' </summary>
    Public Sub SetCmaxCminFromMain(_m As Object)
        If (_m.Options.CheckBoxCmax.Checked) Then
            Me.Cmax = 1.1
        ElseIf (_m.Options.CheckBoxCmax105.Checked) Then
            Me.Cmax = 1.05
        Else
            Me.Cmax = 1
        End If
        If (_m.Options.CheckBoxCmin.Checked) Then
            Me.Cmin = 0.95
        Else
            Me.Cmin = 1
        End If
    End Sub
    Public Function getFaultsDescription() As String
        If (Me.IsSplitPhase) Then
            ' Split-phase supplies also report the line-to-neutral current imax1n beside the L1-L2
            ' value.
            Return "Ipf: " & myRound(imax1, 2) & "kA L1-L2, " & myRound(imax1n, 2) & "kA L-N"
        Else
            Return "Ipf: " & myRound(imax1, 2) & "kA"
        End If
    End Function
    ''' <summary>
    ''' Builds the earth-loop impedance from the supply's earth values plus an optional earthing
    ''' conductor and meter tail, then formats Ief and Ze. With defaults (index 0, Ra 0, no extras),
    ''' Ze is the square root of 0.01662² + 0.02879², about 0.0332 Ω. On a 230 V single-phase
    ''' supply, Ief is about 6.92 kA.
    ''' </summary>
    Public Function getZeDescription() As String
        Dim earth_c_re As Double = 0
        Dim earth_c_xe As Double = 0
        If (useEarthingConductor) Then
            earth_c_re = CableSelectionEartingConductor.R
            earth_c_xe = CableSelectionEartingConductor.X
        End If
        Dim meterTailR As Double = 0
        Dim meterTailX As Double = 0
        ' The second meter tail is added only for method indexes up to 3 and only when
        ' usemeterTails2 is set.
        If (VELROTEC_supply_method_index <= 3) Then
            If (usemeterTails2) Then
                meterTailR = CableSelectionMeterTail.R
                meterTailX = CableSelectionMeterTail.X
            End If
        End If
        Dim ZR As Double
        Dim ZX As Double
        If (systima_paroxis_index = 0) Then
            If (Ra > 0) Then
                ' A positive Ra is placed in parallel with Re_earth. For example, two equal
                ' 0.01662 Ω values combine to 0.00831 Ω.
                ZR = 1 / (1 / Re_earth + 1 / Ra) + meterTailR + earth_c_re
            Else
                ZR = Re_earth + meterTailR + earth_c_re
            End If


            ZX = Xe_earth + meterTailX + earth_c_xe
        ElseIf (systima_paroxis_index = 1) Then
            ' Under index 1, a zero imax2 keeps the supply's earth impedance in series with Ra;
            ' otherwise only Ra and the earthing conductor remain.
            If (imax2 = 0) Then
                ZR = Re_earth + Ra + earth_c_re
                ZX = Xe_earth + earth_c_xe
            Else
                ZR = Ra + earth_c_re
                ZX = earth_c_xe
            End If
        End If

        ' Single-phase supplies use the fault line-to-neutral voltage, so split phase halves it.
        ' Others derive phase voltage from the three-phase line voltage.
        Dim V As Double = If(type = 1, Me.VoltsLNForFaults(), get3phVFrom1phV() / Math.Sqrt(3))
        Dim Ief As Double = V / (1000 * Math.Sqrt(ZR * ZR + ZX * ZX))
        ' Currents below 1 kA keep four decimals, so small values don't collapse to zero at two
        ' decimals.
        If (Ief < 1) Then Ief = myRound(Ief, 4) Else Ief = myRound(Ief, 2)
        _ief_for_property = Ief.ToString
        If (_ief_for_property = "0") Then
            _ief_for_property = myRound(V / (1000 * Math.Sqrt(ZR * ZR + ZX * ZX)), 4)
        End If

        _ze_for_property = myRound(Math.Sqrt(ZR * ZR + ZX * ZX), 4).ToString
        If (_ze_for_property = "0") Then
            _ze_for_property = myRound(Math.Sqrt(ZR * ZR + ZX * ZX), 4).ToString
        End If
        ' Each part of the label can be hidden on its own. The ", " separator after kA appears
        ' only when Ze is shown.
        Return If(HideSupplyEarthFault, "", "Ief: " & _ief_for_property & If(HideSupplyZe, "kA", "kA, ")) & If(HideSupplyZe, "", "Ze: " & _ze_for_property & "Ω")

    End Function
    Public Sub RefreshSupplyLabel()
        ' Unlike the setters, this does not check Tag or TreeView, so callers must have a Tag
        ' present.
        Tag.GeneralDescription()
        Tag.SourceKind = SupplySymbolName
    End Sub
    ''' <summary>
    ''' The description lives in the node's Text. The undo entry names the public
    ''' _DescriptionProperty so undo replays through it.
    ''' </summary>
    Private Sub _description_internal(value As String)
        If (Me.Text = value) Then Exit Sub
        _add_undo_item(New Tree.ProperyUndoAction(Me, "_DescriptionProperty", Me.Text))
        Me.Text = value
        If (Tag IsNot Nothing AndAlso TreeView IsNot Nothing) And Not _no_events() Then
            Tag.GeneralDescription()
            Tag.SourceKind = SupplySymbolName
        End If
    End Sub
    Public Property _DescriptionProperty As String
        Get
            Return Me.Text
        End Get
        Set(value As String)
            _description_internal(value)
        End Set
    End Property
    ''' <summary>
    ''' The four Hide setters share one pattern: open an undo group on the TreeView if there is one,
    ''' store the flag, refresh the label and redraw the active document. They mark the project for
    ''' saving only when the value changed, then close the group.
    ''' </summary>
    <Category("[General]"), Description("Set if the supply details will be hidden in the schematic"), DefaultValue(""), Browsable(True), TypeConverter(GetType(YesNoConverter)), DisplayName("Hide Details")>
    Public Property HideSupplyDetails() As Boolean
        Get
            Return _HideSupplyDetails
        End Get
        Set(ByVal value As Boolean)
            Dim must_ActiveDoc_Redraw = False
            Dim t As Tree.TreeView = TreeView
            Dim _undo_index As Integer
            ' The same _undo_index goes to the begin and end calls, so the end call closes the
            ' group this setter opened.
            If (t IsNot Nothing) Then t._RaiseNeedsBeginUndo("Hide Supply Details", False, _undo_index)
            If (_HideSupplyDetails <> value) Then must_ActiveDoc_Redraw = True
            _HideSupplyDetails = value
            If (Tag IsNot Nothing AndAlso TreeView IsNot Nothing) And Not _no_events() Then
                Tag.GeneralDescription()
                Tag.SourceKind = SupplySymbolName
            End If
            _ActiveMain()
            ' The redraw happens on every assignment, while is_save below runs only when the flag
            ' actually changed.
            _ActiveDoc.Redraw(True)
            If (must_ActiveDoc_Redraw) Then
                Functions._ActiveMain().is_save()
            End If
            If (t IsNot Nothing) Then t._RaiseNeedsEndUndo(_undo_index)
        End Set
    End Property
    <Category("[General]"), Description("Set if the supply phase fault will be hidden in the schematic"), DefaultValue(""), Browsable(True), TypeConverter(GetType(YesNoConverter)), DisplayName("Hide phase fault")>
    Public Property HideSupplyPhaseFault() As Boolean
        Get
            Return _HideSupplyPhaseFault
        End Get
        Set(ByVal value As Boolean)
            Dim must_ActiveDoc_Redraw = False
            Dim t As Tree.TreeView = TreeView
            Dim _undo_index As Integer
            ' This setter follows the HideSupplyDetails pattern, using its own undo label and the
            ' phase-fault flag.
            If (t IsNot Nothing) Then t._RaiseNeedsBeginUndo("Hide Supply phase fault", False, _undo_index)
            If (_HideSupplyPhaseFault <> value) Then must_ActiveDoc_Redraw = True
            _HideSupplyPhaseFault = value
            If (Tag IsNot Nothing AndAlso TreeView IsNot Nothing) And Not _no_events() Then
                Tag.GeneralDescription()
                Tag.SourceKind = SupplySymbolName
            End If
            _ActiveMain()
            _ActiveDoc.Redraw(True)
            If (must_ActiveDoc_Redraw) Then
                Functions._ActiveMain().is_save()
            End If
            If (t IsNot Nothing) Then t._RaiseNeedsEndUndo(_undo_index)
        End Set
    End Property
    <Category("[General]"), Description("Set if the supply earthing system will be hidden in the schematic"), DefaultValue(""), Browsable(True), TypeConverter(GetType(YesNoConverter)), DisplayName("Hide earthing system")>
    Public Property HideSupplyEarthingSystem() As Boolean
        Get
            Return _HideSupplyEarthingSystem
        End Get
        Set(ByVal value As Boolean)
            Dim must_ActiveDoc_Redraw = False
            Dim t As Tree.TreeView = TreeView
            Dim _undo_index As Integer
            ' This setter follows the HideSupplyDetails pattern for the earthing-system flag and
            ' its undo label.
            If (t IsNot Nothing) Then t._RaiseNeedsBeginUndo("Hide Supply earthing system", False, _undo_index)
            If (_HideSupplyEarthingSystem <> value) Then must_ActiveDoc_Redraw = True
            _HideSupplyEarthingSystem = value
            If (Tag IsNot Nothing AndAlso TreeView IsNot Nothing) And Not _no_events() Then
                Tag.GeneralDescription()
                Tag.SourceKind = SupplySymbolName
            End If
            _ActiveMain()
            _ActiveDoc.Redraw(True)
            If (must_ActiveDoc_Redraw) Then
                Functions._ActiveMain().is_save()
            End If
            If (t IsNot Nothing) Then t._RaiseNeedsEndUndo(_undo_index)
        End Set
    End Property
    <Category("[General]"), Description("Set if the supply voltage will be hidden in the schematic"), DefaultValue(""), Browsable(True), TypeConverter(GetType(YesNoConverter)), DisplayName("Hide voltage")>
    Public Property HideSupplyVoltage() As Boolean
        Get
            Return _HideSupplyVoltage
        End Get
        Set(ByVal value As Boolean)
            Dim must_ActiveDoc_Redraw = False
            Dim t As Tree.TreeView = TreeView
            Dim _undo_index As Integer
            ' This setter follows the HideSupplyDetails pattern for the voltage flag. Its undo
            ' label also names this change.
            If (t IsNot Nothing) Then t._RaiseNeedsBeginUndo("Hide Supply voltage", False, _undo_index)
            If (_HideSupplyVoltage <> value) Then must_ActiveDoc_Redraw = True
            _HideSupplyVoltage = value
            If (Tag IsNot Nothing AndAlso TreeView IsNot Nothing) And Not _no_events() Then
                Tag.GeneralDescription()
                Tag.SourceKind = SupplySymbolName
            End If
            _ActiveMain()
            _ActiveDoc.Redraw(True)
            If (must_ActiveDoc_Redraw) Then
                Functions._ActiveMain().is_save()
            End If
            If (t IsNot Nothing) Then t._RaiseNeedsEndUndo(_undo_index)
        End Set
    End Property
End Class
