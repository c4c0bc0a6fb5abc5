' Works out which protective device guards an element of the distribution tree, then copies that
' device's breaking capacities, poles, settings, curve and rated current Inn into the element. It
' also holds the battery storage (BESS) rating conversions, motor-starter symbol selection,
' switchboard phase selection and voltage helpers. FixCPD is the entry point. It first sets
' MultiplierForInn through FixCPDMultiplierForIn. It then reads either the element's own device or
' the parent db's outgoing or incomer device, and hands inverter loads to FixCPDPV. Both paths end
' by copying Inn into _InnForSelectivity, and most property setters record an undo action before
' changing their backing field.
Imports ElectricalOMCommon
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports DevExpress.XtraReports.UI
Imports MiviTro.Geometry
Imports System.Drawing.Drawing2D
Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Serialize
Imports MiviTro.Render
Imports CustomVDFObjects
Namespace Global.ElectricalOMCommon

Partial Public Class element
    Inherits Tree.TreeNode
    Implements ISerializable
#Region "Properties"
    ''' <summary>
    ''' Handles an inverter-fed element without its own device. It climbs from the parent db through
    ''' ancestor boards that are inverter-fed and not rectifier-inverters, and stops at the first
    ''' board that has its own device or incomer. If no such board exists, the last board visited is
    ''' still used. Parent is cast to db directly, so it must be a board.
    ''' </summary>
    Overridable Sub FixCPDPV()
        ' This is cleared first, but the last step always reassigns it from Inn. When nothing is
        ' inherited, it therefore ends up with whatever Inn already held.
        _InnForSelectivity = 0

        If Not _useCPD Then
            If (Not CType(Parent, db).IsRectifierInverter AndAlso CType(Parent, db).InverterLoad) Then
                Dim _db As db = Parent
                ' Enter is set only when the walk moved up to a board that still lacks a device;
                ' otherwise the loop ends. Example: the element is under board A (inverter load,
                ' no device), and A's parent B is inverter-fed with useCPD. _db becomes B, the
                ' loop exits, and B's outgoing device is copied.
                Do Until (_db.useCPD OrElse _db.useIncomerSC)
                    Dim Enter As Boolean = False
                    If _db.Parent IsNot Nothing AndAlso _
                            _db.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso
                            (Not CType(_db.Parent, db).IsRectifierInverter AndAlso CType(_db.Parent, db).InverterLoad) Then
                        _db = _db.Parent
                        If (_db.useCPD OrElse _db.useIncomerSC) Then
                            Exit Do
                        Else
                            Enter = True
                        End If
                    End If
                    If Enter = False Then Exit Do
                Loop

                If _db IsNot Nothing Then
                    With _db
                        If .useIncomerSC Then
                            ' Capacities are computed at this element's voltage; the first entry
                            ' goes to protection_KA and the second to protectionService_KA.
                            Dim ls = .DeviceInIncomerSC.getBreakingCapacities(getVolts(Me, type, False), DC)
                            protection_KA = ls(0)
                            protectionService_KA = ls(1)
                            _CPDPoles = ._CPDPolesIncomer
                            _PDSCId = ._PDSCIncomerId
                            _DeviceSettings = ._DeviceSettingsIncomer
                            TimeAmperesCurve = .IncomersTimeAmperesCurve
                            _ParallelProtection = ._ParallelProtectionIncomer
                            _ParallelProtectionDerating = ._ParallelProtectionDeratingIncomer
                            If .DeviceInIncomerSC.HasSettings Then
                                ' For an incomer without settings, the plain Rating is used with
                                ' no parallel derating factor. The outgoing-device branch below
                                ' multiplies by getParallelProtectionWithDerating instead.
                                Inn = .DeviceInIncomerSC.getIr(._DeviceSettingsIncomer, False, False)
                            Else
                                Inn = CType(.DeviceInIncomerSC, DeviceIn).Rating
                            End If
                            ' The split-phase multiplier is spread over the parallel sources.
                            ' Example: a multiplier of 3 with 2 sources scales Inn by 1.5, and a
                            ' multiplier of 2 with 2 sources leaves Inn unchanged.
                            If MultiplierForInn > 1 Then
                                Inn = Inn * (MultiplierForInn / .ParallelSourcesCount) ' for split phase 3w
                            End If
                        Else
                            Dim ls = .DeviceInSC.getBreakingCapacities(getVolts(Me, type, False), DC)
                            protection_KA = ls(0)
                            protectionService_KA = ls(1)
                            _CPDPoles = ._CPDPoles
                            _PDSCId = ._PDSCId
                            _DeviceSettings = ._DeviceSettings
                            TimeAmperesCurve = .TimeAmperesCurve
                            _ParallelProtection = ._ParallelProtection
                            _ParallelProtectionDerating = ._ParallelProtectionDerating
                            If .DeviceInSC.HasSettings Then
                                Inn = .DeviceInSC.getIr(.DeviceSettings, False, False)
                            Else
                                Inn = CType(.DeviceInSC, DeviceIn).Rating * .getParallelProtectionWithDerating()
                            End If
                            If MultiplierForInn > 1 Then
                                Inn = Inn * (MultiplierForInn / .ParallelSourcesCount) ' for split phase 3w
                            End If
                        End If
                    End With
                End If
            End If
        End If

        _InnForSelectivity = Inn
    End Sub
    ''' <summary>
    ''' Refreshes the protection data for this element, either from its own device or by inheriting
    ''' from the parent db's outgoing or incomer device.
    ''' </summary>
    Overridable Sub FixCPD(ByVal cmax As Double, Optional motorContribution As Double = 0)
        ' Must run first, because the inherited branches below read MultiplierForInn.
        FixCPDMultiplierForIn(Me, useCPD)
        _InnForSelectivity = 0
        ' Inverter loads take the PV path only. FixCPDPV inherits only when the element has no own
        ' device, so an inverter-fed element with useCPD keeps its existing device values.
        If InverterLoad Then
            FixCPDPV()
            Exit Sub
        End If
        If _useCPD Then
            ' A missing curve is rebuilt before the device values are read.
            If TimeAmperesCurve Is Nothing Then
                ResetTimeAmperesCurve()
            End If
            Dim volts = getVolts(Me, type, False)
            Dim ls = getBreackingCapacities(
                DeviceInSC,
                type, volts, DC)
            protection_KA = ls(0)
            protectionService_KA = ls(1)
            If DeviceInSC.HasSettings Then
                Inn = DeviceInSC.getIr(DeviceSettings, False, False)
            Else
                Inn = DeviceInSC.Rating
            End If
            ' The rated or set current is scaled for parallel devices. Example: if the factor is
            ' 1.8, a 32 A device gives an Inn of 57.6 A.
            Inn = Inn * getParallelProtectionWithDerating()
        Else
            ' Without its own device, the element inherits everything from the parent board. It
            ' uses the board's outgoing device, or its incomer when useIncomerSC is set.
            With CType(Parent, db)
                If Not .useIncomerSC Then
                    protection_KA = .protection_KA
                    protectionService_KA = .protectionService_KA
                    If .type = type Then
                        _CPDPoles = ._CPDPoles
                    ' A three-phase parent feeding a single-phase child maps 4 poles to 2 and 3
                    ' poles to 1. Any other pole count, or any other pair of types, leaves
                    ' _CPDPoles unchanged.
                    ElseIf .type = 3 AndAlso type = 1 Then
                        If ._CPDPoles = 4 Then
                            _CPDPoles = 2
                        ElseIf ._CPDPoles = 3 Then
                            _CPDPoles = 1
                        End If
                    End If
                    _rcbo_type = ._rcbo_type
                    _PDSCId = ._PDSCId
                    _DeviceSettings = ._DeviceSettings
                    TimeAmperesCurve = .TimeAmperesCurve
                    _ParallelProtection = ._ParallelProtection
                    _ParallelProtectionDerating = ._ParallelProtectionDerating
                    _DC_Ikm = ._DC_Ikm
                    ' With no upstream device, Inn is 0, so the selectivity current also becomes
                    ' 0.
                    If Not UpsteamDeviceExistsForInn Then
                        Inn = 0
                    Else
                        If .DeviceInSC.HasSettings Then
                            Inn = .DeviceInSC.getIr(.DeviceSettings, False, False)
                        Else
                            Inn = .DeviceInSC.Rating
                        End If
                        ' The split-phase multiplier replaces the parallel derating rather than
                        ' compounding it, because it already includes that derating. Example: 2
                        ' sources at 0.9 give 1.8, so a 100 A device yields 180 A.
                        If MultiplierForInn > 1 Then
                            Inn = Inn * MultiplierForInn ' for split phase 3w
                        Else
                            Inn = Inn * .getParallelProtectionWithDerating()
                        End If
                    End If
                Else
                    ' Unlike the outgoing branch, which copies the board's stored kA values,
                    ' capacities here are recomputed from the incomer device at this element's
                    ' voltage.
                    Dim ls = .DeviceInIncomerSC.getBreakingCapacities(getVolts(Me, type, False), DC)
                    protection_KA = ls(0)
                    protectionService_KA = ls(1)
                    If .type = type Then
                        _CPDPoles = ._CPDPolesIncomer
                    ElseIf .type = 3 AndAlso type = 1 Then
                        If ._CPDPolesIncomer = 4 Then
                            _CPDPoles = 2
                        ElseIf ._CPDPolesIncomer = 3 Then
                            _CPDPoles = 1
                        End If
                    End If
                    _rcbo_type = ._rcbo_type_incomer
                    _PDSCId = ._PDSCIncomerId
                    _DeviceSettings = ._DeviceSettingsIncomer
                    TimeAmperesCurve = .IncomersTimeAmperesCurve
                    _ParallelProtection = ._ParallelProtectionIncomer
                    _ParallelProtectionDerating = ._ParallelProtectionDeratingIncomer
                    _DC_Ikm = ._DC_Ikm_Incomer
                    If .DeviceInIncomerSC.HasSettings Then
                        Inn = .DeviceInIncomerSC.getIr(._DeviceSettingsIncomer, False, False)
                    Else
                        Inn = CType(.DeviceInIncomerSC, DeviceIn).Rating
                    End If
                    ' This applies the same rule as the outgoing branch: either the split-phase
                    ' multiplier or the incomer's own parallel derating, never both.
                    If MultiplierForInn > 1 Then
                        Inn = Inn * MultiplierForInn 'for split phase 3w
                    Else
                        Inn = Inn * .getParallelProtectionWithDeratingIncomer() ' For Split phase 3w
                    End If
                End If
            End With
        End If
        _InnForSelectivity = Inn
    End Sub
   
    ''' <summary>
    ''' Sets MultiplierForInn to 1 when the element has its own device, or when it is a db with
    ''' SkipCurveMultiplier. Otherwise it starts from the parent board's multiplier and may override
    ''' it. A parent that is not a db leaves the value untouched.
    ''' </summary>
    Public Shared Sub FixCPDMultiplierForIn(element As element, useCPD As Boolean)
        If useCPD Then
            element.MultiplierForInn = 1
            Exit Sub
        ElseIf element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(element, db).SkipCurveMultiplier Then
            element.MultiplierForInn = 1
            Exit Sub
        End If
        If element.Parent IsNot Nothing Then
            Dim _db As db = Nothing
            If element.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                _db = CType(element.Parent, db)
            End If
            If _db IsNot Nothing Then ' 2014-06-06
                element.MultiplierForInn = _db.MultiplierForInn
                If _db.SkipCurveMultiplier Then
                    element.MultiplierForInn = 1
                ElseIf Not _db.useIncomerSC Then
                    If _db.useCPD AndAlso _db.isSwitchboard AndAlso _db.ParallelSourcesCount > 1 Then '2024-05-10
                        ' Only a switchboard with its own device and more than one source gets the
                        ' product, rounded to two decimals. Example: 3 sources × 0.95 gives 2.85.
                        element.MultiplierForInn = Math.Round(_db.ParallelSourcesCount * _db.getParallelProtectionWithDerating(), 2) ' For Split phase 3w
                    End If
                Else
                    ' In this branch useIncomerSC is already True, so the inherited multiplier is
                    ' reset to 1 unless the switchboard check below replaces it.
                    If _db.useIncomerSC Then
                        element.MultiplierForInn = 1 '2024-05-10
                    End If
                    If _db.useIncomerSC AndAlso _db.isSwitchboard AndAlso _db.ParallelSourcesCount > 1 Then '2024-05-10
                        element.MultiplierForInn = Math.Round(_db.ParallelSourcesCount * _db.getParallelProtectionWithDeratingIncomer(), 2) ' For Split phase 3w   .isSwitchboard 2016-11-11
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The old value is recorded for undo before the assignment. RaiseRCD runs only when the
    ''' element is drawn, attached to a tree view and events are not suppressed.
    ''' </summary>
    Public Property RCDAdjustableSec() As Double
        Get
            Return _RCDAdjustableSec
        End Get
        Set(ByVal value As Double)
            If value <> _RCDAdjustableSec Then
                _add_property_undo_action("RCDAdjustableSec", RCDAdjustableSec)
                _RCDAdjustableSec = value
                If Tag IsNot Nothing AndAlso TreeView IsNot Nothing And Not _no_events() Then
                    RaiseRCD()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reg419 is honoured only under an 18th-edition regulation or IEC 60364; every other
    ''' regulation gives False.
    ''' </summary>
    Public Function IsReg419(REG As GlobalData.EnumRegulation) As Boolean
        If GlobalData.IsAny18thEdition() OrElse REG = GlobalData.EnumRegulation._IEC60364 Then
            Return Reg419
        End If
        Return False
    End Function
    ''' <summary>
    ''' Equal values are ignored, so no undo entry is created. The same pattern is used by the motor
    ''' and BESS properties below.
    ''' </summary>
    Public Property LEDSCProp() As Boolean
        Get
            Return LEDSC
        End Get
        Set(ByVal value As Boolean)
            If value <> LEDSC Then
                _add_property_undo_action("LEDSCProp", LEDSC)
                LEDSC = value
            End If
        End Set
    End Property
    Public Property MotorStartingCurrentMProp() As Double
        Get
            Return MotorStartingCurrentM
        End Get
        Set(ByVal value As Double)
            If value <> MotorStartingCurrentM Then
                _add_property_undo_action("MotorStartingCurrentMProp", MotorStartingCurrentM)
                MotorStartingCurrentM = value
            End If
        End Set
    End Property
    Public Property MotorStartingCurentDurationProp() As Double
        Get
            Return MotorStartingCurentDuration
        End Get
        Set(ByVal value As Double)
            If value <> MotorStartingCurentDuration Then
                _add_property_undo_action("MotorStartingCurentDurationProp", MotorStartingCurentDuration)
                MotorStartingCurentDuration = value
            End If
        End Set
    End Property
    Public Property BESSRatingKVAProp() As Double
        Get
            Return BESSRatingKVA
        End Get
        Set(ByVal value As Double)
            If value <> BESSRatingKVA Then
                _add_property_undo_action("BESSRatingKVAProp", BESSRatingKVA)
                BESSRatingKVA = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The per-point rating is multiplied by num, unless TotalCircuitLoad marks the rating as
    ''' already being the total. A num below 1 counts as 1. Example: 5 kVA over 4 points gives 20
    ''' kVA.
    ''' </summary>
    Public Function BESSTotalRatingKVA() As Double
        Return BESSRatingKVA * If(TotalCircuitLoad, 1, Math.Max(1, num))
    End Function
    Public ReadOnly Property IsBESS() As Boolean
        Get

            ' True only for final circuits whose type element is flagged BESS; a missing type
            ' element gives False.
            Return TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso If(TypeElement?.BESS, False)
        End Get
    End Property
    Public Function BESSRatingAmps() As Double
        ' The total current is calculated with a DP three-phase setting treated as two-phase in
        ' the voltage divisor.
        Return AmpsFromKVA(BESSTotalRatingKVA(), type, VoltsPhase, VoltsThreePhase, TypeElement IsNot Nothing AndAlso TypeElement.ThreePhaseSetting = data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP)
    End Function
    Public Function BESSRatingAmpsPerPoint() As Double
        Return AmpsFromKVA(BESSRatingKVA, type, VoltsPhase, VoltsThreePhase, TypeElement IsNot Nothing AndAlso TypeElement.ThreePhaseSetting = data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP)
    End Function
    Public Function BESSChargingKVA() As Double
        ' A power factor of zero or below is treated as 1. Example: 4600 W at pf 0.92 gives 5 kVA.
        Return getWatts() / ((If(pf > 0, pf, 1)) * 1000)
    End Function
    Public Function BESSRatingWattsPerPoint() As Double
        Return BESSRatingKVA * 1000
    End Function
    ''' <summary>
    ''' The value is rounded to three decimals. It is rejected if it is not positive, or if the
    ''' total it implies is below the charging demand; an equal total passes. Example: with a 5 kVA
    ''' demand and 2 points, 2 kVA gives 4 and is refused, while 2.5 kVA gives 5 and is stored
    ''' through the undoable property.
    ''' </summary>
    Public Function SetBESSRatingKVAPerPoint(kva As Double) As Boolean
        kva = myRound(kva, 3)
        If kva <= 0 Then
            Return False
        End If
        If myRound(BESSChargingKVA(), 3) > myRound(kva * If(TotalCircuitLoad, 1, Math.Max(1, num)), 3) Then
            Return False
        End If
        BESSRatingKVAProp = kva
        Return True
    End Function
    ''' <summary>
    ''' The amps are read as per-point current, converted with the same divisor as AmpsFromKVA, and
    ''' then pass the same checks.
    ''' </summary>
    Public Function SetBESSRatingAmpsPerPoint(amps As Double) As Boolean
        Return SetBESSRatingKVAPerPoint(
            KVAFromAmps(amps, type, VoltsPhase, VoltsThreePhase, TypeElement IsNot Nothing AndAlso TypeElement.ThreePhaseSetting = data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP))
    End Function
    Public Function SetBESSRatingWattsPerPoint(watts As Double) As Boolean
        Return SetBESSRatingKVAPerPoint(watts / 1000)
    End Function
    ''' <summary>
    ''' A BESS returns its total rated current. A renewable final circuit that is not inverter-fed
    ''' returns the apparent current from its watts and pf. Inverter-fed sources and every other
    ''' element return 0.
    ''' </summary>
    Public Function ExportAmps() As Double

        If IsBESS Then
            Return BESSRatingAmps()
        End If

        If TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso IsRenewableSource Then
            If InverterLoad Then
            Else
                Return AmpsFromKVA(getWatts() / (If(pf > 0, pf, 1)) / 1000, type, VoltsPhase, VoltsThreePhase, TypeElement.ThreePhaseSetting = data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP)
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Returns 0 instead of dividing when the divisor is not positive, for example when the voltage
    ''' is zero.
    ''' </summary>
    Public Shared Function AmpsFromKVA(kva As Double, phase As Integer, voltsPhase As Double, voltsThreePhase As Double, twoPhase As Boolean) As Double
        Dim divisor = KVAVoltsDivisor(phase, voltsPhase, voltsThreePhase, twoPhase)
        If divisor <= 0 Then Return 0
        Return kva * 1000 / divisor
    End Function
    Public Shared Function KVAFromAmps(amps As Double, phase As Integer, voltsPhase As Double, voltsThreePhase As Double, twoPhase As Boolean) As Double
        Return amps * KVAVoltsDivisor(phase, voltsPhase, voltsThreePhase, twoPhase) / 1000
    End Function
    ''' <summary>
    ''' A single-phase element uses the phase voltage. A two-phase element uses two phase-to-neutral
    ''' voltages, 2·VLL/√3, and any other phase value uses √3·VLL. Example at 400 V, 10 kVA:
    ''' three-phase gives 14.43 A, two-phase gives 21.65 A, and single-phase at 230 V gives 43.48 A.
    ''' </summary>
    Private Shared Function KVAVoltsDivisor(phase As Integer, voltsPhase As Double, voltsThreePhase As Double, twoPhase As Boolean) As Double
        If phase = 1 Then Return voltsPhase
        If twoPhase Then
            Return 2 * voltsThreePhase / Math.Sqrt(3)
        End If
        Return Math.Sqrt(3) * voltsThreePhase
    End Function
    ''' <summary>
    ''' Only "Direct On Line" is abbreviated; other types are returned as stored.
    ''' </summary>
    Public Function MotorTypeSimple() As String
        If _MotorType = "Direct On Line" Then Return "DOL"
        Return _MotorType
    End Function
    ''' <summary>
    ''' Walks up the ancestor boards until it finds a motor starter. If none exists, it stops at the
    ''' topmost board and nothing is drawn. The symbol is changed only when that board is drawn and
    ''' events are not suppressed, with _check_undo called first. Unlisted motor types get the
    ''' fallback block.
    ''' </summary>
    Public Sub SetMotorStarterSymbol()
        If Parent IsNot Nothing Then
            If TypeOf Parent Is db Then
                Dim _db As db = Parent
                Do Until _db.IsMotorStarter
                    If TryCast(_db.Parent, db) Is Nothing Then
                        Exit Do
                    End If
                    _db = CType(_db.Parent, db)
                    If _db.IsMotorStarter Then Exit Do
                Loop
                If _db.IsMotorStarter Then
                    If _db.Tag IsNot Nothing And Not _no_events() Then
                        _db.Tag.Internal._check_undo()
                        If Me._MotorType = "Star Delta" Then
                            _db.Tag.Internal._symbol_update("Starter_StarDelta")
                        ElseIf Me._MotorType = "Soft Start" Then
                            _db.Tag.Internal._symbol_update("Starter_Soft")
                        ElseIf Me._MotorType = "VSD" Then
                            _db.Tag.Internal._symbol_update("Starter_VSD")
                        ElseIf Me._MotorType = "Auto Transformer" Then
                            _db.Tag.Internal._symbol_update("Starter_AutoTransformer")
                        Else
                            _db.Tag.Internal._symbol_update("7C856CD2D030981BE4C8CA11") 'empty block
                        End If
                    End If
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' The starter symbol is refreshed only when the value actually changes.
    ''' </summary>
    Public Property MotorType() As String
        Get
            Return _MotorType
        End Get
        Set(ByVal value As String)
            If _MotorType <> value Then
                _MotorType = value
                SetMotorStarterSymbol()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Every condition must hold: the flag is on, the time is positive, the element is a final
    ''' circuit with a motor type element, the motor type is "VSD", and the star-delta position is
    ''' 0.
    ''' </summary>
    Public Function HasVSDClearingTime() As Boolean
        Return UseVSDClearingTime AndAlso VSDClearingTime > 0 AndAlso
            TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso
            TypeElement IsNot Nothing AndAlso TypeElement.IsMotor AndAlso
           MotorType = "VSD" AndAlso MotorStarDeltaPosition = 0
    End Function
    ''' <summary>
    ''' When a VSD clearing time applies, no maximum Zs is reported. Otherwise the value is rounded
    ''' to the requested number of decimals and given the Ω suffix.
    ''' </summary>
    Public Function MaxZsForLabel(decimals As Integer) As String
        If VSDClearingTimeInEffect() > 0 Then
            Return "N/A"
        End If
        Return Math.Round(max_zs_for_report, decimals) & "Ω"
    End Function
    ''' <summary>
    ''' -1 means no clearing time applies, so callers test for a value greater than 0.
    ''' </summary>
    Public Overridable Function VSDClearingTimeInEffect() As Double
        If HasVSDClearingTime() Then Return VSDClearingTime
        Return -1
    End Function
    ''' <summary>
    ''' The phase is encoded in the colour: Sienna is L1, Black is L2 and Gray is L3. Any other
    ''' colour reads as L1.
    ''' </summary>
    Public ReadOnly Property _phaseForSwitchboardFromColor() As String
        Get
            Select Case _color
                Case Color.Sienna
                    Return "L1"
                Case Color.Black
                    Return "L2"
                Case Color.Gray
                    Return "L3"
                Case Else
                    Return "L1"
            End Select
        End Get
    End Property
    ''' <summary>
    ''' The phase is stored only as a colour. The setter acts only for single-phase elements, and it
    ''' skips an unchanged phase unless force_phaseForSwitchboardFromColor is raised. It then
    ''' refreshes way labels, parallel copies and other pages, and redraws.
    ''' </summary>
    Public Property _phaseForSwitchBoard() As String    '2012-10-13
        Get
            Return _phaseForSwitchboardFromColor
        End Get
        Set(ByVal value As String)
            If _type <> 1 Then Exit Property
            If _phaseForSwitchboardFromColor = value AndAlso Not force_phaseForSwitchboardFromColor Then Exit Property
            ' The brown/black/gray scheme is used so that the getter reads back the same phase
            ' name.
            Color = getColorByColorScheme(value, Electrical2OMeditionFunctions.EnumColorScheme.BrownBlackGray)
            If Tag IsNot Nothing And Not _no_events() Then
                If TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                    If Parent IsNot Nothing AndAlso Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                        If ___main IsNot Nothing Then _ActiveMain.UpdateWayLabels(Parent)
                    End If
                    ' Keeps paralleled sources identical after the phase change.
                    If CType(Me, db).AllowParallelSources AndAlso CType(Me, db).ParallelSourcesCount > 1 Then CType(Me, db).MakeIdenticalForParallel(True, CType(Me, db).NonIdenticalParalleled)
                    If TypeOf Parent Is db Then
                        If Tag.Group IsNot Nothing Then
                            Tag.Group._notify_other_pages()
                        End If
                    End If
                ElseIf TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC Then
                    ___main?.UpdateWayLabels(Parent)
                End If
                Tag.Document.Redraw(True)
            End If
        End Set
    End Property
    Public Property phaseForSwitchBoard() As String
        Get
            Return _phaseForSwitchBoard
        End Get
        Set(ByVal value As String)
            _phaseForSwitchBoard = value
        End Set
    End Property
    Public Overridable Property TwoPhaseType() As String
        Get
            Return _TwoPhaseType
        End Get
        Set(ByVal value As String)
            If value <> _TwoPhaseType Then
                Dim ph = _find_phase(Me)
                _TwoPhaseType = value
                If Tag IsNot Nothing And Not _no_events() Then Tag.ChangeOfPhaseHandler(ph)
            End If
        End Set
    End Property
    ''' <summary>
    ''' When _PhPh is positive, the phase-to-phase pair takes priority: 1 is L1L2, 2 is L2L3 and 3
    ''' is L1L3. Otherwise the single phase is read from the colour.
    ''' </summary>
    <System.ComponentModel.DisplayName("Phase"), System.ComponentModel.Category("Phase"), System.ComponentModel.Browsable(True), System.ComponentModel.TypeConverter(GetType(EnumDescConverter)), Reflection.Obfuscation(Feature:="renaming")>
    Public Property phaseForSwitchBoardPropertyGrid() As EnumPhaseForSwitchBoard
        Get
            If _PhPh > 0 Then
                Select Case _PhPh
                    Case 1
                        Return element.EnumPhaseForSwitchBoard.L1L2
                    Case 2
                        Return element.EnumPhaseForSwitchBoard.L2L3
                    Case 3
                        Return element.EnumPhaseForSwitchBoard.L1L3
                    Case Else
                        Return element.EnumPhaseForSwitchBoard.L1
                End Select
            End If
            If _phaseForSwitchBoard = "L1" Then
                Return element.EnumPhaseForSwitchBoard.L1
            ElseIf _phaseForSwitchBoard = "L2" Then
                Return element.EnumPhaseForSwitchBoard.L2
            ElseIf _phaseForSwitchBoard = "L3" Then
                Return element.EnumPhaseForSwitchBoard.L3
            End If
            Return element.EnumPhaseForSwitchBoard.L1
        End Get
        Set(ByVal value As EnumPhaseForSwitchBoard)
            Dim changed = False
            Dim uid As Integer
            Dim ph = "L1"
            Dim c = Color.Sienna
            Dim ph_ph = False
            If value = element.EnumPhaseForSwitchBoard.L1 Then
                ph = "L1" : c = Color.Sienna
            ElseIf value = element.EnumPhaseForSwitchBoard.L2 Then
                ph = "L2" : c = Color.Black
            ElseIf value = element.EnumPhaseForSwitchBoard.L3 Then
                ph = "L3" : c = Color.Gray
            ElseIf value = element.EnumPhaseForSwitchBoard.L1L2 Then
                ph_ph = True
            ElseIf value = element.EnumPhaseForSwitchBoard.L1L3 Then
                ph_ph = True
            ElseIf value = element.EnumPhaseForSwitchBoard.L2L3 Then
                ph_ph = True
            End If
            ' Raised for the whole change so that the colour-based setter does not skip a phase
            ' whose colour already matches, such as when the element leaves phase-to-phase mode.
            ' It is lowered before recalculation.
            force_phaseForSwitchboardFromColor = True
            If ph_ph Then
                changed = True
                ' Choosing a phase-to-phase pair always counts as a change. The subtraction relies
                ' on the enum's numeric order matching the PhPh codes decoded by the getter, and a
                ' db then propagates the pair.
                uid = _ActiveMain.BeginUndo("Phase For SwitchBoard", True)
                PhPh = value - 2
                If TypeOf Me Is db Then
                    CType(Me, db).MakeSamePhPh(False)
                End If

            Else
                ' A single phase counts as a change only when its name differs or when the element
                ' leaves phase-to-phase mode. The old phase is recorded for undo before being
                ' replaced.
                If _phaseForSwitchBoard <> ph OrElse _PhPh > 0 Then
                    changed = True
                    uid = _ActiveMain.BeginUndo("Phase For SwitchBoard", True)
                    _add_undo_item(New Tree.ProperyUndoAction(Me, "phaseForSwitchBoard", phaseForSwitchBoard))
                    PhPh = 0
                    If TypeOf Me Is db Then
                        CType(Me, db).MakeSamePhPh(False)
                    End If
                    _phaseForSwitchBoard = ph
                End If
            End If
            force_phaseForSwitchboardFromColor = False

            ' Closes the undo group and recalculates. An explicit redraw is needed only for a
            ' phase-to-phase change, because the single-phase setter already redraws a drawn
            ' element.
            If changed Then
                _ActiveMain.EndUndo(uid)
                _ActiveMain.is_save()

                _ActiveMain.updatecalcs()
                If ph_ph Then
                    If Tag IsNot Nothing Then
                        Tag.Document.Redraw(True)
                    End If
                End If
            End If


        End Set
    End Property

    ''' <summary>
    ''' The voltage setters only store the value; they record no undo entry and raise no events.
    ''' </summary>
    Public Property VoltsPhase() As Double
        Get
            Return _VoltsPhase
        End Get
        Set(ByVal value As Double)
            _VoltsPhase = value

        End Set
    End Property

    Public Property VoltsThreePhase() As Double
        Get
            Return _VoltsThreePhase
        End Get

        Set(ByVal value As Double)
            _VoltsThreePhase = value
        End Set
    End Property
    ''' <summary>
    ''' A three-phase element derives its phase voltage from the line voltage, so 400 V gives about
    ''' 230.9 V. Other elements return the stored VoltsPhase.
    ''' </summary>
    Public Function getVoltsPhaseForCalcs() As Double
        If type = 3 Then
            Return _VoltsThreePhase / Math.Sqrt(3)
        End If
        Return VoltsPhase
    End Function
    ''' <summary>
    ''' For a non-three-phase element, the line voltage is derived from VoltsPhase assuming a star
    ''' connection.
    ''' </summary>
    Public Function VoltsThreePhaseForPhaseConvertion3PhTo1Ph() As Double
        If type = 3 Then
            Return VoltsThreePhase
        End If
        Return get3PhVoltsFrom1Ph(VoltsPhase, supply.EnumSupplyConnection.Star)
    End Function
    ''' <summary>
    ''' For a phase-to-phase connection, VoltsPhase itself is returned as the line-to-line voltage.
    ''' </summary>
    Public Function VoltageLL() As Double
        If IsPhPh() Then Return VoltsPhase
        Return VoltsThreePhase
    End Function
    ''' <summary>
    ''' Applies only when CTE is set. The limit is 64 V for phase-to-phase and three-phase elements,
    ''' and 55 V for single-phase phase-to-neutral elements.
    ''' </summary>
    Public Function IsRLV() As Boolean
        If CTE Then
            If IsPhPh() Then
                Return VoltsEarth <= 64
            Else
                If type = 1 Then
                    Return VoltsEarth <= 55
                Else
                    Return VoltsEarth <= 64
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Phase-to-phase elements count as line-to-line here, except split-phase 3-wire boards.
    ''' </summary>
    Public Function IsLLForVoltDrop() As Boolean
        Return IsPhPh() AndAlso Not (TypeOf Me Is db AndAlso DirectCast(Me, db).IsSplitPhase3W)
    End Function
    ''' <summary>
    ''' When the drop is not line-to-line, the larger of l1 and l2 is returned and l3 is ignored.
    ''' Otherwise the drops of the two phases used are averaged, with L1/L3 as the fallback.
    ''' Example: with l1 = 2.0 and l2 = 3.0, the result is 3.0 when not line-to-line and 2.5 for
    ''' L1-L2.
    ''' </summary>
    Public Function PhPhVoltDrop(l1 As Double, l2 As Double, l3 As Double) As Double
        If Not IsLLForVoltDrop() Then
            Return Math.Max(l1, l2)
        ElseIf PhPhHasL1() AndAlso PhPhHasL2() Then
            Return (l1 + l2) / 2
        ElseIf PhPhHasL2() AndAlso PhPhHasL3() Then
            Return (l2 + l3) / 2
        Else
            Return (l1 + l3) / 2
        End If
    End Function


#End Region


End Class

End Namespace
