' Converts between trip time and current multiple for inverse-time relay curve types, and builds
' the plotted time-current curve of a relay's stages. getCurrentForRelay inverts a curve to get
' the current multiple that trips in a given time. getDigitalRelayPointsAsBefore samples
' getTimeForRelayAsBefore over current multiples, scales the results by relay rating, voltage step
' and tolerance, and joins the stages into one point list. Both check
' DeviceFamelyParent.DigitalRelayIDMT, which chooses between a per-curve rescaled tms and the
' plain tms. Plotted times stay between LawInstant and LawTop.
Partial Public Class DeviceIn
    ''' <summary>
    ''' LawTop and LawInstant are the upper and lower limits, in the same unit as the curve times,
    ''' that every plotted trip time is clamped to.
    ''' </summary>
    Private Const LawTop As Double = 10000.0R, LawInstant As Double = 0.01

    ''' <summary>
    ''' Returns the current as a multiple of pickup, not in amperes. Each inverse curve is t =
    ''' k·tms/(I^a − 1) solved for I, which gives I = (k·tms/Time + 1)^(1/a). DT and INST return 1.
    ''' Any type not listed leaves curr at 0.
    ''' </summary>
    Public Function getCurrentForRelay(Time As Double, settings As List(Of DeviceSettingContainer), Earth As Boolean, Optional DigitalType As Integer = -1, Optional digital_Tms As Double = -1) As Double
        Dim curr As Double
        Dim type As DeviceFamely.EnumRelayType = DeviceFamelyParent.RelayType
        Dim tms As Double
        ' This branch runs only for a non-digital-IDMT family with an explicit DigitalType. Here
        ' the tms is divided by 10 and multiplied by a per-curve factor before it enters the
        ' formula.
        If Not DeviceFamelyParent.DigitalRelayIDMT AndAlso DigitalType >= 0 Then
            type = DigitalType
            tms = digital_Tms
            Select Case type
                Case DeviceFamely.EnumRelayType.IDMT
                    ' 10^(log10(x)/0.02) is x^50. For example, with tms 0.1 and Time 1 in the
                    ' plain branch, (0.014 + 1)^50 ≈ 2.0 times pickup.
                    curr = (10 ^ (Math.Log10((2.97R * tms / 10.0R) * 0.14R / Time + 1) / 0.02R))
                Case DeviceFamely.EnumRelayType.VI
                    curr = ((1.5R * tms / 10.0R) * 13.5R / Time + 1)
                Case DeviceFamely.EnumRelayType.EI
                    curr = (10 ^ ((Math.Log10((0.808R * tms / 10.0R) * 80 / Time + 1) / 2.0R)))
                Case DeviceFamely.EnumRelayType.LTI
                    curr = (13.33R * tms / 10.0R * 120 / Time + 1)
                Case DeviceFamely.EnumRelayType.UI
                    curr = (10 ^ ((Math.Log10((1 * tms / 10.0R) * 315.2R / Time + 1) / 2.5R)))
                Case DeviceFamely.EnumRelayType.DT
                    curr = 1
                Case DeviceFamely.EnumRelayType.INST
                    curr = 1
                Case DeviceFamely.EnumRelayType.STI
                    curr = (10 ^ (Math.Log10(0.518R * tms / 10.0R * 0.05R / Time + 1) / 0.04R))
            End Select
        Else
            ' In this branch the curve type always comes from the family. An explicit digital_Tms
            ' still overrides the TMS read from the settings.
            If DigitalType >= 0 Then
                tms = digital_Tms
            Else
                tms = getRelayTMS(settings, Earth)
            End If
            Select Case type
                Case DeviceFamely.EnumRelayType.IDMT
                    curr = (10 ^ (Math.Log10(tms * 0.14R / Time + 1) / 0.02R))
                Case DeviceFamely.EnumRelayType.VI
                    ' VI and LTI have exponent 1, so the inversion is linear. For example, tms 1
                    ' and Time 13.5 give 2.
                    curr = (tms * 13.5R / Time + 1.0R)
                Case DeviceFamely.EnumRelayType.EI
                    curr = (10 ^ ((Math.Log10(tms * 80 / Time + 1) / 2.0R)))
                Case DeviceFamely.EnumRelayType.LTI
                    curr = (tms * 120 / Time + 1)
                Case DeviceFamely.EnumRelayType.UI
                    curr = (10 ^ ((Math.Log10((tms * 315.2R / Time + 1)) / 2.5R)))
                Case DeviceFamely.EnumRelayType.DT
                    curr = 1
                Case DeviceFamely.EnumRelayType.INST
                    curr = 1
                Case DeviceFamely.EnumRelayType.STI
                    curr = (10 ^ (Math.Log10(tms * 0.05R / Time + 1) / 0.04R))
            End Select
        End If

        Return curr
    End Function

    ''' <summary>
    ''' Returns True for the nine listed types, None included, and False for every other
    ''' EnumRelayType value.
    ''' </summary>
    Public Shared Function IsRelayCurveAsBefore(type As DeviceFamely.EnumRelayType) As Boolean
        Select Case type
            Case DeviceFamely.EnumRelayType.DT, DeviceFamely.EnumRelayType.EI, DeviceFamely.EnumRelayType.IDMT, DeviceFamely.EnumRelayType.INST, DeviceFamely.EnumRelayType.LTI, DeviceFamely.EnumRelayType.None, DeviceFamely.EnumRelayType.STI, DeviceFamely.EnumRelayType.UI, DeviceFamely.EnumRelayType.VI
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Returns the trip time at multiple Ir_step for tms T. For a non-digital-IDMT family, UI and
    ''' STI are computed here with T/2.97 as the multiplier; every other case goes to
    ''' getTimeForRelay with Earth = False.
    ''' </summary>
    Private Function getTimeForRelayAsBefore(Ir_step As Double, settings As List(Of DeviceSettingContainer), type As DeviceFamely.EnumRelayType, T As Double) As Double
        If Not DeviceFamelyParent.DigitalRelayIDMT Then
            If type = DeviceFamely.EnumRelayType.UI Then
                ' At or below pickup the denominator would be zero or negative, so LawTop is
                ' returned instead. UI example: T 2.97 and Ir_step 2 give 31.52/(5.657 − 1) ≈
                ' 6.77.
                If Ir_step ^ 2.5 > 1 Then
                    Return (1.0R * (T / 2.97) / 10.0R * 315.2R / ((Ir_step ^ 2.5) - 1))
                Else
                    Return LawTop
                End If
            ElseIf type = DeviceFamely.EnumRelayType.STI Then
                If Ir_step ^ (4 / 100) > 1 Then
                    Return (0.518 * (T / 2.97) / 10 * 0.05 / ((Ir_step ^ (4 / 100)) - 1))
                Else
                    Return LawTop
                End If
            End If
        End If
        Return getTimeForRelay(Ir_step, settings, False, type, T)
    End Function

    ''' <summary>
    ''' Returns Nothing when the minimum curve is requested but tolerance is excluded. It also
    ''' returns Nothing for the earth-curve exit below and when no stage yields a point. Otherwise
    ''' it returns the joined curve points of all matching stages.
    ''' </summary>
    Private Function getDigitalRelayPointsAsBefore(settings As List(Of DeviceSettingContainer), Earth As Boolean, min As Boolean, voltage_step As Double) As List(Of CurvePoint)

        Dim voltageMultiplier As Double = 1
        Dim toleranceMultiplier As Double = 1
        If min AndAlso GlobalData.ExcludeTolerance Then
            Return Nothing
        End If
        ' First pass reads only the CT-type relay settings. They supply the tolerance and the
        ' current multiplier applied to every stage pickup.
        For Each settingContainer In settings
            If settingContainer.Selected IsNot Nothing Then
                If TypeOf settingContainer.Selected Is DeviceSettingRelay Then
                    'this is a relay
                    If settingContainer.relayCT Then
                        Dim relaySet As DeviceSettingRelay = settingContainer.Selected
                        If relaySet.EFSetting <> Earth Then
                            Continue For
                        End If
                        If relaySet.RealayTolerance > 0 Then
                            ' For example, a RealayTolerance of 5 gives 0.95 for the minimum curve
                            ' and 1.05 for the maximum. If several settings match, the last one
                            ' read sets the value.
                            toleranceMultiplier = 1 + (relaySet.RealayTolerance * (If(min, -1, 1)) / 100)
                        End If
                        voltageMultiplier *= relaySet.RelayRating

                        ' For a phase curve, only the first matching CT setting's rating is
                        ' applied. For earth, every matching rating is multiplied in.
                        If Not Earth Then Exit For
                        Continue For
                    Else
                        ' An earth setting with relay_curve_no 1 whose curve is None means no
                        ' earth curve is drawn, so the method returns at once.
                        If Earth AndAlso settingContainer.relay_curve_no = 1 Then
                            Dim relaySet As DeviceSettingRelay = settingContainer.Selected
                            If relaySet.EFSetting AndAlso relaySet.relayCurve = DeviceFamely.EnumRelayType.None Then
                                Return Nothing
                            End If
                        End If
                    End If
                End If
            End If
        Next


        If voltage_step <> 1 Then
            voltageMultiplier *= voltage_step
        End If

        Dim pList As New List(Of CurvePoint)
        Dim RelayIrList = New List(Of Double)
        Dim RelayTmsList = New List(Of Double)
        Dim RelayCurves = New List(Of DeviceFamely.EnumRelayType)
        Dim relaySetCount = 0
        Dim isRelayOrInstantMode As Boolean = False
        ' Second pass collects one stage per non-CT relay setting that has a curve and the
        ' requested EFSetting, keeping the settings order. The three lists stay index-aligned.
        For Each settingContainer In settings
            If settingContainer.Selected IsNot Nothing Then
                If TypeOf settingContainer.Selected Is DeviceSettingRelay Then
                    If Not settingContainer.relayCT Then
                        If CType(settingContainer.Selected, DeviceSettingRelay).relayCurve <> DeviceFamely.EnumRelayType.None AndAlso Earth = CType(settingContainer.Selected, DeviceSettingRelay).EFSetting Then
                            Dim relaySet As DeviceSettingRelay = settingContainer.Selected
                            Dim rct As Integer = relaySet.relayCurve
                            If relaySetCount = 0 Then
                                ' Only the first stage decides whether the vip300 x smoothing
                                ' below is skipped.
                                isRelayOrInstantMode = relaySet.relayCurve = DeviceFamely.EnumRelayType.DT OrElse relaySet.relayCurve = DeviceFamely.EnumRelayType.INST 'in case of digital relays
                            End If
                            If MLogic = DeviceType.MlogicType.vip300 Then
                                ' In vip300 logic, a first stage that is not DT takes the bare
                                ' multiplier as its pickup, that is, relaySet.Ir is treated as 1.
                                If relaySetCount > 0 OrElse (relaySetCount = 0 AndAlso relaySet.relayCurve = DeviceFamely.EnumRelayType.DT) Then
                                    RelayIrList.Add(voltageMultiplier * relaySet.Ir)
                                Else
                                    RelayIrList.Add(voltageMultiplier)
                                End If
                            Else
                                RelayIrList.Add(voltageMultiplier * relaySet.Ir)
                            End If
                            RelayTmsList.Add(relaySet.TMS)
                            RelayCurves.Add(relaySet.relayCurve)
                            relaySetCount = relaySetCount + 1
                        End If
                    End If
                End If
            End If
        Next

        ' Each stage is sampled separately into cplist and only appended to pList when done. So
        ' the checks against pList below compare with earlier stages only.
        For k = 1 To RelayIrList.Count
            Dim firstRun = True  'первый проход
            Dim cplist As New List(Of CurvePoint)
            Dim tt As Double = 0
            Dim maxScale As Integer = 10
            For j = 0 To 3
                For multiplier = 1 To 10
                    For scale_ = maxScale To 1 Step -1
                        ' ampCoef = m·10^j·(1 + 1/scale)/1.1. With scale 10 it is exactly m·10^j,
                        ' and with scale 1 it rises to about 1.82·m·10^j. For example, j 0 and m 1
                        ' span 1.0 to 1.82.
                        Dim ampCoef As Double = ((multiplier * 10 ^ j) + ((multiplier * 10 ^ j) / scale_)) / 1.1
                        tt = getTimeForRelayAsBefore(ampCoef, settings, RelayCurves(k - 1), RelayTmsList(k - 1))
                        If tt > LawTop Then tt = LawTop
                        If tt < LawInstant Then tt = LawInstant
                        Dim cp As Double = ampCoef * RelayIrList(k - 1) 'умножаем на  ток уставки по оси X

                        If pList.Count > 0 Then
                            ' A later stage may never plot a longer time than the last point of
                            ' the stages before it.
                            If tt > pList(pList.Count - 1).y Then
                                tt = pList(pList.Count - 1).y
                            End If
                        End If

                        If pList.Count > 1 Then
                            ' This keeps x from falling below the earlier stage's second-to-last
                            ' point, and pulls that stage's last point onto the same x.
                            If cp < pList(pList.Count - 2).x Then
                                cp = pList(pList.Count - 2).x
                                pList(pList.Count - 1).x = pList(pList.Count - 2).x
                            End If
                        End If

                        If cp > 1000000 Then cp = 1000000


                        ' Each stage opens with one extra point. The first stage starts at LawTop,
                        ' and each later stage starts at the previous stage's last x with its own
                        ' time, giving a vertical step between stages.
                        If firstRun Then
                            If k = 1 AndAlso cplist.Count = 0 Then
                                cplist.Add(New CurvePoint(cp, LawTop))
                            Else
                                If pList.Count > 0 Then cplist.Add(New CurvePoint(pList(pList.Count - 1).x, tt))
                            End If
                        End If
                        firstRun = False 'первый проход

                        Dim tempX As Double = cp
                        '!!! Плавно увеличиваем значка по оси X с Ir
                        If MLogic = DeviceType.MlogicType.vip300 AndAlso Not isRelayOrInstantMode Then
                            If tempX < (10 * voltageMultiplier) / 10 Then
                                tempX *= 1.2
                            ElseIf tempX < (10 * voltageMultiplier) / 9 Then
                                tempX *= 1.19
                            ElseIf tempX < (10 * voltageMultiplier) / 8 Then
                                tempX *= 1.18
                            ElseIf tempX < (10 * voltageMultiplier) / 7 Then
                                tempX *= 1.17
                            ElseIf tempX < (10 * voltageMultiplier) / 6 Then
                                tempX *= 1.16
                            ElseIf tempX < (10 * voltageMultiplier) / 5 Then
                                tempX *= 1.15
                            ElseIf tempX < (10 * voltageMultiplier) / 4 Then
                                tempX *= 1.14
                            ElseIf tempX < (10 * voltageMultiplier) / 3 Then
                                tempX *= 1.1
                            ElseIf tempX < (10 * voltageMultiplier) / 2 Then
                                tempX *= 1.05
                            End If
                        End If
                        cplist.Add(New CurvePoint(tempX, tt))
                        ' An INST stage stops sampling once it reaches LawInstant. The same check
                        ' is repeated at each loop level so that all three nested loops end.
                        If RelayCurves(k - 1) = DeviceFamely.EnumRelayType.INST Then
                            If tt <= LawInstant Then
                                Exit For
                            End If
                        End If
                    Next
                    If RelayCurves(k - 1) = DeviceFamely.EnumRelayType.INST Then
                        If tt <= LawInstant Then
                            Exit For
                        End If
                    End If
                Next
                ' CInt rounds half to even, so the sample count per multiplier steps from 10 to 5,
                ' 2 and 1 across the decades.
                maxScale = CInt(maxScale / 2)
                If RelayCurves(k - 1) = DeviceFamely.EnumRelayType.INST Then
                    If tt <= LawInstant Then
                        Exit For
                    End If
                End If
            Next

            ' Cuts this stage at the next stage's pickup. The first point beyond Ir is moved to Ir
            ' and every later point is dropped.
            If k < RelayIrList.Count Then
                Dim Ir As Double = RelayIrList(k)
                Dim cont As Boolean = False
                Dim removeCP As New List(Of CurvePoint)
                For j = 0 To cplist.Count - 1
                    If cont Then
                        removeCP.Add(cplist(j))
                    Else
                        If cplist(j).x > Ir Then
                            If j > 0 Then
                                Dim y2 As Double = cplist(j).y
                                Dim y1 As Double = cplist(j - 1).y
                                Dim x2 As Double = cplist(j).x
                                Dim x1 As Double = cplist(j - 1).x

                                ' The new y is interpolated on a straight line in log-log space.
                                ' For example, between (1,10) and (4,1), Ir 2 gives y ≈ 3.16.
                                Dim k1 As Double = (Math.Log10(y1) - Math.Log10(y2)) / (Math.Log10(x1) - Math.Log10(x2))
                                Dim N0 As Double = Math.Log10(y2)
                                Dim y_next = N0 + k1 * (Math.Log10(Ir) - Math.Log10(x2))
                                Dim y As Double = Math.Pow(10, y_next)

                                cplist(j).x = Ir
                                cplist(j).y = y
                            Else
                                cplist(j).x = Ir
                            End If

                            cont = True
                        End If
                    End If
                Next
                For Each ponf In removeCP
                    cplist.Remove(ponf)
                Next
            End If

            For Each ponf In cplist
                ' Clones are stored, so the later edits to pList points never touch cplist.
                pList.Add(ponf.Clone)
            Next
        Next


        If pList.Count = 0 Then
            Return Nothing
        End If
        ' The first point is forced to LawTop at the second point's x, making the curve start
        ' vertically.
        pList(0).y = LawTop
        pList(0).x = pList(1).x


        If toleranceMultiplier <> 1 Then
            For j = 0 To pList.Count - 1
                Dim point As CurvePoint = pList(j)

                ' Tolerance scales every time except the first point's, and every current except
                ' the last point's. Each scaled value is then clamped again.
                If j > 0 Then
                    point.y *= toleranceMultiplier
                End If
                If j < pList.Count - 1 Then
                    point.x *= toleranceMultiplier
                End If

                If point.y > LawTop Then point.y = LawTop
                If point.y < LawInstant Then point.y = LawInstant
                If point.x > 1000000 Then point.x = 1000000
            Next
        End If


        ' The points are built in order of rising current and returned in reverse order.
        pList.Reverse()

        Return pList
    End Function

    ''' <summary>
    ''' Rebuilds l so that position i holds the element previously at index order(i). Repeated
    ''' indices duplicate elements, and l's count becomes order's count.
    ''' </summary>
    Private Shared Sub InOrder(Of T)(ByVal l As List(Of T), order As List(Of Integer))
        ' ToList forces every element to be read before Clear runs. A lazy query would otherwise
        ' read from the emptied list.
        Dim copy = order.Select(Function(ind) l(ind)).ToList()
        l.Clear()
        l.AddRange(copy)
    End Sub
End Class
