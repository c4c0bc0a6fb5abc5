' Builds a legend of the symbols and wire styles used on the plan and places it as plan content
' named "PlanLegend". addLegend makes one pass over the model entities. In that pass it collects
' distinct printable symbols and wire styles, counts symbols per block, totals wire length per
' item code, and gathers the figures of an earlier legend on the same layer. It then stacks new
' figures downward using a running offset, frames them with a box and title, and passes them to
' PlacePlanContent, all inside one "Legend" undo group. The button handler only opens the legend
' context menu.
Imports ElectricalOMCommon.DefaultSymbolProperties
Imports JalnoRix.ItemCodesList
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class PlanDesign

    Inherits UserControl

    ''' <summary>
    ''' onlyvisible limits scanning to layers accepted by func, and includeCounts appends usage
    ''' counts to symbol descriptions. When target is given, its layer receives the legend and old
    ''' legend figures are not deleted.
    ''' </summary>
    Friend Sub addLegend(onlyvisible As Boolean, includeCounts As Boolean, Optional target As CustomVDFObjects.Schematic.SchematicContentFigure = Nothing)
        ActiveDoc.UndoHistory.ClearRedoStack()
        Dim Layer As vdLayer = If(
                    target IsNot Nothing,
                    target.Layer,
                    ActiveDoc.ActiveLayer
                    )
        ' The lookup runs on the chosen layer, so target may still be Nothing, and the later
        ' cleanup depends on that.
        If target Is Nothing Then
            target = FindPlanContent("PlanLegend", Layer)
        End If
        ' When the legend goes on the active layer, func accepts any layer whose page name equals
        ' the current page. Otherwise it accepts only the legend's own layer. For example, with a
        ' target on a non-active layer, entities on other layers of the same page are skipped.
        Dim UseFrozenState As Boolean = Layer Is ActiveDoc.ActiveLayer
        Dim func As Func(Of vdLayer, Boolean) =
            Function(candidate)
                If Not UseFrozenState Then Return candidate Is Layer
                If LayersTree1.GetPageNameOf(candidate) = LayersTree1.GetPageName Then Return True
                Return False
            End Function
        ' wireDescriptionsLines holds descriptions recovered from an old legend, keyed by line
        ' type and weight. wireDescriptionsContent holds the ones to write back into the new
        ' content under wire keys.
        Dim wireDescriptionsLines As New Dictionary(Of String, String)
        Dim wireDescriptionsContent As New Dictionary(Of String, String)
        Dim symbols As New List(Of CustomVDFObjects.Plan.BaseSymbol)
        Dim wires As New List(Of CustomVDFObjects.Plan.WireLine)
        Dim symbolCounts As New Dictionary(Of String, Double)
        Dim wiresItemCompositionTotal As New Dictionary(Of String, Double)
        Dim legendInserts As New List(Of vdInsert)
        Dim texts As New List(Of vdMText)
        Dim legendTextOfInsert As New Dictionary(Of vdInsert, vdMText)
        Dim textLines As New List(Of vdLine)
        Dim wireTexts As New List(Of vdMText)
        Dim legendTextOfLine As New Dictionary(Of vdLine, vdMText)
        Dim BOXUP As vdRect = Nothing
        ' Maps the handle stored in a text's "_symbol_txt_" or "_wire_txt_" property to that text,
        ' which is how old labels are matched to their inserts and lines.
        Dim blockTextByHandle As New Dictionary(Of vdHandle, vdMText)
        Dim blocktext As New Dictionary(Of String, vdInsert)
        ' Ortho mode is turned off for the build with undo recording suspended, so the toggle is
        ' not recorded. It is restored the same way at the end.
        Dim orcomode As Boolean = ActiveDoc.OrthoMode
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.OrthoMode = False
        ActiveDoc.UndoHistory.PopEnable()
        ' Opens the undo group that is closed after placement, so the whole legend is undone as
        ' one step.
        ActiveDoc.UndoHistory.StoreUndoGroup(True, "Legend")
        For Each figure As vdFigure In ActiveDoc.Model.Entities
            If onlyvisible AndAlso Not func(figure.Layer) Then Continue For
            If figure.Deleted Then Continue For
            If TypeOf figure Is CustomVDFObjects.Plan.BaseSymbol Then
                Dim symbol As CustomVDFObjects.Plan.BaseSymbol = figure
                Dim exists As Boolean = False
                ' Only printable symbols enter the legend lists. The counting and length totals
                ' below still include every symbol on accepted layers.
                If symbol.Printable Then
                    If TypeOf figure Is CustomVDFObjects.Plan.WireLine Then
                        For Each sym As CustomVDFObjects.Plan.WireLine In wires
                            ' If both wires show their symbol, a duplicate needs the same block,
                            ' line type object and weight. Otherwise line type and weight alone
                            ' decide, so a wire with a hidden symbol merges with any kept wire of
                            ' the same style.
                            If sym.ShowSymbol = vdFigure.VisibilityEnum.Visible AndAlso
                            CType(symbol, CustomVDFObjects.Plan.WireLine).ShowSymbol = vdFigure.VisibilityEnum.Visible Then
                                If sym.Insert.Block Is symbol.Insert.Block AndAlso
                                sym.LineType Is symbol.LineType AndAlso
                                sym.LineWeight = symbol.LineWeight Then
                                    exists = True
                                End If
                            Else
                                If (sym.LineType Is symbol.LineType) AndAlso (sym.LineWeight = symbol.LineWeight) Then
                                    exists = True
                                End If
                            End If
                        Next
                        If Not exists Then wires.Add(symbol)
                    Else
                        ' Non-wire symbols are treated as GeneralSymbol and de-duplicated by block
                        ' name. A symbol without a block never matches, so each one is added.
                        If CType(symbol, CustomVDFObjects.Plan.GeneralSymbol).ShowInLegend Then
                            For Each sym As CustomVDFObjects.Plan.BaseSymbol In symbols
                                If sym.Insert.Block Is Nothing Then Continue For
                                If symbol.Insert.Block Is Nothing Then Continue For
                                If symbol.Insert.Block.Name = sym.Insert.Block.Name Then
                                    exists = True
                                End If
                            Next
                            If Not exists Then symbols.Add(symbol)
                        End If
                    End If
                End If
                If TypeOf symbol Is CustomVDFObjects.Plan.WireLine Then
                    Dim wire As CustomVDFObjects.Plan.WireLine = symbol
                    If wire.ItemCodes IsNot Nothing Then
                        ' Each item code accumulates the wire's length, and a code listed twice on
                        ' one wire adds it twice. For example, wires of 3.2 and 4.0 both listing
                        ' "A" give A = 7.2.
                        For Each item As String In wire.ItemCodes
                            If Not wiresItemCompositionTotal.ContainsKey(item) Then wiresItemCompositionTotal.Add(item, 0)
                            wiresItemCompositionTotal(item) += wire.Length
                        Next
                    End If
                Else
                    ' Counts are keyed by block name, so every insert of the same block adds to
                    ' one total. Blockless symbols are not counted.
                    If symbol.Insert.Block IsNot Nothing Then
                        If Not symbolCounts.ContainsKey(symbol.Insert.Block.Name) Then symbolCounts.Add(symbol.Insert.Block.Name, 0)
                        symbolCounts(symbol.Insert.Block.Name) += 1
                    End If
                End If
            End If
            ' Old legend figures, tagged "_legend_" on the legend layer, are deleted only when no
            ' existing content target was found. They are still collected to recover descriptions
            ' and the old frame position.
            If target Is Nothing AndAlso figure.Layer Is Layer AndAlso figure.XProperties("_legend_") IsNot Nothing Then
                figure.Deleted = True
                If TypeOf figure Is vdInsert Then
                    legendInserts.Add(DirectCast(figure, vdInsert))
                    ' Only the first insert per block name is kept.
                    If Not blocktext.ContainsKey(DirectCast(figure, vdInsert).Block.Name) Then blocktext.Add(DirectCast(figure, vdInsert).Block.Name, DirectCast(figure, vdInsert))
                ElseIf TypeOf figure Is vdLine Then
                    textLines.Add(DirectCast(figure, vdLine))
                ElseIf TypeOf figure Is vdRect Then
                    If figure.XProperties("_box_up_") IsNot Nothing Then
                        BOXUP = figure
                    ElseIf figure.XProperties("_box_down_") IsNot Nothing Then

                    End If
                ElseIf TypeOf figure Is vdMText Then
                    If figure.XProperties("_symbols_title_") IsNot Nothing Then

                    ElseIf figure.XProperties("_wires_title_") IsNot Nothing Then

                    ElseIf figure.XProperties("_main_title_") IsNot Nothing Then

                    ElseIf figure.XProperties("_symbol_txt_") IsNot Nothing Then
                        texts.Add(DirectCast(figure, vdMText))
                        ' The first text seen for a handle wins, and later texts pointing at the
                        ' same figure are ignored.
                        If Not blockTextByHandle.ContainsKey(figure.XProperties("_symbol_txt_")) Then blockTextByHandle.Add(figure.XProperties("_symbol_txt_"), DirectCast(figure, vdMText))
                    ElseIf figure.XProperties("_wire_txt_") IsNot Nothing Then
                        wireTexts.Add(DirectCast(figure, vdMText))
                        If Not blockTextByHandle.ContainsKey(figure.XProperties("_wire_txt_")) Then blockTextByHandle.Add(figure.XProperties("_wire_txt_"), DirectCast(figure, vdMText))
                    End If
                End If
            End If
        Next

        ' Pairs each old legend insert with the text that referenced its handle.
        For Each ent In legendInserts
            If blockTextByHandle.ContainsKey(ent.Handle) Then
                legendTextOfInsert.Add(ent, blockTextByHandle.Item(ent.Handle))
            End If
        Next

        For Each ent In textLines
            If blockTextByHandle.ContainsKey(ent.Handle) Then
                legendTextOfLine.Add(ent, blockTextByHandle.Item(ent.Handle))
                ' The placeholder "Wire description" is not kept, so only edited descriptions
                ' carry over to the regenerated legend, matched by line type and weight.
                Dim s = blockTextByHandle.Item(ent.Handle).TextString
                If Not s Is Nothing AndAlso s <> "Wire description" Then
                    wireDescriptionsLines(_legendWireLineKey(ent.LineType, ent.LineWeight)) = s
                End If
            End If
        Next

        ' All new figures are built near the origin and shifted down by pY, the running vertical
        ' offset, before being collected in selection.
        Dim selection As New vdSelection
        Dim pY As Double = 0
        Dim textTitleSymbols As New vdMText(ActiveDoc, "Symbols:", New gPoint, 0.175)
        textTitleSymbols.XProperties("_legend_") = True
        textTitleSymbols.XProperties("_symbols_title_") = True
        selection.Add(textTitleSymbols)
        ' The first row starts two title heights below the origin.
        pY = textTitleSymbols.BoundingBox.Height * 2
        Dim legendBox As New Box(textTitleSymbols.BoundingBox)
        For Each sym In symbols
            Dim blk As vdInsert = Nothing
            blk = New vdInsert(ActiveDoc, sym.Insert.Block, New gPoint, 0, 1, 1, 1)
            If sym.URL IsNot Nothing Then blk.URL = sym.URL
            ' Blocks whose box has zero height and zero width are skipped entirely: no insert, no
            ' description.
            If blk.BoundingBox.Height > 0 OrElse blk.BoundingBox.Width > 0 Then
                ' Only the y part of this point is applied, which moves the insert vertically so
                ' its box midpoint sits on y = 0 before the row offset.
                Dim pt As gPoint = blk.Block.Origin - blk.ECSMatrix.GetInvertion.Transform(blk.BoundingBox.MidPoint)
                blk.InsertionPoint.y = pt.y
                blk.XProperties("_legend_") = True
                ' A block marked Monochrome = False or PrintColour = False draws with its block's
                ' pen colour.
                If sym.Insert.Block.XProperties.FindName("Monochrome") IsNot Nothing Then
                    If sym.Insert.Block.XProperties("Monochrome") = False Then
                        blk.PenColor.ByBlock = True
                    End If
                End If
                If sym.Insert.Block.XProperties.FindName("PrintColour") IsNot Nothing Then
                    If sym.Insert.Block.XProperties("PrintColour") = False Then
                        blk.PenColor.ByBlock = True
                    End If
                End If
                Try
                    ' Any exception while reading the print-colour option leaves the symbol as is.
                    Dim optionPrintColor As Object = ElectricalOMCommon.DefaultSymbolPropertiesPlan.getOption(ElectricalOMCommon.DefaultSymbolPropertiesPlan.CADPlanDefaultSymbolOptions.CheckBoxPrintColor)
                    If optionPrintColor IsNot Nothing AndAlso optionPrintColor Then
                        Dim fig As New Figure(blk)
                        fig.PrintSymbolColor = True
                    End If
                Catch ex As Exception

                End Try
                ' Scales are assigned, not multiplied, so each factor is computed from the box at
                ' the current scale. Tracing a block 2 high and 10 wide: f = 0.25 gives 0.5 × 2.5.
                ' Since 2.5 > 1, f = 2.5 / 2.5 = 1 restores 2 × 10. Since 10 > 2.5, f = 0.1 gives
                ' 0.2 × 1.
                Dim symMaxHeight As Double = 0.5
                If blk.BoundingBox.Height > 0 Then
                    Dim f = symMaxHeight / blk.BoundingBox.Height
                    blk.Yscale = f
                    blk.Xscale = f
                    blk.Update()
                ElseIf blk.BoundingBox.Width > 0 Then
                    Dim f = 0.25 / blk.BoundingBox.Width
                    blk.Yscale = f
                    blk.Xscale = f
                    blk.Update()
                End If
                If blk.BoundingBox.Width > blk.BoundingBox.Height * 2.0 Then
                    Dim f = 2.5 / blk.BoundingBox.Width
                    blk.Xscale = f
                    blk.Yscale = f
                    blk.Update()
                    If blk.BoundingBox.Width > 2.5 Then
                        f = 1 / blk.BoundingBox.Width
                        blk.Xscale = f
                        blk.Yscale = f
                        blk.Update()
                    End If
                End If
                ' Each symbol row takes one unit: the symbol moves down by half a unit past the
                ' previous row, and another half unit is reserved below it.
                If pY > 0 Then
                    pY += 0.5
                    blk.InsertionPoint.y -= pY
                    pY += 0.5
                End If
                blk.Update()
                ' The label comes from the block's "Name" property unless "LegendDescription" is
                ' set. With counts it reads like "Socket (x 4)".
                Dim desc As String = blk.Block.XProperties("Name")
                If blk.Block.XProperties("LegendDescription") IsNot Nothing Then
                    desc = blk.Block.XProperties("LegendDescription")
                End If
                If includeCounts AndAlso symbolCounts.ContainsKey(blk.Block.Name) Then desc &= " (x " & symbolCounts(blk.Block.Name) & ")"
                ' The label starts 0.3 right of and 0.1 above the symbol's centre. It is pushed to
                ' at least x = 1 so labels of narrow symbols line up in one column.
                Dim descText As New vdMText(ActiveDoc, desc, blk.BoundingBox.MidPoint + (New Vector(0.3, 0.1, 0) * 1), 0.15)
                descText.XProperties("_legend_") = True
                descText.URL = blk.URL
                If descText.InsertionPoint.x < 1 Then
                    descText.InsertionPoint.x = 1
                    descText.Update()
                End If
                selection.Add(blk)
                selection.Add(descText)
                Dim txtBox As New Box(blk.BoundingBox)
                txtBox.AddBox(descText.BoundingBox)
                legendBox.AddBox(txtBox)
            End If
        Next

        Dim textTitleWires As vdMText = Nothing
        ' The wiring section, including the item-code totals, appears only when at least one wire
        ' style was collected.
        If wires.Count > 0 Then
            pY += 1
            textTitleWires = New vdMText(ActiveDoc, "Wiring:", New gPoint, 0.175)
            textTitleWires.InsertionPoint.y -= pY
            textTitleWires.Update()
            textTitleWires.XProperties("_legend_") = True
            textTitleWires.XProperties("_wires_title_") = True
            selection.Add(textTitleWires)
            pY += textTitleWires.BoundingBox.Height * 2
            legendBox.AddBox(textTitleWires.BoundingBox)
            For Each wire As CustomVDFObjects.Plan.WireLine In wires
                ' A wire whose symbol is shown gets extra space equal to that symbol's height
                ' above its sample line.
                If wire.Insert IsNot Nothing AndAlso wire.ShowSymbol = vdFigure.VisibilityEnum.Visible AndAlso wire.Insert.Block IsNot Nothing Then
                    pY += wire.Insert.BoundingBox.Height
                End If
                ' Each wire style is shown as a two-unit horizontal sample line at the current
                ' offset, copying the wire's line type, weight and pen colour.
                Dim wireLine As New vdLine(ActiveDoc, New gPoint - New gPoint(0, pY, 0), New gPoint - New gPoint(0, pY, 0) + New Vector(1, 0, 0) * 2)
                wireLine.XProperties("_legend_") = True
                wireLine.LineType = wire.LineType
                wireLine.LineWeight = wire.LineWeight
                wireLine.PenColor = wire.Pencolor
                wireLine.Update()
                selection.Add(wireLine)

                Dim wireTextBox As New Box(wireLine.BoundingBox)

                Dim key As String = _legendWireKey(wire)
                Dim wireText As String = "Wire description"
                ' Label priority: the target's stored text for the wire key, then a recovered
                ' description with the same line type and weight (queued for storing), then the
                ' placeholder.
                Dim desc As String = If(target Is Nothing, Nothing, target.GetText(key))
                If desc Is Nothing AndAlso wireDescriptionsLines.TryGetValue(_legendWireLineKey(wire.LineType, wire.LineWeight), desc) Then
                    wireDescriptionsContent(key) = desc
                End If
                If Not desc Is Nothing Then wireText = desc
                Dim wireLabel As New vdMText(ActiveDoc, wireText, wireLine.EndPoint + (New Vector(0.3, 0, 0) * 1), 0.15)
                ' Raising the label by half its height centres it on the sample line.
                wireLabel.InsertionPoint.y += wireLabel.BoundingBox.Height / 2
                wireLabel.Update()
                wireLabel.XProperties("_legend_") = True
                ' The key on the label lets the content map this text back to the description
                ' stored under it.
                wireLabel.XProperties("_content_text_key_") = key
                selection.Add(wireLabel)
                wireTextBox.AddBox(wireLabel.BoundingBox)
                pY += wireTextBox.Height * 2
                legendBox.AddBox(wireTextBox)
            Next

            For Each key In wiresItemCompositionTotal.Keys
                ' Rounded to one decimal, so code "A" with 7.24 gives "Ax7.2m".
                Dim _comp As String = key & "x" & Math.Round(wiresItemCompositionTotal(key), 1) & "m"
                ' Each total is placed 0.3 right of the legend box's current lower-right corner,
                ' and that box grows as each total is added.
                Dim _text As New vdMText(ActiveDoc, _comp, legendBox.LowerRight + (New Vector(0.3, 0, 0) * 1), 0.15)
                _text.InsertionPoint.y += _text.BoundingBox.Height / 2
                _text.Update()
                selection.Add(_text)
                Dim _box As Box = _text.BoundingBox
                _box.AddBox(_text.BoundingBox)
                pY += _box.Height * 2
                legendBox.AddBox(_box)
            Next
        End If

        ' With onlyvisible, the title is the page name: the current page on the active layer,
        ' otherwise the legend layer's page.
        Dim legendTitleText As String = "Symbols/Wiring legend"
        If onlyvisible Then
            legendTitleText = If(
                UseFrozenState,
                LayersTree1.GetPageName(),
                LayersTree1.GetPageNameOf(Layer)
            )
        End If
        ' The title is centred horizontally over the measured content, 0.5 above its centre-top.
        Dim textTitle As New vdMText(ActiveDoc, legendTitleText, legendBox.MidPoint + New gPoint(0, legendBox.Height / 2 + 0.5), 0.175)
        textTitle.XProperties("_legend_") = True
        textTitle.XProperties("_main_title_") = True
        textTitle.HorJustify = VdConstHorJust.VdTextHorCenter
        textTitle.Update()
        selection.Add(textTitle)
        legendBox.AddBox(textTitle.BoundingBox)

        ' The frame adds a 0.15 margin on every side. The second rectangle is a 0.5-high band at
        ' the frame's top, tagged "_box_down_".
        Dim rectbox As New vdRect(ActiveDoc, legendBox.Min - New gPoint(0.15, 0.15), legendBox.Width + 0.3, legendBox.Height + 0.3, 0)
        selection.Add(rectbox)
        rectbox.XProperties("_legend_") = True
        rectbox.XProperties("_box_up_") = True
        Dim rectboxtitle As New vdRect(ActiveDoc, rectbox.BoundingBox.UpperLeft - New gPoint(0, 0.5), rectbox.Width, 1 / 2, 0)
        selection.Add(rectboxtitle)
        rectboxtitle.XProperties("_legend_") = True
        rectboxtitle.XProperties("_box_down_") = True
        ' The section titles are left-aligned to the box only after all content has been measured.
        If textTitleSymbols IsNot Nothing Then
            textTitleSymbols.InsertionPoint.x = legendBox.Min.x
            textTitleSymbols.Update()
        End If
        If textTitleWires IsNot Nothing Then
            textTitleWires.InsertionPoint.x = legendBox.Min.x
            textTitleWires.Update()
        End If
        selection.SetUnRegisterDocument(ActiveDoc)
        Dim legendFigures As New List(Of vdFigure)
        ' Every new figure is moved to the legend layer before placement.
        For Each fig As vdFigure In selection
            fig.Layer = Layer
            legendFigures.Add(fig)
        Next
        ' When an old frame was found, its upper-left corner anchors the new legend so it stays in
        ' place.
        Dim legendAnchor As gPoint = If(BOXUP Is Nothing, Nothing, New gPoint(BOXUP.BoundingBox.UpperLeft))
        ' The mode string is "page" or "all", plus "|counts" when counts are included, for example
        ' "page|counts".
        Dim legendContent = PlacePlanContent(legendFigures, "PlanLegend", If(onlyvisible, "page", "all") & If(includeCounts, "|counts", ""), target, Layer, UnitFactor, legendAnchor, True)
        If legendContent IsNot Nothing Then
            ' Recovered descriptions are written under their wire keys, so the next rebuild reads
            ' them through GetText.
            For Each definediitem In wireDescriptionsContent
                legendContent.SetText(definediitem.Key, definediitem.Value)
            Next
        End If
        ' Closes the undo group before redrawing and restoring ortho mode outside undo recording.
        ActiveDoc.UndoHistory.StoreUndoGroup(False, "Legend")
        ActiveDoc.Redraw(True)
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.OrthoMode = orcomode
        ActiveDoc.UndoHistory.PopEnable()
    End Sub
    Private Sub ButtonUsedSymbolsLegend_Click(sender As Object, e As EventArgs) Handles ButtonUsedSymbolsLegend.Click
        ' Opens the legend menu 10 pixels from the button's left edge, halfway down.
        ContextMenuStripLegend.Show(ButtonUsedSymbolsLegend, New System.Drawing.Point(10, ButtonUsedSymbolsLegend.Height / 2))
    End Sub
End Class 'End PlanDesign class
