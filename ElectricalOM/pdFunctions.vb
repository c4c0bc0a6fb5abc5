Imports ElectricalOMCommon
Module pdFunctions
    Private trimer(1) As Char
    Private Spacetrimer(1) As Char
    ''' <summary>
    ''' Module-wide output of checkDesctiminationByCurveObs, in plot coordinates (current, time).
    ''' Each call resets both to 0 and sets them only when it returns False. A caller must read them
    ''' before the next call, because every call overwrites them.
    ''' </summary>
    Friend CURVE_commonX As Double = 0
    Friend CURVE_commonY As Double = 0
    Friend Function checkDiscriminationFromTables(upstream As Tree.TreeNode, downstream As Tree.TreeNode)
    End Function
    ''' <summary>
    ''' Builds a motor starting curve. It runs at scMultiblier*Ib from 0.01 to douration, drops to
    ''' Ib at douration, then stays at Ib out to 10. Example: Ib=10, scMultiblier=6, douration=5
    ''' gives (0.01,60), (5,60), (5,10), (10,10). Each point is then mapped onto the same plot frame
    ''' used by the other curve builders.
    ''' </summary>
    Friend Function getMotorCurve(Ib As Double, scMultiblier As Double, douration As Double) As TimeAmparesCurve
        Dim curve As New Hashtable()
        Dim times As New List(Of Double)
        Dim amperes As New List(Of Double)
        Dim timesPoints As New List(Of Double)
        Dim amperesPoints As New List(Of Double)
        ' Axis ranges of the plot: times 0.01 to 10000 and currents 1 to 1e8. Only their decade
        ' counts are used below, through Xstep and Ystep.
        Dim minTime As Double = 10 ^ -2
        Dim maxTime As Double = 10 ^ 4
        Dim minCurr As Double = 1
        Dim maxCurr As Double = 10 ^ 8
        'adding points 
        times.Add(minTime)
        ' Points are added in ascending time order, and the vertical step uses two entries with
        ' the same time, douration. The loop below keys its branch on whether the first time
        ' exceeds the last.
        amperes.Add(scMultiblier * Ib)
        times.Add(douration)
        amperes.Add(scMultiblier * Ib)
        times.Add(douration)
        amperes.Add(Ib)
        times.Add(10)
        amperes.Add(Ib)

        ' Fixed plot frame. The same four values appear in
        ' getSupplyBackUpProtectionTimeAmperesCurve and checkDesctiminationByCurveObs. Coordinates
        ' from different builders can only be compared while all three sets of values match.
        Dim y_orig As Double = 100
        Dim x_orig As Double = 450
        Dim height As Double = 150
        Dim width As Double = 900

        ' Xstep = ceil(log10(1e4) - log10(1e-2)) = ceil(4 + 2) = 6 decades. Ystep = ceil(8 - 0) =
        ' 8 decades. These are the 6 and 8 hard-coded in checkDesctiminationByCurveObs.
        Dim Xstep As Double = Math.Abs(Math.Ceiling(Math.Log10(maxTime) - Math.Log10(minTime)))
        Dim Ystep As Double = Math.Abs(Math.Ceiling(Math.Log10(maxCurr) - Math.Log10(minCurr)))
        Dim tempTimes1 As New List(Of Double)
        Dim tempAmperes1 As New List(Of Double)

        ' Copies points into tempTimes1/tempAmperes1 in ascending time order, walking backwards
        ' when the first time is larger than the last. Here the first time is 0.01 and the last is
        ' 10, so the forward branch runs.
        For ser As Integer = 0 To times.Count - 1
            'times
            If times(0) > times(times.Count - 1) Then
                ' Time coordinate = 550 - 75*log10(t*100), so a longer time gives a smaller
                ' coordinate. Example: t=0.01 gives 550, t=1 gives 400, t=10000 gives 100. Inside
                ' the axis range the value is positive, so Math.Abs leaves it unchanged.
                Dim TPoint1 As Double = Math.Abs(y_orig + x_orig - ((x_orig / (Xstep)) * Math.Log10((times(times.Count - 1 - ser)) * 100)))
                tempTimes1.Add(times(times.Count - 1 - ser))
                timesPoints.Add(TPoint1)
                'Amperes
                Dim AmpPoint1 As Double = Math.Abs(height + width / (Ystep) * Math.Log10((amperes(amperes.Count - 1 - ser)) * 100))
                tempAmperes1.Add(amperes(amperes.Count - 1 - ser))
                amperesPoints.Add(AmpPoint1)
            Else
                ' Forward branch; it uses the same time formula as above, applied to index ser.
                Dim TPoint2 As Double = Math.Abs(y_orig + x_orig - ((x_orig / (Xstep)) * Math.Log10((times(ser)) * 100)))
                tempTimes1.Add(times(ser))
                timesPoints.Add(TPoint2)
                'Amperes
                Dim AmpPoint2 As Double = Math.Abs(height + width / (Ystep) * Math.Log10((amperes(ser)) * 100))
                tempAmperes1.Add(amperes(ser))
                amperesPoints.Add(AmpPoint2)
            End If
        Next
        ' The reordered lists replace the originals, so "times"/"amperes" share index order with
        ' "timesPoints"/"amperesPoints".
        times = tempTimes1
        amperes = tempAmperes1
        ' These keys are the ones checkDesctiminationByCurveObs and getAmperesAtTime read.
        curve.Add("amperes", amperes)
        curve.Add("times", times)

        curve.Add("amperesPoints", amperesPoints)
        curve.Add("timesPoints", timesPoints)
        curve.Add("type", "motor")
    End Function
    ''' <summary>
    ''' Returns a tabulated time-current curve for a backup device chosen by its name in Device,
    ''' with currents given as multiples of the rated current Inn. Only the two breaker names build
    ''' a table. The fuse names, "None" and any unknown name return Nothing. A returned table also
    ''' carries plot coordinates in ascending time order and type "simple".
    ''' </summary>
    Friend Function getSupplyBackUpProtectionTimeAmperesCurve(supply As supply, Device As String, Inn As Double) As Hashtable
        Dim curve As New Hashtable()
        Dim IsMccb As Boolean = False
        ' First breaker table, listed from the longest time (10000) down to the shortest (0.1).
        ' Example: Inn=20 runs from 26 A at 10000 to 600 A at 0.1. The repeated 6.25*Inn entry
        ' forms a vertical drop from 3.5 to 0.25.
        If Device = "ABB S700-E HPMCB" Then
            curve.Add("amperes", New ArrayList)
            curve.Add("times", New ArrayList)
            curve("amperes").add(1.3 * Inn)
            curve("times").add(10000)
            curve("amperes").add(1.3 * Inn)
            curve("times").add(9000)
            curve("amperes").add(1.31 * Inn)
            curve("times").add(7200)
            curve("amperes").add(1.32 * Inn)
            curve("times").add(4800)
            curve("amperes").add(1.33 * Inn)
            curve("times").add(2400)
            curve("amperes").add(1.35 * Inn)
            curve("times").add(1200)
            curve("amperes").add(1.5 * Inn)
            curve("times").add(240)
            curve("amperes").add(1.6 * Inn)
            curve("times").add(120)
            curve("amperes").add(2 * Inn)
            curve("times").add(40)
            curve("amperes").add(2.3 * Inn)
            curve("times").add(20)
            curve("amperes").add((3 * Inn))
            curve("times").add(10)
            curve("amperes").add((5 * Inn))
            curve("times").add(5)
            curve("amperes").add((6.25 * Inn))
            curve("times").add(3.5)
            curve("amperes").add((6.25 * Inn))
            curve("times").add(0.25)
            curve("amperes").add((30 * Inn))
            curve("times").add(0.1)
        ElseIf Device = "GE S90 HPMCB" Then
            curve.Add("amperes", New ArrayList)
            curve.Add("times", New ArrayList)
            curve("amperes").add(1.25 * Inn)
            curve("times").add(10000)
            curve("amperes").add(1.25 * Inn)
            curve("times").add(5000)
            curve("amperes").add(1.3 * Inn)
            curve("times").add(1000)
            curve("amperes").add(1.7 * Inn)
            curve("times").add(100)
            curve("amperes").add(2 * Inn)
            curve("times").add(30)
            curve("amperes").add((3 * Inn))
            curve("times").add(7)
            curve("amperes").add((4 * Inn))
            curve("times").add(3)
            curve("amperes").add((5 * Inn))
            curve("times").add(2)
            curve("amperes").add((6.25 * Inn))
            curve("times").add(1.3)
            curve("amperes").add((6.25 * Inn))
            curve("times").add(0.3)
            curve("amperes").add((50 * Inn))
            curve("times").add(0.3)
        ElseIf Device = "Fuse BS 88" Then
            ' Fuse and "None" devices return Nothing here, so callers of this function must handle
            ' a missing curve.
            curve = Nothing
            getSupplyBackUpProtectionTimeAmperesCurve = curve
            Exit Function
        ElseIf Device = "Fuse BS 1361" Then
            curve = Nothing
            getSupplyBackUpProtectionTimeAmperesCurve = curve
            Exit Function
        ElseIf Device = "None" Then
            curve = Nothing
            getSupplyBackUpProtectionTimeAmperesCurve = curve
            Exit Function
        Else
            curve = Nothing
            getSupplyBackUpProtectionTimeAmperesCurve = curve
            Exit Function
        End If
        ' Only the two breaker tables reach this point, because every other Device value has
        ' already returned.
        If Device <> "Fuse BS 88" And Device <> "Fuse BS 1361" And IsMccb = False Then
            Dim amperes As New ArrayList
            Dim times As New ArrayList
            Dim minTime As Double = 10 ^ -2
            Dim maxTime As Double = 10 ^ 4
            Dim minCurr As Double = 1
            Dim maxCurr As Double = 10 ^ 8

            Dim y_orig As Double = 100
            Dim x_orig As Double = 450
            Dim height As Double = 150
            Dim width As Double = 900

            ' These are the same 6 and 8 decade counts as in getMotorCurve. Math.Abs is not needed
            ' because both differences are positive.
            Dim Xstep As Double = Math.Ceiling(Math.Log10(maxTime) - Math.Log10(minTime))
            Dim Ystep As Double = Math.Ceiling(Math.Log10(maxCurr) - Math.Log10(minCurr))
            Dim timesPoints As New ArrayList
            Dim amperesPoints As New ArrayList
            'adding points 
            For ser As Integer = 0 To curve("times").Count - 1
                'times
                If curve("times")(0) > curve("times")(curve("times").Count - 1) Then
                    ' Both tables list times in descending order, so this reversed branch runs and
                    ' reads index Count-1-ser. The first output point is the shortest time.
                    ' Example for the first table: t=0.1 maps to 550 - 75*log10(10) = 475.
                    Dim TPoint1 As Double = y_orig + x_orig - ((x_orig / (Xstep)) * Math.Log10((curve("times")(curve("times").Count - 1 - ser)) * 100))
                    times.Add(curve("times")(curve("times").Count - 1 - ser))
                    timesPoints.add(TPoint1)
                    'Amperes
                    Dim AmpPoint1 As Double = height + width / (Ystep) * Math.Log10((curve("amperes")(curve("amperes").Count - 1 - ser)) * 100)
                    amperes.add(curve("amperes")(curve("amperes").Count - 1 - ser))
                    amperesPoints.add(AmpPoint1)
                Else
                    ' Forward branch for a table already in ascending time order.
                    Dim TPoint2 As Double = y_orig + x_orig - ((x_orig / (Xstep)) * Math.Log10((curve("times")(ser)) * 100))
                    times.add(curve("times")(ser))
                    timesPoints.add(TPoint2)
                    'Amperes
                    Dim AmpPoint2 As Double = height + width / (Ystep) * Math.Log10((curve("amperes")(ser)) * 100)
                    amperes.add(curve("amperes")(ser))
                    amperesPoints.add(AmpPoint2)
                End If
            Next
            ' The reordered lists replace the raw ones so that values and plot points share index
            ' order.
            curve("times") = times
            curve("amperes") = amperes
            curve.Add("amperesPoints", amperesPoints)
            curve.Add("timesPoints", timesPoints)

            ' checkDesctiminationByCurveObs treats only a downstream type of "adj" differently, so
            ' "simple" follows the default path there.
            curve.Add("type", "simple")
        End If
        getSupplyBackUpProtectionTimeAmperesCurve = curve
    End Function
    ''' <summary>
    ''' Returns the list from Device.getBreakingCapacities for the given voltage and DC flag.
    ''' setParentsCPD reads items 0 and 1 of such a list as the protection and service kA values.
    ''' </summary>
    Friend Function getBreackingCapacities(Device As DeviceIn, Phase As Integer, voltage As Double, DC As Boolean) As List(Of Double)
        getBreackingCapacities = Device.getBreakingCapacities(voltage, DC)
    End Function
    Friend Function checkDesctiminationEarth(Ief As Double, DeviceUp As DeviceIn, DeviceDown As DeviceIn, ByVal AdjustableUPsec As Double, ByVal AdjustableDOWNsec As Double, ByVal AdjustableUPmA As Double, ByVal AdjustableDOWNmA As Double) As Integer
        Return 1

    End Function
    ''' <summary>
    ''' Returns True when the board's protective device takes longer to trip at the transformer
    ''' inrush current than the inrush lasts. Example: inrush duration 0.1 and trip time 0.5 give
    ''' True, and equal times give False. The acting device is the incomer when useIncomerSC is set,
    ''' otherwise the board's own short-circuit device.
    ''' </summary>
    Friend Function CheckInrush(tr As db) As Boolean
        Dim InrushCurrent As Double = CType(tr, db).getInrushTxCurrent
        Dim InrushDuration As Double = CType(tr, db)._TransformerInrushDuration
        Dim DeviceInActingDevice As Double
        If CType(tr, db).useIncomerSC Then
            ' The incomer path passes a voltage step of 1 with the incomer curve and settings.
            DeviceInActingDevice = getTimeAtFaultByCurve(CType(tr, db).DeviceInIncomerSC, InrushCurrent, 1, CType(tr, db).IncomersTimeAmperesCurve, CType(tr, db)._DeviceSettingsIncomer, False, True, 1, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Inrush, GlobalData.EnumCurvePurpose.CPD_RELAY)
        Else
            ' The element path passes the element's VoltageStepForFaultLevel, TimeAmperesCurve and
            ' DeviceSettings.
            DeviceInActingDevice = getTimeAtFaultByCurve(CType(tr, element).DeviceInSC, InrushCurrent, CType(tr, element).VoltageStepForFaultLevel, CType(tr, element).TimeAmperesCurve, CType(tr, element).DeviceSettings, False, True, 1, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Inrush, GlobalData.EnumCurvePurpose.CPD_RELAY)
        End If
        If DeviceInActingDevice > InrushDuration Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Object-based discrimination check that returns True when discrimination holds. A transformer
    ''' downstream is judged only on whether its inrush current stays below the upstream curve's
    ''' lowest instantaneous point. Every other pair goes through
    ''' Discrimination.CheckDiscrimination, whose result is read below.
    ''' </summary>
    Friend Function checkDesctiminationByCurve(UpstreamCurve As TimeAmparesCurve, DownstreamCurve As TimeAmparesCurve, InUp As Double, InDown As Double, maxIsc As Double, ParallelDevicesUp As Integer, ParallelDevicesDown As Integer) As Boolean
        'Return true if discrimination is ok
        'Return false if not
        If (UpstreamCurve Is Nothing Or DownstreamCurve Is Nothing) Then
            ' A missing curve on either side counts as failed discrimination.
            Return False
        End If
        If DownstreamCurve.IsTx Then
            ' Example: an inrush of 800 against an upstream instantaneous point of 1000 returns
            ' True, while 1000 against 1000 returns False.
            If DownstreamCurve.TxInrushCurrent >= UpstreamCurve.MinInstantenousPoint Then
                Return False
            Else
                Return True
            End If
        Else
            'start for nontx
            If UpstreamCurve.Earth = False AndAlso DownstreamCurve.Earth = False AndAlso UpstreamCurve.IsHV = False AndAlso DownstreamCurve.IsHV = False Then
                ' For low-voltage phase-fault pairs the fault limit is passed through
                ' getSelectivityFaultLimit with 0 as its second argument. Earth or HV pairs keep
                ' maxIsc unchanged.
                maxIsc = getSelectivityFaultLimit(maxIsc, 0)
            End If
            ' Argument order is downstream curve first, then upstream, then the comparison type,
            ' then the fault limit.
            Dim discriRes As Discrimination.DiscriminationResult = Discrimination.CheckDiscrimination(DownstreamCurve, UpstreamCurve, Discrimination.EnumDiscriminationType.TimeCurrent, maxIsc)
            If discriRes Is Nothing Then
                Return False
            ElseIf discriRes.Result = Discrimination.DiscriminationResult.EnumDiscriminationResult.NoDiscrimination Then
                Return False
            ElseIf discriRes.Result = Discrimination.DiscriminationResult.EnumDiscriminationResult.FullDiscrimination Then
                ' Even a full-discrimination result fails if any reported intersection lies at or
                ' below the fault limit. Example: with maxIsc 5000, an intersection at x=4000
                ' returns False, while one at 6000 is ignored.
                If discriRes.IntersectionPointValues IsNot Nothing Then
                    For Each itm As CurvePoint In discriRes.IntersectionPointValues
                        If itm.x <= maxIsc Then
                            Return False
                        End If
                    Next
                End If
                Return True
            Else
                If DownstreamCurve.IsTx Then
                    If DownstreamCurve.TxInrushCurrent >= UpstreamCurve.MinInstantenousPoint Then
                        Return False
                    Else
                        Return True
                    End If
                ElseIf DownstreamCurve.IsMotor Then
                    ' A motor downstream is judged on whether its curve's maximum current stays
                    ' below the upstream curve's maximum. Example: 900 against 1000 returns True,
                    ' and 1000 against 1000 returns False.
                    If DownstreamCurve.MaxCurrent >= UpstreamCurve.MaxCurrent Then
                        Return False
                    Else
                        Return True
                    End If
                Else
                    'DISCRIMINATED unless always fail
                    Return True
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' Hashtable-based check that works on plot coordinates and returns True when discrimination
    ''' holds. It returns False at the first common point of the two polylines within the
    ''' fault-current limit and the sensitivity-time band, storing that point in
    ''' CURVE_commonX/CURVE_commonY. A missing downstream or upstream table, or an empty upstream
    ''' table, counts as discriminated. Both tables must share the plot frame used by the curve
    ''' builders above.
    ''' </summary>
    Friend Function checkDesctiminationByCurveObs(UpstreamCurve As Hashtable, DownstreamCurve As Hashtable, InUp As Double, InDown As Double, maxIsc As Double) As Boolean
        'Return true if discrimination is ok
        'Return false if not

        If DownstreamCurve Is Nothing Then Return True
        ' retVal stays True unless a failure path sets it to False and returns at once.
        Dim retVal As Boolean = True

        If UpstreamCurve Is Nothing Then
            Return True
        ElseIf UpstreamCurve.Keys.Count = 0 Then
            Return True
        End If

        ' The curve type is read from both tables, but only the downstream value matters. When it
        ' is "adj", the aligned maximum-current point is used as the failure point.
        Dim upStreamType As String = CType(UpstreamCurve("type"), String)
        Dim downstreamtype As String = CType(DownstreamCurve("type"), String)

        '  curve as hashtable containse following items :
        '  "timesPoints" as list of points x
        '  "amperesPoints" as list of points y
        '  "amperes" as list of value for curves as function of y
        '  "times" as list of valuse for curves as function of x
        '  "type" as string 

        CURVE_commonX = 0
        ' Both shared fields are reset before any early return, so a True result always leaves
        ' them at 0.
        CURVE_commonY = 0

        Dim y_orig As Double = 100
        Dim x_orig As Double = 450
        Dim height As Double = 150
        Dim width As Double = 900

        ' These are the decade counts the curve builders compute for times 0.01–10000 and currents
        ' 1–1e8.
        Dim Xstep As Integer = 6
        Dim Ystep As Integer = 8

        ' y is the plot coordinate of the fault limit maxIsc*Default_optionsCalcDiscrSensAmpere,
        ' from the same formula as "amperesPoints". A point with a current coordinate ≤ y lies at
        ' or below that current. Example: maxIsc 10000 with factor 1 gives 150 + 112.5*6 = 825.
        Dim y As Double = height + width / Ystep * Math.Log10(maxIsc * Default_optionsCalcDiscrSensAmpere * 100)
        ' x is the time coordinate of Default_optionsCalcDiscrSensTime. Coordinates fall as time
        ' rises, so the test "time coordinate ≥ x" keeps points at or below that time. Example:
        ' 0.4 gives 550 - 75*log10(40) ≈ 429.8.
        Dim x As Double = y_orig + x_orig - (x_orig / Xstep) * Math.Log10(Default_optionsCalcDiscrSensTime * 100)
        ' xd_0 = 550 is the coordinate of time 0.01 (log10(1) = 0). Together with x it bounds the
        ' time band that counts as a clash.
        Dim xd_0 As Double = y_orig + x_orig - (x_orig / Xstep) * Math.Log10(1)

        Dim UpstreamTimesPoints As List(Of Double) = toDoubleList(UpstreamCurve("timesPoints"))
        Dim UpstreamcurrentPoints As List(Of Double) = toDoubleList(UpstreamCurve("amperesPoints"))
        Dim DownstreamTimesPoints As List(Of Double) = toDoubleList(DownstreamCurve("timesPoints"))
        Dim DownstreamcurrentPoints As List(Of Double) = toDoubleList(DownstreamCurve("amperesPoints"))

        Dim ll As Integer = CInt(CType(UpstreamCurve("amperesPoints"), Object).Count)
        Dim currentMinDown As Double
        Dim timesMinDown As Double
        Dim currentMaxDown As Double
        Dim timesMaxDown As Double
        ' Picks whichever end of the downstream polyline has the lower current coordinate,
        ' whatever the list direction. The min/max pairs hold the current and time coordinates of
        ' the two ends.
        If DownstreamcurrentPoints(0) < DownstreamcurrentPoints(DownstreamcurrentPoints.Count - 1) Then
            currentMinDown = DownstreamcurrentPoints(0)
            timesMinDown = DownstreamTimesPoints(0)
            currentMaxDown = DownstreamcurrentPoints(DownstreamcurrentPoints.Count - 1)
            timesMaxDown = DownstreamTimesPoints(DownstreamTimesPoints.Count - 1)
        Else
            currentMinDown = DownstreamcurrentPoints(DownstreamcurrentPoints.Count - 1)
            timesMinDown = DownstreamTimesPoints(DownstreamTimesPoints.Count - 1)
            currentMaxDown = DownstreamcurrentPoints(0)
            timesMaxDown = DownstreamTimesPoints(0)
        End If
        Dim currentMinUp As Double
        Dim timesMinUp As Double
        Dim currentMaxUp As Double
        Dim timesMaxUp As Double
        ' The same end selection is applied to the upstream polyline.
        If UpstreamcurrentPoints(0) < UpstreamcurrentPoints(UpstreamcurrentPoints.Count - 1) Then
            currentMinUp = UpstreamcurrentPoints(0)
            timesMinUp = UpstreamTimesPoints(0)
            currentMaxUp = UpstreamcurrentPoints(UpstreamcurrentPoints.Count - 1)
            timesMaxUp = UpstreamTimesPoints(UpstreamTimesPoints.Count - 1)
        Else
            currentMinUp = UpstreamcurrentPoints(UpstreamcurrentPoints.Count - 1)
            timesMinUp = UpstreamTimesPoints(UpstreamTimesPoints.Count - 1)
            currentMaxUp = UpstreamcurrentPoints(0)
            timesMaxUp = UpstreamTimesPoints(0)
        End If

        ' Brings both maximum-current ends to the smaller of their two time coordinates by
        ' interpolating the other curve there. getAmperesAtTime reads the downstream table when
        ' passed "Up" and the upstream table when passed "Down".
        If (timesMaxDown > timesMaxUp) Then
            currentMaxDown = getAmperesAtTime(UpstreamCurve, DownstreamCurve, timesMaxUp, "Up")
            timesMaxDown = timesMaxUp
        Else
            currentMaxUp = getAmperesAtTime(UpstreamCurve, DownstreamCurve, timesMaxDown, "Down")
            timesMaxUp = timesMaxDown
        End If

        ' At that shared time, a downstream current coordinate at or beyond the upstream one means
        ' the curves overlap. If it is also within the fault limit y, the point is recorded and
        ' the check fails.
        If (currentMaxDown >= currentMaxUp And currentMaxDown <= y) Then
            CURVE_commonX = currentMaxDown
            CURVE_commonY = timesMaxDown

            retVal = False
            Return retVal
        End If

        ' Compares every upstream segment (xl-1, xl) with every downstream segment (xz-1, xz) in
        ' plot coordinates and stops at the first shared point that falls inside the limits.
        For xl = 1 To UpstreamTimesPoints.Count - 1
            Dim currentP_U_Point As Double = UpstreamcurrentPoints(xl - 1)
            Dim timeP_U_Point As Double = UpstreamTimesPoints(xl - 1)
            Dim currentP_U As Double = UpstreamcurrentPoints(xl)
            Dim timeP_U As Double = UpstreamTimesPoints(xl)
            'searching all points for the downstream curve
            Dim currentCount As Integer = 0
            For xz = 1 To DownstreamTimesPoints.Count - 1
                Dim currentP_D_Point As Double = DownstreamcurrentPoints(xz - 1)
                Dim timeP_D_Point As Double = DownstreamTimesPoints(xz - 1)
                Dim currentP_D As Double = DownstreamcurrentPoints(xz)
                Dim timeP_D As Double = DownstreamTimesPoints(xz)

                ' currentCount adds 1 for each inner downstream segment whose start current
                ' coordinate exceeds the upstream segment's start. It adds 2 when the last
                ' downstream segment lies entirely to the right of the upstream segment. Example:
                ' 4 downstream points give 1 + 1 + 2 = 4 = Count, so the whole downstream curve
                ' lies at higher current and the check fails at the test after the intersection.
                If xz < DownstreamTimesPoints.Count - 1 And currentP_U_Point < currentP_D_Point Then
                    currentCount += 1
                ElseIf xz = DownstreamTimesPoints.Count - 1 And (currentP_U < currentP_D And currentP_U_Point < currentP_D_Point) Then
                    'last point
                    currentCount += 2
                End If
                Dim currentIntersection As Double = 0
                Dim timeIntersection As Double = 0
                Dim timeratioD As Double = 0
                Dim timefunctionD As Double = 0

                ' Writes the downstream segment as time = timeratioD*current + timefunctionD.
                ' Vertical and horizontal segments keep a ratio of 0 and are handled as special
                ' cases below. Example: (400,500) to (500,450) gives a ratio of -0.5 and a
                ' function of 700.
                If currentP_D <> currentP_D_Point AndAlso timeP_D_Point <> timeP_D Then
                    If currentP_D_Point > currentP_D Or timeP_D_Point > timeP_D Then
                        timeratioD = (timeP_D_Point - timeP_D) / (currentP_D_Point - currentP_D)
                        timefunctionD = timeP_D_Point - timeratioD * currentP_D_Point
                    Else
                        timeratioD = (timeP_D - timeP_D_Point) / (currentP_D - currentP_D_Point)
                        timefunctionD = timeP_D_Point - timeratioD * currentP_D_Point
                    End If
                End If

                Dim timeratioU As Double = 0
                Dim timefunctionU As Double = 0
                ' Writes the upstream segment as a line in the same way, through its start point.
                If currentP_U_Point <> currentP_U AndAlso timeP_U_Point <> timeP_U Then
                    If currentP_U_Point > currentP_U Or timeP_U_Point > timeP_U Then
                        timeratioU = (timeP_U_Point - timeP_U) / (currentP_U_Point - currentP_U)
                        timefunctionU = timeP_U_Point - timeratioU * currentP_U_Point
                    Else
                        timeratioU = (timeP_U - timeP_U_Point) / (currentP_U - currentP_U_Point)
                        timefunctionU = timeP_U_Point - timeratioU * currentP_U_Point
                    End If
                End If
                'if both lines vertical or horizontal
                If timeratioD = 0 And timeratioU = 0 Then
                    ' Both segments are axis-aligned. Two vertical segments at the same current
                    ' with overlapping time ranges share a stretch. A vertical and a horizontal
                    ' segment meet at (vertical current, horizontal time), which the range test
                    ' below checks. Two horizontal segments at the same time with overlapping
                    ' current ranges share a stretch.
                    If currentP_U_Point = currentP_U Then
                        If currentP_D_Point = currentP_D Then
                            If currentP_D_Point = currentP_U_Point AndAlso ((timeP_D <= timeP_U_Point And timeP_D >= timeP_U) Or (timeP_D_Point >= timeP_U And timeP_D_Point <= timeP_U_Point) Or ((timeP_U <= timeP_D_Point And timeP_U >= timeP_D) Or (timeP_U_Point >= timeP_D And timeP_U_Point <= timeP_D_Point))) Then
                                ' A shared vertical stretch fails at the downstream start point if
                                ' that point is inside the limits. Otherwise it falls back to the
                                ' aligned maximum ends when the downstream end reaches the
                                ' upstream one and is inside the limits, or when the downstream
                                ' type is "adj".
                                If currentP_D_Point <= y AndAlso timeP_D_Point <= xd_0 AndAlso timeP_D_Point >= x Then
                                    CURVE_commonX = currentP_D_Point
                                    CURVE_commonY = timeP_D_Point
                                    retVal = False
                                    Return retVal
                                ElseIf currentMaxDown >= currentMaxUp And (currentMaxDown <= y And timesMaxDown <= xd_0 And timesMaxDown >= x Or downstreamtype = "adj") Then
                                    CURVE_commonX = currentMaxDown
                                    CURVE_commonY = timesMaxDown
                                    retVal = False
                                    Return retVal
                                End If
                            End If
                        ElseIf timeP_D_Point = timeP_D Then
                            ' An upstream vertical segment against a downstream horizontal one
                            ' gives a candidate crossing, which the range test below checks.
                            currentIntersection = currentP_U_Point
                            timeIntersection = timeP_D_Point
                        End If
                    ElseIf timeP_U_Point = timeP_U Then
                        If currentP_D_Point = currentP_D Then
                            ' An upstream horizontal segment against a downstream vertical one
                            ' gives a candidate crossing at the downstream current and the
                            ' upstream time.
                            currentIntersection = currentP_D_Point
                            timeIntersection = timeP_U_Point
                        ElseIf timeP_D_Point = timeP_U_Point Then
                            ' A shared horizontal stretch fails at the downstream start point when
                            ' that point is inside the limits and the two current ranges overlap
                            ' in either direction.
                            If currentP_D_Point <= y AndAlso timeP_D_Point <= xd_0 AndAlso timeP_D_Point >= x AndAlso ((currentP_D <= currentP_U_Point And currentP_D >= currentP_U) Or (currentP_D_Point >= currentP_U And currentP_D_Point <= currentP_U_Point) Or ((currentP_U <= currentP_D_Point And currentP_U >= currentP_D) Or (currentP_U_Point >= currentP_D And currentP_U_Point <= currentP_D_Point))) Then
                                CURVE_commonX = currentP_D_Point
                                CURVE_commonY = timeP_D_Point
                                retVal = False
                                Return retVal
                            ElseIf currentMaxDown >= currentMaxUp And (currentMaxDown <= y And timesMaxDown <= xd_0 And timesMaxDown >= x Or downstreamtype = "adj") Then
                                CURVE_commonX = currentMaxDown
                                CURVE_commonY = timesMaxDown
                                retVal = False
                                Return retVal
                            End If
                        End If
                    End If
                ElseIf timeratioD > 0 And timeratioU = 0 Then
                    ' The downstream segment rises while the upstream one is axis-aligned. The
                    ' crossing is placed at the upstream vertical current, or at the upstream
                    ' horizontal time, and solved on the downstream line.
                    If currentP_U_Point = currentP_U Then
                        currentIntersection = currentP_U_Point
                        timeIntersection = timeratioD * currentIntersection + timefunctionD
                    ElseIf timeP_U_Point = timeP_U Then
                        timeIntersection = timeP_U_Point
                        currentIntersection = (timeIntersection - timefunctionD) / timeratioD
                    End If
                ElseIf timeratioD = 0 And timeratioU > 0 Then
                    ' The mirror case: the upstream segment rises while the downstream one is
                    ' axis-aligned.
                    If currentP_D_Point = currentP_D Then
                        currentIntersection = currentP_D_Point
                        timeIntersection = timeratioU * currentIntersection + timefunctionU
                    ElseIf timeP_D_Point = timeP_D Then
                        timeIntersection = timeP_D_Point
                        currentIntersection = (timeIntersection - timefunctionU) / timeratioU
                    End If
                Else
                    'normal common points check
                    If timeratioD = timeratioU And timefunctionD = timefunctionU Then
                        ' The two lines coincide. The downstream end with the larger current
                        ' coordinate becomes the candidate common point, using the same limit test
                        ' and "adj" fallback as above.
                        Dim commonCurrent As Double
                        Dim commonTime As Double
                        If currentP_D_Point > currentP_D Then
                            commonCurrent = currentP_D_Point
                            commonTime = timeP_D_Point
                        Else
                            commonCurrent = currentP_D
                            commonTime = timeP_D
                        End If
                        If commonCurrent <= y AndAlso commonTime <= xd_0 AndAlso commonTime >= x Then
                            CURVE_commonX = commonCurrent
                            CURVE_commonY = commonTime
                            retVal = False
                            Return retVal
                        ElseIf currentMaxDown >= currentMaxUp And (currentMaxDown <= y And timesMaxDown <= xd_0 And timesMaxDown >= x Or downstreamtype = "adj") Then
                            CURVE_commonX = currentMaxDown
                            CURVE_commonY = timesMaxDown
                            retVal = False
                            Return retVal
                        End If
                    End If
                    ' Solves timeratioD*c + timefunctionD = timeratioU*c + timefunctionU for c.
                    ' Example: D(-0.5, 700) and U(-1, 900) give c = 200/0.5 = 400 and t = 500.
                    ' Equal ratios with different functions give an infinite c in double
                    ' arithmetic, which then fails the range test below.
                    currentIntersection = (timefunctionU - timefunctionD) / (timeratioD - timeratioU)
                    timeIntersection = timeratioD * currentIntersection + timefunctionD
                End If
                ' The crossing counts only if it lies within the coordinate ranges of both
                ' segments. The range direction follows the downstream segment, from start to end
                ' when it descends and from end to start otherwise.
                Dim insideLine As Boolean = False
                If currentP_D_Point > currentP_D Or timeP_D_Point > timeP_D Then
                    If currentIntersection <= currentP_D_Point And currentIntersection >= currentP_D And (timeIntersection <= timeP_D_Point And timeIntersection >= timeP_D) And (currentIntersection <= currentP_U_Point And currentIntersection >= currentP_U And (timeIntersection <= timeP_U_Point And timeIntersection >= timeP_U)) Then
                        insideLine = True
                    End If
                ElseIf currentIntersection >= currentP_D_Point And currentIntersection <= currentP_D And (timeIntersection >= timeP_D_Point And timeIntersection <= timeP_D) And (currentIntersection >= currentP_U_Point And currentIntersection <= currentP_U And (timeIntersection >= timeP_U_Point And timeIntersection <= timeP_U)) Then
                    insideLine = True
                End If

                If insideLine Then
                    ' A crossing inside the fault limit and the time band fails the check at that
                    ' point. Outside them, the aligned-maximum fallback applies, recording the
                    ' maximum end for "adj" curves and the crossing itself for the others.
                    If currentIntersection <= y AndAlso timeIntersection <= xd_0 AndAlso timeIntersection >= x Then
                        CURVE_commonX = currentIntersection
                        CURVE_commonY = timeIntersection
                        retVal = False
                        Return retVal
                    ElseIf currentMaxDown >= currentMaxUp And (currentMaxDown <= y And timesMaxDown <= xd_0 And timesMaxDown >= x Or downstreamtype = "adj") Then
                        If (downstreamtype = "adj") Then
                            CURVE_commonX = currentMaxDown
                            CURVE_commonY = timesMaxDown
                        Else
                            CURVE_commonX = currentIntersection
                            CURVE_commonY = timeIntersection
                        End If
                        retVal = False
                        Return retVal
                    End If
                End If
                ' Every downstream segment lies at higher current than this upstream segment's
                ' start (see the currentCount rule above), so the check fails at the aligned
                ' maximum end.
                If currentCount = DownstreamTimesPoints.Count Then
                    CURVE_commonX = currentMaxDown
                    CURVE_commonY = timesMaxDown
                    retVal = False
                    Return retVal
                End If

            Next
        Next
        ' No shared point was found. retVal is still True at this point, so both branches return
        ' True.
        If currentMinDown < currentMinUp And currentMaxDown < currentMaxUp Then
            Return True
        Else
            Return retVal
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing or an existing List(Of Double) as the same instance. Any other enumerable,
    ''' such as an ArrayList from the supply builder, is copied item by item through CDbl, which
    ''' throws on a non-numeric item.
    ''' </summary>
    Private Function toDoubleList(value As Object) As List(Of Double)
        If value Is Nothing OrElse TypeOf value Is List(Of Double) Then Return CType(value, List(Of Double))
        Dim result As New List(Of Double)
        For Each itm As Object In CType(value, IEnumerable)
            result.Add(CDbl(itm))
        Next
        Return result
    End Function

    ''' <summary>
    ''' Interpolates the current coordinate at time coordinate timePoint on one curve. "Down" reads
    ''' UpstreamCurve and any other value reads DownstreamCurve. It uses the first segment whose
    ''' time range holds timePoint, and a vertical segment returns its current. Example: segment
    ''' (400,500) to (500,450) with timePoint 475 gives ratio -0.5, function 700 and current
    ''' (475-700)/-0.5 = 450.
    ''' </summary>
    Private Function getAmperesAtTime(UpstreamCurve As Hashtable, DownstreamCurve As Hashtable, timePoint As Double, UpOrDown As String) As Double
        Dim xl As Integer = 0

        If UpOrDown = "Down" Then
            Dim DownstreamTimesPoints As List(Of Double) = toDoubleList(UpstreamCurve("timesPoints"))
            Dim DowncurrentPoints As List(Of Double) = toDoubleList(UpstreamCurve("amperesPoints"))

            ' The branch follows the list direction, so the containment test works whether times
            ' are stored ascending or descending.
            If DownstreamTimesPoints(0) < DownstreamTimesPoints(DownstreamTimesPoints.Count - 1) Then

                For xl = 1 To DownstreamTimesPoints.Count - 1
                    If DownstreamTimesPoints(xl - 1) <= timePoint And DownstreamTimesPoints(xl) >= timePoint Then
                        Dim timeratio As Double = 0
                        If DowncurrentPoints(xl) <> DowncurrentPoints(xl - 1) Then
                            timeratio = (DownstreamTimesPoints(xl) - DownstreamTimesPoints(xl - 1)) / (DowncurrentPoints(xl) - DowncurrentPoints(xl - 1))
                            Dim timefunction As Double = DownstreamTimesPoints(xl) - timeratio * DowncurrentPoints(xl)

                            getAmperesAtTime = (timePoint - timefunction) / timeratio
                            Exit Function
                        Else
                            getAmperesAtTime = DowncurrentPoints(xl - 1)
                            Exit Function
                        End If

                    End If
                Next
                ' timePoint lies outside every segment, so the current at the last point is
                ' returned, which is the end with the largest time coordinate.
                getAmperesAtTime = DowncurrentPoints(DownstreamTimesPoints.Count - 1)

            Else
                For xl = 1 To DownstreamTimesPoints.Count - 1
                    If DownstreamTimesPoints(xl - 1) >= timePoint And DownstreamTimesPoints(xl) <= timePoint Then
                        Dim timeratio As Double = 0
                        If DowncurrentPoints(xl) <> DowncurrentPoints(xl - 1) Then
                            timeratio = (DownstreamTimesPoints(xl) - DownstreamTimesPoints(xl - 1)) / (DowncurrentPoints(xl) - DowncurrentPoints(xl - 1))
                            Dim timefunction As Double = DownstreamTimesPoints(xl) - timeratio * DowncurrentPoints(xl)
                            getAmperesAtTime = (timePoint - timefunction) / timeratio
                            Exit Function
                        Else
                            getAmperesAtTime = DowncurrentPoints(xl - 1)
                            Exit Function
                        End If
                    End If
                Next
                ' Descending list: index 0 is the end with the largest time coordinate, so it is
                ' the fallback, matching the ascending case.
                getAmperesAtTime = DowncurrentPoints(0)
            End If
        Else
            ' Same interpolation as above, applied to the downstream table.
            Dim DownstreamTimesPoints As List(Of Double) = toDoubleList(DownstreamCurve("timesPoints"))
            Dim DowncurrentPoints As List(Of Double) = toDoubleList(DownstreamCurve("amperesPoints"))

            If DownstreamTimesPoints(0) < DownstreamTimesPoints(DownstreamTimesPoints.Count - 1) Then

                For xl = 1 To DownstreamTimesPoints.Count - 1
                    If DownstreamTimesPoints(xl - 1) <= timePoint And DownstreamTimesPoints(xl) >= timePoint Then
                        Dim timeratio As Double = 0
                        If DowncurrentPoints(xl) <> DowncurrentPoints(xl - 1) Then
                            timeratio = (DownstreamTimesPoints(xl) - DownstreamTimesPoints(xl - 1)) / (DowncurrentPoints(xl) - DowncurrentPoints(xl - 1))
                            Dim timefunction As Double = DownstreamTimesPoints(xl) - timeratio * DowncurrentPoints(xl)
                            getAmperesAtTime = (timePoint - timefunction) / timeratio
                            Exit Function
                        Else
                            getAmperesAtTime = DowncurrentPoints(xl - 1)
                            Exit Function
                        End If
                    End If
                Next
                ' Fallback for an ascending downstream list is its last point.
                getAmperesAtTime = DowncurrentPoints(DownstreamTimesPoints.Count - 1)

            Else
                For xl = 1 To DownstreamTimesPoints.Count - 1
                    If DownstreamTimesPoints(xl - 1) >= timePoint And DownstreamTimesPoints(xl) <= timePoint Then
                        Dim timeratio As Double = 0
                        If DowncurrentPoints(xl) <> DowncurrentPoints(xl - 1) Then
                            timeratio = (DownstreamTimesPoints(xl) - DownstreamTimesPoints(xl - 1)) / (DowncurrentPoints(xl) - DowncurrentPoints(xl - 1))
                            Dim timefunction As Double = DownstreamTimesPoints(xl) - timeratio * DowncurrentPoints(xl)
                            getAmperesAtTime = (timePoint - timefunction) / timeratio
                            Exit Function
                        Else
                            getAmperesAtTime = DowncurrentPoints(xl - 1)
                            Exit Function
                        End If
                    End If
                Next
                ' Fallback for a descending downstream list is its first point.
                getAmperesAtTime = DowncurrentPoints(0)

            End If
        End If

    End Function

    Friend Function CreateCurveObs(DeviceIn As DeviceIn, Settings As Hashtable, Optional MultForMCB As Double = 1) As Hashtable
        Return Nothing
    End Function

    Friend Function ResetDeviceSettings(devicein As DeviceIn, pdSettings As Hashtable)
    End Function

    ''' <summary>
    ''' Energy-based selectivity between DownStream's device and the nearest effective upstream
    ''' protective device, found by walking the tree. Both I²t values come from getLetThrough in 10³
    ''' A²s. The result Hashtable holds RESULT, COMMENT, COMMENT_REPORT, COMMENT_REPORT_SIMPLE,
    ''' Tables and ReportMissingTable. Nothing means the check does not apply: an RCD on either
    ''' side, a generic non-fuse device, no upstream device, DNO selectivity off for supplies, or
    ''' missing let-through data.
    ''' </summary>
    Friend Function energyDiscrimination(upStream As Tree.TreeNode, DownStream As element, doBetweenBreakers As Boolean, useMaxIsc As Boolean, IncomerUpstream As Boolean, warnMissingTables As Boolean, Optional LocalIncomerCheck As Boolean = False) As Hashtable

        If upStream Is Nothing Then Return Nothing
        Dim MultiplierForInn As Double = 1
        Dim DSreportedMissingCurve As Boolean = False
        Dim i2t_up As Double = 0
        Dim i2t_down As Double = 0
        Dim blnLetThroughAccepted As Boolean = False
        Dim blnTimeAtPhaseFaultAccepted As Boolean = False
        Dim RetList As New Hashtable
        Dim Comment As String = ""
        Dim BlockCauseForNoResultsByGeneric As Boolean = False
        Dim systemNotOK As String = "N/A"
        Dim Manufact As String = ""
        Dim Manufact1 As String = ""
        Dim UsedBetweenBreakersTable As Boolean = True

        ' Residual-current devices downstream get no energy result.
        If DownStream._DeviceInSCTmp.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD Then Return Nothing

        Dim UpStreamDeviceInTcc As TimeAmparesCurve = Nothing
        Dim UpStreamDeviceInSettings As List(Of DeviceIn.DeviceSettingContainer) = Nothing
        Dim UpStreamDeviceIn As DeviceIn = Nothing

        ' The caller's useMaxIsc is replaced: it becomes True when either global
        ' energy-selectivity Imax flag is set.
        useMaxIsc = If(GlobalData.EnergySelectivity_Imax_Start OrElse GlobalData.EnergySelectivity_Imax_End, True, False)
        Dim maxIscAtDevice As Double
        Dim commentReport As String

        ' Local incomer check: the element is its own upstream, so its own short-circuit device,
        ' curve and settings are used.
        If LocalIncomerCheck AndAlso upStream Is DownStream Then
            UpStreamDeviceIn = CType(upStream, element).DeviceInSC
            UpStreamDeviceInTcc = CType(upStream, element).TimeAmperesCurve
            UpStreamDeviceInSettings = CType(upStream, element).DeviceSettings
        ElseIf IncomerUpstream AndAlso TypeOf upStream Is db Then
            ' Without an incomer there is no incomer-to-CPD pair to check.
            If CType(upStream, db).useIncomerSC = False Then Return Nothing
            Dim compUp As db = CType(upStream, db)
            ' The incomer is the downstream device here, so the board's own CPD is the one above it,
            ' as in db.getIncomerUpstreamDevice.
            If compUp.useCPD Then
                UpStreamDeviceIn = compUp.DeviceInSC
                UpStreamDeviceInTcc = CType(compUp, element).TimeAmperesCurve
                UpStreamDeviceInSettings = CType(compUp, element).DeviceSettings
            Else
                'NO USE CPD FOR Common Point
                Dim ParentNode As Tree.TreeNode = compUp.Parent
                ' Falls back to ActualParent when the tree Parent is Nothing.
                If ParentNode Is Nothing AndAlso compUp.ActualParent IsNot Nothing Then
                    ParentNode = compUp.ActualParent
                End If
                ' Climbs load nodes, cast as boards. The first board with an incomer supplies the
                ' upstream device, otherwise the first board with a CPD, and boards with neither
                ' are passed over. A board whose DC flag differs from DownStream's ends the check
                ' with Nothing. A supply ends the climb and contributes its EAC protection only
                ' when that protection is enabled.
                While ParentNode IsNot Nothing
                    If ParentNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.load Then
                        Dim Comp0 As db = CType(ParentNode, db)
                        If CType(Comp0, element).DC <> DownStream.DC Then Return Nothing
                        If Comp0.useIncomerSC Then
                            upStream = Comp0
                            UpStreamDeviceIn = Comp0.DeviceInIncomerSC
                            UpStreamDeviceInTcc = Comp0.IncomersTimeAmperesCurve
                            UpStreamDeviceInSettings = Comp0.DeviceSettingsIncomer
                            Exit While
                        ElseIf Comp0.useCPD Then
                            upStream = Comp0
                            UpStreamDeviceIn = CType(Comp0, element).DeviceInSC
                            UpStreamDeviceInTcc = CType(Comp0, element).TimeAmperesCurve
                            UpStreamDeviceInSettings = CType(Comp0, element).DeviceSettings
                            Exit While
                        Else
                            ParentNode = ParentNode.Parent
                        End If
                    ElseIf ParentNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                        Dim supp As supply = CType(ParentNode, supply)
                        If supp.UseEACProtection Then
                            upStream = supp
                            UpStreamDeviceIn = supp.EACProtectionDeviceIn
                            UpStreamDeviceInTcc = supp.BackUpTimeAmperesCurve
                            UpStreamDeviceInSettings = supp.EACdeviceSettings
                        Else
                            Exit While
                        End If
                        Exit While
                    End If
                End While
            End If

        ElseIf upStream.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
            'upstream protection is EACProtection
            Dim supp As supply = CType(upStream, supply)
            ' For a supply upstream only the device is taken here. Its curve and settings are read
            ' directly from the supply further down.
            If supp.UseEACProtection Then
                UpStreamDeviceIn = supp.EACProtectionDeviceIn
            End If
        Else
            'all downstream for zsl
            Dim upStreamDb As db = CType(upStream, db)
            UpStreamDeviceIn = Nothing
            While upStreamDb IsNot Nothing AndAlso CType(upStreamDb, element).DC = DownStream.DC
                If upStreamDb.useIncomerSC Then
                    UpStreamDeviceIn = upStreamDb.DeviceInIncomerSC
                    UpStreamDeviceInTcc = upStreamDb.IncomersTimeAmperesCurve
                    UpStreamDeviceInSettings = upStreamDb.DeviceSettingsIncomer
                    Exit While
                ElseIf upStreamDb.useCPD Then
                    UpStreamDeviceIn = CType(upStreamDb, element).DeviceInSC
                    UpStreamDeviceInTcc = CType(upStreamDb, element).TimeAmperesCurve
                    UpStreamDeviceInSettings = CType(upStreamDb, element).DeviceSettings
                    Exit While
                ElseIf TypeOf CType(upStreamDb, Tree.TreeNode).Parent Is db Then
                    upStreamDb = CType(CType(upStreamDb, Tree.TreeNode).Parent, db)
                    upStream = upStreamDb
                    If upStreamDb.IsTransformer Then
                        MultiplierForInn = CType(upStreamDb, element).VoltsPhase / DownStream.VoltsPhase
                    End If
                ElseIf TypeOf CType(upStreamDb, Tree.TreeNode).Parent Is supply Then
                    Dim nupStream As supply = TryCast(CType(upStreamDb, Tree.TreeNode).Parent, supply)
                    upStream = nupStream
                    If nupStream.UseEACProtection Then
                        UpStreamDeviceIn = nupStream.EACProtectionDeviceIn
                        UpStreamDeviceInTcc = nupStream.BackUpTimeAmperesCurve
                        UpStreamDeviceInSettings = nupStream.EACdeviceSettings
                        Exit While
                    Else
                        Exit While
                    End If
                Else
                    Exit While
                End If
            End While
            ' No protective device was found before the climb ended.
            If UpStreamDeviceIn Is Nothing Then
                Return Nothing
            End If
        End If

        If upStream.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
            ' Upstream checks against a supply are skipped unless DNO selectivity is enabled
            ' globally.
            If GlobalData.DNOSelectivity = False Then
                Return Nothing
            End If
        End If
        ' Manufacturer names are compared later to decide whether a missing selectivity table
        ' should be reported.
        Manufact = DownStream._DeviceInSCTmp.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
        ' A generic device that is not a fuse, on either side, suppresses the result at the
        ' BlockCauseForNoResultsByGeneric test.
        If DownStream._DeviceInSCTmp.IsGeneric And CType(DownStream._DeviceInSCTmp, DeviceIn).DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse Then
            BlockCauseForNoResultsByGeneric = True
        End If
        Dim TestPrearcByCurrentdb
        Dim TestPrearcByCurrentSupply

        If UpStreamDeviceIn Is Nothing Then Return Nothing

        Dim volts_step As Double
        ' The voltage step between the two devices is passed to getLetThrough for the upstream
        ' energy only. The downstream side always uses 1.
        volts_step = DownStream.getVoltStep(upStream)

        If upStream.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.load Then
            Dim UpStreamDb As db = CType(upStream, db)
            If UpStreamDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD Then Return Nothing
            Manufact1 = UpStreamDeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
            If UpStreamDeviceIn.IsGeneric And UpStreamDeviceIn.DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse Then
                BlockCauseForNoResultsByGeneric = True
            End If
        ElseIf upStream.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
            Dim supp As supply = CType(upStream, supply)
            If supp.UseEACProtection Then
                If supp.EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD Then Return Nothing
                If supp.EACProtectionDeviceIn.DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse AndAlso supp.EACProtectionDeviceIn.IsGeneric Then
                    BlockCauseForNoResultsByGeneric = True
                End If
            End If
        End If
        If BlockCauseForNoResultsByGeneric Then Return Nothing
        ' Fault current selection: the non-limited starting-point maximum, then the end maximum,
        ' otherwise the minimum. The chosen value is then passed through getSelectivityFaultLimit.
        If GlobalData.EnergySelectivity_Imax_Start Then
            maxIscAtDevice = DownStream.NonLimitedIscMaxStartingPoint
        ElseIf GlobalData.EnergySelectivity_Imax_End Then
            maxIscAtDevice = DownStream.maxIsc
        Else
            maxIscAtDevice = DownStream.minIsc
        End If
        maxIscAtDevice = getSelectivityFaultLimit(maxIscAtDevice, DownStream.NonLimitedIscMaxStartingPoint)
        If upStream.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
            Dim UpSupply1 As supply = TryCast(upStream, supply)

            If UpSupply1.UseEACProtection Then
                Manufact1 = UpSupply1.EACProtectionDeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name
                If UpSupply1.EACProtectionDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then

                    ' An upstream fuse on the supply uses its pre-arcing energy (preArc True).
                    ' Results are divided by 1000 and rounded to 2 places, e.g. 125000 A²s becomes
                    ' 125.
                    blnLetThroughAccepted = True

                    i2t_up = myRound(getLetThrough(UpSupply1.EACProtectionDeviceIn, maxIscAtDevice, volts_step, 0.1, UpSupply1.ParallelProtection, blnLetThroughAccepted, False, {UpSupply1.BackUpTimeAmperesCurve, UpSupply1.EACdeviceSettings, UpSupply1}) / 1000, 2)
                ElseIf doBetweenBreakers AndAlso DownStream._DeviceInSCTmp.DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse Then
                    i2t_up = myRound(getLetThrough(UpSupply1.EACProtectionDeviceIn, maxIscAtDevice, volts_step, 0.1, UpSupply1.ParallelProtection, False, False, {UpSupply1.BackUpTimeAmperesCurve, UpSupply1.EACdeviceSettings, UpSupply1}) / 1000, 2)
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        Else
            'Upstream device is a DB
            Dim UpStreamDB As db = CType(upStream, db)
            ' Across a transformer the fault current seen upstream is scaled down. Example: 6000 A
            ' with a multiplier of 3 gives 2000 A.
            Dim maxIscAtDeviceUp As Double = maxIscAtDevice
            If MultiplierForInn <> 1 Then
                maxIscAtDeviceUp = maxIscAtDeviceUp / MultiplierForInn
            End If
            If UpStreamDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse And Not TestPrearcByCurrentdb Then
                blnLetThroughAccepted = True
                If UpStreamDeviceInTcc IsNot Nothing AndAlso UpStreamDB.ActiveSupply IsNot Nothing Then
                    i2t_up = myRound(getLetThrough(UpStreamDeviceIn, maxIscAtDeviceUp, volts_step, 0.1, CType(UpStreamDB, element)._ParallelProtection, blnLetThroughAccepted, False, {UpStreamDeviceInTcc, UpStreamDeviceInSettings, UpStreamDB.ActiveSupply}) / 1000, 2)
                Else
                    ' Exit Function here returns Nothing, because the Hashtable result has not
                    ' been assigned.
                    Exit Function
                End If
            Else
                ' AndAlso binds tighter than OrElse, so this reads (between breakers and neither
                ' side a fuse) or (either side a fuse).
                If doBetweenBreakers AndAlso DownStream._DeviceInSCTmp.DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse AndAlso UpStreamDeviceIn.DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse _
                    OrElse (DownStream._DeviceInSCTmp.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse OrElse UpStreamDeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse) Then
                    If getExistLetThrough(UpStreamDeviceIn) AndAlso UpStreamDeviceInTcc IsNot Nothing AndAlso UpStreamDB.ActiveSupply IsNot Nothing Then
                        i2t_up = myRound(getLetThrough(UpStreamDeviceIn, maxIscAtDeviceUp, volts_step, 0.1, CType(UpStreamDB, element)._ParallelProtection, False, False, {UpStreamDeviceInTcc, UpStreamDeviceInSettings, UpStreamDB.ActiveSupply}) / 1000, 2)
                    Else
                        Exit Function
                    End If
                End If
            End If

        End If

        ' A downstream fuse uses its total let-through energy at a voltage step of 1, and the fuse
        ' flag selects the fuse wording of the messages.
        If DownStream._DeviceInSCTmp.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse And Not TestPrearcByCurrentSupply Then
            blnTimeAtPhaseFaultAccepted = True
            i2t_down = myRound(getLetThrough(DownStream._DeviceInSCTmp, maxIscAtDevice, 1, DownStream.timeAtPhaseFault, DownStream.ParallelProtection, False, False) / 1000, 2)
        Else
            If getExistLetThrough(DownStream._DeviceInSCTmp) Then
                ' A breaker downstream is recalculated at the chosen fault current for max-Isc
                ' studies and for the incomer self-check. Otherwise its stored PDLetThrough is
                ' used.
                If useMaxIsc OrElse TestPrearcByCurrentSupply Then
                    i2t_down = myRound(getLetThrough(DownStream._DeviceInSCTmp, maxIscAtDevice, 1, DownStream.timeAtPhaseFault, DownStream._ParallelProtection, False, False) / 1000, 2)
                ElseIf IncomerUpstream AndAlso upStream Is DownStream Then
                    'and incomer selectivity search
                    i2t_down = myRound(getLetThrough(DownStream._DeviceInSCTmp, maxIscAtDevice, 1, DownStream.timeAtPhaseFault, DownStream._ParallelProtection, False, False) / 1000, 2)
                Else
                    i2t_down = DownStream.PDLetThrough 'in kA
                End If
            Else
                Return Nothing
            End If
        End If

        ' The upstream energy is multiplied by the board's parallel-switch count when a CPD or
        ' incomer is used, otherwise by the board's MultiplierForInn. A downstream board applies
        ' its own parallel-switch count.
        If TypeOf upStream Is db Then
            Dim updb As db = CType(upStream, db)
            If updb.useCPD OrElse (IncomerUpstream AndAlso updb.useIncomerSC) Then
                i2t_up = i2t_up * updb.ParallelSwitchesCountForSelectivity
            Else
                i2t_up = i2t_up * CType(upStream, db).MultiplierForInn
            End If
        End If
        If TypeOf DownStream Is db Then
            i2t_down = i2t_down * CType(DownStream, db).ParallelSwitchesCountForSelectivity
        End If
        ' The check fails when both energies are positive and the downstream energy is larger.
        ' Equal energies also fail when both fuse flags are set. Example: 120 against 100 fails,
        ' and 100 against 100 fails only when both sides are fuses.
        If i2t_up > 0 AndAlso i2t_down > 0 AndAlso (i2t_down > i2t_up OrElse (i2t_down >= i2t_up AndAlso blnLetThroughAccepted <> False AndAlso blnTimeAtPhaseFaultAccepted <> False)) Then
            RetList.Add("RESULT", False)

            ' The message set follows which sides are fuses. GoTo FillRetList skips the
            ' missing-table branch. COMMENT holds a localized text, while COMMENT_REPORT and
            ' COMMENT_REPORT_SIMPLE hold English texts.
            If blnLetThroughAccepted Then
                If blnTimeAtPhaseFaultAccepted Then
                    Comment = "Η επιλεκτιμή λειτουργία των μέσων προστασίας δεν επιτυγχάνεται" & vbNewLine &
                        "Downstream Let-through energy ≥ Upstream Fuse pre-arcing energy" &
                        " ( " & i2t_down & " x 10³ A²s ≥ " & i2t_up & " x 10³ A²s )"

                    commentReport = "Energy-based selectivity error: Downstream Let-through energy ≥ Upstream Fuse pre-arcing energy" & vbNewLine &
                        "( " & i2t_down & " x 10³ A²s ≥ " & i2t_up & " x 10³ A²s )"
                    systemNotOK = "Fail - Downstream Let-through energy ≥ Upstream Fuse pre-arcing energy" &
                    " (" & i2t_down & " x 10³ A²s ≥ " & i2t_up & " x 10³ A²s)"
                    GoTo FillRetList
                End If
            End If
            If blnLetThroughAccepted AndAlso (Not blnTimeAtPhaseFaultAccepted) Then

                Comment = "Η επιλεκτιμή λειτουργία των μέσων προστασίας δεν επιτυγχάνεται" & vbNewLine &
                    "Downstream Let-through energy > Upstream Fuse pre-arcing energy" &
                    " ( " & i2t_down & " x 10³ A²s > " & i2t_up & " x 10³ A²s )"

                commentReport = "Energy-based selectivity error: Downstream Let-through energy > Upstream Fuse pre-arcing energy" & vbNewLine &
                    "( " & i2t_down & " x 10³ A²s > " & i2t_up & " x 10³ A²s )"
                systemNotOK = "Fail - Downstream Let-through energy > Upstream Fuse pre-arcing energy" &
                    " (" & i2t_down & " x 10³ A²s > " & i2t_up & " x 10³ A²s)"
                GoTo FillRetList
            End If
            If doBetweenBreakers OrElse blnTimeAtPhaseFaultAccepted Then
                Comment = "Η επιλεκτιμή λειτουργία των μέσων προστασίας δεν επιτυγχάνεται" & vbNewLine &
                    "Downstream Let-through energy > Upstream Let-through energy" &
                    " ( " & i2t_down & " x 10³ A²s > " & i2t_up & " x 10³ A²s )"

                commentReport = "Energy-based selectivity error: Downstream Let-through energy > Upstream Let-through energy" & vbNewLine &
                    "( " & i2t_down & " x 10³ A²s > " & i2t_up & " x 10³ A²s )"
                systemNotOK = "Fail - Downstream Let-through energy > Upstream Let-through energy" &
                    " (" & i2t_down & " x 10³ A²s > " & i2t_up & " x 10³ A²s)"
                GoTo FillRetList
            End If
            ' A failure with no fuse or breaker-pair wording is reported as missing tables only
            ' when both manufacturers match and warnMissingTables is set. RESULT stays False, and
            ' the other cases return Nothing.
            If Not TestPrearcByCurrentdb AndAlso Not TestPrearcByCurrentSupply AndAlso Manufact1 = Manufact AndAlso warnMissingTables Then
                commentReport = "Selectivity tables are not available between Downstream and Upstream devices. Please consult the device manufacturer for achieving Total Selectivity"
                systemNotOK = "N/A - Selectivity tables are not available"
                UsedBetweenBreakersTable = False
                DSreportedMissingCurve = True
            Else
                Return Nothing
            End If
        Else
            'selectivity OK
            RetList.Add("RESULT", True)
            ' The success branch mirrors the failure branch's message selection with "<" wording
            ' and leaves COMMENT empty.
            If blnLetThroughAccepted AndAlso blnTimeAtPhaseFaultAccepted <> False Then
                commentReport = "Downstream Let-through energy < Upstream Fuse pre-arcing energy" & vbNewLine &
                "( " & i2t_down & " x 10³ A²s < " & i2t_up & " x 10³ A²s )"
                systemNotOK = "OK - Downstream Let-through energy < Upstream Fuse pre-arcing energy" &
                    " (" & i2t_down & " x 10³ A²s < " & i2t_up & " x 10³ A²s)"
            ElseIf blnLetThroughAccepted AndAlso (Not blnTimeAtPhaseFaultAccepted) Then

                commentReport = "Downstream Let-through energy < Upstream Fuse pre-arcing energy" & vbNewLine &
                                "( " & i2t_down & " x 10³ A²s < " & i2t_up & " x 10³ A²s )"
                systemNotOK = "OK - Downstream Let-through energy < Upstream Fuse pre-arcing energy" &
                    " (" & i2t_down & " x 10³ A²s < " & i2t_up & " x 10³ A²s)"
            ElseIf doBetweenBreakers OrElse blnTimeAtPhaseFaultAccepted Then
                commentReport = "Downstream Let-through energy < Upstream Let-through energy" & vbNewLine &
                "( " & i2t_down & " x 10³ A²s < " & i2t_up & " x 10³ A²s )"
                systemNotOK = "OK - Downstream Let-through energy < Upstream Let-through energy" &
                    " (" & i2t_down & " x 10³ A²s < " & i2t_up & " x 10³ A²s)"
            ElseIf Not TestPrearcByCurrentdb AndAlso Not TestPrearcByCurrentSupply AndAlso Manufact1 = Manufact AndAlso warnMissingTables Then
                commentReport = "Selectivity tables are not available between Downstream and Upstream devices. Please consult the device manufacturer for achieving Total Selectivity"
                systemNotOK = "N/A - Selectivity tables are not available"
                UsedBetweenBreakersTable = False
                DSreportedMissingCurve = True
            Else
                Return Nothing
            End If
        End If

' Every path that reaches this label adds the same five keys after RESULT.
FillRetList:
        RetList.Add("COMMENT", Comment)
        RetList.Add("COMMENT_REPORT", commentReport)
        RetList.Add("COMMENT_REPORT_SIMPLE", systemNotOK)
        RetList.Add("Tables", UsedBetweenBreakersTable)
        RetList.Add("ReportMissingTable", DSreportedMissingCurve)
        Return RetList

    End Function

    ''' <summary>
    ''' Fuses always count as having let-through data. Other devices need at least two let-through
    ''' points, which is enough for one interpolation segment.
    ''' </summary>
    Friend Function getExistLetThrough(Device As DeviceIn) As Boolean
        If Device.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
            Return True
        Else
            If Device.LetThroughPoints.Count > 1 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Let-through energy in A²s at Isc. A fuse uses its first let-through point. A device with no
    ''' points uses time × Isc², with the time taken from its curve when calcTimeAtPhaseFaultNeeded
    ''' is given. Otherwise the points are interpolated log-log at Isc/volts_step and clamped to
    ''' their end values. Parallel devices multiply the result by the count squared, except in the
    ''' no-points branch.
    ''' </summary>
    Friend Function getLetThrough(device As DeviceIn, Isc As Double, volts_step As Double, timeAtPhaseFault As Double, parallelprotection As Integer, preArc As Boolean, forCableSize As Boolean, Optional calcTimeAtPhaseFaultNeeded As Object() = Nothing) As Double

        'called for down and up streams 
        'preArc: pre-arcing energy is taken from the let-through points
        forCableSize = False
        Dim MultipPP As Double = 1
        ' A count ≤ 0 is treated as 1. Example: 2 parallel devices multiply the energy by 4.
        If parallelprotection <= 0 Then
            parallelprotection = 1
        ElseIf parallelprotection > 1 Then
            MultipPP = parallelprotection ^ 2
        End If

        Dim i2t_pd_1 As Double = 0
        Dim slope As Double = 0
        Dim interceptat0 As Double = 0
        Dim segmentX1 As Double = 0
        Dim segmentX2 As Double = 0
        Dim interceptat1 As Double = 0
        Dim PDInterceptAtMaxIcc As Double = 0
        Dim x1 As Double = 0
        Dim x2 As Double = 0
        Dim y1 As Double = 0
        Dim y2 As Double = 0
        ' A non-positive voltage step becomes 1, keeping the division and the squaring defined.
        If volts_step <= 0 Then volts_step = 1
        Try
            Dim i As Integer = 0
            If device.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                ' Returns on the first item, so only the first let-through point of a fuse
                ' matters. preArc takes the smaller of x and y, otherwise the larger, then
                ' multiplies by n² and volts_step². A fuse with no points falls through to the
                ' general path.
                For Each itm As CurvePoint In device.LetThroughPoints
                    If preArc Then
                        Return Math.Min(itm.x, itm.y) * MultipPP * volts_step * volts_step ' in A2s
                    Else
                        Return Math.Max(itm.x, itm.y) * MultipPP * volts_step * volts_step ' in A2s
                    End If
                Next
            End If
            ' Converts the fault current to the device's own voltage side. Example: 4000 A with a
            ' step of 2 gives 2000 A.
            Dim refIsc As Double = Isc / volts_step
            Dim ll As Integer = device.LetThroughPoints.Count
            ' With no let-through points, energy = time × Isc². Example: 0.02 × 5000² = 500000
            ' A²s. The optional array holds the curve at index 0, the settings at index 1, and at
            ' index 2 an object whose voltage multiplier is read late-bound.
            If ll = 0 Then
                If calcTimeAtPhaseFaultNeeded IsNot Nothing Then
                    timeAtPhaseFault = getTimeAtFaultByCurve(device, Isc, volts_step, DirectCast(calcTimeAtPhaseFaultNeeded(0), TimeAmparesCurve), DirectCast(calcTimeAtPhaseFaultNeeded(1), List(Of DeviceIn.DeviceSettingContainer)), False, True, calcTimeAtPhaseFaultNeeded(2).GetHVtoLVVoltageMultipier, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc,
                                                                  GlobalData.EnumCurvePurpose.CPD_RELAY)
                End If

                Return timeAtPhaseFault * Isc * Isc ' in A2s
            Else
                Dim l2 As Double
                ' A current below both end points falls back to the smaller of the time-based
                ' energy and the lower end energy. Example: 0.01 × 1000² = 10000 against an end y
                ' of 8000 gives 8000, before the parallel multiplier.
                If device.DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse AndAlso ll > 1 AndAlso refIsc < device.LetThroughPoints(0).x AndAlso refIsc < device.LetThroughPoints(ll - 1).x Then
                    'calculates from time only
                    If calcTimeAtPhaseFaultNeeded IsNot Nothing Then
                        timeAtPhaseFault = getTimeAtFaultByCurve(device, Isc, volts_step, DirectCast(calcTimeAtPhaseFaultNeeded(0), TimeAmparesCurve), DirectCast(calcTimeAtPhaseFaultNeeded(1), List(Of DeviceIn.DeviceSettingContainer)), False, True, calcTimeAtPhaseFaultNeeded(2).GetHVtoLVVoltageMultipier, Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc,
                                                                     GlobalData.EnumCurvePurpose.CPD_RELAY)
                    End If
                    Dim imin As Double = timeAtPhaseFault * Isc * Isc * MultipPP
                    l2 = Math.Min(device.LetThroughPoints(0).y, device.LetThroughPoints(ll - 1).y) * MultipPP
                    Return Math.Min(imin, l2)
                End If
                ' Clamps to the end values (in either list direction), then finds the segment that
                ' holds refIsc, or uses the last segment.
                For i = 1 To ll - 1
                    Dim x2_2 As Double = 0

                    x2_2 = device.LetThroughPoints(i).x

                    If device.LetThroughPoints(0).x <= device.LetThroughPoints(ll - 1).x Then

                        x1 = device.LetThroughPoints(0).x
                        x2 = device.LetThroughPoints(ll - 1).x
                        y1 = device.LetThroughPoints(0).y
                        y2 = device.LetThroughPoints(ll - 1).y
                        If refIsc <= x1 Then
                            Return y1 * MultipPP
                        ElseIf refIsc >= x2 Then
                            Return y2 * MultipPP
                        End If
                        If x2_2 > refIsc OrElse i = ll - 1 Then
                            interceptat1 = device.LetThroughPoints(i - 1).y
                            PDInterceptAtMaxIcc = device.LetThroughPoints(i).y
                            segmentX1 = device.LetThroughPoints(i - 1).x
                            segmentX2 = device.LetThroughPoints(i).x
                            Exit For
                        End If
                    Else
                        x1 = device.LetThroughPoints(ll - 1).x
                        x2 = device.LetThroughPoints(0).x
                        y1 = device.LetThroughPoints(ll - 1).y
                        y2 = device.LetThroughPoints(0).y
                        If refIsc <= x1 Then
                            Return y1 * MultipPP
                        ElseIf refIsc >= x2 Then
                            Return y2 * MultipPP
                        End If
                        If (x2_2 <= refIsc) OrElse i = ll - 1 Then
                            interceptat1 = device.LetThroughPoints(i - 1).y
                            PDInterceptAtMaxIcc = device.LetThroughPoints(i).y
                            segmentX1 = device.LetThroughPoints(i - 1).x
                            segmentX2 = device.LetThroughPoints(i).x
                            Exit For
                        End If
                    End If
                Next

                ' Interpolates along a straight line in log10 space. Example: (1000,1e4) to
                ' (10000,1e6) gives slope (6-4)/(4-3) = 2 and intercept 4 - 6 = -2. For refIsc ≈
                ' 3162 that gives 10^(2×3.5 - 2) = 1e5.
                If segmentX2 = segmentX1 Then
                    i2t_pd_1 = interceptat1
                Else
                    slope = (Math.Log10(PDInterceptAtMaxIcc) - Math.Log10(interceptat1)) / (Math.Log10(segmentX2) - Math.Log10(segmentX1))
                    interceptat0 = Math.Log10(interceptat1) - slope * Math.Log10(segmentX1)
                    i2t_pd_1 = 10 ^ (Math.Log10((refIsc)) * slope + interceptat0)
                End If

                ' A non-positive interpolated value falls back to x1, the lower-current end's x
                ' value.
                If i2t_pd_1 > 0 Then
                    Return i2t_pd_1 * MultipPP ' in A2s
                ElseIf x1 > 0 Then

                    Return x1 * MultipPP ' in A2s
                Else
                    Return 0
                End If
            End If
        Catch ex As Exception
            ' Any exception, e.g. an invalid cast of the optional array's items, gives 0.
            ' energyDiscrimination needs both energies above 0 to report a failure.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Same log-log interpolation as getLetThrough, without scaling. It returns the y value at x =
    ''' IntersectionValue and clamps to the end y values outside the point range. With fewer than
    ''' two points the loop never runs and the result is 0.
    ''' </summary>
    Friend Function getIntersectionPointByCurvePoints(curve As List(Of CurvePoint), IntersectionValue As Double) As Double
        Dim i2t_pd_1 As Double = 0
        Dim slope As Double = 0
        Dim interceptat0 As Double = 0
        Dim segmentX1 As Double = 0
        Dim segmentX2 As Double = 0
        Dim interceptat1 As Double = 0
        Dim PDInterceptAtMaxIcc As Double = 0

        Dim x1, x2, y1, y2 As Double
        Dim ll As Integer = curve.Count
        For i = 1 To ll - 1
            Dim x2_2 As Double = 0

            x2_2 = curve(i).x

            If curve(0).x <= curve(ll - 1).x Then

                x1 = curve(0).x
                x2 = curve(ll - 1).x
                y1 = curve(0).y
                y2 = curve(ll - 1).y
                If IntersectionValue <= x1 Then
                    Return y1
                ElseIf IntersectionValue >= x2 Then
                    Return y2
                End If
                ' Uses the first segment whose upper x exceeds the value, or the last segment.
                If x2_2 > IntersectionValue Or i = ll - 1 Then
                    interceptat1 = curve(i - 1).y
                    PDInterceptAtMaxIcc = curve(i).y
                    segmentX1 = curve(i - 1).x
                    segmentX2 = curve(i).x
                    Exit For
                End If
            Else
                x1 = curve(ll - 1).x
                x2 = curve(0).x
                y1 = curve(ll - 1).y
                y2 = curve(0).y
                If IntersectionValue <= x1 Then
                    Return y1
                ElseIf IntersectionValue >= x2 Then
                    Return y2
                End If
                If x2_2 <= IntersectionValue Or i = ll - 1 Then
                    interceptat1 = curve(i - 1).y
                    PDInterceptAtMaxIcc = curve(i).y
                    segmentX1 = curve(i - 1).x
                    segmentX2 = curve(i).x
                    Exit For
                End If
            End If
        Next

        If segmentX2 = segmentX1 Then
            i2t_pd_1 = interceptat1
        Else
            ' Straight line in log10 space through the chosen segment's end points, evaluated at
            ' IntersectionValue.
            slope = (Math.Log10(PDInterceptAtMaxIcc) - Math.Log10(interceptat1)) / (Math.Log10(segmentX2) - Math.Log10(segmentX1))
            interceptat0 = Math.Log10(interceptat1) - slope * Math.Log10(segmentX1)
            i2t_pd_1 = 10 ^ (Math.Log10((IntersectionValue)) * slope + interceptat0)
        End If

        If i2t_pd_1 > 0 Then
            Return i2t_pd_1
        ElseIf x1 > 0 Then
            Return x1
        Else
            Return 0
        End If

    End Function

    Friend Function getLetThroughObs(manuf As String, type As String, famely As String, inn As String, Isc As Double, Optional preArc As Boolean = False) As Double
    End Function

    ''' <summary>
    ''' Copies protection data from the element's parent onto the element. A supply parent gives its
    ''' backup curve and EAC settings, or nothing when it has no backup curve. A board parent gives
    ''' its CPD data, or, when its incomer is used, the incomer's breaking capacities at the
    ''' element's voltage and the incomer curve and settings. Other parent types change nothing. The
    ''' return value is 0 on every path.
    ''' </summary>
    Friend Function setParentsCPD(element As element)
        Dim GenericparentNode As Tree.TreeNode
        Dim supply1parentPdThere As supply
        Dim dbparentPdThere As db = Nothing
        GenericparentNode = CType(element, Tree.TreeNode).Parent
        If GenericparentNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.load Then
            dbparentPdThere = CType(GenericparentNode, db)
        ElseIf GenericparentNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
            supply1parentPdThere = CType(GenericparentNode, supply)
            If supply1parentPdThere.BackUpTimeAmperesCurve Is Nothing Then
                Return 0
            Else
                element.TimeAmperesCurve = supply1parentPdThere.BackUpTimeAmperesCurve
                element._DeviceSettings = supply1parentPdThere.EACdeviceSettings
            End If
        Else
            Return 0
        End If
        ' The supply branch leaves dbparentPdThere as Nothing, so it returns here after copying
        ' the curve and settings.
        If dbparentPdThere Is Nothing Then Return 0

        If Not dbparentPdThere.useIncomerSC Then
            element.protection_KA = CType(dbparentPdThere, element).protection_KA
            element.protectionService_KA = CType(dbparentPdThere, element).protectionService_KA
            element._PDSCId = CType(dbparentPdThere, element)._PDSCId
            element._DeviceSettings = CType(dbparentPdThere, element).DeviceSettings
            element.TimeAmperesCurve = CType(dbparentPdThere, element).TimeAmperesCurve
        Else
            ' Item 0 of the capacity list becomes protection_KA and item 1 becomes
            ' protectionService_KA, so the list must hold at least two items.
            Dim letthrough As List(Of Double) = dbparentPdThere.DeviceInIncomerSC.getBreakingCapacities(getVolts(element, element.type, False), element.DC)
            element.protection_KA = letthrough(0)
            element.protectionService_KA = letthrough(1)
            element._PDSCId = CType(dbparentPdThere, element)._PDSCIncomerId
            element._DeviceSettings = dbparentPdThere.DeviceSettingsIncomer
            element.TimeAmperesCurve = dbparentPdThere.IncomersTimeAmperesCurve
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Trip time of a residual-current device at earth-fault current Ief. The curve comes from
    ''' HasRCDCurve for the given settings and is interpolated log-log by
    ''' getIntersectionPointByCurvePoints, then rounded to 4 decimals. The result is 0 when
    ''' HasRCDCurve returns Nothing.
    ''' </summary>
    Public Function getRCDTime(rcd As DeviceIn, Ief As Double, _settings As List(Of DeviceIn.DeviceSettingContainer)) As Double
        Dim tempCurve As List(Of ElectricalOMCommon.CurvePoint) = rcd.HasRCDCurve(_settings)
        If tempCurve IsNot Nothing Then
            Return Math.Round(getIntersectionPointByCurvePoints(tempCurve, Ief), 4)
        End If
        Return 0
    End Function
End Module
