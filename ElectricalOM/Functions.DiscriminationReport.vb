' Renders and evaluates discrimination between an element's protective device and the protection
' above it. One function draws a log-log time/current chart onto a new bitmap. It draws the grid
' and labels from the given ranges, then marker lines for the earth-fault and maximum
' short-circuit currents, then the upstream and downstream device curves, adding residual-current
' curves when their ratings are positive. The other function walks up the tree from the element to
' the first supply-type node that uses a CPD or incomer short-circuit device, or else to the root.
' It builds that node's curve and passes both curves to pdFunctions.checkDesctiminationByCurve.
' The drawing function writes the module-level xFactor and yFactor before its coordinate
' arithmetic reads them.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Tree

Partial Module Functions

    ''' <summary>
    ''' Returns a bitmap 150 px wider and 100 px taller than the plot area, leaving room for axis
    ''' labels and titles; the caller owns the bitmap. Currents are plotted in hundredths of an
    ''' ampere: the grid labels divide by 100 and the marker lines multiply by 100.
    ''' </summary>
    Public Function drawTimeAmperesCurveForDiscriminationReport(upstreamTimeAmperes As Hashtable, downstreamTimeAmperes As Hashtable, left As Integer, top As Integer, width As Integer, height As Integer, min_time As Double, max_time As Double, min_ampere As Double, max_ampere As Double, maUp As Double, maTypeUp As String, maDown As Double, maTypeDown As String, maxIsc As Double, Ief As Double, element As element, RCDAdjustableSecUp As Double, RCDAdjustableSecDown As Double) As Bitmap

        Dim pic As New Bitmap(width + 150, height + 100) : Dim g As Graphics
        Dim list_of_paths As New ArrayList : Dim listOfAxisPaths As New ArrayList()
        Dim listOfAxisPathsBackground As New ArrayList()

        ' Number of decades each axis spans, rounded up. For min_time 0.01 and max_time 100 this
        ' is 4, so each time decade gets height/4 pixels.
        yFactor = Math.Ceiling(Math.Log10(max_time) - Math.Log10(min_time))
        xFactor = Math.Ceiling(Math.Log10(max_ampere) - Math.Log10(min_ampere))

        g = Graphics.FromImage(pic)
        Dim labelFont As New Font("arial", 10, FontStyle.Regular) : Dim boldLabelFont As New Font("arial", 10, FontStyle.Bold)
        g.Clear(Color.Cornsilk)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        Dim position As Integer = 0 : Dim multiply_factor As Integer = 1
        Dim yPositionConstant As Double = 0 : Dim decadeTime As Double = min_time
        ' Runs 9 × yFactor + 1 times: nine lines per decade (multipliers 1 to 9) plus the closing
        ' decade line at the top. With yFactor 4 that is 37 lines, with decade lines at positions
        ' 1, 10, 19, 28 and 37.
        For position = 1 To (yFactor * 10) - yFactor + 1
            Dim x1 As Integer = left : Dim x2 As Integer = left + width
            Dim y1 As Integer = top
            ' After multiplier 9 the counter wraps to 1 and the offset moves up one decade, so
            ' this line starts the next decade.
            If multiply_factor = 10 Then
                yPositionConstant += height / yFactor
                multiply_factor = 1 : decadeTime *= 10 'schma leptwn
            End If
            ' Log scale measured up from the bottom edge: multiplier m in decade d sits (log10(m)
            ' + d) · height/yFactor above the bottom. For example, m = 2 lands about 0.301 of a
            ' decade up.
            y1 = height + top - (Math.Log10(multiply_factor) * height / yFactor + yPositionConstant)

            If multiply_factor = 1 Then
                Dim pBackgroundHorizontal As New Drawing2D.GraphicsPath
                pBackgroundHorizontal.AddLine(New PointF(x1 - 5, y1), New PointF(x2, y1))
                listOfAxisPathsBackground.Add(pBackgroundHorizontal)
                ' Decade labels: 1000 shows as 1k, 0.001 as 1m, and values in between are drawn as
                ' they are.
                If decadeTime >= 1000 Then
                    g.DrawString((decadeTime / 1000) & "k", labelFont, Brushes.Black, x1 - 35, y1 - 10)
                ElseIf decadeTime <= 0.001 Then
                    g.DrawString((decadeTime * 1000) & "m", labelFont, Brushes.Black, x1 - 35, y1 - 10)
                Else
                    g.DrawString(decadeTime, labelFont, Brushes.Black, x1 - 35, y1 - 10)
                End If
            Else
                ' Position 13 is multiplier 4 in the second decade and position 23 is multiplier 5
                ' in the third. With min_time 0.01 these are 0.4 s and 5 s, matching the fixed
                ' bold labels, and they become dashed black lines.
                If position = 13 Then
                    Dim p As New Drawing2D.GraphicsPath()
                    p.AddLine(New PointF(x1 - 5, y1), New PointF(x2, y1))
                    listOfAxisPaths.Add(p)
                    g.DrawString(0.4, boldLabelFont, Brushes.Black, x1 - 35, y1 - 10)
                ElseIf position = 23 Then

                    Dim p As New Drawing2D.GraphicsPath()
                    p.AddLine(New PointF(x1 - 5, y1), New PointF(x2, y1))
                    listOfAxisPaths.Add(p)
                    g.DrawString(5, boldLabelFont, Brushes.Black, x1 - 35, y1 - 10)
                Else
                    ' Other intermediate multipliers become light-gray minor lines, without the 5
                    ' px tick that decade lines extend to the left of the plot.
                    Dim p As New Drawing2D.GraphicsPath()
                    p.AddLine(New PointF(x1, y1), New PointF(x2, y1))
                    list_of_paths.Add(p)
                End If
            End If
            multiply_factor += 1
        Next
        yPositionConstant = 0 : multiply_factor = 1
        Dim decadeAmpere As Double = min_ampere

        ' Same decade stepping for the current axis; yPositionConstant is reused here as the
        ' horizontal decade offset.
        For position = 1 To (xFactor * 10) - xFactor + 1
            Dim x As Integer
            Dim y2 As Integer = height + top : Dim y1 As Integer = top + 0
            If multiply_factor = 10 Then
                yPositionConstant += width / xFactor
                multiply_factor = 1
                decadeAmpere *= 10 'for grid lines
            End If

            x = left + (Math.Log10(multiply_factor) * width / xFactor + yPositionConstant)

            If multiply_factor = 1 Then
                Dim pBackgroundVertical As New Drawing2D.GraphicsPath
                pBackgroundVertical.AddLine(New PointF(x, y2 + 5), New PointF(x, y1))
                listOfAxisPathsBackground.Add(pBackgroundVertical)
                ' Labels divide by 100 because plotted values are hundredths of an ampere. A
                ' decade value of 100000 reads 1k (1000 A), 10000 reads 100, and 100000000 reads
                ' 1M.
                If decadeAmpere >= 100000000 Then
                    g.DrawString((decadeAmpere / 100000000) & "M", labelFont, Brushes.Black, x - 5, y2 + 10)
                ElseIf decadeAmpere >= 100000 Then
                    g.DrawString((decadeAmpere / 100000) & "k", labelFont, Brushes.Black, x - 5, y2 + 10)
                Else
                    g.DrawString(decadeAmpere / 100, labelFont, Brushes.Black, x - 5, y2 + 10)
                End If
            Else
                Dim p As New Drawing2D.GraphicsPath()
                p.AddLine(New PointF(x, y2), New PointF(x, y1))
                list_of_paths.Add(p)
            End If
            multiply_factor += 1
        Next
        'TO GRAFHMA GIA TOUS AXONES

        If lang = "_en" Then
            g.DrawString("Time(sec)", New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 30, CInt(height / 2 + top - 30), New StringFormat(StringFormatFlags.DirectionVertical))
            g.DrawString("Current(Α)", New Font("Arial", 10, FontStyle.Bold), Brushes.Black, CInt(left + width / 2 - 15), height + top + 30)
        Else
            g.DrawString("Χρόνος(sec)", New Font("Arial", 10, FontStyle.Bold), Brushes.Black, 30, CInt(height / 2 + top - 30), New StringFormat(StringFormatFlags.DirectionVertical))
            g.DrawString("Ρεύμα(Α)", New Font("Arial", 10, FontStyle.Bold), Brushes.Black, CInt(left + width / 2 - 15), height + top + 30)
        End If
        Dim fillBrush As New SolidBrush(Color.FromArgb(180, 180, 180, 180))

        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Drawing order sets the layering: minor lines first, then the 2 px gray decade lines,
        ' then the dashed markers, so heavier lines end on top.
        For Each grd_path As Drawing2D.GraphicsPath In list_of_paths 'gia ta lighter axones
            g.DrawPath(Pens.LightGray, grd_path)
        Next
        Dim backgroundPen As New Pen(Color.Gray, 2)
        For Each path As Drawing2D.GraphicsPath In listOfAxisPathsBackground
            g.DrawPath(backgroundPen, path)
        Next
        backgroundPen.Dispose()
        For Each p As Drawing2D.GraphicsPath In listOfAxisPaths
            Dim pen As New Pen(Color.Black) : pen.Width = 2
            pen.DashStyle = Drawing2D.DashStyle.Dash
            g.DrawPath(pen, p)
            pen.Dispose()
        Next

        ' Vertical marker at the earth-fault current, scaled by Default_optionsCalcDiscrSensAmpere
        ' and by 100 into plot units. Its x is the decade width times log10 of that value,
        ' measured from the left edge, and it runs from six decades above the bottom down to the
        ' bottom, since log10(1) is 0. Skipped when Ief is zero or negative, where the logarithm
        ' is undefined.
        If Ief > 0 Then
            'sto Ief
            Dim startingPoint As New PointF(left + (width / xFactor) * Math.Log10(Ief * Default_optionsCalcDiscrSensAmpere * 100), top + height - (height / yFactor) * Math.Log10(1000000) - 15)
            Dim startingPoint2 As New PointF(left + (width / xFactor) * Math.Log10(Ief * Default_optionsCalcDiscrSensAmpere * 100) - 10, top + height - (height / yFactor) * Math.Log10(1000000) - 35)
            Dim endingPoint As New PointF(left + (width / xFactor) * Math.Log10(Ief * Default_optionsCalcDiscrSensAmpere * 100), top + height - (height / yFactor) * Math.Log10(1))
            Dim p2 As New Pen(Color.DarkRed) : p2.DashStyle = Drawing2D.DashStyle.Dash : p2.Width = 3
            g.DrawLine(p2, startingPoint, endingPoint)
            p2.Dispose()
            g.DrawString("Ief", New Font("Arial", 10, FontStyle.Bold), Brushes.DarkRed, startingPoint2)
        End If

        ' Same marker for the maximum short-circuit current, in red, with its label shifted
        ' further left to fit the longer text.
        If maxIsc > 0 Then

            'sto maxIsc
            Dim startingPoint As New PointF(left + (width / xFactor) * Math.Log10(maxIsc * Default_optionsCalcDiscrSensAmpere * 100), top + height - (height / yFactor) * Math.Log10(1000000) - 5)
            Dim startingPoint2 As New PointF(left + (width / xFactor) * Math.Log10(maxIsc * Default_optionsCalcDiscrSensAmpere * 100) - 23, top + height - (height / yFactor) * Math.Log10(1000000) - 25)
            Dim endingPoint As New PointF(left + (width / xFactor) * Math.Log10(maxIsc * Default_optionsCalcDiscrSensAmpere * 100), top + height - (height / yFactor) * Math.Log10(1))
            Dim p2 As New Pen(Color.Red) : p2.DashStyle = Drawing2D.DashStyle.Dash : p2.Width = 3
            g.DrawLine(p2, startingPoint, endingPoint)
            p2.Dispose()
            g.DrawString("maxIsc", New Font("Arial", 10, FontStyle.Bold), Brushes.Red, startingPoint2)

        End If

        ' The upstream curve uses a 5 px pen and the downstream curve a 2 px pen drawn later, so
        ' where they coincide the thin downstream line stays visible on the wide upstream band.
        ' Each path is also filled with semi-transparent gray.
        Dim upstreamPen As New Pen(Color.GreenYellow, 5) : Dim downstreamPen As New Pen(Color.Aqua, 2)
        Dim pU As Drawing2D.GraphicsPath = drawDeviceInTimeAmperesCurve(upstreamTimeAmperes, left, top, width, height)
        g.DrawPath(upstreamPen, pU)
        g.FillPath(fillBrush, pU)

        ' Residual-current curve for the upstream device, added only when its rating is positive,
        ' with its adjustable delay passed through.
        If maUp > 0 Then
            pU = drawDeviceInTimeAmperesCurveEARTH(maUp, maTypeUp, left, top, width, height, RCDAdjustableSecUp)

            g.DrawPath(upstreamPen, pU)
            g.FillPath(fillBrush, pU)
        End If
        pU = drawDeviceInTimeAmperesCurve(downstreamTimeAmperes, left, top, width, height)
        g.DrawPath(downstreamPen, pU)
        g.FillPath(fillBrush, pU)
        If maDown > 0 Then
            pU = drawDeviceInTimeAmperesCurveEARTH(maDown, maTypeDown, left, top, width, height, RCDAdjustableSecDown)
            g.DrawPath(downstreamPen, pU)
            g.FillPath(fillBrush, pU)
        End If
        upstreamPen.Dispose() : downstreamPen.Dispose()

        ' Frame around the whole bitmap; the minus one keeps the right and bottom edges inside the
        ' image.
        g.DrawRectangle(New Pen(Color.Black, 5), 0, 0, width + 150 - 1, height + 100 - 1)
        labelFont.Dispose() : boldLabelFont.Dispose()
        g.Dispose()

        Return pic

    End Function

    ''' <summary>
    ''' Returns True when there is nothing to compare. Otherwise it returns the curve comparison
    ''' between this element (or its incomer, when Incomer is set on a db) and the upstream
    ''' protection found by the walk below.
    ''' </summary>
    Public Function CheckDiscriminationWithUpstreamTx(ByVal this As element, Optional EarthFault As Boolean = False, Optional ByVal Incomer As Boolean = False)
        Dim Upstream As TimeAmparesCurve = Nothing
        Dim Downstream As TimeAmparesCurve = If(Incomer, DirectCast(this, db).IncomersTimeAmperesCurve, this.TimeAmperesCurve)
        Dim UpstreamTx As TreeNode = this.ParentForSchedules


        Dim CurrentUpstreamValue As Double = 0

        ' Fault current for the check: the earth-fault current in earth-fault mode, maxIsc for an
        ' incomer, else NonLimitedIscMaxStartingPoint.
        If EarthFault Then
            CurrentUpstreamValue = this.Ief
        ElseIf Incomer Then
            CurrentUpstreamValue = this.maxIsc
        Else
            CurrentUpstreamValue = this.NonLimitedIscMaxStartingPoint
        End If

        If Not IsNothing(Downstream) Then

            Dim IsTxIsolated As Boolean = False

            ' Climbs from ParentForSchedules, remembering whether any supply-type node passed is
            ' an isolated transformer. It stops on the first supply-type node using a CPD or
            ' incomer short-circuit device, or on the root, leaving UpstreamTx at that node rather
            ' than Nothing.
            While Not UpstreamTx Is Nothing

                'if upstream tx is STN then no comm with ISC

                If UpstreamTx.TreeNodeType = TreeNode.EnumTreeNodeType.Supply Then

                    IsTxIsolated = IsTxIsolated OrElse (DirectCast(UpstreamTx, db).IsTransformer AndAlso DirectCast(UpstreamTx, db).TransformerIsolated)

                    If DirectCast(UpstreamTx, db).useCPD OrElse DirectCast(UpstreamTx, db).useIncomerSC Then

                        Exit While

                    End If

                End If

                If UpstreamTx.Parent Is Nothing Then
                    Exit While
                End If

                UpstreamTx = UpstreamTx.Parent

            End While


            ' UpstreamTx is Nothing here only when ParentForSchedules was Nothing.
            If Not UpstreamTx Is Nothing Then

                Dim tempParallelProtection As Double = 1

                If UpstreamTx.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then

                    Dim thisDb As db = DirectCast(UpstreamTx, db)

                    ' A curve is built only when the node's DC flag equals the element's. The
                    ' incomer short-circuit device takes priority over the CPD, and both use the
                    ' voltage step between the element and the node.
                    If thisDb.DC = this.DC Then ''PPOLOGISMOS

                        If thisDb.useIncomerSC Then

                            Upstream = New TimeAmparesCurve(thisDb.DeviceInIncomerSC, thisDb.DeviceSettingsIncomer, thisDb.DC_Ikm_Incomer, thisDb.getParallelProtectionWithDeratingIncomer, False, this.getVoltStep(UpstreamTx), UpstreamTx, False)

                        ElseIf thisDb.useCPD Then

                            Upstream = New TimeAmparesCurve(thisDb.DeviceInSC, thisDb.DeviceSettings, thisDb.DC_Ikm, thisDb.getParallelProtectionWithDerating, False, this.getVoltStep(UpstreamTx), UpstreamTx, False)

                        End If

                        ' Read even when no curve was built; it only matters if Upstream is set.
                        tempParallelProtection = thisDb.ParallelProtectionForSelectivityCheck

                    End If

                    ' For an earth fault, any isolated transformer met on the way up drops the
                    ' upstream curve, so the function returns True.
                    If EarthFault Then
                        If IsTxIsolated Then
                            Upstream = Nothing
                        End If

                    End If

                ElseIf UpstreamTx.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Tx Then

                    Dim thisSupply As supply = DirectCast(UpstreamTx, supply)

                    ' A transformer node yields a curve only when GlobalData.DNOSelectivity is on.
                    ' EAC protection is preferred, then HV protection when it is both allowed and
                    ' selected; otherwise no check is made.
                    If GlobalData.DNOSelectivity Then

                        If thisSupply.UseEACProtection Then

                            Upstream = New TimeAmparesCurve(thisSupply.EACProtectionDeviceIn, thisSupply.EACdeviceSettings, thisSupply.DC_Ikm, thisSupply.ParallelProtection * thisSupply.ParallelProtectionDerating, False, this.getVoltStep(UpstreamTx), UpstreamTx, False)

                        ElseIf thisSupply.AllowHVProtection AndAlso thisSupply.UseHVProtection Then

                            ' HV protection passes 1 in place of DC_Ikm and a voltage multiplier
                            ' based on the element's three-phase voltage. That voltage is taken
                            ' directly for type 3 or phase-to-phase elements and derived from the
                            ' phase voltage and supply connection otherwise.
                            Upstream = New TimeAmparesCurve(thisSupply.HVProtectionDeviceIn, thisSupply.HVdeviceSettings, 1, thisSupply.HVParallelProtection * thisSupply.HVParallelProtectionDerating, False, thisSupply.getHVtoLVVoltageMultipierForDowstreamTxSelectivityCheck(If(this.type = 3 OrElse this.IsPhPh, this.VoltsThreePhase, get3PhVoltsFrom1Ph(this.VoltsPhase, thisSupply.SupplyConnection))), UpstreamTx, False)

                        End If

                    End If


                End If
                If Not (Downstream Is Nothing) AndAlso Not (Upstream Is Nothing) Then

                    ' CInt rounds tempParallelProtection to the nearest integer with ties to even,
                    ' so 2.5 becomes 2. For an incomer check, the incomer's rated current is
                    ' passed instead of the element's.
                    Return pdFunctions.checkDesctiminationByCurve(Upstream, Downstream, 1000000, If(Incomer, DirectCast(this, db).IncomerInn, this.Inn), CurrentUpstreamValue, CInt(tempParallelProtection), this.ParallelProtectionForSelectivityCheck)

                End If

            End If


        End If
        ' Reached when there is no downstream curve, no upstream node or no upstream curve, so any
        ' case that cannot be checked counts as passing.
        Return True

    End Function

End Module
