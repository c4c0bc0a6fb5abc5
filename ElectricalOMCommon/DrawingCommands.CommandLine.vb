' Runs the drawing commands typed or triggered through the command line on the active document,
' choosing a branch by command name. Branches cover text insertion, module clipboard paste, draw
' order, curved polylines, area measuring, legends and revisions, image insertion, dimension
' repair, explode, flatten, undo and redo, hatching, and edits in the symbol builder. Most
' branches that change figures reuse the current grip selection or ask the user to pick. They then
' wrap the edits between UndoHistory.PushEnable, a pair of StoreUndoGroup calls and PopEnable, so
' each command undoes as one step. Behaviour depends on ModuleParent and on the Plan unit factor
' of the active document, and most branches end by calling SetOnActionGeneralPlan.
Imports CustomVDFObjects
Imports DevExpress.XtraPdfViewer
Imports ElectricalOMCommon.DrawingFunctions
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.CommandActions
Imports MiviTro.Professional.constants
Imports MiviTro.Professional.Dialogs
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Partial Public Class DrawingCommands
    Inherits UserControl

#Region "Command Line"

    ''' <summary>
    ''' The earliest checks compare commandname case-sensitively, or lowercase it only for that
    ''' test; from the reassignment further down, the name stays lowercased. Branches without Exit
    ''' Sub (imageInsert, fixdims, add_ca, a cancelled text insert) fall through to the later tests
    ''' and to the final SetOnActionGeneralPlan.
    ''' </summary>
    Private Sub CommandLine_CommandExecute(commandname As String, isDefaultImplemented As Boolean, ByRef success As Boolean) Handles CommandLine.CommandExecute
        Try
            ' Without an active document nothing runs, not even SetOnActionGeneralPlan, and
            ' success keeps the value passed in.
            If ActiveDoc Is Nothing Then Exit Sub

            If commandname.ToLower = "eom_insert_text" Then

                Dim txt As New vdFigures.vdMText(ActiveDoc)
                ' Text height depends on the module. In Plan the base 0.25 is multiplied by the
                ' document unit factor, so a factor of 10 gives a height of 2.5; the symbol
                ' builder and other modules use fixed heights.
                If ModuleParent = ModuleParentEnum.Plan Then
                    txt.Height = (0.25 * Plan.PlanUnits.Factor(ActiveDoc))
                ElseIf ModuleParent = ModuleParentEnum.SymbolBuilder Then
                    txt.Height = 0.15
                Else
                    txt.Height = 0.5
                End If
                ' The text gets a non-empty string so it has visible extent while it is dragged;
                ' the string is cleared again before the editor opens.
                txt.TextString = "Text..."


                Dim docActiveLayer As vdPrimaries.vdLayer = getDocActiveLayer()

                ' The temporary text is never added to the model; the selection only carries it
                ' through the interactive move.
                Dim selection As New vdSelection
                txt.Layer = docActiveLayer
                selection.Add(txt)


                ' The user drags the text from the lower-left corner of its bounding box. A
                ' cancelled move skips the editor and the command falls through without setting
                ' success.
                If (ActiveDoc.CommandAction.CmdMove(selection, selection.GetBoundingBox.Min, "USER")) Then
                    Using tEditor As New TextEditor
                        ' The editor starts empty in insert mode, and its first toolbar button is
                        ' relabelled for inserting.
                        txt.TextString = ""
                        tEditor.InsetAction = True
                        tEditor.ToolStripButton1.Text = "Insert"
                        tEditor.TextEntity = txt
                        If (tEditor.ShowDialog(Me) = DialogResult.OK) Then
                            ' The real entity is created from the edited string at the point where
                            ' the drag left the temporary text. The point is cloned so the new
                            ' entity does not share the temporary one's point object. If the
                            ' dialog is cancelled, nothing is added.
                            success = ActiveDoc.CommandAction.CmdMText(txt.TextString, txt.Rotation, txt.InsertionPoint.Clone, txt.Height, 0, 0)
                            SetOnActionGeneralPlan()
                            Exit Sub
                        End If
                    End Using
                End If

            End If

            ' Pastes the figures kept for the current module. Each is cloned into the active
            ' document and put on the active layer, so the stored list stays unchanged and can be
            ' pasted again.
            If commandname.ToLower = "eom_clippaste" Then

                Dim docActiveLayer As vdPrimaries.vdLayer = getDocActiveLayer()
                Dim selection As New vdSelection
                Dim addedEntities As New List(Of vdFigure)
                For Each fig As vdFigure In CopyFiguresModules(ModuleParent)
                    Dim nFig As vdFigure = fig.Clone(ActiveDoc)
                    nFig.Layer = docActiveLayer
                    selection.Add(nFig)
                    addedEntities.Add(nFig)
                Next

                ' In schematics the cable schedule groups are rebuilt for the pasted clones before
                ' they are placed.
                If ModuleParent = ModuleParentEnum.Schematic Then
                    _main._schematics_control.RebuitCableScheduleGroups(addedEntities)
                End If


                If ModuleParent = ModuleParentEnum.Plan Then
                    ' Rescales pasted Plan figures by the ratio of the current unit factor to the
                    ' factor at copy time. For example, figures copied at factor 1 and pasted
                    ' where the factor is 1000 are scaled by 1000; equal factors leave them
                    ' untouched.
                    Dim factor As Double = Plan.PlanUnits.Factor(ActiveDoc) / CopyPlanUnitFactor
                    If factor <> 1 Then
                        Dim ismm As Boolean = Plan.PlanUnits.IsMm(ActiveDoc)
                        For Each fig In addedEntities
                            Plan.PlanUnits.ScaleFigure(fig, factor, ismm)
                        Next
                    End If
                End If

                ' One undo group covers the whole paste.
                ActiveDoc.UndoHistory.PushEnable(True)
                ActiveDoc.UndoHistory.StoreUndoGroup(True, "Clip paste")

                ' The clones are dragged from their bounding-box minimum. On confirmation, further
                ' clones of the moved figures go into the model. On cancel nothing is added, but
                ' the undo group is still closed and success is still set.
                If (ActiveDoc.CommandAction.CmdMove(selection, selection.GetBoundingBox.Min, "USER")) Then
                    For Each fig As vdFigure In selection
                        ActiveDoc.Model.Entities.AddItem(fig.Clone(ActiveDoc))
                    Next
                End If

                ActiveDoc.UndoHistory.StoreUndoGroup(False, "Clip paste")
                ActiveDoc.UndoHistory.PopEnable()

                success = True
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            If commandname = "pan" Then
                ActiveDoc.CommandAction.Pan()
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            ' Raises the picked figures to the front of the active layout's draw order. A live
            ' grip selection is used first; only when there is none are selections cleared and the
            ' user asked to pick.
            If commandname = "bring_front" Then

                ActiveDoc.Prompt("Select a Figure")
                Dim suppressGrip As Boolean = False
                Dim sset As vdSelection = GetGripSelection(suppressGrip, Nothing)
                If sset Is Nothing OrElse sset.Count <= 0 Then
                    ClearSelections()
                    sset = New vdSelection
                    sset = ActiveDoc.ActionUtility.getUserSelection(sset)
                End If
                ActiveDoc.Prompt(Nothing)
                If sset IsNot Nothing AndAlso sset.Count > 0 Then

                    ActiveDoc.UndoHistory.PushEnable(True)
                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "Bring Front")

                    ' Each figure is invalidated before the reorder, then updated and invalidated
                    ' again, so its area is repainted in the new order.
                    For Each fig As vdFigure In sset
                        If fig IsNot Nothing Then
                            fig.Invalidate()
                            ActiveDoc.ActiveLayOut.Entities.ChangeOrder(fig, False)
                            fig.Update()
                            fig.Invalidate()
                        End If
                    Next

                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "Bring Front")
                    ActiveDoc.UndoHistory.PopEnable()
                End If
                ' success is set even when the user picked nothing.
                success = True
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            ' Same flow as bring_front, but ChangeOrder gets True and moves each figure to the
            ' back.
            If commandname = "send_back" Then

                ActiveDoc.Prompt("Select a Figure")
                Dim suppressGrip As Boolean = False
                Dim sset As vdSelection = GetGripSelection(suppressGrip, Nothing)
                If sset Is Nothing OrElse sset.Count <= 0 Then
                    ClearSelections()
                    sset = New vdSelection
                    sset = ActiveDoc.ActionUtility.getUserSelection(sset)
                End If
                ActiveDoc.Prompt(Nothing)
                If sset IsNot Nothing AndAlso sset.Count > 0 Then

                    ActiveDoc.UndoHistory.PushEnable(True)
                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "Send Back")

                    For Each fig As vdFigure In sset
                        If fig IsNot Nothing Then
                            fig.Invalidate()
                            ActiveDoc.ActiveLayOut.Entities.ChangeOrder(fig, True)
                            fig.Update()
                            fig.Invalidate()
                        End If
                    Next

                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "Send Back")
                    ActiveDoc.UndoHistory.PopEnable()
                End If
                success = True
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            ' The global curve flag stays set only for the duration of the polyline command and is
            ' cleared afterwards whether or not a polyline was drawn.
            If commandname = "cpolyline" Then
                ACTION_POLYLINE_LINETYPE_CURVE = True

                If (ActiveDoc.CommandAction.CmdPolyLine("USER")) Then
                    ' Takes the last model entity as the polyline just drawn and switches it to a
                    ' fitted spline, so the curve passes through the picked vertices.
                    Dim pl As vdPolyline = ActiveDoc.Model.Entities.Last
                    pl.SPlineFlag = VdConstSplineFlag.SFlagFITTING
                    pl.Update()
                    ActiveDoc.Redraw(True)
                End If

                ACTION_POLYLINE_LINETYPE_CURVE = False
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            ' Measures an area and length picked by the user and shows them in a message; undo
            ' recording is switched off around the measurement.
            If commandname = "dist_area" Then

                Dim area As Double = 1.0 : Dim length As Double = 1.0

                ActiveDoc.UndoHistory.PushEnable(False)
                If (ActiveDoc.CommandAction.CmdArea("USER", "USER", area, length)) Then
                    ' For Plan drawings in millimetres, the area is converted to square metres and
                    ' rounded to 2 places, and the length is rounded to whole millimetres. A
                    ' length of 1234.6 shows as 1235 mm. Other cases show both values rounded to 2
                    ' places; all values are shown as absolute values.
                    If ModuleParent = ModuleParentEnum.Plan AndAlso (Plan.PlanUnits.IsMm(ActiveDoc)) Then
                        MessageBox.Show("Area: " & Math.Abs(Math.Round(Plan.PlanUnits.ToSquareMetres(ActiveDoc, area), 2)) & " m²  Length: " & Math.Abs(Math.Round(length, 0)) & " mm")
                    Else
                        MessageBox.Show("Area: " & Math.Abs(Math.Round(area, 2)) & " Length: " & Math.Abs(Math.Round(length, 2)))
                    End If
                End If
                ActiveDoc.UndoHistory.PopEnable()
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            ' The legend and revision commands are handed to the main form; the prompt is cleared
            ' afterwards.
            If commandname = "AddSymbolsLegendToPage" Then
                isDefaultImplemented = False
                success = True
                _main.AddSymbolsLegendToPage()
                ActiveDoc.Prompt(Nothing)
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            If commandname = "AddAllSymbolsLegendToPage" Then
                isDefaultImplemented = False
                success = True
                _main.AddAllSymbolsLegendToPage()
                ActiveDoc.Prompt(Nothing)
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            If commandname = "AddRevisions" Then
                isDefaultImplemented = False
                success = True
                _main.AddRevisionsToPage(ActiveDoc)
                ActiveDoc.Prompt(Nothing)
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            ' When the space grid snap button has just been unchecked and a previous space figure
            ' is remembered, its hatch grid is removed. This branch returns without setting
            ' success or calling SetOnActionGeneralPlan.
            If commandname = "SpaceGridSnap" Then

                If Not ToolStripButtonSpaceGridSnap.Checked AndAlso _Plan._prev_fig_space IsNot Nothing Then
                    _Plan.ClearHatchGrid()
                End If

                Exit Sub
            End If


            ' Lets the user choose a jpg, bmp or png file and place it interactively. This branch
            ' has no Exit Sub, so it continues through the remaining tests.
            If commandname = "imageInsert" Then


                Dim openFDiag As New OpenFileDialog

                openFDiag.Filter = "Image files (*.jpg, *.jpeg, *.bmp, *.png) | *.jpg; *.jpeg; *.bmp; *.png"

                If openFDiag.ShowDialog = DialogResult.OK Then
                    ActiveDoc.CommandAction.CmdImage(openFDiag.FileName, "USER")
                End If

            End If

            ' Every dimension in the model is flattened, given scale factor 1 and the document's
            ' STANDARD style. The loop covers the whole model, not a selection.
            If commandname = "fixdims" Then

                ActiveDoc.UndoHistory.PushEnable(True)
                ActiveDoc.UndoHistory.StoreUndoGroup(True, "FixDims")

                For Each fig As vdFigure In ActiveDoc.Model.Entities
                    If TypeOf (fig) Is vdDimension Then
                        FlattenFigure(fig)
                        Dim dim1 As vdDimension = fig
                        dim1.ScaleFactor = 1
                        dim1.Style = ActiveDoc.DimStyles.FindName("STANDARD")
                        dim1.Update()
                    End If
                Next

                ActiveDoc.UndoHistory.StoreUndoGroup(False, "FixDims")
                ActiveDoc.UndoHistory.PopEnable()
                ActiveDoc.Redraw(True)

                success = True
            End If

            ' Explodes the picked figures into separate entities in the model, then marks each
            ' original as deleted.
            If commandname = "my_explode" OrElse commandname = "Explode" Then

                ActiveDoc.Prompt("Select Figures")
                Dim suppressGrip As Boolean = False
                Dim sset As vdSelection = GetGripSelection(suppressGrip, Nothing)
                If sset Is Nothing OrElse sset.Count <= 0 Then
                    ClearSelections()
                    sset = New vdSelection
                    sset = ActiveDoc.ActionUtility.getUserSelection(sset)
                End If
                ActiveDoc.Prompt(Nothing)
                If sset IsNot Nothing AndAlso sset.Count > 0 Then
                    ActiveDoc.UndoHistory.PushEnable(True)
                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "Explode")
                    ' UnderExplodeAction stays True for the whole loop and is reset after it, even
                    ' when nothing was picked.
                    UnderExplodeAction = True
                    ' An exception here stops the remaining figures, but the undo group is still
                    ' closed below, so the work already done remains one undo step.
                    Try
                        For Each fig As vdFigure In sset
                            If fig IsNot Nothing Then
                                ' A figure whose Explode returns Nothing is left in place and not
                                ' marked deleted.
                                Dim selectionn As vdCollections.vdEntities = fig.Explode()
                                If Not selectionn Is Nothing Then

                                    For Each fige As vdFigure In selectionn

                                        Dim move As Boolean = True
                                        ' Parts labelled "_fill_" are dropped from the result.
                                        If fige.Label IsNot Nothing AndAlso fige.Label = "_fill_" Then
                                            move = False
                                        End If

                                        If move Then
                                            ' A nested insert inside the exploded figure is
                                            ' exploded one level further, so its primitives land
                                            ' in the model directly. The nested insert itself is
                                            ' not added. This does not apply when the outer figure
                                            ' is a SchematicContentFigure.
                                            If TypeOf (fige) Is vdInsert AndAlso TypeOf (fig) IsNot CustomVDFObjects.Schematic.SchematicContentFigure Then

                                                Dim block As vdCollections.vdEntities = fige.Explode
                                                If Not block Is Nothing Then
                                                    For Each blokFig As vdFigure In block
                                                        move = True
                                                        If blokFig.Label IsNot Nothing AndAlso blokFig.Label = "_fill_" Then
                                                            move = False
                                                        End If

                                                        If move Then
                                                            ' Each primitive from the nested block is detached
                                                            ' from its registration and reset to the document
                                                            ' defaults. It then takes a copy of the nested
                                                            ' insert's pen colour.
                                                            blokFig.SetUnRegisterDocument(ActiveDoc)
                                                            blokFig.setDocumentDefaults()

                                                            blokFig.PenColor = fige.PenColor.Clone

                                                            ' Each added entity is flagged deleted while AddItem
                                                            ' runs and cleared right after; every addition in
                                                            ' this command uses this pattern.
                                                            blokFig.Deleted = True
                                                            ActiveDoc.Model.Entities.AddItem(blokFig)
                                                            blokFig.Deleted = False
                                                        End If
                                                    Next

                                                    Dim figInsert As vdFigures.vdInsert = fige

                                                    ' When the nested block's "Texts" property parses as
                                                    ' Boolean True, the block's text entities are copied
                                                    ' into the model. They are placed with the nested
                                                    ' insert's transform and coloured with its pen
                                                    ' colour. A missing or unparsable value copies
                                                    ' nothing.
                                                    If Not figInsert.Block Is Nothing AndAlso Not figInsert.Block.XProperties.Item("Texts") Is Nothing Then
                                                        Dim isStr As Boolean = False
                                                        If Boolean.TryParse(figInsert.Block.XProperties.Item("Texts"), isStr) Then
                                                            If isStr Then


                                                                For Each blockfig As vdFigure In figInsert.Block.Entities
                                                                    If TypeOf blockfig Is vdFigures.vdText OrElse TypeOf blockfig Is vdFigures.vdMText Then
                                                                        Dim newfig As vdFigure = blockfig.Clone(ActiveDoc)
                                                                        newfig.setDocumentDefaults()
                                                                        newfig.PenColor = figInsert.PenColor.Clone
                                                                        newfig.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
                                                                        newfig.Transformby(fige.ECSMatrix)

                                                                        newfig.Deleted = True
                                                                        ActiveDoc.Model.Entities.AddItem(newfig)
                                                                        newfig.Deleted = False
                                                                    End If
                                                                Next

                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                ' Non-insert parts, and any part of a
                                                ' SchematicContentFigure, keep their own pen colour.
                                                ' The defaults reset is skipped for schematic
                                                ' content, so those parts keep their other
                                                ' properties too.
                                                Dim lcolor As Object = fige.PenColor.Clone
                                                fige.SetUnRegisterDocument(ActiveDoc)
                                                If Not TypeOf (fig) Is CustomVDFObjects.Schematic.SchematicContentFigure Then
                                                    fige.setDocumentDefaults()
                                                End If

                                                fige.PenColor = lcolor

                                                fige.Deleted = True
                                                ActiveDoc.Model.Entities.AddItem(fige)
                                                fige.Deleted = False

                                            End If
                                        End If

                                    Next

                                    ' For a picked insert whose block is flagged "Texts", the
                                    ' block's text and mtext entities are recreated at the
                                    ' insert's transform. Unlike the nested case, no pen colour is
                                    ' copied.
                                    If TypeOf (fig) Is vdFigures.vdInsert Then 'look for a text inside dddblock
                                        Dim figInsert As vdFigures.vdInsert = fig

                                        If Not figInsert.Block Is Nothing AndAlso Not figInsert.Block.XProperties.Item("Texts") Is Nothing Then
                                            Dim isStr As Boolean = False
                                            If Boolean.TryParse(figInsert.Block.XProperties.Item("Texts"), isStr) Then
                                                If isStr Then


                                                    For Each blockfig As vdFigure In figInsert.Block.Entities
                                                        If TypeOf blockfig Is vdFigures.vdText OrElse TypeOf blockfig Is vdFigures.vdMText Then
                                                            Dim newfig As vdFigure = blockfig.Clone(ActiveDoc)
                                                            newfig.setDocumentDefaults()
                                                            newfig.visibility = vdPrimaries.vdFigure.VisibilityEnum.Visible
                                                            newfig.Transformby(fig.ECSMatrix)

                                                            newfig.Deleted = True
                                                            ActiveDoc.Model.Entities.AddItem(newfig)
                                                            newfig.Deleted = False
                                                        End If
                                                    Next

                                                End If
                                            End If
                                        End If

                                    End If

                                    ' The original is marked deleted only after its parts were
                                    ' added, and only when Explode returned a collection.
                                    fig.Deleted = True
                                End If
                            End If
                        Next
                    Catch ex As Exception
                        MessageBox.Show("Explode: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "Explode")
                    ActiveDoc.UndoHistory.PopEnable()
                End If
                UnderExplodeAction = False
                ' Selections are cleared and success is set whether or not anything was exploded.
                ClearSelections()
                success = True
                SetOnActionGeneralPlan()
                Exit Sub
            End If

            ' Flattens each picked figure. The confirmation message appears even when no figure
            ' was picked.
            If commandname = "flatten" Then

                ActiveDoc.Prompt("Select Figures")
                Dim suppressGrip As Boolean = False
                Dim sset As vdSelection = GetGripSelection(suppressGrip, Nothing)
                If sset Is Nothing OrElse sset.Count <= 0 Then
                    ClearSelections()
                    sset = New vdSelection
                    sset = ActiveDoc.ActionUtility.getUserSelection(sset)
                End If
                ActiveDoc.Prompt(Nothing)
                If sset IsNot Nothing AndAlso sset.Count > 0 Then
                    ActiveDoc.UndoHistory.PushEnable(True)
                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "Flatten")
                    For Each fig As vdFigure In sset
                        If fig IsNot Nothing Then
                            FlattenFigure(fig)
                        End If
                    Next
                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "Flatten")
                    ActiveDoc.UndoHistory.PopEnable()
                End If
                success = True
                MessageBox.Show("Flatten successfully", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                SetOnActionGeneralPlan()

                Exit Sub
            End If


            ' Adds the prepared attribute text to the model first, so it is visible while the user
            ' places it. Ortho mode is switched off for the drag and restored after; a cancelled
            ' move removes the text again. This branch falls through without Exit Sub.
            If String.Compare(commandname, "add_ca", True) = 0 Then
                ActiveDoc.Model.Entities.AddItem(customAttributeText)
                Dim selection As New vdSelection
                selection.Add(customAttributeText)
                ActiveDoc.Redraw(True)
                Dim lorOM As Boolean = ActiveDoc.OrthoMode
                ActiveDoc.OrthoMode = False
                If (Not ActiveDoc.CommandAction.CmdMove(selection, customAttributeText.InsertionPoint, "USER")) Then
                    ActiveDoc.Model.Entities.RemoveItem(customAttributeText)
                    ActiveDoc.Redraw(True)
                End If
                ActiveDoc.OrthoMode = lorOM
            End If


            ' From here on the name is lowercase, so the tests below, including the substring
            ' tests, ignore case.
            commandname = commandname.ToLower
            ' An empty undo stack only prints a notice. Errors thrown by Undo are swallowed; the
            ' view is redrawn and the undo and redo buttons are refreshed either way.
            If String.Compare(commandname, "undo", True) = 0 Then
                Dim doc As vdDocument = ActiveDoc
                ClearSelections()
                success = True
                If (doc.UndoHistory.UndoStackLength = 0) Then
                    doc.Prompt(vbCrLf & " Nothing to undo")
                    doc.Prompt(Nothing)
                Else
                    Try
                        doc.UndoHistory.Undo()
                    Catch ex As Exception
                    End Try
                End If
                ActiveDoc.Redraw(True)
                refreshUndoRedo()
                Exit Sub
            End If

            ' Mirrors the undo branch using the redo stack.
            If String.Compare(commandname, "redo", True) = 0 Then
                Dim doc As vdDocument = ActiveDoc
                ClearSelections()
                success = True
                If (doc.UndoHistory.RedoStackLength = 0) Then
                    doc.Prompt(vbCrLf & " Nothing to redo")
                    doc.Prompt(Nothing)
                Else
                    Try
                        doc.UndoHistory.Redo()
                    Catch ex As Exception
                    End Try
                End If
                ActiveDoc.Redraw(True)
                refreshUndoRedo()
                Exit Sub
            End If

            ' A hatch is drawn as a closed user polyline only when the hatch-from-point flag is
            ' off. The flag is reset afterwards, so the next bhatch uses this polyline path again.
            If String.Compare(commandname, "bhatch", True) = 0 Then
                If isHatchFromPoint = False Then
                    ActiveDoc.UndoHistory.StoreUndoGroup(True, "Hatch")
                    If (ActiveDoc.CommandAction.CmdPolyLine("USER")) Then
                        Dim pl As vdPolyline = ActiveDoc.Model.Entities.Last
                        pl.Flag = VdConstPlineFlag.PlFlagCLOSE

                        ' The pattern dialog opens with SOLID preselected. The fill stays solid
                        ' unless a pattern with another name is chosen; then the fill switches to
                        ' pattern mode.
                        Dim dlg As GetHatchPatternsDialog = MiviTro.Professional.Dialogs.GetHatchPatternsDialog.Show(ActiveDoc, Me.Parent, ActiveDoc.HatchPatterns.FindName("SOLID"))
                        pl.HatchProperties = New vdObjects.vdHatchProperties(VdConstFill.VdFillModeSolid)
                        If dlg.finalSelected IsNot Nothing Then
                            pl.HatchProperties.HatchPattern = ActiveDoc.HatchPatterns.FindName(dlg.finalSelected.Name)
                            If Not String.Equals(dlg.finalSelected.Name, "SOLID", StringComparison.OrdinalIgnoreCase) Then
                                pl.HatchProperties.FillMode = VdConstFill.VdFillModePattern
                            End If
                        End If
                        ' The hatch scale is 0.05, multiplied in Plan by the unit factor; a factor
                        ' of 1000 gives 50.
                        pl.HatchProperties.HatchScale = 0.05
                        If ModuleParent = ModuleParentEnum.Plan Then
                            pl.HatchProperties.HatchScale *= Plan.PlanUnits.Factor(ActiveDoc)
                        End If
                        pl.Update()
                    End If
                    ActiveDoc.UndoHistory.StoreUndoGroup(False, "Hatch")
                    success = True
                    ActiveDoc.Redraw(True)
                End If
                isHatchFromPoint = False
            ElseIf ModuleParent <> DrawingCommands.ModuleParentEnum.SymbolBuilder AndAlso (commandname = "scale_reference") Then
                Dim scale_flag As ActionGetTranfromSelection.ScaleModeFlag = ActiveDoc.ActionScaleMode
                ActiveDoc.ActionScaleMode = ActionGetTranfromSelection.ScaleModeFlag.ScaleReference
                success = ActiveDoc.CommandAction.CmdScale("USER", "USER", "USER")
                If ActiveDoc IsNot Nothing Then
                    ActiveDoc.ActionScaleMode = scale_flag
                End If
            ElseIf ModuleParent = ModuleParentEnum.SymbolBuilder Then
                ' In the symbol builder, edit commands are matched by substring and act only on
                ' figures already held in grip selections, with no prompt to pick. The redo stack
                ' is cleared first.
                If commandname.Contains("erase") OrElse commandname.Contains("move") OrElse commandname.Contains("copy") OrElse commandname.Contains("rotate") OrElse commandname.Contains("scale") OrElse commandname.Contains("scale_reference") OrElse commandname.Contains("explode") OrElse commandname.Contains("trim") OrElse commandname.Contains("mirror") Then
                    ActiveDoc.UndoHistory.ClearRedoStack()

                    ' Grip selections are found by their "VDGRIPSET_" name prefix and merged
                    ' without duplicates. If none hold figures, nothing runs and success is
                    ' unchanged.
                    Dim tmpSSET As New vdSelection("tmp")
                    For Each selection As vdSelection In ActiveDoc.Selections
                        If selection.Name.StartsWith("VDGRIPSET_") AndAlso selection.Count > 0 Then
                            tmpSSET.AddRange(selection, vdSelection.AddItemCheck.AddOnlyNewItems)
                        End If
                    Next

                    If tmpSSET.Count > 0 Then
                        Dim result As Boolean = False

                        If commandname.Contains("erase") Then
                            result = ActiveDoc.CommandAction.CmdErase(tmpSSET)
                        ElseIf commandname.Contains("move") Then
                            result = ActiveDoc.CommandAction.CmdMove(tmpSSET, "USER", "USER")
                        ElseIf commandname.Contains("copy") Then
                            result = ActiveDoc.CommandAction.CmdCopy(tmpSSET, "USER", "USER")
                        ElseIf commandname.Contains("rotate") Then
                            result = ActiveDoc.CommandAction.CmdRotate(tmpSSET, "USER", "USER")
                        ElseIf commandname.Contains("scale_reference") Then
                            ActiveDoc.ActionScaleMode = ActionGetTranfromSelection.ScaleModeFlag.ScaleReference
                            result = ActiveDoc.CommandAction.CmdScale(tmpSSET, "USER", "USER")
                            ActiveDoc.ActionScaleMode = ActionGetTranfromSelection.ScaleModeFlag.Default
                        ElseIf commandname.Contains("scale") Then
                            result = ActiveDoc.CommandAction.CmdScale(tmpSSET, "USER", "USER")
                        ElseIf commandname.Contains("mirror") Then
                            result = ActiveDoc.CommandAction.CmdMirror(tmpSSET, "USER", "USER", "USER")
                        ElseIf commandname.Contains("explode") Then
                            result = ActiveDoc.CommandAction.CmdExplode(tmpSSET)
                        ElseIf commandname.Contains("trim") Then
                            result = ActiveDoc.CommandAction.CmdTrim(tmpSSET, "USER")
                        End If
                        ' success carries the library command's result; selections are then
                        ' cleared and the view redrawn.
                        success = result
                        ClearSelections()
                        ActiveDoc.Redraw(True)
                    End If
                End If
            End If


        Catch ex As Exception
            ' Any exception ends up here as a message box, with success left at whatever value it
            ' had.
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached by the branches without Exit Sub and after an error.
        SetOnActionGeneralPlan()
    End Sub


#End Region

End Class
