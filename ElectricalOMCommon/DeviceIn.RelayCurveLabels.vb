Option Strict On
Option Explicit On
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Reflection.Emit
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Serialize

Partial Public Class DeviceIn
    ''' <summary>
    ''' Times at or above LawTop mean the stage never operates, and RelayStageNominalTime turns them
    ''' into -1.
    ''' </summary>

    ' the standard curve constants of the mostly used relay curves

    ' the standard curve constants of the mostly used US relay curves

    ''' <summary>
    ''' The base curve type of a curve that starts at 1.2 x setting
    ''' </summary>
    Public Shared Function RelayBaseCurveType(type As DeviceFamely.EnumRelayType) As DeviceFamely.EnumRelayType
        Select Case type
            Case DeviceFamely.EnumRelayType.SIT12 : Return DeviceFamely.EnumRelayType.SI
            Case DeviceFamely.EnumRelayType.VIT12 : Return DeviceFamely.EnumRelayType.VI
            Case DeviceFamely.EnumRelayType.LTI12 : Return DeviceFamely.EnumRelayType.LTI
            Case DeviceFamely.EnumRelayType.EIT12 : Return DeviceFamely.EnumRelayType.EI
            Case DeviceFamely.EnumRelayType.UIT12 : Return DeviceFamely.EnumRelayType.UI
            Case Else : Return type
        End Select
    End Function

    ''' <summary>
    ''' Base operate time of a curve at the multiple m, before the time setting is applied
    ''' </summary>
    ''' <param name="m">Multiple of Isetting</param>
    ''' <returns>base operate time</returns>
    Private Shared Function RelayCurveBase(m As Double, type As DeviceFamely.EnumRelayType, a As Double, b As Double, c As Double, e As Double) As Double
        If type = DeviceFamely.EnumRelayType.RI Then
            ' RI = 1/(0.339-0.236/M) 
            Dim fact As Double = 0.339 - 0.236 / m
            ' With m = 1, fact = 0.103 and the time is 9.71. At or below m = 0.236 / 0.339 (about
            ' 0.696), fact <= 0 and the stage does not operate.
            Return If(fact <= 0, LawTop, 1 / fact)
        Else
            ' the other curve's formula
            Dim fact As Double = m ^ c - e
            ' Worked example with a = 0.14, c = 0.02, e = 1 at m = 10: 10^0.02 - 1 = 0.0471 and
            ' 0.14 / 0.0471 = 2.97 s. When m^c <= e the stage never operates.
            If fact <= 0 Then Return LawTop Else Return a / fact + b
        End If
    End Function

    ''' <summary>
    ''' Relay operate time of the stage's curve
    ''' </summary>
    ''' <param name="m">The current's multiple of Ir</param>
    ''' <returns>time in seconds</returns>
    Public Function RelayCurveTime(m As Double, rs As DeviceSettingRelay) As Double
        If DeviceFamely.IsLibCurve(rs.relayCurve) Then
            Dim d As RelayDetails = If(rs.Details, DeviceFamelyParent.Details)
            Dim libFix As RelayLibCurveDef = d.RelayLibCurve(rs.relayCurve)
            If libFix Is Nothing Then Return LawTop
            Dim th As Double = rs.TMS
            If DeviceFamelyParent.DigitalRelayIDMT Then
                th /= d.RelayTDScaleFor(rs.relayCurve)
            ElseIf libFix.FormId <> 3 AndAlso libFix.FormId <> 6 Then
                Dim op10 As Double = RelayLibCurveBase(libFix, 10, 1, rs.Ir)
                If op10 <= 0 OrElse op10 >= LawTop Then Return LawTop
                th /= op10
            End If
            Return Math.Min(LawTop, RelayLibCurveBase(libFix, m, th, rs.Ir))
        End If
        Dim timeSetting As Double = rs.TMS, th2 As Double, k2 As Double, p2 As Double, pe2 As Double
        Dim existing As Double() = Nothing
        If AnsiCurveConstants.TryGetValue(rs.relayCurve, existing) Then
            th2 = existing(0)
            k2 = existing(1)
            p2 = existing(2)
            pe2 = 1
            ' Only ANSI curves divide by the TD scale on digital relays. US curves take TMS
            ' unscaled.
            If DeviceFamelyParent.DigitalRelayIDMT Then
                timeSetting /= If(rs.Details, DeviceFamelyParent.Details).RelayTDScaleFor(rs.relayCurve)
            End If
        ElseIf UsCurveConstants.TryGetValue(rs.relayCurve, existing) Then
            th2 = existing(0)
            k2 = existing(1)
            p2 = existing(2)
            pe2 = 1
        ElseIf rs.relayCurve <> DeviceFamely.EnumRelayType.RI Then
            th2 = rs.CurveA
            k2 = rs.CurveB
            p2 = rs.CurveC
            pe2 = rs.CurveE
        End If

        Dim AMCurve As Double = RelayCurveBase(m, rs.relayCurve, th2, k2, p2, pe2)
        If AMCurve >= LawTop Then Return LawTop
        ' On electromechanical relays the time setting is the operate time at 10x, so dividing by
        ' the base time at m = 10 makes the result at m = 10 equal TMS. For example, TMS 0.5 with
        ' base(10) = 2.97 gives 0.5 * base(m) / 2.97.
        If Not DeviceFamelyParent.DigitalRelayIDMT Then
            Dim op10 As Double = RelayCurveBase(10, rs.relayCurve, th2, k2, p2, pe2)
            If op10 <= 0 OrElse op10 >= LawTop Then Return LawTop
            timeSetting /= op10
        End If
        Return timeSetting * AMCurve
    End Function

    ''' <summary>
    ''' RelayCurveTime for the general curves
    ''' </summary>
    ''' <param name="m">I/Ir</param>
    Public Function RelayStageNominalTime(settings As List(Of DeviceSettingContainer), rs As DeviceSettingRelay, m As Double) As Double
        ' -1 means no operate time: no stage, no curve, vip300 logic, or a current below pickup.
        If rs Is Nothing OrElse rs.relayCurve = DeviceFamely.EnumRelayType.None OrElse MLogic = DeviceType.MlogicType.vip300 OrElse m < 1 Then Return -1
        ' DT and INST use TMS directly as the fixed time.
        If Not IsInverseRelayCurve(rs.relayCurve) Then Return Math.Max(LawInstant, rs.TMS)

        Dim ARMSEnabled As List(Of DeviceSettingContainer) = settings.Where(Function(c) TypeOf c.Selected Is DeviceSettingRelay AndAlso DirectCast(c.Selected, DeviceSettingRelay).EFSetting = rs.EFSetting).ToList
        Dim f As Double
        ' The older calculation is used only when every stage of the same earth/phase kind has no
        ' manufacturer details and no tolerance, and is either a CT stage or an older curve. That
        ' path skips the curve start, saturation and minimum operate time.
        If ARMSEnabled.All(Function(c) Not DirectCast(c.Selected, DeviceSettingRelay).ManufacturerDetails AndAlso DirectCast(c.Selected, DeviceSettingRelay).MinMaxTolerance() Is Nothing AndAlso (c.relayCT OrElse IsRelayCurveAsBefore(DirectCast(c.Selected, DeviceSettingRelay).relayCurve))) Then
            f = getTimeForRelayAsBefore(m, settings, rs.relayCurve, rs.TMS)
        Else
            ' Below the start multiple (1.2 for the 1.2 curves) the element has not picked up.
            If m < RelayCurveStart(rs) Then Return -1

            Dim inRatio As Double = 0
            For Each c As DeviceSettingContainer In ARMSEnabled
                Dim rsc As DeviceSettingRelay = DirectCast(c.Selected, DeviceSettingRelay)
                ' When several CT stages qualify, the last one sets inRatio.
                If c.relayCT AndAlso rsc.RelayRating > 0 AndAlso rsc.relayCTPrimary > 0 Then inRatio = rsc.relayCTPrimary / rsc.RelayRating
            Next
            Dim sm As Double = RelaySatMultiple(rs, rs.EFSetting, inRatio)
            ' Above the saturation multiple the current cannot rise any further, so the time is
            ' held at its value for sm.
            If sm > 0 AndAlso m > sm Then m = sm

            f = If(IsGeneralRelayCurve(rs.relayCurve), RelayCurveTime(m, rs), getTimeForRelay(m, settings, False, RelayBaseCurveType(rs.relayCurve), rs.TMS))
            ' The minimum operate time only raises the time and never lowers it.
            If rs.MinOperateTime > 0 AndAlso f < rs.MinOperateTime Then f = rs.MinOperateTime
        End If

        If f >= LawTop Then Return -1
        Return Math.Max(LawInstant, f)
    End Function

    ''' <summary>The start multiple m >= relayCurveStart gets operate time, below it the element is under pickup.</summary>
    Public Function RelayCurveStart(rs As DeviceSettingRelay) As Double
        ' The 1.2 curves start at 1.2 whatever the details say.
        If DeviceFamely.IsCurveFrom12Is(rs.relayCurve) Then Return 1.2
        If rs.ManufacturerDetails AndAlso IsInverseRelayCurve(rs.relayCurve) AndAlso rs.Details IsNot Nothing Then
            Dim d As Double = rs.Details.RelayIdmtStart
            ' A start from the details of 1 or less is ignored.
            If d > 1 Then Return d
        End If
        Return 1
    End Function

    ''' <summary>True when the curve is an inverse one whose operate time rises as the current falls.</summary>
    Public Shared Function IsInverseRelayCurve(type As DeviceFamely.EnumRelayType) As Boolean
        Select Case type
            ' Every other value, including library and user curves, counts as inverse.
            Case DeviceFamely.EnumRelayType.DT, DeviceFamely.EnumRelayType.INST, DeviceFamely.EnumRelayType.None : Return False
            Case Else : Return True
        End Select
    End Function

    ''' <summary>
    ''' The saturation multiple of a relay stage: the lower it is, the sooner the current is saturated, so it is the minimum saturation multiple of the point's current setting.
    ''' </summary>
    Public Function RelaySatMultiple(rs As DeviceSettingRelay, earth As Boolean, inRatio As Double) As Double
        ' 0 means no saturation limit, because the caller only clamps when the value is above 0.
        If Not rs.ManufacturerDetails OrElse rs.Details Is Nothing Then Return 0
        Dim d As RelayDetails = rs.Details
        Dim m As Double = d.RelaySatCurve(rs.relayCurve)
        ' The curve's own saturation multiple is preferred, and the general one is used when it is
        ' 0 or less.
        If m <= 0 Then m = d.RelaySatIs
        Dim r As Double = If(earth, d.RelaySatIn0, d.RelaySatIn)

        If r > 0 AndAlso rs.Ir > 0 AndAlso inRatio > 0 Then
            ' Example: r = 20, inRatio = 2 and Ir = 4 give im = 10. The lower of m and im is kept.
            Dim im As Double = r * inRatio / rs.Ir
            m = If(m > 0, Math.Min(m, im), im)
        End If
        Return m
    End Function

    ''' <summary>
    ''' Relay stage name used in documentation files.
    ''' </summary>
    ''' <returns></returns>
    Public Function RelayStageName(stage As Integer, earth As Boolean) As String
        Return DeviceFamelyParent.RelayLabel(stage, earth, {"name"})
    End Function

    ''' <summary>
    ''' Relay Pickup axis name used in documentation files.
    ''' </summary>
    ''' <returns></returns>
    Public Function RelayPickupLabel(rs As DeviceSettingRelay, stage As Integer) As String
        Dim pickup0 As String = If(rs.EFSetting, "xIn_ef", "xIn")
        Dim k As String = DeviceFamelyParent.RelayLabel(stage, rs.EFSetting, DeviceFamelyParent.RelaySettingKeysFor(rs.relayCurve, False))
        Return If(k <> "", k & " (" & pickup0 & ")", pickup0)
    End Function

    ''' <summary>
    ''' Relay Time axis label used in documentation files.
    ''' </summary>
    ''' <returns></returns>
    Public Function RelayTimeLabel(rs As DeviceSettingRelay, stage As Integer) As String
        Dim p As DeviceFamely = DeviceFamelyParent
        Dim definiteTime As Boolean = rs.relayCurve = DeviceFamely.EnumRelayType.DT OrElse rs.relayCurve = DeviceFamely.EnumRelayType.INST OrElse rs.relayCurve = DeviceFamely.EnumRelayType.None
        Dim k As String = If(rs.relayCurve = DeviceFamely.EnumRelayType.None, "", p.RelayLabel(stage, rs.EFSetting, p.RelaySettingKeysFor(rs.relayCurve, True)))
        ' Digital IDMT time settings are multipliers, so "(s)" is added only for definite time or
        ' electromechanical relays.
        If k <> "" Then Return If(definiteTime OrElse Not p.DigitalRelayIDMT, k & " (s)", k)
        If definiteTime Then Return "T (s)"
        ' Matches RelayCurveTime, where an electromechanical time setting is the time at 10x.
        If Not p.DigitalRelayIDMT Then Return "T at 10x (s)"
        Select Case rs.relayCurve
            Case DeviceFamely.EnumRelayType.SI, DeviceFamely.EnumRelayType.DP, DeviceFamely.EnumRelayType.VI, DeviceFamely.EnumRelayType.EI, DeviceFamely.EnumRelayType.LTI, DeviceFamely.EnumRelayType.STI, DeviceFamely.EnumRelayType.UI,
                 DeviceFamely.EnumRelayType.U1, DeviceFamely.EnumRelayType.U2, DeviceFamely.EnumRelayType.U3, DeviceFamely.EnumRelayType.U4 ' ANSI curves, US curves
                Dim det As RelayDetails = If(rs.Details, p.Details)
                ' A TD scale above 1 means the dial is scaled, so it is labelled TD.
                Return If(det.RelayTDScale > 1, "TD", "TMS")
            Case Else
                ' a library curve whose time setting is the multiplier "md" uses TD
                If DeviceFamely.IsLibCurve(rs.relayCurve) AndAlso p.RelaySettingKeysFor(rs.relayCurve, True)(0) = "md" Then Return "TD"
                ' all other curves use TMS
                Return "TMS"
        End Select
    End Function

    ''' <summary>
    ''' returns the labels of the relay stage name, pickup axis and time axis used in documents generation and tooltip control
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function RelayReportLabels(dev As DeviceIn, stage As Integer, rs As DeviceSettingRelay) As String()
        If dev Is Nothing OrElse dev.DeviceFamelyParent Is Nothing Then Return New String() {"", "xIn", "TMS"}
        Dim t As String = dev.RelayStageName(stage, rs.EFSetting)
        ' The name carries its own " - " so it can be appended straight to a title. It stays empty
        ' when there is no name.
        Return New String() {If(t = "", "", " - " & t), dev.RelayPickupLabel(rs, stage), dev.RelayTimeLabel(rs, stage)}
    End Function

    ''' <summary>The minimum operate time shown to the user: hidden (0) on a solid-state relay, with a manual minimum-operate range, whose value equals the base from the details; a value the user changed stays as-is.</summary>
    Public Shared Function RelayMinOpTimeShown(rs As DeviceSettingRelay) As Double
        If rs Is Nothing OrElse Not rs.ManufacturerDetails OrElse Not IsInverseRelayCurve(rs.relayCurve) Then Return 0
        Dim d As RelayDetails = rs.Details
        If d Is Nothing OrElse d.RelayMinOpRange(rs.EFSetting) Is Nothing Then Return 0
        Dim op As Double = rs.MinOperateTime
        ' Doubles are compared within 1e-7, and a value equal to the base from the details is
        ' hidden as 0.
        Return If(Math.Abs(op - d.RelayMinOpTime) < 0.0000001, 0, op)
    End Function

    ''' <summary>The " | Min. operate time (s):x" suffix for the report TMS label; empty when the time is unknown.</summary>
    Public Shared Function RelayMinOpTimeReportText(rs As DeviceSettingRelay) As String
        Dim op As Double = RelayMinOpTimeShown(rs)
        ' Rounded to 3 decimals. A hidden (0) time gives an empty suffix.
        Return If(op > 0, " | Min. operate time (s):" & Math.Round(op, 3), "")
    End Function

    ''' <summary>Evaluates a library curve base formula (pu units).</summary>
    Public Shared Function RelayLibCurveBase(ByVal def As RelayLibCurveDef, m As Double, tSet As Double, setting As Double) As Double
        Dim r As Double
        Select Case def.FormId
            Case 1   ' t = tSet*(c1/(M^c3 - c4) + c2) + c5
                ' C is zero-based, so C(0) is c1 in the formula.
                Dim d As Double = m ^ def.C(2) - def.C(3)
                If d <= 0 Then Return LawTop
                r = tSet * (def.C(0) / d + def.C(1)) + def.C(4)

            Case 2   ' t = tSet*(c1 + c2/(M-c3) + c4/(M-c3)² + c5/(M-c3)³)
                Dim d As Double = m - def.C(2)
                If d <= 0 Then Return LawTop
                r = tSet * (def.C(0) + def.C(1) / d + def.C(3) / (d * d) + def.C(4) / (d * d * d))

            Case 3   ' t = c1 - c2*log(M/tSet)
                If tSet <= 0 OrElse m <= 0 Then Return LawTop
                r = def.C(0) - def.C(1) * Math.Log(m / tSet)

            Case 4   ' t = tSet*(c1 - c2*log(M))
                If m <= 0 Then Return LawTop
                r = tSet * (def.C(0) - def.C(1) * Math.Log(m))

            Case 5   ' t = tSet*c1*c2^c3/(M*setting)^c3, t = tSet*c1 when c3 = 0
                Dim ch As Double = def.C(2)
                Dim mi As Double = m * setting
                If ch = 0 Then
                    r = tSet * def.C(0)
                Else
                    If mi <= 0 Then Return LawTop
                    r = tSet * def.C(0) * def.C(1) ^ ch / mi ^ ch
                End If

            Case 6   ' t = min(c1*ln(M²/(M²-c2²)), c4/((M/c3)³-1)), instantaneous above c5
                Dim m1 As Double = def.C(1), m2 As Double = def.C(2)
                ' At or below c2 the log argument is not positive, so the stage does not operate.
                If m <= m1 Then Return LawTop
                ' Above c5 the stage trips instantly.
                If m > def.C(4) Then Return LawInstant
                Dim et As Double = def.C(0) * Math.Log(m * m / (m * m - m1 * m1))
                ' The second term exists only above c3. Below it the first term alone applies.
                Dim dt As Double = If(m > m2, def.C(3) / ((m / m2) ^ 3 - 1), LawTop)
                r = Math.Min(et, dt)

            Case Else : Return LawTop
        End Select
        ' Negative results, as the log forms give at high M, are clamped to 0.
        Return Math.Max(0, r)
    End Function

    ''' <summary>True when the relay stage curve type is a general one (no ANSI/US constants)</summary>
    Public Shared Function IsGeneralRelayCurve(type As DeviceFamely.EnumRelayType) As Boolean
        Select Case type
            Case DeviceFamely.EnumRelayType.PROG, DeviceFamely.EnumRelayType.RI : Return True
        End Select
        Return DeviceFamely.IsLibCurve(type) OrElse AnsiCurveConstants.ContainsKey(type) OrElse UsCurveConstants.ContainsKey(type)
    End Function

