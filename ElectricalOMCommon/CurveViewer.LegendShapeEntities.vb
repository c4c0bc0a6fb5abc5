' Builds the drawing entities for one curve's legend on the selectivity chart, inside a nested
' LegendShape shape. In manual selectivity mode it draws only a small cross marker, a device
' number and a text label at an offset from the top-right corner of the log scale. Otherwise it
' builds, in local coordinates around a zero origin, a stack of ancestor device descriptions, a
' framed box of text lines, and a vertical chain of device, conductor, supply and load symbols. It
' then places the shape next to the legends of earlier curves, reading the origins, extents and
' chain fields those legends stored in their own runs, and draws connector lines from the previous
' legend's chain. Legends therefore have to be filled in ascending curve index order.
Imports System.ComponentModel
Imports DevExpress.XtraPrinting.Native
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Tree.DeviceTypeTreeNode
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

Partial Public Class CurveViewer

    Partial Public Class LegendShape
        Inherits vdShape
#Region "Helper"
        ''' <summary>
        ''' Adds entities to the Entities collection passed in and leaves it untouched when the
        ''' viewer is stand-alone without manual selectivity. Besides the entities, the automatic
        ''' layout path stores layout state on the shape (_HeightEntities, _Box, _BoxTop,
        ''' _BoxBottom, _Chain*, _Raise, _ParentsTop, _FirstParentBar, _BarY, _SupplyBelow,
        ''' _Extents, the symbol inserts and the base Origin) that the next legend's run reads back.
        ''' </summary>
        Public Overrides Sub FillShapeEntities(ByRef Entities As vdEntities)

            If CurveInstance.CurveViewer.StandAlone = False OrElse CurveInstance.CurveViewer.ManualSelectivity Then
                Dim ReportMode As Boolean = CurveInstance.CurveViewer.FromReport
                ' Viewlegend turns false only for RCCB or RCD families when earth curves are
                ' excluded from the legend; the legend is still built so its geometry takes part
                ' in layout, but its texts and box are hidden and its device symbol is shrunk.
                Dim Viewlegend As Boolean = True
                If CurveInstance.CurveViewer.LegenShowEarth = False Then
                    If CurveInstance.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCCB OrElse CurveInstance.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD Then
                        Viewlegend = False
                    End If
                End If

                If CurveInstance.CurveViewer.ManualSelectivity Then
                    ' Takes the upper-right corner of the log scale's bounding box and maps it
                    ' through the inverse of the scale's ECS matrix, so the legend is positioned
                    ' in the scale's own coordinate frame.
                    Dim LegendMax As New MiviTro.Geometry.gPoint(CurveInstance.CurveViewer.logScale.BoundingBox.Max)
                    LegendMax = CurveInstance.CurveViewer.logScale.ECSMatrix.GetInvertion.Transform(LegendMax)

                    ' The per-device offset comes from ManualLegendOffset at this element's
                    ' position in ActiveDevs, so each active device gets its own displacement from
                    ' the corner.
                    Dim index As Integer = CurveInstance.CurveViewer.ActiveDevs.IndexOf(CurveInstance.Element)
                    LegendMax += CurveInstance.CurveViewer.ManualLegendOffset(index)

                    If TypeOf CurveInstance.Element Is SelectivityItemDevice Then
                        Dim se As SelectivityItemDevice = CurveInstance.Element
                        ' The two diagonals form a 2 by 2 cross centred at (x - 6, y - 3) relative
                        ' to the offset corner; for a corner at (50, 20) they span from (43, 16)
                        ' to (45, 18).
                        Dim crossLine1 As New MiviTro.Professional.vdFigures.vdLine(Document, New MiviTro.Geometry.gPoint(LegendMax.x - 1 - 6, LegendMax.y - 1 - 3, 0), New MiviTro.Geometry.gPoint(LegendMax.x + 1 - 6, LegendMax.y + 1 - 3, 0))
                        Dim crossLine2 As New MiviTro.Professional.vdFigures.vdLine(Document, New MiviTro.Geometry.gPoint(LegendMax.x - 1 - 6, LegendMax.y + 1 - 3, 0), New MiviTro.Geometry.gPoint(LegendMax.x + 1 - 6, LegendMax.y - 1 - 3, 0))
                        ' The stem is a vertical line through the cross centre, from 6.25 below to
                        ' 0.75 above the corner, so it runs 3.25 below and 3.75 above the cross.
                        Dim stemLine As New MiviTro.Professional.vdFigures.vdLine(Document, New MiviTro.Geometry.gPoint(LegendMax.x - 6, LegendMax.y - 6.25, 0), New MiviTro.Geometry.gPoint(LegendMax.x - 6, LegendMax.y + 0.75, 0))
                        ' The device number text sits 3 units left of the stem and 3.75 below the
                        ' corner, at text height 1.5.
                        Dim deviceNoText As New MiviTro.Professional.vdFigures.vdText(Document, CStr(se._DeviceNo), New MiviTro.Geometry.gPoint(LegendMax.x - 6 - 3, LegendMax.y + 1 - 4.75, 0), 1.5)
                        Entities.Add(crossLine1)
                        Entities.Add(crossLine2)
                        Entities.Add(stemLine)
                        Entities.Add(deviceNoText)

                        ' The label is a masked multi-line text at the corner itself; its border
                        ' and fill take the pen colour of the normal maximum curve figure, or of
                        ' the earth maximum figure when the normal one is absent.
                        Dim t As New vdMText(Document, ManualLegendText, LegendMax, 1.25)
                        t.BackgroundMaskBorder = True
                        If CurveInstance.FigureMax IsNot Nothing Then
                            t.BackGroundMaskBorderColor.SystemColor = CurveInstance.FigureMax.PenColor.SystemColor
                            t.BackGroundMaskColor.SystemColor = CurveInstance.FigureMax.PenColor.SystemColor
                        ElseIf CurveInstance.FigureEarthMax IsNot Nothing Then
                            t.BackGroundMaskBorderColor.SystemColor = CurveInstance.FigureEarthMax.PenColor.SystemColor
                            t.BackGroundMaskColor.SystemColor = CurveInstance.FigureEarthMax.PenColor.SystemColor
                        End If
                        ' An alpha of 75 keeps the curve-coloured fill translucent so the chart
                        ' below stays visible.
                        t.BackGroundMaskColor.AlphaBlending = 75
                        t.BackGroundMask = True
                        t.BackGroundMaskOffset = 0.5
                        Entities.Add(t)
                        ' The manual path ends here after four lines, one text and the label; in
                        ' manual mode an element that is not a SelectivityItemDevice gets no
                        ' entities at all.
                        Exit Sub
                    End If
                Else
                    ' The layer pen is set to black before any automatic-layout entity is created.
                    CurveInstance.CurveViewer.ActiveDoc.ActiveLayer.PenColor.SystemColor = Drawing.Color.Black

                    ' Everything below is built around a zero origin; the real placement is
                    ' applied only at the end by assigning the base Origin, so all stored y values
                    ' (_BoxTop, _ChainTop, _BarY and so on) are local offsets.
                    Origin = New gPoint(0, 0)
                    ' _HeightEntities collects clones of the entities that define the legend's
                    ' vertical extent; the alignment code here and in the next legend measures its
                    ' bounding box height.
                    _HeightEntities.RemoveAll()

                    ' NaN marks each chain and bar value as not yet set; later checks with
                    ' Double.IsNaN decide which alignment rule applies, both for this legend and
                    ' for the one that follows it.
                    _ChainX = Double.NaN
                    _ChainTop = Double.NaN
                    _ChainBottom = Double.NaN
                    _Raise = 0
                    _ParentsTop = Double.NaN
                    _FirstParentBar = Double.NaN
                    _BarY = Double.NaN
                    _SupplyBelow = False


                    ' figures gathers the symbols and lines that form the vertical chain, used
                    ' later to find its lowest point.
                    Dim figures As New List(Of vdFigure)
                    Dim deviceNos As New List(Of String)
                    Dim TreeNode = CurveInstance.Element
                    Dim Y As Double = 0

                    Dim s As supply = Nothing
                    Dim elem = CurveInstance.Element
                    Dim IsTx = CurveInstance.CurveViewer.txFound

                    ' For an element, walks up the parent chain to the nearest supply ancestor,
                    ' which later drives the HV and EAC protection checks.
                    If TypeOf elem Is element Then
                        Dim p As Tree.TreeNode = elem.Parent
                        While p IsNot Nothing
                            If TypeOf p Is supply Then
                                s = p
                                Exit While
                            End If
                            p = p.Parent
                        End While
                    End If
#Region "BOX"
                    ' The ancestor device stack is drawn only for an element whose direct parent
                    ' is a db.
                    If TypeOf elem Is element AndAlso TypeOf elem.Parent Is db Then
                        Dim showdeviceno As Boolean = True

                        ' For an incomer curve, the stack is suppressed when the element itself
                        ' uses a CPD or an RCD.
                        If CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.Incomer Then
                            If CType(elem, element).useCPD OrElse CType(elem, element).use_rcd Then
                                showdeviceno = False
                            End If
                        End If


                        ' For residual current families, the stack is suppressed when the element
                        ' uses a CPD, or when it is a db using the incomer short-circuit setting.
                        If CurveInstance.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCD OrElse CurveInstance.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.RCCB Then
                            If CType(elem, element).useCPD Then showdeviceno = False
                            If TypeOf elem Is db AndAlso CType(elem, db).useIncomerSC Then
                                showdeviceno = False
                            End If
                        End If


                        ' The first curve (Index 0) never shows the stack.
                        If CurveInstance.Index = 0 Then
                            showdeviceno = False
                        End If

                        If showdeviceno Then
                            Dim p As db = elem.Parent
                            If Not ReportMode Then
                                ' Climbs db parents while none of them uses a CPD, RCD, incomer
                                ' short-circuit or incomer earth protection, collecting
                                ' descriptions of non-busbar-trunking sections, and stops at a
                                ' supply parent which also becomes s; outside report mode only.
                                While Not p.useCPD AndAlso Not p.use_rcd AndAlso Not p.useIncomerSC AndAlso Not p.useIncomerEarth
                                    If Not p.BusBarTrunkingSection Then deviceNos.Add((p.Description))
                                    If TypeOf p.Parent Is supply Then
                                        s = p.Parent
                                        Exit While
                                    End If
                                    p = p.Parent
                                End While

                                ' Descriptions are gathered from the nearest parent outward, so
                                ' reversing them draws the farthest ancestor first, at the top.
                                If deviceNos.Count > 1 Then deviceNos.Reverse()
                                Dim first As Boolean = True
                                For Each deviceno In deviceNos
                                    ' When no transformer was found and the supply uses HV
                                    ' protection, AllowHVProtection is called on it; the call is
                                    ' inside the loop, so it repeats once per listed ancestor.
                                    If IsTx = False AndAlso s IsNot Nothing Then
                                        If s.UseHVProtection Then
                                            s.AllowHVProtection()
                                        End If
                                    End If

                                    ' Each ancestor moves Y down by 3, so with two ancestors Y
                                    ' ends at -6 and the box, inserted at Y, sits 6 units lower
                                    ' than it would with none.
                                    Y -= 3
                                    Dim t = New vdText(Document, deviceno, New gPoint(Origin) + New gPoint(0, Y + 11.5), 1.5)

                                    ' A short horizontal tick from x = -6 to -4 at Y + 12 marks
                                    ' the ancestor, with its description text 0.5 below the tick
                                    ' level at x = 0.
                                    Dim l1 = New vdLine(Document, New gPoint(-6, Y + 12), New gPoint(-4, Y + 12))
                                    l1.PenWidth = 0.5

                                    ' The first vertical stub rises 1.5 above its tick and later
                                    ' ones rise 3, which for 3-unit row spacing makes each stub
                                    ' reach the tick of the row above.
                                    Dim raise As Double = If(first, 1.5, 3)

                                    Dim l2 = New vdLine(Document, New gPoint(-5, Y + 12), New gPoint(-5, Y + 12 + raise))
                                    If first Then
                                        ' Only the first row records _Raise (4.5), the top of its
                                        ' stub as _ParentsTop and its tick height as
                                        ' _FirstParentBar; the next legend uses _Raise as extra
                                        ' spacing, and this legend uses _FirstParentBar to line
                                        ' its stack up with the previous legend's bar or chain.
                                        _Raise = 4.5
                                        _ParentsTop = l2.EndPoint.y
                                        _FirstParentBar = Y + 12
                                    End If
                                    first = False

                                    Entities.Add(t)
                                    ' Clones of every stack item go into _HeightEntities so the
                                    ' stack counts toward the measured legend height.
                                    _HeightEntities.Add(t.Clone(Document))

                                    Entities.Add(l1)
                                    _HeightEntities.Add(l1.Clone(Document))


                                    Entities.Add(l2)
                                    _HeightEntities.Add(l2.Clone(Document))
                                Next
                            End If

                        End If
                    End If


                    ' The box starts at _w + 15 wide and _h high, filled solid white and outlined
                    ' in the curve colour; its width is recomputed after the texts are measured.
                    _Box = New vdRect(Document)
                    _Box.Width = _w + 15
                    _Box.Height = _h
                    _Box.PenColor.SystemColor = CurveInstance.Color
                    _Box.PenWidth = 0.3
                    _Box.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                    _Box.HatchProperties.FillColor.SystemColor = Drawing.Color.White
                    _Box.InsertionPoint = Origin.Clone + New gPoint(0, Y)
                    ' _BoxTop and _BoxBottom are local y values; with Y = -6 and _h = 10 they are
                    ' 4 and -6.
                    _BoxTop = _Box.InsertionPoint.y + _Box.Height
                    _BoxBottom = _Box.InsertionPoint.y
                    Entities.Add(_Box)
                    _HeightEntities.Add(_Box.Clone(Document))

                    ' With the box height equal to _h, t_factor is (_h + 5) / _h, so _h = 10 gives
                    ' a text height of 1.5 and a line step (offset) of 15 / 6 = 2.5.
                    Dim t_factor = (_Box.Height + 5) / _h
                    Dim offset = (_Box.Height + 5) / 6
                    If ReportMode Then t_factor -= 0.2 ' Diminuisco un poco la grandezza del carattere per migliorare la visualizzazione

                    ' The first text line is the curve's single-line-diagram index followed by the
                    ' manufacturer and device type names, placed one offset below the box top and
                    ' 2 units in from its left edge.
                    Dim family As String = CurveInstance.DeviceIn.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & " | " & CurveInstance.DeviceIn.DeviceFamelyParent.DeviceType.Name
                    Dim desc = New vdText(Document, CurveInstance._index_sld & ". " & family, Origin.Clone + New gPoint(0, Y), t_factor)
                    desc.InsertionPoint.y += (_Box.Height - offset)
                    If ReportMode Then
                        desc.InsertionPoint.y += 0.75
                    End If
                    desc.InsertionPoint.x += 2

                    desc.PenColor.SystemColor = Drawing.Color.Black
                    desc.Update()
                    Entities.Add(desc)
                    ' When the legend is hidden each text is made invisible but still added, so it
                    ' is still measured for width and extents.
                    If Not Viewlegend Then desc.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                    Dim TextList As New List(Of vdText) From {desc}

                    Dim model As String = CurveInstance.DeviceIn.DeviceFamelyParent.Name
                    ' The rating line starts as "In: <rating>A"; In1 keeps the numeric current
                    ' used below for the converted-voltage figures.
                    Dim param = "In: " & CurveInstance.DeviceIn.RatingForReport(CurveInstance.DeviceSettings) & "A"
                    Dim In1 As Double
                    Dim IsIr As Boolean = False
                    ' A non-numeric rating on a digital relay switches the line to the Ir setting,
                    ' rounded to one decimal; for any other non-numeric rating In1 stays 0.
                    If IsNumeric(CurveInstance.DeviceIn.RatingForReport(CurveInstance.DeviceSettings)) Then
                        In1 = CurveInstance.DeviceIn.RatingForReport(CurveInstance.DeviceSettings)
                    ElseIf CurveInstance.DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso CurveInstance.DeviceIn.DeviceFamelyParent.DigitalRelay Then
                        IsIr = True
                        param = "Ir: " & Math.Round(CurveInstance.DeviceIn.getIr(CurveInstance.DeviceSettings, False, False), 1) & "A"
                        In1 = Math.Round(CurveInstance.DeviceIn.getIr(CurveInstance.DeviceSettings, False, False), 1)
                    End If


                    ' Adjustable RCD ratings drop the current text entirely, though the prefixes
                    ' and suffixes below may still be added.
                    If CurveInstance.DeviceIn.RCD_Adjustable Then
                        param = ""
                    End If

                    ' Parallel protection above 1 adds a count prefix, for example "2x In: 63A".
                    If CurveInstance._parallelProtection > 1 Then
                        param = CurveInstance._parallelProtection & "x " & param
                    End If


                    ' Devices with settings that were not already shown as Ir get a "(Set to Ir =
                    ' …A)" suffix, and In1 becomes that Ir so later conversions use the set value.
                    If IsIr = False AndAlso CurveInstance.DeviceIn.HasSettings Then
                        param &= " (Set to Ir = " & Math.Round(CurveInstance.DeviceIn.getIr(CurveInstance.DeviceSettings, False, False), 1) & "A)"
                        In1 = Math.Round(CurveInstance.DeviceIn.getIr(CurveInstance.DeviceSettings, False, False), 1)
                    End If
                    If TypeOf CurveInstance.Element Is supply Then
                        Dim ss As supply = CurveInstance.Element
                        If CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.HV Then
                            ' An HV supply adds the primary voltage in kV and the HV rating
                            ' converted to LV multiplied by the upstream voltage step, followed by
                            ' the selected circuit's voltage string or, when no circuit is
                            ' selected, the supply's selectivity voltage text.
                            param &= " @" & CType(CurveInstance.Element, supply).PrimaryVoltage & "kV (" & Math.Round(CType(CurveInstance.Element, supply).HVDeviceRatingToLV(CurveInstance.DeviceIn, CurveInstance.DeviceSettings) * ss.UpstreamVoltageStepForSelectivity) & "A @" & If(CurveInstance.CurveViewer.SelectedCircuit IsNot Nothing, CurveInstance.CurveViewer.SelectedCircuit.getVoltsString(), ss.VoltageTextForSelectivity) & ")"
                        Else
                            param &= " @" & ss.VoltageTextForSelectivity()
                            ' A non-HV supply always appends its voltage text, plus a converted
                            ' current when the step is positive and not 1 and a circuit is
                            ' selected; In1 = 100 with a step of 0.5 gives "(50A @ …)".
                            If ss.UpstreamVoltageStepForSelectivity > 0 AndAlso ss.UpstreamVoltageStepForSelectivity <> 1 AndAlso CurveInstance.CurveViewer.SelectedCircuit IsNot Nothing Then
                                param &= " (" & Math.Round(In1 * ss.UpstreamVoltageStepForSelectivity) & "A @" & CurveInstance.CurveViewer.SelectedCircuit.getVoltsString() & ")"
                            End If
                        End If
                    ElseIf (CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.RCD OrElse CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.RCDIncomer) AndAlso CurveInstance.HasRCDAdjustable AndAlso TypeOf CurveInstance.Element Is element Then
                        ' For RCD or RCD-incomer curves of an element with an adjustable RCD, the
                        ' whole line is replaced by RCDAdjustableText, discarding the rating built
                        ' above.
                        param = CurveInstance.RCDAdjustableText
                    ElseIf TypeOf CurveInstance.Element Is element AndAlso CType(CurveInstance.Element, element).UpstreamVoltageStepForSelectivity > 0 AndAlso CType(CurveInstance.Element, element).UpstreamVoltageStepForSelectivity <> 1 AndAlso CurveInstance.CurveViewer.ActiveDevs.Count > 1 AndAlso CurveInstance.CurveViewer.SelectedCircuit IsNot Nothing Then
                        param &= " @" & CType(CurveInstance.Element, element).getVoltsString() & " (" & Math.Round(In1 * CType(CurveInstance.Element, element).UpstreamVoltageStepForSelectivity) & "A @" & CurveInstance.CurveViewer.SelectedCircuit.getVoltsString() & ")"
                    ElseIf TypeOf CurveInstance.Element Is element Then
                        param &= " @" & CType(CurveInstance.Element, element).getVoltsString()
                    End If

                    ' A db with more than one parallel switch gets a count prefix on top of
                    ' everything else, so it can end up with two count prefixes.
                    If TypeOf CurveInstance.Element Is db AndAlso CType(CurveInstance.Element, db).ParallelSwitchesCountForSelectivity > 1 Then
                        param = CType(CurveInstance.Element, db).ParallelSwitchesCountForSelectivity & "x " & param
                    End If

                    ' The model line and then the parameter line are placed one offset below the
                    ' line before, reusing the previous text's insertion point.
                    desc = New vdText(Document, model, desc.InsertionPoint, t_factor)
                    desc.InsertionPoint.y -= offset

                    desc.PenColor.SystemColor = Drawing.Color.Black
                    desc.Update()
                    Entities.Add(desc)
                    TextList.Add(desc)
                    If Not Viewlegend Then desc.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible

                    desc = New vdText(Document, param, desc.InsertionPoint, t_factor)
                    desc.InsertionPoint.y -= offset
                    desc.PenColor.SystemColor = Drawing.Color.Black
                    desc.Update()
                    Entities.Add(desc)
                    TextList.Add(desc)
                    If Not Viewlegend Then desc.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible

                    ' In report mode a fourth line shows the element description, or the node text
                    ' for other tree nodes, only 0.3 closer to the line above than the other
                    ' steps.
                    If ReportMode AndAlso TypeOf CurveInstance.Element Is Tree.TreeNode Then
                        Dim tnode As Tree.TreeNode = CurveInstance.Element
                        Dim s1 = tnode.Text
                        If TypeOf tnode Is element Then
                            s1 = DirectCast(tnode, element).Description
                        End If
                        desc = New vdText(Document, s1, desc.InsertionPoint, t_factor)
                        desc.InsertionPoint.y -= (offset - 0.3)
                        desc.PenColor.SystemColor = Drawing.Color.Black
                        desc.Update()
                        Entities.Add(desc)
                        TextList.Add(desc)
                    End If

                    ' Each text goes through _limit_text before its width is read, so max is the
                    ' widest text after that call.
                    Dim max As Double = 0
                    For Each textfig As vdText In TextList
                        _limit_text(textfig)
                        max = Math.Max(max, textfig.BoundingBox.Width)
                    Next

                    ' The box grows to fit the widest text plus 3 units of margin, is never
                    ' narrower than _w + 15 and is capped at LegendBoxMaxWidth; for _w = 20 and a
                    ' widest text of 40 it becomes 43 unless the cap is lower.
                    _Box.Width = Math.Min(Math.Max(_w + 15, max + 3), LegendBoxMaxWidth)
                    _Box.Update()
                    ' Texts are then fitted to the final box width less the same 3-unit margin,
                    ' which matters when the cap cut the width.
                    For Each textfig As vdText In TextList
                        _fit_text(textfig, _Box.Width - 3)
                    Next


                    ' desc now holds the last text built, which is the description in report mode
                    ' and the parameter line otherwise. The family, model and parameter lines were
                    ' hidden when they were created.
                    If Not Viewlegend Then
                        _Box.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                        desc.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                    End If


#End Region
#Region "INFO"
                    Dim blol As vdBlock
                    ' Without an existing symbol insert, the device's symbol block is looked up by
                    ' name and its entities are recoloured black in the shared block definition.
                    If SymbolPd Is Nothing Then
                        blol = Document.Blocks.FindName(CurveInstance.DeviceIn.SymbolName)
                        If blol IsNot Nothing Then
                            For Each figure As MiviTro.Professional.vdPrimaries.vdFigure In blol.Entities
                                figure.PenColor.SystemColor = Drawing.Color.Black
                                figure.Update()
                            Next
                        End If
                    Else
                        blol = SymbolPd.Block
                    End If

                    If blol IsNot Nothing Then

                        ' The symbol is scaled to 5 units wide, or 3 units when it is more than
                        ' three times taller than wide; a 2 by 9 block gets 3 / 2 = 1.5, since 2 <
                        ' 9 / 3.
                        Dim _factor_legend As Double = 5 / blol.BoundingBox.Width
                        ' The vertical scale is ManualLegendIndent divided by the block height,
                        ' independent of the horizontal scale.
                        Dim ind As Double = ManualLegendIndent / blol.BoundingBox.Height
                        If blol.BoundingBox.Width < blol.BoundingBox.Height / 3 Then _factor_legend = 3 / blol.BoundingBox.Width
                        ' A hidden legend shrinks the symbol to a 0.01 horizontal scale instead of
                        ' removing it, so the chain geometry is still produced.
                        If Viewlegend = False Then _factor_legend = 0.01
                        _SymbolPd = New vdInsert(Document, blol, Origin.Clone + New gPoint(0, Y), 0, _factor_legend, ind, 1)

                        Dim hvHeight As Double = 0
                        Dim eaHeight As Double = 0
                        If Not IsTx Then
                            ' For the first curve of an HV device, without a transformer, space is
                            ' reserved for twice the height of the "General supply" block.
                            If CurveInstance.Index = 0 AndAlso CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.HV Then
                                hvHeight = Document.Blocks.FindName("General supply").Entities.GetBoundingBox(True, True).Height * 2
                            End If
                        End If
                        ' When the supply uses EAC protection and its main db uses none of the
                        ' incomer protections, 2.9 more units are reserved.
                        If s IsNot Nothing AndAlso s.UseEACProtection AndAlso s.MainDb IsNot Nothing AndAlso Not s.MainDb.useCPD AndAlso Not s.MainDb.useIncomerSC AndAlso Not s.MainDb.use_rcd AndAlso Not s.MainDb.useIncomerEarth Then
                            hvHeight += 2.9
                        End If


                        ' The symbol is moved 5 units left and raised by its own height plus the
                        ' reserved space, so the insertion point carries the symbol above the box
                        ' top.
                        _SymbolPd.InsertionPoint.x -= 5
                        _SymbolPd.InsertionPoint.y += ((1 * _SymbolPd.BoundingBox.Height / 1) + hvHeight + eaHeight)
                        _SymbolPd.Update()

                        ' leg_line starts as a zero-length line at the symbol insertion point and
                        ' its start is raised by a fifth of the box height, giving the short lead
                        ' above the symbol.
                        Dim leg_line = New vdLine(Document, _SymbolPd.InsertionPoint, _SymbolPd.InsertionPoint)
                        leg_line.StartPoint.y += _Box.Height / 5
                        leg_line.PenColor.SystemColor = Drawing.Color.Black
                        leg_line.Update()
                        ' _ChainX is the x of the vertical chain, used for connector lines by this
                        ' legend and the next.
                        _ChainX = _SymbolPd.InsertionPoint.x

                        If Not ReportMode Then
                            Entities.Add(leg_line)
                            _HeightEntities.Add(leg_line.Clone(Document))

                            ' Outside report mode the chain starts at the lead's top; in report
                            ' mode the lead is not drawn and the chain starts at the symbol's top.
                            _ChainTop = leg_line.StartPoint.y
                            figures.Add(leg_line)
                        Else
                            _ChainTop = _SymbolPd.BoundingBox.Max.y
                        End If

                        ' When an ancestor stack exists, the chain top is lifted to the top of its
                        ' first stub so connectors reach the whole stack.
                        If Not Double.IsNaN(_ParentsTop) Then _ChainTop = Math.Max(_ChainTop, _ParentsTop)

                        ' Only the first curve draws a supply, and only when no transformer was
                        ' found; UPS mode picks the "UPS" block instead of "General supply", and
                        ' its multi-line texts are made visible.
                        If CurveInstance.Index = 0 AndAlso Not IsTx Then

                            ' Dimensiono l'alimentazione
                            Dim son1 As vdBlock
                            If CurveInstance.CurveViewer.UPSMode IsNot Nothing Then
                                son1 = Document.Blocks.FindName("UPS")
                            Else
                                son1 = Document.Blocks.FindName("General supply")
                            End If

                            If son1 IsNot Nothing Then
                                For Each figure As MiviTro.Professional.vdPrimaries.vdFigure In son1.Entities
                                    If TypeOf figure Is vdMText Then figure.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
                                Next
                                son1.Update()
                            End If

                            Dim hv_off = 0.0
                            ' For HV devices the existing symbol insert is added here, because the
                            ' device input step below skips HV curves.
                            If CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.HV AndAlso SymbolPd IsNot Nothing Then


                                SymbolPd.Update()
                                Entities.Add(SymbolPd)
                                figures.Add(SymbolPd)

                                hv_off = SymbolPd.BoundingBox.Height
                                If son1 IsNot Nothing Then
                                    For Each figure As MiviTro.Professional.vdPrimaries.vdFigure In son1.Entities
                                        figure.PenColor.SystemColor = Drawing.Color.Black
                                        figure.Update()
                                    Next
                                    Dim dim_hod = 4.0
                                    ' The supply block is inserted at scale 4 at the lead top and
                                    ' then moved down by the HV symbol height plus 1.4 times the
                                    ' reserved HV height, so it sits below the chain.
                                    Dim son = New vdInsert(Document, son1, leg_line.StartPoint, 0, dim_hod, dim_hod, 1)


                                    son.InsertionPoint.y -= hv_off + hvHeight + hvHeight / 2.5
                                    son.Update()
                                    If Not ReportMode Then
                                        Entities.Add(son)
                                        figures.Add(son)

                                        ' _SupplyBelow tells the next legend that this chain ends
                                        ' in a supply drawn below it, which tightens the gap it
                                        ' keeps.
                                        _SupplyBelow = True
                                    End If
                                End If

                            Else

                                If son1 IsNot Nothing Then
                                    For Each figure As MiviTro.Professional.vdPrimaries.vdFigure In son1.Entities
                                        figure.PenColor.SystemColor = Drawing.Color.Black
                                        figure.Update()
                                    Next

                                    Dim dim_hod = 4.0
                                    ' The non-HV supply uses scale 4, or 1 in UPS mode, and is
                                    ' raised by its own height so it stands above the lead; hv_off
                                    ' is always 0 on this path.
                                    If CurveInstance.CurveViewer.UPSMode IsNot Nothing Then dim_hod = 1
                                    Dim son = New vdInsert(Document, son1, leg_line.StartPoint, 0, dim_hod, dim_hod, 1)
                                    son.InsertionPoint.y += son.BoundingBox.Height - hv_off
                                    son.Update()
                                    If Not ReportMode Then
                                        Entities.Add(son)
                                        If CurveInstance.CurveViewer.UPSMode IsNot Nothing Then
                                            ' In UPS mode the UPS description is written 2 units
                                            ' right of the supply block, 1 unit below its vertical
                                            ' middle.
                                            Dim tup As New MiviTro.Professional.vdFigures.vdText(Document, CurveInstance.CurveViewer.UPSMode.Description, New MiviTro.Geometry.gPoint(son.BoundingBox.Max.x + 2, son.BoundingBox.MidPoint.y - 1), 2)
                                            Entities.Add(tup)
                                        End If
                                    End If
                                End If

                            End If


                        ElseIf CurveInstance.Index = 0 Then

                            ' With a transformer, the first curve instead gets a "Bar" block at
                            ' scale 4 at the lead top, labelled with the parent db's description
                            ' or the parent supply's text, 4 units to the right.
                            If IsTx Then
                                Dim blok = Document.Blocks.FindName("Bar")
                                Dim gen_busbar = New vdInsert(Document, blok, leg_line.StartPoint, 0, 4, 4, 1)
                                gen_busbar.Update()
                                Entities.Add(gen_busbar)
                                If TypeOf elem Is db Then
                                    If TypeOf CType(elem, db).Parent Is db Then
                                        Dim t As New vdText(Document, DirectCast(CType(elem, db).Parent, db).Description, leg_line.StartPoint + New gPoint(4, 0), 1.5)
                                        Entities.Add(t)
                                    ElseIf TypeOf CType(elem, db).Parent Is supply Then
                                        Dim t As New vdText(Document, DirectCast(CType(elem, db).Parent, supply).Text, leg_line.StartPoint + New gPoint(4, 0), 1.5)
                                        Entities.Add(t)
                                    End If
                                End If
                            End If
                        End If

                        _SymbolPd.Update()
                    End If
#End Region
#Region "Device Input"
                    Dim lastElement As vdInsert = Nothing

                    ' The device symbol joins the entities, the height set and the chain except
                    ' for HV curves, and becomes lastElement, the insert the next symbol hangs
                    ' from.
                    If CurveInstance.DeviceInOrigin <> CurveInstance.EnumDeviceInOrigin.HV AndAlso _SymbolPd IsNot Nothing Then
                        Entities.Add(_SymbolPd)
                        _HeightEntities.Add(_SymbolPd.Clone(Document))
                        lastElement = _SymbolPd
                        figures.Add(_SymbolPd)
                    End If

#End Region
#Region "Symbol Conductor"
                    Dim showMV As Boolean
                    Dim showLV As Boolean

                    ' showMV decides whether a conductor symbol is drawn, and showLV whether a
                    ' load or busbar symbol follows; both stay False for anything that is neither
                    ' an element nor a supply.
                    If TreeNode IsNot Nothing AndAlso TypeOf TreeNode Is element Then

                        If CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.RCD Then
                            showMV = True
                        ElseIf (CurveInstance.DeviceInOrigin = 0 AndAlso Not TreeNode.use_rcd) Then
                            showMV = True
                        End If

                        ' For a db, the load side is shown after a visible conductor only without
                        ' incomer short-circuit or incomer earth settings; RCD-incomer and incomer
                        ' curves (the latter without incomer earth) show it even without a
                        ' conductor.
                        If TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                            Dim tpDb As db = TreeNode
                            If showMV AndAlso Not tpDb.useIncomerSC AndAlso Not tpDb.useIncomerEarth Then

                                showLV = True

                            ElseIf CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.RCDIncomer Then
                                showLV = True
                            ElseIf Not tpDb.useIncomerEarth AndAlso CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.Incomer Then
                                showLV = True

                            End If
                        ElseIf CurveInstance.DeviceInOrigin = CurveInstance.EnumDeviceInOrigin.RCD Then
                            showLV = True
                        ElseIf TreeNode.use_rcd = False AndAlso CurveInstance.DeviceInOrigin = 0 Then
                            showLV = True
                        End If

                        ' An element whose _kind equals "1000" shows neither conductor nor load
                        ' symbol.
                        If CType(TreeNode, element)._kind = "1000" Then showLV = False : showMV = False
                    ElseIf TypeOf TreeNode Is supply Then
                        showLV = False
                        showMV = False
                    End If 'Tree.TreeNode
                    Dim hideconductor As Boolean = TypeOf CurveInstance.Element Is element AndAlso DirectCast(CurveInstance.Element, element).HideConductor

                    ' Conductors are never drawn in report mode or for elements with HideConductor
                    ' set.
                    If showMV AndAlso Not ReportMode AndAlso Not hideconductor Then
                        Dim blok4 As vdBlock = Nothing

                        ' An existing conductor insert supplies its block; otherwise the block is
                        ' chosen from the circuit kind, by phase count for non-db nodes and by db
                        ' type for db nodes.
                        If SymbolConductor IsNot Nothing Then
                            blok4 = SymbolConductor.Block
                        ElseIf CurveInstance.CircuitKind IsNot Nothing Then


                            If Not TypeOf TreeNode Is db Then

                                Select Case CurveInstance.CircuitKind.Phase
                                    Case 1
                                        blok4 = Document.Blocks.FindName("conductor_L_")

                                    Case Else
                                        ' For multi-phase circuits only the DP setting picks the
                                        ' two-line conductor; every other setting uses the
                                        ' three-line one.
                                        Select Case CurveInstance.CircuitKind.ThreePhaseSetting
                                            Case Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.DP
                                                blok4 = Document.Blocks.FindName("conductor_LL_")
                                            Case Else
                                                blok4 = Document.Blocks.FindName("conductor_LLL_")
                                        End Select
                                End Select
                            Else
                                Select Case DirectCast(TreeNode, db).type
                                    Case 1
                                        blok4 = Document.Blocks.FindName("conductor_L_")
                                    Case Else
                                        blok4 = Document.Blocks.FindName("conductor_LLL_")
                                End Select
                            End If
                        End If


                        If blok4 IsNot Nothing AndAlso _SymbolPd IsNot Nothing Then
                            For Each figure As MiviTro.Professional.vdPrimaries.vdFigure In blok4.Entities
                                figure.PenColor.SystemColor = Drawing.Color.Black
                                figure.Update()
                            Next


                            ' The conductor block is scaled by a quarter of the box height and
                            ' hung directly below the device symbol by moving it down the symbol's
                            ' height.
                            SymbolConductor = New vdInsert(Document, blok4, _SymbolPd.InsertionPoint, 0, _Box.Height / 4, _Box.Height / 4, 1)
                            SymbolConductor.InsertionPoint.y -= _SymbolPd.BoundingBox.Height

                            ' The conductor label shows the cable description and symbolisation
                            ' for elements, a single space for a db with HideConductor, and
                            ' "Circuit" otherwise.
                            Dim bname = "Circuit"
                            If CurveInstance.Element IsNot Nothing AndAlso TypeOf CurveInstance.Element Is element Then
                                Dim doit As Boolean = True
                                If TypeOf CurveInstance.Element Is db AndAlso DirectCast(CurveInstance.Element, db).HideConductor Then
                                    doit = False
                                End If
                                If doit Then
                                    bname = CurveInstance.Element.CableShortDiscription & ", " & CurveInstance.Element._CableSymbolization
                                Else
                                    bname = " "
                                End If
                            End If

                            Dim ktext As Double = t_factor
                            ' The label is a multi-line text at the box's insertion point, moved
                            ' to x = Origin.x and dropped by half the text height.
                            Dim desccircuit = New vdMText(Document, bname, Box.InsertionPoint, ktext)
                            desccircuit.InsertionPoint.x = Origin.x
                            desccircuit.InsertionPoint.y -= ktext / 2
                            desccircuit.PenColor.SystemColor = Drawing.Color.Black
                            Entities.Add(desccircuit)

                            SymbolConductor.Update()
                        End If
                        ' An existing conductor insert is added even when no new one was built in
                        ' this run, and becomes the new lastElement.
                        If SymbolConductor IsNot Nothing Then
                            Entities.Add(SymbolConductor)
                            _HeightEntities.Add(SymbolConductor.Clone(Document))
                            lastElement = SymbolConductor
                            figures.Add(SymbolConductor)
                        End If

                    End If


#End Region
#Region "line earth"

                    If showLV AndAlso lastElement IsNot Nothing AndAlso Not ReportMode Then
                        ' When the element name starts with "DB", a busbar is drawn: a line down
                        ' half the box height from the bottom of the last symbol, a 2-unit
                        ' crossbar, the description and a further line down a third of the box
                        ' height.
                        If Me.CurveInstance.Element.Name.ToString.StartsWith("DB") Then
                            Dim l1 = New vdLine(Document, lastElement.InsertionPoint - New gPoint(0, lastElement.BoundingBox.Height), lastElement.InsertionPoint - New gPoint(0, lastElement.BoundingBox.Height))
                            l1.EndPoint.y -= _Box.Height / 2
                            l1.PenColor.SystemColor = Drawing.Color.Black
                            l1.Update()
                            Entities.Add(l1)
                            _HeightEntities.Add(l1.Clone(Document))

                            Dim l2 = New vdLine(Document, l1.EndPoint + New gPoint(-1, 0), l1.EndPoint + New gPoint(1, 0))
                            gPoint.MidPoint(l2.StartPoint, l2.EndPoint)
                            l2.PenColor.SystemColor = Drawing.Color.Black
                            l2.PenWidth = 0.5
                            l2.Update()
                            Entities.Add(l2)

                            _HeightEntities.Add(l2.Clone(Document))

                            Dim bname = "Circuit"
                            If CurveInstance.Element IsNot Nothing AndAlso TypeOf CurveInstance.Element Is Windows.Forms.TreeNode Then
                                bname = CurveInstance.Element.Description
                            End If
                            Dim blockNameText = New vdText(Document, bname, gPoint.MidPoint(l1.StartPoint, l1.EndPoint), t_factor)
                            blockNameText.InsertionPoint.x = Box.InsertionPoint.x
                            ' The busbar label is aligned with the box's left edge and placed
                            ' t_factor + 1.75 below the middle of the first line.
                            blockNameText.InsertionPoint.y -= (1 * t_factor + 1.75)
                            blockNameText.PenColor.SystemColor = Drawing.Color.Black
                            blockNameText.Update()
                            Entities.Add(blockNameText)

                            Dim l4 = New vdLine(Document, l1.EndPoint, l1.EndPoint)
                            l4.EndPoint.y -= _Box.Height / 3
                            l4.PenColor.SystemColor = Drawing.Color.Black
                            Entities.Add(l4)

                            figures.Add(l1)
                            figures.Add(l4)
                            ' _BarY stores the busbar height, which the next legend uses to align
                            ' the first tick of its ancestor stack 3 units lower.
                            _BarY = l1.EndPoint.y

                        Else
                            ' Aggiungo il simbolo per il tipo elemento
                            Dim symb As vdBlock = Nothing
                            ' Without an existing kind symbol, the block is chosen by name: "Bar"
                            ' for DB-named tree nodes, the element type's symbol for other tree
                            ' nodes, and the circuit kind's symbol otherwise, recoloured black.
                            If SymbolKind Is Nothing AndAlso CurveInstance.CircuitKind IsNot Nothing Then

                                If CurveInstance.Element IsNot Nothing AndAlso TypeOf CurveInstance.Element Is Windows.Forms.TreeNode Then
                                    If Me.CurveInstance.Element.Name.ToString.StartsWith("DB") Then
                                        symb = Document.Blocks.FindName("Bar")
                                    Else
                                        symb = Document.Blocks.FindName(CurveInstance.Element.TypeElement.SymbolName)
                                    End If
                                Else
                                    symb = Document.Blocks.FindName(CurveInstance.CircuitKind.SymbolName)
                                End If

                                If symb IsNot Nothing Then

                                    For Each figure As MiviTro.Professional.vdPrimaries.vdFigure In symb.Entities
                                        figure.PenColor.SystemColor = Drawing.Color.Black
                                        figure.Update()
                                    Next


                                End If
                            ElseIf CurveInstance.CircuitKind IsNot Nothing Then
                                symb = SymbolKind.Block
                            End If
                            If SymbolKind Is Nothing AndAlso symb IsNot Nothing Then
                                For Each figure As MiviTro.Professional.vdPrimaries.vdFigure In symb.Entities
                                    If TypeOf figure Is vdMText Then figure.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible
                                Next
                                ' The kind symbol starts at scale 4 under the last symbol; if that
                                ' makes it taller than 4 units both scales are reduced so the
                                ' height becomes exactly 4, for example a height of 8 halves both
                                ' scales.
                                _SymbolKind = New vdInsert(Document, symb, lastElement.InsertionPoint, 0, 4, 4, 1)
                                If Math.Round(_SymbolKind.BoundingBox.Height, 4) > 4 Then
                                    _SymbolKind.Xscale *= 4 / _SymbolKind.BoundingBox.Height
                                    _SymbolKind.Yscale *= 4 / _SymbolKind.BoundingBox.Height
                                End If
                                ' It is then dropped by the height of the last symbol so it hangs
                                ' below it in the chain.
                                _SymbolKind.InsertionPoint.y -= lastElement.BoundingBox.Height
                                _SymbolKind.Update()
                            End If

                        End If


                        If _SymbolKind IsNot Nothing Then


                            Dim bname = "Circuit"
                            If CurveInstance.Element IsNot Nothing AndAlso TypeOf CurveInstance.Element Is Windows.Forms.TreeNode Then
                                bname = CurveInstance.Element.Description
                            End If
                            ' The kind label sits at Origin.x, 2 text heights below the middle of
                            ' the kind symbol.
                            Dim blockNameText = New vdText(Document, bname, _SymbolKind.BoundingBox.MidPoint, t_factor)
                            blockNameText.InsertionPoint.x = Origin.x
                            blockNameText.InsertionPoint.y -= (2 * t_factor)
                            blockNameText.PenColor.SystemColor = Drawing.Color.Black
                            Entities.Add(blockNameText)
                            Entities.Add(_SymbolKind)
                            _HeightEntities.Add(_SymbolKind.Clone(Document))
                            figures.Add(_SymbolKind)
                        End If

                    End If

#End Region


#Region "LineaVerticale"
                    ' The chain bottom is the lowest point of all chain figures, which the next
                    ' legend uses as the start of its connector.
                    If Not Double.IsNaN(_ChainX) AndAlso figures.Count > 0 Then
                        _ChainBottom = figures.Min(Function(f) f.BoundingBox.Min.y)
                    End If
#End Region

                    ' _Extents is taken before connectors are added, so connector lines do not
                    ' affect the extents that later legends use to place their columns.
                    _Extents = Entities.GetBoundingBox(True, True)


#Region "Alllineamento"

                    Dim pos As gPoint = MyBase.Origin.Clone + New gPoint(0, Y)
                    ' Mi pongo a lato dell'origine primaria. L'origine finale utilizzata sarà quella sopra o a lato
                    Dim constantwidth# = If(IsTx, 110, 100)
                    Dim allcurves = CurveInstance.CurveViewer.CurveInstances

                    ' Applico l'origine
                    Dim thisIndex = CurveInstance.Index
                    ' lineIndex is the index of the legend that starts the current column, lineh
                    ' its height so far, lineX its x origin and lineMaxX the rightmost extent of
                    ' the legends already in it.
                    Dim lineIndex As Integer = 0
                    Dim lineh# = 0
                    Dim lineX# = 110
                    Dim lineMaxX# = Double.MinValue
                    ' Replays the column layout from the first legend up to this one, using the
                    ' stored heights and extents of earlier legends and this legend's fresh ones.
                    For c = 0 To thisIndex
                        Dim curve As LegendShape = If(c = thisIndex, Me, allcurves(c).LegendShape)
                        Dim curveH# = curve.HeightEntities.GetBoundingBox(True, True).Height


                        ' A new column starts when adding a legend would push the column past the
                        ' limit; heights 60, 60 and 40 give 120 after two legends, and 160 > 150
                        ' moves the third to a new column.
                        If c > lineIndex AndAlso lineh + curveH > constantwidth * 1.5 Then
                            Dim add# = If(curve._Extents Is Nothing, 0, curve._Extents.Min.x)
                            ' The new column starts 5 units right of the previous column's
                            ' rightmost extent, corrected by the new legend's own minimum x so its
                            ' left edge lands there.
                            lineX = lineMaxX + 5 - add
                            lineIndex = c
                            lineh = 0
                            lineMaxX = Double.MinValue
                        End If


                        ' Only earlier legends add to the running height and width, since this
                        ' legend's position is what is being computed.
                        If c < thisIndex Then
                            lineh += curveH
                            If curve._Extents IsNot Nothing Then
                                lineMaxX = Math.Max(lineMaxX, curve.Origin.x + curve._Extents.Max.x)
                            End If
                        End If

                    Next

                    ' laslineLegend is the legend heading this legend's column and firstLegend the
                    ' one heading the first column.
                    Dim laslineLegend As LegendShape = If(lineIndex = thisIndex, Me, allcurves(lineIndex).LegendShape)
                    Dim firstLegend As LegendShape = If(thisIndex = 0, Me, allcurves(0).LegendShape)


                    Dim posy#
                    ' Later columns put their heading legend so its box top is level with the
                    ' first legend's box top.
                    If lineIndex > 0 AndAlso Not Double.IsNaN(laslineLegend._BoxTop) AndAlso firstLegend IsNot Nothing AndAlso Not Double.IsNaN(firstLegend._BoxTop) Then
                        posy = firstLegend.Origin.y + firstLegend._BoxTop - laslineLegend._BoxTop
                    Else

                        ' The first column places its heading legend so that its height above the
                        ' box, taken from the height set, ends at the constant height.
                        posy = constantwidth - (laslineLegend.HeightEntities.GetBoundingBox(True, True).Height - _Box.Height)
                    End If

                    pos.x = lineX

                    If lineIndex = thisIndex Then
                        pos.y = posy
                    Else
                        ' Trovo il box del precedente
                        Dim previousLegend As LegendShape = allcurves(thisIndex - 1).LegendShape
                        ' Inside a column, a legend starts below the previous one by that legend's
                        ' measured height and its _Raise.
                        pos.y = previousLegend.Origin.y - previousLegend.HeightEntities.GetBoundingBox(True, True).Height - previousLegend._Raise

                        If Not Double.IsNaN(_FirstParentBar) Then
                            If Not Double.IsNaN(previousLegend._BarY) Then
                                ' With an ancestor stack, the stack's first tick is placed 3 units
                                ' below the previous legend's busbar or, lacking one, 1.5 units
                                ' below its chain bottom.
                                pos.y = previousLegend.Origin.y + previousLegend._BarY - 3 - _FirstParentBar
                            ElseIf Not Double.IsNaN(previousLegend._ChainBottom) Then
                                pos.y = previousLegend.Origin.y + previousLegend._ChainBottom - 1.5 - _FirstParentBar
                            End If
                        Else
                            If previousLegend._SupplyBelow AndAlso Not Double.IsNaN(previousLegend._ChainBottom) AndAlso Not Double.IsNaN(_ChainTop) Then
                                ' Without a stack, a previous supply drawn below the chain forces
                                ' this chain top at least 1.5 units under the previous chain
                                ' bottom.
                                pos.y = Math.Min(pos.y, previousLegend.Origin.y + previousLegend._ChainBottom - 1.5 - _ChainTop)
                            End If
                        End If
                        If Not Double.IsNaN(_BoxTop) AndAlso Not Double.IsNaN(previousLegend._BoxBottom) Then
                            ' In every case the box top is kept at least 1 unit below the previous
                            ' box bottom; Math.Min only ever moves the legend lower.
                            pos.y = Math.Min(pos.y, previousLegend.Origin.y + previousLegend._BoxBottom - 1 - _BoxTop)
                        End If
                    End If

                    ' Assigning the base Origin moves the whole shape; everything after this point
                    ' converts other legends' positions into this legend's local coordinates by
                    ' subtracting pos.
                    MyBase.Origin = pos


                    If lineIndex <> thisIndex AndAlso Not Double.IsNaN(_ChainTop) Then

                        Dim previousLegend As LegendShape = allcurves(thisIndex - 1).LegendShape

                        If previousLegend IsNot Nothing AndAlso Not Double.IsNaN(previousLegend._ChainBottom) Then
                            ' bottom is the previous legend's chain bottom expressed locally; a
                            ' vertical line is drawn at this legend's chain x only if that point
                            ' lies more than 0.01 above this chain's top.
                            Dim bottom As Double = previousLegend.Origin.y + previousLegend._ChainBottom - pos.y
                            If bottom > _ChainTop + 0.01 Then
                                Dim line = New MiviTro.Professional.vdFigures.vdLine(Document, New MiviTro.Geometry.gPoint(_ChainX, _ChainTop), New MiviTro.Geometry.gPoint(_ChainX, bottom))
                                line.PenColor.SystemColor = Drawing.Color.Black
                                line.Update()
                                Entities.Add(line)
                            End If
                        End If
                    End If

                    ' The heading legend of a later column connects to the previous legend, the
                    ' last of the column before, with a routed line.
                    If lineIndex = thisIndex AndAlso thisIndex > 0 AndAlso Not Double.IsNaN(_ChainTop) Then
                        Dim previousLegend As LegendShape = allcurves(thisIndex - 1).LegendShape

                        If previousLegend IsNot Nothing AndAlso Not Double.IsNaN(previousLegend._ChainBottom) Then

                            ' endpoint is the previous chain bottom in local coordinates and
                            ' startpoint this legend's chain top.
                            Dim endpoint As New MiviTro.Geometry.gPoint(previousLegend.Origin.x + previousLegend._ChainX - pos.x, previousLegend.Origin.y + previousLegend._ChainBottom - pos.y)
                            Dim startpoint As New MiviTro.Geometry.gPoint(_ChainX, _ChainTop)

                            ' The route drops 2.5 below the previous chain bottom and turns 2.5
                            ' left of this legend's leftmost extent, so it clears both shapes.
                            Dim midy = endpoint.y - 2.5
                            Dim midx = _Extents.Min.x - 2.5

                            ' Five points give four segments: down from the previous chain, across
                            ' to the turn x, vertically to the chain-top height, then across to
                            ' this chain; an endpoint at (-40, -20) and a turn x of -3 pass
                            ' through (-40, -22.5) and (-3, -22.5).
                            Dim arr = {endpoint, New gPoint(endpoint.x, midy), New gPoint(midx, midy), New gPoint(midx, startpoint.y), startpoint}

                            For l = 0 To arr.Length - 2
                                Dim line = New MiviTro.Professional.vdFigures.vdLine(Document, arr(l), arr(l + 1))
                                line.PenColor.SystemColor = Drawing.Color.Black
                                line.Update()
                                Entities.Add(line)
                            Next

                        End If
                    End If
#End Region

                End If


            End If
        End Sub 'FillShapeEntities
#End Region


    End Class

End Class
