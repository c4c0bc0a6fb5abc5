''' <summary>
''' Works out protective-device behaviour from stored curve points whose x is a current and whose y
''' is a time or a limited current, reading each value by straight-line interpolation between two
''' neighbouring points on log–log axes. getTimeAtFaultByCurve and getCurrentOfCurveAtTime read
''' time–current curves stored in either order, and getMaxZsofDeviceByCurve divides a voltage by the
''' current found at a disconnection time. getLimitedFault walks a node up the tree toward its
''' supply, calls getLimitCurrent for each current-limiting device and keeps the lowest result.
''' RMStoPeak and PeakToRMS, through getK_FromRX, convert between RMS and peak values for those
''' steps.
''' </summary>
Public Module Electrical2OMeditionPDFunctions
    Public _PotectiveDeviceSelector As New pdselector2
    Dim trimer(1) As Char
    Dim Spacetrimer(1) As Char
    Friend CURVE_commonX As Double = 0.0
    Friend CURVE_commonY As Double = 0.0

    ''' <summary>
    ''' Chooses how getTimeAtFaultByCurve reads a curve: Inrush and SequenceMin use the minimum
    ''' curve when it has points, Calc may switch to the mean curve, and SequenceMax and SequenceMin
    ''' interpolate instead of taking the flat shortest-time answer for currents at or beyond the
    ''' high-current end.
    ''' </summary>
    Public Enum TimeAtFaultByCurveStudyType
        Calc = 0
        Inrush = 1
        SequenceMax = 2
        SequenceMin = 3
    End Enum
    ''' <summary>
    ''' Returns the largest loop impedance the device allows, as the voltage (after division by
    ''' volts_step) divided by the current the curve needs to operate within time. In IsASNZS3000
    ''' mode it tries the current from getASNZSIa first, then the mean curve, and otherwise falls
    ''' back to the maximum curve.
    ''' </summary>
    Public Function getMaxZsofDeviceByCurve(ByVal time As Double, ByVal volts As Double, ByVal volts_step As Double, ByVal Curve As TimeAmparesCurve, ByVal Device As DeviceIn, ByVal settings As List(Of DeviceIn.DeviceSettingContainer)) As Double
        Dim currentPoint = 0.0
        Dim icmax As Double
        ' A zero or negative step is treated as 1, so volts is used as given.
        If volts_step <= 0.0 Then volts_step = 1
        volts = volts / volts_step
        If GlobalData.IsASNZS3000 Then
            Dim useMeanCurve = GlobalData.UseMeanCurve(GlobalData.EnumCurvePurpose.Disconnection)
            Dim isMCB = Device IsNot Nothing AndAlso (Device.DeviceFamelyType = DeviceType.EnumDeviceInType.MCB OrElse Device.DeviceFamelyType = DeviceType.EnumDeviceInType.RCBO)
            If Device IsNot Nothing Then
                ' AndAlso binds tighter than OrElse, so this path is taken either when
                ' ASNZSZsFromTable8_1 is set, for any device, or when the mean curve is in use for
                ' a generic MCB or RCBO.
                If GlobalData.ASNZSZsFromTable8_1 OrElse useMeanCurve AndAlso isMCB AndAlso Device.IsGeneric Then

                    ' Fuses flagged IsFuse3036 are not passed to getASNZSIa as fuses.
                    Dim isFuse = Device.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse AndAlso Not Device.IsFuse3036
                    Dim asnz_ia = ASNZS_Functions.getASNZSIa(isMCB, isFuse, Device.MCBCurveType, Device.Rating, time)
                    ' A non-positive current from getASNZSIa means no value applies, so the curves
                    ' are tried next. Example: 230 V and 115 A give 2 ohms.
                    If asnz_ia > 0 Then
                        Return volts / asnz_ia
                    End If
                End If
            End If
            ' The mean curve is tried only in IsASNZS3000 mode and when the Disconnection purpose
            ' asks for it; a missing curve skips straight to the fallbacks below.
            Dim MeanCurvePoints = If(Not useMeanCurve OrElse Curve Is Nothing, Nothing, Curve.getMeanCurve())
            If MeanCurvePoints IsNot Nothing Then
                Dim _ia = getCurrentOfCurveAtTime(MeanCurvePoints, time)
                ' Zero, negative, infinite or NaN currents from the interpolation are rejected
                ' here (NaN fails the > test), leaving the maximum curve to decide.
                If _ia > 0.0 AndAlso Not Double.IsInfinity(_ia) Then
                    Return volts / _ia
                End If
            End If
        End If
        If Curve Is Nothing Then
            Return currentPoint
        End If
        Dim CurveMax = Curve.MaxCurve
        If CurveMax Is Nothing Then
            Return 0.0
        End If
        ' Fallback on the maximum curve: for example 230 V with 1150 A read at the given time
        ' gives 0.2 ohm. A non-positive quotient returns 0.0, while a NaN from the interpolation
        ' fails that test and is returned as it is.
        icmax = getCurrentOfCurveAtTime(CurveMax, time)
        currentPoint = volts / icmax
        If currentPoint <= 0.0 Then
            Return 0.0
        End If
        Return currentPoint

    End Function
    ''' <summary>
    ''' Returns the current at which a time–current curve (x current, y time) reaches the given
    ''' time. It finds the first point, moving from short to long times, whose time is at least the
    ''' requested one, pairs it with its shorter-time neighbour and solves the log–log line through
    ''' them for x. Lists with fewer than two points, and times longer than every checked point,
    ''' leave all four coordinates at zero and return 0.
    ''' </summary>
    Friend Function getCurrentOfCurveAtTime(ByVal CurveMax As List(Of CurvePoint), ByVal time As Double) As Double
        Dim a As Double = 0.0, b As Double = 0.0, x1 As Double = 0.0, x2 As Double = 0.0, y1 As Double = 0.0, y2 As Double = 0.0, Indexer As Integer = 0
        Try
            Dim CurvePointsCount = CurveMax.Count()
            Dim start As Integer = 1
            Dim finish As Integer = CurvePointsCount
            Dim increm As Integer = 1
            Dim multip As Integer = -1
            ' The walk always goes from shorter to longer times, and multip picks the neighbour on
            ' the shorter-time side. In reversed order it starts one short of the end, so its first
            ' neighbour is the last point.
            If CurvePointsCount > 1 AndAlso CurveMax(0).y > CurveMax(CurvePointsCount - 1).y Then
                start = CurvePointsCount - 2
                finish = 1
                increm = -1
                multip = 1
            End If
            ' With Count 0 or 1 the default bounds give an empty loop; in reversed order the loop
            ' covers indexes Count-2 down to 0.
            For Indexer = start To finish - 1 Step increm
                Dim CurrentValAtTime As Double = 0.0
                CurrentValAtTime = CurveMax.ElementAt(Indexer).y

                ' The first point whose time is not shorter than the requested time closes the
                ' segment; a time below the shortest point is extrapolated along the first
                ' segment.
                If time <= CurrentValAtTime Then

                    y1 = CurveMax.ElementAt(Indexer + multip).y
                    y2 = CurveMax.ElementAt(Indexer).y
                    x1 = CurveMax.ElementAt(Indexer + multip).x
                    x2 = CurveMax.ElementAt(Indexer).x
                    Exit For

                End If
                Continue For
            Next

            ' A segment with the same current at both ends has no slope to solve, so that current
            ' is returned directly; the no-match case lands here too and returns 0.
            If x2 = x1 Then
                Return x1
            End If
            ' Worked example: points (100 A, 10 s) and (1000 A, 0.1 s) at 1 s give a = -2 and b =
            ' 5, so the current is 10^((0 - 5) / -2), about 316 A.
            a = (Math.Log10(y2) - Math.Log10(y1)) / (Math.Log10(x2) - Math.Log10(x1))
            b = Math.Log10(y1) - a * Math.Log10(x1)
            Return 10 ^ ((Math.Log10(time) - b) / a)
        Catch ex As Exception
            Return Double.NaN
        End Try


    End Function


    Friend Function checkDiscriminationFromTables(ByVal upstream As ElectricalOMCommon.Tree.TreeNode, ByVal downstream As ElectricalOMCommon.Tree.TreeNode)

    End Function


    ''' <summary>
    ''' Peak factor from the R/X ratio, 1.02 + 0.98·e^(−3R/X): R = 0 gives 2.0, and R/X = 0.1 gives
    ''' about 1.746. The factor falls toward 1.02 as R/X grows.
    ''' </summary>
    Public Function getK_FromRX(ByVal R As Double, ByVal X As Double) As Double
        ' With X = 0 the ratio is unbounded, so the limiting value 1.02 is returned instead of
        ' dividing by zero.
        If X = 0.0 Then
            Return 1.02
        Else
            Return 1.02 + 0.98 * Math.E ^ (-3 * (R / X))
        End If
    End Function
    ''' <summary>
    ''' Stepped version of the same factor: the first band whose upper bound is not below R/X sets
    ''' K, bounds being inclusive. For example R/X = 0.12 gives 1.6, a ratio of 0 or less gives 2.0
    ''' and anything above 1.0 gives 1.125.
    ''' </summary>
    Public Function getK_FromRX_OBS2(ByVal R As Double, ByVal X As Double) As Double

        If X = 0.0 Then
            Return 1.02
        End If
        Dim RdivdX As Double = R / X
        Dim K = 0.0
        If RdivdX <= 0.0001 Then
            K = 2.0
        ElseIf RdivdX <= 0.05 Then
            K = 1.9
        ElseIf RdivdX <= 0.1 Then
            K = 1.7
        ElseIf RdivdX <= 0.15 Then
            K = 1.6
        ElseIf RdivdX <= 0.2 Then
            K = 1.575
        ElseIf RdivdX <= 0.2 Then
            K = 1.575
        ElseIf RdivdX <= 0.25 Then
            K = 1.45
        ElseIf RdivdX <= 0.3 Then
            K = 1.4
        ElseIf RdivdX <= 0.35 Then
            K = 1.35
        ElseIf RdivdX <= 0.4 Then
            K = 1.3
        ElseIf RdivdX <= 0.45 Then
            K = 1.25
        ElseIf RdivdX <= 0.5 Then
            K = 1.215
        ElseIf RdivdX <= 0.55 Then
            K = 1.19
        ElseIf RdivdX <= 0.6 Then
            K = 1.18
        ElseIf RdivdX <= 0.65 Then
            K = 1.17
        ElseIf RdivdX <= 0.7 Then
            K = 1.165
        ElseIf RdivdX <= 0.75 Then
            K = 1.16
        ElseIf RdivdX <= 0.8 Then
            K = 1.15
        ElseIf RdivdX <= 0.9 Then
            K = 1.14
        ElseIf RdivdX <= 1.0 Then
            K = 1.13
        Else
            K = 1.125
        End If
        Return K
    End Function
    ''' <summary>
    ''' Peak from RMS: DC uses a fixed 1.8, AC multiplies by K·√2. Example: 10 kA with R/X = 0.1
    ''' gives about 10 × 1.746 × 1.414, roughly 24.7 kA.
    ''' </summary>
    Public Function RMStoPeak(ByVal rms As Double, ByVal R As Double, ByVal X As Double, ByVal DC As Boolean) As Double
        If DC Then
            Return rms * 1.8
        Else
            Dim K = getK_FromRX(R, X)
            Return rms * (K * Math.Sqrt(2))
        End If

    End Function
    ''' <summary>
    ''' Inverse of RMStoPeak for the same R, X and DC flag, so converting there and back returns the
    ''' starting value.
    ''' </summary>
    Public Function PeakToRMS(ByVal peak As Double, ByVal R As Double, ByVal X As Double, ByVal DC As Boolean) As Double
        If DC Then
            Return peak / 1.8
        Else
            Dim K = getK_FromRX(R, X)
            Return peak / (K * Math.Sqrt(2))
        End If
    End Function
    ''' <summary>
    ''' Picks the first band whose threshold the peak does not exceed and applies that band's offset
    ''' and divisor; for example a 6000 A peak falls in the first band and gives 4000 A.
    ''' </summary>
    Public Function PeakToRMS_OBS(ByVal peak As Double) As Double
        Dim XriousRMS = peak
        If XriousRMS <= 9000.0 Then Return XriousRMS / 1.5
        If XriousRMS <= 17000.0 Then Return 4000 + (XriousRMS - 4000.0) / 1.7
        If XriousRMS <= 40000.0 Then Return 6352.941176470588 + (XriousRMS - 6352.941176470588) / 2.0
        If XriousRMS <= 105000.0 Then Return 11352.941176470587 + (XriousRMS - 11352.941176470587) / 2.1
        Return 25638.65546218487 + (XriousRMS - 25638.65546218487) / 2.2
    End Function
    ''' <summary>
    ''' Returns the current a device lets through for prospective current Isc, read off its
    ''' current-limiting points (x prospective, y limited peak) by log–log interpolation, as a peak
    ''' or, with ConvertToRms, as RMS. Isc is scaled down by volt_step for the lookup and the result
    ''' scaled back. found_limit is set only when a bracketing segment is found; out-of-range and
    ''' failing cases return the unlimited value.
    ''' </summary>
    Public Function getLimitCurrent(ByVal Device As DeviceIn, ByVal Isc As Double, ByVal volt_step As Double, ByVal ConvertToRms As Boolean, ByVal R_Circuit As Double, ByVal X_Circuit As Double, ByVal DC As Boolean, ByVal Breaking_Icu_limit As Double, ByRef found_limit As Boolean) As Double
        ' Without a device nothing limits, so Isc comes back unchanged and unscaled.
        If Device Is Nothing Then Return Isc
        If volt_step <= 0.0 Then volt_step = 1
        ' Zero or negative steps count as 1. The division puts Isc on the same basis as the
        ' device's points; the returns after the empty-list check multiply by volt_step again.
        Isc = Isc / volt_step

        Dim LimitCurrent = 0.0, LimitCurrent_b = 0.0, Xm As Double = 0.0 _
                , Yl As Double = 0.0, x1 As Double = 0.0, x2 As Double = 0.0, y1 As Double = 0.0, y2 As Double = 0.0 _
                , breakingCapacity = 0.0, currentLimitingCapacity = 0.0, maxVolt As Double = 0.0, minVolt As Double = 0.0 _
                , limit1 As Double = 0.0, limit2 As Double = 0.0
        Try
            Dim counter = 0
            Dim limitingPointsCount = Device.CurrentLimitingPoints.Count
            found_limit = False
            ' No limiting data: found_limit stays False and the scaled Isc is returned.
            If limitingPointsCount = 0 Then
                LimitCurrent = Isc
                Return Isc
            End If
            ' The range bounds and the first and last limited values are read before any reversal,
            ' from the list as stored.
            minVolt = Device.CurrentLimitingPoints(0).x
            maxVolt = Device.CurrentLimitingPoints(limitingPointsCount - 1).x
            limit1 = Device.CurrentLimitingPoints(0).y
            limit2 = Device.CurrentLimitingPoints(limitingPointsCount - 1).y

            ' The segment search below expects prospective currents to rise along the list, so a
            ' descending list is reversed first.
            If (Device.CurrentLimitingPoints(0).x > Device.CurrentLimitingPoints(limitingPointsCount - 1).x) Then Device.CurrentLimitingPoints.Reverse()
            For counter = 1 To limitingPointsCount - 1
                Dim discrCurrentLimitPoint = 0.0
                discrCurrentLimitPoint = Device.CurrentLimitingPoints.ElementAt(counter).x
                ' Beyond the curve's range, or above the breaking limit Breaking_Icu_limit, the
                ' device is not taken as limiting: the prospective RMS is returned, or converted
                ' to peak with the circuit's R/X when a peak is wanted. The test does not depend
                ' on counter, so it decides on the first pass.
                If Isc < minVolt OrElse Isc > maxVolt OrElse Isc > Breaking_Icu_limit Then
                    If ConvertToRms Then Return Isc * volt_step
                    Return RMStoPeak(Isc, R_Circuit, X_Circuit, DC) * volt_step
                End If
                ' At the first point exactly, the tabulated limited value is used directly and no
                ' interpolation happens.
                If Isc = minVolt Then
                    If ConvertToRms Then Return PeakToRMS(limit1, R_Circuit, X_Circuit, DC) * volt_step
                    Return limit1 * volt_step
                End If
                ' The segment is the first one whose upper current exceeds Isc; the last segment
                ' is taken if the loop reaches it.
                If discrCurrentLimitPoint > Isc OrElse counter = limitingPointsCount - 1 Then
                    found_limit = True
                    y1 = Device.CurrentLimitingPoints(counter - 1).y
                    y2 = Device.CurrentLimitingPoints(counter).y
                    x1 = Device.CurrentLimitingPoints(counter - 1).x
                    x2 = Device.CurrentLimitingPoints(counter).x
                    ' When the segment reaches past the breaking limit, that end is moved onto the
                    ' limit and its value found by straight-line interpolation. Example: (10, 5)
                    ' to (20, 8) with a limit of 15 gives y2 = 6.5 at x2 = 15.
                    If discrCurrentLimitPoint > Breaking_Icu_limit Then
                        If x1 > x2 Then
                            y1 = (x2 - Breaking_Icu_limit) * y1 / (x2 - x1) + (x1 - Breaking_Icu_limit) * y2 / (x1 - x2)
                            x1 = Breaking_Icu_limit
                        Else
                            y2 = (x1 - Breaking_Icu_limit) * y2 / (x1 - x2) + (x2 - Breaking_Icu_limit) * y1 / (x2 - x1)
                            x2 = Breaking_Icu_limit
                        End If
                    End If

                    Exit For
                End If
                Continue For
            Next
            ' Worked example: points (1000 A, 1000 A) and (10000 A, 4000 A) give a log slope of
            ' about 0.602, so Isc = 3162 A is limited to about 2000 A. Equal end currents skip the
            ' slope and take y1.
            If x2 = x1 Then
                LimitCurrent_b = y1
            Else
                Xm = (Math.Log10(y2) - Math.Log10(y1)) / (Math.Log10(x2) - Math.Log10(x1))
                Yl = Math.Log10(y1) - Xm * Math.Log10(x1)
                LimitCurrent_b = 10 ^ (Math.Log10(Isc) * Xm + Yl)
            End If

            ' A non-positive result, which a single-point list produces because the loop never
            ' runs and all coordinates stay zero, falls back to the prospective current when the
            ' first point's current is positive.
            If LimitCurrent_b <= 0.0 Then

                If minVolt > 0.0 Then
                    LimitCurrent_b = Isc
                Else
                    Return Isc * volt_step
                End If
            End If

        Catch ex As Exception
            ' Any exception returns the scaled-back prospective current, with found_limit as far
            ' as it got.
            LimitCurrent_b = Isc
            Return Isc * volt_step
        End Try

        ' The RMS result is capped at Isc, so with ConvertToRms a device never reports more than
        ' the prospective fault. Example: a 2000 A peak with K·√2 = 1.5 gives about 1333 A RMS.
        Dim limit = LimitCurrent_b
        If ConvertToRms Then
            limit = PeakToRMS(LimitCurrent_b, R_Circuit, X_Circuit, DC)
            If limit > Isc Then
                limit = Isc
            End If
        End If
        Return limit * volt_step

    End Function
    ''' <summary>
    ''' Returns the fault current at a node after current limiting by devices on the path upward.
    ''' Starting at elementNode it checks each node's own protective device, a DB's incomer device
    ''' and finally the supply's EAC protection, calling getLimitCurrent each time with the
    ''' unreduced originalFault and keeping the smallest answer. Without Minimum_for_RMS the
    ''' starting value is the prospective peak, with it the RMS fault. deviceForCurrentLimiting
    ''' receives the description and rating of the device giving the smallest value, only when the
    ''' caller passes a non-Nothing string.
    ''' </summary>
    Public Function getLimitedFault(ByVal activeSupply As supply, ByVal elementNode As Tree.TreeNode, ByVal ParentNode As Tree.TreeNode, ByVal originalFault As Double, ByVal Minimum_for_RMS As Boolean, ByVal ConvertToRMS As Boolean, ByRef limited As Boolean, ByVal OnlyEquipment As Boolean, Optional ByRef deviceForCurrentLimiting As String = Nothing, Optional ByVal skipFirstIncomer As Boolean = False, Optional ByVal forCurvesViewer As Boolean = False) As Double
        Dim limitedFromEAC As Boolean, limitedCPD As Boolean, limitedFromIncomerCPD As Boolean
        Dim parentN = ParentNode
        Dim limitedIcu As Double = originalFault, Icu = limitedIcu
        ' In the curves viewer skipFirstIncomer also skips the starting node's own protective
        ' device; elsewhere it only skips that node's incomer.
        Dim skipIncomer = If(forCurvesViewer, skipFirstIncomer, False)

        ' Peak of the unlimited fault becomes the starting Icu: a supply or DB with a non-zero
        ' z_parallel uses its real and imaginary parts as R and X, otherwise the circuit R and the
        ' X scaled by the active supply's FreqXMultiplier.
        If (Not Minimum_for_RMS) Then

            If elementNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.SUPPLY Then
                Dim supply = CType(elementNode, supply)
                If Not supply.z_parallel.IsZero() Then
                    limitedIcu = Electrical2OMeditionPDFunctions.RMStoPeak(originalFault, supply.z_parallel.Real, supply.z_parallel.Imaginary, supply._TransformerDC)
                Else
                    limitedIcu = Electrical2OMeditionPDFunctions.RMStoPeak(originalFault, supply.Re_circuit, supply.Xe_circuit * activeSupply.FreqXMultiplier, supply._TransformerDC)
                End If
            Else
                Dim elem = CType(elementNode, element)
                If elem.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso Not CType(elem, db).z_parallel.IsZero() Then
                    limitedIcu = RMStoPeak(originalFault, CType(elem, db).z_parallel.Real, CType(elem, db).z_parallel.Imaginary, elem.DC)
                Else
                    limitedIcu = Electrical2OMeditionPDFunctions.RMStoPeak(originalFault, elem.Re_circuit, elem.Xe_circuit * activeSupply.FreqXMultiplier, elem.DC)
                End If

            End If
            Icu = limitedIcu
        End If

        ' The viewer starts from a very large sentinel so that any device's limited value is lower
        ' and gets adopted.
        If forCurvesViewer Then Icu = 999999999999.0
        ' onlySupply ends the walk as soon as a non-supply device lowers the value; it is set when
        ' no ParentNode is given, or for OnlyEquipment when the starting element's own CPD has a
        ' limiting curve.
        Dim onlySupply = parentN Is Nothing
        If OnlyEquipment AndAlso TypeOf elementNode Is element AndAlso CType(elementNode, element).useCPD AndAlso CType(elementNode, element).DeviceInSC.HasCurrentLimitingCurve Then
            onlySupply = True
        End If
        limited = False
        Dim limitedByCPD As Boolean = False
        Dim volsStep As Double = 1
        ' Every device on the path is evaluated with the starting element's voltage step; a supply
        ' start uses 1.
        If TypeOf elementNode Is element Then volsStep = CType(elementNode, element).VoltageStepForFaultLevel
        ' Each pass evaluates one node and moves one step up; a SUPPLY node ends the walk after
        ' its own check.
        Do While elementNode IsNot Nothing
            'EAC Check
            Select Case elementNode.TreeNodeType
                Case Tree.TreeNode.EnumTreeNodeType.SUPPLY
                    Dim supply = CType(elementNode, supply)
                    ' EAC protection only counts when enabled, present, marked current-limiting
                    ' (or in the viewer) and backed by a limiting curve.
                    If supply.UseEACProtection Then
                        If supply.EACProtectionDeviceIn IsNot Nothing Then
                            If supply.UseCurrentLimitngEACProtection OrElse forCurvesViewer Then
                                If supply.EACProtectionDeviceIn.HasCurrentLimitingCurve Then
                                    ' The supply's non-zero z_parallel gives R and X when set, as
                                    ' in the starting conversion.
                                    limitedIcu = Electrical2OMeditionPDFunctions.getLimitCurrent(supply.EACProtectionDeviceIn, originalFault, volsStep, ConvertToRMS, If(supply.z_parallel.IsZero(), supply.Re_circuit, supply.z_parallel.Real), If(supply.z_parallel.IsZero(), supply.Xe_circuit * activeSupply.FreqXMultiplier, CType(supply.z_parallel.Imaginary, Double)), supply._TransformerDC, supply.Icu_from_device(), limitedFromEAC)
                                    ' Outside the viewer the found_limit output is overridden, so
                                    ' any result lower than Icu is taken even without a bracketing
                                    ' segment; in the viewer only a found segment counts.
                                    If Not forCurvesViewer Then limitedFromEAC = True
                                    If limitedFromEAC Then
                                        If Icu > limitedIcu Then
                                            Icu = limitedIcu
                                            If deviceForCurrentLimiting IsNot Nothing Then deviceForCurrentLimiting = supply.EACProtectionDeviceIn.DescriptionWithManufacturer & " " & supply.EACProtectionDeviceIn.Rating & "A"
                                        End If
                                    End If
                                    ' limited records that a limiting device was evaluated, even
                                    ' if its value did not lower Icu; it decides the return value
                                    ' at the end.
                                    limited = True
                                End If
                            End If

                        End If
                    End If
                    Exit Do
                Case Else
                    ' Any non-supply node is treated as an element; its own CPD is evaluated when
                    ' enabled, set to limit (or in the viewer), not skipped, and holding both a
                    ' time–current curve and a limiting curve.
                    Dim element = CType(elementNode, element)
                    If element.useCPD Then
                        If element.UseLimited OrElse forCurvesViewer Then
                            If Not skipIncomer Then
                                If element.TimeAmperesCurve IsNot Nothing Then
                                    If element.DeviceInSC.HasCurrentLimitingCurve Then
                                        Dim rCircu = element.Re_circuit, xCircu = element.Xe_circuit * activeSupply.FreqXMultiplier
                                        ' A DB with a non-zero z_parallel uses it as R and X
                                        ' instead of the circuit values.
                                        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                                            Dim downStream_Db = CType(element, db)
                                            If Not downStream_Db.z_parallel.IsZero() Then
                                                rCircu = downStream_Db.z_parallel.Real
                                                xCircu = downStream_Db.z_parallel.Imaginary
                                            End If
                                        End If
                                        limitedIcu = getLimitCurrent(element.DeviceInSC, originalFault, volsStep, ConvertToRMS, rCircu, xCircu, element.DC, element.Icu_from_device(), limitedCPD)
                                        If Not forCurvesViewer Then limitedCPD = True
                                        If limitedCPD Then
                                            If Icu > limitedIcu Then
                                                Icu = limitedIcu
                                                ' limitedByCPD is set only when a device actually
                                                ' lowered Icu, and together with onlySupply it ends
                                                ' the walk after this node.
                                                limitedByCPD = True
                                                If deviceForCurrentLimiting IsNot Nothing Then deviceForCurrentLimiting = element.DeviceInSC.DescriptionWithManufacturer & " " & element.DeviceInSC.Rating & "A"
                                            End If
                                        End If
                                        limited = True
                                    End If
                                End If
                            End If

                        End If
                    End If
            End Select
            ' A DB can also limit through its incomer device, checked with the same pattern after
            ' its own CPD and against the incomer's breaking capacity.
            If elementNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim element = CType(elementNode, db)
                If element.useIncomerSC Then
                    If element.UseLimitedIncomer OrElse forCurvesViewer Then
                        ' This test uses skipFirstIncomer itself, so the starting node's incomer
                        ' is skipped whenever the caller asks, viewer or not.
                        If Not skipFirstIncomer Then
                            If element.IncomersTimeAmperesCurve IsNot Nothing Then
                                If element.DeviceInIncomerSC.HasCurrentLimitingCurve Then
                                    Dim rCircu = element.Re_circuit, xCircu = element.Xe_circuit * activeSupply.FreqXMultiplier
                                    If Not element.z_parallel.IsZero() Then
                                        rCircu = element.z_parallel.Real
                                        xCircu = element.z_parallel.Imaginary
                                    End If
                                    limitedIcu = getLimitCurrent(element.DeviceInIncomerSC, originalFault, volsStep, ConvertToRMS, rCircu, xCircu, element.DC, element.Icu_from_device_incomer(), limitedFromIncomerCPD)
                                    If Not forCurvesViewer Then limitedFromIncomerCPD = True
                                    If limitedFromIncomerCPD Then
                                        If Icu > limitedIcu Then
                                            Icu = limitedIcu
                                            limitedByCPD = True
                                            If deviceForCurrentLimiting IsNot Nothing Then deviceForCurrentLimiting = element.DeviceInIncomerSC.DescriptionWithManufacturer & " " & element.DeviceInIncomerSC.Rating & "A"
                                        End If
                                    End If
                                    limited = True
                                End If
                            End If
                        End If

                    End If
                End If
            End If
            ' Both skip flags apply to the starting node only and are cleared before moving on.
            skipFirstIncomer = False
            skipIncomer = False
            ' A node with no Parent continues once at the ParentNode argument, which is then
            ' cleared so it cannot be used twice; a parentless SUPPLY, or no ParentNode, ends the
            ' walk.
            If elementNode.Parent Is Nothing Then
                If elementNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SUPPLY OrElse ParentNode Is Nothing Then Exit Do
                elementNode = ParentNode
                ParentNode = Nothing
            Else
                elementNode = elementNode.Parent
            End If
            If onlySupply AndAlso limitedByCPD Then Exit Do

        Loop
        ' With a limiting device evaluated, or in peak mode, Icu is returned; otherwise the RMS
        ' fault is returned, lowered to Icu only if Icu is smaller.
        If limited OrElse Not Minimum_for_RMS Then Return Icu

        If originalFault > Icu Then Return Icu

        Return originalFault

    End Function
    ''' <summary>
    ''' Builds a motor starting curve for drawing: scMultiblier × Ib from 0.01 s until douration,
    ''' then Ib out to 10 s, returned as a Hashtable holding the real values and their screen
    ''' coordinates under the keys getAmperesAtTime reads.
    ''' </summary>
    Friend Function getMotorCurve(ByVal Ib As Double, ByVal scMultiblier As Double, ByVal douration As Double) As Hashtable
        Dim settings As New Hashtable
        Dim time As New List(Of Double)
        Dim current As New List(Of Double)
        Dim timePoints As New List(Of Double)
        Dim currentPoints As New List(Of Double)
        Dim tMin As Double = 0.01, tmax As Double = 10000, iMin As Double = 1, imax As Double = 100000000
        ' The repeated douration time gives a vertical drop from the starting current to Ib.
        time.Add(tMin)
        current.Add(scMultiblier * Ib)
        time.Add(douration)
        current.Add(scMultiblier * Ib)
        time.Add(douration)
        current.Add(Ib)
        time.Add(10)
        current.Add(Ib)

        Dim timeTopMargLeft As Double = 100, timeTopMarginTop As Double = 450
        Dim currentTopMargLeft As Double = 150, currentTopMarginTop As Double = 900
        ' The plot spans 6 decades of time (0.01 s to 10000 s) and 8 decades of current (1 A to
        ' 1e8 A); these counts divide the pixel extents below.
        Dim timeMarginWidth = Math.Abs(Math.Ceiling(Math.Log10(tmax) - Math.Log10(tMin)))
        Dim currentMarginWidth = Math.Abs(Math.Ceiling(Math.Log10(imax) - Math.Log10(iMin)))
        Dim timesPoints1 As New List(Of Double), amperesPoints1 As New List(Of Double)
        ' Screen mapping: time y = |550 − 75·log10(t·100)|, so 0.01 s maps to 550 and 10 s to 325;
        ' current x = |150 + 112.5·log10(I·100)|, so 10 A maps to 487.5.
        For i = 0 To time.Count - 1
            If time(0) > time(time.Count - 1) Then
                Dim PointTotimePoint = Math.Abs(timeTopMargLeft + timeTopMarginTop - timeTopMarginTop / timeMarginWidth * (Math.Log10(time(time.Count - 1 - i) * 100)))
                timesPoints1.Add(time(time.Count - 1 - i))
                timePoints.Add(PointTotimePoint)
                Dim PointToAmperePoint = Math.Abs(currentTopMargLeft + currentTopMarginTop / currentMarginWidth * (Math.Log10(current(current.Count - 1 - i) * 100)))
                amperesPoints1.Add(current(current.Count - 1 - i))
                currentPoints.Add(PointToAmperePoint)
            Else
                Dim PointTotimePoint = Math.Abs(timeTopMargLeft + timeTopMarginTop - timeTopMarginTop / timeMarginWidth * (Math.Log10(time(i) * 100)))
                timesPoints1.Add(time(i))
                timePoints.Add(PointTotimePoint)
                Dim PointToAmperePoint = Math.Abs(currentTopMargLeft + currentTopMarginTop / currentMarginWidth * (Math.Log10(current(i) * 100)))
                amperesPoints1.Add(current(i))
                currentPoints.Add(PointToAmperePoint)
            End If

        Next
        time = timesPoints1
        current = amperesPoints1
        ' Real values go under amperes and times, screen coordinates under amperesPoints and
        ' timesPoints, and type marks it as a motor curve.
        settings.Add("amperes", current)
        settings.Add("times", time)
        settings.Add("amperesPoints", currentPoints)
        settings.Add("timesPoints", timePoints)
        settings.Add("type", "motor")
        Return settings
    End Function
    ''' <summary>
    ''' Returns a fixed time–current curve for a supply's back-up device chosen by its name string,
    ''' with currents as multiples of Inn and times in seconds, plus screen coordinates as in
    ''' getMotorCurve. Any name other than the two devices listed returns Nothing.
    ''' </summary>
    Friend Function getSupplyBackUpProtectionTimeAmperesCurve(ByVal supply As supply, ByVal Device As String, ByVal Inn As Double) As Hashtable
        Dim settings As New Hashtable

        Dim isFuse = False
        ' Points run from long to short times; with Inn = 100 the last entry is 3000 A at 0.1 s.
        If Device = "ABB S700-E HPMCB" Then

            settings.Add("amperes", New ArrayList)
            settings.Add("times", New ArrayList)
            settings("amperes").add(1.3 * Inn)
            settings("times").add(10000)
            settings("amperes").add(1.3 * Inn)
            settings("times").add(9000)
            settings("amperes").add(1.31 * Inn)
            settings("times").add(7200)
            settings("amperes").add(1.32 * Inn)
            settings("times").add(4800)
            settings("amperes").add(1.33 * Inn)
            settings("times").add(2400)
            settings("amperes").add(1.35 * Inn)
            settings("times").add(1200)
            settings("amperes").add(1.5 * Inn)
            settings("times").add(240)
            settings("amperes").add(1.6 * Inn)
            settings("times").add(120)
            settings("amperes").add(2 * Inn)
            settings("times").add(40)
            settings("amperes").add(2.3 * Inn)
            settings("times").add(20)
            settings("amperes").add(3 * Inn)
            settings("times").add(10)
            settings("amperes").add(5 * Inn)
            settings("times").add(5)
            settings("amperes").add(6.25 * Inn)
            settings("times").add(3.5)
            settings("amperes").add(6.25 * Inn)
            settings("times").add(0.25)

            settings("amperes").add(30 * Inn)
            settings("times").add(0.1)


        ElseIf Device = "GE S90 HPMCB" Then

            settings.Add("amperes", New ArrayList)
            settings.Add("times", New ArrayList)
            settings("amperes").add(1.25 * Inn)
            settings("times").add(10000)
            settings("amperes").add(1.25 * Inn)
            settings("times").add(5000)
            settings("amperes").add(1.3 * Inn)
            settings("times").add(1000)
            settings("amperes").add(1.7 * Inn)
            settings("times").add(100)
            settings("amperes").add(2 * Inn)
            settings("times").add(30)
            settings("amperes").add(3 * Inn)
            settings("times").add(7)
            settings("amperes").add(4 * Inn)
            settings("times").add(3)
            settings("amperes").add(5 * Inn)
            settings("times").add(2)
            settings("amperes").add(6.25 * Inn)
            settings("times").add(1.3)
            settings("amperes").add(6.25 * Inn)
            settings("times").add(0.3)
            settings("amperes").add(50 * Inn)
            settings("times").add(0.3)

        ElseIf Device = "Fuse BS 88" Then
            settings = Nothing
            Return settings
        ElseIf Device = "Fuse BS 1361" Then
            settings = Nothing
            Return settings
        ElseIf Device = "None" Then
            settings = Nothing
            Return settings
        Else
            settings = Nothing
            Return settings
        End If
        ' Pixel mapping matches getMotorCurve but without taking absolute values.
        If Not (Device = "Fuse BS 88" Or Device = "Fuse BS 1361") And Not isFuse Then
            Dim timePoints1 As New ArrayList, amperesPoints1 As New ArrayList
            Dim tMin1 = 0.01, tmax1 = 10000.0, iMin1 = 1.0, imax1 = 100000000.0
            Dim timeTopMargLeft As Double = 100, timeTopMarginTop As Double = 450
            Dim currentTopMargLeft As Double = 150, currentTopMarginTop As Double = 900
            Dim timeMarginWidth = Math.Ceiling(Math.Log10(tmax1) - Math.Log10(tMin1))
            Dim currentMarginWidth = Math.Ceiling(Math.Log10(imax1) - Math.Log10(iMin1))

            Dim timesPoints As New ArrayList, amperesPoints As New ArrayList
            For i = 0 To settings("times").Count - 1

                ' The stored times fall from first to last, so this branch reads the points
                ' backwards and the output runs from shortest to longest time. Example: Inn = 100
                ' gives 3000 A at 0.1 s as the first point, mapped to time 475 and current about
                ' 766.
                If settings("times")(0) > settings("times")(settings("times").Count - 1) Then
                    Dim PointTotimePoint = timeTopMargLeft + timeTopMarginTop - timeTopMarginTop / timeMarginWidth * (Math.Log10(settings("times")(settings("times").Count - 1 - i) * 100))
                    timePoints1.Add(settings("times")(settings("times").Count - 1 - i))
                    timesPoints.Add(PointTotimePoint)
                    Dim PointToAmperePoint = currentTopMargLeft + currentTopMarginTop / currentMarginWidth * (Math.Log10(settings("amperes")(settings("amperes").Count - 1 - i) * 100))
                    amperesPoints1.Add(settings("amperes")(settings("amperes").Count - 1 - i))
                    amperesPoints.Add(PointToAmperePoint)
                Else
                    Dim PointTotimePoint = timeTopMargLeft + timeTopMarginTop - timeTopMarginTop / timeMarginWidth * (Math.Log10(settings("times")(i) * 100))
                    timePoints1.Add(settings("times")(i))
                    timesPoints.Add(PointTotimePoint)
                    Dim PointToAmperePoint = currentTopMargLeft + currentTopMarginTop / currentMarginWidth * (Math.Log10(settings("amperes")(i) * 100))
                    amperesPoints1.Add(settings("amperes")(i))
                    amperesPoints.Add(PointToAmperePoint)
                End If

            Next
            ' The real-value lists are replaced with the reordered ones so they stay aligned with
            ' the pixel lists.
            settings("times") = timePoints1
            settings("amperes") = amperesPoints1
            settings.Add("amperesPoints", amperesPoints)
            settings.Add("timesPoints", timesPoints)
            settings.Add("type", "simple")

        End If

        Return settings
    End Function
    ''' <summary>
    ''' Passes voltage and DC straight to the device's own list of breaking capacities.
    ''' </summary>
    Friend Function getBreackingCapacities(ByVal Device As DeviceIn, ByVal Phase As Integer, ByVal voltage As Double, ByVal DC As Boolean) As List(Of Double)
        Return Device.getBreakingCapacities(voltage, DC)
    End Function
    Friend Function checkDesctiminationEarth(ByVal UpIDN As Double,
                                    ByVal DownIDn As Double,
                                    ByVal Upstream_1 As String, ByVal Upstream_2 As String, ByVal Upstream_3 As String, ByVal Downstream_1 As String, ByVal Downstream_2 As String, ByVal Downstream_3 As String,
                                     ByVal Ief As Double, ByVal AdjustableUPsec As Double, ByVal AdjustableDOWNsec As Double) As Integer
        Dim result = 1

        Return result
    End Function


    ''' <summary>
    ''' Reads a curve in screen coordinates: for a screen time timePoint it returns the screen
    ''' current on the bracketing segment by straight-line interpolation, which matches log–log
    ''' interpolation of the real values. It reads List(Of Double) values under timesPoints and
    ''' amperesPoints, as getMotorCurve stores them.
    ''' </summary>
    Private Function getAmperesAtTime(ByVal UpstreamCurve As Hashtable, ByVal DownstreamCurve As Hashtable, ByVal timePoint As Double, ByVal UpOrDown As String) As Double
        Dim indexer = 0
        ' "Down" reads UpstreamCurve; any other value reads DownstreamCurve.
        If UpOrDown = "Down" Then

            Dim upcurveTimesPoint As List(Of Double) = UpstreamCurve("timesPoints")
            Dim upcurveCurrentPoint As List(Of Double) = UpstreamCurve("amperesPoints")
            Dim up_time_Amperes As Double
            ' The bracket test depends on whether screen times rise or fall along the list, so
            ' each order has its own loop.
            If upcurveTimesPoint.Item(0) < upcurveTimesPoint.Item(upcurveTimesPoint.Count - 1) Then
                For indexer = 1 To upcurveTimesPoint.Count - 1
                    If upcurveTimesPoint.Item(indexer - 1) <= timePoint And upcurveTimesPoint.Item(indexer) >= timePoint Then
                        Dim up_m = 0.0
                        If upcurveCurrentPoint.Item(indexer) <> upcurveCurrentPoint.Item(indexer - 1) Then
                            ' Example: segment (time 300, current 400) to (time 400, current 500)
                            ' gives m = 1 and intercept −100, so time 350 yields current 450.
                            up_m = (upcurveTimesPoint.Item(indexer) - upcurveTimesPoint.Item(indexer - 1)) / (upcurveCurrentPoint.Item(indexer) - upcurveCurrentPoint.Item(indexer - 1))
                            Dim up_ampereMin_Times = upcurveTimesPoint.Item(indexer) - up_m * upcurveCurrentPoint.Item(indexer)
                            up_time_Amperes = (timePoint - up_ampereMin_Times) / up_m
                            Return up_time_Amperes
                        Else
                            ' Equal currents at both ends mean a vertical segment, so that current
                            ' is returned without solving.
                            up_time_Amperes = upcurveCurrentPoint.Item(indexer - 1)
                            Return up_time_Amperes
                        End If
                    End If
                Next
                ' No bracketing segment: the last point's current is returned for rising times,
                ' the first point's for falling times.
                Return upcurveCurrentPoint.Item(upcurveTimesPoint.Count - 1)
            Else
                For indexer = 1 To upcurveTimesPoint.Count - 1
                    If upcurveTimesPoint.Item(indexer - 1) >= timePoint And upcurveTimesPoint.Item(indexer) <= timePoint Then
                        Dim up_m = 0.0
                        If upcurveCurrentPoint.Item(indexer) <> upcurveCurrentPoint.Item(indexer - 1) Then
                            up_m = ((upcurveTimesPoint.Item(indexer) - upcurveTimesPoint.Item(indexer - 1)) / ((upcurveCurrentPoint.Item(indexer) - upcurveCurrentPoint.Item(indexer - 1))))
                            Dim up_ampereMin_Times = upcurveTimesPoint.Item(indexer) - up_m * upcurveCurrentPoint.Item(indexer)
                            up_time_Amperes = (timePoint - up_ampereMin_Times) / up_m
                            Return up_time_Amperes
                        Else
                            up_time_Amperes = upcurveCurrentPoint.Item(indexer - 1)
                            Return up_time_Amperes
                        End If
                    End If
                Next
                Return upcurveCurrentPoint.Item(0)
            End If
        Else
            ' Same search on the downstream curve.
            Dim downcurveTimesPoint As List(Of Double) = DownstreamCurve("timesPoints")
            Dim downcurveCurrentPoint As List(Of Double) = DownstreamCurve("amperesPoints")
            Dim down_time_Amperes As Double
            If downcurveTimesPoint.Item(0) < downcurveTimesPoint.Item(downcurveTimesPoint.Count - 1) Then
                For indexer = 1 To downcurveTimesPoint.Count - 1
                    If downcurveTimesPoint.Item(indexer - 1) <= timePoint And downcurveTimesPoint.Item(indexer) >= timePoint Then
                        Dim down_m = 0.0
                        If downcurveCurrentPoint.Item(indexer) <> downcurveCurrentPoint.Item(indexer - 1) Then
                            down_m = (downcurveTimesPoint.Item(indexer) - downcurveTimesPoint.Item(indexer - 1)) / (downcurveCurrentPoint.Item(indexer) - downcurveCurrentPoint.Item(indexer - 1))
                            Dim down_ampereMin_Times = downcurveTimesPoint.Item(indexer) - down_m * downcurveCurrentPoint.Item(indexer)
                            down_time_Amperes = (timePoint - down_ampereMin_Times) / down_m
                            Return down_time_Amperes
                        Else
                            down_time_Amperes = downcurveCurrentPoint.Item(indexer - 1)
                            Return down_time_Amperes
                        End If
                    End If
                Next
                Return downcurveCurrentPoint.Item(downcurveTimesPoint.Count - 1)
            Else
                For indexer = 1 To downcurveTimesPoint.Count - 1
                    If downcurveTimesPoint.Item(indexer - 1) >= timePoint And downcurveTimesPoint.Item(indexer) <= timePoint Then
                        Dim down_m = 0.0
                        If downcurveCurrentPoint.Item(indexer) <> downcurveCurrentPoint.Item(indexer - 1) Then
                            down_m = ((downcurveTimesPoint.Item(indexer) - downcurveTimesPoint.Item(indexer - 1)) / ((downcurveCurrentPoint.Item(indexer) - downcurveCurrentPoint.Item(indexer - 1))))
                            Dim down_ampereMin_Times = downcurveTimesPoint.Item(indexer) - down_m * downcurveCurrentPoint.Item(indexer)
                            down_time_Amperes = (timePoint - down_ampereMin_Times) / down_m
                            Return down_time_Amperes
                        Else
                            down_time_Amperes = downcurveCurrentPoint.Item(indexer - 1)
                            Return down_time_Amperes
                        End If
                    End If
                Next
                Return downcurveCurrentPoint.Item(0)
            End If

        End If

    End Function
    Friend Function CreateCurveObs(ByVal DeviceIn As DeviceIn, ByVal Settings As Hashtable, Optional ByVal MultForMCB As Double = 1.0) As Hashtable
        Return Nothing
    End Function
    Friend Function ResetDeviceSettings(ByVal devicein As DeviceIn, ByVal pdSettings As Hashtable)

    End Function
    ''' <summary>
    ''' Checks selectivity by let-through energy: the downstream device's I²t, in 10³ A²s, must stay
    ''' below the upstream device's value, where an upstream fuse contributes its preArc value.
    ''' Returns a Hashtable with RESULT, COMMENT and COMMENT_REPORT, or Nothing when let-through
    ''' data is missing or both devices are flagged below.
    ''' </summary>
    Friend Function energyDiscrimination(ByVal upStream As Tree.TreeNode, ByVal DownStream As element) As Hashtable

        Dim LtUp = 0.0, Ltdown = 0.0, boolupFuse As Boolean = False, booldownFuse As Boolean = False _
            , downIsc = 0.0, s As Hashtable = New Hashtable
        Dim Comment = ""
        Dim UpFuseGeneric = False, DownFuseGeneric As Boolean = False
        ' The two flags mark devices that are generic and not fuses; when both are set no energy
        ' comparison is made.
        If DownStream._DeviceInSCTmp.IsGeneric And Not DownStream._DeviceInSCTmp.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
            DownFuseGeneric = True
        End If
        If upStream.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
            Dim db1 = CType(upStream, db)
            If db1.DeviceInSC.IsGeneric And Not db1.DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                UpFuseGeneric = True

            End If
        End If
        If UpFuseGeneric And DownFuseGeneric Then
            Return Nothing
        End If
        Dim LT_calc_comment = ""
        ' Any upstream node other than a SUPPLY is cast to db; a SUPPLY upstream leaves LtUp at 0,
        ' so any downstream value at or above 0 fails.
        If Not upStream.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SUPPLY Then
            Dim ups = CType(upStream, db)

            ' The upstream DB's minimum fault current is the one used for a downstream fuse below.
            downIsc = CType(upStream, db).minIsc


            ' A non-generic upstream fuse is read with preArc set at the downstream minimum fault,
            ' divided by 1000 and rounded to 2 places.
            If CType(upStream, db).DeviceInSC.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse And Not UpFuseGeneric Then
                boolupFuse = True
                LtUp = Electrical2OMeditionFunctions.myRound(getLetThrough(CType(upStream, db).DeviceInSC, DownStream.minIsc, boolupFuse) / 1000.0, 2)

            Else
                ' Other upstream devices need let-through data covering the downstream minimum
                ' fault, else no verdict is given.
                Dim LT = getExistLetThrough(CType(upStream, db).DeviceInSC, DownStream.minIsc)

                If LT <> 0 Then
                    LtUp = Electrical2OMeditionFunctions.myRound(getLetThrough(CType(upStream, db).DeviceInSC, DownStream.minIsc) / 1000.0, 2)
                Else
                    Return Nothing
                End If

            End If
        End If
        If DownStream._DeviceInSCTmp.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse And Not DownFuseGeneric Then
            booldownFuse = True
            ' A downstream fuse is read at the upstream DB's minimum fault, and at 0 when the
            ' upstream is a SUPPLY.
            Ltdown = Electrical2OMeditionFunctions.myRound(getLetThrough(DownStream._DeviceInSCTmp, downIsc) / 1000.0, 2)
        Else
            If Not getExistLetThrough(DownStream._DeviceInSCTmp, DownStream.minIsc) = 0 Then
                ' Other downstream devices use the node's stored PDLetThrough once
                ' getExistLetThrough confirms data exists.
                Ltdown = DownStream.PDLetThrough
            Else
                Return Nothing
            End If
        End If

        ' Example: Ltdown 12.5 and LtUp 40 give RESULT True with an empty COMMENT; equal values
        ' count as a failure.
        If Ltdown >= LtUp Then
            s.Add("RESULT", False)
            If boolupFuse And booldownFuse Then
                Comment = "Η επιλεκτιμή λειτουργία των μέσων προστασίας δεν επιτυγχάνεται" & vbCrLf & "Downstream Let Through energy > Upstream Fuse pre-arcing energy" & " ( " & Ltdown & " x 10³ A²s > " & LtUp & " x 10³ A²s )"
                LT_calc_comment = "Downstream Let Through energy >= Upstream Fuse pre-arcing energy" & vbCrLf & "( " & Ltdown & " x 10³ A²s >= " & LtUp & " x 10³ A²s )"
            ElseIf boolupFuse And Not booldownFuse Then
                Comment = "Η επιλεκτιμή λειτουργία των μέσων προστασίας δεν επιτυγχάνεται" & vbCrLf & "Downstream Let Through energy > Upstream Fuse pre-arcing energy" & " ( " & Ltdown & " x 10³ A²s > " & LtUp & " x 10³ A²s )"
                LT_calc_comment = "Downstream Let Through energy >= Upstream Fuse pre-arcing energy" & vbCrLf & "( " & Ltdown & " x 10³ A²s >= " & LtUp & " x 10³ A²s )"
            Else
                Comment = "Η επιλεκτιμή λειτουργία των μέσων προστασίας δεν επιτυγχάνεται" & vbCrLf & "Downstream Let Through energy > Upstream Let Through energy" & " ( " & Ltdown & " x 10³ A²s > " & LtUp & " x 10³ A²s )"
                LT_calc_comment = "Downstream Let Through energy >= Upstream Let Through energy" & vbCrLf & "( " & Ltdown & " x 10³ A²s >= " & LtUp & " x 10³ A²s )"
            End If
        Else
            s.Add("RESULT", True)
            If boolupFuse And booldownFuse Then
                LT_calc_comment = "Downstream Let Through energy < Upstream Fuse pre-arcing energy" & vbCrLf & "( " & Ltdown & " x 10³ A²s < " & LtUp & " x 10³ A²s )"
            ElseIf boolupFuse And Not booldownFuse Then
                LT_calc_comment = "Downstream Let Through energy < Upstream Fuse pre-arcing energy" & vbCrLf & "( " & Ltdown & " x 10³ A²s < " & LtUp & " x 10³ A²s )"
            Else
                LT_calc_comment = "Downstream Let Through energy < Upstream Let Through energy" & vbCrLf & "( " & Ltdown & " x 10³ A²s < " & LtUp & " x 10³ A²s )"
            End If
        End If
        ' COMMENT carries the failure message only, while COMMENT_REPORT describes the comparison
        ' either way.
        s.Add("COMMENT", Comment)
        s.Add("COMMENT_REPORT", LT_calc_comment)
        Return s
    End Function
    ''' <summary>
    ''' Returns −1 or 0 as a flag: a fuse with any points gives −1, other devices give −1 when their
    ''' first point's current is at or below Isc. Only the first point is examined; a Nothing or
    ''' empty list gives 0.
    ''' </summary>
    Friend Function getExistLetThrough(Device As DeviceIn, Isc As Double, Optional preArc As Boolean = False) As Double
        If Device.LetThroughPoints IsNot Nothing AndAlso Device.LetThroughPoints.Count > 0 Then
            For Each point In Device.LetThroughPoints
                If Device.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then Return -1
                If Not (point.x <= Isc) Then Exit For
                Return -1
            Next
        End If
        Return 0
    End Function
    Friend Function getExistLetThroughObs(ByVal manuf As String, ByVal type As String, ByVal famely As String, ByVal inn As String, ByVal Isc As Double, Optional preArc As Boolean = False) As Double

    End Function
    ''' <summary>
    ''' Returns the let-through energy at Isc by log–log interpolation on the device's let-through
    ''' points (x current, y energy), clamped to the end values outside their range.
    ''' </summary>
    Friend Function getLetThrough(ByVal device As DeviceIn, ByVal Isc As Double, Optional preArc As Boolean = False) As Double
        Dim a As Double = 0.0, b As Double = 0.0 _
            , x1 As Double = 0.0, x2 As Double = 0.0, y1 As Double = 0.0, y2 As Double = 0.0
        Dim lt_y2 As Double = 0.0, lt_y1 As Double = 0.0, lt_x2 As Double = 0.0, lt_x1 As Double = 0.0, Indexer As Integer = 0
        Try
            ' For a fuse only the first point is read, giving the smaller of its two values with
            ' preArc and the larger without; an empty list falls through to the interpolation path
            ' and returns 0.
            If device.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                For Each point In device.LetThroughPoints
                    If preArc Then Return Math.Min(point.x, point.y)
                    Return Math.Max(point.x, point.y)
                Next
            End If
            Dim LetThroughPointsCount = device.LetThroughPoints.Count
            For Indexer = 1 To LetThroughPointsCount - 1
                Dim CRPoint = 0.0
                CRPoint = device.LetThroughPoints.ElementAt(Indexer).x
                ' The order test is repeated on each pass with the same outcome: ascending
                ' currents run this block, descending ones the block after it.
                If device.LetThroughPoints(0).x <= device.LetThroughPoints(LetThroughPointsCount - 1).x Then
                    lt_x1 = device.LetThroughPoints(0).x
                    lt_x2 = device.LetThroughPoints(LetThroughPointsCount - 1).x
                    lt_y1 = device.LetThroughPoints(0).y
                    lt_y2 = device.LetThroughPoints(LetThroughPointsCount - 1).y
                    ' Outside the curve's current range the end value is returned; with points
                    ' from 1 kA to 10 kA, Isc = 20 kA returns the 10 kA point's energy.
                    If Isc <= lt_x1 Then Return lt_y1
                    If Isc >= lt_x2 Then Return lt_y2
                    If CRPoint > Isc Or Indexer = LetThroughPointsCount - 1 Then
                        y1 = device.LetThroughPoints.ElementAt(Indexer - 1).y
                        y2 = device.LetThroughPoints.ElementAt(Indexer).y
                        x1 = device.LetThroughPoints.ElementAt(Indexer - 1).x
                        x2 = device.LetThroughPoints.ElementAt(Indexer).x
                        Exit For

                    End If
                    Continue For

                End If
                ' For descending currents the ends are swapped and the segment is the first whose
                ' current is at or below Isc.
                lt_x1 = device.LetThroughPoints(LetThroughPointsCount - 1).x
                lt_x2 = device.LetThroughPoints(0).x
                lt_y1 = device.LetThroughPoints(LetThroughPointsCount - 1).y
                lt_y2 = device.LetThroughPoints(0).y
                If Isc <= lt_x1 Then Return lt_y1
                If Isc >= lt_x2 Then Return lt_y2
                If CRPoint <= Isc Or Indexer = LetThroughPointsCount - 1 Then
                    y1 = device.LetThroughPoints.ElementAt(Indexer - 1).y
                    y2 = device.LetThroughPoints.ElementAt(Indexer).y
                    x1 = device.LetThroughPoints.ElementAt(Indexer - 1).x
                    x2 = device.LetThroughPoints.ElementAt(Indexer).x
                    Exit For

                End If
                Continue For
            Next
            ' Worked example: (1000 A, 10^4 A²s) and (10000 A, 10^5 A²s) give slope 1, so Isc =
            ' 3162 A gives about 31600 A²s. Equal end currents take y1 directly.
            If x2 = x1 Then
                b = y1
            Else
                a = (Math.Log10(y2) - Math.Log10(y1)) / (Math.Log10(x2) - Math.Log10(x1))
                b = Math.Log10(y1) - a * Math.Log10(x1)
                b = 10 ^ (Math.Log10(Isc) * a + b)
            End If
            If b > 0.0 Then

                Return b

            Else
                If lt_x1 > 0.0 Then
                    Return lt_x1
                Else
                    Return 0.0
                End If

            End If
        Catch exc As Exception
            ' Exceptions, such as from a Nothing point list, give 0.
            Return 0.0
        End Try
    End Function

    ''' <summary>
    ''' Same interpolation as the non-fuse path of getLetThrough, for any curve: y at x =
    ''' IntersectionValue, clamped to the end y values outside the range. There is no Try, so
    ''' exceptions reach the caller; fewer than two points leave the loop unrun and return 0.
    ''' </summary>
    Friend Function getIntersectionPointByCurvePoints(ByVal curve As List(Of CurvePoint), ByVal IntersectionValue As Double) As Double
        Dim a As Double = 0.0, b As Double = 0.0 _
            , x1 As Double = 0.0, x2 As Double = 0.0, y1 As Double = 0.0, y2 As Double = 0.0
        Dim lt_y2 As Double = 0.0, lt_y1 As Double = 0.0, lt_x2 As Double = 0.0, lt_x1 As Double = 0.0, Indexer As Integer = 0


        Dim LetThroughPointsCount = curve.Count
        For Indexer = 1 To LetThroughPointsCount - 1
            Dim CRPoint = 0.0
            CRPoint = curve.ElementAt(Indexer).x
            If curve(0).x <= curve(LetThroughPointsCount - 1).x Then
                lt_x1 = curve(0).x
                lt_x2 = curve(LetThroughPointsCount - 1).x
                lt_y1 = curve(0).y
                lt_y2 = curve(LetThroughPointsCount - 1).y
                If IntersectionValue <= lt_x1 Then Return lt_y1
                If IntersectionValue >= lt_x2 Then Return lt_y2
                If CRPoint > IntersectionValue Or Indexer = LetThroughPointsCount - 1 Then
                    y1 = curve.ElementAt(Indexer - 1).y
                    y2 = curve.ElementAt(Indexer).y
                    x1 = curve.ElementAt(Indexer - 1).x
                    x2 = curve.ElementAt(Indexer).x
                    Exit For

                End If
                Continue For

            End If
            lt_x1 = curve(LetThroughPointsCount - 1).x
            lt_x2 = curve(0).x
            lt_y1 = curve(LetThroughPointsCount - 1).y
            lt_y2 = curve(0).y
            If IntersectionValue <= lt_x1 Then Return lt_y1
            If IntersectionValue >= lt_x2 Then Return lt_y2
            If CRPoint <= IntersectionValue Or Indexer = LetThroughPointsCount - 1 Then
                y1 = curve.ElementAt(Indexer - 1).y
                y2 = curve.ElementAt(Indexer).y
                x1 = curve.ElementAt(Indexer - 1).x
                x2 = curve.ElementAt(Indexer).x
                Exit For

            End If
            Continue For
        Next
        If x2 = x1 Then
            b = y1
        Else
            a = (Math.Log10(y2) - Math.Log10(y1)) / (Math.Log10(x2) - Math.Log10(x1))
            b = Math.Log10(y1) - a * Math.Log10(x1)
            b = 10 ^ (Math.Log10(IntersectionValue) * a + b)
        End If
        If b > 0.0 Then

            Return b
        Else
            If lt_x1 > 0.0 Then
                Return lt_x1

            End If
        End If
        Return 0.0

    End Function

    Friend Function getLetThroughObs(ByVal manuf As String, ByVal type As String, ByVal famely As String, ByVal inn As String, ByVal Isc As Double, Optional preArc As Boolean = False) As Double

    End Function

    ''' <summary>
    ''' Returns √(1 + ca·√(t/s) + cb·(t/s)) with t = timeAtPhaseFault and s = cable_s1_tot, at least
    ''' 1 for non-negative inputs; ca and cb depend on the cable's conductor, insulation and normal
    ''' temperature.
    ''' </summary>
    Public Function getNonAdiabaticFactor(ByVal cable_index As Integer, ByVal cable_s1_tot As Double, ByVal timeAtPhaseFault As Double) As Double
        Dim cable = Electrical2OMeditionFunctions.cables(cable_index)
        Dim ca, cb As Double : ca = 0.29 : cb = 0.06
        Dim material As String, insulation As String
        material = cable("element")
        insulation = cable("insulation")
        ' Copper without XLPE keeps 0.29 and 0.06; any other material starts from 0.4 and 0.08;
        ' XLPE picks one pair at or below 60 and another above.
        If material = "Cu" Then
            If insulation = "XLPE" Then
                If CDbl(cable("normal_temperature")) <= 60 Then
                    ca = 0.38 : cb = 0.1
                Else
                    ca = 0.41 : cb = 0.12
                End If
            End If
        Else
            ca = 0.4 : cb = 0.08
            If insulation = "XLPE" Then
                If CDbl(cable("normal_temperature")) <= 60 Then
                    ca = 0.52 : cb = 0.14
                Else
                    ca = 0.57 : cb = 0.16
                End If
            End If
        End If
        ' Example: copper without XLPE, t = 0.4 and s = 16 give t/s = 0.025 and √(1 + 0.0459 +
        ' 0.0015), about 1.023.
        Return Math.Sqrt(1 + (ca * Math.Sqrt(timeAtPhaseFault / cable_s1_tot)) + (cb * (timeAtPhaseFault / cable_s1_tot)))
    End Function

    ''' <summary>
    ''' Returns the device's operating time at FaultCurrent from its time–current curve (x current,
    ''' y time), choosing the minimum, mean or maximum curve by study type and purpose. Currents
    ''' below the curve give its longest time capped at 10000 s; at or beyond the high-current end,
    ''' outside sequence studies, its shortest time with generic-device refinements; otherwise
    ''' log–log interpolation floored at the shortest time. Relays add the breaker opening time from
    ''' their first setting.
    ''' </summary>
    Public Function getTimeAtFaultByCurve(ByVal DeviceIn As DeviceIn, ByVal FaultCurrent As Double, ByVal volts_step As Double, ByVal Curve As TimeAmparesCurve, ByVal DeviceInSettings As List(Of DeviceIn.DeviceSettingContainer), ByVal Earth As Boolean, ByVal isLV As Boolean, ByVal HVLVRatio As Double, Optional TimeAtFaultByCurveStudyType As TimeAtFaultByCurveStudyType = TimeAtFaultByCurveStudyType.Calc, Optional ByVal purpose As GlobalData.EnumCurvePurpose = GlobalData.EnumCurvePurpose.None) As Double
        If Curve Is Nothing Then Return 0
        Dim result = 0.0
        If volts_step <= 0.0 Then volts_step = 1
        ' Zero or negative steps count as 1; the current is divided to match the curve's basis.
        FaultCurrent = FaultCurrent / volts_step
        Dim deviceFamily = DeviceIn.DeviceFamelyType
        Dim a As Double = 0.0, b As Double = 0.0, x1 As Double = 0.0, x2 As Double = 0.0, y1 As Double = 0.0, y2 As Double = 0.0

        Dim curveTimeAtFault As List(Of CurvePoint) = Curve.MaxCurve
        ' Inrush and SequenceMin prefer the minimum curve and jump past the mean-curve choice;
        ' without a usable minimum curve they keep the maximum curve.
        If TimeAtFaultByCurveStudyType = Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Inrush OrElse TimeAtFaultByCurveStudyType = Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMin Then
            If Curve.MinCurve IsNot Nothing AndAlso Curve.MinCurve.Count > 0 Then
                curveTimeAtFault = Curve.MinCurve
                GoTo sk1
            End If
        End If
        ' Only Calc studies switch to the mean curve, and only when the purpose asks for it and
        ' the mean curve exists.
        If TimeAtFaultByCurveStudyType = Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.Calc Then
            If GlobalData.UseMeanCurve(purpose) Then
                Dim CurvePointsMean = Curve.getMeanCurve()
                If CurvePointsMean IsNot Nothing Then curveTimeAtFault = CurvePointsMean
            End If
        End If

sk1:
        If curveTimeAtFault Is Nothing Then Return 0.0
        Dim CurvePointsCount = curveTimeAtFault.Count
        If CurvePointsCount = 0 Then Return 0
        ' After these swaps x_max holds the smaller end current and x_min the larger, whichever
        ' order the points are stored in.
        Dim x_max As Double = curveTimeAtFault.ElementAt(curveTimeAtFault.Count - 1).x
        Dim x_min As Double = curveTimeAtFault.ElementAt(0).x
        Dim y_max As Double = curveTimeAtFault.ElementAt(curveTimeAtFault.Count - 1).y
        Dim y_min As Double = curveTimeAtFault.ElementAt(0).y
        If x_min < x_max Then

            x_max = curveTimeAtFault.ElementAt(0).x
            x_min = curveTimeAtFault.ElementAt(curveTimeAtFault.Count - 1).x

        End If

        ' y_max ends as the longer end time and y_min as the shorter.
        If y_max < y_min Then

            y_max = curveTimeAtFault.ElementAt(0).y
            y_min = curveTimeAtFault.ElementAt(curveTimeAtFault.Count - 1).y

        End If

        ' At or below the low-current end the device is taken to run for the longest time on the
        ' curve, capped at 10000 s.
        If FaultCurrent <= x_max Then
            If y_max > 10000.0 Then y_max = 10000.0
            Return y_max
        End If
        ' At or beyond the high-current end, outside sequence studies, the shortest time on the
        ' curve applies, with the adjustments below.
        If FaultCurrent >= x_min AndAlso TimeAtFaultByCurveStudyType <> Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMax AndAlso TimeAtFaultByCurveStudyType <> Electrical2OMeditionPDFunctions.TimeAtFaultByCurveStudyType.SequenceMin Then
            Dim fRelay_OpeningTime = 0.0
            ' A relay adds the BreakerOpening of its first setting when that setting is a
            ' DeviceSettingRelay; other devices add 0.
            If DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
                fRelay_OpeningTime += If(DeviceInSettings IsNot Nothing AndAlso DeviceInSettings.Count > 0 AndAlso TypeOf DeviceInSettings(0).Selected Is DeviceIn.DeviceSettingRelay, CType(DeviceInSettings(0).Selected, DeviceIn.DeviceSettingRelay).BreakerOpening, 0.0)
            End If
            If DeviceIn.IsGeneric Then
                Select Case deviceFamily
                    Case DeviceType.EnumDeviceInType.MCB, DeviceType.EnumDeviceInType.RCBO, DeviceType.EnumDeviceInType.Fuse
                        ' Generic MCB and RCBO devices return at most 0.01 s here.
                        Dim CurveMax_Isc_min_sec = 0.01
                        If deviceFamily = DeviceType.EnumDeviceInType.Fuse Then
                            ' A generic fuse whose curve ends at 0.1 s or later, with more than
                            ' two points, extends its curve: the log–log line through the
                            ' high-current end and its neighbouring point is followed to
                            ' FaultCurrent, floored at 0.01 s, and used if shorter than y_min.
                            If y_min >= 0.1 Then
                                If CurvePointsCount > 2 Then
                                    Dim Been2x1 As Double = curveTimeAtFault.ElementAt(CurvePointsCount - 2).x
                                    Dim Been2x2 As Double = curveTimeAtFault.ElementAt(1).x
                                    Dim Been2y1 As Double = curveTimeAtFault.ElementAt(CurvePointsCount - 2).y
                                    Dim Been2y2 As Double = curveTimeAtFault.ElementAt(1).y
                                    If Been2x2 < Been2x1 Then
                                        Been2x1 = curveTimeAtFault.ElementAt(1).x
                                        Been2x2 = curveTimeAtFault.ElementAt(CurvePointsCount - 2).x
                                    End If
                                    If Been2y1 < Been2y2 Then
                                        Been2y1 = curveTimeAtFault.ElementAt(1).y
                                        Been2y2 = curveTimeAtFault.ElementAt(CurvePointsCount - 2).y
                                    End If
                                    ' Example: end (1000 A, 0.1 s) and neighbour (500 A, 1 s) give
                                    ' a log slope of about −3.32, so 2000 A gives 0.01 s.
                                    Dim Been2_m As Double = (Math.Log10(Been2y2) - Math.Log10(y_min)) / (Math.Log10(Been2x2) - Math.Log10(x_min))
                                    Dim Been2_a As Double = Math.Log10(y_min) - Been2_m * Math.Log10(x_min)
                                    CurveMax_Isc_min_sec = 10 ^ (Math.Log10(FaultCurrent) * Been2_m + Been2_a)
                                    If CurveMax_Isc_min_sec < 0.01 Then CurveMax_Isc_min_sec = 0.01
                                End If
                            End If
                        End If
                        Return Math.Min(y_min, CurveMax_Isc_min_sec) + fRelay_OpeningTime

                    Case Else
                End Select
            End If
            ' Non-generic devices, and generic ones of other families, take the curve's shortest
            ' time.
            Return y_min + fRelay_OpeningTime

        Else
            Try
                Dim indexer = 0
                Dim LetThroughPointsCount = curveTimeAtFault.Count
                Dim start As Integer = 1
                Dim finish As Integer = LetThroughPointsCount
                Dim increm As Integer = 1
                Dim multip As Integer = -1
                ' The walk starts at the shorter-time end. In reversed order it starts one short
                ' of the end, so its first neighbour (indexer + multip) is the last point.
                If LetThroughPointsCount > 1 AndAlso curveTimeAtFault(0).y > curveTimeAtFault(LetThroughPointsCount - 1).y Then
                    start = LetThroughPointsCount - 2
                    finish = 1
                    increm = -1
                    multip = 1
                End If
                For indexer = start To finish - 1 Step increm
                    Dim CurrentValAtTime As Double = 0.0
                    CurrentValAtTime = curveTimeAtFault.ElementAt(indexer).x

                    ' From the short-time end, the first point whose current does not exceed
                    ' FaultCurrent closes the segment; with no match all coordinates stay zero and
                    ' the result becomes 0, later raised to y_min.
                    If FaultCurrent >= CurrentValAtTime Then
                        y1 = curveTimeAtFault.ElementAt(indexer + multip).y
                        y2 = curveTimeAtFault.ElementAt(indexer).y
                        x1 = curveTimeAtFault.ElementAt(indexer + multip).x
                        x2 = curveTimeAtFault.ElementAt(indexer).x
                        Exit For

                    End If
                    Continue For
                Next
                ' Worked example: (100 A, 10 s) and (1000 A, 0.1 s) give a = −2, so 316 A gives
                ' about 1 s.
                If x2 = x1 Then
                    result = y1
                Else
                    a = (Math.Log10(y2) - Math.Log10(y1)) / (Math.Log10(x2) - Math.Log10(x1))
                    b = Math.Log10(y2) - a * Math.Log10(x2)
                    result = 10 ^ (Math.Log10(FaultCurrent) * a + b)
                End If
                ' A generic MCB or RCBO matched at index 1 with a time of 0.1 s or less is set to
                ' 0.01 s.
                If indexer = 1 AndAlso result <= 0.1 AndAlso DeviceIn.IsGeneric Then
                    If deviceFamily = DeviceType.EnumDeviceInType.MCB OrElse deviceFamily = DeviceType.EnumDeviceInType.RCBO Then
                        result = 0.01
                    End If
                End If
                Dim RelayOperatingTime = 0.0
                If DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
                    RelayOperatingTime += If(DeviceInSettings IsNot Nothing AndAlso DeviceInSettings.Count > 0 AndAlso TypeOf DeviceInSettings(0).Selected Is DeviceIn.DeviceSettingRelay, CType(DeviceInSettings(0).Selected, DeviceIn.DeviceSettingRelay).BreakerOpening, 0.0)
                End If
                ' The curve's shortest time is a floor, so interpolated or extrapolated times
                ' below it are raised to y_min.
                If result >= y_min Then Return result + RelayOperatingTime
                Return y_min + RelayOperatingTime
            Catch ex As Exception
                ' Any exception during the walk gives 0.
                Return 0.0
            End Try

        End If


    End Function
    ''' <summary>
    ''' RCD operating time at earth-fault current Ief, read from the curve HasRCDCurve returns for
    ''' the settings; no curve gives 0.
    ''' </summary>
    Public Function getRCDTime(ByVal rcd As DeviceIn, ByVal Ief As Double, ByVal _settings As List(Of DeviceIn.DeviceSettingContainer)) As Double

        Dim curve = rcd.HasRCDCurve(_settings)
        If curve Is Nothing Then Return 0
        Return Electrical2OMeditionPDFunctions.getIntersectionPointByCurvePoints(curve, Ief)

    End Function

    Public Function getMethodDescriptionByMethodCode(ByVal code As String) As Hashtable
        If code.Contains("/") Then
            code = Electrical2OMeditionFunctions.FixMethodCode(code)
        End If
        Return Electrical2OMeditionFunctions.methods_descriptions.Item(Electrical2OMeditionFunctions.methods.Item(code).Item("info_code"))
    End Function
End Module