End Class

Partial Public Class DeviceIn

    <Serializable> Partial Public Class DeviceSettingContainer
        <OptionalField> Public LTCurveByTripUnit As Boolean
        <NonSerialized> Friend _of_device As Boolean

        ''' <summary>
        ''' Whether the selected setting is an earth fault one (GC or CT)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property MCCBEarthFault() As Boolean
            Get
                ' The earth-fault setting types are GC and CT.
                If Selected IsNot Nothing AndAlso (Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.GC Or Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.CT) Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Whether the device has ARMS and the selected IARMS setting is set to a positive value.
        ''' </summary>
        Public ReadOnly Property ARMS_Enabled() As Boolean
            Get
                If DeviceIn IsNot Nothing AndAlso DeviceIn.DeviceFamelyParent.HasARMS Then
                    With Selected
                        ' Only an IARMS setting can enable ARMS.
                        If .SettingType = DeviceSetting.SettingTypes.IARMS Then Return .GetValue(-1) > 0
                    End With
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Creates a copy of device setting which is not associated with a device point
        ''' </summary>
        Public Function Clone(d As DeviceIn, Optional old_version As DeviceSettingContainer = Nothing) As DeviceSettingContainer
            Dim st As New List(Of DeviceSetting)
            Dim i As Integer = 0
            For Each s As DeviceSetting In Settings
                ' Old settings are paired by index, and settings past the old count are cloned
                ' without one.
                If old_version IsNot Nothing AndAlso old_version.Settings.Count > i Then
                    st.Add(s.Clone(d, old_version.Settings(i)))
                Else
                    st.Add(s.Clone(d, Nothing))
                End If
                i += 1
            Next
            Dim a As New DeviceSettingContainer(st, Name, d, _relay_curve_no, relayCT)
            a._SelectedIndex = _SelectedIndex
            a.ControledBy = Me.ControledBy
            a.OverwriteIr = Me.OverwriteIr
            a.OverwriteIrValue = Me.OverwriteIrValue
            a.version = Me.version
            ' A clone of the device's own container is marked as having its LT curve set by the
            ' trip unit.
            a.LTCurveByTripUnit = Me.LTCurveByTripUnit OrElse Me._of_device
            a.ZSI = Me.ZSI
            If Me.ControlingSettings IsNot Nothing Then
                For Each i In Me.ControlingSettings
                    a.ControlingSettings.Add(i)
                Next
            End If
            Return a
        End Function

        ''' <summary>
        ''' Aligns the relay stages with the manufacturer's details.
        ''' The pickup and time settings of all stages are set to the nearest one in the relay's settings range and the changes are logged.
        ''' </summary>
        ''' <param name="current">The point's stages to be aligned</param>
        ''' <param name="where">The location reported to the user</param>
        ''' <param name="changes">List to log the changed values</param>
        ''' <returns></returns>
        Public Shared Function ApplyRelayDetails(current As List(Of DeviceSettingContainer), where As String, changes As List(Of String)) As Boolean
            Dim rc As Boolean = False
            If current Is Nothing Then Return False
            ' Rounds to 6 decimals and drops trailing zeros, so 0.1000000001 becomes "0.1".
            Dim fv = Function(x As Double) Math.Round(x, 6).ToString("0.######")
            Dim df As RelayDetails = Nothing ' new found relay details set from the library
            Dim nd As RelayDetails = Nothing ' the new relay detail setting for the point
            Dim difff As Boolean = False     ' the breaking difference has been reported
            Dim mo As Boolean = False        ' a solid-state relay stage's fixed minimum operate time was changed
            For Each dc In current
                If dc.Settings Is Nothing Then Continue For
                For Each ds As DeviceSetting In dc.Settings
                    Dim d As DeviceSettingRelay = TryCast(ds, DeviceSettingRelay)
                    If d Is Nothing OrElse d.DeviceIn Is Nothing OrElse d.DeviceIn.DeviceFamelyParent Is Nothing Then Continue For
                    ' The library details of the first relay stage's family are used for every
                    ' stage in the list.
                    If df Is Nothing Then df = d.DeviceIn.DeviceFamelyParent.Details
                    Dim mf As Boolean = d.ManufacturerDetails
                    If mf AndAlso d.HasOwnDetails Then
                        Dim differences As List(Of String) = d.Details.Differences(df)
                        ' A stage whose own manufacturer details already match the library is left
                        ' as it is and not logged.
                        If differences.Count = 0 Then Continue For
                        ' The differences are reported once per call.
                        If Not difff Then
                            changes.Add(where & ": the relay's details as the library has them now - " & String.Join("; ", differences))
                            difff = True
                        End If
                    End If
                    ' All stages in this call share one copy of the details.
                    If nd Is Nothing Then nd = df.Copy
                    d.ManufacturerDetails = True
                    d.Details = nd
                    ' True once any stage got the details, even when no value changed.
                    rc = True
                    ' CT stages and stages with no curve get the details but no range alignment.
                    If dc.relayCT OrElse d.relayCurve = DeviceFamely.EnumRelayType.None Then Continue For

                    ' Only stages newly switched to manufacturer details can report the minimum
                    ' operate time.
                    If Not mf AndAlso IsInverseRelayCurve(d.relayCurve) AndAlso nd.RelayMinOpTime > 0 Then mo = True
                    Dim rd As RelayDetails = nd
                    Dim wr As String = where & " - " & dc.Name & ": "
                    If Not mf AndAlso Not d.DeviceIn.DeviceFamelyParent.DigitalRelayIDMT AndAlso
                        (d.relayCurve = DeviceFamely.EnumRelayType.UI OrElse d.relayCurve = DeviceFamely.EnumRelayType.STI) Then
                        changes.Add(wr & d.relayCurve.ToString & " curve with the manual's constants")
                    End If
                    ' A curve the relay does not offer is only reported, and its values are still
                    ' aligned.
                    If Not rd.RelayCurveAllowed(d.relayCurve, dc.relay_curve_no, d.EFSetting) Then
                        changes.Add(wr & d.relayCurve.ToString & " curve kept, not one the relay has")
                    End If
                    Dim rs As RelayValueSet = rd.RelaySettingRange(dc.relay_curve_no, d.EFSetting, d.relayCurve, False)
                    Dim rst As RelayValueSet = rd.RelaySettingRange(dc.relay_curve_no, d.EFSetting, d.relayCurve, True)
                    If rs IsNot Nothing Then
                        ' Snaps to the nearest value in the range. An exact compare decides
                        ' whether the change is logged.
                        Dim i As Double = rs.Nearest(d.Ir)
                        If i <> d.Ir Then
                            changes.Add(wr & "x" & fv(d.Ir) & " -> x" & fv(i))
                            d.Ir = i
                        End If
                    End If
                    If rst IsNot Nothing Then
                        Dim i As Double = rst.Nearest(d.TMS)
                        If i <> d.TMS Then
                            changes.Add(wr & "T " & fv(d.TMS) & " -> " & fv(i))
                            d.TMS = i
                        End If
                    End If
                Next
            Next
            ' One summary line after all stages. nd is always set when mo is true.
            If mo Then changes.Add(where & ": the relay's minimum operate time " & fv(nd.RelayMinOpTime) & " s on its inverse curves")
            Return rc
        End Function
    End Class
End Class
