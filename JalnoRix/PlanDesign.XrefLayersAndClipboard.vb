' Paints overlays after each document redraw, lets the user edit a picked external reference's
' layers and multiline styles, and runs the plan's clipboard, legend, select-similar and multiline
' schedule commands. The after-draw handler keys off the layer held in LayersTree1's selected node
' and the stateVars "Power" entry. The xref command fills the shared layers form and stores the
' picked insert in _underXrefLayers. Most commands work on ActiveDoc. Legend removal and the
' multiline schedule wrap their document changes in named undo groups so that one undo reverses
' each of them.
Imports System.IO
Imports CustomVDFObjects.Plan
Imports ElectricalOMCommon.DrawingFunctions
Imports ElectricalOMCommon.Functions
Imports MiviTro.Geometry
Imports MiviTro.Professional.Components
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.Dialogs
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render
Imports DevExpress.Utils
Imports CustomVDFObjects.Schematic
Imports CustomVDFObjects
Imports JalnoRix.SQLiteBase
Imports System.Linq

Partial Public Class PlanDesign
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Runs after every draw of the document. On screen it outlines each symbol in
    ''' BaseSymbolsToHighlight, only while the groups tab is selected. When printing it draws a
    ''' watermark, then masks the selected layer's frame in white and redraws the frame. Every
    ''' figure built here is drawn straight to the render and never added to the document's
    ''' entities, so none of it is saved or selectable.
    ''' </summary>
    Private Sub ActiveDoc_OnDrawAfter(ByVal sender As Object, ByVal render As vdRender) Handles ActiveDoc.OnDrawAfter
        If Not isPrinting(render) Then


            If BaseSymbolsToHighlight IsNot Nothing Then
                If TabControl1.SelectedTab Is TabPageGroups Then
                    For Each BS As CustomVDFObjects.Plan.BaseSymbol In BaseSymbolsToHighlight
                        ' Each symbol is outlined in its own pen colour.
                        HighlightSelectedSingleFigure(BS, render, BS.Pencolor.SystemColor)
                    Next
                End If
            End If
        Else
            ' A "FREE" or "EDUCATION" power value prints that word itself as the watermark, and
            ' the user WaterMark is then ignored.
            If stateVars("Power") = "FREE" OrElse stateVars("Power") = "EDUCATION" Then
                Dim objectBox As Box = Nothing
                ' The watermark is centred on the frame insert of the selected layer when the
                ' node's Tag is a layer that has one; otherwise it falls back to the bounding box
                ' of all model entities.
                If Not LayersTree1.TreeView1.SelectedNode Is Nothing AndAlso TypeOf LayersTree1.TreeView1.SelectedNode.Tag Is vdLayer Then
                    Dim BigInsert As vdInsert = LayersTree1.FindFrameInsert(LayersTree1.TreeView1.SelectedNode.Tag)
                    If BigInsert IsNot Nothing Then objectBox = New Box(BigInsert.BoundingBox)
                End If

                If objectBox Is Nothing Then objectBox = ActiveDoc.Model.Entities.GetBoundingBox(True, True)

                ' Text height follows the box height, so the watermark grows with the frame it
                ' covers.
                Dim MText As New vdMText(ActiveDoc, stateVars("Power"), objectBox.MidPoint, objectBox.Height / SlowLoadSeconds) 'Sec
                MText.HorJustify = VdConstHorJust.VdTextHorCenter
                ' A rotation of pi/4 radians lays the text diagonally at 45 degrees across the
                ' box.
                MText.Rotation = Math.PI / 4
                MText.XProperties("PrintSymbolColor") = True
                MText.PenColor.SystemColor = Color.Red
                ' The red text is drawn partly transparent rather than opaque.
                MText.PenColor.AlphaBlending = 75
                MText.Update()
                MText.Draw(render)
            Else
                ' The user watermark is drawn only when its text is not empty. Unlike the power
                ' watermark it is also centred vertically and uses the configured colour and
                ' transparency.
                If WaterMark IsNot Nothing AndAlso WaterMark.Length > 0 Then
                    Dim objectBox As Box = Nothing
                    If Not LayersTree1.TreeView1.SelectedNode Is Nothing AndAlso TypeOf LayersTree1.TreeView1.SelectedNode.Tag Is vdLayer Then
                        Dim BigInsert As vdInsert = LayersTree1.FindFrameInsert(LayersTree1.TreeView1.SelectedNode.Tag)
                        If BigInsert IsNot Nothing Then objectBox = New Box(BigInsert.BoundingBox)
                    End If

                    If objectBox Is Nothing Then objectBox = ActiveDoc.Model.Entities.GetBoundingBox(True, True)

                    ' For example, a box 500 units high gives text 20 units high.
                    Dim MText As New vdMText(ActiveDoc, WaterMark, objectBox.MidPoint, objectBox.Height / 25)
                    MText.HorJustify = VdConstHorJust.VdTextHorCenter
                    MText.VerJustify = VdConstVerJust.VdTextVerCen
                    MText.Rotation = Math.PI / 4
                    MText.PenColor.SystemColor = WaterMarkColor
                    MText.PenColor.AlphaBlending = WaterMarkTransparency
                    MText.XProperties("PrintSymbolColor") = True
                    MText.Update()
                    MText.Draw(render)
                End If
            End If

            ' Frame masking needs a frame insert that is not deleted and sits on the very layer
            ' held in the node's Tag; a frame found for any other layer is skipped.
            If Not LayersTree1.TreeView1.SelectedNode Is Nothing Then
                Dim currentframeinsert As vdInsert = LayersTree1.FindFrameInsert(LayersTree1.TreeView1.SelectedNode.Tag)
                If Not currentframeinsert Is Nothing AndAlso Not currentframeinsert.Deleted AndAlso currentframeinsert.Layer Is LayersTree1.TreeView1.SelectedNode.Tag Then
                    ' Traces the frame's bounding box corner by corner (Min, UpperLeft, Max,
                    ' LowerRight) and closes it into the outer boundary.
                    Dim polyline As New vdPolyline(ActiveDoc)
                    polyline.VertexList.Add(currentframeinsert.BoundingBox.Min)
                    polyline.VertexList.Add(currentframeinsert.BoundingBox.UpperLeft)
                    polyline.VertexList.Add(currentframeinsert.BoundingBox.Max)
                    polyline.VertexList.Add(currentframeinsert.BoundingBox.LowerRight)
                    polyline.Flag = VdConstPlineFlag.PlFlagCLOSE


                    ' Scans the frame block. A figure carrying a "framebox" XProperty becomes
                    ' infoBlock, and any other vdRect becomes infoBlockRect; a vdRect with
                    ' "framebox" counts only as infoBlock. Each match is cloned and moved into
                    ' world coordinates with the insert's ECS matrix, so the block definition
                    ' itself is untouched. When several figures match, the last one wins.
                    Dim infoBlock As MiviTro.Professional.vdPrimaries.vdFigure = Nothing
                    Dim infoBlockRect As vdRect = Nothing
                    For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In currentframeinsert.Block.Entities
                        If Not fig.XProperties.Item("framebox") Is Nothing Then
                            infoBlock = fig.Clone(ActiveDoc)
                            infoBlock.Transformby(currentframeinsert.ECSMatrix)
                        ElseIf TypeOf fig Is vdRect Then
                            infoBlockRect = fig.Clone(ActiveDoc)
                            infoBlockRect.Transformby(currentframeinsert.ECSMatrix)
                        End If
                    Next
                    ' Without a "framebox" figure nothing further is drawn, not even the frame
                    ' insert.
                    If infoBlock IsNot Nothing Then
                        ' Inner boundary built the same way from the framebox figure's bounding
                        ' box.
                        Dim poliline1 As New vdPolyline(ActiveDoc)
                        poliline1.VertexList.Add(infoBlock.BoundingBox.Min)
                        poliline1.VertexList.Add(infoBlock.BoundingBox.UpperLeft)
                        poliline1.VertexList.Add(infoBlock.BoundingBox.Max)
                        poliline1.VertexList.Add(infoBlock.BoundingBox.LowerRight)
                        poliline1.Flag = VdConstPlineFlag.PlFlagCLOSE

                        polyline.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                        polyline.HatchProperties.FillColor.SystemColor = Color.White
                        poliline1.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                        poliline1.HatchProperties.FillColor.SystemColor = Color.White

                        polyline.Update()
                        poliline1.Update()

                        ' Both closed outlines go into one curve set of a solid white hatch. The
                        ' hatch uses the line type named "INVISIBLE", so the fill shows without
                        ' boundary strokes.
                        Dim hatch As New vdPolyhatch(ActiveDoc)
                        hatch.LineType = ActiveDoc.LineTypes.FindName("INVISIBLE")
                        polyline.LineType = hatch.LineType
                        Dim outerCurves As New vdCurves
                        outerCurves.Add(polyline)
                        outerCurves.Add(poliline1)

                        hatch.PenColor.SystemColor = Color.White
                        hatch.PolyCurves.AddItem(outerCurves)

                        hatch.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                        hatch.HatchProperties.FillColor.SystemColor = Color.White
                        hatch.Update()

                        ' The info block rectangle is painted white unless the layer's
                        ' HideInfoBlock property is true or the frame block carries an IsFrame
                        ' property.
                        If infoBlockRect IsNot Nothing Then
                            Dim displayInfoBlock = True
                            If currentframeinsert.Layer.XProperties.Item("HideInfoBlock") IsNot Nothing AndAlso CBool(currentframeinsert.Layer.XProperties.Item("HideInfoBlock")) Then displayInfoBlock = False
                            If currentframeinsert.Block.XProperties.Item("IsFrame") IsNot Nothing Then displayInfoBlock = False
                            If displayInfoBlock Then
                                infoBlockRect.PenColor.SystemColor = Color.White
                                infoBlockRect.HatchProperties = New MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid)
                                infoBlockRect.HatchProperties.FillColor.SystemColor = Color.White
                                infoBlockRect.LineType = hatch.LineType
                                infoBlockRect.Update()
                                infoBlockRect.Label = "printing_frame"
                                infoBlockRect.Draw(render)
                            End If
                        End If
                        ' Draw order matters: the rectangle first, then the hatch, and the frame
                        ' insert last, so the frame's own lines land on top of the white fill.
                        hatch.Label = "printing_frame"

                        hatch.Draw(render)
                        currentframeinsert.Draw(render)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs exactly one non-deleted insert whose block name starts with "DXF_BLOCK_" in the
    ''' layout's grip selection, which is looked up as "VDGRIPSET_" plus the layout handle. A second
    ''' match shows a warning, checks ShowSymbolButton and returns. No match shows a different
    ''' warning.
    ''' </summary>
    Public Sub DXFLayers()
        Dim BigInsert As vdInsert = Nothing
        Dim sel As vdSelection = ActiveDoc.ActiveLayOut.Document.Selections.FindName("VDGRIPSET_" & ActiveDoc.ActiveLayOut.Handle.ToStringValue)
        If Not sel Is Nothing Then
            For Each fig As vdFigure In sel
                If TypeOf fig Is vdInsert AndAlso DirectCast(fig, vdInsert).Block.Name.StartsWith("DXF_BLOCK_") AndAlso Not fig.Deleted Then
                    If BigInsert Is Nothing Then
                        BigInsert = fig
                    Else
                        MessageBox.Show("Please select only one xref drawing", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ShowSymbolButton.Checked = True
                        Exit Sub
                    End If
                End If
            Next
        End If
        If BigInsert Is Nothing Then
            MessageBox.Show("Please select an xref drawing", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The insert's block must hold a loaded external reference document, because the layer
        ' list is read from that document.
        Dim XDoc = BigInsert.Block.ExternalReference
        If XDoc Is Nothing Then
            MessageBox.Show("External Reference Document not found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' A fresh form is wired back to this control, to the xref document and to a hashtable
        ' keyed by vdLayer, before any rows are added.
        layers = New XrefLayerSelection()
        layers._Plan = Me
        Dim LayerColors As New Hashtable
        layers.Doc = XDoc
        layers.Hash = LayerColors
        For Each layer As vdLayer In XDoc.Layers
            ' Builds a 20 by 20 swatch filled with the layer's pen colour. The brush and graphics
            ' are disposed here, but the bitmap is kept by the grid row.
            Dim bmp As New Bitmap(20, 20)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Dim b As New SolidBrush(layer.PenColor.SystemColor)
            g.FillRectangle(b, New RectangleF(0, 0, 20, 20))
            b.Dispose()
            g.Dispose()
            ' Row cells are the name, the swatch, a visible flag that is true when the layer is
            ' not frozen and is on, and an empty fourth cell. The swatch cell's Tag keeps the
            ' colour itself.
            Dim i As Integer = layers.DataGridView1.Rows.Add(layer.Name, bmp, (Not layer.Frozen AndAlso layer.On), Nothing)
            layers.DataGridView1.Rows.Item(i).Cells(1).Tag = layer.PenColor.SystemColor
            ' Each layer's hashtable entry is a two-item list: its pen colour, then the value of
            ' Frozen AndAlso On.
            LayerColors.Add(layer, New ArrayList)
            Dim array As ArrayList = LayerColors.Item(layer)
            array.Add(layer.PenColor.SystemColor)
            array.Add((layer.Frozen AndAlso layer.On))
        Next
        _underXrefLayers = BigInsert
        ActiveDoc.Redraw(True)

        layers.isLoad = True
        ' The form is shown modeless, owned by this control and kept on top.
        layers.TopMost = True
        layers.Show(Me)
    End Sub


    ''' <summary>
    ''' Plain wrapper over the __underXrefLayers field, with no checks or side effects.
    ''' </summary>
    Public Property _underXrefLayers() As vdInsert
        Get
            Return __underXrefLayers
        End Get
        Set(ByVal value As vdInsert)
            __underXrefLayers = value
        End Set
    End Property

    ''' <summary>
    ''' Any open layer form is closed first, because DXFLayers replaces the layers field with a new
    ''' form.
    ''' </summary>
    Private Sub ToolStripButtonXrefLayers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonXrefLayers.Click
        If Not layers Is Nothing AndAlso Not layers.IsDisposed Then layers.Close()
        DXFLayers()
    End Sub

    ''' <summary>
    ''' Needs a grip selection of exactly one BaseSymbol, vdInsert or vdMultiline. The wiring-code
    ''' option is shown only for a WireLine. The group options are shown only for a BaseSymbol with
    ''' a group code, and same-circuit only for a BaseSymbol.
    ''' </summary>
    Private Sub ToolStripMenuItemSelectSimilarWithOptions_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSelectSimilarWithOptions.Click
        Dim oSelection = _DrawingCommands.GetGripSelection(False, Nothing)
        If Not oSelection Is Nothing AndAlso oSelection.Count = 1 Then
            Dim oFigure As vdFigure = oSelection.Item(0)
            If TypeOf oFigure Is BaseSymbol OrElse TypeOf oFigure Is vdInsert OrElse TypeOf oFigure Is vdMultiline Then
                Dim frm As New SelectSimilarOptions
                frm.CheckBoxWiringCode.Visible = TypeOf oFigure Is WireLine
                Dim strArr As String() = Nothing
                If TypeOf oFigure Is BaseSymbol Then
                    Dim bs = DirectCast(oFigure, BaseSymbol)
                    If bs.GroupCode IsNot Nothing AndAlso bs.GroupCode.Length > 0 Then
                        ' Group codes are separated by "^". For example, "A^B" fills the list with
                        ' A and B, and A is preselected.
                        If bs.GroupCode.Contains("^") Then
                            strArr = bs.GroupCode.Split({"^"}, StringSplitOptions.None)
                        Else
                            strArr = New String() {bs.GroupCode}
                        End If
                        ' Splitting a non-empty code always yields at least one item, so a first
                        ' entry is always there to select.
                        If strArr.Length > 0 Then
                            For Each item As String In strArr
                                frm.ComboBoxGroups.Items.Add(item)
                            Next
                            frm.ComboBoxGroups.SelectedIndex = 0
                        End If
                    Else
                        frm.CheckBoxGroupCode.Visible = False
                        frm.ComboBoxGroups.Visible = False
                    End If
                Else
                    frm.CheckBoxGroupCode.Visible = False
                    frm.ComboBoxGroups.Visible = False
                    frm.CheckBoxSameCircuit.Visible = False
                End If
                If frm.ShowDialog() = DialogResult.OK Then

                    ' Hidden checkboxes still pass their Checked state. When the group list is
                    ' empty, SelectedItem is Nothing.
                    SelectSimilar(oFigure, oSelection, frm.CheckBoxSameCircuit.Checked, frm.CheckBoxSamePage.Checked, frm.CheckBoxSameItemCode.Checked, frm.CheckBoxGroupCode.Checked, frm.ComboBoxGroups.SelectedItem, frm.CheckBoxWiringCode.Checked)
                End If
            Else
                MessageBox.Show("Please select one symbol, wire, block or multiline", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        Else
            MessageBox.Show("Please select one symbol, wire, block or multiline", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub


    ''' <summary>
    ''' Works only if the library multiline file exists. The file is opened in a temporary document
    ''' component, edited in the styles form and then saved back to the same path. The library's
    ''' active style is then copied into ActiveDoc and made active.
    ''' </summary>
    Private Sub ToolStripButtonMultiLineStyle_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMultiLineStyle.Click
        If File.Exists(ElectricalOMCommon.Library._multi_line) Then
            Dim vdcmp As New vdDocumentComponent
            vdcmp.Document.Open(ElectricalOMCommon.Library._multi_line)
            frmMultilineStyles.Show(vdcmp.Document)
            vdcmp.Document.SaveAs(ElectricalOMCommon.Library._multi_line)
            ' Undo recording is switched off for the style swap and restored by PopEnable.
            ActiveDoc.UndoHistory.PushEnable(False)
            ' Any style with the same name is removed first, so the collection never holds two
            ' styles of one name.
            If ActiveDoc.MultilineStyles.FindName(vdcmp.Document.ActiveMultiLineStyle.Name) IsNot Nothing Then ActiveDoc.MultilineStyles.RemoveItem(ActiveDoc.MultilineStyles.FindName(vdcmp.Document.ActiveMultiLineStyle.Name))
            Dim newmline = ElectricalOMCommon.DrawingCommands.CloneMultilineStyle(vdcmp.Document.ActiveMultiLineStyle, ActiveDoc)
            ActiveDoc.MultilineStyles.Add(newmline)
            ActiveDoc.ActiveMultiLineStyle = newmline
            ActiveDoc.UndoHistory.PopEnable()
            vdcmp.Dispose()
        End If
    End Sub

    Private Sub ClipCopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClipCopyToolStripMenuItem.Click
        ElectricalOMCommon.DrawingCommands.ClipCopy(_DrawingCommands, False)
    End Sub

    ''' <summary>
    ''' Cut reuses ClipCopy with True as the second argument; copy passes False.
    ''' </summary>
    Private Sub ClipCutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemClipCut.Click
        ElectricalOMCommon.DrawingCommands.ClipCopy(_DrawingCommands, True)
    End Sub

    Private Sub ClipPasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClipPasteToolStripMenuItem.Click
        ElectricalOMCommon.DrawingCommands.ClipPaste(_DrawingCommands)
    End Sub

    ''' <summary>
    ''' After confirmation, marks as deleted every active-layer figure that carries a "_legend_"
    ''' XProperty, and every active-layer SchematicContentFigure of Kind "PlanLegend". Both steps
    ''' sit inside one "Remove Legend" undo group, so one undo restores them all.
    ''' </summary>
    Private Sub ButtonRemoveLegend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveLegend.Click
        If MessageBox.Show("Remove page legend? Please confirm", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            ActiveDoc.UndoHistory.StoreUndoGroup(True, "Remove Legend")
            For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In ActiveDoc.Model.Entities
                If fig.Layer Is ActiveDoc.ActiveLayer AndAlso Not fig.XProperties.Item("_legend_") Is Nothing Then
                    fig.Deleted = True
                End If

                Dim schemafigure As SchematicContentFigure = TryCast(fig, SchematicContentFigure)

                If schemafigure IsNot Nothing Then
                    If schemafigure.Layer Is ActiveDoc.ActiveLayer AndAlso schemafigure.Kind = "PlanLegend" Then schemafigure.Deleted = True
                End If
            Next
            ActiveDoc.UndoHistory.StoreUndoGroup(False, "Remove Legend")
            Me.Cursor = Cursors.Default
            ActiveDoc.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Zooms to the active layer's legend. The box joins active-layer legend figures that are not
    ''' deleted and carry "_box_up_" or "_box_down_", plus live "PlanLegend" schematic figures. If
    ''' none are found the view is left unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim BigBox As Box = New Box
        Dim zoom As Boolean
        For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In ActiveDoc.Model.Entities
            If fig.Layer Is ActiveDoc.ActiveLayer AndAlso Not fig.XProperties.Item("_legend_") Is Nothing AndAlso Not fig.Deleted Then
                If Not fig.XProperties.Item("_box_up_") Is Nothing Then
                    zoom = True
                    BigBox.AddBox(fig.BoundingBox)
                ElseIf Not fig.XProperties.Item("_box_down_") Is Nothing Then
                    BigBox.AddBox(fig.BoundingBox)
                    zoom = True
                End If

            End If

            Dim schemafigure As SchematicContentFigure = TryCast(fig, SchematicContentFigure)
            If Not schemafigure Is Nothing AndAlso Not schemafigure.Deleted AndAlso schemafigure.Layer Is ActiveDoc.ActiveLayer AndAlso schemafigure.Kind = "PlanLegend" Then
                BigBox.AddBox(schemafigure.BoundingBox)
                zoom = True
            End If

        Next
        If zoom Then
            ActiveDoc.ZoomWindow(BigBox.Min, BigBox.Max)
            ActiveDoc.Redraw(True)
        End If
    End Sub


    Private Sub ButtonCableSchedules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCableSchedules.Click
        _main.CableScheduelsForPlan()
    End Sub


    Private Sub ToolStripButtonImages_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonImages.Click
        FrmImageDefs.Show(ActiveDoc)
    End Sub

    ''' <summary>
    ''' Shared by two buttons. ButtonMultiLinesAll also counts multilines on frozen layers and adds
    ''' a third column of layer names. Three dictionaries keyed by style name hold the multilines,
    ''' their total length and their joined layer names.
    ''' </summary>
    Private Sub ToolStripButtonMultiLineTypesSchedule_Click(sender As Object, e As EventArgs) Handles ButtonMultiLineScheduels.Click, ButtonMultiLinesAll.Click
        Dim inlines As New Dictionary(Of String, List(Of vdMultiline))
        Dim inlinesDist As New Dictionary(Of String, Double)
        Dim inlinesLayers As New Dictionary(Of String, String)

        For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In ActiveDoc.Model.Entities
            If Not fig.Deleted AndAlso (Not fig.Layer.Frozen OrElse sender Is ButtonMultiLinesAll) Then

                If TypeOf fig Is vdMultiline Then
                    Dim ml = DirectCast(fig, vdMultiline)
                    If Not inlines.ContainsKey(ml.MultilineStyle.Name) Then
                        inlines.Add(ml.MultilineStyle.Name, New List(Of vdMultiline))
                        inlinesDist.Add(ml.MultilineStyle.Name, 0)
                        inlinesLayers.Add(ml.MultilineStyle.Name, "")
                    End If
                    inlines(ml.MultilineStyle.Name).Add(ml)
                    ' Lengths are converted to metres before they are summed.
                    inlinesDist(ml.MultilineStyle.Name) += PlanUnits.ToMetres(ActiveDoc, ml.Length)
                    ' One name is appended per multiline, so layers repeat. For example, two
                    ' multilines on L1 and one on L2 give "L1 , L1 , L2".
                    If inlinesLayers(ml.MultilineStyle.Name).Length = 0 Then
                        inlinesLayers(ml.MultilineStyle.Name) &= fig.Layer.XProperties.Item("Name")
                    Else
                        inlinesLayers(ml.MultilineStyle.Name) &= " , " & fig.Layer.XProperties.Item("Name")
                    End If
                End If

            End If
        Next

        If inlinesDist.Count > 0 Then
            Dim mtexts As New vdSelection
            ActiveDoc.UndoHistory.ClearRedoStack()
            ActiveDoc.UndoHistory.PushEnable(True)
            ActiveDoc.UndoHistory.StoreUndoGroup(True, "MultiLines Schedule")
            ' Column 1 holds style names, column 2 lengths and column 3 layer names. Each column
            ' starts at the right edge of the texts already placed.
            For i As Integer = 1 To 3
                If i < 3 OrElse sender Is ButtonMultiLinesAll Then
                    Dim Xplace As Double = mtexts.GetBoundingBox.Max.x
                    Dim num As Integer = 0
                    For Each item As String In inlines.Keys
                        ' Styles with zero total length are skipped in every column, so rows stay
                        ' aligned across columns.
                        If inlinesDist(item) > 0 Then
                            Dim txt As String = ""
                            If i = 1 Then
                                txt = item
                            ElseIf i = 2 Then
                                ' For example, 12.3456 is shown as "12.35 m".
                                txt = Math.Round(inlinesDist(item), 2) & " m"
                            ElseIf i = 3 Then
                                txt = inlinesLayers(item)
                            End If
                            ' Rows step down by 3 times UnitFactor, and the text height is
                            ' UnitFactor. For example, with UnitFactor 1 the second row sits at y
                            ' = -3, one unit right of Xplace.
                            Dim t1 As New vdMText(ActiveDoc, txt, New gPoint(Xplace + UnitFactor, -num * 3 * UnitFactor), UnitFactor)
                            ActiveDoc.Model.Entities.Add(t1)
                            mtexts.Add(t1)
                            num += 1
                        End If
                    Next
                End If
            Next

            ' The schedule is first centred on the view centre and redrawn, then handed to CmdMove
            ' with "USER" as the target. Both moves fall inside the undo group opened above, after
            ' the redo stack was cleared and undo recording forced on.
            If mtexts.Count > 0 Then ActiveDoc.CommandAction.CmdMove(mtexts, mtexts.GetBoundingBox.MidPoint, ActiveDoc.ViewCenter)
            ActiveDoc.Redraw(True)
            ActiveDoc.CommandAction.CmdMove(mtexts, mtexts.GetBoundingBox.MidPoint, "USER")
            ActiveDoc.UndoHistory.StoreUndoGroup(False, "MultiLines Schedule")
            ActiveDoc.UndoHistory.PopEnable()
        End If
    End Sub


End Class
