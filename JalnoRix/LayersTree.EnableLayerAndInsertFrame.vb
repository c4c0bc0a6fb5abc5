' Lets the layer tree switch the active page layer and build and insert a page frame block.
' EnableLayer builds a plan for every document layer in a dictionary of frozen, on and lock flags.
' The plan depends on the auto freeze and auto lock toggles, on SubLayers membership and on each
' layer's VisibleAlways property. It then applies the plan in one pass and zooms to the frame
' found through the layer's FrameHandle. InsertFrame clones the library frame block for the
' layer's style, adds a border rectangle and two corner points sized from the page size, inserts
' the block at drawing scale and stores the insert's handle back in FrameHandle. Each undo
' bracket, either UnderSaveUndoAction begin and end or PushEnable and PopEnable, has to be closed
' in the same call that opened it.
Imports System.Runtime.Serialization.Formatters.Binary

Imports MiviTro.Professional.vdCollections
Imports Microsoft.VisualBasic.CallType
Imports ElectricalOMCommon.DrawingCommands
Imports ElectricalOMCommon.DrawingFunctions
Imports ElectricalOMCommon
Imports CustomVDFObjects
Imports CustomVDFObjects.Plan
Imports ElectricalOMPlanModel
Imports MiviTro.Professional.ActionUtilities

Imports MiviTro.Professional
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Geometry

Imports MiviTro.Professional.ImportExport
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdConstants.PartDraw
Imports System.Linq.Expressions


