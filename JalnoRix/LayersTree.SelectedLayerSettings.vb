' Keeps the settings panel of the layers tree in step with the vdLayer held in the selected tree
' node's Tag. Selecting a node fills the controls from the layer's XProperties and stores defaults
' for missing scales and flags. It then refreshes the frame block that carries the project info.
' The control handlers write edits back to that layer: XProperties edits run between paired
' UnderSaveUndoAction calls, while pen color and line weight changes run between DisableRedraw and
' EnableRedraw with undo recording pushed off. UnderTreeSelect is true while the panel is being
' filled, so handlers that test it do not write back values that are only being displayed.
Imports System.Runtime
Imports System.Runtime.InteropServices
Imports System.Timers
Imports System.Windows
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports CustomVDFObjects
Imports CustomVDFObjects.Plan.PlanFunctions
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraPrinting.Native.LayoutAdjustment
Imports ElectricalOMCommon
Imports ElectricalOMCommon.DrawingFunctions
Imports JalnoRix.Layers
Imports EntityTypeList
Imports ExpandableGridView
Imports UserControls
Imports MiviTro.Actions
Imports MiviTro.Generics
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports MiviTro.Professional.Actions
Imports MiviTro.Professional.Command
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Control
Imports MiviTro.Professional.Dialogs
Imports MiviTro.Professional.Interfaces
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdCommandLine
Imports MiviTro.Professional.vdCommands
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Partial Public Class LayersTree
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Grip selection events stay frozen from the start of the fill until after the redraw at the
    ''' end, and the document's actions are removed first. SkipSelect lets other code change the
    ''' selected node without running any of this.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        If SkipSelect Then Exit Sub

        If Plan Is Nothing OrElse Plan._DrawingCommands Is Nothing Then Exit Sub

        Plan.Cursor = Cursors.WaitCursor
        UnderTreeSelect = True

        Plan._DrawingCommands.ClearSelections()

        Dim s As vdCollections.vdSelection = Plan._DrawingCommands.GetGripSelection(False, Nothing)
        If s IsNot Nothing Then
            s.FreezeEvents = True
        End If
        ActiveDoc.ActionRemoveAll(True)
        ActiveDoc.LockLayerMethod = vdObjects.vdDocument.LockLayerMethodEnum.EnableAll
        ActiveDoc.LockLayerMethod = vdObjects.vdDocument.LockLayerMethodEnum.EnableGetObjectSnap

        TextBoxName.Text = e.Node.Tag.XProperties("Name")


        CType(e.Node.Tag.PenColor, vdObjects.vdColor).SetUnRegisterDocument(Plan.ActiveDoc)
        ButtonColor.BackColor = e.Node.Tag.PenColor.SystemColor

        Dim l As vdPrimaries.vdLayer = DirectCast(e.Node.Tag, vdPrimaries.vdLayer)


        ' A stored page equal to the item count points one past the last combo entry, so it is
        ' moved back to the last entry before SelectedIndex is set. For example, with 9 items a
        ' stored 9 becomes 8. No other out-of-range value is adjusted.
        If l.XProperties("Page") = ComboBoxPageSize.Items.Count Then
            l.XProperties("Page") -= 1
        End If


        ComboBoxPageSize.SelectedIndex = CInt(l.XProperties("Page"))


        ' A missing scale or a scale below 1 is stored back on the layer as 1, so a layer without
        ' settings starts at a ratio of 1 : 1.
        If l.XProperties("ScalePaper") Is Nothing OrElse l.XProperties("ScalePaper") < 1 Then
            l.XProperties("ScalePaper") = 1

        End If
        If l.XProperties("ScaleReal") Is Nothing OrElse l.XProperties("ScaleReal") < 1 Then
            l.XProperties("ScaleReal") = 1

        End If

        NumericUpDownScaleInPaper.Value = CInt(l.XProperties("ScalePaper"))
        NumericUpDownScaleInReal.Value = CInt(l.XProperties("ScaleReal"))


        VdLineWeightCombo1.UserLineWeight = DirectCast(e.Node.Tag, vdPrimaries.vdLayer).LineWeight
        VdLineWeightCombo2.UserLineWeight = CType(l.XProperties("PrintWeight"), VdConstLineWeight)

        Dim printcolor As vdObjects.vdColor = CType(l.XProperties("PrintColor"), vdObjects.vdColor)

        ' The fallback print color built from the pen color is only shown on the button and is not
        ' stored on the layer.
        If printcolor Is Nothing Then
            printcolor = New vdObjects.vdColor(l.PenColor.SystemColor)
        End If


        printcolor.SetUnRegisterDocument(Plan.ActiveDoc)
        ButtonPrintColor.BackColor = printcolor.SystemColor

        TextBoxDocNo.Text = l.XProperties("DocNo")
        TextBoxSheetNo.Text = l.XProperties("SheetNo")


        CheckBoxDontPrint.Checked = l.XProperties("SkipPrint")

        CheckBoxVisibleAlways.Checked = l.XProperties("VisibleAlways")


        CheckBoxVisibleInSameLevel.Checked = l.XProperties("VisibleInSameLevel")


        CheckBoxHideProjectInfoBlock.Checked = l.XProperties("HideInfoBlock")

        ' Only HideScale gets a stored default here; SkipPrint, VisibleAlways, VisibleInSameLevel
        ' and HideInfoBlock are read as they are.
        If l.XProperties("HideScale") Is Nothing Then
            l.XProperties("HideScale") = False
        End If
        CheckBoxHideScale.Checked = l.XProperties("HideScale")

        ' AutoFreeze and AutoLock are kept on the document's first layer rather than on the
        ' selected layer, so both toolbar toggles show a document-wide setting and default to
        ' True.
        Dim l0 As vdPrimaries.vdLayer = ActiveDoc.Layers(0)
        If l0.XProperties("AutoFreeze") Is Nothing Then
            l0.XProperties("AutoFreeze") = True
        End If

        If l0.XProperties("AutoLock") Is Nothing Then
            l0.XProperties("AutoLock") = True
        End If

        ToolStripButtonAutoFreeze.Checked = l0.XProperties("AutoFreeze")
        ToolStripButtonAutoLock.Checked = l0.XProperties("AutoLock")

        SelectedLayer = DirectCast(e.Node.Tag, vdPrimaries.vdLayer)

        ' UnderTreeSelect is cleared before EnableLayer and UpdateFrame run. EnableLayer gets
        ' False while the plan is rebuilding its tree.
        UnderTreeSelect = False
        EnableLayer(e.Node, Not CustomVDFObjects.Plan.PlanFunctions.underPlanRebuildTree)

        UpdateFrame(SelectedLayer)

        ' The selected layer becomes the active layer only when the document has none.
        If ActiveDoc.ActiveLayer Is Nothing AndAlso SelectedLayer IsNot Nothing Then
            ActiveDoc.ActiveLayer = SelectedLayer
        End If

        ' After UpdateFrame has written into the frame block, each insert of that block that is
        ' not deleted is updated so that it shows the new contents.
        Dim fb As vdPrimaries.vdBlock = getFrameBlock(SelectedLayer)
        If fb IsNot Nothing Then

            Dim bo As vdBaseObject() = fb.GetReferenceObjects()
            If bo IsNot Nothing Then
                For Each b In bo
                    Dim insBlock As vdInsert = TryCast(b, vdInsert)
                    If insBlock IsNot Nothing Then
                        If insBlock.Deleted = False Then
                            insBlock.Update()
                        End If

                    End If
                Next
            End If


        End If

        ActiveDoc.Redraw(False)

        If s IsNot Nothing Then
            s.FreezeEvents = False
        End If

        Plan.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns Nothing when no tree node is selected or when getFrameName gives no name for the
    ''' layer.
    ''' </summary>
    Private Function getFrameBlock(l As vdPrimaries.vdLayer) As vdPrimaries.vdBlock
        If TreeView1.SelectedNode IsNot Nothing Then

            Dim fn As String = getFrameName(l)
            If fn IsNot Nothing Then
                Return ActiveDoc.Blocks.FindName(fn)
            End If

        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' When the hide-info checkbox is unchecked, writes the page name, DocNo, SheetNo and
    ''' Layer_GUID into the layer's frame block. Plan.UnderUpdateFrame is set and undo recording is
    ''' off while it writes. GetPageName reads the selected node, not the layer passed in.
    ''' </summary>
    Friend Sub UpdateFrame(l As vdPrimaries.vdLayer)

        If CheckBoxHideProjectInfoBlock.Checked Then Exit Sub

        Dim fb As vdPrimaries.vdBlock = getFrameBlock(l)
        If fb IsNot Nothing Then

            Plan.UnderUpdateFrame = True

            ActiveDoc.UndoHistory.PushEnable(False)

            SetProjectInfoToFrameBlock(Plan._Main, DrawingCommands.ModuleParentEnum.Plan, fb, GetPageName, l.XProperties("DocNo"), l.XProperties("SheetNo"), l.XProperties("Layer_GUID"))

            ActiveDoc.UndoHistory.PopEnable()

            Plan.UnderUpdateFrame = False

        End If


    End Sub

    ''' <summary>
    ''' Pushes a freeze onto FreezeEntityDrawEvents, so each call must be matched by one
    ''' EnableRedraw, which pops it. Undo recording is off while these document flags change.
    ''' </summary>
    Public Sub DisableRedraw()
        ActiveDoc.UndoHistory.PushEnable(False)
        ActiveDoc.DisableRedraw = True

        ActiveDoc.FreezeEntityDrawEvents.Push(True)

        ActiveDoc.UndoHistory.PopEnable()

    End Sub

    Public Sub EnableRedraw()
        ActiveDoc.UndoHistory.PushEnable(False)

        ActiveDoc.FreezeEntityDrawEvents.Pop()

        ActiveDoc.DisableRedraw = False

        ActiveDoc.UndoHistory.PopEnable()

    End Sub

    Private Sub ButtonColor_Click(sender As System.Object, e As System.EventArgs) Handles ButtonColor.Click

        If UnderTreeSelect Then Exit Sub
        If TreeView1.SelectedNode Is Nothing Then Exit Sub


        ' The dialog edits a clone, so cancelling leaves the layer's pen color unchanged.
        Dim col As vdObjects.vdColor = CType(TreeView1.SelectedNode.Tag.PenColor.clone, vdObjects.vdColor)


        Dim frmcol As frmColor = New frmColor(col)
        Dim res As DialogResult = DialogResult.Cancel

        Try
            res = frmcol.ShowDialog
        Catch ex As Exception

        End Try
        ' An exception from ShowDialog leaves res at Cancel, so nothing is applied.
        frmcol.Dispose()
        If res = Windows.Forms.DialogResult.OK Then


            DisableRedraw()
            ActiveDoc.UndoHistory.PushEnable(False)

            Try
                before_freeze(CType(TreeView1.SelectedNode.Tag, vdPrimaries.vdLayer))
                col.SetUnRegisterDocument(Plan.ActiveDoc)
                TreeView1.SelectedNode.Tag.PenColor = col
            Catch ex As Exception

            End Try

            ActiveDoc.UndoHistory.PopEnable()
            ' The button color is read back from the layer, so it shows the color the layer really
            ' holds after the assignment.
            ButtonColor.BackColor = TreeView1.SelectedNode.Tag.PenColor.SystemColor

            EnableRedraw()

        End If

    End Sub

    Private Sub ComboBoxPageSize_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBoxPageSize.SelectedIndexChanged

        If UnderTreeSelect Then Exit Sub

        ' The undo step is opened and closed even when no node is selected or no page is chosen.
        UnderSaveUndoAction(Plan, True, "Layer tree FrameSize")

        If TreeView1.SelectedNode IsNot Nothing AndAlso ComboBoxPageSize.SelectedIndex >= 0 Then


            ' FindName expects the Page property to already exist on the layer. The node text is
            ' rebuilt as "name (page description)".
            TreeView1.SelectedNode.Tag.XProperties.FindName("Page").PropValue = ComboBoxPageSize.SelectedIndex
            TreeView1.SelectedNode.Text = TextBoxName.Text & " (" & getPagesDescription(TreeView1.SelectedNode.Tag.XProperties("Page")) & ")"

        End If

        UnderSaveUndoAction(Plan, False, "Layer tree FrameSize")


    End Sub

    Public Sub SetLayerTextName()

        ' The rename runs only when the rebuilt node text differs from the current text. The page
        ' suffix is the same on both sides, so in effect only the name is compared, and no undo
        ' step is recorded when it has not changed.
        If UnderTreeSelect Then Exit Sub

        If TreeView1.SelectedNode IsNot Nothing Then

            Try

                Dim t As String = TextBoxName.Text & " (" & getPagesDescription(TreeView1.SelectedNode.Tag.XProperties("Page")) & ")"
                If Not TreeView1.SelectedNode.Text = t Then
                    UnderSaveUndoAction(Plan, True, "Layer tree Name")
                    SetLayerName(TreeView1.SelectedNode, TextBoxName.Text)
                    TreeView1.SelectedNode.Text = TextBoxName.Text & " (" & getPagesDescription(TreeView1.SelectedNode.Tag.XProperties("Page")) & ")"
                    UnderSaveUndoAction(Plan, False, "Layer tree Name")

                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub TextBoxName_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxName.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True

            SetLayerTextName()

        End If
    End Sub

    ''' <summary>
    ''' The layer's Name becomes a dotted path: the ancestors' labels from the root down, then the
    ''' layer's own label, then the cleaned name. With root label P, parent label S, own label E and
    ''' name Lights, the result is "P.S.E.Lights". Only the direct children get the new name in
    ''' their Parent property.
    ''' </summary>
    Public Sub SetLayerName(n As TreeNode, name As String)


        Dim l As vdPrimaries.vdLayer = CType(n.Tag, vdPrimaries.vdLayer)

        name = getLayerName(name)

        l.XProperties("Name") = name

        If n.Parent Is Nothing Then
            l.Name = l.Label & "." & name
            l.Update()
        Else
            Dim parentlayername As String = ""
            Dim nn As TreeNode = n

            ' Each step moves up one level and puts that ancestor's label in front, so the root's
            ' label ends up first.
            Do While nn IsNot Nothing

                nn = nn.Parent
                If nn Is Nothing Then
                    Exit Do
                End If
                parentlayername = nn.Tag.Label & "." & parentlayername
            Loop

            l.Name = parentlayername & l.Label & "." & name
            l.Update()

        End If


        For Each c As TreeNode In n.Nodes
            c.Tag.XProperties("Parent") = l.Name
        Next

    End Sub

    ''' <summary>
    ''' Applies the chosen line weight to the selected layer with redraw suspended and undo
    ''' recording off.
    ''' </summary>
    Private Sub VdLineWeightCombo1_LineWeightSelected(sender As Object) Handles VdLineWeightCombo1.LineWeightSelected


        DisableRedraw()

        Dim l As vdPrimaries.vdLayer = CType(TreeView1.SelectedNode.Tag, vdPrimaries.vdLayer)

        ActiveDoc.UndoHistory.PushEnable(False)
        Try
            before_freeze(l)
            l.LineWeight = VdLineWeightCombo1.UserLineWeight
        Catch ex As Exception

        End Try

        ActiveDoc.UndoHistory.PopEnable()

        EnableRedraw()

    End Sub
    Private Sub ButtonPrintColor_Click(sender As System.Object, e As System.EventArgs) Handles ButtonPrintColor.Click


        If UnderTreeSelect Then Exit Sub
        If TreeView1.SelectedNode Is Nothing Then Exit Sub

        Dim l As vdPrimaries.vdLayer = CType(TreeView1.SelectedNode.Tag, vdPrimaries.vdLayer)

        ' The dialog starts from the layer's stored print color, or from the document's active pen
        ' color when none is stored. Either way it works on a clone.
        Dim col As vdObjects.vdColor = CType(Plan.ActiveDoc.ActivePenColor.Clone, vdObjects.vdColor)

        If l.XProperties("PrintColor") IsNot Nothing Then
            col = CType(l.XProperties("PrintColor").Clone, vdObjects.vdColor)
        End If

        col.SetUnRegisterDocument(Plan.ActiveDoc)

        Dim frmcol As Object

        Try

            ' If the dialog cannot be built around col, a plain dialog is used instead. In that
            ' case col keeps its starting value, and that value is what gets stored on OK.
            frmcol = New frmColor(col)
        Catch ex As Exception
            frmcol = New frmColor()
        End Try

        Dim res As DialogResult = DialogResult.Cancel

        Try
            res = frmcol.ShowDialog
        Catch ex As Exception

        End Try
        frmcol.Dispose()
        If res = Windows.Forms.DialogResult.OK Then

            ButtonPrintColor.BackColor = col.SystemColor


            ' Unlike the pen color, the print color is stored as an XProperty inside an undo step.
            UnderSaveUndoAction(Plan, True, "Layer tree PrintColor")

            Try
                l.XProperties("PrintColor") = col

            Catch ex As Exception

            End Try

            UnderSaveUndoAction(Plan, False, "Layer tree PrintColor")


        End If

    End Sub
    Private Sub VdLineWeightCombo2_LineWeightSelected(sender As Object) Handles VdLineWeightCombo2.LineWeightSelected

        Dim l As vdPrimaries.vdLayer = CType(TreeView1.SelectedNode.Tag, vdPrimaries.vdLayer)
        ' The print weight is stored as an XProperty inside its own undo step. The on-screen line
        ' weight is not changed.
        UnderSaveUndoAction(Plan, True, "Layer tree Print Weight")
        Try
            l.XProperties("PrintWeight") = VdLineWeightCombo2.UserLineWeight
        Catch ex As Exception

        End Try
        UnderSaveUndoAction(Plan, False, "Layer tree Print Weight")

    End Sub

    Function getFrameScaleString(l As vdPrimaries.vdLayer) As String
        If CBool(l.XProperties("HideScale") IsNot Nothing AndAlso l.XProperties("HideScale")) Then
            Return ""
        End If

        If CBool(l.XProperties("ScalePaper") IsNot Nothing AndAlso l.XProperties("ScaleReal")) Then

            Dim s As String = "Scale " & CInt(l.XProperties("ScalePaper")) & " : " & CInt(l.XProperties("ScaleReal"))

            Dim pg As Integer = 0
            If CBool(l.XProperties("Page") IsNot Nothing AndAlso Integer.TryParse(l.XProperties("Page"), pg)) Then

                If pg = 1 OrElse pg = 2 Then
                    s &= " @A3"
                ElseIf pg = 3 OrElse pg = 4 Then
                    s &= " @A2"
                ElseIf pg = 5 OrElse pg = 6 Then
                    s &= " @A1"
                ElseIf pg = 7 OrElse pg = 8 Then
                    s &= " @A0"

                Else
                    s &= " @A4"
                End If


            End If

            Return s


        End If

        Return ""
    End Function


    Function GetPageName() As String

        Dim PageName As String = ""


        Dim l As vdPrimaries.vdLayer
        If TreeView1.SelectedNode Is Nothing Then
            Return ""
        End If

        l = TreeView1.SelectedNode.Tag

        ' For ElectricalDesign layers the parent node's name comes first, as "Parent - Name
        ' Scale …", so such a node must have a parent.
        If l.XProperties("Type") = EnumLayerType.ElectricalDesign Then
            PageName = TreeView1.SelectedNode.Parent.Tag.XProperties("Name") & " - " & l.XProperties("Name") & "   " & getFrameScaleString(l)

            Return PageName
        Else
            Return l.XProperties("Name") & "   " & getFrameScaleString(l)

        End If



    End Function

    ''' <summary>
    ''' True when at least one object references the selected layer; False when no node is selected.
    ''' </summary>
    Function SelectedLayerContainsFigures() As Boolean
        If TreeView1.SelectedNode Is Nothing Then
            Return False
        End If

        If CType(TreeView1.SelectedNode.Tag, vdPrimaries.vdLayer).GetReferenceObjects().Count > 0 Then
            Return True
        End If

        Return False
    End Function

End Class
