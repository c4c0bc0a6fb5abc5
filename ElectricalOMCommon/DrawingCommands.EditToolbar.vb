' Holds the toolbar handlers of the drawing control. Most buttons store the clicked item in
' LastItem, call PrepareBeforeAction and post a named command, so the real work happens in that
' command's handler. The largest handler binds one selected external-reference insert into the
' active document. It reads display options from the insert's XProperties and prunes figures
' against a layer list. It then clones line types and blocks under names from BindName, points
' nested inserts at the clones, and copies the model figures placed by the insert's ECS matrix.
' The whole bind is recorded as one "Bind Xref" undo group, and the ActionStart and ActionFinish
' handlers keep _underAction in step with document actions.
Imports MiviTro.FontTo
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.vdActionHandle
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdCommandLine
Imports MiviTro.Professional.vdConstants
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class DrawingCommands
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Marks as deleted each entity of the block that fails CheckCADPlanVisibleLayer against
    ''' frozenL, and recurses into the block of every insert it meets, including an insert it has
    ''' just marked deleted. A Nothing block returns at once. A block reached through several
    ''' inserts is walked again for each of them.
    ''' </summary>
    Public Sub DeleteFozenFiguresFromBlock(b As vdBlock, frozenL As List(Of String))
        If b Is Nothing Then
            Return
        End If
        For Each vdf As vdFigure In b.Entities
            If Not CheckCADPlanVisibleLayer(frozenL, vdf) Then
                vdf.Deleted = True
            End If
            If TypeOf vdf Is vdInsert Then
                Dim vdi As vdInsert = CType(vdf, vdInsert)
                If vdi.Block IsNot Nothing Then
                    DeleteFozenFiguresFromBlock(vdi.Block, frozenL)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Binding runs only when the grip selection holds exactly one vdInsert that is not deleted and
    ''' whose block name starts with "DXF_BLOCK_". Every other case, and a block that yields no
    ''' document, falls through to the warning box at the end.
    ''' </summary>
    Private Sub ToolStripButtonXRefsSettings_Click(sender As Object, e As EventArgs) Handles ToolStripButtonXRefBind.Click
        ActiveDoc.ActionRemoveAll(True)
        Dim bSelectedBlock As vdCollections.vdSelection = GetGripSelection(False, Nothing)
        If bSelectedBlock IsNot Nothing AndAlso
            bSelectedBlock.Count = 1 AndAlso
            TypeOf bSelectedBlock(0) Is vdInsert Then
            Dim vdIns As vdInsert = CType(bSelectedBlock(0), vdInsert)
            If vdIns.Block IsNot Nothing AndAlso
                vdIns.Block.Name.StartsWith("DXF_BLOCK_") AndAlso
                Not vdIns.Deleted Then

                ' Defaults depend on the module: outside Plan, monochromeColor starts True and
                ' showHatches False; in Plan it is the reverse. When showHatches ends up True,
                ' hatches are stripped from the bound blocks, and the flag is also passed to
                ' AddBindedFigure.
                Dim monochromeColor As Boolean = ModuleParent <> ModuleParentEnum.Plan 'Mono color true or false
                Dim monochromeColorValue As Boolean = False 'mono color value

                Dim showHatches As Boolean = ModuleParent = ModuleParentEnum.Plan
                Dim frozenL As List(Of String) = Nothing


                ' A stored "ShowHatches" of True turns showHatches off, so the hatch stripping
                ' below is skipped.
                If vdIns.XProperties("ShowHatches") IsNot Nothing AndAlso
                    CBool(vdIns.XProperties("ShowHatches")) Then
                    showHatches = False
                End If
                ' Example: in Plan with "Monochrome" = True, monochromeColor stays False and
                ' monochromeColorValue becomes True. With "Monochrome" = False, monochromeColor
                ' becomes True and the value stays False.
                If vdIns.XProperties("Monochrome") IsNot Nothing AndAlso vdIns.XProperties("Monochrome") = False Then
                    monochromeColor = True
                End If

                If vdIns.XProperties("Monochrome") IsNot Nothing AndAlso vdIns.XProperties("Monochrome") = True Then
                    monochromeColorValue = True
                End If
                ' The layer names whose stored value reads "true" in any letter case go into
                ' frozenL, which CheckCADPlanVisibleLayer then tests figures against. For example,
                ' A=true and B=False give {"A"}. Without this property frozenL stays Nothing and
                ' no pruning runs.
                If vdIns.XProperties("LayersVisibility") IsNot Nothing AndAlso TypeOf (vdIns.XProperties("LayersVisibility")) Is vdXProperties Then
                    Dim layersVis As vdXProperties = CType(vdIns.XProperties("LayersVisibility"), vdXProperties)
                    frozenL = New List(Of String)
                    For Each VisibleLayer As vdXProperty In layersVis
                        If VisibleLayer.PropValue.ToString().ToLower() = "true" Then
                            frozenL.Add(VisibleLayer.Name)
                        End If
                    Next
                End If

                ' A "STANDARD" dimension style is preferred when the document has one. A clone of
                ' the chosen style snapshots its settings, which are copied back onto the
                ' same-named style after the bind.
                Dim activeDimStyle As vdDimstyle = ActiveDoc.ActiveDimStyle
                'First check if the ModelDimStyle isn't STANDARD
                'Then look into Dimstyles for finding a "STANDARD" dimstyle and making the active dimstyle
                If activeDimStyle.Name <> "STANDARD" Then
                    If ActiveDoc.DimStyles.FindName("STANDARD") IsNot Nothing Then
                        activeDimStyle = ActiveDoc.DimStyles.FindName("STANDARD")
                    End If
                End If
                If activeDimStyle IsNot Nothing Then
                    activeDimStyle = CType(activeDimStyle.Clone(ActiveDoc), vdDimstyle)
                End If

                ' Exceptions from EnsureXrefColours are swallowed, so a failure there does not
                ' stop the bind.
                If _Plan IsNot Nothing AndAlso ModuleParent = ModuleParentEnum.Plan Then
                    Try
                        _Plan.EnsureXrefColours()
                    Catch ex As Exception
                    End Try
                End If

                ' When the block gives no document, nothing is bound and the warning box is shown.
                Dim vdDoc As vdDocument = vdIns.Block.ToDocument

                If vdDoc IsNot Nothing Then
                    If _main IsNot Nothing Then _main.Cursor = Cursors.WaitCursor

                    ' Pruning runs on the xref document's blocks before they are cloned, so the
                    ' clones are made from the pruned content.
                    If frozenL IsNot Nothing Then
                        For Each b As vdBlock In vdDoc.Blocks
                            DeleteFozenFiguresFromBlock(b, frozenL)
                        Next
                    End If

                    ' Undo recording is enabled and the changes are grouped until the matching
                    ' StoreUndoGroup(False) and PopEnable, so one undo reverts the whole bind.
                    ActiveDoc.UndoHistory.PushEnable(True)

                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "Bind Xref")

                    '*******binding
                    _boundTextStyles.Clear()
                    _boundDimStyles.Clear()

                    ' A line type is copied only when its name is missing; a same-named line type
                    ' already in the active document is kept.
                    For Each lt As vdLineType In vdDoc.LineTypes
                        If ActiveDoc.LineTypes.FindName(lt.Name) Is Nothing Then
                            ActiveDoc.LineTypes.AddItem(lt.Clone(ActiveDoc))
                        End If
                    Next

                    'Get blocks and filter dimensioning blocks
                    Dim bindBlocks As New Dictionary(Of String, vdBlock)(StringComparer.OrdinalIgnoreCase)
                    ' VDDIM_ blocks that already exist in the active document are skipped and stay
                    ' out of bindBlocks. All other blocks are cloned and renamed by BindName,
                    ' whose predicate reports clashes in ActiveDoc.Blocks. The map is keyed by the
                    ' source name, ignoring case, so inserts can look up their clone.
                    For Each block As vdBlock In vdDoc.Blocks
                        If block.Name.StartsWith("VDDIM_", StringComparison.OrdinalIgnoreCase) Then
                            '***added cause of the active document created and common for underlays and dimension styles
                            If ActiveDoc.Blocks.FindName(block.Name) IsNot Nothing Then
                                Continue For
                            End If
                        End If
                        Dim cloneBl As vdBlock = block.Clone(ActiveDoc)

                        cloneBl.Name = BindName(vdIns, block.Name, Function(name As String) ActiveDoc.Blocks.FindName(name) IsNot Nothing)

                        bindBlocks(block.Name) = cloneBl
                    Next
                    ' Repair block references which have been bound above
                    For Each bindBL As vdBlock In bindBlocks.Values
                        ' This is a second pass because a block may reference a block that is
                        ' cloned later in the loop above.
                        For Each vdf As vdFigure In bindBL.Entities
                            If TypeOf vdf Is vdInsert Then
                                BindInsertBlock(CType(vdf, vdInsert), bindBlocks)
                            End If
                        Next
                    Next

                    For Each bindBl As vdBlock In bindBlocks.Values

                        FixBlockLayer(bindBl, ActiveDoc.Layers.FindName("0"))

                        'Delete Hatches from Blocks?
                        If showHatches Then
                            For Each vdf As vdFigure In bindBl.Entities
                                If showHatches Then
                                    RemoveHatchesFromFigure(vdf)
                                End If
                            Next
                        End If

                        'disable appear
                        Library.__under_init_symbols = True
                        ' The library flag is set only around Add, and it is reset after the Try,
                        ' so it is cleared even when Add throws. A failed Add is ignored and the
                        ' loop continues with the next block.
                        Try
                            ActiveDoc.Blocks.Add(bindBl)
                        Catch ex As Exception

                        End Try
                        Library.__under_init_symbols = False
                    Next

                    Dim addVDInsert As New List(Of vdInsert)
                    ' This is where the xref insert sits in the model; a negative result is
                    ' clamped to 0 before it is passed to AddBindedFigure.
                    Dim pos As Integer = Math.Max(0, ActiveDoc.Model.Entities.GetObjectRealPosition(vdIns))
                    For Each vdf As vdFigure In vdDoc.Model.Entities
                        ' Only figures on layers that are thawed and on, that are not deleted and
                        ' that pass the visibility list are copied. Points are skipped.
                        If Not vdf.Layer.Frozen AndAlso
                         vdf.Layer.On AndAlso
                     Not vdf.Deleted AndAlso
                     CheckCADPlanVisibleLayer(frozenL, vdf) Then

                            If TypeOf vdf IsNot vdPoint Then

                                ' The detached clone is moved into host coordinates by the
                                ' insert's ECS matrix. A copied insert is pointed at the cloned
                                ' blocks before AddBindedFigure so it does not reference the xref
                                ' document.
                                Dim copyf As vdFigure = vdf.Clone(Nothing)

                                copyf.Transformby(vdIns.ECSMatrix)
                                If TypeOf copyf Is vdInsert Then
                                    BindInsertBlock(CType(copyf, vdInsert), bindBlocks)
                                End If
                                AddBindedFigure(ActiveDoc, copyf, vdf, monochromeColor, vdIns, monochromeColorValue, showHatches, frozenL, pos)
                                If TypeOf copyf Is vdImage Then
                                    ' The image scale is kept as text in Label, and the image
                                    ' definition is embedded.
                                    copyf.Label = CStr(CType(copyf, vdImage).ImageScale)

                                    If CType(copyf, vdImage).ImageDefinition IsNot Nothing Then
                                        CType(copyf, vdImage).ImageDefinition.EmbedImage()
                                    End If
                                ElseIf TypeOf copyf Is vdInsert Then
                                    ' The copied inserts are collected for the explode step that
                                    ' follows outside Plan.
                                    addVDInsert.Add(CType(copyf, vdInsert))
                                End If
                            End If
                        End If
                    Next
                    ' Outside Plan, each copied insert is exploded. The pieces are registered with
                    ' ActiveDoc and inserted in order directly after the insert, each flagged
                    ' deleted while being inserted and then undeleted. The insert itself is marked
                    ' deleted and its block is queued for removal. A failing explode is swallowed
                    ' and leaves that insert as it was.
                    If ModuleParent <> ModuleParentEnum.Plan Then
                        Dim removeBlockList As New List(Of vdBlock)
                        For Each addVDI As vdInsert In addVDInsert
                            Try
                                Dim entList As vdEntities = addVDI.Explode()
                                If entList IsNot Nothing Then
                                    Dim pos1 As Integer = ActiveDoc.Model.Entities.GetObjectRealPosition(addVDI)
                                    Dim pos2 As Integer = pos1 + 1
                                    For Each figure As vdFigure In entList
                                        figure.SetUnRegisterDocument(ActiveDoc)
                                        figure.Deleted = True
                                        ActiveDoc.Model.Entities.InsertAt(pos2, figure)
                                        figure.Deleted = False
                                        pos2 += 1
                                    Next

                                    addVDI.Deleted = True
                                    If addVDI.Block IsNot Nothing AndAlso Not removeBlockList.Contains(addVDI.Block) Then
                                        removeBlockList.Add(addVDI.Block)
                                    End If
                                End If

                            Catch ex As Exception

                            End Try
                        Next
                        ' BlockUnused receives the current list, so keeping one block can change
                        ' the answer for another. Blocks still in use are dropped from the list,
                        ' and the passes repeat until one pass drops nothing.
                        Dim diBool As Boolean = True
                        While diBool
                            diBool = False
                            For Each block As vdBlock In removeBlockList.ToArray
                                If Not BlockUnused(ActiveDoc, block, removeBlockList) Then
                                    removeBlockList.Remove(block)
                                    diBool = True
                                End If
                            Next
                        End While

                        ' Only the blocks that survived the passes above are removed from the
                        ' document.
                        For Each block As vdBlock In removeBlockList
                            ActiveDoc.Blocks.RemoveItem(block)
                        Next
                    End If

                    ' The source insert is only flagged deleted, inside the undo group, so undo
                    ' can restore it.
                    vdIns.Deleted = True

                    ' The snapshot taken before the bind is copied onto the document's style of
                    ' the same name, and that style becomes active.
                    If activeDimStyle IsNot Nothing Then   'it's absolutely necessery for renderDimension to draw
                        Dim [dim] As vdDimstyle = ActiveDoc.DimStyles.FindName(activeDimStyle.Name)
                        If [dim] IsNot Nothing Then
                            [dim].MatchProperties(activeDimStyle, ActiveDoc)
                            ActiveDoc.ActiveDimStyle = [dim]
                        End If
                    End If

                    bSelectedBlock.RemoveAll()
                    ActiveDoc.Redraw(True)

                    '*******End binding

                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "Bind Xref")
                    ActiveDoc.UndoHistory.PopEnable()
                    If _main IsNot Nothing Then _main.Cursor = Cursors.Default
                    ' The jump skips the warning box, which only the failed checks above reach.
                    GoTo noexit
                End If

            End If
        End If
        MessageBox.Show("Please select an xref drawing", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
noexit:
    End Sub

    ''' <summary>
    ''' This is the common pattern: record the clicked button in LastItem, run PrepareBeforeAction,
    ''' then hand the command name to the command line.
    ''' </summary>
    Private Sub ToolStripButtonExtend_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExtend.Click
        Me.LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("extend")
    End Sub

    Private Sub ToolStripButtonArray_Click(sender As Object, e As EventArgs) Handles ToolStripButtonArray.Click
        Me.LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("ArrayRectangular")
    End Sub

    ''' <summary>
    ''' Zoom window posts its command without LastItem or PrepareBeforeAction.
    ''' </summary>
    Private Sub ToolStripButtonZoomWindow_Click(sender As Object, e As EventArgs) Handles ToolStripButtonZoomWindow.Click
        CommandLine.PostExecuteCommand("ZoomW")
    End Sub

    Private Sub ToolStripEditActions_SizeChanged(sender As Object, e As EventArgs) Handles _
        ToolStripEditActions.SizeChanged, ToolStripOtherActions.SizeChanged, ToolStripLayers.SizeChanged

        ' The control's height is the sum of the three tool strips, so it follows any strip that
        ' changes size, for example when it wraps. Update repaints at once.
        Dim h As Integer = ToolStripEditActions.Height + ToolStripOtherActions.Height + ToolStripLayers.Height
        Me.Height = h
        Me.Update()
    End Sub

    Private Sub ToolStripButtonExplode_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExplode.Click
        Me.LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("my_explode")
    End Sub

    Private Sub ToolStripButtonDimensionAlighned_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDimensionAlighned.Click
        Me.LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("DimAligned")
    End Sub

    Private Sub ToolStripButtonDimAngular_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDimAngular.Click
        Me.LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("DimAngular")
    End Sub

    Private Sub ToolStripButtonDimStyle_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDimStyle.Click
        MiviTro.Professional.Dialogs.frmDimStyle.Show(ActiveDoc)
    End Sub

    Private Sub ToolStripButtonDistance_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDistance.Click
        Me.LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("dist")
    End Sub

    Private Sub ToolStripButtonArea_Click(sender As Object, e As EventArgs) Handles ToolStripButtonArea.Click
        Me.LastItem = sender
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("dist_area")
    End Sub

    ''' <summary>
    ''' _underAction is cleared when a document action finishes and set when one starts.
    ''' </summary>
    Private Sub ActiveDoc_ActionFinish(sender As Object, action As Object) Handles ActiveDoc.ActionFinish
        _underAction = False
    End Sub

    Private Sub ActiveDoc_ActionStart(sender As Object, actionName As String, ByRef cancel As Boolean) Handles ActiveDoc.ActionStart
        _underAction = True
    End Sub

    Private Sub ToolStripButtonSchematicSymbolsLegend_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSchematicSymbolsLegend.Click
        ' Legend and other commands set _underAction themselves before posting, without going
        ' through PrepareBeforeAction.
        _underAction = True
        CommandLine.PostExecuteCommand("AddSymbolsLegendToPage")

    End Sub

    Private Sub ToolStripButtonAllSymbolsLegend_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAllSymbols.Click
        _underAction = True
        CommandLine.PostExecuteCommand("AddAllSymbolsLegendToPage")
    End Sub

    Private Sub ToolStripButtonDisableSnapOnLockLayers_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDisableSnapOnLockLayers.Click
        ' Undo recording is off while switching, so the toggle leaves no undo entry. When checked,
        ' a non-default lock-layer method given as a raw number is set.
        ActiveDoc.UndoHistory.PushEnable(False)
        If ToolStripButtonDisableSnapOnLockLayers.Checked Then
            ActiveDoc.LockLayerMethod = CType(114, vdDocument.LockLayerMethodEnum)
        Else
            ActiveDoc.LockLayerMethod = vdDocument.LockLayerMethodEnum.Default
        End If

        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    Private Sub ToolStripButtonPFCPanel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPFCPanel.Click
        ' Adding the panel is delegated entirely to _main.
        _main.AddPFCPanel()
    End Sub

    Private Sub ToolStripButtonClipCopy_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClipCopy.Click
        ' Copy and cut share ClipCopy; the Boolean is True only for cut.
        ClipCopy(Me, False)
    End Sub

    Private Sub ToolStripButtonClipPaste_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClipPaste.Click
        ClipPaste(Me)
    End Sub
    Private Sub ToolStripButtonClipCut_Click(sender As Object, e As EventArgs) Handles ToolStripButtonClipCut.Click
        ClipCopy(Me, True)
    End Sub

    Private Sub ToolStripButtonFlatten_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFlatten.Click
        _underAction = True
        CommandLine.PostExecuteCommand("flatten")
    End Sub

    Private Sub ToolStripButtonFixDimensions_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFixDimensions.Click
        _underAction = True
        CommandLine.PostExecuteCommand("fixdims")
    End Sub

    Private Sub ToolStripButtonImageAdd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonImageAdd.Click
        _underAction = True
        CommandLine.PostExecuteCommand("imageInsert")
    End Sub

    Private Sub ToolStripButtonRevisions_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRevisions.Click
        _underAction = True
        CommandLine.PostExecuteCommand("AddRevisions")
    End Sub

    Private Sub ToolStripButtonSpaceGridSnap_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSpaceGridSnap.Click
        _underAction = True
        CommandLine.PostExecuteCommand("SpaceGridSnap")
    End Sub

    Private Sub ToolStripButtonAdditionalCircuitReferences_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdditionalCircuitReferences.Click
        _main.ShowAdditional()

    End Sub

    Private Sub ToolStripButtonPolarTrack_CheckedChanged(sender As Object, e As EventArgs) Handles ToolStripButtonPolarTrack.CheckedChanged
        ' When checked, polar tracking turns on with 5-degree steps and the lock on. When
        ' unchecked, it turns off with 90-degree steps and the lock off. In both cases the action
        ' flags are reset to None, and undo recording is off during the change.
        ActiveDoc.UndoHistory.PushEnable(False)

        ActiveDoc.PolarTrack = ToolStripButtonPolarTrack.Checked

        ActiveDoc.PolarTrackActionFlag = MiviTro.Professional.Actions.PolarTrackActionFlags.None
        If ToolStripButtonPolarTrack.Checked Then
            ActiveDoc.PolarTrackAngle = MiviTro.Geometry.Globals.DegreesToRadians(5)
        Else
            ActiveDoc.PolarTrackAngle = MiviTro.Geometry.Globals.DegreesToRadians(90)
        End If

        ActiveDoc.PolarTrackLock = ToolStripButtonPolarTrack.Checked
        ActiveDoc.UndoHistory.PopEnable()
    End Sub

    ''' <summary>
    ''' The text is kept in customAttributeText before PrepareBeforeAction runs and "add_ca" is
    ''' posted.
    ''' </summary>
    Public Sub AddvdMTextForCustomAttribute(ByVal _vdmtext As vdMText)
        customAttributeText = _vdmtext
        PrepareBeforeAction()
        CommandLine.PostExecuteCommand("add_ca")
    End Sub

End Class
