' Adds regional load-point checks and property-grid views of design current, voltage drop, fault
' currents and Zs to the element tree node. getASNZSLoad resolves a load kind and socket rating
' from the type element and the global load-type table. getASNZSTableC9Points and
' getASNZSPointsProblems combine that result with any extra points and pass it to the
' ASNZS_MaxDemand checks. The design-current and power-factor setters turn an entered value back
' into per-point watts inside one undo group, then request recalculation, flag the document as
' changed and redraw the schematic. The read-only properties format values computed elsewhere as
' "%", "V", "kA" or "Ω" text.
Imports ElectricalOMCommon
Imports System.Runtime.Serialization
Namespace Global.ElectricalOMCommon
Partial Public Class element
    Inherits Tree.TreeNode
    Implements ISerializable



    ''' <summary>
    ''' Undo is recorded and the field is written only when the value changes, so setting the same
    ''' value twice adds no undo entry. When True, getASNZSTenAmpOneAmp returns True whatever the
    ''' board's premises type.
    ''' </summary>
    Public Property ASNZSHeatedOrCooledArea As Boolean
        Get
            Return _ASNZSHeatedOrCooledArea
        End Get
        Set(value As Boolean)
            If value <> _ASNZSHeatedOrCooledArea Then
                ' The undo item is created before the assignment so that it captures the old
                ' value; swapping these lines would make undo restore the new value.
                _add_undo_item(New Tree.ProperyUndoAction(Me, NameOf(ASNZSHeatedOrCooledArea), _ASNZSHeatedOrCooledArea))
                _ASNZSHeatedOrCooledArea = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the load kind and passes the socket rating out through socketRating, which defaults
    ''' to 10. It returns -1 (with rating 10) when there is no type element. Otherwise the
    ''' category's kind is used unless the global table holds a circuit load type for this
    ''' ASNZSLoadTypeID, type ID and phase count; in that case the table's kind and socket rating
    ''' override it.
    ''' </summary>
    Public Function getASNZSLoad(ByRef socketRating As Double) As Integer
        socketRating = 10
        If TypeElement Is Nothing Then Return -1
        Dim kind = TypeElement.ASNZSLoadKindFromCategory()
        ' The phase is reduced to 1 or 3, so any phase value other than 1 is looked up as
        ' three-phase.
        Dim loadType = GlobalData.getASNZSLoadTypes.GetCircuitLoadType(ASNZSLoadTypeID, TypeElement.ID, If(TypeElement.Phase = 1, 1, 3))
        If loadType IsNot Nothing Then
            kind = loadType.Kind
            socketRating = loadType.SocketRating
        End If
        Return kind
    End Function

    ''' <summary>
    ''' Builds (kind, socket rating, points) tuples. The main load comes first when its kind is not
    ''' negative. Each extra point follows, looked up by its own ID through GetLoadType rather than
    ''' the circuit lookup. Extra points whose type is missing or has a negative kind are skipped.
    ''' Extra points are read only when a type element exists, so the list can be empty.
    ''' </summary>
    Public Function getASNZSTableC9Points() As List(Of (Integer, Double, Double))
        Dim ret As New List(Of (Integer, Double, Double))
        Dim socketRating As Double
        Dim mainKind = getASNZSLoad(socketRating)
        ' The point count is clamped to at least one: num 0 gives 1 and num 4 gives 4.
        If mainKind >= 0 Then ret.Add((mainKind, socketRating, Math.Max(num, 1)))
        If _ASNZSExtraPoints IsNot Nothing AndAlso TypeElement IsNot Nothing Then
            Dim lt = GlobalData.getASNZSLoadTypes()
            For Each ep In _ASNZSExtraPoints
                Dim l = lt.GetLoadType(ep.ID, If(TypeElement.Phase = 1, 1, 3))
                If l IsNot Nothing AndAlso l.Kind >= 0 Then
                    ret.Add((l.Kind, l.SocketRating, ep.Points))
                End If
            Next
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Returns the fraction of circuit watts not taken by the extra points, for example 2000 W
    ''' total and 500 W extra gives 0.75. If the extra watts exceed the total, the result is 0. If
    ''' either value is zero or negative, the whole load counts as main and 1 is returned.
    ''' </summary>
    Public Function getASNZSMainLoadShare() As Double
        Dim tw = getWatts()
        Dim ew = getASNZSExtraWatts()
        If ew <= 0 OrElse tw <= 0 Then
            Return 1
        Else
            Return Math.Max(0, tw - ew) / tw
        End If
    End Function

    ''' <summary>
    ''' Collects the table check messages and then an optional socket-outlet message. The parent may
    ''' not be a db, in which case getASNZSTenAmpOneAmp gets Nothing and falls back to the
    ''' heated/cooled flag.
    ''' </summary>
    Public Function getASNZSPointsProblems(breaker As Double) As List(Of String)
        Dim d = TryCast(Parent, db)
        Dim ret = ASNZS_MaxDemand.checkASNZSTableC9(getASNZSTableC9Points, breaker, s1, element.getASNZSTenAmpOneAmp(d, ASNZSHeatedOrCooledArea))
        Dim socketRating As Double
        If getASNZSLoad(socketRating) = 2 Then 'socket
            ' The current checked against the socket outlets is Ib scaled by the main share, so
            ' watts from extra points are excluded: Ib 16 A with share 0.75 gives 12 A.
            Dim p = ASNZS_MaxDemand.checkASNZSSocketOutletLoad(socketRating, Math.Max(num, 1), Ib * getASNZSMainLoadShare)

            ' A Nothing result means the socket check found no problem, so only real messages are
            ' added.
            If p IsNot Nothing Then
                ret.Add(p)
            End If
        End If
        Return ret
    End Function

    ''' <summary>
    ''' True for a heated or cooled area regardless of the board. Otherwise it is True only for
    ''' Domestic or MultipleDomestic premises, and False when the board or its settings are missing.
    ''' </summary>
    Public Shared Function getASNZSTenAmpOneAmp(board As db, heatedOrCooled As Boolean) As Boolean
        If heatedOrCooled Then Return True
        If board Is Nothing OrElse board.PremisesSettings Is Nothing Then Return False
        Return board.PremisesSettings.PremisesType = PremisesSettings.EnumPremisesType.Domestic OrElse board.PremisesSettings.PremisesType = PremisesSettings.EnumPremisesType.MultipleDomestic
    End Function


    ''' <summary>
    ''' Unlike ASNZSHeatedOrCooledArea, this setter records an undo item on every assignment and
    ''' stores the array reference it is given.
    ''' </summary>
    Public Property ASNZSExtraPoints As Data.FinalCircuits.ASNZSExtraPoint()
        Get
            Return _ASNZSExtraPoints
        End Get
        Set(value As Data.FinalCircuits.ASNZSExtraPoint())
            _add_undo_item(New Tree.ProperyUndoAction(Me, NameOf(ASNZSExtraPoints), _ASNZSExtraPoints))
            _ASNZSExtraPoints = value
        End Set
    End Property

    ''' <summary>
    ''' Sums points × watts over the extra points, with negative points or watts counted as 0: (3
    ''' points, 100 W) and (2 points, -50 W) give 300. With no array the sum is 0.
    ''' </summary>
    Public Function getASNZSExtraWatts() As Double
        Dim ret = 0.0
        If _ASNZSExtraPoints IsNot Nothing Then
            For Each ep In _ASNZSExtraPoints
                ret += Math.Max(ep.Points, 0) * Math.Max(ep.Watts, 0)
            Next
        End If
        Return ret
    End Function


    ''' <summary>
    ''' Like SelMarks below, every assignment records the previous value for undo before it is
    ''' replaced.
    ''' </summary>
    Public Property GM As GradingMargin
        Get
            Return _GM
        End Get
        Set(value As GradingMargin)
            _add_undo_item(New Tree.ProperyUndoAction(Me, NameOf(GM), _GM))
            _GM = value
        End Set
    End Property


    Public Property SelMarks As SelectivityMarks
        Get
            Return _SelMarks
        End Get
        Set(value As SelectivityMarks)
            _add_undo_item(New Tree.ProperyUndoAction(Me, NameOf(SelMarks), _SelMarks))
            _SelMarks = value
        End Set
    End Property

#Region "VD"
    ''' <summary>
    ''' The getter shows Ib to three decimals. The setter treats the entry as a target current and
    ''' stores it as per-point watts. It ignores the entry on nodes that are not final circuits, on
    ''' text that does not parse to a positive number, on SPD elements, and when no main form is
    ''' available.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True),ComponentModel.Category("Design current"),ComponentModel.Description("Design current"),ComponentModel.DefaultValue(""),ComponentModel.DisplayName("Ib")>
    Public Property InfoIb As String
        Get
            Return myRound(Ib, 3) & " A"
        End Get
        Set(value As String)
            If TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.FC Then Return
            If value.Length > 0 Then
                ' Spaces and the unit letter are stripped so that text such as "12.5 A" parses as
                ' 12.5.
                value = value.Replace(" ", "").Replace("A", "").Replace("a", "")
            End If
            Dim task As Double
            If Double.TryParse(value, task) Then
                If task <= 0 Then Exit Property
            Else
                Exit Property
            End If
            If SPD Then Exit Property
            Dim mainForm = ___main
            If mainForm Is Nothing Then Exit Property
            Dim undoId As Integer
            ' Every early exit comes before this begin call, so each started undo group reaches
            ' the matching end call below and the watt change undoes as one step.
            CType(TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("IbProb", True, undoId)
            Dim iPerPoint = task
            ' Unless the circuit is entered as a total load, the entered current is the circuit
            ' total and is split across the points: 20 A over 4 points gives 5 A. With num 0 the
            ' whole value is kept.
            If Not TotalCircuitLoad AndAlso num > 0 Then
                iPerPoint /= num
            End If
            With Me
                Dim vPhase = .VoltsPhase
                Dim vThreePhase = .VoltsThreePhase
                Dim pf = .pf
                Dim effi As Double = 1
                If .TypeElement IsNot Nothing AndAlso .TypeElement.IsMotor Then effi = .MotorEfficiency
                ' Battery storage takes its rating directly from amps per point instead of having
                ' watts derived.
                If .IsBESS Then
                    .SetBESSRatingAmpsPerPoint(iPerPoint)
                ' Single-phase watts = I × pf × V × efficiency; 5 A at pf 0.9 on 230 V with
                ' efficiency 1 gives 1035 W.
                ElseIf .type = 1 Then
                    .watt = myRound(iPerPoint * pf * vPhase * effi, 2)
                Else
                    ' A DP three-phase setting uses twice the phase voltage: 5 A at pf 1 on 230 V
                    ' gives 2300 W.
                    If .TypeElement IsNot Nothing AndAlso .TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then
                        .watt = myRound(iPerPoint * pf * vPhase * 2 * effi, 2)
                    Else
                        ' Other multi-phase loads use √3 × line voltage: 10 A at pf 0.85 on 400 V
                        ' gives about 5888.97 W.
                        .watt = myRound(iPerPoint * pf * vThreePhase * Math.Sqrt(3) * effi, 2)
                    End If
                End If
            End With
            CType(TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undoId)
            ' Recalculation runs after the undo group closes; Ib, which the getter displays, is
            ' only refreshed by that recalculation.
            CType(TreeView, Tree.TreeView)._RaiseNeedsUpdateCalcs()
            mainForm.is_save()
            mainForm.RedrawSchematic()
        End Set
    End Property

    ''' <summary>
    ''' The getter shows Ib to three decimals, the same figure as InfoIb. The setter repeats
    ''' InfoIb's conversion to per-point watts under its own undo label; it is Overridable so
    ''' derived node types can replace it.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True),ComponentModel.Category("Design current"),ComponentModel.Description("The load current of the equipment"),ComponentModel.DefaultValue(""),ComponentModel.DisplayName("Load Current")>
   Public Overridable Property InfoNECLoadCurrent As String
        Get
            Dim factor As Double = 1
            Return myRound(Ib / factor, 3) & " A"

        End Get
        Set(value As String)
            If TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.FC Then Return
            If value.Length > 0 Then
                value = value.Replace(" ", "").Replace("A", "").Replace("a", "")
            End If
            Dim task As Double
            If Double.TryParse(value, task) Then
                If task <= 0 Then Exit Property
            Else
                Exit Property
            End If
            If SPD Then Exit Property
            Dim mainForm = ___main
            If mainForm Is Nothing Then Exit Property
            Dim undoId As Integer
            CType(TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("InfoNECLoadCurrent", True, undoId)

            Dim iPerPoint = task
            If Not TotalCircuitLoad AndAlso num > 0 Then
                iPerPoint /= num
            End If
            With Me
                Dim vPhase = .VoltsPhase
                Dim vThreePhase = .VoltsThreePhase
                Dim pf = .pf
                Dim effi As Double = 1
                If .TypeElement IsNot Nothing AndAlso .TypeElement.IsMotor Then effi = .MotorEfficiency
                If .IsBESS Then
                    .SetBESSRatingAmpsPerPoint(iPerPoint)
                ElseIf .type = 1 Then
                    .watt = myRound(iPerPoint * pf * vPhase * effi, 2)
                Else
                    If .TypeElement IsNot Nothing AndAlso .TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then
                        .watt = myRound(iPerPoint * pf * vPhase * 2 * effi, 2)
                    Else
                        .watt = myRound(iPerPoint * pf * vThreePhase * Math.Sqrt(3) * effi, 2)
                    End If
                End If
            End With
            CType(TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undoId)
            CType(TreeView, Tree.TreeView)._RaiseNeedsUpdateCalcs()
            mainForm.is_save()
            mainForm.RedrawSchematic()
        End Set
    End Property

    ''' <summary>
    ''' The getter reports True only when the core regulation is NEC_USA and the flag is set. The
    ''' setter writes the flag under any regulation and compares against the stored flag, not the
    ''' getter's value.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True),ComponentModel.Category("Design current"),ComponentModel.TypeConverter(GetType(YesNoConverter)),
    ComponentModel.Description("A continuous load, as defined by the National Electrical Code, is a load where the maximum current is expected to continue for three hours or more. Circuits serving such loads must be sized at 125% of the total load."),ComponentModel.DefaultValue(""),ComponentModel.DisplayName("Continuous Load")>
   Public Property InfoNECContLoad As Boolean
        Get
            Return GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA AndAlso NECContLoad
        End Get
        Set(value As Boolean)
            If TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.FC Then Return
            If value = NECContLoad Then Return
            Dim mainForm = ___main
            If mainForm Is Nothing Then Exit Property
            Dim undoId As Integer
            CType(TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("InfoNECContLoad", True, undoId)
            ' The old flag is recorded under this property's name inside the undo group, so undo
            ' restores it through this setter.
            _add_undo_item(New Tree.ProperyUndoAction(Me, NameOf(InfoNECContLoad), NECContLoad))
            NECContLoad = value
            CType(TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undoId)
            CType(TreeView, Tree.TreeView)._RaiseNeedsUpdateCalcs()
            mainForm.is_save()
            mainForm.RedrawSchematic()
        End Set
    End Property

    ''' <summary>
    ''' For a board this shows the db's nec_total_load. For other nodes it shows Ib raised by 25%
    ''' when the continuous flag is set, for example 16 A becomes 20 A. Unlike InfoNECContLoad, this
    ''' does not check the regulation.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True),ComponentModel.Category("Design current"),ComponentModel.TypeConverter(GetType(YesNoConverter)),
    ComponentModel.Description("The sizing current of the circuit considering the continuous load factor"),ComponentModel.DefaultValue(""),ComponentModel.DisplayName("Sizing Load")>
   Public Overridable ReadOnly Property InfoNECDesignCurrent As String
        Get
            If TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Return myRound(CType(Me, db).nec_total_load, 3) & " A"
            Else
                Return myRound(Ib * If(NECContLoad, 1.25, 1), 3) & " A"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The getter shows pf with two decimals. The setter accepts values above 0 and up to 1, and
    ''' keeps the current per point fixed while re-deriving watts with the new factor. For example,
    ''' 10 A per point at 230 V changing to pf 0.9 gives 2070 W. There is no battery branch here.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True),ComponentModel.Category("Design current"),ComponentModel.Description("Power factor"),ComponentModel.DefaultValue(""),ComponentModel.DisplayName("Pf cosφ")>
    Public Overridable Property InfoPf As String
        Get
            Return myRound(pf, 2).ToString("F2")
        End Get
        Set(value As String)
            If TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.FC Then Return
            Dim task As Double
            If Double.TryParse(value, task) Then
                If task <= 0 OrElse task > 1 Then Exit Property
            Else
                Exit Property
            End If
            If SPD Then Exit Property
            Dim mainForm = ___main
            If mainForm Is Nothing Then Exit Property
            Dim undoId As Integer
            CType(TreeView, Tree.TreeView)._RaiseNeedsBeginUndo("PfProb", True, undoId)
            With Me
                ' Amps per point is read before pf changes, so it reflects the current watts and
                ' old factor.
                Dim ampsPerPoint = .getAmpsPerPoint()
                Dim vPhase = .VoltsPhase
                Dim vThreePhase = .VoltsThreePhase
                Dim newPf = task

                Dim effi As Double = 1
                If .TypeElement IsNot Nothing AndAlso .TypeElement.IsMotor Then effi = .MotorEfficiency

                If .type = 1 Then
                    .watt = myRound(ampsPerPoint * newPf * vPhase * effi, 2)
                Else
                    If .TypeElement IsNot Nothing AndAlso .TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP Then
                        .watt = myRound(ampsPerPoint * newPf * vPhase * 2 * effi, 2)
                    Else
                        .watt = myRound(ampsPerPoint * newPf * vThreePhase * Math.Sqrt(3) * effi, 2)
                    End If
                End If
                ' pf is written only after the watts are computed, so the watt formula uses newPf
                ' and the per-point current from the old state.
                pf = task
            End With
            CType(TreeView, Tree.TreeView)._RaiseNeedsEndUndo(undoId)
            CType(TreeView, Tree.TreeView)._RaiseNeedsUpdateCalcs()
            mainForm.is_save()
            mainForm.RedrawSchematic()
        End Set
    End Property

    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True), ComponentModel.Category("Voltage drop"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("4.Max length")>
    Public Overridable ReadOnly Property MaxLengthForVD As String
        Get
            Return getLmaxForVD() & "m"
        End Get
    End Property

    ''' <summary>
    ''' Converts the circuit's drop into percent per metre, rounded to five decimals. It then
    ''' divides the allowance left after the supply drop by that rate and floors the result.
    ''' Example: a 2% drop over 50 m gives 0.04 %/m; a 5% limit with 1% supply drop gives 4 / 0.04 =
    ''' 100 m. The result is 0 for a non-positive length or rate, or for a negative result.
    ''' </summary>
    Public Function getLmaxForVD() As Double
        If length <= 0 Then Return 0
        Dim rl = Math.Round(VD_CIRCUIT_REPORT / length, 5)
        Dim newVD = maxVoldDrop - VD_SUPPLY_REPORT
        If rl <= 0 Then Return 0
        Dim ret = Math.Round(Math.Floor(newVD / rl))
        Return If(ret < 0, 0, ret)
    End Function

    ''' <summary>
    ''' Works from resistance and reactance per metre instead of the reported percentage. It
    ''' converts the allowed drop to volts on the phase voltage and divides it by Ib × (R·pf·Ct +
    ''' X·sinφ) per metre. The result is doubled for the single-phase return path (type 1), rounded,
    ''' and reported as 0 when negative.
    ''' </summary>
    Public Function _getLmaxForVD_() As Double
        If length <= 0 Then Return 0
        Dim rold = R1 * LengthFactor / length
        Dim xold = X1 * LengthFactor / length
        Dim newVD = VoltsPhase * (maxVoldDrop - VD_SUPPLY_REPORT) / 100
        Dim v As Object = If(type = 1, newVD / (Ib * 2 * rold * pf * Ct + Ib * 2 * xold * Math.Sqrt(1 - pf * pf)), newVD / (Ib * rold * pf * Ct + Ib * xold * Math.Sqrt(1 - pf * pf)))
        If v < 0 Then Return 0
        Return Math.Round(v)
    End Function

    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True), ComponentModel.Category("Voltage drop"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("3.Load End Volts")>
    Public ReadOnly Property InfoVoltsLoadEnd As String
        Get
            ' Three-phase circuits use the three-phase voltage and others the phase voltage; the
            ' total drop percentage is subtracted: 400 V with 3% drop shows 388V. A non-positive
            ' voltage shows "0V".
            Dim v = If(type = 3, VoltsThreePhase, VoltsPhase)
            If v > 0 Then
                Dim vDrop = VD_TOTAL_Calcs * v / 100
                Return Math.Round(v - vDrop, 2) & "V"
            Else
                Return "0V"
            End If
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True), ComponentModel.Category("Voltage drop"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("2.Total")>
    Public ReadOnly Property InfoVoltageDrop_Total As String
        Get
            ' For three-phase circuits, the phase drop with the largest magnitude is shown with
            ' its sign kept; ties go to L1, then L2. For example, L1 -2.5, L2 1.8 and L3 2.0 give
            ' -2.5.
            Dim res As Double
            If type = 3 Then
                Dim absL1 = Math.Abs(VD_L1_TOTAL_REPORT)
                Dim absL2 = Math.Abs(VD_L2_TOTAL_REPORT)
                Dim absL3 = Math.Abs(VD_L3_TOTAL_REPORT)
                If absL1 >= absL2 AndAlso absL1 >= absL3 Then
                    res = myRound(VD_L1_TOTAL_REPORT, 2)
                ElseIf absL2 >= absL1 AndAlso absL2 >= absL3 Then
                    res = myRound(VD_L2_TOTAL_REPORT, 2)
                ElseIf absL3 >= absL1 AndAlso absL3 >= absL2 Then
                    res = myRound(VD_L3_TOTAL_REPORT, 2)
                Else
                    res = Math.Max(VD_L1_TOTAL_REPORT, Math.Max(VD_L2_TOTAL_REPORT, VD_L3_TOTAL_REPORT))
                End If
            Else
                ' Phase-to-phase circuits combine the line drops with PhPhVoltDrop and return
                ' early. The volts use the full nominal voltage when IsLLForVoltDrop holds,
                ' otherwise half of it.
                If IsPhPh() Then
                    res = myRound(PhPhVoltDrop(VD_L1_TOTAL_REPORT, VD_L2_TOTAL_REPORT, VD_L3_TOTAL_REPORT), 4)
                    If IsLLForVoltDrop() Then
                        Return res & "% / " & Math.Round(getNominalVolts() * res / 100, 2) & "V"
                    Else
                        Return res & "% / " & Math.Round(getNominalVolts() / 2 * res / 100, 2) & "V"
                    End If

                ElseIf Color = Drawing.Color.Sienna Then
                    res = VD_L1_TOTAL_REPORT
                ElseIf Color = Drawing.Color.Black Then
                    res = VD_L2_TOTAL_REPORT
                ElseIf Color = Drawing.Color.Gray Then
                    res = VD_L3_TOTAL_REPORT
                End If
            End If
            ' Volts = nominal × percent / 100; 230 V nominal at 2.5% shows "2.5% / 5.75V".
            Return res & "% / " & Math.Round(getNominalVolts() * res / 100, 2) & "V"
        End Get
    End Property


    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True), ComponentModel.Category("Voltage drop"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("1.Circuit")>
    Public ReadOnly Property InfoVoltageDrop_Circuit As String
        Get
            ' Only the circuit's own drop is shown, without the supply-side share included in the
            ' totals above.
            Dim res = VD_CIRCUIT_REPORT
            Return res & "% / " & Math.Round(getNominalVolts() * res / 100, 2) & "V"
        End Get
    End Property


    ''' <summary>
    ''' Hidden from the grid. Each per-line property returns an empty string when the circuit does
    ''' not carry that line: phase-to-phase circuits ask PhPhHasL1, and other circuits require the
    ''' L1 colour or type 3.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(False), ComponentModel.Category("Voltage drop"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("L1")>
    Public ReadOnly Property InfoVoltageDrop_L1 As String
        Get
            If IsPhPh() Then
                If Not PhPhHasL1() Then Return ""
                Dim res = VD_L1_TOTAL_REPORT
                Return res & "% / " & Math.Round(getNominalVolts() * res / 100, 2) & "V"
            ElseIf Color = Drawing.Color.Sienna OrElse type = 3 Then
                Dim res = VD_L1_TOTAL_REPORT
                Return res & "% / " & Math.Round(getNominalVolts() * res / 100, 2) & "V"
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same rule as L1, with PhPhHasL2 and the Black conductor colour.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(False), ComponentModel.Category("Voltage drop"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("L2")>
    Public ReadOnly Property InfoVoltageDrop_L2 As String
        Get
            If IsPhPh() Then
                If Not PhPhHasL2() Then Return ""
                Dim res = VD_L2_TOTAL_REPORT
                Return res & "% / " & Math.Round(getNominalVolts() * res / 100, 2) & "V"
            ElseIf Color = Drawing.Color.Black OrElse type = 3 Then
                Dim res = VD_L2_TOTAL_REPORT
                Return res & "% / " & Math.Round(getNominalVolts() * res / 100, 2) & "V"
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same rule as L1, with PhPhHasL3 and the Gray conductor colour.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(False), ComponentModel.Category("Voltage drop"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("L3")>
    Public ReadOnly Property InfoVoltageDrop_L3 As String
        Get
            If IsPhPh() Then
                If Not PhPhHasL3() Then Return ""
                Dim res = VD_L3_TOTAL_REPORT
                Return res & "% / " & Math.Round(getNominalVolts() * res / 100, 2) & "V"
            ElseIf Color = Drawing.Color.Gray OrElse type = 3 Then
                Dim res = VD_L3_TOTAL_REPORT
                Return res & "% / " & Math.Round(getNominalVolts() * res / 100, 2) & "V"
            Else
                Return ""
            End If
        End Get
    End Property
    ''' <summary>
    ''' Fault currents are held in amps and shown in kA to two decimals: 12345 A shows 12.35 kA. The
    ''' start-point values use the non-limited currents.
    ''' </summary>
    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True), ComponentModel.Category("Fault currents"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("1.Max start point")>
    Public ReadOnly Property IscMaxStartingPointGrid As String
        Get
            Return Math.Round(NonLimitedIscMaxStartingPoint / 1000, 2) & " kA"
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True), ComponentModel.Category("Fault currents"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("2.Min start point")>
    Public ReadOnly Property IscMinStartingPointGrid As String
        Get
            Return Math.Round(NonLimitedIscMinStartingPoint / 1000, 2) & " kA"
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True), ComponentModel.Category("Fault currents"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("3.Max end point")>
    Public ReadOnly Property MaxPhaseFaultProperty As String
        Get
            Return Math.Round(maxIsc / 1000, 2) & " kA"
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True), ComponentModel.Category("Fault currents"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("4.Min end point")>
    Public ReadOnly Property MinPhaseFaultProperty As String
        Get
            Return Math.Round(minIsc / 1000, 2) & " kA"
        End Get
    End Property

    <Reflection.Obfuscation(Feature:="renaming"),
    ComponentModel.Browsable(True), ComponentModel.Category("Fault currents"), ComponentModel.DefaultValue(""), ComponentModel.DisplayName("5.Earth fault")>
    Public ReadOnly Property EarthFaultProperty As String
        Get
            ' The earth fault current is shown only when the earth voltage reaches the minimum
            ' from MinVoltsForEarth; otherwise it shows "N/A".
            If VoltsEarth >= MinVoltsForEarth() Then
                Return Math.Round(Ief / 1000, 2) & " kA"
            Else
                Return "N/A"
            End If
        End Get
    End Property

    <ComponentModel.Browsable(True), ComponentModel.Category("Zs - Earth Fault Loop Impedance"), ComponentModel.DefaultValue(""), ComponentModel.Description("Zs calculated at full load conductor temperature"), ComponentModel.DisplayName("1.Calculated Zs")>
    Public ReadOnly Property CalcedZsProperty As String
        Get
            ' Shown only when the active regulation allows earth-fault calculation.
            If AllowEarthFaults(GlobalData.Regulation) Then
                Return Math.Round(ZsOnEarthFault, 2) & " Ω"
            Else
                Return "N/A"
            End If
        End Get
    End Property

    <ComponentModel.Browsable(True), ComponentModel.Category("Zs - No load conditions"), ComponentModel.DefaultValue(""), ComponentModel.Description("Expected measured Zs(m), considering there is no load. Based on BS7671 APPENDIX 3 using a 80% temperature correction factor"), ComponentModel.DisplayName("1.Zs(m) 80%")>
    Public ReadOnly Property CalcedZs80Property As String
        Get
            If AllowEarthFaults(GlobalData.Regulation) Then
                ' Takes 80% of the full-load Zs: 1.25 Ω shows "1 Ω", because the rounded number is
                ' printed without trailing zeros.
                Return Math.Round(ZsOnEarthFault * 0.8, 2) & " Ω"
            Else
                Return "N/A"
            End If
        End Get
    End Property

    <ComponentModel.Browsable(True), ComponentModel.Category("Zs - Earth Fault Loop Impedance"), ComponentModel.DefaultValue(""), ComponentModel.Description("Max Zs at full load conductor temperature"), ComponentModel.DisplayName("2.Max Zs")>
    Public ReadOnly Property MaxEarthFaultZs As String
        Get
            ' Requires enough earth voltage and a non-positive VSDClearingTimeInEffect; the limit
            ' is shown together with the disconnection time t in seconds.
            If VoltsEarth >= MinVoltsForEarth() AndAlso VSDClearingTimeInEffect() <= 0 Then
                Return Math.Round(max_zs_for_report, 2) & " Ω @ " & t & "sec"
            Else
                Return "N/A"
            End If
        End Get
    End Property

#End Region

End Class
End Namespace
