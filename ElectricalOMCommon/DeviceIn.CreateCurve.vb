' Builds a device's time-current tripping curve as a list of CurvePoint, with current on x and
' time on y, for either the minimum or the maximum tolerance band. Devices without settings get
' their stored min, max or RCD curves scaled by the parallel count and voltage step, while relays
' may be handed to getDigitalRelayPoints or CreateCurveRelay. Devices with settings are built from
' their long-time, short-time, I²t and instantaneous values into two parallel lists, CPX0 and
' CPY0, which _lt_curve and _apply_lt_law_and_s2 may reshape when those sections apply. The method
' also resets and writes LTCurvePointsAdded and S2Active on the instance, and for devices that use
' a breaking time it appends tail points to the caller's lastPoints list.
Imports ElectricalOMCommon.DeviceType
Imports ElectricalOMCommon.Taxes
Imports ElectricalOMCommon.Wires

Partial Public Class DeviceIn


#Region "Devices.Curve"
    Public Function CreateCurve(DeviceSettings As List(Of DeviceSettingContainer), Earth As Boolean, DC_Ikm As Double, ParallelProtection As Double, Min As Boolean, Voltage_step As Double, ARC_FLASH As Boolean, ByRef lastPoints As List(Of CurvePoint), Optional curvesDisply As Boolean = False) As List(Of CurvePoint)

        ' LTCurvePointsAdded and S2Active are instance fields, so they are cleared on every call
        ' before any early return. A caller reading them after a call that returned Nothing
        ' therefore sees the reset values, not those left by an earlier curve.
        LTCurvePointsAdded = 0
        S2Active = False
        ' When tolerances are excluded globally there is no separate minimum band, so a Min
        ' request returns Nothing before any settings are read.
        If Min AndAlso GlobalData.ExcludeTolerance Then Return Nothing
        ' DivideItp2t and X33Value are only used in the I²t section far below; X33Value is
        ' declared as Object and converted back with CDbl where it is stored.
        Dim DivideItp2t, X33Value As Object
        Dim RelayCurve As List(Of CurvePoint) = Nothing
        Dim RelayCurveActived As Boolean = False
        Dim tmpCPoints As List(Of CurvePoint)
        Dim LTOfBreaking As Boolean = False
        Dim SCActivated As Boolean = False
        Dim STActivated As Boolean = False
        'P5 
        If ParallelProtection <= 0 Then ParallelProtection = 1
        ' ParallelProtection of zero or less has already been replaced by 1, so every
        ' multiplication by it below keeps currents from collapsing to zero. A digital relay
        ' returns straight from getDigitalRelayPoints, so none of the scaling, tolerance or
        ' breaking-time logic below applies to it.
        If DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
            RelayCurveActived = True
            If DeviceFamelyParent.DigitalRelay Then
                Return getDigitalRelayPoints(DeviceSettings, Earth, Min, Voltage_step)
            End If
            Dim GCActivated As Boolean = False

            ' For earth curves the first GC setting found decides the path. A selected value other
            ' than -1 marks ground protection as active, and the analog relay curve is then not
            ' built, leaving RelayCurve as Nothing so the earth branches below supply the points.
            If Earth AndAlso Not DeviceSettings Is Nothing Then
                For Each item As DeviceSettingContainer In DeviceSettings
                    If item.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.GC Then
                        If item.Selected.GetValue(-1) <> -1 Then
                            GCActivated = True
                        Else
                            GCActivated = False
                        End If
                        Exit For
                    End If
                Next
            End If
            ' RelayCurveActived stays True even when the GC check skips CreateCurveRelay; later
            ' code uses it to keep relay times from being floored at 0.1 s and to skip the Min
            ' pickup rescaling.
            If GCActivated = False Then RelayCurve = CreateCurveRelay(DeviceSettings, Earth, Min, Voltage_step)
        End If
        Dim DCIKM As Boolean = False
        ' DCIKM is True only when DC_Ikm exceeds 1 and the request is a non-fuse, non-earth curve
        ' for a device whose IsDC is False. For example, DC_Ikm 1.4 on a phase curve of a breaker
        ' with IsDC False keeps it True, while the same value on a fuse clears it.
        If DC_Ikm > 1 Then DCIKM = True
        If (DCIKM AndAlso IsDC) OrElse (DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse OrElse Earth) Then DCIKM = False
        ' A fuse with only a maximum curve gets its minimum band from that curve. Each current is
        ' scaled by ParallelProtection, Voltage_step and 0.8 and capped at 1000000, and times are
        ' kept; a max point at 100 with ParallelProtection 2 and step 1 becomes 160. The list is
        ' returned at once, so DC_Ikm and the other adjustments are not applied.
        If Min AndAlso DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso CurveMinPoints.Count = 0 AndAlso CurveMaxPoints.Count > 0 Then
            Dim list As New List(Of CurvePoint)
            For Each item As CurvePoint In CurveMaxPoints
                Dim x As CurvePoint = New CurvePoint(Math.Min(item.x * ParallelProtection * Voltage_step * 0.8, 1000000), item.y)
                list.Add(x)
            Next
            Return list
        End If
        If Not IsGeneric Then
            ' A non-generic adjustable device asked for its Min band, with the default-min/max
            ' option off and no stored minimum curve, has no lower band to draw and returns
            ' Nothing. MCCBEarthFault devices are let through because the earth path below can
            ' build their minimum from settings.
            If Min AndAlso Not GlobalData.Options_DefaultMinMaxCurvesForAdjustable Then
                If HasSettings AndAlso (DeviceSettings?.Count > 0) Then
                    If CurveMinPoints Is Nothing OrElse CurveMinPoints.Count = 0 Then
                        If MCCBEarthFault = False Then Return Nothing
                    End If
                End If
            End If
        End If

        Dim CurvePointsExists As Boolean = False
        ' Without settings the stored curve is the whole answer: RCD curves for earth, min or max
        ' curves otherwise. Only the DCIKM case falls through, so the DC_Ikm step adjustment
        ' further down can act on it.
        If HasSettings = False Then
            Dim CP As List(Of CurvePoint)
            If DCIKM = False Then
                If Min Then
                    If Earth Then
                        CP = Me.CurveRCDMinPoints
                    Else
                        CP = Me.CurveMinPoints
                    End If
                Else
                    If Earth Then
                        CP = Me.CurveRCDMaxPoints
                    Else
                        CP = Me.CurveMaxPoints
                    End If
                End If
                ' Currents are multiplied by ParallelProtection times Voltage_step, capped at
                ' 1000000 and raised to at least LawInstant, while times stay as stored. A point
                ' at 50 with factor 2 moves to 100. Scaling goes into a new list so the stored
                ' curve is left unchanged.
                If ParallelProtection * Voltage_step <> 1 Then
                    Dim NCP As New List(Of CurvePoint)
                    For Each cpt In CP
                        Dim NCPT = New CurvePoint(Math.Max(LawInstant, Math.Min((cpt.x * ParallelProtection * Voltage_step), 1000000)), cpt.y)
                        NCP.Add(NCPT)
                    Next
                    CP = NCP
                End If
                ' When the factor is exactly 1 no copy is made and the instance's own stored list
                ' object is returned, so a caller that edits the result edits the device's curve.
                Return CP
            Else
                If Min Then
                    CP = Me.CurveMinPoints
                Else
                    CP = Me.CurveMaxPoints
                End If
                ' The DCIKM branch scales the same way but keeps the list in tmpCPoints and sets
                ' CurvePointsExists, so the selection block below does not replace it.
                If ParallelProtection * Voltage_step <> 1 Then
                    Dim NCP As New List(Of CurvePoint)
                    For Each cpt In CP
                        Dim NCPT = New CurvePoint(Math.Max(LawInstant, Math.Min((cpt.x * ParallelProtection * Voltage_step), 1000000)), cpt.y)
                        NCP.Add(NCPT)
                    Next
                    CP = NCP
                End If
                tmpCPoints = CP
                CurvePointsExists = True
            End If
        End If
        ' CurvesFaultMaxDefined marks a minimum or maximum curve made up from CurveMaxPoints by
        ' the 0.9 or 1.1 factors below; the tolerance block later treats such a device like one
        ' with no stored curve.
        Dim CurvesFaultMaxDefined As Boolean = False
        STActivated = False
        If CurvePointsExists = False Then
            ' The source of tmpCPoints is chosen in a fixed order: the relay curve first, then
            ' earth curves, then phase min or max curves.
            If Not RelayCurve Is Nothing Then
                tmpCPoints = RelayCurve
            ElseIf Earth Then
                If Min Then
                    ' Earth curves of MCCBs with earth-fault settings come from
                    ' TimeAmparesCurve.getCurvePointsRCDMCCB, but only when MCCBEathFaultIDN finds
                    ' a positive setting; otherwise the method returns Nothing rather than falling
                    ' back to stored RCD points.
                    If MCCBEarthFault Then
                        Dim EathFaultIDN As Double = MCCBEathFaultIDN(DeviceSettings)
                        If EathFaultIDN > 0 Then Return TimeAmparesCurve.getCurvePointsRCDMCCB(Me, DeviceSettings, True, Voltage_step)
                        Return Nothing
                    Else
                        tmpCPoints = Me.CurveRCDMinPoints
                    End If
                Else
                    If MCCBEarthFault Then
                        Dim EathFaultIDN As Double = MCCBEathFaultIDN(DeviceSettings)
                        If EathFaultIDN > 0 Then Return TimeAmparesCurve.getCurvePointsRCDMCCB(Me, DeviceSettings, False, Voltage_step)
                        Return Nothing
                    Else
                        tmpCPoints = Me.CurveRCDMaxPoints
                    End If
                End If
            Else
                If Min Then
                    tmpCPoints = Me.CurveMinPoints
                Else
                    tmpCPoints = Me.CurveMaxPoints
                End If
                'new
                If GlobalData.Options_DefaultMinMaxCurvesForAdjustable Then
                    If Not IsGeneric Then
                        If DeviceType.IsMCCB(DeviceFamelyType) OrElse DeviceFamelyType = EnumDeviceInType.ACB Then
                            If Me.CurveMaxPoints.Count > 0 AndAlso Me.CurveMinPoints.Count = 0 Then
                                If HasSettings AndAlso DeviceSettings IsNot Nothing AndAlso DeviceSettings.Count > 0 AndAlso IsElectronic(DeviceSettings) Then
                                    tmpCPoints = New List(Of CurvePoint)
                                    CurvesFaultMaxDefined = True
                                    For Each item In Me.CurveMaxPoints
                                        Dim M As Double = 1.1
                                        If Min Then M = 0.9
                                        Dim CPX As New CurvePoint(item.x * M, item.y * M)
                                        tmpCPoints.Add(CPX)
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
                'new
            End If

        End If
        ' Curves with settings are expected to start at the longest time. If the first time is
        ' below the second the list is reversed in place, which also reorders the stored list
        ' whenever tmpCPoints refers to one of the instance's curves.
        If tmpCPoints.Count > 1 Then
            If HasSettings Then

                If tmpCPoints.Item(0).y < tmpCPoints.Item(1).y Then tmpCPoints.Reverse()
            End If
        End If

        ' With settings, relay curves are scaled by ParallelProtection only, and only when it
        ' exceeds 1, so Voltage_step does not affect them. Other curves are scaled by
        ' ParallelProtection times Voltage_step, here without the 1000000 cap or LawInstant floor
        ' used in the no-settings path.
        If tmpCPoints.Count > 1 AndAlso HasSettings Then
            If Not RelayCurve Is Nothing Then
                If ParallelProtection > 1 Then
                    Dim NCP As New List(Of CurvePoint)
                    For Each cpt In tmpCPoints
                        Dim NCPT As New CurvePoint(cpt.x * (ParallelProtection), cpt.y)
                        NCP.Add(NCPT)
                    Next
                    tmpCPoints = NCP
                End If
            Else
                If ParallelProtection * Voltage_step <> 1 Then
                    Dim NCP As New List(Of CurvePoint)
                    For Each cpt In tmpCPoints
                        Dim NCPT As New CurvePoint(cpt.x * (ParallelProtection * Voltage_step), cpt.y)
                        NCP.Add(NCPT)
                    Next
                    tmpCPoints = NCP
                End If
            End If
        End If


        ' CPX0 and CPY0 are parallel lists of current and time that every branch below appends to
        ' by index. IN0 is the device rating scaled the same way as the curve currents, for
        ' example rating 100, ParallelProtection 2 and step 1 give 200.
        Dim CPX0 As New List(Of Double)
        Dim CPY0 As New List(Of Double)
        Dim IN0 = Rating * ParallelProtection * Voltage_step
        Dim Rtol As Double = 1
        ' For relays the reference current comes from getIr instead of Rating. Rtol is taken from
        ' the first DeviceSettingRelay found; the loop exits on that setting whatever its
        ' tolerance. A tolerance of 10 gives Rtol 0.9 for Min and 1.1 for Max, and a tolerance of
        ' zero leaves 1.
        If DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
            IN0 = getIr(DeviceSettings, False, False) * ParallelProtection * Voltage_step
            For Each STP In DeviceSettings
                If STP.Selected IsNot Nothing Then
                    If TypeOf STP.Selected Is DeviceSettingRelay Then
                        Dim RealySetting As DeviceSettingRelay = STP.Selected
                        If RealySetting.RealayTolerance > 0 Then
                            Rtol = 1 + (RealySetting.RealayTolerance * If(Min, -1, 1)) / 100
                            Exit For
                        Else
                            Exit For
                        End If
                    End If
                End If
            Next
        End If

        ' Stored-curve branch: used when points exist and the instance's Settings member (not the
        ' DeviceSettings argument) is empty, so each stored point is copied without reading any
        ' setting value.
        If Not tmpCPoints Is Nothing AndAlso tmpCPoints.Count > 0 AndAlso (Settings Is Nothing OrElse Settings.Count = 0) Then
            Dim X As Double
            Dim Y As Double
            For Each C As CurvePoint In tmpCPoints
                X = C.x
                Y = C.y
                ' Points below LawInstant are dropped and times above LawTop are capped, keeping
                ' the copied curve inside the plotted time range.
                If Y >= LawInstant Then
                    CPX0.Add(X)
                    CPY0.Add(Y)
                    If CPY0(CPY0.Count - 1) > LawTop Then CPY0(CPY0.Count - 1) = LawTop
                End If
            Next
            ' If the last time exceeds the first, the curve runs from short to long time. A point
            ' at 0.1 s with the first current is then put at the front so the curve ends in a
            ' vertical step at 0.1 s, unless the first time is already 0.1 or less.
            If CPY0(CPY0.Count - 1) > CPY0(0) Then
                If CPY0(0) > 0.1 Then
                    CPY0.Insert(0, 0.1)
                    CPX0.Insert(0, CPX0(0))
                End If
                ' DC_Ikm adjustment in forward order: the first pair of equal currents, a vertical
                ' segment, has both currents multiplied by DC_Ikm, and the time of the second is
                ' recomputed. The log-log slope of that point and the next one, the log of the
                ' moved current and the log of the next point go to GetY1FromSlobe, and the power
                ' of ten of its result becomes the new time. With DC_Ikm 1.5 a step at 200 moves
                ' to 300. Only the first vertical segment is changed.
                If DCIKM Then
                    For i As Integer = 0 To CPX0.Count - 2
                        If CPX0(i) = CPX0(i + 1) Then
                            If CPY0.Count > i + 2 Then
                                Dim Y2 As Double = CPY0(i + 2)
                                Dim Y1 As Double = CPY0(i + 1)
                                Dim x2 As Double = CPX0(i + 2)
                                Dim x1 As Double = CPX0(i + 1)
                                Dim Sl As Double = (Math.Log10(Y1) - Math.Log10(Y2)) / (Math.Log10(x1) - Math.Log10(x2))
                                CPX0(i) *= DC_Ikm
                                CPX0(i + 1) *= DC_Ikm
                                Dim Ny1 As Double = 10 ^ (GetY1FromSlobe(Sl, Math.Log10(CPX0(i + 1)), Math.Log10(x2), Math.Log10(Y2)))
                                CPY0(i + 1) = Ny1
                            End If
                            Exit For
                        End If
                    Next
                End If
            Else
                ' The curve runs from long to short time, so the 0.1 s end point is appended with
                ' the last current, again only when the last time is above 0.1.
                If CPY0(CPY0.Count - 1) > 0.1 Then
                    CPY0.Add(0.1)
                    CPX0.Add(CPX0(CPX0.Count - 1))
                End If
                ' Same DC_Ikm adjustment as above, searching from the end: the last vertical pair
                ' is scaled and its upper point's time recomputed from the segment before it. A
                ' pair found at index 1 has no earlier segment, so it is left unscaled.
                If DCIKM Then
                    For i As Integer = CPX0.Count - 1 To 1 Step -1
                        If CPX0(i) = CPX0(i - 1) Then
                            If i >= 2 Then
                                Dim Y2 As Double = CPY0(i - 2)
                                Dim Y1 As Double = CPY0(i - 1)
                                Dim x2 As Double = CPX0(i - 2)
                                Dim x1 As Double = CPX0(i - 1)
                                Dim Sl As Double = (Math.Log10(Y1) - Math.Log10(Y2)) / (Math.Log10(x1) - Math.Log10(x2))
                                CPX0(i) *= DC_Ikm
                                CPX0(i - 1) *= DC_Ikm
                                Dim Ny1 As Double = 10 ^ (GetY1FromSlobe(Sl, Math.Log10(CPX0(i - 1)), Math.Log10(x2), Math.Log10(Y2)))
                                CPY0(i - 1) = Ny1
                            End If
                            Exit For
                        End If
                    Next
                End If
            End If

        ElseIf (Not DeviceSettings Is Nothing) AndAlso DeviceSettings.Count > 0 Then
            ' Settings branch. Throughout it -1 marks a current, multiplier or time that no
            ' setting supplied, and most later tests use > 0 or < 0 rather than equality.
            ' iicurrent, Ii2Tcurrent and I2Tcurrent hold the short-time pickup multiple, the
            ' instantaneous multiple and the short-time delay.
            Dim typeOfCrube As Integer = 0
            Dim Current_Type As Double = -1
            Dim Ii2TExcIMax As Double = -1
            ' DefualtMin and DefualtMax start from the parent's BreakingTime and NonTrippingTime
            ' and are used only for the lastPoints tail at the end of this branch.
            Dim DefualtMin As Double = Me.DeviceFamelyParent.BreakingTime
            Dim DefualtMax As Double = Me.DeviceFamelyParent.NonTrippingTime
            Dim Ir As Double = 1
            Dim Icr As Double = -1
            Dim iicurrent As Double = -1
            Dim Ii2Tcurrent As Double = -1
            Dim Iccurrent As Double = -1
            Dim LTeat As Double = -1
            Dim I2Tcurrent As Double = -1
            Dim Ii2Worige As Double = -1
            Dim I2tEnabled As Boolean = False
            Dim I2tAlways As Boolean = False
            Dim Is2TrT As Boolean = False
            ' scAllwase, from SCasINST, changes how a stored multi-point curve is rescaled and cut
            ' at the short-circuit current further down.
            Dim scAllwase As Boolean = Me.DeviceFamelyParent.SCasINST
            ' Slope -2 is the default log-log slope of the long-time section when no LT setting
            ' supplies one.
            Dim Slope As Double = -2
            Dim LTRatingMultiplier As Double = 1
            Dim LTTrack As Boolean = False
            Dim Ii2TExcIMul As Double = -1
            Dim Ii2TExcIinstant As Boolean = False
            Dim LTCurveType As Integer = 0
            Dim ModeIRR As Double = 0
            Dim S2Iorige As Double = -1
            Dim S2TOrige As Double = -1
            Dim S2Imin As Double = 0
            Dim S2Imax As Double = 0
            Dim S2TMin As Double = 0
            Dim S2TMax As Double = 0
            ' Ir is the long-time pickup current in curve units, already scaled by
            ' ParallelProtection and Voltage_step.
            Ir = getIr(DeviceSettings, False, False) * ParallelProtection * Voltage_step
            Dim SCTmin As Double = 0
            Dim SCTmax As Double = 0
            Dim DcIKmCO As Boolean = False
            Dim TriMaxForI2T As Double = 0
            Dim TriMinForI2T As Double = 0
            Dim STFirstIndex As Boolean = False
            Dim Isccurrent_Tmin As Double = 0
            Dim Isccurrent_Tmax As Double = 0
            ' AirCoefficient is the ratio of set pickup to nominal current and rescales stored
            ' curve currents to the chosen setting. For example, Ir 80 with IN0 100 multiplies
            ' each stored x by 0.8.
            Dim AirCoefficient As Double = Ir / IN0
            Dim ThermalFaultActivationCurrent As Double = -1
            Dim LTTmin As Double = 0
            Dim LTTmax As Double = 0
            ' Ms starts True and is cleared by any LC, LT, SC or ST setting; combined with
            ' Ii2TExcIinstant below, it stays True only for a device whose settings give nothing
            ' but an instantaneous trip.
            Dim Ms As Boolean = True
            Dim STPiSTActie As Boolean = False

            ' For arc-flash curves on devices with ARMS, the IARMS setting's ARMS_Enabled flag
            ' decides whether the IARMS or the IC setting supplies the instantaneous values in the
            ' loop below; the two cases are mutually exclusive.
            If ARC_FLASH AndAlso Me.DeviceFamelyParent.HasARMS Then
                For Each STP In DeviceSettings
                    If STP.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.IARMS Then
                        STPiSTActie = STP.ARMS_Enabled
                        Exit For
                    End If
                Next
            End If

            ' Settings are read in list order and later ones overwrite shared flags. SC sets
            ' SCActivated True, while LT, ST and IC set it False, so its final value reflects
            ' whichever of them comes last.
            For Each STP In DeviceSettings
                Select Case STP.Selected.SettingType
                    Case DeviceSetting.SettingTypes.LC
                        Ms = False
                    Case DeviceSetting.SettingTypes.LT
                        SCActivated = False
                        Ms = False
                        ' A negative LT value means no long-time delay and is replaced by LawTop.
                        ' A delay equal to LawTop sets LTOfBreaking, which later keeps long-time
                        ' points at LawTop and stops _lt_curve and the LT law from being applied.
                        LTeat = STP.Selected.GetValue(-1)
                        If LTeat < 0 Then LTeat = Me.LawTop
                        If LTeat = Me.LawTop Then LTOfBreaking = True
                        Slope = STP.Selected.Slope
                        LTRatingMultiplier = STP.Selected.GeRatingMultiplierForLT()
                        LTTrack = STP.Selected.Track
                        LTCurveType = STP.Selected.LTLawOf(STP.Selected.SelectedSettingIndex)
                        ModeIRR = LTRatingMultiplier
                        LTTmin = STP.Selected.Tmin
                        LTTmax = STP.Selected.Tmax
                        ' ThermalFaultActivationCurrent keeps the smallest positive first-option
                        ' value seen across LT and ST settings.
                        If STP.Selected.GetValue(0) > 0 Then
                            If ThermalFaultActivationCurrent < 0 OrElse ThermalFaultActivationCurrent > STP.Selected.GetValue(0) Then
                                ThermalFaultActivationCurrent = STP.Selected.GetValue(0)
                            End If
                        End If
                    Case DeviceSetting.SettingTypes.SC
                        Ms = False
                        SCActivated = True
                        ' Icr is the ratio of the largest SC option to the selected one. If the
                        ' last option is 12 and the selected value is 6, Icr is 2; it later
                        ' lengthens the current used to measure the slope when scAllwase is set.
                        iicurrent = STP.Selected.GetValue(-1)
                        SCTmin = STP.Selected.Tmin
                        SCTmax = STP.Selected.Tmax
                        Is2TrT = STP.Selected.ImFixed
                        Dim LastvalueOfSC As Double = STP.Selected.GetValue(STP.Selected.SettingValues.Count - 1)
                        Icr = Math.Abs(LastvalueOfSC) / iicurrent
                    Case DeviceSetting.SettingTypes.S2C
                        S2Iorige = STP.Selected.GetValue(-1)
                        S2Imin = STP.Selected.Tmin
                        S2Imax = STP.Selected.Tmax
                    Case DeviceSetting.SettingTypes.S2T
                        S2TOrige = STP.Selected.GetValue(-1)
                        S2TMin = STP.Selected.GetTmin(-1)
                        S2TMax = STP.Selected.GetTmax(-1)
                    Case DeviceSetting.SettingTypes.ST
                        Ms = False
                        SCActivated = False
                        I2Tcurrent = STP.Selected.GetValue(-1)
                        TriMinForI2T = STP.Selected.GetTmin(-1)
                        TriMaxForI2T = STP.Selected.GetTmax(-1)

                        ' Missing short-time tolerances default to 0.9 and 1.1, and they are
                        ' applied to I2Tcurrent in the tolerance block below.
                        If TriMinForI2T <= 0 Then TriMinForI2T = 0.9
                        If TriMaxForI2T <= 0 Then TriMaxForI2T = 1.1
                        If I2Tcurrent > 0 Then
                            Ii2Worige = STP.Selected.I2T
                            I2tEnabled = STP.Selected.I2tEnabled
                            I2tAlways = STP.Selected.I2tAlways
                            ' I2tAlways is folded into I2tEnabled and then cleared, so from here
                            ' on the two cases share the I2tEnabled path.
                            If I2tAlways Then
                                I2tEnabled = True
                                I2tAlways = False
                            End If
                        End If
                        ' When I²t is on and both I²t tolerances are set, they replace the
                        ' short-time tolerances used for the delay band.
                        If I2tEnabled AndAlso STP.Selected.I2tTolMin > 0 AndAlso STP.Selected.I2tTolMax > 0 Then
                            TriMinForI2T = STP.Selected.I2tTolMin
                            TriMaxForI2T = STP.Selected.I2tTolMax
                        End If
                        STFirstIndex = (STP.Selected.SelectedSettingIndex = 0)
                        ' For ML5_6_7 with I²t on at the first option, the value and tolerances of
                        ' the second option are read instead. The selected index is stepped
                        ' forward and then restored, so the setting object handed in by the caller
                        ' ends with its original selection.
                        If Me.MLogic = MlogicType.ML5_6_7 Then
                            'ML7 fix 1.5
                            'ISt(To) = ON(1), T(To) = 0.25 s
                            If I2tEnabled AndAlso STP.Selected.SelectedSettingIndex = 0 Then
                                STP.Selected.SelectedSettingIndex += 1
                                I2Tcurrent = STP.Selected.GetValue(-1)
                                TriMinForI2T = STP.Selected.GetTmin(-1)
                                TriMaxForI2T = STP.Selected.GetTmax(-1)

                                If TriMinForI2T <= 0 Then TriMinForI2T = 0.9
                                If TriMaxForI2T <= 0 Then TriMaxForI2T = 1.1
                                STP.Selected.SelectedSettingIndex -= 1
                            End If
                        End If


                        ' The ST contribution compares the raw first-option value against the
                        ' current minimum but stores it multiplied by GetTmax(0), or 1.1 when that
                        ' is not positive. A first value of 0.1 with Tmax 1.2 stores 0.12.
                        If STP.Selected.GetValue(0) > 0 Then
                            Dim Mt As Double = STP.Selected.GetTmax(0)
                            If Mt <= 0 Then Mt = 1.1
                            If ThermalFaultActivationCurrent < 0 OrElse ThermalFaultActivationCurrent > STP.Selected.GetValue(0) Then
                                ThermalFaultActivationCurrent = STP.Selected.GetValue(0) * Mt
                            End If
                        End If

                    Case DeviceSetting.SettingTypes.IC 'ineinst
                        ' IC supplies the instantaneous values only when ARMS is not active.
                        ' Current_Type is the largest option over the selected one, for example 15
                        ' over 5 gives 3, and later sets how far the final horizontal segment
                        ' extends as IN0 times Current_Type. A selected value of -1 makes
                        ' Current_Type the largest option itself, and it is also kept in
                        ' Ii2TExcIMax.
                        If STPiSTActie = False Then
                            Ii2TExcIinstant = True
                            SCActivated = False
                            Ii2Tcurrent = STP.Selected.GetValue(-1)
                            Iccurrent = Ii2Tcurrent
                            Ii2TExcIMul = STP.Selected.MaxInMultiplierForIi
                            Isccurrent_Tmin = STP.Selected.Tmin
                            Isccurrent_Tmax = STP.Selected.Tmax
                            ' DcIKmCO is True when the IC setting has a single option; the Min and
                            ' Max instantaneous current is then rebuilt from Iccurrent and its own
                            ' tolerance in the multi-point path below.
                            DcIKmCO = (STP.Selected.SettingValues.Count = 1)
                            Current_Type = Math.Abs(STP.Selected.GetValue(STP.Selected.SettingValues.Count - 1) / Ii2Tcurrent)
                            If Ii2Tcurrent = -1 Then
                                Ii2TExcIMax = Current_Type
                            End If
                        End If
                    Case DeviceSetting.SettingTypes.IARMS 'ineinst
                        ' With ARMS active the IARMS setting replaces IC with the same fields, and
                        ' DefualtMin is set to DefualtMax so the breaking-time tail is drawn at
                        ' one time.
                        If STPiSTActie Then
                            Ii2TExcIinstant = True
                            Ii2Tcurrent = STP.Selected.GetValue(-1)
                            Iccurrent = Ii2Tcurrent
                            Ii2TExcIMul = STP.Selected.MaxInMultiplierForIi
                            Isccurrent_Tmin = STP.Selected.Tmin
                            Isccurrent_Tmax = STP.Selected.Tmax
                            Current_Type = Math.Abs(STP.Selected.GetValue(STP.Selected.SettingValues.Count - 1) / Ii2Tcurrent)
                            DefualtMin = DefualtMax
                        End If
                End Select
            Next
            Dim IrMaxFactor As Double = 0
            Dim IrMinFactor As Double = 0
            Dim GEmpro_I2TtempI2T As Double = -1
            Dim TmplI2TPoint As Double = -1
            Dim TmplI2TMaxPoint1 As Double = TriMinForI2T
            Dim TmplI2TMaxPoint2 As Double = TriMaxForI2T
            ' TmplI2TPoint, when positive, adds a fixed short-time step at TmplI2TPoint times a
            ' tolerance. For ABB_Ekip the step is at 1 with 0.9 and 1.1. For the two SIEMENS types
            ' it is at 0.5, but only when no thermal fault current was read, with their own
            ' tolerance pairs.
            If Me.MLogic = MlogicType.ABB_Ekip Then
                TmplI2TPoint = 1
                TmplI2TMaxPoint1 = 0.9
                TmplI2TMaxPoint2 = 1.1
            ElseIf Me.MLogic = MlogicType.SIEMENS_ETU_VA AndAlso ThermalFaultActivationCurrent < 0 Then
                TmplI2TPoint = 0.5
                TmplI2TMaxPoint1 = Math.Max(0.9, TriMinForI2T)
                TmplI2TMaxPoint2 = Math.Min(1.1, TriMaxForI2T)
            ElseIf Me.MLogic = MlogicType.SIEMENS_ETU_WA AndAlso ThermalFaultActivationCurrent < 0 Then
                TmplI2TPoint = 0.5
                TmplI2TMaxPoint1 = 1
                TmplI2TMaxPoint2 = 1.4
            End If

            ' Any tolerance left at zero, for example when no ST setting was read, falls back to
            ' 0.9 and 1.1.
            If TmplI2TMaxPoint1 = 0 Then TmplI2TMaxPoint1 = 0.9
            If TmplI2TMaxPoint2 = 0 Then TmplI2TMaxPoint2 = 1.1
            ' For GE_MPROPlus30_40 the short-time delay is raised to LTeat / 35 / 1.2 when that
            ' exceeds the ST value. LTeat 84 gives 2.0, which replaces an ST value of 0.3. The ST
            ' value is kept in GEmpro_I2TtempI2T and restored in the I²t section below.
            If Me.MLogic = MlogicType.GE_MPROPlus30_40 Then
                GEmpro_I2TtempI2T = I2Tcurrent
                I2Tcurrent = LTeat / 35 / 1.2
                If I2Tcurrent < GEmpro_I2TtempI2T Then I2Tcurrent = GEmpro_I2TtempI2T
                If iicurrent > Iccurrent Then iicurrent = Ii2Tcurrent
            End If

            'Correction de curve dans le display
            If curvesDisply Then
                ' Display-only adjustments: ML2 lowers the short-time minimum tolerance to 0.25
                ' and, with neither short-time nor instantaneous set, uses 0.08 with tolerance 1.
                ' ML5_6_7 at its first ST option without I²t gets the same 0.25.
                If Me.MLogic = MlogicType.ML2 Then
                    TriMinForI2T = 0.25
                    If I2Tcurrent = -1 AndAlso Ii2Tcurrent = -1 Then
                        I2Tcurrent = 0.08
                        TriMaxForI2T = 1
                    End If
                ElseIf STFirstIndex AndAlso Me.MLogic = MlogicType.ML5_6_7 AndAlso I2tEnabled = False Then
                    TriMinForI2T = 0.25
                End If
            End If

            ' A short-time pickup below the long-time pickup becomes the new Ir, with its own
            ' tolerances 1.1 and 0.9. For example, IN0 100, Ir 80 and iicurrent 0.6 give 60, which
            ' becomes Ir.
            If iicurrent > 0 AndAlso iicurrent * IN0 < Ir Then
                Ir = iicurrent * IN0
                IrMaxFactor = 1.1
                IrMinFactor = 0.9
            End If
            Ms = Ms AndAlso Ii2TExcIinstant


            ' Ir_IRM and iicurrent_IRM keep the untoleranced values; later steps use them wherever
            ' a current must not be widened twice.
            Dim Ir_IRM As Double = Ir
            Dim iicurrent_IRM As Double = iicurrent
            Dim IrtMultiplier As Double = 1
            Dim IrMultiplier As Double = 1


            ' The tolerance band is built here only for a device with no stored maximum curve, or
            ' one made up above. Each current and delay is multiplied by its setting tolerance, or
            ' by a fixed default when none is set. For example, Ir 100 becomes 120 for Max with no
            ' short-time tolerance factor, or 95 wait-free for Min by 0.95? no: 105 would be
            ' wrong, it becomes Ir times 1.05 only in the Min branch below.
            If IsGeneric = False Then
                If CurvesFaultMaxDefined OrElse Me.CurveMaxPoints.Count = 0 Then
                    If Min = False Then
                        ' For Max, Ir 100 becomes 120 without a short-time factor or 110 with one.
                        ' IrMultiplier, which moves the long-time evaluation point, gets 1.18 for
                        ' ML2 and ML5_6_7 and 1.2 for the rest.
                        If IrMaxFactor > 0 Then Ir *= IrMaxFactor Else Ir *= 1.2
                        If Me.MLogic = MlogicType.ML2 OrElse Me.MLogic = MlogicType.ML5_6_7 Then
                            IrMultiplier *= 1.18
                        Else
                            IrMultiplier *= 1.2
                        End If
                        If Isccurrent_Tmax > 0 Then
                            Ii2Tcurrent *= Isccurrent_Tmax
                        Else
                            Isccurrent_Tmax = 1.15
                            Ii2Tcurrent *= 1.15
                        End If
                        If SCTmax > 0 Then
                            iicurrent *= SCTmax
                        Else
                            iicurrent *= 1.1
                        End If
                        If I2Tcurrent > 0 Then
                            I2Tcurrent *= TriMaxForI2T
                        End If
                        ' A ThermalFaultActivationCurrent of -1 becomes -1.1 or -0.9 here, so the
                        ' later > 0 tests still treat it as absent.
                        ThermalFaultActivationCurrent *= 1.1
                        If LTTmax > 0 Then
                            LTRatingMultiplier *= LTTmax
                        Else
                            LTRatingMultiplier *= 1
                        End If

                    Else
                        ' The Min side mirrors the Max side with lower factors. Missing
                        ' instantaneous tolerances default to 0.85 for Min and 1.15 for Max and
                        ' are written back into Isccurrent_Tmin and Isccurrent_Tmax, so later
                        ' limits on IcL use the same factors.
                        If IrMinFactor > 0 Then Ir *= IrMinFactor Else Ir *= 1.05
                        If Me.MLogic = MlogicType.ML2 OrElse Me.MLogic = MlogicType.ML5_6_7 Then
                            IrMultiplier *= 1.05
                        Else
                            IrMultiplier *= 1.1
                        End If
                        If Isccurrent_Tmin > 0 Then
                            Ii2Tcurrent *= Isccurrent_Tmin
                        Else
                            Isccurrent_Tmin = 0.85
                            Ii2Tcurrent *= 0.85
                        End If
                        If SCTmin > 0 Then
                            iicurrent *= SCTmin
                        Else
                            iicurrent *= 0.9
                        End If
                        If I2Tcurrent > 0 Then
                            I2Tcurrent *= TriMinForI2T
                        End If
                        ThermalFaultActivationCurrent *= 0.9
                        If LTTmin > 0 Then
                            LTRatingMultiplier *= LTTmin
                        Else
                            LTRatingMultiplier *= 0.9
                        End If
                    End If
                Else
                    ' A device that has a stored maximum curve but no minimum curve cannot give a
                    ' Min band from settings and returns Nothing.
                    If Min Then
                        If CurveMinPoints Is Nothing OrElse CurveMinPoints.Count = 0 Then Return Nothing

                    End If
                End If
            End If


            ' For relays Rtol widens the instantaneous multiple. With no short-time delay,
            ' short-time pickup or instantaneous value the analog relay curve is returned as
            ' built. An instantaneous value without a short-time pickup doubles as the pickup with
            ' a delay of LawInstant.
            If Not RelayCurve Is Nothing Then
                If Rtol <> 1 Then Ii2Tcurrent *= Rtol
                If I2Tcurrent < 0 AndAlso iicurrent < 0 AndAlso Ii2Tcurrent < 0 Then Return RelayCurve
                If iicurrent < 0 AndAlso Ii2Tcurrent > 0 Then
                    iicurrent = Ii2Tcurrent
                    If I2Tcurrent < 0 Then I2Tcurrent = Me.LawInstant
                End If
            End If

            ' DC scaling of the instantaneous multiple follows the same DCIKM rule as the
            ' stored-curve branch.
            If DCIKM AndAlso Ii2Tcurrent > 0 Then Ii2Tcurrent *= DC_Ikm

            Dim ForDiscriminatingCurents As Boolean = Is2TrT
            ' Without a short-time pickup, the instantaneous value becomes the pickup, its
            ' tolerances are copied to the SC ones, and ForDiscriminatingCurents makes later
            ' currents multiples of IN0 instead of Ir.
            If iicurrent < 0 AndAlso Ii2Tcurrent > 0 Then
                iicurrent = Ii2Tcurrent
                iicurrent_IRM = Ii2Tcurrent
                ForDiscriminatingCurents = True
                SCTmax = Isccurrent_Tmax
                SCTmin = Isccurrent_Tmin
            End If

            ' Generic devices without a stored curve get ±15 %: the short-time delay, the
            ' long-time delay and the thermal fault value are multiplied by 0.85 for Min and 1.15
            ' for Max. Negative markers stay negative.
            If IsGeneric AndAlso CurveMaxPoints.Count = 0 Then
                If Min Then
                    I2Tcurrent *= 0.85
                    LTeat *= 0.85
                    If ThermalFaultActivationCurrent > 0 Then
                        ThermalFaultActivationCurrent *= 0.85
                    End If
                Else
                    I2Tcurrent *= 1.15
                    LTeat *= 1.15
                    If ThermalFaultActivationCurrent > 0 Then
                        ThermalFaultActivationCurrent *= 1.15
                    End If
                End If

            End If

            ' An instantaneous trip with no short-time delay is given LawInstant as its delay so
            ' the later segments can be placed.
            If I2Tcurrent < 0 AndAlso Ii2Tcurrent > 0 Then I2Tcurrent = Me.LawInstant
            LTTrack = False
            ' Relay consistency rules: no short-time pickup drops the short-time and instantaneous
            ' values, no delay drops the instantaneous value, and the instantaneous value is never
            ' below the pickup. A relay tolerance then rebuilds both from Iccurrent times Rtol at
            ' LawInstant.
            If (Not RelayCurve Is Nothing) Then
                If (iicurrent < 0) Then
                    I2Tcurrent = -1
                    Ii2Tcurrent = -1
                End If
                If (I2Tcurrent < 0) Then
                    Ii2Tcurrent = -1
                End If
                If (iicurrent > 0 AndAlso Ii2Tcurrent > 0 AndAlso Ii2Tcurrent < iicurrent) Then
                    Ii2Tcurrent = iicurrent
                End If
                If Rtol <> 1 Then
                    Ii2Tcurrent = Iccurrent * Rtol
                    iicurrent = Ii2Tcurrent
                    I2Tcurrent = LawInstant
                End If
            End If

            ' Labl is the time of the long-time curve at Ir. CurveFindePoint and LTLawPoint record
            ' indexes in CPX0 and CPY0 for _lt_curve and _apply_lt_law_and_s2, and
            ' ThermalPointCurrent and InstPointCurrent are the currents passed on to the latter.
            Dim Labl As Double = 0
            Dim AddLTPoints As Boolean = True
            Dim CurveFindePoint As Integer = -1
            Dim CurveFindePoint2 As Double = 0
            Dim CurveFindePoint3 As Double = 0
            Dim ValueForPrdxtCore1 As Double = 0
            Dim I2TExist As Boolean = False
            Dim ValueForPrdxtCore2 As Double = 1
            Dim LTLawPoint As Integer = -1
            Dim LTLawIr As Double = -1
            Dim ThermalPointCurrent As Double = -1
            Dim InstPointCurrent As Double = -1

            If Not tmpCPoints Is Nothing AndAlso tmpCPoints.Count > 0 Then
                ' Two or three stored points: the curve starts at (Ir, LawTop), and the slope of
                ' the first two points gives Labl, the time at IN0 on that line, capped at LawTop.
                ' Point1X and Point2X hold times and Point1Y and Point2Y hold currents.
                If (tmpCPoints.Count > 1 AndAlso tmpCPoints.Count <= 3) Then
                    typeOfCrube = 0
                    CPY0.Add(LawTop)
                    CPX0.Add(Ir)
                    Dim Point1X, Point1Y, Point2X, Point2Y As Double
                    Dim Pcount As Integer = 0
                    For Each Pointe In tmpCPoints
                        If Pcount = 0 Then
                            Point1X = Pointe.y
                            Point1Y = Pointe.x * IrtMultiplier
                        Else
                            Point2X = Pointe.y
                            Point2Y = Pointe.x * IrtMultiplier
                            Exit For
                        End If
                        Pcount += 1
                    Next
                    Slope = (Math.Log10(Point2X) - (Math.Log10(Point1X))) / (Math.Log10(Point2Y) - (Math.Log10(Point1Y)))
                    Labl = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(IN0)), (Math.Log10(Point1Y)), (Math.Log10(Point1X)))))
                    If Labl > Me.LawTop Then Labl = Me.LawTop
                Else
                    ' More than three stored points: IT is the current where the stored curve is
                    ' cut off. By default it is IN0 times the short-time pickup, or IN0 times 6 =
                    ' 600 for pickup 6 and IN0 100, widened by SCTmax when set.
                    typeOfCrube = 1
                    Dim IT As Double = IN0 * iicurrent
                    ' When an instantaneous value exists, IT is rebuilt from the untoleranced
                    ' Ir_IRM, and single-option IC settings first reset Ii2Tcurrent from Iccurrent
                    ' and its tolerance.
                    If Ii2Tcurrent > 0 Then
                        If DcIKmCO Then
                            If Min = False Then
                                Ii2Tcurrent = Iccurrent
                                If Isccurrent_Tmax > 0 Then
                                    Ii2Tcurrent *= Isccurrent_Tmax
                                End If
                            Else
                                If Not lastPoints Is Nothing AndAlso curvesDisply = True Then
                                    If Me.MLogic = MlogicType.ML2 Then
                                        I2Tcurrent = 0.02
                                        Ii2Tcurrent *= 0.85
                                    End If
                                ElseIf Isccurrent_Tmin > 0 Then
                                    Ii2Tcurrent *= Isccurrent_Tmin
                                    If Me.MLogic = MlogicType.ML2 Then
                                        I2Tcurrent = 0.02
                                    End If
                                End If
                            End If
                        End If
                        If SCTmax > 0 Then
                            IT = Ir_IRM * iicurrent_IRM * SCTmax
                        Else
                            IT = Ir_IRM * iicurrent

                        End If
                    Else
                        If SCTmax > 0 Then
                            IT *= SCTmax
                        End If
                    End If

                    ' For Min on non-relay devices IT uses the Min tolerance of the short-time
                    ' pickup, 0.8 when SCTmin is not set, from IN0 or from Ir_IRM when an
                    ' instantaneous value exists.
                    If Min AndAlso RelayCurveActived = False Then
                        If SCTmin > 0 Then
                            IT = IN0 * iicurrent_IRM * SCTmin
                        Else
                            IT = IN0 * iicurrent_IRM * 0.8
                        End If
                        If Ii2Tcurrent > 0 Then
                            If SCTmin > 0 Then
                                IT = Ir_IRM * iicurrent_IRM * SCTmin
                            Else
                                IT = Ir_IRM * iicurrent_IRM * 0.8
                            End If
                        End If
                    End If

                    ' No short-time pickup means the cut-off is the last stored current.
                    If iicurrent < 0 Then
                        IT = tmpCPoints.Last.x
                    End If


                    For Each Pointe In tmpCPoints
                        Dim x As Double = Pointe.x
                        Dim y As Double = Pointe.y
                        If I2Tcurrent > 0 And y < I2Tcurrent Then y = I2Tcurrent
                        If y >= LawInstant Then
                            ' With scAllwase, once more than about five sixths of the stored count
                            ' has been copied the remaining currents are taken raw instead of
                            ' being scaled by AirCoefficient.
                            If scAllwase AndAlso CPX0.Count > tmpCPoints.Count / 1.2 Then
                                CPX0.Add(1 * x)
                            Else
                                CPX0.Add(AirCoefficient * x)
                            End If
                            CPY0.Add(y)
                            ' Each copied point is clamped to IT in current and LawTop in time,
                            ' and non-relay times are floored at 0.1 s.
                            If CPX0(CPX0.Count - 1) > IT Then CPX0(CPX0.Count - 1) = IT
                            If CPY0(CPY0.Count - 1) > LawTop Then CPY0(CPY0.Count - 1) = LawTop
                            If Not RelayCurveActived AndAlso CPY0(CPY0.Count - 1) < 0.1 Then CPY0(CPY0.Count - 1) = 0.1
                            ' Copying stops at the first vertical pair once more than three points
                            ' are in, leaving the tail to be rebuilt below.
                            If CPX0.Count > 3 Then
                                If CPX0(CPX0.Count - 2) = CPX0(CPX0.Count - 1) Then Exit For
                            End If
                        End If
                    Next

                    ' Without scAllwase the last two currents become IT and the upper one's time
                    ' is recomputed from the two points before them. It is capped at the earlier
                    ' time and floored at 0.1 s, a duplicate last point is removed, and the first
                    ' time is forced to LawTop.
                    If Not scAllwase AndAlso IT > 0 Then
                        CPX0(CPX0.Count - 1) = IT
                        CPX0(CPX0.Count - 2) = IT
                        Dim x2 As Double = CPY0(CPY0.Count - 3)
                        Dim Y2 As Double = CPY0(CPY0.Count - 4)
                        Dim x1 As Double = CPX0(CPX0.Count - 3)
                        Dim Y1 As Double = CPX0(CPX0.Count - 4)
                        If x1 - Y1 <> 0 Then
                            Slope = (Math.Log10(Y2) - (Math.Log10(x2))) / (Math.Log10(Y1) - (Math.Log10(x1)))
                        Else
                            Slope = 1
                        End If
                        Dim Ny1 As Double = 10 ^ (GetY1FromSlobe(Slope, Math.Log10(IT), Math.Log10(x1), Math.Log10(x2)))
                        If Ny1 > CPY0(CPY0.Count - 3) Then Ny1 = CPY0(CPY0.Count - 3)
                        If Not RelayCurveActived AndAlso Ny1 < 0.1 Then Ny1 = 0.1
                        CPY0(CPY0.Count - 2) = Ny1
                        If CPX0.Count > 3 Then
                            If CPX0(CPX0.Count - 2) = CPX0(CPX0.Count - 1) Then
                                CPX0.RemoveAt(CPX0.Count - 1)
                                CPY0.RemoveAt(CPY0.Count - 1)
                            End If
                        End If
                        CPY0(0) = LawTop
                    Else
                        ' With scAllwase the slope is measured with the upper current stretched by
                        ' Icr. The new time at IT is kept no lower than the existing one, and the
                        ' tail becomes a vertical drop to LawInstant at IT.
                        Dim x2 As Double = CPY0(CPY0.Count - 2)
                        Dim Y2 As Double = CPY0(CPY0.Count - 3)
                        Dim x1 As Double = CPX0(CPX0.Count - 2) * Icr
                        Dim Y1 As Double = CPX0(CPX0.Count - 3)
                        If x1 - Y1 <> 0 Then
                            Slope = (Math.Log10(Y2) - (Math.Log10(x2))) / (Math.Log10(Y1) - (Math.Log10(x1)))
                        Else
                            Slope = 1
                        End If
                        Dim Ny1 As Double = 10 ^ (GetY1FromSlobe(Slope, Math.Log10(IT), Math.Log10(x1), Math.Log10(x2)))
                        If Ny1 < CPY0(CPY0.Count - 2) Then Ny1 = CPY0(CPY0.Count - 2)
                        CPY0(CPY0.Count - 2) = Ny1
                        CPY0(CPY0.Count - 1) = LawInstant
                        CPX0(CPX0.Count - 2) = IT
                        CPX0(CPX0.Count - 1) = IT
                    End If
                End If
            Else
                ' No stored curve: the curve is built from settings alone.
                typeOfCrube = 2
                ' Instantaneous-only setting (no LT delay, no short-time pickup, delay at most
                ' LawInstant): the curve is a rectangle, from (Ir, LawTop) to the instantaneous
                ' current at LawTop and then straight down to LawInstant. No long-time points are
                ' added.
                If Ii2TExcIinstant AndAlso Ii2Tcurrent > 0 AndAlso I2Tcurrent <= Me.LawInstant AndAlso LTeat < 0 AndAlso iicurrent < 0 Then

                    AddLTPoints = False
                    CPY0.Add(LawTop)
                    CPX0.Add(Ir)
                    CPY0.Add(LawTop)
                    If ForDiscriminatingCurents Then
                        CPX0.Add(IN0 * Ii2Tcurrent)
                        CPY0.Add(Me.LawInstant)
                        CPX0.Add(IN0 * Ii2Tcurrent)
                    Else
                        CPX0.Add(Ir_IRM * Ii2Tcurrent)
                        CPY0.Add(Me.LawInstant)
                        CPX0.Add(Ir_IRM * Ii2Tcurrent)
                    End If
                Else
                    ' Otherwise the long-time line starts at (Ir, LawTop). Labl is its time at IN0
                    ' times IrMultiplier, found from the line of the LT slope through
                    ' (LTRatingMultiplier times IN0, LTeat), and is capped at LawTop.
                    CPY0.Add(LawTop)
                    CPX0.Add(Ir)
                    Labl = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(IN0 * IrMultiplier)), (Math.Log10(LTRatingMultiplier * IN0)), (Math.Log10(LTeat)))))
                    If Labl > Me.LawTop Then Labl = Me.LawTop
                End If
            End If
            ' The point (Ir, Labl) is the long-time knee every later segment is measured from.
            If AddLTPoints Then
                If Labl > 0 Then
                    CPX0.Add(Ir)
                    CPY0.Add(Labl)
                    I2TExist = False
                    If MLogic = MlogicType.ML2 OrElse MLogic = MlogicType.ML5_6_7 Then
                        I2TExist = True
                    End If
                    ' _lt_curve is only prepared for a settings-built curve whose first setting
                    ' asks for the trip unit's long-time curve, with a real LT delay, not at
                    ' LawTop, and not earth. ML2 and ML5_6_7 pass the current and multiplier in
                    ' their I²t form. GE_PremEonS Min passes 0.75.
                    If DeviceSettings IsNot Nothing AndAlso DeviceSettings.Count > 0 AndAlso (DeviceSettings.Item(0).LTCurveByTripUnit OrElse DeviceSettings.Item(0)._of_device) AndAlso HasLongTimeCurveByTripUnit() AndAlso typeOfCrube = 2 AndAlso LTeat > 0 AndAlso LTOfBreaking = False AndAlso Earth = False Then
                        CurveFindePoint = CPX0.Count - 1
                        CurveFindePoint2 = Slope
                        If I2TExist Then
                            CurveFindePoint3 = 1 / Ir
                            ValueForPrdxtCore1 = LTRatingMultiplier / IrMultiplier
                        Else
                            CurveFindePoint3 = (IrMultiplier / Ir)
                            ValueForPrdxtCore1 = LTRatingMultiplier
                            If Min AndAlso MLogic = MlogicType.GE_PremEonS Then
                                ValueForPrdxtCore2 = 0.75
                            End If
                        End If
                    End If
                    ' A positive LTCurveType marks the knee index and current for the LT law
                    ' applied in _apply_lt_law_and_s2, under the same conditions as above.
                    If LTCurveType > 0 AndAlso typeOfCrube = 2 AndAlso LTeat > 0 AndAlso LTOfBreaking = False AndAlso Earth = False Then
                        LTLawPoint = CPX0.Count - 1
                        LTLawIr = Ir

                    End If
                Else
                    ' With no long-time points, Labl takes the last time already in the list,
                    ' LawInstant for the rectangle above.
                    Labl = CPY0.Item(CPY0.Count - 1)
                End If

                ' Long time only, with no short-time and no instantaneous values: the line is
                ' continued from (Ir, Labl) down to LawInstant at the current GetX1FromSlobe gives
                ' for that time.
                If (typeOfCrube = 2 AndAlso iicurrent < 0) And (I2Tcurrent < 0) And ((Ii2Tcurrent < 0) And Not Ii2TExcIinstant) Then
                    CPX0.Add((10 ^ (GetX1FromSlobe(Slope, (Math.Log10(Me.LawInstant)), (Math.Log10(Labl)), (Math.Log10(Ir))))))
                    CPY0.Add(Me.LawInstant)
                ElseIf (typeOfCrube = 2 AndAlso iicurrent < 0) And (I2Tcurrent < 0) And (Ii2Tcurrent > 0) Then
                    Dim Ic As Double = IN0 * Ii2Tcurrent
                    If ForDiscriminatingCurents = False AndAlso Ii2TExcIMul > 0 Then
                        Ic = Ir_IRM * Iccurrent
                        If Ic > (IN0 * Ii2TExcIMul) Then
                            If Min Then
                                If Isccurrent_Tmin > 0 Then
                                    Ic = IN0 * Ii2TExcIMul * Isccurrent_Tmin
                                Else
                                    Ic = IN0 * Ii2TExcIMul
                                End If
                            Else
                                If Isccurrent_Tmax > 0 Then
                                    Ic = IN0 * Ii2TExcIMul * Isccurrent_Tmax
                                Else
                                    Ic = IN0 * Ii2TExcIMul
                                End If
                            End If
                        Else
                            If Min Then
                                If Isccurrent_Tmin > 0 Then
                                    Ic = Ir_IRM * Iccurrent * Isccurrent_Tmin
                                Else
                                    Ic = Ir_IRM * Iccurrent
                                End If
                            Else
                                If Isccurrent_Tmax > 0 Then
                                    Ic = Ir_IRM * Iccurrent * Isccurrent_Tmax
                                Else
                                    Ic = Ir_IRM * Iccurrent
                                End If
                            End If
                        End If
                    End If
                    ' X2 is the long-time time at Ic. It is added as a point only when the
                    ' instantaneous multiple exceeds LawInstant, and the curve then drops to
                    ' LawInstant at Ic.
                    Dim X2 As Double = 10 ^ (GetY1FromSlobe(Slope, (Math.Log10(Ic)), (Math.Log10(Ir)), (Math.Log10(Labl))))
                    If Ii2Tcurrent > LawInstant Then
                        CPX0.Add(Ic)
                        CPY0.Add(X2)
                    End If
                    CPX0.Add(Ic)
                    CPY0.Add(Me.LawInstant)
                Else
                    ' General case with short time and/or instantaneous. X2 is the short-time
                    ' pickup current, taken from Ir_IRM, or from IN0 when the pickup came from the
                    ' instantaneous value, and never below Ir when a pickup exists.
                    ' ThermalPointCurrent keeps it for the S2 step.
                    Dim X2 As Double = Ir_IRM * iicurrent
                    If ForDiscriminatingCurents Then
                        X2 = IN0 * iicurrent
                    End If
                    If X2 < 0 Then X2 = Ir
                    If LTTrack Then
                        X2 = IN0 * iicurrent
                    End If
                    If iicurrent > 0 Then
                        ThermalPointCurrent = X2
                    End If
                    If X2 < Ir And iicurrent > 0 Then X2 = Ir
                    ' For the multi-point stored curve the short-time segment starts at the
                    ' current already reached by the copied points.
                    If typeOfCrube = 1 Then X2 = CPX0(CPX0.Count - 1)
                    ' IcL is the instantaneous current. Without an instantaneous value it falls
                    ' back to IN0 times the short-time pickup, and with a maximum multiplier it is
                    ' limited exactly as Ic above.
                    Dim IcL As Double = IN0 * Ii2Tcurrent
                    If IcL < 0 AndAlso iicurrent > 0 Then
                        IcL = IN0 * iicurrent
                    End If
                    If ForDiscriminatingCurents = False AndAlso Ii2TExcIMul > 0 Then
                        IcL = Ir_IRM * Iccurrent
                        If IcL > IN0 * Ii2TExcIMul Then
                            If Min Then
                                If Isccurrent_Tmin > 0 Then
                                    IcL = IN0 * Ii2TExcIMul * Isccurrent_Tmin
                                Else
                                    IcL = IN0 * Ii2TExcIMul
                                End If
                            Else
                                If Isccurrent_Tmax > 0 Then
                                    IcL = IN0 * Ii2TExcIMul * Isccurrent_Tmax
                                Else
                                    IcL = IN0 * Ii2TExcIMul
                                End If
                            End If
                        Else
                            If Min Then
                                If Isccurrent_Tmin > 0 Then
                                    IcL = Ir_IRM * Iccurrent * Isccurrent_Tmin
                                Else
                                    IcL = Ir_IRM * Iccurrent
                                End If
                            Else
                                If Isccurrent_Tmax > 0 Then
                                    IcL = Ir_IRM * Iccurrent * Isccurrent_Tmax
                                Else
                                    IcL = Ir_IRM * Iccurrent
                                End If
                            End If
                        End If
                    End If

                    ' IcL is never below Ir. Without an instantaneous value it equals X2, so the
                    ' vertical end falls at the pickup; otherwise it is kept in InstPointCurrent.
                    ' A fixed short-time pickup (Is2TrT) cannot exceed IcL.
                    If IcL < Ir And Ii2Tcurrent > 0 Then IcL = Ir
                    If Ii2Tcurrent < 0 Then
                        IcL = X2
                    Else
                        InstPointCurrent = IcL
                    End If
                    If Is2TrT AndAlso X2 > IcL Then X2 = IcL
                    Dim ForDiscriminatingCurents2 As Boolean = False
                    If Me.MLogic = MlogicType.GE_MPROPlus30_40 Then
                        ForDiscriminatingCurents2 = True
                    End If
                    ' The short-time block is used when a pickup lies below the instantaneous
                    ' current, or for a fixed pickup, no instantaneous value, GE_MPROPlus30_40, or
                    ' a template step. Otherwise the else block near the end closes the curve
                    ' directly from the long-time line.
                    If Is2TrT OrElse X2 < IcL And X2 > 0 OrElse Ii2Tcurrent < 0 OrElse ForDiscriminatingCurents2 OrElse TmplI2TPoint > 0 Then

                        Dim Point1Y2 As Double
                        Dim Point1ToleIsOk As Boolean
                        Dim ValueOfPrdxtCore1 As Double
                        ' Point1Y2 is the long-time time at X2, measured from the knee for a fixed
                        ' pickup or from the last point otherwise.
                        If Is2TrT OrElse LTTrack Then
                            Point1Y2 = 10 ^ (GetY1FromSlobe(Slope, (Math.Log10(X2)), (Math.Log10(Ir)), (Math.Log10(Labl))))
                        Else
                            Dim point1_x As Double = CPX0(CPX0.Count - 1)
                            Dim point1_y As Double = CPY0(CPY0.Count - 1)
                            Point1Y2 = 10 ^ (GetY1FromSlobe(Slope, (Math.Log10(X2)), (Math.Log10(point1_x)), (Math.Log10(point1_y))))
                        End If

                        ' When the long-time line at X2 is already below the short-time delay, the
                        ' curve bends at the current where the line meets I2Tcurrent; otherwise it
                        ' reaches X2 on the line, or stays at LawTop when LTOfBreaking.
                        If Point1Y2 < Labl Then
                            If (Point1Y2 < I2Tcurrent AndAlso I2Tcurrent > 0) Then
                                Dim X1 As Double = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(I2Tcurrent)), (Math.Log10(Labl)), (Math.Log10(Ir)))))
                                If CPX0(CPX0.Count - 1) <= X1 Then
                                    CPX0.Add(X1)
                                    CPY0.Add(I2Tcurrent)
                                End If
                            ElseIf X2 > 0 AndAlso LTeat > 0 Then
                                If LTOfBreaking Then
                                    CPX0.Add(X2) : CPY0.Add(Me.LawTop)
                                Else
                                    CPX0.Add(X2) : CPY0.Add(Point1Y2)
                                End If
                            End If
                        End If

                        Point1ToleIsOk = False
                        ' Template step: rexgp is TmplI2TPoint times the band tolerance. For
                        ' SIEMENS_ETU_WA this is 0.5 for Min and 0.7 for Max. If the curve at X2
                        ' is below that, the last point is lifted to rexgp with its current moved
                        ' back along the slope, and a flat segment to X2 is added.
                        If TmplI2TPoint > 0 Then
                            Dim rexgp As Double = TmplI2TPoint * If(Min, TmplI2TMaxPoint1, TmplI2TMaxPoint2)
                            If (Point1Y2 < (Math.Max(TmplI2TPoint, rexgp))) Then
                                Point1ToleIsOk = True
                                CPY0(CPY0.Count - 1) = rexgp
                                Dim X3 As Double = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(rexgp)), (Math.Log10(CPY0(CPY0.Count - 2))), (Math.Log10(CPX0(CPX0.Count - 2))))))
                                CPX0(CPX0.Count - 1) = Math.Min(X3, X2)
                                CPX0.Add(X2)
                                CPY0.Add(rexgp)
                            End If
                        End If

                        ValueOfPrdxtCore1 = 0
                        ' I²t section: ip2tM is the I²t reference current, Ii2Worige times Ir_IRM,
                        ' or times IN0 for ABB_Ekip. ValueOfPrdxtCore1 is the time at the last
                        ' current X33 on a line through (ip2tM, I2Tcurrent), with slope -2 except
                        ' for GE_MPROPlus30_40, which keeps the LT slope and uses Ir_IRM times
                        ' Ii2Tcurrent as reference.
                        If I2tEnabled And I2Tcurrent > 0 Then
                            Dim ip2tM As Double = Ii2Worige * Ir_IRM
                            If Me.MLogic = MlogicType.ABB_Ekip Then
                                ip2tM = Ii2Worige * IN0
                            End If

                            If (ip2tM ^ 2) * I2Tcurrent > 0 Then
                                Dim X33 As Double = CPX0(CPX0.Count - 1)
                                If Me.MLogic = MlogicType.GE_MPROPlus30_40 Then
                                    ip2tM = Ir_IRM * Ii2Tcurrent
                                Else
                                    Slope = -2
                                End If

                                DivideItp2t = False
                                Dim TmpY1 As Double = 0
                                ValueOfPrdxtCore1 = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(X33)), (Math.Log10(ip2tM)), (Math.Log10(I2Tcurrent)))))
                                TmpY1 = ValueOfPrdxtCore1
                                ' Rounding both sides to 5 decimals stops floating-point noise
                                ' from deciding whether the I²t line lies above the flat delay.
                                If Math.Round(ValueOfPrdxtCore1, 5) >= Math.Round(I2Tcurrent, 5) Then

                                    If Math.Round(ValueOfPrdxtCore1, 5) > Math.Round(Point1Y2, 5) Then
                                        ' With a template step, the I²t line is clipped to the
                                        ' template time and its current is limited to the
                                        ' instantaneous current, or kept no lower than the last
                                        ' current.
                                        If TmplI2TPoint > 0 Then
                                            If Point1ToleIsOk Then
                                                DivideItp2t = False
                                                ValueOfPrdxtCore1 = Point1Y2
                                                DivideItp2t = True
                                                ValueOfPrdxtCore1 = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(X33)), (Math.Log10(ip2tM)), (Math.Log10(I2Tcurrent)))))
                                                If ValueOfPrdxtCore1 > TmplI2TPoint Then
                                                    ValueOfPrdxtCore1 = TmplI2TPoint * (If(Min, TmplI2TMaxPoint1, TmplI2TMaxPoint2))
                                                    X33 = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(ValueOfPrdxtCore1)), (Math.Log10(I2Tcurrent)), (Math.Log10(ip2tM)))))
                                                    If (Ii2Tcurrent > 0) AndAlso (X33 > (Ii2Tcurrent * IN0)) Then
                                                        X33 = Ii2Tcurrent * IN0
                                                    ElseIf X33 < CPX0(CPY0.Count - 1) Then
                                                        X33 = CPX0(CPY0.Count - 1)
                                                    End If
                                                ElseIf ValueOfPrdxtCore1 > CPY0(CPY0.Count - 1) Then
                                                    ValueOfPrdxtCore1 = CPY0(CPY0.Count - 1)
                                                    X33 = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(ValueOfPrdxtCore1)), (Math.Log10(I2Tcurrent)), (Math.Log10(ip2tM)))))
                                                    If (Ii2Tcurrent > 0) AndAlso (X33 > (Ii2Tcurrent * IN0)) Then
                                                        X33 = Ii2Tcurrent * IN0
                                                    End If
                                                End If
                                            Else
                                                ' Template without a lifted point: with no
                                                ' instantaneous value the I²t line may replace the
                                                ' last point when its time is above the template,
                                                ' and DivideItp2t is set so the split steps below
                                                ' are drawn.
                                                ValueOfPrdxtCore1 = Point1Y2
                                                If Ii2Tcurrent < 0 Then
                                                    ValueOfPrdxtCore1 = I2Tcurrent
                                                    X33 = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(ValueOfPrdxtCore1)), (Math.Log10(I2Tcurrent)), (Math.Log10(ip2tM)))))
                                                    If (X33 >= ip2tM) Then
                                                        Dim pointT_y As Double = CPY0(CPY0.Count - 1)
                                                        Dim pointT_x As Double = CPX0(CPY0.Count - 1)
                                                        If (pointT_y > TmplI2TPoint) Then
                                                            ValueOfPrdxtCore1 = TmplI2TPoint * (If(Min, TmplI2TMaxPoint1, TmplI2TMaxPoint2))
                                                            X33Value = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(ValueOfPrdxtCore1)), (Math.Log10(pointT_y)), (Math.Log10(pointT_x)))))
                                                            CPY0(CPY0.Count - 1) = ValueOfPrdxtCore1
                                                            CPX0(CPY0.Count - 1) = CDbl(X33Value)
                                                            X33 = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(ValueOfPrdxtCore1)), (Math.Log10(I2Tcurrent)), (Math.Log10(ip2tM)))))
                                                        End If
                                                    End If
                                                End If

                                                DivideItp2t = True
                                            End If
                                        Else
                                            ' Without a template, X33Max is where the long-time
                                            ' line reaches the short-time delay, limited to ip2tM
                                            ' and to the instantaneous current; in the latter case
                                            ' the time there is recomputed and kept at least
                                            ' I2Tcurrent.
                                            Dim pointT_y As Double = CPY0(CPY0.Count - 1)
                                            Dim pointT_x As Double = CPX0(CPY0.Count - 1)
                                            Dim X33Max As Double = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(I2Tcurrent)), (Math.Log10(pointT_y)), (Math.Log10(pointT_x)))))
                                            If X33Max > ip2tM Then X33Max = ip2tM

                                            ValueOfPrdxtCore1 = I2Tcurrent
                                            If (Ii2Tcurrent > 0) AndAlso (X33Max > (Ii2Tcurrent * IN0)) Then
                                                X33Max = Ii2Tcurrent * IN0
                                                ValueOfPrdxtCore1 = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(X33Max)), (Math.Log10(pointT_x)), (Math.Log10(pointT_y)))))
                                                If ValueOfPrdxtCore1 < I2Tcurrent Then ValueOfPrdxtCore1 = I2Tcurrent
                                            End If
                                            X33 = X33Max
                                        End If
                                    End If

                                    ' The I²t start point is added only when a positive current
                                    ' was found.
                                    If X33 > 0 Then
                                        CPY0.Add(ValueOfPrdxtCore1)
                                        CPX0.Add(X33)
                                    End If

                                    ' With I2tAlways the I²t line runs to LawInstant, or to the
                                    ' instantaneous current when it meets it first.
                                    If I2tAlways Then
                                        If X33 > 0 Then
                                            Dim Iu_min As Double = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10((Ii2Tcurrent * IN0))), (Math.Log10(X33)), (Math.Log10(ValueOfPrdxtCore1)))))
                                            If Iu_min < LawInstant Then
                                                Dim Iu_max As Double = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(LawInstant)), (Math.Log10(ValueOfPrdxtCore1)), (Math.Log10(X33)))))
                                                If Iu_max > Ii2Tcurrent * IN0 Then
                                                    Iu_max = Ii2Tcurrent * IN0
                                                End If
                                                CPY0.Add(LawInstant)
                                                CPX0.Add(Iu_max)

                                            ElseIf (Ii2Tcurrent * IN0) > CPX0(CPX0.Count - 1) Then
                                                CPY0.Add(Iu_min)
                                                CPX0.Add(Ii2Tcurrent * IN0)
                                            End If
                                        End If
                                    ElseIf (Not DivideItp2t AndAlso ip2tM <= (Ii2Tcurrent * IN0)) OrElse Ii2Tcurrent <= 0 Then
                                        CPY0.Add(I2Tcurrent)
                                        CPX0.Add(ip2tM)
                                    ElseIf Ii2Tcurrent > 0 Then
                                        If (Ii2Tcurrent * IN0) > CPX0(CPX0.Count - 1) Then
                                            Dim Iu_min As Double = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10((Ii2Tcurrent * IN0))), (Math.Log10(X33)), (Math.Log10(ValueOfPrdxtCore1)))))
                                            If Iu_min < I2Tcurrent Then Iu_min = I2Tcurrent
                                            If DivideItp2t AndAlso Iu_min < (Math.Max(TmplI2TPoint, (TmplI2TPoint * (If(Min, TmplI2TMaxPoint1, TmplI2TMaxPoint2))))) Then
                                                Dim Iu_minp2t As Double = (If(Point1ToleIsOk, Iu_min, (TmplI2TPoint * (If(Min, TmplI2TMaxPoint1, TmplI2TMaxPoint2)))))
                                                Dim Iu_max As Double = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(Iu_minp2t)), (Math.Log10(ValueOfPrdxtCore1)), (Math.Log10(X33)))))
                                                If Iu_max > Ii2Tcurrent * IN0 Then Iu_max = Ii2Tcurrent * IN0
                                                CPY0.Add(Iu_minp2t)
                                                If Iu_max > Ii2Tcurrent * IN0 Then Iu_max = Ii2Tcurrent * IN0
                                                CPX0.Add(Iu_max)
                                                Dim Iu_maxP2tb As Double = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(Iu_minp2t)), (Math.Log10(TmpY1)), (Math.Log10(X33)))))
                                                If Iu_maxP2tb > ip2tM Then Iu_maxP2tb = ip2tM
                                                If Iu_maxP2tb > Ii2Tcurrent * IN0 Then
                                                    Iu_maxP2tb = Ii2Tcurrent * IN0
                                                ElseIf Iu_maxP2tb < Iu_max Then
                                                    Iu_maxP2tb = Iu_max
                                                End If
                                                CPY0.Add(Iu_minp2t)
                                                CPX0.Add(Iu_maxP2tb)
                                                Iu_min = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(Ii2Tcurrent * IN0)), (Math.Log10(Iu_maxP2tb)), (Math.Log10(Iu_minp2t)))))
                                                If (Iu_min < I2Tcurrent) Then
                                                    Iu_min = I2Tcurrent
                                                    Dim Iu_maxP2 As Double = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(Iu_min)), (Math.Log10(TmpY1)), (Math.Log10(X33)))))
                                                    If (Iu_maxP2 > Ii2Tcurrent * IN0) Then
                                                        Iu_maxP2 = Ii2Tcurrent * IN0
                                                    End If
                                                    CPY0.Add(Iu_min)
                                                    CPX0.Add(Iu_maxP2)
                                                End If
                                            End If
                                            CPY0.Add(Iu_min)
                                            CPX0.Add(Ii2Tcurrent * IN0)
                                        End If
                                    ElseIf ip2tM > Ii2Tcurrent * IN0 Then
                                        Dim SlopeP2t As Double = Slope
                                        SlopeP2t = (Math.Log10(I2Tcurrent) - Math.Log10(ValueOfPrdxtCore1)) / (Math.Log10(ip2tM) - Math.Log10(X33))
                                        Dim yIc As Double = 0
                                        If Not (Ii2Tcurrent < 0) Then
                                            yIc = GetY1FromSlobe(SlopeP2t, Ii2Tcurrent * IN0, X33, ValueOfPrdxtCore1)
                                        End If
                                        If yIc < ValueOfPrdxtCore1 And Ii2Tcurrent > 0 Then
                                            CPY0.Add(yIc)
                                            CPX0.Add(Ii2Tcurrent * IN0)
                                        ElseIf ip2tM > 0 Then
                                            CPY0.Add(I2Tcurrent)
                                            CPX0.Add(ip2tM)
                                        End If
                                    ElseIf ip2tM > 0 Then
                                        CPY0.Add(I2Tcurrent)
                                        CPX0.Add(ip2tM)
                                    End If

                                    ' GE_MPROPlus30_40: the ST delay saved earlier is restored,
                                    ' capped at the current delay. Steps are drawn at Ii2Tcurrent
                                    ' times Ir_IRM down to it, Max also showing TriMaxForI2T times
                                    ' it, then a flat segment to the Icu current and a drop to
                                    ' LawInstant.
                                    If MLogic = MlogicType.GE_MPROPlus30_40 AndAlso GEmpro_I2TtempI2T > 0 Then
                                        If I2Tcurrent < GEmpro_I2TtempI2T Then
                                            GEmpro_I2TtempI2T = I2Tcurrent
                                        End If
                                        I2Tcurrent = GEmpro_I2TtempI2T
                                        Dim ValueOfPrdxtCore1Msks2 As Double = CPX0.Last
                                        Dim ValueOfPrdxtCore1Msks1 As Double = CPY0.Last
                                        If Ii2Tcurrent * Ir >= ValueOfPrdxtCore1Msks2 Then
                                            CPY0.Add(ValueOfPrdxtCore1Msks1)
                                            CPX0.Add(Ii2Tcurrent * Ir_IRM)
                                            ValueOfPrdxtCore1Msks2 = Ii2Tcurrent * Ir_IRM
                                            If Min Then
                                                CPY0.Add(GEmpro_I2TtempI2T)
                                                CPX0.Add(ValueOfPrdxtCore1Msks2)
                                            Else
                                                CPY0.Add(CPY0(CPY0.Count - 1))
                                                CPX0.Add(ValueOfPrdxtCore1Msks2)
                                                CPY0.Add(GEmpro_I2TtempI2T * TriMaxForI2T)
                                                CPX0.Add(ValueOfPrdxtCore1Msks2)
                                            End If
                                            If Min Then
                                                CPY0.Add(GEmpro_I2TtempI2T)
                                                CPX0.Add(ValueOfPrdxtCore1Msks2)
                                            Else
                                                CPY0.Add(GEmpro_I2TtempI2T * TriMaxForI2T)
                                                CPX0.Add(ValueOfPrdxtCore1Msks2)
                                            End If
                                        End If
                                        ' The end current is Icu415 times 1000, else Icu240 times
                                        ' 1000, else the last current, scaled by
                                        ' ParallelProtection and Voltage_step.
                                        Dim IcuPoint As Double
                                        If Icu415 < 0 Then
                                            If Icu240 < 0 Then
                                                IcuPoint = ValueOfPrdxtCore1Msks2
                                            Else
                                                IcuPoint = Icu240 * 1000
                                            End If
                                        Else
                                            IcuPoint = Icu415 * 1000
                                        End If
                                        IcuPoint *= ParallelProtection * Voltage_step

                                        CPY0.Add(CPY0(CPY0.Count - 1))
                                        CPX0.Add(IcuPoint)
                                        CPY0.Add(Me.LawInstant)
                                        CPX0.Add(IcuPoint)
                                        ' IcL 0 skips the instantaneous steps below, and
                                        ' STActivated stops the breaking-time tail from being
                                        ' added.
                                        IcL = 0
                                        STActivated = True
                                    ElseIf I2tEnabled AndAlso I2Tcurrent > 0 AndAlso (Ii2TExcIinstant = False OrElse Ii2Tcurrent < 0) Then
                                        If (IN0 * Current_Type) > CPX0(CPX0.Count - 1) AndAlso (curvesDisply = False) Then
                                            CPY0.Add(CPY0(CPY0.Count - 1))
                                            CPX0.Add(IN0 * Current_Type)
                                        Else
                                            CPY0.Add(CPY0(CPY0.Count - 1))
                                            Dim IcuPoint As Double
                                            If Icu415 < 0 Then
                                                If Icu240 < 0 Then
                                                    IcuPoint = IcL * 10
                                                Else
                                                    IcuPoint = Icu240 * 1000
                                                End If
                                            Else
                                                IcuPoint = Icu415 * 1000
                                            End If
                                            IcuPoint *= ParallelProtection * Voltage_step
                                            CPX0.Add(IcuPoint)
                                        End If
                                    End If
                                ElseIf X2 > 0 Then
                                    If I2tAlways Then
                                        Dim Iu_minSCC As Double = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(I2Tcurrent)), (Math.Log10(Point1Y2)), (Math.Log10(CPX0(CPX0.Count - 1))))))
                                        If Iu_minSCC > IcL Then
                                            CPY0.Add(I2Tcurrent)
                                            CPX0.Add(IcL)
                                        Else
                                            CPY0.Add(I2Tcurrent)
                                            CPX0.Add(Iu_minSCC)
                                            CPY0.Add(I2Tcurrent)
                                            CPX0.Add(IcL)
                                        End If
                                    Else
                                        CPY0.Add(I2Tcurrent)
                                        CPX0.Add(X2)
                                    End If

                                End If

                                ' The delay is then held flat to IcL and, with an instantaneous
                                ' value, dropped to LawInstant there.
                                If IcL > 0 Then
                                    If I2tAlways = False Then
                                        CPY0.Add(I2Tcurrent)
                                        CPX0.Add(IcL)
                                    End If
                                    If Ii2Tcurrent > 0 Then
                                        CPY0.Add(LawInstant)
                                        CPX0.Add(IcL)
                                    End If
                                End If
                            End If

                        Else
                            ' Instantaneous-only path below the knee: without a short-time delay
                            ' the curve ends at IcL at the long-time time there, added only if
                            ' lower than the last time. With a delay it runs flat at that delay to
                            ' IcL.
                            If I2Tcurrent < 0 Then
                                Dim yfinal As Double = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(IcL)), (Math.Log10(X2)), (Math.Log10(Labl)))))
                                If LTTrack Then
                                    yfinal = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(IcL)), (Math.Log10(X2)), (Math.Log10(Labl)))))
                                End If
                                If (IcL > 0) AndAlso (CPY0.Item((CPY0.Count - 1)) > yfinal) Then
                                    CPY0.Add(yfinal)
                                    CPX0.Add(IcL)
                                End If
                            Else
                                CPY0.Add(I2Tcurrent)
                                CPX0.Add(CPX0.Item((CPX0.Count - 1)))
                                If IcL < CPX0.Item((CPX0.Count - 1)) Then
                                    IcL = CPX0.Item((CPX0.Count - 1))
                                End If
                                If (IcL > 0) Then
                                    CPY0.Add(I2Tcurrent)
                                    CPX0.Add(IcL)
                                End If
                            End If

                            ' How the curve ends past IcL depends on which settings exist and on
                            ' UseBreakingTime. A short-time pickup with delay and no instantaneous
                            ' value extends flat to the Icu current. A single-point list gets a
                            ' rectangle. An instantaneous value, or a device without breaking
                            ' time, drops to LawInstant.
                            If IcL > 0 Then
                                If (Ii2Tcurrent > 0) OrElse (Not Ii2TExcIinstant) Then
                                    If (Ii2Tcurrent < 0) AndAlso (I2Tcurrent > 0) AndAlso (iicurrent > 0) Then
                                        CPY0.Add(I2Tcurrent)
                                        Dim IcuPoint As Double
                                        If Icu415 < 0 Then
                                            If Icu240 < 0 Then
                                                IcuPoint = IcL * 10
                                            Else
                                                IcuPoint = Icu240 * 1000
                                            End If
                                        Else
                                            IcuPoint = Icu415 * 1000
                                        End If
                                        IcuPoint *= ParallelProtection * Voltage_step
                                        CPX0.Add(IcuPoint)

                                    ElseIf CPX0.Count = 1 Then
                                        CPY0.Add(CPY0(CPY0.Count - 1))
                                        CPX0.Add(IcL)

                                        CPY0.Add(LawInstant)
                                        CPX0.Add(IcL)

                                    ElseIf Ii2Tcurrent > 0 OrElse Not DeviceFamelyParent.UseBreakingTime Then
                                        CPY0.Add(LawInstant)
                                        CPX0.Add(IcL)
                                    ElseIf iicurrent > 0 AndAlso I2Tcurrent > 0 AndAlso Not Ii2TExcIinstant Then

                                        If (IN0 * Current_Type) > CPX0.Item((CPX0.Count - 1)) AndAlso curvesDisply = False Then
                                            CPY0.Add(CPY0(CPY0.Count - 1))
                                            CPX0.Add(IN0 * Current_Type)
                                        Else
                                            CPY0.Add(CPY0(CPY0.Count - 1))
                                            Dim IcuPoint As Double
                                            If Icu415 < 0 Then
                                                If Icu240 < 0 Then
                                                    IcuPoint = IcL * 10
                                                Else
                                                    IcuPoint = Icu240 * 1000
                                                End If
                                            Else
                                                IcuPoint = Icu415 * 1000
                                            End If
                                            IcuPoint *= ParallelProtection * Voltage_step
                                            CPX0.Add(IcuPoint)
                                        End If
                                    Else
                                        ' Any remaining case ends at NonTrippingTime at IcL, and
                                        ' Current_Type 1 makes the breaking-time tail start 10 %
                                        ' beyond that current.
                                        Current_Type = 1
                                        CPY0.Add(DeviceFamelyParent.NonTrippingTime)
                                        CPX0.Add(IcL)
                                    End If
                                End If
                            End If
                        End If
                        ' Instantaneous read with value -1 (Ii2TExcIinstant set, Ii2Tcurrent
                        ' negative): the final time is carried to IN0 times Current_Type. In
                        ' display curves or when already past it, it goes to IN0 times Ii2TExcIMax
                        ' or the Icu current. When I²t points end with a falling current, the last
                        ' one is moved there instead.
                        If Ii2Tcurrent < 0 AndAlso Ii2TExcIinstant Then
                            If (I2tEnabled AndAlso CPX0.Count > 3 AndAlso CPX0(CPX0.Count - 2) > CPX0(CPX0.Count - 1)) Then
                                CPX0(CPX0.Count - 1) = IN0 * Current_Type
                                STActivated = True
                            ElseIf (CPX0(CPX0.Count - 1) < (IN0 * Current_Type)) AndAlso (curvesDisply = False) Then
                                CPY0.Add(CPY0(CPY0.Count - 1))
                                CPX0.Add(IN0 * Current_Type)
                                STActivated = True
                            Else
                                CPY0.Add(CPY0(CPY0.Count - 1))
                                If Ii2TExcIMax > 0 Then
                                    CPX0.Add(IN0 * Ii2TExcIMax)
                                Else
                                    Dim IcuPoint As Double
                                    If Icu415 < 0 Then

                                        If Icu240 < 0 Then
                                            IcuPoint = IcL * 10
                                        Else
                                            IcuPoint = Icu240 * 1000
                                        End If
                                    Else

                                        IcuPoint = Icu415 * 1000
                                    End If
                                    IcuPoint *= ParallelProtection * Voltage_step
                                    CPX0.Add(IcuPoint)
                                End If
                                STActivated = True
                            End If
                        ElseIf I2Tcurrent > 0 AndAlso Ii2Tcurrent < 0 AndAlso Ii2TExcIinstant = False Then
                            Dim addIc As Boolean = True
                            If I2tEnabled Then
                                addIc = Not ValueOfPrdxtCore1 >= I2Tcurrent
                            End If
                            If addIc Then
                                CPY0.Add(CPY0(CPY0.Count - 1))
                                Dim IcuPoint As Double
                                If Icu415 < 0 Then
                                    If Icu240 < 0 Then
                                        IcuPoint = IcL * 10
                                    Else
                                        IcuPoint = Icu240 * 1000
                                    End If
                                Else

                                    IcuPoint = Icu415 * 1000
                                End If
                                IcuPoint *= ParallelProtection * Voltage_step
                                CPX0.Add(IcuPoint)
                                STActivated = True
                            End If

                        End If


                    Else
                        ' Else block of the short-time condition: IcL falls back to X2 times 1.1,
                        ' and X3 is the long-time time at IcL, no higher than Labl.
                        If (I2Tcurrent > 0 And X2 > 0) Then
                            If IcL < 0 Then
                                IcL = X2 * 1.1
                            End If
                            Dim X3 As Double = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(IcL)), (Math.Log10(Ir)), (Math.Log10(Labl)))))
                            If X3 > Labl Then X3 = Labl
                            ' When the pickup came from the instantaneous value and the thermal
                            ' fault value is positive and above X3, it is used as a time. Values
                            ' above 1 are replaced by 0.1 before a flat segment is added at it,
                            ' between where the line reaches it and IcL, only if that current lies
                            ' between IN0 and IcL.
                            If ForDiscriminatingCurents AndAlso (ThermalFaultActivationCurrent > 0) AndAlso (X3 < ThermalFaultActivationCurrent) Then
                                If ThermalFaultActivationCurrent > 1 Then ThermalFaultActivationCurrent = 0.1
                                Dim pointx As Double = (10 ^ (GetX1FromSlobe(Slope, (Math.Log10(ThermalFaultActivationCurrent)), (Math.Log10(X3)), (Math.Log10(IcL)))))
                                If (pointx < IcL AndAlso pointx > IN0) Then
                                    CPX0.Add(pointx)
                                    CPY0.Add(ThermalFaultActivationCurrent)
                                    CPX0.Add(IcL)
                                    CPY0.Add(ThermalFaultActivationCurrent)
                                    X3 = ThermalFaultActivationCurrent
                                End If
                            End If
                            ' An instantaneous-only device (Ms) gets a vertical line at IcL from
                            ' LawTop to LawInstant; otherwise the long-time time at IcL is added,
                            ' or LawTop when LTOfBreaking.
                            If Ms Then
                                CPX0.Add(IcL)
                                CPY0.Add(LawTop)
                                CPX0.Add(IcL)
                                CPY0.Add(LawInstant)
                            ElseIf X3 > LawInstant Then
                                If LTOfBreaking Then
                                    CPX0.Add(IcL)
                                    CPY0.Add(LawTop)
                                Else
                                    CPX0.Add(IcL)
                                    CPY0.Add(X3)
                                End If
                            End If
                        End If
                        ' The curve closes with the long-time time at IcL, capped at Labl and
                        ' added only above LawInstant, and then the drop to LawInstant at IcL.
                        If Not Ms AndAlso IcL > 0 AndAlso X2 > 0 Then
                            Dim yfinal As Double = (10 ^ (GetY1FromSlobe(Slope, (Math.Log10(IcL)), (Math.Log10(Ir)), (Math.Log10(Labl)))))
                            If yfinal > Labl Then yfinal = Labl
                            If yfinal > LawInstant Then
                                CPX0.Add(IcL)
                                CPY0.Add(yfinal)
                            End If
                            CPY0.Add(LawInstant)
                            CPX0.Add(IcL)
                        End If
                    End If
                End If
            End If


            ' _lt_curve receives the knee index, slope and multipliers chosen above and may rework
            ' the long-time part of CPX0 and CPY0 in place; its result is kept in
            ' LTCurvePointsAdded.
            If CurveFindePoint >= 0 Then
                LTCurvePointsAdded = _lt_curve(CPX0, CPY0, CurveFindePoint, CurveFindePoint2, LTeat, ValueForPrdxtCore1, CurveFindePoint3, I2TExist, ValueForPrdxtCore2)
            End If


            ' AndAlso binds tighter than OrElse, so the LT law runs whenever LTLawPoint was set,
            ' even for earth curves, while the S2 step needs both S2 values and a non-earth curve.
            If LTLawPoint >= 0 OrElse S2Iorige > 0 AndAlso S2TOrige > 0 AndAlso Not Earth Then
                ' Each argument is the Min or Max side of its tolerance, with 1, 0.9 or 1.1 when
                ' the setting gives none. Zero tells _apply_lt_law_and_s2 that the template, I²t,
                ' thermal or instantaneous value is absent.
                Dim Se1Data As Double = If(Min, If(LTTmin > 0, LTTmin, 1), If(LTTmax > 0, LTTmax, 1))
                Dim S2IData As Double = If(TmplI2TPoint > 0, TmplI2TPoint * If(Min, TmplI2TMaxPoint1, TmplI2TMaxPoint2), 0)
                Dim S2I2TData As Double = 0
                If I2tEnabled AndAlso I2Tcurrent > 0 AndAlso Ii2Worige > 0 Then
                    S2I2TData = If(Me.MLogic = MlogicType.ABB_Ekip, Ii2Worige * IN0, Ii2Worige * Ir_IRM)
                End If
                Dim S2Imind As Double = If(Min, If(S2Imin > 0, S2Imin, 0.9), If(S2Imax > 0, S2Imax, 1.1))
                Dim S2TmaxI2Td As Double = If(Min, If(S2TMin > 0, S2TMin, 0.9), If(S2TMax > 0, S2TMax, 1.1))
                Dim S2Result As Integer = _apply_lt_law_and_s2(CPX0, CPY0, Earth, If(LTLawPoint >= 0, LTCurveType, 0), LTLawIr, LTeat, ModeIRR, Ir_IRM, IN0, Se1Data, S2IData, If(ThermalPointCurrent > 0, ThermalPointCurrent, 0), I2Tcurrent, S2I2TData, If(InstPointCurrent > 0, InstPointCurrent, 0), S2Iorige, S2TOrige, S2Imind, S2TmaxI2Td, If(Min, 0.9, 1.1))
                ' Only when the LT law point was set does the count returned replace
                ' LTCurvePointsAdded from _lt_curve.
                If LTLawPoint >= 0 Then
                    LTCurvePointsAdded = S2Result
                End If
            End If

            'Me change as a quick fix for a MPCB curve
            If Not IsGeneric AndAlso DeviceFamelyType = DeviceType.EnumDeviceInType.MPCB AndAlso HasSettings AndAlso tmpCPoints.Count = 0 Then
                ' For MPCBs built from settings alone, a three-point curve ending in a vertical
                ' drop has its first current moved onto that drop, giving a single vertical line,
                ' and any time at LawTop or above is replaced by 10.
                If SCActivated OrElse Ms Then
                    If CPX0.Count = 3 Then
                        If CPX0(0) < CPX0(1) Then
                            If CPX0(1) = CPX0(2) Then
                                CPX0(0) = CPX0(1)
                            End If
                        End If
                        For index As Integer = 0 To CPY0.Count - 1
                            If CPY0(index) >= LawTop Then CPY0(index) = 10
                        Next
                    End If
                End If
            End If


            ' The breaking-time tail is only built for Max curves of devices using a breaking
            ' time, when the caller supplied lastPoints, a Current_Type is known and no step above
            ' already carried the curve out to its end.
            If STActivated = False AndAlso Me.DeviceFamelyParent.UseBreakingTime AndAlso Not Min AndAlso Not lastPoints Is Nothing AndAlso Current_Type > 0 Then
                Dim breakingTimeAlreadyHadInLastPoints As Boolean = False
                ' If the curve already ends above BreakingTime, both tail times take that last
                ' time and the final LawInstant point is left out.
                If CPY0(CPY0.Count - 1) > DefualtMin Then
                    DefualtMin = CPY0(CPY0.Count - 1)
                    DefualtMax = CPY0(CPY0.Count - 1)
                    breakingTimeAlreadyHadInLastPoints = True
                End If
                Dim Fmllm As Double = 1
                ' Generic devices push the tail 20 % further out in current, and the last current
                ' is first kept no lower than the one before it.
                If Me.IsGeneric Then Fmllm = 1.2
                If CPX0(CPX0.Count - 1) < CPX0(CPX0.Count - 2) Then CPX0(CPX0.Count - 1) = CPX0(CPX0.Count - 2)
                ' Reflex devices use 0.02 and LawInstant as tail times instead of the parent's
                ' times.
                If Reflex Then
                    DefualtMin = 0.02
                    DefualtMax = Me.LawInstant
                End If
                ' The tail runs from the last current to that current times Current_Type (or 1.1
                ' when Current_Type is 1), for example 1000 to 1100, and then to the Icu current,
                ' or Rating times 80 for Reflex, each scaled by ParallelProtection and
                ' Voltage_step.
                lastPoints.Add(New CurvePoint(CPX0(CPX0.Count - 1) * Fmllm, DefualtMin))
                lastPoints.Add(New CurvePoint(If(Current_Type = 1, CPX0(CPX0.Count - 1) * Fmllm * 1.1, CPX0(CPX0.Count - 1) * Fmllm * Current_Type), DefualtMin))
                lastPoints.Add(New CurvePoint(Math.Max(lastPoints(lastPoints.Count - 1).x, If(Reflex, Rating * 80 * ParallelProtection * Voltage_step, If(Icu415 > 0, Icu415, Icu240) * ParallelProtection * Voltage_step * 1000)), DefualtMax))
                If Reflex = False Then
                    ' With Icu415 and Icu240 both unset, Ics240 gives the current for a final drop
                    ' to LawInstant, never below the previous tail point.
                    Dim Icx As Double = If(Icu415 > 0, Icu415, Icu240)
                    If Icx = -1 Then Icx = Ics240
                    If Icx > 0 Then
                        Dim IcurrentTe As Double = Math.Max(Icx * ParallelProtection * Voltage_step * 1000, lastPoints(lastPoints.Count - 1).x)
                        If Not breakingTimeAlreadyHadInLastPoints Then
                            lastPoints.Add(New CurvePoint(IcurrentTe, Me.LawInstant))
                        End If
                    End If
                End If
            End If
        Else
            ' With neither stored points nor settings there is nothing to draw, so Nothing is
            ' returned.
            Return Nothing
        End If

        ' The last time is floored at LawInstant and the last current is kept no lower than the
        ' one before it, so the curve ends in a vertical or forward step.
        If CPY0(CPY0.Count - 1) < Me.LawInstant Then CPY0(CPY0.Count - 1) = Me.LawInstant
        If CPX0.Count > 1 Then
            If CPX0(CPX0.Count - 1) < CPX0(CPX0.Count - 2) Then CPX0(CPX0.Count - 1) = CPX0(CPX0.Count - 2)
        End If
        Dim yNew As New List(Of Double)
        Dim xNew As New List(Of Double)
        Dim pnCount As Integer = CPY0.Count
        Dim ppCount As Integer = CPX0.Count
        Dim revers As Boolean = False
        ' Only the two ends are compared: if the first time is above the last, both lists are
        ' reversed so the returned curve starts at its short-time end.
        For i As Integer = 0 To CPY0.Count - 1
            If CPY0(0) > CPY0(pnCount - 1) Then
                yNew.Add(CPY0(pnCount - 1 - i))
                Dim val As Double = 1
                If CPY0(pnCount - 1 - i) > 0.1 Then val = 1.0
                xNew.Add(val * CPX0(ppCount - 1 - i))
            Else
                yNew.Add(CPY0(i))
                Dim val As Double = 1
                If CPY0(i) > 0.1 Then val = 1.0
                xNew.Add(val * CPX0(i))
            End If
        Next
        CPY0 = yNew
        CPX0 = xNew
        Dim FM As Double = 1
        ' Generic devices with settings but no stored curve get Max currents scaled by 1.2; Min
        ' keeps 1.0.
        If IsGeneric AndAlso HasSettings AndAlso DeviceSettings IsNot Nothing AndAlso DeviceSettings.Count > 0 AndAlso Me.CurveMaxPoints.Count = 0 Then
            If Min Then
                FM = 1.0
            Else
                FM = 1.2
            End If

        End If
        Dim PX As New List(Of CurvePoint)
        For i As Integer = 0 To CPX0.Count - 1
            ' Once a LawTop point has been written on a curve whose LT delay is LawTop, later
            ' points at LawTop are skipped, leaving a single LawTop point past that position.
            If LTOfBreaking = False OrElse revers = False OrElse Not CPY0(i) = LawTop Then
                PX.Add(New CurvePoint(CPX0(i) * FM, CPY0(i)))
            End If
            If LTOfBreaking AndAlso CPY0(i) = LawTop Then
                revers = True
            End If
        Next

        Return PX

    End Function



#End Region
End Class
