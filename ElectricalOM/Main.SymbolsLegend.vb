' Builds a symbols legend on a schematic page: a column of scaled block inserts, each with a text
' description, framed by a box with a "Symbols" title strip. AddSymbolsLegendToPage collects only
' the blocks used on the page's layers, while AddAllSymbolsLegendToPage takes every block in the
' document. Both resolve the page layers first and then call PlaceSchematicSymbolsLegend, which
' does the layout and hands the figures to PlaceSchematicContent. All edits go into one named undo
' group, and the document's ortho mode is turned off during layout and restored afterwards.
Imports System.ComponentModel
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices
Imports System.Windows.Threading
Imports DevExpress.Utils.CommonDialogs
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Views.BandedGrid.ViewInfo
Imports DevExpress.XtraLayout.Resources
Imports DevExpress.XtraPrinting.Native.ExportOptionsPropertiesNames
Imports DevExpress.XtraSpreadsheet.Forms.Design
Imports ElectricalOM.SchematicsControl
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Tree
Imports JalnoRix
Imports PelmeRa
Imports PelmeRa.VDFTypes
Imports Microsoft.VisualBasic.FileIO
Imports MiviTro.Geometry
Imports MiviTro.Professional.TextObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdSpreadsheet
Imports MiviTro.Render
Imports MiviTro.RichTextEditor
Imports Path = System.IO.Path

