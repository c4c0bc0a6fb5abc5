' Rebuilds the curve viewer's drawing for one curve type. It replaces the logarithmic axis entity,
' redraws the vertical marker lines for fault, load and arc currents, and rebuilds the legend rows
' under the chart. Values come from SelectedCircuit when it is set, otherwise from SelectedSupply.
' Each drawn object is kept in a class field and the old entity is removed from
' ActiveDoc.Model.Entities before a new one is made, so repeated calls replace the drawing rather
' than stack it. SetMinMax must run first, because minX, maxX, minY and maxY set both the axis
' extent and which markers get inserted; the PDViewer visibility calls at the end then reapply the
' toolbar state.
Imports ElectricalCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.CurveViewer
Imports ElectricalOMCommon.CurveViewer.CurveInstance
Imports ElectricalOMCommon.Electrical2OMeditionPDFunctions
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraReports
Imports CustomVDFObjects

Partial Public Class CurveViewer

    ''' <summary>
    ''' Rebuilds axis, markers and legend for curve type ct, working from the selection state
    ''' already held in the class. Callers switch between time-current, let-through and
    ''' current-limiting views through this method.
    ''' </summary>
    Public Sub CreateAxis(ByVal ct As EnumCurveTypes)
        ' CurveType is stored before anything is drawn, because later checks such as the motor
        ' legend condition read CurveType rather than ct.
        CurveType = ct

        ' The armour and separate cpc fields are cleared here. The armour legend row further down
        ' is drawn only if armour_cpc1 has been set again, presumably by DrawCableCPCLetThrough,
        ' during this call.
        armour_cpc1 = Nothing
        armour_cpc2 = Nothing

        sep_cpc1 = Nothing
        sep_cpc2 = Nothing

        ' The previous scale is taken out of the entity list and flagged Deleted, so only one axis
        ' exists in the model after each rebuild.
        If logScale IsNot Nothing Then
            ActiveDoc.Model.Entities.RemoveItem(logScale)
            logScale.Deleted = True
        End If
        ' Resetting NextColorIndex to -1 restarts the colour sequence for curves drawn after this
        ' rebuild.
        NextColorIndex = -1
        ' SetMinMax fills minX, maxX, minY and maxY for this curve type. Every coordinate
        ' conversion and every in-range test below depends on these values, so this call must stay
        ' ahead of them.
        SetMinMax(ct)

        ' A new scale object is built on every call rather than reused. Its axis bounds are copied
        ' from the freshly computed min and max fields.
        logScale = New LogarithmicScale()
        logScale.ForEdit = False
        logScale.Label = "p"
        ' The scale is tied to ActiveDoc and takes the document defaults before its own properties
        ' are set, so the colours and labels set below override those defaults.
        logScale.SetUnRegisterDocument(ActiveDoc)
        logScale.setDocumentDefaults()

        logScale.minX = minX
        logScale.minY = minY
        logScale.maxX = maxX
        logScale.maxY = maxY
        logScale.IsTimeCurrent = False
        ' Each curve type picks its axis labels and tick style. Time-current uses plain numbers;
        ' the two fault-current views use power notation. IsTimeCurrent is True only for TimeAmps.
        If ct = EnumCurveTypes.TimeAmps Then
            ' The X label carries the system voltage. A selected circuit gives its rounded PD
            ' selection voltage. A supply gives its rounded PD selection voltage when it uses EAC
            ' protection without MV arc flash; otherwise it gives PrimaryVoltage times 1000, so 11
            ' appears as "@11000V". With neither selected, no voltage suffix is added.
            logScale.LabelX = "Current - I (A)" + If(SelectedCircuit IsNot Nothing, " @" & Math.Round(SelectedCircuit.getVoltsForPDSelection()) & "V", If(SelectedSupply IsNot Nothing, " @" & If(SelectedSupply.UseEACProtection AndAlso Not SelectedSupply.MVUseArcFlash, Math.Round(SelectedSupply.getVoltsForPDSelection()), SelectedSupply.PrimaryVoltage * 1000) & "V", ""))
            logScale.LabelY = "Time - t (s)"
            logScale.IsTimeCurrent = True
            logScale.AxesStyle = LogarithmicScale.EnumAxesStyle.Number

        ElseIf ct = EnumCurveTypes.Letthrough Then
            ' Let-through view: the X axis is prospective fault current and the Y axis is energy
            ' I²t.
            logScale.LabelX = "Prospective Fault Current (A)"
            logScale.LabelY = "Energy Let-through I²t (A²s)"
            logScale.AxesStyle = LogarithmicScale.EnumAxesStyle.Power

        ElseIf ct = EnumCurveTypes.CurrentLimiting Then
            ' Current-limiting view: the X axis is prospective fault current and the Y axis is the
            ' limited peak current.
            logScale.LabelX = "Prospective Fault Current (A)"
            logScale.LabelY = "Limited Peak Fault Current (A)"
            logScale.AxesStyle = LogarithmicScale.EnumAxesStyle.Power

        End If

        ' The document background and the plot area colours are set on every rebuild, so the chart
        ' looks the same whichever curve type was shown before.
        ActiveDoc.Palette.Background = Color.Cornsilk
        logScale.BackColor = New vdObjects.vdColor(System.Drawing.Color.WhiteSmoke)
        logScale.LinesColor = New vdObjects.vdColor(System.Drawing.Color.LightGray)
        logScale.BorderColor = New vdObjects.vdColor(System.Drawing.Color.Gray)
        logScale.TextColor = New vdObjects.vdColor(System.Drawing.Color.Black)

        ' The scale goes in at index 0, at the head of the entity list. Every marker line below is
        ' inserted at index 1, so markers sit right after the scale and ahead of entities added
        ' with Add. Each new InsertAt(1) pushes the markers added before it further down the list.
        ActiveDoc.Model.Entities.InsertAt(0, logScale)
        ' Update runs before any legend is placed, since every legend position below is measured
        ' from logScale.BoundingBox.Min.
        logScale.Update()
        ' The motor and overload legend entities are removed here, before the branches that may
        ' recreate them. The motor entry is only rebuilt when its TimeAmps conditions hold further
        ' down.
        If l_m IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_m)
        If l_m_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_m_txt)
        If l_ol IsNot Nothing Then
            ActiveDoc.Model.Entities.RemoveItem(l_ol)
            l_ol = Nothing
        End If
        If l_ol_txt IsNot Nothing Then
            ActiveDoc.Model.Entities.RemoveItem(l_ol_txt)
            l_ol_txt = Nothing
        End If

        ' m holds the origin maximum fault current in amps. The legend text after the marker
        ' branches reads it, and it stays 0 if no branch assigns it, for example a
        ' current-limiting view with only a supply selected.
        Dim m As Double
        If ct = EnumCurveTypes.CurrentLimiting Then
            'Limitators

            If SelectedCircuit IsNot Nothing Then
                ' In the current-limiting view the IscMin field is reused for the load-end maximum
                ' Isc, not the minimum; its label "Max Isc End" shows this.
                ActiveDoc.Model.Entities.RemoveItem(IscMin)
                ActiveDoc.Model.Entities.RemoveItem(Ief)

                With SelectedCircuit

                    ' A vertical marker is a line from (I, maxY) to (I, minY) in curve
                    ' coordinates. GetGpointFromCurvePoint maps the current and the axis limits
                    ' onto the drawing, so the line spans the full plot height at that current.
                    IscMin = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(.maxIsc, maxY), GetGpointFromCurvePoint(.maxIsc, minY))
                    IscMin.PenColor.SystemColor = Color.BlueViolet
                    IscMin.PenWidth = 0.1
                    IscMin.LineTypeScale = 3
                    IscMin.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ' Currents are in amps and labels in kA rounded to 2 places; for example 12
                    ' 345 A is labelled "12.35kA".
                    IscMin.Label = "Max Isc End = " & Math.Round(.maxIsc / 1000, 2) & "kA"
                    ' Visibility is Not Checked on the matching toolbar button. A checked button
                    ' gives False, which converts to 0, the same value the withstand legend rows
                    ' below assign when their button is checked.
                    If PDViewer IsNot Nothing Then IscMin.visibility = Not PDViewer.ToolStripButtonShowMinIsc.Checked
                    ' The marker is inserted only when the current lies strictly inside (minX,
                    ' maxX). A value equal to a limit, or outside the range, is built but never
                    ' added to the model.
                    If minX < .maxIsc AndAlso maxX > .maxIsc Then ActiveDoc.Model.Entities.InsertAt(1, IscMin)

                    ' Under NEC the line shows the sizing load instead of Ib. A distribution board
                    ' uses nec_total_load. Other nodes scale Ib by 1.25 when NECContLoad is set,
                    ' so a 40 A continuous load is drawn at 50 A.
                    Dim myIb As Double = .Ib
                    Dim DesignTxt As String = "Ib = "
                    If CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                        DesignTxt = "Sizing Load = "
                        If .TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                            myIb = CType(SelectedCircuit, db).nec_total_load
                        Else
                            myIb = myIb * If(.NECContLoad, 1.25, 1.0)
                        End If
                    End If

                    ' The previous Ib entity is removed before the field is overwritten; otherwise
                    ' the old line would stay in the model with no reference left to remove it
                    ' later.
                    ActiveDoc.Model.Entities.RemoveItem(Ib)
                    Ib = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(myIb, maxY), GetGpointFromCurvePoint(myIb, minY))
                    Ib.PenColor.SystemColor = Color.DarkGoldenrod
                    Ib.PenWidth = 0.1
                    Ib.LineTypeScale = 3
                    Ib.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    Ib.Label = DesignTxt & myRound(myIb, 2) & "A"

                    If PDViewer IsNot Nothing Then Ib.visibility = Not PDViewer.ToolStripButtonShowIb.Checked
                    If minX < myIb AndAlso maxX > myIb Then ActiveDoc.Model.Entities.InsertAt(1, Ib)

                    ' In the current-limiting view the IscMax marker uses the non-limited maximum
                    ' Isc at the circuit start. The same value is kept in m for the origin legend
                    ' text.
                    m = .NonLimitedIscMaxStartingPoint
                    ActiveDoc.Model.Entities.RemoveItem(IscMax)
                    IscMax = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(m, maxY), GetGpointFromCurvePoint(m, minY))
                    IscMax.PenColor.SystemColor = Color.DeepSkyBlue
                    IscMax.PenWidth = 0.1
                    IscMax.LineTypeScale = 3
                    IscMax.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    IscMax.Label = "Max Isc Start = " & Math.Round(m / 1000, 2) & "kA"
                    If PDViewer IsNot Nothing Then IscMax.visibility = Not PDViewer.ToolStripButtonShowMaxIsc.Checked
                    If minX < m AndAlso maxX > m Then ActiveDoc.Model.Entities.InsertAt(1, IscMax)
                    ' IscMaxIncomer is only removed here and is not recreated, so no incomer
                    ' marker appears in the current-limiting view.
                    ActiveDoc.Model.Entities.RemoveItem(IscMaxIncomer)

                    ' Arc-current markers are delegated to setArcCurrentLinets, which runs after
                    ' all other markers for the circuit are placed.
                    setArcCurrentLinets(SelectedCircuit)
                End With
            ElseIf SelectedSupply IsNot Nothing Then
                ' With only a supply selected, the current-limiting view draws just its
                ' arc-current markers.
                setArcCurrentLinetsSupply(SelectedSupply)
            End If
        Else

            ' Time-current and let-through views: the circuit is treated as an element for all
            ' marker values.
            If SelectedCircuit IsNot Nothing Then

                With CType(SelectedCircuit, element)
                    ActiveDoc.Model.Entities.RemoveItem(IscMin)
                    ' Here IscMin really marks the minimum fault current, unlike the
                    ' current-limiting branch above.
                    IscMin = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(.minIsc, maxY), GetGpointFromCurvePoint(.minIsc, minY))
                    IscMin.PenColor.SystemColor = Color.BlueViolet
                    IscMin.PenWidth = 0.1
                    IscMin.LineTypeScale = 3
                    IscMin.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    IscMin.Label = "Min Isc = " & Math.Round(.minIsc / 1000, 2) & "kA"
                    If PDViewer IsNot Nothing Then IscMin.visibility = Not PDViewer.ToolStripButtonShowMinIsc.Checked
                    ' Same strict in-range rule as the other markers: minIsc must be above minX
                    ' and below maxX to be drawn.
                    If minX < .minIsc AndAlso maxX > .minIsc Then ActiveDoc.Model.Entities.InsertAt(1, IscMin)

                    ' Same NEC sizing-load rule as in the current-limiting branch: nec_total_load
                    ' for a board, otherwise Ib times 1.25 for continuous loads.
                    Dim myIb As Double = .Ib
                    Dim DesignTxt As String = "Ib = "
                    If CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                        DesignTxt = "Sizing Load = "
                        If .TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                            myIb = CType(SelectedCircuit, db).nec_total_load
                        Else
                            myIb = myIb * If(.NECContLoad, 1.25, 1.0)
                        End If
                    End If

                    ActiveDoc.Model.Entities.RemoveItem(Ib)
                    Ib = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(myIb, maxY), GetGpointFromCurvePoint(myIb, minY))
                    Ib.PenColor.SystemColor = Color.DarkGoldenrod
                    Ib.PenWidth = 0.1
                    Ib.LineTypeScale = 3
                    Ib.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    Ib.Label = DesignTxt & Math.Round(myIb, 2) & "A"

                    If PDViewer IsNot Nothing Then Ib.visibility = Not PDViewer.ToolStripButtonShowIb.Checked
                    If minX < myIb AndAlso maxX > myIb Then ActiveDoc.Model.Entities.InsertAt(1, Ib)

                    ' m again takes the non-limited maximum Isc at the start. The origin legend
                    ' row later formats it to 4 places in kA.
                    m = .NonLimitedIscMaxStartingPoint
                    ActiveDoc.Model.Entities.RemoveItem(IscMax)
                    IscMax = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(m, maxY), GetGpointFromCurvePoint(m, minY))
                    IscMax.PenColor.SystemColor = Color.DeepSkyBlue
                    IscMax.PenWidth = 0.1
                    IscMax.LineTypeScale = 3
                    IscMax.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    IscMax.Label = "Max Isc = " & Math.Round(m / 1000, 2) & "kA"
                    If PDViewer IsNot Nothing Then IscMax.visibility = Not PDViewer.ToolStripButtonShowMaxIsc.Checked
                    If minX < m AndAlso maxX > m Then ActiveDoc.Model.Entities.InsertAt(1, IscMax)
                    ' The incomer marker is always removed first, and only the let-through and
                    ' time-amps cases below recreate it.
                    ActiveDoc.Model.Entities.RemoveItem(IscMaxIncomer)

                    ' In the let-through and time-amps views two maximum-fault lines are shown:
                    ' IscMax is relabelled as the origin value and a separate green line marks the
                    ' incomer maxIsc. Both follow the ShowMaxIsc button.
                    If ct = EnumCurveTypes.Letthrough OrElse ct = EnumCurveTypes.TimeAmps Then
                        IscMax.Label = "Origin Max Isc = " & Math.Round(m / 1000, 2) & "kA"
                        IscMaxIncomer = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(.maxIsc, maxY), GetGpointFromCurvePoint(.maxIsc, minY))
                        IscMaxIncomer.PenColor.SystemColor = Color.LimeGreen
                        IscMaxIncomer.PenWidth = 0.1
                        IscMaxIncomer.LineTypeScale = 3
                        IscMaxIncomer.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                        IscMaxIncomer.Label = "Incomer Max Isc = " & Math.Round(.maxIsc / 1000, 2) & "kA"
                        If PDViewer IsNot Nothing Then IscMaxIncomer.visibility = Not PDViewer.ToolStripButtonShowMaxIsc.Checked
                        If minX < .maxIsc AndAlso maxX > .maxIsc Then ActiveDoc.Model.Entities.InsertAt(1, IscMaxIncomer)
                    End If

                    ' All three earth-fault markers are removed up front. The separate and armour
                    ' cpc lines are then rebuilt only when their current is positive, so a zero
                    ' value leaves neither line in the model.
                    ActiveDoc.Model.Entities.RemoveItem(Ief)
                    ActiveDoc.Model.Entities.RemoveItem(Ief_sep_cpc)
                    ActiveDoc.Model.Entities.RemoveItem(Ief_armour_cpc)

                    ' Ief is the earth-fault current at this circuit, drawn in brown.
                    Ief = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(.Ief, maxY), GetGpointFromCurvePoint(.Ief, minY))
                    Ief.PenColor.SystemColor = Color.Brown
                    Ief.PenWidth = 0.1
                    Ief.LineTypeScale = 3
                    Ief.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    Ief.Label = "Ief = " & Math.Round(.Ief / 1000, 2) & "kA"
                    ' The earth-fault marker is visible only when the ShowIef button is checked, a
                    ' circuit is selected and AllowEarthFaults(Reg) returns True; if any of these
                    ' fails, the expression is Not False, i.e. True.
                    If PDViewer IsNot Nothing Then Ief.visibility = Not (PDViewer.ToolStripButtonShowIef.Checked AndAlso SelectedCircuit IsNot Nothing AndAlso CType(SelectedCircuit, element).AllowEarthFaults(Reg))

                    ' Ief is inserted only when it lies strictly between minX and maxX, like every
                    ' other marker.
                    If minX < .Ief AndAlso maxX > .Ief Then ActiveDoc.Model.Entities.InsertAt(1, Ief)

                    ' The separate-cpc share of earth-fault current is drawn only when positive.
                    ' It follows the same three-part visibility rule as Ief.
                    If .Ief_sep_cpc > 0 Then
                        Ief_sep_cpc = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(.Ief_sep_cpc, maxY), GetGpointFromCurvePoint(.Ief_sep_cpc, minY))
                        Ief_sep_cpc.PenColor.SystemColor = Color.LawnGreen
                        Ief_sep_cpc.PenWidth = 0.1
                        Ief_sep_cpc.LineTypeScale = 3
                        Ief_sep_cpc.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                        Ief_sep_cpc.Label = "Ief sep. cpc = " & Math.Round(.Ief_sep_cpc / 1000, 2) & "kA" & vbCrLf & "(proportion as per PD CLC/TR 50480:2011)"
                        If PDViewer IsNot Nothing Then Ief_sep_cpc.visibility = Not (PDViewer.ToolStripButtonShowIef.Checked AndAlso SelectedCircuit IsNot Nothing AndAlso CType(SelectedCircuit, element).AllowEarthFaults(Reg))
                        If minX < .Ief_sep_cpc AndAlso maxX > .Ief_sep_cpc Then ActiveDoc.Model.Entities.InsertAt(1, Ief_sep_cpc)
                    End If

                    ' The armour-cpc share is handled like the separate-cpc share: drawn only when
                    ' greater than zero and hidden under the same earth-fault conditions.
                    If .Ief_armour_cpc > 0 Then
                        Ief_armour_cpc = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(.Ief_armour_cpc, maxY), GetGpointFromCurvePoint(.Ief_armour_cpc, minY))
                        Ief_armour_cpc.PenColor.SystemColor = Color.DarkSeaGreen
                        Ief_armour_cpc.PenWidth = 0.1
                        Ief_armour_cpc.LineTypeScale = 3
                        Ief_armour_cpc.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                        Ief_armour_cpc.Label = "Ief armour cpc = " & Math.Round(.Ief_armour_cpc / 1000, 2) & "kA" & vbCrLf & "(proportion as per PD CLC/TR 50480:2011)"
                        If PDViewer IsNot Nothing Then Ief_armour_cpc.visibility = Not (PDViewer.ToolStripButtonShowIef.Checked AndAlso SelectedCircuit IsNot Nothing AndAlso CType(SelectedCircuit, element).AllowEarthFaults(Reg))
                        If minX < .Ief_armour_cpc AndAlso maxX > .Ief_armour_cpc Then ActiveDoc.Model.Entities.InsertAt(1, Ief_armour_cpc)
                    End If
                    ' Arc markers for the circuit are drawn after the earth-fault lines, as in the
                    ' current-limiting branch.
                    setArcCurrentLinets(SelectedCircuit)

                End With

            ElseIf SelectedSupply IsNot Nothing AndAlso SelectedSupply.AllowHVProtection() Then
                'MV Breaker shown as a supply

                m = SelectedSupply.MVIsc * 1000
                ' An MV breaker shown as a supply takes its maximum fault current from MVIsc
                ' scaled by 1000, so 25 becomes 25 000 A, labelled "25kA".
                ActiveDoc.Model.Entities.RemoveItem(IscMax)
                IscMax = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(m, maxY), GetGpointFromCurvePoint(m, minY))
                IscMax.PenColor.SystemColor = Color.DeepSkyBlue
                IscMax.PenWidth = 0.1
                IscMax.LineTypeScale = 3
                IscMax.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                IscMax.Label = "Max Isc = " & Math.Round(m / 1000, 2) & "kA"
                If PDViewer IsNot Nothing Then IscMax.visibility = Not PDViewer.ToolStripButtonShowMaxIsc.Checked
                ' The supply's maximum-Isc marker follows the same strict in-range rule and
                ' ShowMaxIsc toggle as the circuit markers.
                If minX < m AndAlso maxX > m Then ActiveDoc.Model.Entities.InsertAt(1, IscMax)

                ' Legend rows sit below the lower-left corner of the scale: x is the column offset
                ' and y is subtracted from BoundingBox.Min. This row is at (2, -4).
                Dim mxInfo As Double = 2
                Dim myInfo As Double = 4

                If l_max IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_max)
                ' Every legend swatch runs from the row start to ManualLegendIndent - 5 units
                ' further right. Its text starts 2 units past the swatch end, at height
                ' DeltaTHead.
                l_max = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(mxInfo, -myInfo, 0), logScale.BoundingBox.Min + New gPoint(mxInfo + ManualLegendIndent - 5, -myInfo, 0))
                l_max.PenColor.SystemColor = Color.DeepSkyBlue
                l_max.PenWidth = 0.1
                l_max.LineTypeScale = 3
                l_max.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                ' Legend entities are added with Add rather than InsertAt, so they follow the
                ' scale and the markers in the entity list.
                ActiveDoc.Model.Entities.Add(l_max)

                If l_max_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_max_txt)
                Dim myText As String = "Max phase fault - Max Isc (rms): " & Math.Round(m / 1000, 4) & " kA"
                ' The supply legend rounds maximum Isc to 4 places in kA, whereas the marker label
                ' rounds to 2.
                l_max_txt = New vdFigures.vdText(ActiveDoc, myText, l_max.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                ActiveDoc.Model.Entities.Add(l_max_txt)

                ' Any previous MV arc marker is removed and made invisible before a possible
                ' rebuild, so it disappears if arc flash is now off.
                If IarcMVMax IsNot Nothing Then
                    ActiveDoc.Model.Entities.RemoveItem(IarcMVMax)
                    IarcMVMax.visibility = vdFigure.VisibilityEnum.Invisible
                End If
                ' The MV arc marker is drawn only when the supply has an MV arc calculation and
                ' MVUseArcFlash is set.
                If SelectedSupply.ArcCalcMV IsNot Nothing AndAlso SelectedSupply.MVUseArcFlash Then
                    ' A zero _schematic_ia is treated as not yet computed, so Incident_Energy is
                    ' run first to fill it before it is read.
                    If SelectedSupply.ArcCalcMV._schematic_ia = 0 Then
                        SelectedSupply.ArcCalcMV.Incident_Energy(Nothing)
                    End If
                    ' _schematic_ia is scaled by 1000 to amps before conversion to drawing
                    ' coordinates.
                    Dim IarcMV As Double = SelectedSupply.ArcCalcMV._schematic_ia * 1000
                    IarcMVMax = New vdFigures.vdLine(ActiveDoc, GetGpointFromCurvePoint(IarcMV, maxY), GetGpointFromCurvePoint(IarcMV, minY))
                    IarcMVMax.PenColor.SystemColor = Color.DarkGoldenrod
                    IarcMVMax.PenWidth = 0.1
                    IarcMVMax.LineTypeScale = 3
                    IarcMVMax.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    IarcMVMax.Label = "Arc fault = " & Math.Round(IarcMV / 1000, 2) & "kA"
                    If PDViewer IsNot Nothing Then IarcMVMax.visibility = Not PDViewer.ToolStripButtonShowArcFault.Checked
                    ' The arc marker follows the ShowArcFault button and the strict minX/maxX
                    ' range test.
                    If minX < IarcMV AndAlso maxX > IarcMV Then ActiveDoc.Model.Entities.InsertAt(1, IarcMVMax)

                    ' The arc legend row sits at (2, -7), one row below the maximum-Isc row.
                    Dim mxArc As Double = 2
                    Dim myArc As Double = 7
                    If l_arc IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc)
                    l_arc = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(mxArc, -myArc, 0), logScale.BoundingBox.Min + New gPoint(mxArc + ManualLegendIndent - 5, -myArc, 0))
                    l_arc.PenColor.SystemColor = Color.Red
                    l_arc.PenWidth = 0.1
                    l_arc.LineTypeScale = 3
                    l_arc.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ActiveDoc.Model.Entities.Add(l_arc)
                    If l_arc_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc_txt)
                    ' The legend text uses Min_Ia_arcing_current rounded to 2 places, not the
                    ' _schematic_ia value the marker is drawn at.
                    l_arc_txt = New vdFigures.vdText(ActiveDoc, "Arc fault: " & Math.Round(SelectedSupply.ArcCalcMV.Min_Ia_arcing_current(), 2) & " kA", l_arc.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    ActiveDoc.Model.Entities.Add(l_arc_txt)
                End If
            End If

        End If

        ' The withstand and legend section runs for any selected circuit, whatever the curve type.
        ' The old cable and cpc withstand curves are removed first.
        If SelectedCircuit IsNot Nothing Then
            'Withstand curve
            If cableLine IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(cableLine)
            If cpcLine IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(cpcLine)
            If cpcLine_sep IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(cpcLine_sep)
            If cpcLine_armour IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(cpcLine_armour)
            ' Cable and cpc withstand curves are redrawn only for let-through and time-amps. The
            ' cpc legend rows below read cableLine, cpcLine and their separate and armour variants
            ' for colour and label.
            If ct = EnumCurveTypes.Letthrough Or ct = EnumCurveTypes.TimeAmps Then DrawCableCPCLetThrough(SelectedCircuit, ct)

            ' From here the circuit is read as an element for every legend value.
            With CType(SelectedCircuit, element)

                ' The first legend row, at (2, -4), shows the origin maximum fault.
                Dim mxInfo As Double = 2
                Dim myInfo As Double = 4

                If l_max IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_max)
                ' Circuit legend swatches use pen width 0.2, heavier than the 0.1 used for the
                ' markers and the supply-only legend.
                l_max = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(mxInfo, -myInfo, 0), logScale.BoundingBox.Min + New gPoint(mxInfo + ManualLegendIndent - 5, -myInfo, 0))
                l_max.PenColor.SystemColor = Color.DeepSkyBlue
                l_max.PenWidth = 0.2
                l_max.LineTypeScale = 3
                l_max.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                ActiveDoc.Model.Entities.Add(l_max)

                If l_max_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_max_txt)
                ' In the current-limiting view the origin legend also reports the limited peak
                ' current from getLimitedFault, using NonLimitedIscMaxStartingPoint as the
                ' prospective current.
                If ct = EnumCurveTypes.CurrentLimiting Then
                    Dim limitedPeakOrigin As Boolean = False
                    Dim cvOrigin = ""
                    ' limitedPeakOrigin and cvOrigin are read after this call. The peak is printed
                    ' only if limitedPeakOrigin is True and cvOrigin is non-empty; otherwise the
                    ' text ends in "N/A".
                    Dim ipOrigin As Double = getLimitedFault(.ActiveSupply, SelectedCircuit, .Parent, .NonLimitedIscMaxStartingPoint, False, False, limitedPeakOrigin, False, cvOrigin, Not .useCPD, True)
                    ' Example: with m = 25 000 A and a 18 500 A peak, the text reads "Max Isc rms
                    ' (origin): 25kA, limited peak: 18.5kA (" followed by cvOrigin and ")".
                    Dim myText As String = "Max Isc rms (origin): " & Math.Round(m / 1000, 2) & "kA, limited peak: " & If(limitedPeakOrigin AndAlso cvOrigin IsNot Nothing AndAlso cvOrigin.Length > 0, Math.Round(ipOrigin / 1000, 2) & "kA (" & cvOrigin & ")", "N/A")
                    l_max_txt = New vdFigures.vdText(ActiveDoc, myText, l_max.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                Else
                    ' Other views print the origin maximum Isc to 4 places in kA, with no peak
                    ' figure.
                    Dim myText As String = "Max phase fault (origin) - Max Isc: " & myRound(m / 1000, 4) & " kA"
                    l_max_txt = New vdFigures.vdText(ActiveDoc, myText, l_max.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                End If

                ActiveDoc.Model.Entities.Add(l_max_txt)

                ' The incomer legend row is always removed and rebuilt only for let-through and
                ' time-amps, matching the green incomer marker drawn above.
                If l_max_incomer IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_max_incomer)
                If l_max_txt_incomer IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_max_txt_incomer)
                If ct = EnumCurveTypes.Letthrough OrElse ct = EnumCurveTypes.TimeAmps Then
                    ' The incomer row shares the top row height (4) but sits in the second column
                    ' at TxDamageLegendX.
                    Dim my_mxInfo As Double = TxDamageLegendX
                    Dim my_myInfo As Double = 4

                    l_max_incomer = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(my_mxInfo, -my_myInfo, 0), logScale.BoundingBox.Min + New gPoint(my_mxInfo + ManualLegendIndent - 5, -my_myInfo, 0))
                    l_max_incomer.PenColor.SystemColor = Color.LimeGreen
                    l_max_incomer.PenWidth = 0.1
                    l_max_incomer.LineTypeScale = 3
                    l_max_incomer.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ActiveDoc.Model.Entities.Add(l_max_incomer)

                    ' Incomer maximum Isc is printed to 4 places in kA.
                    l_max_txt_incomer = New vdFigures.vdText(ActiveDoc, "Max phase fault (incomer) - Max Isc: " & myRound(.maxIsc / 1000, 4) & " kA", l_max_incomer.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    ActiveDoc.Model.Entities.Add(l_max_txt_incomer)
                End If

                'Min Isc
                Dim my_mxInfo1 As Double = 2
                ' The second row, at (2, -7), normally shows minimum Isc.
                Dim my_myInfo1 As Double = 7
                If l_min IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_min)
                ' The swatch is BlueViolet, the same colour as the IscMin marker.
                l_min = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(my_mxInfo1, -my_myInfo1, 0), logScale.BoundingBox.Min + New gPoint(my_mxInfo1 + ManualLegendIndent - 5, -my_myInfo1, 0))
                l_min.PenColor.SystemColor = Color.BlueViolet
                l_min.PenWidth = 0.2
                l_min.LineTypeScale = 3
                l_min.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                ActiveDoc.Model.Entities.Add(l_min)

                If l_min_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_min_txt)
                ' In the current-limiting view this row instead shows the incomer maximum Isc with
                ' its limited peak, matching the reuse of IscMin for maxIsc above. Here
                ' getLimitedFault is passed maxIsc and False where the origin call passes Not
                ' .useCPD.
                If ct = EnumCurveTypes.CurrentLimiting Then
                    Dim limitedPeakIncomer As Boolean = False
                    Dim cvIncomer = ""
                    ' As for the origin row, the peak appears only if limitedPeakIncomer is True
                    ' and cvIncomer is non-empty after the call.
                    Dim ipIncomer As Double = getLimitedFault(.ActiveSupply, SelectedCircuit, .Parent, .maxIsc, False, False, limitedPeakIncomer, False, cvIncomer, False, True)
                    Dim myText As String = "Max Isc rms (incomer): " & Math.Round(.maxIsc / 1000, 2) & "kA, limited peak: " & If(limitedPeakIncomer AndAlso cvIncomer IsNot Nothing AndAlso cvIncomer.Length > 0, Math.Round(ipIncomer / 1000, 2) & "kA (" & cvIncomer & ")", "N/A")
                    l_min_txt = New vdFigures.vdText(ActiveDoc, myText, l_min.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    ActiveDoc.Model.Entities.Add(l_min_txt)
                Else
                    ' For a node of type FC the minimum fault is described as at the load end;
                    ' every other node type is described as at the incomer.
                    l_min_txt = New vdFigures.vdText(ActiveDoc, "Min phase fault (" & If(.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC, "load end", "incomer") & ") - Min Isc: " & myRound(.minIsc / 1000, 4) & " kA", l_min.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    ActiveDoc.Model.Entities.Add(l_min_txt)
                End If

                'EF
                If ct = EnumCurveTypes.Letthrough OrElse ct = EnumCurveTypes.TimeAmps Then 'custom report
                    ' The earth-fault row uses ManualLegendIndent as its row depth, so its
                    ' position moves with that setting, unlike the fixed rows.
                    Dim mxInfo2 As Double = 2
                    Dim myInfo2 As Double = ManualLegendIndent

                    If lef IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(lef)
                    If lef_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(lef_txt)
                    ' The earth-fault legend is drawn only when AllowEarthFaults(Reg) is True.
                    ' Otherwise it stays removed, so the legend matches the hidden Ief marker.
                    If .AllowEarthFaults(Reg) Then
                        lef = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(mxInfo2, -myInfo2, 0), logScale.BoundingBox.Min + New gPoint(mxInfo2 + ManualLegendIndent - 5, -myInfo2, 0))
                        lef.PenColor.SystemColor = Color.Brown
                        lef.PenWidth = 0.2
                        lef.LineTypeScale = 3
                        lef.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                        ActiveDoc.Model.Entities.Add(lef)

                        ' Same FC rule as the minimum-fault text: load end for FC nodes, incomer
                        ' otherwise.
                        lef_txt = New vdFigures.vdText(ActiveDoc, "Earth fault (" & If(.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC, "load end", "incomer") & ") - Ief: " & myRound(.Ief / 1000, 4) & " kA", lef.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                        ActiveDoc.Model.Entities.Add(lef_txt)
                    End If
                Else
                    ' Current-limiting view: no earth-fault legend, so any previous one is
                    ' removed.
                    If lef IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(lef)
                    If lef_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(lef_txt)
                End If

                ' Only the time-amps view shows the design-current, motor and overload legend
                ' rows; other views remove the design-current row.
                If ct = EnumCurveTypes.TimeAmps Then 'standard report

                    Dim mxInfo2 As Double = 2
                    ' The design-current row sits at (2, -13).
                    Dim myInfo2 As Double = 13

                    If l_ib IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ib)
                    If l_ib_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ib_txt)
                    l_ib = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(mxInfo2, -myInfo2, 0), logScale.BoundingBox.Min + New gPoint(mxInfo2 + ManualLegendIndent - 5, -myInfo2, 0))
                    l_ib.PenColor.SystemColor = Color.DarkGoldenrod
                    l_ib.PenWidth = 0.2
                    l_ib.LineTypeScale = 3
                    l_ib.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ActiveDoc.Model.Entities.Add(l_ib)

                    ' Under NEC the row shows the text from InfoNECDesignCurrent; otherwise it
                    ' shows Ib in amps rounded to 2 places.
                    If CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                        l_ib_txt = New vdFigures.vdText(ActiveDoc, "Sizing Load: " & .InfoNECDesignCurrent, l_ib.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    Else
                        l_ib_txt = New vdFigures.vdText(ActiveDoc, "Design current - Ib: " & myRound(.Ib, 2) & " A", l_ib.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    End If

                    ActiveDoc.Model.Entities.Add(l_ib_txt)


                    ' The motor start row sits at (2, -16), directly under the design-current row.
                    myInfo2 = 16
                    ' The starting or inrush legend is added only when a motor curve exists, its
                    ' maximum polyline is hidden and the stored CurveType is TimeAmps.
                    If MotorCurve IsNot Nothing AndAlso MotorCurve.PolylineMaxCurve.visibility = False AndAlso CurveType = EnumCurveTypes.TimeAmps Then

                        l_m = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(mxInfo2, -myInfo2, 0), logScale.BoundingBox.Min + New gPoint(mxInfo2 + ManualLegendIndent - 5, -myInfo2, 0))
                        l_m.PenColor.SystemColor = Color.Black
                        l_m.PenWidth = 0.2
                        l_m.HighLight = True
                        ActiveDoc.Model.Entities.Add(l_m)

                        ' InrushLegendText is appended after a colon when it is not null or empty,
                        ' for example "Starting/Inrush curve: " followed by that text.
                        l_m_txt = New vdFigures.vdText(ActiveDoc, "Starting/Inrush curve" + If(String.IsNullOrEmpty(InrushLegendText), "", ": " & InrushLegendText), l_m.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                        ' InrushLegendRed switches only the text colour to red; the swatch stays
                        ' black.
                        If InrushLegendRed Then l_m_txt.PenColor.SystemColor = Color.Red
                        ActiveDoc.Model.Entities.Add(l_m_txt)
                    End If

                    ' SetOverloadLegend runs after the motor row, since the overload entities were
                    ' removed at the start of this method.
                    SetOverloadLegend()

                Else
                    ' Views other than time-amps drop the design-current row.
                    If l_ib IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ib)
                    If l_ib_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ib_txt)
                End If

                ' When the circuit has an arc calculation, its arc legend goes in the second
                ' column at row 7.
                If .ArcCalc IsNot Nothing Then
                    Dim my_mxArc As Double = TxDamageLegendX
                    Dim my_myArc As Double = 7
                    If l_arc IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc)
                    l_arc = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(my_mxArc, -my_myArc, 0), logScale.BoundingBox.Min + New gPoint(my_mxArc + ManualLegendIndent - 5, -my_myArc, 0))
                    l_arc.PenColor.SystemColor = Color.Red
                    l_arc.PenWidth = 0.2
                    l_arc.LineTypeScale = 3
                    l_arc.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ActiveDoc.Model.Entities.Add(l_arc)

                    If l_arc_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc_txt)
                    ' The arc text is Min_Ia_arcing_current rounded to 2 places. The db branch
                    ' below may rewrite this text to mark it as the origin value.
                    l_arc_txt = New vdFigures.vdText(ActiveDoc, "Arc fault: " & Math.Round(.ArcCalc.Min_Ia_arcing_current(), 2) & " kA", l_arc.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    ActiveDoc.Model.Entities.Add(l_arc_txt)
                End If
                'Cable I2t
                Dim my_mxInfo5 As Double = 2
                ' The cable phase withstand row sits at (2, -19).
                Dim my_myInfo5 As Double = 19
                If l_ph_withstand IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ph_withstand)
                l_ph_withstand = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(my_mxInfo5, -my_myInfo5, 0), logScale.BoundingBox.Min + New gPoint(my_mxInfo5 + ManualLegendIndent - 5, -my_myInfo5, 0))
                ' Swatch colour and text are copied from cableLine, so the legend always matches
                ' the withstand curve drawn for it.
                l_ph_withstand.PenColor.SystemColor = cableLine.PenColor.SystemColor
                l_ph_withstand.PenWidth = 0.2
                l_ph_withstand.LineTypeScale = 3
                l_ph_withstand.HighLight = True
                ActiveDoc.Model.Entities.Add(l_ph_withstand)

                If l_ph_withstand_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ph_withstand_txt)
                ' The curve label is flattened to one line by replacing line breaks with spaces.
                l_ph_withstand_txt = New vdFigures.vdText(ActiveDoc, cableLine.Label.Replace(vbCrLf, " "), l_ph_withstand.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                ActiveDoc.Model.Entities.Add(l_ph_withstand_txt)

                ' Row visibility follows ShowCableI2t: checked gives 0, unchecked gives 1.
                l_ph_withstand.visibility = If(_PDViewer.ToolStripButtonShowCableI2t.Checked, 0, 1)
                l_ph_withstand_txt.visibility = If(_PDViewer.ToolStripButtonShowCableI2t.Checked, 0, 1)

                'CPC I2t
                Dim my_mxInfo6 As Double = 2
                ' The cpc withstand row sits at (2, -22). The separate and armour variants reuse
                ' this column at rows 25 and 28.
                Dim my_myInfo6 As Double = 22

                If l_cpc_withstand IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_cpc_withstand)
                l_cpc_withstand = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(my_mxInfo6, -my_myInfo6, 0), logScale.BoundingBox.Min + New gPoint(my_mxInfo6 + ManualLegendIndent - 5, -my_myInfo6, 0))
                l_cpc_withstand.PenColor.SystemColor = cpcLine.PenColor.SystemColor
                l_cpc_withstand.PenWidth = 0.2
                l_cpc_withstand.LineTypeScale = 3
                l_cpc_withstand.HighLight = True
                ActiveDoc.Model.Entities.Add(l_cpc_withstand)

                If l_cpc_withstand_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_cpc_withstand_txt)
                l_cpc_withstand_txt = New vdFigures.vdText(ActiveDoc, cpcLine.Label.Replace(vbCrLf, " "), l_cpc_withstand.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                ActiveDoc.Model.Entities.Add(l_cpc_withstand_txt)

                l_cpc_withstand.visibility = If(_PDViewer.ToolStripButtonShowCPCI2t.Checked, 0, 1)
                l_cpc_withstand_txt.visibility = If(_PDViewer.ToolStripButtonShowCPCI2t.Checked, 0, 1)

                ' The separate-cpc row at depth 25 is added only when a separate cpc withstand
                ' curve exists. It follows the ShowCPCI2t button.
                If cpcLine_sep IsNot Nothing Then

                    ' my_myInfo6 is moved to 25, the next row down.
                    my_myInfo6 = 25

                    If l_cpc_withstand_sep IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_cpc_withstand_sep)
                    l_cpc_withstand_sep = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(my_mxInfo6, -my_myInfo6, 0), logScale.BoundingBox.Min + New gPoint(my_mxInfo6 + ManualLegendIndent - 5, -my_myInfo6, 0))
                    l_cpc_withstand_sep.PenColor.SystemColor = cpcLine_sep.PenColor.SystemColor
                    l_cpc_withstand_sep.PenWidth = 0.2
                    l_cpc_withstand_sep.LineTypeScale = 3
                    l_cpc_withstand_sep.HighLight = True
                    ActiveDoc.Model.Entities.Add(l_cpc_withstand_sep)

                    If l_cpc_withstand_txt_sep IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_cpc_withstand_txt_sep)
                    l_cpc_withstand_txt_sep = New vdFigures.vdText(ActiveDoc, cpcLine_sep.Label.Replace(vbCrLf, " "), l_cpc_withstand_sep.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    ActiveDoc.Model.Entities.Add(l_cpc_withstand_txt_sep)

                    l_cpc_withstand_sep.visibility = If(_PDViewer.ToolStripButtonShowCPCI2t.Checked, 0, 1)
                    l_cpc_withstand_txt_sep.visibility = If(_PDViewer.ToolStripButtonShowCPCI2t.Checked, 0, 1)
                End If

                ' The armour row at depth 28 needs both an armour withstand curve and armour_cpc1
                ' set again after it was cleared at the top of this method.
                If cpcLine_armour IsNot Nothing AndAlso armour_cpc1 IsNot Nothing Then
                    my_myInfo6 = 28

                    If l_cpc_withstand_armour IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_cpc_withstand_armour)
                    l_cpc_withstand_armour = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(my_mxInfo6, -my_myInfo6, 0), logScale.BoundingBox.Min + New gPoint(my_mxInfo6 + ManualLegendIndent - 5, -my_myInfo6, 0))
                    l_cpc_withstand_armour.PenColor.SystemColor = cpcLine_armour.PenColor.SystemColor
                    l_cpc_withstand_armour.PenWidth = 0.2
                    l_cpc_withstand_armour.LineTypeScale = 3
                    l_cpc_withstand_armour.HighLight = True
                    ActiveDoc.Model.Entities.Add(l_cpc_withstand_armour)

                    If l_cpc_withstand_txt_armour IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_cpc_withstand_txt_armour)
                    l_cpc_withstand_txt_armour = New vdFigures.vdText(ActiveDoc, cpcLine_armour.Label.Replace(vbCrLf, " "), l_cpc_withstand_armour.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    ActiveDoc.Model.Entities.Add(l_cpc_withstand_txt_armour)

                    l_cpc_withstand_armour.visibility = If(_PDViewer.ToolStripButtonShowCPCI2t.Checked, 0, 1)
                    l_cpc_withstand_txt_armour.visibility = If(_PDViewer.ToolStripButtonShowCPCI2t.Checked, 0, 1)
                End If
                'arc info

                If TypeOf SelectedCircuit Is db Then

                    With CType(SelectedCircuit, db)
                        ' A distribution board shows an incomer arc row when it has an isolator
                        ' arc calculation, or an incomer arc calculation together with an
                        ' IarcIncomer marker.
                        If .ArcCalcIsolator IsNot Nothing OrElse (.ArcCalcIncomer IsNot Nothing AndAlso IarcIncomer IsNot Nothing) Then

                            Dim my_mxArc As Double = TxDamageLegendX
                            Dim my_myArc As Double = 7

                            ' When the board also has its own arc calculation, its arc text,
                            ' created above, is renamed "Arc fault (Origin) =". The incomer row
                            ' then drops to the ManualLegendIndent depth so the two do not
                            ' overlap.
                            If SelectedCircuit.ArcCalc IsNot Nothing Then
                                my_myArc = ManualLegendIndent
                                ' Only the leading "Arc fault:" is replaced, so the number after
                                ' it stays as it was.
                                l_arc_txt.TextString = l_arc_txt.TextString.Replace("Arc fault:", "Arc fault (Origin) =")
                            End If

                            If l_arc_incomer IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc_incomer)
                            l_arc_incomer = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(my_mxArc, -my_myArc, 0), logScale.BoundingBox.Min + New gPoint(my_mxArc + ManualLegendIndent - 5, -my_myArc, 0))
                            l_arc_incomer.PenColor.SystemColor = IarcIncomer.PenColor.SystemColor
                            l_arc_incomer.PenWidth = 0.2
                            l_arc_incomer.LineTypeScale = 3
                            l_arc_incomer.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                            ActiveDoc.Model.Entities.Add(l_arc_incomer)

                            If l_arc_txt_incomer IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc_txt_incomer)
                            l_arc_txt_incomer = New vdFigures.vdText(ActiveDoc, IarcIncomer.Label, l_arc_incomer.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                            ActiveDoc.Model.Entities.Add(l_arc_txt_incomer)
                        End If
                    End With

                ElseIf TypeOf SelectedCircuit Is element Then
                    With CType(SelectedCircuit, element)

                        ' An element shows an incomer arc row only when it has a load-end arc
                        ' calculation and an IarcIncomer marker exists.
                        If .ArcCalcLoadEnd IsNot Nothing AndAlso IarcIncomer IsNot Nothing Then

                            Dim my_mxArc As Double = TxDamageLegendX
                            ' The row sits at depth 13 in the second column, or 16 when the
                            ' element also has its own arc calculation.
                            Dim my_myArc As Double = 13

                            If SelectedCircuit.ArcCalc IsNot Nothing Then
                                my_myArc = 16
                            End If

                            If l_arc_incomer IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc_incomer)
                            l_arc_incomer = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(my_mxArc, -my_myArc, 0), logScale.BoundingBox.Min + New gPoint(my_mxArc + ManualLegendIndent - 5, -my_myArc, 0))
                            ' Swatch colour and text come from IarcIncomer, so the legend matches
                            ' the marker drawn by the arc-current routine.
                            l_arc_incomer.PenColor.SystemColor = IarcIncomer.PenColor.SystemColor
                            l_arc_incomer.PenWidth = 0.2
                            l_arc_incomer.LineTypeScale = 3
                            l_arc_incomer.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                            ActiveDoc.Model.Entities.Add(l_arc_incomer)

                            If l_arc_txt_incomer IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc_txt_incomer)
                            l_arc_txt_incomer = New vdFigures.vdText(ActiveDoc, IarcIncomer.Label, l_arc_incomer.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                            ActiveDoc.Model.Entities.Add(l_arc_txt_incomer)
                        End If
                    End With

                ElseIf SelectedSupply IsNot Nothing Then
                    'MV Breaker shown as a supply

                    If ct = EnumCurveTypes.TimeAmps Then

                        ' This branch runs when SelectedCircuit is neither a db nor an element and
                        ' a supply is selected. In time-amps view it shows the design current of
                        ' the supply's main board at row 13.
                        Dim mxInfo2 As Double = 2
                        Dim myInfo2 As Double = 13

                        If l_ib IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ib)
                        If l_ib_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ib_txt)
                        ' Without a MainDb no design-current row is drawn, but the old one has
                        ' already been removed.
                        If SelectedSupply.MainDb IsNot Nothing Then
                            With SelectedSupply.MainDb
                                l_ib = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(mxInfo2, -myInfo2, 0), logScale.BoundingBox.Min + New gPoint(mxInfo2 + ManualLegendIndent - 5, -myInfo2, 0))
                                l_ib.PenColor.SystemColor = Color.DarkGoldenrod
                                l_ib.PenWidth = 0.2
                                l_ib.LineTypeScale = 3
                                l_ib.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                                ActiveDoc.Model.Entities.Add(l_ib)

                                If CoreRegulation = GlobalData.EnumCoreRegulation.NEC_USA Then
                                    ' The NEC text comes from SelectedCircuit while the non-NEC
                                    ' text uses the main board's Ib.
                                    l_ib_txt = New vdFigures.vdText(ActiveDoc, "Sizing Load: " & SelectedCircuit.InfoNECDesignCurrent, l_ib.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                                Else
                                    l_ib_txt = New vdFigures.vdText(ActiveDoc, "Design current - Ib: " & myRound(.Ib, 2) & " A", l_ib.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                                End If
                                ActiveDoc.Model.Entities.Add(l_ib_txt)
                            End With
                        End If
                    Else
                        If l_ib IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ib)
                        If l_ib_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_ib_txt)
                    End If

                    ' The maximum-fault row is placed at depth 7 here, leaving depth 4 for the MV
                    ' arc row below.
                    Dim mxInfo3 As Double = 2
                    Dim myInfo3 As Double = 7

                    If l_max IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_max)

                    l_max = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(mxInfo3, -myInfo3, 0), logScale.BoundingBox.Min + New gPoint(mxInfo3 + ManualLegendIndent - 5, -myInfo3, 0))
                    l_max.PenColor.SystemColor = Color.DeepSkyBlue
                    l_max.PenWidth = 0.2
                    l_max.LineTypeScale = 3
                    l_max.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ActiveDoc.Model.Entities.Add(l_max)

                    If l_max_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_max_txt)
                    ' m still holds the value set in the marker branches above and is printed to 4
                    ' places in kA.
                    l_max_txt = New vdFigures.vdText(ActiveDoc, "Max phase fault (origin) - Max Isc: " & myRound(m / 1000, 4) & " kA", l_max.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    ActiveDoc.Model.Entities.Add(l_max_txt)

                    'arc

                    Dim mxArcMV As Double = 2
                    ' The MV arc row takes the top position at (2, -4), in the same colour as the
                    ' maximum-fault row.
                    Dim myArcMV As Double = 4

                    If l_arc_mv_max IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc_mv_max)
                    l_arc_mv_max = New vdFigures.vdLine(ActiveDoc, logScale.BoundingBox.Min + New gPoint(mxArcMV, -myArcMV, 0), logScale.BoundingBox.Min + New gPoint(mxArcMV + ManualLegendIndent - 5, -myArcMV, 0))
                    l_arc_mv_max.PenColor.SystemColor = Color.DeepSkyBlue
                    l_arc_mv_max.PenWidth = 0.2
                    l_arc_mv_max.LineTypeScale = 3
                    l_arc_mv_max.LineType = ActiveDoc.LineTypes.FindName("HIDDEN")
                    ActiveDoc.Model.Entities.Add(l_arc_mv_max)

                    If l_arc_mv_max_txt IsNot Nothing Then ActiveDoc.Model.Entities.RemoveItem(l_arc_mv_max_txt)
                    ' The arc text rounds Min_Ia_arcing_current of the supply's MV arc calculation
                    ' to 4 places.
                    l_arc_mv_max_txt = New vdFigures.vdText(ActiveDoc, "Arc fault: " & myRound(SelectedSupply.ArcCalcMV.Min_Ia_arcing_current(), 4) & " kA", l_arc_mv_max.EndPoint + New gPoint(2, 0, 0), DeltaTHead)
                    ActiveDoc.Model.Entities.Add(l_arc_mv_max_txt)

                End If

            End With

        End If

        ' After every entity is rebuilt, the viewer reapplies its toolbar toggles for maximum Isc,
        ' minimum Isc, Ief, Ib and arc, so the visibility of the new objects matches the buttons.
        _PDViewer.SetMaxIscVisibility()
        _PDViewer.SetMinIscVisibility()
        _PDViewer.SetIefVisibility()
        _PDViewer.SetIbVisibility()
        _PDViewer.SetArcVisibility()

        ' The view zooms to the study frame when ZoomToStudyFrame returns True; otherwise it falls
        ' back to zooming to the full drawing extents.
        If Not ZoomToStudyFrame() Then ActiveDoc.ZoomExtents()

    End Sub


End Class