Partial Public Class LayersTree
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns a Boolean as Object. It is True only when the master layer has a SubLayers property
    ''' that is not marked deleted and whose value finds an entry under the sublayer's name.
    ''' </summary>
    Function LayerInSubLayers(Masterlayer As vdLayer, sublayer As vdLayer) As Object
        If Masterlayer.XProperties.Item("SubLayers") IsNot Nothing AndAlso Not Masterlayer.XProperties.FindName("SubLayers").Deleted Then
            If Masterlayer.XProperties.Item("SubLayers").FindName(sublayer.Name) IsNot Nothing Then
                Return True
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Walks every object that references the layer and sets the Layer of the internal parts of
    ''' wire lines and general symbols to Nothing. A wire line's Arrow is optional, so its parts are
    ''' cleared only when it exists.
    ''' </summary>
    Friend Sub before_freeze(l As vdLayer)

        For Each o As vdObjects.vdPrimary In l.GetReferenceObjects
            If TypeOf o Is Plan.WireLine Then
                With CType(o, Plan.WireLine)
                    .Insert.Layer = Nothing
                    .Text.Layer = Nothing
                    .Polyline.Layer = Nothing
                    If .Arrow IsNot Nothing Then
                        .Arrow.Layer = Nothing
                        .Arrow.Insert.Layer = Nothing
                        .Arrow.Text.Layer = Nothing
                    End If
                End With
            ElseIf TypeOf o Is Plan.GeneralSymbol Then
                With CType(o, Plan.GeneralSymbol)
                    .Insert.Layer = Nothing
                    .Text.Layer = Nothing
                End With
            End If
        Next
    End Sub


    ''' <summary>
    ''' With store_undo the whole page switch becomes one undoable action. Otherwise undo recording
    ''' is suspended and ChangeFromTree is raised, and both are restored at the end of the method.
    ''' Each state change is wrapped separately so that one failure does not stop the rest.
    ''' </summary>
    Private Sub EnableLayer(selected As TreeNode, Optional ByVal store_undo As Boolean = False)
        DisableRedraw()
        If store_undo Then
            UnderSaveUndoAction(Plan, True, "Layer tree Select Page")
        Else
            ChangeFromTree = True
            ActiveDoc.UndoHistory.PushEnable(False)
        End If

        ' The node's Tag must hold a vdLayer. The selected layer is thawed, turned on and unlocked
        ' before the plan is built, and no later step changes its entry.
        Dim l As vdLayer = selected.Tag
        Try
            SetLayerFrozenQuick(l, False)
        Catch ex As Exception
            'ignore error
        End Try
        Try
            SetLayerOnQuick(l, True)
        Catch ex As Exception
            'ignore error
        End Try
        Try
            l.Lock = False
        Catch ex As Exception
            'ignore error
        End Try

        Try
            ActiveDoc.ActiveLayer = l
        Catch ex As Exception
        End Try
        Try

            ActiveDoc.ActivePenColor.ByLayer = True
        Catch ex As Exception
        End Try
        Try
            ActiveDoc.ActiveLineWeight = VdConstLineWeight.LW_BYLAYER
        Catch ex As Exception
        End Try
        ' Index 0 of each list is the planned Frozen flag, index 1 is On and index 2 is Lock, all
        ' seeded from the layer's current state.
        Dim LS As New Dictionary(Of vdLayer, List(Of Boolean))

        For Each s As vdLayer In ActiveDoc.Layers
            LS.Add(s, New List(Of Boolean))
            LS.Item(s).Add(s.Frozen)
            LS.Item(s).Add(s.On)
            LS.Item(s).Add(s.Lock)
            If s.Name = "0" Then
                LS.Item(s).Add(False)
                LS.Item(s).Add(True)
                LS.Item(s).Add(False)
            Else
                If s IsNot l Then
                    Try
                        ' With auto freeze, every other layer is frozen unless it is a sublayer of
                        ' the selected layer or has VisibleAlways set. If reading the property
                        ' fails, the layer keeps its current frozen state.
                        If Me.ToolStripButtonAutoFreeze.Checked Then
                            If LayerInSubLayers(l, s) Then
                                LS.Item(s)(0) = False
                            Else
                                LS.Item(s)(0) = Not s.XProperties.Item("VisibleAlways")
                            End If

                        End If

                    Catch ex As Exception

                    End Try
                    ' A layer that is off but not frozen is planned to be turned on, so that only
                    ' freezing hides layers.
                    If Not s.On Then
                        If Not s.Frozen Then


                            Try
                                LS.Item(s)(1) = True
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If


            End If

        Next
        Dim parent As TreeNode = selected.Parent
        Dim child As TreeNodeCollection = TreeView1.Nodes
        If parent IsNot Nothing Then
            child = parent.Nodes
        End If

        ' This branch handles a selected layer with no live sublayers, such as a leaf page. It
        ' walks up through every ancestor node. Auto freeze thaws each ancestor and turns it on.
        ' Auto lock then locks any ancestor planned as thawed, unless that ancestor is
        ' VisibleAlways.
        If l.XProperties.Item("SubLayers") Is Nothing OrElse l.XProperties.Item("SubLayers").Count <= 0 OrElse l.XProperties.FindName("SubLayers").Deleted Then
            While parent IsNot Nothing
                Try
                    If Me.ToolStripButtonAutoFreeze.Checked Then
                        ' TURN ON ALL PARENT

                        Dim L2 As vdLayer = parent.Tag
                        LS.Item(L2)(0) = False
                        If Not LS.Item(L2)(1) Then
                            Try
                                LS.Item(L2)(1) = True
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    Try
                        If Me.ToolStripButtonAutoLock.Checked Then

                            Dim L2 As vdLayer = parent.Tag
                            If Not LS.Item(L2)(0) Then
                                If L2.XProperties.Item("VisibleAlways") Then
                                    LS.Item(L2)(2) = False
                                Else
                                    LS.Item(L2)(2) = True
                                End If

                            End If

                        End If
                    Catch ex As Exception

                    End Try

                Catch ex As Exception

                End Try

                parent = parent.Parent
            End While
        Else
            ' This branch handles a selected layer that has sublayers. Every other layer except
            ' "0" is locked when auto lock is checked and unlocked when it is not. VisibleAlways
            ' layers always stay unlocked.
            For Each s As vdLayer In ActiveDoc.Layers
                If s Is l Or s.Name = "0" Then

                Else
                    If s.XProperties.Item("VisibleAlways") Then
                        LS.Item(s)(2) = False
                    Else
                        LS.Item(s)(2) = ToolStripButtonAutoLock.Checked

                    End If
                End If

            Next
        End If
        ' Applies the plan. Layer "0" is always thawed, on and unlocked, whatever its entry says.
        For Each kvp As vdLayer In LS.Keys
            If kvp.Name = "0" Then
                SetLayerFrozenQuick(kvp, False)
                SetLayerOnQuick(kvp, True)
                kvp.Lock = False
            Else
                SetLayerFrozenQuick(kvp, LS.Item(kvp)(0))
                SetLayerOnQuick(kvp, LS.Item(kvp)(1))
                kvp.Lock = LS.Item(kvp)(2)
            End If

        Next

        ' Zooms to the bounding box of the page's frame insert. A missing, unresolved or deleted
        ' frame leaves the view unchanged.
        Try
            If l.XProperties.Item("FrameHandle") IsNot Nothing Then
                Dim lb As vdFigures.vdInsert = ActiveDoc.FindFromHandle(l.XProperties.Item("FrameHandle"), GetType(vdInsert))
                If lb IsNot Nothing AndAlso Not lb.Deleted Then ActiveDoc.ZoomWindow(lb.BoundingBox.Min, lb.BoundingBox.Max)
            End If
        Catch ex As Exception

        End Try


        ' Closes the undo bracket opened at the start of the method, in the same mode.
        If store_undo Then
            UnderSaveUndoAction(Plan, False, "Layer tree Select Page")
        Else
            ActiveDoc.UndoHistory.PopEnable()
            ChangeFromTree = False
        End If
        ' Refreshes the layer, linetype and line weight combo boxes, because the active layer, pen
        ' color and weight have just changed.
        If Plan._DrawingCommands IsNot Nothing AndAlso Plan._DrawingCommands.mLayersComboBox IsNot Nothing Then
            Plan._DrawingCommands.mLayersComboBox.Refresh()
            Plan._DrawingCommands.mLinetypeComboBox.Refresh()
            Plan._DrawingCommands.mLineWeightComboBox.Refresh()
        End If

        EnableRedraw()
    End Sub

    ''' <summary>
    ''' Returns Nothing for a Nothing layer. Otherwise it returns the layer's FrameName property,
    ''' which is also used as the block name.
    ''' </summary>
    Private Function getFrameName(l As vdLayer) As String

        If l Is Nothing Then
            Return Nothing
        End If
        Return l.XProperties.Item("FrameName")
    End Function
    Private Function getFrameStyleName(l As vdLayer) As String

        If l Is Nothing Then
            Return Nothing
        End If
        Return l.XProperties.Item("FrameStyleName")
    End Function

    ''' <summary>
    ''' A page node must be selected. The frame work runs inside one undo action named InsertFrame.
    ''' </summary>
    Private Sub ButtonInsertFrame_Click(sender As Object, e As EventArgs) Handles ButtonInsertFrame.Click

        If TreeView1.SelectedNode Is Nothing Then
            MessageBox.Show("Select a page first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End If

        UnderSaveUndoAction(Plan, True, "InsertFrame")
        InsertReplaceFrame(True)
        UnderSaveUndoAction(Plan, False, "InsertFrame")
    End Sub

    ''' <summary>
    ''' Existing is a frame insert to replace, and its insertion point is reused. Without one, the
    ''' nearest ancestor page's frame point is used. Failing both, the user picks the point. Undo is
    ''' disabled while the block is built and re-enabled just before the insert command runs.
    ''' </summary>
    Private Sub InsertFrame(Existing As vdFigures.vdInsert)
        If TreeView1.SelectedNode IsNot Nothing Then
            ActiveDoc.UndoHistory.PushEnable(False)
            Dim pdInsert As gPoint = Nothing
            Dim l As vdLayer = TreeView1.SelectedNode.Tag
            Dim b As vdBlock = ActiveDoc.Blocks.FindName(getFrameName(l))
            If b IsNot Nothing Then
                ActiveDoc.Blocks.RemoveItem(b)
            End If
            If Existing IsNot Nothing Then
                pdInsert = New gPoint(Existing.InsertionPoint)
                ' The old insert is taken out of every selection with events frozen, then hidden
                ' and marked deleted rather than removed.
                For Each lb As vdSelection In ActiveDoc.Selections
                    If lb.FindItem(Existing) Then
                        lb.FreezeEvents = True
                        lb.RemoveItem(Existing)
                        lb.FreezeEvents = False
                    End If
                Next
                Existing.ShowGrips = False
                Existing.Deleted = True
            End If


            If pdInsert Is Nothing Then
                Dim t_node As TreeNode = TreeView1.SelectedNode.Parent
                While t_node IsNot Nothing
                    Dim fi As vdFigures.vdInsert = FindFrameInsert(t_node.Tag)
                    If fi IsNot Nothing Then
                        pdInsert = fi.InsertionPoint.Clone
                        Exit While
                    End If
                    t_node = t_node.Parent
                End While
            End If

            ' Works on a clone of the library's default block for the layer's frame style, so the
            ' library copy is untouched. Every entity is moved to layer "0", which is unlocked
            ' first.
            b = Library.getDefaultFrameBlock(getFrameStyleName(l)).Clone(Nothing)
            Dim n As String = getFrameName(l)
            Dim bb As vdBlock = ActiveDoc.Blocks.FindName(n)

            If bb IsNot Nothing Then
                ActiveDoc.Blocks.RemoveItem(bb)
            End If
            Dim fl As vdLayer = ActiveDoc.Layers.FindName("0")
            If fl.Lock Then fl.Lock = False
            Dim oldenties As New List(Of vdFigure)
            ' Non-frame blocks get ByBlock colors, and their visibility follows the hide project
            ' info checkbox. For blocks flagged IsFrame, only the visible entities are collected.
            ' The block is then rebuilt from cloned XProperties and clones of those entities,
            ' which drops the invisible ones.
            Dim isf As Boolean = b.XProperties.Item("IsFrame") IsNot Nothing AndAlso b.XProperties.Item("IsFrame")
            For Each ent As vdFigure In b.Entities
                ent.Layer = fl
                If Not isf Then
                    ent.PenColor.ByBlock = True


                End If
                If Not isf Then
                    If CheckBoxHideProjectInfoBlock.Checked Then
                        ent.visibility = vdFigure.VisibilityEnum.Invisible
                    Else
                        If ent.visibility <> vdFigure.VisibilityEnum.Visible Then
                            ent.visibility = vdFigure.VisibilityEnum.Visible
                        End If
                    End If
                Else
                    If ent.visibility <> vdFigure.VisibilityEnum.Invisible Then
                        oldenties.Add(ent)
                    End If

                End If
            Next
            If isf Then
                Dim xl As New List(Of vdObjects.vdXProperty)
                For Each x As vdObjects.vdXProperty In b.XProperties
                    xl.Add(x.Clone)
                Next
                b = New vdBlock(b.Document)
                For Each x In xl
                    b.XProperties.Add(x)
                Next

                For Each oe In oldenties
                    b.Entities.Add(oe.Clone(Nothing))
                Next
                b.Update()

            End If
            ' Sets the insert scale from the real-to-paper ratio. For example, 100 real to 1 paper
            ' gives 100 / 1 / 1000 = 0.1, which is then multiplied by the plan unit factor.
            Dim fw As Double = ((NumericUpDownScaleInReal.Value / NumericUpDownScaleInPaper.Value) / 1000) * PlanUnits.Factor(ActiveDoc)
            Dim r As Double = 0
            Dim PageSt As String = CStr(ComboBoxPageSize.SelectedItem)
            Dim h As Single = 297
            Dim w As Single = 210
            If PageSt IsNot Nothing Then

                ' The first matching digit picks the size: 3 gives 420×297, 2 gives 594×420, 1
                ' gives 841×594 and 0 gives 1189×841. Otherwise the size stays 297×210. Landscape
                ' swaps the height and width.
                If PageSt.Contains("3") Then
                    h = 420
                    w = 297
                ElseIf PageSt.Contains("2") Then
                    h = 594
                    w = 420
                ElseIf PageSt.Contains("1") Then
                    h = 841
                    w = 594
                ElseIf PageSt.Contains("0") Then
                    h = 1189
                    w = 841
                End If
                If PageSt.Contains("Landscape") Then
                    Dim tt As Single = h
                    h = w
                    w = tt
                End If

            End If
            ' Frame blocks have all their entities shrunk to 0.92 about the origin.
            If b.XProperties.Item("IsFrame") IsNot Nothing AndAlso b.XProperties.Item("IsFrame") Then
                Dim sel As New vdSelection
                For Each en As vdFigure In b.Entities
                    sel.Add(en)
                Next
                b.Document.CommandAction.CmdScale(sel, New gPoint, 0.92)
            End If
            Dim sFrame As Boolean = True
            If b.XProperties.Item("HideBox") IsNot Nothing AndAlso b.XProperties.Item("HideBox") Then sFrame = False
            ' The page box runs from (origin.x − w, origin.y) to the origin plus h upward. The
            ' border has a negative width, so it extends left. For w = 210 and h = 297 it is
            ' −201.6 wide and 285.12 high. HideBox leaves out only the border.
            Dim bbox As New Box(New gPoint(b.Origin.x - w, b.Origin.y), New gPoint(b.Origin.x, b.Origin.y + h))
            Dim prect As New vdFigures.vdRect(ActiveDoc, b.Origin, -bbox.Width + ((2 * w) / 25), bbox.Height - ((2 * h) / 25), 0.0)
            prect.PenColor.IsForGround = True
            prect.PenColor.ByBlock = True

            prect.XProperties.Item("framebox") = True
            ' The corner points are the box corners shifted by (w/25, −h/25). For w = 210 and h =
            ' 297 the shift is (8.4, −11.88). They are always added, and their positions are later
            ' stored on the insert.
            Dim ppMin As New vdFigures.vdPoint(ActiveDoc, bbox.Min + New gPoint(CDbl(w / 25), -CDbl(h / 25)))
            Dim ppMax As New vdFigures.vdPoint(ActiveDoc, bbox.Max + New gPoint(CDbl(w / 25), -CDbl(h / 25)))
            ppMin.PenColor.ByBlock = True
            ppMin.PenColor.IsForGround = True
            ppMax.PenColor.ByBlock = True
            ppMax.PenColor.IsForGround = True
            If sFrame Then
                b.Entities.AddItem(prect)
            End If
            b.Entities.AddItem(ppMin)
            b.Entities.AddItem(ppMax)
            b.Name = n

            b.Update()
            ' The layer GUID defaults to the selected layer's name and is replaced by its
            ' Layer_GUID property when one is present.
            If CheckBoxHideProjectInfoBlock.Checked = False Then
                Dim GUID As String = Plan.LayersTree1.SelectedLayer.Name
                If Plan.LayersTree1.SelectedLayer.XProperties.Item("Layer_GUID") IsNot Nothing Then
                    GUID = CStr(Plan.LayersTree1.SelectedLayer.XProperties.Item("Layer_GUID"))
                End If
                DrawingFunctions.SetProjectInfoToFrameBlock(Plan._main, DrawingCommands.ModuleParentEnum.Plan, b, GetPageName, (CStr(l.XProperties.Item("DocNo"))), (CStr(l.XProperties.Item("SheetNo"))), GUID)

            End If
            ' The block is registered before undo is re-enabled, so only the insert command itself
            ' is recorded.
            ActiveDoc.Blocks.Add(b)
            ActiveDoc.UndoHistory.PopEnable()

            ' Uses the known point if there is one, and otherwise "USER" for an interactive pick.
            ' The scale is fw on both axes and the rotation is zero.
            Dim blockOK As Boolean = False
            If pdInsert IsNot Nothing Then
                blockOK = ActiveDoc.CommandAction.CmdInsert(b.Name, pdInsert, fw, fw, r)
            Else
                blockOK = ActiveDoc.CommandAction.CmdInsert(b.Name, "USER", fw, fw, r)
            End If

            ' FrameHandle is cleared first, so a failed or cancelled insert leaves no stale
            ' handle. The new insert is taken as the last model entity.
            l.XProperties.Item("FrameHandle") = Nothing
            Dim v As Object = ActiveDoc.Model.Entities.Last

            If TypeOf v Is vdFigures.vdInsert Then
                If blockOK Then
                    Dim h2 As vdInsert = v
                    h2.Layer = l
                    If Existing IsNot Nothing Then
                        ' A replacement frame keeps the pen color of the frame it replaces.
                        h2.PenColor = Existing.PenColor.Clone
                    Else
                        h2.PenColor.IsForGround = True
                    End If
                    h2.Update()
                    ' The handle and the min and max corner points are recorded only if the last
                    ' entity really uses the new block.
                    If h2.Block Is b Then
                        l.XProperties.Item("FrameHandle") = h2.Handle
                        h2.XProperties.Item("min") = ppMin.InsertionPoint
                        h2.XProperties.Item("max") = ppMax.InsertionPoint
                    End If

                End If
            End If

            ActiveDoc.Redraw(True)
        End If

    End Sub


    ''' <summary>
    ''' Stores the SkipPrint flag on the selected layer as an undoable action. The change is skipped
    ''' while UnderTreeSelect is set, so that syncing the checkbox to a newly selected node does not
    ''' write back.
    ''' </summary>
    Private Sub CheckBoxDontPrint_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDontPrint.CheckedChanged
        If Not UnderTreeSelect Then
            Dim l As vdLayer = TreeView1.SelectedNode.Tag
            UnderSaveUndoAction(Plan, True, "Layer tree Skip Print")
            l.XProperties.Item("SkipPrint") = CheckBoxDontPrint.Checked
            UnderSaveUndoAction(Plan, False, "Layer tree Skip Print")
        End If
    End Sub
End Class