Partial Public Class main
    Inherits Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    ''' <summary>
    ''' XProperties key that marks legend figures; its value is compared with SchematicLegendPage or
    ''' SchematicLegendAll to tell the two legend kinds apart.
    ''' </summary>
    Private Const SchematicLegendTag As String = "_schematic_legend_"
    ''' <summary>
    ''' A figure carrying this key is the legend's frame; its upper-left corner is remembered so a
    ''' rebuilt legend can go back to the same place.
    ''' </summary>
    Private Const SchematicLegendBoxTag As String = "_schematic_legend_box_"
    Private Const SchematicLegendPage As String = "page"
    Private Const SchematicLegendAll As String = "all"

    ''' <summary>
    ''' Walks every model entity and keeps non-deleted BaseShape figures, limited to pageLayers
    ''' unless it is Nothing. It joins the device lists they return, skips Nothing results and
    ''' passes withoutproperties through unchanged.
    ''' </summary>
    Public Function GetCustomSymbols(Optional withoutproperties As Boolean = False, Optional pageLayers As ICollection(Of vdLayer) = Nothing) As List(Of PelmeRa.VDFTypes.Device)
        Dim symbols As List(Of PelmeRa.VDFTypes.Device) = New List(Of PelmeRa.VDFTypes.Device)
        For Each obj In Me.__schematics_control.ActiveDoc.Model.Entities
            If Not obj.Deleted AndAlso TypeOf obj Is VDFTypes.BaseShape AndAlso (pageLayers Is Nothing OrElse pageLayers.Contains(CType(obj, vdFigure).Layer)) Then
                Dim syms As List(Of PelmeRa.VDFTypes.Device) = obj.getUserDevices(withoutproperties)
                If syms IsNot Nothing Then
                    symbols.AddRange(syms)
                End If
            End If
        Next
        Return symbols
    End Function

    ''' <summary>
    ''' Returns Nothing when there is no root or no active layer; callers then stop. The background
    ''' layer is added last, and PlaceSchematicSymbolsLegend draws on the last entry, so a page with
    ''' a distinct background layer gets its legend there.
    ''' </summary>
    Private Function GetSchematicPageLayers() As List(Of vdLayer)
        Dim root = Me._schematics_control._ptr_root
        If root Is Nothing OrElse root._active_layer Is Nothing Then Return Nothing

        Dim layers As New List(Of vdLayer) From {root._active_layer}
        If root._layers_backgrounds_dictionary.ContainsKey(root._active_layer) Then
            Dim bkgLayer = root._layers_backgrounds_dictionary(root._active_layer)
            If bkgLayer IsNot Nothing AndAlso bkgLayer IsNot root._active_layer Then layers.Add(bkgLayer)
        End If
        Return layers
    End Function

    ''' <summary>
    ''' A kind of Nothing matches any tagged legend figure; otherwise the tag's string value must
    ''' equal kind exactly.
    ''' </summary>
    Private Shared Function IsSchematicLegendFigure(f As vdFigure, kind As String) As Boolean
        Dim value = f.XProperties(SchematicLegendTag)
        Return value IsNot Nothing AndAlso (kind Is Nothing OrElse value.ToString() = kind)
    End Function

    ''' <summary>
    ''' Skips inserts that are page frames or are themselves legend figures, so neither a frame nor
    ''' a previous legend's own symbols feeds into the next legend. Each block is added once.
    ''' </summary>
    Private Shared Sub AddManualLegendBlock(ins As vdInsert, frameInserts As HashSet(Of vdFigure), list As List(Of vdBlock))
        If ins.Deleted OrElse ins.Block Is Nothing Then Return
        If ins.visibility = vdFigure.VisibilityEnum.Invisible Then Return
        If frameInserts.Contains(ins) OrElse IsSchematicLegendFigure(ins, Nothing) Then Return
        If Not list.Contains(ins.Block) Then list.Add(ins.Block)
    End Sub

    ''' <summary>
    ''' The result lists blocks in this order: device and figure blocks as first met, then SPD
    ''' blocks, then blocks from loose or grouped inserts, with duplicates removed.
    ''' </summary>
    Private Function GetSchematicPageLegendBlocks(pageLayers As List(Of vdLayer)) As List(Of vdBlock)
        Dim doc = Me._schematics_control.ActiveDoc
        Dim legendBlocks As New List(Of vdBlock)
        Dim frames As New List(Of vdBlock)
        Dim frameInserts As New HashSet(Of vdFigure)
        ' Frame figures are gathered from every entry in the frames dictionary, not only this
        ' page's layers.
        For Each fr As PelmeRa.Frame In Me._schematics_control._ptr_root._layers_frames_dictionary.Values
            If fr IsNot Nothing AndAlso fr._frame_figure IsNot Nothing Then
                frameInserts.Add(fr._frame_figure)
            End If
        Next
        For Each sym In GetCustomSymbols(True, pageLayers)
            ' Protective devices add their own block directly; inserts in their user group go
            ' through the manual-insert filter.
            If TypeOf sym Is VDFTypes.ProtectiveDevice AndAlso Not sym.Deleted Then
                If sym._block IsNot Nothing AndAlso Not legendBlocks.Contains(sym._block) Then legendBlocks.Add(sym._block)
                If sym._user_group IsNot Nothing Then
                    For Each uobj As vdFigure In sym._user_group
                        If TypeOf uobj Is vdInsert Then
                            AddManualLegendBlock(CType(uobj, vdInsert), frameInserts, frames)
                        End If
                    Next
                End If
            End If
        Next
        ' SPD blocks are kept apart so they land after the figure blocks in the final list.
        Dim spdBlocks As List(Of vdBlock) = New List(Of vdBlock)
        For Each obj As vdFigure In doc.Model.Entities
            If Not obj.Deleted AndAlso pageLayers.Contains(obj.Layer) Then
                If TypeOf obj Is vdInsert Then
                    AddManualLegendBlock(CType(obj, vdInsert), frameInserts, frames)
                ElseIf TypeOf obj Is CustomFigure Then
                    Dim fig As CustomFigure = CType(obj, CustomFigure)

                    Dim block As vdBlock = fig._block
                    If block IsNot Nothing AndAlso Not legendBlocks.Contains(block) Then
                        ' Only these figure types, plus feeders other than the
                        ' "distribution_board_h15_" block, contribute their own block.
                        If TypeOf obj Is FinalCircuit OrElse TypeOf obj Is PowerSource OrElse TypeOf obj Is Transformer OrElse TypeOf obj Is MotorStarter Then
                            legendBlocks.Add(block)
                        ElseIf TypeOf obj Is CustomFeeder AndAlso block.Name <> "distribution_board_h15_" Then
                            'protctive devices blocks are manage like an exception. 
                            legendBlocks.Add(block)
                        End If
                    End If

                    If TypeOf obj Is CustomFeeder Then
                        For Each spdDevice As PelmeRa.VDFTypes.Device In CType(obj, CustomFeeder).getSPDs
                            If Not spdDevice.Deleted Then
                                ' The SPD block is looked up by the device's _kind name among the
                                ' document blocks, with the device's own block as the fallback.
                                Dim spdBlock As vdBlock = doc.Blocks.FindName(spdDevice._kind)
                                If spdBlock Is Nothing Then spdBlock = spdDevice._block
                                If spdBlock IsNot Nothing AndAlso Not spdBlocks.Contains(spdBlock) Then
                                    ' This writes the description onto the shared document block,
                                    ' so it stays set after the legend is built.
                                    If spdBlock.Name = "surge" Then
                                        spdBlock.XProperties("LegendDescriptionSchematic") = "SPD - Surge Protective Device"
                                    End If
                                    spdBlocks.Add(spdBlock)
                                End If
                            End If
                        Next
                    End If

                    If fig._user_group IsNot Nothing Then
                        For Each uobj As vdFigure In fig._user_group
                            If TypeOf uobj Is vdInsert Then
                                AddManualLegendBlock(CType(uobj, vdInsert), frameInserts, frames)
                            End If
                        Next
                    End If
                End If
            End If
        Next
        ' Merges SPD blocks and then manual blocks after the others, skipping any block already
        ' listed.
        For Each block As vdBlock In spdBlocks.Concat(frames)
            If Not legendBlocks.Contains(block) Then legendBlocks.Add(block)
        Next
        Return legendBlocks

    End Function
    Public Sub AddSymbolsLegendToPage(Optional target As CustomVDFObjects.Schematic.SchematicContentFigure = Nothing)
        ' With a target, its layer decides the page; if that gives Nothing, the active page is
        ' used instead.
        Dim pageLayers As List(Of vdLayer) = If(target IsNot Nothing, GetSchematicPageLayersOf(target.Layer), Nothing)
        If pageLayers Is Nothing Then pageLayers = GetSchematicPageLayers()
        If pageLayers Is Nothing Then Return
        PlaceSchematicSymbolsLegend(GetSchematicPageLegendBlocks(pageLayers), SchematicLegendPage, "Symbols Legend", pageLayers, target)
    End Sub
    Private Sub PlaceSchematicSymbolsLegend(blocks As List(Of vdBlock), kind As String, undoName As String, pageLayers As List(Of vdLayer), Optional target As CustomVDFObjects.Schematic.SchematicContentFigure = Nothing)
        ' heightUse is the running y offset of the next row; it starts at 0 and only decreases, so
        ' rows stack downward.
        Dim heightUse As Double = 0.0

        Dim sel As New vdSelection
        Dim widthAllow As Double = 3.0
        Dim heightAllow As Double = 2.0

        Dim layer As vdLayer = pageLayers(pageLayers.Count - 1)
        Dim targetType As String = If(kind = SchematicLegendPage, "SymbolsPage", "SymbolsAll")

        ' Without a given target, an existing content figure of the matching type on these layers
        ' is searched for; it may still be Nothing.
        If target Is Nothing Then target = FindSchematicContent(targetType, pageLayers, Nothing)

        Dim orthoMode = Me._schematics_control.ActiveDoc.OrthoMode
        ' The ortho change is made with undo recording disabled, so it is not part of the legend's
        ' undo group; the same pattern restores it at the end.
        Me._schematics_control.ActiveDoc.UndoHistory.PushEnable(False)
        Me._schematics_control.ActiveDoc.OrthoMode = False
        Me._schematics_control.ActiveDoc.UndoHistory.PopEnable()

        Me._schematics_control.ActiveDoc.ActionRemoveAll(True)
        ' Opens the undo group that is closed under the same name after placement, so the whole
        ' rebuild undoes as one step.
        Me._schematics_control.ActiveDoc.UndoHistory.StoreUndoGroup(True, undoName)
        Dim boxLastPos As gPoint = Nothing
        ' Only when no content figure exists are old legend figures of the same kind on these
        ' layers deleted directly, and the frame's corner is kept.
        If target Is Nothing Then
            For Each obj As vdFigure In Me._schematics_control.ActiveDoc.Model.Entities
                If Not obj.Deleted AndAlso pageLayers.Contains(obj.Layer) AndAlso IsSchematicLegendFigure(obj, kind) Then
                    If obj.XProperties(SchematicLegendBoxTag) IsNot Nothing Then boxLastPos = New gPoint(obj.BoundingBox.UpperLeft)
                    obj.Deleted = True
                End If
            Next
        End If

        For Each block In blocks
            ' Dimension style blocks never get a legend row.
            If block.Name <> "VDDIM_DEFAULT" AndAlso block.Name <> "VDDIM_NONE" Then
                Dim useLegend As Boolean = True
                ' A missing UseLegend property counts as included; only an explicit False opts a
                ' block out.
                If block.XProperties("UseLegend") IsNot Nothing AndAlso block.XProperties("UseLegend") = False Then
                    useLegend = False
                End If
                If useLegend Then
                    Dim log As New vdInsert(Me._schematics_control.ActiveDoc, block, New gPoint(), 0, 1, 1, 1)
                    Dim bbinit As New Box(log.BoundingBox)
                    log.Layer = layer

                    Dim tr As New Matrix
                    ' Moves the insert down by its top height plus half again: with the insertion
                    ' point at y 0 and the box top at 4, the shift is -(4 + 2) = -6.
                    tr.TranslateMatrix(0, log.InsertionPoint.y - (bbinit.Max.y + (bbinit.Max.y - log.InsertionPoint.y) / 2), 0)
                    log.Transformby(tr)
                    log.Update()

                    Dim maxheight As Double = log.BoundingBox.Height
                    Dim maxwidth As Double = log.BoundingBox.Width
                    ' Scales so the height becomes 3 unless the width would then exceed 2. For
                    ' example, a 4-wide, 2-high symbol gets z = 1.5, then width 6 > 2, so z = 0.5
                    ' and it ends up 2 by 1.
                    Dim z As Double = widthAllow / maxheight
                    If maxwidth * z > heightAllow Then z = heightAllow / maxwidth
                    log.Xscale = z
                    log.Yscale = z
                    log.Update()

                    ' Places the row at the current running offset.
                    log.InsertionPoint.y += heightUse
                    log.Update()

                    sel.Add(log)
                    Dim description As String = log.Block.XProperties("LegendDescriptionSchematic")
                    ' In page legends this one description is replaced by different wording.
                    If kind = SchematicLegendPage AndAlso description IsNot Nothing AndAlso description = "Rectifier AC/DC" Then description = "Converter AC/DC"

                    ' The description falls back from LegendDescriptionSchematic to the block's
                    ' Name property, then to the block name.
                    If description Is Nothing OrElse description.Length = 0 Then description = log.Block.XProperties("Name")
                    If description Is Nothing OrElse description.Length = 0 Then description = log.Block.Name

                    If kind = SchematicLegendPage AndAlso description IsNot Nothing AndAlso description.Length > 0 Then
                        ' In page legends, a literal backslash-n in the stored text becomes a real
                        ' line break.
                        If description.Contains("\n") Then
                            description = description.Replace("\n", vbNewLine)
                        End If
                    End If

                    ' The text starts 0.5 right of the insert but never left of x = 3, so the
                    ' descriptions line up. It is 0.5 high, near the row's vertical middle, using
                    ' heightUse before it is decreased.
                    Dim mtex As New vdMText(Me._schematics_control.ActiveDoc, description, New gPoint(log.BoundingBox.Width + 0.5, heightUse - log.BoundingBox.Height / 2 + 0.5), 0.5)
                    mtex.Layer = layer
                    If mtex.InsertionPoint.x < widthAllow Then
                        mtex.InsertionPoint.x = widthAllow
                        mtex.Update()
                    End If
                    sel.Add(mtex)

                    ' The next row starts one unit below this insert's height.
                    heightUse -= log.BoundingBox.Height + 1
                End If
            End If
        Next

        If sel.Count > 0 Then
            Dim thebox As Box = sel.GetBoundingBox

            ' The frame adds a 0.5 margin on every side; the negative height draws it downward
            ' from the top-left corner.
            Dim rect As New vdRect(Me._schematics_control.ActiveDoc, New gPoint(thebox.Min.x - 0.5, thebox.Max.y + 0.5), thebox.Width + 1, -(thebox.Height + 1), 0)
            rect.Layer = layer

            sel.Add(rect)

            ' A 2-high title strip sits on top of the frame, with "Symbols" offset about 1.25 left
            ' of the frame's middle.
            Dim rect2 As New vdRect(Me._schematics_control.ActiveDoc, rect.BoundingBox.UpperLeft, rect.BoundingBox.Width, (2), 0)
            rect2.Layer = layer
            sel.Add(rect2)

            Dim mtex5 As New vdMText(Me._schematics_control.ActiveDoc, "Symbols", rect.BoundingBox.UpperLeft + New gPoint(rect.Width / 2 - 1.25, 1.25), 0.5)
            mtex5.Layer = layer
            sel.Add(mtex5)

            Dim mtexPos As gPoint = Nothing
            ' The old frame's corner is raised by the 2-unit title strip and passed as the
            ' placement position.
            If boxLastPos IsNot Nothing Then mtexPos = New gPoint(boxLastPos.x, boxLastPos.y + 2)

            Dim contentFigures As New List(Of vdFigure)
            For Each fig As vdFigure In sel
                contentFigures.Add(fig)
            Next

            ' PlaceSchematicContent receives the figures for this content type, target and layer,
            ' with scale 1 and the remembered position.
            PlaceSchematicContent(contentFigures, targetType, "", target, layer, 1, mtexPos)

        ElseIf target IsNot Nothing Then
            ' With no rows but a known target, the target is still updated, with an empty figure
            ' list.
            PlaceSchematicContent(New List(Of vdFigure), targetType, "", target, layer, 1, Nothing)
        End If

        Me._schematics_control.ActiveDoc.UndoHistory.StoreUndoGroup(False, undoName)

        ' The redraw happens after the undo group is closed; the ortho mode is then restored
        ' outside undo recording.
        Me._schematics_control.ActiveDoc.Redraw(True)
        Me._schematics_control.ActiveDoc.UndoHistory.PushEnable(False)
        Me._schematics_control.ActiveDoc.OrthoMode = orthoMode
        Me._schematics_control.ActiveDoc.UndoHistory.PopEnable()
    End Sub

    Public Sub AddAllSymbolsLegendToPage(Optional target As CustomVDFObjects.Schematic.SchematicContentFigure = Nothing)
        Dim pageLayers As List(Of vdLayer) = If(target IsNot Nothing, GetSchematicPageLayersOf(target.Layer), Nothing)
        If pageLayers Is Nothing Then pageLayers = GetSchematicPageLayers()
        If pageLayers Is Nothing Then Return

        Dim legendBlocks As List(Of vdBlock) = New List(Of vdBlock)
        ' Every document block is listed without page filtering; dimension blocks and UseLegend
        ' opt-outs are dropped later during layout.
        For Each block As vdBlock In Me._schematics_control.ActiveDoc.Blocks
            legendBlocks.Add(block)
        Next
        PlaceSchematicSymbolsLegend(legendBlocks, SchematicLegendAll, "All Symbols Legend", pageLayers, target)
    End Sub


End Class
